/*
 * Reads, lists and writes crop records through stored procedures, using the connection string and
 * timeout from Database_Connection, and fills the inherited crop properties. The ID constructor
 * loads the row at once. Save inserts when ID is empty and updates otherwise, then stores the ID
 * the procedure returns, so saving a new object twice updates on the second call. List is static
 * and returns the list procedure's rows as a DataTable. Errors are rethrown as plain Exceptions
 * whose message names the method.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using PritaRia;

namespace DalviTra 
{
    public class FieldLabour_Crop : DalviTra_Portable.FieldLabour_Crop
    {
        public FieldLabour_Crop() { }
        public FieldLabour_Crop(Guid ID)
        {
            this.ID = ID;
            LoadDetails();
        }
        protected void LoadDetails()
        {
            SqlConnection objConnection = new SqlConnection(Database_Connection.ConnectionString);

            try
            {
                SqlCommand objCommand = new SqlCommand("rppsp_FIELDLABOUR_CROP_Select", objConnection);
                objCommand.Parameters.AddWithValue("@ID", this.ID);
                objCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                objCommand.CommandType = CommandType.StoredProcedure;

                objConnection.Open();

                SqlDataReader objReader = objCommand.ExecuteReader();

                if (objReader.HasRows == true)
                {
                    // Each row read overwrites the properties, so if several rows come back the
                    // last one wins.
                    while (objReader.Read() == true)
                    {
                        this.ID = new Guid(objReader["ID"].ToString());
                        Name = objReader["Name"].ToString();
                        LastModified = (DateTime)objReader["LastModified"];
                        LastModifiedBy = new Guid(objReader["LastModifiedBy"].ToString());
                        Enabled = System.Convert.ToBoolean(objReader["Enabled"]);

                        // A NULL ExternalCode leaves the property as it was rather than making it
                        // an empty string.
                        if (objReader["ExternalCode"] != DBNull.Value)
                        {
                            ExternalCode = objReader["ExternalCode"].ToString();
                        }
                    }
                }
            }
            catch (Exception objException)
            {
                // The new message is the original text, a newline, then the braced method tag.
                throw new Exception(string.Format("{0}{1}{2}", objException.Message, Environment.NewLine, "{DalviTra.FieldLabour_Crop.LoadDetails}"));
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
            DataTable objTable = new DataTable("tblFieldLabourCrops");

            try
            {
                SqlDataAdapter objAdapter = new SqlDataAdapter("rppsp_FIELDLABOUR_CROP_List", Database_Connection.ConnectionString);
                objAdapter.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                objAdapter.SelectCommand.CommandType = CommandType.StoredProcedure;

                objAdapter.Fill(objTable);
            }
            catch (Exception objException)
            {
                throw new Exception(string.Format("{0}{1}{2}", objException.Message, Environment.NewLine, "{DalviTra.FieldLabour_Crop.List}"));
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

                // Guid.Empty marks an unsaved crop: the insert procedure gets no @ID, while the
                // update procedure gets the current one.
                if (this.ID == Guid.Empty)
                {
                    objCommand = new SqlCommand("rppsp_FIELDLABOUR_CROP_Insert", objConnection);
                }
                else
                {
                    objCommand = new SqlCommand("rppsp_FIELDLABOUR_CROP_Update", objConnection);
                    objCommand.Parameters.AddWithValue("@ID", this.ID);
                }

                objCommand.Parameters.AddWithValue("@LastModifiedBy", this.LastModifiedBy);
                objCommand.Parameters.AddWithValue("@Name", this.Name);
                objCommand.Parameters.AddWithValue("@ExternalCode", this.ExternalCode);
                objCommand.Parameters.AddWithValue("@Enabled", this.Enabled);

                objCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                objCommand.CommandType = CommandType.StoredProcedure;

                // The connection from Database_Connection.SQLConnection may arrive already open,
                // so it is opened here only when closed.
                if (objConnection.State == ConnectionState.Closed)
                {
                    objConnection.Open();
                }

                // The first column of the first row returned becomes the ID; a NULL or non-Guid
                // value makes the cast throw, and the general handler wraps it.
                this.ID = (Guid)objCommand.ExecuteScalar();

            }
            catch (SqlException objException)
            {
                // SQL Server errors 2627 and 2601 are unique constraint and unique index
                // violations, reported here as a duplicate crop. An exception thrown from this
                // handler goes to the caller, not into the next catch clause.
                if (objException.Number == 2627 || objException.Number == 2601)
                {
                    throw new Exception("This crop already exists", objException);
                }
                else
                {
                    throw new Exception(string.Format("{0} | {1}", objException.Message, "DalviTra.DalviTra.FieldLabour_Crop.Save"), objException);
                }
            }
            catch (Exception objException)
            {
                throw new Exception(string.Format("{0} | {1}", objException.Message, "DalviTra.DalviTra.FieldLabour_Crop.Save"), objException);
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
