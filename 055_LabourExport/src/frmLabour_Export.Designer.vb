<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLabour_Export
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLabour_Export))
        Me.pnlHeader = New System.Windows.Forms.Panel()
        Me.dtpDateTo = New System.Windows.Forms.DateTimePicker()
        Me.cmdExport = New System.Windows.Forms.Button()
        Me.lblDateTo = New System.Windows.Forms.Label()
        Me.dtpDateFrom = New System.Windows.Forms.DateTimePicker()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.lblDateFrom = New System.Windows.Forms.Label()
        Me.pnlTop = New System.Windows.Forms.Panel()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lblExportInFormat = New System.Windows.Forms.Label()
        Me.cboExportFormat = New System.Windows.Forms.ComboBox()
        Me.dgvLabourExport = New System.Windows.Forms.DataGridView()
        Me.lblGang = New System.Windows.Forms.Label()
        Me.cboGang = New System.Windows.Forms.ComboBox()
        Me.pnlHeader.SuspendLayout()
        Me.pnlTop.SuspendLayout()
        CType(Me.dgvLabourExport, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlHeader
        '
        Me.pnlHeader.BackColor = System.Drawing.Color.DimGray
        Me.pnlHeader.Controls.Add(Me.cboGang)
        Me.pnlHeader.Controls.Add(Me.lblGang)
        Me.pnlHeader.Controls.Add(Me.dtpDateTo)
        Me.pnlHeader.Controls.Add(Me.cmdExport)
        Me.pnlHeader.Controls.Add(Me.lblDateTo)
        Me.pnlHeader.Controls.Add(Me.dtpDateFrom)
        Me.pnlHeader.Controls.Add(Me.cmdClose)
        Me.pnlHeader.Controls.Add(Me.lblDateFrom)
        Me.pnlHeader.Controls.Add(Me.pnlTop)
        Me.pnlHeader.Controls.Add(Me.lblExportInFormat)
        Me.pnlHeader.Controls.Add(Me.cboExportFormat)
        Me.pnlHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlHeader.Location = New System.Drawing.Point(0, 0)
        Me.pnlHeader.Name = "pnlHeader"
        Me.pnlHeader.Size = New System.Drawing.Size(784, 119)
        Me.pnlHeader.TabIndex = 9
        '
        'dtpDateTo
        '
        Me.dtpDateTo.Location = New System.Drawing.Point(631, 79)
        Me.dtpDateTo.Name = "dtpDateTo"
        Me.dtpDateTo.Size = New System.Drawing.Size(139, 20)
        Me.dtpDateTo.TabIndex = 19
        '
        'cmdExport
        '
        Me.cmdExport.BackColor = System.Drawing.Color.PowderBlue
        Me.cmdExport.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdExport.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdExport.Image = CType(resources.GetObject("cmdExport.Image"), System.Drawing.Image)
        Me.cmdExport.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdExport.Location = New System.Drawing.Point(12, 53)
        Me.cmdExport.Name = "cmdExport"
        Me.cmdExport.Size = New System.Drawing.Size(98, 50)
        Me.cmdExport.TabIndex = 112
        Me.cmdExport.Text = "EXPORT"
        Me.cmdExport.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdExport.UseVisualStyleBackColor = False
        '
        'lblDateTo
        '
        Me.lblDateTo.AutoSize = True
        Me.lblDateTo.ForeColor = System.Drawing.Color.White
        Me.lblDateTo.Location = New System.Drawing.Point(536, 85)
        Me.lblDateTo.Name = "lblDateTo"
        Me.lblDateTo.Size = New System.Drawing.Size(46, 13)
        Me.lblDateTo.TabIndex = 18
        Me.lblDateTo.Text = "Date To"
        '
        'dtpDateFrom
        '
        Me.dtpDateFrom.Location = New System.Drawing.Point(631, 51)
        Me.dtpDateFrom.Name = "dtpDateFrom"
        Me.dtpDateFrom.Size = New System.Drawing.Size(139, 20)
        Me.dtpDateFrom.TabIndex = 17
        '
        'cmdClose
        '
        Me.cmdClose.BackColor = System.Drawing.Color.LightSalmon
        Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdClose.Image = CType(resources.GetObject("cmdClose.Image"), System.Drawing.Image)
        Me.cmdClose.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdClose.Location = New System.Drawing.Point(116, 53)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(98, 50)
        Me.cmdClose.TabIndex = 111
        Me.cmdClose.Text = "CLOSE"
        Me.cmdClose.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'lblDateFrom
        '
        Me.lblDateFrom.AutoSize = True
        Me.lblDateFrom.ForeColor = System.Drawing.Color.White
        Me.lblDateFrom.Location = New System.Drawing.Point(536, 57)
        Me.lblDateFrom.Name = "lblDateFrom"
        Me.lblDateFrom.Size = New System.Drawing.Size(56, 13)
        Me.lblDateFrom.TabIndex = 16
        Me.lblDateFrom.Text = "Date From"
        '
        'pnlTop
        '
        Me.pnlTop.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.pnlTop.Controls.Add(Me.lblTitle)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(784, 38)
        Me.pnlTop.TabIndex = 2
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblTitle.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(8, 10)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(179, 23)
        Me.lblTitle.TabIndex = 13
        Me.lblTitle.Text = "LABOUR EXPORT"
        '
        'lblExportInFormat
        '
        Me.lblExportInFormat.AutoSize = True
        Me.lblExportInFormat.ForeColor = System.Drawing.Color.White
        Me.lblExportInFormat.Location = New System.Drawing.Point(220, 57)
        Me.lblExportInFormat.Name = "lblExportInFormat"
        Me.lblExportInFormat.Size = New System.Drawing.Size(84, 13)
        Me.lblExportInFormat.TabIndex = 14
        Me.lblExportInFormat.Text = "Export In Format"
        '
        'cboExportFormat
        '
        Me.cboExportFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboExportFormat.FormattingEnabled = True
        Me.cboExportFormat.Items.AddRange(New Object() {"Accu-man"})
        Me.cboExportFormat.Location = New System.Drawing.Point(315, 54)
        Me.cboExportFormat.Name = "cboExportFormat"
        Me.cboExportFormat.Size = New System.Drawing.Size(202, 21)
        Me.cboExportFormat.TabIndex = 15
        '
        'dgvLabourExport
        '
        Me.dgvLabourExport.AllowUserToAddRows = False
        Me.dgvLabourExport.AllowUserToDeleteRows = False
        Me.dgvLabourExport.AllowUserToResizeColumns = False
        Me.dgvLabourExport.AllowUserToResizeRows = False
        Me.dgvLabourExport.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.DisplayedCells
        Me.dgvLabourExport.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvLabourExport.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvLabourExport.Location = New System.Drawing.Point(0, 119)
        Me.dgvLabourExport.Name = "dgvLabourExport"
        Me.dgvLabourExport.ReadOnly = True
        Me.dgvLabourExport.RowHeadersVisible = False
        Me.dgvLabourExport.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvLabourExport.Size = New System.Drawing.Size(784, 342)
        Me.dgvLabourExport.TabIndex = 10
        '
        'lblGang
        '
        Me.lblGang.AutoSize = True
        Me.lblGang.ForeColor = System.Drawing.Color.White
        Me.lblGang.Location = New System.Drawing.Point(220, 85)
        Me.lblGang.Name = "lblGang"
        Me.lblGang.Size = New System.Drawing.Size(33, 13)
        Me.lblGang.TabIndex = 113
        Me.lblGang.Text = "Gang"
        '
        'cboGang
        '
        Me.cboGang.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboGang.FormattingEnabled = True
        Me.cboGang.Location = New System.Drawing.Point(315, 82)
        Me.cboGang.Name = "cboGang"
        Me.cboGang.Size = New System.Drawing.Size(202, 21)
        Me.cboGang.TabIndex = 114
        '
        'frmLabour_Export
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 461)
        Me.Controls.Add(Me.dgvLabourExport)
        Me.Controls.Add(Me.pnlHeader)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmLabour_Export"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Labour Export || Labour | Labour Export"
        Me.pnlHeader.ResumeLayout(False)
        Me.pnlHeader.PerformLayout()
        Me.pnlTop.ResumeLayout(False)
        Me.pnlTop.PerformLayout()
        CType(Me.dgvLabourExport, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents pnlHeader As Panel
    Friend WithEvents cmdClose As Button
    Friend WithEvents pnlTop As Panel
    Friend WithEvents lblTitle As Label
    Friend WithEvents cmdExport As Button
    Friend WithEvents dtpDateTo As DateTimePicker
    Friend WithEvents lblDateTo As Label
    Friend WithEvents dtpDateFrom As DateTimePicker
    Friend WithEvents lblDateFrom As Label
    Friend WithEvents cboExportFormat As ComboBox
    Friend WithEvents lblExportInFormat As Label
    Friend WithEvents dgvLabourExport As DataGridView
    Friend WithEvents cboGang As ComboBox
    Friend WithEvents lblGang As Label
End Class
