''' <summary>
''' A modal dialog that checks a typed user name and password and reports through DialogResult
''' whether that account holds the Admin role. Authorise sets Yes and closes only when both fields
''' are filled, the password validates and the role check passes; Cancel sets No. The user object
''' stays in objUser for the caller to read after the dialog closes.
''' </summary>
Public Class frmPallet_TimeMachine_Admin_Authorise

    ''' <summary>
    ''' Replaced on each Authorise attempt, even when the password or role check then fails, so it
    ''' is meaningful only after a Yes result.
    ''' </summary>
    Public objUser As DalviTra.User

    Private Sub frmPallet_TimeMachine_Admin_Authorise_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        MyBase.Dispose()
    End Sub

    Private Sub frmPallet_TimeMachine_Admin_Authorise_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.No
        Me.Close()

    End Sub

    Private Sub cmdAuthorise_Click(sender As Object, e As EventArgs) Handles cmdAuthorise.Click
        Try
            Cursor.Current = Cursors.WaitCursor
            If txtUserName.Text.Length > 0 And txtPassword.Text.Length > 0 Then
                objUser = New DalviTra.User(txtUserName.Text)
                If objUser.ValidatePassword(txtPassword.Text) Then
                    If objUser.IsInRole("Admin") Then
                        Me.DialogResult = Windows.Forms.DialogResult.Yes
                        Me.Close()
                    Else
                        MessageBox.Show("The provided user is not an admin")
                    End If
                Else
                    MessageBox.Show("Username or Password is incorrect")
                End If
            Else

                MessageBox.Show("You did not enter a user name or password", "Details not supplied", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Catch ex As Exception

            ' Known sign-in failures, with the first three matched case-insensitively by message
            ' text, get the same reply as a failed password check; any other error shows its raw
            ' message with the handler's name as caption.
            If ex.Message.ToLower.Contains("unknown user") Or
                ex.Message.ToLower.Contains("bad password") Or
                ex.Message.ToLower.Contains("has been disabled") Or
                ex.Message.Contains("Object reference not set to an instance of an object.") Then

                MessageBox.Show("Username or Password is incorrect")

            Else
                MessageBox.Show(ex.Message, "Traceability.frmPallet_TimeMachine_Admin_Authorise.cmdAuthorise_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If


        Finally

            ' Runs on every path, including errors, so the wait cursor set at the start is always
            ' cleared.
            Cursor.Current = Cursors.Default
        End Try

    End Sub

End Class
