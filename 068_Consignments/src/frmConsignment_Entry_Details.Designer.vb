<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConsignment_Entry_Details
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConsignment_Entry_Details))
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.gpField = New System.Windows.Forms.GroupBox()
        Me.pnlField = New System.Windows.Forms.Panel()
        Me.cboField = New EvtaVio.WELTERACombo()
        Me.imgField_Left = New System.Windows.Forms.PictureBox()
        Me.imgField_Right = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.imgPlotReference_Right = New System.Windows.Forms.PictureBox()
        Me.imgPlot_Right = New System.Windows.Forms.PictureBox()
        Me.imgPlotRef_Left = New System.Windows.Forms.PictureBox()
        Me.imgPlot_Left = New System.Windows.Forms.PictureBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cboPlotReference = New EvtaVio.WELTERACombo()
        Me.cboPlot = New EvtaVio.WELTERACombo()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.grpProduct = New System.Windows.Forms.GroupBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.cboVariety = New EvtaVio.WELTERACombo()
        Me.imgProduct_Right = New System.Windows.Forms.PictureBox()
        Me.imgProductGroup_Right = New System.Windows.Forms.PictureBox()
        Me.imgProduct_Left = New System.Windows.Forms.PictureBox()
        Me.imgProductGroup_Left = New System.Windows.Forms.PictureBox()
        Me.cboProduct = New EvtaVio.WELTERACombo()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cboProductGroup = New EvtaVio.WELTERACombo()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.cboPreferredCustomer = New EvtaVio.WELTERACombo()
        Me.grpQuantities = New System.Windows.Forms.GroupBox()
        Me.numPallets = New System.Windows.Forms.NumericUpDown()
        Me.lblTotalPallets = New System.Windows.Forms.Label()
        Me.numTraysPerPallet = New System.Windows.Forms.NumericUpDown()
        Me.lblTraysPerPallet = New System.Windows.Forms.Label()
        Me.lblTrays = New System.Windows.Forms.Label()
        Me.numTrays = New System.Windows.Forms.NumericUpDown()
        Me.grpPricing = New System.Windows.Forms.GroupBox()
        Me.pnlVat = New System.Windows.Forms.Panel()
        Me.lblTotalValue_Value = New System.Windows.Forms.Label()
        Me.lblVatValue_Value = New System.Windows.Forms.Label()
        Me.lblTotalValue = New System.Windows.Forms.Label()
        Me.lblVat = New System.Windows.Forms.Label()
        Me.cboVat = New EvtaVio.WELTERACombo()
        Me.lblVatValue = New System.Windows.Forms.Label()
        Me.lblLineValue_Value = New System.Windows.Forms.Label()
        Me.lblLineValue = New System.Windows.Forms.Label()
        Me.numPricePerTray = New System.Windows.Forms.NumericUpDown()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.grpCountry = New System.Windows.Forms.GroupBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.cboRegion = New EvtaVio.WELTERACombo()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cboCountry = New EvtaVio.WELTERACombo()
        Me.gpHarvest = New System.Windows.Forms.GroupBox()
        Me.lblLatestDate = New System.Windows.Forms.Label()
        Me.lblEarliestDate = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.lblConsignmentLine = New System.Windows.Forms.Label()
        Me.grpDespatchStatus = New System.Windows.Forms.GroupBox()
        Me.chkDespatchable = New System.Windows.Forms.CheckBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.txtComments = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.grpContainers = New System.Windows.Forms.GroupBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cboTrayType = New EvtaVio.WELTERACombo()
        Me.cboPalletType = New EvtaVio.WELTERACombo()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.dtpDepotDay = New System.Windows.Forms.DateTimePicker()
        Me.chkUseDepotDay = New System.Windows.Forms.CheckBox()
        Me.grpCustomer = New System.Windows.Forms.GroupBox()
        Me.pnlMinMaxDates = New System.Windows.Forms.Panel()
        Me.lblPalletMaximumDate = New System.Windows.Forms.Label()
        Me.lblPalletMinimumDate = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.lblDisplayType = New System.Windows.Forms.Label()
        Me.gpField.SuspendLayout()
        Me.pnlField.SuspendLayout()
        CType(Me.imgField_Left, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgField_Right, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgPlotReference_Right, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgPlot_Right, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgPlotRef_Left, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgPlot_Left, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpProduct.SuspendLayout()
        CType(Me.imgProduct_Right, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgProductGroup_Right, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgProduct_Left, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgProductGroup_Left, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpQuantities.SuspendLayout()
        CType(Me.numPallets, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numTraysPerPallet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numTrays, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpPricing.SuspendLayout()
        Me.pnlVat.SuspendLayout()
        CType(Me.numPricePerTray, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpCountry.SuspendLayout()
        Me.gpHarvest.SuspendLayout()
        Me.grpDespatchStatus.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.grpContainers.SuspendLayout()
        Me.grpCustomer.SuspendLayout()
        Me.pnlMinMaxDates.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.Color.LightSalmon
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.Image = My.Resources.Resources.delete_cross
        Me.cmdCancel.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdCancel.Location = New System.Drawing.Point(105, 55)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(90, 50)
        Me.cmdCancel.TabIndex = 7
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
        Me.cmdSave.Location = New System.Drawing.Point(9, 55)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(90, 50)
        Me.cmdSave.TabIndex = 6
        Me.cmdSave.Text = "SAVE"
        Me.cmdSave.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdSave.UseVisualStyleBackColor = False
        '
        'gpField
        '
        Me.gpField.Controls.Add(Me.pnlField)
        Me.gpField.Controls.Add(Me.imgPlotReference_Right)
        Me.gpField.Controls.Add(Me.imgPlot_Right)
        Me.gpField.Controls.Add(Me.imgPlotRef_Left)
        Me.gpField.Controls.Add(Me.imgPlot_Left)
        Me.gpField.Controls.Add(Me.Label9)
        Me.gpField.Controls.Add(Me.cboPlotReference)
        Me.gpField.Controls.Add(Me.cboPlot)
        Me.gpField.Controls.Add(Me.Label2)
        Me.gpField.Location = New System.Drawing.Point(12, 315)
        Me.gpField.Name = "gpField"
        Me.gpField.Size = New System.Drawing.Size(505, 108)
        Me.gpField.TabIndex = 0
        Me.gpField.TabStop = False
        Me.gpField.Text = "Field Details"
        '
        'pnlField
        '
        Me.pnlField.Controls.Add(Me.cboField)
        Me.pnlField.Controls.Add(Me.imgField_Left)
        Me.pnlField.Controls.Add(Me.imgField_Right)
        Me.pnlField.Controls.Add(Me.Label1)
        Me.pnlField.Location = New System.Drawing.Point(8, 14)
        Me.pnlField.Name = "pnlField"
        Me.pnlField.Size = New System.Drawing.Size(478, 27)
        Me.pnlField.TabIndex = 16
        '
        'cboField
        '
        Me.cboField.DisplayColumns = Nothing
        Me.cboField.DisplaySeperator = ""
        Me.cboField.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboField.ExactMatch = True
        Me.cboField.FormattingEnabled = True
        Me.cboField.Location = New System.Drawing.Point(92, 3)
        Me.cboField.Name = "cboField"
        Me.cboField.Size = New System.Drawing.Size(372, 21)
        Me.cboField.SupressKeys = False
        Me.cboField.TabIndex = 0
        '
        'imgField_Left
        '
        Me.imgField_Left.Image = CType(resources.GetObject("imgField_Left.Image"), System.Drawing.Image)
        Me.imgField_Left.Location = New System.Drawing.Point(82, 3)
        Me.imgField_Left.Name = "imgField_Left"
        Me.imgField_Left.Size = New System.Drawing.Size(10, 20)
        Me.imgField_Left.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.imgField_Left.TabIndex = 13
        Me.imgField_Left.TabStop = False
        '
        'imgField_Right
        '
        Me.imgField_Right.Image = CType(resources.GetObject("imgField_Right.Image"), System.Drawing.Image)
        Me.imgField_Right.Location = New System.Drawing.Point(465, 3)
        Me.imgField_Right.Name = "imgField_Right"
        Me.imgField_Right.Size = New System.Drawing.Size(10, 20)
        Me.imgField_Right.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.imgField_Right.TabIndex = 15
        Me.imgField_Right.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(1, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(29, 13)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "Field"
        '
        'imgPlotReference_Right
        '
        Me.imgPlotReference_Right.Image = CType(resources.GetObject("imgPlotReference_Right.Image"), System.Drawing.Image)
        Me.imgPlotReference_Right.Location = New System.Drawing.Point(299, 78)
        Me.imgPlotReference_Right.Name = "imgPlotReference_Right"
        Me.imgPlotReference_Right.Size = New System.Drawing.Size(10, 20)
        Me.imgPlotReference_Right.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.imgPlotReference_Right.TabIndex = 16
        Me.imgPlotReference_Right.TabStop = False
        '
        'imgPlot_Right
        '
        Me.imgPlot_Right.Image = CType(resources.GetObject("imgPlot_Right.Image"), System.Drawing.Image)
        Me.imgPlot_Right.Location = New System.Drawing.Point(473, 49)
        Me.imgPlot_Right.Name = "imgPlot_Right"
        Me.imgPlot_Right.Size = New System.Drawing.Size(10, 20)
        Me.imgPlot_Right.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.imgPlot_Right.TabIndex = 14
        Me.imgPlot_Right.TabStop = False
        '
        'imgPlotRef_Left
        '
        Me.imgPlotRef_Left.Image = CType(resources.GetObject("imgPlotRef_Left.Image"), System.Drawing.Image)
        Me.imgPlotRef_Left.Location = New System.Drawing.Point(90, 78)
        Me.imgPlotRef_Left.Name = "imgPlotRef_Left"
        Me.imgPlotRef_Left.Size = New System.Drawing.Size(10, 20)
        Me.imgPlotRef_Left.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.imgPlotRef_Left.TabIndex = 7
        Me.imgPlotRef_Left.TabStop = False
        '
        'imgPlot_Left
        '
        Me.imgPlot_Left.Image = CType(resources.GetObject("imgPlot_Left.Image"), System.Drawing.Image)
        Me.imgPlot_Left.Location = New System.Drawing.Point(90, 48)
        Me.imgPlot_Left.Name = "imgPlot_Left"
        Me.imgPlot_Left.Size = New System.Drawing.Size(10, 20)
        Me.imgPlot_Left.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.imgPlot_Left.TabIndex = 14
        Me.imgPlot_Left.TabStop = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(9, 81)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(78, 13)
        Me.Label9.TabIndex = 12
        Me.Label9.Text = "Plot Reference"
        '
        'cboPlotReference
        '
        Me.cboPlotReference.DisplayColumns = Nothing
        Me.cboPlotReference.DisplaySeperator = ""
        Me.cboPlotReference.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPlotReference.ExactMatch = True
        Me.cboPlotReference.FormattingEnabled = True
        Me.cboPlotReference.Location = New System.Drawing.Point(100, 78)
        Me.cboPlotReference.Name = "cboPlotReference"
        Me.cboPlotReference.Size = New System.Drawing.Size(199, 21)
        Me.cboPlotReference.SupressKeys = False
        Me.cboPlotReference.TabIndex = 2
        '
        'cboPlot
        '
        Me.cboPlot.DisplayColumns = Nothing
        Me.cboPlot.DisplaySeperator = ""
        Me.cboPlot.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPlot.ExactMatch = True
        Me.cboPlot.FormattingEnabled = True
        Me.cboPlot.Location = New System.Drawing.Point(100, 48)
        Me.cboPlot.Name = "cboPlot"
        Me.cboPlot.Size = New System.Drawing.Size(372, 21)
        Me.cboPlot.SupressKeys = False
        Me.cboPlot.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(9, 51)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(25, 13)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "Plot"
        '
        'grpProduct
        '
        Me.grpProduct.Controls.Add(Me.Label15)
        Me.grpProduct.Controls.Add(Me.cboVariety)
        Me.grpProduct.Controls.Add(Me.imgProduct_Right)
        Me.grpProduct.Controls.Add(Me.imgProductGroup_Right)
        Me.grpProduct.Controls.Add(Me.imgProduct_Left)
        Me.grpProduct.Controls.Add(Me.imgProductGroup_Left)
        Me.grpProduct.Controls.Add(Me.cboProduct)
        Me.grpProduct.Controls.Add(Me.Label3)
        Me.grpProduct.Controls.Add(Me.Label4)
        Me.grpProduct.Controls.Add(Me.cboProductGroup)
        Me.grpProduct.Location = New System.Drawing.Point(538, 145)
        Me.grpProduct.Name = "grpProduct"
        Me.grpProduct.Size = New System.Drawing.Size(363, 133)
        Me.grpProduct.TabIndex = 1
        Me.grpProduct.TabStop = False
        Me.grpProduct.Text = "Product"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(9, 81)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(39, 13)
        Me.Label15.TabIndex = 18
        Me.Label15.Text = "Variety"
        '
        'cboVariety
        '
        Me.cboVariety.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cboVariety.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboVariety.DisplayColumns = Nothing
        Me.cboVariety.DisplaySeperator = ""
        Me.cboVariety.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboVariety.ExactMatch = True
        Me.cboVariety.FormattingEnabled = True
        Me.cboVariety.Location = New System.Drawing.Point(101, 78)
        Me.cboVariety.Name = "cboVariety"
        Me.cboVariety.Size = New System.Drawing.Size(241, 21)
        Me.cboVariety.SupressKeys = False
        Me.cboVariety.TabIndex = 17
        '
        'imgProduct_Right
        '
        Me.imgProduct_Right.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.imgProduct_Right.Image = My.Resources.Resources.RedLight_Right
        Me.imgProduct_Right.Location = New System.Drawing.Point(342, 48)
        Me.imgProduct_Right.Name = "imgProduct_Right"
        Me.imgProduct_Right.Size = New System.Drawing.Size(10, 20)
        Me.imgProduct_Right.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.imgProduct_Right.TabIndex = 13
        Me.imgProduct_Right.TabStop = False
        '
        'imgProductGroup_Right
        '
        Me.imgProductGroup_Right.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.imgProductGroup_Right.Image = My.Resources.Resources.RedLight_Right
        Me.imgProductGroup_Right.Location = New System.Drawing.Point(342, 19)
        Me.imgProductGroup_Right.Name = "imgProductGroup_Right"
        Me.imgProductGroup_Right.Size = New System.Drawing.Size(10, 20)
        Me.imgProductGroup_Right.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.imgProductGroup_Right.TabIndex = 12
        Me.imgProductGroup_Right.TabStop = False
        '
        'imgProduct_Left
        '
        Me.imgProduct_Left.Image = CType(resources.GetObject("imgProduct_Left.Image"), System.Drawing.Image)
        Me.imgProduct_Left.Location = New System.Drawing.Point(91, 48)
        Me.imgProduct_Left.Name = "imgProduct_Left"
        Me.imgProduct_Left.Size = New System.Drawing.Size(10, 20)
        Me.imgProduct_Left.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.imgProduct_Left.TabIndex = 11
        Me.imgProduct_Left.TabStop = False
        '
        'imgProductGroup_Left
        '
        Me.imgProductGroup_Left.Image = CType(resources.GetObject("imgProductGroup_Left.Image"), System.Drawing.Image)
        Me.imgProductGroup_Left.Location = New System.Drawing.Point(91, 19)
        Me.imgProductGroup_Left.Name = "imgProductGroup_Left"
        Me.imgProductGroup_Left.Size = New System.Drawing.Size(10, 20)
        Me.imgProductGroup_Left.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.imgProductGroup_Left.TabIndex = 10
        Me.imgProductGroup_Left.TabStop = False
        '
        'cboProduct
        '
        Me.cboProduct.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboProduct.DisplayColumns = Nothing
        Me.cboProduct.DisplaySeperator = ""
        Me.cboProduct.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProduct.ExactMatch = False
        Me.cboProduct.FormattingEnabled = True
        Me.cboProduct.Location = New System.Drawing.Point(100, 48)
        Me.cboProduct.Name = "cboProduct"
        Me.cboProduct.Size = New System.Drawing.Size(242, 21)
        Me.cboProduct.SupressKeys = False
        Me.cboProduct.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(9, 51)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(44, 13)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "Product"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(9, 22)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(76, 13)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "Product Group"
        '
        'cboProductGroup
        '
        Me.cboProductGroup.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboProductGroup.DisplayColumns = Nothing
        Me.cboProductGroup.DisplaySeperator = ""
        Me.cboProductGroup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProductGroup.ExactMatch = True
        Me.cboProductGroup.FormattingEnabled = True
        Me.cboProductGroup.Location = New System.Drawing.Point(100, 19)
        Me.cboProductGroup.Name = "cboProductGroup"
        Me.cboProductGroup.Size = New System.Drawing.Size(242, 21)
        Me.cboProductGroup.SupressKeys = False
        Me.cboProductGroup.TabIndex = 0
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(11, 25)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(50, 13)
        Me.Label14.TabIndex = 15
        Me.Label14.Text = "Preferred"
        '
        'cboPreferredCustomer
        '
        Me.cboPreferredCustomer.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboPreferredCustomer.DisplayColumns = Nothing
        Me.cboPreferredCustomer.DisplaySeperator = ""
        Me.cboPreferredCustomer.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPreferredCustomer.ExactMatch = True
        Me.cboPreferredCustomer.FormattingEnabled = True
        Me.cboPreferredCustomer.Location = New System.Drawing.Point(103, 22)
        Me.cboPreferredCustomer.Name = "cboPreferredCustomer"
        Me.cboPreferredCustomer.Size = New System.Drawing.Size(242, 21)
        Me.cboPreferredCustomer.SupressKeys = False
        Me.cboPreferredCustomer.TabIndex = 14
        '
        'grpQuantities
        '
        Me.grpQuantities.Controls.Add(Me.numPallets)
        Me.grpQuantities.Controls.Add(Me.lblTotalPallets)
        Me.grpQuantities.Controls.Add(Me.numTraysPerPallet)
        Me.grpQuantities.Controls.Add(Me.lblTraysPerPallet)
        Me.grpQuantities.Controls.Add(Me.lblTrays)
        Me.grpQuantities.Controls.Add(Me.numTrays)
        Me.grpQuantities.Location = New System.Drawing.Point(538, 284)
        Me.grpQuantities.Name = "grpQuantities"
        Me.grpQuantities.Size = New System.Drawing.Size(365, 78)
        Me.grpQuantities.TabIndex = 4
        Me.grpQuantities.TabStop = False
        Me.grpQuantities.Text = "Quantities"
        '
        'numPallets
        '
        Me.numPallets.Location = New System.Drawing.Point(269, 14)
        Me.numPallets.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.numPallets.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numPallets.Name = "numPallets"
        Me.numPallets.ReadOnly = True
        Me.numPallets.Size = New System.Drawing.Size(73, 20)
        Me.numPallets.TabIndex = 2
        Me.numPallets.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numPallets.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'lblTotalPallets
        '
        Me.lblTotalPallets.AutoSize = True
        Me.lblTotalPallets.Location = New System.Drawing.Point(198, 16)
        Me.lblTotalPallets.Name = "lblTotalPallets"
        Me.lblTotalPallets.Size = New System.Drawing.Size(65, 13)
        Me.lblTotalPallets.TabIndex = 4
        Me.lblTotalPallets.Text = "Total Pallets"
        '
        'numTraysPerPallet
        '
        Me.numTraysPerPallet.Location = New System.Drawing.Point(100, 47)
        Me.numTraysPerPallet.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.numTraysPerPallet.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numTraysPerPallet.Name = "numTraysPerPallet"
        Me.numTraysPerPallet.Size = New System.Drawing.Size(73, 20)
        Me.numTraysPerPallet.TabIndex = 1
        Me.numTraysPerPallet.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numTraysPerPallet.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'lblTraysPerPallet
        '
        Me.lblTraysPerPallet.AutoSize = True
        Me.lblTraysPerPallet.Location = New System.Drawing.Point(6, 49)
        Me.lblTraysPerPallet.Name = "lblTraysPerPallet"
        Me.lblTraysPerPallet.Size = New System.Drawing.Size(81, 13)
        Me.lblTraysPerPallet.TabIndex = 2
        Me.lblTraysPerPallet.Text = "Trays Per Pallet"
        '
        'lblTrays
        '
        Me.lblTrays.AutoSize = True
        Me.lblTrays.Location = New System.Drawing.Point(6, 16)
        Me.lblTrays.Name = "lblTrays"
        Me.lblTrays.Size = New System.Drawing.Size(33, 13)
        Me.lblTrays.TabIndex = 1
        Me.lblTrays.Text = "Trays"
        '
        'numTrays
        '
        Me.numTrays.Location = New System.Drawing.Point(100, 14)
        Me.numTrays.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.numTrays.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numTrays.Name = "numTrays"
        Me.numTrays.Size = New System.Drawing.Size(73, 20)
        Me.numTrays.TabIndex = 0
        Me.numTrays.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numTrays.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'grpPricing
        '
        Me.grpPricing.Controls.Add(Me.pnlVat)
        Me.grpPricing.Controls.Add(Me.lblLineValue_Value)
        Me.grpPricing.Controls.Add(Me.lblLineValue)
        Me.grpPricing.Controls.Add(Me.numPricePerTray)
        Me.grpPricing.Controls.Add(Me.Label8)
        Me.grpPricing.Location = New System.Drawing.Point(12, 140)
        Me.grpPricing.Name = "grpPricing"
        Me.grpPricing.Size = New System.Drawing.Size(505, 96)
        Me.grpPricing.TabIndex = 2
        Me.grpPricing.TabStop = False
        Me.grpPricing.Text = "Pricing"
        '
        'pnlVat
        '
        Me.pnlVat.Controls.Add(Me.lblTotalValue_Value)
        Me.pnlVat.Controls.Add(Me.lblVatValue_Value)
        Me.pnlVat.Controls.Add(Me.lblTotalValue)
        Me.pnlVat.Controls.Add(Me.lblVat)
        Me.pnlVat.Controls.Add(Me.cboVat)
        Me.pnlVat.Controls.Add(Me.lblVatValue)
        Me.pnlVat.Location = New System.Drawing.Point(196, 5)
        Me.pnlVat.Name = "pnlVat"
        Me.pnlVat.Size = New System.Drawing.Size(304, 81)
        Me.pnlVat.TabIndex = 15
        '
        'lblTotalValue_Value
        '
        Me.lblTotalValue_Value.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalValue_Value.Location = New System.Drawing.Point(97, 32)
        Me.lblTotalValue_Value.Name = "lblTotalValue_Value"
        Me.lblTotalValue_Value.Size = New System.Drawing.Size(70, 13)
        Me.lblTotalValue_Value.TabIndex = 22
        Me.lblTotalValue_Value.Text = "Total Value"
        Me.lblTotalValue_Value.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblVatValue_Value
        '
        Me.lblVatValue_Value.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVatValue_Value.Location = New System.Drawing.Point(94, 10)
        Me.lblVatValue_Value.Name = "lblVatValue_Value"
        Me.lblVatValue_Value.Size = New System.Drawing.Size(73, 13)
        Me.lblVatValue_Value.TabIndex = 20
        Me.lblVatValue_Value.Text = "Vat Value"
        Me.lblVatValue_Value.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTotalValue
        '
        Me.lblTotalValue.AutoSize = True
        Me.lblTotalValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalValue.Location = New System.Drawing.Point(3, 32)
        Me.lblTotalValue.Name = "lblTotalValue"
        Me.lblTotalValue.Size = New System.Drawing.Size(72, 13)
        Me.lblTotalValue.TabIndex = 21
        Me.lblTotalValue.Text = "Total Value"
        '
        'lblVat
        '
        Me.lblVat.AutoSize = True
        Me.lblVat.Location = New System.Drawing.Point(3, 58)
        Me.lblVat.Name = "lblVat"
        Me.lblVat.Size = New System.Drawing.Size(56, 13)
        Me.lblVat.TabIndex = 15
        Me.lblVat.Text = "Vat Codes"
        '
        'cboVat
        '
        Me.cboVat.DisplayColumns = Nothing
        Me.cboVat.DisplaySeperator = ""
        Me.cboVat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboVat.ExactMatch = True
        Me.cboVat.FormattingEnabled = True
        Me.cboVat.Location = New System.Drawing.Point(94, 55)
        Me.cboVat.Name = "cboVat"
        Me.cboVat.Size = New System.Drawing.Size(199, 21)
        Me.cboVat.SupressKeys = False
        Me.cboVat.TabIndex = 16
        '
        'lblVatValue
        '
        Me.lblVatValue.AutoSize = True
        Me.lblVatValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVatValue.Location = New System.Drawing.Point(3, 10)
        Me.lblVatValue.Name = "lblVatValue"
        Me.lblVatValue.Size = New System.Drawing.Size(26, 13)
        Me.lblVatValue.TabIndex = 19
        Me.lblVatValue.Text = "Vat"
        '
        'lblLineValue_Value
        '
        Me.lblLineValue_Value.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLineValue_Value.Location = New System.Drawing.Point(100, 46)
        Me.lblLineValue_Value.Name = "lblLineValue_Value"
        Me.lblLineValue_Value.Size = New System.Drawing.Size(73, 13)
        Me.lblLineValue_Value.TabIndex = 18
        Me.lblLineValue_Value.Text = "Line Value"
        Me.lblLineValue_Value.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblLineValue
        '
        Me.lblLineValue.AutoSize = True
        Me.lblLineValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLineValue.Location = New System.Drawing.Point(9, 46)
        Me.lblLineValue.Name = "lblLineValue"
        Me.lblLineValue.Size = New System.Drawing.Size(67, 13)
        Me.lblLineValue.TabIndex = 17
        Me.lblLineValue.Text = "Line Value"
        '
        'numPricePerTray
        '
        Me.numPricePerTray.DecimalPlaces = 2
        Me.numPricePerTray.Location = New System.Drawing.Point(100, 16)
        Me.numPricePerTray.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.numPricePerTray.Name = "numPricePerTray"
        Me.numPricePerTray.Size = New System.Drawing.Size(73, 20)
        Me.numPricePerTray.TabIndex = 0
        Me.numPricePerTray.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(9, 18)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(47, 13)
        Me.Label8.TabIndex = 3
        Me.Label8.Text = "Per Tray"
        '
        'grpCountry
        '
        Me.grpCountry.Controls.Add(Me.Label11)
        Me.grpCountry.Controls.Add(Me.cboRegion)
        Me.grpCountry.Controls.Add(Me.Label10)
        Me.grpCountry.Controls.Add(Me.cboCountry)
        Me.grpCountry.Location = New System.Drawing.Point(12, 242)
        Me.grpCountry.Name = "grpCountry"
        Me.grpCountry.Size = New System.Drawing.Size(505, 67)
        Me.grpCountry.TabIndex = 3
        Me.grpCountry.TabStop = False
        Me.grpCountry.Text = "Country and Region"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(45, 40)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(41, 13)
        Me.Label11.TabIndex = 16
        Me.Label11.Text = "Region"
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
        Me.cboRegion.Location = New System.Drawing.Point(100, 40)
        Me.cboRegion.Name = "cboRegion"
        Me.cboRegion.Size = New System.Drawing.Size(372, 21)
        Me.cboRegion.SupressKeys = False
        Me.cboRegion.TabIndex = 16
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(45, 17)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(43, 13)
        Me.Label10.TabIndex = 1
        Me.Label10.Text = "Country"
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
        Me.cboCountry.Location = New System.Drawing.Point(100, 14)
        Me.cboCountry.Name = "cboCountry"
        Me.cboCountry.Size = New System.Drawing.Size(372, 21)
        Me.cboCountry.SupressKeys = False
        Me.cboCountry.TabIndex = 0
        '
        'gpHarvest
        '
        Me.gpHarvest.Controls.Add(Me.lblLatestDate)
        Me.gpHarvest.Controls.Add(Me.lblEarliestDate)
        Me.gpHarvest.Controls.Add(Me.Label13)
        Me.gpHarvest.Controls.Add(Me.Label12)
        Me.gpHarvest.Location = New System.Drawing.Point(12, 429)
        Me.gpHarvest.Name = "gpHarvest"
        Me.gpHarvest.Size = New System.Drawing.Size(176, 63)
        Me.gpHarvest.TabIndex = 5
        Me.gpHarvest.TabStop = False
        Me.gpHarvest.Text = "Plot Best Harvest Dates"
        '
        'lblLatestDate
        '
        Me.lblLatestDate.AutoSize = True
        Me.lblLatestDate.Location = New System.Drawing.Point(77, 47)
        Me.lblLatestDate.Name = "lblLatestDate"
        Me.lblLatestDate.Size = New System.Drawing.Size(70, 13)
        Me.lblLatestDate.TabIndex = 1
        Me.lblLatestDate.Text = "{Latest Date}"
        '
        'lblEarliestDate
        '
        Me.lblEarliestDate.AutoSize = True
        Me.lblEarliestDate.Location = New System.Drawing.Point(82, 22)
        Me.lblEarliestDate.Name = "lblEarliestDate"
        Me.lblEarliestDate.Size = New System.Drawing.Size(75, 13)
        Me.lblEarliestDate.TabIndex = 0
        Me.lblEarliestDate.Text = "{Earliest Date}"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(9, 47)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(62, 13)
        Me.Label13.TabIndex = 2
        Me.Label13.Text = "Latest Date"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(9, 22)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(67, 13)
        Me.Label12.TabIndex = 0
        Me.Label12.Text = "Earliest Date"
        '
        'lblConsignmentLine
        '
        Me.lblConsignmentLine.AutoSize = True
        Me.lblConsignmentLine.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblConsignmentLine.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblConsignmentLine.ForeColor = System.Drawing.Color.White
        Me.lblConsignmentLine.Location = New System.Drawing.Point(8, 8)
        Me.lblConsignmentLine.Name = "lblConsignmentLine"
        Me.lblConsignmentLine.Size = New System.Drawing.Size(166, 23)
        Me.lblConsignmentLine.TabIndex = 14
        Me.lblConsignmentLine.Text = "CONSIGNMENTS"
        '
        'grpDespatchStatus
        '
        Me.grpDespatchStatus.Controls.Add(Me.chkDespatchable)
        Me.grpDespatchStatus.Location = New System.Drawing.Point(538, 368)
        Me.grpDespatchStatus.Name = "grpDespatchStatus"
        Me.grpDespatchStatus.Size = New System.Drawing.Size(363, 49)
        Me.grpDespatchStatus.TabIndex = 15
        Me.grpDespatchStatus.TabStop = False
        Me.grpDespatchStatus.Text = "Despatchable Status"
        '
        'chkDespatchable
        '
        Me.chkDespatchable.AutoSize = True
        Me.chkDespatchable.Checked = My.MySettings.Default.IsForDespatch
        Me.chkDespatchable.DataBindings.Add(New System.Windows.Forms.Binding("Checked", My.MySettings.Default, "IsForDespatch", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.chkDespatchable.Location = New System.Drawing.Point(44, 21)
        Me.chkDespatchable.Name = "chkDespatchable"
        Me.chkDespatchable.Size = New System.Drawing.Size(227, 17)
        Me.chkDespatchable.TabIndex = 0
        Me.chkDespatchable.Text = "Is this consignment destined for despatch?"
        Me.chkDespatchable.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.DimGray
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(Me.cmdSave)
        Me.Panel1.Controls.Add(Me.cmdCancel)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(914, 126)
        Me.Panel1.TabIndex = 35
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Panel2.Controls.Add(Me.lblConsignmentLine)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(914, 38)
        Me.Panel2.TabIndex = 0
        '
        'txtComments
        '
        Me.txtComments.Location = New System.Drawing.Point(194, 445)
        Me.txtComments.MaxLength = 100
        Me.txtComments.Multiline = True
        Me.txtComments.Name = "txtComments"
        Me.txtComments.Size = New System.Drawing.Size(328, 47)
        Me.txtComments.TabIndex = 37
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(191, 429)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(143, 13)
        Me.Label7.TabIndex = 36
        Me.Label7.Text = "Consignment Line Comments"
        '
        'grpContainers
        '
        Me.grpContainers.Controls.Add(Me.Label5)
        Me.grpContainers.Controls.Add(Me.cboTrayType)
        Me.grpContainers.Controls.Add(Me.cboPalletType)
        Me.grpContainers.Controls.Add(Me.Label6)
        Me.grpContainers.Location = New System.Drawing.Point(538, 423)
        Me.grpContainers.Name = "grpContainers"
        Me.grpContainers.Size = New System.Drawing.Size(363, 84)
        Me.grpContainers.TabIndex = 16
        Me.grpContainers.TabStop = False
        Me.grpContainers.Text = "Containers"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(9, 56)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(55, 13)
        Me.Label5.TabIndex = 19
        Me.Label5.Text = "Tray Type"
        '
        'cboTrayType
        '
        Me.cboTrayType.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboTrayType.DisplayColumns = Nothing
        Me.cboTrayType.DisplaySeperator = ""
        Me.cboTrayType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTrayType.ExactMatch = True
        Me.cboTrayType.FormattingEnabled = True
        Me.cboTrayType.Location = New System.Drawing.Point(101, 53)
        Me.cboTrayType.Name = "cboTrayType"
        Me.cboTrayType.Size = New System.Drawing.Size(242, 21)
        Me.cboTrayType.SupressKeys = False
        Me.cboTrayType.TabIndex = 18
        '
        'cboPalletType
        '
        Me.cboPalletType.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboPalletType.DisplayColumns = Nothing
        Me.cboPalletType.DisplaySeperator = ""
        Me.cboPalletType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPalletType.ExactMatch = False
        Me.cboPalletType.FormattingEnabled = True
        Me.cboPalletType.Location = New System.Drawing.Point(100, 26)
        Me.cboPalletType.Name = "cboPalletType"
        Me.cboPalletType.Size = New System.Drawing.Size(242, 21)
        Me.cboPalletType.SupressKeys = False
        Me.cboPalletType.TabIndex = 16
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(9, 29)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(60, 13)
        Me.Label6.TabIndex = 17
        Me.Label6.Text = "Pallet Type"
        '
        'dtpDepotDay
        '
        Me.dtpDepotDay.Location = New System.Drawing.Point(225, 49)
        Me.dtpDepotDay.Name = "dtpDepotDay"
        Me.dtpDepotDay.Size = New System.Drawing.Size(112, 20)
        Me.dtpDepotDay.TabIndex = 6
        '
        'chkUseDepotDay
        '
        Me.chkUseDepotDay.AutoSize = True
        Me.chkUseDepotDay.Location = New System.Drawing.Point(103, 51)
        Me.chkUseDepotDay.Name = "chkUseDepotDay"
        Me.chkUseDepotDay.Size = New System.Drawing.Size(105, 17)
        Me.chkUseDepotDay.TabIndex = 38
        Me.chkUseDepotDay.Text = "Use Depot Day?"
        Me.chkUseDepotDay.UseVisualStyleBackColor = True
        '
        'grpCustomer
        '
        Me.grpCustomer.Controls.Add(Me.pnlMinMaxDates)
        Me.grpCustomer.Controls.Add(Me.Label14)
        Me.grpCustomer.Controls.Add(Me.cboPreferredCustomer)
        Me.grpCustomer.Controls.Add(Me.lblDisplayType)
        Me.grpCustomer.Controls.Add(Me.dtpDepotDay)
        Me.grpCustomer.Controls.Add(Me.chkUseDepotDay)
        Me.grpCustomer.Location = New System.Drawing.Point(12, 513)
        Me.grpCustomer.Name = "grpCustomer"
        Me.grpCustomer.Size = New System.Drawing.Size(889, 109)
        Me.grpCustomer.TabIndex = 39
        Me.grpCustomer.TabStop = False
        Me.grpCustomer.Text = "Customer Details"
        '
        'pnlMinMaxDates
        '
        Me.pnlMinMaxDates.Controls.Add(Me.lblPalletMaximumDate)
        Me.pnlMinMaxDates.Controls.Add(Me.lblPalletMinimumDate)
        Me.pnlMinMaxDates.Controls.Add(Me.Label16)
        Me.pnlMinMaxDates.Controls.Add(Me.Label17)
        Me.pnlMinMaxDates.Location = New System.Drawing.Point(394, 19)
        Me.pnlMinMaxDates.Name = "pnlMinMaxDates"
        Me.pnlMinMaxDates.Size = New System.Drawing.Size(343, 82)
        Me.pnlMinMaxDates.TabIndex = 44
        '
        'lblPalletMaximumDate
        '
        Me.lblPalletMaximumDate.AutoSize = True
        Me.lblPalletMaximumDate.Location = New System.Drawing.Point(203, 46)
        Me.lblPalletMaximumDate.Name = "lblPalletMaximumDate"
        Me.lblPalletMaximumDate.Size = New System.Drawing.Size(112, 13)
        Me.lblPalletMaximumDate.TabIndex = 44
        Me.lblPalletMaximumDate.Text = "<PalletMaximumDate>"
        '
        'lblPalletMinimumDate
        '
        Me.lblPalletMinimumDate.AutoSize = True
        Me.lblPalletMinimumDate.Location = New System.Drawing.Point(203, 20)
        Me.lblPalletMinimumDate.Name = "lblPalletMinimumDate"
        Me.lblPalletMinimumDate.Size = New System.Drawing.Size(109, 13)
        Me.lblPalletMinimumDate.TabIndex = 43
        Me.lblPalletMinimumDate.Text = "<PalletMinimumDate>"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(61, 20)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(103, 13)
        Me.Label16.TabIndex = 40
        Me.Label16.Text = "Pallet Minimum Date"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(61, 46)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(106, 13)
        Me.Label17.TabIndex = 42
        Me.Label17.Text = "Pallet Maximum Date"
        '
        'lblDisplayType
        '
        Me.lblDisplayType.AutoSize = True
        Me.lblDisplayType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDisplayType.Location = New System.Drawing.Point(129, 89)
        Me.lblDisplayType.Name = "lblDisplayType"
        Me.lblDisplayType.Size = New System.Drawing.Size(170, 13)
        Me.lblDisplayType.TabIndex = 39
        Me.lblDisplayType.Text = "<Disply Until or Best Before>"
        '
        'frmConsignment_Entry_Details
        '
        Me.AcceptButton = Me.cmdSave
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(914, 642)
        Me.Controls.Add(Me.grpCustomer)
        Me.Controls.Add(Me.grpContainers)
        Me.Controls.Add(Me.txtComments)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.grpDespatchStatus)
        Me.Controls.Add(Me.gpHarvest)
        Me.Controls.Add(Me.grpCountry)
        Me.Controls.Add(Me.grpPricing)
        Me.Controls.Add(Me.grpQuantities)
        Me.Controls.Add(Me.grpProduct)
        Me.Controls.Add(Me.gpField)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(930, 681)
        Me.Name = "frmConsignment_Entry_Details"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Consignment Details || Stock | Consignments | Consignments Entry Details"
        Me.gpField.ResumeLayout(False)
        Me.gpField.PerformLayout()
        Me.pnlField.ResumeLayout(False)
        Me.pnlField.PerformLayout()
        CType(Me.imgField_Left, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgField_Right, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgPlotReference_Right, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgPlot_Right, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgPlotRef_Left, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgPlot_Left, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpProduct.ResumeLayout(False)
        Me.grpProduct.PerformLayout()
        CType(Me.imgProduct_Right, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgProductGroup_Right, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgProduct_Left, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgProductGroup_Left, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpQuantities.ResumeLayout(False)
        Me.grpQuantities.PerformLayout()
        CType(Me.numPallets, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numTraysPerPallet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numTrays, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpPricing.ResumeLayout(False)
        Me.grpPricing.PerformLayout()
        Me.pnlVat.ResumeLayout(False)
        Me.pnlVat.PerformLayout()
        CType(Me.numPricePerTray, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpCountry.ResumeLayout(False)
        Me.grpCountry.PerformLayout()
        Me.gpHarvest.ResumeLayout(False)
        Me.gpHarvest.PerformLayout()
        Me.grpDespatchStatus.ResumeLayout(False)
        Me.grpDespatchStatus.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.grpContainers.ResumeLayout(False)
        Me.grpContainers.PerformLayout()
        Me.grpCustomer.ResumeLayout(False)
        Me.grpCustomer.PerformLayout()
        Me.pnlMinMaxDates.ResumeLayout(False)
        Me.pnlMinMaxDates.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents gpField As System.Windows.Forms.GroupBox
    Friend WithEvents cboPlot As EvtaVio.WELTERACombo
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboField As EvtaVio.WELTERACombo
    Friend WithEvents grpProduct As System.Windows.Forms.GroupBox
    Friend WithEvents cboProduct As EvtaVio.WELTERACombo
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cboProductGroup As EvtaVio.WELTERACombo
    Friend WithEvents grpQuantities As System.Windows.Forms.GroupBox
    Friend WithEvents numPallets As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblTotalPallets As System.Windows.Forms.Label
    Friend WithEvents numTraysPerPallet As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblTraysPerPallet As System.Windows.Forms.Label
    Friend WithEvents lblTrays As System.Windows.Forms.Label
    Friend WithEvents numTrays As System.Windows.Forms.NumericUpDown
    Friend WithEvents grpPricing As System.Windows.Forms.GroupBox
    Friend WithEvents numPricePerTray As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cboPlotReference As EvtaVio.WELTERACombo
    Friend WithEvents grpCountry As System.Windows.Forms.GroupBox
    Friend WithEvents gpHarvest As System.Windows.Forms.GroupBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents lblLatestDate As System.Windows.Forms.Label
    Friend WithEvents lblEarliestDate As System.Windows.Forms.Label
    Friend WithEvents imgPlotRef_Left As System.Windows.Forms.PictureBox
    Friend WithEvents imgPlot_Left As System.Windows.Forms.PictureBox
    Friend WithEvents imgField_Left As System.Windows.Forms.PictureBox
    Friend WithEvents imgProduct_Left As System.Windows.Forms.PictureBox
    Friend WithEvents imgProductGroup_Left As System.Windows.Forms.PictureBox
    Friend WithEvents imgPlotReference_Right As System.Windows.Forms.PictureBox
    Friend WithEvents imgPlot_Right As System.Windows.Forms.PictureBox
    Friend WithEvents imgField_Right As System.Windows.Forms.PictureBox
    Friend WithEvents imgProduct_Right As System.Windows.Forms.PictureBox
    Friend WithEvents imgProductGroup_Right As System.Windows.Forms.PictureBox
    Friend WithEvents lblConsignmentLine As System.Windows.Forms.Label
    Friend WithEvents cboVat As EvtaVio.WELTERACombo
    Friend WithEvents lblVat As System.Windows.Forms.Label
    Friend WithEvents lblTotalValue_Value As System.Windows.Forms.Label
    Friend WithEvents lblTotalValue As System.Windows.Forms.Label
    Friend WithEvents lblVatValue_Value As System.Windows.Forms.Label
    Friend WithEvents lblVatValue As System.Windows.Forms.Label
    Friend WithEvents lblLineValue_Value As System.Windows.Forms.Label
    Friend WithEvents lblLineValue As System.Windows.Forms.Label
    Friend WithEvents pnlVat As System.Windows.Forms.Panel
    Friend WithEvents grpDespatchStatus As System.Windows.Forms.GroupBox
    Friend WithEvents chkDespatchable As System.Windows.Forms.CheckBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents cboRegion As EvtaVio.WELTERACombo
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cboCountry As EvtaVio.WELTERACombo
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents cboPreferredCustomer As EvtaVio.WELTERACombo
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents cboVariety As EvtaVio.WELTERACombo
    Friend WithEvents pnlField As System.Windows.Forms.Panel
    Friend WithEvents grpContainers As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cboTrayType As EvtaVio.WELTERACombo
    Friend WithEvents cboPalletType As EvtaVio.WELTERACombo
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtComments As System.Windows.Forms.TextBox
    Friend WithEvents dtpDepotDay As System.Windows.Forms.DateTimePicker
    Friend WithEvents chkUseDepotDay As System.Windows.Forms.CheckBox
    Friend WithEvents grpCustomer As System.Windows.Forms.GroupBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents lblDisplayType As System.Windows.Forms.Label
    Friend WithEvents pnlMinMaxDates As System.Windows.Forms.Panel
    Friend WithEvents lblPalletMaximumDate As System.Windows.Forms.Label
    Friend WithEvents lblPalletMinimumDate As System.Windows.Forms.Label
End Class
