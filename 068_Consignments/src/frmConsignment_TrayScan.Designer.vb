<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConsignment_TrayScan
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConsignment_TrayScan))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblConsignment = New System.Windows.Forms.Label()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.txtTrayBarcode = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.pnlTrayBarcode = New System.Windows.Forms.Panel()
        Me.btnTrayBarcode = New System.Windows.Forms.Button()
        Me.pnlTrayDetails = New System.Windows.Forms.Panel()
        Me.cboProduct = New System.Windows.Forms.ComboBox()
        Me.cboField = New System.Windows.Forms.ComboBox()
        Me.lblVariety = New System.Windows.Forms.Label()
        Me.lblVariety_Label = New System.Windows.Forms.Label()
        Me.lblScanDetails_Title = New System.Windows.Forms.Label()
        Me.lblTrayDate = New System.Windows.Forms.Label()
        Me.lblTrayDate_Label = New System.Windows.Forms.Label()
        Me.lblProduct_Label = New System.Windows.Forms.Label()
        Me.lblField_Label = New System.Windows.Forms.Label()
        Me.lblBarcode = New System.Windows.Forms.Label()
        Me.lblBarcode_Label = New System.Windows.Forms.Label()
        Me.pnlPalletCreationDetails = New System.Windows.Forms.Panel()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.pnlTrayCount = New System.Windows.Forms.Panel()
        Me.lblNumberOfTrays_Label = New System.Windows.Forms.Label()
        Me.numNumberOfTrays = New System.Windows.Forms.NumericUpDown()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.lblNumberOfPallets_Label = New System.Windows.Forms.Label()
        Me.numNumberOfPallets = New System.Windows.Forms.NumericUpDown()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.btnCreatePallets = New System.Windows.Forms.Button()
        Me.lblPalletCreation_Title = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.pnlTrayBarcode.SuspendLayout()
        Me.pnlTrayDetails.SuspendLayout()
        Me.pnlPalletCreationDetails.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.pnlTrayCount.SuspendLayout()
        CType(Me.numNumberOfTrays, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        CType(Me.numNumberOfPallets, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.DimGray
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(Me.btnClose)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(706, 126)
        Me.Panel1.TabIndex = 3
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Panel2.Controls.Add(Me.lblConsignment)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(706, 38)
        Me.Panel2.TabIndex = 0
        '
        'lblConsignment
        '
        Me.lblConsignment.AutoSize = True
        Me.lblConsignment.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblConsignment.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblConsignment.ForeColor = System.Drawing.Color.White
        Me.lblConsignment.Location = New System.Drawing.Point(8, 9)
        Me.lblConsignment.Name = "lblConsignment"
        Me.lblConsignment.Size = New System.Drawing.Size(166, 23)
        Me.lblConsignment.TabIndex = 12
        Me.lblConsignment.Text = "TRAY BARCODE"
        '
        'btnClose
        '
        Me.btnClose.BackColor = System.Drawing.Color.LightPink
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.Image = My.Resources.Resources.Delete
        Me.btnClose.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnClose.Location = New System.Drawing.Point(12, 55)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 50)
        Me.btnClose.TabIndex = 0
        Me.btnClose.Text = "CLOSE"
        Me.btnClose.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'txtTrayBarcode
        '
        Me.txtTrayBarcode.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTrayBarcode.Location = New System.Drawing.Point(4, 19)
        Me.txtTrayBarcode.Name = "txtTrayBarcode"
        Me.txtTrayBarcode.Size = New System.Drawing.Size(205, 29)
        Me.txtTrayBarcode.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(99, 13)
        Me.Label1.TabIndex = 38
        Me.Label1.Text = "Scan Tray Barcode"
        '
        'pnlTrayBarcode
        '
        Me.pnlTrayBarcode.Controls.Add(Me.btnTrayBarcode)
        Me.pnlTrayBarcode.Controls.Add(Me.Label1)
        Me.pnlTrayBarcode.Controls.Add(Me.txtTrayBarcode)
        Me.pnlTrayBarcode.Location = New System.Drawing.Point(12, 141)
        Me.pnlTrayBarcode.Name = "pnlTrayBarcode"
        Me.pnlTrayBarcode.Size = New System.Drawing.Size(271, 49)
        Me.pnlTrayBarcode.TabIndex = 0
        '
        'btnTrayBarcode
        '
        Me.btnTrayBarcode.BackColor = System.Drawing.Color.PaleTurquoise
        Me.btnTrayBarcode.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnTrayBarcode.Image = My.Resources.Resources.Search
        Me.btnTrayBarcode.Location = New System.Drawing.Point(208, 18)
        Me.btnTrayBarcode.Name = "btnTrayBarcode"
        Me.btnTrayBarcode.Size = New System.Drawing.Size(60, 31)
        Me.btnTrayBarcode.TabIndex = 1
        Me.btnTrayBarcode.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnTrayBarcode.UseVisualStyleBackColor = False
        '
        'pnlTrayDetails
        '
        Me.pnlTrayDetails.Controls.Add(Me.cboProduct)
        Me.pnlTrayDetails.Controls.Add(Me.cboField)
        Me.pnlTrayDetails.Controls.Add(Me.lblVariety)
        Me.pnlTrayDetails.Controls.Add(Me.lblVariety_Label)
        Me.pnlTrayDetails.Controls.Add(Me.lblScanDetails_Title)
        Me.pnlTrayDetails.Controls.Add(Me.lblTrayDate)
        Me.pnlTrayDetails.Controls.Add(Me.lblTrayDate_Label)
        Me.pnlTrayDetails.Controls.Add(Me.lblProduct_Label)
        Me.pnlTrayDetails.Controls.Add(Me.lblField_Label)
        Me.pnlTrayDetails.Controls.Add(Me.lblBarcode)
        Me.pnlTrayDetails.Controls.Add(Me.lblBarcode_Label)
        Me.pnlTrayDetails.Location = New System.Drawing.Point(12, 196)
        Me.pnlTrayDetails.Name = "pnlTrayDetails"
        Me.pnlTrayDetails.Size = New System.Drawing.Size(468, 205)
        Me.pnlTrayDetails.TabIndex = 1
        '
        'cboProduct
        '
        Me.cboProduct.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboProduct.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboProduct.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.cboProduct.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboProduct.FormattingEnabled = True
        Me.cboProduct.Location = New System.Drawing.Point(80, 108)
        Me.cboProduct.Name = "cboProduct"
        Me.cboProduct.Size = New System.Drawing.Size(385, 32)
        Me.cboProduct.TabIndex = 11
        '
        'cboField
        '
        Me.cboField.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboField.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboField.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.cboField.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboField.FormattingEnabled = True
        Me.cboField.Location = New System.Drawing.Point(80, 70)
        Me.cboField.Name = "cboField"
        Me.cboField.Size = New System.Drawing.Size(385, 32)
        Me.cboField.TabIndex = 11
        '
        'lblVariety
        '
        Me.lblVariety.AutoSize = True
        Me.lblVariety.Location = New System.Drawing.Point(77, 151)
        Me.lblVariety.Name = "lblVariety"
        Me.lblVariety.Size = New System.Drawing.Size(47, 13)
        Me.lblVariety.TabIndex = 10
        Me.lblVariety.Text = "{Variety}"
        '
        'lblVariety_Label
        '
        Me.lblVariety_Label.AutoSize = True
        Me.lblVariety_Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVariety_Label.Location = New System.Drawing.Point(4, 151)
        Me.lblVariety_Label.Name = "lblVariety_Label"
        Me.lblVariety_Label.Size = New System.Drawing.Size(50, 13)
        Me.lblVariety_Label.TabIndex = 9
        Me.lblVariety_Label.Text = "Variety:"
        '
        'lblScanDetails_Title
        '
        Me.lblScanDetails_Title.AutoSize = True
        Me.lblScanDetails_Title.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblScanDetails_Title.Location = New System.Drawing.Point(3, 9)
        Me.lblScanDetails_Title.Name = "lblScanDetails_Title"
        Me.lblScanDetails_Title.Size = New System.Drawing.Size(99, 20)
        Me.lblScanDetails_Title.TabIndex = 8
        Me.lblScanDetails_Title.Text = "Scan Details"
        '
        'lblTrayDate
        '
        Me.lblTrayDate.AutoSize = True
        Me.lblTrayDate.Location = New System.Drawing.Point(77, 179)
        Me.lblTrayDate.Name = "lblTrayDate"
        Me.lblTrayDate.Size = New System.Drawing.Size(62, 13)
        Me.lblTrayDate.TabIndex = 7
        Me.lblTrayDate.Text = "{Tray Date}"
        '
        'lblTrayDate_Label
        '
        Me.lblTrayDate_Label.AutoSize = True
        Me.lblTrayDate_Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTrayDate_Label.Location = New System.Drawing.Point(4, 179)
        Me.lblTrayDate_Label.Name = "lblTrayDate_Label"
        Me.lblTrayDate_Label.Size = New System.Drawing.Size(67, 13)
        Me.lblTrayDate_Label.TabIndex = 6
        Me.lblTrayDate_Label.Text = "Tray Date:"
        '
        'lblProduct_Label
        '
        Me.lblProduct_Label.AutoSize = True
        Me.lblProduct_Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProduct_Label.Location = New System.Drawing.Point(4, 119)
        Me.lblProduct_Label.Name = "lblProduct_Label"
        Me.lblProduct_Label.Size = New System.Drawing.Size(55, 13)
        Me.lblProduct_Label.TabIndex = 4
        Me.lblProduct_Label.Text = "Product:"
        '
        'lblField_Label
        '
        Me.lblField_Label.AutoSize = True
        Me.lblField_Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblField_Label.Location = New System.Drawing.Point(4, 81)
        Me.lblField_Label.Name = "lblField_Label"
        Me.lblField_Label.Size = New System.Drawing.Size(38, 13)
        Me.lblField_Label.TabIndex = 2
        Me.lblField_Label.Text = "Field:"
        '
        'lblBarcode
        '
        Me.lblBarcode.AutoSize = True
        Me.lblBarcode.Location = New System.Drawing.Point(77, 45)
        Me.lblBarcode.Name = "lblBarcode"
        Me.lblBarcode.Size = New System.Drawing.Size(55, 13)
        Me.lblBarcode.TabIndex = 1
        Me.lblBarcode.Text = "{Barcode}"
        '
        'lblBarcode_Label
        '
        Me.lblBarcode_Label.AutoSize = True
        Me.lblBarcode_Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBarcode_Label.Location = New System.Drawing.Point(4, 45)
        Me.lblBarcode_Label.Name = "lblBarcode_Label"
        Me.lblBarcode_Label.Size = New System.Drawing.Size(58, 13)
        Me.lblBarcode_Label.TabIndex = 0
        Me.lblBarcode_Label.Text = "Barcode:"
        '
        'pnlPalletCreationDetails
        '
        Me.pnlPalletCreationDetails.Controls.Add(Me.FlowLayoutPanel1)
        Me.pnlPalletCreationDetails.Controls.Add(Me.lblPalletCreation_Title)
        Me.pnlPalletCreationDetails.Location = New System.Drawing.Point(486, 196)
        Me.pnlPalletCreationDetails.Name = "pnlPalletCreationDetails"
        Me.pnlPalletCreationDetails.Size = New System.Drawing.Size(215, 205)
        Me.pnlPalletCreationDetails.TabIndex = 2
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Controls.Add(Me.pnlTrayCount)
        Me.FlowLayoutPanel1.Controls.Add(Me.Panel4)
        Me.FlowLayoutPanel1.Controls.Add(Me.Panel3)
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(3, 32)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(204, 170)
        Me.FlowLayoutPanel1.TabIndex = 0
        '
        'pnlTrayCount
        '
        Me.pnlTrayCount.AutoSize = True
        Me.pnlTrayCount.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlTrayCount.Controls.Add(Me.lblNumberOfTrays_Label)
        Me.pnlTrayCount.Controls.Add(Me.numNumberOfTrays)
        Me.pnlTrayCount.Location = New System.Drawing.Point(3, 3)
        Me.pnlTrayCount.Name = "pnlTrayCount"
        Me.pnlTrayCount.Size = New System.Drawing.Size(191, 35)
        Me.pnlTrayCount.TabIndex = 0
        '
        'lblNumberOfTrays_Label
        '
        Me.lblNumberOfTrays_Label.AutoSize = True
        Me.lblNumberOfTrays_Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumberOfTrays_Label.Location = New System.Drawing.Point(3, 13)
        Me.lblNumberOfTrays_Label.Name = "lblNumberOfTrays_Label"
        Me.lblNumberOfTrays_Label.Size = New System.Drawing.Size(100, 13)
        Me.lblNumberOfTrays_Label.TabIndex = 1
        Me.lblNumberOfTrays_Label.Text = "Number of Trays"
        '
        'numNumberOfTrays
        '
        Me.numNumberOfTrays.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.numNumberOfTrays.Location = New System.Drawing.Point(119, 3)
        Me.numNumberOfTrays.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.numNumberOfTrays.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numNumberOfTrays.Name = "numNumberOfTrays"
        Me.numNumberOfTrays.Size = New System.Drawing.Size(69, 29)
        Me.numNumberOfTrays.TabIndex = 0
        Me.numNumberOfTrays.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numNumberOfTrays.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Panel4
        '
        Me.Panel4.AutoSize = True
        Me.Panel4.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel4.Controls.Add(Me.lblNumberOfPallets_Label)
        Me.Panel4.Controls.Add(Me.numNumberOfPallets)
        Me.Panel4.Location = New System.Drawing.Point(3, 41)
        Me.Panel4.Margin = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(191, 36)
        Me.Panel4.TabIndex = 2
        '
        'lblNumberOfPallets_Label
        '
        Me.lblNumberOfPallets_Label.AutoSize = True
        Me.lblNumberOfPallets_Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumberOfPallets_Label.Location = New System.Drawing.Point(3, 14)
        Me.lblNumberOfPallets_Label.Name = "lblNumberOfPallets_Label"
        Me.lblNumberOfPallets_Label.Size = New System.Drawing.Size(107, 13)
        Me.lblNumberOfPallets_Label.TabIndex = 2
        Me.lblNumberOfPallets_Label.Text = "Number of Pallets"
        '
        'numNumberOfPallets
        '
        Me.numNumberOfPallets.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.numNumberOfPallets.Location = New System.Drawing.Point(119, 4)
        Me.numNumberOfPallets.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.numNumberOfPallets.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numNumberOfPallets.Name = "numNumberOfPallets"
        Me.numNumberOfPallets.Size = New System.Drawing.Size(69, 29)
        Me.numNumberOfPallets.TabIndex = 0
        Me.numNumberOfPallets.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numNumberOfPallets.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.btnCreatePallets)
        Me.Panel3.Location = New System.Drawing.Point(3, 83)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(191, 52)
        Me.Panel3.TabIndex = 2
        '
        'btnCreatePallets
        '
        Me.btnCreatePallets.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnCreatePallets.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCreatePallets.Image = My.Resources.Resources.Add
        Me.btnCreatePallets.Location = New System.Drawing.Point(102, 3)
        Me.btnCreatePallets.Name = "btnCreatePallets"
        Me.btnCreatePallets.Size = New System.Drawing.Size(86, 43)
        Me.btnCreatePallets.TabIndex = 1
        Me.btnCreatePallets.Text = "Create Pallet(s)"
        Me.btnCreatePallets.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnCreatePallets.UseVisualStyleBackColor = False
        '
        'lblPalletCreation_Title
        '
        Me.lblPalletCreation_Title.AutoSize = True
        Me.lblPalletCreation_Title.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPalletCreation_Title.Location = New System.Drawing.Point(5, 9)
        Me.lblPalletCreation_Title.Name = "lblPalletCreation_Title"
        Me.lblPalletCreation_Title.Size = New System.Drawing.Size(112, 20)
        Me.lblPalletCreation_Title.TabIndex = 0
        Me.lblPalletCreation_Title.Text = "Pallet Creation"
        '
        'frmConsignment_TrayScan
        '
        Me.AcceptButton = Me.btnTrayBarcode
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(706, 412)
        Me.Controls.Add(Me.pnlPalletCreationDetails)
        Me.Controls.Add(Me.pnlTrayDetails)
        Me.Controls.Add(Me.pnlTrayBarcode)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmConsignment_TrayScan"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Tray Barcode Scan | Stock | Consignments | Consignment Tray Scon"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.pnlTrayBarcode.ResumeLayout(False)
        Me.pnlTrayBarcode.PerformLayout()
        Me.pnlTrayDetails.ResumeLayout(False)
        Me.pnlTrayDetails.PerformLayout()
        Me.pnlPalletCreationDetails.ResumeLayout(False)
        Me.pnlPalletCreationDetails.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.pnlTrayCount.ResumeLayout(False)
        Me.pnlTrayCount.PerformLayout()
        CType(Me.numNumberOfTrays, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        CType(Me.numNumberOfPallets, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Panel2 As Panel
    Friend WithEvents lblConsignment As Label
    Friend WithEvents btnClose As Button
    Friend WithEvents txtTrayBarcode As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents pnlTrayBarcode As Panel
    Friend WithEvents btnTrayBarcode As Button
    Friend WithEvents pnlTrayDetails As Panel
    Friend WithEvents lblScanDetails_Title As Label
    Friend WithEvents lblTrayDate As Label
    Friend WithEvents lblTrayDate_Label As Label
    Friend WithEvents lblProduct_Label As Label
    Friend WithEvents lblField_Label As Label
    Friend WithEvents lblBarcode As Label
    Friend WithEvents lblBarcode_Label As Label
    Friend WithEvents pnlPalletCreationDetails As Panel
    Friend WithEvents numNumberOfPallets As NumericUpDown
    Friend WithEvents numNumberOfTrays As NumericUpDown
    Friend WithEvents lblNumberOfPallets_Label As Label
    Friend WithEvents lblNumberOfTrays_Label As Label
    Friend WithEvents lblPalletCreation_Title As Label
    Friend WithEvents btnCreatePallets As Button
    Friend WithEvents lblVariety As Label
    Friend WithEvents lblVariety_Label As Label
    Friend WithEvents pnlTrayCount As Panel
    Friend WithEvents Panel4 As Panel
    Friend WithEvents FlowLayoutPanel1 As FlowLayoutPanel
    Friend WithEvents Panel3 As Panel
    Friend WithEvents cboProduct As ComboBox
    Friend WithEvents cboField As ComboBox
End Class
