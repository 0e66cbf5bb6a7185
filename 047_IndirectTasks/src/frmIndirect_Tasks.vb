' Lists indirect labour tasks in a grid for a user who must be passed in through the overloaded
' Show or ShowDialog before the form loads, because the Load handler checks that user's roles.
' Data comes from Labour_Indirect_Tasks.List, filtered by the enabled check box. It is bound
' through the table's default view so the search box can apply a row filter, and
' AddFormatToColumns then formats the grid. The New and Edit actions open frmIndirect_Tasks_Detail
' modally with a new or ID-loaded record, then reload the grid. LoadData and AddFormatToColumns
' rethrow wrapped errors, and each event handler that calls them shows and logs the error instead.
Imports Common_Tasks
Imports DalviTra

Public Class frmIndirect_Tasks
    ' //
    ' // Store current user object.
    ' //
    Private Property CurrentUser As User

    ''' <summary>
    ''' Copies the owner's WindowState so a maximised owner gives a maximised dialog; _Owner must
    ''' not be Nothing, since its WindowState is read before the dialog is shown.
    ''' </summary>
    Public Overloads Function ShowDialog(_Owner As Form, _CurrentUser As User) As DialogResult
        ' //
        ' // Set current user.
        ' //
        Me.CurrentUser = _CurrentUser

        ' //
        ' // Set owner and size.
        ' //
        Me.Owner = _Owner
        Me.WindowState = _Owner.WindowState

        ' //
        ' // Show dialog.
        ' //
        ShowDialog = MyBase.ShowDialog()
    End Function

    ''' <summary>
    ''' Same setup as ShowDialog, but the call returns at once without waiting for the form to
    ''' close.
    ''' </summary>
    Public Overloads Sub Show(_Owner As Form, _CurrentUser As User)
        ' //
        ' // Set current user.
        ' //
        Me.CurrentUser = _CurrentUser

        ' //
        ' // Set owner and size.
        ' //
        Me.Owner = _Owner
        Me.WindowState = _Owner.WindowState

        ' //
        ' // Show form.
        ' //
        MyBase.Show()
    End Sub

    ''' <summary>
    ''' A missing user is rejected first, then a user in none of the Admin, Labour or HR roles (any
    ''' one of them is enough); both cases close the form before any data is loaded.
    ''' </summary>
    Private Sub frmRFID_Tags_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' //
            ' // Make sure we have a current user.
            ' //
            If CurrentUser Is Nothing Then
                MessageBox.Show(My.Resources.Strings.Security_Startup_Body, My.Resources.Strings.Security_Startup_Caption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Me.Close()
                Exit Sub
            ' //
            ' // Does the current user have the correct role?
            ' //
            ElseIf Not (CurrentUser.IsInRole("Admin") OrElse CurrentUser.IsInRole("Labour") OrElse CurrentUser.IsInRole("HR")) Then
                MessageBox.Show(My.Resources.Strings.Security_Check_Body, My.Resources.Strings.Security_Check_Caption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Me.Close()
                Exit Sub
            End If
            ' //
            ' // Load data.
            ' //
            LoadData()
            ' //
            ' // Add events.
            ' //
            AddHandler Me.dgvIndirectTasks.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp
        Catch ex As Exception
            ' Errors from LoadData arrive here with the method name appended, and are shown and
            ' then logged against the current user.
            Interfaces.ErrorMessageBox.Show(ex, "Labour.Indirect_Tasks.frmIndirect_Tasks.Load", My.Resources.Strings.ErrorTitle)
            Call Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Re-queries the whole list on each call rather than filtering the bound data, so both the
    ''' enabled flag and the search text are reapplied every time.
    ''' </summary>
    Private Sub LoadData()
        Try
            Dim dt As DataTable

            ' //
            ' // Get data.
            ' //
            dt = Labour_Indirect_Tasks.List(chkEnabled.Checked, Nothing)
            ' //
            ' // Load data into datagridview.
            ' //
            If dt IsNot Nothing Then
                ' Binding the DefaultView rather than the table lets the search set RowFilter on
                ' the view the grid shows; if List returns Nothing, the grid keeps its previous
                ' source.
                Me.dgvIndirectTasks.DataSource = dt.DefaultView
                ' //
                ' // If search is applied then apply filter to the data view.
                ' //
                If txtSearch.Text.Trim <> String.Empty AndAlso dt IsNot Nothing AndAlso dgvIndirectTasks.DataSource IsNot Nothing Then
                    Dim dv As DataView = dgvIndirectTasks.DataSource
                    dv.RowFilter = WELTERA_Functions.Search(dv, txtSearch.Text)
                End If
            End If
            ' //
            ' // Add the text format and names to the data grid view columns.
            ' //
            AddFormatToColumns()
        Catch ex As Exception
            ' Appends the method name to the message and keeps the original as the inner
            ' exception, leaving display and logging to the calling handler.
            Throw New Exception(String.Format("{0} - {1}", ex.Message, "Labour.Indirect_Tasks.frmIndirect_Tasks.LoadData"), ex)
        End Try
    End Sub

    ''' <summary>
    ''' Called after every load, so each step must be repeatable on a grid that may already hold the
    ''' spacer column.
    ''' </summary>
    Private Sub AddFormatToColumns()
        Try
            ' //
            ' // Add proper formats to column.
            ' //
            If Me.dgvIndirectTasks.ColumnCount > 0 Then
                For Each c As DataGridViewColumn In Me.dgvIndirectTasks.Columns
                    ' //
                    ' // ID column is a GUID so we do not want that visible to the user.
                    ' //
                    If c.ValueType Is GetType(System.Guid) Then
                        c.Visible = False
                    End If
                Next
            End If
            ' The name lookup returns Nothing when the column is absent, so the spacer is created
            ' only on the first load; on later loads it already exists and is just moved to the
            ' last display position, after any columns the new binding added.
            If Me.dgvIndirectTasks.Columns.Item("Spacer") Is Nothing Then
                ' //
                ' // Add spacer column to fill the unused area of the dgv.
                ' //
                Dim col As New DataGridViewTextBoxColumn()
                col.Name = "Spacer"
                col.HeaderText = System.String.Empty
                col.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                Me.dgvIndirectTasks.Columns.Add(col)
            Else
                ' //
                ' // Move the spacer column to the end of the display order.
                ' //
                Me.dgvIndirectTasks.Columns("Spacer").DisplayIndex = Me.dgvIndirectTasks.ColumnCount - 1
            End If
        Catch ex As Exception
            Throw New Exception(String.Format("{0} - {1}", ex.Message, "Labour.Indirect_Tasks.frmIndirect_Tasks.AddFormatToColumns"), ex)
        End Try
    End Sub

#Region "Add data"
    Private Sub cmdNew_Click(sender As Object, e As EventArgs) Handles cmdNew.Click
        Try
            ' The detail form gets a fresh, unsaved item, and the grid is reloaded whatever the
            ' dialog result.
            Dim frm As New frmIndirect_Tasks_Detail
            Dim item As New DalviTra.Labour_Indirect_Tasks

            ' //
            ' // Show new record.
            ' //
            frm.ShowDialog(Me, CurrentUser, item)
            ' //
            ' // Re-load data.
            ' //
            LoadData()
        Catch ex As Exception
            Interfaces.ErrorMessageBox.Show(ex, "Labour.Indirect_Tasks.frmIndirect_Tasks.cmdNew_Click", My.Resources.Strings.ErrorTitle)
            Call Log.Exception(CurrentUser, ex)
        End Try
    End Sub
#End Region
#Region "Edit existing data"
    Private Sub cmdEdit_Click(sender As Object, e As EventArgs) Handles cmdEdit.Click
        Try
            Dim ID As Guid

            ' //
            ' // Make sure a record is selected.
            ' //
            If Me.dgvIndirectTasks.DataSource Is Nothing OrElse dgvIndirectTasks.RowCount <= 0 Then Exit Sub
            ' The record comes from the first selected row, else the current cell's row, else the
            ' first row; for example, in cell selection mode SelectedRows is empty, so the row
            ' holding the current cell is used.
            If dgvIndirectTasks.SelectedRows.Count > 0 Then
                ' The ID cell is read by name and parsed from its text, so an empty value throws
                ' and is reported by this handler's catch.
                ID = New Guid(dgvIndirectTasks.SelectedRows.Item(0).Cells.Item("ID").Value.ToString)
            ElseIf dgvIndirectTasks.CurrentRow IsNot Nothing Then
                ID = New Guid(dgvIndirectTasks.CurrentRow.Cells.Item("ID").Value.ToString)
            Else
                ID = New Guid(dgvIndirectTasks.Rows(0).Cells.Item("ID").Value.ToString)
            End If

            Dim frm As New frmIndirect_Tasks_Detail
            ' The item is built from the chosen ID, and the grid is reloaded after the dialog
            ' closes so edits appear.
            Dim item As New DalviTra.Labour_Indirect_Tasks(ID)

            ' //
            ' // Show selected record.
            ' //
            frm.ShowDialog(Me, CurrentUser, item)
            ' //
            ' // Re-load data.
            ' //
            LoadData()
        Catch ex As Exception
            Interfaces.ErrorMessageBox.Show(ex, "Labour.Indirect_Tasks.frmIndirect_Tasks.cmdEdit_Click", My.Resources.Strings.ErrorTitle)
            Call Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub dgvIndirectTasks_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvIndirectTasks.CellDoubleClick
        Try
            ' The clicked cell is not checked, so a double-click anywhere, headers included, opens
            ' the selected or current row through the same path.
            cmdEdit_Click(sender, e)
        Catch ex As Exception
            Interfaces.ErrorMessageBox.Show(ex, "Labour.Indirect_Tasks.frmIndirect_Tasks.dgvIndirectTasks_CellDoubleClick", My.Resources.Strings.ErrorTitle)
            Call Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Toggling the flag re-queries with the new value, and the current search text is applied
    ''' again to the new view.
    ''' </summary>
    Private Sub chkEnabled_CheckedChanged(sender As Object, e As EventArgs) Handles chkEnabled.CheckedChanged
        Try
            ' //
            ' // Re-load data.
            ' //
            Call LoadData()
        Catch ex As Exception
            Interfaces.ErrorMessageBox.Show(ex, "Labour.Indirect_Tasks.frmIndirect_Tasks.chkEnabled_CheckedChanged", My.Resources.Strings.ErrorTitle)
            Call Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Searching re-queries rather than filtering the present view, so results include changes made
    ''' since the last load.
    ''' </summary>
    Private Sub cmdSearch_Click(sender As Object, e As EventArgs) Handles cmdSearch.Click
        Try
            ' //
            ' // Re-load data.
            ' //
            Call LoadData()
        Catch ex As Exception
            Interfaces.ErrorMessageBox.Show(ex, "Labour.Indirect_Tasks.frmIndirect_Tasks.cmdSearch_Click", My.Resources.Strings.ErrorTitle)
            Call Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        ' The button's DialogResult closes the form only when it is shown as a dialog; shown with
        ' Show it is closed here.
        Me.Close()
    End Sub
#End Region
End Class
