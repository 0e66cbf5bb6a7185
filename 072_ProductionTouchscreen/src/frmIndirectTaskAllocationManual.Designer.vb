<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmIndirectTaskAllocationManual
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmIndirectTaskAllocationManual))
        Me.pnlTitle = New System.Windows.Forms.Panel()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.pnlTaskAndSearch = New System.Windows.Forms.Panel()
        Me.cboTasks = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtSearch = New System.Windows.Forms.TextBox()
        Me.lblTask = New System.Windows.Forms.Label()
        Me.pnlPeople = New System.Windows.Forms.Panel()
        Me.dgvPeople = New System.Windows.Forms.DataGridView()
        Me.pnlConfirm = New System.Windows.Forms.Panel()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdSearch = New System.Windows.Forms.Button()
        Me.pnlTitle.SuspendLayout()
        Me.pnlTaskAndSearch.SuspendLayout()
        Me.pnlPeople.SuspendLayout()
        CType(Me.dgvPeople, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlConfirm.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlTitle
        '
        Me.pnlTitle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlTitle.Controls.Add(Me.lblTitle)
        Me.pnlTitle.ForeColor = System.Drawing.Color.Black
        Me.pnlTitle.Location = New System.Drawing.Point(12, 12)
        Me.pnlTitle.Name = "pnlTitle"
        Me.pnlTitle.Size = New System.Drawing.Size(900, 63)
        Me.pnlTitle.TabIndex = 3
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 22.0!, System.Drawing.FontStyle.Bold)
        Me.lblTitle.ForeColor = System.Drawing.Color.DimGray
        Me.lblTitle.Location = New System.Drawing.Point(274, 12)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(349, 36)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "Indirect Task Allocation"
        '
        'pnlTaskAndSearch
        '
        Me.pnlTaskAndSearch.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlTaskAndSearch.Controls.Add(Me.cmdSearch)
        Me.pnlTaskAndSearch.Controls.Add(Me.cboTasks)
        Me.pnlTaskAndSearch.Controls.Add(Me.Label1)
        Me.pnlTaskAndSearch.Controls.Add(Me.txtSearch)
        Me.pnlTaskAndSearch.Controls.Add(Me.lblTask)
        Me.pnlTaskAndSearch.ForeColor = System.Drawing.Color.DimGray
        Me.pnlTaskAndSearch.Location = New System.Drawing.Point(12, 82)
        Me.pnlTaskAndSearch.Name = "pnlTaskAndSearch"
        Me.pnlTaskAndSearch.Size = New System.Drawing.Size(900, 43)
        Me.pnlTaskAndSearch.TabIndex = 4
        '
        'cboTasks
        '
        Me.cboTasks.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTasks.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboTasks.FormattingEnabled = True
        Me.cboTasks.Location = New System.Drawing.Point(63, 5)
        Me.cboTasks.Name = "cboTasks"
        Me.cboTasks.Size = New System.Drawing.Size(425, 32)
        Me.cboTasks.TabIndex = 63
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold)
        Me.Label1.ForeColor = System.Drawing.Color.DimGray
        Me.Label1.Location = New System.Drawing.Point(503, 11)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(76, 24)
        Me.Label1.TabIndex = 62
        Me.Label1.Text = "Search"
        '
        'txtSearch
        '
        Me.txtSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!)
        Me.txtSearch.Location = New System.Drawing.Point(585, 8)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(272, 29)
        Me.txtSearch.TabIndex = 61
        '
        'lblTask
        '
        Me.lblTask.AutoSize = True
        Me.lblTask.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold)
        Me.lblTask.ForeColor = System.Drawing.Color.DimGray
        Me.lblTask.Location = New System.Drawing.Point(3, 11)
        Me.lblTask.Name = "lblTask"
        Me.lblTask.Size = New System.Drawing.Size(54, 24)
        Me.lblTask.TabIndex = 59
        Me.lblTask.Text = "Task"
        '
        'pnlPeople
        '
        Me.pnlPeople.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlPeople.Controls.Add(Me.dgvPeople)
        Me.pnlPeople.ForeColor = System.Drawing.Color.Black
        Me.pnlPeople.Location = New System.Drawing.Point(12, 132)
        Me.pnlPeople.Name = "pnlPeople"
        Me.pnlPeople.Size = New System.Drawing.Size(901, 299)
        Me.pnlPeople.TabIndex = 5
        '
        'dgvPeople
        '
        Me.dgvPeople.AllowUserToAddRows = False
        Me.dgvPeople.AllowUserToDeleteRows = False
        Me.dgvPeople.AllowUserToResizeColumns = False
        Me.dgvPeople.AllowUserToResizeRows = False
        Me.dgvPeople.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.DisplayedCells
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.NavajoWhite
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvPeople.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvPeople.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.Wheat
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!)
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvPeople.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgvPeople.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvPeople.Location = New System.Drawing.Point(0, 0)
        Me.dgvPeople.MultiSelect = False
        Me.dgvPeople.Name = "dgvPeople"
        Me.dgvPeople.RowHeadersVisible = False
        Me.dgvPeople.RowTemplate.Height = 30
        Me.dgvPeople.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvPeople.Size = New System.Drawing.Size(899, 297)
        Me.dgvPeople.TabIndex = 0
        '
        'pnlConfirm
        '
        Me.pnlConfirm.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlConfirm.Controls.Add(Me.cmdSave)
        Me.pnlConfirm.Controls.Add(Me.cmdCancel)
        Me.pnlConfirm.ForeColor = System.Drawing.Color.DimGray
        Me.pnlConfirm.Location = New System.Drawing.Point(13, 438)
        Me.pnlConfirm.Name = "pnlConfirm"
        Me.pnlConfirm.Size = New System.Drawing.Size(900, 43)
        Me.pnlConfirm.TabIndex = 6
        '
        'cmdSave
        '
        Me.cmdSave.BackColor = System.Drawing.Color.LightGreen
        Me.cmdSave.FlatAppearance.BorderSize = 0
        Me.cmdSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSave.Image = Global.Production_Touchscreen.My.Resources.Resources.GreenTick
        Me.cmdSave.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdSave.Location = New System.Drawing.Point(-1, -1)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(93, 42)
        Me.cmdSave.TabIndex = 64
        Me.cmdSave.Text = "SAVE"
        Me.cmdSave.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdSave.UseVisualStyleBackColor = False
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.Color.LightSalmon
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.FlatAppearance.BorderSize = 0
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.Image = Global.Production_Touchscreen.My.Resources.Resources.delete_cross___Copy
        Me.cmdCancel.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdCancel.Location = New System.Drawing.Point(805, -1)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(93, 42)
        Me.cmdCancel.TabIndex = 63
        Me.cmdCancel.Text = "CANCEL"
        Me.cmdCancel.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdSearch
        '
        Me.cmdSearch.BackColor = System.Drawing.Color.PowderBlue
        Me.cmdSearch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSearch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSearch.Image = Global.Production_Touchscreen.My.Resources.Resources.Search
        Me.cmdSearch.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdSearch.Location = New System.Drawing.Point(863, 8)
        Me.cmdSearch.Name = "cmdSearch"
        Me.cmdSearch.Size = New System.Drawing.Size(26, 29)
        Me.cmdSearch.TabIndex = 65
        Me.cmdSearch.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdSearch.UseVisualStyleBackColor = False
        '
        'frmIndirectTaskAllocationManual
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.PaleGoldenrod
        Me.ClientSize = New System.Drawing.Size(924, 499)
        Me.Controls.Add(Me.pnlConfirm)
        Me.Controls.Add(Me.pnlPeople)
        Me.Controls.Add(Me.pnlTaskAndSearch)
        Me.Controls.Add(Me.pnlTitle)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmIndirectTaskAllocationManual"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.pnlTitle.ResumeLayout(False)
        Me.pnlTitle.PerformLayout()
        Me.pnlTaskAndSearch.ResumeLayout(False)
        Me.pnlTaskAndSearch.PerformLayout()
        Me.pnlPeople.ResumeLayout(False)
        CType(Me.dgvPeople, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlConfirm.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlTitle As System.Windows.Forms.Panel
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents pnlTaskAndSearch As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtSearch As System.Windows.Forms.TextBox
    Friend WithEvents lblTask As System.Windows.Forms.Label
    Friend WithEvents pnlPeople As System.Windows.Forms.Panel
    Friend WithEvents dgvPeople As System.Windows.Forms.DataGridView
    Friend WithEvents pnlConfirm As System.Windows.Forms.Panel
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cboTasks As System.Windows.Forms.ComboBox
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdSearch As System.Windows.Forms.Button
End Class
