<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPackaging_Products_Details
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPackaging_Products_Details))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblProduct = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cboLabelType = New EvtaVio.WELTERACombo()
        Me.lblLabelType = New System.Windows.Forms.Label()
        Me.imgGroup_Right = New System.Windows.Forms.PictureBox()
        Me.imgGroup_Left = New System.Windows.Forms.PictureBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cboGroup = New EvtaVio.WELTERACombo()
        Me.chkEnabled = New System.Windows.Forms.CheckBox()
        Me.imgName_Right = New System.Windows.Forms.PictureBox()
        Me.imgProductCode_Right = New System.Windows.Forms.PictureBox()
        Me.imgName_Left = New System.Windows.Forms.PictureBox()
        Me.imgProductCode_Left = New System.Windows.Forms.PictureBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtProduct = New System.Windows.Forms.TextBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.numRedWarning = New System.Windows.Forms.NumericUpDown()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.numAmberWarning = New System.Windows.Forms.NumericUpDown()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.numLeadDays = New System.Windows.Forms.NumericUpDown()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cboQACheckTemplate_Usage = New EvtaVio.WELTERACombo()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cboQACheckTemplate_Allocation = New EvtaVio.WELTERACombo()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cboQACheckTemplate_Receipt = New EvtaVio.WELTERACombo()
        Me.imgVat_Right = New System.Windows.Forms.PictureBox()
        Me.imgUOM_Right = New System.Windows.Forms.PictureBox()
        Me.imgVat_Left = New System.Windows.Forms.PictureBox()
        Me.imgUOM_Left = New System.Windows.Forms.PictureBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.numUnitPrice = New System.Windows.Forms.NumericUpDown()
        Me.cboVat = New EvtaVio.WELTERACombo()
        Me.cboUOM = New EvtaVio.WELTERACombo()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblDefaultWastePercentage = New System.Windows.Forms.Label()
        Me.numDefaultWastePercentage = New System.Windows.Forms.NumericUpDown()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.imgGroup_Right, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgGroup_Left, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgName_Right, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgProductCode_Right, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgName_Left, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgProductCode_Left, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.numRedWarning, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numAmberWarning, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numLeadDays, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgVat_Right, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgUOM_Right, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgVat_Left, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgUOM_Left, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numUnitPrice, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numDefaultWastePercentage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.Color.DimGray
        Me.Panel1.Controls.Add(Me.cmdCancel)
        Me.Panel1.Controls.Add(Me.cmdSave)
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(519, 126)
        Me.Panel1.TabIndex = 0
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.Color.LightSalmon
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.Image = My.Resources.Resources.delete_cross
        Me.cmdCancel.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdCancel.Location = New System.Drawing.Point(108, 56)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(90, 50)
        Me.cmdCancel.TabIndex = 5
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
        Me.cmdSave.Location = New System.Drawing.Point(12, 56)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(90, 50)
        Me.cmdSave.TabIndex = 4
        Me.cmdSave.Text = "SAVE"
        Me.cmdSave.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdSave.UseVisualStyleBackColor = False
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Panel2.Controls.Add(Me.lblProduct)
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(519, 38)
        Me.Panel2.TabIndex = 1
        '
        'lblProduct
        '
        Me.lblProduct.AutoSize = True
        Me.lblProduct.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblProduct.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProduct.ForeColor = System.Drawing.Color.White
        Me.lblProduct.Location = New System.Drawing.Point(12, 9)
        Me.lblProduct.Name = "lblProduct"
        Me.lblProduct.Size = New System.Drawing.Size(231, 23)
        Me.lblProduct.TabIndex = 7
        Me.lblProduct.Text = "PACKAGING PRODUCT"
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.cboLabelType)
        Me.GroupBox1.Controls.Add(Me.lblLabelType)
        Me.GroupBox1.Controls.Add(Me.imgGroup_Right)
        Me.GroupBox1.Controls.Add(Me.imgGroup_Left)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.cboGroup)
        Me.GroupBox1.Controls.Add(Me.chkEnabled)
        Me.GroupBox1.Controls.Add(Me.imgName_Right)
        Me.GroupBox1.Controls.Add(Me.imgProductCode_Right)
        Me.GroupBox1.Controls.Add(Me.imgName_Left)
        Me.GroupBox1.Controls.Add(Me.imgProductCode_Left)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtName)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtProduct)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 132)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(475, 158)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Product"
        '
        'cboLabelType
        '
        Me.cboLabelType.DisplayColumns = Nothing
        Me.cboLabelType.DisplaySeperator = ""
        Me.cboLabelType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLabelType.ExactMatch = True
        Me.cboLabelType.FormattingEnabled = True
        Me.cboLabelType.Location = New System.Drawing.Point(117, 125)
        Me.cboLabelType.Name = "cboLabelType"
        Me.cboLabelType.Size = New System.Drawing.Size(219, 21)
        Me.cboLabelType.SupressKeys = False
        Me.cboLabelType.TabIndex = 11
        '
        'lblLabelType
        '
        Me.lblLabelType.AutoSize = True
        Me.lblLabelType.Location = New System.Drawing.Point(6, 128)
        Me.lblLabelType.Name = "lblLabelType"
        Me.lblLabelType.Size = New System.Drawing.Size(60, 13)
        Me.lblLabelType.TabIndex = 10
        Me.lblLabelType.Text = "Label Type"
        '
        'imgGroup_Right
        '
        Me.imgGroup_Right.Image = My.Resources.Resources.RedLight_Right
        Me.imgGroup_Right.Location = New System.Drawing.Point(335, 96)
        Me.imgGroup_Right.Name = "imgGroup_Right"
        Me.imgGroup_Right.Size = New System.Drawing.Size(10, 20)
        Me.imgGroup_Right.TabIndex = 9
        Me.imgGroup_Right.TabStop = False
        '
        'imgGroup_Left
        '
        Me.imgGroup_Left.Image = My.Resources.Resources.RedLight_Left
        Me.imgGroup_Left.Location = New System.Drawing.Point(106, 96)
        Me.imgGroup_Left.Name = "imgGroup_Left"
        Me.imgGroup_Left.Size = New System.Drawing.Size(10, 20)
        Me.imgGroup_Left.TabIndex = 8
        Me.imgGroup_Left.TabStop = False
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
        'imgProductCode_Right
        '
        Me.imgProductCode_Right.Image = My.Resources.Resources.RedLight_Right
        Me.imgProductCode_Right.Location = New System.Drawing.Point(335, 19)
        Me.imgProductCode_Right.Name = "imgProductCode_Right"
        Me.imgProductCode_Right.Size = New System.Drawing.Size(10, 20)
        Me.imgProductCode_Right.TabIndex = 6
        Me.imgProductCode_Right.TabStop = False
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
        'imgProductCode_Left
        '
        Me.imgProductCode_Left.Image = My.Resources.Resources.RedLight_Left
        Me.imgProductCode_Left.Location = New System.Drawing.Point(106, 19)
        Me.imgProductCode_Left.Name = "imgProductCode_Left"
        Me.imgProductCode_Left.Size = New System.Drawing.Size(10, 20)
        Me.imgProductCode_Left.TabIndex = 4
        Me.imgProductCode_Left.TabStop = False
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
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.numDefaultWastePercentage)
        Me.GroupBox2.Controls.Add(Me.lblDefaultWastePercentage)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.numRedWarning)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.numAmberWarning)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.numLeadDays)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.cboQACheckTemplate_Usage)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.cboQACheckTemplate_Allocation)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.cboQACheckTemplate_Receipt)
        Me.GroupBox2.Controls.Add(Me.imgVat_Right)
        Me.GroupBox2.Controls.Add(Me.imgUOM_Right)
        Me.GroupBox2.Controls.Add(Me.imgVat_Left)
        Me.GroupBox2.Controls.Add(Me.imgUOM_Left)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.numUnitPrice)
        Me.GroupBox2.Controls.Add(Me.cboVat)
        Me.GroupBox2.Controls.Add(Me.cboUOM)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 296)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(475, 325)
        Me.GroupBox2.TabIndex = 3
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Details"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(6, 277)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(99, 13)
        Me.Label13.TabIndex = 36
        Me.Label13.Text = "Red Warning Level"
        '
        'numRedWarning
        '
        Me.numRedWarning.Location = New System.Drawing.Point(127, 275)
        Me.numRedWarning.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.numRedWarning.Name = "numRedWarning"
        Me.numRedWarning.Size = New System.Drawing.Size(77, 20)
        Me.numRedWarning.TabIndex = 35
        Me.numRedWarning.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(6, 251)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(109, 13)
        Me.Label12.TabIndex = 34
        Me.Label12.Text = "Amber Warning Level"
        '
        'numAmberWarning
        '
        Me.numAmberWarning.Location = New System.Drawing.Point(127, 249)
        Me.numAmberWarning.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.numAmberWarning.Name = "numAmberWarning"
        Me.numAmberWarning.Size = New System.Drawing.Size(77, 20)
        Me.numAmberWarning.TabIndex = 33
        Me.numAmberWarning.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(6, 225)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(99, 13)
        Me.Label11.TabIndex = 32
        Me.Label11.Text = "Lead Time (in days)"
        '
        'numLeadDays
        '
        Me.numLeadDays.Location = New System.Drawing.Point(127, 223)
        Me.numLeadDays.Maximum = New Decimal(New Integer() {365, 0, 0, 0})
        Me.numLeadDays.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numLeadDays.Name = "numLeadDays"
        Me.numLeadDays.Size = New System.Drawing.Size(77, 20)
        Me.numLeadDays.TabIndex = 31
        Me.numLeadDays.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numLeadDays.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(6, 199)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(72, 13)
        Me.Label10.TabIndex = 30
        Me.Label10.Text = "Usage Check"
        '
        'cboQACheckTemplate_Usage
        '
        Me.cboQACheckTemplate_Usage.DisplayColumns = Nothing
        Me.cboQACheckTemplate_Usage.DisplaySeperator = ""
        Me.cboQACheckTemplate_Usage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboQACheckTemplate_Usage.ExactMatch = True
        Me.cboQACheckTemplate_Usage.FormattingEnabled = True
        Me.cboQACheckTemplate_Usage.Location = New System.Drawing.Point(127, 196)
        Me.cboQACheckTemplate_Usage.Name = "cboQACheckTemplate_Usage"
        Me.cboQACheckTemplate_Usage.Size = New System.Drawing.Size(326, 21)
        Me.cboQACheckTemplate_Usage.SupressKeys = False
        Me.cboQACheckTemplate_Usage.TabIndex = 29
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(6, 169)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(87, 13)
        Me.Label9.TabIndex = 28
        Me.Label9.Text = "Allocation Check"
        '
        'cboQACheckTemplate_Allocation
        '
        Me.cboQACheckTemplate_Allocation.DisplayColumns = Nothing
        Me.cboQACheckTemplate_Allocation.DisplaySeperator = ""
        Me.cboQACheckTemplate_Allocation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboQACheckTemplate_Allocation.ExactMatch = True
        Me.cboQACheckTemplate_Allocation.FormattingEnabled = True
        Me.cboQACheckTemplate_Allocation.Location = New System.Drawing.Point(127, 161)
        Me.cboQACheckTemplate_Allocation.Name = "cboQACheckTemplate_Allocation"
        Me.cboQACheckTemplate_Allocation.Size = New System.Drawing.Size(326, 21)
        Me.cboQACheckTemplate_Allocation.SupressKeys = False
        Me.cboQACheckTemplate_Allocation.TabIndex = 27
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(6, 133)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(78, 26)
        Me.Label8.TabIndex = 26
        Me.Label8.Text = "Production" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Receipt Check"
        '
        'cboQACheckTemplate_Receipt
        '
        Me.cboQACheckTemplate_Receipt.DisplayColumns = Nothing
        Me.cboQACheckTemplate_Receipt.DisplaySeperator = ""
        Me.cboQACheckTemplate_Receipt.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboQACheckTemplate_Receipt.ExactMatch = True
        Me.cboQACheckTemplate_Receipt.FormattingEnabled = True
        Me.cboQACheckTemplate_Receipt.Location = New System.Drawing.Point(127, 130)
        Me.cboQACheckTemplate_Receipt.Name = "cboQACheckTemplate_Receipt"
        Me.cboQACheckTemplate_Receipt.Size = New System.Drawing.Size(326, 21)
        Me.cboQACheckTemplate_Receipt.SupressKeys = False
        Me.cboQACheckTemplate_Receipt.TabIndex = 25
        '
        'imgVat_Right
        '
        Me.imgVat_Right.Image = My.Resources.Resources.RedLight_Right
        Me.imgVat_Right.Location = New System.Drawing.Point(263, 95)
        Me.imgVat_Right.Name = "imgVat_Right"
        Me.imgVat_Right.Size = New System.Drawing.Size(10, 20)
        Me.imgVat_Right.TabIndex = 24
        Me.imgVat_Right.TabStop = False
        '
        'imgUOM_Right
        '
        Me.imgUOM_Right.Image = My.Resources.Resources.RedLight_Right
        Me.imgUOM_Right.Location = New System.Drawing.Point(264, 61)
        Me.imgUOM_Right.Name = "imgUOM_Right"
        Me.imgUOM_Right.Size = New System.Drawing.Size(10, 20)
        Me.imgUOM_Right.TabIndex = 23
        Me.imgUOM_Right.TabStop = False
        '
        'imgVat_Left
        '
        Me.imgVat_Left.Image = My.Resources.Resources.RedLight_Left
        Me.imgVat_Left.Location = New System.Drawing.Point(117, 95)
        Me.imgVat_Left.Name = "imgVat_Left"
        Me.imgVat_Left.Size = New System.Drawing.Size(10, 20)
        Me.imgVat_Left.TabIndex = 22
        Me.imgVat_Left.TabStop = False
        '
        'imgUOM_Left
        '
        Me.imgUOM_Left.Image = My.Resources.Resources.RedLight_Left
        Me.imgUOM_Left.Location = New System.Drawing.Point(117, 62)
        Me.imgUOM_Left.Name = "imgUOM_Left"
        Me.imgUOM_Left.Size = New System.Drawing.Size(10, 20)
        Me.imgUOM_Left.TabIndex = 17
        Me.imgUOM_Left.TabStop = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(6, 98)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(51, 13)
        Me.Label7.TabIndex = 21
        Me.Label7.Text = "Vat Code"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(6, 30)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(87, 13)
        Me.Label6.TabIndex = 19
        Me.Label6.Text = "Unit Price Ex Vat"
        '
        'numUnitPrice
        '
        Me.numUnitPrice.DecimalPlaces = 4
        Me.numUnitPrice.Location = New System.Drawing.Point(127, 28)
        Me.numUnitPrice.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.numUnitPrice.Name = "numUnitPrice"
        Me.numUnitPrice.Size = New System.Drawing.Size(65, 20)
        Me.numUnitPrice.TabIndex = 18
        Me.numUnitPrice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cboVat
        '
        Me.cboVat.DisplayColumns = Nothing
        Me.cboVat.DisplaySeperator = ""
        Me.cboVat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboVat.ExactMatch = True
        Me.cboVat.FormattingEnabled = True
        Me.cboVat.Location = New System.Drawing.Point(127, 95)
        Me.cboVat.Name = "cboVat"
        Me.cboVat.Size = New System.Drawing.Size(137, 21)
        Me.cboVat.SupressKeys = False
        Me.cboVat.TabIndex = 20
        '
        'cboUOM
        '
        Me.cboUOM.DisplayColumns = Nothing
        Me.cboUOM.DisplaySeperator = ""
        Me.cboUOM.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboUOM.ExactMatch = True
        Me.cboUOM.FormattingEnabled = True
        Me.cboUOM.Location = New System.Drawing.Point(127, 61)
        Me.cboUOM.Name = "cboUOM"
        Me.cboUOM.Size = New System.Drawing.Size(137, 21)
        Me.cboUOM.SupressKeys = False
        Me.cboUOM.TabIndex = 14
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 64)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(82, 13)
        Me.Label5.TabIndex = 15
        Me.Label5.Text = "Unit of Measure"
        '
        'lblDefaultWastePercentage
        '
        Me.lblDefaultWastePercentage.AutoSize = True
        Me.lblDefaultWastePercentage.Location = New System.Drawing.Point(6, 303)
        Me.lblDefaultWastePercentage.Name = "lblDefaultWastePercentage"
        Me.lblDefaultWastePercentage.Size = New System.Drawing.Size(92, 13)
        Me.lblDefaultWastePercentage.TabIndex = 37
        Me.lblDefaultWastePercentage.Text = "Default Waste (%)"
        '
        'numDefaultWastePercentage
        '
        Me.numDefaultWastePercentage.Location = New System.Drawing.Point(127, 301)
        Me.numDefaultWastePercentage.Name = "numDefaultWastePercentage"
        Me.numDefaultWastePercentage.Size = New System.Drawing.Size(77, 20)
        Me.numDefaultWastePercentage.TabIndex = 38
        Me.numDefaultWastePercentage.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'frmPackaging_Products_Details
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(499, 633)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(481, 451)
        Me.Name = "frmPackaging_Products_Details"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Packaging Product Details  || Stock | Product Maintenance |  Packaging Product" &
    "s Details"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.imgGroup_Right, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgGroup_Left, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgName_Right, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgProductCode_Right, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgName_Left, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgProductCode_Left, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.numRedWarning, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numAmberWarning, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numLeadDays, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgVat_Right, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgUOM_Right, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgVat_Left, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgUOM_Left, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numUnitPrice, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numDefaultWastePercentage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Panel1 As Panel
    Friend WithEvents Panel2 As Panel
    Friend WithEvents lblProduct As Label
    Friend WithEvents cmdCancel As Button
    Friend WithEvents cmdSave As Button
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents Label3 As Label
    Friend WithEvents cboGroup As EvtaVio.WELTERACombo
    Friend WithEvents chkEnabled As CheckBox
    Friend WithEvents imgName_Right As PictureBox
    Friend WithEvents imgProductCode_Right As PictureBox
    Friend WithEvents imgName_Left As PictureBox
    Friend WithEvents imgProductCode_Left As PictureBox
    Friend WithEvents Label2 As Label
    Friend WithEvents txtName As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents txtProduct As TextBox
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents Label5 As Label
    Friend WithEvents cboUOM As EvtaVio.WELTERACombo
    Friend WithEvents Label7 As Label
    Friend WithEvents cboVat As EvtaVio.WELTERACombo
    Friend WithEvents Label6 As Label
    Friend WithEvents numUnitPrice As NumericUpDown
    Friend WithEvents imgGroup_Right As PictureBox
    Friend WithEvents imgGroup_Left As PictureBox
    Friend WithEvents imgVat_Right As PictureBox
    Friend WithEvents imgUOM_Right As PictureBox
    Friend WithEvents imgVat_Left As PictureBox
    Friend WithEvents imgUOM_Left As PictureBox
    Friend WithEvents Label8 As Label
    Friend WithEvents cboQACheckTemplate_Receipt As EvtaVio.WELTERACombo
    Friend WithEvents Label10 As Label
    Friend WithEvents cboQACheckTemplate_Usage As EvtaVio.WELTERACombo
    Friend WithEvents Label9 As Label
    Friend WithEvents cboQACheckTemplate_Allocation As EvtaVio.WELTERACombo
    Friend WithEvents Label13 As Label
    Friend WithEvents numRedWarning As NumericUpDown
    Friend WithEvents Label12 As Label
    Friend WithEvents numAmberWarning As NumericUpDown
    Friend WithEvents Label11 As Label
    Friend WithEvents numLeadDays As NumericUpDown
    Friend WithEvents cboLabelType As EvtaVio.WELTERACombo
    Friend WithEvents lblLabelType As Label
    Friend WithEvents numDefaultWastePercentage As NumericUpDown
    Friend WithEvents lblDefaultWastePercentage As Label
End Class
