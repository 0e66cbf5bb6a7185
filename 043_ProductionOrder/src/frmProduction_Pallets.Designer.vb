<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProduction_Pallets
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmProduction_Pallets))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblProductionPallets = New System.Windows.Forms.Label()
        Me.cmdSaveandPrint = New System.Windows.Forms.Button()
        Me.dgPallets = New System.Windows.Forms.DataGridView()
        Me.lblProduct = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblProductionOrder = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblProductioOrder_Quantity = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblDefaultTray_Per_Pallet = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.numPallets = New System.Windows.Forms.NumericUpDown()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cmdGeneratePallets = New System.Windows.Forms.Button()
        Me.cmdEdit = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.dgPallets, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numPallets, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.DimGray
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(Me.cmdSaveandPrint)
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(833, 126)
        Me.Panel1.TabIndex = 0
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Panel2.Controls.Add(Me.lblProductionPallets)
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(833, 38)
        Me.Panel2.TabIndex = 0
        '
        'lblProductionPallets
        '
        Me.lblProductionPallets.AutoSize = True
        Me.lblProductionPallets.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblProductionPallets.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProductionPallets.ForeColor = System.Drawing.Color.White
        Me.lblProductionPallets.Location = New System.Drawing.Point(12, 9)
        Me.lblProductionPallets.Name = "lblProductionPallets"
        Me.lblProductionPallets.Size = New System.Drawing.Size(400, 23)
        Me.lblProductionPallets.TabIndex = 31
        Me.lblProductionPallets.Text = "PRODUCTION PALLETS - CREATION "
        '
        'cmdSaveandPrint
        '
        Me.cmdSaveandPrint.BackColor = System.Drawing.Color.PowderBlue
        Me.cmdSaveandPrint.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSaveandPrint.Image = My.Resources.Resources.save_small
        Me.cmdSaveandPrint.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdSaveandPrint.Location = New System.Drawing.Point(16, 44)
        Me.cmdSaveandPrint.Name = "cmdSaveandPrint"
        Me.cmdSaveandPrint.Size = New System.Drawing.Size(124, 52)
        Me.cmdSaveandPrint.TabIndex = 65
        Me.cmdSaveandPrint.Text = "SAVE && PRINT"
        Me.cmdSaveandPrint.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdSaveandPrint.UseVisualStyleBackColor = False
        '
        'dgPallets
        '
        Me.dgPallets.AllowUserToAddRows = False
        Me.dgPallets.AllowUserToDeleteRows = False
        Me.dgPallets.AllowUserToResizeRows = False
        Me.dgPallets.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgPallets.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgPallets.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.dgPallets.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.dgPallets.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgPallets.Location = New System.Drawing.Point(407, 132)
        Me.dgPallets.MultiSelect = False
        Me.dgPallets.Name = "dgPallets"
        Me.dgPallets.RowHeadersVisible = False
        Me.dgPallets.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.dgPallets.Size = New System.Drawing.Size(293, 306)
        Me.dgPallets.TabIndex = 54
        '
        'lblProduct
        '
        Me.lblProduct.AutoSize = True
        Me.lblProduct.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProduct.Location = New System.Drawing.Point(185, 160)
        Me.lblProduct.Name = "lblProduct"
        Me.lblProduct.Size = New System.Drawing.Size(52, 13)
        Me.lblProduct.TabIndex = 56
        Me.lblProduct.Text = "{Product}"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(51, 160)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(51, 13)
        Me.Label2.TabIndex = 55
        Me.Label2.Text = "Product"
        '
        'lblProductionOrder
        '
        Me.lblProductionOrder.AutoSize = True
        Me.lblProductionOrder.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProductionOrder.Location = New System.Drawing.Point(185, 190)
        Me.lblProductionOrder.Name = "lblProductionOrder"
        Me.lblProductionOrder.Size = New System.Drawing.Size(95, 13)
        Me.lblProductionOrder.TabIndex = 58
        Me.lblProductionOrder.Text = "{Production Order}"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(51, 190)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(103, 13)
        Me.Label3.TabIndex = 57
        Me.Label3.Text = "Production Order"
        '
        'lblProductioOrder_Quantity
        '
        Me.lblProductioOrder_Quantity.AutoSize = True
        Me.lblProductioOrder_Quantity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProductioOrder_Quantity.Location = New System.Drawing.Point(185, 215)
        Me.lblProductioOrder_Quantity.Name = "lblProductioOrder_Quantity"
        Me.lblProductioOrder_Quantity.Size = New System.Drawing.Size(83, 13)
        Me.lblProductioOrder_Quantity.TabIndex = 60
        Me.lblProductioOrder_Quantity.Text = "{Order Quantity}"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(51, 215)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(89, 13)
        Me.Label5.TabIndex = 59
        Me.Label5.Text = "Order Quantity"
        '
        'lblDefaultTray_Per_Pallet
        '
        Me.lblDefaultTray_Per_Pallet.AutoSize = True
        Me.lblDefaultTray_Per_Pallet.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDefaultTray_Per_Pallet.Location = New System.Drawing.Point(185, 245)
        Me.lblDefaultTray_Per_Pallet.Name = "lblDefaultTray_Per_Pallet"
        Me.lblDefaultTray_Per_Pallet.Size = New System.Drawing.Size(83, 13)
        Me.lblDefaultTray_Per_Pallet.TabIndex = 62
        Me.lblDefaultTray_Per_Pallet.Text = "{TraysPerPallet}"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(51, 245)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(119, 13)
        Me.Label7.TabIndex = 61
        Me.Label7.Text = "Default Trays Pallet"
        '
        'numPallets
        '
        Me.numPallets.Location = New System.Drawing.Point(188, 274)
        Me.numPallets.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numPallets.Name = "numPallets"
        Me.numPallets.Size = New System.Drawing.Size(65, 20)
        Me.numPallets.TabIndex = 63
        Me.numPallets.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numPallets.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(51, 276)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(101, 13)
        Me.Label8.TabIndex = 64
        Me.Label8.Text = "Pallets to Create"
        '
        'cmdGeneratePallets
        '
        Me.cmdGeneratePallets.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGeneratePallets.Location = New System.Drawing.Point(16, 318)
        Me.cmdGeneratePallets.Name = "cmdGeneratePallets"
        Me.cmdGeneratePallets.Size = New System.Drawing.Size(183, 40)
        Me.cmdGeneratePallets.TabIndex = 66
        Me.cmdGeneratePallets.Text = "GENERATE PALLETS"
        Me.cmdGeneratePallets.UseVisualStyleBackColor = True
        '
        'cmdEdit
        '
        Me.cmdEdit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdEdit.Location = New System.Drawing.Point(205, 318)
        Me.cmdEdit.Name = "cmdEdit"
        Me.cmdEdit.Size = New System.Drawing.Size(183, 40)
        Me.cmdEdit.TabIndex = 67
        Me.cmdEdit.Text = "EDIT PALLETS"
        Me.cmdEdit.UseVisualStyleBackColor = True
        '
        'frmProduction_Pallets
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Controls.Add(Me.cmdEdit)
        Me.Controls.Add(Me.cmdGeneratePallets)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.numPallets)
        Me.Controls.Add(Me.lblDefaultTray_Per_Pallet)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.lblProductioOrder_Quantity)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.lblProductionOrder)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lblProduct)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.dgPallets)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmProduction_Pallets"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Production Orders || Production | Production Pallets"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.dgPallets, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numPallets, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents lblProductionPallets As System.Windows.Forms.Label
    Friend WithEvents dgPallets As System.Windows.Forms.DataGridView
    Friend WithEvents lblProduct As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblProductionOrder As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblProductioOrder_Quantity As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblDefaultTray_Per_Pallet As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents numPallets As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cmdSaveandPrint As System.Windows.Forms.Button
    Friend WithEvents cmdGeneratePallets As System.Windows.Forms.Button
    Friend WithEvents cmdEdit As System.Windows.Forms.Button
End Class
