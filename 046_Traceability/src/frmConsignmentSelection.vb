' Shows consignments filtered by supplier, a date window and checked statuses, and hands back the
' row the user double-clicks through the public Consignment property with an OK dialog result. The
' caller opens it through the ShowDialog or Show overload, which stores the user for error logging
' and copies the parent's border style and window state. The Load handler fills the filters and
' sets the default checks before wiring the change handlers, then loads the grid once. After that
' every filter change reruns LoadData, while the search box only narrows the current view.
Imports System.Text
Imports DalviTra

Public Class frmConsignmentSelection
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Used only when logging exceptions.
    ''' </summary>
    Private Property CurrentUser As User
    Public Property Consignment As Consignment

#Region "Routines"
    ''' <summary>
    ''' The return value is OK once a row has been double-clicked, because that handler sets
    ''' DialogResult.
    ''' </summary>
    Public Overloads Function ShowDialog(User As DalviTra.User, Parent As Form) As DialogResult
        Try
            CurrentUser = User
            Me.Owner = Parent
            Me.FormBorderStyle = Parent.FormBorderStyle
            Me.WindowState = Parent.WindowState

            Return MyBase.ShowDialog()

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Modeless variant, which returns nothing, so the caller must read Consignment itself.
    ''' </summary>
    Public Overloads Sub Show(User As User, Parent As Form)
        Try
            CurrentUser = User
            Me.Owner = Parent
            Me.FormBorderStyle = Parent.FormBorderStyle
            Me.WindowState = Parent.WindowState
            MyBase.Show()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub frmConsignmentSelection_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Dim dtSupplier As DataTable = Supplier.List(True, True, Nothing, Guid.Empty, Nothing)
            Dim drSupplier As DataRow
            ' The extra "ALL" row with Guid.Empty sits at index 0, so it is the initial selection
            ' and LoadData passes Guid.Empty as the supplier ID.
            drSupplier = dtSupplier.NewRow
            drSupplier.Item("ID") = Guid.Empty
            drSupplier.Item("Name") = "ALL"
            dtSupplier.Rows.InsertAt(drSupplier, 0)

            cboSupplier.ValueMember = "ID"
            cboSupplier.DisplayMember = "Name"
            cboSupplier.DataSource = dtSupplier

            ' The default window spans yesterday to tomorrow, so with today as the 10th it runs
            ' from the 9th to the 11th.
            dtpConsignmentDateFrom.Value = Today.AddDays(-1)
            dtpConsignmentDateTo.Value = Today.AddDays(+1)

            Dim dtStatus As DataTable = Status.List("Consignment")
            ' Delete only marks the rows here. AcceptChanges below removes them, so they neither
            ' show in the list nor shift the indexes used in the next loop.
            For Each dr As DataRow In dtStatus.Rows
                If dr.Item("Code").ToString = "NEW" Then
                    dr.Delete()
                End If
            Next
            dtStatus.AcceptChanges()

            chkStatus.DataSource = dtStatus
            chkStatus.DisplayMember = "Display"
            chkStatus.ValueMember = "ID"

            ' index follows dtStatus.Rows in step with the list items. Codes not matched here keep
            ' their unchecked state.
            Dim index As Integer = 0
            For Each dr1 As DataRow In dtStatus.Rows
                If dr1.Item("Code").ToString.ToUpper = "HOLD" Then
                    chkStatus.SetItemCheckState(index, CheckState.Unchecked)
                End If
                If dr1.Item("Code").ToString.ToUpper = "PROGRESS" Then
                    chkStatus.SetItemCheckState(index, CheckState.Checked)
                End If
                If dr1.Item("Code").ToString.ToUpper = "CANCELLED" Then
                    chkStatus.SetItemCheckState(index, CheckState.Unchecked)
                End If
                If dr1.Item("Code").ToString.ToUpper = "COMPLETE" Then
                    chkStatus.SetItemCheckState(index, CheckState.Checked)
                End If
                index += 1
            Next

            ' The handlers are attached only now, so binding the combo, setting the dates and
            ' checking the statuses above do not each trigger a reload.
            AddHandler cboSupplier.SelectedValueChanged, AddressOf cboSupplier_SelectedValueChanged
            AddHandler dtpConsignmentDateFrom.ValueChanged, AddressOf dtpConsignmentDateFrom_ValueChanged
            AddHandler dtpConsignmentDateTo.ValueChanged, AddressOf dtpConsignmentDateTo_ValueChanged
            ' ItemCheck fires before CheckedItems changes. BeginInvoke defers LoadData until the
            ' new check state is in place, so the updated set is read.
            AddHandler chkStatus.ItemCheck, Sub() BeginInvoke(New EventHandler(AddressOf chkStatus_SelectedIndexChanged), chkStatus, EventArgs.Empty)

            LoadData()

            AddHandler dgvConsignment.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Traceabiliy.frmConsignmentSelection.Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub LoadData()
        Try
            ' Builds a comma-separated ID list with a trailing comma, so IDs 3 and 5 give "3,5,".
            ' With nothing checked it is an empty string.
            Dim intStatus As New StringBuilder
            For Each lb As DataRowView In chkStatus.CheckedItems
                intStatus.Append(lb.Item("ID"))
                intStatus.Append(",")
            Next
            ' SelectedValue is round-tripped through its string form. The "ALL" row yields
            ' Guid.Empty.
            Dim gSupplierID As New Guid(cboSupplier.SelectedValue.ToString)
            Dim dtConsignment As DataTable = Consignment.List(intStatus.ToString, dtpConsignmentDateFrom.Value, dtpConsignmentDateTo.Value, Nothing, gSupplierID)
            ' The grid is bound to the DefaultView so that cmdSearch can cast DataSource to a
            ' DataView. A reload replaces the view and drops any search filter already applied.
            dgvConsignment.DataSource = dtConsignment.DefaultView
            AddFormatToColumns()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Hides every Guid column, including ID, which the double-click handler still reads. Also
    ''' hides the receipt date and status code columns, and appends an unbound fill column so the
    ''' grid has trailing space.
    ''' </summary>
    Private Sub AddFormatToColumns()
        Try
            If dgvConsignment.ColumnCount > 0 Then
                For Each dgTextCol As DataGridViewColumn In dgvConsignment.Columns
                    If dgTextCol.ValueType Is GetType(Guid) Then
                        dgTextCol.Visible = False
                    End If
                Next
                If dgvConsignment.Columns("Receipt Date") IsNot Nothing Then
                    dgvConsignment.Columns("Receipt Date").Visible = False
                End If

                If dgvConsignment.Columns("Status Code") IsNot Nothing Then
                    dgvConsignment.Columns("Status Code").Visible = False
                End If

                'add space at end of grid
                If dgvConsignment.Columns("Spacer") Is Nothing Then
                    dgvConsignment.Columns.Add("Spacer", String.Empty)
                    dgvConsignment.Columns("Spacer").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                End If
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

#End Region

#Region "Event Handlers"

    Private Sub dtpConsignmentDateFrom_ValueChanged(sender As Object, e As EventArgs)
        Try
            LoadData()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Traceabiliy.frmConsignmentSelection.dtpConsignmentDateFrom_ValueChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub
    Private Sub dtpConsignmentDateTo_ValueChanged(sender As Object, e As EventArgs)
        Try
            LoadData()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Traceabiliy.frmConsignmentSelection.dtpConsignmentDateTo_ValueChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub
    Private Sub cboSupplier_SelectedValueChanged(sender As Object, e As EventArgs)
        Try
            ' SelectedValue can be Nothing while the combo is rebinding, and Guid parsing in
            ' LoadData would fail on it.
            If cboSupplier.SelectedValue IsNot Nothing Then
                LoadData()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Traceabiliy.frmConsignmentSelection.cboSupplier_SelectedValueChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub
    Private Sub dgvConsignment_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvConsignment.CellDoubleClick
        Try
            ' A double-click on the header row gives RowIndex -1.
            If e.RowIndex < 0 Then Exit Sub
            ' Loads the consignment from the hidden ID cell. Setting DialogResult then closes a
            ' modal dialog and returns OK to the caller.
            Consignment = New Consignment(New Guid(dgvConsignment.Rows(e.RowIndex).Cells("ID").Value.ToString))
            Me.DialogResult = Windows.Forms.DialogResult.OK
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Traceabiliy.frmConsignmentSelection.cboSupplier_SelectedValueChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdSearch_Click(sender As Object, e As EventArgs) Handles cmdSearch.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            ' DataSource is Nothing only if no load has succeeded yet.
            If dgvConsignment.DataSource IsNot Nothing Then
                Dim dv As DataView = CType(dgvConsignment.DataSource, DataView)
                ' Search builds the filter expression from the view's columns and the typed text,
                ' leaving the underlying table untouched.
                dv.RowFilter = DalviTra.WELTERA_Functions.Search(dv, txtSearch.Text)
            End If
            txtSearch.Focus()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Traceabiliy.frmConsignmentSelection.cmdSearch_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        Finally
            ' Runs on success and failure alike, so the wait cursor never sticks.
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub

    Private Sub chkStatus_SelectedIndexChanged(sender As Object, e As EventArgs)
        Try
            ' Reached through the deferred BeginInvoke call, after the check change is applied.
            LoadData()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Traceabiliy.frmConsignmentSelection.chkStatus_SelectedIndexChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub
#End Region
End Class
