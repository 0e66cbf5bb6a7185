' Shows one packaging stock batch for creating or editing, then saves it and writes a matching log
' entry. A caller opens it through the Show or ShowDialog overloads, which store the user and the
' batch before Load runs; a Nothing batch means a new receipt. Load fills the product and supplier
' lists and the fields, and locks the fields a saved batch cannot change. Validate colours the
' indicator lights and is rerun whenever the batch number or either date changes. cmdSave_Click
' validates again, saves the batch and then saves one log entry describing the new receipt, the
' edit or the invalidation.
Imports System.Data.SqlClient
Imports DalviTra
Imports DalviTra.Classes
Imports PritaRia
Imports PritaRia.Classes
Imports Reports
Imports Common_Tasks

Partial Public Class frmPackaging_Detail
    ''' <summary>
    ''' User passed in by Show or ShowDialog; it is handed to each Save and to every exception log
    ''' entry.
    ''' </summary>
    Protected CurrentUser As DalviTra.User
    ''' <summary>
    ''' Batch being edited; Nothing means a new batch, and most handlers branch on that to choose
    ''' their behaviour.
    ''' </summary>
    Protected StockItem As DalviTra.Packaging_Stock

    Public Sub New()
        InitializeComponent()
        AddHandler Load, AddressOf frmPackaging_Detail_Load
        AddHandler cmdSave.Click, AddressOf cmdSave_Click
        AddHandler ddlProduct.SelectedValueChanged, AddressOf ddlProduct_SelectedValueChanged
    End Sub

    ''' <summary>
    ''' Both fields are set before MyBase.ShowDialog, because Load fires while the form is being
    ''' shown and reads them.
    ''' </summary>
    Public Overloads Function ShowDialog(User As DalviTra.User, Optional StockItem_ As DalviTra.Packaging_Stock = Nothing) As DialogResult
        CurrentUser = User
        StockItem = StockItem_
        Return MyBase.ShowDialog()
    End Function
    Public Overloads Sub Show(User As DalviTra.User, Optional StockItem_ As DalviTra.Packaging_Stock = Nothing)
        CurrentUser = User
        StockItem = StockItem_
        MyBase.Show()
    End Sub
    ''' <summary>
    ''' Set to False in Load when the PackagingValidToDateInUse setting is off or absent; the Valid
    ''' To controls are then hidden and a new batch is saved with the picker's MaxDate as Valid To.
    ''' </summary>
    Protected Property PackagingValidToDateUsed As Boolean = True

    ''' <summary>
    ''' Hides Form.Validate and returns False only when Valid From is after Valid To. Equal dates
    ''' and an empty manufacturer batch show orange lights as warnings but still pass. Any exception
    ''' is rethrown with its message suffixed by "| ValidateIcons".
    ''' </summary>
    Protected Overloads Function Validate() As Boolean
        Dim Result As Boolean = True
        Try
            ' Runs the standard Windows Forms validation of the focused control before the lights
            ' are set.
            MyBase.Validate()

            If dtpValidFrom.Value.Date > dtpValidTo.Value.Date Then
                imgValidFrom_Left.Image = My.Resources.RedLight_Left
                imgValidFrom_Right.Image = My.Resources.RedLight_Right
                imgValidTo_Left.Image = My.Resources.RedLight_Left
                imgValidTo_Right.Image = My.Resources.RedLight_Right
                Result = False
            ElseIf dtpValidFrom.Value.Date = dtpValidTo.Value.Date Then
                imgValidFrom_Left.Image = My.Resources.OrangeLight_Left
                imgValidFrom_Right.Image = My.Resources.OrangeLight_Right
                imgValidTo_Left.Image = My.Resources.OrangeLight_Left
                imgValidTo_Right.Image = My.Resources.OrangeLight_Right
            Else
                imgValidFrom_Left.Image = My.Resources.GreenLight_Left
                imgValidFrom_Right.Image = My.Resources.GreenLight_Right
                imgValidTo_Left.Image = My.Resources.GreenLight_Left
                imgValidTo_Right.Image = My.Resources.GreenLight_Right
            End If

            If txtManufacturerBatch.Text.Trim.Length = 0 Then
                imgManufacturerBatch_Left.Image = My.Resources.OrangeLight_Left
                imgManufacturerBatch_Right.Image = My.Resources.OrangeLight_Right
            Else
                imgManufacturerBatch_Left.Image = My.Resources.GreenLight_Left
                imgManufacturerBatch_Right.Image = My.Resources.GreenLight_Right
            End If

            ' A saved batch whose product is not enabled cannot be saved again, because the Save
            ' button is turned off here.
            If StockItem IsNot Nothing AndAlso Not (New DalviTra.Product_Packaging(StockItem.Product)).Enabled Then
                cmdSave.Enabled = False
            End If

        Catch ex As Exception
            Throw New Exception($"{ex.Message} | ValidateIcons")
        End Try
        Return Result
    End Function

    ''' <summary>
    ''' A new batch (StockItem Nothing) takes product, supplier, dates, batch number, quantity and price;
    ''' a saved one shows what it holds, and only Valid, Valid To, quantity (down, or up with Increase
    ''' Quantity), price and comments can change, as Packaging_Stock.Save sends only those on update.
    ''' </summary>
    Private Sub frmPackaging_Detail_Load(sender As Object, e As EventArgs)
        Try
            ' The setting defaults to False, so when it is missing the Valid To date is treated as
            ' not in use.
            If Not CBool(DalviTra.Settings.Setting("PackagingValidToDateInUse", False)) Then PackagingValidToDateUsed = False

            ' A batch of a product no longer enabled still shows its product.
            Dim Products As DataTable = DalviTra.Product_Packaging.List(True, False, Guid.Empty)
            ' Looks for the batch's product in the first list. If it is absent, the list is loaded
            ' again with that product passed in, so the combo can still select and display it.
            If StockItem IsNot Nothing AndAlso Products.Select(String.Format("ID = '{0}'", StockItem.Product)).Length = 0 Then
                Products = DalviTra.Product_Packaging.List(False, False, StockItem.Product)
            End If
            ddlProduct.ValueMember = "ID"
            ddlProduct.DataSource = Products
            ddlProduct.DisplayColumns = "Product"

            cboSupplier.ValueMember = "ID"
            ' The batch's supplier is passed in, or Guid.Empty for a new batch.
            cboSupplier.DataSource = DalviTra.Supplier.List(True, Nothing, Nothing, If(StockItem Is Nothing, Guid.Empty, StockItem.Supplier))
            cboSupplier.DisplayColumns = "Name"

            If StockItem Is Nothing Then
                lblNumber.Text = My.Resources.Strings.New_Item
                lblCreated.Text = Now.ToString("dd/MM/yyyy HH:mm")
                chkValid.Checked = True
                ' A new batch is always saved as Valid, so the box is locked ticked.
                chkValid.Enabled = False
                chkIncreaseQuantity.Visible = False
                pnlReason.Visible = False
                btnTransactions.Enabled = False
                dtpValidFrom.Value = Now.Date
                dtpValidTo.Value = Now.Date
                ' A new receipt may be any quantity up to Integer.MaxValue; cmdSave_Click still
                ' rejects zero.
                numQuantity.Maximum = Integer.MaxValue
                numQuantity.Minimum = 0
                ' Called directly so the unit and standard price labels are filled even if no
                ' value change was raised. With quantity 0 the new batch's price starts at 0.
                ddlProduct_SelectedValueChanged(ddlProduct, EventArgs.Empty)
            Else
                ddlProduct.SelectedValue = StockItem.Product
                ddlProduct.Enabled = False
                cboSupplier.SelectedValue = StockItem.Supplier
                cboSupplier.Enabled = False
                lblNumber.Text = StockItem.Number.ToString
                lblCreated.Text = StockItem.Created.ToString("dd/MM/yyyy HH:mm")
                ' Valid is set before the dates, since unticking it moves Valid To.
                chkValid.Checked = StockItem.Valid
                dtpValidFrom.Value = StockItem.ValidFrom
                dtpValidFrom.Enabled = False
                dtpValidTo.Value = StockItem.ValidTo
                txtManufacturerBatch.Text = StockItem.ManufacturerBatchNo
                txtManufacturerBatch.ReadOnly = True
                numQuantity.Minimum = 0
                ' The ceiling is the stock quantity, so an edit can only lower it until Increase
                ' Quantity is ticked. A negative stored quantity is shown as 0; for example, -3
                ' gives both a maximum and a value of 0.
                numQuantity.Maximum = Math.Max(StockItem.Quantity, 0)
                numQuantity.Value = Math.Max(StockItem.Quantity, 0)
                numPrice.Value = StockItem.Price
                txtComments.Text = StockItem.Comments
                ' Fills the unit and standard price labels for the saved product; a saved batch's
                ' own price is left unchanged.
                ddlProduct_SelectedValueChanged(ddlProduct, EventArgs.Empty)
            End If

            If Not PackagingValidToDateUsed Then
                lblValidTo.Visible = False
                dtpValidTo.Visible = False
                imgValidTo_Left.Visible = False
                imgValidTo_Right.Visible = False
            End If

            ' Sets the initial lights, and for a saved batch whose product is disabled, turns off
            ' Save.
            Validate()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Packaging_Stock.frmPackaging_Detail.Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the chosen product's unit of measure and standard unit price; a new batch's price follows.
    ''' </summary>
    Private Sub ddlProduct_SelectedValueChanged(sender As Object, e As EventArgs)
        Try
            Dim ProductID As Guid
            ' Covers no selection or a value that is not a Guid, for example while the data source
            ' is being bound; the labels are reset and nothing is loaded.
            If ddlProduct.SelectedValue Is Nothing OrElse Not Guid.TryParse(ddlProduct.SelectedValue.ToString, ProductID) Then
                lblStandardUnitPrice.Text = (0D).ToString("0.00")
                lblUOM.Text = String.Empty
                Exit Sub
            End If

            Dim Product As New DalviTra.Product_Packaging(ProductID)
            lblStandardUnitPrice.Text = Product.UnitPriceExVat.ToString("0.00")
            ' A product with no unit of measure shows an empty unit label rather than loading
            ' Guid.Empty.
            lblUOM.Text = If(Product.UnitOfMeasure = Guid.Empty, String.Empty, New DalviTra.Unit_Of_Measure(Product.UnitOfMeasure).Name)

            If StockItem Is Nothing Then
                ' Only a new batch has its price recalculated, from the label text read back as a
                ' decimal and capped at the price box's maximum. For example, a quantity of 10 at
                ' 2.50 gives 25.00.
                numPrice.Value = Math.Min(numPrice.Maximum, numQuantity.Value * CDec(lblStandardUnitPrice.Text))
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Packaging_Stock.frmPackaging_Detail.ddlProduct_SelectedValueChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Saves the batch and logs what was done to it: a new batch, or the changes of an edit (with
    ''' the reason for them, which an edit must give). Closes with OK.
    ''' </summary>
    Private Sub cmdSave_Click(sender As Object, e As EventArgs)
        Try
            ' The Finally block restores the cursor on every path, including each Exit Sub below.
            Cursor = Cursors.WaitCursor

            ' Validate fails only when Valid From is after Valid To, so this message names that
            ' case alone.
            If Not Validate() Then
                MessageBox.Show(String.Format("{0} is after {1}.", lblValidFrom.Text, lblValidTo.Text), My.Resources.Strings.InvalidDate_Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            ' A new batch needs a quantity above zero; an edit may bring the quantity down to
            ' zero.
            If ddlProduct.SelectedValue Is Nothing OrElse cboSupplier.SelectedValue Is Nothing OrElse (StockItem Is Nothing AndAlso numQuantity.Value <= 0) Then
                MessageBox.Show("Choose the product and the supplier, and enter the quantity received.", My.Resources.Strings.Invalid_Packaging_Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            ' One log entry is built per save. Its batch, event, notes, quantity and type are
            ' filled in by whichever branch runs.
            Dim LogEntry As New DalviTra.Logs_PackagingStock With {.EnteredBy = CurrentUser.ID, .EnteredDate = Now}

            If StockItem Is Nothing Then
                Dim NewItem As New DalviTra.Packaging_Stock With {
                    .Product = New Guid(ddlProduct.SelectedValue.ToString),
                    .Supplier = New Guid(cboSupplier.SelectedValue.ToString),
                    .ValidFrom = dtpValidFrom.Value.Date,
                    .ValidTo = If(PackagingValidToDateUsed, dtpValidTo.Value.Date, dtpValidTo.MaxDate.Date),
                    .Valid = True,
                    .ManufacturerBatchNo = txtManufacturerBatch.Text.Trim,
                    .Quantity = numQuantity.Value,
                    .OriginalQuantity = numQuantity.Value,
                    .Price = numPrice.Value,
                    .Comments = txtComments.Text.Trim
                }
                ' The log entry takes NewItem.ID after this Save, so Save must come first.
                NewItem.Save(CurrentUser)

                LogEntry.BatchID = NewItem.ID
                LogEntry.Event = My.Resources.Strings.Packaging_Stock_New_Item_Log_Event
                LogEntry.Notes = String.Empty
                LogEntry.Quantity = NewItem.Quantity
                ' For a new batch the transaction value is the whole quantity received.
                LogEntry.TransactionValue = NewItem.Quantity
                LogEntry.EventType = (New DalviTra.Control_Data("Packaging_Stock_Log_Event_Type", "NEW")).ID
            Else
                ' The reason is checked only for edits, and only after the date and selection
                ' checks have passed.
                If txtReason.Text.Trim.Length = 0 Then
                    MessageBox.Show(My.Resources.Strings.Reason_NotEntered, My.Resources.Strings.Reason_Needed, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    txtReason.Focus()
                    Exit Sub
                End If

                ' The old values are kept before the fields are overwritten, so the changes and
                ' the quantity difference can be worked out afterwards.
                Dim OldQuantity As Decimal = StockItem.Quantity
                Dim OldValidTo As Date = StockItem.ValidTo
                Dim OldValid As Boolean = StockItem.Valid
                Dim Changes As New List(Of String)

                StockItem.Quantity = numQuantity.Value
                StockItem.ValidTo = dtpValidTo.Value.Date
                StockItem.Valid = chkValid.Checked
                StockItem.Price = numPrice.Value
                StockItem.Comments = txtComments.Text.Trim

                ' Only quantity, Valid and Valid To are compared. Price and comment changes are
                ' saved but do not appear in the notes.
                If StockItem.Quantity <> OldQuantity Then Changes.Add(String.Format(My.Resources.Strings.Packaging_Stock_Edited_Item_Log_Notes_Quantity, OldQuantity.ToString("0.##"), StockItem.Quantity.ToString("0.##")))
                If StockItem.Valid <> OldValid Then Changes.Add(String.Format(My.Resources.Strings.Packaging_Stock_Edited_Item_Log_Notes_Valid, OldValid, StockItem.Valid))
                If StockItem.ValidTo.Date <> OldValidTo.Date Then Changes.Add(String.Format(My.Resources.Strings.Packaging_Stock_Edited_Item_Log_Notes_ValidTo, OldValidTo.ToShortDateString, StockItem.ValidTo.ToShortDateString))

                StockItem.Save(CurrentUser)

                ' Only a change from valid to not valid counts as an invalidation; making a batch
                ' valid again is logged as an edit.
                Dim Invalidated As Boolean = OldValid AndAlso Not StockItem.Valid
                LogEntry.BatchID = StockItem.ID
                LogEntry.Event = If(Invalidated, My.Resources.Strings.Packaging_Stock_Invalidated_Item_Log_Event, My.Resources.Strings.Packaging_Stock_Edited_Item_Log_Event)
                LogEntry.Notes = If(Changes.Count = 0, My.Resources.Strings.Packaging_Stock_Edited_Item_Log_Notes_No_Changes, My.Resources.Strings.Packaging_Stock_Edited_Item_Log_Notes & String.Join(" ", Changes))
                LogEntry.Quantity = StockItem.Quantity
                ' Signed difference; for example, lowering 40 to 35 logs -5, and raising 12 to 20
                ' logs 8.
                LogEntry.TransactionValue = StockItem.Quantity - OldQuantity
                LogEntry.Reason = txtReason.Text.Trim
                LogEntry.EventType = (New DalviTra.Control_Data("Packaging_Stock_Log_Event_Type", If(Invalidated, "INVALIDATE", "EDIT"))).ID
            End If

            ' Runs only after the batch Save succeeded. If either Save throws, the error is shown
            ' and logged, and the dialog stays open.
            LogEntry.Save()

            ' Setting OK closes a modal dialog and tells the caller the batch was saved.
            DialogResult = DialogResult.OK

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Packaging_Stock.frmPackaging_Detail.cmdSave_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        Finally
            Cursor = Cursors.Arrow
        End Try
    End Sub

    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        ' Disposes the form directly, so it closes without the OK result.
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' The same handler serves the batch text box and both date pickers, so the lights follow every
    ''' edit, including the date changes made by chkValid_CheckedChanged.
    ''' </summary>
    Private Sub txtManufacturerBatch_TextChanged(sender As Object, e As EventArgs) Handles txtManufacturerBatch.TextChanged, dtpValidTo.ValueChanged, dtpValidFrom.ValueChanged
        Try
            Validate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Packaging_Stock.frmPackaging_Detail.txtManufacturerBatch_TextChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub frmPackaging_Detail_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' The button is disabled for a new batch in Load, so StockItem is set whenever the transaction
    ''' log opens.
    ''' </summary>
    Private Sub btnTransactions_Click(sender As Object, e As EventArgs) Handles btnTransactions.Click
        Try
            Cursor = Cursors.WaitCursor

            Dim TransactionLog As New frmTransactionLog
            TransactionLog.ShowDialog(CurrentUser, StockItem)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Packaging_Stock.frmPackaging_Detail.btnTransactions_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        Finally
            Cursor = Cursors.Arrow
        End Try
    End Sub

    Private Sub chkIncreaseQuantity_CheckedChanged(sender As Object, e As EventArgs) Handles chkIncreaseQuantity.CheckedChanged
        Try
            If chkIncreaseQuantity.Checked Then
                ' Maximum is set before Value, and a stock quantity below the new minimum starts at
                ' the minimum, so the value always fits the new range.
                numQuantity.Maximum = Integer.MaxValue
                ' Once increasing is allowed, the quantity must stay at least 1. For example, a
                ' stock quantity of 0 starts at 1, and 12 stays at 12.
                numQuantity.Minimum = 1
                numQuantity.Value = Math.Max(numQuantity.Minimum, StockItem.Quantity)
            ElseIf Not chkIncreaseQuantity.Checked Then
                ' Unticking restores the stock quantity as both the ceiling and the value, which
                ' discards any change made in the box.
                numQuantity.Maximum = StockItem.Quantity
                numQuantity.Value = StockItem.Quantity
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Packaging_Stock.frmPackaging_Detail.chkIncreaseQuantity_CheckedChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub numQuantity_ValueChanged(sender As Object, e As EventArgs) Handles numQuantity.ValueChanged
        Try
            ''Do not force it to change when we are still looking at what is already in stock.
            If StockItem Is Nothing Then
                ' A saved batch keeps its stored price; only a new batch's price follows quantity
                ' times the standard unit price.
                numPrice.Value = numQuantity.Value * CDec(lblStandardUnitPrice.Text)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Packaging_Stock.frmPackaging_Detail.numQuantity_ValueChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub chkValid_CheckedChanged(sender As Object, e As EventArgs) Handles chkValid.CheckedChanged
        Try
            ' Unticking locks both dates and ends the batch's validity: Valid To becomes today if
            ' Valid From is today, and otherwise yesterday. For example, a Valid From three days
            ' ago gives a Valid To of yesterday.
            If Not chkValid.Checked Then
                dtpValidFrom.Enabled = False
                dtpValidTo.Enabled = False
                If dtpValidFrom.Value.Date = Now.Date Then
                    dtpValidTo.Value = Now.Date
                Else
                    dtpValidTo.Value = Now.Date.AddDays(-1)
                End If

            Else
                ' Ticking again unlocks both dates but leaves Valid To where it was set.
                chkValid.Checked = True
                dtpValidFrom.Enabled = True
                dtpValidTo.Enabled = True
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Packaging_Stock.frmPackaging_Detail.chkValid_CheckedChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
End Class
