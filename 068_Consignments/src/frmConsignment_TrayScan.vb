Imports DalviTra
Imports DalviTra.External.Woodstar
Imports System.Text
Imports Consignment_Receipts

Public Class frmConsignment_TrayScan
    'Consignment Scan Data
    Protected CurrentUser As User
    ''' <summary>
    ''' Nothing means no tray is loaded. While it holds a value the combo handlers return early, and
    ''' setupConsignmentLine reads it, so it must be set before that call.
    ''' </summary>
    Protected ScanResults As ScannedInfo?
    ''' <summary>
    ''' View over the product list bound to cboProduct; cboField_SelectedValueChanged narrows it
    ''' with RowFilter to the variety's product group.
    ''' </summary>
    Protected dvProducts As DataView
    ''' <summary>
    ''' Pass in Current User
    ''' </summary>
    ''' <param name="User_">Current User</param>
    ''' <returns>DialogResult</returns>
    Overloads Function ShowDialog(User_ As User) As DialogResult
        ' Set before MyBase.ShowDialog because that call raises Load. Every Log.Exception call and
        ' the CreatedBy and ModifiedBy values on the consignment records need the user.
        CurrentUser = User_
        Return MyBase.ShowDialog()
    End Function

#Region "Form Load"
    Private Sub frmConsignment_TrayScan_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' ''ensure all resources are freed and memory recovered
        MyBase.Dispose()
    End Sub

    Private Sub frmConsignment_TrayScan_Load(sender As Object, e As EventArgs) Handles Me.Load
        Cursor = Cursors.WaitCursor    'Change the Cursor
        Try
            ' LoadControls runs before WireupEvents, so binding the combos does not fire the
            ' handlers; LoadControls calls them itself instead.
            Call LoadControls()
            Refresh()
            CenterToParent()
            Call ResetForm()
            Call WireupEvents()
        Catch ex As Exception
            MessageBox.Show($"{ex.Message}{ vbNewLine}({ "Consignment_Receipts.frmConsignment_TrayScan.Load"})" )
            Log.Exception(CurrentUser, ex)
        Finally
            Cursor = Cursors.Arrow    'Change the Cursor back to the default
        End Try
    End Sub
#End Region
#Region "Wire Up"
    Private Sub WireupEvents()
        Try
            AddHandler numNumberOfPallets.Click, AddressOf Common_Tasks.Events.NumberBox_Events.Enter
            AddHandler numNumberOfPallets.Leave, AddressOf Common_Tasks.Events.NumberBox_Events.Leave
            AddHandler numNumberOfTrays.Click, AddressOf Common_Tasks.Events.NumberBox_Events.Enter
            AddHandler numNumberOfTrays.Leave, AddressOf Common_Tasks.Events.NumberBox_Events.Leave
            AddHandler txtTrayBarcode.Click, AddressOf Common_Tasks.Events.TextBox_Events.Enter
            AddHandler txtTrayBarcode.Leave, AddressOf Common_Tasks.Events.TextBox_Events.Leave
            AddHandler cboField.SelectedValueChanged, AddressOf cboField_SelectedValueChanged
            AddHandler cboProduct.SelectedValueChanged, AddressOf cboProduct_SelectedValueChanged
        Catch ex As Exception
            Throw New Exception($"{ex.Message} | {"[WireupEvents]"}", ex)
        End Try
    End Sub
#End Region
#Region "Load Controls"
    Protected Sub LoadControls()
        Try
            dvProducts = New DataView(Product.List(True, Nothing, True, False, True, Nothing, True, Nothing))
            cboProduct.DataSource = dvProducts
            cboProduct.ValueMember = "ID"
            cboProduct.DisplayMember = "Name"
            cboProduct.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems

            cboField.DataSource = Field.List(True, Nothing)
            cboField.ValueMember = "ID"
            cboField.DisplayMember = "Name"
            cboField.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems

            ' The handlers are not wired yet, so they are called directly: field first, to show
            ' the variety and filter the products, then product, to take the default trays per
            ' pallet of whichever product is now selected.
            cboField_SelectedValueChanged(Me, Nothing)
            cboProduct_SelectedValueChanged(Me, Nothing)
        Catch ex As Exception
            Throw New Exception($"{ex.Message} | {"[LoadControls]"}", ex)
        End Try
    End Sub
    Private Sub cboProduct_SelectedValueChanged(sender As Object, e As EventArgs)
        Try
            ' During a scan loadScanDetails sets this combo, and the tray count has already come
            ' from the scanned product, so the handler leaves it alone.
            If ScanResults IsNot Nothing Then Exit Sub
            If cboProduct.SelectedValue Is Nothing Then Exit Sub
            ''get default tray count per pallet
            Dim newProduct As New DalviTra.Product(New Guid(cboProduct.SelectedValue.ToString))
            numNumberOfTrays.Value = newProduct.DefaultTraysPerPallet
        Catch ex As Exception
            MessageBox.Show($"{ex.Message}{ vbNewLine}({ "Consignment_Receipts.frmConsignment_TrayScan.cboProduct_SelectedValueChanged"})" )
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
    Private Sub cboField_SelectedValueChanged(sender As Object, e As EventArgs)
        Try
            'reset variety filter
            dvProducts.RowFilter = String.Empty

            If ScanResults IsNot Nothing Then Exit Sub
            lblVariety.Text = String.Empty
            lblVariety.Tag = Nothing
            If cboField.SelectedValue Is Nothing Then Exit Sub

            ' Only the field's first plot gives the variety. If the field has no plots, the label
            ' stays empty, the product list stays unfiltered, and lblVariety.Tag stays Nothing,
            ' which makes btnCreatePallets_Click stop.
            Dim PlotTable As DataTable = Plot.List(New Guid(cboField.SelectedValue.ToString), True)
            If PlotTable.Rows.Count = 0 Then Exit Sub

            Dim firstPlot As New Plot(New Guid(PlotTable.Rows(0)("ID").ToString))
            Dim plotVariety As New Variety(firstPlot.Variety)
            lblVariety.Text = plotVariety.Name
            lblVariety.Tag = plotVariety.ID

            'filter product list on product group
            dvProducts.RowFilter = String.Format("[ProductGroup] = '{0}'", plotVariety.ProductGroup)

        Catch ex As Exception
            MessageBox.Show($"{ex.Message}{ vbNewLine}({ "Consignment_Receipts.frmConsignment_TrayScan.cboField_SelectedValueChanged"})" )
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
#End Region
#Region "Tray Barcode"
    Private Sub btnTrayBarcode_Click(sender As Object, e As EventArgs) Handles btnTrayBarcode.Click
        Cursor = Cursors.WaitCursor                'Change the Cursor
        Try
            ' Each lookup starts by re-enabling the combos and clearing the labels and the scan
            ' results from the previous tray.
            ResetForm()

            ' An empty box stops after the reset and leaves the form ready for manual entry.
            If txtTrayBarcode.Text.Length = 0 Then Exit Sub
            ScanResults = ScanData(txtTrayBarcode.Text)
            ' ScanData reports through the ScannedInfo's own HasValue and ErrorText. No value and
            ' no error text means the tray was not found; any error text is shown as an error.
            If ScanResults.Value.HasValue = False Then
                If CType(ScanResults, ScannedInfo).ErrorText = String.Empty Then
                    MessageBox.Show(My.Resources.Strings.TrayNotInHarvestManager, My.Resources.Strings.NotFound, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    MessageBox.Show(CType(ScanResults, ScannedInfo).ErrorText, String.Empty, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
                ' Cleared on each rejected path, so the combo handlers resume and pallet creation
                ' falls back to the combos.
                ScanResults = Nothing
                Exit Sub
            End If

            ' A found tray can still carry codes that match no local record, and each missing one
            ' is listed with its external code. Example: if the product and variety resolve but
            ' the field does not, the message is the "details not found" line plus one "Field
            ' (code)" line.
            If CType(ScanResults, ScannedInfo).Product.ID = Guid.Empty Or _
                CType(ScanResults, ScannedInfo).Field.ID = Guid.Empty Or _
                CType(ScanResults, ScannedInfo).Variety.ID = Guid.Empty Then

                Dim errorMessage As New StringBuilder()
                errorMessage.AppendLine(My.Resources.Strings.BarcodeDetailsNotFound)
                If CType(ScanResults, ScannedInfo).Product.ID = Guid.Empty Then
                    errorMessage.AppendLine(String.Format("{0} ({1})", My.Resources.Strings.Product, CType(ScanResults, ScannedInfo).Product.ExternalCode))
                End If
                If CType(ScanResults, ScannedInfo).Field.ID = Guid.Empty Then
                    errorMessage.AppendLine(String.Format("{0} ({1})", My.Resources.Strings.Field, CType(ScanResults, ScannedInfo).Field.ExternalCode))
                End If
                If CType(ScanResults, ScannedInfo).Variety.ID = Guid.Empty Then
                    errorMessage.AppendLine(String.Format("{0} ({1})", My.Resources.Strings.Variety, CType(ScanResults, ScannedInfo).Variety.ExternalCode))
                End If
                MessageBox.Show(errorMessage.ToString, My.Resources.Strings.NotFound, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                ScanResults = Nothing
            ElseIf CType(ScanResults, ScannedInfo).Product.BulkProduct = True Then
                MessageBox.Show(My.Resources.Strings.BulkProductsNotSupported, My.Resources.Strings.NotSupported, MessageBoxButtons.OK, MessageBoxIcon.Information)
                ScanResults = Nothing
            Else
                Call loadScanDetails(CType(ScanResults, ScannedInfo))
                ' Selecting the text lets the next scan overwrite it.
                txtTrayBarcode.SelectAll()
                txtTrayBarcode.Focus()
            End If

        Catch ex As Exception
            MessageBox.Show($"{ex.Message}{ vbNewLine}({ "Consignment_Receipts.frmConsignment_TrayScan.btnVerifyBarcode_Click"})" )
            Log.Exception(CurrentUser, ex)
        Finally
            Cursor = Cursors.Arrow                     'Change the Cursor back to the default
        End Try

    End Sub
    ''' <summary>
    ''' Clears the previous tray's labels and ScanResults and re-enables the combos. Panels stay
    ''' visible, and the combo selections and number values are kept.
    ''' </summary>
    Private Sub ResetForm()
        Try
            lblVariety.Text = String.Empty
            cboField.Enabled = True
            cboProduct.Enabled = True
            lblTrayDate.Text = String.Empty
            lblBarcode.Text = String.Empty
            ScanResults = Nothing
        Catch ex As Exception
            Throw New Exception($"{ex.Message} | {"[ResetForm]"}", ex)
        End Try
    End Sub
    Protected Function AutoCompleteSource() As List(Of String)
        Exit Function
    End Function
    Private Sub loadScanDetails(results As ScannedInfo)
        Try
            'active screen buttons
            numNumberOfTrays.Value = results.Product.DefaultTraysPerPallet
            lblBarcode.Text = txtTrayBarcode.Text.Trim
            cboField.SelectedValue = results.Field.ID
            cboProduct.SelectedValue = results.Product.ID
            lblVariety.Text = results.Variety.Name
            lblVariety.Tag = results.Variety.ID
            lblTrayDate.Text = String.Format("{0} {1}", results.TrayDate.ToLongDateString, results.TrayDate.ToShortTimeString)
            ' The combos are locked so that the line is built from the scanned tray, not from a
            ' hand-picked field or product.
            cboProduct.Enabled = False
            cboField.Enabled = False
            pnlTrayDetails.Visible = True
            pnlPalletCreationDetails.Visible = True
            CenterToParent()
        Catch ex As Exception
            Throw New Exception($"{ex.Message} | {"[loadScanDetails]"}", ex)
        End Try
    End Sub
#End Region
#Region "Pallet Creation"
    Private Sub btnCreatePallets_Click(sender As Object, e As EventArgs) Handles btnCreatePallets.Click
        Try
            ' lblVariety.Tag is set by cboField_SelectedValueChanged or by a scan, so creation
            ' needs a scanned tray or a field whose first plot gave a variety.
            If cboProduct.SelectedValue Is Nothing Or _
                cboField.SelectedValue Is Nothing Or _
                lblVariety.Tag Is Nothing Then Exit Sub

            ' Hand-picked path: builds a ScannedInfo from the two combos and the variety label, so
            ' setupConsignmentLine reads the same structure it gets after a scan.
            If ScanResults Is Nothing Then
                Dim newScanResult As New ScannedInfo
                newScanResult.Product = New DalviTra.Product(New Guid(cboProduct.SelectedValue.ToString))
                newScanResult.Field = New DalviTra.Field(New Guid(cboField.SelectedValue.ToString))
                newScanResult.Variety = New DalviTra.Variety(New Guid(lblVariety.Tag.ToString))
                newScanResult.HasValue = True
                ScanResults = newScanResult
            End If

            ''setup consignment header
            Dim consignmentHeader As Consignment = setupConsignmentHeader()
            ' Nothing here means no vehicle was available for a new consignment, and the message
            ' has already been shown.
            If consignmentHeader Is Nothing Then Exit Sub
            ''setup consignment detail
            Dim ConsignmentDetail As Consignment_Detail = setupConsignmentLine(consignmentHeader)
            If ConsignmentDetail Is Nothing Then Exit Sub

            Call CreatePallets(ConsignmentDetail)
            ' The barcode box is cleared after the pallet dialog closes, ready for the next tray.
            txtTrayBarcode.Text = String.Empty
            txtTrayBarcode.Focus()
        Catch ex As Exception
            MessageBox.Show($"{ex.Message}{ vbNewLine}({ "Consignment_Receipts.frmConsignment_TrayScan.btnCreatePallets_Click"})" )
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
    Private Sub CreatePallets(ConsignmentDetail As Consignment_Detail)
        Cursor = Cursors.WaitCursor  'Change the Cursor
        Try
            Dim frmSub As New frmPallet_Creation
            ' Blocks until the pallet dialog closes. The barcode label is empty for a line built
            ' from the combos, because every path that leaves ScanResults Nothing has run
            ' ResetForm.
            frmSub.ShowDialog(CurrentUser, ConsignmentDetail, lblBarcode.Text)
            'reset form
            ResetForm()
        Catch ex As Exception
            Throw New Exception($"{ex.Message} | {"[CreatePallets]"}", ex)
        Finally
            Cursor = Cursors.Arrow    'Change the Cursor back to the default
        End Try
    End Sub
#End Region
#Region "Setup Consignment Records"
    Protected Function setupConsignmentHeader() As Consignment
        Try
            ''setup order and activate screen.
            Dim NewOrder As Consignment = Nothing
            Dim orderID As Guid? = Consignment.getIDFromPONumber(My.Resources.Strings.AutoGeneratedOrderPurchaseNumber, Now.Date)
            If orderID Is Nothing Then
                'Load Vehicles
                Dim dtVehicles As DataTable = Vehicle.List(True)
                ' A new consignment needs a vehicle, and the first column of the list's first row
                ' is taken as its ID.
                If dtVehicles.Rows.Count = 0 Then
                    MessageBox.Show(My.Resources.Strings.Vehicle_NotFound, My.Resources.Strings.NotFound, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return Nothing
                End If
                ''setup new order
                NewOrder = New Consignment
                NewOrder.CreatedBy = CurrentUser.ID
                NewOrder.ModifiedBy = CurrentUser.ID
                NewOrder.ExpectedDate = Now.Date
                NewOrder.OrderDate = Now.Date
                NewOrder.PurchaseOrder = My.Resources.Strings.AutoGeneratedOrderPurchaseNumber
                NewOrder.Status = New Status("PROGRESS", "Consignment").ID
                ' The supplier is read from the OwnSupplier setting; New Guid throws if that
                ' setting is not Guid text.
                NewOrder.Supplier = New Guid(Settings.Setting("OwnSupplier", False))
                NewOrder.Vehicle = New Guid(dtVehicles.Rows(0)(0).ToString)
                ' The QA checks are marked as passed on the automatic consignment.
                NewOrder.QA_Delivery_Vehicle_Clean = True
                NewOrder.QA_Packaging_Free_Of_Contaminents = True
                NewOrder.QA_Pallets_Intact = True

                ' Saved so that its ID exists before setupConsignmentLine writes HeaderID.
                NewOrder.Save()

            Else
                NewOrder = New Consignment(orderID.Value)
            End If

            Return NewOrder

        Catch ex As Exception
            Throw New Exception($"{ex.Message} | {"[setupConsignmentHeader]"}", ex)
        End Try
    End Function

    ''' <summary>
    ''' A new line on the day's consignment for the tray scanned or picked: the pallets entered of the
    ''' trays entered, on the field's first plot (the one that gives the variety shown) and that plot's
    ''' first reference, with the product's containers and the supplier's country and region.
    ''' </summary>
    Protected Function setupConsignmentLine(Header As Consignment) As Consignment_Detail
        Try
            ' Converting the nullable to ScannedInfo throws if ScanResults is Nothing, which is
            ' why btnCreatePallets_Click fills it first.
            Dim Scanned As ScannedInfo = CType(ScanResults, ScannedInfo)
            Dim NewLine As New Consignment_Detail
            NewLine.HeaderID = Header.ID
            NewLine.ProductID = Scanned.Product.ID
            NewLine.ProductGroupID = Scanned.Product.ProductGroup
            NewLine.ProductName = Scanned.Product.Name
            NewLine.TraysPerPallet = CInt(numNumberOfTrays.Value)
            ' Quantity counts trays, not pallets: 40 trays per pallet and 3 pallets give 120.
            NewLine.Quantity = numNumberOfTrays.Value * numNumberOfPallets.Value
            NewLine.FieldID = Scanned.Field.ID
            NewLine.Variety = Scanned.Variety.ID
            Dim Plots As DataTable = Plot.List(Scanned.Field.ID, True)
            ' With no plot, PlotID and PlotRefID keep their defaults; with a plot but no
            ' reference, only PlotRefID does.
            If Plots.Rows.Count > 0 Then
                NewLine.PlotID = New Guid(Plots.Rows(0)("ID").ToString)
                Dim References As DataTable = Plot_Reference.List(True, NewLine.PlotID)
                If References.Rows.Count > 0 Then NewLine.PlotRefID = New Guid(References.Rows(0)("ID").ToString)
            End If
            NewLine.PalletType = Scanned.Product.PalletType
            NewLine.TrayType = Scanned.Product.TrayType
            ' Country and region come from the consignment's supplier, not from the field or plot.
            Dim HeaderSupplier As New Supplier(Header.Supplier)
            NewLine.Country = HeaderSupplier.ProduceCountry
            NewLine.Region = HeaderSupplier.ProduceRegion
            ' The pallet date range covers today only.
            NewLine.PalletMinimumDate = Now.Date
            NewLine.PalletMaximumDate = Now.Date
            NewLine.Comments = String.Empty
            NewLine.CreatedBy = CurrentUser.ID
            NewLine.LastModifiedBy = CurrentUser.ID
            NewLine.Save()
            Return NewLine
        Catch ex As Exception
            Throw New Exception($"{ex.Message} | {"[setupConsignmentLine]"}", ex)
        End Try
    End Function
#End Region
End Class
