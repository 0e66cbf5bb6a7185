Namespace Consignment_Receipts
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPallet_Creation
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPallet_Creation))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblConsignment = New System.Windows.Forms.Label()
        Me.cmdCreate = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.grpProduct = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblSupplier = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblProduct = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblOrderQuantity = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblReceived = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtDeliveryNote = New System.Windows.Forms.TextBox()
        Me.lblColdStore = New System.Windows.Forms.Label()
        Me.cboColdStore = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.dtpBookedIn = New System.Windows.Forms.DateTimePicker()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.dtpHarvestDate = New System.Windows.Forms.DateTimePicker()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.numTemperature = New System.Windows.Forms.NumericUpDown()
        Me.lblBarcode = New System.Windows.Forms.Label()
        Me.grpPallets = New System.Windows.Forms.GroupBox()
        Me.lblNumberOfPallets = New System.Windows.Forms.Label()
        Me.numNumberOfPallets = New System.Windows.Forms.NumericUpDown()
        Me.lblTraysPerPallet = New System.Windows.Forms.Label()
        Me.numTraysPerPallet = New System.Windows.Forms.NumericUpDown()
        Me.lblReceivingQuantityCaption = New System.Windows.Forms.Label()
        Me.lblReceivingQuantity = New System.Windows.Forms.Label()
        Me.lblTotalWeight = New System.Windows.Forms.Label()
        Me.numGrossWeight = New System.Windows.Forms.NumericUpDown()
        Me.lblTareCaption = New System.Windows.Forms.Label()
        Me.lblTare = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lblNetWeight = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.grpProduct.SuspendLayout()
        Me.grpPallets.SuspendLayout()
        CType(Me.numTemperature, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numNumberOfPallets, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numTraysPerPallet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numGrossWeight, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(Me.cmdCreate)
        Me.Panel1.Controls.Add(Me.cmdCancel)
        Me.Panel1.BackColor = System.Drawing.Color.DimGray
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Size = New System.Drawing.Size(560, 110)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.TabIndex = 0
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.lblConsignment)
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Size = New System.Drawing.Size(560, 38)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.TabIndex = 1
        '
        'lblConsignment
        '
        Me.lblConsignment.AutoSize = True
        Me.lblConsignment.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblConsignment.ForeColor = System.Drawing.Color.White
        Me.lblConsignment.Location = New System.Drawing.Point(12, 9)
        Me.lblConsignment.Name = "lblConsignment"
        Me.lblConsignment.Size = New System.Drawing.Size(450, 23)
        Me.lblConsignment.TabIndex = 2
        Me.lblConsignment.Text = "PALLET CREATION"
        '
        'cmdCreate
        '
        Me.cmdCreate.BackColor = System.Drawing.Color.PaleGreen
        Me.cmdCreate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCreate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCreate.Image = My.Resources.save_small
        Me.cmdCreate.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdCreate.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdCreate.UseVisualStyleBackColor = False
        Me.cmdCreate.Location = New System.Drawing.Point(16, 48)
        Me.cmdCreate.Name = "cmdCreate"
        Me.cmdCreate.Size = New System.Drawing.Size(127, 50)
        Me.cmdCreate.TabIndex = 3
        Me.cmdCreate.Text = "CREATE PALLETS"
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.Color.MistyRose
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.Image = My.Resources.delete_cross
        Me.cmdCancel.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdCancel.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdCancel.UseVisualStyleBackColor = False
        Me.cmdCancel.Location = New System.Drawing.Point(149, 48)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(127, 50)
        Me.cmdCancel.TabIndex = 4
        Me.cmdCancel.Text = "CANCEL"
        '
        'grpProduct
        '
        Me.grpProduct.Controls.Add(Me.Label1)
        Me.grpProduct.Controls.Add(Me.lblSupplier)
        Me.grpProduct.Controls.Add(Me.Label2)
        Me.grpProduct.Controls.Add(Me.lblProduct)
        Me.grpProduct.Controls.Add(Me.Label3)
        Me.grpProduct.Controls.Add(Me.lblOrderQuantity)
        Me.grpProduct.Controls.Add(Me.Label4)
        Me.grpProduct.Controls.Add(Me.lblReceived)
        Me.grpProduct.Controls.Add(Me.Label5)
        Me.grpProduct.Controls.Add(Me.txtDeliveryNote)
        Me.grpProduct.Controls.Add(Me.lblColdStore)
        Me.grpProduct.Controls.Add(Me.cboColdStore)
        Me.grpProduct.Controls.Add(Me.Label6)
        Me.grpProduct.Controls.Add(Me.dtpBookedIn)
        Me.grpProduct.Controls.Add(Me.Label7)
        Me.grpProduct.Controls.Add(Me.dtpHarvestDate)
        Me.grpProduct.Controls.Add(Me.Label8)
        Me.grpProduct.Controls.Add(Me.numTemperature)
        Me.grpProduct.Controls.Add(Me.lblBarcode)
        Me.grpProduct.Location = New System.Drawing.Point(16, 116)
        Me.grpProduct.Name = "grpProduct"
        Me.grpProduct.Size = New System.Drawing.Size(528, 200)
        Me.grpProduct.TabIndex = 5
        Me.grpProduct.Text = "Product Data"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(120, 13)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Supplier"
        '
        'lblSupplier
        '
        Me.lblSupplier.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSupplier.Location = New System.Drawing.Point(140, 24)
        Me.lblSupplier.Name = "lblSupplier"
        Me.lblSupplier.Size = New System.Drawing.Size(370, 13)
        Me.lblSupplier.TabIndex = 7
        Me.lblSupplier.Text = ""
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(12, 46)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(120, 13)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "Product"
        '
        'lblProduct
        '
        Me.lblProduct.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProduct.Location = New System.Drawing.Point(140, 46)
        Me.lblProduct.Name = "lblProduct"
        Me.lblProduct.Size = New System.Drawing.Size(370, 13)
        Me.lblProduct.TabIndex = 9
        Me.lblProduct.Text = ""
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(12, 68)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(120, 13)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "Order Quantity"
        '
        'lblOrderQuantity
        '
        Me.lblOrderQuantity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOrderQuantity.Location = New System.Drawing.Point(140, 68)
        Me.lblOrderQuantity.Name = "lblOrderQuantity"
        Me.lblOrderQuantity.Size = New System.Drawing.Size(100, 13)
        Me.lblOrderQuantity.TabIndex = 11
        Me.lblOrderQuantity.Text = ""
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(260, 68)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(110, 13)
        Me.Label4.TabIndex = 12
        Me.Label4.Text = "Received"
        '
        'lblReceived
        '
        Me.lblReceived.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReceived.Location = New System.Drawing.Point(380, 68)
        Me.lblReceived.Name = "lblReceived"
        Me.lblReceived.Size = New System.Drawing.Size(100, 13)
        Me.lblReceived.TabIndex = 13
        Me.lblReceived.Text = ""
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(12, 93)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(120, 13)
        Me.Label5.TabIndex = 14
        Me.Label5.Text = "Delivery Note"
        '
        'txtDeliveryNote
        '
        Me.txtDeliveryNote.Location = New System.Drawing.Point(140, 90)
        Me.txtDeliveryNote.Name = "txtDeliveryNote"
        Me.txtDeliveryNote.Size = New System.Drawing.Size(200, 20)
        Me.txtDeliveryNote.TabIndex = 15
        '
        'lblColdStore
        '
        Me.lblColdStore.Location = New System.Drawing.Point(12, 119)
        Me.lblColdStore.Name = "lblColdStore"
        Me.lblColdStore.Size = New System.Drawing.Size(120, 13)
        Me.lblColdStore.TabIndex = 16
        Me.lblColdStore.Text = "Cold Store"
        '
        'cboColdStore
        '
        Me.cboColdStore.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboColdStore.Location = New System.Drawing.Point(140, 116)
        Me.cboColdStore.Name = "cboColdStore"
        Me.cboColdStore.Size = New System.Drawing.Size(200, 21)
        Me.cboColdStore.TabIndex = 17
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(12, 146)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(120, 13)
        Me.Label6.TabIndex = 18
        Me.Label6.Text = "Booked In"
        '
        'dtpBookedIn
        '
        Me.dtpBookedIn.CustomFormat = "dd/MM/yyyy HH:mm"
        Me.dtpBookedIn.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpBookedIn.Location = New System.Drawing.Point(140, 142)
        Me.dtpBookedIn.Name = "dtpBookedIn"
        Me.dtpBookedIn.Size = New System.Drawing.Size(200, 20)
        Me.dtpBookedIn.TabIndex = 19
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(12, 172)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(120, 13)
        Me.Label7.TabIndex = 20
        Me.Label7.Text = "Harvest Date"
        '
        'dtpHarvestDate
        '
        Me.dtpHarvestDate.CustomFormat = "dd/MM/yyyy HH:mm"
        Me.dtpHarvestDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpHarvestDate.Location = New System.Drawing.Point(140, 168)
        Me.dtpHarvestDate.Name = "dtpHarvestDate"
        Me.dtpHarvestDate.Size = New System.Drawing.Size(200, 20)
        Me.dtpHarvestDate.TabIndex = 21
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(360, 146)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(80, 13)
        Me.Label8.TabIndex = 22
        Me.Label8.Text = "Temperature"
        '
        'numTemperature
        '
        Me.numTemperature.DecimalPlaces = 1
        Me.numTemperature.Minimum = New Decimal(New Integer() {50, 0, 0, -2147483648})
        Me.numTemperature.Location = New System.Drawing.Point(446, 142)
        Me.numTemperature.Name = "numTemperature"
        Me.numTemperature.Size = New System.Drawing.Size(64, 20)
        Me.numTemperature.TabIndex = 23
        '
        'lblBarcode
        '
        Me.lblBarcode.Location = New System.Drawing.Point(360, 172)
        Me.lblBarcode.Name = "lblBarcode"
        Me.lblBarcode.Size = New System.Drawing.Size(150, 13)
        Me.lblBarcode.TabIndex = 24
        Me.lblBarcode.Text = ""
        '
        'grpPallets
        '
        Me.grpPallets.Controls.Add(Me.lblNumberOfPallets)
        Me.grpPallets.Controls.Add(Me.numNumberOfPallets)
        Me.grpPallets.Controls.Add(Me.lblTraysPerPallet)
        Me.grpPallets.Controls.Add(Me.numTraysPerPallet)
        Me.grpPallets.Controls.Add(Me.lblReceivingQuantityCaption)
        Me.grpPallets.Controls.Add(Me.lblReceivingQuantity)
        Me.grpPallets.Controls.Add(Me.lblTotalWeight)
        Me.grpPallets.Controls.Add(Me.numGrossWeight)
        Me.grpPallets.Controls.Add(Me.lblTareCaption)
        Me.grpPallets.Controls.Add(Me.lblTare)
        Me.grpPallets.Controls.Add(Me.Label9)
        Me.grpPallets.Controls.Add(Me.lblNetWeight)
        Me.grpPallets.Location = New System.Drawing.Point(16, 322)
        Me.grpPallets.Name = "grpPallets"
        Me.grpPallets.Size = New System.Drawing.Size(528, 150)
        Me.grpPallets.TabIndex = 25
        Me.grpPallets.Text = "Pallets"
        '
        'lblNumberOfPallets
        '
        Me.lblNumberOfPallets.Location = New System.Drawing.Point(12, 24)
        Me.lblNumberOfPallets.Name = "lblNumberOfPallets"
        Me.lblNumberOfPallets.Size = New System.Drawing.Size(120, 13)
        Me.lblNumberOfPallets.TabIndex = 26
        Me.lblNumberOfPallets.Text = "Number Of Pallets"
        '
        'numNumberOfPallets
        '
        Me.numNumberOfPallets.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.numNumberOfPallets.Location = New System.Drawing.Point(140, 20)
        Me.numNumberOfPallets.Name = "numNumberOfPallets"
        Me.numNumberOfPallets.Size = New System.Drawing.Size(80, 20)
        Me.numNumberOfPallets.TabIndex = 27
        '
        'lblTraysPerPallet
        '
        Me.lblTraysPerPallet.Location = New System.Drawing.Point(12, 50)
        Me.lblTraysPerPallet.Name = "lblTraysPerPallet"
        Me.lblTraysPerPallet.Size = New System.Drawing.Size(120, 13)
        Me.lblTraysPerPallet.TabIndex = 28
        Me.lblTraysPerPallet.Text = "Trays Per Pallet"
        '
        'numTraysPerPallet
        '
        Me.numTraysPerPallet.Maximum = New Decimal(New Integer() {99999, 0, 0, 0})
        Me.numTraysPerPallet.Location = New System.Drawing.Point(140, 46)
        Me.numTraysPerPallet.Name = "numTraysPerPallet"
        Me.numTraysPerPallet.Size = New System.Drawing.Size(80, 20)
        Me.numTraysPerPallet.TabIndex = 29
        '
        'lblReceivingQuantityCaption
        '
        Me.lblReceivingQuantityCaption.Location = New System.Drawing.Point(12, 76)
        Me.lblReceivingQuantityCaption.Name = "lblReceivingQuantityCaption"
        Me.lblReceivingQuantityCaption.Size = New System.Drawing.Size(120, 13)
        Me.lblReceivingQuantityCaption.TabIndex = 30
        Me.lblReceivingQuantityCaption.Text = "Receiving Quantity"
        '
        'lblReceivingQuantity
        '
        Me.lblReceivingQuantity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReceivingQuantity.Location = New System.Drawing.Point(140, 76)
        Me.lblReceivingQuantity.Name = "lblReceivingQuantity"
        Me.lblReceivingQuantity.Size = New System.Drawing.Size(80, 13)
        Me.lblReceivingQuantity.TabIndex = 31
        Me.lblReceivingQuantity.Text = "0"
        '
        'lblTotalWeight
        '
        Me.lblTotalWeight.Location = New System.Drawing.Point(260, 24)
        Me.lblTotalWeight.Name = "lblTotalWeight"
        Me.lblTotalWeight.Size = New System.Drawing.Size(110, 13)
        Me.lblTotalWeight.TabIndex = 32
        Me.lblTotalWeight.Text = "Total Weight"
        '
        'numGrossWeight
        '
        Me.numGrossWeight.DecimalPlaces = 2
        Me.numGrossWeight.Maximum = New Decimal(New Integer() {999999, 0, 0, 0})
        Me.numGrossWeight.Location = New System.Drawing.Point(380, 20)
        Me.numGrossWeight.Name = "numGrossWeight"
        Me.numGrossWeight.Size = New System.Drawing.Size(100, 20)
        Me.numGrossWeight.TabIndex = 33
        '
        'lblTareCaption
        '
        Me.lblTareCaption.Location = New System.Drawing.Point(260, 50)
        Me.lblTareCaption.Name = "lblTareCaption"
        Me.lblTareCaption.Size = New System.Drawing.Size(110, 13)
        Me.lblTareCaption.TabIndex = 34
        Me.lblTareCaption.Text = "Tare"
        '
        'lblTare
        '
        Me.lblTare.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTare.Location = New System.Drawing.Point(380, 50)
        Me.lblTare.Name = "lblTare"
        Me.lblTare.Size = New System.Drawing.Size(100, 13)
        Me.lblTare.TabIndex = 35
        Me.lblTare.Text = "0"
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(260, 76)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(110, 13)
        Me.Label9.TabIndex = 36
        Me.Label9.Text = "Net Weight"
        '
        'lblNetWeight
        '
        Me.lblNetWeight.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNetWeight.Location = New System.Drawing.Point(380, 76)
        Me.lblNetWeight.Name = "lblNetWeight"
        Me.lblNetWeight.Size = New System.Drawing.Size(100, 13)
        Me.lblNetWeight.TabIndex = 37
        Me.lblNetWeight.Text = "0"
        '
        'frmPallet_Creation
        '
        Me.AcceptButton = Me.cmdCreate
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(560, 486)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.grpProduct)
        Me.Controls.Add(Me.grpPallets)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPallet_Creation"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Pallet Creation || Purchase | Consignment Receipts | Pallet Creation"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.grpProduct.ResumeLayout(False)
        Me.grpProduct.PerformLayout()
        Me.grpPallets.ResumeLayout(False)
        Me.grpPallets.PerformLayout()
        CType(Me.numTemperature, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numNumberOfPallets, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numTraysPerPallet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numGrossWeight, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Panel1 As Panel
    Friend WithEvents Panel2 As Panel
    Friend WithEvents lblConsignment As Label
    Friend WithEvents cmdCreate As Button
    Friend WithEvents cmdCancel As Button
    Friend WithEvents grpProduct As GroupBox
    Friend WithEvents Label1 As Label
    Friend WithEvents lblSupplier As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents lblProduct As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents lblOrderQuantity As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents lblReceived As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents txtDeliveryNote As TextBox
    Friend WithEvents lblColdStore As Label
    Friend WithEvents cboColdStore As ComboBox
    Friend WithEvents Label6 As Label
    Friend WithEvents dtpBookedIn As DateTimePicker
    Friend WithEvents Label7 As Label
    Friend WithEvents dtpHarvestDate As DateTimePicker
    Friend WithEvents Label8 As Label
    Friend WithEvents numTemperature As NumericUpDown
    Friend WithEvents lblBarcode As Label
    Friend WithEvents grpPallets As GroupBox
    Friend WithEvents lblNumberOfPallets As Label
    Friend WithEvents numNumberOfPallets As NumericUpDown
    Friend WithEvents lblTraysPerPallet As Label
    Friend WithEvents numTraysPerPallet As NumericUpDown
    Friend WithEvents lblReceivingQuantityCaption As Label
    Friend WithEvents lblReceivingQuantity As Label
    Friend WithEvents lblTotalWeight As Label
    Friend WithEvents numGrossWeight As NumericUpDown
    Friend WithEvents lblTareCaption As Label
    Friend WithEvents lblTare As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents lblNetWeight As Label
End Class
End Namespace
