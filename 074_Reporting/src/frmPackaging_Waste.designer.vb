<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmPackaging_Waste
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPackaging_Waste))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.chkAutoPrint = New System.Windows.Forms.CheckBox()
        Me.grpOrder = New System.Windows.Forms.GroupBox()
        Me.lblProductionOrder = New System.Windows.Forms.Label()
        Me.rppcboProductionOrder = New EvtaVio.WELTERACombo()
        Me.grpProductionLine = New System.Windows.Forms.GroupBox()
        Me.lblProductionLine = New System.Windows.Forms.Label()
        Me.rppcboProductionLine = New EvtaVio.WELTERACombo()
        Me.cmdPrint = New System.Windows.Forms.Button()
        Me.grpProduct = New System.Windows.Forms.GroupBox()
        Me.cboProduct = New EvtaVio.WELTERACombo()
        Me.lblProduct = New System.Windows.Forms.Label()
        Me.grpDate = New System.Windows.Forms.GroupBox()
        Me.dtpDateTo = New System.Windows.Forms.DateTimePicker()
        Me.lblDateTo = New System.Windows.Forms.Label()
        Me.dtpDateFrom = New System.Windows.Forms.DateTimePicker()
        Me.lblDateFrom = New System.Windows.Forms.Label()
        Me.grpReportMode = New System.Windows.Forms.GroupBox()
        Me.optProductionOrder = New System.Windows.Forms.RadioButton()
        Me.optProductionLine = New System.Windows.Forms.RadioButton()
        Me.optProduct = New System.Windows.Forms.RadioButton()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtSearch = New System.Windows.Forms.TextBox()
        Me.cmdSearch = New System.Windows.Forms.Button()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.dgvPackagingWaste = New System.Windows.Forms.DataGridView()
        Me.Panel1.SuspendLayout()
        Me.grpOrder.SuspendLayout()
        Me.grpProductionLine.SuspendLayout()
        Me.grpProduct.SuspendLayout()
        Me.grpDate.SuspendLayout()
        Me.grpReportMode.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.dgvPackagingWaste, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.DimGray
        Me.Panel1.Controls.Add(Me.chkAutoPrint)
        Me.Panel1.Controls.Add(Me.grpOrder)
        Me.Panel1.Controls.Add(Me.grpProductionLine)
        Me.Panel1.Controls.Add(Me.cmdPrint)
        Me.Panel1.Controls.Add(Me.grpProduct)
        Me.Panel1.Controls.Add(Me.grpDate)
        Me.Panel1.Controls.Add(Me.grpReportMode)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(953, 119)
        Me.Panel1.TabIndex = 6
        '
        'chkAutoPrint
        '
        Me.chkAutoPrint.AutoSize = True
        Me.chkAutoPrint.ForeColor = System.Drawing.Color.White
        Me.chkAutoPrint.Location = New System.Drawing.Point(12, 95)
        Me.chkAutoPrint.Name = "chkAutoPrint"
        Me.chkAutoPrint.Size = New System.Drawing.Size(72, 17)
        Me.chkAutoPrint.TabIndex = 7
        Me.chkAutoPrint.Text = "Auto Print"
        Me.chkAutoPrint.UseVisualStyleBackColor = True
        '
        'grpOrder
        '
        Me.grpOrder.Controls.Add(Me.lblProductionOrder)
        Me.grpOrder.Controls.Add(Me.rppcboProductionOrder)
        Me.grpOrder.ForeColor = System.Drawing.Color.White
        Me.grpOrder.Location = New System.Drawing.Point(920, 39)
        Me.grpOrder.Name = "grpOrder"
        Me.grpOrder.Size = New System.Drawing.Size(388, 77)
        Me.grpOrder.TabIndex = 19
        Me.grpOrder.TabStop = False
        Me.grpOrder.Text = "Production Order Options"
        Me.grpOrder.Visible = False
        '
        'lblProductionOrder
        '
        Me.lblProductionOrder.AutoSize = True
        Me.lblProductionOrder.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProductionOrder.ForeColor = System.Drawing.Color.White
        Me.lblProductionOrder.Location = New System.Drawing.Point(6, 22)
        Me.lblProductionOrder.Name = "lblProductionOrder"
        Me.lblProductionOrder.Size = New System.Drawing.Size(87, 13)
        Me.lblProductionOrder.TabIndex = 17
        Me.lblProductionOrder.Text = "Production Order"
        '
        'rppcboProductionOrder
        '
        Me.rppcboProductionOrder.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rppcboProductionOrder.DisplayColumns = Nothing
        Me.rppcboProductionOrder.DisplaySeperator = ""
        Me.rppcboProductionOrder.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.rppcboProductionOrder.ExactMatch = True
        Me.rppcboProductionOrder.FormattingEnabled = True
        Me.rppcboProductionOrder.Location = New System.Drawing.Point(9, 38)
        Me.rppcboProductionOrder.Name = "rppcboProductionOrder"
        Me.rppcboProductionOrder.Size = New System.Drawing.Size(372, 21)
        Me.rppcboProductionOrder.SupressKeys = False
        Me.rppcboProductionOrder.TabIndex = 11
        '
        'grpProductionLine
        '
        Me.grpProductionLine.Controls.Add(Me.lblProductionLine)
        Me.grpProductionLine.Controls.Add(Me.rppcboProductionLine)
        Me.grpProductionLine.ForeColor = System.Drawing.Color.White
        Me.grpProductionLine.Location = New System.Drawing.Point(684, 39)
        Me.grpProductionLine.Name = "grpProductionLine"
        Me.grpProductionLine.Size = New System.Drawing.Size(230, 77)
        Me.grpProductionLine.TabIndex = 18
        Me.grpProductionLine.TabStop = False
        Me.grpProductionLine.Text = "Production Line Options"
        Me.grpProductionLine.Visible = False
        '
        'lblProductionLine
        '
        Me.lblProductionLine.AutoSize = True
        Me.lblProductionLine.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProductionLine.ForeColor = System.Drawing.Color.White
        Me.lblProductionLine.Location = New System.Drawing.Point(6, 22)
        Me.lblProductionLine.Name = "lblProductionLine"
        Me.lblProductionLine.Size = New System.Drawing.Size(81, 13)
        Me.lblProductionLine.TabIndex = 16
        Me.lblProductionLine.Text = "Production Line"
        '
        'rppcboProductionLine
        '
        Me.rppcboProductionLine.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.rppcboProductionLine.DisplayColumns = Nothing
        Me.rppcboProductionLine.DisplaySeperator = ""
        Me.rppcboProductionLine.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.rppcboProductionLine.ExactMatch = True
        Me.rppcboProductionLine.FormattingEnabled = True
        Me.rppcboProductionLine.Location = New System.Drawing.Point(9, 39)
        Me.rppcboProductionLine.Name = "rppcboProductionLine"
        Me.rppcboProductionLine.Size = New System.Drawing.Size(215, 21)
        Me.rppcboProductionLine.SupressKeys = False
        Me.rppcboProductionLine.TabIndex = 10
        '
        'cmdPrint
        '
        Me.cmdPrint.BackColor = System.Drawing.Color.Aqua
        Me.cmdPrint.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdPrint.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPrint.Image = My.Resources.Resources.print
        Me.cmdPrint.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdPrint.Location = New System.Drawing.Point(11, 44)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.Size = New System.Drawing.Size(91, 50)
        Me.cmdPrint.TabIndex = 109
        Me.cmdPrint.Text = "PRINT"
        Me.cmdPrint.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdPrint.UseVisualStyleBackColor = False
        '
        'grpProduct
        '
        Me.grpProduct.Controls.Add(Me.cboProduct)
        Me.grpProduct.Controls.Add(Me.lblProduct)
        Me.grpProduct.ForeColor = System.Drawing.Color.White
        Me.grpProduct.Location = New System.Drawing.Point(409, 39)
        Me.grpProduct.Name = "grpProduct"
        Me.grpProduct.Size = New System.Drawing.Size(269, 77)
        Me.grpProduct.TabIndex = 17
        Me.grpProduct.TabStop = False
        Me.grpProduct.Text = "Product Options"
        Me.grpProduct.Visible = False
        '
        'cboProduct
        '
        Me.cboProduct.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cboProduct.DisplayColumns = Nothing
        Me.cboProduct.DisplaySeperator = ""
        Me.cboProduct.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProduct.ExactMatch = True
        Me.cboProduct.FormattingEnabled = True
        Me.cboProduct.Location = New System.Drawing.Point(9, 38)
        Me.cboProduct.Name = "cboProduct"
        Me.cboProduct.Size = New System.Drawing.Size(254, 21)
        Me.cboProduct.SupressKeys = False
        Me.cboProduct.TabIndex = 18
        '
        'lblProduct
        '
        Me.lblProduct.AutoSize = True
        Me.lblProduct.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProduct.ForeColor = System.Drawing.Color.White
        Me.lblProduct.Location = New System.Drawing.Point(6, 23)
        Me.lblProduct.Name = "lblProduct"
        Me.lblProduct.Size = New System.Drawing.Size(44, 13)
        Me.lblProduct.TabIndex = 17
        Me.lblProduct.Text = "Product"
        '
        'grpDate
        '
        Me.grpDate.Controls.Add(Me.dtpDateTo)
        Me.grpDate.Controls.Add(Me.lblDateTo)
        Me.grpDate.Controls.Add(Me.dtpDateFrom)
        Me.grpDate.Controls.Add(Me.lblDateFrom)
        Me.grpDate.ForeColor = System.Drawing.Color.White
        Me.grpDate.Location = New System.Drawing.Point(240, 39)
        Me.grpDate.Name = "grpDate"
        Me.grpDate.Size = New System.Drawing.Size(163, 77)
        Me.grpDate.TabIndex = 16
        Me.grpDate.TabStop = False
        Me.grpDate.Text = "Date"
        '
        'dtpDateTo
        '
        Me.dtpDateTo.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDateTo.Location = New System.Drawing.Point(73, 51)
        Me.dtpDateTo.Name = "dtpDateTo"
        Me.dtpDateTo.Size = New System.Drawing.Size(84, 20)
        Me.dtpDateTo.TabIndex = 16
        '
        'lblDateTo
        '
        Me.lblDateTo.AutoSize = True
        Me.lblDateTo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDateTo.ForeColor = System.Drawing.Color.White
        Me.lblDateTo.Location = New System.Drawing.Point(6, 56)
        Me.lblDateTo.Name = "lblDateTo"
        Me.lblDateTo.Size = New System.Drawing.Size(46, 13)
        Me.lblDateTo.TabIndex = 15
        Me.lblDateTo.Text = "Date To"
        '
        'dtpDateFrom
        '
        Me.dtpDateFrom.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDateFrom.Location = New System.Drawing.Point(73, 20)
        Me.dtpDateFrom.Name = "dtpDateFrom"
        Me.dtpDateFrom.Size = New System.Drawing.Size(84, 20)
        Me.dtpDateFrom.TabIndex = 14
        '
        'lblDateFrom
        '
        Me.lblDateFrom.AutoSize = True
        Me.lblDateFrom.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDateFrom.ForeColor = System.Drawing.Color.White
        Me.lblDateFrom.Location = New System.Drawing.Point(6, 24)
        Me.lblDateFrom.Name = "lblDateFrom"
        Me.lblDateFrom.Size = New System.Drawing.Size(56, 13)
        Me.lblDateFrom.TabIndex = 13
        Me.lblDateFrom.Text = "Date From"
        '
        'grpReportMode
        '
        Me.grpReportMode.Controls.Add(Me.optProductionOrder)
        Me.grpReportMode.Controls.Add(Me.optProductionLine)
        Me.grpReportMode.Controls.Add(Me.optProduct)
        Me.grpReportMode.ForeColor = System.Drawing.Color.White
        Me.grpReportMode.Location = New System.Drawing.Point(108, 39)
        Me.grpReportMode.Name = "grpReportMode"
        Me.grpReportMode.Size = New System.Drawing.Size(126, 77)
        Me.grpReportMode.TabIndex = 15
        Me.grpReportMode.TabStop = False
        Me.grpReportMode.Text = "Report Mode"
        '
        'optProductionOrder
        '
        Me.optProductionOrder.AutoSize = True
        Me.optProductionOrder.Location = New System.Drawing.Point(7, 58)
        Me.optProductionOrder.Name = "optProductionOrder"
        Me.optProductionOrder.Size = New System.Drawing.Size(105, 17)
        Me.optProductionOrder.TabIndex = 2
        Me.optProductionOrder.Text = "Production Order"
        Me.optProductionOrder.UseVisualStyleBackColor = True
        '
        'optProductionLine
        '
        Me.optProductionLine.AutoSize = True
        Me.optProductionLine.Location = New System.Drawing.Point(7, 39)
        Me.optProductionLine.Name = "optProductionLine"
        Me.optProductionLine.Size = New System.Drawing.Size(99, 17)
        Me.optProductionLine.TabIndex = 1
        Me.optProductionLine.Text = "Production Line"
        Me.optProductionLine.UseVisualStyleBackColor = True
        '
        'optProduct
        '
        Me.optProduct.AutoSize = True
        Me.optProduct.Checked = True
        Me.optProduct.Location = New System.Drawing.Point(7, 20)
        Me.optProduct.Name = "optProduct"
        Me.optProduct.Size = New System.Drawing.Size(62, 17)
        Me.optProduct.TabIndex = 0
        Me.optProduct.TabStop = True
        Me.optProduct.Text = "Product"
        Me.optProduct.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.txtSearch)
        Me.Panel2.Controls.Add(Me.cmdSearch)
        Me.Panel2.Controls.Add(Me.lblTitle)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(953, 38)
        Me.Panel2.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(565, 10)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(47, 13)
        Me.Label2.TabIndex = 33
        Me.Label2.Text = "Search"
        '
        'txtSearch
        '
        Me.txtSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSearch.Location = New System.Drawing.Point(618, 7)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(305, 20)
        Me.txtSearch.TabIndex = 31
        '
        'cmdSearch
        '
        Me.cmdSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSearch.BackColor = System.Drawing.Color.PaleTurquoise
        Me.cmdSearch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSearch.Image = My.Resources.Resources.Search
        Me.cmdSearch.Location = New System.Drawing.Point(927, 7)
        Me.cmdSearch.Name = "cmdSearch"
        Me.cmdSearch.Size = New System.Drawing.Size(20, 20)
        Me.cmdSearch.TabIndex = 32
        Me.cmdSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSearch.UseVisualStyleBackColor = False
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblTitle.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(8, 10)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(309, 23)
        Me.lblTitle.TabIndex = 13
        Me.lblTitle.Text = "PACKAGING WASTE REPORTS"
        '
        'dgvPackagingWaste
        '
        Me.dgvPackagingWaste.AllowUserToAddRows = False
        Me.dgvPackagingWaste.AllowUserToDeleteRows = False
        Me.dgvPackagingWaste.AllowUserToResizeColumns = False
        Me.dgvPackagingWaste.AllowUserToResizeRows = False
        Me.dgvPackagingWaste.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.DisplayedCells
        Me.dgvPackagingWaste.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvPackagingWaste.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvPackagingWaste.Location = New System.Drawing.Point(0, 119)
        Me.dgvPackagingWaste.Name = "dgvPackagingWaste"
        Me.dgvPackagingWaste.ReadOnly = True
        Me.dgvPackagingWaste.RowHeadersVisible = False
        Me.dgvPackagingWaste.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvPackagingWaste.Size = New System.Drawing.Size(953, 342)
        Me.dgvPackagingWaste.TabIndex = 7
        '
        'frmPackaging_Waste
        '
        Me.AcceptButton = Me.cmdSearch
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(953, 461)
        Me.Controls.Add(Me.dgvPackagingWaste)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(700, 250)
        Me.Name = "frmPackaging_Waste"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Packaging Waste || System | Reporting | Packaging Waste"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.grpOrder.ResumeLayout(False)
        Me.grpOrder.PerformLayout()
        Me.grpProductionLine.ResumeLayout(False)
        Me.grpProductionLine.PerformLayout()
        Me.grpProduct.ResumeLayout(False)
        Me.grpProduct.PerformLayout()
        Me.grpDate.ResumeLayout(False)
        Me.grpDate.PerformLayout()
        Me.grpReportMode.ResumeLayout(False)
        Me.grpReportMode.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.dgvPackagingWaste, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents chkAutoPrint As System.Windows.Forms.CheckBox
    Friend WithEvents grpOrder As System.Windows.Forms.GroupBox
    Friend WithEvents lblProductionOrder As System.Windows.Forms.Label
    Friend WithEvents rppcboProductionOrder As EvtaVio.WELTERACombo
    Friend WithEvents grpProductionLine As System.Windows.Forms.GroupBox
    Friend WithEvents lblProductionLine As System.Windows.Forms.Label
    Friend WithEvents rppcboProductionLine As EvtaVio.WELTERACombo
    Friend WithEvents cmdPrint As System.Windows.Forms.Button
    Friend WithEvents grpProduct As System.Windows.Forms.GroupBox
    Friend WithEvents cboProduct As EvtaVio.WELTERACombo
    Friend WithEvents lblProduct As System.Windows.Forms.Label
    Friend WithEvents grpDate As System.Windows.Forms.GroupBox
    Friend WithEvents dtpDateFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblDateFrom As System.Windows.Forms.Label
    Friend WithEvents grpReportMode As System.Windows.Forms.GroupBox
    Friend WithEvents optProductionOrder As System.Windows.Forms.RadioButton
    Friend WithEvents optProductionLine As System.Windows.Forms.RadioButton
    Friend WithEvents optProduct As System.Windows.Forms.RadioButton
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtSearch As System.Windows.Forms.TextBox
    Friend WithEvents cmdSearch As System.Windows.Forms.Button
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents dgvPackagingWaste As System.Windows.Forms.DataGridView
    Friend WithEvents dtpDateTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblDateTo As System.Windows.Forms.Label
End Class
