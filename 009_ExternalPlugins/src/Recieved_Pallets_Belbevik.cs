/*
 * Holds one checkweigher reading and moves it to and from the database through stored procedures.
 * The ID constructor loads a row, Save inserts a new one, Delete removes one by ID, and the static
 * List queries with optional filters. Each method opens its own SqlConnection and closes it in a
 * finally block. Order and ProductionLine are optional: Guid.Empty means unset on save, and a
 * database null leaves them unset on load.
 */
using System;
using System.Data.SqlClient;
using System.Data;
using DalviTra;

namespace External_Plugins
{
    public class Recieved_Pallets_Belbevik
    {
        /// <summary>
        /// Guid.Empty marks a record not yet stored; Save inserts only in that case and then takes
        /// the ID the procedure returns.
        /// </summary>
        public Guid ID;
        public Guid Pallet;
        public Guid Order;
        public Guid ProductionLine;
        public string Command;
        public decimal TotalWeight;
        public decimal TotalCount;
        public decimal AverageWeight;
        public DateTime Created;

        public Recieved_Pallets_Belbevik() { }

        /// <summary>
        /// If no row matches, every field except ID keeps its default value.
        /// </summary>
        public Recieved_Pallets_Belbevik(Guid _ID)
        {
            ID = _ID;
            LoadDetails();
        }

        private void LoadDetails()
        {
            SqlConnection sqlConnection = new SqlConnection(Database_Connection.ConnectionString);
            SqlDataReader sqlDataReader = null;

            try
            {
                SqlCommand cmdDetail = new SqlCommand("rppsp_Recieved_Pallets_Belbevik_Select", sqlConnection);

                cmdDetail.Parameters.AddWithValue("@ID", ID);
                cmdDetail.CommandType = CommandType.StoredProcedure;

                sqlConnection.Open();
                sqlDataReader = cmdDetail.ExecuteReader();

                if (sqlDataReader.HasRows)
                {
                    // If the procedure returns several rows, the fields end up holding the last
                    // one.
                    while (sqlDataReader.Read())
                    {
                        ID = (Guid)sqlDataReader["ID"];
                        Pallet = (Guid)sqlDataReader["Pallet"];
                        // These direct casts throw on a database null; only Order and
                        // ProductionLine are checked for DBNull.
                        Command = (string)sqlDataReader["Command"];
                        TotalWeight = (decimal)sqlDataReader["TotalWeight"];
                        TotalCount = (decimal)sqlDataReader["TotalCount"];
                        AverageWeight = (decimal)sqlDataReader["AverageWeight"];
                        Created = (DateTime)sqlDataReader["Created"];

                        if (sqlDataReader["Order"] != DBNull.Value)
                        {
                            Order = (Guid)sqlDataReader["Order"];
                        }

                        if (sqlDataReader["ProductionLine"] != DBNull.Value)
                        {
                            ProductionLine = (Guid)sqlDataReader["ProductionLine"];
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                // The new exception holds the message and method name, without the inner
                // exception.
                throw new Exception($"{ex.Message}{Environment.NewLine}{"Recieved_Pallets_Belbevik.LoadDetails()"}");
            }
            finally
            {
                if (sqlConnection.State != ConnectionState.Closed)
                {
                    sqlConnection.Close();
                }
            }
        }

        /// <summary>
        /// Deletes the row whose ID this instance holds; on a never-saved instance the procedure
        /// receives Guid.Empty.
        /// </summary>
        public void Delete()
        {
            SqlConnection sqlConnectin = new SqlConnection(Database_Connection.ConnectionString);

            try
            {
                SqlCommand cmdDelete = new SqlCommand("rppsp_Recieved_Pallets_Belbevik_Delete", sqlConnectin);

                cmdDelete.Parameters.AddWithValue("@ID", ID);
                cmdDelete.CommandType = CommandType.StoredProcedure;

                sqlConnectin.Open();
                cmdDelete.ExecuteNonQuery();
            }
            catch (Exception ex)
            {
                throw new Exception($"{ex.Message}{Environment.NewLine}{"Recieved_Pallets_Belbevik.Delete()"}");
            }
            finally
            {
                if (sqlConnectin.State != ConnectionState.Closed)
                {
                    sqlConnectin.Close();
                }
            }
        }

        /// <summary>
        /// Only inserts: with a non-empty ID no command is run, so changes to a loaded record are
        /// not written by this method.
        /// </summary>
        public void Save()
        {
            SqlCommand cmdSave = null;

            SqlConnection sqlConnection = new SqlConnection(Database_Connection.ConnectionString);

            try
            {
                if (ID == Guid.Empty)
                {
                    cmdSave = new SqlCommand("rppsp_Recieved_Pallets_Belbevik_Insert", sqlConnection);
                    cmdSave.CommandType = CommandType.StoredProcedure;

                    cmdSave.Parameters.AddWithValue("@Pallet", Pallet);
                    cmdSave.Parameters.AddWithValue("@Command", Command);
                    cmdSave.Parameters.AddWithValue("@TotalWeight", TotalWeight);
                    cmdSave.Parameters.AddWithValue("@TotalCount", TotalCount);
                    cmdSave.Parameters.AddWithValue("@AverageWeight", AverageWeight);
                    cmdSave.Parameters.AddWithValue("@Created", Created);

                    // Optional links are left out of the parameters when they are Guid.Empty, so
                    // no value is passed for them.
                    if (Order != Guid.Empty)
                    {
                        cmdSave.Parameters.AddWithValue("@Order", Order);
                    }

                    if (ProductionLine != Guid.Empty)
                    {
                        cmdSave.Parameters.AddWithValue("@ProductionLine", ProductionLine);
                    }

                    sqlConnection.Open();
                    // The insert procedure returns the new ID as a result row, and the last row
                    // read sets ID.
                    SqlDataReader dataReader = cmdSave.ExecuteReader(); //ID

                    while (dataReader.Read())
                    {
                        ID = new Guid(dataReader["ID"].ToString());
                    }
                }
            }
            catch (Exception ex)
            {
                throw new Exception($"{ex.Message}{Environment.NewLine}{"Recieved_Pallets_Belbevik.Save()"}");
            }
            finally
            {
                if (sqlConnection.State != ConnectionState.Closed)
                {
                    sqlConnection.Close();
                }
            }
        }

        /// <summary>
        /// Each null argument leaves its parameter out, so passing all nulls sends no filters. Fill
        /// opens and closes the connection itself and returns an empty table when nothing matches.
        /// </summary>
        public static DataTable List(Guid? Order, Guid? ProductionLine, Guid? Pallet)
        {
            SqlDataAdapter sqlDataAdapter = null;
            DataTable dtRecievedPallets = new DataTable("dtRecievedPallets");

            try
            {
                sqlDataAdapter = new SqlDataAdapter("rppsp_Recieved_Pallets_Belbevik_List", Database_Connection.ConnectionString);

                if (Order != null)
                {
                    sqlDataAdapter.SelectCommand.Parameters.AddWithValue("@Order", Order);
                }

                if (ProductionLine != null)
                {
                    sqlDataAdapter.SelectCommand.Parameters.AddWithValue("@ProductionLine", ProductionLine);
                }

                if (Pallet != null)
                {
                    sqlDataAdapter.SelectCommand.Parameters.AddWithValue("@Pallet", Pallet);
                }

                sqlDataAdapter.SelectCommand.CommandType = CommandType.StoredProcedure;

                sqlDataAdapter.Fill(dtRecievedPallets);
            }
            catch (Exception ex)
            {
                // The rethrown message ends with a fixed label rather than this method's name.
                throw new Exception($"{ex.Message}{Environment.NewLine}{"{Pallet.List}"}");
            }

            return dtRecievedPallets;
        }
    }
}
