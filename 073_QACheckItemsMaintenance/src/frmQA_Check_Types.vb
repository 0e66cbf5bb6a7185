' Lists QA check types in a grid and lets the user filter, add, edit and delete them, or open a
' type's check items. A caller opens the form through the Show or ShowDialog overloads, which set
' CurrentUser before Load runs. Load turns away a missing user or one without the Admin, Purchase
' or QA role, then calls LoadData. LoadData binds the grid to a new DataView over
' QA_Check_Type.List for the Enabled checkbox state, and AddFormatColumns then styles the columns.
' Each action button reads the ID of the current row, or of the first row, and reloads through
' LoadData after a delete or when the child dialog returns OK.
Imports DalviTra
Public Class frmQA_Check_Types
    ' Declarations
    Property CurrentUser As User
    Private Property QA_Check_Type As QA_Check_Type
    ''' <summary>
    ''' Replaced with a new view on every LoadData call, so any search RowFilter set on the old view
    ''' is dropped when the list reloads.
    ''' </summary>
    Private dvCheckTypes As New DataView
    ' Functions
    Overloads Function ShowDialog(User As User) As DialogResult
        ' CurrentUser must be set before MyBase.ShowDialog, because the Load handler runs inside
        ' that call and closes the form if no user is set.
        Try
            Me.CurrentUser = User
            Return MyBase.ShowDialog()
        Catch ex As Exception
            ' Wraps the failure in a new exception whose message is the original message, a
            ' carriage return, then this method's path in parentheses.
            Throw New Exception(String.Format("{1}{0}({2})", vbCr, ex.Message, "QA_Check_Items_Maintenance.frmQA_Check_Types.ShowDialog"))
        Finally

        End Try
    End Function
    Overloads Sub Show(User As User)
        ' As in ShowDialog, the user is stored first so the Load handler can check it when the
        ' form first shows.
        Try
            Me.CurrentUser = User
            MyBase.Show()
        Catch ex As Exception
            Throw New Exception(String.Format("{1}{0}({2})", vbCr, ex.Message, "QA_Check_Items_Maintenance.frmQA_Check_Types.Show"))
        Finally

        End Try
    End Sub
    ' Events
    Private Sub frmQA_Check_Types_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Me.Cursor = Cursors.WaitCursor
            If Debugger.IsAttached Then
                Dim encryption As New Encryption(New Guid("00000000-0000-0000-0000-000000000000"))
            End If
            ' A form opened without a user is closed, and Exit Sub stops LoadData from running on
            ' a closing form.
            If Me.CurrentUser Is Nothing Then
                MessageBox.Show(Template.TemplateValue("Application_Invalid_StartUp"), "Invalid start up", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Me.Close()
                Exit Sub
            Else
                ' Holding any one of the three roles is enough; access is denied only when the
                ' user has none of them.
                If Me.CurrentUser.IsInRole("Admin") = False And Me.CurrentUser.IsInRole("Purchase") = False And Me.CurrentUser.IsInRole("QA") = False Then
                    MessageBox.Show(Template.TemplateValue("Application_Access_Denied"), "Access Denied", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Me.Close()
                    Exit Sub
                End If
            End If
            If PritaRia.Licensed_Modules.QA = False Then MessageBox.Show(PritaRia.Licensed_Modules.Missing_Licensed_Message, "Licence Invalid", MessageBoxButtons.OK, MessageBoxIcon.Error) : Me.Close()
            LoadData(chkEnabled.Checked)
            AddHandler Me.dgCheckTypes.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp 'Add a module level handler
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Check_items_Maintenance.frmQA_Check_Types.frmQA_Check_Types_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(Me.CurrentUser, ex)
        Finally
            ' Runs on every path, including the early Exit Sub branches, so the wait cursor never
            ' stays on.
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub
    Protected Sub LoadData(Enabled As Boolean)
        Try
            ' The Enabled checkbox state is passed straight to the list query, so toggling it
            ' changes which check types are returned.
            dvCheckTypes = New DataView(QA_Check_Type.List(Enabled, Nothing))
            ' Adds an empty trailing column to the table so that AddFormatColumns can stretch it
            ' to take up the grid's spare width.
            dvCheckTypes.Table.Columns.Add("Spacer")
            Me.dgCheckTypes.DataSource = dvCheckTypes
            dgCheckTypes.Focus()
            ' Formatting runs after the grid is bound, because the grid's columns are only created
            ' from the DataView at that point.
            AddFormatColumns()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Check_items_Maintenance.frmQA_Check_Types.LoadData", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub
    Private Sub chkEnabled_CheckedChanged(sender As Object, e As EventArgs) Handles chkEnabled.CheckedChanged
        Try
            LoadData(chkEnabled.Checked)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Check_items_Maintenance.frmQA_Check_Types.chkEnabled_CheckedChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub
    Public Sub AddFormatColumns()
        Try
            ' The Spacer column is only stretched and blanked when rows exist; with an empty list
            ' it keeps its default width and header.
            If dgCheckTypes.Rows.Count > 0 Then
                dgCheckTypes.Columns("Spacer").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                dgCheckTypes.Columns("Spacer").HeaderText = String.Empty
            End If
            For Each dgCol As DataGridViewColumn In dgCheckTypes.Columns
                ' Hides every Guid column, such as ID; the action buttons still read ID from the
                ' hidden cells.
                If dgCol.ValueType Is GetType(Guid) Then
                    dgCol.Visible = False
                End If
            Next
            ' Alignment
            For Each dgvColumn As DataGridViewColumn In dgCheckTypes.Columns
                ' Decimal and Integer columns are right-aligned in both cells and header; all
                ' other types keep the default alignment.
                If dgvColumn.ValueType Is GetType(Decimal) Then
                    dgvColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    dgvColumn.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                ElseIf dgvColumn.ValueType Is GetType(Integer) Then
                    dgvColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    dgvColumn.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Check_items_Maintenance.frmQA_Check_Types.AddFormatColumns", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub
    Private Sub cmdSearch_Click(sender As Object, e As EventArgs) Handles cmdSearch.Click
        Dim sb As New Text.StringBuilder
        Try
            Me.Cursor = Cursors.WaitCursor
            If Not dgCheckTypes.DataSource Is Nothing Then
                Dim dv As DataView = dgCheckTypes.DataSource
                ' The filter applies to the bound view only, so the next LoadData discards it
                ' while the search box text stays.
                dv.RowFilter = WELTERA_Functions.Search(dv, Me.txtSearch.Text)
            End If
            txtSearch.Focus()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Check_items_Maintenance.frmQA_Check_Types.cmdSearch_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(Me.CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub
    Private Sub cmdDelete_Click(sender As Object, e As EventArgs) Handles cmdDelete.Click
        Try
            ' With no rows nothing happens; otherwise the current row is used, or the first row if
            ' none is current.
            If dgCheckTypes.Rows.Count > 0 Then
                Dim User_ID As Guid
                If Not IsNothing(dgCheckTypes.CurrentRow) Then
                    User_ID = New Guid(dgCheckTypes.CurrentRow.Cells("ID").Value.ToString)
                Else
                    User_ID = New Guid(dgCheckTypes.Rows(0).Cells("ID").Value.ToString)
                End If
                If MessageBox.Show("Delete Check Type", "Confirm?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                    Me.Cursor = Cursors.WaitCursor
                    ' The type is built from its ID alone and deleted, then the grid is reloaded
                    ' so the removed row disappears.
                    Dim Check_Type As New QA_Check_Type(User_ID)
                    Check_Type.Delete()
                    LoadData(chkEnabled.Checked)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Check_items_Maintenance.frmQA_Check_Types.cmdDelete_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(Me.CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub
    Private Sub cmdNew_Click(sender As Object, e As EventArgs) Handles cmdNew.Click
        Try
            ' Passing Nothing as the ID opens the details dialog for a new type; the list reloads
            ' only when the dialog returns OK.
            If frmQA_Check_Type_Details.ShowDialog(Nothing, CurrentUser.ID) = Windows.Forms.DialogResult.OK Then
                LoadData(chkEnabled.Checked)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Check_items_Maintenance.frmQA_Check_Types.cmdNew_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub
    Private Sub cmdEdit_Click(sender As Object, e As EventArgs) Handles cmdEdit.Click
        Try
            If dgCheckTypes.Rows.Count > 0 Then
                Dim ID As Guid
                If Not IsNothing(dgCheckTypes.CurrentRow) Then
                    ID = New Guid(dgCheckTypes.CurrentRow.Cells("ID").Value.ToString)
                Else
                    ID = New Guid(dgCheckTypes.Rows(0).Cells("ID").Value.ToString)
                End If
                ' The details dialog gets the selected type's ID and the user's ID, not the user
                ' object.
                If frmQA_Check_Type_Details.ShowDialog(ID, CurrentUser.ID) = Windows.Forms.DialogResult.OK Then
                    LoadData(chkEnabled.Checked)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Check_items_Maintenance.frmQA_Check_Types.cmdEdit_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub
    Private Sub dgCheckTypes_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgCheckTypes.CellDoubleClick
        Try
            ' The event arguments are ignored, so the edit acts on the grid's current row rather
            ' than on the clicked cell's row index.
            cmdEdit_Click(Me, e)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Check_items_Maintenance.frmQA_Check_Types.dgCheckTypes_CellDoubleClick", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub
    Private Sub cmdCheckItems_Click(sender As Object, e As EventArgs) Handles cmdCheckItems.Click
        Try
            If dgCheckTypes.Rows.Count > 0 Then
                Dim ID As Guid
                If Not IsNothing(dgCheckTypes.CurrentRow) Then
                    ID = New Guid(dgCheckTypes.CurrentRow.Cells("ID").Value.ToString)
                Else
                    ID = New Guid(dgCheckTypes.Rows(0).Cells("ID").Value.ToString)
                End If
                ' Unlike the details dialog, the check items dialog receives the whole user object
                ' along with the selected type's ID.
                If frmQA_Check_Items.ShowDialog(CurrentUser, ID) = Windows.Forms.DialogResult.OK Then
                    LoadData(chkEnabled.Checked)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Check_items_Maintenance.frmQA_Check_Types.cmdCheckItems_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub
End Class
