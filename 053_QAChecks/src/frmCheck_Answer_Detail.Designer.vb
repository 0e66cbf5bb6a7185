<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCheck_Answer_Detail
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCheck_Answer_Detail))
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lblRequiredInfo = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblTemplate_Value = New System.Windows.Forms.Label()
        Me.lblTemplate = New System.Windows.Forms.Label()
        Me.cmdQAScoreOverride = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.numQualityScore = New System.Windows.Forms.NumericUpDown()
        Me.cmdSetCalcPercentCounts = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.numResetCalcPercentCount = New System.Windows.Forms.NumericUpDown()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblQAEstResult = New System.Windows.Forms.Label()
        Me.pnlDynamicControls = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnAttachment = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.numQualityScore, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numResetCalcPercentCount, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.pnlDynamicControls.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Panel2.Controls.Add(Me.lblTitle)
        Me.Panel2.Controls.Add(Me.lblRequiredInfo)
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(939, 38)
        Me.Panel2.TabIndex = 11
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblTitle.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.White
        Me.lblTitle.Location = New System.Drawing.Point(12, 9)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(244, 23)
        Me.lblTitle.TabIndex = 59
        Me.lblTitle.Text = "QA CHECK ({0}) {1}"
        '
        'lblRequiredInfo
        '
        Me.lblRequiredInfo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblRequiredInfo.AutoSize = True
        Me.lblRequiredInfo.BackColor = System.Drawing.Color.DimGray
        Me.lblRequiredInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRequiredInfo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblRequiredInfo.Location = New System.Drawing.Point(583, 9)
        Me.lblRequiredInfo.Name = "lblRequiredInfo"
        Me.lblRequiredInfo.Size = New System.Drawing.Size(328, 20)
        Me.lblRequiredInfo.TabIndex = 62
        Me.lblRequiredInfo.Text = "Please enter ALL of the required details"
        Me.lblRequiredInfo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.DimGray
        Me.Panel1.Controls.Add(Me.btnAttachment)
        Me.Panel1.Controls.Add(Me.lblTemplate_Value)
        Me.Panel1.Controls.Add(Me.lblTemplate)
        Me.Panel1.Controls.Add(Me.cmdQAScoreOverride)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.numQualityScore)
        Me.Panel1.Controls.Add(Me.cmdSetCalcPercentCounts)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.numResetCalcPercentCount)
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Controls.Add(Me.cmdCancel)
        Me.Panel1.Controls.Add(Me.cmdSave)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(939, 103)
        Me.Panel1.TabIndex = 4
        '
        'lblTemplate_Value
        '
        Me.lblTemplate_Value.AutoSize = True
        Me.lblTemplate_Value.BackColor = System.Drawing.Color.DimGray
        Me.lblTemplate_Value.ForeColor = System.Drawing.Color.White
        Me.lblTemplate_Value.Location = New System.Drawing.Point(657, 47)
        Me.lblTemplate_Value.Name = "lblTemplate_Value"
        Me.lblTemplate_Value.Size = New System.Drawing.Size(59, 13)
        Me.lblTemplate_Value.TabIndex = 72
        Me.lblTemplate_Value.Text = "{Template}"
        '
        'lblTemplate
        '
        Me.lblTemplate.AutoSize = True
        Me.lblTemplate.BackColor = System.Drawing.Color.DimGray
        Me.lblTemplate.ForeColor = System.Drawing.Color.White
        Me.lblTemplate.Location = New System.Drawing.Point(600, 47)
        Me.lblTemplate.Name = "lblTemplate"
        Me.lblTemplate.Size = New System.Drawing.Size(54, 13)
        Me.lblTemplate.TabIndex = 71
        Me.lblTemplate.Text = "Template:"
        '
        'cmdQAScoreOverride
        '
        Me.cmdQAScoreOverride.BackColor = System.Drawing.Color.PowderBlue
        Me.cmdQAScoreOverride.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdQAScoreOverride.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdQAScoreOverride.Location = New System.Drawing.Point(518, 42)
        Me.cmdQAScoreOverride.Name = "cmdQAScoreOverride"
        Me.cmdQAScoreOverride.Size = New System.Drawing.Size(70, 22)
        Me.cmdQAScoreOverride.TabIndex = 70
        Me.cmdQAScoreOverride.Text = "Override"
        Me.cmdQAScoreOverride.UseVisualStyleBackColor = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.DimGray
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(374, 47)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(70, 13)
        Me.Label3.TabIndex = 69
        Me.Label3.Text = "Quality Score"
        '
        'numQualityScore
        '
        Me.numQualityScore.BackColor = System.Drawing.Color.DimGray
        Me.numQualityScore.Enabled = False
        Me.numQualityScore.ForeColor = System.Drawing.Color.White
        Me.numQualityScore.Location = New System.Drawing.Point(450, 44)
        Me.numQualityScore.Maximum = New Decimal(New Integer() {3, 0, 0, 0})
        Me.numQualityScore.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numQualityScore.Name = "numQualityScore"
        Me.numQualityScore.Size = New System.Drawing.Size(62, 20)
        Me.numQualityScore.TabIndex = 68
        Me.numQualityScore.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numQualityScore.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'cmdSetCalcPercentCounts
        '
        Me.cmdSetCalcPercentCounts.BackColor = System.Drawing.Color.PowderBlue
        Me.cmdSetCalcPercentCounts.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSetCalcPercentCounts.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSetCalcPercentCounts.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdSetCalcPercentCounts.Location = New System.Drawing.Point(632, 75)
        Me.cmdSetCalcPercentCounts.Margin = New System.Windows.Forms.Padding(0)
        Me.cmdSetCalcPercentCounts.Name = "cmdSetCalcPercentCounts"
        Me.cmdSetCalcPercentCounts.Size = New System.Drawing.Size(54, 22)
        Me.cmdSetCalcPercentCounts.TabIndex = 67
        Me.cmdSetCalcPercentCounts.Text = "Reset"
        Me.cmdSetCalcPercentCounts.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.DimGray
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(374, 79)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(196, 13)
        Me.Label2.TabIndex = 66
        Me.Label2.Text = "Set All Calculated Percentage Counts to"
        '
        'numResetCalcPercentCount
        '
        Me.numResetCalcPercentCount.BackColor = System.Drawing.Color.DimGray
        Me.numResetCalcPercentCount.ForeColor = System.Drawing.Color.White
        Me.numResetCalcPercentCount.Location = New System.Drawing.Point(571, 76)
        Me.numResetCalcPercentCount.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.numResetCalcPercentCount.Name = "numResetCalcPercentCount"
        Me.numResetCalcPercentCount.Size = New System.Drawing.Size(62, 20)
        Me.numResetCalcPercentCount.TabIndex = 65
        Me.numResetCalcPercentCount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.DimGray
        Me.GroupBox1.Controls.Add(Me.lblQAEstResult)
        Me.GroupBox1.ForeColor = System.Drawing.Color.White
        Me.GroupBox1.Location = New System.Drawing.Point(204, 44)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(163, 50)
        Me.GroupBox1.TabIndex = 63
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Estimated QA Result"
        '
        'lblQAEstResult
        '
        Me.lblQAEstResult.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQAEstResult.Location = New System.Drawing.Point(6, 16)
        Me.lblQAEstResult.Name = "lblQAEstResult"
        Me.lblQAEstResult.Size = New System.Drawing.Size(151, 31)
        Me.lblQAEstResult.TabIndex = 57
        Me.lblQAEstResult.Text = "{Result}"
        Me.lblQAEstResult.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlDynamicControls
        '
        Me.pnlDynamicControls.AutoScroll = True
        Me.pnlDynamicControls.Controls.Add(Me.Label1)
        Me.pnlDynamicControls.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlDynamicControls.Location = New System.Drawing.Point(0, 103)
        Me.pnlDynamicControls.Name = "pnlDynamicControls"
        Me.pnlDynamicControls.Size = New System.Drawing.Size(939, 283)
        Me.pnlDynamicControls.TabIndex = 56
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(254, 123)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(242, 13)
        Me.Label1.TabIndex = 56
        Me.Label1.Text = "{THIS FORM IS INTENTIONALLY LEFT BLANK}"
        Me.Label1.Visible = False
        '
        'btnAttachment
        '
        Me.btnAttachment.BackColor = System.Drawing.Color.PowderBlue
        Me.btnAttachment.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAttachment.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAttachment.Image = My.Resources.Resources.blockdevice_2
        Me.btnAttachment.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnAttachment.Location = New System.Drawing.Point(818, 44)
        Me.btnAttachment.Name = "btnAttachment"
        Me.btnAttachment.Size = New System.Drawing.Size(109, 54)
        Me.btnAttachment.TabIndex = 84
        Me.btnAttachment.Text = "ATTACHMENT"
        Me.btnAttachment.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.btnAttachment.UseVisualStyleBackColor = False
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.Color.LightSalmon
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.Image = My.Resources.Resources.delete_cross
        Me.cmdCancel.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdCancel.Location = New System.Drawing.Point(108, 44)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(90, 50)
        Me.cmdCancel.TabIndex = 61
        Me.cmdCancel.Text = "CANCEL"
        Me.cmdCancel.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdSave
        '
        Me.cmdSave.BackColor = System.Drawing.Color.PowderBlue
        Me.cmdSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSave.Image = My.Resources.Resources.save_small
        Me.cmdSave.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdSave.Location = New System.Drawing.Point(12, 44)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(90, 50)
        Me.cmdSave.TabIndex = 60
        Me.cmdSave.Text = "SAVE"
        Me.cmdSave.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdSave.UseVisualStyleBackColor = False
        '
        'frmCheck_Answer_Detail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(939, 386)
        Me.Controls.Add(Me.pnlDynamicControls)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(799, 425)
        Me.Name = "frmCheck_Answer_Detail"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "QA Check || QA | QA Checks | Check Answer Detail"
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.numQualityScore, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numResetCalcPercentCount, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.pnlDynamicControls.ResumeLayout(False)
        Me.pnlDynamicControls.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Panel2 As Panel
    Friend WithEvents Panel1 As Panel
    Friend WithEvents lblTitle As Label
    Friend WithEvents lblRequiredInfo As Label
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents lblQAEstResult As Label
    Friend WithEvents cmdCancel As Button
    Friend WithEvents cmdSave As Button
    Friend WithEvents pnlDynamicControls As Panel
    Friend WithEvents Label1 As Label
    Friend WithEvents cmdSetCalcPercentCounts As Button
    Friend WithEvents Label2 As Label
    Friend WithEvents numResetCalcPercentCount As NumericUpDown
    Friend WithEvents Label3 As Label
    Friend WithEvents numQualityScore As NumericUpDown
    Friend WithEvents cmdQAScoreOverride As Button
    Friend WithEvents lblTemplate_Value As Label
    Friend WithEvents lblTemplate As Label
    Friend WithEvents btnAttachment As Button
End Class
