' Tests the job-roles screen through JobRolesDialogs. That helper opens frmJob_Roles modelessly
' over an owner form for a given user and routes every other window to Answer. Answer hands forms
' registered in Drivers (here the detail form) to a test lambda and closes anything else. Roles
' are seeded through the DalviTra.Job_Roles data class and read back through its List, while the
' grid is read by the "Name" column. Roles get unique names, so each test can pick out its own
' rows.
Imports Job_Roles

''' <summary>
''' Jobs of 026_JobRoles through frmJob_Roles, opened for a user as the start does
''' (Show(owner, user)): the list of job roles with its search, and NEW / EDIT through
''' frmJobRoles_Detail.
''' </summary>
Public Class JobRolesTests

    Public Sub New()
        TestDatabase.Connect()
    End Sub

    Private Shared Function Text(Name As String) As String
        Return New Resources.ResourceManager("Job_Roles.Strings", GetType(frmJob_Roles).Assembly).GetString(Name)
    End Function

    Private Shared Function Admin() As DalviTra.User
        Return New DalviTra.User(TestDatabase.AdminUsername)
    End Function

    ''' <summary>A role name no other test uses.</summary>
    Private Shared Function NewName() As String
        ' "N" formatting gives lower-case hex, for example "Role 3f2a9c0b".
        Return "Role " & Guid.NewGuid().ToString("N").Substring(0, 8)
    End Function

    Private Shared Function AddRole(Name As String, Enabled As Boolean) As Guid
        ' Seeded through the data class's own Save, which then supplies the new ID.
        Dim Role As New DalviTra.Job_Roles With {.Name = Name, .Description = "Packs " & Name, .Enabled = Enabled, .LastModifiedBy = Admin().ID}
        Role.Save()
        Return Role.ID
    End Function

    Private Shared Function Grid(Window As Form) As DataGridView
        Return DirectCast(Window.Controls.Find("dgJobRoles", True).Single(), DataGridView)
    End Function

    Private Shared Function Names(Window As Form) As List(Of String)
        Return Grid(Window).Rows.Cast(Of DataGridViewRow).Select(Function(Row) CStr(Row.Cells("Name").Value)).ToList()
    End Function

    Private Shared Sub SelectRow(Window As Form, Name As String)
        ' Single with a filter fails if the role is missing from the grid or listed twice. Making
        ' a cell current selects the row that EDIT acts on.
        Dim Row = Grid(Window).Rows.Cast(Of DataGridViewRow).Single(Function(R) CStr(R.Cells("Name").Value) = Name)
        Grid(Window).CurrentCell = Row.Cells("Name")
    End Sub

    Private Shared Function Stored(Name As String) As DataRow()
        ' Builds a DataTable.Select filter by string concatenation, which is workable here because
        ' NewName produces no quote marks. DuplicateNameIsRefused finds a disabled role through
        ' this, so the test relies on List(False, Nothing) including disabled roles.
        Return DalviTra.Job_Roles.List(False, Nothing).Select("Name = '" & Name & "'")
    End Function

    <Fact>
    Public Sub ListShowsEnabledRolesAllOnRequestAndFiltersBySearch()
        Dim Enabled As String = NewName(), Disabled As String = NewName()
        AddRole(Enabled, True)
        AddRole(Disabled, False)
        Dim EnabledOnly, All, Found As List(Of String)
        Dim IDHidden As Boolean
        Dim Dialogs As New JobRolesDialogs()
        Dialogs.Run(Admin(),
                    Sub(Window)
                        EnabledOnly = Names(Window)
                        ' The grid's ID column exists but must be hidden.
                        IDHidden = Not Grid(Window).Columns("ID").Visible
                        DirectCast(Window.Controls.Find("chkEnabled", True).Single(), CheckBox).Checked = False
                        All = Names(Window)
                        ' The search text is the upper-cased name, so an exact single match shows
                        ' the search ignores case.
                        ModalDialogs.Type(Window, "txtSearch", Disabled.ToUpper())
                        ModalDialogs.Press(Window, "cmdSearch")
                        Found = Names(Window)
                        ModalDialogs.Press(Window, "cmdCancel")
                    End Sub)

        Assert.Empty(Dialogs.Dialogs)
        Assert.Contains(Enabled, EnabledOnly)
        Assert.DoesNotContain(Disabled, EnabledOnly)
        Assert.True(IDHidden)
        Assert.Contains(Enabled, All)
        Assert.Contains(Disabled, All)
        Assert.Equal({Disabled}, Found)
    End Sub

    <Fact>
    Public Sub NewJobRoleIsSavedAndListed()
        Dim Name As String = NewName()
        Dim Listed As List(Of String)
        Dim Dialogs As New JobRolesDialogs()
        ' Keyed by the form's Name, so the detail form opened by NEW or EDIT is handed to this
        ' lambda instead of being closed.
        Dialogs.Drivers("frmJobRoles_Detail") =
            Sub(Details)
                ModalDialogs.Type(Details, "txtName", Name)
                ModalDialogs.Type(Details, "txtDescription", "Stacks trays")
                ModalDialogs.Press(Details, "cmdSave")
            End Sub
        Dialogs.Run(Admin(),
                    Sub(Window)
                        ModalDialogs.Press(Window, "cmdNew")
                        Listed = Names(Window)
                        ModalDialogs.Press(Window, "cmdCancel")
                    End Sub)

        ' Empty because the driven detail form's entry is removed and no message box appeared.
        Assert.Empty(Dialogs.Dialogs)
        Assert.Contains(Name, Listed)
        Dim Saved As New DalviTra.Job_Roles(CType(Stored(Name).Single()("ID"), Guid))
        Assert.Equal("Stacks trays", Saved.Description)
        Assert.True(Saved.Enabled)
        Assert.Equal(Admin().ID, Saved.LastModifiedBy)
    End Sub

    <Fact>
    Public Sub EditedJobRoleIsSavedAndLeavesTheEnabledList()
        Dim Name As String = NewName()
        Dim ID As Guid = AddRole(Name, True)
        Dim Loaded As String = Nothing
        Dim Listed As List(Of String)
        Dim Dialogs As New JobRolesDialogs()
        Dialogs.Drivers("frmJobRoles_Detail") =
            Sub(Details)
                ' The name loaded into the detail form proves EDIT opened the selected role.
                Loaded = Details.Controls.Find("txtName", True).Single().Text
                ModalDialogs.Type(Details, "txtDescription", "No longer used")
                DirectCast(Details.Controls.Find("chkEnabled", True).Single(), CheckBox).Checked = False
                ModalDialogs.Press(Details, "cmdSave")
            End Sub
        Dialogs.Run(Admin(),
                    Sub(Window)
                        SelectRow(Window, Name)
                        ModalDialogs.Press(Window, "cmdEdit")
                        Listed = Names(Window)
                        ModalDialogs.Press(Window, "cmdCancel")
                    End Sub)

        Assert.Empty(Dialogs.Dialogs)
        Assert.Equal(Name, Loaded)
        ' Disabling the role removes it from the enabled-only list that the grid shows after the
        ' edit.
        Assert.DoesNotContain(Name, Listed)
        Dim Saved As New DalviTra.Job_Roles(ID)
        Assert.Equal("No longer used", Saved.Description)
        Assert.False(Saved.Enabled)
    End Sub

    <Fact>
    Public Sub EditWithNoRoleListedSaysSo()
        Dim Dialogs As New JobRolesDialogs()
        Dialogs.Run(Admin(),
                    Sub(Window)
                        ' A random GUID matches no role, which leaves the grid empty before EDIT.
                        ModalDialogs.Type(Window, "txtSearch", Guid.NewGuid().ToString("N"))
                        ModalDialogs.Press(Window, "cmdSearch")
                        ModalDialogs.Press(Window, "cmdEdit")
                        ModalDialogs.Press(Window, "cmdCancel")
                    End Sub)

        Assert.Equal({Text("NoRecordsPresentToEditCaption") & " | " & Text("NoRecordsPresentToEdit")}, Dialogs.Dialogs)
    End Sub

    <Fact>
    Public Sub NameIsRequired()
        ' The count covers every role, so any role saved by this test would raise it.
        Dim Before As Integer = DalviTra.Job_Roles.List(False, Nothing).Rows.Count
        Dim StayedOpen As Boolean
        Dim Dialogs As New JobRolesDialogs()
        Dialogs.Drivers("frmJobRoles_Detail") =
            Sub(Details)
                ' A name of spaces only must count as missing.
                ModalDialogs.Type(Details, "txtName", "   ")
                ModalDialogs.Type(Details, "txtDescription", "Nameless")
                ModalDialogs.Press(Details, "cmdSave")
                ' Save leaves the form open with no DialogResult, and no message box is recorded.
                StayedOpen = Details.Visible AndAlso Details.DialogResult = DialogResult.None
                ' Cancel closes the detail form, so the main screen's modal NEW press can return.
                ModalDialogs.Press(Details, "cmdCancel")
            End Sub
        Dialogs.Run(Admin(),
                    Sub(Window)
                        ModalDialogs.Press(Window, "cmdNew")
                        ModalDialogs.Press(Window, "cmdCancel")
                    End Sub)

        Assert.Empty(Dialogs.Dialogs)
        Assert.True(StayedOpen)
        Assert.Equal(Before, DalviTra.Job_Roles.List(False, Nothing).Rows.Count)
    End Sub

    <Fact>
    Public Sub DuplicateNameIsRefused()
        Dim Name As String = NewName()
        ' The existing role is disabled, which is why the refusal points the user to the disabled
        ' list.
        AddRole(Name, False)
        Dim Dialogs As New JobRolesDialogs()
        Dialogs.Drivers("frmJobRoles_Detail") =
            Sub(Details)
                ModalDialogs.Type(Details, "txtName", Name)
                ModalDialogs.Press(Details, "cmdSave")
                ModalDialogs.Press(Details, "cmdCancel")
            End Sub
        Dialogs.Run(Admin(),
                    Sub(Window)
                        ModalDialogs.Press(Window, "cmdNew")
                        ModalDialogs.Press(Window, "cmdCancel")
                    End Sub)

        ' The refusal message is the only window recorded; the driven detail form is not.
        Assert.Single(Dialogs.Dialogs)
        Assert.Contains("This job roles already exists, please check the disabled job roles list.", Dialogs.Dialogs(0))
        Assert.Single(Stored(Name))
    End Sub

    <Fact>
    Public Sub NoUserIsRefused()
        Dim Dialogs As New JobRolesDialogs()
        Dialogs.Run(Nothing, Sub(Window) ModalDialogs.Press(Window, "cmdCancel"))

        ' Show refused before the screen stayed open.
        Assert.False(Dialogs.Opened)
        Assert.Equal({Text("Security_Startup_Caption") & " | " & Text("Security_Startup_Body")}, Dialogs.Dialogs)
    End Sub

    <Fact>
    Public Sub OnlyAdminOrHRUsersAreAdmitted()
        ' Both users are built in memory with only a role list, with no database rows. "SALES" is
        ' refused and "HR" is admitted.
        Dim Sales As New DalviTra.User With {.Username = "Sales.Clerk", .Roles = New List(Of String) From {"SALES"}}
        Dim Personnel As New DalviTra.User With {.Username = "HR.Officer", .Roles = New List(Of String) From {"HR"}}
        Dim Refused As New JobRolesDialogs(), Admitted As New JobRolesDialogs()
        Refused.Run(Sales, Sub(Window) ModalDialogs.Press(Window, "cmdCancel"))
        Admitted.Run(Personnel, Sub(Window) ModalDialogs.Press(Window, "cmdCancel"))

        Assert.False(Refused.Opened)
        Assert.Equal({Text("Security_Check_Caption") & " | " & Text("Security_Check_Body")}, Refused.Dialogs)
        Assert.True(Admitted.Opened)
        Assert.Empty(Admitted.Dialogs)
    End Sub
End Class

''' <summary>
''' The shared driver (ActionDialogs), with frmJob_Roles opened for a user over an owner form as the
''' start opens it (Opened tells whether it stayed open). A window named in Drivers is handed to its
''' driver and, unlike the others, not recorded in Dialogs.
''' </summary>
Friend Class JobRolesDialogs
    Inherits ActionDialogs
    ''' <summary>
    ''' Keyed by Form.Name, not by caption.
    ''' </summary>
    Public ReadOnly Drivers As New Dictionary(Of String, Action(Of Form))
    ''' <summary>
    ''' Set after Show: True only when the screen is neither disposed nor hidden once Show returns.
    ''' </summary>
    Public Opened As Boolean

    Public Overloads Sub Run(User As DalviTra.User, Drive As Action(Of frmJob_Roles))
        ' Queued before Run, so the first window the screen opens goes through Answer.
        Answers.Enqueue(AddressOf Answer)
        Run(Function() New frmJob_Roles(),
            Sub(Window)
                Dim Owner As New Form()
                DirectCast(Window, frmJob_Roles).Show(Owner, User)
                ' False when Show refused and closed the window.
                Opened = Not Window.IsDisposed AndAlso Window.Visible
                If Opened Then
                    ' The owner form lives as long as the screen. When the screen refused, the
                    ' owner is disposed at once.
                    AddHandler Window.Disposed, Sub() Owner.Dispose()
                Else
                    Owner.Dispose()
                End If
            End Sub, Sub(Window) Drive(DirectCast(Window, frmJob_Roles)), Modal:=False)
    End Sub

    ''' <summary>Drives a window named in Drivers, closes any other; answers the next window too.</summary>
    Private Sub Answer(Window As Form)
        ' Re-queues itself before doing anything else, so any window the driver opens meanwhile,
        ' such as a message box, finds an answer waiting.
        Answers.Enqueue(AddressOf Answer)
        If Drivers.ContainsKey(Window.Name) Then
            ' Removes the window's own recorded entry, found as the last one starting with its
            ' caption, so driven forms never show up in Dialogs.
            Dialogs.RemoveAt(Dialogs.FindLastIndex(Function(Entry) Entry.StartsWith(Window.Text)))
            Drivers(Window.Name)(Window)
        Else
            ' Any window without a driver, including a message box, is closed after it has been
            ' recorded.
            Window.Close()
        End If
    End Sub
End Class
