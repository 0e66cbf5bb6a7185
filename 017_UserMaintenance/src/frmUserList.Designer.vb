<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUserList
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
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmUserList))
    Me.dgUsers = New System.Windows.Forms.DataGridView()
    Me.chkActiveUsersOnly = New System.Windows.Forms.CheckBox()
    Me.lblApplicationName = New System.Windows.Forms.Label()
    Me.txtSearch = New System.Windows.Forms.TextBox()
    Me.Label1 = New System.Windows.Forms.Label()
    Me.cmdSearch = New System.Windows.Forms.Button()
    Me.cmdDelete = New System.Windows.Forms.Button()
    Me.cmdEdit = New System.Windows.Forms.Button()
    Me.cmdNew = New System.Windows.Forms.Button()
    Me.cmdUserLog = New System.Windows.Forms.Button()
    Me.Panel1 = New System.Windows.Forms.Panel()
    Me.Panel2 = New System.Windows.Forms.Panel()
    CType(Me.dgUsers, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.Panel1.SuspendLayout()
    Me.Panel2.SuspendLayout()
    Me.SuspendLayout()
    '
    'dgUsers
    '
    Me.dgUsers.AllowUserToAddRows = False
    Me.dgUsers.AllowUserToDeleteRows = False
    Me.dgUsers.AllowUserToResizeColumns = False
    Me.dgUsers.AllowUserToResizeRows = False
    DataGridViewCellStyle1.BackColor = System.Drawing.Color.Azure
    Me.dgUsers.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
    Me.dgUsers.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
    Me.dgUsers.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
    Me.dgUsers.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
    DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
    DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
    DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
    DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
    DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
    DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
    Me.dgUsers.DefaultCellStyle = DataGridViewCellStyle2
    Me.dgUsers.Location = New System.Drawing.Point(12, 142)
    Me.dgUsers.MultiSelect = False
    Me.dgUsers.Name = "dgUsers"
    Me.dgUsers.ReadOnly = True
    Me.dgUsers.RowHeadersVisible = False
    Me.dgUsers.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
    Me.dgUsers.Size = New System.Drawing.Size(628, 295)
    Me.dgUsers.TabIndex = 5
    '
    'chkActiveUsersOnly
    '
    Me.chkActiveUsersOnly.AutoSize = True
    Me.chkActiveUsersOnly.BackColor = System.Drawing.Color.DimGray
    Me.chkActiveUsersOnly.Checked = True
    Me.chkActiveUsersOnly.CheckState = System.Windows.Forms.CheckState.Checked
    Me.chkActiveUsersOnly.ForeColor = System.Drawing.Color.White
    Me.chkActiveUsersOnly.Location = New System.Drawing.Point(300, 92)
    Me.chkActiveUsersOnly.Name = "chkActiveUsersOnly"
    Me.chkActiveUsersOnly.Size = New System.Drawing.Size(140, 17)
    Me.chkActiveUsersOnly.TabIndex = 4
    Me.chkActiveUsersOnly.Text = "Show Active Users Only"
    Me.chkActiveUsersOnly.UseVisualStyleBackColor = False
    '
    'lblApplicationName
    '
    Me.lblApplicationName.AutoSize = True
    Me.lblApplicationName.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
    Me.lblApplicationName.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblApplicationName.ForeColor = System.Drawing.Color.White
    Me.lblApplicationName.Location = New System.Drawing.Point(8, 9)
    Me.lblApplicationName.Name = "lblApplicationName"
    Me.lblApplicationName.Size = New System.Drawing.Size(75, 23)
    Me.lblApplicationName.TabIndex = 5
    Me.lblApplicationName.Text = "USERS"
    Me.lblApplicationName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'txtSearch
    '
    Me.txtSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.txtSearch.Location = New System.Drawing.Point(461, 9)
    Me.txtSearch.Name = "txtSearch"
    Me.txtSearch.Size = New System.Drawing.Size(160, 20)
    Me.txtSearch.TabIndex = 0
    '
    'Label1
    '
    Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.Label1.AutoSize = True
    Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
    Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label1.ForeColor = System.Drawing.Color.White
    Me.Label1.Location = New System.Drawing.Point(408, 12)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(47, 13)
    Me.Label1.TabIndex = 9
    Me.Label1.Text = "Search"
    '
    'cmdSearch
    '
    Me.cmdSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.cmdSearch.BackColor = System.Drawing.Color.PaleTurquoise
    Me.cmdSearch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.cmdSearch.Image = My.Resources.Resources.Search
    Me.cmdSearch.Location = New System.Drawing.Point(620, 9)
    Me.cmdSearch.Name = "cmdSearch"
    Me.cmdSearch.Size = New System.Drawing.Size(20, 20)
    Me.cmdSearch.TabIndex = 1
    Me.cmdSearch.UseVisualStyleBackColor = False
    '
    'cmdDelete
    '
    Me.cmdDelete.BackColor = System.Drawing.Color.LightPink
    Me.cmdDelete.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.cmdDelete.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cmdDelete.Image = My.Resources.Resources.Delete
    Me.cmdDelete.ImageAlign = System.Drawing.ContentAlignment.TopLeft
    Me.cmdDelete.Location = New System.Drawing.Point(204, 59)
    Me.cmdDelete.Name = "cmdDelete"
    Me.cmdDelete.Size = New System.Drawing.Size(90, 50)
    Me.cmdDelete.TabIndex = 3
    Me.cmdDelete.Text = "&DELETE"
    Me.cmdDelete.TextAlign = System.Drawing.ContentAlignment.BottomLeft
    Me.cmdDelete.UseVisualStyleBackColor = False
    '
    'cmdEdit
    '
    Me.cmdEdit.BackColor = System.Drawing.Color.Wheat
    Me.cmdEdit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.cmdEdit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cmdEdit.Image = My.Resources.Resources.Edit
    Me.cmdEdit.ImageAlign = System.Drawing.ContentAlignment.TopLeft
    Me.cmdEdit.Location = New System.Drawing.Point(108, 59)
    Me.cmdEdit.Name = "cmdEdit"
    Me.cmdEdit.Size = New System.Drawing.Size(90, 50)
    Me.cmdEdit.TabIndex = 2
    Me.cmdEdit.Text = "&EDIT"
    Me.cmdEdit.TextAlign = System.Drawing.ContentAlignment.BottomLeft
    Me.cmdEdit.UseVisualStyleBackColor = False
    '
    'cmdNew
    '
    Me.cmdNew.BackColor = System.Drawing.Color.PaleGreen
    Me.cmdNew.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.cmdNew.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cmdNew.Image = My.Resources.Resources.Add
    Me.cmdNew.ImageAlign = System.Drawing.ContentAlignment.TopLeft
    Me.cmdNew.Location = New System.Drawing.Point(12, 59)
    Me.cmdNew.Name = "cmdNew"
    Me.cmdNew.Size = New System.Drawing.Size(90, 50)
    Me.cmdNew.TabIndex = 1
    Me.cmdNew.Text = "&NEW"
    Me.cmdNew.TextAlign = System.Drawing.ContentAlignment.BottomLeft
    Me.cmdNew.UseVisualStyleBackColor = False
    '
    'cmdUserLog
    '
    Me.cmdUserLog.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.cmdUserLog.BackColor = System.Drawing.Color.Wheat
    Me.cmdUserLog.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.cmdUserLog.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cmdUserLog.Image = My.Resources.Resources.Edit
    Me.cmdUserLog.ImageAlign = System.Drawing.ContentAlignment.TopLeft
    Me.cmdUserLog.Location = New System.Drawing.Point(550, 59)
    Me.cmdUserLog.Name = "cmdUserLog"
    Me.cmdUserLog.Size = New System.Drawing.Size(90, 50)
    Me.cmdUserLog.TabIndex = 10
    Me.cmdUserLog.Text = "USER &LOG"
    Me.cmdUserLog.TextAlign = System.Drawing.ContentAlignment.BottomLeft
    Me.cmdUserLog.UseVisualStyleBackColor = False
    Me.cmdUserLog.Visible = False
    '
    'Panel1
    '
    Me.Panel1.BackColor = System.Drawing.Color.DimGray
    Me.Panel1.Controls.Add(Me.Panel2)
    Me.Panel1.Controls.Add(Me.cmdUserLog)
    Me.Panel1.Controls.Add(Me.cmdNew)
    Me.Panel1.Controls.Add(Me.chkActiveUsersOnly)
    Me.Panel1.Controls.Add(Me.cmdEdit)
    Me.Panel1.Controls.Add(Me.cmdDelete)
    Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
    Me.Panel1.Location = New System.Drawing.Point(0, 0)
    Me.Panel1.Name = "Panel1"
    Me.Panel1.Size = New System.Drawing.Size(652, 126)
    Me.Panel1.TabIndex = 11
    '
    'Panel2
    '
    Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
    Me.Panel2.Controls.Add(Me.lblApplicationName)
    Me.Panel2.Controls.Add(Me.cmdSearch)
    Me.Panel2.Controls.Add(Me.Label1)
    Me.Panel2.Controls.Add(Me.txtSearch)
    Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
    Me.Panel2.Location = New System.Drawing.Point(0, 0)
    Me.Panel2.Name = "Panel2"
    Me.Panel2.Size = New System.Drawing.Size(652, 38)
    Me.Panel2.TabIndex = 1
    '
    'frmUserList
    '
    Me.AcceptButton = Me.cmdSearch
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(652, 449)
    Me.Controls.Add(Me.Panel1)
    Me.Controls.Add(Me.dgUsers)
    Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
    Me.MinimumSize = New System.Drawing.Size(668, 334)
    Me.Name = "frmUserList"
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    Me.Text = "Users || System | User Mainteneance | User List"
    CType(Me.dgUsers, System.ComponentModel.ISupportInitialize).EndInit()
    Me.Panel1.ResumeLayout(False)
    Me.Panel1.PerformLayout()
    Me.Panel2.ResumeLayout(False)
    Me.Panel2.PerformLayout()
    Me.ResumeLayout(False)

  End Sub

  Friend WithEvents cmdNew As System.Windows.Forms.Button
  Friend WithEvents cmdEdit As System.Windows.Forms.Button
  Friend WithEvents cmdDelete As System.Windows.Forms.Button
  Friend WithEvents dgUsers As System.Windows.Forms.DataGridView
  Friend WithEvents chkActiveUsersOnly As System.Windows.Forms.CheckBox
  Friend WithEvents lblApplicationName As System.Windows.Forms.Label
  Friend WithEvents txtSearch As System.Windows.Forms.TextBox
  Friend WithEvents cmdSearch As System.Windows.Forms.Button
  Friend WithEvents Label1 As System.Windows.Forms.Label
  Friend WithEvents cmdUserLog As System.Windows.Forms.Button
  Friend WithEvents Panel1 As Panel
  Friend WithEvents Panel2 As Panel
End Class
