<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTabTemplate_LabelRoom_HourlyCheck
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTabTemplate_LabelRoom_HourlyCheck))
        Me.pnlContent = New System.Windows.Forms.Panel()
        Me.grpLastSample = New System.Windows.Forms.GroupBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdSignature = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.imgSignatureBox = New System.Windows.Forms.PictureBox()
        Me.dtpTimeOfCheck = New System.Windows.Forms.DateTimePicker()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.numNumber = New System.Windows.Forms.NumericUpDown()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cmdCapture = New System.Windows.Forms.Button()
        Me.cmdUpload = New System.Windows.Forms.Button()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.imgHourlyCheck = New System.Windows.Forms.PictureBox()
        Me.pnlContent.SuspendLayout()
        Me.grpLastSample.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.imgSignatureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgHourlyCheck, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlContent
        '
        Me.pnlContent.Controls.Add(Me.grpLastSample)
        Me.pnlContent.Location = New System.Drawing.Point(1, 0)
        Me.pnlContent.Name = "pnlContent"
        Me.pnlContent.Size = New System.Drawing.Size(929, 506)
        Me.pnlContent.TabIndex = 1
        '
        'grpLastSample
        '
        Me.grpLastSample.Controls.Add(Me.GroupBox4)
        Me.grpLastSample.Controls.Add(Me.cmdCapture)
        Me.grpLastSample.Controls.Add(Me.cmdUpload)
        Me.grpLastSample.Controls.Add(Me.Label11)
        Me.grpLastSample.Controls.Add(Me.imgHourlyCheck)
        Me.grpLastSample.Location = New System.Drawing.Point(3, 7)
        Me.grpLastSample.Name = "grpLastSample"
        Me.grpLastSample.Size = New System.Drawing.Size(455, 496)
        Me.grpLastSample.TabIndex = 53
        Me.grpLastSample.TabStop = False
        Me.grpLastSample.Text = "Hourly Check"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.cmdSave)
        Me.GroupBox4.Controls.Add(Me.cmdSignature)
        Me.GroupBox4.Controls.Add(Me.Label6)
        Me.GroupBox4.Controls.Add(Me.imgSignatureBox)
        Me.GroupBox4.Controls.Add(Me.dtpTimeOfCheck)
        Me.GroupBox4.Controls.Add(Me.Label7)
        Me.GroupBox4.Controls.Add(Me.numNumber)
        Me.GroupBox4.Controls.Add(Me.Label10)
        Me.GroupBox4.Location = New System.Drawing.Point(18, 294)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(420, 202)
        Me.GroupBox4.TabIndex = 52
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Details"
        '
        'cmdSave
        '
        Me.cmdSave.BackColor = System.Drawing.Color.PowderBlue
        Me.cmdSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSave.Image = My.Resources.Resources.save_small
        Me.cmdSave.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdSave.Location = New System.Drawing.Point(277, 135)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(120, 56)
        Me.cmdSave.TabIndex = 54
        Me.cmdSave.Text = "SAVE " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(THIS TAB ONLY)"
        Me.cmdSave.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdSave.UseVisualStyleBackColor = False
        '
        'cmdSignature
        '
        Me.cmdSignature.BackColor = System.Drawing.Color.LightSalmon
        Me.cmdSignature.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSignature.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSignature.Image = My.Resources.Resources.delete_cross
        Me.cmdSignature.Location = New System.Drawing.Point(189, 166)
        Me.cmdSignature.Name = "cmdSignature"
        Me.cmdSignature.Size = New System.Drawing.Size(25, 25)
        Me.cmdSignature.TabIndex = 53
        Me.cmdSignature.UseVisualStyleBackColor = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(3, 90)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(110, 13)
        Me.Label6.TabIndex = 52
        Me.Label6.Text = "Printed && Checked By"
        '
        'imgSignatureBox
        '
        Me.imgSignatureBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.imgSignatureBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.imgSignatureBox.Location = New System.Drawing.Point(6, 111)
        Me.imgSignatureBox.Name = "imgSignatureBox"
        Me.imgSignatureBox.Size = New System.Drawing.Size(177, 80)
        Me.imgSignatureBox.TabIndex = 51
        Me.imgSignatureBox.TabStop = False
        '
        'dtpTimeOfCheck
        '
        Me.dtpTimeOfCheck.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.dtpTimeOfCheck.Location = New System.Drawing.Point(294, 15)
        Me.dtpTimeOfCheck.Name = "dtpTimeOfCheck"
        Me.dtpTimeOfCheck.Size = New System.Drawing.Size(103, 20)
        Me.dtpTimeOfCheck.TabIndex = 48
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(210, 17)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(78, 13)
        Me.Label7.TabIndex = 47
        Me.Label7.Text = "Time Of Check"
        '
        'numNumber
        '
        Me.numNumber.Location = New System.Drawing.Point(114, 15)
        Me.numNumber.Name = "numNumber"
        Me.numNumber.Size = New System.Drawing.Size(90, 20)
        Me.numNumber.TabIndex = 1
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(17, 17)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(65, 13)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "Roll Number"
        '
        'cmdCapture
        '
        Me.cmdCapture.BackColor = System.Drawing.Color.Wheat
        Me.cmdCapture.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCapture.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCapture.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdCapture.Location = New System.Drawing.Point(228, 238)
        Me.cmdCapture.Name = "cmdCapture"
        Me.cmdCapture.Size = New System.Drawing.Size(160, 50)
        Me.cmdCapture.TabIndex = 51
        Me.cmdCapture.Text = "IMAGE FROM CAMERA"
        Me.cmdCapture.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdCapture.UseVisualStyleBackColor = False
        '
        'cmdUpload
        '
        Me.cmdUpload.BackColor = System.Drawing.Color.Wheat
        Me.cmdUpload.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdUpload.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdUpload.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdUpload.Location = New System.Drawing.Point(62, 238)
        Me.cmdUpload.Name = "cmdUpload"
        Me.cmdUpload.Size = New System.Drawing.Size(160, 50)
        Me.cmdUpload.TabIndex = 50
        Me.cmdUpload.Text = "UPLOAD FROM FILE"
        Me.cmdUpload.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdUpload.UseVisualStyleBackColor = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(143, 13)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(183, 13)
        Me.Label11.TabIndex = 1
        Me.Label11.Text = "Upload image of label being checked"
        '
        'imgHourlyCheck
        '
        Me.imgHourlyCheck.Location = New System.Drawing.Point(18, 30)
        Me.imgHourlyCheck.Name = "imgHourlyCheck"
        Me.imgHourlyCheck.Size = New System.Drawing.Size(420, 204)
        Me.imgHourlyCheck.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.imgHourlyCheck.TabIndex = 0
        Me.imgHourlyCheck.TabStop = False
        '
        'frmTabTemplate_LabelRoom_HourlyCheck
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(930, 506)
        Me.Controls.Add(Me.pnlContent)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmTabTemplate_LabelRoom_HourlyCheck"
        Me.pnlContent.ResumeLayout(False)
        Me.grpLastSample.ResumeLayout(False)
        Me.grpLastSample.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.imgSignatureBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numNumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgHourlyCheck, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlContent As Panel
    Friend WithEvents grpLastSample As GroupBox
    Friend WithEvents GroupBox4 As GroupBox
    Friend WithEvents cmdSave As Button
    Friend WithEvents cmdSignature As Button
    Friend WithEvents Label6 As Label
    Friend WithEvents imgSignatureBox As PictureBox
    Friend WithEvents dtpTimeOfCheck As DateTimePicker
    Friend WithEvents Label7 As Label
    Friend WithEvents numNumber As NumericUpDown
    Friend WithEvents Label10 As Label
    Friend WithEvents cmdCapture As Button
    Friend WithEvents cmdUpload As Button
    Friend WithEvents Label11 As Label
    Friend WithEvents imgHourlyCheck As PictureBox
End Class
