<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOrders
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOrders))
        Me.welteraLogo = New System.Windows.Forms.PictureBox()
        Me.drOrders = New Microsoft.VisualBasic.PowerPacks.DataRepeater()
        Me.lblOrderDay = New System.Windows.Forms.Label()
        Me.lblOrderDate = New System.Windows.Forms.Label()
        Me.lblOrderNo = New System.Windows.Forms.Label()
        Me.lblProductDesc = New System.Windows.Forms.Label()
        Me.lblStartStop = New System.Windows.Forms.Label()
        Me.lblAllocate = New System.Windows.Forms.Label()
        Me.lblDifferenceQty = New System.Windows.Forms.Label()
        Me.lblPackedQty = New System.Windows.Forms.Label()
        Me.lblLineNo = New System.Windows.Forms.Label()
        Me.lblRequiredQty = New System.Windows.Forms.Label()
        Me.lblOrdersBorder = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cmdRefresh = New System.Windows.Forms.Button()
        Me.cmdScrollDown = New System.Windows.Forms.Button()
        Me.cmdScrollUp = New System.Windows.Forms.Button()
        Me.cmdLogOff = New System.Windows.Forms.Button()
        Me.cmdPalletAllocation = New System.Windows.Forms.Button()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.cmdProcessBatches = New System.Windows.Forms.Button()
        Me.cmdReprint = New System.Windows.Forms.Button()
        Me.lblLastBatch = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lblVersion = New System.Windows.Forms.Label()
        Me.cmdStartStopLine = New System.Windows.Forms.Button()
        Me.cmdQACheck = New System.Windows.Forms.Button()
        Me.cmdSelectLines = New System.Windows.Forms.Button()
        Me.imgLoading = New System.Windows.Forms.PictureBox()
        CType(Me.welteraLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.drOrders.ItemTemplate.SuspendLayout()
        Me.drOrders.SuspendLayout()
        CType(Me.imgLoading, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'welteraLogo
        '
        Me.welteraLogo.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.welteraLogo.Image = My.Resources.Resources.Consus100x100IconShadow
        Me.welteraLogo.Location = New System.Drawing.Point(17, -3)
        Me.welteraLogo.Name = "welteraLogo"
        Me.welteraLogo.Size = New System.Drawing.Size(112, 101)
        Me.welteraLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.welteraLogo.TabIndex = 0
        Me.welteraLogo.TabStop = False
        '
        'drOrders
        '
        Me.drOrders.AllowUserToAddItems = False
        Me.drOrders.AllowUserToDeleteItems = False
        Me.drOrders.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.drOrders.ItemHeaderVisible = False
        '
        'drOrders.ItemTemplate
        '
        Me.drOrders.ItemTemplate.Controls.Add(Me.lblOrderDay)
        Me.drOrders.ItemTemplate.Controls.Add(Me.lblOrderDate)
        Me.drOrders.ItemTemplate.Controls.Add(Me.lblOrderNo)
        Me.drOrders.ItemTemplate.Controls.Add(Me.lblProductDesc)
        Me.drOrders.ItemTemplate.Controls.Add(Me.lblStartStop)
        Me.drOrders.ItemTemplate.Controls.Add(Me.lblAllocate)
        Me.drOrders.ItemTemplate.Controls.Add(Me.lblDifferenceQty)
        Me.drOrders.ItemTemplate.Controls.Add(Me.lblPackedQty)
        Me.drOrders.ItemTemplate.Controls.Add(Me.lblLineNo)
        Me.drOrders.ItemTemplate.Controls.Add(Me.lblRequiredQty)
        Me.drOrders.ItemTemplate.Controls.Add(Me.lblOrdersBorder)
        Me.drOrders.ItemTemplate.Size = New System.Drawing.Size(992, 88)
        Me.drOrders.Location = New System.Drawing.Point(12, 139)
        Me.drOrders.Name = "drOrders"
        Me.drOrders.Size = New System.Drawing.Size(1000, 534)
        Me.drOrders.TabIndex = 1
        Me.drOrders.Text = "DataRepeater1"
        '
        'lblOrderDay
        '
        Me.lblOrderDay.BackColor = System.Drawing.Color.Aquamarine
        Me.lblOrderDay.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOrderDay.ForeColor = System.Drawing.Color.DimGray
        Me.lblOrderDay.Location = New System.Drawing.Point(1, 58)
        Me.lblOrderDay.Name = "lblOrderDay"
        Me.lblOrderDay.Size = New System.Drawing.Size(120, 20)
        Me.lblOrderDay.TabIndex = 1
        Me.lblOrderDay.Text = "{OrderDay}"
        Me.lblOrderDay.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblOrderDate
        '
        Me.lblOrderDate.BackColor = System.Drawing.Color.Aquamarine
        Me.lblOrderDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOrderDate.ForeColor = System.Drawing.Color.DimGray
        Me.lblOrderDate.Location = New System.Drawing.Point(1, 38)
        Me.lblOrderDate.Name = "lblOrderDate"
        Me.lblOrderDate.Size = New System.Drawing.Size(120, 20)
        Me.lblOrderDate.TabIndex = 1
        Me.lblOrderDate.Text = "{OrderDate}"
        Me.lblOrderDate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblOrderNo
        '
        Me.lblOrderNo.BackColor = System.Drawing.Color.Aquamarine
        Me.lblOrderNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOrderNo.ForeColor = System.Drawing.Color.DimGray
        Me.lblOrderNo.Location = New System.Drawing.Point(1, 3)
        Me.lblOrderNo.Name = "lblOrderNo"
        Me.lblOrderNo.Size = New System.Drawing.Size(120, 35)
        Me.lblOrderNo.TabIndex = 1
        Me.lblOrderNo.Text = "{OrderNo}"
        Me.lblOrderNo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblProductDesc
        '
        Me.lblProductDesc.BackColor = System.Drawing.Color.Cornsilk
        Me.lblProductDesc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblProductDesc.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProductDesc.ForeColor = System.Drawing.Color.DimGray
        Me.lblProductDesc.Location = New System.Drawing.Point(253, 3)
        Me.lblProductDesc.Name = "lblProductDesc"
        Me.lblProductDesc.Size = New System.Drawing.Size(326, 75)
        Me.lblProductDesc.TabIndex = 1
        Me.lblProductDesc.Text = "Product"
        Me.lblProductDesc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblStartStop
        '
        Me.lblStartStop.BackColor = System.Drawing.Color.Aquamarine
        Me.lblStartStop.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblStartStop.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStartStop.ForeColor = System.Drawing.Color.DimGray
        Me.lblStartStop.Location = New System.Drawing.Point(911, 3)
        Me.lblStartStop.Name = "lblStartStop"
        Me.lblStartStop.Size = New System.Drawing.Size(75, 75)
        Me.lblStartStop.TabIndex = 1
        Me.lblStartStop.Text = "{Start}"
        Me.lblStartStop.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAllocate
        '
        Me.lblAllocate.BackColor = System.Drawing.Color.Aquamarine
        Me.lblAllocate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblAllocate.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAllocate.ForeColor = System.Drawing.Color.DimGray
        Me.lblAllocate.Image = My.Resources.Resources.Pallet_Shadow_75px
        Me.lblAllocate.Location = New System.Drawing.Point(830, 3)
        Me.lblAllocate.Name = "lblAllocate"
        Me.lblAllocate.Size = New System.Drawing.Size(75, 75)
        Me.lblAllocate.TabIndex = 1
        Me.lblAllocate.Text = "Pack"
        Me.lblAllocate.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblDifferenceQty
        '
        Me.lblDifferenceQty.BackColor = System.Drawing.Color.Cornsilk
        Me.lblDifferenceQty.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDifferenceQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDifferenceQty.ForeColor = System.Drawing.Color.DimGray
        Me.lblDifferenceQty.Location = New System.Drawing.Point(749, 3)
        Me.lblDifferenceQty.Name = "lblDifferenceQty"
        Me.lblDifferenceQty.Size = New System.Drawing.Size(75, 75)
        Me.lblDifferenceQty.TabIndex = 1
        Me.lblDifferenceQty.Text = "Diff"
        Me.lblDifferenceQty.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblPackedQty
        '
        Me.lblPackedQty.BackColor = System.Drawing.Color.Cornsilk
        Me.lblPackedQty.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPackedQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPackedQty.ForeColor = System.Drawing.Color.DimGray
        Me.lblPackedQty.Location = New System.Drawing.Point(668, 3)
        Me.lblPackedQty.Name = "lblPackedQty"
        Me.lblPackedQty.Size = New System.Drawing.Size(75, 75)
        Me.lblPackedQty.TabIndex = 1
        Me.lblPackedQty.Text = "Pak'd"
        Me.lblPackedQty.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblLineNo
        '
        Me.lblLineNo.BackColor = System.Drawing.Color.Cornsilk
        Me.lblLineNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblLineNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLineNo.ForeColor = System.Drawing.Color.DimGray
        Me.lblLineNo.Location = New System.Drawing.Point(127, 3)
        Me.lblLineNo.Name = "lblLineNo"
        Me.lblLineNo.Size = New System.Drawing.Size(120, 75)
        Me.lblLineNo.TabIndex = 1
        Me.lblLineNo.Text = "Line"
        Me.lblLineNo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblRequiredQty
        '
        Me.lblRequiredQty.BackColor = System.Drawing.Color.Cornsilk
        Me.lblRequiredQty.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRequiredQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRequiredQty.ForeColor = System.Drawing.Color.DimGray
        Me.lblRequiredQty.Location = New System.Drawing.Point(587, 3)
        Me.lblRequiredQty.Name = "lblRequiredQty"
        Me.lblRequiredQty.Size = New System.Drawing.Size(75, 75)
        Me.lblRequiredQty.TabIndex = 1
        Me.lblRequiredQty.Text = "Req'd"
        Me.lblRequiredQty.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblOrdersBorder
        '
        Me.lblOrdersBorder.BackColor = System.Drawing.Color.Cornsilk
        Me.lblOrdersBorder.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblOrdersBorder.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOrdersBorder.ForeColor = System.Drawing.Color.DimGray
        Me.lblOrdersBorder.Location = New System.Drawing.Point(0, 2)
        Me.lblOrdersBorder.Name = "lblOrdersBorder"
        Me.lblOrdersBorder.Size = New System.Drawing.Size(122, 77)
        Me.lblOrdersBorder.TabIndex = 1
        Me.lblOrdersBorder.Text = "Line"
        Me.lblOrdersBorder.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label1.BackColor = System.Drawing.Color.LightGray
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.DimGray
        Me.Label1.Location = New System.Drawing.Point(19, 98)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(120, 38)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "W/O"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label2.BackColor = System.Drawing.Color.LightGray
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.DimGray
        Me.Label2.Location = New System.Drawing.Point(145, 98)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(120, 38)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Line"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label3.BackColor = System.Drawing.Color.LightGray
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.DimGray
        Me.Label3.Location = New System.Drawing.Point(271, 98)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(326, 38)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Product"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label4.BackColor = System.Drawing.Color.LightGray
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.DimGray
        Me.Label4.Location = New System.Drawing.Point(605, 98)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(75, 38)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "Req'd"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label5.BackColor = System.Drawing.Color.LightGray
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.DimGray
        Me.Label5.Location = New System.Drawing.Point(686, 98)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(75, 38)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "Pak'd"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label6.BackColor = System.Drawing.Color.LightGray
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.DimGray
        Me.Label6.Location = New System.Drawing.Point(767, 98)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(75, 38)
        Me.Label6.TabIndex = 1
        Me.Label6.Text = "Diff"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label7
        '
        Me.Label7.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label7.BackColor = System.Drawing.Color.LightGray
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.DimGray
        Me.Label7.Location = New System.Drawing.Point(848, 98)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(75, 38)
        Me.Label7.TabIndex = 1
        Me.Label7.Text = "Pack"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label8
        '
        Me.Label8.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label8.BackColor = System.Drawing.Color.LightGray
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.DimGray
        Me.Label8.Location = New System.Drawing.Point(929, 98)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(75, 38)
        Me.Label8.TabIndex = 1
        Me.Label8.Text = "Status"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdRefresh
        '
        Me.cmdRefresh.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmdRefresh.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdRefresh.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdRefresh.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRefresh.ForeColor = System.Drawing.Color.DimGray
        Me.cmdRefresh.Image = My.Resources.Resources.file_search
        Me.cmdRefresh.Location = New System.Drawing.Point(718, 12)
        Me.cmdRefresh.Name = "cmdRefresh"
        Me.cmdRefresh.Size = New System.Drawing.Size(124, 75)
        Me.cmdRefresh.TabIndex = 0
        Me.cmdRefresh.Text = "Refresh"
        Me.cmdRefresh.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdRefresh.UseVisualStyleBackColor = False
        '
        'cmdScrollDown
        '
        Me.cmdScrollDown.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdScrollDown.BackColor = System.Drawing.Color.Aquamarine
        Me.cmdScrollDown.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdScrollDown.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdScrollDown.ForeColor = System.Drawing.Color.DimGray
        Me.cmdScrollDown.Image = My.Resources.Resources.Arrow_Down
        Me.cmdScrollDown.Location = New System.Drawing.Point(910, 681)
        Me.cmdScrollDown.Name = "cmdScrollDown"
        Me.cmdScrollDown.Size = New System.Drawing.Size(94, 75)
        Me.cmdScrollDown.TabIndex = 0
        Me.cmdScrollDown.Text = "Down"
        Me.cmdScrollDown.UseVisualStyleBackColor = False
        '
        'cmdScrollUp
        '
        Me.cmdScrollUp.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdScrollUp.BackColor = System.Drawing.Color.Aquamarine
        Me.cmdScrollUp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdScrollUp.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdScrollUp.ForeColor = System.Drawing.Color.DimGray
        Me.cmdScrollUp.Image = My.Resources.Resources.Arrow_Up
        Me.cmdScrollUp.Location = New System.Drawing.Point(810, 681)
        Me.cmdScrollUp.Name = "cmdScrollUp"
        Me.cmdScrollUp.Size = New System.Drawing.Size(94, 75)
        Me.cmdScrollUp.TabIndex = 0
        Me.cmdScrollUp.Text = "Up"
        Me.cmdScrollUp.UseVisualStyleBackColor = False
        '
        'cmdLogOff
        '
        Me.cmdLogOff.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmdLogOff.BackColor = System.Drawing.Color.Transparent
        Me.cmdLogOff.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdLogOff.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdLogOff.ForeColor = System.Drawing.Color.DimGray
        Me.cmdLogOff.Image = My.Resources.Resources._Exit
        Me.cmdLogOff.Location = New System.Drawing.Point(848, 12)
        Me.cmdLogOff.Name = "cmdLogOff"
        Me.cmdLogOff.Size = New System.Drawing.Size(156, 75)
        Me.cmdLogOff.TabIndex = 0
        Me.cmdLogOff.Text = "Log Off"
        Me.cmdLogOff.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdLogOff.UseVisualStyleBackColor = False
        '
        'cmdPalletAllocation
        '
        Me.cmdPalletAllocation.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdPalletAllocation.BackColor = System.Drawing.Color.Aquamarine
        Me.cmdPalletAllocation.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdPalletAllocation.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPalletAllocation.ForeColor = System.Drawing.Color.DimGray
        Me.cmdPalletAllocation.Image = My.Resources.Resources.AddTable
        Me.cmdPalletAllocation.Location = New System.Drawing.Point(644, 681)
        Me.cmdPalletAllocation.Name = "cmdPalletAllocation"
        Me.cmdPalletAllocation.Size = New System.Drawing.Size(160, 75)
        Me.cmdPalletAllocation.TabIndex = 19
        Me.cmdPalletAllocation.Text = "Allocation"
        Me.cmdPalletAllocation.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdPalletAllocation.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdPalletAllocation.UseVisualStyleBackColor = False
        '
        'cmdClose
        '
        Me.cmdClose.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdClose.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmdClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdClose.ForeColor = System.Drawing.Color.DimGray
        Me.cmdClose.Image = My.Resources.Resources.Delete
        Me.cmdClose.Location = New System.Drawing.Point(18, 681)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(134, 75)
        Me.cmdClose.TabIndex = 20
        Me.cmdClose.Tag = "CLOSE"
        Me.cmdClose.Text = "Close Orders"
        Me.cmdClose.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'cmdProcessBatches
        '
        Me.cmdProcessBatches.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmdProcessBatches.BackColor = System.Drawing.Color.Aquamarine
        Me.cmdProcessBatches.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdProcessBatches.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdProcessBatches.ForeColor = System.Drawing.Color.DimGray
        Me.cmdProcessBatches.Image = My.Resources.Resources.AddColumns
        Me.cmdProcessBatches.Location = New System.Drawing.Point(569, 12)
        Me.cmdProcessBatches.Name = "cmdProcessBatches"
        Me.cmdProcessBatches.Size = New System.Drawing.Size(143, 75)
        Me.cmdProcessBatches.TabIndex = 20
        Me.cmdProcessBatches.Tag = ""
        Me.cmdProcessBatches.Text = "Process Batches"
        Me.cmdProcessBatches.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdProcessBatches.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdProcessBatches.UseVisualStyleBackColor = False
        '
        'cmdReprint
        '
        Me.cmdReprint.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdReprint.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdReprint.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdReprint.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdReprint.ForeColor = System.Drawing.Color.DimGray
        Me.cmdReprint.Image = My.Resources.Resources.print_2
        Me.cmdReprint.Location = New System.Drawing.Point(322, 681)
        Me.cmdReprint.Name = "cmdReprint"
        Me.cmdReprint.Size = New System.Drawing.Size(137, 75)
        Me.cmdReprint.TabIndex = 21
        Me.cmdReprint.Tag = "CLOSE"
        Me.cmdReprint.Text = "Reprint Label"
        Me.cmdReprint.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdReprint.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdReprint.UseVisualStyleBackColor = False
        '
        'lblLastBatch
        '
        Me.lblLastBatch.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblLastBatch.BackColor = System.Drawing.Color.Transparent
        Me.lblLastBatch.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLastBatch.ForeColor = System.Drawing.Color.DimGray
        Me.lblLastBatch.Location = New System.Drawing.Point(135, 33)
        Me.lblLastBatch.Name = "lblLastBatch"
        Me.lblLastBatch.Size = New System.Drawing.Size(298, 65)
        Me.lblLastBatch.TabIndex = 22
        Me.lblLastBatch.Text = "{Last Batch}"
        Me.lblLastBatch.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label9
        '
        Me.Label9.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(135, 9)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(45, 13)
        Me.Label9.TabIndex = 23
        Me.Label9.Text = "Version:"
        '
        'lblVersion
        '
        Me.lblVersion.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblVersion.AutoSize = True
        Me.lblVersion.Location = New System.Drawing.Point(186, 9)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(50, 13)
        Me.lblVersion.TabIndex = 24
        Me.lblVersion.Text = "{Version}"
        '
        'cmdStartStopLine
        '
        Me.cmdStartStopLine.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdStartStopLine.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmdStartStopLine.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdStartStopLine.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdStartStopLine.ForeColor = System.Drawing.Color.DimGray
        Me.cmdStartStopLine.Image = My.Resources.Resources._1363028432_file_search
        Me.cmdStartStopLine.Location = New System.Drawing.Point(158, 681)
        Me.cmdStartStopLine.Name = "cmdStartStopLine"
        Me.cmdStartStopLine.Size = New System.Drawing.Size(158, 75)
        Me.cmdStartStopLine.TabIndex = 25
        Me.cmdStartStopLine.Text = "Start/Stop Lines"
        Me.cmdStartStopLine.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdStartStopLine.UseVisualStyleBackColor = False
        '
        'cmdQACheck
        '
        Me.cmdQACheck.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdQACheck.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdQACheck.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdQACheck.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdQACheck.ForeColor = System.Drawing.Color.DimGray
        Me.cmdQACheck.Image = My.Resources.Resources.Edit_Lge
        Me.cmdQACheck.Location = New System.Drawing.Point(465, 681)
        Me.cmdQACheck.Name = "cmdQACheck"
        Me.cmdQACheck.Size = New System.Drawing.Size(173, 75)
        Me.cmdQACheck.TabIndex = 21
        Me.cmdQACheck.Tag = "CLOSE"
        Me.cmdQACheck.Text = "Other Actions"
        Me.cmdQACheck.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdQACheck.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdQACheck.UseVisualStyleBackColor = False
        '
        'cmdSelectLines
        '
        Me.cmdSelectLines.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmdSelectLines.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdSelectLines.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSelectLines.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSelectLines.ForeColor = System.Drawing.Color.DimGray
        Me.cmdSelectLines.Image = My.Resources.Resources.file_search
        Me.cmdSelectLines.Location = New System.Drawing.Point(439, 12)
        Me.cmdSelectLines.Name = "cmdSelectLines"
        Me.cmdSelectLines.Size = New System.Drawing.Size(124, 75)
        Me.cmdSelectLines.TabIndex = 0
        Me.cmdSelectLines.Text = "Select Lines"
        Me.cmdSelectLines.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSelectLines.UseVisualStyleBackColor = False
        '
        'imgLoading
        '
        Me.imgLoading.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.imgLoading.Image = CType(resources.GetObject("imgLoading.Image"), System.Drawing.Image)
        Me.imgLoading.Location = New System.Drawing.Point(471, 294)
        Me.imgLoading.Name = "imgLoading"
        Me.imgLoading.Size = New System.Drawing.Size(82, 85)
        Me.imgLoading.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.imgLoading.TabIndex = 26
        Me.imgLoading.TabStop = False
        Me.imgLoading.Visible = False
        '
        'frmOrders
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = My.MySettings.Default.BackgroundColour
        Me.ClientSize = New System.Drawing.Size(1024, 768)
        Me.Controls.Add(Me.imgLoading)
        Me.Controls.Add(Me.cmdStartStopLine)
        Me.Controls.Add(Me.lblVersion)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.cmdQACheck)
        Me.Controls.Add(Me.cmdReprint)
        Me.Controls.Add(Me.cmdProcessBatches)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdPalletAllocation)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.cmdScrollUp)
        Me.Controls.Add(Me.cmdScrollDown)
        Me.Controls.Add(Me.cmdLogOff)
        Me.Controls.Add(Me.cmdSelectLines)
        Me.Controls.Add(Me.cmdRefresh)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.drOrders)
        Me.Controls.Add(Me.welteraLogo)
        Me.Controls.Add(Me.lblLastBatch)
        Me.DataBindings.Add(New System.Windows.Forms.Binding("BackColor", My.MySettings.Default, "BackgroundColour", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(1024, 400)
        Me.Name = "frmOrders"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Consus Touchscreen || Production | Production Touchscreen | Orders"
        CType(Me.welteraLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.drOrders.ItemTemplate.ResumeLayout(False)
        Me.drOrders.ResumeLayout(False)
        CType(Me.imgLoading, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents welteraLogo As System.Windows.Forms.PictureBox
    Friend WithEvents drOrders As Microsoft.VisualBasic.PowerPacks.DataRepeater
    'Template
    Friend WithEvents lblProductDesc As System.Windows.Forms.Label
    Friend WithEvents lblDifferenceQty As System.Windows.Forms.Label
    Friend WithEvents lblPackedQty As System.Windows.Forms.Label
    Friend WithEvents lblLineNo As System.Windows.Forms.Label
    Friend WithEvents lblRequiredQty As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cmdRefresh As System.Windows.Forms.Button
    Friend WithEvents lblStartStop As System.Windows.Forms.Label
    Friend WithEvents lblAllocate As System.Windows.Forms.Label
    Friend WithEvents lblOrderDay As System.Windows.Forms.Label
    Friend WithEvents lblOrderDate As System.Windows.Forms.Label
    Friend WithEvents lblOrderNo As System.Windows.Forms.Label
    Friend WithEvents lblOrdersBorder As System.Windows.Forms.Label
    Friend WithEvents cmdScrollDown As System.Windows.Forms.Button
    Friend WithEvents cmdScrollUp As System.Windows.Forms.Button
    Friend WithEvents cmdLogOff As System.Windows.Forms.Button
    Friend WithEvents cmdPalletAllocation As System.Windows.Forms.Button
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents cmdProcessBatches As System.Windows.Forms.Button
    Friend WithEvents cmdReprint As System.Windows.Forms.Button
    Friend WithEvents lblLastBatch As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lblVersion As System.Windows.Forms.Label
    Friend WithEvents cmdStartStopLine As System.Windows.Forms.Button
    Friend WithEvents cmdQACheck As System.Windows.Forms.Button
    Friend WithEvents cmdSelectLines As System.Windows.Forms.Button
    Friend WithEvents imgLoading As System.Windows.Forms.PictureBox

End Class
