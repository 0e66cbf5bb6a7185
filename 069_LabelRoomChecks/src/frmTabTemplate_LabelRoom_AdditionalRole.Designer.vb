<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTabTemplate_LabelRoom_AdditionalRole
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTabTemplate_LabelRoom_AdditionalRole))
        Me.pnlContent = New System.Windows.Forms.Panel()
        Me.grpLastSample = New System.Windows.Forms.GroupBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.cmdResetEditFirstSection = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdLastSignature = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.imgLastSignatureBox = New System.Windows.Forms.PictureBox()
        Me.chkLastSameAsFirstRoll = New System.Windows.Forms.CheckBox()
        Me.dtpLastTimeOfCheck = New System.Windows.Forms.DateTimePicker()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.pnlLastFullOrPart = New System.Windows.Forms.Panel()
        Me.optLastPartRoll = New System.Windows.Forms.RadioButton()
        Me.optLastFullRoll = New System.Windows.Forms.RadioButton()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.dtpLastTimeRollStarted = New System.Windows.Forms.DateTimePicker()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.numLastRoleNumber = New System.Windows.Forms.NumericUpDown()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cmdCaptureLastImage = New System.Windows.Forms.Button()
        Me.cmdUploadLastImage = New System.Windows.Forms.Button()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.imgLastSample = New System.Windows.Forms.PictureBox()
        Me.grpFirstSample = New System.Windows.Forms.GroupBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.cmdFirstSignature = New System.Windows.Forms.Button()
        Me.imgFirstSignatureBox = New System.Windows.Forms.PictureBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.pnlCheckType = New System.Windows.Forms.Panel()
        Me.optAdditionalRoll = New System.Windows.Forms.RadioButton()
        Me.optHourly = New System.Windows.Forms.RadioButton()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.chkFirstSameAsFirstRoll = New System.Windows.Forms.CheckBox()
        Me.dtpFirstTimeOfCheck = New System.Windows.Forms.DateTimePicker()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.pnlFirstFullOrPart = New System.Windows.Forms.Panel()
        Me.optFirstPartRoll = New System.Windows.Forms.RadioButton()
        Me.optFirstFullRoll = New System.Windows.Forms.RadioButton()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.dtpFirstTimeRollStarted = New System.Windows.Forms.DateTimePicker()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.numFirstRoleNumber = New System.Windows.Forms.NumericUpDown()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmdCaptureFirstImage = New System.Windows.Forms.Button()
        Me.cmdUploadFirstImage = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.imgFirstSample = New System.Windows.Forms.PictureBox()
        Me.pnlContent.SuspendLayout()
        Me.grpLastSample.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.imgLastSignatureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlLastFullOrPart.SuspendLayout()
        CType(Me.numLastRoleNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgLastSample, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpFirstSample.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.imgFirstSignatureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlCheckType.SuspendLayout()
        Me.pnlFirstFullOrPart.SuspendLayout()
        CType(Me.numFirstRoleNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgFirstSample, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlContent
        '
        Me.pnlContent.Controls.Add(Me.grpLastSample)
        Me.pnlContent.Controls.Add(Me.grpFirstSample)
        Me.pnlContent.Location = New System.Drawing.Point(0, 0)
        Me.pnlContent.Name = "pnlContent"
        Me.pnlContent.Size = New System.Drawing.Size(929, 506)
        Me.pnlContent.TabIndex = 0
        '
        'grpLastSample
        '
        Me.grpLastSample.Controls.Add(Me.GroupBox4)
        Me.grpLastSample.Controls.Add(Me.cmdCaptureLastImage)
        Me.grpLastSample.Controls.Add(Me.cmdUploadLastImage)
        Me.grpLastSample.Controls.Add(Me.Label11)
        Me.grpLastSample.Controls.Add(Me.imgLastSample)
        Me.grpLastSample.Location = New System.Drawing.Point(471, 7)
        Me.grpLastSample.Name = "grpLastSample"
        Me.grpLastSample.Size = New System.Drawing.Size(455, 496)
        Me.grpLastSample.TabIndex = 53
        Me.grpLastSample.TabStop = False
        Me.grpLastSample.Text = "Last Sample"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.cmdResetEditFirstSection)
        Me.GroupBox4.Controls.Add(Me.cmdSave)
        Me.GroupBox4.Controls.Add(Me.cmdLastSignature)
        Me.GroupBox4.Controls.Add(Me.Label6)
        Me.GroupBox4.Controls.Add(Me.imgLastSignatureBox)
        Me.GroupBox4.Controls.Add(Me.chkLastSameAsFirstRoll)
        Me.GroupBox4.Controls.Add(Me.dtpLastTimeOfCheck)
        Me.GroupBox4.Controls.Add(Me.Label7)
        Me.GroupBox4.Controls.Add(Me.pnlLastFullOrPart)
        Me.GroupBox4.Controls.Add(Me.Label8)
        Me.GroupBox4.Controls.Add(Me.dtpLastTimeRollStarted)
        Me.GroupBox4.Controls.Add(Me.Label9)
        Me.GroupBox4.Controls.Add(Me.numLastRoleNumber)
        Me.GroupBox4.Controls.Add(Me.Label10)
        Me.GroupBox4.Location = New System.Drawing.Point(18, 294)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(420, 202)
        Me.GroupBox4.TabIndex = 52
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Details"
        '
        'cmdResetEditFirstSection
        '
        Me.cmdResetEditFirstSection.BackColor = System.Drawing.Color.LightSalmon
        Me.cmdResetEditFirstSection.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdResetEditFirstSection.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdResetEditFirstSection.Image = My.Resources.Resources.Refresh
        Me.cmdResetEditFirstSection.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdResetEditFirstSection.Location = New System.Drawing.Point(300, 84)
        Me.cmdResetEditFirstSection.Name = "cmdResetEditFirstSection"
        Me.cmdResetEditFirstSection.Size = New System.Drawing.Size(120, 56)
        Me.cmdResetEditFirstSection.TabIndex = 56
        Me.cmdResetEditFirstSection.Text = "RESET && EDIT FIRST SECTION"
        Me.cmdResetEditFirstSection.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdResetEditFirstSection.UseVisualStyleBackColor = False
        Me.cmdResetEditFirstSection.Visible = False
        '
        'cmdSave
        '
        Me.cmdSave.BackColor = System.Drawing.Color.PowderBlue
        Me.cmdSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSave.Image = My.Resources.Resources.save_small
        Me.cmdSave.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdSave.Location = New System.Drawing.Point(300, 146)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(120, 56)
        Me.cmdSave.TabIndex = 54
        Me.cmdSave.Text = "SAVE " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(THIS TAB ONLY)"
        Me.cmdSave.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdSave.UseVisualStyleBackColor = False
        '
        'cmdLastSignature
        '
        Me.cmdLastSignature.BackColor = System.Drawing.Color.LightSalmon
        Me.cmdLastSignature.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdLastSignature.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdLastSignature.Image = My.Resources.Resources.delete_cross
        Me.cmdLastSignature.Location = New System.Drawing.Point(203, 166)
        Me.cmdLastSignature.Name = "cmdLastSignature"
        Me.cmdLastSignature.Size = New System.Drawing.Size(25, 25)
        Me.cmdLastSignature.TabIndex = 53
        Me.cmdLastSignature.UseVisualStyleBackColor = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(17, 101)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(110, 13)
        Me.Label6.TabIndex = 52
        Me.Label6.Text = "Printed && Checked By"
        '
        'imgLastSignatureBox
        '
        Me.imgLastSignatureBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.imgLastSignatureBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.imgLastSignatureBox.Location = New System.Drawing.Point(20, 122)
        Me.imgLastSignatureBox.Name = "imgLastSignatureBox"
        Me.imgLastSignatureBox.Size = New System.Drawing.Size(177, 80)
        Me.imgLastSignatureBox.TabIndex = 51
        Me.imgLastSignatureBox.TabStop = False
        '
        'chkLastSameAsFirstRoll
        '
        Me.chkLastSameAsFirstRoll.AutoSize = True
        Me.chkLastSameAsFirstRoll.Location = New System.Drawing.Point(213, 44)
        Me.chkLastSameAsFirstRoll.Name = "chkLastSameAsFirstRoll"
        Me.chkLastSameAsFirstRoll.Size = New System.Drawing.Size(197, 17)
        Me.chkLastSameAsFirstRoll.TabIndex = 49
        Me.chkLastSameAsFirstRoll.Text = "Is this label the same as the first roll?"
        Me.chkLastSameAsFirstRoll.UseVisualStyleBackColor = True
        '
        'dtpLastTimeOfCheck
        '
        Me.dtpLastTimeOfCheck.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.dtpLastTimeOfCheck.Location = New System.Drawing.Point(294, 15)
        Me.dtpLastTimeOfCheck.Name = "dtpLastTimeOfCheck"
        Me.dtpLastTimeOfCheck.Size = New System.Drawing.Size(103, 20)
        Me.dtpLastTimeOfCheck.TabIndex = 48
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
        'pnlLastFullOrPart
        '
        Me.pnlLastFullOrPart.Controls.Add(Me.optLastPartRoll)
        Me.pnlLastFullOrPart.Controls.Add(Me.optLastFullRoll)
        Me.pnlLastFullOrPart.Location = New System.Drawing.Point(114, 72)
        Me.pnlLastFullOrPart.Name = "pnlLastFullOrPart"
        Me.pnlLastFullOrPart.Size = New System.Drawing.Size(174, 23)
        Me.pnlLastFullOrPart.TabIndex = 46
        '
        'optLastPartRoll
        '
        Me.optLastPartRoll.AutoSize = True
        Me.optLastPartRoll.Location = New System.Drawing.Point(93, 4)
        Me.optLastPartRoll.Name = "optLastPartRoll"
        Me.optLastPartRoll.Size = New System.Drawing.Size(65, 17)
        Me.optLastPartRoll.TabIndex = 1
        Me.optLastPartRoll.TabStop = True
        Me.optLastPartRoll.Text = "Part Roll"
        Me.optLastPartRoll.UseVisualStyleBackColor = True
        '
        'optLastFullRoll
        '
        Me.optLastFullRoll.AutoSize = True
        Me.optLastFullRoll.Checked = True
        Me.optLastFullRoll.Location = New System.Drawing.Point(4, 4)
        Me.optLastFullRoll.Name = "optLastFullRoll"
        Me.optLastFullRoll.Size = New System.Drawing.Size(62, 17)
        Me.optLastFullRoll.TabIndex = 0
        Me.optLastFullRoll.TabStop = True
        Me.optLastFullRoll.Text = "Full Roll"
        Me.optLastFullRoll.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(17, 78)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(80, 13)
        Me.Label8.TabIndex = 45
        Me.Label8.Text = "Full Or Part Roll"
        '
        'dtpLastTimeRollStarted
        '
        Me.dtpLastTimeRollStarted.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.dtpLastTimeRollStarted.Location = New System.Drawing.Point(114, 44)
        Me.dtpLastTimeRollStarted.Name = "dtpLastTimeRollStarted"
        Me.dtpLastTimeRollStarted.Size = New System.Drawing.Size(90, 20)
        Me.dtpLastTimeRollStarted.TabIndex = 44
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(17, 50)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(88, 13)
        Me.Label9.TabIndex = 2
        Me.Label9.Text = "Time Roll Started"
        '
        'numLastRoleNumber
        '
        Me.numLastRoleNumber.Location = New System.Drawing.Point(114, 15)
        Me.numLastRoleNumber.Name = "numLastRoleNumber"
        Me.numLastRoleNumber.Size = New System.Drawing.Size(90, 20)
        Me.numLastRoleNumber.TabIndex = 1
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
        'cmdCaptureLastImage
        '
        Me.cmdCaptureLastImage.BackColor = System.Drawing.Color.Wheat
        Me.cmdCaptureLastImage.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCaptureLastImage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCaptureLastImage.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdCaptureLastImage.Location = New System.Drawing.Point(228, 238)
        Me.cmdCaptureLastImage.Name = "cmdCaptureLastImage"
        Me.cmdCaptureLastImage.Size = New System.Drawing.Size(160, 50)
        Me.cmdCaptureLastImage.TabIndex = 51
        Me.cmdCaptureLastImage.Text = "IMAGE FROM CAMERA"
        Me.cmdCaptureLastImage.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdCaptureLastImage.UseVisualStyleBackColor = False
        '
        'cmdUploadLastImage
        '
        Me.cmdUploadLastImage.BackColor = System.Drawing.Color.Wheat
        Me.cmdUploadLastImage.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdUploadLastImage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdUploadLastImage.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdUploadLastImage.Location = New System.Drawing.Point(62, 238)
        Me.cmdUploadLastImage.Name = "cmdUploadLastImage"
        Me.cmdUploadLastImage.Size = New System.Drawing.Size(160, 50)
        Me.cmdUploadLastImage.TabIndex = 50
        Me.cmdUploadLastImage.Text = "UPLOAD FROM FILE"
        Me.cmdUploadLastImage.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdUploadLastImage.UseVisualStyleBackColor = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(116, 14)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(215, 13)
        Me.Label11.TabIndex = 1
        Me.Label11.Text = "Upload image of the last label of the new roll"
        '
        'imgLastSample
        '
        Me.imgLastSample.Location = New System.Drawing.Point(18, 30)
        Me.imgLastSample.Name = "imgLastSample"
        Me.imgLastSample.Size = New System.Drawing.Size(420, 204)
        Me.imgLastSample.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.imgLastSample.TabIndex = 0
        Me.imgLastSample.TabStop = False
        '
        'grpFirstSample
        '
        Me.grpFirstSample.Controls.Add(Me.GroupBox2)
        Me.grpFirstSample.Controls.Add(Me.cmdCaptureFirstImage)
        Me.grpFirstSample.Controls.Add(Me.cmdUploadFirstImage)
        Me.grpFirstSample.Controls.Add(Me.Label1)
        Me.grpFirstSample.Controls.Add(Me.imgFirstSample)
        Me.grpFirstSample.Location = New System.Drawing.Point(12, 7)
        Me.grpFirstSample.Name = "grpFirstSample"
        Me.grpFirstSample.Size = New System.Drawing.Size(455, 496)
        Me.grpFirstSample.TabIndex = 0
        Me.grpFirstSample.TabStop = False
        Me.grpFirstSample.Text = "First Sample"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.cmdFirstSignature)
        Me.GroupBox2.Controls.Add(Me.imgFirstSignatureBox)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.pnlCheckType)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.chkFirstSameAsFirstRoll)
        Me.GroupBox2.Controls.Add(Me.dtpFirstTimeOfCheck)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.pnlFirstFullOrPart)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.dtpFirstTimeRollStarted)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.numFirstRoleNumber)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Location = New System.Drawing.Point(18, 294)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(420, 202)
        Me.GroupBox2.TabIndex = 52
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Details"
        '
        'cmdFirstSignature
        '
        Me.cmdFirstSignature.BackColor = System.Drawing.Color.LightSalmon
        Me.cmdFirstSignature.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdFirstSignature.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFirstSignature.Image = My.Resources.Resources.delete_cross
        Me.cmdFirstSignature.Location = New System.Drawing.Point(201, 166)
        Me.cmdFirstSignature.Name = "cmdFirstSignature"
        Me.cmdFirstSignature.Size = New System.Drawing.Size(25, 25)
        Me.cmdFirstSignature.TabIndex = 55
        Me.cmdFirstSignature.UseVisualStyleBackColor = False
        '
        'imgFirstSignatureBox
        '
        Me.imgFirstSignatureBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.imgFirstSignatureBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.imgFirstSignatureBox.Location = New System.Drawing.Point(18, 122)
        Me.imgFirstSignatureBox.Name = "imgFirstSignatureBox"
        Me.imgFirstSignatureBox.Size = New System.Drawing.Size(177, 80)
        Me.imgFirstSignatureBox.TabIndex = 54
        Me.imgFirstSignatureBox.TabStop = False
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(15, 101)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(110, 13)
        Me.Label13.TabIndex = 53
        Me.Label13.Text = "Printed && Checked By"
        '
        'pnlCheckType
        '
        Me.pnlCheckType.Controls.Add(Me.optAdditionalRoll)
        Me.pnlCheckType.Controls.Add(Me.optHourly)
        Me.pnlCheckType.Location = New System.Drawing.Point(248, 117)
        Me.pnlCheckType.Name = "pnlCheckType"
        Me.pnlCheckType.Size = New System.Drawing.Size(152, 23)
        Me.pnlCheckType.TabIndex = 47
        Me.pnlCheckType.Visible = False
        '
        'optAdditionalRoll
        '
        Me.optAdditionalRoll.AutoSize = True
        Me.optAdditionalRoll.Location = New System.Drawing.Point(63, 4)
        Me.optAdditionalRoll.Name = "optAdditionalRoll"
        Me.optAdditionalRoll.Size = New System.Drawing.Size(92, 17)
        Me.optAdditionalRoll.TabIndex = 1
        Me.optAdditionalRoll.TabStop = True
        Me.optAdditionalRoll.Text = "Additional Roll"
        Me.optAdditionalRoll.UseVisualStyleBackColor = True
        '
        'optHourly
        '
        Me.optHourly.AutoSize = True
        Me.optHourly.Checked = True
        Me.optHourly.Location = New System.Drawing.Point(4, 4)
        Me.optHourly.Name = "optHourly"
        Me.optHourly.Size = New System.Drawing.Size(55, 17)
        Me.optHourly.TabIndex = 0
        Me.optHourly.TabStop = True
        Me.optHourly.Text = "Hourly"
        Me.optHourly.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(245, 101)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(153, 13)
        Me.Label12.TabIndex = 50
        Me.Label12.Text = "Check Type (Now hidden field)"
        Me.Label12.Visible = False
        '
        'chkFirstSameAsFirstRoll
        '
        Me.chkFirstSameAsFirstRoll.AutoSize = True
        Me.chkFirstSameAsFirstRoll.Location = New System.Drawing.Point(219, 46)
        Me.chkFirstSameAsFirstRoll.Name = "chkFirstSameAsFirstRoll"
        Me.chkFirstSameAsFirstRoll.Size = New System.Drawing.Size(197, 17)
        Me.chkFirstSameAsFirstRoll.TabIndex = 49
        Me.chkFirstSameAsFirstRoll.Text = "Is this label the same as the first roll?"
        Me.chkFirstSameAsFirstRoll.UseVisualStyleBackColor = True
        '
        'dtpFirstTimeOfCheck
        '
        Me.dtpFirstTimeOfCheck.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.dtpFirstTimeOfCheck.Location = New System.Drawing.Point(301, 17)
        Me.dtpFirstTimeOfCheck.Name = "dtpFirstTimeOfCheck"
        Me.dtpFirstTimeOfCheck.Size = New System.Drawing.Size(97, 20)
        Me.dtpFirstTimeOfCheck.TabIndex = 48
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(216, 19)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(78, 13)
        Me.Label5.TabIndex = 47
        Me.Label5.Text = "Time Of Check"
        '
        'pnlFirstFullOrPart
        '
        Me.pnlFirstFullOrPart.Controls.Add(Me.optFirstPartRoll)
        Me.pnlFirstFullOrPart.Controls.Add(Me.optFirstFullRoll)
        Me.pnlFirstFullOrPart.Location = New System.Drawing.Point(107, 74)
        Me.pnlFirstFullOrPart.Name = "pnlFirstFullOrPart"
        Me.pnlFirstFullOrPart.Size = New System.Drawing.Size(187, 23)
        Me.pnlFirstFullOrPart.TabIndex = 46
        '
        'optFirstPartRoll
        '
        Me.optFirstPartRoll.AutoSize = True
        Me.optFirstPartRoll.Location = New System.Drawing.Point(93, 4)
        Me.optFirstPartRoll.Name = "optFirstPartRoll"
        Me.optFirstPartRoll.Size = New System.Drawing.Size(65, 17)
        Me.optFirstPartRoll.TabIndex = 1
        Me.optFirstPartRoll.TabStop = True
        Me.optFirstPartRoll.Text = "Part Roll"
        Me.optFirstPartRoll.UseVisualStyleBackColor = True
        '
        'optFirstFullRoll
        '
        Me.optFirstFullRoll.AutoSize = True
        Me.optFirstFullRoll.Checked = True
        Me.optFirstFullRoll.Location = New System.Drawing.Point(4, 4)
        Me.optFirstFullRoll.Name = "optFirstFullRoll"
        Me.optFirstFullRoll.Size = New System.Drawing.Size(62, 17)
        Me.optFirstFullRoll.TabIndex = 0
        Me.optFirstFullRoll.TabStop = True
        Me.optFirstFullRoll.Text = "Full Roll"
        Me.optFirstFullRoll.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(15, 80)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(80, 13)
        Me.Label4.TabIndex = 45
        Me.Label4.Text = "Full Or Part Roll"
        '
        'dtpFirstTimeRollStarted
        '
        Me.dtpFirstTimeRollStarted.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.dtpFirstTimeRollStarted.Location = New System.Drawing.Point(107, 46)
        Me.dtpFirstTimeRollStarted.Name = "dtpFirstTimeRollStarted"
        Me.dtpFirstTimeRollStarted.Size = New System.Drawing.Size(98, 20)
        Me.dtpFirstTimeRollStarted.TabIndex = 44
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(15, 52)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(88, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Time Roll Started"
        '
        'numFirstRoleNumber
        '
        Me.numFirstRoleNumber.Location = New System.Drawing.Point(107, 17)
        Me.numFirstRoleNumber.Name = "numFirstRoleNumber"
        Me.numFirstRoleNumber.Size = New System.Drawing.Size(98, 20)
        Me.numFirstRoleNumber.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(15, 19)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(65, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Roll Number"
        '
        'cmdCaptureFirstImage
        '
        Me.cmdCaptureFirstImage.BackColor = System.Drawing.Color.Wheat
        Me.cmdCaptureFirstImage.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCaptureFirstImage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCaptureFirstImage.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdCaptureFirstImage.Location = New System.Drawing.Point(230, 238)
        Me.cmdCaptureFirstImage.Name = "cmdCaptureFirstImage"
        Me.cmdCaptureFirstImage.Size = New System.Drawing.Size(160, 50)
        Me.cmdCaptureFirstImage.TabIndex = 51
        Me.cmdCaptureFirstImage.Text = "IMAGE FROM CAMERA"
        Me.cmdCaptureFirstImage.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdCaptureFirstImage.UseVisualStyleBackColor = False
        '
        'cmdUploadFirstImage
        '
        Me.cmdUploadFirstImage.BackColor = System.Drawing.Color.Wheat
        Me.cmdUploadFirstImage.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdUploadFirstImage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdUploadFirstImage.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdUploadFirstImage.Location = New System.Drawing.Point(64, 238)
        Me.cmdUploadFirstImage.Name = "cmdUploadFirstImage"
        Me.cmdUploadFirstImage.Size = New System.Drawing.Size(160, 50)
        Me.cmdUploadFirstImage.TabIndex = 50
        Me.cmdUploadFirstImage.Text = "UPLOAD FROM FILE"
        Me.cmdUploadFirstImage.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdUploadFirstImage.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(116, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(215, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Upload image of the first label of the new roll"
        '
        'imgFirstSample
        '
        Me.imgFirstSample.Location = New System.Drawing.Point(18, 30)
        Me.imgFirstSample.Name = "imgFirstSample"
        Me.imgFirstSample.Size = New System.Drawing.Size(420, 204)
        Me.imgFirstSample.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.imgFirstSample.TabIndex = 0
        Me.imgFirstSample.TabStop = False
        '
        'frmTabTemplate_LabelRoom_AdditionalRole
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(930, 506)
        Me.Controls.Add(Me.pnlContent)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmTabTemplate_LabelRoom_AdditionalRole"
        Me.pnlContent.ResumeLayout(False)
        Me.grpLastSample.ResumeLayout(False)
        Me.grpLastSample.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.imgLastSignatureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlLastFullOrPart.ResumeLayout(False)
        Me.pnlLastFullOrPart.PerformLayout()
        CType(Me.numLastRoleNumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgLastSample, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpFirstSample.ResumeLayout(False)
        Me.grpFirstSample.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.imgFirstSignatureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlCheckType.ResumeLayout(False)
        Me.pnlCheckType.PerformLayout()
        Me.pnlFirstFullOrPart.ResumeLayout(False)
        Me.pnlFirstFullOrPart.PerformLayout()
        CType(Me.numFirstRoleNumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgFirstSample, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlContent As Panel
    Friend WithEvents grpFirstSample As GroupBox
    Friend WithEvents Label1 As Label
    Friend WithEvents imgFirstSample As PictureBox
    Friend WithEvents cmdCaptureFirstImage As Button
    Friend WithEvents cmdUploadFirstImage As Button
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents Label3 As Label
    Friend WithEvents numFirstRoleNumber As NumericUpDown
    Friend WithEvents Label2 As Label
    Friend WithEvents dtpFirstTimeRollStarted As DateTimePicker
    Friend WithEvents pnlFirstFullOrPart As Panel
    Friend WithEvents Label4 As Label
    Friend WithEvents chkFirstSameAsFirstRoll As CheckBox
    Friend WithEvents dtpFirstTimeOfCheck As DateTimePicker
    Friend WithEvents Label5 As Label
    Friend WithEvents optFirstPartRoll As RadioButton
    Friend WithEvents optFirstFullRoll As RadioButton
    Friend WithEvents grpLastSample As GroupBox
    Friend WithEvents GroupBox4 As GroupBox
    Friend WithEvents cmdLastSignature As Button
    Friend WithEvents Label6 As Label
    Friend WithEvents imgLastSignatureBox As PictureBox
    Friend WithEvents chkLastSameAsFirstRoll As CheckBox
    Friend WithEvents dtpLastTimeOfCheck As DateTimePicker
    Friend WithEvents Label7 As Label
    Friend WithEvents pnlLastFullOrPart As Panel
    Friend WithEvents optLastPartRoll As RadioButton
    Friend WithEvents optLastFullRoll As RadioButton
    Friend WithEvents Label8 As Label
    Friend WithEvents dtpLastTimeRollStarted As DateTimePicker
    Friend WithEvents Label9 As Label
    Friend WithEvents numLastRoleNumber As NumericUpDown
    Friend WithEvents Label10 As Label
    Friend WithEvents cmdCaptureLastImage As Button
    Friend WithEvents cmdUploadLastImage As Button
    Friend WithEvents Label11 As Label
    Friend WithEvents imgLastSample As PictureBox
    Friend WithEvents pnlCheckType As Panel
    Friend WithEvents optAdditionalRoll As RadioButton
    Friend WithEvents optHourly As RadioButton
    Friend WithEvents Label12 As Label
    Friend WithEvents cmdSave As Button
    Friend WithEvents cmdFirstSignature As Button
    Friend WithEvents imgFirstSignatureBox As PictureBox
    Friend WithEvents Label13 As Label
    Friend WithEvents cmdResetEditFirstSection As Button
End Class
