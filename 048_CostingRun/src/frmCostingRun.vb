' Runs costings, or labour calculations when only labour is licensed, one day at a time across a
' chosen date range. The Show and ShowDialog overloads store the user before the form opens. On
' Load, the form checks that user, their role and the licensed modules, and closes if any check
' fails. The run button builds each day's data through Costings_Data, saves its dtCostings table,
' and in debug mode offers an Excel export of every table.
Imports DalviTra
Imports PritaRia
Imports Interfaces
Public Class frmCostingRun

#Region " Properties "
    Public Property CurrentUser As DalviTra.User
#End Region

#Region " Overridden Subs "
    ''' <summary>
    ''' CurrentUser must be set before the base dialog opens, because Load closes the form when it
    ''' is Nothing.
    ''' </summary>
    Overloads Function ShowDialog(User As DalviTra.User) As DialogResult
        CurrentUser = User
        Return MyBase.ShowDialog()
    End Function

    Overloads Sub Show(User As DalviTra.User)
        CurrentUser = User
        MyBase.Show()
    End Sub
#End Region

#Region " Child Form Events "

#End Region

#Region " Control Events "
    Private Sub frmCostingRun_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' The checks run in order: missing user, then role, then licence. The first one to
            ' fail shows its message and closes the form.
            If CurrentUser Is Nothing Then
                MessageBox.Show(My.Resources.Strings.Security_Startup_Body, My.Resources.Strings.Security_Startup_Caption, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Me.Close()
                Exit Sub
            ElseIf Not CurrentUser.IsInRole("Admin") AndAlso Not CurrentUser.IsInRole("Costings") Then
                MessageBox.Show(My.Resources.Strings.Security_Check_Body, My.Resources.Strings.Security_Check_Caption, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Me.Close()
                Exit Sub
            End If

            ' The form stays open if either module is licensed; when only Labour is licensed, the
            ' heading is relabelled below.
            If Not PritaRia.Licensed_Modules.Costings AndAlso Not PritaRia.Licensed_Modules.Labour Then
                MessageBox.Show(My.Resources.Strings.License_Body, My.Resources.Strings.License_Caption, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Close()
                Exit Sub
            End If
            If Not PritaRia.Licensed_Modules.Costings Then lblCostingRun.Text = My.Resources.Strings.LabourCalculationRun
        Catch ex As Exception
            ' Any error during loading is shown, logged and closes the form.
            ErrorMessageBox.Show(ex, "Costings.Costing_Run", "frmCostingRun_Load")
            Log.Exception(CurrentUser, ex)
            Me.Close()
        End Try
    End Sub
    Private Sub frmCostingRun_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' The form is disposed once closed, so this instance cannot be shown again.
        Me.Dispose()
    End Sub


    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    Private Async Sub cmdRun_Click(sender As Object, e As EventArgs) Handles cmdRun.Click
        Try
            Dim ST As DateTime = Now
            ' The setting's text is compared case-insensitively with "True"; any other value
            ' leaves debug mode off.
            Dim DebugMode As Boolean = DalviTra.Settings.Setting("Costings_Debug_Mode", False).ToUpper = Boolean.TrueString.ToUpper
            Me.Cursor = Cursors.WaitCursor
            ' The button stays disabled while the awaited run is in progress, which stops a second
            ' run from overlapping. The Finally block re-enables it.
            cmdRun.Enabled = False
            ' Last_Date is one day past the To date, so the To day is included. For example, From
            ' D1 10:00 and To D3 10:00 runs D1, D2 and D3. If From is later than To, no day runs
            ' but the completion message still shows.
            Dim Start As DateTime = dtpDateFrom.Value.Date, Last_Date As DateTime = dtpDateTo.Value.Date.AddDays(1)
            While Start < Last_Date

                Dim Costings As New Costings_Data(CurrentUser)
                ' Each day runs from midnight to 23:59:59. If that day is today, the end time is
                ' Now instead, so the run never reaches into the future.
                Dim DSCosts As DataSet = Await Costings.Process_Costings(Start.Date, If(Now.Date = Start.Date.AddDays(1).AddSeconds(-1).Date, Now, Start.Date.AddDays(1).AddSeconds(-1)), True)
                Dim Data = New DalviTra.Costings()
                ' Only the dtCostings table is saved; the other tables appear only in the debug
                ' export.
                Data.Save(CurrentUser, DSCosts.Tables("dtCostings"))

                If DebugMode Then
                    Dim oSave As New SaveFileDialog
                    oSave.FileName = String.Format("Eldadex Costings {0}.xlsx", Format(Now, "yyyy_MM_dd_HH_mm_ss"))
                    oSave.Filter = "Excel File (*.xlsx)|*.xlsx"
                    ' In debug mode the save dialog appears once per day. Cancelling it skips that
                    ' day's export, but the loop carries on.
                    If oSave.ShowDialog = DialogResult.OK Then
                        Dim Excel As New Common_Tasks.ExportToExcel(oSave.FileName)

                        For Each dt As DataTable In DSCosts.Tables
                            Excel.DataTables.Add(dt.TableName, dt)
                        Next
                        Excel.ExportFileLocation = oSave.FileName
                        Excel.Export(True, Nothing)
                        If IO.File.Exists(oSave.FileName) Then Process.Start(oSave.FileName)

                    End If
                End If
                Start = Start.AddDays(1)

            End While
            ' With a debugger attached, the elapsed seconds are shown instead of the completion
            ' message.
            If Debugger.IsAttached Then
                MessageBox.Show(String.Format(My.Resources.Strings.TotalRun, DateDiff(DateInterval.Second, ST, Now)))
            Else
                MessageBox.Show(String.Format(My.Resources.Strings.Complete_Message, dtpDateFrom.Value.ToLongDateString(), dtpDateTo.Value.ToLongDateString()), My.Resources.Strings.Complete)
            End If
        Catch ex As Exception
            ' An error stops the remaining days, while days already saved stay saved.
            ErrorMessageBox.Show(ex, "Costings.Costing_Run", "cmdRun_Click")
            Log.Exception(CurrentUser, ex)
        Finally
            cmdRun.Enabled = True
            Me.Cursor = Cursors.Arrow
        End Try

    End Sub
#End Region

#Region " Control Functions "

#End Region

#Region " Internal Functions "

#End Region

End Class
