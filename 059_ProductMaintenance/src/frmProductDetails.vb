' Edits one product record in a modal dialog. ShowDialog records the product ID and a default
' group. The Load handler then binds most lookup combos, several with a leading Guid.Empty "Not
' Set" row, and either creates a blank Product or reads the stored one through LoadData.
' cmdSave_Click copies the controls back onto the shared Product object, saves it, and for a new
' product can copy QA attributes from a template product and add a 100% self bill of material. QA
' retest and old-stock periods are stored in hours, with -1 for zero, and are shown in days or
' hours according to the QA_Age_IsHours setting. The Transformation tab lists and edits
' product-to-product transforms and reloads its lists each time it is selected.
Imports DalviTra
Imports PritaRia

Public Class frmProductDetails

#Region "Declarations ********************************************************************************************************"
    ''' <summary>
    ''' The product being edited, shared by Load, LoadData, cmdSave_Click, the QA copy logic and the
    ''' transform handlers; it stays Nothing until ShowDialog gets a non-empty ID or Load creates
    ''' it.
    ''' </summary>
    Protected Product As DalviTra.Product
    Protected Customer As DalviTra.Customer
    Protected ProductGroup As DalviTra.Product_Group
    Protected UnitOfMeasure As DalviTra.Unit_Of_Measure
    Protected PalletType As DalviTra.PalletType
    Protected QA_Attribute As DalviTra.QA_Product_Attribute
    Protected Vat As DalviTra.Vat
    ''' <summary>
    ''' True when the QA_Age_IsHours setting is on; the QA retest and old-stock boxes then show
    ''' hours directly, otherwise days that are multiplied or divided by 24.
    ''' </summary>
    Protected QAHours As Boolean = False

    ''' <summary>
    ''' BOM mode as read by LoadData; cmdSave_Click compares it with the saved mode to decide
    ''' whether to clean up bill-of-material rows. It starts True, so a new product counts as loaded
    ''' in percentage mode.
    ''' </summary>
    Protected BOMPercentageOnLoad As Boolean = True
    ''' <summary>
    ''' Group passed to ShowDialog; it is preselected in cboGroup only when a new product is
    ''' created.
    ''' </summary>
    Protected DefaultProductGroup As Guid = Guid.Empty

    ''' <summary>
    ''' ID given to ShowDialog; Guid.Empty means a new product, and Load uses it to choose between
    ''' creating and loading.
    ''' </summary>
    Private Property ProductID As Guid
#End Region

#Region "Show Dailog"
    ''' <summary>
    ''' Use this overload rather than the base ShowDialog, so ProductID and DefaultProductGroup are
    ''' set before Load runs. For an empty ID the QA attributes button is hidden and the
    ''' Transformation tab disabled, as there is no stored product ID for them to work with.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal ID As System.Guid, ByVal _ProductGroup As System.Guid) As DialogResult

        ProductID = ID

        If ID = Guid.Empty Then
            cmdQAAttributes.Visible = False
            tabTransformation.Enabled = False
        Else
            ' Loaded here so Product is not Nothing when Load builds the customer and tray lists;
            ' Load reads it again from ProductID before filling the controls.
            Product = New DalviTra.Product(ID)
            cmdQAAttributes.Visible = True
        End If

        DefaultProductGroup = _ProductGroup

        ' Blocks until the form closes; cmdSave_Click sets DialogResult to OK after a successful
        ' save.
        Return MyBase.ShowDialog()

    End Function
#End Region

#Region "Code Entry"
    ''' <summary>
    ''' Traffic-light indicator for the product code: green when the trimmed text is non-empty, red
    ''' otherwise, matching the check cmdSave_Click makes before saving.
    ''' </summary>
    Private Sub txtProduct_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtProduct.TextChanged
        Try

            If txtProduct.Text.Trim.Length > 0 Then
                imgAccodeCode_Left.Image = My.Resources.GreenLight_Left
                imgAccountCode_Right.Image = My.Resources.GreenLight_Right
            Else
                imgAccodeCode_Left.Image = My.Resources.RedLight_Left
                imgAccountCode_Right.Image = My.Resources.RedLight_Right
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "frmProductDetails.txtProduct_TextChanged")
            Log.Exception(frmProducts.CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Same traffic-light rule for the product name, which cmdSave_Click also requires.
    ''' </summary>
    Private Sub txtName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.TextChanged
        Try

            If txtName.Text.Trim.Length > 0 Then
                imgName_Left.Image = My.Resources.GreenLight_Left
                imgName_Right.Image = My.Resources.GreenLight_Right
            Else
                imgName_Left.Image = My.Resources.RedLight_Left
                imgName_Right.Image = My.Resources.RedLight_Right
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "frmProductDetails.txtProduct_TextChanged")
            Log.Exception(frmProducts.CurrentUser, ex)
        End Try
    End Sub

#End Region

#Region "Form Open & close"
    ''' <summary>
    ''' The form disposes itself on close, so each ShowDialog call needs a new instance.
    ''' </summary>
    Private Sub frmProductDetails_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Order matters here. Every combo is bound before the product is created or loaded, because
    ''' LoadData selects by ID and can only match rows already in the data sources. Errors,
    ''' including those rethrown by LoadData, end in a message box and a log entry and leave the
    ''' form open.
    ''' </summary>
    Private Sub frmProductDetails_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            'this tab is not relevent to empty packaging or raw material
            If Not PritaRia.Licensed_Modules.QA Then
                ' Without the QA licence the QA tab stays in place but disabled.
                tcMain.TabPages("tabQA").Enabled = False
            End If

            'Customers - this functions as preferred Customers
            Dim dtCustomer As DataTable

            'Dont show preferred customers for a product that has not been configured 
            If Not Product Is Nothing Then
                dtCustomer = DalviTra.Customer.List(True, Product.PreferredCustomer)
            Else
                dtCustomer = DalviTra.Customer.List(True, Guid.Empty)
            End If

            ' Prepends a Guid.Empty row so "no preferred customer" is a selectable value;
            ' cmdSave_Click turns it back into Guid.Empty through New
            ' Guid(SelectedValue.ToString).
            Dim row As DataRow
            row = dtCustomer.NewRow()
            row("ID") = Guid.Empty
            row("Name") = "No Prefered Customer"
            dtCustomer.Rows.InsertAt(row, 0)
            cboPreferredCustomer.DataSource = dtCustomer
            cboPreferredCustomer.DisplayMember = "Name"
            cboPreferredCustomer.ValueMember = "ID"

            'Product Group - The Primary Classification
            Dim groupID As Guid = Guid.Empty

            ' groupID stays Guid.Empty both for a new product and for a product with no group.
            If Not Product Is Nothing Then
                If Not Product.ProductGroup = Guid.Empty Then
                    groupID = Product.ProductGroup
                End If
            End If

            ' The specification list depends on this combo, because cboGroup_SelectedValueChanged
            ' rebuilds cboSpecification from the selected group.
            cboGroup.DataSource = DalviTra.Product_Group.ProductGroups(Nothing, False, groupID, True)
            cboGroup.DisplayColumns = "Name"
            cboGroup.ValueMember = "ID"

            'Units of Measure - used to detail a selling unit.
            cboUOM.DataSource = DalviTra.Unit_Of_Measure.List("Produce")
            ' cboUOM's displayed text, not its ID, drives the checks in ExampleText and
            ' cmdSave_Click, which compare it with names such as "Kg(s)" and "Head(s)".
            cboUOM.DisplayColumns = "Name"
            cboUOM.ValueMember = "ID"

            'Pallet Type - Types of pallets all produce can be moved on
            cboPalletType.DataSource = DalviTra.PalletType.List
            ' A "Not Set" row with Guid.Empty goes at the top of the already bound table, so a
            ' product with no pallet type still has a matching SelectedValue. Tray types and cold
            ' stores below follow the same pattern.
            Dim palletTypeRow As DataRow
            'create blank pallet Row not set
            palletTypeRow = CType(cboPalletType.DataSource, DataTable).NewRow()
            palletTypeRow("ID") = Guid.Empty
            palletTypeRow("Name") = "Not Set"
            CType(cboPalletType.DataSource, DataTable).Rows.InsertAt(palletTypeRow, 0)
            cboPalletType.DisplayColumns = "Name"
            cboPalletType.ValueMember = "ID"

            'Tray Type - Removed config to allow for bins / bulk to have storage / usage defaults.
            If Product Is Nothing Then
                cboTrayType.DataSource = DalviTra.TrayType.List(True, Nothing)
            Else
                cboTrayType.DataSource = DalviTra.TrayType.List(True, Product.TrayType)
            End If

            Dim trayTypeRow As DataRow
            'create blank tray type row not set
            trayTypeRow = CType(cboTrayType.DataSource, DataTable).NewRow()
            trayTypeRow("ID") = Guid.Empty
            trayTypeRow("Name") = "Not Set"
            CType(cboTrayType.DataSource, DataTable).Rows.InsertAt(trayTypeRow, 0)
            cboTrayType.DisplayColumns = "Name"
            cboTrayType.ValueMember = "ID"

            'Load Vat list
            cboVat.DataSource = DalviTra.Vat.List(True)
            ' VAT rows show both code and description; cmdSave_Click stores the ID as VatCode.
            cboVat.DisplayColumns = "Code;Description"
            cboVat.ValueMember = "ID"

            'Determine if the WoodStarConnection is active
            If DalviTra.Settings.Setting("WoodStarConnection", False) = String.Empty Then
                ' With no WoodStarConnection setting the combo is hidden and the free-text box is
                ' used. The Tag string records which control holds the external code, and LoadData
                ' and cmdSave_Click read it back.
                cboExternalProductcode.Visible = False
                cboExternalProductcode.Tag = "Inactive"
            Else
                ' The WoodStar product list gets a leading "None" row whose ID is String.Empty;
                ' cmdSave_Click stores the selected ID as the ExternalCode.
                Dim dt As DataTable = DalviTra.External.Woodstar.Products()
                Dim r As DataRow = dt.NewRow
                r("ID") = String.Empty
                r("Name") = My.Resources.Strings.None
                dt.Rows.InsertAt(r, 0)
                cboExternalProductcode.DataSource = dt
                cboExternalProductcode.DisplayColumns = "Name"
                cboExternalProductcode.ValueMember = "ID"
                cboExternalProductcode.Tag = "Active"
                txtExternalProductCode.Visible = False
            End If

            'Coldstore
            Dim ColdStore As DataTable = DalviTra.Coldstore.List(True, Nothing)
            ' Cold stores get the same Guid.Empty "Not Set" row; this combo uses DisplayMember
            ' rather than DisplayColumns.
            Dim Row_ColdStore As DataRow = ColdStore.NewRow
            Row_ColdStore("ID") = Guid.Empty
            Row_ColdStore("Name") = "Not Set"
            ColdStore.Rows.InsertAt(Row_ColdStore, 0)
            cboDefaultColdStore.DataSource = ColdStore
            cboDefaultColdStore.DisplayMember = "Name"
            cboDefaultColdStore.ValueMember = "ID"

            'Setting for measuring tray life in hours instead of days
            QAHours = CBool(DalviTra.Settings.Setting("QA_Age_IsHours", False))

            ' Only the labels change here. The hours-or-days conversion happens in LoadData and
            ' cmdSave_Click.
            If QAHours = True Then
                lblQADays.Text = "Enforce QA in Hours"
                lblStockDays.Text = "Stock is Deemed Old in Hours"
            Else
                lblQADays.Text = "Enforce QA in Days"
                lblStockDays.Text = "Stock is Deemed Old in Days"
            End If

            ' For a new product the fresh Product keeps Guid.Empty as its ID until saved;
            ' cmdSave_Click and chkRawMaterial_CheckedChanged use that to recognise it as new.
            If ProductID = Guid.Empty Then

                'create new product
                Product = New DalviTra.Product
                Me.Text = "New"
                lblProduct.Text = "NEW PRODUCT"

                'set up new products defaults
                Me.chkQARaw.Checked = True

                'If there is a pre selected product group then default to that.
                cboGroup.SelectedValue = DefaultProductGroup

            Else
                ' Reads the product from storage again, replacing the instance built in
                ' ShowDialog, and LoadData then copies it into the combos bound above.
                Product = New DalviTra.Product(ProductID)

                Me.Text = "Edit Product"
                LoadData()
                ' The caption is built from the text boxes LoadData has just filled.
                lblProduct.Text = txtProduct.Text & " - " & txtName.Text
            End If

            ' The product whose code is WELTERA_MIXED cannot have its code changed, because the
            ' code box is disabled for it.
            If Product.ProductCode = "WELTERA_MIXED" Then

                txtProduct.Enabled = False

            End If

            ' BOM options show only for finished products, the same rule
            ' chkFinished_CheckedChanged applies when the box is toggled.
            If chkFinished.Checked Then
                grpBOM.Visible = True
            Else
                grpBOM.Visible = False
            End If

            'set specification value
            cboSpecification.SelectedValue = Product.Specification

            ' Refreshes the example label and the tray-weight lock for the loaded unit, units per
            ' tray and UOM.
            ExampleText()


            ' The BOM group can stay visible but is disabled unless the
            ' Production_Raw_Materual_Usage_Mode setting contains "ORDER"; ToUpper makes the test
            ' case-insensitive.
            If Not DalviTra.Settings.Setting("Production_Raw_Materual_Usage_Mode", False).ToUpper.Contains("ORDER") Then
                grpBOM.Enabled = False
            End If


            ' Unless Product_Code_Edit is set, a product that Pallet.List_Products returns rows
            ' for has its tray weight, unit, units per tray and UOM locked.
            If Not CBool(DalviTra.Settings.Setting("Product_Code_Edit", False)) Then
                Dim PalletCount As New DataTable
                PalletCount = DalviTra.Pallet.List_Products(Product.ID)

                'Disable fields if we have a label printed
                If PalletCount.Rows.Count > 0 Then
                    numTrayWeight.Enabled = False
                    numUnit.Enabled = False
                    numUnitsInTray.Enabled = False
                    cboUOM.Enabled = False
                End If

            End If

            'Warn about using on touchscreen only applies to Finished 
            If chkFinished.Checked Then
                chkWarnOnTouchscreen.Visible = True
            Else
                chkWarnOnTouchscreen.Visible = False
            End If

            'Add handler to allow for editing transformations
            AddHandler dgvTransform.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp

        Catch ex As Exception
            MessageBox.Show(ex.Message, "frmProductDetails.frmProductDetails.Load")
            Log.Exception(frmProducts.CurrentUser, ex)
        End Try

    End Sub
#End Region

#Region "Customer / Group / UOM"
    Private Sub cboPreferredCustomer_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPreferredCustomer.SelectedIndexChanged
        Try

            If Not cboPreferredCustomer.SelectedValue Is Nothing Then

                Dim ObjType As Type = cboPreferredCustomer.SelectedValue.GetType
                Dim GuidType As Type = GetType(Guid)

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "frmProductDetails.cboPreferredCustomer_SelectedIndexChanged")
            Log.Exception(frmProducts.CurrentUser, ex)
        End Try
    End Sub

    Private Sub cboGroup_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboGroup.SelectedIndexChanged
        Try

            If Not cboGroup.SelectedValue Is Nothing Then

                Dim ObjType As Type = cboGroup.SelectedValue.GetType
                Dim GuidType As Type = GetType(Guid)

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "frmProductDetails.cboGroup_SelectedIndexChanged")
            Log.Exception(frmProducts.CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Refreshes the example text when a UOM is chosen, but only when cboGroup's SelectedValue is a
    ''' Guid.
    ''' </summary>
    Private Sub cboUOM_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboUOM.SelectedIndexChanged
        Try

            If Not cboUOM.SelectedValue Is Nothing Then

                If cboGroup.SelectedValue.GetType Is GetType(System.Guid) Then

                    ExampleText()
                End If


            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message, "frmProductDetails.cboUOM_SelectedIndexChanged")
            Log.Exception(frmProducts.CurrentUser, ex)
        End Try
    End Sub

#End Region

#Region "unit checking"
    ''' <summary>
    ''' The unit size must be above zero, and cmdSave_Click refuses to save at zero. The light turns
    ''' green and the example text refreshes only for positive values.
    ''' </summary>
    Private Sub numUnit_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numUnit.ValueChanged
        Try

            If numUnit.Value > 0 Then
                imgUOM_Left.Image = My.Resources.GreenLight_Left
                imgUOM_Right.Image = My.Resources.GreenLight_Right
                ExampleText()
            Else
                imgUOM_Left.Image = My.Resources.RedLight_Left
                imgUOM_Right.Image = My.Resources.RedLight_Right
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "frmProductDetails.numUnit_ValueChanged")
            Log.Exception(frmProducts.CurrentUser, ex)
        End Try
    End Sub
#End Region

#Region "Save Details"
    ''' <summary>
    ''' Validates, converts the QA periods, copies the controls onto Product and saves it. For a new
    ''' product it then copies template QA attributes and may create a self BOM. DialogResult
    ''' becomes OK only after Product.Save returns, so an exception there leaves the dialog open
    ''' with an error message.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Try

            ' An empty name, an empty code or a zero unit exits without a message; the red
            ' indicator lights are the only feedback for these.
            If txtName.Text.Trim.Length = 0 Then Exit Sub
            If txtProduct.Text.Trim.Length = 0 Then Exit Sub
            If numUnit.Value = 0 Then Exit Sub
            ' Bin and bulk products must be measured in kilograms; the check compares the
            ' displayed UOM text with "Kg(s)".
            If optBin.Checked AndAlso Not cboUOM.Text.Trim = "Kg(s)" Then
                MessageBox.Show(My.Resources.Strings.Bin_Item_Not_In_Kilos_Body, My.Resources.Strings.Item_Not_In_Kilos_Caption, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            If optBulk.Checked AndAlso Not cboUOM.Text.Trim = "Kg(s)" Then
                MessageBox.Show(My.Resources.Strings.Bulk_Item_Not_In_Kilos_Body, My.Resources.Strings.Item_Not_In_Kilos_Caption, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            'set default tray life & old stock
            Dim OldStockDays As Integer = numOldStockDays.Value
            Dim QARetestDays As Integer = numQARetestDays.Value

            ' Storage is in hours. In day mode each positive value is multiplied by 24, so 3 days
            ' becomes 72 hours; in hour mode the entered values pass through unchanged.
            If Not QAHours Then
                If OldStockDays > 0 Then
                    'convert to Hours
                    OldStockDays = OldStockDays * 24
                End If

                If QARetestDays > 0 Then
                    'convert to Hours
                    QARetestDays = QARetestDays * 24
                End If
            Else
                'nothing to do as all values are in hours

            End If

            ' Zero is stored as -1 for both periods, so 0 days gives 0 hours and then -1. In day
            ' mode LoadData shows that -1 as 0, since -1 / 24.0 rounds to 0.
            If QARetestDays = 0 Then QARetestDays = -1
            If OldStockDays = 0 Then OldStockDays = -1

            'Product details
            Product.Finished = chkFinished.Checked
            Product.Name = txtName.Text
            ' New Guid(SelectedValue.ToString) turns the bound ID back into a Guid; the "No
            ' Prefered Customer" row yields Guid.Empty.
            Product.PreferredCustomer = New Guid(cboPreferredCustomer.SelectedValue.ToString)
            Product.ProductCode = txtProduct.Text
            Product.RawMaterial = chkRawMaterial.Checked
            'All products are produce by definition
            Product.Produce = True
            Product.Unit = numUnit.Value
            Product.UnitOfMeasure = New Guid(cboUOM.SelectedValue.ToString)
            Product.Enabled = chkEnabled.Checked
            Product.ProductGroup = New Guid(cboGroup.SelectedValue.ToString)
            Product.LastModifiedBy = frmProducts.CurrentUser.ID

            'Pallet Details
            Product.DefaultTraysPerPallet = numDefaultTraysPerpallet.Value
            ' The "Not Set" rows inserted in Load save as Guid.Empty here.
            Product.TrayType = New Guid(cboTrayType.SelectedValue.ToString)
            Product.PalletType = New Guid(cboPalletType.SelectedValue.ToString)

            'Accounting
            Product.AccountingCode = txtAccountingCode.Text

            'QA details
            Product.UnitsInTray = numUnitsInTray.Value
            ' Both periods are in hours at this point, or -1 for zero.
            Product.QARetestDays = QARetestDays
            Product.OldStockDays = OldStockDays

            'Accounts Detail
            Product.VatCode = New Guid(cboVat.SelectedValue.ToString)


            ' The percentage option decides the BOM mode; after the save it is compared with
            ' BOMPercentageOnLoad.
            Product.BOMPercentage = optPercentage.Checked

            'Specification
            Product.Specification = New Guid(cboSpecification.SelectedValue.ToString)

            'Default Tray Weight
            Product.DefaultTrayWeight = numTrayWeight.Value

            'Nominal Code
            Product.NominalCode = txtNominalCode.Text

            'Bin / Bulk / Tray indicator

            Product.BinProduct = optBin.Checked
            Product.BulkProduct = optBulk.Checked

            'Belbevik Code
            Product.BelbevikCode = txtBelbevikCode.Text

            'Costing
            Product.Costing_Overhead_Rate_Tray = numCosting_Overhead.Value
            Product.Costing_Transport_Rate_Tray = numCosting_Transport.Value

            'Default coldstore
            Product.DefaultColdStore = New Guid(cboDefaultColdStore.SelectedValue.ToString)

            'Warn Before User on touchscreen
            Product.WarnBeforeUsingOnTS = chkWarnOnTouchscreen.Checked

            'Tag 1 for filtering
            Product.Tag = txtTag.Text

            Product.ShortName = txtShortName.Text

            Product.ExportStock = chkExportStock.Checked

            ' The Tag set in Load decides whether the external code comes from the WoodStar
            ' product list or the free-text box.
            If cboExternalProductcode.Tag.ToString = "Active" Then
                Product.ExternalCode = cboExternalProductcode.SelectedValue.ToString
            Else
                Product.ExternalCode = txtExternalProductCode.Text
            End If

            Dim BlnNewProduct As Boolean = False

            ' The ID has to be tested before Save, because Product.ID is used afterwards as the
            ' saved product's ID; from here on, this flag is what records that the product was
            ' new.
            If Product.ID = Guid.Empty Then BlnNewProduct = True

            'SAVE
            Product.Save(frmProducts.CurrentUser)

            If BlnNewProduct = True Then

                'Assign Default QA attributes to the product
                AssignNewProductQAAttributes()

                ' A new finished product in percentage mode gets a bill-of-material row for
                ' itself: one unit, no waste, 100% of the produce, in the product's own group.
                If optPercentage.Checked AndAlso chkFinished.Checked Then
                    Dim BOMSelf As New DalviTra.Bill_Of_Material
                    BOMSelf.Product = Product.ID
                    BOMSelf.Units = 1
                    BOMSelf.WasteFactor = 0
                    BOMSelf.LastModifiedBy = frmProducts.CurrentUser.ID
                    BOMSelf.ProductGroup = Product.ProductGroup
                    BOMSelf.ProducePercentage = 100
                    BOMSelf.Save()
                End If

            End If

            ' OK is set only once the save has succeeded; setting DialogResult also closes the
            ' modal dialog.
            DialogResult = Windows.Forms.DialogResult.OK


            ' When the BOM mode differs from the one LoadData read (a new product starts from
            ' True), each BOM row listed for the product is loaded by ID, and those whose Product
            ' is Guid.Empty are deleted.
            If Not BOMPercentageOnLoad = Product.BOMPercentage Then

                'Remove the units for each raw material when changing the BOM value
                For Each row As DataRow In DalviTra.Bill_Of_Material.List(Product.ID).Rows

                    'remove bill of materials which are no longer needed
                    Dim BOMS As New DalviTra.Bill_Of_Material(New Guid(row.Item("ID").ToString))
                    If BOMS.Product = Guid.Empty Then
                        BOMS.Delete()
                    End If

                Next

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "frmProductDetails.cmdSave_Click")
            Log.Exception(frmProducts.CurrentUser, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Copies QA attributes from the template product named by the Product_QA_Template_ID setting
    ''' onto the newly saved product, asking separately for the raw-material and finished sets.
    ''' Guid.Parse throws if the setting is not a GUID; that ends here in a message box and a log
    ''' entry, with nothing copied.
    ''' </summary>
    Private Sub AssignNewProductQAAttributes()
        Try
            Dim QATemplateProduct As DalviTra.Product = New DalviTra.Product(Guid.Parse(DalviTra.Settings.Setting("Product_QA_Template_ID", False)))

            ' Raw-material attributes (False as the third List argument) are offered only when the
            ' product is a raw material and chkQARaw is ticked.
            If Product.RawMaterial And chkQARaw.Checked Then
                Dim QA As DataTable = DalviTra.QA_Product_Attribute.List(True, QATemplateProduct.ID, False)

                If QA.Rows IsNot Nothing And QA.Rows.Count > 0 Then
                    If MessageBox.Show(String.Format(My.Resources.Strings.Copy_Attributes_Body, My.Resources.Strings.Raw_Material), My.Resources.Strings.Copy, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                        For Each row As DataRow In QA.Rows
                            ' Each copy loads the template attribute, clears its ID and points it
                            ' at this product before Save(False), the same empty-ID convention the
                            ' form uses for new products.
                            Dim NewQA As DalviTra.QA_Product_Attribute = New DalviTra.QA_Product_Attribute(New Guid(row("ID").ToString))
                            NewQA.ID = Guid.Empty
                            NewQA.Product = Product.ID
                            NewQA.Save(False)
                        Next

                    End If
                End If

            End If

            ' Finished-product attributes use True as the third List argument. A product that is
            ' both raw and finished can be offered both sets, with one prompt each.
            If Product.Finished And chkQAFin.Checked Then
                Dim QA As DataTable = DalviTra.QA_Product_Attribute.List(True, QATemplateProduct.ID, True)

                If QA.Rows IsNot Nothing And QA.Rows.Count > 0 Then
                    If MessageBox.Show(String.Format(My.Resources.Strings.Copy_Attributes_Body, My.Resources.Strings.Finished_Product), My.Resources.Strings.Copy, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                        For Each row As DataRow In QA.Rows
                            Dim NewQA As DalviTra.QA_Product_Attribute = New DalviTra.QA_Product_Attribute(New Guid(row("ID").ToString))
                            NewQA.ID = Guid.Empty
                            NewQA.Product = Product.ID
                            NewQA.Save(False)
                        Next

                    End If
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "frmProductDetails.AssignNewProductQAAttributes")
            Log.Exception(frmProducts.CurrentUser, ex)
        End Try
    End Sub
#End Region

#Region "Load Details"
    ''' <summary>
    ''' Copies the stored product into the controls. It must run after Load has bound the combos,
    ''' because it selects by ID. Errors are rethrown with the method name added after a carriage
    ''' return, and Load's handler reports them.
    ''' </summary>
    Protected Sub LoadData()
        Try
            txtProduct.Text = Product.ProductCode
            txtName.Text = Product.Name
            chkEnabled.Checked = Product.Enabled
            cboGroup.SelectedValue = Product.ProductGroup
            numUnit.Value = Product.Unit
            cboUOM.SelectedValue = Product.UnitOfMeasure
            cboPreferredCustomer.SelectedValue = Product.PreferredCustomer
            chkFinished.Checked = Product.Finished
            chkRawMaterial.Checked = Product.RawMaterial
            numDefaultTraysPerpallet.Value = Product.DefaultTraysPerPallet
            cboPalletType.SelectedValue = Product.PalletType
            cboTrayType.SelectedValue = Product.TrayType
            txtAccountingCode.Text = Product.AccountingCode
            numUnitsInTray.Value = Product.UnitsInTray
            cboVat.SelectedValue = Product.VatCode
            numTrayWeight.Value = Product.DefaultTrayWeight
            txtNominalCode.Text = Product.NominalCode
            optBin.Checked = Product.BinProduct
            optBulk.Checked = Product.BulkProduct
            txtBelbevikCode.Text = Product.BelbevikCode
            numCosting_Overhead.Value = Product.Costing_Overhead_Rate_Tray
            numCosting_Transport.Value = Product.Costing_Transport_Rate_Tray
            cboDefaultColdStore.SelectedValue = Product.DefaultColdStore
            chkWarnOnTouchscreen.Checked = Product.WarnBeforeUsingOnTS
            txtTag.Text = Product.Tag
            txtShortName.Text = Product.ShortName
            chkExportStock.Checked = Product.ExportStock

            ' The Tag set in Load decides which control receives the external code.
            If cboExternalProductcode.Tag.ToString = "Active" Then
                cboExternalProductcode.SelectedValue = Product.ExternalCode
            Else
                txtExternalProductCode.Text = Product.ExternalCode
            End If

            If Not QAHours Then
                ' Day mode divides the stored hours by 24 and rounds with Convert.ToInt32, which
                ' rounds halves to even. For example, 72 hours shows 3 days, 60 hours gives 2.5
                ' and shows 2, and the -1 stored for zero shows 0.
                numQARetestDays.Value = Convert.ToInt32(Product.QARetestDays / 24.0)
                numOldStockDays.Value = Convert.ToInt32(Product.OldStockDays / 24.0)
            Else
                'Do nothing as both values will be in hours
                numQARetestDays.Value = Product.QARetestDays
                numOldStockDays.Value = Product.OldStockDays
            End If


            ' Both option buttons are set explicitly rather than relying on the group to clear the
            ' other one.
            If Product.BOMPercentage Then
                'Percentage option selected
                optPercentage.Checked = True
                optUnits.Checked = False

            Else
                'Units selected option selected
                optPercentage.Checked = False
                optUnits.Checked = True

            End If

            ' Remembers the loaded BOM mode so cmdSave_Click can tell whether the user switched
            ' it.
            BOMPercentageOnLoad = Product.BOMPercentage

            'Warn about using on touchscreen only applies to Finished 
            If chkFinished.Checked Then
                chkWarnOnTouchscreen.Visible = True
            Else
                chkWarnOnTouchscreen.Visible = False
            End If
        Catch ex As Exception
            Throw New Exception(String.Format("{0}{1}{2}", ex.Message, vbCr, "frmProductDetails.LoadData"))
        End Try
    End Sub
#End Region

#Region "QA Button Click"
    ''' <summary>
    ''' Requires the QA licence, then opens the QA attribute editor for this product. Afterwards the
    ''' specification list is rebuilt by calling cboGroup_SelectedValueChanged directly, and the
    ''' earlier choice is reselected, because the rebuild replaces the list.
    ''' </summary>
    Private Sub cmdQAAttributes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQAAttributes.Click
        Try
            If Not PritaRia.Licensed_Modules.QA Then
                MessageBox.Show(PritaRia.Licensed_Modules.Missing_Licensed_Message, "Licence Invalid", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            'product attribute maintenanance
            Dim frmQA As QA_Attribute_Maintenance.frmQA_Attributes

            frmQA = New QA_Attribute_Maintenance.frmQA_Attributes
            frmQA.ShowDialog(frmProducts.CurrentUser, Product)
            frmQA = Nothing

            ' Refresh the specifications, keeping the current choice
            Dim currentSpecification As Object = cboSpecification.SelectedValue
            cboGroup_SelectedValueChanged(sender, e)
            If currentSpecification IsNot Nothing Then cboSpecification.SelectedValue = currentSpecification


        Catch ex As Exception
            MessageBox.Show(ex.Message, "frmProductDetails.cmdQAAttributes_Click")
            Log.Exception(frmProducts.CurrentUser, ex)
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Ticking Finished shows the BOM options and the touchscreen warning, and ticks the warning
    ''' each time. Unticking hides both, clears the warning and resets BOM mode to percentage.
    ''' LoadData sets chkFinished before the warning box and BOM options, so stored values override
    ''' what this handler sets. It then reruns the raw-material handler so the QA copy choices
    ''' follow the new type.
    ''' </summary>
    Private Sub chkFinished_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFinished.CheckedChanged
        Try

            If chkFinished.Checked Then
                grpBOM.Visible = True
                chkWarnOnTouchscreen.Visible = True
                chkWarnOnTouchscreen.Checked = True
            Else
                grpBOM.Visible = False
                optPercentage.Checked = True
                optUnits.Checked = False
                chkWarnOnTouchscreen.Visible = False
                chkWarnOnTouchscreen.Checked = False
            End If

            chkRawMaterial_CheckedChanged(sender, e)


        Catch ex As Exception
            MessageBox.Show(ex.Message, "frmProductDetails.chkFinished_CheckedChanged")
            Log.Exception(frmProducts.CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the specification list for the selected group with a leading "No Specification" row
    ''' of Guid.Empty, which discards the current choice. Callers that need it keep and restore it:
    ''' Load sets cboSpecification after the group, and cmdQAAttributes_Click saves and resets it.
    ''' </summary>
    Private Sub cboGroup_SelectedValueChanged(sender As Object, e As EventArgs) Handles cboGroup.SelectedValueChanged
        Try
            Dim dt As DataTable = DalviTra.Product_Specification_Header.List(True, New Guid(cboGroup.SelectedValue.ToString))
            Dim r As DataRow = dt.NewRow
            r("ID") = Guid.Empty
            r("Reference") = "No Specification"
            dt.Rows.InsertAt(r, 0)
            cboSpecification.DataSource = dt
            cboSpecification.DisplayColumns = "Number;Reference;Valid To"
            cboSpecification.ValueMember = "ID"
        Catch ex As Exception
            MessageBox.Show(ex.Message, "frmProductDetails.cboGroup_SelectedValueChanged")
            Log.Exception(frmProducts.CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the example label from the unit, units per tray and UOM text, and locks the tray
    ''' weight for kilogram products. For example, Kg(s) with unit 10 and 20 per tray reads "outer
    ''' weight of 10 kg that has 20 packs weighing 500 gm's each" (10 / 20 * 1000), and the tray
    ''' weight becomes 10.
    ''' </summary>
    Private Sub ExampleText()
        Try
            ' Both labels start hidden; only the Kg(s) and Head(s) branches can show one.
            lblExample.Visible = False
            lblError.Visible = False

            If cboUOM.Text.Trim = "Kg(s)" Then
                lblExample.Text = String.Format("Product has an outer weight of {0} kg that has {1} packs weighing {2} gm's each", _
                                                numUnit.Value, _
                                                numUnitsInTray.Value, Math.Round(numUnit.Value / numUnitsInTray.Value * 1000, 2))
                'Add line in the help for pallet / tray counts
                lblExample.Visible = True

                'Deactivate maual entry of tray weight
                numTrayWeight.Enabled = False
                ' For kilogram products the tray weight mirrors the unit size and cannot be typed.
                numTrayWeight.Value = numUnit.Value
            Else
                'allow editing of tray weight.
                numTrayWeight.Enabled = True
            End If

            ' For Head(s), 12 heads with 12 per tray gives a ratio of 1 and shows the example.
            ' With 12 and 6 the ratio is 2, so the error label shows instead and the example stays
            ' hidden.
            If cboUOM.Text.Trim = "Head(s)" Then
                lblExample.Text = String.Format("Product has an outer count of {0} heads that has {1} heads of count each being {2} head", _
                                                numUnit.Value, _
                                                numUnitsInTray.Value, Math.Round((numUnit.Value / numUnitsInTray.Value), 2))
                'Add line in the help for pallet / tray counts
                If numUnit.Value / numUnitsInTray.Value <> 1 Then
                    lblError.Visible = True
                Else
                    lblExample.Visible = True
                End If


            End If

            ' Unit(s), MIXED and Bunches clear the example text. Any other UOM keeps the earlier
            ' text, which stays hidden because both labels were hidden at the top.
            If cboUOM.Text.Trim = "Unit(s)" Then

                'remove the line as it can be misleading
                lblExample.Text = String.Empty
            End If

            If cboUOM.Text.Trim = "MIXED" Then

                'remove the line as it can be misleading
                lblExample.Text = String.Empty
            End If

            If cboUOM.Text.Trim = "Bunches" Then

                'remove the line as it can be misleading
                lblExample.Text = String.Empty
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "frmProductDetails.ExampleText")
            Log.Exception(frmProducts.CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Units per tray feeds both example formulas, so every change reruns ExampleText.
    ''' </summary>
    Private Sub numUnitsInTray_ValueChanged(sender As Object, e As EventArgs) Handles numUnitsInTray.ValueChanged
        Try

            ExampleText()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "frmProductDetails.numUnitsInTray_ValueChanged")
            Log.Exception(frmProducts.CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' A zero tray weight shows an orange light rather than red, and cmdSave_Click does not check
    ''' it.
    ''' </summary>
    Private Sub numTrayWeight_ValueChanged(sender As Object, e As EventArgs) Handles numTrayWeight.ValueChanged
        Try

            If numTrayWeight.Value > 0 Then
                imgTrayWeight_Left.Image = My.Resources.GreenLight_Left
                imgTrayWeight_Right.Image = My.Resources.GreenLight_Right
            Else
                imgTrayWeight_Left.Image = My.Resources.OrangeLight_Left
                imgTrayWeight_Right.Image = My.Resources.OrangeLight_Right
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "frmProductDetails.numTrayWeight_ValueChanged")
            Log.Exception(frmProducts.CurrentUser, ex)
        End Try
    End Sub

    Private Sub cboUOM_SelectedValueChanged(sender As Object, e As EventArgs) Handles cboUOM.SelectedValueChanged

    End Sub

    ''' <summary>
    ''' Does nothing until Product exists, and only acts while its ID is Guid.Empty. A product that
    ''' is both raw and finished shows the copy panel with both sets ticked; otherwise the panel
    ''' hides and each copy box follows its type checkbox. These boxes decide what
    ''' AssignNewProductQAAttributes offers after the first save.
    ''' </summary>
    Private Sub chkRawMaterial_CheckedChanged(sender As Object, e As EventArgs) Handles chkRawMaterial.CheckedChanged

        Try
            If Not Product Is Nothing Then
                If Product.ID = Guid.Empty Then
                    'Only display the copy clause for new Products
                    If chkRawMaterial.Checked And chkFinished.Checked Then
                        pnlCopyAttributesFrom.Visible = True
                        chkQAFin.Checked = True
                        chkQARaw.Checked = True
                    Else
                        pnlCopyAttributesFrom.Visible = False

                        'Set the QA Attributes to copy based on the product type selected
                        chkQAFin.Checked = chkFinished.Checked
                        chkQARaw.Checked = chkRawMaterial.Checked
                    End If
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "frmProductDetails.chkRawMaterial_CheckedChanged")
            Log.Exception(frmProducts.CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the transform in the current grid row, or in the first row when none is current. It
    ''' then reloads through tcMain_SelectedIndexChanged, which rebuilds only while the
    ''' Transformation tab is selected.
    ''' </summary>
    Private Sub cmdTransform_Delete_Click(sender As Object, e As EventArgs) Handles cmdTransform_Delete.Click
        Try
            If dgvTransform.Rows.Count > 0 Then
                Dim ID As Guid
                If dgvTransform.CurrentRow Is Nothing Then
                    ID = dgvTransform.Rows(0).Cells("ID").Value
                Else
                    ID = dgvTransform.CurrentRow.Cells("ID").Value
                End If

                'Delete the current selected
                Dim Transformation As New DalviTra.Product_Transform(ID)

                Transformation.Delete()
                'Refresh the details
                tcMain_SelectedIndexChanged(cmdTransform_Delete, e)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "frmProductDetails.cmdTransform_Delete_Click")
            Log.Exception(frmProducts.CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Links this product to the product chosen in cboTransform_Product, then reloads the tab so
    ''' the chosen product leaves the list of choices.
    ''' </summary>
    Private Sub cmdTransform_Add_Click(sender As Object, e As EventArgs) Handles cmdTransform_Add.Click
        Try
            'Save the new conversion
            If Not cboTransform_Product.SelectedValue Is Nothing Then
                Dim NewTransform As New DalviTra.Product_Transform

                'Save the current transformation
                NewTransform.Product = Product.ID
                NewTransform.NewProduct = New Guid(cboTransform_Product.SelectedValue.ToString)
                NewTransform.Save(frmProducts.CurrentUser)

                'Refresh view
                tcMain_SelectedIndexChanged(cmdTransform_Add, e)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "frmProductDetails.cmdTransform_Add_Click")
            Log.Exception(frmProducts.CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Runs on every tab change but only does work on the Transformation tab. It loads this
    ''' product's transforms and the products in the same group. It then removes from the choices
    ''' the products already linked, matched on the "Secondary ID" column, and the product itself.
    ''' </summary>
    Private Sub tcMain_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tcMain.SelectedIndexChanged
        Try
            If tcMain.SelectedTab Is tabTransformation Then
                'Get existing relationships
                Dim Transforms As DataTable = DalviTra.Product_Transform.List(Product)

                'Load product data in to combobox
                Dim AvailableProducts As DataTable = DalviTra.Product.List(Product.ProductGroup)

                'Remove any existing relationship
                For Each row As DataRow In Transforms.Rows
                    ' Select builds a filter with the ID in quotes. Delete may only mark a row as
                    ' deleted, and AcceptChanges below removes marked rows before the table is
                    ' bound.
                    Dim rows() As DataRow = AvailableProducts.Select($"[ID] = '{row("Secondary ID")}'")
                    For r As Integer = 0 To rows.Length - 1
                        rows(r).Delete()
                    Next
                Next

                'Remove self as option
                Dim selfrows() As DataRow = AvailableProducts.Select($"[ID] = '{Product.ID}'")

                For r As Integer = 0 To selfrows.Length - 1
                    selfrows(r).Delete()
                Next

                AvailableProducts.AcceptChanges()

                cboTransform_Product.DataSource = AvailableProducts
                cboTransform_Product.ValueMember = "ID"
                cboTransform_Product.DisplayColumns = "Code;Name"

                'show existing relationships
                dgvTransform.DataSource = Transforms
                ' Hides the Product column and every Guid-typed column, leaving only the readable
                ' columns of the transforms in view.
                dgvTransform.Columns("Product").Visible = False

                For Each Col As DataGridViewColumn In dgvTransform.Columns
                    If Col.ValueType Is GetType(Guid) Then Col.Visible = False
                Next

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "frmProductDetails.cmdTransform_Add_Click")
            Log.Exception(frmProducts.CurrentUser, ex)
        End Try
    End Sub
End Class
