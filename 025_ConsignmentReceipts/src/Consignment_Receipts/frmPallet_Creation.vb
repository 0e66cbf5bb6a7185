Namespace Consignment_Receipts
''' <summary>
''' Receives goods on one consignment line as pallets: the number of pallets and the trays on each
''' (bins and kilograms for a bin product), the total gross weight of the delivery, the delivery
''' note, cold store, booked in and harvest dates. One lot is made for the receipt (with the tray
''' barcode it was scanned from, when there is one), each pallet is booked in on stock and its label
''' printed, and the line and its consignment go into progress. Opened by frmConsignment_Lines and
''' by 068's consignment entry and tray scan screens.
''' </summary>
Public Class frmPallet_Creation
    Protected CurrentUser As DalviTra.User
    Protected ConsignmentDetails As DalviTra.Consignment_Detail
    Protected ConsignmentHeader As DalviTra.Consignment
    Protected Product As DalviTra.Product
    ' The tray barcode the receipt was scanned from (068's tray scan), kept on the lot.
    Protected ReceiptBarcode As String = String.Empty
    ' The booked in time offered when the form opened; a time moved from it is logged on each pallet.
    Protected OfferedBookedIn As DateTime
    ' Weight of one empty pallet (its pallet type) and of one empty tray (its tray type).
    Protected PalletWeight As Decimal = 0
    Protected TrayWeight As Decimal = 0

    ''' <summary>
    ''' Load reads the line, so the form must be opened through this overload.
    ''' </summary>
    ''' <param name="User_">The current logged in user</param>
    ''' <param name="Detail">The consignment line being received</param>
    ''' <param name="Barcode">The tray barcode the goods were scanned from, if any</param>
    Public Overloads Function ShowDialog(ByVal User_ As DalviTra.User, ByVal Detail As DalviTra.Consignment_Detail, Optional ByVal Barcode As String = "") As DialogResult
        CurrentUser = User_
        ConsignmentDetails = Detail
        ReceiptBarcode = If(Barcode, String.Empty)
        Return MyBase.ShowDialog()
    End Function

    Private Sub frmPallet_Creation_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' The form is disposed when it closes, so an instance can only be shown once.
        Me.Dispose()
    End Sub

    Private Sub frmPallet_Creation_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ConsignmentHeader = New DalviTra.Consignment(ConsignmentDetails.HeaderID)
            Product = New DalviTra.Product(ConsignmentDetails.ProductID)
            Dim Supplier As New DalviTra.Supplier(ConsignmentHeader.Supplier)

            lblConsignment.Text = "CONSIGNMENT No. " & ConsignmentHeader.ConsNo
            lblSupplier.Text = Supplier.Name
            lblProduct.Text = Product.Name
            lblOrderQuantity.Text = ConsignmentDetails.Quantity.ToString("0.##")
            lblReceived.Text = ConsignmentDetails.QuantityReceived.ToString
            lblBarcode.Text = ReceiptBarcode

            ' A bin product is received as bins of a weight, any other as pallets of trays.
            If Product.BinProduct Then
                lblNumberOfPallets.Text = My.Resources.Strings.Bins
                lblTraysPerPallet.Text = My.Resources.Strings.KGPerBin
            Else
                lblNumberOfPallets.Text = My.Resources.Strings.NumberOfPallets
                lblTraysPerPallet.Text = My.Resources.Strings.TraysPerPallet
            End If
            lblReceivingQuantityCaption.Text = My.Resources.Strings.ReceivingQuantity
            lblTotalWeight.Text = My.Resources.Strings.TotalWeight
            lblTareCaption.Text = My.Resources.Strings.Total_Bins_Weight_Tare

            ' Cold store: the product's own, else the holding area when pallets are booked into a
            ' location on arrival, else none is asked for (as on the weighbridge).
            cboColdStore.DataSource = DalviTra.Coldstore.List(True, Nothing)
            cboColdStore.DisplayMember = "Name"
            cboColdStore.ValueMember = "ID"
            If Product.DefaultColdStore <> Guid.Empty Then
                cboColdStore.SelectedValue = Product.DefaultColdStore
            ElseIf DalviTra.Settings.Setting("AutoBookIntoLocation", False).ToUpper = Boolean.TrueString.ToUpper Then
                Dim HoldingArea As Guid
                Guid.TryParse(DalviTra.Settings.Setting("HoldingArea", False), HoldingArea)
                cboColdStore.SelectedValue = HoldingArea
            Else
                cboColdStore.SelectedIndex = -1
                cboColdStore.Visible = False
                lblColdStore.Visible = False
            End If

            ' The empty weights come from the line's pallet and tray types, else the product's.
            Dim PalletTypeID As Guid = If(ConsignmentDetails.PalletType <> Guid.Empty, ConsignmentDetails.PalletType, Product.PalletType)
            Dim TrayTypeID As Guid = If(ConsignmentDetails.TrayType <> Guid.Empty, ConsignmentDetails.TrayType, Product.TrayType)
            If PalletTypeID <> Guid.Empty Then PalletWeight = New DalviTra.PalletType(PalletTypeID).Weight
            If TrayTypeID <> Guid.Empty AndAlso Not Product.BinProduct Then TrayWeight = New DalviTra.TrayType(TrayTypeID).Weight

            ' Offer what is still to be received: the line's trays per pallet and enough pallets
            ' to hold the rest of the order, for example 50 trays left at 20 a pallet gives 3.
            Dim TraysPerPallet As Integer = If(ConsignmentDetails.TraysPerPallet > 0, ConsignmentDetails.TraysPerPallet, Product.DefaultTraysPerPallet)
            numTraysPerPallet.Value = Math.Min(Math.Max(TraysPerPallet, 0), numTraysPerPallet.Maximum)
            Dim Outstanding As Decimal = ConsignmentDetails.Quantity - ConsignmentDetails.QuantityReceived
            If Outstanding > 0 AndAlso numTraysPerPallet.Value > 0 Then
                numNumberOfPallets.Value = Math.Min(Math.Ceiling(Outstanding / numTraysPerPallet.Value), numNumberOfPallets.Maximum)
            End If

            OfferedBookedIn = Now
            dtpBookedIn.Value = OfferedBookedIn
            dtpHarvestDate.Value = OfferedBookedIn
            ShowTotals(Me, e)
        Catch ex As Exception
            Interfaces.ErrorMessageBox.Show(ex, "frmPallet_Creation_Load", My.Resources.Strings.ErrorTitle)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' The quantity being received, the tare of the pallets and trays and the net weight left of
    ''' the gross weight entered.
    ''' </summary>
    Private Sub ShowTotals(sender As Object, e As EventArgs) Handles numNumberOfPallets.ValueChanged, numTraysPerPallet.ValueChanged, numGrossWeight.ValueChanged
        lblReceivingQuantity.Text = ReceivingQuantity().ToString("0.##")
        lblTare.Text = TareWeight().ToString("0.##")
        lblNetWeight.Text = If(numGrossWeight.Value > 0, (numGrossWeight.Value - TareWeight()).ToString("0.##"), String.Empty)
    End Sub

    Private Function ReceivingQuantity() As Decimal
        Return numNumberOfPallets.Value * numTraysPerPallet.Value
    End Function

    Private Function TareWeight() As Decimal
        Return numNumberOfPallets.Value * (PalletWeight + numTraysPerPallet.Value * TrayWeight)
    End Function

    Private Sub cmdCreate_Click(sender As Object, e As EventArgs) Handles cmdCreate.Click
        Try
            Dim NumberOfPallets As Integer = CInt(numNumberOfPallets.Value)
            If NumberOfPallets = 0 OrElse numTraysPerPallet.Value = 0 Then
                MessageBox.Show(My.Resources.Strings.Fields_Not_Completed_Body, My.Resources.Strings.Fields_Not_Completed_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            If dtpBookedIn.Value > Now.AddMinutes(1) Then
                MessageBox.Show(My.Resources.Strings.Pallet_Invalid_Time, My.Resources.Strings.Pallet_Invalid_Time_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            ' A gross weight is optional; when one is given it must leave at least 1 kg a pallet
            ' once the empty pallets and trays are taken off.
            Dim NetWeight As Decimal = 0
            Dim GrossWeight As Decimal = numGrossWeight.Value
            If GrossWeight > 0 Then
                NetWeight = GrossWeight - TareWeight()
                If NetWeight <= 0 Then
                    MessageBox.Show(My.Resources.Strings.Net_Weight_Less_Than_Tare_Body, My.Resources.Strings.Net_Weight_Less_Than_Tare_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
                If NetWeight < NumberOfPallets Then
                    MessageBox.Show(My.Resources.Strings.Net_Weight_Less_Than_Number_Of_Pallets_Body, My.Resources.Strings.Net_Weight_Less_Than_Number_Of_Pallets_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
            End If

            ' More than is left on the line is received only when the user says so.
            Dim Outstanding As Decimal = ConsignmentDetails.Quantity - ConsignmentDetails.QuantityReceived
            If ReceivingQuantity() > Outstanding Then
                If MessageBox.Show(String.Format(My.Resources.Strings.Pallet_Value_Too_High_Body, ReceivingQuantity().ToString("0.##"), Math.Max(Outstanding, 0).ToString("0.##")),
                                   My.Resources.Strings.Pallet_Value_Too_High_Caption, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then Exit Sub
            End If

            If DalviTra.Settings.Setting("DelNoteMissingWarning", False).ToUpper = Boolean.TrueString.ToUpper AndAlso txtDeliveryNote.Text.Trim.Length = 0 Then
                If MessageBox.Show(My.Resources.Strings.Delivery_Note_Not_Entered_Body, My.Resources.Strings.Delevery_Note_Not_Entered_Caption,
                                   MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                    txtDeliveryNote.Focus()
                    Exit Sub
                End If
            End If

            Cursor = Cursors.WaitCursor

            ' One lot for the receipt, with the consignment's intake checks.
            Dim Lot As New DalviTra.Consignment_Lot
            Lot.DetailID = ConsignmentDetails.ID
            Lot.LastModified = Now
            Lot.LastModifiedBy = CurrentUser.ID
            Lot.HarvestDate = dtpHarvestDate.Value
            Lot.Temperature = numTemperature.Value
            Lot.QA_DeliveryVehicleClean = ConsignmentHeader.QA_Delivery_Vehicle_Clean
            Lot.QA_PalletsIntact = ConsignmentHeader.QA_Pallets_Intact
            Lot.QA_PackagingFreeOfContaminents = ConsignmentHeader.QA_Packaging_Free_Of_Contaminents
            Lot.ReceiptScanBarcode = ReceiptBarcode
            Lot.Save(CurrentUser.ID)

            ' The machine's own label printer when it overrides the consignment printer.
            Dim Printer As DalviTra.Label_Printer
            If Not String.IsNullOrEmpty(Common_Tasks.Settings.PreferredLabelPrinter) AndAlso Common_Tasks.Settings.OverrideConsignmentPrinter Then
                Printer = New DalviTra.Label_Printer(Common_Tasks.Settings.PreferredLabelPrinter, 9100)
            Else
                Printer = New DalviTra.Label_Printer(DalviTra.Settings.Setting("Consignment_Pallet_Label_Printer_Address", False), 9100)
            End If

            ' The weights are shared evenly, the last pallet taking what the rounding leaves, so
            ' the pallets always add up to the weights entered.
            Dim NetEach As Decimal = Math.Round(NetWeight / NumberOfPallets, 2)
            Dim GrossEach As Decimal = Math.Round(GrossWeight / NumberOfPallets, 2)
            Dim BookedIn As DateTime = dtpBookedIn.Value
            Dim BookedInOverridden As Boolean = Math.Abs((BookedIn - OfferedBookedIn).TotalMinutes) >= 1
            Dim Created As Integer = 0
            For i As Integer = 1 To NumberOfPallets
                Dim Pallet As New DalviTra.Pallet
                Pallet.ConsignmentHeader = ConsignmentHeader.ID
                Pallet.ConsignmentLine = ConsignmentDetails.ID
                Pallet.Product = Product.ID
                Pallet.Lot = Lot.ID
                Pallet.OriginalQuanity = numTraysPerPallet.Value
                Pallet.CurrentQuantity = numTraysPerPallet.Value
                Pallet.OriginalNetWeight = If(i < NumberOfPallets, NetEach, NetWeight - NetEach * (NumberOfPallets - 1))
                Pallet.CurrentNetWeight = Pallet.OriginalNetWeight
                Pallet.OriginalGrossWeight = If(i < NumberOfPallets, GrossEach, GrossWeight - GrossEach * (NumberOfPallets - 1))
                Pallet.CurrentGrossWeight = Pallet.OriginalGrossWeight
                ' Without a weight the data layer works the net weight out from the tray weight.
                Pallet.AvgTrayWeight = If(NetWeight > 0, Pallet.OriginalNetWeight / Pallet.OriginalQuanity, Product.DefaultTrayWeight)
                Pallet.SupplierDeliveryNote = txtDeliveryNote.Text.Trim
                Pallet.BookedInDate = BookedIn
                Pallet.CreatedDate = Now
                Pallet.HarvestDate = dtpHarvestDate.Value
                Pallet.Variety = ConsignmentDetails.Variety
                Pallet.Country = ConsignmentDetails.Country
                Pallet.Region = ConsignmentDetails.Region
                Pallet.DepotDate = ConsignmentDetails.DepotDate
                If cboColdStore.Visible AndAlso cboColdStore.SelectedValue IsNot Nothing Then Pallet.ColdStore = CType(cboColdStore.SelectedValue, Guid)

                Dim Saved As DalviTra.WELTERA_Functions.Save_Return_Struct = Pallet.Save(CurrentUser.ID, False, False)
                If Saved.Status = DalviTra.WELTERA_Functions.Save_Return_Status.Failed Then
                    MessageBox.Show(Saved.Message, My.Resources.Strings.Save_Failed, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Continue For
                End If
                Created += 1
                If BookedInOverridden Then
                    Pallet.Log(CurrentUser, String.Format(My.Resources.Strings.Pallet_Date_Overrode_Notes, BookedIn.ToString("g")), My.Resources.Strings.Pallet_Date_Overrode_Task)
                End If

                ' A label that fails to print is reported and the remaining pallets still made.
                Try
                    Printer.Print(Pallet, False)
                Catch PrintError As Exception
                    MessageBox.Show(PrintError.Message)
                End Try
            Next

            ' The line and its consignment are now being received.
            Dim InProgress As Guid = New DalviTra.Status("PROGRESS", "Consignment").ID
            ConsignmentDetails.Status = InProgress
            ConsignmentDetails.Save()
            ConsignmentHeader.Status = InProgress
            ConsignmentHeader.Save()

            Cursor = Cursors.Arrow
            MessageBox.Show(String.Format(My.Resources.Strings.Pallets_Created_Body, Created), My.Resources.Strings.Pallets_Created_Caption, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.DialogResult = DialogResult.OK
        Catch ex As Exception
            Interfaces.ErrorMessageBox.Show(ex, "frmPallet_Creation.cmdCreate_Click", My.Resources.Strings.ErrorTitle)
            DalviTra.Log.Exception(CurrentUser, ex)
        Finally
            Cursor = Cursors.Arrow
        End Try
    End Sub
End Class
End Namespace
