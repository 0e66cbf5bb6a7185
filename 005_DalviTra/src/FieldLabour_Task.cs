/*
 * Reads, lists and writes labour task records through stored procedures on the Database_Connection
 * connection string. Besides the usual name, external code and enabled state, each record carries
 * a UsesRig flag. Constructing with an ID loads the row immediately. Save chooses between insert
 * and update by whether ID is empty and keeps the ID the procedure returns. List calls its
 * procedure with no parameters, and every failure is rethrown with the method name in its message.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using PritaRia;

namespace DalviTra 
{
    public class FieldLabour_Task : DalviTra_Portable.FieldLabour_Task
    {
        public FieldLabour_Task() { }
        public FieldLabour_Task(Guid ID)
        {
            this.ID = ID;
            // If the select finds nothing, the object keeps this ID and its default values, and no
            // error is raised.
            LoadDetails();
        }
        protected void LoadDetails()
        {
            // A new connection is created per call; the finally block closes it if it was opened.
            SqlConnection objConnection = new SqlConnection(Database_Connection.ConnectionString);

            try
            {
                SqlCommand objCommand = new SqlCommand("rppsp_FIELDLABOUR_TASK_Select", objConnection);
                objCommand.Parameters.AddWithValue("@ID", this.ID);
                objCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                objCommand.CommandType = CommandType.StoredProcedure;

                objConnection.Open();

                SqlDataReader objReader = objCommand.ExecuteReader();

                if (objReader.HasRows == true)
                {
                    while (objReader.Read() == true)
                    {
                        this.ID = new Guid(objReader["ID"].ToString());
                        Name = objReader["Name"].ToString();
                        LastModified = (DateTime)objReader["LastModified"];
                        // LastModifiedBy is parsed from text, so a NULL column gives an empty
                        // string and the Guid constructor throws.
                        LastModifiedBy = new Guid(objReader["LastModifiedBy"].ToString());
                        Enabled = System.Convert.ToBoolean(objReader["Enabled"]);
                        // Convert.ToBoolean copes with a bit or numeric value but throws on NULL,
                        // just as it does for Enabled above.
                        UsesRig = Convert.ToBoolean(objReader["UsesRig"]);

                        if (objReader["ExternalCode"] != DBNull.Value)
                        {
                            ExternalCode = objReader["ExternalCode"].ToString();
                        }
                    }
                }
            }
            catch (Exception objException)
            {
                // The braced method tag follows the original message on its own line.
                throw new Exception(string.Format("{0}{1}{2}", objException.Message, Environment.NewLine, "{DalviTra.FieldLabour_Task.LoadDetails}"));
            }
            finally
            {
                if (objConnection.State == ConnectionState.Open)
                {
                    objConnection.Close();
                }
            }
        }
        public static DataTable List()
        {
            DataTable objTable = new DataTable("tblFieldLabourTasks");

            try
            {
                SqlDataAdapter objAdapter = new SqlDataAdapter("rppsp_FIELDLABOUR_TASK_List", Database_Connection.ConnectionString);
                objAdapter.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                objAdapter.SelectCommand.CommandType = CommandType.StoredProcedure;

                objAdapter.Fill(objTable);
            }
            catch (Exception objException)
            {
                throw new Exception(string.Format("{0}{1}{2}", objException.Message, Environment.NewLine, "{DalviTra.FieldLabour_Task.List}"));
            }

            return objTable;
        }
        public void Save()
        {
            SqlCommand objCommand;
            SqlConnection objConnection = null;
            try
            {
                objConnection = Database_Connection.SQLConnection;

                // Guid.Empty routes to the insert procedure; any other ID is updated in place and
                // sent as @ID.
                if (this.ID == Guid.Empty)
                {
                    objCommand = new SqlCommand("rppsp_FIELDLABOUR_TASK_Insert", objConnection);
                }
                else
                {
                    objCommand = new SqlCommand("rppsp_FIELDLABOUR_TASK_Update", objConnection);
                    objCommand.Parameters.AddWithValue("@ID", this.ID);
                }

                objCommand.Parameters.AddWithValue("@LastModifiedBy", this.LastModifiedBy);
                objCommand.Parameters.AddWithValue("@Name", this.Name);
                objCommand.Parameters.AddWithValue("@ExternalCode", this.ExternalCode);
                objCommand.Parameters.AddWithValue("@Enabled", this.Enabled);
                // UsesRig is sent on both insert and update, matching the column LoadDetails reads
                // back.
                objCommand.Parameters.AddWithValue("@UsesRig", this.UsesRig);

                objCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                objCommand.CommandType = CommandType.StoredProcedure;

                // The connection from Database_Connection.SQLConnection is opened only when
                // closed, so an already open one is reused.
                if (objConnection.State == ConnectionState.Closed)
                {
                    objConnection.Open();
                }

                // ExecuteScalar yields the first column of the first row. That value must be a
                // Guid, or the cast throws and the general handler wraps it.
                this.ID = (Guid)objCommand.ExecuteScalar();

            }
            catch (SqlException objException)
            {
                // Duplicate-key errors 2627 and 2601 become a plain message naming the task as a
                // duplicate, while other SQL errors keep their text plus the method tag. Either
                // rethrow bypasses the catch below.
                if (objException.Number == 2627 || objException.Number == 2601)
                {
                    throw new Exception("This labour task already exists", objException);
                }
                else
                {
                    throw new Exception(string.Format("{0} | {1}", objException.Message, "DalviTra.DalviTra.FieldLabour_Task.Save"), objException);
                }
            }
            catch (Exception objException)
            {
                throw new Exception(string.Format("{0} | {1}", objException.Message, "DalviTra.DalviTra.FieldLabour_Task.Save"), objException);
            }
            finally
            {
                if (objConnection.State == ConnectionState.Open)
                {
                    objConnection.Close();
                }
            }
        }
    }
}
