/*
 * Holds a field worker's details as settable properties: name parts, numbers, pay type, rates,
 * salary and overtime threshold. No rule ties the rates to the pay type here.
 */
using System;

namespace PritaRia
{
    public class FieldLabour_Person
    {
        #region Properties

        public Guid ID { get; set; }

        public Guid Partner { get; set; }

        public int Number { get; set; }

        public string ExternalNumber { get; set; }

        public string Salut { get; set; }

        public string FirstName { get; set; }

        public string MiddleName { get; set; }

        public string Surname { get; set; }

        public decimal HourlyPayRate { get; set; }

        public decimal Salary { get; set; }

        public bool Enabled { get; set; }

        public DateTime LastModified { get; set; }

        public string PayType { get; set; }

        public decimal OvertimePayRate { get; set; }

        public decimal NormalHours { get; set; }

        /// <summary>
        /// An int, unlike the decimal NormalHours, so fractional values can't be stored here.
        /// </summary>
        public int HoursBeforeOvertime_Weekly { get; set; }

        public bool Admin { get; set; }
        #endregion Properties


    }
}
