<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGrading_Detail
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGrading_Detail))
        Me.lblProduct_Title = New System.Windows.Forms.Label()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.cmdRefresh = New System.Windows.Forms.Button()
        Me.welteraLogo = New System.Windows.Forms.PictureBox()
        Me.btnProduce = New System.Windows.Forms.Label()
        Me.lblGradedProduct = New System.Windows.Forms.Label()
        Me.lblGraded_Product_Title = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblAmountPacked = New System.Windows.Forms.Label()
        Me.fpnlOutputProducts = New System.Windows.Forms.FlowLayoutPanel()
        Me.fpnlOutputLines = New System.Windows.Forms.FlowLayoutPanel()
        Me.fpnlOutputHeader = New System.Windows.Forms.FlowLayoutPanel()
        Me.fpnlRawProductHeader = New System.Windows.Forms.FlowLayoutPanel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.fpnlRawProductLine = New System.Windows.Forms.FlowLayoutPanel()
        Me.lblProductDesc = New System.Windows.Forms.Label()
        Me.lblRawStartingQuantity = New System.Windows.Forms.Label()
        Me.lblRawGradedQuantity = New System.Windows.Forms.Label()
        Me.lblRawRemainingQuantity = New System.Windows.Forms.Label()
        Me.fpnlRawProduct = New System.Windows.Forms.FlowLayoutPanel()
        Me.fpnlOutput = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnScrollUp = New System.Windows.Forms.Button()
        Me.btnScrollDown = New System.Windows.Forms.Button()
        Me.pnlPackingArea = New System.Windows.Forms.Panel()
        Me.btnAddRawPallet = New System.Windows.Forms.Label()
        Me.btnAddOutputProduct = New System.Windows.Forms.Label()
        Me.btnViewRawPallets = New System.Windows.Forms.Label()
        CType(Me.welteraLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fpnlOutputProducts.SuspendLayout()
        Me.fpnlOutputLines.SuspendLayout()
        Me.fpnlOutputHeader.SuspendLayout()
        Me.fpnlRawProductHeader.SuspendLayout()
        Me.fpnlRawProductLine.SuspendLayout()
        Me.fpnlRawProduct.SuspendLayout()
        Me.fpnlOutput.SuspendLayout()
        Me.pnlPackingArea.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblProduct_Title
        '
        Me.lblProduct_Title.BackColor = System.Drawing.Color.LightGray
        Me.lblProduct_Title.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblProduct_Title.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProduct_Title.ForeColor = System.Drawing.Color.DimGray
        Me.lblProduct_Title.Location = New System.Drawing.Point(3, 0)
        Me.lblProduct_Title.Name = "lblProduct_Title"
        Me.lblProduct_Title.Size = New System.Drawing.Size(326, 38)
        Me.lblProduct_Title.TabIndex = 5
        Me.lblProduct_Title.Text = "Raw Product"
        Me.lblProduct_Title.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnClose
        '
        Me.btnClose.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnClose.BackColor = System.Drawing.Color.Transparent
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.ForeColor = System.Drawing.Color.DimGray
        Me.btnClose.Image = My.Resources.Resources._Exit
        Me.btnClose.Location = New System.Drawing.Point(865, 12)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(131, 75)
        Me.btnClose.TabIndex = 2
        Me.btnClose.Text = "Close"
        Me.btnClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'cmdRefresh
        '
        Me.cmdRefresh.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmdRefresh.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdRefresh.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdRefresh.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRefresh.ForeColor = System.Drawing.Color.DimGray
        Me.cmdRefresh.Image = My.Resources.Resources.file_search
        Me.cmdRefresh.Location = New System.Drawing.Point(734, 12)
        Me.cmdRefresh.Name = "cmdRefresh"
        Me.cmdRefresh.Size = New System.Drawing.Size(125, 75)
        Me.cmdRefresh.TabIndex = 3
        Me.cmdRefresh.Text = "Refresh"
        Me.cmdRefresh.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdRefresh.UseVisualStyleBackColor = False
        '
        'welteraLogo
        '
        Me.welteraLogo.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.welteraLogo.Image = My.Resources.Resources.Consus100x100IconShadow
        Me.welteraLogo.Location = New System.Drawing.Point(12, 12)
        Me.welteraLogo.Name = "welteraLogo"
        Me.welteraLogo.Size = New System.Drawing.Size(84, 81)
        Me.welteraLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.welteraLogo.TabIndex = 4
        Me.welteraLogo.TabStop = False
        '
        'btnProduce
        '
        Me.btnProduce.BackColor = System.Drawing.Color.Aquamarine
        Me.btnProduce.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.btnProduce.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnProduce.ForeColor = System.Drawing.Color.DimGray
        Me.btnProduce.Image = My.Resources.Resources.Pallet_Shadow_75px
        Me.btnProduce.Location = New System.Drawing.Point(463, 0)
        Me.btnProduce.Name = "btnProduce"
        Me.btnProduce.Size = New System.Drawing.Size(75, 75)
        Me.btnProduce.TabIndex = 8
        Me.btnProduce.Text = "Pack"
        Me.btnProduce.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblGradedProduct
        '
        Me.lblGradedProduct.BackColor = System.Drawing.Color.Cornsilk
        Me.lblGradedProduct.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblGradedProduct.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGradedProduct.ForeColor = System.Drawing.Color.DimGray
        Me.lblGradedProduct.Location = New System.Drawing.Point(3, 0)
        Me.lblGradedProduct.Name = "lblGradedProduct"
        Me.lblGradedProduct.Size = New System.Drawing.Size(326, 75)
        Me.lblGradedProduct.TabIndex = 6
        Me.lblGradedProduct.Text = "Product"
        Me.lblGradedProduct.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblGraded_Product_Title
        '
        Me.lblGraded_Product_Title.BackColor = System.Drawing.Color.LightGray
        Me.lblGraded_Product_Title.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblGraded_Product_Title.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGraded_Product_Title.ForeColor = System.Drawing.Color.DimGray
        Me.lblGraded_Product_Title.Location = New System.Drawing.Point(3, 0)
        Me.lblGraded_Product_Title.Name = "lblGraded_Product_Title"
        Me.lblGraded_Product_Title.Size = New System.Drawing.Size(326, 38)
        Me.lblGraded_Product_Title.TabIndex = 5
        Me.lblGraded_Product_Title.Text = "Graded Products"
        Me.lblGraded_Product_Title.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.LightGray
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.DimGray
        Me.Label4.Location = New System.Drawing.Point(335, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(122, 38)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "Amount"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAmountPacked
        '
        Me.lblAmountPacked.BackColor = System.Drawing.Color.Cornsilk
        Me.lblAmountPacked.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblAmountPacked.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAmountPacked.ForeColor = System.Drawing.Color.DimGray
        Me.lblAmountPacked.Location = New System.Drawing.Point(335, 0)
        Me.lblAmountPacked.Name = "lblAmountPacked"
        Me.lblAmountPacked.Size = New System.Drawing.Size(122, 75)
        Me.lblAmountPacked.TabIndex = 10
        Me.lblAmountPacked.Text = "{Amt}"
        Me.lblAmountPacked.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'fpnlOutputProducts
        '
        Me.fpnlOutputProducts.AutoScroll = True
        Me.fpnlOutputProducts.AutoSize = True
        Me.fpnlOutputProducts.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.fpnlOutputProducts.Controls.Add(Me.fpnlOutputLines)
        Me.fpnlOutputProducts.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.fpnlOutputProducts.Location = New System.Drawing.Point(3, 47)
        Me.fpnlOutputProducts.Name = "fpnlOutputProducts"
        Me.fpnlOutputProducts.Size = New System.Drawing.Size(547, 81)
        Me.fpnlOutputProducts.TabIndex = 14
        '
        'fpnlOutputLines
        '
        Me.fpnlOutputLines.AutoSize = True
        Me.fpnlOutputLines.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.fpnlOutputLines.Controls.Add(Me.lblGradedProduct)
        Me.fpnlOutputLines.Controls.Add(Me.lblAmountPacked)
        Me.fpnlOutputLines.Controls.Add(Me.btnProduce)
        Me.fpnlOutputLines.Location = New System.Drawing.Point(3, 3)
        Me.fpnlOutputLines.Name = "fpnlOutputLines"
        Me.fpnlOutputLines.Size = New System.Drawing.Size(541, 75)
        Me.fpnlOutputLines.TabIndex = 15
        '
        'fpnlOutputHeader
        '
        Me.fpnlOutputHeader.AutoSize = True
        Me.fpnlOutputHeader.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.fpnlOutputHeader.Controls.Add(Me.lblGraded_Product_Title)
        Me.fpnlOutputHeader.Controls.Add(Me.Label4)
        Me.fpnlOutputHeader.Location = New System.Drawing.Point(6, 3)
        Me.fpnlOutputHeader.Margin = New System.Windows.Forms.Padding(6, 3, 3, 3)
        Me.fpnlOutputHeader.Name = "fpnlOutputHeader"
        Me.fpnlOutputHeader.Size = New System.Drawing.Size(460, 38)
        Me.fpnlOutputHeader.TabIndex = 15
        '
        'fpnlRawProductHeader
        '
        Me.fpnlRawProductHeader.AutoSize = True
        Me.fpnlRawProductHeader.Controls.Add(Me.lblProduct_Title)
        Me.fpnlRawProductHeader.Controls.Add(Me.Label3)
        Me.fpnlRawProductHeader.Controls.Add(Me.Label6)
        Me.fpnlRawProductHeader.Controls.Add(Me.Label8)
        Me.fpnlRawProductHeader.Location = New System.Drawing.Point(3, 3)
        Me.fpnlRawProductHeader.Name = "fpnlRawProductHeader"
        Me.fpnlRawProductHeader.Size = New System.Drawing.Size(716, 38)
        Me.fpnlRawProductHeader.TabIndex = 16
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.LightGray
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.DimGray
        Me.Label3.Location = New System.Drawing.Point(335, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(122, 38)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "Initial"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.LightGray
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.DimGray
        Me.Label6.Location = New System.Drawing.Point(463, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(122, 38)
        Me.Label6.TabIndex = 9
        Me.Label6.Text = "Graded"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.LightGray
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.DimGray
        Me.Label8.Location = New System.Drawing.Point(591, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(122, 38)
        Me.Label8.TabIndex = 9
        Me.Label8.Text = "In Hopper"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'fpnlRawProductLine
        '
        Me.fpnlRawProductLine.AutoSize = True
        Me.fpnlRawProductLine.Controls.Add(Me.lblProductDesc)
        Me.fpnlRawProductLine.Controls.Add(Me.lblRawStartingQuantity)
        Me.fpnlRawProductLine.Controls.Add(Me.lblRawGradedQuantity)
        Me.fpnlRawProductLine.Controls.Add(Me.lblRawRemainingQuantity)
        Me.fpnlRawProductLine.Location = New System.Drawing.Point(3, 47)
        Me.fpnlRawProductLine.Name = "fpnlRawProductLine"
        Me.fpnlRawProductLine.Size = New System.Drawing.Size(716, 75)
        Me.fpnlRawProductLine.TabIndex = 17
        '
        'lblProductDesc
        '
        Me.lblProductDesc.BackColor = System.Drawing.Color.Cornsilk
        Me.lblProductDesc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblProductDesc.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProductDesc.ForeColor = System.Drawing.Color.DimGray
        Me.lblProductDesc.Location = New System.Drawing.Point(3, 0)
        Me.lblProductDesc.Name = "lblProductDesc"
        Me.lblProductDesc.Size = New System.Drawing.Size(326, 75)
        Me.lblProductDesc.TabIndex = 6
        Me.lblProductDesc.Text = "Product"
        Me.lblProductDesc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblRawStartingQuantity
        '
        Me.lblRawStartingQuantity.BackColor = System.Drawing.Color.Cornsilk
        Me.lblRawStartingQuantity.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRawStartingQuantity.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRawStartingQuantity.ForeColor = System.Drawing.Color.DimGray
        Me.lblRawStartingQuantity.Location = New System.Drawing.Point(335, 0)
        Me.lblRawStartingQuantity.Name = "lblRawStartingQuantity"
        Me.lblRawStartingQuantity.Size = New System.Drawing.Size(122, 75)
        Me.lblRawStartingQuantity.TabIndex = 10
        Me.lblRawStartingQuantity.Text = "{Packed}"
        Me.lblRawStartingQuantity.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblRawGradedQuantity
        '
        Me.lblRawGradedQuantity.BackColor = System.Drawing.Color.Cornsilk
        Me.lblRawGradedQuantity.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRawGradedQuantity.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRawGradedQuantity.ForeColor = System.Drawing.Color.DimGray
        Me.lblRawGradedQuantity.Location = New System.Drawing.Point(463, 0)
        Me.lblRawGradedQuantity.Name = "lblRawGradedQuantity"
        Me.lblRawGradedQuantity.Size = New System.Drawing.Size(122, 75)
        Me.lblRawGradedQuantity.TabIndex = 10
        Me.lblRawGradedQuantity.Text = "{Start}"
        Me.lblRawGradedQuantity.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblRawRemainingQuantity
        '
        Me.lblRawRemainingQuantity.BackColor = System.Drawing.Color.Cornsilk
        Me.lblRawRemainingQuantity.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRawRemainingQuantity.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRawRemainingQuantity.ForeColor = System.Drawing.Color.DimGray
        Me.lblRawRemainingQuantity.Location = New System.Drawing.Point(591, 0)
        Me.lblRawRemainingQuantity.Name = "lblRawRemainingQuantity"
        Me.lblRawRemainingQuantity.Size = New System.Drawing.Size(122, 75)
        Me.lblRawRemainingQuantity.TabIndex = 10
        Me.lblRawRemainingQuantity.Text = "{Remiain}"
        Me.lblRawRemainingQuantity.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'fpnlRawProduct
        '
        Me.fpnlRawProduct.AutoSize = True
        Me.fpnlRawProduct.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.fpnlRawProduct.Controls.Add(Me.fpnlRawProductHeader)
        Me.fpnlRawProduct.Controls.Add(Me.fpnlRawProductLine)
        Me.fpnlRawProduct.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.fpnlRawProduct.Location = New System.Drawing.Point(143, 93)
        Me.fpnlRawProduct.Name = "fpnlRawProduct"
        Me.fpnlRawProduct.Size = New System.Drawing.Size(722, 125)
        Me.fpnlRawProduct.TabIndex = 18
        '
        'fpnlOutput
        '
        Me.fpnlOutput.AutoSize = True
        Me.fpnlOutput.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.fpnlOutput.Controls.Add(Me.fpnlOutputHeader)
        Me.fpnlOutput.Controls.Add(Me.fpnlOutputProducts)
        Me.fpnlOutput.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.fpnlOutput.Location = New System.Drawing.Point(3, 3)
        Me.fpnlOutput.Margin = New System.Windows.Forms.Padding(3, 3, 100, 3)
        Me.fpnlOutput.Name = "fpnlOutput"
        Me.fpnlOutput.Size = New System.Drawing.Size(553, 131)
        Me.fpnlOutput.TabIndex = 19
        '
        'btnScrollUp
        '
        Me.btnScrollUp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnScrollUp.BackColor = System.Drawing.Color.Aquamarine
        Me.btnScrollUp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnScrollUp.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnScrollUp.ForeColor = System.Drawing.Color.DimGray
        Me.btnScrollUp.Image = My.Resources.Resources.Arrow_Up
        Me.btnScrollUp.Location = New System.Drawing.Point(579, 53)
        Me.btnScrollUp.Name = "btnScrollUp"
        Me.btnScrollUp.Size = New System.Drawing.Size(94, 75)
        Me.btnScrollUp.TabIndex = 20
        Me.btnScrollUp.Text = "Up"
        Me.btnScrollUp.UseVisualStyleBackColor = False
        '
        'btnScrollDown
        '
        Me.btnScrollDown.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnScrollDown.BackColor = System.Drawing.Color.Aquamarine
        Me.btnScrollDown.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnScrollDown.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnScrollDown.ForeColor = System.Drawing.Color.DimGray
        Me.btnScrollDown.Image = My.Resources.Resources.Arrow_Down
        Me.btnScrollDown.Location = New System.Drawing.Point(579, 260)
        Me.btnScrollDown.Name = "btnScrollDown"
        Me.btnScrollDown.Size = New System.Drawing.Size(94, 75)
        Me.btnScrollDown.TabIndex = 21
        Me.btnScrollDown.Text = "Down"
        Me.btnScrollDown.UseVisualStyleBackColor = False
        '
        'pnlPackingArea
        '
        Me.pnlPackingArea.AutoSize = True
        Me.pnlPackingArea.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlPackingArea.Controls.Add(Me.fpnlOutput)
        Me.pnlPackingArea.Controls.Add(Me.btnScrollUp)
        Me.pnlPackingArea.Controls.Add(Me.btnScrollDown)
        Me.pnlPackingArea.Location = New System.Drawing.Point(230, 237)
        Me.pnlPackingArea.Name = "pnlPackingArea"
        Me.pnlPackingArea.Size = New System.Drawing.Size(676, 338)
        Me.pnlPackingArea.TabIndex = 22
        '
        'btnAddRawPallet
        '
        Me.btnAddRawPallet.BackColor = System.Drawing.Color.Aquamarine
        Me.btnAddRawPallet.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.btnAddRawPallet.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAddRawPallet.ForeColor = System.Drawing.Color.DimGray
        Me.btnAddRawPallet.Image = My.Resources.Resources.Pallet_Shadow_75px
        Me.btnAddRawPallet.Location = New System.Drawing.Point(12, 140)
        Me.btnAddRawPallet.Name = "btnAddRawPallet"
        Me.btnAddRawPallet.Size = New System.Drawing.Size(128, 75)
        Me.btnAddRawPallet.TabIndex = 8
        Me.btnAddRawPallet.Text = "Add Raw"
        Me.btnAddRawPallet.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'btnAddOutputProduct
        '
        Me.btnAddOutputProduct.BackColor = System.Drawing.Color.Aquamarine
        Me.btnAddOutputProduct.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.btnAddOutputProduct.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAddOutputProduct.ForeColor = System.Drawing.Color.DimGray
        Me.btnAddOutputProduct.Image = My.Resources.Resources.Pallet_Shadow_75px
        Me.btnAddOutputProduct.Location = New System.Drawing.Point(12, 290)
        Me.btnAddOutputProduct.Name = "btnAddOutputProduct"
        Me.btnAddOutputProduct.Size = New System.Drawing.Size(128, 75)
        Me.btnAddOutputProduct.TabIndex = 8
        Me.btnAddOutputProduct.Text = "Add Product"
        Me.btnAddOutputProduct.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'btnViewRawPallets
        '
        Me.btnViewRawPallets.BackColor = System.Drawing.Color.Aquamarine
        Me.btnViewRawPallets.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.btnViewRawPallets.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnViewRawPallets.ForeColor = System.Drawing.Color.DimGray
        Me.btnViewRawPallets.Image = My.Resources.Resources.Pallet_Shadow_75px
        Me.btnViewRawPallets.Location = New System.Drawing.Point(871, 140)
        Me.btnViewRawPallets.Name = "btnViewRawPallets"
        Me.btnViewRawPallets.Size = New System.Drawing.Size(128, 75)
        Me.btnViewRawPallets.TabIndex = 8
        Me.btnViewRawPallets.Text = "View Pallets"
        Me.btnViewRawPallets.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'frmGrading_Detail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Ivory
        Me.ClientSize = New System.Drawing.Size(1008, 616)
        Me.Controls.Add(Me.pnlPackingArea)
        Me.Controls.Add(Me.fpnlRawProduct)
        Me.Controls.Add(Me.btnAddOutputProduct)
        Me.Controls.Add(Me.btnViewRawPallets)
        Me.Controls.Add(Me.btnAddRawPallet)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.cmdRefresh)
        Me.Controls.Add(Me.welteraLogo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmGrading_Detail"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Grading || Production | Production Touchscreen | Forms | Grading Detail"
        CType(Me.welteraLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fpnlOutputProducts.ResumeLayout(False)
        Me.fpnlOutputProducts.PerformLayout()
        Me.fpnlOutputLines.ResumeLayout(False)
        Me.fpnlOutputHeader.ResumeLayout(False)
        Me.fpnlRawProductHeader.ResumeLayout(False)
        Me.fpnlRawProductLine.ResumeLayout(False)
        Me.fpnlRawProduct.ResumeLayout(False)
        Me.fpnlRawProduct.PerformLayout()
        Me.fpnlOutput.ResumeLayout(False)
        Me.fpnlOutput.PerformLayout()
        Me.pnlPackingArea.ResumeLayout(False)
        Me.pnlPackingArea.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblProduct_Title As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents cmdRefresh As System.Windows.Forms.Button
    Friend WithEvents welteraLogo As System.Windows.Forms.PictureBox
    Friend WithEvents btnProduce As System.Windows.Forms.Label
    Friend WithEvents lblGradedProduct As System.Windows.Forms.Label
    Friend WithEvents lblGraded_Product_Title As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblAmountPacked As System.Windows.Forms.Label
    Friend WithEvents fpnlOutputProducts As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents fpnlOutputLines As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents fpnlOutputHeader As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents fpnlRawProductHeader As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents fpnlRawProductLine As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents fpnlRawProduct As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents fpnlOutput As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btnScrollUp As System.Windows.Forms.Button
    Friend WithEvents btnScrollDown As System.Windows.Forms.Button
    Friend WithEvents pnlPackingArea As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lblProductDesc As System.Windows.Forms.Label
    Friend WithEvents lblRawStartingQuantity As System.Windows.Forms.Label
    Friend WithEvents lblRawGradedQuantity As System.Windows.Forms.Label
    Friend WithEvents lblRawRemainingQuantity As System.Windows.Forms.Label
    Friend WithEvents btnAddRawPallet As System.Windows.Forms.Label
    Friend WithEvents btnAddOutputProduct As System.Windows.Forms.Label
    Friend WithEvents btnViewRawPallets As System.Windows.Forms.Label
End Class
