/*
 * Reads and writes one field record through SQL Server stored procedures, adding data access to
 * the portable Field base type. The ID and external-code constructors set that one key and then
 * call LoadDetails, which fills the base properties from the detail procedure. List returns a
 * DataTable of fields filtered by enabled state and, optionally, by supplier. Save inserts when ID
 * is empty and updates otherwise, then stores the key the procedure returns. Delete removes the
 * record by ID. Each database method rethrows failures as a new Exception with the method name
 * added to the message and the original kept as the inner exception.
 */
using System;
using System.Data;
using System.Data.SqlClient;

namespace DalviTra
{
    public class Field : DalviTra_Portable.Field
    {
        public Field() { }
        /// <summary>
        /// Loads by primary key. If no row matches, the object keeps this ID and its other
        /// properties are not set.
        /// </summary>
        public Field(Guid ID)
        {
            this.ID = ID;
            LoadDetails();
        }
        /// <summary>
        /// ID stays Guid.Empty here, and that is what makes LoadDetails look up the record by
        /// ExternalCode.
        /// </summary>
        public Field(string External)
        {
            this.ExternalCode = External;
            LoadDetails();
        }
        public static DataTable List(bool Enabled, Guid? Supplier = null)
        {
            DataTable myDT = new DataTable("FillFields");
            try
            {
                SqlDataAdapter myAdapter = new SqlDataAdapter("rppsp_FIELD_List_Select", Database_Connection.ConnectionString);
                myAdapter.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                myAdapter.SelectCommand.CommandType = CommandType.StoredProcedure;
                myAdapter.SelectCommand.Parameters.AddWithValue("@Enabled", Enabled);

                // A supplier of Guid.Empty counts the same as null, so in both cases the @Supplier
                // parameter is left off entirely.
                if (Supplier.HasValue && Supplier.Value != Guid.Empty)
                {
                    myAdapter.SelectCommand.Parameters.AddWithValue("@Supplier", Supplier.Value);
                }

                myAdapter.Fill(myDT);
            }
            catch (System.Exception ex)
            {
                throw new System.Exception(ex.Message + Environment.NewLine + "Field.List", ex);
            }

            return myDT;
        }
        protected void LoadDetails()
        {
            SqlConnection myConnection = new SqlConnection(Database_Connection.ConnectionString);
            try
            {
                SqlCommand myCommand = new SqlCommand("rppsp_FIELD_Detail_Select", myConnection);
                // ID wins over ExternalCode. The external code is only sent when ID is empty,
                // which happens for the string constructor.
                if (ID != Guid.Empty)
                {
                    myCommand.Parameters.AddWithValue("@ID", ID);
                }
                else
                {
                    myCommand.Parameters.AddWithValue("@ExternalCode", this.ExternalCode);
                }
                myCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                myCommand.CommandType = CommandType.StoredProcedure;
                myConnection.Open();

                SqlDataReader myRead = myCommand.ExecuteReader();
                if (myRead.HasRows)
                {
                    // If more than one row comes back, each row overwrites the properties, so the
                    // last row read is the one that remains.
                    while (myRead.Read())
                    {
                        Name = Convert.ToString(myRead["Name"]);
                        Enabled = Convert.ToBoolean(myRead["Enabled"]);
                        // ID is taken from the row even on an external-code lookup, so a later
                        // Save on that object runs the update procedure, not the insert.
                        ID = new Guid(myRead["ID"].ToString());
                        Field_Code = myRead["Field"].ToString();
                        Location = myRead["Location"].ToString();
                        LastModifiedBy = new Guid(myRead["LastModifiedBy"].ToString());
                        Acreage = Convert.ToDecimal(myRead["Acreage"]);
                        // Like the other text columns, this goes through ToString, so a NULL
                        // ExternalCode column reads as an empty string.
                        ExternalCode = myRead["ExternalCode"].ToString();

                        // Supplier and FarmID are optional columns. When they are NULL, the
                        // properties are left untouched.
                        if (myRead["Supplier"] != null && myRead["Supplier"] != DBNull.Value)
                        {
                            this.Supplier = new Guid(myRead["Supplier"].ToString());
                        }

                        if (myRead["FarmID"] != null && myRead["FarmID"] != DBNull.Value)
                        {
                            this.FarmID = new Guid(myRead["FarmID"].ToString());
                        }
                    }
                }
            }
            catch (System.Exception ex)
            {
                throw new System.Exception(ex.Message + Environment.NewLine + "Field.LoadDetails", ex);
            }
            finally
            {
                // The connection is closed only if Open succeeded; if opening threw, there is
                // nothing to close.
                if (myConnection.State == ConnectionState.Open)
                {
                    myConnection.Close();
                }
            }
        }
        public void Delete()
        {
            SqlConnection myConnection = new SqlConnection(Database_Connection.ConnectionString);
            try
            {
                SqlCommand myCommand = new SqlCommand("rppsp_FIELD_Delete", myConnection);
                // Deletes whatever ID the object holds. On an unsaved object this sends
                // Guid.Empty.
                myCommand.Parameters.AddWithValue("@ID", ID);
                myConnection.Open();
                myCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                myCommand.CommandType = CommandType.StoredProcedure;
                myCommand.ExecuteNonQuery();
            }
            catch (SqlException ex)
            {
                // 547 is SQL Server's constraint-conflict error. Here it means other rows still
                // reference this field, so the caller gets a readable message instead.
                if (ex.Number == 547)
                {
                    throw new System.Exception("Unable to delete this record because it is has been used and linked to another record in the database", ex);
                }
                else
                {
                    throw new System.Exception(ex.Message + Environment.NewLine + "Field.Delete", ex);
                }
            }
            catch (System.Exception ex)
            {
                throw new System.Exception(ex.Message + Environment.NewLine + "Field.Delete", ex);
            }
            finally
            {
                if (myConnection.State == ConnectionState.Open)
                {
                    myConnection.Close();
                }
            }
        }
        public void Save()
        {
            SqlConnection myConnection = new SqlConnection(Database_Connection.ConnectionString);
            try
            {
                SqlCommand myCommand;
                // An empty ID marks a new record, which is inserted without @ID. Any other ID
                // updates that row.
                if (ID == Guid.Empty)
                {
                    myCommand = new SqlCommand("rppsp_FIELD_Detail_Insert", myConnection);
                }
                else
                {
                    myCommand = new SqlCommand("rppsp_FIELD_Detail_Update", myConnection);
                    myCommand.Parameters.AddWithValue("@ID", ID);
                }
                myCommand.Parameters.AddWithValue("@Field", Field_Code);
                myCommand.Parameters.AddWithValue("@Name", Name);
                myCommand.Parameters.AddWithValue("@Enabled", Enabled);
                myCommand.Parameters.AddWithValue("@Location", Location);
                myCommand.Parameters.AddWithValue("@LastModifiedBy", LastModifiedBy);
                myCommand.Parameters.AddWithValue("@Acreage", Acreage);
                myCommand.Parameters.AddWithValue("@ExternalCode", ExternalCode);

                // An empty Supplier or FarmID is left off instead of being sent as an all-zero
                // Guid.
                if (Supplier != Guid.Empty)
                {
                    myCommand.Parameters.AddWithValue("@Supplier", Supplier);
                }

                if (FarmID != Guid.Empty)
                {
                    myCommand.Parameters.AddWithValue("@FarmID", FarmID);
                }

                myConnection.Open();
                myCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                myCommand.CommandType = CommandType.StoredProcedure;
                // The first column of the first result row is parsed as a Guid. After an insert
                // this is the new key, so a second Save on the same object becomes an update.
                ID = new Guid(myCommand.ExecuteScalar().ToString());
            }
            catch (SqlException ex)
            {
                // 2627 and 2601 are SQL Server's duplicate-key errors for unique constraints and
                // unique indexes. Both give the same message.
                if (ex.Number == 2627 || ex.Number == 2601)
                {
                    throw new System.Exception("This field already exists.", ex);
                }
                if (ex.Number == 547)
                {
                    throw new System.Exception("There has been a foreign key error.", ex);
                }
                else
                {
                    // This path tags the message with "{Field.Save}" in braces, unlike the plain
                    // "Field.Save" tag used for errors that are not SqlException.
                    throw new System.Exception(ex.Message + Environment.NewLine + "{Field.Save}", ex);
                }

            }
            catch (System.Exception ex)
            {
                // Catches errors that are not SqlException, such as a returned value that cannot
                // be parsed as a Guid.
                throw new System.Exception(ex.Message + Environment.NewLine + "Field.Save", ex);
            }
            finally
            {
                if (myConnection.State == ConnectionState.Open)
                {
                    myConnection.Close();
                }
            }
        }
    }
}
