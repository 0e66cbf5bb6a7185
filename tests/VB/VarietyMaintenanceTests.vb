' Drives the variety list and its details dialog against the application's SQL Server database,
' then checks what the screens showed and what tblVARIETY holds. Each test seeds its own rows
' through Query, AddGroup and AddVariety, using Guid-based codes so tests sharing the database
' never see each other's data. It then opens frmVarieties through ModalDialogs.Run, or through
' RunAnswering when a Yes/No prompt must be answered, and drives the form from a callback. Details
' attaches a driver to the default details instance before NEW or EDIT is pressed, so that driver
' runs inside the dialog's modal loop. Results captured inside the callbacks are asserted only
' after the form has closed.
Imports System.Data.SqlClient
Imports System.Reflection
Imports Variety_Maintenance

''' <summary>Jobs of 013_VarietyMaintenance, driven through frmVarieties as the start opens it.</summary>
Public Class VarietyMaintenanceTests

    ''' <summary>The list loads its varieties as it is made, so the database is set first.</summary>
    Public Sub New()
        ' xUnit builds a new instance for every Fact, so this connect runs before each test builds
        ' its form.
        TestDatabase.Connect()
    End Sub

    Private Shared Function Text(Name As String) As String
        ' The expected captions and bodies come from the form assembly's own Strings resources, so
        ' the assertions follow the screen's wording. GetString gives Nothing for a name that is
        ' not there.
        Return New Resources.ResourceManager("Variety_Maintenance.Strings", GetType(frmVarieties).Assembly).GetString(Name)
    End Function

    Private Shared Function Admin() As DalviTra.User
        ' A new User object is built on each call; tests compare only its ID.
        Return New DalviTra.User(TestDatabase.AdminUsername)
    End Function

    ''' <summary>A code no other test uses.</summary>
    Private Shared Function NewCode() As String
        ' "V" plus the first 8 hex digits of a new Guid, upper-cased. For example "V" & "3F2A9C1B"
        ' gives the 9-character "V3F2A9C1B". Callers may append a suffix such as "A" or "OFF".
        Return "V" & Guid.NewGuid.ToString("N").Substring(0, 8).ToUpper
    End Function

    ''' <summary>Runs SQL through the stand-in; values are passed as @p0, @p1, ...</summary>
    Private Shared Function QueryOn(Connection As String, Sql As String, ParamArray Values() As Object) As DataTable
        Using Link As New SqlConnection(Connection)
            Using Command As New SqlCommand(Sql, Link)
                ' Values(0) becomes @p0, Values(1) becomes @p1, and so on. AddWithValue takes the
                ' SQL type from the .NET value, so a Guid goes as uniqueidentifier and a Boolean
                ' as bit. SQL that names @p0 twice reuses the one value.
                For i As Integer = 0 To Values.Length - 1
                    Command.Parameters.AddWithValue("@p" & i, Values(i))
                Next
                Link.Open()
                Dim Table As New DataTable()
                ' Statements that return no rows, such as the INSERTs below, come back as an empty
                ' table, so one helper serves both reads and writes.
                Table.Load(Command.ExecuteReader())
                Return Table
            End Using
        End Using
    End Function

    Private Shared Function Query(Sql As String, ParamArray Values() As Object) As DataTable
        ' Uses the data layer's own connection string, so seeded rows are the ones the forms read.
        Return QueryOn(DalviTra.Database_Connection.ConnectionString, Sql, Values)
    End Function

    ''' <summary>A raw-material product group, as the details list them.</summary>
    Private Shared Function AddGroup() As Guid
        Dim ID As Guid = Guid.NewGuid
        ' The group code is fresh on every call, so repeated runs never clash on it.
        Query("INSERT INTO tblPRODUCT_GROUP (ID, GroupCode, Name) VALUES (@p0, @p1, @p2)", ID, NewCode(), "Strawberries")
        Return ID
    End Function

    Private Shared Function AddVariety(Code As String, Optional Enabled As Boolean = True) As Guid
        Dim ID As Guid = Guid.NewGuid
        ' Every variety gets a new group of its own. Its name is always "Variety " & Code, which
        ' the search test and the edit heading assert against.
        Query("INSERT INTO tblVARIETY (ID, Code, Name, Enabled, ProductGroup) VALUES (@p0, @p1, @p2, @p3, @p4)",
              ID, Code, "Variety " & Code, Enabled, AddGroup())
        Return ID
    End Function

    Private Shared Function Stored(Code As String) As DataTable
        ' Zero rows means the variety was never saved or has been deleted. Tests that call Single
        ' fail if the code was stored twice.
        Return Query("SELECT Name, ProductGroup, ExternalCode, LastModifiedBy FROM tblVARIETY WHERE Code = @p0", Code)
    End Function

    Private Shared Function Find(Of T As Control)(Window As Form, Name As String) As T
        ' Passing True searches nested containers too. Single throws if the name is missing or
        ' repeated, and DirectCast throws if the control is of another type.
        Return DirectCast(Window.Controls.Find(Name, True).Single(), T)
    End Function

    Private Shared Function Column(List As Form, Name As String) As List(Of String)
        ' Reads the named cell of every grid row in display order, as the grid stands at that
        ' moment.
        Return Find(Of DataGridView)(List, "dgVarieties").Rows.Cast(Of DataGridViewRow).Select(Function(Row) CStr(Row.Cells(Name).Value)).ToList()
    End Function

    Private Shared Sub SelectVariety(List As Form, Code As String)
        Dim Grid = Find(Of DataGridView)(List, "dgVarieties")
        ' Setting CurrentCell selects the row as a click would, so the form's EDIT and DELETE act
        ' on it. Single requires exactly one row with that code.
        Grid.CurrentCell = Grid.Rows.Cast(Of DataGridViewRow).Single(Function(Row) CStr(Row.Cells("Code").Value) = Code).Cells("Name")
    End Sub

    ''' <summary>
    ''' The list opens the details through the default instance (frmVarietyDetails.ShowDialog(ID));
    ''' this takes that instance and drives it from its modal loop once it is shown (the form
    ''' disposes itself as it closes, which Mono's ShowDialog survives only inside that loop).
    ''' </summary>
    Private Shared Sub WhenDetailsShown(Drive As Action(Of Form))
        ' My.MyProject is not public, so reflection is the way to reach the default form instances
        ' the list uses.
        Dim MyProject As Type = GetType(frmVarieties).Assembly.GetType("Variety_Maintenance.My.MyProject")
        Dim Forms As Object = MyProject.GetProperty("Forms", BindingFlags.Static Or BindingFlags.NonPublic).GetValue(Nothing)
        ' Reading the frmVarietyDetails property of My.Forms creates the default instance if there
        ' is none yet. The handler below therefore lands on the same object the list will later
        ' show.
        Dim Details As Form = DirectCast(Forms.GetType.GetProperty("frmVarietyDetails").GetValue(Forms), Form)
        ' BeginInvoke queues Drive until after Shown returns, so it runs while the dialog's modal
        ' loop is pumping. The handler is never removed.
        AddHandler Details.Shown, Sub() Details.BeginInvoke(Sub() Drive(Details))
    End Sub

    ''' <summary>Opens the list for User as the start does, runs Drive on it and returns the dialogs that came up.</summary>
    Private Shared Function Run(User As DalviTra.User, Drive As Action(Of Form)) As List(Of String)
        Dim Dialogs As New ModalDialogs()
        ' The list is opened with Show(User), the way the start opens it; Drive does the work and
        ' must close the list.
        Dialogs.Run(Of frmVarieties)(Function() New frmVarieties(), Drive, Sub(List) List.Show(User))
        Return Dialogs.Dialogs
    End Function

    ''' <summary>
    ''' Opens the list as the administrator and presses NEW (or EDIT on the variety EditCode), fills
    ''' the details with Fill, then leaves the list; returns the dialogs and the codes then listed.
    ''' </summary>
    Private Shared Function Details(EditCode As String, Fill As Action(Of Form), ByRef Listed As List(Of String)) As List(Of String)
        ' VB lambdas cannot use a ByRef parameter, so the codes are gathered in this local and
        ' copied to Listed afterwards.
        Dim Codes As List(Of String) = Nothing
        Dim Dialogs = Run(Admin(), Sub(List)
                                       Try
                                           ' Must be hooked before the press, because pressing
                                           ' opens the details modally and returns only once the
                                           ' dialog has closed.
                                           WhenDetailsShown(Fill)
                                           If EditCode Is Nothing Then
                                               ModalDialogs.Press(List, "cmdNew")
                                           Else
                                               SelectVariety(List, EditCode)
                                               ModalDialogs.Press(List, "cmdEdit")
                                           End If
                                           ' Read after the press has returned, that is after the
                                           ' details dialog is gone, so this is the list as it
                                           ' stands back on screen.
                                           Codes = Column(List, "Code")
                                       Finally
                                           ' Closing in Finally ends Run even when a step throws,
                                           ' so the exception surfaces instead of the list staying
                                           ' open.
                                           List.Close()
                                       End Try
                                   End Sub)
        Listed = Codes
        Return Dialogs
    End Function

    ''' <summary>
    ''' As ModalDialogs.Run for the list, but each MessageBox is answered by clicking its button
    ''' Answer (the delete asks Yes/No), and its caption and text are recorded.
    ''' </summary>
    Private Shared Function RunAnswering(Answer As String, Drive As Action(Of Form)) As List(Of String)
        ' Filled by the timer on the UI thread and read only after Join, so no lock is taken.
        Dim Dialogs As New List(Of String)
        Dim Failure As Exception = Nothing
        ' A dedicated STA thread is needed for WinForms and message boxes. Everything the form
        ' does, including the answering timer, runs on it.
        Dim UiThread As New Threading.Thread(
            Sub()
                Try
                    Dim List As New frmVarieties()
                    ' A WinForms Timer ticks on the UI thread, including while a MessageBox's own
                    ' modal loop runs, so it can answer prompts every 100 ms.
                    Dim Answerer As New Timer With {.Interval = 100}
                    AddHandler Answerer.Tick,
                        Sub()
                            ' ToList takes a snapshot, because clicking a button may close a form
                            ' while the loop runs.
                            For Each Window As Form In Application.OpenForms.Cast(Of Form).ToList()
                                If Window Is List OrElse Not Window.Visible Then Continue For
                                ' msgbox_text is a private field of Mono's message-box form. Where
                                ' it is absent, only the caption is recorded, as "Caption | ".
                                Dim MonoText = Window.GetType.GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
                                Dialogs.Add(Window.Text & " | " & If(MonoText Is Nothing, "", CStr(MonoText.GetValue(Window))))
                                Dim Buttons = Window.Controls.OfType(Of Button).Where(Function(B) B.Text.Replace("&", "") = Answer).ToList()
                                ' The & accelerator marker is stripped, so "&Yes" matches "Yes".
                                ' With no single match the window is simply closed.
                                If Buttons.Count = 1 Then Buttons(0).PerformClick() Else Window.Close()
                            Next
                        End Sub
                    ' Drive starts on Shown, once the list has loaded and is on screen.
                    AddHandler List.Shown, Sub() Drive(List)
                    Answerer.Start()
                    List.Show(Admin())
                    Answerer.Stop()
                Catch ex As Exception
                    Failure = ex
                End Try
            End Sub)
        UiThread.SetApartmentState(Threading.ApartmentState.STA)
        UiThread.Start()
        ' Join returns False after 60 seconds, so a stuck dialog fails the test instead of hanging
        ' the run.
        If Not UiThread.Join(TimeSpan.FromSeconds(60)) Then Throw New TimeoutException("frmVarieties still open")
        ' The UI thread's exception is raised again on the test thread, with the original kept as
        ' InnerException.
        If Failure IsNot Nothing Then Throw New Exception(Failure.Message, Failure)
        Return Dialogs
    End Function

    ''' <summary>Selects the variety and presses DELETE, answering the confirmation Yes.</summary>
    Private Shared Function Delete(Code As String) As List(Of String)
        ' cmdDelete waits on its confirmation while the timer clicks Yes; the list is closed only
        ' after the press returns.
        Return RunAnswering("Yes", Sub(List)
                                       SelectVariety(List, Code)
                                       ModalDialogs.Press(List, "cmdDelete")
                                       List.Close()
                                   End Sub)
    End Function

    <Fact>
    Public Sub ListShowsEnabledVarietiesDisabledOnRequestAndSearches()
        ' One base code with suffixes gives three related varieties, of which only the "OFF" one
        ' is disabled.
        Dim Code As String = NewCode()
        AddVariety(Code & "A")
        AddVariety(Code & "B")
        AddVariety(Code & "OFF", False)
        Dim Enabled, All, Found As List(Of String)
        Dim Dialogs = Run(Admin(), Sub(List)
                                       Enabled = Column(List, "Code")
                                       ' Unchecking chkEnabled must relist the disabled varieties
                                       ' too, as the assertion on All shows.
                                       Find(Of CheckBox)(List, "chkEnabled").Checked = False
                                       All = Column(List, "Code")
                                       ' The search is the full name of B. "Variety " & Code & "B"
                                       ' differs from the A and OFF names, so Found must hold
                                       ' exactly B.
                                       ModalDialogs.Type(List, "txtSearch", "Variety " & Code & "B")
                                       ModalDialogs.Press(List, "cmdSearch")
                                       Found = Column(List, "Code")
                                       List.Close()
                                   End Sub)

        Assert.Empty(Dialogs)
        Assert.Contains(Code & "A", Enabled)
        Assert.DoesNotContain(Code & "OFF", Enabled)
        Assert.Contains(Code & "OFF", All)
        Assert.Equal({Code & "B"}, Found)
    End Sub

    <Fact>
    Public Sub NewVarietyIsSavedWithItsWoodstarCodeAndListed()
        Dim Woodstar As String = DalviTra.Settings.Setting("WoodStarConnection")
        ' Inserts a row into the external Woodstar Varieties table. The returned VarietyID, as
        ' text, is what the external-code box must offer and what ExternalCode must end up
        ' holding.
        Dim External As String = CStr(QueryOn(Woodstar, "INSERT INTO Varieties (Name) VALUES (@p0) RETURNING VarietyID", "Woodstar " & NewCode()).Rows(0)(0))
        Dim Group As Guid = AddGroup()
        Dim Code As String = NewCode()
        Dim Listed As List(Of String) = Nothing
        Dim Dialogs = Details(Nothing, Sub(Window)
                                           ' A product group must be chosen; its SelectedValue is
                                           ' the group's ID.
                                           Find(Of ComboBox)(Window, "cboProductGroup").SelectedValue = Group
                                           ModalDialogs.Type(Window, "txtVarietyCode", Code)
                                           ModalDialogs.Type(Window, "txtVarietyName", "Elsanta")
                                           Find(Of ComboBox)(Window, "cboExternalCode").SelectedValue = External
                                           ModalDialogs.Press(Window, "cmdSave")
                                       End Sub, Listed)

        Assert.Empty(Dialogs)
        Dim Row As DataRow = Stored(Code).Rows.Cast(Of DataRow).Single()
        Assert.Equal("Elsanta", Row("Name"))
        Assert.Equal(Group, Row("ProductGroup"))
        Assert.Equal(External, Row("ExternalCode"))
        ' The save must stamp the administrator who opened the list.
        Assert.Equal(Admin().ID, Row("LastModifiedBy"))
        Assert.Contains(Code, Listed)
    End Sub

    <Fact>
    Public Sub EditedVarietyIsSaved()
        Dim Code As String = NewCode()
        AddVariety(Code)
        Dim Heading As String = Nothing
        Dim GroupLocked As Boolean
        Dim Listed As List(Of String) = Nothing
        Dim Dialogs = Details(Code, Sub(Window)
                                        ' Captured before any change, so it shows the name as
                                        ' loaded from the database.
                                        Heading = Find(Of Label)(Window, "lbVarietyName").Text
                                        ' On EDIT the product group cannot be changed.
                                        GroupLocked = Not Find(Of ComboBox)(Window, "cboProductGroup").Enabled
                                        ModalDialogs.Type(Window, "txtVarietyName", "Renamed " & Code)
                                        ModalDialogs.Press(Window, "cmdSave")
                                    End Sub, Listed)

        Assert.Empty(Dialogs)
        Assert.Equal("Variety " & Code, Heading)
        Assert.True(GroupLocked)
        Assert.Equal("Renamed " & Code, Stored(Code).Rows(0)("Name"))
        Assert.Contains(Code, Listed)
    End Sub

    <Fact>
    Public Sub DeletedVarietyIsRemoved()
        Dim Code As String = NewCode()
        AddVariety(Code)

        Dim Dialogs = Delete(Code)

        ' Exactly one dialog, the confirmation, recorded as "caption | body" by RunAnswering.
        Assert.Equal({Text("Delete_Variety_Caption") & " | " & Text("Delete_Variety_Body")}, Dialogs)
        Assert.Equal(0, Stored(Code).Rows.Count)
    End Sub

    <Fact>
    Public Sub VarietyGrownOnAPlotIsNotDeleted()
        Dim Code As String = NewCode()
        ' AddVariety runs while the arguments are evaluated, so the plot points at the new
        ' variety. @p0 fills both the plot's code and its name.
        Query("INSERT INTO tblPLOT (Code, Name, Variety) VALUES (@p0, @p0, @p1)", Code, AddVariety(Code))

        Dim Dialogs = Delete(Code)

        ' First the confirmation, then the refusal. Dialogs(1) is therefore the refusal, and the
        ' variety row must survive.
        Assert.Equal(2, Dialogs.Count)
        Assert.Contains("linked to another record", Dialogs(1))
        Assert.Equal(1, Stored(Code).Rows.Count)
    End Sub

    <Fact>
    Public Sub VarietyWithoutANameIsNotSaved()
        Dim Group As Guid = AddGroup()
        Dim Code As String = NewCode()
        Dim StillOpen As Boolean
        Dim Listed As List(Of String) = Nothing
        Dim Dialogs = Details(Nothing, Sub(Window)
                                           Find(Of ComboBox)(Window, "cboProductGroup").SelectedValue = Group
                                           ModalDialogs.Type(Window, "txtVarietyCode", Code)
                                           ModalDialogs.Press(Window, "cmdSave")
                                           ' Still visible with no DialogResult means the save did
                                           ' not close the dialog.
                                           StillOpen = Window.Visible AndAlso Window.DialogResult = DialogResult.None
                                           ' Cancel ends the dialog so the list can continue.
                                           ModalDialogs.Press(Window, "cmdCancel")
                                       End Sub, Listed)

        Assert.Empty(Dialogs)
        Assert.True(StillOpen)
        Assert.Equal(0, Stored(Code).Rows.Count)
    End Sub

    <Fact>
    Public Sub DuplicateCodeIsRefused()
        Dim Code As String = NewCode()
        AddVariety(Code)
        Dim Group As Guid = AddGroup()
        Dim Listed As List(Of String) = Nothing
        Dim Dialogs = Details(Nothing, Sub(Window)
                                           Find(Of ComboBox)(Window, "cboProductGroup").SelectedValue = Group
                                           ModalDialogs.Type(Window, "txtVarietyCode", Code)
                                           ModalDialogs.Type(Window, "txtVarietyName", "Second " & Code)
                                           ModalDialogs.Press(Window, "cmdSave")
                                           ' Cancel is pressed only if the refused save left the
                                           ' dialog open.
                                           If Window.Visible Then ModalDialogs.Press(Window, "cmdCancel")
                                       End Sub, Listed)

        ' Matched as the screen words it.
        Assert.Contains(Dialogs, Function(Shown) Shown.Contains("This varietyalready exists"))
        ' The original row is still the only one with this code and keeps its name.
        Assert.Equal("Variety " & Code, Stored(Code).Rows.Cast(Of DataRow).Single()("Name"))
    End Sub

    <Fact>
    Public Sub UserWithoutAdminOrFarmingIsRefused()
        Dim ID As Guid = Guid.NewGuid
        ' A stored user with no roles assigned here.
        Query("INSERT INTO tblUSERS (ID, Username, Name) VALUES (@p0, @p1, @p1)", ID, "Packer." & NewCode())

        Dim Dialogs As New ModalDialogs()
        ' The driver closes the list at once; the check is on what comes up when Show is given
        ' this user.
        Dialogs.Run(Of frmVarieties)(Function() New frmVarieties(), Sub(List) List.Close(), Sub(List) List.Show(New DalviTra.User(ID)))

        Assert.Single(Dialogs.Dialogs)
        ' StartsWith, because more text may follow the resource body in the recorded dialog.
        Assert.StartsWith(Text("Security_Check_Caption") & " | " & Text("Security_Check_Body"), Dialogs.Dialogs(0))
    End Sub
End Class
