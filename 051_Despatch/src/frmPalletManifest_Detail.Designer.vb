<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPalletManifest_Detail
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPalletManifest_Detail))
        Me.pnlHeader = New System.Windows.Forms.Panel()
        Me.btnRemoveProduct = New System.Windows.Forms.Button()
        Me.btnAddProduct = New System.Windows.Forms.Button()
        Me.pnlTitleBar = New System.Windows.Forms.Panel()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.lblPalletBuild = New System.Windows.Forms.Label()
        Me.dgvPalletProducts = New System.Windows.Forms.DataGridView()
        Me.cboProducts = New System.Windows.Forms.ComboBox()
        Me.numPalletQuantity = New System.Windows.Forms.NumericUpDown()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.chkAllergenPresent = New System.Windows.Forms.CheckBox()
        Me.pnlHeader.SuspendLayout()
        Me.pnlTitleBar.SuspendLayout()
        CType(Me.dgvPalletProducts, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numPalletQuantity, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlHeader
        '
        Me.pnlHeader.BackColor = System.Drawing.Color.DimGray
        Me.pnlHeader.Controls.Add(Me.btnRemoveProduct)
        Me.pnlHeader.Controls.Add(Me.btnAddProduct)
        Me.pnlHeader.Controls.Add(Me.pnlTitleBar)
        Me.pnlHeader.Controls.Add(Me.btnSave)
        Me.pnlHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlHeader.Location = New System.Drawing.Point(0, 0)
        Me.pnlHeader.Name = "pnlHeader"
        Me.pnlHeader.Size = New System.Drawing.Size(345, 126)
        Me.pnlHeader.TabIndex = 62
        '
        'btnRemoveProduct
        '
        Me.btnRemoveProduct.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRemoveProduct.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.btnRemoveProduct.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRemoveProduct.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRemoveProduct.Image = Global.Despatch.My.Resources.Resources.Delete
        Me.btnRemoveProduct.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnRemoveProduct.Location = New System.Drawing.Point(243, 57)
        Me.btnRemoveProduct.Name = "btnRemoveProduct"
        Me.btnRemoveProduct.Size = New System.Drawing.Size(90, 50)
        Me.btnRemoveProduct.TabIndex = 63
        Me.btnRemoveProduct.Text = "REMOVE"
        Me.btnRemoveProduct.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.btnRemoveProduct.UseVisualStyleBackColor = False
        '
        'btnAddProduct
        '
        Me.btnAddProduct.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAddProduct.BackColor = System.Drawing.Color.PaleGreen
        Me.btnAddProduct.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAddProduct.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAddProduct.Image = Global.Despatch.My.Resources.Resources.Add
        Me.btnAddProduct.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnAddProduct.Location = New System.Drawing.Point(147, 57)
        Me.btnAddProduct.Name = "btnAddProduct"
        Me.btnAddProduct.Size = New System.Drawing.Size(90, 50)
        Me.btnAddProduct.TabIndex = 62
        Me.btnAddProduct.Text = "ADD"
        Me.btnAddProduct.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.btnAddProduct.UseVisualStyleBackColor = False
        '
        'pnlTitleBar
        '
        Me.pnlTitleBar.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.pnlTitleBar.Controls.Add(Me.lblTitle)
        Me.pnlTitleBar.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTitleBar.Location = New System.Drawing.Point(0, 0)
        Me.pnlTitleBar.Name = "pnlTitleBar"
        Me.pnlTitleBar.Size = New System.Drawing.Size(345, 38)
        Me.pnlTitleBar.TabIndex = 61
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(8, 9)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(207, 24)
        Me.lblTitle.TabIndex = 45
        Me.lblTitle.Text = "Despatch Pallet Build"
        '
        'btnSave
        '
        Me.btnSave.BackColor = System.Drawing.Color.PaleGreen
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSave.Image = Global.Despatch.My.Resources.Resources.Add
        Me.btnSave.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnSave.Location = New System.Drawing.Point(12, 57)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(90, 50)
        Me.btnSave.TabIndex = 44
        Me.btnSave.Text = "SAVE"
        Me.btnSave.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.btnSave.UseVisualStyleBackColor = False
        '
        'lblPalletBuild
        '
        Me.lblPalletBuild.AutoSize = True
        Me.lblPalletBuild.Location = New System.Drawing.Point(12, 217)
        Me.lblPalletBuild.Name = "lblPalletBuild"
        Me.lblPalletBuild.Size = New System.Drawing.Size(59, 13)
        Me.lblPalletBuild.TabIndex = 66
        Me.lblPalletBuild.Text = "Pallet Build"
        '
        'dgvPalletProducts
        '
        Me.dgvPalletProducts.AllowUserToAddRows = False
        Me.dgvPalletProducts.AllowUserToDeleteRows = False
        Me.dgvPalletProducts.AllowUserToResizeRows = False
        Me.dgvPalletProducts.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvPalletProducts.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.DisplayedCells
        Me.dgvPalletProducts.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvPalletProducts.Location = New System.Drawing.Point(12, 233)
        Me.dgvPalletProducts.Name = "dgvPalletProducts"
        Me.dgvPalletProducts.ReadOnly = True
        Me.dgvPalletProducts.RowHeadersVisible = False
        Me.dgvPalletProducts.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvPalletProducts.Size = New System.Drawing.Size(321, 115)
        Me.dgvPalletProducts.TabIndex = 65
        '
        'cboProducts
        '
        Me.cboProducts.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProducts.FormattingEnabled = True
        Me.cboProducts.Location = New System.Drawing.Point(95, 138)
        Me.cboProducts.Name = "cboProducts"
        Me.cboProducts.Size = New System.Drawing.Size(238, 21)
        Me.cboProducts.TabIndex = 67
        '
        'numPalletQuantity
        '
        Me.numPalletQuantity.Location = New System.Drawing.Point(95, 165)
        Me.numPalletQuantity.Name = "numPalletQuantity"
        Me.numPalletQuantity.Size = New System.Drawing.Size(238, 20)
        Me.numPalletQuantity.TabIndex = 68
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 141)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(44, 13)
        Me.Label1.TabIndex = 69
        Me.Label1.Text = "Product"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 167)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(46, 13)
        Me.Label2.TabIndex = 70
        Me.Label2.Text = "Quantity"
        '
        'chkAllergenPresent
        '
        Me.chkAllergenPresent.AutoSize = True
        Me.chkAllergenPresent.Location = New System.Drawing.Point(95, 191)
        Me.chkAllergenPresent.Name = "chkAllergenPresent"
        Me.chkAllergenPresent.Size = New System.Drawing.Size(103, 17)
        Me.chkAllergenPresent.TabIndex = 71
        Me.chkAllergenPresent.Text = "Allergen Present"
        Me.chkAllergenPresent.UseVisualStyleBackColor = True
        '
        'frmPalletManifest_Detail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(345, 356)
        Me.Controls.Add(Me.chkAllergenPresent)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.numPalletQuantity)
        Me.Controls.Add(Me.cboProducts)
        Me.Controls.Add(Me.lblPalletBuild)
        Me.Controls.Add(Me.dgvPalletProducts)
        Me.Controls.Add(Me.pnlHeader)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmPalletManifest_Detail"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmPalletManifest_Detail"
        Me.pnlHeader.ResumeLayout(False)
        Me.pnlTitleBar.ResumeLayout(False)
        Me.pnlTitleBar.PerformLayout()
        CType(Me.dgvPalletProducts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numPalletQuantity, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents pnlHeader As Panel
    Friend WithEvents pnlTitleBar As Panel
    Friend WithEvents lblTitle As Label
    Friend WithEvents btnSave As Button
    Friend WithEvents lblPalletBuild As Label
    Friend WithEvents dgvPalletProducts As DataGridView
    Friend WithEvents cboProducts As ComboBox
    Friend WithEvents numPalletQuantity As NumericUpDown
    Friend WithEvents btnRemoveProduct As Button
    Friend WithEvents btnAddProduct As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents chkAllergenPresent As CheckBox
End Class
