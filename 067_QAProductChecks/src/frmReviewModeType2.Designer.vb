<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReviewModeType2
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
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnClearSecondSignature = New System.Windows.Forms.Button()
        Me.btnClearSignature = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.imgSignatureBox2 = New System.Windows.Forms.PictureBox()
        Me.imgSignatureBox = New System.Windows.Forms.PictureBox()
        Me.txtComment = New System.Windows.Forms.TextBox()
        Me.lblSceondSignatureTitle = New System.Windows.Forms.Label()
        Me.lblFirstSignatureTitle = New System.Windows.Forms.Label()
        Me.lblSubTitle = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.gbOriginalQAStatus = New System.Windows.Forms.GroupBox()
        Me.lblQAEstResult = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblTitle = New System.Windows.Forms.Label()
        CType(Me.imgSignatureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgSignatureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.gbOriginalQAStatus.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.BackColor = System.Drawing.Color.PowderBlue
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSave.Image = My.Resources.Resources.save_small
        Me.btnSave.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnSave.Location = New System.Drawing.Point(12, 55)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(90, 50)
        Me.btnSave.TabIndex = 55
        Me.btnSave.Text = "SAVE"
        Me.btnSave.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.btnSave.UseVisualStyleBackColor = False
        '
        'btnClearSecondSignature
        '
        Me.btnClearSecondSignature.BackColor = System.Drawing.Color.LightSalmon
        Me.btnClearSecondSignature.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClearSecondSignature.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClearSecondSignature.Image = My.Resources.Resources.delete_cross
        Me.btnClearSecondSignature.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnClearSecondSignature.Location = New System.Drawing.Point(444, 320)
        Me.btnClearSecondSignature.Name = "btnClearSecondSignature"
        Me.btnClearSecondSignature.Size = New System.Drawing.Size(28, 28)
        Me.btnClearSecondSignature.TabIndex = 56
        Me.btnClearSecondSignature.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.btnClearSecondSignature.UseVisualStyleBackColor = False
        '
        'btnClearSignature
        '
        Me.btnClearSignature.BackColor = System.Drawing.Color.LightSalmon
        Me.btnClearSignature.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClearSignature.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClearSignature.Image = My.Resources.Resources.delete_cross
        Me.btnClearSignature.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnClearSignature.Location = New System.Drawing.Point(205, 320)
        Me.btnClearSignature.Name = "btnClearSignature"
        Me.btnClearSignature.Size = New System.Drawing.Size(28, 28)
        Me.btnClearSignature.TabIndex = 56
        Me.btnClearSignature.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.btnClearSignature.UseVisualStyleBackColor = False
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.LightSalmon
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Image = My.Resources.Resources.delete_cross
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnCancel.Location = New System.Drawing.Point(108, 55)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 50)
        Me.btnCancel.TabIndex = 56
        Me.btnCancel.Text = "CANCEL"
        Me.btnCancel.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'imgSignatureBox2
        '
        Me.imgSignatureBox2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.imgSignatureBox2.Location = New System.Drawing.Point(251, 271)
        Me.imgSignatureBox2.Name = "imgSignatureBox2"
        Me.imgSignatureBox2.Size = New System.Drawing.Size(187, 77)
        Me.imgSignatureBox2.TabIndex = 4
        Me.imgSignatureBox2.TabStop = False
        '
        'imgSignatureBox
        '
        Me.imgSignatureBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.imgSignatureBox.Location = New System.Drawing.Point(12, 271)
        Me.imgSignatureBox.Name = "imgSignatureBox"
        Me.imgSignatureBox.Size = New System.Drawing.Size(187, 77)
        Me.imgSignatureBox.TabIndex = 4
        Me.imgSignatureBox.TabStop = False
        '
        'txtComment
        '
        Me.txtComment.Location = New System.Drawing.Point(12, 166)
        Me.txtComment.MaxLength = 50
        Me.txtComment.Multiline = True
        Me.txtComment.Name = "txtComment"
        Me.txtComment.Size = New System.Drawing.Size(465, 86)
        Me.txtComment.TabIndex = 3
        '
        'lblSceondSignatureTitle
        '
        Me.lblSceondSignatureTitle.AutoSize = True
        Me.lblSceondSignatureTitle.Location = New System.Drawing.Point(248, 255)
        Me.lblSceondSignatureTitle.Name = "lblSceondSignatureTitle"
        Me.lblSceondSignatureTitle.Size = New System.Drawing.Size(92, 13)
        Me.lblSceondSignatureTitle.TabIndex = 2
        Me.lblSceondSignatureTitle.Text = "Second Signature"
        '
        'lblFirstSignatureTitle
        '
        Me.lblFirstSignatureTitle.AutoSize = True
        Me.lblFirstSignatureTitle.Location = New System.Drawing.Point(12, 255)
        Me.lblFirstSignatureTitle.Name = "lblFirstSignatureTitle"
        Me.lblFirstSignatureTitle.Size = New System.Drawing.Size(40, 13)
        Me.lblFirstSignatureTitle.TabIndex = 2
        Me.lblFirstSignatureTitle.Text = "Signed"
        '
        'lblSubTitle
        '
        Me.lblSubTitle.AutoSize = True
        Me.lblSubTitle.Location = New System.Drawing.Point(12, 150)
        Me.lblSubTitle.Name = "lblSubTitle"
        Me.lblSubTitle.Size = New System.Drawing.Size(88, 13)
        Me.lblSubTitle.TabIndex = 2
        Me.lblSubTitle.Text = "Corrective Action"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.DimGray
        Me.Panel2.Controls.Add(Me.gbOriginalQAStatus)
        Me.Panel2.Controls.Add(Me.Panel1)
        Me.Panel2.Controls.Add(Me.btnSave)
        Me.Panel2.Controls.Add(Me.btnCancel)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(492, 126)
        Me.Panel2.TabIndex = 57
        '
        'gbOriginalQAStatus
        '
        Me.gbOriginalQAStatus.BackColor = System.Drawing.Color.DimGray
        Me.gbOriginalQAStatus.Controls.Add(Me.lblQAEstResult)
        Me.gbOriginalQAStatus.ForeColor = System.Drawing.Color.White
        Me.gbOriginalQAStatus.Location = New System.Drawing.Point(205, 55)
        Me.gbOriginalQAStatus.Name = "gbOriginalQAStatus"
        Me.gbOriginalQAStatus.Size = New System.Drawing.Size(130, 50)
        Me.gbOriginalQAStatus.TabIndex = 80
        Me.gbOriginalQAStatus.TabStop = False
        Me.gbOriginalQAStatus.Text = "Original QA Result"
        '
        'lblQAEstResult
        '
        Me.lblQAEstResult.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQAEstResult.Location = New System.Drawing.Point(6, 16)
        Me.lblQAEstResult.Name = "lblQAEstResult"
        Me.lblQAEstResult.Size = New System.Drawing.Size(118, 31)
        Me.lblQAEstResult.TabIndex = 57
        Me.lblQAEstResult.Text = "{Result}"
        Me.lblQAEstResult.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Panel1.Controls.Add(Me.lblTitle)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(492, 38)
        Me.Panel1.TabIndex = 79
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblTitle.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(3, 10)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(153, 23)
        Me.lblTitle.TabIndex = 52
        Me.lblTitle.Text = "REVIEW MODE"
        '
        'frmReviewModeType2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Honeydew
        Me.ClientSize = New System.Drawing.Size(492, 364)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.btnClearSecondSignature)
        Me.Controls.Add(Me.lblSubTitle)
        Me.Controls.Add(Me.btnClearSignature)
        Me.Controls.Add(Me.lblFirstSignatureTitle)
        Me.Controls.Add(Me.lblSceondSignatureTitle)
        Me.Controls.Add(Me.imgSignatureBox2)
        Me.Controls.Add(Me.txtComment)
        Me.Controls.Add(Me.imgSignatureBox)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmReviewModeType2"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Review Mode Type 2"
        CType(Me.imgSignatureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgSignatureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.gbOriginalQAStatus.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents imgSignatureBox As System.Windows.Forms.PictureBox
    Private WithEvents lblFirstSignatureTitle As System.Windows.Forms.Label
    Private WithEvents lblSubTitle As System.Windows.Forms.Label
    Friend WithEvents imgSignatureBox2 As System.Windows.Forms.PictureBox
    Private WithEvents lblSceondSignatureTitle As System.Windows.Forms.Label
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnClearSecondSignature As System.Windows.Forms.Button
    Friend WithEvents btnClearSignature As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Public WithEvents txtComment As System.Windows.Forms.TextBox
    Friend WithEvents gbOriginalQAStatus As System.Windows.Forms.GroupBox
    Friend WithEvents lblQAEstResult As System.Windows.Forms.Label
End Class
