<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ErrorMessageBox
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ErrorMessageBox))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.txtStackTrace = New System.Windows.Forms.TextBox()
        Me.chkShowStackTrace = New System.Windows.Forms.CheckBox()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.pnlStackTrace = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.chkReport = New System.Windows.Forms.CheckBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.lblLocation = New System.Windows.Forms.Label()
        Me.lblLocationTitle = New System.Windows.Forms.Label()
        Me.txtErrorMessage = New System.Windows.Forms.TextBox()
        Me.Panel1.SuspendLayout()
        Me.pnlStackTrace.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.lblLocationTitle)
        Me.Panel1.Controls.Add(Me.txtErrorMessage)
        Me.Panel1.Controls.Add(Me.lblLocation)
        Me.Panel1.Controls.Add(Me.lblTitle)
        Me.Panel1.Controls.Add(Me.chkReport)
        Me.Panel1.Controls.Add(Me.chkShowStackTrace)
        Me.Panel1.Controls.Add(Me.cmdOK)
        Me.Panel1.Location = New System.Drawing.Point(50, 5)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(531, 207)
        Me.Panel1.TabIndex = 0
        '
        'txtStackTrace
        '
        Me.txtStackTrace.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.txtStackTrace.Location = New System.Drawing.Point(7, 33)
        Me.txtStackTrace.Multiline = True
        Me.txtStackTrace.Name = "txtStackTrace"
        Me.txtStackTrace.ReadOnly = True
        Me.txtStackTrace.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtStackTrace.Size = New System.Drawing.Size(521, 118)
        Me.txtStackTrace.TabIndex = 0
        '
        'chkShowStackTrace
        '
        Me.chkShowStackTrace.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkShowStackTrace.AutoSize = True
        Me.chkShowStackTrace.Location = New System.Drawing.Point(6, 185)
        Me.chkShowStackTrace.Name = "chkShowStackTrace"
        Me.chkShowStackTrace.Size = New System.Drawing.Size(115, 17)
        Me.chkShowStackTrace.TabIndex = 1
        Me.chkShowStackTrace.Text = "Show Stack Trace"
        Me.chkShowStackTrace.UseVisualStyleBackColor = True
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.Location = New System.Drawing.Point(3, 9)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(55, 20)
        Me.lblTitle.TabIndex = 2
        Me.lblTitle.Text = "{Title}"
        '
        'pnlStackTrace
        '
        Me.pnlStackTrace.Controls.Add(Me.Label1)
        Me.pnlStackTrace.Controls.Add(Me.txtStackTrace)
        Me.pnlStackTrace.Location = New System.Drawing.Point(50, 219)
        Me.pnlStackTrace.Name = "pnlStackTrace"
        Me.pnlStackTrace.Size = New System.Drawing.Size(531, 154)
        Me.pnlStackTrace.TabIndex = 1
        Me.pnlStackTrace.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(4, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(77, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Stack Trace"
        '
        'chkReport
        '
        Me.chkReport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkReport.AutoSize = True
        Me.chkReport.Location = New System.Drawing.Point(127, 185)
        Me.chkReport.Name = "chkReport"
        Me.chkReport.Size = New System.Drawing.Size(101, 17)
        Me.chkReport.TabIndex = 2
        Me.chkReport.Text = "Report this error"
        Me.chkReport.UseVisualStyleBackColor = True
        Me.chkReport.Visible = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = Global.Interfaces.My.Resources.Resources.notification_error
        Me.PictureBox1.Location = New System.Drawing.Point(12, 9)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 3
        Me.PictureBox1.TabStop = False
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdOK.Image = Global.Interfaces.My.Resources.Resources.compilebasic
        Me.cmdOK.Location = New System.Drawing.Point(202, 142)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(90, 23)
        Me.cmdOK.TabIndex = 0
        Me.cmdOK.Text = "&OK"
        Me.cmdOK.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdOK.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'lblLocation
        '
        Me.lblLocation.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblLocation.AutoSize = True
        Me.lblLocation.Location = New System.Drawing.Point(4, 167)
        Me.lblLocation.Name = "lblLocation"
        Me.lblLocation.Size = New System.Drawing.Size(56, 13)
        Me.lblLocation.TabIndex = 3
        Me.lblLocation.Text = "{Location}"
        '
        'lblLocationTitle
        '
        Me.lblLocationTitle.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblLocationTitle.AutoSize = True
        Me.lblLocationTitle.Location = New System.Drawing.Point(4, 150)
        Me.lblLocationTitle.Name = "lblLocationTitle"
        Me.lblLocationTitle.Size = New System.Drawing.Size(48, 13)
        Me.lblLocationTitle.TabIndex = 3
        Me.lblLocationTitle.Text = "Location"
        '
        'txtErrorMessage
        '
        Me.txtErrorMessage.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.txtErrorMessage.Location = New System.Drawing.Point(3, 41)
        Me.txtErrorMessage.Multiline = True
        Me.txtErrorMessage.Name = "txtErrorMessage"
        Me.txtErrorMessage.ReadOnly = True
        Me.txtErrorMessage.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtErrorMessage.Size = New System.Drawing.Size(521, 89)
        Me.txtErrorMessage.TabIndex = 3
        '
        'ErrorMessageBox
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ClientSize = New System.Drawing.Size(591, 383)
        Me.Controls.Add(Me.pnlStackTrace)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ErrorMessageBox"
        Me.Padding = New System.Windows.Forms.Padding(0, 0, 10, 10)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Error"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.pnlStackTrace.ResumeLayout(False)
        Me.pnlStackTrace.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents cmdOK As Button
    Friend WithEvents Panel1 As Panel
    Friend WithEvents txtStackTrace As TextBox
    Friend WithEvents chkShowStackTrace As CheckBox
    Friend WithEvents lblTitle As Label
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents chkReport As CheckBox
    Friend WithEvents pnlStackTrace As Panel
    Friend WithEvents Label1 As Label
    Friend WithEvents lblLocationTitle As Label
    Friend WithEvents lblLocation As Label
    Friend WithEvents txtErrorMessage As TextBox
End Class
