/*
 * Loads, checks and saves user accounts and their role links through SQL Server stored procedures,
 * and mirrors each account to an external field-labour user record. A User is filled by
 * LoadDetails, from a GUID or from a username resolved by UserIDFromUsername; loading also caches
 * the user's role and admin-role names, and the instance IsInRole checks read those cached lists.
 * Passwords are hashed by EncryptPassword as version 1 (an MD5 of the password, the user ID and a
 * key) or version 2 (Argon2 with a fresh salt), and ValidatePassword picks the matching check.
 * Save, ChangePassword and Delete each call SyncFieldLabour, so the external record follows
 * database changes whenever a partner is configured. User_Roles loads, lists, inserts and deletes
 * single user-to-role links.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Windows.Forms;
using System.Threading.Tasks;
using Core_Details;

using Eldadex.Field.Labour.Common.Data.API;

namespace DalviTra
{
    /// <summary>
    /// Database-backed user that adds loading, saving, password handling and role checks to the
    /// portable user model; every method opens and closes its own connection.
    /// </summary>
    public class User : DalviTra_Portable.User
    {
        public User()
        {
        }

        /// <summary>
        /// Loads the user with this ID; any failure, including an ID with no matching row, is
        /// rethrown with a tag appended to the message.
        /// </summary>
        public User(Guid UID)
        {
            try
            {
                LoadDetails(UID);
            }
            catch (Exception ex)
            {
                throw new Exception($"{ex.Message}{Environment.NewLine}{"{User.New(Guid)}"}");
            }
        }

        /// <summary>
        /// Resolves the username to an ID first; an unknown name gives Guid.Empty, which is then
        /// passed to LoadDetails.
        /// </summary>
        public User(string strUserName)
        {
            try
            {
                LoadDetails(UserIDFromUsername(strUserName));
            }
            catch (Exception ex)
            {
                throw new Exception($"{ex.Message}{Environment.NewLine}{"{User.New(Guid)}"}");
            }
        }

        /// <summary>
        /// Fills this object's fields from the detail procedure, then caches role and admin-role
        /// names; throws "Unknown User" when no row comes back.
        /// </summary>
        protected void LoadDetails(Guid UserID)
        {
            SqlCommand command = null;
            SqlConnection connection = new SqlConnection(Database_Connection.ConnectionString);
            SqlDataReader reader = null;

            try
            {
                command = new SqlCommand("rppsp_USER_Detail_Select", connection);
                command.Parameters.AddWithValue("@ID", UserID);


                System.Version Version_Check_1 = new System.Version(Settings.SettingPreEncryption("Database_Version"));
                System.Version Version_Check_2 = new System.Version("1.0.18.9");
                if (Version_Check_1 >= Version_Check_2)
                {
                    command.Parameters.AddWithValue("@EncryptionKey", Encryption.Key_Users);
                }


                command.CommandTimeout = Database_Connection.GlobalTimeout;
                command.CommandType = CommandType.StoredProcedure;
                connection.Open();

                reader = command.ExecuteReader();
                if (reader.HasRows)
                {
                    // If several rows come back, each one overwrites the fields, so the last row
                    // wins.
                    while (reader.Read())
                    {
                        ID = (Guid)reader["ID"];
                        Username = Convert.ToString(reader["Username"]);
                        Name = Convert.ToString(reader["Name"]);
                        Enabled = Convert.ToBoolean(reader["Enabled"]);
                        PasswordEnc = Convert.ToString(reader["Password"]);
                        eMailAddress = Convert.ToString(reader["eMailAddress"]);
                        Field_User = Convert.ToBoolean(reader["Field_User"]);

                        // Reading the version or salt fails when the column is absent or the
                        // version is DBNull; the user is then treated as version 1, even when the
                        // version read succeeded and only the salt read failed.
                        try
                        {
                            PasswordVersion = Convert.ToInt32(reader["PasswordVersion"]);
                            PasswordSalt = Convert.ToString(reader["PasswordSalt"]);
                        }
                        catch
                        {
                            PasswordVersion = 1;
                        }
                    }
                    // Uses the ID from the row just read; both lists hold upper-cased role names,
                    // which the instance IsInRole methods rely on.
                    Roles = User_Roles.ListAsString(ID);
                    AdminRoles = User_Roles.ListAsString(ID, true);
                }
                else
                {
                    throw new Exception("Unknown User");
                }
            }
            catch (Exception ex)
            {
                throw new Exception($"{ex.Message}{Environment.NewLine}{"{User.LoadDetails(Guid)}"}");
            }
            finally
            {
                if (connection.State == System.Data.ConnectionState.Open)
                    connection.Close();
            }
        }

        /// <summary>
        /// Write-only. Before the record has an ID the plain text is held in PasswordEnc, because
        /// version 1 hashing mixes in the ID; Save later feeds that held text back through this
        /// setter once the ID exists.
        /// </summary>
        public string Password
        {
            set
            {
                try
                {
                    if (ID == Guid.Empty)
                    {
                        PasswordEnc = value;
                    }
                    else
                    {
                        // For version 2 this call also replaces PasswordSalt and PasswordEnc as a
                        // side effect.
                        PasswordEnc = EncryptPassword(value);
                    }
                }
                catch (Exception ex)
                {
                    throw new Exception($"{ex.Message}{Environment.NewLine}{"{User.Password}"}");
                }
            }
        }

        /// <summary>
        /// Returns Guid.Empty when no row comes back or the ID column is DBNull; with several rows
        /// the last one wins.
        /// </summary>
        public static Guid UserIDFromUsername(string Username)
        {
            SqlConnection connection = new SqlConnection();
            Guid UID;

            UID = new Guid();
            try
            {
                connection = new SqlConnection(Database_Connection.ConnectionString);

                SqlCommand command = new SqlCommand("rppsp_USER_IDFromUsername_Select", connection);
                command.Parameters.AddWithValue("@Username", Username);

                connection.Open();
                command.CommandTimeout = Database_Connection.GlobalTimeout;
                command.CommandType = System.Data.CommandType.StoredProcedure;

                SqlDataReader reader = command.ExecuteReader();
                while (reader.Read())
                {
                    if (reader["ID"] == DBNull.Value)
                    {
                        UID = Guid.Empty;
                    }
                    else
                    {
                        UID = (Guid)reader["ID"];
                    }
                }
            }
            catch (SqlException ex)
            {
                throw new Exception($"{ex.Message}{Environment.NewLine}{"{User.UserIDFromUsername(String)}"}", ex);
            }
            catch (Exception ex)
            {
                throw new Exception($"{ex.Message}{Environment.NewLine}{"{User.UserIDFromUsername(String)}"}", ex);
            }
            finally
            {
                if (connection.State == System.Data.ConnectionState.Open)
                    connection.Close();
            }
            return UID;
        }

        /// <summary>
        /// Only version 1 recomputes a hash here, so checking a password never changes the stored
        /// salt or hash.
        /// </summary>
        public bool ValidatePassword(string PlainPassword)
        {
            try
            {
                // A salt reading "salt" in any letter case marks a legacy record and forces the
                // version 1 check.
                if (PasswordSalt.ToLower() == "salt")
                {
                    PasswordVersion = 1;
                }

                if (PasswordVersion == 1)
                {
                    // Version 1 hashing depends on ID, so this only matches for a user whose ID
                    // was loaded.
                    if (PasswordEnc == EncryptPassword(PlainPassword))
                        return true;
                    else
                        return false;
                }
                else if (PasswordVersion == 2)
                {
                    // Version 2 hands the stored hash and salt to the Argon2 verifier instead of
                    // rehashing, because the salt is part of the comparison.
                    return new Core_Details.Encryption(new Core_Details.Encryption.PasswordPair { Password = PasswordEnc, Salt = PasswordSalt }).Argon2_Verify(PlainPassword);
                }
                else
                {
                    // Any password version other than 1 or 2 always fails validation.
                    return false;
                }
            }
            catch (Exception ex)
            {
                throw new Exception($"{ex.Message}{Environment.NewLine}{"{User.ValidatePassword(String)}"}");
            }
        }

        /// <summary>
        /// Queries the database on every call; both sides are upper-cased, so "admin" and "ADMIN"
        /// match the same stored role.
        /// </summary>
        public static bool IsInRole(Guid UserID, string Role)
        {
            bool Found = false;

            try
            {
                Found = User_Roles.ListAsString(UserID).Contains(Role.ToUpper());
            }
            catch (Exception ex)
            {
                throw new Exception($"{ex.Message}{Environment.NewLine}{"{User.IsInRole(Guid,String)}"}");
            }
            return Found;
        }

        /// <summary>
        /// Uses the roles cached at load time, so changes made since then are not seen; a user with
        /// no loaded roles is never in any role.
        /// </summary>
        public bool IsInRole(string Role)
        {
            bool Found = false;

            try
            {
                if(Roles != null)
                    Found = Roles.Contains(Role.ToUpper());
            }
            catch (Exception ex)
            {
                throw new Exception($"{ex.Message}{Environment.NewLine}{"{User.IsInRole(String)}"}");
            }
            return Found;
        }

        /// <summary>
        /// Like the static IsInRole but asks the list procedure for admin-flagged roles only.
        /// </summary>
        public static bool IsInRoleAsAdmin(Guid UserID, string Role)
        {
            bool Found = false;

            try
            {
                Found = User_Roles.ListAsString(UserID, true).Contains(Role.ToUpper());
            }
            catch (Exception ex)
            {
                throw new Exception($"{ex.Message}{Environment.NewLine}{"{User.IsInRoleAsAdmin(Guid,String)}"}");
            }
            return Found;
        }

        /// <summary>
        /// Reads AdminRoles as cached by LoadDetails; if the list is null, the exception is
        /// rethrown with this method's tag.
        /// </summary>
        public bool IsInRoleAsAdmin(string Role)
        {
            bool Found = false;

            try
            {
                Found = AdminRoles.Contains(Role.ToUpper());
            }
            catch (Exception ex)
            {
                throw new Exception($"{ex.Message}{Environment.NewLine}{"{User.IsInRoleAsAdmin(String)}"}");
            }
            return Found;
        }

        /// <summary>
        /// Inserts when ID is empty and updates otherwise; the procedure returns the record's ID,
        /// which is stored back into ID for both paths.
        /// </summary>
        public async Task Save(bool UpdatingPassword)
        {
            SqlCommand command = null;
            SqlConnection SQLConn = new SqlConnection(Database_Connection.ConnectionString);

            bool NewUser = false;

            try
            {
                if (ID == Guid.Empty)
                {
                    command = new SqlCommand("rppsp_USER_Detail_Insert", SQLConn);
                    // A new row starts with an empty password; the real hash is written later by
                    // ChangePassword, once the ID it depends on is known.
                    command.Parameters.AddWithValue("@Password", string.Empty);
                    NewUser = true;
                }
                else
                {
                    command = new SqlCommand("rppsp_USER_Detail_Update", SQLConn);
                    command.Parameters.AddWithValue("@ID", ID);
                    NewUser = false;
                }
                command.Parameters.AddWithValue("@EncryptionKey", Encryption.Key_Users);
                command.Parameters.AddWithValue("@Username", Username);
                command.Parameters.AddWithValue("@Name", Name);
                command.Parameters.AddWithValue("@Enabled", Enabled);
                command.Parameters.AddWithValue("@eMailAddress", eMailAddress);
                command.Parameters.AddWithValue("@Field_User", Field_User);

                SQLConn.Open();
                command.CommandTimeout = Database_Connection.GlobalTimeout;
                command.CommandType = System.Data.CommandType.StoredProcedure;
                ID = (Guid)command.ExecuteScalar();
                if (NewUser)
                {
                    // Now that ID is set, this runs the held plain text through the Password
                    // setter, so PasswordEnc (and for version 2 PasswordSalt) become the real hash
                    // before the sync and the password update.
                    Password = PasswordEnc;
                }
                // Skipped when the caller is only updating the password. For a new user the sync
                // runs here with IsNew true, and ChangePassword syncs again with IsNew false.
                if (!UpdatingPassword)
                    await SyncFieldLabour(NewUser);
                if (NewUser)
                {
                    await ChangePassword();
                }
            }
            catch (SqlException ex)
            {
                // SQL Server errors 2627 and 2601 are unique key violations, reported as an
                // existing, possibly inactive, account.
                if (ex.Number == 2627 || ex.Number == 2601)
                {
                    throw new Exception("This user account already exists, please check the inactive user list.", ex);
                }
                else
                {
                    throw new Exception($"{ex.Message}{Environment.NewLine}{"{User.Delete}"}", ex);
                }
            }
            catch (Exception ex)
            {
                throw new Exception($"{ex.Message}{Environment.NewLine}{"{User.Save}"}", ex);
            }
            finally
            {
                if (SQLConn.State == System.Data.ConnectionState.Open)
                    SQLConn.Close();
            }
        }

        /// <summary>
        /// Does nothing unless the FieldLabourPartner setting is non-blank; otherwise it builds an
        /// external user from this object and saves it.
        /// </summary>
        public async Task SyncFieldLabour(bool IsNew)
        {
            // Sync FL User
            String Partner = Settings.Setting("FieldLabourPartner",false);
            if (!string.IsNullOrWhiteSpace(Partner))
            {
                // The external record needs a salt, so users still holding only an old-style
                // password must reset it first.
                if (string.IsNullOrWhiteSpace(PasswordSalt))
                {
                    throw new Exception("Please update the users password");
                }

                string Domain = Settings.Setting("Field_Labour_Domain",false);

                Eldadex.Field.Labour.Common.Data.API.Field_User FLUser = new Eldadex.Field.Labour.Common.Data.API.Field_User();

                FLUser.ID = ID;
                // The external login is the username joined to the configured domain, e.g. "ab"
                // with domain "d" becomes "ab@d".
                FLUser.Username = Username + "@" + Domain;
                FLUser.Name = Name;
                // The external account's enabled flag follows Field_User, not Enabled.
                FLUser.Enabled = Field_User;
                // Trailing NUL characters are stripped from the stored hash before it is sent.
                FLUser.Password = PasswordEnc.TrimEnd('\0');
                FLUser.PasswordSalt = PasswordSalt;
                // The partner setting must be GUID text; anything else throws here.
                FLUser.Partner = new Guid(Partner);
                FLUser.NewRecordFromExternal = IsNew;
                await FLUser.Save();
            }
        }

        /// <summary>
        /// Shorthand for the full List with no group filter and no always-shown user.
        /// </summary>
        public static DataTable List(bool Enabled)
        {
            DataTable Table = null;

            try
            {
                Table = List(Enabled, null);
            }
            catch (Exception ex)
            {
                throw new Exception($"{ex.Message}{Environment.NewLine}{"{User.List)}"}");
            }
            return Table;
        }

        public static DataTable List(bool? Enabled, bool? Group, Guid? AlwaysShow = null)
        {
            SqlDataAdapter adapter = null;
            DataTable table = new DataTable("tblUsers");

            try
            {
                adapter = new SqlDataAdapter("rppsp_USER_List_Select", Database_Connection.ConnectionString);
                adapter.SelectCommand.Parameters.AddWithValue("@Enabled", Enabled);
                adapter.SelectCommand.Parameters.AddWithValue("@Role", Group);
                adapter.SelectCommand.Parameters.AddWithValue("@AlwaysInclude", AlwaysShow);


                System.Version Version_Check_1 = new System.Version(Settings.SettingPreEncryption("Database_Version"));
                System.Version Version_Check_2 = new System.Version("1.0.18.9");
                if (Version_Check_1 >= Version_Check_2)
                {
                    adapter.SelectCommand.Parameters.AddWithValue("@EncryptionKey", Encryption.Key_Users);
                }

                adapter.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                adapter.SelectCommand.CommandType = System.Data.CommandType.StoredProcedure;
                adapter.Fill(table);
            }
            catch (Exception ex)
            {
                throw new Exception($"{ex.Message}{Environment.NewLine}{"{User.UserList(Boolean, Boolean, Guid)}"}");
            }
            return table;
        }

        /// <summary>
        /// Writes the current hash, salt and version to the database, then syncs the external user
        /// with IsNew false.
        /// </summary>
        public async Task ChangePassword()
        {
            // Pos records how far the method got and is put at the front of the rethrown message,
            // together with the inner exception and stack trace.
            int Pos = 0;
            SqlConnection SQLConn = new SqlConnection(Database_Connection.ConnectionString);

            try
            {
                Pos = 1;
                SqlCommand command = new SqlCommand("rppsp_USER_Password_Update", SQLConn);
                command.Parameters.AddWithValue("@ID", ID);
                command.Parameters.AddWithValue("@Password", PasswordEnc);

                Pos = 2;
                command.Parameters.AddWithValue("@PasswordSalt", PasswordSalt);
                command.Parameters.AddWithValue("@PasswordVersion", PasswordVersion);

                Pos = 3;
                SQLConn.Open();
                command.CommandTimeout = Database_Connection.GlobalTimeout;
                command.CommandType = System.Data.CommandType.StoredProcedure;
                Convert.ToBoolean(command.ExecuteScalar());

                await SyncFieldLabour(false);

            }
            catch (Exception ex)
            {
                throw new Exception($"{Pos}{Environment.NewLine}{ex.Message}{Environment.NewLine}{"{User.EncryptPassword}"}{Environment.NewLine}{ex.InnerException}{Environment.NewLine}{ex.StackTrace}");
            }
            finally
            {
                if (SQLConn.State == System.Data.ConnectionState.Open)
                    SQLConn.Close();
            }
        }

        /// <summary>
        /// Deletes the user unless the username, lower-cased, is "admin.strator", which is never
        /// deleted. After a delete, Field_User is cleared and synced so the external account is
        /// disabled.
        /// </summary>
        public async Task Delete()
        {
            SqlConnection SQLConn = new SqlConnection(Database_Connection.ConnectionString);

            try
            {
                if (Username.ToLower() != "admin.strator")
                {
                    SqlCommand command = new SqlCommand("rppsp_USER_Details_Delete", SQLConn);
                    command.Parameters.AddWithValue("@ID", ID);

                    SQLConn.Open();
                    command.CommandTimeout = Database_Connection.GlobalTimeout;
                    command.CommandType = System.Data.CommandType.StoredProcedure;
                    command.ExecuteNonQuery();

                    Field_User = false;
                    await SyncFieldLabour(false);
                }
            }
            catch (SqlException ex)
            {
                // SQL Server error 547 is a reference constraint conflict; a user still referenced
                // elsewhere is disabled and saved instead of deleted. In that path Field_User
                // keeps its loaded value, because the line that clears it was not reached.
                if (ex.Number == 547)
                {
                    this.Enabled = false;
                    await Save(false);
                }
                else
                {
                    throw new Exception($"{ex.Message}{Environment.NewLine}{"{User.Delete}"}", ex);
                }
            }
            catch (Exception ex)
            {
                throw new Exception($"{ex.Message}{Environment.NewLine}{"{User.Delete}"}", ex);
            }
            finally
            {
                if (SQLConn.State == System.Data.ConnectionState.Open)
                    SQLConn.Close();
            }
        }

        /// <summary>
        /// Returns the hash for the current PasswordVersion, or an empty string for any other
        /// version; Pos goes into the error message the same way as in ChangePassword.
        /// </summary>
        protected string EncryptPassword(string Source)
        {
            int Pos = 0;
            string RetVal = string.Empty;

            try
            {
                if (PasswordVersion == 1)
                {
                    Pos = 1;
                    // Version 1 hashes the password, the user ID and the password key joined
                    // together, so the same password gives a different hash for each user.
                    RetVal = new Core_Details.Encryption($"{Source}{ID}{Encryption.Key_UserPasswords}", "").MD5();
                }
                else if (PasswordVersion == 2)
                {
                    Pos = 2;

                    Core_Details.Encryption.PasswordPair Passwords = new Core_Details.Encryption.PasswordPair();
                    Core_Details.Encryption New = new Core_Details.Encryption(Source, "");

                    Pos = 3;

                    // Argon2 produces a new salt on each call, so the salt and hash are stored on
                    // the object together and must be saved together.
                    Passwords = New.Argon2();
                    PasswordSalt = Passwords.Salt;
                    PasswordEnc = Passwords.Password;

                    Pos = 4;
                    RetVal = Passwords.Password;
                }
            }
            catch (Exception ex)
            {
                throw new Exception($"{Pos}{Environment.NewLine}{ex.Message}{Environment.NewLine}{"{User.EncryptPassword}"}{Environment.NewLine}{ex.InnerException}{Environment.NewLine}{ex.StackTrace}");
            }
            return RetVal;
        }

        /// <summary>
        /// Returns the whole user log as a table; the procedure takes no parameters.
        /// </summary>
        public static DataTable Log()
        {
            SqlDataAdapter adapter = null;
            DataTable table = new DataTable("tblUsers");

            try
            {
                adapter = new SqlDataAdapter("rppsp_USER_Log_List", Database_Connection.ConnectionString);

                adapter.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                adapter.SelectCommand.CommandType = System.Data.CommandType.StoredProcedure;
                adapter.Fill(table);
            }
            catch (Exception ex)
            {
                throw new Exception($"{ex.Message}{Environment.NewLine}{"{User.Log}"}");
            }
            return table;
        }
    }

    /// <summary>
    /// One link between a user and a role, with who added it, when, and whether it grants admin
    /// rights.
    /// </summary>
    public class User_Roles : DalviTra_Portable.User_Roles
    {
        public User_Roles(Guid UID)
        {
            this.ID = UID;
            // Loads at once; if no row matches, the fields keep their earlier values and no
            // exception is raised.
            LoadDetails();
        }
        public User_Roles()
        {
        }

        protected void LoadDetails()
        {
            SqlConnection connection = new SqlConnection(Database_Connection.ConnectionString);
            SqlDataReader reader = null;

            try
            {
                SqlCommand command = new SqlCommand("rppsp_USER_Roles_Detail_Select", connection);
                command.Parameters.AddWithValue("@ID", ID);
                command.CommandTimeout = Database_Connection.GlobalTimeout;
                command.CommandType = System.Data.CommandType.StoredProcedure;
                connection.Open();

                reader = command.ExecuteReader();
                if (reader.HasRows)
                {
                    while (reader.Read())
                    {
                        ID = (Guid)reader["ID"];
                        this.User = (Guid)reader["User"];
                        Role = (Guid)reader["Role"];
                        DateAdded = Convert.ToDateTime(reader["DateAdded"]);
                        AddedBy = (Guid)reader["AddedBy"];
                        Admin = Convert.ToBoolean(reader["Admin"]);
                    }
                }
            }
            catch (Exception ex)
            {
                throw new Exception($"{ex.Message}{Environment.NewLine}{"{UserRoles.LoadDetails}"}");
            }
            finally
            {
                if (connection.State == System.Data.ConnectionState.Open)
                    connection.Close();
            }
        }

        /// <summary>
        /// Returns the role rows for one user; with AdminRole true only admin-flagged roles come
        /// back.
        /// </summary>
        public static DataTable List(Guid User, Boolean AdminRole = false)
        {
            SqlDataAdapter adapter = null;
            DataTable table = new DataTable();

            try
            {
                adapter = new SqlDataAdapter("rppsp_USER_Roles_List_Select", Database_Connection.ConnectionString);

                System.Version Version_Check_1 = new System.Version(Settings.SettingPreEncryption("Database_Version"));
                System.Version Version_Check_2 = new System.Version("1.0.18.9");
                if (Version_Check_1 >= Version_Check_2)
                {
                    adapter.SelectCommand.Parameters.AddWithValue("@EncryptionKey", Encryption.Key_Users);
                }

                adapter.SelectCommand.Parameters.AddWithValue("@User", User);
                adapter.SelectCommand.Parameters.AddWithValue("@AdminOnly", AdminRole);
                adapter.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                adapter.SelectCommand.CommandType = System.Data.CommandType.StoredProcedure;
                adapter.Fill(table);
            }
            catch (Exception ex)
            {
                throw new Exception($"{ex.Message}{Environment.NewLine}{"{UserRoles.List}"}");
            }
            return table;
        }

        /// <summary>
        /// Flattens the role table to upper-cased names from the Role column, the form every
        /// IsInRole check compares against.
        /// </summary>
        public static List<string> ListAsString(Guid User, Boolean AdminRole = false)
        {
            List<string> RetVal = new List<string>();

            try
            {
                foreach (DataRow Row in List(User, AdminRole).Rows)
                {
                    RetVal.Add(Row["Role"].ToString().ToUpper());
                }
            }
            catch (Exception ex)
            {
                throw new Exception($"{ex.Message}{Environment.NewLine}{"{UserRoles.List}"}");
            }
            return RetVal;
        }

        /// <summary>
        /// Always inserts a new link; there is no update path, and the ID returned by the procedure
        /// replaces ID.
        /// </summary>
        public void Save()
        {
            SqlCommand command = null;
            SqlConnection SQLConn = new SqlConnection(Database_Connection.ConnectionString);

            try
            {
                command = new SqlCommand("rppsp_USER_Roles_Detail_Insert", SQLConn);
                command.Parameters.AddWithValue("@User", this.User);
                command.Parameters.AddWithValue("@Role", Role);
                command.Parameters.AddWithValue("@AddedBy", AddedBy);
                command.Parameters.AddWithValue("@Admin", Admin);

                SQLConn.Open();
                command.CommandTimeout = Database_Connection.GlobalTimeout;
                command.CommandType = System.Data.CommandType.StoredProcedure;
                ID = (Guid)command.ExecuteScalar();
            }
            catch (SqlException ex)
            {
                // A duplicate user-role pair (error 2627 or 2601) is reported as already existing.
                if (ex.Number == 2627 || ex.Number == 2601)
                {
                    throw new Exception("This user role already exists.", ex);
                }
                else
                {
                    throw new Exception($"{ex.Message}{Environment.NewLine}{"{UserRoles.Save}"}", ex);
                }
            }
            catch (Exception ex)
            {
                throw new Exception($"{ex.Message}{Environment.NewLine}{"{UserRoles.Save}"}", ex);
            }
            finally
            {
                if (SQLConn.State == System.Data.ConnectionState.Open)
                    SQLConn.Close();
            }
        }

        /// <summary>
        /// Removes the link with this ID; a reference constraint conflict (error 547) is reported
        /// as unable to delete the role.
        /// </summary>
        public void Delete()
        {
            SqlConnection SQLConn = new SqlConnection(Database_Connection.ConnectionString);

            try
            {
                SqlCommand command = new SqlCommand("rppsp_USER_Roles_Detail_Delete", SQLConn);
                command.Parameters.AddWithValue("@ID", ID);

                SQLConn.Open();
                command.CommandTimeout = Database_Connection.GlobalTimeout;
                command.CommandType = System.Data.CommandType.StoredProcedure;
                command.ExecuteNonQuery();
            }
            catch (SqlException ex)
            {
                if (ex.Number == 547)
                {
                    throw new Exception("Unable to delete this role.", ex);
                }
                else
                {
                    throw new Exception($"{ex.Message}{Environment.NewLine}{"{UserRoles.Delete}"}", ex);
                }
            }
            catch (Exception ex)
            {
                throw new Exception($"{ex.Message}{Environment.NewLine}{"{UserRoles.Delete}"}", ex);
            }
            finally
            {
                if (SQLConn.State == System.Data.ConnectionState.Open)
                    SQLConn.Close();
            }
        }
    }
}
