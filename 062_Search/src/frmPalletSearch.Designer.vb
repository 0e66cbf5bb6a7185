<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPalletSearch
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
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPalletSearch))
		Me.Panel2 = New System.Windows.Forms.Panel()
		Me.cmdSelect = New System.Windows.Forms.Button()
		Me.cmdCancel = New System.Windows.Forms.Button()
		Me.Panel1 = New System.Windows.Forms.Panel()
		Me.Label2 = New System.Windows.Forms.Label()
		Me.txtSearch = New System.Windows.Forms.TextBox()
		Me.cmdSearch = New System.Windows.Forms.Button()
		Me.dgPallets = New System.Windows.Forms.DataGridView()
		Me.chkAll = New System.Windows.Forms.CheckBox()
		Me.Panel2.SuspendLayout()
		Me.Panel1.SuspendLayout()
		CType(Me.dgPallets, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'Panel2
		'
		Me.Panel2.BackColor = System.Drawing.Color.DimGray
		Me.Panel2.Controls.Add(Me.chkAll)
		Me.Panel2.Controls.Add(Me.cmdSelect)
		Me.Panel2.Controls.Add(Me.cmdCancel)
		Me.Panel2.Controls.Add(Me.Panel1)
		Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
		Me.Panel2.Location = New System.Drawing.Point(0, 0)
		Me.Panel2.Name = "Panel2"
		Me.Panel2.Size = New System.Drawing.Size(754, 126)
		Me.Panel2.TabIndex = 1
		'
		'cmdSelect
		'
		Me.cmdSelect.BackColor = System.Drawing.Color.PowderBlue
		Me.cmdSelect.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.cmdSelect.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdSelect.Image = My.Resources.Resources.GreenTick
		Me.cmdSelect.ImageAlign = System.Drawing.ContentAlignment.TopLeft
		Me.cmdSelect.Location = New System.Drawing.Point(12, 54)
		Me.cmdSelect.Name = "cmdSelect"
		Me.cmdSelect.Size = New System.Drawing.Size(90, 50)
		Me.cmdSelect.TabIndex = 2
		Me.cmdSelect.Text = "SELECT"
		Me.cmdSelect.TextAlign = System.Drawing.ContentAlignment.BottomLeft
		Me.cmdSelect.UseVisualStyleBackColor = False
		'
		'cmdCancel
		'
		Me.cmdCancel.BackColor = System.Drawing.Color.LightSalmon
		Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.cmdCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdCancel.Image = My.Resources.Resources.RedCross
		Me.cmdCancel.ImageAlign = System.Drawing.ContentAlignment.TopLeft
		Me.cmdCancel.Location = New System.Drawing.Point(108, 54)
		Me.cmdCancel.Name = "cmdCancel"
		Me.cmdCancel.Size = New System.Drawing.Size(90, 50)
		Me.cmdCancel.TabIndex = 3
		Me.cmdCancel.Text = "CANCEL"
		Me.cmdCancel.TextAlign = System.Drawing.ContentAlignment.BottomLeft
		Me.cmdCancel.UseVisualStyleBackColor = False
		'
		'Panel1
		'
		Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
		Me.Panel1.Controls.Add(Me.Label2)
		Me.Panel1.Controls.Add(Me.txtSearch)
		Me.Panel1.Controls.Add(Me.cmdSearch)
		Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
		Me.Panel1.Location = New System.Drawing.Point(0, 0)
		Me.Panel1.Name = "Panel1"
		Me.Panel1.Size = New System.Drawing.Size(754, 38)
		Me.Panel1.TabIndex = 0
		'
		'Label2
		'
		Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.Label2.AutoSize = True
		Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
		Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label2.ForeColor = System.Drawing.Color.White
		Me.Label2.Location = New System.Drawing.Point(362, 15)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(47, 13)
		Me.Label2.TabIndex = 18
		Me.Label2.Text = "Search"
		'
		'txtSearch
		'
		Me.txtSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.txtSearch.Location = New System.Drawing.Point(415, 12)
		Me.txtSearch.Name = "txtSearch"
		Me.txtSearch.Size = New System.Drawing.Size(305, 20)
		Me.txtSearch.TabIndex = 16
		'
		'cmdSearch
		'
		Me.cmdSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdSearch.BackColor = System.Drawing.Color.PaleTurquoise
		Me.cmdSearch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.cmdSearch.Image = CType(resources.GetObject("cmdSearch.Image"), System.Drawing.Image)
		Me.cmdSearch.Location = New System.Drawing.Point(721, 11)
		Me.cmdSearch.Name = "cmdSearch"
		Me.cmdSearch.Size = New System.Drawing.Size(20, 20)
		Me.cmdSearch.TabIndex = 17
		Me.cmdSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.cmdSearch.UseVisualStyleBackColor = False
		'
		'dgPallets
		'
		Me.dgPallets.AllowUserToAddRows = False
		Me.dgPallets.AllowUserToDeleteRows = False
		Me.dgPallets.AllowUserToResizeRows = False
		Me.dgPallets.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
		Me.dgPallets.BackgroundColor = System.Drawing.Color.WhiteSmoke
		Me.dgPallets.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
		Me.dgPallets.Dock = System.Windows.Forms.DockStyle.Fill
		Me.dgPallets.Location = New System.Drawing.Point(0, 126)
		Me.dgPallets.MultiSelect = False
		Me.dgPallets.Name = "dgPallets"
		Me.dgPallets.RowHeadersVisible = False
		Me.dgPallets.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
		Me.dgPallets.Size = New System.Drawing.Size(754, 241)
		Me.dgPallets.TabIndex = 55
		'
		'chkAll
		'
		Me.chkAll.AutoSize = True
		Me.chkAll.ForeColor = System.Drawing.Color.White
		Me.chkAll.Location = New System.Drawing.Point(324, 87)
		Me.chkAll.Name = "chkAll"
		Me.chkAll.Size = New System.Drawing.Size(98, 17)
		Me.chkAll.TabIndex = 4
		Me.chkAll.Text = "Load All Pallets"
		Me.chkAll.UseVisualStyleBackColor = True
		'
		'frmPalletSearch
		'
		Me.AcceptButton = Me.cmdSearch
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(754, 367)
		Me.Controls.Add(Me.dgPallets)
		Me.Controls.Add(Me.Panel2)
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.MinimumSize = New System.Drawing.Size(770, 406)
		Me.Name = "frmPalletSearch"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Search || Pallet Search"
		Me.Panel2.ResumeLayout(False)
		Me.Panel2.PerformLayout()
		Me.Panel1.ResumeLayout(False)
		Me.Panel1.PerformLayout()
		CType(Me.dgPallets, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents cmdSelect As Button
    Friend WithEvents cmdCancel As Button
    Friend WithEvents Label2 As Label
    Friend WithEvents txtSearch As TextBox
    Friend WithEvents cmdSearch As Button
    Friend WithEvents dgPallets As DataGridView
    Friend WithEvents chkAll As CheckBox
End Class
