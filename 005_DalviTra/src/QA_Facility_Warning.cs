/*
 * Returns the facility QA warnings for a given date as a DataTable, filled from one stored
 * procedure; failures are rethrown with a location tag and the original exception as the inner
 * one.
 */
namespace DalviTra
{
    using System;
    using System.Data;
    using System.Data.SqlClient;

    public class QA_Facility_Warning
    {
        public static DataTable List(DateTime CheckDate)
        {
            DataTable dt = new DataTable("dtList");

            try
            {
                // Fill opens this connection when it is closed and closes it again afterwards;
                // both the date and the Encryption.Key_Users value go to the procedure.
                SqlDataAdapter oDA = new SqlDataAdapter("rppsp_QA_FACILITY_WARNING_List", Database_Connection.SQLConnection);
                oDA.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                oDA.SelectCommand.CommandType = CommandType.StoredProcedure;
                oDA.SelectCommand.Parameters.AddWithValue("@CheckDate", CheckDate);
                oDA.SelectCommand.Parameters.AddWithValue("@EncryptionKey", Encryption.Key_Users);
                oDA.Fill(dt);
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra_QA_Facility_Warning.List"), ex);
            }

            return dt;
        }
    }
}
