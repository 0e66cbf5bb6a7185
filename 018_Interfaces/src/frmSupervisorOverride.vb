' A modal dialog in which a second user authorises an action by entering a username, a password
' and, when asked, a reason. Callers open it through the ShowDialog overload. That overload stores
' the touchscreen flag, the current user and whether a reason is required, then hides the
' description label or reason panel when they are not used. Load sizes the form to the parts that
' are still visible. The Authorise button validates the input, loads the user by name, checks the
' password and accepts only the Supervisor or Admin role; on success it sets DialogResult to OK
' and leaves Reason and AuthorisingUser for the caller. In touchscreen mode, clicking any text box
' opens an on-screen keyboard.
Imports DalviTra

Public Class frmSupervisorOverride
    Private TouchscreenMode As Boolean
    Private CurrentUser As User
    Private ReasonRequired As Boolean

    ''' <summary>
    ''' Callers must use this overload rather than the base ShowDialog, because the fields it sets
    ''' drive both Load's height calculation and the authorise checks. If setup throws, the error is
    ''' logged and the dialog still opens.
    ''' </summary>
    Public Shadows Function ShowDialog(_TouchscreenMode As Boolean, _CurrentUser As User, _ReasonRequired As Boolean, Optional ByVal _Description As String = "") As DialogResult
        Try
            CurrentUser = _CurrentUser
            lblDescription.Text = _Description
            ' An empty or omitted description hides the label, so Load leaves its height out of
            ' the total.
            If lblDescription.Text = String.Empty Then
                lblDescription.Visible = False
            End If
            ReasonRequired = _ReasonRequired
            If Not ReasonRequired Then
                pnlReason.Visible = False
            End If
            TouchscreenMode = _TouchscreenMode
        Catch ex As Exception
            DalviTra.Log.Exception(CurrentUser, ex)
            ErrorMessageBox.Show(ex, "SupervisorOverride.ShowDialog", "")
        End Try

        Return MyBase.ShowDialog
    End Function

    Private Sub frmSupervisorOverride_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' The form height is 30 plus the heights of the title, header, username and password
            ' panels, plus the description label and reason panel only when they are visible. For
            ' example, with both optional parts hidden, just the four fixed panels and the 30
            ' count.
            Dim TotalHeight As Integer = 30
            TotalHeight += Me.pnlTitle.Height
            TotalHeight += Me.pnlHeader.Height
            If Me.lblDescription.Visible = True Then
                TotalHeight += Me.lblDescription.Height
            End If
            TotalHeight += Me.pnlUsername.Height
            TotalHeight += Me.pnlPassword.Height
            If Me.pnlReason.Visible = True Then
                TotalHeight += Me.pnlReason.Height
            End If
            Me.Height = TotalHeight
        Catch ex As Exception
            DalviTra.Log.Exception(CurrentUser, ex)
            ErrorMessageBox.Show(ex, "SupervisorOverride.frmSupervisorOverride_Load", "")
        End Try
    End Sub

    ''' <summary>
    ''' These are results for the caller and are meaningful only when the dialog returns OK. Both
    ''' may already be assigned when a later check fails and the dialog stays open.
    ''' </summary>
    Public Reason As String
    Public AuthorisingUser As User

    Private Sub cmdAuthorise_Click(sender As Object, e As EventArgs) Handles cmdAuthorise.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            ' A reason made only of whitespace counts as missing; the message is shown and the
            ' dialog stays open.
            If ReasonRequired Then
                If txtReason.Text.Trim = String.Empty Then
                    If TouchscreenMode Then
                        Dim msg As New TouchMessageboxMedium
                        msg.ShowDialog(My.Resources.Strings.ReasonRequired, My.Resources.Strings.ReasonRequiredTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        MessageBox.Show(My.Resources.Strings.ReasonRequired, My.Resources.Strings.ReasonRequiredTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                    Exit Sub
                End If
            End If
            Reason = txtReason.Text
            ' The username and password must both be non-blank. Otherwise no message is shown and
            ' focus moves to the first empty field, which is the password box when a username was
            ' typed.
            If txtUsername.Text.Trim.Length > 0 AndAlso txtPassword.Text.Trim.Length > 0 Then
                Try
                    ' The User constructor looks the user up by name. An exception whose message
                    ' contains "UNKNOWN USER", compared case-insensitively, is reported as invalid
                    ' credentials; any other exception is rethrown to the outer handler, which
                    ' logs it.
                    AuthorisingUser = New User(txtUsername.Text)
                Catch ex As Exception
                    If ex.Message.ToUpper.Contains("UNKNOWN USER") Then
                        If TouchscreenMode Then
                            Dim msg As New TouchMessageboxMedium
                            msg.ShowDialog(My.Resources.Strings.InvalidCredentials, My.Resources.Strings.InvalidCredentialsTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Else
                            MessageBox.Show(My.Resources.Strings.InvalidCredentials, My.Resources.Strings.InvalidCredentialsTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End If
                        Exit Sub
                    Else
                        Throw
                    End If
                End Try
                Dim passes As Boolean = True
                ' An empty ID is rejected before the password is checked. Both failures show the
                ' same invalid-credentials message, so the message does not reveal which part was
                ' wrong.
                If AuthorisingUser.ID = Guid.Empty Then
                    passes = False
                ElseIf Not AuthorisingUser.ValidatePassword(txtPassword.Text) Then
                    passes = False
                End If
                If Not passes Then
                    If TouchscreenMode Then
                        Dim msg As New TouchMessageboxMedium
                        msg.ShowDialog(My.Resources.Strings.InvalidCredentials, My.Resources.Strings.InvalidCredentialsTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        MessageBox.Show(My.Resources.Strings.InvalidCredentials, My.Resources.Strings.InvalidCredentialsTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                    Exit Sub
                Else
                    ' Only these two roles approve. Setting DialogResult closes the modal form;
                    ' every other path leaves it open for another attempt.
                    If AuthorisingUser.IsInRole("Supervisor") OrElse AuthorisingUser.IsInRole("Admin") Then
                        Me.DialogResult = Windows.Forms.DialogResult.OK
                    Else
                        If TouchscreenMode Then
                            Dim msg As New TouchMessageboxMedium
                            msg.ShowDialog(My.Resources.Strings.UnauthorisedUser, My.Resources.Strings.UnauthorisedUserTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Else
                            MessageBox.Show(My.Resources.Strings.UnauthorisedUser, My.Resources.Strings.UnauthorisedUserTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End If
                        Exit Sub
                    End If
                End If
            Else
                If txtUsername.Text.Trim.Length > 0 Then
                    txtPassword.Focus()
                Else
                    txtUsername.Focus()
                End If
            End If
        Catch ex As Exception
            DalviTra.Log.Exception(CurrentUser, ex)
            ErrorMessageBox.Show(ex, "SupervisorOverride.cmdAuthorise_Click", "")
        Finally
            ' Finally also runs on the Exit Sub paths, so the cursor is restored after every
            ' attempt.
            Cursor = Cursors.Arrow
        End Try
    End Sub

    ''' <summary>
    ''' The on-screen keyboard starts with the current text and replaces it only when confirmed with
    ''' OK; outside touchscreen mode, clicks do nothing extra.
    ''' </summary>
    Private Sub txtUsername_MouseClick(sender As Object, e As MouseEventArgs) Handles txtUsername.MouseClick
        Try
            If TouchscreenMode Then
                Dim keyboard As New kbdAlphaNumeric()
                If keyboard.ShowDialog(txtUsername.Text, False) = Windows.Forms.DialogResult.OK Then
                    txtUsername.Text = keyboard.Value
                End If
            End If
        Catch ex As Exception
            DalviTra.Log.Exception(CurrentUser, ex)
            ErrorMessageBox.Show(ex, "SupervisorOverride.txtUsername_MouseClick", "")
        End Try
    End Sub

    Private Sub txtPassword_MouseClick(sender As Object, e As MouseEventArgs) Handles txtPassword.MouseClick
        Try
            If TouchscreenMode Then
                Dim keyboard As New kbdAlphaNumeric()
                ' True is passed here, and only for the password field, unlike the username and
                ' reason boxes.
                If keyboard.ShowDialog(txtPassword.Text, True) = Windows.Forms.DialogResult.OK Then
                    txtPassword.Text = keyboard.Value
                End If
            End If
        Catch ex As Exception
            DalviTra.Log.Exception(CurrentUser, ex)
            ErrorMessageBox.Show(ex, "SupervisorOverride.txtPassword_MouseClick", "")
        End Try
    End Sub

    Private Sub txtReason_MouseClick(sender As Object, e As MouseEventArgs) Handles txtReason.MouseClick
        Try
            If TouchscreenMode Then
                Dim keyboard As New kbdAlphaNumeric()
                If keyboard.ShowDialog(txtReason.Text, False) = Windows.Forms.DialogResult.OK Then
                    txtReason.Text = keyboard.Value
                End If
            End If
        Catch ex As Exception
            DalviTra.Log.Exception(CurrentUser, ex)
            ErrorMessageBox.Show(ex, "SupervisorOverride.txtReason_MouseClick", "")
        End Try
    End Sub
End Class
