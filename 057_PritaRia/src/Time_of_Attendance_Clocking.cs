using System;

namespace PritaRia
{
    /// <summary>
    /// One clock-in and clock-out pair for a person at a site, with lunch minutes and an update
    /// stamp.
    /// </summary>
    public class Time_of_Attendance_Clocking
    {
        public Guid ID { get; set; }

        public Guid Person { get; set; }

        public DateTime Clocked_In { get; set; }

        /// <summary>
        /// Not nullable: an unset value reads as DateTime.MinValue.
        /// </summary>
        public DateTime Clocked_Out { get; set; }

        public int LunchMinutes { get; set; }

        public Guid Site { get; set; }

        public Guid LastUpdatedBy { get; set; }

        public DateTime LastUpdated { get; set; }
    }
}
