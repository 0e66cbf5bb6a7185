<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmHarvests
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHarvests))
        Me.pnlHeader = New System.Windows.Forms.Panel()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.pnlTitle = New System.Windows.Forms.Panel()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.dgvHarvests = New System.Windows.Forms.DataGridView()
        Me.grpHarvests = New System.Windows.Forms.GroupBox()
        Me.grpMassStock = New System.Windows.Forms.GroupBox()
        Me.dgvMassStock = New System.Windows.Forms.DataGridView()
        Me.pnlHeader.SuspendLayout()
        Me.pnlTitle.SuspendLayout()
        CType(Me.dgvHarvests, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpHarvests.SuspendLayout()
        Me.grpMassStock.SuspendLayout()
        CType(Me.dgvMassStock, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlHeader
        '
        Me.pnlHeader.BackColor = System.Drawing.Color.DimGray
        Me.pnlHeader.Controls.Add(Me.cmdSave)
        Me.pnlHeader.Controls.Add(Me.pnlTitle)
        Me.pnlHeader.Controls.Add(Me.cmdCancel)
        Me.pnlHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlHeader.Location = New System.Drawing.Point(0, 0)
        Me.pnlHeader.Name = "pnlHeader"
        Me.pnlHeader.Size = New System.Drawing.Size(1193, 119)
        Me.pnlHeader.TabIndex = 4
        '
        'cmdSave
        '
        Me.cmdSave.BackColor = System.Drawing.Color.PowderBlue
        Me.cmdSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSave.Image = My.Resources.Resources.save_small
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
        Me.pnlTitle.Controls.Add(Me.lblTitle)
        Me.pnlTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTitle.Location = New System.Drawing.Point(0, 0)
        Me.pnlTitle.Name = "pnlTitle"
        Me.pnlTitle.Size = New System.Drawing.Size(1193, 38)
        Me.pnlTitle.TabIndex = 2
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblTitle.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(8, 10)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(387, 23)
        Me.lblTitle.TabIndex = 13
        Me.lblTitle.Text = "HARVESTS ON {0} FOR {1} - {2}"
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.BackColor = System.Drawing.Color.LightSalmon
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.Image = CType(resources.GetObject("cmdCancel.Image"), System.Drawing.Image)
        Me.cmdCancel.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdCancel.Location = New System.Drawing.Point(1091, 55)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(90, 50)
        Me.cmdCancel.TabIndex = 12
        Me.cmdCancel.Text = "CANCEL"
        Me.cmdCancel.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'dgvHarvests
        '
        Me.dgvHarvests.AllowUserToAddRows = False
        Me.dgvHarvests.AllowUserToDeleteRows = False
        Me.dgvHarvests.AllowUserToResizeRows = False
        Me.dgvHarvests.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.DisplayedCells
        Me.dgvHarvests.BackgroundColor = System.Drawing.Color.White
        Me.dgvHarvests.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvHarvests.Location = New System.Drawing.Point(6, 19)
        Me.dgvHarvests.MultiSelect = False
        Me.dgvHarvests.Name = "dgvHarvests"
        Me.dgvHarvests.RowHeadersVisible = False
        Me.dgvHarvests.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.dgvHarvests.Size = New System.Drawing.Size(1181, 82)
        Me.dgvHarvests.TabIndex = 5
        '
        'grpHarvests
        '
        Me.grpHarvests.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.grpHarvests.Controls.Add(Me.dgvHarvests)
        Me.grpHarvests.Location = New System.Drawing.Point(0, 125)
        Me.grpHarvests.Name = "grpHarvests"
        Me.grpHarvests.Size = New System.Drawing.Size(1193, 107)
        Me.grpHarvests.TabIndex = 6
        Me.grpHarvests.TabStop = False
        Me.grpHarvests.Text = "Harvests"
        '
        'grpMassStock
        '
        Me.grpMassStock.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.grpMassStock.Controls.Add(Me.dgvMassStock)
        Me.grpMassStock.Location = New System.Drawing.Point(1, 238)
        Me.grpMassStock.Name = "grpMassStock"
        Me.grpMassStock.Size = New System.Drawing.Size(1192, 109)
        Me.grpMassStock.TabIndex = 7
        Me.grpMassStock.TabStop = False
        Me.grpMassStock.Text = "Mass Stock"
        '
        'dgvMassStock
        '
        Me.dgvMassStock.AllowUserToAddRows = False
        Me.dgvMassStock.AllowUserToDeleteRows = False
        Me.dgvMassStock.AllowUserToResizeRows = False
        Me.dgvMassStock.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.DisplayedCells
        Me.dgvMassStock.BackgroundColor = System.Drawing.Color.White
        Me.dgvMassStock.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvMassStock.Location = New System.Drawing.Point(6, 19)
        Me.dgvMassStock.MultiSelect = False
        Me.dgvMassStock.Name = "dgvMassStock"
        Me.dgvMassStock.ReadOnly = True
        Me.dgvMassStock.RowHeadersVisible = False
        Me.dgvMassStock.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.dgvMassStock.Size = New System.Drawing.Size(1180, 84)
        Me.dgvMassStock.TabIndex = 5
        '
        'frmHarvests
        '
        Me.AcceptButton = Me.cmdSave
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ClientSize = New System.Drawing.Size(1193, 350)
        Me.Controls.Add(Me.grpMassStock)
        Me.Controls.Add(Me.grpHarvests)
        Me.Controls.Add(Me.pnlHeader)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmHarvests"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "External | Standalone Forecasting | Harvests"
        Me.pnlHeader.ResumeLayout(False)
        Me.pnlTitle.ResumeLayout(False)
        Me.pnlTitle.PerformLayout()
        CType(Me.dgvHarvests, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpHarvests.ResumeLayout(False)
        Me.grpMassStock.ResumeLayout(False)
        CType(Me.dgvMassStock, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents pnlHeader As Panel
    Friend WithEvents cmdSave As Button
    Friend WithEvents pnlTitle As Panel
    Friend WithEvents lblTitle As Label
    Friend WithEvents cmdCancel As Button
    Friend WithEvents dgvHarvests As DataGridView
    Friend WithEvents grpHarvests As GroupBox
    Friend WithEvents grpMassStock As GroupBox
    Friend WithEvents dgvMassStock As DataGridView
End Class
