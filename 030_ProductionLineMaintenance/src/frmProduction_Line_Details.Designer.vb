<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProduction_Line_Details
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmProduction_Line_Details))
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.RectangleShape2 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.RectangleShape1 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.lblProductionLine = New System.Windows.Forms.Label()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.chkEnabled = New System.Windows.Forms.CheckBox()
        Me.imgName_Right = New System.Windows.Forms.PictureBox()
        Me.imgName_Left = New System.Windows.Forms.PictureBox()
        Me.lblName = New System.Windows.Forms.Label()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.cboQAStartUpCheck = New EvtaVio.WELTERACombo()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboQAFinish_check = New EvtaVio.WELTERACombo()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.numLine = New System.Windows.Forms.NumericUpDown()
        Me.txtWeighingMachine_Finished = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cboWeighingMachine_FinishedType = New EvtaVio.WELTERACombo()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtPrinterAddress = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.cboRemoteSensor = New System.Windows.Forms.ComboBox()
        Me.chkGradingLine = New System.Windows.Forms.CheckBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.cboRemoteCounterSensor = New System.Windows.Forms.ComboBox()
        Me.Label13 = New System.Windows.Forms.Label()
        CType(Me.imgName_Right, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgName_Left, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numLine, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ShapeContainer1
        '
        Me.ShapeContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.RectangleShape2, Me.RectangleShape1})
        Me.ShapeContainer1.Size = New System.Drawing.Size(406, 588)
        Me.ShapeContainer1.TabIndex = 0
        Me.ShapeContainer1.TabStop = False
        '
        'RectangleShape2
        '
        Me.RectangleShape2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RectangleShape2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.RectangleShape2.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape2.Location = New System.Drawing.Point(0, 0)
        Me.RectangleShape2.Name = "RectangleShape2"
        Me.RectangleShape2.Size = New System.Drawing.Size(428, 38)
        '
        'RectangleShape1
        '
        Me.RectangleShape1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RectangleShape1.BackColor = System.Drawing.Color.DimGray
        Me.RectangleShape1.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape1.Location = New System.Drawing.Point(0, 0)
        Me.RectangleShape1.Name = "RectangleShape1"
        Me.RectangleShape1.Size = New System.Drawing.Size(428, 126)
        '
        'lblProductionLine
        '
        Me.lblProductionLine.AutoSize = True
        Me.lblProductionLine.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblProductionLine.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProductionLine.ForeColor = System.Drawing.Color.White
        Me.lblProductionLine.Location = New System.Drawing.Point(12, 9)
        Me.lblProductionLine.Name = "lblProductionLine"
        Me.lblProductionLine.Size = New System.Drawing.Size(36, 23)
        Me.lblProductionLine.TabIndex = 47
        Me.lblProductionLine.Text = "{}"
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.Color.LightSalmon
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.Image = Global.Production_Line_Maintenance.My.Resources.Resources.delete_cross
        Me.cmdCancel.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdCancel.Location = New System.Drawing.Point(108, 53)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(90, 50)
        Me.cmdCancel.TabIndex = 50
        Me.cmdCancel.Text = "CANCEL"
        Me.cmdCancel.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdSave
        '
        Me.cmdSave.BackColor = System.Drawing.Color.PowderBlue
        Me.cmdSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSave.Image = Global.Production_Line_Maintenance.My.Resources.Resources.save_small
        Me.cmdSave.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdSave.Location = New System.Drawing.Point(12, 53)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(90, 50)
        Me.cmdSave.TabIndex = 49
        Me.cmdSave.Text = "SAVE"
        Me.cmdSave.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdSave.UseVisualStyleBackColor = False
        '
        'chkEnabled
        '
        Me.chkEnabled.AutoSize = True
        Me.chkEnabled.Checked = True
        Me.chkEnabled.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkEnabled.Location = New System.Drawing.Point(330, 178)
        Me.chkEnabled.Name = "chkEnabled"
        Me.chkEnabled.Size = New System.Drawing.Size(65, 17)
        Me.chkEnabled.TabIndex = 56
        Me.chkEnabled.Text = "Enabled"
        Me.chkEnabled.UseVisualStyleBackColor = True
        '
        'imgName_Right
        '
        Me.imgName_Right.Image = Global.Production_Line_Maintenance.My.Resources.Resources.RedLight_Right
        Me.imgName_Right.Location = New System.Drawing.Point(291, 176)
        Me.imgName_Right.Name = "imgName_Right"
        Me.imgName_Right.Size = New System.Drawing.Size(10, 20)
        Me.imgName_Right.TabIndex = 58
        Me.imgName_Right.TabStop = False
        '
        'imgName_Left
        '
        Me.imgName_Left.Image = Global.Production_Line_Maintenance.My.Resources.Resources.RedLight_Left
        Me.imgName_Left.Location = New System.Drawing.Point(118, 176)
        Me.imgName_Left.Name = "imgName_Left"
        Me.imgName_Left.Size = New System.Drawing.Size(10, 20)
        Me.imgName_Left.TabIndex = 57
        Me.imgName_Left.TabStop = False
        '
        'lblName
        '
        Me.lblName.AutoSize = True
        Me.lblName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblName.Location = New System.Drawing.Point(13, 179)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(58, 13)
        Me.lblName.TabIndex = 55
        Me.lblName.Text = "Line Name"
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(127, 176)
        Me.txtName.MaxLength = 50
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(166, 20)
        Me.txtName.TabIndex = 54
        '
        'cboQAStartUpCheck
        '
        Me.cboQAStartUpCheck.DisplayColumns = Nothing
        Me.cboQAStartUpCheck.DisplaySeperator = ""
        Me.cboQAStartUpCheck.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboQAStartUpCheck.ExactMatch = True
        Me.cboQAStartUpCheck.FormattingEnabled = True
        Me.cboQAStartUpCheck.Location = New System.Drawing.Point(127, 244)
        Me.cboQAStartUpCheck.Name = "cboQAStartUpCheck"
        Me.cboQAStartUpCheck.Size = New System.Drawing.Size(268, 21)
        Me.cboQAStartUpCheck.SupressKeys = False
        Me.cboQAStartUpCheck.TabIndex = 59
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(13, 247)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(98, 13)
        Me.Label1.TabIndex = 60
        Me.Label1.Text = "QA Start-Up Check"
        '
        'cboQAFinish_check
        '
        Me.cboQAFinish_check.DisplayColumns = Nothing
        Me.cboQAFinish_check.DisplaySeperator = ""
        Me.cboQAFinish_check.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboQAFinish_check.ExactMatch = True
        Me.cboQAFinish_check.FormattingEnabled = True
        Me.cboQAFinish_check.Location = New System.Drawing.Point(127, 280)
        Me.cboQAFinish_check.Name = "cboQAFinish_check"
        Me.cboQAFinish_check.Size = New System.Drawing.Size(268, 21)
        Me.cboQAFinish_check.SupressKeys = False
        Me.cboQAFinish_check.TabIndex = 61
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(13, 283)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(86, 13)
        Me.Label2.TabIndex = 62
        Me.Label2.Text = "QA Finish Check"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(13, 146)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(67, 13)
        Me.Label3.TabIndex = 63
        Me.Label3.Text = "Line Number"
        '
        'numLine
        '
        Me.numLine.Location = New System.Drawing.Point(127, 139)
        Me.numLine.Name = "numLine"
        Me.numLine.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.numLine.Size = New System.Drawing.Size(62, 20)
        Me.numLine.TabIndex = 64
        Me.numLine.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numLine.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'txtWeighingMachine_Finished
        '
        Me.txtWeighingMachine_Finished.Location = New System.Drawing.Point(127, 484)
        Me.txtWeighingMachine_Finished.MaxLength = 50
        Me.txtWeighingMachine_Finished.Name = "txtWeighingMachine_Finished"
        Me.txtWeighingMachine_Finished.Size = New System.Drawing.Size(268, 20)
        Me.txtWeighingMachine_Finished.TabIndex = 65
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(13, 460)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(31, 13)
        Me.Label4.TabIndex = 62
        Me.Label4.Text = "Type"
        '
        'cboWeighingMachine_FinishedType
        '
        Me.cboWeighingMachine_FinishedType.DisplayColumns = Nothing
        Me.cboWeighingMachine_FinishedType.DisplaySeperator = ""
        Me.cboWeighingMachine_FinishedType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboWeighingMachine_FinishedType.ExactMatch = True
        Me.cboWeighingMachine_FinishedType.FormattingEnabled = True
        Me.cboWeighingMachine_FinishedType.Location = New System.Drawing.Point(127, 457)
        Me.cboWeighingMachine_FinishedType.Name = "cboWeighingMachine_FinishedType"
        Me.cboWeighingMachine_FinishedType.Size = New System.Drawing.Size(268, 21)
        Me.cboWeighingMachine_FinishedType.SupressKeys = False
        Me.cboWeighingMachine_FinishedType.TabIndex = 61
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(13, 487)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(48, 13)
        Me.Label5.TabIndex = 62
        Me.Label5.Text = "Address:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(13, 431)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(171, 13)
        Me.Label6.TabIndex = 62
        Me.Label6.Text = "Weighing Machine (Finished)"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(13, 323)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(79, 13)
        Me.Label7.TabIndex = 66
        Me.Label7.Text = "Label Printer"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(13, 346)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(355, 13)
        Me.Label8.TabIndex = 67
        Me.Label8.Text = "If left blank, the line will automatically use the value set in general settings."
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(13, 391)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(81, 13)
        Me.Label9.TabIndex = 68
        Me.Label9.Text = "Printer Address:"
        '
        'txtPrinterAddress
        '
        Me.txtPrinterAddress.Location = New System.Drawing.Point(127, 388)
        Me.txtPrinterAddress.MaxLength = 50
        Me.txtPrinterAddress.Name = "txtPrinterAddress"
        Me.txtPrinterAddress.Size = New System.Drawing.Size(268, 20)
        Me.txtPrinterAddress.TabIndex = 69
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(13, 366)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(250, 13)
        Me.Label10.TabIndex = 70
        Me.Label10.Text = "Entering 0.0.0.0 will disable printing for this line only."
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(13, 522)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(99, 13)
        Me.Label11.TabIndex = 71
        Me.Label11.Text = "Remote Sensors"
        '
        'cboRemoteSensor
        '
        Me.cboRemoteSensor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRemoteSensor.FormattingEnabled = True
        Me.cboRemoteSensor.Location = New System.Drawing.Point(127, 538)
        Me.cboRemoteSensor.Name = "cboRemoteSensor"
        Me.cboRemoteSensor.Size = New System.Drawing.Size(267, 21)
        Me.cboRemoteSensor.TabIndex = 72
        '
        'chkGradingLine
        '
        Me.chkGradingLine.AutoSize = True
        Me.chkGradingLine.Location = New System.Drawing.Point(127, 213)
        Me.chkGradingLine.Name = "chkGradingLine"
        Me.chkGradingLine.Size = New System.Drawing.Size(86, 17)
        Me.chkGradingLine.TabIndex = 73
        Me.chkGradingLine.Text = "Grading Line"
        Me.chkGradingLine.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(13, 541)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(74, 13)
        Me.Label12.TabIndex = 74
        Me.Label12.Text = "Environmental"
        '
        'cboRemoteCounterSensor
        '
        Me.cboRemoteCounterSensor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRemoteCounterSensor.FormattingEnabled = True
        Me.cboRemoteCounterSensor.Location = New System.Drawing.Point(127, 564)
        Me.cboRemoteCounterSensor.Name = "cboRemoteCounterSensor"
        Me.cboRemoteCounterSensor.Size = New System.Drawing.Size(267, 21)
        Me.cboRemoteCounterSensor.TabIndex = 75
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(13, 567)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(44, 13)
        Me.Label13.TabIndex = 76
        Me.Label13.Text = "Counter"
        '
        'frmProduction_Line_Details
        '
        Me.AcceptButton = Me.cmdSave
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(406, 588)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.cboRemoteCounterSensor)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.chkGradingLine)
        Me.Controls.Add(Me.cboRemoteSensor)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.txtPrinterAddress)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.cboWeighingMachine_FinishedType)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtWeighingMachine_Finished)
        Me.Controls.Add(Me.numLine)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cboQAFinish_check)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cboQAStartUpCheck)
        Me.Controls.Add(Me.chkEnabled)
        Me.Controls.Add(Me.imgName_Right)
        Me.Controls.Add(Me.imgName_Left)
        Me.Controls.Add(Me.lblName)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.lblProductionLine)
        Me.Controls.Add(Me.ShapeContainer1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmProduction_Line_Details"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Production Line Details || Production | Productions Line Maintenance | Produc" & _
    "tion Line Details"
        CType(Me.imgName_Right, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgName_Left, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numLine, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ShapeContainer1 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents RectangleShape1 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape2 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents lblProductionLine As System.Windows.Forms.Label
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents chkEnabled As System.Windows.Forms.CheckBox
    Friend WithEvents imgName_Right As System.Windows.Forms.PictureBox
    Friend WithEvents imgName_Left As System.Windows.Forms.PictureBox
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents cboQAStartUpCheck As EvtaVio.WELTERACombo
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboQAFinish_check As EvtaVio.WELTERACombo
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents numLine As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtWeighingMachine_Finished As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cboWeighingMachine_FinishedType As EvtaVio.WELTERACombo
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtPrinterAddress As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents cboRemoteSensor As System.Windows.Forms.ComboBox
    Friend WithEvents chkGradingLine As System.Windows.Forms.CheckBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents cboRemoteCounterSensor As System.Windows.Forms.ComboBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
End Class
