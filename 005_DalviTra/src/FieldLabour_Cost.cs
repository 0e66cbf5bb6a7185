/*
 * Turns raw labour time entries into costed records that split each person's worked minutes into
 * normal time and overtime against a weekly allowance, and reads, writes and deletes those records
 * through SQL Server stored procedures. Process_Costs is the entry point. It matches entries to
 * people and merges entries that share a person, task, crop and date, then passes the table
 * through CalculateWorkedTime, CalculateOvertime and SaveProcessedData, in that order, before it
 * flags the source detail rows as processed. CalculateWorkedTime folds the new rows into the
 * records already stored for the same Monday-to-Sunday week, so the whole week is recalculated and
 * saved again. Column names change between stages: the merged table uses Time_On and
 * Worked_Minutes, while the table returned by List uses TimeOn and Minutes_Total, and the later
 * stages expect the List names.
 */
using PritaRia.Localistaion;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using System.Data;
using Eldadex.Field.Labour.Common.Data.API;

namespace DalviTra
{
    /// <summary>
    /// Adds database loading, saving, deletion and weekly cost processing to the portable cost
    /// type, whose properties this class sets.
    /// </summary>
    public class FieldLabour_Cost : DalviTra_Portable.FieldLabour_Cost
    {
        /// <summary>
        /// Creates an empty record whose properties are set afterwards, as SaveProcessedData does,
        /// before Save is called.
        /// </summary>
        public FieldLabour_Cost() { }

        /// <summary>
        /// Loads the stored record at once. If the procedure returns no rows, the object keeps the
        /// given ID, all other properties keep their defaults, and no error is raised.
        /// </summary>
        public FieldLabour_Cost(Guid ID)
        {
            // ID has to be set before LoadDetails, because the select sends it as @ID.
            base.ID = ID;
            LoadDetails();
        }

        /// <summary>
        /// Declared with new, so it hides any base LoadDetails and runs only when called through
        /// this type, as the ID constructor does. Every returned row overwrites the properties, so
        /// if the procedure returns several rows, the last one's values remain.
        /// </summary>
        protected new void LoadDetails()
        {
            var conn = new System.Data.SqlClient.SqlConnection(Field_Labour_Header.Connection_String());

            try
            {
                var cmd = new System.Data.SqlClient.SqlCommand("consp_JOB_COST_Select", conn);
                cmd.Parameters.AddWithValue("@ID", ID);
                // The partner code is sent as well as the ID, so only a record belonging to the
                // current partner is returned.
                cmd.Parameters.AddWithValue("@Partner", Field_Labour_Header.Partner_Code());
                cmd.CommandTimeout = Database_Connection.GlobalTimeout;
                cmd.CommandType = CommandType.StoredProcedure;

                conn.Open();

                var dr = cmd.ExecuteReader();

                if (dr.HasRows)
                {
                    while (dr.Read())
                    {
                        // ID is parsed from the column's text rather than cast, unlike Partner,
                        // Task and Crop just below.
                        ID = new Guid(dr["ID"].ToString());
                        Person_External_Code = dr["Person_External_Code"].ToString();
                        Partner = (Guid)dr["Partner"];
                        Person_FullName = dr["Person_FullName"].ToString();
                        Job_Date = (DateTime)dr["Job_Date"];
                        TimeOn = (DateTime)dr["TimeOn"];
                        TimeOff = (DateTime)dr["TimeOff"];
                        BreakTime_Minutes = (int)dr["BreakTime_Minutes"];
                        Task = (Guid)dr["Task"];
                        Task_Name = dr["Task_Name"].ToString();
                        Crop = (Guid)dr["Crop"];
                        Crop_Name = dr["Crop_Name"].ToString();
                        Person = new Guid(dr["Person"].ToString());
                        Minutes_Normal = (int)dr["Minutes_Normal_Time"];
                        Minutes_Overtime = (int)dr["Minutes_Overtime"];
                        Minutes_Total = (int)dr["Minutes_Total"];
                        Pay_Rate_Normal = (decimal)dr["Pay_Rate_Normal"];
                        Pay_Rate_Overtime = (decimal)dr["Pay_Rate_Overtime"];
                        Pay_Amount_Normal = (decimal)dr["Pay_Amount_Normal"];
                        Pay_Amount_Overtime = (decimal)dr["Pay_Amount_Overtime"];
                        Pay_Amount_Total = (decimal)dr["Pay_Amount_Total"];
                        Exported = (bool)dr["Exported"];
                        Normal_Minutes_Before_Overtime = (int)dr["Normal_Minutes_Before_Overtime"];
                    }
                }
            }
            catch (Exception e)
            {
                // Only the message and a method tag are kept. The original exception is not
                // attached as an inner exception, so its type and stack trace are lost.
                throw new Exception(string.Format(e.Message + "\nDalviTra.Field_Labour_Cost.LoadDetails"));
            }
            finally
            {
                // Closing in finally releases the connection whether the read succeeded or threw.
                if (conn.State == System.Data.ConnectionState.Open) { conn.Close(); }
            }
        }

        /// <summary>
        /// Expects the labour table to have the columns External Number, Time On, Time Off, Break,
        /// Job Date, Task, Crop, Task Name, Crop Name, Full Name, Partner and Detail_ID. Nothing is
        /// written unless at least one entry matches a person.
        /// </summary>
        public static async Task Process_Costs(DataTable labour)
        {
            try
            {
                // Loads the partner's people once, so each entry is matched by external number in
                // memory instead of by a query per row.
                List<Field_Person> People = await Field_Person.List(true, Guid.Parse(Field_Labour_Header.Partner_Code()));
                // Holds one row per external code, task, crop and job date. Worked_Minutes_Normal,
                // Worked_Minutes_Overtime and the Pay_Amount columns are never filled here and
                // stay DBNull until later stages replace them.
                DataTable dtProcessed = new DataTable();

                #region Columns
                dtProcessed.Columns.Add("Partner", typeof(Guid));
                dtProcessed.Columns.Add("Person", typeof(Guid));
                dtProcessed.Columns.Add("Person_External_Code");
                dtProcessed.Columns.Add("Person_FullName");
                dtProcessed.Columns.Add("Job_Date", typeof(DateTime));
                dtProcessed.Columns.Add("Time_On", typeof(DateTime));
                dtProcessed.Columns.Add("Time_Off", typeof(DateTime));
                dtProcessed.Columns.Add("Crop", typeof(Guid));
                dtProcessed.Columns.Add("Crop_Name");
                dtProcessed.Columns.Add("Task", typeof(Guid));
                dtProcessed.Columns.Add("Task_Name");
                dtProcessed.Columns.Add("Worked_Minutes", typeof(int));
                dtProcessed.Columns.Add("BreakTime_Minutes", typeof(int));
                dtProcessed.Columns.Add("Pay_Rate_Normal", typeof(decimal));
                dtProcessed.Columns.Add("Pay_Rate_Overtime", typeof(decimal));
                dtProcessed.Columns.Add("Worked_Minutes_Normal", typeof(int));
                dtProcessed.Columns.Add("Worked_Minutes_Overtime", typeof(int));
                dtProcessed.Columns.Add("Pay_Amount_Normal", typeof(decimal));
                dtProcessed.Columns.Add("Pay_Amount_Overtime", typeof(decimal));
                dtProcessed.Columns.Add("Pay_Amount_Total", typeof(decimal));
                dtProcessed.Columns.Add("Normal_Minutes_Before_Overtime", typeof(int));
                #endregion end Columns

                // Sorting by external number and then start time means merged entries arrive in
                // start order, so the last one merged sets Time_Off.
                foreach (object dro in labour.Select(string.Empty, "[External Number] ASC, [Time On] ASC"))
                {
                    DataRow dr = (DataRow)dro;
                    Field_Person person = People.FirstOrDefault(p => p.ExternalNumber == dr["External Number"].ToString());

                    // An entry whose external number matches no person is dropped from costing.
                    // UpdateDetailProcessFlag still walks the whole input table, so such an entry
                    // is flagged as well.
                    if (person == null)
                    {
                        continue;
                    }

                    // A row is added only when this lookup finds nothing, so the match normally
                    // returns at most one row.
                    DataRow[] dupes = dtProcessed.Select(string.Format("Task = '{0}' AND Crop = '{1}' AND Job_Date = '{2}' AND Person_External_Code = '{3}'", dr["Task"], dr["Crop"], dr["Job Date"], dr["External Number"]), "Person_External_Code ASC, Job_Date ASC");

                    // Example: Time On 07:00 and Time Off 12:15 with a 30-minute break give 315
                    // total minutes, minus 30, which is 285. The int cast drops fractional
                    // minutes, so a span of 315.5 minutes counts as 315.
                    TimeSpan ts = (DateTime)dr["Time Off"] - (DateTime)dr["Time On"];

                    int minutes = (int)ts.TotalMinutes - (int)dr["Break"];

                    // A break longer than the span would give negative minutes, so the result is
                    // floored at zero.
                    if (minutes < 0)
                    {
                        minutes = 0;
                    }

                    // The first entry for a key creates the row. Pay rates and the weekly
                    // allowance come from the person record at processing time, not from the
                    // entry.
                    if (dupes is null || dupes.Count() == 0)
                    {
                        DataRow inserted = dtProcessed.NewRow();
                        #region row
                        inserted["Partner"] = dr["Partner"];
                        inserted["Person"] = person.ID;
                        inserted["Person_External_Code"] = dr["External Number"];
                        inserted["Person_FullName"] = dr["Full Name"];
                        inserted["Job_Date"] = dr["Job Date"];
                        inserted["Crop"] = dr["Crop"];
                        inserted["Crop_Name"] = dr["Crop Name"];
                        inserted["Task"] = dr["Task"];
                        inserted["Task_Name"] = dr["Task Name"];
                        inserted["Time_On"] = dr["Time On"];
                        inserted["Time_Off"] = dr["Time Off"];
                        inserted["Pay_Rate_Normal"] = person.HourlyPayRate;
                        inserted["Pay_Rate_Overtime"] = person.OvertimePayRate;
                        // The weekly allowance is converted from hours to minutes. For example, 45
                        // hours becomes 2700 minutes, and CalculateOvertime draws this down.
                        inserted["Normal_Minutes_Before_Overtime"] = (person.HoursBeforeOvertime_Weekly * 60);
                        inserted["Worked_Minutes"] = minutes;
                        inserted["BreakTime_Minutes"] = dr["Break"];
                        #endregion end row
                        dtProcessed.Rows.Add(inserted);
                    }
                    else
                    {
                        // A later entry for the same key adds its minutes and break and moves
                        // Time_Off forward, while Time_On stays at the first entry's start. For
                        // example, 285 minutes plus an afternoon 13:00 to 17:00 with no break
                        // gives 525 minutes, a 30-minute break and Time_Off 17:00.
                        foreach (DataRow dupe in dupes)
                        {
                            dupe["Worked_Minutes"] = (int)dupe["Worked_Minutes"] + minutes;
                            dupe["Time_Off"] = dr["Time Off"];
                            dupe["BreakTime_Minutes"] = (int)dupe["BreakTime_Minutes"] + (int)dr["Break"];
                        }
                    }
                }

                // Costs are saved before the detail rows are flagged. A failure in any stage
                // therefore leaves the details unflagged, but the cost rows saved before the
                // failure remain.
                if (dtProcessed.Rows.Count > 0)
                {
                    // The stages must run in this order: CalculateWorkedTime swaps in the week's
                    // table with the List column names, CalculateOvertime fills the minute split
                    // and pay, and SaveProcessedData reads those names.
                    SaveProcessedData(CalculateOvertime(CalculateWorkedTime(dtProcessed)));
                    UpdateDetailProcessFlag(labour);
                }

            }
            catch (Exception e)
            {
                // As elsewhere in the class, the wrap keeps only the message and a tag, so the
                // inner exception is lost.
                throw new Exception(string.Format(e.Message + "\nDalviTra.Field_Labour_Cost.Process_Costs"));
            }
        }

        /// <summary>
        /// Loads each detail by its Detail_ID, sets Processed and saves it, one round trip per row.
        /// Every row of the input is flagged, whether or not it produced a cost.
        /// </summary>
        private static void UpdateDetailProcessFlag(DataTable LabourDetail)
        {
            foreach (var row in LabourDetail.Rows)
            {
                Field_Labour_Detail LD = new Field_Labour_Detail((Guid)((DataRow)row)["Detail_ID"]);
                LD.Processed = true;
                LD.Save();
            }
        }

        /// <summary>
        /// Returns the stored cost rows for the week containing the batch, with the batch's rows
        /// added or swapped in. It rejects a batch that runs past that week's Sunday.
        /// </summary>
        private static DataTable CalculateWorkedTime(DataTable inProcessRecords)
        {
            try
            {
                // dtStart is the earliest Time_On. dtEnd is the Time_Off of the row that starts
                // last, not necessarily the latest Time_Off. At least one row is required, which
                // Process_Costs guarantees before calling.
                DateTime dtStart = DateTime.Parse(inProcessRecords.Select(string.Empty, "Time_On ASC")[0]["Time_On"].ToString());
                DateTime dtEnd = DateTime.Parse(inProcessRecords.Select(string.Empty, "Time_On DESC")[0]["Time_Off"].ToString());

                //  Find Start of Week Date (Monday)
                dtStart = dtStart.Date;
                // Steps back one day at a time, at most six steps. For example, a Thursday start
                // steps back three days to Monday at midnight.
                while (dtStart.DayOfWeek != DayOfWeek.Monday)
                {
                    dtStart = dtStart.AddDays(-1).Date;
                }

                //  Find End of Week Date (Sunday)
                DateTime endOfWeek = dtStart.AddDays(7).AddSeconds(-1);
                // The week ends on Sunday at 23:59:59. A row starting last whose shift ends after
                // that, such as a night shift into Monday, rejects the whole batch with the
                // localized message.
                if (dtEnd > endOfWeek)
                {
                    throw new Exception(Strings.Multiple_Weeks_Incorrectly_Selected);
                }

                // Loads every stored cost row for the partner in this week. List drops the time
                // part, so the range runs from the Monday date to the Sunday date. The returned
                // schema becomes the working table, so the procedure must return every column
                // written below.
                DataTable old = List(dtStart, endOfWeek, null, false);

                foreach (DataRow dr in inProcessRecords.Rows)
                {
                    int minutes = (int)dr["Worked_Minutes"];

                    // Stored rows are matched on the Person GUID here, whereas the merge in
                    // Process_Costs matched on external code.
                    DataRow[] dupes = old.Select(string.Format("Task = '{0}' AND Crop = '{1}' AND Job_Date = '{2}' AND Person = '{3}'", dr["Task"], dr["Crop"], dr["Job_Date"], dr["Person"]), "Person_External_Code ASC, Job_Date ASC");

                    if (dupes is null || dupes.Count() == 0)
                    {
                        // A new key gets a fresh row. Its normal and overtime minutes and its pay
                        // amounts are copied as DBNull, and CalculateOvertime fills them.
                        DataRow newRow = old.NewRow();
                        newRow["Person_External_Code"] = dr["Person_External_Code"];
                        newRow["Partner"] = dr["Partner"];
                        newRow["Person_FullName"] = dr["Person_FullName"];
                        newRow["Job_Date"] = dr["Job_Date"];
                        newRow["TimeOn"] = dr["Time_On"];
                        newRow["TimeOff"] = dr["Time_Off"];
                        newRow["BreakTime_Minutes"] = dr["BreakTime_Minutes"];
                        newRow["Task"] = dr["Task"];
                        newRow["Task_Name"] = dr["Task_Name"];
                        newRow["Crop"] = dr["Crop"];
                        newRow["Crop_Name"] = dr["Crop_Name"];
                        newRow["Person"] = dr["Person"];
                        newRow["Minutes_Normal_Time"] = dr["Worked_Minutes_Normal"];
                        newRow["Minutes_Overtime"] = dr["Worked_Minutes_Overtime"];
                        newRow["Minutes_Total"] = minutes;
                        newRow["Pay_Rate_Normal"] = dr["Pay_Rate_Normal"];
                        newRow["Pay_Rate_Overtime"] = dr["Pay_Rate_Overtime"];
                        newRow["Pay_Amount_Normal"] = dr["Pay_Amount_Normal"];
                        newRow["Pay_Amount_Overtime"] = dr["Pay_Amount_Overtime"];
                        newRow["Pay_Amount_Total"] = dr["Pay_Amount_Total"];
                        newRow["Normal_Minutes_Before_Overtime"] = dr["Normal_Minutes_Before_Overtime"];


                        old.Rows.Add(newRow);
                    }
                    else
                    {
                        // A matching stored row is overwritten, not added to, so Minutes_Total
                        // becomes the batch's total. For example, a stored 480 replaced by a new
                        // 525 gives 525, not 1005, so reprocessing the same entries does not
                        // double count.
                        foreach (DataRow oldRow in dupes)
                        {
                            oldRow["Person_External_Code"] = dr["Person_External_Code"];
                            oldRow["TimeOn"] = dr["Time_On"];
                            oldRow["TimeOff"] = dr["Time_Off"];
                            oldRow["Normal_Minutes_Before_Overtime"] = dr["Normal_Minutes_Before_Overtime"];
                            oldRow["BreakTime_Minutes"] = dr["BreakTime_Minutes"];
                            oldRow["Minutes_Normal_Time"] = dr["Worked_Minutes_Normal"];
                            oldRow["Minutes_Overtime"] = dr["Worked_Minutes_Overtime"];
                            oldRow["Pay_Rate_Normal"] = dr["Pay_Rate_Normal"];
                            oldRow["Pay_Rate_Overtime"] = dr["Pay_Rate_Overtime"];
                            oldRow["Minutes_Total"] = minutes;
                            oldRow["Pay_Amount_Normal"] = dr["Pay_Amount_Normal"];
                            oldRow["Pay_Amount_Overtime"] = dr["Pay_Amount_Overtime"];
                            oldRow["Pay_Amount_Total"] = dr["Pay_Amount_Total"];
                            oldRow["Normal_Minutes_Before_Overtime"] = dr["Normal_Minutes_Before_Overtime"];

                            if ((DateTime)oldRow["TimeOff"] > (DateTime)dr["Time_Off"])
                            {
                                oldRow["TimeOff"] = dr["Time_Off"];
                            }

                            if ((DateTime)oldRow["TimeOn"] < (DateTime)dr["Time_On"])
                            {
                                oldRow["TimeOn"] = dr["Time_On"];
                            }
                        }
                    }
                }
                // The returned table also holds stored rows that this batch did not touch. Those
                // rows are recalculated and saved again downstream.
                return old;
            }
            catch (Exception e)
            {
                throw new Exception(string.Format(e.Message + "\nDalviTra.Field_Labour_Cost.CalculateWorkedTime"));
            }
        }

        /// <summary>
        /// Walks each person's rows in date order and spends the weekly allowance until it runs
        /// out. Any minutes beyond it become overtime, and pay is recomputed from the rates on each
        /// row. For example, with a 2400-minute allowance and days of 600, 600, 600 and 700
        /// minutes, the last day becomes 600 normal and 100 overtime.
        /// </summary>
        protected static DataTable CalculateOvertime(DataTable dtAllProcessedRecords)
        {
            try
            {
                Guid currentID = Guid.Empty;

                int dailyMinutes = 0;

                int allowedMinutes = 0;

                // Only person and date are sorted. When one date has several task or crop rows,
                // their order is not fixed, and it decides which task carries the overtime on the
                // day the allowance runs out.
                foreach (DataRow drAll in dtAllProcessedRecords.Select(string.Empty, "Person ASC, Job_Date ASC"))
                {
                    // Working on next person... reset maximum minutes to perform before overtime
                    if (currentID != (Guid)drAll["Person"])
                    {
                        currentID = (Guid)drAll["Person"];
                        // The allowance is read from the person's first row only. Stored rows not
                        // touched by this batch may hold an older value, but only the first row's
                        // value counts.
                        allowedMinutes = (int)drAll["Normal_Minutes_Before_Overtime"];
                        dailyMinutes = 0;
                    }

                    int minutes = (int)drAll["Minutes_Total"];

                    dailyMinutes += minutes;

                    // Find out what part exceeds the remaining normal minutes (could be zero)
                    int overtimeMinutes = minutes - allowedMinutes;

                    // Continuing the example, on the last day 700 minus the remaining 600 leaves
                    // 100 overtime. On earlier days the result is negative and floors to zero.
                    if (overtimeMinutes < 0) { overtimeMinutes = 0; }

                    int normalMinutes = minutes - overtimeMinutes;

                    // Decrease the remaining allowed minutes
                    allowedMinutes -= normalMinutes;

                    // Once the allowance reaches zero, every later row for the same person is
                    // entirely overtime.
                    if (allowedMinutes < 0) { allowedMinutes = 0; }

                    if (normalMinutes < 0) { normalMinutes = 0; }

                    // Finally...find out what part of the task was overtime
                    // could be zero... could be the entire total

                    int OVT = minutes - normalMinutes;
                    // OVT equals overtimeMinutes after the clamps, and the floor keeps it
                    // non-negative.
                    if (OVT < 0) { OVT = 0; }

                    // Insert the overtime and normal time back to the record;
                    drAll["Minutes_Normal_Time"] = normalMinutes;
                    drAll["Minutes_Overtime"] = OVT;
                    drAll["Normal_Minutes_Before_Overtime"] = drAll["Normal_Minutes_Before_Overtime"];
                    // Decimal division keeps fractions of an hour. For example, 90 minutes at a
                    // rate of 20 gives 1.5 × 20 = 30, and 100 overtime minutes at 30 gives 50.
                    drAll["Pay_Amount_Normal"] = (decimal)normalMinutes / 60 * (decimal)drAll["Pay_Rate_Normal"];
                    drAll["Pay_Amount_Overtime"] = (decimal)OVT / 60 * (decimal)drAll["Pay_Rate_Overtime"];
                    // The total is summed from the two amounts just written, so it always matches
                    // them.
                    drAll["Pay_Amount_Total"] = (decimal)drAll["Pay_Amount_Normal"] + (decimal)drAll["Pay_Amount_Overtime"];
                }
                return dtAllProcessedRecords;
            }
            catch (Exception e)
            {
                throw new Exception($"{e.Message}{Environment.NewLine}" + "{DalviTra.Field_Labour_Cost.CalculateOvertime}");
            }
        }

        /// <summary>
        /// Saves each row through its own Save call, with no shared transaction. A DBNull in any
        /// cast column throws and stops the loop, and earlier rows stay saved. Exported is reset to
        /// false on every row, including stored rows brought in from the week.
        /// </summary>
        private static void SaveProcessedData(DataTable processedData)
        {
            try
            {
                foreach (DataRow dr in processedData.Rows)
                {
                    // The row's ID is not copied here, so Save receives whatever ID the
                    // parameterless constructor leaves.
                    DalviTra.FieldLabour_Cost newProcessedRecord = new FieldLabour_Cost()
                    {
                        Person_External_Code = dr["Person_External_Code"].ToString(),
                        Partner = (Guid)dr["Partner"],
                        Person_FullName = dr["Person_FullName"].ToString(),
                        Job_Date = (DateTime)dr["Job_Date"],
                        TimeOn = (DateTime)dr["TimeOn"],
                        TimeOff = (DateTime)dr["TimeOff"],
                        BreakTime_Minutes = (int)dr["BreakTime_Minutes"],
                        Task = (Guid)dr["Task"],
                        Task_Name = dr["Task_Name"].ToString(),
                        Crop = (Guid)dr["Crop"],
                        Crop_Name = dr["Crop_Name"].ToString(),
                        Person = (Guid)dr["Person"],
                        Minutes_Normal = (int)dr["Minutes_Normal_Time"],
                        Minutes_Overtime = (int)dr["Minutes_Overtime"],
                        Minutes_Total = (int)dr["Minutes_Total"],
                        Pay_Rate_Normal = (decimal)dr["Pay_Rate_Normal"],
                        Pay_Rate_Overtime = (decimal)dr["Pay_Rate_Overtime"],
                        Pay_Amount_Normal = (decimal)dr["Pay_Amount_Normal"],
                        Pay_Amount_Overtime = (decimal)dr["Pay_Amount_Overtime"],
                        Pay_Amount_Total = (decimal)dr["Pay_Amount_Total"],
                        Normal_Minutes_Before_Overtime = (int)dr["Normal_Minutes_Before_Overtime"],
                        Exported = false
                    };
                    newProcessedRecord.Save();
                }
            }
            catch (Exception e)
            {
                throw new Exception(string.Format(e.Message + "\nDalviTra.Field_Labour_Cost.SaveProcessedData"));
            }
        }

        /// <summary>
        /// Returns cost rows for the current partner within the date range, with the time of day
        /// dropped from both ends. Gang is passed unchanged, including when it is null.
        /// </summary>
        public static DataTable List(DateTime DateFrom, DateTime DateTo, Guid? Gang = null, bool NoGang = false)
        {
            DataTable dt = new DataTable("tblFieldLabour_Cost");

            try
            {
                // The nested initializer configures the adapter's existing SelectCommand. Fill
                // opens and closes the connection itself.
                var adp = new System.Data.SqlClient.SqlDataAdapter("consp_JOB_COST_List", Field_Labour_Header.Connection_String())
                { SelectCommand = { CommandTimeout = Database_Connection.GlobalTimeout, CommandType = CommandType.StoredProcedure } };
                adp.SelectCommand.Parameters.AddWithValue("@Partner", Field_Labour_Header.Partner_Code());
                adp.SelectCommand.Parameters.AddWithValue("@JobDate_From", DateFrom.Date);
                adp.SelectCommand.Parameters.AddWithValue("@JobDate_To", DateTo.Date);
                adp.SelectCommand.Parameters.AddWithValue("@Gang", Gang);
                adp.SelectCommand.Parameters.AddWithValue("@NoGang", NoGang);

                adp.Fill(dt);
            }
            catch (Exception e)
            {
                throw new Exception(string.Format(e.Message + "\nDalviTra.Field_Labour_Cost.List"));
            }
            return dt;
        }

        /// <summary>
        /// Unlike List, a Gang of Guid.Empty is sent as DBNull. A null Gang is still passed as
        /// null.
        /// </summary>
        public static DataTable List_Crop_Task(DateTime DateFrom, DateTime DateTo, Guid? Gang = null, bool NoGang = false)
        {
            DataTable dt = new DataTable("tblFieldLabour_Cost");

            try
            {
                var adp = new System.Data.SqlClient.SqlDataAdapter("consp_JOB_COST_CROP_TASK_List", Field_Labour_Header.Connection_String());
                adp.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                adp.SelectCommand.CommandType = CommandType.StoredProcedure;
                adp.SelectCommand.Parameters.AddWithValue("@Partner", Field_Labour_Header.Partner_Code());
                adp.SelectCommand.Parameters.AddWithValue("@JobDate_From", DateFrom.Date);
                adp.SelectCommand.Parameters.AddWithValue("@JobDate_To", DateTo.Date);
                if (Gang == Guid.Empty)
                {
                    adp.SelectCommand.Parameters.AddWithValue("@Gang", DBNull.Value);
                }
                else
                {
                    adp.SelectCommand.Parameters.AddWithValue("@Gang", Gang);
                }

                adp.SelectCommand.Parameters.AddWithValue("@NoGang", NoGang);

                adp.Fill(dt);
            }
            catch (Exception e)
            {
                throw new Exception(string.Format(e.Message + "\nDalviTra.Field_Labour_Cost.List_Crop_Task"));
            }
            return dt;
        }

        /// <summary>
        /// Widens DateTo to the last second of that day. For example, a DateTo at 14:00 is sent as
        /// 23:59:59 on the same date, so the whole final day is included.
        /// </summary>
        public static DataTable LabourCost_Report_List(DateTime DateFrom, DateTime DateTo, Guid? Gang, bool NoGang)
        {
            DataTable dt = new DataTable("tblFieldLabour_Cost");

            try
            {
                var adp = new System.Data.SqlClient.SqlDataAdapter("consp_REPORTING_LABOUR_COST", Field_Labour_Header.Connection_String());
                adp.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                adp.SelectCommand.CommandType = CommandType.StoredProcedure;
                adp.SelectCommand.Parameters.AddWithValue("@Partner", Field_Labour_Header.Partner_Code());
                adp.SelectCommand.Parameters.AddWithValue("@DateFrom", DateFrom.Date);
                adp.SelectCommand.Parameters.AddWithValue("@DateTo", DateTo.Date.AddDays(1).AddSeconds(-1));
                adp.SelectCommand.Parameters.AddWithValue("@NoGang", NoGang);
                // @Gang is left out entirely when Gang is null or Guid.Empty, rather than being
                // sent as null.
                if (Gang != null && Gang != Guid.Empty)
                {
                    adp.SelectCommand.Parameters.AddWithValue("@Gang", Gang);
                }

                adp.Fill(dt);
            }
            catch (Exception e)
            {
                throw new Exception(string.Format(e.Message + "\nDalviTra.Field_Labour_Cost.List"));
            }
            return dt;
        }

        /// <summary>
        /// Behaves like LabourCost_Report_List but calls the no-gang reporting procedure and names
        /// the table differently.
        /// </summary>
        public static DataTable LabourCost_Report_List_No_Gang(DateTime DateFrom, DateTime DateTo, Guid? Gang, bool NoGang)
        {
            DataTable dt = new DataTable("tblFieldLabour_Cost_NoGang");

            try
            {
                var adp = new System.Data.SqlClient.SqlDataAdapter("consp_REPORTING_LABOUR_COST_NO_GANG", Field_Labour_Header.Connection_String());
                adp.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                adp.SelectCommand.CommandType = CommandType.StoredProcedure;
                adp.SelectCommand.Parameters.AddWithValue("@Partner", Field_Labour_Header.Partner_Code());
                adp.SelectCommand.Parameters.AddWithValue("@DateFrom", DateFrom.Date);
                adp.SelectCommand.Parameters.AddWithValue("@DateTo", DateTo.Date.AddDays(1).AddSeconds(-1));
                adp.SelectCommand.Parameters.AddWithValue("@NoGang", NoGang);
                if (Gang != null && Gang != Guid.Empty)
                {
                    adp.SelectCommand.Parameters.AddWithValue("@Gang", Gang);
                }

                adp.Fill(dt);
            }
            catch (Exception e)
            {
                throw new Exception(string.Format(e.Message + "\nDalviTra.Field_Labour_Cost.List_No_Gang"));
            }
            return dt;
        }

        public void Save()
        {
            System.Data.SqlClient.SqlConnection conn = new System.Data.SqlClient.SqlConnection(Field_Labour_Header.Connection_String());
            try
            {
                var cmd = new System.Data.SqlClient.SqlCommand("consp_JOB_COST_Insert", conn);
                if (ID != System.Guid.Empty) { cmd.Parameters.AddWithValue("@ID", ID); }
                cmd.Parameters.AddWithValue("@Partner", Partner);
                cmd.Parameters.AddWithValue("@Person", Person);
                cmd.Parameters.AddWithValue("@Person_FullName", Person_FullName);
                cmd.Parameters.AddWithValue("@Job_Date", Job_Date);
                cmd.Parameters.AddWithValue("@TimeOn", TimeOn);
                cmd.Parameters.AddWithValue("@TimeOff", TimeOff);
                cmd.Parameters.AddWithValue("@BreakTime", BreakTime_Minutes);
                cmd.Parameters.AddWithValue("@Task", Task);
                cmd.Parameters.AddWithValue("@Task_Name", Task_Name);
                cmd.Parameters.AddWithValue("@Crop", Crop);
                cmd.Parameters.AddWithValue("@Crop_Name", Crop_Name);
                cmd.Parameters.AddWithValue("@Person_External_Code", Person_External_Code);
                cmd.Parameters.AddWithValue("@Exported", Exported);
                cmd.Parameters.AddWithValue("@Minutes_Normal_Time", Minutes_Normal);
                cmd.Parameters.AddWithValue("@Minutes_Overtime", Minutes_Overtime);
                cmd.Parameters.AddWithValue("@Minutes_Total", Minutes_Total);
                cmd.Parameters.AddWithValue("@Pay_Rate_Normal", Pay_Rate_Normal);
                cmd.Parameters.AddWithValue("@Pay_Rate_Overtime", Pay_Rate_Overtime);
                cmd.Parameters.AddWithValue("@Pay_Amount_Normal", Pay_Amount_Normal);
                cmd.Parameters.AddWithValue("@Pay_Amount_Overtime", Pay_Amount_Overtime);
                cmd.Parameters.AddWithValue("@Pay_Amount_Total", Pay_Amount_Total);
                cmd.Parameters.AddWithValue("@Normal_Minutes_Before_Overtime", Normal_Minutes_Before_Overtime);
                cmd.CommandTimeout = Database_Connection.GlobalTimeout;
                cmd.CommandType = System.Data.CommandType.StoredProcedure;
                if (conn.State == System.Data.ConnectionState.Closed) { conn.Open(); }
                cmd.ExecuteScalar();
            }
            catch (System.Data.SqlClient.SqlException ex)
            {
                // Numbers 2627 and 2601 are SQL Server's duplicate key errors for a unique
                // constraint and a unique index. They are reported as an existing job detail, with
                // the original kept as the inner exception.
                if (ex.Number == 2627 || ex.Number == 2601)
                {
                    throw new Exception("This job detail exists", ex);
                }
                else
                {
                    throw new Exception(ex.Message + " | DalviTra.Field_Labour_Cost.Save", ex);
                }
            }
            catch (Exception ex)
            {
                // Catches only non-SQL failures from the try block. Exceptions thrown by the
                // SqlException handler above are not caught again here.
                throw new Exception(ex.Message + " | DalviTra.Field_Labour_Detail.Cost.Save", ex);
            }
            finally
            {
                if (conn.State == System.Data.ConnectionState.Open) { conn.Close(); }
            }

        }

        /// <summary>
        /// Deletes by task, crop, person and job date under the current partner code, not by ID, so
        /// it removes every cost row that matches that key.
        /// </summary>
        public static void Delete(Guid Task, Guid Crop, Guid Person, DateTime Job_Date)
        {
            System.Data.SqlClient.SqlConnection conn = new System.Data.SqlClient.SqlConnection(Field_Labour_Header.Connection_String());
            try
            {
                System.Data.SqlClient.SqlCommand cmd = new System.Data.SqlClient.SqlCommand("consp_JOB_COST_Delete", conn);
                cmd.Parameters.AddWithValue("@Task", Task);
                cmd.Parameters.AddWithValue("@Crop", Crop);
                cmd.Parameters.AddWithValue("@Partner", Field_Labour_Header.Partner_Code());
                cmd.Parameters.AddWithValue("@Person", Person);
                cmd.Parameters.AddWithValue("@JobDate", Job_Date);
                conn.Open();
                cmd.CommandTimeout = Database_Connection.GlobalTimeout;
                cmd.CommandType = CommandType.StoredProcedure;
                cmd.ExecuteNonQuery();
            }
            catch (System.Data.SqlClient.SqlException ex)
            {
                // The original SqlException is kept as the inner exception.
                if (ex.Number == 547) // Violation of Foreign key constraint
                {
                    throw new Exception("Unable to delete this record because it is has been used and linked to another record in the database", ex);
                }
                else
                {
                    throw new Exception($"{ex.Message}{Environment.NewLine}" + "DalviTra.Field_Labour_Detail.Cost.Delete", ex);
                }
            }
            catch (Exception ex)
            {
                throw new Exception($"{ex.Message}{Environment.NewLine}" + "DalviTra.Field_Labour_Detail.Cost.Save.Delete", ex);
            }
            finally
            {
                if (conn.State == System.Data.ConnectionState.Open) { conn.Close(); }
            }
        }
    }
}
