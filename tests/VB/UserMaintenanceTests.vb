''' <summary>
''' Jobs of 017_UserMaintenance, driven through frmUserList as the start opens it (Show(User)):
''' the user list, a new or edited user with its password and roles (frmUserDetails), a deleted
''' user and the user log.
''' </summary>
Public Class UserMaintenanceTests

    ''' <summary>
    ''' The expected start of the entry recorded when the details form opens; the tests check the
    ''' rest of it with EndsWith, such as " | Username | NEW USER" for a new user.
    ''' </summary>
    Private Const Details As String = "User Details || System | User Maintenance | User Details"

    Public Sub New()
        ' xUnit builds a new instance for each test, so every test connects before touching the
        ' data layer or a screen.
        TestDatabase.Connect()
    End Sub

    ''' <summary>
    ''' Presses a button whose save or delete goes on to the field-labour service (the seed names a
    ''' partner, whom users are copied to) and waits until Done: the screen's own thread takes the
    ''' awaited rest of the handler, as the program's one UI thread does.
    ''' </summary>
    Private Shared Sub PressAndWait(Window As Form, Button As String, Optional Done As Func(Of Boolean) = Nothing)
        ' Set before the press, because an await captures the context that is current when it
        ' starts; with no context here the rest of the handler would resume on the thread pool.
        Threading.SynchronizationContext.SetSynchronizationContext(New ExportAccountsFieldLabourTests.ScreenContext(Window))
        ModalDialogs.Press(Window, Button)
        ' Waits for at most 30 seconds; on timeout it returns quietly and the caller's assertions
        ' report what is missing.
        Dim Until As Date = Now.AddSeconds(30)
        ' Without a Done condition the loop is skipped and the call returns as soon as the click
        ' handler gives control back.
        While Done IsNot Nothing AndAlso Not Done() AndAlso Now < Until
            ' DoEvents lets the queued continuation and any repaint run on this thread; Sleep
            ' keeps the loop from spinning.
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
    End Sub

    Private Shared Function Admin() As DalviTra.User
        ' Reloaded on each call, so it reflects the admin user as currently stored.
        Return New DalviTra.User(TestDatabase.AdminUsername)
    End Function

    Private Shared Function Scalar(Sql As String, ParamArray Values As Object()) As Object
        ' A separate connection for checks that go around the data layer; Using closes it even
        ' when the query fails.
        Using Connection As New System.Data.SqlClient.SqlConnection(DalviTra.Database_Connection.ConnectionString)
            Dim Command As New System.Data.SqlClient.SqlCommand(Sql, Connection)
            For i As Integer = 0 To Values.Length - 1
                ' Values bind by position, so the first value is @p0 and the second @p1.
                Command.Parameters.AddWithValue("@p" & i, Values(i))
            Next
            Connection.Open()
            ' ExecuteScalar returns the first column of the first row; callers turn counts into
            ' Long with CLng before comparing.
            Return Command.ExecuteScalar()
        End Using
    End Function

    ''' <summary>A username no other test uses.</summary>
    Private Shared Function NewUsername(Start As String) As String
        ' Start, a dot and eight lower-case hex digits, such as Edit.3f9a0c12; the
        ' repeated-username test upper-cases this to check that the clash ignores case.
        Return Start & "." & Guid.NewGuid.ToString("N").Substring(0, 8)
    End Function

    ''' <summary>A user saved through the data layer, with password Secret1 and the roles given.</summary>
    Private Shared Function SavedUser(Start As String, Enabled As Boolean, ParamArray Roles As String()) As DalviTra.User
        ' PasswordVersion is set in the initializer, so it is already in place when the Password
        ' assignment runs.
        Dim User As New DalviTra.User With {.Username = NewUsername(Start), .Name = Start & " Person", .eMailAddress = "", .Enabled = Enabled, .PasswordVersion = 2}
        User.Password = "Secret1"
        ' Save returns a task, and Wait blocks until it completes, because the role rows below
        ' need the saved user's ID.
        User.Save(False).Wait()
        For Each Role As String In Roles
            ' Each role is looked up by name in tblROLES and held against the new user's ID, with
            ' the admin recorded as AddedBy.
            Dim Held As New DalviTra.User_Roles With {.User = User.ID, .Role = CType(Scalar("SELECT ID FROM tblROLES WHERE Role = @p0", Role), Guid), .AddedBy = Admin().ID}
            Held.Save()
        Next
        Return User
    End Function

    Private Shared Function Grid(Window As Form, Name As String) As DataGridView
        ' Single fails the test when the named grid is missing or its name appears twice.
        Return DirectCast(Window.Controls.Find(Name, True).Single(), DataGridView)
    End Function

    Private Shared Function Column(Window As Form, Name As String) As List(Of String)
        ' Always reads dgUsers, which also carries the user log after cmdUserLog, so the log test
        ' can read its Machine column here.
        Return Grid(Window, "dgUsers").Rows.Cast(Of DataGridViewRow).Select(Function(Row) CStr(Row.Cells(Name).Value)).ToList()
    End Function

    ''' <summary>Finds a user with the search box, so that it is the grid's current row.</summary>
    Private Shared Sub Search(Users As Form, Text As String)
        ' Callers pass a full generated username, so the search can match only that user.
        ModalDialogs.Type(Users, "txtSearch", Text)
        ModalDialogs.Press(Users, "cmdSearch")
    End Sub

    ''' <summary>Ticks or clears a role's Assigned and Admin boxes in the details' role grid.</summary>
    Private Shared Sub Tick(Window As Form, Role As String, Assigned As Boolean, Optional AsAdmin As Boolean = False)
        ' Matches the Role cell text exactly, such as Sales; Single fails if the role is missing
        ' or listed twice.
        Dim Row As DataGridViewRow = Grid(Window, "dgRoles").Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells("Role").Value) = Role)
        Row.Cells("Assigned").Value = Assigned
        ' Admin is always written, so ticking a role without AsAdmin also clears its Admin box.
        Row.Cells("Admin").Value = AsAdmin
    End Sub

    Private Shared Sub Fill(Window As Form, Username As String, Name As String, Password As String, Confirm As String)
        ' The validation tests reuse this with an empty username, an empty password or a
        ' confirmation that differs.
        ModalDialogs.Type(Window, "txtUsername", Username)
        ModalDialogs.Type(Window, "txtName", Name)
        ModalDialogs.Type(Window, "txtPassword", Password)
        ModalDialogs.Type(Window, "txtConfirmPassword", Confirm)
    End Sub

    <Fact>
    Public Sub ListShowsActiveUsersAllUsersUncheckedAndTheSearchFiltersThem()
        Dim Active As DalviTra.User = SavedUser("Active", True)
        Dim Disabled As DalviTra.User = SavedUser("Disabled", False)
        ' With As New on several names, each gets its own list; they are filled with AddRange
        ' inside the drivers.
        Dim Listed, All, Found As New List(Of String)
        ' Starts at True so the assertion fails if the driver never ran.
        Dim IDShown As Boolean = True
        Dim Dialogs As New UserDialogs()
        Dialogs.Run(Admin(), Sub(Users)
                                 Listed.AddRange(Column(Users, "Username"))
                                 IDShown = Grid(Users, "dgUsers").Columns("ID").Visible
                                 ' Unticking is expected to reload the grid with disabled users as
                                 ' well.
                                 DirectCast(Users.Controls.Find("chkActiveUsersOnly", True).Single(), CheckBox).Checked = False
                                 All.AddRange(Column(Users, "Username"))
                                 Search(Users, Active.Username)
                                 Found.AddRange(Column(Users, "Username"))
                                 Users.Close()
                             End Sub)

        ' No message box appears on any of these steps.
        Assert.Empty(Dialogs.Dialogs)
        Assert.False(IDShown)
        Assert.Contains(Active.Username, Listed)
        Assert.DoesNotContain(Disabled.Username, Listed)
        Assert.Contains(Disabled.Username, All)
        Assert.Equal({Active.Username}, Found)
    End Sub

    <Fact>
    Public Sub NewUserIsSavedWithAnArgon2PasswordAndItsRoles()
        Dim Username As String = NewUsername("New")
        Dim Listed As New List(Of String)
        Dim Dialogs As New UserDialogs()
        ' Queued actions run in order on each modal window the list opens; this one fills in the
        ' new user's details.
        Dialogs.Answers.Enqueue(Sub(Window)
                                    Fill(Window, Username, "New Person", "Pa55word!", "Pa55word!")
                                    ModalDialogs.Type(Window, "txteMailAddress", "new.person@example.com")
                                    ' The role shown as Sales in the grid is read back from the
                                    ' saved user as SALES.
                                    Tick(Window, "Sales", True)
                                    PressAndWait(Window, "cmdSave")
                                End Sub)
        Dialogs.Run(Admin(), Sub(Users)
                                 ModalDialogs.Press(Users, "cmdNew")
                                 Listed.AddRange(Column(Users, "Username"))
                                 Users.Close()
                             End Sub)

        ' The one recorded entry is the details form itself; a valid save shows no message box.
        Assert.Single(Dialogs.Dialogs)
        Assert.StartsWith(Details, Dialogs.Dialogs(0))
        ' A new user's form shows NEW USER beside the Username prompt.
        Assert.EndsWith(" | Username | NEW USER", Dialogs.Dialogs(0))
        Assert.Contains(Username, Listed)
        Dim Saved As New DalviTra.User(Username)
        Assert.Equal("New Person", Saved.Name)
        Assert.Equal("new.person@example.com", Saved.eMailAddress)
        Assert.True(Saved.Enabled)
        ' Field_User stays false when the form leaves it unset.
        Assert.False(Saved.Field_User)
        Assert.Equal(2, Saved.PasswordVersion)
        Assert.True(Saved.ValidatePassword("Pa55word!"))
        ' A password that differs only in case fails, so validation is case sensitive.
        Assert.False(Saved.ValidatePassword("pa55word!"))
        Assert.Equal({"SALES"}, Saved.Roles)
        ' Sales was ticked without its Admin box.
        Assert.Empty(Saved.AdminRoles)
    End Sub

    <Fact>
    Public Sub EditedUserIsSavedWithItsNewPasswordAndRoles()
        ' Starts with the password Secret1 and the Sales role, both of which the edit must
        ' replace.
        Dim User As DalviTra.User = SavedUser("Edit", True, "Sales")
        Dim Dialogs As New UserDialogs()
        Dialogs.Answers.Enqueue(Sub(Window)
                                    ModalDialogs.Type(Window, "txtName", "Renamed Person")
                                    ModalDialogs.Type(Window, "txtPassword", "N3wSecret")
                                    ModalDialogs.Type(Window, "txtConfirmPassword", "N3wSecret")
                                    Tick(Window, "Sales", False)
                                    ' Stock is assigned with its Admin box ticked, so it must
                                    ' appear in both Roles and AdminRoles.
                                    Tick(Window, "Stock", True, True)
                                    PressAndWait(Window, "cmdSave")
                                End Sub)
        Dialogs.Run(Admin(), Sub(Users)
                                 Search(Users, User.Username)
                                 ModalDialogs.Press(Users, "cmdEdit")
                                 Users.Close()
                             End Sub)

        Assert.Single(Dialogs.Dialogs)
        Assert.StartsWith(Details, Dialogs.Dialogs(0))
        ' For an existing user the entry lists name and username, then the username in upper case
        ' beside the Username prompt; for example Edit.3f9a0c12 appears as EDIT.3F9A0C12.
        Assert.EndsWith(" | Edit Person | Name | " & User.Username & " | Username | " & User.Username.ToUpper, Dialogs.Dialogs(0))
        Dim Saved As New DalviTra.User(User.ID)
        Assert.Equal("Renamed Person", Saved.Name)
        Assert.Equal(User.Username, Saved.Username)
        Assert.True(Saved.ValidatePassword("N3wSecret"))
        ' The old password no longer validates.
        Assert.False(Saved.ValidatePassword("Secret1"))
        Assert.Equal({"STOCK"}, Saved.Roles)
        ' Sales was unticked, so only STOCK remains, and it holds admin.
        Assert.Equal({"STOCK"}, Saved.AdminRoles)
    End Sub

    <Fact>
    Public Sub DeletedUserIsRemovedWithItsRoles()
        Dim User As DalviTra.User = SavedUser("Delete", True, "Sales")
        Dim After As New List(Of String)
        Dim Dialogs As New UserDialogs()
        Dialogs.Run(Admin(), Sub(Users)
                                 Search(Users, User.Username)
                                 ' Waits until the refreshed grid no longer lists the user,
                                 ' because the delete finishes after an await; the 30 second limit
                                 ' stops a hang.
                                 PressAndWait(Users, "cmdDelete", Function() Not Column(Users, "Username").Contains(User.Username))
                                 After.AddRange(Column(Users, "Username"))
                                 Users.Close()
                             End Sub)

        Assert.Empty(Dialogs.Dialogs)
        Assert.DoesNotContain(User.Username, After)
        ' Counted straight from the tables, so the check does not go through the data layer.
        Assert.Equal(0L, CLng(Scalar("SELECT count(*) FROM tblUSERS WHERE ID = @p0", User.ID)))
        ' user is in double quotes because USER is a reserved word in SQL Server.
        Assert.Equal(0L, CLng(Scalar("SELECT count(*) FROM tblUSER_ROLES WHERE ""user"" = @p0", User.ID)))
    End Sub

    <Fact>
    Public Sub UserWhoHasLoggedOnIsDisabledInsteadOfDeleted()
        Dim User As DalviTra.User = SavedUser("LoggedOn", True, "Sales")
        ' One recorded log-on is what turns the delete into disabling the user.
        DalviTra.Log.LogOns(User, "BENCH", "1.0", "Launcher")
        Dim After As New List(Of String)
        Dim Dialogs As New UserDialogs()
        Dialogs.Run(Admin(), Sub(Users)
                                 Search(Users, User.Username)
                                 PressAndWait(Users, "cmdDelete", Function() Not Column(Users, "Username").Contains(User.Username))
                                 After.AddRange(Column(Users, "Username"))
                                 Users.Close()
                             End Sub)

        Assert.Empty(Dialogs.Dialogs)
        ' The user is absent because the list shows enabled users by default, not because the row
        ' is gone.
        Assert.DoesNotContain(User.Username, After)
        Dim Kept As New DalviTra.User(User.ID)
        Assert.False(Kept.Enabled)
        ' A disabled user keeps its roles.
        Assert.Equal({"SALES"}, Kept.Roles)
    End Sub

    <Fact>
    Public Sub AdministratorIsNotDeleted()
        Dim Dialogs As New UserDialogs()
        Dialogs.Run(Admin(), Sub(Users)
                                 Search(Users, TestDatabase.AdminUsername)
                                 ' No waiting here: the checks are only the refusal message and
                                 ' the admin staying enabled.
                                 ModalDialogs.Press(Users, "cmdDelete")
                                 Users.Close()
                             End Sub)

        Assert.Equal({"Unable to delete | The admin user can not be deleted"}, Dialogs.Dialogs)
        Assert.True(New DalviTra.User(TestDatabase.AdminUsername).Enabled)
    End Sub

    ''' <summary>The designer keeps USER LOG hidden; shown, it lists who logged on where.</summary>
    <Fact>
    Public Sub UserLogListsTheLogOns()
        Dim User As DalviTra.User = SavedUser("Log", True)
        ' A unique machine name picks out this test's log-on among all log rows.
        Dim Machine As String = "BENCH-" & Guid.NewGuid.ToString("N").Substring(0, 6)
        DalviTra.Log.LogOns(User, Machine, "1.0", "Launcher")
        Dim Machines, Usernames As New List(Of String)
        Dim Dialogs As New UserDialogs()
        Dialogs.Run(Admin(), Sub(Users)
                                 ' The button is made visible first, so it can be pressed as a
                                 ' user would press it.
                                 Users.Controls.Find("cmdUserLog", True).Single().Visible = True
                                 ModalDialogs.Press(Users, "cmdUserLog")
                                 Machines.AddRange(Column(Users, "Machine"))
                                 Usernames.AddRange(Column(Users, "Username"))
                                 Users.Close()
                             End Sub)

        Assert.Empty(Dialogs.Dialogs)
        ' Machine and Username come from the same rows, so the machine's index also locates that
        ' log-on's username.
        Dim Row As Integer = Machines.IndexOf(Machine)
        Assert.True(Row >= 0)
        Assert.Equal(User.Username, Usernames(Row))
    End Sub

    ''' <summary>Runs the details of a new user with what Fill gives, and reports whether the form stayed open.</summary>
    Private Shared Function TryNewUser(Dialogs As UserDialogs, Username As String, Password As String, Confirm As String) As Boolean
        Dim StillOpen As Boolean
        ' Queued before Run, so it drives the details form that cmdNew opens.
        Dialogs.Answers.Enqueue(Sub(Window)
                                    Fill(Window, Username, "Some Person", Password, Confirm)
                                    PressAndWait(Window, "cmdSave")
                                    ' Read before Close; a refused save leaves the form visible.
                                    StillOpen = Window.Visible
                                    Window.Close()
                                End Sub)
        Dialogs.Run(Admin(), Sub(Users)
                                 ModalDialogs.Press(Users, "cmdNew")
                                 Users.Close()
                             End Sub)
        ' StillOpen is set only if the queued action ran; otherwise it stays False and the
        ' caller's assertion fails.
        Return StillOpen
    End Function

    <Fact>
    Public Sub NewUserWithoutAUsernameIsNotSaved()
        ' Counted beforehand, to show that no row at all was added.
        Dim Before As Long = CLng(Scalar("SELECT count(*) FROM tblUSERS"))
        Dim Dialogs As New UserDialogs()

        ' Two spaces count as no username.
        Assert.True(TryNewUser(Dialogs, "  ", "Pa55word!", "Pa55word!"))
        ' Skip(1) drops the entry recorded for the details form itself, leaving only the message
        ' box.
        Assert.Equal({"Username required | Please enter the username."}, Dialogs.Dialogs.Skip(1))
        Assert.Equal(Before, CLng(Scalar("SELECT count(*) FROM tblUSERS")))
    End Sub

    <Fact>
    Public Sub NewUserWithoutAPasswordOrWithAWrongConfirmationIsNotSaved()
        Dim Username As String = NewUsername("Password")
        Dim NoPassword As New UserDialogs()
        Dim Mismatch As New UserDialogs()

        ' Each attempt has its own UserDialogs so their messages are compared separately; reusing
        ' the username is fine because neither attempt saves.
        Assert.True(TryNewUser(NoPassword, Username, "", ""))
        Assert.True(TryNewUser(Mismatch, Username, "Pa55word!", "Pa55word?"))
        Assert.Equal({"Password required | Please enter a password for the new user."}, NoPassword.Dialogs.Skip(1))
        Assert.Equal({"Password | The password and its confirmation do not match."}, Mismatch.Dialogs.Skip(1))
        Assert.Equal(Guid.Empty, DalviTra.User.UserIDFromUsername(Username))
    End Sub

    <Fact>
    Public Sub RepeatedUsernameIsRefusedAndLogged()
        Dim User As DalviTra.User = SavedUser("Twice", True)
        Dim Dialogs As New UserDialogs()

        ' The upper-cased copy of a lower-case username still clashes, so the duplicate check
        ' ignores case.
        Assert.True(TryNewUser(Dialogs, User.Username.ToUpper, "Pa55word!", "Pa55word!"))
        Assert.Equal(2, Dialogs.Dialogs.Count)
        ' The second entry's caption is the qualified name of the save handler, followed by the
        ' refusal text.
        Assert.Equal("User_Maintenance.frmUserDetails.cmdSave_Click | This user account already exists, please check the inactive user list.", Dialogs.Dialogs(1))
        Assert.Equal(1L, CLng(Scalar("SELECT count(*) FROM tblUSERS WHERE lower(Username) = lower(@p0)", User.Username)))
        ' The refusal is also written to the exception log, against the admin who is using the
        ' screen.
        Assert.Equal(1L, CLng(Scalar("SELECT count(*) FROM tblLOGS_EXCEPTIONS WHERE ""user"" = @p0 AND Message = 'This user account already exists, please check the inactive user list.'", Admin().ID)))
    End Sub

    <Fact>
    Public Sub UserWithoutTheAdminRoleIsRefused()
        ' Two roles, neither of them the admin role.
        Dim Clerk As DalviTra.User = SavedUser("Clerk", True, "Sales", "HR")
        Dim Dialogs As New UserDialogs()
        ' The driver closes the list only if it is still visible, so the run ends whether or not
        ' the user is refused.
        Dialogs.Run(New DalviTra.User(Clerk.ID), Sub(Users) If Users.Visible Then Users.Close())

        Assert.Equal({"Access Denied | " & DalviTra.Template.TemplateValue("Application_Access_Denied")}, Dialogs.Dialogs)
    End Sub

    <Fact>
    Public Sub ScreenWithoutAUserIsRefused()
        Dim Dialogs As New UserDialogs()
        Dialogs.Run(Nothing, Sub(Users) If Users.Visible Then Users.Close())

        Assert.Equal({"Invalid start up | " & DalviTra.Template.TemplateValue("Application_Invalid_StartUp")}, Dialogs.Dialogs)
    End Sub
End Class

''' <summary>ActionDialogs opening frmUserList for a user as the start does (Show).</summary>
Friend Class UserDialogs
    Inherits ActionDialogs

    Public Overloads Sub Run(User As DalviTra.User, Drive As Action(Of Form))
        ' Opens through the list's own Show(User) overload, as the start does, rather than
        ' ShowDialog; Modal:=False matches Show, which has no modal loop of its own.
        Run(Function() New User_Maintenance.frmUserList(), Sub(Window) DirectCast(Window, User_Maintenance.frmUserList).Show(User), Drive, Modal:=False)
    End Sub
End Class
