/*
 * Database access for people: it loads, inserts, updates and deletes a person and runs several
 * report queries, all through SQL Server stored procedures or one scalar function. A person is
 * loaded by Guid, by a Guid string, or by first resolving a face ID to a Guid. Each route stores
 * the ID and then calls LoadDetails, which reads it. Save chooses insert or update from whether ID
 * is empty, and on update may first unlink an RFID tag. The static reports fill named DataTables
 * and pass the people key with their filters.
 */
namespace DalviTra
{
    using System;
    using System.Data;
    using System.Data.SqlClient;

    /// <summary>
    /// The person fields used throughout, such as FirstName, Enabled and Photo, are not declared
    /// here and come from the base DalviTra_Portable.Person.
    /// </summary>
    public class Person : DalviTra_Portable.Person
    {
        //*************************************************************************************
        public Person()
        {
            
        }
        //*************************************************************************************
        public Person(Guid UID)
        {
            try
            {
                // ID is set before LoadDetails because the loader sends this.ID as @ID.
                this.ID = UID;

                this.LoadDetails();
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.Person.New"), ex);
            }
        }
        //*************************************************************************************
        public Person(String UID, Person.IDType iDType = Person.IDType.PersonID)
        {
            try
            {
                // The string is read according to iDType. For PersonID a string that does not
                // parse leaves ID as Guid.Empty, because TryParse writes its default, and nothing
                // is loaded. For Face the string is first resolved to a person Guid.
                switch (iDType)
                {
                    case Person.IDType.PersonID:
                        if (Guid.TryParse(UID, out this.ID))
                        {
                            this.LoadDetails();
                        }
                        break;
                    case Person.IDType.Face:
                        // getIDFromFaceID returns Guid.Empty when no person matches, and
                        // LoadDetails still runs with that empty ID.
                        this.ID = getIDFromFaceID(UID);
                        this.LoadDetails();
                        break;
                }
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.Person.New"), ex);
            }
        }
        //*************************************************************************************
        public static DataTable List(bool Enabled, Guid? AlwaysInclude = null, Guid? ProductionLine = null, bool? ClockedIn = null)
        {
            // Returns a table named dtPerson. Each optional filter is added as a parameter only
            // when supplied; otherwise it is left out of the call entirely rather than sent as
            // NULL.
            DataTable functionReturnValue;
            functionReturnValue = new DataTable("dtPerson");

            try
            {
                SqlDataAdapter da = new SqlDataAdapter("rppsp_PEOPLE_List_Select", Database_Connection.SQLConnection);
                da.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                da.SelectCommand.CommandType = CommandType.StoredProcedure;
                da.SelectCommand.Parameters.AddWithValue("@Enabled", Enabled);
                da.SelectCommand.Parameters.AddWithValue("@PeopleEncryptionKey", Encryption.Key_People);

                // Guid.Empty counts the same as no value, so passing Guid.Empty never adds
                // @AlwaysInclude, and the same holds for ProductionLine below.
                if (AlwaysInclude.HasValue && AlwaysInclude.Value != Guid.Empty)
                {
                    da.SelectCommand.Parameters.AddWithValue("@AlwaysInclude", AlwaysInclude.Value);
                }

                if (ProductionLine.HasValue && ProductionLine.Value != Guid.Empty)
                {
                    da.SelectCommand.Parameters.AddWithValue("@ProductionLine", ProductionLine.Value);
                }

                // ClockedIn false is still sent, and only a missing value leaves the parameter
                // out.
                if (ClockedIn.HasValue == true)
                {
                    da.SelectCommand.Parameters.AddWithValue("@ClockedIn", ClockedIn.Value);
                }

                // SqlDataAdapter.Fill opens a closed connection itself and closes it again
                // afterwards, which is why no explicit Open appears here.
                da.Fill(functionReturnValue);
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.Person.New"), ex);
            }

            return functionReturnValue;
        }
        //*************************************************************************************
        public void Save()
        {
            // Inserts when ID is Guid.Empty and updates otherwise. An insert reads the new ID and
            // Number back from the procedure's result, while an update sends @ID and reads
            // nothing. Both send the same field parameters.
            SqlCommand cmd;
            SqlConnection conn = null;

            try
            {
                conn = Database_Connection.SQLConnection;

                if (this.ID == Guid.Empty)
                {
                    cmd = new SqlCommand("rppsp_PEOPLE_Detail_Insert", conn);
                }
                else
                {
                    // On update, the stored copy is loaded to compare Enabled. Only a change from
                    // enabled in the database to disabled on this instance releases a tag, so a
                    // person already disabled, or one being enabled, skips it. The extra load and
                    // the tag save both run before the update command.
                    if (new Person(this.ID).Enabled == true && this.Enabled == false)
                    {
                        // The tag is looked up from this person, and an ID of Guid.Empty means no
                        // tag is linked, so nothing is saved.
                        RFID_Tag t = new RFID_Tag(this);

                        if(t.ID != Guid.Empty)
                        {
                            // Clearing the tag's Person field and saving the tag detaches it from
                            // the person being disabled.
                            t.Person = Guid.Empty;
                            t.Save();
                        }
                    }

                    cmd = new SqlCommand("rppsp_PEOPLE_Detail_Update", conn);
                    cmd.Parameters.AddWithValue("@ID", this.ID);
                }

                // Every parameter below goes onto whichever command was chosen above, so insert
                // and update receive the same field set.
                cmd.Parameters.AddWithValue("@PeopleEncryptionKey", Encryption.Key_People);
                cmd.Parameters.AddWithValue("@Salut", this.Salut);
                cmd.Parameters.AddWithValue("@FirstName", this.FirstName);
                cmd.Parameters.AddWithValue("@MiddleName", this.MiddleName);
                cmd.Parameters.AddWithValue("@Surname", this.Surname);
                cmd.Parameters.AddWithValue("@Gender", this.Gender);
                cmd.Parameters.AddWithValue("@DateofBirth", this.DateOfBirth);
                cmd.Parameters.AddWithValue("@Enabled", this.Enabled);
                cmd.Parameters.AddWithValue("@AddressLine1", this.AddressLine1);
                cmd.Parameters.AddWithValue("@AddressLine2", this.AddressLine2);
                cmd.Parameters.AddWithValue("@AddressLine3", this.AddressLine3);
                cmd.Parameters.AddWithValue("@Town", this.Town);
                cmd.Parameters.AddWithValue("@County", this.County);
                cmd.Parameters.AddWithValue("@PostCode", this.PostCode);
                cmd.Parameters.AddWithValue("@HourlyPay", this.HourlyPayRate);
                cmd.Parameters.AddWithValue("@Salary", this.Salary);
                cmd.Parameters.AddWithValue("@ClockedIn", this.ClockedIn);
                cmd.Parameters.AddWithValue("@HoursBeforeOvertime_Weekly", this.HoursBeforeOvertime_Weekly);
                cmd.Parameters.AddWithValue("@ExternalPayCode", this.ExternalNumber);
                cmd.Parameters.AddWithValue("@LastModifiedBy", this.LastModifiedBy);
                cmd.Parameters.AddWithValue("@PayType", this.PayType);
                cmd.Parameters.AddWithValue("@OvertimePayRate", this.OvertimePayRate);
                cmd.Parameters.AddWithValue("@NormalHours", this.NormalHours);
                // A null Identifier is sent as an empty string, not as a database NULL, unlike the
                // Guid and photo fields below.
                cmd.Parameters.AddWithValue("@Identifier", (Identifier == null) ? string.Empty : Identifier.ToString());
                cmd.Parameters.AddWithValue("@HoursBeforeOvertime_Monday", this.HoursBeforeOvertime_Monday);
                cmd.Parameters.AddWithValue("@HoursBeforeOvertime_Tuesday", this.HoursBeforeOvertime_Tuesday);
                cmd.Parameters.AddWithValue("@HoursBeforeOvertime_Wednesday", this.HoursBeforeOvertime_Wednesday);
                cmd.Parameters.AddWithValue("@HoursBeforeOvertime_Thursday", this.HoursBeforeOvertime_Thursday);
                cmd.Parameters.AddWithValue("@HoursBeforeOvertime_Friday", this.HoursBeforeOvertime_Friday);
                cmd.Parameters.AddWithValue("@HoursBeforeOvertime_Saturday", this.HoursBeforeOvertime_Saturday);
                cmd.Parameters.AddWithValue("@HoursBeforeOvertime_Sunday", this.HoursBeforeOvertime_Sunday);
                cmd.Parameters.AddWithValue("@FieldWorker", this.FieldWorker);

                // An unset JobRole (Guid.Empty) is stored as NULL, and Site and Gang follow the
                // same rule.
                if (this.JobRole != Guid.Empty)
                {
                    cmd.Parameters.AddWithValue("@JobRole", this.JobRole);
                }
                else
                {
                    cmd.Parameters.AddWithValue("@JobRole", DBNull.Value);
                }

                if (this.Site != Guid.Empty)
                {
                    cmd.Parameters.AddWithValue("@Site", this.Site);
                }
                else
                {
                    cmd.Parameters.AddWithValue("@Site", DBNull.Value);
                }

                if (this.Gang != Guid.Empty)
                {
                    cmd.Parameters.AddWithValue("@Gang", this.Gang);
                }
                else
                {
                    cmd.Parameters.AddWithValue("@Gang", DBNull.Value);
                }

                // A null or zero-length photo is sent as a typed binary NULL.
                if(this.Photo != null && this.Photo.Length > 0)
                {
                    cmd.Parameters.AddWithValue("@Photo", this.Photo);
                }
                else
                {
                    cmd.Parameters.AddWithValue("@Photo", System.Data.SqlTypes.SqlBinary.Null);
                }

                // Null and empty face IDs are both stored as NULL.
                if (this.FacialRecognition_PersonID == null || this.FacialRecognition_PersonID == string.Empty)
                {
                    cmd.Parameters.AddWithValue("@FacialRecognition_PersonID", System.DBNull.Value);
                }
                else
                {
                    cmd.Parameters.AddWithValue("@FacialRecognition_PersonID", this.FacialRecognition_PersonID);
                }

                // The timeout and command type are set after all parameters are added, and they
                // take effect only when the command executes.
                cmd.CommandTimeout = Database_Connection.GlobalTimeout;
                cmd.CommandType = System.Data.CommandType.StoredProcedure;

                if (conn.State == ConnectionState.Closed)
                {
                    conn.Open();
                }

                // ID is checked again here to choose how to execute: a new row returns ID and
                // Number through a reader, while an update has nothing to read.
                if (this.ID == System.Guid.Empty)
                {
                    SqlDataReader rdr = null;
                    rdr = cmd.ExecuteReader();

                    // If the procedure returns several rows, the last row's ID and Number are
                    // kept; if it returns none, ID stays Guid.Empty.
                    while (rdr.Read())
                    {
                        this.ID = (Guid)rdr["ID"];
                        this.Number = (int)rdr["Number"];
                    }
                }
                else
                {
                    cmd.ExecuteNonQuery();
                }
            }
            catch (SqlException ex)
            {
                // SQL Server errors 2627 and 2601 are unique-key violations, reported as a
                // duplicate person.
                if (ex.Number == 2627 | ex.Number == 2601)
                {
                    throw new Exception("This person already exists", ex);
                }
                else
                {
                    throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.Person.Save"), ex);
                }
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.Person.Save"), ex);
            }
            finally
            {
                if (conn.State == ConnectionState.Open)
                {
                    conn.Close();
                }
            }
        }
        //*************************************************************************************
        public static DataTable PeopleNotOnSite(DateTime DateFrom, DateTime DateTo, bool OnSiteOnly = false, Guid? Site = null)
        {
            // Report of people not on site between DateFrom and DateTo. OnSiteOnly is always sent
            // as @OnSite, and Site is added only when it holds a non-empty Guid.
            DataTable functionReturnValue;
            functionReturnValue = new DataTable("dtPeopleNotOnSite");

            try
            {
                SqlDataAdapter da = new SqlDataAdapter("rppsp_REPORTING_People_Not_On_Site", Database_Connection.SQLConnection);
                da.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                da.SelectCommand.CommandType = CommandType.StoredProcedure;
                da.SelectCommand.Parameters.AddWithValue("@DateFrom", DateFrom);
                da.SelectCommand.Parameters.AddWithValue("@DateTo", DateTo);
                da.SelectCommand.Parameters.AddWithValue("@OnSite", OnSiteOnly);
                da.SelectCommand.Parameters.AddWithValue("@PeopleEncryptionKey", Encryption.Key_People);

                if (Site.HasValue && Site.Value != Guid.Empty)
                {
                    da.SelectCommand.Parameters.AddWithValue("@Site", Site.Value);
                }

                da.Fill(functionReturnValue);
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.Person.PeopleNotOnSite"), ex);
            }

            return functionReturnValue;
        }
        //*************************************************************************************
        public void Delete()
        {
            // Deletes the row keyed by this.ID through the delete procedure.
            SqlConnection conn = null;

            try
            {
                conn = Database_Connection.SQLConnection;

                SqlCommand cmd = new SqlCommand("rppsp_PEOPLE_Detail_Delete", conn);
                cmd.Parameters.AddWithValue("@ID", this.ID);
                cmd.CommandTimeout = Database_Connection.GlobalTimeout;
                cmd.CommandType = System.Data.CommandType.StoredProcedure;

                if (conn.State == ConnectionState.Closed)
                {
                    conn.Open();
                }

                cmd.ExecuteNonQuery();
            }
            catch (SqlException ex)
            {
                // SQL Server error 547 is a constraint conflict, meaning other records still
                // reference this person, so a readable message replaces the server text.
                if (ex.Number == 547)
                {
                    throw new Exception("Unable to delete this record because it is has been used and linked to another record in the database", ex);
                }
                else
                {
                    // Other SQL errors keep the server message and add a newline and the method
                    // tag.
                    throw new Exception(string.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "Person.Delete"), ex);
                }
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.Person.Delete"), ex);
            }
            finally
            {
                if (conn.State == ConnectionState.Open)
                {
                    conn.Close();
                }
            }
        }
        //*************************************************************************************
        protected void LoadDetails()
        {
            // This method builds its own connection from Database_Connection.ConnectionString
            // instead of using Database_Connection.SQLConnection, and opens and closes it within
            // the call.
            SqlConnection conn = new SqlConnection(Database_Connection.ConnectionString);

            try
            {
                SqlCommand cmd = new SqlCommand("rppsp_PEOPLE_Detail_Select", conn);
                cmd.Parameters.AddWithValue("@ID", this.ID);
                cmd.Parameters.AddWithValue("@PeopleEncryptionKey", Encryption.Key_People);
                cmd.CommandTimeout = Database_Connection.GlobalTimeout;
                cmd.CommandType = System.Data.CommandType.StoredProcedure;

                conn.Open();

                SqlDataReader rdr = cmd.ExecuteReader();

                // With no rows the instance keeps whatever values it had, including the ID that
                // was looked up.
                if (rdr.HasRows)
                {
                    while (rdr.Read())
                    {
                        // Required columns are cast directly, so a NULL in any of them throws
                        // InvalidCastException, which the catch below rewraps.
                        this.Number = (int)rdr["Number"];
                        this.ExternalNumber = (string)rdr["ExternalNumber"];
                        this.Salut = (string)rdr["Salut"];
                        this.FirstName = (string)rdr["FirstName"];
                        this.MiddleName = (string)rdr["MiddleName"];
                        this.Surname = (string)rdr["Surname"];
                        this.Gender = (string)rdr["Gender"];
                        this.DateOfBirth = (DateTime)rdr["DateOfBirth"];
                        this.AddressLine1 = (string)rdr["AddressLine1"];
                        this.AddressLine2 = (string)rdr["AddressLine2"];
                        this.AddressLine3 = (string)rdr["AddressLine3"];
                        this.Town = (string)rdr["Town"];
                        this.County = (string)rdr["County"];
                        this.PostCode = (string)rdr["PostCode"];
                        this.HourlyPayRate = (decimal)rdr["HourlyPayrate"];
                        this.Salary = (decimal)rdr["Salary"];
                        this.Enabled = (bool)rdr["Enabled"];
                        this.CreatedDate = (DateTime)rdr["CreatedDate"];
                        // ID and LastModifiedBy are rebuilt from their text form with new
                        // Guid(string).
                        this.ID = new Guid(rdr["ID"].ToString());
                        this.LastModifiedBy = new Guid(rdr["LastModifiedBy"].ToString());
                        this.LastModified = (DateTime)rdr["LastModified"];
                        this.PayType = (string)rdr["PayType"];
                        this.OvertimePayRate = (decimal)rdr["OvertimePayRate"];
                        this.NormalHours = (decimal)rdr["NormalHours"];
                        this.ClockedIn = (bool)rdr["ClockedIn"];
                        this.HoursBeforeOvertime_Monday = (int)rdr["HoursBeforeOvertime_Monday"];
                        this.HoursBeforeOvertime_Tuesday = (int)rdr["HoursBeforeOvertime_Tuesday"];
                        this.HoursBeforeOvertime_Wednesday = (int)rdr["HoursBeforeOvertime_Wednesday"];
                        this.HoursBeforeOvertime_Thursday = (int)rdr["HoursBeforeOvertime_Thursday"];
                        this.HoursBeforeOvertime_Friday = (int)rdr["HoursBeforeOvertime_Friday"];
                        this.HoursBeforeOvertime_Saturday = (int)rdr["HoursBeforeOvertime_Saturday"];
                        this.HoursBeforeOvertime_Sunday = (int)rdr["HoursBeforeOvertime_Sunday"];
                        this.HoursBeforeOvertime_Weekly = (int)rdr["HoursBeforeOvertime_Weekly"];
                        this.FieldWorker = (bool)rdr["FieldWorker"];

                        // The nullable columns JobRole, Site, Identifier and Gang are assigned
                        // only when present, so a NULL keeps the field's current value.
                        if(rdr["JobRole"] != null && rdr["JobRole"] != DBNull.Value)
                        {
                            this.JobRole = new Guid(rdr["JobRole"].ToString());
                        }

                        if (rdr["Site"] != null && rdr["Site"] != DBNull.Value)
                        {
                            this.Site = new Guid(rdr["Site"].ToString());
                        }
                        if (rdr["Identifier"] != null && rdr["Identifier"] != DBNull.Value)
                        {
                            this.Identifier = Convert.ToString(rdr["Identifier"]);
                        }

                        if (rdr["Gang"] != null && rdr["Gang"] != DBNull.Value)
                        {
                            this.Gang = new Guid(rdr["Gang"].ToString());
                        }

                        // Photo, unlike the other nullable columns, is reset to null when the
                        // column is NULL, so a reload never keeps an earlier photo.
                        if (rdr["Photo"] != null && rdr["Photo"] != DBNull.Value)
                        {
                            this.Photo = (byte[])rdr["Photo"];
                        }
                        else
                        {
                            this.Photo = null;
                        }

                        // The face ID is kept as text and left unchanged when the column is NULL.
                        if (rdr["FacialRecognition_PersonID"] != DBNull.Value)
                        {
                            this.FacialRecognition_PersonID = rdr["FacialRecognition_PersonID"].ToString();
                        }
                    }
                }                
            }
            catch (Exception ex)
            {
                // The rewrapped message is the original message, a newline and the method tag, and
                // no inner exception is attached.
                throw new Exception(string.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "People.LoadDetails"));
            }
            finally
            {
                if (conn.State == ConnectionState.Open)
                {
                    conn.Close();
                }
            }
        }
        //*************************************************************************************
        public bool IsOnLine(Guid? ProductionLine)
        {
            // Calls the scalar function to ask whether this person is on the given production
            // line. The parameters are bound by name, so the order of the AddWithValue calls does
            // not matter.
            bool functionReturnValue = false;

            SqlConnection conn = new SqlConnection(Database_Connection.ConnectionString);

            try
            {
                SqlCommand cmd = new SqlCommand("SELECT [dbo].[rppfn_Person_On_Production_Line](@ProductionLine, @ID)", conn);
                cmd.Parameters.AddWithValue("@ID", this.ID);

                if (ProductionLine.HasValue && ProductionLine.Value != Guid.Empty)
                {
                    // A set line is sent as its string form, while a missing or empty line is sent
                    // as NULL in the branch below.
                    cmd.Parameters.AddWithValue("@ProductionLine", ProductionLine.Value.ToString());
                }
                else
                {
                    cmd.Parameters.AddWithValue("@ProductionLine", DBNull.Value);
                }

                // The timeout and command type are set after Open, which is harmless because both
                // are read only when ExecuteScalar runs.
                conn.Open();
                cmd.CommandTimeout = Database_Connection.GlobalTimeout;
                cmd.CommandType = System.Data.CommandType.Text;
                object result = cmd.ExecuteScalar();

                // A NULL or missing result means false. Otherwise the value's text is parsed: a
                // SQL bit of 1 arrives as boolean true, whose text "True" parses to true, and text
                // that is not True or False leaves the result false.
                if (result == null || result == DBNull.Value)
                {
                    functionReturnValue = false;
                }
                else
                {
                    bool.TryParse(result.ToString(), out functionReturnValue);
                }
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "People.IsOnLine"));
            }
            finally
            {
                if (conn.State == ConnectionState.Open)
                {
                    conn.Close();
                }
            }

            return functionReturnValue;
        }
        //*************************************************************************************
        public bool InOnSite(Person Person, Site Site, DateTime? CheckTime_In = null, DateTime? CheckTime_Out = null)
        {
            // The check uses the Person argument, not this instance, and reads Person.ID directly,
            // so Person must not be null. A null Site, CheckTime_In or CheckTime_Out is sent as
            // NULL, letting the procedure apply its own range.
            bool functionReturnValue = false;

            SqlConnection conn = new SqlConnection(Database_Connection.ConnectionString);

            try
            {
                SqlCommand cmd = new SqlCommand("rppsp_Person_On_Site", conn);
                cmd.Parameters.AddWithValue("@Person", Person.ID);

                if (Site == null)
                {
                    cmd.Parameters.AddWithValue("@Site", DBNull.Value);
                }
                else
                {
                    cmd.Parameters.AddWithValue("@Site", Site.ID);
                }

                if (CheckTime_In.HasValue)
                {
                    cmd.Parameters.AddWithValue("@CheckTime_In", CheckTime_In.Value);
                }
                else
                {
                    cmd.Parameters.AddWithValue("@CheckTime_In", DBNull.Value);
                }

                if (CheckTime_Out.HasValue)
                {
                    cmd.Parameters.AddWithValue("@CheckTime_Out", CheckTime_Out.Value);
                }
                else
                {
                    cmd.Parameters.AddWithValue("@CheckTime_Out", DBNull.Value);
                }

                conn.Open();
                cmd.CommandTimeout = Database_Connection.GlobalTimeout;
                cmd.CommandType = CommandType.StoredProcedure;
                object result = cmd.ExecuteScalar();
                // ExecuteScalar returns null when the procedure yields no rows, which counts as
                // not on site.
                if (result != null && result != DBNull.Value)
                {
                    // TryParse leaves functionReturnValue false when the text is not a boolean.
                    bool.TryParse(result.ToString(), out functionReturnValue);
                }
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "People.InOnSite"));
            }
            finally
            {
                if (conn.State == ConnectionState.Open)
                {
                    conn.Close();
                }
            }

            return functionReturnValue;
        }
        //*************************************************************************************
        public static DataTable PeopleOnSite(DateTime DateFrom, DateTime DateTo, bool OnSiteOnly = false, Guid? Site = null)
        {
            // Same parameters and filter rules as PeopleNotOnSite, run against the on-site report
            // procedure, and returned as a table named dtPeopleOnSite.
            DataTable functionReturnValue;
            functionReturnValue = new DataTable("dtPeopleOnSite");

            try
            {
                SqlDataAdapter da = new SqlDataAdapter("rppsp_REPORTING_People_On_Site", Database_Connection.SQLConnection);
                da.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                da.SelectCommand.CommandType = CommandType.StoredProcedure;
                da.SelectCommand.Parameters.AddWithValue("@DateFrom", DateFrom);
                da.SelectCommand.Parameters.AddWithValue("@DateTo", DateTo);
                da.SelectCommand.Parameters.AddWithValue("@OnSite", OnSiteOnly);
                da.SelectCommand.Parameters.AddWithValue("@PeopleEncryptionKey", Encryption.Key_People);

                if (Site.HasValue && Site.Value != Guid.Empty)
                {
                    da.SelectCommand.Parameters.AddWithValue("@Site", Site.Value);
                }

                da.Fill(functionReturnValue);
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.Person.New"), ex);
            }

            return functionReturnValue;
        }
        //*************************************************************************************
        public static DataTable IndirectException_Reporting(DateTime DateFrom, DateTime DateTo, bool OnSiteOnly = false)
        {
            // Uses the same date range, @OnSite flag and people key as the other reports but has
            // no site filter.
            DataTable dt;
            dt = new DataTable("IndirectException_Reporting");

            try
            {
                SqlDataAdapter da = new SqlDataAdapter("rppsp_REPORTING_INDIRECT_EXCEPTION", Database_Connection.SQLConnection);
                da.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                da.SelectCommand.CommandType = CommandType.StoredProcedure;
                da.SelectCommand.Parameters.AddWithValue("@DateFrom", DateFrom);
                da.SelectCommand.Parameters.AddWithValue("@DateTo", DateTo);
                da.SelectCommand.Parameters.AddWithValue("@OnSite", OnSiteOnly);
                da.SelectCommand.Parameters.AddWithValue("@PeopleEncryptionKey", Encryption.Key_People);
                // Fill manages the connection, and the table comes back empty if the procedure
                // returns no rows.
                da.Fill(dt);
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.Person.IndirectException_Reporting"), ex);
            }

            return dt;
        }
        //*************************************************************************************
        public void CreateFacialRecognitionPerson(Action<string> callback = null)
        {
            // The display name is the first name, a space and the surname, so FirstName "A" and
            // Surname "B" give "A B". The second argument is empty, the third is a fixed group
            // string, and the callback is passed on unchanged and may be null.
            FacialRecognition.CreatePerson(string.Format("{0} {1}", this.FirstName, this.Surname), string.Empty, "consuspeople", callback);
        }
        //*************************************************************************************
        #region Get Person from FaceID
        private Guid getIDFromFaceID(string faceID)
        {
            // Returns Guid.Empty when no row matches or the ID column is NULL. Each non-NULL row
            // overwrites the result, so the last row decides, and a failed parse sets the result
            // back to Guid.Empty.
            Guid result = Guid.Empty;

            // A separate connection is built from the connection string, opened here and closed in
            // the finally block.
            SqlConnection conn = new SqlConnection(Database_Connection.ConnectionString);

            try
            {
                SqlCommand cmd = new SqlCommand("rppsp_PEOPLE_Face_GetPerson_Select", conn);
                cmd.Parameters.AddWithValue("@FaceID", faceID);

                conn.Open();
                cmd.CommandTimeout = Database_Connection.GlobalTimeout;
                cmd.CommandType = CommandType.StoredProcedure;
                SqlDataReader rdr = cmd.ExecuteReader();

                while (rdr.Read())
                {

                    if (rdr["ID"] != DBNull.Value)
                    {
                        Guid.TryParse(rdr["ID"].ToString(), out result);
                    }
                }

            }
            catch (Exception ex)
            {
                // Failures are rethrown with the original message, a newline and the method tag,
                // so the Face constructor path surfaces them inside its own wrapper.
                throw new Exception(string.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "People.getIDFromFaceID"));
            }
            finally
            {
                if (conn.State == ConnectionState.Open)
                {
                    conn.Close();
                }
            }

            return result;
        }
        #endregion
        //*************************************************************************************
        public enum IDType : int
        {
            /// <summary>
            /// Selects how the string constructor reads its argument, using fixed integers that
            /// start at 0.
            /// </summary>
            PersonID = 0,
            Face = 1,
            /// <summary>
            /// The string constructor has no branch for FingerPrint, so passing it leaves ID empty
            /// and loads nothing.
            /// </summary>
            FingerPrint = 2,
        }
    }
}
