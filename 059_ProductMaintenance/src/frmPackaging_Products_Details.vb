' Edits one packaging product in a modal dialog. The caller opens it through the ShowDialog
' overload, which stores the user and product before the form loads. Load fills the lookup lists
' and copies the product's values into the controls. Change handlers switch red or green indicator
' images and adjust the unit list and the warning limits. Save copies the controls back onto the
' same product object, saves it and returns OK.
Imports DalviTra
Imports Common_Tasks

Public Class frmPackaging_Products_Details
    ' *******************************************************************
    ' Attributes
    ' *******************************************************************

    ' *******************************************************************
    ' Variables
    ' *******************************************************************

    ' Objects
    Protected User As User
    ''' <summary>
    ''' Load reads this object and cmdSave_Click writes to it, so it must be set before the form is
    ''' shown.
    ''' </summary>
    protected Product_Packaging as DalviTra.Product_Packaging

    ''' <summary>
    ''' Both fields are assigned before MyBase.ShowDialog, because the Load handler runs inside that
    ''' call and reads Product_Packaging at once; a Nothing product would make Load fail.
    ''' </summary>
    Public Shadows Function ShowDialog(User_ As User, Product_Packaging_ As DalviTra.Product_Packaging) As DialogResult
        Me.Product_Packaging = Product_Packaging_
        Me.User = User_
        ' Display the form.
        Return MyBase.ShowDialog()

    End Function

    ''' <summary>
    ''' The form disposes itself when it closes, so each ShowDialog call needs a new instance.
    ''' </summary>
    Private Sub frmPackaging_Products_Details_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed

        ' Dispose of the form
        MyBase.Dispose()

    End Sub

    ''' <summary>
    ''' The lookup lists are bound before the product's values are copied in, because the
    ''' SelectedValue assignments below only find a row once a DataSource is set.
    ''' </summary>
    Private Sub frmPackaging_Products_Details_Load(sender As Object, e As EventArgs) Handles Me.Load

        Try

            ' Retrieve the Product Groups
            cboGroup.DataSource = Product_Group.ProductGroups(Nothing, True, Product_Packaging.Group, True)
            cboGroup.DisplayColumns = "Name"
            cboGroup.ValueMember = "ID"
            
            ' Label Types
            Dim dtbLabelTypes As DataTable = Control_Data.List("PRODUCT_LABEL_TYPE", False)
            ' Blank entry
            Dim dr As DataRow = dtbLabelTypes.NewRow
            ' This "None" row has Guid.Empty as its ID, so a product with no label type saves
            ' Guid.Empty. The group handler also selects this row when it hides the label type.
            dr.Item("Display") = "None"
            dr.Item("ID") = Guid.Empty
            dtbLabelTypes.Rows.InsertAt(dr, 0)
            cboLabelType.DataSource = dtbLabelTypes
            cboLabelType.DisplayColumns = "Display"
            cboLabelType.ValueMember = "ID"

            ' Retrieve the QA Templates
            Dim dtbItems As DataTable
            Dim drtItem As DataRow

            ' The template list has a Guid.Empty row at index 0, shown as the no-checks text, and
            ' that row is the value saved when no template is chosen.
            dtbItems = QA_Template_Header.List(New QA_Types_Of_Check("Packaging Check").ID, True)
            drtItem = dtbItems.NewRow
            drtItem.Item("ID") = Guid.Empty
            drtItem.Item("Name") = My.Resources.Strings.No_Checks_Selected
            dtbItems.Rows.InsertAt(drtItem, 0)
            cboQACheckTemplate_Receipt.DataSource = dtbItems
            cboQACheckTemplate_Receipt.DisplayColumns = "Name"
            cboQACheckTemplate_Receipt.ValueMember = "ID"

            ' The allocation and usage lists use copies of the receipt table, so the Guid.Empty row
            ' at index 0 appears in all three.
            cboQACheckTemplate_Allocation.DataSource = dtbItems.Copy()
            cboQACheckTemplate_Allocation.DisplayColumns = "Name"
            cboQACheckTemplate_Allocation.ValueMember = "ID"

            ' Each combo gets its own table rather than one shared instance.
            cboQACheckTemplate_Usage.DataSource = dtbItems.Copy()
            cboQACheckTemplate_Usage.DisplayColumns = "Name"
            cboQACheckTemplate_Usage.ValueMember = "ID"

            ' Retrieve the Vat Codes
            cboVat.DataSource = Vat.List(True)
            cboVat.DisplayColumns = "Code;Description"
            cboVat.ValueMember = "ID"

            ' What are we doing?
            If Me.Product_Packaging.ID = Guid.Empty Then

                ' New Packaging Product
                lblProduct.Text = My.Resources.Strings.New_Packaging_Product

            Else

                ' Editing Packaging Product
                lblProduct.Text = Me.Product_Packaging.Name
                txtProduct.Text = Me.Product_Packaging.ProductCode
                txtName.Text = Me.Product_Packaging.Name
                chkEnabled.Checked = Me.Product_Packaging.Enabled
                cboGroup.SelectedValue = Me.Product_Packaging.Group
                cboLabelType.SelectedValue = Me.Product_Packaging.Type
                numUnitPrice.Value = Me.Product_Packaging.UnitPriceExVat
                cboUOM.SelectedValue = Me.Product_Packaging.UnitOfMeasure
                cboVat.SelectedValue = Me.Product_Packaging.DefaultVatCode
                numLeadDays.Value = Me.Product_Packaging.LeadTimeDays
                ' Amber is set before red because changing amber lowers the red Maximum. For
                ' example, with amber 10, a stored red of 15 is held at 10.
                numAmberWarning.Value = Me.Product_Packaging.AmberWarningLevel
                numRedWarning.Value = Me.Product_Packaging.RedWarningLevel
                ' An empty template ID is not written to the combos. The selection stays as
                ' binding left it.
                If Me.Product_Packaging.QACheckTemplate_Receipt <> Guid.Empty Then cboQACheckTemplate_Receipt.SelectedValue = Me.Product_Packaging.QACheckTemplate_Receipt
                If Me.Product_Packaging.QACheckTemplate_Usage <> Guid.Empty Then cboQACheckTemplate_Usage.SelectedValue = Me.Product_Packaging.QACheckTemplate_Usage
                If Me.Product_Packaging.QACheckTemplate_Allocation <> Guid.Empty Then cboQACheckTemplate_Allocation.SelectedValue = Me.Product_Packaging.QACheckTemplate_Allocation
                numDefaultWastePercentage.Value = Me.Product_Packaging.DefaultWastePercentage

            End If

            ' Without the packaging-checks module, all three template lists are locked to the
            ' no-checks row, so a save writes Guid.Empty for each template.
            If Not PritaRia.Licensed_Modules.PackagingChecks Then

                cboQACheckTemplate_Allocation.Enabled = False
                cboQACheckTemplate_Receipt.Enabled = False
                cboQACheckTemplate_Usage.Enabled = False

                ' Index 0 is the "no checks" row inserted into the template table.
                cboQACheckTemplate_Allocation.SelectedIndex = 0
                cboQACheckTemplate_Receipt.SelectedIndex = 0
                cboQACheckTemplate_Usage.SelectedIndex = 0

            End If

        Catch ex As Exception

            ' Display Message
            MessageBox.Show(ex.Message, "Product_Maintenance.frmPackaging_Product_Details.frmPackaging_Products_Details_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Errors are logged against frmPackaging_Products.CurrentUser, not the User passed to
            ' ShowDialog. The same pattern is used in every handler below.
            Log.Exception(frmPackaging_Products.CurrentUser, ex)

        End Try

    End Sub

    ''' <summary>
    ''' The two indicator images turn green once any text is present and red when the box is empty.
    ''' Whitespace counts as text.
    ''' </summary>
    Private Sub txtProduct_TextChanged(sender As Object, e As EventArgs) Handles txtProduct.TextChanged

        Try

            ' Has a value been selected?
            If txtProduct.Text.Length > 0 Then

                imgProductCode_Left.Image = My.Resources.GreenLight_Left
                imgProductCode_Right.Image = My.Resources.GreenLight_Right

            Else

                ' Not selected
                imgProductCode_Left.Image = My.Resources.RedLight_Left
                imgProductCode_Right.Image = My.Resources.RedLight_Right

            End If

        Catch ex As Exception

            ' Display Message
            MessageBox.Show(ex.Message, "Product_Maintenance.frmPackaging_Product_Details.txtProduct_TextChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(frmPackaging_Products.CurrentUser, ex)

        End Try

    End Sub

    Private Sub txtName_TextChanged(sender As Object, e As EventArgs) Handles txtName.TextChanged

        Try

            ' Has a value been selected?
            If txtName.Text.Length > 0 Then

                imgName_Left.Image = My.Resources.GreenLight_Left
                imgName_Right.Image = My.Resources.GreenLight_Right

            Else

                ' Not selected
                imgName_Left.Image = My.Resources.RedLight_Left
                imgName_Right.Image = My.Resources.RedLight_Right

            End If

        Catch ex As Exception

            ' Display Message
            MessageBox.Show(ex.Message, "Product_Maintenance.frmPackaging_Product_Details.txtName_TextChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(frmPackaging_Products.CurrentUser, ex)

        End Try

    End Sub

    ''' <summary>
    ''' On any early exit DialogResult stays unset, so the dialog remains open for correction.
    ''' </summary>
    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click

        Try

            ' Group
            If cboGroup Is Nothing Then Exit Try
            If cboUOM Is Nothing Then Exit Try
            If cboVat Is Nothing Then Exit Try
            ' An empty product code or name stops the save without a message. Only the red
            ' indicators show the reason.
            If txtProduct.Text.Length <= 0 Then Exit Sub
            If txtName.Text.Length <= 0 Then Exit Sub

            ' Each Guid is parsed from SelectedValue.ToString. If a list has no selection,
            ' ToString on Nothing throws, and the catch shows the error while the dialog stays
            ' open.
            Me.Product_Packaging.DefaultVatCode = New Guid(cboVat.SelectedValue.ToString)
            Me.Product_Packaging.Enabled = chkEnabled.Checked
            Me.Product_Packaging.Group = New Guid(cboGroup.SelectedValue.ToString)
            Me.Product_Packaging.Type = New Guid(cboLabelType.SelectedValue.ToString)
            Me.Product_Packaging.LastModifiedBy = User.ID
            Me.Product_Packaging.Name = txtName.Text
            Me.Product_Packaging.ProductCode = txtProduct.Text
            Me.Product_Packaging.QACheckTemplate_Receipt = New Guid(cboQACheckTemplate_Receipt.SelectedValue.ToString)
            Me.Product_Packaging.QACheckTemplate_Usage = New Guid(cboQACheckTemplate_Usage.SelectedValue.ToString)
            Me.Product_Packaging.QACheckTemplate_Allocation = New Guid(cboQACheckTemplate_Allocation.SelectedValue.ToString)
            ' CInt rounds the numeric values to the nearest whole number, with halves going to the
            ' even value, so 2.5 days is stored as 2.
            Me.Product_Packaging.LeadTimeDays = CInt(numLeadDays.Value)
            Me.Product_Packaging.AmberWarningLevel = CInt(numAmberWarning.Value)
            Me.Product_Packaging.RedWarningLevel = CInt(numRedWarning.Value)

            ' The unit list alone is allowed to have no selection, and that case is stored as
            ' Guid.Empty.
            If cboUOM.SelectedValue Is Nothing Then
                Me.Product_Packaging.UnitOfMeasure = Guid.Empty
            Else
                Me.Product_Packaging.UnitOfMeasure = New Guid(cboUOM.SelectedValue.ToString)
            End If
            Me.Product_Packaging.UnitPriceExVat = numUnitPrice.Value
            ' Units is always written as 1 for packaging products, whatever the product held
            ' before.
            Me.Product_Packaging.Units = 1
            Me.Product_Packaging.DefaultWastePercentage = CInt(numDefaultWastePercentage.Value)

            ' Save the information
            Me.Product_Packaging.Save()

            ' Return OK
            Me.DialogResult = DialogResult.OK

        Catch ex As Exception

            ' Display Message
            MessageBox.Show(ex.Message, "Product_Maintenance.frmPackaging_Product_Details.cmdSave_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(frmPackaging_Products.CurrentUser, ex)

        End Try

    End Sub

    ''' <summary>
    ''' The unit-of-measure list depends on the group's display text, so this handler rebinds it
    ''' each time the group changes.
    ''' </summary>
    Private Sub cboGroup_SelectedValueChanged(sender As Object, e As EventArgs) Handles cboGroup.SelectedValueChanged

        Try

            ' Has a value been selected?
            If cboGroup Is Nothing = False Then

                ' The match ignores case and surrounding spaces. For example, " labels " becomes
                ' "LABELS" and matches, and the units are then listed under the group text itself.
                If cboGroup.Text.Trim.ToUpper = "LABEL" Or cboGroup.Text.Trim.ToUpper = "LABELS" Then

                    cboUOM.DataSource = Unit_Of_Measure.List(cboGroup.Text)
                    cboLabelType.Visible = True
                    lblLabelType.Visible = True

                Else
                    ' For any other group, units come from the "Packaging" list and the label type
                    ' is hidden. It is also reset to the Guid.Empty "None" row so a hidden value
                    ' is not saved.
                    cboUOM.DataSource = Unit_Of_Measure.List("Packaging")
                    cboLabelType.Visible = False
                    lblLabelType.Visible = False
                    cboLabelType.SelectedValue = Guid.Empty
                End If

                ' Unit of Measure
                cboUOM.DisplayColumns = "Name"
                cboUOM.ValueMember = "ID"

                imgGroup_Left.Image = My.Resources.GreenLight_Left
                imgGroup_Right.Image = My.Resources.GreenLight_Right

            Else

                ' Not selected
                imgGroup_Left.Image = My.Resources.RedLight_Left
                imgGroup_Right.Image = My.Resources.RedLight_Right

            End If

        Catch ex As Exception

            ' Display Message
            MessageBox.Show(ex.Message, "Product_Maintenance.frmPackaging_Product_Details.cboGroup_SelectedValueChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(frmPackaging_Products.CurrentUser, ex)

        End Try

    End Sub

    ''' <summary>
    ''' This tests the control reference, not its selected value, so the green pair is shown each
    ''' time the event runs.
    ''' </summary>
    Private Sub cboUOM_SelectedValueChanged(sender As Object, e As EventArgs) Handles cboUOM.SelectedValueChanged

        Try

            ' Has a value been selected?
            If cboUOM Is Nothing = False Then

                imgUOM_Left.Image = My.Resources.GreenLight_Left
                imgUOM_Right.Image = My.Resources.GreenLight_Right

            Else

                ' Not selected
                imgUOM_Left.Image = My.Resources.RedLight_Left
                imgUOM_Right.Image = My.Resources.RedLight_Right

            End If

        Catch ex As Exception

            ' Display Message
            MessageBox.Show(ex.Message, "Product_Maintenance.frmPackaging_Product_Details.cboUOM_SelectedValueChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(frmPackaging_Products.CurrentUser, ex)

        End Try

    End Sub

    ''' <summary>
    ''' Like the unit handler, this checks the control itself rather than the chosen VAT code.
    ''' </summary>
    Private Sub cboVat_SelectedValueChanged(sender As Object, e As EventArgs) Handles cboVat.SelectedValueChanged

        Try

            ' Has a value been selected?
            If cboVat Is Nothing = False Then

                imgVat_Left.Image = My.Resources.GreenLight_Left
                imgVat_Right.Image = My.Resources.GreenLight_Right

            Else

                ' Not selected
                imgVat_Left.Image = My.Resources.RedLight_Left
                imgVat_Right.Image = My.Resources.RedLight_Right

            End If

        Catch ex As Exception

            ' Display Message
            MessageBox.Show(ex.Message, "Product_Maintenance.frmPackaging_Product_Details.cboVat_SelectedValueChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(frmPackaging_Products.CurrentUser, ex)

        End Try

    End Sub

    Private Sub numAmberWarning_ValueChanged(sender As Object, e As EventArgs) Handles numAmberWarning.ValueChanged

        Try

            ' Red can never exceed amber. Lowering amber from 20 to 10 while red is 15 sets the
            ' maximum to 10, and the control clamps red to 10.
            numRedWarning.Maximum = numAmberWarning.Value

        Catch ex As Exception

            ' Display Message
            MessageBox.Show(ex.Message, "Product_Maintenance.frmPackaging_Product_Details.numAmberWarning_ValueChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(frmPackaging_Products.CurrentUser, ex)

        End Try

    End Sub

End Class
