<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmQA_Footer_Details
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmQA_Footer_Details))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblFooter = New System.Windows.Forms.Label()
        Me.txtFooter = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.chkDefault = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.optLabelChecks = New System.Windows.Forms.RadioButton()
        Me.optHaulageManifest = New System.Windows.Forms.RadioButton()
        Me.optShelfLife = New System.Windows.Forms.RadioButton()
        Me.optQACheck = New System.Windows.Forms.RadioButton()
        Me.grpQACheck = New System.Windows.Forms.GroupBox()
        Me.optRawPallet = New System.Windows.Forms.RadioButton()
        Me.optFinishedPallet = New System.Windows.Forms.RadioButton()
        Me.optPositiveRelease = New System.Windows.Forms.RadioButton()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.grpQACheck.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.Color.DimGray
        Me.Panel1.Controls.Add(Me.cmdCancel)
        Me.Panel1.Controls.Add(Me.cmdSave)
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(525, 126)
        Me.Panel1.TabIndex = 0
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.Color.LightSalmon
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.Image = Global.QA_Check_Items_Maintenance.My.Resources.Resources.delete_cross
        Me.cmdCancel.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdCancel.Location = New System.Drawing.Point(104, 54)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(90, 50)
        Me.cmdCancel.TabIndex = 10
        Me.cmdCancel.Text = "CANCEL"
        Me.cmdCancel.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdSave
        '
        Me.cmdSave.BackColor = System.Drawing.Color.PowderBlue
        Me.cmdSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSave.Image = Global.QA_Check_Items_Maintenance.My.Resources.Resources.save_small
        Me.cmdSave.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdSave.Location = New System.Drawing.Point(8, 54)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(90, 50)
        Me.cmdSave.TabIndex = 9
        Me.cmdSave.Text = "SAVE"
        Me.cmdSave.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdSave.UseVisualStyleBackColor = False
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Panel2.Controls.Add(Me.lblFooter)
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(522, 38)
        Me.Panel2.TabIndex = 1
        '
        'lblFooter
        '
        Me.lblFooter.AutoSize = True
        Me.lblFooter.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblFooter.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFooter.ForeColor = System.Drawing.Color.White
        Me.lblFooter.Location = New System.Drawing.Point(12, 9)
        Me.lblFooter.Name = "lblFooter"
        Me.lblFooter.Size = New System.Drawing.Size(88, 23)
        Me.lblFooter.TabIndex = 8
        Me.lblFooter.Text = "FOOTER"
        '
        'txtFooter
        '
        Me.txtFooter.Location = New System.Drawing.Point(16, 302)
        Me.txtFooter.MaxLength = 250
        Me.txtFooter.Multiline = True
        Me.txtFooter.Name = "txtFooter"
        Me.txtFooter.Size = New System.Drawing.Size(457, 40)
        Me.txtFooter.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(13, 284)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(61, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Footer Text"
        '
        'chkDefault
        '
        Me.chkDefault.AutoSize = True
        Me.chkDefault.Location = New System.Drawing.Point(16, 348)
        Me.chkDefault.Name = "chkDefault"
        Me.chkDefault.Size = New System.Drawing.Size(60, 17)
        Me.chkDefault.TabIndex = 4
        Me.chkDefault.Text = "Default"
        Me.chkDefault.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.optPositiveRelease)
        Me.GroupBox1.Controls.Add(Me.optLabelChecks)
        Me.GroupBox1.Controls.Add(Me.optHaulageManifest)
        Me.GroupBox1.Controls.Add(Me.optShelfLife)
        Me.GroupBox1.Controls.Add(Me.optQACheck)
        Me.GroupBox1.Controls.Add(Me.grpQACheck)
        Me.GroupBox1.Location = New System.Drawing.Point(16, 132)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(457, 149)
        Me.GroupBox1.TabIndex = 5
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Check Type"
        '
        'optLabelChecks
        '
        Me.optLabelChecks.AutoSize = True
        Me.optLabelChecks.Location = New System.Drawing.Point(22, 91)
        Me.optLabelChecks.Name = "optLabelChecks"
        Me.optLabelChecks.Size = New System.Drawing.Size(90, 17)
        Me.optLabelChecks.TabIndex = 10
        Me.optLabelChecks.TabStop = True
        Me.optLabelChecks.Text = "Label Checks"
        Me.optLabelChecks.UseVisualStyleBackColor = True
        '
        'optHaulageManifest
        '
        Me.optHaulageManifest.AutoSize = True
        Me.optHaulageManifest.Location = New System.Drawing.Point(22, 71)
        Me.optHaulageManifest.Name = "optHaulageManifest"
        Me.optHaulageManifest.Size = New System.Drawing.Size(108, 17)
        Me.optHaulageManifest.TabIndex = 9
        Me.optHaulageManifest.TabStop = True
        Me.optHaulageManifest.Text = "Haulage Manifest"
        Me.optHaulageManifest.UseVisualStyleBackColor = True
        '
        'optShelfLife
        '
        Me.optShelfLife.AutoSize = True
        Me.optShelfLife.Location = New System.Drawing.Point(22, 51)
        Me.optShelfLife.Name = "optShelfLife"
        Me.optShelfLife.Size = New System.Drawing.Size(69, 17)
        Me.optShelfLife.TabIndex = 8
        Me.optShelfLife.TabStop = True
        Me.optShelfLife.Text = "Shelf Life"
        Me.optShelfLife.UseVisualStyleBackColor = True
        '
        'optQACheck
        '
        Me.optQACheck.AutoSize = True
        Me.optQACheck.Checked = True
        Me.optQACheck.Location = New System.Drawing.Point(22, 31)
        Me.optQACheck.Name = "optQACheck"
        Me.optQACheck.Size = New System.Drawing.Size(103, 17)
        Me.optQACheck.TabIndex = 7
        Me.optQACheck.TabStop = True
        Me.optQACheck.Text = "QA Pallet Check"
        Me.optQACheck.UseVisualStyleBackColor = True
        '
        'grpQACheck
        '
        Me.grpQACheck.Controls.Add(Me.optRawPallet)
        Me.grpQACheck.Controls.Add(Me.optFinishedPallet)
        Me.grpQACheck.Location = New System.Drawing.Point(203, 14)
        Me.grpQACheck.Name = "grpQACheck"
        Me.grpQACheck.Size = New System.Drawing.Size(248, 45)
        Me.grpQACheck.TabIndex = 6
        Me.grpQACheck.TabStop = False
        Me.grpQACheck.Text = "QA Pallet Check"
        '
        'optRawPallet
        '
        Me.optRawPallet.AutoSize = True
        Me.optRawPallet.Checked = True
        Me.optRawPallet.Location = New System.Drawing.Point(18, 17)
        Me.optRawPallet.Name = "optRawPallet"
        Me.optRawPallet.Size = New System.Drawing.Size(76, 17)
        Me.optRawPallet.TabIndex = 4
        Me.optRawPallet.TabStop = True
        Me.optRawPallet.Text = "Raw Pallet"
        Me.optRawPallet.UseVisualStyleBackColor = True
        '
        'optFinishedPallet
        '
        Me.optFinishedPallet.AutoSize = True
        Me.optFinishedPallet.Location = New System.Drawing.Point(113, 17)
        Me.optFinishedPallet.Name = "optFinishedPallet"
        Me.optFinishedPallet.Size = New System.Drawing.Size(93, 17)
        Me.optFinishedPallet.TabIndex = 5
        Me.optFinishedPallet.Text = "Finished Pallet"
        Me.optFinishedPallet.UseVisualStyleBackColor = True
        '
        'optPositiveRelease
        '
        Me.optPositiveRelease.AutoSize = True
        Me.optPositiveRelease.Location = New System.Drawing.Point(22, 111)
        Me.optPositiveRelease.Name = "optPositiveRelease"
        Me.optPositiveRelease.Size = New System.Drawing.Size(104, 17)
        Me.optPositiveRelease.TabIndex = 11
        Me.optPositiveRelease.TabStop = True
        Me.optPositiveRelease.Text = "Positive Release"
        Me.optPositiveRelease.UseVisualStyleBackColor = True
        '
        'frmQA_Footer_Details
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(485, 383)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.chkDefault)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtFooter)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmQA_Footer_Details"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "QA || QA_Check_Items_Maintenance | QA_Footer Details"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.grpQACheck.ResumeLayout(False)
        Me.grpQACheck.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents lblFooter As System.Windows.Forms.Label
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents txtFooter As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chkDefault As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents optFinishedPallet As System.Windows.Forms.RadioButton
    Friend WithEvents optRawPallet As System.Windows.Forms.RadioButton
    Friend WithEvents optLabelChecks As System.Windows.Forms.RadioButton
    Friend WithEvents optHaulageManifest As System.Windows.Forms.RadioButton
    Friend WithEvents optShelfLife As System.Windows.Forms.RadioButton
    Friend WithEvents optQACheck As System.Windows.Forms.RadioButton
    Friend WithEvents grpQACheck As System.Windows.Forms.GroupBox
    Friend WithEvents optPositiveRelease As System.Windows.Forms.RadioButton
End Class
