/*
 * Holds one person's record: names, address, photo, pay type and rates, overtime thresholds per
 * week and per weekday, job role, gang, site, a clock-in flag and audit dates. It only stores
 * data; no member computes pay or checks any value.
 */
using System;

namespace PritaRia
{
    public class Person
    {
        /// <summary>
        /// Unlike every other member, this is a public field rather than a property, so reflection
        /// or binding that lists only properties will skip it.
        /// </summary>
        public Guid ID;

        public string FacialRecognition_PersonID { get; set; }

        public string FirstName { get; set; }

        public string Surname { get; set; }

        public byte[] Photo { get; set; }

        public bool Enabled { get; set; }

        public string PayType { get; set; }

        public Guid JobRole { get; set; }

        public Guid Gang { get; set; }

        public bool ClockedIn { get; set; }

        public string Salut { get; set; }

        public string MiddleName { get; set; }

        public decimal HourlyPayRate { get; set; }

        public decimal Salary { get; set; }

        /// <summary>
        /// This weekly threshold sits beside the seven per-day thresholds below. Nothing here
        /// chooses between them or checks that they agree.
        /// </summary>
        public int HoursBeforeOvertime_Weekly { get; set; }

        public string ExternalNumber { get; set; }

        public decimal OvertimePayRate { get; set; }

        public decimal NormalHours { get; set; }

        public bool FieldWorker { get; set; }

        public Guid Site { get; set; }

        public int Number { get; set; }

        public string Gender { get; set; }

        /// <summary>
        /// This is a plain DateTime, so an unset birth date reads as DateTime.MinValue rather than
        /// null.
        /// </summary>
        public DateTime DateOfBirth { get; set; }

        public string AddressLine1 { get; set; }

        public string AddressLine2 { get; set; }

        public string AddressLine3 { get; set; }

        public string Town { get; set; }

        public string County { get; set; }

        public string PostCode { get; set; }

        public int HoursBeforeOvertime_Monday { get; set; }

        public int HoursBeforeOvertime_Tuesday { get; set; }

        public int HoursBeforeOvertime_Wednesday { get; set; }

        public int HoursBeforeOvertime_Thursday { get; set; }

        public int HoursBeforeOvertime_Friday { get; set; }

        public int HoursBeforeOvertime_Saturday { get; set; }

        public int HoursBeforeOvertime_Sunday { get; set; }

        public Guid LastModifiedBy { get; set; }

        public string Identifier { get; set; }

        public DateTime CreatedDate { get; set; }

        public DateTime LastModified { get; set; }
    }
}
