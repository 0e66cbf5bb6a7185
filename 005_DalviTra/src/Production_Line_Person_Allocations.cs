/*
 * Reads and writes a person's allocations to production lines through stored procedures, and keeps
 * attendance in step when an allocation starts. Saving a new open allocation may first clock the
 * person on site. It then closes their previous open allocation and any running indirect-task time
 * before inserting the new row. Closing an allocation with a null Sender triggers the lunch
 * costing for that day. The close of the previous allocation calls Save again with this instance
 * as Sender, which keeps the costing from running for it. Static helpers list allocations, check
 * date clashes, find a person's latest allocation and close every open allocation on a line.
 */
namespace DalviTra
{
    using System;
    using System.Data;
    using System.Data.SqlClient;

    /// <summary>
    /// Production Line Person Allocations
    /// </summary>
    /// <seealso cref="DalviTra_Portable.Production_Line_Person_Allocations" />
    public class Production_Line_Person_Allocations : DalviTra_Portable.Production_Line_Person_Allocations
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="Production_Line_Person_Allocations" /> class.
        /// </summary>
        public Production_Line_Person_Allocations()
        {
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="Production_Line_Person_Allocations" /> class.
        /// </summary>
        /// <param name="_ID">The ID.</param>
        /// <exception cref="System.Exception"></exception>
        public Production_Line_Person_Allocations(Guid _ID)
        {
            // ID is set before LoadDetails because the select is keyed on it. Any failure
            // propagates unchanged. If no row matches, the object keeps the given ID and its other
            // properties keep the values they had.
            try
            {
                this.ID = _ID;
                this.LoadDetails();
            }
            catch (Exception)
            {
                throw;
            }
        }

        /// <summary>
        /// Loads the details.
        /// </summary>
        /// <exception cref="System.Exception"></exception>
        private void LoadDetails()
        {
            SqlConnection SQLConn = Database_Connection.SQLConnection;

            try
            {
                SqlCommand sqlCmd = new SqlCommand("rppsp_Production_Line_Person_Allocations_Select", SQLConn);
                sqlCmd.Parameters.AddWithValue("@ID", this.ID);
                sqlCmd.CommandTimeout = Database_Connection.GlobalTimeout;
                sqlCmd.CommandType = CommandType.StoredProcedure;

                SQLConn.Open();

                SqlDataReader dr = sqlCmd.ExecuteReader();
                // If the procedure returns several rows, the last one's values remain. With no
                // rows nothing is assigned.
                while (dr.Read())
                {
                    this.ID = (Guid)dr["ID"];
                    this.Person = (Guid)dr["Person"];
                    // ProductionLine goes through ToString and the Guid constructor. A NULL column
                    // becomes an empty string and throws FormatException rather than giving
                    // Guid.Empty.
                    this.ProductionLine = new Guid(dr["ProductionLine"].ToString());

                    this.StartDate = Convert.ToDateTime(dr["StartDate"]);

                    // EndDate is assigned only when the column has a value. A NULL leaves whatever
                    // the property already held rather than clearing it.
                    if (dr["EndDate"] != DBNull.Value)
                    {
                        this.EndDate = Convert.ToDateTime(dr["EndDate"]);
                    }

                    // Action is derived from EndDate: an open allocation with no end reads as
                    // Start, and a closed one reads as Finish.
                    this.Action = dr["EndDate"] == DBNull.Value ? ModeType.Start : ModeType.Finish;

                    this.EnteredBy = (Guid)dr["EnteredBy"];

                    this.LastModified = Convert.ToDateTime(dr["LastModified"]);
                    this.LastModifiedBy = (Guid)dr["LastModifiedBy"];

                    // The unboxing cast needs the column to be a SQL int. A NULL or another
                    // numeric type throws InvalidCastException.
                    this.LunchMinutes = (int)dr["Lunch_Minutes"];
                }
            }
            catch (Exception error)
            {
                // Only the message is kept, with the method name appended on a new line. The
                // original exception is not attached as InnerException, so callers lose its type
                // and stack.
                throw new Exception(error.Message + Environment.NewLine + "Production_Line_Person_Allocations.LoadDetails");
            }
            finally
            {
                if (SQLConn.State == ConnectionState.Open)
                {
                    SQLConn.Close();
                }
            }
        }

        /// <summary>
        /// Saves the specified current user.
        /// </summary>
        /// <param name="CurrentUser">The current user.</param>
        /// <param name="Sender">The sender.</param>
        /// <exception cref="System.Exception"></exception>
        public void Save(User CurrentUser, object Sender)
        {
            // An empty ID inserts a new row with its attendance side effects, and any other ID
            // updates the existing row. CurrentUser must be non-null because its ID is read first.
            // A Time_of_Attendance_Clocking sender skips the clock-in, and any non-null sender
            // skips the lunch costing.
            SqlCommand sqlCmd;

            SqlConnection SQLConn = Database_Connection.SQLConnection;

            try
            {
                // This is set before branching so the update path can send it. The insert path
                // does not send LastModifiedBy.
                this.LastModifiedBy = CurrentUser.ID;

                if (this.ID == Guid.Empty)
                {
                    Person person = new Person(this.Person);

                    bool onSite = false;

                    // DateTime.MinValue marks an unset StartDate. With a start date the on-site
                    // check covers StartDate to EndDate. Without one it passes null as the start,
                    // and StartDate is set to now only afterwards, so the check never sees that
                    // stamped time.
                    if (this.StartDate != DateTime.MinValue)
                    {
                        onSite = person.InOnSite(person, null, this.StartDate, this.EndDate);
                    }
                    else
                    {
                        onSite = person.InOnSite(person, null, null, this.EndDate);
                        this.StartDate = DateTime.Now;
                    }

                    // Clocking in only happens for an open allocation, with no EndDate, for
                    // someone not already on site. A closed, back-dated allocation never clocks
                    // the person in.
                    if (onSite == false && !this.EndDate.HasValue)
                    {
                        // The clocking object is created before the Sender test because its type
                        // is what the test compares against. When the test matches, the object is
                        // simply discarded.
                        Time_of_Attendance_Clocking toaClock = new Time_of_Attendance_Clocking();
                        if (Sender != null && Sender.GetType() == toaClock.GetType())
                        {
                            // Dont log clocking time as it is handled by the page that initiated this code, otherwise infinite loop
                        }
                        else
                        {
                            // Clock user onsite
                            toaClock.Person = person.ID;
                            toaClock.Clocked_In = System.DateTime.Now;
                            // The clocking site comes from the DefaultSite setting. A value that
                            // is not a GUID makes the Guid constructor throw, and the save fails
                            // before any allocation is written.
                            toaClock.Site = new Guid(Settings.Setting("DefaultSite", false));
                            toaClock.Save(CurrentUser, false);

                            // The person record is flagged and saved as well, so the person row
                            // agrees with the new clocking row.
                            person.ClockedIn = true;
                            person.Save();
                        }
                    }

                    // Get last record

                    LastRecord prev = GetLastRecord(this.Person);

                    // GetLastRecord runs before the insert, so it returns the person's previous
                    // allocation and not this one. Only an open new allocation closes the previous
                    // open one. Example: a person on line A since 08:00 who starts line B at 10:30
                    // gets A closed at about 10:30, then B inserted, leaving one open allocation.
                    if (this.EndDate.HasValue == false)
                    {
                        if (prev.ID != Guid.Empty)
                        {
                            if (!prev.EndDate.HasValue)
                            {
                                // Off previous allocation, send our time on this one
                                Production_Line_Person_Allocations production_Line_Person_Allocations = new Production_Line_Person_Allocations(prev.ID);
                                production_Line_Person_Allocations.EndDate = DateTime.Now;
                                // The previous allocation has an ID, so this nested Save takes the
                                // update path and skips all clocking. Passing this as Sender keeps
                                // the nested save from running the lunch costing.
                                production_Line_Person_Allocations.Save(CurrentUser, this);
                            }
                        }
                    }

                    // This check sits outside the EndDate test. Every new allocation, open or
                    // closed, ends any indirect-task time still running for the person.
                    Person_Time_Of_Attendance_Indirect_Tasks.LastRecord latestRecordIndirect = Person_Time_Of_Attendance_Indirect_Tasks.GetLastRecord(new Person(this.Person));
                    if (latestRecordIndirect.ID != Guid.Empty)
                    {
                        if (latestRecordIndirect.ClockedOut.HasValue == false)
                        {
                            // User still on indirect time, clock them off
                            Person_Time_Of_Attendance_Indirect_Tasks updateIndirect = new Person_Time_Of_Attendance_Indirect_Tasks(latestRecordIndirect.ID);
                            // This uses WELTERA_Functions.CurrentDateTime, while the allocation close
                            // above uses DateTime.Now, so the two end times can come from
                            // different clocks.
                            updateIndirect.ClockedOut = WELTERA_Functions.CurrentDateTime();
                            // This save and the previous allocation's close both happen before the
                            // insert runs. An error from here on leaves those changes in place
                            // with no new allocation row.
                            updateIndirect.Save(CurrentUser);
                        }
                    }

                    // Insert-only parameters are the creator, line and person. ID is not sent; the
                    // procedure's result set supplies it below.
                    sqlCmd = new SqlCommand("rppsp_Production_Line_Person_Allocations_Insert", SQLConn);
                    sqlCmd.Parameters.AddWithValue("@EnteredBy", this.EnteredBy);
                    sqlCmd.Parameters.AddWithValue("@ProductionLine", this.ProductionLine);
                    sqlCmd.Parameters.AddWithValue("@Person", this.Person);
                }
                else
                {
                    // The update path sends only the key and the editor, so an update never
                    // changes the line or person of an allocation.
                    sqlCmd = new SqlCommand("rppsp_Production_Line_Person_Allocations_Update", SQLConn);
                    sqlCmd.Parameters.AddWithValue("@ID", this.ID);
                    sqlCmd.Parameters.AddWithValue("@LastModifiedBy", this.LastModifiedBy);

                    // Action becomes Finish in memory for every update, even when EndDate is still
                    // empty.
                    this.Action = ModeType.Finish;
                }

                // The remaining parameters are common to both the insert and the update
                // procedures.
                sqlCmd.Parameters.AddWithValue("@LunchMinutes", this.LunchMinutes);
                sqlCmd.Parameters.AddWithValue("@StartDate", this.StartDate);

                if (this.EndDate.HasValue == true)
                {
                    sqlCmd.Parameters.AddWithValue("@EndDate", this.EndDate);
                }
                else
                {
                    // An open allocation sends DBNull, so the stored EndDate is NULL.
                    sqlCmd.Parameters.AddWithValue("@EndDate", DBNull.Value);
                }

                // On an update with no StartDate nothing is written; a new allocation without one
                // was given the current time above.
                if (this.StartDate != DateTime.MinValue)
                {
                    SQLConn.Open();
                    sqlCmd.CommandTimeout = Database_Connection.GlobalTimeout;
                    sqlCmd.CommandType = CommandType.StoredProcedure;

                    // The result set carries the row's ID, which is copied back so a second Save
                    // on this object updates instead of inserting again. If no row comes back, ID
                    // stays as it was.
                    SqlDataReader dr = sqlCmd.ExecuteReader();

                    while (dr.Read())
                    {
                        this.ID = (Guid)dr["ID"];
                    }
                }

                // Calculate costing for day

                if (this.EndDate.HasValue == true && Sender == null)
                {
                    // Costing runs only when a closed allocation is saved by a top-level caller;
                    // nested closes pass a Sender and are left out. The person is reloaded, and
                    // EndDate is the date handed to the lunch calculation.
                    DalviTra.Costings.Calculate_Lunch(new Person(this.Person), (DateTime)this.EndDate, CurrentUser);
                }
            }
            catch (Exception error)
            {
                // As in LoadDetails, only the message and method name survive; no InnerException
                // is attached.
                throw new Exception(error.Message + Environment.NewLine + "Production_Line_Person_Allocations.Save");
            }
            finally
            {
                if (SQLConn.State == ConnectionState.Open)
                {
                    SQLConn.Close();
                }
            }
        }

        /// <summary>
        /// Validates the produtionl ine dates.
        /// </summary>
        /// <param name="Person">The person.</param>
        /// <param name="ID">The allocation ID.</param>
        /// <param name="AllocationStartDate">The allocation start date.</param>
        /// <param name="AllocationEndDate">The allocation end date.</param>
        /// <returns></returns>
        /// <exception cref="System.Exception"></exception>
        public static bool ValidateProdutionLineDates(Guid Person, Guid ID, DateTime AllocationStartDate, DateTime? AllocationEndDate)
        {
            // Valid starts true, so an empty result means no clash.
            bool Valid = true;
            DataTable dt = new DataTable();

            SqlDataAdapter da = null;

            try
            {
                // The adapter is given a connection string, so Fill opens and closes its own
                // connection.
                da = new SqlDataAdapter("rppsp_Production_Line_Person_Allocation_Validate_Dates", Database_Connection.ConnectionString);

                da.SelectCommand.Parameters.AddWithValue("@Person", Person);
                da.SelectCommand.Parameters.AddWithValue("@DateFrom", AllocationStartDate);

                // @DateTo is left out entirely for a null or MinValue end. The procedure then
                // works with its own default for an open-ended range.
                if (AllocationEndDate != null)
                {
                    if (AllocationEndDate != DateTime.MinValue)
                    {
                        da.SelectCommand.Parameters.AddWithValue("@DateTo", AllocationEndDate);
                    }
                }

                da.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                da.SelectCommand.CommandType = CommandType.StoredProcedure;

                da.Fill(dt);

                // Any returned row whose ID parses to a non-empty GUID other than the given ID
                // makes the result false. Passing the allocation's own ID lets an edit ignore its
                // own row, while Guid.Empty for a new allocation counts every row. For example,
                // rows X and Y checked with ID X give false because of Y; row X alone gives true.
                foreach (DataRow row in dt.Rows)
                {
                    Guid ReturnResult = Guid.Empty;

                    if (Guid.TryParse(row["ID"].ToString(), out ReturnResult))
                    {
                        if (ReturnResult != ID)
                        {
                            if (ReturnResult != Guid.Empty)
                            {
                                Valid = false;
                            }
                        }
                    }
                }
            }
            catch (Exception error)
            {
                throw new Exception(error.Message + Environment.NewLine + "Production_Line_Person_Allocations.ValidateProdutionLineDates");
            }

            return Valid;
        }

        /// <summary>
        /// Lists the specified production line.
        /// </summary>
        /// <param name="ProductionLine">The production line.</param>
        /// <param name="Person">The person.</param>
        /// <param name="DateFrom">The date from.</param>
        /// <param name="DateTo">The date.</param>
        /// <param name="Active">The active.</param>
        /// <returns></returns>
        /// <exception cref="System.Exception"></exception>
        public static DataTable List(Guid? ProductionLine = null, Guid? Person = null, DateTime? DateFrom = null, DateTime? DateTo = null, bool? Active = null)
        {
            // Empty GUIDs and DateTime.MinValue count as no filter and are sent as DBNull, the
            // same as null.
            DataTable dt = new DataTable("tblProductionLinePersonAllocations");
            SqlDataAdapter da = null;

            try
            {
                da = new SqlDataAdapter("rppsp_Production_Line_Person_Allocations_List", Database_Connection.ConnectionString);

                da.SelectCommand.Parameters.AddWithValue("@PeopleEncryptionKey", Encryption.Key_People);
                da.SelectCommand.Parameters.AddWithValue("@EncryptionKey", Encryption.Key_Users);

                if (ProductionLine != null && ProductionLine.Value != Guid.Empty)
                {
                    da.SelectCommand.Parameters.AddWithValue("@ProductionLine", ProductionLine.Value);
                }
                else
                {
                    da.SelectCommand.Parameters.AddWithValue("@ProductionLine", System.DBNull.Value);
                }

                if (Person != null && Person.Value != Guid.Empty)
                {
                    da.SelectCommand.Parameters.AddWithValue("@Person", Person.Value);
                }
                else
                {
                    da.SelectCommand.Parameters.AddWithValue("@Person", System.DBNull.Value);
                }

                if (DateFrom != null && DateFrom.Value != DateTime.MinValue)
                {
                    da.SelectCommand.Parameters.AddWithValue("@DateFrom", DateFrom.Value);
                }
                else
                {
                    da.SelectCommand.Parameters.AddWithValue("@DateFrom", System.DBNull.Value);
                }

                if (DateTo != null && DateTo.Value != DateTime.MinValue)
                {
                    // DateTo is moved forward one day, so a DateTo at midnight reaches to midnight
                    // at the end of that day.
                    da.SelectCommand.Parameters.AddWithValue("@DateTo", DateTo.Value.AddDays(1));
                }
                else
                {
                    da.SelectCommand.Parameters.AddWithValue("@DateTo", System.DBNull.Value);
                }

                // Active is not sent at all when null, unlike the other filters, which are sent as
                // DBNull.
                if (Active != null)
                {
                    da.SelectCommand.Parameters.AddWithValue("@Active", Active);
                }

                da.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                da.SelectCommand.CommandType = CommandType.StoredProcedure;

                da.Fill(dt);
            }
            catch (Exception error)
            {
                throw new Exception(error.Message + Environment.NewLine + "Production_Line_Person_Allocations.List");
            }

            return dt;
        }

        /// <summary>
        /// Gets the last record.
        /// </summary>
        /// <param name="Person">The person.</param>
        /// <returns></returns>
        public static LastRecord GetLastRecord(Person Person)
        {
            try
            {
                // Person must be non-null; its ID is handed to the GUID overload, which does the
                // query.
                return GetLastRecord(Person.ID);
            }
            catch (Exception error)
            {
                throw error;
            }
        }

        /// <summary>
        /// Gets the last record.
        /// </summary>
        /// <param name="Person">The person.</param>
        /// <returns></returns>
        /// <exception cref="System.Exception"></exception>
        public static LastRecord GetLastRecord(Guid Person)
        {
            // A default struct is returned when no row matches, with ID Guid.Empty and EndDate
            // null. Callers test the empty ID to mean no previous allocation.
            LastRecord LastRecord_ = new LastRecord();

            SqlConnection SQLConn = Database_Connection.SQLConnection;

            try
            {
                SqlCommand sqlCmd = new SqlCommand("rppsp_PRODUCTION_LINE_Person_Allocation_Latest_Select", SQLConn);
                sqlCmd.Parameters.AddWithValue("@Person", Person);
                sqlCmd.CommandTimeout = Database_Connection.GlobalTimeout;
                sqlCmd.CommandType = CommandType.StoredProcedure;

                SQLConn.Open();

                SqlDataReader dr = sqlCmd.ExecuteReader();
                // With several rows the last one read wins, so the procedure's ordering decides
                // which allocation counts as latest.
                while (dr.Read())
                {
                    LastRecord_.ID = new Guid(dr["ID"].ToString());

                    LastRecord_.Line = new Guid(dr["ProductionLine"].ToString());

                    // StartDate is unboxed directly, so a NULL start throws. EndDate stays null
                    // for an open allocation.
                    LastRecord_.StartDate = (DateTime)dr["StartDate"];

                    if (dr["EndDate"] != DBNull.Value)
                    {
                        LastRecord_.EndDate = (DateTime)dr["EndDate"];
                    }
                }
            }
            catch (Exception error)
            {
                // Unlike LoadDetails, this wrapper keeps the original exception as InnerException.
                throw new Exception(error.Message + Environment.NewLine + "Production_Line_Person_Allocations.List", error);
            }
            finally
            {
                if (SQLConn.State == ConnectionState.Open)
                {
                    SQLConn.Close();
                }
            }

            return LastRecord_;
        }

        /// <summary>
        /// Deletes this instance.
        /// </summary>
        /// <exception cref="System.Exception">Unable to delete this record because it is has been used and linked to another record in the database</exception>
        public void Delete()
        {
            SqlConnection SQLConn = Database_Connection.SQLConnection;

            try
            {
                SQLConn = Database_Connection.SQLConnection;

                SqlCommand sqlCmd = new SqlCommand("rppsp_Production_Line_Person_Allocations_Delete", SQLConn);
                sqlCmd.Parameters.AddWithValue("@ID", this.ID);
                sqlCmd.CommandTimeout = Database_Connection.GlobalTimeout;
                sqlCmd.CommandType = CommandType.StoredProcedure;

                SQLConn.Open();

                // The affected row count is ignored. Deleting an ID that matches no row completes
                // without error unless the procedure raises one.
                sqlCmd.ExecuteNonQuery();
            }
            catch (SqlException sqlE)
            {
                // 547 is SQL Server's constraint-conflict error. It is turned into a readable
                // message for the case where other rows still reference this allocation.
                if (sqlE.Number == 547)
                {
                    throw new System.Exception("Unable to delete this record because it is has been used and linked to another record in the database", sqlE);
                }

                throw new Exception(sqlE.Message + Environment.NewLine + "Production_Line_Person_Allocations.Delete", sqlE);
            }
            catch (Exception error)
            {
                throw new Exception(error.Message + " | " + "DalviTra.Production_Line_Person_Allocations.Delete", error);
            }
            finally
            {
                if (SQLConn.State == ConnectionState.Open)
                {
                    SQLConn.Close();
                }
            }
        }

        /// <summary>
        /// Logs a current production line off.
        /// </summary>
        /// <param name="CurrentUser">The current user.</param>
        /// <param name="Line">The production line.</param>
        public static void LogEveryoneOff(User CurrentUser, Production_Line Line)
        {
            try
            {
                // Every allocation on the line is listed, with no person or date filter and Active
                // left unsent.
                DataTable dt = List(Line.ID, null, null, null, null);

                // [End] is the list procedure's end-date column, and only rows without one are
                // reloaded.
                foreach (DataRow row in dt.Select("[End] IS NULL"))
                {
                    Production_Line_Person_Allocations allocation = new Production_Line_Person_Allocations(new Guid(row["ID"].ToString()));

                    // The reloaded allocation is checked again, so one closed since the list was
                    // read is not closed a second time.
                    if (allocation.EndDate.HasValue == false)
                    {
                        allocation.EndDate = DateTime.Now;
                        // Sender is null, so each close runs the lunch costing for that person. A
                        // failure stops the loop, leaving earlier allocations closed and later
                        // ones open.
                        allocation.Save(CurrentUser, null);
                    }
                }
            }
            catch (Exception error)
            {
                throw new Exception(error.Message + " | " + "DalviTra.Production_Line_Person_Allocations.LogEveryoneOff", error);
            }
        }

        /// <summary>
        /// Peoples the on line.
        /// </summary>
        /// <param name="DateFrom">The date from.</param>
        /// <param name="DateTo">The date to.</param>
        /// <param name="OnLineOnly">if set to <c>true</c> [on line only].</param>
        /// <returns></returns>
        public static DataTable PeopleOnLine(DateTime DateFrom, DateTime DateTo, bool OnLineOnly = false)
        {
            DataTable dtPeopleOnLine = new DataTable("dtPeopleOnLine");

            try
            {
                // The adapter gets a connection object rather than a string. Fill opens it if it
                // is closed and closes it again afterwards.
                SqlDataAdapter da = new SqlDataAdapter("rppsp_REPORTING_People_On_Production_Line", Database_Connection.SQLConnection);
                da.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                da.SelectCommand.CommandType = CommandType.StoredProcedure;
                da.SelectCommand.Parameters.AddWithValue("@DateFrom", DateFrom);
                da.SelectCommand.Parameters.AddWithValue("@DateTo", DateTo);
                // OnLineOnly is passed straight through as @OnLine; its effect is decided by the
                // procedure.
                da.SelectCommand.Parameters.AddWithValue("@OnLine", OnLineOnly);
                da.SelectCommand.Parameters.AddWithValue("@PeopleEncryptionKey", Encryption.Key_People);

                da.Fill(dtPeopleOnLine);
            }
            catch (Exception error)
            {
                throw new Exception(error.Message + " | " + "DalviTra.Production_Line_Person_Allocations.PeopleOnLine", error);
            }

            return dtPeopleOnLine;
        }

        /// <summary>
        /// Peoples the on production order.
        /// </summary>
        /// <param name="ProductionOrder">The production order.</param>
        /// <returns></returns>
        public static DataTable PeopleOnProductionOrder(Guid ProductionOrder)
        {
            DataTable dtPeopleOnProductionOrder = new DataTable("dtPeopleOnProductionOrder");

            try
            {
                // As in PeopleOnLine, Fill opens and closes the connection it is given if that
                // connection starts closed.
                SqlDataAdapter da = new SqlDataAdapter("rppsp_REPORTING_People_On_Production_Order", Database_Connection.SQLConnection);
                da.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                da.SelectCommand.CommandType = CommandType.StoredProcedure;
                da.SelectCommand.Parameters.AddWithValue("@ProductionOrder", ProductionOrder);
                da.SelectCommand.Parameters.AddWithValue("@PeopleEncryptionKey", Encryption.Key_People);

                da.Fill(dtPeopleOnProductionOrder);
            }
            catch (Exception error)
            {
                throw new Exception(error.Message + " | " + "DalviTra.Production_Line_Person_Allocations.PeopleOnProductionOrder", error);
            }

            return dtPeopleOnProductionOrder;
        }

        /// <summary>
        /// Validates the allocation dates.
        /// </summary>
        /// <param name="DateFrom">The date from.</param>
        /// <param name="DateTo">The date to.</param>
        /// <returns></returns>
        /// <exception cref="System.Exception"></exception>
        public static bool AllocationDatesValid(DateTime DateFrom, DateTime DateTo)
        {
            // AllocationValid starts false, so an empty result, or rows whose ID does not parse,
            // returns false; any single parseable ID makes it true. This is the reverse sense of
            // ValidateProdutionLineDates, where a returned row makes the result false, and it
            // calls a differently named procedure.
            bool AllocationValid = false;

            SqlConnection SQLConn = Database_Connection.SQLConnection;

            try
            {
                SqlCommand sqlCmd = new SqlCommand("rppsp_Production_Line_Person_Allocations_Validate_Dates", SQLConn);
                sqlCmd.Parameters.AddWithValue("@DateFrom", DateFrom);
                sqlCmd.Parameters.AddWithValue("@DateTo", DateTo);
                sqlCmd.CommandTimeout = Database_Connection.GlobalTimeout;
                sqlCmd.CommandType = CommandType.StoredProcedure;

                SQLConn.Open();
                SqlDataReader dr = sqlCmd.ExecuteReader();

                if (dr.HasRows == true)
                {
                    while (dr.Read())
                    {
                        Guid Out = new Guid();

                        if (Guid.TryParse(dr["ID"].ToString(), out Out) == true)
                        {
                            AllocationValid = true;
                        }
                    }
                }
            }
            catch (Exception error)
            {
                throw new Exception(error.Message + Environment.NewLine + "Production_Line_Person_Allocations.AllocationDatesValid", error);
            }
            finally
            {
                if (SQLConn.State == ConnectionState.Open)
                {
                    SQLConn.Close();
                }
            }

            return AllocationValid;
        }

        /// <summary>
        /// The last allocation record for a person
        /// </summary>
        public struct LastRecord
        {
            /// <summary>
            /// The identifier of object
            /// </summary>
            public Guid ID;

            /// <summary>
            /// The production line for this persons last record
            /// </summary>
            public Guid Line;

            /// <summary>
            /// The start date for the last record
            /// </summary>
            public DateTime StartDate;

            /// <summary>
            /// The end date for the last record
            /// </summary>
            public DateTime? EndDate;
        }
    }
}
