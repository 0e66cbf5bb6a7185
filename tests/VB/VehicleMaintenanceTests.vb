Imports Vehicle_Maintenance

''' <summary>
''' Jobs of 054_VehicleMaintenance, driven through frmVehicles as the start opens it
''' (New frmVehicles().ShowDialog(User)); NEW and EDIT open frmVehicle_Details from there.
''' </summary>
Public Class VehicleMaintenanceTests

    ''' <summary>The start points the data layer at the database before it makes a screen; frmVehicles loads its list while it is being made.</summary>
    Public Sub New()
        TestDatabase.Connect()
    End Sub

    Private Shared Function Text(Name As String) As String
        Return New Resources.ResourceManager("Vehicle_Maintenance.Strings", GetType(frmVehicles).Assembly).GetString(Name)
    End Function

    Private Shared Function Admin() As DalviTra.User
        Return New DalviTra.User(TestDatabase.AdminUsername)
    End Function

    ''' <summary>A registration no other test uses.</summary>
    Private Shared Function NewRegistration() As String
        Return "VT" & Guid.NewGuid().ToString("N").Substring(0, 8).ToUpper()
    End Function

    Private Shared Function AddVehicle(Registration As String, Enabled As Boolean) As Guid
        Dim Vehicle As New DalviTra.Vehicle With {.Registration = Registration, .Description = "Lorry " & Registration,
                                                   .Enabled = Enabled, .LastModifiedBy = Admin().ID}
        Vehicle.Save()
        Return Vehicle.ID
    End Function

    Private Shared Function Grid(Window As Form) As DataGridView
        Return DirectCast(Window.Controls.Find("dgVehicles", True).Single(), DataGridView)
    End Function

    Private Shared Function Registrations(Window As Form) As List(Of String)
        Return Grid(Window).Rows.Cast(Of DataGridViewRow).Select(Function(Row) CStr(Row.Cells("Registration").Value)).ToList()
    End Function

    Private Shared Sub SelectRow(Window As Form, Registration As String)
        Dim Row = Grid(Window).Rows.Cast(Of DataGridViewRow).Single(Function(R) CStr(R.Cells("Registration").Value) = Registration)
        Grid(Window).CurrentCell = Row.Cells("Registration")
    End Sub

    Private Shared Function Registered(Registration As String) As DataRow()
        Return DalviTra.Vehicle.List(False).Select("Registration = '" & Registration & "'")
    End Function

    <Fact>
    Public Sub ListShowsActiveVehiclesAllOnRequestAndFiltersBySearch()
        Dim Active As String = NewRegistration(), Inactive As String = NewRegistration()
        AddVehicle(Active, True)
        AddVehicle(Inactive, False)
        Dim ActiveOnly, All, Found As List(Of String)
        Dim IDHidden As Boolean
        Dim Dialogs As New VehicleDialogs()
        Dialogs.Run(Function() New frmVehicles(),
                    Sub(Window)
                        ActiveOnly = Registrations(Window)
                        IDHidden = Not Grid(Window).Columns("ID").Visible
                        DirectCast(Window.Controls.Find("chkActive", True).Single(), CheckBox).Checked = False
                        All = Registrations(Window)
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
        Dim Dialogs As New VehicleDialogs()
        Dialogs.Drivers("frmVehicle_Details") =
            Sub(Details)
                ModalDialogs.Type(Details, "txtRegistration", Registration)
                ModalDialogs.Type(Details, "txtDescription", "Curtain sider")
                ModalDialogs.Press(Details, "cmdSave")
            End Sub
        Dialogs.Run(Function() New frmVehicles(),
                    Sub(Window)
                        ModalDialogs.Press(Window, "cmdNew")
                        Listed = Registrations(Window)
                        Window.Close()
                    End Sub,
                    Sub(Window) Window.ShowDialog(Admin()))

        Assert.Empty(Dialogs.Dialogs)
        Assert.Contains(Registration, Listed)
        Dim Saved As New DalviTra.Vehicle(CType(Registered(Registration).Single()("ID"), Guid))
        Assert.Equal("Curtain sider", Saved.Description)
        Assert.True(Saved.Enabled)
        Assert.Equal(Admin().ID, Saved.LastModifiedBy)
    End Sub

    <Fact>
    Public Sub EditedVehicleIsSavedAndLeavesTheActiveList()
        Dim Registration As String = NewRegistration()
        Dim ID As Guid = AddVehicle(Registration, True)
        Dim Loaded As String = Nothing
        Dim Listed As List(Of String)
        Dim Dialogs As New VehicleDialogs()
        Dialogs.Drivers("frmVehicle_Details") =
            Sub(Details)
                Loaded = Details.Controls.Find("txtRegistration", True).Single().Text
                ModalDialogs.Type(Details, "txtDescription", "Sold")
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
        Dim Dialogs As New VehicleDialogs()
        Dialogs.Answers.Enqueue("No")
        Dialogs.Answers.Enqueue("Yes")
        Dialogs.Run(Function() New frmVehicles(),
                    Sub(Window)
                        SelectRow(Window, Registration)
                        ModalDialogs.Press(Window, "cmdDelete")
                        AfterNo = Registrations(Window)
                        SelectRow(Window, Registration)
                        ModalDialogs.Press(Window, "cmdDelete")
                        AfterYes = Registrations(Window)
                        Window.Close()
                    End Sub,
                    Sub(Window) Window.ShowDialog(Admin()))

        Assert.Equal(2, Dialogs.Dialogs.Count)
        Assert.All(Dialogs.Dialogs, Sub(Shown) Assert.StartsWith(Text("Delete_Vehicle_Caption") & " | " & Text("Delete_Vehicle_Body"), Shown))
        Assert.Contains(Registration, AfterNo)
        Assert.DoesNotContain(Registration, AfterYes)
        Assert.Empty(Registered(Registration))
    End Sub

    <Fact>
    Public Sub RegistrationIsRequired()
        Dim Before As Integer = DalviTra.Vehicle.List(False).Rows.Count
        Dim StayedOpen As Boolean
        Dim Dialogs As New VehicleDialogs()
        Dialogs.Drivers("frmVehicle_Details") =
            Sub(Details)
                ModalDialogs.Type(Details, "txtDescription", "No plates")
                ModalDialogs.Press(Details, "cmdSave")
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
        Assert.Equal(Before, DalviTra.Vehicle.List(False).Rows.Count)
    End Sub

    <Fact>
    Public Sub DuplicateRegistrationIsRefused()
        Dim Registration As String = NewRegistration()
        AddVehicle(Registration, False)
        Dim Dialogs As New VehicleDialogs()
        Dialogs.Drivers("frmVehicle_Details") =
            Sub(Details)
                ModalDialogs.Type(Details, "txtRegistration", Registration)
                ModalDialogs.Press(Details, "cmdSave")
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
        Assert.Single(Registered(Registration))
    End Sub

    ''' <summary>Opens the list as the start's menu does (Show) and tells whether it stayed open.</summary>
    Private Shared Function OpenFromMenu(Dialogs As VehicleDialogs, User As DalviTra.User) As Boolean
        Dim Opened As Boolean
        Dialogs.Run(Function() New frmVehicles(),
                    Sub(Window) Window.Close(),
                    Sub(Window)
                        Window.Show(User)
                        Opened = Not Window.IsDisposed AndAlso Window.Visible
                        If Opened Then Window.Close()
                    End Sub)
        Return Opened
    End Function

    <Fact>
    Public Sub NoUserIsRefused()
        Dim Dialogs As New VehicleDialogs()

        Assert.False(OpenFromMenu(Dialogs, Nothing))
        Assert.Equal({Text("Security_Startup_Caption") & " | " & Text("Security_Startup_Body")}, Dialogs.Dialogs)
    End Sub

    <Fact>
    Public Sub OnlyAdminOrFarmingUsersAreAdmitted()
        Dim Sales As New DalviTra.User With {.Username = "Sales.Clerk", .Roles = New List(Of String) From {"SALES"}}
        Dim Grower As New DalviTra.User With {.Username = "Farm.Manager", .Roles = New List(Of String) From {"FARMING"}}
        Dim Refused As New VehicleDialogs(), Admitted As New VehicleDialogs()

        Assert.False(OpenFromMenu(Refused, Sales))
        Assert.Equal({Text("Security_Check_Caption") & " | " & Text("Security_Check_Body")}, Refused.Dialogs)
        Assert.True(OpenFromMenu(Admitted, Grower))
        Assert.Empty(Admitted.Dialogs)
    End Sub
End Class

''' <summary>
''' Test helper in the manner of ModalDialogs for screens that open a dialog of their own: runs a
''' form modally on its own UI thread and drives it once shown; a window named in Drivers is
''' handed to its driver once when it is on screen, and every other window is recorded in Dialogs
''' and answered with the button captioned as the next of Answers (closed when there is none).
''' Drivers run from the message loop, so the timer goes on answering meanwhile, and after Shown,
''' so that a form that disposes itself on closing may be closed by them.
''' </summary>
Friend Class VehicleDialogs
    Public ReadOnly Dialogs As New List(Of String)
    Public ReadOnly Drivers As New Dictionary(Of String, Action(Of Form))
    Public ReadOnly Answers As New Queue(Of String)

    Public Sub Run(Of T As Form)(createForm As Func(Of T), drive As Action(Of T), show As Action(Of T))
        Dim Failure As Exception = Nothing
        Dim UiThread As New System.Threading.Thread(
            Sub()
                Try
                    Dim Target As T = createForm()
                    Dim Driven As New HashSet(Of Form) From {Target}
                    Dim Started As DateTime = DateTime.Now
                    Dim Answerer As New System.Windows.Forms.Timer With {.Interval = 100}
                    AddHandler Answerer.Tick,
                        Sub()
                            For Each OpenForm As Form In Application.OpenForms.Cast(Of Form).ToList()
                                If Not OpenForm.Visible Then Continue For
                                If (DateTime.Now - Started).TotalSeconds > 60 Then
                                    Dialogs.Add("time limit: " & OpenForm.Name)
                                    OpenForm.Close()
                                ElseIf Drivers.ContainsKey(OpenForm.Name) Then
                                    If Driven.Add(OpenForm) Then OpenForm.BeginInvoke(Drivers(OpenForm.Name), OpenForm)
                                ElseIf Not Driven.Contains(OpenForm) Then
                                    Dialogs.Add(Describe(OpenForm))
                                    Dim Answer As Button = Nothing
                                    If Answers.Count > 0 Then Answer = OpenForm.Controls.OfType(Of Button).FirstOrDefault(Function(b) b.Text.Replace("&", "") = Answers.Peek())
                                    If Answer IsNot Nothing Then
                                        Answers.Dequeue()
                                        Answer.PerformClick()
                                    Else
                                        OpenForm.Close()
                                    End If
                                End If
                            Next
                        End Sub
                    AddHandler Target.Shown, Sub() If Target.IsHandleCreated Then Target.BeginInvoke(New MethodInvoker(Sub() drive(Target)))
                    Answerer.Start()
                    show(Target)
                    Answerer.Stop()
                Catch ex As Exception
                    Failure = ex
                End Try
            End Sub)
        UiThread.SetApartmentState(System.Threading.ApartmentState.STA)
        UiThread.Start()
        UiThread.Join()
        If Failure IsNot Nothing Then Throw New Exception(Failure.Message, Failure)
    End Sub

    ''' <summary>Caption and text of a window (Mono's MessageBox draws its text itself).</summary>
    Private Shared Function Describe(Window As Form) As String
        Dim Parts As New List(Of String) From {Window.Text}
        Dim MonoText = Window.GetType.GetField("msgbox_text", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        If MonoText IsNot Nothing Then Parts.Add(CStr(MonoText.GetValue(Window)))
        Return String.Join(" | ", Parts)
    End Function
End Class
