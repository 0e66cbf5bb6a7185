''' <summary>
''' Signs a user in. LogIn checks, in order, that both fields are filled, that the trimmed name maps
''' to a user ID other than Guid.Empty, that the user is enabled and that the password validates,
''' and it stops with a message at the first failure. OK runs LogIn, hides the login window while
''' the menu runs modally for the returned user, and closes it once the menu closes.
''' </summary>
Public Class frmLogin

    ''' <summary>
    ''' Checks the user name and password; returns the user, or Nothing after saying why not.
    ''' </summary>
    Public Function LogIn() As DalviTra.User
        If txtUsername.Text.Trim = String.Empty Or txtPassword.Text = String.Empty Then
            MessageBox.Show("Please enter your user name and password.", Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return Nothing
        End If

        Dim UserID As Guid = DalviTra.User.UserIDFromUsername(txtUsername.Text.Trim)
        If UserID = Guid.Empty Then
            MessageBox.Show("Unknown User", Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return Nothing
        End If

        Dim User As New DalviTra.User(UserID)
        If Not User.Enabled Then
            MessageBox.Show("This user is disabled.", Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return Nothing
        End If
        ' The password is passed untrimmed, unlike the user name.
        If Not User.ValidatePassword(txtPassword.Text) Then
            MessageBox.Show("The password is incorrect.", Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return Nothing
        End If

        ' Only a successful sign-in is logged, with the machine name and the program version.
        DalviTra.Log.LogOns(User, Environment.MachineName, Application.ProductVersion, "Launcher")
        Return User
    End Function

    Private Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click
        Try
            Dim User As DalviTra.User = LogIn()
            If User Is Nothing Then Return

            Hide()
            Using Menu As New frmMenu
                Menu.ShowDialog(User)
            End Using
            Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        Close()
    End Sub
End Class
