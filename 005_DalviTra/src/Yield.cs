/*
 * Runs reporting stored procedures and returns their rows as DataTables for yield, raw-material
 * usage and finished-product production. Each method picks a summary or detail procedure from its
 * arguments and widens the date range to whole days. Optional filters are added only when they
 * hold a value other than Guid.Empty. Failures are rethrown as an Exception holding the original
 * text, a newline and the method's name, without the inner exception.
 */
using System;
using System.Data;
using System.Data.SqlClient;

namespace DalviTra
{
    public class Yield
    {
        public Yield()
        {

        }
        public Yield(Guid ID)
        {

        }

        /// <summary>
        /// Only the exact, case-sensitive text Pallet runs the per-pallet procedure. Any other
        /// ReportType, including null, runs the summary procedure.
        /// </summary>
        public static DataTable YieldReport(string ReportType, DateTime FromDate, DateTime ToDate, Guid? ProductionLine = null, Guid? ProductGroup = null)
        {
            DataTable result = new DataTable("FillYield");

            try
            {
                SqlDataAdapter adapter;

                if (ReportType == "Pallet")
                {
                    adapter = new SqlDataAdapter("rppsp_REPORTING_Yield_Select_List", Database_Connection.ConnectionString);
                }
                else
                {
                    adapter = new SqlDataAdapter("rppsp_REPORTING_Yield_Summary_List_Select", Database_Connection.ConnectionString);
                }

                adapter.SelectCommand.CommandTimeout = 10 * 60;
                adapter.SelectCommand.CommandType = CommandType.StoredProcedure;
                // FromDate is cut back to midnight and ToDate moved to one second before the next
                // midnight, so both end days are fully included. For example, a ToDate of 14:30 on
                // some day becomes 23:59:59 on that same day.
                adapter.SelectCommand.Parameters.AddWithValue("@FromDate", FromDate.Date);
                adapter.SelectCommand.Parameters.AddWithValue("@ToDate", ToDate.Date.AddDays(1).AddSeconds(-1));

                // Guid.Empty means no filter, and the parameter is left off the call. A null
                // argument does not equal Guid.Empty, so it is added with a null value.
                if (ProductionLine != Guid.Empty)
                {
                    adapter.SelectCommand.Parameters.AddWithValue("@ProductionLine", ProductionLine);
                }

                if (ProductGroup != Guid.Empty)
                {
                    adapter.SelectCommand.Parameters.AddWithValue("@ProductGroup", ProductGroup);
                }


                adapter.Fill(result);

            }
            catch (Exception ex)
            {
                throw new Exception(String.Format("{0}{1}{2}", ex.Message, Environment.NewLine, @"Yield.YieldReport"));
            }

            return result;
        }

        /// <summary>
        /// With Summary true the summary procedure runs. With false the per-pallet procedure runs,
        /// and only that procedure can receive the Variety filter, so Variety is ignored in summary
        /// mode.
        /// </summary>
        public static DataTable RawMaterialUsageReport(DateTime FromDate, DateTime ToDate, Guid ProductionLine, Guid Batch, Guid ProductGroup, Guid Variety, bool Summary, Guid Customer)
        {
            DataTable result = new DataTable("RawMaterial");
            try
            {
                SqlDataAdapter adapter;

                if (Summary)
                {
                    adapter = new SqlDataAdapter("rppsp_REPORTING_RawMaterial_List_Select", Database_Connection.ConnectionString);
                }
                else
                {
                    adapter = new SqlDataAdapter("rppsp_REPORTING_RawMaterial_Pallet_List_Select", Database_Connection.ConnectionString);

                    if (Variety != Guid.Empty)
                    {
                        adapter.SelectCommand.Parameters.AddWithValue("@Variety", Variety);
                    }
                }

                // No CommandTimeout is set here, so the SqlCommand default of 30 seconds applies,
                // not the 600 seconds used in YieldReport.
                adapter.SelectCommand.CommandType = CommandType.StoredProcedure;
                // Encryption.Key_Users is sent as @EncryptionKey on every call, whichever
                // procedure was chosen.
                adapter.SelectCommand.Parameters.AddWithValue("@EncryptionKey", Encryption.Key_Users);
                adapter.SelectCommand.Parameters.AddWithValue("@FromDate", FromDate.Date);
                adapter.SelectCommand.Parameters.AddWithValue("@ToDate", ToDate.Date.AddDays(1).AddSeconds(-1));

                // As in YieldReport, each Guid filter is sent only when it is not Guid.Empty.
                if (ProductionLine != Guid.Empty)
                {
                    adapter.SelectCommand.Parameters.AddWithValue("@ProductionLine", ProductionLine);
                }

                if (Batch != Guid.Empty)
                {
                    adapter.SelectCommand.Parameters.AddWithValue("@Batch", Batch);
                }

                if (ProductGroup != Guid.Empty)
                {
                    adapter.SelectCommand.Parameters.AddWithValue("@ProductGroup", ProductGroup);
                }

                if (Customer != Guid.Empty)
                {
                    adapter.SelectCommand.Parameters.AddWithValue("@customer", Customer);
                }

                adapter.Fill(result);
            }
            catch (Exception ex)
            {
                throw new Exception(String.Format("{0}{1}{2}", ex.Message, Environment.NewLine, @"Yield.RawMaterialUsageReport"));
            }

            return result;
        }

        /// <summary>
        /// Follows RawMaterialUsageReport step for step, using the finished-products procedures and
        /// a table named FinishedProducts. Variety again applies only to the per-pallet procedure.
        /// </summary>
        public static DataTable FinishedProducts_Production_Report(DateTime FromDate, DateTime ToDate, Guid ProductionLine, Guid Batch, Guid ProductGroup, Guid Variety, bool Summary, Guid Customer)
        {
            DataTable result = new DataTable("FinishedProducts");
            try
            {
                SqlDataAdapter adapter;

                if (Summary)
                {
                    adapter = new SqlDataAdapter("rppsp_REPORTING_Finished_Products_List_Select", Database_Connection.ConnectionString);
                }
                else
                {
                    adapter = new SqlDataAdapter("rppsp_REPORTING_Finished_Products_Pallet_List_Select", Database_Connection.ConnectionString);

                    if (Variety != Guid.Empty)
                    {
                        adapter.SelectCommand.Parameters.AddWithValue("@Variety", Variety);
                    }
                }

                adapter.SelectCommand.CommandType = CommandType.StoredProcedure;
                adapter.SelectCommand.Parameters.AddWithValue("@EncryptionKey", Encryption.Key_Users);
                adapter.SelectCommand.Parameters.AddWithValue("@FromDate", FromDate.Date);
                // ToDate is widened to 23:59:59 of its day, the same as in the other two reports.
                adapter.SelectCommand.Parameters.AddWithValue("@ToDate", ToDate.Date.AddDays(1).AddSeconds(-1));

                if (ProductionLine != Guid.Empty)
                {
                    adapter.SelectCommand.Parameters.AddWithValue("@ProductionLine", ProductionLine);
                }

                if (Batch != Guid.Empty)
                {
                    adapter.SelectCommand.Parameters.AddWithValue("@Batch", Batch);
                }

                if (ProductGroup != Guid.Empty)
                {
                    adapter.SelectCommand.Parameters.AddWithValue("@ProductGroup", ProductGroup);
                }

                if (Customer != Guid.Empty)
                {
                    adapter.SelectCommand.Parameters.AddWithValue("@Customer", Customer);
                }

                adapter.Fill(result);
            }
            catch (Exception ex)
            {
                throw new Exception(String.Format("{0}{1}{2}", ex.Message, Environment.NewLine, @"Yield.FinishedProducts_Production_Report"));
            }

            return result;
        }

    }
}
