/*
 * Reads and writes the detail lines that sit under a QA check item header, adding stored procedure
 * access to the portable QA_Check_Item_Detail base. The Guid constructor sets ID and loads the
 * row. List returns the details for one header. Save inserts or updates depending on whether ID is
 * Guid.Empty and then takes the returned key. Delete removes the row by ID. The flow matches
 * QA_Check_Item, except that several error messages here join the method name with a bare carriage
 * return instead of Environment.NewLine.
 */
#region

using PritaRia;
using System;
using System.Data;
using System.Data.SqlClient;

#endregion

namespace DalviTra
{
    public class QA_Check_Item_Detail: DalviTra_Portable.QA_Check_Item_Detail
    {
        #region Constructors

        /// <summary>
        /// Loads nothing. Save then takes the insert path for as long as ID is Guid.Empty.
        /// </summary>
        public QA_Check_Item_Detail() { }

        public QA_Check_Item_Detail(Guid _ID)
        {
            ID = _ID;
            // ID must be set before LoadDetails because the select procedure is keyed on @ID. If
            // there is no match, the object keeps its prior values.
            LoadDetails();
        }

        #endregion

        #region Methods

        public static DataTable List(bool Enabled, Guid HeaderID)
        {
            DataTable dt = new DataTable("FillCheckItems");
            try
            {
                SqlDataAdapter adap = new SqlDataAdapter("rppsp_QA_CHECK_ITEMS_DETAIL_List_Select", Database_Connection.ConnectionString);
                adap.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                adap.SelectCommand.CommandType = CommandType.StoredProcedure;
                adap.SelectCommand.Parameters.AddWithValue("@HeaderID", HeaderID);
                adap.SelectCommand.Parameters.AddWithValue("@Enabled", Enabled);

                adap.Fill(dt);
            }
            catch (System.Exception ex)
            {
                // "\r" joins the message and the method name, so code that splits error text on
                // Environment.NewLine will not separate the two parts.
                throw new System.Exception(string.Format("{0}{1}{2}", ex.Message, "\r",
                                                    "QA_Check_Item_Detail.List"));
            }

            return dt;
        }

        /// <summary>
        /// Unlike QA_Check_Item.Save, the insert path here adds no extra parameters. ItemHeader and
        /// every other field are sent on both the insert and the update.
        /// </summary>
        public void Save()
        {
            SqlCommand cmd;
            SqlConnection sqlConnection = new SqlConnection(Database_Connection.ConnectionString);
            try
            {
                if (ID == Guid.Empty)
                {
                    // The insert receives no @ID, so the new key only becomes known through the
                    // ExecuteScalar result below.
                    cmd = new SqlCommand("rppsp_QA_CHECK_ITEMS_DETAIL_Detail_Insert", sqlConnection);
                }
                else
                {
                    cmd = new SqlCommand("rppsp_QA_CHECK_ITEMS_DETAIL_Detail_Update", sqlConnection);
                    cmd.Parameters.AddWithValue("@ID", ID);
                }
                cmd.Parameters.AddWithValue("@Name", Name);
                cmd.Parameters.AddWithValue("@Enabled", Enabled);
                cmd.Parameters.AddWithValue("@LoggedBy", LoggedBy);
                cmd.Parameters.AddWithValue("@ItemHeader", ItemHeader);
                cmd.Parameters.AddWithValue("@MandatoryComment", MandatoryComment);
                cmd.Parameters.AddWithValue("@SortOrder", SortOrder);
                cmd.Parameters.AddWithValue("@ManagementComment", ManagementComment);
                cmd.Parameters.AddWithValue("@UseTimedChecks", UseTimedChecks);
                // HoursBetweenCheck is sent whatever UseTimedChecks holds; nothing in this method
                // ties the two values together.
                cmd.Parameters.AddWithValue("@HoursBetweenCheck", HoursBetweenCheck);

                sqlConnection.Open();
                cmd.CommandTimeout = Database_Connection.GlobalTimeout;
                cmd.CommandType = CommandType.StoredProcedure;
                // The returned value is converted to text and parsed as a Guid. A null result or a
                // non-Guid result throws, and the general catch wraps that error with the method
                // name.
                ID = new Guid(cmd.ExecuteScalar().ToString());
            }
            catch (SqlException ex)
            {
                // Unique constraint (2627) and unique index (2601) violations both get a message
                // that points the user to the inactive item detail list.
                if (ex.Number == 2627 || ex.Number == 2601)
                {
                    throw new System.Exception("This item detail already exists, please check the inactive item detail list.", ex);
                }
                throw new System.Exception(string.Format("{0}{1}{2}", ex.Message, Environment.NewLine,
                                                    "{QA_Check_Item_Detail.Save}"), ex);
            }
            catch (System.Exception ex)
            {
                throw new System.Exception(string.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "QA_Check_Item_Detail.Save"), ex);
            }
            finally
            {
                if (sqlConnection.State == ConnectionState.Open)
                {
                    sqlConnection.Close();
                }
            }
        }
        /// <summary>
        /// Unlike the check item version this is public, so it can reload from the current ID.
        /// </summary>
        public void LoadDetails()
        {
            SqlConnection sqlConnection = new SqlConnection(Database_Connection.ConnectionString);
            try
            {
                SqlCommand cmd = new SqlCommand("rppsp_QA_CHECK_ITEM_DETAIL_Detail_Select", sqlConnection);

                cmd.Parameters.AddWithValue("@ID", ID);
                cmd.CommandTimeout = Database_Connection.GlobalTimeout;
                cmd.CommandType = CommandType.StoredProcedure;
                sqlConnection.Open();

                SqlDataReader reader = cmd.ExecuteReader();

                if (reader.HasRows)
                {
                    // Every pass overwrites the same properties, so when several rows come back,
                    // the last row's values are the ones kept.
                    while (reader.Read())
                    {
                        Name = (string)reader["Name"];
                        ID = (Guid)reader["ID"];
                        Enabled = (bool)reader["Enabled"];
                        ItemHeader = (Guid)reader["ItemHeader"];
                        MandatoryComment = (bool)reader["MandatoryComment"];
                        SortOrder = (int)reader["SortOrder"];
                        // ManagementComment is cast directly, so a NULL in that column throws
                        // InvalidCastException here. QA_Check_Type.LoadDetails, by contrast, maps
                        // NULL text columns to string.Empty.
                        ManagementComment = (string)reader["ManagementComment"];
                        UseTimedChecks = (bool)reader["UseTimedChecks"];
                        HoursBetweenCheck = (int)reader["HoursBetweenCheck"];
                    }
                }
            }
            catch (System.Exception ex)
            {
                throw new System.Exception(string.Format("{0}{1}{2}", ex.Message, "\r",
                                                    "QA_Check_Item_Detail.LoadDetails"));
            }
            finally
            {
                if (sqlConnection.State == ConnectionState.Open)
                {
                    sqlConnection.Close();
                }
            }
        }
        /// <summary>
        /// Deletes the row for the current ID. Error 547, flagged by the comment below, becomes a
        /// readable message; any other failure keeps the original exception as the inner exception.
        /// </summary>
        public void Delete()
        {
            SqlConnection sqlConnection = new SqlConnection(Database_Connection.ConnectionString);

            try
            {
                SqlCommand cmd = new SqlCommand("rppsp_QA_CHECK_ITEM_DETAIL_Detail_Delete", sqlConnection);
                cmd.Parameters.AddWithValue("@ID", ID);

                sqlConnection.Open();

                cmd.CommandTimeout = Database_Connection.GlobalTimeout;
                cmd.CommandType = CommandType.StoredProcedure;
                cmd.ExecuteNonQuery();
            }
            catch (SqlException ex)
            {
                // attempt to delete a record but foreign key relationship prevented it
                if (ex.Number == 547)
                {
                    throw new System.Exception("Unable to delete this record because it is has been used and linked to another record in the database", ex);
                }

                // This uses the same carriage-return joining as List and LoadDetails, unlike Save,
                // which uses Environment.NewLine.
                throw new System.Exception(string.Format("{0}{1}{2}", ex.Message, "\r",
                                                    "QA_Check_Item_Detail.Delete"), ex);
            }
            catch (System.Exception ex)
            {
                throw new System.Exception(string.Format("{0}{1}{2}", ex.Message, "\r", "QA_Check_Item_Detail.Delete"), ex);
            }
            finally
            {
                if (sqlConnection.State == ConnectionState.Open)
                {
                    sqlConnection.Close();
                }
            }
        }
        #endregion
    }
}
