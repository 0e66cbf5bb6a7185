/*
 * Supplies the field labour connection string and partner code used by Field_Labour_Header,
 * Field_Labour_Detail and FieldLabour_Person, and reads job headers from that database. The ID
 * constructor loads one job along with its crop, task and optional rig names. List returns jobs
 * for the configured partner from a start date, with an optional end date.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using Eldadex.Field.Labour.Common.Data.API.General;
using PritaRia;

namespace DalviTra 
{
    public class Field_Labour_Header : DalviTra_Portable.Field_Labour_Header
    {
        /// <summary>
        /// The field labour database, as the setting FieldLabourConnection names it; read on every
        /// call.
        /// </summary>
        public static string Connection_String()
        {
            return Settings.Setting("FieldLabourConnection");
        }
        public static string Partner_Code()
        {
            return Settings.Setting("FieldLabourPartner", false);
        }
        public Field_Labour_Header() { }
        public Field_Labour_Header(Guid ID)
        {
            // ID must be set before LoadDetails, which sends it as @ID together with the partner
            // code.
            this.ID = ID;
            LoadDetails();
        }
        protected void LoadDetails()
        {
            SqlConnection objConnection = new SqlConnection(Connection_String());

            try
            {
                SqlCommand objCommand = new SqlCommand("consp_JOB_Select", objConnection);
                objCommand.Parameters.AddWithValue("@ID", this.ID);
                objCommand.Parameters.AddWithValue("@Partner", Partner_Code());

                objCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                objCommand.CommandType = CommandType.StoredProcedure;

                objConnection.Open();

                SqlDataReader objReader = objCommand.ExecuteReader();

                if (objReader.HasRows == true)
                {
                    while (objReader.Read() == true)
                    {
                        // Required columns are cast directly, so a NULL Crop, Task, Partner,
                        // Job_Date or LastModifiedBy throws and is rewrapped below.
                        this.ID = new Guid(objReader["ID"].ToString());
                        Crop = (Guid)objReader["Crop"];
                        Task = (Guid)objReader["Task"];
                        Partner = (Guid)objReader["Partner"];
                        Job_Date = (DateTime)objReader["Job_Date"];
                        LastModifiedBy = (Guid)objReader["LastModifiedBy"];
                        Crop_Name = objReader["Crop_Name"].ToString();
                        Task_Name = objReader["Task_Name"].ToString();

                        // Rig, the start and stop times, Comments and Rig_Name may be NULL. Each
                        // is assigned only when present; otherwise the property keeps its previous
                        // value.
                        if (objReader["Rig"] != DBNull.Value)
                        {
                            Rig = (Guid)objReader["Rig"];
                        }
                        if (objReader["Time_Started"] != DBNull.Value)
                        {
                            Time_Started = (DateTime)objReader["Time_Started"];
                        }
                        if (objReader["Time_Stopped"] != DBNull.Value)
                        {
                            Time_Stopped = (DateTime)objReader["Time_Stopped"];
                        }
                        if (objReader["Comments"] != DBNull.Value)
                        {
                            Comments = objReader["Comments"].ToString();
                        }
                        if (objReader["Rig_Name"] != DBNull.Value)
                        {
                            Rig_Name = objReader["Rig_Name"].ToString();
                        }
                    }
                }
            }
            catch (Exception objException)
            {
                // The rewrapped exception carries the original message and the braced method tag,
                // separated by a newline.
                throw new Exception(string.Format("{0}{1}{2}", objException.Message, Environment.NewLine, "{DalviTra.Field_Labour_Header.LoadDetails}"));
            }
            finally
            {
                if (objConnection.State == ConnectionState.Open)
                {
                    objConnection.Close();
                }
            }
        }
        public static DataTable List(DateTime FromDate, DateTime? ToDate = null)
        {
            DataTable objTable = new DataTable("tblFieldLabour");

            try
            {
                SqlDataAdapter objAdapter = new SqlDataAdapter("consp_JOB_LABOUR_List", Connection_String());
                objAdapter.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                objAdapter.SelectCommand.CommandType = CommandType.StoredProcedure;
                objAdapter.SelectCommand.Parameters.AddWithValue("@Partner", Partner_Code());
                objAdapter.SelectCommand.Parameters.AddWithValue("@FromDate", FromDate);
                // AddWithValue does not turn a null ToDate into SQL NULL by itself, so
                // DBNull.Value is substituted. The cast to object lets the ?? operator combine the
                // nullable date with DBNull.
                objAdapter.SelectCommand.Parameters.AddWithValue("@ToDate", (object)ToDate ?? DBNull.Value);

                objAdapter.Fill(objTable);
            }
            catch (Exception objException)
            {
                throw new Exception(string.Format("{0}{1}{2}", objException.Message, Environment.NewLine, "{DalviTra.Field_Labour_Header.List}"));
            }

            return objTable;
        }
    }
}
