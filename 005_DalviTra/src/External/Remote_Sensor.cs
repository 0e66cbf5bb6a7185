/*
 * Stores and fetches remote sensor records and calls sensor web APIs. getReading adds the
 * authorization header and passes the address, API value, parameters and headers to
 * WELTERA_Functions.WebData, returning its text unchanged. List, LoadDetails and Save use stored
 * procedures. LoadDetails finds a sensor by ID or, when ID is empty, by DeviceID, so a caller can
 * set DeviceID first to reach a stored record. Save inserts or updates and keeps the returned ID.
 * On update it sends only the status and reading fields that hold a value.
 */
using System;
using System.Collections.Generic;
using System.Data;

namespace DalviTra.External
{
    public class Remote_Sensor : PritaRia.External.Remote_Sensor
    {
        public Remote_Sensor() { }
        /// <summary>
        /// ID is set before LoadDetails, so the lookup goes by ID instead of DeviceID.
        /// </summary>
        public Remote_Sensor(Guid UID)
        {
            try
            {
                ID = UID;
                LoadDetails();
            }
            catch (Exception ex) { throw new Exception(ex.Message + Environment.NewLine + "DalviTra.External.Remote_Sensor", ex); }
        }

        /// <summary>
        /// Null dictionaries are replaced with empty ones. The Authorization header is added to the
        /// caller's own dictionary, so the caller sees the change. Passing a dictionary that
        /// already has an Authorization key makes Add throw.
        /// </summary>
        public static string getReading(string SensorAddress, string API, string AuthorizationID,Dictionary<string,string> Params = null, Dictionary<string, string> Headers = null)
        {
            try
            {
                if (Params == null)
                    Params = new Dictionary<string, string>();

                if (Headers == null)
                    Headers = new Dictionary<string, string>();

                Headers.Add("Authorization", AuthorizationID);

                return WELTERA_Functions.WebData(SensorAddress, API, Params, Headers);
            }
            catch (Exception ex) { throw new Exception(ex.Message + Environment.NewLine + "DalviTra.External.Remote_Sensor.getReading", ex); }
        }

        public static DataTable List(bool? Enabled, string ResultType = "")
        {
            DataTable dt = new DataTable("Sensors");

            System.Data.SqlClient.SqlDataAdapter da = null;

            try
            {
                da = new System.Data.SqlClient.SqlDataAdapter("rppsp_REMOTE_SENSOR_List", Database_Connection.ConnectionString);
                if (Enabled != null)
                    da.SelectCommand.Parameters.AddWithValue("@Enabled", Enabled);

                if (ResultType != string.Empty)
                    da.SelectCommand.Parameters.AddWithValue("@ResultType", ResultType);
                else
                    da.SelectCommand.Parameters.AddWithValue("@ResultType", DBNull.Value);
                da.SelectCommand.CommandType = CommandType.StoredProcedure;

                da.Fill(dt);
                return dt;
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + Environment.NewLine + "DalviTra.External.Remote_Sensor.List", ex);
            }
        }

        /// <summary>
        /// Uses the shared connection and opens it without checking its state; the finally block
        /// closes it whether the read worked or not.
        /// </summary>
        protected void LoadDetails()
        {
            System.Data.SqlClient.SqlConnection cn;

            cn = Database_Connection.SQLConnection;

            try
            {
                System.Data.SqlClient.SqlCommand cm;

                cm = new System.Data.SqlClient.SqlCommand("rppsp_REMOTE_SENSOR_Detail_Select", cn);

                // With no ID, the record is looked up by DeviceID and @ID goes as DBNull. When no
                // row matches, ID stays Guid.Empty, so a later Save inserts.
                if (ID == Guid.Empty)
                {
                    cm.Parameters.AddWithValue("@DeviceID", DeviceID);
                    cm.Parameters.AddWithValue("@ID", DBNull.Value);
                }
                else
                {
                    cm.Parameters.AddWithValue("@ID", ID);
                }
                cm.CommandType = System.Data.CommandType.StoredProcedure;

                cn.Open();

                System.Data.SqlClient.SqlDataReader dr = cm.ExecuteReader();

                // Every returned row overwrites the fields, so the last row wins.
                while (dr.Read())
                {
                    ID = new Guid(dr["ID"].ToString());
                    DeviceID = dr["DeviceID"].ToString();
                    DeviceName = dr["DeviceName"].ToString();
                    Enabled = (bool)dr["Enabled"];

                    if (dr["ResultType"] != DBNull.Value)
                    {
                        ResultType = dr["ResultType"].ToString();
                    }
                    if (dr["LastError"] != DBNull.Value)
                    {
                        errorMessage = dr["LastError"].ToString();
                    }
                    if (dr["LastErrorCode"] != DBNull.Value)
                    {
                        errorCode = dr["LastErrorCode"].ToString();
                    }
                    if (dr["LastErrorDate"] != DBNull.Value)
                    {
                        errorDate = (DateTime)dr["LastErrorDate"];
                    }
                    if (dr["LastReadingDate"] != DBNull.Value)
                    {
                        LastReading = (DateTime)dr["LastReadingDate"];
                    }
                    // LastValue is rebuilt for each row read, so a reading whose column is null
                    // keeps the fresh object's default and not an earlier value.
                    LastValue = new SensorReading();
                    if (dr["LastValue_Temperature"] != DBNull.Value)
                    {
                        LastValue.Temperature = (Decimal)dr["LastValue_Temperature"];
                    }
                    if (dr["LastValue_Humidity"] != DBNull.Value)
                    {
                        LastValue.Humidity = (Decimal)dr["LastValue_Humidity"];
                    }
                    if (dr["LastValue_Counter"] != DBNull.Value)
                    {
                        LastValue.Counter = (int)dr["LastValue_Counter"];
                    }
                    
                }
            }
            catch (Exception ex)
            { throw new Exception(ex.Message + Environment.NewLine + "DalviTra.External.Remote_Sensor.LoadDetails", ex); }
            finally
            {
                if (cn.State == System.Data.ConnectionState.Open)
                    cn.Close();
            }
        }

        /// <summary>
        /// Uses the shared connection, like LoadDetails.
        /// </summary>
        public void Save()
        {
            System.Data.SqlClient.SqlCommand cm;
            System.Data.SqlClient.SqlConnection cn = Database_Connection.SQLConnection; 

            try
            {
                // Insert sends DeviceID and DeviceType. Update sends neither and instead sends ID
                // plus whichever optional values are set, so an unset value is simply left out of
                // the call.
                if (ID == Guid.Empty)
                {
                    cm = new System.Data.SqlClient.SqlCommand("rppsp_REMOTE_SENSOR_Detail_Insert", cn);

                    cm.Parameters.AddWithValue("@DeviceID", DeviceID);
                    cm.Parameters.AddWithValue("@DeviceType", DeviceType);
                }
                else
                {
                    cm = new System.Data.SqlClient.SqlCommand("rppsp_REMOTE_SENSOR_Detail_Update", cn);

                    cm.Parameters.AddWithValue("@ID", ID);
                    if (!string.IsNullOrEmpty(ResultType))
                        cm.Parameters.AddWithValue("@ResultType", ResultType);

                    if (!string.IsNullOrEmpty(errorMessage))
                        cm.Parameters.AddWithValue("@LastError", errorMessage);

                    if (!string.IsNullOrEmpty(errorCode))
                        cm.Parameters.AddWithValue("@LastErrorCode", errorCode);

                    if (errorDate != null)
                        cm.Parameters.AddWithValue("@LastErrorDate", errorDate);

                    if (LastReading != null)
                        cm.Parameters.AddWithValue("@LastReadingDate", LastReading);

                    // LastValue is dereferenced here, so an update needs it to be set; LoadDetails
                    // creates it whenever it reads a row.
                    if (LastValue.Temperature != null)
                        cm.Parameters.AddWithValue("@LastValue_Temperature", LastValue.Temperature);

                    if (LastValue.Humidity != null)
                        cm.Parameters.AddWithValue("@LastValue_Humidity", LastValue.Humidity);

                    if (LastValue.Counter != null)
                        cm.Parameters.AddWithValue("@LastValue_Counter", LastValue.Counter);
                }


                cm.Parameters.AddWithValue("@DeviceName", DeviceName);
                cm.Parameters.AddWithValue("@Enabled", Enabled);
                // @SensorUp is sent as true on every insert and update.
                cm.Parameters.AddWithValue("@SensorUp", true);
                cm.CommandType = System.Data.CommandType.StoredProcedure;


                cn.Open();
                // The scalar is parsed from its text form, which accepts either a Guid or its
                // string; a null result throws.
                ID = new Guid(cm.ExecuteScalar().ToString());

            }
            catch (Exception ex)
            { throw new Exception(ex.Message + Environment.NewLine + "DalviTra.External.Remote_Sensor.Save", ex); }
            finally
            {
                if (cn.State == System.Data.ConnectionState.Open)
                    cn.Close();
            }
        }

        /// <summary>
        /// Saves and logs again every pallet the procedure marks for a sensor update.
        /// One failing pallet stops all the rest.
        /// </summary>
        public static void CheckPalletsForUpdates(User CurrentUser)
        {
            DataTable dt = new DataTable("Pallets");

            
            System.Data.SqlClient.SqlDataAdapter da = null;

            try
            {
                // The adapter is given a connection string and handles its own connection.
                da = new System.Data.SqlClient.SqlDataAdapter("rppsp_PALLET_EnviromentalSensorUpdateRequired_Select", Database_Connection.ConnectionString);
                da.SelectCommand.CommandType = CommandType.StoredProcedure; 

                da.Fill(dt);

                foreach (DataRow dr in dt.Rows)
                {
                    // Each row's Pallet value is loaded as a full Pallet. Saving comes before the
                    // log entry, so a failed save writes no log for that pallet.
                    Pallet P = new Pallet(new Guid(dr["Pallet"].ToString()));
                    P.Save(CurrentUser);
                    P.Log(CurrentUser, Localistaion.Strings.Pallet_Environmental_Sensor_Update_Message, Localistaion.Strings.Pallet_Environmental_Sensor_Update);
                }
            }
            catch (Exception ex)
            {
                throw new Exception(ex.Message + Environment.NewLine + "DalviTra.External.Remote_Sensor.List", ex);
            }
        }
    }
}
