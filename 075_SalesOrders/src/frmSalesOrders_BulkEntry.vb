' Bulk entry dialog for one sales order, where each product linked to the chosen customer is a
' grid row. The caller passes the user and the order through ShowDialog, and Load then fills the
' lookup combos. Choosing a customer builds dvProducts, a view over that customer's products with
' extra editable columns for quantity, price, sort order, VAT, tray and pallet. For an existing
' order the header is copied in, the customer-dependent controls are locked, and stored detail
' lines are matched to product rows by product ID. Saving writes the header first, then walks
' every row of the underlying table to create, update or delete detail lines.
Option Explicit On
Option Strict On
Public Class frmSalesOrders_BulkEntry
    ''' <summary>
    ''' Set by ShowDialog and used for error logging and for ModifiedBy on the header and on each
    ''' line.
    ''' </summary>
    Private CurrentUser as DalviTra.User
    ''' <summary>
    ''' Supplied by the caller through ShowDialog before Load runs, then changed in place and saved
    ''' by btnSave_Click; Load reads it straight away, so the form must be opened through that
    ''' overload.
    ''' </summary>
    Protected Sales_Order As DalviTra.Sales_Order
    ''' <summary>
    ''' The order's current status object; StopEdits compares its ID with the 'Complete' status.
    ''' </summary>
    Protected Status As DalviTra.Status
    ''' <summary>
    ''' Replaced with a new view over a fresh table each time the customer changes, so quantities
    ''' typed for the previous customer are dropped; btnSave_Click reads its Table, so rows hidden
    ''' by a filter are still saved.
    ''' </summary>
    Protected dvProducts As DataView

    Public Sub New()
        InitializeComponent()
        ' Save is wired here with AddHandler rather than a Handles clause, so it is attached once
        ' per instance.
        AddHandler btnSave.Click, AddressOf btnSave_Click
    End Sub

#Region "Load"

    Private Sub frmSalesOrders_BulkEntry_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            '------------------------------------------------------------
            'Populate the combo box of haulier manifests based on the manifest already set for this Sales Order
            '------------------------------------------------------------
            Dim HaulierManifests As DataTable = DalviTra.Haulier_Manifest.List(False, Sales_Order.HaulierManifest, Nothing, Nothing, Nothing, Nothing, Nothing)
            ' An extra text column lets the manifest combo show the despatch date in long date
            ' form instead of the raw date value.
            HaulierManifests.Columns.Add("DespatchDateString", GetType(String))
            For Each HaulierManifest As DataRow In HaulierManifests.Rows
                HaulierManifest("DespatchDateString") = CDate(HaulierManifest("Despatch Date")).ToLongDateString
            Next
            'Remove the ID column from being shown on screen
            Me.cboHaulierManifest.DisplayColumns = String.Empty
            cboHaulierManifest.DataSource = HaulierManifests
            cboHaulierManifest.ValueMember = "ID"

            cboHaulierManifest.DisplaySeperator = "|"
            cboHaulierManifest.DisplayColumns = "Manifest Number;Haulier;Vehicle Reg;Trailer;DespatchDateString;Comments"

            '------------------------------------------------------------
            'populate the combo box of marketing organisations and make the value member the marketing organisation selected in the sales order
            '------------------------------------------------------------
            Me.cboMarketingOrganisation.DataSource = DalviTra.Marketing_Org.List
            ' A "NONE" row with Guid.Empty is put at position 0 so no marketing organisation can
            ' be chosen; on save that value is written back as Guid.Empty.
            Dim row As DataRow = CType(cboMarketingOrganisation.DataSource, DataTable).NewRow()
            row("ID") = Guid.Empty
            row("Name") = "NONE"
            CType(Me.cboMarketingOrganisation.DataSource, DataTable).Rows.InsertAt(row, 0)

            cboMarketingOrganisation.DisplayColumns = "Name"
            cboMarketingOrganisation.ValueMember = "ID"
            Me.cboMarketingOrganisation.SelectedValue = DalviTra.Settings.Setting("Marketing_Organisation", False)
            '------------------------------------------------------------
            'populate the combo box of customers
            '------------------------------------------------------------
            Me.cboCustomer.DataSource = DalviTra.Customer.List(True, Nothing)
            Me.cboCustomer.ValueMember = "ID"
            Me.cboCustomer.DisplayColumns = "Name"

            '---------------------
            'Product Groups
            Dim dtGrp As DataTable = DalviTra.Product_Group.ProductGroups(Nothing, False, Nothing, True)
            ' The "ALL" row carries Guid.Empty, which cboProductGroups_SelectedIndexChanged reads
            ' as "no group filter".
            Dim rowGrp As DataRow = dtGrp.NewRow()
            rowGrp("ID") = Guid.Empty
            rowGrp("Name") = "ALL"
            dtGrp.Rows.InsertAt(rowGrp, 0)


            Me.cboProductGroups.DataSource = dtGrp
            Me.cboProductGroups.DisplayMember = "Name"
            Me.cboProductGroups.ValueMember = "ID"

            ' Called directly to build the depot list, dvProducts and the grid for the customer
            ' selected initially; dvProducts must exist before LoadExistingOrderLines or the group
            ' filter touch it.
            cboCustomer_SelectedIndexChanged(Me, e)

            ' Both handlers are attached only after the combos are bound, so binding does not fire
            ' them early; setting the customer in LoadExistingOrderHeader happens after this, so
            ' any selection change it raises rebuilds the products for the order's own customer.
            AddHandler cboCustomer.SelectedIndexChanged, AddressOf cboCustomer_SelectedIndexChanged

            AddHandler cboProductGroups.SelectedIndexChanged, AddressOf cboProductGroups_SelectedIndexChanged

            '------------------------------------------------------------
            'New Sales order or Existing sales order
            '------------------------------------------------------------
            If Sales_Order.ID = Guid.Empty Then
                'new sales order
                Status = New DalviTra.Status("NEW", "SalesOrder")
                ' A new order only gets the NEW status here; the grid was already bound by the
                ' customer call above, so no line loading is needed.
                Sales_Order.Status = Status.ID()
                lblOrderStatus.Text = Status.Display()
            Else
                'existing order header
                LoadExistingOrderHeader()
                'order Lines
                Me.dgProducts.DataSource = Nothing
                Me.dgProducts.Columns.Clear()
                LoadExistingOrderLines()
                Me.dgProducts.DataSource = Me.dvProducts
                AddFormatColumns()
            End If

            '------------------------------------------------------------
            'Add the elements we need for stock code scanning and validation
            '------------------------------------------------------------

            AddHandler Me.dgProducts.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp

        Catch ex As Exception
            Interfaces.ErrorMessageBox.Show(ex, "Sales_Orders.frmSalesOrders_BulkEntry_Load", My.Resources.Strings.ErrorTitle)
             DalviTra.Log.Exception(CurrentUser, ex)
        End Try

    End Sub

    Private Sub LoadExistingOrderHeader()
        Try
            ' Status is rebuilt from the order's stored status ID so that StopEdits can compare
            ' it.
            Status = New DalviTra.Status(Me.Sales_Order.Status())
            lblOrderStatus.Text = Status.Display()
            Me.txtCustomerRef.Text = Sales_Order.CustomerRef()
            Me.dtpOrderDate.Value = Sales_Order.OrderDate
            Me.dtpRequiredDate.Value = Sales_Order.RequiredDate
            Me.cboCustomer.SelectedValue = Sales_Order.Customer()
            Me.cboDepot.SelectedValue = Sales_Order.Depot()
            Me.cboMarketingOrganisation.SelectedValue = Sales_Order.MarketingOrg()
            Me.cboHaulierManifest.SelectedValue = Sales_Order.HaulierManifest
            'We don't want to be changing Customers at this point, so disable the controls
            Me.cboCustomer.Enabled = False
            Me.cboDepot.Enabled = False
            Me.cboMarketingOrganisation.Enabled = False
            txtComments.Text = Sales_Order.Comments
            'Depending on the order status we will need to disable further edits to the lines
            StopEdits()
        Catch ex As Exception
            Interfaces.ErrorMessageBox.Show(ex, "Sales_Orders.LoadExistingOrderHeader", My.Resources.Strings.ErrorTitle)
             DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

#End Region

    Private Sub cmdSearch_Click(sender As Object, e As EventArgs) Handles cmdSearch.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            If Me.dgProducts.DataSource IsNot Nothing Then
                Dim dv As DataView = CType(Me.dgProducts.DataSource, DataView)
                ' Setting RowFilter replaces whatever filter is on the view, so a search drops the
                ' product group filter, and a later group change drops the search.
                dv.RowFilter = DalviTra.WELTERA_Functions.Search(dv, txtSearch.Text)
            End If
            Me.txtSearch.Focus()

        Catch ex As Exception
            Interfaces.ErrorMessageBox.Show(ex, "Sales_Orders.cmdSearch_Click", My.Resources.Strings.ErrorTitle)
             DalviTra.Log.Exception(CurrentUser, ex)
        Finally
            Me.Cursor = System.Windows.Forms.Cursors.Arrow
        End Try
    End Sub

#Region "Lines"

    Private Sub LoadExistingOrderLines()
        Try
            'load up the order detail lines
            Dim dvBefore As DataTable = DalviTra.Sales_Order_Detail.List(Sales_Order.ID)

            ' Each product row is matched to detail lines by product ID. If two lines share a
            ' product, the later one's values are the ones kept, and a detail line whose product
            ' is not linked to the customer has no row here at all.
            For Each dr As DataRow In dvProducts.Table.Rows()
                Dim rows() As DataRow
                rows = dvBefore.Select(String.Format("[ProductID] = '{0}'", dr("Product")))
                For Each row As DataRow In rows
                    ' Copying DetailLineID marks the row as an existing line: AddFormatColumns
                    ' then keeps its Sort Order, and btnSave_Click updates or deletes that line
                    ' instead of creating one.
                    dr("Quantity") = row("Qty")
                    dr("Unit Price") = row("Price Ex VAT")
                    dr("Sort Order") = row("Sort Order")
                    dr("DetailLineID") = row("ID")
                    ' Tray and pallet types only overwrite the product defaults set in
                    ' cboCustomer_SelectedIndexChanged when the stored line has a value.
                    If Not IsDBNull(row("OrigTrayType")) Then
                        dr("Tray Type") = row("OrigTrayType")
                    End If
                    If Not IsDBNull(row("OrigPalletType")) Then
                        dr("Pallet Type") = row("OrigPalletType")
                    End If
                    If Me.dgProducts.Columns.Contains("cboVatRate") Then
                        Me.dgProducts.Columns("cboVatRate").Visible = False
                    End If
                Next
            Next
        Catch ex As Exception
            Interfaces.ErrorMessageBox.Show(ex, "Sales_Orders.LoadExistingOrderLines", My.Resources.Strings.ErrorTitle)
             DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

#End Region

    '------------------------------------------------------------
    'When the product group changes, change the products that appear
    '------------------------------------------------------------

    Private Sub cboProductGroups_SelectedIndexChanged(sender As Object, e As EventArgs)
        Try
            ' The selected value is compared as a string with Guid.Empty's string, so only the
            ' "ALL" row clears the filter; any other group filters the view by its ID.
            Dim pgID As String = cboProductGroups.SelectedValue.ToString
            Dim empty As Guid = Guid.Empty

            If pgID = empty.ToString Then
                dvProducts.RowFilter = String.Empty
            Else
                dvProducts.RowFilter = String.Format("[Product Group] = '{0}'", cboProductGroups.SelectedValue())
            End If
        Catch ex As Exception
            Interfaces.ErrorMessageBox.Show(ex, "Sales_Orders.cboProductGroups_SelectedIndexChanged", My.Resources.Strings.ErrorTitle)
             DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub frmSalesOrders_BulkEntry_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Disposing on close means each instance can be shown only once, so callers must create a
        ' new form for each order.
        Me.Dispose()
    End Sub

    Public Overloads Function ShowDialog(User as DalviTra.User, SalesOrder_ As DalviTra.Sales_Order) As DialogResult
        ' The shared detail list on frmSalesOrders_Details is reset to empty every time this
        ' dialog opens.
        frmSalesOrders_Details.SalesDetails = New List(Of DalviTra.Sales_Order_Detail)
        CurrentUser = User
        Sales_Order = SalesOrder_
        Return MyBase.ShowDialog
    End Function

    Private Sub cboCustomer_SelectedIndexChanged(sender As Object, e As EventArgs)
        Try
            ' Depots depend on the customer, so the depot list is reloaded on every change of
            ' customer.
            Me.cboDepot.DataSource = DalviTra.Customer_Depot.List(CType(Me.cboCustomer.SelectedValue, Guid), True)
            Me.cboDepot.ValueMember = "ID"
            Me.cboDepot.DisplayColumns = "Name"
            'sequence for products for a customer
            'get the products that are linked to the customer
            dvProducts = New DataView(DalviTra.Customer_Product.List(CType(Me.cboCustomer.SelectedValue, Guid)))
            'add additional columns for the quantity, price, sort order, vat rate, tray type, pallet type
            Dim cQty As DataColumn = New DataColumn("Quantity", GetType(Decimal))
            ' Quantity, price and sort order default to 0, so new rows never hold DBNull there and
            ' the CDec/CInt calls in btnSave_Click can read them.
            cQty.DefaultValue = 0
            dvProducts.Table.Columns.Add(cQty)
            Dim cPrice As DataColumn = New DataColumn("Unit Price", GetType(Decimal))
            cPrice.DefaultValue = 0
            dvProducts.Table.Columns.Add(cPrice)

            Dim cSort As DataColumn = New DataColumn("Sort Order", GetType(Integer))
            cSort.DefaultValue = 0
            dvProducts.Table.Columns.Add(cSort)

            dvProducts.Table.Columns.Add("Vat Rate", GetType(Guid))
            dvProducts.Table.Columns.Add("Tray Type", GetType(Guid))
            dvProducts.Table.Columns.Add("Pallet Type", GetType(Guid))

            dvProducts.Table.Columns.Add("DetailLineID", GetType(Guid))

            'Add some data for the vat rates
            For Each row As DataRow In dvProducts.Table.Rows
                ' Each product is loaded one by one to fill its default VAT code; pallet and tray
                ' defaults are set only when the product has one, otherwise the cell stays DBNull.
                Dim p As DalviTra.Product = New DalviTra.Product(CType(row("Product"), Guid))
                row("Vat Rate") = p.VatCode
                If p.PalletType <> Guid.Empty Then row("Pallet Type") = p.PalletType
                If p.TrayType <> Guid.Empty Then row("Tray Type") = p.TrayType
            Next


            'Add a spacer column to fill the remaining width of the grid
            dvProducts.Table.Columns.Add("Spacer")
            ' Unbinding and clearing the columns removes the combo columns too, so the grid
            ' regenerates its columns from the new table and AddFormatColumns adds the combos
            ' again.
            Me.dgProducts.DataSource = Nothing
            Me.dgProducts.Columns.Clear()
            Me.dgProducts.DataSource = Me.dvProducts

            For Each dr As DataRow In dvProducts.Table.Rows
                ' Prices come from the price schedule for the order date and customer at the time
                ' of the change; later edits to the order date do not re-price these rows.
                dr("Unit Price") = DalviTra.Sales_Price_Schedule.GetUnitPrice(CType(dr("Product"), Guid), dtpOrderDate.Value, CType(cboCustomer.SelectedValue, Guid))
            Next


            AddFormatColumns()

            ' The new view has no filter, so the current product group filter is applied to it
            ' again.
            cboProductGroups_SelectedIndexChanged(sender, e)

        Catch ex As Exception
            Interfaces.ErrorMessageBox.Show(ex, "Sales_Orders.cboCustomer_SelectedIndexChanged", My.Resources.Strings.ErrorTitle)
             DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub AddFormatColumns()
        Try
            If Me.dgProducts.Rows.Count > 0 Then
                ' The untitled Spacer column takes up any spare width so the data columns keep
                ' their own widths.
                dgProducts.Columns("Spacer").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                dgProducts.Columns("Spacer").HeaderText = String.Empty
            End If

            For Each dgC As DataGridViewColumn In dgProducts.Columns

                ' Guid columns are hidden unless they are combo columns, so IDs such as Product
                ' and DetailLineID stay off screen while the VAT, tray and pallet combos are still
                ' shown.
                If dgC.ValueType() Is GetType(Guid) And dgC.GetType IsNot GetType(DataGridViewComboBoxColumn) Then
                    dgC.Visible = False
                End If
                If dgC.ValueType() Is GetType(Decimal) Then
                    'Right align values in decimal columns
                    dgC.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    dgC.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight

                ElseIf dgC.ValueType() Is GetType(Integer) Then
                    dgC.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    dgC.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight

                End If
            Next

            ' Only quantity, unit price, sort order and the three combos can be edited; every
            ' other column is read-only and shaded MistyRose to show it. Quantity shows whole
            ' numbers and price four decimals.
            If Me.dgProducts.Rows.Count > 0 Then
                For Each dgC As DataGridViewColumn In dgProducts.Columns
                    If dgC.Name.ToUpper() = "QUANTITY" Then
                        dgC.ReadOnly = False
                        dgC.DefaultCellStyle.Format = "N0"
                    ElseIf dgC.Name.ToUpper() = "UNIT PRICE" Then
                        dgC.ReadOnly = False
                        dgC.DefaultCellStyle.Format = "N4"
                    ElseIf dgC.Name.ToUpper() = "SORT ORDER" Then
                        dgC.ReadOnly = False
                    ElseIf dgC.Name.ToUpper() = "CBOVATRATE" Then
                        dgC.ReadOnly = False
                    ElseIf dgC.Name.ToUpper() = "CBOTRAYTYPE" Then
                        dgC.ReadOnly = False
                    ElseIf dgC.Name.ToUpper() = "CBOPALLETTYPE" Then
                        dgC.ReadOnly = False
                    Else
                        dgC.ReadOnly = True
                    End If
                    If dgC.ReadOnly = True Then
                        dgC.DefaultCellStyle.BackColor = System.Drawing.Color.MistyRose
                    End If
                Next
            End If

            'reset the sort to avoid blanks
            If Me.dgProducts.Rows.Count > 0 Then
                For Each dgC As DataGridViewColumn In dgProducts.Columns
                    If dgC.Name.ToUpper() = "SORT ORDER" Then
                        Dim r As Integer = 0
                        ' Rows are numbered 0, 1, 2 and so on in table order, ignoring any filter.
                        ' Rows loaded from existing detail lines keep the Sort Order copied from them.
                        For Each dr As DataRow In dvProducts.Table.Rows
                            ' For example, with three table rows where only the second came from a
                            ' saved line, the first gets 0, the third gets 2, and the second keeps
                            ' its stored value.
                            If IsDBNull(dr("DetailLineID")) Then dr("Sort Order") = r
                            r += 1
                        Next
                    End If
                Next
            End If

            If Not Me.dgProducts.Columns.Contains("cboVatRate") Then
                Dim colVatRate As New DataGridViewComboBoxColumn
                colVatRate.DataPropertyName = "Vat Rate"
                colVatRate.DataSource = DalviTra.Vat.List(True)
                colVatRate.ValueMember = "ID"
                colVatRate.DisplayMember = "Description"
                colVatRate.HeaderText = My.Resources.Strings.Vate_Rate_Header
                colVatRate.Name = "cboVatRate"
                colVatRate.MinimumWidth = 100
                ' The bound table has at least Product plus the eight columns added in
                ' cboCustomer_SelectedIndexChanged, so positions 9, 10 and 11 always exist when
                ' these combos are inserted.
                dgProducts.Columns.Insert(9, colVatRate)
            End If

            Dim colTrayType As New DataGridViewComboBoxColumn
            Dim dtTrayType As DataTable = DalviTra.TrayType.List(True, Nothing)
            Dim dtProducts As DataTable = CType(dgProducts.DataSource, DataView).ToTable
            ' Any tray type used by a row but missing from the list is fetched and added at the
            ' top, because a DataGridViewComboBoxColumn cannot show a value that its data source
            ' lacks and raises DataError for it.
            For Each row As DataRow In dtProducts.Rows
                If row("Tray Type") IsNot DBNull.Value Then
                    Dim id As Guid = Guid.Parse(row("Tray Type").ToString)
                    If dtTrayType.Select(String.Format("[ID] = '{0}'", id)).Length = 0 Then
                        Dim obj As New DalviTra.TrayType(id)
                        Dim dr As DataRow = dtTrayType.NewRow()
                        dr("ID") = obj.ID
                        dr("Name") = obj.Name
                        dtTrayType.Rows.InsertAt(dr, 0)
                    End If
                End If
            Next

            If Not Me.dgProducts.Columns.Contains("cboTrayType") Then
                colTrayType.DataPropertyName = "Tray Type"
                colTrayType.DataSource = dtTrayType
                colTrayType.ValueMember = "ID"
                colTrayType.DisplayMember = "Name"
                colTrayType.HeaderText = My.Resources.Strings.Tray_Type_Header
                colTrayType.Name = "cboTrayType"
                colTrayType.MinimumWidth = 100
                dgProducts.Columns.Insert(10, colTrayType)
            End If


            If Not Me.dgProducts.Columns.Contains("cboPalletType") Then
                Dim colPalletType As New DataGridViewComboBoxColumn
                colPalletType.DataPropertyName = "Pallet Type"
                ' The pallet combo uses the list as returned, with no step that adds values the
                ' rows use but the list lacks.
                colPalletType.DataSource = DalviTra.PalletType.List()
                colPalletType.ValueMember = "ID"
                colPalletType.DisplayMember = "Name"
                colPalletType.HeaderText = My.Resources.Strings.Pallet_Type_Header
                colPalletType.Name = "cboPalletType"
                colPalletType.MinimumWidth = 100
                dgProducts.Columns.Insert(11, colPalletType)
            End If

        Catch ex As Exception
            Interfaces.ErrorMessageBox.Show(ex, "Sales_Orders.AddFormatColumns", My.Resources.Strings.ErrorTitle)
             DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub dgProducts_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles dgProducts.DataError
        Try
            ' Every grid data error gets the same numeric warning, and Cancel stops the bad value
            ' from being committed to the row.
            MessageBox.Show(My.Resources.Strings.DataErrorNumeric, My.Resources.Strings.DataError,
                MessageBoxButtons.OK, MessageBoxIcon.Warning)
            e.Cancel = True
        Catch ex As Exception
            Interfaces.ErrorMessageBox.Show(ex, "Sales_Orders.dgProducts_DataError", My.Resources.Strings.ErrorTitle)
             DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub dgProducts_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles dgProducts.CellEndEdit
        'make sure that the value applied is not negative
        Try
            ' Only decimal cells, meaning quantity and unit price, are checked; a negative entry
            ' is reset to 0 instead of being rejected.
            Dim cell As DataGridViewCell = Me.dgProducts.CurrentCell
            If cell.ValueType Is GetType(Decimal) Then

                If CDec(cell.Value) < 0 Then
                    MessageBox.Show(My.Resources.Strings.DataCellMustBePositive, My.Resources.Strings.DataError,
                        MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    cell.Value = 0
                End If
            End If
        Catch ex As Exception
            Interfaces.ErrorMessageBox.Show(ex, "Sales_Orders.dgProducts_CellEndEdit", My.Resources.Strings.ErrorTitle)
             DalviTra.Log.Exception(CurrentUser, ex)
        End Try

    End Sub

    Protected Sub StopEdits()
        'This controls whether the order can be edited based on the current status.
        'So far all we need from this is Completed Orders not to be editable
        Try
            ' The 'Complete' status is found by its Code in the SalesOrder status list; if no row
            ' has that code, indexing (0) throws and the error is passed on with this method's
            ' name.
            Dim dtOrderStatus As DataTable = DalviTra.Status.List("SalesOrder")
            If Me.Status.ID = New Guid(dtOrderStatus.Select("[Code]= 'Complete'")(0)("ID").ToString) Then
                MessageBox.Show(My.Resources.Strings.Order_Status_Complete_Edit_Not_Allowed_Body, My.Resources.Strings.Order_Status_Complete_Edit_Not_Allowed_Caption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Me.txtCustomerRef.Enabled = False
                Me.dtpOrderDate.Enabled = False
                Me.dtpRequiredDate.Enabled = False
                Me.cboProductGroups.Enabled = False
                Me.cboHaulierManifest.Enabled = False
                ' Disabling the whole grid blocks line edits on a completed order; customer, depot
                ' and marketing organisation were already locked by the caller.
                Me.dgProducts.Enabled = False
            Else
                Me.txtCustomerRef.Enabled = True
                Me.dtpOrderDate.Enabled = True
                Me.dtpRequiredDate.Enabled = True
                Me.cboProductGroups.Enabled = True
                Me.cboHaulierManifest.Enabled = True
                Me.dgProducts.Enabled = True
            End If
        Catch ex As Exception
            ' The error is rethrown rather than shown, so LoadExistingOrderHeader's handler
            ' reports it.
            Throw New Exception($"{ex.Message} | {"StopEdits(sender As Object, e As EventArgs)"}", ex)
        End Try
    End Sub

#Region "Save Methods"

    ''' <summary>
    ''' Saves the header, then one line for each product with a quantity (an existing line is
    ''' updated, one brought down to 0 is deleted), and closes with OK. The order needs a depot and a
    ''' quantity on at least one product.
    ''' </summary>
    Private Sub btnSave_Click(sender As Object, e As EventArgs)
        Try
            ' Because the Exit Sub checks below are inside Try, Finally still resets the cursor
            ' when validation stops the save.
            Me.Cursor = Cursors.WaitCursor
            ' The cell being typed in counts too.
            Me.dgProducts.EndEdit()

            If dvProducts Is Nothing OrElse dvProducts.Table.Rows.Count = 0 Then
                MessageBox.Show(My.Resources.Strings.NoSalesLines_BulkOrderEntry, My.Resources.Strings.Not_Saved, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            If Me.cboDepot.SelectedValue Is Nothing Then
                MessageBox.Show(My.Resources.Strings.Depot_Missing, My.Resources.Strings.Not_Saved, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            ' Every table row is checked, not just the filtered view, so a quantity on a product
            ' hidden by the group filter or a search still counts.
            If Not dvProducts.Table.Rows.Cast(Of DataRow).Any(Function(Row) CDec(Row("Quantity")) > 0) Then
                MessageBox.Show(My.Resources.Strings.OrderQuantitesAllZero_BulkOrderEntry, My.Resources.Strings.Not_Saved, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            Sales_Order.Customer = CType(Me.cboCustomer.SelectedValue, Guid)
            Sales_Order.Depot = CType(Me.cboDepot.SelectedValue, Guid)
            Sales_Order.OrderDate = Me.dtpOrderDate.Value
            Sales_Order.RequiredDate = Me.dtpRequiredDate.Value
            Sales_Order.CustomerRef = Me.txtCustomerRef.Text
            Sales_Order.Comments = Me.txtComments.Text
            ' Anything that is not a Guid, such as no selection, is saved as Guid.Empty, the same
            ' value as the "NONE" row.
            Sales_Order.MarketingOrg = If(TypeOf Me.cboMarketingOrganisation.SelectedValue Is Guid, CType(Me.cboMarketingOrganisation.SelectedValue, Guid), Guid.Empty)
            Sales_Order.HaulierManifest = If(TypeOf Me.cboHaulierManifest.SelectedValue Is Guid, CType(Me.cboHaulierManifest.SelectedValue, Guid), Guid.Empty)
            Sales_Order.ModifiedBy = CurrentUser.ID
            ' The header is saved before the lines, and a new line takes Sales_Order.ID as read
            ' after this Save.
            Sales_Order.Save()

            ' The loop walks the table, not the view, so hidden rows are saved too. For example,
            ' quantity 5 with no DetailLineID creates a line, quantity 5 with one updates that
            ' line, quantity 0 with one deletes it, and quantity 0 without one is skipped.
            For Each Row As DataRow In dvProducts.Table.Rows
                Dim Quantity As Decimal = CDec(Row("Quantity"))
                Dim LineID As Guid = If(IsDBNull(Row("DetailLineID")), Guid.Empty, CType(Row("DetailLineID"), Guid))
                If Quantity > 0 Then
                    Dim Line As DalviTra.Sales_Order_Detail
                    If LineID = Guid.Empty Then
                        Line = New DalviTra.Sales_Order_Detail With {.Header = Sales_Order.ID}
                    Else
                        Line = New DalviTra.Sales_Order_Detail(LineID)
                    End If
                    Line.Product = CType(Row("Product"), Guid)
                    Line.Qty = Quantity
                    Line.PriceExVAT = CDec(Row("Unit Price"))
                    ' The line stores the VAT rate value looked up from the chosen VAT ID, not the
                    ' ID itself; a blank VAT cell gives a rate of 0.
                    Line.VAT = If(IsDBNull(Row("Vat Rate")), 0D, New DalviTra.Vat(CType(Row("Vat Rate"), Guid)).Rate)
                    Line.TrayType = If(IsDBNull(Row("Tray Type")), Guid.Empty, CType(Row("Tray Type"), Guid))
                    Line.PalletType = If(IsDBNull(Row("Pallet Type")), Guid.Empty, CType(Row("Pallet Type"), Guid))
                    Line.SortOrder = CInt(Row("Sort Order"))
                    Line.ModifiedBy = CurrentUser.ID
                    Line.Save()
                ElseIf LineID <> Guid.Empty Then
                    Dim Line As New DalviTra.Sales_Order_Detail(LineID)
                    Line.Delete()
                End If
            Next

            ' Setting DialogResult on a modal form closes it, and ShowDialog returns OK to the
            ' caller.
            Me.DialogResult = DialogResult.OK

        Catch ex As Exception
            Interfaces.ErrorMessageBox.Show(ex, "Sales_Orders.btnSave_Click", My.Resources.Strings.ErrorTitle)
            DalviTra.Log.Exception(CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub

#End Region

End Class
