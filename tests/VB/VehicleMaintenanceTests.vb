' Drives the vehicle list and its details dialog, then checks what the screens showed and what
' DalviTra.Vehicle reads back. Tests seed vehicles through Vehicle.Save with fresh registrations.
' They register a driver for frmVehicle_Details by name in ScreenDialogs.Drivers, then run
' frmVehicles opened with ShowDialog(User) and drive the list from a callback. Yes/No answers are
' queued on Answers in the order the prompts are expected. Afterwards they assert on grid
' snapshots taken inside the callbacks, the recorded "caption | body" dialogs, and the rows
' Vehicle.List returns.
Imports Vehicle_Maintenance

''' <summary>
''' Jobs of 054_VehicleMaintenance, driven through frmVehicles as the start opens it
''' (New frmVehicles().ShowDialog(User)); NEW and EDIT open frmVehicle_Details from there.
''' </summary>
Public Class VehicleMaintenanceTests

    ''' <summary>The start points the data layer at the database before it makes a screen; frmVehicles loads its list while it is being made.</summary>
    Public Sub New()
        ' xUnit makes a new instance per Fact, so the database is set before each test builds its
        ' form.
        TestDatabase.Connect()
    End Sub

    Private Shared Function Text(Name As String) As String
        ' The expected dialog texts come from the screen's own Strings resources.
        Return New Resources.ResourceManager("Vehicle_Maintenance.Strings", GetType(frmVehicles).Assembly).GetString(Name)
    End Function

    Private Shared Function Admin() As DalviTra.User
        Return New DalviTra.User(TestDatabase.AdminUsername)
    End Function

    ''' <summary>A registration no other test uses.</summary>
    Private Shared Function NewRegistration() As String
        ' "VT" plus 8 upper-case hex digits, 10 characters in all, such as "VT3F2A9C1B", unique
        ' per call.
        Return "VT" & Guid.NewGuid().ToString("N").Substring(0, 8).ToUpper()
    End Function

    Private Shared Function AddVehicle(Registration As String, Enabled As Boolean) As Guid
        ' Stamped with the administrator's ID; the saved ID is returned for tests that reload the
        ' vehicle.
        Dim Vehicle As New DalviTra.Vehicle With {.Registration = Registration, .Description = "Lorry " & Registration,
                                                   .Enabled = Enabled, .LastModifiedBy = Admin().ID}
        Vehicle.Save()
        Return Vehicle.ID
    End Function

    Private Shared Function Grid(Window As Form) As DataGridView
        ' True searches nested containers. Single fails if the grid is missing or repeated.
        Return DirectCast(Window.Controls.Find("dgVehicles", True).Single(), DataGridView)
    End Function

    Private Shared Function Registrations(Window As Form) As List(Of String)
        Return Grid(Window).Rows.Cast(Of DataGridViewRow).Select(Function(Row) CStr(Row.Cells("Registration").Value)).ToList()
    End Function

    Private Shared Sub SelectRow(Window As Form, Registration As String)
        ' Single requires exactly one row with that registration in the grid as it stands.
        Dim Row = Grid(Window).Rows.Cast(Of DataGridViewRow).Single(Function(R) CStr(R.Cells("Registration").Value) = Registration)
        Grid(Window).CurrentCell = Row.Cells("Registration")
    End Sub

    Private Shared Function Registered(Registration As String) As DataRow()
        ' DataTable.Select filters the rows Vehicle.List(False) returns and gives an empty array
        ' when none match. The registrations made here hold only letters and digits.
        Return DalviTra.Vehicle.List(False).Select("Registration = '" & Registration & "'")
    End Function

    <Fact>
    Public Sub ListShowsActiveVehiclesAllOnRequestAndFiltersBySearch()
        Dim Active As String = NewRegistration(), Inactive As String = NewRegistration()
        AddVehicle(Active, True)
        AddVehicle(Inactive, False)
        Dim ActiveOnly, All, Found As List(Of String)
        Dim IDHidden As Boolean
        Dim Dialogs As New ScreenDialogs()
        ' The factory builds the list, the second callback drives it, and the third opens it the
        ' way the start does.
        Dialogs.Run(Function() New frmVehicles(),
                    Sub(Window)
                        ActiveOnly = Registrations(Window)
                        ' The ID column must be present but hidden.
                        IDHidden = Not Grid(Window).Columns("ID").Visible
                        DirectCast(Window.Controls.Find("chkActive", True).Single(), CheckBox).Checked = False
                        All = Registrations(Window)
                        ' Typed in lower case while the registration is stored upper case, so
                        ' Found equal to Inactive shows the search ignores case and reaches
                        ' inactive vehicles.
                        ModalDialogs.Type(Window, "txtSearch", Inactive.ToLower())
                        ModalDialogs.Press(Window, "cmdSearch")
                        Found = Registrations(Window)
                        Window.Close()
                    End Sub,
                    Sub(Window) Window.ShowDialog(Admin()))

        Assert.Empty(Dialogs.Dialogs)
        Assert.Contains(Active, ActiveOnly)
        Assert.DoesNotContain(Inactive, ActiveOnly)
        Assert.True(IDHidden)
        Assert.Contains(Active, All)
        Assert.Contains(Inactive, All)
        Assert.Equal({Inactive}, Found)
    End Sub

    <Fact>
    Public Sub NewVehicleIsSavedAndListed()
        Dim Registration As String = NewRegistration()
        Dim Listed As List(Of String)
        Dim Dialogs As New ScreenDialogs()
        Dialogs.Drivers("frmVehicle_Details") =
            Sub(Details)
                ModalDialogs.Type(Details, "txtRegistration", Registration)
                ModalDialogs.Type(Details, "txtDescription", "Curtain sider")
                ModalDialogs.Press(Details, "cmdSave")
            End Sub
        Dialogs.Run(Function() New frmVehicles(),
                    Sub(Window)
                        ModalDialogs.Press(Window, "cmdNew")
                        ' Taken after the details dialog has closed, so the new registration must
                        ' already be listed.
                        Listed = Registrations(Window)
                        Window.Close()
                    End Sub,
                    Sub(Window) Window.ShowDialog(Admin()))

        Assert.Empty(Dialogs.Dialogs)
        Assert.Contains(Registration, Listed)
        Dim Saved As New DalviTra.Vehicle(CType(Registered(Registration).Single()("ID"), Guid))
        Assert.Equal("Curtain sider", Saved.Description)
        ' The driver never touched the enabled box, so a new vehicle must start enabled.
        Assert.True(Saved.Enabled)
        Assert.Equal(Admin().ID, Saved.LastModifiedBy)
    End Sub

    <Fact>
    Public Sub EditedVehicleIsSavedAndLeavesTheActiveList()
        Dim Registration As String = NewRegistration()
        Dim ID As Guid = AddVehicle(Registration, True)
        Dim Loaded As String = Nothing
        Dim Listed As List(Of String)
        Dim Dialogs As New ScreenDialogs()
        Dialogs.Drivers("frmVehicle_Details") =
            Sub(Details)
                Loaded = Details.Controls.Find("txtRegistration", True).Single().Text
                ModalDialogs.Type(Details, "txtDescription", "Sold")
                ' Disabling it must drop the vehicle from the active-only list.
                DirectCast(Details.Controls.Find("chkEnabled", True).Single(), CheckBox).Checked = False
                ModalDialogs.Press(Details, "cmdSave")
            End Sub
        Dialogs.Run(Function() New frmVehicles(),
                    Sub(Window)
                        SelectRow(Window, Registration)
                        ModalDialogs.Press(Window, "cmdEdit")
                        Listed = Registrations(Window)
                        Window.Close()
                    End Sub,
                    Sub(Window) Window.ShowDialog(Admin()))

        Assert.Empty(Dialogs.Dialogs)
        Assert.Equal(Registration, Loaded)
        Assert.DoesNotContain(Registration, Listed)
        Dim Saved As New DalviTra.Vehicle(ID)
        Assert.Equal("Sold", Saved.Description)
        Assert.False(Saved.Enabled)
    End Sub

    <Fact>
    Public Sub DeleteRemovesTheVehicleOnlyWhenConfirmed()
        Dim Registration As String = NewRegistration()
        AddVehicle(Registration, True)
        Dim AfterNo, AfterYes As List(Of String)
        Dim Dialogs As New ScreenDialogs()
        ' The first delete prompt is answered No and the second Yes.
        Dialogs.Answers.Enqueue("No")
        Dialogs.Answers.Enqueue("Yes")
        Dialogs.Run(Function() New frmVehicles(),
                    Sub(Window)
                        SelectRow(Window, Registration)
                        ModalDialogs.Press(Window, "cmdDelete")
                        ' After No the vehicle must still be listed.
                        AfterNo = Registrations(Window)
                        SelectRow(Window, Registration)
                        ModalDialogs.Press(Window, "cmdDelete")
                        AfterYes = Registrations(Window)
                        Window.Close()
                    End Sub,
                    Sub(Window) Window.ShowDialog(Admin()))

        ' Both prompts were recorded, and each starts with the resource caption and body.
        Assert.Equal(2, Dialogs.Dialogs.Count)
        Assert.All(Dialogs.Dialogs, Sub(Shown) Assert.StartsWith(Text("Delete_Vehicle_Caption") & " | " & Text("Delete_Vehicle_Body"), Shown))
        Assert.Contains(Registration, AfterNo)
        Assert.DoesNotContain(Registration, AfterYes)
        Assert.Empty(Registered(Registration))
    End Sub

    <Fact>
    Public Sub RegistrationIsRequired()
        ' Counted before the attempt, so an unwanted save would show as one more row.
        Dim Before As Integer = DalviTra.Vehicle.List(False).Rows.Count
        Dim StayedOpen As Boolean
        Dim Dialogs As New ScreenDialogs()
        Dialogs.Drivers("frmVehicle_Details") =
            Sub(Details)
                ModalDialogs.Type(Details, "txtDescription", "No plates")
                ModalDialogs.Press(Details, "cmdSave")
                ' Visible with no DialogResult means the save kept the dialog open.
                StayedOpen = Details.Visible AndAlso Details.DialogResult = DialogResult.None
                ModalDialogs.Press(Details, "cmdCancel")
            End Sub
        Dialogs.Run(Function() New frmVehicles(),
                    Sub(Window)
                        ModalDialogs.Press(Window, "cmdNew")
                        Window.Close()
                    End Sub,
                    Sub(Window) Window.ShowDialog(Admin()))

        Assert.Empty(Dialogs.Dialogs)
        Assert.True(StayedOpen)
        ' The row count is unchanged, so nothing was stored.
        Assert.Equal(Before, DalviTra.Vehicle.List(False).Rows.Count)
    End Sub

    <Fact>
    Public Sub DuplicateRegistrationIsRefused()
        Dim Registration As String = NewRegistration()
        ' The existing vehicle is inactive, which the refusal message points the user to.
        AddVehicle(Registration, False)
        Dim Dialogs As New ScreenDialogs()
        Dialogs.Drivers("frmVehicle_Details") =
            Sub(Details)
                ModalDialogs.Type(Details, "txtRegistration", Registration)
                ModalDialogs.Press(Details, "cmdSave")
                ' Cancel closes the dialog after the refused save.
                ModalDialogs.Press(Details, "cmdCancel")
            End Sub
        Dialogs.Run(Function() New frmVehicles(),
                    Sub(Window)
                        ModalDialogs.Press(Window, "cmdNew")
                        Window.Close()
                    End Sub,
                    Sub(Window) Window.ShowDialog(Admin()))

        Assert.Single(Dialogs.Dialogs)
        Assert.Contains("This vehicle already exists, please check the inactive vehicle list.", Dialogs.Dialogs(0))
        ' Only the seeded vehicle carries this registration.
        Assert.Single(Registered(Registration))
    End Sub

    <Fact>
    Public Sub ASingleClickOnAVehicleOpensNoEdit()
        Dim Registration As String = NewRegistration()
        AddVehicle(Registration, True)
        Dim Dialogs As New ScreenDialogs()
        Dialogs.Run(Function() New frmVehicles(),
                    Sub(Window)
                        SelectRow(Window, Registration)
                        Dim Cell As DataGridViewCell = Grid(Window).CurrentCell
                        ' Invoking the protected OnCellContentClick raises CellContentClick as a
                        ' single click would. No dialog may be recorded afterwards.
                        GetType(DataGridView).GetMethod("OnCellContentClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(Grid(Window), {New DataGridViewCellEventArgs(Cell.ColumnIndex, Cell.RowIndex)})
                        Window.Close()
                    End Sub,
                    Sub(Window) Window.ShowDialog(Admin()))

        Assert.Empty(Dialogs.Dialogs)
    End Sub

    ''' <summary>Opens the list as the start's menu does (Show) and tells whether it stayed open.</summary>
    Private Shared Function OpenFromMenu(Dialogs As ScreenDialogs, User As DalviTra.User) As Boolean
        Dim Opened As Boolean
        Dialogs.Run(Function() New frmVehicles(),
                    Sub(Window) Window.Close(),
                    Sub(Window)
                        ' Show(User) is the non-modal overload the menu uses. The list counts as
                        ' opened only if it is still alive and visible once Show returns.
                        Window.Show(User)
                        Opened = Not Window.IsDisposed AndAlso Window.Visible
                        ' Closed here only when it did open, because a refused list is already
                        ' gone.
                        If Opened Then Window.Close()
                    End Sub)
        Return Opened
    End Function

    <Fact>
    Public Sub NoUserIsRefused()
        Dim Dialogs As New ScreenDialogs()

        ' With no user the startup check refuses and nothing stays open.
        Assert.False(OpenFromMenu(Dialogs, Nothing))
        Assert.Equal({Text("Security_Startup_Caption") & " | " & Text("Security_Startup_Body")}, Dialogs.Dialogs)
    End Sub

    <Fact>
    Public Sub OnlyAdminOrFarmingUsersAreAdmitted()
        ' Users built in memory with only a username and roles; only FARMING, among these, is
        ' admitted.
        Dim Sales As New DalviTra.User With {.Username = "Sales.Clerk", .Roles = New List(Of String) From {"SALES"}}
        Dim Grower As New DalviTra.User With {.Username = "Farm.Manager", .Roles = New List(Of String) From {"FARMING"}}
        Dim Refused As New ScreenDialogs(), Admitted As New ScreenDialogs()

        Assert.False(OpenFromMenu(Refused, Sales))
        Assert.Equal({Text("Security_Check_Caption") & " | " & Text("Security_Check_Body")}, Refused.Dialogs)
        Assert.True(OpenFromMenu(Admitted, Grower))
        Assert.Empty(Admitted.Dialogs)
    End Sub
End Class
