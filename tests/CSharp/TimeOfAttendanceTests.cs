/*
 * Runs the clocking terminal's logic against the test database. Each test creates a person with a
 * new badge, and the constructor saves a site under a random code. Clocking, made with the
 * operator, clocks people in and out at that site. The tests then read back what the terminal
 * stores: the clocking row, the person's ClockedIn flag, and any open indirect task or production
 * line allocation, which clocking out must close. A second clock-in, or a clock-out with no
 * clocking open, must fail and leave the stored rows unchanged.
 */
using System;
using System.Data.SqlClient;
using DalviTra;
using TimeOfAttendance.Logic;
using Xunit;

namespace Tests.CSharp
{
    /// <summary>
    /// The clocking terminal (052): the plain classes its window calls to find a badge's person
    /// and to clock them in and out. The WPF windows themselves run only on Windows.
    /// </summary>
    public class TimeOfAttendanceTests
    {
        /// <summary>
        /// The operator's ID fills the LastModifiedBy and EnteredBy columns of every row the tests
        /// write.
        /// </summary>
        private readonly User Operator;
        private readonly Site Site_;

        public TimeOfAttendanceTests()
        {
            TestDatabase.Use();
            Operator = new User("admin.strator");
            // The random 8-character code lets each test instance save its own site.
            Site_ = new Site { Code = Guid.NewGuid().ToString("N").Substring(0, 8), Name = "Packhouse", LastModifiedBy = Operator.ID };
            Site_.Save();
        }

        // People, their badges, indirect tasks and production lines have no screen in the build yet.
        private DalviTra.Person NewPerson(string Badge)
        {
            Guid ID = Guid.NewGuid();
            TestDatabase.Execute("INSERT INTO tblPEOPLE (ID, FirstName, Surname, LastModifiedBy) VALUES (@ID, 'Ann', @Surname, @By)",
                new SqlParameter("@ID", ID), new SqlParameter("@Surname", Badge), new SqlParameter("@By", Operator.ID));
            TestDatabase.Execute("INSERT INTO tblRFID_TAG (Value, Person, LastModifiedBy) VALUES (@Value, @Person, @By)",
                new SqlParameter("@Value", Badge), new SqlParameter("@Person", ID), new SqlParameter("@By", Operator.ID));
            // Returns the person through the badge lookup, so every test that uses this helper
            // also exercises that lookup.
            return new TimeOfAttendance.Logic.Person(Badge).Person_;
        }

        /// <summary>
        /// A 32-hex-digit badge value that is new for each call.
        /// </summary>
        private static string NewBadge() => Guid.NewGuid().ToString("N");

        [Fact]
        public void Badge_FindsThePersonItIsGivenTo_AndAnUnknownOneNobody()
        {
            string Badge = NewBadge();
            NewPerson(Badge);

            var Found = new TimeOfAttendance.Logic.Person(Badge);
            Assert.Equal("Ann", Found.Person_.FirstName);
            Assert.Equal(Badge, Found.Person_.Surname);
            Assert.Equal(Found.Person_.ID, Found.RFID_Tag.Person);
            // A person who has never clocked gets DateTime.MinValue as their status date.
            Assert.Equal(DateTime.MinValue, Clocking.CurrentStatus(Found.Person_).Date);

            // An unknown badge leaves Person_ null and does not throw.
            Assert.Null(new TimeOfAttendance.Logic.Person(NewBadge()).Person_);
        }

        [Fact]
        public void ClockIn_OpensAClockingAtTheSite_AndASecondIsRefused()
        {
            DalviTra.Person Ann = NewPerson(NewBadge());

            Clocking.Clocking_Status In = new Clocking(Operator).Clock_In(Ann, Site_);

            Assert.True(In.Success);
            Assert.Equal(Clocking.Status.In, In.Status);
            var Clocked = new Time_of_Attendance_Clocking(Ann);
            Assert.Equal(Site_.ID, Clocked.Site);
            // The date returned by Clock_In is the one stored on the clocking.
            Assert.Equal(Clocked.Clocked_In, In.Date);
            // A Clocked_Out of DateTime.MinValue marks the clocking as still open.
            Assert.Equal(DateTime.MinValue, Clocked.Clocked_Out);
            Assert.True(new DalviTra.Person(Ann.ID).ClockedIn);
            Assert.Equal(Clocking.Status.In, Clocking.CurrentStatus(Ann).Status);

            // A second clock-in while already in must fail.
            Clocking.Clocking_Status Again = new Clocking(Operator).Clock_In(Ann, Site_);

            Assert.False(Again.Success);
            Assert.Equal(Clocking.Status.In, Again.Status);
            // The refusal reports the first clocking's status and date, and the same clocking ID
            // shows that no new clocking was stored.
            Assert.Equal(In.Date, Again.Date);
            Assert.Equal(Clocked.ID, new Time_of_Attendance_Clocking(Ann).ID);
        }

        [Fact]
        public void ClockOut_EndsTheClocking_AndTheIndirectTaskTheyAreOn()
        {
            DalviTra.Person Ann = NewPerson(NewBadge());
            Guid Task = Guid.NewGuid();
            // The GUID text serves as the task name so each run's task is distinct.
            TestDatabase.Execute("INSERT INTO tblLABOUR_INDIRECT_TASKS (ID, Name, LastModifiedBy) VALUES (@ID, @Name, @By)",
                new SqlParameter("@ID", Task), new SqlParameter("@Name", Task.ToString()), new SqlParameter("@By", Operator.ID));
            new Clocking(Operator).Clock_In(Ann, Site_);
            // As the terminal's task list saves it.
            var OnTask = new Person_Time_Of_Attendance_Indirect_Tasks { ClockedIn = WELTERA_Functions.CurrentDateTime(), Person = Ann.ID, Task = Task };
            OnTask.Save(Operator);

            // Clocking out must also close the indirect task that is still open.
            Clocking.Clocking_Status Out = new Clocking(Operator).Clock_Out(Ann, Site_);

            Assert.True(Out.Success);
            Assert.Equal(Clocking.Status.Out, Out.Status);
            Assert.Equal(new Time_of_Attendance_Clocking(Ann).Clocked_Out, Out.Date);
            // A ClockedOut time on the task row shows that clocking out closed it.
            Assert.NotNull(new Person_Time_Of_Attendance_Indirect_Tasks(OnTask.ID).ClockedOut);
            Assert.False(new DalviTra.Person(Ann.ID).ClockedIn);
            Assert.Equal(Clocking.Status.Out, Clocking.CurrentStatus(Ann).Status);
        }

        [Fact]
        public void ClockOut_EndsTheProductionLineTheyAreOn()
        {
            DalviTra.Person Ann = NewPerson(NewBadge());
            Guid Line = Guid.NewGuid();
            // Random.Next excludes its upper bound, so the line number falls from 1000 to
            // int.MaxValue minus 1, which makes a clash between runs unlikely.
            TestDatabase.Execute("INSERT INTO tblPRODUCTION_LINE (ID, Number, Name) VALUES (@ID, @Number, 'Line')",
                new SqlParameter("@ID", Line), new SqlParameter("@Number", new Random().Next(1000, int.MaxValue)));
            new Clocking(Operator).Clock_In(Ann, Site_);
            // As the terminal's production line list saves it.
            DateTime Now = WELTERA_Functions.CurrentDateTime();
            var OnLine = new Production_Line_Person_Allocations
            {
                Action = Production_Line_Person_Allocations.ModeType.Add, LastModified = Now, StartDate = Now,
                EnteredBy = Operator.ID, Person = Ann.ID, ProductionLine = Line
            };
            OnLine.Save(Operator, new object());

            // Clocking out with an open line allocation must still succeed.
            Assert.True(new Clocking(Operator).Clock_Out(Ann, Site_).Success);

            // The allocation saved above must have an EndDate once the person clocks out.
            Assert.NotNull(new Production_Line_Person_Allocations(OnLine.ID).EndDate);
        }

        [Fact]
        public void ClockOut_OfSomeoneNotIn_IsRefused()
        {
            DalviTra.Person Ann = NewPerson(NewBadge());

            // Ann has never clocked in.
            Clocking.Clocking_Status Out = new Clocking(Operator).Clock_Out(Ann, Site_);

            Assert.False(Out.Success);
            Assert.Equal(Clocking.Status.Out, Out.Status);
            // A refused clock-out reports status Out with DateTime.MinValue, and no clocking row
            // exists, so its ID is Guid.Empty.
            Assert.Equal(DateTime.MinValue, Out.Date);
            Assert.Equal(Guid.Empty, new Time_of_Attendance_Clocking(Ann).ID);
        }
    }
}
