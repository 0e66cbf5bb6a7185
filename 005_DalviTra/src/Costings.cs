/*
 * Reads and stores costing data through stored procedures. The static readers fetch produced
 * pallets, packaging, tray hire, raw material, labour and factory attendance, either for a date
 * range or for a plus-delimited pallet list. The report readers fetch production and consignment
 * cost reports, with optional filters. Each reader builds a SqlDataAdapter with the shared
 * connection settings and global timeout, fills a named DataTable, and rethrows any failure with
 * the method name added to the message. Calculate_Lunch sums one person's line-allocation and
 * clocking minutes for a day, uses WorkingMinutes to work out the lunch to deduct, spreads it over
 * those records and saves each one. Save writes one insert per costings row over a single open
 * connection.
 */
using Common_Tasks;
using DalviTra;
using System;
using System.Data;
using System.Data.SqlClient;
using System.Windows.Forms;

namespace DalviTra
{
    /// <summary>
    /// Adds database-backed retrieval, lunch spreading, saving and reporting for costings on top of
    /// the DalviTra_Portable.Costings base type.
    /// </summary>
    public class Costings : DalviTra_Portable.Costings
    {
        #region DataTable Retrieval

        /// <summary>
        /// Retrieves the pallets produced within the fiven time period.
        /// </summary>
        /// <param name="DateFrom">From Date</param>
        /// <param name="DateTo">To Date</param>
        /// <returns>DataTable</returns>
        public static DataTable GetProducedPallets(DateTime DateFrom, DateTime DateTo)
        {
            // Any failure, including a connection or timeout error raised by Fill, is rethrown as
            // a plain Exception whose message ends with the method name on its own line; the
            // original exception is kept as InnerException.
            try
            {
                // The adapter gets a connection string rather than an open connection, so Fill
                // opens and closes its own connection for this one call.
                SqlDataAdapter sda = new SqlDataAdapter("rppsp_COSTINGS_Production_PALLETS_Select", Database_Connection.ConnectionString);
                sda.SelectCommand.Parameters.AddWithValue("@DateFrom", DateFrom);
                sda.SelectCommand.Parameters.AddWithValue("@DateTo", DateTo);
                sda.SelectCommand.CommandType = CommandType.StoredProcedure;
                sda.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout; // 10 minutes

                DataTable dt = new DataTable("dtProducedPallets");
                sda.Fill(dt);

                return dt;
            }
            catch (Exception ex)
            {
                throw new Exception(String.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "Costings.GetProducedPallets"), ex);
            }
        }

        /// <summary>
        /// Retrieves those records that have been created by the direct pallet creation proejct.
        /// </summary>
        /// <param name="DateFrom">DateTime</param>
        /// <param name="DateTo">DateTime</param>
        /// <returns>DataTable</returns>
        public static DataTable GetDirectPallets(DateTime DateFrom, DateTime DateTo)
        {
            try
            {
                SqlDataAdapter sda = new SqlDataAdapter("", Database_Connection.ConnectionString);
                sda.SelectCommand.Parameters.AddWithValue("@DateFrom", DateFrom);
                sda.SelectCommand.Parameters.AddWithValue("@DateTo", DateTo);
                sda.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout; // 10 minutes

                DataTable dt = new DataTable("dtDirectPallets");
                sda.Fill(dt);

                return dt;
            }
            catch (Exception ex)
            {
                throw new Exception(String.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "Costings.GetDirectPallets"), ex);
            }
        }

        /// <summary>
        /// Retrieves the packaging cost for the given pallet.
        /// </summary>
        /// <param name="Pallets">A combination of Pallet, PalletStart, PalletEnd delimited by a `plus` symbol that identifies each pallet.</param>
        /// <returns>DataTable</returns>
        public static DataTable GetPackaging(string Pallets)
        {
            try
            {
                SqlDataAdapter sda = new SqlDataAdapter("rppsp_COSTINGS_PACKAGING_PALLETS_Select", Database_Connection.ConnectionString);
                // The whole plus-delimited pallet list goes to the procedure as a single string
                // parameter; nothing is split or checked on this side.
                sda.SelectCommand.Parameters.AddWithValue("@Pallets", Pallets);
                sda.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout; // 10 minutes
                sda.SelectCommand.CommandType = CommandType.StoredProcedure;

                DataTable dt = new DataTable("dtProducedPalletPackaging");
                sda.Fill(dt);

                return dt;
            }
            catch (Exception ex)
            {
                throw new Exception(String.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "Costings.GetPackaging"), ex);
            }
        }

        /// <summary>
        /// Retrieves the tracy hire cost for the given pallet.
        /// </summary>
        /// <param name="Pallets">A combination of Pallet, PalletStart, PalletEnd delimited by a `plus` symbol that identifies each pallet.</param>
        /// <returns>DataTable</returns>
        public static DataTable GetTrayHireCosts(string Pallets)
        {
            try
            {
                SqlDataAdapter sda = new SqlDataAdapter("rppsp_COSTINGS_TRAYHIRE_PALLETS_Select", Database_Connection.ConnectionString);
                // Takes the same plus-delimited pallet string as GetPackaging, passed through
                // unchanged.
                sda.SelectCommand.Parameters.AddWithValue("@Pallets", Pallets);
                sda.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout; // 10 minutes
                sda.SelectCommand.CommandType = CommandType.StoredProcedure;

                DataTable dt = new DataTable("dtTrayHireCosts");
                sda.Fill(dt);

                return dt;
            }
            catch (Exception ex)
            {
                throw new Exception(String.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "Costings.GetTrayHireCosts"), ex);
            }
        }

        /// <summary>
        /// Retrieves the raw material cost for the given pallet.
        /// </summary>
        /// <param name="Pallets">A combination of Pallet, PalletStart, PalletEnd delimited by a `plus` symbol that identifies each pallet.</param>
        /// <returns>DataTable</returns>
        public static DataTable GetRawMaterialCosts(string Pallets)
        {
            try
            {
                SqlDataAdapter sda = new SqlDataAdapter("rppsp_COSTINGS_CONSIGNMENT_PALLETS_Select", Database_Connection.ConnectionString);
                // Same pallet string format as GetPackaging and GetTrayHireCosts.
                sda.SelectCommand.Parameters.AddWithValue("@Pallets", Pallets);
                sda.SelectCommand.CommandType = CommandType.StoredProcedure;
                sda.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout; // 10 minutes

                DataTable dt = new DataTable("dtRawMaterialCosts");
                sda.Fill(dt);

                return dt;
            }
            catch (Exception ex)
            {
                throw new Exception(String.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "Costings.GetRawMaterialCosts"), ex);
            }
        }

        /// <summary>
        /// Retrieves the direct labour costs.
        /// </summary>
        /// <param name="DateFrom">From Date</param>
        /// <param name="DateTo">To Date</param>
        /// <returns>DataTable</returns>
        public static DataTable GetDirectLabourCosts(DateTime DateFrom, DateTime DateTo)
        {
            try
            {
                // Only the requested range is sent, unlike GetIndirectLabourCosts, which also
                // sends the week around DateFrom.
                SqlDataAdapter sda = new SqlDataAdapter("rppsp_COSTINGS_LABOUR_DIRECT_Select", Database_Connection.ConnectionString);
                sda.SelectCommand.Parameters.AddWithValue("@DateFrom", DateFrom);
                sda.SelectCommand.Parameters.AddWithValue("@DateTo", DateTo);
                sda.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout; // 10 minutes
                sda.SelectCommand.CommandType = CommandType.StoredProcedure;

                DataTable dt = new DataTable("dtDirectLabourCosts");
                sda.Fill(dt);

                return dt;
            }
            catch (Exception ex)
            {
                throw new Exception(String.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "Costings.GetDirectLabourCosts"), ex);
            }
        }

        /// <summary>
        /// Retrieves the indirect labour costs.
        /// </summary>
        /// <param name="DateFrom">From Date</param>
        /// <param name="DateTo">To Date</param>
        /// <returns>DataTable</returns>
        public static DataTable GetIndirectLabourCosts(DateTime DateFrom, DateTime DateTo)
        {
            try
            {
                // Sends the requested range plus the whole week containing DateFrom, with the week
                // start taken from the Labour_FirstDayOfWeek setting.
                SqlDataAdapter sda = new SqlDataAdapter("rppsp_COSTINGS_LABOUR_INDIRECT_Select", Database_Connection.ConnectionString);
                sda.SelectCommand.Parameters.AddWithValue("@DateFrom", DateFrom);
                sda.SelectCommand.Parameters.AddWithValue("@DateTo", DateTo);

                // The setting must name a DayOfWeek member, such as Monday, for TryParse to accept
                // it; the overload used here is case-sensitive.
                string Day = Settings.Setting("Labour_FirstDayOfWeek");
                DayOfWeek DayValue = DayOfWeek.Monday;
                Enum.TryParse(Day, out DayValue);

                // Steps back from DateFrom's date to the configured first weekday. DateFrom on a
                // Wednesday (3) with Monday (1) gives -(3 - 1) = -2 days, the Monday before.
                DateTime WeekStart = DateFrom.Date.AddDays(-((int)DateFrom.DayOfWeek - (int)DayValue));
                // When the first weekday's number is above DateFrom's, the offset is positive and
                // lands in the next week. Wednesday (3) with Saturday (6) gives +3 days, so going
                // back 7 gives the Saturday before.
                if (WeekStart > DateFrom)
                {
                    WeekStart = WeekStart.AddDays(-7);
                }
                // The week runs from WeekStart at midnight to one second before the next week
                // begins, for example Monday 00:00:00 to Sunday 23:59:59.
                DateTime WeekEnd = WeekStart.AddDays(7).AddSeconds(-1);

                // Only DateFrom decides which week is sent; DateTo may fall outside it.
                sda.SelectCommand.Parameters.AddWithValue("@WeekStart", WeekStart);
                sda.SelectCommand.Parameters.AddWithValue("@WeekEnd", WeekEnd);
                sda.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout; // 10 minutes
                sda.SelectCommand.CommandType = CommandType.StoredProcedure;

                DataTable dt = new DataTable("dtIndirectLabourCosts");
                sda.Fill(dt);

                return dt;
            }
            catch (Exception ex)
            {
                throw new Exception(String.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "Costings.GetIndirectLabourCosts"), ex);
            }
        }

        /// <summary>
        /// Calculate the lunch minutes worked for the given date.
        /// </summary>
        /// <param name="Person">Person</param>
        /// <param name="DateToCalculate">DateTime</param>
        public static void Calculate_Lunch(Person Person, DateTime DateToCalculate, User CurrentUser)
        {
            // Lunch is worked out first for line allocations and then for clockings of the same
            // day. The clocking pass only gets the part of the lunch break not already given to
            // line allocations.
            try
            {
                // -- Check setting to see if lunch has to be calculated
                bool Calculate;
                // A missing or unparsable setting parses to false, so the method then changes and
                // saves nothing.
                bool.TryParse(Settings.Setting("DeductCostingLunchBreak"), out Calculate);
                if (Calculate == true)
                {
                    // The day runs from midnight to 23:59:59 of DateToCalculate, so the time part
                    // of the argument has no effect.
                    DateTime DateFrom = DateToCalculate.Date;
                    DateTime DateTo = DateToCalculate.Date.AddDays(1).AddSeconds(-1);
                    int LunchBreakMinutes;
                    // Unparsable break or threshold settings count as zero. With a zero break,
                    // WorkingMinutes returns the full minutes, so no lunch is deducted.
                    if (!int.TryParse(Settings.Setting("LunchBreakMinutes"), out LunchBreakMinutes)) { LunchBreakMinutes = 0; }
                    int MinutesWorkedBeforeLunch;
                    if (!int.TryParse(Settings.Setting("MinutesWorkedBeforeLunch"), out MinutesWorkedBeforeLunch)) { MinutesWorkedBeforeLunch = 0; }

                    // -- 1) Calculate Lunch on Line Allocations
                    double TotalMinutes_LineAllocations = 0;
                    // Lists this person's line allocations that fall on the chosen day.
                    DataTable dtLineAllocations = Production_Line_Person_Allocations.List(null, Person.ID, DateFrom, DateTo);
                    // The scratch column keeps each row's duration so that step b can take
                    // proportional shares from it.
                    dtLineAllocations.Columns.Add("_TotalMinutes", typeof(int));
                    foreach (DataRow dr in dtLineAllocations.Rows)
                    {
                        // -- Default
                        if (dr["End"] == DBNull.Value) { dr["End"] = DateTime.Now; }

                        // Start and End are turned into strings and parsed back, so they must
                        // round-trip under the current culture. An allocation with no End counts
                        // up to the current time, and that default is set only on the in-memory
                        // row.
                        TimeSpan TS = (DateTime.Parse(dr["End"].ToString()) - DateTime.Parse(dr["Start"].ToString()));
                        double Minutes = TS.TotalMinutes;
                        // The double goes into an int column, so the stored per-row value loses
                        // its fraction while the running total keeps it.
                        dr["_TotalMinutes"] = Minutes;
                        TotalMinutes_LineAllocations += Minutes;
                    }

                    // -- 2) Calculate Lunch on Clocking
                    double TotalMinutes_Clocking = 0;
                    DataTable dtClocking = Time_of_Attendance_Clocking.List(Person, DateFrom, DateTo);
                    dtClocking.Columns.Add("_TotalMinutes", typeof(int));
                    foreach (DataRow dr in dtClocking.Rows)
                    {
                        // -- Default
                        if (dr["Clocked Out"] == DBNull.Value) { dr["Clocked Out"] = DateTime.Now; }

                        // Clockings are measured the same way; one with no Clocked Out time counts
                        // up to now, set only in memory.
                        TimeSpan TS = (DateTime.Parse(dr["Clocked Out"].ToString()) - DateTime.Parse(dr["Clocked In"].ToString()));
                        double Minutes = TS.TotalMinutes;
                        dr["_TotalMinutes"] = Minutes;
                        TotalMinutes_Clocking += Minutes;
                    }

                    // -- 3) Caluclate Lunch Allocations

                    // -- a) Minutes Worked
                    int WorkingMin = WorkingMinutes((int)TotalMinutes_LineAllocations, MinutesWorkedBeforeLunch, LunchBreakMinutes);
                    // Lunch is the gap between the line total and WorkingMinutes, floored. A total
                    // of 480.6 minutes with a 300-minute threshold and a 30-minute break gives
                    // WorkingMinutes(480) = 450 and lunch floor(30.6) = 30. A 200-minute day stays
                    // under the threshold and gets 0.
                    decimal LunchMinutes = Math.Round(Math.Floor((Decimal)TotalMinutes_LineAllocations - WorkingMin), 0);
                    // A negative break setting makes WorkingMinutes exceed the total; this clamp
                    // turns the resulting negative gap into no lunch.
                    if (LunchMinutes < 0) { LunchMinutes = 0; }
                    bool HasLunchMinutes = LunchMinutes > 0;

                    // -- b) Apply minutes to line allocations
                    int CurrentLunch = 0;
                    // Each allocation gets lunch in proportion to its duration. With 30 lunch
                    // minutes over allocations of 300 and 180 minutes, the shares are 300/480 × 30
                    // = 18.75, rounded to 19, and 180/480 × 30 = 11.25, rounded to 11. The rounded
                    // shares add up in CurrentLunch.
                    foreach (DataRow dr in dtLineAllocations.Rows)
                    {
                        // An object is built from each row's ID, and every allocation of the day
                        // is saved, including those set to zero lunch.
                        Production_Line_Person_Allocations LineAllocation = new Production_Line_Person_Allocations(new Guid(dr["ID"].ToString()));
                        if (HasLunchMinutes)
                        {
                            // With non-negative settings, a positive lunch means the total is
                            // positive, so this divisor is not zero.
                            decimal PercentToApply = ((int)dr["_TotalMinutes"] / (Decimal)TotalMinutes_LineAllocations);
                            LineAllocation.LunchMinutes = (int)Math.Round(LunchMinutes * PercentToApply, 0);
                            CurrentLunch += LineAllocation.LunchMinutes;
                        }
                        else
                        {
                            // Overwrites any lunch value the allocation already held when none is
                            // due now.
                            LineAllocation.LunchMinutes = 0;
                        }
                        LineAllocation.Action = DalviTra_Portable.Production_Line_Person_Allocations.ModeType.None;
                        // Allocations are saved one by one inside this loop, before any clocking
                        // is loaded or changed.
                        LineAllocation.Save(CurrentUser, LineAllocation);
                    }
                    // c) Apply minutes to clocking
                    WorkingMin = WorkingMinutes((int)TotalMinutes_Clocking, MinutesWorkedBeforeLunch, (LunchBreakMinutes - CurrentLunch));
                    // The clocking pass uses the break left after line allocations. With a
                    // 30-minute break and 10 minutes already given to lines, clockings of 500
                    // minutes with a 300-minute threshold give WorkingMinutes(500, 300, 20) = 480
                    // and lunch 20. Here the gap is rounded, not floored as in step a.
                    LunchMinutes = Math.Round((Decimal)TotalMinutes_Clocking - WorkingMin, 0);
                    if (LunchMinutes < 0) { LunchMinutes = 0; }
                    HasLunchMinutes = LunchMinutes > 0;

                    // Rows are visited longest first. Each share depends only on that row's
                    // duration and the total, so the order changes only the sequence of saves.
                    foreach (DataRow dr in dtClocking.Select(string.Empty, "[_TotalMinutes] DESC"))
                    {
                        Time_of_Attendance_Clocking Clock = new Time_of_Attendance_Clocking(new Guid(dr["ID"].ToString()));
                        if (HasLunchMinutes)
                        {
                            // Rounding each share can make the shares add up to a different figure
                            // than LunchMinutes: 10 minutes over three 100-minute clockings gives
                            // 3 each, 9 in all.
                            decimal PercentToApply = ((int)dr["_TotalMinutes"] / (Decimal)TotalMinutes_Clocking);
                            Clock.LunchMinutes = (int)Math.Round(LunchMinutes * PercentToApply, 0);
                            CurrentLunch += Clock.LunchMinutes;
                        }
                        else
                        {
                            Clock.LunchMinutes = 0;
                        }
                        Clock.Save(CurrentUser, true);
                    }
                }
            }
            catch (Exception ex)
            {
                throw new Exception(String.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "Costings.Calculate_Lunch"), ex);
            }
        }

        /// <summary>
        /// Get the DataTable of all people that worked within the date range
        /// </summary>
        /// <param name="dateFrom">DateTime</param>
        /// <param name="dateTo">DateTime</param>
        /// <returns>DataTable</returns>
        public static DataTable GetPeopleWorkedOnDate(DateTime dateFrom, DateTime dateTo)
        {
            try
            {
                // Uses the range exactly as passed; it has no settings or week logic of its own.
                SqlDataAdapter sda = new SqlDataAdapter("rppsp_COSTINGS_PeopleInFactory_List", Database_Connection.ConnectionString);
                sda.SelectCommand.Parameters.AddWithValue("@DateFrom", dateFrom);
                sda.SelectCommand.Parameters.AddWithValue("@DateTo", dateTo);
                sda.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout; // 10 minutes
                sda.SelectCommand.CommandType = CommandType.StoredProcedure;

                DataTable dt = new DataTable("dtPeopleWorkedOnDate");
                sda.Fill(dt);

                return dt;
            }
            catch (Exception ex)
            {
                throw new Exception(String.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "Costings.GetPeopleWorkedOnDate"), ex);
            }
        }

        /// <summary>
        /// Working minutes is calculated as Minutes if this is less than or equal to 'MinutesWorkedBeforeLunch', or Minutes - 'Minutes deducted on lunch',
        /// if 'Minutes deducted on lunch' results in a time sooner than 'MinutesWorkedBeforeLunch', then 'MinutesWorkedBeforeLunch' is returned.
        /// </summary>
        /// <param name="Minutes">int</param>
        /// <param name="MinutesWorkedBeforeLunch">int</param>
        /// <param name="LunchBreakMinutes">int</param>
        /// <returns>int</returns>
        protected static int WorkingMinutes(int Minutes, int MinutesWorkedBeforeLunch, int LunchBreakMinutes)
        {
            try
            {
                int M = Minutes;
                int Result;
                // Three cases, with a 300-minute threshold and a 30-minute break: 200 minutes is
                // at or below the threshold and is returned unchanged; 480 gives 480 - 30 = 450;
                // 310 gives 280, below the threshold, so 300 is returned and the caller's lunch is
                // only 10.
                if (M > MinutesWorkedBeforeLunch)
                {
                    Result = (M - LunchBreakMinutes);
                    // Once the threshold is passed, this clamp stops the lunch deduction from
                    // pushing working time below MinutesWorkedBeforeLunch.
                    if (Result < MinutesWorkedBeforeLunch)
                    {
                        Result = MinutesWorkedBeforeLunch;
                    }
                }
                else
                {
                    Result = M;
                }
                return Result;
            }
            catch (Exception ex)
            {
                throw new Exception(String.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "Costings.WorkingMinutes"), ex);
            }
        }

        #endregion DataTable Retrieval

        #region Save

        /// <summary>
        /// Saves details of the costings.
        /// </summary>
        /// <param name="CurrentUser">User</param>
        /// <param name="dtCostings">DataTable</param>
        public void Save(User CurrentUser, DataTable dtCostings)
        {
            SqlCommand Command = null;
            // One connection is opened once and shared by a new command for each row. No
            // transaction is used, so rows inserted before a failure stay inserted.
            SqlConnection Connection = new SqlConnection(Database_Connection.ConnectionString);
            try
            {
                if (Connection.State != ConnectionState.Open) { Connection.Open(); }

                // An empty table inserts nothing, but the connection is still opened and then
                // closed in finally.
                foreach (DataRow dr in dtCostings.Rows)
                {
                    Command = new SqlCommand("rppsp_COSTINGS_Detail_Insert", Connection);

                    // Row values go straight into parameters, so dtCostings must have every column
                    // named here, or the row indexer throws.
                    Command.Parameters.AddWithValue("@Pallet", dr["Pallet"]);
                    Command.Parameters.AddWithValue("@PalletEnd", dr["PalletEnd"]);
                    Command.Parameters.AddWithValue("@PalletQuantity", dr["PalletQuantity"]);

                    Command.Parameters.AddWithValue("@PalletDuration_Minutes", dr["PalletDuration_Minutes"]);
                    Command.Parameters.AddWithValue("@PalletDuration_PercentOfLine", dr["PalletDuration_PercentOfLine"]);
                    Command.Parameters.AddWithValue("@ProductionOrder_Minutes", dr["ProductionOrder_Minutes"]);
                    Command.Parameters.AddWithValue("@ProductionLine_Minutes", dr["ProductionLine_Minutes"]);

                    Command.Parameters.AddWithValue("@RawMaterial", dr["RawMaterial"]);
                    Command.Parameters.AddWithValue("@Transport", dr["Transport"]);
                    Command.Parameters.AddWithValue("@Overhead", dr["Overhead"]);
                    Command.Parameters.AddWithValue("@DirectLabour", dr["DirectLabour"]);
                    Command.Parameters.AddWithValue("@IndirectLabour", dr["IndirectLabour"]);
                    Command.Parameters.AddWithValue("@Packaging", dr["Packaging"]);
                    Command.Parameters.AddWithValue("@TrayHire", dr["TrayHire"]);
                    Command.Parameters.AddWithValue("@Sales", dr["Sales"]);
                    Command.Parameters.AddWithValue("@Employee_On_Cost", dr["Employee_On_Cost"]);
                    Command.Parameters.AddWithValue("@Operating_Costs", dr["Operating_Costs"]);
                    Command.Parameters.AddWithValue("@Total_Costs", dr["Total_Costs"]);
                    // Profit is worked out here rather than read from the row: Sales 1200 and
                    // Total_Costs 950 give 250. Both columns must hold boxed decimals, because a
                    // DBNull or a double makes the unboxing cast throw.
                    Command.Parameters.AddWithValue("@Profit", ((Decimal)dr["Sales"]) - ((Decimal)dr["Total_Costs"]));

                    Command.Parameters.AddWithValue("@LastUpdatedBy", CurrentUser.ID);

                    // A pallet with no PalletStart is stored with PalletEnd as its start, so the
                    // row records the same value for both.
                    if (dr["PalletStart"] == DBNull.Value)
                    {
                        Command.Parameters.AddWithValue("@PalletStart", dr["PalletEnd"]);
                    }
                    else
                    {
                        Command.Parameters.AddWithValue("@PalletStart", dr["PalletStart"]);
                    }

                    // A missing production order or line reaches the procedure as a database null.
                    if (dr["ProductionOrder"] == DBNull.Value)
                    {
                        Command.Parameters.AddWithValue("@ProductionOrder", DBNull.Value);
                    }
                    else
                    {
                        Command.Parameters.AddWithValue("@ProductionOrder", dr["ProductionOrder"]);
                    }

                    if (dr["ProductionLine"] == DBNull.Value)
                    {
                        Command.Parameters.AddWithValue("@ProductionLine", DBNull.Value);
                    }
                    else
                    {
                        Command.Parameters.AddWithValue("@ProductionLine", dr["ProductionLine"]);
                    }

                    Command.CommandType = CommandType.StoredProcedure;
                    Command.CommandTimeout = Database_Connection.GlobalTimeout;

                    // Each insert runs before the next row's command is built.
                    Command.ExecuteNonQuery();
                }
            }
            catch (Exception ex)
            {
                throw new Exception(String.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "Labour.SaveLabourData"), ex);
            }
            finally
            {
                // Runs after success and failure alike, so the shared connection is not left open
                // when an insert throws.
                if (Connection.State == ConnectionState.Open) { Connection.Close(); }
            }
        }

        #endregion Save

        #region Reporting

        #region Production

        /// <summary>
        /// Retrieves the detailed production cost trends report
        /// </summary>
        /// <param name="DateFrom">DateTime</param>
        /// <param name="DateTo">DateTime</param>
        /// <param name="ProductGroup">Guid (Optional)</param>
        /// <param name="ProductionLine">Guid (Optional)</param>
        /// <param name="Variety">Guid (Optional)</param>
        /// <param name="Customer">Guid (Optional)</param>
        /// <returns>DataTable</returns>
        public static DataTable ProductionCostingReport_Detailed(DateTime DateFrom, DateTime DateTo, Guid? ProductGroup = null, Guid? ProductionLine = null, Guid? Variety = null, Guid? Customer = null)
        {
            DataTable ret = new DataTable("dtProductionCost");

            try
            {
                // Uses Database_Connection.SQLConnection here, where the costing readers above use
                // ConnectionString.
                SqlDataAdapter sda = new SqlDataAdapter("rppsp_REPORTING_COSTINGS_Production_Detailed", Database_Connection.SQLConnection);
                sda.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                sda.SelectCommand.CommandType = CommandType.StoredProcedure;
                sda.SelectCommand.Parameters.AddWithValue("@DateFrom", DateFrom);
                sda.SelectCommand.Parameters.AddWithValue("@DateTo", DateTo);

                // Each filter is sent only when it has a value other than Guid.Empty. A null or
                // empty Guid leaves that parameter off the call entirely rather than sending a
                // null.
                if (ProductGroup.HasValue && ProductGroup.Value != Guid.Empty)
                {
                    sda.SelectCommand.Parameters.AddWithValue("@ProductGroup", ProductGroup.Value);
                }
                if (ProductionLine.HasValue && ProductionLine.Value != Guid.Empty)
                {
                    sda.SelectCommand.Parameters.AddWithValue("@ProductionLine", ProductionLine.Value);
                }
                if (Variety.HasValue && Variety.Value != Guid.Empty)
                {
                    sda.SelectCommand.Parameters.AddWithValue("@Variety", Variety.Value);
                }
                if (Customer.HasValue && Customer.Value != Guid.Empty)
                {
                    sda.SelectCommand.Parameters.AddWithValue("@Customer", Customer.Value);
                }

                // The table is created before the try, so on success it is returned after Fill,
                // and on failure the method throws instead.
                sda.Fill(ret);
            }
            catch (Exception ex)
            {
                throw new Exception(String.Format("{0} | {1}", ex.Message, "DalviTra.Costings.ProductionCostingReport_Detailed"), ex);
            }

            return ret;
        }


        /// <summary>
        /// Retrieves the summary production cost trends report
        /// </summary>
        /// <param name="DateFrom">DateTime</param>
        /// <param name="DateTo">DateTime</param>
        /// <param name="ProductGroup">Guid (Optional)</param>
        /// <param name="ProductionLine">Guid (Optional)</param>
        /// <param name="Variety">Guid (Optional)</param>
        /// <param name="Customer">Guid (Optional)</param>
        /// <returns>DataTable</returns>
        public static DataTable ProductionCostingReport_Summary(DateTime DateFrom, DateTime DateTo, Guid? ProductGroup = null, Guid? ProductionLine = null, Guid? Variety = null, Guid? Customer = null)
        {
            DataTable ret = new DataTable("dtProductionCost");

            try
            {
                // Takes the same inputs and filter rules as the detailed production report,
                // against the summary procedure.
                SqlDataAdapter sda = new SqlDataAdapter("rppsp_REPORTING_COSTINGS_Production_Summary", Database_Connection.SQLConnection);
                sda.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                sda.SelectCommand.CommandType = CommandType.StoredProcedure;
                sda.SelectCommand.Parameters.AddWithValue("@DateFrom", DateFrom);
                sda.SelectCommand.Parameters.AddWithValue("@DateTo", DateTo);

                if (ProductGroup.HasValue && ProductGroup.Value != Guid.Empty)
                {
                    sda.SelectCommand.Parameters.AddWithValue("@ProductGroup", ProductGroup.Value);
                }
                if (ProductionLine.HasValue && ProductionLine.Value != Guid.Empty)
                {
                    sda.SelectCommand.Parameters.AddWithValue("@ProductionLine", ProductionLine.Value);
                }
                if (Variety.HasValue && Variety.Value != Guid.Empty)
                {
                    sda.SelectCommand.Parameters.AddWithValue("@Variety", Variety.Value);
                }
                if (Customer.HasValue && Customer.Value != Guid.Empty)
                {
                    sda.SelectCommand.Parameters.AddWithValue("@Customer", Customer.Value);
                }

                sda.Fill(ret);
            }
            catch (Exception ex)
            {
                throw new Exception(String.Format("{0} | {1}", ex.Message, "DalviTra.Costings.ProductionCostingReport_Detailed"), ex);
            }

            return ret;
        }

        #endregion Production

        #region Consignment

        /// <summary>
        /// Retrieves the detailed consignment cost trends report.
        /// </summary>
        /// <param name="DateFrom">DateTime</param>
        /// <param name="DateTo">DateTime</param>
        /// <param name="ProductGroup">Guid (Optional)</param>
        /// <param name="ProductionLine">Guid (Optional)</param>
        /// <param name="Variety">Guid (Optional)</param>
        /// <param name="Customer">Guid (Optional)</param>
        /// <param name="Consignment">Guid (Optional)</param>
        /// <param name="Plot">Guid (Optional)</param>
        /// <returns>DataTable</returns>
        public static DataTable ProductionCostingReport__Consignment_Detailed(DateTime DateFrom, DateTime DateTo, Guid? ProductGroup = null, Guid? ProductionLine = null, Guid? Variety = null, Guid? Customer = null, Guid? Consignment = null, Guid? Plot = null)
        {
            DataTable ret = new DataTable("dtProductionCost");

            try
            {
                // Adds consignment and plot to the production report filters.
                SqlDataAdapter sda = new SqlDataAdapter("rppsp_REPORTING_COSTINGS_Consignment_Detailed", Database_Connection.SQLConnection);
                sda.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                sda.SelectCommand.CommandType = CommandType.StoredProcedure;
                sda.SelectCommand.Parameters.AddWithValue("@DateFrom", DateFrom);
                sda.SelectCommand.Parameters.AddWithValue("@DateTo", DateTo);

                if (ProductGroup.HasValue && ProductGroup.Value != Guid.Empty)
                {
                    sda.SelectCommand.Parameters.AddWithValue("@ProductGroup", ProductGroup.Value);
                }
                if (ProductionLine.HasValue && ProductionLine.Value != Guid.Empty)
                {
                    sda.SelectCommand.Parameters.AddWithValue("@ProductionLine", ProductionLine.Value);
                }
                if (Variety.HasValue && Variety.Value != Guid.Empty)
                {
                    sda.SelectCommand.Parameters.AddWithValue("@Variety", Variety.Value);
                }
                if (Customer.HasValue && Customer.Value != Guid.Empty)
                {
                    sda.SelectCommand.Parameters.AddWithValue("@Customer", Customer.Value);
                }
                // Consignment and plot follow the same rule as the other filters: they are sent
                // only when set and not Guid.Empty.
                if (Consignment.HasValue && Consignment.Value != Guid.Empty)
                {
                    sda.SelectCommand.Parameters.AddWithValue("@Consignment", Consignment.Value);
                }
                if (Plot.HasValue && Plot.Value != Guid.Empty)
                {
                    sda.SelectCommand.Parameters.AddWithValue("@Plot", Plot.Value);
                }

                sda.Fill(ret);
            }
            catch (Exception ex)
            {
                throw new Exception(String.Format("{0} | {1}", ex.Message, "DalviTra.Costings.ProductionCostingReport__Consignment_Detailed"), ex);
            }

            return ret;
        }

        /// <summary>
        /// Retrieves the summary consignment cost trends report.
        /// </summary>
        /// <param name="DateFrom">DateTime</param>
        /// <param name="DateTo">DateTime</param>
        /// <param name="ProductGroup">Guid (Optional)</param>
        /// <param name="ProductionLine">Guid (Optional)</param>
        /// <param name="Variety">Guid (Optional)</param>
        /// <param name="Customer">Guid (Optional)</param>
        /// <param name="Consignment">Guid (Optional)</param>
        /// <param name="Plot">Guid (Optional)</param>
        /// <returns>DataTable</returns>
        public static DataTable ProductionCostingReport__Consignment_Summary(DateTime DateFrom, DateTime DateTo, Guid? ProductGroup = null, Guid? ProductionLine = null, Guid? Variety = null, Guid? Customer = null, Guid? Consignment = null, Guid? Plot = null)
        {
            DataTable ret = new DataTable("dtProductionCost");

            try
            {
                // Takes the same eight inputs and filter rules as the detailed consignment report.
                SqlDataAdapter sda = new SqlDataAdapter("rppsp_REPORTING_COSTINGS_Consignemnt_Summary", Database_Connection.SQLConnection);
                sda.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                sda.SelectCommand.CommandType = CommandType.StoredProcedure;
                sda.SelectCommand.Parameters.AddWithValue("@DateFrom", DateFrom);
                sda.SelectCommand.Parameters.AddWithValue("@DateTo", DateTo);

                if (ProductGroup.HasValue && ProductGroup.Value != Guid.Empty)
                {
                    sda.SelectCommand.Parameters.AddWithValue("@ProductGroup", ProductGroup.Value);
                }
                if (ProductionLine.HasValue && ProductionLine.Value != Guid.Empty)
                {
                    sda.SelectCommand.Parameters.AddWithValue("@ProductionLine", ProductionLine.Value);
                }
                if (Variety.HasValue && Variety.Value != Guid.Empty)
                {
                    sda.SelectCommand.Parameters.AddWithValue("@Variety", Variety.Value);
                }
                if (Customer.HasValue && Customer.Value != Guid.Empty)
                {
                    sda.SelectCommand.Parameters.AddWithValue("@Customer", Customer.Value);
                }
                if (Consignment.HasValue && Consignment.Value != Guid.Empty)
                {
                    sda.SelectCommand.Parameters.AddWithValue("@Consignment", Consignment.Value);
                }
                if (Plot.HasValue && Plot.Value != Guid.Empty)
                {
                    sda.SelectCommand.Parameters.AddWithValue("@Plot", Plot.Value);
                }

                sda.Fill(ret);
            }
            catch (Exception ex)
            {
                // This report's failure message uses a pipe separator and the full type name,
                // unlike the newline format of the costing readers.
                throw new Exception(String.Format("{0} | {1}", ex.Message, "DalviTra.Costings.ProductionCostingReport__Consignment_Summary"), ex);
            }

            return ret;
        }




        #endregion Consignment


        #endregion Reporting


    }
}
