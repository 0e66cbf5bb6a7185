' Provides a modal dialog in which a supervisor or admin authorises an override by entering their
' credentials and a reason. Callers open it through the ShowDialog overload, which stores the
' process and event names that are later written to the override log. The dialog returns Yes only
' after that log call completes, and No when cancelled.
Imports DalviTra

Public Class frmPallet_Despatch_Supervisor_Override
    ''' <summary>
    ''' Replaced on every authorise attempt that has both fields filled, so after a Yes result it
    ''' holds the authorising user.
    ''' </summary>
    Public objUser As User
    Protected Property OverrideProcess As String
    Protected Property OverrideEvent As String

    Private Sub frmPallet_Despatch_Supervisor_Override_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    Private Sub frmPallet_Despatch_Supervisor_Override_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    End Sub

    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.No
        Me.Close()
    End Sub

    ''' <summary>
    ''' Use this overload rather than the base ShowDialog so that the process and event are set
    ''' before any logging happens.
    ''' </summary>
    Public Overloads Function ShowDialog(strProcess As String, strEvent As String) As System.Windows.Forms.DialogResult
        OverrideProcess = strProcess
        OverrideEvent = strEvent

        Return MyBase.ShowDialog()
    End Function

    Private Sub cmdAuthorise_Click(sender As Object, e As EventArgs) Handles cmdAuthorise.Click
        Try
            Cursor.Current = Cursors.WaitCursor

            ' If only the username is filled, focus moves to the password field. If the username
            ' is empty, the click does nothing.
            If txtUserName.Text.Length > 0 And txtPassword.Text.Length > 0 Then
                objUser = New DalviTra.User(txtUserName.Text)

                If objUser.ValidatePassword(txtPassword.Text) Then
                    If objUser.IsInRole("Supervisor") Or objUser.IsInRole("Admin") Then
                        'Validation Passed - Call SP to Record Override.
                        If txtReason.Text.Trim.Length = 0 Then
                            MessageBox.Show("Please enter a reason for the override")
                            txtReason.Focus()
                        Else
                            ' Reached only after the password, the role and a non-blank reason all
                            ' pass. The reason is logged untrimmed.
                            Supervisor.Override_Log(objUser.ID, "Eldadex Desktop", OverrideProcess, OverrideEvent, txtReason.Text)
                            Me.DialogResult = Windows.Forms.DialogResult.Yes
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
            ' Login failures raised as exceptions are matched by their message text. Unknown,
            ' bad-password and disabled accounts all get the same reply as a wrong password.
            If ex.Message.ToLower().Contains("unknown user") Or ex.Message.ToLower.Contains("bad password") Or ex.Message.ToLower().Contains("has been disabled") Then
                MessageBox.Show("Username or Password is incorrect")
            Else
                MessageBox.Show(ex.Message, "Pallet_Movements.frmPallet_Despatch_Supervisor_Override.cmdAuthorise_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Finally
            ' Runs on every path, including after an error, so the wait cursor never stays on.
            Cursor.Current = Cursors.Default
        End Try

    End Sub
End Class
