/*
 * Reads, lists and writes rig records through stored procedures on the Database_Connection
 * connection string, following the same pattern as the crop class with an added RigNumber. The ID
 * constructor loads the row at once. Save inserts when ID is empty and otherwise updates, then
 * adopts the ID the procedure returns. List is static and returns the list procedure's rows as a
 * DataTable. Errors are rethrown as plain Exceptions tagged with the method name.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using PritaRia;

namespace DalviTra 
{
    public class FieldLabour_Rig : DalviTra_Portable.FieldLabour_Rig
    {
        public FieldLabour_Rig() { }
        public FieldLabour_Rig(Guid ID)
        {
            this.ID = ID;
            // Loading needs ID to be set already, since it is the only parameter the select
            // procedure receives.
            LoadDetails();
        }
        protected void LoadDetails()
        {
            SqlConnection objConnection = new SqlConnection(Database_Connection.ConnectionString);

            try
            {
                SqlCommand objCommand = new SqlCommand("rppsp_FIELDLABOUR_RIG_Select", objConnection);
                objCommand.Parameters.AddWithValue("@ID", this.ID);
                objCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                objCommand.CommandType = CommandType.StoredProcedure;

                objConnection.Open();

                SqlDataReader objReader = objCommand.ExecuteReader();

                if (objReader.HasRows == true)
                {
                    // Every row read overwrites all the fields, so only the last row's values
                    // remain.
                    while (objReader.Read() == true)
                    {
                        this.ID = new Guid(objReader["ID"].ToString());
                        Name = objReader["Name"].ToString();
                        // RigNumber and Name become empty strings when NULL, because
                        // DBNull.ToString returns an empty string; a NULL LastModified would throw
                        // instead.
                        RigNumber = objReader["RigNumber"].ToString();
                        LastModified = (DateTime)objReader["LastModified"];
                        LastModifiedBy = new Guid(objReader["LastModifiedBy"].ToString());
                        Enabled = System.Convert.ToBoolean(objReader["Enabled"]);

                        // ExternalCode alone keeps its previous value when the column is NULL.
                        if (objReader["ExternalCode"] != DBNull.Value)
                        {
                            ExternalCode = objReader["ExternalCode"].ToString();
                        }
                    }
                }
            }
            catch (Exception objException)
            {
                throw new Exception(string.Format("{0}{1}{2}", objException.Message, Environment.NewLine, "{DalviTra.FieldLabour_Rig.LoadDetails}"));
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
            DataTable objTable = new DataTable("tblFieldLabourRigs");

            try
            {
                // The adapter opens and closes its own connection during Fill. On failure, only
                // the message plus the method tag reaches the caller.
                SqlDataAdapter objAdapter = new SqlDataAdapter("rppsp_FIELDLABOUR_RIG_List", Database_Connection.ConnectionString);
                objAdapter.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                objAdapter.SelectCommand.CommandType = CommandType.StoredProcedure;

                objAdapter.Fill(objTable);
            }
            catch (Exception objException)
            {
                throw new Exception(string.Format("{0}{1}{2}", objException.Message, Environment.NewLine, "{DalviTra.FieldLabour_Rig.List}"));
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

                // An empty ID means the rig has not been stored yet, so the insert procedure is
                // used and no @ID is sent.
                if (this.ID == Guid.Empty)
                {
                    objCommand = new SqlCommand("rppsp_FIELDLABOUR_RIG_Insert", objConnection);
                }
                else
                {
                    objCommand = new SqlCommand("rppsp_FIELDLABOUR_RIG_Update", objConnection);
                    objCommand.Parameters.AddWithValue("@ID", this.ID);
                }

                objCommand.Parameters.AddWithValue("@LastModifiedBy", this.LastModifiedBy);
                // RigNumber is sent on both paths, so an update can change it.
                objCommand.Parameters.AddWithValue("@RigNumber", this.RigNumber);
                objCommand.Parameters.AddWithValue("@Name", this.Name);
                objCommand.Parameters.AddWithValue("@ExternalCode", this.ExternalCode);
                objCommand.Parameters.AddWithValue("@Enabled", this.Enabled);

                objCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                objCommand.CommandType = CommandType.StoredProcedure;

                if (objConnection.State == ConnectionState.Closed)
                {
                    objConnection.Open();
                }

                // Writing the returned ID back means a later Save on the same object takes the
                // update path. A NULL result makes the cast fail, and the general handler wraps
                // that failure.
                this.ID = (Guid)objCommand.ExecuteScalar();

            }
            catch (SqlException objException)
            {
                // 2627 and 2601 are SQL Server's duplicate-key errors for unique constraints and
                // unique indexes. They become a message about a repeated rig number, with the
                // SqlException kept as the inner exception.
                if (objException.Number == 2627 || objException.Number == 2601)
                {
                    throw new Exception("This rig number already exists", objException);
                }
                else
                {
                    throw new Exception(string.Format("{0} | {1}", objException.Message, "DalviTra.DalviTra.FieldLabour_Rig.Save"), objException);
                }
            }
            catch (Exception objException)
            {
                throw new Exception(string.Format("{0} | {1}", objException.Message, "DalviTra.DalviTra.FieldLabour_Rig.Save"), objException);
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
