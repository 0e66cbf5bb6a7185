/*
 * Adds insert-only persistence to the portable QA log type. Save writes a new log row through one
 * stored procedure and stores the ID the procedure returns, using a connection it opens from the
 * connection string and closes in a finally block.
 */
namespace DalviTra
{
    using System;
    using System.Data;
    using System.Data.SqlClient;

    public class QA_Log : DalviTra_Portable.QA_Log
    {
        #region Constructors

        public QA_Log()
        {
        }

        /// <summary>
        /// Only records the ID; nothing is loaded, and because ID is then non-empty, Save on this
        /// instance sends no command.
        /// </summary>
        public QA_Log(Guid ID)
        {
            this.ID = ID;
        }

        #endregion

        #region Methods

        public void Save()
        {
            SqlCommand cmd;
            SqlConnection Conn = new SqlConnection(Database_Connection.ConnectionString);
            try
            {
                // Save acts only while ID is empty; once ID is set, a second call does nothing, so
                // one instance writes at most one log row.
                if (ID == Guid.Empty)
                {
                    cmd = new SqlCommand("rppsp_QA_LOG_Detail_Insert", Conn);
                    // An empty consignment detail is stored as NULL rather than Guid.Empty.
                    if (this.ConsignmentDetailID == Guid.Empty)
                    {
                        cmd.Parameters.AddWithValue("@ConsignmentDetailID", DBNull.Value);
                    }
                    else
                    {
                        cmd.Parameters.AddWithValue("@ConsignmentDetailID", this.ConsignmentDetailID);
                    }
                    cmd.Parameters.AddWithValue("@Task", this.Task);
                    cmd.Parameters.AddWithValue("@Notes", this.Notes);
                    cmd.Parameters.AddWithValue("@EnteredBy", this.EnteredBy);
                    Conn.Open();
                    cmd.CommandTimeout = Database_Connection.GlobalTimeout;
                    cmd.CommandType = CommandType.StoredProcedure;
                    // The scalar result is parsed as a Guid and becomes this entry's ID; no row or
                    // a null value makes this throw.
                    this.ID = new Guid(cmd.ExecuteScalar().ToString());
                }
            }
            catch (SqlException ex)
            {
                // 2627 and 2601 are SQL Server's duplicate-key numbers; 547 is its
                // constraint-conflict number, such as a foreign key with no matching row.
                if (ex.Number == 2627 || ex.Number == 2601)
                {
                    throw new Exception("This QA Log already exists.", ex);
                }
                else if (ex.Number == 547)
                {
                    throw new Exception("There has been a foreign key error.", ex);
                }
                else
                {
                    throw new Exception(string.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "{QA_Log.Save}"), ex);
                }
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "QA_Log.Save"), ex);
            }
            finally
            {
                if (Conn.State == ConnectionState.Open)
                {
                    Conn.Close();
                }
            }
        }

        #endregion
    }
}
