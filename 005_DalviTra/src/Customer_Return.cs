/*
 * Lists customer returns and their pallets, and updates one return pallet row, through stored
 * procedures. It uses the connection object from Database_Connection.SQLConnection rather than
 * building a new one from the connection string. The first List filters returns by customer, depot
 * and a required-date range; the second lists pallet rows for one ID. Save sends the inherited
 * pallet fields to the update procedure and replaces ID with the Guid it returns. Errors are
 * rewrapped with a " | "-separated location tag, and the original exception is kept as
 * InnerException.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace DalviTra
{
    public class Customer_Return : PritaRia.Customer_Return
    { 
        public Customer_Return() { }

        /// <summary>
        /// Returns return rows for one customer and depot whose required date lies in the given
        /// range.
        /// </summary>
        public static DataTable List(Guid Customer, DateTime RequiredDateFrom, DateTime RequiredDateTo, Guid Depot)
        {
            DataTable dtTable = new DataTable("dtReturns");

            try
            {
                // The adapter is handed a connection object; Fill opens it if it is closed and
                // leaves it in the state it found it.
                SqlDataAdapter sqlAdapter = new SqlDataAdapter("rppsp_CUSTOMER_RETURN_List_Select", Database_Connection.SQLConnection);
                sqlAdapter.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                sqlAdapter.SelectCommand.CommandType = CommandType.StoredProcedure;

                sqlAdapter.SelectCommand.Parameters.AddWithValue("@Customer", Customer);
                // The lower bound is passed as given, time of day included.
                sqlAdapter.SelectCommand.Parameters.AddWithValue("@RequiredDate", RequiredDateFrom);
                // The upper bound is stretched to the last second of its day: Date drops the time,
                // AddDays(1) moves to the next midnight, and AddSeconds(-1) steps back to
                // 23:59:59. For example, 14:30 on any day becomes 23:59:59 on that same day.
                sqlAdapter.SelectCommand.Parameters.AddWithValue("@RequiredDateTo", RequiredDateTo.Date.AddDays(1).AddSeconds(-1));
                sqlAdapter.SelectCommand.Parameters.AddWithValue("@Depot", Depot);

                sqlAdapter.Fill(dtTable);
            }
            catch (Exception ex)
            {
                throw new Exception($"{ex.Message} | {"DalviTra.Customer_Return.List(DeliveryNote)"}", ex);
            }
            return dtTable;
        }
        /// <summary>
        /// This overload takes a single key and calls the pallet list procedure instead of the
        /// return list procedure.
        /// </summary>
        public static DataTable List(Guid ID)
        {
            DataTable dtTable = new DataTable("dtReturns");

            try
            {
                SqlDataAdapter sqlAdapter = new SqlDataAdapter("rppsp_CUSTOMER_RETURN_PALLET_List_Select", Database_Connection.SQLConnection);
                sqlAdapter.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                sqlAdapter.SelectCommand.CommandType = CommandType.StoredProcedure;

                sqlAdapter.SelectCommand.Parameters.AddWithValue("@ID", ID);

                sqlAdapter.Fill(dtTable);
            }
            catch (Exception ex)
            {
                throw new Exception($"{ex.Message} | {"DalviTra.Customer_Return.List(Pallet)"}", ex);
            }
            return dtTable;
        }
        /// <summary>
        /// Always calls the update procedure; there is no insert path here.
        /// </summary>
        public void Save()
        {
            SqlCommand sqlCommand;
            SqlConnection sqlConnection = null;
            try
            {
                sqlConnection = Database_Connection.SQLConnection;
                sqlCommand = new SqlCommand("rppsp_CUSTOMER_RETURN_PALLET_Update", sqlConnection);
                sqlCommand.Parameters.AddWithValue("@ID", ID);
                sqlCommand.Parameters.AddWithValue("@CustomerReturn", CustomerReturn);
                sqlCommand.Parameters.AddWithValue("@CurrentQuantity", CurrentQuantity);
                sqlCommand.Parameters.AddWithValue("@Status", Status);
                sqlCommand.Parameters.AddWithValue("@LastModifiedBy", LastModifiedBy);
                sqlCommand.Parameters.AddWithValue("@Reason", Reason);
                sqlCommand.CommandType = CommandType.StoredProcedure;
                sqlCommand.CommandTimeout = Database_Connection.GlobalTimeout;

                // The connection is opened only if it is closed, so one that is already open is
                // reused as is.
                if (sqlConnection.State == ConnectionState.Closed)
                    sqlConnection.Open();

                // The result is unboxed straight to Guid, so the procedure must return a
                // uniqueidentifier. No row gives null and a NULL value gives DBNull, and both make
                // the cast throw.
                ID = (Guid)sqlCommand.ExecuteScalar();
            }
            catch (SqlException sqlEx)
            {
                if (sqlEx.Number == 2627 || sqlEx.Number == 2601)
                {
                    throw new Exception("This return already exists", sqlEx);
                }
                else
                {
                    throw new Exception($"{sqlEx.Message } | {"DalviTra.Customer_Return.Save"}", sqlEx);
                }
            }
            catch (Exception ex)
            {
                throw new Exception($"{ex.Message } | {"DalviTra.Customer_Return.Save"}", ex);
            }
            finally
            {
                // The connection is closed whenever it is open at this point, even if it was
                // already open on entry.
                if (sqlConnection.State == ConnectionState.Open)
                {
                    sqlConnection.Close();
                }
            }
        }
    }
}
