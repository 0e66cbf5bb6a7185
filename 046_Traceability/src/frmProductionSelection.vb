' Lets the user pick a production order from a grid filtered by checked statuses, a date range and
' a free-text search, and hands the chosen order back through the Production property. ShowDialog
' or Show stores the user and makes the form match its parent. Load sets the default filters, then
' attaches the change handlers and runs the first LoadData. After that, every date or status
' change reloads the grid from Production_Order.List. A double-click on a row builds the order
' from that row's ID and sets the dialog result to OK.
Imports System.Text
Imports DalviTra
Public Class frmProductionSelection

#Region " PROPERTIES "
    ''' <summary>
    ''' Used only to tag exceptions passed to Log.Exception, so it must be set before any handler
    ''' can fail.
    ''' </summary>
    Private Property CurrentUser As User

    ''' <summary>
    ''' Remains Nothing until a row is double-clicked, so callers should read it only after an OK
    ''' result.
    ''' </summary>
    Public Property Production As Production_Order
#End Region

#Region " SHOW FORM "
    ''' <summary>
    ''' Shadows the base method so a user and parent must be supplied. The parent's border style and
    ''' window state are copied so the dialog looks like its owner.
    ''' </summary>
    Public Shadows Function ShowDialog(ByVal User As User, ByVal Parent As Form) As System.Windows.Forms.DialogResult
        Try
            Me.CurrentUser = User
            Me.Owner = Parent
            Me.FormBorderStyle = Parent.FormBorderStyle
            Me.WindowState = Parent.WindowState

            Return MyBase.ShowDialog()
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Modeless twin of ShowDialog with the same setup steps.
    ''' </summary>
    Public Shadows Sub Show(ByVal User As User, ByVal Parent As Form)
        Try
            Me.CurrentUser = User
            Me.Owner = Parent
            Me.FormBorderStyle = Parent.FormBorderStyle
            Me.WindowState = Parent.WindowState

            MyBase.Show()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
#End Region

#Region " SEARCH BAR "
    Private Sub cmdSearch_Click(sender As System.Object, e As System.EventArgs) Handles cmdSearch.Click
        Try
            Me.Cursor = Cursors.WaitCursor

            ' DataSource stays Nothing until LoadData succeeds. After that it is always a
            ' DataView, so the cast is valid and the filter applies without a reload.
            If Not Me.dgvProduction.DataSource Is Nothing Then
                Dim dv As DataView = CType(Me.dgvProduction.DataSource, DataView)
                dv.RowFilter = WELTERA_Functions.Search(dv, Me.txtSearch.Text)
            End If

            Me.txtSearch.Focus()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Traceabiliy.frmProductionSelection.cmdSearch_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub
#End Region

#Region " LOAD / POPULATE "
    Private Sub frmProductionSelection_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Try
            ' The default window spans yesterday to tomorrow, so today's orders are included.
            Me.dtpProductionDateFrom.Value = Today.AddDays(-1)
            Me.dtpProductionDateTo.Value = Today.AddDays(1)

            Dim i As Integer = 0

            ' Get Combo lists from the Status_Lists
            Dim StatusTable As DataTable = Status.List("ProductionOrder")

            ' REMOVE NEW STATUS
            For Each r As DataRow In StatusTable.Rows
                If r("Code").ToString = "NEW" Then
                    r.Delete()
                End If
            Next

            ' AcceptChanges physically removes the rows marked deleted. Without it, the index i
            ' used below would not line up with the items shown in chkStatus.
            StatusTable.AcceptChanges()

            ' Status
            Me.chkStatus.DataSource = StatusTable
            Me.chkStatus.DisplayMember = "Display"
            Me.chkStatus.ValueMember = "ID"

            ' Default selector for Hold, Progress and complete
            For Each r As DataRow In StatusTable.Rows
                If r("Code").ToString.ToUpper = "HOLD" Then
                    Me.chkStatus.SetItemCheckState(i, CheckState.Unchecked)
                End If
                If r("Code").ToString.ToUpper = "PROGRESS" Then
                    Me.chkStatus.SetItemCheckState(i, CheckState.Checked)
                End If
                If r("Code").ToString.ToUpper = "CANCELLED" Then
                    Me.chkStatus.SetItemCheckState(i, CheckState.Unchecked)
                End If
                If r("Code").ToString.ToUpper = "COMPLETE" Then
                    Me.chkStatus.SetItemCheckState(i, CheckState.Checked)
                End If
                i += 1
            Next

            ' The handlers are attached only after the defaults are set, so setting the dates and
            ' ticks does not start a reload for each change. LoadData then runs once.
            AddHandler Me.dtpProductionDateFrom.ValueChanged, AddressOf dtpProductionDateFrom_ValueChanged
            AddHandler Me.dtpProductionDateTo.ValueChanged, AddressOf dtpProductionDateTo_ValueChanged
            AddHandler Me.chkStatus.SelectedIndexChanged, AddressOf chkStatus_SelectedIndexChanged

            Me.LoadData()

            AddHandler Me.dgvProduction.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Traceabiliy.frmProductionSelection.frmProductionSelection_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' The checked IDs are joined with a trailing comma, for example "5,9,". With nothing checked,
    ''' an empty string is passed. The result is bound as DefaultView so that cmdSearch can filter
    ''' it.
    ''' </summary>
    Private Sub LoadData()
        Try
            Dim li As New StringBuilder
            For Each a As DataRowView In Me.chkStatus.CheckedItems
                li.Append(a("ID"))
                li.Append(",")
            Next
            Dim dt As DataTable = Production_Order.List(li.ToString, dtpProductionDateFrom.Value, dtpProductionDateTo.Value, "", Guid.Empty)
            Me.dgvProduction.DataSource = dt.DefaultView

            ' Rebinding regenerates the columns, so the formatting is applied again after every
            ' load.
            AddFormatToColumns()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    Private Sub AddFormatToColumns()
        Try
            If Me.dgvProduction.ColumnCount > 0 Then
                For Each c As DataGridViewColumn In Me.dgvProduction.Columns
                    ' Guid columns, including ID, are hidden. A hidden column still holds its
                    ' values, so the double-click handler can still read Cells("ID").
                    If c.ValueType Is GetType(Guid) Then
                        c.Visible = False
                    End If
                Next

                If Not Me.dgvProduction.Columns("Status Code") Is Nothing Then Me.dgvProduction.Columns("Status Code").Visible = False
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
#End Region

#Region " SELECTION CHANGED EVENTS - LOAD DATA "
    Private Sub dtpProductionDateFrom_ValueChanged(sender As Object, e As EventArgs)
        Try
            LoadData()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Traceabiliy.frmProductionSelection.dtpConsignmentDateFrom_ValueChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub dtpProductionDateTo_ValueChanged(sender As Object, e As EventArgs)
        Try
            LoadData()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Traceabiliy.frmProductionSelection.dtpConsignmentDateTo_ValueChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub chkStatus_SelectedIndexChanged(sender As Object, e As EventArgs)
        Try
            LoadData()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Traceabiliy.frmProductionSelection.chkStatus_SelectedIndexChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
#End Region

    Private Sub dgvProduction_CellDoubleClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvProduction.CellDoubleClick
        Try
            ' A RowIndex of -1 means the header was double-clicked, and that is ignored.
            If Me.dgvProduction.RowCount > 0 AndAlso e.RowIndex >= 0 Then
                ' The ID value is read as text and parsed into a Guid. A value that cannot be
                ' parsed throws, and the exception is reported by the handler below.
                Dim selectedProductionAsGUID As Guid = New Guid(dgvProduction.Rows(e.RowIndex).Cells("ID").Value.ToString)
                Production = New Production_Order(selectedProductionAsGUID)
                ' When the form was opened with ShowDialog, this closes it and returns OK to the
                ' caller.
                Me.DialogResult = DialogResult.OK
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Traceabiliy.frmProductionSelection.dgvProduction_CellDoubleClick", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
End Class
