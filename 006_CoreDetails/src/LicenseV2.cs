/*
 * Keeps one installation's license in step between a local database and a remote license database,
 * both reached only through stored procedures. The constructor records the local connection and
 * calls LoadDetails. LoadDetails reads the cached license and its modules, decides Active, and
 * then runs Sync either inline or on a background thread. Sync reads the license and modules from
 * the remote server and rewrites the local cache and module rows. Two SHA-512 hashes link the
 * steps: LicenseSecret is sent with the remote query, and LicenseValidator is stored locally so a
 * later load can tell when cached fields no longer match. The public fields are written both by
 * the caller's thread and by the background sync thread.
 */
using System;
using System.Collections.Generic;
using System.Text;
using System.Data;
using System.Data.SqlClient;
using System.Threading;

namespace Core_Details
{
    public class LicenseV2
    {
        public System.Guid License;
        public int Number;
        public string Application;
        public Guid ApplicationID;
        public int CustomerNumber;
        public Guid CustomerID;
        public string Customer;
        public DateTime Start;
        public DateTime? Expiry;
        public DateTime? SupportExpiry;
        /// <summary>
        /// Hash stored with the local cache. It is compared against a freshly computed
        /// LicenseValidator() to detect cached fields that no longer match.
        /// </summary>
        public string Validator;
        public Boolean Active;
        public string SoftwareVersion;
        /// <summary>
        /// Set only when LoadDetails starts a background sync. Sync checks it to decide whether to
        /// rethrow its failures.
        /// </summary>
        protected Thread trdAsyncLicenseSync;
        /// <summary>
        /// Maps module ID to name and is refilled from the local or the remote database. Its Count
        /// feeds both hashes.
        /// </summary>
        public Dictionary<Guid, string> Modules = new Dictionary<Guid, string>();
        /// <summary>
        /// Never assigned in this class, but both hashes include it. string.Format writes a null
        /// Seed as an empty string.
        /// </summary>
        public string Seed;
        /// <summary>
        /// Connection string for the local database that holds the cached license row and module
        /// rows.
        /// </summary>
        public string LocalLicenseServer;
        /// <summary>
        /// Remote license database used by Sync, LoadModules_Server, GetAPIAddresss and
        /// UpdateVersions.
        /// </summary>
        protected string LicenseServerConnection = "Data Source=license-db.example;Initial Catalog=LicenseDB;Integrated Security=False;User ID=<user>;Password=<password>;Encrypt=True;TrustServerCertificate=False";
        /// <summary>
        /// Replaces LicenseServerConnection only in test mode with a debugger attached.
        /// </summary>
        protected string WELTERADevLicenseServerConnection = "Data Source=license-dev-db.example;Initial Catalog=LicenseDB;Integrated Security=False;User ID=<user>;Password=<password>;Encrypt=True;TrustServerCertificate=False";
        /// <summary>
        /// One message shared by the no-rows case and the mismatched-access-code case in
        /// GetAPIAddresss.
        /// </summary>
        protected string InvalidLogonCodesExceptionMessage = "Passed code combination did not return an API address";
        protected string __LicenseSecret;


        /// <summary>
        /// Records the local connection, may redirect the remote connection, and loads at once. Any
        /// failure is rethrown as a new exception that carries only the original message, a blank
        /// line and a location tag.
        /// </summary>
        public LicenseV2(string LocalDatabaseConnection, Boolean TestMode = false)
        {

            try
            {
                LocalLicenseServer = LocalDatabaseConnection;
                // Both conditions are needed: TestMode without an attached debugger keeps the
                // normal remote connection.
                if (TestMode && System.Diagnostics.Debugger.IsAttached)
                { LicenseServerConnection = WELTERADevLicenseServerConnection; }
                LoadDetails();
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0}{1}{1}({2})", ex.Message, Environment.NewLine, "WELTERA_Common.LicenseV2.New"));
            }

        }

        /// <summary>
        /// Leaves every field at its default and loads nothing. Callers must set LocalLicenseServer
        /// before calling any database method.
        /// </summary>
        public LicenseV2() { }



        // Load the local configuration, sync against the remote server
        public void LoadDetails()
        {

            // Reads the cached license from the local database and computes Active from it. It
            // then checks the validator hash, which may sync synchronously. Finally it either
            // starts a background Sync or runs one inline, depending on whether the license is
            // valid and active.
            SqlCommand cmd = null;
            SqlConnection conn = null;
            SqlDataReader reader = null;

            try
            {
                conn = new SqlConnection(LocalLicenseServer);

                cmd = new SqlCommand("rppsp_LICENSE_Local_Detail_Select", conn);
                cmd.CommandType = System.Data.CommandType.StoredProcedure;

                conn.Open();
                reader = cmd.ExecuteReader();
                // An empty result means no license has been installed locally, and it ends in the
                // exception below rather than a sync.
                if (reader.HasRows)
                {
                    // Each row overwrites the same fields, so with several rows the last one wins.
                    // Modules and validity are also re-evaluated once per row.
                    while (reader.Read())
                    {
                        License = (Guid)reader["License"];
                        ApplicationID = (Guid)reader["ApplicationID"];
                        CustomerID = (Guid)reader["CustomerID"];
                        Start = Convert.ToDateTime(reader["Start"]);
                        Validator = Convert.ToString(reader["Validator"]);
                        // A null column skips the assignment, so any earlier Expiry or
                        // SupportExpiry value is left in place.
                        if (reader["Expiry"] != System.DBNull.Value)
                            Expiry = (DateTime?)reader["Expiry"];
                        if (reader["SupportExpiry"] != System.DBNull.Value)
                            SupportExpiry = (DateTime?)reader["SupportExpiry"];
                        if ((Expiry.HasValue))
                        {
                            // An expiry strictly before today's date forces the license inactive,
                            // whatever the Active column says. An expiry equal to today still uses
                            // the column.
                            if (Expiry < DateTime.Now.Date)
                            { Active = false; }
                            else
                            { Active = Convert.ToBoolean(reader["Active"]); }
                        }
                        else { Active = Convert.ToBoolean(reader["Active"]); }

                        // Modules must be loaded before LicenseValid, because Modules.Count is
                        // part of the validator hash it compares.
                        LoadModules_Local();
                        // LicenseValid(false) permits a synchronous Sync when the stored validator
                        // differs. That Sync refreshes Active from the remote server before this
                        // check.
                        if (!(LicenseValid(false)))
                        {
                            Active = false;
                        }


                    }
                }
                else
                { throw new Exception(string.Format("No license installed on this database, please contact Sample Produce Systems for a license{0}{0}{0}", Environment.NewLine)); }

                // The single & evaluates LicenseValid even when Active is false, so a validator
                // mismatch can trigger another synchronous Sync here.
                if (LicenseValid(false) & Active)
                {
                    // Only actually sync against the server 50% of the time, to save regularly hitting the servers upon system start
                    var rnd = new Random(DateTime.Now.Millisecond);

                    // The non-short-circuit | evaluates all three terms. A null Expiry makes
                    // Expiry > today false, and its negation forces a sync. Otherwise rnd.Next(1,
                    // 100) returns 1 to 99, and the 50 values from 50 to 99 start a sync.
                    if (Validator != LicenseValidator() | !(Expiry > DateTime.Now.Date) | rnd.Next(1, 100) >= 50)
                    {
                        // The background thread lets the caller continue before the remote round
                        // trip. IsBackground keeps it from holding the process open.
                        trdAsyncLicenseSync = new Thread(new ThreadStart(Sync));
                        trdAsyncLicenseSync.IsBackground = true;
                        trdAsyncLicenseSync.Start();
                    }
                }
                else
                {
                    // An invalid or inactive license is re-synced on the caller's thread. If no
                    // background thread has been recorded yet, a failure in that sync is rethrown
                    // here.
                    Sync();
                }


            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0}{1}{1}({2})", ex.Message, Environment.NewLine, "WELTERA_Common.LicenseV2.LoadDetails"));
            }
            finally
            {
                // Closes only this method's local connection. Sync and LoadModules_Local open
                // connections of their own.
                if (conn.State == System.Data.ConnectionState.Open) conn.Close();
            }


        }


        // Sync this server against the server
        public void Sync()
        {


            // Reads the license from the remote database, keyed by License and the LicenseSecret
            // hash. It then rewrites the local cache in two steps: first the detail row with a
            // fresh validator, then every module row deleted and reinserted from the remote module
            // list.
            SqlCommand cmd = null;
            SqlConnection conn = null;
            SqlDataReader reader = null;

            // Starts false, so a missing remote row, or a failure before a row is read, leaves the
            // license inactive.
            Boolean StoredActive = false;

            try
            {

                conn = new SqlConnection(LicenseServerConnection);

                cmd = new SqlCommand("rppsp_LICENSE_Detail_Select", conn);
                cmd.Parameters.AddWithValue("@License", License);
                // The secret hash uses the current Modules.Count. It therefore reflects the
                // modules loaded before this call, not the ones fetched later in Sync.
                cmd.Parameters.AddWithValue("@Secret", LicenseSecret());
                cmd.CommandType = System.Data.CommandType.StoredProcedure;


                conn.Open();
                reader = cmd.ExecuteReader();
                if (reader.HasRows)
                {
                    while (reader.Read())
                    {
                        // Remote column names contain spaces and differ from the local procedure's
                        // columns.
                        Number = (int)reader["License Number"];
                        Application = Convert.ToString(reader["Application"]);
                        ApplicationID = (System.Guid)reader["Application ID"];
                        Customer = Convert.ToString(reader["Customer"]);
                        CustomerID = (System.Guid)reader["Customer ID"];
                        Start = Convert.ToDateTime(reader["Start"]);
                        if (reader["Expiry"] != System.DBNull.Value)
                            Expiry = (DateTime?)reader["Expiry"];
                        if (reader["SupportExpiry"] != System.DBNull.Value)
                            SupportExpiry = (DateTime?)reader["SupportExpiry"];

                        // Same expiry rule as LoadDetails: an expiry strictly before today gives
                        // false, otherwise the remote Active column decides.
                        if ((Expiry.HasValue))
                        {
                            if (Expiry < DateTime.Now.Date)
                            { StoredActive = false; }
                            else
                            { StoredActive = Convert.ToBoolean(reader["Active"]); }
                        }
                        else { StoredActive = Convert.ToBoolean(reader["Active"]); }
                    }

                }
                else
                { StoredActive = false; }

                if (!(reader.IsClosed)) reader.Close();
                conn.Close();

                cmd = null;
                conn = null;

                // From here on conn is the local connection, and the finally block closes it.
                conn = new SqlConnection(LocalLicenseServer);
                conn.Open();



                // Replaces Modules with the server's list before the validator is computed below,
                // so the stored hash reflects the server's module count.
                LoadModules_Server();

                cmd = new SqlCommand("rppsp_LICENSE_Local_Detail_Update", conn);
                cmd.Parameters.AddWithValue("@License", License);
                cmd.Parameters.AddWithValue("@ApplicationID", ApplicationID);
                cmd.Parameters.AddWithValue("@CustomerID", CustomerID);
                cmd.Parameters.AddWithValue("@Start", Start);
                cmd.Parameters.AddWithValue("@Validator", LicenseValidator());
                // The local row stores StoredActive, which is derived from the remote row, rather
                // than the in-memory Active.
                cmd.Parameters.AddWithValue("@Active", StoredActive);
                if (Expiry == null)
                    cmd.Parameters.AddWithValue("@Expiry", System.DBNull.Value);
                else
                    cmd.Parameters.AddWithValue("@Expiry", Expiry);
                if (SupportExpiry == null)
                    cmd.Parameters.AddWithValue("@SupportExpiry", System.DBNull.Value);
                else
                    cmd.Parameters.AddWithValue("@SupportExpiry", SupportExpiry);
                cmd.CommandType = System.Data.CommandType.StoredProcedure;
                // Keeping the field equal to the hash just written means a later LicenseValid
                // compares equal. No further sync is then triggered until a hashed field changes.
                Validator = LicenseValidator();
                cmd.ExecuteNonQuery();


                // Reset Modules
                cmd = new SqlCommand("rppsp_LICENSE_MODULES_Detail_Delete", conn);
                cmd.CommandType = System.Data.CommandType.StoredProcedure;
                cmd.Parameters.AddWithValue("@License", License);
                cmd.ExecuteNonQuery();

                // Each module is a separate insert on the open local connection. A failure part
                // way leaves the local module rows partly rebuilt.
                foreach (var module in Modules)
                {
                    cmd = new SqlCommand("rppsp_LICENSE_MODULES_Detail_Insert", conn);

                    cmd.Parameters.AddWithValue("@License", License);
                    cmd.Parameters.AddWithValue("@ModuleID", module.Key);
                    cmd.Parameters.AddWithValue("@Name", module.Value);

                    cmd.CommandType = System.Data.CommandType.StoredProcedure;
                    cmd.ExecuteNonQuery();
                }

            }
            catch (Exception ex)
            {
                // After LoadDetails has ever started a background sync, this field stays set, and
                // failures are swallowed on any thread, including synchronous calls from
                // LicenseValid. Otherwise they are rethrown with a location tag.
                Active = true;
                if (trdAsyncLicenseSync == null)
                {
                    throw new Exception(string.Format("{0}{1}{1}({2})", ex.Message, Environment.NewLine, "WELTERA_Common.LicenseV2.Sync"));
                }
            }
            finally
            {
                // The finally block also runs after the catch, so Active always leaves Sync equal
                // to StoredActive. That value is true only when a remote row was read with Active
                // set and an expiry not before today.
                Active = StoredActive;
                if (conn.State == System.Data.ConnectionState.Open) conn.Close();
            }

        }


        /// <summary>
        /// Returns Active. When SkipSync is false and the stored Validator no longer equals a
        /// freshly computed one, it runs Sync first. Any exception, including one rethrown by Sync,
        /// makes it return true.
        /// </summary>
        protected Boolean LicenseValid(Boolean SkipSync = false)
        {

            Boolean InternalReturn = false;

            try
            {
                if (Validator != LicenseValidator())
                {
                    if (SkipSync == false) Sync();

                }

                InternalReturn = Active;
            }
            catch (Exception)
            {
                InternalReturn = true;
            }


            return InternalReturn;
        }

        /// <summary>
        /// Builds seven lines and hashes them with Encryption's SHA512: License, ApplicationID,
        /// CustomerID, Modules.Count, Start as yyyyMMdd, Expiry as month-year-day (or an empty
        /// line), and Seed.
        /// </summary>
        protected string LicenseSecret()
        {

            Encryption EmailMD5 = null;

            string ReturnString = null;

            StringBuilder Secret = new StringBuilder();

            try
            {
                Secret.AppendLine(string.Format("{0}", License));
                Secret.AppendLine(string.Format("{0}", ApplicationID));
                Secret.AppendLine(string.Format("{0}", CustomerID));
                Secret.AppendLine(string.Format("{0}", Modules.Count));
                Secret.AppendLine(string.Format("{0}", Start.ToString("yyyyMMdd")));
                if (Expiry == null)
                    Secret.AppendLine(string.Empty);
                else
                    Secret.AppendLine(string.Format("{0}", Convert.ToString(Convert.ToDateTime(Expiry).ToString("MMyyyydd"))));
                Secret.AppendLine(string.Format("{0}", Seed));

                // Removing spaces, hyphens and slashes strips the hyphens of the default Guid
                // format, so each Guid adds its 32 hex digits. The line breaks added by AppendLine
                // remain.
                Secret = Secret.Replace(" ", string.Empty);
                Secret = Secret.Replace("-", string.Empty);
                Secret = Secret.Replace("/", string.Empty);
                Secret = Secret.Replace("\\", string.Empty);

                EmailMD5 = new Encryption(Secret.ToString(), "");
                ReturnString = EmailMD5.SHA512();
            }
            catch (Exception ex)
            {

                throw new Exception(string.Format("{0}{1}{1}({2})", ex.Message, Environment.NewLine, "WELTERA_Common.LicenseV2.LicenseSecret"));
            }

            return ReturnString;
        }

        /// <summary>
        /// Builds eight lines from the same fields in a different order, adds a constant line, and
        /// hashes them with SHA512 without removing any characters, so Guids keep their hyphens.
        /// Active is not included, so only changes to Seed, the dates, the IDs or Modules.Count
        /// make LoadDetails and LicenseValid see a mismatch.
        /// </summary>
        protected string LicenseValidator()
        {

            Encryption EmailMD5 = null;

            string ReturnString = null;

            StringBuilder Validator = new StringBuilder();

            try
            {

                Validator.AppendLine(string.Format("{0}", Seed));
                if (Expiry == null)
                    Validator.AppendLine(string.Empty);
                else
                    Validator.AppendLine(Convert.ToString(Convert.ToDateTime(Expiry).ToString("MMyyyydd")));
                Validator.AppendLine(string.Format("{0}", CustomerID));
                Validator.AppendLine(string.Format("{0}", License));
                Validator.AppendLine(string.Format("{0}", Start.ToString("yyyyMMdd")));
                Validator.AppendLine(string.Format("{0}", ApplicationID));
                // string.Format writes a bool as True, so this line never changes.
                Validator.AppendLine(string.Format("{0}", true));
                Validator.AppendLine(string.Format("{0}", Modules.Count));
                EmailMD5 = new Encryption(Validator.ToString(), "");
                ReturnString = EmailMD5.SHA512();
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0}{1}{1}({2})", ex.Message, Environment.NewLine, "WELTERA_Common.LicenseV2.LicenseValidator"));
            }
            return ReturnString;


        }

        /// <summary>
        /// Inserts only the license key into the local database. The other license fields are not
        /// supplied here.
        /// </summary>
        public void Install(Guid LicenseKey)
        {

            SqlCommand cmd = null;
            SqlConnection conn = null;

            try
            {
                conn = new SqlConnection(LocalLicenseServer);
                cmd = new SqlCommand("rppsp_LICENSE_Local_Detail_Insert", conn);
                cmd.Parameters.AddWithValue("@License", LicenseKey);


                cmd.CommandType = System.Data.CommandType.StoredProcedure;
                conn.Open();
                cmd.ExecuteNonQuery();
            }
            catch (Exception ex)
            {

                throw new Exception(string.Format("{0}{1}{1}({2})", ex.Message, Environment.NewLine, "WELTERA_Common.LicenseV2.Install"));
            }
            finally
            {
                if (conn.State == System.Data.ConnectionState.Open) conn.Close();
            }
        }

        /// <summary>
        /// Fills a table through the adapter, which opens and closes its own connection, and then
        /// replaces Modules. Clearing happens only after Fill succeeds, so a failed query keeps the
        /// old modules. A duplicate ModuleID or a value that is not a Guid throws part way, leaving
        /// Modules partly refilled.
        /// </summary>
        protected void LoadModules_Local()
        {
            SqlDataAdapter da = null;
            DataTable dt = new DataTable();
            try
            {
                da = new SqlDataAdapter("rppsp_LICENSE_MODULES_List_Select", LocalLicenseServer);
                da.SelectCommand.Parameters.AddWithValue("@License", License);
                da.SelectCommand.CommandType = System.Data.CommandType.StoredProcedure;
                da.Fill(dt);
                Modules.Clear();
                foreach (System.Data.DataRow rw in dt.Rows)
                {
                    Modules.Add(new Guid(rw["ModuleID"].ToString()), rw["Name"].ToString());
                }


            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0}{1}{1}({2})", ex.Message, Environment.NewLine, "WELTERA_Common.LicenseV2.LoadModules_Local"));
            }
        }

        // Load License Modules from the license server
        protected void LoadModules_Server()
        {
            // Uses the same replace-after-fill pattern as LoadModules_Local, but with the remote
            // database's column names. The wrapper keeps the original exception as InnerException.
            SqlDataAdapter da = null;
            DataTable dt = new DataTable();
            try
            {
                da = new SqlDataAdapter("rppsp_LICENSE_Modules_Select", LicenseServerConnection);

                da.SelectCommand.Parameters.AddWithValue("@License", License);
                da.SelectCommand.CommandType = System.Data.CommandType.StoredProcedure;
                da.Fill(dt);
                Modules.Clear();
                foreach (System.Data.DataRow rw in dt.Rows)
                {

                    Modules.Add(new Guid(rw["Module"].ToString()), rw["Module Name"].ToString());

                }


            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0}{1}{1}({2})", ex.Message, Environment.NewLine, "WELTERA_Common.LicenseV2.LoadModules_Server"), ex);
            }
        }

        /// <summary>
        /// Looks up the customer and access codes on the remote database and returns the
        /// CustomerCode column of the last row read.
        /// </summary>
        public string GetAPIAddresss(string CustomerCode, string AccessCode)
        {

            string API = string.Empty;
            string tAccessCode = string.Empty;

            SqlCommand cmd = null;
            SqlConnection conn = new SqlConnection(LicenseServerConnection);
            SqlDataReader reader = null;


            try
            {

                cmd = new SqlCommand("rppsp_API_Address_Select_By_Customer_Codes", conn);
                cmd.Parameters.AddWithValue("@CustomerCode", CustomerCode);
                cmd.Parameters.AddWithValue("@AccessCode", AccessCode);
                cmd.CommandType = System.Data.CommandType.StoredProcedure;

                conn.Open();
                reader = cmd.ExecuteReader();
                if (reader.HasRows)
                {
                    while (reader.Read())
                    {
                        tAccessCode = Convert.ToString(reader["AccessCode"]);
                        API = Convert.ToString(reader["CustomerCode"]);

                    }

                }
                else
                {
                    throw new Exception(InvalidLogonCodesExceptionMessage);
                }


                // String != is an ordinal, case-sensitive comparison, so the stored AccessCode
                // must match the argument exactly.
                if (tAccessCode != AccessCode)
                {
                    throw new Exception(InvalidLogonCodesExceptionMessage);
                }


            }
            catch (Exception ex)
            {
                throw ex;
            }
            finally
            {
                if (conn.State == System.Data.ConnectionState.Open)
                {
                    conn.Close();
                }
            }

            return API;

        }

        /// <summary>
        /// Sends the in-memory license state, a freshly computed validator and the two version
        /// strings to the remote database. Active is sent as currently held, and a background Sync
        /// that is still running may change it.
        /// </summary>
        public void UpdateVersions(string _SoftwareVersion, string _DatabaseVersion)
        {

            SqlConnection conn = new SqlConnection(LicenseServerConnection);
            try
            {
                SqlCommand cmd = new SqlCommand("rppsp_LICENSE_Update", conn);

                cmd.Parameters.AddWithValue("@License", License);
                cmd.Parameters.AddWithValue("@ApplicationID", ApplicationID);
                cmd.Parameters.AddWithValue("@CustomerID", CustomerID);
                cmd.Parameters.AddWithValue("@Start", Start);
                cmd.Parameters.AddWithValue("@Validator", LicenseValidator());
                cmd.Parameters.AddWithValue("@Active", Active);
                if (Expiry == null)
                    cmd.Parameters.AddWithValue("@Expiry", System.DBNull.Value);
                else
                    cmd.Parameters.AddWithValue("@Expiry", Expiry);
                if (SupportExpiry == null)
                    cmd.Parameters.AddWithValue("@SupportExpiry", System.DBNull.Value);
                else
                    cmd.Parameters.AddWithValue("@SupportExpiry", SupportExpiry);
                cmd.Parameters.AddWithValue("@SoftwareVersion", _SoftwareVersion);
                cmd.Parameters.AddWithValue("@DatabaseVersion", _DatabaseVersion);
                cmd.CommandType = System.Data.CommandType.StoredProcedure;
                conn.Open();
                cmd.ExecuteNonQuery();
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0}{1}{1}({2})", ex.Message, Environment.NewLine, "WELTERA_Common.LicenseV2.UpdateSoftwareVersion"), ex);
            }
            finally
            {
                if (conn.State == System.Data.ConnectionState.Open)
                {
                    conn.Close();
                }
            }


        }

    }
}
