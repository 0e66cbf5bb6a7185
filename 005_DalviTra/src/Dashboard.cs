/*
 * Gathers the counts shown on a dashboard. Each static method runs one parameterless stored
 * procedure and copies named columns from its result into a small struct. The struct starts with
 * every field at its default (zero, or DateTime.MinValue for dates), so a procedure that returns
 * no row yields zeros, and when several rows come back the last row's values remain. Every method
 * except Users opens its own connection and closes it in finally; Users fills a DataTable and
 * totals it in memory instead. Errors are formatted through Strings.Error_Message with the
 * original message and a method tag, and keep the original as InnerException.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using PritaRia.Localistaion;

namespace DalviTra
{
    /// <summary>
    /// The class has no state; each method is independent and can be called in any order.
    /// </summary>
    public class Dashboard
    {
        /// <summary>
        /// Filled by Costings; when no costing date is returned, LastCosted stays at
        /// DateTime.MinValue.
        /// </summary>
        public struct strucCostings
        {
            public DateTime LastCosted;
            public int DaysSinceLastCosted;
            public DateTime CurrentDate;
        }

        /// <summary>
        /// Filled by HRPeople from the "Active" and "On Site" columns.
        /// </summary>
        public struct strucHRPeople
        {
            public int Active;
            public int OnSite;
        }

        /// <summary>
        /// Filled by Production; the Today fields come from the Complete, Open and Total columns
        /// and the 7Days fields from Complete7, Open7 and Total7.
        /// </summary>
        public struct strucProduction
        {
            public int Open_Today;
            public int Complete_Today;
            public int Total_Today;
            public int Open_7Days;
            public int Complete_7Days;
            public int Total_7Days;
        }

        /// <summary>
        /// Same shape as strucProduction and filled the same way by Purchase from the purchase
        /// procedure.
        /// </summary>
        public struct strucPurchase
        {
            public int Open_Today;
            public int Complete_Today;
            public int Total_Today;
            public int Open_7Days;
            public int Complete_7Days;
            public int Total_7Days;
        }

        /// <summary>
        /// Filled by QAPallets, with one column per colour and period, such as "Green Today" or
        /// "Red 7 Day".
        /// </summary>
        public struct strucQAPallets
        {
            public int GreenToday;
            public int AmberToday;
            public int RedToday;
            public int TotalToday;
            public int Green7Day;
            public int Amber7Day;
            public int Red7Day;
            public int Total7Day;
        }

        /// <summary>
        /// Same shape as strucProduction and filled the same way by SalesHeaders.
        /// </summary>
        public struct strucSalesHeaders
        {
            public int Open_Today;
            public int Complete_Today;
            public int Total_Today;
            public int Open_7Days;
            public int Complete_7Days;
            public int Total_7Days;
        }

        /// <summary>
        /// Filled by StockPallets; the Old fields come from the columns prefixed "Old".
        /// </summary>
        public struct strucStockPallets
        {
            public int OnStockRaw;
            public int OnStockFinished;
            public int OnStockTotal;
            public int OldOnStockRaw;
            public int OldOnStockFinished;
            public int OldOnStockTotal;
        }

        /// <summary>
        /// Filled by Users: Active is the number of rows returned, and the other two fields are
        /// column sums.
        /// </summary>
        public struct strucUsers
        {
            public int Active;
            public int LoggedOnToday;
            public int LoggedOn7Days;
        }

        /// <summary>
        /// Reads the purchase counts; each column is unboxed straight to int, so a NULL or non-int
        /// column throws InvalidCastException and is wrapped below.
        /// </summary>
        public static strucPurchase Purchase()
        {
            strucPurchase outPData = new strucPurchase();

            SqlConnection sqlConn = new SqlConnection(Database_Connection.ConnectionString);
            try
            {
                SqlCommand sqlComm = new SqlCommand("rppsp_DASHBOARD_Purchase", sqlConn);
                sqlComm.CommandType = CommandType.StoredProcedure;
                sqlComm.CommandTimeout = Database_Connection.GlobalTimeout;

                sqlConn.Open();

                // The reader is not closed separately; closing the connection in finally also ends
                // it.
                SqlDataReader sqlDR = sqlComm.ExecuteReader();
                while (sqlDR.Read())
                {
                    outPData.Complete_Today = (int)sqlDR["Complete"];
                    outPData.Complete_7Days = (int)sqlDR["Complete7"];

                    outPData.Open_Today = (int)sqlDR["Open"];
                    outPData.Open_7Days = (int)sqlDR["Open7"];

                    outPData.Total_Today = (int)sqlDR["Total"];
                    outPData.Total_7Days = (int)sqlDR["Total7"];
                }
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format(Strings.Error_Message, ex.Message, "DalviTra.Dashboard.Purchase"), ex);
            }
            finally
            {
                if (sqlConn.State == ConnectionState.Open)
                {
                    sqlConn.Close();
                }
            }

            return outPData;
        }

        /// <summary>
        /// Same pattern as Purchase, reading the sales header procedure into strucSalesHeaders.
        /// </summary>
        public static strucSalesHeaders SalesHeaders()
        {
            strucSalesHeaders outPData = new strucSalesHeaders();

            SqlConnection sqlConn = new SqlConnection(Database_Connection.ConnectionString);
            try
            {
                SqlCommand sqlComm = new SqlCommand("rppsp_DASHBOARD_SalesHeader", sqlConn);
                sqlComm.CommandType = CommandType.StoredProcedure;
                sqlComm.CommandTimeout = Database_Connection.GlobalTimeout;

                sqlConn.Open();

                SqlDataReader sqlDR = sqlComm.ExecuteReader();
                while (sqlDR.Read())
                {
                    outPData.Complete_Today = (int)sqlDR["Complete"];
                    outPData.Complete_7Days = (int)sqlDR["Complete7"];

                    outPData.Open_Today = (int)sqlDR["Open"];
                    outPData.Open_7Days = (int)sqlDR["Open7"];

                    outPData.Total_Today = (int)sqlDR["Total"];
                    outPData.Total_7Days = (int)sqlDR["Total7"];
                }
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format(Strings.Error_Message, ex.Message, "DalviTra.Dashboard.SalesHeaders"), ex);
            }
            finally
            {
                if (sqlConn.State == ConnectionState.Open)
                {
                    sqlConn.Close();
                }
            }

            return outPData;
        }

        /// <summary>
        /// Same pattern as Purchase, reading the production procedure into strucProduction.
        /// </summary>
        public static strucProduction Production()
        {
            strucProduction outPData = new strucProduction();

            SqlConnection sqlConn = new SqlConnection(Database_Connection.ConnectionString);
            try
            {
                SqlCommand sqlComm = new SqlCommand("rppsp_DASHBOARD_Production", sqlConn);
                sqlComm.CommandType = CommandType.StoredProcedure;
                sqlComm.CommandTimeout = Database_Connection.GlobalTimeout;

                sqlConn.Open();

                SqlDataReader sqlDR = sqlComm.ExecuteReader();
                while (sqlDR.Read())
                {
                    outPData.Complete_Today = (int)sqlDR["Complete"];
                    outPData.Complete_7Days = (int)sqlDR["Complete7"];

                    outPData.Open_Today = (int)sqlDR["Open"];
                    outPData.Open_7Days = (int)sqlDR["Open7"];

                    outPData.Total_Today = (int)sqlDR["Total"];
                    outPData.Total_7Days = (int)sqlDR["Total7"];
                }
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format(Strings.Error_Message, ex.Message, "DalviTra.Dashboard.Production"), ex);
            }
            finally
            {
                if (sqlConn.State == ConnectionState.Open)
                {
                    sqlConn.Close();
                }
            }

            return outPData;
        }

        /// <summary>
        /// Column names here contain spaces and must match the procedure's result exactly, or the
        /// indexer throws.
        /// </summary>
        public static strucStockPallets StockPallets()
        {
            strucStockPallets outPData = new strucStockPallets();

            SqlConnection sqlConn = new SqlConnection(Database_Connection.ConnectionString);
            try
            {
                SqlCommand sqlComm = new SqlCommand("rppsp_DASHBOARD_Stock", sqlConn);
                sqlComm.CommandType = CommandType.StoredProcedure;
                sqlComm.CommandTimeout = Database_Connection.GlobalTimeout;

                sqlConn.Open();

                SqlDataReader sqlDR = sqlComm.ExecuteReader();
                while (sqlDR.Read())
                {
                    outPData.OnStockRaw = (int)sqlDR["Raw On Stock"];
                    outPData.OnStockFinished = (int)sqlDR["Finished On Stock"];
                    outPData.OnStockTotal = (int)sqlDR["On Stock"];

                    outPData.OldOnStockRaw = (int)sqlDR["Old Raw On Stock"];
                    outPData.OldOnStockFinished = (int)sqlDR["Old Finished On Stock"];
                    outPData.OldOnStockTotal = (int)sqlDR["Old On Stock"];
                }
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format(Strings.Error_Message, ex.Message, "DalviTra.Dashboard.StockPallets"), ex);
            }
            finally
            {
                if (sqlConn.State == ConnectionState.Open)
                {
                    sqlConn.Close();
                }
            }

            return outPData;
        }

        /// <summary>
        /// Reads one count per colour for today and for seven days; the totals come from their own
        /// columns and are not summed here.
        /// </summary>
        public static strucQAPallets QAPallets()
        {
            strucQAPallets outPData = new strucQAPallets();

            SqlConnection sqlConn = new SqlConnection(Database_Connection.ConnectionString);
            try
            {
                SqlCommand sqlComm = new SqlCommand("rppsp_DASHBOARD_QA_Pallet", sqlConn);
                sqlComm.CommandType = CommandType.StoredProcedure;
                sqlComm.CommandTimeout = Database_Connection.GlobalTimeout;

                sqlConn.Open();

                SqlDataReader sqlDR = sqlComm.ExecuteReader();
                while (sqlDR.Read())
                {
                    outPData.GreenToday = (int)sqlDR["Green Today"];
                    outPData.AmberToday = (int)sqlDR["Amber Today"];
                    outPData.RedToday = (int)sqlDR["Red Today"];
                    outPData.TotalToday = (int)sqlDR["Total Today"];

                    outPData.Green7Day = (int)sqlDR["Green 7 Day"];
                    outPData.Amber7Day = (int)sqlDR["Amber 7 Day"];
                    outPData.Red7Day = (int)sqlDR["Red 7 Day"];
                    outPData.Total7Day = (int)sqlDR["Total 7 Day"];
                }
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format(Strings.Error_Message, ex.Message, "DalviTra.Dashboard.QAPallets"), ex);
            }
            finally
            {
                if (sqlConn.State == ConnectionState.Open)
                {
                    sqlConn.Close();
                }
            }

            return outPData;
        }

        /// <summary>
        /// Reads two counts; as elsewhere, a missing row leaves both at zero.
        /// </summary>
        public static strucHRPeople HRPeople()
        {
            strucHRPeople outPData = new strucHRPeople();

            SqlConnection sqlConn = new SqlConnection(Database_Connection.ConnectionString);
            try
            {
                SqlCommand sqlComm = new SqlCommand("rppsp_DASHBOARD_HRPeople", sqlConn);
                sqlComm.CommandType = CommandType.StoredProcedure;
                sqlComm.CommandTimeout = Database_Connection.GlobalTimeout;

                sqlConn.Open();

                SqlDataReader sqlDR = sqlComm.ExecuteReader();
                while (sqlDR.Read())
                {
                    outPData.OnSite = (int)sqlDR["On Site"];
                    outPData.Active = (int)sqlDR["Active"];
                }
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format(Strings.Error_Message, ex.Message, "DalviTra.Dashboard.HRPeople"), ex);
            }
            finally
            {
                if (sqlConn.State == ConnectionState.Open)
                {
                    sqlConn.Close();
                }
            }

            return outPData;
        }

        /// <summary>
        /// Totals the user rows in memory rather than reading ready-made counts.
        /// </summary>
        public static strucUsers Users()
        {
            strucUsers outPData = new strucUsers();

            DataTable dtLoader = new DataTable();
            try
            {
                SqlDataAdapter sqlAdapter = new SqlDataAdapter("rppsp_DASHBOARD_Users", Database_Connection.ConnectionString);
                sqlAdapter.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                sqlAdapter.SelectCommand.CommandType = CommandType.StoredProcedure;
                // Fill opens and closes its own connection from the connection string, so there is
                // no finally block here.
                sqlAdapter.Fill(dtLoader);

                // Compute sums the column over every row, because the filter is empty. For
                // example, three rows with "Logged in Today" values 1, 0 and 1 give 2, while
                // Active becomes 3. On an empty table the sum is DBNull, whose text is empty, so
                // int.Parse throws and the error is wrapped below.
                outPData.LoggedOnToday = int.Parse(dtLoader.Compute("SUM([Logged in Today])", string.Empty).ToString());
                outPData.LoggedOn7Days = int.Parse(dtLoader.Compute("SUM([Logged in 7 Days])", string.Empty).ToString());
                outPData.Active = dtLoader.Rows.Count;
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format(Strings.Error_Message, ex.Message, "DalviTra.Dashboard.Users"), ex);
            }

            return outPData;
        }

        /// <summary>
        /// Reads the last costing date, the days since it and the server's current date.
        /// </summary>
        public static strucCostings Costings()
        {
            strucCostings outPData = new strucCostings();

            SqlConnection sqlConn = new SqlConnection(Database_Connection.ConnectionString);
            try
            {
                SqlCommand sqlComm = new SqlCommand("rppsp_DASHBOARD_Costings", sqlConn);
                sqlComm.CommandType = CommandType.StoredProcedure;
                sqlComm.CommandTimeout = Database_Connection.GlobalTimeout;

                sqlConn.Open();
                
                SqlDataReader sqlDR = sqlComm.ExecuteReader();
                while (sqlDR.Read())
                {
                    // A NULL "Last Costed" means no costing is recorded: LastCosted stays
                    // DateTime.MinValue and the day count is 0, while Current Date is still read
                    // in both branches.
                    if (sqlDR["Last Costed"] != DBNull.Value)
                    {
                        outPData.LastCosted = (DateTime)sqlDR["Last Costed"];
                        outPData.DaysSinceLastCosted = (int)sqlDR["Days Since Last Costed"];
                        outPData.CurrentDate = (DateTime)sqlDR["Current Date"];
                    }
                    else
                    {
                        outPData.DaysSinceLastCosted = 0;
                        outPData.CurrentDate = (DateTime)sqlDR["Current Date"];
                    }
                }
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format(Strings.Error_Message, ex.Message, "DalviTra.Dashboard.Costings"), ex);
            }
            finally
            {
                if (sqlConn.State == ConnectionState.Open)
                {
                    sqlConn.Close();
                }
            }

            return outPData;
        }
    }
}
