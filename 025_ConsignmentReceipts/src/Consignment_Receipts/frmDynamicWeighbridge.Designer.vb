Namespace Consignment_Receipts
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDynamicWeighbridge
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDynamicWeighbridge))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.cmdCreate = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblConsignment = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblOrderQuantity = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cboColdStore = New System.Windows.Forms.ComboBox()
        Me.txtDeliveryNote = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.lblColdStore = New System.Windows.Forms.Label()
        Me.lblProduct = New System.Windows.Forms.Label()
        Me.lblSupplier = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.dgPallets = New System.Windows.Forms.DataGridView()
        Me.cmdPrintPalletLabel = New System.Windows.Forms.Button()
        Me.grpWeights = New System.Windows.Forms.GroupBox()
        Me.lblWeighbridgeDiff = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.numSecondWeight = New System.Windows.Forms.NumericUpDown()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.numFirstWeight = New System.Windows.Forms.NumericUpDown()
        Me.numInitialLabelQty = New System.Windows.Forms.NumericUpDown()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblLabelCount = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.dgPallets, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpWeights.SuspendLayout()
        CType(Me.numSecondWeight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numFirstWeight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numInitialLabelQty, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.DimGray
        Me.Panel1.Controls.Add(Me.cmdCreate)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(858, 126)
        Me.Panel1.TabIndex = 0
        '
        'cmdCreate
        '
        Me.cmdCreate.BackColor = System.Drawing.Color.PaleGreen
        Me.cmdCreate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCreate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCreate.Image = My.Resources.save_small
        Me.cmdCreate.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdCreate.Location = New System.Drawing.Point(16, 54)
        Me.cmdCreate.Name = "cmdCreate"
        Me.cmdCreate.Size = New System.Drawing.Size(127, 50)
        Me.cmdCreate.TabIndex = 12
        Me.cmdCreate.Text = "SAVE BINS"
        Me.cmdCreate.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdCreate.UseVisualStyleBackColor = False
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Panel2.Controls.Add(Me.lblConsignment)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(858, 38)
        Me.Panel2.TabIndex = 1
        '
        'lblConsignment
        '
        Me.lblConsignment.AutoSize = True
        Me.lblConsignment.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblConsignment.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblConsignment.ForeColor = System.Drawing.Color.White
        Me.lblConsignment.Location = New System.Drawing.Point(12, 9)
        Me.lblConsignment.Name = "lblConsignment"
        Me.lblConsignment.Size = New System.Drawing.Size(452, 23)
        Me.lblConsignment.TabIndex = 30
        Me.lblConsignment.Text = "DYNAMIC WEIGHBRIDGE - BIN CREATION"
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.lblOrderQuantity)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.cboColdStore)
        Me.GroupBox1.Controls.Add(Me.txtDeliveryNote)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.lblColdStore)
        Me.GroupBox1.Controls.Add(Me.lblProduct)
        Me.GroupBox1.Controls.Add(Me.lblSupplier)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(16, 132)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(488, 215)
        Me.GroupBox1.TabIndex = 31
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Product Data"
        '
        'lblOrderQuantity
        '
        Me.lblOrderQuantity.AutoSize = True
        Me.lblOrderQuantity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOrderQuantity.Location = New System.Drawing.Point(140, 79)
        Me.lblOrderQuantity.Name = "lblOrderQuantity"
        Me.lblOrderQuantity.Size = New System.Drawing.Size(76, 13)
        Me.lblOrderQuantity.TabIndex = 51
        Me.lblOrderQuantity.Text = "{OrderQuantity"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(8, 79)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(89, 13)
        Me.Label3.TabIndex = 50
        Me.Label3.Text = "Order Quantity"
        '
        'cboColdStore
        '
        Me.cboColdStore.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboColdStore.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboColdStore.FormattingEnabled = True
        Me.cboColdStore.Location = New System.Drawing.Point(143, 146)
        Me.cboColdStore.Name = "cboColdStore"
        Me.cboColdStore.Size = New System.Drawing.Size(326, 32)
        Me.cboColdStore.TabIndex = 49
        '
        'txtDeliveryNote
        '
        Me.txtDeliveryNote.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDeliveryNote.Location = New System.Drawing.Point(143, 111)
        Me.txtDeliveryNote.MaxLength = 50
        Me.txtDeliveryNote.Name = "txtDeliveryNote"
        Me.txtDeliveryNote.Size = New System.Drawing.Size(326, 29)
        Me.txtDeliveryNote.TabIndex = 46
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(6, 122)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(84, 13)
        Me.Label11.TabIndex = 45
        Me.Label11.Text = "Delivery Note"
        '
        'lblColdStore
        '
        Me.lblColdStore.AutoSize = True
        Me.lblColdStore.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblColdStore.Location = New System.Drawing.Point(5, 157)
        Me.lblColdStore.Name = "lblColdStore"
        Me.lblColdStore.Size = New System.Drawing.Size(66, 13)
        Me.lblColdStore.TabIndex = 40
        Me.lblColdStore.Text = "Cold Store"
        '
        'lblProduct
        '
        Me.lblProduct.AutoSize = True
        Me.lblProduct.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProduct.Location = New System.Drawing.Point(140, 53)
        Me.lblProduct.Name = "lblProduct"
        Me.lblProduct.Size = New System.Drawing.Size(52, 13)
        Me.lblProduct.TabIndex = 36
        Me.lblProduct.Text = "{Product}"
        '
        'lblSupplier
        '
        Me.lblSupplier.AutoSize = True
        Me.lblSupplier.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSupplier.Location = New System.Drawing.Point(140, 27)
        Me.lblSupplier.Name = "lblSupplier"
        Me.lblSupplier.Size = New System.Drawing.Size(53, 13)
        Me.lblSupplier.TabIndex = 35
        Me.lblSupplier.Text = "{Supplier}"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(6, 53)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(51, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Product"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(6, 27)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Supplier"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.dgPallets)
        Me.GroupBox4.Location = New System.Drawing.Point(515, 139)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(305, 356)
        Me.GroupBox4.TabIndex = 54
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = " Bin List"
        '
        'dgPallets
        '
        Me.dgPallets.AllowUserToAddRows = False
        Me.dgPallets.AllowUserToDeleteRows = False
        Me.dgPallets.AllowUserToResizeRows = False
        Me.dgPallets.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.dgPallets.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgPallets.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.dgPallets.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.dgPallets.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgPallets.Location = New System.Drawing.Point(6, 12)
        Me.dgPallets.MultiSelect = False
        Me.dgPallets.Name = "dgPallets"
        Me.dgPallets.ReadOnly = True
        Me.dgPallets.RowHeadersVisible = False
        Me.dgPallets.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgPallets.Size = New System.Drawing.Size(293, 338)
        Me.dgPallets.TabIndex = 53
        '
        'cmdPrintPalletLabel
        '
        Me.cmdPrintPalletLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPrintPalletLabel.Image = My.Resources.print
        Me.cmdPrintPalletLabel.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdPrintPalletLabel.Location = New System.Drawing.Point(313, 368)
        Me.cmdPrintPalletLabel.Name = "cmdPrintPalletLabel"
        Me.cmdPrintPalletLabel.Size = New System.Drawing.Size(191, 52)
        Me.cmdPrintPalletLabel.TabIndex = 53
        Me.cmdPrintPalletLabel.Text = "CREATE BIN && PRINT LABEL"
        Me.cmdPrintPalletLabel.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdPrintPalletLabel.UseVisualStyleBackColor = True
        '
        'grpWeights
        '
        Me.grpWeights.Controls.Add(Me.lblWeighbridgeDiff)
        Me.grpWeights.Controls.Add(Me.Label14)
        Me.grpWeights.Controls.Add(Me.numSecondWeight)
        Me.grpWeights.Controls.Add(Me.Label9)
        Me.grpWeights.Controls.Add(Me.Label7)
        Me.grpWeights.Controls.Add(Me.numFirstWeight)
        Me.grpWeights.Location = New System.Drawing.Point(16, 353)
        Me.grpWeights.Name = "grpWeights"
        Me.grpWeights.Size = New System.Drawing.Size(290, 78)
        Me.grpWeights.TabIndex = 50
        Me.grpWeights.TabStop = False
        Me.grpWeights.Text = "Weights"
        '
        'lblWeighbridgeDiff
        '
        Me.lblWeighbridgeDiff.Location = New System.Drawing.Point(193, 42)
        Me.lblWeighbridgeDiff.Name = "lblWeighbridgeDiff"
        Me.lblWeighbridgeDiff.Size = New System.Drawing.Size(91, 28)
        Me.lblWeighbridgeDiff.TabIndex = 6
        Me.lblWeighbridgeDiff.Text = "{numWeighbridgeDiff}"
        Me.lblWeighbridgeDiff.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(193, 25)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(92, 13)
        Me.Label14.TabIndex = 4
        Me.Label14.Text = "Difference (kg)"
        '
        'numSecondWeight
        '
        Me.numSecondWeight.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.numSecondWeight.Location = New System.Drawing.Point(100, 41)
        Me.numSecondWeight.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.numSecondWeight.Name = "numSecondWeight"
        Me.numSecondWeight.Size = New System.Drawing.Size(80, 29)
        Me.numSecondWeight.TabIndex = 3
        Me.numSecondWeight.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(93, 25)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(94, 13)
        Me.Label9.TabIndex = 2
        Me.Label9.Text = "Second Weight"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(14, 25)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(75, 13)
        Me.Label7.TabIndex = 1
        Me.Label7.Text = "First Weight"
        '
        'numFirstWeight
        '
        Me.numFirstWeight.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.numFirstWeight.Location = New System.Drawing.Point(9, 41)
        Me.numFirstWeight.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.numFirstWeight.Name = "numFirstWeight"
        Me.numFirstWeight.Size = New System.Drawing.Size(80, 29)
        Me.numFirstWeight.TabIndex = 0
        Me.numFirstWeight.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'numInitialLabelQty
        '
        Me.numInitialLabelQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.numInitialLabelQty.Location = New System.Drawing.Point(24, 460)
        Me.numInitialLabelQty.Maximum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.numInitialLabelQty.Name = "numInitialLabelQty"
        Me.numInitialLabelQty.Size = New System.Drawing.Size(80, 29)
        Me.numInitialLabelQty.TabIndex = 55
        Me.numInitialLabelQty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(113, 470)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(169, 13)
        Me.Label4.TabIndex = 56
        Me.Label4.Text = "Initial Label Quantity to Print"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(316, 442)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(75, 13)
        Me.Label5.TabIndex = 57
        Me.Label5.Text = "Label Count"
        '
        'lblLabelCount
        '
        Me.lblLabelCount.AutoSize = True
        Me.lblLabelCount.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLabelCount.ForeColor = System.Drawing.Color.Teal
        Me.lblLabelCount.Location = New System.Drawing.Point(316, 470)
        Me.lblLabelCount.Name = "lblLabelCount"
        Me.lblLabelCount.Size = New System.Drawing.Size(0, 13)
        Me.lblLabelCount.TabIndex = 58
        '
        'frmDynamicWeighbridge
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(858, 507)
        Me.Controls.Add(Me.lblLabelCount)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.numInitialLabelQty)
        Me.Controls.Add(Me.cmdPrintPalletLabel)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.grpWeights)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDynamicWeighbridge"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Consignment Lines || Purchase | Consignment Receipts | Dynamic Weighbridge"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        CType(Me.dgPallets, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpWeights.ResumeLayout(False)
        Me.grpWeights.PerformLayout()
        CType(Me.numSecondWeight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numFirstWeight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numInitialLabelQty, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Panel1 As Panel
    Friend WithEvents Panel2 As Panel
    Friend WithEvents lblConsignment As Label
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents lblOrderQuantity As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents cboColdStore As ComboBox
    Friend WithEvents txtDeliveryNote As TextBox
    Friend WithEvents Label11 As Label
    Friend WithEvents lblColdStore As Label
    Friend WithEvents lblProduct As Label
    Friend WithEvents lblSupplier As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents GroupBox4 As GroupBox
    Friend WithEvents cmdPrintPalletLabel As Button
    Friend WithEvents grpWeights As GroupBox
    Friend WithEvents lblWeighbridgeDiff As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents numSecondWeight As NumericUpDown
    Friend WithEvents Label9 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents numFirstWeight As NumericUpDown
    Friend WithEvents dgPallets As DataGridView
    Friend WithEvents cmdCreate As Button
    Friend WithEvents numInitialLabelQty As NumericUpDown
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents lblLabelCount As Label
End Class
End Namespace
