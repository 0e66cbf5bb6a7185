<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTraceability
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTraceability))
        Me.lblTraceability = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdTrace = New System.Windows.Forms.Button()
        Me.txtPallet = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblConsignment = New System.Windows.Forms.Label()
        Me.lblOriginalQuantity = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.lblProductionOrder = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblParentPallet = New System.Windows.Forms.Label()
        Me.lblParentPalletLabel = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.lstProductionOrders = New System.Windows.Forms.ListBox()
        Me.lblDespatch = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.dgHistory = New System.Windows.Forms.DataGridView()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.lblHumidity = New System.Windows.Forms.Label()
        Me.lblHumidityLabel = New System.Windows.Forms.Label()
        Me.lblTemperature = New System.Windows.Forms.Label()
        Me.lblTempLabel = New System.Windows.Forms.Label()
        Me.lblLot = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblProductClass = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.lblLastQACheckNo = New System.Windows.Forms.Label()
        Me.imgQAStatus = New System.Windows.Forms.PictureBox()
        Me.lblLastQACheck = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblQAStatus = New System.Windows.Forms.Label()
        Me.lblQAStatusLabel = New System.Windows.Forms.Label()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblCurrentQty = New System.Windows.Forms.Label()
        Me.lblProduct = New System.Windows.Forms.Label()
        Me.lblCode = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.tabctrlMain = New System.Windows.Forms.TabControl()
        Me.tabHistory = New System.Windows.Forms.TabPage()
        Me.tabQA = New System.Windows.Forms.TabPage()
        Me.dgQAChecks = New System.Windows.Forms.DataGridView()
        Me.tabProductionChecks = New System.Windows.Forms.TabPage()
        Me.dgvProductionOrderChecks = New System.Windows.Forms.DataGridView()
        Me.lblSumQuantity = New System.Windows.Forms.Label()
        Me.grpSelectedDetails = New System.Windows.Forms.GroupBox()
        Me.dgSelectedDetails = New System.Windows.Forms.DataGridView()
        Me.cmdTimeMachine = New System.Windows.Forms.Button()
        Me.cmdPackagingTrace = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.cmdProductionTrace = New System.Windows.Forms.Button()
        Me.cmdConsignmentTrace = New System.Windows.Forms.Button()
        Me.chkAutoPrint = New System.Windows.Forms.CheckBox()
        Me.cmdPrint = New System.Windows.Forms.Button()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.cmdSalesOrder = New System.Windows.Forms.Button()
        Me.pnlProductionOrder = New System.Windows.Forms.Panel()
        Me.grpProductionOrder = New System.Windows.Forms.GroupBox()
        Me.dgvProductionOrder = New System.Windows.Forms.DataGridView()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.lblBelbevikWasteAverage = New System.Windows.Forms.Label()
        Me.lblBelbevikWasteAverage_Display = New System.Windows.Forms.Label()
        Me.lblProductionProductHeader = New System.Windows.Forms.Label()
        Me.lblProdOrderProduct = New System.Windows.Forms.Label()
        Me.lblProdOrderNo = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.dgHistory, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        CType(Me.imgQAStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.tabctrlMain.SuspendLayout()
        Me.tabHistory.SuspendLayout()
        Me.tabQA.SuspendLayout()
        CType(Me.dgQAChecks, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabProductionChecks.SuspendLayout()
        CType(Me.dgvProductionOrderChecks, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpSelectedDetails.SuspendLayout()
        CType(Me.dgSelectedDetails, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.pnlProductionOrder.SuspendLayout()
        Me.grpProductionOrder.SuspendLayout()
        CType(Me.dgvProductionOrder, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel5.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblTraceability
        '
        Me.lblTraceability.AutoSize = True
        Me.lblTraceability.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblTraceability.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTraceability.ForeColor = System.Drawing.Color.White
        Me.lblTraceability.Location = New System.Drawing.Point(14, 13)
        Me.lblTraceability.Name = "lblTraceability"
        Me.lblTraceability.Size = New System.Drawing.Size(166, 23)
        Me.lblTraceability.TabIndex = 13
        Me.lblTraceability.Text = "TRACEABILITY"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.DimGray
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(12, 54)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(39, 13)
        Me.Label1.TabIndex = 17
        Me.Label1.Text = "Pallet"
        '
        'cmdTrace
        '
        Me.cmdTrace.BackColor = System.Drawing.Color.Teal
        Me.cmdTrace.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdTrace.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdTrace.ForeColor = System.Drawing.Color.White
        Me.cmdTrace.Image = My.Resources.Resources.Search
        Me.cmdTrace.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdTrace.Location = New System.Drawing.Point(164, 47)
        Me.cmdTrace.Name = "cmdTrace"
        Me.cmdTrace.Size = New System.Drawing.Size(90, 50)
        Me.cmdTrace.TabIndex = 55
        Me.cmdTrace.Text = "TRACK"
        Me.cmdTrace.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdTrace.UseVisualStyleBackColor = False
        '
        'txtPallet
        '
        Me.txtPallet.Location = New System.Drawing.Point(58, 51)
        Me.txtPallet.Name = "txtPallet"
        Me.txtPallet.Size = New System.Drawing.Size(100, 20)
        Me.txtPallet.TabIndex = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblConsignment)
        Me.GroupBox1.Controls.Add(Me.lblOriginalQuantity)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.lblProductionOrder)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.lblParentPallet)
        Me.GroupBox1.Controls.Add(Me.lblParentPalletLabel)
        Me.GroupBox1.Location = New System.Drawing.Point(16, 256)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(215, 190)
        Me.GroupBox1.TabIndex = 59
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Source"
        '
        'lblConsignment
        '
        Me.lblConsignment.AutoSize = True
        Me.lblConsignment.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblConsignment.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblConsignment.ForeColor = System.Drawing.Color.Navy
        Me.lblConsignment.Location = New System.Drawing.Point(124, 98)
        Me.lblConsignment.Name = "lblConsignment"
        Me.lblConsignment.Size = New System.Drawing.Size(76, 13)
        Me.lblConsignment.TabIndex = 19
        Me.lblConsignment.Text = "{Consignment}"
        '
        'lblOriginalQuantity
        '
        Me.lblOriginalQuantity.AutoSize = True
        Me.lblOriginalQuantity.Location = New System.Drawing.Point(124, 74)
        Me.lblOriginalQuantity.Name = "lblOriginalQuantity"
        Me.lblOriginalQuantity.Size = New System.Drawing.Size(89, 13)
        Me.lblOriginalQuantity.TabIndex = 18
        Me.lblOriginalQuantity.Text = "{OriginalQuantity}"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(6, 74)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(101, 13)
        Me.Label11.TabIndex = 17
        Me.Label11.Text = "Original Quantity"
        '
        'lblProductionOrder
        '
        Me.lblProductionOrder.AutoSize = True
        Me.lblProductionOrder.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblProductionOrder.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProductionOrder.ForeColor = System.Drawing.Color.Navy
        Me.lblProductionOrder.Location = New System.Drawing.Point(124, 50)
        Me.lblProductionOrder.Name = "lblProductionOrder"
        Me.lblProductionOrder.Size = New System.Drawing.Size(92, 13)
        Me.lblProductionOrder.TabIndex = 16
        Me.lblProductionOrder.Text = "{ProductionOrder}"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(6, 50)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(103, 13)
        Me.Label9.TabIndex = 15
        Me.Label9.Text = "Production Order"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(7, 98)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(79, 13)
        Me.Label8.TabIndex = 13
        Me.Label8.Text = "Consignment"
        '
        'lblParentPallet
        '
        Me.lblParentPallet.AutoSize = True
        Me.lblParentPallet.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblParentPallet.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblParentPallet.ForeColor = System.Drawing.Color.Navy
        Me.lblParentPallet.Location = New System.Drawing.Point(124, 26)
        Me.lblParentPallet.Name = "lblParentPallet"
        Me.lblParentPallet.Size = New System.Drawing.Size(72, 13)
        Me.lblParentPallet.TabIndex = 12
        Me.lblParentPallet.Text = "{ParentPallet}"
        '
        'lblParentPalletLabel
        '
        Me.lblParentPalletLabel.AutoSize = True
        Me.lblParentPalletLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblParentPalletLabel.Location = New System.Drawing.Point(6, 26)
        Me.lblParentPalletLabel.Name = "lblParentPalletLabel"
        Me.lblParentPalletLabel.Size = New System.Drawing.Size(80, 13)
        Me.lblParentPalletLabel.TabIndex = 12
        Me.lblParentPalletLabel.Text = "Parent Pallet"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lstProductionOrders)
        Me.GroupBox2.Controls.Add(Me.lblDespatch)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Location = New System.Drawing.Point(242, 256)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(231, 190)
        Me.GroupBox2.TabIndex = 60
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Destination"
        '
        'lstProductionOrders
        '
        Me.lstProductionOrders.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstProductionOrders.FormattingEnabled = True
        Me.lstProductionOrders.Location = New System.Drawing.Point(132, 50)
        Me.lstProductionOrders.Name = "lstProductionOrders"
        Me.lstProductionOrders.Size = New System.Drawing.Size(93, 134)
        Me.lstProductionOrders.TabIndex = 21
        '
        'lblDespatch
        '
        Me.lblDespatch.AutoSize = True
        Me.lblDespatch.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblDespatch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDespatch.ForeColor = System.Drawing.Color.Navy
        Me.lblDespatch.Location = New System.Drawing.Point(129, 26)
        Me.lblDespatch.Name = "lblDespatch"
        Me.lblDespatch.Size = New System.Drawing.Size(61, 13)
        Me.lblDespatch.TabIndex = 20
        Me.lblDespatch.Text = "{Despatch}"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(6, 26)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(61, 13)
        Me.Label12.TabIndex = 17
        Me.Label12.Text = "Despatch"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(6, 50)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(103, 13)
        Me.Label10.TabIndex = 16
        Me.Label10.Text = "Production Order"
        '
        'dgHistory
        '
        Me.dgHistory.AllowUserToAddRows = False
        Me.dgHistory.AllowUserToDeleteRows = False
        Me.dgHistory.AllowUserToResizeRows = False
        Me.dgHistory.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgHistory.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgHistory.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgHistory.Location = New System.Drawing.Point(3, 3)
        Me.dgHistory.MultiSelect = False
        Me.dgHistory.Name = "dgHistory"
        Me.dgHistory.ReadOnly = True
        Me.dgHistory.RowHeadersVisible = False
        Me.dgHistory.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgHistory.Size = New System.Drawing.Size(497, 266)
        Me.dgHistory.TabIndex = 0
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.lblHumidity)
        Me.GroupBox4.Controls.Add(Me.lblHumidityLabel)
        Me.GroupBox4.Controls.Add(Me.lblTemperature)
        Me.GroupBox4.Controls.Add(Me.lblTempLabel)
        Me.GroupBox4.Controls.Add(Me.lblLot)
        Me.GroupBox4.Controls.Add(Me.Label6)
        Me.GroupBox4.Controls.Add(Me.lblProductClass)
        Me.GroupBox4.Controls.Add(Me.Label13)
        Me.GroupBox4.Controls.Add(Me.lblLastQACheckNo)
        Me.GroupBox4.Controls.Add(Me.imgQAStatus)
        Me.GroupBox4.Controls.Add(Me.lblLastQACheck)
        Me.GroupBox4.Controls.Add(Me.Label7)
        Me.GroupBox4.Controls.Add(Me.lblQAStatus)
        Me.GroupBox4.Controls.Add(Me.lblQAStatusLabel)
        Me.GroupBox4.Controls.Add(Me.lblStatus)
        Me.GroupBox4.Controls.Add(Me.Label5)
        Me.GroupBox4.Controls.Add(Me.lblCurrentQty)
        Me.GroupBox4.Controls.Add(Me.lblProduct)
        Me.GroupBox4.Controls.Add(Me.lblCode)
        Me.GroupBox4.Controls.Add(Me.Label4)
        Me.GroupBox4.Controls.Add(Me.Label3)
        Me.GroupBox4.Controls.Add(Me.Label2)
        Me.GroupBox4.Location = New System.Drawing.Point(13, 35)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(453, 215)
        Me.GroupBox4.TabIndex = 62
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Details"
        '
        'lblHumidity
        '
        Me.lblHumidity.AutoSize = True
        Me.lblHumidity.Location = New System.Drawing.Point(387, 188)
        Me.lblHumidity.Name = "lblHumidity"
        Me.lblHumidity.Size = New System.Drawing.Size(55, 13)
        Me.lblHumidity.TabIndex = 21
        Me.lblHumidity.Text = "{Humidity}"
        '
        'lblHumidityLabel
        '
        Me.lblHumidityLabel.AutoSize = True
        Me.lblHumidityLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHumidityLabel.Location = New System.Drawing.Point(288, 188)
        Me.lblHumidityLabel.Name = "lblHumidityLabel"
        Me.lblHumidityLabel.Size = New System.Drawing.Size(83, 13)
        Me.lblHumidityLabel.TabIndex = 20
        Me.lblHumidityLabel.Text = "Last Humidity"
        '
        'lblTemperature
        '
        Me.lblTemperature.AutoSize = True
        Me.lblTemperature.Location = New System.Drawing.Point(118, 188)
        Me.lblTemperature.Name = "lblTemperature"
        Me.lblTemperature.Size = New System.Drawing.Size(42, 13)
        Me.lblTemperature.TabIndex = 19
        Me.lblTemperature.Text = "{Temp}"
        '
        'lblTempLabel
        '
        Me.lblTempLabel.AutoSize = True
        Me.lblTempLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTempLabel.Location = New System.Drawing.Point(7, 188)
        Me.lblTempLabel.Name = "lblTempLabel"
        Me.lblTempLabel.Size = New System.Drawing.Size(83, 13)
        Me.lblTempLabel.TabIndex = 18
        Me.lblTempLabel.Text = "Last Temp C°"
        '
        'lblLot
        '
        Me.lblLot.AutoSize = True
        Me.lblLot.Location = New System.Drawing.Point(335, 158)
        Me.lblLot.Name = "lblLot"
        Me.lblLot.Size = New System.Drawing.Size(30, 13)
        Me.lblLot.TabIndex = 17
        Me.lblLot.Text = "{Lot}"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(288, 158)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(25, 13)
        Me.Label6.TabIndex = 16
        Me.Label6.Text = "Lot"
        '
        'lblProductClass
        '
        Me.lblProductClass.AutoSize = True
        Me.lblProductClass.Location = New System.Drawing.Point(335, 105)
        Me.lblProductClass.Name = "lblProductClass"
        Me.lblProductClass.Size = New System.Drawing.Size(40, 13)
        Me.lblProductClass.TabIndex = 15
        Me.lblProductClass.Text = "{Class}"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(288, 105)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(37, 13)
        Me.Label13.TabIndex = 14
        Me.Label13.Text = "Class"
        '
        'lblLastQACheckNo
        '
        Me.lblLastQACheckNo.AutoSize = True
        Me.lblLastQACheckNo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblLastQACheckNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLastQACheckNo.ForeColor = System.Drawing.Color.Navy
        Me.lblLastQACheckNo.Location = New System.Drawing.Point(286, 130)
        Me.lblLastQACheckNo.Name = "lblLastQACheckNo"
        Me.lblLastQACheckNo.Size = New System.Drawing.Size(95, 13)
        Me.lblLastQACheckNo.TabIndex = 13
        Me.lblLastQACheckNo.Text = "{LastQACheckNo}"
        '
        'imgQAStatus
        '
        Me.imgQAStatus.Location = New System.Drawing.Point(121, 154)
        Me.imgQAStatus.Name = "imgQAStatus"
        Me.imgQAStatus.Size = New System.Drawing.Size(23, 30)
        Me.imgQAStatus.TabIndex = 12
        Me.imgQAStatus.TabStop = False
        '
        'lblLastQACheck
        '
        Me.lblLastQACheck.AutoSize = True
        Me.lblLastQACheck.Location = New System.Drawing.Point(118, 130)
        Me.lblLastQACheck.Name = "lblLastQACheck"
        Me.lblLastQACheck.Size = New System.Drawing.Size(81, 13)
        Me.lblLastQACheck.TabIndex = 11
        Me.lblLastQACheck.Text = "{LastQACheck}"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(6, 130)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(92, 13)
        Me.Label7.TabIndex = 10
        Me.Label7.Text = "Last QA Check"
        '
        'lblQAStatus
        '
        Me.lblQAStatus.AutoSize = True
        Me.lblQAStatus.Location = New System.Drawing.Point(387, 130)
        Me.lblQAStatus.Name = "lblQAStatus"
        Me.lblQAStatus.Size = New System.Drawing.Size(60, 13)
        Me.lblQAStatus.TabIndex = 9
        Me.lblQAStatus.Text = "{QAStatus}"
        Me.lblQAStatus.Visible = False
        '
        'lblQAStatusLabel
        '
        Me.lblQAStatusLabel.AutoSize = True
        Me.lblQAStatusLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQAStatusLabel.Location = New System.Drawing.Point(7, 158)
        Me.lblQAStatusLabel.Name = "lblQAStatusLabel"
        Me.lblQAStatusLabel.Size = New System.Drawing.Size(109, 13)
        Me.lblQAStatusLabel.TabIndex = 8
        Me.lblQAStatusLabel.Text = "Current QA Status"
        '
        'lblStatus
        '
        Me.lblStatus.AutoSize = True
        Me.lblStatus.Location = New System.Drawing.Point(118, 105)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(45, 13)
        Me.lblStatus.TabIndex = 7
        Me.lblStatus.Text = "{Status}"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(6, 105)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(43, 13)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "Status"
        '
        'lblCurrentQty
        '
        Me.lblCurrentQty.AutoSize = True
        Me.lblCurrentQty.Location = New System.Drawing.Point(118, 79)
        Me.lblCurrentQty.Name = "lblCurrentQty"
        Me.lblCurrentQty.Size = New System.Drawing.Size(73, 13)
        Me.lblCurrentQty.TabIndex = 5
        Me.lblCurrentQty.Text = "{Currenty Qty}"
        '
        'lblProduct
        '
        Me.lblProduct.AutoSize = True
        Me.lblProduct.Location = New System.Drawing.Point(118, 52)
        Me.lblProduct.Name = "lblProduct"
        Me.lblProduct.Size = New System.Drawing.Size(52, 13)
        Me.lblProduct.TabIndex = 4
        Me.lblProduct.Text = "{Product}"
        '
        'lblCode
        '
        Me.lblCode.AutoSize = True
        Me.lblCode.Location = New System.Drawing.Point(118, 27)
        Me.lblCode.Name = "lblCode"
        Me.lblCode.Size = New System.Drawing.Size(40, 13)
        Me.lblCode.TabIndex = 3
        Me.lblCode.Text = "{Code}"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(6, 79)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(71, 13)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Current Qty"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(6, 52)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(51, 13)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Product"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(6, 27)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(36, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Code"
        '
        'SplitContainer1
        '
        Me.SplitContainer1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(478, 0)
        Me.SplitContainer1.MinimumSize = New System.Drawing.Size(506, 461)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.tabctrlMain)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblSumQuantity)
        Me.SplitContainer1.Panel2.Controls.Add(Me.grpSelectedDetails)
        Me.SplitContainer1.Size = New System.Drawing.Size(513, 509)
        Me.SplitContainer1.SplitterDistance = 300
        Me.SplitContainer1.TabIndex = 63
        '
        'tabctrlMain
        '
        Me.tabctrlMain.Controls.Add(Me.tabHistory)
        Me.tabctrlMain.Controls.Add(Me.tabQA)
        Me.tabctrlMain.Controls.Add(Me.tabProductionChecks)
        Me.tabctrlMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabctrlMain.Location = New System.Drawing.Point(0, 0)
        Me.tabctrlMain.MinimumSize = New System.Drawing.Size(504, 270)
        Me.tabctrlMain.Name = "tabctrlMain"
        Me.tabctrlMain.SelectedIndex = 0
        Me.tabctrlMain.Size = New System.Drawing.Size(511, 298)
        Me.tabctrlMain.TabIndex = 0
        '
        'tabHistory
        '
        Me.tabHistory.Controls.Add(Me.dgHistory)
        Me.tabHistory.Location = New System.Drawing.Point(4, 22)
        Me.tabHistory.Name = "tabHistory"
        Me.tabHistory.Padding = New System.Windows.Forms.Padding(3)
        Me.tabHistory.Size = New System.Drawing.Size(503, 272)
        Me.tabHistory.TabIndex = 0
        Me.tabHistory.Text = "History"
        Me.tabHistory.UseVisualStyleBackColor = True
        '
        'tabQA
        '
        Me.tabQA.Controls.Add(Me.dgQAChecks)
        Me.tabQA.Location = New System.Drawing.Point(4, 22)
        Me.tabQA.Name = "tabQA"
        Me.tabQA.Padding = New System.Windows.Forms.Padding(3)
        Me.tabQA.Size = New System.Drawing.Size(503, 272)
        Me.tabQA.TabIndex = 1
        Me.tabQA.Text = "QA Checks (Double Click line)"
        Me.tabQA.UseVisualStyleBackColor = True
        '
        'dgQAChecks
        '
        Me.dgQAChecks.AllowUserToAddRows = False
        Me.dgQAChecks.AllowUserToDeleteRows = False
        Me.dgQAChecks.AllowUserToResizeRows = False
        Me.dgQAChecks.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgQAChecks.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgQAChecks.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgQAChecks.Location = New System.Drawing.Point(3, 3)
        Me.dgQAChecks.MultiSelect = False
        Me.dgQAChecks.Name = "dgQAChecks"
        Me.dgQAChecks.ReadOnly = True
        Me.dgQAChecks.RowHeadersVisible = False
        Me.dgQAChecks.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgQAChecks.Size = New System.Drawing.Size(497, 266)
        Me.dgQAChecks.TabIndex = 1
        '
        'tabProductionChecks
        '
        Me.tabProductionChecks.Controls.Add(Me.dgvProductionOrderChecks)
        Me.tabProductionChecks.Location = New System.Drawing.Point(4, 22)
        Me.tabProductionChecks.Name = "tabProductionChecks"
        Me.tabProductionChecks.Size = New System.Drawing.Size(503, 272)
        Me.tabProductionChecks.TabIndex = 2
        Me.tabProductionChecks.Text = "Production Order QA Checks (Double Click line)"
        Me.tabProductionChecks.UseVisualStyleBackColor = True
        '
        'dgvProductionOrderChecks
        '
        Me.dgvProductionOrderChecks.AllowUserToAddRows = False
        Me.dgvProductionOrderChecks.AllowUserToDeleteRows = False
        Me.dgvProductionOrderChecks.AllowUserToResizeRows = False
        Me.dgvProductionOrderChecks.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgvProductionOrderChecks.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvProductionOrderChecks.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvProductionOrderChecks.Location = New System.Drawing.Point(0, 0)
        Me.dgvProductionOrderChecks.MultiSelect = False
        Me.dgvProductionOrderChecks.Name = "dgvProductionOrderChecks"
        Me.dgvProductionOrderChecks.ReadOnly = True
        Me.dgvProductionOrderChecks.RowHeadersVisible = False
        Me.dgvProductionOrderChecks.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvProductionOrderChecks.Size = New System.Drawing.Size(503, 272)
        Me.dgvProductionOrderChecks.TabIndex = 2
        '
        'lblSumQuantity
        '
        Me.lblSumQuantity.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.lblSumQuantity.AutoSize = True
        Me.lblSumQuantity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSumQuantity.Location = New System.Drawing.Point(60, 184)
        Me.lblSumQuantity.Name = "lblSumQuantity"
        Me.lblSumQuantity.Size = New System.Drawing.Size(102, 13)
        Me.lblSumQuantity.TabIndex = 63
        Me.lblSumQuantity.Text = "<SumQuantities>"
        Me.lblSumQuantity.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'grpSelectedDetails
        '
        Me.grpSelectedDetails.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpSelectedDetails.Controls.Add(Me.dgSelectedDetails)
        Me.grpSelectedDetails.Location = New System.Drawing.Point(3, 3)
        Me.grpSelectedDetails.Name = "grpSelectedDetails"
        Me.grpSelectedDetails.Size = New System.Drawing.Size(505, 178)
        Me.grpSelectedDetails.TabIndex = 62
        Me.grpSelectedDetails.TabStop = False
        '
        'dgSelectedDetails
        '
        Me.dgSelectedDetails.AllowUserToAddRows = False
        Me.dgSelectedDetails.AllowUserToDeleteRows = False
        Me.dgSelectedDetails.AllowUserToResizeRows = False
        Me.dgSelectedDetails.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgSelectedDetails.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgSelectedDetails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgSelectedDetails.Location = New System.Drawing.Point(3, 16)
        Me.dgSelectedDetails.MultiSelect = False
        Me.dgSelectedDetails.Name = "dgSelectedDetails"
        Me.dgSelectedDetails.ReadOnly = True
        Me.dgSelectedDetails.RowHeadersVisible = False
        Me.dgSelectedDetails.Size = New System.Drawing.Size(499, 159)
        Me.dgSelectedDetails.TabIndex = 0
        '
        'cmdTimeMachine
        '
        Me.cmdTimeMachine.Location = New System.Drawing.Point(58, 77)
        Me.cmdTimeMachine.Name = "cmdTimeMachine"
        Me.cmdTimeMachine.Size = New System.Drawing.Size(89, 20)
        Me.cmdTimeMachine.TabIndex = 64
        Me.cmdTimeMachine.Text = "Admin Only"
        Me.cmdTimeMachine.UseVisualStyleBackColor = True
        Me.cmdTimeMachine.Visible = False
        '
        'cmdPackagingTrace
        '
        Me.cmdPackagingTrace.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPackagingTrace.BackColor = System.Drawing.Color.SteelBlue
        Me.cmdPackagingTrace.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdPackagingTrace.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPackagingTrace.ForeColor = System.Drawing.Color.White
        Me.cmdPackagingTrace.Image = My.Resources.Resources.Search
        Me.cmdPackagingTrace.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdPackagingTrace.Location = New System.Drawing.Point(1099, 47)
        Me.cmdPackagingTrace.Name = "cmdPackagingTrace"
        Me.cmdPackagingTrace.Size = New System.Drawing.Size(134, 50)
        Me.cmdPackagingTrace.TabIndex = 65
        Me.cmdPackagingTrace.Text = "PACKAGING TRACE"
        Me.cmdPackagingTrace.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdPackagingTrace.UseVisualStyleBackColor = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.SplitContainer1)
        Me.Panel1.Controls.Add(Me.Panel3)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(254, 106)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(991, 509)
        Me.Panel1.TabIndex = 66
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.GroupBox1)
        Me.Panel3.Controls.Add(Me.GroupBox2)
        Me.Panel3.Controls.Add(Me.GroupBox4)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.MinimumSize = New System.Drawing.Size(478, 461)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(478, 509)
        Me.Panel3.TabIndex = 64
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.DimGray
        Me.Panel2.Controls.Add(Me.cmdProductionTrace)
        Me.Panel2.Controls.Add(Me.cmdConsignmentTrace)
        Me.Panel2.Controls.Add(Me.chkAutoPrint)
        Me.Panel2.Controls.Add(Me.cmdPrint)
        Me.Panel2.Controls.Add(Me.Panel4)
        Me.Panel2.Controls.Add(Me.cmdSalesOrder)
        Me.Panel2.Controls.Add(Me.txtPallet)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.cmdTimeMachine)
        Me.Panel2.Controls.Add(Me.cmdPackagingTrace)
        Me.Panel2.Controls.Add(Me.cmdTrace)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1245, 106)
        Me.Panel2.TabIndex = 64
        '
        'cmdProductionTrace
        '
        Me.cmdProductionTrace.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdProductionTrace.BackColor = System.Drawing.Color.SteelBlue
        Me.cmdProductionTrace.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdProductionTrace.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdProductionTrace.ForeColor = System.Drawing.Color.White
        Me.cmdProductionTrace.Image = My.Resources.Resources.Search
        Me.cmdProductionTrace.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdProductionTrace.Location = New System.Drawing.Point(768, 47)
        Me.cmdProductionTrace.Name = "cmdProductionTrace"
        Me.cmdProductionTrace.Size = New System.Drawing.Size(145, 50)
        Me.cmdProductionTrace.TabIndex = 114
        Me.cmdProductionTrace.Text = "PRODUCTION TRACE"
        Me.cmdProductionTrace.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdProductionTrace.UseVisualStyleBackColor = False
        '
        'cmdConsignmentTrace
        '
        Me.cmdConsignmentTrace.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdConsignmentTrace.BackColor = System.Drawing.Color.SteelBlue
        Me.cmdConsignmentTrace.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdConsignmentTrace.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdConsignmentTrace.ForeColor = System.Drawing.Color.White
        Me.cmdConsignmentTrace.Image = My.Resources.Resources.Search
        Me.cmdConsignmentTrace.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdConsignmentTrace.Location = New System.Drawing.Point(596, 47)
        Me.cmdConsignmentTrace.Name = "cmdConsignmentTrace"
        Me.cmdConsignmentTrace.Size = New System.Drawing.Size(155, 50)
        Me.cmdConsignmentTrace.TabIndex = 113
        Me.cmdConsignmentTrace.Text = "CONSIGNMENT TRACE"
        Me.cmdConsignmentTrace.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdConsignmentTrace.UseVisualStyleBackColor = False
        '
        'chkAutoPrint
        '
        Me.chkAutoPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkAutoPrint.AutoSize = True
        Me.chkAutoPrint.BackColor = System.Drawing.Color.DimGray
        Me.chkAutoPrint.Checked = My.MySettings.Default.PrintReport
        Me.chkAutoPrint.DataBindings.Add(New System.Windows.Forms.Binding("Checked", My.MySettings.Default, "PrintReport", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.chkAutoPrint.ForeColor = System.Drawing.Color.White
        Me.chkAutoPrint.Location = New System.Drawing.Point(508, 78)
        Me.chkAutoPrint.Name = "chkAutoPrint"
        Me.chkAutoPrint.Size = New System.Drawing.Size(72, 17)
        Me.chkAutoPrint.TabIndex = 112
        Me.chkAutoPrint.Text = "Auto Print"
        Me.chkAutoPrint.UseVisualStyleBackColor = False
        '
        'cmdPrint
        '
        Me.cmdPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPrint.BackColor = System.Drawing.Color.BurlyWood
        Me.cmdPrint.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdPrint.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPrint.ForeColor = System.Drawing.Color.White
        Me.cmdPrint.Image = My.Resources.Resources.print
        Me.cmdPrint.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdPrint.Location = New System.Drawing.Point(412, 46)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.Size = New System.Drawing.Size(90, 50)
        Me.cmdPrint.TabIndex = 111
        Me.cmdPrint.Text = "PRINT"
        Me.cmdPrint.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdPrint.UseVisualStyleBackColor = False
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Panel4.Controls.Add(Me.lblTraceability)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel4.Location = New System.Drawing.Point(0, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(1245, 41)
        Me.Panel4.TabIndex = 68
        '
        'cmdSalesOrder
        '
        Me.cmdSalesOrder.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSalesOrder.BackColor = System.Drawing.Color.SteelBlue
        Me.cmdSalesOrder.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSalesOrder.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSalesOrder.ForeColor = System.Drawing.Color.White
        Me.cmdSalesOrder.Image = My.Resources.Resources.Search
        Me.cmdSalesOrder.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdSalesOrder.Location = New System.Drawing.Point(928, 47)
        Me.cmdSalesOrder.Name = "cmdSalesOrder"
        Me.cmdSalesOrder.Size = New System.Drawing.Size(155, 50)
        Me.cmdSalesOrder.TabIndex = 67
        Me.cmdSalesOrder.Text = "SALES ORDER TRACE"
        Me.cmdSalesOrder.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdSalesOrder.UseVisualStyleBackColor = False
        '
        'pnlProductionOrder
        '
        Me.pnlProductionOrder.Controls.Add(Me.grpProductionOrder)
        Me.pnlProductionOrder.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlProductionOrder.Location = New System.Drawing.Point(0, 106)
        Me.pnlProductionOrder.Name = "pnlProductionOrder"
        Me.pnlProductionOrder.Size = New System.Drawing.Size(254, 509)
        Me.pnlProductionOrder.TabIndex = 63
        Me.pnlProductionOrder.Visible = False
        '
        'grpProductionOrder
        '
        Me.grpProductionOrder.Controls.Add(Me.dgvProductionOrder)
        Me.grpProductionOrder.Controls.Add(Me.Panel5)
        Me.grpProductionOrder.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpProductionOrder.Location = New System.Drawing.Point(0, 0)
        Me.grpProductionOrder.Name = "grpProductionOrder"
        Me.grpProductionOrder.Size = New System.Drawing.Size(254, 509)
        Me.grpProductionOrder.TabIndex = 0
        Me.grpProductionOrder.TabStop = False
        Me.grpProductionOrder.Text = "Production Order"
        '
        'dgvProductionOrder
        '
        Me.dgvProductionOrder.AllowUserToAddRows = False
        Me.dgvProductionOrder.AllowUserToDeleteRows = False
        Me.dgvProductionOrder.AllowUserToResizeColumns = False
        Me.dgvProductionOrder.AllowUserToResizeRows = False
        Me.dgvProductionOrder.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.DisplayedCells
        Me.dgvProductionOrder.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvProductionOrder.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvProductionOrder.Location = New System.Drawing.Point(3, 116)
        Me.dgvProductionOrder.MultiSelect = False
        Me.dgvProductionOrder.Name = "dgvProductionOrder"
        Me.dgvProductionOrder.ReadOnly = True
        Me.dgvProductionOrder.RowHeadersVisible = False
        Me.dgvProductionOrder.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvProductionOrder.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvProductionOrder.Size = New System.Drawing.Size(248, 390)
        Me.dgvProductionOrder.TabIndex = 4
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.lblBelbevikWasteAverage)
        Me.Panel5.Controls.Add(Me.lblBelbevikWasteAverage_Display)
        Me.Panel5.Controls.Add(Me.lblProductionProductHeader)
        Me.Panel5.Controls.Add(Me.lblProdOrderProduct)
        Me.Panel5.Controls.Add(Me.lblProdOrderNo)
        Me.Panel5.Controls.Add(Me.Label14)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel5.Location = New System.Drawing.Point(3, 16)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(248, 100)
        Me.Panel5.TabIndex = 5
        '
        'lblBelbevikWasteAverage
        '
        Me.lblBelbevikWasteAverage.AutoSize = True
        Me.lblBelbevikWasteAverage.Location = New System.Drawing.Point(99, 71)
        Me.lblBelbevikWasteAverage.Name = "lblBelbevikWasteAverage"
        Me.lblBelbevikWasteAverage.Size = New System.Drawing.Size(72, 26)
        Me.lblBelbevikWasteAverage.TabIndex = 5
        Me.lblBelbevikWasteAverage.Text = "{Average Belbevik " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Waste}"
        Me.lblBelbevikWasteAverage.Visible = False
        '
        'lblBelbevikWasteAverage_Display
        '
        Me.lblBelbevikWasteAverage_Display.AutoSize = True
        Me.lblBelbevikWasteAverage_Display.Location = New System.Drawing.Point(9, 71)
        Me.lblBelbevikWasteAverage_Display.Name = "lblBelbevikWasteAverage_Display"
        Me.lblBelbevikWasteAverage_Display.Size = New System.Drawing.Size(68, 26)
        Me.lblBelbevikWasteAverage_Display.TabIndex = 4
        Me.lblBelbevikWasteAverage_Display.Text = "Average Belbevik " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Waste %"
        Me.lblBelbevikWasteAverage_Display.Visible = False
        '
        'lblProductionProductHeader
        '
        Me.lblProductionProductHeader.AutoSize = True
        Me.lblProductionProductHeader.Location = New System.Drawing.Point(9, 46)
        Me.lblProductionProductHeader.Name = "lblProductionProductHeader"
        Me.lblProductionProductHeader.Size = New System.Drawing.Size(44, 13)
        Me.lblProductionProductHeader.TabIndex = 2
        Me.lblProductionProductHeader.Text = "Product"
        '
        'lblProdOrderProduct
        '
        Me.lblProdOrderProduct.AutoSize = True
        Me.lblProdOrderProduct.Location = New System.Drawing.Point(99, 46)
        Me.lblProdOrderProduct.Name = "lblProdOrderProduct"
        Me.lblProdOrderProduct.Size = New System.Drawing.Size(52, 13)
        Me.lblProdOrderProduct.TabIndex = 3
        Me.lblProdOrderProduct.Text = "{Product}"
        '
        'lblProdOrderNo
        '
        Me.lblProdOrderNo.AutoSize = True
        Me.lblProdOrderNo.Location = New System.Drawing.Point(99, 19)
        Me.lblProdOrderNo.Name = "lblProdOrderNo"
        Me.lblProdOrderNo.Size = New System.Drawing.Size(58, 13)
        Me.lblProdOrderNo.TabIndex = 1
        Me.lblProdOrderNo.Text = "{Order No}"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(9, 19)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(50, 13)
        Me.Label14.TabIndex = 0
        Me.Label14.Text = "Order No"
        '
        'frmTraceability
        '
        Me.AcceptButton = Me.cmdTrace
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1245, 615)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.pnlProductionOrder)
        Me.Controls.Add(Me.Panel2)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(1150, 600)
        Me.Name = "frmTraceability"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Traceability || QA | Traceability | Traceability"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.dgHistory, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.imgQAStatus, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel2.PerformLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.tabctrlMain.ResumeLayout(False)
        Me.tabHistory.ResumeLayout(False)
        Me.tabQA.ResumeLayout(False)
        CType(Me.dgQAChecks, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabProductionChecks.ResumeLayout(False)
        CType(Me.dgvProductionOrderChecks, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpSelectedDetails.ResumeLayout(False)
        CType(Me.dgSelectedDetails, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.pnlProductionOrder.ResumeLayout(False)
        Me.grpProductionOrder.ResumeLayout(False)
        CType(Me.dgvProductionOrder, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblTraceability As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdTrace As System.Windows.Forms.Button
    Friend WithEvents txtPallet As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents dgHistory As System.Windows.Forms.DataGridView
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents lblProduct As System.Windows.Forms.Label
    Friend WithEvents lblCode As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblCurrentQty As System.Windows.Forms.Label
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblQAStatus As System.Windows.Forms.Label
    Friend WithEvents lblQAStatusLabel As System.Windows.Forms.Label
    Friend WithEvents lblLastQACheck As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblParentPallet As System.Windows.Forms.Label
    Friend WithEvents lblParentPalletLabel As System.Windows.Forms.Label
    Friend WithEvents lblOriginalQuantity As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents lblProductionOrder As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents lblDespatch As System.Windows.Forms.Label
    Friend WithEvents lstProductionOrders As System.Windows.Forms.ListBox
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents grpSelectedDetails As System.Windows.Forms.GroupBox
    Friend WithEvents dgSelectedDetails As System.Windows.Forms.DataGridView
    Friend WithEvents imgQAStatus As System.Windows.Forms.PictureBox
    Friend WithEvents lblConsignment As System.Windows.Forms.Label
    Friend WithEvents lblLastQACheckNo As System.Windows.Forms.Label
    Friend WithEvents lblProductClass As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents lblLot As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cmdTimeMachine As System.Windows.Forms.Button
    Friend WithEvents tabctrlMain As System.Windows.Forms.TabControl
    Friend WithEvents tabHistory As System.Windows.Forms.TabPage
    Friend WithEvents tabQA As System.Windows.Forms.TabPage
    Friend WithEvents dgQAChecks As System.Windows.Forms.DataGridView
    Friend WithEvents cmdPackagingTrace As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents pnlProductionOrder As System.Windows.Forms.Panel
    Friend WithEvents grpProductionOrder As System.Windows.Forms.GroupBox
    Friend WithEvents dgvProductionOrder As System.Windows.Forms.DataGridView
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents lblProductionProductHeader As System.Windows.Forms.Label
    Friend WithEvents lblProdOrderProduct As System.Windows.Forms.Label
    Friend WithEvents lblProdOrderNo As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents cmdSalesOrder As System.Windows.Forms.Button
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents chkAutoPrint As System.Windows.Forms.CheckBox
    Friend WithEvents cmdPrint As System.Windows.Forms.Button
    Friend WithEvents tabProductionChecks As System.Windows.Forms.TabPage
    Friend WithEvents dgvProductionOrderChecks As System.Windows.Forms.DataGridView
    Friend WithEvents cmdConsignmentTrace As System.Windows.Forms.Button
    Friend WithEvents lblBelbevikWasteAverage As Label
    Friend WithEvents lblBelbevikWasteAverage_Display As Label
    Friend WithEvents cmdProductionTrace As Button
    Friend WithEvents lblTempLabel As Label
    Friend WithEvents lblTemperature As Label
    Friend WithEvents lblHumidity As Label
    Friend WithEvents lblHumidityLabel As Label
    Friend WithEvents lblSumQuantity As Label
End Class
