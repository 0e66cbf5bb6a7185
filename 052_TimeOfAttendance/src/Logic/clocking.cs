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

        /// <summary>
        /// The person's last clocking on site: In since it began while it has no clock-out, else
        /// Out since it ended. Date stays DateTime.MinValue when the person has never clocked.
        /// </summary>
        public static Clocking_Status CurrentStatus(DalviTra.Person Person_)
        {
            try
            {
                return StatusOf(Person_, new DalviTra.Time_of_Attendance_Clocking(Person_));
            }
            catch (Exception Ex)
            {
                throw new Exception(Ex.Message + Environment.NewLine + Environment.NewLine + @"TimeOfAttendance.Logic.Clocking.CurrentStatus()", Ex);
            }
        }

        /// <summary>
        /// Opens a clocking for the person at the site. A person who is already in is refused:
        /// Success is false and the status is the clocking they are in.
        /// </summary>
        public Clocking_Status Clock_In(DalviTra.Person Person_, DalviTra.Site Site_)
        {
            try
            {
                Clocking_Status Current = CurrentStatus(Person_);
                if (Current.Status == Status.In)
                {
                    Current.Success = false;
                    return Current;
                }

                DalviTra.Time_of_Attendance_Clocking Clocking_ = new DalviTra.Time_of_Attendance_Clocking();
                Clocking_.Person = Person_.ID;
                Clocking_.Site = Site_.ID;
                Clocking_.Save(CurrentUser);

                Person_.ClockedIn = true;
                Person_.LastModifiedBy = CurrentUser.ID;
                Person_.Save();

                Clocking_Status Result = CurrentStatus(Person_);
                Result.Success = Result.Status == Status.In;
                return Result;
            }
            catch (Exception Ex)
            {
                throw new Exception(Ex.Message + Environment.NewLine + Environment.NewLine + @"TimeOfAttendance.Logic.Clocking.Clock_In()", Ex);
            }
        }

        /// <summary>
        /// Ends the person's open clocking now (the data layer also ends their open indirect task
        /// and production line allocation); the clocking keeps the site it began at. A person who
        /// is not in is refused: Success is false and the status is their last clocking.
        /// </summary>
        public Clocking_Status Clock_Out(DalviTra.Person Person_, DalviTra.Site Site_)
        {
            try
            {
                DalviTra.Time_of_Attendance_Clocking Clocking_ = new DalviTra.Time_of_Attendance_Clocking(Person_);
                Clocking_Status Current = StatusOf(Person_, Clocking_);
                if (Current.Status == Status.Out)
                {
                    Current.Success = false;
                    return Current;
                }

                Clocking_.Clocked_Out = DalviTra.WELTERA_Functions.CurrentDateTime();
                Clocking_.Save(CurrentUser);

                Person_.ClockedIn = false;
                Person_.LastModifiedBy = CurrentUser.ID;
                Person_.Save();

                Clocking_Status Result = CurrentStatus(Person_);
                Result.Success = Result.Status == Status.Out;
                return Result;
            }
            catch (Exception Ex)
            {
                throw new Exception(Ex.Message + Environment.NewLine + Environment.NewLine + @"TimeOfAttendance.Logic.Clocking.Clock_Out()", Ex);
            }
        }

        private static Clocking_Status StatusOf(DalviTra.Person Person_, DalviTra.Time_of_Attendance_Clocking Last)
        {
            Clocking_Status Result = new Clocking_Status();
            Result.Person = Person_;
            Result.Success = true;
            Result.Status = Status.Out;
            Result.Date = DateTime.MinValue;
            if (Last.ID == Guid.Empty)
            {
                return Result;
            }
            if (Last.Clocked_Out > DateTime.MinValue)
            {
                Result.Date = Last.Clocked_Out;
                return Result;
            }
            Result.Status = Status.In;
            Result.Date = Last.Clocked_In;
            return Result;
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
