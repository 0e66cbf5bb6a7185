<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.pnlHeader = New System.Windows.Forms.Panel()
        Me.cmdPrint = New System.Windows.Forms.Button()
        Me.cboStockSource = New System.Windows.Forms.ComboBox()
        Me.lblStockSource = New System.Windows.Forms.Label()
        Me.cmdMassStock = New System.Windows.Forms.Button()
        Me.cmdImportPreviousData = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.lblKey_ReadOnly = New System.Windows.Forms.Label()
        Me.lblKey_Order = New System.Windows.Forms.Label()
        Me.lblKey_OrderFulfilled = New System.Windows.Forms.Label()
        Me.lblKey_Insufficient = New System.Windows.Forms.Label()
        Me.lblKey_Forecast = New System.Windows.Forms.Label()
        Me.lblKey_ForecastFulfilled = New System.Windows.Forms.Label()
        Me.lblKey_Yesterdays = New System.Windows.Forms.Label()
        Me.lblKey_MassStock = New System.Windows.Forms.Label()
        Me.lblKey_ManualEntry = New System.Windows.Forms.Label()
        Me.cboProductGroup = New System.Windows.Forms.ComboBox()
        Me.lblProductGroup = New System.Windows.Forms.Label()
        Me.lblCustomer = New System.Windows.Forms.Label()
        Me.cboCustomer = New System.Windows.Forms.ComboBox()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.pnlTitle = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.txtSearch = New System.Windows.Forms.TextBox()
        Me.cmdSearch = New System.Windows.Forms.Button()
        Me.lblSearch = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.dgvForecasting = New System.Windows.Forms.DataGridView()
        Me.pnlHeader.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.pnlTitle.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.dgvForecasting, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlHeader
        '
        Me.pnlHeader.BackColor = System.Drawing.Color.DimGray
        Me.pnlHeader.Controls.Add(Me.cmdPrint)
        Me.pnlHeader.Controls.Add(Me.cboStockSource)
        Me.pnlHeader.Controls.Add(Me.lblStockSource)
        Me.pnlHeader.Controls.Add(Me.cmdMassStock)
        Me.pnlHeader.Controls.Add(Me.cmdImportPreviousData)
        Me.pnlHeader.Controls.Add(Me.Label1)
        Me.pnlHeader.Controls.Add(Me.FlowLayoutPanel1)
        Me.pnlHeader.Controls.Add(Me.cboProductGroup)
        Me.pnlHeader.Controls.Add(Me.lblProductGroup)
        Me.pnlHeader.Controls.Add(Me.lblCustomer)
        Me.pnlHeader.Controls.Add(Me.cboCustomer)
        Me.pnlHeader.Controls.Add(Me.cmdSave)
        Me.pnlHeader.Controls.Add(Me.pnlTitle)
        Me.pnlHeader.Controls.Add(Me.cmdCancel)
        Me.pnlHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlHeader.Enabled = False
        Me.pnlHeader.Location = New System.Drawing.Point(0, 0)
        Me.pnlHeader.Name = "pnlHeader"
        Me.pnlHeader.Size = New System.Drawing.Size(1329, 126)
        Me.pnlHeader.TabIndex = 3
        '
        'cmdPrint
        '
        Me.cmdPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPrint.BackColor = System.Drawing.Color.PowderBlue
        Me.cmdPrint.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdPrint.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPrint.Image = Global.Standalone_Forecasting.My.Resources.Resources.print
        Me.cmdPrint.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdPrint.Location = New System.Drawing.Point(1134, 55)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.Size = New System.Drawing.Size(91, 50)
        Me.cmdPrint.TabIndex = 24
        Me.cmdPrint.Text = "PRINT"
        Me.cmdPrint.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdPrint.UseVisualStyleBackColor = False
        '
        'cboStockSource
        '
        Me.cboStockSource.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStockSource.FormattingEnabled = True
        Me.cboStockSource.Location = New System.Drawing.Point(418, 100)
        Me.cboStockSource.Name = "cboStockSource"
        Me.cboStockSource.Size = New System.Drawing.Size(186, 21)
        Me.cboStockSource.TabIndex = 23
        '
        'lblStockSource
        '
        Me.lblStockSource.AutoSize = True
        Me.lblStockSource.ForeColor = System.Drawing.Color.White
        Me.lblStockSource.Location = New System.Drawing.Point(302, 103)
        Me.lblStockSource.Name = "lblStockSource"
        Me.lblStockSource.Size = New System.Drawing.Size(110, 13)
        Me.lblStockSource.TabIndex = 22
        Me.lblStockSource.Text = "Todays Stock Source"
        '
        'cmdMassStock
        '
        Me.cmdMassStock.BackColor = System.Drawing.Color.Wheat
        Me.cmdMassStock.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdMassStock.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMassStock.Image = Global.Standalone_Forecasting.My.Resources.Resources.compilebasic
        Me.cmdMassStock.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdMassStock.Location = New System.Drawing.Point(108, 55)
        Me.cmdMassStock.Name = "cmdMassStock"
        Me.cmdMassStock.Size = New System.Drawing.Size(188, 50)
        Me.cmdMassStock.TabIndex = 21
        Me.cmdMassStock.Text = "IMPORT FROM MASS STOCK"
        Me.cmdMassStock.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdMassStock.UseVisualStyleBackColor = False
        '
        'cmdImportPreviousData
        '
        Me.cmdImportPreviousData.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdImportPreviousData.BackColor = System.Drawing.Color.Wheat
        Me.cmdImportPreviousData.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdImportPreviousData.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdImportPreviousData.Image = Global.Standalone_Forecasting.My.Resources.Resources.compilebasic
        Me.cmdImportPreviousData.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdImportPreviousData.Location = New System.Drawing.Point(1009, 55)
        Me.cmdImportPreviousData.Name = "cmdImportPreviousData"
        Me.cmdImportPreviousData.Size = New System.Drawing.Size(119, 50)
        Me.cmdImportPreviousData.TabIndex = 20
        Me.cmdImportPreviousData.Text = "REIMPORT DATA"
        Me.cmdImportPreviousData.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdImportPreviousData.UseVisualStyleBackColor = False
        Me.cmdImportPreviousData.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.DimGray
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(614, 47)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(25, 13)
        Me.Label1.TabIndex = 19
        Me.Label1.Text = "Key"
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Controls.Add(Me.lblKey_ReadOnly)
        Me.FlowLayoutPanel1.Controls.Add(Me.lblKey_Order)
        Me.FlowLayoutPanel1.Controls.Add(Me.lblKey_OrderFulfilled)
        Me.FlowLayoutPanel1.Controls.Add(Me.lblKey_Insufficient)
        Me.FlowLayoutPanel1.Controls.Add(Me.lblKey_Forecast)
        Me.FlowLayoutPanel1.Controls.Add(Me.lblKey_ForecastFulfilled)
        Me.FlowLayoutPanel1.Controls.Add(Me.lblKey_Yesterdays)
        Me.FlowLayoutPanel1.Controls.Add(Me.lblKey_MassStock)
        Me.FlowLayoutPanel1.Controls.Add(Me.lblKey_ManualEntry)
        Me.FlowLayoutPanel1.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(645, 47)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(358, 69)
        Me.FlowLayoutPanel1.TabIndex = 18
        '
        'lblKey_ReadOnly
        '
        Me.lblKey_ReadOnly.BackColor = System.Drawing.Color.AliceBlue
        Me.lblKey_ReadOnly.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblKey_ReadOnly.Location = New System.Drawing.Point(3, 0)
        Me.lblKey_ReadOnly.Name = "lblKey_ReadOnly"
        Me.lblKey_ReadOnly.Padding = New System.Windows.Forms.Padding(2)
        Me.lblKey_ReadOnly.Size = New System.Drawing.Size(101, 23)
        Me.lblKey_ReadOnly.TabIndex = 1
        Me.lblKey_ReadOnly.Text = "Read Only"
        Me.lblKey_ReadOnly.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblKey_Order
        '
        Me.lblKey_Order.BackColor = System.Drawing.Color.AliceBlue
        Me.lblKey_Order.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblKey_Order.Location = New System.Drawing.Point(3, 23)
        Me.lblKey_Order.Name = "lblKey_Order"
        Me.lblKey_Order.Padding = New System.Windows.Forms.Padding(2)
        Me.lblKey_Order.Size = New System.Drawing.Size(101, 23)
        Me.lblKey_Order.TabIndex = 2
        Me.lblKey_Order.Text = "Blank Orders"
        Me.lblKey_Order.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblKey_OrderFulfilled
        '
        Me.lblKey_OrderFulfilled.BackColor = System.Drawing.Color.AliceBlue
        Me.lblKey_OrderFulfilled.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblKey_OrderFulfilled.Location = New System.Drawing.Point(3, 46)
        Me.lblKey_OrderFulfilled.Name = "lblKey_OrderFulfilled"
        Me.lblKey_OrderFulfilled.Padding = New System.Windows.Forms.Padding(2)
        Me.lblKey_OrderFulfilled.Size = New System.Drawing.Size(101, 23)
        Me.lblKey_OrderFulfilled.TabIndex = 7
        Me.lblKey_OrderFulfilled.Text = "Order Fulfilled"
        Me.lblKey_OrderFulfilled.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblKey_Insufficient
        '
        Me.lblKey_Insufficient.BackColor = System.Drawing.Color.AliceBlue
        Me.lblKey_Insufficient.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblKey_Insufficient.Location = New System.Drawing.Point(110, 0)
        Me.lblKey_Insufficient.Name = "lblKey_Insufficient"
        Me.lblKey_Insufficient.Padding = New System.Windows.Forms.Padding(2)
        Me.lblKey_Insufficient.Size = New System.Drawing.Size(101, 23)
        Me.lblKey_Insufficient.TabIndex = 9
        Me.lblKey_Insufficient.Text = "Insufficient"
        Me.lblKey_Insufficient.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblKey_Forecast
        '
        Me.lblKey_Forecast.BackColor = System.Drawing.Color.AliceBlue
        Me.lblKey_Forecast.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblKey_Forecast.Location = New System.Drawing.Point(110, 23)
        Me.lblKey_Forecast.Name = "lblKey_Forecast"
        Me.lblKey_Forecast.Padding = New System.Windows.Forms.Padding(2)
        Me.lblKey_Forecast.Size = New System.Drawing.Size(101, 23)
        Me.lblKey_Forecast.TabIndex = 3
        Me.lblKey_Forecast.Text = "Blank Forecast"
        Me.lblKey_Forecast.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblKey_ForecastFulfilled
        '
        Me.lblKey_ForecastFulfilled.BackColor = System.Drawing.Color.AliceBlue
        Me.lblKey_ForecastFulfilled.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblKey_ForecastFulfilled.Location = New System.Drawing.Point(110, 46)
        Me.lblKey_ForecastFulfilled.Name = "lblKey_ForecastFulfilled"
        Me.lblKey_ForecastFulfilled.Padding = New System.Windows.Forms.Padding(2)
        Me.lblKey_ForecastFulfilled.Size = New System.Drawing.Size(101, 23)
        Me.lblKey_ForecastFulfilled.TabIndex = 8
        Me.lblKey_ForecastFulfilled.Text = "Forecast Fulfilled"
        Me.lblKey_ForecastFulfilled.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblKey_Yesterdays
        '
        Me.lblKey_Yesterdays.BackColor = System.Drawing.Color.AliceBlue
        Me.lblKey_Yesterdays.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblKey_Yesterdays.Location = New System.Drawing.Point(217, 0)
        Me.lblKey_Yesterdays.Name = "lblKey_Yesterdays"
        Me.lblKey_Yesterdays.Padding = New System.Windows.Forms.Padding(2)
        Me.lblKey_Yesterdays.Size = New System.Drawing.Size(127, 23)
        Me.lblKey_Yesterdays.TabIndex = 4
        Me.lblKey_Yesterdays.Text = "Default Stock"
        Me.lblKey_Yesterdays.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblKey_MassStock
        '
        Me.lblKey_MassStock.BackColor = System.Drawing.Color.AliceBlue
        Me.lblKey_MassStock.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblKey_MassStock.Location = New System.Drawing.Point(217, 23)
        Me.lblKey_MassStock.Name = "lblKey_MassStock"
        Me.lblKey_MassStock.Padding = New System.Windows.Forms.Padding(2)
        Me.lblKey_MassStock.Size = New System.Drawing.Size(127, 23)
        Me.lblKey_MassStock.TabIndex = 5
        Me.lblKey_MassStock.Text = "Mass Stock"
        Me.lblKey_MassStock.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblKey_ManualEntry
        '
        Me.lblKey_ManualEntry.BackColor = System.Drawing.Color.AliceBlue
        Me.lblKey_ManualEntry.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblKey_ManualEntry.Location = New System.Drawing.Point(217, 46)
        Me.lblKey_ManualEntry.Name = "lblKey_ManualEntry"
        Me.lblKey_ManualEntry.Padding = New System.Windows.Forms.Padding(2)
        Me.lblKey_ManualEntry.Size = New System.Drawing.Size(127, 23)
        Me.lblKey_ManualEntry.TabIndex = 6
        Me.lblKey_ManualEntry.Text = "Manually Entered Stock"
        Me.lblKey_ManualEntry.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cboProductGroup
        '
        Me.cboProductGroup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProductGroup.FormattingEnabled = True
        Me.cboProductGroup.Location = New System.Drawing.Point(418, 73)
        Me.cboProductGroup.Name = "cboProductGroup"
        Me.cboProductGroup.Size = New System.Drawing.Size(186, 21)
        Me.cboProductGroup.TabIndex = 17
        '
        'lblProductGroup
        '
        Me.lblProductGroup.AutoSize = True
        Me.lblProductGroup.ForeColor = System.Drawing.Color.White
        Me.lblProductGroup.Location = New System.Drawing.Point(302, 76)
        Me.lblProductGroup.Name = "lblProductGroup"
        Me.lblProductGroup.Size = New System.Drawing.Size(76, 13)
        Me.lblProductGroup.TabIndex = 16
        Me.lblProductGroup.Text = "Product Group"
        '
        'lblCustomer
        '
        Me.lblCustomer.AutoSize = True
        Me.lblCustomer.ForeColor = System.Drawing.Color.White
        Me.lblCustomer.Location = New System.Drawing.Point(302, 47)
        Me.lblCustomer.Name = "lblCustomer"
        Me.lblCustomer.Size = New System.Drawing.Size(51, 13)
        Me.lblCustomer.TabIndex = 15
        Me.lblCustomer.Text = "Customer"
        '
        'cboCustomer
        '
        Me.cboCustomer.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCustomer.FormattingEnabled = True
        Me.cboCustomer.Location = New System.Drawing.Point(418, 44)
        Me.cboCustomer.Name = "cboCustomer"
        Me.cboCustomer.Size = New System.Drawing.Size(186, 21)
        Me.cboCustomer.TabIndex = 14
        '
        'cmdSave
        '
        Me.cmdSave.BackColor = System.Drawing.Color.PowderBlue
        Me.cmdSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSave.Image = Global.Standalone_Forecasting.My.Resources.Resources.save_small
        Me.cmdSave.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdSave.Location = New System.Drawing.Point(12, 55)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(90, 50)
        Me.cmdSave.TabIndex = 13
        Me.cmdSave.Text = "SAVE"
        Me.cmdSave.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdSave.UseVisualStyleBackColor = False
        '
        'pnlTitle
        '
        Me.pnlTitle.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.pnlTitle.Controls.Add(Me.Panel1)
        Me.pnlTitle.Controls.Add(Me.lblTitle)
        Me.pnlTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTitle.Location = New System.Drawing.Point(0, 0)
        Me.pnlTitle.Name = "pnlTitle"
        Me.pnlTitle.Size = New System.Drawing.Size(1329, 38)
        Me.pnlTitle.TabIndex = 2
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.Controls.Add(Me.txtSearch)
        Me.Panel1.Controls.Add(Me.cmdSearch)
        Me.Panel1.Controls.Add(Me.lblSearch)
        Me.Panel1.Location = New System.Drawing.Point(1027, 10)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(290, 23)
        Me.Panel1.TabIndex = 17
        '
        'txtSearch
        '
        Me.txtSearch.Location = New System.Drawing.Point(48, 1)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(210, 20)
        Me.txtSearch.TabIndex = 15
        '
        'cmdSearch
        '
        Me.cmdSearch.BackColor = System.Drawing.Color.PowderBlue
        Me.cmdSearch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSearch.Image = Global.Standalone_Forecasting.My.Resources.Resources.Search
        Me.cmdSearch.Location = New System.Drawing.Point(264, 1)
        Me.cmdSearch.Name = "cmdSearch"
        Me.cmdSearch.Size = New System.Drawing.Size(20, 20)
        Me.cmdSearch.TabIndex = 16
        Me.cmdSearch.UseVisualStyleBackColor = False
        '
        'lblSearch
        '
        Me.lblSearch.AutoSize = True
        Me.lblSearch.ForeColor = System.Drawing.Color.White
        Me.lblSearch.Location = New System.Drawing.Point(1, 4)
        Me.lblSearch.Name = "lblSearch"
        Me.lblSearch.Size = New System.Drawing.Size(41, 13)
        Me.lblSearch.TabIndex = 14
        Me.lblSearch.Text = "Search"
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblTitle.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(8, 10)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(153, 23)
        Me.lblTitle.TabIndex = 13
        Me.lblTitle.Text = "FORECASTING"
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.BackColor = System.Drawing.Color.LightSalmon
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.Image = CType(resources.GetObject("cmdCancel.Image"), System.Drawing.Image)
        Me.cmdCancel.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdCancel.Location = New System.Drawing.Point(1231, 55)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(90, 50)
        Me.cmdCancel.TabIndex = 12
        Me.cmdCancel.Text = "CANCEL"
        Me.cmdCancel.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'dgvForecasting
        '
        Me.dgvForecasting.AllowUserToAddRows = False
        Me.dgvForecasting.AllowUserToDeleteRows = False
        Me.dgvForecasting.AllowUserToResizeRows = False
        Me.dgvForecasting.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.DisplayedCells
        Me.dgvForecasting.BackgroundColor = System.Drawing.Color.White
        Me.dgvForecasting.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvForecasting.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvForecasting.Location = New System.Drawing.Point(0, 126)
        Me.dgvForecasting.MultiSelect = False
        Me.dgvForecasting.Name = "dgvForecasting"
        Me.dgvForecasting.RowHeadersVisible = False
        Me.dgvForecasting.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.dgvForecasting.Size = New System.Drawing.Size(1329, 235)
        Me.dgvForecasting.TabIndex = 4
        '
        'frmMain
        '
        Me.AcceptButton = Me.cmdSearch
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1329, 361)
        Me.Controls.Add(Me.dgvForecasting)
        Me.Controls.Add(Me.pnlHeader)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Forecasting || External | Standalone Forecasting | Main"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.pnlHeader.ResumeLayout(False)
        Me.pnlHeader.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.pnlTitle.ResumeLayout(False)
        Me.pnlTitle.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.dgvForecasting, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents pnlHeader As Panel
    Friend WithEvents pnlTitle As Panel
    Friend WithEvents lblTitle As Label
    Friend WithEvents cmdCancel As Button
    Friend WithEvents dgvForecasting As DataGridView
    Friend WithEvents cmdSave As Button
    Friend WithEvents lblCustomer As Label
    Friend WithEvents cboCustomer As ComboBox
    Friend WithEvents cboProductGroup As ComboBox
    Friend WithEvents lblProductGroup As Label
    Friend WithEvents cmdSearch As Button
    Friend WithEvents txtSearch As TextBox
    Friend WithEvents lblSearch As Label
    Friend WithEvents Panel1 As Panel
    Friend WithEvents FlowLayoutPanel1 As FlowLayoutPanel
    Friend WithEvents lblKey_ReadOnly As Label
    Friend WithEvents lblKey_Order As Label
    Friend WithEvents lblKey_Forecast As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents cmdImportPreviousData As Button
    Friend WithEvents cmdMassStock As Button
    Friend WithEvents lblKey_Yesterdays As Label
    Friend WithEvents lblKey_MassStock As Label
    Friend WithEvents lblKey_ManualEntry As Label
    Friend WithEvents cboStockSource As ComboBox
    Friend WithEvents lblStockSource As Label
    Friend WithEvents cmdPrint As Button
    Friend WithEvents lblKey_OrderFulfilled As Label
    Friend WithEvents lblKey_ForecastFulfilled As Label
    Friend WithEvents lblKey_Insufficient As Label
End Class
