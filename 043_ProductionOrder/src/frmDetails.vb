' Edits one production order in a modal dialog. ShowDialog(OrderID) reads the stored order before
' the form opens. Load then fills the lookup combos, most of them with a leading row whose ID is
' Guid.Empty, and either starts a new order or copies the stored values in through LoadData. After
' that the combos drive one another through their handlers. The customer rebuilds the production
' lines and sales orders, the sales order rebuilds the product list, the product sets the group,
' tray and pallet, and the group rebuilds products and varieties. Depot date limits come from
' product date codes, and Save checks the fields, copies them into Order and saves it.
Partial Public Class frmDetails
#Region "Constants and Enumerators"

#End Region

#Region "Variables"
#End Region

#Region "Properties"
    ''' <summary>
    ''' The order being edited. ShowDialog(OrderID) sets it for an existing order. It is still
    ''' Nothing when the plain ShowDialog is used or that load throws, and Load then creates a new
    ''' one. Several handlers test for Nothing because they can fire while Load is still binding
    ''' lists, before the order exists.
    ''' </summary>
    Protected Property Order As DalviTra.Production_Order
#End Region

#Region "Constructors & Destructors"
    ''' <summary>
    ''' Save and the depot date checkbox are wired here with AddHandler rather than Handles clauses,
    ''' so their handlers run only for events raised after InitializeComponent has finished.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        AddHandler cmdSave.Click, AddressOf cmdSave_Click
        AddHandler chkDepotDate.CheckedChanged, AddressOf chkDepotDate_CheckedChanged
    End Sub

    ''' <summary>
    ''' If the order cannot be read, the error is shown and the dialog still opens. Order then keeps
    ''' its previous value, which is Nothing for a fresh form, so Load treats it as a new order. The
    ''' return value is the ordinary modal result, and it is OK only when Save succeeds.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal OrderID As Guid) As System.Windows.Forms.DialogResult
        Try
            Order = New DalviTra.Production_Order(OrderID)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Production_Order.frmDetails.ShowDialog", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return MyBase.ShowDialog()
    End Function

    ''' <summary>
    ''' The instance is disposed as soon as it closes, so it cannot be shown a second time. Callers
    ''' rely only on the DialogResult returned from ShowDialog.
    ''' </summary>
    Private Sub frmDetails_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Dispose()
    End Sub

#End Region

#Region "Methods"

    ''' <summary>
    ''' False while Load is binding and filling controls, and True once Load ends without error.
    ''' Only the status handler reads it, so its cancel prompts answer user changes and not the
    ''' values set during loading. If Load throws, the flag stays False for the life of the form.
    ''' </summary>
    Private booIsForLoaded As Boolean

    Private Sub frmDetails_Load(ByVal sender As Object, _
                            ByVal e As System.EventArgs) _
    Handles Me.Load
        Try
            booIsForLoaded = False
            ' The status list gets no blank row, so once it is bound a real status is always
            ' selected. Save relies on this when it casts the selected value straight to a Guid.
            cboStatus.DataSource = DalviTra.Status.List("ProductionOrder")
            cboStatus.DisplayColumns = "Display"
            cboStatus.ValueMember = "ID"

            Dim tblCustomers As DataTable = DalviTra.Customer.List(True)

            '' blank out customer so no defaults are applied
            Dim rowBlank As DataRow = tblCustomers.NewRow()
            ' The Guid.Empty customer row stands for stock production. Its handlers empty the
            ' sales order list and lock the depot date for it, and Save stores Guid.Empty as the
            ' order's customer.
            rowBlank.Item("ID") = Guid.Empty
            rowBlank.Item("Name") = "Product to Stock (No Customer)"
            tblCustomers.Rows.InsertAt(rowBlank, 0)

            cboCustomer.DataSource = tblCustomers
            cboCustomer.DisplayColumns = "Name"
            cboCustomer.ValueMember = "ID"

            Dim tblPalletTypes As DataTable = DalviTra.PalletType.List()
            Dim rowPalletTypeBlank As DataRow = tblPalletTypes.NewRow()
            rowPalletTypeBlank.Item("ID") = Guid.Empty
            rowPalletTypeBlank.Item("Name") = My.Resources.Strings.None
            tblPalletTypes.Rows.InsertAt(rowPalletTypeBlank, 0)

            cboPalletType.DataSource = tblPalletTypes
            cboPalletType.DisplayMember = "Name"
            cboPalletType.ValueMember = "ID"

            Dim tblTrayTypes As DataTable
            ' This test must come before a new Order is created further down. An existing order
            ' also passes its own tray type to the list call.
            If Order Is Nothing Then
                tblTrayTypes = DalviTra.TrayType.List(True)
            Else
                tblTrayTypes = DalviTra.TrayType.List(True, Order.TrayType)
            End If

            Dim rowTrayTypeBlank As DataRow = tblTrayTypes.NewRow()
            rowTrayTypeBlank.Item("ID") = Guid.Empty
            rowTrayTypeBlank.Item("Name") = My.Resources.Strings.None
            tblTrayTypes.Rows.InsertAt(rowTrayTypeBlank, 0)

            cboTrayType.DataSource = tblTrayTypes
            cboTrayType.DisplayMember = "Name"
            cboTrayType.ValueMember = "ID"


            ' Lines are first loaded with HideGrading False. The customer value handler reloads
            ' them when a customer is chosen, and keeps the selected line if it is still listed.
            LoadProductionLines(False)

            ' Stays Guid.Empty for a new order or an order without a product. Otherwise it is the
            ' group of the stored product, and it is passed to the group list call.
            Dim productGroup As Guid = Guid.Empty
            If Order IsNot Nothing AndAlso Order.Product <> Guid.Empty Then
                productGroup = New DalviTra.Product(Order.Product).ProductGroup
            End If

            Dim tblProductGroups As DataTable = DalviTra.Product_Group.ProductGroups(, False, productGroup, True)

            Dim rowProductGroupBlank As DataRow = tblProductGroups.NewRow()
            rowProductGroupBlank.Item("ID") = Guid.Empty
            rowProductGroupBlank.Item("Name") = "Unspecified"
            tblProductGroups.Rows.InsertAt(rowProductGroupBlank, 0)

            ' The members are set before DataSource, so the first SelectedValueChanged raised by
            ' binding already reads IDs. At that point the "Unspecified" Guid.Empty row is
            ' selected.
            cboProductGroup.ValueMember = "ID"
            cboProductGroup.DisplayMember = "Name"
            cboProductGroup.DataSource = tblProductGroups

            ' With the blank group selected and no sales order, this leaves the variety list
            ' unbound. Varieties appear once a group or a sales order line gives a product group.
            ReloadcboVariety()

            ' One is taken off the item count for the blank row. For example, four real lines give
            ' five items; with a licensed maximum of 3, 3 < 4, so the message shows and the line
            ' combo is unbound and disabled. LoadData checks for this unbound state before it sets
            ' the order's line.
            If PritaRia.Licensed_Modules.MaxProductionLines < cboProductionLine.Items.Count - 1 Then
                MessageBox.Show(PritaRia.Licensed_Modules.ExceededLicensedProductionLines, PritaRia.Licensed_Modules.LicenseMessage_Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
                cboProductionLine.DataSource = Nothing
                cboProductionLine.Enabled = False
            End If

            If Order Is Nothing Then
                '' Creating a new Production_Order
                lblApplicationHeader.Text = "NEW PRODUCTION ORDER"

                ' The new order is created only after the lists are bound. The handlers called
                ' below therefore see a non-Nothing Order whose ID is Guid.Empty, which several of
                ' them treat as "new".
                Order = New DalviTra.Production_Order

                lblStartedDate.Text = "New Order/Not Started"
                lblFinishedDate.Text = "New Order/Not Started"

                ' Runs the customer handler once by hand so the sales order and product lists
                ' match the customer row that binding selected. A new order's status combo is then
                ' locked on the first status in the list.
                Call cboCustomer_SelectedIndexChanged(Me, e)
                cboStatus.Enabled = False
                ' Runs the product group logic again so that the product combo ends up filled for
                ' the blank group.
                Call cboProductGroup_SelectedValueChanged(Me, New EventArgs)
            Else
                '' Editing an existing Production_Order

                If Order.SalesOrderDetail <> Nothing Then
                    ' This detaches the Handles-wired event for the rest of the dialog. Calls made
                    ' directly from the other handlers still run it.
                    RemoveHandler cboProductGroup.SelectedValueChanged, AddressOf cboProductGroup_SelectedValueChanged
                End If

                lblApplicationHeader.Text = String.Format("PRODUCTION ORDER ({0})", Order.Number)

                ' LoadData sets the customer first, and that cascades through the sales order,
                ' product and line handlers before the stored values are placed.
                LoadData()

                ' Existing orders never change product. A sales-order-based order also keeps its
                ' customer and sales order. Below, the product group is locked for every existing
                ' order.
                If Order.SalesOrderDetail = Nothing Then
                    cboProduct.Enabled = False
                Else
                    cboCustomer.Enabled = False
                    cboSalesOrder.Enabled = False
                    cboProduct.Enabled = False
                End If

                cboProductGroup.Enabled = False

                ' The group is read back from the stored product and shown as valid, whichever
                ' list cboProduct holds. With a sales order it comes from Order.Product. Without
                ' one, the combo's value is itself a product ID.
                If cboSalesOrder.SelectedValue IsNot Nothing AndAlso cboSalesOrder.SelectedValue.ToString <> Guid.Empty.ToString Then
                    Dim objProduct As DalviTra.Product = New DalviTra.Product(Order.Product)
                    cboProductGroup.SelectedValue = objProduct.ProductGroup

                    imgProductGroup_Left.Image = My.Resources.GreenLight_Left
                    imgProductGroup_Right.Image = My.Resources.GreenLight_Right
                Else
                    If cboProduct.SelectedValue IsNot Nothing Then
                        Dim objProduct As DalviTra.Product = New DalviTra.Product(New Guid(cboProduct.SelectedValue.ToString))
                        cboProductGroup.SelectedValue = objProduct.ProductGroup

                        imgProductGroup_Left.Image = My.Resources.GreenLight_Left
                        imgProductGroup_Right.Image = My.Resources.GreenLight_Right
                    End If


                End If

                'If its not complete, the variety can be ammended
                If Order.Status <> (New DalviTra.Status("COMPLETE", "ProductionOrder")).ID Then
                    ' Any status other than the one whose code is COMPLETE leaves variety
                    ' editable. Quantity, required date, line and status remain editable in both
                    ' cases.
                    cboVariety.Enabled = True
                Else
                    ' A completed order locks everything that decides what is produced and for
                    ' whom. Quantity and dates can still change.
                    cboVariety.Enabled = False
                    cboPalletType.Enabled = False
                    cboTrayType.Enabled = False
                    cboProduct.Enabled = False
                    cboCustomer.Enabled = False
                    cboSalesOrder.Enabled = False
                End If
            End If

            '
            ' Set decimal places on numRequiredQty depending on the parameter in Settings
            '
            If DalviTra.Settings.Setting("Production_Qty_IsDecimal", False).ToUpper = "TRUE" Then
                ' The setting is compared as upper-case text with "TRUE". A missing setting
                ' defaults to "False", and any other value gives whole-number quantities.
                numRequiredQty.DecimalPlaces = 2
            Else
                numRequiredQty.DecimalPlaces = 0
            End If
            lblDisplayType.Text = String.Empty
            ' For an order tied to a sales order this copies the sales order's required date into
            ' the depot date and locks it. Otherwise it re-enables the depot controls, or locks
            ' them for the stock customer.
            CheckMinMaxDatesWithSalesOrders()

            booIsForLoaded = True
        Catch ex As Exception
            ' After a failure here the form stays open, partly filled. booIsForLoaded then stays
            ' False, so the status prompts never appear.
            MessageBox.Show(ex.Message, "Production_Order.frmDetails.frmDetails_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(frmOrders.CurrentUser, ex)
        End Try
    End Sub
    ''' <summary>
    ''' HideGrading True calls the list with a second argument of False. The customer value handler
    ''' passes True for a real customer and False for the stock row.
    ''' </summary>
    Private Sub LoadProductionLines(ByVal HideGrading As Boolean)
        Try
            Dim tblProductionLines As DataTable

            If HideGrading Then
                tblProductionLines = DalviTra.Production_Line.List(True, False)
            Else
                tblProductionLines = DalviTra.Production_Line.List(True)
            End If

            Dim rowproductionlineBlank As DataRow = tblProductionLines.NewRow()
            rowproductionlineBlank.Item("ID") = Guid.Empty
            rowproductionlineBlank.Item("Name") = "No Production Line selected"
            tblProductionLines.Rows.InsertAt(rowproductionlineBlank, 0)

            cboProductionLine.DataSource = tblProductionLines
            cboProductionLine.DisplayColumns = "Number;Name"
            cboProductionLine.ValueMember = "ID"

            '' If no DB defaults have populated the line, use the first available
            If cboProductionLine.Items.Count > 1 Then
                ' Index 0 is the blank row, so index 1 is the first real line. For example, blank
                ' plus three lines gives four items, and the first line is selected. With no
                ' lines, only the blank row remains.
                cboProductionLine.SelectedIndex = 1
            End If

        Catch ex As Exception
            ' The failure is rethrown with the same message and the original as its inner
            ' exception. The calling handler's Catch then shows and logs it.
            Throw New Exception(ex.Message, ex)
        End Try
    End Sub
    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' Closing a modal form this way returns Cancel from ShowDialog, and nothing is saved.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Fills the fields from the stored order. The customer goes first, as its handlers rebuild
    ''' the sales order, line and product lists the later values are picked from; the product
    ''' group is set before the product, so Load setting it again after this changes nothing.
    ''' </summary>
    Private Sub LoadData()
        Try
            cboCustomer.SelectedValue = Order.Customer

            ' A non-empty sales order line means cboProduct will list that order's lines. Its
            ' value is then a sales order detail ID, not a product ID.
            If Order.SalesOrderDetail <> Guid.Empty Then
                ' With a sales order, cboProduct lists that order's lines, so the line is chosen.
                Dim objDetail As New DalviTra.Sales_Order_Detail(Order.SalesOrderDetail)
                ' Selecting the line's header fires the sales order handler, which binds the
                ' order's lines so that the next statement can pick one.
                cboSalesOrder.SelectedValue = objDetail.Header
                cboProduct.SelectedValue = Order.SalesOrderDetail
            Else
                cboProductGroup.SelectedValue = New DalviTra.Product(Order.Product).ProductGroup
                cboProduct.SelectedValue = Order.Product
            End If

            ' The line is set only when the combo is still bound, because the licence check in
            ' Load may have unbound it.
            If Order.ProductionLine <> Guid.Empty AndAlso cboProductionLine.DataSource IsNot Nothing Then cboProductionLine.SelectedValue = Order.ProductionLine
            cboStatus.SelectedValue = Order.Status

            ' The product handlers set the product's own tray and pallet types; the order's stored
            ' ones are put back over them.
            If Order.Variety <> Guid.Empty Then cboVariety.SelectedValue = Order.Variety
            If Order.TrayType <> Guid.Empty Then cboTrayType.SelectedValue = Order.TrayType
            If Order.PalletType <> Guid.Empty Then cboPalletType.SelectedValue = Order.PalletType

            ' The stored quantity is clipped to the control's Maximum, because NumericUpDown
            ' rejects larger values. For example, with a Maximum of 1000 a stored 1500 shows as
            ' 1000, and Save would write 1000 back.
            numRequiredQty.Value = Math.Min(Order.RequiredQty, numRequiredQty.Maximum)
            dtpRequiredDate.Value = Order.RequiredDate

            ' Date.MinValue marks a date the order has not reached yet.
            lblStartedDate.Text = If(Order.Started = Date.MinValue, "Not Started", Order.Started.ToString)
            lblFinishedDate.Text = If(Order.Finished = Date.MinValue, "Not Finished", Order.Finished.ToString)

            ' The picker value is set before the box is ticked. The checked-changed handler then
            ' works out the pallet limits from the stored depot date.
            If Order.DepotDate.HasValue Then
                dtpDepotDate.Value = Order.DepotDate.Value
                chkDepotDate.Checked = True
            End If
        Catch ex As Exception
            ' Only the message and the method name, separated by a carriage return, are carried
            ' on. The original exception is not attached.
            Throw New Exception(String.Format("{1}{0}({2})", vbCr, ex.Message, "Production_Order.frmDetails.LoadData"))
        End Try
    End Sub

    ''' <summary>
    ''' Saves the order from the fields and closes with OK. A product (or, with a sales order, a
    ''' sales order line) must be chosen, an order that has produced stock cannot be cancelled,
    ''' and an order waiting for its batch process keeps its line.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Me.Cursor = Cursors.WaitCursor

            Dim selectedProduct As Guid
            ' Rejects a missing, non-Guid or Guid.Empty selection. With a sales order this value
            ' is the sales order line ID, and it is mapped to its product further down.
            If cboProduct.SelectedValue Is Nothing OrElse Not Guid.TryParse(cboProduct.SelectedValue.ToString, selectedProduct) OrElse selectedProduct = Guid.Empty Then
                MessageBox.Show(My.Resources.Strings.InvalidProductBody, My.Resources.Strings.InvalidProductCaption, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            ' The selected status is loaded by ID so that its code can be compared
            ' case-insensitively with CANCELLED.
            Dim selectedStatus As New DalviTra.Status(CType(cboStatus.SelectedValue, Guid))
            If Order.ProducedQty > 0 AndAlso selectedStatus.Code.ToUpper = "CANCELLED" Then
                MessageBox.Show(My.Resources.Strings.ProductionOrderCannotCancelProducedQuantity, My.Resources.Strings.ProductionOrderCannotCancelProducedQuantity_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            Dim selectedLine As Guid = Guid.Empty
            ' A blank or unparsable line leaves Guid.Empty, which is saved as "no line".
            If cboProductionLine.SelectedValue IsNot Nothing Then Guid.TryParse(cboProductionLine.SelectedValue.ToString, selectedLine)

            ' This applies only to saved orders. For example, an order with a pending batch on
            ' line A cannot be saved with line B or with no line, and nothing is written.
            If Order.ID <> Guid.Empty AndAlso Order.BatchPending AndAlso selectedLine <> Order.ProductionLine Then
                MessageBox.Show(My.Resources.Strings.Batch_Pending_Body, My.Resources.Strings.Batch_Pending_Caption, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            Dim selectedSalesOrder As Guid = Guid.Empty
            If cboSalesOrder.SelectedValue IsNot Nothing Then Guid.TryParse(cboSalesOrder.SelectedValue.ToString, selectedSalesOrder)
            ' With a sales order the combo value is a line ID. It is stored as SalesOrderDetail,
            ' and Order.Product is read from that line. Without one, any earlier link to a line is
            ' cleared.
            If selectedSalesOrder <> Guid.Empty Then
                Order.SalesOrderDetail = selectedProduct
                Order.Product = New DalviTra.Sales_Order_Detail(selectedProduct).Product
            Else
                Order.SalesOrderDetail = Guid.Empty
                Order.Product = selectedProduct
            End If

            ' The stock customer row stores Guid.Empty. Empty tray, pallet and variety selections
            ' also store Guid.Empty.
            Order.Customer = CType(cboCustomer.SelectedValue, Guid)
            Order.ProductionLine = selectedLine
            Order.Status = selectedStatus.ID
            Order.Variety = If(cboVariety.SelectedValue Is Nothing, Guid.Empty, CType(cboVariety.SelectedValue, Guid))
            Order.TrayType = If(cboTrayType.SelectedValue Is Nothing, Guid.Empty, CType(cboTrayType.SelectedValue, Guid))
            Order.PalletType = If(cboPalletType.SelectedValue Is Nothing, Guid.Empty, CType(cboPalletType.SelectedValue, Guid))
            Order.RequiredQty = numRequiredQty.Value
            ' Only the date part is kept, so the picker's time of day is never saved.
            Order.RequiredDate = dtpRequiredDate.Value.Date

            ' The depot date and its limits are kept only while the box is ticked.
            If chkDepotDate.Checked Then
                Dim minimumDate, maximumDate As Date
                Order.DepotDate = dtpDepotDate.Value.Date
                ' The limits are parsed back from the label text. An empty or unparsable label
                ' stores Nothing. For example, a label that was cleared because no customer is
                ' chosen gives no minimum.
                Order.MinimumDepotDate = If(Date.TryParse(lblPalletMinimumDate.Text, minimumDate), minimumDate, CType(Nothing, Date?))
                Order.MaximumDepotDate = If(Date.TryParse(lblPalletMaximumDate.Text, maximumDate), maximumDate, CType(Nothing, Date?))
            Else
                Order.DepotDate = Nothing
                Order.MinimumDepotDate = Nothing
                Order.MaximumDepotDate = Nothing
            End If

            ' This is taken before Save, because afterwards Order.ID is used to reload the order.
            Dim isNew As Boolean = Order.ID = Guid.Empty
            Order.Save(frmOrders.CurrentUser.ID)

            ' A new order gets its number from the database; it is shown once saved.
            If isNew Then
                ' A fresh copy is read from the database to get the number assigned on save. Order
                ' itself is not reloaded.
                MessageBox.Show(String.Format(My.Resources.Strings.Order_Number_Body, New DalviTra.Production_Order(Order.ID).Number), My.Resources.Strings.Order_Number_Caption, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

            ' Setting DialogResult closes the modal dialog, and FormClosed then disposes the form.
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Production_Order.frmDetails.cmdSave_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(frmOrders.CurrentUser, ex)
        Finally
            ' Runs on validation exits, success and errors alike, so the wait cursor never stays
            ' on.
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub

    ''' <summary>
    ''' The depot date can be picked only while the box is ticked (and the box is free to change);
    ''' ticking it works out the pallet date limits, clearing it drops them.
    ''' </summary>
    Private Sub chkDepotDate_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' The picker unlocks only while the box is both ticked and enabled. When a sales order
            ' has supplied the date, the box is disabled, so ticking it leaves the picker locked.
            dtpDepotDate.Enabled = chkDepotDate.Checked AndAlso chkDepotDate.Enabled
            If chkDepotDate.Checked Then
                ' The labels are filled only when no sales order is chosen and a product and a
                ' real customer are selected. Otherwise they keep their current text.
                CheckMinMaxDatesWithoutSalesOrders()
            Else
                lblPalletMaximumDate.Text = String.Empty
                lblPalletMinimumDate.Text = String.Empty
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Production_Order.frmDetails.chkDepotDate_CheckedChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(frmOrders.CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the sales order list for the newly selected customer and then reruns the product
    ''' group logic. The depot date box is enabled for every customer except the stock row.
    ''' </summary>
    Private Sub cboCustomer_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboCustomer.SelectedIndexChanged
        Try
            Dim dt As DataTable

            Dim customerFilter As Guid? = Nothing
            If Order IsNot Nothing Then
                ' For an order from a sales order line, that line's header ID is passed as the
                ' last argument to the sales order list.
                If Order.SalesOrderDetail <> Nothing Then
                    '' Preserve the current sales order when changing customer
                    Dim objSalesOrderDetail As DalviTra.Sales_Order_Detail = New DalviTra.Sales_Order_Detail(Order.SalesOrderDetail)
                    customerFilter = objSalesOrderDetail.Header
                Else
                    customerFilter = Nothing
                End If
            End If

            ' Builds a comma-separated list of the IDs of sales order statuses coded NEW or
            ' PROGRESS. For example, two matches give "a,b," and the trailing comma is removed
            ' just after.
            Dim StatusIDs As New System.Text.StringBuilder
            For Each row As DataRow In DalviTra.Status.List("SalesOrder").Rows
                If row("Code").ToString.ToUpper = "NEW" Or row("Code").ToString.ToUpper = "PROGRESS" Then
                    StatusIDs.Append(row("ID"))
                    StatusIDs.Append(",")
                End If
            Next
            StatusIDs = StatusIDs.Remove(StatusIDs.Length - 1, 1)

            ' Clearing it first means the sales order combo stays unbound when the customer value
            ' is not yet a Guid.
            cboSalesOrder.DataSource = Nothing

            'PRODO-1392 Fix for customer which should show no Sales Orders. Display/product processes similar to PRODO-1401
            If cboCustomer.SelectedValue IsNot Nothing AndAlso cboCustomer.SelectedValue.GetType() Is GetType(Guid) Then
                ' Sales orders are listed from today's date, filtered by the status IDs, the
                ' selected customer and any header filter.
                dt = DalviTra.Sales_Order.List(DateAndTime.Now.Date, Nothing, StatusIDs.ToString, New Guid(cboCustomer.SelectedValue.ToString), customerFilter)


                ' The stock customer keeps the table's columns but none of its rows, so only the
                ' "No Sales Order" row is shown.
                If cboCustomer.SelectedValue.ToString = Guid.Empty.ToString Then
                    dt.Clear()
                End If

                ' The no-sales-order row carries Guid.Empty, which the other handlers read as
                ' "product from the catalogue, not from a sales order line".
                Dim rowProductGroupBlank As DataRow = dt.NewRow()
                rowProductGroupBlank.Item("ID") = Guid.Empty
                rowProductGroupBlank.Item("Number") = DBNull.Value
                rowProductGroupBlank.Item("RequiredDateAsString") = "No Sales Order"
                dt.Rows.InsertAt(rowProductGroupBlank, 0)

                cboSalesOrder.DataSource = dt
                cboSalesOrder.ValueMember = "ID"
                cboSalesOrder.DisplayColumns = "Number;RequiredDateAsString"

                CheckMinMaxDatesWithoutSalesOrders()

            End If

            ' The customer combo is passed as sender, so the guard against calls from cboProduct
            ' lets this run.
            cboProductGroup_SelectedValueChanged(sender, e)
            chkDepotDate.Enabled = True
            ' The stock row locks the depot date box. Its limits need a real customer.
            If cboCustomer.SelectedValue IsNot Nothing AndAlso cboCustomer.SelectedValue.GetType() Is GetType(Guid) AndAlso CType(cboCustomer.SelectedValue, Guid) = Guid.Empty Then chkDepotDate.Enabled = False


        Catch ex As Exception
            MessageBox.Show(ex.Message, "Production_Order.frmDetails.cboCustomer_SelectedIndexChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(frmOrders.CurrentUser, ex)
        End Try
    End Sub


    ''' <summary>
    ''' Switches cboProduct between the chosen sales order's lines and the catalogue products, then
    ''' reloads varieties. Nothing happens while the selection is Nothing.
    ''' </summary>
    Private Sub cboSalesOrder_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboSalesOrder.SelectedIndexChanged
        Try
            If cboSalesOrder.SelectedValue IsNot Nothing Then

                cboProduct.DataSource = Nothing

                If cboSalesOrder.SelectedValue.GetType() Is GetType(Guid) Then
                    If cboSalesOrder.SelectedValue.ToString <> Guid.Empty.ToString Then
                        ' The product combo now lists sales order lines, and its values are line
                        ' IDs. Save and the product handler rely on that.
                        cboProduct.DataSource = DalviTra.Sales_Order_Detail.List(New Guid(cboSalesOrder.SelectedValue.ToString))
                        cboProduct.DisplayColumns = "Product;Quantity;Tray Type"
                        cboProduct.ValueMember = "ID"

                        ' The group follows the chosen line's product, so the user cannot pick it.
                        cboProductGroup.Enabled = False
                        ' With a sales order selected, the group handler takes its sales order
                        ' branch. That copies the line's tray and pallet types and locks them.
                        Call cboProductGroup_SelectedValueChanged(sender, e)
                        CheckMinMaxDatesWithSalesOrders()
                    Else
                        ' A new order during Load gets the catalogue list here. A new or existing
                        ' order without a sales order line gets no list here, and the group
                        ' handler call below rebuilds it.
                        If Order Is Nothing Then
                            cboProduct.DataSource = DalviTra.Product.List(True, New Guid(cboProductGroup.SelectedValue.ToString), False, True, True, , True)
                        ElseIf Order.SalesOrderDetail <> Nothing Then
                            cboProduct.DataSource = DalviTra.Product.List(True, New Guid(cboProductGroup.SelectedValue.ToString), False, True, True, , , Order.Product)
                        End If
                        cboProduct.ValueMember = "ID"

                        ' Any exception from setting the display columns is ignored, so the
                        ' handler still goes on when no list was bound just above.
                        Try
                            cboProduct.DisplayColumns = "Code;Name"
                        Catch ex As Exception

                        End Try

                        Call cboProductGroup_SelectedValueChanged(sender, e)
                        ' Without a sales order the user picks the group again, and the depot date
                        ' limits are reset.
                        cboProductGroup.Enabled = True
                        CheckMinMaxDatesWithSalesOrders()
                    End If
                Else
                    ' A value that is not a Guid, as can happen while the list binds, only reruns
                    ' the group logic.
                    Call cboProductGroup_SelectedValueChanged(sender, e)

                End If

                ReloadcboVariety()

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Production_Order.frmDetails.cboSalesOrder_SelectedIndexChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(frmOrders.CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Wired to SelectedValueChanged despite its name. It sets the group, tray and pallet from the
    ''' chosen product or sales order line, and refreshes the depot limits.
    ''' </summary>
    Private Sub cboProduct_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboProduct.SelectedValueChanged
        Try
            If cboProduct.SelectedValue IsNot Nothing Then
                Dim dr As DataRow
                If cboProduct.SelectedValue.ToString <> Guid.Empty.ToString Then

                    ' Only for a saved order shown with a real sales order. The quantity is copied
                    ' from the selected line's Quantity column, found in the bound table by ID.
                    If Not Order Is Nothing AndAlso Order.ID <> Guid.Empty AndAlso cboSalesOrder.SelectedValue IsNot Nothing AndAlso cboSalesOrder.SelectedValue.GetType() Is GetType(Guid) Then
                        If cboSalesOrder.SelectedValue.ToString <> Guid.Empty.ToString AndAlso Not cboProduct.SelectedValue Is Nothing AndAlso cboProduct.SelectedValue.GetType() Is GetType(Guid) Then
                            dr = CType(cboProduct.DataSource, DataTable).Select(String.Format("[ID] = '{0}'", cboProduct.SelectedValue))(0)

                            numRequiredQty.Value = CDec(dr.Item("Quantity"))
                        End If
                    End If

                    If cboProduct.SelectedValue Is Nothing Then
                        imgProduct_Left.Image = My.Resources.RedLight_Left
                        imgProduct_Right.Image = My.Resources.RedLight_Right
                    Else
                        imgProduct_Left.Image = My.Resources.GreenLight_Left
                        imgProduct_Right.Image = My.Resources.GreenLight_Right
                    End If

                    Try
                        Dim x As Guid
                        If cboProduct.SelectedValue IsNot Nothing AndAlso Guid.TryParse(cboProduct.SelectedValue.ToString, x) Then
                            Dim objProduct As DalviTra.Product = New DalviTra.Product(New Guid(cboProduct.SelectedValue.ToString))
                            ' The value is first read as a product. A Nothing name is how the
                            ' handler tells that the value is a sales order line ID instead, and
                            ' the line's product is then loaded.
                            If Not objProduct.Name Is Nothing Then
                                Dim GroupId As Guid
                                Guid.TryParse(cboProductGroup.SelectedValue.ToString, GroupId)


                                ' The group is changed only when it differs. Setting it fires the
                                ' group handler, which rebuilds the product list.
                                If GroupId <> objProduct.ProductGroup Then
                                    cboProductGroup.SelectedValue = objProduct.ProductGroup
                                End If

                                ' The product's default tray and pallet types are applied.
                                ' LoadData puts the order's stored ones back over them afterwards.
                                cboTrayType.SelectedValue = objProduct.TrayType
                                cboPalletType.SelectedValue = objProduct.PalletType

                            Else
                                Dim objDetail As DalviTra.Sales_Order_Detail = New DalviTra.Sales_Order_Detail(New Guid(cboProduct.SelectedValue.ToString))
                                objProduct = New DalviTra.Product(objDetail.Product)

                                Dim GroupId As Guid
                                Guid.TryParse(cboProductGroup.SelectedValue.ToString, GroupId)
                                If GroupId <> objProduct.ProductGroup Then
                                    cboProductGroup.SelectedValue = objProduct.ProductGroup
                                End If

                                ' A sales order line dictates quantity, tray and pallet. Tray and
                                ' pallet are locked so they stay as on the line.
                                numRequiredQty.Value = objDetail.Qty
                                cboTrayType.SelectedValue = objDetail.TrayType
                                cboTrayType.Enabled = False
                                cboPalletType.SelectedValue = objDetail.PalletType
                                cboPalletType.Enabled = False
                            End If
                            ' Returns at once when a sales order is chosen, so this only refreshes
                            ' catalogue-product limits.
                            CheckMinMaxDatesWithoutSalesOrders()
                        End If
                    Catch ex As Exception
                        MessageBox.Show(ex.Message, "Production_Order.frmDetails.cboProduct_SelectedIndexChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        DalviTra.Log.Exception(frmOrders.CurrentUser, ex)
                    End Try

                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Production_Order.frmDetails.cboProduct_SelectedIndexChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(frmOrders.CurrentUser, ex)
        End Try
    End Sub

    Private Sub numRequiredQty_ValueChanged(sender As Object, e As EventArgs) Handles numRequiredQty.ValueChanged
        Try
            ' Zero shows red. Save does not check the quantity.
            If numRequiredQty.Value > 0 Then
                picRequiredQty_Left.Image = My.Resources.GreenLight_Left
                picRequiredQty_Right.Image = My.Resources.GreenLight_Right
            Else
                picRequiredQty_Left.Image = My.Resources.RedLight_Left
                picRequiredQty_Right.Image = My.Resources.RedLight_Right
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Production_Order.frmDetails.numRequiredQty_ValueChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(frmOrders.CurrentUser, ex)
        End Try
    End Sub

#End Region

#Region "Validation"

    Private Sub cboCustomer_SelectedValueChanged(sender As Object, e As EventArgs) Handles cboCustomer.SelectedValueChanged
        Try
            If cboCustomer.SelectedValue Is Nothing Then
                imgCustomer_Left.Image = My.Resources.RedLight_Left
                imgCustomer_Right.Image = My.Resources.RedLight_Right
            Else
                imgCustomer_Left.Image = My.Resources.GreenLight_Left
                imgCustomer_Right.Image = My.Resources.GreenLight_Right
            End If

            Dim selectedLine As Guid = Guid.Empty

            If cboProductionLine.SelectedValue IsNot Nothing Then selectedLine = New Guid(cboProductionLine.SelectedValue.ToString)

            ' The stock row loads lines with HideGrading False, and a real customer with True.
            If cboCustomer.SelectedValue.ToString = Guid.Empty.ToString Then
                LoadProductionLines(False)
            Else
                LoadProductionLines(True)
            End If

            ' The line chosen before the reload is put back. If it is not in the new list,
            ' SelectedValue becomes Nothing and the blank row is chosen instead. For example, a
            ' line missing from the True list is dropped when a real customer is picked, and "No
            ' Production Line selected" shows.
            cboProductionLine.SelectedValue = selectedLine

            If cboProductionLine.SelectedValue Is Nothing Then cboProductionLine.SelectedValue = Guid.Empty
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Production_Order.frmDetails.cboCustomer_SelectedValueChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(frmOrders.CurrentUser, ex)
        End Try
    End Sub

    Private Sub cboSalesOrder_SelectedValueChanged(sender As Object, e As EventArgs) Handles cboSalesOrder.SelectedValueChanged
        Try
            If cboSalesOrder.SelectedValue Is Nothing Then
                imgSalesOrder_Left.Image = My.Resources.RedLight_Left
                imgSalesOrder_Right.Image = My.Resources.RedLight_Right
            Else
                imgSalesOrder_Left.Image = My.Resources.GreenLight_Left
                imgSalesOrder_Right.Image = My.Resources.GreenLight_Right
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Production_Order.frmDetails.cboSalesOrder_SelectedValueChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(frmOrders.CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Any line that parses as a Guid, including the blank row, reruns the group logic, because
    ''' grading lines change the product list and lock the quantity.
    ''' </summary>
    Private Sub cboProductionLine_SelectedValueChanged(sender As Object, e As EventArgs) Handles cboProductionLine.SelectedValueChanged
        Try
            If cboProductionLine.SelectedValue Is Nothing Then
                imgProductionLine_Left.Image = My.Resources.RedLight_Left
                imgProductionLine_Right.Image = My.Resources.RedLight_Right
            Else
                imgProductionLine_Left.Image = My.Resources.GreenLight_Left
                imgProductionLine_Right.Image = My.Resources.GreenLight_Right
                Dim x As Guid
                If Guid.TryParse(cboProductionLine.SelectedValue.ToString, x) Then
                    cboProductGroup_SelectedValueChanged(sender, e)

                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Production_Order.frmDetails.cboProductionLine_SelectedValueChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(frmOrders.CurrentUser, ex)
        End Try
    End Sub

    Private Sub cboStatus_SelectedValueChanged(sender As Object, e As EventArgs) Handles cboStatus.SelectedValueChanged
        Try
            If cboStatus.SelectedValue Is Nothing Then
                imgStatus_Left.Image = My.Resources.RedLight_Left
                imgStatus_Right.Image = My.Resources.RedLight_Right
            Else
                imgStatus_Left.Image = My.Resources.GreenLight_Left
                imgStatus_Right.Image = My.Resources.GreenLight_Right

                ' Skipped during Load, so loading a cancelled order asks nothing.
                If booIsForLoaded Then
                    Dim currentStatus As New DalviTra.Status(CType(cboStatus.SelectedValue, Guid))

                    '' Set the status of the related sales order line to be cancelled if the produced qty is 0
                    If Order.ProducedQty = 0 And currentStatus.Code.ToString.ToUpper = "CANCELLED" AndAlso Order.SalesOrderDetail <> Guid.Empty Then
                        ' Answering Yes saves the sales order line as cancelled at once, whether
                        ' or not the order itself is saved later.
                        If MessageBox.Show(My.Resources.Strings.Production_Order_Status_Cancelled_Sales_Line_Body, My.Resources.Strings.Production_Order_Status_Cancelled_Sales_Line_Caption, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
                            Dim salesOrderDetail As New DalviTra.Sales_Order_Detail(Order.SalesOrderDetail)
                            salesOrderDetail.Status = (New DalviTra.Status("CANCELLED", "SalesOrder")).ID
                            salesOrderDetail.Save()
                        End If
                    End If

                    ' This only warns. Save refuses a cancelled status while ProducedQty is above
                    ' zero.
                    If Order.ProducedQty > 0 And currentStatus.Code.ToString.ToUpper = "CANCELLED" Then
                        MessageBox.Show(My.Resources.Strings.Production_Order_Status_Cancelled_Sales_Line_Not_Allowed_Body, My.Resources.Strings.Production_Order_Status_Cancelled_Sales_Line_Not_Allowed_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)

                    End If
                End If


            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Production_Order.frmDetails.cboStatus_SelectedValueChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(frmOrders.CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the product list from the group, line and customer when no sales order is chosen,
    ''' restores the previous product and reloads varieties. With a sales order it takes tray and
    ''' pallet from the chosen line instead. Any call whose sender is cboProduct does nothing.
    ''' </summary>
    Private Sub cboProductGroup_SelectedValueChanged(sender As Object, e As EventArgs) Handles cboProductGroup.SelectedValueChanged
        Try
            If sender IsNot cboProduct Then
                If cboProductGroup.SelectedValue IsNot Nothing AndAlso (cboSalesOrder.SelectedValue Is Nothing OrElse cboSalesOrder.SelectedValue.ToString = Guid.Empty.ToString) Then

                    ' The product to reselect after the rebuild is the saved order's product, or
                    ' for a new order the product selected now.
                    Dim StoredProduct As Nullable(Of Guid) = Nothing
                    If Not Order Is Nothing AndAlso Not Order.ID = Guid.Empty Then
                        StoredProduct = Order.Product
                    ElseIf cboProduct.SelectedValue IsNot Nothing Then
                        StoredProduct = New Guid(cboProduct.SelectedValue.ToString)
                    End If


                    Dim productGroupFilter As Guid
                    Dim IsProductGroupFilterParsed = Guid.TryParse(cboProductGroup.SelectedValue.ToString, productGroupFilter)
                    If IsProductGroupFilterParsed Then
                        '' dont display  products if no product group selected
                        If productGroupFilter <> Guid.Empty Then
                            ' This reads as (Order exists and has no sales order line) or (Order
                            ' is Nothing). Orders tied to a sales order line keep their list.
                            If Not Order Is Nothing AndAlso Order.SalesOrderDetail = Nothing OrElse Order Is Nothing Then

                                ' A grading line locks the quantity and hides its lights, and the
                                ' product list call gets True as its third argument.
                                If cboProductionLine.SelectedValue IsNot Nothing AndAlso cboProductionLine.SelectedValue.ToString <> Guid.Empty.ToString _
                                    AndAlso New DalviTra.Production_Line(New Guid(cboProductionLine.SelectedValue.ToString)).Grading Then
                                    numRequiredQty.Enabled = False
                                    cboProduct.DataSource = DalviTra.Product.List(True, productGroupFilter, True, True, True, , True)

                                    picRequiredQty_Left.Visible = False
                                    picRequiredQty_Right.Visible = False
                                Else
                                    numRequiredQty.Enabled = True
                                    ' When the customer has products picked for this group, only
                                    ' those are offered; otherwise the whole group is offered. For
                                    ' the stock row the customer value is Guid.Empty.
                                    If DalviTra.Customer_Product.List_Selected_Products(cboCustomer.SelectedValue, cboProductGroup.SelectedValue).Rows.Count > 0 Then
                                        cboProduct.DataSource = DalviTra.Customer_Product.List_Selected_Products(cboCustomer.SelectedValue, cboProductGroup.SelectedValue)
                                    Else
                                        cboProduct.DataSource = DalviTra.Product.List(True, productGroupFilter, False, True, True, , True)
                                    End If
                                    picRequiredQty_Left.Visible = True
                                    picRequiredQty_Right.Visible = True
                                End If

                                cboProduct.DisplayColumns = "Code;Name"
                                cboProduct.ValueMember = "ID"
                            End If

                            imgProductGroup_Left.Image = My.Resources.GreenLight_Left
                            imgProductGroup_Right.Image = My.Resources.GreenLight_Right
                        Else
                            ' With the blank group, the customer's products for the blank group
                            ' are used, or else the product list called with Guid.Empty. The group
                            ' lights show red.
                            If DalviTra.Customer_Product.List_Selected_Products(cboCustomer.SelectedValue, cboProductGroup.SelectedValue).Rows.Count > 0 Then
                                cboProduct.DataSource = DalviTra.Customer_Product.List_Selected_Products(cboCustomer.SelectedValue, cboProductGroup.SelectedValue)
                            Else
                                cboProduct.DataSource = DalviTra.Product.List(True, Guid.Empty, False, True, True, , True)
                            End If

                            cboProduct.ValueMember = "ID"

                            If cboProduct.DisplayColumns <> "Code;Name" Then cboProduct.DisplayColumns = "Code;Name"

                            Guid.TryParse(cboProductGroup.SelectedValue.ToString, productGroupFilter)

                            If productGroupFilter = Guid.Empty Then
                                imgProductGroup_Left.Image = My.Resources.RedLight_Left
                                imgProductGroup_Right.Image = My.Resources.RedLight_Right
                            Else
                                imgProductGroup_Left.Image = My.Resources.GreenLight_Left
                                imgProductGroup_Right.Image = My.Resources.GreenLight_Right
                            End If
                        End If
                    End If


                    ' An empty list locks the product combo, so Save cannot get a product.
                    If cboProduct.Items.Count = 0 Then
                        cboProduct.Enabled = False
                    Else

                        ' The current value is kept in x before the stored product is tried. If
                        ' the stored product is not in the new list, the combo returns to x. For
                        ' example, a stored product from another group is replaced by the previous
                        ' selection, or by none.
                        If StoredProduct IsNot Nothing Then
                            Dim x As Guid
                            If cboProduct.SelectedValue IsNot Nothing Then Guid.TryParse(cboProduct.SelectedValue.ToString, x)
                            cboProduct.SelectedValue = StoredProduct
                            If cboProduct.SelectedValue Is Nothing Then cboProduct.SelectedValue = x
                        End If

                        cboProduct.Enabled = True
                    End If

                    '
                    ' we need to set the Variety list appropriatly and also the trayType
                    '
                    ReloadcboVariety()
                Else
                    ' With a sales order chosen, the product stays editable for new orders and for
                    ' orders with quantity still to make.
                    If Order Is Nothing OrElse Order.ID = Guid.Empty OrElse Order.RemainingQty > 0 Then
                        cboProduct.Enabled = True
                    Else
                        cboProduct.Enabled = False
                    End If
                    'Below code added for variety-based order tray type functionality
                    Dim prodid As Guid
                    Dim SOid As Guid
                    ' Runs only when both the product and the sales order are real IDs. The
                    ' product value is then a sales order line whose tray and pallet types are
                    ' applied and locked.
                    If cboProduct.SelectedValue IsNot Nothing AndAlso Guid.TryParse(cboProduct.SelectedValue.ToString, prodid) AndAlso prodid <> Guid.Empty AndAlso Not cboSalesOrder.SelectedValue Is Nothing AndAlso Guid.TryParse(cboSalesOrder.SelectedValue.ToString, SOid) AndAlso SOid <> Guid.Empty Then
                        ReloadcboVariety()
                        Dim objDetail As DalviTra.Sales_Order_Detail = New DalviTra.Sales_Order_Detail(prodid)
                        cboTrayType.SelectedValue = objDetail.TrayType
                        cboTrayType.Enabled = False
                        cboPalletType.SelectedValue = objDetail.PalletType
                        cboPalletType.Enabled = False
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Production_Order.frmDetails.cboProductGroup_SelectedValueChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(frmOrders.CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Fills varieties from the selected group when there is no sales order. With a sales order,
    ''' the group comes from the chosen line's product. When neither gives a group, the list is left
    ''' as it was.
    ''' </summary>
    Private Sub ReloadcboVariety()
        Dim productGroup, salesOrderguid As Guid
        Try
            If cboSalesOrder.SelectedValue IsNot Nothing Then Guid.TryParse(cboSalesOrder.SelectedValue.ToString, salesOrderguid) 'So we can clear the filter
            If cboSalesOrder.SelectedValue Is Nothing OrElse salesOrderguid = Guid.Empty Then
                ' A blank or unparsable group leaves the current variety list in place.
                If Guid.TryParse(cboProductGroup.SelectedValue.ToString, productGroup) AndAlso productGroup <> Guid.Empty Then
                    Dim MyVarieties As DataTable = DalviTra.Variety.List(True, productGroup)

                    Dim drVariety As DataRow = MyVarieties.NewRow
                    drVariety("Name") = "None"
                    drVariety("ID") = Guid.Empty
                    MyVarieties.Rows.InsertAt(drVariety, 0)

                    cboVariety.DisplayMember = "Name"
                    cboVariety.ValueMember = "ID"
                    cboVariety.DataSource = MyVarieties
                End If
            Else
                Dim salesOrderLineId As Guid
                ' Needs a real line ID in cboProduct, so choosing a sales order with no line
                ' selected leaves varieties unchanged.
                If Not cboProduct.SelectedValue Is Nothing AndAlso Guid.TryParse(cboProduct.SelectedValue.ToString, salesOrderLineId) AndAlso salesOrderLineId <> Guid.Empty Then
                    Dim SOLine As DalviTra.Sales_Order_Detail = New DalviTra.Sales_Order_Detail(salesOrderLineId)
                    Dim productGroupProduct As DalviTra.Product = New DalviTra.Product(SOLine.Product)
                    Dim MyVarieties As DataTable = DalviTra.Variety.List(True, productGroupProduct.ProductGroup)

                    Dim drVariety As DataRow = MyVarieties.NewRow
                    drVariety("Name") = "None"
                    drVariety("ID") = Guid.Empty
                    MyVarieties.Rows.InsertAt(drVariety, 0)

                    cboVariety.DisplayMember = "Name"
                    cboVariety.ValueMember = "ID"
                    cboVariety.DataSource = MyVarieties
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Production_Order.frmDetails.ReloadcboVariety", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Call DalviTra.Log.Exception(frmOrders.CurrentUser, ex)
        End Try

    End Sub

#Region "Depot Date Minimum and Maximum Dates"
    ''' <summary>
    ''' With a sales order, the depot date is taken from the order and locked, and the pallet limits
    ''' are worked out from it. Without one, the depot controls are freed and the limits are
    ''' recomputed through the checkbox handler. A Nothing selection casts to Guid.Empty, so it
    ''' counts as no sales order.
    ''' </summary>
    Protected Sub CheckMinMaxDatesWithSalesOrders()
        Try
            If CType(cboSalesOrder.SelectedValue, Guid) <> Guid.Empty Then
                Dim SOLine As DalviTra.Sales_Order_Detail = New DalviTra.Sales_Order_Detail(CType(cboProduct.SelectedValue, Guid))
                Dim SOHead As DalviTra.Sales_Order = New DalviTra.Sales_Order(CType(cboSalesOrder.SelectedValue, Guid), False)
                ' GetProductDates receives the picker's value as it was before the required date
                ' is copied in below.
                Dim productMinMax As DalviTra.Product_Date_Code.MinMaxDates = DalviTra.Product_Date_Code.GetProductDates(SOLine.Product, dtpDepotDate.Value, SOHead.Customer)

                'Use the required date from the sales order itself
                dtpDepotDate.Value = SOHead.RequiredDate
                chkDepotDate.Enabled = False
                dtpDepotDate.Enabled = False
                ' Ticking raises the checkbox handler. Because the box is now disabled, the picker
                ' stays locked, and the limits are computed only here.
                chkDepotDate.Checked = True

                ' Both limits are offsets from the depot date. For example, a required date of the
                ' 10th with MinDays 3 and MaxDays 7 gives a minimum of the 13th and a maximum of
                ' the 17th.
                lblPalletMaximumDate.Text = (dtpDepotDate.Value.AddDays(productMinMax.MaxDays)).ToShortDateString
                lblPalletMinimumDate.Text = (dtpDepotDate.Value.AddDays(productMinMax.MinDays)).ToShortDateString
                Call GetTHeMinMaxDisplayLabel()

            Else
                chkDepotDate.Enabled = True
                dtpDepotDate.Enabled = True
                '' due to no sales orders, clear the text for min and max dates      
                lblPalletMaximumDate.Text = String.Empty
                lblPalletMinimumDate.Text = String.Empty
                ' Called directly so that the picker lock and the limits follow the box's current
                ' state.
                chkDepotDate_CheckedChanged(Me, Nothing)
            End If

            Dim strType As String = GetCustomerDateCodeLabel()
            lblDisplayType.Text = String.Format(My.Resources.Strings.DisplayType, strType)


            ' The stock customer always ends with the depot date unticked and locked. Unticking
            ' fires the checkbox handler, which clears the limit labels.
            If CType(cboCustomer.SelectedValue, Guid) = Guid.Empty Then
                chkDepotDate.Enabled = False
                dtpDepotDate.Enabled = False
                chkDepotDate.Checked = False
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Production_Order.frmDetails.CheckMinMaxDates", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Call DalviTra.Log.Exception(frmOrders.CurrentUser, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Fills the limit labels only when no sales order is chosen, a product and a real customer are
    ''' selected, and the box is ticked. Otherwise the labels are left as they are.
    ''' </summary>
    Protected Sub CheckMinMaxDatesWithoutSalesOrders()

        Try
            If CType(cboSalesOrder.SelectedValue, Guid) = Guid.Empty Then
                If CType(cboProduct.SelectedValue, Guid) <> Guid.Empty Then
                    If CType(cboCustomer.SelectedValue, Guid) <> Guid.Empty AndAlso chkDepotDate.Checked Then
                        Dim productMinMax As DalviTra.Product_Date_Code.MinMaxDates
                        ' The limits are relative to the picker's current date. A later date
                        ' change reruns this through the picker's handler.
                        productMinMax = DalviTra.Product_Date_Code.GetProductDates(CType(cboProduct.SelectedValue, Guid), dtpDepotDate.Value, CType(cboCustomer.SelectedValue, Guid))
                        lblPalletMaximumDate.Text = (dtpDepotDate.Value.AddDays(productMinMax.MaxDays)).ToShortDateString
                        lblPalletMinimumDate.Text = (dtpDepotDate.Value.AddDays(productMinMax.MinDays)).ToShortDateString
                        Call GetTHeMinMaxDisplayLabel()
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Production_Order.frmDetails.CheckMinMaxDatesWithoutSalesOrders", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Call DalviTra.Log.Exception(frmOrders.CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Only refreshes the date code label. The limit labels are set by the two callers.
    ''' </summary>
    Protected Sub GetTHeMinMaxDisplayLabel()
        Try
            Dim strType As String = GetCustomerDateCodeLabel()
            lblDisplayType.Text = String.Format(My.Resources.Strings.DisplayType, strType)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Production_Order.frmDetails.GetTHeMinMaxDisplayLabel", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Call DalviTra.Log.Exception(frmOrders.CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' When several flags are set, Display Until wins, then Best Before, then Julian. The stock
    ''' customer, or a customer with none set, gives an empty label.
    ''' </summary>
    Private Function GetCustomerDateCodeLabel() As String
        Dim strType As String = ""
        Try
            If CType(cboCustomer.SelectedValue, Guid) <> Guid.Empty Then
                Dim selectedCustomer As New DalviTra.Customer(CType(cboCustomer.SelectedValue, Guid))

                If selectedCustomer.UseDisplayUntil Then
                    strType = "Display Until"
                ElseIf selectedCustomer.UseBestBefore Then
                    strType = "Best Before"
                ElseIf selectedCustomer.UseJulian Then
                    strType = "Julian"
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Production_Order.frmDetails.GetCustomerDateCodeLabel", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Call DalviTra.Log.Exception(frmOrders.CurrentUser, ex)
        End Try

        Return strType
    End Function

    Private Sub dtpDepotDate_ValueChanged(sender As Object, e As EventArgs) Handles dtpDepotDate.ValueChanged
        Try
            ' Without a sales order, the limits follow each change of the depot date. With one,
            ' they stay tied to the sales order's required date.
            If CType(cboSalesOrder.SelectedValue, Guid) = Guid.Empty Then Call CheckMinMaxDatesWithoutSalesOrders()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Production_Order.frmDetails.dtpDepotDate_ValueChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Call DalviTra.Log.Exception(frmOrders.CurrentUser, ex)
        End Try
    End Sub
#End Region
#End Region


End Class
