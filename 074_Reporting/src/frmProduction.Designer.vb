<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmProduction
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmProduction))
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.RectangleShape2 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.RectangleShape1 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.lblYield = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmdSearch = New System.Windows.Forms.Button()
        Me.txtSearch = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cboProductionLine = New EvtaVio.WELTERACombo()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.dtpDateTo = New System.Windows.Forms.DateTimePicker()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.dtpDateFrom = New System.Windows.Forms.DateTimePicker()
        Me.dgRawMaterial = New System.Windows.Forms.DataGridView()
        Me.cboProductGroup = New EvtaVio.WELTERACombo()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cboProductionBatch = New EvtaVio.WELTERACombo()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.dgFinished = New System.Windows.Forms.DataGridView()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.optSummary = New System.Windows.Forms.RadioButton()
        Me.optPallet = New System.Windows.Forms.RadioButton()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.lblTotalFinishedGoods = New System.Windows.Forms.Label()
        Me.cmdPrint = New System.Windows.Forms.Button()
        Me.cboCustomer = New EvtaVio.WELTERACombo()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.chkAutoPrint = New System.Windows.Forms.CheckBox()
        Me.chkMassBalance = New System.Windows.Forms.CheckBox()
        Me.cboVariety = New EvtaVio.WELTERACombo()
        Me.lblVariety = New System.Windows.Forms.Label()
        Me.lblFinishedWeightLabel = New System.Windows.Forms.Label()
        Me.lblTotalFinishedWeight = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lblTotalRawMaterial = New System.Windows.Forms.Label()
        Me.lblRawWeightLabel = New System.Windows.Forms.Label()
        Me.lblTotalRawWeight = New System.Windows.Forms.Label()
        Me.lblRawCommonDenom = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblRawCommonDenomScale = New System.Windows.Forms.Label()
        Me.lblTotalScaleWeight = New System.Windows.Forms.Label()
        Me.lblScaleWeightLabel = New System.Windows.Forms.Label()
        Me.lblCommonDenominatorUnitsFinished = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        CType(Me.dgRawMaterial, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgFinished, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'ShapeContainer1
        '
        Me.ShapeContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.RectangleShape2, Me.RectangleShape1})
        Me.ShapeContainer1.Size = New System.Drawing.Size(1061, 612)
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
        Me.RectangleShape2.Size = New System.Drawing.Size(1077, 38)
        '
        'RectangleShape1
        '
        Me.RectangleShape1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RectangleShape1.BackColor = System.Drawing.Color.DimGray
        Me.RectangleShape1.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape1.Location = New System.Drawing.Point(0, 0)
        Me.RectangleShape1.Name = "RectangleShape1"
        Me.RectangleShape1.Size = New System.Drawing.Size(1082, 126)
        '
        'lblYield
        '
        Me.lblYield.AutoSize = True
        Me.lblYield.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblYield.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblYield.ForeColor = System.Drawing.Color.White
        Me.lblYield.Location = New System.Drawing.Point(3, 9)
        Me.lblYield.Name = "lblYield"
        Me.lblYield.Size = New System.Drawing.Size(231, 23)
        Me.lblYield.TabIndex = 84
        Me.lblYield.Text = "PRODUCTION REPORT"
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(677, 15)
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
        Me.cmdSearch.Location = New System.Drawing.Point(1036, 11)
        Me.cmdSearch.Name = "cmdSearch"
        Me.cmdSearch.Size = New System.Drawing.Size(20, 20)
        Me.cmdSearch.TabIndex = 86
        Me.cmdSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSearch.UseVisualStyleBackColor = False
        '
        'txtSearch
        '
        Me.txtSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSearch.Location = New System.Drawing.Point(730, 12)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(305, 20)
        Me.txtSearch.TabIndex = 85
        '
        'Label4
        '
        Me.Label4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.DimGray
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(177, 44)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(81, 13)
        Me.Label4.TabIndex = 93
        Me.Label4.Text = "Production Line"
        '
        'cboProductionLine
        '
        Me.cboProductionLine.DisplayColumns = Nothing
        Me.cboProductionLine.DisplaySeperator = ""
        Me.cboProductionLine.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProductionLine.ExactMatch = True
        Me.cboProductionLine.FormattingEnabled = True
        Me.cboProductionLine.Location = New System.Drawing.Point(180, 60)
        Me.cboProductionLine.Name = "cboProductionLine"
        Me.cboProductionLine.Size = New System.Drawing.Size(237, 21)
        Me.cboProductionLine.SupressKeys = False
        Me.cboProductionLine.TabIndex = 92
        '
        'Label1
        '
        Me.Label1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.DimGray
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(8, 86)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(46, 13)
        Me.Label1.TabIndex = 91
        Me.Label1.Text = "Date To"
        '
        'dtpDateTo
        '
        Me.dtpDateTo.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDateTo.Location = New System.Drawing.Point(11, 102)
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
        Me.Label3.Location = New System.Drawing.Point(7, 44)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(56, 13)
        Me.Label3.TabIndex = 89
        Me.Label3.Text = "Date From"
        '
        'dtpDateFrom
        '
        Me.dtpDateFrom.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDateFrom.Location = New System.Drawing.Point(11, 60)
        Me.dtpDateFrom.Name = "dtpDateFrom"
        Me.dtpDateFrom.Size = New System.Drawing.Size(115, 20)
        Me.dtpDateFrom.TabIndex = 88
        '
        'dgRawMaterial
        '
        Me.dgRawMaterial.AllowUserToAddRows = False
        Me.dgRawMaterial.AllowUserToDeleteRows = False
        Me.dgRawMaterial.AllowUserToResizeRows = False
        Me.dgRawMaterial.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.dgRawMaterial.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgRawMaterial.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgRawMaterial.Location = New System.Drawing.Point(0, 0)
        Me.dgRawMaterial.MultiSelect = False
        Me.dgRawMaterial.Name = "dgRawMaterial"
        Me.dgRawMaterial.ReadOnly = True
        Me.dgRawMaterial.RowHeadersVisible = False
        Me.dgRawMaterial.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgRawMaterial.Size = New System.Drawing.Size(510, 344)
        Me.dgRawMaterial.TabIndex = 94
        '
        'cboProductGroup
        '
        Me.cboProductGroup.DisplayColumns = Nothing
        Me.cboProductGroup.DisplaySeperator = ""
        Me.cboProductGroup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProductGroup.ExactMatch = True
        Me.cboProductGroup.FormattingEnabled = True
        Me.cboProductGroup.Location = New System.Drawing.Point(436, 59)
        Me.cboProductGroup.Name = "cboProductGroup"
        Me.cboProductGroup.Size = New System.Drawing.Size(162, 21)
        Me.cboProductGroup.SupressKeys = False
        Me.cboProductGroup.TabIndex = 95
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.DimGray
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(433, 43)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(76, 13)
        Me.Label5.TabIndex = 96
        Me.Label5.Text = "Product Group"
        '
        'cboProductionBatch
        '
        Me.cboProductionBatch.DisplayColumns = Nothing
        Me.cboProductionBatch.DisplaySeperator = ""
        Me.cboProductionBatch.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProductionBatch.ExactMatch = True
        Me.cboProductionBatch.FormattingEnabled = True
        Me.cboProductionBatch.Location = New System.Drawing.Point(180, 101)
        Me.cboProductionBatch.Name = "cboProductionBatch"
        Me.cboProductionBatch.Size = New System.Drawing.Size(237, 21)
        Me.cboProductionBatch.SupressKeys = False
        Me.cboProductionBatch.TabIndex = 97
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.DimGray
        Me.Label6.ForeColor = System.Drawing.Color.White
        Me.Label6.Location = New System.Drawing.Point(177, 84)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(35, 13)
        Me.Label6.TabIndex = 98
        Me.Label6.Text = "Batch"
        '
        'dgFinished
        '
        Me.dgFinished.AllowUserToAddRows = False
        Me.dgFinished.AllowUserToDeleteRows = False
        Me.dgFinished.AllowUserToResizeRows = False
        Me.dgFinished.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.dgFinished.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgFinished.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgFinished.Location = New System.Drawing.Point(0, 0)
        Me.dgFinished.MultiSelect = False
        Me.dgFinished.Name = "dgFinished"
        Me.dgFinished.ReadOnly = True
        Me.dgFinished.RowHeadersVisible = False
        Me.dgFinished.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgFinished.Size = New System.Drawing.Size(537, 344)
        Me.dgFinished.TabIndex = 100
        '
        'Label7
        '
        Me.Label7.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(224, 136)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(81, 13)
        Me.Label7.TabIndex = 101
        Me.Label7.Text = "Raw Material"
        '
        'Label8
        '
        Me.Label8.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(732, 136)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(102, 13)
        Me.Label8.TabIndex = 102
        Me.Label8.Text = "Finished Product"
        '
        'optSummary
        '
        Me.optSummary.AutoSize = True
        Me.optSummary.BackColor = System.Drawing.Color.DimGray
        Me.optSummary.Checked = True
        Me.optSummary.ForeColor = System.Drawing.Color.White
        Me.optSummary.Location = New System.Drawing.Point(794, 57)
        Me.optSummary.Name = "optSummary"
        Me.optSummary.Size = New System.Drawing.Size(68, 17)
        Me.optSummary.TabIndex = 104
        Me.optSummary.TabStop = True
        Me.optSummary.Text = "Summary"
        Me.optSummary.UseVisualStyleBackColor = False
        '
        'optPallet
        '
        Me.optPallet.AutoSize = True
        Me.optPallet.BackColor = System.Drawing.Color.DimGray
        Me.optPallet.ForeColor = System.Drawing.Color.White
        Me.optPallet.Location = New System.Drawing.Point(868, 57)
        Me.optPallet.Name = "optPallet"
        Me.optPallet.Size = New System.Drawing.Size(51, 17)
        Me.optPallet.TabIndex = 105
        Me.optPallet.Text = "Pallet"
        Me.optPallet.UseVisualStyleBackColor = False
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitContainer1.Location = New System.Drawing.Point(7, 152)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.dgRawMaterial)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.dgFinished)
        Me.SplitContainer1.Size = New System.Drawing.Size(1051, 344)
        Me.SplitContainer1.SplitterDistance = 510
        Me.SplitContainer1.TabIndex = 106
        '
        'Label10
        '
        Me.Label10.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(304, 29)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(127, 13)
        Me.Label10.TabIndex = 107
        Me.Label10.Text = "Total Finished Goods"
        '
        'lblTotalFinishedGoods
        '
        Me.lblTotalFinishedGoods.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTotalFinishedGoods.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalFinishedGoods.Location = New System.Drawing.Point(437, 28)
        Me.lblTotalFinishedGoods.Name = "lblTotalFinishedGoods"
        Me.lblTotalFinishedGoods.Size = New System.Drawing.Size(88, 13)
        Me.lblTotalFinishedGoods.TabIndex = 108
        Me.lblTotalFinishedGoods.Text = "<Tot Fin Goods>"
        '
        'cmdPrint
        '
        Me.cmdPrint.BackColor = System.Drawing.Color.Aqua
        Me.cmdPrint.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdPrint.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPrint.Image = My.Resources.Resources.print
        Me.cmdPrint.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdPrint.Location = New System.Drawing.Point(944, 49)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.Size = New System.Drawing.Size(105, 50)
        Me.cmdPrint.TabIndex = 101
        Me.cmdPrint.Text = "REPORT"
        Me.cmdPrint.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdPrint.UseVisualStyleBackColor = False
        '
        'cboCustomer
        '
        Me.cboCustomer.DisplayColumns = Nothing
        Me.cboCustomer.DisplaySeperator = ""
        Me.cboCustomer.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCustomer.ExactMatch = True
        Me.cboCustomer.FormattingEnabled = True
        Me.cboCustomer.Location = New System.Drawing.Point(436, 101)
        Me.cboCustomer.Name = "cboCustomer"
        Me.cboCustomer.Size = New System.Drawing.Size(237, 21)
        Me.cboCustomer.SupressKeys = False
        Me.cboCustomer.TabIndex = 101
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.DimGray
        Me.Label11.ForeColor = System.Drawing.Color.White
        Me.Label11.Location = New System.Drawing.Point(433, 84)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(51, 13)
        Me.Label11.TabIndex = 101
        Me.Label11.Text = "Customer"
        '
        'chkAutoPrint
        '
        Me.chkAutoPrint.AutoSize = True
        Me.chkAutoPrint.BackColor = System.Drawing.Color.DimGray
        Me.chkAutoPrint.Checked = My.MySettings.Default.Print
        Me.chkAutoPrint.DataBindings.Add(New System.Windows.Forms.Binding("Checked", My.MySettings.Default, "Print", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.chkAutoPrint.ForeColor = System.Drawing.Color.White
        Me.chkAutoPrint.Location = New System.Drawing.Point(944, 103)
        Me.chkAutoPrint.Name = "chkAutoPrint"
        Me.chkAutoPrint.Size = New System.Drawing.Size(47, 17)
        Me.chkAutoPrint.TabIndex = 109
        Me.chkAutoPrint.Text = "Print"
        Me.chkAutoPrint.UseVisualStyleBackColor = False
        '
        'chkMassBalance
        '
        Me.chkMassBalance.AutoSize = True
        Me.chkMassBalance.BackColor = System.Drawing.Color.DimGray
        Me.chkMassBalance.ForeColor = System.Drawing.Color.White
        Me.chkMassBalance.Location = New System.Drawing.Point(794, 80)
        Me.chkMassBalance.Name = "chkMassBalance"
        Me.chkMassBalance.Size = New System.Drawing.Size(143, 17)
        Me.chkMassBalance.TabIndex = 110
        Me.chkMassBalance.Text = "Mass Balance on Report"
        Me.chkMassBalance.UseVisualStyleBackColor = False
        '
        'cboVariety
        '
        Me.cboVariety.DisplayColumns = Nothing
        Me.cboVariety.DisplaySeperator = ""
        Me.cboVariety.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboVariety.ExactMatch = True
        Me.cboVariety.FormattingEnabled = True
        Me.cboVariety.Location = New System.Drawing.Point(616, 59)
        Me.cboVariety.Name = "cboVariety"
        Me.cboVariety.Size = New System.Drawing.Size(162, 21)
        Me.cboVariety.SupressKeys = False
        Me.cboVariety.TabIndex = 101
        '
        'lblVariety
        '
        Me.lblVariety.AutoSize = True
        Me.lblVariety.BackColor = System.Drawing.Color.DimGray
        Me.lblVariety.ForeColor = System.Drawing.Color.White
        Me.lblVariety.Location = New System.Drawing.Point(613, 43)
        Me.lblVariety.Name = "lblVariety"
        Me.lblVariety.Size = New System.Drawing.Size(39, 13)
        Me.lblVariety.TabIndex = 101
        Me.lblVariety.Text = "Variety"
        '
        'lblFinishedWeightLabel
        '
        Me.lblFinishedWeightLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblFinishedWeightLabel.AutoSize = True
        Me.lblFinishedWeightLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFinishedWeightLabel.Location = New System.Drawing.Point(18, 28)
        Me.lblFinishedWeightLabel.Name = "lblFinishedWeightLabel"
        Me.lblFinishedWeightLabel.Size = New System.Drawing.Size(131, 13)
        Me.lblFinishedWeightLabel.TabIndex = 111
        Me.lblFinishedWeightLabel.Text = "Total Finished Weight"
        '
        'lblTotalFinishedWeight
        '
        Me.lblTotalFinishedWeight.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTotalFinishedWeight.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalFinishedWeight.Location = New System.Drawing.Point(164, 29)
        Me.lblTotalFinishedWeight.Name = "lblTotalFinishedWeight"
        Me.lblTotalFinishedWeight.Size = New System.Drawing.Size(124, 13)
        Me.lblTotalFinishedWeight.TabIndex = 112
        Me.lblTotalFinishedWeight.Text = "<Total Fin Weight>"
        '
        'Label9
        '
        Me.Label9.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(1, 28)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(114, 13)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "Total Raw Material"
        '
        'lblTotalRawMaterial
        '
        Me.lblTotalRawMaterial.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblTotalRawMaterial.AutoSize = True
        Me.lblTotalRawMaterial.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalRawMaterial.Location = New System.Drawing.Point(121, 28)
        Me.lblTotalRawMaterial.Name = "lblTotalRawMaterial"
        Me.lblTotalRawMaterial.Size = New System.Drawing.Size(128, 13)
        Me.lblTotalRawMaterial.TabIndex = 1
        Me.lblTotalRawMaterial.Text = "<Total Raw Material>"
        '
        'lblRawWeightLabel
        '
        Me.lblRawWeightLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblRawWeightLabel.AutoSize = True
        Me.lblRawWeightLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRawWeightLabel.Location = New System.Drawing.Point(259, 28)
        Me.lblRawWeightLabel.Name = "lblRawWeightLabel"
        Me.lblRawWeightLabel.Size = New System.Drawing.Size(109, 13)
        Me.lblRawWeightLabel.TabIndex = 2
        Me.lblRawWeightLabel.Text = "Total Raw Weight"
        '
        'lblTotalRawWeight
        '
        Me.lblTotalRawWeight.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblTotalRawWeight.AutoSize = True
        Me.lblTotalRawWeight.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalRawWeight.Location = New System.Drawing.Point(381, 28)
        Me.lblTotalRawWeight.Name = "lblTotalRawWeight"
        Me.lblTotalRawWeight.Size = New System.Drawing.Size(123, 13)
        Me.lblTotalRawWeight.TabIndex = 3
        Me.lblTotalRawWeight.Text = "<Total Raw Weight>"
        '
        'lblRawCommonDenom
        '
        Me.lblRawCommonDenom.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblRawCommonDenom.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRawCommonDenom.ForeColor = System.Drawing.Color.RoyalBlue
        Me.lblRawCommonDenom.Location = New System.Drawing.Point(62, 65)
        Me.lblRawCommonDenom.Name = "lblRawCommonDenom"
        Me.lblRawCommonDenom.Size = New System.Drawing.Size(317, 20)
        Me.lblRawCommonDenom.TabIndex = 127
        Me.lblRawCommonDenom.Text = "<Total Common DenomintorUnits>"
        Me.lblRawCommonDenom.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblRawCommonDenom.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.lblRawCommonDenomScale)
        Me.GroupBox1.Controls.Add(Me.lblTotalScaleWeight)
        Me.GroupBox1.Controls.Add(Me.lblScaleWeightLabel)
        Me.GroupBox1.Controls.Add(Me.lblRawCommonDenom)
        Me.GroupBox1.Controls.Add(Me.lblTotalRawWeight)
        Me.GroupBox1.Controls.Add(Me.lblRawWeightLabel)
        Me.GroupBox1.Controls.Add(Me.lblTotalRawMaterial)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 502)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(514, 107)
        Me.GroupBox1.TabIndex = 103
        Me.GroupBox1.TabStop = False
        '
        'lblRawCommonDenomScale
        '
        Me.lblRawCommonDenomScale.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblRawCommonDenomScale.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRawCommonDenomScale.ForeColor = System.Drawing.Color.RoyalBlue
        Me.lblRawCommonDenomScale.Location = New System.Drawing.Point(62, 84)
        Me.lblRawCommonDenomScale.Name = "lblRawCommonDenomScale"
        Me.lblRawCommonDenomScale.Size = New System.Drawing.Size(371, 20)
        Me.lblRawCommonDenomScale.TabIndex = 130
        Me.lblRawCommonDenomScale.Text = "<Total Scale Common DenomintorUnits>"
        Me.lblRawCommonDenomScale.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblRawCommonDenomScale.Visible = False
        '
        'lblTotalScaleWeight
        '
        Me.lblTotalScaleWeight.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblTotalScaleWeight.AutoSize = True
        Me.lblTotalScaleWeight.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalScaleWeight.Location = New System.Drawing.Point(381, 52)
        Me.lblTotalScaleWeight.Name = "lblTotalScaleWeight"
        Me.lblTotalScaleWeight.Size = New System.Drawing.Size(130, 13)
        Me.lblTotalScaleWeight.TabIndex = 129
        Me.lblTotalScaleWeight.Text = "<Total Scale Weight>"
        '
        'lblScaleWeightLabel
        '
        Me.lblScaleWeightLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblScaleWeightLabel.AutoSize = True
        Me.lblScaleWeightLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblScaleWeightLabel.Location = New System.Drawing.Point(259, 52)
        Me.lblScaleWeightLabel.Name = "lblScaleWeightLabel"
        Me.lblScaleWeightLabel.Size = New System.Drawing.Size(116, 13)
        Me.lblScaleWeightLabel.TabIndex = 128
        Me.lblScaleWeightLabel.Text = "Total Scale Weight"
        '
        'lblCommonDenominatorUnitsFinished
        '
        Me.lblCommonDenominatorUnitsFinished.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCommonDenominatorUnitsFinished.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCommonDenominatorUnitsFinished.ForeColor = System.Drawing.Color.RoyalBlue
        Me.lblCommonDenominatorUnitsFinished.Location = New System.Drawing.Point(6, 65)
        Me.lblCommonDenominatorUnitsFinished.Name = "lblCommonDenominatorUnitsFinished"
        Me.lblCommonDenominatorUnitsFinished.Size = New System.Drawing.Size(499, 20)
        Me.lblCommonDenominatorUnitsFinished.TabIndex = 128
        Me.lblCommonDenominatorUnitsFinished.Text = "<Total Common DenomintorUnits>"
        Me.lblCommonDenominatorUnitsFinished.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.lblFinishedWeightLabel)
        Me.GroupBox2.Controls.Add(Me.lblCommonDenominatorUnitsFinished)
        Me.GroupBox2.Controls.Add(Me.lblTotalFinishedWeight)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.lblTotalFinishedGoods)
        Me.GroupBox2.Location = New System.Drawing.Point(524, 502)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(532, 107)
        Me.GroupBox2.TabIndex = 129
        Me.GroupBox2.TabStop = False
        '
        'frmProduction
        '
        Me.AcceptButton = Me.cmdSearch
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1061, 612)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.lblVariety)
        Me.Controls.Add(Me.cboVariety)
        Me.Controls.Add(Me.chkMassBalance)
        Me.Controls.Add(Me.chkAutoPrint)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.cboCustomer)
        Me.Controls.Add(Me.cmdPrint)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.optPallet)
        Me.Controls.Add(Me.optSummary)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.cboProductionBatch)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.cboProductGroup)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.cboProductionLine)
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
        Me.MinimumSize = New System.Drawing.Size(1077, 551)
        Me.Name = "frmProduction"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Production Reporting || System | Reporting |  Production"
        CType(Me.dgRawMaterial, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgFinished, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ShapeContainer1 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents RectangleShape2 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape1 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents lblYield As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmdSearch As System.Windows.Forms.Button
    Friend WithEvents txtSearch As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cboProductionLine As EvtaVio.WELTERACombo
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents dtpDateTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents dtpDateFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents dgRawMaterial As System.Windows.Forms.DataGridView
    Friend WithEvents cboProductGroup As EvtaVio.WELTERACombo
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cboProductionBatch As EvtaVio.WELTERACombo
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents dgFinished As System.Windows.Forms.DataGridView
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents optSummary As System.Windows.Forms.RadioButton
    Friend WithEvents optPallet As System.Windows.Forms.RadioButton
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents lblTotalFinishedGoods As System.Windows.Forms.Label
    Friend WithEvents cmdPrint As System.Windows.Forms.Button
    Friend WithEvents cboCustomer As EvtaVio.WELTERACombo
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents chkAutoPrint As System.Windows.Forms.CheckBox
    Friend WithEvents chkMassBalance As System.Windows.Forms.CheckBox
    Friend WithEvents cboVariety As EvtaVio.WELTERACombo
    Friend WithEvents lblVariety As System.Windows.Forms.Label
    Friend WithEvents lblFinishedWeightLabel As System.Windows.Forms.Label
    Friend WithEvents lblTotalFinishedWeight As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lblTotalRawMaterial As System.Windows.Forms.Label
    Friend WithEvents lblRawWeightLabel As System.Windows.Forms.Label
    Friend WithEvents lblTotalRawWeight As System.Windows.Forms.Label
    Friend WithEvents lblRawCommonDenom As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblCommonDenominatorUnitsFinished As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lblTotalScaleWeight As System.Windows.Forms.Label
    Friend WithEvents lblScaleWeightLabel As System.Windows.Forms.Label
    Friend WithEvents lblRawCommonDenomScale As System.Windows.Forms.Label

End Class
