/*
 * Reads and writes customer depot rows through stored procedures, using the depot properties
 * inherited from PritaRia.Customer_Depot. The two loading constructors set either ID or
 * EDILocationCode and then call LoadDetails. LoadDetails sends both values to one select procedure
 * and copies the returned row into the inherited properties. Save picks insert or update from
 * whether ID is empty, then stores the key the procedure returns back into ID, so a new depot can
 * later be updated or deleted. Failures are rethrown as plain Exception with a location tag
 * appended to the message.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace DalviTra
{
    /// <summary>
    /// All the record fields used here (ID, DepotCode, Name, address fields, EDILocationCode, Email
    /// and so on) come from the base class; this class only adds the database calls.
    /// </summary>
    public class Customer_Depot : PritaRia.Customer_Depot
    {
        /// <summary>
        /// Creates an unloaded depot, ready to be filled in and passed to Save as a new record when
        /// its ID is empty.
        /// </summary>
        public Customer_Depot() { }

        //returns a single depot record
        public Customer_Depot(Guid DepotID)
        {
            //load data
            ID = DepotID;
            // ID must be assigned before this call because LoadDetails reads it to build @DepotID;
            // if no row matches, only ID is set and the other fields keep their defaults.
            LoadDetails();
        }

        /// <summary>
        /// Looks a depot up by its EDI reference instead of its key.
        /// </summary>
        public Customer_Depot(string EDIReference)
        {
            // ID is not assigned here, so when it is Guid.Empty LoadDetails sends @DepotID as NULL
            // and only @EDIReference identifies the row; a match then fills ID from the row.
            EDILocationCode = EDIReference;
            LoadDetails();
        }

        //returns all depots for the customer
        public static DataTable List(Guid CustomerID, bool Enabled)
        {
            // The table is returned even when nothing matches, in which case it has no rows.
            DataTable dtTable = new DataTable("FillDepots");
            try
            {
                // The adapter gets a connection string, so Fill creates, opens and closes its own
                // connection and nothing needs closing here.
                SqlDataAdapter sqlAdapter = new SqlDataAdapter("rppsp_CUSTOMER_DEPOT_List_Select", Database_Connection.ConnectionString);
                // The procedure receives Encryption.Key_Customers as @EncryptionKey alongside the
                // filters.
                sqlAdapter.SelectCommand.Parameters.AddWithValue("@EncryptionKey", Encryption.Key_Customers);
                sqlAdapter.SelectCommand.Parameters.AddWithValue("@CustomerID", CustomerID);
                sqlAdapter.SelectCommand.Parameters.AddWithValue("@Enabled", Enabled);
                sqlAdapter.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                sqlAdapter.SelectCommand.CommandType = CommandType.StoredProcedure;

                sqlAdapter.Fill(dtTable);
            }
            catch (Exception e)
            {
                // Only the message text of the caught exception is carried forward, with the tag
                // "Depot.Depots" on a new line.
                throw new Exception(e.Message + Environment.NewLine + "Depot.Depots");
            }
            return dtTable;
        }

        /// <summary>
        /// Inserts or updates this depot and leaves ID holding the key the procedure returns.
        /// </summary>
        public void Save()
        {
            SqlCommand sqlCmd = null;
            SqlConnection sqlConn = new SqlConnection(Database_Connection.ConnectionString);
            try
            {
                // An empty ID marks a record that has never been saved, so it goes to the insert
                // procedure, which receives no @ID; any other ID updates that row.
                if (ID == Guid.Empty)
                {
                    sqlCmd = new SqlCommand("rppsp_CUSTOMER_DEPOT_Detail_Insert", sqlConn);
                }
                else
                {
                    sqlCmd = new SqlCommand("rppsp_CUSTOMER_DEPOT_Detail_Update", sqlConn);
                    sqlCmd.Parameters.AddWithValue("@ID", ID);
                }
                // From here on the parameters are shared by both the insert and update procedures.
                sqlCmd.Parameters.AddWithValue("@EncryptionKey", Encryption.Key_Customers);
                sqlCmd.Parameters.AddWithValue("@DepotCode", DepotCode);
                sqlCmd.Parameters.AddWithValue("@Name", Name);
                sqlCmd.Parameters.AddWithValue("@AddressLine1", AddressLine1);
                sqlCmd.Parameters.AddWithValue("@AddressLine2", AddressLine2);
                sqlCmd.Parameters.AddWithValue("@City", City);
                sqlCmd.Parameters.AddWithValue("@County", County);
                sqlCmd.Parameters.AddWithValue("@Country", Country);
                sqlCmd.Parameters.AddWithValue("@PostCode", PostCode);
                sqlCmd.Parameters.AddWithValue("@Telephone", Telephone);
                sqlCmd.Parameters.AddWithValue("@Enabled", Enabled);
                sqlCmd.Parameters.AddWithValue("@LastModifiedBy", LastModifiedBy);
                sqlCmd.Parameters.AddWithValue("@CustomerID", CustomerID);
                sqlCmd.Parameters.AddWithValue("EDILocationCode", EDILocationCode);
                sqlCmd.Parameters.AddWithValue("@Email", Email);

                sqlConn.Open();

                // CommandType and timeout are set after Open but still before execution, which is
                // the only point where they are read.
                sqlCmd.CommandType = CommandType.StoredProcedure;
                sqlCmd.CommandTimeout = Database_Connection.GlobalTimeout;
                // ExecuteScalar returns the first column of the first row, which is converted to
                // text and parsed as a Guid, so both procedures must select the row's key. If no
                // row comes back, ExecuteScalar gives null, ToString throws, and the general catch
                // below wraps the error.
                ID = new Guid(sqlCmd.ExecuteScalar().ToString());
            }
            catch (SqlException sqlEx)
            {
                // SQL Server error numbers 2627 and 2601 are duplicate-key violations on a unique
                // constraint or unique index, and 547 is a constraint conflict such as a foreign
                // key. Each is turned into a readable message, with the SqlException kept as
                // InnerException.
                if (sqlEx.Number == 2627 || sqlEx.Number == 2601)
                {
                    throw new Exception("This depot already exists.", sqlEx);
                }
                else if (sqlEx.Number == 547)
                {
                    throw new Exception("There has been a foreign key error.", sqlEx);
                }
                else
                {
                    throw new Exception(sqlEx.Message + Environment.NewLine + "{Customer_Depot.Save}", sqlEx);
                }
            }
            catch (Exception ex)
            {
                // This catch handles failures that are not SQL errors, such as a failed Guid
                // parse; exceptions thrown inside the SqlException catch above do not reach it.
                throw new Exception(ex.Message + Environment.NewLine + "Customer_Depot.Save", ex);
            }
            finally
            {
                // The connection is closed only if it actually opened, because Open itself may be
                // what failed.
                if (sqlConn.State == ConnectionState.Open)
                {
                    sqlConn.Close();
                }
            }
        }

        // Using the customer ID and depot code entered check to see if the depot code already exists in that customers depot.
        // This is to prevent multiple depots with the same code.
        public bool DepotCodeExists(string DepotCode, Guid CustomerID)
        {
            SqlConnection sqlConnection = new SqlConnection(Database_Connection.ConnectionString);
            SqlDataReader sqlDataReader = null;
            // Starts as true and becomes false only when the procedure returns no rows; any
            // returned row means the code is taken.
            bool boolDepotExists = true;

            try
            {
                SqlCommand sqlCmd = new SqlCommand("rppsp_CUSTOMER_DEPOT_Exists_Select", sqlConnection);
                sqlCmd.CommandType = CommandType.StoredProcedure;
                sqlCmd.CommandTimeout = Database_Connection.GlobalTimeout;

                sqlCmd.Parameters.AddWithValue("DepotCode", DepotCode);
                sqlCmd.Parameters.AddWithValue("CustomerID", CustomerID);

                sqlConnection.Open();

                sqlDataReader = sqlCmd.ExecuteReader();
                if (sqlDataReader.HasRows)
                {
                    while (sqlDataReader.Read())
                    {
                        boolDepotExists = true;
                    }
                }
                else
                {
                    boolDepotExists = false;
                }
            }
            catch (Exception ex)
            {
                // Only the message text is carried forward, tagged with the method name.
                throw new Exception(ex.Message + Environment.NewLine + "Depot.DEpotCodeExists");
            }
            finally
            {
                if (sqlConnection.State == ConnectionState.Open)
                {
                    sqlConnection.Close();
                }
            }
            return boolDepotExists;
        }

        /// <summary>
        /// Get all details
        /// </summary>
        protected void LoadDetails()
        {
            SqlCommand sqlComm = null;
            SqlConnection sqlConn = new SqlConnection(Database_Connection.ConnectionString);
            SqlDataReader dr = null;

            try
            {
                sqlComm = new SqlCommand("rppsp_CUSTOMER_DEPOT_Details_Select", sqlConn);
                // An unset ID is sent as SQL NULL so the procedure can fall back to matching on
                // @EDIReference.
                if (ID == Guid.Empty)
                {
                    sqlComm.Parameters.AddWithValue("@DepotID", DBNull.Value);
                }
                else
                {
                    sqlComm.Parameters.AddWithValue("@DepotID", ID);
                }
                sqlComm.Parameters.AddWithValue("@EncryptionKey", Encryption.Key_Customers);
                sqlComm.Parameters.AddWithValue("@EDIReference", EDILocationCode);

                sqlComm.CommandType = CommandType.StoredProcedure;
                sqlComm.CommandTimeout = Database_Connection.GlobalTimeout;

                sqlConn.Open();

                dr = sqlComm.ExecuteReader();
                if (dr.HasRows == true)
                {
                    while (dr.Read())
                    {
                        // Convert.ToString turns a NULL column into an empty string, so NULL text
                        // fields load as "".
                        DepotCode = Convert.ToString(dr["DepotCode"]);
                        // The direct Guid casts for ID and CustomerID throw if those columns are
                        // NULL; Convert.ToBoolean on a NULL Enabled also throws.
                        ID = (Guid)dr["ID"];
                        Name = Convert.ToString(dr["Name"]);
                        AddressLine1 = Convert.ToString(dr["AddressLine1"]);
                        AddressLine2 = Convert.ToString(dr["AddressLine2"]);
                        City = Convert.ToString(dr["City"]);
                        County = Convert.ToString(dr["County"]);
                        Country = Convert.ToString(dr["Country"]);
                        PostCode = Convert.ToString(dr["PostCode"]);
                        Telephone = Convert.ToString(dr["Telephone"]);
                        Enabled = Convert.ToBoolean(dr["Enabled"]);
                        CustomerID = (Guid)dr["CustomerID"];
                        // DBNull.ToString() returns an empty string, so a NULL Email loads as "".
                        Email = dr["Email"].ToString();

                        // A NULL EDI code is stored as an empty string rather than left as its
                        // previous value.
                        if (dr["EDILocationCode"] != DBNull.Value)
                        {
                            EDILocationCode = Convert.ToString(dr["EDILocationCode"]);
                        }
                        else
                        {
                            EDILocationCode = string.Empty;
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + Environment.NewLine + "Depot.LoadDetails");
            }
            finally
            {
                if (sqlConn.State == ConnectionState.Open)
                {
                    sqlConn.Close();
                }
            }
        }

        /// <summary>
        /// Delete the record if it is safe to do so
        /// </summary>
        public void Delete()
        {
            SqlConnection sqlConn = new SqlConnection(Database_Connection.ConnectionString);

            try
            {
                SqlCommand sqlComm = new SqlCommand("rppsp_CUSTOMER_DEPOT_Delete", sqlConn);
                sqlComm.Parameters.AddWithValue("@ID", ID);

                sqlConn.Open();

                sqlComm.CommandType = CommandType.StoredProcedure;
                sqlComm.CommandTimeout = Database_Connection.GlobalTimeout;

                sqlComm.ExecuteNonQuery();
            }
            catch (SqlException sqlEx)
            {
                // Error 547 means another row still references this depot, so the delete is
                // refused with a readable message.
                if (sqlEx.Number == 547)
                {
                    throw new Exception("Unable to delete this record because it is has been used and linked to another record in the database", sqlEx);
                }
                else
                {
                    throw new Exception(sqlEx.Message + Environment.NewLine + "Depot.Delete", sqlEx);
                }

            }
            catch (Exception ex)
            {
                // Non-SQL failures get the same "Depot.Delete" tag as the SQL fallback above.
                throw new Exception(ex.Message + Environment.NewLine + "Depot.Delete", ex);
            }
            finally
            {
                if (sqlConn.State == ConnectionState.Open)
                {
                    sqlConn.Close();
                }
            }
        }
    }
}
