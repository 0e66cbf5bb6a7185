/*
 * Writes one supervisor override record through a stored procedure on its own connection, giving
 * who overrode which event in which program and process, and why.
 */
using System;
using System.Data;
using System.Data.SqlClient;

namespace DalviTra
{
    public class Supervisor : DalviTra_Portable.Supervisor
    {
        public static void Override_Log(Guid LoggedBy, string Program, string Process, string EventName, string Reason)
        {
            // The connection opens just before the insert and is closed in finally whether the
            // insert succeeds or throws; failures surface with the {Supervisor.Override_Log} tag.
            var Con = new SqlConnection(Database_Connection.ConnectionString);
            try
            {
                SqlCommand a = new SqlCommand("rppsp_OVERRIDE_LOG_Insert", Con);
                a.Parameters.AddWithValue("@LoggedBy", LoggedBy);
                a.Parameters.AddWithValue("@Program", Program);
                a.Parameters.AddWithValue("@Process", Process);
                a.Parameters.AddWithValue("@Event", EventName);
                a.Parameters.AddWithValue("@Reason", Reason);

                a.CommandTimeout = Database_Connection.GlobalTimeout;
                a.CommandType = CommandType.StoredProcedure;

                Con.Open();

                a.ExecuteNonQuery();
            }
            catch (Exception EX)
            {
                throw new Exception(EX.Message + Environment.NewLine + "{Supervisor.Override_Log}");
            }
            finally
            {
                if (Con.State == ConnectionState.Open) { Con.Close(); }
            }
        }
    }
}
