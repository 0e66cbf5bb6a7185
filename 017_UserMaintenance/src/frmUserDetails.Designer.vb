<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUserDetails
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
    Me.Panel1 = New System.Windows.Forms.Panel()
    Me.lblUser = New System.Windows.Forms.Label()
    Me.lblUsername = New System.Windows.Forms.Label()
    Me.txtUsername = New System.Windows.Forms.TextBox()
    Me.lblName = New System.Windows.Forms.Label()
    Me.txtName = New System.Windows.Forms.TextBox()
    Me.lbleMailAddress = New System.Windows.Forms.Label()
    Me.txteMailAddress = New System.Windows.Forms.TextBox()
    Me.lblPassword = New System.Windows.Forms.Label()
    Me.txtPassword = New System.Windows.Forms.TextBox()
    Me.lblConfirmPassword = New System.Windows.Forms.Label()
    Me.txtConfirmPassword = New System.Windows.Forms.TextBox()
    Me.chkEnabled = New System.Windows.Forms.CheckBox()
    Me.chkFieldUser = New System.Windows.Forms.CheckBox()
    Me.lblRoles = New System.Windows.Forms.Label()
    Me.dgRoles = New System.Windows.Forms.DataGridView()
    Me.cmdSave = New System.Windows.Forms.Button()
    Me.cmdCancel = New System.Windows.Forms.Button()
    Me.Panel1.SuspendLayout()
    CType(Me.dgRoles, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'Panel1
    '
    Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
    Me.Panel1.Controls.Add(Me.lblUser)
    Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
    Me.Panel1.Location = New System.Drawing.Point(0, 0)
    Me.Panel1.Name = "Panel1"
    Me.Panel1.Size = New System.Drawing.Size(452, 38)
    Me.Panel1.TabIndex = 0
    '
    'lblUser
    '
    Me.lblUser.AutoSize = True
    Me.lblUser.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblUser.ForeColor = System.Drawing.Color.White
    Me.lblUser.Location = New System.Drawing.Point(8, 9)
    Me.lblUser.Name = "lblUser"
    Me.lblUser.Size = New System.Drawing.Size(75, 23)
    Me.lblUser.TabIndex = 0
    Me.lblUser.Text = "USER"
    '
    'lblUsername
    '
    Me.lblUsername.AutoSize = True
    Me.lblUsername.Location = New System.Drawing.Point(12, 53)
    Me.lblUsername.Name = "lblUsername"
    Me.lblUsername.Size = New System.Drawing.Size(55, 13)
    Me.lblUsername.TabIndex = 1
    Me.lblUsername.Text = "Username"
    '
    'txtUsername
    '
    Me.txtUsername.Location = New System.Drawing.Point(120, 50)
    Me.txtUsername.Name = "txtUsername"
    Me.txtUsername.Size = New System.Drawing.Size(320, 20)
    Me.txtUsername.TabIndex = 2
    '
    'lblName
    '
    Me.lblName.AutoSize = True
    Me.lblName.Location = New System.Drawing.Point(12, 79)
    Me.lblName.Name = "lblName"
    Me.lblName.Size = New System.Drawing.Size(35, 13)
    Me.lblName.TabIndex = 3
    Me.lblName.Text = "Name"
    '
    'txtName
    '
    Me.txtName.Location = New System.Drawing.Point(120, 76)
    Me.txtName.Name = "txtName"
    Me.txtName.Size = New System.Drawing.Size(320, 20)
    Me.txtName.TabIndex = 4
    '
    'lbleMailAddress
    '
    Me.lbleMailAddress.AutoSize = True
    Me.lbleMailAddress.Location = New System.Drawing.Point(12, 105)
    Me.lbleMailAddress.Name = "lbleMailAddress"
    Me.lbleMailAddress.Size = New System.Drawing.Size(75, 13)
    Me.lbleMailAddress.TabIndex = 5
    Me.lbleMailAddress.Text = "e-Mail Address"
    '
    'txteMailAddress
    '
    Me.txteMailAddress.Location = New System.Drawing.Point(120, 102)
    Me.txteMailAddress.Name = "txteMailAddress"
    Me.txteMailAddress.Size = New System.Drawing.Size(320, 20)
    Me.txteMailAddress.TabIndex = 6
    '
    'lblPassword
    '
    Me.lblPassword.AutoSize = True
    Me.lblPassword.Location = New System.Drawing.Point(12, 131)
    Me.lblPassword.Name = "lblPassword"
    Me.lblPassword.Size = New System.Drawing.Size(53, 13)
    Me.lblPassword.TabIndex = 7
    Me.lblPassword.Text = "Password"
    '
    'txtPassword
    '
    Me.txtPassword.Location = New System.Drawing.Point(120, 128)
    Me.txtPassword.Name = "txtPassword"
    Me.txtPassword.Size = New System.Drawing.Size(160, 20)
    Me.txtPassword.TabIndex = 8
    Me.txtPassword.UseSystemPasswordChar = True
    '
    'lblConfirmPassword
    '
    Me.lblConfirmPassword.AutoSize = True
    Me.lblConfirmPassword.Location = New System.Drawing.Point(12, 157)
    Me.lblConfirmPassword.Name = "lblConfirmPassword"
    Me.lblConfirmPassword.Size = New System.Drawing.Size(91, 13)
    Me.lblConfirmPassword.TabIndex = 9
    Me.lblConfirmPassword.Text = "Confirm Password"
    '
    'txtConfirmPassword
    '
    Me.txtConfirmPassword.Location = New System.Drawing.Point(120, 154)
    Me.txtConfirmPassword.Name = "txtConfirmPassword"
    Me.txtConfirmPassword.Size = New System.Drawing.Size(160, 20)
    Me.txtConfirmPassword.TabIndex = 10
    Me.txtConfirmPassword.UseSystemPasswordChar = True
    '
    'chkEnabled
    '
    Me.chkEnabled.AutoSize = True
    Me.chkEnabled.Location = New System.Drawing.Point(120, 182)
    Me.chkEnabled.Name = "chkEnabled"
    Me.chkEnabled.Size = New System.Drawing.Size(65, 17)
    Me.chkEnabled.TabIndex = 11
    Me.chkEnabled.Text = "Enabled"
    Me.chkEnabled.UseVisualStyleBackColor = True
    '
    'chkFieldUser
    '
    Me.chkFieldUser.AutoSize = True
    Me.chkFieldUser.Location = New System.Drawing.Point(220, 182)
    Me.chkFieldUser.Name = "chkFieldUser"
    Me.chkFieldUser.Size = New System.Drawing.Size(73, 17)
    Me.chkFieldUser.TabIndex = 12
    Me.chkFieldUser.Text = "Field User"
    Me.chkFieldUser.UseVisualStyleBackColor = True
    '
    'lblRoles
    '
    Me.lblRoles.AutoSize = True
    Me.lblRoles.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblRoles.Location = New System.Drawing.Point(12, 210)
    Me.lblRoles.Name = "lblRoles"
    Me.lblRoles.Size = New System.Drawing.Size(40, 13)
    Me.lblRoles.TabIndex = 13
    Me.lblRoles.Text = "Roles"
    '
    'dgRoles
    '
    Me.dgRoles.AllowUserToAddRows = False
    Me.dgRoles.AllowUserToDeleteRows = False
    Me.dgRoles.AllowUserToResizeRows = False
    DataGridViewCellStyle1.BackColor = System.Drawing.Color.Azure
    Me.dgRoles.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
    Me.dgRoles.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.dgRoles.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
    Me.dgRoles.Location = New System.Drawing.Point(12, 228)
    Me.dgRoles.MultiSelect = False
    Me.dgRoles.Name = "dgRoles"
    Me.dgRoles.RowHeadersVisible = False
    Me.dgRoles.Size = New System.Drawing.Size(428, 230)
    Me.dgRoles.TabIndex = 14
    '
    'cmdSave
    '
    Me.cmdSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.cmdSave.BackColor = System.Drawing.Color.PaleGreen
    Me.cmdSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.cmdSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cmdSave.Location = New System.Drawing.Point(254, 468)
    Me.cmdSave.Name = "cmdSave"
    Me.cmdSave.Size = New System.Drawing.Size(90, 40)
    Me.cmdSave.TabIndex = 15
    Me.cmdSave.Text = "&SAVE"
    Me.cmdSave.UseVisualStyleBackColor = False
    '
    'cmdCancel
    '
    Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.cmdCancel.BackColor = System.Drawing.Color.LightPink
    Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.cmdCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cmdCancel.Location = New System.Drawing.Point(350, 468)
    Me.cmdCancel.Name = "cmdCancel"
    Me.cmdCancel.Size = New System.Drawing.Size(90, 40)
    Me.cmdCancel.TabIndex = 16
    Me.cmdCancel.Text = "&CANCEL"
    Me.cmdCancel.UseVisualStyleBackColor = False
    '
    'frmUserDetails
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.CancelButton = Me.cmdCancel
    Me.ClientSize = New System.Drawing.Size(452, 520)
    Me.Controls.Add(Me.cmdCancel)
    Me.Controls.Add(Me.cmdSave)
    Me.Controls.Add(Me.dgRoles)
    Me.Controls.Add(Me.lblRoles)
    Me.Controls.Add(Me.chkFieldUser)
    Me.Controls.Add(Me.chkEnabled)
    Me.Controls.Add(Me.txtConfirmPassword)
    Me.Controls.Add(Me.lblConfirmPassword)
    Me.Controls.Add(Me.txtPassword)
    Me.Controls.Add(Me.lblPassword)
    Me.Controls.Add(Me.txteMailAddress)
    Me.Controls.Add(Me.lbleMailAddress)
    Me.Controls.Add(Me.txtName)
    Me.Controls.Add(Me.lblName)
    Me.Controls.Add(Me.txtUsername)
    Me.Controls.Add(Me.lblUsername)
    Me.Controls.Add(Me.Panel1)
    Me.MinimizeBox = False
    Me.MinimumSize = New System.Drawing.Size(468, 400)
    Me.Name = "frmUserDetails"
    Me.ShowIcon = False
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    Me.Text = "User Details || System | User Maintenance | User Details"
    Me.Panel1.ResumeLayout(False)
    Me.Panel1.PerformLayout()
    CType(Me.dgRoles, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub

  Friend WithEvents Panel1 As Panel
  Friend WithEvents lblUser As Label
  Friend WithEvents lblUsername As Label
  Friend WithEvents txtUsername As TextBox
  Friend WithEvents lblName As Label
  Friend WithEvents txtName As TextBox
  Friend WithEvents lbleMailAddress As Label
  Friend WithEvents txteMailAddress As TextBox
  Friend WithEvents lblPassword As Label
  Friend WithEvents txtPassword As TextBox
  Friend WithEvents lblConfirmPassword As Label
  Friend WithEvents txtConfirmPassword As TextBox
  Friend WithEvents chkEnabled As CheckBox
  Friend WithEvents chkFieldUser As CheckBox
  Friend WithEvents lblRoles As Label
  Friend WithEvents dgRoles As DataGridView
  Friend WithEvents cmdSave As Button
  Friend WithEvents cmdCancel As Button
End Class
