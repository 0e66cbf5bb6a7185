/*
 * Reads and writes QA check types through SQL Server stored procedures, adding data access to the
 * portable QA_Check_Type base. A type carries a name, flags, up to six value-column header texts,
 * a header and footer text, and an optional map file stored as bytes. The Guid constructor sets ID
 * and loads the row. List filters by optional Enabled and FacilityCheck values. Save inserts when
 * ID is Guid.Empty, updates otherwise, and stores the returned key. LoadDetails is public, so it
 * can refresh an existing object, and it maps NULL text columns to string.Empty.
 */
#region

using PritaRia;
using System;
using System.Data;
using System.Data.SqlClient;

#endregion

namespace DalviTra
{
    public class QA_Check_Type: DalviTra_Portable.QA_Check_Type
    {
        #region Constructors

        /// <summary>
        /// Loads nothing. Save inserts for as long as ID is Guid.Empty.
        /// </summary>
        public QA_Check_Type() { }

        public QA_Check_Type(Guid _ID)
        {
            ID = _ID;
            // ID has to be assigned first because LoadDetails queries by @ID. If no row matches,
            // the properties keep whatever they held.
            LoadDetails();
        }

        #endregion

        #region Methods

        /// <summary>
        /// Both filters are optional: Enabled must be passed but may be null, and FacilityCheck
        /// defaults to null when left out.
        /// </summary>
        public static DataTable List(bool? Enabled, bool? FacilityCheck = null)
        {
            DataTable dt = new DataTable("FillCheckTypes");
            try
            {
                SqlDataAdapter adap = new SqlDataAdapter("rppsp_QA_CHECK_TYPES_List_Select", Database_Connection.ConnectionString);
                adap.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                adap.SelectCommand.CommandType = CommandType.StoredProcedure;
                // A null Enabled is sent explicitly as DBNull.Value, so the procedure receives SQL
                // NULL for @Enabled.
                if (Enabled.HasValue)
                {
                    adap.SelectCommand.Parameters.AddWithValue("@Enabled", Enabled);
                }
                else
                {
                    adap.SelectCommand.Parameters.AddWithValue("@Enabled", DBNull.Value);
                }
                // FacilityCheck is added as it is. When it is null, the parameter's Value is a C#
                // null, which SqlClient does not send as SQL NULL; instead the parameter counts as
                // not supplied, so the procedure's own handling of a missing @FacilityCheck
                // applies.
                adap.SelectCommand.Parameters.AddWithValue("@FacilityCheck", FacilityCheck);

                adap.Fill(dt);
            }
            catch (System.Exception ex)
            {
                throw new System.Exception(string.Format("{0}{1}{2}", ex.Message, Environment.NewLine,
                                                    "QA_Check_Type.List"));
            }

            return dt;
        }

        /// <summary>
        /// Deletes the row for the current ID. A 547 error, which the comment below marks as a
        /// reference from another table, becomes a readable message; other errors are wrapped with
        /// the method name.
        /// </summary>
        public void Delete()
        {
            SqlConnection sqlConnection = new SqlConnection(Database_Connection.ConnectionString);

            try
            {
                SqlCommand cmd = new SqlCommand("rppsp_QA_CHECK_TYPES_Delete", sqlConnection);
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

                throw new System.Exception(string.Format("{0}{1}{2}", ex.Message, Environment.NewLine,
                                                    "QA_Check_Type.Delete"), ex);
            }
            catch (System.Exception ex)
            {
                throw new System.Exception(string.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "QA_Check_Type.Delete"), ex);
            }
            finally
            {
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
                    cmd = new SqlCommand("rppsp_QA_CHECK_TYPE_Detail_Insert", sqlConnection);
                }
                else
                {
                    cmd = new SqlCommand("rppsp_QA_CHECK_TYPE_Detail_Update", sqlConnection);
                    cmd.Parameters.AddWithValue("@ID", ID);
                }
                cmd.Parameters.AddWithValue("@Name", Name);
                cmd.Parameters.AddWithValue("@Enabled", Enabled);
                cmd.Parameters.AddWithValue("@FacilityCheck", FacilityCheck);
                cmd.Parameters.AddWithValue("@ValueColumnHeaderText", ValueColumnHeaderText);
                cmd.Parameters.AddWithValue("@Value2ColumnHeaderText", Value2ColumnHeaderText);
                cmd.Parameters.AddWithValue("@Value3ColumnHeaderText", Value3ColumnHeaderText);
                cmd.Parameters.AddWithValue("@Value4ColumnHeaderText", Value4ColumnHeaderText);
                cmd.Parameters.AddWithValue("@Value5ColumnHeaderText", Value5ColumnHeaderText);
                cmd.Parameters.AddWithValue("@Value6ColumnHeaderText", Value6ColumnHeaderText);
                cmd.Parameters.AddWithValue("@Footer", Footer);
                cmd.Parameters.AddWithValue("@Header", Header);
                cmd.Parameters.AddWithValue("@MapCheck", MapCheck);
                // The map file is only sent when it holds at least one byte. For null or an empty
                // array, @MapCheckFile is not passed at all, so what the stored file becomes is
                // left to the procedure.
                if (MapCheckFile != null && MapCheckFile.Length != 0)
                {
                    cmd.Parameters.AddWithValue("@MapCheckFile", MapCheckFile);
                }

                sqlConnection.Open();
                cmd.CommandTimeout = Database_Connection.GlobalTimeout;
                cmd.CommandType = CommandType.StoredProcedure;
                // The scalar result is converted to text and parsed as a Guid. A null or non-Guid
                // result throws and is wrapped by the general catch with the method name.
                ID = new Guid(cmd.ExecuteScalar().ToString());
            }
            catch (SqlException ex)
            {
                // 2627 and 2601 are SQL Server's unique constraint and unique index violations.
                // The message steers the user toward the inactive check type list.
                if (ex.Number == 2627 || ex.Number == 2601)
                {
                    throw new System.Exception("This check type already exists, please check the inactive check type list.", ex);
                }
                throw new System.Exception(string.Format("{0}{1}{2}", ex.Message, Environment.NewLine,
                                                    "{QA_Check_Type.Save}"), ex);
            }
            catch (System.Exception ex)
            {
                throw new System.Exception(string.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "QA_Check_Type.Save"), ex);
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
        /// Public, so callers can reload a type from its current ID. Name, ID, Enabled,
        /// FacilityCheck, ValueColumnHeaderText and MapCheck are cast directly and throw on NULL.
        /// The remaining text columns tolerate NULL.
        /// </summary>
        public void LoadDetails()
        {
            SqlConnection sqlConnection = new SqlConnection(Database_Connection.ConnectionString);
            try
            {
                SqlCommand cmd = new SqlCommand("rppsp_QA_CHECK_TYPE_Detail_Select", sqlConnection);

                cmd.Parameters.AddWithValue("@ID", ID);
                cmd.CommandTimeout = Database_Connection.GlobalTimeout;
                cmd.CommandType = CommandType.StoredProcedure;
                sqlConnection.Open();

                SqlDataReader reader = cmd.ExecuteReader();

                if (reader.HasRows)
                {
                    while (reader.Read())
                    {
                        Name = (string)reader["Name"];
                        ID = (Guid)reader["ID"];
                        Enabled = (bool)reader["Enabled"];
                        FacilityCheck = (bool)reader["FacilityCheck"];
                        ValueColumnHeaderText = (string)reader["ValueColumnHeaderText"];
                        // Each optional text column follows this pattern. A NULL column gives
                        // string.Empty, so on a reload the property never keeps stale text from an
                        // earlier row. For example, a Header that was cleared in the database
                        // becomes "" here rather than staying at its old value.
                        if (reader["Value2ColumnHeaderText"] != null && reader["Value2ColumnHeaderText"] != DBNull.Value)
                        {
                            Value2ColumnHeaderText = (string)reader["Value2ColumnHeaderText"];
                        }
                        else
                        {
                            Value2ColumnHeaderText = string.Empty;
                        }
                        if (reader["Value3ColumnHeaderText"] != null && reader["Value3ColumnHeaderText"] != DBNull.Value)
                        {
                            Value3ColumnHeaderText = (string)reader["Value3ColumnHeaderText"];
                        }
                        else
                        {
                            Value3ColumnHeaderText = string.Empty;
                        }
                        if (reader["Value4ColumnHeaderText"] != null && reader["Value4ColumnHeaderText"] != DBNull.Value)
                        {
                            Value4ColumnHeaderText = (string)reader["Value4ColumnHeaderText"];
                        }
                        else
                        {
                            Value4ColumnHeaderText = string.Empty;
                        }
                        if (reader["Value5ColumnHeaderText"] != null && reader["Value5ColumnHeaderText"] != DBNull.Value)
                        {
                            Value5ColumnHeaderText = (string)reader["Value5ColumnHeaderText"];
                        }
                        else
                        {
                            Value5ColumnHeaderText = string.Empty;
                        }
                        if (reader["Value6ColumnHeaderText"] != null && reader["Value6ColumnHeaderText"] != DBNull.Value)
                        {
                            Value6ColumnHeaderText = (string)reader["Value6ColumnHeaderText"];
                        }
                        else
                        {
                            Value6ColumnHeaderText = string.Empty;
                        }
                        if (reader["Footer"] != null && reader["Footer"] != DBNull.Value)
                        {
                            Footer = (string)reader["Footer"];
                        }
                        else
                        {
                            Footer = string.Empty;
                        }
                        if (reader["Header"] != null && reader["Header"] != DBNull.Value)
                        {
                            Header = (string)reader["Header"];
                        }
                        else
                        {
                            Header = string.Empty;
                        }
                        MapCheck = (bool)reader["MapCheck"];
                        // Unlike the text columns, MapCheckFile has no else branch. When the
                        // column is NULL, the property keeps whatever bytes it held before, such
                        // as those from an earlier LoadDetails on the same object.
                        if (reader["MapCheckFile"] != null && reader["MapCheckFile"] != DBNull.Value)
                        {
                            MapCheckFile = (byte[])reader["MapCheckFile"];
                        }
                    }
                }
            }
            catch (System.Exception ex)
            {
                // The message and the method name are joined by a carriage return, and the
                // original exception is not attached as the inner exception.
                throw new System.Exception(string.Format("{0}{1}{2}", ex.Message, "\r",
                                                    "QA_Check_Type.LoadDetails"));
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
