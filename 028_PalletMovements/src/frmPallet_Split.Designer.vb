<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPallet_Split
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPallet_Split))
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.cmdSearch = New System.Windows.Forms.Button
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.lblPallet = New System.Windows.Forms.Label
        Me.cmdSave = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.numSplitOffQuantity = New System.Windows.Forms.NumericUpDown
        Me.lblSplitOffQuantityLabel = New System.Windows.Forms.Label
        Me.lblLocation = New System.Windows.Forms.Label
        Me.lblLocationLabel = New System.Windows.Forms.Label
        Me.lblCurrentQuantity = New System.Windows.Forms.Label
        Me.lblCurrentQuantityLabel = New System.Windows.Forms.Label
        Me.lblSource = New System.Windows.Forms.Label
        Me.lblSourceLabel = New System.Windows.Forms.Label
        Me.lblProductName = New System.Windows.Forms.Label
        Me.lblProductCode = New System.Windows.Forms.Label
        Me.lblProductLabel = New System.Windows.Forms.Label
        Me.txtPallet = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.numSplitOffQuantity, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.Color.DimGray
        Me.Panel1.Controls.Add(Me.cmdSearch)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(Me.cmdSave)
        Me.Panel1.Controls.Add(Me.cmdCancel)
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(381, 126)
        Me.Panel1.TabIndex = 0
        '
        'cmdSearch
        '
        Me.cmdSearch.BackColor = System.Drawing.Color.PowderBlue
        Me.cmdSearch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSearch.Image = Global.Pallet_Movements.My.Resources.Resources.Search
        Me.cmdSearch.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdSearch.Location = New System.Drawing.Point(254, 54)
        Me.cmdSearch.Name = "cmdSearch"
        Me.cmdSearch.Size = New System.Drawing.Size(90, 50)
        Me.cmdSearch.TabIndex = 1
        Me.cmdSearch.TabStop = False
        Me.cmdSearch.Text = "SEARCH"
        Me.cmdSearch.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdSearch.UseVisualStyleBackColor = False
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Panel2.Controls.Add(Me.lblPallet)
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(381, 38)
        Me.Panel2.TabIndex = 3
        '
        'lblPallet
        '
        Me.lblPallet.AutoSize = True
        Me.lblPallet.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblPallet.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPallet.ForeColor = System.Drawing.Color.White
        Me.lblPallet.Location = New System.Drawing.Point(7, 9)
        Me.lblPallet.Name = "lblPallet"
        Me.lblPallet.Size = New System.Drawing.Size(114, 23)
        Me.lblPallet.TabIndex = 0
        Me.lblPallet.Text = "{Pallet}"
        '
        'cmdSave
        '
        Me.cmdSave.BackColor = System.Drawing.Color.PowderBlue
        Me.cmdSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSave.Image = Global.Pallet_Movements.My.Resources.Resources.save_small
        Me.cmdSave.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdSave.Location = New System.Drawing.Point(11, 54)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(90, 50)
        Me.cmdSave.TabIndex = 3
        Me.cmdSave.TabStop = False
        Me.cmdSave.Text = "SAVE"
        Me.cmdSave.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdSave.UseVisualStyleBackColor = False
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.Color.LightSalmon
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.Image = Global.Pallet_Movements.My.Resources.Resources.delete_cross
        Me.cmdCancel.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdCancel.Location = New System.Drawing.Point(107, 54)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(90, 50)
        Me.cmdCancel.TabIndex = 2
        Me.cmdCancel.TabStop = False
        Me.cmdCancel.Text = "CANCEL"
        Me.cmdCancel.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'numSplitOffQuantity
        '
        Me.numSplitOffQuantity.Location = New System.Drawing.Point(143, 310)
        Me.numSplitOffQuantity.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.numSplitOffQuantity.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numSplitOffQuantity.Name = "numSplitOffQuantity"
        Me.numSplitOffQuantity.Size = New System.Drawing.Size(61, 20)
        Me.numSplitOffQuantity.TabIndex = 4
        Me.numSplitOffQuantity.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numSplitOffQuantity.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'lblSplitOffQuantityLabel
        '
        Me.lblSplitOffQuantityLabel.AutoSize = True
        Me.lblSplitOffQuantityLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSplitOffQuantityLabel.Location = New System.Drawing.Point(32, 312)
        Me.lblSplitOffQuantityLabel.Name = "lblSplitOffQuantityLabel"
        Me.lblSplitOffQuantityLabel.Size = New System.Drawing.Size(104, 13)
        Me.lblSplitOffQuantityLabel.TabIndex = 72
        Me.lblSplitOffQuantityLabel.Text = "Split Off Quantity"
        '
        'lblLocation
        '
        Me.lblLocation.AutoSize = True
        Me.lblLocation.Location = New System.Drawing.Point(140, 281)
        Me.lblLocation.Name = "lblLocation"
        Me.lblLocation.Size = New System.Drawing.Size(15, 13)
        Me.lblLocation.TabIndex = 5
        Me.lblLocation.Text = "{}"
        '
        'lblLocationLabel
        '
        Me.lblLocationLabel.AutoSize = True
        Me.lblLocationLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLocationLabel.Location = New System.Drawing.Point(32, 281)
        Me.lblLocationLabel.Name = "lblLocationLabel"
        Me.lblLocationLabel.Size = New System.Drawing.Size(56, 13)
        Me.lblLocationLabel.TabIndex = 70
        Me.lblLocationLabel.Text = "Location"
        '
        'lblCurrentQuantity
        '
        Me.lblCurrentQuantity.AutoSize = True
        Me.lblCurrentQuantity.Location = New System.Drawing.Point(140, 251)
        Me.lblCurrentQuantity.Name = "lblCurrentQuantity"
        Me.lblCurrentQuantity.Size = New System.Drawing.Size(15, 13)
        Me.lblCurrentQuantity.TabIndex = 4
        Me.lblCurrentQuantity.Text = "{}"
        '
        'lblCurrentQuantityLabel
        '
        Me.lblCurrentQuantityLabel.AutoSize = True
        Me.lblCurrentQuantityLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurrentQuantityLabel.Location = New System.Drawing.Point(32, 251)
        Me.lblCurrentQuantityLabel.Name = "lblCurrentQuantityLabel"
        Me.lblCurrentQuantityLabel.Size = New System.Drawing.Size(99, 13)
        Me.lblCurrentQuantityLabel.TabIndex = 68
        Me.lblCurrentQuantityLabel.Text = "Current Quantity"
        '
        'lblSource
        '
        Me.lblSource.AutoSize = True
        Me.lblSource.Location = New System.Drawing.Point(140, 180)
        Me.lblSource.Name = "lblSource"
        Me.lblSource.Size = New System.Drawing.Size(15, 13)
        Me.lblSource.TabIndex = 1
        Me.lblSource.Text = "{}"
        '
        'lblSourceLabel
        '
        Me.lblSourceLabel.AutoSize = True
        Me.lblSourceLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSourceLabel.Location = New System.Drawing.Point(32, 180)
        Me.lblSourceLabel.Name = "lblSourceLabel"
        Me.lblSourceLabel.Size = New System.Drawing.Size(79, 13)
        Me.lblSourceLabel.TabIndex = 66
        Me.lblSourceLabel.Text = "Consignment"
        '
        'lblProductName
        '
        Me.lblProductName.AutoSize = True
        Me.lblProductName.Location = New System.Drawing.Point(140, 222)
        Me.lblProductName.Name = "lblProductName"
        Me.lblProductName.Size = New System.Drawing.Size(15, 13)
        Me.lblProductName.TabIndex = 3
        Me.lblProductName.Text = "{}"
        '
        'lblProductCode
        '
        Me.lblProductCode.AutoSize = True
        Me.lblProductCode.Location = New System.Drawing.Point(140, 209)
        Me.lblProductCode.Name = "lblProductCode"
        Me.lblProductCode.Size = New System.Drawing.Size(15, 13)
        Me.lblProductCode.TabIndex = 2
        Me.lblProductCode.Text = "{}"
        '
        'lblProductLabel
        '
        Me.lblProductLabel.AutoSize = True
        Me.lblProductLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProductLabel.Location = New System.Drawing.Point(32, 209)
        Me.lblProductLabel.Name = "lblProductLabel"
        Me.lblProductLabel.Size = New System.Drawing.Size(51, 13)
        Me.lblProductLabel.TabIndex = 63
        Me.lblProductLabel.Text = "Product"
        '
        'txtPallet
        '
        Me.txtPallet.Location = New System.Drawing.Point(143, 140)
        Me.txtPallet.Name = "txtPallet"
        Me.txtPallet.Size = New System.Drawing.Size(100, 20)
        Me.txtPallet.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(32, 143)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(43, 13)
        Me.Label1.TabIndex = 58
        Me.Label1.Text = "Pallet "
        '
        'frmPallet_Split
        '
        Me.AcceptButton = Me.cmdSearch
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(364, 367)
        Me.Controls.Add(Me.numSplitOffQuantity)
        Me.Controls.Add(Me.lblSplitOffQuantityLabel)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.lblLocation)
        Me.Controls.Add(Me.txtPallet)
        Me.Controls.Add(Me.lblLocationLabel)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblCurrentQuantity)
        Me.Controls.Add(Me.lblProductLabel)
        Me.Controls.Add(Me.lblCurrentQuantityLabel)
        Me.Controls.Add(Me.lblProductCode)
        Me.Controls.Add(Me.lblSource)
        Me.Controls.Add(Me.lblProductName)
        Me.Controls.Add(Me.lblSourceLabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPallet_Split"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Pallet Split  || Stock | Pallet Movements | Pallet Split"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.numSplitOffQuantity, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents cmdSearch As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents txtPallet As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblProductName As System.Windows.Forms.Label
    Friend WithEvents lblProductCode As System.Windows.Forms.Label
    Friend WithEvents lblProductLabel As System.Windows.Forms.Label
    Friend WithEvents lblPallet As System.Windows.Forms.Label
    Friend WithEvents numSplitOffQuantity As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblSplitOffQuantityLabel As System.Windows.Forms.Label
    Friend WithEvents lblLocation As System.Windows.Forms.Label
    Friend WithEvents lblLocationLabel As System.Windows.Forms.Label
    Friend WithEvents lblCurrentQuantity As System.Windows.Forms.Label
    Friend WithEvents lblCurrentQuantityLabel As System.Windows.Forms.Label
    Friend WithEvents lblSource As System.Windows.Forms.Label
    Friend WithEvents lblSourceLabel As System.Windows.Forms.Label
End Class
