/*
 * Records one person's attendance on a task: clock-in and optional clock-out times, minute counts
 * split into normal, overtime, lunch and total, and pay totals.
 */
using System;

namespace PritaRia
{
    public class Person_Time_Of_Attendance_Indirect_Tasks
    {
        /// <summary>
        /// Nullable, so null can stand for a session that has not been clocked out, whereas
        /// ClockedIn always holds a value.
        /// </summary>
        public DateTime? ClockedOut { get; set; }

        public Guid ID { get; set; }

        public DateTime ClockedIn { get; set; }

        public Guid Person { get; set; }

        public Guid Task { get; set; }

        public int NormalMinutes { get; set; }

        public int OvertimeMinutes { get; set; }

        public decimal TotalPay { get; set; }

        public decimal TotalOvertimePay { get; set; }

        public Guid LastModifiedBy { get; set; }

        public int TotalMinutes { get; set; }

        public int LunchMinutes { get; set; }

        public DateTime LastModified { get; set; }
    }
}
