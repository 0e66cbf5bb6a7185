' Lets an operator view and edit the touchscreen SQL connection string kept in application
' settings. On load the string is split into server, database, user and password fields and the
' Windows-authentication toggle. Save builds the string again and stores it. Editable text boxes
' open an on-screen keyboard. A guard flag stops the toggle handler from flipping the check box
' again when the form itself changes it.
Imports System.Data.SqlClient
Public Class frmSQLConnection
    ''' <summary>
    ''' While False, the toggle handler treats the call as a user action and flips the check box.
    ''' Set it to True first when only the image and fields should be refreshed.
    ''' </summary>
    Protected DisableLoop_WindowsAuth As Boolean = False

    ''' <summary>
    ''' Flipping Checked here raises CheckedChanged again. The nested call sees the flag set, so it
    ''' only updates the image and fields, and its Finally clears the flag before this call carries
    ''' on.
    ''' </summary>
    Private Sub chkWindowsAuthentication_CheckedChanged(sender As Object, e As EventArgs) Handles chkWindowsAuthentication.CheckedChanged, imgWindowsAuthenticiation.Click
        Try
            If DisableLoop_WindowsAuth = False Then
                DisableLoop_WindowsAuth = True
                chkWindowsAuthentication.Checked = Not chkWindowsAuthentication.Checked
            End If

            If chkWindowsAuthentication.Checked Then
                imgWindowsAuthenticiation.Image = My.Resources.notification_done
                ' Windows authentication shows the current Windows user and clears the password.
                ' Both boxes become read-only, so the keyboard handler skips them.
                txtUsername.Text = My.User.Name
                txtPassword.Text = String.Empty
            Else
                imgWindowsAuthenticiation.Image = My.Resources.notification_error
            End If

            txtUsername.ReadOnly = chkWindowsAuthentication.Checked
            txtPassword.ReadOnly = chkWindowsAuthentication.Checked
        Catch ex As Exception
            MessageBoxScreen.ShowDialog(Me, ex.Message, "frmSQLConnection Error - chkWindowsAuthentication_CheckedChanged", MessageBoxButtons.OK, MessageBoxIcon.Error, False)
        Finally
            DisableLoop_WindowsAuth = False
        End Try
    End Sub

    Private Sub frmSQLConnection_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        MyBase.Dispose()
    End Sub

    Private Sub frmSQLConnection_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Dim SettingsBuilder As New SqlConnectionStringBuilder(My.Settings.TouchscreenConnectionString)

            txtDatabase.Text = SettingsBuilder.InitialCatalog
            txtServer.Text = SettingsBuilder.DataSource
            txtUsername.Text = SettingsBuilder.UserID
            txtPassword.Text = SettingsBuilder.Password

            DisableLoop_WindowsAuth = True
            chkWindowsAuthentication.Checked = SettingsBuilder.IntegratedSecurity
            ' The nested handler's Finally cleared the flag, so it is set again. The direct call
            ' then only syncs the image and read-only state, which matters when Checked did not
            ' change and no event was raised.
            DisableLoop_WindowsAuth = True
            chkWindowsAuthentication_CheckedChanged(Me, e)

            AutoResizeForm()
        Catch ex As Exception
            MessageBoxScreen.ShowDialog(Me, ex.Message, "frmSQLConnection Error - frmSQLConnection_Load", MessageBoxButtons.OK, MessageBoxIcon.Error, False)
        End Try
    End Sub

    Protected Sub AutoResizeForm()
        Try
            ' A form taller than the screen's bottom edge is cut to 50 pixels short of it.
            If Me.Height > My.Computer.Screen.Bounds.Bottom Then Me.Height = My.Computer.Screen.Bounds.Bottom - 50
        Catch ex As Exception
            Throw New Exception(String.Format("{1}{0}({2})", vbCr, ex.Message, "Production_Touchscreen.frmOrders.AutoResizeForm"))
        End Try
    End Sub
    Private Sub txtPassword_Enter(sender As Object, e As EventArgs) Handles txtPassword.Click, txtPassword.Enter, txtUsername.Click, txtUsername.Enter, txtServer.Click, txtServer.Enter, txtDatabase.Click, txtDatabase.Enter
        Try
            Dim txt As TextBox = DirectCast(sender, TextBox)

            If txt.ReadOnly = False Then
                Using kbdAlphaNumeric As New Interfaces.kbdAlphaNumeric
                ' A PasswordChar of "*" asks the keyboard to mask input. The text changes only
                ' when the keyboard returns OK.
                If kbdAlphaNumeric.ShowDialog(txt.Text, txt.PasswordChar.ToString = "*") = Windows.Forms.DialogResult.OK Then txt.Text = kbdAlphaNumeric.Value
                End Using
            End If
        Catch ex As Exception
            MessageBoxScreen.ShowDialog(Me, ex.Message, "frmSQLConnection Error - txtPassword_Enter", MessageBoxButtons.OK, MessageBoxIcon.Error, False)
        End Try
    End Sub
    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Try
            ' The builder starts from the stored string, so any keywords this form does not show
            ' keep their current values.
            Dim SettingsBuilder As New SqlConnectionStringBuilder(My.Settings.TouchscreenConnectionString)
            SettingsBuilder.InitialCatalog = txtDatabase.Text
            SettingsBuilder.DataSource = txtServer.Text
            SettingsBuilder.UserID = txtUsername.Text
            SettingsBuilder.Password = txtPassword.Text
            SettingsBuilder.IntegratedSecurity = chkWindowsAuthentication.Checked

            My.Settings.TouchscreenConnectionString = SettingsBuilder.ConnectionString
            My.Settings.Save()

            Me.Close()
        Catch ex As Exception
            MessageBoxScreen.ShowDialog(Me, ex.Message, "frmSQLConnection Error - cmdSave_Click", MessageBoxButtons.OK, MessageBoxIcon.Error, False)
        End Try
    End Sub

    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub
End Class
