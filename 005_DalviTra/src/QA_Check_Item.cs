/*
 * Reads and writes QA check items through SQL Server stored procedures, adding data access to the
 * portable QA_Check_Item base. The Guid constructor sets ID and loads that row straight away. List
 * returns the items of one check type. Save inserts when ID is Guid.Empty, updates otherwise, and
 * then stores the ID the procedure returns. Delete removes the row for the current ID. Each method
 * builds its own connection from Database_Connection.ConnectionString and applies
 * Database_Connection.GlobalTimeout. Most failures are rethrown as a new Exception whose message
 * ends with the method name on a new line.
 */
#region

using PritaRia;
using System;
using System.Data;
using System.Data.SqlClient;

#endregion

namespace DalviTra
{
    public class QA_Check_Item: DalviTra_Portable.QA_Check_Item
    {
        #region Constructors

        /// <summary>
        /// Loads nothing, so the caller fills the properties before calling Save, which inserts
        /// while ID is Guid.Empty.
        /// </summary>
        public QA_Check_Item() { }

        public QA_Check_Item(Guid _ID)
        {
            ID = _ID;
            // LoadDetails has to run after ID is assigned because the select procedure is keyed on
            // @ID. If no row matches, HasRows is false and every other property keeps its prior
            // value without any error.
            LoadDetails();
        }

        #endregion

        #region Methods

        /// <summary>
        /// Filters by both the Enabled flag and the check type Guid. Fill opens the adapter's
        /// connection and closes it again, so this method has no Open, Close or finally block.
        /// </summary>
        public static DataTable List(bool Enabled, Guid QACheckType)
        {
            DataTable dt = new DataTable("FillCheckItems");
            try
            {
                SqlDataAdapter adap = new SqlDataAdapter("rppsp_QA_CHECK_ITEMS_List_Select", Database_Connection.ConnectionString);
                adap.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                adap.SelectCommand.CommandType = CommandType.StoredProcedure;
                adap.SelectCommand.Parameters.AddWithValue("@Enabled", Enabled);
                adap.SelectCommand.Parameters.AddWithValue("@CheckType", QACheckType);

                adap.Fill(dt);
            }
            catch (System.Exception ex)
            {
                // The new message is the original text, a newline, then the method name. For
                // example, "Timeout expired" becomes "Timeout expired" + Environment.NewLine +
                // "QA_Check_Item.List".
                throw new System.Exception(string.Format("{0}{1}{2}", ex.Message, Environment.NewLine,
                                                    "QA_Check_Item.List"));
            }

            return dt;
        }

        /// <summary>
        /// Removes the row whose key is the current ID. It returns nothing, and the object's
        /// properties are left as they were.
        /// </summary>
        public void Delete()
        {
            SqlConnection sqlConnection = new SqlConnection(Database_Connection.ConnectionString);

            try
            {
                SqlCommand cmd = new SqlCommand("rppsp_QA_CHECK_ITEMS_Delete", sqlConnection);
                cmd.Parameters.AddWithValue("@ID", ID);

                // Setting the timeout and command type after Open is harmless because both are
                // only read when ExecuteNonQuery runs.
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

                // Other SQL errors keep the SqlException as the inner exception, so callers can
                // still inspect its Number.
                throw new System.Exception(string.Format("{0}{1}{2}", ex.Message, Environment.NewLine,
                                                    "QA_Check_Item.Delete"), ex);
            }
            catch (System.Exception ex)
            {
                throw new System.Exception(string.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "QA_Check_Item.Delete"), ex);
            }
            finally
            {
                // The state check skips Close when Open itself threw and the connection never
                // opened.
                if (sqlConnection.State == ConnectionState.Open)
                {
                    sqlConnection.Close();
                }
            }
        }
        public void Save()
        {
            SqlCommand cmd;
            SqlConnection sqlConnection = new SqlConnection(Database_Connection.ConnectionString);
            try
            {
                if (ID == Guid.Empty)
                {
                    cmd = new SqlCommand("rppsp_QA_CHECK_ITEM_Detail_Insert", sqlConnection);
                    cmd.Parameters.AddWithValue("@CheckTypeHeader", QACheckType);
                    cmd.Parameters.AddWithValue("@SystemEntry", SystemEntry);
                }
                else
                {
                    cmd = new SqlCommand("rppsp_QA_CHECK_ITEM_Detail_Update", sqlConnection);
                    cmd.Parameters.AddWithValue("@ID", ID);
                }
                cmd.Parameters.AddWithValue("@Name", Name);
                cmd.Parameters.AddWithValue("@Enabled", Enabled);
                cmd.Parameters.AddWithValue("@LoggedBy", LoggedBy);
                cmd.Parameters.AddWithValue("@SortOrder", SortOrder);

                sqlConnection.Open();
                cmd.CommandTimeout = Database_Connection.GlobalTimeout;
                cmd.CommandType = CommandType.StoredProcedure;
                // Both procedures must return the row's ID as the first column of the first row.
                // Its text form is parsed back into a Guid, so a null result or non-Guid text
                // throws here and ends up in the general catch below.
                ID = new Guid(cmd.ExecuteScalar().ToString());
            }
            catch (SqlException ex)
            {
                // 2627 and 2601 are SQL Server's unique constraint and unique index violations. A
                // duplicate item therefore gets a message pointing the user to the inactive list,
                // where a disabled copy may already exist.
                if (ex.Number == 2627 || ex.Number == 2601)
                {
                    throw new System.Exception("This check item already exists, please check the inactive check item list.", ex);
                }
                throw new System.Exception(string.Format("{0}{1}{2}", ex.Message, Environment.NewLine,
                                                    "{QA_Check_Item.Save}"), ex);
            }
            catch (System.Exception ex)
            {
                throw new System.Exception(string.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "QA_Check_Item.Save"), ex);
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
        /// Private, so it only runs from the Guid constructor. Each column is cast directly, so a
        /// DBNull in any of them throws InvalidCastException, which the catch below rewraps. The
        /// LastModifiedBy column is stored into LoggedBy.
        /// </summary>
        private void LoadDetails()
        {
            SqlConnection sqlConnection = new SqlConnection(Database_Connection.ConnectionString);
            try
            {
                SqlCommand cmd = new SqlCommand("rppsp_QA_CHECK_ITEM_Detail_Select", sqlConnection);

                cmd.Parameters.AddWithValue("@ID", ID);
                cmd.CommandTimeout = Database_Connection.GlobalTimeout;
                cmd.CommandType = CommandType.StoredProcedure;
                sqlConnection.Open();

                SqlDataReader reader = cmd.ExecuteReader();

                if (reader.HasRows)
                {
                    // If the procedure returns several rows, the last one wins, because every pass
                    // overwrites the same properties.
                    while (reader.Read())
                    {
                        Name = (string)reader["Name"];
                        ID = (Guid)reader["ID"];
                        Enabled = (bool)reader["Enabled"];
                        QACheckType = (Guid)reader["QACheckType"];
                        LoggedBy = (Guid)reader["LastModifiedBy"];
                        SystemEntry = (bool)reader["SystemEntry"];
                        SortOrder = (int)reader["SortOrder"];
                    }
                }
            }
            catch (System.Exception ex)
            {
                throw new System.Exception(string.Format("{0}{1}{2}", ex.Message, Environment.NewLine,
                                                    "QA_Check_Item.LoadDetails"));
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
