/*
 * Maps sales order lines to stored procedures. The Guid constructor loads one line and List
 * returns all lines of a header. Save inserts or updates, then stores the ID the procedure
 * returns. Delete removes a line, and FindID looks one up by header and line number. Sales_Order
 * uses List followed by the Guid constructor to walk an order's lines.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;


namespace DalviTra
{
    public class Sales_Order_Detail : DalviTra_Portable.Sales_Order_Detail
    {
        #region Constructors
        public Sales_Order_Detail() { }

        /// <summary>
        /// ID is set before loading because LoadDetails sends it as the lookup key. Errors are
        /// rethrown with a location tag and without the inner exception.
        /// </summary>
        public Sales_Order_Detail(Guid UID)
        {
            try
            {
                ID=UID;
                LoadDetails();
            }
            catch (System.Exception ex)
            {
                throw new System.Exception(ex.Message + Environment.NewLine + "{Sales_Order_Detail.New}");
            }
        }
        #endregion
        #region Protected Methods

        /// <summary>
        /// Header, Product, Qty, Status, the prices and the audit fields are converted directly, so
        /// a NULL in any of them fails. TrayType, PalletType, SortOrder and ImportLineNo are only
        /// assigned when not NULL, and otherwise keep their current values.
        /// </summary>
        protected void LoadDetails()
        {
            SqlConnection _Connection = new SqlConnection(Database_Connection.ConnectionString);
            SqlDataReader _DataReader = null;
            try
            {
                SqlCommand _Command = new SqlCommand("rppsp_SALES_ORDER_Detail_Select", _Connection);
                _Command.Parameters.AddWithValue("@ID", ID);
                _Command.CommandTimeout = Database_Connection.GlobalTimeout;
                _Command.CommandType = CommandType.StoredProcedure;
                _Connection.Open();
                _DataReader = _Command.ExecuteReader();
                if (_DataReader.HasRows)
                {
                    // If several rows are returned, each overwrites the fields and the last one
                    // remains.
                    while (_DataReader.Read())
                    {
                        ID = ((Guid)_DataReader["ID"]);
                        Header = ((Guid)_DataReader["Header"]);
                        Product = ((Guid)_DataReader["Product"]);
                        Qty = Convert.ToDecimal(_DataReader["Qty"]);
                        Status = ((Guid)_DataReader["Status"]);
                        PriceExVAT = Convert.ToDecimal(_DataReader["PriceExVAT"]);
                        VAT = Convert.ToDecimal(_DataReader["VAT"]);
                        EnteredBy = ((Guid)_DataReader["EnteredBy"]);
                        ModifiedBy = ((Guid)_DataReader["ModifiedBy"]);
                        EnteredDate = Convert.ToDateTime(_DataReader["EnteredDate"]);
                        ModifiedDate = Convert.ToDateTime(_DataReader["ModifiedDate"]);
                        PriceIncVat = Convert.ToDecimal(_DataReader["PriceIncVat"]);
                        if (_DataReader["TrayType"] != System.DBNull.Value)
                        { TrayType = ((Guid)_DataReader["TrayType"]); }
                        if (_DataReader["PalletType"] != System.DBNull.Value)
                        { PalletType = ((Guid)_DataReader["PalletType"]); }
                        if (_DataReader["SortOrder"] != System.DBNull.Value)
                        { SortOrder = ((int)_DataReader["SortOrder"]); }
                        if (_DataReader["ImportLineNo"] != System.DBNull.Value)
                        { ImportLineNo = Convert.ToDecimal(_DataReader["ImportLineNo"]); }
                    }
                }
            }
            catch (System.Exception ex)
            {
                throw new System.Exception(ex.Message + Environment.NewLine + "{Sales_Order_Detail.LoadDetails}");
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
        #region Public Methods

        /// <summary>
        /// Callers iterate the returned rows and read each row's ID column to load the full line.
        /// </summary>
        public static DataTable List(Guid Header)
        {
            DataTable _Table = new DataTable("tblOrders");
            try
            {
                SqlDataAdapter _Adapter = new SqlDataAdapter("rppsp_SALES_ORDER_Details_List_Select", Database_Connection.ConnectionString);
                _Adapter.SelectCommand.Parameters.AddWithValue("@Header", Header);
                _Adapter.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                _Adapter.SelectCommand.CommandType = CommandType.StoredProcedure;
                _Adapter.Fill(_Table);
            }
            catch (System.Exception ex)
            {
                throw new System.Exception(ex.Message + Environment.NewLine + "{Sales_Order_Detail.List}");
            }
            return _Table;
        }
        /// <summary>
        /// Inserts when ID is empty, sending Header and, when nonzero, ImportLineNo. Otherwise it
        /// updates, sending ID and Status. Product, Qty, ModifiedBy, prices, SortOrder and the tray
        /// and pallet types go in both cases, with an empty tray or pallet stored as NULL.
        /// </summary>
        public void Save()
        {
            SqlCommand _Command = null;
            SqlConnection _Connection = new SqlConnection(Database_Connection.ConnectionString);
            try
            {
                if (ID == System.Guid.Empty)
                {
                    _Command = new SqlCommand("rppsp_SALES_ORDER_Detail_Insert", _Connection);
                    _Command.Parameters.AddWithValue("@Header", Header);
                    // A zero ImportLineNo is treated as no line number, so the parameter is
                    // omitted.
                    if (ImportLineNo != 0)
                    {
                        _Command.Parameters.AddWithValue("@ImportLineNo", ImportLineNo);
                    }
                }

                else
                {
                    _Command = new SqlCommand("rppsp_SALES_ORDER_Detail_Update", _Connection);
                    _Command.Parameters.AddWithValue("@ID", ID);
                    _Command.Parameters.AddWithValue("@Status", Status);
                }
                _Command.Parameters.AddWithValue("@Product", Product);
                _Command.Parameters.AddWithValue("@Qty", Qty);

                _Command.Parameters.AddWithValue("@ModifiedBy", ModifiedBy);
                _Command.Parameters.AddWithValue("@PriceExVAT", PriceExVAT);
                _Command.Parameters.AddWithValue("@Vat", VAT);
                if (TrayType == System.Guid.Empty)
                {
                    _Command.Parameters.AddWithValue("@TrayType", DBNull.Value);
                }
                else
                {
                    _Command.Parameters.AddWithValue("@TrayType", TrayType);
                }
                if (PalletType == System.Guid.Empty)
                {
                    _Command.Parameters.AddWithValue("@PalletType", DBNull.Value);
                }
                else
                {
                    _Command.Parameters.AddWithValue("@PalletType", PalletType);
                }
                _Command.Parameters.AddWithValue("@SortOrder", SortOrder);
                _Connection.Open();
                _Command.CommandTimeout = Database_Connection.GlobalTimeout;
                _Command.CommandType = CommandType.StoredProcedure;
                // Both procedures must return the line's ID as the first column of the first row.
                // The value is unboxed to Guid, so an empty result (null) or a DBNull throws, and
                // the error is reported through the catch blocks below.
                ID = (Guid)_Command.ExecuteScalar();
            }
            catch (System.Data.SqlClient.SqlException ex)
            {
                // Error numbers 2627 and 2601 are reported as a duplicate line. Any other SQL
                // error keeps its message, gets a location tag, and is attached as inner
                // exception.
                if (ex.Number == 2627 || ex.Number == 2601)
                {
                    throw new System.Exception("This sales order line already exists.", ex); // Unique Index already Exists
                }
                throw new System.Exception(ex.Message + Environment.NewLine + "{Sales_Order_Detail.Save}", ex); // Non Unique Index Error
            }

            catch (System.Exception ex)
            {
                throw new System.Exception(ex.Message + Environment.NewLine + "Sales_Order_Detail.Save", ex);
            }
            finally
            {
                if (_Connection.State == System.Data.ConnectionState.Open)
                {
                    _Connection.Close();
                }
            }
        }
        /// <summary>
        /// Removes the line by ID. SQL error 547 becomes a message saying the record is linked to
        /// another one. Other errors are wrapped with the original as inner exception.
        /// </summary>
        public void Delete()
        {
            SqlConnection _Connection = new SqlConnection(Database_Connection.ConnectionString);
            try
            {
                SqlCommand _Command = new SqlCommand("rppsp_SALES_ORDER_Detail_Delete", _Connection);
                _Command.Parameters.AddWithValue("@ID", ID);
                _Connection.Open();
                _Command.CommandTimeout = Database_Connection.GlobalTimeout;
                _Command.CommandType = CommandType.StoredProcedure;
                _Command.ExecuteNonQuery();
            }
            catch (System.Data.SqlClient.SqlException ex)
            {
                if (ex.Number == 547)
                {
                    throw new System.Exception("Unable to delete this record because it is has been used and linked to another record in the database", ex);
                }
                throw new System.Exception(ex.Message + Environment.NewLine + "Sales_Order_Detail.Delete", ex);
            }
            catch (System.Exception ex)
            {
                throw new System.Exception(ex.Message + Environment.NewLine + "Sales_Order_Detail.Delete", ex);
            }
            finally
            {
                if (_Connection.State == System.Data.ConnectionState.Open)
                {
                    _Connection.Close();
                }
            }
        }

        /// <summary>
        /// Finds a line's ID from its header and a decimal line number, the same type as
        /// ImportLineNo. Returns Guid.Empty when nothing matches; with several matches, the last
        /// row read wins.
        /// </summary>
        public static Guid FindID(Guid Header, decimal LineNo)
        {
            SqlConnection _Connection = new SqlConnection(Database_Connection.ConnectionString);
            SqlDataReader _DataReader = null;
            Guid Result = new Guid();
            try
            {
                SqlCommand _Command = new SqlCommand("rppsp_SALES_ORDER_Detail_Search_ID_Select", _Connection);
                _Command.Parameters.AddWithValue("@Header", Header);
                _Command.Parameters.AddWithValue("@LineNo", LineNo);
                _Command.CommandTimeout = Database_Connection.GlobalTimeout;
                _Command.CommandType = CommandType.StoredProcedure;
                _Connection.Open();
                _DataReader = _Command.ExecuteReader();
                if (_DataReader.HasRows)
                {
                    while (_DataReader.Read())
                    {
                        Result = ((Guid)_DataReader["ID"]);
                    }
                }
            }
            catch (System.Exception ex)
            {
                throw new System.Exception(ex.Message + Environment.NewLine + "{Sales_Order_Detail.FindID}");
            }
            finally
            {
                if (_Connection.State == System.Data.ConnectionState.Open)
                {
                    _Connection.Close();
                }
            }
            return Result;
        }
        #endregion
    }
}
