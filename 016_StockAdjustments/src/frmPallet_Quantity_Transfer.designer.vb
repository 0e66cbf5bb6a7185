<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPallet_Quantity_Transfer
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPallet_Quantity_Transfer))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.grpPalletFrom = New System.Windows.Forms.GroupBox()
        Me.pnlPalletFrom = New System.Windows.Forms.Panel()
        Me.lblPalletFromCurrentQuantity = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblPalletFromLocation = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblPalletFromProduct = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmdPalletFromSearch = New System.Windows.Forms.Button()
        Me.txtPalletFromNumber = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.grpPalletTo = New System.Windows.Forms.GroupBox()
        Me.pnlPalletTo = New System.Windows.Forms.Panel()
        Me.lblPalletToCurrentQuantity = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblPalletToLocation = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblPalletToProduct = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cmdPalletToSearch = New System.Windows.Forms.Button()
        Me.txtPalletToNumber = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.numQuantityToTransfer = New System.Windows.Forms.NumericUpDown()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.grpPalletFrom.SuspendLayout()
        Me.pnlPalletFrom.SuspendLayout()
        Me.grpPalletTo.SuspendLayout()
        Me.pnlPalletTo.SuspendLayout()
        CType(Me.numQuantityToTransfer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.DimGray
        Me.Panel1.Controls.Add(Me.cmdSave)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(Me.cmdCancel)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(349, 119)
        Me.Panel1.TabIndex = 5
        '
        'cmdSave
        '
        Me.cmdSave.BackColor = System.Drawing.Color.PowderBlue
        Me.cmdSave.Enabled = False
        Me.cmdSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSave.Image = My.Resources.Resources.save_small
        Me.cmdSave.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdSave.Location = New System.Drawing.Point(12, 53)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(90, 50)
        Me.cmdSave.TabIndex = 0
        Me.cmdSave.Text = "SAVE"
        Me.cmdSave.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdSave.UseVisualStyleBackColor = False
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Panel2.Controls.Add(Me.lblTitle)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(349, 38)
        Me.Panel2.TabIndex = 2
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblTitle.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(8, 10)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(322, 23)
        Me.lblTitle.TabIndex = 13
        Me.lblTitle.Text = "PALLET QUANTITY TRANSFER"
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.Color.LightSalmon
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.Image = My.Resources.Resources.delete_cross
        Me.cmdCancel.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdCancel.Location = New System.Drawing.Point(108, 53)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(90, 50)
        Me.cmdCancel.TabIndex = 1
        Me.cmdCancel.Text = "CANCEL"
        Me.cmdCancel.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'grpPalletFrom
        '
        Me.grpPalletFrom.AutoSize = True
        Me.grpPalletFrom.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.grpPalletFrom.Controls.Add(Me.pnlPalletFrom)
        Me.grpPalletFrom.Controls.Add(Me.cmdPalletFromSearch)
        Me.grpPalletFrom.Controls.Add(Me.txtPalletFromNumber)
        Me.grpPalletFrom.Controls.Add(Me.Label1)
        Me.grpPalletFrom.Location = New System.Drawing.Point(3, 3)
        Me.grpPalletFrom.Name = "grpPalletFrom"
        Me.grpPalletFrom.Size = New System.Drawing.Size(330, 192)
        Me.grpPalletFrom.TabIndex = 6
        Me.grpPalletFrom.TabStop = False
        Me.grpPalletFrom.Text = "Pallet To Transfer From"
        '
        'pnlPalletFrom
        '
        Me.pnlPalletFrom.Controls.Add(Me.lblPalletFromCurrentQuantity)
        Me.pnlPalletFrom.Controls.Add(Me.Label4)
        Me.pnlPalletFrom.Controls.Add(Me.lblPalletFromLocation)
        Me.pnlPalletFrom.Controls.Add(Me.Label3)
        Me.pnlPalletFrom.Controls.Add(Me.lblPalletFromProduct)
        Me.pnlPalletFrom.Controls.Add(Me.Label2)
        Me.pnlPalletFrom.Location = New System.Drawing.Point(6, 73)
        Me.pnlPalletFrom.Name = "pnlPalletFrom"
        Me.pnlPalletFrom.Size = New System.Drawing.Size(318, 100)
        Me.pnlPalletFrom.TabIndex = 3
        Me.pnlPalletFrom.Visible = False
        '
        'lblPalletFromCurrentQuantity
        '
        Me.lblPalletFromCurrentQuantity.AutoSize = True
        Me.lblPalletFromCurrentQuantity.Location = New System.Drawing.Point(111, 73)
        Me.lblPalletFromCurrentQuantity.Name = "lblPalletFromCurrentQuantity"
        Me.lblPalletFromCurrentQuantity.Size = New System.Drawing.Size(91, 13)
        Me.lblPalletFromCurrentQuantity.TabIndex = 6
        Me.lblPalletFromCurrentQuantity.Text = "{Current Quantity}"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(17, 73)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(83, 13)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "Current Quantity"
        '
        'lblPalletFromLocation
        '
        Me.lblPalletFromLocation.AutoSize = True
        Me.lblPalletFromLocation.Location = New System.Drawing.Point(111, 44)
        Me.lblPalletFromLocation.Name = "lblPalletFromLocation"
        Me.lblPalletFromLocation.Size = New System.Drawing.Size(56, 13)
        Me.lblPalletFromLocation.TabIndex = 4
        Me.lblPalletFromLocation.Text = "{Location}"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(17, 44)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(48, 13)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Location"
        '
        'lblPalletFromProduct
        '
        Me.lblPalletFromProduct.AutoSize = True
        Me.lblPalletFromProduct.Location = New System.Drawing.Point(111, 17)
        Me.lblPalletFromProduct.Name = "lblPalletFromProduct"
        Me.lblPalletFromProduct.Size = New System.Drawing.Size(52, 13)
        Me.lblPalletFromProduct.TabIndex = 2
        Me.lblPalletFromProduct.Text = "{Product}"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(17, 17)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(44, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Product"
        '
        'cmdPalletFromSearch
        '
        Me.cmdPalletFromSearch.BackColor = System.Drawing.Color.PowderBlue
        Me.cmdPalletFromSearch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdPalletFromSearch.Image = My.Resources.Resources.Search
        Me.cmdPalletFromSearch.Location = New System.Drawing.Point(289, 25)
        Me.cmdPalletFromSearch.Name = "cmdPalletFromSearch"
        Me.cmdPalletFromSearch.Size = New System.Drawing.Size(30, 20)
        Me.cmdPalletFromSearch.TabIndex = 2
        Me.cmdPalletFromSearch.UseVisualStyleBackColor = False
        '
        'txtPalletFromNumber
        '
        Me.txtPalletFromNumber.Location = New System.Drawing.Point(114, 25)
        Me.txtPalletFromNumber.Name = "txtPalletFromNumber"
        Me.txtPalletFromNumber.Size = New System.Drawing.Size(167, 20)
        Me.txtPalletFromNumber.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(17, 28)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(73, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Pallet Number"
        '
        'grpPalletTo
        '
        Me.grpPalletTo.AutoSize = True
        Me.grpPalletTo.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.grpPalletTo.Controls.Add(Me.pnlPalletTo)
        Me.grpPalletTo.Controls.Add(Me.cmdPalletToSearch)
        Me.grpPalletTo.Controls.Add(Me.txtPalletToNumber)
        Me.grpPalletTo.Controls.Add(Me.Label11)
        Me.grpPalletTo.Location = New System.Drawing.Point(3, 201)
        Me.grpPalletTo.Name = "grpPalletTo"
        Me.grpPalletTo.Size = New System.Drawing.Size(329, 193)
        Me.grpPalletTo.TabIndex = 7
        Me.grpPalletTo.TabStop = False
        Me.grpPalletTo.Text = "Pallet To Transfer To"
        '
        'pnlPalletTo
        '
        Me.pnlPalletTo.Controls.Add(Me.lblPalletToCurrentQuantity)
        Me.pnlPalletTo.Controls.Add(Me.Label6)
        Me.pnlPalletTo.Controls.Add(Me.lblPalletToLocation)
        Me.pnlPalletTo.Controls.Add(Me.Label8)
        Me.pnlPalletTo.Controls.Add(Me.lblPalletToProduct)
        Me.pnlPalletTo.Controls.Add(Me.Label10)
        Me.pnlPalletTo.Location = New System.Drawing.Point(5, 74)
        Me.pnlPalletTo.Name = "pnlPalletTo"
        Me.pnlPalletTo.Size = New System.Drawing.Size(318, 100)
        Me.pnlPalletTo.TabIndex = 3
        Me.pnlPalletTo.Visible = False
        '
        'lblPalletToCurrentQuantity
        '
        Me.lblPalletToCurrentQuantity.AutoSize = True
        Me.lblPalletToCurrentQuantity.Location = New System.Drawing.Point(111, 73)
        Me.lblPalletToCurrentQuantity.Name = "lblPalletToCurrentQuantity"
        Me.lblPalletToCurrentQuantity.Size = New System.Drawing.Size(91, 13)
        Me.lblPalletToCurrentQuantity.TabIndex = 6
        Me.lblPalletToCurrentQuantity.Text = "{Current Quantity}"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(17, 73)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(83, 13)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "Current Quantity"
        '
        'lblPalletToLocation
        '
        Me.lblPalletToLocation.AutoSize = True
        Me.lblPalletToLocation.Location = New System.Drawing.Point(111, 44)
        Me.lblPalletToLocation.Name = "lblPalletToLocation"
        Me.lblPalletToLocation.Size = New System.Drawing.Size(56, 13)
        Me.lblPalletToLocation.TabIndex = 4
        Me.lblPalletToLocation.Text = "{Location}"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(17, 44)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(48, 13)
        Me.Label8.TabIndex = 3
        Me.Label8.Text = "Location"
        '
        'lblPalletToProduct
        '
        Me.lblPalletToProduct.AutoSize = True
        Me.lblPalletToProduct.Location = New System.Drawing.Point(111, 17)
        Me.lblPalletToProduct.Name = "lblPalletToProduct"
        Me.lblPalletToProduct.Size = New System.Drawing.Size(52, 13)
        Me.lblPalletToProduct.TabIndex = 2
        Me.lblPalletToProduct.Text = "{Product}"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(17, 17)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(44, 13)
        Me.Label10.TabIndex = 1
        Me.Label10.Text = "Product"
        '
        'cmdPalletToSearch
        '
        Me.cmdPalletToSearch.BackColor = System.Drawing.Color.PowderBlue
        Me.cmdPalletToSearch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdPalletToSearch.Image = My.Resources.Resources.Search
        Me.cmdPalletToSearch.Location = New System.Drawing.Point(289, 25)
        Me.cmdPalletToSearch.Name = "cmdPalletToSearch"
        Me.cmdPalletToSearch.Size = New System.Drawing.Size(30, 20)
        Me.cmdPalletToSearch.TabIndex = 2
        Me.cmdPalletToSearch.UseVisualStyleBackColor = False
        '
        'txtPalletToNumber
        '
        Me.txtPalletToNumber.Location = New System.Drawing.Point(114, 25)
        Me.txtPalletToNumber.Name = "txtPalletToNumber"
        Me.txtPalletToNumber.Size = New System.Drawing.Size(167, 20)
        Me.txtPalletToNumber.TabIndex = 1
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(17, 28)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(73, 13)
        Me.Label11.TabIndex = 0
        Me.Label11.Text = "Pallet Number"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(29, 132)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(104, 13)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Quantity To Transfer"
        '
        'numQuantityToTransfer
        '
        Me.numQuantityToTransfer.Location = New System.Drawing.Point(139, 130)
        Me.numQuantityToTransfer.Name = "numQuantityToTransfer"
        Me.numQuantityToTransfer.Size = New System.Drawing.Size(162, 20)
        Me.numQuantityToTransfer.TabIndex = 9
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.AutoSize = True
        Me.FlowLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FlowLayoutPanel1.Controls.Add(Me.grpPalletFrom)
        Me.FlowLayoutPanel1.Controls.Add(Me.grpPalletTo)
        Me.FlowLayoutPanel1.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(7, 186)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(336, 397)
        Me.FlowLayoutPanel1.TabIndex = 10
        '
        'frmPallet_Quantity_Transfer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ClientSize = New System.Drawing.Size(349, 586)
        Me.Controls.Add(Me.FlowLayoutPanel1)
        Me.Controls.Add(Me.numQuantityToTransfer)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmPallet_Quantity_Transfer"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Pallet Quantity Transfer"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.grpPalletFrom.ResumeLayout(False)
        Me.grpPalletFrom.PerformLayout()
        Me.pnlPalletFrom.ResumeLayout(False)
        Me.pnlPalletFrom.PerformLayout()
        Me.grpPalletTo.ResumeLayout(False)
        Me.grpPalletTo.PerformLayout()
        Me.pnlPalletTo.ResumeLayout(False)
        Me.pnlPalletTo.PerformLayout()
        CType(Me.numQuantityToTransfer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Panel1 As Panel
    Friend WithEvents cmdSave As Button
    Friend WithEvents Panel2 As Panel
    Friend WithEvents lblTitle As Label
    Friend WithEvents cmdCancel As Button
    Friend WithEvents grpPalletFrom As GroupBox
    Friend WithEvents pnlPalletFrom As Panel
    Friend WithEvents lblPalletFromCurrentQuantity As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents lblPalletFromLocation As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents lblPalletFromProduct As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents cmdPalletFromSearch As Button
    Friend WithEvents txtPalletFromNumber As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents grpPalletTo As GroupBox
    Friend WithEvents pnlPalletTo As Panel
    Friend WithEvents lblPalletToCurrentQuantity As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents lblPalletToLocation As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents lblPalletToProduct As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents cmdPalletToSearch As Button
    Friend WithEvents txtPalletToNumber As TextBox
    Friend WithEvents Label11 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents numQuantityToTransfer As NumericUpDown
    Friend WithEvents FlowLayoutPanel1 As FlowLayoutPanel
End Class
