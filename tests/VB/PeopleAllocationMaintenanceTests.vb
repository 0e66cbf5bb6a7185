' Exercises the allocation screen's detail forms, bulk edit and data classes against a live test
' database, then reads the results back through the DalviTra classes or plain SQL. Each test first
' inserts the people, sites, lines, tasks and time rows it needs with the SQL helpers, then opens
' a form through an AllocationDialogs driver with a Drive callback that sets controls by name and
' presses buttons. The driver's Dialogs list holds the message boxes met as "caption | body"
' strings, and its Answers queue supplies handlers for boxes that need a reply. The constructor's
' settings and the shared test database are common to all tests, so every row is given unique
' names and dates.
Imports People_Allocation_Maintenance

''' <summary>
''' Jobs of 029_PeopleAllocationMaintenance. The allocation screen is opened as the start opens it
''' and refuses, as no Labour licence is installed; the detail forms behind it are driven as the
''' screen opens them (ShowDialog(Owner, User, entry)), the bulk edit of clockings as its button
''' opens it (ShowDialog(User)), and its day lists, delete and labour recalculation on closing
''' through the calls the screen makes. Each test works on a day of its own in the past.
''' </summary>
Public Class PeopleAllocationMaintenanceTests

    Public Sub New()
        ' The connection must exist before any setting is written, since SetSetting goes through
        ' the same Sql helper and its connection string.
        TestDatabase.Connect()
        ' The bulk edit's new start and end times begin at these (hours:minutes:seconds).
        SetSetting("TimeAttendance_DefaultStartTime", "08:00:00")
        SetSetting("TimeAttendance_DefaultEndTime", "16:00:00")
    End Sub

    ''' <summary>
    ''' Reads a message from the Strings resources of the assembly holding the allocation screen, so
    ''' assertions compare against the texts the forms show rather than literals.
    ''' </summary>
    Private Shared Function Text(Name As String) As String
        Return New Resources.ResourceManager("People_Allocation_Maintenance.Strings", GetType(frmPeople_Allocation_Maintenance).Assembly).GetString(Name)
    End Function

    ''' <summary>
    ''' Builds a fresh User from the test database's admin username on each call; tests compare its
    ''' ID with the EnteredBy and LastModifiedBy columns.
    ''' </summary>
    Private Shared Function Admin() As DalviTra.User
        Return New DalviTra.User(TestDatabase.AdminUsername)
    End Function

    ''' <summary>Runs SQL against the test database; values are passed as @p0, @p1, ...</summary>
    Private Shared Function Sql(Statement As String, ParamArray Values() As Object) As Object
        ' Each call opens and closes its own connection, so a helper never depends on state left
        ' by an earlier statement.
        Using Connection As New SqlClient.SqlConnection(DalviTra.Database_Connection.ConnectionString)
            Using Command As New SqlClient.SqlCommand(Statement, Connection)
                For i As Integer = 0 To Values.Length - 1
                    ' Parameters are named by position (@p0 for the first value), and a Nothing
                    ' value is sent as DBNull so an open-ended time is stored as NULL.
                    Command.Parameters.AddWithValue("@p" & i, If(Values(i), DBNull.Value))
                Next
                Connection.Open()
                ' ExecuteScalar gives the first column of the first row, which here is the new ID
                ' for an INSERT ... RETURNING, a single value for a SELECT, and Nothing when no
                ' row comes back.
                Return Command.ExecuteScalar()
            End Using
        End Using
    End Function

    ''' <summary>
    ''' Takes the first 8 hex digits of a new GUID in upper case, to keep names and site codes
    ''' distinct across tests sharing one database.
    ''' </summary>
    Private Shared Function Unique() As String
        Return Guid.NewGuid.ToString("N").Substring(0, 8).ToUpper
    End Function

    Private Shared Function Day(Number As Integer) As Date
        ' A fixed base day plus Number days, at midnight, so tests build times with AddHours from
        ' the start of their own day.
        Return New Date(2021, 3, 1).AddDays(Number)
    End Function

    ' People, sites, lines and tasks come from other screens; they are put in the database directly.
    Private Shared Function NewPerson() As Guid
        ' The pay figures feed the costing checks: 12 an hour normal, 18 overtime and 8 normal
        ' hours a day, so 450 normal minutes cost 7.5 × 12 = 90.
        Return CType(Sql("INSERT INTO tblPEOPLE (FirstName, Surname, PayType, HourlyPayRate, OvertimePayRate, NormalHours, HoursBeforeOvertime_Weekly, LastModifiedBy) " &
                         "VALUES ('Ann', @p0, 'Hourly', 12, 18, 8, 40, @p1) RETURNING ID", "Smith " & Unique(), Admin().ID), Guid)
    End Function

    Private Shared Function NewSite() As Guid
        Return CType(Sql("INSERT INTO tblSITE (Code, Name, LastModifiedBy) VALUES (@p0, @p1, @p2) RETURNING ID", Unique(), "Site " & Unique(), Admin().ID), Guid)
    End Function

    Private Shared Function NewLine() As Guid
        ' The line number is one above the highest existing number, or 1 when the table is empty.
        Return CType(Sql("INSERT INTO tblPRODUCTION_LINE (Number, Name) VALUES ((SELECT coalesce(max(Number), 0) + 1 FROM tblPRODUCTION_LINE), @p0) RETURNING ID", "Line " & Unique()), Guid)
    End Function

    Private Shared Function NewTask() As Guid
        Return CType(Sql("INSERT INTO tblLABOUR_INDIRECT_TASKS (Name, LastModifiedBy) VALUES (@p0, @p1) RETURNING ID", "Sweeping " & Unique(), Admin().ID), Guid)
    End Function

    Private Shared Function Clocking(Person As Guid, Site As Guid, ClockedIn As Date, ClockedOut As Date?) As Guid
        ' A Nothing ClockedOut is stored as NULL, which the forms treat as still on site
        ' (chkStillActive ticked).
        Return CType(Sql("INSERT INTO tblPERSON_TIME_OF_ATTENDANCE_SITE (Person, Site, Clocked_In, Clocked_Out, Last_Updated_By) VALUES (@p0, @p1, @p2, @p3, @p4) RETURNING ID",
                         Person, Site, ClockedIn, ClockedOut, Admin().ID), Guid)
    End Function

    Private Shared Function Allocation(Person As Guid, Line As Guid, StartDate As Date, EndDate As Date?) As Guid
        ' @p4, the admin's ID, fills both EnteredBy and LastModifiedBy.
        Return CType(Sql("INSERT INTO tblPRODUCTION_LINE_PERSON_ALLOCATIONS (Person, ProductionLine, StartDate, EndDate, EnteredBy, LastModifiedBy) VALUES (@p0, @p1, @p2, @p3, @p4, @p4) RETURNING ID",
                         Person, Line, StartDate, EndDate, Admin().ID), Guid)
    End Function

    Private Shared Function TaskTime(Person As Guid, Task As Guid, ClockedIn As Date, ClockedOut As Date?) As Guid
        Return CType(Sql("INSERT INTO tblPERSON_TIME_OF_ATTENDANCE_INDIRECT_TASKS (Person, Task, ClockedIn, ClockedOut, LastModifiedBy) VALUES (@p0, @p1, @p2, @p3, @p4) RETURNING ID",
                         Person, Task, ClockedIn, ClockedOut, Admin().ID), Guid)
    End Function

    Private Shared Sub SetSetting(Setting As String, Value As String)
        ' An upsert: it inserts the setting or overwrites its value when a row with that Setting
        ' already exists.
        Sql("INSERT INTO tblSETTINGS (Setting, Value) VALUES (@p0, @p1) ON CONFLICT (Setting) DO UPDATE SET Value = @p1", Setting, Value)
    End Sub

    ''' <summary>Normal time of the day ends at the person's normal hours, as costings set per weekday.</summary>
    Private Shared Sub OvertimeByDay(Worked As Date, Optional Costed As Boolean = False)
        ' Costed deletes the weekday's setting after costing, so a later test on the same weekday
        ' starts without it.
        If Costed Then
            Sql("DELETE FROM tblSETTINGS WHERE Setting = @p0", "Costings_OvertimeByDay_" & Worked.DayOfWeek.ToString)
        Else
            ' The key ends in the English weekday name from DayOfWeek.ToString, so a Tuesday gives
            ' "Costings_OvertimeByDay_Tuesday".
            SetSetting("Costings_OvertimeByDay_" & Worked.DayOfWeek.ToString, "FALSE")
        End If
    End Sub

    Private Shared Function Count(Table As String, ID As Guid) As Long
        ' ID is the key, so the result is 0 once a row is deleted and 1 while it exists.
        Return CLng(Sql("SELECT count(*) FROM " & Table & " WHERE ID = @p0", ID))
    End Function

    Private Shared Function Find(Of T As Control)(Window As Form, Name As String) As T
        ' Searches nested containers too; Single throws when no control or more than one has the
        ' name, so a renamed control fails the test at once.
        Return DirectCast(Window.Controls.Find(Name, True).Single(), T)
    End Function

    Private Shared Sub Pick(Window As Form, Name As String, Value As Object)
        ' Selects the item whose bound value equals Value, as picking it from the list would.
        Find(Of ComboBox)(Window, Name).SelectedValue = Value
    End Sub

    ''' <summary>
    ''' Both pickers of a pair get the full date and time, so the form reads a correct value
    ''' whichever part it takes from each picker.
    ''' </summary>
    Private Shared Sub Times(Window As Form, Start As Date, Finish As Date?)
        Find(Of DateTimePicker)(Window, "dtpStartDate").Value = Start
        Find(Of DateTimePicker)(Window, "dtpStartTime").Value = Start
        ' A missing finish means the entry stays open, so the finish pickers are left as the form
        ' set them.
        Find(Of CheckBox)(Window, "chkStillActive").Checked = Not Finish.HasValue
        If Finish.HasValue Then
            Find(Of DateTimePicker)(Window, "dtpFinishDate").Value = Finish.Value
            Find(Of DateTimePicker)(Window, "dtpFinishTime").Value = Finish.Value
        End If
    End Sub

    ''' <summary>Opens a detail form as the allocation screen does, over an owner form; the dialog's result.</summary>
    Private Shared Function Detail(Of T As Form)(Dialogs As AllocationDialogs, Make As Func(Of T), Show As Func(Of T, Form, DialogResult), Drive As Action(Of Form)) As DialogResult
        ' Stays None if Show never returns, so a dialog the driver closes without a result still
        ' compares unequal to OK.
        Dim Result As DialogResult = DialogResult.None
        ' Make builds the form, the Show lambda opens it modally over a throwaway owner, and Drive
        ' works it while it is shown.
        Dialogs.Run(Function() Make(), Sub(Window)
                                           Using Owner As New Form()
                                               Result = Show(DirectCast(Window, T), Owner)
                                               ' Disposed while its owner stands (Mono's finalizer would reach the disposed owner).
                                               Window.Dispose()
                                           End Using
                                       End Sub, Drive)
        Return Result
    End Function

    Private Shared Function LineDetail(Dialogs As AllocationDialogs, Entry As DalviTra.Production_Line_Person_Allocations, Drive As Action(Of Form), Optional Form As frmProduction_Line_Allocation_Maintenance_Detail = Nothing) As DialogResult
        ' An optional Form lets a test keep the instance and read
        ' lstCostingsDatesEffectedByChanges after the dialog has closed; otherwise a new form is
        ' made.
        Return Detail(Dialogs, Function() If(Form, New frmProduction_Line_Allocation_Maintenance_Detail()), Function(Window, Owner) Window.ShowDialog(Owner, Admin(), Entry), Drive)
    End Function

    Private Shared Function SiteDetail(Dialogs As AllocationDialogs, Entry As DalviTra.Time_of_Attendance_Clocking, Drive As Action(Of Form), Optional Form As frmPeople_Allocation_Maintenance_Detail = Nothing) As DialogResult
        ' Same pattern as LineDetail, for a site clocking (Time_of_Attendance_Clocking).
        Return Detail(Dialogs, Function() If(Form, New frmPeople_Allocation_Maintenance_Detail()), Function(Window, Owner) Window.ShowDialog(Owner, Admin(), Entry), Drive)
    End Function

    Private Shared Function TaskDetail(Dialogs As AllocationDialogs, Entry As DalviTra.Person_Time_Of_Attendance_Indirect_Tasks, Drive As Action(Of Form)) As DialogResult
        ' The task form is never read after closing, so no instance is passed in.
        Return Detail(Dialogs, Function() New frmPeople_Indirect_Tasks_Allocation(), Function(Window, Owner) Window.ShowDialog(Owner, Admin(), Entry), Drive)
    End Function

    ''' <summary>Opens the bulk edit as the screen's Bulk Edit button does, showing one person's clockings of a day.</summary>
    Private Shared Sub BulkEdit(Dialogs As AllocationDialogs, Worked As Date, Person As Guid, Drive As Action(Of Form))
        ' The bulk edit has no owner form or entry; it takes only the user.
        Dialogs.Run(Function() New frmPeople_Allocation_Maintenance_Detail_BulkEdit(),
                    Sub(Window) DirectCast(Window, frmPeople_Allocation_Maintenance_Detail_BulkEdit).ShowDialog(Admin()),
                    Sub(Window)
                        ' The date and person are set before Drive, so the grid already lists that
                        ' person's clockings for the day when the test reads it.
                        Find(Of DateTimePicker)(Window, "dtpStartDate").Value = Worked
                        Find(Of ComboBox)(Window, "cboPeople").SelectedValue = Person
                        Drive(Window)
                    End Sub)
    End Sub

    Private Shared Function Grid(Window As Form) As DataGridView
        ' dgPeople is the bulk edit's list of clockings, with its Edit tick, ID and Delete
        ' columns.
        Return Find(Of DataGridView)(Window, "dgPeople")
    End Function

    ''' <summary>
    ''' Ticks (or unticks) every listed clocking with the bulk edit's check-all box. The box clears the grid's
    ''' current cell to commit the tick of the current row, which Windows does and Mono's grid does
    ''' not: there the row is committed as leaving it does.
    ''' </summary>
    Private Shared Sub TickAll(Window As Form, Optional Ticked As Boolean = True)
        Find(Of CheckBox)(Window, "chkCheckAll").Checked = Ticked
        ' Committing through the form's BindingContext for the grid's data source ends the pending
        ' edit of the current row, so every tick reaches the bound data before Save reads it.
        Window.BindingContext(Grid(Window).DataSource).EndCurrentEdit()
    End Sub

    <Fact>
    Public Sub ScreenRefusesWithoutALicence()
        ' Set only if Drive runs, which needs the screen to still be shown after Show returns.
        Dim StayedOpen As Boolean
        Dim Dialogs As New AllocationDialogs()
        Dialogs.Run(Function() New frmPeople_Allocation_Maintenance(),
                    Sub(Window)
                        Using Owner As New Form()
                            ' Show returns after the screen has checked its licence; a refusing
                            ' screen is already closed or hidden here.
                            DirectCast(Window, frmPeople_Allocation_Maintenance).Show(Owner, Admin())
                            ' Only a screen still open and visible gets a message loop of its own;
                            ' otherwise the Using ends and the owner is disposed.
                            If Not Window.IsDisposed AndAlso Window.Visible Then Application.Run(New ApplicationContext(Window))
                        End Using
                    End Sub,
                    Sub(Window)
                        StayedOpen = True
                        Window.Close()
                    End Sub)

        ' Exactly one message, the licence refusal, must have been shown.
        Assert.Equal({Text("License_Caption") & " | " & Text("License_Body")}, Dialogs.Dialogs)
        Assert.False(StayedOpen)
    End Sub

    <Fact>
    Public Sub DayListsShowThePersonsLineSiteAndTaskTimesOfThatDay()
        Dim Person As Guid = NewPerson(), Line As Guid = NewLine(), Task As Guid = NewTask(), Site As Guid = NewSite()
        Dim Worked As Date = Day(1)
        Dim OnLine As Guid = Allocation(Person, Line, Worked.AddHours(8), Worked.AddHours(12))
        ' An open allocation starting the next morning falls outside the day and must not be
        ' listed.
        Allocation(Person, Line, Worked.AddDays(1).AddHours(8), Nothing)
        Dim OnSite As Guid = Clocking(Person, Site, Worked.AddHours(7), Worked.AddHours(17))
        ' The previous day's clocking falls outside the range and must not be listed either.
        Clocking(Person, Site, Worked.AddDays(-1).AddHours(7), Worked.AddDays(-1).AddHours(17))
        Dim OnTask As Guid = TaskTime(Person, Task, Worked.AddHours(13), Worked.AddHours(14.5))
        ' The last second of the worked day (23:59:59), used as the inclusive end of each list.
        Dim DayEnd As Date = Worked.AddDays(1).AddSeconds(-1)

        ' As the screen lists them for the picked person and day in each mode.
        Dim Direct As DataTable = DalviTra.Production_Line_Person_Allocations.List(Nothing, Person, Worked, DayEnd, Nothing)
        Dim Indirect As DataTable = DalviTra.Time_of_Attendance_Clocking.List(New DalviTra.Person(Person), Worked, DayEnd)
        Dim Tasks As DataTable = DalviTra.Person_Time_Of_Attendance_Indirect_Tasks.List(Nothing, Person, Worked, DayEnd)

        Assert.Equal({OnLine}, Direct.Rows.Cast(Of DataRow).Select(Function(Row) CType(Row("ID"), Guid)))
        Assert.Equal(Worked.AddHours(12), CDate(Direct.Rows(0)("End")))
        Assert.StartsWith("Line ", CStr(Direct.Rows(0)("Production Line")))
        Assert.Equal({OnSite}, Indirect.Rows.Cast(Of DataRow).Select(Function(Row) CType(Row("ID"), Guid)))
        Assert.Equal(Worked.AddHours(7), CDate(Indirect.Rows(0)("Clocked In")))
        Assert.Equal({OnTask}, Tasks.Rows.Cast(Of DataRow).Select(Function(Row) CType(Row("ID"), Guid)))
        ' The task runs from 13:00 to 14:30, so the Minutes column is 90.
        Assert.Equal(90, CInt(Tasks.Rows(0)("Minutes")))
        Assert.StartsWith("Sweeping ", CStr(Tasks.Rows(0)("Task Name")))
    End Sub

    <Fact>
    Public Sub NewLineAllocationIsSaved()
        Dim Person As Guid = NewPerson(), Line As Guid = NewLine()
        Dim Worked As Date = Day(2)
        ' A new entry with no ID; Save fills Entry.ID, which the test reads back below.
        Dim Entry As New DalviTra.Production_Line_Person_Allocations()
        Dim Form As New frmProduction_Line_Allocation_Maintenance_Detail()
        Dim Dialogs As New AllocationDialogs()
        Dim Result As DialogResult = LineDetail(Dialogs, Entry,
            Sub(Window)
                Pick(Window, "cboPerson", Person)
                Pick(Window, "cboProductionLine", Line)
                Times(Window, Worked.AddHours(8), Worked.AddHours(12.5))
                ' 15 minutes of lunch, read back as LunchMinutes.
                Find(Of NumericUpDown)(Window, "numLunchBreakMinutes").Value = 15
                ModalDialogs.Press(Window, "cmdSave")
            End Sub, Form)

        Assert.Empty(Dialogs.Dialogs)
        Assert.Equal(DialogResult.OK, Result)
        Dim Saved As New DalviTra.Production_Line_Person_Allocations(Entry.ID)
        ' EnteredBy must be the user passed to ShowDialog, the admin.
        Assert.Equal({Person, Line, Admin().ID}, {Saved.Person, Saved.ProductionLine, Saved.EnteredBy})
        Assert.Equal(Worked.AddHours(8), Saved.StartDate)
        Assert.Equal(Worked.AddHours(12.5), Saved.EndDate.Value)
        Assert.Equal(15, Saved.LunchMinutes)
        ' The saved allocation affects only its own day's costing, so the list holds that day at
        ' midnight.
        Assert.Equal({Worked}, Form.lstCostingsDatesEffectedByChanges)
    End Sub

    <Fact>
    Public Sub OpenLineAllocationClocksAPersonNotOnSiteInAtTheDefaultSite()
        Dim Person As Guid = NewPerson(), Line As Guid = NewLine()
        Dim Entry As New DalviTra.Production_Line_Person_Allocations()
        Dim Dialogs As New AllocationDialogs()
        Dim Result As DialogResult = LineDetail(Dialogs, Entry,
            Sub(Window)
                Pick(Window, "cboPerson", Person)
                Pick(Window, "cboProductionLine", Line)
                ' Nothing for the finish ticks Still Active, leaving the allocation open.
                Times(Window, Day(16).AddHours(8), Nothing)
                ModalDialogs.Press(Window, "cmdSave")
            End Sub)

        Assert.Empty(Dialogs.Dialogs)
        Assert.Equal(DialogResult.OK, Result)
        Assert.False(New DalviTra.Production_Line_Person_Allocations(Entry.ID).EndDate.HasValue)
        ' The person's one open clocking must be at the site whose code is MAIN.
        Assert.Equal(Sql("SELECT ID FROM tblSITE WHERE Code = 'MAIN'"), Sql("SELECT Site FROM tblPERSON_TIME_OF_ATTENDANCE_SITE WHERE Person = @p0 AND Clocked_Out IS NULL", Person))
    End Sub

    <Fact>
    Public Sub EditedLineAllocationShowsAndKeepsItsTimes()
        Dim Person As Guid = NewPerson(), Line As Guid = NewLine()
        Dim Worked As Date = Day(3)
        Dim ID As Guid = Allocation(Person, Line, Worked.AddHours(8), Worked.AddHours(12))
        Dim Shown As New List(Of Object)
        Dim Dialogs As New AllocationDialogs()
        Dim Result As DialogResult = LineDetail(Dialogs, New DalviTra.Production_Line_Person_Allocations(ID),
            Sub(Window)
                ' Captured while the form shows the stored entry, before any change: person, line,
                ' whether the person can be changed, finish hour and the open flag.
                Shown.AddRange({Find(Of ComboBox)(Window, "cboPerson").SelectedValue, Find(Of ComboBox)(Window, "cboProductionLine").SelectedValue,
                                Find(Of ComboBox)(Window, "cboPerson").Enabled, Find(Of DateTimePicker)(Window, "dtpFinishTime").Value.Hour,
                                Find(Of CheckBox)(Window, "chkStillActive").Checked})
                ' Only the finish time is changed, from 12:00 to 13:00; the start must survive the
                ' save unchanged.
                Find(Of DateTimePicker)(Window, "dtpFinishTime").Value = Worked.AddHours(13)
                Find(Of NumericUpDown)(Window, "numLunchBreakMinutes").Value = 30
                ModalDialogs.Press(Window, "cmdSave")
            End Sub)

        Assert.Empty(Dialogs.Dialogs)
        Assert.Equal(DialogResult.OK, Result)
        ' On an existing allocation the person combo is disabled, the finish hour shows 12 and the
        ' entry is not open.
        Assert.Equal(New Object() {Person, Line, False, 12, False}, Shown.ToArray())
        Dim Saved As New DalviTra.Production_Line_Person_Allocations(ID)
        Assert.Equal(Worked.AddHours(8), Saved.StartDate)
        Assert.Equal(Worked.AddHours(13), Saved.EndDate.Value)
        Assert.Equal(30, Saved.LunchMinutes)
    End Sub

    <Fact>
    Public Sub OverlappingLineAllocationIsRefused()
        Dim Person As Guid = NewPerson(), Line As Guid = NewLine()
        Dim Worked As Date = Day(4)
        Allocation(Person, Line, Worked.AddHours(8), Worked.AddHours(12))
        Dim StillOpen As Boolean
        Dim Dialogs As New AllocationDialogs()
        Dim Result As DialogResult = LineDetail(Dialogs, New DalviTra.Production_Line_Person_Allocations(),
            Sub(Window)
                Pick(Window, "cboPerson", Person)
                Pick(Window, "cboProductionLine", Line)
                Times(Window, Worked.AddHours(11), Worked.AddHours(14))
                ModalDialogs.Press(Window, "cmdSave")
                ' Read right after Save: the refused form stays visible for correction, and only
                ' the explicit Close below ends the dialog.
                StillOpen = Window.Visible
                Window.Close()
            End Sub)

        ' An overlap with a stored row gives the DatesCannotOverlapSQL body, unlike the
        ' finish-before-start case in SiteClockingFinishingBeforeItStartsIsRefused.
        Assert.Equal({Text("DatesCannotOverlap_Caption") & " | " & Text("DatesCannotOverlapSQL")}, Dialogs.Dialogs)
        Assert.True(StillOpen)
        Assert.NotEqual(DialogResult.OK, Result)
        ' Only the first allocation exists, so the refused one was never written.
        Assert.Equal(1L, CLng(Sql("SELECT count(*) FROM tblPRODUCTION_LINE_PERSON_ALLOCATIONS WHERE Person = @p0", Person)))
    End Sub

    <Fact>
    Public Sub NewSiteClockingStillOnSiteIsSavedOpen()
        Dim Person As Guid = NewPerson(), Site As Guid = NewSite()
        Dim Worked As Date = Day(5)
        Dim Entry As New DalviTra.Time_of_Attendance_Clocking()
        Dim Form As New frmPeople_Allocation_Maintenance_Detail()
        Dim Dialogs As New AllocationDialogs()
        Dim Result As DialogResult = SiteDetail(Dialogs, Entry,
            Sub(Window)
                Pick(Window, "cboPerson", Person)
                Pick(Window, "cboSite", Site)
                Times(Window, Worked.AddHours(7), Nothing)
                Find(Of NumericUpDown)(Window, "numLunchBreakMinutes").Value = 20
                ModalDialogs.Press(Window, "cmdSave")
            End Sub, Form)

        Assert.Empty(Dialogs.Dialogs)
        Assert.Equal(DialogResult.OK, Result)
        Assert.Equal(Worked.AddHours(7), CDate(Sql("SELECT Clocked_In FROM tblPERSON_TIME_OF_ATTENDANCE_SITE WHERE ID = @p0 AND Person = @p1 AND Site = @p2 AND Lunch_Minutes = 20", Entry.ID, Person, Site)))
        ' A NULL column comes back from ExecuteScalar as DBNull, not Nothing.
        Assert.IsType(Of DBNull)(Sql("SELECT Clocked_Out FROM tblPERSON_TIME_OF_ATTENDANCE_SITE WHERE ID = @p0", Entry.ID))
        ' Like the line allocation, the clocking marks only its own day for recosting.
        Assert.Equal({Worked}, Form.lstCostingsDatesEffectedByChanges)
    End Sub

    <Fact>
    Public Sub EditedSiteClockingIsClockedOut()
        Dim Person As Guid = NewPerson(), Site As Guid = NewSite()
        Dim Worked As Date = Day(6)
        Dim ID As Guid = Clocking(Person, Site, Worked.AddHours(7), Nothing)
        Dim WasOpen As Boolean
        Dim Dialogs As New AllocationDialogs()
        Dim Result As DialogResult = SiteDetail(Dialogs, New DalviTra.Time_of_Attendance_Clocking(ID),
            Sub(Window)
                ' An entry stored with no clock-out opens with Still Active ticked.
                WasOpen = Find(Of CheckBox)(Window, "chkStillActive").Checked
                ' Giving a finish unticks Still Active, closing the clocking at 16:30.
                Times(Window, Worked.AddHours(7), Worked.AddHours(16.5))
                Find(Of NumericUpDown)(Window, "numLunchBreakMinutes").Value = 30
                ModalDialogs.Press(Window, "cmdSave")
            End Sub)

        Assert.Empty(Dialogs.Dialogs)
        Assert.Equal(DialogResult.OK, Result)
        Assert.True(WasOpen)
        Dim Saved As New DalviTra.Time_of_Attendance_Clocking(ID)
        Assert.Equal({Worked.AddHours(7), Worked.AddHours(16.5)}, {Saved.Clocked_In, Saved.Clocked_Out})
        Assert.Equal(30, Saved.LunchMinutes)
        ' The site was never picked in this test, so the form must have kept the stored one.
        Assert.Equal(Site, Saved.Site)
    End Sub

    <Fact>
    Public Sub SiteClockingFinishingBeforeItStartsIsRefused()
        Dim Person As Guid = NewPerson(), Site As Guid = NewSite()
        Dim Worked As Date = Day(7)
        Dim StillOpen As Boolean
        Dim Dialogs As New AllocationDialogs()
        SiteDetail(Dialogs, New DalviTra.Time_of_Attendance_Clocking(),
            Sub(Window)
                Pick(Window, "cboPerson", Person)
                Pick(Window, "cboSite", Site)
                ' The finish (09:00) comes before the start (10:00).
                Times(Window, Worked.AddHours(10), Worked.AddHours(9))
                ModalDialogs.Press(Window, "cmdSave")
                StillOpen = Window.Visible
                Window.Close()
            End Sub)

        ' This case uses the DatesCannotOverlap body, not the SQL variant used for clashes with
        ' stored rows.
        Assert.Equal({Text("DatesCannotOverlap_Caption") & " | " & Text("DatesCannotOverlap")}, Dialogs.Dialogs)
        Assert.True(StillOpen)
        ' No clocking exists for the person, so the refused entry was never written.
        Assert.Equal(0L, CLng(Sql("SELECT count(*) FROM tblPERSON_TIME_OF_ATTENDANCE_SITE WHERE Person = @p0", Person)))
    End Sub

    <Fact>
    Public Sub NewIndirectTaskBookingIsSaved()
        Dim Person As Guid = NewPerson(), Task As Guid = NewTask()
        Dim Worked As Date = Day(8)
        ' The task booking falls inside a 07:00–17:00 site clocking on the same day.
        Clocking(Person, NewSite(), Worked.AddHours(7), Worked.AddHours(17))
        Dim Entry As New DalviTra.Person_Time_Of_Attendance_Indirect_Tasks()
        Dim Dialogs As New AllocationDialogs()
        Dim Result As DialogResult = TaskDetail(Dialogs, Entry,
            Sub(Window)
                Pick(Window, "cboPerson", Person)
                Pick(Window, "cboTask", Task)
                ' 09:00 to 10:30, a 90-minute booking.
                Times(Window, Worked.AddHours(9), Worked.AddHours(10.5))
                Find(Of NumericUpDown)(Window, "numLunchBreakMinutes").Value = 10
                ModalDialogs.Press(Window, "cmdSave")
            End Sub)

        Assert.Empty(Dialogs.Dialogs)
        Assert.Equal(DialogResult.OK, Result)
        Dim Saved As New DalviTra.Person_Time_Of_Attendance_Indirect_Tasks(Entry.ID)
        ' LastModifiedBy must be the user the form was opened with.
        Assert.Equal({Person, Task, Admin().ID}, {Saved.Person, Saved.Task, Saved.LastModifiedBy})
        Assert.Equal(Worked.AddHours(9), Saved.ClockedIn)
        Assert.Equal(Worked.AddHours(10.5), Saved.ClockedOut.Value)
        Assert.Equal(10, Saved.LunchMinutes)
    End Sub

    <Fact>
    Public Sub OverlappingIndirectTaskIsRefused()
        Dim Person As Guid = NewPerson(), Task As Guid = NewTask()
        Dim Worked As Date = Day(9)
        ' The stored task runs 09:00–10:00, and the new one at 09:30–11:00 overlaps it by half an
        ' hour.
        TaskTime(Person, Task, Worked.AddHours(9), Worked.AddHours(10))
        Dim Dialogs As New AllocationDialogs()
        Dim Result As DialogResult = TaskDetail(Dialogs, New DalviTra.Person_Time_Of_Attendance_Indirect_Tasks(),
            Sub(Window)
                Pick(Window, "cboPerson", Person)
                Pick(Window, "cboTask", Task)
                Times(Window, Worked.AddHours(9.5), Worked.AddHours(11))
                ModalDialogs.Press(Window, "cmdSave")
                ' Closed by the test after the refusal; Save leaves the form open.
                Window.Close()
            End Sub)

        Assert.Equal({Text("DatesCannotOverlap_Caption") & " | " & Text("DatesCannotOverlapSQL")}, Dialogs.Dialogs)
        Assert.NotEqual(DialogResult.OK, Result)
        ' The stored booking is still the person's only one.
        Assert.Equal(1L, CLng(Sql("SELECT count(*) FROM tblPERSON_TIME_OF_ATTENDANCE_INDIRECT_TASKS WHERE Person = @p0", Person)))
    End Sub

    <Fact>
    Public Sub DeletedEntriesAreGone()
        Dim Person As Guid = NewPerson()
        Dim Worked As Date = Day(10)
        Dim OnLine As Guid = Allocation(Person, NewLine(), Worked.AddHours(8), Worked.AddHours(12))
        Dim OnSite As Guid = Clocking(Person, NewSite(), Worked.AddHours(7), Worked.AddHours(17))
        Dim OnTask As Guid = TaskTime(Person, NewTask(), Worked.AddHours(13), Worked.AddHours(14))

        ' As the screen's Delete does for the selected row in each mode.
        Call New DalviTra.Production_Line_Person_Allocations(OnLine).Delete()
        Call New DalviTra.Time_of_Attendance_Clocking(OnSite).Delete()
        Call New DalviTra.Person_Time_Of_Attendance_Indirect_Tasks(OnTask).Delete()

        Assert.Equal({0L, 0L, 0L}, {Count("tblPRODUCTION_LINE_PERSON_ALLOCATIONS", OnLine), Count("tblPERSON_TIME_OF_ATTENDANCE_SITE", OnSite),
                                    Count("tblPERSON_TIME_OF_ATTENDANCE_INDIRECT_TASKS", OnTask)})
    End Sub

    <Fact>
    Public Sub BulkEditMovesTheDaysClockingsTrimsTasksAndCostsTheDay()
        Dim Person As Guid = NewPerson()
        Dim Worked As Date = Day(11)
        OvertimeByDay(Worked)
        Dim OnSite As Guid = Clocking(Person, NewSite(), Worked.AddHours(7), Worked.AddHours(17))
        ' The task starts at 06:30, before the new 08:00 start, so the bulk edit must trim it.
        Dim OnTask As Guid = TaskTime(Person, NewTask(), Worked.AddHours(6.5), Worked.AddHours(9))
        ' The allocation starts at 09:00, inside the new 08:00–16:00 times, so it is left as it
        ' is.
        Dim OnLine As Guid = Allocation(Person, NewLine(), Worked.AddHours(9), Worked.AddHours(12))
        Dim Listed As Integer
        Dim Defaults As New List(Of Date)
        Dim Dialogs As New AllocationDialogs()
        BulkEdit(Dialogs, Worked, Person,
            Sub(Window)
                ' Only site clockings are listed, so the day's single clocking gives one row.
                Listed = Grid(Window).Rows.Count
                Defaults.AddRange({Find(Of DateTimePicker)(Window, "dtpStartTime").Value, Find(Of DateTimePicker)(Window, "dtpEndTime").Value})
                TickAll(Window)
                ' Ticking chkStartTime and chkEndTime applies the default 08:00 and 16:00 to every
                ' ticked row.
                Find(Of CheckBox)(Window, "chkStartTime").Checked = True
                Find(Of CheckBox)(Window, "chkEndTime").Checked = True
                Find(Of CheckBox)(Window, "chkLunchMinutes").Checked = True
                Find(Of NumericUpDown)(Window, "numLunchMinutes").Value = 30
                ModalDialogs.Press(Window, "cmdSave")
                ' Save shows its confirmation and leaves the form open, so the test closes it.
                Window.Close()
            End Sub)
        OvertimeByDay(Worked, Costed:=True)

        Assert.Equal(1, Listed)
        Assert.Equal({Worked.AddHours(8), Worked.AddHours(16)}, Defaults)
        ' Save's only message is the saved notice, with the resource names as they stand.
        Assert.Equal({Text("Records_Saved_Vaption") & " | " & Text("Changes_Saved")}, Dialogs.Dialogs)
        Dim Moved As New DalviTra.Time_of_Attendance_Clocking(OnSite)
        ' The clocking moves from 07:00–17:00 to 08:00–16:00.
        Assert.Equal({Worked.AddHours(8), Worked.AddHours(16)}, {Moved.Clocked_In, Moved.Clocked_Out})
        Assert.Equal(30, Moved.LunchMinutes)
        Dim Trimmed As New DalviTra.Person_Time_Of_Attendance_Indirect_Tasks(OnTask)
        Assert.Equal(Worked.AddHours(8), Trimmed.ClockedIn)
        ' Trimmed to start at 08:00 and still ending at 09:00, the task runs 60 minutes.
        Assert.Equal(60, Trimmed.TotalMinutes)
        Assert.Equal(Worked.AddHours(9), New DalviTra.Production_Line_Person_Allocations(OnLine).StartDate)
        ' 8 hours less 30 minutes' lunch, all within the 8 normal hours, at 12.00 an hour.
        Assert.Equal(450, CInt(Sql("SELECT NormalMinutes FROM tblCOSTINGS_LABOUR_PAY WHERE Person = @p0 AND WorkedDate = @p1", Person, Worked)))
        ' 450 normal minutes at 12 an hour give 7.5 × 12 = 90.
        Assert.Equal(90D, CDec(Sql("SELECT GrossPay FROM tblCOSTINGS_LABOUR_PAY WHERE Person = @p0 AND WorkedDate = @p1", Person, Worked)))
    End Sub

    <Fact>
    Public Sub BulkEditDeletesAClosedClockingButNotAnOpenOne()
        Dim Person As Guid = NewPerson(), Site As Guid = NewSite()
        Dim Worked As Date = Day(12)
        ' A clocking from 07:00 to 10:00 can be deleted; the open one from 11:00 cannot.
        Dim Closed As Guid = Clocking(Person, Site, Worked.AddHours(7), Worked.AddHours(10))
        Dim Open As Guid = Clocking(Person, Site, Worked.AddHours(11), Nothing)
        Dim Ticked As New List(Of Boolean)
        Dim Dialogs As New AllocationDialogs()
        ' Answers are used in order as message boxes appear: the first, the refusal for the open
        ' row, is just closed.
        Dialogs.Answers.Enqueue(Sub(Refusal) Refusal.Close())
        ' The second, the delete confirmation, is answered Yes by its button text.
        Dialogs.Answers.Enqueue(Sub(Question) AllocationDialogs.Press(Question, "Yes"))
        BulkEdit(Dialogs, Worked, Person,
            Sub(Window)
                Dim Rows As DataGridView = Grid(Window)
                ' Finds a row's index by its ID cell, since the grid's order is not fixed by the
                ' test.
                Dim RowOf = Function(ID As Guid) Rows.Rows.Cast(Of DataGridViewRow).Single(Function(Row) CType(Row.Cells("ID").Value, Guid) = ID).Index
                ' Deleting the open row first gives the refusal before the confirmation, matching
                ' the order of the queued answers.
                AllocationDialogs.ClickCell(Window, Rows, "Delete", RowOf(Open))
                AllocationDialogs.ClickCell(Window, Rows, "Delete", RowOf(Closed))
                ' Read after the delete: only the open clocking remains, and its Edit cell must be
                ' ticked.
                Ticked.AddRange(Rows.Rows.Cast(Of DataGridViewRow).Select(Function(Row) CBool(Row.Cells("Edit").Value)))
                ' Lunch minutes give Save a detail to change, so it saves and shows its notice
                ' rather than refusing.
                Find(Of CheckBox)(Window, "chkLunchMinutes").Checked = True
                ModalDialogs.Press(Window, "cmdSave")
                Window.Close()
            End Sub)

        Assert.Equal(3, Dialogs.Dialogs.Count)
        ' The refusal has an empty caption, hence the leading " | ".
        Assert.Equal(" | " & Text("CantDeleteOpenClockings"), Dialogs.Dialogs(0))
        Assert.Equal(Text("DeleteRowConfirm") & " | " & Text("DeleteEmployeeBulkEditRecord"), Dialogs.Dialogs(1))
        Assert.Equal(Text("Records_Saved_Vaption") & " | " & Text("Changes_Saved"), Dialogs.Dialogs(2))
        ' One remaining row, ticked for editing.
        Assert.Equal({True}, Ticked)
        Assert.Equal(0L, Count("tblPERSON_TIME_OF_ATTENDANCE_SITE", Closed))
        ' The open clocking survives with its clock-out still NULL.
        Assert.IsType(Of DBNull)(Sql("SELECT Clocked_Out FROM tblPERSON_TIME_OF_ATTENDANCE_SITE WHERE ID = @p0", Open))
    End Sub

    <Fact>
    Public Sub BulkEditSavesNothingWithoutADetailOrARowTicked()
        Dim Person As Guid = NewPerson()
        Dim Worked As Date = Day(13)
        Dim OnSite As Guid = Clocking(Person, NewSite(), Worked.AddHours(7), Worked.AddHours(17))
        Dim Dialogs As New AllocationDialogs()
        BulkEdit(Dialogs, Worked, Person,
            Sub(Window)
                ' Rows ticked but no detail checked: the first Save must refuse with
                ' NoDetailsWillBeModified.
                TickAll(Window)
                ModalDialogs.Press(Window, "cmdSave")
                ' A detail checked but no rows ticked: the second Save must refuse with
                ' NoRowsSelected.
                TickAll(Window, False)
                Find(Of CheckBox)(Window, "chkStartTime").Checked = True
                ModalDialogs.Press(Window, "cmdSave")
                Window.Close()
            End Sub)

        Assert.Equal({Text("NoDetailsWillBeModified_Caption") & " | " & Text("NoDetailsWillBeModified"),
                      Text("NoRowsSelected_Caption") & " | " & Text("NoRowsSelected")}, Dialogs.Dialogs)
        ' Neither save changed the clocking's 07:00 start.
        Assert.Equal(Worked.AddHours(7), New DalviTra.Time_of_Attendance_Clocking(OnSite).Clocked_In)
    End Sub

    <Fact>
    Public Sub BulkEditShowsTheConflictsAndSavesNothing()
        Dim Person As Guid = NewPerson(), Site As Guid = NewSite()
        Dim Worked As Date = Day(14)
        ' Two clockings, 07:00–12:00 and 13:00–17:00, with an allocation from 06:00 to 07:30
        ' before the morning one ends.
        Dim Morning As Guid = Clocking(Person, Site, Worked.AddHours(7), Worked.AddHours(12))
        Clocking(Person, Site, Worked.AddHours(13), Worked.AddHours(17))
        Dim Line As Guid = NewLine()
        Allocation(Person, Line, Worked.AddHours(6), Worked.AddHours(7.5))
        Dim LineName As String = CStr(Sql("SELECT Name FROM tblPRODUCTION_LINE WHERE ID = @p0", Line))
        Dim PersonName As String = CStr(Sql("SELECT FirstName || ' ' || Surname FROM tblPEOPLE WHERE ID = @p0", Person))
        Dim Conflicts As New List(Of String)
        Dim Dialogs As New AllocationDialogs()
        ' The first queued answer handles the conflict window: it reads its dgErrors table,
        ' collecting each row's person and task, then closes it.
        Dialogs.Answers.Enqueue(Sub(Errors)
                                    For Each Row As DataRow In DirectCast(Find(Of DataGridView)(Errors, "dgErrors").DataSource, DataTable).Rows
                                        Conflicts.Add(Row("Person").ToString & " | " & Row("Task").ToString)
                                    Next
                                    Errors.Close()
                                End Sub)
        BulkEdit(Dialogs, Worked, Person,
            Sub(Window)
                ' Moving both ticked clockings to start at 08:00 makes the afternoon one (now
                ' 08:00–17:00) overlap the morning one, and leaves the 06:00 allocation starting
                ' before any clocking.
                TickAll(Window)
                Find(Of CheckBox)(Window, "chkStartTime").Checked = True
                ModalDialogs.Press(Window, "cmdSave")
                Window.Close()
            End Sub)

        ' Only the conflict window appears; no saved notice follows.
        Assert.Single(Dialogs.Dialogs)
        Assert.Contains(Text("ConflictsChangingData"), Dialogs.Dialogs(0))
        ' One conflict is reported as Duplicate_Record and one by the line's name, both under the
        ' person's full name.
        Assert.Equal({PersonName & " | " & Text("Duplicate_Record"), PersonName & " | " & LineName}, Conflicts)
        Assert.Equal(Worked.AddHours(7), New DalviTra.Time_of_Attendance_Clocking(Morning).Clocked_In)
        ' Nothing is saved: the morning clocking keeps 07:00 and the allocation keeps 06:00.
        Assert.Equal(Worked.AddHours(6), CDate(Sql("SELECT StartDate FROM tblPRODUCTION_LINE_PERSON_ALLOCATIONS WHERE Person = @p0", Person)))
    End Sub

    <Fact>
    Public Sub BulkEditReportsAnOpenLineAllocationStartingAfterTheNewEnd()
        Dim Person As Guid = NewPerson()
        Dim Worked As Date = Day(15)
        ' The clocking runs 07:00–17:00, and the open allocation starts at 16:30.
        Dim OnSite As Guid = Clocking(Person, NewSite(), Worked.AddHours(7), Worked.AddHours(17))
        Dim Line As Guid = NewLine()
        Allocation(Person, Line, Worked.AddHours(16.5), Nothing)
        Dim Conflicts As New List(Of String)
        Dim Dialogs As New AllocationDialogs()
        Dialogs.Answers.Enqueue(Sub(Errors)
                                    For Each Row As DataRow In DirectCast(Find(Of DataGridView)(Errors, "dgErrors").DataSource, DataTable).Rows
                                        Conflicts.Add(Row("Task").ToString)
                                    Next
                                    Errors.Close()
                                End Sub)
        BulkEdit(Dialogs, Worked, Person,
            Sub(Window)
                TickAll(Window)
                ' Moving the end to the default 16:00 would leave the allocation starting after
                ' the clocking ends.
                Find(Of CheckBox)(Window, "chkEndTime").Checked = True
                ModalDialogs.Press(Window, "cmdSave")
                Window.Close()
            End Sub)

        ' The single conflict row names the allocation's line.
        Assert.Equal({CStr(Sql("SELECT Name FROM tblPRODUCTION_LINE WHERE ID = @p0", Line))}, Conflicts)
        ' The refused change leaves the 17:00 clock-out in place.
        Assert.Equal(Worked.AddHours(17), New DalviTra.Time_of_Attendance_Clocking(OnSite).Clocked_Out)
    End Sub

    <Fact>
    Public Sub LabourRecalculationPaysTheChangedDay()
        Dim Person As Guid = NewPerson()
        Dim Worked As Date = Day(15)
        OvertimeByDay(Worked)
        ' The 08:00–12:00 allocation falls within the 07:00–16:00 clocking, whose 9 hours are
        ' costed below.
        Allocation(Person, NewLine(), Worked.AddHours(8), Worked.AddHours(12))
        Clocking(Person, NewSite(), Worked.AddHours(7), Worked.AddHours(16))

        ' As the screen does on closing for each changed day up to today.
        Call New DalviTra.Labour(Admin()).RunCalculations(Worked, Worked.AddDays(1).AddSeconds(-1), Admin(), True)
        OvertimeByDay(Worked, Costed:=True)

        ' 9 hours on site: 8 normal hours at 12.00 and 1 overtime hour at 18.00.
        Assert.Equal(480, CInt(Sql("SELECT NormalMinutes FROM tblCOSTINGS_LABOUR_PAY WHERE Person = @p0 AND WorkedDate = @p1", Person, Worked)))
        Assert.Equal(60, CInt(Sql("SELECT OvertimeMinutes FROM tblCOSTINGS_LABOUR_PAY WHERE Person = @p0 AND WorkedDate = @p1", Person, Worked)))
        ' 8 hours at 12 plus 1 hour at 18 gives 96 + 18 = 114.
        Assert.Equal(114D, CDec(Sql("SELECT GrossPay FROM tblCOSTINGS_LABOUR_PAY WHERE Person = @p0 AND WorkedDate = @p1", Person, Worked)))
    End Sub
End Class

''' <summary>The shared driver (ActionDialogs), with the form shown as Show shows it (as a dialog or under a loop of its own).</summary>
Friend Class AllocationDialogs
    Inherits ActionDialogs

    ''' <summary>
    ''' Always passes Modal:=True to the ActionDialogs Run, so Show is expected to block until the
    ''' form closes.
    ''' </summary>
    Public Overloads Sub Run(Open As Func(Of Form), Show As Action(Of Form), Drive As Action(Of Form))
        Run(Open, Show, Drive, Modal:=True)
    End Sub

    ''' <summary>Clicks a button of a dialog (a MessageBox's Yes, say) by its text.</summary>
    Public Shared Sub Press(Window As Form, Caption As String)
        ' Ampersands are stripped before comparing, so "&Yes" matches "Yes"; First throws when no
        ' button has that text.
        AllControls(Window).OfType(Of Button).First(Function(B) B.Text.Replace("&", "") = Caption).PerformClick()
    End Sub

    ''' <summary>Clicks a cell of a grid as a user does: the grid raises CellClick for it.</summary>
    Public Shared Sub ClickCell(Window As Form, Grid As DataGridView, Column As String, Row As Integer)
        ' OnCellClick is protected on DataGridView, so reflection is the way to raise CellClick
        ' and run the form's own handler.
        Dim Raise As Reflection.MethodInfo = GetType(DataGridView).GetMethod("OnCellClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        ' The column is found by name and converted to its index for the event arguments.
        Raise.Invoke(Grid, {New DataGridViewCellEventArgs(Grid.Columns(Column).Index, Row)})
    End Sub

    Private Shared Iterator Function AllControls(Parent As Control) As IEnumerable(Of Control)
        ' Depth-first: each control is yielded before its children, covering controls nested in
        ' panels and group boxes.
        For Each Child As Control In Parent.Controls
            Yield Child
            For Each Inner In AllControls(Child)
                Yield Inner
            Next
        Next
    End Function
End Class
