<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProductDetails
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmProductDetails))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cboGroup = New EvtaVio.WELTERACombo()
        Me.chkEnabled = New System.Windows.Forms.CheckBox()
        Me.imgName_Right = New System.Windows.Forms.PictureBox()
        Me.imgAccountCode_Right = New System.Windows.Forms.PictureBox()
        Me.imgName_Left = New System.Windows.Forms.PictureBox()
        Me.imgAccodeCode_Left = New System.Windows.Forms.PictureBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtProduct = New System.Windows.Forms.TextBox()
        Me.lblProduct = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.numDefaultTraysPerpallet = New System.Windows.Forms.NumericUpDown()
        Me.numUnit = New System.Windows.Forms.NumericUpDown()
        Me.chkFinished = New System.Windows.Forms.CheckBox()
        Me.chkRawMaterial = New System.Windows.Forms.CheckBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cboPreferredCustomer = New EvtaVio.WELTERACombo()
        Me.cboUOM = New EvtaVio.WELTERACombo()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.tcMain = New System.Windows.Forms.TabControl()
        Me.tabDetails = New System.Windows.Forms.TabPage()
        Me.chkWarnOnTouchscreen = New System.Windows.Forms.CheckBox()
        Me.cboDefaultColdStore = New System.Windows.Forms.ComboBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.optTrays = New System.Windows.Forms.RadioButton()
        Me.optBin = New System.Windows.Forms.RadioButton()
        Me.optBulk = New System.Windows.Forms.RadioButton()
        Me.pnlCopyAttributesFrom = New System.Windows.Forms.Panel()
        Me.chkQAFin = New System.Windows.Forms.CheckBox()
        Me.chkQARaw = New System.Windows.Forms.CheckBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.pnlDefaultWeight = New System.Windows.Forms.Panel()
        Me.numTrayWeight = New System.Windows.Forms.NumericUpDown()
        Me.imgTrayWeight_Right = New System.Windows.Forms.PictureBox()
        Me.imgTrayWeight_Left = New System.Windows.Forms.PictureBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.grpBOM = New System.Windows.Forms.Panel()
        Me.optUnits = New System.Windows.Forms.RadioButton()
        Me.optPercentage = New System.Windows.Forms.RadioButton()
        Me.lblBOM = New System.Windows.Forms.Label()
        Me.lblError = New System.Windows.Forms.Label()
        Me.lblExample = New System.Windows.Forms.Label()
        Me.numUnitsInTray = New System.Windows.Forms.NumericUpDown()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.imgUOM_Right = New System.Windows.Forms.PictureBox()
        Me.imgUOM_Left = New System.Windows.Forms.PictureBox()
        Me.tabPalletsTrays = New System.Windows.Forms.TabPage()
        Me.pnlExternalCode = New System.Windows.Forms.FlowLayoutPanel()
        Me.lblExternalProductCode = New System.Windows.Forms.Label()
        Me.cboExternalProductcode = New EvtaVio.WELTERACombo()
        Me.txtExternalProductCode = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cboTrayType = New EvtaVio.WELTERACombo()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cboPalletType = New EvtaVio.WELTERACombo()
        Me.tabAccounting = New System.Windows.Forms.TabPage()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.txtShortName = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtBelbevikCode = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtNominalCode = New System.Windows.Forms.TextBox()
        Me.cboVat = New EvtaVio.WELTERACombo()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtAccountingCode = New System.Windows.Forms.TextBox()
        Me.tabQA = New System.Windows.Forms.TabPage()
        Me.lblStockDays = New System.Windows.Forms.Label()
        Me.lblQADays = New System.Windows.Forms.Label()
        Me.numOldStockDays = New System.Windows.Forms.NumericUpDown()
        Me.numQARetestDays = New System.Windows.Forms.NumericUpDown()
        Me.tabSpecifications = New System.Windows.Forms.TabPage()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.cboSpecification = New EvtaVio.WELTERACombo()
        Me.tabCostings = New System.Windows.Forms.TabPage()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.numCosting_Transport = New System.Windows.Forms.NumericUpDown()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.numCosting_Overhead = New System.Windows.Forms.NumericUpDown()
        Me.tabTransformation = New System.Windows.Forms.TabPage()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.cmdTransform_Add = New System.Windows.Forms.Button()
        Me.cboTransform_Product = New EvtaVio.WELTERACombo()
        Me.cmdTransform_Delete = New System.Windows.Forms.Button()
        Me.dgvTransform = New System.Windows.Forms.DataGridView()
        Me.tabTag = New System.Windows.Forms.TabPage()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.txtTag = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.RectangleShape2 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.RectangleShape1 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdQAAttributes = New System.Windows.Forms.Button()
        Me.chkExportStock = New System.Windows.Forms.CheckBox()
        Me.GroupBox1.SuspendLayout()
        CType(Me.imgName_Right, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgAccountCode_Right, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgName_Left, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgAccodeCode_Left, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numDefaultTraysPerpallet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numUnit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tcMain.SuspendLayout()
        Me.tabDetails.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.pnlCopyAttributesFrom.SuspendLayout()
        Me.pnlDefaultWeight.SuspendLayout()
        CType(Me.numTrayWeight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgTrayWeight_Right, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgTrayWeight_Left, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpBOM.SuspendLayout()
        CType(Me.numUnitsInTray, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgUOM_Right, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgUOM_Left, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabPalletsTrays.SuspendLayout()
        Me.pnlExternalCode.SuspendLayout()
        Me.tabAccounting.SuspendLayout()
        Me.tabQA.SuspendLayout()
        CType(Me.numOldStockDays, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numQARetestDays, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabSpecifications.SuspendLayout()
        Me.tabCostings.SuspendLayout()
        CType(Me.numCosting_Transport, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numCosting_Overhead, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabTransformation.SuspendLayout()
        CType(Me.dgvTransform, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabTag.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.cboGroup)
        Me.GroupBox1.Controls.Add(Me.chkEnabled)
        Me.GroupBox1.Controls.Add(Me.imgName_Right)
        Me.GroupBox1.Controls.Add(Me.imgAccountCode_Right)
        Me.GroupBox1.Controls.Add(Me.imgName_Left)
        Me.GroupBox1.Controls.Add(Me.imgAccodeCode_Left)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtName)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtProduct)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 138)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(526, 122)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Product"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 98)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(76, 13)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Product Group"
        '
        'cboGroup
        '
        Me.cboGroup.DisplayColumns = Nothing
        Me.cboGroup.DisplaySeperator = ""
        Me.cboGroup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboGroup.ExactMatch = True
        Me.cboGroup.FormattingEnabled = True
        Me.cboGroup.Location = New System.Drawing.Point(116, 95)
        Me.cboGroup.Name = "cboGroup"
        Me.cboGroup.Size = New System.Drawing.Size(219, 21)
        Me.cboGroup.SupressKeys = False
        Me.cboGroup.TabIndex = 3
        '
        'chkEnabled
        '
        Me.chkEnabled.AutoSize = True
        Me.chkEnabled.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.chkEnabled.Checked = True
        Me.chkEnabled.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkEnabled.Location = New System.Drawing.Point(116, 71)
        Me.chkEnabled.Name = "chkEnabled"
        Me.chkEnabled.Size = New System.Drawing.Size(65, 17)
        Me.chkEnabled.TabIndex = 2
        Me.chkEnabled.Text = "Enabled"
        Me.chkEnabled.UseVisualStyleBackColor = True
        '
        'imgName_Right
        '
        Me.imgName_Right.Image = My.Resources.Resources.RedLight_Right
        Me.imgName_Right.Location = New System.Drawing.Point(335, 45)
        Me.imgName_Right.Name = "imgName_Right"
        Me.imgName_Right.Size = New System.Drawing.Size(10, 20)
        Me.imgName_Right.TabIndex = 7
        Me.imgName_Right.TabStop = False
        '
        'imgAccountCode_Right
        '
        Me.imgAccountCode_Right.Image = My.Resources.Resources.RedLight_Right
        Me.imgAccountCode_Right.Location = New System.Drawing.Point(335, 19)
        Me.imgAccountCode_Right.Name = "imgAccountCode_Right"
        Me.imgAccountCode_Right.Size = New System.Drawing.Size(10, 20)
        Me.imgAccountCode_Right.TabIndex = 6
        Me.imgAccountCode_Right.TabStop = False
        '
        'imgName_Left
        '
        Me.imgName_Left.Image = My.Resources.Resources.RedLight_Left
        Me.imgName_Left.Location = New System.Drawing.Point(106, 45)
        Me.imgName_Left.Name = "imgName_Left"
        Me.imgName_Left.Size = New System.Drawing.Size(10, 20)
        Me.imgName_Left.TabIndex = 5
        Me.imgName_Left.TabStop = False
        '
        'imgAccodeCode_Left
        '
        Me.imgAccodeCode_Left.Image = My.Resources.Resources.RedLight_Left
        Me.imgAccodeCode_Left.Location = New System.Drawing.Point(106, 19)
        Me.imgAccodeCode_Left.Name = "imgAccodeCode_Left"
        Me.imgAccodeCode_Left.Size = New System.Drawing.Size(10, 20)
        Me.imgAccodeCode_Left.TabIndex = 4
        Me.imgAccodeCode_Left.TabStop = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(75, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Product Name"
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(116, 45)
        Me.txtName.MaxLength = 100
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(219, 20)
        Me.txtName.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(72, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Product Code"
        '
        'txtProduct
        '
        Me.txtProduct.Location = New System.Drawing.Point(116, 19)
        Me.txtProduct.MaxLength = 50
        Me.txtProduct.Name = "txtProduct"
        Me.txtProduct.Size = New System.Drawing.Size(219, 20)
        Me.txtProduct.TabIndex = 0
        '
        'lblProduct
        '
        Me.lblProduct.AutoSize = True
        Me.lblProduct.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblProduct.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProduct.ForeColor = System.Drawing.Color.White
        Me.lblProduct.Location = New System.Drawing.Point(3, 9)
        Me.lblProduct.Name = "lblProduct"
        Me.lblProduct.Size = New System.Drawing.Size(101, 23)
        Me.lblProduct.TabIndex = 6
        Me.lblProduct.Text = "PRODUCT"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(143, 226)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(118, 13)
        Me.Label7.TabIndex = 15
        Me.Label7.Text = "Default Trays Per Pallet"
        '
        'numDefaultTraysPerpallet
        '
        Me.numDefaultTraysPerpallet.Location = New System.Drawing.Point(311, 224)
        Me.numDefaultTraysPerpallet.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numDefaultTraysPerpallet.Name = "numDefaultTraysPerpallet"
        Me.numDefaultTraysPerpallet.Size = New System.Drawing.Size(52, 20)
        Me.numDefaultTraysPerpallet.TabIndex = 6
        Me.numDefaultTraysPerpallet.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numDefaultTraysPerpallet.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'numUnit
        '
        Me.numUnit.DecimalPlaces = 4
        Me.numUnit.Location = New System.Drawing.Point(146, 12)
        Me.numUnit.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.numUnit.Name = "numUnit"
        Me.numUnit.Size = New System.Drawing.Size(63, 20)
        Me.numUnit.TabIndex = 0
        Me.numUnit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkFinished
        '
        Me.chkFinished.AutoSize = True
        Me.chkFinished.Location = New System.Drawing.Point(146, 183)
        Me.chkFinished.Name = "chkFinished"
        Me.chkFinished.Size = New System.Drawing.Size(176, 17)
        Me.chkFinished.TabIndex = 4
        Me.chkFinished.Text = "Can be used as Finished Goods"
        Me.chkFinished.UseVisualStyleBackColor = True
        '
        'chkRawMaterial
        '
        Me.chkRawMaterial.AutoSize = True
        Me.chkRawMaterial.Checked = True
        Me.chkRawMaterial.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkRawMaterial.Location = New System.Drawing.Point(146, 164)
        Me.chkRawMaterial.Name = "chkRawMaterial"
        Me.chkRawMaterial.Size = New System.Drawing.Size(165, 17)
        Me.chkRawMaterial.TabIndex = 3
        Me.chkRawMaterial.Text = "Can be used as Raw Material"
        Me.chkRawMaterial.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(9, 142)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(97, 13)
        Me.Label6.TabIndex = 9
        Me.Label6.Text = "Preferred Customer"
        '
        'cboPreferredCustomer
        '
        Me.cboPreferredCustomer.DisplayColumns = Nothing
        Me.cboPreferredCustomer.DisplaySeperator = ""
        Me.cboPreferredCustomer.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPreferredCustomer.ExactMatch = True
        Me.cboPreferredCustomer.FormattingEnabled = True
        Me.cboPreferredCustomer.Location = New System.Drawing.Point(146, 139)
        Me.cboPreferredCustomer.Name = "cboPreferredCustomer"
        Me.cboPreferredCustomer.Size = New System.Drawing.Size(217, 21)
        Me.cboPreferredCustomer.SupressKeys = False
        Me.cboPreferredCustomer.TabIndex = 2
        '
        'cboUOM
        '
        Me.cboUOM.DisplayColumns = Nothing
        Me.cboUOM.DisplaySeperator = ""
        Me.cboUOM.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboUOM.ExactMatch = True
        Me.cboUOM.FormattingEnabled = True
        Me.cboUOM.Location = New System.Drawing.Point(318, 11)
        Me.cboUOM.Name = "cboUOM"
        Me.cboUOM.Size = New System.Drawing.Size(91, 21)
        Me.cboUOM.SupressKeys = False
        Me.cboUOM.TabIndex = 1
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(229, 14)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(82, 13)
        Me.Label5.TabIndex = 3
        Me.Label5.Text = "Unit of Measure"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(9, 14)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(109, 13)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "Outer Weight / Count"
        '
        'tcMain
        '
        Me.tcMain.Controls.Add(Me.tabDetails)
        Me.tcMain.Controls.Add(Me.tabPalletsTrays)
        Me.tcMain.Controls.Add(Me.tabAccounting)
        Me.tcMain.Controls.Add(Me.tabQA)
        Me.tcMain.Controls.Add(Me.tabSpecifications)
        Me.tcMain.Controls.Add(Me.tabCostings)
        Me.tcMain.Controls.Add(Me.tabTransformation)
        Me.tcMain.Controls.Add(Me.tabTag)
        Me.tcMain.Location = New System.Drawing.Point(12, 269)
        Me.tcMain.Name = "tcMain"
        Me.tcMain.SelectedIndex = 0
        Me.tcMain.Size = New System.Drawing.Size(526, 387)
        Me.tcMain.TabIndex = 7
        '
        'tabDetails
        '
        Me.tabDetails.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tabDetails.Controls.Add(Me.chkExportStock)
        Me.tabDetails.Controls.Add(Me.chkWarnOnTouchscreen)
        Me.tabDetails.Controls.Add(Me.cboDefaultColdStore)
        Me.tabDetails.Controls.Add(Me.Label21)
        Me.tabDetails.Controls.Add(Me.GroupBox2)
        Me.tabDetails.Controls.Add(Me.pnlCopyAttributesFrom)
        Me.tabDetails.Controls.Add(Me.pnlDefaultWeight)
        Me.tabDetails.Controls.Add(Me.grpBOM)
        Me.tabDetails.Controls.Add(Me.lblError)
        Me.tabDetails.Controls.Add(Me.lblExample)
        Me.tabDetails.Controls.Add(Me.numUnitsInTray)
        Me.tabDetails.Controls.Add(Me.Label11)
        Me.tabDetails.Controls.Add(Me.cboPreferredCustomer)
        Me.tabDetails.Controls.Add(Me.Label7)
        Me.tabDetails.Controls.Add(Me.Label4)
        Me.tabDetails.Controls.Add(Me.numDefaultTraysPerpallet)
        Me.tabDetails.Controls.Add(Me.Label5)
        Me.tabDetails.Controls.Add(Me.cboUOM)
        Me.tabDetails.Controls.Add(Me.numUnit)
        Me.tabDetails.Controls.Add(Me.Label6)
        Me.tabDetails.Controls.Add(Me.imgUOM_Right)
        Me.tabDetails.Controls.Add(Me.chkRawMaterial)
        Me.tabDetails.Controls.Add(Me.imgUOM_Left)
        Me.tabDetails.Controls.Add(Me.chkFinished)
        Me.tabDetails.Location = New System.Drawing.Point(4, 22)
        Me.tabDetails.Name = "tabDetails"
        Me.tabDetails.Padding = New System.Windows.Forms.Padding(3)
        Me.tabDetails.Size = New System.Drawing.Size(518, 361)
        Me.tabDetails.TabIndex = 0
        Me.tabDetails.Text = "Details"
        '
        'chkWarnOnTouchscreen
        '
        Me.chkWarnOnTouchscreen.AutoSize = True
        Me.chkWarnOnTouchscreen.Location = New System.Drawing.Point(146, 203)
        Me.chkWarnOnTouchscreen.Name = "chkWarnOnTouchscreen"
        Me.chkWarnOnTouchscreen.Size = New System.Drawing.Size(216, 17)
        Me.chkWarnOnTouchscreen.TabIndex = 29
        Me.chkWarnOnTouchscreen.Text = "Warn before consuming on touchscreen"
        Me.chkWarnOnTouchscreen.UseVisualStyleBackColor = True
        '
        'cboDefaultColdStore
        '
        Me.cboDefaultColdStore.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDefaultColdStore.FormattingEnabled = True
        Me.cboDefaultColdStore.Location = New System.Drawing.Point(104, 312)
        Me.cboDefaultColdStore.Name = "cboDefaultColdStore"
        Me.cboDefaultColdStore.Size = New System.Drawing.Size(362, 21)
        Me.cboDefaultColdStore.TabIndex = 28
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(8, 315)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(90, 13)
        Me.Label21.TabIndex = 27
        Me.Label21.Text = "Default ColdStore"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.optTrays)
        Me.GroupBox2.Controls.Add(Me.optBin)
        Me.GroupBox2.Controls.Add(Me.optBulk)
        Me.GroupBox2.Location = New System.Drawing.Point(6, 168)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(134, 71)
        Me.GroupBox2.TabIndex = 26
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Delivery Container"
        '
        'optTrays
        '
        Me.optTrays.AutoSize = True
        Me.optTrays.Checked = True
        Me.optTrays.Location = New System.Drawing.Point(62, 21)
        Me.optTrays.Name = "optTrays"
        Me.optTrays.Size = New System.Drawing.Size(51, 17)
        Me.optTrays.TabIndex = 2
        Me.optTrays.TabStop = True
        Me.optTrays.Text = "Trays"
        Me.optTrays.UseVisualStyleBackColor = True
        '
        'optBin
        '
        Me.optBin.AutoSize = True
        Me.optBin.Location = New System.Drawing.Point(10, 41)
        Me.optBin.Name = "optBin"
        Me.optBin.Size = New System.Drawing.Size(45, 17)
        Me.optBin.TabIndex = 1
        Me.optBin.Text = "Bins"
        Me.optBin.UseVisualStyleBackColor = True
        '
        'optBulk
        '
        Me.optBulk.AutoSize = True
        Me.optBulk.Location = New System.Drawing.Point(10, 21)
        Me.optBulk.Name = "optBulk"
        Me.optBulk.Size = New System.Drawing.Size(46, 17)
        Me.optBulk.TabIndex = 0
        Me.optBulk.Text = "Bulk"
        Me.optBulk.UseVisualStyleBackColor = True
        '
        'pnlCopyAttributesFrom
        '
        Me.pnlCopyAttributesFrom.Controls.Add(Me.chkQAFin)
        Me.pnlCopyAttributesFrom.Controls.Add(Me.chkQARaw)
        Me.pnlCopyAttributesFrom.Controls.Add(Me.Label16)
        Me.pnlCopyAttributesFrom.Location = New System.Drawing.Point(6, 278)
        Me.pnlCopyAttributesFrom.Name = "pnlCopyAttributesFrom"
        Me.pnlCopyAttributesFrom.Size = New System.Drawing.Size(460, 27)
        Me.pnlCopyAttributesFrom.TabIndex = 24
        Me.pnlCopyAttributesFrom.Visible = False
        '
        'chkQAFin
        '
        Me.chkQAFin.AutoSize = True
        Me.chkQAFin.Location = New System.Drawing.Point(258, 6)
        Me.chkQAFin.Name = "chkQAFin"
        Me.chkQAFin.Size = New System.Drawing.Size(105, 17)
        Me.chkQAFin.TabIndex = 20
        Me.chkQAFin.Text = "Finished Product"
        Me.chkQAFin.UseVisualStyleBackColor = True
        '
        'chkQARaw
        '
        Me.chkQARaw.AutoSize = True
        Me.chkQARaw.Location = New System.Drawing.Point(164, 6)
        Me.chkQARaw.Name = "chkQARaw"
        Me.chkQARaw.Size = New System.Drawing.Size(88, 17)
        Me.chkQARaw.TabIndex = 19
        Me.chkQARaw.Text = "Raw Material"
        Me.chkQARaw.UseVisualStyleBackColor = True
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(5, 7)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(154, 13)
        Me.Label16.TabIndex = 18
        Me.Label16.Text = "Copy Default QA Attributes For:"
        '
        'pnlDefaultWeight
        '
        Me.pnlDefaultWeight.AutoSize = True
        Me.pnlDefaultWeight.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlDefaultWeight.Controls.Add(Me.numTrayWeight)
        Me.pnlDefaultWeight.Controls.Add(Me.imgTrayWeight_Right)
        Me.pnlDefaultWeight.Controls.Add(Me.imgTrayWeight_Left)
        Me.pnlDefaultWeight.Controls.Add(Me.Label12)
        Me.pnlDefaultWeight.Location = New System.Drawing.Point(6, 100)
        Me.pnlDefaultWeight.Name = "pnlDefaultWeight"
        Me.pnlDefaultWeight.Size = New System.Drawing.Size(216, 33)
        Me.pnlDefaultWeight.TabIndex = 8
        '
        'numTrayWeight
        '
        Me.numTrayWeight.DecimalPlaces = 2
        Me.numTrayWeight.Location = New System.Drawing.Point(140, 10)
        Me.numTrayWeight.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.numTrayWeight.Name = "numTrayWeight"
        Me.numTrayWeight.Size = New System.Drawing.Size(63, 20)
        Me.numTrayWeight.TabIndex = 24
        Me.numTrayWeight.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'imgTrayWeight_Right
        '
        Me.imgTrayWeight_Right.Image = My.Resources.Resources.OrangeLight_Right
        Me.imgTrayWeight_Right.Location = New System.Drawing.Point(203, 10)
        Me.imgTrayWeight_Right.Name = "imgTrayWeight_Right"
        Me.imgTrayWeight_Right.Size = New System.Drawing.Size(10, 20)
        Me.imgTrayWeight_Right.TabIndex = 27
        Me.imgTrayWeight_Right.TabStop = False
        '
        'imgTrayWeight_Left
        '
        Me.imgTrayWeight_Left.Image = My.Resources.Resources.OrangeLight_Left
        Me.imgTrayWeight_Left.Location = New System.Drawing.Point(130, 10)
        Me.imgTrayWeight_Left.Name = "imgTrayWeight_Left"
        Me.imgTrayWeight_Left.Size = New System.Drawing.Size(10, 20)
        Me.imgTrayWeight_Left.TabIndex = 26
        Me.imgTrayWeight_Left.TabStop = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(3, 12)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(126, 13)
        Me.Label12.TabIndex = 25
        Me.Label12.Text = "Tray Weight (Default) KG"
        '
        'grpBOM
        '
        Me.grpBOM.Controls.Add(Me.optUnits)
        Me.grpBOM.Controls.Add(Me.optPercentage)
        Me.grpBOM.Controls.Add(Me.lblBOM)
        Me.grpBOM.Location = New System.Drawing.Point(6, 245)
        Me.grpBOM.Name = "grpBOM"
        Me.grpBOM.Size = New System.Drawing.Size(282, 27)
        Me.grpBOM.TabIndex = 23
        '
        'optUnits
        '
        Me.optUnits.AutoSize = True
        Me.optUnits.Location = New System.Drawing.Point(230, 7)
        Me.optUnits.Name = "optUnits"
        Me.optUnits.Size = New System.Drawing.Size(49, 17)
        Me.optUnits.TabIndex = 20
        Me.optUnits.TabStop = True
        Me.optUnits.Text = "Units"
        Me.optUnits.UseVisualStyleBackColor = True
        '
        'optPercentage
        '
        Me.optPercentage.AutoSize = True
        Me.optPercentage.Checked = True
        Me.optPercentage.Location = New System.Drawing.Point(143, 7)
        Me.optPercentage.Name = "optPercentage"
        Me.optPercentage.Size = New System.Drawing.Size(80, 17)
        Me.optPercentage.TabIndex = 19
        Me.optPercentage.TabStop = True
        Me.optPercentage.Text = "Percentage"
        Me.optPercentage.UseVisualStyleBackColor = True
        '
        'lblBOM
        '
        Me.lblBOM.AutoSize = True
        Me.lblBOM.Location = New System.Drawing.Point(5, 7)
        Me.lblBOM.Name = "lblBOM"
        Me.lblBOM.Size = New System.Drawing.Size(128, 13)
        Me.lblBOM.TabIndex = 18
        Me.lblBOM.Text = "Bill of Materials Based on:"
        '
        'lblError
        '
        Me.lblError.AutoSize = True
        Me.lblError.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblError.ForeColor = System.Drawing.Color.Maroon
        Me.lblError.Location = New System.Drawing.Point(114, 84)
        Me.lblError.Name = "lblError"
        Me.lblError.Size = New System.Drawing.Size(229, 15)
        Me.lblError.TabIndex = 22
        Me.lblError.Text = "Possible Error - Check Head Count"
        Me.lblError.Visible = False
        '
        'lblExample
        '
        Me.lblExample.AutoSize = True
        Me.lblExample.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblExample.Location = New System.Drawing.Point(9, 69)
        Me.lblExample.Name = "lblExample"
        Me.lblExample.Size = New System.Drawing.Size(56, 12)
        Me.lblExample.TabIndex = 21
        Me.lblExample.Text = "{Example}"
        '
        'numUnitsInTray
        '
        Me.numUnitsInTray.DecimalPlaces = 2
        Me.numUnitsInTray.Location = New System.Drawing.Point(146, 41)
        Me.numUnitsInTray.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.numUnitsInTray.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numUnitsInTray.Name = "numUnitsInTray"
        Me.numUnitsInTray.Size = New System.Drawing.Size(63, 20)
        Me.numUnitsInTray.TabIndex = 17
        Me.numUnitsInTray.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numUnitsInTray.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(9, 43)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(126, 13)
        Me.Label11.TabIndex = 16
        Me.Label11.Text = "Packs / Heads per Outer"
        '
        'imgUOM_Right
        '
        Me.imgUOM_Right.Image = My.Resources.Resources.RedLight_Right
        Me.imgUOM_Right.Location = New System.Drawing.Point(209, 12)
        Me.imgUOM_Right.Name = "imgUOM_Right"
        Me.imgUOM_Right.Size = New System.Drawing.Size(10, 20)
        Me.imgUOM_Right.TabIndex = 11
        Me.imgUOM_Right.TabStop = False
        '
        'imgUOM_Left
        '
        Me.imgUOM_Left.Image = My.Resources.Resources.RedLight_Left
        Me.imgUOM_Left.Location = New System.Drawing.Point(136, 12)
        Me.imgUOM_Left.Name = "imgUOM_Left"
        Me.imgUOM_Left.Size = New System.Drawing.Size(10, 20)
        Me.imgUOM_Left.TabIndex = 10
        Me.imgUOM_Left.TabStop = False
        '
        'tabPalletsTrays
        '
        Me.tabPalletsTrays.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tabPalletsTrays.Controls.Add(Me.pnlExternalCode)
        Me.tabPalletsTrays.Controls.Add(Me.Label9)
        Me.tabPalletsTrays.Controls.Add(Me.cboTrayType)
        Me.tabPalletsTrays.Controls.Add(Me.Label8)
        Me.tabPalletsTrays.Controls.Add(Me.cboPalletType)
        Me.tabPalletsTrays.Location = New System.Drawing.Point(4, 22)
        Me.tabPalletsTrays.Name = "tabPalletsTrays"
        Me.tabPalletsTrays.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPalletsTrays.Size = New System.Drawing.Size(518, 340)
        Me.tabPalletsTrays.TabIndex = 1
        Me.tabPalletsTrays.Text = "Pallets and Trays"
        '
        'pnlExternalCode
        '
        Me.pnlExternalCode.Controls.Add(Me.lblExternalProductCode)
        Me.pnlExternalCode.Controls.Add(Me.cboExternalProductcode)
        Me.pnlExternalCode.Controls.Add(Me.txtExternalProductCode)
        Me.pnlExternalCode.Location = New System.Drawing.Point(19, 127)
        Me.pnlExternalCode.Name = "pnlExternalCode"
        Me.pnlExternalCode.Size = New System.Drawing.Size(247, 68)
        Me.pnlExternalCode.TabIndex = 18
        '
        'lblExternalProductCode
        '
        Me.lblExternalProductCode.AutoSize = True
        Me.lblExternalProductCode.Location = New System.Drawing.Point(3, 0)
        Me.lblExternalProductCode.Name = "lblExternalProductCode"
        Me.lblExternalProductCode.Size = New System.Drawing.Size(113, 13)
        Me.lblExternalProductCode.TabIndex = 17
        Me.lblExternalProductCode.Text = "External Product Code"
        '
        'cboExternalProductcode
        '
        Me.cboExternalProductcode.DisplayColumns = Nothing
        Me.cboExternalProductcode.DisplaySeperator = ""
        Me.cboExternalProductcode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboExternalProductcode.ExactMatch = True
        Me.cboExternalProductcode.FormattingEnabled = True
        Me.cboExternalProductcode.Location = New System.Drawing.Point(3, 16)
        Me.cboExternalProductcode.Name = "cboExternalProductcode"
        Me.cboExternalProductcode.Size = New System.Drawing.Size(239, 21)
        Me.cboExternalProductcode.SupressKeys = False
        Me.cboExternalProductcode.TabIndex = 17
        '
        'txtExternalProductCode
        '
        Me.txtExternalProductCode.Location = New System.Drawing.Point(3, 43)
        Me.txtExternalProductCode.MaxLength = 50
        Me.txtExternalProductCode.Name = "txtExternalProductCode"
        Me.txtExternalProductCode.Size = New System.Drawing.Size(239, 20)
        Me.txtExternalProductCode.TabIndex = 18
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(21, 74)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(55, 13)
        Me.Label9.TabIndex = 17
        Me.Label9.Text = "Tray Type"
        '
        'cboTrayType
        '
        Me.cboTrayType.DisplayColumns = Nothing
        Me.cboTrayType.DisplaySeperator = ""
        Me.cboTrayType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTrayType.ExactMatch = True
        Me.cboTrayType.FormattingEnabled = True
        Me.cboTrayType.Location = New System.Drawing.Point(19, 90)
        Me.cboTrayType.Name = "cboTrayType"
        Me.cboTrayType.Size = New System.Drawing.Size(239, 21)
        Me.cboTrayType.SupressKeys = False
        Me.cboTrayType.TabIndex = 17
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(21, 15)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(60, 13)
        Me.Label8.TabIndex = 17
        Me.Label8.Text = "Pallet Type"
        '
        'cboPalletType
        '
        Me.cboPalletType.DisplayColumns = Nothing
        Me.cboPalletType.DisplaySeperator = ""
        Me.cboPalletType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPalletType.ExactMatch = True
        Me.cboPalletType.FormattingEnabled = True
        Me.cboPalletType.Location = New System.Drawing.Point(19, 31)
        Me.cboPalletType.Name = "cboPalletType"
        Me.cboPalletType.Size = New System.Drawing.Size(239, 21)
        Me.cboPalletType.SupressKeys = False
        Me.cboPalletType.TabIndex = 16
        '
        'tabAccounting
        '
        Me.tabAccounting.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tabAccounting.Controls.Add(Me.Label25)
        Me.tabAccounting.Controls.Add(Me.txtShortName)
        Me.tabAccounting.Controls.Add(Me.Label17)
        Me.tabAccounting.Controls.Add(Me.txtBelbevikCode)
        Me.tabAccounting.Controls.Add(Me.Label13)
        Me.tabAccounting.Controls.Add(Me.txtNominalCode)
        Me.tabAccounting.Controls.Add(Me.cboVat)
        Me.tabAccounting.Controls.Add(Me.Label14)
        Me.tabAccounting.Controls.Add(Me.Label10)
        Me.tabAccounting.Controls.Add(Me.txtAccountingCode)
        Me.tabAccounting.Location = New System.Drawing.Point(4, 22)
        Me.tabAccounting.Name = "tabAccounting"
        Me.tabAccounting.Padding = New System.Windows.Forms.Padding(3)
        Me.tabAccounting.Size = New System.Drawing.Size(518, 340)
        Me.tabAccounting.TabIndex = 2
        Me.tabAccounting.Text = "Accounting"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(18, 153)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(63, 13)
        Me.Label25.TabIndex = 10
        Me.Label25.Text = "Short Name"
        '
        'txtShortName
        '
        Me.txtShortName.Location = New System.Drawing.Point(21, 169)
        Me.txtShortName.MaxLength = 25
        Me.txtShortName.Name = "txtShortName"
        Me.txtShortName.Size = New System.Drawing.Size(262, 20)
        Me.txtShortName.TabIndex = 9
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(84, 245)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(50, 13)
        Me.Label17.TabIndex = 8
        Me.Label17.Text = "Belbevik Code"
        Me.Label17.Visible = False
        '
        'txtBelbevikCode
        '
        Me.txtBelbevikCode.Location = New System.Drawing.Point(87, 261)
        Me.txtBelbevikCode.MaxLength = 50
        Me.txtBelbevikCode.Name = "txtBelbevikCode"
        Me.txtBelbevikCode.Size = New System.Drawing.Size(262, 20)
        Me.txtBelbevikCode.TabIndex = 7
        Me.txtBelbevikCode.Visible = False
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(18, 111)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(73, 13)
        Me.Label13.TabIndex = 6
        Me.Label13.Text = "Nominal Code"
        '
        'txtNominalCode
        '
        Me.txtNominalCode.Location = New System.Drawing.Point(21, 127)
        Me.txtNominalCode.MaxLength = 100
        Me.txtNominalCode.Name = "txtNominalCode"
        Me.txtNominalCode.Size = New System.Drawing.Size(262, 20)
        Me.txtNominalCode.TabIndex = 5
        '
        'cboVat
        '
        Me.cboVat.DisplayColumns = Nothing
        Me.cboVat.DisplaySeperator = ""
        Me.cboVat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboVat.ExactMatch = True
        Me.cboVat.FormattingEnabled = True
        Me.cboVat.Location = New System.Drawing.Point(21, 76)
        Me.cboVat.Name = "cboVat"
        Me.cboVat.Size = New System.Drawing.Size(262, 21)
        Me.cboVat.SupressKeys = False
        Me.cboVat.TabIndex = 4
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(18, 60)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(88, 13)
        Me.Label14.TabIndex = 3
        Me.Label14.Text = "Default Vat Code"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(18, 15)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(130, 13)
        Me.Label10.TabIndex = 1
        Me.Label10.Text = "External Accounting Code"
        '
        'txtAccountingCode
        '
        Me.txtAccountingCode.Location = New System.Drawing.Point(21, 31)
        Me.txtAccountingCode.MaxLength = 100
        Me.txtAccountingCode.Name = "txtAccountingCode"
        Me.txtAccountingCode.Size = New System.Drawing.Size(262, 20)
        Me.txtAccountingCode.TabIndex = 0
        '
        'tabQA
        '
        Me.tabQA.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tabQA.Controls.Add(Me.lblStockDays)
        Me.tabQA.Controls.Add(Me.lblQADays)
        Me.tabQA.Controls.Add(Me.numOldStockDays)
        Me.tabQA.Controls.Add(Me.numQARetestDays)
        Me.tabQA.Location = New System.Drawing.Point(4, 22)
        Me.tabQA.Name = "tabQA"
        Me.tabQA.Padding = New System.Windows.Forms.Padding(3)
        Me.tabQA.Size = New System.Drawing.Size(518, 340)
        Me.tabQA.TabIndex = 3
        Me.tabQA.Text = "Q.A."
        '
        'lblStockDays
        '
        Me.lblStockDays.AutoSize = True
        Me.lblStockDays.Location = New System.Drawing.Point(19, 51)
        Me.lblStockDays.Name = "lblStockDays"
        Me.lblStockDays.Size = New System.Drawing.Size(147, 13)
        Me.lblStockDays.TabIndex = 3
        Me.lblStockDays.Text = "Stock Is Deemed Old In Days"
        '
        'lblQADays
        '
        Me.lblQADays.AutoSize = True
        Me.lblQADays.Location = New System.Drawing.Point(19, 23)
        Me.lblQADays.Name = "lblQADays"
        Me.lblQADays.Size = New System.Drawing.Size(104, 13)
        Me.lblQADays.TabIndex = 2
        Me.lblQADays.Text = "Enforce QA In Days:"
        '
        'numOldStockDays
        '
        Me.numOldStockDays.Location = New System.Drawing.Point(172, 49)
        Me.numOldStockDays.Maximum = New Decimal(New Integer() {180, 0, 0, 0})
        Me.numOldStockDays.Minimum = New Decimal(New Integer() {1, 0, 0, -2147483648})
        Me.numOldStockDays.Name = "numOldStockDays"
        Me.numOldStockDays.Size = New System.Drawing.Size(63, 20)
        Me.numOldStockDays.TabIndex = 1
        Me.numOldStockDays.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'numQARetestDays
        '
        Me.numQARetestDays.Location = New System.Drawing.Point(172, 23)
        Me.numQARetestDays.Maximum = New Decimal(New Integer() {180, 0, 0, 0})
        Me.numQARetestDays.Minimum = New Decimal(New Integer() {1, 0, 0, -2147483648})
        Me.numQARetestDays.Name = "numQARetestDays"
        Me.numQARetestDays.Size = New System.Drawing.Size(63, 20)
        Me.numQARetestDays.TabIndex = 0
        Me.numQARetestDays.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'tabSpecifications
        '
        Me.tabSpecifications.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tabSpecifications.Controls.Add(Me.Label15)
        Me.tabSpecifications.Controls.Add(Me.cboSpecification)
        Me.tabSpecifications.Location = New System.Drawing.Point(4, 22)
        Me.tabSpecifications.Name = "tabSpecifications"
        Me.tabSpecifications.Padding = New System.Windows.Forms.Padding(3)
        Me.tabSpecifications.Size = New System.Drawing.Size(518, 340)
        Me.tabSpecifications.TabIndex = 4
        Me.tabSpecifications.Text = "Specifications"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(17, 22)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(71, 13)
        Me.Label15.TabIndex = 9
        Me.Label15.Text = "Specification:"
        '
        'cboSpecification
        '
        Me.cboSpecification.DisplayColumns = Nothing
        Me.cboSpecification.DisplaySeperator = ""
        Me.cboSpecification.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSpecification.ExactMatch = True
        Me.cboSpecification.FormattingEnabled = True
        Me.cboSpecification.Location = New System.Drawing.Point(94, 19)
        Me.cboSpecification.Name = "cboSpecification"
        Me.cboSpecification.Size = New System.Drawing.Size(336, 21)
        Me.cboSpecification.SupressKeys = False
        Me.cboSpecification.TabIndex = 8
        '
        'tabCostings
        '
        Me.tabCostings.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tabCostings.Controls.Add(Me.Label19)
        Me.tabCostings.Controls.Add(Me.numCosting_Transport)
        Me.tabCostings.Controls.Add(Me.Label18)
        Me.tabCostings.Controls.Add(Me.numCosting_Overhead)
        Me.tabCostings.Location = New System.Drawing.Point(4, 22)
        Me.tabCostings.Name = "tabCostings"
        Me.tabCostings.Size = New System.Drawing.Size(518, 340)
        Me.tabCostings.TabIndex = 5
        Me.tabCostings.Text = "Costings"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(29, 51)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(178, 13)
        Me.Label19.TabIndex = 3
        Me.Label19.Text = "Standard Transport Charge Per Tray"
        '
        'numCosting_Transport
        '
        Me.numCosting_Transport.DecimalPlaces = 4
        Me.numCosting_Transport.Location = New System.Drawing.Point(227, 49)
        Me.numCosting_Transport.Name = "numCosting_Transport"
        Me.numCosting_Transport.Size = New System.Drawing.Size(94, 20)
        Me.numCosting_Transport.TabIndex = 2
        Me.numCosting_Transport.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(29, 25)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(180, 13)
        Me.Label18.TabIndex = 1
        Me.Label18.Text = "Standard Overhead Charge Per Tray"
        '
        'numCosting_Overhead
        '
        Me.numCosting_Overhead.DecimalPlaces = 4
        Me.numCosting_Overhead.Location = New System.Drawing.Point(227, 23)
        Me.numCosting_Overhead.Name = "numCosting_Overhead"
        Me.numCosting_Overhead.Size = New System.Drawing.Size(94, 20)
        Me.numCosting_Overhead.TabIndex = 0
        Me.numCosting_Overhead.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'tabTransformation
        '
        Me.tabTransformation.Controls.Add(Me.Label20)
        Me.tabTransformation.Controls.Add(Me.cmdTransform_Add)
        Me.tabTransformation.Controls.Add(Me.cboTransform_Product)
        Me.tabTransformation.Controls.Add(Me.cmdTransform_Delete)
        Me.tabTransformation.Controls.Add(Me.dgvTransform)
        Me.tabTransformation.Location = New System.Drawing.Point(4, 22)
        Me.tabTransformation.Name = "tabTransformation"
        Me.tabTransformation.Size = New System.Drawing.Size(518, 340)
        Me.tabTransformation.TabIndex = 6
        Me.tabTransformation.Text = "Transformations"
        Me.tabTransformation.UseVisualStyleBackColor = True
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(3, 228)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(161, 13)
        Me.Label20.TabIndex = 5
        Me.Label20.Text = "Select product to allow transform"
        '
        'cmdTransform_Add
        '
        Me.cmdTransform_Add.Image = My.Resources.Resources.Add
        Me.cmdTransform_Add.Location = New System.Drawing.Point(5, 271)
        Me.cmdTransform_Add.Name = "cmdTransform_Add"
        Me.cmdTransform_Add.Size = New System.Drawing.Size(109, 23)
        Me.cmdTransform_Add.TabIndex = 4
        Me.cmdTransform_Add.Text = "Add Transform"
        Me.cmdTransform_Add.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdTransform_Add.UseVisualStyleBackColor = True
        '
        'cboTransform_Product
        '
        Me.cboTransform_Product.DisplayColumns = Nothing
        Me.cboTransform_Product.DisplaySeperator = ""
        Me.cboTransform_Product.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTransform_Product.ExactMatch = True
        Me.cboTransform_Product.FormattingEnabled = True
        Me.cboTransform_Product.Location = New System.Drawing.Point(5, 244)
        Me.cboTransform_Product.Name = "cboTransform_Product"
        Me.cboTransform_Product.Size = New System.Drawing.Size(464, 21)
        Me.cboTransform_Product.SupressKeys = False
        Me.cboTransform_Product.TabIndex = 3
        '
        'cmdTransform_Delete
        '
        Me.cmdTransform_Delete.Image = My.Resources.Resources.Delete
        Me.cmdTransform_Delete.Location = New System.Drawing.Point(3, 165)
        Me.cmdTransform_Delete.Name = "cmdTransform_Delete"
        Me.cmdTransform_Delete.Size = New System.Drawing.Size(109, 23)
        Me.cmdTransform_Delete.TabIndex = 2
        Me.cmdTransform_Delete.Text = "Delete Selected"
        Me.cmdTransform_Delete.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdTransform_Delete.UseVisualStyleBackColor = True
        '
        'dgvTransform
        '
        Me.dgvTransform.AllowUserToAddRows = False
        Me.dgvTransform.AllowUserToDeleteRows = False
        Me.dgvTransform.BackgroundColor = System.Drawing.Color.Gainsboro
        Me.dgvTransform.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvTransform.Location = New System.Drawing.Point(3, 3)
        Me.dgvTransform.Name = "dgvTransform"
        Me.dgvTransform.ReadOnly = True
        Me.dgvTransform.Size = New System.Drawing.Size(466, 156)
        Me.dgvTransform.TabIndex = 1
        '
        'tabTag
        '
        Me.tabTag.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tabTag.Controls.Add(Me.Label24)
        Me.tabTag.Controls.Add(Me.Label23)
        Me.tabTag.Controls.Add(Me.txtTag)
        Me.tabTag.Controls.Add(Me.Label22)
        Me.tabTag.Location = New System.Drawing.Point(4, 22)
        Me.tabTag.Name = "tabTag"
        Me.tabTag.Size = New System.Drawing.Size(518, 340)
        Me.tabTag.TabIndex = 7
        Me.tabTag.Text = "Tags"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(39, 88)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(247, 13)
        Me.Label24.TabIndex = 3
        Me.Label24.Text = "Items in this field can be filtered in the stock reports"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(39, 69)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(332, 13)
        Me.Label23.TabIndex = 2
        Me.Label23.Text = "Tag1 one can be used as a descriptor such as produce graded size. "
        '
        'txtTag
        '
        Me.txtTag.Location = New System.Drawing.Point(80, 41)
        Me.txtTag.MaxLength = 50
        Me.txtTag.Name = "txtTag"
        Me.txtTag.Size = New System.Drawing.Size(251, 20)
        Me.txtTag.TabIndex = 1
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(39, 44)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(35, 13)
        Me.Label22.TabIndex = 0
        Me.Label22.Text = "Tag 1"
        '
        'ShapeContainer1
        '
        Me.ShapeContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.RectangleShape2, Me.RectangleShape1})
        Me.ShapeContainer1.Size = New System.Drawing.Size(550, 659)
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
        Me.RectangleShape2.Size = New System.Drawing.Size(569, 38)
        '
        'RectangleShape1
        '
        Me.RectangleShape1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RectangleShape1.BackColor = System.Drawing.Color.DimGray
        Me.RectangleShape1.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape1.Location = New System.Drawing.Point(0, 0)
        Me.RectangleShape1.Name = "RectangleShape1"
        Me.RectangleShape1.Size = New System.Drawing.Size(569, 126)
        '
        'cmdSave
        '
        Me.cmdSave.BackColor = System.Drawing.Color.PowderBlue
        Me.cmdSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSave.Image = My.Resources.Resources.save_small
        Me.cmdSave.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdSave.Location = New System.Drawing.Point(7, 53)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(90, 50)
        Me.cmdSave.TabIndex = 2
        Me.cmdSave.Text = "SAVE"
        Me.cmdSave.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdSave.UseVisualStyleBackColor = False
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.Color.LightSalmon
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.Image = My.Resources.Resources.delete_cross
        Me.cmdCancel.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdCancel.Location = New System.Drawing.Point(103, 53)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(90, 50)
        Me.cmdCancel.TabIndex = 3
        Me.cmdCancel.Text = "CANCEL"
        Me.cmdCancel.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdQAAttributes
        '
        Me.cmdQAAttributes.BackColor = System.Drawing.Color.PaleGreen
        Me.cmdQAAttributes.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdQAAttributes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdQAAttributes.Image = My.Resources.Resources.GreenTick
        Me.cmdQAAttributes.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdQAAttributes.Location = New System.Drawing.Point(199, 53)
        Me.cmdQAAttributes.Name = "cmdQAAttributes"
        Me.cmdQAAttributes.Size = New System.Drawing.Size(119, 50)
        Me.cmdQAAttributes.TabIndex = 8
        Me.cmdQAAttributes.Text = "QA ATTRIBUTES"
        Me.cmdQAAttributes.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdQAAttributes.UseVisualStyleBackColor = False
        '
        'chkExportStock
        '
        Me.chkExportStock.AutoSize = True
        Me.chkExportStock.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.chkExportStock.Checked = True
        Me.chkExportStock.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkExportStock.Location = New System.Drawing.Point(12, 338)
        Me.chkExportStock.Name = "chkExportStock"
        Me.chkExportStock.Size = New System.Drawing.Size(139, 17)
        Me.chkExportStock.TabIndex = 30
        Me.chkExportStock.Text = "Export to Stock Reports"
        Me.chkExportStock.UseVisualStyleBackColor = True
        '
        'frmProductDetails
        '
        Me.AcceptButton = Me.cmdSave
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(550, 659)
        Me.Controls.Add(Me.cmdQAAttributes)
        Me.Controls.Add(Me.tcMain)
        Me.Controls.Add(Me.lblProduct)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.ShapeContainer1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmProductDetails"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Product Details || Stock | Product Maintenance | Product Details"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.imgName_Right, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgAccountCode_Right, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgName_Left, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgAccodeCode_Left, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numDefaultTraysPerpallet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numUnit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tcMain.ResumeLayout(False)
        Me.tabDetails.ResumeLayout(False)
        Me.tabDetails.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.pnlCopyAttributesFrom.ResumeLayout(False)
        Me.pnlCopyAttributesFrom.PerformLayout()
        Me.pnlDefaultWeight.ResumeLayout(False)
        Me.pnlDefaultWeight.PerformLayout()
        CType(Me.numTrayWeight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgTrayWeight_Right, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgTrayWeight_Left, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpBOM.ResumeLayout(False)
        Me.grpBOM.PerformLayout()
        CType(Me.numUnitsInTray, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgUOM_Right, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgUOM_Left, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabPalletsTrays.ResumeLayout(False)
        Me.tabPalletsTrays.PerformLayout()
        Me.pnlExternalCode.ResumeLayout(False)
        Me.pnlExternalCode.PerformLayout()
        Me.tabAccounting.ResumeLayout(False)
        Me.tabAccounting.PerformLayout()
        Me.tabQA.ResumeLayout(False)
        Me.tabQA.PerformLayout()
        CType(Me.numOldStockDays, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numQARetestDays, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabSpecifications.ResumeLayout(False)
        Me.tabSpecifications.PerformLayout()
        Me.tabCostings.ResumeLayout(False)
        Me.tabCostings.PerformLayout()
        CType(Me.numCosting_Transport, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numCosting_Overhead, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabTransformation.ResumeLayout(False)
        Me.tabTransformation.PerformLayout()
        CType(Me.dgvTransform, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabTag.ResumeLayout(False)
        Me.tabTag.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtProduct As System.Windows.Forms.TextBox
    Friend WithEvents lblProduct As System.Windows.Forms.Label
    Friend WithEvents imgName_Left As System.Windows.Forms.PictureBox
    Friend WithEvents imgAccodeCode_Left As System.Windows.Forms.PictureBox
    Friend WithEvents chkEnabled As System.Windows.Forms.CheckBox
    Friend WithEvents imgName_Right As System.Windows.Forms.PictureBox
    Friend WithEvents imgAccountCode_Right As System.Windows.Forms.PictureBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cboGroup As EvtaVio.WELTERACombo
    Friend WithEvents chkFinished As System.Windows.Forms.CheckBox
    Friend WithEvents chkRawMaterial As System.Windows.Forms.CheckBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cboPreferredCustomer As EvtaVio.WELTERACombo
    Friend WithEvents cboUOM As EvtaVio.WELTERACombo
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents imgUOM_Right As System.Windows.Forms.PictureBox
    Friend WithEvents imgUOM_Left As System.Windows.Forms.PictureBox
    Friend WithEvents numUnit As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents numDefaultTraysPerpallet As System.Windows.Forms.NumericUpDown
    Friend WithEvents tcMain As System.Windows.Forms.TabControl
    Friend WithEvents tabDetails As System.Windows.Forms.TabPage
    Friend WithEvents tabPalletsTrays As System.Windows.Forms.TabPage
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cboTrayType As EvtaVio.WELTERACombo
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cboPalletType As EvtaVio.WELTERACombo
    Friend WithEvents tabAccounting As System.Windows.Forms.TabPage
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtAccountingCode As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents numUnitsInTray As System.Windows.Forms.NumericUpDown
    Friend WithEvents cmdQAAttributes As System.Windows.Forms.Button
    Friend WithEvents tabQA As System.Windows.Forms.TabPage
    Friend WithEvents lblStockDays As System.Windows.Forms.Label
    Friend WithEvents lblQADays As System.Windows.Forms.Label
    Friend WithEvents numOldStockDays As System.Windows.Forms.NumericUpDown
    Friend WithEvents numQARetestDays As System.Windows.Forms.NumericUpDown
    Friend WithEvents ShapeContainer1 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents RectangleShape2 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape1 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents cboVat As EvtaVio.WELTERACombo
    Friend WithEvents optUnits As System.Windows.Forms.RadioButton
    Friend WithEvents optPercentage As System.Windows.Forms.RadioButton
    Friend WithEvents tabSpecifications As System.Windows.Forms.TabPage
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents cboSpecification As EvtaVio.WELTERACombo
    Friend WithEvents lblExample As System.Windows.Forms.Label
    Friend WithEvents lblError As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents numTrayWeight As System.Windows.Forms.NumericUpDown
    Friend WithEvents imgTrayWeight_Right As System.Windows.Forms.PictureBox
    Friend WithEvents imgTrayWeight_Left As System.Windows.Forms.PictureBox
    Friend WithEvents lblBOM As System.Windows.Forms.Label
    Friend WithEvents grpBOM As System.Windows.Forms.Panel
    Friend WithEvents pnlDefaultWeight As System.Windows.Forms.Panel
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtNominalCode As System.Windows.Forms.TextBox
    Friend WithEvents pnlCopyAttributesFrom As System.Windows.Forms.Panel
    Friend WithEvents chkQAFin As System.Windows.Forms.CheckBox
    Friend WithEvents chkQARaw As System.Windows.Forms.CheckBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtBelbevikCode As System.Windows.Forms.TextBox
    Friend WithEvents tabCostings As System.Windows.Forms.TabPage
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents numCosting_Transport As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents numCosting_Overhead As System.Windows.Forms.NumericUpDown
    Friend WithEvents tabTransformation As System.Windows.Forms.TabPage
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents cmdTransform_Add As System.Windows.Forms.Button
    Friend WithEvents cboTransform_Product As EvtaVio.WELTERACombo
    Friend WithEvents cmdTransform_Delete As System.Windows.Forms.Button
    Friend WithEvents dgvTransform As System.Windows.Forms.DataGridView
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents optTrays As System.Windows.Forms.RadioButton
    Friend WithEvents optBin As System.Windows.Forms.RadioButton
    Friend WithEvents optBulk As System.Windows.Forms.RadioButton
    Friend WithEvents pnlExternalCode As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents lblExternalProductCode As System.Windows.Forms.Label
    Friend WithEvents cboExternalProductcode As EvtaVio.WELTERACombo
    Friend WithEvents txtExternalProductCode As System.Windows.Forms.TextBox
    Friend WithEvents cboDefaultColdStore As System.Windows.Forms.ComboBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents chkWarnOnTouchscreen As System.Windows.Forms.CheckBox
    Friend WithEvents tabTag As Windows.Forms.TabPage
    Friend WithEvents Label24 As Windows.Forms.Label
    Friend WithEvents Label23 As Windows.Forms.Label
    Friend WithEvents txtTag As Windows.Forms.TextBox
    Friend WithEvents Label22 As Windows.Forms.Label
    Friend WithEvents Label25 As Windows.Forms.Label
    Friend WithEvents txtShortName As Windows.Forms.TextBox
    Friend WithEvents chkExportStock As CheckBox
End Class
