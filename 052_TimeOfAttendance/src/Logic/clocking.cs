using System;

namespace TimeOfAttendance.Logic
{
    public class Clocking
    {
        protected DalviTra.User CurrentUser;

        public Clocking(DalviTra.User CurrentUser_)
        {
            CurrentUser = CurrentUser_;
        }

        public struct Clocking_Status
        {
            public DalviTra.Person Person;
            public bool Success;
            public Clocking.Status Status;
            public DateTime Date;
        }

        public enum Status
        {
            In,
            Out,
        }

    }
}
