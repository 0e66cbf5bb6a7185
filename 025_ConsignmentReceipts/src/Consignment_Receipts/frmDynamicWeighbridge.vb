' Books the bins of one consignment line into stock from two weighbridge readings. Callers open it
' through the ShowDialog overload, which sets the user and line that Load reads; Load then fills
' the labels, product, supplier and cold store, lists the line's bins, and closes the form if the
' product is not a bin product. Printing labels creates and saves empty bins, printing one label
' for each. The grid lists the bins, and its delete button sets a bin's status to OFFSTOCK. Create
' splits the first weight minus the second across the listed bins, ties them to a new lot, puts
' them on stock and sets the line and consignment to PROGRESS.
Imports System.Data.SqlClient
Imports DalviTra.WELTERA_Functions
Imports DalviTra


Namespace Consignment_Receipts
Public Class frmDynamicWeighbridge
    ''' <summary>
    ''' Set by ShowDialog before Load runs; Load dereferences it straight away, so showing the form
    ''' any other way fails in Load.
    ''' </summary>
    Protected ConsignmentDetails As Consignment_Detail
    Protected ConsignmentHeader As Consignment
    ''' <summary>
    ''' Loaded in Load from the line's ProductID; Lockdowns and pallet creation read it.
    ''' </summary>
    Protected Product As Product
    ''' <summary>
    ''' Replaced with a fresh view over a newly queried table on every ListPallets call.
    ''' </summary>
    Dim dvPallets As New DataView
    ''' <summary>
    ''' Used as the saving user's ID on every save and passed to each exception log.
    ''' </summary>
    Protected CurrentUser As User

    Private Sub frmDynamicWeighbridge_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            lblWeighbridgeDiff.Text = 0.ToString

            'Loading Dropdowns
            cboColdStore.DataSource = Coldstore.List(True, Nothing)
            cboColdStore.DisplayMember = "Name"
            cboColdStore.ValueMember = "ID"

            Dim objProduct As New Product
            ' This copy is only used to choose the default cold store; the Product field is loaded
            ' separately below.
            objProduct = New Product(ConsignmentDetails.ProductID)

            'Defaulting Settings
            If objProduct.DefaultColdStore <> Guid.Empty Then
                Dim CurrentCtRow = New DalviTra.Coldstore(objProduct.DefaultColdStore)
                cboColdStore.SelectedValue = CurrentCtRow.ID
            ElseIf Settings.Setting("AutoBookIntoLocation", False).ToUpper = Boolean.TrueString.ToUpper Then
                'Default To Holding Area

                Dim ColStoreGuid As Guid
                ' A setting that does not parse leaves ColStoreGuid at its default value, and that
                ' value is still assigned as the selection.
                Guid.TryParse(Settings.Setting("HoldingArea", False), ColStoreGuid)
                cboColdStore.SelectedValue = ColStoreGuid
            Else
                cboColdStore.Visible = False
                lblColdStore.Visible = False

            End If

            'Getting Forms Variables
            ConsignmentHeader = New Consignment(ConsignmentDetails.HeaderID)
            Product = New Product(ConsignmentDetails.ProductID)

            'Get Supplier Information
            Dim objSupplier As New Supplier
            objSupplier = New Supplier(ConsignmentHeader.Supplier)

            lblConsignment.Text = "CONSIGNMENT No. " & ConsignmentHeader.ConsNo
            lblProduct.Text = ConsignmentDetails.ProductName

            lblSupplier.Text = objSupplier.Name
            lblOrderQuantity.Text = ConsignmentDetails.Quantity

            ' This proposes enough bins to hold the order quantity, for example 105 over 50 per
            ' bin gives 3, but no more than the control's maximum of 50 that one print takes.
            numInitialLabelQty.Value = Math.Min(numInitialLabelQty.Maximum, Math.Ceiling(ConsignmentDetails.Quantity / ConsignmentDetails.TraysPerPallet))

            Dim deleteColumn As New DataGridViewButtonColumn
            With deleteColumn
                .Name = "Delete"
                .HeaderText = "Delete"
                .UseColumnTextForButtonValue = True
                .DataPropertyName = "Delete"
                .Text = "X"
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .ReadOnly = True
            End With
            ' The button column is added before any binding, so it keeps its place ahead of the
            ' columns generated from the pallet table.
            dgPallets.Columns.Add(deleteColumn)

            ListPallets()
            ' Runs last, so a non-bin product still has its form filled before the warning and
            ' close.
            Lockdowns()

        Catch ex As Exception
            Interfaces.ErrorMessageBox.Show(ex, "frmDynamicWeighbridge_Load", My.Resources.Strings.ErrorTitle)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Show the dialog and store the user
    ''' </summary>
    ''' <param name="User_">The current logged in user</param>
    ''' <param name="Detail">The detail record of the consignment</param>
    ''' <returns></returns>
    Public Overloads Function ShowDialog(ByVal User_ As User, ByVal Detail As Consignment_Detail) As DialogResult
        CurrentUser = User_
        ConsignmentDetails = Detail
        Return MyBase.ShowDialog()
    End Function

    Private Sub frmDynamicWeighbridge_Closed(sender As Object, e As EventArgs) Handles MyBase.Closed
        ' The form disposes itself when closed, so each showing needs a new instance.
        MyBase.Dispose()
    End Sub

    Private Sub Lockdowns()
        Try
            If Not Product.BinProduct Then
                ' Disabling the first weight stops a weighing from being entered if Close does not
                ' end the dialog at once.
                MessageBox.Show(My.Resources.Strings.Product_Not_Bin_Type_Body, My.Resources.Strings.Prodsuct_Not_Bin_Type_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                numFirstWeight.Enabled = False
                Me.Close()
            End If
        Catch ex As Exception
            Interfaces.ErrorMessageBox.Show(ex, "frmDynamicWeighbridge.Lockdowns", My.Resources.Strings.ErrorTitle)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdPrintPalletLabel_Click(sender As Object, e As EventArgs) Handles cmdPrintPalletLabel.Click
        Try
            Dim DelNoteMissingWarning As Boolean = CBool(Settings.Setting("DelNoteMissingWarning", False))
            Dim DT_Arrival As Date = CurrentDateTime()
            If DelNoteMissingWarning AndAlso txtDeliveryNote.Text.Length = 0 Then
                If MessageBox.Show(My.Resources.Strings.Delivery_Note_Not_Entered_Body,
                                   My.Resources.Strings.Delevery_Note_Not_Entered_Caption,
                                   MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                    txtDeliveryNote.Focus()
                    Exit Sub
                End If
            End If
            Dim printer As Label_Printer
            ' The workstation's preferred printer is used only when it is set and its override
            ' flag is on; otherwise the consignment printer address from settings is used, both on
            ' port 9100.
            If Not String.IsNullOrEmpty(Common_Tasks.Settings.PreferredLabelPrinter) AndAlso Common_Tasks.Settings.OverrideConsignmentPrinter Then
                printer = New Label_Printer(Common_Tasks.Settings.PreferredLabelPrinter, 9100)
            Else
                printer = New Label_Printer(Settings.Setting("Consignment_Pallet_Label_Printer_Address", False), 9100)
            End If

            Dim intQty As Integer = 1
            ' A zero quantity still prints one label, so each click creates at least one bin.
            If numInitialLabelQty.Value > 0 Then
                intQty = numInitialLabelQty.Value
            Else
                intQty = 1
            End If

            Dim i As Integer = 0
            Do While i < intQty
                Dim pallet As New Pallet
                pallet.ConsignmentHeader = ConsignmentHeader.ID
                pallet.ConsignmentLine = ConsignmentDetails.ID
                pallet.Product = Product.ID
                ' Quantities, weights and tray weight are left empty here; cmdCreate_Click fills
                ' them once the load has been weighed.
                pallet.OriginalQuanity = Nothing
                pallet.CurrentQuantity = Nothing
                pallet.OriginalNetWeight = Nothing
                pallet.CurrentNetWeight = Nothing
                pallet.SupplierDeliveryNote = txtDeliveryNote.Text
                Dim DateTimeNow As DateTime = Now
                pallet.BookedInDate = DateTimeNow
                pallet.CreatedDate = DateTimeNow
                pallet.Variety = ConsignmentDetails.Variety
                pallet.Country = ConsignmentDetails.Country
                pallet.Region = ConsignmentDetails.Region
                pallet.AvgTrayWeight = Nothing

                ' The cold store is only written when the combo holds a selection.
                If Not cboColdStore.SelectedValue Is Nothing Then
                    pallet.ColdStore = cboColdStore.SelectedValue
                End If

                Dim returndata As Save_Return_Struct = pallet.Save(CurrentUser.ID, False, False)
                ' A failed save is reported, but the loop carries on and still prints a label for
                ' that bin.
                If returndata.Status = Save_Return_Status.Failed Then
                    MessageBox.Show(returndata.Message, My.Resources.Strings.Save_Failed, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If

                i = i + 1

                ' Print errors are caught per label, so one failed print does not stop the
                ' remaining bins.
                Try
                    printer.Print(pallet, False)
                Catch objex As Exception
                    MessageBox.Show(objex.Message)
                End Try

            Loop

            ' Assigning Nothing sets the value to zero, so the next click prints a single label
            ' unless the user changes it.
            numInitialLabelQty.Value = Nothing

            'Repopulate the datagridview control
            ListPallets()

            'Call LabelCount
            LabelCount()

        Catch ex As Exception
            Interfaces.ErrorMessageBox.Show(ex, "frmDynamicWeighbridge.cmdPrintPalletLabel_Click", My.Resources.Strings.ErrorTitle)
            Log.Exception(CurrentUser, ex)
        End Try

    End Sub

    Private Sub ListPallets()
        Try
            'Add a new dataview object, passing in the datatable returned by the database.
            dvPallets = New DataView(Consignment_Detail.ListBulkPallets(ConsignmentDetails.ID))

            ' The Spacer column is added to the newly returned table each time, so it never
            ' appears twice; AddFormatColumns stretches it to fill the grid.
            dvPallets.Table.Columns.Add("Spacer")
            dgPallets.DataSource = dvPallets

            AddFormatColumns()
        Catch ex As Exception
            Interfaces.ErrorMessageBox.Show(ex, "frmDynamicWeighbride.ListPallets", My.Resources.Strings.ErrorTitle)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Protected Sub AddFormatColumns()
        Try
            ' Hiding every Guid column also hides ID, which cmdCreate_Click and
            ' dgPallets_CellClick still read by name.
            For Each XCol As DataGridViewColumn In dgPallets.Columns
                If XCol.ValueType Is GetType(Guid) Then
                    XCol.Visible = False
                End If
            Next

            dgPallets.Columns("Spacer").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            dgPallets.Columns("Spacer").HeaderText = String.Empty

        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbCrLf, "frmDynamicWeighbridge.AddFormatColumns"))
            Log.Exception(CurrentUser, ex)
        End Try

    End Sub

    Private Sub numSecondWeight_ValueChanged(sender As Object, e As EventArgs) Handles numSecondWeight.ValueChanged
        Try
            ' Rejecting the value by setting it to zero fires this handler again. For example,
            ' with a first weight of 8000 and 9000 entered here, the message shows, the second
            ' weight becomes 0, and the second pass shows 8000 as the difference.
            If numSecondWeight.Value >= numFirstWeight.Value Then
                MessageBox.Show(My.Resources.Strings.Weighbridge_Second_Weight_Higher_Than_First_Body, My.Resources.Strings.Weighbridge_Second_Weight_Higher_Than_First_Captuion, MessageBoxButtons.OK, MessageBoxIcon.Error)
                numSecondWeight.Value = 0
                Exit Sub
            End If

            'Differences are always a full number
            Dim numDifference As Integer = 0
            ' CInt rounds each weight to the nearest whole number, with halves going to the even
            ' number, before subtracting.
            numDifference = CInt(numFirstWeight.Value) - CInt(numSecondWeight.Value)

            lblWeighbridgeDiff.Text = numDifference.ToString
        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbCrLf, "frmDynamicWeighbridge.numSecondWeight_ValueChanged"))
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdCreate_Click(sender As Object, e As EventArgs) Handles cmdCreate.Click
        Try
            Dim NetWeightDifference As Integer = 0
            Dim NetWeightAccumulator As Integer = 0
            Dim WeightPerPallet As Integer = 0
            Dim QuantityAccumulator As Integer = 0

            ' An empty grid does nothing, and no lot is created.
            If dgPallets.Rows.Count = 0 Then Exit Sub

            NetWeightDifference = CInt(numFirstWeight.Value) - CInt(numSecondWeight.Value)

            Dim NumberofPallets As Integer = dgPallets.Rows.Count
            ' This ensures each bin gets at least one unit; for example, a difference of 2 over 3
            ' bins is refused. A zero or negative difference is refused for the same reason.
            If NetWeightDifference < NumberofPallets Then
                MessageBox.Show(My.Resources.Strings.Weighbridge_Difference_Less_Than_Pallet_Count_Body, My.Resources.Strings.Weighbridge_Difference_Less_Than_Pallet_Count_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            If MessageBox.Show(String.Format(My.Resources.Strings.Weighbridge_Pallets_Quantity_Save_Body, NumberofPallets), My.Resources.Strings.Weighbridge_Pallets_Quantity_Save_Caption, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then Exit Sub

            ' Every bin but the last gets the floored share. For example, 1000 over 3 bins gives
            ' 333.
            WeightPerPallet = Math.Floor(NetWeightDifference / NumberofPallets)

            Dim idFromLot As Guid = SaveConsignmentLot()
            ' A lot that failed to save has been reported and has no ID, so no bin is booked.
            If idFromLot = Guid.Empty Then Exit Sub
            ' This counts down the bins still to be filled, so the row that finds it at 1 is
            ' treated as the last.
            QuantityAccumulator = NumberofPallets

            NetWeightAccumulator = NetWeightDifference

            'stockguid
            Dim StockGuid As Guid = New Status("ONSTOCK", "Pallet").ID
            ' PROGRESS is used for both the line and the header once every bin has saved.
            Dim ConsignmentCheckedIn As Guid = New Status("PROGRESS", "Consignment").ID

            'Loop Pallets
            For Each XRow As DataGridViewRow In dgPallets.Rows

                'Check Pallet to see if it is last one
                Dim objPallet As New Pallet
                ' The bin is reloaded by the ID in its hidden grid column, so the values written
                ' below go onto the stored record.
                Dim PalletID As Guid = XRow.Cells("ID").Value
                objPallet = New Pallet(PalletID)
                Dim objSaveReturnStruct As Save_Return_Struct

                ' Quantity and all four weights get the same figure. Tracing 1000 over 3 bins, the
                ' first two rows get 333 each.
                If QuantityAccumulator > 1 Then
                    objPallet.OriginalQuanity = WeightPerPallet
                    objPallet.CurrentQuantity = WeightPerPallet
                    objPallet.CurrentGrossWeight = WeightPerPallet
                    objPallet.CurrentNetWeight = WeightPerPallet
                    objPallet.OriginalGrossWeight = WeightPerPallet
                    objPallet.OriginalNetWeight = WeightPerPallet
                    QuantityAccumulator = QuantityAccumulator - 1
                ElseIf QuantityAccumulator = 1 Then
                    'Last one
                    objPallet.OriginalQuanity = NetWeightAccumulator
                    objPallet.CurrentQuantity = NetWeightAccumulator
                    objPallet.CurrentGrossWeight = NetWeightAccumulator
                    objPallet.CurrentNetWeight = NetWeightAccumulator
                    objPallet.OriginalGrossWeight = NetWeightAccumulator
                    objPallet.OriginalNetWeight = NetWeightAccumulator
                End If

                'Populate pallet
                objPallet.Status = StockGuid
                objPallet.Lot = idFromLot
                objSaveReturnStruct = objPallet.Save(CurrentUser.ID, False, False)
                ' A bin that failed to save is reported, and the line and consignment are not checked in.
                If objSaveReturnStruct.Status = Save_Return_Status.Failed Then
                    MessageBox.Show(objSaveReturnStruct.Message, My.Resources.Strings.Save_Failed, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ' Bins saved earlier in this loop keep their weights, status and lot.
                    Exit Sub
                End If
                ' The running remainder is reduced once per saved bin; only the last bin's figure
                ' depends on it.
                NetWeightAccumulator = NetWeightAccumulator - WeightPerPallet
            Next

            'Set Consignmnet Detail
            ConsignmentDetails.Status = ConsignmentCheckedIn
            ' The line is saved before the header, and both saves run only after the loop has
            ' finished without a failed bin.
            ConsignmentDetails.Save()


            'Set Consignment Header
            ConsignmentHeader.Status = ConsignmentCheckedIn
            ConsignmentHeader.Save()

            ' The bins are listed again before the dialog closes.
            ListPallets()

            ' OK tells the lines screen to list the line's received quantity again.
            Me.DialogResult = DialogResult.OK
            Me.Close()

        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbCrLf, "frmDynamicWeighbridge.cmdCreate_Click"))
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Function SaveConsignmentLot() As Guid
        ' The lot is created new, so each Create click that gets this far adds one more lot for
        ' the line.
        Dim objConsignment_Lot As New Consignment_Lot
        Try
            objConsignment_Lot.DetailID = ConsignmentDetails.ID
            objConsignment_Lot.LastModified = Now
            objConsignment_Lot.LastModifiedBy = CurrentUser.ID
            objConsignment_Lot.Save(CurrentUser.ID)

        Catch ex As Exception
            ' Errors are reported and logged here rather than thrown, so the caller only sees the
            ' ID returned below.
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbCrLf, "frmDynamicWeighbridge.SaveConsignmentLot"))
            Log.Exception(CurrentUser, ex)
        End Try


        ' The ID is read after the save, and its value decides whether cmdCreate_Click goes on to
        ' book the bins.
        Return objConsignment_Lot.ID
    End Function

    Private Sub numFirstWeight_ValueChanged(sender As Object, e As EventArgs) Handles numFirstWeight.ValueChanged
        Try
            ' This handler repeats the second weight's check, so lowering the first weight to or
            ' below the second clears the second weight back to zero.
            If numSecondWeight.Value >= numFirstWeight.Value Then
                MessageBox.Show(My.Resources.Strings.Weighbridge_Second_Weight_Higher_Than_First_Body, My.Resources.Strings.Weighbridge_Second_Weight_Higher_Than_First_Captuion, MessageBoxButtons.OK, MessageBoxIcon.Error)
                numSecondWeight.Value = 0
                Exit Sub
            End If

            'Differences are always a full number
            Dim numDifference As Integer = 0
            numDifference = CInt(numFirstWeight.Value) - CInt(numSecondWeight.Value)

            lblWeighbridgeDiff.Text = numDifference.ToString
        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbCrLf, "frmDynamicWeighbridge.numFirstWeight_ValueChanged"))
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Shows how many bins the grid lists, after each print and each delete click.
    ''' </summary>
    Private Sub LabelCount()
        Try
            Dim LabelCount = 0
            Dim LabelAccumulator = 0

            'loop to create number of labels reflected on form
            LabelCount = dgPallets.Rows.Count
            ' This counts grid rows one by one, giving the same figure as Rows.Count.
            For Each XRow As DataGridViewRow In dgPallets.Rows
                LabelAccumulator += 1
            Next

            lblLabelCount.Text = LabelAccumulator.ToString
        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbCrLf, "frmDynamicWeighbridge.LabelCount"))
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub dgPallets_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgPallets.CellClick
        Try
            ' A click on the row header has column index -1, so it skips the delete.
            If dgPallets.RowCount > 0 AndAlso e.ColumnIndex >= 0 Then
                Dim xRowIndex As Integer = e.ColumnIndex
                Dim xColName As String = dgPallets.Columns(e.ColumnIndex).Name

                If xColName.ToUpper = "DELETE" AndAlso e.RowIndex >= 0 Then
                    ' The bin is found through CurrentRow, which the click has already moved to
                    ' the clicked row, and through the hidden ID column.
                    Dim pallet As New Pallet(New Guid(dgPallets.CurrentRow.Cells("ID").Value.ToString))
                    Dim onstockstatus As Guid = New Status("OFFSTOCK", "Pallet").ID
                    pallet.Status = onstockstatus
                    ' The bin is only given the OFFSTOCK status; the record is saved rather than
                    ' deleted. The grid is listed again whatever the save returns.
                    pallet.Save(CurrentUser.ID, False, False)
                End If
            End If

            'Relist Pallet to show that it's been flipped
            ListPallets()

            'Call LabelCount Sub
            LabelCount()

        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbCrLf, "frmDynamicWeighbridge.dgPallets_CellClick"))
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
End Class
End Namespace
