<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPallets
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPallets))
        Me.lblProducts = New System.Windows.Forms.Label()
        Me.dgMergedPallets = New System.Windows.Forms.DataGridView()
        Me.cmdSplit = New System.Windows.Forms.Button()
        Me.cmdUnMerge = New System.Windows.Forms.Button()
        Me.cmdMerge = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtSearch = New System.Windows.Forms.TextBox()
        Me.cmdSearch = New System.Windows.Forms.Button()
        Me.dgMergedPalletDetails = New System.Windows.Forms.DataGridView()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        CType(Me.dgMergedPallets, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgMergedPalletDetails, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblProducts
        '
        Me.lblProducts.AutoSize = True
        Me.lblProducts.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblProducts.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProducts.ForeColor = System.Drawing.Color.White
        Me.lblProducts.Location = New System.Drawing.Point(12, 9)
        Me.lblProducts.Name = "lblProducts"
        Me.lblProducts.Size = New System.Drawing.Size(179, 23)
        Me.lblProducts.TabIndex = 7
        Me.lblProducts.Text = "MERGE PALLETS"
        '
        'dgMergedPallets
        '
        Me.dgMergedPallets.AllowUserToAddRows = False
        Me.dgMergedPallets.AllowUserToDeleteRows = False
        Me.dgMergedPallets.AllowUserToResizeColumns = False
        Me.dgMergedPallets.AllowUserToResizeRows = False
        Me.dgMergedPallets.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgMergedPallets.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgMergedPallets.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgMergedPallets.Location = New System.Drawing.Point(3, 16)
        Me.dgMergedPallets.MultiSelect = False
        Me.dgMergedPallets.Name = "dgMergedPallets"
        Me.dgMergedPallets.ReadOnly = True
        Me.dgMergedPallets.RowHeadersVisible = False
        Me.dgMergedPallets.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgMergedPallets.Size = New System.Drawing.Size(289, 304)
        Me.dgMergedPallets.TabIndex = 11
        '
        'cmdSplit
        '
        Me.cmdSplit.BackColor = System.Drawing.Color.LightPink
        Me.cmdSplit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSplit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSplit.Image = CType(resources.GetObject("cmdSplit.Image"), System.Drawing.Image)
        Me.cmdSplit.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdSplit.Location = New System.Drawing.Point(232, 44)
        Me.cmdSplit.Name = "cmdSplit"
        Me.cmdSplit.Size = New System.Drawing.Size(90, 50)
        Me.cmdSplit.TabIndex = 10
        Me.cmdSplit.Text = "SPLIT"
        Me.cmdSplit.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdSplit.UseVisualStyleBackColor = False
        Me.cmdSplit.Visible = False
        '
        'cmdUnMerge
        '
        Me.cmdUnMerge.BackColor = System.Drawing.Color.Wheat
        Me.cmdUnMerge.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdUnMerge.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdUnMerge.Image = My.Resources.Resources.UnMerge16
        Me.cmdUnMerge.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdUnMerge.Location = New System.Drawing.Point(125, 44)
        Me.cmdUnMerge.Name = "cmdUnMerge"
        Me.cmdUnMerge.Size = New System.Drawing.Size(90, 50)
        Me.cmdUnMerge.TabIndex = 9
        Me.cmdUnMerge.Text = "UNMERGE"
        Me.cmdUnMerge.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdUnMerge.UseVisualStyleBackColor = False
        '
        'cmdMerge
        '
        Me.cmdMerge.BackColor = System.Drawing.Color.PaleGreen
        Me.cmdMerge.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdMerge.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMerge.Image = My.Resources.Resources.Merge16
        Me.cmdMerge.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdMerge.Location = New System.Drawing.Point(16, 44)
        Me.cmdMerge.Name = "cmdMerge"
        Me.cmdMerge.Size = New System.Drawing.Size(90, 50)
        Me.cmdMerge.TabIndex = 8
        Me.cmdMerge.Text = "MERGE"
        Me.cmdMerge.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdMerge.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(432, 15)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(47, 13)
        Me.Label2.TabIndex = 35
        Me.Label2.Text = "Search"
        '
        'txtSearch
        '
        Me.txtSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSearch.Location = New System.Drawing.Point(485, 12)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(305, 20)
        Me.txtSearch.TabIndex = 33
        '
        'cmdSearch
        '
        Me.cmdSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSearch.BackColor = System.Drawing.Color.PaleTurquoise
        Me.cmdSearch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSearch.Image = My.Resources.Resources.Search
        Me.cmdSearch.Location = New System.Drawing.Point(796, 12)
        Me.cmdSearch.Name = "cmdSearch"
        Me.cmdSearch.Size = New System.Drawing.Size(20, 20)
        Me.cmdSearch.TabIndex = 34
        Me.cmdSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSearch.UseVisualStyleBackColor = False
        '
        'dgMergedPalletDetails
        '
        Me.dgMergedPalletDetails.AllowUserToAddRows = False
        Me.dgMergedPalletDetails.AllowUserToDeleteRows = False
        Me.dgMergedPalletDetails.AllowUserToResizeColumns = False
        Me.dgMergedPalletDetails.AllowUserToResizeRows = False
        Me.dgMergedPalletDetails.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgMergedPalletDetails.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgMergedPalletDetails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgMergedPalletDetails.Location = New System.Drawing.Point(3, 16)
        Me.dgMergedPalletDetails.MultiSelect = False
        Me.dgMergedPalletDetails.Name = "dgMergedPalletDetails"
        Me.dgMergedPalletDetails.ReadOnly = True
        Me.dgMergedPalletDetails.RowHeadersVisible = False
        Me.dgMergedPalletDetails.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgMergedPalletDetails.Size = New System.Drawing.Size(515, 304)
        Me.dgMergedPalletDetails.TabIndex = 36
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.dgMergedPallets)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 125)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(295, 323)
        Me.GroupBox1.TabIndex = 37
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Merged Pallets"
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.dgMergedPalletDetails)
        Me.GroupBox2.Location = New System.Drawing.Point(304, 125)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(521, 323)
        Me.GroupBox2.TabIndex = 38
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "<-- Pallets in Merge"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.DimGray
        Me.Panel1.Controls.Add(Me.cmdCancel)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(Me.cmdMerge)
        Me.Panel1.Controls.Add(Me.cmdUnMerge)
        Me.Panel1.Controls.Add(Me.cmdSplit)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(828, 119)
        Me.Panel1.TabIndex = 39
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.BackColor = System.Drawing.Color.LightPink
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.Image = My.Resources.Resources.delete_cross
        Me.cmdCancel.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdCancel.Location = New System.Drawing.Point(726, 44)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(90, 50)
        Me.cmdCancel.TabIndex = 11
        Me.cmdCancel.Text = "CANCEL"
        Me.cmdCancel.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Panel2.Controls.Add(Me.lblProducts)
        Me.Panel2.Controls.Add(Me.txtSearch)
        Me.Panel2.Controls.Add(Me.cmdSearch)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(828, 38)
        Me.Panel2.TabIndex = 2
        '
        'frmPallets
        '
        Me.AcceptButton = Me.cmdSearch
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(828, 451)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(590, 350)
        Me.Name = "frmPallets"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Merged/Unmerge Pallets || Stock | Pallet Merger | Pallets"
        CType(Me.dgMergedPallets, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgMergedPalletDetails, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblProducts As Windows.Forms.Label
    Friend WithEvents cmdSplit As Windows.Forms.Button
    Friend WithEvents cmdUnMerge As Windows.Forms.Button
    Friend WithEvents cmdMerge As Windows.Forms.Button
    Friend WithEvents dgMergedPallets As Windows.Forms.DataGridView
    Friend WithEvents Label2 As Windows.Forms.Label
    Friend WithEvents txtSearch As Windows.Forms.TextBox
    Friend WithEvents cmdSearch As Windows.Forms.Button
    Friend WithEvents dgMergedPalletDetails As Windows.Forms.DataGridView
    Friend WithEvents GroupBox1 As Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As Windows.Forms.GroupBox
    Friend WithEvents Panel1 As Windows.Forms.Panel
    Friend WithEvents Panel2 As Windows.Forms.Panel
    Friend WithEvents cmdCancel As Windows.Forms.Button
End Class
