/*
 * Records an override of QA positive release for one despatch detail. A new object is filled with
 * DespatchDetailID, EnteredBy and Notes and written by Save, which takes the new row's key from
 * the procedure's result. Nothing here reads a log entry back from the database.
 */
using System;
using System.Data;
using System.Data.SqlClient;

namespace DalviTra
{
    public class QA_Positive_Release_Override_Log
    {
        public Guid ID;
        public Guid DespatchDetailID;
        public DateTime EnteredOn;
        public Guid EnteredBy;
        public string Notes;


        public QA_Positive_Release_Override_Log()
        {
        }

        /// <summary>
        /// Only sets ID; no load is done, so every other field keeps its default value.
        /// </summary>
        public QA_Positive_Release_Override_Log(Guid UID)
        {
            try
            {
                ID = UID;
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.QA_POSTITIVE_RELEASE_OVERRIDE_LOG.New"), ex);
            }
        }
        /// <summary>
        /// Uses the insert procedure when ID is Guid.Empty; DespatchDetailID, EnteredBy and Notes
        /// are sent on every path, and EnteredOn is not passed.
        /// </summary>
        public void Save()
        {
            SqlCommand command;
            SqlConnection connection = null;
            try
            {
                connection = Database_Connection.SQLConnection;
                if (ID == Guid.Empty)
                {
                    command = new SqlCommand("rppsp_QA_POSITIVE_RELEASE_OVERRIDE_LOG_Insert", connection);
                }
                else
                {
                    command = new SqlCommand("", connection);
                    command.Parameters.AddWithValue("@ID", ID);
                }
                command.Parameters.AddWithValue("@DespatchDetailID", DespatchDetailID);
                command.Parameters.AddWithValue("@EnteredBy", EnteredBy);
                command.Parameters.AddWithValue("@Notes", Notes);
                command.CommandTimeout = Database_Connection.GlobalTimeout; command.CommandType = CommandType.StoredProcedure;
                if (connection.State == System.Data.ConnectionState.Closed)
                {
                    connection.Open();
                }
                SqlDataReader objreader = command.ExecuteReader();
                while (objreader.Read())
                {
                    // The procedure returns the new row's key as NewID. The connection is closed
                    // after this.
                    ID = (Guid)objreader["NewID"];
                }
                objreader.Close();
            }
            catch (SqlException ex)
            {
                // 2627 and 2601 are SQL Server duplicate-key errors and get a readable message;
                // other SQL errors are tagged with this method's name.
                if (ex.Number == 2627 || ex.Number == 2601)
                {
                    throw new Exception("This QA positive release override log already exists", ex);
                }
                else
                {
                    throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.QA_POSTITIVE_RELEASE_OVERRIDE_LOG.Save"), ex);
                }
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra.QA_POSTITIVE_RELEASE_OVERRIDE_LOG.Save"), ex);
            }
            finally
            {
                // The null check covers a failure before a connection was obtained.
                if (connection != null && connection.State == ConnectionState.Open)
                {
                    connection.Close();
                }
            }
        }
    }
}
