/*
 * Stores the time a person spends on an indirect task, with clock-in and clock-out times, minute
 * totals and pay, through stored procedures. A record is loaded through the ID constructor and
 * written through Save. For a new record, Save also closes the person's open production-line
 * allocation and previous open indirect task, and clocks the person on site if needed.
 * GetLastRecord, List and the two checks read data for callers, and BreakMultiDayTasksUp combines
 * List and Save to split tasks that cross midnight into one record per day. Most methods use
 * Database_Connection.SQLConnection and close it in a finally block, while List and
 * ValidateProdutionLineDates let a SqlDataAdapter open its own connection from the connection
 * string.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Threading.Tasks;
using PritaRia.Localistaion;
using DalviTra.Localistaion;

namespace DalviTra
{
    public class Person_Time_Of_Attendance_Indirect_Tasks : PritaRia.Person_Time_Of_Attendance_Indirect_Tasks
    {
        /// <summary>
        /// Used for new records, since Save inserts when ID is Guid.Empty.
        /// </summary>
        public Person_Time_Of_Attendance_Indirect_Tasks() : base()
        {

        }

        /// <summary>
        /// Loads the record at once. LoadDetails does not check that a row was found, so an ID with
        /// no row leaves the loaded fields at their defaults.
        /// </summary>
        public Person_Time_Of_Attendance_Indirect_Tasks(Guid _ID)
        {
            try
            {
                ID = _ID;
                LoadDetails();
            }
            catch (Exception)
            {

                throw;
            }
        }

        private void LoadDetails()
        {
            // The shared connection may already be open in a caller, so it is opened only when
            // closed. weOpenedTheConn records that, and the connection is closed afterwards only
            // in that case.
            SqlConnection SQLConn = Database_Connection.SQLConnection;
            SqlDataReader SQLData;
            bool weOpenedTheConn = false;

            try
            {
                SqlCommand SQLCom;

                SQLCom = new SqlCommand("rppsp_Person_Time_Of_Attendance_Indirect_Tasks_Select", SQLConn);
                SQLCom.Parameters.AddWithValue("@ID", ID);

                SQLCom.CommandTimeout = Database_Connection.GlobalTimeout;

                SQLCom.CommandType = CommandType.StoredProcedure;
                if (SQLConn.State == ConnectionState.Closed)
                {
                    SQLConn.Open();
                    weOpenedTheConn = true;
                }

                SQLData = SQLCom.ExecuteReader();

                // Each row overwrites every field, so if the procedure returns several rows the
                // last one wins.
                while (SQLData.Read())
                {
                    ID = (Guid)SQLData["ID"];
                    Person = (Guid)SQLData["Person"];
                    Task = (Guid)SQLData["Task"];
                    ClockedIn = Convert.ToDateTime(SQLData["ClockedIn"]);

                    // ClockedOut is nullable, and a database NULL leaves it with whatever value it
                    // already held.
                    if (SQLData["ClockedOut"] != null && SQLData["ClockedOut"] != DBNull.Value)
                    {
                        ClockedOut = Convert.ToDateTime(SQLData["ClockedOut"]);
                    }

                    LastModified = Convert.ToDateTime(SQLData["LastModified"]);
                    LastModifiedBy = (Guid)SQLData["LastModifiedBy"];
                    LunchMinutes = (int)SQLData["LunchMinutes"];
                    TotalMinutes = (int)SQLData["TotalMinutes"];
                    NormalMinutes = (int)SQLData["NormalMinutes"];
                    OvertimeMinutes = (int)SQLData["OvertimeMinutes"];
                    TotalPay = (decimal)SQLData["TotalPay"];
                    TotalOvertimePay = (decimal)SQLData["TotalOvertimePay"];
                }

            }
            catch (Exception Error)
            {
                throw new Exception(string.Format("{0}{1}{2}", Error.Message, Environment.NewLine, @"Person_Time_Of_Attendance_Indirect_Tasks.LoadDetails"), Error);
            }
            finally
            {
                if (SQLConn.State == ConnectionState.Open && weOpenedTheConn)
                {
                    SQLConn.Close();
                }
            }
        }

        /// <summary>
        /// Inserts when ID is Guid.Empty and updates otherwise, stamping LastModifiedBy with the
        /// current user either way. Any ID returned by the procedure replaces ID, so after an
        /// insert the object refers to the new row.
        /// </summary>
        public void Save(User CurrentUser)
        {
            SqlCommand SQLCom;
            SqlConnection SQLConn = Database_Connection.SQLConnection;

            try
            {
                LastModifiedBy = CurrentUser.ID;

                if (ID == Guid.Empty)
                {

                    // Starting a new indirect task ends the person's current production-line
                    // allocation: an allocation with no EndDate is closed at the current time.
                    Production_Line_Person_Allocations.LastRecord lastRecord = Production_Line_Person_Allocations.GetLastRecord(Person);

                    if (lastRecord.ID != Guid.Empty && !lastRecord.EndDate.HasValue)
                    {
                        Production_Line_Person_Allocations allocation = new Production_Line_Person_Allocations(lastRecord.ID);
                        allocation.EndDate = WELTERA_Functions.CurrentDateTime();
                        allocation.Save(CurrentUser, null);
                    }

                    // Person here is the Guid field; this loads the full person for the on-site
                    // check and the new clocking.
                    Person person = new Person(Person);

                    // The two branches differ in what is passed to InOnSite, and without ClockedIn the
                    // task starts now; in both, a person not on site gets a new clocking at the
                    // default site stamped with the current time.
                    if (this.ClockedIn != DateTime.MinValue)
                    {
                        if (!person.InOnSite(person, null, this.ClockedIn, this.ClockedOut))
                        {
                            Time_of_Attendance_Clocking clocking = new Time_of_Attendance_Clocking()
                            {
                                Person = person.ID,
                                Clocked_In = DateTime.Now,
                                Site = new Guid(Settings.Setting("DefaultSite"))
                            };
                            clocking.Save(CurrentUser, false);

                            person.ClockedIn = true;
                            person.Save();
                        }
                    }
                    else
                    {
                        if (!person.InOnSite(person, null, null, this.ClockedOut))
                        {
                            Time_of_Attendance_Clocking clocking = new Time_of_Attendance_Clocking()
                            {
                                Person = person.ID,
                                Clocked_In = DateTime.Now,
                                Site = new Guid(Settings.Setting("DefaultSite"))
                            };
                            clocking.Save(CurrentUser, false);

                            person.ClockedIn = true;
                            person.Save();
                        }
                        this.ClockedIn = WELTERA_Functions.CurrentDateTime();
                    }

                    Person_Time_Of_Attendance_Indirect_Tasks.LastRecord lastIndirectRecord = Person_Time_Of_Attendance_Indirect_Tasks.GetLastRecord(person);

                    // The previous open indirect task is closed at the current time. Its ID is not
                    // empty, so its own Save takes the update branch and does not repeat these
                    // new-record steps.
                    if (lastIndirectRecord.ID != Guid.Empty && lastIndirectRecord.ClockedOut == null)
                    {
                        Person_Time_Of_Attendance_Indirect_Tasks indirectTask = new Person_Time_Of_Attendance_Indirect_Tasks(lastIndirectRecord.ID);
                        indirectTask.ClockedOut = WELTERA_Functions.CurrentDateTime();
                        indirectTask.Save(CurrentUser);
                    }

                    SQLCom = new SqlCommand("rppsp_Person_Time_Of_Attendance_Indirect_Tasks_Insert", SQLConn);
                }
                else
                {
                    SQLCom = new SqlCommand("rppsp_Person_Time_Of_Attendance_Indirect_Tasks_Update", SQLConn);
                    SQLCom.Parameters.AddWithValue("@ID", ID);
                }

				SQLCom.Parameters.AddWithValue("@Person", Person);
				SQLCom.Parameters.AddWithValue("@Task", Task);
				SQLCom.Parameters.AddWithValue("@ClockedIn", ClockedIn);


				// A null ClockedOut is sent as DBNull, which keeps the task open in the database.
				if (ClockedOut != null)
				{
					SQLCom.Parameters.AddWithValue("@ClockedOut", ClockedOut);
				}
				else
				{
					SQLCom.Parameters.AddWithValue("@ClockedOut", DBNull.Value);
				}

				SQLCom.Parameters.AddWithValue("@LastModifiedBy", LastModifiedBy);
				SQLCom.Parameters.AddWithValue("@LunchMinutes", LunchMinutes);
				SQLCom.Parameters.AddWithValue("@TotalMinutes", TotalMinutes);
				SQLCom.Parameters.AddWithValue("@NormalMinutes", NormalMinutes);
				SQLCom.Parameters.AddWithValue("@OvertimeMinutes", OvertimeMinutes);
				SQLCom.Parameters.AddWithValue("@TotalPay", TotalPay);
				SQLCom.Parameters.AddWithValue("@TotalOvertimePay", TotalOvertimePay);

				// On an update with no ClockedIn nothing is written; a new task without one was
				// given the current time above.
				if (this.ClockedIn != DateTime.MinValue)
				{
					SQLConn.Open();
					SQLCom.CommandTimeout = Database_Connection.GlobalTimeout;
					SQLCom.CommandType = CommandType.StoredProcedure;
					SqlDataReader SQLData = SQLCom.ExecuteReader();
					while (SQLData.Read())
					{
						// ID is taken from the rows the procedure returns, and with no rows it
						// keeps its value.
						ID = (Guid)SQLData["ID"];
					}
				}
            }
            catch (Exception Error)
            {
                throw new Exception(string.Format("{0}{1}{2}", Error.Message, Environment.NewLine, @"Person_Time_Of_Attendance_Indirect_Tasks.LoadDetails"), Error);
            }
            finally
            {
                if (SQLConn.State == ConnectionState.Open) { SQLConn.Close(); }
            }
        }

        public static LastRecord GetLastRecord(Person Person)
        {
            LastRecord lastRecord = new LastRecord();
            SqlConnection SQLConn = Database_Connection.SQLConnection;

            try
            {
                SqlCommand SQLCom;
                SQLCom = new SqlCommand("rppsp_Person_Time_Of_Attendance_Indirect_Tasks_Select", SQLConn);
                SQLCom.Parameters.AddWithValue("@Person", Person.ID);

                SQLCom.CommandTimeout = Database_Connection.GlobalTimeout;

                SQLCom.CommandType = CommandType.StoredProcedure;
                SQLConn.Open();
                SqlDataReader SQLData = SQLCom.ExecuteReader();

                while (SQLData.Read())
                {
                    lastRecord.ID = new Guid(SQLData["ID"].ToString());
                    lastRecord.ClockedIn = (DateTime)SQLData["ClockedIn"];

                    // ClockedOut stays null for an open task, and Save relies on that null to
                    // decide whether to close it.
                    if (SQLData["ClockedOut"] != null && SQLData["ClockedOut"] != DBNull.Value)
                    {
                        lastRecord.ClockedOut = (DateTime)SQLData["ClockedOut"];
                    }
                }
            }
            catch (Exception Error)
            {
                throw new Exception(string.Format("{0}{1}{2}", Error.Message, Environment.NewLine, @"Person_Time_Of_Attendance_Indirect_Tasks.LoadDetails"), Error);
            }
            finally
            {
                if (SQLConn.State == ConnectionState.Open) { SQLConn.Close(); }
            }
            return lastRecord;
        }

        /// <summary>
        /// Every filter is optional: null, Guid.Empty or DateTime.MinValue is sent as DBNull. Both
        /// encryption keys are always passed along with the filters.
        /// </summary>
        public static DataTable List(Guid? Task = null, Guid? Person = null, DateTime? DateFrom = null, DateTime? DateTo = null)
        {
            DataTable dataTable = new DataTable("tblPersonIndirectTaskAllocations");
            SqlDataAdapter SQLDa = null;

            try
            {
                SQLDa = new SqlDataAdapter("rppsp_Person_Time_Of_Attendance_Indirect_Tasks_List", Database_Connection.ConnectionString);
                SQLDa.SelectCommand.Parameters.AddWithValue("@PeopleEncryptionKey", Encryption.Key_People);
                SQLDa.SelectCommand.Parameters.AddWithValue("@EncryptionKey", Encryption.Key_Users);

                if (Task == null || Task == Guid.Empty)
                {
                    SQLDa.SelectCommand.Parameters.AddWithValue("@Task", DBNull.Value);
                }
                else
                {
                    SQLDa.SelectCommand.Parameters.AddWithValue("@Task", Task);
                }

                if (Person == null || Person == Guid.Empty)
                {
                    SQLDa.SelectCommand.Parameters.AddWithValue("@Person", DBNull.Value);
                }
                else
                {
                    SQLDa.SelectCommand.Parameters.AddWithValue("@Person", Person);
                }

                if (DateFrom == null || DateFrom == DateTime.MinValue)
                {
                    SQLDa.SelectCommand.Parameters.AddWithValue("@DateFrom", DBNull.Value);
                }
                else
                {
                    SQLDa.SelectCommand.Parameters.AddWithValue("@DateFrom", DateFrom.Value.Date);
                }

                if (DateTo == null || DateTo == DateTime.MinValue)
                {
                    SQLDa.SelectCommand.Parameters.AddWithValue("@DateTo", DBNull.Value);
                }
                else
                {
                    // DateFrom is cut to midnight and DateTo moved to the last second of its day,
                    // so a DateTo at 14:30 becomes 23:59:59 of that day and the whole day is
                    // included.
                    SQLDa.SelectCommand.Parameters.AddWithValue("@DateTo", DateTo.Value.Date.AddDays(1).AddSeconds(-1));
                }


                SQLDa.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;

                SQLDa.SelectCommand.CommandType = CommandType.StoredProcedure;
                SQLDa.Fill(dataTable);
            }
            catch (Exception Error)
            {
                throw new Exception(string.Format("{0}{1}{2}", Error.Message, Environment.NewLine, @"Person_Time_Of_Attendance_Indirect_Tasks.List"), Error);
            }

            return dataTable;
        }

        public void Delete()
        {
            SqlConnection SQLConn = Database_Connection.SQLConnection;
            try
            {
                SQLConn = Database_Connection.SQLConnection;
                SqlCommand SQLCom;

                SQLCom = new SqlCommand("rppsp_Person_Time_Of_Attendance_Indirect_Tasks_Delete", SQLConn);
                SQLCom.Parameters.AddWithValue("@ID", ID);

                SQLCom.CommandTimeout = Database_Connection.GlobalTimeout;

                SQLCom.CommandType = CommandType.StoredProcedure;
                SQLConn.Open();
                SQLCom.ExecuteNonQuery();
            }
            catch (SqlException Error)
            {
                // SQL Server error 547 is a constraint conflict, raised here when other rows still
                // reference this one, and it is turned into a readable message.
                if (Error.Number == 547)
                {
                    throw new Exception("Unable to delete this record because it is has been used and linked to another record in the database", Error);
                }
                else
                {
                    throw new Exception(string.Format("{0}{1}{2}", Error.Message, Environment.NewLine, @"Person_Time_Of_Attendance_Indirect_Tasks.Delete"), Error);
                }
            }
            catch (Exception Error)
            {
                throw new Exception(string.Format("{0}{1}{2}", Error.Message, Environment.NewLine, "Person_Time_Of_Attendance_Indirect_Tasks.Delete"), Error);
            }
            finally
            {
                if (SQLConn.State == ConnectionState.Open) { SQLConn.Close(); }
            }
        }

        /// <summary>
        /// Returns false when the procedure returns any row whose ID parses to a Guid that is
        /// neither empty nor the given ID, so the record being edited does not clash with itself.
        /// Example: editing record A, if rows A and B come back then B makes the result false, and
        /// if only A comes back the result stays true.
        /// </summary>
        public static Boolean ValidateProdutionLineDates(Guid Person, Guid ID, DateTime ClockedIn, DateTime? ClockedOut)
        {
            Boolean valid = true;
            DataTable dataTable = new DataTable();
            SqlDataAdapter SQLDa = null;

            try
            {
                SQLDa = new SqlDataAdapter("rppsp_Person_Time_Of_Attendance_Indirect_Tasks_Validate_Dates", Database_Connection.ConnectionString);
                SQLDa.SelectCommand.Parameters.AddWithValue("@Person", Person);
                SQLDa.SelectCommand.Parameters.AddWithValue("@DateFrom", ClockedIn);

                // @DateTo is not sent at all when there is no clock-out or it is
                // DateTime.MinValue.
                if (ClockedOut != null && ClockedOut.Value != DateTime.MinValue)
                {
                    SQLDa.SelectCommand.Parameters.AddWithValue("@DateTo", ClockedOut.Value);
                }

                SQLDa.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;

                SQLDa.SelectCommand.CommandType = CommandType.StoredProcedure;
                SQLDa.Fill(dataTable);

                foreach (DataRow row in dataTable.Rows)
                {

                    Guid dataId = Guid.Empty;
                    if (Guid.TryParse(row["ID"].ToString(), out dataId))
                    {
                        if (dataId != ID && dataId != Guid.Empty)
                        {
                            valid = false;
                        }
                    }
                }

            }
            catch (Exception Error)
            {
                throw new Exception(string.Format("{0}{1}{2}", Error.Message, Environment.NewLine, @"Person_Time_Of_Attendance_Indirect_Tasks.ValidateProdutionLineDates"), Error);
            }

            return valid;
        }

        /// <summary>
        /// Only the two dates are passed, with no person. The result is true as soon as any
        /// returned row has an ID that parses as a Guid, and no rows, or none with a parseable ID,
        /// gives false.
        /// </summary>
        public static Boolean AllocationDates_WasOnSite(DateTime DateFrom, DateTime DateTo)
        {
            Boolean valid = false;
            SqlConnection SQLConn = Database_Connection.SQLConnection;

            try
            {
                SqlCommand SQLCom;

                SQLCom = new SqlCommand("rppsp_Person_Time_Of_Attendance_Indirect_Tasks_Was_Onsite_Between", SQLConn);
                SQLCom.Parameters.AddWithValue("@DateFrom", DateFrom);
                SQLCom.Parameters.AddWithValue("@DateTo", DateTo);
                SQLCom.CommandTimeout = Database_Connection.GlobalTimeout;

                SQLCom.CommandType = CommandType.StoredProcedure;
                SQLConn.Open();
                SqlDataReader SQLData = SQLCom.ExecuteReader();

                if (SQLData.HasRows)
                {
                    while (SQLData.Read())
                    {
                        Guid processCentreOccupancyId = Guid.Empty;
                        if (Guid.TryParse(SQLData["ID"].ToString(), out processCentreOccupancyId))
                        {
                            valid = true;
                        }
                    }
                }
            }
            catch (Exception Error)
            {
                throw new Exception(string.Format("{0}{1}{2}", Error.Message, Environment.NewLine, @"Person_Time_Of_Attendance_Indirect_Tasks.AllocationDates_WasOnSite"), Error);
            }
            finally
            {
                if (SQLConn.State == ConnectionState.Open) { SQLConn.Close(); }
            }

            return valid;
        }

        public static void BreakMultiDayTasksUp(User CurrentUser, DateTime DateFrom, DateTime DateTo)
        {
            try
            {
                // The range is widened to whole days, from midnight of DateFrom to 23:59:59 of
                // DateTo.
                DateFrom = DateFrom.Date;
                DateTo = DateTo.Date.AddDays(1).AddSeconds(-1);

                DataTable tasks = List(null, null, DateFrom, DateTo);

                foreach (DataRow row in tasks.Rows)
                {
                    DateTime timeIn = DateTime.MinValue;
                    DateTime timeOut = DateTime.MinValue;

                    DateTime.TryParse(row["Clocked In"].ToString(), out timeIn);

                    Boolean currentlyAtWork = false;

                    // An open task is treated as ending now so its span can be measured, and is
                    // flagged so that its final piece stays open.
                    if (row["Clocked Out"] == DBNull.Value)
                    {
                        timeOut = DateTime.Now;
                        currentlyAtWork = true;
                    }
                    else
                    {
                        DateTime.TryParse(row["Clocked Out"].ToString(), out timeOut);
                    }

                    // Only tasks whose start and end fall on different calendar days are split;
                    // the rest are left as they are.
                    if (timeIn.Date != timeOut.Date)
                    {
                        // Each calendar day from the start day to the end day gets one piece.
                        // Example: clocked in at 22:00 and out at 06:00 two days later gives 22:00
                        // to 23:59:59 and 00:00 to 23:59:59, both inserted as new records, then
                        // 00:00 to 06:00 saved under the original ID.
                        for (DateTime dtDate = timeIn.Date; dtDate <= timeOut.Date; dtDate = dtDate.AddDays(1))
                        {
                            Person_Time_Of_Attendance_Indirect_Tasks toaIndirect = new Person_Time_Of_Attendance_Indirect_Tasks();

                            if (dtDate.Date == timeIn.Date)
                            {
                                toaIndirect.ClockedIn = timeIn;
                            }
                            else
                            {
                                toaIndirect.ClockedIn = dtDate.Date;
                            }

                            if (dtDate.Date == timeOut.Date)
                            {
                                if (currentlyAtWork)
                                {
                                    toaIndirect.ClockedOut = null;
                                }
                                else
                                {
                                    toaIndirect.ClockedOut = timeOut;
                                }

                                // Only the last day's piece keeps the original row's ID, so Save
                                // updates that row in place to cover just the final day.
                                toaIndirect.ID = new Guid(row["ID"].ToString());
                            }
                            else
                            {
                                toaIndirect.ClockedOut = dtDate.Date.AddDays(1).AddSeconds(-1);
                                // Earlier pieces get Guid.Empty, so Save inserts them and runs its
                                // new-record steps for each one.
                                toaIndirect.ID = Guid.Empty;
                            }

                            // The remaining fields are copied from the list row, and lunch minutes
                            // are set to zero on every piece.
                            toaIndirect.LastModified = (DateTime)row["Last Modified"];
                            toaIndirect.LastModifiedBy = new Guid(row["LastModifiedBy"].ToString());
                            toaIndirect.LunchMinutes = 0;
                            toaIndirect.Person = new Guid(row["Person"].ToString());
                            toaIndirect.Task = new Guid(row["Task"].ToString());

                            toaIndirect.Save(CurrentUser);
                        }
                    }
                }
            }
            catch (Exception Error)
            {
                throw new Exception(string.Format("{0}{1}{2}", Error.Message, Environment.NewLine, "Person_Time_Of_Attendance_Indirect_Tasks.BreakMultiDayTasksUp"), Error);
            }
        }

        /// <summary>
        /// Holds the result of GetLastRecord. ID is Guid.Empty when nothing was found, and
        /// ClockedOut is null while the task is still open.
        /// </summary>
        public struct LastRecord
        {
            public Guid ID;
            public DateTime ClockedIn;
            public DateTime? ClockedOut;
        }
    }
}
