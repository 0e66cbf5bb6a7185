' A Windows form for recording stock that a customer has sent back. The user picks a customer, a
' required-date range and a depot, which fills a list of delivery notes; picking a note fills a
' grid of its despatched pallets, with three extra columns for ticking, return quantity and
' reason. On Return, every row is checked, each ticked pallet gets a customer return record and a
' log entry, and tray and pallet type counts may be raised, depending on two settings. The form
' needs CurrentUser set through the Show or ShowDialog overloads before it loads.
Imports DalviTra
Imports DalviTra.Status
Imports Common_Tasks

Public Class frmCustomer_Returns

    ''' <summary>
    ''' Set by the Show and ShowDialog overloads; the Load handler closes the form if it is still
    ''' Nothing when the form opens.
    ''' </summary>
    Public Property CurrentUser As User
    ''' <summary>
    ''' Stays False while Load binds the customer combo and sets the dates, so the customer and date
    ''' handler does not reload depots and notes part way through start-up.
    ''' </summary>
    Protected booIsFormLoaded As Boolean
    ''' <summary>
    ''' Pallet lines of the selected delivery note, plus the Select, Return Qty and Reason columns;
    ''' Nothing when no note is loaded, which the Return button checks for.
    ''' </summary>
    Protected dvPallets As DataView

    Private Sub frmCustomer_Returns_Load(sender As Object, e As EventArgs) Handles Me.Load

        Try
            If Debugger.IsAttached = True Then
                Dim Crypt As New Encryption(New Guid("00000000-0000-0000-0000-000000000000"))
            End If

            ' Only users in the Admin or Stock role get past here; anyone else sees the
            ' access-denied template and the form closes.
            If Me.CurrentUser Is Nothing Then
                MessageBox.Show(Template.TemplateValue("Application_Invalid_StartUp"), "Invalid start up", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Me.Close()
                Exit Sub
            ElseIf Me.CurrentUser.IsInRole("Admin") = False And Me.CurrentUser.IsInRole("Stock") = False Then
                MessageBox.Show(Template.TemplateValue("Application_Access_Denied"), "Access Denied", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Me.Close()
                Exit Sub
            End If

            ' Only the From date is set, so the search runs from today up to whatever the To
            ' picker already holds.
            dtpRequiredDateFrom.Value = Today

            cboCustomer.DataSource = Customer.List(True)
            cboCustomer.DisplayMember = "Name"
            cboCustomer.ValueMember = "ID"

            ' Called directly because the customer handler is still blocked by booIsFormLoaded
            ' when the DataSource above raises SelectedIndexChanged.
            LoadDepots()
            ' With no customers there is nothing to return against, so the Return button is turned
            ' off but the form stays open.
            If cboCustomer.Items.Count = 0 Then
                MessageBox.Show("There are no customers in the list", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                cmdReturnStock.Enabled = False
            End If

            Me.booIsFormLoaded = True

            Load_Delivery_Notes()
            ' Called by hand so the grid matches the first note in the new list even if no
            ' index-change event fired after ValueMember was set.
            cboDeliveryNote_SelectedIndexChanged(Me, e)

            AddHandler dgPallets.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp

        Catch ex As Exception
            MessageBox.Show(ex.Message & vbNewLine & "(" & "Stock_Adjustments.frmCustomer_Returns.frmCustomer_Returns_Load" & ")")
            Log.Exception(Me.CurrentUser, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Setting CurrentUser before showing matters because Load runs during the base call and reads
    ''' it.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal User As User) As DialogResult

        Me.CurrentUser = User
        Return MyBase.ShowDialog()

    End Function

    Public Overloads Sub Show(ByVal User As User)

        Me.CurrentUser = User
        MyBase.Show()

    End Sub

    Private Sub frmCustomer_Returns_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed

        ' The form is disposed when it closes, so a closed instance can't be shown again.
        Me.Dispose()

    End Sub

    Private Sub Load_Delivery_Notes()

        Try
            ' Everything is cleared first, so a failed or skipped reload leaves no pallets from an
            ' earlier customer, date range or depot that could still be returned.
            Me.cboDeliveryNote.DataSource = Nothing
            Me.dgPallets.DataSource = Nothing
            Me.dvPallets = Nothing

            If Me.cboDepot IsNot Nothing Then
                ' While the depot combo is being bound, and before ValueMember is set,
                ' SelectedValue can be a row view rather than a Guid; in that case the note list
                ' is simply left empty.
                If Me.cboDepot.SelectedValue IsNot Nothing AndAlso Me.cboDepot.SelectedValue.GetType Is GetType(Guid) Then
                    Me.cboDeliveryNote.DataSource = Customer_Return.List(Me.cboCustomer.SelectedValue, Me.dtpRequiredDateFrom.Value, Me.dtpRequiredDateTo.Value, Me.cboDepot.SelectedValue)
                    Me.cboDeliveryNote.DisplayMember = "Number"
                    Me.cboDeliveryNote.ValueMember = "ID"
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message & vbNewLine & "(" & "Stock_Adjustments.frmCustomer_Returns.Load_Delivery_Notes" & ")")
            Log.Exception(Me.CurrentUser, ex)
        End Try

    End Sub

    ''' <summary>
    ''' One handler serves the customer combo and both date pickers, since each of them changes
    ''' which depots and delivery notes apply.
    ''' </summary>
    Private Sub cboCustomer_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboCustomer.SelectedIndexChanged, dtpRequiredDateFrom.ValueChanged, dtpRequiredDateTo.ValueChanged

        Try
            If Me.booIsFormLoaded = True Then
                LoadDepots()
                Load_Delivery_Notes()
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message & vbNewLine & "(" & "Stock_Adjustments.frmCustomer_Returns.cboCustomer_SelectedIndexChanged" & ")")
            Log.Exception(Me.CurrentUser, ex)
        End Try

    End Sub

    Private Sub cboDeliveryNote_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboDeliveryNote.SelectedIndexChanged

        Try
            ' Runs only once the note combo yields a Guid; a blank or half-bound list leaves the
            ' grid as it was.
            If Me.cboDeliveryNote.SelectedValue IsNot Nothing AndAlso Me.cboDeliveryNote.SelectedValue.GetType Is GetType(Guid) Then
                Me.dgPallets.DataSource = Nothing
                ' The one-argument List call returns a new table of pallet lines for the chosen
                ' note, so the three extra columns added below belong to that table alone.
                dvPallets = New DataView(Customer_Return.List(Me.cboDeliveryNote.SelectedValue))

                ' Columns added before binding show up in the grid (Mono's grid ignores a column
                ' added after), so they can be looked up by name here.
                dvPallets.Table.Columns.Add("Select", GetType(Boolean))
                dvPallets.Table.Columns.Add("Return Qty", GetType(Integer))
                dvPallets.Table.Columns.Add("Reason", GetType(String))
                Me.dgPallets.DataSource = dvPallets

                ' Moves the three editable columns to just after the first displayed column, so
                ' they sit together near the left of the grid.
                Me.dgPallets.Columns("Select").DisplayIndex = 1
                Me.dgPallets.Columns("Return Qty").DisplayIndex = 2
                Me.dgPallets.Columns("Reason").DisplayIndex = 3

                ' The despatch details are locked, which leaves only Select, Return Qty and Reason
                ' open for editing.
                dgPallets.Columns("Product Name").ReadOnly = True
                dgPallets.Columns("Despatched Qty").ReadOnly = True
                dgPallets.Columns("Pallet Number").ReadOnly = True
                dgPallets.Columns("Sales Order").ReadOnly = True
                dgPallets.Columns("Sales Order Comments").ReadOnly = True

                'Set the Return Qty value to be the same as the Despatch Qty by default
                For Each row As DataRow In dvPallets.Table.Rows
                    row("Return Qty") = row("Despatched Qty")
                Next

                AddFormatColumns()
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message & vbNewLine & "(" & "Stock_Adjustments.frmCustomer_Returns.cboDeliveryNote_SelectedIndexChanged" & ")")
            Log.Exception(Me.CurrentUser, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Hides every Guid-typed column, such as the pallet key, and right-aligns decimal, integer and
    ''' date columns in both cells and headers; other types, such as the Boolean Select column, keep
    ''' their default look.
    ''' </summary>
    Private Sub AddFormatColumns()
        Try
            For Each col As DataGridViewColumn In Me.dgPallets.Columns
                If col.ValueType Is GetType(Guid) Then
                    col.Visible = False

                ElseIf col.ValueType Is GetType(Decimal) Or col.ValueType Is GetType(Integer) Or col.ValueType Is GetType(Date) Then
                    col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    col.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message & vbNewLine & "(" & "Stock_Adjustments.frmCustomer_Returns.AddFormatColumns" & ")")
            Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdReturnStock_Click(sender As Object, e As EventArgs) Handles cmdReturnStock.Click

        Try
            Dim Tbl As DataTable
            Dim Status As Status
            Dim Pallet As Pallet

            Me.Cursor = Cursors.WaitCursor

            ' Exit Sub inside Try still runs the Finally block, so the wait cursor is reset on
            ' every early exit below.
            If Me.dvPallets Is Nothing Then
                MessageBox.Show("There are no pallets to select", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            ' Every row is validated, ticked or not, and the first bad row stops the whole return
            ' before anything is saved.
            For Each row As DataRow In dvPallets.Table.Rows

                ' A cleared cell holds DBNull, whose ToString is empty, and that is caught here
                ' before CDec could fail on it.
                If row("Return Qty").ToString.Trim = String.Empty Then
                    MessageBox.Show("You must enter a value", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If

                Dim decRetQty As Decimal = 0
                Dim decDespQty As Decimal = 0
                decRetQty = CDec(row("Return Qty"))
                decDespQty = CDec(row("Despatched Qty"))
                ' With 10 despatched, a return of 12 or 0 is rejected and anything from 1 to 10
                ' passes.
                If decRetQty > decDespQty Then
                    MessageBox.Show("The return quantity of a pallet must not be greater than what was despatched", "Value Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                ElseIf decRetQty < 1 Then
                    MessageBox.Show("The retun quantity must not be less than one", "Value Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
            Next

            ' Built once and shared by every pallet in the loop; only its ID is written to each
            ' return record.
            Status = New Status("ONSTOCK", "Pallet")
            ' Tbl is Nothing when no row has pending changes; then nothing is saved and the form
            ' stays open.
            Tbl = dvPallets.Table.GetChanges

            If Tbl IsNot Nothing Then

                ' Picks ticked rows that are Added or Modified; rows where Select is unticked or
                ' DBNull don't match and are skipped.
                For Each rowSelect As DataRow In dvPallets.Table.Select("[Select]=1", "", DataViewRowState.Added Or DataViewRowState.ModifiedCurrent)

                    Pallet = New Pallet(New Guid(rowSelect("Pallet").ToString))

                    Dim objCustomerReturn As New Customer_Return

                    ' The return record takes the pallet's own ID, which links the two.
                    objCustomerReturn.ID = Pallet.ID
                    objCustomerReturn.Status = Status.ID
                    objCustomerReturn.CustomerReturn = True
                    objCustomerReturn.CurrentQuantity = CDec(rowSelect("Return Qty"))
                    objCustomerReturn.LastModifiedBy = Me.CurrentUser.ID
                    objCustomerReturn.Reason = rowSelect("Reason").ToString()

                    objCustomerReturn.Save()

                    Pallet.CurrentQuantity = CDec(rowSelect("Return Qty"))
                    Pallet.Log(Me.CurrentUser, "Returned by customer", "Customer Return", "")

                    ' Both settings are read again for each pallet and compared without regard to
                    ' case, so "true" and "TRUE" both turn the feature on.
                    Dim booEnableTrayPalletStock As Boolean = IIf(DalviTra.Settings.Setting("EnableTrayPalletStock", False).ToUpper = "TRUE", True, False)
                    Dim booDeductTrayPalletDuringProduction As Boolean = IIf(DalviTra.Settings.Setting("DeductTrayPalletDuringProduction", False).ToUpper = "TRUE", True, False)

                    If booEnableTrayPalletStock = True Then

                        If booDeductTrayPalletDuringProduction = False Then

                            Dim despPallet As New Despatch_Pallet(Pallet)

                            Dim despDetail As Despatch_Detail = Nothing
                            Dim despHeader As Despatch

                            ' An empty despatch pallet ID means no despatch record was found;
                            ' despDetail then stays Nothing and all tray and pallet type updates
                            ' are skipped, which also keeps the unset despHeader unused.
                            If despPallet.ID <> Guid.Empty Then
                                despDetail = New Despatch_Detail(despPallet.LineID)
                                despHeader = New Despatch(despDetail.HeaderID)
                            End If

                            If despDetail IsNot Nothing Then

                                If despDetail.TrayType <> Guid.Empty Then

                                    Dim ttNew As New TrayType(despDetail.TrayType)
                                    ' Trays rise by the return quantity: returning 40 units from a
                                    ' line with a tray type adds 40 to that tray type's count.
                                    ttNew.Quantity += CInt(rowSelect("Return Qty"))
                                    ttNew.Save()

                                    Dim logNew As New DalviTra.Logs_TrayPalletStock()
                                    logNew.EnteredBy = CurrentUser.ID
                                    logNew.Message = My.Resources.Strings.TrayPallet_Stock_Returned
                                    logNew.Message_Additional = String.Format(My.Resources.Strings.TrayPallet_Stock_Returned_Additional, (CInt(rowSelect("Return Qty"))).ToString, despHeader.Number)
                                    logNew.Tray = ttNew.ID
                                    ' The log records the new total count, not the amount added.
                                    logNew.Quantity = ttNew.Quantity
                                    logNew.Save()
                                End If

                                If despDetail.PalletType <> Guid.Empty Then

                                    ' The pallet type count rises by one for each returned pallet,
                                    ' not by Return Qty. Ticking 2 of a line's 3 pallets adds 2.
                                    Dim intScannedItems As Integer = 1

                                    Dim ptNew As New PalletType(despDetail.PalletType)
                                    ptNew.Quantity += intScannedItems
                                    ptNew.Save()

                                    Dim logNew As New DalviTra.Logs_TrayPalletStock()
                                    logNew.EnteredBy = CurrentUser.ID
                                    logNew.Message = My.Resources.Strings.TrayPallet_Stock_Returned
                                    logNew.Message_Additional = String.Format(My.Resources.Strings.TrayPallet_Stock_Returned_Additional, intScannedItems, despHeader.Number)
                                    logNew.Pallet = ptNew.ID
                                    logNew.Quantity = ptNew.Quantity
                                    logNew.Save()
                                End If
                            End If
                        End If
                    End If
                    rowSelect.AcceptChanges()
                Next
                ' If an exception is raised part way, earlier pallets stay saved and their rows are
                ' already accepted, so pressing Return again does not return them twice.
                dvPallets.Table.AcceptChanges()
                ' Closing also disposes the form through the FormClosed handler.
                Me.Close()
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message & vbNewLine & "(" & "Stock_Adjustments.frmCustomer_Returns.cmdReturnStock_Click" & ")")
            Log.Exception(Me.CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub

    ''' <summary>
    ''' Raised when a typed cell such as Return Qty gets text it can't convert.
    ''' </summary>
    Private Sub dgPallets_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles dgPallets.DataError

        MessageBox.Show("The value you entered is not the correct format", "Data Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        ' Cancelling keeps the bad value out of the bound row, so the row holds its last valid
        ' value.
        e.Cancel = True

    End Sub

    Private Sub LoadDepots()
        Try
            'Only load depots if customer has been selected - If not, the program is probably loading (Or, customer field in db is blank)
            If Me.cboCustomer IsNot Nothing AndAlso Me.cboCustomer.SelectedValue IsNot Nothing AndAlso Me.cboCustomer.SelectedValue.GetType Is GetType(Guid) Then
                ' Assigning DataSource can raise the depot SelectedIndexChanged event and so
                ' reload the delivery notes; the customer handler then reloads them once more
                ' anyway.
                Dim tblCustomerDepot As DataTable = DalviTra.Customer_Depot.List(CType(Me.cboCustomer.SelectedValue, Guid), True)
                Me.cboDepot.DataSource = tblCustomerDepot
                Me.cboDepot.ValueMember = "ID"
                Me.cboDepot.DisplayMember = "Name"
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message & vbNewLine & "(" & "Stock_Adjustments.frmCustomer_Returns.LoadDepots" & ")")
            Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Unlike the customer handler, this one has no booIsFormLoaded guard, so it also runs while
    ''' LoadDepots binds the combo during start-up.
    ''' </summary>
    Private Sub cboDepot_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboDepot.SelectedIndexChanged
        Try
            Load_Delivery_Notes()

        Catch ex As Exception
            MessageBox.Show(ex.Message & vbNewLine & "(" & "Stock_Adjustments.frmCustomer_Returns.cboDepot_SelectedIndexChanged" & ")")
            Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub

End Class
