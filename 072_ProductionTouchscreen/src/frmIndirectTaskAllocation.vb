' A touchscreen form that books a person onto an indirect labour task: the operator picks a task,
' scans or types an RFID tag, and the tag's person is clocked in to that task. Show or ShowDialog
' stores the current user and owner before the form appears. Load checks the labour licence, fills
' the task list and builds the clear timer. Accept validates the entry, saves an attendance
' record, shows a confirmation and starts the timer that blanks the confirmation after ten
' seconds.
Imports DalviTra

Public Class frmIndirectTaskAllocation

#Region "Properties"

    ''' <summary>
    ''' Set only by the Show and ShowDialog overloads; if the form is opened through the base
    ''' methods it stays Nothing, yet it is still passed to Save, Log.Exception and the manual
    ''' dialog.
    ''' </summary>
    Private Property CurrentUser As DalviTra.User

    ''' <summary>
    ''' The initializer gives FormClosing and Accept's Finally a timer to work on even if Load exits
    ''' at the licence check or throws before it builds its own timer.
    ''' </summary>
    Private Property timClearUITimer As New Timers.Timer

#End Region

#Region "Form Methods"

    ''' <summary>
    ''' Show's the form as a dialogue with owner and current user passed in. Useful for MDI hosting of form
    ''' </summary>
    ''' <param name="_Owner"></param>
    ''' <param name="_CurrentUser"></param>
    ''' <returns></returns>
    ''' <remarks>This method should be used to centre the form in the current MDI window</remarks>
    Public Shadows Function ShowDialog(ByVal _Owner As Form,
                                       ByVal _CurrentUser As DalviTra.User) As DialogResult

        ' Assigned before the base call because Load runs during the show and logs errors against
        ' this user.
        CurrentUser = _CurrentUser
        Owner = _Owner

        Return MyBase.ShowDialog()

    End Function

    ' ''' <summary>
    ' ''' Show's the form with owner and current user passed in. Useful for MDI hosting of form
    ' ''' </summary>
    ' ''' <param name="_Owner"></param>
    ' ''' <param name="_CurrentUser"></param>
    ' ''' <remarks>This method should be used to centre the form in the current MDI window</remarks>
    Public Shadows Sub Show(ByVal _Owner As Form,
                            ByVal _CurrentUser As DalviTra.User)

        CurrentUser = _CurrentUser
        Owner = _Owner

        MyBase.Show()

    End Sub

#End Region

#Region "Form Events"

    Private Sub frmIndirectTaskAllocation_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Try

            ' If the labour module is not licensed, the form closes from inside Load, and Exit Sub
            ' stops the task list and timer setup from running.
            If PritaRia.Licensed_Modules.Labour = False Then
                MessageBoxScreen.Show(Me, PritaRia.Licensed_Modules.Not_Licensed_Module_Message, PritaRia.Licensed_Modules.LicenseMessage_Title, MessageBoxButtons.OK, MessageBoxIcon.Information, False)
                Me.Close()
                Exit Sub
            End If

            Dim Dt_Tasks As DataTable = Labour_Indirect_Tasks.List(True, Nothing)

            ' A placeholder row with Guid.Empty as its ID goes in at index 0, so the combo opens
            ' on a prompt. Accept treats an empty task ID or name as no selection.
            Dim Dr_Dummy As DataRow = Dt_Tasks.NewRow()
            Dr_Dummy("Name") = My.Resources.Strings.PleaseSelectATask
            Dr_Dummy("ID") = Guid.Empty

            Dt_Tasks.Rows.InsertAt(Dr_Dummy, 0)

            ' The member names are set before DataSource so the binding uses the ID and Name
            ' columns as soon as it attaches.
            cboTasks.ValueMember = "ID"
            cboTasks.DisplayMember = "Name"
            cboTasks.DataSource = Dt_Tasks

            timClearUITimer = New Timers.Timer
            ' 10000 ms gives a 10 second delay. Elapsed fires on a thread-pool thread, not the UI
            ' thread, which is why the handler uses Invoke.
            timClearUITimer.Interval = 10000
            AddHandler timClearUITimer.Elapsed, AddressOf timClearUI_Elapsed

            txtRFIDTag.Text = String.Empty
            txtRFIDTag.Focus()

        Catch ex As Exception
            MessageBoxScreen.Show(Me, ex.Message, "frmIndirectTaskAllocation.frmIndirectTaskAllocation_Load", MessageBoxButtons.OK, MessageBoxIcon.Error, False)
            Log.Exception(CurrentUser, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Moves focus back to the tag box after a task is chosen, so the next scan goes there.
    ''' </summary>
    Private Sub cboTasks_SelectedValueChanged(sender As Object, e As EventArgs) Handles cboTasks.SelectedValueChanged
        txtRFIDTag.Focus()
    End Sub

    Private Sub cmdAccept_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAccept.Click

        Try

            lblUserInfo.Visible = False

            Dim Id_Task As Guid = Guid.Empty
            ' If parsing fails, Id_Task stays Guid.Empty and the check below reports that no task
            ' is selected.
            Guid.TryParse(cboTasks.SelectedValue.ToString(), Id_Task)

            Dim Labour_Task As New Labour_Indirect_Tasks(Id_Task)

            If Labour_Task.ID = Guid.Empty OrElse Labour_Task.Name = String.Empty Then
                MessageBoxScreen.Show(Me, My.Resources.Strings.PleaseSelectATask, My.Resources.Strings.NoTaskSelected, MessageBoxButtons.OK, MessageBoxIcon.Information, False)
                Exit Sub
            End If

            Dim RFID As RFID_Tag = Nothing

            ' Text that is only whitespace is trimmed to empty and counts as no tag entered.
            If txtRFIDTag.Text IsNot Nothing AndAlso txtRFIDTag.Text.Trim <> String.Empty Then
                RFID = New RFID_Tag(txtRFIDTag.Text.Trim)
            End If

            If RFID Is Nothing Then
                MessageBoxScreen.Show(Me, My.Resources.Strings.PleaseEnterARFIDTag, My.Resources.Strings.ErrorCaption, MessageBoxButtons.OK, MessageBoxIcon.Information, False)
                Exit Sub
            End If

            ' An empty Person or ID means the tag did not resolve to an assigned person. The
            ' message shows the text exactly as entered.
            If RFID.Person = Guid.Empty OrElse RFID.ID = Guid.Empty Then
                MessageBoxScreen.Show(Me, String.Format(My.Resources.Strings.RFID_Person_Not_Found, txtRFIDTag.Text), My.Resources.Strings.ErrorCaption, MessageBoxButtons.OK, MessageBoxIcon.Information, False)
                Exit Sub
            End If

            If RFID.Enabled = False Then
                MessageBoxScreen.Show(Me, My.Resources.Strings.RFID_Tag_Not_Enabled, My.Resources.Strings.ErrorCaption, MessageBoxButtons.OK, MessageBoxIcon.Error, False)
                Exit Sub
            End If

            ' The entry records only the clock-in time, person and task, and is saved under the
            ' current user.
            Dim New_Entry As New Person_Time_Of_Attendance_Indirect_Tasks
            New_Entry.ClockedIn = WELTERA_Functions.CurrentDateTime
            New_Entry.Person = RFID.Person
            New_Entry.Task = Labour_Task.ID
            New_Entry.Save(CurrentUser)

            Dim Ps As New Person(RFID.Person)

            lblUserInfo.Text = String.Format(My.Resources.Strings.RFID_Allocation_Sucsess, Ps.FirstName, Ps.Surname, Labour_Task.Name)
            lblUserInfo.Visible = True

        Catch ex As Exception
            MessageBoxScreen.Show(Me, ex.Message, "frmIndirectTaskAllocation.cmdAccept_Click", MessageBoxButtons.OK, MessageBoxIcon.Error, False)
            Log.Exception(CurrentUser, ex)
            lblUserInfo.Text = String.Empty
        Finally
            ' Finally runs on every path, including each validation Exit Sub, so the tag box is
            ' always cleared and refocused and the clear timer started.
            txtRFIDTag.Text = String.Empty
            txtRFIDTag.Focus()
            timClearUITimer.Start()
        End Try

    End Sub

    Private Sub timClearUI_Elapsed(ByVal sender As Object, ByVal e As Timers.ElapsedEventArgs)

        Try
            ' Stopping first makes the handler clear the label once per Start, rather than firing
            ' again every 10 seconds.
            timClearUITimer.Stop()

            ' The check avoids calling Invoke on a form that is already closed or being torn down.
            If Me.IsDisposed = False AndAlso Me.Disposing = False Then
                Me.Invoke(Sub()
                              ' Only the text is cleared; the label stays visible but empty until
                              ' Accept hides it at its next run.
                              lblUserInfo.Text = String.Empty
                          End Sub)

            End If
        Catch ex As Exception
            MessageBoxScreen.Show(Me, ex.Message, "frmIndirectTaskAllocation.timClearUI_Elapsed", MessageBoxButtons.OK, MessageBoxIcon.Error, False)
            Log.Exception(CurrentUser, ex)
        End Try

    End Sub

    Private Sub cmdManual_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdManual.Click

        Try

            ' Using disposes the manual dialog once it closes.
            Using New_Manual As New frmIndirectTaskAllocationManual()
                New_Manual.ShowDialog(Me, CurrentUser)
            End Using

        Catch ex As Exception
            MessageBoxScreen.Show(Me, ex.Message, "frmIndirectTaskAllocation.cmdManual_Click", MessageBoxButtons.OK, MessageBoxIcon.Error, False)
            Log.Exception(CurrentUser, ex)
        End Try

    End Sub

    Private Sub frmIndirectTaskAllocation_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Try
            ' The handler is detached before stopping and disposing, so later Elapsed raises no
            ' longer call into the closing form.
            RemoveHandler timClearUITimer.Elapsed, AddressOf timClearUI_Elapsed

            timClearUITimer.Stop()
            timClearUITimer.Dispose()

        Catch ex As Exception
            MessageBoxScreen.Show(Me, ex.Message, "frmIndirectTaskAllocation.frmIndirectTaskAllocation_FormClosing", MessageBoxButtons.OK, MessageBoxIcon.Error, False)
            Log.Exception(CurrentUser, ex)
        End Try

    End Sub

#End Region

End Class
