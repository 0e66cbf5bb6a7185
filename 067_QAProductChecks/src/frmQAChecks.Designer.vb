<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmQAChecks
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
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmQAChecks))
		Me.dgChecks = New System.Windows.Forms.DataGridView()
		Me.chkInvalid = New System.Windows.Forms.CheckBox()
		Me.Label2 = New System.Windows.Forms.Label()
		Me.txtSearch = New System.Windows.Forms.TextBox()
		Me.lblTitle = New System.Windows.Forms.Label()
		Me.dtpDateFrom = New System.Windows.Forms.DateTimePicker()
		Me.Label1 = New System.Windows.Forms.Label()
		Me.cmdPrint = New System.Windows.Forms.Button()
		Me.cmdSearch = New System.Windows.Forms.Button()
		Me.cmdNew = New System.Windows.Forms.Button()
		Me.cmdView = New System.Windows.Forms.Button()
		Me.cmdInvalidate = New System.Windows.Forms.Button()
		Me.Panel2 = New System.Windows.Forms.Panel()
		Me.chkPrintToPrinter = New System.Windows.Forms.CheckBox()
		Me.cmdReview = New System.Windows.Forms.Button()
		Me.Panel1 = New System.Windows.Forms.Panel()
		CType(Me.dgChecks, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.Panel2.SuspendLayout()
		Me.Panel1.SuspendLayout()
		Me.SuspendLayout()
		'
		'dgChecks
		'
		Me.dgChecks.AllowUserToAddRows = False
		Me.dgChecks.AllowUserToDeleteRows = False
		Me.dgChecks.AllowUserToResizeRows = False
		DataGridViewCellStyle1.BackColor = System.Drawing.Color.Azure
		Me.dgChecks.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
		Me.dgChecks.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
			Or System.Windows.Forms.AnchorStyles.Left) _
			Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
		Me.dgChecks.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.DisplayedCells
		Me.dgChecks.BackgroundColor = System.Drawing.Color.WhiteSmoke
		Me.dgChecks.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
		Me.dgChecks.Location = New System.Drawing.Point(3, 129)
		Me.dgChecks.MultiSelect = False
		Me.dgChecks.Name = "dgChecks"
		Me.dgChecks.ReadOnly = True
		Me.dgChecks.RowHeadersVisible = False
		Me.dgChecks.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
		Me.dgChecks.Size = New System.Drawing.Size(807, 433)
		Me.dgChecks.TabIndex = 59
		'
		'chkInvalid
		'
		Me.chkInvalid.AutoSize = True
		Me.chkInvalid.BackColor = System.Drawing.Color.DimGray
		Me.chkInvalid.ForeColor = System.Drawing.Color.White
		Me.chkInvalid.Location = New System.Drawing.Point(396, 47)
		Me.chkInvalid.Name = "chkInvalid"
		Me.chkInvalid.Size = New System.Drawing.Size(126, 17)
		Me.chkInvalid.TabIndex = 58
		Me.chkInvalid.Text = "Show Invalid Checks"
		Me.chkInvalid.UseVisualStyleBackColor = False
		'
		'Label2
		'
		Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.Label2.AutoSize = True
		Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
		Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label2.ForeColor = System.Drawing.Color.White
		Me.Label2.Location = New System.Drawing.Point(422, 13)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(47, 13)
		Me.Label2.TabIndex = 54
		Me.Label2.Text = "Search"
		'
		'txtSearch
		'
		Me.txtSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.txtSearch.Location = New System.Drawing.Point(475, 10)
		Me.txtSearch.Name = "txtSearch"
		Me.txtSearch.Size = New System.Drawing.Size(305, 20)
		Me.txtSearch.TabIndex = 52
		'
		'lblTitle
		'
		Me.lblTitle.AutoSize = True
		Me.lblTitle.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
		Me.lblTitle.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblTitle.ForeColor = System.Drawing.Color.White
		Me.lblTitle.Location = New System.Drawing.Point(12, 9)
		Me.lblTitle.Name = "lblTitle"
		Me.lblTitle.Size = New System.Drawing.Size(231, 23)
		Me.lblTitle.TabIndex = 51
		Me.lblTitle.Text = "QA PRODUCT CHECKS"
		'
		'dtpDateFrom
		'
		Me.dtpDateFrom.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
		Me.dtpDateFrom.Location = New System.Drawing.Point(396, 85)
		Me.dtpDateFrom.Name = "dtpDateFrom"
		Me.dtpDateFrom.Size = New System.Drawing.Size(112, 20)
		Me.dtpDateFrom.TabIndex = 60
		'
		'Label1
		'
		Me.Label1.AutoSize = True
		Me.Label1.BackColor = System.Drawing.Color.DimGray
		Me.Label1.ForeColor = System.Drawing.Color.White
		Me.Label1.Location = New System.Drawing.Point(393, 69)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(56, 13)
		Me.Label1.TabIndex = 61
		Me.Label1.Text = "Date From"
		'
		'cmdPrint
		'
		Me.cmdPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdPrint.BackColor = System.Drawing.Color.BurlyWood
		Me.cmdPrint.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.cmdPrint.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdPrint.Image = My.Resources.Resources.pdf
		Me.cmdPrint.ImageAlign = System.Drawing.ContentAlignment.TopLeft
		Me.cmdPrint.Location = New System.Drawing.Point(711, 47)
		Me.cmdPrint.Name = "cmdPrint"
		Me.cmdPrint.Size = New System.Drawing.Size(90, 58)
		Me.cmdPrint.TabIndex = 78
		Me.cmdPrint.Text = "EXPORT PDF"
		Me.cmdPrint.TextAlign = System.Drawing.ContentAlignment.BottomLeft
		Me.cmdPrint.UseVisualStyleBackColor = False
		'
		'cmdSearch
		'
		Me.cmdSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdSearch.BackColor = System.Drawing.Color.PaleTurquoise
		Me.cmdSearch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.cmdSearch.Image = My.Resources.Resources.Search
		Me.cmdSearch.Location = New System.Drawing.Point(781, 10)
		Me.cmdSearch.Name = "cmdSearch"
		Me.cmdSearch.Size = New System.Drawing.Size(20, 20)
		Me.cmdSearch.TabIndex = 53
		Me.cmdSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.cmdSearch.UseVisualStyleBackColor = False
		'
		'cmdNew
		'
		Me.cmdNew.BackColor = System.Drawing.Color.PaleGreen
		Me.cmdNew.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.cmdNew.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdNew.Image = My.Resources.Resources.Add
		Me.cmdNew.ImageAlign = System.Drawing.ContentAlignment.TopLeft
		Me.cmdNew.Location = New System.Drawing.Point(12, 55)
		Me.cmdNew.Name = "cmdNew"
		Me.cmdNew.Size = New System.Drawing.Size(90, 50)
		Me.cmdNew.TabIndex = 55
		Me.cmdNew.Text = "NEW"
		Me.cmdNew.TextAlign = System.Drawing.ContentAlignment.BottomLeft
		Me.cmdNew.UseVisualStyleBackColor = False
		'
		'cmdView
		'
		Me.cmdView.BackColor = System.Drawing.Color.Wheat
		Me.cmdView.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.cmdView.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdView.Image = My.Resources.Resources.Search
		Me.cmdView.ImageAlign = System.Drawing.ContentAlignment.TopLeft
		Me.cmdView.Location = New System.Drawing.Point(108, 55)
		Me.cmdView.Name = "cmdView"
		Me.cmdView.Size = New System.Drawing.Size(90, 50)
		Me.cmdView.TabIndex = 56
		Me.cmdView.Text = "VIEW"
		Me.cmdView.TextAlign = System.Drawing.ContentAlignment.BottomLeft
		Me.cmdView.UseVisualStyleBackColor = False
		'
		'cmdInvalidate
		'
		Me.cmdInvalidate.BackColor = System.Drawing.Color.LightPink
		Me.cmdInvalidate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.cmdInvalidate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdInvalidate.Image = My.Resources.Resources.delete_cross
		Me.cmdInvalidate.ImageAlign = System.Drawing.ContentAlignment.TopLeft
		Me.cmdInvalidate.Location = New System.Drawing.Point(204, 55)
		Me.cmdInvalidate.Name = "cmdInvalidate"
		Me.cmdInvalidate.Size = New System.Drawing.Size(90, 50)
		Me.cmdInvalidate.TabIndex = 57
		Me.cmdInvalidate.Text = "INVALIDATE"
		Me.cmdInvalidate.TextAlign = System.Drawing.ContentAlignment.BottomLeft
		Me.cmdInvalidate.UseVisualStyleBackColor = False
		'
		'Panel2
		'
		Me.Panel2.BackColor = System.Drawing.Color.DimGray
		Me.Panel2.Controls.Add(Me.chkPrintToPrinter)
		Me.Panel2.Controls.Add(Me.cmdReview)
		Me.Panel2.Controls.Add(Me.Panel1)
		Me.Panel2.Controls.Add(Me.cmdPrint)
		Me.Panel2.Controls.Add(Me.Label1)
		Me.Panel2.Controls.Add(Me.cmdInvalidate)
		Me.Panel2.Controls.Add(Me.dtpDateFrom)
		Me.Panel2.Controls.Add(Me.cmdNew)
		Me.Panel2.Controls.Add(Me.chkInvalid)
		Me.Panel2.Controls.Add(Me.cmdView)
		Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
		Me.Panel2.Location = New System.Drawing.Point(0, 0)
		Me.Panel2.Name = "Panel2"
		Me.Panel2.Size = New System.Drawing.Size(813, 126)
		Me.Panel2.TabIndex = 79
		'
		'chkPrintToPrinter
		'
		Me.chkPrintToPrinter.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.chkPrintToPrinter.AutoSize = True
		Me.chkPrintToPrinter.ForeColor = System.Drawing.Color.White
		Me.chkPrintToPrinter.Location = New System.Drawing.Point(609, 86)
		Me.chkPrintToPrinter.Name = "chkPrintToPrinter"
		Me.chkPrintToPrinter.Size = New System.Drawing.Size(96, 17)
		Me.chkPrintToPrinter.TabIndex = 83
		Me.chkPrintToPrinter.Text = "Print To Printer"
		Me.chkPrintToPrinter.UseVisualStyleBackColor = True
		'
		'cmdReview
		'
		Me.cmdReview.BackColor = System.Drawing.Color.PaleGoldenrod
		Me.cmdReview.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.cmdReview.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdReview.Image = My.Resources.Resources.Search
		Me.cmdReview.ImageAlign = System.Drawing.ContentAlignment.TopLeft
		Me.cmdReview.Location = New System.Drawing.Point(300, 55)
		Me.cmdReview.Name = "cmdReview"
		Me.cmdReview.Size = New System.Drawing.Size(90, 50)
		Me.cmdReview.TabIndex = 80
		Me.cmdReview.Text = "REVIEW"
		Me.cmdReview.TextAlign = System.Drawing.ContentAlignment.BottomLeft
		Me.cmdReview.UseVisualStyleBackColor = False
		'
		'Panel1
		'
		Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
		Me.Panel1.Controls.Add(Me.lblTitle)
		Me.Panel1.Controls.Add(Me.Label2)
		Me.Panel1.Controls.Add(Me.cmdSearch)
		Me.Panel1.Controls.Add(Me.txtSearch)
		Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
		Me.Panel1.Location = New System.Drawing.Point(0, 0)
		Me.Panel1.Name = "Panel1"
		Me.Panel1.Size = New System.Drawing.Size(813, 38)
		Me.Panel1.TabIndex = 79
		'
		'frmQAChecks
		'
		Me.AcceptButton = Me.cmdSearch
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(813, 565)
		Me.Controls.Add(Me.Panel2)
		Me.Controls.Add(Me.dgChecks)
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Name = "frmQAChecks"
		Me.ShowIcon = False
		Me.Text = "QA Product Checks || QA | QA Product Checks | QA Checks"
		CType(Me.dgChecks, System.ComponentModel.ISupportInitialize).EndInit()
		Me.Panel2.ResumeLayout(False)
		Me.Panel2.PerformLayout()
		Me.Panel1.ResumeLayout(False)
		Me.Panel1.PerformLayout()
		Me.ResumeLayout(False)

	End Sub

	Friend WithEvents dgChecks As DataGridView
	Friend WithEvents chkInvalid As CheckBox
	Friend WithEvents Label2 As Label
	Friend WithEvents txtSearch As TextBox
	Friend WithEvents cmdSearch As Button
	Friend WithEvents lblTitle As Label
	Friend WithEvents dtpDateFrom As DateTimePicker
	Friend WithEvents Label1 As Label
	Friend WithEvents cmdPrint As Button
	Friend WithEvents cmdNew As Button
	Friend WithEvents cmdView As Button
	Friend WithEvents cmdInvalidate As Button
	Friend WithEvents Panel2 As Panel
	Friend WithEvents cmdReview As Button
	Friend WithEvents Panel1 As Panel
	Friend WithEvents chkPrintToPrinter As CheckBox
End Class
