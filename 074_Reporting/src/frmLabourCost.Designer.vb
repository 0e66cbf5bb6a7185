<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLabourCost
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLabourCost))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.grpGang = New System.Windows.Forms.GroupBox()
        Me.cboGang = New EvtaVio.WELTERACombo()
        Me.grpPeople = New System.Windows.Forms.GroupBox()
        Me.chkActiveEmployees = New System.Windows.Forms.CheckBox()
        Me.cboPeople = New EvtaVio.WELTERACombo()
        Me.grpDateRange = New System.Windows.Forms.GroupBox()
        Me.lblDateTo = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.dtpDateTo = New System.Windows.Forms.DateTimePicker()
        Me.dtpDateFrom = New System.Windows.Forms.DateTimePicker()
        Me.grpReportMode = New System.Windows.Forms.GroupBox()
        Me.optExcelGrossPay = New System.Windows.Forms.RadioButton()
        Me.optGang_ByDay = New System.Windows.Forms.RadioButton()
        Me.optIndirectReport = New System.Windows.Forms.RadioButton()
        Me.optPersonPayAudit = New System.Windows.Forms.RadioButton()
        Me.optGang = New System.Windows.Forms.RadioButton()
        Me.optPerson = New System.Windows.Forms.RadioButton()
        Me.chkAutoPrint = New System.Windows.Forms.CheckBox()
        Me.cmdPrint = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtSearch = New System.Windows.Forms.TextBox()
        Me.cmdSearch = New System.Windows.Forms.Button()
        Me.dgLabourCosts = New System.Windows.Forms.DataGridView()
        Me.Panel1.SuspendLayout()
        Me.grpGang.SuspendLayout()
        Me.grpPeople.SuspendLayout()
        Me.grpDateRange.SuspendLayout()
        Me.grpReportMode.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.dgLabourCosts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.Color.DimGray
        Me.Panel1.Controls.Add(Me.grpGang)
        Me.Panel1.Controls.Add(Me.grpPeople)
        Me.Panel1.Controls.Add(Me.grpDateRange)
        Me.Panel1.Controls.Add(Me.grpReportMode)
        Me.Panel1.Controls.Add(Me.chkAutoPrint)
        Me.Panel1.Controls.Add(Me.cmdPrint)
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1111, 126)
        Me.Panel1.TabIndex = 0
        '
        'grpGang
        '
        Me.grpGang.Controls.Add(Me.cboGang)
        Me.grpGang.ForeColor = System.Drawing.Color.White
        Me.grpGang.Location = New System.Drawing.Point(735, 40)
        Me.grpGang.Name = "grpGang"
        Me.grpGang.Size = New System.Drawing.Size(202, 77)
        Me.grpGang.TabIndex = 113
        Me.grpGang.TabStop = False
        Me.grpGang.Text = "Gangs"
        '
        'cboGang
        '
        Me.cboGang.DisplayColumns = Nothing
        Me.cboGang.DisplaySeperator = ""
        Me.cboGang.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboGang.ExactMatch = True
        Me.cboGang.FormattingEnabled = True
        Me.cboGang.Location = New System.Drawing.Point(6, 40)
        Me.cboGang.Name = "cboGang"
        Me.cboGang.Size = New System.Drawing.Size(191, 21)
        Me.cboGang.SupressKeys = False
        Me.cboGang.TabIndex = 103
        '
        'grpPeople
        '
        Me.grpPeople.Controls.Add(Me.chkActiveEmployees)
        Me.grpPeople.Controls.Add(Me.cboPeople)
        Me.grpPeople.ForeColor = System.Drawing.Color.White
        Me.grpPeople.Location = New System.Drawing.Point(527, 40)
        Me.grpPeople.Name = "grpPeople"
        Me.grpPeople.Size = New System.Drawing.Size(202, 77)
        Me.grpPeople.TabIndex = 29
        Me.grpPeople.TabStop = False
        Me.grpPeople.Text = "People Options"
        '
        'chkActiveEmployees
        '
        Me.chkActiveEmployees.AutoSize = True
        Me.chkActiveEmployees.Checked = True
        Me.chkActiveEmployees.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkActiveEmployees.Location = New System.Drawing.Point(9, 19)
        Me.chkActiveEmployees.Name = "chkActiveEmployees"
        Me.chkActiveEmployees.Size = New System.Drawing.Size(110, 17)
        Me.chkActiveEmployees.TabIndex = 103
        Me.chkActiveEmployees.Text = "Active Employees"
        Me.chkActiveEmployees.UseVisualStyleBackColor = True
        '
        'cboPeople
        '
        Me.cboPeople.DisplayColumns = Nothing
        Me.cboPeople.DisplaySeperator = ""
        Me.cboPeople.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPeople.ExactMatch = True
        Me.cboPeople.FormattingEnabled = True
        Me.cboPeople.Location = New System.Drawing.Point(9, 40)
        Me.cboPeople.Name = "cboPeople"
        Me.cboPeople.Size = New System.Drawing.Size(191, 21)
        Me.cboPeople.SupressKeys = False
        Me.cboPeople.TabIndex = 102
        '
        'grpDateRange
        '
        Me.grpDateRange.Controls.Add(Me.lblDateTo)
        Me.grpDateRange.Controls.Add(Me.Label1)
        Me.grpDateRange.Controls.Add(Me.dtpDateTo)
        Me.grpDateRange.Controls.Add(Me.dtpDateFrom)
        Me.grpDateRange.ForeColor = System.Drawing.Color.White
        Me.grpDateRange.Location = New System.Drawing.Point(324, 40)
        Me.grpDateRange.Name = "grpDateRange"
        Me.grpDateRange.Size = New System.Drawing.Size(202, 77)
        Me.grpDateRange.TabIndex = 112
        Me.grpDateRange.TabStop = False
        Me.grpDateRange.Text = "Date Range"
        '
        'lblDateTo
        '
        Me.lblDateTo.AutoSize = True
        Me.lblDateTo.Location = New System.Drawing.Point(13, 48)
        Me.lblDateTo.Name = "lblDateTo"
        Me.lblDateTo.Size = New System.Drawing.Size(46, 13)
        Me.lblDateTo.TabIndex = 30
        Me.lblDateTo.Text = "Date To"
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
        Me.grpReportMode.Controls.Add(Me.optExcelGrossPay)
        Me.grpReportMode.Controls.Add(Me.optGang_ByDay)
        Me.grpReportMode.Controls.Add(Me.optIndirectReport)
        Me.grpReportMode.Controls.Add(Me.optPersonPayAudit)
        Me.grpReportMode.Controls.Add(Me.optGang)
        Me.grpReportMode.Controls.Add(Me.optPerson)
        Me.grpReportMode.ForeColor = System.Drawing.Color.White
        Me.grpReportMode.Location = New System.Drawing.Point(16, 40)
        Me.grpReportMode.Name = "grpReportMode"
        Me.grpReportMode.Size = New System.Drawing.Size(302, 77)
        Me.grpReportMode.TabIndex = 16
        Me.grpReportMode.TabStop = False
        Me.grpReportMode.Text = "Report Mode"
        '
        'optExcelGrossPay
        '
        Me.optExcelGrossPay.AutoSize = True
        Me.optExcelGrossPay.Location = New System.Drawing.Point(165, 19)
        Me.optExcelGrossPay.Name = "optExcelGrossPay"
        Me.optExcelGrossPay.Size = New System.Drawing.Size(108, 17)
        Me.optExcelGrossPay.TabIndex = 32
        Me.optExcelGrossPay.TabStop = True
        Me.optExcelGrossPay.Text = "Gross Pay (Excel)"
        Me.optExcelGrossPay.UseVisualStyleBackColor = True
        '
        'optGang_ByDay
        '
        Me.optGang_ByDay.AutoSize = True
        Me.optGang_ByDay.Location = New System.Drawing.Point(165, 54)
        Me.optGang_ByDay.Name = "optGang_ByDay"
        Me.optGang_ByDay.Size = New System.Drawing.Size(123, 17)
        Me.optGang_ByDay.TabIndex = 31
        Me.optGang_ByDay.TabStop = True
        Me.optGang_ByDay.Text = "Gang Report By Day"
        Me.optGang_ByDay.UseVisualStyleBackColor = True
        '
        'optIndirectReport
        '
        Me.optIndirectReport.AutoSize = True
        Me.optIndirectReport.Location = New System.Drawing.Point(165, 37)
        Me.optIndirectReport.Name = "optIndirectReport"
        Me.optIndirectReport.Size = New System.Drawing.Size(131, 17)
        Me.optIndirectReport.TabIndex = 30
        Me.optIndirectReport.TabStop = True
        Me.optIndirectReport.Text = "Indirect Labour Report"
        Me.optIndirectReport.UseVisualStyleBackColor = True
        '
        'optPersonPayAudit
        '
        Me.optPersonPayAudit.AutoSize = True
        Me.optPersonPayAudit.Location = New System.Drawing.Point(6, 37)
        Me.optPersonPayAudit.Name = "optPersonPayAudit"
        Me.optPersonPayAudit.Size = New System.Drawing.Size(105, 17)
        Me.optPersonPayAudit.TabIndex = 29
        Me.optPersonPayAudit.TabStop = True
        Me.optPersonPayAudit.Text = "Pay Audit Report"
        Me.optPersonPayAudit.UseVisualStyleBackColor = True
        '
        'optGang
        '
        Me.optGang.AutoSize = True
        Me.optGang.Location = New System.Drawing.Point(6, 54)
        Me.optGang.Name = "optGang"
        Me.optGang.Size = New System.Drawing.Size(86, 17)
        Me.optGang.TabIndex = 2
        Me.optGang.TabStop = True
        Me.optGang.Text = "Gang Report"
        Me.optGang.UseVisualStyleBackColor = True
        '
        'optPerson
        '
        Me.optPerson.AutoSize = True
        Me.optPerson.Location = New System.Drawing.Point(6, 19)
        Me.optPerson.Name = "optPerson"
        Me.optPerson.Size = New System.Drawing.Size(144, 17)
        Me.optPerson.TabIndex = 2
        Me.optPerson.Text = "Person Gross Pay Report"
        Me.optPerson.UseVisualStyleBackColor = True
        '
        'chkAutoPrint
        '
        Me.chkAutoPrint.AutoSize = True
        Me.chkAutoPrint.ForeColor = System.Drawing.Color.White
        Me.chkAutoPrint.Location = New System.Drawing.Point(992, 100)
        Me.chkAutoPrint.Name = "chkAutoPrint"
        Me.chkAutoPrint.Size = New System.Drawing.Size(72, 17)
        Me.chkAutoPrint.TabIndex = 110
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
        Me.cmdPrint.Location = New System.Drawing.Point(975, 44)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.Size = New System.Drawing.Size(98, 50)
        Me.cmdPrint.TabIndex = 111
        Me.cmdPrint.Text = "PRINT"
        Me.cmdPrint.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdPrint.UseVisualStyleBackColor = False
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Panel2.Controls.Add(Me.lblTitle)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.txtSearch)
        Me.Panel2.Controls.Add(Me.cmdSearch)
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1095, 38)
        Me.Panel2.TabIndex = 1
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblTitle.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(12, 7)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(257, 23)
        Me.lblTitle.TabIndex = 14
        Me.lblTitle.Text = "LABOUR COST REPORTS"
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(697, 13)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(47, 13)
        Me.Label2.TabIndex = 36
        Me.Label2.Text = "Search"
        '
        'txtSearch
        '
        Me.txtSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSearch.Location = New System.Drawing.Point(750, 10)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(305, 20)
        Me.txtSearch.TabIndex = 34
        '
        'cmdSearch
        '
        Me.cmdSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSearch.BackColor = System.Drawing.Color.PaleTurquoise
        Me.cmdSearch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSearch.Image = My.Resources.Resources.Search
        Me.cmdSearch.Location = New System.Drawing.Point(1059, 10)
        Me.cmdSearch.Name = "cmdSearch"
        Me.cmdSearch.Size = New System.Drawing.Size(20, 20)
        Me.cmdSearch.TabIndex = 35
        Me.cmdSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSearch.UseVisualStyleBackColor = False
        '
        'dgLabourCosts
        '
        Me.dgLabourCosts.AllowUserToAddRows = False
        Me.dgLabourCosts.AllowUserToDeleteRows = False
        Me.dgLabourCosts.AllowUserToResizeRows = False
        Me.dgLabourCosts.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgLabourCosts.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.dgLabourCosts.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgLabourCosts.Location = New System.Drawing.Point(1, 132)
        Me.dgLabourCosts.MultiSelect = False
        Me.dgLabourCosts.Name = "dgLabourCosts"
        Me.dgLabourCosts.ReadOnly = True
        Me.dgLabourCosts.RowHeadersVisible = False
        Me.dgLabourCosts.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgLabourCosts.Size = New System.Drawing.Size(1079, 337)
        Me.dgLabourCosts.TabIndex = 28
        '
        'frmLabourCost
        '
        Me.AcceptButton = Me.cmdSearch
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1085, 471)
        Me.Controls.Add(Me.dgLabourCosts)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(1101, 400)
        Me.Name = "frmLabourCost"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "People || System | Reporting | Labour Costs"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.grpGang.ResumeLayout(False)
        Me.grpPeople.ResumeLayout(False)
        Me.grpPeople.PerformLayout()
        Me.grpDateRange.ResumeLayout(False)
        Me.grpDateRange.PerformLayout()
        Me.grpReportMode.ResumeLayout(False)
        Me.grpReportMode.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.dgLabourCosts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtSearch As System.Windows.Forms.TextBox
    Friend WithEvents cmdSearch As System.Windows.Forms.Button
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents chkAutoPrint As System.Windows.Forms.CheckBox
    Friend WithEvents cmdPrint As System.Windows.Forms.Button
    Friend WithEvents grpReportMode As System.Windows.Forms.GroupBox
    Friend WithEvents optGang As System.Windows.Forms.RadioButton
    Friend WithEvents optPerson As System.Windows.Forms.RadioButton
    Friend WithEvents grpPeople As System.Windows.Forms.GroupBox
    Friend WithEvents lblDateTo As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents dtpDateTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpDateFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents dgLabourCosts As System.Windows.Forms.DataGridView
    Friend WithEvents cboPeople As EvtaVio.WELTERACombo
    Friend WithEvents chkActiveEmployees As System.Windows.Forms.CheckBox
    Friend WithEvents grpGang As System.Windows.Forms.GroupBox
    Friend WithEvents cboGang As EvtaVio.WELTERACombo
    Friend WithEvents optPersonPayAudit As System.Windows.Forms.RadioButton
    Protected WithEvents grpDateRange As System.Windows.Forms.GroupBox
    Friend WithEvents optIndirectReport As System.Windows.Forms.RadioButton
    Friend WithEvents optGang_ByDay As System.Windows.Forms.RadioButton
    Friend WithEvents optExcelGrossPay As System.Windows.Forms.RadioButton
End Class
