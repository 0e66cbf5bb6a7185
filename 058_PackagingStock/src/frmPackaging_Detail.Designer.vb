<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPackaging_Detail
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPackaging_Detail))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnTransactions = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblLabel = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.numQuantity = New System.Windows.Forms.NumericUpDown()
        Me.lblNumber = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblValidFrom = New System.Windows.Forms.Label()
        Me.lblValidTo = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.lblCreated = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.dtpValidFrom = New System.Windows.Forms.DateTimePicker()
        Me.chkValid = New System.Windows.Forms.CheckBox()
        Me.ddlProduct = New EvtaVio.WELTERACombo()
        Me.dtpValidTo = New System.Windows.Forms.DateTimePicker()
        Me.txtManufacturerBatch = New System.Windows.Forms.TextBox()
        Me.imgValidFrom_Right = New System.Windows.Forms.PictureBox()
        Me.imgValidTo_Right = New System.Windows.Forms.PictureBox()
        Me.imgManufacturerBatch_Right = New System.Windows.Forms.PictureBox()
        Me.imgValidFrom_Left = New System.Windows.Forms.PictureBox()
        Me.imgValidTo_Left = New System.Windows.Forms.PictureBox()
        Me.imgManufacturerBatch_Left = New System.Windows.Forms.PictureBox()
        Me.cboSupplier = New EvtaVio.WELTERACombo()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblPrice = New System.Windows.Forms.Label()
        Me.numPrice = New System.Windows.Forms.NumericUpDown()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblUOM = New System.Windows.Forms.Label()
        Me.txtReason = New System.Windows.Forms.TextBox()
        Me.lblReason = New System.Windows.Forms.Label()
        Me.pnlReason = New System.Windows.Forms.Panel()
        Me.chkIncreaseQuantity = New System.Windows.Forms.CheckBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblStandardUnitPrice = New System.Windows.Forms.Label()
        Me.txtComments = New System.Windows.Forms.TextBox()
        Me.lblComments = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.numQuantity, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgValidFrom_Right, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgValidTo_Right, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgManufacturerBatch_Right, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgValidFrom_Left, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgValidTo_Left, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgManufacturerBatch_Left, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numPrice, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlReason.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.Color.DimGray
        Me.Panel1.Controls.Add(Me.btnTransactions)
        Me.Panel1.Controls.Add(Me.cmdCancel)
        Me.Panel1.Controls.Add(Me.cmdSave)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(486, 103)
        Me.Panel1.TabIndex = 4
        '
        'btnTransactions
        '
        Me.btnTransactions.BackColor = System.Drawing.Color.PaleGreen
        Me.btnTransactions.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnTransactions.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTransactions.Image = My.Resources.Resources.Search
        Me.btnTransactions.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnTransactions.Location = New System.Drawing.Point(343, 44)
        Me.btnTransactions.Name = "btnTransactions"
        Me.btnTransactions.Size = New System.Drawing.Size(110, 50)
        Me.btnTransactions.TabIndex = 57
        Me.btnTransactions.Text = "VIEW LOG"
        Me.btnTransactions.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.btnTransactions.UseVisualStyleBackColor = False
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.Color.LightPink
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.Image = My.Resources.Resources.delete_cross
        Me.cmdCancel.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdCancel.Location = New System.Drawing.Point(128, 44)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(110, 50)
        Me.cmdCancel.TabIndex = 56
        Me.cmdCancel.Text = "CANCEL"
        Me.cmdCancel.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdSave
        '
        Me.cmdSave.BackColor = System.Drawing.Color.PaleGreen
        Me.cmdSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSave.Image = My.Resources.Resources.save_small
        Me.cmdSave.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdSave.Location = New System.Drawing.Point(12, 44)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(110, 50)
        Me.cmdSave.TabIndex = 55
        Me.cmdSave.Text = "SAVE"
        Me.cmdSave.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdSave.UseVisualStyleBackColor = False
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Panel2.Controls.Add(Me.lblLabel)
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(486, 38)
        Me.Panel2.TabIndex = 11
        '
        'lblLabel
        '
        Me.lblLabel.AutoSize = True
        Me.lblLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblLabel.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLabel.ForeColor = System.Drawing.Color.White
        Me.lblLabel.Location = New System.Drawing.Point(8, 9)
        Me.lblLabel.Name = "lblLabel"
        Me.lblLabel.Size = New System.Drawing.Size(205, 23)
        Me.lblLabel.TabIndex = 11
        Me.lblLabel.Text = "PACKAGING STOCK"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 129)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(50, 13)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Number"
        '
        'numQuantity
        '
        Me.numQuantity.DecimalPlaces = 2
        Me.numQuantity.Location = New System.Drawing.Point(113, 325)
        Me.numQuantity.Name = "numQuantity"
        Me.numQuantity.Size = New System.Drawing.Size(120, 20)
        Me.numQuantity.TabIndex = 6
        Me.numQuantity.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblNumber
        '
        Me.lblNumber.AutoSize = True
        Me.lblNumber.Location = New System.Drawing.Point(110, 129)
        Me.lblNumber.Name = "lblNumber"
        Me.lblNumber.Size = New System.Drawing.Size(52, 13)
        Me.lblNumber.TabIndex = 7
        Me.lblNumber.Text = "{Number}"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(12, 195)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(51, 13)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Product"
        '
        'lblValidFrom
        '
        Me.lblValidFrom.AutoSize = True
        Me.lblValidFrom.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblValidFrom.Location = New System.Drawing.Point(12, 228)
        Me.lblValidFrom.Name = "lblValidFrom"
        Me.lblValidFrom.Size = New System.Drawing.Size(66, 13)
        Me.lblValidFrom.TabIndex = 10
        Me.lblValidFrom.Text = "Valid From"
        '
        'lblValidTo
        '
        Me.lblValidTo.AutoSize = True
        Me.lblValidTo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblValidTo.Location = New System.Drawing.Point(12, 261)
        Me.lblValidTo.Name = "lblValidTo"
        Me.lblValidTo.Size = New System.Drawing.Size(54, 13)
        Me.lblValidTo.TabIndex = 12
        Me.lblValidTo.Text = "Valid To"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(12, 294)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(55, 13)
        Me.Label10.TabIndex = 14
        Me.Label10.Text = "In Stock"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(12, 327)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(54, 13)
        Me.Label12.TabIndex = 16
        Me.Label12.Text = "Quantity"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(12, 392)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(82, 26)
        Me.Label14.TabIndex = 18
        Me.Label14.Text = "Manufacturer" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Batch No"
        '
        'lblCreated
        '
        Me.lblCreated.AutoSize = True
        Me.lblCreated.Location = New System.Drawing.Point(109, 477)
        Me.lblCreated.Name = "lblCreated"
        Me.lblCreated.Size = New System.Drawing.Size(52, 13)
        Me.lblCreated.TabIndex = 21
        Me.lblCreated.Text = "{Created}"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(13, 477)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(51, 13)
        Me.Label16.TabIndex = 20
        Me.Label16.Text = "Created"
        '
        'dtpValidFrom
        '
        Me.dtpValidFrom.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpValidFrom.Location = New System.Drawing.Point(113, 222)
        Me.dtpValidFrom.Name = "dtpValidFrom"
        Me.dtpValidFrom.Size = New System.Drawing.Size(95, 20)
        Me.dtpValidFrom.TabIndex = 22
        '
        'chkValid
        '
        Me.chkValid.AutoSize = True
        Me.chkValid.Location = New System.Drawing.Point(113, 293)
        Me.chkValid.Name = "chkValid"
        Me.chkValid.Size = New System.Drawing.Size(49, 17)
        Me.chkValid.TabIndex = 23
        Me.chkValid.Text = "Valid"
        Me.chkValid.UseVisualStyleBackColor = True
        '
        'ddlProduct
        '
        Me.ddlProduct.DisplayColumns = Nothing
        Me.ddlProduct.DisplaySeperator = ""
        Me.ddlProduct.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ddlProduct.ExactMatch = True
        Me.ddlProduct.FormattingEnabled = True
        Me.ddlProduct.Location = New System.Drawing.Point(113, 190)
        Me.ddlProduct.Name = "ddlProduct"
        Me.ddlProduct.Size = New System.Drawing.Size(330, 21)
        Me.ddlProduct.SupressKeys = False
        Me.ddlProduct.TabIndex = 24
        '
        'dtpValidTo
        '
        Me.dtpValidTo.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpValidTo.Location = New System.Drawing.Point(113, 255)
        Me.dtpValidTo.Name = "dtpValidTo"
        Me.dtpValidTo.Size = New System.Drawing.Size(95, 20)
        Me.dtpValidTo.TabIndex = 25
        '
        'txtManufacturerBatch
        '
        Me.txtManufacturerBatch.Location = New System.Drawing.Point(113, 395)
        Me.txtManufacturerBatch.Name = "txtManufacturerBatch"
        Me.txtManufacturerBatch.Size = New System.Drawing.Size(330, 20)
        Me.txtManufacturerBatch.TabIndex = 26
        '
        'imgValidFrom_Right
        '
        Me.imgValidFrom_Right.Image = My.Resources.Resources.GreenLight_Right
        Me.imgValidFrom_Right.Location = New System.Drawing.Point(207, 222)
        Me.imgValidFrom_Right.Name = "imgValidFrom_Right"
        Me.imgValidFrom_Right.Size = New System.Drawing.Size(10, 20)
        Me.imgValidFrom_Right.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.imgValidFrom_Right.TabIndex = 12
        Me.imgValidFrom_Right.TabStop = False
        '
        'imgValidTo_Right
        '
        Me.imgValidTo_Right.Image = My.Resources.Resources.GreenLight_Right
        Me.imgValidTo_Right.Location = New System.Drawing.Point(207, 255)
        Me.imgValidTo_Right.Name = "imgValidTo_Right"
        Me.imgValidTo_Right.Size = New System.Drawing.Size(10, 20)
        Me.imgValidTo_Right.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.imgValidTo_Right.TabIndex = 27
        Me.imgValidTo_Right.TabStop = False
        '
        'imgManufacturerBatch_Right
        '
        Me.imgManufacturerBatch_Right.Image = My.Resources.Resources.OrangeLight_Right
        Me.imgManufacturerBatch_Right.Location = New System.Drawing.Point(442, 395)
        Me.imgManufacturerBatch_Right.Name = "imgManufacturerBatch_Right"
        Me.imgManufacturerBatch_Right.Size = New System.Drawing.Size(10, 20)
        Me.imgManufacturerBatch_Right.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.imgManufacturerBatch_Right.TabIndex = 28
        Me.imgManufacturerBatch_Right.TabStop = False
        '
        'imgValidFrom_Left
        '
        Me.imgValidFrom_Left.Image = My.Resources.Resources.GreenLight_Left
        Me.imgValidFrom_Left.Location = New System.Drawing.Point(104, 222)
        Me.imgValidFrom_Left.Name = "imgValidFrom_Left"
        Me.imgValidFrom_Left.Size = New System.Drawing.Size(10, 20)
        Me.imgValidFrom_Left.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.imgValidFrom_Left.TabIndex = 29
        Me.imgValidFrom_Left.TabStop = False
        '
        'imgValidTo_Left
        '
        Me.imgValidTo_Left.Image = My.Resources.Resources.GreenLight_Left
        Me.imgValidTo_Left.Location = New System.Drawing.Point(104, 255)
        Me.imgValidTo_Left.Name = "imgValidTo_Left"
        Me.imgValidTo_Left.Size = New System.Drawing.Size(10, 20)
        Me.imgValidTo_Left.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.imgValidTo_Left.TabIndex = 30
        Me.imgValidTo_Left.TabStop = False
        '
        'imgManufacturerBatch_Left
        '
        Me.imgManufacturerBatch_Left.Image = My.Resources.Resources.OrangeLight_Left
        Me.imgManufacturerBatch_Left.Location = New System.Drawing.Point(104, 395)
        Me.imgManufacturerBatch_Left.Name = "imgManufacturerBatch_Left"
        Me.imgManufacturerBatch_Left.Size = New System.Drawing.Size(10, 20)
        Me.imgManufacturerBatch_Left.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.imgManufacturerBatch_Left.TabIndex = 31
        Me.imgManufacturerBatch_Left.TabStop = False
        '
        'cboSupplier
        '
        Me.cboSupplier.DisplayColumns = Nothing
        Me.cboSupplier.DisplaySeperator = ""
        Me.cboSupplier.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSupplier.ExactMatch = True
        Me.cboSupplier.FormattingEnabled = True
        Me.cboSupplier.Location = New System.Drawing.Point(113, 157)
        Me.cboSupplier.Name = "cboSupplier"
        Me.cboSupplier.Size = New System.Drawing.Size(331, 21)
        Me.cboSupplier.SupressKeys = False
        Me.cboSupplier.TabIndex = 32
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(12, 162)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(53, 13)
        Me.Label2.TabIndex = 33
        Me.Label2.Text = "Supplier"
        '
        'lblPrice
        '
        Me.lblPrice.AutoSize = True
        Me.lblPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPrice.Location = New System.Drawing.Point(10, 362)
        Me.lblPrice.Name = "lblPrice"
        Me.lblPrice.Size = New System.Drawing.Size(106, 13)
        Me.lblPrice.TabIndex = 34
        Me.lblPrice.Text = "Total Batch Price"
        '
        'numPrice
        '
        Me.numPrice.DecimalPlaces = 2
        Me.numPrice.Location = New System.Drawing.Point(113, 359)
        Me.numPrice.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.numPrice.Name = "numPrice"
        Me.numPrice.Size = New System.Drawing.Size(120, 20)
        Me.numPrice.TabIndex = 35
        Me.numPrice.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(239, 362)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(49, 13)
        Me.Label3.TabIndex = 36
        Me.Label3.Text = "(Ex VAT)"
        '
        'lblUOM
        '
        Me.lblUOM.AutoSize = True
        Me.lblUOM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUOM.Location = New System.Drawing.Point(239, 327)
        Me.lblUOM.Name = "lblUOM"
        Me.lblUOM.Size = New System.Drawing.Size(92, 13)
        Me.lblUOM.TabIndex = 37
        Me.lblUOM.Text = "{Unit Of Measure}"
        '
        'txtReason
        '
        Me.txtReason.BackColor = System.Drawing.Color.White
        Me.txtReason.Location = New System.Drawing.Point(97, 23)
        Me.txtReason.MaxLength = 500
        Me.txtReason.Multiline = True
        Me.txtReason.Name = "txtReason"
        Me.txtReason.Size = New System.Drawing.Size(330, 71)
        Me.txtReason.TabIndex = 39
        '
        'lblReason
        '
        Me.lblReason.AutoSize = True
        Me.lblReason.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReason.Location = New System.Drawing.Point(3, 23)
        Me.lblReason.Name = "lblReason"
        Me.lblReason.Size = New System.Drawing.Size(73, 26)
        Me.lblReason.TabIndex = 38
        Me.lblReason.Text = "Reason for " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Change"
        '
        'pnlReason
        '
        Me.pnlReason.Controls.Add(Me.lblReason)
        Me.pnlReason.Controls.Add(Me.txtReason)
        Me.pnlReason.Location = New System.Drawing.Point(15, 498)
        Me.pnlReason.Name = "pnlReason"
        Me.pnlReason.Size = New System.Drawing.Size(444, 100)
        Me.pnlReason.TabIndex = 40
        '
        'chkIncreaseQuantity
        '
        Me.chkIncreaseQuantity.AutoSize = True
        Me.chkIncreaseQuantity.Location = New System.Drawing.Point(337, 326)
        Me.chkIncreaseQuantity.Name = "chkIncreaseQuantity"
        Me.chkIncreaseQuantity.Size = New System.Drawing.Size(109, 17)
        Me.chkIncreaseQuantity.TabIndex = 41
        Me.chkIncreaseQuantity.Text = "Increase Quantity"
        Me.chkIncreaseQuantity.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(216, 294)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(86, 13)
        Me.Label5.TabIndex = 42
        Me.Label5.Text = "Std Unit Price"
        '
        'lblStandardUnitPrice
        '
        Me.lblStandardUnitPrice.AutoSize = True
        Me.lblStandardUnitPrice.Location = New System.Drawing.Point(313, 294)
        Me.lblStandardUnitPrice.Name = "lblStandardUnitPrice"
        Me.lblStandardUnitPrice.Size = New System.Drawing.Size(39, 13)
        Me.lblStandardUnitPrice.TabIndex = 43
        Me.lblStandardUnitPrice.Text = "Label7"
        '
        'txtComments
        '
        Me.txtComments.Location = New System.Drawing.Point(112, 431)
        Me.txtComments.MaxLength = 200
        Me.txtComments.Multiline = True
        Me.txtComments.Name = "txtComments"
        Me.txtComments.Size = New System.Drawing.Size(330, 43)
        Me.txtComments.TabIndex = 44
        '
        'lblComments
        '
        Me.lblComments.AutoSize = True
        Me.lblComments.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblComments.Location = New System.Drawing.Point(13, 434)
        Me.lblComments.Name = "lblComments"
        Me.lblComments.Size = New System.Drawing.Size(64, 13)
        Me.lblComments.TabIndex = 45
        Me.lblComments.Text = "Comments"
        '
        'frmPackaging_Detail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(465, 656)
        Me.Controls.Add(Me.lblComments)
        Me.Controls.Add(Me.txtComments)
        Me.Controls.Add(Me.lblStandardUnitPrice)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.chkIncreaseQuantity)
        Me.Controls.Add(Me.pnlReason)
        Me.Controls.Add(Me.lblUOM)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.numPrice)
        Me.Controls.Add(Me.lblPrice)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cboSupplier)
        Me.Controls.Add(Me.dtpValidFrom)
        Me.Controls.Add(Me.dtpValidTo)
        Me.Controls.Add(Me.txtManufacturerBatch)
        Me.Controls.Add(Me.imgManufacturerBatch_Left)
        Me.Controls.Add(Me.imgValidTo_Left)
        Me.Controls.Add(Me.imgValidFrom_Left)
        Me.Controls.Add(Me.imgManufacturerBatch_Right)
        Me.Controls.Add(Me.imgValidTo_Right)
        Me.Controls.Add(Me.imgValidFrom_Right)
        Me.Controls.Add(Me.ddlProduct)
        Me.Controls.Add(Me.chkValid)
        Me.Controls.Add(Me.lblCreated)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.lblValidTo)
        Me.Controls.Add(Me.lblValidFrom)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblNumber)
        Me.Controls.Add(Me.numQuantity)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPackaging_Detail"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Packaging/Label || Stock | Packaging Stock | Packaging Detail"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.numQuantity, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgValidFrom_Right, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgValidTo_Right, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgManufacturerBatch_Right, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgValidFrom_Left, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgValidTo_Left, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgManufacturerBatch_Left, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numPrice, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlReason.ResumeLayout(False)
        Me.pnlReason.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel1 As Panel
    Friend WithEvents cmdCancel As Button
    Friend WithEvents cmdSave As Button
    Friend WithEvents Panel2 As Panel
    Friend WithEvents lblLabel As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents numQuantity As NumericUpDown
    Friend WithEvents lblNumber As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents lblValidFrom As Label
    Friend WithEvents lblValidTo As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents lblCreated As Label
    Friend WithEvents Label16 As Label
    Friend WithEvents dtpValidFrom As DateTimePicker
    Friend WithEvents chkValid As CheckBox
    Friend WithEvents ddlProduct As EvtaVio.WELTERACombo
    Friend WithEvents dtpValidTo As DateTimePicker
    Friend WithEvents txtManufacturerBatch As TextBox
    Friend WithEvents imgValidFrom_Right As PictureBox
    Friend WithEvents imgValidTo_Right As PictureBox
    Friend WithEvents imgManufacturerBatch_Right As PictureBox
    Friend WithEvents imgValidFrom_Left As PictureBox
    Friend WithEvents imgValidTo_Left As PictureBox
    Friend WithEvents imgManufacturerBatch_Left As PictureBox
    Friend WithEvents cboSupplier As EvtaVio.WELTERACombo
    Friend WithEvents Label2 As Label
    Friend WithEvents lblPrice As Label
    Friend WithEvents numPrice As NumericUpDown
    Friend WithEvents Label3 As Label
    Friend WithEvents lblUOM As Label
    Friend WithEvents txtReason As TextBox
    Friend WithEvents lblReason As Label
    Friend WithEvents pnlReason As Panel
    Friend WithEvents btnTransactions As Button
    Friend WithEvents chkIncreaseQuantity As CheckBox
    Friend WithEvents Label5 As Label
    Friend WithEvents lblStandardUnitPrice As Label
    Friend WithEvents txtComments As TextBox
    Friend WithEvents lblComments As Label
End Class
