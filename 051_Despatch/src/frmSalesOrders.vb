' Lists sales orders for a chosen customer, required-date range and set of statuses, and opens the
' despatch details dialog for the order picked in the grid. The ShowDialog overload stores the
' user. Load then fills the customer combo and status checklist, pre-checks the New and Progress
' statuses, sets booIsFormLoaded and calls LoadData. LoadData joins the checked status IDs into a
' comma-separated list, queries the orders into a DataView bound to the grid, then hides and
' aligns columns. Each filter change calls LoadData again, and a despatch that returns OK reloads
' the grid.
Imports DalviTra, DalviTra.WELTERA_Functions, Common_Tasks

Public Class frmSalesOrders

    ''' <summary>
    ''' Set only through the ShowDialog overload, then passed to exception logging and to the
    ''' despatch details dialog.
    ''' </summary>
    Protected CurrentUser As User
    Protected Sales_Order As Sales_Order
    Protected Sales_Order_Detail As Sales_Order_Detail
    Protected Customer As Customer
    Protected Depot As Customer_Depot
    Protected CustomerProduct As Customer_Product
    Protected Settings As DalviTra.Settings
    Protected Despatch_Header As DalviTra.Despatch
    Protected Status As Status

    ''' <summary>
    ''' Guards LoadData and the ItemCheck handler, so events raised while Load is still filling the
    ''' controls do not query orders early.
    ''' </summary>
    Protected booIsFormLoaded As Boolean = False
    ''' <summary>
    ''' Wraps the table from the latest query and is replaced on each reload; the search button
    ''' narrows its RowFilter.
    ''' </summary>
    Protected dvSalesOrders As DataView

    Private Sub frmSalesOrders_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        ' Closing always reports OK to the caller, whether or not a despatch was entered.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        MyBase.Dispose()

    End Sub

    ''' <summary>
    ''' Callers use this overload so that CurrentUser is set before Load runs; the inherited
    ''' ShowDialog leaves it unset.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal CurrentUser_ As User) As System.Windows.Forms.DialogResult

        CurrentUser = CurrentUser_
        Return (MyBase.ShowDialog())

    End Function

    Private Sub frmSalesOrders_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim dt As DataTable
        Dim x As Integer
        Dim deleted As Integer

        Dim deleterows() As DataRow
        Dim row As DataRow

        Try

            Me.cboCustomer.DataSource = Customer.List(True, Nothing)

            Me.cboCustomer.ValueMember = "ID"
            Me.cboCustomer.DisplayColumns = "Name"

            ' Sales order statuses feed the checklist, and their row order gives the item indexes
            ' used below.
            dt = Status.List("SalesOrder")

            chkStatus.DataSource = dt
            chkStatus.DisplayMember = "Display"
            chkStatus.ValueMember = "ID"

            x = 0

            ' Hold and Cancelled rows are deleted so they cannot be chosen. AcceptChanges then
            ' removes them from dt.Rows, so the loop below stays in step with the checklist items,
            ' which no longer show those rows.
            deleterows = dt.Select("[Code]='HOLD' or [Code]='CANCELLED'")

            For deleted = 0 To deleterows.Length - 1
                deleterows(deleted).Delete()

            Next

            dt.AcceptChanges()

            ' x is the checklist index of the current row. New and Progress start checked, so the
            ' first load shows open orders; for example, rows New, Progress and Complete check
            ' items 0 and 1 only.
            For Each row In dt.Rows

                If row.Item("Code").ToString.ToUpper = "NEW" Then

                    chkStatus.SetItemCheckState(x, CheckState.Checked)

                End If

                If row.Item("Code").ToString.ToUpper = "PROGRESS" Then

                    chkStatus.SetItemCheckState(x, CheckState.Checked)

                End If

                x = x + 1

            Next

            ' Set just before LoadData so its guard passes; the SetItemCheckState calls above ran
            ' while the flag was False, so they queued no reloads.
            booIsFormLoaded = True

            LoadData()

            AddHandler dgCustomerOrders.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp
        Catch ex As Exception
            MessageBox.Show(ex.Message & vbCrLf & "(" & "Despatch.frmSalesOrders.frmSalesOrders_Load" & ")")
            Log.Exception(CurrentUser, ex)
        End Try


    End Sub

    Protected Sub LoadData()
        Dim sb As New Text.StringBuilder
        Try

            ' Before Load finishes, events such as the customer combo's SelectedValueChanged
            ' during binding reach here and do nothing.
            If booIsFormLoaded = True Then

                ' Builds text such as "id1,id2," from the ID values of the checked rows.
                For Each row As DataRowView In chkStatus.CheckedItems

                    sb.Append(row("ID"))
                    sb.Append(",")

                Next

                ' With no status checked the grid is cleared. Otherwise drops the trailing comma.
                If sb.Length = 0 Then
                    Me.dgCustomerOrders.DataSource = Nothing
                    Exit Sub
                End If

                sb.Remove(sb.Length - 1, 1)

                ' The customer combo's SelectedValue must parse as a Guid, or the Guid constructor
                ' throws and the calling handler shows the error.
                dvSalesOrders = New DataView(Sales_Order.List(Me.dtpFromRequiredDate.Value, _
                 Me.dtpToRequiredDate.Value, _
                                               sb.ToString, _
                                                New Guid(Me.cboCustomer.SelectedValue.ToString), _
                                                Nothing, Nothing, Nothing, Nothing, Nothing, Nothing))

                ' Adds an extra empty column to the fresh table; AddFormatColumns later makes it
                ' fill the leftover grid width.
                dvSalesOrders.Table.Columns.Add("Spacer")

                Me.dgCustomerOrders.DataSource = dvSalesOrders

                For Each col As DataGridViewColumn In Me.dgCustomerOrders.Columns

                    ' Right-aligns numeric and date cells; Allignments repeats this and also
                    ' aligns their headers.
                    If col.ValueType Is GetType(Decimal) Or col.ValueType Is GetType(Integer) Or col.ValueType Is GetType(Date) Then

                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                    End If

                Next

                AddFormatColumns()
                Allignments()
            End If

        Catch ex As Exception
            ' Rethrows with the method name appended, so the message box in the calling handler
            ' shows where the failure happened.
            Throw New Exception(ex.Message & vbCr & "Despatches.frmSalesOrders.LoadData")
        End Try

    End Sub

    ''' <summary>
    ''' One handler serves the customer and both date pickers, and the status list's ItemCheck
    ''' queues it. Any change reloads the orders.
    ''' </summary>
    Private Sub cboCustomer_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboCustomer.SelectedValueChanged, dtpFromRequiredDate.ValueChanged, dtpToRequiredDate.ValueChanged
        Try

            LoadData()

        Catch ex As Exception
            MessageBox.Show(ex.Message & vbCrLf & "(" & "Despatch.frmSalesOrders.cboCustomer_SelectedIndexChanged" & ")")
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' ItemCheck is raised before the check state changes, so the reload is queued to run after it.
    ''' </summary>
    Private Sub chkStatus_ItemCheck(sender As Object, e As ItemCheckEventArgs) Handles chkStatus.ItemCheck
        If booIsFormLoaded = True Then
            Me.BeginInvoke(New EventHandler(AddressOf cboCustomer_SelectedIndexChanged), sender, EventArgs.Empty)
        End If
    End Sub

    Private Sub dgCustomerOrders_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgCustomerOrders.CellDoubleClick
        Try

            ' Double-clicking a cell acts like pressing the select button for the current row.
            Call cmdSelectSalesOrder_Click(Me, e)

        Catch ex As Exception
            MessageBox.Show(ex.Message & vbCrLf & "(" & "Despatch.frmSalesOrders.dgCustomerOrders_CellDoubleClick" & ")")
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub dgCustomerOrders_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles dgCustomerOrders.CellFormatting
        Try

            ' Colours the cell by its row's StatusID value, read as text and compared upper-cased
            ' against the status codes; any value that matches none of them gives white.
            If dgCustomerOrders.Rows(e.RowIndex).Cells("StatusID").Value.ToString.ToUpper = "NEW" Then

                e.CellStyle.BackColor = Color.PaleGreen

            ElseIf dgCustomerOrders.Rows(e.RowIndex).Cells("StatusID").Value.ToString.ToUpper = "PROGRESS" Then

                e.CellStyle.BackColor = Color.PaleTurquoise

            ElseIf dgCustomerOrders.Rows(e.RowIndex).Cells("StatusID").Value.ToString.ToUpper = "COMPLETE" Then

                e.CellStyle.BackColor = Color.GreenYellow

            ElseIf dgCustomerOrders.Rows(e.RowIndex).Cells("StatusID").Value.ToString.ToUpper = "CANCELLED" Then

                e.CellStyle.BackColor = Color.LightGray

            ElseIf dgCustomerOrders.Rows(e.RowIndex).Cells("StatusID").Value.ToString.ToUpper = "HOLD" Then

                e.CellStyle.BackColor = Color.MistyRose

            Else

                e.CellStyle.BackColor = Color.White

            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message & vbCrLf & "(" & "Despatch.frmSalesOrders.dgCustomerOrders_CellFormatting" & ")")
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Protected Sub AddFormatColumns()
        Try

            ' Guid columns are hidden but keep their values, which cmdSelectSalesOrder_Click reads
            ' through the ID cell.
            For Each col As DataGridViewColumn In dgCustomerOrders.Columns
                If col.ValueType Is GetType(Guid) Then
                    col.Visible = False
                End If
            Next

            ' Throws if the query result has no column of this name, and the error then surfaces
            ' through LoadData.
            dgCustomerOrders.Columns.Item("RequiredDateAsString").Visible = False

            dgCustomerOrders.Columns.Item("Spacer").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            dgCustomerOrders.Columns.Item("Spacer").HeaderText = String.Empty

            If Settings.Setting("Despatch_Qty_IsDecimal", False).ToUpper = "False" Then

                For Each col As DataGridViewColumn In dgCustomerOrders.Columns
                    If col.ValueType Is GetType(Guid) Then
                        col.Visible = False
                        col.DefaultCellStyle.Format = "c0"
                    End If
                Next

            End If

        Catch ex As Exception
            Throw New Exception(ex.Message & vbCr & "Despatches.frmSalesOrders.AddFormatColumns")
        End Try
    End Sub

    Private Sub cmdSearch_Click(sender As Object, e As EventArgs) Handles cmdSearch.Click

        Dim dvData As DataView
        Dim sb As New Text.StringBuilder

        Try

            Me.Cursor = Cursors.WaitCursor

            ' The filter is set on the bound view, so it lasts only until the next LoadData
            ' replaces that view.
            If dgCustomerOrders.DataSource IsNot Nothing Then
                dvData = DirectCast(dgCustomerOrders.DataSource, DataView)
                ' WELTERA_Functions.Search builds the RowFilter expression from the view and the
                ' search text.
                dvData.RowFilter = WELTERA_Functions.Search(dvData, Me.txtSearch.Text)
            End If

            Me.txtSearch.Focus()


        Catch ex As Exception
            MessageBox.Show(ex.Message & vbCrLf & "(" & "Despatch.frmSalesOrders.cmdSearch_Click" & ")")
            Log.Exception(CurrentUser, ex)
        Finally
            ' Restores the cursor even when the search fails.
            Me.Cursor = Cursors.Arrow
        End Try


    End Sub

    Public Sub Allignments()
        Try

            ' Date, Integer and Decimal columns get both their cells and their headers
            ' right-aligned; columns of other types keep their defaults.
            For Each col As DataGridViewColumn In dgCustomerOrders.Columns
                If col.ValueType Is GetType(Date) Then
                    col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    col.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight

                ElseIf col.ValueType Is GetType(Integer) Then
                    col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    col.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight

                ElseIf col.ValueType Is GetType(Decimal) Then
                    col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    col.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                End If
            Next

        Catch ex As Exception
            Throw New Exception(ex.Message & vbCr & "Despatches.frmSalesOrders.Allignments")
        End Try
    End Sub

    Private Sub cmdSelectSalesOrder_Click(sender As Object, e As EventArgs) Handles cmdSelectSalesOrder.Click

        ' Looked up by code and type so that its ID can be compared with the selected order's
        ' status.
        Dim Status As New Status("COMPLETE", "SalesOrder")

        Try


            ' With an empty grid the click does nothing.
            If dgCustomerOrders.Rows.Count > 0 Then

                Dim Sales_Order As Sales_Order

                ' Falls back to the first row when the grid has no current row.
                If IsNothing(dgCustomerOrders.CurrentRow) = False Then
                    ' The order is built from the ID cell of the chosen row, so the check below
                    ' uses the order object's Status rather than the row colour.
                    Sales_Order = New Sales_Order(New Guid(dgCustomerOrders.CurrentRow.Cells("ID").Value.ToString), False)

                Else
                    Sales_Order = New Sales_Order(New Guid(dgCustomerOrders.Rows(0).Cells("ID").Value.ToString), False)

                End If


                ' Complete orders are refused here. Any other status opens the dialog.
                If Sales_Order.Status = Status.ID Then
                    MessageBox.Show("This order is complete. You cannot add another despatch", "Despatch Complete", MessageBoxButtons.OK, MessageBoxIcon.Stop)
                    Exit Sub
                End If

                ' Only an OK result reloads the grid, so any other result leaves the current
                ' filters and search in place.
                If frmDespatch_Details.ShowDialog(CurrentUser, Sales_Order) = Windows.Forms.DialogResult.OK Then

                    LoadData()
                End If

            End If

        Catch ex As Exception

            MessageBox.Show(ex.Message & vbCrLf & "(" & "Despatch.frmSalesOrders.cmdSelectSalesOrder_Click" & ")")
            Log.Exception(CurrentUser, ex)
        End Try

    End Sub

    Private Sub dgCustomerOrders_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgCustomerOrders.CellContentClick

    End Sub
End Class
