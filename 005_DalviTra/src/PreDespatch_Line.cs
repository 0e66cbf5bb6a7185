/*
 * Loads, saves, lists and deletes pre-despatch line records through SQL Server stored procedures,
 * filling the inherited properties from the returned row. An instance is built empty, from a known
 * ID, or from a despatch detail whose ID selects the line; the last two load at once. Save chooses
 * insert or update by whether ID is still Guid.Empty, then keeps the ID the procedure returns, so
 * later saves of a new line update it. Each call opens its own connection from Database_Connection
 * and closes it in a finally block, and failures are rethrown with the method name appended to the
 * message.
 */
using PritaRia;
using System;
using System.Data;
using System.Data.SqlClient;

namespace DalviTra
{
    public partial class PreDespatch_Line : DalviTra_Portable.PreDespatch_Line
    {
        /// <summary>
        /// Leaves every property at its default, so ID is Guid.Empty and the first Save inserts a
        /// new record.
        /// </summary>
        public PreDespatch_Line()
        {

        }

        ///<summary> Create the Specified PreDespatch Line.</summary>
        ///<exception> SQL Server Exception.</exception>
        public PreDespatch_Line(Guid _ID)
        {
            // ID must be set before LoadDetails runs, because a non-empty ID is the only key it
            // sends.
            this.ID = _ID;
            this.LoadDetails();
        }

        ///<summary> Create the PreDespatch Line linked to the Specified Despatch Line.</summary>
        ///<exception> SQL Server Exception.</exception>
        public PreDespatch_Line(Despatch_Detail DespatchDetail)
        {
            // ID is still Guid.Empty here, so LoadDetails looks the line up by this despatch line
            // ID instead.
            DespatchLine = DespatchDetail.ID;
            this.LoadDetails();
        }

        ///<summary> Load PreDespatch Line details.</summary>
        ///<exception> SQL Server Exception.</exception>
        private void LoadDetails()
        {
            SqlCommand SQLCommand = null;
            SqlConnection SQLConnection = new SqlConnection(Database_Connection.ConnectionString);
            SqlDataReader DR = null;

            try
            {
                SQLCommand = new SqlCommand("rppsp_PreDespatch_Line_Select", SQLConnection);

                // An empty ID means the object was built from a despatch detail, so the despatch
                // line is the key; otherwise ID alone selects the row and DespatchLine is not
                // sent.
                if (this.ID == Guid.Empty)
                {
                    SQLCommand.Parameters.AddWithValue("@DespatchLine", DespatchLine);
                }
                else
                {
                    SQLCommand.Parameters.AddWithValue("@ID", ID);
                }

                SQLCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                SQLCommand.CommandType = CommandType.StoredProcedure;

                SQLConnection.Open();

                DR = SQLCommand.ExecuteReader();
                
                // If no row comes back, nothing is assigned and the object keeps only the key it
                // was built with. If several rows come back, each overwrites the one before, so
                // the last row's values remain.
                if (DR.HasRows)
                {
                    while (DR.Read())
                    {
                        ID = (Guid)DR["ID"];
                        HeaderID = (Guid)DR["HeaderID"];
                        Product = (Guid)DR["Product"];
                        QuantityAllocated = (decimal)DR["QuantityAllocated"];
                        QuantityRequired = (decimal)DR["QuantityRequired"];
                        SalesLine = (Guid)DR["SalesLine"];

                        // DespatchLine, PalletType and TrayType may be NULL in the database; a
                        // NULL leaves the property as it was, where a cast of DBNull to Guid would
                        // throw.
                        if (DR["DespatchLine"] != DBNull.Value)
                        {
                            DespatchLine = (Guid)DR["DespatchLine"];
                        }

                        if (DR["PalletType"] != DBNull.Value)
                        {
                            PalletType = (Guid)DR["PalletType"];
                        }

                        if (DR["TrayType"] != DBNull.Value)
                        {
                            TrayType = (Guid)DR["TrayType"];
                        }
                    }
                }
            }
            catch (Exception Ex)
            {
                // The rethrown exception carries the original message followed, on a new line, by
                // the method name, so callers can tell where a load failed.
                throw new Exception(string.Format("{0}{1}{2}", Ex.Message, Environment.NewLine, "PreDespatch_Line.LoadDetails"));
            }
            finally
            {
                // Runs on success and failure alike; the state check skips closing a connection
                // that never opened, such as when the failure came before Open.
                if (SQLConnection.State == ConnectionState.Open)
                    SQLConnection.Close();
            }
        }

        ///<summary> Save PreDespatch Line Details. </summary>
        ///<exception cref="System.Exception">  SQL Server or .NET Exception.</exception>
        public void Save(User CurrentUser)
        {

            SqlCommand SQLCommand = null;
            SqlConnection SQLConnection = new SqlConnection(Database_Connection.ConnectionString);

            try
            {
                // Guid.Empty marks a line not yet stored, which goes to the insert procedure; a
                // stored line is updated and identified by its ID.
                if (ID == Guid.Empty)
                {
                    SQLCommand = new SqlCommand("rppsp_PreDespatch_Line_Insert", SQLConnection);
                }
                else
                {
                    SQLCommand = new SqlCommand("rppsp_PreDespatch_Line_Update", SQLConnection);
                    SQLCommand.Parameters.AddWithValue("@ID", ID);
                }

                SQLCommand.Parameters.AddWithValue("@HeaderID", HeaderID);
                SQLCommand.Parameters.AddWithValue("@Product", Product);
                SQLCommand.Parameters.AddWithValue("@QuantityRequired", QuantityRequired);
                SQLCommand.Parameters.AddWithValue("@QuantityAllocated", QuantityAllocated);
                // Optional references are passed only when set, so an unset pallet type, tray type
                // or despatch line reaches the procedure as an omitted parameter and the procedure
                // decides what is stored.
                if (PalletType != Guid.Empty)
                    SQLCommand.Parameters.AddWithValue("@PalletType", PalletType);
                if (TrayType != Guid.Empty)
                    SQLCommand.Parameters.AddWithValue("@TrayType", TrayType);
                SQLCommand.Parameters.AddWithValue("@SalesLine", SalesLine);
                
                if (DespatchLine != Guid.Empty)
                {
                    SQLCommand.Parameters.AddWithValue("@DespatchLine", DespatchLine);
                }

                SQLConnection.Open();

                SQLCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                SQLCommand.CommandType = CommandType.StoredProcedure;

                // Both procedures must return the row's ID in the first column of the first row,
                // or the cast fails; storing it makes a newly inserted line take the update path
                // on its next Save.
                ID = (Guid)SQLCommand.ExecuteScalar();
            }
            catch (SqlException SQLEx)
            {
                // The message treats these two error numbers as a duplicate record; any other SQL
                // error keeps its own message with the method name appended. In both cases the
                // original exception is kept as the inner exception.
                if (SQLEx.Number == 2627 || SQLEx.Number == 2601)
                {
                    throw new Exception("This PreDespatch Line already exists.", SQLEx);
                }
                else
                {
                    throw new Exception(string.Format("{0}{1}{2}", SQLEx.Message, Environment.NewLine, "{PreDespatch_Line.Save}"), SQLEx);
                }
            }
            catch (Exception Ex)
            {
                throw new Exception(string.Format("{0}{1}{2}", Ex.Message, Environment.NewLine, "{PreDespatch_Line.Save}"), Ex);
            }
            finally
            {
                if (SQLConnection.State == ConnectionState.Open)
                    SQLConnection.Close();
            }
        }

        ///<summary> List of PreDespatch Lines. </summary>
        ///<exception> .NET Exception.</exception>
        public static DataTable List(Guid? SalesLine = null, Guid? HeaderID = null, Guid? DespatchLine = null)
        {
            SqlDataAdapter SQLDataAdapter = null;
            DataTable PreDespatch_Lines = new DataTable("tblPreDespatch_Lines");

            try
            {
                SQLDataAdapter = new SqlDataAdapter("rppsp_PreDespatch_Line_List", Database_Connection.ConnectionString);

                // Each filter is sent only when it has a value other than Guid.Empty, so passing
                // Guid.Empty is the same as omitting it; with no filters the procedure is called
                // with no parameters.
                if (SalesLine.HasValue && SalesLine != Guid.Empty)
                {
                    SQLDataAdapter.SelectCommand.Parameters.AddWithValue("@SalesLine", SalesLine.Value);
                }

                if (HeaderID.HasValue && HeaderID != Guid.Empty)
                {
                    SQLDataAdapter.SelectCommand.Parameters.AddWithValue("@HeaderID", HeaderID.Value);
                }

                if (DespatchLine.HasValue && DespatchLine != Guid.Empty)
                {
                    SQLDataAdapter.SelectCommand.Parameters.AddWithValue("@DespatchLine", DespatchLine.Value);
                }

                SQLDataAdapter.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                SQLDataAdapter.SelectCommand.CommandType = CommandType.StoredProcedure;
                // Fill opens and closes the connection itself, so no explicit Open or finally
                // block is needed; with no matching rows the returned table is empty.
                SQLDataAdapter.Fill(PreDespatch_Lines);
            }
            catch (Exception Ex)
            {
                throw new Exception(string.Format("{0}{1}{2}", Ex.Message, Environment.NewLine, "{PreDespatch.List}"));
            }

            return PreDespatch_Lines;
        }

        ///<summary> Delete record from the Database.</summary>
        ///<exception> SQL Server Exception.</exception>
        public void Delete()
        {
            SqlConnection SQLConnection = new SqlConnection(Database_Connection.ConnectionString);

            try
            {
                SqlCommand SQLCommand = new SqlCommand("rppsp_PreDespatch_Line_Delete", SQLConnection);

                // The record is identified by ID alone; on an object whose ID is still Guid.Empty
                // that value is passed as it is.
                SQLCommand.Parameters.AddWithValue("@ID", this.ID);

                SQLConnection.Open();

                SQLCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                SQLCommand.CommandType = CommandType.StoredProcedure;

                SQLCommand.ExecuteNonQuery();
            }
            catch (SqlException SQLEx)
            {
                // The message treats this error number as the row still being referenced from
                // another record, so it cannot be removed while linked.
                if (SQLEx.Number == 547)
                {
                    throw new Exception("Unable to delete this record because it is has been used and linked to another record in the database", SQLEx);
                }
                else
                {
                    throw new Exception(string.Format("{0}{1}{2}", SQLEx.Message, Environment.NewLine, "{PreDespatch_Line.Delete}"), SQLEx);
                }
            }
            catch (Exception Ex)
            {
                throw new Exception(string.Format("{0}{1}{2}", Ex.Message, Environment.NewLine, "{PreDespatch_Line.Delete}"), Ex);
            }
            finally
            {
                if (SQLConnection.State == ConnectionState.Open)
                    SQLConnection.Close();
            }

        }
    }
}
