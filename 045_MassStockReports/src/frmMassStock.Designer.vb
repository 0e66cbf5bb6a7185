<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMassStock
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMassStock))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.cmdViewComments = New System.Windows.Forms.Button()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.optReportMode_Depot = New System.Windows.Forms.RadioButton()
        Me.optReportMode_Summary = New System.Windows.Forms.RadioButton()
        Me.optReportMode_Detail = New System.Windows.Forms.RadioButton()
        Me.chkLiveData = New System.Windows.Forms.CheckBox()
        Me.dtpDate = New System.Windows.Forms.DateTimePicker()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboCustomer = New System.Windows.Forms.ComboBox()
        Me.cboProductGroup = New System.Windows.Forms.ComboBox()
        Me.cboColdStore = New System.Windows.Forms.ComboBox()
        Me.cboSite = New System.Windows.Forms.ComboBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtSearch = New System.Windows.Forms.TextBox()
        Me.cmdSearch = New System.Windows.Forms.Button()
        Me.cmdRefresh = New System.Windows.Forms.Button()
        Me.lblStockReport = New System.Windows.Forms.Label()
        Me.cmdReport = New System.Windows.Forms.Button()
        Me.dgvReport = New System.Windows.Forms.DataGridView()
        Me.Panel1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel4.SuspendLayout()
        CType(Me.dgvReport, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.DimGray
        Me.Panel1.Controls.Add(Me.cmdViewComments)
        Me.Panel1.Controls.Add(Me.Panel3)
        Me.Panel1.Controls.Add(Me.chkLiveData)
        Me.Panel1.Controls.Add(Me.dtpDate)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.cboCustomer)
        Me.Panel1.Controls.Add(Me.cboProductGroup)
        Me.Panel1.Controls.Add(Me.cboColdStore)
        Me.Panel1.Controls.Add(Me.cboSite)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(Me.cmdReport)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(955, 126)
        Me.Panel1.TabIndex = 1
        '
        'cmdViewComments
        '
        Me.cmdViewComments.BackColor = System.Drawing.Color.PowderBlue
        Me.cmdViewComments.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdViewComments.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdViewComments.Image = My.Resources.Resources.printpreview
        Me.cmdViewComments.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdViewComments.Location = New System.Drawing.Point(820, 53)
        Me.cmdViewComments.Name = "cmdViewComments"
        Me.cmdViewComments.Size = New System.Drawing.Size(123, 58)
        Me.cmdViewComments.TabIndex = 88
        Me.cmdViewComments.Text = "VIEW COMMENTS"
        Me.cmdViewComments.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdViewComments.UseVisualStyleBackColor = False
        '
        'Panel3
        '
        Me.Panel3.AutoSize = True
        Me.Panel3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel3.Controls.Add(Me.optReportMode_Depot)
        Me.Panel3.Controls.Add(Me.optReportMode_Summary)
        Me.Panel3.Controls.Add(Me.optReportMode_Detail)
        Me.Panel3.ForeColor = System.Drawing.Color.White
        Me.Panel3.Location = New System.Drawing.Point(500, 97)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(201, 24)
        Me.Panel3.TabIndex = 5
        '
        'optReportMode_Depot
        '
        Me.optReportMode_Depot.AutoSize = True
        Me.optReportMode_Depot.Location = New System.Drawing.Point(68, 4)
        Me.optReportMode_Depot.Name = "optReportMode_Depot"
        Me.optReportMode_Depot.Size = New System.Drawing.Size(76, 17)
        Me.optReportMode_Depot.TabIndex = 5
        Me.optReportMode_Depot.Text = "Depot Day"
        Me.optReportMode_Depot.UseVisualStyleBackColor = True
        '
        'optReportMode_Summary
        '
        Me.optReportMode_Summary.AutoSize = True
        Me.optReportMode_Summary.Checked = True
        Me.optReportMode_Summary.Location = New System.Drawing.Point(3, 3)
        Me.optReportMode_Summary.Name = "optReportMode_Summary"
        Me.optReportMode_Summary.Size = New System.Drawing.Size(68, 17)
        Me.optReportMode_Summary.TabIndex = 3
        Me.optReportMode_Summary.TabStop = True
        Me.optReportMode_Summary.Text = "Summary"
        Me.optReportMode_Summary.UseVisualStyleBackColor = True
        '
        'optReportMode_Detail
        '
        Me.optReportMode_Detail.AutoSize = True
        Me.optReportMode_Detail.Location = New System.Drawing.Point(146, 3)
        Me.optReportMode_Detail.Name = "optReportMode_Detail"
        Me.optReportMode_Detail.Size = New System.Drawing.Size(52, 17)
        Me.optReportMode_Detail.TabIndex = 4
        Me.optReportMode_Detail.Text = "Detail"
        Me.optReportMode_Detail.UseVisualStyleBackColor = True
        '
        'chkLiveData
        '
        Me.chkLiveData.AutoSize = True
        Me.chkLiveData.ForeColor = System.Drawing.Color.White
        Me.chkLiveData.Location = New System.Drawing.Point(604, 75)
        Me.chkLiveData.Name = "chkLiveData"
        Me.chkLiveData.Size = New System.Drawing.Size(72, 17)
        Me.chkLiveData.TabIndex = 87
        Me.chkLiveData.Text = "Live Data"
        Me.chkLiveData.UseVisualStyleBackColor = True
        '
        'dtpDate
        '
        Me.dtpDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDate.Location = New System.Drawing.Point(500, 72)
        Me.dtpDate.Name = "dtpDate"
        Me.dtpDate.Size = New System.Drawing.Size(98, 20)
        Me.dtpDate.TabIndex = 86
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.ForeColor = System.Drawing.Color.White
        Me.Label7.Location = New System.Drawing.Point(418, 104)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(37, 13)
        Me.Label7.TabIndex = 85
        Me.Label7.Text = "Mode:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(418, 76)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(33, 13)
        Me.Label5.TabIndex = 85
        Me.Label5.Text = "Date:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(418, 47)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(51, 13)
        Me.Label4.TabIndex = 85
        Me.Label4.Text = "Customer"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(112, 101)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(76, 13)
        Me.Label3.TabIndex = 85
        Me.Label3.Text = "Product Group"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(112, 76)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(59, 13)
        Me.Label2.TabIndex = 85
        Me.Label2.Text = "Cold Store:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(112, 49)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(28, 13)
        Me.Label1.TabIndex = 85
        Me.Label1.Text = "Site:"
        '
        'cboCustomer
        '
        Me.cboCustomer.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCustomer.FormattingEnabled = True
        Me.cboCustomer.Location = New System.Drawing.Point(500, 45)
        Me.cboCustomer.Name = "cboCustomer"
        Me.cboCustomer.Size = New System.Drawing.Size(218, 21)
        Me.cboCustomer.TabIndex = 84
        '
        'cboProductGroup
        '
        Me.cboProductGroup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProductGroup.FormattingEnabled = True
        Me.cboProductGroup.Location = New System.Drawing.Point(194, 99)
        Me.cboProductGroup.Name = "cboProductGroup"
        Me.cboProductGroup.Size = New System.Drawing.Size(218, 21)
        Me.cboProductGroup.TabIndex = 84
        '
        'cboColdStore
        '
        Me.cboColdStore.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboColdStore.FormattingEnabled = True
        Me.cboColdStore.Location = New System.Drawing.Point(194, 71)
        Me.cboColdStore.Name = "cboColdStore"
        Me.cboColdStore.Size = New System.Drawing.Size(218, 21)
        Me.cboColdStore.TabIndex = 84
        '
        'cboSite
        '
        Me.cboSite.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSite.FormattingEnabled = True
        Me.cboSite.Location = New System.Drawing.Point(194, 44)
        Me.cboSite.Name = "cboSite"
        Me.cboSite.Size = New System.Drawing.Size(218, 21)
        Me.cboSite.TabIndex = 84
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Panel2.Controls.Add(Me.Panel4)
        Me.Panel2.Controls.Add(Me.cmdRefresh)
        Me.Panel2.Controls.Add(Me.lblStockReport)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(955, 38)
        Me.Panel2.TabIndex = 83
        '
        'Panel4
        '
        Me.Panel4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel4.AutoSize = True
        Me.Panel4.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel4.Controls.Add(Me.Label6)
        Me.Panel4.Controls.Add(Me.txtSearch)
        Me.Panel4.Controls.Add(Me.cmdSearch)
        Me.Panel4.Location = New System.Drawing.Point(534, 7)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(385, 25)
        Me.Panel4.TabIndex = 3
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.White
        Me.Label6.Location = New System.Drawing.Point(3, 5)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(47, 13)
        Me.Label6.TabIndex = 82
        Me.Label6.Text = "Search"
        '
        'txtSearch
        '
        Me.txtSearch.Location = New System.Drawing.Point(56, 2)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(305, 20)
        Me.txtSearch.TabIndex = 80
        '
        'cmdSearch
        '
        Me.cmdSearch.BackColor = System.Drawing.Color.PaleTurquoise
        Me.cmdSearch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSearch.Image = My.Resources.Resources.Search
        Me.cmdSearch.Location = New System.Drawing.Point(362, 1)
        Me.cmdSearch.Name = "cmdSearch"
        Me.cmdSearch.Size = New System.Drawing.Size(20, 20)
        Me.cmdSearch.TabIndex = 81
        Me.cmdSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSearch.UseVisualStyleBackColor = False
        '
        'cmdRefresh
        '
        Me.cmdRefresh.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdRefresh.BackColor = System.Drawing.Color.Beige
        Me.cmdRefresh.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdRefresh.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRefresh.Image = My.Resources.Resources.Refresh
        Me.cmdRefresh.Location = New System.Drawing.Point(925, 9)
        Me.cmdRefresh.Name = "cmdRefresh"
        Me.cmdRefresh.Size = New System.Drawing.Size(20, 20)
        Me.cmdRefresh.TabIndex = 83
        Me.cmdRefresh.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdRefresh.UseVisualStyleBackColor = False
        '
        'lblStockReport
        '
        Me.lblStockReport.AutoSize = True
        Me.lblStockReport.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblStockReport.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStockReport.ForeColor = System.Drawing.Color.White
        Me.lblStockReport.Location = New System.Drawing.Point(12, 9)
        Me.lblStockReport.Name = "lblStockReport"
        Me.lblStockReport.Size = New System.Drawing.Size(257, 23)
        Me.lblStockReport.TabIndex = 79
        Me.lblStockReport.Text = "MANUAL STOCK REPORT"
        '
        'cmdReport
        '
        Me.cmdReport.BackColor = System.Drawing.Color.LightSalmon
        Me.cmdReport.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdReport.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdReport.Image = My.Resources.Resources.print
        Me.cmdReport.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdReport.Location = New System.Drawing.Point(16, 53)
        Me.cmdReport.Name = "cmdReport"
        Me.cmdReport.Size = New System.Drawing.Size(90, 58)
        Me.cmdReport.TabIndex = 82
        Me.cmdReport.Text = "REPORT"
        Me.cmdReport.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdReport.UseVisualStyleBackColor = False
        '
        'dgvReport
        '
        Me.dgvReport.AllowUserToAddRows = False
        Me.dgvReport.AllowUserToDeleteRows = False
        Me.dgvReport.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.DisplayedCells
        Me.dgvReport.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvReport.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvReport.Location = New System.Drawing.Point(0, 126)
        Me.dgvReport.Name = "dgvReport"
        Me.dgvReport.ReadOnly = True
        Me.dgvReport.RowHeadersVisible = False
        Me.dgvReport.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvReport.Size = New System.Drawing.Size(955, 382)
        Me.dgvReport.TabIndex = 2
        '
        'frmMassStock
        '
        Me.AcceptButton = Me.cmdSearch
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(955, 508)
        Me.Controls.Add(Me.dgvReport)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmMassStock"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Mass Stock || External | Manual Mass Stock | Mass Stock Report"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        CType(Me.dgvReport, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents lblStockReport As System.Windows.Forms.Label
    Friend WithEvents cmdReport As System.Windows.Forms.Button
    Friend WithEvents dgvReport As System.Windows.Forms.DataGridView
    Friend WithEvents chkLiveData As System.Windows.Forms.CheckBox
    Friend WithEvents dtpDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboCustomer As System.Windows.Forms.ComboBox
    Friend WithEvents cboProductGroup As System.Windows.Forms.ComboBox
    Friend WithEvents cboColdStore As System.Windows.Forms.ComboBox
    Friend WithEvents cboSite As System.Windows.Forms.ComboBox
    Friend WithEvents cmdRefresh As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cmdSearch As System.Windows.Forms.Button
    Friend WithEvents txtSearch As System.Windows.Forms.TextBox
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents optReportMode_Summary As System.Windows.Forms.RadioButton
    Friend WithEvents optReportMode_Detail As System.Windows.Forms.RadioButton
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Panel4 As Panel
    Friend WithEvents cmdViewComments As System.Windows.Forms.Button
    Friend WithEvents optReportMode_Depot As System.Windows.Forms.RadioButton
End Class
