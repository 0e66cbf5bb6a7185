' Dialog for adding or editing one sales order line. ShowDialog only stores the line ID, header
' ID, user, order settings, order date and customer in fields; the Load handler then builds the
' line, its despatch lines, pre-despatch lines and production order, and fills the product group,
' product, status, tray type and pallet type combos. A line with an empty ID is treated as new:
' its status is locked and it takes the given sort order. An existing line copies its values from
' the matching row of the parent form's line view, or from the line object when no row matches.
' Changing the product group reloads the product list, and changing the product resets the tray
' type, pallet type and unit price.
Imports DalviTra
Partial Public Class frmSalesOrders_Details_Entry

    Protected CurrentUser As DalviTra.User
    Protected Sales_Order As DalviTra.Sales_Order
    Protected Sales_Order_Detail As DalviTra.Sales_Order_Detail ' passed in or NEW if none
    ''' <summary>
    ''' Customer ID used both to narrow the product list and to look up the unit price.
    ''' </summary>
    Protected Customer As Guid
    Protected Depot As DalviTra.Customer_Depot
    Protected CustomerProduct As DalviTra.Customer_Product
    Protected Settings As DalviTra.Settings
    Protected Product As DalviTra.Product
    Protected Status As DalviTra.Status
    Protected TrayType As DalviTra.TrayType
    Protected PalletType As DalviTra.PalletType
    ''' <summary>
    ''' Sales order header ID; the header is reloaded from it in Load.
    ''' </summary>
    Protected HeaderID As Guid

    ''' <summary>
    ''' Becomes True only when Load runs to its end without an exception.
    ''' </summary>
    Protected booIsFormLoaded As Boolean = False
    Protected booAllowDuplicateProducts As Boolean = False

    ''' <summary>
    ''' Sort order given to a new line; existing lines keep their own.
    ''' </summary>
    Protected LastNumberSortOrder As Integer
    Protected MinOrderQty As Decimal
    ''' <summary>
    ''' When True and the line's status has code Progress, the order quantity cannot be set below
    ''' the quantity already despatched.
    ''' </summary>
    Protected AutoDespatchCreate As Boolean

    ''' <summary>
    ''' Filled in Load only for an existing line, and read there to decide whether product and group
    ''' may still change.
    ''' </summary>
    Protected lstDespatcheLines As New List(Of DalviTra.Despatch_Detail)
    Protected lstPreDespatchLines As New List(Of DalviTra.PreDespatch_Line)
    ''' <summary>
    ''' Starts as a new instance so ProducedQty can be read even when the line has no production
    ''' order; Load replaces it only with one that has a non-empty ID.
    ''' </summary>
    Protected Production As New DalviTra.Production_Order

    ''' <summary>
    ''' Date the unit price is looked up for.
    ''' </summary>
    Protected OrderDate As Date

    Public Sub New()

        InitializeComponent()
        ' Attached after InitializeComponent, which must run first so the controls exist.
        AddHandler cmdSave.Click, AddressOf cmdSave_Click
        AddHandler cboStatus.SelectedIndexChanged, AddressOf cboStatus_SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Only stores the arguments. All loading happens in the Load event raised by the base
    ''' ShowDialog, so the fields must be set before that call.
    ''' </summary>
    Overloads Function ShowDialog(ID As Guid, HeaderID As Guid, User As DalviTra.User, LastSortOrderNumber As Integer, AutoDespatchCreate_ As Boolean, MinOrderQty_ As Decimal, OrderDate_ As Date, Customer_ As Guid) As DialogResult

        Me.Sales_Order = New DalviTra.Sales_Order(ID, False)
        Me.CurrentUser = User
        Me.HeaderID = HeaderID
        Me.LastNumberSortOrder = LastSortOrderNumber
        Me.AutoDespatchCreate = AutoDespatchCreate_
        Me.MinOrderQty = MinOrderQty_
        Me.OrderDate = OrderDate_
        Me.Customer = Customer_

        Return MyBase.ShowDialog()

    End Function

    Private Sub frmSalesOrders_Details_Entry_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed

        MyBase.Dispose()

    End Sub

    Private Sub frmSalesOrders_Details_Entry_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Try

            ' get the existing (or new) Sales_Order_Detail object
            Me.Sales_Order_Detail = New Sales_Order_Detail(Me.Sales_Order.ID)
            ' When the detail is loaded above, Sales_Order still holds the object built from the
            ' ShowDialog ID. Only after that is it replaced by the header loaded from HeaderID.
            Me.Sales_Order = New Sales_Order(Me.HeaderID, False) '  get  again, otherwise member variable isn't updated

            ' A new line has an empty ID, so both the despatch and pre-despatch lists stay empty.
            If Me.Sales_Order_Detail.ID <> Guid.Empty Then

                ' Each listed row only supplies an ID; the full Despatch_Detail is then loaded
                ' from it, and the pre-despatch loop does the same.
                For Each r As DataRow In DalviTra.Despatch_Detail.List(Guid.Empty, Me.Sales_Order_Detail.ID).Rows
                    Dim oDespatchDetail As New Despatch_Detail(New Guid(r("ID").ToString))
                    Me.lstDespatcheLines.Add(oDespatchDetail)
                Next

                For Each r As DataRow In DalviTra.PreDespatch_Line.List(Me.Sales_Order_Detail.ID, Nothing, Nothing).Rows
                    Dim oPreDespatchLine As New PreDespatch_Line(New Guid(r("ID").ToString))
                    Me.lstPreDespatchLines.Add(oPreDespatchLine)
                Next

            End If

            ' The production order is kept only when its ID is non-empty; otherwise the default
            ' instance remains.
            Dim oProduction = New DalviTra.Production_Order(Me.Sales_Order_Detail)


            If oProduction IsNot Nothing Then
                If oProduction.ID <> Guid.Empty Then

                    Me.Production = oProduction
                End If
            End If

            ' get the product group from the sales_order_detail if exists
            Dim ProductGroupID As Guid = Guid.Empty
            ' An empty product, as on a new line, leaves ProductGroupID empty, so no group is
            ' preselected.
            If Me.Sales_Order_Detail.Product <> Guid.Empty Then
                Dim oProduct = New DalviTra.Product(Me.Sales_Order_Detail.Product)
                ProductGroupID = oProduct.ProductGroup
            End If

            ' Fill the Product Group combo
            Me.cboProductGroup.DataSource = DalviTra.Product_Group.ProductGroups(Nothing, False, ProductGroupID, True)
            Me.cboProductGroup.DisplayColumns = "Name"
            Me.cboProductGroup.ValueMember = "ID"
            If ProductGroupID <> Guid.Empty Then
                Me.cboProductGroup.SelectedValue = ProductGroupID
            End If
            ' Called directly so the product combo is filled for the chosen group before any
            ' product is selected below.
            cboProductGroup_SelectedIndexChanged(sender, e)

            ' Fill the Status combo
            Me.cboStatus.DataSource = DalviTra.Status.List("SalesOrder")
            Me.cboStatus.DisplayColumns = "Display"
            Me.cboStatus.ValueMember = "ID"

            Dim oTrayTypeList As DataTable

            If Me.Sales_Order_Detail Is Nothing Then
                oTrayTypeList = DalviTra.TrayType.List(True, Nothing)
            Else
                oTrayTypeList = DalviTra.TrayType.List(True, Me.Sales_Order_Detail.TrayType)
            End If

            ' A 'none' row with an empty Guid is inserted at index 0 so a line can have no tray
            ' type. The pallet list gets the same row below.
            Dim newTrayRow = oTrayTypeList.NewRow()

            newTrayRow("Name") = My.Resources.Strings.Tray_Type_None
            newTrayRow("ID") = Guid.Empty
            oTrayTypeList.Rows.InsertAt(newTrayRow, 0)

            ' Fill the Tray Type combo
            Me.cboTrayType.DataSource = oTrayTypeList
            Me.cboTrayType.DisplayColumns = "Name"
            Me.cboTrayType.ValueMember = "ID"

            ' Fill the Pallet Type combo
            Dim oPalletTypeList As DataTable = DalviTra.PalletType.List()
            Dim newPalletTypeRow = oPalletTypeList.NewRow()

            newPalletTypeRow("Name") = My.Resources.Strings.Pallet_Type_None
            newPalletTypeRow("ID") = Guid.Empty
            oPalletTypeList.Rows.InsertAt(newPalletTypeRow, 0)

            Me.cboPalletType.DataSource = oPalletTypeList
            Me.cboPalletType.DisplayColumns = "Name"
            Me.cboPalletType.ValueMember = "ID"

            ' now, if this is an existing Sales_Order_Detail populate values with it
            cboProduct_SelectedValueChanged(sender:=Me, e:=e)
            ' The product handler has just run once so that tray, pallet and price show the
            ' product's defaults before the saved values below overwrite them. With no product
            ' selected it only shows the red lights.
            If Me.Sales_Order_Detail.ID = Guid.Empty Then
                ' disable order status when first adding a new line
                Me.cboStatus.Enabled = False
                Me.lblHeader.Text = "NEW SALES ORDER LINE"
                Me.lblProduct.Visible = True
                Me.imgProduct_Left.Visible = True
                Me.imgProduct_Right.Visible = True

                Me.numSortOrder.Value = LastNumberSortOrder

            Else

                ' Retrieve Line Order Details from grid

                Dim row As DataRow = Nothing


                ' The loop below leaves row set to the last row whose ID matches this line. It
                ' stays Nothing when no row matches or the view's table is empty.
                Dim dv As DataView = frmSalesOrders_Details.dvSalesOrderLines

                If dv.Table.Rows.Count > 0 Then
                    If Me.Sales_Order_Detail.ID <> Guid.Empty Then
                        Dim r As DataRow() = dv.Table.Select($"[ID] = '{Me.Sales_Order_Detail.ID}'")
                        For Each row In r
                            ' Any Row select would probyacbly do.
                        Next

                    End If

                End If


                ' Description was hidden earlier and it was saying "coloumn 'Description' not found
                ' Still being ethier zero rows or the other better to populate from datagridview
                ' The following code work around as product name wasn't showing due to colaoms matching above.

                If row Is Nothing Then

                    Me.cboStatus.SelectedValue = Me.Sales_Order_Detail.Status

                    ' Group is set before product because changing the group reloads the product
                    ' list. Product is set before tray, pallet and price because the product
                    ' handler resets those to the product's defaults.
                    Me.cboProductGroup.SelectedValue = ProductGroupID
                    Me.cboProduct.SelectedValue = Me.Sales_Order_Detail.Product
                    Me.cboTrayType.SelectedValue = Me.Sales_Order_Detail.TrayType
                    Me.cboPalletType.SelectedValue = Me.Sales_Order_Detail.PalletType
                    Me.numPriceExVat.Value = Me.Sales_Order_Detail.PriceExVAT
                    Me.numSortOrder.Value = Me.Sales_Order_Detail.SortOrder
                    Me.numOrderQuantity.Value = Me.Sales_Order_Detail.Qty
                    lblHeader.Text = (New DalviTra.Product(Me.Sales_Order_Detail.Product)).Name

                Else


                    ' Grid values are read by column name, so the view's table must have Status,
                    ' ProductID, Price Ex VAT, Sort Order and Quantity columns. When OrigTrayType
                    ' or OrigPalletType is blank or not a Guid, the product's default stays.
                    Me.cboStatus.SelectedValue = New Guid(row("Status").ToString)

                    ' Product comes first here too, since its handler would otherwise overwrite
                    ' the tray, pallet and price set after it.
                    Me.cboProduct.SelectedValue = New Guid(row("ProductID").ToString)
                    Dim OrigTrayGuid As Guid = Guid.Empty

                    If Guid.TryParse(row("OrigTrayType").ToString, OrigTrayGuid) Then
                        If OrigTrayGuid <> Guid.Empty Then
                            Me.cboTrayType.SelectedValue = OrigTrayGuid
                        End If
                    End If

                    Dim OrigPalletGuid As Guid = Guid.Empty

                    If Guid.TryParse(row("OrigPalletType").ToString, OrigPalletGuid) Then
                        If OrigPalletGuid <> Guid.Empty Then
                            Me.cboPalletType.SelectedValue = New Guid(row("OrigPalletType").ToString)
                        End If
                    End If

                    Me.numPriceExVat.Value = Convert.ToDecimal(row("Price Ex VAT").ToString)
                    Me.numSortOrder.Value = Convert.ToInt32(row("Sort Order").ToString)
                    Me.numOrderQuantity.Value = Convert.ToDecimal(row("Quantity").ToString)

                    Dim Product As DalviTra.Product = New DalviTra.Product(New Guid(row("ProductID").ToString))
                    Me.lblHeader.Text = Product.Name

                End If


                ' can't change product or group if existing predespatches/allocations/planning
                Dim blnunAllocate As Boolean = True
                ' Any single quantity above zero locks both combos. For example, one pre-despatch
                ' line with 5 allocated disables product and group even if nothing has been
                ' despatched or produced.
                For Each line In Me.lstDespatcheLines
                    If line.DespatchedQuantity > 0 Then
                        blnunAllocate = False
                    End If
                Next
                For Each line In Me.lstPreDespatchLines
                    If line.QuantityAllocated > 0 Then
                        blnunAllocate = False
                    End If
                Next
                If Me.Production.ProducedQty > 0 Then blnunAllocate = False
                Me.cboProduct.Enabled = blnunAllocate
                Me.cboProductGroup.Enabled = blnunAllocate


                ' Stop user changing status
                Dim SalesOrderStatusList As DataTable = DalviTra.Status.List("SalesOrder")

                ' Select(...)(0) needs a status with that code in the list, and cboStatus must
                ' have a selected value. Otherwise the exception goes to the Catch below and
                ' loading stops.
                If New Guid(Me.cboStatus.SelectedValue.ToString) = New Guid(SalesOrderStatusList.Select("[Code]= 'Complete'")(0)("ID").ToString) Then Me.cboStatus.Enabled = False


                If New Guid(Me.cboStatus.SelectedValue.ToString) = New Guid(SalesOrderStatusList.Select("[Code]= 'Progress'")(0)("ID").ToString) Then Me.cboStatus.Enabled = False


                ' Example: with 40 already despatched, the quantity box rejects values under 40
                ' while the line is in progress.
                If AutoDespatchCreate = True Then

                    If New Guid(Me.cboStatus.SelectedValue.ToString) = New Guid(SalesOrderStatusList.Select("[Code]= 'Progress'")(0)("ID").ToString) Then
                        Dim oDespatchDetail As New DalviTra.Despatch_Detail(Me.Sales_Order_Detail)
                        Me.numOrderQuantity.Minimum = oDespatchDetail.DespatchedQuantity
                    End If
                End If


            End If

            ' Repeats the product check so the lights match the final selection after the values
            ' above were set.
            If Me.cboProduct.SelectedValue IsNot Nothing Then
                Me.imgProduct_Left.Image = My.Resources.GreenLight_Left
                Me.imgProduct_Right.Image = My.Resources.GreenLight_Right
            Else
                Me.imgProduct_Left.Image = My.Resources.RedLight_Left
                Me.imgProduct_Right.Image = My.Resources.RedLight_Right
            End If

            Me.booIsFormLoaded = True

        Catch ex As Exception
            ' The caption names the method so the message shows where it failed; the error is then
            ' logged against the current user.
            MessageBox.Show(ex.Message, "Sales_Orders.frmSalesOrder_Details_Entry.frmSalesOrders_Details_Entry_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(Me.CurrentUser, ex)

        End Try

    End Sub


    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click

        ' Cancel disposes the form directly, so nothing entered is written back.
        MyBase.Dispose()

    End Sub

    ''' <summary>
    ''' Also called from Load. A value that is not a Guid, as can appear while the combo is still
    ''' being bound, counts as no product and shows the red lights.
    ''' </summary>
    Private Sub cboProduct_SelectedValueChanged(sender As Object, e As EventArgs) Handles cboProduct.SelectedValueChanged

        Try

            If Me.cboProduct IsNot Nothing Then

                If Me.cboProduct.SelectedValue IsNot Nothing AndAlso Me.cboProduct.SelectedValue.GetType = GetType(Guid) Then

                    ' get and set the default tray type and pallet type from the product record
                    Dim oProduct As New DalviTra.Product(CType(Me.cboProduct.SelectedValue, Guid))
                    ' Tray and pallet are selected by the IDs of objects loaded from the product's
                    ' own tray and pallet types.
                    Dim oTrayType As New DalviTra.TrayType(oProduct.TrayType)
                    Me.cboTrayType.SelectedValue = oTrayType.ID
                    Dim oPalletType As New DalviTra.PalletType(oProduct.PalletType)
                    Me.cboPalletType.SelectedValue = oPalletType.ID

                    Me.imgProduct_Left.Image = My.Resources.GreenLight_Left
                    Me.imgProduct_Right.Image = My.Resources.GreenLight_Right

                    ' The price always replaces whatever is in the price box, so changing the
                    ' product discards a hand-entered price. The price depends on product, order
                    ' date and customer.
                    Me.numPriceExVat.Value = DalviTra.Sales_Price_Schedule.GetUnitPrice(Me.cboProduct.SelectedValue, Me.OrderDate, Me.Customer)


                Else

                    Me.imgProduct_Left.Image = My.Resources.RedLight_Left
                    Me.imgProduct_Right.Image = My.Resources.RedLight_Right

                End If

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Sales_Orders.frmSalesOrder_Details_Entry.cboProduct_SelectedValueChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(Me.CurrentUser, ex)

        End Try

    End Sub

    ''' <summary>
    ''' Also called directly from Load after the group combo is filled.
    ''' </summary>
    Private Sub cboProductGroup_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboProductGroup.SelectedIndexChanged

        Try

            ' If no group is selected, SelectedValue is Nothing and GetType throws; the Catch then
            ' shows and logs the error.
            If Me.cboProductGroup.SelectedValue.GetType = GetType(Guid) Then

                Dim ProductGroupID = Guid.Empty

                Dim result = Guid.TryParse(Me.cboProductGroup.SelectedValue.ToString(), ProductGroupID)
                If result Then

                    Dim customerproducts As DataTable = DalviTra.Customer_Product.List_Selected_Products(Me.Customer, Me.cboProductGroup.SelectedValue) ' filter the product drop down to the customer
                    ' A customer with no products set up in this group falls back to every product
                    ' the List call returns for the group.
                    If customerproducts.Rows.Count = 0 Then
                        customerproducts = DalviTra.Product.List(True, ProductGroupID, False, True, True, Nothing, False, Nothing)
                    End If
                    Me.cboProduct.DataSource = customerproducts
                    Me.cboProduct.DisplayColumns = "Name"
                    Me.cboProduct.ValueMember = "ID"


                    Me.imgProductGroup_Left.Image = My.Resources.GreenLight_Left
                    Me.imgProductGroup_Right.Image = My.Resources.GreenLight_Right

                End If


            Else

                Me.imgProductGroup_Left.Image = My.Resources.RedLight_Left
                Me.imgProductGroup_Right.Image = My.Resources.RedLight_Right

            End If

        Catch ex As Exception

            MessageBox.Show(ex.Message, "Sales_Orders.frmSalesOrder_Details_Entry.cboProductGroup_SelectedIndexChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(Me.CurrentUser, ex)
        End Try

    End Sub


    Private Sub cboProduct_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboProduct.SelectedIndexChanged

    End Sub

End Class
