' Lets a user enter a new consignment line, or edit a saved one, in a modal dialog opened through
' the ShowDialog overload. That overload stores the user, line ID, expected date, supplier and
' lock flag before the form loads. Load binds the lists, several of them headed by a NONE row
' whose empty Guid later becomes DBNull, and for a saved line calls LoadData, which steps through
' the field, plot, plot reference, product group and product handlers in order so each one
' rebuilds the next list. Own-supply lines pick a field, plot and plot reference, each with red
' and green light images, while other suppliers show VAT instead. The quantity, pallet, price and
' date handlers call each other to keep their figures in step. cmdSave_Click either logs history
' and saves a saved line, or hands a new line to the entry screen's pending lines and grid, and
' lines with received quantities are locked down through the Toggles methods.
Imports DalviTra
Imports DalviTra.Product
Imports Common_Tasks.ComboBoxHelpers

''' <summary>
''' The handlers share the fields below and call one another directly, so the order of assignments
''' inside each handler decides which lists and values survive.
''' </summary>
Public Class frmConsignment_Entry_Details

#Region "Properties"
    ''' <summary>
    ''' Set by cboProduct_SelectedIndexChanged and Nothing until a product is chosen; the quantity
    ''' handlers read it to skip pallet maths for bulk products, and Despatchable reads its Finished
    ''' flag.
    ''' </summary>
    Protected Product As DalviTra.Product
    Protected Farm As DalviTra.Farm
    Protected Plot As DalviTra.Plot
    Protected ProductGroup As DalviTra.Product_Group
    Protected Field As DalviTra.Field
    Protected Customer As DalviTra.Customer
    ''' <summary>
    ''' Set by the plot reference handler and cleared when no reference is chosen; cmdSave_Click
    ''' reads its harvest dates to note a new own-supply line expected outside them.
    ''' </summary>
    Protected PlotReference As DalviTra.Plot_Reference
    ''' <summary>
    ''' The line being edited or built: ShowDialog loads it from the given ID, Load reloads it or
    ''' replaces it with a blank one for an empty ID, and cmdSave_Click fills it from the controls.
    ''' </summary>
    Protected Consignment_Line As DalviTra.Consignment_Detail
    ''' <summary>
    ''' VAT code chosen in cboVat; while it is Nothing the price handler shows a zero line value and
    ''' cmdSave_Click stores a VAT of 0.
    ''' </summary>
    Protected Vat As DalviTra.Vat
    ''' <summary>
    ''' Passed to ShowDialog; stamps LastModifiedBy and CreatedBy and goes with every logged
    ''' exception.
    ''' </summary>
    Protected CurrentUser As DalviTra.User
    ''' <summary>
    ''' True when the line already has received quantities; the handlers then leave the product
    ''' group, product and variety lists alone, and the lockdown methods disable the product and
    ''' quantity groups.
    ''' </summary>
    Protected EditRecordWithReceivedQty As Boolean
    ''' <summary>
    ''' Empty Guid for a new line; Load uses it to choose between a blank line and reloading the
    ''' saved one.
    ''' </summary>
    Private Property DetailLineID As Guid
    ''' <summary>
    ''' Filters the own-supply plot list, keys the price schedule lookup and is compared with the
    ''' plot reference harvest dates when a new line is saved.
    ''' </summary>
    Private Property ExpectedDate As Date
    ''' <summary>
    ''' Switches the form between the field, plot and harvest layout and the VAT layout, and changes
    ''' which checks cmdSave_Click makes.
    ''' </summary>
    Private Property OwnSupplier As Boolean
    ''' <summary>
    ''' Supplier of the consignment; its produce country and region seed a new line, its ID keys the
    ''' price schedule, and it lists plots for a new line from another supplier.
    ''' </summary>
    Protected Property Supplier As DalviTra.Supplier
#End Region

    ''' <summary>
    ''' cmdSave and cboPlotReference are wired here, not with Handles, so adding a Handles clause to
    ''' either handler would make it run twice per event.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        AddHandler cmdSave.Click, AddressOf cmdSave_Click
        AddHandler cboPlotReference.SelectedValueChanged, AddressOf cboPlotReference_SelectedIndexChanged
    End Sub

#Region "Load"
    ''' <summary>
    ''' Everything Load needs is stored before the base ShowDialog is called, because Load runs
    ''' inside that call. The line is constructed from DetailID even when it is empty, since Load
    ''' reads its TrayType, ProductGroupID and ID on both the new and saved paths. If any step
    ''' throws, the error is shown and logged and the dialog still opens.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal User_ As DalviTra.User, ByVal DetailID As Guid, ByVal ExpectedDate_ As Date, ByVal OwnSupplier_ As Boolean, ByVal Supplier_ As DalviTra.Supplier, ByVal EditedRecordWithReceivedQty_ As Boolean) As System.Windows.Forms.DialogResult
        Try
            CurrentUser = User_
            DetailLineID = DetailID
            ExpectedDate = ExpectedDate_
            OwnSupplier = OwnSupplier_
            Supplier = Supplier_

            Consignment_Line = New DalviTra.Consignment_Detail(DetailID)
            EditRecordWithReceivedQty = EditedRecordWithReceivedQty_

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Consignments.frmConsignment_Entry_Details.ShowDialog")
            Log.Exception(CurrentUser, ex)
        End Try
        Return MyBase.ShowDialog()
    End Function

    ''' <summary>
    ''' Any close saves user settings and disposes the form, so nothing on it should be read once
    ''' ShowDialog has returned.
    ''' </summary>
    Private Sub frmConsignment_Entry_Details_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        My.Settings.Save()
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Runs inside ShowDialog after the fields are set: lists are bound first, then the
    ''' supplier-specific layout, then either a new line's defaults or LoadData; the selections at
    ''' the end depend on those lists already being in place.
    ''' </summary>
    Private Sub frmConsignment_Entry_Details_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            cboCountry.DataSource = Country.List(True)
            ' A NONE row with an empty Guid goes in at index 0, so "no country" is a selectable
            ' item; Chosen and the grid code in cmdSave_Click turn that empty Guid into DBNull.
            Dim countryNONERow As DataRow = DirectCast(cboCountry.DataSource, DataTable).NewRow
            countryNONERow("ID") = Guid.Empty
            countryNONERow("Country") = "NONE"
            DirectCast(cboCountry.DataSource, DataTable).Rows.InsertAt(countryNONERow, 0)
            cboCountry.DisplayColumns = "Country"
            cboCountry.ValueMember = "ID"

            ' Same NONE-row pattern; choosing the empty preferred customer disables the depot day
            ' options in cboPreferredCustomer_SelectedValueChanged.
            cboPreferredCustomer.DataSource = DalviTra.Customer.List(True, Nothing)
            Dim nonerowPreferred As DataRow = DirectCast(cboPreferredCustomer.DataSource, DataTable).NewRow
            nonerowPreferred("ID") = Guid.Empty
            nonerowPreferred("Name") = "No Preferred Customer"
            DirectCast(cboPreferredCustomer.DataSource, DataTable).Rows.InsertAt(nonerowPreferred, 0)
            cboPreferredCustomer.DisplayColumns = "Name"
            cboPreferredCustomer.ValueMember = "ID"

            cboPalletType.DataSource = DalviTra.PalletType.List()
            Dim palletNONERow As DataRow = DirectCast(cboPalletType.DataSource, DataTable).NewRow
            palletNONERow("ID") = Guid.Empty
            palletNONERow("Name") = "NONE"
            DirectCast(cboPalletType.DataSource, DataTable).Rows.InsertAt(palletNONERow, 0)
            cboPalletType.DisplayColumns = "Name"
            cboPalletType.ValueMember = "ID"

            'both expected and actualised can use the same list
            If Consignment_Line Is Nothing Then
                cboTrayType.DataSource = DalviTra.TrayType.List(True, Nothing)
            Else
                cboTrayType.DataSource = DalviTra.TrayType.List(True, Consignment_Line.TrayType)
            End If

            Dim trayNONERow As DataRow = DirectCast(cboTrayType.DataSource, DataTable).NewRow
            trayNONERow("ID") = Guid.Empty
            trayNONERow("Name") = "NONE"
            DirectCast(cboTrayType.DataSource, DataTable).Rows.InsertAt(trayNONERow, 0)
            cboTrayType.DisplayColumns = "Name"
            cboTrayType.ValueMember = "ID"

            ' Own supply: the plot comes from the field and plot combos, the plot handler sets the
            ' variety so the variety combo is disabled, and the VAT controls are hidden.
            If OwnSupplier Then
                cboVariety.Enabled = False

                ' Only fields are bound here; cboField_SelectedIndexChanged binds the plots for
                ' whichever field is selected.
                cboField.DataSource = DalviTra.Field.List(True, Nothing)
                cboField.DisplayColumns = "Field;Name"
                cboField.ValueMember = "ID"

                ' Only when a plot is already selected: groups are limited to that plot, and a
                ' group whose Enabled flag is off disables product entry and the Save button.
                If Not cboPlot.SelectedValue Is Nothing Then
                    Dim oPlot As New DalviTra.Plot(New Guid(cboPlot.SelectedValue.ToString))
                    Dim aProduct_Group As New Product_Group(oPlot.ProductGroupID)
                    cboProductGroup.DataSource = Product_Group.ProductGroups(New Guid(cboPlot.SelectedValue.ToString), Consignment_Line.ProductGroupID, True)
                    cboProductGroup.DisplayColumns = "Name"
                    cboProductGroup.ValueMember = "ID"
                    grpProduct.Enabled = aProduct_Group.Enabled
                    cmdSave.Enabled = aProduct_Group.Enabled
                End If

                pnlField.Visible = True
                gpHarvest.Visible = True
                cboVat.Visible = False
                lblVat.Visible = False
                pnlVat.Visible = False
                lblLineValue_Value.Text = Format(0, "c2")
                ' Run directly so the plot lights, plot reference dates and cboPlot's enabled
                ' state match the current list even when no selection change fires.
                Me.cboPlot_SelectedIndexChanged(Me, e)

            Else
                ' Other suppliers may choose any product group; the line's own group is passed to
                ' the list and then selected.
                cboProductGroup.DataSource = Product_Group.ProductGroups(Nothing, False, Consignment_Line.ProductGroupID, True)
                cboProductGroup.DisplayColumns = "Name"
                cboProductGroup.ValueMember = "ID"
                cboProductGroup.SelectedValue = Consignment_Line.ProductGroupID
                gpHarvest.Visible = False
                pnlField.Visible = False

                cboVat.Visible = True
                lblVat.Visible = True
                pnlVat.Visible = True

                ' Other suppliers' plots are listed by supplier: a new line uses the Supplier
                ' given to ShowDialog, while a saved line looks up the supplier of its consignment
                ' header.
                If Consignment_Line.ID = Guid.Empty Then
                    cboPlot.DataSource = DalviTra.Plot.List(True, Supplier)
                    cboPlot.DisplayColumns = "Code;Name"
                    cboPlot.ValueMember = "ID"
                Else
                    Dim oConsignment As New Consignment(Consignment_Line.HeaderID)

                    cboPlot.DataSource = DalviTra.Plot.List(True, New DalviTra.Supplier(oConsignment.Supplier))
                    cboPlot.DisplayColumns = "Code;Name"
                    cboPlot.ValueMember = "ID"
                End If
            End If

            'This method is always called so if we are editting, then do not clear the boxes
            'that matter.
            If DetailLineID = Guid.Empty Then
                ' A new line starts blank and takes the supplier's produce country and region as
                ' its origin.
                Consignment_Line = New DalviTra.Consignment_Detail
                lblConsignmentLine.Text = "NEW CONSIGNMENT LINE"
                cboCountry.SelectedValue = Supplier.ProduceCountry
                ' The region list is rebuilt here as well as in cboCountry_SelectedValueChanged,
                ' because that handler runs only when the country value actually changes; the list
                ' must exist before the supplier's region can be selected.
                cboRegion.DataSource = DalviTra.Region.List(If(cboCountry.SelectedValue, New Guid), True)
                Dim avalue As DataRow = DirectCast(cboRegion.DataSource, DataTable).NewRow
                avalue("ID") = Guid.Empty
                avalue("Region") = "NONE"
                DirectCast(cboRegion.DataSource, DataTable).Rows.InsertAt(avalue, 0)
                cboRegion.DisplayColumns = "Region"
                cboRegion.ValueMember = "ID"
                cboRegion.SelectedValue = Supplier.ProduceRegion
            Else
                ' The line is reloaded and LoadData replays the selection cascade. Country is set
                ' before region because the country handler rebuilds the region list and would
                ' drop an earlier region choice.
                Consignment_Line = New DalviTra.Consignment_Detail(DetailLineID)
                LoadData()
                cboCountry.SelectedValue = Consignment_Line.Country
                cboRegion.SelectedValue = Consignment_Line.Region
                ' Variety goes last because the plot handler sets it and the group handler rebinds
                ' its list while LoadData runs.
                cboVariety.SelectedValue = Consignment_Line.Variety
            End If

            'Don't set the Vat object to be null if editing a record.
            If Not cboVat.SelectedValue Is Nothing Then Vat = New DalviTra.Vat(New Guid(cboVat.SelectedValue.ToString))


        Catch ex As Exception
            MessageBox.Show(ex.Message, "Consignments.frmConsignment_Entry_Details.frmConsignment_Entry_Details_Load")
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Puts a saved line on the form. Field, plot and plot reference go first because each handler
    ''' rebuilds the next list, then group and product, whose handler sets the product's defaults;
    ''' the saved quantities, price, containers, customer and comments then replace those defaults.
    ''' A line with received quantities is locked by the lockdown of its supplier path instead.
    ''' </summary>
    Protected Sub LoadData()
        ' The title shows the saved product name, and the despatchable box is set before the
        ' product lists are rebuilt because the group handler filters products by it.
        lblConsignmentLine.Text = String.Format("CONSIGNMENT LINE: {0}", Consignment_Line.ProductName)
        chkDespatchable.Checked = Consignment_Line.Despatchable

        ' Locked lines go through the lockdown methods, which select the saved values without the
        ' handlers clearing lists; for own supply the user is first told that only field and plot
        ' can change.
        If EditRecordWithReceivedQty Then
            If OwnSupplier Then
                MessageBox.Show(My.Resources.Strings.CanOnlyChangeFieldAndPlotsOwnSupplier, My.Resources.Strings.CanOnlyChangeFieldAndPlotsOwnSupplier_Caption, MessageBoxButtons.OK, MessageBoxIcon.Information)
                EditLockdownOwnSupplier()
            Else
                EditLockDownNONOwnSupplier()
            End If
        Else
            If OwnSupplier Then
                cboField.SelectedValue = Consignment_Line.FieldID
                cboPlot.SelectedValue = Consignment_Line.PlotID
                cboPlotReference.SelectedValue = Consignment_Line.PlotRefID
            ElseIf Consignment_Line.PlotID <> Guid.Empty Then
                cboPlot.SelectedValue = Consignment_Line.PlotID
            End If
            cboProductGroup.SelectedValue = Consignment_Line.ProductGroupID
            cboProduct.SelectedValue = Consignment_Line.ProductID
        End If
        ' The product handler does not run when the saved product is already the selected one.
        If Product Is Nothing OrElse Product.ID <> Consignment_Line.ProductID Then cboProduct_SelectedIndexChanged(Me, EventArgs.Empty)

        ' NumericUpDown throws when given a value below its Minimum, so a saved quantity under it
        ' is raised to the minimum; trays are set before trays per pallet so the pallet count
        ' follows both.
        numTrays.Value = Math.Max(Consignment_Line.Quantity, numTrays.Minimum)
        ' A zero stored value keeps the default trays per pallet that the product handler set.
        If Consignment_Line.TraysPerPallet > 0 Then numTraysPerPallet.Value = Consignment_Line.TraysPerPallet
        ' Replaces the schedule price the product handler just set, so the saved price is what the
        ' user sees.
        numPricePerTray.Value = Consignment_Line.UnitPrice
        cboPalletType.SelectedValue = Consignment_Line.PalletType
        cboTrayType.SelectedValue = Consignment_Line.TrayType
        cboPreferredCustomer.SelectedValue = Consignment_Line.PreferredCustomer
        ' When the box changes, its handler runs before the date is set; setting the date then
        ' recomputes the pallet dates through dtpDepotDay_ValueChanged.
        If Consignment_Line.DepotDate.HasValue Then
            chkUseDepotDay.Checked = True
            dtpDepotDay.Value = Consignment_Line.DepotDate.Value
        End If
        txtComments.Text = Consignment_Line.Comments
    End Sub

#End Region

#Region "Fields"
    ''' <summary>
    ''' Start of the own-supply cascade. Clearing the plot reference list here, and the group,
    ''' product and variety lists on unlocked lines, stops choices made for an earlier field from
    ''' surviving.
    ''' </summary>
    Private Sub cboField_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboField.SelectedValueChanged
        Try
            'Reset the TOP line cbo first.
            cboPlotReference.DataSource = Nothing

            If EditRecordWithReceivedQty = False Then cboProductGroup.DataSource = Nothing
            If EditRecordWithReceivedQty = False Then cboProduct.DataSource = Nothing
            If EditRecordWithReceivedQty = False Then cboVariety.DataSource = Nothing

            If Not cboField.SelectedValue Is Nothing Then
                ' A bound ComboBox reports its DataRowView as SelectedValue while ValueMember is
                ' not yet set, so only a Guid counts as a real choice here and in the handlers
                ' below.
                If cboField.SelectedValue.GetType Is Type.GetType("System.Guid") Then
                    imgField_Left.Image = My.Resources.GreenLight_Left
                    imgField_Right.Image = My.Resources.GreenLight_Right

                    ' Plots are filtered by the field, the own-supply flag and the expected date,
                    ' which is passed as both ends of the range.
                    cboPlot.DataSource = DalviTra.Plot.List(True, ExpectedDate.Date, ExpectedDate.Date, New Guid(cboField.SelectedValue.ToString), OwnSupplier)
                    cboPlot.DisplayColumns = "Code;Name"
                    cboPlot.ValueMember = "ID"
                End If
            Else
                imgField_Left.Image = My.Resources.RedLight_Left
                imgField_Right.Image = My.Resources.RedLight_Right
            End If

            'Change in Field could result in a NULL Plot and ProductGroup.
            If cboPlot.SelectedValue Is Nothing Then
                imgPlot_Left.Image = My.Resources.RedLight_Left
                imgPlot_Right.Image = My.Resources.RedLight_Right
            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message, "Consignments.frmConsignment_Entry_Details.cboField_SelectedIndexChanged")
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub


    Private Sub cboPlot_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboPlot.SelectedValueChanged
        Try
            'Reset the TOP line cbo first.
            numTraysPerPallet.Value = 1
            numPallets.Value = 1
            If Not cboPlot.SelectedValue Is Nothing Then
                If cboPlot.SelectedValue.GetType Is Type.GetType("System.Guid") Then
                    imgPlot_Left.Image = My.Resources.GreenLight_Left
                    imgPlot_Right.Image = My.Resources.GreenLight_Right

                    ' Locked lines keep their saved product group and variety; only the lights and
                    ' plot references follow the new plot.
                    If EditRecordWithReceivedQty = False Then

                        If Not cboPlot.SelectedValue Is Nothing And Guid.TryParse(cboPlot.SelectedValue.ToString, Nothing) Then
                            Dim oPlot As New DalviTra.Plot(New Guid(cboPlot.SelectedValue.ToString))
                            Dim aProduct_Group As New Product_Group(oPlot.ProductGroupID)

                            ' Groups for the chosen plot; binding them runs the group handler,
                            ' which rebuilds the product and variety lists.
                            cboProductGroup.DataSource = Product_Group.ProductGroups(New Guid(cboPlot.SelectedValue.ToString), Nothing, True)

                            cboProductGroup.DisplayColumns = "Name"
                            cboProductGroup.ValueMember = "ID"

                            'Disable all except the header values if the product group is disabled for cultivation.
                            grpProduct.Enabled = aProduct_Group.Enabled
                            cmdSave.Enabled = aProduct_Group.Enabled
                        End If

                    End If


                    ' Plot references follow the plot even on locked lines, since an own-supply
                    ' received line may still move to another field and plot.
                    cboPlotReference.DataSource = DalviTra.Plot_Reference.List(True, New Guid(cboPlot.SelectedValue.ToString))
                    cboPlotReference.DisplayColumns = "Name"
                    cboPlotReference.ValueMember = "ID"
                    Dim oPlot1 As New DalviTra.Plot(CType(If(cboPlot.SelectedValue, New Guid), Guid))

                    ' The variety defaults to the plot's own variety, the same plot value that
                    ' EditOwnSupplierDoVarietyMatch compares with the saved line.
                    If EditRecordWithReceivedQty = False Then cboVariety.SelectedValue = oPlot1.Variety
                End If
            Else
                imgPlot_Left.Image = My.Resources.RedLight_Left
                imgPlot_Right.Image = My.Resources.RedLight_Right
            End If

            ' Called directly because rebinding the reference list does not always fire its change
            ' event, and the dates and lights must match the new plot.
            cboPlotReference_SelectedIndexChanged(Me, e)

            ' An empty plot list hides the plot lights and disables the combo; one or more plots
            ' enable it again.
            If cboPlot.Items Is Nothing Then
                imgPlot_Left.Visible = False
                imgPlot_Right.Visible = False
                cboPlot.Enabled = False
            Else
                If cboPlot.Items.Count = 0 Then
                    imgPlot_Left.Visible = False
                    imgPlot_Right.Visible = False
                    cboPlot.Enabled = False
                Else
                    imgPlot_Left.Visible = True
                    imgPlot_Right.Visible = True
                    cboPlot.Enabled = True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Consignments.frmConsignment_Entry_Details.cboPlot_SelectedIndexChanged")
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the harvest dates of the chosen plot reference; red lights and no dates without one.
    ''' </summary>
    Private Sub cboPlotReference_SelectedIndexChanged(sender As Object, e As EventArgs)
        Try
            ' TypeOf ... Is Guid also rejects the DataRowView that appears while the list is being
            ' bound.
            If cboPlotReference.SelectedValue IsNot Nothing AndAlso TypeOf cboPlotReference.SelectedValue Is Guid Then
                imgPlotRef_Left.Image = My.Resources.GreenLight_Left
                imgPlotReference_Right.Image = My.Resources.GreenLight_Right
                PlotReference = New DalviTra.Plot_Reference(CType(cboPlotReference.SelectedValue, Guid))
                lblEarliestDate.Text = PlotReference.EarliestHarvestDate.ToShortDateString
                lblLatestDate.Text = PlotReference.LatestHarvestDate.ToShortDateString
            Else
                imgPlotRef_Left.Image = My.Resources.RedLight_Left
                imgPlotReference_Right.Image = My.Resources.RedLight_Right
                PlotReference = Nothing
                lblEarliestDate.Text = String.Empty
                lblLatestDate.Text = String.Empty
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Consignments.frmConsignment_Entry_Details.cboPlotReference_SelectedIndexChanged")
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

#End Region

#Region "Product_Group"
    Private Sub cboProductGroup_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboProductGroup.SelectedValueChanged
        Try
            ' Locked lines exit at once so the lists set by the lockdown methods are not replaced.
            If EditRecordWithReceivedQty Then
                Exit Sub
            End If

            If Not cboProductGroup.SelectedValue Is Nothing Then
                If cboProductGroup.SelectedValue.GetType Is Type.GetType("System.Guid") Then
                    imgProductGroup_Left.Image = My.Resources.GreenLight_Left
                    imgProductGroup_Right.Image = My.Resources.GreenLight_Right
                    ' A new group clears the price; the product handler then sets it again from
                    ' the price schedule.
                    numPricePerTray.Value = 0

                    ' Own supply passes False where other suppliers pass the despatchable box, so
                    ' only other suppliers' product lists follow chkDespatchable.
                    If OwnSupplier Then
                        cboProduct.DataSource = Product.List(True, New Guid(cboProductGroup.SelectedValue.ToString), True, False, True, Nothing, True, Nothing)

                    Else
                        cboProduct.DataSource = Product.List(True, New Guid(cboProductGroup.SelectedValue.ToString), True, chkDespatchable.Checked, True, Nothing, True, Nothing)
                    End If

                    cboProduct.DisplayColumns = "Name"
                    cboProduct.ValueMember = "ID"

                    ' Binding selects the first product when there is one, so the product light
                    ' shows whether the group has any products.
                    If Not cboProduct.SelectedValue Is Nothing Then
                        imgProduct_Left.Image = My.Resources.GreenLight_Left
                        imgProduct_Right.Image = My.Resources.GreenLight_Right

                    Else
                        imgProduct_Left.Image = My.Resources.RedLight_Left
                        imgProduct_Right.Image = My.Resources.RedLight_Right
                    End If


                    ' Variety list for the group, headed by a NONE row; an empty variety is stored
                    ' as Guid.Empty by cmdSave_Click.
                    cboVariety.DataSource = DalviTra.Variety.List(True, If(cboProductGroup.SelectedValue, New Guid))
                    Dim avalue As DataRow = DirectCast(cboVariety.DataSource, DataTable).NewRow
                    avalue("ID") = Guid.Empty
                    avalue("Name") = "NONE"
                    DirectCast(cboVariety.DataSource, DataTable).Rows.InsertAt(avalue, 0)
                    cboVariety.DisplayColumns = "Name"
                    cboVariety.ValueMember = "ID"

                    'Resize the Product combo for the item ranked as the longest. 
                    Common_Tasks.ComboBoxHelpers.AdjustWidthComboBox_DropDown(cboProduct)
                End If
            Else
                'Start with all red, wait for the user to make a selection
                imgProductGroup_Left.Image = My.Resources.RedLight_Left
                imgProductGroup_Right.Image = My.Resources.RedLight_Right
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Consignments.frmConsignment_Entry_Details.cboProductGroup_SelectedIndexChanged")
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cboProduct_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboProduct.SelectedValueChanged
        Try
            'Reset the TOP line cbo first.
            numTraysPerPallet.Value = 1
            numPallets.Value = 1

            If Not cboProduct.SelectedValue Is Nothing Then

                If cboProduct.SelectedValue.GetType Is Type.GetType("System.Guid") Then
                    imgProduct_Left.Image = My.Resources.GreenLight_Left
                    imgProduct_Right.Image = My.Resources.GreenLight_Right
                    ' Kept in Product for the quantity handlers, Despatchable and the bin or bulk
                    ' layout below.
                    Product = New DalviTra.Product(New Guid(cboProduct.SelectedValue.ToString))

                    numTraysPerPallet.Value = 1
                    numTraysPerPallet.Value = Product.DefaultTraysPerPallet
                    ' Container types, VAT code and preferred customer come from the product; for
                    ' a saved line LoadData then overwrites the container types and customer with
                    ' the stored ones.
                    cboPalletType.SelectedValue = Product.PalletType
                    cboTrayType.SelectedValue = Product.TrayType

                    ' The VAT list is bound here rather than in Load, so it exists only once a
                    ' product is chosen; a product without a VAT code keeps whatever row the
                    ' binding selected.
                    cboVat.DataSource = DalviTra.Vat.List(True)
                    cboVat.DisplayColumns = "Code;Description"
                    cboVat.ValueMember = "ID"

                    If Not Product.VatCode = Nothing Then cboVat.SelectedValue = Product.VatCode

                    If Not Product.PreferredCustomer = Nothing Then
                        cboPreferredCustomer.SelectedValue = Product.PreferredCustomer
                    End If

                    ' Bin products reuse the quantity controls as total weight, bin count and kg
                    ' per bin; bulk products use one bulker with the per-pallet figure hidden at
                    ' 1; everything else is trays and pallets.
                    If Product.BinProduct Then
                        lblTrays.Text = My.Resources.Strings.TotalWeight
                        lblTotalPallets.Text = My.Resources.Strings.Bins
                        lblTraysPerPallet.Text = My.Resources.Strings.KGPerBin
                        lblTraysPerPallet.Visible = True
                        numTraysPerPallet.Visible = True

                        numPallets.Enabled = True
                        numPallets.ReadOnly = False

                    ElseIf Product.BulkProduct Then
                        lblTrays.Text = My.Resources.Strings.Est_Bulker_Weight
                        lblTotalPallets.Text = My.Resources.Strings.Bulker
                        lblTraysPerPallet.Visible = False
                        numPallets.Value = 1
                        numPallets.Enabled = False
                        numTraysPerPallet.Value = 1
                        numTraysPerPallet.Visible = False
                    Else
                        lblTrays.Text = My.Resources.Strings.Trays
                        lblTotalPallets.Text = My.Resources.Strings.TotalPallets
                        lblTraysPerPallet.Text = My.Resources.Strings.TraysPerPallet
                        lblTraysPerPallet.Visible = True
                        numTraysPerPallet.Visible = True
                    End If
                End If

                ' Pallet dates depend on the product, so they are recomputed first; the price is
                ' then looked up from the schedule for the product, expected date and supplier,
                ' replacing any price the user typed.
                CheckMinMaxDates()
                numPricePerTray.Value = Consignment_Price_Schedule.GetUnitPrice(If(cboProduct.SelectedValue, New Guid), ExpectedDate, Supplier.ID)
            Else
                imgProduct_Left.Image = My.Resources.RedLight_Left
                imgProduct_Right.Image = My.Resources.RedLight_Right
                numPricePerTray.Value = 0
            End If

            ' Shows or hides the despatch status panel for own supply according to the new
            ' product.
            Despatchable()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Consignments.frmConsignment_Entry_Details.cboProduct_SelectedIndexChanged")
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
#End Region

#Region "Buttons"
    ''' <summary>
    ''' Disposes without setting DialogResult, so no line is saved or added to the entry screen.
    ''' </summary>
    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Fills the line from the form. A saved line is written at once (after its history); a new
    ''' line joins the entry screen's pending lines and grid, to be saved with the header. A new
    ''' own-supply line expected outside its plot reference's harvest dates gets a Tag and QA log
    ''' notes, so the header save logs it; any other new line keeps an empty Tag.
    ''' </summary>
    Private Sub cmdSave_Click(sender As Object, e As EventArgs)
        Try
            ' The product must be a real Guid choice, and for own supply so must the plot;
            ' otherwise the user is warned and nothing changes.
            If Not TypeOf cboProduct.SelectedValue Is Guid OrElse (OwnSupplier AndAlso Not TypeOf cboPlot.SelectedValue Is Guid) Then
                MessageBox.Show(My.Resources.Strings.Consignment_Not_Saved, My.Resources.Strings.Consignment_Not_Saved_Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            ' A received own-supply line may move only to a plot whose product group and variety
            ' both match the saved line.
            If EditRecordWithReceivedQty AndAlso OwnSupplier Then
                If Not EditOwnSupplierDoPlotsMatch() Then
                    MessageBox.Show(My.Resources.Strings.PlotandConsignmentLineProductGroupMismatch, My.Resources.Strings.Consignment_Not_Saved_Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If
                If Not EditOwnSupplierDoVarietyMatch() Then
                    MessageBox.Show(My.Resources.Strings.PlotandConsignmentLineVarietyMismatch, My.Resources.Strings.Consignment_Not_Saved_Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If
            End If

            ' History comes before the With block because History_Log reads the existing field,
            ' plot, customer, country and region from Consignment_Line and the new ones from the
            ' combos.
            If Consignment_Line.ID <> Guid.Empty Then History_Log()

            With Consignment_Line
                .ProductID = CType(cboProduct.SelectedValue, Guid)
                .ProductGroupID = CType(If(cboProductGroup.SelectedValue, New Guid), Guid)
                .ProductName = CStr(Chosen(cboProduct, "Name"))
                .Quantity = numTrays.Value
                .TraysPerPallet = CInt(numTraysPerPallet.Value)
                .UnitPrice = numPricePerTray.Value
                ' Example: 40 trays at 12.50 give a line value of 500.00; with a VAT rate of 20
                ' the VAT is 100.00 and the total 600.00. Vat is the field set by cboVat, so no
                ' VAT row means 0.
                .LineValue = numTrays.Value * numPricePerTray.Value
                .Vat = If(Vat Is Nothing, 0D, .LineValue * Vat.Rate / 100)
                .TotalValue = .LineValue + .Vat
                .Despatchable = chkDespatchable.Checked
                .Comments = txtComments.Text
                ' Field and plot reference only count for own supply, and other suppliers store
                ' empty Guids for them; a plot chosen for another supplier is still kept.
                .FieldID = If(OwnSupplier, CType(If(cboField.SelectedValue, New Guid), Guid), Guid.Empty)
                .PlotID = If(TypeOf cboPlot.SelectedValue Is Guid, CType(cboPlot.SelectedValue, Guid), Guid.Empty)
                .PlotRefID = If(OwnSupplier AndAlso TypeOf cboPlotReference.SelectedValue Is Guid, CType(cboPlotReference.SelectedValue, Guid), Guid.Empty)
                ' Each combo left with nothing selected stores Guid.Empty, the same value as its
                ' NONE row.
                .Variety = CType(If(cboVariety.SelectedValue, New Guid), Guid)
                .Country = CType(If(cboCountry.SelectedValue, New Guid), Guid)
                .Region = CType(If(cboRegion.SelectedValue, New Guid), Guid)
                .PreferredCustomer = CType(If(cboPreferredCustomer.SelectedValue, New Guid), Guid)
                .PalletType = CType(If(cboPalletType.SelectedValue, New Guid), Guid)
                .TrayType = CType(If(cboTrayType.SelectedValue, New Guid), Guid)
                ' Nothing is cast to Date? so an unchecked box stores no depot date; without the
                ' cast If would yield the default Date value.
                .DepotDate = If(chkUseDepotDay.Checked, dtpDepotDay.Value.Date, CType(Nothing, Date?))
                ' The labels hold the pallet dates for the depot day, worked out on each product or
                ' depot day change.
                Dim PalletDate As Date
                ' A label that does not parse, for example a blank one, falls back to the depot
                ' day itself.
                .PalletMinimumDate = If(Date.TryParse(lblPalletMinimumDate.Text, PalletDate), PalletDate, dtpDepotDay.Value.Date)
                .PalletMaximumDate = If(Date.TryParse(lblPalletMaximumDate.Text, PalletDate), PalletDate, dtpDepotDay.Value.Date)
                .LastModifiedBy = CurrentUser.ID
                ' CreatedBy is set only while the line has no ID, so a saved line keeps its
                ' original creator.
                If .ID = Guid.Empty Then .CreatedBy = CurrentUser.ID
            End With

            If Consignment_Line.ID <> Guid.Empty Then
                Consignment_Line.Save()
            Else
                Dim Notes As String = String.Empty
                ' Only whole days are compared: an expected date after the latest harvest date or
                ' before the earliest counts as outside, while a date equal to either end counts
                ' as inside.
                If OwnSupplier AndAlso PlotReference IsNot Nothing AndAlso (ExpectedDate.Date < PlotReference.EarliestHarvestDate.Date OrElse ExpectedDate.Date > PlotReference.LatestHarvestDate.Date) Then
                    Notes = String.Format("Expected {0} outside the harvest dates {1} to {2} of plot reference {3}", ExpectedDate.ToShortDateString, PlotReference.EarliestHarvestDate.ToShortDateString, PlotReference.LatestHarvestDate.ToShortDateString, PlotReference.Name)
                    ' A fresh Guid string ties the line to the Tag and QA Log Notes of its grid
                    ' row.
                    Consignment_Line.Tag = Guid.NewGuid.ToString
                Else
                    Consignment_Line.Tag = String.Empty
                End If

                ' The list holds the object that the header save writes; the row added below is
                ' only what the entry screen's grid shows.
                frmConsignment_Entry.Consignment_Details.Add(Consignment_Line)
                Dim Lines As DataTable = frmConsignment_Entry.dvConsignmentLines.Table
                Dim Line As DataRow = Lines.NewRow
                ' Keys name grid columns. Pallets is taken from the control because the line has
                ' no pallet count, and Received starts at 0 for a new line.
                For Each Cell In New Dictionary(Of String, Object) From {
                        {"ProductID", Consignment_Line.ProductID}, {"Product Name", Consignment_Line.ProductName},
                        {"Quantity", Consignment_Line.Quantity}, {"Unit Price", Consignment_Line.UnitPrice},
                        {"Order Line Value", Consignment_Line.LineValue}, {"Vat", Consignment_Line.Vat},
                        {"Total Value", Consignment_Line.TotalValue}, {"Pallets", numPallets.Value},
                        {"ProductGroupID", Consignment_Line.ProductGroupID}, {"Product Group", Chosen(cboProductGroup, "Name")},
                        {"Received", 0}, {"Trays Per Pallet", Consignment_Line.TraysPerPallet},
                        {"FieldID", Consignment_Line.FieldID}, {"Field Name", Chosen(cboField, "Name")},
                        {"PlotID", Consignment_Line.PlotID}, {"Plot Name", Chosen(cboPlot, "Name")},
                        {"PlotRefID", Consignment_Line.PlotRefID}, {"Plot Ref", Chosen(cboPlotReference, "Name")},
                        {"Country", Consignment_Line.Country}, {"Country Name", Chosen(cboCountry, "Country")},
                        {"Despatchable", Consignment_Line.Despatchable},
                        {"Region", Consignment_Line.Region}, {"Region Name", Chosen(cboRegion, "Region")},
                        {"PreferredCustomer", Consignment_Line.PreferredCustomer}, {"Prefered Customer", Chosen(cboPreferredCustomer, "Name")},
                        {"Variety", Consignment_Line.Variety}, {"QA Log Notes", Notes}, {"Tag", Consignment_Line.Tag}}
                    ' Columns missing from the grid table are skipped rather than throwing.
                    If Lines.Columns.Contains(Cell.Key) Then
                        ' Nothing and Guid.Empty become DBNull so unset references show as blank;
                        ' other values, including 0 and empty strings, are stored as they are.
                        Line(Cell.Key) = If(Cell.Value Is Nothing OrElse Guid.Empty.Equals(Cell.Value), DBNull.Value, Cell.Value)
                    End If
                Next
                Lines.Rows.Add(Line)
            End If

            ' Setting DialogResult closes the modal dialog with OK and FormClosed disposes it; if
            ' an exception is thrown above, the dialog stays open.
            Me.DialogResult = DialogResult.OK

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Consignments.frmConsignment_Entry_Details.cmdSave_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' A column of the row chosen in a combo, DBNull when nothing is chosen (or the "NONE" row).
    ''' </summary>
    Private Shared Function Chosen(Combo As ComboBox, Column As String) As Object
        Dim Item As DataRowView = TryCast(Combo.SelectedItem, DataRowView)
        ' DBNull when nothing is selected, the item is not a bound row, or its table lacks the
        ' column.
        If Item Is Nothing OrElse Not Item.Row.Table.Columns.Contains(Column) Then Return DBNull.Value
        ' A NONE row has an empty ID, so display text such as NONE never reaches the grid.
        If Item.Row.Table.Columns.Contains("ID") AndAlso Guid.Empty.Equals(Item("ID")) Then Return DBNull.Value
        Return Item(Column)
    End Function
#End Region

#Region "Containers"
    Private Sub numTrays_ValueChanged(sender As Object, e As EventArgs) Handles numTrays.ValueChanged
        Try
            ' No pallet maths runs until a product is loaded, and none for bulk products, whose
            ' pallet count stays at 1.
            If Not Product Is Nothing Then


                If Product.BulkProduct Then
                    'Do nothing
                Else
                    ' Example: 45 trays at 10 per pallet give 5 pallets; the pallet handler then
                    ' sets trays per pallet to Ceiling(45 / 5) = 9, which gives 5 again and stops.
                    ' A zero trays per pallet throws DivideByZeroException, which the Catch
                    ' reports.
                    numPallets.Value = Math.Ceiling(numTrays.Value / numTraysPerPallet.Value)
                    ' Refreshes the VAT, line value and total labels for the new quantity.
                    numPricePerTray_ValueChanged(Me, e)
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Consignments.frmConsignment_Entry_Details.numTrays_ValueChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub numTraysPerPallet_ValueChanged(sender As Object, e As EventArgs) Handles numTraysPerPallet.ValueChanged
        Try
            ' Unlike numTrays_ValueChanged this also runs with no product loaded, so the resets in
            ' the plot and product handlers still recompute pallets.
            If Not Product Is Nothing AndAlso Product.BulkProduct Then Exit Sub
            ' Example: 45 trays at 12 per pallet give Ceiling(3.75) = 4 pallets.
            numPallets.Value = Math.Ceiling(numTrays.Value / numTraysPerPallet.Value)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Consignments.frmConsignment_Entry_Details.numTraysPerPallet_ValueChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub
#End Region

#Region "Pricing"
    Private Sub cboVat_SelectedValueChanged(sender As Object, e As EventArgs) Handles cboVat.SelectedValueChanged
        Try

            ' The price handler and cmdSave_Click both read Vat, so it is reloaded before the
            ' labels are recalculated.
            Vat = New DalviTra.Vat(New Guid(cboVat.SelectedValue.ToString))

            numPricePerTray_ValueChanged(Me, e)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Consignments.frmConsignment_Entry_Details.cboVat_SelectedValueChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub numPricePerTray_ValueChanged(sender As Object, e As EventArgs) Handles numPricePerTray.ValueChanged
        Try
            ' Example: 10 trays at 2.50 with a VAT rate of 20 give a VAT label of 5.00 and a line
            ' value of 25.00.
            If Not Vat Is Nothing Then
                lblVatValue_Value.Text = Format(((numTrays.Value * numPricePerTray.Value) * Vat.Rate) / 100, "c2")
                lblLineValue_Value.Text = Format(numTrays.Value * numPricePerTray.Value, "c2")
                ' The total is parsed back from the two formatted labels using the current
                ' currency format. With the figures above it shows 30.00.
                lblTotalValue_Value.Text = Format(Decimal.Parse(lblVatValue_Value.Text, System.Globalization.NumberStyles.Currency) + Decimal.Parse(lblLineValue_Value.Text, System.Globalization.NumberStyles.Currency), "c2")

            Else
                ' Without a VAT row only the line value label changes, to zero; the VAT and total
                ' labels keep their last text.
                lblLineValue_Value.Text = Format(0, "c2")
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Consignments.frmConsignment_Entry_Details.numPricePerTray_ValueChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub
#End Region

#Region "Panels"
    Private Sub Despatchable()
        Try
            ' Only own supply with a loaded product changes anything: a finished product shows the
            ' despatch status group and the form grows taller to fit it, and any other product
            ' hides it and shrinks the form.
            If OwnSupplier Then
                If Not Product Is Nothing Then
                    If Product.Finished Then
                        grpDespatchStatus.Visible = True
                        Me.Size = New Size(726, 567)

                    Else
                        grpDespatchStatus.Visible = False
                        Me.Size = New Size(726, 450)

                    End If
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Consignments.frmConsignment_Entry_Details.Despatchable", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub
#End Region

#Region "Country and Region"
    Private Sub cboCountry_SelectedValueChanged(sender As Object, e As EventArgs) Handles cboCountry.SelectedValueChanged
        Try
            ' Rebinding clears any region choice, so callers set the region after the country;
            ' with no country the list is requested for the empty Guid and still gets the NONE
            ' row.
            cboRegion.DataSource = DalviTra.Region.List(If(cboCountry.SelectedValue, New Guid), True)
            Dim avalue As DataRow = DirectCast(cboRegion.DataSource, DataTable).NewRow
            avalue("ID") = Guid.Empty
            avalue("Region") = "NONE"
            DirectCast(cboRegion.DataSource, DataTable).Rows.InsertAt(avalue, 0)
            cboRegion.DisplayColumns = "Region"
            cboRegion.ValueMember = "ID"

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Consignments.frmConsignment_Entry_Details.cboCountry_SelectedValueChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub
#End Region

#Region "Panel"
    Private Sub chkDespatchable_CheckedChanged(sender As Object, e As EventArgs) Handles chkDespatchable.CheckedChanged
        Dim productIDValue As Guid
        Try

            'The user wants to change the despatchable state loaded data in the cbo.
            'You loose the value if you just change the data

            RemoveHandler cboProduct.SelectedValueChanged, AddressOf cboProduct_SelectedIndexChanged

            ' The current product is remembered before the group handler rebinds the product list
            ' with the new despatchable filter.
            Dim productSelected As Boolean = Not cboProduct.SelectedValue Is Nothing
            If productSelected Then
                productIDValue = If(cboProduct.SelectedValue, New Guid)
            End If

            ' Called directly with the check box as sender; on a locked line the group handler
            ' exits and the product list stays as it was.
            cboProductGroup_SelectedIndexChanged(chkDespatchable, e)

            ' The remembered product is put back when the new list is not empty; if it is no
            ' longer listed, nothing is selected and the next check falls back to the first
            ' product.
            If productSelected AndAlso cboProduct.Items.Count > 0 Then
                cboProduct.SelectedValue = productIDValue
            End If

            If cboProduct.Items.Count > 0 And cboProduct.SelectedValue Is Nothing Then
                cboProduct.SelectedIndex = 0
            End If

            ' With the handler detached, none of the selection changes above ran it, so it runs
            ' once here and is then reattached.
            Me.cboProduct_SelectedIndexChanged(sender, e)
            AddHandler cboProduct.SelectedValueChanged, AddressOf cboProduct_SelectedIndexChanged

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Consignments.frmConsignment_Entry_Details.chkDespatchable_CheckedChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)

        End Try
    End Sub

    Private Sub chkUseDepotDay_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkUseDepotDay.CheckedChanged
        Try
            ' Checking enables the depot date and the pallet date panel, but the date code label
            ' and pallet dates are refreshed only when a preferred customer is chosen; unchecking
            ' disables and hides them and clears the label.
            If chkUseDepotDay.Checked Then
                dtpDepotDay.Enabled = True
                pnlMinMaxDates.Visible = True

                If CType(If(cboPreferredCustomer.SelectedValue, New Guid), Guid) <> Guid.Empty Then
                    Dim displayAs As String = Me.GetCustomerDateCodeLabel

                    'Update the screen label so that the user knows what they are selecting here at least.
                    lblDisplayType.Text = String.Format(My.Resources.Strings.DisplayType, displayAs)

                    CheckMinMaxDates()
                End If
            Else
                dtpDepotDay.Enabled = False
                pnlMinMaxDates.Visible = False
                lblDisplayType.Text = String.Empty
            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message, "Consignments.frmConsignment_Entry_Details.chkUseDepotDay_CheckedChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)

        End Try
    End Sub

    Private Function GetCustomerDateCodeLabel() As String

        ' Display Until takes precedence over Best Before, then Julian; no customer, none of the
        ' flags or a failed lookup leave the empty string.
        Dim displayAs As String = ""
        Try

            If CType(If(cboPreferredCustomer.SelectedValue, New Guid), Guid) <> Guid.Empty Then

                Dim aCustomer As New DalviTra.Customer(CType(If(cboPreferredCustomer.SelectedValue, New Guid), Guid))

                If aCustomer.UseDisplayUntil Then
                    displayAs = "Display Until"

                ElseIf aCustomer.UseBestBefore Then
                    displayAs = "Best Before"


                ElseIf aCustomer.UseJulian Then
                    displayAs = "Julian"

                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Consignments.frmConsignment_Entry_Details.GetCustomerDateCodeLabel", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
        Return displayAs
    End Function

    Private Sub cboPreferredCustomer_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPreferredCustomer.SelectedValueChanged
        Try

            ' A real customer enables the depot day box, and if it is already checked the label
            ' and pallet dates are refreshed for this customer's date code. Choosing the NONE row
            ' disables and hides the depot day controls but leaves the box's checked state as it
            ' was.
            If CType(If(cboPreferredCustomer.SelectedValue, New Guid), Guid) <> Guid.Empty Then

                chkUseDepotDay.Enabled = True

                If chkUseDepotDay.Checked Then
                    pnlMinMaxDates.Visible = True
                    dtpDepotDay.Enabled = True
                    Dim displayAs As String = Me.GetCustomerDateCodeLabel

                    'Update the screen label so that the user knows what they are selecting here at least.
                    lblDisplayType.Text = String.Format(My.Resources.Strings.DisplayType, displayAs)
                    CheckMinMaxDates()
                Else
                    lblDisplayType.Text = String.Empty

                End If

            Else
                lblDisplayType.Text = String.Empty
                chkUseDepotDay.Enabled = False
                dtpDepotDay.Enabled = False
                pnlMinMaxDates.Visible = False
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Consignments.frmConsignment_Entry_Details.cboPreferredCustomer_SelectedValueChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

#End Region

#Region "Toggles"
    Protected Sub EditLockdownOwnSupplier()
        Try
            ' Does nothing unless the line is locked.
            If EditRecordWithReceivedQty Then

                'Disable the row for editting by any of the header buttons that control it.
                grpProduct.Enabled = False
                grpQuantities.Enabled = False
                grpDespatchStatus.Enabled = False

                ' Field, plot and plot reference stay editable and are set in cascade order;
                ' because the line is locked, the handlers that run leave the group, product and
                ' variety lists alone.
                cboField.SelectedValue = Consignment_Line.FieldID
                cboPlot.SelectedValue = Consignment_Line.PlotID
                cboPlotReference.SelectedValue = Consignment_Line.PlotRefID


                ' The group list is bound here for the line's saved plot, since the locked group
                ' handler will not bind it.
                cboProductGroup.DataSource = Product_Group.ProductGroups(Consignment_Line.PlotID, Nothing, Nothing)
                cboProductGroup.SelectedValue = Consignment_Line.ProductGroupID

                cboProductGroup.DisplayMember = "Name"
                cboProductGroup.ValueMember = "ID"


                If Not cboProductGroup.SelectedValue Is Nothing Then
                    If cboProductGroup.SelectedValue.GetType Is Type.GetType("System.Guid") Then

                        ' Own-supply product list, as in the group handler; the saved product and
                        ' variety are then selected.
                        cboProduct.DataSource = Product.List(True, New Guid(cboProductGroup.SelectedValue.ToString), True, False, True, Nothing, True, Nothing)


                        cboProduct.DisplayColumns = "Name"
                        cboProduct.ValueMember = "ID"

                        cboProduct.SelectedValue = Consignment_Line.ProductID

                        cboVariety.DataSource = DalviTra.Variety.List(True, If(cboProductGroup.SelectedValue, New Guid))
                        cboVariety.DisplayMember = "Name"
                        cboVariety.ValueMember = "ID"

                        cboVariety.SelectedValue = Consignment_Line.Variety

                        imgProductGroup_Left.Image = My.Resources.GreenLight_Left
                        imgProductGroup_Right.Image = My.Resources.GreenLight_Right
                    End If
                End If

                ' Each saved value is reapplied only when the combo already holds a Guid, that is,
                ' when its list is bound with ID as the value member.
                If Not cboPalletType.SelectedValue Is Nothing Then
                    If cboPalletType.SelectedValue.GetType Is Type.GetType("System.Guid") Then
                        cboPalletType.SelectedValue = Consignment_Line.PalletType
                    End If
                End If

                If Not cboTrayType.SelectedValue Is Nothing Then
                    If cboTrayType.SelectedValue.GetType Is Type.GetType("System.Guid") Then
                        Me.cboTrayType.SelectedValue = Consignment_Line.TrayType
                    End If
                End If


                'MayHave to set the Country and Region fields
                If Not cboCountry.SelectedValue Is Nothing Then
                    If cboCountry.SelectedValue.GetType Is Type.GetType("System.Guid") Then
                        cboCountry.SelectedValue = Consignment_Line.Country
                    End If
                End If

                If Not cboRegion.SelectedValue Is Nothing Then
                    If cboRegion.SelectedValue.GetType Is Type.GetType("System.Guid") Then
                        Me.cboRegion.SelectedValue = Consignment_Line.Region
                    End If
                End If

                'AND the preferred customer and depot date options
                If Not cboPreferredCustomer.SelectedValue Is Nothing Then
                    If cboPreferredCustomer.SelectedValue.GetType Is Type.GetType("System.Guid") Then
                        cboPreferredCustomer.SelectedValue = Consignment_Line.PreferredCustomer
                    End If
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Consignments.frmConsignment_Entry_Details.EditLockdownOwnSupplier", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub


    Protected Sub EditLockDownNONOwnSupplier()
        Try

            ' Does nothing unless the line is locked.
            If EditRecordWithReceivedQty Then
                'Disable the row for editting by any of the header buttons that control it.
                Me.grpProduct.Enabled = False
                grpQuantities.Enabled = False
                grpDespatchStatus.Enabled = False

                ' Without a saved plot the group list bound by Load stays as it is; with one it is
                ' replaced by that plot's groups.
                If Consignment_Line.PlotID <> Guid.Empty Then

                    Me.cboProductGroup.DataSource = Product_Group.ProductGroups(Consignment_Line.PlotID, Nothing, Nothing)
                    Me.cboProductGroup.SelectedValue = Consignment_Line.ProductGroupID
                End If

                cboProductGroup.DisplayMember = "Name"
                cboProductGroup.ValueMember = "ID"


                If Not Me.cboProductGroup.SelectedValue Is Nothing Then
                    If Me.cboProductGroup.SelectedValue.GetType Is Type.GetType("System.Guid") Then

                        ' Here the product list follows the despatchable box, as it does for other
                        ' suppliers in the group handler.
                        cboProduct.DataSource = Product.List(True, New Guid(cboProductGroup.SelectedValue.ToString), True, chkDespatchable.Checked, True, Nothing, True, Nothing)
                        cboProduct.DisplayColumns = "Name"
                        cboProduct.ValueMember = "ID"

                        cboProduct.SelectedValue = Consignment_Line.ProductID

                        Me.cboVariety.DataSource = DalviTra.Variety.List(True, If(Me.cboProductGroup.SelectedValue, New Guid))
                        Me.cboVariety.DisplayMember = "Name"
                        Me.cboVariety.ValueMember = "ID"

                        Me.cboVariety.SelectedValue = Consignment_Line.Variety

                        imgProductGroup_Left.Image = My.Resources.GreenLight_Left
                        imgProductGroup_Right.Image = My.Resources.GreenLight_Right
                    End If
                End If

                If Not cboPalletType.SelectedValue Is Nothing Then
                    If Me.cboPalletType.SelectedValue.GetType Is Type.GetType("System.Guid") Then
                        Me.cboPalletType.SelectedValue = Consignment_Line.PalletType
                    End If
                End If

                If Not cboTrayType.SelectedValue Is Nothing Then
                    If Me.cboTrayType.SelectedValue.GetType Is Type.GetType("System.Guid") Then
                        Me.cboTrayType.SelectedValue = Consignment_Line.TrayType
                    End If
                End If

                'MayHave to set the Country and Region fields
                If Not cboCountry.SelectedValue Is Nothing Then
                    If Me.cboCountry.SelectedValue.GetType Is Type.GetType("System.Guid") Then
                        Me.cboCountry.SelectedValue = Consignment_Line.Country
                    End If
                End If

                If Not cboRegion.SelectedValue Is Nothing Then
                    If Me.cboRegion.SelectedValue.GetType Is Type.GetType("System.Guid") Then
                        Me.cboRegion.SelectedValue = Consignment_Line.Region
                    End If
                End If

                'AND the preferred customer and depot date options
                If Not cboPreferredCustomer.SelectedValue Is Nothing Then
                    If Me.cboPreferredCustomer.SelectedValue.GetType Is Type.GetType("System.Guid") Then
                        Me.cboPreferredCustomer.SelectedValue = Consignment_Line.PreferredCustomer
                    End If
                End If
            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message, "Consignments.frmConsignment_Entry_Details.EditLockDownNONOwnSupplier", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Public Function EditOwnSupplierDoPlotsMatch() As Boolean
        Dim match As Boolean = False
        Try
            ' With no plot selected, the plot is looked up for an empty Guid. Any exception
            ' returns False, so cmdSave_Click refuses the save.
            If (New DalviTra.Plot(CType(If(cboPlot.SelectedValue, New Guid), Guid))).ProductGroupID = Consignment_Line.ProductGroupID Then
                match = True
            Else
                match = False
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Consignments.frmConsignment_Entry_Details.EditOwnSupplierDoPlotsMatch", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
        Return match
    End Function

    Public Function EditOwnSupplierDoVarietyMatch() As Boolean
        Dim match As Boolean = False
        Try
            ' Compares the chosen plot's variety with the saved line's, not with cboVariety; an
            ' exception also returns False.
            If (New DalviTra.Plot(CType(If(cboPlot.SelectedValue, New Guid), Guid))).Variety = Consignment_Line.Variety Then
                match = True
            Else
                match = False
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Consignments.frmConsignment_Entry_Details.EditOwnSupplierDoVarietyMatch", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
        Return match
    End Function
#End Region

#Region "History"
    Protected Sub History_Log()
        Try

            ' Must run before cmdSave_Click overwrites Consignment_Line: existing values come from
            ' the line and new ones from the combos, with Nothing stored as an empty Guid. A
            ' failure is shown and logged, and the save carries on.
            Dim historyLog As New DalviTra.Consignment_Line_History_Log

            historyLog.Consignment_Detail_Line = Me.Consignment_Line.ID
            historyLog.ExistingField = Me.Consignment_Line.FieldID
            historyLog.ExistingPlot = Me.Consignment_Line.PlotID
            historyLog.ExistingPlotRef = Me.Consignment_Line.PlotRefID
            historyLog.ExistingPreferedCustomer = Me.Consignment_Line.PreferredCustomer
            historyLog.ExistingCountry = Me.Consignment_Line.Country
            historyLog.ExistingRegion = Me.Consignment_Line.Region
            historyLog.NewField = If(cboField.SelectedValue, New Guid)
            historyLog.NewPlot = If(cboPlot.SelectedValue, New Guid)
            historyLog.NewPlotRef = If(cboPlotReference.SelectedValue, New Guid)
            historyLog.NewPreferedCustomer = If(cboPreferredCustomer.SelectedValue, New Guid)
            historyLog.NewCountry = If(cboCountry.SelectedValue, New Guid)
            historyLog.NewRegion = If(cboRegion.SelectedValue, New Guid)
            historyLog.LastModifiedBy = Me.CurrentUser.ID

            historyLog.Save()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Consignments.frmConsignment_Entry_Details.History_Log", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
#End Region

#Region "Dates"
    Protected Sub CheckMinMaxDates()
        Dim minMax As Product_Date_Code.MinMaxDates

        Try
            ' Minimum and maximum day offsets for the product, depot day and preferred customer;
            ' any of them not selected is passed as an empty Guid.
            minMax = Product_Date_Code.GetProductDates(If(cboProduct.SelectedValue, New Guid), dtpDepotDay.Value, If(cboPreferredCustomer.SelectedValue, New Guid))

            ' Example: MinDays 3 and MaxDays 10 put the labels 3 and 10 days after the depot day,
            ' and cmdSave_Click parses them back into the line.
            If Consignment_Line.ID = Guid.Empty Then
                lblPalletMaximumDate.Text = (dtpDepotDay.Value.AddDays(minMax.MaxDays)).ToShortDateString
                lblPalletMinimumDate.Text = (dtpDepotDay.Value.AddDays(minMax.MinDays)).ToShortDateString

            Else
                If EditRecordWithReceivedQty = False Then
                    lblPalletMaximumDate.Text = (dtpDepotDay.Value.AddDays(minMax.MaxDays)).ToShortDateString
                    lblPalletMinimumDate.Text = (dtpDepotDay.Value.AddDays(minMax.MinDays)).ToShortDateString
                Else
                    ' On a locked saved line the labels keep their text, and the depot day,
                    ' customer and pallet date controls are shown but disabled.
                    pnlMinMaxDates.Visible = True
                    pnlMinMaxDates.Enabled = False
                    dtpDepotDay.Enabled = False
                    chkUseDepotDay.Enabled = False
                    cboPreferredCustomer.Enabled = False

                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Consignments.frmConsignment_Entry_Details.CheckMinMaxDates", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub dtpDepotDay_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpDepotDay.ValueChanged
        Try
            ' Each change of depot day moves the pallet dates with it.
            CheckMinMaxDates()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Consignments.frmConsignment_Entry_Details.dtpDepotDay_ValueChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub numPallets_ValueChanged(sender As Object, e As EventArgs) Handles numPallets.ValueChanged
        'The number of pallets, being the smallest number can be used to know how many trays and pallets two fit.
        Try
            ' Zero pallets is skipped so there is no division by zero. Example: 45 trays on 4
            ' pallets give Ceiling(11.25) = 12 per pallet, and the per-pallet handler gives
            ' Ceiling(45 / 12) = 4 pallets again, so the loop stops.
            If numPallets.Value > 0 Then numTraysPerPallet.Value = Math.Ceiling(numTrays.Value / numPallets.Value)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Consignments.frmConsignment_Entry_Details.numPallets_ValueChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub
#End Region
End Class
