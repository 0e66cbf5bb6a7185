<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPositive_Release_KeyChecks_Details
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPositive_Release_KeyChecks_Details))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblKeyCheck = New System.Windows.Forms.Label()
        Me.lblKeyCheckInput = New System.Windows.Forms.Label()
        Me.txtKeyCheckInput = New System.Windows.Forms.TextBox()
        Me.imgKeyCheckRight = New System.Windows.Forms.PictureBox()
        Me.imgKeyCheckLeft = New System.Windows.Forms.PictureBox()
        Me.chkEnabled = New System.Windows.Forms.CheckBox()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.imgKeyCheckRight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgKeyCheckLeft, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.Color.DimGray
        Me.Panel1.Controls.Add(Me.cmdCancel)
        Me.Panel1.Controls.Add(Me.cmdSave)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(475, 114)
        Me.Panel1.TabIndex = 0
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.Color.LightSalmon
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.Image = My.Resources.Resources.delete_cross
        Me.cmdCancel.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdCancel.Location = New System.Drawing.Point(118, 44)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(90, 50)
        Me.cmdCancel.TabIndex = 2
        Me.cmdCancel.Text = "CANCEL"
        Me.cmdCancel.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdSave
        '
        Me.cmdSave.BackColor = System.Drawing.Color.PowderBlue
        Me.cmdSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSave.Image = CType(resources.GetObject("cmdSave.Image"), System.Drawing.Image)
        Me.cmdSave.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdSave.Location = New System.Drawing.Point(12, 44)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(90, 50)
        Me.cmdSave.TabIndex = 1
        Me.cmdSave.Text = "SAVE"
        Me.cmdSave.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdSave.UseVisualStyleBackColor = False
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Panel2.Controls.Add(Me.lblKeyCheck)
        Me.Panel2.ForeColor = System.Drawing.Color.White
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(436, 38)
        Me.Panel2.TabIndex = 0
        '
        'lblKeyCheck
        '
        Me.lblKeyCheck.AutoSize = True
        Me.lblKeyCheck.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblKeyCheck.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblKeyCheck.ForeColor = System.Drawing.Color.White
        Me.lblKeyCheck.Location = New System.Drawing.Point(3, 9)
        Me.lblKeyCheck.Name = "lblKeyCheck"
        Me.lblKeyCheck.Size = New System.Drawing.Size(127, 23)
        Me.lblKeyCheck.TabIndex = 8
        Me.lblKeyCheck.Text = "Key Check"
        '
        'lblKeyCheckInput
        '
        Me.lblKeyCheckInput.AutoSize = True
        Me.lblKeyCheckInput.Location = New System.Drawing.Point(12, 149)
        Me.lblKeyCheckInput.Name = "lblKeyCheckInput"
        Me.lblKeyCheckInput.Size = New System.Drawing.Size(59, 13)
        Me.lblKeyCheckInput.TabIndex = 1
        Me.lblKeyCheckInput.Text = "Key Check"
        '
        'txtKeyCheckInput
        '
        Me.txtKeyCheckInput.Location = New System.Drawing.Point(93, 146)
        Me.txtKeyCheckInput.Name = "txtKeyCheckInput"
        Me.txtKeyCheckInput.Size = New System.Drawing.Size(317, 20)
        Me.txtKeyCheckInput.TabIndex = 2
        '
        'imgKeyCheckRight
        '
        Me.imgKeyCheckRight.Image = CType(resources.GetObject("imgKeyCheckRight.Image"), System.Drawing.Image)
        Me.imgKeyCheckRight.Location = New System.Drawing.Point(410, 146)
        Me.imgKeyCheckRight.Name = "imgKeyCheckRight"
        Me.imgKeyCheckRight.Size = New System.Drawing.Size(10, 20)
        Me.imgKeyCheckRight.TabIndex = 23
        Me.imgKeyCheckRight.TabStop = False
        '
        'imgKeyCheckLeft
        '
        Me.imgKeyCheckLeft.Image = My.Resources.Resources.RedLight_Left
        Me.imgKeyCheckLeft.Location = New System.Drawing.Point(84, 146)
        Me.imgKeyCheckLeft.Name = "imgKeyCheckLeft"
        Me.imgKeyCheckLeft.Size = New System.Drawing.Size(10, 20)
        Me.imgKeyCheckLeft.TabIndex = 24
        Me.imgKeyCheckLeft.TabStop = False
        '
        'chkEnabled
        '
        Me.chkEnabled.AutoSize = True
        Me.chkEnabled.Checked = True
        Me.chkEnabled.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkEnabled.Location = New System.Drawing.Point(93, 183)
        Me.chkEnabled.Name = "chkEnabled"
        Me.chkEnabled.Size = New System.Drawing.Size(120, 17)
        Me.chkEnabled.TabIndex = 25
        Me.chkEnabled.Text = "Key Check Enabled"
        Me.chkEnabled.UseVisualStyleBackColor = True
        '
        'frmPositive_Release_KeyChecks_Details
        '
        Me.AcceptButton = Me.cmdSave
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(433, 232)
        Me.Controls.Add(Me.chkEnabled)
        Me.Controls.Add(Me.imgKeyCheckLeft)
        Me.Controls.Add(Me.imgKeyCheckRight)
        Me.Controls.Add(Me.txtKeyCheckInput)
        Me.Controls.Add(Me.lblKeyCheckInput)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(449, 239)
        Me.Name = "frmPositive_Release_KeyChecks_Details"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Key Checks Detail || QA | Positive Release Key Checks Maintenance | Positive Re" &
    "lease Key Checks Details"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.imgKeyCheckRight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgKeyCheckLeft, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Panel1 As Panel
    Friend WithEvents Panel2 As Panel
    Friend WithEvents lblKeyCheck As Label
    Friend WithEvents cmdSave As Button
    Friend WithEvents cmdCancel As Button
    Friend WithEvents lblKeyCheckInput As Label
    Friend WithEvents txtKeyCheckInput As TextBox
    Friend WithEvents imgKeyCheckRight As PictureBox
    Friend WithEvents imgKeyCheckLeft As PictureBox
    Friend WithEvents chkEnabled As CheckBox
End Class
