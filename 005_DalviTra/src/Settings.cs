namespace DalviTra
{
    using PritaRia;
    using System;
    using System.Data;
    using System.Data.SqlClient;
    using System.Threading;

    public class Settings : DalviTra_Portable.Settings
    {
        #region Methods

        /// <summary>
        /// Each call makes two round trips, one for the version and one for the value. When the
        /// procedure returns no row, the setting's own name is returned instead of an empty string.
        /// </summary>
        public static string Setting(string strSetting, bool NeedsDecryption = false)
        {
            SqlConnection SQLConn = new SqlConnection(Database_Connection.ConnectionString);

            string StrReturn = String.Empty;

            try
            {
                // new Version throws if the stored version text is not in dotted number form, and
                // that surfaces as a wrapped exception.
                Version VersionCurrent = new Version(SettingPreEncryption("Database_Version"));
                Version VersionEncryption = new Version("1.0.18.9");

                if (VersionCurrent < VersionEncryption) return SettingPreEncryption(strSetting);

                SqlCommand SQLCmd = new SqlCommand("rppsp_SETTINGS_Detail_Select", SQLConn);

                SQLCmd.Parameters.AddWithValue("@Setting", strSetting);
                SQLCmd.Parameters.AddWithValue("@EncryptionKey", Encryption.Key_Settings);
                SQLCmd.Parameters.AddWithValue("@NeedsDecryption", NeedsDecryption);

                SQLCmd.CommandTimeout = Database_Connection.GlobalTimeout;
                SQLCmd.CommandType = CommandType.StoredProcedure;

                // This 30 second override must come after the global timeout is applied, or it
                // would be overwritten.
                if (strSetting == "VERSION") SQLCmd.CommandTimeout = 30;

                SQLConn.Open();

                SqlDataReader SQLDR = SQLCmd.ExecuteReader();

                if (SQLDR.HasRows)
                {
                    while (SQLDR.Read())
                    {
                        // With several rows, the last Value read is kept.
                        StrReturn = Convert.ToString(SQLDR["Value"]);
                    }
                }
                else
                {
                    StrReturn = strSetting;
                }
            }
            catch (ThreadAbortException)
            {
                throw;
            }
            catch (Exception f)
            {
                throw new Exception(string.Format("{0}{1}{2}", f.Message, Environment.NewLine, "{Settings.Settings(String)}"));
            }
            finally
            {
                if (SQLConn.State == ConnectionState.Open) SQLConn.Close();
            }

            return StrReturn;
        }

        public static string SettingPreEncryption(string strSetting)
        {
            SqlConnection SQLConn = new SqlConnection(Database_Connection.ConnectionString);

            string StrReturn = string.Empty;

            try
            {
                SqlCommand SQLCmd = new SqlCommand("rppsp_SETTINGS_Detail_Select", SQLConn);

                SQLCmd.Parameters.AddWithValue("@Setting", strSetting);

                SQLCmd.CommandTimeout = Database_Connection.GlobalTimeout;
                SQLCmd.CommandType = CommandType.StoredProcedure;

                SQLConn.Open();

                SqlDataReader SQLDR = SQLCmd.ExecuteReader();

                if (SQLDR.HasRows)
                {
                    while (SQLDR.Read())
                    {
                        StrReturn = Convert.ToString(SQLDR["Value"]);
                    }
                }
                else
                {
                    StrReturn = strSetting;
                }
            }
            catch (ThreadAbortException)
            {
                throw;
            }
            catch (Exception f)
            {
                throw new Exception(string.Format("{0}{1}{2}", f.Message, Environment.NewLine, "{Settings.SettingPreEncryption}"));
            }
            finally
            {
                if (SQLConn.State == ConnectionState.Open) SQLConn.Close();
            }

            return StrReturn;
        }

        /// <summary>
        /// A parse failure is not reported: TryParse leaves 0. A missing setting returns its own
        /// name, which also reads as 0 unless the name is numeric.
        /// </summary>
        public static int SettingAsInt(String strSetting)
        {
            try
            {
                Int32 IntReturn;

                Int32.TryParse(Setting(strSetting), out IntReturn);

                return IntReturn;
            }
            catch (ThreadAbortException)
            {
                throw;
            }
            catch (Exception)
            {
                throw;
            }
        }

        public static void Setting(String strSetting, String Value, bool NeedsEncryption = false)
        {
            SqlConnection SQLConn = new SqlConnection(Database_Connection.ConnectionString);

            try
            {

                SqlCommand SQLCmd = new SqlCommand("rppsp_SETTINGS_Detail_Update", SQLConn);

                SQLCmd.Parameters.AddWithValue("@Setting", strSetting);
                SQLCmd.Parameters.AddWithValue("@Value", Value);

                Version VersionCurrent = new Version(SettingPreEncryption("Database_Version"));
                Version VersionEncryption = new Version("1.0.18.9");

                if (VersionCurrent >= VersionEncryption)
                {
                    SQLCmd.Parameters.AddWithValue("@EncryptionKey", Encryption.Key_Settings);
                    SQLCmd.Parameters.AddWithValue("@NeedsEncrpytion", NeedsEncryption);
                }

                SQLCmd.CommandTimeout = Database_Connection.GlobalTimeout;
                SQLCmd.CommandType = CommandType.StoredProcedure;

                SQLConn.Open();

                SQLCmd.ExecuteNonQuery();
            }
            catch (ThreadAbortException tae)
            {
                throw tae;
            }
            catch (Exception f)
            {
                throw new Exception(string.Format("{0}{1}{2}", f.Message, Environment.NewLine, "{Settings.Settings(String)}"));
            }
            finally
            {
                if (SQLConn.State == ConnectionState.Open) SQLConn.Close();
            }
        }

        /// <summary>
        /// Lists time zones. On any failure other than a thread abort, it returns a table with Name
        /// and Offset columns and a single row, "Local Server Time" with an empty offset, instead
        /// of throwing.
        /// </summary>
        public static DataTable Timezones()
        {
            DataTable DtReturn = new DataTable("tblTimezones");

            try
            {
                SqlDataAdapter SQLDA = new SqlDataAdapter("rppsp_SETTINGS_TimeZones_List", Database_Connection.ConnectionString);

                SQLDA.SelectCommand.CommandTimeout = Database_Connection.GlobalTimeout;
                SQLDA.SelectCommand.CommandType = CommandType.StoredProcedure;

                SQLDA.Fill(DtReturn);
            }
            catch (ThreadAbortException tae)
            {
                throw tae;
            }
            catch (Exception ex)
            {
                DtReturn.Columns.Add("Name");
                DtReturn.Columns.Add("Offset");

                DtReturn.Rows.Add(new object[] { "Local Server Time", string.Empty });

                string strErrorTemp = ex.Message; ;
            }

            return DtReturn;
        }

        #endregion
    }
}
