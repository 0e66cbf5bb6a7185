<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCostings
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
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCostings))
    Me.Panel1 = New System.Windows.Forms.Panel()
    Me.cboPlots = New EvtaVio.WELTERACombo()
    Me.chkPlots = New System.Windows.Forms.CheckBox()
    Me.chkAutoPrint = New System.Windows.Forms.CheckBox()
    Me.cmdPrint = New System.Windows.Forms.Button()
    Me.Label8 = New System.Windows.Forms.Label()
    Me.cboConsignment = New EvtaVio.WELTERACombo()
    Me.Label7 = New System.Windows.Forms.Label()
    Me.cboCustomer = New EvtaVio.WELTERACombo()
    Me.Label6 = New System.Windows.Forms.Label()
    Me.cboVariety = New EvtaVio.WELTERACombo()
    Me.Label5 = New System.Windows.Forms.Label()
    Me.cboProductionLine = New EvtaVio.WELTERACombo()
    Me.Label4 = New System.Windows.Forms.Label()
    Me.cboProductGroup = New EvtaVio.WELTERACombo()
    Me.grpDateRange = New System.Windows.Forms.GroupBox()
    Me.Label3 = New System.Windows.Forms.Label()
    Me.Label1 = New System.Windows.Forms.Label()
    Me.dtpDateTo = New System.Windows.Forms.DateTimePicker()
    Me.dtpDateFrom = New System.Windows.Forms.DateTimePicker()
    Me.grpReportMode = New System.Windows.Forms.GroupBox()
    Me.optDetailed = New System.Windows.Forms.RadioButton()
    Me.optSummary = New System.Windows.Forms.RadioButton()
    Me.Panel2 = New System.Windows.Forms.Panel()
    Me.Label2 = New System.Windows.Forms.Label()
    Me.lblTitle = New System.Windows.Forms.Label()
    Me.txtSearch = New System.Windows.Forms.TextBox()
    Me.cmdSearch = New System.Windows.Forms.Button()
    Me.dgCostings = New System.Windows.Forms.DataGridView()
    Me.Panel1.SuspendLayout()
    Me.grpDateRange.SuspendLayout()
    Me.grpReportMode.SuspendLayout()
    Me.Panel2.SuspendLayout()
    CType(Me.dgCostings, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'Panel1
    '
    Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.Panel1.BackColor = System.Drawing.Color.DimGray
    Me.Panel1.Controls.Add(Me.cboPlots)
    Me.Panel1.Controls.Add(Me.chkPlots)
    Me.Panel1.Controls.Add(Me.chkAutoPrint)
    Me.Panel1.Controls.Add(Me.cmdPrint)
    Me.Panel1.Controls.Add(Me.Label8)
    Me.Panel1.Controls.Add(Me.cboConsignment)
    Me.Panel1.Controls.Add(Me.Label7)
    Me.Panel1.Controls.Add(Me.cboCustomer)
    Me.Panel1.Controls.Add(Me.Label6)
    Me.Panel1.Controls.Add(Me.cboVariety)
    Me.Panel1.Controls.Add(Me.Label5)
    Me.Panel1.Controls.Add(Me.cboProductionLine)
    Me.Panel1.Controls.Add(Me.Label4)
    Me.Panel1.Controls.Add(Me.cboProductGroup)
    Me.Panel1.Controls.Add(Me.grpDateRange)
    Me.Panel1.Controls.Add(Me.grpReportMode)
    Me.Panel1.Location = New System.Drawing.Point(0, 0)
    Me.Panel1.Name = "Panel1"
    Me.Panel1.Size = New System.Drawing.Size(1117, 126)
    Me.Panel1.TabIndex = 0
    '
    'cboPlots
    '
    Me.cboPlots.DisplayColumns = Nothing
    Me.cboPlots.DisplaySeperator = ""
    Me.cboPlots.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cboPlots.ExactMatch = True
    Me.cboPlots.FormattingEnabled = True
    Me.cboPlots.Location = New System.Drawing.Point(887, 96)
    Me.cboPlots.Name = "cboPlots"
    Me.cboPlots.Size = New System.Drawing.Size(171, 21)
    Me.cboPlots.SupressKeys = False
    Me.cboPlots.TabIndex = 105
    '
    'chkPlots
    '
    Me.chkPlots.AutoSize = True
    Me.chkPlots.ForeColor = System.Drawing.Color.White
    Me.chkPlots.Location = New System.Drawing.Point(887, 76)
    Me.chkPlots.Name = "chkPlots"
    Me.chkPlots.Size = New System.Drawing.Size(100, 17)
    Me.chkPlots.TabIndex = 119
    Me.chkPlots.Text = "Own Farm Plots"
    Me.chkPlots.UseVisualStyleBackColor = True
    '
    'chkAutoPrint
    '
    Me.chkAutoPrint.AutoSize = True
    Me.chkAutoPrint.ForeColor = System.Drawing.Color.White
    Me.chkAutoPrint.Location = New System.Drawing.Point(33, 104)
    Me.chkAutoPrint.Name = "chkAutoPrint"
    Me.chkAutoPrint.Size = New System.Drawing.Size(72, 17)
    Me.chkAutoPrint.TabIndex = 117
    Me.chkAutoPrint.Text = "Auto Print"
    Me.chkAutoPrint.UseVisualStyleBackColor = True
    '
    'cmdPrint
    '
    Me.cmdPrint.BackColor = System.Drawing.Color.Aqua
    Me.cmdPrint.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.cmdPrint.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cmdPrint.Image = My.Resources.Resources.print
    Me.cmdPrint.ImageAlign = System.Drawing.ContentAlignment.TopLeft
    Me.cmdPrint.Location = New System.Drawing.Point(16, 48)
    Me.cmdPrint.Name = "cmdPrint"
    Me.cmdPrint.Size = New System.Drawing.Size(98, 50)
    Me.cmdPrint.TabIndex = 118
    Me.cmdPrint.Text = "PRINT"
    Me.cmdPrint.TextAlign = System.Drawing.ContentAlignment.BottomLeft
    Me.cmdPrint.UseVisualStyleBackColor = False
    '
    'Label8
    '
    Me.Label8.AutoSize = True
    Me.Label8.ForeColor = System.Drawing.Color.White
    Me.Label8.Location = New System.Drawing.Point(884, 38)
    Me.Label8.Name = "Label8"
    Me.Label8.Size = New System.Drawing.Size(68, 13)
    Me.Label8.TabIndex = 116
    Me.Label8.Text = "Consignment"
    '
    'cboConsignment
    '
    Me.cboConsignment.DisplayColumns = Nothing
    Me.cboConsignment.DisplaySeperator = ""
    Me.cboConsignment.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cboConsignment.ExactMatch = True
    Me.cboConsignment.FormattingEnabled = True
    Me.cboConsignment.Location = New System.Drawing.Point(887, 54)
    Me.cboConsignment.Name = "cboConsignment"
    Me.cboConsignment.Size = New System.Drawing.Size(171, 21)
    Me.cboConsignment.SupressKeys = False
    Me.cboConsignment.TabIndex = 106
    '
    'Label7
    '
    Me.Label7.AutoSize = True
    Me.Label7.ForeColor = System.Drawing.Color.White
    Me.Label7.Location = New System.Drawing.Point(707, 80)
    Me.Label7.Name = "Label7"
    Me.Label7.Size = New System.Drawing.Size(51, 13)
    Me.Label7.TabIndex = 116
    Me.Label7.Text = "Customer"
    '
    'cboCustomer
    '
    Me.cboCustomer.DisplayColumns = Nothing
    Me.cboCustomer.DisplaySeperator = ""
    Me.cboCustomer.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cboCustomer.ExactMatch = True
    Me.cboCustomer.FormattingEnabled = True
    Me.cboCustomer.Location = New System.Drawing.Point(710, 96)
    Me.cboCustomer.Name = "cboCustomer"
    Me.cboCustomer.Size = New System.Drawing.Size(171, 21)
    Me.cboCustomer.SupressKeys = False
    Me.cboCustomer.TabIndex = 105
    '
    'Label6
    '
    Me.Label6.AutoSize = True
    Me.Label6.ForeColor = System.Drawing.Color.White
    Me.Label6.Location = New System.Drawing.Point(707, 40)
    Me.Label6.Name = "Label6"
    Me.Label6.Size = New System.Drawing.Size(39, 13)
    Me.Label6.TabIndex = 115
    Me.Label6.Text = "Variety"
    '
    'cboVariety
    '
    Me.cboVariety.DisplayColumns = Nothing
    Me.cboVariety.DisplaySeperator = ""
    Me.cboVariety.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cboVariety.ExactMatch = True
    Me.cboVariety.FormattingEnabled = True
    Me.cboVariety.Location = New System.Drawing.Point(710, 54)
    Me.cboVariety.Name = "cboVariety"
    Me.cboVariety.Size = New System.Drawing.Size(171, 21)
    Me.cboVariety.SupressKeys = False
    Me.cboVariety.TabIndex = 104
    '
    'Label5
    '
    Me.Label5.AutoSize = True
    Me.Label5.ForeColor = System.Drawing.Color.White
    Me.Label5.Location = New System.Drawing.Point(524, 80)
    Me.Label5.Name = "Label5"
    Me.Label5.Size = New System.Drawing.Size(81, 13)
    Me.Label5.TabIndex = 115
    Me.Label5.Text = "Production Line"
    '
    'cboProductionLine
    '
    Me.cboProductionLine.DisplayColumns = Nothing
    Me.cboProductionLine.DisplaySeperator = ""
    Me.cboProductionLine.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cboProductionLine.ExactMatch = True
    Me.cboProductionLine.FormattingEnabled = True
    Me.cboProductionLine.Location = New System.Drawing.Point(527, 96)
    Me.cboProductionLine.Name = "cboProductionLine"
    Me.cboProductionLine.Size = New System.Drawing.Size(171, 21)
    Me.cboProductionLine.SupressKeys = False
    Me.cboProductionLine.TabIndex = 104
    '
    'Label4
    '
    Me.Label4.AutoSize = True
    Me.Label4.ForeColor = System.Drawing.Color.White
    Me.Label4.Location = New System.Drawing.Point(524, 38)
    Me.Label4.Name = "Label4"
    Me.Label4.Size = New System.Drawing.Size(76, 13)
    Me.Label4.TabIndex = 114
    Me.Label4.Text = "Product Group"
    '
    'cboProductGroup
    '
    Me.cboProductGroup.DisplayColumns = Nothing
    Me.cboProductGroup.DisplaySeperator = ""
    Me.cboProductGroup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cboProductGroup.ExactMatch = True
    Me.cboProductGroup.FormattingEnabled = True
    Me.cboProductGroup.Location = New System.Drawing.Point(527, 54)
    Me.cboProductGroup.Name = "cboProductGroup"
    Me.cboProductGroup.Size = New System.Drawing.Size(171, 21)
    Me.cboProductGroup.SupressKeys = False
    Me.cboProductGroup.TabIndex = 103
    '
    'grpDateRange
    '
    Me.grpDateRange.Controls.Add(Me.Label3)
    Me.grpDateRange.Controls.Add(Me.Label1)
    Me.grpDateRange.Controls.Add(Me.dtpDateTo)
    Me.grpDateRange.Controls.Add(Me.dtpDateFrom)
    Me.grpDateRange.ForeColor = System.Drawing.Color.White
    Me.grpDateRange.Location = New System.Drawing.Point(319, 40)
    Me.grpDateRange.Name = "grpDateRange"
    Me.grpDateRange.Size = New System.Drawing.Size(194, 77)
    Me.grpDateRange.TabIndex = 113
    Me.grpDateRange.TabStop = False
    Me.grpDateRange.Text = "Date Range"
    '
    'Label3
    '
    Me.Label3.AutoSize = True
    Me.Label3.Location = New System.Drawing.Point(13, 48)
    Me.Label3.Name = "Label3"
    Me.Label3.Size = New System.Drawing.Size(46, 13)
    Me.Label3.TabIndex = 30
    Me.Label3.Text = "Date To"
    '
    'Label1
    '
    Me.Label1.AutoSize = True
    Me.Label1.Location = New System.Drawing.Point(13, 22)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(56, 13)
    Me.Label1.TabIndex = 29
    Me.Label1.Text = "Date From"
    '
    'dtpDateTo
    '
    Me.dtpDateTo.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
    Me.dtpDateTo.Location = New System.Drawing.Point(75, 45)
    Me.dtpDateTo.Name = "dtpDateTo"
    Me.dtpDateTo.Size = New System.Drawing.Size(101, 20)
    Me.dtpDateTo.TabIndex = 31
    '
    'dtpDateFrom
    '
    Me.dtpDateFrom.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
    Me.dtpDateFrom.Location = New System.Drawing.Point(75, 19)
    Me.dtpDateFrom.Name = "dtpDateFrom"
    Me.dtpDateFrom.Size = New System.Drawing.Size(101, 20)
    Me.dtpDateFrom.TabIndex = 29
    '
    'grpReportMode
    '
    Me.grpReportMode.Controls.Add(Me.optDetailed)
    Me.grpReportMode.Controls.Add(Me.optSummary)
    Me.grpReportMode.ForeColor = System.Drawing.Color.White
    Me.grpReportMode.Location = New System.Drawing.Point(154, 40)
    Me.grpReportMode.Name = "grpReportMode"
    Me.grpReportMode.Size = New System.Drawing.Size(159, 77)
    Me.grpReportMode.TabIndex = 30
    Me.grpReportMode.TabStop = False
    Me.grpReportMode.Text = "Report Mode"
    '
    'optDetailed
    '
    Me.optDetailed.AutoSize = True
    Me.optDetailed.Location = New System.Drawing.Point(6, 42)
    Me.optDetailed.Name = "optDetailed"
    Me.optDetailed.Size = New System.Drawing.Size(99, 17)
    Me.optDetailed.TabIndex = 29
    Me.optDetailed.TabStop = True
    Me.optDetailed.Text = "Detailed Report"
    Me.optDetailed.UseVisualStyleBackColor = True
    '
    'optSummary
    '
    Me.optSummary.AutoSize = True
    Me.optSummary.Location = New System.Drawing.Point(6, 19)
    Me.optSummary.Name = "optSummary"
    Me.optSummary.Size = New System.Drawing.Size(103, 17)
    Me.optSummary.TabIndex = 2
    Me.optSummary.Text = "Summary Report"
    Me.optSummary.UseVisualStyleBackColor = True
    '
    'Panel2
    '
    Me.Panel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
    Me.Panel2.Controls.Add(Me.Label2)
    Me.Panel2.Controls.Add(Me.lblTitle)
    Me.Panel2.Controls.Add(Me.txtSearch)
    Me.Panel2.Controls.Add(Me.cmdSearch)
    Me.Panel2.Location = New System.Drawing.Point(0, 0)
    Me.Panel2.Name = "Panel2"
    Me.Panel2.Size = New System.Drawing.Size(1114, 38)
    Me.Panel2.TabIndex = 1
    '
    'Label2
    '
    Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.Label2.AutoSize = True
    Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
    Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label2.ForeColor = System.Drawing.Color.White
    Me.Label2.Location = New System.Drawing.Point(699, 12)
    Me.Label2.Name = "Label2"
    Me.Label2.Size = New System.Drawing.Size(47, 13)
    Me.Label2.TabIndex = 39
    Me.Label2.Text = "Search"
    '
    'lblTitle
    '
    Me.lblTitle.AutoSize = True
    Me.lblTitle.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
    Me.lblTitle.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblTitle.ForeColor = System.Drawing.Color.White
    Me.lblTitle.Location = New System.Drawing.Point(12, 9)
    Me.lblTitle.Name = "lblTitle"
    Me.lblTitle.Size = New System.Drawing.Size(205, 23)
    Me.lblTitle.TabIndex = 30
    Me.lblTitle.Text = "COSTINGS REPORT"
    '
    'txtSearch
    '
    Me.txtSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.txtSearch.Location = New System.Drawing.Point(752, 9)
    Me.txtSearch.Name = "txtSearch"
    Me.txtSearch.Size = New System.Drawing.Size(305, 20)
    Me.txtSearch.TabIndex = 37
    '
    'cmdSearch
    '
    Me.cmdSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.cmdSearch.BackColor = System.Drawing.Color.PaleTurquoise
    Me.cmdSearch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.cmdSearch.Image = My.Resources.Resources.Search
    Me.cmdSearch.Location = New System.Drawing.Point(1061, 9)
    Me.cmdSearch.Name = "cmdSearch"
    Me.cmdSearch.Size = New System.Drawing.Size(20, 20)
    Me.cmdSearch.TabIndex = 38
    Me.cmdSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
    Me.cmdSearch.UseVisualStyleBackColor = False
    '
    'dgCostings
    '
    Me.dgCostings.AllowUserToAddRows = False
    Me.dgCostings.AllowUserToDeleteRows = False
    Me.dgCostings.AllowUserToResizeRows = False
    Me.dgCostings.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.dgCostings.BackgroundColor = System.Drawing.Color.WhiteSmoke
    Me.dgCostings.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
    Me.dgCostings.Location = New System.Drawing.Point(2, 132)
    Me.dgCostings.MultiSelect = False
    Me.dgCostings.Name = "dgCostings"
    Me.dgCostings.ReadOnly = True
    Me.dgCostings.RowHeadersVisible = False
    Me.dgCostings.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
    Me.dgCostings.Size = New System.Drawing.Size(1079, 312)
    Me.dgCostings.TabIndex = 29
    '
    'frmCostings
    '
    Me.AcceptButton = Me.cmdSearch
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(1085, 447)
    Me.Controls.Add(Me.dgCostings)
    Me.Controls.Add(Me.Panel2)
    Me.Controls.Add(Me.Panel1)
    Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
    Me.MinimumSize = New System.Drawing.Size(1101, 486)
    Me.Name = "frmCostings"
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    Me.Text = "Costings Report || Reporting | frmCostings"
    Me.Panel1.ResumeLayout(False)
    Me.Panel1.PerformLayout()
    Me.grpDateRange.ResumeLayout(False)
    Me.grpDateRange.PerformLayout()
    Me.grpReportMode.ResumeLayout(False)
    Me.grpReportMode.PerformLayout()
    Me.Panel2.ResumeLayout(False)
    Me.Panel2.PerformLayout()
    CType(Me.dgCostings, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)

  End Sub
  Friend WithEvents Panel1 As System.Windows.Forms.Panel
  Friend WithEvents Panel2 As System.Windows.Forms.Panel
  Friend WithEvents lblTitle As System.Windows.Forms.Label
  Friend WithEvents Label2 As System.Windows.Forms.Label
  Friend WithEvents txtSearch As System.Windows.Forms.TextBox
  Friend WithEvents cmdSearch As System.Windows.Forms.Button
  Friend WithEvents grpReportMode As System.Windows.Forms.GroupBox
  Friend WithEvents optDetailed As System.Windows.Forms.RadioButton
  Friend WithEvents optSummary As System.Windows.Forms.RadioButton
  Friend WithEvents grpDateRange As System.Windows.Forms.GroupBox
  Friend WithEvents Label3 As System.Windows.Forms.Label
  Friend WithEvents Label1 As System.Windows.Forms.Label
  Friend WithEvents dtpDateTo As System.Windows.Forms.DateTimePicker
  Friend WithEvents dtpDateFrom As System.Windows.Forms.DateTimePicker
  Friend WithEvents cboProductGroup As EvtaVio.WELTERACombo
  Friend WithEvents cboProductionLine As EvtaVio.WELTERACombo
  Friend WithEvents Label4 As System.Windows.Forms.Label
  Friend WithEvents Label7 As System.Windows.Forms.Label
  Friend WithEvents cboCustomer As EvtaVio.WELTERACombo
  Friend WithEvents Label6 As System.Windows.Forms.Label
  Friend WithEvents cboVariety As EvtaVio.WELTERACombo
  Friend WithEvents Label5 As System.Windows.Forms.Label
  Friend WithEvents Label8 As System.Windows.Forms.Label
  Friend WithEvents cboConsignment As EvtaVio.WELTERACombo
  Friend WithEvents chkAutoPrint As System.Windows.Forms.CheckBox
  Friend WithEvents cmdPrint As System.Windows.Forms.Button
  Friend WithEvents dgCostings As System.Windows.Forms.DataGridView
  Friend WithEvents cboPlots As EvtaVio.WELTERACombo
  Friend WithEvents chkPlots As System.Windows.Forms.CheckBox
End Class
