/*
 * Reads and writes a person's attendance clocking rows (clock-in, clock-out, lunch minutes, site)
 * through stored procedures. The Guid and Person constructors set one key and call LoadData, which
 * copies the returned row into the inherited properties. Save inserts when ID is empty or updates
 * otherwise. Outside maintenance mode, before a clock-out is written, Save first closes the
 * person's open indirect-task record and production-line allocation. ValidateDates, List and
 * People_Bulk_Edit_List are static queries returning a bool or a DataTable. Failures are rethrown
 * with the method name added to the message.
 */
using System;
using System.Data;
using System.Data.SqlClient;

namespace DalviTra
{

    public class Time_of_Attendance_Clocking : PritaRia.Time_of_Attendance_Clocking
    {

        public Time_of_Attendance_Clocking() : base() { }
        /// <summary>
        /// Sets ID before LoadData so the select is filtered by that record; any failure is
        /// rethrown with the constructor name added on a new line and the original kept as the
        /// inner exception.
        /// </summary>
        public Time_of_Attendance_Clocking(Guid UID) : base()
        {
            try
            {
                this.ID = UID;
                this.LoadData();
            }
            catch (Exception ex)
            {
                throw new Exception(String.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "Time_of_Attendance_Clocking.New(Guid)"), ex);
            }
        }
        /// <summary>
        /// Loads by person instead of by ID: only Person is set before LoadData, and if the
        /// procedure returns several rows the last one read supplies the values. A null FindPerson
        /// throws on the property read and is wrapped like any other failure.
        /// </summary>
        public Time_of_Attendance_Clocking(Person FindPerson) : base()
        {
            try
            {
                this.Person = FindPerson.ID;
                this.LoadData();
            }
            catch (Exception ex)
            {
                throw new Exception(String.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "Time_of_Attendance_Clocking.New(Person)"), ex);
            }
        }

        /// <summary>
        /// Fills this object from the detail procedure, filtering by whichever of ID and Person are
        /// set; an empty Guid is sent as DBNull instead of the all-zero value. Each row read
        /// overwrites the properties, so the last row wins, and when no row comes back the object
        /// keeps its current values.
        /// </summary>
        protected void LoadData()
        {
            SqlCommand dcmd;
            SqlConnection dcon = new SqlConnection(Database_Connection.ConnectionString);
            try
            {
                dcmd = new SqlCommand("rppsp_Person_Time_Of_Attendance_Site_Detail_Select", dcon);
                if (ID == Guid.Empty)
                {
                    dcmd.Parameters.AddWithValue("@ID", System.DBNull.Value);
                }
                else
                {
                    dcmd.Parameters.AddWithValue("@ID", ID);
                }
                if (Person == Guid.Empty)
                {
                    dcmd.Parameters.AddWithValue("@Person", System.DBNull.Value);
                }
                else
                {
                    dcmd.Parameters.AddWithValue("@Person", Person);
                }
                dcon.Open();
                dcmd.CommandTimeout = Database_Connection.GlobalTimeout;
                dcmd.CommandType = CommandType.StoredProcedure;
                SqlDataReader dr = dcmd.ExecuteReader();
                while (dr.Read())
                {
                    // Guids are rebuilt from the column text; a NULL column gives an empty string,
                    // which makes new Guid throw a FormatException that the catch below wraps.
                    this.ID = new Guid(dr["ID"].ToString());
                    this.Person = new Guid(dr["Person"].ToString());
                    this.Clocked_In = (DateTime)dr["Clocked_In"];
                    // A NULL Clocked_Out is skipped, leaving the property at its prior value,
                    // which Save treats as not clocked out when it is DateTime.MinValue.
                    if (dr["Clocked_Out"] != System.DBNull.Value)
                    {
                        this.Clocked_Out = (DateTime)dr["Clocked_Out"];
                    }
                    this.LastUpdated = (DateTime)dr["Last_Updated"];
                    this.LastUpdatedBy = new Guid(dr["Last_Updated_By"].ToString());
                    this.Site = new Guid(dr["Site"].ToString());
                    this.LunchMinutes = (int)dr["Lunch_Minutes"];
                }
            }
            catch (Exception ex)
            {
                throw new Exception(String.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "Time_of_Attendance_Clocking.LoadData"), ex);
            }
            finally
            {
                // Runs after success or failure, so the connection is closed even when a cast
                // above throws.
                if (dcon.State == ConnectionState.Open) { dcon.Close(); }
            }
        }

        /// <summary>
        /// Inserts when ID is empty and updates otherwise, stamping CurrentUser as the last
        /// updater. A normal insert sends only Person, LastUpdatedBy and Site.
        /// OverrideInsertForMainentance adds the clock-in, the lunch minutes and, when set, the
        /// clock-out, and it skips the cascade that closes the person's open task and line
        /// allocation.
        /// </summary>
        public void Save(User CurrentUser, bool OverrideInsertForMainentance = false)
        {
            SqlCommand dcmd;
            SqlConnection dcon = new SqlConnection(Database_Connection.ConnectionString);
            try
            {
                this.LastUpdatedBy = CurrentUser.ID;
                if (this.ID == Guid.Empty)
                {
                    dcmd = new SqlCommand("rppsp_Person_Time_Of_Attendance_Site_Detail_Insert", dcon);
                    dcmd.Parameters.AddWithValue("@Person", this.Person);

                    if(OverrideInsertForMainentance == true)
                    {
                        dcmd.Parameters.AddWithValue("@ClockedIn", this.Clocked_In);
                        if (this.Clocked_Out > DateTime.MinValue) dcmd.Parameters.AddWithValue("@ClockedOut", this.Clocked_Out);
                        dcmd.Parameters.AddWithValue("@LunchMinutes", this.LunchMinutes);
                    }

                }
                else
                {
                    dcmd = new SqlCommand("rppsp_Person_Time_Of_Attendance_Site_Detail_Update", dcon);
                    dcmd.Parameters.AddWithValue("@ID", this.ID);
                    dcmd.Parameters.AddWithValue("@ClockedIn", this.Clocked_In);
                    dcmd.Parameters.AddWithValue("@LunchMinutes", this.LunchMinutes);
                    // DateTime.MinValue marks a missing clock-out; an update sends DBNull in that
                    // case so a previously stored clock-out can be cleared.
                    if (this.Clocked_Out > DateTime.MinValue)
                    {
                        dcmd.Parameters.AddWithValue("@ClockedOut", this.Clocked_Out);
                    }
                    else
                    {
                        dcmd.Parameters.AddWithValue("@ClockedOut", System.DBNull.Value);
                    }
                }
                // When this save records a clock-out outside maintenance mode, two records are
                // closed first. These are the person's last open indirect-task record and last
                // open production-line allocation. Both take the same timestamp T, before the
                // clocking row itself is written.
                if (this.Clocked_Out != null && this.Clocked_Out > DateTime.MinValue && OverrideInsertForMainentance == false)
                {
                    DateTime T = WELTERA_Functions.CurrentDateTime();
                    Person_Time_Of_Attendance_Indirect_Tasks.LastRecord PP = Person_Time_Of_Attendance_Indirect_Tasks.GetLastRecord(new Person(this.Person));
                    // Only an existing record (non-empty ID) with no clock-out yet is closed; a
                    // person with no task record, or an already closed one, is left alone.
                    if (PP.ID != Guid.Empty && PP.ClockedOut == null)
                    {
                        new Person_Time_Of_Attendance_Indirect_Tasks(PP.ID) { ClockedOut = T }.Save(CurrentUser);
                        // Each cascaded save is followed by a 500 ms pause, so a clock-out that
                        // closes both a task and an allocation waits about one second before the
                        // clocking command runs.
                        System.Threading.Thread.Sleep(500);
                    }
                    Production_Line_Person_Allocations.LastRecord PL = Production_Line_Person_Allocations.GetLastRecord(new Person(this.Person));
                    if (PL.ID != Guid.Empty && PL.EndDate == null)
                    {
                        // The allocation save receives this clocking object as well as the user.
                        new Production_Line_Person_Allocations(PL.ID) { EndDate = T }.Save(CurrentUser, this);
                        System.Threading.Thread.Sleep(500);
                    }
                }
                // These two parameters are common to the insert and update commands, so they are
                // added after the branch.
                dcmd.Parameters.AddWithValue("@LastUpdatedBy", this.LastUpdatedBy);
                dcmd.Parameters.AddWithValue("@Site", this.Site);
                dcon.Open();
                dcmd.CommandTimeout = Database_Connection.GlobalTimeout;
                dcmd.CommandType = CommandType.StoredProcedure;
                // The procedure returns the row's ID; storing it gives a new record its ID here,
                // so a second Save on the same object updates rather than inserting again.
                this.ID = (Guid)dcmd.ExecuteScalar();
            }
            catch (Exception ex)
            {
                throw new Exception(String.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "Time_of_Attendance_Clocking.Save"), ex);
            }
            finally
            {
                if (dcon.State == ConnectionState.Open) { dcon.Close(); }
            }
        }

        /// <summary>
        /// Returns false when the validate procedure returns any row whose ID parses to a non-empty
        /// Guid different from ID, so rows matching the record being checked are ignored; pass
        /// Guid.Empty for a new record. Example: checking record A, rows A and B give false, while
        /// row A alone or no rows give true. A null or MinValue DateTo leaves that parameter out.
        /// </summary>
        public static Boolean ValidateDates(Guid Person, Guid ID, DateTime DateFrom, DateTime? DateTo = null)
        {
            Boolean pass = true;
            DataTable dt = new DataTable();
            SqlDataAdapter sda = null;
            try
            {
                sda = new SqlDataAdapter("rppsp_Person_Time_Of_Attendance_Site_Validate_Dates", Database_Connection.ConnectionString);
                sda.SelectCommand.Parameters.AddWithValue("@Person", Person);
                sda.SelectCommand.Parameters.AddWithValue("@DateFrom", DateFrom);
                if (DateTo != null && DateTo != DateTime.MinValue)
                {
                    sda.SelectCommand.Parameters.AddWithValue("@DateTo", DateTo);
                }
                sda.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                sda.SelectCommand.CommandType = CommandType.StoredProcedure;
                sda.Fill(dt);
                foreach (DataRow drClocking in dt.Rows)
                {
                    Guid ClockingID = System.Guid.Empty;
                    // Rows whose ID is not a valid Guid are ignored rather than failing the check.
                    if (System.Guid.TryParse(drClocking["ID"].ToString(), out ClockingID))
                    {
                        if(ClockingID != ID && ClockingID != System.Guid.Empty)
                        {
                            pass = false;
                        } 
                    }
                }
            }
            catch (Exception ex)
            {
                throw new Exception(String.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "Time_of_Attendance_Clocking.ValidateDates"), ex);
            }
            return pass;
        }

        /// <summary>
        /// Deletes by ID. SQL Server error 547 is a constraint conflict, such as another table
        /// still referencing this row, and becomes a readable message; other SQL errors get the
        /// method name appended.
        /// </summary>
        public void Delete()
        {
            SqlConnection dcon = new SqlConnection(Database_Connection.ConnectionString);
            try
            {
                SqlCommand dcmd = new SqlCommand("rppsp_Person_Time_Of_Attendance_Site_Detail_Delete", dcon);
                dcmd.Parameters.AddWithValue("@ID", this.ID);
                dcon.Open();
                dcmd.CommandTimeout = Database_Connection.GlobalTimeout;
                dcmd.CommandType = CommandType.StoredProcedure;
                dcmd.ExecuteNonQuery();
            }
            catch (SqlException sqlex)
            {
                if (sqlex.Number == 547)
                {
                    throw new Exception("Unable to delete this record because it is has been used and linked to another record in the database", sqlex);
                }
                else
                {
                    throw new Exception(String.Format("{0}{1}{2}", sqlex.Message, Environment.NewLine, "Time_of_Attendance_Clocking.Delete"), sqlex);
                }
            }
            catch (Exception ex)
            {
                throw new Exception(String.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "Time_of_Attendance_Clocking.Delete"), ex);
            }
            finally
            {
                if (dcon.State == ConnectionState.Open) { dcon.Close(); }
            }
        }

        /// <summary>
        /// Returns the list table; the people encryption key is always sent, while Person (when
        /// null or empty), DateFrom and DateTo are each left out when not supplied.
        /// </summary>
        public static DataTable List(Person Person, DateTime? DateFrom = null, DateTime? DateTo = null)
        {
            DataTable dt = new DataTable("FillSuppliers");
            SqlDataAdapter sda = null;
            try
            {
                sda = new SqlDataAdapter("rppsp_Person_Time_Of_Attendance_Site_List", Database_Connection.ConnectionString);
                sda.SelectCommand.Parameters.AddWithValue("@PeopleEncryptionKey", Encryption.Key_People);
                if (Person != null && Person.ID != System.Guid.Empty)
                {
                    sda.SelectCommand.Parameters.AddWithValue("@Person", Person.ID);
                }
                if (DateFrom != null)
                {
                    sda.SelectCommand.Parameters.AddWithValue("@DateFrom", DateFrom);
                }
                if (DateTo != null)
                {
                    sda.SelectCommand.Parameters.AddWithValue("@DateTo", DateTo);
                }
                sda.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                sda.SelectCommand.CommandType = CommandType.StoredProcedure;
                sda.Fill(dt);
                return dt;
            }
            catch (Exception ex)
            {
                throw new Exception(String.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "Time_of_Attendance_Clocking.Save"), ex);
            }
        }

        /// <summary>
        /// Both date bounds are always sent; Site and Person are only added when they hold a
        /// non-empty value. Unlike the other queries here, the adapter is built on
        /// Database_Connection.SQLConnection rather than the connection string.
        /// </summary>
        public static DataTable People_Bulk_Edit_List(DateTime DateFrom, DateTime DateTo, Guid? Site = null, Guid? Person = null)
        {
            DataTable dt = new DataTable("dtPeople_Bulk_Edit_List");
            try
            {
                SqlDataAdapter sda = new SqlDataAdapter("rppsp_Person_Time_Of_Attendance_Site_Bulk_Edit_List", Database_Connection.SQLConnection);
                sda.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                sda.SelectCommand.CommandType = CommandType.StoredProcedure;
                sda.SelectCommand.Parameters.AddWithValue("@PeopleEncryptionKey", Encryption.Key_People);
                sda.SelectCommand.Parameters.AddWithValue("@DateFrom", DateFrom);
                sda.SelectCommand.Parameters.AddWithValue("@DateTo", DateTo);
                if (Site != null && Site.Value != System.Guid.Empty)
                {
                    sda.SelectCommand.Parameters.AddWithValue("@Site", Site.Value);
                }
                if (Person != null && Person.Value != System.Guid.Empty)
                {
                    sda.SelectCommand.Parameters.AddWithValue("@Person", Person.Value);
                }
                sda.Fill(dt);
            }
            catch (Exception ex)
            {
                throw new Exception(String.Format("{0} | {1}", ex.Message, "DalviTra.Person.People_Bulk_Edit_List"), ex);
            }
            return dt;
        }

        /// <summary>
        /// Always runs the bulk-edit update for the current ID and does not stamp LastUpdatedBy, so
        /// the caller must set it first. Clocked_Out is sent as it is, without the
        /// MinValue-to-DBNull mapping that Save uses, and the returned Guid replaces ID.
        /// </summary>
        public void Save_Bulk_Edit()
        {
            SqlCommand dcmd;
            SqlConnection dcon = new SqlConnection(Database_Connection.ConnectionString);
            try
            {
                dcmd = new SqlCommand("rppsp_Person_Time_Of_Attendance_Site_Bulk_Edit_Update", dcon);
                dcmd.CommandType = CommandType.StoredProcedure;
                dcmd.CommandTimeout = Database_Connection.GlobalTimeout;
                dcmd.Parameters.AddWithValue("@ID", this.ID);
                dcmd.Parameters.AddWithValue("@ClockedIn", this.Clocked_In);
                dcmd.Parameters.AddWithValue("@ClockedOut", this.Clocked_Out);
                dcmd.Parameters.AddWithValue("@LastModifiedBy", this.LastUpdatedBy);
                if (dcon.State == ConnectionState.Closed) { dcon.Open(); }
                this.ID = (Guid)dcmd.ExecuteScalar();
            }
            catch (SqlException sqlex)
            {
                // Errors 2627 and 2601 are SQL Server's unique constraint and unique index
                // violations, reported here as an existing record.
                if (sqlex.Number == 2627 || sqlex.Number == 2601)
                {
                    throw new Exception("This record already exists", sqlex);
                }
                else
                {
                    throw new Exception(String.Format("{0} | {1}", sqlex.Message, "DalviTra.Person.People_Bulk_Edit_List"), sqlex);
                }
            }
            catch (Exception ex)
            {
                throw new Exception(String.Format("{0} | {1}", ex.Message, "DalviTra.Person.People_Bulk_Edit_List"), ex);
            }
            finally
            {
                if (dcon.State == ConnectionState.Open) { dcon.Close(); }
            }
        }

    }

}
