/*
 * Holds one worker record for a partner: name parts, pay figures and pay type, weekly overtime
 * threshold, admin and enabled flags, and an optional gang ID.
 */
using System;

namespace Eldadex.Field.Labour.Common.Model
{
    public class Field_Person
    {
        public Guid ID { get; set; }
        public Guid Partner { get; set; }
        public Int32 Number { get; set; }
        public String ExternalNumber { get; set; }
        public String Salut { get; set; }
        public String FirstName { get; set; }
        public String MiddleName { get; set; }
        public String Surname { get; set; }
        public Decimal HourlyPayRate { get; set; }
        public Decimal Salary { get; set; }
        public Boolean Enabled { get; set; }
        public String PayType { get; set; }
        public Decimal OvertimePayRate { get; set; }
        public Decimal NormalHours { get; set; }
        public Int32 HoursBeforeOvertime_Weekly { get; set; }
        public Boolean Admin { get; set; }
        public DateTime LastModified { get; set; }
        public Guid? Gang { get; set; }

        /// <summary>
        /// Joins FirstName and Surname with one space and leaves out MiddleName; a null part
        /// becomes an empty string, so "Ann" and a null surname give "Ann ".
        /// </summary>
        public String FullName
        {
            get { return FirstName + " " + Surname; }
        }

        public Boolean NewRecordFromExternal { get; set; } = false;
    }
}
