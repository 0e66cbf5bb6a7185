/*
 * Loads, updates and deletes one person's time entry on a job in the field labour database named
 * by Field_Labour_Header.Connection_String. The ID constructor loads the entry at once. Save only
 * updates an entry whose ID is set; with an empty ID it sends nothing and returns quietly, so new
 * entries are not created through this class. Load and Delete pass the configured partner code,
 * while Save passes the object's own Partner property.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using PritaRia;

namespace DalviTra 
{
    public class Field_Labour_Detail : DalviTra_Portable.Field_Labour_Detail
    {
        public Field_Labour_Detail() { }
        public Field_Labour_Detail(Guid ID)
        {
            this.ID = ID;
            LoadDetails();
        }
        protected void LoadDetails()
        {
            // Entries live in the field labour database the setting FieldLabourConnection names.
            SqlConnection objConnection = new SqlConnection(Field_Labour_Header.Connection_String());

            try
            {
                // @Partner comes from configuration, not from the Partner property that the row
                // later fills.
                SqlCommand objCommand = new SqlCommand("consp_JOB_LABOUR_DETAIL", objConnection);
                objCommand.Parameters.AddWithValue("@ID", this.ID);
                objCommand.Parameters.AddWithValue("@Partner", Field_Labour_Header.Partner_Code());

                objCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                objCommand.CommandType = CommandType.StoredProcedure;

                objConnection.Open();

                SqlDataReader objReader = objCommand.ExecuteReader();

                if (objReader.HasRows == true)
                {
                    while (objReader.Read() == true)
                    {
                        this.ID = new Guid(objReader["ID"].ToString());
                        // Some column names here contain spaces (Full Name, Time On, Time Off).
                        // They must match the procedure's result set exactly, or the reader's
                        // indexer throws.
                        FullName = objReader["Full Name"].ToString();
                        // Convert.ToDateTime also accepts a string column, unlike the direct casts
                        // below; a NULL still throws.
                        TimeOn = Convert.ToDateTime(objReader["Time On"]);
                        TimeOff = Convert.ToDateTime(objReader["Time Off"]);
                        Job = (Guid)objReader["Job"];
                        Partner = (Guid)objReader["Partner"];
                        Person = (Guid)objReader["Person"];
                        Exported = (bool)objReader["Exported"];
                        Processed = (bool)objReader["Processed"];
                        // The column is named BreakTime_Minutes while the property is
                        // Break_Time_Minutes, and the value must be an int.
                        Break_Time_Minutes = (int)objReader["BreakTime_Minutes"];
                    }
                }
            }
            catch (Exception objException)
            {
                throw new Exception(string.Format("{0}{1}{2}", objException.Message, Environment.NewLine, "{DalviTra.Field_Labour_Detail.LoadDetails}"));
            }
            finally
            {
                if (objConnection.State == ConnectionState.Open)
                {
                    objConnection.Close();
                }
            }
        }
        public void Save()
        {
            SqlCommand objCommand;
            // A fresh connection is built from the field labour setting rather than taken from
            // Database_Connection.
            SqlConnection objConnection = new SqlConnection(Field_Labour_Header.Connection_String());
            try
            {
                // Only existing entries are written. An empty ID skips the whole block, so the
                // finally block finds the connection still closed.
                if (this.ID != Guid.Empty)
                {
                    objCommand = new SqlCommand("consp_JOB_DETAIL_Update", objConnection);
                    objCommand.Parameters.AddWithValue("@ID", this.ID);
                    objCommand.Parameters.AddWithValue("@Job", this.Job);
                    // The stored Partner property is sent here, so an entry loaded under one
                    // partner is saved under that same partner.
                    objCommand.Parameters.AddWithValue("@Partner", this.Partner);
                    objCommand.Parameters.AddWithValue("@Person", this.Person);
                    objCommand.Parameters.AddWithValue("@TimeOn", this.TimeOn);
                    objCommand.Parameters.AddWithValue("@TimeOff", this.TimeOff);
                    objCommand.Parameters.AddWithValue("@Processed", this.Processed);
                    objCommand.Parameters.AddWithValue("@Exported", this.Exported);
                    objCommand.Parameters.AddWithValue("@BreakTime_Minutes", this.Break_Time_Minutes);

                    objCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                    objCommand.CommandType = CommandType.StoredProcedure;

                    if (objConnection.State == ConnectionState.Closed)
                    {
                        objConnection.Open();
                    }

                    // The ID returned by the update procedure replaces the current one; a NULL
                    // result makes the cast throw.
                    this.ID = (Guid)objCommand.ExecuteScalar();
                }
            }
            catch (SqlException objException)
            {
                // 2627 and 2601 are SQL Server duplicate-key errors, reported as an existing job
                // detail with the SqlException as the inner exception.
                if (objException.Number == 2627 || objException.Number == 2601)
                {
                    throw new Exception("This job detail exists", objException);
                }
                else
                {
                    throw new Exception(string.Format("{0} | {1}", objException.Message, "DalviTra.Field_Labour_Detail.LoadDetails.Save"), objException);
                }
            }
            catch (Exception objException)
            {
                throw new Exception(string.Format("{0} | {1}", objException.Message, "DalviTra.Field_Labour_Detail.LoadDetails.Save"), objException);
            }
            finally
            {
                if (objConnection.State == ConnectionState.Open)
                {
                    objConnection.Close();
                }
            }
        }
        public void Delete()
        {
            SqlConnection objConnection = new SqlConnection(Field_Labour_Header.Connection_String());
            try
            {
                SqlCommand objCommand = new SqlCommand("consp_JOB_DETAIL_Delete", objConnection);
                // Delete sends only the ID and the configured partner code, and the object's
                // properties are left as they were.
                objCommand.Parameters.AddWithValue("@ID", this.ID);
                objCommand.Parameters.AddWithValue("@Partner", Field_Labour_Header.Partner_Code());

                objCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                objCommand.CommandType = CommandType.StoredProcedure;

                objConnection.Open();

                // The affected row count is ignored, so deleting an entry that does not exist
                // raises no error.
                objCommand.ExecuteNonQuery();
            }
            catch (Exception objException)
            {
                throw new Exception(string.Format("{0}{1}{2}", objException.Message, Environment.NewLine, "{DalviTra.Field_Labour_Detail.LoadDetails.Delete}"));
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
