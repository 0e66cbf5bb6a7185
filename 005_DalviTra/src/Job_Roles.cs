/*
 * Reads, saves and lists job role records through stored procedures. Unlike the shared connection
 * used elsewhere, each method builds its own SqlConnection from
 * Database_Connection.ConnectionString. Save inserts or updates depending on whether ID is empty
 * and stores the returned ID. Failures are rethrown with the method name on a new line, and
 * LoadDetails and List pass on only the message text.
 */
using System;
using System.Data;
using System.Data.SqlClient;

namespace DalviTra
{
    public class Job_Roles : DalviTra_Portable.Job_Roles
    {
        public Job_Roles() { }

        public Job_Roles(Guid _ID)
        {
            ID = _ID;
            LoadDetails();
        }

        /// <summary>
        /// Every returned row overwrites the fields, so the last row wins. With no row, the fields
        /// other than ID keep their defaults. The Guid columns are parsed from their string form.
        /// </summary>
        private void LoadDetails()
        {
            SqlConnection conn = new SqlConnection(Database_Connection.ConnectionString);
            SqlDataReader dr = null;

            try
            {
                SqlCommand cmd = new SqlCommand("rppsp_Job_Roles_Select", conn) { CommandTimeout = Database_Connection.GlobalTimeout };
                cmd.Parameters.AddWithValue("@ID", ID);
                cmd.CommandType = CommandType.StoredProcedure;

                //Execute
                conn.Open();
                dr = cmd.ExecuteReader();
                while (dr.Read())
                {
                    ID = new Guid(dr["ID"].ToString());
                    Name = Convert.ToString(dr["Name"]);
                    Description = Convert.ToString(dr["Description"]);
                    LastModified = Convert.ToDateTime(dr["LastModified"]);
                    LastModifiedBy = new Guid(dr["LastModifiedBy"].ToString());
                    Enabled = Convert.ToBoolean(dr["Enabled"]);
                }
            }
            catch (System.Exception ex)
            {
                throw new System.Exception(ex.Message + System.Environment.NewLine + "Job_Roles.LoadDetails");
            }
            finally
            {
                // The connection is closed only if it reached Open, so a failure before
                // conn.Open() leaves nothing to close.
                if (conn != null)
                    if (conn.State == ConnectionState.Open)
                        conn.Close();
            }
        }

        public void Save()
        {
            SqlCommand cmd = null;
            SqlConnection conn = new SqlConnection(Database_Connection.ConnectionString);

            try
            {
                if (ID == Guid.Empty)
                    cmd = new SqlCommand("rppsp_Job_Roles_Insert", conn);
                else
                {
                    cmd = new SqlCommand("rppsp_Job_Roles_Update", conn);
                    cmd.Parameters.AddWithValue("@ID", ID);
                }

                cmd.Parameters.AddWithValue("@Name", Name);
                cmd.Parameters.AddWithValue("@Description", Description);
                cmd.Parameters.AddWithValue("@LastModifiedBy", LastModifiedBy);
                cmd.Parameters.AddWithValue("@Enabled", Enabled);

                // Opening before the timeout and command type are set is fine, because those only
                // matter when the command runs.
                conn.Open();

                cmd.CommandTimeout = Database_Connection.GlobalTimeout;
                cmd.CommandType = CommandType.StoredProcedure;

                // The scalar is turned into text and parsed, so the procedure may return a Guid or
                // its string form; a null result throws.
                ID = new Guid(cmd.ExecuteScalar().ToString());
            }
            catch (SqlException ex)
            {
                // 2627 and 2601 are unique key violations. The message points the user to disabled
                // job roles, since a clash may come from a role that is not shown.
                if (ex.Number == 2627 || ex.Number == 2601)
                    throw new System.Exception("This job roles already exists, please check the disabled job roles list.", ex);
                else
                    throw new System.Exception(ex.Message + System.Environment.NewLine + "Job_Roles.Save", ex);
            }
            catch (System.Exception ex)
            {
                throw new System.Exception(ex.Message + System.Environment.NewLine + "Job_Roles.Save", ex);
            }
            finally
            {
                if (conn != null)
                    if (conn.State == ConnectionState.Open)
                        conn.Close();
            }
        }

        public static DataTable List(bool? Enabled = null, Guid? AlwaysInclude = null)
        {
            DataTable dt = new DataTable("dtJobRoles");
            SqlDataAdapter da = null;

            try
            {
                da = new SqlDataAdapter("rppsp_Job_Roles_List", Database_Connection.ConnectionString)
                {
                    SelectCommand = { CommandTimeout = Database_Connection.GlobalTimeout, CommandType = CommandType.StoredProcedure }
                };

                if (Enabled != null)
                    da.SelectCommand.Parameters.AddWithValue("@Enabled", Enabled.Value);

                if (AlwaysInclude != null && AlwaysInclude != Guid.Empty)
                    da.SelectCommand.Parameters.AddWithValue("@AlwaysInclude", AlwaysInclude.Value);
                else
                    da.SelectCommand.Parameters.AddWithValue("@AlwaysInclude", System.DBNull.Value);

                da.Fill(dt);
            }
            catch (System.Exception ex)
            {
                throw new System.Exception(ex.Message + System.Environment.NewLine + "Job_Roles.List");
            }

            return dt;
        }
    }
}
