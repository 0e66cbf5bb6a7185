/*
 * Runs reporting stored procedures and returns each result set as a new, named DataTable. Each
 * method builds a SqlDataAdapter for one procedure, sets the shared timeout and stored-procedure
 * command type, adds a date range, and adds optional filter parameters before calling Fill, which
 * opens and closes the connection itself. Dates are widened to whole days: the start becomes
 * midnight and the end becomes 23:59:59 of its day. Optional Guid filters are usually sent only
 * when non-null and not Guid.Empty; when one is left out, the procedure falls back on its own
 * parameter default. A failure is rethrown as a new Exception whose message is the original
 * message plus the method name.
 */
using System;
using System.Data;
using System.Data.SqlClient;

namespace DalviTra
{
    public class Reporting
    {
        /// <summary>
        /// Summary selects the summary procedure instead of the pallet list. Variety is sent only
        /// to the pallet list, so it has no effect when Summary is true. ProductGroup is not
        /// nullable, so Guid.Empty is what means "no product group filter".
        /// </summary>
        public static DataTable ConsignmentPalletReceipts(DateTime FromDate, DateTime ToDate, Guid Variety, bool Summary, Guid ProductGroup, Guid? Plot = null, Guid? Supplier = null, Guid? Gang = null, Guid? Vehicle = null, Guid? Field = null)
        {
            DataTable dt = new DataTable("Consignments");

            try
            {
                SqlDataAdapter da;

                if (Summary)
                {
                    da = new SqlDataAdapter("rppsp_REPORTING_Consignments_Summary_List_Select", Database_Connection.ConnectionString);
                }
                else
                {
                    da = new SqlDataAdapter("rppsp_REPORTING_Consignments_Pallet_List_Select", Database_Connection.ConnectionString);

                    if (Variety != Guid.Empty)
                    {
                        da.SelectCommand.Parameters.AddWithValue("@Variety", Variety);
                    }

                }

                da.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                da.SelectCommand.CommandType = CommandType.StoredProcedure;
                // Only the date part is kept: a FromDate at 09:15 is sent as 00:00:00 of the same
                // day.
                da.SelectCommand.Parameters.AddWithValue("@FromDate", FromDate.Date);
                // A ToDate at 14:30 is moved to midnight, forward one day, then back one second,
                // giving 23:59:59 of the same day, so the whole end day is included.
                da.SelectCommand.Parameters.AddWithValue("@ToDate", ToDate.Date.AddDays(1).AddSeconds(-1));

                if (ProductGroup != Guid.Empty)
                { da.SelectCommand.Parameters.AddWithValue("@ProductGroup", ProductGroup); }

                // The null check comes first. The lifted comparison with Guid.Empty then excludes
                // the empty Guid, so both null and Guid.Empty mean "no filter".
                if (Plot != null && Plot != Guid.Empty)
                { da.SelectCommand.Parameters.AddWithValue("@Plot", Plot); }

                if (Supplier != null && Supplier != Guid.Empty)
                { da.SelectCommand.Parameters.AddWithValue("@Supplier", Supplier); }

                if (Gang != null && Gang != Guid.Empty)
                { da.SelectCommand.Parameters.AddWithValue("@Gang", Gang); }

                if (Vehicle != null && Vehicle != Guid.Empty)
                { da.SelectCommand.Parameters.AddWithValue("@Vehicle", Vehicle); }

                if (Field != null && Field != Guid.Empty)
                { da.SelectCommand.Parameters.AddWithValue("@Field", Field); }

                da.Fill(dt);
            }
            catch(Exception ex)
            { throw new Exception(String.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "Reporting.ConsignmentPalletReceipts")); }

            return dt;
        }

        /// <summary>
        /// Date range plus up to four optional filters. Each filter is sent only when it holds a
        /// non-empty Guid.
        /// </summary>
        public static DataTable Purchases(DateTime FromDate, DateTime ToDate, Guid? ProductGroup = null, Guid? Supplier = null, Guid? PreferedCustomer = null, Guid? ConsNo = null)
        {
            DataTable dt = new DataTable("Purchases");

            try
            {
                SqlDataAdapter da = new SqlDataAdapter("rppsp_REPORTING_Purchases_Summary_List_Select", Database_Connection.ConnectionString);

                da.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                da.SelectCommand.CommandType = CommandType.StoredProcedure;
                da.SelectCommand.Parameters.AddWithValue("@FromDate", FromDate.Date);
                da.SelectCommand.Parameters.AddWithValue("@ToDate", ToDate.Date.AddDays(1).AddSeconds(-1));

                if (ProductGroup != null && ProductGroup != Guid.Empty)
                { da.SelectCommand.Parameters.AddWithValue("@ProductGroup", ProductGroup); }

                if (Supplier != null && Supplier != Guid.Empty)
                { da.SelectCommand.Parameters.AddWithValue("@Supplier", Supplier); }

                if (PreferedCustomer != null && PreferedCustomer != Guid.Empty)
                { da.SelectCommand.Parameters.AddWithValue("@PreferedCustomer", PreferedCustomer); }

                if (ConsNo != null && ConsNo != Guid.Empty)
                { da.SelectCommand.Parameters.AddWithValue("@ConsNo", ConsNo); }

                da.Fill(dt);
            }
            catch (Exception ex)
            { throw new Exception(String.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "Reporting.Purchases")); }

            return dt;
        }

        /// <summary>
        /// Takes only a date range with no further filters. The result is a table named ConsNo.
        /// </summary>
        public static DataTable ConsNo(DateTime FromDate, DateTime ToDate)
        {
            DataTable dt = new DataTable("ConsNo");

            try
            {
                SqlDataAdapter da = new SqlDataAdapter("rppsp_REPORTING_Purchases_ConsNo_List_Select", Database_Connection.ConnectionString);

                da.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                da.SelectCommand.CommandType = CommandType.StoredProcedure;
                da.SelectCommand.Parameters.AddWithValue("@FromDate", FromDate.Date);
                da.SelectCommand.Parameters.AddWithValue("@ToDate", ToDate.Date.AddDays(1).AddSeconds(-1));

                da.Fill(dt);
            }
            catch (Exception ex)
            { throw new Exception(String.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "Reporting.ConsNo")); }

            return dt;
        }

        /// <summary>
        /// Sends the date range plus ProductGroup and Customer, each only when non-null and
        /// non-empty.
        /// </summary>
        public static DataTable Sales(DateTime FromDate, DateTime ToDate, Guid? ProductGroup = null, Guid? Customer = null)
        {
            DataTable dt = new DataTable("Sales");

            try
            {
                SqlDataAdapter da = new SqlDataAdapter("rppsp_REPORTING_Sales_List_Select", Database_Connection.ConnectionString);

                da.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                da.SelectCommand.CommandType = CommandType.StoredProcedure;
                da.SelectCommand.Parameters.AddWithValue("@FromDate", FromDate.Date);
                da.SelectCommand.Parameters.AddWithValue("@ToDate", ToDate.Date.AddDays(1).AddSeconds(-1));

                if (ProductGroup != null && ProductGroup != Guid.Empty)
                    da.SelectCommand.Parameters.AddWithValue("@ProductGroup", ProductGroup);

                if (Customer != null && Customer != Guid.Empty)
                    da.SelectCommand.Parameters.AddWithValue("@Customer", Customer);

                da.Fill(dt);

            }
            catch (Exception ex)
            {
                throw new Exception(String.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "Reporting.Sales"));
            }

            return dt;
        }

        /// <summary>
        /// Unlike the other filters in this class, ProductGroup is added on every call, including
        /// when it is null or Guid.Empty.
        /// </summary>
        public static DataTable DespatchSource(DateTime FromDate, DateTime ToDate, Guid? ProductGroup = null)
        {
            DataTable dt = new DataTable("DespatchSource");

            try
            {
                SqlDataAdapter da = new SqlDataAdapter("rppsp_REPORTING_DESPATCH_SOURCE_List_Select", Database_Connection.ConnectionString);

                da.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                da.SelectCommand.CommandType = CommandType.StoredProcedure;
                da.SelectCommand.Parameters.AddWithValue("@FromDate", FromDate.Date);
                da.SelectCommand.Parameters.AddWithValue("@ToDate", ToDate.Date.AddDays(1).AddSeconds(-1));
                da.SelectCommand.Parameters.AddWithValue("@ProductGroup", ProductGroup);
                
                da.Fill(dt);

            }
            catch (Exception ex)
            {
                throw new Exception(String.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "Reporting.DespatchSource"));
            }

            return dt;
        }

        /// <summary>
        /// Plot is the first parameter here and has no default, so callers must pass it, even as
        /// null.
        /// </summary>
        public static DataTable Despatch_Field_Source(Guid? Plot, DateTime FromDate, DateTime ToDate)
        {
            DataTable dt = new DataTable("DespatchFieldSource");

            try
            {
                SqlDataAdapter da = new SqlDataAdapter("rppsp_REPORTING_DESPATCH_PLOT_SOURCE_Select", Database_Connection.ConnectionString);

                da.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                da.SelectCommand.CommandType = CommandType.StoredProcedure;

                // This procedure takes @DateFrom and @DateTo rather than the @FromDate and @ToDate
                // names used by most methods here.
                da.SelectCommand.Parameters.AddWithValue("@DateFrom", FromDate.Date);
                da.SelectCommand.Parameters.AddWithValue("@DateTo", ToDate.Date.AddDays(1).AddSeconds(-1));

                if (Plot != null && Plot != Guid.Empty)
                { da.SelectCommand.Parameters.AddWithValue("@Plot", Plot); }

                da.Fill(dt);
            }
            catch (Exception ex)
            { throw new Exception(String.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "Reporting.Despatch_Field_Source")); }

            return dt;
        }

        /// <summary>
        /// Enabled is always sent, and the customer encryption key goes with every call. The result
        /// table is named FillCustomers.
        /// </summary>
        public static DataTable Customer_Despatch_List(DateTime DateFrom, DateTime DateTo, bool Enabled, Guid? AllwaysInclude = null)
        {
            DataTable dt = new DataTable("FillCustomers");
            SqlDataAdapter da = null;

            try
            {
                da = new SqlDataAdapter("rppsp_CUSTOMER_DESPATCH_DEPOT_List_Select", Database_Connection.ConnectionString);
                da.SelectCommand.Parameters.AddWithValue("@Enabled", Enabled);

                da.SelectCommand.Parameters.AddWithValue("@DateFrom", DateFrom.Date);
                da.SelectCommand.Parameters.AddWithValue("@DateTo", DateTo.Date.AddDays(1).AddSeconds(-1));

                da.SelectCommand.Parameters.AddWithValue("@EncryptionKey", Encryption.Key_Customers);

                // AllwaysInclude is sent whenever it has a value, Guid.Empty included, unlike the
                // Guid.Empty-filtered parameters elsewhere in this class.
                if (AllwaysInclude.HasValue)
                { da.SelectCommand.Parameters.AddWithValue("@AllwaysInclude", AllwaysInclude.Value); }

                da.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                da.SelectCommand.CommandType = CommandType.StoredProcedure;

                da.Fill(dt);
            }
            catch (Exception ex)
            {
                throw new Exception(String.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "Reporting.Customer_Despatch_List"));
            }

            return dt;
        }

        /// <summary>
        /// Customer and Depot are both optional filters on a date range. Each is added only when it
        /// holds a non-empty Guid.
        /// </summary>
        public static DataTable Despatch_Depot_Pallet_List(DateTime FromDate, DateTime ToDate, Guid? Customer, Guid? Depot)
        {
            DataTable dt = new DataTable("DespatchDepotPallet");

            try
            {
                SqlDataAdapter da = new SqlDataAdapter("rppsp_REPORTING_DESPATCH_DEPOT_PALLET_Select", Database_Connection.ConnectionString);

                da.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                da.SelectCommand.CommandType = CommandType.StoredProcedure;

                da.SelectCommand.Parameters.AddWithValue("@DateFrom", FromDate.Date);
                da.SelectCommand.Parameters.AddWithValue("@DateTo", ToDate.Date.AddDays(1).AddSeconds(-1));

                if (Customer != null && Customer != Guid.Empty)
                { da.SelectCommand.Parameters.AddWithValue("@Customer", Customer); }

                if (Depot != null && Depot != Guid.Empty)
                { da.SelectCommand.Parameters.AddWithValue("@Depot", Depot); }

                da.Fill(dt);
            }
            catch (Exception ex)
            { throw new Exception(String.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "Reporting.Despatch_Depot_Pallet_List")); }

            return dt;
        }
    }
}
