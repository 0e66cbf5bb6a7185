<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPeople_Allocation_Maintenance_Detail_BulkEdit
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPeople_Allocation_Maintenance_Detail_BulkEdit))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtSearch = New System.Windows.Forms.TextBox()
        Me.cmdSearch = New System.Windows.Forms.Button()
        Me.grpSelectionCriteria = New System.Windows.Forms.GroupBox()
        Me.lblSite = New System.Windows.Forms.Label()
        Me.cboSite = New EvtaVio.WELTERACombo()
        Me.cboPeople = New EvtaVio.WELTERACombo()
        Me.dtpEndTime = New System.Windows.Forms.DateTimePicker()
        Me.dtpStartTime = New System.Windows.Forms.DateTimePicker()
        Me.lblClockOnDate = New System.Windows.Forms.Label()
        Me.dtpStartDate = New System.Windows.Forms.DateTimePicker()
        Me.lblEmployee = New System.Windows.Forms.Label()
        Me.dgPeople = New System.Windows.Forms.DataGridView()
        Me.chkCheckAll = New System.Windows.Forms.CheckBox()
        Me.grpDetailsToEdit = New System.Windows.Forms.GroupBox()
        Me.chkStartTime = New System.Windows.Forms.CheckBox()
        Me.chkEndTime = New System.Windows.Forms.CheckBox()
        Me.chkLunchMinutes = New System.Windows.Forms.CheckBox()
        Me.numLunchMinutes = New System.Windows.Forms.NumericUpDown()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.grpSelectionCriteria.SuspendLayout()
        CType(Me.dgPeople, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpDetailsToEdit.SuspendLayout()
        CType(Me.numLunchMinutes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.Color.DimGray
        Me.Panel1.Controls.Add(Me.cmdCancel)
        Me.Panel1.Controls.Add(Me.cmdSave)
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(477, 126)
        Me.Panel1.TabIndex = 0
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.Color.LightSalmon
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.Image = My.Resources.Resources.delete_cross
        Me.cmdCancel.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdCancel.Location = New System.Drawing.Point(110, 54)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(90, 50)
        Me.cmdCancel.TabIndex = 14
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
        Me.cmdSave.Location = New System.Drawing.Point(14, 54)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(90, 50)
        Me.cmdSave.TabIndex = 13
        Me.cmdSave.Text = "SAVE"
        Me.cmdSave.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdSave.UseVisualStyleBackColor = False
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.txtSearch)
        Me.Panel2.Controls.Add(Me.cmdSearch)
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(487, 38)
        Me.Panel2.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(71, 15)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(47, 13)
        Me.Label2.TabIndex = 33
        Me.Label2.Text = "Search"
        '
        'txtSearch
        '
        Me.txtSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSearch.Location = New System.Drawing.Point(124, 12)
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
        Me.cmdSearch.Location = New System.Drawing.Point(430, 11)
        Me.cmdSearch.Name = "cmdSearch"
        Me.cmdSearch.Size = New System.Drawing.Size(20, 20)
        Me.cmdSearch.TabIndex = 32
        Me.cmdSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSearch.UseVisualStyleBackColor = False
        '
        'grpSelectionCriteria
        '
        Me.grpSelectionCriteria.Controls.Add(Me.lblSite)
        Me.grpSelectionCriteria.Controls.Add(Me.cboSite)
        Me.grpSelectionCriteria.Controls.Add(Me.cboPeople)
        Me.grpSelectionCriteria.Controls.Add(Me.lblClockOnDate)
        Me.grpSelectionCriteria.Controls.Add(Me.dtpStartDate)
        Me.grpSelectionCriteria.Controls.Add(Me.lblEmployee)
        Me.grpSelectionCriteria.Location = New System.Drawing.Point(6, 132)
        Me.grpSelectionCriteria.Name = "grpSelectionCriteria"
        Me.grpSelectionCriteria.Size = New System.Drawing.Size(446, 110)
        Me.grpSelectionCriteria.TabIndex = 2
        Me.grpSelectionCriteria.TabStop = False
        Me.grpSelectionCriteria.Text = "Selection Criteria"
        '
        'lblSite
        '
        Me.lblSite.AutoSize = True
        Me.lblSite.Location = New System.Drawing.Point(6, 22)
        Me.lblSite.Name = "lblSite"
        Me.lblSite.Size = New System.Drawing.Size(25, 13)
        Me.lblSite.TabIndex = 8
        Me.lblSite.Text = "Site"
        '
        'cboSite
        '
        Me.cboSite.DisplayColumns = Nothing
        Me.cboSite.DisplaySeperator = ""
        Me.cboSite.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSite.ExactMatch = True
        Me.cboSite.FormattingEnabled = True
        Me.cboSite.Location = New System.Drawing.Point(89, 19)
        Me.cboSite.Name = "cboSite"
        Me.cboSite.Size = New System.Drawing.Size(287, 21)
        Me.cboSite.SupressKeys = False
        Me.cboSite.TabIndex = 7
        '
        'cboPeople
        '
        Me.cboPeople.DisplayColumns = Nothing
        Me.cboPeople.DisplaySeperator = ""
        Me.cboPeople.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPeople.ExactMatch = True
        Me.cboPeople.FormattingEnabled = True
        Me.cboPeople.Location = New System.Drawing.Point(89, 52)
        Me.cboPeople.Name = "cboPeople"
        Me.cboPeople.Size = New System.Drawing.Size(287, 21)
        Me.cboPeople.SupressKeys = False
        Me.cboPeople.TabIndex = 6
        '
        'dtpEndTime
        '
        Me.dtpEndTime.Enabled = False
        Me.dtpEndTime.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.dtpEndTime.Location = New System.Drawing.Point(300, 24)
        Me.dtpEndTime.Name = "dtpEndTime"
        Me.dtpEndTime.ShowUpDown = True
        Me.dtpEndTime.Size = New System.Drawing.Size(76, 20)
        Me.dtpEndTime.TabIndex = 5
        '
        'dtpStartTime
        '
        Me.dtpStartTime.Enabled = False
        Me.dtpStartTime.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.dtpStartTime.Location = New System.Drawing.Point(112, 24)
        Me.dtpStartTime.Name = "dtpStartTime"
        Me.dtpStartTime.ShowUpDown = True
        Me.dtpStartTime.Size = New System.Drawing.Size(76, 20)
        Me.dtpStartTime.TabIndex = 4
        '
        'lblClockOnDate
        '
        Me.lblClockOnDate.AutoSize = True
        Me.lblClockOnDate.Location = New System.Drawing.Point(6, 82)
        Me.lblClockOnDate.Name = "lblClockOnDate"
        Me.lblClockOnDate.Size = New System.Drawing.Size(77, 13)
        Me.lblClockOnDate.TabIndex = 3
        Me.lblClockOnDate.Text = "Clock On Date"
        '
        'dtpStartDate
        '
        Me.dtpStartDate.Location = New System.Drawing.Point(89, 79)
        Me.dtpStartDate.Name = "dtpStartDate"
        Me.dtpStartDate.Size = New System.Drawing.Size(123, 20)
        Me.dtpStartDate.TabIndex = 2
        '
        'lblEmployee
        '
        Me.lblEmployee.AutoSize = True
        Me.lblEmployee.Location = New System.Drawing.Point(5, 55)
        Me.lblEmployee.Name = "lblEmployee"
        Me.lblEmployee.Size = New System.Drawing.Size(53, 13)
        Me.lblEmployee.TabIndex = 1
        Me.lblEmployee.Text = "Employee"
        '
        'dgPeople
        '
        Me.dgPeople.AllowUserToAddRows = False
        Me.dgPeople.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Azure
        Me.dgPeople.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dgPeople.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgPeople.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgPeople.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.dgPeople.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgPeople.Location = New System.Drawing.Point(6, 375)
        Me.dgPeople.MultiSelect = False
        Me.dgPeople.Name = "dgPeople"
        Me.dgPeople.RowHeadersVisible = False
        Me.dgPeople.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.dgPeople.Size = New System.Drawing.Size(446, 334)
        Me.dgPeople.TabIndex = 28
        '
        'chkCheckAll
        '
        Me.chkCheckAll.AutoSize = True
        Me.chkCheckAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCheckAll.Location = New System.Drawing.Point(6, 352)
        Me.chkCheckAll.Name = "chkCheckAll"
        Me.chkCheckAll.Size = New System.Drawing.Size(150, 17)
        Me.chkCheckAll.TabIndex = 29
        Me.chkCheckAll.Text = "Select / Un-Select All"
        Me.chkCheckAll.UseVisualStyleBackColor = True
        '
        'grpDetailsToEdit
        '
        Me.grpDetailsToEdit.Controls.Add(Me.numLunchMinutes)
        Me.grpDetailsToEdit.Controls.Add(Me.chkLunchMinutes)
        Me.grpDetailsToEdit.Controls.Add(Me.chkEndTime)
        Me.grpDetailsToEdit.Controls.Add(Me.chkStartTime)
        Me.grpDetailsToEdit.Controls.Add(Me.dtpStartTime)
        Me.grpDetailsToEdit.Controls.Add(Me.dtpEndTime)
        Me.grpDetailsToEdit.Location = New System.Drawing.Point(6, 248)
        Me.grpDetailsToEdit.Name = "grpDetailsToEdit"
        Me.grpDetailsToEdit.Size = New System.Drawing.Size(446, 98)
        Me.grpDetailsToEdit.TabIndex = 30
        Me.grpDetailsToEdit.TabStop = False
        Me.grpDetailsToEdit.Text = "Details To Edit"
        '
        'chkStartTime
        '
        Me.chkStartTime.AutoSize = True
        Me.chkStartTime.Location = New System.Drawing.Point(9, 26)
        Me.chkStartTime.Name = "chkStartTime"
        Me.chkStartTime.Size = New System.Drawing.Size(74, 17)
        Me.chkStartTime.TabIndex = 6
        Me.chkStartTime.Text = "Start Time"
        Me.chkStartTime.UseVisualStyleBackColor = True
        '
        'chkEndTime
        '
        Me.chkEndTime.AutoSize = True
        Me.chkEndTime.Location = New System.Drawing.Point(222, 26)
        Me.chkEndTime.Name = "chkEndTime"
        Me.chkEndTime.Size = New System.Drawing.Size(71, 17)
        Me.chkEndTime.TabIndex = 7
        Me.chkEndTime.Text = "End Time"
        Me.chkEndTime.UseVisualStyleBackColor = True
        '
        'chkLunchMinutes
        '
        Me.chkLunchMinutes.AutoSize = True
        Me.chkLunchMinutes.Location = New System.Drawing.Point(9, 59)
        Me.chkLunchMinutes.Name = "chkLunchMinutes"
        Me.chkLunchMinutes.Size = New System.Drawing.Size(96, 17)
        Me.chkLunchMinutes.TabIndex = 8
        Me.chkLunchMinutes.Text = "Lunch Minutes"
        Me.chkLunchMinutes.UseVisualStyleBackColor = True
        '
        'numLunchMinutes
        '
        Me.numLunchMinutes.Enabled = False
        Me.numLunchMinutes.Location = New System.Drawing.Point(112, 59)
        Me.numLunchMinutes.Name = "numLunchMinutes"
        Me.numLunchMinutes.Size = New System.Drawing.Size(76, 20)
        Me.numLunchMinutes.TabIndex = 9
        '
        'frmPeople_Allocation_Maintenance_Detail_BulkEdit
        '
        Me.AcceptButton = Me.cmdSearch
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(459, 711)
        Me.Controls.Add(Me.grpDetailsToEdit)
        Me.Controls.Add(Me.chkCheckAll)
        Me.Controls.Add(Me.dgPeople)
        Me.Controls.Add(Me.grpSelectionCriteria)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(475, 645)
        Me.Name = "frmPeople_Allocation_Maintenance_Detail_BulkEdit"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "People Allocation Bulk Edit || HR | People Allocation Maintenance | People Alloca" &
    "tion Maintenance Detail Bulk Edit"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.grpSelectionCriteria.ResumeLayout(False)
        Me.grpSelectionCriteria.PerformLayout()
        CType(Me.dgPeople, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpDetailsToEdit.ResumeLayout(False)
        Me.grpDetailsToEdit.PerformLayout()
        CType(Me.numLunchMinutes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Label2 As Label
    Friend WithEvents txtSearch As TextBox
    Friend WithEvents cmdSearch As Button
    Friend WithEvents cmdCancel As Button
    Friend WithEvents cmdSave As Button
    Friend WithEvents grpSelectionCriteria As GroupBox
    Friend WithEvents dtpEndTime As DateTimePicker
    Friend WithEvents dtpStartTime As DateTimePicker
    Friend WithEvents lblClockOnDate As Label
    Friend WithEvents dtpStartDate As DateTimePicker
    Friend WithEvents lblEmployee As Label
    Friend WithEvents dgPeople As DataGridView
    Friend WithEvents cboPeople As EvtaVio.WELTERACombo
    Friend WithEvents lblSite As Label
    Friend WithEvents cboSite As EvtaVio.WELTERACombo
    Friend WithEvents chkCheckAll As CheckBox
    Friend WithEvents grpDetailsToEdit As GroupBox
    Friend WithEvents numLunchMinutes As NumericUpDown
    Friend WithEvents chkLunchMinutes As CheckBox
    Friend WithEvents chkEndTime As CheckBox
    Friend WithEvents chkStartTime As CheckBox
End Class
