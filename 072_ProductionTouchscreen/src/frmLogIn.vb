''' <summary>
''' The terminal's log-in (standalone mode): user name and password from the touch keyboard; a
''' user with the touchscreen's roles opens the order board (frmOrders, borderless), whose "Log
''' off" brings this window back. "Connection" edits the database connection (frmSQLConnection).
''' </summary>
Public Class frmLogIn
    Inherits Form

    Friend WithEvents txtUsername As New TextBox With {.Name = "txtUsername"}
    Friend WithEvents txtPassword As New TextBox With {.Name = "txtPassword", .PasswordChar = "*"c}
    Friend WithEvents cmdLogIn As New Button With {.Name = "cmdLogIn", .Text = "Log In"}
    Friend WithEvents cmdConnection As New Button With {.Name = "cmdConnection", .Text = "Connection"}
    Friend WithEvents cmdExit As New Button With {.Name = "cmdExit", .Text = "Exit"}

    ''' <summary>The user who logged in last (Nothing until one has).</summary>
    Public Property CurrentUser As DalviTra.User

    Public Sub New()
        Name = "frmLogIn"
        Text = "Log In || Production | Production Touchscreen | Log In"
        FormBorderStyle = FormBorderStyle.None
        WindowState = FormWindowState.Maximized
        StartPosition = FormStartPosition.CenterScreen
        BackColor = Color.White
        ClientSize = New Size(1024, 768)
        Font = New Font("Microsoft Sans Serif", 18.0!, FontStyle.Bold)
        ForeColor = Color.DimGray

        Dim Logo As New PictureBox With {.Image = My.Resources.Eldadex100x100IconShadow, .SizeMode = PictureBoxSizeMode.Zoom}
        Logo.SetBounds(20, 20, 100, 100)
        Dim lblUsername As New Label With {.Text = "Username:", .TextAlign = ContentAlignment.MiddleRight}
        lblUsername.SetBounds(200, 200, 200, 40)
        txtUsername.SetBounds(410, 200, 400, 40)
        Dim lblPassword As New Label With {.Text = "Password:", .TextAlign = ContentAlignment.MiddleRight}
        lblPassword.SetBounds(200, 260, 200, 40)
        txtPassword.SetBounds(410, 260, 400, 40)
        For Each Button In {cmdLogIn, cmdConnection, cmdExit}
            Button.FlatStyle = FlatStyle.Flat
            Button.BackColor = Color.WhiteSmoke
        Next
        cmdLogIn.SetBounds(410, 330, 190, 75)
        cmdExit.SetBounds(620, 330, 190, 75)
        cmdConnection.SetBounds(20, 660, 190, 75)
        Controls.AddRange(New Control() {Logo, lblUsername, txtUsername, lblPassword, txtPassword, cmdLogIn, cmdExit, cmdConnection})
        AcceptButton = cmdLogIn
    End Sub

    ''' <summary>
    ''' Checks the user name and password and the touchscreen's roles (as frmOrders does); returns
    ''' the user, or Nothing after saying why not.
    ''' </summary>
    Public Function LogIn() As DalviTra.User
        Dim UserID As Guid = Guid.Empty
        If txtUsername.Text.Trim <> String.Empty Then UserID = DalviTra.User.UserIDFromUsername(txtUsername.Text.Trim)
        Dim User As DalviTra.User = Nothing
        If UserID <> Guid.Empty Then User = New DalviTra.User(UserID)
        If User Is Nothing OrElse Not User.Enabled OrElse Not User.ValidatePassword(txtPassword.Text) Then
            MessageBoxScreen.ShowDialog(Me, My.Resources.Strings.ErrorMessage_Login, My.Resources.Strings.ErrorMessage_Login_Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, False)
            Return Nothing
        End If
        If Not ((User.IsInRole("Admin") OrElse User.IsInRole("touchscreen_user")) Or User.IsInRoleAsAdmin("production")) Then
            MessageBoxScreen.ShowDialog(Me, My.Resources.Strings.ErrorMessage_Access_Denied, My.Resources.Strings.Access_Denied, MessageBoxButtons.OK, MessageBoxIcon.Warning, False)
            Return Nothing
        End If
        DalviTra.Log.LogOns(User, Environment.MachineName, Application.ProductVersion, "Production Touchscreen")
        Return User
    End Function

    Private Sub cmdLogIn_Click(sender As Object, e As EventArgs) Handles cmdLogIn.Click
        Try
            CurrentUser = LogIn()
            If CurrentUser Is Nothing Then
                txtPassword.Text = String.Empty
                Return
            End If

            ' The order board takes over the screen; this window goes (frmOrders' "Log off" opens a new one).
            Dim Orders As New frmOrders
            Try
                Orders.Show(Me, CurrentUser, frmOrders.SourceProgram.StandaloneTouchscreen)
            Catch ex As Exception When Orders.IsDisposed
                ' The board refused as it opened (no licence) and has logged off to a new log-in.
            End Try
            Close()
        Catch ex As Exception
            MessageBoxScreen.ShowDialog(Me, ex.Message, "Production_Touchscreen.frmLogIn.cmdLogIn_Click", MessageBoxButtons.OK, MessageBoxIcon.Error, False)
        End Try
    End Sub

    Private Sub txtUsername_Click(sender As Object, e As EventArgs) Handles txtUsername.Click, txtPassword.Click
        Try
            Dim txt As TextBox = DirectCast(sender, TextBox)
            Using Keyboard As New kbdAlphaNumeric
            If Keyboard.ShowDialog(txt.Text, txt Is txtPassword) = DialogResult.OK Then txt.Text = Keyboard.Value
            End Using
        Catch ex As Exception
            MessageBoxScreen.ShowDialog(Me, ex.Message, "Production_Touchscreen.frmLogIn.txtUsername_Click", MessageBoxButtons.OK, MessageBoxIcon.Error, False)
        End Try
    End Sub

    Private Sub cmdConnection_Click(sender As Object, e As EventArgs) Handles cmdConnection.Click
        Try
            Call New frmSQLConnection().ShowDialog(Me)
        Catch ex As ObjectDisposedException
            ' frmSQLConnection disposes itself as it closes.
        End Try
        DalviTra.Database_Connection.ConnectionString = My.Settings.TouchscreenConnectionString
    End Sub

    Private Sub cmdExit_Click(sender As Object, e As EventArgs) Handles cmdExit.Click
        Close()
    End Sub

    ''' <summary>The program ends with its last window.</summary>
    Private Sub frmLogIn_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        If Application.OpenForms.Count = 0 Then Application.Exit()
    End Sub
End Class
