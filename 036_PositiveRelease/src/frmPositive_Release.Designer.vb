<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPositive_Release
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPositive_Release))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.chkAutoPrint = New System.Windows.Forms.CheckBox()
        Me.cmdPrint = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblRequiredDate = New System.Windows.Forms.Label()
        Me.lblDepot = New System.Windows.Forms.Label()
        Me.lblCustomer = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblPostiveRelease = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.dgKeyChecks = New System.Windows.Forms.DataGridView()
        Me.dgPallets = New System.Windows.Forms.DataGridView()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblProduct = New System.Windows.Forms.Label()
        Me.lblProductName = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblDespatchQuantity = New System.Windows.Forms.Label()
        Me.lblQuantityRequired_Label = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.numTemperature = New System.Windows.Forms.NumericUpDown()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtCorrectiveActionTaken = New System.Windows.Forms.TextBox()
        Me.chkTechnicalDepartmentInformed = New System.Windows.Forms.CheckBox()
        Me.chkSiteManagementInformed = New System.Windows.Forms.CheckBox()
        Me.chkApprovedForRelease = New System.Windows.Forms.CheckBox()
        Me.lblPricePoint_Label = New System.Windows.Forms.Label()
        Me.txtPricePoint = New System.Windows.Forms.TextBox()
        Me.lblVariety_Label = New System.Windows.Forms.Label()
        Me.cboVariety = New EvtaVio.WELTERACombo()
        Me.lblDisplayUntil = New System.Windows.Forms.Label()
        Me.dtpDisplayUntil = New System.Windows.Forms.DateTimePicker()
        Me.lblBestBefore = New System.Windows.Forms.Label()
        Me.dtpBestBefore = New System.Windows.Forms.DateTimePicker()
        Me.txtVariety = New System.Windows.Forms.TextBox()
        Me.pnlTopRightInfo = New System.Windows.Forms.Panel()
        Me.imgSignature = New System.Windows.Forms.PictureBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.dgKeyChecks, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgPallets, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numTemperature, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlTopRightInfo.SuspendLayout()
        CType(Me.imgSignature, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.DimGray
        Me.Panel1.Controls.Add(Me.cmdCancel)
        Me.Panel1.Controls.Add(Me.chkAutoPrint)
        Me.Panel1.Controls.Add(Me.cmdPrint)
        Me.Panel1.Controls.Add(Me.cmdSave)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.lblRequiredDate)
        Me.Panel1.Controls.Add(Me.lblDepot)
        Me.Panel1.Controls.Add(Me.lblCustomer)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(781, 126)
        Me.Panel1.TabIndex = 0
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.BackColor = System.Drawing.Color.LightSalmon
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.Image = My.Resources.Resources.delete_cross
        Me.cmdCancel.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdCancel.Location = New System.Drawing.Point(487, 44)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(90, 50)
        Me.cmdCancel.TabIndex = 113
        Me.cmdCancel.Text = "CANCEL"
        Me.cmdCancel.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'chkAutoPrint
        '
        Me.chkAutoPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkAutoPrint.AutoSize = True
        Me.chkAutoPrint.BackColor = System.Drawing.Color.DimGray
        Me.chkAutoPrint.Checked = True
        Me.chkAutoPrint.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAutoPrint.ForeColor = System.Drawing.Color.White
        Me.chkAutoPrint.Location = New System.Drawing.Point(583, 100)
        Me.chkAutoPrint.Name = "chkAutoPrint"
        Me.chkAutoPrint.Size = New System.Drawing.Size(92, 17)
        Me.chkAutoPrint.TabIndex = 112
        Me.chkAutoPrint.Text = "Print to Printer"
        Me.chkAutoPrint.UseVisualStyleBackColor = False
        '
        'cmdPrint
        '
        Me.cmdPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPrint.BackColor = System.Drawing.Color.BurlyWood
        Me.cmdPrint.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdPrint.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPrint.Image = My.Resources.Resources.print
        Me.cmdPrint.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdPrint.Location = New System.Drawing.Point(583, 44)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.Size = New System.Drawing.Size(90, 50)
        Me.cmdPrint.TabIndex = 111
        Me.cmdPrint.Text = "PRINT"
        Me.cmdPrint.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdPrint.UseVisualStyleBackColor = False
        '
        'cmdSave
        '
        Me.cmdSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSave.BackColor = System.Drawing.Color.PaleGreen
        Me.cmdSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSave.Image = My.Resources.Resources.Add
        Me.cmdSave.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdSave.Location = New System.Drawing.Point(679, 44)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(90, 50)
        Me.cmdSave.TabIndex = 45
        Me.cmdSave.Text = "SAVE"
        Me.cmdSave.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdSave.UseVisualStyleBackColor = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(12, 92)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(131, 20)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Required Date:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(12, 66)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(63, 20)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Depot:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(12, 41)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(91, 20)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Customer:"
        '
        'lblRequiredDate
        '
        Me.lblRequiredDate.AutoSize = True
        Me.lblRequiredDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRequiredDate.ForeColor = System.Drawing.Color.White
        Me.lblRequiredDate.Location = New System.Drawing.Point(166, 92)
        Me.lblRequiredDate.Name = "lblRequiredDate"
        Me.lblRequiredDate.Size = New System.Drawing.Size(126, 20)
        Me.lblRequiredDate.TabIndex = 2
        Me.lblRequiredDate.Text = "Required Date"
        '
        'lblDepot
        '
        Me.lblDepot.AutoSize = True
        Me.lblDepot.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDepot.ForeColor = System.Drawing.Color.White
        Me.lblDepot.Location = New System.Drawing.Point(166, 66)
        Me.lblDepot.Name = "lblDepot"
        Me.lblDepot.Size = New System.Drawing.Size(58, 20)
        Me.lblDepot.TabIndex = 1
        Me.lblDepot.Text = "Depot"
        '
        'lblCustomer
        '
        Me.lblCustomer.AutoSize = True
        Me.lblCustomer.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCustomer.ForeColor = System.Drawing.Color.White
        Me.lblCustomer.Location = New System.Drawing.Point(166, 41)
        Me.lblCustomer.Name = "lblCustomer"
        Me.lblCustomer.Size = New System.Drawing.Size(86, 20)
        Me.lblCustomer.TabIndex = 0
        Me.lblCustomer.Text = "Customer"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Panel2.Controls.Add(Me.lblPostiveRelease)
        Me.Panel2.Controls.Add(Me.Label9)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(781, 38)
        Me.Panel2.TabIndex = 1
        '
        'lblPostiveRelease
        '
        Me.lblPostiveRelease.AutoSize = True
        Me.lblPostiveRelease.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPostiveRelease.ForeColor = System.Drawing.Color.White
        Me.lblPostiveRelease.Location = New System.Drawing.Point(165, 9)
        Me.lblPostiveRelease.Name = "lblPostiveRelease"
        Me.lblPostiveRelease.Size = New System.Drawing.Size(21, 20)
        Me.lblPostiveRelease.TabIndex = 5
        Me.lblPostiveRelease.Text = "{}"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.White
        Me.Label9.Location = New System.Drawing.Point(12, 9)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(147, 20)
        Me.Label9.TabIndex = 4
        Me.Label9.Text = "Positive Release:"
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitContainer1.Location = New System.Drawing.Point(12, 217)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.dgKeyChecks)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.dgPallets)
        Me.SplitContainer1.Size = New System.Drawing.Size(757, 360)
        Me.SplitContainer1.SplitterDistance = 171
        Me.SplitContainer1.SplitterWidth = 10
        Me.SplitContainer1.TabIndex = 2
        '
        'dgKeyChecks
        '
        Me.dgKeyChecks.AllowUserToAddRows = False
        Me.dgKeyChecks.AllowUserToDeleteRows = False
        Me.dgKeyChecks.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgKeyChecks.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.dgKeyChecks.BackgroundColor = System.Drawing.Color.White
        Me.dgKeyChecks.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgKeyChecks.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgKeyChecks.Location = New System.Drawing.Point(0, 0)
        Me.dgKeyChecks.MultiSelect = False
        Me.dgKeyChecks.Name = "dgKeyChecks"
        Me.dgKeyChecks.RowHeadersVisible = False
        Me.dgKeyChecks.Size = New System.Drawing.Size(757, 171)
        Me.dgKeyChecks.TabIndex = 0
        '
        'dgPallets
        '
        Me.dgPallets.AllowUserToAddRows = False
        Me.dgPallets.AllowUserToDeleteRows = False
        Me.dgPallets.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgPallets.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.dgPallets.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.dgPallets.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgPallets.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgPallets.Location = New System.Drawing.Point(0, 0)
        Me.dgPallets.MultiSelect = False
        Me.dgPallets.Name = "dgPallets"
        Me.dgPallets.RowHeadersVisible = False
        Me.dgPallets.Size = New System.Drawing.Size(757, 179)
        Me.dgPallets.TabIndex = 0
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(13, 139)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(72, 13)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Product Code"
        '
        'lblProduct
        '
        Me.lblProduct.AutoSize = True
        Me.lblProduct.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProduct.Location = New System.Drawing.Point(104, 139)
        Me.lblProduct.Name = "lblProduct"
        Me.lblProduct.Size = New System.Drawing.Size(36, 13)
        Me.lblProduct.TabIndex = 4
        Me.lblProduct.Text = "Code"
        '
        'lblProductName
        '
        Me.lblProductName.AutoSize = True
        Me.lblProductName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProductName.Location = New System.Drawing.Point(104, 171)
        Me.lblProductName.Name = "lblProductName"
        Me.lblProductName.Size = New System.Drawing.Size(51, 13)
        Me.lblProductName.TabIndex = 6
        Me.lblProductName.Text = "Product"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(13, 171)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(44, 13)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "Product"
        '
        'lblDespatchQuantity
        '
        Me.lblDespatchQuantity.AutoSize = True
        Me.lblDespatchQuantity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDespatchQuantity.Location = New System.Drawing.Point(101, 4)
        Me.lblDespatchQuantity.Name = "lblDespatchQuantity"
        Me.lblDespatchQuantity.Size = New System.Drawing.Size(105, 13)
        Me.lblDespatchQuantity.TabIndex = 6
        Me.lblDespatchQuantity.Text = "QuantityRequired"
        '
        'lblQuantityRequired_Label
        '
        Me.lblQuantityRequired_Label.AutoSize = True
        Me.lblQuantityRequired_Label.Location = New System.Drawing.Point(3, 4)
        Me.lblQuantityRequired_Label.Name = "lblQuantityRequired_Label"
        Me.lblQuantityRequired_Label.Size = New System.Drawing.Size(92, 13)
        Me.lblQuantityRequired_Label.TabIndex = 5
        Me.lblQuantityRequired_Label.Text = "Quantity Required"
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(9, 585)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(107, 13)
        Me.Label5.TabIndex = 7
        Me.Label5.Text = "Product Temperature"
        '
        'numTemperature
        '
        Me.numTemperature.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.numTemperature.DecimalPlaces = 2
        Me.numTemperature.Location = New System.Drawing.Point(122, 583)
        Me.numTemperature.Maximum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.numTemperature.Minimum = New Decimal(New Integer() {30, 0, 0, -2147483648})
        Me.numTemperature.Name = "numTemperature"
        Me.numTemperature.Size = New System.Drawing.Size(65, 20)
        Me.numTemperature.TabIndex = 8
        Me.numTemperature.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label8
        '
        Me.Label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(278, 585)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(88, 13)
        Me.Label8.TabIndex = 9
        Me.Label8.Text = "Corrective Action"
        '
        'txtCorrectiveActionTaken
        '
        Me.txtCorrectiveActionTaken.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCorrectiveActionTaken.Location = New System.Drawing.Point(372, 582)
        Me.txtCorrectiveActionTaken.Multiline = True
        Me.txtCorrectiveActionTaken.Name = "txtCorrectiveActionTaken"
        Me.txtCorrectiveActionTaken.Size = New System.Drawing.Size(397, 64)
        Me.txtCorrectiveActionTaken.TabIndex = 10
        '
        'chkTechnicalDepartmentInformed
        '
        Me.chkTechnicalDepartmentInformed.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkTechnicalDepartmentInformed.AutoSize = True
        Me.chkTechnicalDepartmentInformed.Location = New System.Drawing.Point(12, 629)
        Me.chkTechnicalDepartmentInformed.Name = "chkTechnicalDepartmentInformed"
        Me.chkTechnicalDepartmentInformed.Size = New System.Drawing.Size(163, 17)
        Me.chkTechnicalDepartmentInformed.TabIndex = 11
        Me.chkTechnicalDepartmentInformed.Text = "Inform Technical Department"
        Me.chkTechnicalDepartmentInformed.UseVisualStyleBackColor = True
        '
        'chkSiteManagementInformed
        '
        Me.chkSiteManagementInformed.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkSiteManagementInformed.AutoSize = True
        Me.chkSiteManagementInformed.Location = New System.Drawing.Point(12, 652)
        Me.chkSiteManagementInformed.Name = "chkSiteManagementInformed"
        Me.chkSiteManagementInformed.Size = New System.Drawing.Size(144, 17)
        Me.chkSiteManagementInformed.TabIndex = 12
        Me.chkSiteManagementInformed.Text = "Inform Site Management "
        Me.chkSiteManagementInformed.UseVisualStyleBackColor = True
        '
        'chkApprovedForRelease
        '
        Me.chkApprovedForRelease.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkApprovedForRelease.AutoSize = True
        Me.chkApprovedForRelease.Location = New System.Drawing.Point(12, 675)
        Me.chkApprovedForRelease.Name = "chkApprovedForRelease"
        Me.chkApprovedForRelease.Size = New System.Drawing.Size(248, 17)
        Me.chkApprovedForRelease.TabIndex = 13
        Me.chkApprovedForRelease.Text = "Product Satisfactory and Approved for Release"
        Me.chkApprovedForRelease.UseVisualStyleBackColor = True
        '
        'lblPricePoint_Label
        '
        Me.lblPricePoint_Label.AutoSize = True
        Me.lblPricePoint_Label.Location = New System.Drawing.Point(228, 4)
        Me.lblPricePoint_Label.Name = "lblPricePoint_Label"
        Me.lblPricePoint_Label.Size = New System.Drawing.Size(58, 13)
        Me.lblPricePoint_Label.TabIndex = 14
        Me.lblPricePoint_Label.Text = "Price Point"
        '
        'txtPricePoint
        '
        Me.txtPricePoint.Location = New System.Drawing.Point(291, 1)
        Me.txtPricePoint.Name = "txtPricePoint"
        Me.txtPricePoint.Size = New System.Drawing.Size(100, 20)
        Me.txtPricePoint.TabIndex = 15
        '
        'lblVariety_Label
        '
        Me.lblVariety_Label.AutoSize = True
        Me.lblVariety_Label.Location = New System.Drawing.Point(3, 36)
        Me.lblVariety_Label.Name = "lblVariety_Label"
        Me.lblVariety_Label.Size = New System.Drawing.Size(39, 13)
        Me.lblVariety_Label.TabIndex = 16
        Me.lblVariety_Label.Text = "Variety"
        '
        'cboVariety
        '
        Me.cboVariety.DisplayColumns = Nothing
        Me.cboVariety.DisplaySeperator = ""
        Me.cboVariety.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboVariety.ExactMatch = True
        Me.cboVariety.FormattingEnabled = True
        Me.cboVariety.Location = New System.Drawing.Point(58, 55)
        Me.cboVariety.Name = "cboVariety"
        Me.cboVariety.Size = New System.Drawing.Size(333, 21)
        Me.cboVariety.SupressKeys = False
        Me.cboVariety.TabIndex = 17
        '
        'lblDisplayUntil
        '
        Me.lblDisplayUntil.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblDisplayUntil.AutoSize = True
        Me.lblDisplayUntil.Location = New System.Drawing.Point(278, 652)
        Me.lblDisplayUntil.Name = "lblDisplayUntil"
        Me.lblDisplayUntil.Size = New System.Drawing.Size(65, 13)
        Me.lblDisplayUntil.TabIndex = 18
        Me.lblDisplayUntil.Text = "Display Until"
        '
        'dtpDisplayUntil
        '
        Me.dtpDisplayUntil.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.dtpDisplayUntil.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDisplayUntil.Location = New System.Drawing.Point(372, 649)
        Me.dtpDisplayUntil.Name = "dtpDisplayUntil"
        Me.dtpDisplayUntil.Size = New System.Drawing.Size(121, 20)
        Me.dtpDisplayUntil.TabIndex = 19
        '
        'lblBestBefore
        '
        Me.lblBestBefore.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblBestBefore.AutoSize = True
        Me.lblBestBefore.Location = New System.Drawing.Point(278, 676)
        Me.lblBestBefore.Name = "lblBestBefore"
        Me.lblBestBefore.Size = New System.Drawing.Size(62, 13)
        Me.lblBestBefore.TabIndex = 20
        Me.lblBestBefore.Text = "Best Before"
        '
        'dtpBestBefore
        '
        Me.dtpBestBefore.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.dtpBestBefore.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpBestBefore.Location = New System.Drawing.Point(372, 672)
        Me.dtpBestBefore.Name = "dtpBestBefore"
        Me.dtpBestBefore.Size = New System.Drawing.Size(121, 20)
        Me.dtpBestBefore.TabIndex = 21
        '
        'txtVariety
        '
        Me.txtVariety.Location = New System.Drawing.Point(58, 33)
        Me.txtVariety.MaxLength = 100
        Me.txtVariety.Name = "txtVariety"
        Me.txtVariety.Size = New System.Drawing.Size(333, 20)
        Me.txtVariety.TabIndex = 22
        '
        'pnlTopRightInfo
        '
        Me.pnlTopRightInfo.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlTopRightInfo.Controls.Add(Me.lblQuantityRequired_Label)
        Me.pnlTopRightInfo.Controls.Add(Me.txtVariety)
        Me.pnlTopRightInfo.Controls.Add(Me.lblDespatchQuantity)
        Me.pnlTopRightInfo.Controls.Add(Me.lblPricePoint_Label)
        Me.pnlTopRightInfo.Controls.Add(Me.txtPricePoint)
        Me.pnlTopRightInfo.Controls.Add(Me.lblVariety_Label)
        Me.pnlTopRightInfo.Controls.Add(Me.cboVariety)
        Me.pnlTopRightInfo.Location = New System.Drawing.Point(375, 132)
        Me.pnlTopRightInfo.Name = "pnlTopRightInfo"
        Me.pnlTopRightInfo.Size = New System.Drawing.Size(397, 79)
        Me.pnlTopRightInfo.TabIndex = 23
        '
        'imgSignature
        '
        Me.imgSignature.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.imgSignature.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.imgSignature.Location = New System.Drawing.Point(568, 652)
        Me.imgSignature.Name = "imgSignature"
        Me.imgSignature.Size = New System.Drawing.Size(204, 51)
        Me.imgSignature.TabIndex = 24
        Me.imgSignature.TabStop = False
        Me.imgSignature.Tag = ""
        '
        'Label7
        '
        Me.Label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(510, 656)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(52, 13)
        Me.Label7.TabIndex = 25
        Me.Label7.Text = "Signature"
        '
        'frmPositive_Release
        '
        Me.AcceptButton = Me.cmdSave
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(781, 710)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.imgSignature)
        Me.Controls.Add(Me.pnlTopRightInfo)
        Me.Controls.Add(Me.dtpBestBefore)
        Me.Controls.Add(Me.lblBestBefore)
        Me.Controls.Add(Me.dtpDisplayUntil)
        Me.Controls.Add(Me.lblDisplayUntil)
        Me.Controls.Add(Me.chkApprovedForRelease)
        Me.Controls.Add(Me.chkSiteManagementInformed)
        Me.Controls.Add(Me.chkTechnicalDepartmentInformed)
        Me.Controls.Add(Me.txtCorrectiveActionTaken)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.numTemperature)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.lblProductName)
        Me.Controls.Add(Me.lblProduct)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(797, 674)
        Me.Name = "frmPositive_Release"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Positive Release || QA | Positive Release | Positive Release"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.dgKeyChecks, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgPallets, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numTemperature, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlTopRightInfo.ResumeLayout(False)
        Me.pnlTopRightInfo.PerformLayout()
        CType(Me.imgSignature, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents dgKeyChecks As System.Windows.Forms.DataGridView
    Friend WithEvents dgPallets As System.Windows.Forms.DataGridView
    Friend WithEvents lblCustomer As System.Windows.Forms.Label
    Friend WithEvents lblRequiredDate As System.Windows.Forms.Label
    Friend WithEvents lblDepot As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblProduct As System.Windows.Forms.Label
    Friend WithEvents lblProductName As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblDespatchQuantity As System.Windows.Forms.Label
    Friend WithEvents lblQuantityRequired_Label As System.Windows.Forms.Label
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents numTemperature As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtCorrectiveActionTaken As System.Windows.Forms.TextBox
    Friend WithEvents chkTechnicalDepartmentInformed As System.Windows.Forms.CheckBox
    Friend WithEvents chkSiteManagementInformed As System.Windows.Forms.CheckBox
    Friend WithEvents chkApprovedForRelease As System.Windows.Forms.CheckBox
    Friend WithEvents chkAutoPrint As System.Windows.Forms.CheckBox
    Friend WithEvents cmdPrint As System.Windows.Forms.Button
    Friend WithEvents lblPostiveRelease As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lblPricePoint_Label As System.Windows.Forms.Label
    Friend WithEvents txtPricePoint As System.Windows.Forms.TextBox
    Friend WithEvents lblVariety_Label As System.Windows.Forms.Label
    Friend WithEvents cboVariety As EvtaVio.WELTERACombo
    Friend WithEvents lblDisplayUntil As System.Windows.Forms.Label
    Friend WithEvents dtpDisplayUntil As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblBestBefore As System.Windows.Forms.Label
    Friend WithEvents dtpBestBefore As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtVariety As System.Windows.Forms.TextBox
    Friend WithEvents pnlTopRightInfo As System.Windows.Forms.Panel
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents imgSignature As System.Windows.Forms.PictureBox
    Friend WithEvents Label7 As System.Windows.Forms.Label

End Class
