''' <summary>
''' A bulk-edit form for one day's attendance clockings. It lists the clockings by site and person,
''' lets the user tick rows and press Delete on rows, and then writes the ticked start time, end
''' time and lunch minutes to every ticked clocking. LoadData rebuilds the grid into dvPeople, the
''' view that both the Delete button and the Save path read. On save, cmdSave_Click splits that
''' view's table into ticked changes and deleted rows. ValidateDataChanges then checks the affected
''' people's indirect tasks and line allocations against the new window, SaveTheRecords writes the
''' clockings, and the day's labour calculations run again before the grid reloads.
''' </summary>
Public Class frmPeople_Allocation_Maintenance_Detail_BulkEdit
    ''' <summary>
    ''' Set by the Show and ShowDialog overloads before the form loads, so every save and every
    ''' error log in this form has a user to pass.
    ''' </summary>
    Private Property CurrentUser As DalviTra.User
    ''' <summary>
    ''' The view bound to dgPeople, replaced on each reload; its table keeps rows marked Deleted
    ''' from the grid until Save reads them.
    ''' </summary>
    Dim dvPeople As New DataView
    ''' <summary>
    ''' Stays False while Load binds the two combo boxes, so the SelectedValueChanged events raised
    ''' during binding do not run the query in LoadData before both combos have a value.
    ''' </summary>
    Dim booHasFormLoaded As Boolean = False

    ''' <summary>
    ''' Stores the user before MyBase.ShowDialog, because ShowDialog raises the Load event, which
    ''' already needs CurrentUser.
    ''' </summary>
    Overloads Function ShowDialog(_CurrentUser As DalviTra.User) As System.Windows.Forms.DialogResult
        CurrentUser = _CurrentUser

        Return MyBase.ShowDialog()
    End Function

    Overloads Sub Show(_CurrentUser As DalviTra.User)
        CurrentUser = _CurrentUser

        MyBase.Show()
    End Sub

    Private Sub frmPeople_Allocation_Maintenance_Detail_BulkEdit_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Try
            Dim cmbsource As DataTable = DalviTra.Person.List(True, Nothing, Nothing, Nothing)

            ' Adds an "All" entry with an empty Guid at position 0 so that it is listed first; its
            ' ID goes to the bulk edit query like any person ID.
            Dim newrowPeople As DataRow = cmbsource.NewRow
            newrowPeople.Item("ID") = Guid.Empty
            newrowPeople.Item("First Name") = My.Resources.Strings.All
            newrowPeople.Item("Surname") = String.Empty
            cmbsource.Rows.InsertAt(newrowPeople, 0)

            ' Binding the data source raises SelectedValueChanged, but LoadData ignores it here
            ' because booHasFormLoaded is still False.
            cboPeople.DataSource = cmbsource
            cboPeople.ValueMember = "ID"
            cboPeople.DisplayColumns = "First Name;Surname"

            Dim cmbsourceSite As DataTable = DalviTra.Site.List()

            Dim newrowSite As DataRow = cmbsourceSite.NewRow
            newrowSite.Item("ID") = Guid.Empty
            newrowSite.Item("Name") = My.Resources.Strings.All

            cmbsourceSite.Rows.InsertAt(newrowSite, 0)

            cboSite.DataSource = cmbsourceSite
            cboSite.DisplayColumns = "Name"
            cboSite.ValueMember = "ID"


            ' Set only after both combos are bound, so the explicit LoadData call below is the
            ' first one that queries the database.
            booHasFormLoaded = True

            LoadData()

            ' The key handler is added once here, not in LoadData, so it is not attached again
            ' each time the grid reloads.
            AddHandler dgPeople.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp
        Catch ex As Exception
            MessageBox.Show(ex.Message, "frmPeople_Allocation_Maintenance_Detail_BulkEdit.Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Runs on every change of day, site or person. The query part is skipped until the form has
    ''' loaded, but the default times and the column formatting always run.
    ''' </summary>
    Protected Sub LoadData() Handles dtpStartDate.ValueChanged, cboPeople.SelectedValueChanged, cboSite.SelectedValueChanged
        Try
            Dim strStartTime As String
            Dim strEndTime As String
            If booHasFormLoaded Then
                ' The query covers the whole selected day, from midnight to 23:59:59. Both combo
                ' values must parse as Guids, which holds for the empty Guid of the "All" row as
                ' well.
                dvPeople = New DataView(DalviTra.Time_of_Attendance_Clocking.People_Bulk_Edit_List(dtpStartDate.Value.Date, dtpStartDate.Value.Date.AddDays(1).AddSeconds(-1), New Guid(cboSite.SelectedValue.ToString()), New Guid(cboPeople.SelectedValue.ToString())))
                ' The query result has no Edit column, so an unbound Boolean column is added to
                ' each new table. Its cells start as DBNull, which cmdSave_Click treats as not
                ' ticked.
                dvPeople.Table.Columns.Add("Edit", GetType(Boolean))

                dgPeople.DataSource = dvPeople
                ' Moves Edit to the leftmost position so the tick box comes first whatever column
                ' order the query returns.
                dgPeople.Columns("Edit").DisplayIndex = 0

                dgPeople.Focus()

                ' The button column belongs to the grid rather than to the data, so it survives a
                ' rebind and must be added only once.
                If Not dgPeople.Columns.Contains("Delete") Then
                    Dim btn2 As New DataGridViewButtonColumn
                    btn2.Name = "Delete"
                    btn2.HeaderText = "Delete"
                    btn2.UseColumnTextForButtonValue = True
                    btn2.DataPropertyName = "Delete"
                    btn2.Text = "X"
                    btn2.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                    btn2.ReadOnly = True
                    dgPeople.Columns.Add(btn2)
                    dgPeople.Columns("Delete").DisplayIndex = 1
                End If
            End If

            ' The setting is read as "h:m:s" and placed on the selected day. For example,
            ' "07:30:00" splits into 7, 30 and 0 and gives the day at 07:30:00. A value that does
            ' not have exactly three parts leaves the picker unchanged.
            strStartTime = DalviTra.Settings.Setting("TimeAttendance_DefaultStartTime", False)
            If strStartTime.Split(":"c).Count = 3 Then
                Dim dtmStartTime As Date = dtpStartDate.Value.Date
                dtmStartTime = dtmStartTime.AddHours(CInt(strStartTime.Split(":"c)(0)))
                dtmStartTime = dtmStartTime.AddMinutes(CInt(strStartTime.Split(":"c)(1)))
                dtmStartTime = dtmStartTime.AddSeconds(CInt(strStartTime.Split(":"c)(2)))
                dtpStartTime.Value = dtmStartTime
            End If


            ' Same parsing as the start time, for the end-time picker.
            strEndTime = DalviTra.Settings.Setting("TimeAttendance_DefaultEndTime", False)
            If strEndTime.Split(":"c).Count = 3 Then
                Dim dtmEndTime As Date = dtpStartDate.Value.Date
                dtmEndTime = dtmEndTime.AddHours(CInt(strEndTime.Split(":"c)(0)))
                dtmEndTime = dtmEndTime.AddMinutes(CInt(strEndTime.Split(":"c)(1)))
                dtmEndTime = dtmEndTime.AddSeconds(CInt(strEndTime.Split(":"c)(2)))
                dtpEndTime.Value = dtmEndTime
            End If

            ' Called on every reload because the grid rebuilds its columns for each new DataView,
            ' which loses the earlier hiding and read-only settings.
            AddFormatColumns()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "frmPeople_Allocation_Maintenance_Detail_BulkEdit.LoadData", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Hides Guid-typed columns such as the IDs. When there are rows, it locks and tints every
    ''' column except Edit; the Edit column is tinted only when it has been made read-only.
    ''' </summary>
    Public Sub AddFormatColumns()
        Try
            Dim column As DataGridViewColumn
            For Each column In dgPeople.Columns
                If column.ValueType Is GetType(Guid) Then
                    column.Visible = False
                End If
            Next

            ' With no rows, the columns are left editable and untinted; only the Guid hiding is
            ' applied.
            If dgPeople.Rows.Count > 0 Then
                For Each col As DataGridViewColumn In dgPeople.Columns
                    If Not col.Name.ToUpper = "EDIT" Then
                        col.ReadOnly = True
                        col.DefaultCellStyle.BackColor = Color.MistyRose
                    Else
                        If col.ReadOnly Then
                            col.DefaultCellStyle.BackColor = Color.MistyRose
                        End If
                    End If
                Next
            End If
        Catch ex As Exception
            Throw New Exception(ex.Message & Environment.NewLine _
                                & "frmPeople_Allocation_Maintenance_Detail_BulkEdit.AddFormatColumns", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Applies the search text as a RowFilter on the bound view. Because that view is dvPeople
    ''' itself, grid row indexes still match dvPeople indexes for the Delete button.
    ''' </summary>
    Private Sub cmdSearch_Click(sender As System.Object, e As System.EventArgs) Handles cmdSearch.Click
        Try
            Me.Cursor = Cursors.WaitCursor

            If Not dgPeople.DataSource Is Nothing Then
                With CType(dgPeople.DataSource, DataView)
                    .RowFilter = DalviTra.WELTERA_Functions.Search(CType(dgPeople.DataSource, DataView), txtSearch.Text)
                End With
            End If

            txtSearch.Focus()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "frmPeople_Allocation_Maintenance_Detail_BulkEdit.cmdSearch_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub

    ''' <summary>
    ''' Ticks or clears Edit on every grid row. Cells made read-only by a Delete click are skipped,
    ''' so those rows stay ticked.
    ''' </summary>
    Private Sub SelectAll(Edit As Boolean)
        Try
            Me.Cursor = Cursors.WaitCursor

            If Not dvPeople.Table Is Nothing Then
                If dvPeople.Table.Rows.Count > 0 Then
                    For Each row As DataGridViewRow In dgPeople.Rows
                        If Not row.Cells("Edit").ReadOnly Then
                            row.Cells("Edit").Value = Edit
                        End If
                    Next

                    ' Commits the pending cell edit so the values reach the DataTable, then moves
                    ' the selection to the last row's Edit cell so no cell is left in edit mode.
                    dgPeople.EndEdit()
                    dgPeople.CurrentCell = Nothing
                    dgPeople.Rows(dgPeople.Rows.Count - 1).Cells("Edit").Selected = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "frmPeople_Allocation_Maintenance_Detail_BulkEdit.SelectAll", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub

    ''' <summary>
    ''' The box is also cleared after a save, and that runs SelectAll(False) again on the reloaded
    ''' grid.
    ''' </summary>
    Private Sub chkCheckAll_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkCheckAll.CheckedChanged
        Try
            SelectAll(chkCheckAll.Checked)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "frmPeople_Allocation_Maintenance_Detail_BulkEdit.chkCheckAll_CheckedChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Handles only clicks on the Delete button column; clicks on headers (index -1) and on other
    ''' columns fall through.
    ''' </summary>
    Private Sub dgPeople_CellClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgPeople.CellClick
        Try
            Dim personId As Guid

            If e.RowIndex >= 0 Then
                If e.ColumnIndex >= 0 AndAlso dgPeople.Columns(e.ColumnIndex).Name.ToUpper = "DELETE" Then
                    ' A clocking with no Clocked Out value is still open and cannot be deleted.
                    If dgPeople.Rows(e.RowIndex).Cells("Clocked Out").Value Is DBNull.Value Then
                        MessageBox.Show(My.Resources.Strings.CantDeleteOpenClockings)
                    Else
                        If MessageBox.Show(My.Resources.Strings.DeleteEmployeeBulkEditRecord, My.Resources.Strings.DeleteRowConfirm, MessageBoxButtons.YesNo, MessageBoxIcon.Error) = Windows.Forms.DialogResult.Yes Then
                            ' The grid is bound to dvPeople, so a grid row index is also a view
                            ' index and gives the person of the clicked row.
                            personId = New Guid(dvPeople(e.RowIndex)("Person ID").ToString)
                            ' Every other row of the same person is locked and ticked, so the save
                            ' rewrites all of that person's remaining clockings along with the
                            ' deletion.
                            For Each row As DataGridViewRow In dgPeople.Rows
                                If New Guid(row.Cells("Person ID").Value.ToString) = personId Then
                                    row.Cells("Edit").ReadOnly = True
                                    row.Cells("Edit").Value = True
                                End If
                            Next
                            ' Marks the row Deleted in the table instead of removing it, so
                            ' cmdSave_Click can find it later with DataViewRowState.Deleted.
                            dvPeople(e.RowIndex).Delete()
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "frmPeople_Allocation_Maintenance_Detail_BulkEdit.dgPeople_CellClick", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Disposes the form when it closes, whether it was opened with Show or ShowDialog.
    ''' </summary>
    Private Sub frmPeople_Allocation_Maintenance_Detail_BulkEdit_FormClosed(sender As System.Object, e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' Each check that fails uses Exit Try, which still runs Finally, so the cursor is always
    ''' restored.
    ''' </summary>
    Private Sub cmdSave_Click(sender As System.Object, e As System.EventArgs) Handles cmdSave.Click
        Try
            Me.Cursor = Cursors.WaitCursor

            ' This compares the picker's full value, which LoadData set to the selected day plus
            ' the default time.
            If dtpStartTime.Value > Date.Now Then
                MessageBox.Show(My.Resources.Strings.Date_Cannot_Be_Greater_Than_Now, My.Resources.Strings.Date_Cannot_Be_Greater_Than_Now_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Try
            End If

            If dtpStartTime.Value > dtpEndTime.Value Then
                MessageBox.Show(My.Resources.Strings.Start_Time_Cannot_be_Greater_Than_Finish, My.Resources.Strings.Date_Cannot_Be_Greater_Than_Now_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Try
            End If

            ' At least one of the three fields must be ticked, or the save would write nothing.
            If Not chkStartTime.Checked AndAlso Not chkEndTime.Checked AndAlso Not chkLunchMinutes.Checked Then
                MessageBox.Show(My.Resources.Strings.NoDetailsWillBeModified, My.Resources.Strings.NoDetailsWillBeModified_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Try
            End If

            ' AcceptChanges on the copy removes the rows marked Deleted, so only live rows can be
            ' kept as changes.
            Dim changes As DataTable = dvPeople.Table.Copy
            changes.AcceptChanges()

            ' remove rows that have not been marked for edit
            For Each row As DataRow In changes.Rows
                ' An Edit cell that was never ticked is DBNull, and it is treated the same as
                ' False.
                If row("Edit") Is DBNull.Value OrElse Not Boolean.Parse(row("Edit").ToString) Then
                    row.Delete()
                End If
            Next

            ' Commits the Delete calls from the loop above, which removes the unticked rows.
            ' Rows.Count then counts only the ticked ones.
            changes.AcceptChanges()

            ' exit if nothing to save
            If changes.Rows.Count = 0 Then
                MessageBox.Show(My.Resources.Strings.NoRowsSelected, My.Resources.Strings.NoRowsSelected_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Try
            End If

            ' get the deleted rows from the original data table
            Dim deletions As DataTable = dvPeople.Table.Clone
            Dim deletedRow As DataRow
            ' ImportRow keeps each row's Deleted state. The later RejectChanges turns them back
            ' into unchanged rows so their ID, Person ID and Person values can be read.
            For Each deletedRow In dvPeople.Table.Select(String.Empty, String.Empty, DataViewRowState.Deleted)
                deletions.ImportRow(deletedRow)
            Next
            deletions.RejectChanges()

            ' confirm changes
            Dim dtErrors As DataTable = ValidateDataChanges(changes, deletions)
            ' Any row in the result means a conflict, and it is shown with nothing saved. Note
            ' that ValidateDataChanges has already saved its task and allocation edits when it
            ' returned no rows.
            If Not dtErrors Is Nothing Then
                If dtErrors.Rows.Count > 0 Then
                    Dim f As New Interfaces.frmErrorWithDatatableData()
                    f.ShowDialog(Me, dtErrors, My.Resources.Strings.ConflictsChangingData)
                    Exit Try
                End If
            End If

            ' save the changes
            SaveTheRecords(changes, deletions)

            ' Reruns the labour calculations for the whole selected day after the clockings have
            ' been written, then reloads the grid.
            Dim Clockings As New DalviTra.Labour(CurrentUser)
            Clockings.RunCalculations(dtpStartDate.Value.Date, dtpStartDate.Value.Date.AddDays(1).AddSeconds(-1), CurrentUser, True)


            MessageBox.Show(My.Resources.Strings.Changes_Saved, My.Resources.Strings.Records_Saved_Vaption, MessageBoxButtons.OK, MessageBoxIcon.Information)

            LoadData()
            chkCheckAll.Checked = False

        Catch ex As Exception
            MessageBox.Show(ex.Message, "frmPeople_Allocation_Maintenance_Detail_BulkEdit.cmdSave_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub

    ''' <summary>
    ''' Returns a Person/Task table of conflicts. When that table is empty, it also saves the
    ''' trimmed indirect tasks and line allocations before the clockings are written.
    ''' </summary>
    Protected Function ValidateDataChanges(Changes As DataTable, Deletions As DataTable) As DataTable
        Try
            Dim StartDate, EndDate As Date
            Dim PTOList As New List(Of DalviTra.Person_Time_Of_Attendance_Indirect_Tasks)
            Dim PA As New List(Of DalviTra.Production_Line_Person_Allocations)
            Dim Results As DataTable
            Dim PTOIDataTable, PADataTable As DataTable
            Dim PAList, PTOList1 As List(Of DataRow)
            Dim LastPerson As Guid
            ' Builds the new window on the selected day from the two pickers' times. For example,
            ' 08:00:00 and 16:00:00 give that day at 08:00 and at 16:00.
            StartDate = dtpStartDate.Value.Date
            EndDate = dtpStartDate.Value.Date
            StartDate = StartDate.AddHours(dtpStartTime.Value.Hour)
            StartDate = StartDate.AddMinutes(dtpStartTime.Value.Minute)
            StartDate = StartDate.AddSeconds(dtpStartTime.Value.Second)
            EndDate = EndDate.AddHours(dtpEndTime.Value.Hour)
            EndDate = EndDate.AddMinutes(dtpEndTime.Value.Minute)
            EndDate = EndDate.AddSeconds(dtpEndTime.Value.Second)

            ' do not include any deleted rows in validation
            Dim dsChanged As DataTable = Changes.Copy
            ' The "Deleted" column marks people who appear only through deletions. A person who
            ' also has a ticked row keeps that row and is not flagged.
            dsChanged.AcceptChanges()

            dsChanged.Columns.Add("Deleted", GetType(Boolean))
            ' Adds at most one flagged row per deleted person, and only when the changes hold no
            ' row for that person.
            For Each delRow As DataRow In Deletions.Rows
                Dim PersonID As New Guid(delRow("Person ID").ToString)
                Dim strSelect As String = String.Format("[Person ID] = '{0}'", PersonID)
                If dsChanged.Select(strSelect).Count = 0 Then
                    Dim r As DataRow = dsChanged.NewRow
                    r("Person ID") = PersonID
                    r("Person") = delRow("Person")
                    r("Deleted") = True
                    dsChanged.Rows.Add(r)
                End If
            Next

            ' get data to validate the changes against
            Results = New DataTable
            Results.Columns.Add("Person", GetType(String))
            Results.Columns.Add("Task", GetType(String))
            ' Both lists are loaded for the whole selected day, once, and then filtered in memory
            ' for each person.
            PADataTable = DalviTra.Production_Line_Person_Allocations.List(Nothing, Nothing, dtpStartDate.Value.Date, dtpStartDate.Value.Date.AddDays(1).AddSeconds(-1), Nothing)
            PTOIDataTable = DalviTra.Person_Time_Of_Attendance_Indirect_Tasks.List(Nothing, Nothing, dtpStartDate.Value.Date, dtpStartDate.Value.Date.AddDays(1).AddSeconds(-1))
            ' Sorting by Person ID puts each person's rows next to each other, so LastPerson can
            ' skip the repeats after the first.
            For Each row As DataRow In dsChanged.Select(String.Empty, "[Person ID] DESC")
                Dim PersonID As New Guid(row("Person ID").ToString)
                Dim strSelect As String = String.Format("[Person ID] = '{0}'", PersonID)
                Dim aryRows As List(Of DataRow)
                aryRows = dsChanged.Select(strSelect).ToList
                If LastPerson = PersonID Then
                    'skip the rest, if there are multiple rows for this person in the extractplant, it has already been processed.
                Else
                    LastPerson = PersonID

                    ' More than one ticked row for the same person is reported as a duplicate, but
                    ' that person's tasks are still checked.
                    If aryRows.Count > 1 Then
                        Dim objError As DataRow = Results.NewRow
                        objError.Item("Person") = row("Person")
                        objError.Item("Task") = My.Resources.Strings.Duplicate_Record
                        Results.Rows.Add(objError)
                    End If

                    Dim booPersonDeleted As Boolean
                    ' Only the rows added from Deletions carry a value in "Deleted"; ticked rows
                    ' leave it DBNull.
                    If row.Item("Deleted") Is DBNull.Value Then
                        booPersonDeleted = False
                    Else
                        booPersonDeleted = True
                    End If

                    If booPersonDeleted = True Then 'they want to delete all clockings for this person, in this case, they can't clock in or out, so just get the whole lot.
                        strSelect = String.Format("[Person] = '{0}'", PersonID)
                    Else
                        ' For a person who is not flagged as deleted, this picks tasks that start
                        ' at or before the new start, end at or after the new end, or are still
                        ' open. The dates are written into the filter as text.
                        strSelect = String.Format("[Person] = '{0}' AND ([Clocked In] <= '{1}' OR ([Clocked Out] >= '{2}') OR [Clocked Out] IS NULL)", PersonID, StartDate, EndDate)
                    End If
                    PTOList1 = PTOIDataTable.Select(strSelect).ToList
                    If PTOList1.Count > 0 Then
                        For Each PTOIrowResult As DataRow In PTOList1
                            'the only time this works, is if they want to change the end/start time for this clocking, but there is no overlap with other times.
                            If booPersonDeleted = False AndAlso CDate(PTOIrowResult("Clocked In")) < EndDate Then
                                ' A task that overlaps the window is trimmed to fit. With a window
                                ' of 08:00 to 16:00, a task from 07:00 to 09:00 becomes 08:00 to
                                ' 09:00. A task from 06:00 to 07:00, or one starting at 17:00,
                                ' does not overlap and falls through to the conflict row.
                                If PTOIrowResult("Clocked Out") Is DBNull.Value OrElse CDate(PTOIrowResult("Clocked Out")) > StartDate Then
                                    Dim PTOI As New DalviTra.Person_Time_Of_Attendance_Indirect_Tasks(New Guid(PTOIrowResult("ID").ToString))
                                    Dim booChanged As Boolean = False
                                    If CDate(PTOIrowResult("Clocked In")) < StartDate Then
                                        PTOI.ClockedIn = StartDate
                                        booChanged = True
                                    End If
                                    ' An open task keeps its open end; only a closed end later
                                    ' than the window's end is moved back.
                                    If PTOIrowResult("Clocked Out") IsNot DBNull.Value AndAlso CDate(PTOIrowResult("Clocked Out")) > EndDate Then
                                        PTOI.ClockedOut = EndDate
                                        booChanged = True
                                    End If
                                    If booChanged Then
                                        PTOList.Add(PTOI)
                                    End If
                                    ' An overlapping task is never reported, whether or not it
                                    ' needed trimming.
                                    Continue For
                                End If
                            End If
                            ' Reached for every task of a deleted person and for every selected
                            ' task that does not overlap the window.
                            Dim objError As DataRow = Results.NewRow
                            objError.Item("Person") = row("Person")
                            objError.Item("Task") = PTOIrowResult("Task Name")
                            Results.Rows.Add(objError)
                        Next
                    End If

                    If booPersonDeleted = True Then
                        strSelect = String.Format("[Person] = '{0}'", PersonID)
                    Else
                        ' Uses the same selection and trimming rules as the tasks above, applied
                        ' to the line allocations with their Start and End columns.
                        strSelect = String.Format("[Person] = '{0}' AND ([Start] <= '{1}' OR ([End] >= '{2}') OR [End] IS NULL)", PersonID, StartDate, EndDate)
                    End If

                    PAList = PADataTable.Select(strSelect).ToList
                    If PAList.Count > 0 Then
                        For Each PARowResult As DataRow In PAList
                            If Not booPersonDeleted AndAlso CDate(PARowResult("Start")) < EndDate Then
                                If PARowResult("End") Is DBNull.Value OrElse CDate(PARowResult("End")) > StartDate Then
                                    Dim PAObject As New DalviTra.Production_Line_Person_Allocations(New Guid(PARowResult("ID").ToString))
                                    Dim booChanged As Boolean = False
                                    If CDate(PARowResult("Start")) < StartDate Then
                                        PAObject.StartDate = StartDate
                                        booChanged = True
                                    End If
                                    If PARowResult("End") IsNot DBNull.Value AndAlso CDate(PARowResult("End")) > EndDate Then
                                        PAObject.EndDate = EndDate
                                        booChanged = True
                                    End If
                                    If booChanged Then
                                        PA.Add(PAObject)
                                    End If
                                    Continue For
                                End If
                            End If
                            ' Reports the allocation's production line as the conflicting task.
                            Dim objError As DataRow = Results.NewRow
                            objError.Item("Person") = row("Person")
                            objError.Item("Task") = PARowResult("Production Line")
                            Results.Rows.Add(objError)
                        Next
                    End If
                End If
            Next

            ' confirm there are no errors
            If Results.Rows.Count = 0 Then
                ' apply changes & save data
                For Each row As DalviTra.Person_Time_Of_Attendance_Indirect_Tasks In PTOList
                    ' Nothing is saved if any person produced a conflict, so the edits to tasks
                    ' and allocations are applied all at once or not at all.
                    row.Save(CurrentUser)
                Next
                For Each row As DalviTra.Production_Line_Person_Allocations In PA
                    row.Save(CurrentUser, Nothing)
                Next
            End If

            Return Results
        Catch ex As Exception
            ' Wraps the error with this method's name and keeps the original exception as the
            ' inner one, so cmdSave_Click shows and logs both.
            Throw New Exception(ex.Message & Environment.NewLine _
                & "(" & "frmPeople_Allocation_Maintenance_Detail_BulkEdit.ValidateDataChanges" & ")", ex)
        End Try
    End Function

    ''' <summary>
    ''' Writes the ticked clockings with the ticked new start time, end time and lunch minutes,
    ''' the times on the selected day as ValidateDataChanges takes them, then deletes the clockings
    ''' removed from the grid.
    ''' </summary>
    Protected Sub SaveTheRecords(Changes As DataTable, Deletions As DataTable)
        Try
            ' Builds the times the same way as ValidateDataChanges, from the selected day and the
            ' pickers' times, so the clockings match the window that was checked.
            Dim StartDate As Date = dtpStartDate.Value.Date.Add(New TimeSpan(dtpStartTime.Value.Hour, dtpStartTime.Value.Minute, dtpStartTime.Value.Second))
            Dim EndDate As Date = dtpStartDate.Value.Date.Add(New TimeSpan(dtpEndTime.Value.Hour, dtpEndTime.Value.Minute, dtpEndTime.Value.Second))

            For Each row As DataRow In Changes.Rows
                Dim Clocking As New DalviTra.Time_of_Attendance_Clocking(New Guid(row("ID").ToString))
                ' Only the ticked fields are overwritten; the others keep their stored values.
                If chkStartTime.Checked Then Clocking.Clocked_In = StartDate
                If chkEndTime.Checked Then Clocking.Clocked_Out = EndDate
                If chkLunchMinutes.Checked Then Clocking.LunchMinutes = CInt(numLunchMinutes.Value)
                ' The maintenance save writes the times and lunch minutes as given, without
                ' closing the person's tasks or line allocations again.
                Clocking.Save(CurrentUser, True)
            Next

            For Each row As DataRow In Deletions.Rows
                ' The rows in Deletions were restored by RejectChanges in cmdSave_Click, so their
                ' IDs can be read here.
                Call New DalviTra.Time_of_Attendance_Clocking(New Guid(row("ID").ToString)).Delete()
            Next
        Catch ex As Exception
            Throw New Exception(ex.Message & Environment.NewLine _
                & "(" & "frmPeople_Allocation_Maintenance_Detail_BulkEdit.SaveTheRecords" & ")", ex)
        End Try
    End Sub

    Private Sub chkStartTime_CheckedChanged(sender As Object, e As EventArgs) Handles chkStartTime.CheckedChanged
        Try
            ' Each tick box enables its own input. SaveTheRecords reads the tick state, not the
            ' Enabled state, when deciding what to write.
            dtpStartTime.Enabled = chkStartTime.Checked
        Catch ex As Exception
            Interfaces.ErrorMessageBox.Show(ex, "frmPeople_Allocation_Maintenance_Detail_BulkEdit.chkStartTime_CheckedChanged", "")
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub chkEndTime_CheckedChanged(sender As Object, e As EventArgs) Handles chkEndTime.CheckedChanged
        Try
            dtpEndTime.Enabled = chkEndTime.Checked
        Catch ex As Exception
            Interfaces.ErrorMessageBox.Show(ex, "frmPeople_Allocation_Maintenance_Detail_BulkEdit.chkEndTime_CheckedChanged", "")
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub chkLunchMinutes_CheckedChanged(sender As Object, e As EventArgs) Handles chkLunchMinutes.CheckedChanged
        Try
            numLunchMinutes.Enabled = chkLunchMinutes.Checked
        Catch ex As Exception
            Interfaces.ErrorMessageBox.Show(ex, "frmPeople_Allocation_Maintenance_Detail_BulkEdit.chkLunchMinutes_CheckedChanged", "")
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

End Class
