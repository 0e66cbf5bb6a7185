/*
 * Loads and saves one raw forecast row, holding purchase, harvest and stock figures for a product
 * group on a receipt date, and lists such rows as DataTables. Constructors set either ID or the
 * product group and date, then LoadData looks the row up by ID when set and otherwise by group and
 * date. Save inserts while ID is Guid.Empty and updates otherwise, then stores the ID the
 * procedure returns. Failures are rethrown with a " | " location tag added to the message, and the
 * original is kept as InnerException.
 */
using PritaRia;

using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Linq;

namespace DalviTra
{
    public class Forecast_Raw : DalviTra_Portable.Forecast_Raw
    {
        #region Constructors
        /// <summary>
        /// No database access. An object built this way is inserted by Save as long as ID is still
        /// Guid.Empty.
        /// </summary>
        public Forecast_Raw() 
        { }

        /// <summary>
        /// ID is set before LoadData, so the lookup goes by ID and the group and date come from the
        /// row.
        /// </summary>
        public Forecast_Raw(Guid UID)
        {
            try
            {
                this.ID = UID;

                this.LoadData();
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.Forecast_Raw(Guid)"), ex);
            }
        }

        /// <summary>
        /// Looks up by group and date. If no row matches, the properties keep these values, and a
        /// later Save inserts a row for this group and date.
        /// </summary>
        public Forecast_Raw(Guid objProductGroup, DateTime objForecastDate)
        {
            try
            {
                ProductGroup = objProductGroup;
                Date = objForecastDate;

                this.LoadData();
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.Forecast_Raw(Guid,DateTime)"), ex);
            }
        }

        #endregion

        #region Methods

        #region LoadData
        /// <summary>
        /// Uses its own connection from the connection string and closes it in the finally block. A
        /// lookup that finds nothing leaves the object unchanged.
        /// </summary>
        protected void LoadData()
        {
            SqlCommand objCommand = null;
            SqlConnection objConnection = new SqlConnection(Database_Connection.ConnectionString);

            try
            {
                objCommand = new SqlCommand("rppsp_FORECAST_RAW_Detail_Select", objConnection);

                // A non-empty ID is the only key sent; otherwise the product group and date are
                // sent.
                if (this.ID == Guid.Empty)
                {
                    objCommand.Parameters.AddWithValue("@ProductGroup", ProductGroup);
                    objCommand.Parameters.AddWithValue("@ReceiptDate", Date);
                }
                else
                {
                    objCommand.Parameters.AddWithValue("@ID", ID);
                }

                objCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                objCommand.CommandType = CommandType.StoredProcedure;
                objConnection.Open();
                SqlDataReader dReader = objCommand.ExecuteReader();

                // Each row overwrites every property, so with several rows the last one wins.
                while (dReader.Read())
                {
                    ID = new Guid(dReader["ID"].ToString());
                    // Unlike the packaging item columns, ProductGroup has no DBNull check. A null
                    // becomes an empty string, and the Guid constructor throws.
                    ProductGroup = new Guid(dReader["ProductGroup"].ToString());

                    Date = (DateTime)dReader["DateOfReceipt"];
                    // The int casts throw InvalidCastException on a null or on a column of another
                    // type, and the catch wraps that exception.
                    Purchase = (int)dReader["Purchase"];
                    Harvest = (int)dReader["Harvest"];
                    Stock = (int)dReader["Stock"];
                    LastModified = (DateTime)dReader["LastModified"];
                    LastModifiedBy = new Guid(dReader["LastModifiedBy"].ToString());
                }
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.Forecast_Raw.LoadData"), ex);
            }
            finally
            {
                if (objConnection.State == ConnectionState.Open)
                {
                    objConnection.Close();
                }
            }
        }
        #endregion

        #region Save
        /// <summary>
        /// Inserts while ID is Guid.Empty and otherwise updates by ID, recording CurrentUser.ID as
        /// LastModifiedBy. There is no comment field on this path.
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
                    objCommand = new SqlCommand("rppsp_FORECAST_RAW_Detail_Insert", objConnection);

                    // Both keys are sent unconditionally, so a Guid.Empty product group goes to
                    // the insert as a value.
                    objCommand.Parameters.AddWithValue("@ProductGroup", ProductGroup);
                    objCommand.Parameters.AddWithValue("@ReceiptDate", Date);
                }
                else
                {
                    objCommand = new SqlCommand("rppsp_FORECAST_RAW_Detail_Update", objConnection);
                    objCommand.Parameters.AddWithValue("@ID", this.ID);
                }

                // The figures are sent on both paths, so an update rewrites all three from the
                // current properties.
                objCommand.Parameters.AddWithValue("@Purchase", this.Purchase);
                objCommand.Parameters.AddWithValue("@Harvest", this.Harvest);
                objCommand.Parameters.AddWithValue("@Stock", this.Stock);
                objCommand.Parameters.AddWithValue("@LastModifiedBy", CurrentUser.ID);
                objCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                objCommand.CommandType = CommandType.StoredProcedure;

                // Opened only when Closed, because Open throws on a connection that is already
                // open.
                if (objConnection.State == ConnectionState.Closed)
                {
                    objConnection.Open();
                }

                // The scalar the procedure returns becomes ID, so the next Save updates this row.
                // A null result makes the cast throw before ID changes.
                this.ID = (Guid)objCommand.ExecuteScalar();
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.Forecast_Raw.Save"), ex);
            }
            finally
            {
                if (objConnection.State == ConnectionState.Open)
                {
                    objConnection.Close();
                }
            }
        }
        #endregion

        #region List
        /// <summary>
        /// A DataTable that holds a list of Forecasts has ben returned from the database, based on the filter provided.
        /// </summary>
        /// <param name="ProductGroup">Product Group that should be returned</param>
        /// <param name="DateFrom">First date of the week in which forecasts should be displayes.</param>
        /// <returns>Data table that holds the forecasts</returns>
        public static DataTable List(Guid ProductGroup, DateTime DateFrom)
        {
            DataTable dtForecasts = new DataTable("dtRaw_Forecast");

            try
            {
                // Fill opens the connection if it is closed and restores its earlier state
                // afterwards.
                SqlDataAdapter dAdapter = new SqlDataAdapter("rppsp_FORECAST_RAW_Detail_List", Database_Connection.SQLConnection);

                dAdapter.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                dAdapter.SelectCommand.CommandType = CommandType.StoredProcedure;
                dAdapter.SelectCommand.Parameters.AddWithValue("@ProductGroup", ProductGroup);
                dAdapter.SelectCommand.Parameters.AddWithValue("@DateFrom", DateFrom);
                dAdapter.Fill(dtForecasts);
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.Forecast_Raw.List"), ex);
            }

            return dtForecasts;
        }
        #endregion

        #region ActualReceipts
        /// <summary>
        /// Returns a DataTable holding a list of Raw Store Receipts that have been created in the Rebus System.
        /// </summary>
        /// <param name="ProductGroup">Product Group to return Actual receipts for.</param>
        /// <param name="DateFrom">Forst date of first week to return Actual Receipts for.</param>
        public static DataTable ActualReceipts(Guid ProductGroup, DateTime DateFrom)
        {
            DataTable dtRaw = new DataTable("dtRaw_Actual");

            try
            {
                SqlDataAdapter dAdapter = new SqlDataAdapter("", Database_Connection.SQLConnection);

                dAdapter.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                dAdapter.SelectCommand.CommandType = CommandType.StoredProcedure;
                dAdapter.SelectCommand.Parameters.AddWithValue("@ProductGroup", ProductGroup);
                dAdapter.SelectCommand.Parameters.AddWithValue("@DateFrom", DateFrom);
                dAdapter.Fill(dtRaw);
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.Forecast_Raw.ActualReceipts"), ex);
            }

            return dtRaw;
        }
        #endregion
        #endregion
    }
}
