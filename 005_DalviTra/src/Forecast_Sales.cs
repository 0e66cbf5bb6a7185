/*
 * Loads and saves one sales forecast value for a product and customer on an order date. It also
 * provides static queries for forecast lists, actual sales and actual consignments of a product
 * group. Constructors set either ID or product, customer and date, then call the private LoadData.
 * Save writes nothing for a new forecast whose Value is 0; otherwise it inserts or updates by ID
 * and keeps the returned ID. Errors are rethrown with a " | " tag, which is a bare method name in
 * LoadData and Save.
 */
using PritaRia;
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace DalviTra
{
    public class Forecast_Sales : DalviTra_Portable.Forecast_Sales
    {
        #region Constructors
        /// <summary>
        /// No database access. ProductGroup has to be set by the caller before Save, because the
        /// insert sends whatever it holds.
        /// </summary>
        public Forecast_Sales() { }

        /// <summary>
        /// ID is set first, so LoadData looks the row up by ID.
        /// </summary>
        public Forecast_Sales(Guid UID)
        {
            try
            {
                ID = UID;

                LoadData();
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.Forecast_Sales(Guid)"), ex);
            }
        }

        /// <summary>
        /// The parameters come in the order product, customer, date. All three are set before
        /// LoadData, which uses them as the key when ID is still Guid.Empty.
        /// </summary>
        public Forecast_Sales(Guid objProduct, Guid objCustomer, DateTime Date)
        {
            try
            {
                Customer = objCustomer;
                Product = objProduct;
                OrderDate = Date;

                LoadData();
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.Forecast_Sales(Guid, Date)"), ex);
            }
        }
        #endregion

        #region Methods
        /// <summary>
        /// Uses its own connection from the connection string and closes it in the finally block. A
        /// lookup that finds nothing leaves the properties as they were.
        /// </summary>
        private void LoadData()
        {
            SqlCommand objCommand = null;
            SqlConnection objConnection = new SqlConnection(Database_Connection.ConnectionString);

            try
            {
                objCommand = new SqlCommand("rppsp_FORECAST_SALES_Detail_Select", objConnection);

                // The date is sent as @Date here, while the insert sends the same value as
                // @OrderDate.
                if (this.ID == Guid.Empty)
                {
                    objCommand.Parameters.AddWithValue("@Product", Product);
                    objCommand.Parameters.AddWithValue("@Customer", Customer);
                    objCommand.Parameters.AddWithValue("@Date", OrderDate);
                }
                else
                {
                    objCommand.Parameters.AddWithValue("@ID", ID);
                }

                objCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                objCommand.CommandType = CommandType.StoredProcedure;
                objConnection.Open();
                SqlDataReader dReader = objCommand.ExecuteReader();

                // Every Guid column is parsed without a null check, so a null in any of them
                // throws FormatException. With several rows, the last row wins.
                while (dReader.Read())
                {
                    ID = new Guid(dReader["ID"].ToString());
                    Customer = new Guid(dReader["Customer"].ToString());
                    Product = new Guid(dReader["Product"].ToString());
                    // ProductGroup is filled only here; no constructor sets it.
                    ProductGroup = new Guid(dReader["ProductGroup"].ToString());
                    OrderDate = (DateTime)dReader["OrderDate"];
                    LastModified = (DateTime)dReader["LastModified"];
                    // Value must arrive as an int; a null or another numeric type throws
                    // InvalidCastException.
                    Value = (int)dReader["Value"];
                    LastModifiedBy = new Guid(dReader["LastModifiedBy"].ToString());
                }
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "LoadData"), ex);
            }
            finally
            {
                if (objConnection.State == ConnectionState.Open)
                {
                    objConnection.Close();
                }
            }
        }

        /// <summary>
        /// Inserts or updates the forecast value, stamping CurrentUser.ID as LastModifiedBy.
        /// </summary>
        public void Save(User CurrentUser)
        {
            SqlCommand objCommand = null;
            SqlConnection objConnection = null;

            try
            {
                objConnection = Database_Connection.SQLConnection;

                if (this.ID == Guid.Empty)
                {
                    // A new forecast with Value 0 is not written, and ID stays Guid.Empty. The
                    // finally block still runs and closes the connection if it is open. An
                    // existing row is still updated when its Value is 0.
                    if (Value == 0)
                    {
                        return;
                    }
                    objCommand = new SqlCommand("rppsp_FORECAST_SALES_Detail_Insert", objConnection);

                    // The insert sends all four keys as they stand, including a Guid.Empty
                    // ProductGroup.
                    objCommand.Parameters.AddWithValue("@Customer", Customer);
                    objCommand.Parameters.AddWithValue("@Product", Product);
                    objCommand.Parameters.AddWithValue("@ProductGroup", ProductGroup);
                    objCommand.Parameters.AddWithValue("@OrderDate", OrderDate);
                }
                else
                {
                    objCommand = new SqlCommand("rppsp_FORECAST_SALES_Detail_Update", objConnection);
                    objCommand.Parameters.AddWithValue("@ID", this.ID);
                }

                // Value and user are sent on both paths; an update changes only these columns.
                objCommand.Parameters.AddWithValue("@Value", this.Value);
                objCommand.Parameters.AddWithValue("@LastModifiedBy", CurrentUser.ID);
                objCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                objCommand.CommandType = CommandType.StoredProcedure;

                // Opened only when Closed, because Open throws on a connection that is already
                // open.
                if (objConnection.State == ConnectionState.Closed)
                {
                    objConnection.Open();
                }

                // The returned scalar becomes ID, so the next Save updates the row. A null result
                // throws before ID changes.
                this.ID = (Guid)objCommand.ExecuteScalar();
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "Save"), ex);
            }
            finally
            {
                if (objConnection.State == ConnectionState.Open)
                {
                    objConnection.Close();
                }
            }
        }

        #region Static Methods
        /// <summary>
        /// Forecast rows for one product group from DateFrom, through the list procedure. Fill
        /// opens and restores the connection itself.
        /// </summary>
        public static DataTable List(Guid ProductGroup, DateTime DateFrom)
        {
            DataTable dtForecasts = new DataTable("dtSales_Forecast");

            try
            {
                SqlDataAdapter dAdapter = new SqlDataAdapter("rppsp_FORECAST_SALES_Detail_List", Database_Connection.SQLConnection);

                dAdapter.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                dAdapter.SelectCommand.CommandType = CommandType.StoredProcedure;
                dAdapter.SelectCommand.Parameters.AddWithValue("@ProductGroup", ProductGroup);
                dAdapter.SelectCommand.Parameters.AddWithValue("@DateFrom", DateFrom);
                dAdapter.Fill(dtForecasts);
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra_Portable.List"), ex);
            }

            return dtForecasts;
        }
        #endregion

        #region Actual Sales
        /// <summary>
        /// Takes a Product_Group object and sends only its ID. A null ProductGroup throws before
        /// the query runs, and the catch wraps it.
        /// </summary>
        public static DataTable ActualSales(DateTime DateFrom, Product_Group ProductGroup)
        {
            DataTable dtSales = new DataTable("dtSales_Actual");

            try
            {
                SqlDataAdapter dAdapter = new SqlDataAdapter("rppsp_FORECAST_SALES_ACTUAL_List", Database_Connection.SQLConnection);

                dAdapter.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                dAdapter.SelectCommand.CommandType = CommandType.StoredProcedure;
                dAdapter.SelectCommand.Parameters.AddWithValue("@DateFrom", DateFrom);
                dAdapter.SelectCommand.Parameters.AddWithValue("@ProductGroup", ProductGroup.ID);
                dAdapter.Fill(dtSales);
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra_Portable.ActualSales"), ex);
            }

            return dtSales;
        }
        #endregion

        #region Actual Consingmnets
        /// <summary>
        /// Sends the same parameters as ActualSales to the consignments procedure. Its table is
        /// also named dtSales_Actual.
        /// </summary>
        public static DataTable ActualConsignments(DateTime DateFrom, Product_Group ProductGroup)
        {
            DataTable dtSales = new DataTable("dtSales_Actual");

            try
            {
                SqlDataAdapter dAdapter = new SqlDataAdapter("rppsp_FORECAST_CONSIGNMENTS_ACTUAL_List", Database_Connection.SQLConnection);

                dAdapter.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                dAdapter.SelectCommand.CommandType = CommandType.StoredProcedure;
                dAdapter.SelectCommand.Parameters.AddWithValue("@DateFrom", DateFrom);
                dAdapter.SelectCommand.Parameters.AddWithValue("@ProductGroup", ProductGroup.ID);
                dAdapter.Fill(dtSales);
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra_Portable.ActualConsignments"), ex);
            }

            return dtSales;
        }
        #endregion

        #endregion
    }
}
