<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConsignments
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConsignments))
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.RectangleShape2 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.RectangleShape1 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.lblYield = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmdSearch = New System.Windows.Forms.Button()
        Me.txtSearch = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.dtpDateTo = New System.Windows.Forms.DateTimePicker()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.dtpDateFrom = New System.Windows.Forms.DateTimePicker()
        Me.dgConsignments = New System.Windows.Forms.DataGridView()
        Me.optSummary = New System.Windows.Forms.RadioButton()
        Me.optPallets = New System.Windows.Forms.RadioButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cboProductGroup = New EvtaVio.WELTERACombo()
        Me.cmdPrint = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cboPlot = New EvtaVio.WELTERACombo()
        Me.lblPlotReference = New System.Windows.Forms.Label()
        Me.chkOwnSupplier = New System.Windows.Forms.CheckBox()
        Me.cboSupplier = New EvtaVio.WELTERACombo()
        Me.chkAutoPrint = New System.Windows.Forms.CheckBox()
        Me.lblSupplier = New System.Windows.Forms.Label()
        Me.cboGang = New EvtaVio.WELTERACombo()
        Me.lblGang = New System.Windows.Forms.Label()
        Me.cboVariety = New EvtaVio.WELTERACombo()
        Me.lblVariety = New System.Windows.Forms.Label()
        Me.lblTotalQuantityTitle = New System.Windows.Forms.Label()
        Me.lblTotalQuantity = New System.Windows.Forms.Label()
        Me.lblTotalWeightTitle = New System.Windows.Forms.Label()
        Me.lblTotalWeight = New System.Windows.Forms.Label()
        Me.lblCommonDenominator = New System.Windows.Forms.Label()
        Me.cboVehicles = New EvtaVio.WELTERACombo()
        Me.lblVehicle = New System.Windows.Forms.Label()
        Me.cboField = New EvtaVio.WELTERACombo()
        Me.lblField = New System.Windows.Forms.Label()
        CType(Me.dgConsignments, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ShapeContainer1
        '
        Me.ShapeContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.RectangleShape2, Me.RectangleShape1})
        Me.ShapeContainer1.Size = New System.Drawing.Size(1289, 636)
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
        Me.RectangleShape2.Size = New System.Drawing.Size(1310, 38)
        '
        'RectangleShape1
        '
        Me.RectangleShape1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RectangleShape1.BackColor = System.Drawing.Color.DimGray
        Me.RectangleShape1.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape1.Location = New System.Drawing.Point(0, 0)
        Me.RectangleShape1.Name = "RectangleShape1"
        Me.RectangleShape1.Size = New System.Drawing.Size(1310, 126)
        '
        'lblYield
        '
        Me.lblYield.AutoSize = True
        Me.lblYield.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblYield.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblYield.ForeColor = System.Drawing.Color.White
        Me.lblYield.Location = New System.Drawing.Point(12, 9)
        Me.lblYield.Name = "lblYield"
        Me.lblYield.Size = New System.Drawing.Size(270, 23)
        Me.lblYield.TabIndex = 84
        Me.lblYield.Text = "CONSIGNMENT RECEIPTS"
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(897, 15)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(47, 13)
        Me.Label2.TabIndex = 87
        Me.Label2.Text = "Search"
        '
        'cmdSearch
        '
        Me.cmdSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSearch.BackColor = System.Drawing.Color.PaleTurquoise
        Me.cmdSearch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSearch.Image = My.Resources.Resources.Search
        Me.cmdSearch.Location = New System.Drawing.Point(1261, 12)
        Me.cmdSearch.Name = "cmdSearch"
        Me.cmdSearch.Size = New System.Drawing.Size(20, 20)
        Me.cmdSearch.TabIndex = 86
        Me.cmdSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSearch.UseVisualStyleBackColor = False
        '
        'txtSearch
        '
        Me.txtSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSearch.Location = New System.Drawing.Point(950, 12)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(305, 20)
        Me.txtSearch.TabIndex = 85
        '
        'Label1
        '
        Me.Label1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.DimGray
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(13, 85)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(46, 13)
        Me.Label1.TabIndex = 91
        Me.Label1.Text = "Date To"
        '
        'dtpDateTo
        '
        Me.dtpDateTo.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDateTo.Location = New System.Drawing.Point(16, 101)
        Me.dtpDateTo.Name = "dtpDateTo"
        Me.dtpDateTo.Size = New System.Drawing.Size(115, 20)
        Me.dtpDateTo.TabIndex = 90
        '
        'Label3
        '
        Me.Label3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.DimGray
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(13, 42)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(56, 13)
        Me.Label3.TabIndex = 89
        Me.Label3.Text = "Date From"
        '
        'dtpDateFrom
        '
        Me.dtpDateFrom.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDateFrom.Location = New System.Drawing.Point(16, 58)
        Me.dtpDateFrom.Name = "dtpDateFrom"
        Me.dtpDateFrom.Size = New System.Drawing.Size(115, 20)
        Me.dtpDateFrom.TabIndex = 88
        '
        'dgConsignments
        '
        Me.dgConsignments.AllowUserToAddRows = False
        Me.dgConsignments.AllowUserToDeleteRows = False
        Me.dgConsignments.AllowUserToResizeRows = False
        Me.dgConsignments.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgConsignments.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.dgConsignments.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgConsignments.Location = New System.Drawing.Point(3, 135)
        Me.dgConsignments.MultiSelect = False
        Me.dgConsignments.Name = "dgConsignments"
        Me.dgConsignments.ReadOnly = True
        Me.dgConsignments.RowHeadersVisible = False
        Me.dgConsignments.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgConsignments.Size = New System.Drawing.Size(1278, 448)
        Me.dgConsignments.TabIndex = 92
        '
        'optSummary
        '
        Me.optSummary.AutoSize = True
        Me.optSummary.BackColor = System.Drawing.Color.DimGray
        Me.optSummary.Checked = True
        Me.optSummary.ForeColor = System.Drawing.Color.White
        Me.optSummary.Location = New System.Drawing.Point(14, 18)
        Me.optSummary.Name = "optSummary"
        Me.optSummary.Size = New System.Drawing.Size(68, 17)
        Me.optSummary.TabIndex = 93
        Me.optSummary.TabStop = True
        Me.optSummary.Text = "Summary"
        Me.optSummary.UseVisualStyleBackColor = False
        '
        'optPallets
        '
        Me.optPallets.AutoSize = True
        Me.optPallets.BackColor = System.Drawing.Color.DimGray
        Me.optPallets.ForeColor = System.Drawing.Color.White
        Me.optPallets.Location = New System.Drawing.Point(103, 19)
        Me.optPallets.Name = "optPallets"
        Me.optPallets.Size = New System.Drawing.Size(56, 17)
        Me.optPallets.TabIndex = 94
        Me.optPallets.Text = "Pallets"
        Me.optPallets.UseVisualStyleBackColor = False
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.DimGray
        Me.GroupBox1.Controls.Add(Me.optPallets)
        Me.GroupBox1.Controls.Add(Me.optSummary)
        Me.GroupBox1.ForeColor = System.Drawing.Color.White
        Me.GroupBox1.Location = New System.Drawing.Point(137, 58)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(180, 58)
        Me.GroupBox1.TabIndex = 95
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Report Type"
        '
        'cboProductGroup
        '
        Me.cboProductGroup.DisplayColumns = Nothing
        Me.cboProductGroup.DisplaySeperator = ""
        Me.cboProductGroup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProductGroup.ExactMatch = True
        Me.cboProductGroup.FormattingEnabled = True
        Me.cboProductGroup.Location = New System.Drawing.Point(564, 101)
        Me.cboProductGroup.Name = "cboProductGroup"
        Me.cboProductGroup.Size = New System.Drawing.Size(197, 21)
        Me.cboProductGroup.SupressKeys = False
        Me.cboProductGroup.TabIndex = 96
        '
        'cmdPrint
        '
        Me.cmdPrint.BackColor = System.Drawing.Color.Aqua
        Me.cmdPrint.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdPrint.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPrint.Image = My.Resources.Resources.print
        Me.cmdPrint.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdPrint.Location = New System.Drawing.Point(1176, 42)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.Size = New System.Drawing.Size(105, 50)
        Me.cmdPrint.TabIndex = 102
        Me.cmdPrint.Text = "PRINT"
        Me.cmdPrint.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdPrint.UseVisualStyleBackColor = False
        '
        'Label4
        '
        Me.Label4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.DimGray
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(561, 85)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(76, 13)
        Me.Label4.TabIndex = 103
        Me.Label4.Text = "Product Group"
        '
        'cboPlot
        '
        Me.cboPlot.DisplayColumns = Nothing
        Me.cboPlot.DisplaySeperator = ""
        Me.cboPlot.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPlot.ExactMatch = True
        Me.cboPlot.FormattingEnabled = True
        Me.cboPlot.Location = New System.Drawing.Point(970, 61)
        Me.cboPlot.Name = "cboPlot"
        Me.cboPlot.Size = New System.Drawing.Size(197, 21)
        Me.cboPlot.SupressKeys = False
        Me.cboPlot.TabIndex = 104
        '
        'lblPlotReference
        '
        Me.lblPlotReference.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPlotReference.AutoSize = True
        Me.lblPlotReference.BackColor = System.Drawing.Color.DimGray
        Me.lblPlotReference.ForeColor = System.Drawing.Color.White
        Me.lblPlotReference.Location = New System.Drawing.Point(968, 45)
        Me.lblPlotReference.Name = "lblPlotReference"
        Me.lblPlotReference.Size = New System.Drawing.Size(78, 13)
        Me.lblPlotReference.TabIndex = 105
        Me.lblPlotReference.Text = "Plot Reference"
        '
        'chkOwnSupplier
        '
        Me.chkOwnSupplier.AutoSize = True
        Me.chkOwnSupplier.BackColor = System.Drawing.Color.DimGray
        Me.chkOwnSupplier.Checked = True
        Me.chkOwnSupplier.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkOwnSupplier.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkOwnSupplier.ForeColor = System.Drawing.Color.White
        Me.chkOwnSupplier.Location = New System.Drawing.Point(137, 41)
        Me.chkOwnSupplier.Name = "chkOwnSupplier"
        Me.chkOwnSupplier.Size = New System.Drawing.Size(89, 17)
        Me.chkOwnSupplier.TabIndex = 106
        Me.chkOwnSupplier.TabStop = False
        Me.chkOwnSupplier.Text = "Own Supplier"
        Me.chkOwnSupplier.UseVisualStyleBackColor = False
        '
        'cboSupplier
        '
        Me.cboSupplier.DisplayColumns = Nothing
        Me.cboSupplier.DisplaySeperator = ""
        Me.cboSupplier.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSupplier.ExactMatch = True
        Me.cboSupplier.FormattingEnabled = True
        Me.cboSupplier.Location = New System.Drawing.Point(564, 61)
        Me.cboSupplier.Name = "cboSupplier"
        Me.cboSupplier.Size = New System.Drawing.Size(197, 21)
        Me.cboSupplier.SupressKeys = False
        Me.cboSupplier.TabIndex = 107
        '
        'chkAutoPrint
        '
        Me.chkAutoPrint.AutoSize = True
        Me.chkAutoPrint.BackColor = System.Drawing.Color.DimGray
        Me.chkAutoPrint.Checked = True
        Me.chkAutoPrint.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAutoPrint.ForeColor = System.Drawing.Color.White
        Me.chkAutoPrint.Location = New System.Drawing.Point(1176, 102)
        Me.chkAutoPrint.Name = "chkAutoPrint"
        Me.chkAutoPrint.Size = New System.Drawing.Size(72, 17)
        Me.chkAutoPrint.TabIndex = 112
        Me.chkAutoPrint.Text = "Auto Print"
        Me.chkAutoPrint.UseVisualStyleBackColor = False
        '
        'lblSupplier
        '
        Me.lblSupplier.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSupplier.AutoSize = True
        Me.lblSupplier.BackColor = System.Drawing.Color.DimGray
        Me.lblSupplier.ForeColor = System.Drawing.Color.White
        Me.lblSupplier.Location = New System.Drawing.Point(561, 42)
        Me.lblSupplier.Name = "lblSupplier"
        Me.lblSupplier.Size = New System.Drawing.Size(45, 13)
        Me.lblSupplier.TabIndex = 113
        Me.lblSupplier.Text = "Supplier"
        '
        'cboGang
        '
        Me.cboGang.DisplayColumns = Nothing
        Me.cboGang.DisplaySeperator = ""
        Me.cboGang.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboGang.ExactMatch = True
        Me.cboGang.FormattingEnabled = True
        Me.cboGang.Location = New System.Drawing.Point(767, 61)
        Me.cboGang.Name = "cboGang"
        Me.cboGang.Size = New System.Drawing.Size(197, 21)
        Me.cboGang.SupressKeys = False
        Me.cboGang.TabIndex = 114
        '
        'lblGang
        '
        Me.lblGang.AutoSize = True
        Me.lblGang.BackColor = System.Drawing.Color.DimGray
        Me.lblGang.ForeColor = System.Drawing.Color.White
        Me.lblGang.Location = New System.Drawing.Point(765, 43)
        Me.lblGang.Name = "lblGang"
        Me.lblGang.Size = New System.Drawing.Size(33, 13)
        Me.lblGang.TabIndex = 115
        Me.lblGang.Text = "Gang"
        '
        'cboVariety
        '
        Me.cboVariety.DisplayColumns = Nothing
        Me.cboVariety.DisplaySeperator = ""
        Me.cboVariety.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboVariety.ExactMatch = True
        Me.cboVariety.FormattingEnabled = True
        Me.cboVariety.Location = New System.Drawing.Point(970, 102)
        Me.cboVariety.Name = "cboVariety"
        Me.cboVariety.Size = New System.Drawing.Size(197, 21)
        Me.cboVariety.SupressKeys = False
        Me.cboVariety.TabIndex = 116
        '
        'lblVariety
        '
        Me.lblVariety.AutoSize = True
        Me.lblVariety.BackColor = System.Drawing.Color.DimGray
        Me.lblVariety.ForeColor = System.Drawing.Color.White
        Me.lblVariety.Location = New System.Drawing.Point(967, 83)
        Me.lblVariety.Name = "lblVariety"
        Me.lblVariety.Size = New System.Drawing.Size(39, 13)
        Me.lblVariety.TabIndex = 117
        Me.lblVariety.Text = "Variety"
        '
        'lblTotalQuantityTitle
        '
        Me.lblTotalQuantityTitle.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblTotalQuantityTitle.AutoSize = True
        Me.lblTotalQuantityTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalQuantityTitle.Location = New System.Drawing.Point(326, 586)
        Me.lblTotalQuantityTitle.Name = "lblTotalQuantityTitle"
        Me.lblTotalQuantityTitle.Size = New System.Drawing.Size(131, 20)
        Me.lblTotalQuantityTitle.TabIndex = 118
        Me.lblTotalQuantityTitle.Text = "Total Quantity: "
        '
        'lblTotalQuantity
        '
        Me.lblTotalQuantity.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblTotalQuantity.AutoSize = True
        Me.lblTotalQuantity.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalQuantity.Location = New System.Drawing.Point(463, 586)
        Me.lblTotalQuantity.Name = "lblTotalQuantity"
        Me.lblTotalQuantity.Size = New System.Drawing.Size(29, 20)
        Me.lblTotalQuantity.TabIndex = 119
        Me.lblTotalQuantity.Text = "<>"
        '
        'lblTotalWeightTitle
        '
        Me.lblTotalWeightTitle.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTotalWeightTitle.AutoSize = True
        Me.lblTotalWeightTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalWeightTitle.Location = New System.Drawing.Point(809, 586)
        Me.lblTotalWeightTitle.Name = "lblTotalWeightTitle"
        Me.lblTotalWeightTitle.Size = New System.Drawing.Size(120, 20)
        Me.lblTotalWeightTitle.TabIndex = 120
        Me.lblTotalWeightTitle.Text = "Total Weight: "
        '
        'lblTotalWeight
        '
        Me.lblTotalWeight.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTotalWeight.AutoSize = True
        Me.lblTotalWeight.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalWeight.Location = New System.Drawing.Point(935, 586)
        Me.lblTotalWeight.Name = "lblTotalWeight"
        Me.lblTotalWeight.Size = New System.Drawing.Size(29, 20)
        Me.lblTotalWeight.TabIndex = 121
        Me.lblTotalWeight.Text = "<>"
        '
        'lblCommonDenominator
        '
        Me.lblCommonDenominator.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.lblCommonDenominator.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCommonDenominator.ForeColor = System.Drawing.Color.RoyalBlue
        Me.lblCommonDenominator.Location = New System.Drawing.Point(26, 609)
        Me.lblCommonDenominator.Name = "lblCommonDenominator"
        Me.lblCommonDenominator.Size = New System.Drawing.Size(1141, 18)
        Me.lblCommonDenominator.TabIndex = 127
        Me.lblCommonDenominator.Text = "<Total Common DenomintorUnits>"
        Me.lblCommonDenominator.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cboVehicles
        '
        Me.cboVehicles.DisplayColumns = Nothing
        Me.cboVehicles.DisplaySeperator = ""
        Me.cboVehicles.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboVehicles.ExactMatch = True
        Me.cboVehicles.FormattingEnabled = True
        Me.cboVehicles.Location = New System.Drawing.Point(342, 61)
        Me.cboVehicles.Name = "cboVehicles"
        Me.cboVehicles.Size = New System.Drawing.Size(184, 21)
        Me.cboVehicles.SupressKeys = False
        Me.cboVehicles.TabIndex = 128
        '
        'lblVehicle
        '
        Me.lblVehicle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblVehicle.AutoSize = True
        Me.lblVehicle.BackColor = System.Drawing.Color.DimGray
        Me.lblVehicle.ForeColor = System.Drawing.Color.White
        Me.lblVehicle.Location = New System.Drawing.Point(339, 43)
        Me.lblVehicle.Name = "lblVehicle"
        Me.lblVehicle.Size = New System.Drawing.Size(42, 13)
        Me.lblVehicle.TabIndex = 129
        Me.lblVehicle.Text = "Vehicle"
        '
        'cboField
        '
        Me.cboField.DisplayColumns = Nothing
        Me.cboField.DisplaySeperator = ""
        Me.cboField.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboField.ExactMatch = True
        Me.cboField.FormattingEnabled = True
        Me.cboField.Location = New System.Drawing.Point(767, 101)
        Me.cboField.Name = "cboField"
        Me.cboField.Size = New System.Drawing.Size(197, 21)
        Me.cboField.SupressKeys = False
        Me.cboField.TabIndex = 130
        '
        'lblField
        '
        Me.lblField.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblField.AutoSize = True
        Me.lblField.BackColor = System.Drawing.Color.DimGray
        Me.lblField.ForeColor = System.Drawing.Color.White
        Me.lblField.Location = New System.Drawing.Point(765, 85)
        Me.lblField.Name = "lblField"
        Me.lblField.Size = New System.Drawing.Size(29, 13)
        Me.lblField.TabIndex = 131
        Me.lblField.Text = "Field"
        '
        'frmConsignments
        '
        Me.AcceptButton = Me.cmdSearch
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1289, 636)
        Me.Controls.Add(Me.lblField)
        Me.Controls.Add(Me.cboField)
        Me.Controls.Add(Me.lblVehicle)
        Me.Controls.Add(Me.cboVehicles)
        Me.Controls.Add(Me.lblCommonDenominator)
        Me.Controls.Add(Me.lblTotalWeight)
        Me.Controls.Add(Me.lblTotalWeightTitle)
        Me.Controls.Add(Me.lblTotalQuantity)
        Me.Controls.Add(Me.lblTotalQuantityTitle)
        Me.Controls.Add(Me.lblVariety)
        Me.Controls.Add(Me.cboVariety)
        Me.Controls.Add(Me.lblGang)
        Me.Controls.Add(Me.cboGang)
        Me.Controls.Add(Me.lblSupplier)
        Me.Controls.Add(Me.chkAutoPrint)
        Me.Controls.Add(Me.cboSupplier)
        Me.Controls.Add(Me.chkOwnSupplier)
        Me.Controls.Add(Me.lblPlotReference)
        Me.Controls.Add(Me.cboPlot)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.cmdPrint)
        Me.Controls.Add(Me.cboProductGroup)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.dgConsignments)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.dtpDateTo)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.dtpDateFrom)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cmdSearch)
        Me.Controls.Add(Me.txtSearch)
        Me.Controls.Add(Me.lblYield)
        Me.Controls.Add(Me.ShapeContainer1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(1305, 660)
        Me.Name = "frmConsignments"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Consignment Receipts || System | Reporting |  Consigments"
        CType(Me.dgConsignments, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ShapeContainer1 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents RectangleShape2 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents lblYield As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmdSearch As System.Windows.Forms.Button
    Friend WithEvents txtSearch As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents dtpDateTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents dtpDateFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents dgConsignments As System.Windows.Forms.DataGridView
    Friend WithEvents optSummary As System.Windows.Forms.RadioButton
    Friend WithEvents optPallets As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cboProductGroup As EvtaVio.WELTERACombo
    Friend WithEvents cmdPrint As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cboPlot As EvtaVio.WELTERACombo
    Friend WithEvents lblPlotReference As System.Windows.Forms.Label
    Friend WithEvents chkOwnSupplier As System.Windows.Forms.CheckBox
    Friend WithEvents cboSupplier As EvtaVio.WELTERACombo
    Friend WithEvents chkAutoPrint As System.Windows.Forms.CheckBox
    Friend WithEvents RectangleShape1 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents lblSupplier As System.Windows.Forms.Label
    Friend WithEvents cboGang As EvtaVio.WELTERACombo
    Friend WithEvents lblGang As System.Windows.Forms.Label
    Friend WithEvents cboVariety As EvtaVio.WELTERACombo
    Friend WithEvents lblVariety As System.Windows.Forms.Label
    Friend WithEvents lblTotalQuantityTitle As System.Windows.Forms.Label
    Friend WithEvents lblTotalQuantity As System.Windows.Forms.Label
    Friend WithEvents lblTotalWeightTitle As System.Windows.Forms.Label
    Friend WithEvents lblTotalWeight As System.Windows.Forms.Label
    Friend WithEvents lblCommonDenominator As System.Windows.Forms.Label
    Friend WithEvents cboVehicles As EvtaVio.WELTERACombo
    Friend WithEvents lblVehicle As System.Windows.Forms.Label
    Friend WithEvents cboField As EvtaVio.WELTERACombo
    Friend WithEvents lblField As System.Windows.Forms.Label
End Class
