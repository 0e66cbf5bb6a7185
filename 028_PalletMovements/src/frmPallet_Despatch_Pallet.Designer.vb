<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPallet_Despatch_Pallet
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPallet_Despatch_Pallet))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.cmdSearch = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblDespatchPallet = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.numLocation = New System.Windows.Forms.NumericUpDown()
        Me.lblVehicleLocationLabel = New System.Windows.Forms.Label()
        Me.lblSource = New System.Windows.Forms.Label()
        Me.lblSourceLabel = New System.Windows.Forms.Label()
        Me.lblLocation = New System.Windows.Forms.Label()
        Me.lblLocationLabel = New System.Windows.Forms.Label()
        Me.lblProduct = New System.Windows.Forms.Label()
        Me.lblProductLabel = New System.Windows.Forms.Label()
        Me.lblCurrentQty = New System.Windows.Forms.Label()
        Me.lblCurrentQuantityLabel = New System.Windows.Forms.Label()
        Me.txtPallet = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblRequiredQtyLabel = New System.Windows.Forms.Label()
        Me.lblRequiredQty = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.numLocation, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.Color.DimGray
        Me.Panel1.Controls.Add(Me.cmdSearch)
        Me.Panel1.Controls.Add(Me.cmdCancel)
        Me.Panel1.Controls.Add(Me.cmdSave)
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(450, 126)
        Me.Panel1.TabIndex = 0
        '
        'cmdSearch
        '
        Me.cmdSearch.BackColor = System.Drawing.Color.PowderBlue
        Me.cmdSearch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSearch.Image = My.Resources.Resources.Search
        Me.cmdSearch.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdSearch.Location = New System.Drawing.Point(328, 44)
        Me.cmdSearch.Name = "cmdSearch"
        Me.cmdSearch.Size = New System.Drawing.Size(90, 50)
        Me.cmdSearch.TabIndex = 4
        Me.cmdSearch.Text = "SEARCH"
        Me.cmdSearch.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdSearch.UseVisualStyleBackColor = False
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.Color.LightSalmon
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.Image = My.Resources.Resources.delete_cross
        Me.cmdCancel.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdCancel.Location = New System.Drawing.Point(118, 44)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(90, 50)
        Me.cmdCancel.TabIndex = 5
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
        Me.cmdSave.Location = New System.Drawing.Point(7, 44)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(105, 50)
        Me.cmdSave.TabIndex = 6
        Me.cmdSave.Text = "LOAD PALLET"
        Me.cmdSave.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdSave.UseVisualStyleBackColor = False
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Panel2.Controls.Add(Me.lblDespatchPallet)
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(450, 38)
        Me.Panel2.TabIndex = 1
        '
        'lblDespatchPallet
        '
        Me.lblDespatchPallet.AutoSize = True
        Me.lblDespatchPallet.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblDespatchPallet.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDespatchPallet.ForeColor = System.Drawing.Color.White
        Me.lblDespatchPallet.Location = New System.Drawing.Point(3, 9)
        Me.lblDespatchPallet.Name = "lblDespatchPallet"
        Me.lblDespatchPallet.Size = New System.Drawing.Size(205, 23)
        Me.lblDespatchPallet.TabIndex = 82
        Me.lblDespatchPallet.Text = "Despatch Orders"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.numLocation)
        Me.GroupBox1.Controls.Add(Me.lblVehicleLocationLabel)
        Me.GroupBox1.Controls.Add(Me.lblSource)
        Me.GroupBox1.Controls.Add(Me.lblSourceLabel)
        Me.GroupBox1.Controls.Add(Me.lblLocation)
        Me.GroupBox1.Controls.Add(Me.lblLocationLabel)
        Me.GroupBox1.Controls.Add(Me.lblProduct)
        Me.GroupBox1.Controls.Add(Me.lblProductLabel)
        Me.GroupBox1.Controls.Add(Me.lblCurrentQty)
        Me.GroupBox1.Controls.Add(Me.lblCurrentQuantityLabel)
        Me.GroupBox1.Controls.Add(Me.txtPallet)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(7, 200)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(419, 231)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Pallet"
        '
        'numLocation
        '
        Me.numLocation.Location = New System.Drawing.Point(147, 194)
        Me.numLocation.Maximum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.numLocation.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numLocation.Name = "numLocation"
        Me.numLocation.Size = New System.Drawing.Size(54, 20)
        Me.numLocation.TabIndex = 81
        Me.numLocation.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numLocation.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'lblVehicleLocationLabel
        '
        Me.lblVehicleLocationLabel.AutoSize = True
        Me.lblVehicleLocationLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVehicleLocationLabel.Location = New System.Drawing.Point(36, 196)
        Me.lblVehicleLocationLabel.Name = "lblVehicleLocationLabel"
        Me.lblVehicleLocationLabel.Size = New System.Drawing.Size(102, 13)
        Me.lblVehicleLocationLabel.TabIndex = 80
        Me.lblVehicleLocationLabel.Text = "Vehicle Location"
        '
        'lblSource
        '
        Me.lblSource.AutoSize = True
        Me.lblSource.Location = New System.Drawing.Point(147, 164)
        Me.lblSource.Name = "lblSource"
        Me.lblSource.Size = New System.Drawing.Size(15, 13)
        Me.lblSource.TabIndex = 79
        Me.lblSource.Text = "{}"
        '
        'lblSourceLabel
        '
        Me.lblSourceLabel.AutoSize = True
        Me.lblSourceLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSourceLabel.Location = New System.Drawing.Point(36, 164)
        Me.lblSourceLabel.Name = "lblSourceLabel"
        Me.lblSourceLabel.Size = New System.Drawing.Size(47, 13)
        Me.lblSourceLabel.TabIndex = 78
        Me.lblSourceLabel.Text = "Source"
        '
        'lblLocation
        '
        Me.lblLocation.AutoSize = True
        Me.lblLocation.Location = New System.Drawing.Point(147, 132)
        Me.lblLocation.Name = "lblLocation"
        Me.lblLocation.Size = New System.Drawing.Size(15, 13)
        Me.lblLocation.TabIndex = 77
        Me.lblLocation.Text = "{}"
        '
        'lblLocationLabel
        '
        Me.lblLocationLabel.AutoSize = True
        Me.lblLocationLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLocationLabel.Location = New System.Drawing.Point(36, 132)
        Me.lblLocationLabel.Name = "lblLocationLabel"
        Me.lblLocationLabel.Size = New System.Drawing.Size(56, 13)
        Me.lblLocationLabel.TabIndex = 76
        Me.lblLocationLabel.Text = "Location"
        '
        'lblProduct
        '
        Me.lblProduct.AutoSize = True
        Me.lblProduct.Location = New System.Drawing.Point(147, 70)
        Me.lblProduct.Name = "lblProduct"
        Me.lblProduct.Size = New System.Drawing.Size(15, 13)
        Me.lblProduct.TabIndex = 75
        Me.lblProduct.Text = "{}"
        '
        'lblProductLabel
        '
        Me.lblProductLabel.AutoSize = True
        Me.lblProductLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProductLabel.Location = New System.Drawing.Point(36, 70)
        Me.lblProductLabel.Name = "lblProductLabel"
        Me.lblProductLabel.Size = New System.Drawing.Size(51, 13)
        Me.lblProductLabel.TabIndex = 74
        Me.lblProductLabel.Text = "Product"
        '
        'lblCurrentQty
        '
        Me.lblCurrentQty.AutoSize = True
        Me.lblCurrentQty.Location = New System.Drawing.Point(147, 102)
        Me.lblCurrentQty.Name = "lblCurrentQty"
        Me.lblCurrentQty.Size = New System.Drawing.Size(15, 13)
        Me.lblCurrentQty.TabIndex = 73
        Me.lblCurrentQty.Text = "{}"
        '
        'lblCurrentQuantityLabel
        '
        Me.lblCurrentQuantityLabel.AutoSize = True
        Me.lblCurrentQuantityLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurrentQuantityLabel.Location = New System.Drawing.Point(36, 102)
        Me.lblCurrentQuantityLabel.Name = "lblCurrentQuantityLabel"
        Me.lblCurrentQuantityLabel.Size = New System.Drawing.Size(99, 13)
        Me.lblCurrentQuantityLabel.TabIndex = 72
        Me.lblCurrentQuantityLabel.Text = "Current Quantity"
        '
        'txtPallet
        '
        Me.txtPallet.Location = New System.Drawing.Point(147, 39)
        Me.txtPallet.Name = "txtPallet"
        Me.txtPallet.Size = New System.Drawing.Size(100, 20)
        Me.txtPallet.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(36, 42)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(43, 13)
        Me.Label1.TabIndex = 71
        Me.Label1.Text = "Pallet "
        '
        'lblRequiredQtyLabel
        '
        Me.lblRequiredQtyLabel.AutoSize = True
        Me.lblRequiredQtyLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRequiredQtyLabel.Location = New System.Drawing.Point(36, 27)
        Me.lblRequiredQtyLabel.Name = "lblRequiredQtyLabel"
        Me.lblRequiredQtyLabel.Size = New System.Drawing.Size(109, 13)
        Me.lblRequiredQtyLabel.TabIndex = 82
        Me.lblRequiredQtyLabel.Text = "Required Quantity"
        '
        'lblRequiredQty
        '
        Me.lblRequiredQty.AutoSize = True
        Me.lblRequiredQty.Location = New System.Drawing.Point(147, 27)
        Me.lblRequiredQty.Name = "lblRequiredQty"
        Me.lblRequiredQty.Size = New System.Drawing.Size(15, 13)
        Me.lblRequiredQty.TabIndex = 83
        Me.lblRequiredQty.Text = "{}"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lblRequiredQty)
        Me.GroupBox2.Controls.Add(Me.lblRequiredQtyLabel)
        Me.GroupBox2.Location = New System.Drawing.Point(7, 132)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(419, 70)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Despatch Line"
        '
        'frmPallet_Despatch_Pallet
        '
        Me.AcceptButton = Me.cmdSave
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(430, 443)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPallet_Despatch_Pallet"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Despatch Pallet || Stock | Pallet Movements | Pallet Despatch Pallet"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.numLocation, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents cmdSearch As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblCurrentQty As System.Windows.Forms.Label
    Friend WithEvents lblCurrentQuantityLabel As System.Windows.Forms.Label
    Friend WithEvents txtPallet As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblProduct As System.Windows.Forms.Label
    Friend WithEvents lblProductLabel As System.Windows.Forms.Label
    Friend WithEvents lblLocationLabel As System.Windows.Forms.Label
    Friend WithEvents lblLocation As System.Windows.Forms.Label
    Friend WithEvents lblSource As System.Windows.Forms.Label
    Friend WithEvents lblSourceLabel As System.Windows.Forms.Label
    Friend WithEvents numLocation As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblVehicleLocationLabel As System.Windows.Forms.Label
    Friend WithEvents lblRequiredQty As System.Windows.Forms.Label
    Friend WithEvents lblRequiredQtyLabel As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lblDespatchPallet As System.Windows.Forms.Label
End Class
