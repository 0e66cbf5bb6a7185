/*
 * Describes one remote sensor device: identity, enabled flag, device type, last reading time, last
 * error details, and its most recent temperature, humidity and counter values.
 */
using System;

namespace PritaRia.External
{
    public class Remote_Sensor
    {
        /// <summary>
        /// Stays null until assigned, since SensorReading is a class, so check it before reading
        /// Temperature, Humidity or Counter.
        /// </summary>
        public SensorReading LastValue { get; set; }

        /// <summary>The last values a remote sensor reported.</summary>
        public class SensorReading
        {
            public decimal Temperature { get; set; }

            public decimal Humidity { get; set; }

            public int Counter { get; set; }
        }

        public Guid ID { get; set; }

        public string ResultType { get; set; }

        public string DeviceID { get; set; }

        public string errorCode { get; set; }

        public string errorMessage { get; set; }

        public DateTime errorDate { get; set; }

        public DateTime LastReading { get; set; }

        public string DeviceName { get; set; }

        public bool Enabled { get; set; }

        public Guid DeviceType { get; set; }
    }
}
