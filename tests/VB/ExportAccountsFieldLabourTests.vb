' Drives the field-labour review, entry-details and cost-export screens end to end, checking what
' they show, the messages they raise and the rows they leave in the database. Each test creates
' its own partner GUID, writes it into the FieldLabourPartner setting in the constructor and
' restores the seeded value in Dispose, so rows inserted by one test are not listed by another.
' Helpers insert jobs, entries, costs, people and gangs with parameterised SQL and read results
' back through ExecuteScalar. Screens are opened through ScreenDialogs: drivers keyed by window
' name act on each window, and the message boxes it records are compared against resource captions
' and bodies.
Imports System.Data.SqlClient
Imports System.IO
Imports Export_Accounts

''' <summary>
''' Jobs of 008_ExportAccounts, through its screens as the start opens them: the review of
''' a week's field labour (frmFieldLabour_Labour, its entry details frmFieldLabour_Labour_Detail)
''' and the labour cost list, export and report (frmFieldLabour_Export). Both read the field-labour
''' database that the setting FieldLabourConnection names: its stand-in "&lt;database&gt;_fieldlabour",
''' where the jobs the field app collects are entered here directly; processing also asks the
''' field-labour web service (its stand-in stubs/FieldLabourService) for the partner's workers. Each test is a partner of its
''' own (the setting FieldLabourPartner, the seed's again afterwards), so it sees only its own rows.
''' </summary>
Public Class ExportAccountsFieldLabourTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance of the class for every test, so each test gets a fresh GUID here
    ''' and the constructor and Dispose run once around it.
    ''' </summary>
    Private ReadOnly Partner As Guid = Guid.NewGuid()
    ''' <summary>The partner the seed names (Database/seed.sql), read before the test's own is set.</summary>
    Private ReadOnly SeededPartner As String
    ''' <summary>The Monday of last week: a week that is over, so its entries may be changed.</summary>
    Private ReadOnly Monday As Date = Today.AddDays(-((Today.DayOfWeek + 6) Mod 7) - 7)

    ''' <summary>
    ''' The seeded partner must be read before the test's own is written; reversing these two steps
    ''' would make Dispose restore the test's partner instead of the seed's.
    ''' </summary>
    Public Sub New()
        TestDatabase.Connect()
        SeededPartner = DalviTra.Settings.Setting("FieldLabourPartner", False)
        DalviTra.Settings.Setting("FieldLabourPartner", Partner.ToString(), False)
    End Sub

    ''' <summary>
    ''' Puts the seed's partner back so later tests, and the seeded-partner listing test, find the
    ''' setting as the seed left it.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        DalviTra.Settings.Setting("FieldLabourPartner", SeededPartner, False)
    End Sub

    Private Shared Function Admin() As DalviTra.User
        Return New DalviTra.User(TestDatabase.AdminUsername)
    End Function

    ''' <summary>
    ''' Eight upper-case hex characters from a new GUID. They give crop, task, gang and file names
    ''' that do not collide between tests or between runs.
    ''' </summary>
    Private Shared Function Unique() As String
        Return Guid.NewGuid.ToString("N").Substring(0, 8).ToUpper
    End Function

    ''' <summary>
    ''' Reads a string by key from the Export_Accounts.Strings resources embedded in the screens'
    ''' assembly, so expected messages follow the program's own wording.
    ''' </summary>
    Private Shared Function Text(Name As String) As String
        Return New Resources.ResourceManager("Export_Accounts.Strings", GetType(frmMenu).Assembly).GetString(Name)
    End Function

    ''' <summary>
    ''' Builds the "caption | body" text that the recorded dialogs are compared against, from the
    ''' resource keys Name_Caption and Name_Body.
    ''' </summary>
    Private Shared Function Message(Name As String) As String
        Return Text(Name & "_Caption") & " | " & Text(Name & "_Body")
    End Function

    ''' <summary>Runs SQL (values as @p0, @p1, ...) against the program's database or the field-labour one.</summary>
    Private Shared Function Sql(Connection As String, Statement As String, ParamArray Values() As Object) As Object
        ' Each call opens and disposes its own connection. Values are bound positionally as @p0,
        ' @p1, and so on. ExecuteScalar returns the first column of the first row, or Nothing when
        ' no row comes back, which the existence checks below rely on.
        Using Db As New SqlConnection(Connection)
            Using Command As New SqlCommand(Statement, Db)
                For i As Integer = 0 To Values.Length - 1
                    Command.Parameters.AddWithValue("@p" & i, Values(i))
                Next
                Db.Open()
                Return Command.ExecuteScalar()
            End Using
        End Using
    End Function

    Private Shared Function Labour(Statement As String, ParamArray Values() As Object) As Object
        ' Sends the statement to the field-labour database named by the connection string the
        ' screens themselves use.
        Return Sql(DalviTra.Field_Labour_Header.Connection_String(), Statement, Values)
    End Function

    Private Function NewPerson(First As String, External As Object, Optional Gang As Object = Nothing) As Guid
        ' A Nothing external number or gang is stored as NULL through DBNull. The surname is fixed
        ' as "Field", so the screens list each worker as "<first name> Field".
        Return CType(Labour("INSERT INTO People (Partner, ExternalNumber, FirstName, Surname, Gang) VALUES (@p0, @p1, @p2, 'Field', @p3) RETURNING ID",
                            Partner, If(External, DBNull.Value), First, If(Gang, DBNull.Value)), Guid)
    End Function

    ''' <summary>A job of a new crop and task on the day given, started 07:00 and stopped 17:00.</summary>
    Private Class Job
        ''' <summary>
        ''' ID is the job row; Crop and Task are the rows made for it alone, which lets Costs count
        ''' this job's cost rows by task.
        ''' </summary>
        Public ReadOnly ID, Crop, Task As Guid
        ''' <summary>
        ''' Unique names let grid columns and spreadsheet cells be matched to this job and no other
        ''' test's.
        ''' </summary>
        Public ReadOnly CropName As String = "Crop " & Unique(), TaskName As String = "Task " & Unique()
        Public ReadOnly Day As Date

        Public Sub New(Owner As ExportAccountsFieldLabourTests, Day As Date)
            Me.Day = Day
            ' The crop and task are inserted first because the job row refers to both IDs. The job
            ' then runs from 07:00 to 17:00 on Day and is marked as last changed by the admin
            ' user.
            Crop = CType(Labour("INSERT INTO Crops (Partner, Name) VALUES (@p0, @p1) RETURNING ID", Owner.Partner, CropName), Guid)
            Task = CType(Labour("INSERT INTO Tasks (Partner, Name) VALUES (@p0, @p1) RETURNING ID", Owner.Partner, TaskName), Guid)
            ID = CType(Labour("INSERT INTO Jobs (Partner, Crop, Task, Job_Date, Time_Started, Time_Stopped, LastModifiedBy) " &
                              "VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6) RETURNING ID",
                              Owner.Partner, Crop, Task, Day, Day.AddHours(7), Day.AddHours(17), Admin().ID), Guid)
        End Sub

        ''' <summary>A worker's time on the job: 07:00 to 16:30 with a 30 minute break.</summary>
        Public Function Entry(Person As Guid, Optional Exported As Boolean = False) As Guid
            ' INSERT ... SELECT copies the partner from the job row, so the entry belongs to the
            ' same partner as its job. Worked minutes: 07:00 to 16:30 is 570, less the 30 minute
            ' break, giving 540.
            Return CType(Labour("INSERT INTO Job_Details (Job, Partner, Person, TimeOn, TimeOff, BreakTime_Minutes, Exported) " &
                                "SELECT ID, Partner, @p1, @p2, @p3, 30, @p4 FROM Jobs WHERE ID = @p0 RETURNING ID",
                                ID, Person, Day.AddHours(7), Day.AddHours(16.5), Exported), Guid)
        End Function

        ''' <summary>A processed cost of the worker on this job: 540 minutes at 12.00 an hour.</summary>
        Public Sub Cost(Person As Guid, Name As String)
            ' The date, times, task and crop are copied from the job. The figures are fixed: 540
            ' minutes at 12 an hour is 9 × 12 = 108, stored as both the normal and the total
            ' amount. The external code is 'X1' whatever the worker's own number is.
            Labour("INSERT INTO Job_Costs (Partner, Person, Person_FullName, Person_External_Code, Job_Date, TimeOn, TimeOff, BreakTime_Minutes, Task, Task_Name, " &
                   "Crop, Crop_Name, Minutes_Normal_Time, Minutes_Total, Pay_Rate_Normal, Pay_Amount_Normal, Pay_Amount_Total) " &
                   "SELECT j.Partner, @p1, @p2, 'X1', j.Job_Date, j.Time_Started, j.Time_Stopped, 30, j.Task, @p3, j.Crop, @p4, 540, 540, 12, 108, 108 FROM Jobs j WHERE j.ID = @p0",
                   ID, Person, Name, TaskName, CropName)
        End Sub

        Public ReadOnly Property Costs As Integer
            Get
                ' The task is unique to this job, so the count covers only this job's cost rows
                ' across all workers.
                Return CInt(Labour("SELECT count(*)::integer FROM Job_Costs WHERE Task = @p0", Task))
            End Get
        End Property
    End Class

    Private Shared Function Find(Of T As Control)(Window As Form, Name As String) As T
        ' Searches the whole control tree by name. Single throws when no control or more than one
        ' control has that name, so a renamed control fails the test here rather than later.
        Return DirectCast(Window.Controls.Find(Name, True).Single(), T)
    End Function

    Private Shared Function Column(Window As Form, ColumnName As String) As List(Of String)
        ' Reads one named column of every grid row. Convert.ToString turns Nothing and DBNull into
        ' an empty string instead of throwing.
        Return Find(Of DataGridView)(Window, "dgLabour").Rows.Cast(Of DataGridViewRow).Select(Function(Row) Convert.ToString(Row.Cells(ColumnName).Value)).ToList()
    End Function

    ''' <summary>Makes the grid row of the time entry given the current one, at the column named.</summary>
    Private Shared Function SelectEntry(Window As Form, Entry As Guid, ColumnName As String) As DataGridViewCell
        Dim Grid As DataGridView = Find(Of DataGridView)(Window, "dgLabour")
        ' Finds the row whose Detail_ID cell holds the entry's ID; First throws if the entry is
        ' not listed. Setting CurrentCell makes that row the one the screen's buttons act on.
        Grid.CurrentCell = Grid.Rows.Cast(Of DataGridViewRow).First(Function(Row) Row.Cells("Detail_ID").Value.Equals(Entry)).Cells(ColumnName)
        Return Grid.CurrentCell
    End Function

    ''' <summary>A click on the row's Delete button.</summary>
    Private Shared Sub PressDelete(Window As Form, Entry As Guid)
        Dim Cell As DataGridViewCell = SelectEntry(Window, Entry, "Delete")
        ' OnCellClick is protected, so it is invoked through reflection. It raises the grid's
        ' CellClick event with this cell's column and row, which is what a mouse click on the
        ' Delete button cell does.
        GetType(DataGridView).GetMethod("OnCellClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic) _
            .Invoke(Cell.DataGridView, {New DataGridViewCellEventArgs(Cell.ColumnIndex, Cell.RowIndex)})
    End Sub

    ''' <summary>
    ''' A field-labour screen opened as the start opens it (Show) for User, driven by Drive, then
    ''' closed; tells whether it stayed open.
    ''' </summary>
    Private Shared Function Open(Of T As Form)(Dialogs As ScreenDialogs, Create As Func(Of T), Drive As Action(Of Form), Optional User As DalviTra.User = Nothing) As Boolean
        Dim Opened As Boolean
        ' The first lambda creates the form. The second runs Drive and then closes the window,
        ' which ends the message loop started below. The third shows the window.
        Dialogs.Run(Create,
                    Sub(Window)
                        Drive(Window)
                        If Not Window.IsDisposed Then Window.Close()
                    End Sub,
                    Sub(Window)
                        ' Show is called late-bound because the overload used takes the user to
                        ' check; the admin user is used unless another is given.
                        CallByName(Window, "Show", CallType.Method, If(User, Admin()))
                        ' A screen that refuses the user is closed or hidden by the time Show
                        ' returns. In that case no message loop is run and Open reports False.
                        Opened = Not Window.IsDisposed AndAlso Window.Visible
                        ' Application.Run with an ApplicationContext pumps messages until this
                        ' window closes.
                        If Opened Then Application.Run(New ApplicationContext(Window))
                    End Sub)
        Return Opened
    End Function

    ''' <summary>The labour review, showing the week (or its first days) from Monday.</summary>
    Private Function OpenReview(Dialogs As ScreenDialogs, Drive As Action(Of Form), Optional Days As Integer = 6) As Boolean
        ' The From and To dates are set before Drive runs. With the default of 6 days the range
        ' covers Monday to Sunday of last week.
        Return Open(Dialogs, Function() New frmFieldLabour_Labour(),
                    Sub(Window)
                        Find(Of DateTimePicker)(Window, "dtpFromDate").Value = Monday
                        Find(Of DateTimePicker)(Window, "dtpDateTo").Value = Monday.AddDays(Days)
                        Drive(Window)
                    End Sub)
    End Function

    ''' <summary>The entry's details window driven by Drive, then closed if still open.</summary>
    Private Shared Sub OnDetails(Dialogs As ScreenDialogs, Drive As Action(Of Form))
        ' Keyed by the form's name, so the driver runs when the review's Edit button opens the
        ' details window. It closes the window only if saving or a refusal has not already done
        ' so.
        Dialogs.Drivers("frmFieldLabour_Labour_Detail") = Sub(Window)
                                                              Drive(Window)
                                                              If Not Window.IsDisposed AndAlso Window.Visible Then Window.Close()
                                                          End Sub
    End Sub

    Private Shared Function Entry(ID As Guid, Field As String) As Object
        ' Column names cannot be bound as parameters, so the field is joined into the statement.
        ' The result is Nothing once the entry row has been deleted.
        Return Labour("SELECT " & Field & " FROM Job_Details WHERE ID = @p0", ID)
    End Function

    ''' <summary>
    ''' Both screens, opened as the start opens them on the seed's partner (set back for this test),
    ''' list the rows the field-labour database's stand-in holds for it (Database/fieldlabour/seed.sql).
    ''' </summary>
    <Fact>
    Public Sub TheScreensListTheSeededPartnersLabourAndCosts()
        ' Overrides the partner the constructor set, so the screens list the seed's rows; Dispose
        ' restores it afterwards as usual.
        DalviTra.Settings.Setting("FieldLabourPartner", SeededPartner, False)
        Dim Listed, Costed As List(Of String)
        Dim Dialogs As New ScreenDialogs()
        ' True means the admin user passed the screen's check and the window stayed open while its
        ' grid was read.
        Assert.True(Open(Dialogs, Function() New frmFieldLabour_Labour(), Sub(Window) Listed = Column(Window, "Full Name")))
        Assert.True(Open(Dialogs, Function() New frmFieldLabour_Export(), Sub(Window) Costed = Column(Window, "Person_FullName")))

        Assert.Empty(Dialogs.Dialogs)
        Assert.Contains("Field Worker", Listed)
        Assert.Contains("Field Worker", Costed)
    End Sub

    ' ---- a week's field labour reviewed, changed, deleted and processed ----

    <Fact>
    Public Sub TheWeeksLabourIsListedAndOnlyAFullWeekCanBeProcessed()
        ' A job on Tuesday of last week, inside the range OpenReview sets.
        Dim J As New Job(Me, Monday.AddDays(1))
        J.Entry(NewPerson("Ann", "A1"))
        Dim Listed, Crops As List(Of String)
        Dim FullWeek, PartWeek As Boolean
        Dim Dialogs As New ScreenDialogs()

        Assert.True(OpenReview(Dialogs, Sub(Window)
                                            Listed = Column(Window, "Full Name")
                                            Crops = Column(Window, "Crop Name")
                                            FullWeek = Find(Of Button)(Window, "cmdProcess").Enabled
                                            ' Moving To back to Thursday leaves a part of a week,
                                            ' which is expected to disable Process.
                                            Find(Of DateTimePicker)(Window, "dtpDateTo").Value = Monday.AddDays(3)
                                            PartWeek = Find(Of Button)(Window, "cmdProcess").Enabled
                                        End Sub))

        Assert.Empty(Dialogs.Dialogs)
        ' Only one row is expected, because the test's partner is new and has only this entry.
        Assert.Equal({"Ann Field"}, Listed)
        Assert.Equal({J.CropName}, Crops)
        Assert.True(FullWeek)
        Assert.False(PartWeek)
    End Sub

    <Fact>
    Public Sub EditingAnEntrySavesItsNewTimesAndBreak()
        Dim J As New Job(Me, Monday.AddDays(2))
        Dim E As Guid = J.Entry(NewPerson("Ann", "A1"))
        Dim Shown As String = Nothing
        Dim Dialogs As New ScreenDialogs()
        ' Registered before the review opens, because the details window appears only while the
        ' review is being driven.
        OnDetails(Dialogs, Sub(Details)
                               Shown = Find(Of Label)(Details, "lblPerson").Text
                               ' New times of 08:00 to 15:00 with a 45 minute break, each
                               ' differing from the entry's 07:00 to 16:30 with 30.
                               Find(Of DateTimePicker)(Details, "dtpTimeOn").Value = J.Day.AddHours(8)
                               Find(Of DateTimePicker)(Details, "dtpTimeOff").Value = J.Day.AddHours(15)
                               Find(Of NumericUpDown)(Details, "numBreakTime").Value = 45
                               ModalDialogs.Press(Details, "cmdSave")
                           End Sub)

        OpenReview(Dialogs, Sub(Window)
                                SelectEntry(Window, E, "Full Name")
                                ModalDialogs.Press(Window, "cmdEdit")
                            End Sub)

        Assert.Empty(Dialogs.Dialogs)
        Assert.Equal("Ann Field", Shown)
        Assert.Equal(J.Day.AddHours(8), CDate(Entry(E, "TimeOn")))
        Assert.Equal(J.Day.AddHours(15), CDate(Entry(E, "TimeOff")))
        Assert.Equal(45, CInt(Entry(E, "BreakTime_Minutes")))
    End Sub

    <Fact>
    Public Sub AnEntryWithABreakOverAnHourKeepsItsWorkerBreakAndCostWhenSaved()
        Dim J As New Job(Me, Monday.AddDays(2))
        Dim Ann As Guid = NewPerson("Ann", "A1")
        Dim E As Guid = J.Entry(Ann)
        ' A 90 minute break is written straight to the row. Saving it unchanged must keep the
        ' worker, the 90 minutes and the cost row.
        Labour("UPDATE Job_Details SET BreakTime_Minutes = 90 WHERE ID = @p0", E)
        J.Cost(Ann, "Ann Field")
        Dim Dialogs As New ScreenDialogs()
        OnDetails(Dialogs, Sub(Details) ModalDialogs.Press(Details, "cmdSave"))

        OpenReview(Dialogs, Sub(Window)
                                SelectEntry(Window, E, "Full Name")
                                ModalDialogs.Press(Window, "cmdEdit")
                            End Sub)

        Assert.Empty(Dialogs.Dialogs)
        Assert.Equal(Ann, CType(Entry(E, "Person"), Guid))
        Assert.Equal(90, CInt(Entry(E, "BreakTime_Minutes")))
        Assert.Equal(1, J.Costs)
    End Sub

    <Fact>
    Public Sub ChangingTheWorkerMovesTheEntryAndDropsTheFormerWorkersCost()
        Dim J As New Job(Me, Monday.AddDays(2))
        Dim Ann As Guid = NewPerson("Ann", "A1"), Bob As Guid = NewPerson("Bob", "B1")
        Dim E As Guid = J.Entry(Ann)
        J.Cost(Ann, "Ann Field")
        Dim Dialogs As New ScreenDialogs()
        OnDetails(Dialogs, Sub(Details)
                               ' The worker box is changed only after the change-employee check
                               ' box is ticked.
                               Find(Of CheckBox)(Details, "chkChangeEmployee").Checked = True
                               Find(Of ComboBox)(Details, "cboEmployee").SelectedValue = Bob
                               ModalDialogs.Press(Details, "cmdSave")
                           End Sub)

        OpenReview(Dialogs, Sub(Window)
                                SelectEntry(Window, E, "Full Name")
                                ModalDialogs.Press(Window, "cmdEdit")
                            End Sub)

        Assert.Empty(Dialogs.Dialogs)
        Assert.Equal(Bob, CType(Entry(E, "Person"), Guid))
        ' After the worker is changed, no cost row remains for the job, so the former worker's
        ' cost is gone.
        Assert.Equal(0, J.Costs)
    End Sub

    <Fact>
    Public Sub TheDeleteButtonRemovesTheEntryAndItsCost()
        Dim J As New Job(Me, Monday.AddDays(3))
        Dim Ann As Guid = NewPerson("Ann", "A1")
        ' A second worker's entry on the same job shows that only the pressed row is removed.
        Dim E As Guid = J.Entry(Ann), Kept As Guid = J.Entry(NewPerson("Bob", "B1"))
        J.Cost(Ann, "Ann Field")
        Dim After As List(Of String)
        Dim Dialogs As New ScreenDialogs()

        OpenReview(Dialogs, Sub(Window)
                                PressDelete(Window, E)
                                After = Column(Window, "Full Name")
                            End Sub)

        Assert.Empty(Dialogs.Dialogs)
        Assert.Equal({"Bob Field"}, After)
        ' Nothing comes back because the row no longer exists.
        Assert.Null(Entry(E, "ID"))
        Assert.NotNull(Entry(Kept, "ID"))
        Assert.Equal(0, J.Costs)
    End Sub

    <Fact>
    Public Sub AClickOnTheDeleteHeaderDeletesNothing()
        Dim J As New Job(Me, Monday.AddDays(3))
        Dim E As Guid = J.Entry(NewPerson("Ann", "A1"))
        Dim Dialogs As New ScreenDialogs()

        OpenReview(Dialogs, Sub(Window)
                                Dim Cell As DataGridViewCell = SelectEntry(Window, E, "Delete")
                                ' The cell is selected only to get the Delete column's index. The
                                ' form's handler is then called directly with row index -1, the
                                ' header row, which must not delete anything.
                                Window.GetType.GetMethod("dgLabour_CellClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic) _
                                    .Invoke(Window, {Cell.DataGridView, New DataGridViewCellEventArgs(Cell.ColumnIndex, -1)})
                            End Sub)

        Assert.Empty(Dialogs.Dialogs)
        Assert.NotNull(Entry(E, "ID"))
    End Sub

    <Fact>
    Public Sub AnExportedEntryCanBeNeitherChangedNorDeleted()
        Dim J As New Job(Me, Monday.AddDays(1))
        Dim Ann As Guid = NewPerson("Ann", "A1")
        Dim E As Guid = J.Entry(Ann, Exported:=True)
        J.Cost(Ann, "Ann Field")
        Dim Dialogs As New ScreenDialogs()
        ' Records a marker if the details window opens at all, so any opening shows up in the
        ' comparison below.
        OnDetails(Dialogs, Sub(Details) Dialogs.Dialogs.Add("details opened"))

        OpenReview(Dialogs, Sub(Window)
                                SelectEntry(Window, E, "Full Name")
                                ModalDialogs.Press(Window, "cmdEdit")
                                PressDelete(Window, E)
                            End Sub)

        ' Order matters: the edit refusal comes first, then the delete refusal, matching the order
        ' the buttons are pressed.
        Assert.Equal({Message("Field_Labour_Detail_Exported"), Message("Field_Labour_Detail_Delete")}, Dialogs.Dialogs)
        Assert.NotNull(Entry(E, "ID"))
        Assert.Equal(1, J.Costs)
    End Sub

    <Fact>
    Public Sub TodaysLabourCannotBeChanged()
        ' A job dated today, inside the current week and not yet over.
        Dim J As New Job(Me, Today)
        Dim E As Guid = J.Entry(NewPerson("Ann", "A1"))
        Dim Dialogs As New ScreenDialogs()
        OnDetails(Dialogs, Sub(Details) Dialogs.Dialogs.Add("details opened"))

        ' As it opens, the review shows this week up to today.
        Open(Dialogs, Function() New frmFieldLabour_Labour(),
             Sub(Window)
                 SelectEntry(Window, E, "Full Name")
                 ModalDialogs.Press(Window, "cmdEdit")
             End Sub)

        Assert.Equal({Message("Field_Labour_Today_Edit")}, Dialogs.Dialogs)
    End Sub

    <Fact>
    Public Sub AStopTimeBeforeTheStartTimeIsNotSaved()
        ' Friday of last week.
        Dim J As New Job(Me, Monday.AddDays(4))
        Dim E As Guid = J.Entry(NewPerson("Ann", "A1"))
        Dim Dialogs As New ScreenDialogs()
        OnDetails(Dialogs, Sub(Details)
                               ' The stop time of 09:00 is set before the start time of 12:00,
                               ' which the details window must refuse.
                               Find(Of DateTimePicker)(Details, "dtpTimeOn").Value = J.Day.AddHours(12)
                               Find(Of DateTimePicker)(Details, "dtpTimeOff").Value = J.Day.AddHours(9)
                               ModalDialogs.Press(Details, "cmdSave")
                           End Sub)

        OpenReview(Dialogs, Sub(Window)
                                SelectEntry(Window, E, "Full Name")
                                ModalDialogs.Press(Window, "cmdEdit")
                            End Sub)

        Assert.Equal({Message("Field_Labour_StopTime_Before_StartTime")}, Dialogs.Dialogs)
        ' The stored times are still the ones Entry wrote, so nothing was saved.
        Assert.Equal(J.Day.AddHours(7), CDate(Entry(E, "TimeOn")))
        Assert.Equal(J.Day.AddHours(16.5), CDate(Entry(E, "TimeOff")))
    End Sub

    ''' <summary>
    ''' The field-labour web service that processing asks for the partner's people and pay rates: its
    ''' stand-in (stubs/FieldLabourService), started at the address the test's config gives 002
    ''' (appSettings FieldLabourServiceUri), which must be this machine.
    ''' </summary>
    Private Shared Sub StartFieldLabourService()
        ' Reads the service's base address and requires it to be the loopback address, so the
        ' script started below serves it.
        Dim Address As New Uri(Eldadex.Field.Labour.Common.Data.API.General.Connections.uriBase())
        Assert.Equal("127.0.0.1", Address.Host)
        Dim Root As New IO.DirectoryInfo(IO.Path.GetDirectoryName(GetType(ExportAccountsFieldLabourTests).Assembly.Location))
        ' Walks up from the test assembly's folder until it finds a folder holding the start
        ' script.
        While Root IsNot Nothing AndAlso Not IO.File.Exists(IO.Path.Combine(Root.FullName, "stubs/FieldLabourService/start"))
            Root = Root.Parent
        End While
        ' Runs the script under bash with the port from the address and waits for it to exit
        ' before the test goes on.
        Process.Start(New ProcessStartInfo("bash", $"{IO.Path.Combine(Root.FullName, "stubs/FieldLabourService/start")} {Address.Port}") With {.UseShellExecute = False}).WaitForExit()
    End Sub

    ''' <summary>
    ''' Mono's WinForms resumes every Await on the UI thread that first made its context (one shared
    ''' control), which an earlier test's window has ended; the screen's own thread takes them here.
    ''' </summary>
    Friend Class ScreenContext
        Inherits Threading.SynchronizationContext
        ''' <summary>
        ''' The window whose thread runs the posted callbacks.
        ''' </summary>
        Private ReadOnly Window As Form

        Public Sub New(Window As Form)
            Me.Window = Window
        End Sub

        ''' <summary>
        ''' BeginInvoke queues the callback on the window's own thread and returns at once, as Post
        ''' requires. Send is not overridden and keeps its base behaviour.
        ''' </summary>
        Public Overrides Sub Post(d As Threading.SendOrPostCallback, state As Object)
            Window.BeginInvoke(d, state)
        End Sub
    End Class

    ''' <summary>Ann pushed to the service as the people screen (019) pushes a field worker, at 12.00 an hour for 8 hours a week.</summary>
    Private Function SaveAnnToTheService(Ann As Guid) As Task
        ' The worker's ID and partner match the test's rows, so processing can find the worker.
        ' Save returns a Task, which callers await before pressing Process.
        Return New Eldadex.Field.Labour.Common.Data.API.Field_Person With {
            .ID = Ann, .Partner = Partner, .ExternalNumber = "A1", .FirstName = "Ann", .Surname = "Field", .Enabled = True,
            .HourlyPayRate = 12, .OvertimePayRate = 18, .HoursBeforeOvertime_Weekly = 8}.Save()
    End Function

    ''' <summary>PROCESS pressed on the review screen, waiting for its message.</summary>
    Private Sub PressProcess(Dialogs As ScreenDialogs)
        OpenReview(Dialogs, Sub(Window)
                                ' The context is set on the driving thread before Process is
                                ' pressed, so awaits inside the screen's handler resume through
                                ' this window.
                                Threading.SynchronizationContext.SetSynchronizationContext(New ScreenContext(Window))
                                ModalDialogs.Press(Window, "cmdProcess")
                                ' Pumps messages for up to 30 seconds until any dialog is
                                ' recorded. If none arrives, the drive ends anyway and the message
                                ' assertion fails.
                                Dim Until As Date = Now.AddSeconds(30)
                                While Dialogs.Dialogs.Count = 0 AndAlso Now < Until
                                    Application.DoEvents()
                                    Threading.Thread.Sleep(20)
                                End While
                            End Sub)
    End Sub

    <Fact>
    Public Async Function ProcessingAWeekCostsTheWorkersTheServiceKnowsAtTheirRates() As Task
        StartFieldLabourService()
        Dim J As New Job(Me, Monday.AddDays(1))
        Dim Ann As Guid = NewPerson("Ann", "A1"), Bob As Guid = NewPerson("Bob", "B1")
        Dim AnnsEntry As Guid = J.Entry(Ann), BobsEntry As Guid = J.Entry(Bob)
        ' Ann is pushed to the service as the people screen (019) pushes a field worker; Bob is not.
        Await SaveAnnToTheService(Ann)
        Dim Dialogs As New ScreenDialogs()

        PressProcess(Dialogs)

        Assert.Equal({Message("Field_Labour_Process_Saved")}, Dialogs.Dialogs)
        ' 07:00 to 16:30 less a 30 minute break: 540 minutes, of which 8 hours at 12.00 and 60 at 18.00.
        Assert.Equal(1, J.Costs)
        ' At 12 an hour, 480 minutes cost 8 × 12 = 96, and the 60 overtime minutes at 18 cost 18,
        ' giving the 114 total. Only the worker the service knows gets a cost row.
        Assert.Equal("Ann Field|A1|480|60|540|12|18|114", Labour(
            "SELECT concat_ws('|', Person_FullName, Person_External_Code, Minutes_Normal_Time, Minutes_Overtime, Minutes_Total, " &
            "Pay_Rate_Normal::float8, Pay_Rate_Overtime::float8, Pay_Amount_Total::float8) FROM Job_Costs WHERE Task = @p0 AND Person = @p1", J.Task, Ann))
        ' Both entries are marked processed, including Bob's, which has no cost.
        Assert.True(CBool(Entry(AnnsEntry, "Processed")))
        Assert.True(CBool(Entry(BobsEntry, "Processed")))
    End Function

    <Fact>
    Public Async Function ProcessingAWeekLeavesTheNextMondaysCostsAsTheyWere() As Task
        StartFieldLabourService()
        ' One job this Monday and another the following Monday. Only the second carries a cost
        ' row, written before processing runs.
        Dim J As New Job(Me, Monday), NextMonday As New Job(Me, Monday.AddDays(7))
        Dim Ann As Guid = NewPerson("Ann", "A1")
        J.Entry(Ann)
        NextMonday.Cost(Ann, "Ann Field")
        Await SaveAnnToTheService(Ann)
        Dim Dialogs As New ScreenDialogs()

        PressProcess(Dialogs)

        Assert.Equal({Message("Field_Labour_Process_Saved")}, Dialogs.Dialogs)
        ' The next week's stored 540 minutes of normal time are not taken into this week's 8 hours and made overtime.
        Assert.Equal("540|0", Labour("SELECT concat_ws('|', Minutes_Normal_Time, Minutes_Overtime) FROM Job_Costs WHERE Task = @p0", NextMonday.Task))
    End Function

    ' The refusal comes before processing asks the field-labour web service for anyone.
    <Fact>
    Public Sub AWeekIsNotProcessedWhileAWorkerHasNoExternalNumber()
        Dim J As New Job(Me, Monday.AddDays(1))
        J.Entry(NewPerson("Ann", "A1"))
        ' Bob's external number is NULL, which is expected to stop processing.
        Dim E As Guid = J.Entry(NewPerson("Bob", Nothing))
        Dim Dialogs As New ScreenDialogs()

        ' The service is not started for this test.
        OpenReview(Dialogs, Sub(Window) ModalDialogs.Press(Window, "cmdProcess"))

        Assert.Equal({Message("Field_Labour_External_Name_Code")}, Dialogs.Dialogs)
        ' No cost rows are written and the entry stays unprocessed.
        Assert.Equal(0, J.Costs)
        Assert.False(CBool(Entry(E, "Processed")))
    End Sub

    <Fact>
    Public Sub TheLabourScreensRefuseAUserWithoutAdminOrHR()
        ' This user's only role is Sales.
        Dim Sales As New DalviTra.User With {.Username = "Sales.Clerk", .Roles = New List(Of String) From {"Sales"}}
        Dim Review As New ScreenDialogs(), Export As New ScreenDialogs()

        ' The drive does nothing. False means the screen closed itself during Show.
        Assert.False(Open(Review, Function() New frmFieldLabour_Labour(), Sub(Window)
                                                                             End Sub, Sales))
        Assert.False(Open(Export, Function() New frmFieldLabour_Export(), Sub(Window)
                                                                             End Sub, Sales))

        Assert.Equal({Message("Security_Check")}, Review.Dialogs)
        Assert.Equal({Message("Security_Check")}, Export.Dialogs)
    End Sub

    ' ---- labour costs listed by gang, exported to Excel and reported ----

    ''' <summary>A gang: a labour supplier of the program's database.</summary>
    Private Shared Function NewGang(AccountingCode As String) As Guid
        ' Gangs live in the program's main database, not the field-labour one. The code, the
        ' name's suffix and the accounting code all come from the same string.
        Return CType(Sql(DalviTra.Database_Connection.ConnectionString,
                         "INSERT INTO tblSUPPLIER (Code, Name, Gang, Enabled, AccountingCode) VALUES (@p0, @p1, true, true, @p2) RETURNING ID",
                         AccountingCode, "Gang " & AccountingCode, AccountingCode), Guid)
    End Function

    ''' <summary>Last week's costs: Gail of a new gang on one job, Pat of the payroll on another.</summary>
    Private Class Costs
        ''' <summary>
        ''' Also the name of the worksheet the export is expected to write for this gang.
        ''' </summary>
        Public ReadOnly GangCode As String = "G" & Unique()
        Public ReadOnly Gang As Guid = NewGang(GangCode)
        Public ReadOnly InGang, OnPayroll As Job

        Public Sub New(Owner As ExportAccountsFieldLabourTests)
            ' Gail's job is on Tuesday and Pat's on Wednesday, both inside last week. Only Gail's
            ' worker row is given the gang.
            InGang = New Job(Owner, Owner.Monday.AddDays(1))
            InGang.Cost(Owner.NewPerson("Gail", "G1", Gang), "Gail Field")
            OnPayroll = New Job(Owner, Owner.Monday.AddDays(2))
            OnPayroll.Cost(Owner.NewPerson("Pat", "P1"), "Pat Field")
        End Sub
    End Class

    ''' <summary>The cost export showing last week.</summary>
    Private Sub OpenExport(Dialogs As ScreenDialogs, Drive As Action(Of Form))
        ' Sets last week from Monday to Sunday before Drive runs.
        Open(Dialogs, Function() New frmFieldLabour_Export(),
             Sub(Window)
                 Find(Of DateTimePicker)(Window, "dtpFromDate").Value = Monday
                 Find(Of DateTimePicker)(Window, "dtpToDate").Value = Monday.AddDays(6)
                 Drive(Window)
             End Sub)
    End Sub

    ''' <summary>
    ''' Mono's Save As window and message boxes carry no name: the Save As window is answered with
    ''' the path given (noting the name it offered); any other is recorded and closed.
    ''' </summary>
    Private Shared Sub SaveAs(Dialogs As ScreenDialogs, Path As String, Offered As List(Of String))
        ' The empty key is used because these dialogs carry no name. Message boxes are recorded as
        ' "title | text", reading the text from the private msgbox_text field when that field
        ' exists.
        Dialogs.Drivers("") = Sub(Dialog)
                                  If Dialog.Text <> "Save As" Then
                                      Dim Said = Dialog.GetType.GetField("msgbox_text", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
                                      Dialogs.Dialogs.Add(Dialog.Text & If(Said Is Nothing, "", " | " & CStr(Said.GetValue(Dialog))))
                                      Dialog.Close()
                                      Return
                                  End If
                                  ' The file name box is nested inside panels, so the window's
                                  ' control tree is flattened with a stack.
                                  Dim Controls As New List(Of Control), Pending As New Stack(Of Control)(Dialog.Controls.Cast(Of Control))
                                  While Pending.Count > 0
                                      Dim Current As Control = Pending.Pop()
                                      Controls.Add(Current)
                                      For Each Child As Control In Current.Controls
                                          Pending.Push(Child)
                                      Next
                                  End While
                                  ' The editable drop-down combo is taken as the file name box.
                                  ' Its offered text is kept for the name assertions.
                                  Dim Name As ComboBox = Controls.OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown)
                                  Offered.Add(Name.Text)
                                  Name.Text = Path
                                  ' The "&" mnemonic marker is stripped from button text before
                                  ' matching "Save".
                                  Controls.OfType(Of Button).First(Function(b) b.Text.Replace("&", "") = "Save").PerformClick()
                              End Sub
    End Sub

    <Fact>
    Public Sub TheCostsOfAllTheChosenGangOrThePayrollAreListed()
        Dim C As New Costs(Me)
        Dim All, OfGang, Payroll As List(Of String)
        Dim Dialogs As New ScreenDialogs()

        OpenExport(Dialogs, Sub(Window)
                                All = Column(Window, "Person_FullName")
                                ' Choosing the gang narrows the list to its workers; the payroll
                                ' check box then narrows it to workers with no gang.
                                Find(Of ComboBox)(Window, "cboGang").SelectedValue = C.Gang
                                OfGang = Column(Window, "Person_FullName")
                                Find(Of CheckBox)(Window, "chkNoGang").Checked = True
                                Payroll = Column(Window, "Person_FullName")
                            End Sub)

        Assert.Empty(Dialogs.Dialogs)
        ' Gail is listed before Pat, which matches the earlier job date.
        Assert.Equal({"Gail Field", "Pat Field"}, All)
        Assert.Equal({"Gail Field"}, OfGang)
        Assert.Equal({"Pat Field"}, Payroll)
    End Sub

    <Fact>
    Public Sub ExportWritesTheCropAndTaskCostsOfEachGangOnASheetOfItsAccountingCode()
        Dim C As New Costs(Me)
        Dim Book As String = Path.Combine(Path.GetTempPath(), "Labour " & Unique() & ".xlsx")
        Dim Offered As New List(Of String)
        Dim Dialogs As New ScreenDialogs()
        SaveAs(Dialogs, Book, Offered)

        OpenExport(Dialogs, Sub(Window) ModalDialogs.Press(Window, "cmdExportPOD"))

        ' A single recorded box, built from keys that do not follow the _Caption/_Body pattern
        ' that Message uses.
        Assert.Equal({Text("Exported") & " | " & Text("Export_Complete")}, Dialogs.Dialogs)
        ' The offered name puts both dates as two-digit day, two-digit month and four-digit year,
        ' separated by spaces.
        Assert.Equal({String.Format("Labour Report {0:dd MM yyyy} - {1:dd MM yyyy}", Monday, Monday.AddDays(6))}, Offered)
        Using Workbook As New ClosedXML.Excel.XLWorkbook(Book)
            ' Worksheet throws if no sheet has that name, so a missing gang sheet fails the test.
            Dim Sheet = Workbook.Worksheet(C.GangCode)
            Dim Cells As List(Of String) = Sheet.CellsUsed().Select(Function(Cell) Cell.GetString()).ToList()
            Assert.Contains(C.InGang.CropName, Cells)
            Assert.Contains(C.InGang.TaskName, Cells)
            ' 108 is Gail's total pay from Cost.
            Assert.Contains("108", Cells)
            ' The payroll's costs are in no gang's sheet.
            Assert.DoesNotContain(C.OnPayroll.TaskName, Cells)
        End Using
        ' Reached only if every assertion above passes; a failing run leaves the workbook in the
        ' temp folder.
        File.Delete(Book)
    End Sub

    <Fact>
    Public Sub ExportWithNoCostsInTheDatesSaysItFailed()
        ' No costs are created, and the test's new partner has no rows in last week.
        Dim Dialogs As New ScreenDialogs()

        OpenExport(Dialogs, Sub(Window) ModalDialogs.Press(Window, "cmdExportPOD"))

        Assert.Equal({Message("Export_Failed")}, Dialogs.Dialogs)
    End Sub

    <Fact>
    Public Sub PrintSavesThePayrollsLabourCostReportAsPdf()
        Dim C As New Costs(Me)
        Dim Pdf As String = Path.Combine(Path.GetTempPath(), "Field Labour " & Unique() & ".pdf")
        Dim Offered As New List(Of String)
        Dim Dialogs As New ScreenDialogs()
        SaveAs(Dialogs, Pdf, Offered)

        OpenExport(Dialogs, Sub(Window)
                                ' Only payroll costs are chosen, and auto-print is turned off
                                ' before Print is pressed.
                                Find(Of CheckBox)(Window, "chkNoGang").Checked = True
                                Find(Of CheckBox)(Window, "chkAutoPrint").Checked = False
                                ModalDialogs.Press(Window, "cmdPrint")
                            End Sub)

        Assert.Empty(Dialogs.Dialogs)
        ' Single throws unless exactly one Save As window was answered. The offered name carries a
        ' date and time.
        Assert.Matches("^Field Labour Report \d{4}-\d\d-\d\d \d\d-\d\d-\d\d\.pdf$", Assert.Single(Offered))
        ' The PDF is read as plain text and deleted before the checks, so it is removed even if
        ' they fail.
        Dim Written As String = File.ReadAllText(Pdf)
        File.Delete(Pdf)
        ' The written file names the no-gang report, its Gang_Name filter and the field-labour
        ' database.
        Assert.Contains("FieldLabour_NoGang.rpt", Written)
        Assert.Contains("Gang_Name = No Gang", Written)
        ' The report reads the field-labour database.
        Assert.Contains("_fieldlabour", Written)
        Assert.Contains("Pat Field", Written)
        Assert.DoesNotContain("Gail Field", Written)
    End Sub

End Class
