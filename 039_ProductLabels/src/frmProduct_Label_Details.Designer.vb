<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProduct_Label_Details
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmProduct_Label_Details))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblLabel = New System.Windows.Forms.Label()
        Me.tabLabel = New System.Windows.Forms.TabControl()
        Me.tabPageDetails = New System.Windows.Forms.TabPage()
        Me.cboLabel = New EvtaVio.WELTERACombo()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.imgProduct_Group_Right = New System.Windows.Forms.PictureBox()
        Me.imgProduct_Group_Left = New System.Windows.Forms.PictureBox()
        Me.cboProductGroup = New EvtaVio.WELTERACombo()
        Me.chkEnabled = New System.Windows.Forms.CheckBox()
        Me.txtBarCode = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.dtpUseTo = New System.Windows.Forms.DateTimePicker()
        Me.dtpUseFrom = New System.Windows.Forms.DateTimePicker()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.imgProduct_Right = New System.Windows.Forms.PictureBox()
        Me.imgProduct_left = New System.Windows.Forms.PictureBox()
        Me.cboProduct = New EvtaVio.WELTERACombo()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.imgCustomer_Right = New System.Windows.Forms.PictureBox()
        Me.imgCustomer_Left = New System.Windows.Forms.PictureBox()
        Me.cboCustomer = New EvtaVio.WELTERACombo()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.imgLabel_Name_Right = New System.Windows.Forms.PictureBox()
        Me.imgLabel_Name_Left = New System.Windows.Forms.PictureBox()
        Me.tabPageImage = New System.Windows.Forms.TabPage()
        Me.cmdCaptureImage = New System.Windows.Forms.Button()
        Me.cmdClear = New System.Windows.Forms.Button()
        Me.cmdLoadPicture = New System.Windows.Forms.Button()
        Me.imgLabel = New System.Windows.Forms.PictureBox()
        Me.tabPPlus = New System.Windows.Forms.TabPage()
        Me.chkPPlusRequired = New System.Windows.Forms.CheckBox()
        Me.grpPPlus = New System.Windows.Forms.GroupBox()
        Me.chkUseTempPPlus = New System.Windows.Forms.CheckBox()
        Me.grpTempPLus = New System.Windows.Forms.GroupBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.dtpTempPPlusTo = New System.Windows.Forms.DateTimePicker()
        Me.dtpTempPPlusFrom = New System.Windows.Forms.DateTimePicker()
        Me.numTempPPlus = New System.Windows.Forms.NumericUpDown()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.numDefaultPPlus = New System.Windows.Forms.NumericUpDown()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.tabLabel.SuspendLayout()
        Me.tabPageDetails.SuspendLayout()
        CType(Me.imgProduct_Group_Right, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgProduct_Group_Left, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgProduct_Right, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgProduct_left, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgCustomer_Right, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgCustomer_Left, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgLabel_Name_Right, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgLabel_Name_Left, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabPageImage.SuspendLayout()
        CType(Me.imgLabel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabPPlus.SuspendLayout()
        Me.grpPPlus.SuspendLayout()
        Me.grpTempPLus.SuspendLayout()
        CType(Me.numTempPPlus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numDefaultPPlus, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.Panel1.Size = New System.Drawing.Size(500, 126)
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
        Me.cmdCancel.Location = New System.Drawing.Point(103, 55)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(90, 50)
        Me.cmdCancel.TabIndex = 10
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
        Me.cmdSave.Location = New System.Drawing.Point(7, 55)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(90, 50)
        Me.cmdSave.TabIndex = 9
        Me.cmdSave.Text = "SAVE"
        Me.cmdSave.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdSave.UseVisualStyleBackColor = False
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Panel2.Controls.Add(Me.lblLabel)
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(500, 38)
        Me.Panel2.TabIndex = 1
        '
        'lblLabel
        '
        Me.lblLabel.AutoSize = True
        Me.lblLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblLabel.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLabel.ForeColor = System.Drawing.Color.White
        Me.lblLabel.Location = New System.Drawing.Point(8, 9)
        Me.lblLabel.Name = "lblLabel"
        Me.lblLabel.Size = New System.Drawing.Size(75, 23)
        Me.lblLabel.TabIndex = 11
        Me.lblLabel.Text = "LABEL"
        '
        'tabLabel
        '
        Me.tabLabel.Controls.Add(Me.tabPageDetails)
        Me.tabLabel.Controls.Add(Me.tabPageImage)
        Me.tabLabel.Controls.Add(Me.tabPPlus)
        Me.tabLabel.Location = New System.Drawing.Point(12, 132)
        Me.tabLabel.Name = "tabLabel"
        Me.tabLabel.SelectedIndex = 0
        Me.tabLabel.Size = New System.Drawing.Size(445, 309)
        Me.tabLabel.TabIndex = 2
        '
        'tabPageDetails
        '
        Me.tabPageDetails.Controls.Add(Me.cboLabel)
        Me.tabPageDetails.Controls.Add(Me.Label8)
        Me.tabPageDetails.Controls.Add(Me.Label7)
        Me.tabPageDetails.Controls.Add(Me.imgProduct_Group_Right)
        Me.tabPageDetails.Controls.Add(Me.imgProduct_Group_Left)
        Me.tabPageDetails.Controls.Add(Me.cboProductGroup)
        Me.tabPageDetails.Controls.Add(Me.chkEnabled)
        Me.tabPageDetails.Controls.Add(Me.txtBarCode)
        Me.tabPageDetails.Controls.Add(Me.Label6)
        Me.tabPageDetails.Controls.Add(Me.Label5)
        Me.tabPageDetails.Controls.Add(Me.dtpUseTo)
        Me.tabPageDetails.Controls.Add(Me.dtpUseFrom)
        Me.tabPageDetails.Controls.Add(Me.Label3)
        Me.tabPageDetails.Controls.Add(Me.imgProduct_Right)
        Me.tabPageDetails.Controls.Add(Me.imgProduct_left)
        Me.tabPageDetails.Controls.Add(Me.cboProduct)
        Me.tabPageDetails.Controls.Add(Me.Label2)
        Me.tabPageDetails.Controls.Add(Me.imgCustomer_Right)
        Me.tabPageDetails.Controls.Add(Me.imgCustomer_Left)
        Me.tabPageDetails.Controls.Add(Me.cboCustomer)
        Me.tabPageDetails.Controls.Add(Me.Label1)
        Me.tabPageDetails.Controls.Add(Me.imgLabel_Name_Right)
        Me.tabPageDetails.Controls.Add(Me.imgLabel_Name_Left)
        Me.tabPageDetails.Location = New System.Drawing.Point(4, 22)
        Me.tabPageDetails.Name = "tabPageDetails"
        Me.tabPageDetails.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPageDetails.Size = New System.Drawing.Size(437, 283)
        Me.tabPageDetails.TabIndex = 0
        Me.tabPageDetails.Text = "Details"
        Me.tabPageDetails.UseVisualStyleBackColor = True
        '
        'cboLabel
        '
        Me.cboLabel.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cboLabel.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboLabel.DisplayColumns = Nothing
        Me.cboLabel.DisplaySeperator = ""
        Me.cboLabel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLabel.ExactMatch = True
        Me.cboLabel.FormattingEnabled = True
        Me.cboLabel.Location = New System.Drawing.Point(120, 38)
        Me.cboLabel.Name = "cboLabel"
        Me.cboLabel.Size = New System.Drawing.Size(268, 21)
        Me.cboLabel.SupressKeys = False
        Me.cboLabel.TabIndex = 52
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(25, 224)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(51, 13)
        Me.Label8.TabIndex = 51
        Me.Label8.Text = "Bar Code"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(25, 92)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(76, 13)
        Me.Label7.TabIndex = 50
        Me.Label7.Text = "Product Group"
        '
        'imgProduct_Group_Right
        '
        Me.imgProduct_Group_Right.Image = My.Resources.Resources.RedLight_Right
        Me.imgProduct_Group_Right.Location = New System.Drawing.Point(388, 89)
        Me.imgProduct_Group_Right.Name = "imgProduct_Group_Right"
        Me.imgProduct_Group_Right.Size = New System.Drawing.Size(10, 20)
        Me.imgProduct_Group_Right.TabIndex = 49
        Me.imgProduct_Group_Right.TabStop = False
        '
        'imgProduct_Group_Left
        '
        Me.imgProduct_Group_Left.Image = My.Resources.Resources.RedLight_Left
        Me.imgProduct_Group_Left.Location = New System.Drawing.Point(110, 90)
        Me.imgProduct_Group_Left.Name = "imgProduct_Group_Left"
        Me.imgProduct_Group_Left.Size = New System.Drawing.Size(10, 20)
        Me.imgProduct_Group_Left.TabIndex = 48
        Me.imgProduct_Group_Left.TabStop = False
        '
        'cboProductGroup
        '
        Me.cboProductGroup.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cboProductGroup.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboProductGroup.DisplayColumns = Nothing
        Me.cboProductGroup.DisplaySeperator = ""
        Me.cboProductGroup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProductGroup.ExactMatch = True
        Me.cboProductGroup.FormattingEnabled = True
        Me.cboProductGroup.Location = New System.Drawing.Point(120, 89)
        Me.cboProductGroup.Name = "cboProductGroup"
        Me.cboProductGroup.Size = New System.Drawing.Size(268, 21)
        Me.cboProductGroup.SupressKeys = False
        Me.cboProductGroup.TabIndex = 47
        '
        'chkEnabled
        '
        Me.chkEnabled.AutoSize = True
        Me.chkEnabled.Checked = True
        Me.chkEnabled.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkEnabled.Location = New System.Drawing.Point(120, 256)
        Me.chkEnabled.Name = "chkEnabled"
        Me.chkEnabled.Size = New System.Drawing.Size(65, 17)
        Me.chkEnabled.TabIndex = 46
        Me.chkEnabled.Text = "Enabled"
        Me.chkEnabled.UseVisualStyleBackColor = True
        '
        'txtBarCode
        '
        Me.txtBarCode.Location = New System.Drawing.Point(120, 221)
        Me.txtBarCode.MaxLength = 50
        Me.txtBarCode.Name = "txtBarCode"
        Me.txtBarCode.Size = New System.Drawing.Size(268, 20)
        Me.txtBarCode.TabIndex = 43
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(25, 201)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(42, 13)
        Me.Label6.TabIndex = 42
        Me.Label6.Text = "Use To"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(25, 175)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(52, 13)
        Me.Label5.TabIndex = 41
        Me.Label5.Text = "Use From"
        '
        'dtpUseTo
        '
        Me.dtpUseTo.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpUseTo.Location = New System.Drawing.Point(120, 195)
        Me.dtpUseTo.Name = "dtpUseTo"
        Me.dtpUseTo.Size = New System.Drawing.Size(134, 20)
        Me.dtpUseTo.TabIndex = 40
        '
        'dtpUseFrom
        '
        Me.dtpUseFrom.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpUseFrom.Location = New System.Drawing.Point(120, 169)
        Me.dtpUseFrom.Name = "dtpUseFrom"
        Me.dtpUseFrom.Size = New System.Drawing.Size(134, 20)
        Me.dtpUseFrom.TabIndex = 39
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(25, 118)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(44, 13)
        Me.Label3.TabIndex = 34
        Me.Label3.Text = "Product"
        '
        'imgProduct_Right
        '
        Me.imgProduct_Right.Image = My.Resources.Resources.RedLight_Right
        Me.imgProduct_Right.Location = New System.Drawing.Point(388, 115)
        Me.imgProduct_Right.Name = "imgProduct_Right"
        Me.imgProduct_Right.Size = New System.Drawing.Size(10, 20)
        Me.imgProduct_Right.TabIndex = 33
        Me.imgProduct_Right.TabStop = False
        '
        'imgProduct_left
        '
        Me.imgProduct_left.Image = My.Resources.Resources.RedLight_Left
        Me.imgProduct_left.Location = New System.Drawing.Point(110, 116)
        Me.imgProduct_left.Name = "imgProduct_left"
        Me.imgProduct_left.Size = New System.Drawing.Size(10, 20)
        Me.imgProduct_left.TabIndex = 32
        Me.imgProduct_left.TabStop = False
        '
        'cboProduct
        '
        Me.cboProduct.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cboProduct.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboProduct.DisplayColumns = Nothing
        Me.cboProduct.DisplaySeperator = ""
        Me.cboProduct.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProduct.ExactMatch = True
        Me.cboProduct.FormattingEnabled = True
        Me.cboProduct.Location = New System.Drawing.Point(120, 115)
        Me.cboProduct.Name = "cboProduct"
        Me.cboProduct.Size = New System.Drawing.Size(268, 21)
        Me.cboProduct.SupressKeys = False
        Me.cboProduct.TabIndex = 31
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(25, 67)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(51, 13)
        Me.Label2.TabIndex = 30
        Me.Label2.Text = "Customer"
        '
        'imgCustomer_Right
        '
        Me.imgCustomer_Right.Image = My.Resources.Resources.RedLight_Right
        Me.imgCustomer_Right.Location = New System.Drawing.Point(388, 64)
        Me.imgCustomer_Right.Name = "imgCustomer_Right"
        Me.imgCustomer_Right.Size = New System.Drawing.Size(10, 20)
        Me.imgCustomer_Right.TabIndex = 29
        Me.imgCustomer_Right.TabStop = False
        '
        'imgCustomer_Left
        '
        Me.imgCustomer_Left.Image = My.Resources.Resources.RedLight_Left
        Me.imgCustomer_Left.Location = New System.Drawing.Point(110, 65)
        Me.imgCustomer_Left.Name = "imgCustomer_Left"
        Me.imgCustomer_Left.Size = New System.Drawing.Size(10, 20)
        Me.imgCustomer_Left.TabIndex = 28
        Me.imgCustomer_Left.TabStop = False
        '
        'cboCustomer
        '
        Me.cboCustomer.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cboCustomer.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboCustomer.DisplayColumns = Nothing
        Me.cboCustomer.DisplaySeperator = ""
        Me.cboCustomer.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCustomer.ExactMatch = True
        Me.cboCustomer.FormattingEnabled = True
        Me.cboCustomer.Location = New System.Drawing.Point(120, 64)
        Me.cboCustomer.Name = "cboCustomer"
        Me.cboCustomer.Size = New System.Drawing.Size(268, 21)
        Me.cboCustomer.SupressKeys = False
        Me.cboCustomer.TabIndex = 27
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(25, 41)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(33, 13)
        Me.Label1.TabIndex = 26
        Me.Label1.Text = "Label"
        '
        'imgLabel_Name_Right
        '
        Me.imgLabel_Name_Right.Image = My.Resources.Resources.RedLight_Right
        Me.imgLabel_Name_Right.Location = New System.Drawing.Point(388, 38)
        Me.imgLabel_Name_Right.Name = "imgLabel_Name_Right"
        Me.imgLabel_Name_Right.Size = New System.Drawing.Size(10, 20)
        Me.imgLabel_Name_Right.TabIndex = 25
        Me.imgLabel_Name_Right.TabStop = False
        '
        'imgLabel_Name_Left
        '
        Me.imgLabel_Name_Left.Image = My.Resources.Resources.RedLight_Left
        Me.imgLabel_Name_Left.Location = New System.Drawing.Point(110, 38)
        Me.imgLabel_Name_Left.Name = "imgLabel_Name_Left"
        Me.imgLabel_Name_Left.Size = New System.Drawing.Size(10, 20)
        Me.imgLabel_Name_Left.TabIndex = 24
        Me.imgLabel_Name_Left.TabStop = False
        '
        'tabPageImage
        '
        Me.tabPageImage.Controls.Add(Me.cmdCaptureImage)
        Me.tabPageImage.Controls.Add(Me.cmdClear)
        Me.tabPageImage.Controls.Add(Me.cmdLoadPicture)
        Me.tabPageImage.Controls.Add(Me.imgLabel)
        Me.tabPageImage.Location = New System.Drawing.Point(4, 22)
        Me.tabPageImage.Name = "tabPageImage"
        Me.tabPageImage.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPageImage.Size = New System.Drawing.Size(437, 283)
        Me.tabPageImage.TabIndex = 1
        Me.tabPageImage.Text = "Image"
        Me.tabPageImage.UseVisualStyleBackColor = True
        '
        'cmdCaptureImage
        '
        Me.cmdCaptureImage.Location = New System.Drawing.Point(306, 240)
        Me.cmdCaptureImage.Name = "cmdCaptureImage"
        Me.cmdCaptureImage.Size = New System.Drawing.Size(75, 23)
        Me.cmdCaptureImage.TabIndex = 3
        Me.cmdCaptureImage.Text = "Capture"
        Me.cmdCaptureImage.UseVisualStyleBackColor = True
        '
        'cmdClear
        '
        Me.cmdClear.Location = New System.Drawing.Point(143, 240)
        Me.cmdClear.Name = "cmdClear"
        Me.cmdClear.Size = New System.Drawing.Size(75, 23)
        Me.cmdClear.TabIndex = 2
        Me.cmdClear.Text = "Clear"
        Me.cmdClear.UseVisualStyleBackColor = True
        '
        'cmdLoadPicture
        '
        Me.cmdLoadPicture.Location = New System.Drawing.Point(224, 240)
        Me.cmdLoadPicture.Name = "cmdLoadPicture"
        Me.cmdLoadPicture.Size = New System.Drawing.Size(75, 23)
        Me.cmdLoadPicture.TabIndex = 1
        Me.cmdLoadPicture.Text = "Browse"
        Me.cmdLoadPicture.UseVisualStyleBackColor = True
        '
        'imgLabel
        '
        Me.imgLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.imgLabel.Location = New System.Drawing.Point(44, 24)
        Me.imgLabel.Name = "imgLabel"
        Me.imgLabel.Size = New System.Drawing.Size(337, 210)
        Me.imgLabel.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.imgLabel.TabIndex = 0
        Me.imgLabel.TabStop = False
        '
        'tabPPlus
        '
        Me.tabPPlus.Controls.Add(Me.chkPPlusRequired)
        Me.tabPPlus.Controls.Add(Me.grpPPlus)
        Me.tabPPlus.Location = New System.Drawing.Point(4, 22)
        Me.tabPPlus.Name = "tabPPlus"
        Me.tabPPlus.Size = New System.Drawing.Size(437, 283)
        Me.tabPPlus.TabIndex = 2
        Me.tabPPlus.Text = "P+"
        Me.tabPPlus.UseVisualStyleBackColor = True
        '
        'chkPPlusRequired
        '
        Me.chkPPlusRequired.AutoSize = True
        Me.chkPPlusRequired.Checked = True
        Me.chkPPlusRequired.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPPlusRequired.Location = New System.Drawing.Point(130, 7)
        Me.chkPPlusRequired.Name = "chkPPlusRequired"
        Me.chkPPlusRequired.Size = New System.Drawing.Size(148, 17)
        Me.chkPPlusRequired.TabIndex = 7
        Me.chkPPlusRequired.Text = "Label Requires P+ Details"
        Me.chkPPlusRequired.UseVisualStyleBackColor = True
        '
        'grpPPlus
        '
        Me.grpPPlus.Controls.Add(Me.chkUseTempPPlus)
        Me.grpPPlus.Controls.Add(Me.grpTempPLus)
        Me.grpPPlus.Controls.Add(Me.numDefaultPPlus)
        Me.grpPPlus.Controls.Add(Me.Label9)
        Me.grpPPlus.Location = New System.Drawing.Point(19, 30)
        Me.grpPPlus.Name = "grpPPlus"
        Me.grpPPlus.Size = New System.Drawing.Size(391, 238)
        Me.grpPPlus.TabIndex = 6
        Me.grpPPlus.TabStop = False
        Me.grpPPlus.Text = "P+ Details"
        '
        'chkUseTempPPlus
        '
        Me.chkUseTempPPlus.AutoSize = True
        Me.chkUseTempPPlus.Location = New System.Drawing.Point(234, 49)
        Me.chkUseTempPPlus.Name = "chkUseTempPPlus"
        Me.chkUseTempPPlus.Size = New System.Drawing.Size(114, 17)
        Me.chkUseTempPPlus.TabIndex = 5
        Me.chkUseTempPPlus.Text = "Use Temporary P+"
        Me.chkUseTempPPlus.UseVisualStyleBackColor = True
        '
        'grpTempPLus
        '
        Me.grpTempPLus.Controls.Add(Me.Label12)
        Me.grpTempPLus.Controls.Add(Me.Label11)
        Me.grpTempPLus.Controls.Add(Me.dtpTempPPlusTo)
        Me.grpTempPLus.Controls.Add(Me.dtpTempPPlusFrom)
        Me.grpTempPLus.Controls.Add(Me.numTempPPlus)
        Me.grpTempPLus.Controls.Add(Me.Label10)
        Me.grpTempPLus.Enabled = False
        Me.grpTempPLus.Location = New System.Drawing.Point(11, 72)
        Me.grpTempPLus.Name = "grpTempPLus"
        Me.grpTempPLus.Size = New System.Drawing.Size(337, 105)
        Me.grpTempPLus.TabIndex = 4
        Me.grpTempPLus.TabStop = False
        Me.grpTempPLus.Text = "Temporary P Plus"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(33, 76)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(88, 13)
        Me.Label12.TabIndex = 5
        Me.Label12.Text = "Use Temp P+ To"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(33, 51)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(98, 13)
        Me.Label11.TabIndex = 6
        Me.Label11.Text = "Use Temp P+ From"
        '
        'dtpTempPPlusTo
        '
        Me.dtpTempPPlusTo.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpTempPPlusTo.Location = New System.Drawing.Point(183, 70)
        Me.dtpTempPPlusTo.Name = "dtpTempPPlusTo"
        Me.dtpTempPPlusTo.Size = New System.Drawing.Size(101, 20)
        Me.dtpTempPPlusTo.TabIndex = 5
        '
        'dtpTempPPlusFrom
        '
        Me.dtpTempPPlusFrom.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpTempPPlusFrom.Location = New System.Drawing.Point(183, 45)
        Me.dtpTempPPlusFrom.Name = "dtpTempPPlusFrom"
        Me.dtpTempPPlusFrom.Size = New System.Drawing.Size(101, 20)
        Me.dtpTempPPlusFrom.TabIndex = 4
        '
        'numTempPPlus
        '
        Me.numTempPPlus.Location = New System.Drawing.Point(209, 21)
        Me.numTempPPlus.Name = "numTempPPlus"
        Me.numTempPPlus.Size = New System.Drawing.Size(75, 20)
        Me.numTempPPlus.TabIndex = 2
        Me.numTempPPlus.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(33, 23)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(73, 13)
        Me.Label10.TabIndex = 3
        Me.Label10.Text = "Temporary P+"
        '
        'numDefaultPPlus
        '
        Me.numDefaultPPlus.Location = New System.Drawing.Point(111, 24)
        Me.numDefaultPPlus.Name = "numDefaultPPlus"
        Me.numDefaultPPlus.Size = New System.Drawing.Size(75, 20)
        Me.numDefaultPPlus.TabIndex = 0
        Me.numDefaultPPlus.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numDefaultPPlus.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(8, 26)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(84, 13)
        Me.Label9.TabIndex = 1
        Me.Label9.Text = "Default P+ Days"
        '
        'frmProduct_Label_Details
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(469, 453)
        Me.Controls.Add(Me.tabLabel)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(485, 492)
        Me.MinimizeBox = False
        Me.Name = "frmProduct_Label_Details"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Product Label Details || Specifications | Product Labels | Product Label Detail" &
    "s"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.tabLabel.ResumeLayout(False)
        Me.tabPageDetails.ResumeLayout(False)
        Me.tabPageDetails.PerformLayout()
        CType(Me.imgProduct_Group_Right, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgProduct_Group_Left, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgProduct_Right, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgProduct_left, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgCustomer_Right, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgCustomer_Left, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgLabel_Name_Right, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgLabel_Name_Left, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabPageImage.ResumeLayout(False)
        CType(Me.imgLabel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabPPlus.ResumeLayout(False)
        Me.tabPPlus.PerformLayout()
        Me.grpPPlus.ResumeLayout(False)
        Me.grpPPlus.PerformLayout()
        Me.grpTempPLus.ResumeLayout(False)
        Me.grpTempPLus.PerformLayout()
        CType(Me.numTempPPlus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numDefaultPPlus, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Panel1 As Panel
    Friend WithEvents Panel2 As Panel
    Friend WithEvents cmdCancel As Button
    Friend WithEvents cmdSave As Button
    Friend WithEvents tabLabel As TabControl
    Friend WithEvents tabPageDetails As TabPage
    Friend WithEvents tabPageImage As TabPage
    Friend WithEvents Label3 As Label
    Friend WithEvents imgProduct_Right As PictureBox
    Friend WithEvents imgProduct_left As PictureBox
    Friend WithEvents cboProduct As EvtaVio.WELTERACombo
    Friend WithEvents Label2 As Label
    Friend WithEvents imgCustomer_Right As PictureBox
    Friend WithEvents imgCustomer_Left As PictureBox
    Friend WithEvents cboCustomer As EvtaVio.WELTERACombo
    Friend WithEvents Label1 As Label
    Friend WithEvents imgLabel_Name_Right As PictureBox
    Friend WithEvents imgLabel_Name_Left As PictureBox
    Friend WithEvents txtBarCode As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents dtpUseTo As DateTimePicker
    Friend WithEvents dtpUseFrom As DateTimePicker
    Friend WithEvents imgLabel As PictureBox
    Friend WithEvents lblLabel As Label
    Friend WithEvents chkEnabled As CheckBox
    Friend WithEvents Label7 As Label
    Friend WithEvents imgProduct_Group_Right As PictureBox
    Friend WithEvents imgProduct_Group_Left As PictureBox
    Friend WithEvents cboProductGroup As EvtaVio.WELTERACombo
    Friend WithEvents Label8 As Label
    Friend WithEvents cmdLoadPicture As Button
    Friend WithEvents cmdClear As Button
    Friend WithEvents cboLabel As EvtaVio.WELTERACombo
    Friend WithEvents tabPPlus As TabPage
    Friend WithEvents chkUseTempPPlus As CheckBox
    Friend WithEvents grpTempPLus As GroupBox
    Friend WithEvents Label12 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents dtpTempPPlusTo As DateTimePicker
    Friend WithEvents dtpTempPPlusFrom As DateTimePicker
    Friend WithEvents numTempPPlus As NumericUpDown
    Friend WithEvents Label10 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents numDefaultPPlus As NumericUpDown
    Friend WithEvents grpPPlus As GroupBox
    Friend WithEvents chkPPlusRequired As CheckBox
    Friend WithEvents cmdCaptureImage As Button
End Class
