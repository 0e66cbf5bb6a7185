/*
 * Stores pallet label print jobs as database rows through stored procedures, so a label can be
 * recorded for later printing instead of being sent straight to a printer. Constructing with an ID
 * loads one row into the inherited properties. Save inserts a new row from those properties and
 * writes back the ID the procedure returns. Delete removes the row matching the current ID, and
 * List returns every queued entry as a DataTable. Each method builds its own command with the
 * shared connection string and global timeout, and wraps any failure in a new exception whose
 * message adds the method name after the original text.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Linq;
using PritaRia;

namespace DalviTra
{
    /// <summary>
    /// Label Printing Queue used when the label printing service is enabled via Settings
    /// </summary>
    public class Label_Print_Queue : DalviTra_Portable.Label_Print_Queue
    {
        #region Constructors
        /// <summary>
        /// Parameterless constructor for building a new entry whose properties are filled in before
        /// Save is called.
        /// </summary>
        public Label_Print_Queue() { }
        /// <summary>
        /// Constructor that takes an ID for the queue entry to be loaded
        /// </summary>
        /// <param name="_ID">ID of the record to be loaded</param>
        public Label_Print_Queue(System.Guid _ID)
        {
            try
            {
                // ID must be set before LoadDetails runs, because LoadDetails passes it as the @ID
                // parameter.
                ID = _ID;

                LoadDetails();
            }
            catch (Exception ex)
            {
                // Each layer adds its own name on a new line below the inner message, so the final
                // message reads as a trail of the methods the error passed through; the original
                // exception is kept as the inner exception.
                throw new Exception($"{ex.Message}{Environment.NewLine}Label_Print_Queue.New(ID)", ex);
            }
        }
        #endregion

        #region Private methods
        /// <summary>
        /// Load the details of the queue entry with the ID supplied
        /// </summary>
        private void LoadDetails()
        {
            SqlConnection connection = new SqlConnection(Database_Connection.ConnectionString);
            SqlDataReader rdr = null;

            try
            {
                SqlCommand cmdSelect = new SqlCommand("rppsp_Label_Print_Queue_Select", connection);
                cmdSelect.Parameters.AddWithValue("@ID", ID);
                cmdSelect.CommandTimeout = Database_Connection.GlobalTimeout;
                cmdSelect.CommandType = CommandType.StoredProcedure;

                // Open the connection and execute the reader.
                connection.Open();
                rdr = cmdSelect.ExecuteReader();

                // When rows come back, the properties are overwritten from each row in turn, so
                // the last row read wins. When none come back, ID is reset to Guid.Empty so a
                // caller can test ID to see whether the record exists.
                if (rdr.HasRows)
                {
                    while (rdr.Read())
                    {
                        // These direct casts need non-null columns, so a DBNull in ID, Pallet,
                        // RawPalletLabel or Port throws and is wrapped below. PrinterAddress goes
                        // through ToString, which turns DBNull into an empty string.
                        ID = (System.Guid)rdr["ID"];
                        PrinterAddress = rdr["PrinterAddress"].ToString();
                        Pallet = (System.Guid)rdr["Pallet"];
                        RawPalletLabel = (System.Boolean)rdr["RawPalletLabel"];
                        Port = (System.Int32)rdr["Port"];
                    }
                }
                else { ID = System.Guid.Empty; }// No records found so the supplied ID is not in the Database
            }
            catch (Exception ex)
            {
                throw new Exception($"{ex.Message}{Environment.NewLine}Label_Print_Queue.LoadDetails", ex);
            }
            finally
            {
                // The connection is closed only if Open succeeded.
                if (connection.State == System.Data.ConnectionState.Open) { connection.Close(); }
            }
        }
        #endregion

        #region Public Static Methods
        public static DataTable List()
        {
            DataTable dt = new DataTable("dtLabelPrintItems");

            try
            {
                // The adapter opens and closes the connection itself when filling, so no explicit
                // Open or Close is needed here.
                SqlDataAdapter sda = new SqlDataAdapter("rppsp_Label_Print_Queue_List", Database_Connection.ConnectionString);
                sda.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                sda.SelectCommand.CommandType = CommandType.StoredProcedure;
                sda.Fill(dt);
            }
            catch (Exception ex)
            {
                throw new Exception($"{ex.Message}{Environment.NewLine}Label_Print_Queue.List", ex);
            }
            return dt;
        }
        #endregion

        #region Public Methods
        /// <summary>
        /// Delete the current instance record from the database table
        /// </summary>
        public void Delete()
        {
            SqlConnection conn = null;

            try
            {
                // Delete uses the shared connection object rather than a new one. It therefore
                // opens it only when it is closed, and closes it again in finally.
                conn = Database_Connection.SQLConnection;

                SqlCommand cmdDelete = new SqlCommand("rppsp_Label_Print_Queue_Delete", conn);
                cmdDelete.Parameters.AddWithValue("@ID", ID);
                cmdDelete.CommandTimeout = Database_Connection.GlobalTimeout;
                cmdDelete.CommandType = CommandType.StoredProcedure;

                // Open the connection and execute the query.
                if (conn.State == ConnectionState.Closed) { conn.Open(); }
                cmdDelete.ExecuteNonQuery();
            }
            catch (SqlException ex)
            {
                // SQL Server error 547 gets the extra explanation that the entry is linked to
                // another record; other SQL errors get the standard method trail.
                if (ex.Number == 547) { throw new Exception($"Unable to delete this record because it is has been used and linked to another record in the database{ex.Message}{Environment.NewLine}Label_Print_Queue.Delete", ex); }
                else { throw new Exception($"{ex.Message}{Environment.NewLine}Label_Print_Queue.Delete", ex); }
            }
            catch (Exception ex)
            {
                throw new Exception($"{ex.Message}{Environment.NewLine}Label_Print_Queue.Delete", ex);
            }
            finally
            {
                if (conn.State == System.Data.ConnectionState.Open) { conn.Close(); }
            }
        }

        /// <summary>
        /// Save the properties of the current instance to the database.
        /// </summary>
        public void Save()
        {
            SqlCommand cmdInsert;
            SqlConnection connection = new SqlConnection(Database_Connection.ConnectionString);

            try
            {
                cmdInsert = new SqlCommand("rppsp_Label_Print_Queue_Insert", connection);

                // The Pallet and PrinterAddress parameters are added only when they are not empty,
                // so the procedure receives them only when they are set.
                if (Pallet != Guid.Empty) { cmdInsert.Parameters.AddWithValue("@Pallet", Pallet); }
                if (PrinterAddress != string.Empty) { cmdInsert.Parameters.AddWithValue("@PrinterAddress", PrinterAddress); }

                // The stored RawPalletLabel flag is worked out by loading the pallet by its ID and
                // checking its consignment header, not taken from the RawPalletLabel property. A
                // pallet with a header gives true, and one without gives false.
                if (new Pallet(Pallet).ConsignmentHeader != Guid.Empty) { cmdInsert.Parameters.AddWithValue("@RawPalletLabel", true); }
                else { cmdInsert.Parameters.AddWithValue("@RawPalletLabel", false); }

                cmdInsert.Parameters.AddWithValue("@Port", Port);

                cmdInsert.CommandTimeout = Database_Connection.GlobalTimeout;
                cmdInsert.CommandType = CommandType.StoredProcedure;

                // Open the connection and execute the query.
                connection.Open();
                // The scalar the procedure returns becomes the instance's ID, so after Save the
                // same object can be passed to Delete. A null or non-Guid result throws and is
                // wrapped.
                ID = (Guid)cmdInsert.ExecuteScalar();
            }
            catch (Exception ex)
            {
                throw new Exception($"{ex.Message}{Environment.NewLine}Label_Print_Queue.Save", ex);
            }
            finally
            {
                if (connection.State == System.Data.ConnectionState.Open) { connection.Close(); }
            }
        }
        #endregion
    }
}
