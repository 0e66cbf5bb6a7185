<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTray_Pallet_Stock_Maintenance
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTray_Pallet_Stock_Maintenance))
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtSearch = New System.Windows.Forms.TextBox()
        Me.cmdSearch = New System.Windows.Forms.Button()
        Me.cmdRefresh = New System.Windows.Forms.Button()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.chkAutoPrint = New System.Windows.Forms.CheckBox()
        Me.cmdSummaryReport = New System.Windows.Forms.Button()
        Me.grpModeSelection = New System.Windows.Forms.GroupBox()
        Me.optTray = New System.Windows.Forms.RadioButton()
        Me.optPallet = New System.Windows.Forms.RadioButton()
        Me.cmdAdjustment = New System.Windows.Forms.Button()
        Me.cmdRequisition = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdReport = New System.Windows.Forms.Button()
        Me.dgTrayPalletStock = New System.Windows.Forms.DataGridView()
        Me.Panel2.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.grpModeSelection.SuspendLayout()
        CType(Me.dgTrayPalletStock, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Panel2.Controls.Add(Me.Panel4)
        Me.Panel2.Controls.Add(Me.cmdRefresh)
        Me.Panel2.Controls.Add(Me.lblTitle)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(957, 38)
        Me.Panel2.TabIndex = 83
        '
        'Panel4
        '
        Me.Panel4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel4.AutoSize = True
        Me.Panel4.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel4.Controls.Add(Me.Label6)
        Me.Panel4.Controls.Add(Me.txtSearch)
        Me.Panel4.Controls.Add(Me.cmdSearch)
        Me.Panel4.Location = New System.Drawing.Point(536, 7)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(385, 25)
        Me.Panel4.TabIndex = 3
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.White
        Me.Label6.Location = New System.Drawing.Point(3, 5)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(47, 13)
        Me.Label6.TabIndex = 82
        Me.Label6.Text = "Search"
        '
        'txtSearch
        '
        Me.txtSearch.Location = New System.Drawing.Point(56, 2)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(305, 20)
        Me.txtSearch.TabIndex = 80
        '
        'cmdSearch
        '
        Me.cmdSearch.BackColor = System.Drawing.Color.PaleTurquoise
        Me.cmdSearch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSearch.Image = Global.Tray_Pallet_Stock_Maintenance.My.Resources.Resources.Search
        Me.cmdSearch.Location = New System.Drawing.Point(362, 1)
        Me.cmdSearch.Name = "cmdSearch"
        Me.cmdSearch.Size = New System.Drawing.Size(20, 20)
        Me.cmdSearch.TabIndex = 81
        Me.cmdSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSearch.UseVisualStyleBackColor = False
        '
        'cmdRefresh
        '
        Me.cmdRefresh.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdRefresh.BackColor = System.Drawing.Color.Beige
        Me.cmdRefresh.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdRefresh.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRefresh.Image = Global.Tray_Pallet_Stock_Maintenance.My.Resources.Resources.Refresh
        Me.cmdRefresh.Location = New System.Drawing.Point(927, 9)
        Me.cmdRefresh.Name = "cmdRefresh"
        Me.cmdRefresh.Size = New System.Drawing.Size(20, 20)
        Me.cmdRefresh.TabIndex = 83
        Me.cmdRefresh.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdRefresh.UseVisualStyleBackColor = False
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblTitle.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(12, 9)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(387, 23)
        Me.lblTitle.TabIndex = 79
        Me.lblTitle.Text = "TRAY/PALLET STOCK MAINTENANCE"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.DimGray
        Me.Panel1.Controls.Add(Me.chkAutoPrint)
        Me.Panel1.Controls.Add(Me.cmdSummaryReport)
        Me.Panel1.Controls.Add(Me.grpModeSelection)
        Me.Panel1.Controls.Add(Me.cmdAdjustment)
        Me.Panel1.Controls.Add(Me.cmdRequisition)
        Me.Panel1.Controls.Add(Me.cmdCancel)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(Me.cmdReport)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(957, 126)
        Me.Panel1.TabIndex = 2
        '
        'chkAutoPrint
        '
        Me.chkAutoPrint.AutoSize = True
        Me.chkAutoPrint.ForeColor = System.Drawing.Color.White
        Me.chkAutoPrint.Location = New System.Drawing.Point(490, 92)
        Me.chkAutoPrint.Name = "chkAutoPrint"
        Me.chkAutoPrint.Size = New System.Drawing.Size(72, 17)
        Me.chkAutoPrint.TabIndex = 91
        Me.chkAutoPrint.Text = "Auto Print"
        Me.chkAutoPrint.UseVisualStyleBackColor = False
        '
        'cmdSummaryReport
        '
        Me.cmdSummaryReport.BackColor = System.Drawing.Color.PowderBlue
        Me.cmdSummaryReport.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSummaryReport.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSummaryReport.Image = Global.Tray_Pallet_Stock_Maintenance.My.Resources.Resources.print
        Me.cmdSummaryReport.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdSummaryReport.Location = New System.Drawing.Point(366, 53)
        Me.cmdSummaryReport.Name = "cmdSummaryReport"
        Me.cmdSummaryReport.Size = New System.Drawing.Size(118, 58)
        Me.cmdSummaryReport.TabIndex = 88
        Me.cmdSummaryReport.Text = "STOCK REPORT"
        Me.cmdSummaryReport.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdSummaryReport.UseVisualStyleBackColor = False
        '
        'grpModeSelection
        '
        Me.grpModeSelection.Controls.Add(Me.optTray)
        Me.grpModeSelection.Controls.Add(Me.optPallet)
        Me.grpModeSelection.ForeColor = System.Drawing.Color.White
        Me.grpModeSelection.Location = New System.Drawing.Point(605, 53)
        Me.grpModeSelection.Name = "grpModeSelection"
        Me.grpModeSelection.Size = New System.Drawing.Size(102, 58)
        Me.grpModeSelection.TabIndex = 87
        Me.grpModeSelection.TabStop = False
        Me.grpModeSelection.Text = "Mode Selection"
        '
        'optTray
        '
        Me.optTray.AutoSize = True
        Me.optTray.Location = New System.Drawing.Point(7, 35)
        Me.optTray.Name = "optTray"
        Me.optTray.Size = New System.Drawing.Size(46, 17)
        Me.optTray.TabIndex = 1
        Me.optTray.Text = "Tray"
        Me.optTray.UseVisualStyleBackColor = True
        '
        'optPallet
        '
        Me.optPallet.AutoSize = True
        Me.optPallet.Checked = True
        Me.optPallet.Location = New System.Drawing.Point(7, 17)
        Me.optPallet.Name = "optPallet"
        Me.optPallet.Size = New System.Drawing.Size(51, 17)
        Me.optPallet.TabIndex = 0
        Me.optPallet.TabStop = True
        Me.optPallet.Text = "Pallet"
        Me.optPallet.UseVisualStyleBackColor = True
        '
        'cmdAdjustment
        '
        Me.cmdAdjustment.BackColor = System.Drawing.Color.PowderBlue
        Me.cmdAdjustment.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAdjustment.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAdjustment.Image = Global.Tray_Pallet_Stock_Maintenance.My.Resources.Resources.Edit
        Me.cmdAdjustment.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdAdjustment.Location = New System.Drawing.Point(120, 53)
        Me.cmdAdjustment.Name = "cmdAdjustment"
        Me.cmdAdjustment.Size = New System.Drawing.Size(116, 58)
        Me.cmdAdjustment.TabIndex = 86
        Me.cmdAdjustment.Text = "ADJUSTMENTS"
        Me.cmdAdjustment.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdAdjustment.UseVisualStyleBackColor = False
        '
        'cmdRequisition
        '
        Me.cmdRequisition.BackColor = System.Drawing.Color.PaleGreen
        Me.cmdRequisition.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdRequisition.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRequisition.Image = Global.Tray_Pallet_Stock_Maintenance.My.Resources.Resources.GreenTick
        Me.cmdRequisition.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdRequisition.Location = New System.Drawing.Point(16, 53)
        Me.cmdRequisition.Name = "cmdRequisition"
        Me.cmdRequisition.Size = New System.Drawing.Size(98, 58)
        Me.cmdRequisition.TabIndex = 85
        Me.cmdRequisition.Text = "REQUISITION"
        Me.cmdRequisition.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdRequisition.UseVisualStyleBackColor = False
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.Color.LightSalmon
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.Image = Global.Tray_Pallet_Stock_Maintenance.My.Resources.Resources.delete_cross
        Me.cmdCancel.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdCancel.Location = New System.Drawing.Point(855, 53)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(90, 58)
        Me.cmdCancel.TabIndex = 84
        Me.cmdCancel.Text = "CANCEL"
        Me.cmdCancel.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdReport
        '
        Me.cmdReport.BackColor = System.Drawing.Color.PowderBlue
        Me.cmdReport.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdReport.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdReport.Image = Global.Tray_Pallet_Stock_Maintenance.My.Resources.Resources.print
        Me.cmdReport.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdReport.Location = New System.Drawing.Point(242, 53)
        Me.cmdReport.Name = "cmdReport"
        Me.cmdReport.Size = New System.Drawing.Size(118, 58)
        Me.cmdReport.TabIndex = 82
        Me.cmdReport.Text = "AUDIT REPORT"
        Me.cmdReport.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdReport.UseVisualStyleBackColor = False
        '
        'dgTrayPalletStock
        '
        Me.dgTrayPalletStock.AllowUserToAddRows = False
        Me.dgTrayPalletStock.AllowUserToDeleteRows = False
        Me.dgTrayPalletStock.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.DisplayedCells
        Me.dgTrayPalletStock.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.DisplayedCells
        Me.dgTrayPalletStock.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgTrayPalletStock.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgTrayPalletStock.Location = New System.Drawing.Point(0, 126)
        Me.dgTrayPalletStock.MultiSelect = False
        Me.dgTrayPalletStock.Name = "dgTrayPalletStock"
        Me.dgTrayPalletStock.ReadOnly = True
        Me.dgTrayPalletStock.RowHeadersVisible = False
        Me.dgTrayPalletStock.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgTrayPalletStock.Size = New System.Drawing.Size(957, 312)
        Me.dgTrayPalletStock.TabIndex = 5
        '
        'frmTray_Pallet_Stock_Maintenance
        '
        Me.AcceptButton = Me.cmdSearch
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(957, 438)
        Me.Controls.Add(Me.dgTrayPalletStock)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(750, 300)
        Me.Name = "frmTray_Pallet_Stock_Maintenance"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Tray/Pallet Stock Maintenance || Stock | Tray Pallet Stock Maintenance |"
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.grpModeSelection.ResumeLayout(False)
        Me.grpModeSelection.PerformLayout()
        CType(Me.dgTrayPalletStock, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdReport As Button
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Panel4 As Panel
    Friend WithEvents Label6 As Label
    Friend WithEvents txtSearch As TextBox
    Friend WithEvents cmdSearch As Button
    Friend WithEvents cmdRefresh As Button
    Friend WithEvents lblTitle As Label
    Friend WithEvents Panel1 As Panel
    Friend WithEvents cmdCancel As Button
    Friend WithEvents cmdRequisition As Button
    Friend WithEvents cmdAdjustment As Button
    Friend WithEvents dgTrayPalletStock As DataGridView
    Friend WithEvents grpModeSelection As GroupBox
    Friend WithEvents optTray As RadioButton
    Friend WithEvents optPallet As RadioButton
    Friend WithEvents cmdSummaryReport As Button
    Friend WithEvents chkAutoPrint As CheckBox
End Class
