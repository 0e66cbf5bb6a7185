<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmIndirectTaskAllocation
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmIndirectTaskAllocation))
        Me.pnlTitle = New System.Windows.Forms.Panel()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.pnlContent = New System.Windows.Forms.Panel()
        Me.cboTasks = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.cmdManual = New System.Windows.Forms.Button()
        Me.cmdAccept = New System.Windows.Forms.Button()
        Me.lblTask = New System.Windows.Forms.Label()
        Me.lblUserInfo = New System.Windows.Forms.Label()
        Me.txtRFIDTag = New System.Windows.Forms.TextBox()
        Me.pnlTitle.SuspendLayout()
        Me.pnlContent.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlTitle
        '
        Me.pnlTitle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlTitle.Controls.Add(Me.lblTitle)
        Me.pnlTitle.ForeColor = System.Drawing.Color.Black
        Me.pnlTitle.Location = New System.Drawing.Point(17, 12)
        Me.pnlTitle.Name = "pnlTitle"
        Me.pnlTitle.Size = New System.Drawing.Size(414, 63)
        Me.pnlTitle.TabIndex = 2
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 22.0!, System.Drawing.FontStyle.Bold)
        Me.lblTitle.ForeColor = System.Drawing.Color.DimGray
        Me.lblTitle.Location = New System.Drawing.Point(32, 12)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(349, 36)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "Indirect Task Allocation"
        '
        'pnlContent
        '
        Me.pnlContent.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlContent.Controls.Add(Me.cboTasks)
        Me.pnlContent.Controls.Add(Me.Label1)
        Me.pnlContent.Controls.Add(Me.cmdClose)
        Me.pnlContent.Controls.Add(Me.cmdManual)
        Me.pnlContent.Controls.Add(Me.cmdAccept)
        Me.pnlContent.Controls.Add(Me.lblTask)
        Me.pnlContent.Controls.Add(Me.lblUserInfo)
        Me.pnlContent.Controls.Add(Me.txtRFIDTag)
        Me.pnlContent.ForeColor = System.Drawing.Color.Black
        Me.pnlContent.Location = New System.Drawing.Point(17, 81)
        Me.pnlContent.Name = "pnlContent"
        Me.pnlContent.Size = New System.Drawing.Size(414, 298)
        Me.pnlContent.TabIndex = 3
        '
        'cboTasks
        '
        Me.cboTasks.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTasks.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold)
        Me.cboTasks.ForeColor = System.Drawing.Color.DimGray
        Me.cboTasks.FormattingEnabled = True
        Me.cboTasks.Location = New System.Drawing.Point(76, 16)
        Me.cboTasks.Name = "cboTasks"
        Me.cboTasks.Size = New System.Drawing.Size(321, 32)
        Me.cboTasks.TabIndex = 60
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold)
        Me.Label1.ForeColor = System.Drawing.Color.DimGray
        Me.Label1.Location = New System.Drawing.Point(109, 56)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(195, 24)
        Me.Label1.TabIndex = 59
        Me.Label1.Text = "Please scan your ID"
        '
        'cmdClose
        '
        Me.cmdClose.BackColor = System.Drawing.Color.LightSalmon
        Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdClose.ForeColor = System.Drawing.Color.DimGray
        Me.cmdClose.Image = My.Resources.Resources.delete_cross___Copy
        Me.cmdClose.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdClose.Location = New System.Drawing.Point(3, 241)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(92, 52)
        Me.cmdClose.TabIndex = 55
        Me.cmdClose.Text = "CLOSE"
        Me.cmdClose.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'cmdManual
        '
        Me.cmdManual.BackColor = System.Drawing.Color.PowderBlue
        Me.cmdManual.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdManual.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdManual.ForeColor = System.Drawing.Color.DimGray
        Me.cmdManual.Image = My.Resources.Resources.Edit
        Me.cmdManual.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdManual.Location = New System.Drawing.Point(317, 241)
        Me.cmdManual.Name = "cmdManual"
        Me.cmdManual.Size = New System.Drawing.Size(92, 52)
        Me.cmdManual.TabIndex = 56
        Me.cmdManual.Text = "MANUAL"
        Me.cmdManual.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdManual.UseVisualStyleBackColor = False
        '
        'cmdAccept
        '
        Me.cmdAccept.BackColor = System.Drawing.Color.PowderBlue
        Me.cmdAccept.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAccept.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAccept.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAccept.Image = My.Resources.Resources.Search
        Me.cmdAccept.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdAccept.Location = New System.Drawing.Point(310, 87)
        Me.cmdAccept.Name = "cmdAccept"
        Me.cmdAccept.Size = New System.Drawing.Size(26, 29)
        Me.cmdAccept.TabIndex = 59
        Me.cmdAccept.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdAccept.UseVisualStyleBackColor = False
        '
        'lblTask
        '
        Me.lblTask.AutoSize = True
        Me.lblTask.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold)
        Me.lblTask.ForeColor = System.Drawing.Color.DimGray
        Me.lblTask.Location = New System.Drawing.Point(16, 19)
        Me.lblTask.Name = "lblTask"
        Me.lblTask.Size = New System.Drawing.Size(54, 24)
        Me.lblTask.TabIndex = 57
        Me.lblTask.Text = "Task"
        '
        'lblUserInfo
        '
        Me.lblUserInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold)
        Me.lblUserInfo.ForeColor = System.Drawing.Color.DimGray
        Me.lblUserInfo.Location = New System.Drawing.Point(0, 135)
        Me.lblUserInfo.Name = "lblUserInfo"
        Me.lblUserInfo.Size = New System.Drawing.Size(413, 103)
        Me.lblUserInfo.TabIndex = 3
        Me.lblUserInfo.Text = "{lblUserInfo}"
        Me.lblUserInfo.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblUserInfo.Visible = False
        '
        'txtRFIDTag
        '
        Me.txtRFIDTag.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!)
        Me.txtRFIDTag.Location = New System.Drawing.Point(78, 87)
        Me.txtRFIDTag.Name = "txtRFIDTag"
        Me.txtRFIDTag.Size = New System.Drawing.Size(226, 29)
        Me.txtRFIDTag.TabIndex = 2
        '
        'frmIndirectTaskAllocation
        '
        Me.AcceptButton = Me.cmdAccept
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.PaleGoldenrod
        Me.ClientSize = New System.Drawing.Size(448, 393)
        Me.Controls.Add(Me.pnlContent)
        Me.Controls.Add(Me.pnlTitle)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmIndirectTaskAllocation"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmIndirectTaskAllocation"
        Me.pnlTitle.ResumeLayout(False)
        Me.pnlTitle.PerformLayout()
        Me.pnlContent.ResumeLayout(False)
        Me.pnlContent.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents pnlTitle As Panel
    Friend WithEvents lblTitle As Label
    Friend WithEvents pnlContent As Panel
    Friend WithEvents Label1 As Label
    Friend WithEvents cmdClose As Button
    Friend WithEvents cmdManual As Button
    Friend WithEvents cmdAccept As Button
    Friend WithEvents lblTask As Label
    Friend WithEvents lblUserInfo As Label
    Friend WithEvents txtRFIDTag As TextBox
    Friend WithEvents cboTasks As ComboBox
End Class
