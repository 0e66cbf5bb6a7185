''' <summary>
''' Lets an Admin or HR user review field labour entries for a date range, edit or delete single
''' entries, and send the loaded rows to cost processing. The Show and ShowDialog overloads set
''' CurrentUser before the form appears, so Load can check it. Load then sets the range to start on
''' this week's Monday, adds a Delete button column and calls LoadData. Each date change, edit and
''' delete reloads through LoadData, which rebuilds dvLabour and reformats the grid. The search and
''' processing handlers both work on that shared view.
''' </summary>
Public Class frmFieldLabour_Labour
  Property CurrentUser As DalviTra.User

  ''' <summary>
  ''' Stores the user before the modal show, because Load reads CurrentUser and closes the form when
  ''' it is Nothing.
  ''' </summary>
  Overloads Function ShowDialog(User As DalviTra.User) As DialogResult
    CurrentUser = User
    Return Me.ShowDialog
  End Function

  Overloads Sub Show(User As DalviTra.User)
    CurrentUser = User
    Me.Show()
  End Sub

  Private Sub frmFieldLabour_Labour_Load(sender As Object, e As EventArgs) Handles Me.Load
    Try

      'Check user
      If CurrentUser Is Nothing Then
        MessageBox.Show(My.Resources.Strings.Security_Startup_Body, My.Resources.Strings.Security_Startup_Caption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Me.Close()
        Exit Sub
      ElseIf Not (CurrentUser.IsInRole("Admin") Or CurrentUser.IsInRole("HR")) Then
        MessageBox.Show(My.Resources.Strings.Security_Check_Body, My.Resources.Strings.Security_Check_Caption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Me.Close()
        Exit Sub
      End If

      'Setup from date to the week starting in the past...
      Dim DayPointer As Date
      ' Steps back one day at a time from today until Monday. For example, a Thursday takes three
      ' steps and a Monday takes none.
      DayPointer = DateTime.Now.Date
      While DayPointer.DayOfWeek <> DayOfWeek.Monday
        DayPointer = DayPointer.AddDays(-1)
      End While

      'Set the select date as the start of the week and load teh listing
      dtpFromDate.Value = DayPointer
      AddHandler dtpFromDate.ValueChanged, AddressOf dtpFromDate_ValueChanged
      AddHandler dtpDateTo.ValueChanged, AddressOf dtpDateTo_ValueChanged
      ' Unbound button column showing "X" on each row. dgLabour_CellClick finds it by the name
      ' "Delete" to remove that row's detail.
      Dim btnDelete As New DataGridViewButtonColumn
      btnDelete.Name = "Delete"
      btnDelete.HeaderText = "Delete"
      btnDelete.UseColumnTextForButtonValue = True
      btnDelete.DataPropertyName = "Delete"
      btnDelete.Text = "X"
      btnDelete.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
      btnDelete.ReadOnly = True
      dgLabour.Columns.Add(btnDelete)
      LoadData()

    Catch ex As Exception
      MessageBox.Show(ex.Message, "External.Export_Accounts.frmFieldLabour_Labour_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
      DalviTra.Log.Exception(CurrentUser, ex)
    End Try
  End Sub

  Private Sub frmFieldLabour_Labour_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
    ' Disposes on close for both the modal and the modeless show.
    Me.Dispose()
  End Sub

  ''' <summary>
  ''' The view bound to the grid. It is replaced on every LoadData, so a search filter set on the
  ''' previous view does not carry over.
  ''' </summary>
  Protected dvLabour As DataView
  Protected Sub LoadData()
    Try

      Me.Cursor = Cursors.WaitCursor

      'Reset Process Option
      If dtpFromDate.Value.DayOfWeek = DayOfWeek.Monday And dtpDateTo.Value.DayOfWeek = DayOfWeek.Sunday Then
        cmdProcess.Enabled = True
      Else
        cmdProcess.Enabled = False
      End If

      'Get filtered table of data
      Dim dt As DataTable
      ' Only the date parts are passed, so any time of day held by the pickers does not narrow the
      ' range.
      dt = DalviTra.Field_Labour_Header.List(dtpFromDate.Value.Date, dtpDateTo.Value.Date)
      dvLabour = New DataView(dt)

      ' Adds an empty column to each freshly loaded table. AddFormatColumns sets it to Fill so it
      ' takes up spare grid width.
      dvLabour.Table.Columns.Add("Spacer")
      dgLabour.DataSource = dvLabour

      AddFormatColumns()

    Catch ex As Exception
      MessageBox.Show(ex.Message, "External.Export_Accounts.frmFieldLabour_Labour.LoadData", MessageBoxButtons.OK, MessageBoxIcon.Error)
      DalviTra.Log.Exception(CurrentUser, ex)
    Finally
      ' Restores the cursor whether or not loading failed.
      Me.Cursor = Cursors.Arrow
    End Try
  End Sub

  Private Sub dtpFromDate_ValueChanged(sender As Object, e As EventArgs)
    Try
      ' MinDate is lowered first so the new MaxDate cannot fall below an old, later MinDate.
      ' MinDate is then raised to the from date. The to date ends up limited to the from date plus
      ' up to seven days; for example, from Monday 3rd allows the 3rd through the 10th.
      dtpDateTo.MinDate = Date.Parse("2000-01-01")
      dtpDateTo.MaxDate = dtpFromDate.Value.AddDays(7)
      dtpDateTo.MinDate = dtpFromDate.Value.Date
      LoadData()
    Catch ex As Exception
      MessageBox.Show(ex.Message, "External.Export_Accounts.frmFieldLabour_Labour.dtpFromDate_ValueChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
      DalviTra.Log.Exception(CurrentUser, ex)
    End Try
  End Sub

  Private Sub chkCheckAll_CheckedChanged(sender As Object, e As EventArgs)
  End Sub

  Sub AddFormatColumns()
    Try
      If dgLabour.Columns.Contains("Spacer") Then
        dgLabour.Columns("Spacer").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        dgLabour.Columns("Spacer").HeaderText = String.Empty
      End If


      ' Guid-typed columns are hidden but kept in the grid, because edit and delete read the ID
      ' and Detail_ID cells from the row.
      For Each col As DataGridViewColumn In dgLabour.Columns
        If col.ValueType Is GetType(Guid) Then
          col.Visible = False
        End If
      Next

      ' These names must match the listed columns. A missing one makes the lookup return Nothing,
      ' and the resulting error is caught below, which skips the remaining formatting lines.
      dgLabour.Columns("Job Date").ReadOnly = True
      dgLabour.Columns("Crop Name").ReadOnly = True
      dgLabour.Columns("Task Name").ReadOnly = True
      dgLabour.Columns("Rig Name").ReadOnly = True
      dgLabour.Columns("Full Name").ReadOnly = True
      dgLabour.Columns("Time Off").ReadOnly = True
      dgLabour.Columns("Time On").ReadOnly = True
      dgLabour.Columns("Comments").ReadOnly = True
      dgLabour.Columns("External Number").ReadOnly = True
      dgLabour.Columns("Processed").ReadOnly = True
      dgLabour.Columns("Exported").ReadOnly = True
      dgLabour.Columns("Time_Started").Visible = False
      dgLabour.Columns("Time_Started1").Visible = False

    Catch ex As Exception
      MessageBox.Show(ex.Message, "External.Export_Accounts.frmFieldLabour_Labour.AddFormatColumns", MessageBoxButtons.OK, MessageBoxIcon.Error)
      DalviTra.Log.Exception(CurrentUser, ex)
    End Try
  End Sub

  Private Sub cmdSearch_Click(sender As Object, e As EventArgs) Handles cmdSearch.Click
    Try
      Me.Cursor = Cursors.WaitCursor

      If dgLabour IsNot Nothing Then
        Dim dv As DataView = DirectCast(dgLabour.DataSource, DataView)
        ' The filter is set on the current view only, and the next LoadData clears it.
        dv.RowFilter = DalviTra.WELTERA_Functions.Search(dv, txtSearch.Text)
      End If

      txtSearch.Focus()
    Catch ex As Exception
      MessageBox.Show(ex.Message, "External.Export_Accounts.frmFieldLabour_Labour.cmdSearch_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
      DalviTra.Log.Exception(CurrentUser, ex)
    Finally
      Me.Cursor = Cursors.Arrow
    End Try
  End Sub

  Private Sub cmdEdit_Click(sender As Object, e As EventArgs) Handles cmdEdit.Click
    Try
      Me.Cursor = Cursors.WaitCursor

      ' Uses the current row, or the first row when no row is current. Guids are parsed from the
      ' cell text.
      If dgLabour.Rows.Count > 0 Then
        Dim dtl As DalviTra.Field_Labour_Detail
        Dim hdr As DalviTra.Field_Labour_Header
        If Not IsNothing(dgLabour.CurrentRow) Then
          dtl = New DalviTra.Field_Labour_Detail(New Guid(dgLabour.CurrentRow.Cells("Detail_ID").Value.ToString()))
          hdr = New DalviTra.Field_Labour_Header(New Guid(dgLabour.CurrentRow.Cells("ID").Value.ToString()))
        Else
          dtl = New DalviTra.Field_Labour_Detail(New Guid(dgLabour.Rows(0).Cells("Detail_ID").Value.ToString()))
          hdr = New DalviTra.Field_Labour_Header(New Guid(dgLabour.Rows(0).Cells("ID").Value.ToString()))
        End If

        ' Entries whose job date is today, and details already exported, are refused before the
        ' detail dialog opens.
        If hdr.Job_Date = Today.Date Then
          MessageBox.Show(My.Resources.Strings.Field_Labour_Today_Edit_Body, My.Resources.Strings.Field_Labour_Today_Edit_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
          Exit Sub
        End If
        If dtl.Exported Then
          MessageBox.Show(My.Resources.Strings.Field_Labour_Detail_Exported_Body, My.Resources.Strings.Field_Labour_Detail_Exported_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
          Exit Sub
        End If

        Dim frm As New frmFieldLabour_Labour_Detail
        ' Reloads only when the detail dialog returns OK.
        If frm.ShowDialog(CurrentUser, dtl, hdr) = Windows.Forms.DialogResult.OK Then
          LoadData()
        End If
        frm.Dispose()
      End If
    Catch ex As Exception
      MessageBox.Show(ex.Message, "External.Export_Accounts.frmFieldLabour_Labour_Detail.cmdEdit_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
      DalviTra.Log.Exception(CurrentUser, ex)
    Finally
      Me.Cursor = Cursors.Arrow
    End Try
  End Sub

  Private Sub dgLabour_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgLabour.CellDoubleClick
    Try
      ' Ignores double-clicks on the header row, where RowIndex is -1.
      If e.RowIndex < 0 Then Exit Sub
      cmdEdit_Click(Me, e)
    Catch ex As Exception
      MessageBox.Show(ex.Message, "External.Export_Accounts.frmFieldLabour_Labour_Detail.dgLabour_CellDoubleClick", MessageBoxButtons.OK, MessageBoxIcon.Error)
      DalviTra.Log.Exception(CurrentUser, ex)
    End Try
  End Sub

  Private Sub dgLabour_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgLabour.CellClick
    Try
      If dgLabour.RowCount > 0 AndAlso e.RowIndex >= 0 Then
        ' Matches the button column by its upper-cased name, so only clicks in the Delete column
        ' act.
        If dgLabour.Columns(e.ColumnIndex).Name.ToUpper = "DELETE" Then
          Dim dtl As DalviTra.Field_Labour_Detail
          Dim hdr As DalviTra.Field_Labour_Header
          dtl = New DalviTra.Field_Labour_Detail(New Guid(dgLabour.CurrentRow.Cells("Detail_ID").Value.ToString()))
          hdr = New DalviTra.Field_Labour_Header(New Guid(dgLabour.CurrentRow.Cells("ID").Value.ToString()))
          If dtl.Exported Then
            MessageBox.Show(My.Resources.Strings.Field_Labour_Detail_Delete_Body, My.Resources.Strings.Field_Labour_Detail_Delete_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
          End If
          ' Deletes the cost records for the header's task and crop and the detail's person and
          ' job date, then deletes the detail itself. Exported details are refused before either
          ' step.
          DalviTra.FieldLabour_Cost.Delete(hdr.Task, hdr.Crop, dtl.Person, hdr.Job_Date)
          dtl.Delete()
          LoadData()
        End If
      End If
    Catch ex As Exception
      MessageBox.Show(ex.Message, "External.Export_Accounts.frmFieldLabour_Labour_Detail.dgLabour_CellClick", MessageBoxButtons.OK, MessageBoxIcon.Error)
      DalviTra.Log.Exception(CurrentUser, ex)
    End Try
  End Sub

  Private Sub dtpDateTo_ValueChanged(sender As Object, e As EventArgs) Handles dtpDateTo.ValueChanged
    Try
      LoadData()
    Catch ex As Exception
      MessageBox.Show(ex.Message, "External.Export_Accounts.frmFieldLabour_Labour.dtpDateTo_ValueChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
      DalviTra.Log.Exception(CurrentUser, ex)
    End Try

  End Sub

  Private Async Sub cmdProcess_Click(sender As Object, e As EventArgs) Handles cmdProcess.Click
    Try
      If dgLabour.RowCount > 0 Then
        ' Takes the whole underlying table, so every row loaded for the range is processed,
        ' including rows hidden by a search filter.
        Dim dt = dvLabour.Table
        If dt IsNot Nothing Then
          For Each row As DataRow In dt.Rows
            ' A single row with a null or empty External Number stops the run before anything is
            ' sent to processing.
            If row("External Number") Is DBNull.Value Or row("External Number").Equals(String.Empty) Then
              MessageBox.Show(My.Resources.Strings.Field_Labour_External_Name_Code_Body, My.Resources.Strings.Field_Labour_External_Name_Code_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
              Exit Sub
            End If
          Next
        End If
        If dt IsNot Nothing Then
          ' Disabled while the awaited processing runs, to block a second click. The catch
          ' re-enables it on failure. On success, LoadData sets it again from the current date
          ' range.
          cmdProcess.Enabled = False
          Await DalviTra.FieldLabour_Cost.Process_Costs(dt)
          MessageBox.Show(My.Resources.Strings.Field_Labour_Process_Saved_Body, My.Resources.Strings.Field_Labour_Process_Saved_Caption, MessageBoxButtons.OK, MessageBoxIcon.Information)
          LoadData()
        End If
      End If
    Catch ex As Exception
      cmdProcess.Enabled = True
      MessageBox.Show(ex.Message, "External.Export_Accounts.frmFieldLabour_Labour_Detail.cmdProcess_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
      DalviTra.Log.Exception(CurrentUser, ex)
    End Try
  End Sub
End Class
