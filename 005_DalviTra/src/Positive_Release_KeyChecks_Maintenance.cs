/*
 * Holds the ID, Enabled flag and Name of a positive release key check and lists those checks from
 * SQL Server. The Guid constructor only stores the ID, so Enabled and Name keep their defaults
 * until the caller sets them. The private parameterless constructor makes every outside instance
 * start from an ID.
 */
using System;
using System.Data;
using System.Data.SqlClient;

namespace DalviTra
{
    public class Positive_Release_KeyChecks_Maintenance
    {
        public Guid ID;
        public bool Enabled;
        public string Name;

        private Positive_Release_KeyChecks_Maintenance()
        {

        }

        public Positive_Release_KeyChecks_Maintenance(Guid UID)
        {
            try
            {
                this.ID = UID;
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} | {1}", ex.Message, "DalviTra_Positive_Release_KeyChecks_Maintenance.new"), ex);
            }

        }

        /// <summary>
        /// Runs on the shared connection, which Fill opens when closed and closes afterwards, while
        /// an already open connection stays open. Enabled is always sent.
        /// </summary>
        public static DataTable List(bool Enabled)
        {
            DataTable tblData = new DataTable("dtList");

            try
            {
                SqlDataAdapter sdapData = new SqlDataAdapter("rppsp_POSITIVE_RELEASE_KEYCHECKS_MAINTENANCE_List", Database_Connection.SQLConnection);
                sdapData.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                sdapData.SelectCommand.CommandType = CommandType.StoredProcedure;
                sdapData.SelectCommand.Parameters.AddWithValue("@Enabled", Enabled);
                sdapData.Fill(tblData);
                return tblData;
            }
            catch (Exception ex)
            {
                throw new Exception(string.Format("{0} | {1}", ex.Message,
                    "DalviTra_Positive_Release_KeyChecks_Maintenance.new"), ex);

            }

        }
    }
}
