/*
 * Loads, lists, saves and checks the uniqueness of RFID tag records through stored procedures,
 * working on the tag properties it inherits from the portable base type. Each lookup constructor
 * sets one key property (ID, Value or Person) and then calls LoadDetails. LoadDetails sends the
 * first non-empty key as the procedure's filter and copies the returned columns back onto the same
 * properties. Save inserts when ID is still Guid.Empty and otherwise updates, then reads the ID
 * back, so a new tag gains its ID on its first save. The static List and ValidateUniqueValues open
 * their own connections. Every database method rethrows failures with its own name appended to the
 * message.
 */
using DalviTra.Localistaion;
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Linq;

namespace DalviTra
{
    /// <summary>
    /// The ID, Value, Person, LastModified, LastModifiedBy and Enabled properties used here are
    /// declared in the base type; this class only moves them to and from the database.
    /// </summary>
    public class RFID_Tag : DalviTra_Portable.RFID_Tag
    {
        #region Constructors
        /// <summary>
        /// Leaves ID as it was initialised, so a later Save inserts a new record.
        /// </summary>
        public RFID_Tag()
        {

        }
        /// <summary>
        /// Looks a tag up by key. If no row matches, ID keeps _ID and the other properties are left
        /// as they were, so the object alone does not show that the row was missing.
        /// </summary>
        public RFID_Tag(Guid _ID)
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
        /// <summary>
        /// LoadDetails filters on Value only while ID is still Guid.Empty, because ID takes
        /// precedence.
        /// </summary>
        public RFID_Tag(string _Value)
        {
            try
            {
                Value = _Value;
                LoadDetails();
            }
            catch (Exception)
            {
                throw;
            }
        }
        /// <summary>
        /// Reads _Person.ID before loading, so a null _Person raises an exception that is rethrown
        /// to the caller.
        /// </summary>
        public RFID_Tag(Person _Person)
        {
            try
            {
                Person = _Person.ID;
                LoadDetails();
            }
            catch (Exception)
            {
                throw;
            }
        }
        #endregion


        #region Load_SaveDetails
        /// <summary>
        /// If ID, Value and Person are all empty, the procedure is called with no parameters. If it
        /// returns several rows, each row overwrites the properties in turn and the last row wins.
        /// </summary>
        private void LoadDetails()
        {
            SqlCommand cmd = null;
            SqlConnection cnn = new SqlConnection(Database_Connection.ConnectionString);
            SqlDataReader reader = null;

            try
            {
                cmd = new SqlCommand("rppsp_RFID_Tag_Select", cnn);

                // Precedence is ID, then Value, then Person. For example, with ID set and Value
                // "ABC", only @ID is sent.
                if (ID != Guid.Empty)
                { cmd.Parameters.AddWithValue("@ID", ID); }
                else if (Value != null && Value != String.Empty)
                { cmd.Parameters.AddWithValue("@Value", Value); }
                else if (Person != Guid.Empty)
                { cmd.Parameters.AddWithValue("@Person", Person); }

                cmd.CommandTimeout = Database_Connection.GlobalTimeout;
                cmd.CommandType = CommandType.StoredProcedure;
                cnn.Open();

                reader = cmd.ExecuteReader();

                if (reader.HasRows)
                {
                    while (reader.Read())
                    {
                        ID = (Guid)reader["ID"];

                        // On a DBNull Person column, Person keeps its earlier value instead of
                        // being reset to Guid.Empty.
                        if (reader["Person"] != null && reader["Person"] != DBNull.Value)
                            Person = (Guid)reader["Person"];

                        Value = Convert.ToString(reader["Value"]);
                        LastModified = Convert.ToDateTime(reader["LastModified"]);
                        LastModifiedBy = (Guid)reader["LastModifiedBy"];
                        Enabled = Convert.ToBoolean(reader["Enabled"]);

                    }
                }

            }
            catch (Exception ex)
            {
                // The original exception stays as InnerException, and the method name is added on
                // a new line of the message.
                throw new Exception(String.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "RFID_Tag.LoadDetails"), ex);
            }
            finally
            {
                // Closing in finally releases the connection even when a cast or a read throws
                // part-way through.
                if (cnn.State == ConnectionState.Open)
                { cnn.Close(); }
            }
        }
        /// <summary>
        /// Passing null for Enabled sends a database NULL for that filter, while true or false are
        /// sent as given. The two encryption keys are passed alongside for the procedure. Fill
        /// opens and closes the connection itself.
        /// </summary>
        public static DataTable List(bool? Enabled = null)
        {
            DataTable dt = new DataTable("tblRFID_Tags");
            SqlDataAdapter da = null;

            try
            {
                da = new SqlDataAdapter("rppsp_RFID_Tag_List", Database_Connection.ConnectionString);

                if (!Enabled.HasValue)
                { da.SelectCommand.Parameters.AddWithValue("@Enabled", DBNull.Value); }
                else
                { da.SelectCommand.Parameters.AddWithValue("@Enabled", Enabled.Value); }

                da.SelectCommand.Parameters.AddWithValue("@EncryptionKey", Encryption.Key_Users);
                da.SelectCommand.Parameters.AddWithValue("@PeopleEncryptionKey", Encryption.Key_People);

                da.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                da.SelectCommand.CommandType = CommandType.StoredProcedure;
                da.Fill(dt);

            }
            catch (Exception ex)
            {
                throw new Exception(String.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "RFID_Tag.List"), ex);
            }

            return dt;
        }
        /// <summary>
        /// LastModifiedBy is sent exactly as the caller set it. After the insert or update, the ID
        /// column of each returned row is copied into ID, so the last row wins. If no row is
        /// returned, ID is unchanged.
        /// </summary>
        public void Save()
        {
            SqlCommand cmd = null;
            SqlConnection cnn = new SqlConnection(Database_Connection.ConnectionString);

            try
            {
                // Determine the procedure to use depending on if applicable_item ID has a valid value
                if (ID == Guid.Empty)
                { cmd = new SqlCommand("rppsp_RFID_Tag_Insert", cnn); }
                else
                {
                    cmd = new SqlCommand("rppsp_RFID_Tag_Update", cnn);
                    cmd.Parameters.AddWithValue("@ID", ID);
                }

                // An unassigned tag is stored with a NULL Person rather than an all-zero Guid.
                if (Person != Guid.Empty)
                    cmd.Parameters.AddWithValue("@Person", Person);
                else
                    cmd.Parameters.AddWithValue("@Person", DBNull.Value);
                
                cmd.Parameters.AddWithValue("@Value", Value);
                cmd.Parameters.AddWithValue("@LastModifiedBy", LastModifiedBy);
                cmd.Parameters.AddWithValue("@Enabled", Enabled);

                cnn.Open();

                cmd.CommandTimeout = Database_Connection.GlobalTimeout;
                cmd.CommandType = CommandType.StoredProcedure;

                // For an insert, this read is what gives the object its new ID. For an update, it
                // normally returns the same ID.
                SqlDataReader reader = cmd.ExecuteReader();

                while (reader.Read())
                { ID = (Guid)reader["ID"]; }

            }
            catch (Exception ex)
            { throw new Exception(String.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "RFID_Tag.Save"), ex); }
            finally
            {
                if (cnn.State == ConnectionState.Open)
                { cnn.Close(); }
            }
        }
        #endregion

        #region Validation

        /// <summary>
        /// Queries rows matching Person and Value and ignores the row whose ID equals the given ID,
        /// which is the record being edited. Returns null when no rows come back or the only row is
        /// the edited one. Returns an empty string when rows come back and none conflicts.
        /// Otherwise it returns one or both messages, each prefixed by a newline and a space and
        /// each added at most once.
        /// </summary>
        public static string ValidateUniqueValues(string Value, Guid Person, Guid? ID)
        {
            string Error = null;
            SqlConnection cnn = new SqlConnection(Database_Connection.ConnectionString);
            SqlDataReader reader = null;

            try
            {
                SqlCommand cmd = new SqlCommand("rppsp_RFID_Tag_Select", cnn);
                cmd.Parameters.AddWithValue("@Person", Person);
                cmd.Parameters.AddWithValue("@Value", Value);
                cmd.CommandTimeout = Database_Connection.GlobalTimeout;
                cmd.CommandType = CommandType.StoredProcedure;
                cnn.Open();
                reader = cmd.ExecuteReader();

                if (reader.HasRows)
                {
                    // An empty string means rows exist but nothing has been flagged yet. Meeting
                    // the edited record turns it back to null.
                    Error = string.Empty;

                    while (reader.Read())
                    {
                        // This counts as a self-match only when a non-empty ID was supplied. The
                        // row's ID is parsed from its text form before comparing.
                        if (ID.HasValue && ID.Value != Guid.Empty &&
                        reader["ID"] != null && reader["ID"] != DBNull.Value &&
                        new Guid(reader["ID"].ToString()) == ID.Value)
                        {
                            if (Error == string.Empty)
                                Error = null;
                        }
                        else
                        {
                            // C# string equality is ordinal and case-sensitive, so a row the
                            // procedure matched under different casing is not flagged. Example:
                            // another row with the same Value and Person yields a
                            // newline-and-space ValueNotUnique followed by a newline-and-space
                            // PersonNotUnique.
                            if (reader["Value"].ToString() == Value)
                            {
                                if (Error != null && !Error.Contains(Strings.ValueNotUnique))
                                { Error = Error + string.Format("{0} {1}", Environment.NewLine, Strings.ValueNotUnique); }
                                else if (Error == null)
                                { Error = string.Format("{0} {1}", Environment.NewLine, Strings.ValueNotUnique); }
                            }

                            // A row with a NULL Person can only add the value message, never the
                            // person message.
                            if (reader["Person"] != null && reader["Person"] != DBNull.Value && new Guid(reader["Person"].ToString()) == Person)
                            {
                                if (Error != null && !Error.Contains(Strings.PersonNotUnique))
                                { Error = Error + string.Format("{0} {1}", Environment.NewLine, Strings.PersonNotUnique); }
                                else if (Error == null)
                                { Error = string.Format("{0} {1}", Environment.NewLine, Strings.PersonNotUnique); }
                            }
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                throw new Exception(String.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "RFID_Tag.ValidateUniqueValues"), ex);
            }
            finally
            {
                if (cnn.State == ConnectionState.Open)
                { cnn.Close(); }
            }

            return Error;
        }
        #endregion
    }
}
