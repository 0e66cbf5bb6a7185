/*
 * Reads, saves, lists and deletes QA positive release key checks, each a named check with an
 * enabled flag, using SQL Server stored procedures. The public fields ID, Name and Enabled are the
 * state every method shares. The Guid constructor sets ID and calls LoadDetails, Save sends Name
 * and Enabled and replaces ID with the key the procedure returns, and Delete removes the row for
 * ID. Errors are rethrown as new exceptions carrying a method tag, with the original kept as the
 * inner exception.
 */
using PritaRia;
using System;
using System.Data;
using System.Data.SqlClient;

namespace DalviTra
{
    public class QA_Positive_Release_KeyCheck
    {
        /// <summary>
        /// Guid.Empty marks a key check that has not yet been saved; Save replaces it with the
        /// stored key.
        /// </summary>
        public Guid ID;
        public bool Enabled;
        public string Name;

        public QA_Positive_Release_KeyCheck()
        {
        }

        /// <summary>
        /// Loads a key check by key; a failure from LoadDetails arrives here already tagged and is
        /// tagged a second time.
        /// </summary>
        public QA_Positive_Release_KeyCheck(Guid UID)
        {
            try
            {
                ID = UID;
                LoadDetails();
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra_QA_Positive_Release_KeyCheck.New"), ex);
            }

        }

        /// <summary>
        /// Returns key checks filtered by the Enabled flag as a DataTable named dtList; Fill opens
        /// and closes the connection itself when it starts closed.
        /// </summary>
        public static DataTable List(bool Enabled)
        {
            DataTable List = new DataTable("dtList");
            try
            {
                //create a new SQL command to run the stored procedure and returns a list of key checks
                SqlDataAdapter List_Adapter = new SqlDataAdapter("rppsp_QA_POSITIVE_RELEASE_KEYCHECK_List", Database_Connection.SQLConnection);
                List_Adapter.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout; List_Adapter.SelectCommand.CommandType = CommandType.StoredProcedure;
                List_Adapter.SelectCommand.Parameters.AddWithValue("@Enabled", Enabled);
                //populate the data table with the list
                List_Adapter.Fill(List);
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra_QA_Positive_Release_KeyCheck.New"), ex);
            }
            //return the list
            return List;
        }

        /// <summary>
        /// Deletes the row for the current ID. SQL Server error 547 is a constraint conflict,
        /// raised when other rows still refer to this key check, and it is turned into a readable
        /// message.
        /// </summary>
        public void Delete()
        {
            SqlConnection connection = null;
            try
            {
                connection = Database_Connection.SQLConnection;
                SqlCommand command = new SqlCommand("rppsp_QA_POSITIVE_RELEASE_KEYCHECKS_Delete", connection);
                command.Parameters.AddWithValue("@ID", this.ID);
                command.CommandTimeout = Database_Connection.GlobalTimeout; command.CommandType = CommandType.StoredProcedure;
                if (connection.State == ConnectionState.Closed)
                {
                    connection.Open();
                }
                command.ExecuteNonQuery();
            }
            catch (SqlException ex)
            {
                if (ex.Number == 547)
                {
                    throw new Exception("Unable to delete this record as it has been used and linked to another record in the database", ex);
                }
                else
                {
                    // Other SQL errors get a message with a line break between the original text
                    // and the tag.
                    throw new Exception(string.Format("{0}|{1}|{2}", ex.Message, Environment.NewLine, "Field.Delete"), ex);
                }
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0}|{1}", ex.Message, "DalviTra.QA_Positive_Release_KeyChecks.Delete"), ex);
            }
            finally
            {
                if (connection.State == ConnectionState.Open)
                {
                    connection.Close();
                }
            }
        }

        public void Save()
        {
            SqlCommand command;
            SqlConnection connection = null;
            try
            {
                connection = Database_Connection.SQLConnection;
                if (ID == Guid.Empty)
                {
                    command = new SqlCommand("rppsp_QA_POSITIVE_RELEASE_KEYCHECKS_Insert", connection);
                }
                else
                {
                    command = new SqlCommand("rppsp_QA_POSITIVE_RELEASE_KEYCHECKS_Update", connection);
                    command.Parameters.AddWithValue("@ID", this.ID);
                }
                command.Parameters.AddWithValue("@Name", this.Name);
                command.Parameters.AddWithValue("@Enabled", this.Enabled);
                command.CommandTimeout = Database_Connection.GlobalTimeout; command.CommandType = CommandType.StoredProcedure;
                if (connection.State == ConnectionState.Closed)
                {
                    connection.Open();
                }
                // Both procedures must return the row's key as a uniqueidentifier in the first
                // column of the first row; a NULL or missing result makes this cast throw, which
                // surfaces through the general catch.
                this.ID = (Guid)command.ExecuteScalar();
            }
            catch (SqlException ex)
            {
                // 2627 and 2601 are SQL Server duplicate-key errors, so a row that would duplicate
                // a stored one gets a readable message.
                if (ex.Number == 2627 || ex.Number == 2601)
                {
                    throw new Exception("This Key Check already exists", ex);
                }
                else
                {
                    throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.QA_Positive_Release_KeyChecks.save"), ex);
                }
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.QA_Positive_Release_KeyChecks.Save"), ex);
            }
            finally
            {
                if (connection.State == ConnectionState.Open)
                {
                    connection.Close();
                }
            }
        }

        /// <summary>
        /// Public, so callers can reload the fields for the current ID. The direct casts to string
        /// and bool throw when Name or Enabled is NULL; with no row returned, all three fields keep
        /// their values.
        /// </summary>
        public void LoadDetails()
        {
            SqlConnection connection = null;
            SqlDataReader reader = null;
            try
            {
                //create the database connection
                connection = Database_Connection.SQLConnection;

                //Create the command
                SqlCommand command = new SqlCommand("rppsp_QA_POSITIVE_RELEASE_KEYCHECKS_Select", connection);
                command.CommandTimeout = Database_Connection.GlobalTimeout; command.CommandType = CommandType.StoredProcedure;

                //set the parameters the stored proedure will use
                command.Parameters.AddWithValue("@ID", this.ID);

                //open the connection if it's not already open
                if (connection.State == ConnectionState.Closed)
                {
                    connection.Open();
                }

                //read the data
                reader = command.ExecuteReader();

                //populate the details
                while (reader.Read())
                {
                    this.ID = (Guid)reader["ID"];
                    this.Name = (string)reader["Name"];
                    this.Enabled = (bool)reader["Enabled"];
                }
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.QA_Positive_Release_KeyChecks.LoadDetails"), ex);
            }
            finally
            {
                //close the database connection if it's still open
                if (connection.State == ConnectionState.Open)
                {
                    connection.Close();
                }
            }
        }
    }
}
