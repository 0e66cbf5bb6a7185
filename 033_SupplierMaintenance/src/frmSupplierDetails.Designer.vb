<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSupplierDetails
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSupplierDetails))
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.RectangleShape2 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.RectangleShape1 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chkEnabled = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.imgName_Right = New System.Windows.Forms.PictureBox()
        Me.imgName_Left = New System.Windows.Forms.PictureBox()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.imgSupplierCode_Right = New System.Windows.Forms.PictureBox()
        Me.imgSupplierCode_Left = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtSupplierCode = New System.Windows.Forms.TextBox()
        Me.chkProduce = New System.Windows.Forms.CheckBox()
        Me.chkHaulier = New System.Windows.Forms.CheckBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tabDetails = New System.Windows.Forms.TabPage()
        Me.lblGangOnCost = New System.Windows.Forms.Label()
        Me.numGangOnCost = New System.Windows.Forms.NumericUpDown()
        Me.chkGang = New System.Windows.Forms.CheckBox()
        Me.txtMainContactEmail = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtMainContact = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.cboRegion = New EvtaVio.WELTERACombo()
        Me.lblProductRegionLabel = New System.Windows.Forms.Label()
        Me.lblProductCountryLabel = New System.Windows.Forms.Label()
        Me.cboCountry = New EvtaVio.WELTERACombo()
        Me.chkAccounting = New System.Windows.Forms.TabPage()
        Me.chkHomeGrown = New System.Windows.Forms.CheckBox()
        Me.txtAccountsEmail = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtAccountsContact = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtSupplierAccountingCode = New System.Windows.Forms.TextBox()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.txtPostcode = New System.Windows.Forms.TextBox()
        Me.txtCountry = New System.Windows.Forms.TextBox()
        Me.txtCounty = New System.Windows.Forms.TextBox()
        Me.txtCity = New System.Windows.Forms.TextBox()
        Me.txtAddressLine2 = New System.Windows.Forms.TextBox()
        Me.txtAddressLine1 = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblSupplierName = New System.Windows.Forms.Label()
        Me.cmdAccreditations = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdFields = New System.Windows.Forms.Button()
        Me.lblManifestEmail = New System.Windows.Forms.Label()
        Me.txtManifestEmail = New System.Windows.Forms.TextBox()
        Me.GroupBox1.SuspendLayout()
        CType(Me.imgName_Right, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgName_Left, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgSupplierCode_Right, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgSupplierCode_Left, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.tabDetails.SuspendLayout()
        CType(Me.numGangOnCost, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.chkAccounting.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ShapeContainer1
        '
        Me.ShapeContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.RectangleShape2, Me.RectangleShape1})
        Me.ShapeContainer1.Size = New System.Drawing.Size(495, 461)
        Me.ShapeContainer1.TabIndex = 0
        Me.ShapeContainer1.TabStop = False
        '
        'RectangleShape2
        '
        Me.RectangleShape2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RectangleShape2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.RectangleShape2.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape2.Location = New System.Drawing.Point(0, 0)
        Me.RectangleShape2.Name = "RectangleShape2"
        Me.RectangleShape2.Size = New System.Drawing.Size(514, 38)
        '
        'RectangleShape1
        '
        Me.RectangleShape1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RectangleShape1.BackColor = System.Drawing.Color.DimGray
        Me.RectangleShape1.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape1.Location = New System.Drawing.Point(0, 0)
        Me.RectangleShape1.Name = "RectangleShape1"
        Me.RectangleShape1.Size = New System.Drawing.Size(514, 126)
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.chkEnabled)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.imgName_Right)
        Me.GroupBox1.Controls.Add(Me.imgName_Left)
        Me.GroupBox1.Controls.Add(Me.txtName)
        Me.GroupBox1.Controls.Add(Me.imgSupplierCode_Right)
        Me.GroupBox1.Controls.Add(Me.imgSupplierCode_Left)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtSupplierCode)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 137)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(489, 116)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Supplier"
        '
        'chkEnabled
        '
        Me.chkEnabled.AutoSize = True
        Me.chkEnabled.Checked = True
        Me.chkEnabled.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkEnabled.Location = New System.Drawing.Point(93, 93)
        Me.chkEnabled.Name = "chkEnabled"
        Me.chkEnabled.Size = New System.Drawing.Size(106, 17)
        Me.chkEnabled.TabIndex = 2
        Me.chkEnabled.Text = "Supplier Enabled"
        Me.chkEnabled.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(18, 65)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(45, 13)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Supplier"
        '
        'imgName_Right
        '
        Me.imgName_Right.Image = My.Resources.Resources.RedLight_Right
        Me.imgName_Right.Location = New System.Drawing.Point(370, 62)
        Me.imgName_Right.Name = "imgName_Right"
        Me.imgName_Right.Size = New System.Drawing.Size(10, 20)
        Me.imgName_Right.TabIndex = 6
        Me.imgName_Right.TabStop = False
        '
        'imgName_Left
        '
        Me.imgName_Left.Image = My.Resources.Resources.RedLight_Left
        Me.imgName_Left.Location = New System.Drawing.Point(93, 62)
        Me.imgName_Left.Name = "imgName_Left"
        Me.imgName_Left.Size = New System.Drawing.Size(10, 20)
        Me.imgName_Left.TabIndex = 5
        Me.imgName_Left.TabStop = False
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(103, 62)
        Me.txtName.MaxLength = 100
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(267, 20)
        Me.txtName.TabIndex = 1
        '
        'imgSupplierCode_Right
        '
        Me.imgSupplierCode_Right.Image = My.Resources.Resources.RedLight_Right
        Me.imgSupplierCode_Right.Location = New System.Drawing.Point(187, 36)
        Me.imgSupplierCode_Right.Name = "imgSupplierCode_Right"
        Me.imgSupplierCode_Right.Size = New System.Drawing.Size(10, 20)
        Me.imgSupplierCode_Right.TabIndex = 3
        Me.imgSupplierCode_Right.TabStop = False
        '
        'imgSupplierCode_Left
        '
        Me.imgSupplierCode_Left.Image = My.Resources.Resources.RedLight_Left
        Me.imgSupplierCode_Left.Location = New System.Drawing.Point(93, 36)
        Me.imgSupplierCode_Left.Name = "imgSupplierCode_Left"
        Me.imgSupplierCode_Left.Size = New System.Drawing.Size(10, 20)
        Me.imgSupplierCode_Left.TabIndex = 2
        Me.imgSupplierCode_Left.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(18, 39)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(75, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Account Code"
        '
        'txtSupplierCode
        '
        Me.txtSupplierCode.Location = New System.Drawing.Point(103, 36)
        Me.txtSupplierCode.MaxLength = 50
        Me.txtSupplierCode.Name = "txtSupplierCode"
        Me.txtSupplierCode.Size = New System.Drawing.Size(84, 20)
        Me.txtSupplierCode.TabIndex = 0
        '
        'chkProduce
        '
        Me.chkProduce.AutoSize = True
        Me.chkProduce.Location = New System.Drawing.Point(160, 13)
        Me.chkProduce.Name = "chkProduce"
        Me.chkProduce.Size = New System.Drawing.Size(107, 17)
        Me.chkProduce.TabIndex = 0
        Me.chkProduce.Text = "Produce Supplier"
        Me.chkProduce.UseVisualStyleBackColor = True
        '
        'chkHaulier
        '
        Me.chkHaulier.AutoSize = True
        Me.chkHaulier.Location = New System.Drawing.Point(160, 36)
        Me.chkHaulier.Name = "chkHaulier"
        Me.chkHaulier.Size = New System.Drawing.Size(59, 17)
        Me.chkHaulier.TabIndex = 1
        Me.chkHaulier.Text = "Haulier"
        Me.chkHaulier.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.tabDetails)
        Me.TabControl1.Controls.Add(Me.chkAccounting)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Location = New System.Drawing.Point(3, 259)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(489, 190)
        Me.TabControl1.TabIndex = 1
        '
        'tabDetails
        '
        Me.tabDetails.AutoScroll = True
        Me.tabDetails.Controls.Add(Me.txtManifestEmail)
        Me.tabDetails.Controls.Add(Me.lblManifestEmail)
        Me.tabDetails.Controls.Add(Me.lblGangOnCost)
        Me.tabDetails.Controls.Add(Me.numGangOnCost)
        Me.tabDetails.Controls.Add(Me.chkGang)
        Me.tabDetails.Controls.Add(Me.txtMainContactEmail)
        Me.tabDetails.Controls.Add(Me.Label15)
        Me.tabDetails.Controls.Add(Me.txtMainContact)
        Me.tabDetails.Controls.Add(Me.Label14)
        Me.tabDetails.Controls.Add(Me.cboRegion)
        Me.tabDetails.Controls.Add(Me.lblProductRegionLabel)
        Me.tabDetails.Controls.Add(Me.lblProductCountryLabel)
        Me.tabDetails.Controls.Add(Me.cboCountry)
        Me.tabDetails.Controls.Add(Me.chkProduce)
        Me.tabDetails.Controls.Add(Me.chkHaulier)
        Me.tabDetails.Location = New System.Drawing.Point(4, 22)
        Me.tabDetails.Name = "tabDetails"
        Me.tabDetails.Padding = New System.Windows.Forms.Padding(3)
        Me.tabDetails.Size = New System.Drawing.Size(481, 164)
        Me.tabDetails.TabIndex = 0
        Me.tabDetails.Text = "Details"
        Me.tabDetails.UseVisualStyleBackColor = True
        '
        'lblGangOnCost
        '
        Me.lblGangOnCost.AutoSize = True
        Me.lblGangOnCost.Location = New System.Drawing.Point(390, 37)
        Me.lblGangOnCost.Name = "lblGangOnCost"
        Me.lblGangOnCost.Size = New System.Drawing.Size(45, 13)
        Me.lblGangOnCost.TabIndex = 12
        Me.lblGangOnCost.Text = "On Cost"
        '
        'numGangOnCost
        '
        Me.numGangOnCost.DecimalPlaces = 2
        Me.numGangOnCost.Location = New System.Drawing.Point(320, 33)
        Me.numGangOnCost.Name = "numGangOnCost"
        Me.numGangOnCost.Size = New System.Drawing.Size(64, 20)
        Me.numGangOnCost.TabIndex = 11
        Me.numGangOnCost.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkGang
        '
        Me.chkGang.AutoSize = True
        Me.chkGang.Location = New System.Drawing.Point(320, 13)
        Me.chkGang.Name = "chkGang"
        Me.chkGang.Size = New System.Drawing.Size(140, 17)
        Me.chkGang.TabIndex = 10
        Me.chkGang.Text = "Gang Labour Contractor"
        Me.chkGang.UseVisualStyleBackColor = True
        '
        'txtMainContactEmail
        '
        Me.txtMainContactEmail.Location = New System.Drawing.Point(160, 144)
        Me.txtMainContactEmail.Name = "txtMainContactEmail"
        Me.txtMainContactEmail.Size = New System.Drawing.Size(241, 20)
        Me.txtMainContactEmail.TabIndex = 9
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(50, 147)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(98, 13)
        Me.Label15.TabIndex = 8
        Me.Label15.Text = "Main Contact Email"
        '
        'txtMainContact
        '
        Me.txtMainContact.Location = New System.Drawing.Point(160, 116)
        Me.txtMainContact.Name = "txtMainContact"
        Me.txtMainContact.Size = New System.Drawing.Size(241, 20)
        Me.txtMainContact.TabIndex = 7
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(50, 119)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(70, 13)
        Me.Label14.TabIndex = 6
        Me.Label14.Text = "Main Contact"
        '
        'cboRegion
        '
        Me.cboRegion.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cboRegion.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboRegion.DisplayColumns = Nothing
        Me.cboRegion.DisplaySeperator = ""
        Me.cboRegion.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRegion.ExactMatch = True
        Me.cboRegion.FormattingEnabled = True
        Me.cboRegion.Location = New System.Drawing.Point(160, 85)
        Me.cboRegion.Name = "cboRegion"
        Me.cboRegion.Size = New System.Drawing.Size(241, 21)
        Me.cboRegion.SupressKeys = False
        Me.cboRegion.TabIndex = 5
        '
        'lblProductRegionLabel
        '
        Me.lblProductRegionLabel.AutoSize = True
        Me.lblProductRegionLabel.Location = New System.Drawing.Point(50, 88)
        Me.lblProductRegionLabel.Name = "lblProductRegionLabel"
        Me.lblProductRegionLabel.Size = New System.Drawing.Size(84, 13)
        Me.lblProductRegionLabel.TabIndex = 4
        Me.lblProductRegionLabel.Text = "Produce Region"
        '
        'lblProductCountryLabel
        '
        Me.lblProductCountryLabel.AutoSize = True
        Me.lblProductCountryLabel.Location = New System.Drawing.Point(50, 62)
        Me.lblProductCountryLabel.Name = "lblProductCountryLabel"
        Me.lblProductCountryLabel.Size = New System.Drawing.Size(86, 13)
        Me.lblProductCountryLabel.TabIndex = 3
        Me.lblProductCountryLabel.Text = "Produce Country"
        '
        'cboCountry
        '
        Me.cboCountry.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cboCountry.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboCountry.DisplayColumns = Nothing
        Me.cboCountry.DisplaySeperator = ""
        Me.cboCountry.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCountry.ExactMatch = True
        Me.cboCountry.FormattingEnabled = True
        Me.cboCountry.Location = New System.Drawing.Point(160, 59)
        Me.cboCountry.Name = "cboCountry"
        Me.cboCountry.Size = New System.Drawing.Size(241, 21)
        Me.cboCountry.SupressKeys = False
        Me.cboCountry.TabIndex = 2
        '
        'chkAccounting
        '
        Me.chkAccounting.Controls.Add(Me.chkHomeGrown)
        Me.chkAccounting.Controls.Add(Me.txtAccountsEmail)
        Me.chkAccounting.Controls.Add(Me.Label13)
        Me.chkAccounting.Controls.Add(Me.txtAccountsContact)
        Me.chkAccounting.Controls.Add(Me.Label12)
        Me.chkAccounting.Controls.Add(Me.Label3)
        Me.chkAccounting.Controls.Add(Me.txtSupplierAccountingCode)
        Me.chkAccounting.Location = New System.Drawing.Point(4, 22)
        Me.chkAccounting.Name = "chkAccounting"
        Me.chkAccounting.Padding = New System.Windows.Forms.Padding(3)
        Me.chkAccounting.Size = New System.Drawing.Size(481, 164)
        Me.chkAccounting.TabIndex = 1
        Me.chkAccounting.Text = "Accounting Codes"
        Me.chkAccounting.UseVisualStyleBackColor = True
        '
        'chkHomeGrown
        '
        Me.chkHomeGrown.AutoSize = True
        Me.chkHomeGrown.Location = New System.Drawing.Point(171, 122)
        Me.chkHomeGrown.Name = "chkHomeGrown"
        Me.chkHomeGrown.Size = New System.Drawing.Size(173, 17)
        Me.chkHomeGrown.TabIndex = 7
        Me.chkHomeGrown.Text = "Class as Home Grown Produce"
        Me.chkHomeGrown.UseVisualStyleBackColor = True
        '
        'txtAccountsEmail
        '
        Me.txtAccountsEmail.Location = New System.Drawing.Point(171, 96)
        Me.txtAccountsEmail.Name = "txtAccountsEmail"
        Me.txtAccountsEmail.Size = New System.Drawing.Size(179, 20)
        Me.txtAccountsEmail.TabIndex = 6
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(14, 99)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(80, 13)
        Me.Label13.TabIndex = 5
        Me.Label13.Text = "Accounts Email"
        '
        'txtAccountsContact
        '
        Me.txtAccountsContact.Location = New System.Drawing.Point(171, 64)
        Me.txtAccountsContact.Name = "txtAccountsContact"
        Me.txtAccountsContact.Size = New System.Drawing.Size(179, 20)
        Me.txtAccountsContact.TabIndex = 4
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(14, 67)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(92, 13)
        Me.Label12.TabIndex = 3
        Me.Label12.Text = "Accounts Contact"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(14, 39)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(130, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Supplier Accounting Code"
        '
        'txtSupplierAccountingCode
        '
        Me.txtSupplierAccountingCode.Location = New System.Drawing.Point(171, 36)
        Me.txtSupplierAccountingCode.MaxLength = 100
        Me.txtSupplierAccountingCode.Name = "txtSupplierAccountingCode"
        Me.txtSupplierAccountingCode.Size = New System.Drawing.Size(179, 20)
        Me.txtSupplierAccountingCode.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.txtPostcode)
        Me.TabPage1.Controls.Add(Me.txtCountry)
        Me.TabPage1.Controls.Add(Me.txtCounty)
        Me.TabPage1.Controls.Add(Me.txtCity)
        Me.TabPage1.Controls.Add(Me.txtAddressLine2)
        Me.TabPage1.Controls.Add(Me.txtAddressLine1)
        Me.TabPage1.Controls.Add(Me.Label11)
        Me.TabPage1.Controls.Add(Me.Label10)
        Me.TabPage1.Controls.Add(Me.Label9)
        Me.TabPage1.Controls.Add(Me.Label8)
        Me.TabPage1.Controls.Add(Me.Label7)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(481, 164)
        Me.TabPage1.TabIndex = 2
        Me.TabPage1.Text = "Address"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'txtPostcode
        '
        Me.txtPostcode.Location = New System.Drawing.Point(130, 135)
        Me.txtPostcode.Name = "txtPostcode"
        Me.txtPostcode.Size = New System.Drawing.Size(275, 20)
        Me.txtPostcode.TabIndex = 11
        '
        'txtCountry
        '
        Me.txtCountry.Location = New System.Drawing.Point(130, 112)
        Me.txtCountry.Name = "txtCountry"
        Me.txtCountry.Size = New System.Drawing.Size(275, 20)
        Me.txtCountry.TabIndex = 10
        '
        'txtCounty
        '
        Me.txtCounty.Location = New System.Drawing.Point(130, 89)
        Me.txtCounty.Name = "txtCounty"
        Me.txtCounty.Size = New System.Drawing.Size(275, 20)
        Me.txtCounty.TabIndex = 9
        '
        'txtCity
        '
        Me.txtCity.Location = New System.Drawing.Point(130, 66)
        Me.txtCity.Name = "txtCity"
        Me.txtCity.Size = New System.Drawing.Size(275, 20)
        Me.txtCity.TabIndex = 8
        '
        'txtAddressLine2
        '
        Me.txtAddressLine2.Location = New System.Drawing.Point(130, 42)
        Me.txtAddressLine2.Name = "txtAddressLine2"
        Me.txtAddressLine2.Size = New System.Drawing.Size(275, 20)
        Me.txtAddressLine2.TabIndex = 7
        '
        'txtAddressLine1
        '
        Me.txtAddressLine1.Location = New System.Drawing.Point(130, 16)
        Me.txtAddressLine1.Name = "txtAddressLine1"
        Me.txtAddressLine1.Size = New System.Drawing.Size(275, 20)
        Me.txtAddressLine1.TabIndex = 6
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(19, 138)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(52, 13)
        Me.Label11.TabIndex = 5
        Me.Label11.Text = "Postcode"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(19, 115)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(43, 13)
        Me.Label10.TabIndex = 4
        Me.Label10.Text = "Country"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(19, 92)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(40, 13)
        Me.Label9.TabIndex = 3
        Me.Label9.Text = "County"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(19, 69)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(24, 13)
        Me.Label8.TabIndex = 2
        Me.Label8.Text = "City"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(19, 45)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(77, 13)
        Me.Label7.TabIndex = 1
        Me.Label7.Text = "Address Line 2"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(19, 19)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(77, 13)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "Address Line 1"
        '
        'lblSupplierName
        '
        Me.lblSupplierName.AutoSize = True
        Me.lblSupplierName.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblSupplierName.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSupplierName.ForeColor = System.Drawing.Color.White
        Me.lblSupplierName.Location = New System.Drawing.Point(3, 9)
        Me.lblSupplierName.Name = "lblSupplierName"
        Me.lblSupplierName.Size = New System.Drawing.Size(36, 23)
        Me.lblSupplierName.TabIndex = 36
        Me.lblSupplierName.Text = "{}"
        '
        'cmdAccreditations
        '
        Me.cmdAccreditations.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAccreditations.BackColor = System.Drawing.Color.NavajoWhite
        Me.cmdAccreditations.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAccreditations.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAccreditations.Image = My.Resources.Resources.GreenTick
        Me.cmdAccreditations.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdAccreditations.Location = New System.Drawing.Point(331, 53)
        Me.cmdAccreditations.Name = "cmdAccreditations"
        Me.cmdAccreditations.Size = New System.Drawing.Size(152, 50)
        Me.cmdAccreditations.TabIndex = 8
        Me.cmdAccreditations.Text = "ACCREDITATIONS"
        Me.cmdAccreditations.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdAccreditations.UseVisualStyleBackColor = False
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.Color.LightSalmon
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.Image = My.Resources.Resources.delete_cross
        Me.cmdCancel.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdCancel.Location = New System.Drawing.Point(99, 53)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(90, 50)
        Me.cmdCancel.TabIndex = 3
        Me.cmdCancel.Text = "CANCEL"
        Me.cmdCancel.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdSave
        '
        Me.cmdSave.BackColor = System.Drawing.Color.PowderBlue
        Me.cmdSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSave.Image = My.Resources.Resources.save_small
        Me.cmdSave.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdSave.Location = New System.Drawing.Point(3, 53)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(90, 50)
        Me.cmdSave.TabIndex = 2
        Me.cmdSave.Text = "SAVE"
        Me.cmdSave.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdSave.UseVisualStyleBackColor = False
        '
        'cmdFields
        '
        Me.cmdFields.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdFields.BackColor = System.Drawing.Color.NavajoWhite
        Me.cmdFields.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdFields.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFields.Image = My.Resources.Resources.GreenTick
        Me.cmdFields.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdFields.Location = New System.Drawing.Point(235, 53)
        Me.cmdFields.Name = "cmdFields"
        Me.cmdFields.Size = New System.Drawing.Size(90, 50)
        Me.cmdFields.TabIndex = 37
        Me.cmdFields.Text = "FIELDS"
        Me.cmdFields.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdFields.UseVisualStyleBackColor = False
        '
        'lblManifestEmail
        '
        Me.lblManifestEmail.AutoSize = True
        Me.lblManifestEmail.Location = New System.Drawing.Point(50, 175)
        Me.lblManifestEmail.Name = "lblManifestEmail"
        Me.lblManifestEmail.Size = New System.Drawing.Size(75, 13)
        Me.lblManifestEmail.TabIndex = 13
        Me.lblManifestEmail.Text = "Manifest Email"
        '
        'txtManifestEmail
        '
        Me.txtManifestEmail.Location = New System.Drawing.Point(160, 172)
        Me.txtManifestEmail.Name = "txtManifestEmail"
        Me.txtManifestEmail.Size = New System.Drawing.Size(241, 20)
        Me.txtManifestEmail.TabIndex = 14
        '
        'frmSupplierDetails
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(495, 461)
        Me.Controls.Add(Me.cmdFields)
        Me.Controls.Add(Me.cmdAccreditations)
        Me.Controls.Add(Me.lblSupplierName)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.ShapeContainer1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.Name = "frmSupplierDetails"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Supplier Details || Purchase | Supplier Maintenance | Supplier Details"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.imgName_Right, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgName_Left, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgSupplierCode_Right, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgSupplierCode_Left, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.tabDetails.ResumeLayout(False)
        Me.tabDetails.PerformLayout()
        CType(Me.numGangOnCost, System.ComponentModel.ISupportInitialize).EndInit()
        Me.chkAccounting.ResumeLayout(False)
        Me.chkAccounting.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ShapeContainer1 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents RectangleShape2 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape1 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkEnabled As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents imgName_Right As System.Windows.Forms.PictureBox
    Friend WithEvents imgName_Left As System.Windows.Forms.PictureBox
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents imgSupplierCode_Right As System.Windows.Forms.PictureBox
    Friend WithEvents imgSupplierCode_Left As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtSupplierCode As System.Windows.Forms.TextBox
    Friend WithEvents chkProduce As System.Windows.Forms.CheckBox
    Friend WithEvents chkHaulier As System.Windows.Forms.CheckBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tabDetails As System.Windows.Forms.TabPage
    Friend WithEvents chkAccounting As System.Windows.Forms.TabPage
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtSupplierAccountingCode As System.Windows.Forms.TextBox
    Friend WithEvents lblSupplierName As System.Windows.Forms.Label
    Friend WithEvents cboRegion As EvtaVio.WELTERACombo
    Friend WithEvents lblProductRegionLabel As System.Windows.Forms.Label
    Friend WithEvents lblProductCountryLabel As System.Windows.Forms.Label
    Friend WithEvents cboCountry As EvtaVio.WELTERACombo
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents txtPostcode As System.Windows.Forms.TextBox
    Friend WithEvents txtCountry As System.Windows.Forms.TextBox
    Friend WithEvents txtCounty As System.Windows.Forms.TextBox
    Friend WithEvents txtCity As System.Windows.Forms.TextBox
    Friend WithEvents txtAddressLine2 As System.Windows.Forms.TextBox
    Friend WithEvents txtAddressLine1 As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtAccountsEmail As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtAccountsContact As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtMainContactEmail As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtMainContact As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents cmdAccreditations As System.Windows.Forms.Button
    Friend WithEvents cmdFields As System.Windows.Forms.Button
    Friend WithEvents chkHomeGrown As System.Windows.Forms.CheckBox
    Friend WithEvents numGangOnCost As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkGang As System.Windows.Forms.CheckBox
    Friend WithEvents lblGangOnCost As System.Windows.Forms.Label
    Friend WithEvents txtManifestEmail As TextBox
    Friend WithEvents lblManifestEmail As Label
End Class
