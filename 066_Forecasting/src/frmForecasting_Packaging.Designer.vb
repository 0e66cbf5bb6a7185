<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmForecasting_Packaging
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
        Dim DataGridViewCellStyle27 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmForecasting_Packaging))
        Me.dgvForecast = New System.Windows.Forms.DataGridView()
        Me.lblProductLabel = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblCostingRun = New System.Windows.Forms.Label()
        Me.cboProduct = New System.Windows.Forms.ComboBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.optTray = New System.Windows.Forms.RadioButton()
        Me.optPallet = New System.Windows.Forms.RadioButton()
        Me.optPackaging = New System.Windows.Forms.RadioButton()
        Me.lblstartingStock = New System.Windows.Forms.Label()
        Me.lblDateFrom = New System.Windows.Forms.Label()
        Me.dtpDateFrom = New System.Windows.Forms.DateTimePicker()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.pnlColourKeySalesForecast = New System.Windows.Forms.Panel()
        Me.pnlColourKeyManual = New System.Windows.Forms.Panel()
        Me.pnlColourKeySales = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        CType(Me.dgvForecast, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.SuspendLayout()
        '
        'dgvForecast
        '
        Me.dgvForecast.AllowUserToAddRows = False
        Me.dgvForecast.AllowUserToDeleteRows = False
        Me.dgvForecast.AllowUserToResizeColumns = False
        Me.dgvForecast.AllowUserToResizeRows = False
        Me.dgvForecast.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.DisplayedCells
        DataGridViewCellStyle27.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        DataGridViewCellStyle27.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle27.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle27.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle27.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle27.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle27.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvForecast.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle27
        Me.dgvForecast.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvForecast.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvForecast.Location = New System.Drawing.Point(0, 126)
        Me.dgvForecast.MultiSelect = False
        Me.dgvForecast.Name = "dgvForecast"
        Me.dgvForecast.RowHeadersVisible = False
        Me.dgvForecast.Size = New System.Drawing.Size(1016, 415)
        Me.dgvForecast.TabIndex = 12
        '
        'lblProductLabel
        '
        Me.lblProductLabel.AutoSize = True
        Me.lblProductLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProductLabel.ForeColor = System.Drawing.Color.White
        Me.lblProductLabel.Location = New System.Drawing.Point(219, 72)
        Me.lblProductLabel.Name = "lblProductLabel"
        Me.lblProductLabel.Size = New System.Drawing.Size(71, 13)
        Me.lblProductLabel.TabIndex = 10
        Me.lblProductLabel.Text = "Packaging:"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Panel2.Controls.Add(Me.lblCostingRun)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1016, 38)
        Me.Panel2.TabIndex = 4
        '
        'lblCostingRun
        '
        Me.lblCostingRun.AutoSize = True
        Me.lblCostingRun.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblCostingRun.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCostingRun.ForeColor = System.Drawing.Color.White
        Me.lblCostingRun.Location = New System.Drawing.Point(12, 9)
        Me.lblCostingRun.Name = "lblCostingRun"
        Me.lblCostingRun.Size = New System.Drawing.Size(283, 23)
        Me.lblCostingRun.TabIndex = 1
        Me.lblCostingRun.Text = "PACKAGING FORECASTING"
        '
        'cboProduct
        '
        Me.cboProduct.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProduct.FormattingEnabled = True
        Me.cboProduct.Location = New System.Drawing.Point(314, 66)
        Me.cboProduct.Name = "cboProduct"
        Me.cboProduct.Size = New System.Drawing.Size(199, 21)
        Me.cboProduct.TabIndex = 9
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.DimGray
        Me.Panel1.Controls.Add(Me.Panel4)
        Me.Panel1.Controls.Add(Me.Panel3)
        Me.Panel1.Controls.Add(Me.lblstartingStock)
        Me.Panel1.Controls.Add(Me.lblDateFrom)
        Me.Panel1.Controls.Add(Me.dtpDateFrom)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.lblProductLabel)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(Me.cboProduct)
        Me.Panel1.Controls.Add(Me.btnCancel)
        Me.Panel1.Controls.Add(Me.btnSave)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.ForeColor = System.Drawing.Color.White
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1016, 126)
        Me.Panel1.TabIndex = 13
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.optTray)
        Me.Panel3.Controls.Add(Me.optPallet)
        Me.Panel3.Controls.Add(Me.optPackaging)
        Me.Panel3.Location = New System.Drawing.Point(314, 42)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(195, 22)
        Me.Panel3.TabIndex = 35
        '
        'optTray
        '
        Me.optTray.AutoSize = True
        Me.optTray.Location = New System.Drawing.Point(142, 3)
        Me.optTray.Name = "optTray"
        Me.optTray.Size = New System.Drawing.Size(46, 17)
        Me.optTray.TabIndex = 2
        Me.optTray.Text = "Tray"
        Me.optTray.UseVisualStyleBackColor = True
        '
        'optPallet
        '
        Me.optPallet.AutoSize = True
        Me.optPallet.Location = New System.Drawing.Point(85, 3)
        Me.optPallet.Name = "optPallet"
        Me.optPallet.Size = New System.Drawing.Size(51, 17)
        Me.optPallet.TabIndex = 1
        Me.optPallet.Text = "Pallet"
        Me.optPallet.UseVisualStyleBackColor = True
        '
        'optPackaging
        '
        Me.optPackaging.AutoSize = True
        Me.optPackaging.Checked = True
        Me.optPackaging.Location = New System.Drawing.Point(3, 3)
        Me.optPackaging.Name = "optPackaging"
        Me.optPackaging.Size = New System.Drawing.Size(76, 17)
        Me.optPackaging.TabIndex = 0
        Me.optPackaging.TabStop = True
        Me.optPackaging.Text = "Packaging"
        Me.optPackaging.UseVisualStyleBackColor = True
        '
        'lblstartingStock
        '
        Me.lblstartingStock.AutoSize = True
        Me.lblstartingStock.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblstartingStock.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblstartingStock.Location = New System.Drawing.Point(526, 86)
        Me.lblstartingStock.Name = "lblstartingStock"
        Me.lblstartingStock.Size = New System.Drawing.Size(110, 13)
        Me.lblstartingStock.TabIndex = 12
        Me.lblstartingStock.Tag = "Current Stock: {0}"
        Me.lblstartingStock.Text = "Current Stock: {0}"
        '
        'lblDateFrom
        '
        Me.lblDateFrom.AutoSize = True
        Me.lblDateFrom.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDateFrom.ForeColor = System.Drawing.Color.White
        Me.lblDateFrom.Location = New System.Drawing.Point(219, 99)
        Me.lblDateFrom.Name = "lblDateFrom"
        Me.lblDateFrom.Size = New System.Drawing.Size(69, 13)
        Me.lblDateFrom.TabIndex = 34
        Me.lblDateFrom.Text = "Date From:"
        '
        'dtpDateFrom
        '
        Me.dtpDateFrom.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDateFrom.Location = New System.Drawing.Point(314, 93)
        Me.dtpDateFrom.Name = "dtpDateFrom"
        Me.dtpDateFrom.Size = New System.Drawing.Size(96, 20)
        Me.dtpDateFrom.TabIndex = 13
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(219, 47)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(35, 13)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "Type"
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.LightSalmon
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.ForeColor = System.Drawing.Color.Black
        Me.btnCancel.Image = My.Resources.Resources.delete_cross
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnCancel.Location = New System.Drawing.Point(108, 55)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 50)
        Me.btnCancel.TabIndex = 9
        Me.btnCancel.Text = "CANCEL"
        Me.btnCancel.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'btnSave
        '
        Me.btnSave.BackColor = System.Drawing.Color.PowderBlue
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSave.ForeColor = System.Drawing.Color.Black
        Me.btnSave.Image = My.Resources.Resources.GreenTick
        Me.btnSave.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnSave.Location = New System.Drawing.Point(12, 55)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(90, 50)
        Me.btnSave.TabIndex = 33
        Me.btnSave.Text = "SAVE"
        Me.btnSave.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.btnSave.UseVisualStyleBackColor = False
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.Label4)
        Me.Panel4.Controls.Add(Me.Label5)
        Me.Panel4.Controls.Add(Me.Label3)
        Me.Panel4.Controls.Add(Me.Label2)
        Me.Panel4.Controls.Add(Me.pnlColourKeySales)
        Me.Panel4.Controls.Add(Me.pnlColourKeyManual)
        Me.Panel4.Controls.Add(Me.pnlColourKeySalesForecast)
        Me.Panel4.Location = New System.Drawing.Point(747, 38)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(145, 87)
        Me.Panel4.TabIndex = 14
        '
        'pnlColourKeySalesForecast
        '
        Me.pnlColourKeySalesForecast.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.pnlColourKeySalesForecast.Location = New System.Drawing.Point(5, 40)
        Me.pnlColourKeySalesForecast.Name = "pnlColourKeySalesForecast"
        Me.pnlColourKeySalesForecast.Size = New System.Drawing.Size(20, 20)
        Me.pnlColourKeySalesForecast.TabIndex = 0
        '
        'pnlColourKeyManual
        '
        Me.pnlColourKeyManual.BackColor = System.Drawing.Color.Yellow
        Me.pnlColourKeyManual.Location = New System.Drawing.Point(5, 16)
        Me.pnlColourKeyManual.Name = "pnlColourKeyManual"
        Me.pnlColourKeyManual.Size = New System.Drawing.Size(20, 20)
        Me.pnlColourKeyManual.TabIndex = 1
        '
        'pnlColourKeySales
        '
        Me.pnlColourKeySales.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.pnlColourKeySales.Location = New System.Drawing.Point(5, 64)
        Me.pnlColourKeySales.Name = "pnlColourKeySales"
        Me.pnlColourKeySales.Size = New System.Drawing.Size(20, 20)
        Me.pnlColourKeySales.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(0, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(58, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Colour Key"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(31, 43)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(103, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "From Sales Forecast"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(31, 67)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(93, 13)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "From Sales Orders"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(31, 20)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(86, 13)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "Manual Forecast"
        '
        'frmForecasting_Packaging
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1016, 541)
        Me.Controls.Add(Me.dgvForecast)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmForecasting_Packaging"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Packaging Forecast || General | Forecasting | Forecasting Packaging"
        CType(Me.dgvForecast, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dgvForecast As System.Windows.Forms.DataGridView
    Friend WithEvents lblProductLabel As Label
    Friend WithEvents Panel2 As Panel
    Friend WithEvents lblCostingRun As Label
    Friend WithEvents cboProduct As ComboBox
    Friend WithEvents Panel1 As Panel
    Friend WithEvents lblstartingStock As Label
    Friend WithEvents lblDateFrom As Label
    Friend WithEvents dtpDateFrom As DateTimePicker
    Friend WithEvents btnCancel As Button
    Friend WithEvents btnSave As Button
    Friend WithEvents Panel3 As Panel
    Friend WithEvents optTray As RadioButton
    Friend WithEvents optPallet As RadioButton
    Friend WithEvents optPackaging As RadioButton
    Friend WithEvents Label1 As Label
    Friend WithEvents Panel4 As Panel
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents pnlColourKeySales As Panel
    Friend WithEvents pnlColourKeyManual As Panel
    Friend WithEvents pnlColourKeySalesForecast As Panel
End Class
