' Tests the indirect-tasks screen by seeding rows straight into tblLABOUR_INDIRECT_TASKS, opening
' the screen through IndirectTaskDialogs, driving its controls, and then checking both what the
' grid showed and what the table holds. IndirectTaskDialogs runs the screen on its own STA thread.
' It records every other window that opens and hands each one to the next queued answer, so a test
' can assert the exact sequence of detail forms and message boxes. Query and Stored read results
' back over a separate SqlConnection, independent of the screen's own data access. NewName makes
' each test's rows distinct from the rows of every other test.
Imports System.Data.SqlClient
Imports Indirect_Tasks

''' <summary>Jobs of 047_IndirectTasks, driven through frmIndirect_Tasks as the start opens it (Show(Owner, User)).</summary>
Public Class IndirectTasksTests

    ''' <summary>
    ''' xUnit builds a new instance of the class for each test, so the connection is set up before
    ''' every test.
    ''' </summary>
    Public Sub New()
        TestDatabase.Connect()
    End Sub

    ''' <summary>
    ''' Expected messages are read from the screen's own resource file by name, so the assertions
    ''' follow the resource text instead of holding a copy of it.
    ''' </summary>
    Private Shared Function Text(Name As String) As String
        Return New Resources.ResourceManager("Indirect_Tasks.Strings", GetType(frmIndirect_Tasks).Assembly).GetString(Name)
    End Function

    ''' <summary>
    ''' A new User is built from the admin username on each call. Tests compare its ID with the
    ''' LastModifiedBy column the screen writes.
    ''' </summary>
    Private Shared Function Admin() As DalviTra.User
        Return New DalviTra.User(TestDatabase.AdminUsername)
    End Function

    ''' <summary>A task name no other test uses.</summary>
    Private Shared Function NewName() As String
        ' Uses the first 10 hex digits of a new GUID, upper-cased, for example "Task 3F2A9C0B1D".
        ' NameOfAnotherTaskIsRefused relies on that upper case when it types a lower-cased copy.
        Return "Task " & Guid.NewGuid.ToString("N").Substring(0, 10).ToUpper
    End Function

    ''' <summary>Runs SQL through the stand-in; values are passed as @p0, @p1, ...</summary>
    Private Shared Function Query(Sql As String, ParamArray Values() As Object) As DataTable
        ' Each value is bound by position as @p0, @p1 and so on, so the SQL must name its
        ' parameters in that order. DataTable.Load drains the reader before the connection is
        ' disposed. An INSERT with RETURNING therefore comes back as a one-row table, and a
        ' statement with no result set comes back as an empty one.
        Using Link As New SqlConnection(DalviTra.Database_Connection.ConnectionString)
            Using Command As New SqlCommand(Sql, Link)
                For i As Integer = 0 To Values.Length - 1
                    Command.Parameters.AddWithValue("@p" & i, Values(i))
                Next
                Link.Open()
                Dim Table As New DataTable()
                Table.Load(Command.ExecuteReader())
                Return Table
            End Using
        End Using
    End Function

    ''' <summary>
    ''' Seeds a task without going through the screen and returns the new row's ID from cell (0, 0).
    ''' Enabled defaults to True, so only the OFF task in the list test is stored disabled.
    ''' </summary>
    Private Shared Function AddTask(Name As String, Code As String, Optional Enabled As Boolean = True) As Guid
        Return CType(Query("INSERT INTO tblLABOUR_INDIRECT_TASKS (Name, AccountingCode, Enabled, LastModifiedBy) VALUES (@p0, @p1, @p2, @p3) RETURNING ID",
                           Name, Code, Enabled, Admin().ID).Rows(0)(0), Guid)
    End Function

    ''' <summary>The stored tasks with this name.</summary>
    Private Shared Function Stored(Name As String) As DataTable
        ' Matches Name exactly. Tests call Single on the result to prove exactly one row was
        ' saved, or count zero rows to prove a rename left no row under the old name.
        Return Query("SELECT ID, AccountingCode, Enabled, IncludeInCostings, Export_Labour_ID, LastModifiedBy FROM tblLABOUR_INDIRECT_TASKS WHERE Name = @p0", Name)
    End Function

    Private Shared Function Find(Of T As Control)(Window As Form, Name As String) As T
        ' Searches all child containers and then calls Single, so the test fails at once if a
        ' control is missing or its name occurs twice.
        Return DirectCast(Window.Controls.Find(Name, True).Single(), T)
    End Function

    Private Shared Function Column(Tasks As Form, Name As String) As List(Of String)
        ' Reads one cell from every grid row, with the column looked up by name, for example
        ' "Accounting Code" with its space. Hidden rows are included, because the grid's whole
        ' Rows collection is read.
        Return Find(Of DataGridView)(Tasks, "dgvIndirectTasks").Rows.Cast(Of DataGridViewRow).Select(Function(Row) CStr(Row.Cells(Name).Value)).ToList()
    End Function

    ''' <summary>Finds a task by its name with the search box, so that it is the grid's current row.</summary>
    Private Shared Sub Search(Tasks As Form, Name As String)
        ' Callers read the grid right after this returns, so they rely on the search button
        ' refreshing the grid within its click.
        ModalDialogs.Type(Tasks, "txtSearch", Name)
        ModalDialogs.Press(Tasks, "cmdSearch")
    End Sub

    ''' <summary>Types name, accounting code and export ID into the details, then saves.</summary>
    Private Shared Sub Fill(Details As Form, Name As String, Code As String, ExportID As String)
        ' An empty export ID is typed like any other value. Save is pressed last, so the form's
        ' checks see all three fields at once.
        ModalDialogs.Type(Details, "txtName", Name)
        ModalDialogs.Type(Details, "txtAccountingCode", Code)
        ModalDialogs.Type(Details, "txtExport_Labour_ID", ExportID)
        ModalDialogs.Press(Details, "cmdSave")
    End Sub

    <Fact>
    Public Sub ListShowsEnabledTasksDisabledOnRequestAndSearches()
        ' Three tasks share one prefix: " A" and " B" are enabled and " OFF" is disabled. One
        ' search can then be shown to narrow the list to just " B".
        Dim Name As String = NewName()
        AddTask(Name & " A", Name & "-A")
        AddTask(Name & " B", Name & "-B")
        AddTask(Name & " OFF", Name & "-OFF", False)
        ' VB gives each variable in this declaration its own new list. The lists are filled on the
        ' UI thread inside Drive and read here only after Run has joined that thread.
        Dim Enabled, Disabled, Found, Codes As New List(Of String)
        ' Starts as True, so Assert.False(IDShown) can only pass if the drive really read the ID
        ' column as hidden.
        Dim IDShown As Boolean = True
        Dim Dialogs As New IndirectTaskDialogs()
        Dialogs.Run(Admin(), Sub(Tasks)
                                 Enabled.AddRange(Column(Tasks, "Name"))
                                 Codes.AddRange(Column(Tasks, "Accounting Code"))
                                 IDShown = Find(Of DataGridView)(Tasks, "dgvIndirectTasks").Columns("ID").Visible
                                 ' Setting Checked in code raises CheckedChanged. The test relies
                                 ' on that reloading the grid, because Disabled must then hold
                                 ' both the OFF task and the enabled ones.
                                 Find(Of CheckBox)(Tasks, "chkEnabled").Checked = False
                                 Disabled.AddRange(Column(Tasks, "Name"))
                                 ' The box is ticked again before searching, so the search runs
                                 ' over enabled tasks only.
                                 Find(Of CheckBox)(Tasks, "chkEnabled").Checked = True
                                 Search(Tasks, Name & " B")
                                 Found.AddRange(Column(Tasks, "Name"))
                                 Tasks.Close()
                             End Sub)

        ' No window other than the screen opened during the whole drive: no message box and no
        ' detail form.
        Assert.Empty(Dialogs.Dialogs)
        Assert.Contains(Name & " A", Enabled)
        Assert.Contains(Name & " B", Enabled)
        Assert.Contains(Name & "-A", Codes)
        Assert.DoesNotContain(Name & " OFF", Enabled)
        Assert.False(IDShown)
        Assert.Contains(Name & " OFF", Disabled)
        Assert.Contains(Name & " A", Disabled)
        Assert.Equal({Name & " B"}, Found)
    End Sub

    <Fact>
    Public Sub NewTaskIsSavedAndListed()
        Dim Name As String = NewName()
        Dim Listed As New List(Of String)
        Dim Dialogs As New IndirectTaskDialogs()
        ' The one queued answer goes to the first window that opens, which is the detail form
        ' opened by cmdNew. Its Save closes the form and lets the modal press return.
        Dialogs.Answers.Enqueue(Sub(Details) Fill(Details, Name, Name & "-AC", "EX1"))
        Dialogs.Run(Admin(), Sub(Tasks)
                                 ModalDialogs.Press(Tasks, "cmdNew")
                                 ' Read after the press returns, so the grid has been refreshed by
                                 ' the time the detail form closes.
                                 Listed.AddRange(Column(Tasks, "Name"))
                                 Tasks.Close()
                             End Sub)

        ' The detail form has no msgbox_text field, so it is recorded by its caption alone, and
        ' that caption is compared whole.
        Assert.Equal({"Indirect Tasks Detail || Labour | Indirect Tasks"}, Dialogs.Dialogs)
        Dim Row As DataRow = Stored(Name).Rows.Cast(Of DataRow).Single()
        Assert.Equal(Name & "-AC", Row("AccountingCode"))
        Assert.Equal("EX1", Row("Export_Labour_ID"))
        Assert.True(CBool(Row("Enabled")))
        ' The Include In Costings box is hidden and checked, so a new task counts in costings.
        Assert.True(CBool(Row("IncludeInCostings")))
        ' LastModifiedBy comes from the user passed to Show, here the admin.
        Assert.Equal(Admin().ID, Row("LastModifiedBy"))
        Assert.Contains(Name, Listed)
    End Sub

    <Fact>
    Public Sub EditedTaskIsRenamedRecodedAndDisabled()
        Dim Name As String = NewName()
        Dim ID As Guid = AddTask(Name, Name & "-OLD")
        Dim Shown As String = Nothing
        Dim Listed As New List(Of String)
        Dim Dialogs As New IndirectTaskDialogs()
        Dialogs.Answers.Enqueue(Sub(Details)
                                    ' The code is read before anything is typed. This proves that
                                    ' the detail form opened on the task that Search made current.
                                    Shown = Find(Of TextBox)(Details, "txtAccountingCode").Text
                                    Find(Of CheckBox)(Details, "chkEnabled").Checked = False
                                    Fill(Details, Name & " X", Name & "-NEW", "EX2")
                                End Sub)
        Dialogs.Run(Admin(), Sub(Tasks)
                                 ' Search makes the seeded task the current row, so cmdEdit opens
                                 ' that task.
                                 Search(Tasks, Name)
                                 ModalDialogs.Press(Tasks, "cmdEdit")
                                 Listed.AddRange(Column(Tasks, "Name"))
                                 Tasks.Close()
                             End Sub)

        Assert.Equal(1, Dialogs.Dialogs.Count)
        Assert.Equal(Name & "-OLD", Shown)
        Dim Row As DataRow = Stored(Name & " X").Rows.Cast(Of DataRow).Single()
        ' The row found under the new name keeps the seeded ID, so the edit updated the row in
        ' place instead of adding a new one.
        Assert.Equal(ID, Row("ID"))
        Assert.Equal(Name & "-NEW", Row("AccountingCode"))
        Assert.Equal("EX2", Row("Export_Labour_ID"))
        Assert.False(CBool(Row("Enabled")))
        ' No row is left under the old name, which confirms the rename.
        Assert.Equal(0, Stored(Name).Rows.Count)
        ' The list shows enabled tasks only, and the search still holds the old name.
        Assert.DoesNotContain(Name & " X", Listed)
    End Sub

    <Fact>
    Public Sub TaskWithoutANameIsNotSaved()
        ' With an empty name, the unique accounting code is what identifies a row the screen might
        ' wrongly have saved.
        Dim Code As String = NewName() & "-AC"
        Dim StillOpen As Boolean
        Dim Dialogs As New IndirectTaskDialogs()
        Dialogs.Answers.Enqueue(Sub(Details)
                                    ' Save opens the refusal message box inside this press. The
                                    ' helper records it as the second window and closes it because
                                    ' no answer is left, and only then does Fill return.
                                    Fill(Details, "", Code, "")
                                    ' Checked after the message box has closed: the form is still
                                    ' shown with no DialogResult, so Save refused without closing.
                                    StillOpen = Details.Visible AndAlso Details.DialogResult = DialogResult.None
                                    ' The detail form was recorded earlier, so the helper will not
                                    ' close it. Without this Close its ShowDialog would not
                                    ' return, and the screen would sit until the 60-second limit.
                                    Details.Close()
                                End Sub)
        Dialogs.Run(Admin(), Sub(Tasks)
                                 ModalDialogs.Press(Tasks, "cmdNew")
                                 Tasks.Close()
                             End Sub)

        ' The two windows are the detail form and then the refusal message box.
        Assert.Equal(2, Dialogs.Dialogs.Count)
        Assert.Equal(Text("SaveFailedCaption") & " | " & Text("NameRequiredField"), Dialogs.Dialogs(1))
        Assert.True(StillOpen)
        Assert.Equal(0, Query("SELECT 1 FROM tblLABOUR_INDIRECT_TASKS WHERE AccountingCode = @p0", Code).Rows.Count)
    End Sub

    <Fact>
    Public Sub NameOfAnotherTaskIsRefused()
        Dim Name As String = NewName()
        AddTask(Name, Name & "-1")
        Dim StillOpen As Boolean
        Dim Dialogs As New IndirectTaskDialogs()
        Dialogs.Answers.Enqueue(Sub(Details)
                                    ' The name is typed in lower case, for example "task
                                    ' 3f2a9c0b1d" against the stored "Task 3F2A9C0B1D". The
                                    ' refusal therefore shows the duplicate check ignores case.
                                    Fill(Details, Name.ToLower, Name & "-2", "")
                                    StillOpen = Details.Visible AndAlso Details.DialogResult = DialogResult.None
                                    Details.Close()
                                End Sub)
        Dialogs.Run(Admin(), Sub(Tasks)
                                 ModalDialogs.Press(Tasks, "cmdNew")
                                 Tasks.Close()
                             End Sub)

        Assert.Equal(2, Dialogs.Dialogs.Count)
        ' The expected text is SaveFailedGeneral formatted with a newline and the duplicate-name
        ' reason, filling the resource's two placeholders in that order.
        Assert.Equal(Text("SaveFailedCaption") & " | " & String.Format(Text("SaveFailedGeneral"), Environment.NewLine,
                     "An indirect task with this name already exists."), Dialogs.Dialogs(1))
        Assert.True(StillOpen)
        Assert.Equal(0, Query("SELECT 1 FROM tblLABOUR_INDIRECT_TASKS WHERE AccountingCode = @p0", Name & "-2").Rows.Count)
    End Sub

    <Fact>
    Public Sub AccountingCodeOfAnotherTaskIsRefused()
        Dim Name As String = NewName()
        AddTask(Name, Name & "-AC")
        Dim Dialogs As New IndirectTaskDialogs()
        Dialogs.Answers.Enqueue(Sub(Details)
                                    Fill(Details, Name & " 2", Name & "-AC", "")
                                    Details.Close()
                                End Sub)
        Dialogs.Run(Admin(), Sub(Tasks)
                                 ModalDialogs.Press(Tasks, "cmdNew")
                                 Tasks.Close()
                             End Sub)

        Assert.Equal(2, Dialogs.Dialogs.Count)
        ' Contains checks only that the accounting-code reason appears somewhere in the message,
        ' not the whole formatted text.
        Assert.Contains("An indirect task with this accounting code already exists.", Dialogs.Dialogs(1))
        ' Nothing was saved under the second name.
        Assert.Equal(0, Stored(Name & " 2").Rows.Count)
    End Sub

    <Fact>
    Public Sub CloseButtonClosesTheScreen()
        Dim StillOpen As Boolean
        Dim Dialogs As New IndirectTaskDialogs()
        Dialogs.Run(Admin(), Sub(Tasks)
                                 ModalDialogs.Press(Tasks, "cmdCancel")
                                 ' Read straight after the press. If cmdCancel left the screen
                                 ' open, the drive closes it so that Run can still finish.
                                 StillOpen = Tasks.Visible
                                 If StillOpen Then Tasks.Close()
                             End Sub)

        Assert.Empty(Dialogs.Dialogs)
        Assert.False(StillOpen)
    End Sub

    <Fact>
    Public Sub UserWithoutAdminLabourOrHRIsRefused()
        ' The username is random, so each run inserts a new user and never meets a unique-name
        ' clash.
        Dim Username As String = "Sales." & Guid.NewGuid.ToString("N").Substring(0, 6)
        Dim ID As Guid = CType(Query("INSERT INTO tblUSERS (Username, Name) VALUES (@p0, 'Sales Clerk') RETURNING ID", Username).Rows(0)(0), Guid)
        ' Gives the user only the 'Sales' role, found by name in tblROLES. The column "user" is
        ' quoted in the SQL.
        Query("INSERT INTO tblUSER_ROLES (""user"", Role) SELECT @p0, ID FROM tblROLES WHERE Role = 'Sales'", ID)
        Dim Dialogs As New IndirectTaskDialogs()
        ' A refused screen may already be closed when Drive runs, so the drive closes it only if
        ' it is still visible.
        Dialogs.Run(New DalviTra.User(Username), Sub(Tasks) If Tasks.Visible Then Tasks.Close())

        ' The security message box is the only window recorded.
        Assert.Equal({Text("Security_Check_Caption") & " | " & Text("Security_Check_Body")}, Dialogs.Dialogs)
    End Sub

    <Fact>
    Public Sub ScreenWithoutAUserIsRefused()
        Dim Dialogs As New IndirectTaskDialogs()
        ' No user at all is passed to Show.
        Dialogs.Run(Nothing, Sub(Tasks) If Tasks.Visible Then Tasks.Close())

        Assert.Equal({Text("Security_Startup_Caption") & " | " & Text("Security_Startup_Body")}, Dialogs.Dialogs)
    End Sub
End Class

''' <summary>
''' Test helper (shaped as SiteDialogs): opens frmIndirect_Tasks for a user as the start does
''' (Show(Owner, User)) on its own UI thread and drives it once shown. Every other window that opens
''' is recorded in Dialogs ("caption | message" for a MessageBox, the caption for a form) and handed
''' to the next of Answers, posted so that the timer stays free for the windows it opens in turn; a
''' window with no answer left is closed.
''' </summary>
Friend Class IndirectTaskDialogs
    ''' <summary>
    ''' Entries are added in the order the windows appear. They are written on the UI thread and
    ''' read by the test only after Join.
    ''' </summary>
    Public ReadOnly Dialogs As New List(Of String)
    ''' <summary>
    ''' Answers are taken first in, first out, one per newly seen window.
    ''' </summary>
    Public ReadOnly Answers As New Queue(Of Action(Of Form))

    ''' <summary>
    ''' Blocks the calling test until the screen's thread has ended. It then rethrows any failure
    ''' from that thread along with the windows recorded so far.
    ''' </summary>
    Public Sub Run(User As DalviTra.User, Drive As Action(Of Form))
        ' An exception on the UI thread would not reach the test's own thread, so it is kept here
        ' and rethrown after Join.
        Dim Failure As Exception = Nothing
        Dim UiThread As New System.Threading.Thread(
            Sub()
                Try
                    ' A plain form serves as the owner, as when the screen is started normally.
                    ' The timer skips it, so it is never recorded.
                    Dim Owner As New Form()
                    Dim Target As New Indirect_Tasks.frmIndirect_Tasks()
                    ' The timer sees an open window on every tick. Seen.Add returns True only on
                    ' the first sighting, so each window is recorded and answered once.
                    Dim Seen As New HashSet(Of Form)
                    Dim Started As DateTime = DateTime.Now
                    ' A Windows Forms timer ticks on this thread's message loop. That includes the
                    ' nested loops of ShowDialog and MessageBox, so it can see modal windows while
                    ' they are open.
                    Dim Answerer As New System.Windows.Forms.Timer With {.Interval = 100}
                    AddHandler Answerer.Tick,
                        Sub()
                            ' The list is copied first because closing windows during the pass
                            ' changes Application.OpenForms.
                            For Each OpenForm As Form In Application.OpenForms.Cast(Of Form).ToList()
                                If OpenForm Is Target Then
                                    ' After 60 seconds the screen is closed and "time limit" is
                                    ' recorded, so a stuck test ends with that entry among its
                                    ' dialogs.
                                    If (DateTime.Now - Started).TotalSeconds > 60 Then
                                        Dialogs.Add("time limit")
                                        Target.Close()
                                    End If
                                ElseIf OpenForm IsNot Owner AndAlso OpenForm.Visible AndAlso Seen.Add(OpenForm) Then
                                    ' The private field msgbox_text is looked up on the window's
                                    ' type. Where it exists, the message text is recorded after
                                    ' the caption as "caption | message"; ordinary forms give only
                                    ' their caption.
                                    Dim MonoText = OpenForm.GetType.GetField("msgbox_text", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
                                    Dialogs.Add(OpenForm.Text & If(MonoText Is Nothing, "", " | " & CStr(MonoText.GetValue(OpenForm))))
                                    ' A local copy holds the window for the posted lambda below.
                                    Dim Window As Form = OpenForm
                                    If Answers.Count > 0 Then
                                        Dim Answer As Action(Of Form) = Answers.Dequeue()
                                        ' BeginInvoke runs the answer later from the message
                                        ' queue, so this tick first finishes its pass over the
                                        ' open windows.
                                        Window.BeginInvoke(Sub() Answer(Window))
                                    Else
                                        ' A window with no answer waiting is closed, so an
                                        ' unexpected message box does not block the test.
                                        Window.Close()
                                    End If
                                End If
                            Next
                        End Sub
                    ' Drive runs when the screen is first shown, after its Load has finished.
                    AddHandler Target.Shown, Sub() Drive(Target)
                    ' The timer starts before Show, so windows opened during Show, such as the
                    ' security messages, are also recorded and closed.
                    Answerer.Start()
                    Target.Show(Owner, User)
                    ' If Show refused and closed the screen, no message loop is started. Otherwise
                    ' Application.Run pumps messages until the screen closes.
                    If Not Target.IsDisposed AndAlso Target.Visible Then Application.Run(New ApplicationContext(Target))
                    Answerer.Stop()
                    Owner.Dispose()
                Catch ex As Exception
                    Failure = ex
                End Try
            End Sub)
        ' Windows Forms needs a single-threaded apartment on the thread that creates its windows.
        UiThread.SetApartmentState(System.Threading.ApartmentState.STA)
        UiThread.Start()
        UiThread.Join()
        ' The recorded windows are joined with " ## " into the message to show where the run
        ' failed.
        If Failure IsNot Nothing Then Throw New Exception(Failure.Message & " | dialogs: " & String.Join(" ## ", Dialogs), Failure)
    End Sub
End Class
