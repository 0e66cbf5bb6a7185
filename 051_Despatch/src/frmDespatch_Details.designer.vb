<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDespatch_Details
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDespatch_Details))
        Me.lblCustomer = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtSearch = New System.Windows.Forms.TextBox()
        Me.lblDepot = New System.Windows.Forms.Label()
        Me.lblRequiredDate = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.grpHeader = New System.Windows.Forms.GroupBox()
        Me.txtComments = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.lblDespatchNumber = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lblTrailer = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblVehicleReg = New System.Windows.Forms.Label()
        Me.lblHaulier = New System.Windows.Forms.Label()
        Me.cboHaulierManifest = New EvtaVio.WELTERACombo()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblStatusFlag = New System.Windows.Forms.Label()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.cboStatus = New EvtaVio.WELTERACombo()
        Me.numCost = New System.Windows.Forms.NumericUpDown()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.dgDespatchLines = New System.Windows.Forms.DataGridView()
        Me.cmdReprint = New System.Windows.Forms.Button()
        Me.cmdExport = New System.Windows.Forms.Button()
        Me.cmdConfirmDespatch = New System.Windows.Forms.Button()
        Me.cmdSearch = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdNewSales = New System.Windows.Forms.Button()
        Me.chkReportToPrinter = New System.Windows.Forms.CheckBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.btnPalletManifest = New System.Windows.Forms.Button()
        Me.grpHeader.SuspendLayout()
        CType(Me.numCost, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgDespatchLines, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblCustomer
        '
        Me.lblCustomer.AutoSize = True
        Me.lblCustomer.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblCustomer.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCustomer.ForeColor = System.Drawing.Color.White
        Me.lblCustomer.Location = New System.Drawing.Point(4, 8)
        Me.lblCustomer.Name = "lblCustomer"
        Me.lblCustomer.Size = New System.Drawing.Size(113, 24)
        Me.lblCustomer.TabIndex = 45
        Me.lblCustomer.Text = "{Customer}"
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(585, 11)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(47, 13)
        Me.Label2.TabIndex = 48
        Me.Label2.Text = "Search"
        '
        'txtSearch
        '
        Me.txtSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSearch.Location = New System.Drawing.Point(638, 8)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(305, 20)
        Me.txtSearch.TabIndex = 46
        '
        'lblDepot
        '
        Me.lblDepot.AutoSize = True
        Me.lblDepot.BackColor = System.Drawing.Color.DimGray
        Me.lblDepot.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDepot.ForeColor = System.Drawing.Color.White
        Me.lblDepot.Location = New System.Drawing.Point(192, 49)
        Me.lblDepot.Name = "lblDepot"
        Me.lblDepot.Size = New System.Drawing.Size(70, 20)
        Me.lblDepot.TabIndex = 49
        Me.lblDepot.Text = "{Depot}"
        '
        'lblRequiredDate
        '
        Me.lblRequiredDate.AutoSize = True
        Me.lblRequiredDate.BackColor = System.Drawing.Color.DimGray
        Me.lblRequiredDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRequiredDate.ForeColor = System.Drawing.Color.White
        Me.lblRequiredDate.Location = New System.Drawing.Point(192, 77)
        Me.lblRequiredDate.Name = "lblRequiredDate"
        Me.lblRequiredDate.Size = New System.Drawing.Size(138, 20)
        Me.lblRequiredDate.TabIndex = 50
        Me.lblRequiredDate.Text = "{Required Date}"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.DimGray
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(104, 50)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(58, 20)
        Me.Label1.TabIndex = 51
        Me.Label1.Text = "Depot"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.DimGray
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(104, 80)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(82, 20)
        Me.Label3.TabIndex = 52
        Me.Label3.Text = "Required"
        '
        'grpHeader
        '
        Me.grpHeader.Controls.Add(Me.txtComments)
        Me.grpHeader.Controls.Add(Me.Label10)
        Me.grpHeader.Controls.Add(Me.lblDespatchNumber)
        Me.grpHeader.Controls.Add(Me.Label9)
        Me.grpHeader.Controls.Add(Me.lblTrailer)
        Me.grpHeader.Controls.Add(Me.Label6)
        Me.grpHeader.Controls.Add(Me.lblVehicleReg)
        Me.grpHeader.Controls.Add(Me.lblHaulier)
        Me.grpHeader.Controls.Add(Me.cboHaulierManifest)
        Me.grpHeader.Controls.Add(Me.Label8)
        Me.grpHeader.Controls.Add(Me.lblStatusFlag)
        Me.grpHeader.Controls.Add(Me.lblStatus)
        Me.grpHeader.Controls.Add(Me.cboStatus)
        Me.grpHeader.Controls.Add(Me.numCost)
        Me.grpHeader.Controls.Add(Me.Label7)
        Me.grpHeader.Controls.Add(Me.Label5)
        Me.grpHeader.Controls.Add(Me.Label4)
        Me.grpHeader.Location = New System.Drawing.Point(7, 142)
        Me.grpHeader.Name = "grpHeader"
        Me.grpHeader.Size = New System.Drawing.Size(960, 147)
        Me.grpHeader.TabIndex = 53
        Me.grpHeader.TabStop = False
        Me.grpHeader.Text = "Haulier Details"
        '
        'txtComments
        '
        Me.txtComments.Location = New System.Drawing.Point(703, 71)
        Me.txtComments.MaxLength = 350
        Me.txtComments.Multiline = True
        Me.txtComments.Name = "txtComments"
        Me.txtComments.Size = New System.Drawing.Size(233, 70)
        Me.txtComments.TabIndex = 72
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(647, 68)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(56, 13)
        Me.Label10.TabIndex = 71
        Me.Label10.Text = "Comments"
        '
        'lblDespatchNumber
        '
        Me.lblDespatchNumber.AutoSize = True
        Me.lblDespatchNumber.Location = New System.Drawing.Point(82, 24)
        Me.lblDespatchNumber.Name = "lblDespatchNumber"
        Me.lblDespatchNumber.Size = New System.Drawing.Size(98, 13)
        Me.lblDespatchNumber.TabIndex = 70
        Me.lblDespatchNumber.Text = "{DespatchNumber}"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(5, 24)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(73, 13)
        Me.Label9.TabIndex = 69
        Me.Label9.Text = "Despatch No."
        '
        'lblTrailer
        '
        Me.lblTrailer.AutoSize = True
        Me.lblTrailer.Location = New System.Drawing.Point(82, 110)
        Me.lblTrailer.Name = "lblTrailer"
        Me.lblTrailer.Size = New System.Drawing.Size(44, 13)
        Me.lblTrailer.TabIndex = 68
        Me.lblTrailer.Text = "{Trailer}"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(7, 110)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(36, 13)
        Me.Label6.TabIndex = 67
        Me.Label6.Text = "Trailer"
        '
        'lblVehicleReg
        '
        Me.lblVehicleReg.AutoSize = True
        Me.lblVehicleReg.Location = New System.Drawing.Point(82, 89)
        Me.lblVehicleReg.Name = "lblVehicleReg"
        Me.lblVehicleReg.Size = New System.Drawing.Size(70, 13)
        Me.lblVehicleReg.TabIndex = 66
        Me.lblVehicleReg.Text = "{VehicleReg}"
        '
        'lblHaulier
        '
        Me.lblHaulier.AutoSize = True
        Me.lblHaulier.Location = New System.Drawing.Point(82, 68)
        Me.lblHaulier.Name = "lblHaulier"
        Me.lblHaulier.Size = New System.Drawing.Size(48, 13)
        Me.lblHaulier.TabIndex = 65
        Me.lblHaulier.Text = "{Haulier}"
        '
        'cboHaulierManifest
        '
        Me.cboHaulierManifest.DisplayColumns = Nothing
        Me.cboHaulierManifest.DisplaySeperator = ""
        Me.cboHaulierManifest.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboHaulierManifest.ExactMatch = True
        Me.cboHaulierManifest.FormattingEnabled = True
        Me.cboHaulierManifest.Location = New System.Drawing.Point(85, 44)
        Me.cboHaulierManifest.Name = "cboHaulierManifest"
        Me.cboHaulierManifest.Size = New System.Drawing.Size(526, 21)
        Me.cboHaulierManifest.SupressKeys = False
        Me.cboHaulierManifest.TabIndex = 59
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(5, 47)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(47, 13)
        Me.Label8.TabIndex = 64
        Me.Label8.Text = "Manifest"
        '
        'lblStatusFlag
        '
        Me.lblStatusFlag.AutoSize = True
        Me.lblStatusFlag.Location = New System.Drawing.Point(886, 52)
        Me.lblStatusFlag.Name = "lblStatusFlag"
        Me.lblStatusFlag.Size = New System.Drawing.Size(65, 13)
        Me.lblStatusFlag.TabIndex = 63
        Me.lblStatusFlag.Text = "{StatusFlag}"
        Me.lblStatusFlag.Visible = False
        '
        'lblStatus
        '
        Me.lblStatus.AutoSize = True
        Me.lblStatus.Location = New System.Drawing.Point(647, 47)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(37, 13)
        Me.lblStatus.TabIndex = 62
        Me.lblStatus.Text = "Status"
        Me.lblStatus.Visible = False
        '
        'cboStatus
        '
        Me.cboStatus.DisplayColumns = Nothing
        Me.cboStatus.DisplaySeperator = ""
        Me.cboStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStatus.ExactMatch = True
        Me.cboStatus.FormattingEnabled = True
        Me.cboStatus.Location = New System.Drawing.Point(703, 44)
        Me.cboStatus.Name = "cboStatus"
        Me.cboStatus.Size = New System.Drawing.Size(177, 21)
        Me.cboStatus.SupressKeys = False
        Me.cboStatus.TabIndex = 61
        Me.cboStatus.Visible = False
        '
        'numCost
        '
        Me.numCost.DecimalPlaces = 2
        Me.numCost.Location = New System.Drawing.Point(703, 22)
        Me.numCost.Maximum = New Decimal(New Integer() {500000, 0, 0, 131072})
        Me.numCost.Name = "numCost"
        Me.numCost.Size = New System.Drawing.Size(81, 20)
        Me.numCost.TabIndex = 60
        Me.numCost.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(647, 24)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(28, 13)
        Me.Label7.TabIndex = 59
        Me.Label7.Text = "Cost"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(5, 89)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(65, 13)
        Me.Label5.TabIndex = 56
        Me.Label5.Text = "Vehicle Reg"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 68)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(40, 13)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "Haulier"
        '
        'dgDespatchLines
        '
        Me.dgDespatchLines.AllowUserToAddRows = False
        Me.dgDespatchLines.AllowUserToDeleteRows = False
        Me.dgDespatchLines.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Azure
        Me.dgDespatchLines.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dgDespatchLines.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgDespatchLines.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgDespatchLines.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.dgDespatchLines.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.dgDespatchLines.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgDespatchLines.Location = New System.Drawing.Point(7, 295)
        Me.dgDespatchLines.MultiSelect = False
        Me.dgDespatchLines.Name = "dgDespatchLines"
        Me.dgDespatchLines.RowHeadersVisible = False
        Me.dgDespatchLines.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.dgDespatchLines.Size = New System.Drawing.Size(960, 205)
        Me.dgDespatchLines.TabIndex = 54
        '
        'cmdReprint
        '
        Me.cmdReprint.BackColor = System.Drawing.Color.Aqua
        Me.cmdReprint.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdReprint.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdReprint.Image = My.Resources.Resources.print
        Me.cmdReprint.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdReprint.Location = New System.Drawing.Point(362, 49)
        Me.cmdReprint.Name = "cmdReprint"
        Me.cmdReprint.Size = New System.Drawing.Size(105, 50)
        Me.cmdReprint.TabIndex = 57
        Me.cmdReprint.Text = "REPRINT "
        Me.cmdReprint.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdReprint.UseVisualStyleBackColor = False
        Me.cmdReprint.Visible = False
        '
        'cmdExport
        '
        Me.cmdExport.BackColor = System.Drawing.Color.Aqua
        Me.cmdExport.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdExport.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdExport.Image = My.Resources.Resources.xml
        Me.cmdExport.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdExport.Location = New System.Drawing.Point(722, 49)
        Me.cmdExport.Name = "cmdExport"
        Me.cmdExport.Size = New System.Drawing.Size(96, 50)
        Me.cmdExport.TabIndex = 56
        Me.cmdExport.Text = "EXPORT XML"
        Me.cmdExport.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdExport.UseVisualStyleBackColor = False
        Me.cmdExport.Visible = False
        '
        'cmdConfirmDespatch
        '
        Me.cmdConfirmDespatch.BackColor = System.Drawing.Color.LightSteelBlue
        Me.cmdConfirmDespatch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdConfirmDespatch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdConfirmDespatch.Image = My.Resources.Resources.GreenTick
        Me.cmdConfirmDespatch.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdConfirmDespatch.Location = New System.Drawing.Point(473, 49)
        Me.cmdConfirmDespatch.Name = "cmdConfirmDespatch"
        Me.cmdConfirmDespatch.Size = New System.Drawing.Size(105, 50)
        Me.cmdConfirmDespatch.TabIndex = 55
        Me.cmdConfirmDespatch.Text = "DESPATCH"
        Me.cmdConfirmDespatch.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdConfirmDespatch.UseVisualStyleBackColor = False
        '
        'cmdSearch
        '
        Me.cmdSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSearch.BackColor = System.Drawing.Color.PaleTurquoise
        Me.cmdSearch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSearch.Image = My.Resources.Resources.Search
        Me.cmdSearch.Location = New System.Drawing.Point(944, 7)
        Me.cmdSearch.Name = "cmdSearch"
        Me.cmdSearch.Size = New System.Drawing.Size(20, 20)
        Me.cmdSearch.TabIndex = 47
        Me.cmdSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSearch.UseVisualStyleBackColor = False
        '
        'cmdSave
        '
        Me.cmdSave.BackColor = System.Drawing.Color.PaleGreen
        Me.cmdSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSave.Image = My.Resources.Resources.Add
        Me.cmdSave.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdSave.Location = New System.Drawing.Point(8, 49)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(90, 50)
        Me.cmdSave.TabIndex = 44
        Me.cmdSave.Text = "SAVE"
        Me.cmdSave.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdSave.UseVisualStyleBackColor = False
        '
        'cmdNewSales
        '
        Me.cmdNewSales.BackColor = System.Drawing.Color.YellowGreen
        Me.cmdNewSales.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdNewSales.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNewSales.Image = My.Resources.Resources.Add
        Me.cmdNewSales.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdNewSales.Location = New System.Drawing.Point(824, 49)
        Me.cmdNewSales.Name = "cmdNewSales"
        Me.cmdNewSales.Size = New System.Drawing.Size(140, 50)
        Me.cmdNewSales.TabIndex = 58
        Me.cmdNewSales.Text = "EDIT SALES ORDER"
        Me.cmdNewSales.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdNewSales.UseVisualStyleBackColor = False
        '
        'chkReportToPrinter
        '
        Me.chkReportToPrinter.AutoSize = True
        Me.chkReportToPrinter.Checked = My.MySettings.Default.ReportsToPrinter
        Me.chkReportToPrinter.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkReportToPrinter.DataBindings.Add(New System.Windows.Forms.Binding("Checked", My.MySettings.Default, "ReportsToPrinter", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.chkReportToPrinter.ForeColor = System.Drawing.Color.White
        Me.chkReportToPrinter.Location = New System.Drawing.Point(362, 105)
        Me.chkReportToPrinter.Name = "chkReportToPrinter"
        Me.chkReportToPrinter.Size = New System.Drawing.Size(136, 17)
        Me.chkReportToPrinter.TabIndex = 59
        Me.chkReportToPrinter.Text = "Send Reports to Printer"
        Me.chkReportToPrinter.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.DimGray
        Me.Panel1.Controls.Add(Me.chkReportToPrinter)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(Me.btnPalletManifest)
        Me.Panel1.Controls.Add(Me.cmdNewSales)
        Me.Panel1.Controls.Add(Me.cmdReprint)
        Me.Panel1.Controls.Add(Me.cmdSave)
        Me.Panel1.Controls.Add(Me.cmdExport)
        Me.Panel1.Controls.Add(Me.lblDepot)
        Me.Panel1.Controls.Add(Me.cmdConfirmDespatch)
        Me.Panel1.Controls.Add(Me.lblRequiredDate)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(972, 126)
        Me.Panel1.TabIndex = 60
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Panel2.Controls.Add(Me.lblCustomer)
        Me.Panel2.Controls.Add(Me.txtSearch)
        Me.Panel2.Controls.Add(Me.cmdSearch)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(972, 38)
        Me.Panel2.TabIndex = 61
        '
        'btnPalletManifest
        '
        Me.btnPalletManifest.BackColor = System.Drawing.Color.YellowGreen
        Me.btnPalletManifest.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPalletManifest.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPalletManifest.Image = My.Resources.Resources.xml
        Me.btnPalletManifest.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnPalletManifest.Location = New System.Drawing.Point(584, 50)
        Me.btnPalletManifest.Name = "btnPalletManifest"
        Me.btnPalletManifest.Size = New System.Drawing.Size(132, 50)
        Me.btnPalletManifest.TabIndex = 58
        Me.btnPalletManifest.Text = "PALLET MANIFEST"
        Me.btnPalletManifest.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.btnPalletManifest.UseVisualStyleBackColor = False
        '
        'frmDespatch_Details
        '
        Me.AcceptButton = Me.cmdSearch
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(972, 505)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.dgDespatchLines)
        Me.Controls.Add(Me.grpHeader)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.Name = "frmDespatch_Details"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Despatch Details || Sales | Despatch | Despatch Details"
        Me.grpHeader.ResumeLayout(False)
        Me.grpHeader.PerformLayout()
        CType(Me.numCost, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgDespatchLines, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblCustomer As System.Windows.Forms.Label
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmdSearch As System.Windows.Forms.Button
    Friend WithEvents txtSearch As System.Windows.Forms.TextBox
    Friend WithEvents lblDepot As System.Windows.Forms.Label
    Friend WithEvents lblRequiredDate As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents grpHeader As System.Windows.Forms.GroupBox
    Friend WithEvents numCost As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents dgDespatchLines As System.Windows.Forms.DataGridView
    Friend WithEvents cmdConfirmDespatch As System.Windows.Forms.Button
    Friend WithEvents cmdExport As System.Windows.Forms.Button
    Friend WithEvents cmdReprint As System.Windows.Forms.Button
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents cboStatus As EvtaVio.WELTERACombo
    Friend WithEvents lblStatusFlag As System.Windows.Forms.Label
    Friend WithEvents cmdNewSales As System.Windows.Forms.Button
    Friend WithEvents cboHaulierManifest As EvtaVio.WELTERACombo
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblHaulier As System.Windows.Forms.Label
    Friend WithEvents lblVehicleReg As System.Windows.Forms.Label
    Friend WithEvents lblTrailer As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lblDespatchNumber As System.Windows.Forms.Label
    Friend WithEvents chkReportToPrinter As System.Windows.Forms.CheckBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents btnPalletManifest As System.Windows.Forms.Button
    Friend WithEvents txtComments As TextBox
    Friend WithEvents Label10 As Label
End Class
