' Shows one despatch with its header, haulier manifest, status and lines, and lets the user edit,
' confirm, reprint or export it. One of the two ShowDialog overloads fills Sales_Order, Despatch
' and the mode flags. Load then reads those fields to build the labels, the manifest and status
' combos and the lines grid, and AddFormatColumns and Allignments shape that grid. Save writes the
' grid lines first and then the header. Confirm calls Save, runs its pallet and quantity checks,
' marks the despatch complete and adjusts pallet and tray stock. Haulier_Manifest is shared state:
' only the manifest combo handler sets it, and Load calls that handler so Save and Confirm can
' read it.
Imports System.Text
Imports DalviTra

''' <summary>
''' A modal despatch form; callers pick the ShowDialog overload that matches how it is opened,
''' because Load reads the fields those overloads set.
''' </summary>
Public Class frmDespatch_Details
    Protected CurrentUser As DalviTra.User
    ''' <summary>
    ''' Set when the form is opened from an order, or when an existing despatch is linked to one.
    ''' When it is Nothing, CellValidating uses its non-order rules and AddFormatColumns inserts the
    ''' pallet and tray columns at positions 9 and 10 instead of 13 and 14.
    ''' </summary>
    Protected Sales_Order As DalviTra.Sales_Order
    Protected Sales_Order_Detail As DalviTra.Sales_Order_Detail
    Protected Customer As DalviTra.Customer
    Protected Depot As DalviTra.Customer_Depot
    Protected CustomerProduct As DalviTra.Customer_Product
    Protected Settings As DalviTra.Settings
    ''' <summary>
    ''' Rebuilt from storage in Load, Save, Confirm and Export, so each step works from the stored
    ''' record rather than an older copy.
    ''' </summary>
    Protected Despatch As DalviTra.Despatch
    Protected Despatch_Detail As DalviTra.Despatch_Detail
    Protected Supplier As DalviTra.Supplier
    Protected Haulier As DalviTra.Haulier
    Protected Product As DalviTra.Product
    Protected Status As Status
    ''' <summary>
    ''' Only the manifest combo handler assigns this field. Save copies its haulier, vehicle and
    ''' trailer only when it is set, but Confirm reads its Supplier directly.
    ''' </summary>
    Protected Haulier_Manifest As DalviTra.Haulier_Manifest

    ''' <summary>
    ''' Stays False while Load binds the status combo, so the status handler does not warn about
    ''' COMPLETE or change the Save button during loading.
    ''' </summary>
    Protected booIsFormLoaded As Boolean = False
    Protected dvSalesOrders As DataView
    Protected dvDespatchLines As DataView
    ''' <summary>
    ''' Shows the Confirm button and hides the status combo. Save also skips the status when the
    ''' combo is hidden.
    ''' </summary>
    Protected booConfirmDespatch As Boolean = False
    ''' <summary>
    ''' Shows Reprint and Export.
    ''' </summary>
    Protected booResendXML As Boolean = False
    ''' <summary>
    ''' Only the final-confirm and cancel handlers write this flag.
    ''' </summary>
    Protected booFinalConfirmDespatch As Boolean = False
    Protected AllocatedOnThisDespatch As Decimal
    Protected dvManifests As DataView
    ''' <summary>
    ''' The manifest combo raises SelectedIndexChanged while its DataSource and ValueMember are
    ''' being set. This flag keeps the handler from building a manifest out of a half-bound combo
    ''' until Load sets it to True.
    ''' </summary>
    Protected booManifestComboLoaded As Boolean = False
    Protected booManifestComboHasBeenCalled As Boolean = False
    Protected booViewModeOnly As Boolean = False

    ''' <summary>
    ''' These three handlers are attached here with AddHandler; the rest of the form's handlers use
    ''' Handles clauses.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        AddHandler Load, AddressOf frmDespatch_Details_Load
        AddHandler cmdSave.Click, AddressOf cmdSave_Click
        AddHandler cmdReprint.Click, AddressOf cmdReprint_Click
    End Sub

    ''' <summary>
    ''' Opening from an order leaves Despatch as Nothing, and that is what makes Load generate the
    ''' order's despatch.
    ''' </summary>
    Public Overloads Function ShowDialog(CurrentUser_ As DalviTra.User, Order As DalviTra.Sales_Order) As DialogResult
        Sales_Order = Order
        CurrentUser = CurrentUser_
        Return MyBase.ShowDialog()
    End Function

    Public Overloads Function ShowDialog(CurrentUser_ As DalviTra.User, ExistingDespatch As DalviTra.Despatch,
                                         booConfirmDespatch As Boolean, booResendXML As Boolean, booViewModeOnly_ As Boolean) As DialogResult
        Despatch = ExistingDespatch
        ' A Guid.Empty order link leaves Sales_Order as Nothing, so the form runs in its non-order
        ' mode.
        If Despatch.SalesOrder <> Guid.Empty Then
            Sales_Order = New DalviTra.Sales_Order(Despatch.SalesOrder, False)
        End If
        ' The parameters have the same names as the fields, so Me. is needed to reach the fields.
        Me.booConfirmDespatch = booConfirmDespatch
        Me.booResendXML = booResendXML
        CurrentUser = CurrentUser_
        Me.booViewModeOnly = booViewModeOnly_
        Return MyBase.ShowDialog()
    End Function

    ''' <summary>
    ''' Opened from a sales order, the order's despatch is made (or brought up to date) on the
    ''' default manifest first. Then the header, the manifests, the statuses and the lines are shown;
    ''' Confirm shows only when confirming, Reprint and Export only when resending, and view-only
    ''' mode locks the lines and Save. Run again after the order editor closes.
    ''' </summary>
    Private Sub frmDespatch_Details_Load(sender As Object, e As EventArgs)
        Try
            booIsFormLoaded = False
            booManifestComboLoaded = False

            If Despatch Is Nothing Then
                ' The default manifest ID is read from the Haulier_Manifest_Default setting. A
                ' value that New Guid cannot parse throws, and the Catch below reports it before
                ' any label is filled.
                Dim DefaultManifest As New DalviTra.Haulier_Manifest(New Guid(Settings.Setting("Haulier_Manifest_Default", False)))
                Sales_Order.Generate_Despatch(CurrentUser, DefaultManifest, DefaultManifest.VehicleReg, DefaultManifest.Trailer)
            End If
            If Sales_Order IsNot Nothing Then
                ' The order is reloaded by ID so that quantities are current after
                ' Generate_Despatch, or after the order editor when cmdNewSales runs Load again.
                Sales_Order = New DalviTra.Sales_Order(Sales_Order.ID, False)
                Despatch = New DalviTra.Despatch(Sales_Order)
            Else
                ' No order is linked, so the despatch is reloaded by its own ID.
                Despatch = New DalviTra.Despatch(Despatch.ID)
            End If

            Customer = New DalviTra.Customer(Despatch.Customer)
            Depot = New DalviTra.Customer_Depot(Despatch.Depot)
            lblCustomer.Text = Customer.Name
            lblDepot.Text = Depot.Name
            lblRequiredDate.Text = Despatch.RequiredDate.ToShortDateString
            lblDespatchNumber.Text = Despatch.Number.ToString
            Text = String.Format(My.Resources.Strings.Despatch_Title_With_Number, Despatch.Number)
            ' The charge is clamped into the NumericUpDown range, because setting Value outside
            ' Minimum to Maximum throws. For example, with a range of 0 to 1000, a charge of 1250
            ' shows as 1000 and -5 shows as 0.
            numCost.Value = Math.Min(Math.Max(Despatch.HaulageCharge, numCost.Minimum), numCost.Maximum)
            txtComments.Text = Despatch.Comments

            cboStatus.DataSource = Status.List("Despatch")
            cboStatus.ValueMember = "ID"
            cboStatus.DisplayColumns = "Display"
            cboStatus.SelectedValue = Despatch.Status
            ' Shows the despatch's current status name, separately from the combo, which is hidden
            ' during confirmation.
            lblStatusFlag.Text = New Status(Despatch.Status).Display

            Dim Manifests As DataTable = DalviTra.Haulier_Manifest.List(False, Despatch.Manifest, Nothing, Nothing, Nothing, Nothing, Nothing)
            ' Adds a string column holding only the short date, so the combo's display list shows
            ' the despatch date without a time part.
            Manifests.Columns.Add("DespatchDateString", GetType(String))
            For Each Row As DataRow In Manifests.Rows
                Row("DespatchDateString") = Convert.ToDateTime(Row("Despatch Date")).ToShortDateString
            Next
            cboHaulierManifest.DisplayColumns = String.Empty
            cboHaulierManifest.DataSource = Manifests
            cboHaulierManifest.ValueMember = "ID"
            cboHaulierManifest.DisplaySeperator = "|"
            cboHaulierManifest.DisplayColumns = "Manifest Number;Haulier;Vehicle Reg;Trailer;DespatchDateString"
            booManifestComboLoaded = True
            ' Setting SelectedValue raises the change event only when the index actually moves.
            ' The explicit call below therefore makes sure Haulier_Manifest and the labels are set
            ' even when the right row is already selected.
            cboHaulierManifest.SelectedValue = Despatch.Manifest
            ' Loads the manifest, its haulier labels and the Confirm state for the default manifest.
            cboHaulierManifest_SelectedIndexChanged(cboHaulierManifest, e)

            Dim Lines As DataTable = DalviTra.Despatch_Detail.List(Despatch.ID)
            ' AddFormatColumns sets this empty column to Fill, so it takes up the grid's leftover
            ' width.
            Lines.Columns.Add("Spacer", GetType(String))
            dvDespatchLines = New DataView(Lines)
            ' Clearing the columns stops a second run of Load from keeping the earlier button and
            ' combo columns. Otherwise those would be added again, and AddFormatColumns would
            ' insert at shifted positions.
            dgDespatchLines.Columns.Clear()
            dgDespatchLines.DataSource = dvDespatchLines

            Dim PalletButton As New DataGridViewButtonColumn()
            ' CellContentClick finds this button by comparing the column name in upper case with
            ' "COLPALLETBUTTON".
            PalletButton.Name = "colPalletButton"
            PalletButton.HeaderText = My.Resources.Strings.Pallets
            PalletButton.Text = My.Resources.Strings.Pallets
            PalletButton.UseColumnTextForButtonValue = True
            dgDespatchLines.Columns.Add(PalletButton)

            ' This must run after the DataSource is bound, because it changes the columns
            ' generated from the lines table, such as Spacer, Quantity Required and Despatched
            ' Quantity.
            AddFormatColumns()
            Allignments()

            ' Only visibility is set here. Confirm's Enabled state comes from the manifest
            ' handler, which has already run, and view-only mode may disable it below.
            cmdConfirmDespatch.Visible = booConfirmDespatch
            cmdReprint.Visible = booResendXML
            cmdExport.Visible = booResendXML
            lblStatus.Visible = Not booConfirmDespatch
            cboStatus.Visible = Not booConfirmDespatch

            ' View-only mode runs after the manifest handler, so its disabled Confirm button is
            ' not re-enabled by that handler.
            If booViewModeOnly Then
                dgDespatchLines.ReadOnly = True
                cmdSave.Enabled = False
                cmdConfirmDespatch.Enabled = False
                cboStatus.Enabled = False
                cboHaulierManifest.Enabled = False
                numCost.Enabled = False
                txtComments.ReadOnly = True
                cmdNewSales.Enabled = False
            End If

            ' Set last, so that status changes made during loading are not treated as user
            ' choices.
            booIsFormLoaded = True
        Catch ex As Exception
            ' Each handler follows the same pattern: show the message with the method's path, then
            ' log the exception against the current user.
            MessageBox.Show(ex.Message & vbNewLine & "(" & "Despatch.frmDespatch_Details.frmDespatch_Details_Load" & ")")
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Saves the lines' required quantities, pallet and tray types, then the header's manifest,
    ''' haulier, cost, comments and status. Save itself closes the form; Confirm calls it first and
    ''' carries on.
    ''' </summary>
    Private Sub cmdSave_Click(sender As Object, e As EventArgs)
        Try
            Cursor = Cursors.WaitCursor
            ' Commits any cell still being edited, so that its value is in the DataRowView that
            ' the loop below reads.
            dgDespatchLines.EndEdit()

            For Each Line As DataRowView In dvDespatchLines
                ' Each line is reloaded by ID, then given the grid's Quantity Required and the
                ' pallet and tray values bound through the OrigPalletType and OrigTrayType combo
                ' columns.
                Dim Detail As New DalviTra.Despatch_Detail(CType(Line("ID"), Guid))
                ' A blank quantity makes CDec throw. The Catch then reports the error, leaving
                ' earlier lines saved and the later lines and the header unsaved.
                Detail.QuantityRequired = CDec(Line("Quantity Required"))
                ' DBNull is stored as Guid.Empty, which is the same value as the "None" row that
                ' AddFormatColumns puts at the top of each combo.
                Detail.PalletType = If(IsDBNull(Line("OrigPalletType")), Guid.Empty, CType(Line("OrigPalletType"), Guid))
                Detail.TrayType = If(IsDBNull(Line("OrigTrayType")), Guid.Empty, CType(Line("OrigTrayType"), Guid))
                Detail.Save(CurrentUser)
            Next

            ' The header is reloaded after the lines are saved, so it is written from its stored
            ' state plus the fields set below.
            Despatch = New DalviTra.Despatch(Despatch.ID)
            If Haulier_Manifest IsNot Nothing Then
                Despatch.Manifest = Haulier_Manifest.ID
                Despatch.Haulier = Haulier_Manifest.Supplier
                Despatch.VehicleReg = Haulier_Manifest.VehicleReg
                Despatch.Trailer = Haulier_Manifest.Trailer
            End If
            Despatch.HaulageCharge = numCost.Value
            Despatch.Comments = txtComments.Text
            ' The status is taken only when the combo is shown and the choice is not COMPLETE.
            ' COMPLETE is only ever set by Confirm.
            If cboStatus.Visible AndAlso cboStatus.SelectedValue IsNot Nothing Then
                Dim Chosen As Guid = CType(cboStatus.SelectedValue, Guid)
                If New Status(Chosen).Code <> "COMPLETE" Then Despatch.Status = Chosen
            End If
            Despatch.LastModifiedBy = CurrentUser.ID
            Despatch.Save(CurrentUser.ID, False)

            ' Confirm passes cmdConfirmDespatch as the sender, so the form stays open for
            ' Confirm's checks. Only the Save button closes it here.
            If sender Is cmdSave Then
                DialogResult = DialogResult.OK
                Close()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message & vbNewLine & "(" & "Despatch.frmDespatch_Details.cmdSave_Click" & ")")
            DalviTra.Log.Exception(CurrentUser, ex)
        Finally
            Cursor = Cursors.Arrow
        End Try
    End Sub

    ''' <summary>
    ''' Prints the delivery note and the delivery manifest, or saves them as PDFs when Send Reports
    ''' to Printer is cleared.
    ''' </summary>
    Private Sub cmdReprint_Click(sender As Object, e As EventArgs)
        Try
            Cursor = Cursors.WaitCursor
            ' When the box is cleared, both documents are written as PDFs instead of being
            ' printed.
            Despatch_Documents.PrintDeliveryNote(Me, Despatch, chkReportToPrinter.Checked)
            Despatch_Documents.PrintDeliveryManifest(Me, Despatch, chkReportToPrinter.Checked)
        Catch ex As Exception
            MessageBox.Show(ex.Message & vbNewLine & "(" & "Despatch.frmDespatch_Details.cmdReprint_Click" & ")")
            DalviTra.Log.Exception(CurrentUser, ex)
        Finally
            Cursor = Cursors.Arrow
        End Try
    End Sub

    ''' <summary>
    ''' The form disposes itself as soon as it closes, so an instance cannot be shown again after
    ''' closing.
    ''' </summary>
    Private Sub frmDespatch_Details_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        DialogResult = DialogResult.OK
        Dispose()
    End Sub

    Private Sub cmdSearch_Click(sender As Object, e As EventArgs) Handles cmdSearch.Click
        Dim sSearch As New StringBuilder

        Try
            Cursor = Cursors.WaitCursor

            If dgDespatchLines.DataSource IsNot Nothing Then
                Dim dv As DataView = dgDespatchLines.DataSource
                ' WELTERA_Functions.Search turns the typed text into a RowFilter expression for
                ' the view. Only matching lines stay visible.
                dv.RowFilter = DalviTra.WELTERA_Functions.Search(dv, txtSearch.Text)
            End If

            txtSearch.Focus()

        Catch ex As Exception
            MessageBox.Show(ex.Message & vbNewLine & "(" & "Despatch.frmDespatch_Details.cmdSearch_Click" & ")")
            DalviTra.Log.Exception(CurrentUser, ex)
        Finally
            Cursor = Cursors.Arrow
        End Try
    End Sub

    ''' <summary>
    ''' Rejects bad quantity edits by setting e.Cancel, which keeps the user in the cell until the
    ''' value is fixed or Esc is pressed. Without an order, Quantity Required must be no less than
    ''' Despatched Quantity and no more than Order Qty minus Qty On Other Despatch. For example,
    ''' with 30 despatched, an order of 100 and 60 on other despatches, only 30 to 40 is accepted.
    ''' </summary>
    Private Sub dgDespatchLines_CellValidating(sender As Object, e As DataGridViewCellValidatingEventArgs) Handles dgDespatchLines.CellValidating
        Try
            ' Column names are compared in upper case, so the check does not depend on the case of
            ' the column name.
            If dgDespatchLines.Columns(e.ColumnIndex).Name.ToUpper = "QUANTITY REQUIRED" Then
                ' Check that entered value is numeric

                If Not IsNumeric(e.FormattedValue) Then
                    MessageBox.Show("Value must be numeric", "Value Check", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    e.Cancel = True
                    Exit Sub
                End If

                ' Zero passes this check; only values below zero are refused.
                If CDec(e.FormattedValue) < 0 Then
                    MessageBox.Show("Value must be positive", "Value Check", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    e.Cancel = True
                    Exit Sub
                End If

                ' With an order, the only upper limit is the line's Order Qty. For example, 120
                ' against an order of 100 is refused.
                If Sales_Order IsNot Nothing Then
                    If CDec(e.FormattedValue) > CDec(dgDespatchLines.CurrentRow.Cells("Order Qty").Value) Then
                        MessageBox.Show("Despatch quantity must not be greater than the Order quantity. Change the value OR Press the ESC key to cancel!", "Value Mismatch", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        e.Cancel = True
                    End If

                Else

                    ' Both comparisons use the current row's cells, so they assume that Despatched
                    ' Quantity and Order Qty are present and numeric.
                    If CDec(e.FormattedValue) < CDec(dgDespatchLines.CurrentRow.Cells("Despatched Quantity").Value) Or
                        CDec(e.FormattedValue) > CDec(dgDespatchLines.CurrentRow.Cells("Order Qty").Value) Then


                        MessageBox.Show("Despatch quantity must not be greater than the Order quantity, or lower than the current despatch. Change the value OR Press the ESC key to cancel!", "Value Mismatch", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        e.Cancel = True
                    End If

                    ' This is a separate check, so one value can raise two messages. For example,
                    ' 110 against an order of 100 fails both this check and the one above.
                    If CDec(e.FormattedValue) > (CDec(dgDespatchLines.CurrentRow.Cells("Order Qty").Value) - CDec(dgDespatchLines.CurrentRow.Cells("Qty On Other Despatch").Value)) Then
                        MessageBox.Show("This quantity plus quantity on other despatches exceeds order. Change the value OR Press the ESC key to cancel!", "Value Overload", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        e.Cancel = True
                    End If
                End If

            End If

            If Sales_Order IsNot Nothing Then
                ' Qty To Despatch is checked only in order mode.
                If dgDespatchLines.Columns(e.ColumnIndex).Name.ToUpper = "QTY TO DESPATCH" Then
                    ' Check that entered value is numeric
                    If Not IsNumeric(e.FormattedValue) Then
                        MessageBox.Show("Value must be numeric", "Value Check", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        e.Cancel = True
                        Exit Sub
                    End If

                    If CDec(e.FormattedValue) < 0 Then
                        MessageBox.Show("Value must be positive", "Value Check", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        e.Cancel = True
                        Exit Sub
                    End If

                    ' Stays 0 when the column is missing, because TryParse leaves 0 when the text
                    ' does not parse.
                    Dim decQtyAlready As Decimal = 0
                    If dgDespatchLines.Columns("Despatched Quantity") IsNot Nothing Then
                        Decimal.TryParse(dgDespatchLines.CurrentRow.Cells("Despatched Quantity").Value.ToString, decQtyAlready)
                    End If

                    Dim decOrderQuantity As Decimal = 0
                    If dgDespatchLines.Columns("Order Qty") IsNot Nothing Then
                        Decimal.TryParse(dgDespatchLines.CurrentRow.Cells("Order Qty").Value.ToString, decOrderQuantity)
                    End If
                    ' When both columns exist, Quantity is parsed second and so replaces Order Qty
                    ' as the limit.
                    If dgDespatchLines.Columns("Quantity") IsNot Nothing Then
                        Decimal.TryParse(dgDespatchLines.CurrentRow.Cells("Quantity").Value.ToString, decOrderQuantity)
                    End If

                    ' The new value, the despatched quantity and the quantity already loaded must
                    ' not go over the order quantity. For example, with an order of 100, 40
                    ' despatched and 30 loaded, 30 is accepted and 31 (a total of 101) is refused.
                    If CDec(e.FormattedValue) + decQtyAlready + CDec(dgDespatchLines.CurrentRow.Cells("Quantity Loaded To Despatch").Value) > decOrderQuantity Then
                        MessageBox.Show("This quantity plus quantity on other despatches exceeds order. Change the value OR Press the ESC key to cancel!", "Value Overload", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        e.Cancel = True
                    End If
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message & vbNewLine & "(" & "Despatch.frmDespatch_Details.dgDespatchLines_CellEndEdit" & ")")
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try


    End Sub

    Protected Sub AddFormatColumns()

        Try

            ' Hides every generated Guid column, such as ID and OrigPalletType. The combo columns
            ' added below come after this loop, so they stay visible.
            For Each oColumn As DataGridViewColumn In dgDespatchLines.Columns
                If oColumn.ValueType Is GetType(System.Guid) Then
                    oColumn.Visible = False
                End If
            Next

            dgDespatchLines.Columns("Spacer").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            dgDespatchLines.Columns("Spacer").HeaderText = String.Empty

            ' Add pallet column
            Dim comboPalletTypeColumn As DataGridViewComboBoxColumn

            comboPalletTypeColumn = New DataGridViewComboBoxColumn
            comboPalletTypeColumn.DataSource = DalviTra.PalletType.List
            ' The "None" row with Guid.Empty lets the user clear a pallet type. It also lets a
            ' stored Guid.Empty show as None instead of raising DataError.
            Dim newRow As DataRow = CType(comboPalletTypeColumn.DataSource, DataTable).NewRow

            newRow("ID") = Guid.Empty
            newRow("Name") = "None"
            CType(comboPalletTypeColumn.DataSource, DataTable).Rows.InsertAt(newRow, 0)

            comboPalletTypeColumn.ValueMember = "ID"
            comboPalletTypeColumn.DisplayMember = "Name"
            comboPalletTypeColumn.HeaderText = "Pallet"
            comboPalletTypeColumn.Name = "Pallet"
            comboPalletTypeColumn.MinimumWidth = 100
            comboPalletTypeColumn.DataPropertyName = "OrigPalletType"

            If Sales_Order IsNot Nothing Then
                ' Insert throws when the index is beyond the column count. The Catch then reports
                ' it and none of the formatting below is applied.
                dgDespatchLines.Columns.Insert(13, comboPalletTypeColumn)
            Else
                dgDespatchLines.Columns.Insert(9, comboPalletTypeColumn)
            End If


            'Add Tray column

            Dim comboTrayTypeColumn As DataGridViewComboBoxColumn
            comboTrayTypeColumn = New DataGridViewComboBoxColumn()
            Dim oDT As DataTable = DalviTra.TrayType.List(True)
            Dim oLinesTable As DataTable = CType(dgDespatchLines.DataSource, DataView).Table

            ' Any tray type that is used on a line but missing from the TrayType.List(True) table
            ' is loaded and added. This lets the combo show every stored value instead of raising
            ' DataError for values not in its list.
            For Each oRow As DataRow In oLinesTable.Rows
                If Not oRow("OrigTrayType") Is DBNull.Value Then
                    Dim gTray As Guid = Guid.Parse(oRow("OrigTrayType").ToString())
                    Dim obj_TrayStock As DalviTra.TrayType
                    ' The Guid is quoted inside the filter, so Select matches the ID column by its
                    ' value.
                    If oDT.Select(String.Format("[ID] = '{0}'", gTray)).Length = 0 Then
                        obj_TrayStock = New TrayType(gTray)

                        Dim nNewRow As DataRow = oDT.NewRow
                        nNewRow("ID") = obj_TrayStock.ID
                        nNewRow("Name") = obj_TrayStock.Name
                        oDT.Rows.InsertAt(nNewRow, 0)

                    End If
                End If
            Next

            Dim newROWTray As DataRow = oDT.NewRow
            newROWTray("ID") = Guid.Empty
            newROWTray("Name") = "None"
            ' Inserted after any added trays, so None ends up as the first row.
            oDT.Rows.InsertAt(newROWTray, 0)

            comboTrayTypeColumn.DataSource = oDT
            comboTrayTypeColumn.ValueMember = "ID"
            comboTrayTypeColumn.DisplayMember = "Name"
            comboTrayTypeColumn.HeaderText = "Tray"
            comboTrayTypeColumn.Name = "Tray"
            comboTrayTypeColumn.MinimumWidth = 100
            comboTrayTypeColumn.DataPropertyName = "OrigTrayType"

            If Sales_Order IsNot Nothing Then
                dgDespatchLines.Columns.Insert(14, comboTrayTypeColumn)
            Else
                dgDespatchLines.Columns.Insert(10, comboTrayTypeColumn)
            End If

            'final config

            If Settings.Setting("Despatch_Qty_IsDecimal", False).ToUpper = "FALSE" Then
                For Each oColumn As DataGridViewColumn In dgDespatchLines.Columns
                    If oColumn.ValueType Is GetType(System.Decimal) Then
                        oColumn.DefaultCellStyle.Format = "n0"
                    End If
                Next
            End If


            ' In order mode, these columns are locked and tinted MistyRose, which marks them as
            ' not editable.
            If Sales_Order IsNot Nothing Then
                If dgDespatchLines.Columns("VAT") IsNot Nothing Then dgDespatchLines.Columns("VAT").Visible = False
                If dgDespatchLines.Columns("PriceExVAT") IsNot Nothing Then dgDespatchLines.Columns("PriceExVAT").Visible = False
                If dgDespatchLines.Columns("Quantity") IsNot Nothing Then
                    dgDespatchLines.Columns("Quantity").ReadOnly = True
                    dgDespatchLines.Columns("Quantity").DefaultCellStyle.BackColor = Color.MistyRose
                End If
                If dgDespatchLines.Columns("Product") IsNot Nothing Then
                    dgDespatchLines.Columns("Product").ReadOnly = True
                    dgDespatchLines.Columns("Product").DefaultCellStyle.BackColor = Color.MistyRose
                End If
                If dgDespatchLines.Columns("Order Status") IsNot Nothing Then
                    dgDespatchLines.Columns("Order Status").ReadOnly = True
                    dgDespatchLines.Columns("Order Status").DefaultCellStyle.BackColor = Color.MistyRose
                End If
                If dgDespatchLines.Columns("Quantity Loaded To Despatch") IsNot Nothing Then
                    dgDespatchLines.Columns("Quantity Loaded To Despatch").ReadOnly = True
                    dgDespatchLines.Columns("Quantity Loaded To Despatch").DefaultCellStyle.BackColor = Color.MistyRose
                End If
                If dgDespatchLines.Columns("Tray Type") IsNot Nothing Then
                    dgDespatchLines.Columns("Tray Type").Visible = False
                End If
            End If
            If Sales_Order IsNot Nothing Then
                If dgDespatchLines.Columns("Product Name") IsNot Nothing Then
                    dgDespatchLines.Columns("Product Name").ReadOnly = True
                    dgDespatchLines.Columns("Product Name").DefaultCellStyle.BackColor = Color.MistyRose
                End If
                If dgDespatchLines.Columns("Despatched Quantity") IsNot Nothing Then
                    dgDespatchLines.Columns("Despatched Quantity").ReadOnly = True
                    dgDespatchLines.Columns("Despatched Quantity").DefaultCellStyle.BackColor = Color.MistyRose
                    ' When the column exists, the resource header set further down replaces this
                    ' text.
                    dgDespatchLines.Columns("Despatched Quantity").HeaderText = "Loaded Quantity"
                End If
                If dgDespatchLines.Columns("Order Qty") IsNot Nothing Then
                    dgDespatchLines.Columns("Order Qty").ReadOnly = True
                    dgDespatchLines.Columns("Order Qty").DefaultCellStyle.BackColor = Color.MistyRose
                End If
                If dgDespatchLines.Columns("Price Ex VAT") IsNot Nothing Then
                    dgDespatchLines.Columns("Price Ex VAT").Visible = False
                End If
                If dgDespatchLines.Columns("Qty On Other Despatch") IsNot Nothing Then
                    dgDespatchLines.Columns("Qty On Other Despatch").ReadOnly = True
                    dgDespatchLines.Columns("Qty On Other Despatch").DefaultCellStyle.BackColor = Color.MistyRose
                End If
                If dgDespatchLines.Columns("Already Despatched") IsNot Nothing Then
                    dgDespatchLines.Columns("Already Despatched").ReadOnly = True
                    dgDespatchLines.Columns("Already Despatched").DefaultCellStyle.BackColor = Color.MistyRose
                End If

                ' During confirmation, quantities are fixed and only the pallet and tray choices
                ' can still be changed. These lines assume that Quantity Required, Pallet and Tray
                ' all exist.
                If booConfirmDespatch Then

                    dgDespatchLines.Columns("Quantity Required").ReadOnly = True
                    dgDespatchLines.Columns("Quantity Required").DefaultCellStyle.BackColor = Color.MistyRose


                    dgDespatchLines.Columns("Pallet").ReadOnly = False
                    dgDespatchLines.Columns("Tray").ReadOnly = False
                End If
            End If
            ' These resource headers are applied in every mode, after the order-mode changes
            ' above.
            If dgDespatchLines.Columns("Qty On Other Despatch") IsNot Nothing Then
                dgDespatchLines.Columns("Qty On Other Despatch").HeaderText = My.Resources.Strings.Column_QtyOnOtherDespatch
            End If

            If dgDespatchLines.Columns("Already Despatched") IsNot Nothing Then
                dgDespatchLines.Columns("Already Despatched").HeaderText = My.Resources.Strings.Column_AlreadyDespatched
            End If

            If dgDespatchLines.Columns("Despatched Quantity") IsNot Nothing Then
                dgDespatchLines.Columns("Despatched Quantity").HeaderText = My.Resources.Strings.Column_DespatchedQuantity
            End If

            If dgDespatchLines.Columns("Qty") IsNot Nothing Then
                dgDespatchLines.Columns("Qty").Visible = False
            End If

        Catch ex As Exception

            MessageBox.Show(ex.Message & vbNewLine & "(" & "Despatch.frmDespatch_Details.AddFormatColumns" & ")")
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Right-aligns the cells and headers of date, integer and decimal columns, so that numbers and
    ''' dates line up.
    ''' </summary>
    Sub Allignments()
        Try
            For Each oColumn As DataGridViewColumn In dgDespatchLines.Columns
                If oColumn.ValueType Is GetType(Date) Then
                    oColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    oColumn.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                ElseIf oColumn.ValueType Is GetType(Integer) Then
                    oColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    oColumn.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                ElseIf oColumn.ValueType Is GetType(Decimal) Then
                    oColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    oColumn.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                End If
            Next
        Catch ex As Exception

            MessageBox.Show(ex.Message & vbNewLine & "(" & "Despatch.frmDespatch_Details.Allignments" & ")")
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Saves first, then blocks completion for a red QA pallet, for lines not fully loaded, or for
    ''' missing positive release without an override. Only after all of that does it complete the
    ''' despatch, take pallets off stock, update the order and stock, and print.
    ''' </summary>
    Private Sub cmdConfirmDespatch_Click(sender As Object, e As EventArgs) Handles cmdConfirmDespatch.Click
        Try
            Dim PalList As New List(Of Pallet)

            ' Passing the Confirm button as the sender keeps Save from closing the form.
            cmdSave_Click(cmdConfirmDespatch, e)

            ' CBool needs the setting to read as a Boolean; any other text throws and is reported
            ' by the Catch.
            If CBool(Settings.Setting("Despatch_Auto_Create", False)) Then
                Dim salesOrder As New DalviTra.Sales_Order(Despatch.SalesOrder, False)
                salesOrder.HaulierManifest = Despatch.Manifest
                salesOrder.Save()
            End If

            ' The pallet list built here is reused below to set each pallet to OFFSTOCK.
            Dim statusRed_QA As Guid = New Status("RED", "QA_RAG").ID
            ' Check RAG status of all pallets in the despatch
            For Each drRow As DataGridViewRow In dgDespatchLines.Rows
                Dim oTmpTable As DataTable = DalviTra.Despatch_Pallet.List(CType(drRow.Cells("ID").Value, Guid))
                For Each tmpPallet As DataRow In oTmpTable.Rows
                    Dim oDespPallet As New Despatch_Pallet(CType(tmpPallet("ID"), Guid))
                    Dim oPallet As New Pallet(oDespPallet.Pallet)
                    PalList.Add(oPallet)

                    If oPallet.QAStatus = statusRed_QA Then
                        MessageBox.Show(My.Resources.Strings.Despatch_Fail_Red_RAG_Msgbox_Body, My.Resources.Strings.Despatch_Fail_Red_RAG_Msgbox_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End If
                Next

            Next

            ' if not all original pallets not loaded then SO cannot be complete
            For Each drRow As DataGridViewRow In dgDespatchLines.Rows
                ' A line whose Despatched Quantity differs from its Quantity Required blocks
                ' completion unless its sales line is cancelled. For example, 8 despatched against
                ' 10 required is refused on an open line.
                If CDec(drRow.Cells("Despatched Quantity").Value) <> CDec(drRow.Cells("Quantity Required").Value) Then
                    Dim oOrderline As New DalviTra.Sales_Order_Detail(New Guid(drRow.Cells("SalesLineID").Value.ToString))
                    If oOrderline.Status <> New DalviTra.Status("CANCELLED", "SalesOrder").ID Then
                        MessageBox.Show(My.Resources.Strings.NotAllPalletsLoaded, My.Resources.Strings.NotAllPalletsLoadedCaption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End If
                End If
            Next

            'check if user wants to use Positive Release at despatch
            If Settings.Setting("UseDespatchPositiveRelease", False).ToUpper = "TRUE" Then
                'Check if the pallets on the despatch have passed positive release
                Dim ppr As List(Of Pallet) = Despatch.CheckPalletsPassedPositiveRelease()

                ' Any pallet returned means it lacks valid positive release. Its number is listed
                ' for the user, who can ask a supervisor to override.
                If ppr Is Nothing OrElse ppr.Count > 0 Then
                    'Inform user if pallets have failed
                    Dim sPpr2 As String = System.Environment.NewLine
                    For Each p1 As Pallet In ppr
                        sPpr2 &= p1.Number.ToString & System.Environment.NewLine
                    Next

                    If MessageBox.Show(String.Format(My.Resources.Strings.PalletsMissingValidPositiveRelease, sPpr2, System.Environment.NewLine), My.Resources.Strings.PalletsMissingValidPositiveReleaseCaption, MessageBoxButtons.YesNo, MessageBoxIcon.Error) = DialogResult.Yes Then
                        Dim frmSupOverride As New frmDespatch_Supervisor_Override

                        If frmSupOverride.ShowDialog(String.Format(My.Resources.Strings.DespatchNo, Despatch.Number), My.Resources.Strings.DespatchPositiveReleaseOverride) = DialogResult.Yes Then

                            ' One override record is written, tied to the despatch line found from
                            ' the first listed pallet.
                            Dim dprol As New QA_Positive_Release_Override_Log()

                            dprol.DespatchDetailID = New Despatch_Detail(New Despatch_Pallet(ppr(0)).LineID).ID
                            dprol.EnteredBy = CurrentUser.ID
                            dprol.Notes = ""

                            dprol.Save()

                            MessageBox.Show(My.Resources.Strings.SupervisorOverrideAccepted, My.Resources.Strings.Override, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Else
                            MessageBox.Show(My.Resources.Strings.DespatchNoPositiveRelease, My.Resources.Strings.DespatchNoPositiveReleaseCaption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Exit Sub
                        End If
                    Else
                        MessageBox.Show(My.Resources.Strings.DespatchNoPositiveRelease, My.Resources.Strings.DespatchNoPositiveReleaseCaption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End If

                End If
            End If


            Cursor = Cursors.WaitCursor

            'Set the status of the despatch to complete. 
            Despatch = New DalviTra.Despatch(Despatch.ID)
            Despatch.Customer = Despatch.Customer
            Despatch.Depot = Despatch.Depot
            Despatch.SalesOrder = Despatch.SalesOrder
            Despatch.RequiredDate = Despatch.RequiredDate
            Despatch.DespatchDate = Now
            Despatch.TimeLoaded = Now()
            Despatch.DespatchedBy = CurrentUser.ID
            ' Haulier_Manifest is expected to be set, because the manifest handler always runs
            ' from Load. The vehicle and trailer come from the labels that the same handler fills.
            Despatch.Haulier = Haulier_Manifest.Supplier
            Despatch.VehicleReg = lblVehicleReg.Text
            Despatch.Trailer = lblTrailer.Text
            Despatch.LastModifiedBy = CurrentUser.ID
            Despatch.Comments = txtComments.Text

            Dim oStatus As New Status("COMPLETE", "Despatch")
            Despatch.Status = oStatus.ID
            ' This is the only place the despatch is set to COMPLETE; Save and the status combo
            ' both refuse that status.
            Despatch.Save(CurrentUser.ID, True)

            'list of pallets whose status need to change to off stock for stock check purposes
            Dim statusOffStock As New Status("OFFSTOCK", "Pallet")

            ' Only pallets that are not already OFFSTOCK are saved again.
            For Each p As Pallet In PalList
                If p.Status <> statusOffStock.ID Then
                    p.Status = statusOffStock.ID
                    p.Save(CurrentUser, False)
                End If
            Next

            ' When auto-create is on, the order is marked COMPLETE only after the despatch has
            ' been completed.
            If CBool(Settings.Setting("Despatch_Auto_Create", False)) Then
                Dim salesOrder As New DalviTra.Sales_Order(Despatch.SalesOrder, False)
                salesOrder.HaulierManifest = Despatch.Manifest
                salesOrder.Status = New DalviTra.Status("COMPLETE", "SalesOrder").ID
                salesOrder.Save()
            End If

            'Tray pallet stock
            Dim TrayPalletStockEnabled As Boolean = IIf(Settings.Setting("EnableTrayPalletStock", False).ToUpper = "TRUE", True, False)
            ' Stock is deducted here only when it is not already deducted during production.
            Dim DeduceOnDespatch As Boolean = Settings.Setting("DeductTrayPalletDuringProduction", False).ToUpper <> "TRUE"
            If TrayPalletStockEnabled Then
                If DeduceOnDespatch Then
                    ' Lines are read again from storage, so the deduction uses the quantities that
                    ' were just saved.
                    For Each DataRow1 As DataRow In DalviTra.Despatch_Detail.List(Despatch.ID).Rows
                        Dim DespatchDetail1 As New DalviTra.Despatch_Detail(New Guid(DataRow1("ID").ToString))
                        If DespatchDetail1.TrayType <> Guid.Empty Then
                            Dim tr = New TrayType(DespatchDetail1.TrayType)
                            ' CType rounds half to even. For example, 2.5 deducts 2 and 3.5
                            ' deducts 4.
                            tr.Quantity -= CType(DespatchDetail1.DespatchedQuantity, Integer)
                            tr.Save()

                            Dim tl = New Logs_TrayPalletStock()
                            tl.EnteredBy = CurrentUser.ID
                            tl.Message = My.Resources.Strings.TrayPallet_Stock_Used
                            tl.Message_Additional = String.Format(My.Resources.Strings.TrayPallet_Stock_Used_Additional, CType(DespatchDetail1.DespatchedQuantity, Integer).ToString(), Despatch.Number)
                            tl.Tray = tr.ID
                            ' The log records the tray stock level left after this deduction.
                            tl.Quantity = tr.Quantity
                            tl.Save()
                        End If

                        If DespatchDetail1.PalletType <> Guid.Empty Then
                            ' One pallet of this type is counted per Despatch_Pallet row on the
                            ' line. For example, 3 rows against a stock of 50 leave 47.
                            Dim TotalPallets As Integer = Despatch_Pallet.List(DespatchDetail1.ID).Rows.Count
                            Dim PalletT = New PalletType(DespatchDetail1.PalletType)
                            PalletT.Quantity -= TotalPallets
                            PalletT.Save()

                            Dim tl = New Logs_TrayPalletStock()
                            tl.EnteredBy = CurrentUser.ID
                            tl.Message = My.Resources.Strings.TrayPallet_Stock_Used
                            tl.Message_Additional = String.Format(My.Resources.Strings.TrayPallet_Stock_Used_Additional, TotalPallets, Despatch.Number)
                            tl.Pallet = PalletT.ID
                            tl.Quantity = PalletT.Quantity
                            tl.Save()
                        End If


                    Next
                End If
            End If

            ' The documents are printed whether or not Reprint is visible, using the Send Reports
            ' to Printer box.
            Me.cmdReprint_Click(Me, e)

            DialogResult = DialogResult.OK
            Me.Close()

        Catch ex As Exception
            MessageBox.Show(ex.Message & System.Environment.NewLine & "(" & "Despatch.frmDespatch_Details.cmdConfirmDespatch_Click" & ")")
            DalviTra.Log.Exception(CurrentUser, ex)
        Finally
            Cursor = Cursors.Arrow
        End Try


    End Sub

    Private Sub cmdExport_Click(sender As Object, e As EventArgs) Handles cmdExport.Click
        Try

            Cursor = Cursors.WaitCursor

            ' Reloaded so the export reflects the stored despatch.
            Despatch = New DalviTra.Despatch(Despatch.ID)

            ' Nothing is exported unless both the export setting and the customer-code check
            ' setting are TRUE. The haulier and product checks are each switched by their own
            ' setting.
            If Settings.Setting("Export_To_External_Accounting", False).ToUpper = "TRUE" Then
                If Settings.Setting("External_Accounting_CustomerCode_Check", False).ToUpper = "TRUE" Then
                    If Customer.ExternalAccountingCode = "" Then
                        MessageBox.Show("Your external accounting customer code Is missing.", "Despatch Aborted", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End If
                    Supplier = New DalviTra.Supplier(Despatch.Haulier)
                    If Settings.Setting("External_Accounting_HaulierCode_Check", False).ToUpper = "TRUE" Then
                        If Supplier.AccountingCode = "" Then
                            MessageBox.Show("Your external accounting haulier code Is missing.", "Despatch Aborted", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Exit Sub
                        End If
                    End If

                    ' This loops over the table rather than the view, so every line is checked
                    ' even while a search filter hides some of them.
                    For Each line As Data.DataRow In dvDespatchLines.Table.Rows
                        If Not IsDBNull(line("ID")) Then
                            Dim Despatch_Detail As New DalviTra.Despatch_Detail(CType(line("ID"), Guid))
                            Dim Product As New DalviTra.Product(Despatch_Detail.Product)

                            If Settings.Setting("External_Accounting_ProductCode_Check", False).ToUpper = "TRUE" Then
                                If Product.AccountingCode = "" Then
                                    MessageBox.Show("Your external accounting product code Is missing.", "Despatch Aborted", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                    Exit Sub
                                End If
                            End If
                        End If
                    Next

                    ' The XML file is written by the accounts export's Despatch class (008); the
                    ' full name is needed because Despatch here is this namespace or the form field.
                    Dim despatchToExport As New Global.Export_Accounts.Despatch(Despatch)
                    ' Built and saved from the freshly reloaded despatch; the success message
                    ' shows only when no exception is thrown.
                    despatchToExport.Save(Despatch)

                    MessageBox.Show("XML File Created", "File Exported", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message & vbNewLine & "(" & "Despatch.frmDespatch_Details.cmdExport_Click" & ")")
            DalviTra.Log.Exception(CurrentUser, ex)
        Finally
            Cursor = Cursors.Arrow
        End Try
    End Sub

    Private Sub cmdSaveStatus_Click(sender As Object, e As EventArgs)
        Try
            ' Writes the combo's status straight to the despatch and closes the form, without
            ' saving the lines.
            Despatch.Status = CType(cboStatus.SelectedValue, Guid)
            Despatch.Save(CurrentUser.ID, False)
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message & vbNewLine & "(" & "Despatch.frmDespatch_Details.cmdSaveStatus_Click" & ")")
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cboStatus_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboStatus.SelectedIndexChanged
        Try
            If sender Is cboStatus AndAlso booIsFormLoaded = True Then
                ' Choosing COMPLETE disables Save, and choosing any other status enables it again.
                ' Completion is reserved for Confirm.
                If New Status(CType(cboStatus.SelectedValue, Guid)).Code = "COMPLETE" Then
                    MessageBox.Show("You cannot change the status to complete.", "Unable to Change Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    cmdSave.Enabled = False
                Else
                    cmdSave.Enabled = True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message & vbNewLine & "(" & "Despatch.frmDespatch_Details.cboStatus_SelectedIndexChanged" & ")")
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub dgDespatchLines_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles dgDespatchLines.DataError
        ' Handling this event replaces the grid's default error dialog with a short message, for
        ' example when a combo value cannot be shown.
        MessageBox.Show("Invalid value entered", "Data Mismatch", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    Private Sub cmdFinalConfirm_Click(sender As Object, e As EventArgs)
        Try
            ' Only records the choice in booFinalConfirmDespatch.
            booFinalConfirmDespatch = True
        Catch ex As Exception
            MessageBox.Show(ex.Message & vbNewLine & "(" & "Despatch.frmDespatch_Details.cmdFinalConfirm_Click" & ")")
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdCancel_Click(sender As Object, e As EventArgs)
        Try
            ' Clears the same flag that the final-confirm handler sets.
            booFinalConfirmDespatch = False
        Catch ex As Exception
            MessageBox.Show(ex.Message & vbNewLine & "(" & "Despatch.frmDespatch_Details.cmdCancel_Click" & ")")
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdNewSales_Click(sender As Object, e As EventArgs) Handles cmdNewSales.Click
        Try
            Dim frmEditSales As New Sales_Orders.frmSalesOrders_Details

            Dim salesOrderID As Guid
            ' When the form was opened for a despatch without a loaded order, the order ID comes
            ' from the despatch's link.
            If Sales_Order Is Nothing Then
                salesOrderID = Despatch.SalesOrder
            Else
                salesOrderID = Sales_Order.ID
            End If
            frmEditSales.ShowDialog(salesOrderID, False, CurrentUser)
            ' Load runs again to pick up order changes. Despatch is already set by now, so no new
            ' despatch is generated.
            frmDespatch_Details_Load(Me, e)
        Catch ex As Exception
            MessageBox.Show(ex.Message & vbNewLine & "(" & "Despatch.frmDespatch_Details.cmdNewSales_Click" & ")")
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cboHaulierManifest_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboHaulierManifest.SelectedIndexChanged
        Try

            If booManifestComboLoaded Then

                ' Loads the chosen manifest and fills the haulier, vehicle and trailer labels that
                ' Confirm later reads.
                Haulier_Manifest = New DalviTra.Haulier_Manifest(CType(cboHaulierManifest.SelectedValue, Guid))
                Dim haulierSupplier As New DalviTra.Supplier(Haulier_Manifest.Supplier)
                lblHaulier.Text = haulierSupplier.Name
                lblVehicleReg.Text = Haulier_Manifest.VehicleReg
                lblTrailer.Text = Haulier_Manifest.Trailer


                ' Confirm stays disabled while the despatch is still on the default manifest, so
                ' the user has to move it to a real manifest before confirming.
                If New Guid(cboHaulierManifest.SelectedValue.ToString) = New Guid(Settings.Setting("Haulier_Manifest_Default", False)) Then
                    cmdConfirmDespatch.Enabled = False
                Else
                    cmdConfirmDespatch.Enabled = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message & vbNewLine & "(" & "Despatch.frmDespatch_Details.cboHaulierManifest_SelectedIndexChanged" & ")")
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub dgDespatchLines_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgDespatchLines.CellContentClick
        Try
            If dgDespatchLines.Columns(e.ColumnIndex).Name.ToUpper = "COLPALLETBUTTON" Then
                If dgDespatchLines.RowCount > 0 Then
                    ' Only rows whose ID is not blank open the pallets form.
                    If dgDespatchLines.Rows(e.RowIndex).Cells("ID").Value.ToString <> String.Empty Then
                        Dim oDSD As New Despatch_Detail(New Guid(dgDespatchLines.Rows(e.RowIndex).Cells("ID").Value.ToString))
                        ' The quantity is read from the stored detail, not from the grid cell, so
                        ' an unsaved edit to zero or above does not count.
                        If oDSD.QuantityRequired > 0 Then
                            Dim frmPallets As New frmDespatch_Pallets

                            ' View-only mode is passed on, so the pallets form keeps the same
                            ' read-only state.
                            frmPallets.ShowDialog(CurrentUser, oDSD, booViewModeOnly)
                            frmPallets.Dispose()
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message & vbNewLine & "(" & "Despatch.frmDespatch_Details.dgDespatchLines_CellContentClick" & ")")
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub btnPalletManifest_Click(sender As Object, e As EventArgs) Handles btnPalletManifest.Click
        Try

            Dim pm As New frmPalletManifest

            ' Opens the pallet manifest for the despatch currently held by the form.
            pm.ShowDialog(CurrentUser, Despatch)
        Catch ex As Exception
            MessageBox.Show(ex.Message & vbNewLine & "(" & "Despatch.frmDespatch_Details.dgDespatchLines_CellContentClick" & ")")
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

End Class
