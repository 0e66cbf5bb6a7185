''' <summary>
''' A supervisor's (or administrator's) authorisation, with a reason, for a despatch step the rules
''' would refuse (pallets without a passed positive release). Returns Yes once the override is
''' logged, No when aborted. Opened by the despatch confirmation here and by 028's pallet despatch.
''' </summary>
Public Class frmDespatch_Supervisor_Override
    Inherits Form

    ''' <summary>
    ''' Public so a caller can read the user who authorised; it is assigned as soon as a user name
    ''' is looked up, even if the password or role check then fails.
    ''' </summary>
    Public objUser As DalviTra.User
    ''' <summary>
    ''' Passed to the override log as the process and event of the entry.
    ''' </summary>
    Protected Property OverrideProcess As String
    Protected Property OverrideEvent As String

    Friend WithEvents cmdAuthorise As New Button()
    Friend WithEvents cmdCancel As New Button()
    Friend WithEvents txtUserName As New TextBox()
    Friend WithEvents txtPassword As New TextBox()
    Friend WithEvents txtReason As New TextBox()

    Public Sub New()
        Text = "Supervisor Override || Sales | Despatch | Supervisor Override"
        Name = "frmDespatch_Supervisor_Override"
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(373, 318)

        Dim pnlHeader As New Panel() With {.Dock = DockStyle.Top, .Height = 126, .BackColor = Color.DimGray}
        cmdAuthorise.Name = "cmdAuthorise"
        cmdAuthorise.Text = "AUTHORISE"
        cmdAuthorise.BackColor = Color.PaleGreen
        cmdAuthorise.Location = New Point(9, 55)
        cmdAuthorise.Size = New Size(90, 50)
        cmdCancel.Name = "cmdCancel"
        cmdCancel.Text = "ABORT"
        cmdCancel.BackColor = Color.LightSalmon
        cmdCancel.Location = New Point(105, 55)
        cmdCancel.Size = New Size(90, 50)
        pnlHeader.Controls.AddRange(New Control() {cmdAuthorise, cmdCancel})

        txtUserName.Name = "txtUserName"
        txtUserName.Location = New Point(95, 147)
        txtUserName.Size = New Size(266, 20)
        txtPassword.Name = "txtPassword"
        txtPassword.Location = New Point(95, 184)
        txtPassword.Size = New Size(266, 20)
        txtPassword.PasswordChar = "*"c
        txtReason.Name = "txtReason"
        txtReason.Location = New Point(95, 219)
        txtReason.Size = New Size(266, 67)
        txtReason.Multiline = True

        Controls.AddRange(New Control() {txtUserName, txtPassword, txtReason,
            New Label() With {.Text = "User Name", .AutoSize = True, .Location = New Point(12, 150)},
            New Label() With {.Text = "Password", .AutoSize = True, .Location = New Point(12, 187)},
            New Label() With {.Text = "Reason", .AutoSize = True, .Location = New Point(12, 219)},
            pnlHeader})
    End Sub

    Private Sub frmDespatch_Supervisor_Override_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' The form disposes itself on close, so each override needs a new instance.
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Process and event are what the override log records (e.g. the despatch number and the rule
    ''' overridden).
    ''' </summary>
    Public Overloads Function ShowDialog(strProcess As String, strEvent As String) As DialogResult
        OverrideProcess = strProcess
        OverrideEvent = strEvent

        Return MyBase.ShowDialog()
    End Function

    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        ' ABORT returns No, not Cancel. Closing with the window's close box gives Cancel, so
        ' callers should treat only Yes as authorised.
        Me.DialogResult = DialogResult.No
        Me.Close()
    End Sub

    Private Sub cmdAuthorise_Click(sender As Object, e As EventArgs) Handles cmdAuthorise.Click
        Try
            Cursor.Current = Cursors.WaitCursor

            ' Both fields are needed before any lookup; with only a user name, focus moves to the
            ' password, and with no user name the click does nothing.
            If txtUserName.Text.Length > 0 And txtPassword.Text.Length > 0 Then
                ' A lookup or password failure may raise an exception; the Catch turns known
                ' messages into the same incorrect-credentials text.
                objUser = New DalviTra.User(txtUserName.Text)

                If objUser.ValidatePassword(txtPassword.Text) Then
                    ' Either role is enough to authorise.
                    If objUser.IsInRole("Supervisor") Or objUser.IsInRole("Admin") Then
                        ' The reason is checked only after the credentials and role pass, so a
                        ' blank reason never reaches the log.
                        If txtReason.Text.Trim.Length = 0 Then
                            MessageBox.Show("Please enter a reason for the override")
                            txtReason.Focus()
                        Else
                            ' The entry records the authorising user's ID under "Despatch" with
                            ' the caller's process and event and the reason as typed, untrimmed;
                            ' only after it is written is Yes returned.
                            DalviTra.Supervisor.Override_Log(objUser.ID, "Despatch", OverrideProcess, OverrideEvent, txtReason.Text)
                            Me.DialogResult = DialogResult.Yes
                            Me.Close()
                        End If
                    Else
                        MessageBox.Show("The provided user is not a Supervisor")
                    End If
                Else
                    MessageBox.Show("Username or Password is incorrect")
                End If
            ElseIf txtUserName.Text.Length > 0 Then
                txtPassword.Focus()
                txtPassword.SelectAll()
            End If

        Catch ex As Exception
            ' The message is lowercased before matching, so an unknown user, a bad password and a
            ' disabled account all show the same text.
            If ex.Message.ToLower().Contains("unknown user") Or ex.Message.ToLower.Contains("bad password") Or ex.Message.ToLower().Contains("has been disabled") Then
                MessageBox.Show("Username or Password is incorrect")
            Else
                MessageBox.Show(ex.Message, "Despatch.frmDespatch_Supervisor_Override.cmdAuthorise_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Finally
            ' Runs on every path, including the early returns through Close, so the wait cursor
            ' never stays after a click.
            Cursor.Current = Cursors.Default
        End Try
    End Sub
End Class
