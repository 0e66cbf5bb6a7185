/*
 * Reads sales invoice frequency records through stored procedures. The static List fills a
 * DataTable with every row the list procedure returns. The Guid constructor stores the given ID
 * and then calls LoadDetails, which copies Frequency and ID from the select procedure's result
 * onto the inherited properties. Both paths take the connection string and timeout from
 * Database_Connection.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace DalviTra
{
    public class Sales_Invoice_Frequency : DalviTra_Portable.Sales_Invoice_Frequency
    {
        #region Constructors
        public Sales_Invoice_Frequency() { }

        /// <summary>
        /// ID has to be set before LoadDetails runs, because it is the only input LoadDetails sends
        /// to the procedure.
        /// </summary>
        public Sales_Invoice_Frequency(Guid CustomerID)
        {
            ID = CustomerID;
            LoadDetails();
        }
        #endregion

        public static DataTable List()
        {
            DataTable _Table = new DataTable("Frequency");
            try
            {
                SqlDataAdapter _Adapter = new SqlDataAdapter("rppsp_SALES_INVOICE_FREQUENCY_List", Database_Connection.ConnectionString);
                _Adapter.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                _Adapter.SelectCommand.CommandType = CommandType.StoredProcedure;
                _Adapter.Fill(_Table);
            }
            catch (System.Exception ex)
            {
                // The failure is rethrown with the method name appended to its message. The
                // original exception is not attached as inner here, so only its text survives.
                throw new System.Exception(ex.Message + Environment.NewLine + "Sales_Invoice_Frequency.List");
            }
            return _Table;
        }


        #region Protected Methods

        protected void LoadDetails()
        {
            SqlConnection _Connection = new SqlConnection(Database_Connection.ConnectionString);
            try
            {
                SqlCommand _Command = new SqlCommand("rppsp_SALES_INVOICE_FREQUENCY_Select", _Connection);
                // With an empty ID the @ID parameter is left out entirely, and the procedure is
                // called with no arguments.
                if (ID != System.Guid.Empty)
                {
                    _Command.Parameters.AddWithValue("@ID", ID);
                }
                _Command.CommandTimeout = Database_Connection.GlobalTimeout;
                _Command.CommandType = CommandType.StoredProcedure;
                _Connection.Open();
                SqlDataReader _DataReader = _Command.ExecuteReader();
                if (_DataReader.HasRows)
                {
                    // Each row overwrites both properties, so if several rows come back the last
                    // one wins. With no rows, the object keeps the ID it was given and Frequency
                    // is left unchanged.
                    while (_DataReader.Read())
                    {
                        Frequency= Convert.ToString(_DataReader["Frequency"]);
                        // The ID column is read through its string form and parsed, so it must
                        // hold text the Guid constructor accepts.
                        ID = new Guid(_DataReader["ID"].ToString());
                    }
                }

            }
            catch (System.Exception ex)
            {
                throw new System.Exception(ex.Message + Environment.NewLine + "Sales_Invoice_Frequency.LoadDetails", ex);
            }
            finally
            {
                if (_Connection.State == System.Data.ConnectionState.Open)
                {
                    _Connection.Close();
                }
            }
        }
        #endregion

    }
}
