/*
 * Loads, lists and saves report settings and feeds them into Crystal Reports parameters. Each
 * setting is a named value for a report that may also carry binary content. An instance is loaded
 * either by ID or by report and setting name. Save writes the value and bytes back by ID and
 * updates the modified fields locally. AddToReport loads a setting and passes the report parameter
 * either its text value or, for binary settings, the path of a temp file holding the bytes.
 */
namespace DalviTra
{
    using PritaRia;
    using CrystalDecisions.CrystalReports.Engine;
    using System;
    using System.Data;
    using System.Data.SqlClient;
    using System.Drawing;
    using System.Drawing.Imaging;
    using System.IO;

    public class Settings_Reports : DalviTra_Portable.Settings_Reports
    {
        #region Constructors

        public Settings_Reports(Guid UID)
        {
            ID = UID;

            LoadDetails();
        }

        public Settings_Reports(string _Report, string _Setting)
        {
            Report = _Report;
            Setting = _Setting;

            LoadDetails();
        }

        #endregion

        #region Methods

        /// <summary>
        /// Only identifiers that are set are sent, so the same procedure serves both constructors.
        /// Value is cleared first, so a lookup that finds no row leaves Value empty and the other
        /// fields at their defaults.
        /// </summary>
        protected void LoadDetails()
        {
            SqlConnection SQLConn = new SqlConnection(Database_Connection.ConnectionString);

            try
            {
                SqlCommand SQLCmd = new SqlCommand("rppsp_SETTINGS_REPORTS_Detail_Select", SQLConn);

                if (ID != Guid.Empty) SQLCmd.Parameters.AddWithValue("@ID", ID);
                if (Report != string.Empty) SQLCmd.Parameters.AddWithValue("@Report", Report);
                if (Setting != string.Empty) SQLCmd.Parameters.AddWithValue("@Setting", Setting);

                SQLCmd.CommandTimeout = Database_Connection.GlobalTimeout;
                SQLCmd.CommandType = CommandType.StoredProcedure;

                SQLConn.Open();

                SqlDataReader SQLDR = SQLCmd.ExecuteReader();

                Value = string.Empty;

                while (SQLDR.Read())
                {
                    ID = new Guid(SQLDR["ID"].ToString());

                    Report = Convert.ToString(SQLDR["Report"]);
                    Setting = Convert.ToString(SQLDR["Setting"]);
                    Value = Convert.ToString(SQLDR["Value"]);
                    HasBinary = Convert.ToBoolean(SQLDR["HasBinary"]);

                    // Binary is assigned only when the column is not NULL, so otherwise it keeps
                    // its previous value, null on a fresh instance.
                    if (SQLDR["Binary"] != DBNull.Value) Binary = (byte[])SQLDR["Binary"];

                    // ModifiedBy must not be NULL, because its empty string form makes new Guid
                    // throw.
                    ModifiedBy = new Guid(SQLDR["ModifiedBy"].ToString());
                    ModifiedDate = Convert.ToDateTime(SQLDR["ModifiedDate"]);
                }
            }
            catch (Exception f)
            {
                throw new Exception(string.Format("{0}{1}{2}", f.Message, Environment.NewLine, "{Settings_Reports.LoadDetails}"));
            }
            finally
            {
                if (SQLConn.State == ConnectionState.Open) SQLConn.Close();
            }
        }

        public static DataTable List()
        {
            DataTable DtReturn = new DataTable("tblReportSettings");

            try
            {
                SqlDataAdapter SQLDA = new SqlDataAdapter("rppsp_SETTINGS_REPORTS_List_Select", Database_Connection.ConnectionString);

                SQLDA.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                SQLDA.SelectCommand.CommandType = CommandType.StoredProcedure;

                // The list procedure receives the users key, not the settings key.
                SQLDA.SelectCommand.Parameters.AddWithValue("@EncryptionKey", Encryption.Key_Users);

                SQLDA.Fill(DtReturn);
            }
            catch (Exception f)
            {
                throw new Exception(string.Format("{0}{1}{2}", f.Message, Environment.NewLine, "{Settings_Reports.List}"));
            }

            return DtReturn;
        }

        /// <summary>
        /// Saves by ID, so the instance must have been loaded first. A null Binary is sent as
        /// SqlBinary.Null to clear the column. After the write, ModifiedDate is set from the local
        /// clock rather than read back from the database.
        /// </summary>
        public void Save(User CurrentUser)
        {
            SqlConnection SQLConn = new SqlConnection(Database_Connection.ConnectionString);

            try
            {
                SqlCommand SQLCmd = new SqlCommand("rppsp_SETTINGS_REPORTS_Detail_Update", SQLConn);

                SQLCmd.Parameters.AddWithValue("@ID", ID);
                SQLCmd.Parameters.AddWithValue("@Value", Value);
                SQLCmd.Parameters.AddWithValue("@ModifiedBy", CurrentUser.ID);

                if (Binary == null)
                    SQLCmd.Parameters.AddWithValue("@Binary", System.Data.SqlTypes.SqlBinary.Null);
                else
                    SQLCmd.Parameters.AddWithValue("@Binary", Binary);

                SQLCmd.CommandTimeout = Database_Connection.GlobalTimeout;
                SQLCmd.CommandType = CommandType.StoredProcedure;

                SQLConn.Open();

                SQLCmd.ExecuteNonQuery();

                ModifiedDate = DateTime.Now;
                ModifiedBy = CurrentUser.ID;
            }
            catch (Exception f)
            {
                throw new Exception(string.Format("{0}{1}{2}", f.Message, Environment.NewLine, "{Settings_Reports.Save}"));
            }
            finally
            {
                if (SQLConn.State == ConnectionState.Open) SQLConn.Close();
            }
        }

        /// <summary>
        /// When no setting is found, HasBinary stays false, so the parameter is given the empty
        /// Value.
        /// </summary>
        public static void AddToReport(ReportDocument Report, string ReportName, string SettingName, string Parameter)
        {
            try
            {
                Settings_Reports RptSetting = new Settings_Reports(ReportName, SettingName);

                if (RptSetting.HasBinary)
                {
                    // The temp path combines the report, setting and Value, so each distinct value
                    // gets its own file. Any existing file at that path is deleted first.
                    string StrTempLoc = string.Format("{0}Eldadex-{1}-{2}-{3}", Path.GetTempPath(), ReportName, SettingName, RptSetting.Value);

                    if (File.Exists(StrTempLoc)) File.Delete(StrTempLoc);

                    // HasBinary with no bytes: a 1x1 white PNG is written instead, at the same
                    // path with "empty.png" appended, so the report still receives an image file.
                    if (RptSetting.Binary == null)
                    {
                        Bitmap bmp = new Bitmap(1, 1);

                        bmp.SetPixel(0, 0, Color.White);

                        StrTempLoc = string.Format("{0}empty.png", StrTempLoc);

                        bmp.Save(StrTempLoc, ImageFormat.Png);
                    }
                    else
                    {
                        File.WriteAllBytes(StrTempLoc, RptSetting.Binary);
                    }

                    // The parameter receives the file path, not the bytes, and only after the file
                    // is confirmed on disk.
                    if (File.Exists(StrTempLoc))
                    {
                        Report.SetParameterValue(Parameter, StrTempLoc);
                    }
                    else
                    {
                        throw new Exception(string.Format("Unable to write the temp image to location {0}{1}{0}{0}", Environment.NewLine, StrTempLoc));
                    }
                }
                else
                {
                    Report.SetParameterValue(Parameter, RptSetting.Value);
                }

            }
            catch (Exception ex)
            {
                // Any failure, including a failed temp write, is rethrown with the "
                // {AddToReport}" tag appended.
                throw new Exception( ex.Message + " {AddToReport}");
            }
        }
        #endregion
    }
}
