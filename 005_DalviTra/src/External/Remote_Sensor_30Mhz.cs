/*
 * Connects the sensor records to the 30MHz web API for two sensor types, temperature and humidity
 * and counter. FindSensors fetches the organisation's checks and saves each supported one. Because
 * the constructor looks up by DeviceID, a known check is updated and a new one is inserted.
 * getAllSensors loads every enabled sensor and reads each one, recording an error on the sensor
 * when a reading throws. getReading stores either the last values or the API's error and saves
 * both outcomes.
 */
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;
using System;

namespace DalviTra.External
{
    public class Remote_Sensor_30Mhz : Remote_Sensor
    {
        public Remote_Sensor_30Mhz() { }
        /// <summary>
        /// ID and DeviceID must both be set before LoadDetails; with Guid.Empty the base lookup
        /// goes by DeviceID.
        /// </summary>
        public Remote_Sensor_30Mhz(Guid UID, string _DeviceID = "")
        {
            ID = UID;
            DeviceID = _DeviceID;
            LoadDetails();
        }

        public static void FindSensors()
        {
            try
            {
                string AuthID = Settings.Setting("30MHz_Authentication", true);
                string OrgName = Settings.Setting("30MHz_Organisation_Name");
                string Response = getReading("https://api.30mhz.com/api/check/organization", OrgName, AuthID);
                JArray jArray = JsonConvert.DeserializeObject<JArray>(Response);
                // The control data's ID becomes DeviceType, which Save only sends when it inserts
                // a new sensor.
                Control_Data cd = new Control_Data("REMOTE_SENSOR", "30Mhz");

                foreach (JObject root in jArray.Children())
                {
                    // Both sides are lower-cased, so sensor types match regardless of letter case.
                    if (root["sensorType"].ToString().ToLower() == "temp_humidity_SHT25".ToLower() ||
                        root["sensorType"].ToString().ToLower() == "counter_nl".ToLower())
                    {

                        // The initializer runs after the constructor's LoadDetails, so the API
                        // values overwrite the loaded ones while a found ID is kept and Save
                        // updates.
                        Remote_Sensor_30Mhz RS = new Remote_Sensor_30Mhz(System.Guid.Empty, root["checkId"].ToString())
                        {
                            DeviceID = root["checkId"].ToString(),
                            DeviceName = root["name"].ToString(),
                            DeviceType = cd.ID,
                            Enabled = (bool)root["enabled"],
                            ResultType = root["sensorType"].ToString()
                    };
                        RS.Save();
                    }
                }
            }
            catch (Exception ex) { throw new Exception(ex.Message + Environment.NewLine + "DalviTra.External.Remote_Sensor_30Mhz.FindSensors", ex); }
        }

        public static void getAllSensors()
        {
            try
            {
                foreach (System.Data.DataRow dr in List(true).Rows)
                {
                    Remote_Sensor_30Mhz RS30 = new Remote_Sensor_30Mhz(new System.Guid(dr["ID"].ToString()));
                    try {
                        // Sensors with no stored ResultType are skipped without calling the API.
                        if (RS30.ResultType == null)
                            continue;
                        RS30.getReading();
                    } catch (System.Exception ex)
                    {
                        // The stored message is the exception's message, which already carries the
                        // appended method labels.
                        RS30.errorCode = string.Empty;
                        RS30.errorMessage = ex.Message;
                        RS30.errorDate = System.DateTime.Now;
                        RS30.Save();
                    }
                }

            }
            catch (Exception ex) { throw new Exception(ex.Message + Environment.NewLine + "DalviTra.External.Remote_Sensor_30Mhz.getAllSensors", ex); }
        }

        public void getReading()
        {
            try
            {
                string AuthID = Settings.Setting("30MHz_Authentication", true);
                string Response = getReading("https://api.30mhz.com/api/stats/check", DeviceID, AuthID);
                JObject RConvert = JsonConvert.DeserializeObject<JObject>(Response);
                // A missing or empty "code" counts as success; anything else is stored as an
                // error.
                if (RConvert["code"] == null || RConvert["code"].ToString().Length == 0)
                {
                    LastReading = DateTime.Now;
                    if (ResultType.ToLower() == "temp_humidity_SHT25".ToLower())
                    {
                        // lastRecordedStats is parsed again as an object. "sht25.temp" and
                        // "sht25.humidity" are read as literal property names, dots included.
                        JObject Reading = JsonConvert.DeserializeObject<JObject>(RConvert["lastRecordedStats"].ToString());
                        LastValue.Temperature = (Decimal)Reading["sht25.temp"];
                        LastValue.Humidity = (Decimal)Reading["sht25.humidity"];
                    }
                    else if (ResultType.ToLower() == "counter_nl".ToLower()) 
                    {
                        // For a counter, lastRecordedStats is a single integer rather than an
                        // object.
                        LastValue.Counter = (int)RConvert["lastRecordedStats"];
                    }
                }
                else
                {
                    errorCode = RConvert["code"].ToString();
                    errorMessage = RConvert["message"].ToString();
                    errorDate = DateTime.Now;
                }
                // Save runs after both success and error, so the reading date or the error details
                // are stored either way.
                Save();
            }
            catch (Exception ex) { throw new Exception(ex.Message + Environment.NewLine + "DalviTra.External.Remote_Sensor_30Mhz.getReading", ex); }
        }
    }
}
