<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDetails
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDetails))
        Me.RectangleShape1 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.RectangleShape2 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.lblApplicationHeader = New System.Windows.Forms.Label()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cboCustomer = New EvtaVio.WELTERACombo()
        Me.cboSalesOrder = New EvtaVio.WELTERACombo()
        Me.cboProduct = New EvtaVio.WELTERACombo()
        Me.numRequiredQty = New System.Windows.Forms.NumericUpDown()
        Me.dtpRequiredDate = New System.Windows.Forms.DateTimePicker()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cboStatus = New EvtaVio.WELTERACombo()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.lblStartedDate = New System.Windows.Forms.Label()
        Me.lblFinishedDate = New System.Windows.Forms.Label()
        Me.picRequiredQty_Left = New System.Windows.Forms.PictureBox()
        Me.picRequiredQty_Right = New System.Windows.Forms.PictureBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cboProductionLine = New EvtaVio.WELTERACombo()
        Me.imgCustomer_Left = New System.Windows.Forms.PictureBox()
        Me.imgCustomer_Right = New System.Windows.Forms.PictureBox()
        Me.imgSalesOrder_Right = New System.Windows.Forms.PictureBox()
        Me.imgSalesOrder_Left = New System.Windows.Forms.PictureBox()
        Me.imgProduct_Right = New System.Windows.Forms.PictureBox()
        Me.imgProduct_Left = New System.Windows.Forms.PictureBox()
        Me.imgProductionLine_Right = New System.Windows.Forms.PictureBox()
        Me.imgProductionLine_Left = New System.Windows.Forms.PictureBox()
        Me.imgStatus_Right = New System.Windows.Forms.PictureBox()
        Me.imgStatus_Left = New System.Windows.Forms.PictureBox()
        Me.imgProductGroup_Right = New System.Windows.Forms.PictureBox()
        Me.imgProductGroup_Left = New System.Windows.Forms.PictureBox()
        Me.cboProductGroup = New EvtaVio.WELTERACombo()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblVariety = New System.Windows.Forms.Label()
        Me.cboVariety = New System.Windows.Forms.ComboBox()
        Me.lblTrayType = New System.Windows.Forms.Label()
        Me.cboTrayType = New System.Windows.Forms.ComboBox()
        Me.lblPalletType = New System.Windows.Forms.Label()
        Me.cboPalletType = New System.Windows.Forms.ComboBox()
        Me.dtpDepotDate = New System.Windows.Forms.DateTimePicker()
        Me.chkDepotDate = New System.Windows.Forms.CheckBox()
        Me.pnlDepotDates = New System.Windows.Forms.Panel()
        Me.lblPalletMaximumDate = New System.Windows.Forms.Label()
        Me.lblMaxDepotDateLabel = New System.Windows.Forms.Label()
        Me.lblDisplayType = New System.Windows.Forms.Label()
        Me.lblPalletMinimumDate = New System.Windows.Forms.Label()
        Me.lblMinDepotDateLabel = New System.Windows.Forms.Label()
        CType(Me.numRequiredQty, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picRequiredQty_Left, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picRequiredQty_Right, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgCustomer_Left, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgCustomer_Right, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgSalesOrder_Right, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgSalesOrder_Left, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgProduct_Right, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgProduct_Left, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgProductionLine_Right, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgProductionLine_Left, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgStatus_Right, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgStatus_Left, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgProductGroup_Right, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgProductGroup_Left, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlDepotDates.SuspendLayout()
        Me.SuspendLayout()
        '
        'RectangleShape1
        '
        Me.RectangleShape1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RectangleShape1.BackColor = System.Drawing.Color.DimGray
        Me.RectangleShape1.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape1.Location = New System.Drawing.Point(0, 0)
        Me.RectangleShape1.Name = "RectangleShape1"
        Me.RectangleShape1.Size = New System.Drawing.Size(544, 126)
        '
        'RectangleShape2
        '
        Me.RectangleShape2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RectangleShape2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.RectangleShape2.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape2.Location = New System.Drawing.Point(0, 0)
        Me.RectangleShape2.Name = "RectangleShape2"
        Me.RectangleShape2.Size = New System.Drawing.Size(543, 38)
        '
        'ShapeContainer1
        '
        Me.ShapeContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.RectangleShape2, Me.RectangleShape1})
        Me.ShapeContainer1.Size = New System.Drawing.Size(503, 585)
        Me.ShapeContainer1.TabIndex = 0
        Me.ShapeContainer1.TabStop = False
        '
        'lblApplicationHeader
        '
        Me.lblApplicationHeader.AutoSize = True
        Me.lblApplicationHeader.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblApplicationHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblApplicationHeader.ForeColor = System.Drawing.Color.White
        Me.lblApplicationHeader.Location = New System.Drawing.Point(12, 9)
        Me.lblApplicationHeader.Name = "lblApplicationHeader"
        Me.lblApplicationHeader.Size = New System.Drawing.Size(300, 25)
        Me.lblApplicationHeader.TabIndex = 3
        Me.lblApplicationHeader.Text = "PRODUCTION ORDER ({0})"
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.Color.LightSalmon
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.Image = My.Resources.Resources.delete_cross
        Me.cmdCancel.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdCancel.Location = New System.Drawing.Point(113, 56)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(90, 50)
        Me.cmdCancel.TabIndex = 8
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
        Me.cmdSave.Location = New System.Drawing.Point(17, 56)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(90, 50)
        Me.cmdSave.TabIndex = 7
        Me.cmdSave.Text = "SAVE"
        Me.cmdSave.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdSave.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(14, 178)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(54, 13)
        Me.Label1.TabIndex = 21
        Me.Label1.Text = "Customer:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(14, 205)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(65, 13)
        Me.Label2.TabIndex = 22
        Me.Label2.Text = "Sales Order:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(14, 256)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(47, 13)
        Me.Label3.TabIndex = 23
        Me.Label3.Text = "Product:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(14, 282)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(69, 13)
        Me.Label4.TabIndex = 24
        Me.Label4.Text = "Required Qty"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(14, 437)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(41, 13)
        Me.Label7.TabIndex = 27
        Me.Label7.Text = "Started"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(14, 463)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(46, 13)
        Me.Label8.TabIndex = 28
        Me.Label8.Text = "Finished"
        '
        'cboCustomer
        '
        Me.cboCustomer.DisplayColumns = Nothing
        Me.cboCustomer.DisplaySeperator = ""
        Me.cboCustomer.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCustomer.ExactMatch = True
        Me.cboCustomer.FormattingEnabled = True
        Me.cboCustomer.Location = New System.Drawing.Point(128, 175)
        Me.cboCustomer.Name = "cboCustomer"
        Me.cboCustomer.Size = New System.Drawing.Size(353, 21)
        Me.cboCustomer.SupressKeys = False
        Me.cboCustomer.TabIndex = 0
        '
        'cboSalesOrder
        '
        Me.cboSalesOrder.DisplayColumns = Nothing
        Me.cboSalesOrder.DisplaySeperator = ""
        Me.cboSalesOrder.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSalesOrder.ExactMatch = True
        Me.cboSalesOrder.FormattingEnabled = True
        Me.cboSalesOrder.Location = New System.Drawing.Point(128, 202)
        Me.cboSalesOrder.Name = "cboSalesOrder"
        Me.cboSalesOrder.Size = New System.Drawing.Size(353, 21)
        Me.cboSalesOrder.SupressKeys = False
        Me.cboSalesOrder.TabIndex = 1
        '
        'cboProduct
        '
        Me.cboProduct.DisplayColumns = Nothing
        Me.cboProduct.DisplaySeperator = ""
        Me.cboProduct.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProduct.ExactMatch = True
        Me.cboProduct.FormattingEnabled = True
        Me.cboProduct.Location = New System.Drawing.Point(128, 253)
        Me.cboProduct.Name = "cboProduct"
        Me.cboProduct.Size = New System.Drawing.Size(353, 21)
        Me.cboProduct.SupressKeys = False
        Me.cboProduct.TabIndex = 2
        '
        'numRequiredQty
        '
        Me.numRequiredQty.DecimalPlaces = 2
        Me.numRequiredQty.Location = New System.Drawing.Point(128, 280)
        Me.numRequiredQty.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.numRequiredQty.Name = "numRequiredQty"
        Me.numRequiredQty.Size = New System.Drawing.Size(102, 20)
        Me.numRequiredQty.TabIndex = 4
        Me.numRequiredQty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numRequiredQty.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'dtpRequiredDate
        '
        Me.dtpRequiredDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpRequiredDate.Location = New System.Drawing.Point(128, 306)
        Me.dtpRequiredDate.Name = "dtpRequiredDate"
        Me.dtpRequiredDate.Size = New System.Drawing.Size(102, 20)
        Me.dtpRequiredDate.TabIndex = 5
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(14, 411)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(37, 13)
        Me.Label9.TabIndex = 27
        Me.Label9.Text = "Status"
        '
        'cboStatus
        '
        Me.cboStatus.DisplayColumns = Nothing
        Me.cboStatus.DisplaySeperator = ""
        Me.cboStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStatus.ExactMatch = True
        Me.cboStatus.FormattingEnabled = True
        Me.cboStatus.Location = New System.Drawing.Point(128, 408)
        Me.cboStatus.Name = "cboStatus"
        Me.cboStatus.Size = New System.Drawing.Size(200, 21)
        Me.cboStatus.SupressKeys = False
        Me.cboStatus.TabIndex = 6
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(14, 310)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(79, 13)
        Me.Label10.TabIndex = 27
        Me.Label10.Text = "Required Date:"
        '
        'lblStartedDate
        '
        Me.lblStartedDate.AutoSize = True
        Me.lblStartedDate.Location = New System.Drawing.Point(125, 437)
        Me.lblStartedDate.Name = "lblStartedDate"
        Me.lblStartedDate.Size = New System.Drawing.Size(41, 13)
        Me.lblStartedDate.TabIndex = 27
        Me.lblStartedDate.Text = "Started"
        '
        'lblFinishedDate
        '
        Me.lblFinishedDate.AutoSize = True
        Me.lblFinishedDate.Location = New System.Drawing.Point(125, 463)
        Me.lblFinishedDate.Name = "lblFinishedDate"
        Me.lblFinishedDate.Size = New System.Drawing.Size(46, 13)
        Me.lblFinishedDate.TabIndex = 28
        Me.lblFinishedDate.Text = "Finished"
        '
        'picRequiredQty_Left
        '
        Me.picRequiredQty_Left.Image = My.Resources.Resources.RedLight_Left
        Me.picRequiredQty_Left.Location = New System.Drawing.Point(119, 280)
        Me.picRequiredQty_Left.Name = "picRequiredQty_Left"
        Me.picRequiredQty_Left.Size = New System.Drawing.Size(10, 20)
        Me.picRequiredQty_Left.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picRequiredQty_Left.TabIndex = 34
        Me.picRequiredQty_Left.TabStop = False
        '
        'picRequiredQty_Right
        '
        Me.picRequiredQty_Right.Image = My.Resources.Resources.RedLight_Right
        Me.picRequiredQty_Right.Location = New System.Drawing.Point(230, 280)
        Me.picRequiredQty_Right.Name = "picRequiredQty_Right"
        Me.picRequiredQty_Right.Size = New System.Drawing.Size(10, 20)
        Me.picRequiredQty_Right.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picRequiredQty_Right.TabIndex = 35
        Me.picRequiredQty_Right.TabStop = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(14, 152)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(81, 13)
        Me.Label5.TabIndex = 23
        Me.Label5.Text = "Production Line"
        '
        'cboProductionLine
        '
        Me.cboProductionLine.DisplayColumns = Nothing
        Me.cboProductionLine.DisplaySeperator = ""
        Me.cboProductionLine.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProductionLine.ExactMatch = True
        Me.cboProductionLine.FormattingEnabled = True
        Me.cboProductionLine.Location = New System.Drawing.Point(128, 149)
        Me.cboProductionLine.Name = "cboProductionLine"
        Me.cboProductionLine.Size = New System.Drawing.Size(353, 21)
        Me.cboProductionLine.SupressKeys = False
        Me.cboProductionLine.TabIndex = 3
        '
        'imgCustomer_Left
        '
        Me.imgCustomer_Left.Image = My.Resources.Resources.RedLight_Left
        Me.imgCustomer_Left.Location = New System.Drawing.Point(119, 175)
        Me.imgCustomer_Left.Name = "imgCustomer_Left"
        Me.imgCustomer_Left.Size = New System.Drawing.Size(10, 20)
        Me.imgCustomer_Left.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.imgCustomer_Left.TabIndex = 36
        Me.imgCustomer_Left.TabStop = False
        '
        'imgCustomer_Right
        '
        Me.imgCustomer_Right.Image = My.Resources.Resources.RedLight_Right
        Me.imgCustomer_Right.Location = New System.Drawing.Point(480, 176)
        Me.imgCustomer_Right.Name = "imgCustomer_Right"
        Me.imgCustomer_Right.Size = New System.Drawing.Size(10, 20)
        Me.imgCustomer_Right.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.imgCustomer_Right.TabIndex = 35
        Me.imgCustomer_Right.TabStop = False
        '
        'imgSalesOrder_Right
        '
        Me.imgSalesOrder_Right.Image = My.Resources.Resources.RedLight_Right
        Me.imgSalesOrder_Right.Location = New System.Drawing.Point(480, 202)
        Me.imgSalesOrder_Right.Name = "imgSalesOrder_Right"
        Me.imgSalesOrder_Right.Size = New System.Drawing.Size(10, 20)
        Me.imgSalesOrder_Right.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.imgSalesOrder_Right.TabIndex = 37
        Me.imgSalesOrder_Right.TabStop = False
        '
        'imgSalesOrder_Left
        '
        Me.imgSalesOrder_Left.Image = My.Resources.Resources.RedLight_Left
        Me.imgSalesOrder_Left.Location = New System.Drawing.Point(119, 202)
        Me.imgSalesOrder_Left.Name = "imgSalesOrder_Left"
        Me.imgSalesOrder_Left.Size = New System.Drawing.Size(10, 20)
        Me.imgSalesOrder_Left.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.imgSalesOrder_Left.TabIndex = 38
        Me.imgSalesOrder_Left.TabStop = False
        '
        'imgProduct_Right
        '
        Me.imgProduct_Right.Image = My.Resources.Resources.RedLight_Right
        Me.imgProduct_Right.Location = New System.Drawing.Point(480, 254)
        Me.imgProduct_Right.Name = "imgProduct_Right"
        Me.imgProduct_Right.Size = New System.Drawing.Size(10, 20)
        Me.imgProduct_Right.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.imgProduct_Right.TabIndex = 39
        Me.imgProduct_Right.TabStop = False
        '
        'imgProduct_Left
        '
        Me.imgProduct_Left.Image = My.Resources.Resources.RedLight_Left
        Me.imgProduct_Left.Location = New System.Drawing.Point(119, 254)
        Me.imgProduct_Left.Name = "imgProduct_Left"
        Me.imgProduct_Left.Size = New System.Drawing.Size(10, 20)
        Me.imgProduct_Left.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.imgProduct_Left.TabIndex = 40
        Me.imgProduct_Left.TabStop = False
        '
        'imgProductionLine_Right
        '
        Me.imgProductionLine_Right.Image = My.Resources.Resources.RedLight_Right
        Me.imgProductionLine_Right.Location = New System.Drawing.Point(480, 149)
        Me.imgProductionLine_Right.Name = "imgProductionLine_Right"
        Me.imgProductionLine_Right.Size = New System.Drawing.Size(10, 20)
        Me.imgProductionLine_Right.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.imgProductionLine_Right.TabIndex = 41
        Me.imgProductionLine_Right.TabStop = False
        '
        'imgProductionLine_Left
        '
        Me.imgProductionLine_Left.Image = My.Resources.Resources.RedLight_Left
        Me.imgProductionLine_Left.Location = New System.Drawing.Point(119, 149)
        Me.imgProductionLine_Left.Name = "imgProductionLine_Left"
        Me.imgProductionLine_Left.Size = New System.Drawing.Size(10, 20)
        Me.imgProductionLine_Left.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.imgProductionLine_Left.TabIndex = 42
        Me.imgProductionLine_Left.TabStop = False
        '
        'imgStatus_Right
        '
        Me.imgStatus_Right.Image = My.Resources.Resources.RedLight_Right
        Me.imgStatus_Right.Location = New System.Drawing.Point(327, 409)
        Me.imgStatus_Right.Name = "imgStatus_Right"
        Me.imgStatus_Right.Size = New System.Drawing.Size(10, 20)
        Me.imgStatus_Right.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.imgStatus_Right.TabIndex = 44
        Me.imgStatus_Right.TabStop = False
        '
        'imgStatus_Left
        '
        Me.imgStatus_Left.Image = My.Resources.Resources.RedLight_Left
        Me.imgStatus_Left.Location = New System.Drawing.Point(119, 409)
        Me.imgStatus_Left.Name = "imgStatus_Left"
        Me.imgStatus_Left.Size = New System.Drawing.Size(10, 20)
        Me.imgStatus_Left.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.imgStatus_Left.TabIndex = 43
        Me.imgStatus_Left.TabStop = False
        '
        'imgProductGroup_Right
        '
        Me.imgProductGroup_Right.Image = My.Resources.Resources.RedLight_Right
        Me.imgProductGroup_Right.Location = New System.Drawing.Point(480, 228)
        Me.imgProductGroup_Right.Name = "imgProductGroup_Right"
        Me.imgProductGroup_Right.Size = New System.Drawing.Size(10, 20)
        Me.imgProductGroup_Right.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.imgProductGroup_Right.TabIndex = 47
        Me.imgProductGroup_Right.TabStop = False
        '
        'imgProductGroup_Left
        '
        Me.imgProductGroup_Left.Image = My.Resources.Resources.RedLight_Left
        Me.imgProductGroup_Left.Location = New System.Drawing.Point(119, 228)
        Me.imgProductGroup_Left.Name = "imgProductGroup_Left"
        Me.imgProductGroup_Left.Size = New System.Drawing.Size(10, 20)
        Me.imgProductGroup_Left.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.imgProductGroup_Left.TabIndex = 48
        Me.imgProductGroup_Left.TabStop = False
        '
        'cboProductGroup
        '
        Me.cboProductGroup.DisplayColumns = Nothing
        Me.cboProductGroup.DisplaySeperator = ""
        Me.cboProductGroup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProductGroup.ExactMatch = True
        Me.cboProductGroup.FormattingEnabled = True
        Me.cboProductGroup.Location = New System.Drawing.Point(128, 227)
        Me.cboProductGroup.Name = "cboProductGroup"
        Me.cboProductGroup.Size = New System.Drawing.Size(353, 21)
        Me.cboProductGroup.SupressKeys = False
        Me.cboProductGroup.TabIndex = 45
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(14, 230)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(79, 13)
        Me.Label6.TabIndex = 46
        Me.Label6.Text = "Product Group:"
        '
        'lblVariety
        '
        Me.lblVariety.AutoSize = True
        Me.lblVariety.Location = New System.Drawing.Point(14, 489)
        Me.lblVariety.Name = "lblVariety"
        Me.lblVariety.Size = New System.Drawing.Size(39, 13)
        Me.lblVariety.TabIndex = 49
        Me.lblVariety.Text = "Variety"
        '
        'cboVariety
        '
        Me.cboVariety.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboVariety.FormattingEnabled = True
        Me.cboVariety.Location = New System.Drawing.Point(128, 486)
        Me.cboVariety.Name = "cboVariety"
        Me.cboVariety.Size = New System.Drawing.Size(353, 21)
        Me.cboVariety.TabIndex = 50
        '
        'lblTrayType
        '
        Me.lblTrayType.AutoSize = True
        Me.lblTrayType.Location = New System.Drawing.Point(14, 516)
        Me.lblTrayType.Name = "lblTrayType"
        Me.lblTrayType.Size = New System.Drawing.Size(55, 13)
        Me.lblTrayType.TabIndex = 51
        Me.lblTrayType.Text = "Tray Type"
        '
        'cboTrayType
        '
        Me.cboTrayType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTrayType.FormattingEnabled = True
        Me.cboTrayType.Location = New System.Drawing.Point(128, 513)
        Me.cboTrayType.Name = "cboTrayType"
        Me.cboTrayType.Size = New System.Drawing.Size(353, 21)
        Me.cboTrayType.TabIndex = 52
        '
        'lblPalletType
        '
        Me.lblPalletType.AutoSize = True
        Me.lblPalletType.Location = New System.Drawing.Point(14, 544)
        Me.lblPalletType.Name = "lblPalletType"
        Me.lblPalletType.Size = New System.Drawing.Size(60, 13)
        Me.lblPalletType.TabIndex = 53
        Me.lblPalletType.Text = "Pallet Type"
        '
        'cboPalletType
        '
        Me.cboPalletType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPalletType.FormattingEnabled = True
        Me.cboPalletType.Location = New System.Drawing.Point(128, 541)
        Me.cboPalletType.Name = "cboPalletType"
        Me.cboPalletType.Size = New System.Drawing.Size(353, 21)
        Me.cboPalletType.TabIndex = 54
        '
        'dtpDepotDate
        '
        Me.dtpDepotDate.Enabled = False
        Me.dtpDepotDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDepotDate.Location = New System.Drawing.Point(367, 304)
        Me.dtpDepotDate.Name = "dtpDepotDate"
        Me.dtpDepotDate.Size = New System.Drawing.Size(102, 20)
        Me.dtpDepotDate.TabIndex = 55
        '
        'chkDepotDate
        '
        Me.chkDepotDate.AutoSize = True
        Me.chkDepotDate.Location = New System.Drawing.Point(256, 307)
        Me.chkDepotDate.Name = "chkDepotDate"
        Me.chkDepotDate.Size = New System.Drawing.Size(103, 17)
        Me.chkDepotDate.TabIndex = 56
        Me.chkDepotDate.Text = "Use Depot Date"
        Me.chkDepotDate.UseVisualStyleBackColor = True
        '
        'pnlDepotDates
        '
        Me.pnlDepotDates.Controls.Add(Me.lblPalletMaximumDate)
        Me.pnlDepotDates.Controls.Add(Me.lblMaxDepotDateLabel)
        Me.pnlDepotDates.Controls.Add(Me.lblDisplayType)
        Me.pnlDepotDates.Controls.Add(Me.lblPalletMinimumDate)
        Me.pnlDepotDates.Controls.Add(Me.lblMinDepotDateLabel)
        Me.pnlDepotDates.Location = New System.Drawing.Point(246, 330)
        Me.pnlDepotDates.Name = "pnlDepotDates"
        Me.pnlDepotDates.Size = New System.Drawing.Size(235, 72)
        Me.pnlDepotDates.TabIndex = 57
        '
        'lblPalletMaximumDate
        '
        Me.lblPalletMaximumDate.AutoSize = True
        Me.lblPalletMaximumDate.Location = New System.Drawing.Point(118, 24)
        Me.lblPalletMaximumDate.Name = "lblPalletMaximumDate"
        Me.lblPalletMaximumDate.Size = New System.Drawing.Size(97, 13)
        Me.lblPalletMaximumDate.TabIndex = 60
        Me.lblPalletMaximumDate.Text = "<Max Depot Date>"
        '
        'lblMaxDepotDateLabel
        '
        Me.lblMaxDepotDateLabel.AutoSize = True
        Me.lblMaxDepotDateLabel.Location = New System.Drawing.Point(12, 24)
        Me.lblMaxDepotDateLabel.Name = "lblMaxDepotDateLabel"
        Me.lblMaxDepotDateLabel.Size = New System.Drawing.Size(85, 13)
        Me.lblMaxDepotDateLabel.TabIndex = 59
        Me.lblMaxDepotDateLabel.Text = "Max Depot Date"
        '
        'lblDisplayType
        '
        Me.lblDisplayType.AutoSize = True
        Me.lblDisplayType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDisplayType.Location = New System.Drawing.Point(12, 48)
        Me.lblDisplayType.Name = "lblDisplayType"
        Me.lblDisplayType.Size = New System.Drawing.Size(170, 13)
        Me.lblDisplayType.TabIndex = 58
        Me.lblDisplayType.Text = "<Disply Until or Best Before>"
        '
        'lblPalletMinimumDate
        '
        Me.lblPalletMinimumDate.AutoSize = True
        Me.lblPalletMinimumDate.Location = New System.Drawing.Point(118, 5)
        Me.lblPalletMinimumDate.Name = "lblPalletMinimumDate"
        Me.lblPalletMinimumDate.Size = New System.Drawing.Size(94, 13)
        Me.lblPalletMinimumDate.TabIndex = 58
        Me.lblPalletMinimumDate.Text = "<Min Depot Date>"
        '
        'lblMinDepotDateLabel
        '
        Me.lblMinDepotDateLabel.AutoSize = True
        Me.lblMinDepotDateLabel.Location = New System.Drawing.Point(12, 5)
        Me.lblMinDepotDateLabel.Name = "lblMinDepotDateLabel"
        Me.lblMinDepotDateLabel.Size = New System.Drawing.Size(82, 13)
        Me.lblMinDepotDateLabel.TabIndex = 57
        Me.lblMinDepotDateLabel.Text = "Min Depot Date"
        '
        'frmDetails
        '
        Me.AcceptButton = Me.cmdSave
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(503, 585)
        Me.Controls.Add(Me.dtpDepotDate)
        Me.Controls.Add(Me.chkDepotDate)
        Me.Controls.Add(Me.pnlDepotDates)
        Me.Controls.Add(Me.cboPalletType)
        Me.Controls.Add(Me.lblPalletType)
        Me.Controls.Add(Me.cboTrayType)
        Me.Controls.Add(Me.lblTrayType)
        Me.Controls.Add(Me.cboVariety)
        Me.Controls.Add(Me.lblVariety)
        Me.Controls.Add(Me.imgProductGroup_Right)
        Me.Controls.Add(Me.imgProductGroup_Left)
        Me.Controls.Add(Me.cboProductGroup)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.imgStatus_Right)
        Me.Controls.Add(Me.imgStatus_Left)
        Me.Controls.Add(Me.imgProductionLine_Right)
        Me.Controls.Add(Me.imgProductionLine_Left)
        Me.Controls.Add(Me.imgProduct_Right)
        Me.Controls.Add(Me.imgProduct_Left)
        Me.Controls.Add(Me.imgSalesOrder_Right)
        Me.Controls.Add(Me.imgSalesOrder_Left)
        Me.Controls.Add(Me.imgCustomer_Right)
        Me.Controls.Add(Me.imgCustomer_Left)
        Me.Controls.Add(Me.cboProductionLine)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.picRequiredQty_Right)
        Me.Controls.Add(Me.picRequiredQty_Left)
        Me.Controls.Add(Me.lblStartedDate)
        Me.Controls.Add(Me.lblFinishedDate)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.cboStatus)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.dtpRequiredDate)
        Me.Controls.Add(Me.numRequiredQty)
        Me.Controls.Add(Me.cboProduct)
        Me.Controls.Add(Me.cboSalesOrder)
        Me.Controls.Add(Me.cboCustomer)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.lblApplicationHeader)
        Me.Controls.Add(Me.ShapeContainer1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmDetails"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Purchase Order - Details || Production | Production Order | Forms | Details"
        CType(Me.numRequiredQty, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picRequiredQty_Left, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picRequiredQty_Right, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgCustomer_Left, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgCustomer_Right, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgSalesOrder_Right, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgSalesOrder_Left, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgProduct_Right, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgProduct_Left, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgProductionLine_Right, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgProductionLine_Left, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgStatus_Right, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgStatus_Left, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgProductGroup_Right, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgProductGroup_Left, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlDepotDates.ResumeLayout(False)
        Me.pnlDepotDates.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents RectangleShape1 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape2 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents ShapeContainer1 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents lblApplicationHeader As System.Windows.Forms.Label
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cboCustomer As EvtaVio.WELTERACombo
    Friend WithEvents cboSalesOrder As EvtaVio.WELTERACombo
    Friend WithEvents cboProduct As EvtaVio.WELTERACombo
    Friend WithEvents numRequiredQty As System.Windows.Forms.NumericUpDown
    Friend WithEvents dtpRequiredDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cboStatus As EvtaVio.WELTERACombo
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents lblStartedDate As System.Windows.Forms.Label
    Friend WithEvents lblFinishedDate As System.Windows.Forms.Label
    Friend WithEvents picRequiredQty_Left As System.Windows.Forms.PictureBox
    Friend WithEvents picRequiredQty_Right As System.Windows.Forms.PictureBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cboProductionLine As EvtaVio.WELTERACombo
    Friend WithEvents imgCustomer_Left As System.Windows.Forms.PictureBox
    Friend WithEvents imgCustomer_Right As System.Windows.Forms.PictureBox
    Friend WithEvents imgSalesOrder_Right As System.Windows.Forms.PictureBox
    Friend WithEvents imgSalesOrder_Left As System.Windows.Forms.PictureBox
    Friend WithEvents imgProduct_Right As System.Windows.Forms.PictureBox
    Friend WithEvents imgProduct_Left As System.Windows.Forms.PictureBox
    Friend WithEvents imgProductionLine_Right As System.Windows.Forms.PictureBox
    Friend WithEvents imgProductionLine_Left As System.Windows.Forms.PictureBox
    Friend WithEvents imgStatus_Right As System.Windows.Forms.PictureBox
    Friend WithEvents imgStatus_Left As System.Windows.Forms.PictureBox
    Friend WithEvents imgProductGroup_Right As System.Windows.Forms.PictureBox
    Friend WithEvents imgProductGroup_Left As System.Windows.Forms.PictureBox
    Friend WithEvents cboProductGroup As EvtaVio.WELTERACombo
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblVariety As System.Windows.Forms.Label
    Friend WithEvents cboVariety As System.Windows.Forms.ComboBox
    Friend WithEvents lblTrayType As System.Windows.Forms.Label
    Friend WithEvents cboTrayType As System.Windows.Forms.ComboBox
    Friend WithEvents lblPalletType As System.Windows.Forms.Label
    Friend WithEvents cboPalletType As System.Windows.Forms.ComboBox
    Friend WithEvents dtpDepotDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents chkDepotDate As System.Windows.Forms.CheckBox
    Friend WithEvents pnlDepotDates As System.Windows.Forms.Panel
    Friend WithEvents lblPalletMaximumDate As System.Windows.Forms.Label
    Friend WithEvents lblMaxDepotDateLabel As System.Windows.Forms.Label
    Friend WithEvents lblPalletMinimumDate As System.Windows.Forms.Label
    Friend WithEvents lblMinDepotDateLabel As System.Windows.Forms.Label
    Friend WithEvents lblDisplayType As System.Windows.Forms.Label
End Class
