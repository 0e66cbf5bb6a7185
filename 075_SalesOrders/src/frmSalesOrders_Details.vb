' Edits one sales order header and its lines, which are shown in the dgSalesOrders grid through
' the shared dvSalesOrderLines view. ShowDialog loads the order by ID and records the user and
' whether the order is brand new. The edit, new-line and delete buttons check statuses first, and
' the rules differ with the Despatch_Auto_Create setting. Adding and editing lines is handed to
' the frmSalesOrders_Details_Entry default instance, which gets the line and header IDs, the next
' sort number, the quantity, the order date and the customer. Deleting a line removes dependent
' records, children first. Attachments are kept as bytes on Sales_Order and opened through
' temporary copies that are deleted when the form closes.
Imports System.ComponentModel
Imports System.IO
Imports DalviTra

Partial Public Class frmSalesOrders_Details

    'Form Variables
    Protected Sales_Order As Sales_Order
    Protected Sales_Order_Detail As Sales_Order_Detail
    Protected Customer As Customer
    Protected Depot As Customer_Depot
    Protected CustomerProduct As Customer_Product
    Protected Settings As Settings
    ''' <summary>
    ''' Set once loading is finished; until then AddFormatColumns and the customer combo handler do
    ''' nothing, so events raised while controls are being bound are ignored.
    ''' </summary>
    Protected booIsFormLoaded As Boolean = False
    Protected booIsNewOrder As Boolean = False
    Protected booIsBrandNewSalesOrder As Boolean
    ''' <summary>
    ''' Guards cboHaulierManifest_SelectedIndexChanged in the same way, so the manifest is only read
    ''' once that combo has been filled.
    ''' </summary>
    Protected booManifestComboLoaded As Boolean = False
    ''' <summary>
    ''' Shared, so every instance of this form sees the same view. FormClosing counts its rows,
    ''' cmdEdit re-sorts it and cmdNewLine reads its table for the highest sort number.
    ''' </summary>
    Public Shared dvSalesOrderLines As DataView
    Public Property CurrentUser As User

    ''' <summary>
    ''' Sort number handed to the line entry form; cmdNewLine sets it to the highest existing Sort
    ''' Order plus one.
    ''' </summary>
    Protected LastSortOrderNumber As Integer = 0
    ''' <summary>
    ''' These three strings are filled from the selected haulier manifest's supplier name, vehicle
    ''' registration and trailer.
    ''' </summary>
    Protected strHaulier As String = ""
    Protected strTrailer As String = ""
    Protected strVehicleReg As String = ""
    Protected Haulier_Manifest As Haulier_Manifest
    Protected Despatch As Despatch
    ''' <summary>
    ''' Paths of temporary attachment copies written by cmdAttachmentView; FormClosed tries to
    ''' delete each one.
    ''' </summary>
    Protected tmpFileCleanup As New List(Of String)
    ''' <summary>
    ''' Shared list that ShowDialog replaces with an empty one each time the form opens.
    ''' </summary>
    Public Shared SalesDetails As New List(Of Sales_Order_Detail)

    Public Sub New()

        InitializeComponent()

        ' These handlers are attached after InitializeComponent, because the controls only exist
        ' once it has run.
        AddHandler Me.Load, AddressOf frmSalesOrders_Details_Load
        AddHandler cboStatus.SelectedIndexChanged, AddressOf cboStatus_SelectedIndexChanged
        AddHandler cmdSave.Click, AddressOf cmdSave_Click
        AddHandler cmdPrint.Click, AddressOf cmdPrint_Click

    End Sub

    ''' <summary>
    ''' Sales form entry 
    ''' </summary>
    ''' <param name="ID"></param>
    ''' <param name="User"></param>
    Public Shadows Function ShowDialog(ByVal ID As Guid, ByVal booIsBrandNewSalesOrderCheck As Boolean, ByVal User As User) As DialogResult

        ' State is reset before the dialog shows, so the Load handler works only with this order's
        ' data.
        SalesDetails = New List(Of Sales_Order_Detail)
        booIsBrandNewSalesOrder = booIsBrandNewSalesOrderCheck
        ' The False argument is used for the normal load; cmdAttachmentView reloads with True when
        ' a name exists but no bytes, so the bytes may be absent after this load.
        Sales_Order = New Sales_Order(ID, False)
        CurrentUser = User
        ' Blocks until the form closes and returns its DialogResult to the caller.
        Return MyBase.ShowDialog()

    End Function
    ''' <summary>
    ''' Form close procedure
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmSalesOrders_Details_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        Try

            ' The cancelled status is looked up by code and group so it can be compared by ID with
            ' the order's status.
            Dim cancelledStatus As New Status("CANCELLED", "SALESORDER")
            ' Closing is refused only for a saved order (non-empty ID) that has no lines and is
            ' not cancelled. A new order whose ID is still Guid.Empty, or a cancelled order, can
            ' close with no lines.
            If dvSalesOrderLines.Count = 0 AndAlso
               Sales_Order.ID <> Guid.Empty AndAlso
                      Sales_Order.Status <> cancelledStatus.ID Then

                MessageBox.Show(My.Resources.Strings.NoSalesLines, My.Resources.Strings.Not_Saved, MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' Setting e.Cancel keeps the form open so the user can add lines or cancel the
                ' order.
                e.Cancel = True
                Exit Sub
            End If

        Catch ex As Exception
            ' An error in the check is reported and logged but does not cancel the close.
            MessageBox.Show($"{ex.Message}{vbNewLine}(Sales_Orders.frmSalesOrders_Details.frmSalesOrders_Details_FormClosing)")
            Log.Exception(CurrentUser, ex)
        End Try

    End Sub

    Private Sub frmSalesOrders_Details_FormClosed(ByVal sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed

        Try
            ' Each delete has its own Try, so one file that cannot be removed (still open in a
            ' viewer, for example) does not stop the others.
            For Each tmpFile As String In tmpFileCleanup
                Try
                    File.Delete(tmpFile)
                Catch ex As Exception

                End Try
            Next
        Catch ex As Exception

        End Try

        ' The form is disposed as soon as it has closed, so this instance must not be shown again
        ' afterwards.
        Me.Dispose()

    End Sub

    ''' <summary>
    ''' Adds column formatting
    ''' </summary>
    Protected Sub AddFormatColumns()

        Try
            ' Does nothing before loading is finished, because the named columns below may not
            ' exist before the grid is bound.
            If booIsFormLoaded = True Then

                For Each datagridcolumn As DataGridViewColumn In dgSalesOrders.Columns
                    'Sets the column allignment
                    Select Case datagridcolumn.ValueType
                        ' Numeric and date cells are right-aligned. Guid key columns are hidden so
                        ' IDs stay in the data but are not displayed.
                        Case GetType(Int32), GetType(Decimal), GetType(DateTime)
                            datagridcolumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        Case GetType(Guid)
                            datagridcolumn.Visible = False
                    End Select
                Next

                ' The Spacer column takes up leftover width and has no header, so the real columns
                ' keep their natural widths.
                dgSalesOrders.Columns("Spacer").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                dgSalesOrders.Columns("Spacer").HeaderText = String.Empty
                'Hides the qty loaded and qty left columns
                dgSalesOrders.Columns("Quantity Loaded To Despatch").Visible = False
                ' Qty is hidden only if the column exists, because the indexer returns Nothing for
                ' a missing name.
                If dgSalesOrders.Columns("Qty") IsNot Nothing Then
                    dgSalesOrders.Columns("Qty").Visible = False
                End If

                ' Setting Sort on the DataView orders rows by their Sort Order value and not by
                ' insertion order.
                CType(dgSalesOrders.DataSource, DataView).Sort = "Sort Order"

            End If
        Catch ex As Exception
            MessageBox.Show($"{ex.Message}{vbCrLf}(Sales_Orders.frmSalesOrders_Details.AddFormatColumns)")
            Log.Exception(CurrentUser, ex)
        End Try

    End Sub

    Private Sub dgSalesOrders_CellContentClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) _
        Handles dgSalesOrders.CellContentClick

    End Sub

    ''' <summary>
    ''' Alligns the columns in datagrid
    ''' </summary>
    Sub Allignments()
        Try

            ' Unlike AddFormatColumns, this also right-aligns the header cells of DateTime, Int32
            ' and Decimal columns, so headers line up with their values.
            For Each column As DataGridViewColumn In dgSalesOrders.Columns
                If column.ValueType Is GetType(DateTime) Then
                    column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    column.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                ElseIf column.ValueType Is GetType(Int32) Then
                    column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    column.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                ElseIf column.ValueType Is GetType(Decimal) Then
                    column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    column.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                End If
            Next

        Catch ex As Exception
            MessageBox.Show($"{ex.Message}{vbNewLine}(Sales_Orders.frmSalesOrder_Details.Allignments)")
            Log.Exception(CurrentUser, ex)
        End Try

    End Sub
    ''' <summary>
    ''' Search filter
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub cmdSearch_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdSearch.Click

        ' Search the columns that we want where the fields contain the text in the search box

        Dim strFilter As New Text.StringBuilder

        Try
            Me.Cursor = Cursors.WaitCursor

            ' The filter string comes from WELTERA_Functions.Search for the current view and text
            ' and is set on the DataView, so the view does the row matching; with no data source,
            ' nothing is filtered.
            If dgSalesOrders.DataSource IsNot Nothing Then
                With CType(dgSalesOrders.DataSource, DataView)
                    .RowFilter = WELTERA_Functions.Search(CType(dgSalesOrders.DataSource, DataView), txtSearch.Text)
                End With
            End If

            txtSearch.Focus()

        Catch ex As Exception
            MessageBox.Show($"{ex.Message}{vbNewLine}(Sales_Orders.frmSalesOrder_Details.cmdSearch_Click)")
            Log.Exception(CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try

    End Sub

    ''' <summary>
    ''' Removes every despatch for this order and all records hanging off them, returning False with
    ''' a message if any cannot be removed. Exceptions are re-thrown for the caller to handle.
    ''' </summary>
    Protected Function DeleteDespatches() As Boolean

        Try
            Dim lstDespatchesToDelete As New List(Of Despatch)
            Dim lstDespatchDetailsToDelete As New List(Of Guid)
            ' First pass, read only: every despatch for the order is checked before anything is
            ' deleted, so a refusal leaves all records untouched.
            For Each row As DataRow In Despatch.List(Nothing, Nothing, "", Nothing, Nothing, Nothing, Sales_Order.ID).Rows
                Dim Despatch As New Despatch(New Guid(row("ID").ToString))
                ' A despatch with COMPLETE status stops the whole operation.
                If Despatch.Status = New Status("COMPLETE", "DESPATCH").ID Then
                    MessageBox.Show(My.Resources.Strings.DespatchDelete_Complete, My.Resources.Strings.Cancel_Sales, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If
                For Each despatchLine As DataRow In Despatch_Detail.List(Despatch.ID, Nothing).Rows
                    ' Any despatch line that has already despatched quantity above zero also stops
                    ' it. Otherwise the line ID is queued for deletion.
                    If CDec(despatchLine("Despatched Quantity")) > 0 Then
                        MessageBox.Show(My.Resources.Strings.DespatchDelete_PalletExists, My.Resources.Strings.Cancel_Sales, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Return False
                    End If
                    lstDespatchDetailsToDelete.Add(New Guid(despatchLine("ID").ToString))
                Next
                lstDespatchesToDelete.Add(Despatch)
            Next

            ' Second pass deletes from the bottom of the tree up, so a parent record is never
            ' removed while its child rows still exist.
            For Each despatchDetailID In lstDespatchDetailsToDelete '### Loop round despatch details, deleting everything down the tree...

                Dim despatchDetail As New Despatch_Detail(despatchDetailID)

                ' QA positive release pallets go before their release header.
                For Each prr As DataRow In QA_Positive_Release_Header.List(despatchDetail.ID).Rows
                    Dim qa As New QA_Positive_Release_Header(New Guid(prr("ID").ToString))
                    For Each prrplt As DataRow In QA_Positive_Release_Detail_Pallet.List(qa.ID).Rows
                        Dim prrp As New QA_Positive_Release_Detail_Pallet(New Guid(prrplt("ID").ToString))
                        prrp.Delete()
                    Next
                    qa.Delete()
                Next

                ' Pre-despatch pallets go before their line, and the lines go before the
                ' pre-despatch headers found through the detail's HeaderID.
                For Each predespatchLine As DataRow In PreDespatch_Line.List(Nothing, Nothing, despatchDetail.ID).Rows
                    Dim predespatchline_ As New PreDespatch_Line(New Guid(predespatchLine("ID").ToString))
                    For Each row As DataRow In PreDespatch_Pallet.List(predespatchline_.ID).Rows
                        Dim predespatchPallet As New PreDespatch_Pallet(New Guid(row("ID").ToString))
                        predespatchPallet.Delete()
                    Next
                    predespatchline_.Delete()
                Next
                For Each row As DataRow In PreDespatch_Header.List(Nothing, despatchDetail.HeaderID).Rows
                    Dim predespatchHeader As New PreDespatch_Header(New Guid(row("ID").ToString))
                    predespatchHeader.Delete()
                Next
                ' The despatch detail itself goes last, once nothing under it is left.
                despatchDetail.Delete()
            Next
            ' Third pass: any pre-despatch headers still linked by despatch ID are cleared with
            ' their lines and pallets, then the despatch record is deleted.
            For Each despatchToDelete As Despatch In lstDespatchesToDelete
                For Each row As DataRow In PreDespatch_Header.List(Nothing, despatchToDelete.ID).Rows
                    Dim predespatchheader_ As New PreDespatch_Header(New Guid(row("ID").ToString))
                    For Each row2 As DataRow In PreDespatch_Line.List(Nothing, predespatchheader_.ID, Nothing).Rows
                        Dim predespatchline_ As New PreDespatch_Line(New Guid(row2("ID").ToString))
                        For Each row3 As DataRow In PreDespatch_Pallet.List(predespatchline_.ID).Rows
                            Dim predespatchpallet_ As New PreDespatch_Pallet(New Guid(row3("ID").ToString))
                            predespatchpallet_.Delete()
                        Next
                        predespatchline_.Delete()
                    Next
                    predespatchheader_.Delete()
                Next
                despatchToDelete.Delete()
            Next

            Return True

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Edit button click
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' 
    Private Sub cmdEdit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdEdit.Click

        Dim SalesDetail As Sales_Order_Detail
        Dim dtAutoCreateDespatchStatus As DataTable
        Dim CompleteID As Guid
        Dim ID As Guid
        Dim OriginalOrderID As Guid
        Dim ProgressID As Guid

        Try
            Me.Cursor = Cursors.WaitCursor

            ' SalesOrder statuses are loaded so codes such as Complete and Progress can be turned
            ' into IDs. Each Select(...)(0) below needs a matching row; without one, indexing
            ' throws and the Catch reports it.
            dtAutoCreateDespatchStatus = Status.List("SalesOrder")

            'Prevents an order that is complete from being changed
            If New Guid(cboStatus.SelectedValue.ToString) = New Guid(dtAutoCreateDespatchStatus.Select("[Code]= 'Complete'")(0)("ID").ToString) Then
                MessageBox.Show("You may not change edit an order that is complete", "Edit Not Allowed", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            'Changes made to cope with new handling process
            If CBool(Settings.Setting("Despatch_Auto_Create", False)) Then

                If dgSalesOrders.Rows.Count > 0 Then

                    ' The current row is used if there is one, otherwise the first row. A row
                    ' whose ID is DBNull has not been saved and cannot be loaded as a
                    ' Sales_Order_Detail.
                    If Not IsNothing(dgSalesOrders.CurrentRow) Then
                        If IsDBNull(dgSalesOrders.CurrentRow.Cells("ID").Value) Then
                            MessageBox.Show("You cannot edit this record as it has not been saved yet", "Unable to edit", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            Exit Sub
                        End If
                        SalesDetail = New Sales_Order_Detail(New Guid(dgSalesOrders.CurrentRow.Cells("ID").Value.ToString))
                    Else
                        If IsDBNull(dgSalesOrders.Rows(0).Cells("ID").Value) Then
                            MessageBox.Show("You cannot edit this record as it has not been saved yet", "Unable to edit", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            Exit Sub
                        End If
                        SalesDetail = New Sales_Order_Detail(New Guid(dgSalesOrders.Rows(0).Cells("ID").Value.ToString))
                    End If

                    ProgressID = New Guid(dtAutoCreateDespatchStatus.Select("[Code]= 'Progress'")(0)("ID").ToString)

                    'If line is in progress, can only decrease as far as associated production ords 
                    If SalesDetail.Status = ProgressID Then
                        MessageBox.Show("Quantities may only be decreased as far as the quantities on pallets that have been picked", "Edit Order Line Quantity", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If

                    CompleteID = New Guid(dtAutoCreateDespatchStatus.Select("[Code]= 'Complete'")(0)("ID").ToString)

                    'If line is complete, it may not be edited
                    If SalesDetail.Status = CompleteID Then
                        MessageBox.Show("You can not change an order line that is complete", "Complete", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Exit Sub
                    End If

                Else


                End If
            Else
                'Prevents an order that is in progress from being changed
                If New Guid(cboStatus.SelectedValue.ToString) = New Guid(dtAutoCreateDespatchStatus.Select("[Code]= 'Progress'")(0)("ID").ToString) Then
                    MessageBox.Show("You may not change edit an order that is in progress", "Edit Not Allowed", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If
                'Prevents an order that is complete from being changed
                If New Guid(cboStatus.SelectedValue.ToString) = New Guid(dtAutoCreateDespatchStatus.Select("[Code]= 'Complete'")(0)("ID").ToString) Then
                    MessageBox.Show("You may not change edit an order that is in complete", "Edit Not Allowed", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If

            End If

            ' Call the frmSalesOrders details frmSalesOrder detail entry with the ID

            If dgSalesOrders.Rows.Count > 0 Then

                ' The quantity from the grid is passed to the entry form as the line's current
                ' quantity.
                Dim Quantity As Decimal = 0

                If Not IsNothing(dgSalesOrders.CurrentRow) Then
                    If IsDBNull(dgSalesOrders.CurrentRow.Cells("ID").Value) Then
                        MessageBox.Show("You cannot edit this record as it has not been saved yet", "Unable to edit", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Exit Sub
                    End If
                    ID = New Guid(dgSalesOrders.CurrentRow.Cells("ID").Value.ToString)
                    ' The Header cell holds the parent order ID that the entry form saves the line
                    ' against.
                    OriginalOrderID = New Guid(dgSalesOrders.CurrentRow.Cells("Header").Value.ToString)
                    Quantity = CDec(dgSalesOrders.CurrentRow.Cells("Quantity").Value)
                Else
                    If IsDBNull(dgSalesOrders.Rows(0).Cells("ID").Value) Then
                        MessageBox.Show("You cannot edit this record as it has not been saved yet", "Unable to edit", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Exit Sub
                    End If
                    ID = New Guid(dgSalesOrders.Rows(0).Cells("ID").Value.ToString)
                    OriginalOrderID = New Guid(dgSalesOrders.Rows(0).Cells("Header").Value.ToString)
                    Quantity = CDec(dgSalesOrders.Rows(0).Cells("Quantity").Value)
                End If
                ' The same default entry form instance is used for new lines, and here it gets the
                ' existing line ID. The sort number passed is whatever LastSortOrderNumber holds,
                ' because only cmdNewLine recalculates it.
                frmSalesOrders_Details_Entry.ShowDialog(ID, OriginalOrderID, CurrentUser, LastSortOrderNumber, CBool(Settings.Setting("Despatch_Auto_Create", False)), Quantity, dtpOrderDate.Value, CType(cboCustomer.SelectedValue, Guid))

            End If
            'Sorts by sort order column
            dvSalesOrderLines.Sort = "Sort Order"

        Catch ex As Exception
            MessageBox.Show($"{ex.Message}{vbNewLine}(Sales_Orders.frmSalesOrder_Details.cmdEdit_Click)")
            Log.Exception(CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub

    ''' <summary>
    ''' New line button click event handler
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub cmdNewLine_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdNewLine.Click

        Dim SODetailID As Guid
        Dim OrderID As Guid
        Dim dtAutoCreateDespatchStatus As DataTable
        Dim hOpen As frmSalesOrders_Details_Entry

        Try
            Me.Cursor = Cursors.WaitCursor

            dtAutoCreateDespatchStatus = Status.List("SalesOrder")

            'Prevents an order that is complete from being changed
            If New Guid(cboStatus.SelectedValue.ToString) = New Guid(dtAutoCreateDespatchStatus.Select("[Code]= 'Complete'")(0)("ID").ToString) Then
                MessageBox.Show("You may not change / edit an order that is complete", "Edit Not Allowed", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            'If this is a new sales order then assign the order ID to the hidden columns'
            If booIsBrandNewSalesOrder Then

                If cboCustomer.Items.Count = 0 Then
                    MessageBox.Show("There are no customers in the list", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If

                If cboDepot.Items.Count = 0 Then
                    MessageBox.Show("There are no depots in the list", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If

                SODetailID = Guid.Empty
                OrderID = Guid.Empty

                'If this is an existing order then assign the new order ID to the hidden columns'
            Else
                ' For an existing order the header ID is taken from a grid row. If the grid is
                ' empty, OrderID stays Guid.Empty.
                If dgSalesOrders.Rows.Count > 0 Then

                    If Not IsNothing(dgSalesOrders.CurrentRow) Then
                        OrderID = New Guid(dgSalesOrders.CurrentRow.Cells("Header").Value.ToString)
                    Else
                        OrderID = New Guid(dgSalesOrders.Rows(0).Cells("Header").Value.ToString)
                    End If
                Else
                End If
            End If

            'Sort order
            If dvSalesOrderLines.Table.Rows.Count = 0 Then
                LastSortOrderNumber = 0
            Else
                'If there are existing work lines then grab the last sort order and work from there
                For Each SortOrderRow As DataRow In dvSalesOrderLines.Table.Rows
                    ' MAX skips null Sort Order values and gives DBNull only when all of them are
                    ' null. In that case LastSortOrderNumber keeps its earlier value. Example:
                    ' sort orders 1, 2 and 5 give 5, so the new line gets 6.
                    If Not IsDBNull(
                        dvSalesOrderLines.Table.Compute(
                            "MAX([Sort Order])", String.Empty)) Then

                        LastSortOrderNumber =
                            CInt(
                                dvSalesOrderLines.Table.Compute(
                                    "MAX([Sort Order])", String.Empty))
                    End If

                Next

            End If
            'Adds one to the sort order
            LastSortOrderNumber = LastSortOrderNumber + 1

            'Opens the line entry with the correct information to save new lines
            hOpen = frmSalesOrders_Details_Entry

            If hOpen.ShowDialog(SODetailID, OrderID, CurrentUser, LastSortOrderNumber, CBool(Settings.Setting("Despatch_Auto_Create", False)), 0, dtpOrderDate.Value, CType(cboCustomer.SelectedValue, Guid)) = DialogResult.OK Then
                ' Formatting is applied again after a line is saved, so the grid keeps its hidden
                ' columns and alignment.
                AddFormatColumns()
                Allignments()
            End If

        Catch ex As Exception
            MessageBox.Show($"{ex.Message}{vbNewLine}(Sales_Orders.frmSalesOrder_Details.cmdNewLine_Click)")
            Log.Exception(CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub

    ''' <summary>
    ''' Customer selection combo
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub cboCustomer_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboCustomer.SelectedIndexChanged
        'Updates the depots list based on customer selection

        Try
            'Dont make any changes if the form hasnt finished loading' 
            If booIsFormLoaded = True Then

                'Populates depot combo
                cboDepot.DataSource = Customer_Depot.List(CType(cboCustomer.SelectedValue, Guid), True)
                cboDepot.ValueMember = "ID"
                cboDepot.DisplayColumns = "Name"

            End If

        Catch ex As Exception
            MessageBox.Show($"{ex.Message}{vbNewLine}(Sales_Orders.frmSalesOrder_Details.cboCustomer_SelectedIndexChanged)")
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Datagrid double-click event handles
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub dgSalesOrders_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgSalesOrders.CellDoubleClick

        Try
            'Load the selected product onto the line entry
            cmdEdit_Click(Me, e)
        Catch ex As Exception
            MessageBox.Show($"{ex.Message}{vbNewLine}(Sales_Orders.frmSalesOrder_Details.dgSalesOrders_CellDoubleClick)")
            Log.Exception(CurrentUser, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Delete button click event handler
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub cmdDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdDelete.Click
        Dim dgvrSO As DataGridViewRow
        Dim SalesDetail As Sales_Order_Detail
        Dim dtPPLines As DataTable
        Dim dtProdOrds As DataTable

        Try

            ' Unsaved rows (DBNull ID) are refused, as in cmdEdit.
            If dgSalesOrders.Rows.Count > 0 Then

                If Not IsNothing(dgSalesOrders.CurrentRow) Then
                    If IsDBNull(dgSalesOrders.CurrentRow.Cells("ID").Value) Then
                        MessageBox.Show("You cannot delete this record as it has not been saved yet", "Unable to edit", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Exit Sub
                    End If
                Else
                    If IsDBNull(dgSalesOrders.Rows(0).Cells("ID").Value) Then
                        MessageBox.Show("You cannot delete this record as it has not been saved yet", "Unable to edit", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Exit Sub
                    End If
                End If
            Else

            End If

            Status.List("SalesOrder")

            'Prevents an order that is complete from being changed
            If dgSalesOrders.CurrentRow.Cells("Order Status").Value.ToString.ToUpper = "COMPLETE" Then
                MessageBox.Show("You may not delete an order that is complete", "Edit Not Allowed", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            'Prevents an order that is in progress from being changed
            If dgSalesOrders.CurrentRow.Cells("Order Status").Value.ToString.ToUpper = "IN PROGRESS" Then
                MessageBox.Show("You may not delete edit an order that is in progress", "Edit Not Allowed", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            Me.Cursor = Cursors.WaitCursor

            'Confirm and checks to see if there is already a production order exists for this product
            If dgSalesOrders.RowCount > 0 Then

                ' Nothing is removed unless the user answers Yes.
                If MessageBox.Show("Are you sure you want to delete this sales order detail? All associated despatch lines, pre despatch lines and production orders will be deleted.", "DELETE", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then

                    If dgSalesOrders.CurrentRow IsNot Nothing Then
                        dgvrSO = dgSalesOrders.CurrentRow
                    Else
                        dgvrSO = dgSalesOrders.Rows.Item(0)
                    End If
                    ' The line to delete is the current row, or the first row when there is no
                    ' current row.
                    SalesDetail = New Sales_Order_Detail(New Guid(dgvrSO.Cells("ID").Value.ToString))

                    'Check all relevant predespatch lines have allocated qty of 0
                    dtPPLines = PreDespatch_Line.List(SalesDetail.ID, Nothing, Nothing)
                    ' Each pre-despatch line for this sales line is checked and then deleted. One
                    ' with an allocated quantity above zero stops the delete.
                    For Each row As DataRow In dtPPLines.Rows
                        Dim ppline As New PreDespatch_Line(New Guid(row("ID").ToString))
                        If ppline.QuantityAllocated > 0 Then
                            MessageBox.Show("A predespatch line associated with this sales order detail has an allocated quantity greater than 0, so this line cannot be removed.")
                            Exit Sub
                        End If
                        ppline.Delete()
                    Next row

                    ' With auto-creation there is a single despatch detail built from the sales
                    ' line. Its QA pallets are deleted, then its release headers, then the detail.
                    If CBool(Settings.Setting("Despatch_Auto_Create", False)) = True Then
                        'Check to see that despatched quantity is 0 before delete
                        Dim despLine As New Despatch_Detail(SalesDetail)
                        If despLine.DespatchedQuantity > 0 Then
                            MessageBox.Show("A despatch associated with this sales order is in progress, so this line cannot be removed.")
                            Exit Sub
                        End If

                        Dim prrs = QA_Positive_Release_Header.List(despLine.ID)
                        For Each prr As DataRow In prrs.Rows
                            Dim PRR_Current = New QA_Positive_Release_Header(New Guid(prr("ID").ToString))
                            Dim prrpallets = QA_Positive_Release_Detail_Pallet.List(New Guid(prr("ID").ToString))

                            For Each palletdet As DataRow In prrpallets.Rows
                                Dim PalletQA = New QA_Positive_Release_Detail_Pallet(New Guid(palletdet("ID").ToString))
                                PalletQA.Delete()
                            Next

                            PRR_Current.Delete()

                        Next

                        despLine.Delete()
                    Else
                        'Check to see that despatched quantity is 0 before delete
                        Dim despLines As DataTable = Despatch_Detail.List(Guid.Empty, SalesDetail.ID)
                        For Each row As DataRow In despLines.Rows
                            Dim despLine As New Despatch_Detail(New Guid(row("ID").ToString))
                            If despLine.DespatchedQuantity > 0 Then
                                MessageBox.Show("A despatch line associated with this sales order detail is in progress, so this line cannot be removed.")
                                Exit Sub
                            End If
                            despLine.Delete()
                        Next
                    End If

                    'Check status of all associated production orders is other than comp (not allocated)
                    dtProdOrds = Production_Order.List(String.Empty, SalesDetail.EnteredDate, Now.AddYears(5), String.Empty, SalesDetail.ID)
                    For Each row As DataRow In dtProdOrds.Rows
                        Dim prodOrd As New Production_Order(New Guid(row("ID").ToString))
                        If prodOrd.ProducedQty > 0 Then
                            MessageBox.Show("A production order associated with this sales order detail has an produced quantity greater than 0, so this line cannot be removed.")
                            Exit Sub
                        End If
                        prodOrd.Delete()
                    Next

                    ' After the database record is deleted, the row is removed from the bound
                    ' DataView at the grid row's index, which follows the view's current sort and
                    ' filter.
                    SalesDetail.Delete()
                    CType(Me.dgSalesOrders.DataSource, DataView)(dgvrSO.Index).Delete()

                End If

            End If

        Catch ex As Exception
            MessageBox.Show($"{ex.Message}{vbNewLine}(Sales_Orders.frmSalesOrder_Details.cmdDelete_Click)")
            Log.Exception(CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub

    ''' <summary>
    ''' Cancel button click event handler
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCancel.Click
        ' Closing goes through FormClosing, which can still refuse if a saved order has no lines.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Haulier manifest combo
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub cboHaulierManifest_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboHaulierManifest.SelectedIndexChanged
        Dim Haulier As Supplier
        Try

            If booManifestComboLoaded Then

                ' Reads the selected manifest and its supplier and copies the haulier name,
                ' vehicle registration and trailer into the form fields.
                Haulier_Manifest = New Haulier_Manifest(CType(cboHaulierManifest.SelectedValue, Guid))
                Haulier = New Supplier(Haulier_Manifest.Supplier)
                strHaulier = Haulier.Name
                strVehicleReg = Haulier_Manifest.VehicleReg
                strTrailer = Haulier_Manifest.Trailer

            End If

        Catch ex As Exception
            MessageBox.Show($"{ex.Message}{vbNewLine}(Sales_Orders.frmSalesOrder_Details.cboHaulierManifest_SelectedIndexChanged)")
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub


    Private Sub cmdAttachmentView_Click(sender As Object, e As EventArgs) Handles cmdAttachmentView.Click

        Dim file_path As String

        Try

            Me.Cursor = Cursors.WaitCursor

            If Sales_Order IsNot Nothing Then

                ' If the order has an attachment name but no bytes, it is reloaded with True so
                ' the attachment content can be read.
                If Sales_Order.AttachmentName <> String.Empty And Sales_Order.Attachment Is Nothing Then
                    Sales_Order = New Sales_Order(Sales_Order.ID, True)
                End If

                If Sales_Order.Attachment IsNot Nothing Then

                    ' The temporary file name is the attachment name with a timestamp to the
                    ' second inserted before the extension, for example spec.pdf becomes
                    ' spec-<timestamp>.pdf in the temp folder. This stops repeated views from
                    ' reusing one path unless they happen in the same second.
                    file_path = $"{Path.GetTempPath()}{Path.GetFileNameWithoutExtension(lblAttachmentName.Text)}-{Format(Now, "yyyy-MM-dd-HH-mm-ss")}{Path.GetExtension(lblAttachmentName.Text)}"

                    File.WriteAllBytes(file_path, Sales_Order.Attachment)
                    ' The copy is made read-only before it is opened.
                    File.SetAttributes(file_path, FileAttributes.ReadOnly)
                    If System.IO.File.Exists(file_path) = True Then
                        ' The path is recorded so FormClosed can try to delete it; the file is
                        ' then passed to Process.Start to open.
                        tmpFileCleanup.Add(file_path) ' Add to temp list so we can try to delete it later on when we close.
                        Diagnostics.Process.Start(file_path)
                    End If

                End If

            End If

        Catch ex As Exception
            MessageBox.Show($"{ex.Message}{vbNewLine}(Sales_Orders.frmSalesOrder_Details.cmdAttachmentView_Click)")
            Log.Exception(CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try

    End Sub

    Private Sub cmdAttachmentBrowse_Click(sender As Object, e As EventArgs) Handles cmdAttachmentBrowse.Click

        Dim ofdOpen As OpenFileDialog

        Try

            ofdOpen = New OpenFileDialog
            ofdOpen.Multiselect = False

            If ofdOpen.ShowDialog = DialogResult.OK Then
                If File.Exists(ofdOpen.FileName) Then

                    ' An order object is created if none is loaded, so an attachment can be added
                    ' before the order exists.
                    If Sales_Order Is Nothing Then Sales_Order = New Sales_Order

                    ' The whole file is read into memory and stored on the order with its file
                    ' name. AttachmentUpdated marks the attachment as changed.
                    Sales_Order.Attachment = File.ReadAllBytes(ofdOpen.FileName).ToArray()
                    Sales_Order.AttachmentName = Path.GetFileName(ofdOpen.FileName)
                    lblAttachmentName.Text = Sales_Order.AttachmentName
                    Sales_Order.AttachmentUpdated = True

                    ' View is enabled because the bytes are now in memory and can be written to a
                    ' temporary file.
                    cmdAttachmentView.Enabled = True

                End If

            End If

        Catch ex As Exception
            MessageBox.Show($"{ex.Message}{vbNewLine}(Sales_Orders.frmSalesOrder_Details.cmdAttachmentBrowse_Click)")
            Log.Exception(CurrentUser, ex)
        End Try

    End Sub

    Private Sub cmdAttachmentClear_Click(sender As Object, e As EventArgs) Handles cmdAttachmentClear.Click

        Try

            lblAttachmentName.Text = String.Empty
            ' Clearing also sets AttachmentUpdated, so the removal counts as a change, the same
            ' way a new attachment does.
            Sales_Order.AttachmentUpdated = True
            Sales_Order.AttachmentName = String.Empty
            Sales_Order.Attachment = Nothing

            ' With no bytes left there is nothing to open, so View is disabled.
            cmdAttachmentView.Enabled = False

        Catch ex As Exception
            MessageBox.Show($"{ex.Message}{vbNewLine}(Sales_Orders.frmSalesOrder_Details.cmdAttachmentClear_Click)")
            Log.Exception(CurrentUser, ex)
        End Try

    End Sub
End Class
