/*
 * Works out labour costs for a date range, splitting each person's minutes into normal time and
 * overtime, pricing them, and optionally saving one pay row per person. LoadDataTables fills three
 * shared DataTables for direct entries, indirect entries and the people who worked. The next steps
 * then work on those tables in a fixed order: direct working minutes, then indirect working
 * minutes (which subtract the direct ones), then the overtime split and costing, then the save.
 * RunCalculations runs them in that order. The static methods at the end are separate report
 * queries that each fill a fresh DataTable from a stored procedure.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Data;
using System.Data.SqlClient;
namespace DalviTra
{
    public class Labour
    {
        /// <summary>
        /// Direct labour rows from Costings.GetDirectLabourCosts, matched to people by the Person
        /// column. LoadDataTables adds working, normal and overtime minutes, LabourCost and a
        /// computed On Cost column, and the calculation steps fill them in.
        /// </summary>
        public DataTable dtDirectLabourCosts;
        /// <summary>
        /// Indirect labour rows, extended like the direct table plus Actual Working Minutes. That
        /// column holds attended minutes less lunch, before direct and excluded-task minutes are
        /// taken off.
        /// </summary>
        public DataTable dtIndirectLabourCosts;
        /// <summary>
        /// One row per person who worked in the range, keyed by ID, with pay rates and normal
        /// hours. It drives the overtime pass and the save, and receives Normal Minutes, Overtime
        /// Minutes and the overtime rate offset.
        /// </summary>
        public DataTable dtPeopleWorkedOnDate;

        /// <summary>
        /// Set by the constructor and used by LoadDataTables and by the indirect-task saves;
        /// SaveLabourData instead stamps LastUpdatedBy with the user passed to it.
        /// </summary>
        protected User CurrentUser;
        public Labour(User CurrentUser_)
        {
            CurrentUser = CurrentUser_;
        }
        /// <summary>
        /// Both dates bound the data loaded, but only CalculationDateFrom is used as the
        /// calculation day for weekday settings, the weekly overtime window and the saved
        /// WorkedDate. With Save false the results stay only in the three tables.
        /// </summary>
        public void RunCalculations(DateTime CalculationDateFrom, DateTime CalculationDateTo, User CurrentUser, bool Save = true)
        {
            try
            {
                LoadDataTables(CalculationDateFrom, CalculationDateTo);
                CalculateDirectLabourRates();
                CalculateIndirectLabourRates();
                CalculateLabourOvertime(CalculationDateFrom, CurrentUser);

                if (Save)
                {
                    SaveLabourData(CurrentUser, CalculationDateFrom);
                }
            }
            catch (Exception ex)
            {
                // Each method in this class wraps failures the same way: the inner exception is
                // kept, and its message gets a new line plus the method name, so the message shows
                // the chain of calls.
                throw new Exception(string.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "Labour"), ex);
            }
        }
        public void LoadDataTables(DateTime CalculationDateFrom, DateTime CalculationDateTo)
        {
            try
            {
                // True only when the setting, upper-cased, equals "FALSE". In that case every
                // row's Lunch Minutes is zeroed below, so the later subtractions take nothing off.
                bool LunchNotDeducted = (Settings.Setting("DeductCostingLunchBreak", false).ToUpper() == "FALSE");
                /*
                 * Tasks can now be multi day.
                 * For every Multi day task break it up to individual task that are daily for each day they are worked on.
                 */
                Person_Time_Of_Attendance_Indirect_Tasks.BreakMultiDayTasksUp(CurrentUser, CalculationDateFrom, CalculationDateTo);
                /*
                 * Load Direct Labour Data Table
                 */
                dtDirectLabourCosts = Costings.GetDirectLabourCosts(CalculationDateFrom, CalculationDateTo);
                // New columns start as DBNull on existing rows. CalculateDirectLabourRates fills
                // Working Minutes, and CalculateDirectLabourOvertime fills the normal/overtime
                // split and LabourCost.
                dtDirectLabourCosts.Columns.Add("Working Minutes", typeof(int));
                dtDirectLabourCosts.Columns.Add("Working Minutes Normal", typeof(int));
                dtDirectLabourCosts.Columns.Add("Working Minutes Overtime", typeof(int));
                dtDirectLabourCosts.Columns.Add("LabourCost", typeof(decimal));

                if (LunchNotDeducted)
                {
                    // This must happen before CalculateDirectLabourRates reads Lunch Minutes,
                    // which RunCalculations ensures by calling LoadDataTables first.
                    foreach (DataRow drDirectLabour in dtDirectLabourCosts.Rows)
                    {
                        drDirectLabour["Lunch Minutes"] = 0;
                    }
                }



                // An expression column, so it recalculates whenever LabourCost is set later. It
                // names LabourCost, so that column has to exist before this one is added. Example:
                // LabourCost 200 and On Cost Rate 12.5 give 25; a null LabourCost counts as 0.
                DataColumn dcDTONCost = new DataColumn("On Cost", typeof(decimal));
                dcDTONCost.Expression = string.Format("ISNULL([LabourCost], 0) * ([On Cost Rate] / 100)");
                dtDirectLabourCosts.Columns.Add(dcDTONCost);

                /*
                 * Load Indirect Labour Data Table
                 */
                dtIndirectLabourCosts = Costings.GetIndirectLabourCosts(CalculationDateFrom, CalculationDateTo);
                // CalculateIndirectLabourRates fills Working Minutes and Actual Working Minutes;
                // CalculateIndirectLabourOvertime fills the rest.
                dtIndirectLabourCosts.Columns.Add("Working Minutes", typeof(int));
                dtIndirectLabourCosts.Columns.Add("Actual Working Minutes", typeof(int));
                dtIndirectLabourCosts.Columns.Add("LabourCost", typeof(decimal));
                dtIndirectLabourCosts.Columns.Add("Working Minutes Normal", typeof(int));
                dtIndirectLabourCosts.Columns.Add("Working Minutes Overtime", typeof(int));

                if (LunchNotDeducted)
                {
                    foreach (DataRow drIndirectLabour in dtIndirectLabourCosts.Rows)
                    {
                        drIndirectLabour["Lunch Minutes"] = 0;
                    }
                }


                // Same On Cost expression as the direct table, recalculated as indirect LabourCost
                // is set.
                DataColumn dcITONCost = new DataColumn("On Cost", typeof(decimal));
                dcITONCost.Expression = string.Format("ISNULL([LabourCost], 0) * ([On Cost Rate] / 100)");
                dtIndirectLabourCosts.Columns.Add(dcITONCost);

                /*
                 * Load People Data Table
                 */
                dtPeopleWorkedOnDate = Costings.GetPeopleWorkedOnDate(CalculationDateFrom, CalculationDateTo);
                // Filled by CalculateLabourOvertime and read by SaveLabourData, which casts Normal
                // and Overtime Minutes to int, so the save needs the overtime pass to have run.
                dtPeopleWorkedOnDate.Columns.Add("Normal Minutes", typeof(int));
                dtPeopleWorkedOnDate.Columns.Add("Overtime Minutes", typeof(int));
                dtPeopleWorkedOnDate.Columns.Add("Overtime Rate Offset Per Minute", typeof(decimal));
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "Labour.LoadDataTables"), ex);
            }

        }
        /// <summary>
        /// Sets each direct row's Working Minutes to its Minutes less Lunch Minutes. It does not
        /// touch the indirect or people tables.
        /// </summary>
        public void CalculateDirectLabourRates()
        {
            try
            {
                foreach (DataRow drDirectLabour in dtDirectLabourCosts.Rows)
                {
                    Int32 UnitTotalMinutes = (Int32)drDirectLabour["Minutes"];
                    Int32 WorkingMinutes = (Int32)drDirectLabour["Minutes"];

                    // Lunch is taken off only when the row has more minutes than the lunch.
                    // Example: 480 and 30 give 450, but 20 and 30 leave 20 rather than going to
                    // zero or below.
                    if (UnitTotalMinutes > (int)drDirectLabour["Lunch Minutes"])
                    {
                        WorkingMinutes = UnitTotalMinutes - (int)drDirectLabour["Lunch Minutes"];
                    }

                    drDirectLabour["Working Minutes"] = WorkingMinutes;
                }
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "Labour.CalculateDirectLabour"), ex);
            }
        }
        /// <summary>
        /// For each indirect row, works out how many attended minutes were not spent on direct work
        /// or on indirect tasks excluded from costings. It reads dtDirectLabourCosts, so it must
        /// run after that table is loaded.
        /// </summary>
        public void CalculateIndirectLabourRates()
        {
            try
            {

                foreach (DataRow drIndirectLabour in dtIndirectLabourCosts.Rows)
                {
                    Int32 UnitTotalMinutes = (Int32)drIndirectLabour["Minutes"];
                    Int32 WorkingMinutes = 0;
                    // Sums the raw direct Minutes (not Working Minutes) for the same person whose
                    // dates lie inside this row's range. When nothing matches, Compute returns
                    // DBNull, its text does not parse, and WorkingMinutes stays 0.
                    Int32.TryParse(dtDirectLabourCosts.Compute("SUM([Minutes])", string.Format("[Person] = '{0}' AND [Date From] >= '{1}' AND [Date To] <= '{2}'", drIndirectLabour["Person"], drIndirectLabour["Date From"], drIndirectLabour["Date To"])).ToString(), out WorkingMinutes);

                    // Stored before any other subtraction and without a floor at zero.
                    // CalculateLabourOvertime sums this column as the person's total minutes for
                    // the overtime test.
                    Int32 ActualWorkingMinutes = UnitTotalMinutes - (int)drIndirectLabour["Lunch Minutes"];
                    drIndirectLabour["Actual Working Minutes"] = ActualWorkingMinutes;

                    // Example: 540 attended, 30 lunch gives 510 actual; with 300 direct minutes,
                    // 210 are left for indirect costing.
                    ActualWorkingMinutes -= WorkingMinutes;

                    if (ActualWorkingMinutes < 0)
                    {
                        ActualWorkingMinutes = 0;
                    }

                    /*
                     * Find all indirect tasks for the 
                     * person and subtract them from the working minutes
                     * if the tasks are not marked to be counted
                     */
                    DataTable dtIndrectTasks = Person_Time_Of_Attendance_Indirect_Tasks.List(null, new Guid(drIndirectLabour["Person"].ToString()), (DateTime)drIndirectLabour["Date From"], (DateTime)drIndirectLabour["Date To"]);

                    // Only tasks whose Labour_Indirect_Tasks record has IncludeInCostings false
                    // are taken off. Each one is floored at zero in turn, so 210 left less a
                    // 60-minute excluded task gives 150.
                    if (dtIndrectTasks != null && dtIndrectTasks.Rows.Count > 0)
                    {
                        foreach (DataRow dr in dtIndrectTasks.Rows)
                        {
                            Labour_Indirect_Tasks liT = new Labour_Indirect_Tasks(new Guid(dr["Task"].ToString()));
                            if (!liT.IncludeInCostings)
                            {
                                Int32 InWorkingMinutes = (int)dr["Minutes"];
                                ActualWorkingMinutes -= InWorkingMinutes;
                                if (ActualWorkingMinutes < 0)
                                {
                                    ActualWorkingMinutes = 0;
                                }
                            }
                        }
                    }

                    // The minutes remaining after all deductions become this row's costable
                    // indirect minutes.
                    drIndirectLabour["Working Minutes"] = ActualWorkingMinutes;
                }
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0}{1}{2}", ex.Message
                    , Environment.NewLine, "Labour.CalculateIndirectLabourRates"), ex);
            }
        }
        /// <summary>
        /// For each person, finds an allowance of normal minutes for the day, splits their minutes
        /// into normal and overtime, and then costs their direct and indirect rows. The CurrentUser
        /// parameter is not used in this method body; the indirect task saves use the field
        /// instead.
        /// </summary>
        public void CalculateLabourOvertime(DateTime CalculationDate, User CurrentUser)
        {
            string ProcessPart = "0";

            try
            {
                // Read per weekday of CalculationDate. "TRUE" uses the remaining weekly allowance
                // based on daily hours, "FALSE" uses the daily hours alone, and any other value
                // uses the remaining weekly allowance based on weekly hours, capped at the daily
                // hours.
                string CalculateOvertimeByDay = Settings.Setting(string.Format("Costings_OvertimeByDay_{0}", CalculationDate.DayOfWeek.ToString()), false).ToUpper();
                // Passed to both costing methods; it controls whether salaried rows are costed at
                // all, for direct rows as well as indirect tasks.
                bool IncludeSalariedIndirectTasks = (Settings.Setting("Costings_IncludeSalariedInIndirectTasks", false).ToUpper() == bool.TrueString.ToUpper());

                foreach (DataRow drPerson in dtPeopleWorkedOnDate.Rows)
                {
                    decimal NormalHours = 0;
                    // The column is unboxed as int, so it must hold an int; a null or decimal
                    // value throws here.
                    decimal NormalHours_Weekly = (decimal)(int)drPerson["Normal Hours Weekly"];
                    decimal OvertimePayRate = (decimal)drPerson["Overtime Pay Rate"];
                    decimal NormalPayRate = (decimal)drPerson["Hourly Pay Rate"];

                    //if does not contain the column it was made in the metod so dont subtract the contains from it
                    if (drPerson.Table.Columns.Contains(string.Format("Normal Hours {0}", CalculationDate.DayOfWeek.ToString())))
                    {
                        // A weekday column such as "Normal Hours Monday" is used only when it
                        // exists and is above zero. Otherwise the general Normal Hours applies, so
                        // 0 on Monday falls back to Normal Hours.
                        if (Convert.ToDecimal(drPerson[string.Format("Normal Hours {0}", CalculationDate.DayOfWeek.ToString())]) > 0)
                        {
                            NormalHours = Convert.ToDecimal(drPerson[string.Format("Normal Hours {0}", CalculationDate.DayOfWeek.ToString())]);
                        }
                        else
                        {
                            NormalHours = Convert.ToDecimal(drPerson["Normal Hours"]);
                        }
                    }
                    else
                    {
                        NormalHours = Convert.ToDecimal(drPerson["Normal Hours"]);
                    }

                    // ProcessPart records the last stage reached, and the catch adds it to the
                    // message to show where a failure happened.
                    ProcessPart = "1";

                    Int32 PeopleWorkedMinutes = 0;
                    Int32 PeopleActualWorkedMinutes = 0;
                    Int32 PeopleInDirectTaskMinutes = 0;
                    Int32 PeopleDirectTaskMinutes = 0;
                    // Sums for this person across the whole range. A person with no matching rows
                    // gets DBNull, which fails to parse and leaves 0. PeopleInDirectTaskMinutes is
                    // read here but is not used further on.
                    Int32.TryParse(dtIndirectLabourCosts.Compute("SUM([Actual Working Minutes])", string.Format("[Person] = '{0}'", drPerson["ID"].ToString())).ToString(), out PeopleActualWorkedMinutes);
                    Int32.TryParse(dtIndirectLabourCosts.Compute("SUM([Working Minutes])", string.Format("[Person] = '{0}'", drPerson["ID"].ToString())).ToString(), out PeopleInDirectTaskMinutes);
                    Int32.TryParse(dtDirectLabourCosts.Compute("SUM([Working Minutes])", string.Format("[Person] = '{0}'", drPerson["ID"].ToString())).ToString(), out PeopleDirectTaskMinutes);

                    ProcessPart = "2";
                    // Only direct working minutes count toward the direct share of the allowance
                    // computed below.
                    PeopleWorkedMinutes = PeopleDirectTaskMinutes;

                    Int32 OvertimeMinutes = 0;
                    Int32 OvertimeMinutesExtra = 0;
                    ProcessPart = "3";

                    // Despite its name, OvertimeMinutes here holds the allowance of normal minutes
                    // left before overtime starts.
                    if (CalculateOvertimeByDay == "TRUE")
                    {
                        Guid GPersonID = new Guid(drPerson["ID"].ToString());
                        OvertimeMinutes = OvertimeMinutes_Week(GPersonID, CalculationDate.Date, NormalHours);
                    }
                    else if (CalculateOvertimeByDay == bool.FalseString.ToUpper())
                    {
                        // The cast applies before the multiplication, so 7.5 hours becomes 420
                        // minutes, not 450.
                        OvertimeMinutes = (int)NormalHours * 60;
                    }
                    else
                    {
                        // Example: a 40-hour week is 2400 minutes; with 2100 already worked
                        // earlier in the week, 300 remain. An 8-hour day allows 480, so the
                        // allowance is 300.
                        Guid GPersonID = new Guid(drPerson["ID"].ToString());
                        OvertimeMinutes = OvertimeMinutes_Week(GPersonID, CalculationDate.Date, NormalHours_Weekly);
                        int DayNormalHours = (int)NormalHours * 60;

                        if (DayNormalHours < OvertimeMinutes)
                        {
                            OvertimeMinutes = DayNormalHours;
                        }
                    }
                    ProcessPart = "4";
                    // Direct normal time is the smaller of the allowance and the direct minutes.
                    // Indirect rows then start from what is left of the allowance after the
                    // direct rows.
                    Int32 DirectNormalMinutes = PeopleWorkedMinutes;
                    // Example: with an allowance of 480 and 300 direct minutes, direct gets 300
                    // normal minutes and 180 are left for indirect; with 600 direct minutes,
                    // direct gets all 480 and indirect gets 0.
                    if (OvertimeMinutes < PeopleWorkedMinutes)
                    {
                        DirectNormalMinutes = OvertimeMinutes;
                    }

                    ProcessPart = "5";
                    OvertimeMinutesExtra = 0;

                    Int32 NormalTimeMinutes = PeopleActualWorkedMinutes;

                    // Example: 540 actual minutes against a 480 allowance store 480 normal and 60
                    // overtime. With 400 actual minutes, 400 are normal and 0 are overtime.
                    if (OvertimeMinutes < PeopleActualWorkedMinutes)
                    {
                        OvertimeMinutesExtra = PeopleActualWorkedMinutes - OvertimeMinutes;
                        NormalTimeMinutes = OvertimeMinutes;
                    }

                    ProcessPart = "6";
                    drPerson["Overtime Minutes"] = OvertimeMinutesExtra;
                    drPerson["Normal Minutes"] = NormalTimeMinutes;
                    // Example: overtime 30 and normal 20 per hour give 10/60, about 0.1667 per
                    // minute.
                    decimal OvertimeRateOffsetPerMinute = (OvertimePayRate - NormalPayRate) / 60;
                    drPerson["Overtime Rate Offset Per Minute"] = OvertimeRateOffsetPerMinute;

                    /*
                     * Update Indirect and Direct Labour rates for people with working minutes
                     */
                    ProcessPart = "7";
                    // Direct rows are costed before indirect rows, and indirect rows are given
                    // the normal minutes the direct rows did not use.
                    CalculateDirectLabourOvertime(drPerson, DirectNormalMinutes, IncludeSalariedIndirectTasks);
                    ProcessPart = "8";
                    // The first value is the normal time the direct rows did not use. The full
                    // allowance is passed too, so task-level splits can start again from the
                    // allowance less direct minutes.
                    CalculateIndirectLabourOvertime(drPerson, OvertimeMinutes - DirectNormalMinutes, IncludeSalariedIndirectTasks, OvertimeMinutes);
                }

                ProcessPart = "17";
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0}{1}{2}:{3}", ex.Message, Environment.NewLine, "Labour.CalculateLabourOvertime", ProcessPart), ex);
            }
        }

        /// <summary>
        /// Splits each indirect row of the person into normal and overtime minutes and sets its
        /// LabourCost. It then reprices and saves each indirect task record for that person and
        /// date range. Unlike the direct method, row cost here does not depend on PayType.
        /// </summary>
        private void CalculateIndirectLabourOvertime(DataRow drPerson, int NormalMinutes, bool IncludeSalariedIndirectTasks, Int32 MinutesBeforeOvertime)
        {
            try
            {
                foreach (DataRow drRow in dtIndirectLabourCosts.Select(string.Format("[Person] = '{0}'", drPerson["ID"].ToString())))
                {
                    // Rates are per hour in the data and divided by 60 to cost by the minute; 30
                    // per hour becomes 0.5 per minute.
                    decimal NormalTimeHourlyRate = (decimal)drRow["Hourly Rate"] / 60;
                    decimal OvertimeRateHourlyRate = (decimal)drRow["Overtime Rate"] / 60;
                    int WorkingMinutes = (int)drRow["Working Minutes"];
                    int NormalTimeMinutes = 0;
                    int OvertimeMinutes = 0;

                    // NormalMinutes is a pool that shrinks as it is used. Rows earlier in the
                    // Select order take normal time first, and later rows get overtime. Example:
                    // pool 180, rows of 120 and 100 give 120/0, then 60 normal and 40 overtime.
                    if (WorkingMinutes >= NormalMinutes)
                    {
                        NormalTimeMinutes = NormalMinutes;
                        NormalMinutes = NormalMinutes - NormalTimeMinutes;
                        WorkingMinutes = WorkingMinutes - NormalTimeMinutes;
                    }
                    else
                    {
                        NormalTimeMinutes = WorkingMinutes;
                        NormalMinutes = NormalMinutes - WorkingMinutes;
                        WorkingMinutes = WorkingMinutes - NormalTimeMinutes;
                    }
                    OvertimeMinutes = WorkingMinutes;

                    if (OvertimeMinutes < 0)
                    {
                        OvertimeMinutes = 0;
                    }

                    // Example: 60 normal at 0.5 and 40 overtime at 0.75 per minute give 30 + 30 =
                    // 60.
                    decimal CostToInvoiceOvertime = (OvertimeMinutes * OvertimeRateHourlyRate);
                    decimal CostToInvoice = (NormalTimeHourlyRate * NormalTimeMinutes) + CostToInvoiceOvertime;

                    drRow["Working Minutes Normal"] = NormalTimeMinutes;
                    drRow["Working Minutes Overtime"] = OvertimeMinutes;
                    drRow["LabourCost"] = CostToInvoice;

                    /*
                     * For People do indirect tasks and calculate their rates
                     */
                    DataTable dtIndrectTasks = Person_Time_Of_Attendance_Indirect_Tasks.List(null, new Guid(drRow["Person"].ToString()), (DateTime)drRow["Date From"], (DateTime)drRow["Date To"]);
                    // Tasks are looked up by this row's person and dates, so each indirect row
                    // reprices the tasks in its own range.
                    if (dtIndrectTasks != null && dtIndrectTasks.Rows.Count > 0)
                    {
                        Int32 PeopleDirectTaskMinutes = 0;
                        if (dtDirectLabourCosts.Rows.Count != 0)
                        {
                            Int32.TryParse(dtDirectLabourCosts.Compute("SUM([Working Minutes])", string.Format("[Person] = '{0}'", drPerson["ID"].ToString())).ToString(), out PeopleDirectTaskMinutes);
                        }
                        // Computed again for each indirect row from the full allowance less all
                        // the person's direct working minutes. It is not the pool used above and
                        // can start negative.
                        Int32 OvertimeMinutesRemaining = MinutesBeforeOvertime - PeopleDirectTaskMinutes;
                        
                        foreach (DataRow drIT in dtIndrectTasks.Rows)
                        {
                            // Each task record is loaded by ID, its minutes and pay are
                            // overwritten, and it is saved; this method writes to the database
                            // even when RunCalculations is called with Save false.
                            Person_Time_Of_Attendance_Indirect_Tasks itP = new Person_Time_Of_Attendance_Indirect_Tasks(new Guid(drIT["ID"].ToString()));
                            Int32 WorkedMinutes = (Int32)drIT["Minutes"];
                            itP.TotalMinutes = WorkedMinutes;

                            decimal IndirectNormalTimeHourlyRate = NormalTimeHourlyRate;
                            decimal IndirectOvertimeRateHourlyRate = OvertimeRateHourlyRate;

                            int IndirectNormalTimeMinutes = 0;
                            int IndirectOvertimeMinutes = 0;

                            if (drRow["PayType"].ToString().ToUpper() == "HOURLY")
                            {
                                // Example: 60 minutes left and a 90-minute task give 60 normal and
                                // 30 overtime, leaving 0. A negative remainder is floored to 0
                                // first, so the whole task becomes overtime.
                                if (WorkedMinutes >= OvertimeMinutesRemaining)
                                {
                                    if (OvertimeMinutesRemaining < 0)
                                    {
                                        OvertimeMinutesRemaining = 0;
                                    }
                                    IndirectNormalTimeMinutes = OvertimeMinutesRemaining;
                                    OvertimeMinutesRemaining = OvertimeMinutesRemaining - IndirectNormalTimeMinutes;
                                    WorkedMinutes = WorkedMinutes - IndirectNormalTimeMinutes;
                                }
                                else
                                {
                                    IndirectNormalTimeMinutes = WorkedMinutes;
                                    OvertimeMinutesRemaining = OvertimeMinutesRemaining - WorkedMinutes;
                                    WorkedMinutes = WorkedMinutes - IndirectNormalTimeMinutes;
                                }
                                IndirectOvertimeMinutes = WorkedMinutes;

                                if (IndirectOvertimeMinutes < 0)
                                {
                                    IndirectOvertimeMinutes = 0;
                                }

                                decimal IndirectCostToInvoiceOvertime = (IndirectOvertimeMinutes * IndirectOvertimeRateHourlyRate);
                                decimal IndirectCostToInvoice = (IndirectNormalTimeHourlyRate * IndirectNormalTimeMinutes);

                                // TotalPay holds normal pay only, and overtime pay is stored
                                // separately in TotalOvertimePay.
                                itP.NormalMinutes = IndirectNormalTimeMinutes;
                                itP.OvertimeMinutes = IndirectOvertimeMinutes;
                                itP.TotalPay = IndirectCostToInvoice;
                                itP.TotalOvertimePay = IndirectCostToInvoiceOvertime;
                                itP.Save(CurrentUser);
                            }
                            else if (drRow["PayType"].ToString().ToUpper() == "SALARY")
                            {
                                // Salaried task minutes are all normal time, priced on a fixed
                                // 45-hour week rather than the salary base setting used for direct
                                // rows. Example: 46800 a year is 900 a week, divided by 2700
                                // minutes is 0.3333, so 90 minutes cost 30. Other pay types are
                                // not saved.
                                if (IncludeSalariedIndirectTasks)
                                {
                                    decimal MaxWorkingMinutesPerWeek = 1;
                                    int HoursPerWeek = 45;
                                    int MinutesPerHoour = 60;
                                    MaxWorkingMinutesPerWeek = HoursPerWeek * MinutesPerHoour;
                                    decimal IndirectSalaryMinuteRate = (((decimal)drRow["Salary"] / 52) / MaxWorkingMinutesPerWeek) * WorkedMinutes;
                                    itP.NormalMinutes = WorkedMinutes;
                                    itP.OvertimeMinutes = 0;
                                    itP.TotalPay = IndirectSalaryMinuteRate;
                                    itP.TotalOvertimePay = 0;
                                    itP.Save(CurrentUser);
                                }
                            }
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "Labour.CalculateIndirectLabourOvertime"), ex);
            }
        }

        /// <summary>
        /// Splits each direct row of the person into normal and overtime minutes from the
        /// NormalMinutes pool in Select order, then prices it by PayType. Rows that are neither
        /// HOURLY nor SALARY still get their minutes written, with a LabourCost of 0.
        /// </summary>
        private void CalculateDirectLabourOvertime(DataRow drPerson, int NormalMinutes, bool IncludeSalariedIndirectTasks)
        {
            try
            {
                foreach (DataRow drRow in dtDirectLabourCosts.Select(string.Format("[Person] = '{0}'", drPerson["ID"].ToString())))
                {
                    decimal NormalTimeHourlyRate = (decimal)drRow["Hourly Rate"] / 60;
                    decimal OvertimeRateHourlyRate = (decimal)drRow["Overtime Rate"] / 60;
                    int WorkingMinutes = (int)drRow["Working Minutes"];
                    int NormalTimeMinutes = 0;
                    int OvertimeMinutes = 0;

                    // Example: pool 300 and rows of 200 and 150 give 200 normal, then 100 normal
                    // and 50 overtime.
                    if (WorkingMinutes >= NormalMinutes)
                    {
                        NormalTimeMinutes = NormalMinutes;
                        NormalMinutes = NormalMinutes - NormalTimeMinutes;
                        WorkingMinutes = WorkingMinutes - NormalTimeMinutes;
                    }
                    else
                    {
                        NormalTimeMinutes = WorkingMinutes;
                        NormalMinutes = NormalMinutes - WorkingMinutes;
                        WorkingMinutes = WorkingMinutes - NormalTimeMinutes;
                    }
                    OvertimeMinutes = WorkingMinutes;

                    if (OvertimeMinutes < 0)
                    {
                        OvertimeMinutes = 0;
                    }

                    decimal CostToInvoiceOvertime = 0;
                    decimal CostToInvoiceBasePay = 0;
                    // Example: 100 normal at 0.4 and 50 overtime at 0.6 per minute give 40 + 30 =
                    // 70.
                    if (drRow["PayType"].ToString().ToUpper() == "HOURLY")
                    {
                        CostToInvoiceOvertime = (OvertimeMinutes * OvertimeRateHourlyRate);
                        CostToInvoiceBasePay = (NormalTimeHourlyRate * NormalTimeMinutes);
                    }
                    else if (drRow["PayType"].ToString().ToUpper() == "SALARY")
                    {
                        // With the flag off, salaried direct rows cost 0 but keep their minute
                        // split.
                        if (IncludeSalariedIndirectTasks)
                        {
                            // Standard working week rate (Total pay / 52 weeks / base weekly hours) / 60 mins in an hour * minutes worked

                            decimal MaxWorkingMinutesPerWeek = 1;

                            int Salary_Base_HoursAWeek;
                            // A missing, unparsable or zero setting falls back to 35 hours.
                            Int32.TryParse(Settings.Setting("Costings_SalaryBaseHoursAWeek", false), out Salary_Base_HoursAWeek);
                            if (Salary_Base_HoursAWeek == 0)
                            {
                                Salary_Base_HoursAWeek = 35;
                            }
                            int MinutesPerHoour = 60;
                            MaxWorkingMinutesPerWeek = Salary_Base_HoursAWeek * MinutesPerHoour;

                            int TotalWorkingMinutes = OvertimeMinutes + NormalTimeMinutes;
                                                        
                            // The split is folded so salaried rows report every minute as normal
                            // and none as overtime.
                            NormalTimeMinutes = NormalTimeMinutes + OvertimeMinutes;
                            OvertimeMinutes = 0;           // salary includes both normal and overtime hours        
                        
                            // Example: 36400 a year is 700 a week; over 35 × 60 = 2100 minutes
                            // that is 0.3333 per minute, so 480 minutes cost 160.
                            decimal IndirectSalaryMinuteRate = (((decimal)drRow["Salary"] / 52) / MaxWorkingMinutesPerWeek) * TotalWorkingMinutes;
                            CostToInvoiceOvertime = 0;
                            CostToInvoiceBasePay = IndirectSalaryMinuteRate;
                        }
                    }

                    decimal CostToInvoice = CostToInvoiceBasePay + CostToInvoiceOvertime;
                    drRow["LabourCost"] = CostToInvoice;
                    drRow["Working Minutes Normal"] = NormalTimeMinutes;
                    drRow["Working Minutes Overtime"] = OvertimeMinutes;
                }
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "Labour.CalculateDirectLabourOvertime"), ex);
            }
        }

        /// <summary>
        /// Returns how many of the week's normal minutes are still unused before CalculationDate,
        /// floored at zero. The week starts on the most recent day whose name matches the
        /// Labour_FirstDayOfWeek setting.
        /// </summary>
        private int OvertimeMinutes_Week(Guid PersonID, DateTime CalculationDate, decimal NormalHours)
        {
            Int32 OvertimeMinutes = 0;

            try
            {
                // Hours are truncated before converting, so 37.5 becomes 2220 minutes.
                int WeekNormalMinutes = ((int)(NormalHours) * 60);
                string WeekStart = Settings.Setting("Labour_FirstDayOfWeek", false).ToUpper();

                DateTime FirstDayOfWeek = CalculationDate.Date;

                int DaysCounted = 0;

                // Walks back at most seven days. If the setting matches no day name, the loop
                // stops after seven steps and the window starts exactly one week earlier.
                while (FirstDayOfWeek.DayOfWeek.ToString().ToUpper() != WeekStart
                    && DaysCounted < 7)
                {
                    FirstDayOfWeek = FirstDayOfWeek.AddDays(-1);

                    DaysCounted++;
                }

                // Example: the week starts on Monday and the date is Wednesday, so Monday and
                // Tuesday are counted. With 960 minutes worked against 2400, the method returns
                // 1440.
                Int32 WorkedTimeTotal = GetWorkedTime(PersonID, FirstDayOfWeek, CalculationDate.Date.AddDays(-1));
                OvertimeMinutes = WeekNormalMinutes - WorkedTimeTotal;

                if (OvertimeMinutes < 0)
                {
                    OvertimeMinutes = 0;
                }
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "Labour.OvertimeMinutes_Week"), ex);
            }

            return OvertimeMinutes;
        }

        /// <summary>
        /// Totals the minutes of a person's indirect tasks in the range whose task type has
        /// IncludeInCostings false, using the same test as CalculateIndirectLabourRates.
        /// </summary>
        private Int32 GetTotalIndirectTasksMinutes(Guid Person, DateTime DateFrom, DateTime DateTo)
        {
            Int32 MinutesToReturn = 0;

            try
            {
                // The end date is stretched to one second before the next midnight, so tasks on
                // the last day are included.
                DataTable dt = Person_Time_Of_Attendance_Indirect_Tasks.List(null, Person, DateFrom.Date, DateTo.Date.AddDays(1).AddSeconds(-1));

                if (dt != null && dt.Rows.Count > 0)
                {
                    foreach (DataRow dr in dt.Rows)
                    {
                        Labour_Indirect_Tasks liT = new Labour_Indirect_Tasks(new Guid(dr["Task"].ToString()));
                        if (!liT.IncludeInCostings)
                        {
                            MinutesToReturn += (int)dr["Minutes"];
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0}{1}{2}", ex.Message
                    , Environment.NewLine, "Labour.GetTotalIndirectTasksMinutes"), ex);
            }

            return MinutesToReturn;
        }
        /// <summary>
        /// Asks the worked-minutes stored procedure for a person's total over whole days on its own
        /// connection, returning 0 when it gives no rows or only null Minutes.
        /// </summary>
        private Int32 GetWorkedTime(Guid Person, DateTime dateFrom, DateTime dateTo)
        {
            SqlConnection cn = new SqlConnection(Database_Connection.ConnectionString);
            Int32 MinutesToReturn = 0;
            System.Data.SqlClient.SqlDataReader dataReader;
            try
            {
                if (cn.State != ConnectionState.Open)
                {
                    cn.Open();
                }

                System.Data.SqlClient.SqlCommand com = new System.Data.SqlClient.SqlCommand("rppsp_COSTINGS_LABOUR_WorkedMinutes", cn);
                com.Parameters.AddWithValue("@Person", Person);
                com.Parameters.AddWithValue("@DateFrom", dateFrom.Date);
                // Moves the end to the last second of dateTo's day so the whole final day is
                // covered.
                com.Parameters.AddWithValue("@DateTo", dateTo.Date.AddDays(1).AddSeconds(-1));

                com.CommandTimeout = Database_Connection.GlobalTimeout;
                com.CommandType = CommandType.StoredProcedure;

                dataReader = com.ExecuteReader();

                while (dataReader.Read())
                {
                    // Each non-null Minutes value overwrites the last, so if several rows come
                    // back only the final one counts.
                    if (dataReader["Minutes"] != System.DBNull.Value)
                    {
                        MinutesToReturn = (int)dataReader["Minutes"];
                    }
                }
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "Labour.GetWorkedTime"), ex);
            }
            finally
            {
                // The connection is closed in finally, whether the query succeeds or throws.
                if (cn.State == ConnectionState.Open)
                {
                    cn.Close();
                }
            }
            return MinutesToReturn;
        }


        /// <summary>
        /// Deletes the saved pay rows for CalculationDate, then inserts one row per person from the
        /// people table. It needs CalculateLabourOvertime to have filled Normal Minutes and
        /// Overtime Minutes first.
        /// </summary>
        public void SaveLabourData(User CurrentUser, DateTime CalculationDate)
        {
            SqlConnection cn = new SqlConnection(Database_Connection.ConnectionString);

            try
            {
                //Remove all days from the calculation date to clear costing
                ClearLabourCostings(CalculationDate);

                // The delete uses its own connection and has already finished before this
                // connection opens.
                if (cn.State != ConnectionState.Open)
                {
                    cn.Open();
                }

                foreach (DataRow drPerson in dtPeopleWorkedOnDate.Rows)
                {
                    System.Data.SqlClient.SqlCommand com = new System.Data.SqlClient.SqlCommand("rppsp_COSTINGS_Labour_Pay_Insert", cn);
                    // Example: 24 per hour over 420 normal minutes is 168, and 36 per hour over 60
                    // overtime minutes is 36, giving a gross of 204.
                    decimal NormalTimePay = ((decimal)drPerson["Hourly Pay Rate"] / 60) * (int)drPerson["Normal Minutes"];
                    decimal OvertimePay = ((decimal)drPerson["Overtime Pay Rate"] / 60) * (int)drPerson["Overtime Minutes"];


                    //work out what the hours are for some clients based on what day
                    decimal NormalHours = 0;

                    //if does not contain the column it was made in the metod so dont subtract the contains from it
                    if (drPerson.Table.Columns.Contains(string.Format("Normal Hours {0}", CalculationDate.DayOfWeek.ToString())))
                    {
                        // Same weekday-or-general rule as in CalculateLabourOvertime. If one is
                        // changed, the other must change with it, or the saved NormalHours will
                        // not match the allowance that was used.
                        if (Convert.ToDecimal(drPerson[string.Format("Normal Hours {0}", CalculationDate.DayOfWeek.ToString())]) > 0)
                        {
                            NormalHours = Convert.ToDecimal(drPerson[string.Format("Normal Hours {0}", CalculationDate.DayOfWeek.ToString())]);
                        }
                        else
                        {
                            NormalHours = Convert.ToDecimal(drPerson["Normal Hours"]);
                        }
                    }
                    else
                    {
                        NormalHours = Convert.ToDecimal(drPerson["Normal Hours"]);
                    }

                    com.Parameters.AddWithValue("@Person", drPerson["ID"]);
                    com.Parameters.AddWithValue("@WorkedDate", CalculationDate.Date);
                    com.Parameters.AddWithValue("@NormalHours", NormalHours);
                    com.Parameters.AddWithValue("@NormalPayRate", drPerson["Hourly Pay Rate"]);
                    com.Parameters.AddWithValue("@OvertimePayRate", drPerson["Overtime Pay Rate"]);
                    com.Parameters.AddWithValue("@NormalMinutes", drPerson["Normal Minutes"]);
                    com.Parameters.AddWithValue("@OvertimeMinutes", drPerson["Overtime Minutes"]);
                    com.Parameters.AddWithValue("@NormalTimePay", NormalTimePay);
                    com.Parameters.AddWithValue("@OvertimePay", OvertimePay);
                    com.Parameters.AddWithValue("@GrossPay", NormalTimePay + OvertimePay);
                    com.Parameters.AddWithValue("@LastUpdatedBy", CurrentUser.ID);

                    com.CommandTimeout = Database_Connection.GlobalTimeout;
                    com.CommandType = CommandType.StoredProcedure;

                    // Each person is a separate call with no transaction in this method. If one
                    // fails part-way, the delete and earlier inserts stay and the wrapped
                    // exception is thrown.
                    com.ExecuteNonQuery();
                }
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "Labour.SaveLabourData"), ex);
            }
            finally
            {
                if (cn.State == ConnectionState.Open)
                {
                    cn.Close();
                }
            }
        }

        /// <summary>
        /// Removes the saved labour pay rows for the given date through its stored procedure, so a
        /// recalculation can replace them.
        /// </summary>
        private void ClearLabourCostings(DateTime calculationDate)
        {
            SqlConnection cn = new SqlConnection(Database_Connection.ConnectionString);

            try
            {
                if (cn.State != ConnectionState.Open)
                {
                    cn.Open();
                }

                System.Data.SqlClient.SqlCommand com = new System.Data.SqlClient.SqlCommand("rppsp_COSTINGS_Labour_Pay_Delete", cn);
                com.Parameters.AddWithValue("@WorkedDate", calculationDate);

                com.CommandTimeout = Database_Connection.GlobalTimeout;
                com.CommandType = CommandType.StoredProcedure;

                com.ExecuteNonQuery();
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "Labour.ClearLabourCostings"), ex);
            }
            finally
            {
                if (cn.State == ConnectionState.Open)
                {
                    cn.Close();
                }
            }
        }

        /// <summary>
        /// Runs the people labour cost report for a date range, optionally for one person and
        /// filtered by the Active flag, and returns the rows in a new DataTable.
        /// </summary>
        public static DataTable PeopleLabourCost(DateTime DateFrom, DateTime DateTo, Guid? Person = null, bool Active = false)
        {
            DataTable dtList = new DataTable("dtPeopleLabourCost");

            try
            {
                // Uses the shared Database_Connection.SQLConnection; Fill opens it if closed and
                // puts it back to its previous state afterwards.
                SqlDataAdapter da = new SqlDataAdapter("rppsp_REPORTING_People_Labour_Cost", Database_Connection.SQLConnection);
                da.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                da.SelectCommand.CommandType = CommandType.StoredProcedure;
                da.SelectCommand.Parameters.AddWithValue("@PeopleEncryptionKey", Encryption.Key_People);
                da.SelectCommand.Parameters.AddWithValue("@DateFrom", DateFrom);
                da.SelectCommand.Parameters.AddWithValue("@DateTo", DateTo);
                da.SelectCommand.Parameters.AddWithValue("@Active", Active);

                // A null or empty Guid leaves @Person out of the call entirely rather than sending
                // null.
                if (Person != null && Person != Guid.Empty)
                {
                    da.SelectCommand.Parameters.AddWithValue("@Person", Person.Value);
                }

                da.Fill(dtList);
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.Labour.PeopleLabourCost"), ex);
            }

            return dtList;
        }

        /// <summary>
        /// Same parameters and person filter as PeopleLabourCost, but reads the audit version of
        /// the report.
        /// </summary>
        public static DataTable PeopleLabourCostAudit(DateTime DateFrom, DateTime DateTo, Guid? Person = null, bool Active = false)
        {
            DataTable dtList = new DataTable("dtPeopleLabourCostAudit");

            try
            {
                SqlDataAdapter da = new SqlDataAdapter("rppsp_REPORTING_People_Labour_Cost_Audit", Database_Connection.SQLConnection);
                da.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                da.SelectCommand.CommandType = CommandType.StoredProcedure;
                da.SelectCommand.Parameters.AddWithValue("@PeopleEncryptionKey", Encryption.Key_People);
                da.SelectCommand.Parameters.AddWithValue("@DateFrom", DateFrom);
                da.SelectCommand.Parameters.AddWithValue("@DateTo", DateTo);
                da.SelectCommand.Parameters.AddWithValue("@Active", Active);

                if (Person != null && Person != Guid.Empty)
                {
                    da.SelectCommand.Parameters.AddWithValue("@Person", Person.Value);
                }

                da.Fill(dtList);
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.Labour.PeopleLabourCostAudit"), ex);
            }

            return dtList;
        }

        /// <summary>
        /// Runs the gang labour cost report from DateFrom, optionally to DateTo, for all gangs or
        /// one gang.
        /// </summary>
        public static DataTable GangLabourCost(DateTime DateFrom, DateTime? DateTo, bool AllGangs, Guid? Gang = null)
        {
            DataTable dtList = new DataTable("dtGangLabourCost");

            try
            {
                SqlDataAdapter da = new SqlDataAdapter("rppsp_REPORTING_Gang_Labour_Cost", Database_Connection.SQLConnection);
                da.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                da.SelectCommand.CommandType = CommandType.StoredProcedure;
                da.SelectCommand.Parameters.AddWithValue("@PeopleEncryptionKey", Encryption.Key_People);
                da.SelectCommand.Parameters.AddWithValue("@DateFrom", DateFrom);

                // A missing DateTo is sent as DBNull.Value explicitly, so the parameter is always
                // present.
                if (DateTo != null && DateTo.HasValue)
                {
                    da.SelectCommand.Parameters.AddWithValue("@DateTo", DateTo);
                }
                else
                {
                    da.SelectCommand.Parameters.AddWithValue("@DateTo", DBNull.Value);
                }

                da.SelectCommand.Parameters.AddWithValue("@AllGangs", AllGangs);

                // The gang parameter is sent only for a non-empty Guid, alongside the AllGangs
                // flag.
                if (Gang != null && Gang != Guid.Empty)
                {
                    da.SelectCommand.Parameters.AddWithValue("@Gang", Gang.Value);
                }

                da.Fill(dtList);
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.Labour.GangLabourCost"), ex);
            }

            return dtList;
        }

        /// <summary>
        /// Same inputs and null handling as GangLabourCost, but reads the per-day version of the
        /// report.
        /// </summary>
        public static DataTable GangLabourCostByDay(DateTime DateFrom, DateTime? DateTo, bool AllGangs, Guid? Gang = null)
        {
            DataTable dtList = new DataTable("dtGangLabourCostByDay");

            try
            {
                SqlDataAdapter da = new SqlDataAdapter("rppsp_REPORTING_Gang_Labour_Cost_By_Day", Database_Connection.SQLConnection);
                da.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                da.SelectCommand.CommandType = CommandType.StoredProcedure;
                da.SelectCommand.Parameters.AddWithValue("@PeopleEncryptionKey", Encryption.Key_People);
                da.SelectCommand.Parameters.AddWithValue("@DateFrom", DateFrom);

                if (DateTo != null && DateTo.HasValue)
                {
                    da.SelectCommand.Parameters.AddWithValue("@DateTo", DateTo);
                }
                else
                {
                    da.SelectCommand.Parameters.AddWithValue("@DateTo", DBNull.Value);
                }

                da.SelectCommand.Parameters.AddWithValue("@AllGangs", AllGangs);

                if (Gang != null && Gang != Guid.Empty)
                {
                    da.SelectCommand.Parameters.AddWithValue("@Gang", Gang.Value);
                }

                da.Fill(dtList);
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.Labour.GangLabourCostByDay"), ex);
            }

            return dtList;
        }

        /// <summary>
        /// &quot;Gross Pay Reporting&quot;
        /// </summary>
        /// <param name="DateFrom"></param>
        /// <param name="DateTo"></param>
        /// <param name="AllGangs"></param>
        /// <param name="Gang"></param>
        /// <returns></returns>
        public static DataTable Gross_Pay_Reporting(DateTime DateFrom, DateTime DateTo, bool AllGangs, Guid? Gang = null)
        {
            // Unlike the gang cost reports, DateTo is required here, while Gang is still left out
            // when null or empty.
            DataTable dtList = new DataTable("GrossPayreporting");

            try
            {
                SqlDataAdapter da = new SqlDataAdapter("rppsp_REPORTING_People_Gross_Pay", Database_Connection.SQLConnection);
                da.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                da.SelectCommand.CommandType = CommandType.StoredProcedure;
                da.SelectCommand.Parameters.AddWithValue("@DateFrom", DateFrom);
                da.SelectCommand.Parameters.AddWithValue("@DateTo", DateTo);
                da.SelectCommand.Parameters.AddWithValue("@AllGangs", AllGangs);

                if (Gang != null && Gang != Guid.Empty)
                {
                    da.SelectCommand.Parameters.AddWithValue("@Gang", Gang.Value);
                }

                da.SelectCommand.Parameters.AddWithValue("@PeopleEncryptionKey", Encryption.Key_People);
                da.Fill(dtList);
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.Person.Gross_Pay_Reporting"), ex);
            }

            return dtList;
        }

        /// <summary>
        /// Lists people on indirect tasks between two dates, filtered by Active and optionally by
        /// one person, which is left out when null or empty.
        /// </summary>
        public static DataTable PeopleOnIndirectTask(DateTime DateFrom, DateTime DateTo, Guid? Person = null, bool Active = false)
        {
            DataTable dtList = new DataTable("dtPeopleOnIndirectTask");

            try
            {
                SqlDataAdapter da = new SqlDataAdapter("rppsp_REPORTING_People_On_Indirect_Task", Database_Connection.SQLConnection);
                da.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                da.SelectCommand.CommandType = CommandType.StoredProcedure;
                da.SelectCommand.Parameters.AddWithValue("@DateFrom", DateFrom);
                da.SelectCommand.Parameters.AddWithValue("@DateTo", DateTo);
                da.SelectCommand.Parameters.AddWithValue("@Active", Active);
                da.SelectCommand.Parameters.AddWithValue("@PeopleEncryptionKey", Encryption.Key_People);

                if (Person != null && Person != Guid.Empty)
                {
                    da.SelectCommand.Parameters.AddWithValue("@Person", Person.Value);
                }

                da.Fill(dtList);
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.PeopleOnIndirectTask"), ex);
            }

            return dtList;
        }
    }

}
