<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOrders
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
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOrders))
		Me.RectangleShape1 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
		Me.RectangleShape2 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
		Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
		Me.lblApplicationHeader = New System.Windows.Forms.Label()
		Me.cmdDelete = New System.Windows.Forms.Button()
		Me.cmdEdit = New System.Windows.Forms.Button()
		Me.cmdNew = New System.Windows.Forms.Button()
		Me.dgOrders = New System.Windows.Forms.DataGridView()
		Me.Label1 = New System.Windows.Forms.Label()
		Me.cmdSearch = New System.Windows.Forms.Button()
		Me.txtSearch = New System.Windows.Forms.TextBox()
		Me.Label2 = New System.Windows.Forms.Label()
		Me.Label3 = New System.Windows.Forms.Label()
		Me.dtpDateFrom = New System.Windows.Forms.DateTimePicker()
		Me.dtpDateTo = New System.Windows.Forms.DateTimePicker()
		Me.chkStatus = New System.Windows.Forms.CheckedListBox()
		Me.Label4 = New System.Windows.Forms.Label()
		Me.cmdTrace = New System.Windows.Forms.Button()
		CType(Me.dgOrders, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'RectangleShape1
		'
		Me.RectangleShape1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.RectangleShape1.BackColor = System.Drawing.Color.DimGray
		Me.RectangleShape1.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
		Me.RectangleShape1.Location = New System.Drawing.Point(0, 0)
		Me.RectangleShape1.Name = "RectangleShape1"
		Me.RectangleShape1.Size = New System.Drawing.Size(975, 126)
		'
		'RectangleShape2
		'
		Me.RectangleShape2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.RectangleShape2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
		Me.RectangleShape2.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
		Me.RectangleShape2.Location = New System.Drawing.Point(0, 0)
		Me.RectangleShape2.Name = "RectangleShape2"
		Me.RectangleShape2.Size = New System.Drawing.Size(974, 38)
		'
		'ShapeContainer1
		'
		Me.ShapeContainer1.Location = New System.Drawing.Point(0, 0)
		Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
		Me.ShapeContainer1.Name = "ShapeContainer1"
		Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.RectangleShape2, Me.RectangleShape1})
		Me.ShapeContainer1.Size = New System.Drawing.Size(967, 464)
		Me.ShapeContainer1.TabIndex = 0
		Me.ShapeContainer1.TabStop = False
		'
		'lblApplicationHeader
		'
		Me.lblApplicationHeader.AutoSize = True
		Me.lblApplicationHeader.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
		Me.lblApplicationHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblApplicationHeader.ForeColor = System.Drawing.Color.White
		Me.lblApplicationHeader.Location = New System.Drawing.Point(3, 9)
		Me.lblApplicationHeader.Name = "lblApplicationHeader"
		Me.lblApplicationHeader.Size = New System.Drawing.Size(263, 25)
		Me.lblApplicationHeader.TabIndex = 2
		Me.lblApplicationHeader.Text = "PRODUCTION ORDERS"
		'
		'cmdDelete
		'
		Me.cmdDelete.BackColor = System.Drawing.Color.LightPink
		Me.cmdDelete.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.cmdDelete.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdDelete.Image = My.Resources.Resources.Delete
		Me.cmdDelete.ImageAlign = System.Drawing.ContentAlignment.TopLeft
		Me.cmdDelete.Location = New System.Drawing.Point(204, 56)
		Me.cmdDelete.Name = "cmdDelete"
		Me.cmdDelete.Size = New System.Drawing.Size(90, 50)
		Me.cmdDelete.TabIndex = 6
		Me.cmdDelete.Text = "&DELETE"
		Me.cmdDelete.TextAlign = System.Drawing.ContentAlignment.BottomLeft
		Me.cmdDelete.UseVisualStyleBackColor = False
		'
		'cmdEdit
		'
		Me.cmdEdit.BackColor = System.Drawing.Color.Wheat
		Me.cmdEdit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.cmdEdit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdEdit.Image = My.Resources.Resources.Edit
		Me.cmdEdit.ImageAlign = System.Drawing.ContentAlignment.TopLeft
		Me.cmdEdit.Location = New System.Drawing.Point(108, 56)
		Me.cmdEdit.Name = "cmdEdit"
		Me.cmdEdit.Size = New System.Drawing.Size(90, 50)
		Me.cmdEdit.TabIndex = 5
		Me.cmdEdit.Text = "&EDIT"
		Me.cmdEdit.TextAlign = System.Drawing.ContentAlignment.BottomLeft
		Me.cmdEdit.UseVisualStyleBackColor = False
		'
		'cmdNew
		'
		Me.cmdNew.BackColor = System.Drawing.Color.PaleGreen
		Me.cmdNew.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.cmdNew.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdNew.Image = My.Resources.Resources.Add
		Me.cmdNew.ImageAlign = System.Drawing.ContentAlignment.TopLeft
		Me.cmdNew.Location = New System.Drawing.Point(12, 56)
		Me.cmdNew.Name = "cmdNew"
		Me.cmdNew.Size = New System.Drawing.Size(90, 50)
		Me.cmdNew.TabIndex = 4
		Me.cmdNew.Text = "&NEW"
		Me.cmdNew.TextAlign = System.Drawing.ContentAlignment.BottomLeft
		Me.cmdNew.UseVisualStyleBackColor = False
		'
		'dgOrders
		'
		Me.dgOrders.AllowUserToAddRows = False
		Me.dgOrders.AllowUserToDeleteRows = False
		Me.dgOrders.AllowUserToResizeRows = False
		DataGridViewCellStyle1.BackColor = System.Drawing.Color.Azure
		Me.dgOrders.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
		Me.dgOrders.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.dgOrders.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
		Me.dgOrders.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
		Me.dgOrders.Location = New System.Drawing.Point(12, 143)
		Me.dgOrders.MultiSelect = False
		Me.dgOrders.Name = "dgOrders"
		Me.dgOrders.ReadOnly = True
		Me.dgOrders.RowHeadersVisible = False
		Me.dgOrders.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
		Me.dgOrders.Size = New System.Drawing.Size(943, 309)
		Me.dgOrders.TabIndex = 7
		'
		'Label1
		'
		Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.Label1.AutoSize = True
		Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
		Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label1.ForeColor = System.Drawing.Color.White
		Me.Label1.Location = New System.Drawing.Point(660, 13)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(47, 13)
		Me.Label1.TabIndex = 12
		Me.Label1.Text = "Search"
		'
		'cmdSearch
		'
		Me.cmdSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdSearch.BackColor = System.Drawing.Color.PaleTurquoise
		Me.cmdSearch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.cmdSearch.Image = My.Resources.Resources.Search
		Me.cmdSearch.Location = New System.Drawing.Point(940, 9)
		Me.cmdSearch.Name = "cmdSearch"
		Me.cmdSearch.Size = New System.Drawing.Size(20, 20)
		Me.cmdSearch.TabIndex = 1
		Me.cmdSearch.UseVisualStyleBackColor = False
		'
		'txtSearch
		'
		Me.txtSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.txtSearch.Location = New System.Drawing.Point(713, 9)
		Me.txtSearch.Name = "txtSearch"
		Me.txtSearch.Size = New System.Drawing.Size(228, 20)
		Me.txtSearch.TabIndex = 0
		'
		'Label2
		'
		Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.Label2.AutoSize = True
		Me.Label2.BackColor = System.Drawing.Color.DimGray
		Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label2.ForeColor = System.Drawing.Color.White
		Me.Label2.Location = New System.Drawing.Point(856, 40)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(65, 13)
		Me.Label2.TabIndex = 12
		Me.Label2.Text = "Date From"
		'
		'Label3
		'
		Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.Label3.AutoSize = True
		Me.Label3.BackColor = System.Drawing.Color.DimGray
		Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label3.ForeColor = System.Drawing.Color.White
		Me.Label3.Location = New System.Drawing.Point(856, 84)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(53, 13)
		Me.Label3.TabIndex = 13
		Me.Label3.Text = "Date To"
		'
		'dtpDateFrom
		'
		Me.dtpDateFrom.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.dtpDateFrom.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
		Me.dtpDateFrom.Location = New System.Drawing.Point(859, 56)
		Me.dtpDateFrom.Name = "dtpDateFrom"
		Me.dtpDateFrom.Size = New System.Drawing.Size(96, 20)
		Me.dtpDateFrom.TabIndex = 2
		'
		'dtpDateTo
		'
		Me.dtpDateTo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.dtpDateTo.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
		Me.dtpDateTo.Location = New System.Drawing.Point(859, 100)
		Me.dtpDateTo.Name = "dtpDateTo"
		Me.dtpDateTo.Size = New System.Drawing.Size(96, 20)
		Me.dtpDateTo.TabIndex = 3
		'
		'chkStatus
		'
		Me.chkStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.chkStatus.CheckOnClick = True
		Me.chkStatus.FormattingEnabled = True
		Me.chkStatus.Location = New System.Drawing.Point(663, 56)
		Me.chkStatus.Name = "chkStatus"
		Me.chkStatus.ScrollAlwaysVisible = True
		Me.chkStatus.Size = New System.Drawing.Size(180, 64)
		Me.chkStatus.TabIndex = 1
		'
		'Label4
		'
		Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.Label4.AutoSize = True
		Me.Label4.BackColor = System.Drawing.Color.DimGray
		Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label4.ForeColor = System.Drawing.Color.White
		Me.Label4.Location = New System.Drawing.Point(660, 40)
		Me.Label4.Name = "Label4"
		Me.Label4.Size = New System.Drawing.Size(43, 13)
		Me.Label4.TabIndex = 12
		Me.Label4.Text = "Status"
		'
		'cmdTrace
		'
		Me.cmdTrace.BackColor = System.Drawing.Color.PowderBlue
		Me.cmdTrace.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.cmdTrace.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdTrace.Image = My.Resources.Resources.Search
		Me.cmdTrace.ImageAlign = System.Drawing.ContentAlignment.TopLeft
		Me.cmdTrace.Location = New System.Drawing.Point(567, 56)
		Me.cmdTrace.Name = "cmdTrace"
		Me.cmdTrace.Size = New System.Drawing.Size(90, 50)
		Me.cmdTrace.TabIndex = 14
		Me.cmdTrace.Text = "&TRACE"
		Me.cmdTrace.TextAlign = System.Drawing.ContentAlignment.BottomLeft
		Me.cmdTrace.UseVisualStyleBackColor = False
		'
		'frmOrders
		'
		Me.AcceptButton = Me.cmdSearch
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(967, 464)
		Me.Controls.Add(Me.cmdTrace)
		Me.Controls.Add(Me.dgOrders)
		Me.Controls.Add(Me.Label4)
		Me.Controls.Add(Me.chkStatus)
		Me.Controls.Add(Me.dtpDateTo)
		Me.Controls.Add(Me.dtpDateFrom)
		Me.Controls.Add(Me.Label3)
		Me.Controls.Add(Me.Label2)
		Me.Controls.Add(Me.Label1)
		Me.Controls.Add(Me.cmdSearch)
		Me.Controls.Add(Me.txtSearch)
		Me.Controls.Add(Me.cmdDelete)
		Me.Controls.Add(Me.cmdEdit)
		Me.Controls.Add(Me.cmdNew)
		Me.Controls.Add(Me.lblApplicationHeader)
		Me.Controls.Add(Me.ShapeContainer1)
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.MinimumSize = New System.Drawing.Size(854, 503)
		Me.Name = "frmOrders"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Production Orders || Production | Production Order | Orders"
		CType(Me.dgOrders, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

  End Sub
  Friend WithEvents RectangleShape1 As Microsoft.VisualBasic.PowerPacks.RectangleShape
  Friend WithEvents RectangleShape2 As Microsoft.VisualBasic.PowerPacks.RectangleShape
  Friend WithEvents ShapeContainer1 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
  Friend WithEvents lblApplicationHeader As System.Windows.Forms.Label
  Friend WithEvents cmdDelete As System.Windows.Forms.Button
  Friend WithEvents cmdEdit As System.Windows.Forms.Button
  Friend WithEvents cmdNew As System.Windows.Forms.Button
  Friend WithEvents dgOrders As System.Windows.Forms.DataGridView
  Friend WithEvents Label1 As System.Windows.Forms.Label
  Friend WithEvents cmdSearch As System.Windows.Forms.Button
  Friend WithEvents txtSearch As System.Windows.Forms.TextBox
  Friend WithEvents Label2 As System.Windows.Forms.Label
  Friend WithEvents Label3 As System.Windows.Forms.Label
  Friend WithEvents dtpDateFrom As System.Windows.Forms.DateTimePicker
  Friend WithEvents dtpDateTo As System.Windows.Forms.DateTimePicker
  Friend WithEvents chkStatus As System.Windows.Forms.CheckedListBox
  Friend WithEvents Label4 As System.Windows.Forms.Label
  Friend WithEvents cmdTrace As System.Windows.Forms.Button

End Class
