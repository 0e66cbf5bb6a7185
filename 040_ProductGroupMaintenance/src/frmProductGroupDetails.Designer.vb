<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProductGroupDetails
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmProductGroupDetails))
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.RectangleShape2 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.RectangleShape1 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.lblStockGroup = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.gbDetail = New System.Windows.Forms.GroupBox()
        Me.txtExport_Labour_ID = New System.Windows.Forms.TextBox()
        Me.cboCommonDenominatorUnit = New System.Windows.Forms.ComboBox()
        Me.lblCommonDenominatorUnit = New System.Windows.Forms.Label()
        Me.numYield = New System.Windows.Forms.NumericUpDown()
        Me.lblYield = New System.Windows.Forms.Label()
        Me.numCommonDenominator = New System.Windows.Forms.NumericUpDown()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.imgName_Right = New System.Windows.Forms.PictureBox()
        Me.imgName_Left = New System.Windows.Forms.PictureBox()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.imgAccountCode_Right = New System.Windows.Forms.PictureBox()
        Me.imgAccodeCode_Left = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtProductGroupCode = New System.Windows.Forms.TextBox()
        Me.chkEnabled = New System.Windows.Forms.CheckBox()
        Me.grpGroupType = New System.Windows.Forms.GroupBox()
        Me.optPackaging = New System.Windows.Forms.RadioButton()
        Me.optProduce = New System.Windows.Forms.RadioButton()
        Me.chkRawMaterial = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblTemperatureProtection_Max = New System.Windows.Forms.Label()
        Me.lblTemperatureProtection_Min = New System.Windows.Forms.Label()
        Me.numTemperatureProtection_Max = New System.Windows.Forms.NumericUpDown()
        Me.numTemperatureProtection_Min = New System.Windows.Forms.NumericUpDown()
        Me.chkTemperatureProtection_Override = New System.Windows.Forms.CheckBox()
        Me.txtExternalAccountingCode = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.gbDetail.SuspendLayout()
        CType(Me.numYield, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numCommonDenominator, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgName_Right, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgName_Left, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgAccountCode_Right, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgAccodeCode_Left, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpGroupType.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.numTemperatureProtection_Max, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numTemperatureProtection_Min, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ShapeContainer1
        '
        Me.ShapeContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.RectangleShape2, Me.RectangleShape1})
        Me.ShapeContainer1.Size = New System.Drawing.Size(469, 554)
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
        Me.RectangleShape2.Size = New System.Drawing.Size(490, 38)
        '
        'RectangleShape1
        '
        Me.RectangleShape1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RectangleShape1.BackColor = System.Drawing.Color.DimGray
        Me.RectangleShape1.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape1.Location = New System.Drawing.Point(0, 0)
        Me.RectangleShape1.Name = "RectangleShape1"
        Me.RectangleShape1.Size = New System.Drawing.Size(490, 126)
        '
        'lblStockGroup
        '
        Me.lblStockGroup.AutoSize = True
        Me.lblStockGroup.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblStockGroup.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStockGroup.ForeColor = System.Drawing.Color.White
        Me.lblStockGroup.Location = New System.Drawing.Point(3, 9)
        Me.lblStockGroup.Name = "lblStockGroup"
        Me.lblStockGroup.Size = New System.Drawing.Size(88, 23)
        Me.lblStockGroup.TabIndex = 3
        Me.lblStockGroup.Text = "Label1"
        '
        'cmdSave
        '
        Me.cmdSave.BackColor = System.Drawing.Color.PowderBlue
        Me.cmdSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSave.Image = My.Resources.Resources.save_small
        Me.cmdSave.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdSave.Location = New System.Drawing.Point(12, 57)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(90, 50)
        Me.cmdSave.TabIndex = 1
        Me.cmdSave.Text = "SAVE"
        Me.cmdSave.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdSave.UseVisualStyleBackColor = False
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.Color.LightSalmon
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.Image = My.Resources.Resources.delete_cross
        Me.cmdCancel.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdCancel.Location = New System.Drawing.Point(108, 57)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(90, 50)
        Me.cmdCancel.TabIndex = 2
        Me.cmdCancel.Text = "CANCEL"
        Me.cmdCancel.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'gbDetail
        '
        Me.gbDetail.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbDetail.Controls.Add(Me.Label5)
        Me.gbDetail.Controls.Add(Me.txtExternalAccountingCode)
        Me.gbDetail.Controls.Add(Me.txtExport_Labour_ID)
        Me.gbDetail.Controls.Add(Me.cboCommonDenominatorUnit)
        Me.gbDetail.Controls.Add(Me.lblCommonDenominatorUnit)
        Me.gbDetail.Controls.Add(Me.numYield)
        Me.gbDetail.Controls.Add(Me.lblYield)
        Me.gbDetail.Controls.Add(Me.numCommonDenominator)
        Me.gbDetail.Controls.Add(Me.Label3)
        Me.gbDetail.Controls.Add(Me.Label4)
        Me.gbDetail.Controls.Add(Me.Label2)
        Me.gbDetail.Controls.Add(Me.imgName_Right)
        Me.gbDetail.Controls.Add(Me.imgName_Left)
        Me.gbDetail.Controls.Add(Me.txtName)
        Me.gbDetail.Controls.Add(Me.imgAccountCode_Right)
        Me.gbDetail.Controls.Add(Me.imgAccodeCode_Left)
        Me.gbDetail.Controls.Add(Me.Label1)
        Me.gbDetail.Controls.Add(Me.txtProductGroupCode)
        Me.gbDetail.Location = New System.Drawing.Point(12, 140)
        Me.gbDetail.Name = "gbDetail"
        Me.gbDetail.Size = New System.Drawing.Size(445, 271)
        Me.gbDetail.TabIndex = 0
        Me.gbDetail.TabStop = False
        Me.gbDetail.Text = "Details"
        '
        'txtExport_Labour_ID
        '
        Me.txtExport_Labour_ID.Location = New System.Drawing.Point(155, 189)
        Me.txtExport_Labour_ID.MaxLength = 20
        Me.txtExport_Labour_ID.Name = "txtExport_Labour_ID"
        Me.txtExport_Labour_ID.Size = New System.Drawing.Size(267, 20)
        Me.txtExport_Labour_ID.TabIndex = 26
        '
        'cboCommonDenominatorUnit
        '
        Me.cboCommonDenominatorUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCommonDenominatorUnit.FormattingEnabled = True
        Me.cboCommonDenominatorUnit.Location = New System.Drawing.Point(155, 130)
        Me.cboCommonDenominatorUnit.Name = "cboCommonDenominatorUnit"
        Me.cboCommonDenominatorUnit.Size = New System.Drawing.Size(206, 21)
        Me.cboCommonDenominatorUnit.TabIndex = 25
        '
        'lblCommonDenominatorUnit
        '
        Me.lblCommonDenominatorUnit.AutoSize = True
        Me.lblCommonDenominatorUnit.Location = New System.Drawing.Point(6, 133)
        Me.lblCommonDenominatorUnit.Name = "lblCommonDenominatorUnit"
        Me.lblCommonDenominatorUnit.Size = New System.Drawing.Size(133, 13)
        Me.lblCommonDenominatorUnit.TabIndex = 24
        Me.lblCommonDenominatorUnit.Text = "Common Denominator Unit"
        '
        'numYield
        '
        Me.numYield.DecimalPlaces = 2
        Me.numYield.Location = New System.Drawing.Point(155, 161)
        Me.numYield.Name = "numYield"
        Me.numYield.Size = New System.Drawing.Size(120, 20)
        Me.numYield.TabIndex = 23
        Me.numYield.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'lblYield
        '
        Me.lblYield.AutoSize = True
        Me.lblYield.Location = New System.Drawing.Point(6, 163)
        Me.lblYield.Name = "lblYield"
        Me.lblYield.Size = New System.Drawing.Size(95, 13)
        Me.lblYield.TabIndex = 22
        Me.lblYield.Text = "Expected Yield (%)"
        '
        'numCommonDenominator
        '
        Me.numCommonDenominator.DecimalPlaces = 2
        Me.numCommonDenominator.Location = New System.Drawing.Point(155, 98)
        Me.numCommonDenominator.Name = "numCommonDenominator"
        Me.numCommonDenominator.Size = New System.Drawing.Size(120, 20)
        Me.numCommonDenominator.TabIndex = 21
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 100)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(111, 13)
        Me.Label3.TabIndex = 20
        Me.Label3.Text = "Common Denominator"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 192)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(87, 13)
        Me.Label4.TabIndex = 15
        Me.Label4.Text = "Labour Export ID"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 71)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(35, 13)
        Me.Label2.TabIndex = 15
        Me.Label2.Text = "Name"
        '
        'imgName_Right
        '
        Me.imgName_Right.Image = My.Resources.Resources.RedLight_Right
        Me.imgName_Right.Location = New System.Drawing.Point(422, 68)
        Me.imgName_Right.Name = "imgName_Right"
        Me.imgName_Right.Size = New System.Drawing.Size(10, 20)
        Me.imgName_Right.TabIndex = 14
        Me.imgName_Right.TabStop = False
        '
        'imgName_Left
        '
        Me.imgName_Left.Image = My.Resources.Resources.RedLight_Left
        Me.imgName_Left.Location = New System.Drawing.Point(145, 68)
        Me.imgName_Left.Name = "imgName_Left"
        Me.imgName_Left.Size = New System.Drawing.Size(10, 20)
        Me.imgName_Left.TabIndex = 13
        Me.imgName_Left.TabStop = False
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(155, 68)
        Me.txtName.MaxLength = 100
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(267, 20)
        Me.txtName.TabIndex = 1
        '
        'imgAccountCode_Right
        '
        Me.imgAccountCode_Right.Image = My.Resources.Resources.RedLight_Right
        Me.imgAccountCode_Right.Location = New System.Drawing.Point(239, 42)
        Me.imgAccountCode_Right.Name = "imgAccountCode_Right"
        Me.imgAccountCode_Right.Size = New System.Drawing.Size(10, 20)
        Me.imgAccountCode_Right.TabIndex = 11
        Me.imgAccountCode_Right.TabStop = False
        '
        'imgAccodeCode_Left
        '
        Me.imgAccodeCode_Left.Image = My.Resources.Resources.RedLight_Left
        Me.imgAccodeCode_Left.Location = New System.Drawing.Point(145, 42)
        Me.imgAccodeCode_Left.Name = "imgAccodeCode_Left"
        Me.imgAccodeCode_Left.Size = New System.Drawing.Size(10, 20)
        Me.imgAccodeCode_Left.TabIndex = 10
        Me.imgAccodeCode_Left.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 45)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(104, 13)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "Product Group Code"
        '
        'txtProductGroupCode
        '
        Me.txtProductGroupCode.Location = New System.Drawing.Point(155, 42)
        Me.txtProductGroupCode.MaxLength = 50
        Me.txtProductGroupCode.Name = "txtProductGroupCode"
        Me.txtProductGroupCode.Size = New System.Drawing.Size(84, 20)
        Me.txtProductGroupCode.TabIndex = 0
        '
        'chkEnabled
        '
        Me.chkEnabled.AutoSize = True
        Me.chkEnabled.Checked = True
        Me.chkEnabled.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkEnabled.Location = New System.Drawing.Point(16, 25)
        Me.chkEnabled.Name = "chkEnabled"
        Me.chkEnabled.Size = New System.Drawing.Size(97, 17)
        Me.chkEnabled.TabIndex = 19
        Me.chkEnabled.Text = "Group Enabled"
        Me.chkEnabled.UseVisualStyleBackColor = True
        '
        'grpGroupType
        '
        Me.grpGroupType.Controls.Add(Me.optPackaging)
        Me.grpGroupType.Controls.Add(Me.optProduce)
        Me.grpGroupType.Location = New System.Drawing.Point(12, 416)
        Me.grpGroupType.Name = "grpGroupType"
        Me.grpGroupType.Size = New System.Drawing.Size(139, 78)
        Me.grpGroupType.TabIndex = 18
        Me.grpGroupType.TabStop = False
        Me.grpGroupType.Text = "Group Type"
        '
        'optPackaging
        '
        Me.optPackaging.AutoSize = True
        Me.optPackaging.Location = New System.Drawing.Point(27, 47)
        Me.optPackaging.Name = "optPackaging"
        Me.optPackaging.Size = New System.Drawing.Size(76, 17)
        Me.optPackaging.TabIndex = 19
        Me.optPackaging.Text = "Packaging"
        Me.optPackaging.UseVisualStyleBackColor = True
        '
        'optProduce
        '
        Me.optProduce.AutoSize = True
        Me.optProduce.Checked = True
        Me.optProduce.Location = New System.Drawing.Point(27, 24)
        Me.optProduce.Name = "optProduce"
        Me.optProduce.Size = New System.Drawing.Size(65, 17)
        Me.optProduce.TabIndex = 19
        Me.optProduce.TabStop = True
        Me.optProduce.Text = "Produce"
        Me.optProduce.UseVisualStyleBackColor = True
        '
        'chkRawMaterial
        '
        Me.chkRawMaterial.AutoSize = True
        Me.chkRawMaterial.Checked = True
        Me.chkRawMaterial.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkRawMaterial.Location = New System.Drawing.Point(121, 25)
        Me.chkRawMaterial.Name = "chkRawMaterial"
        Me.chkRawMaterial.Size = New System.Drawing.Size(88, 17)
        Me.chkRawMaterial.TabIndex = 17
        Me.chkRawMaterial.Text = "Raw Material"
        Me.chkRawMaterial.UseVisualStyleBackColor = True
        Me.chkRawMaterial.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblTemperatureProtection_Max)
        Me.GroupBox1.Controls.Add(Me.lblTemperatureProtection_Min)
        Me.GroupBox1.Controls.Add(Me.numTemperatureProtection_Max)
        Me.GroupBox1.Controls.Add(Me.numTemperatureProtection_Min)
        Me.GroupBox1.Controls.Add(Me.chkTemperatureProtection_Override)
        Me.GroupBox1.Controls.Add(Me.chkRawMaterial)
        Me.GroupBox1.Controls.Add(Me.chkEnabled)
        Me.GroupBox1.Location = New System.Drawing.Point(157, 416)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(300, 125)
        Me.GroupBox1.TabIndex = 19
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Options"
        '
        'lblTemperatureProtection_Max
        '
        Me.lblTemperatureProtection_Max.AutoSize = True
        Me.lblTemperatureProtection_Max.Location = New System.Drawing.Point(16, 98)
        Me.lblTemperatureProtection_Max.Name = "lblTemperatureProtection_Max"
        Me.lblTemperatureProtection_Max.Size = New System.Drawing.Size(114, 13)
        Me.lblTemperatureProtection_Max.TabIndex = 22
        Me.lblTemperatureProtection_Max.Text = "Maximum Temperature"
        '
        'lblTemperatureProtection_Min
        '
        Me.lblTemperatureProtection_Min.AutoSize = True
        Me.lblTemperatureProtection_Min.Location = New System.Drawing.Point(16, 72)
        Me.lblTemperatureProtection_Min.Name = "lblTemperatureProtection_Min"
        Me.lblTemperatureProtection_Min.Size = New System.Drawing.Size(111, 13)
        Me.lblTemperatureProtection_Min.TabIndex = 22
        Me.lblTemperatureProtection_Min.Text = "Minimum Temperature"
        '
        'numTemperatureProtection_Max
        '
        Me.numTemperatureProtection_Max.DecimalPlaces = 2
        Me.numTemperatureProtection_Max.Location = New System.Drawing.Point(141, 96)
        Me.numTemperatureProtection_Max.Minimum = New Decimal(New Integer() {100, 0, 0, -2147483648})
        Me.numTemperatureProtection_Max.Name = "numTemperatureProtection_Max"
        Me.numTemperatureProtection_Max.ReadOnly = True
        Me.numTemperatureProtection_Max.Size = New System.Drawing.Size(54, 20)
        Me.numTemperatureProtection_Max.TabIndex = 21
        '
        'numTemperatureProtection_Min
        '
        Me.numTemperatureProtection_Min.DecimalPlaces = 2
        Me.numTemperatureProtection_Min.Location = New System.Drawing.Point(141, 70)
        Me.numTemperatureProtection_Min.Minimum = New Decimal(New Integer() {100, 0, 0, -2147483648})
        Me.numTemperatureProtection_Min.Name = "numTemperatureProtection_Min"
        Me.numTemperatureProtection_Min.ReadOnly = True
        Me.numTemperatureProtection_Min.Size = New System.Drawing.Size(54, 20)
        Me.numTemperatureProtection_Min.TabIndex = 21
        '
        'chkTemperatureProtection_Override
        '
        Me.chkTemperatureProtection_Override.AutoSize = True
        Me.chkTemperatureProtection_Override.Location = New System.Drawing.Point(16, 47)
        Me.chkTemperatureProtection_Override.Name = "chkTemperatureProtection_Override"
        Me.chkTemperatureProtection_Override.Size = New System.Drawing.Size(179, 17)
        Me.chkTemperatureProtection_Override.TabIndex = 20
        Me.chkTemperatureProtection_Override.Text = "Custom Temperature Thresholds"
        Me.chkTemperatureProtection_Override.UseVisualStyleBackColor = True
        '
        'txtExternalAccountingCode
        '
        Me.txtExternalAccountingCode.Location = New System.Drawing.Point(155, 215)
        Me.txtExternalAccountingCode.MaxLength = 20
        Me.txtExternalAccountingCode.Name = "txtExternalAccountingCode"
        Me.txtExternalAccountingCode.Size = New System.Drawing.Size(267, 20)
        Me.txtExternalAccountingCode.TabIndex = 27
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 218)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(130, 13)
        Me.Label5.TabIndex = 28
        Me.Label5.Text = "External Accounting Code"
        '
        'frmProductGroupDetails
        '
        Me.AcceptButton = Me.cmdSave
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(469, 554)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.grpGroupType)
        Me.Controls.Add(Me.gbDetail)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.lblStockGroup)
        Me.Controls.Add(Me.ShapeContainer1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmProductGroupDetails"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Product Group Details || Stock | Product Group Maintenance | Product Group De" &
    "tails"
        Me.gbDetail.ResumeLayout(False)
        Me.gbDetail.PerformLayout()
        CType(Me.numYield, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numCommonDenominator, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgName_Right, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgName_Left, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgAccountCode_Right, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgAccodeCode_Left, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpGroupType.ResumeLayout(False)
        Me.grpGroupType.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.numTemperatureProtection_Max, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numTemperatureProtection_Min, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ShapeContainer1 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents RectangleShape2 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape1 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents lblStockGroup As System.Windows.Forms.Label
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents gbDetail As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents imgName_Right As System.Windows.Forms.PictureBox
    Friend WithEvents imgName_Left As System.Windows.Forms.PictureBox
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents imgAccountCode_Right As System.Windows.Forms.PictureBox
    Friend WithEvents imgAccodeCode_Left As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtProductGroupCode As System.Windows.Forms.TextBox
    Friend WithEvents chkRawMaterial As System.Windows.Forms.CheckBox
    Friend WithEvents grpGroupType As System.Windows.Forms.GroupBox
    Friend WithEvents optPackaging As System.Windows.Forms.RadioButton
    Friend WithEvents optProduce As System.Windows.Forms.RadioButton
    Friend WithEvents chkEnabled As System.Windows.Forms.CheckBox
    Friend WithEvents numCommonDenominator As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents numYield As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblYield As System.Windows.Forms.Label
    Friend WithEvents cboCommonDenominatorUnit As System.Windows.Forms.ComboBox
    Friend WithEvents lblCommonDenominatorUnit As System.Windows.Forms.Label
    Friend WithEvents txtExport_Labour_ID As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblTemperatureProtection_Max As System.Windows.Forms.Label
    Friend WithEvents lblTemperatureProtection_Min As System.Windows.Forms.Label
    Friend WithEvents numTemperatureProtection_Max As System.Windows.Forms.NumericUpDown
    Friend WithEvents numTemperatureProtection_Min As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkTemperatureProtection_Override As System.Windows.Forms.CheckBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtExternalAccountingCode As TextBox
End Class
