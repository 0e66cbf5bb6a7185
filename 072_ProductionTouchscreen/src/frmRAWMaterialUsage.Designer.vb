<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRAWMaterialUsage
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRAWMaterialUsage))
        Me.cmdConfirm = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblProduct = New System.Windows.Forms.Label()
        Me.lblQty = New System.Windows.Forms.Label()
        Me.lblProductionOrder = New System.Windows.Forms.Label()
        Me.lblSalesOrder = New System.Windows.Forms.Label()
        Me.lblCustomer = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.cmdExtendExistingPallet = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.imgProductSpec_Image = New System.Windows.Forms.PictureBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblProductSpec_Number = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.lblProductSpec_Reference = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.lblProductSpec_ValidTo = New System.Windows.Forms.Label()
        Me.drLabelSpecs = New Microsoft.VisualBasic.PowerPacks.DataRepeater()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.lblLabelSpec_Type = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.lblLabelSpec_TempPPlusTo = New System.Windows.Forms.Label()
        Me.lblLabelSpec_TempPPlusFrom = New System.Windows.Forms.Label()
        Me.lblLabelSpec_TempPPlus = New System.Windows.Forms.Label()
        Me.lblLabelSpec_Barcode = New System.Windows.Forms.Label()
        Me.lblLabelSpec_PPlusStandard = New System.Windows.Forms.Label()
        Me.lblLabelSpec_ValidTo = New System.Windows.Forms.Label()
        Me.lblLabelSpec_ValidFrom = New System.Windows.Forms.Label()
        Me.lblLabelSpec_Name = New System.Windows.Forms.Label()
        Me.imgLabelPic = New System.Windows.Forms.PictureBox()
        Me.drProductSpec_Detail = New Microsoft.VisualBasic.PowerPacks.DataRepeater()
        Me.lblSpecification_Detail_MaxValue = New System.Windows.Forms.Label()
        Me.lblSpecification_Detail_MinValue = New System.Windows.Forms.Label()
        Me.lblSpecification_Detail_Name = New System.Windows.Forms.Label()
        Me.cmdSpecificationFile = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.lblDepotDate = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.lblMin_Depot_Date = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.lblMax_Depot_Date = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.lblLabelType = New System.Windows.Forms.Label()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgProductSpec_Image, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.drLabelSpecs.ItemTemplate.SuspendLayout()
        Me.drLabelSpecs.SuspendLayout()
        CType(Me.imgLabelPic, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.drProductSpec_Detail.ItemTemplate.SuspendLayout()
        Me.drProductSpec_Detail.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdConfirm
        '
        Me.cmdConfirm.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdConfirm.BackColor = System.Drawing.Color.Aquamarine
        Me.cmdConfirm.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdConfirm.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdConfirm.ForeColor = System.Drawing.Color.DimGray
        Me.cmdConfirm.Image = My.Resources.Resources.notification_done
        Me.cmdConfirm.Location = New System.Drawing.Point(842, 681)
        Me.cmdConfirm.Name = "cmdConfirm"
        Me.cmdConfirm.Size = New System.Drawing.Size(170, 75)
        Me.cmdConfirm.TabIndex = 6
        Me.cmdConfirm.Text = "Confirm"
        Me.cmdConfirm.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdConfirm.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdConfirm.UseVisualStyleBackColor = False
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdCancel.BackColor = System.Drawing.Color.Aquamarine
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.Color.DimGray
        Me.cmdCancel.Image = My.Resources.Resources.notification_error
        Me.cmdCancel.Location = New System.Drawing.Point(274, 681)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(170, 75)
        Me.cmdCancel.TabIndex = 5
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.DimGray
        Me.Label2.Location = New System.Drawing.Point(575, 14)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(177, 29)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Specifications"
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.DimGray
        Me.Label3.Location = New System.Drawing.Point(12, 192)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(88, 24)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "Product:"
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.DimGray
        Me.Label4.Location = New System.Drawing.Point(12, 380)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(47, 24)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "Qty:"
        '
        'Label5
        '
        Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.DimGray
        Me.Label5.Location = New System.Drawing.Point(12, 128)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(177, 24)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "Production Order:"
        '
        'Label6
        '
        Me.Label6.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.DimGray
        Me.Label6.Location = New System.Drawing.Point(12, 430)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(127, 24)
        Me.Label6.TabIndex = 9
        Me.Label6.Text = "Sales Order:"
        '
        'Label7
        '
        Me.Label7.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.DimGray
        Me.Label7.Location = New System.Drawing.Point(12, 321)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(105, 24)
        Me.Label7.TabIndex = 9
        Me.Label7.Text = "Customer:"
        '
        'lblProduct
        '
        Me.lblProduct.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblProduct.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProduct.ForeColor = System.Drawing.Color.DimGray
        Me.lblProduct.Location = New System.Drawing.Point(43, 216)
        Me.lblProduct.Name = "lblProduct"
        Me.lblProduct.Size = New System.Drawing.Size(264, 96)
        Me.lblProduct.TabIndex = 9
        Me.lblProduct.Text = "{Product}"
        '
        'lblQty
        '
        Me.lblQty.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblQty.AutoSize = True
        Me.lblQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQty.ForeColor = System.Drawing.Color.DimGray
        Me.lblQty.Location = New System.Drawing.Point(43, 404)
        Me.lblQty.Name = "lblQty"
        Me.lblQty.Size = New System.Drawing.Size(55, 24)
        Me.lblQty.TabIndex = 9
        Me.lblQty.Text = "{Qty}"
        '
        'lblProductionOrder
        '
        Me.lblProductionOrder.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblProductionOrder.AutoSize = True
        Me.lblProductionOrder.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProductionOrder.ForeColor = System.Drawing.Color.DimGray
        Me.lblProductionOrder.Location = New System.Drawing.Point(43, 152)
        Me.lblProductionOrder.Name = "lblProductionOrder"
        Me.lblProductionOrder.Size = New System.Drawing.Size(128, 24)
        Me.lblProductionOrder.TabIndex = 9
        Me.lblProductionOrder.Text = "{Prod Order}"
        '
        'lblSalesOrder
        '
        Me.lblSalesOrder.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblSalesOrder.AutoSize = True
        Me.lblSalesOrder.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSalesOrder.ForeColor = System.Drawing.Color.DimGray
        Me.lblSalesOrder.Location = New System.Drawing.Point(43, 454)
        Me.lblSalesOrder.Name = "lblSalesOrder"
        Me.lblSalesOrder.Size = New System.Drawing.Size(135, 24)
        Me.lblSalesOrder.TabIndex = 9
        Me.lblSalesOrder.Text = "{Sales Order}"
        '
        'lblCustomer
        '
        Me.lblCustomer.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblCustomer.AutoSize = True
        Me.lblCustomer.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCustomer.ForeColor = System.Drawing.Color.DimGray
        Me.lblCustomer.Location = New System.Drawing.Point(43, 345)
        Me.lblCustomer.Name = "lblCustomer"
        Me.lblCustomer.Size = New System.Drawing.Size(113, 24)
        Me.lblCustomer.TabIndex = 9
        Me.lblCustomer.Text = "{Customer}"
        '
        'Label9
        '
        Me.Label9.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label9.BackColor = System.Drawing.Color.LightGray
        Me.Label9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.DimGray
        Me.Label9.Location = New System.Drawing.Point(327, 55)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(326, 38)
        Me.Label9.TabIndex = 14
        Me.Label9.Text = "Product"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBox2
        '
        Me.PictureBox2.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.PictureBox2.Image = My.Resources.Resources.Consus100x100IconShadow
        Me.PictureBox2.Location = New System.Drawing.Point(16, 12)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(112, 112)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox2.TabIndex = 17
        Me.PictureBox2.TabStop = False
        '
        'cmdExtendExistingPallet
        '
        Me.cmdExtendExistingPallet.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdExtendExistingPallet.BackColor = System.Drawing.Color.Aquamarine
        Me.cmdExtendExistingPallet.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdExtendExistingPallet.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdExtendExistingPallet.ForeColor = System.Drawing.Color.DimGray
        Me.cmdExtendExistingPallet.Image = My.Resources.Resources.AddTable
        Me.cmdExtendExistingPallet.Location = New System.Drawing.Point(666, 681)
        Me.cmdExtendExistingPallet.Name = "cmdExtendExistingPallet"
        Me.cmdExtendExistingPallet.Size = New System.Drawing.Size(170, 75)
        Me.cmdExtendExistingPallet.TabIndex = 18
        Me.cmdExtendExistingPallet.Text = "Extend Existing"
        Me.cmdExtendExistingPallet.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdExtendExistingPallet.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdExtendExistingPallet.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label1.BackColor = System.Drawing.Color.LightGray
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.DimGray
        Me.Label1.Location = New System.Drawing.Point(677, 55)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(326, 38)
        Me.Label1.TabIndex = 19
        Me.Label1.Text = "Label"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'imgProductSpec_Image
        '
        Me.imgProductSpec_Image.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.imgProductSpec_Image.Image = My.Resources.Resources._500x125FullPNG
        Me.imgProductSpec_Image.Location = New System.Drawing.Point(327, 97)
        Me.imgProductSpec_Image.Name = "imgProductSpec_Image"
        Me.imgProductSpec_Image.Size = New System.Drawing.Size(326, 140)
        Me.imgProductSpec_Image.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.imgProductSpec_Image.TabIndex = 20
        Me.imgProductSpec_Image.TabStop = False
        '
        'Label8
        '
        Me.Label8.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.DimGray
        Me.Label8.Location = New System.Drawing.Point(323, 240)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(91, 24)
        Me.Label8.TabIndex = 22
        Me.Label8.Text = "Number:"
        '
        'lblProductSpec_Number
        '
        Me.lblProductSpec_Number.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblProductSpec_Number.AutoSize = True
        Me.lblProductSpec_Number.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProductSpec_Number.ForeColor = System.Drawing.Color.DimGray
        Me.lblProductSpec_Number.Location = New System.Drawing.Point(442, 240)
        Me.lblProductSpec_Number.Name = "lblProductSpec_Number"
        Me.lblProductSpec_Number.Size = New System.Drawing.Size(99, 24)
        Me.lblProductSpec_Number.TabIndex = 9
        Me.lblProductSpec_Number.Text = "{Number}"
        '
        'Label11
        '
        Me.Label11.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.DimGray
        Me.Label11.Location = New System.Drawing.Point(323, 288)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(113, 24)
        Me.Label11.TabIndex = 22
        Me.Label11.Text = "Reference:"
        '
        'lblProductSpec_Reference
        '
        Me.lblProductSpec_Reference.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblProductSpec_Reference.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProductSpec_Reference.ForeColor = System.Drawing.Color.DimGray
        Me.lblProductSpec_Reference.Location = New System.Drawing.Point(442, 288)
        Me.lblProductSpec_Reference.Name = "lblProductSpec_Reference"
        Me.lblProductSpec_Reference.Size = New System.Drawing.Size(211, 57)
        Me.lblProductSpec_Reference.TabIndex = 9
        Me.lblProductSpec_Reference.Text = "{Reference}"
        '
        'Label13
        '
        Me.Label13.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.DimGray
        Me.Label13.Location = New System.Drawing.Point(323, 264)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(94, 24)
        Me.Label13.TabIndex = 22
        Me.Label13.Text = "Valid To:"
        '
        'lblProductSpec_ValidTo
        '
        Me.lblProductSpec_ValidTo.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblProductSpec_ValidTo.AutoSize = True
        Me.lblProductSpec_ValidTo.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProductSpec_ValidTo.ForeColor = System.Drawing.Color.DimGray
        Me.lblProductSpec_ValidTo.Location = New System.Drawing.Point(442, 264)
        Me.lblProductSpec_ValidTo.Name = "lblProductSpec_ValidTo"
        Me.lblProductSpec_ValidTo.Size = New System.Drawing.Size(102, 24)
        Me.lblProductSpec_ValidTo.TabIndex = 9
        Me.lblProductSpec_ValidTo.Text = "{Valid To}"
        '
        'drLabelSpecs
        '
        Me.drLabelSpecs.AllowUserToAddItems = False
        Me.drLabelSpecs.AllowUserToDeleteItems = False
        Me.drLabelSpecs.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.drLabelSpecs.ItemHeaderVisible = False
        '
        'drLabelSpecs.ItemTemplate
        '
        Me.drLabelSpecs.ItemTemplate.Controls.Add(Me.Label14)
        Me.drLabelSpecs.ItemTemplate.Controls.Add(Me.lblLabelSpec_Type)
        Me.drLabelSpecs.ItemTemplate.Controls.Add(Me.Label21)
        Me.drLabelSpecs.ItemTemplate.Controls.Add(Me.Label23)
        Me.drLabelSpecs.ItemTemplate.Controls.Add(Me.Label24)
        Me.drLabelSpecs.ItemTemplate.Controls.Add(Me.Label26)
        Me.drLabelSpecs.ItemTemplate.Controls.Add(Me.Label27)
        Me.drLabelSpecs.ItemTemplate.Controls.Add(Me.Label28)
        Me.drLabelSpecs.ItemTemplate.Controls.Add(Me.Label29)
        Me.drLabelSpecs.ItemTemplate.Controls.Add(Me.Label30)
        Me.drLabelSpecs.ItemTemplate.Controls.Add(Me.lblLabelSpec_TempPPlusTo)
        Me.drLabelSpecs.ItemTemplate.Controls.Add(Me.lblLabelSpec_TempPPlusFrom)
        Me.drLabelSpecs.ItemTemplate.Controls.Add(Me.lblLabelSpec_TempPPlus)
        Me.drLabelSpecs.ItemTemplate.Controls.Add(Me.lblLabelSpec_Barcode)
        Me.drLabelSpecs.ItemTemplate.Controls.Add(Me.lblLabelSpec_PPlusStandard)
        Me.drLabelSpecs.ItemTemplate.Controls.Add(Me.lblLabelSpec_ValidTo)
        Me.drLabelSpecs.ItemTemplate.Controls.Add(Me.lblLabelSpec_ValidFrom)
        Me.drLabelSpecs.ItemTemplate.Controls.Add(Me.lblLabelSpec_Name)
        Me.drLabelSpecs.ItemTemplate.Controls.Add(Me.imgLabelPic)
        Me.drLabelSpecs.ItemTemplate.Size = New System.Drawing.Size(326, 570)
        Me.drLabelSpecs.LayoutStyle = Microsoft.VisualBasic.PowerPacks.DataRepeaterLayoutStyles.Horizontal
        Me.drLabelSpecs.Location = New System.Drawing.Point(673, 97)
        Me.drLabelSpecs.Name = "drLabelSpecs"
        Me.drLabelSpecs.Size = New System.Drawing.Size(339, 578)
        Me.drLabelSpecs.TabIndex = 23
        Me.drLabelSpecs.Text = "DataRepeater1"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.DimGray
        Me.Label14.Location = New System.Drawing.Point(-2, 428)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(120, 24)
        Me.Label14.TabIndex = 47
        Me.Label14.Text = "Label Type:"
        '
        'lblLabelSpec_Type
        '
        Me.lblLabelSpec_Type.AutoSize = True
        Me.lblLabelSpec_Type.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLabelSpec_Type.ForeColor = System.Drawing.Color.DimGray
        Me.lblLabelSpec_Type.Location = New System.Drawing.Point(152, 428)
        Me.lblLabelSpec_Type.Name = "lblLabelSpec_Type"
        Me.lblLabelSpec_Type.Size = New System.Drawing.Size(128, 24)
        Me.lblLabelSpec_Type.TabIndex = 46
        Me.lblLabelSpec_Type.Text = "{Label Type}"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.ForeColor = System.Drawing.Color.DimGray
        Me.Label21.Location = New System.Drawing.Point(-2, 391)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(132, 24)
        Me.Label21.TabIndex = 45
        Me.Label21.Text = "Temp P+ To:"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.ForeColor = System.Drawing.Color.DimGray
        Me.Label23.Location = New System.Drawing.Point(-2, 364)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(156, 24)
        Me.Label23.TabIndex = 44
        Me.Label23.Text = "Temp P+ From:"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.ForeColor = System.Drawing.Color.DimGray
        Me.Label24.Location = New System.Drawing.Point(-2, 337)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(101, 24)
        Me.Label24.TabIndex = 43
        Me.Label24.Text = "Temp P+:"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.ForeColor = System.Drawing.Color.DimGray
        Me.Label26.Location = New System.Drawing.Point(-2, 272)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(94, 24)
        Me.Label26.TabIndex = 41
        Me.Label26.Text = "Barcode:"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.ForeColor = System.Drawing.Color.DimGray
        Me.Label27.Location = New System.Drawing.Point(-2, 313)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(130, 24)
        Me.Label27.TabIndex = 40
        Me.Label27.Text = "P+ Standard:"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.ForeColor = System.Drawing.Color.DimGray
        Me.Label28.Location = New System.Drawing.Point(-2, 245)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(94, 24)
        Me.Label28.TabIndex = 39
        Me.Label28.Text = "Valid To:"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.ForeColor = System.Drawing.Color.DimGray
        Me.Label29.Location = New System.Drawing.Point(-2, 218)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(118, 24)
        Me.Label29.TabIndex = 38
        Me.Label29.Text = "Valid From:"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.ForeColor = System.Drawing.Color.DimGray
        Me.Label30.Location = New System.Drawing.Point(-2, 137)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(71, 24)
        Me.Label30.TabIndex = 37
        Me.Label30.Text = "Name:"
        '
        'lblLabelSpec_TempPPlusTo
        '
        Me.lblLabelSpec_TempPPlusTo.AutoSize = True
        Me.lblLabelSpec_TempPPlusTo.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLabelSpec_TempPPlusTo.ForeColor = System.Drawing.Color.DimGray
        Me.lblLabelSpec_TempPPlusTo.Location = New System.Drawing.Point(152, 391)
        Me.lblLabelSpec_TempPPlusTo.Name = "lblLabelSpec_TempPPlusTo"
        Me.lblLabelSpec_TempPPlusTo.Size = New System.Drawing.Size(140, 24)
        Me.lblLabelSpec_TempPPlusTo.TabIndex = 36
        Me.lblLabelSpec_TempPPlusTo.Text = "{Temp P+ To}"
        '
        'lblLabelSpec_TempPPlusFrom
        '
        Me.lblLabelSpec_TempPPlusFrom.AutoSize = True
        Me.lblLabelSpec_TempPPlusFrom.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLabelSpec_TempPPlusFrom.ForeColor = System.Drawing.Color.DimGray
        Me.lblLabelSpec_TempPPlusFrom.Location = New System.Drawing.Point(152, 364)
        Me.lblLabelSpec_TempPPlusFrom.Name = "lblLabelSpec_TempPPlusFrom"
        Me.lblLabelSpec_TempPPlusFrom.Size = New System.Drawing.Size(164, 24)
        Me.lblLabelSpec_TempPPlusFrom.TabIndex = 34
        Me.lblLabelSpec_TempPPlusFrom.Text = "{Temp P+ From}"
        '
        'lblLabelSpec_TempPPlus
        '
        Me.lblLabelSpec_TempPPlus.AutoSize = True
        Me.lblLabelSpec_TempPPlus.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLabelSpec_TempPPlus.ForeColor = System.Drawing.Color.DimGray
        Me.lblLabelSpec_TempPPlus.Location = New System.Drawing.Point(152, 337)
        Me.lblLabelSpec_TempPPlus.Name = "lblLabelSpec_TempPPlus"
        Me.lblLabelSpec_TempPPlus.Size = New System.Drawing.Size(109, 24)
        Me.lblLabelSpec_TempPPlus.TabIndex = 33
        Me.lblLabelSpec_TempPPlus.Text = "{Temp P+}"
        '
        'lblLabelSpec_Barcode
        '
        Me.lblLabelSpec_Barcode.AutoSize = True
        Me.lblLabelSpec_Barcode.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLabelSpec_Barcode.ForeColor = System.Drawing.Color.DimGray
        Me.lblLabelSpec_Barcode.Location = New System.Drawing.Point(122, 272)
        Me.lblLabelSpec_Barcode.Name = "lblLabelSpec_Barcode"
        Me.lblLabelSpec_Barcode.Size = New System.Drawing.Size(102, 24)
        Me.lblLabelSpec_Barcode.TabIndex = 31
        Me.lblLabelSpec_Barcode.Text = "{Barcode}"
        '
        'lblLabelSpec_PPlusStandard
        '
        Me.lblLabelSpec_PPlusStandard.AutoSize = True
        Me.lblLabelSpec_PPlusStandard.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLabelSpec_PPlusStandard.ForeColor = System.Drawing.Color.DimGray
        Me.lblLabelSpec_PPlusStandard.Location = New System.Drawing.Point(152, 313)
        Me.lblLabelSpec_PPlusStandard.Name = "lblLabelSpec_PPlusStandard"
        Me.lblLabelSpec_PPlusStandard.Size = New System.Drawing.Size(138, 24)
        Me.lblLabelSpec_PPlusStandard.TabIndex = 30
        Me.lblLabelSpec_PPlusStandard.Text = "{P+ Standard}"
        '
        'lblLabelSpec_ValidTo
        '
        Me.lblLabelSpec_ValidTo.AutoSize = True
        Me.lblLabelSpec_ValidTo.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLabelSpec_ValidTo.ForeColor = System.Drawing.Color.DimGray
        Me.lblLabelSpec_ValidTo.Location = New System.Drawing.Point(122, 245)
        Me.lblLabelSpec_ValidTo.Name = "lblLabelSpec_ValidTo"
        Me.lblLabelSpec_ValidTo.Size = New System.Drawing.Size(96, 24)
        Me.lblLabelSpec_ValidTo.TabIndex = 29
        Me.lblLabelSpec_ValidTo.Text = "{ValidTo}"
        '
        'lblLabelSpec_ValidFrom
        '
        Me.lblLabelSpec_ValidFrom.AutoSize = True
        Me.lblLabelSpec_ValidFrom.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLabelSpec_ValidFrom.ForeColor = System.Drawing.Color.DimGray
        Me.lblLabelSpec_ValidFrom.Location = New System.Drawing.Point(122, 218)
        Me.lblLabelSpec_ValidFrom.Name = "lblLabelSpec_ValidFrom"
        Me.lblLabelSpec_ValidFrom.Size = New System.Drawing.Size(120, 24)
        Me.lblLabelSpec_ValidFrom.TabIndex = 28
        Me.lblLabelSpec_ValidFrom.Text = "{ValidFrom}"
        '
        'lblLabelSpec_Name
        '
        Me.lblLabelSpec_Name.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLabelSpec_Name.ForeColor = System.Drawing.Color.DimGray
        Me.lblLabelSpec_Name.Location = New System.Drawing.Point(3, 161)
        Me.lblLabelSpec_Name.Name = "lblLabelSpec_Name"
        Me.lblLabelSpec_Name.Size = New System.Drawing.Size(313, 57)
        Me.lblLabelSpec_Name.TabIndex = 27
        Me.lblLabelSpec_Name.Text = "{Name}"
        '
        'imgLabelPic
        '
        Me.imgLabelPic.Image = My.Resources.Resources._500x125FullPNG
        Me.imgLabelPic.Location = New System.Drawing.Point(0, -6)
        Me.imgLabelPic.Name = "imgLabelPic"
        Me.imgLabelPic.Size = New System.Drawing.Size(326, 140)
        Me.imgLabelPic.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.imgLabelPic.TabIndex = 26
        Me.imgLabelPic.TabStop = False
        '
        'drProductSpec_Detail
        '
        Me.drProductSpec_Detail.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.drProductSpec_Detail.ItemHeaderVisible = False
        '
        'drProductSpec_Detail.ItemTemplate
        '
        Me.drProductSpec_Detail.ItemTemplate.Controls.Add(Me.lblSpecification_Detail_MaxValue)
        Me.drProductSpec_Detail.ItemTemplate.Controls.Add(Me.lblSpecification_Detail_MinValue)
        Me.drProductSpec_Detail.ItemTemplate.Controls.Add(Me.lblSpecification_Detail_Name)
        Me.drProductSpec_Detail.ItemTemplate.Size = New System.Drawing.Size(318, 94)
        Me.drProductSpec_Detail.Location = New System.Drawing.Point(327, 348)
        Me.drProductSpec_Detail.Name = "drProductSpec_Detail"
        Me.drProductSpec_Detail.Size = New System.Drawing.Size(326, 323)
        Me.drProductSpec_Detail.TabIndex = 24
        Me.drProductSpec_Detail.Text = "DataRepeater2"
        '
        'lblSpecification_Detail_MaxValue
        '
        Me.lblSpecification_Detail_MaxValue.AutoSize = True
        Me.lblSpecification_Detail_MaxValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSpecification_Detail_MaxValue.ForeColor = System.Drawing.Color.DimGray
        Me.lblSpecification_Detail_MaxValue.Location = New System.Drawing.Point(13, 54)
        Me.lblSpecification_Detail_MaxValue.Name = "lblSpecification_Detail_MaxValue"
        Me.lblSpecification_Detail_MaxValue.Size = New System.Drawing.Size(123, 24)
        Me.lblSpecification_Detail_MaxValue.TabIndex = 24
        Me.lblSpecification_Detail_MaxValue.Text = "{Max Value}"
        '
        'lblSpecification_Detail_MinValue
        '
        Me.lblSpecification_Detail_MinValue.AutoSize = True
        Me.lblSpecification_Detail_MinValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSpecification_Detail_MinValue.ForeColor = System.Drawing.Color.DimGray
        Me.lblSpecification_Detail_MinValue.Location = New System.Drawing.Point(13, 30)
        Me.lblSpecification_Detail_MinValue.Name = "lblSpecification_Detail_MinValue"
        Me.lblSpecification_Detail_MinValue.Size = New System.Drawing.Size(118, 24)
        Me.lblSpecification_Detail_MinValue.TabIndex = 24
        Me.lblSpecification_Detail_MinValue.Text = "{Min Value}"
        '
        'lblSpecification_Detail_Name
        '
        Me.lblSpecification_Detail_Name.AutoSize = True
        Me.lblSpecification_Detail_Name.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSpecification_Detail_Name.ForeColor = System.Drawing.Color.DimGray
        Me.lblSpecification_Detail_Name.Location = New System.Drawing.Point(3, 6)
        Me.lblSpecification_Detail_Name.Name = "lblSpecification_Detail_Name"
        Me.lblSpecification_Detail_Name.Size = New System.Drawing.Size(79, 24)
        Me.lblSpecification_Detail_Name.TabIndex = 23
        Me.lblSpecification_Detail_Name.Text = "{Name}"
        '
        'cmdSpecificationFile
        '
        Me.cmdSpecificationFile.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdSpecificationFile.BackColor = System.Drawing.Color.Aquamarine
        Me.cmdSpecificationFile.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSpecificationFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSpecificationFile.ForeColor = System.Drawing.Color.DimGray
        Me.cmdSpecificationFile.Image = My.Resources.Resources._1363028432_file_search
        Me.cmdSpecificationFile.Location = New System.Drawing.Point(450, 681)
        Me.cmdSpecificationFile.Name = "cmdSpecificationFile"
        Me.cmdSpecificationFile.Size = New System.Drawing.Size(210, 75)
        Me.cmdSpecificationFile.TabIndex = 25
        Me.cmdSpecificationFile.Text = "Specification File"
        Me.cmdSpecificationFile.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSpecificationFile.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSpecificationFile.UseVisualStyleBackColor = False
        '
        'Label10
        '
        Me.Label10.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.Label10.BackColor = System.Drawing.Color.Silver
        Me.Label10.Location = New System.Drawing.Point(662, 55)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(3, 613)
        Me.Label10.TabIndex = 26
        '
        'Label12
        '
        Me.Label12.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.Label12.BackColor = System.Drawing.Color.Silver
        Me.Label12.Location = New System.Drawing.Point(316, 55)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(3, 613)
        Me.Label12.TabIndex = 27
        '
        'Label15
        '
        Me.Label15.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.DimGray
        Me.Label15.Location = New System.Drawing.Point(12, 494)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(113, 24)
        Me.Label15.TabIndex = 28
        Me.Label15.Text = "Depot Date"
        '
        'lblDepotDate
        '
        Me.lblDepotDate.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblDepotDate.AutoSize = True
        Me.lblDepotDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDepotDate.ForeColor = System.Drawing.Color.DimGray
        Me.lblDepotDate.Location = New System.Drawing.Point(43, 518)
        Me.lblDepotDate.Name = "lblDepotDate"
        Me.lblDepotDate.Size = New System.Drawing.Size(127, 24)
        Me.lblDepotDate.TabIndex = 29
        Me.lblDepotDate.Text = "{Depot Date}"
        '
        'Label16
        '
        Me.Label16.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.DimGray
        Me.Label16.Location = New System.Drawing.Point(12, 557)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(153, 24)
        Me.Label16.TabIndex = 30
        Me.Label16.Text = "Min Depot Date"
        '
        'lblMin_Depot_Date
        '
        Me.lblMin_Depot_Date.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblMin_Depot_Date.AutoSize = True
        Me.lblMin_Depot_Date.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMin_Depot_Date.ForeColor = System.Drawing.Color.DimGray
        Me.lblMin_Depot_Date.Location = New System.Drawing.Point(43, 581)
        Me.lblMin_Depot_Date.Name = "lblMin_Depot_Date"
        Me.lblMin_Depot_Date.Size = New System.Drawing.Size(167, 24)
        Me.lblMin_Depot_Date.TabIndex = 31
        Me.lblMin_Depot_Date.Text = "{Min Depot Date}"
        '
        'Label17
        '
        Me.Label17.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.DimGray
        Me.Label17.Location = New System.Drawing.Point(12, 621)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(158, 24)
        Me.Label17.TabIndex = 32
        Me.Label17.Text = "Max Depot Date"
        '
        'lblMax_Depot_Date
        '
        Me.lblMax_Depot_Date.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblMax_Depot_Date.AutoSize = True
        Me.lblMax_Depot_Date.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMax_Depot_Date.ForeColor = System.Drawing.Color.DimGray
        Me.lblMax_Depot_Date.Location = New System.Drawing.Point(43, 647)
        Me.lblMax_Depot_Date.Name = "lblMax_Depot_Date"
        Me.lblMax_Depot_Date.Size = New System.Drawing.Size(172, 24)
        Me.lblMax_Depot_Date.TabIndex = 33
        Me.lblMax_Depot_Date.Text = "{Max Depot Date}"
        '
        'Label18
        '
        Me.Label18.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.DimGray
        Me.Label18.Location = New System.Drawing.Point(12, 691)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(120, 24)
        Me.Label18.TabIndex = 34
        Me.Label18.Text = "Label Type "
        '
        'lblLabelType
        '
        Me.lblLabelType.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblLabelType.AutoSize = True
        Me.lblLabelType.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLabelType.ForeColor = System.Drawing.Color.DimGray
        Me.lblLabelType.Location = New System.Drawing.Point(43, 715)
        Me.lblLabelType.Name = "lblLabelType"
        Me.lblLabelType.Size = New System.Drawing.Size(128, 24)
        Me.lblLabelType.TabIndex = 35
        Me.lblLabelType.Text = "{Label Type}"
        '
        'frmRAWMaterialUsage
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1024, 768)
        Me.Controls.Add(Me.lblLabelType)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.lblMax_Depot_Date)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.lblMin_Depot_Date)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.lblDepotDate)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.cmdSpecificationFile)
        Me.Controls.Add(Me.drProductSpec_Detail)
        Me.Controls.Add(Me.drLabelSpecs)
        Me.Controls.Add(Me.lblProductSpec_ValidTo)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.lblProductSpec_Reference)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.lblProductSpec_Number)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.imgProductSpec_Image)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdExtendExistingPallet)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.lblProductionOrder)
        Me.Controls.Add(Me.lblCustomer)
        Me.Controls.Add(Me.lblProduct)
        Me.Controls.Add(Me.lblSalesOrder)
        Me.Controls.Add(Me.lblQty)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cmdConfirm)
        Me.Controls.Add(Me.cmdCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmRAWMaterialUsage"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Raw Material Usage || Production | Production Touchscreen | Forms | RawMaterial" &
    "Usage"
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgProductSpec_Image, System.ComponentModel.ISupportInitialize).EndInit()
        Me.drLabelSpecs.ItemTemplate.ResumeLayout(False)
        Me.drLabelSpecs.ItemTemplate.PerformLayout()
        Me.drLabelSpecs.ResumeLayout(False)
        CType(Me.imgLabelPic, System.ComponentModel.ISupportInitialize).EndInit()
        Me.drProductSpec_Detail.ItemTemplate.ResumeLayout(False)
        Me.drProductSpec_Detail.ItemTemplate.PerformLayout()
        Me.drProductSpec_Detail.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdConfirm As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblProduct As System.Windows.Forms.Label
    Friend WithEvents lblQty As System.Windows.Forms.Label
    Friend WithEvents lblProductionOrder As System.Windows.Forms.Label
    Friend WithEvents lblSalesOrder As System.Windows.Forms.Label
    Friend WithEvents lblCustomer As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents cmdExtendExistingPallet As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents imgProductSpec_Image As System.Windows.Forms.PictureBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lblProductSpec_Number As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents lblProductSpec_Reference As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents lblProductSpec_ValidTo As System.Windows.Forms.Label
    Friend WithEvents drLabelSpecs As Microsoft.VisualBasic.PowerPacks.DataRepeater
    Friend WithEvents drProductSpec_Detail As Microsoft.VisualBasic.PowerPacks.DataRepeater
    Friend WithEvents lblSpecification_Detail_MinValue As System.Windows.Forms.Label
    Friend WithEvents lblSpecification_Detail_Name As System.Windows.Forms.Label
    Friend WithEvents lblSpecification_Detail_MaxValue As System.Windows.Forms.Label
    Friend WithEvents imgLabelPic As System.Windows.Forms.PictureBox
    Friend WithEvents lblLabelSpec_Name As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents lblLabelSpec_TempPPlusTo As System.Windows.Forms.Label
    Friend WithEvents lblLabelSpec_TempPPlusFrom As System.Windows.Forms.Label
    Friend WithEvents lblLabelSpec_TempPPlus As System.Windows.Forms.Label
    Friend WithEvents lblLabelSpec_Barcode As System.Windows.Forms.Label
    Friend WithEvents lblLabelSpec_PPlusStandard As System.Windows.Forms.Label
    Friend WithEvents lblLabelSpec_ValidTo As System.Windows.Forms.Label
    Friend WithEvents lblLabelSpec_ValidFrom As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents lblLabelSpec_Type As System.Windows.Forms.Label
    Friend WithEvents cmdSpecificationFile As System.Windows.Forms.Button
    Friend WithEvents Label10 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents Label15 As Label
    Friend WithEvents lblDepotDate As Label
    Friend WithEvents Label16 As Label
    Friend WithEvents lblMin_Depot_Date As Label
    Friend WithEvents Label17 As Label
    Friend WithEvents lblMax_Depot_Date As Label
    Friend WithEvents Label18 As Label
    Friend WithEvents lblLabelType As Label
End Class
