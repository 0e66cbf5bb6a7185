<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPeople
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPeople))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblLunchBreaks = New System.Windows.Forms.Label()
        Me.chkAutoPrint = New System.Windows.Forms.CheckBox()
        Me.cmdPrint = New System.Windows.Forms.Button()
        Me.grpOnOrder = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.rppcboProductionOrder = New EvtaVio.WELTERACombo()
        Me.grpOnLine = New System.Windows.Forms.GroupBox()
        Me.cboPeople = New EvtaVio.WELTERACombo()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblProductionLine = New System.Windows.Forms.Label()
        Me.rppcboProductionLine = New EvtaVio.WELTERACombo()
        Me.grpOnSite = New System.Windows.Forms.GroupBox()
        Me.cboSite = New EvtaVio.WELTERACombo()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.grpDate = New System.Windows.Forms.GroupBox()
        Me.lblDate = New System.Windows.Forms.Label()
        Me.lblDateTo = New System.Windows.Forms.Label()
        Me.dtpDateTo = New System.Windows.Forms.DateTimePicker()
        Me.chkLive = New System.Windows.Forms.CheckBox()
        Me.lblLive = New System.Windows.Forms.Label()
        Me.dtpDateFrom = New System.Windows.Forms.DateTimePicker()
        Me.lblDateFrom = New System.Windows.Forms.Label()
        Me.grpReportMode = New System.Windows.Forms.GroupBox()
        Me.optNotOnSite = New System.Windows.Forms.RadioButton()
        Me.optIndirectException = New System.Windows.Forms.RadioButton()
        Me.optPeopleOnLine = New System.Windows.Forms.RadioButton()
        Me.optOnSite = New System.Windows.Forms.RadioButton()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtSearch = New System.Windows.Forms.TextBox()
        Me.cmdSearch = New System.Windows.Forms.Button()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.dgvPeople = New System.Windows.Forms.DataGridView()
        Me.Panel1.SuspendLayout()
        Me.grpOnOrder.SuspendLayout()
        Me.grpOnLine.SuspendLayout()
        Me.grpOnSite.SuspendLayout()
        Me.grpDate.SuspendLayout()
        Me.grpReportMode.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.dgvPeople, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.DimGray
        Me.Panel1.Controls.Add(Me.lblLunchBreaks)
        Me.Panel1.Controls.Add(Me.chkAutoPrint)
        Me.Panel1.Controls.Add(Me.cmdPrint)
        Me.Panel1.Controls.Add(Me.grpOnOrder)
        Me.Panel1.Controls.Add(Me.grpOnLine)
        Me.Panel1.Controls.Add(Me.grpOnSite)
        Me.Panel1.Controls.Add(Me.grpDate)
        Me.Panel1.Controls.Add(Me.grpReportMode)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1140, 159)
        Me.Panel1.TabIndex = 5
        '
        'lblLunchBreaks
        '
        Me.lblLunchBreaks.AutoSize = True
        Me.lblLunchBreaks.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLunchBreaks.ForeColor = System.Drawing.Color.White
        Me.lblLunchBreaks.Location = New System.Drawing.Point(296, 140)
        Me.lblLunchBreaks.Name = "lblLunchBreaks"
        Me.lblLunchBreaks.Size = New System.Drawing.Size(358, 15)
        Me.lblLunchBreaks.TabIndex = 7
        Me.lblLunchBreaks.Text = "Note - Lunch breaks are excluded from minutes on site"
        '
        'chkAutoPrint
        '
        Me.chkAutoPrint.AutoSize = True
        Me.chkAutoPrint.ForeColor = System.Drawing.Color.White
        Me.chkAutoPrint.Location = New System.Drawing.Point(12, 95)
        Me.chkAutoPrint.Name = "chkAutoPrint"
        Me.chkAutoPrint.Size = New System.Drawing.Size(72, 17)
        Me.chkAutoPrint.TabIndex = 7
        Me.chkAutoPrint.Text = "To Printer"
        Me.chkAutoPrint.UseVisualStyleBackColor = True
        '
        'cmdPrint
        '
        Me.cmdPrint.BackColor = System.Drawing.Color.Aqua
        Me.cmdPrint.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdPrint.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPrint.Image = My.Resources.Resources.print
        Me.cmdPrint.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdPrint.Location = New System.Drawing.Point(12, 44)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.Size = New System.Drawing.Size(90, 50)
        Me.cmdPrint.TabIndex = 109
        Me.cmdPrint.Text = "PRINT"
        Me.cmdPrint.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdPrint.UseVisualStyleBackColor = False
        '
        'grpOnOrder
        '
        Me.grpOnOrder.Controls.Add(Me.Label1)
        Me.grpOnOrder.Controls.Add(Me.rppcboProductionOrder)
        Me.grpOnOrder.ForeColor = System.Drawing.Color.White
        Me.grpOnOrder.Location = New System.Drawing.Point(884, 39)
        Me.grpOnOrder.Name = "grpOnOrder"
        Me.grpOnOrder.Size = New System.Drawing.Size(242, 77)
        Me.grpOnOrder.TabIndex = 19
        Me.grpOnOrder.TabStop = False
        Me.grpOnOrder.Text = "On Order Options"
        Me.grpOnOrder.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(6, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(87, 13)
        Me.Label1.TabIndex = 17
        Me.Label1.Text = "Production Order"
        '
        'rppcboProductionOrder
        '
        Me.rppcboProductionOrder.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rppcboProductionOrder.DisplayColumns = Nothing
        Me.rppcboProductionOrder.DisplaySeperator = ""
        Me.rppcboProductionOrder.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.rppcboProductionOrder.ExactMatch = True
        Me.rppcboProductionOrder.FormattingEnabled = True
        Me.rppcboProductionOrder.Location = New System.Drawing.Point(7, 38)
        Me.rppcboProductionOrder.Name = "rppcboProductionOrder"
        Me.rppcboProductionOrder.Size = New System.Drawing.Size(229, 21)
        Me.rppcboProductionOrder.SupressKeys = False
        Me.rppcboProductionOrder.TabIndex = 11
        '
        'grpOnLine
        '
        Me.grpOnLine.Controls.Add(Me.cboPeople)
        Me.grpOnLine.Controls.Add(Me.Label4)
        Me.grpOnLine.Controls.Add(Me.lblProductionLine)
        Me.grpOnLine.Controls.Add(Me.rppcboProductionLine)
        Me.grpOnLine.ForeColor = System.Drawing.Color.White
        Me.grpOnLine.Location = New System.Drawing.Point(660, 39)
        Me.grpOnLine.Name = "grpOnLine"
        Me.grpOnLine.Size = New System.Drawing.Size(218, 110)
        Me.grpOnLine.TabIndex = 18
        Me.grpOnLine.TabStop = False
        Me.grpOnLine.Text = "On Line Options"
        Me.grpOnLine.Visible = False
        '
        'cboPeople
        '
        Me.cboPeople.DisplayColumns = Nothing
        Me.cboPeople.DisplaySeperator = ""
        Me.cboPeople.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPeople.ExactMatch = True
        Me.cboPeople.FormattingEnabled = True
        Me.cboPeople.Location = New System.Drawing.Point(16, 80)
        Me.cboPeople.Name = "cboPeople"
        Me.cboPeople.Size = New System.Drawing.Size(189, 21)
        Me.cboPeople.SupressKeys = False
        Me.cboPeople.TabIndex = 18
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(13, 64)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(40, 13)
        Me.Label4.TabIndex = 17
        Me.Label4.Text = "Person"
        '
        'lblProductionLine
        '
        Me.lblProductionLine.AutoSize = True
        Me.lblProductionLine.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProductionLine.ForeColor = System.Drawing.Color.White
        Me.lblProductionLine.Location = New System.Drawing.Point(13, 21)
        Me.lblProductionLine.Name = "lblProductionLine"
        Me.lblProductionLine.Size = New System.Drawing.Size(81, 13)
        Me.lblProductionLine.TabIndex = 16
        Me.lblProductionLine.Text = "Production Line"
        '
        'rppcboProductionLine
        '
        Me.rppcboProductionLine.DisplayColumns = Nothing
        Me.rppcboProductionLine.DisplaySeperator = ""
        Me.rppcboProductionLine.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.rppcboProductionLine.ExactMatch = True
        Me.rppcboProductionLine.FormattingEnabled = True
        Me.rppcboProductionLine.Location = New System.Drawing.Point(16, 37)
        Me.rppcboProductionLine.Name = "rppcboProductionLine"
        Me.rppcboProductionLine.Size = New System.Drawing.Size(189, 21)
        Me.rppcboProductionLine.SupressKeys = False
        Me.rppcboProductionLine.TabIndex = 10
        '
        'grpOnSite
        '
        Me.grpOnSite.Controls.Add(Me.cboSite)
        Me.grpOnSite.Controls.Add(Me.Label3)
        Me.grpOnSite.ForeColor = System.Drawing.Color.White
        Me.grpOnSite.Location = New System.Drawing.Point(413, 39)
        Me.grpOnSite.Name = "grpOnSite"
        Me.grpOnSite.Size = New System.Drawing.Size(241, 77)
        Me.grpOnSite.TabIndex = 17
        Me.grpOnSite.TabStop = False
        Me.grpOnSite.Text = "On Site Options"
        Me.grpOnSite.Visible = False
        '
        'cboSite
        '
        Me.cboSite.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cboSite.DisplayColumns = Nothing
        Me.cboSite.DisplaySeperator = ""
        Me.cboSite.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSite.ExactMatch = True
        Me.cboSite.FormattingEnabled = True
        Me.cboSite.Location = New System.Drawing.Point(6, 39)
        Me.cboSite.Name = "cboSite"
        Me.cboSite.Size = New System.Drawing.Size(229, 21)
        Me.cboSite.SupressKeys = False
        Me.cboSite.TabIndex = 18
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(6, 23)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(25, 13)
        Me.Label3.TabIndex = 17
        Me.Label3.Text = "Site"
        '
        'grpDate
        '
        Me.grpDate.Controls.Add(Me.lblDate)
        Me.grpDate.Controls.Add(Me.lblDateTo)
        Me.grpDate.Controls.Add(Me.dtpDateTo)
        Me.grpDate.Controls.Add(Me.chkLive)
        Me.grpDate.Controls.Add(Me.lblLive)
        Me.grpDate.Controls.Add(Me.dtpDateFrom)
        Me.grpDate.Controls.Add(Me.lblDateFrom)
        Me.grpDate.ForeColor = System.Drawing.Color.White
        Me.grpDate.Location = New System.Drawing.Point(242, 39)
        Me.grpDate.Name = "grpDate"
        Me.grpDate.Size = New System.Drawing.Size(165, 98)
        Me.grpDate.TabIndex = 16
        Me.grpDate.TabStop = False
        Me.grpDate.Text = "Date"
        '
        'lblDate
        '
        Me.lblDate.AutoSize = True
        Me.lblDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDate.ForeColor = System.Drawing.Color.White
        Me.lblDate.Location = New System.Drawing.Point(6, 49)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(30, 13)
        Me.lblDate.TabIndex = 13
        Me.lblDate.Text = "Date"
        '
        'lblDateTo
        '
        Me.lblDateTo.AutoSize = True
        Me.lblDateTo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDateTo.ForeColor = System.Drawing.Color.White
        Me.lblDateTo.Location = New System.Drawing.Point(6, 74)
        Me.lblDateTo.Name = "lblDateTo"
        Me.lblDateTo.Size = New System.Drawing.Size(46, 13)
        Me.lblDateTo.TabIndex = 14
        Me.lblDateTo.Text = "Date To"
        Me.lblDateTo.Visible = False
        '
        'dtpDateTo
        '
        Me.dtpDateTo.Enabled = False
        Me.dtpDateTo.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDateTo.Location = New System.Drawing.Point(73, 69)
        Me.dtpDateTo.Name = "dtpDateTo"
        Me.dtpDateTo.Size = New System.Drawing.Size(84, 20)
        Me.dtpDateTo.TabIndex = 15
        Me.dtpDateTo.Visible = False
        '
        'chkLive
        '
        Me.chkLive.AutoSize = True
        Me.chkLive.Checked = True
        Me.chkLive.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkLive.Location = New System.Drawing.Point(42, 23)
        Me.chkLive.Name = "chkLive"
        Me.chkLive.Size = New System.Drawing.Size(15, 14)
        Me.chkLive.TabIndex = 16
        Me.chkLive.UseVisualStyleBackColor = True
        '
        'lblLive
        '
        Me.lblLive.AutoSize = True
        Me.lblLive.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLive.ForeColor = System.Drawing.Color.White
        Me.lblLive.Location = New System.Drawing.Point(6, 24)
        Me.lblLive.Name = "lblLive"
        Me.lblLive.Size = New System.Drawing.Size(27, 13)
        Me.lblLive.TabIndex = 15
        Me.lblLive.Text = "Live"
        '
        'dtpDateFrom
        '
        Me.dtpDateFrom.Enabled = False
        Me.dtpDateFrom.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDateFrom.Location = New System.Drawing.Point(73, 43)
        Me.dtpDateFrom.Name = "dtpDateFrom"
        Me.dtpDateFrom.Size = New System.Drawing.Size(84, 20)
        Me.dtpDateFrom.TabIndex = 14
        '
        'lblDateFrom
        '
        Me.lblDateFrom.AutoSize = True
        Me.lblDateFrom.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDateFrom.ForeColor = System.Drawing.Color.White
        Me.lblDateFrom.Location = New System.Drawing.Point(34, 49)
        Me.lblDateFrom.Name = "lblDateFrom"
        Me.lblDateFrom.Size = New System.Drawing.Size(30, 13)
        Me.lblDateFrom.TabIndex = 14
        Me.lblDateFrom.Text = "From"
        Me.lblDateFrom.Visible = False
        '
        'grpReportMode
        '
        Me.grpReportMode.Controls.Add(Me.optNotOnSite)
        Me.grpReportMode.Controls.Add(Me.optIndirectException)
        Me.grpReportMode.Controls.Add(Me.optPeopleOnLine)
        Me.grpReportMode.Controls.Add(Me.optOnSite)
        Me.grpReportMode.ForeColor = System.Drawing.Color.White
        Me.grpReportMode.Location = New System.Drawing.Point(108, 39)
        Me.grpReportMode.Name = "grpReportMode"
        Me.grpReportMode.Size = New System.Drawing.Size(129, 98)
        Me.grpReportMode.TabIndex = 15
        Me.grpReportMode.TabStop = False
        Me.grpReportMode.Text = "Report Mode"
        '
        'optNotOnSite
        '
        Me.optNotOnSite.AutoSize = True
        Me.optNotOnSite.Location = New System.Drawing.Point(7, 73)
        Me.optNotOnSite.Name = "optNotOnSite"
        Me.optNotOnSite.Size = New System.Drawing.Size(112, 17)
        Me.optNotOnSite.TabIndex = 3
        Me.optNotOnSite.TabStop = True
        Me.optNotOnSite.Text = "People not on Site"
        Me.optNotOnSite.UseVisualStyleBackColor = True
        '
        'optIndirectException
        '
        Me.optIndirectException.AutoSize = True
        Me.optIndirectException.Location = New System.Drawing.Point(7, 56)
        Me.optIndirectException.Name = "optIndirectException"
        Me.optIndirectException.Size = New System.Drawing.Size(110, 17)
        Me.optIndirectException.TabIndex = 2
        Me.optIndirectException.TabStop = True
        Me.optIndirectException.Text = "Indirect Exception"
        Me.optIndirectException.UseVisualStyleBackColor = True
        '
        'optPeopleOnLine
        '
        Me.optPeopleOnLine.AutoSize = True
        Me.optPeopleOnLine.Location = New System.Drawing.Point(7, 38)
        Me.optPeopleOnLine.Name = "optPeopleOnLine"
        Me.optPeopleOnLine.Size = New System.Drawing.Size(98, 17)
        Me.optPeopleOnLine.TabIndex = 1
        Me.optPeopleOnLine.Text = "People On Line"
        Me.optPeopleOnLine.UseVisualStyleBackColor = True
        '
        'optOnSite
        '
        Me.optOnSite.AutoSize = True
        Me.optOnSite.Checked = True
        Me.optOnSite.Location = New System.Drawing.Point(7, 20)
        Me.optOnSite.Name = "optOnSite"
        Me.optOnSite.Size = New System.Drawing.Size(96, 17)
        Me.optOnSite.TabIndex = 0
        Me.optOnSite.TabStop = True
        Me.optOnSite.Text = "People On Site"
        Me.optOnSite.UseVisualStyleBackColor = True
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
        Me.Panel2.Size = New System.Drawing.Size(1140, 38)
        Me.Panel2.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(752, 10)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(47, 13)
        Me.Label2.TabIndex = 33
        Me.Label2.Text = "Search"
        '
        'txtSearch
        '
        Me.txtSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSearch.Location = New System.Drawing.Point(805, 7)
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
        Me.cmdSearch.Location = New System.Drawing.Point(1114, 7)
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
        Me.lblTitle.Size = New System.Drawing.Size(192, 23)
        Me.lblTitle.TabIndex = 13
        Me.lblTitle.Text = "PEOPLE REPORTS"
        '
        'dgvPeople
        '
        Me.dgvPeople.AllowUserToAddRows = False
        Me.dgvPeople.AllowUserToDeleteRows = False
        Me.dgvPeople.AllowUserToResizeColumns = False
        Me.dgvPeople.AllowUserToResizeRows = False
        Me.dgvPeople.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.DisplayedCells
        Me.dgvPeople.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvPeople.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvPeople.Location = New System.Drawing.Point(0, 159)
        Me.dgvPeople.Name = "dgvPeople"
        Me.dgvPeople.ReadOnly = True
        Me.dgvPeople.RowHeadersVisible = False
        Me.dgvPeople.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvPeople.Size = New System.Drawing.Size(1140, 202)
        Me.dgvPeople.TabIndex = 6
        '
        'frmPeople
        '
        Me.AcceptButton = Me.cmdSearch
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1140, 361)
        Me.Controls.Add(Me.dgvPeople)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmPeople"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "People || System | Reporting | People"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.grpOnOrder.ResumeLayout(False)
        Me.grpOnOrder.PerformLayout()
        Me.grpOnLine.ResumeLayout(False)
        Me.grpOnLine.PerformLayout()
        Me.grpOnSite.ResumeLayout(False)
        Me.grpOnSite.PerformLayout()
        Me.grpDate.ResumeLayout(False)
        Me.grpDate.PerformLayout()
        Me.grpReportMode.ResumeLayout(False)
        Me.grpReportMode.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.dgvPeople, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtSearch As System.Windows.Forms.TextBox
    Friend WithEvents cmdSearch As System.Windows.Forms.Button
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents dgvPeople As System.Windows.Forms.DataGridView
    Friend WithEvents grpOnLine As System.Windows.Forms.GroupBox
    Friend WithEvents grpOnSite As System.Windows.Forms.GroupBox
    Friend WithEvents grpDate As System.Windows.Forms.GroupBox
    Friend WithEvents chkLive As System.Windows.Forms.CheckBox
    Friend WithEvents lblLive As System.Windows.Forms.Label
    Friend WithEvents dtpDateFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents grpReportMode As System.Windows.Forms.GroupBox
    Friend WithEvents optPeopleOnLine As System.Windows.Forms.RadioButton
    Friend WithEvents optOnSite As System.Windows.Forms.RadioButton
    Friend WithEvents grpOnOrder As System.Windows.Forms.GroupBox
    Friend WithEvents rppcboProductionOrder As EvtaVio.WELTERACombo
    Friend WithEvents rppcboProductionLine As EvtaVio.WELTERACombo
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblProductionLine As System.Windows.Forms.Label
    Friend WithEvents cboSite As EvtaVio.WELTERACombo
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cboPeople As EvtaVio.WELTERACombo
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmdPrint As System.Windows.Forms.Button
    Friend WithEvents chkAutoPrint As System.Windows.Forms.CheckBox
    Friend WithEvents optIndirectException As System.Windows.Forms.RadioButton
    Friend WithEvents lblLunchBreaks As System.Windows.Forms.Label
    Friend WithEvents lblDateTo As System.Windows.Forms.Label
    Friend WithEvents dtpDateTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblDateFrom As System.Windows.Forms.Label
    Friend WithEvents optNotOnSite As System.Windows.Forms.RadioButton
End Class
