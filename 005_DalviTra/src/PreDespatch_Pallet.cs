/*
 * Loads, saves, lists and deletes pre-despatch pallet records, each tying a pallet and a quantity
 * to a pre-despatch line through LineID, using SQL Server stored procedures. An instance is built
 * empty, from its own ID, or from a Pallet object whose ID selects the record; the last two load
 * immediately. Save inserts when ID is Guid.Empty and otherwise updates, then keeps the ID the
 * procedure returns. Every method opens a separate connection from Database_Connection, closes it
 * before returning, and rethrows failures with a location label appended.
 */
using PritaRia;
using System;
using System.Data;
using System.Data.SqlClient;

namespace DalviTra
{
    public class PreDespatch_Pallet : DalviTra_Portable.PreDespatch_Pallet
    {
        /// <summary>
        /// All properties start at their defaults, so ID is Guid.Empty and the first Save inserts a
        /// new record.
        /// </summary>
        public PreDespatch_Pallet()
        {

        }

        ///<summary> Create the Specified PreDespatch Pallet.</summary>
        ///<exception> SQL Server Exception.</exception>
        public PreDespatch_Pallet(Guid _ID)
        {
            this.ID = _ID;
            this.LoadDetails();
        }

        public PreDespatch_Pallet(Pallet _Pallet)
        {
            // Only Pallet is set and ID stays empty, so LoadDetails finds the record by pallet
            // alone.
            this.Pallet = _Pallet.ID;
            LoadDetails();
        }

        ///<summary> Load PreDespatch Pallet details.</summary>
        ///<exception> SQL Server Exception.</exception>
        private void LoadDetails()
        {
            SqlCommand SQLCommand = null;
            SqlConnection SQLConnection = new SqlConnection(Database_Connection.ConnectionString);
            SqlDataReader DR = null;

            try
            {
                SQLCommand = new SqlCommand("rppsp_PreDespatch_Pallet_Select", SQLConnection);

                // Each key is sent only when it is set: built from an ID, only @ID is passed;
                // built from a pallet, only @Pallet.
                if (this.ID != Guid.Empty)
                {
                    SQLCommand.Parameters.AddWithValue("@ID", ID);
                }
                if (this.Pallet != Guid.Empty)
                {
                    SQLCommand.Parameters.AddWithValue("@Pallet", Pallet);
                }
                SQLCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                SQLCommand.CommandType = CommandType.StoredProcedure;

                SQLConnection.Open();

                DR = SQLCommand.ExecuteReader();
                
                // With no matching row, the object keeps only the key it was given; with several,
                // the last row read wins. A NULL in any of these four columns makes its cast
                // throw, which the catch below rethrows.
                if (DR.HasRows)
                {
                    while (DR.Read())
                    {
                        ID = (Guid)DR["ID"];

                        LineID = (Guid)DR["LineID"];
                        this.Pallet = (Guid)DR["Pallet"];
                        Quantity = (decimal)DR["Quantity"];
                    }
                }
            }
            catch (Exception Ex)
            {
                throw new Exception(string.Format("{0}{1}{2}", Ex.Message, Environment.NewLine, "PreDespatch_Pallet.LoadDetails"));
            }
            finally
            {
                if (SQLConnection.State == ConnectionState.Open)
                    SQLConnection.Close();
            }
        }

        ///<summary> Save PreDespatch Pallet Details. </summary>
        ///<exception cref="System.Exception">  SQL Server or .NET Exception.</exception>
        public void Save()
        {

            SqlCommand SQLCommand = null;
            SqlConnection SQLConnection = new SqlConnection(Database_Connection.ConnectionString);

            try
            {
                if (ID == Guid.Empty)
                {
                    SQLCommand = new SqlCommand("rppsp_PreDespatch_Pallet_Insert", SQLConnection);
                }
                else
                {
                    SQLCommand = new SqlCommand("rppsp_PreDespatch_Pallet_Update", SQLConnection);
                    SQLCommand.Parameters.AddWithValue("@ID", ID);
                }

                // LineID, Pallet and Quantity are always sent, even when still at their defaults
                // of Guid.Empty or zero.
                SQLCommand.Parameters.AddWithValue("@LineID", LineID);
                SQLCommand.Parameters.AddWithValue("@Pallet", Pallet);
                SQLCommand.Parameters.AddWithValue("@Quantity", Quantity);
                
                SQLConnection.Open();

                SQLCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                SQLCommand.CommandType = CommandType.StoredProcedure;

                // The returned scalar must be the record's ID; keeping it turns a new record into
                // one that later saves update.
                ID = (Guid)SQLCommand.ExecuteScalar();
            }
            catch (SqlException SQLEx)
            {
                // These two error numbers are reported as a duplicate pallet record; other SQL
                // errors keep their message with the method name added, and the original is kept
                // as the inner exception.
                if (SQLEx.Number == 2627 || SQLEx.Number == 2601)
                {
                    throw new Exception("This PreDespatch Pallet already exists.", SQLEx);
                }
                else
                {
                    throw new Exception(string.Format("{0}{1}{2}", SQLEx.Message, Environment.NewLine, "{PreDespatch_Pallet.Save}"), SQLEx);
                }
            }
            catch (Exception Ex)
            {
                throw new Exception(string.Format("{0}{1}{2}", Ex.Message, Environment.NewLine, "{PreDespatch_Pallet.Save}"), Ex);
            }
            finally
            {
                if (SQLConnection.State == ConnectionState.Open)
                    SQLConnection.Close();
            }
        }

        ///<summary> List of PreDespatch Pallets for a Line. </summary>
        ///<exception> .NET Exception.</exception>
        public static DataTable List(Guid LineID)
        {
            DataTable PreDespatch_Pallets = new DataTable("tblPreDespPallets");
            try
            {
                SqlDataAdapter SQLDataAdapter = new SqlDataAdapter("rppsp_PreDespatch_Pallet_List", Database_Connection.ConnectionString);

                // LineID is always sent, so Guid.Empty is queried as a real value rather than
                // treated as no filter, unlike the optional filters of the line list.
                SQLDataAdapter.SelectCommand.Parameters.AddWithValue("@LineID", LineID);

                SQLDataAdapter.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                SQLDataAdapter.SelectCommand.CommandType = CommandType.StoredProcedure;

                // Fill opens and closes the connection on its own; the table comes back empty if
                // no pallets match the line.
                SQLDataAdapter.Fill(PreDespatch_Pallets);
            }
            catch (Exception Ex)
            {
                throw new Exception(string.Format("{0}{1}{2}", Ex.Message, Environment.NewLine, "{User.UserList(Boolean, Boolean, Guid)}"));
            }
            return PreDespatch_Pallets;
        }

        ///<summary> Delete record from the Database.</summary>
        ///<exception> SQL Server Exception.</exception>
        public void Delete()
        {
            SqlConnection SQLConnection = new SqlConnection(Database_Connection.ConnectionString);

            try
            {
                SqlCommand SQLCommand = new SqlCommand("rppsp_PreDespatch_Pallet_Delete", SQLConnection);

                // The record is identified by ID alone; Pallet and LineID play no part in the
                // delete.
                SQLCommand.Parameters.AddWithValue("@ID", this.ID);

                SQLConnection.Open();

                SQLCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                SQLCommand.CommandType = CommandType.StoredProcedure;

                SQLCommand.ExecuteNonQuery();
            }
            catch (SqlException SQLEx)
            {
                // This error number is reported as the record still being referenced by another
                // record, keeping the SQL exception as the inner exception.
                if (SQLEx.Number == 547)
                {
                    throw new Exception("Unable to delete this record because it is has been used and linked to another record in the database", SQLEx);
                }
                else
                {
                    throw new Exception(string.Format("{0}{1}{2}", SQLEx.Message, Environment.NewLine, "PreDespatch_Pallet.Delete"), SQLEx);
                }
            }
            catch (Exception Ex)
            {
                throw new Exception(string.Format("{0}{1}{2}", Ex.Message, Environment.NewLine, "PreDespatch_Pallet.Delete"), Ex);
            }
            finally
            {
                if (SQLConnection.State == ConnectionState.Open)
                    SQLConnection.Close();
            }

        }
    }
}
