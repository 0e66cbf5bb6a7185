/*
 * Reads stock, packaging, reversal and allocation reports from SQL Server stored procedures into
 * DataTables. Every method follows the same path: it picks a procedure from its flags and adds
 * only the parameters that filter. It then sets StoredProcedure and, except in List_Reversals, the
 * shared GlobalTimeout, and fills a freshly named table. No state is kept between calls, and each
 * call creates its own adapter. Any failure is rethrown as a new Exception whose message gains a
 * braced tag naming the method.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Linq;

namespace DalviTra
{
    /// <summary>
    /// Holds only static report queries; none of them read or change members inherited from
    /// DalviTra_Portable.Stock.
    /// </summary>
    public class Stock : DalviTra_Portable.Stock
    {
        public Stock(Guid ID) : base()
        {

        }

        public Stock() : base()
        {

        }

        /// <summary>
        /// Chooses a procedure from ReportType, and the comparison is exact and case-sensitive.
        /// PALLET uses the pallet list with optional QA and raw-material date filters, and SUMMARY
        /// uses the summary list with no extra filters. CONSIGNMENT uses either list depending on
        /// SummaryReport and marks the call as a consignment report. Raw and Finished go to the
        /// chosen procedure in every case, while FirstClassOnly is sent only when it has a value.
        /// </summary>
        public static DataTable List(bool Finished, bool Raw, string ReportType,
            DateTime NextQACheckDays = new DateTime(), Guid? PreferedCustomer = null,
            DateTime? ConsignmentDateFrom = null, DateTime? ConsignmentDateTo = null,
            Boolean SummaryReport = false, bool? IncludeChildPallets = null,
            bool? FirstClassOnly = null,
            DateTime? RawMaterialDateFrom = null, DateTime? RawMaterialDateTo = null)
        {
            try
            {
                SqlDataAdapter Result = new SqlDataAdapter();

                if (ReportType == "PALLET")
                {
                    Result = new SqlDataAdapter("rppsp_STOCK_Pallet_List_Select", Database_Connection.ConnectionString);
                    // A default(DateTime) means no QA filter, because the parameter is then left
                    // out of the call entirely.
                    if (NextQACheckDays != new DateTime())
                    {
                        Result.SelectCommand.Parameters.AddWithValue("@NextQACheckDays", NextQACheckDays);
                    }
                    //if no filter of raw storage date from is specified pass a null value so it still filters properly.
                    if (RawMaterialDateFrom.HasValue)
                    {
                        // Only the date part is sent, so a caller passing 14:30 on 3 May sends 3
                        // May 00:00, and no time of day reaches the procedure.
                        Result.SelectCommand.Parameters.AddWithValue("@RawMaterialDateFrom", RawMaterialDateFrom.Value.Date);
                    }
                    else
                    {
                        Result.SelectCommand.Parameters.AddWithValue("@RawMaterialDateFrom", DBNull.Value);
                    }
                    //if no filter of raw storage date to is specified pass a null value so it still filters properly.
                    if (RawMaterialDateTo.HasValue)
                    {
                        Result.SelectCommand.Parameters.AddWithValue("@RawMaterialDateTo", RawMaterialDateTo.Value.Date);
                    }
                    else
                    {
                        Result.SelectCommand.Parameters.AddWithValue("@RawMaterialDateTo", DBNull.Value);
                    }
                }
                else if (ReportType == "SUMMARY")
                {
                    Result = new SqlDataAdapter("rppsp_STOCK_Summary_List_Select", Database_Connection.ConnectionString);
                }
                else if (ReportType == "CONSIGNMENT")//is the consignment stock report a summary or a detailed one
                {
                    // A summary consignment report adds only what follows the if/else, while the
                    // detailed pallet version also sends DateFrom and IncludeChildPallets.
                    if (SummaryReport)
                    {
                        Result = new SqlDataAdapter("rppsp_STOCK_Summary_List_Select", Database_Connection.ConnectionString);
                    }
                    else
                    {
                        Result = new SqlDataAdapter("rppsp_STOCK_Pallet_List_Select", Database_Connection.ConnectionString);
                        Result.SelectCommand.Parameters.AddWithValue("@DateFrom", ConsignmentDateFrom);
                        Result.SelectCommand.Parameters.AddWithValue("@IncludeChildPallets", IncludeChildPallets);
                    }

                    // Both consignment variants flag the call and pass the end date; the PALLET
                    // and SUMMARY branches never send these two parameters.
                    Result.SelectCommand.Parameters.AddWithValue("@ConsignmentReport", true);
                    Result.SelectCommand.Parameters.AddWithValue("@DateTo", ConsignmentDateTo);
                }
                // These flags are added after the branch, so they reach whichever procedure was
                // chosen above.
                Result.SelectCommand.Parameters.AddWithValue("@Raw", Raw);
                Result.SelectCommand.Parameters.AddWithValue("@Finished", Finished);
                if (FirstClassOnly != null && FirstClassOnly.HasValue)
                {
                    Result.SelectCommand.Parameters.AddWithValue("@FirstClassOnly", FirstClassOnly.Value);

                }

                Result.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                Result.SelectCommand.CommandType = CommandType.StoredProcedure;

                DataTable a = new DataTable("tblStock");
                Result.Fill(a);

                return a;
            }
            catch (Exception ex)
            {
                // Only the message text and a method tag are kept; the original exception is not
                // attached as InnerException.
                throw new Exception(ex.Message + Environment.NewLine + "{Stock.List}");
            }
        }

        /// <summary>
        /// When PalletReport is true the batch-level procedure runs, and when it is false the
        /// summary one runs; neither receives any filter parameters.
        /// </summary>
        public static DataTable List_Packaging(Boolean PalletReport)
        {
            try
            {
                SqlDataAdapter Result;

                if (PalletReport)
                {
                    Result = new SqlDataAdapter("rppsp_STOCK_PACKAGING_BATCH_List_Select", Database_Connection.ConnectionString);
                }
                else
                {
                    Result = new SqlDataAdapter("rppsp_STOCK_PACKAGING_SUMMARY_List_Select", Database_Connection.ConnectionString);
                }
                Result.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                Result.SelectCommand.CommandType = CommandType.StoredProcedure;

                DataTable a = new DataTable("tblPackaging");
                Result.Fill(a);

                return a;
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + Environment.NewLine + "{Stock.List_Packaging}");
            }
        }

        /// <summary>
        /// Lists reversals, optionally narrowed by product group and product. Each parameter is
        /// sent only when it differs from Guid.Empty, so passing Guid.Empty means no filter on that
        /// column. Unlike the other reports, no CommandTimeout is set here.
        /// </summary>
        public static DataTable List_Reversals(Guid? ProductGroup = null, Guid? Product = null)
        {
            try
            {
                SqlDataAdapter Result = new SqlDataAdapter("rppsp_STOCK_PACKAGING_PALLET_REVERSAL_List_Select", Database_Connection.ConnectionString);

                if (ProductGroup != Guid.Empty)
                {
                    Result.SelectCommand.Parameters.AddWithValue("@ProductGroup", ProductGroup);
                }
                if (Product != Guid.Empty)
                {
                    Result.SelectCommand.Parameters.AddWithValue("@Product", Product);
                }
                Result.SelectCommand.CommandType = CommandType.StoredProcedure;

                DataTable a = new DataTable("tblStockReversal");
                Result.Fill(a);

                return a;
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + Environment.NewLine + "{Stock.List_Reversals}");
            }
        }

        public static DataTable List_Shift_Allocations()
        {
            try
            {
                // The inner braces only group the two settings and have no effect on scope.
                SqlDataAdapter Result = new SqlDataAdapter("rppsp_STOCK_ALLOCATION_SHIFT_List_Select", Database_Connection.ConnectionString);
                {
                    Result.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                    Result.SelectCommand.CommandType = CommandType.StoredProcedure;
                }

                DataTable a = new DataTable("tblShift");
                Result.Fill(a);

                return a;
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + Environment.NewLine + "{Stock.List_Shift_Allocations}");
            }
        }

        /// <summary>
        /// Lists raw material used from store between two dates. PalletReport true selects the
        /// per-pallet procedure and false the summary one. Both dates go with their time of day,
        /// unlike the raw-material filters in the other List overload, which send only the date.
        /// </summary>
        public static DataTable List(DateTime EnteredStoreDateFrom, DateTime EnteredStoreDateTo, bool PalletReport = false)
        {
            try
            {
                SqlDataAdapter Result;

                if (PalletReport)
                {
                    Result = new SqlDataAdapter("rppsp_STOCK_ALLOCATION_RAW_USED_STORE_PALLET_List_Select", Database_Connection.ConnectionString);
                }
                else
                {
                    Result = new SqlDataAdapter("rppsp_STOCK_ALLOCATION_RAW_USED_STORE_SUMMARY_List_Select", Database_Connection.ConnectionString);
                }

                Result.SelectCommand.Parameters.AddWithValue("@EnteredStoreDateFrom", EnteredStoreDateFrom);
                Result.SelectCommand.Parameters.AddWithValue("@EnteredStoreDateTo", EnteredStoreDateTo);

                Result.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                Result.SelectCommand.CommandType = CommandType.StoredProcedure;

                DataTable a = new DataTable("tblAllocation");
                Result.Fill(a);

                return a;
            }
            catch (Exception ex)
            {
                // Shares the {Stock.List} tag with the other overload, so the tag alone does not
                // show which overload failed.
                throw new Exception(ex.Message + Environment.NewLine + "{Stock.List}");
            }
        }
    }
}
