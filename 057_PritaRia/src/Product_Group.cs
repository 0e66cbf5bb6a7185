/*
 * Describes a product group: code and name, a common denominator with its unit, a yield,
 * temperature limits, type flags and external codes.
 */
using System;

namespace PritaRia
{
    public class Product_Group
    {
        public Guid ID { get; set; }

        public decimal CommonDenominator { get; set; }

        public Guid CommonDenominatorUnit { get; set; }

        public bool Enabled { get; set; }

        public string GroupCode { get; set; }

        public string Name { get; set; }

        /// <summary>
        /// Both limits are nullable, so a group can have no maximum, no minimum, or neither.
        /// Nothing here checks the minimum against the maximum.
        /// </summary>
        public decimal? TemperatureThreshold_Max { get; set; }

        public decimal? TemperatureThreshold_Min { get; set; }

        public bool Produce { get; set; }

        public bool RawMaterial { get; set; }

        public bool Packaging { get; set; }

        public decimal Yield { get; set; }

        public string Export_Labour_ID { get; set; }

        public string ExternalAccounting_Code { get; set; }

        public bool SystemValue { get; set; }
    }
}
