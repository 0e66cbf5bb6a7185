/*
 * Loads and saves one packaging forecast row, holding purchase, usage, stock and a comment for a
 * packaging item, tray type or pallet type on a receipt date, through stored procedures. It also
 * offers static queries that return forecast and usage rows as DataTables. Each keyed constructor
 * sets the identifying properties first and then calls LoadData. LoadData looks the row up by ID
 * when one is known, and otherwise by item and date. Save inserts while ID is Guid.Empty and
 * updates otherwise, then keeps the ID the procedure returns, so once a row is inserted every
 * later Save updates it.
 */
using PritaRia;

using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace DalviTra
{
    public class Forecast_Packaging : DalviTra_Portable.Forecast_Packaging
    {
        #region Constructors
        /// <summary>
        /// Touches no database and leaves every property at its base-class value; Save takes the
        /// insert path for such an object as long as ID is still Guid.Empty.
        /// </summary>
        public Forecast_Packaging() 
        { }

        /// <summary>
        /// ID is set before LoadData runs, so the lookup goes by ID alone and the item and date
        /// properties are filled from the row that is found.
        /// </summary>
        public Forecast_Packaging(Guid UID)
        {
            try
            {
                this.ID = UID;

                this.LoadData();
            }
            catch (Exception ex)
            {
                // The message keeps the tags added by inner wrappers. For example, a SqlException
                // "Timeout expired" arrives as "Timeout expired |
                // DalviTra.Forecast_Packaging.LoadData | DalviTra.Forecast_Packaging(Guid)", with
                // the inner exceptions still reachable through InnerException.
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.Forecast_Packaging(Guid)"), ex);
            }
        }

        /// <summary>
        /// Only Packaging and Date are set here, so Tray and Pallet go to the lookup with whatever
        /// the base class already holds. If ID is still Guid.Empty and no row matches, the
        /// properties keep these values and a later Save inserts a row for this item and date.
        /// </summary>
        public Forecast_Packaging(Product_Packaging objPackaging, DateTime objForecastDate)
        {
            try
            {
                Packaging = objPackaging.ID;
                Date = objForecastDate;

                this.LoadData();
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.Forecast_Packaging(Product_Packaging,DateTime)"), ex);
            }
        }

        /// <summary>
        /// Tray-type counterpart of the constructor above. A null objTray throws inside the try
        /// before any query and is wrapped like any other failure.
        /// </summary>
        public Forecast_Packaging(TrayType objTray, DateTime objForecastDate)
        {
            try
            {
                Tray = objTray.ID;
                Date = objForecastDate;

                this.LoadData();
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.Forecast_Packaging(TrayType,DateTime)"), ex);
            }
        }

        /// <summary>
        /// Pallet-type counterpart, setting only Pallet and Date before the lookup.
        /// </summary>
        public Forecast_Packaging(PalletType objPallet, DateTime objForecastDate)
        {
            try
            {
                Pallet = objPallet.ID;
                Date = objForecastDate;

                this.LoadData();
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.Forecast_Packaging(PalletType,DateTime)"), ex);
            }
        }

        #endregion

        #region Methods

        #region LoadData
        /// <summary>
        /// Opens its own connection from the connection string rather than using
        /// Database_Connection.SQLConnection, and closes it in the finally block. An item-and-date
        /// lookup that finds no row leaves the object unchanged.
        /// </summary>
        protected void LoadData()
        {
            SqlCommand objCommand = null;
            SqlConnection objConnection = new SqlConnection(Database_Connection.ConnectionString);

            try
            {
                objCommand = new SqlCommand("rppsp_FORECAST_PACKAGING_Detail_Select", objConnection);

                // A non-empty ID is the only key sent. Otherwise all three item keys and the date
                // are sent together, whichever of them the caller set.
                if (this.ID == Guid.Empty)
                {
                    objCommand.Parameters.AddWithValue("@Packaging", Packaging);
                    objCommand.Parameters.AddWithValue("@Pallet", Pallet);
                    objCommand.Parameters.AddWithValue("@Tray", Tray);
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

                // Every returned row overwrites the properties, so with several rows the last one
                // wins. With no rows nothing changes, and ID keeps the value it had before the
                // call.
                while (dReader.Read())
                {
                    // The column is turned into text and parsed back into a Guid. A DBNull here
                    // becomes an empty string, which makes the Guid constructor throw a
                    // FormatException that the catch wraps.
                    ID = new Guid(dReader["ID"].ToString());
                    // Each item column may be null. A null leaves the matching property as it was
                    // instead of resetting it to Guid.Empty.
                    if (dReader["Packaging"] != DBNull.Value)
                    {
                        Packaging = new Guid(dReader["Packaging"].ToString());
                    }
                    if (dReader["Pallet"] != DBNull.Value)
                    {
                        Pallet = new Guid(dReader["Pallet"].ToString());
                    }
                    if (dReader["Tray"] != DBNull.Value)
                    {
                        Tray = new Guid(dReader["Tray"].ToString());
                    }
                    // These casts have no null check, so a DBNull or a column of another type,
                    // such as a bigint for Purchase, throws InvalidCastException and is wrapped
                    // below.
                    Date = (DateTime)dReader["DateOfReceipt"];
                    Purchase = (int)dReader["Purchase"];
                    Usage = (int)dReader["Usage"];
                    Stock = (int)dReader["Stock"];
                    // A null Comments column leaves the property as it was.
                    if (dReader["Comments"] != DBNull.Value)
                    {
                        Comments = (string)dReader["Comments"];
                    }
                    LastModified = (DateTime)dReader["LastModified"];
                    LastModifiedBy = new Guid(dReader["LastModifiedBy"].ToString());
                }
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.Forecast_Packaging.LoadData"), ex);
            }
            finally
            {
                // Close runs only if Open succeeded. If Open itself threw, the state is not Open
                // and there is nothing to close.
                if (objConnection.State == ConnectionState.Open)
                {
                    objConnection.Close();
                }
            }
        }
        #endregion

        #region Save
        /// <summary>
        /// Sends the figures to the insert procedure while ID is Guid.Empty and to the update
        /// procedure otherwise, stamping CurrentUser.ID as LastModifiedBy. A null CurrentUser
        /// throws before the command runs, so nothing is written.
        /// </summary>
        public void Save(User CurrentUser)
        {
            SqlCommand objCommand = null;
            SqlConnection objConnection = null;

            try
            {
                // Unlike LoadData, Save uses the connection object supplied by
                // Database_Connection.SQLConnection, which may already be open; see the state
                // check before ExecuteScalar.
                objConnection = Database_Connection.SQLConnection;

                if (this.ID == Guid.Empty)
                {
                    objCommand = new SqlCommand("rppsp_FORECAST_PACKAGING_Detail_Insert", objConnection);

                    // Only the item keys that are set are sent. An omitted parameter takes the
                    // stored procedure's default, or the call fails if the procedure declares
                    // none. Example: a tray forecast with Tray set and the other two left at
                    // Guid.Empty sends only @Tray and @ReceiptDate as keys.
                    if (Packaging != Guid.Empty)
                    {
                        objCommand.Parameters.AddWithValue("@Packaging", Packaging);
                    }
                    if (Tray != Guid.Empty)
                    {
                        objCommand.Parameters.AddWithValue("@Tray", Tray);
                    }
                    if (Pallet != Guid.Empty)
                    {
                        objCommand.Parameters.AddWithValue("@Pallet", Pallet);
                    }
                    objCommand.Parameters.AddWithValue("@ReceiptDate", Date);
                }
                else
                {
                    // An update finds the row by ID alone, so the item and date of an existing row
                    // are not changed through Save.
                    objCommand = new SqlCommand("rppsp_FORECAST_PACKAGING_Detail_Update", objConnection);
                    objCommand.Parameters.AddWithValue("@ID", this.ID);
                }

                // These values are sent on both paths, so an update rewrites purchase, usage,
                // stock and comment from the current property values.
                objCommand.Parameters.AddWithValue("@Purchase", this.Purchase);
                objCommand.Parameters.AddWithValue("@Usage", this.Usage);
                objCommand.Parameters.AddWithValue("@Stock", this.Stock);
                objCommand.Parameters.AddWithValue("@Comments", this.Comments);
                objCommand.Parameters.AddWithValue("@LastModifiedBy", CurrentUser.ID);
                objCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                objCommand.CommandType = CommandType.StoredProcedure;

                // SqlConnection.Open throws InvalidOperationException on a connection that is
                // already open, so it is opened only when Closed.
                if (objConnection.State == ConnectionState.Closed)
                {
                    objConnection.Open();
                }

                // The first column of the first row the procedure returns becomes ID; after an
                // insert this makes the next Save an update. A null or non-Guid result makes the
                // cast throw before ID changes.
                this.ID = (Guid)objCommand.ExecuteScalar();
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.Forecast_Packaging.Save"), ex);
            }
            finally
            {
                // Closes the connection whenever it is open at this point, including when it was
                // already open before Save began.
                if (objConnection.State == ConnectionState.Open)
                {
                    objConnection.Close();
                }
            }
        }
        #endregion

        #region List
        public static DataTable List(TrayType objTray, DateTime DateFrom)
        {
            DataTable dtForecasts = new DataTable("dtPackaging_Forecast");

            try
            {
                // Fill opens a closed connection itself and closes it again afterwards, leaving
                // the connection in the state it found it.
                SqlDataAdapter dAdapter = new SqlDataAdapter("rppsp_FORECAST_PACKAGING_Detail_List", Database_Connection.SQLConnection);

                dAdapter.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                dAdapter.SelectCommand.CommandType = CommandType.StoredProcedure;
                dAdapter.SelectCommand.Parameters.AddWithValue("@Tray", objTray.ID);
                dAdapter.SelectCommand.Parameters.AddWithValue("@DateFrom", DateFrom);
                // When the procedure returns no rows, the method still returns the named table,
                // with no rows, rather than null.
                dAdapter.Fill(dtForecasts);
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.Forecast_Packaging(TrayType,DateTime)"), ex);
            }

            return dtForecasts;
        }

        public static DataTable List(PalletType objPallet, DateTime DateFrom)
        {
            DataTable dtForecasts = new DataTable("dtPackaging_Forecast");

            try
            {
                SqlDataAdapter dAdapter = new SqlDataAdapter("rppsp_FORECAST_PACKAGING_Detail_List", Database_Connection.SQLConnection);

                dAdapter.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                dAdapter.SelectCommand.CommandType = CommandType.StoredProcedure;
                dAdapter.SelectCommand.Parameters.AddWithValue("@Pallet", objPallet.ID);
                dAdapter.SelectCommand.Parameters.AddWithValue("@DateFrom", DateFrom);
                dAdapter.Fill(dtForecasts);
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.Forecast_Packaging(PalletType,DateTime)"), ex);
            }

            return dtForecasts;
        }

        public static DataTable List(Product_Packaging objPackaging, DateTime DateFrom)
        {
            DataTable dtForecasts = new DataTable("dtPackaging_Forecast");

            try
            {
                SqlDataAdapter dAdapter = new SqlDataAdapter("rppsp_FORECAST_PACKAGING_Detail_List", Database_Connection.SQLConnection);

                dAdapter.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                dAdapter.SelectCommand.CommandType = CommandType.StoredProcedure;
                dAdapter.SelectCommand.Parameters.AddWithValue("@Packaging", objPackaging.ID);
                dAdapter.SelectCommand.Parameters.AddWithValue("@DateFrom", DateFrom);
                dAdapter.Fill(dtForecasts);
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.Forecast_Packaging.List"), ex);
            }

            return dtForecasts;
        }
        #endregion


        #region PackagingUsageFromForecast
        /// <summary>
        /// Fills a table from the usage-forecast procedure for one packaging ID. The Guid is passed
        /// straight through, so Guid.Empty is sent as a real value rather than left out.
        /// </summary>
        public static DataTable PackagingUsageFromForecast(DateTime DateFrom, Guid Packaing)
        {
            DataTable dtPackaing = new DataTable("dtPackaing_SalesForecast");

            try
            {
                SqlDataAdapter dAdapter = new SqlDataAdapter("rppsp_FORECAST_PACKAGING_Usage_Forecast_List", Database_Connection.SQLConnection);

                dAdapter.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                dAdapter.SelectCommand.CommandType = CommandType.StoredProcedure;
                dAdapter.SelectCommand.Parameters.AddWithValue("@DateFrom", DateFrom);
                dAdapter.SelectCommand.Parameters.AddWithValue("@Packaging", Packaing);
                dAdapter.Fill(dtPackaing);
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra_Portable.PackagingUsageFromForecast"), ex);
            }

            return dtPackaing;
        }
        #endregion

        #region PackagingUsageFromSales
        /// <summary>
        /// Sends the same two parameters as PackagingUsageFromForecast, but to the usage-actual
        /// procedure.
        /// </summary>
        public static DataTable PackagingUsageFromSales(DateTime DateFrom, Guid Packaing)
        {
            DataTable dtPackaing = new DataTable("dtPackaing_SalesActual");

            try
            {
                SqlDataAdapter dAdapter = new SqlDataAdapter("rppsp_FORECAST_PACKAGING_Usage_Actual_List", Database_Connection.SQLConnection);

                dAdapter.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                dAdapter.SelectCommand.CommandType = CommandType.StoredProcedure;
                dAdapter.SelectCommand.Parameters.AddWithValue("@DateFrom", DateFrom);
                dAdapter.SelectCommand.Parameters.AddWithValue("@Packaging", Packaing);
                dAdapter.Fill(dtPackaing);
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra_Portable.PackagingUsageFromSales"), ex);
            }

            return dtPackaing;
        }
        #endregion
        #region PalletUsageFromSales
        public static DataTable PalletUsageFromSales(DateTime DateFrom, Guid PalletType)
        {
            DataTable dtPackaing = new DataTable("dtPallets_SalesActual");

            try
            {
                SqlDataAdapter dAdapter = new SqlDataAdapter("rppsp_FORECAST_PALLET_Usage_Actual_List", Database_Connection.SQLConnection);

                dAdapter.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                dAdapter.SelectCommand.CommandType = CommandType.StoredProcedure;
                dAdapter.SelectCommand.Parameters.AddWithValue("@DateFrom", DateFrom);
                dAdapter.SelectCommand.Parameters.AddWithValue("@PalletType", PalletType);
                dAdapter.Fill(dtPackaing);
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra_Portable.PalletUsageFromSales"), ex);
            }

            return dtPackaing;
        }
        #endregion
        #region PalletUsageFromForecast
        /// <summary>
        /// Sends the same parameters as PalletUsageFromSales to the pallet forecast procedure. Both
        /// methods name their table dtPallets_SalesActual.
        /// </summary>
        public static DataTable PalletUsageFromForecast(DateTime DateFrom, Guid PalletType)
        {
            DataTable dtPackaing = new DataTable("dtPallets_SalesActual");

            try
            {
                SqlDataAdapter dAdapter = new SqlDataAdapter("rppsp_FORECAST_PALLET_Usage_Forecast_List", Database_Connection.SQLConnection);

                dAdapter.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                dAdapter.SelectCommand.CommandType = CommandType.StoredProcedure;
                dAdapter.SelectCommand.Parameters.AddWithValue("@DateFrom", DateFrom);
                dAdapter.SelectCommand.Parameters.AddWithValue("@PalletType", PalletType);
                dAdapter.Fill(dtPackaing);
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra_Portable.PalletUsageFromForecast"), ex);
            }

            return dtPackaing;
        }
        #endregion
        #region TrayUsageFromSales
        public static DataTable TrayUsageFromSales(DateTime DateFrom, Guid Tray)
        {
            DataTable dtPackaing = new DataTable("dtTrays_SalesActual");

            try
            {
                SqlDataAdapter dAdapter = new SqlDataAdapter("rppsp_FORECAST_TRAY_Usage_Actual_List", Database_Connection.SQLConnection);

                dAdapter.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                dAdapter.SelectCommand.CommandType = CommandType.StoredProcedure;
                dAdapter.SelectCommand.Parameters.AddWithValue("@DateFrom", DateFrom);
                dAdapter.SelectCommand.Parameters.AddWithValue("@Tray", Tray);
                dAdapter.Fill(dtPackaing);
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra_Portable.TrayUsageFromSales"), ex);
            }

            return dtPackaing;
        }
        #endregion
        #region TrayUsageFromForecast
        /// <summary>
        /// Forecast counterpart of TrayUsageFromSales, with identical parameters.
        /// </summary>
        public static DataTable TrayUsageFromForecast(DateTime DateFrom, Guid Tray)
        {
            DataTable dtPackaing = new DataTable("dtTrays_SalesActual");

            try
            {
                SqlDataAdapter dAdapter = new SqlDataAdapter("rppsp_FORECAST_TRAY_Usage_Forecast_List", Database_Connection.SQLConnection);

                dAdapter.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                dAdapter.SelectCommand.CommandType = CommandType.StoredProcedure;
                dAdapter.SelectCommand.Parameters.AddWithValue("@DateFrom", DateFrom);
                dAdapter.SelectCommand.Parameters.AddWithValue("@Tray", Tray);
                dAdapter.Fill(dtPackaing);
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra_Portable.TrayUsageFromForecast"), ex);
            }

            return dtPackaing;
        }
        #endregion
        #endregion
    }
}
