/*
 * Pairs a data-layer person with their RFID tag record, loaded either from a scanned tag value or
 * from a person that is already loaded.
 */
using System;

namespace TimeOfAttendance.Logic
{
    public class Person
    {
        public DalviTra.Person Person_;
        public DalviTra.RFID_Tag RFID_Tag;
        public Logic.Clocking ClockStatus;

        /// <summary>
        /// An unknown tag, whose ID comes back as Guid.Empty, leaves both RFID_Tag and Person_ null
        /// instead of throwing, so callers must test Person_ for null.
        /// </summary>
        public Person(string RFID_Tag_)
        {
            try
            {
                RFID_Tag = new DalviTra.RFID_Tag(RFID_Tag_);
                if (RFID_Tag.ID == Guid.Empty)
                {
                    RFID_Tag = null;
                    return;
                }

                Person_ = new DalviTra.Person(RFID_Tag.Person);
            }
            catch (Exception Ex)
            {
                throw new Exception(Ex.Message + Environment.NewLine + Environment.NewLine + @"TimeOfAttendance.Logic.Clocking.Person()", Ex);
            }
        }

        /// <summary>
        /// Person_ is assigned only after the tag lookup succeeds, so a failing lookup leaves both
        /// fields unset and the error is rethrown.
        /// </summary>
        public Person(DalviTra.Person person)
        {
            try
            {
                RFID_Tag = new DalviTra.RFID_Tag(person);
                Person_ = person;
            }
            catch (Exception Ex)
            {
                throw new Exception(Ex.Message + Environment.NewLine + Environment.NewLine + @"TimeOfAttendance.Logic.Clocking.Person()", Ex);
            }
        }
    }
}
