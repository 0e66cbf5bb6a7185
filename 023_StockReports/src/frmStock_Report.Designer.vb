<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStock_Report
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmStock_Report))
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.RectangleShape2 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.RectangleShape1 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.optPallet = New System.Windows.Forms.RadioButton()
        Me.optSummary = New System.Windows.Forms.RadioButton()
        Me.lblProductGroup = New System.Windows.Forms.Label()
        Me.cboProductGroup = New EvtaVio.WELTERACombo()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtSearch = New System.Windows.Forms.TextBox()
        Me.dgStock = New System.Windows.Forms.DataGridView()
        Me.grpType = New System.Windows.Forms.GroupBox()
        Me.optConsignment = New System.Windows.Forms.RadioButton()
        Me.cboColdStores = New EvtaVio.WELTERACombo()
        Me.lblColdStores = New System.Windows.Forms.Label()
        Me.optFinished = New System.Windows.Forms.RadioButton()
        Me.optRaw = New System.Windows.Forms.RadioButton()
        Me.grpProduct = New System.Windows.Forms.GroupBox()
        Me.lblStockReport = New System.Windows.Forms.Label()
        Me.grpRAG = New System.Windows.Forms.GroupBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cboNextQACheckDays = New EvtaVio.WELTERACombo()
        Me.lblNextQACheck = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cboRAGStatus = New EvtaVio.WELTERACombo()
        Me.chkAutoPrint = New System.Windows.Forms.CheckBox()
        Me.lblPreferedCustomer = New System.Windows.Forms.Label()
        Me.cboPreferedCustomer = New EvtaVio.WELTERACombo()
        Me.lblLot = New System.Windows.Forms.Label()
        Me.cboLot = New EvtaVio.WELTERACombo()
        Me.grpCategory = New System.Windows.Forms.GroupBox()
        Me.optPackaging = New System.Windows.Forms.RadioButton()
        Me.optProduce = New System.Windows.Forms.RadioButton()
        Me.lblVariety = New System.Windows.Forms.Label()
        Me.cboVariety = New EvtaVio.WELTERACombo()
        Me.lblSupplier = New System.Windows.Forms.Label()
        Me.cboSupplier = New EvtaVio.WELTERACombo()
        Me.grpFilters = New System.Windows.Forms.GroupBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cboField = New EvtaVio.WELTERACombo()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cboTag = New System.Windows.Forms.ComboBox()
        Me.pnlDateFilters = New System.Windows.Forms.Panel()
        Me.lblDateTo = New System.Windows.Forms.Label()
        Me.dtpRawMaterialDateTo = New System.Windows.Forms.DateTimePicker()
        Me.lblDateFrom = New System.Windows.Forms.Label()
        Me.dtpRawMaterialDateFrom = New System.Windows.Forms.DateTimePicker()
        Me.chkDateFilters = New System.Windows.Forms.CheckBox()
        Me.lblProduct = New System.Windows.Forms.Label()
        Me.cboProduct = New EvtaVio.WELTERACombo()
        Me.cboPalletClass = New System.Windows.Forms.ComboBox()
        Me.lblPalletClass = New System.Windows.Forms.Label()
        Me.grpConsignmentFilters = New System.Windows.Forms.GroupBox()
        Me.chkIncludeChildPallets = New System.Windows.Forms.CheckBox()
        Me.grpConsignmentReportType = New System.Windows.Forms.GroupBox()
        Me.optConsignmentDateRange = New System.Windows.Forms.RadioButton()
        Me.optConsigmentStock = New System.Windows.Forms.RadioButton()
        Me.pnlConsignmentDateRange = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.dtpConsignmentDateTo = New System.Windows.Forms.DateTimePicker()
        Me.dtpConsignmentDateFrom = New System.Windows.Forms.DateTimePicker()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmdSearch = New System.Windows.Forms.Button()
        Me.btnExport = New System.Windows.Forms.Button()
        Me.cmdReprint = New System.Windows.Forms.Button()
        Me.cmdRefresh = New System.Windows.Forms.Button()
        Me.cmdPrint = New System.Windows.Forms.Button()
        Me.grpPackagingFilters = New System.Windows.Forms.GroupBox()
        Me.chkPackaging_ValidOnly = New System.Windows.Forms.CheckBox()
        Me.lblChildPallets = New System.Windows.Forms.Label()
        Me.lblCurrentQuantity = New System.Windows.Forms.Label()
        Me.lblCommonDenominatorUnits = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cboPackagingProductGroup = New System.Windows.Forms.ComboBox()
        CType(Me.dgStock, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpType.SuspendLayout()
        Me.grpProduct.SuspendLayout()
        Me.grpRAG.SuspendLayout()
        Me.grpCategory.SuspendLayout()
        Me.grpFilters.SuspendLayout()
        Me.pnlDateFilters.SuspendLayout()
        Me.grpConsignmentFilters.SuspendLayout()
        Me.grpConsignmentReportType.SuspendLayout()
        Me.pnlConsignmentDateRange.SuspendLayout()
        Me.grpPackagingFilters.SuspendLayout()
        Me.SuspendLayout()
        '
        'ShapeContainer1
        '
        Me.ShapeContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.RectangleShape2, Me.RectangleShape1})
        Me.ShapeContainer1.Size = New System.Drawing.Size(1170, 574)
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
        Me.RectangleShape2.Size = New System.Drawing.Size(1186, 38)
        '
        'RectangleShape1
        '
        Me.RectangleShape1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RectangleShape1.BackColor = System.Drawing.Color.DimGray
        Me.RectangleShape1.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape1.Location = New System.Drawing.Point(-266, 0)
        Me.RectangleShape1.Name = "RectangleShape1"
        Me.RectangleShape1.Size = New System.Drawing.Size(1452, 276)
        '
        'optPallet
        '
        Me.optPallet.AutoSize = True
        Me.optPallet.BackColor = System.Drawing.Color.DimGray
        Me.optPallet.ForeColor = System.Drawing.Color.White
        Me.optPallet.Location = New System.Drawing.Point(8, 41)
        Me.optPallet.Name = "optPallet"
        Me.optPallet.Size = New System.Drawing.Size(52, 17)
        Me.optPallet.TabIndex = 71
        Me.optPallet.Text = "Detail"
        Me.optPallet.UseVisualStyleBackColor = False
        '
        'optSummary
        '
        Me.optSummary.AutoSize = True
        Me.optSummary.BackColor = System.Drawing.Color.DimGray
        Me.optSummary.Checked = True
        Me.optSummary.ForeColor = System.Drawing.Color.White
        Me.optSummary.Location = New System.Drawing.Point(8, 17)
        Me.optSummary.Name = "optSummary"
        Me.optSummary.Size = New System.Drawing.Size(68, 17)
        Me.optSummary.TabIndex = 70
        Me.optSummary.TabStop = True
        Me.optSummary.Text = "Summary"
        Me.optSummary.UseVisualStyleBackColor = False
        '
        'lblProductGroup
        '
        Me.lblProductGroup.AutoSize = True
        Me.lblProductGroup.BackColor = System.Drawing.Color.DimGray
        Me.lblProductGroup.ForeColor = System.Drawing.Color.White
        Me.lblProductGroup.Location = New System.Drawing.Point(6, 16)
        Me.lblProductGroup.Name = "lblProductGroup"
        Me.lblProductGroup.Size = New System.Drawing.Size(76, 13)
        Me.lblProductGroup.TabIndex = 69
        Me.lblProductGroup.Text = "Product Group"
        '
        'cboProductGroup
        '
        Me.cboProductGroup.DisplayColumns = Nothing
        Me.cboProductGroup.DisplaySeperator = ""
        Me.cboProductGroup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProductGroup.ExactMatch = True
        Me.cboProductGroup.FormattingEnabled = True
        Me.cboProductGroup.Location = New System.Drawing.Point(6, 32)
        Me.cboProductGroup.Name = "cboProductGroup"
        Me.cboProductGroup.Size = New System.Drawing.Size(201, 21)
        Me.cboProductGroup.SupressKeys = False
        Me.cboProductGroup.TabIndex = 68
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(750, 14)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(47, 13)
        Me.Label2.TabIndex = 67
        Me.Label2.Text = "Search"
        '
        'txtSearch
        '
        Me.txtSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSearch.Location = New System.Drawing.Point(803, 11)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(305, 20)
        Me.txtSearch.TabIndex = 65
        '
        'dgStock
        '
        Me.dgStock.AllowUserToAddRows = False
        Me.dgStock.AllowUserToDeleteRows = False
        Me.dgStock.AllowUserToResizeColumns = False
        Me.dgStock.AllowUserToResizeRows = False
        Me.dgStock.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgStock.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.DisplayedCells
        Me.dgStock.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.dgStock.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgStock.Location = New System.Drawing.Point(3, 275)
        Me.dgStock.MultiSelect = False
        Me.dgStock.Name = "dgStock"
        Me.dgStock.ReadOnly = True
        Me.dgStock.RowHeadersVisible = False
        Me.dgStock.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgStock.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgStock.Size = New System.Drawing.Size(1164, 242)
        Me.dgStock.TabIndex = 72
        '
        'grpType
        '
        Me.grpType.BackColor = System.Drawing.Color.DimGray
        Me.grpType.Controls.Add(Me.optConsignment)
        Me.grpType.Controls.Add(Me.optPallet)
        Me.grpType.Controls.Add(Me.optSummary)
        Me.grpType.ForeColor = System.Drawing.Color.White
        Me.grpType.Location = New System.Drawing.Point(656, 46)
        Me.grpType.Name = "grpType"
        Me.grpType.Size = New System.Drawing.Size(102, 96)
        Me.grpType.TabIndex = 73
        Me.grpType.TabStop = False
        Me.grpType.Text = "Report Type"
        '
        'optConsignment
        '
        Me.optConsignment.AutoSize = True
        Me.optConsignment.BackColor = System.Drawing.Color.DimGray
        Me.optConsignment.ForeColor = System.Drawing.Color.White
        Me.optConsignment.Location = New System.Drawing.Point(8, 64)
        Me.optConsignment.Name = "optConsignment"
        Me.optConsignment.Size = New System.Drawing.Size(86, 17)
        Me.optConsignment.TabIndex = 72
        Me.optConsignment.Text = "Consignment"
        Me.optConsignment.UseVisualStyleBackColor = False
        '
        'cboColdStores
        '
        Me.cboColdStores.DisplayColumns = Nothing
        Me.cboColdStores.DisplaySeperator = ""
        Me.cboColdStores.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboColdStores.ExactMatch = True
        Me.cboColdStores.FormattingEnabled = True
        Me.cboColdStores.Location = New System.Drawing.Point(6, 157)
        Me.cboColdStores.Name = "cboColdStores"
        Me.cboColdStores.Size = New System.Drawing.Size(136, 21)
        Me.cboColdStores.SupressKeys = False
        Me.cboColdStores.TabIndex = 75
        '
        'lblColdStores
        '
        Me.lblColdStores.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblColdStores.AutoSize = True
        Me.lblColdStores.BackColor = System.Drawing.Color.DimGray
        Me.lblColdStores.ForeColor = System.Drawing.Color.White
        Me.lblColdStores.Location = New System.Drawing.Point(5, 141)
        Me.lblColdStores.Name = "lblColdStores"
        Me.lblColdStores.Size = New System.Drawing.Size(61, 13)
        Me.lblColdStores.TabIndex = 76
        Me.lblColdStores.Text = "Cold Stores"
        '
        'optFinished
        '
        Me.optFinished.AutoSize = True
        Me.optFinished.BackColor = System.Drawing.Color.DimGray
        Me.optFinished.Checked = True
        Me.optFinished.ForeColor = System.Drawing.Color.White
        Me.optFinished.Location = New System.Drawing.Point(7, 17)
        Me.optFinished.Name = "optFinished"
        Me.optFinished.Size = New System.Drawing.Size(109, 17)
        Me.optFinished.TabIndex = 70
        Me.optFinished.TabStop = True
        Me.optFinished.Text = "Finished Products"
        Me.optFinished.UseVisualStyleBackColor = False
        '
        'optRaw
        '
        Me.optRaw.AutoSize = True
        Me.optRaw.BackColor = System.Drawing.Color.DimGray
        Me.optRaw.ForeColor = System.Drawing.Color.White
        Me.optRaw.Location = New System.Drawing.Point(7, 41)
        Me.optRaw.Name = "optRaw"
        Me.optRaw.Size = New System.Drawing.Size(87, 17)
        Me.optRaw.TabIndex = 71
        Me.optRaw.Text = "Raw Material"
        Me.optRaw.UseVisualStyleBackColor = False
        '
        'grpProduct
        '
        Me.grpProduct.BackColor = System.Drawing.Color.DimGray
        Me.grpProduct.Controls.Add(Me.optRaw)
        Me.grpProduct.Controls.Add(Me.optFinished)
        Me.grpProduct.ForeColor = System.Drawing.Color.White
        Me.grpProduct.Location = New System.Drawing.Point(764, 45)
        Me.grpProduct.Name = "grpProduct"
        Me.grpProduct.Size = New System.Drawing.Size(118, 72)
        Me.grpProduct.TabIndex = 74
        Me.grpProduct.TabStop = False
        Me.grpProduct.Text = "Product Type"
        '
        'lblStockReport
        '
        Me.lblStockReport.AutoSize = True
        Me.lblStockReport.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblStockReport.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStockReport.ForeColor = System.Drawing.Color.White
        Me.lblStockReport.Location = New System.Drawing.Point(6, 8)
        Me.lblStockReport.Name = "lblStockReport"
        Me.lblStockReport.Size = New System.Drawing.Size(205, 23)
        Me.lblStockReport.TabIndex = 78
        Me.lblStockReport.Text = "STOCK REPORTING"
        '
        'grpRAG
        '
        Me.grpRAG.BackColor = System.Drawing.Color.DimGray
        Me.grpRAG.Controls.Add(Me.Label5)
        Me.grpRAG.Controls.Add(Me.cboNextQACheckDays)
        Me.grpRAG.Controls.Add(Me.lblNextQACheck)
        Me.grpRAG.Controls.Add(Me.Label4)
        Me.grpRAG.Controls.Add(Me.cboRAGStatus)
        Me.grpRAG.ForeColor = System.Drawing.Color.White
        Me.grpRAG.Location = New System.Drawing.Point(566, 144)
        Me.grpRAG.Name = "grpRAG"
        Me.grpRAG.Size = New System.Drawing.Size(212, 75)
        Me.grpRAG.TabIndex = 80
        Me.grpRAG.TabStop = False
        Me.grpRAG.Text = "Q.A"
        '
        'Label5
        '
        Me.Label5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.DimGray
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(6, 55)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(202, 13)
        Me.Label5.TabIndex = 115
        Me.Label5.Text = "Double Click QA column for a new check"
        '
        'cboNextQACheckDays
        '
        Me.cboNextQACheckDays.DisplayColumns = Nothing
        Me.cboNextQACheckDays.DisplaySeperator = ""
        Me.cboNextQACheckDays.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboNextQACheckDays.ExactMatch = True
        Me.cboNextQACheckDays.FormattingEnabled = True
        Me.cboNextQACheckDays.Location = New System.Drawing.Point(74, 33)
        Me.cboNextQACheckDays.Name = "cboNextQACheckDays"
        Me.cboNextQACheckDays.Size = New System.Drawing.Size(105, 21)
        Me.cboNextQACheckDays.SupressKeys = False
        Me.cboNextQACheckDays.TabIndex = 81
        '
        'lblNextQACheck
        '
        Me.lblNextQACheck.AutoSize = True
        Me.lblNextQACheck.Location = New System.Drawing.Point(5, 33)
        Me.lblNextQACheck.Name = "lblNextQACheck"
        Me.lblNextQACheck.Size = New System.Drawing.Size(63, 13)
        Me.lblNextQACheck.TabIndex = 82
        Me.lblNextQACheck.Text = "Next Check"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(5, 12)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(63, 13)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "RAG Status"
        '
        'cboRAGStatus
        '
        Me.cboRAGStatus.DisplayColumns = Nothing
        Me.cboRAGStatus.DisplaySeperator = ""
        Me.cboRAGStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRAGStatus.ExactMatch = True
        Me.cboRAGStatus.FormattingEnabled = True
        Me.cboRAGStatus.Location = New System.Drawing.Point(74, 9)
        Me.cboRAGStatus.Name = "cboRAGStatus"
        Me.cboRAGStatus.Size = New System.Drawing.Size(105, 21)
        Me.cboRAGStatus.SupressKeys = False
        Me.cboRAGStatus.TabIndex = 0
        '
        'chkAutoPrint
        '
        Me.chkAutoPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkAutoPrint.AutoSize = True
        Me.chkAutoPrint.BackColor = System.Drawing.Color.DimGray
        Me.chkAutoPrint.Checked = Global.Stock_Reports.My.MySettings.Default.SendToPrinter
        Me.chkAutoPrint.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Global.Stock_Reports.My.MySettings.Default, "SendToPrinter", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.chkAutoPrint.ForeColor = System.Drawing.Color.White
        Me.chkAutoPrint.Location = New System.Drawing.Point(983, 105)
        Me.chkAutoPrint.Name = "chkAutoPrint"
        Me.chkAutoPrint.Size = New System.Drawing.Size(96, 17)
        Me.chkAutoPrint.TabIndex = 110
        Me.chkAutoPrint.Text = "Send to Printer"
        Me.chkAutoPrint.UseVisualStyleBackColor = False
        '
        'lblPreferedCustomer
        '
        Me.lblPreferedCustomer.AutoSize = True
        Me.lblPreferedCustomer.BackColor = System.Drawing.Color.DimGray
        Me.lblPreferedCustomer.ForeColor = System.Drawing.Color.White
        Me.lblPreferedCustomer.Location = New System.Drawing.Point(6, 60)
        Me.lblPreferedCustomer.Name = "lblPreferedCustomer"
        Me.lblPreferedCustomer.Size = New System.Drawing.Size(94, 13)
        Me.lblPreferedCustomer.TabIndex = 111
        Me.lblPreferedCustomer.Text = "Prefered Customer"
        '
        'cboPreferedCustomer
        '
        Me.cboPreferedCustomer.DisplayColumns = Nothing
        Me.cboPreferedCustomer.DisplaySeperator = ""
        Me.cboPreferedCustomer.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPreferedCustomer.ExactMatch = True
        Me.cboPreferedCustomer.FormattingEnabled = True
        Me.cboPreferedCustomer.Location = New System.Drawing.Point(6, 74)
        Me.cboPreferedCustomer.Name = "cboPreferedCustomer"
        Me.cboPreferedCustomer.Size = New System.Drawing.Size(251, 21)
        Me.cboPreferedCustomer.SupressKeys = False
        Me.cboPreferedCustomer.TabIndex = 112
        '
        'lblLot
        '
        Me.lblLot.AutoSize = True
        Me.lblLot.BackColor = System.Drawing.Color.DimGray
        Me.lblLot.ForeColor = System.Drawing.Color.White
        Me.lblLot.Location = New System.Drawing.Point(145, 141)
        Me.lblLot.Name = "lblLot"
        Me.lblLot.Size = New System.Drawing.Size(86, 13)
        Me.lblLot.TabIndex = 113
        Me.lblLot.Text = "Consignment Lot"
        '
        'cboLot
        '
        Me.cboLot.DisplayColumns = Nothing
        Me.cboLot.DisplaySeperator = ""
        Me.cboLot.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLot.ExactMatch = True
        Me.cboLot.FormattingEnabled = True
        Me.cboLot.Location = New System.Drawing.Point(148, 157)
        Me.cboLot.Name = "cboLot"
        Me.cboLot.Size = New System.Drawing.Size(136, 21)
        Me.cboLot.SupressKeys = False
        Me.cboLot.TabIndex = 114
        '
        'grpCategory
        '
        Me.grpCategory.BackColor = System.Drawing.Color.DimGray
        Me.grpCategory.Controls.Add(Me.optPackaging)
        Me.grpCategory.Controls.Add(Me.optProduce)
        Me.grpCategory.ForeColor = System.Drawing.Color.White
        Me.grpCategory.Location = New System.Drawing.Point(566, 46)
        Me.grpCategory.Name = "grpCategory"
        Me.grpCategory.Size = New System.Drawing.Size(84, 95)
        Me.grpCategory.TabIndex = 115
        Me.grpCategory.TabStop = False
        Me.grpCategory.Text = "Category"
        '
        'optPackaging
        '
        Me.optPackaging.AutoSize = True
        Me.optPackaging.BackColor = System.Drawing.Color.DimGray
        Me.optPackaging.ForeColor = System.Drawing.Color.White
        Me.optPackaging.Location = New System.Drawing.Point(7, 41)
        Me.optPackaging.Name = "optPackaging"
        Me.optPackaging.Size = New System.Drawing.Size(76, 17)
        Me.optPackaging.TabIndex = 71
        Me.optPackaging.Text = "Packaging"
        Me.optPackaging.UseVisualStyleBackColor = False
        '
        'optProduce
        '
        Me.optProduce.AutoSize = True
        Me.optProduce.BackColor = System.Drawing.Color.DimGray
        Me.optProduce.Checked = True
        Me.optProduce.ForeColor = System.Drawing.Color.White
        Me.optProduce.Location = New System.Drawing.Point(7, 17)
        Me.optProduce.Name = "optProduce"
        Me.optProduce.Size = New System.Drawing.Size(65, 17)
        Me.optProduce.TabIndex = 70
        Me.optProduce.TabStop = True
        Me.optProduce.Text = "Produce"
        Me.optProduce.UseVisualStyleBackColor = False
        '
        'lblVariety
        '
        Me.lblVariety.AutoSize = True
        Me.lblVariety.BackColor = System.Drawing.Color.DimGray
        Me.lblVariety.ForeColor = System.Drawing.Color.White
        Me.lblVariety.Location = New System.Drawing.Point(262, 58)
        Me.lblVariety.Name = "lblVariety"
        Me.lblVariety.Size = New System.Drawing.Size(39, 13)
        Me.lblVariety.TabIndex = 116
        Me.lblVariety.Text = "Variety"
        '
        'cboVariety
        '
        Me.cboVariety.DisplayColumns = Nothing
        Me.cboVariety.DisplaySeperator = ""
        Me.cboVariety.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboVariety.ExactMatch = True
        Me.cboVariety.FormattingEnabled = True
        Me.cboVariety.Location = New System.Drawing.Point(264, 74)
        Me.cboVariety.Name = "cboVariety"
        Me.cboVariety.Size = New System.Drawing.Size(144, 21)
        Me.cboVariety.SupressKeys = False
        Me.cboVariety.TabIndex = 117
        '
        'lblSupplier
        '
        Me.lblSupplier.AutoSize = True
        Me.lblSupplier.BackColor = System.Drawing.Color.DimGray
        Me.lblSupplier.ForeColor = System.Drawing.Color.White
        Me.lblSupplier.Location = New System.Drawing.Point(6, 98)
        Me.lblSupplier.Name = "lblSupplier"
        Me.lblSupplier.Size = New System.Drawing.Size(45, 13)
        Me.lblSupplier.TabIndex = 118
        Me.lblSupplier.Text = "Supplier"
        '
        'cboSupplier
        '
        Me.cboSupplier.DisplayColumns = Nothing
        Me.cboSupplier.DisplaySeperator = ""
        Me.cboSupplier.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSupplier.ExactMatch = True
        Me.cboSupplier.FormattingEnabled = True
        Me.cboSupplier.Location = New System.Drawing.Point(6, 114)
        Me.cboSupplier.Name = "cboSupplier"
        Me.cboSupplier.Size = New System.Drawing.Size(251, 21)
        Me.cboSupplier.SupressKeys = False
        Me.cboSupplier.TabIndex = 119
        '
        'grpFilters
        '
        Me.grpFilters.BackColor = System.Drawing.Color.DimGray
        Me.grpFilters.Controls.Add(Me.Label7)
        Me.grpFilters.Controls.Add(Me.cboField)
        Me.grpFilters.Controls.Add(Me.Label6)
        Me.grpFilters.Controls.Add(Me.cboTag)
        Me.grpFilters.Controls.Add(Me.pnlDateFilters)
        Me.grpFilters.Controls.Add(Me.chkDateFilters)
        Me.grpFilters.Controls.Add(Me.lblProduct)
        Me.grpFilters.Controls.Add(Me.cboProduct)
        Me.grpFilters.Controls.Add(Me.cboPalletClass)
        Me.grpFilters.Controls.Add(Me.lblPalletClass)
        Me.grpFilters.Controls.Add(Me.lblProductGroup)
        Me.grpFilters.Controls.Add(Me.lblVariety)
        Me.grpFilters.Controls.Add(Me.cboSupplier)
        Me.grpFilters.Controls.Add(Me.cboProductGroup)
        Me.grpFilters.Controls.Add(Me.lblLot)
        Me.grpFilters.Controls.Add(Me.lblSupplier)
        Me.grpFilters.Controls.Add(Me.cboColdStores)
        Me.grpFilters.Controls.Add(Me.cboVariety)
        Me.grpFilters.Controls.Add(Me.lblColdStores)
        Me.grpFilters.Controls.Add(Me.lblPreferedCustomer)
        Me.grpFilters.Controls.Add(Me.cboPreferedCustomer)
        Me.grpFilters.Controls.Add(Me.cboLot)
        Me.grpFilters.ForeColor = System.Drawing.Color.White
        Me.grpFilters.Location = New System.Drawing.Point(3, 45)
        Me.grpFilters.Name = "grpFilters"
        Me.grpFilters.Size = New System.Drawing.Size(556, 223)
        Me.grpFilters.TabIndex = 120
        Me.grpFilters.TabStop = False
        Me.grpFilters.Text = "Filters"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.DimGray
        Me.Label7.ForeColor = System.Drawing.Color.White
        Me.Label7.Location = New System.Drawing.Point(6, 181)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(29, 13)
        Me.Label7.TabIndex = 137
        Me.Label7.Text = "Field"
        '
        'cboField
        '
        Me.cboField.DisplayColumns = Nothing
        Me.cboField.DisplaySeperator = ""
        Me.cboField.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboField.ExactMatch = True
        Me.cboField.FormattingEnabled = True
        Me.cboField.Location = New System.Drawing.Point(6, 196)
        Me.cboField.Name = "cboField"
        Me.cboField.Size = New System.Drawing.Size(144, 21)
        Me.cboField.SupressKeys = False
        Me.cboField.TabIndex = 136
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(287, 141)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(26, 13)
        Me.Label6.TabIndex = 135
        Me.Label6.Text = "Tag"
        '
        'cboTag
        '
        Me.cboTag.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTag.FormattingEnabled = True
        Me.cboTag.Location = New System.Drawing.Point(290, 157)
        Me.cboTag.Name = "cboTag"
        Me.cboTag.Size = New System.Drawing.Size(117, 21)
        Me.cboTag.TabIndex = 134
        '
        'pnlDateFilters
        '
        Me.pnlDateFilters.Controls.Add(Me.lblDateTo)
        Me.pnlDateFilters.Controls.Add(Me.dtpRawMaterialDateTo)
        Me.pnlDateFilters.Controls.Add(Me.lblDateFrom)
        Me.pnlDateFilters.Controls.Add(Me.dtpRawMaterialDateFrom)
        Me.pnlDateFilters.Location = New System.Drawing.Point(417, 95)
        Me.pnlDateFilters.Name = "pnlDateFilters"
        Me.pnlDateFilters.Size = New System.Drawing.Size(132, 87)
        Me.pnlDateFilters.TabIndex = 133
        '
        'lblDateTo
        '
        Me.lblDateTo.AutoSize = True
        Me.lblDateTo.Location = New System.Drawing.Point(6, 42)
        Me.lblDateTo.Name = "lblDateTo"
        Me.lblDateTo.Size = New System.Drawing.Size(46, 13)
        Me.lblDateTo.TabIndex = 130
        Me.lblDateTo.Text = "Date To"
        '
        'dtpRawMaterialDateTo
        '
        Me.dtpRawMaterialDateTo.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpRawMaterialDateTo.Location = New System.Drawing.Point(6, 60)
        Me.dtpRawMaterialDateTo.Name = "dtpRawMaterialDateTo"
        Me.dtpRawMaterialDateTo.Size = New System.Drawing.Size(122, 20)
        Me.dtpRawMaterialDateTo.TabIndex = 128
        '
        'lblDateFrom
        '
        Me.lblDateFrom.AutoSize = True
        Me.lblDateFrom.Location = New System.Drawing.Point(6, 5)
        Me.lblDateFrom.Name = "lblDateFrom"
        Me.lblDateFrom.Size = New System.Drawing.Size(56, 13)
        Me.lblDateFrom.TabIndex = 129
        Me.lblDateFrom.Text = "Date From"
        '
        'dtpRawMaterialDateFrom
        '
        Me.dtpRawMaterialDateFrom.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpRawMaterialDateFrom.Location = New System.Drawing.Point(6, 18)
        Me.dtpRawMaterialDateFrom.Name = "dtpRawMaterialDateFrom"
        Me.dtpRawMaterialDateFrom.Size = New System.Drawing.Size(122, 20)
        Me.dtpRawMaterialDateFrom.TabIndex = 127
        '
        'chkDateFilters
        '
        Me.chkDateFilters.AutoSize = True
        Me.chkDateFilters.BackColor = System.Drawing.Color.DimGray
        Me.chkDateFilters.ForeColor = System.Drawing.Color.White
        Me.chkDateFilters.Location = New System.Drawing.Point(423, 77)
        Me.chkDateFilters.Name = "chkDateFilters"
        Me.chkDateFilters.Size = New System.Drawing.Size(116, 17)
        Me.chkDateFilters.TabIndex = 132
        Me.chkDateFilters.Text = "Date Filter Enabled"
        Me.chkDateFilters.UseVisualStyleBackColor = False
        '
        'lblProduct
        '
        Me.lblProduct.AutoSize = True
        Me.lblProduct.BackColor = System.Drawing.Color.DimGray
        Me.lblProduct.ForeColor = System.Drawing.Color.White
        Me.lblProduct.Location = New System.Drawing.Point(213, 16)
        Me.lblProduct.Name = "lblProduct"
        Me.lblProduct.Size = New System.Drawing.Size(44, 13)
        Me.lblProduct.TabIndex = 127
        Me.lblProduct.Text = "Product"
        '
        'cboProduct
        '
        Me.cboProduct.DisplayColumns = Nothing
        Me.cboProduct.DisplaySeperator = ""
        Me.cboProduct.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProduct.ExactMatch = True
        Me.cboProduct.FormattingEnabled = True
        Me.cboProduct.Location = New System.Drawing.Point(213, 33)
        Me.cboProduct.Name = "cboProduct"
        Me.cboProduct.Size = New System.Drawing.Size(287, 21)
        Me.cboProduct.SupressKeys = False
        Me.cboProduct.TabIndex = 127
        '
        'cboPalletClass
        '
        Me.cboPalletClass.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPalletClass.FormattingEnabled = True
        Me.cboPalletClass.Location = New System.Drawing.Point(263, 114)
        Me.cboPalletClass.Name = "cboPalletClass"
        Me.cboPalletClass.Size = New System.Drawing.Size(145, 21)
        Me.cboPalletClass.TabIndex = 121
        '
        'lblPalletClass
        '
        Me.lblPalletClass.AutoSize = True
        Me.lblPalletClass.BackColor = System.Drawing.Color.DimGray
        Me.lblPalletClass.ForeColor = System.Drawing.Color.White
        Me.lblPalletClass.Location = New System.Drawing.Point(262, 98)
        Me.lblPalletClass.Name = "lblPalletClass"
        Me.lblPalletClass.Size = New System.Drawing.Size(61, 13)
        Me.lblPalletClass.TabIndex = 120
        Me.lblPalletClass.Text = "Pallet Class"
        '
        'grpConsignmentFilters
        '
        Me.grpConsignmentFilters.BackColor = System.Drawing.Color.DimGray
        Me.grpConsignmentFilters.Controls.Add(Me.chkIncludeChildPallets)
        Me.grpConsignmentFilters.Controls.Add(Me.grpConsignmentReportType)
        Me.grpConsignmentFilters.Controls.Add(Me.pnlConsignmentDateRange)
        Me.grpConsignmentFilters.ForeColor = System.Drawing.Color.White
        Me.grpConsignmentFilters.Location = New System.Drawing.Point(4, 46)
        Me.grpConsignmentFilters.Name = "grpConsignmentFilters"
        Me.grpConsignmentFilters.Size = New System.Drawing.Size(407, 146)
        Me.grpConsignmentFilters.TabIndex = 121
        Me.grpConsignmentFilters.TabStop = False
        Me.grpConsignmentFilters.Text = "Filters"
        '
        'chkIncludeChildPallets
        '
        Me.chkIncludeChildPallets.AutoSize = True
        Me.chkIncludeChildPallets.Checked = True
        Me.chkIncludeChildPallets.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkIncludeChildPallets.Location = New System.Drawing.Point(178, 114)
        Me.chkIncludeChildPallets.Name = "chkIncludeChildPallets"
        Me.chkIncludeChildPallets.Size = New System.Drawing.Size(146, 17)
        Me.chkIncludeChildPallets.TabIndex = 1
        Me.chkIncludeChildPallets.Text = "Include Split/Child Pallets"
        Me.chkIncludeChildPallets.UseVisualStyleBackColor = True
        '
        'grpConsignmentReportType
        '
        Me.grpConsignmentReportType.Controls.Add(Me.optConsignmentDateRange)
        Me.grpConsignmentReportType.Controls.Add(Me.optConsigmentStock)
        Me.grpConsignmentReportType.ForeColor = System.Drawing.Color.White
        Me.grpConsignmentReportType.Location = New System.Drawing.Point(6, 16)
        Me.grpConsignmentReportType.Name = "grpConsignmentReportType"
        Me.grpConsignmentReportType.Size = New System.Drawing.Size(246, 41)
        Me.grpConsignmentReportType.TabIndex = 75
        Me.grpConsignmentReportType.TabStop = False
        Me.grpConsignmentReportType.Text = "Report Type"
        '
        'optConsignmentDateRange
        '
        Me.optConsignmentDateRange.AutoSize = True
        Me.optConsignmentDateRange.Location = New System.Drawing.Point(101, 15)
        Me.optConsignmentDateRange.Name = "optConsignmentDateRange"
        Me.optConsignmentDateRange.Size = New System.Drawing.Size(142, 17)
        Me.optConsignmentDateRange.TabIndex = 1
        Me.optConsignmentDateRange.Text = "Historic (By Date Range)"
        Me.optConsignmentDateRange.UseVisualStyleBackColor = True
        '
        'optConsigmentStock
        '
        Me.optConsigmentStock.AutoSize = True
        Me.optConsigmentStock.Checked = True
        Me.optConsigmentStock.Location = New System.Drawing.Point(7, 15)
        Me.optConsigmentStock.Name = "optConsigmentStock"
        Me.optConsigmentStock.Size = New System.Drawing.Size(76, 17)
        Me.optConsigmentStock.TabIndex = 0
        Me.optConsigmentStock.TabStop = True
        Me.optConsigmentStock.Text = "Live Stock"
        Me.optConsigmentStock.UseVisualStyleBackColor = True
        '
        'pnlConsignmentDateRange
        '
        Me.pnlConsignmentDateRange.Controls.Add(Me.Label1)
        Me.pnlConsignmentDateRange.Controls.Add(Me.dtpConsignmentDateTo)
        Me.pnlConsignmentDateRange.Controls.Add(Me.dtpConsignmentDateFrom)
        Me.pnlConsignmentDateRange.Controls.Add(Me.Label3)
        Me.pnlConsignmentDateRange.Location = New System.Drawing.Point(1, 58)
        Me.pnlConsignmentDateRange.Name = "pnlConsignmentDateRange"
        Me.pnlConsignmentDateRange.Size = New System.Drawing.Size(401, 50)
        Me.pnlConsignmentDateRange.TabIndex = 74
        Me.pnlConsignmentDateRange.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.DimGray
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(7, 3)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(56, 13)
        Me.Label1.TabIndex = 70
        Me.Label1.Text = "Date From"
        '
        'dtpConsignmentDateTo
        '
        Me.dtpConsignmentDateTo.Location = New System.Drawing.Point(177, 22)
        Me.dtpConsignmentDateTo.Name = "dtpConsignmentDateTo"
        Me.dtpConsignmentDateTo.Size = New System.Drawing.Size(138, 20)
        Me.dtpConsignmentDateTo.TabIndex = 73
        '
        'dtpConsignmentDateFrom
        '
        Me.dtpConsignmentDateFrom.Location = New System.Drawing.Point(7, 22)
        Me.dtpConsignmentDateFrom.Name = "dtpConsignmentDateFrom"
        Me.dtpConsignmentDateFrom.Size = New System.Drawing.Size(138, 20)
        Me.dtpConsignmentDateFrom.TabIndex = 71
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.DimGray
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(174, 3)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(46, 13)
        Me.Label3.TabIndex = 72
        Me.Label3.Text = "Date To"
        '
        'cmdSearch
        '
        Me.cmdSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSearch.BackColor = System.Drawing.Color.PaleTurquoise
        Me.cmdSearch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSearch.Image = Global.Stock_Reports.My.Resources.Resources.Search
        Me.cmdSearch.Location = New System.Drawing.Point(1109, 10)
        Me.cmdSearch.Name = "cmdSearch"
        Me.cmdSearch.Size = New System.Drawing.Size(20, 20)
        Me.cmdSearch.TabIndex = 66
        Me.cmdSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSearch.UseVisualStyleBackColor = False
        '
        'btnExport
        '
        Me.btnExport.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExport.BackColor = System.Drawing.Color.BurlyWood
        Me.btnExport.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnExport.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExport.Image = Global.Stock_Reports.My.Resources.Resources.Excel
        Me.btnExport.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnExport.Location = New System.Drawing.Point(1074, 128)
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Size = New System.Drawing.Size(90, 58)
        Me.btnExport.TabIndex = 77
        Me.btnExport.Text = "EXPORT"
        Me.btnExport.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.btnExport.UseVisualStyleBackColor = False
        '
        'cmdReprint
        '
        Me.cmdReprint.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdReprint.BackColor = System.Drawing.Color.LightSalmon
        Me.cmdReprint.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdReprint.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdReprint.Image = Global.Stock_Reports.My.Resources.Resources.print
        Me.cmdReprint.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdReprint.Location = New System.Drawing.Point(1074, 45)
        Me.cmdReprint.Name = "cmdReprint"
        Me.cmdReprint.Size = New System.Drawing.Size(90, 58)
        Me.cmdReprint.TabIndex = 81
        Me.cmdReprint.Text = "RE-PRINT PALLET"
        Me.cmdReprint.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdReprint.UseVisualStyleBackColor = False
        '
        'cmdRefresh
        '
        Me.cmdRefresh.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdRefresh.BackColor = System.Drawing.Color.Beige
        Me.cmdRefresh.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdRefresh.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRefresh.Image = Global.Stock_Reports.My.Resources.Resources.Refresh
        Me.cmdRefresh.Location = New System.Drawing.Point(1138, 10)
        Me.cmdRefresh.Name = "cmdRefresh"
        Me.cmdRefresh.Size = New System.Drawing.Size(20, 20)
        Me.cmdRefresh.TabIndex = 79
        Me.cmdRefresh.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdRefresh.UseVisualStyleBackColor = False
        '
        'cmdPrint
        '
        Me.cmdPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPrint.BackColor = System.Drawing.Color.BurlyWood
        Me.cmdPrint.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdPrint.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPrint.Image = Global.Stock_Reports.My.Resources.Resources.print
        Me.cmdPrint.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdPrint.Location = New System.Drawing.Point(983, 45)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.Size = New System.Drawing.Size(90, 58)
        Me.cmdPrint.TabIndex = 77
        Me.cmdPrint.Text = "REPORT"
        Me.cmdPrint.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdPrint.UseVisualStyleBackColor = False
        '
        'grpPackagingFilters
        '
        Me.grpPackagingFilters.BackColor = System.Drawing.Color.DimGray
        Me.grpPackagingFilters.Controls.Add(Me.cboPackagingProductGroup)
        Me.grpPackagingFilters.Controls.Add(Me.Label8)
        Me.grpPackagingFilters.Controls.Add(Me.chkPackaging_ValidOnly)
        Me.grpPackagingFilters.ForeColor = System.Drawing.Color.White
        Me.grpPackagingFilters.Location = New System.Drawing.Point(5, 46)
        Me.grpPackagingFilters.Name = "grpPackagingFilters"
        Me.grpPackagingFilters.Size = New System.Drawing.Size(407, 146)
        Me.grpPackagingFilters.TabIndex = 122
        Me.grpPackagingFilters.TabStop = False
        Me.grpPackagingFilters.Text = "Packaging Filters"
        Me.grpPackagingFilters.Visible = False
        '
        'chkPackaging_ValidOnly
        '
        Me.chkPackaging_ValidOnly.AutoSize = True
        Me.chkPackaging_ValidOnly.Checked = True
        Me.chkPackaging_ValidOnly.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPackaging_ValidOnly.Location = New System.Drawing.Point(10, 29)
        Me.chkPackaging_ValidOnly.Name = "chkPackaging_ValidOnly"
        Me.chkPackaging_ValidOnly.Size = New System.Drawing.Size(170, 17)
        Me.chkPackaging_ValidOnly.TabIndex = 0
        Me.chkPackaging_ValidOnly.Text = "Show valid (in date) stock only"
        Me.chkPackaging_ValidOnly.UseVisualStyleBackColor = True
        '
        'lblChildPallets
        '
        Me.lblChildPallets.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblChildPallets.AutoSize = True
        Me.lblChildPallets.BackColor = System.Drawing.Color.DimGray
        Me.lblChildPallets.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblChildPallets.ForeColor = System.Drawing.Color.LightCoral
        Me.lblChildPallets.Location = New System.Drawing.Point(573, 219)
        Me.lblChildPallets.Name = "lblChildPallets"
        Me.lblChildPallets.Size = New System.Drawing.Size(564, 18)
        Me.lblChildPallets.TabIndex = 123
        Me.lblChildPallets.Text = "WARNING- Hiding Child Pallets May Show Incorrect Current Stock Values"
        '
        'lblCurrentQuantity
        '
        Me.lblCurrentQuantity.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.lblCurrentQuantity.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurrentQuantity.Location = New System.Drawing.Point(15, 526)
        Me.lblCurrentQuantity.Name = "lblCurrentQuantity"
        Me.lblCurrentQuantity.Size = New System.Drawing.Size(1141, 18)
        Me.lblCurrentQuantity.TabIndex = 125
        Me.lblCurrentQuantity.Text = "<Total Sum Quantity>"
        Me.lblCurrentQuantity.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCommonDenominatorUnits
        '
        Me.lblCommonDenominatorUnits.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.lblCommonDenominatorUnits.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCommonDenominatorUnits.ForeColor = System.Drawing.Color.RoyalBlue
        Me.lblCommonDenominatorUnits.Location = New System.Drawing.Point(15, 544)
        Me.lblCommonDenominatorUnits.Name = "lblCommonDenominatorUnits"
        Me.lblCommonDenominatorUnits.Size = New System.Drawing.Size(1141, 18)
        Me.lblCommonDenominatorUnits.TabIndex = 126
        Me.lblCommonDenominatorUnits.Text = "<Total Common DenomintorUnits>"
        Me.lblCommonDenominatorUnits.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.DimGray
        Me.Label8.ForeColor = System.Drawing.Color.White
        Me.Label8.Location = New System.Drawing.Point(181, 29)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(76, 13)
        Me.Label8.TabIndex = 122
        Me.Label8.Text = "Product Group"
        '
        'cboPackagingProductGroup
        '
        Me.cboPackagingProductGroup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPackagingProductGroup.FormattingEnabled = True
        Me.cboPackagingProductGroup.Location = New System.Drawing.Point(184, 45)
        Me.cboPackagingProductGroup.Name = "cboPackagingProductGroup"
        Me.cboPackagingProductGroup.Size = New System.Drawing.Size(190, 21)
        Me.cboPackagingProductGroup.TabIndex = 123
        '
        'frmStock_Report
        '
        Me.AcceptButton = Me.cmdSearch
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1170, 574)
        Me.Controls.Add(Me.grpFilters)
        Me.Controls.Add(Me.lblCommonDenominatorUnits)
        Me.Controls.Add(Me.lblCurrentQuantity)
        Me.Controls.Add(Me.lblChildPallets)
        Me.Controls.Add(Me.grpPackagingFilters)
        Me.Controls.Add(Me.btnExport)
        Me.Controls.Add(Me.grpConsignmentFilters)
        Me.Controls.Add(Me.grpCategory)
        Me.Controls.Add(Me.chkAutoPrint)
        Me.Controls.Add(Me.cmdReprint)
        Me.Controls.Add(Me.grpRAG)
        Me.Controls.Add(Me.cmdRefresh)
        Me.Controls.Add(Me.lblStockReport)
        Me.Controls.Add(Me.cmdPrint)
        Me.Controls.Add(Me.grpProduct)
        Me.Controls.Add(Me.grpType)
        Me.Controls.Add(Me.dgStock)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cmdSearch)
        Me.Controls.Add(Me.txtSearch)
        Me.Controls.Add(Me.ShapeContainer1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmStock_Report"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Stock Reporting || Stock | Stock Reports | Stock Report"
        CType(Me.dgStock, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpType.ResumeLayout(False)
        Me.grpType.PerformLayout()
        Me.grpProduct.ResumeLayout(False)
        Me.grpProduct.PerformLayout()
        Me.grpRAG.ResumeLayout(False)
        Me.grpRAG.PerformLayout()
        Me.grpCategory.ResumeLayout(False)
        Me.grpCategory.PerformLayout()
        Me.grpFilters.ResumeLayout(False)
        Me.grpFilters.PerformLayout()
        Me.pnlDateFilters.ResumeLayout(False)
        Me.pnlDateFilters.PerformLayout()
        Me.grpConsignmentFilters.ResumeLayout(False)
        Me.grpConsignmentFilters.PerformLayout()
        Me.grpConsignmentReportType.ResumeLayout(False)
        Me.grpConsignmentReportType.PerformLayout()
        Me.pnlConsignmentDateRange.ResumeLayout(False)
        Me.pnlConsignmentDateRange.PerformLayout()
        Me.grpPackagingFilters.ResumeLayout(False)
        Me.grpPackagingFilters.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ShapeContainer1 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents RectangleShape2 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape1 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents optPallet As System.Windows.Forms.RadioButton
    Friend WithEvents optSummary As System.Windows.Forms.RadioButton
    Friend WithEvents lblProductGroup As System.Windows.Forms.Label
    Friend WithEvents cboProductGroup As EvtaVio.WELTERACombo
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmdSearch As System.Windows.Forms.Button
    Friend WithEvents txtSearch As System.Windows.Forms.TextBox
    Friend WithEvents dgStock As System.Windows.Forms.DataGridView
    Friend WithEvents grpType As System.Windows.Forms.GroupBox
    Friend WithEvents cboColdStores As EvtaVio.WELTERACombo
    Friend WithEvents lblColdStores As System.Windows.Forms.Label
    Friend WithEvents optFinished As System.Windows.Forms.RadioButton
    Friend WithEvents optRaw As System.Windows.Forms.RadioButton
    Friend WithEvents grpProduct As System.Windows.Forms.GroupBox
    Friend WithEvents cmdPrint As System.Windows.Forms.Button
    Friend WithEvents lblStockReport As System.Windows.Forms.Label
    Friend WithEvents cmdRefresh As System.Windows.Forms.Button
    Friend WithEvents grpRAG As System.Windows.Forms.GroupBox
    Friend WithEvents cboRAGStatus As EvtaVio.WELTERACombo
    Friend WithEvents lblNextQACheck As System.Windows.Forms.Label
    Friend WithEvents cboNextQACheckDays As EvtaVio.WELTERACombo
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmdReprint As System.Windows.Forms.Button
    Friend WithEvents chkAutoPrint As CheckBox
    Friend WithEvents lblPreferedCustomer As Label
    Friend WithEvents cboPreferedCustomer As EvtaVio.WELTERACombo
    Friend WithEvents lblLot As Label
    Friend WithEvents cboLot As EvtaVio.WELTERACombo
    Friend WithEvents Label5 As Label
    Friend WithEvents grpCategory As GroupBox
    Friend WithEvents optPackaging As RadioButton
    Friend WithEvents optProduce As RadioButton
    Friend WithEvents lblVariety As Label
    Friend WithEvents cboVariety As EvtaVio.WELTERACombo
    Friend WithEvents lblSupplier As Label
    Friend WithEvents cboSupplier As EvtaVio.WELTERACombo
    Friend WithEvents grpFilters As GroupBox
    Friend WithEvents optConsignment As RadioButton
    Friend WithEvents grpConsignmentFilters As GroupBox
    Friend WithEvents dtpConsignmentDateTo As DateTimePicker
    Friend WithEvents Label3 As Label
    Friend WithEvents dtpConsignmentDateFrom As DateTimePicker
    Friend WithEvents Label1 As Label
    Friend WithEvents grpConsignmentReportType As GroupBox
    Friend WithEvents optConsignmentDateRange As RadioButton
    Friend WithEvents optConsigmentStock As RadioButton
    Friend WithEvents pnlConsignmentDateRange As Panel
    Friend WithEvents btnExport As Button
    Friend WithEvents grpPackagingFilters As GroupBox
    Friend WithEvents chkPackaging_ValidOnly As CheckBox
    Friend WithEvents chkIncludeChildPallets As CheckBox
    Friend WithEvents lblChildPallets As Label
    Friend WithEvents cboPalletClass As ComboBox
    Friend WithEvents lblPalletClass As Label
    Friend WithEvents lblCurrentQuantity As Label
    Friend WithEvents lblCommonDenominatorUnits As Label
    Friend WithEvents lblProduct As Label
    Friend WithEvents cboProduct As EvtaVio.WELTERACombo
    Friend WithEvents dtpRawMaterialDateFrom As DateTimePicker
    Friend WithEvents lblDateFrom As Label
    Friend WithEvents dtpRawMaterialDateTo As DateTimePicker
    Friend WithEvents lblDateTo As Label
    Friend WithEvents chkDateFilters As CheckBox
    Friend WithEvents pnlDateFilters As Panel
    Friend WithEvents Label6 As Label
    Friend WithEvents cboTag As ComboBox
    Friend WithEvents Label7 As Label
    Friend WithEvents cboField As EvtaVio.WELTERACombo
    Friend WithEvents Label8 As Label
    Friend WithEvents cboPackagingProductGroup As ComboBox
End Class
