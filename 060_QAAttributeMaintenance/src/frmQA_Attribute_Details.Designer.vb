<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmQA_Attribute_Details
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmQA_Attribute_Details))
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.RectangleShape2 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.RectangleShape1 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.lblQAAttribute = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.gbCheckLevel = New System.Windows.Forms.GroupBox()
        Me.optCheckLevel_Major = New System.Windows.Forms.RadioButton()
        Me.optCheckLevel_Minor = New System.Windows.Forms.RadioButton()
        Me.optCheckLevel_None = New System.Windows.Forms.RadioButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblBooleanFailsOn = New System.Windows.Forms.Label()
        Me.numSortOrder = New System.Windows.Forms.NumericUpDown()
        Me.chkDespatchable = New System.Windows.Forms.CheckBox()
        Me.cboBooleanFailsOn = New EvtaVio.WELTERACombo()
        Me.grpRAG = New System.Windows.Forms.GroupBox()
        Me.numStatusGreenMaxValue = New System.Windows.Forms.NumericUpDown()
        Me.lblStatusGreenMinValue = New System.Windows.Forms.Label()
        Me.lblStatusGreenMaxValue = New System.Windows.Forms.Label()
        Me.lblStatusAmberMinValue = New System.Windows.Forms.Label()
        Me.lblStatusAmberMaxValue = New System.Windows.Forms.Label()
        Me.numStatusGreenMinValue = New System.Windows.Forms.NumericUpDown()
        Me.numStatusAmberMinValue = New System.Windows.Forms.NumericUpDown()
        Me.numStatusAmberMaxValue = New System.Windows.Forms.NumericUpDown()
        Me.lblRAGMaxValue2 = New System.Windows.Forms.Label()
        Me.lblRAGMaxValue = New System.Windows.Forms.Label()
        Me.numMaxNumber = New System.Windows.Forms.NumericUpDown()
        Me.numMinNumber = New System.Windows.Forms.NumericUpDown()
        Me.lblRAGMinValue2 = New System.Windows.Forms.Label()
        Me.lblRagMinValue = New System.Windows.Forms.Label()
        Me.chkAffectsRAG = New System.Windows.Forms.CheckBox()
        Me.chkMandatory = New System.Windows.Forms.CheckBox()
        Me.numDecimalPlaces = New System.Windows.Forms.NumericUpDown()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboDataType = New EvtaVio.WELTERACombo()
        Me.chkEnabled = New System.Windows.Forms.CheckBox()
        Me.lblDecimalPlaces = New System.Windows.Forms.Label()
        Me.imgName_Right = New System.Windows.Forms.PictureBox()
        Me.imgName_Left = New System.Windows.Forms.PictureBox()
        Me.lblAttribute = New System.Windows.Forms.Label()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.cmdCopy = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.chkBooleanFailsToRed = New System.Windows.Forms.CheckBox()
        Me.GroupBox1.SuspendLayout()
        Me.gbCheckLevel.SuspendLayout()
        CType(Me.numSortOrder, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpRAG.SuspendLayout()
        CType(Me.numStatusGreenMaxValue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numStatusGreenMinValue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numStatusAmberMinValue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numStatusAmberMaxValue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numMaxNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numMinNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numDecimalPlaces, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgName_Right, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgName_Left, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ShapeContainer1
        '
        Me.ShapeContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.RectangleShape2, Me.RectangleShape1})
        Me.ShapeContainer1.Size = New System.Drawing.Size(493, 601)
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
        Me.RectangleShape2.Size = New System.Drawing.Size(512, 38)
        '
        'RectangleShape1
        '
        Me.RectangleShape1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RectangleShape1.BackColor = System.Drawing.Color.DimGray
        Me.RectangleShape1.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape1.Location = New System.Drawing.Point(0, 0)
        Me.RectangleShape1.Name = "RectangleShape1"
        Me.RectangleShape1.Size = New System.Drawing.Size(512, 126)
        '
        'lblQAAttribute
        '
        Me.lblQAAttribute.AutoSize = True
        Me.lblQAAttribute.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblQAAttribute.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQAAttribute.ForeColor = System.Drawing.Color.White
        Me.lblQAAttribute.Location = New System.Drawing.Point(12, 9)
        Me.lblQAAttribute.Name = "lblQAAttribute"
        Me.lblQAAttribute.Size = New System.Drawing.Size(36, 23)
        Me.lblQAAttribute.TabIndex = 40
        Me.lblQAAttribute.Text = "{}"
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.chkBooleanFailsToRed)
        Me.GroupBox1.Controls.Add(Me.gbCheckLevel)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.lblBooleanFailsOn)
        Me.GroupBox1.Controls.Add(Me.numSortOrder)
        Me.GroupBox1.Controls.Add(Me.chkDespatchable)
        Me.GroupBox1.Controls.Add(Me.cboBooleanFailsOn)
        Me.GroupBox1.Controls.Add(Me.grpRAG)
        Me.GroupBox1.Controls.Add(Me.lblRAGMaxValue2)
        Me.GroupBox1.Controls.Add(Me.lblRAGMaxValue)
        Me.GroupBox1.Controls.Add(Me.numMaxNumber)
        Me.GroupBox1.Controls.Add(Me.numMinNumber)
        Me.GroupBox1.Controls.Add(Me.lblRAGMinValue2)
        Me.GroupBox1.Controls.Add(Me.lblRagMinValue)
        Me.GroupBox1.Controls.Add(Me.chkAffectsRAG)
        Me.GroupBox1.Controls.Add(Me.chkMandatory)
        Me.GroupBox1.Controls.Add(Me.numDecimalPlaces)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.cboDataType)
        Me.GroupBox1.Controls.Add(Me.chkEnabled)
        Me.GroupBox1.Controls.Add(Me.lblDecimalPlaces)
        Me.GroupBox1.Controls.Add(Me.imgName_Right)
        Me.GroupBox1.Controls.Add(Me.imgName_Left)
        Me.GroupBox1.Controls.Add(Me.lblAttribute)
        Me.GroupBox1.Controls.Add(Me.txtName)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 133)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(487, 450)
        Me.GroupBox1.TabIndex = 46
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Attribute Details"
        '
        'gbCheckLevel
        '
        Me.gbCheckLevel.Controls.Add(Me.optCheckLevel_Major)
        Me.gbCheckLevel.Controls.Add(Me.optCheckLevel_Minor)
        Me.gbCheckLevel.Controls.Add(Me.optCheckLevel_None)
        Me.gbCheckLevel.Location = New System.Drawing.Point(328, 161)
        Me.gbCheckLevel.Name = "gbCheckLevel"
        Me.gbCheckLevel.Size = New System.Drawing.Size(123, 94)
        Me.gbCheckLevel.TabIndex = 50
        Me.gbCheckLevel.TabStop = False
        Me.gbCheckLevel.Text = "Check Level"
        '
        'optCheckLevel_Major
        '
        Me.optCheckLevel_Major.AutoSize = True
        Me.optCheckLevel_Major.Location = New System.Drawing.Point(6, 68)
        Me.optCheckLevel_Major.Name = "optCheckLevel_Major"
        Me.optCheckLevel_Major.Size = New System.Drawing.Size(82, 17)
        Me.optCheckLevel_Major.TabIndex = 37
        Me.optCheckLevel_Major.Text = "Major Event"
        Me.optCheckLevel_Major.UseVisualStyleBackColor = True
        '
        'optCheckLevel_Minor
        '
        Me.optCheckLevel_Minor.AutoSize = True
        Me.optCheckLevel_Minor.Location = New System.Drawing.Point(6, 45)
        Me.optCheckLevel_Minor.Name = "optCheckLevel_Minor"
        Me.optCheckLevel_Minor.Size = New System.Drawing.Size(82, 17)
        Me.optCheckLevel_Minor.TabIndex = 36
        Me.optCheckLevel_Minor.Text = "Minor Event"
        Me.optCheckLevel_Minor.UseVisualStyleBackColor = True
        '
        'optCheckLevel_None
        '
        Me.optCheckLevel_None.AutoSize = True
        Me.optCheckLevel_None.Location = New System.Drawing.Point(6, 22)
        Me.optCheckLevel_None.Name = "optCheckLevel_None"
        Me.optCheckLevel_None.Size = New System.Drawing.Size(51, 17)
        Me.optCheckLevel_None.TabIndex = 35
        Me.optCheckLevel_None.Text = "None"
        Me.optCheckLevel_None.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(361, 49)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(90, 13)
        Me.Label2.TabIndex = 49
        Me.Label2.Text = "Report Sort Order"
        '
        'lblBooleanFailsOn
        '
        Me.lblBooleanFailsOn.AutoSize = True
        Me.lblBooleanFailsOn.Location = New System.Drawing.Point(35, 145)
        Me.lblBooleanFailsOn.Name = "lblBooleanFailsOn"
        Me.lblBooleanFailsOn.Size = New System.Drawing.Size(116, 13)
        Me.lblBooleanFailsOn.TabIndex = 29
        Me.lblBooleanFailsOn.Text = "Boolean Fails RAG On:"
        '
        'numSortOrder
        '
        Me.numSortOrder.Location = New System.Drawing.Point(403, 70)
        Me.numSortOrder.Name = "numSortOrder"
        Me.numSortOrder.Size = New System.Drawing.Size(48, 20)
        Me.numSortOrder.TabIndex = 48
        Me.numSortOrder.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkDespatchable
        '
        Me.chkDespatchable.AutoSize = True
        Me.chkDespatchable.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDespatchable.Location = New System.Drawing.Point(167, 95)
        Me.chkDespatchable.Name = "chkDespatchable"
        Me.chkDespatchable.Size = New System.Drawing.Size(139, 17)
        Me.chkDespatchable.TabIndex = 47
        Me.chkDespatchable.Text = "Finished Product Check"
        Me.chkDespatchable.UseVisualStyleBackColor = False
        '
        'cboBooleanFailsOn
        '
        Me.cboBooleanFailsOn.DisplayColumns = Nothing
        Me.cboBooleanFailsOn.DisplaySeperator = ""
        Me.cboBooleanFailsOn.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBooleanFailsOn.ExactMatch = True
        Me.cboBooleanFailsOn.FormattingEnabled = True
        Me.cboBooleanFailsOn.Items.AddRange(New Object() {"True", "False"})
        Me.cboBooleanFailsOn.Location = New System.Drawing.Point(167, 142)
        Me.cboBooleanFailsOn.Name = "cboBooleanFailsOn"
        Me.cboBooleanFailsOn.Size = New System.Drawing.Size(129, 21)
        Me.cboBooleanFailsOn.SupressKeys = False
        Me.cboBooleanFailsOn.TabIndex = 28
        '
        'grpRAG
        '
        Me.grpRAG.Controls.Add(Me.numStatusGreenMaxValue)
        Me.grpRAG.Controls.Add(Me.lblStatusGreenMinValue)
        Me.grpRAG.Controls.Add(Me.lblStatusGreenMaxValue)
        Me.grpRAG.Controls.Add(Me.lblStatusAmberMinValue)
        Me.grpRAG.Controls.Add(Me.lblStatusAmberMaxValue)
        Me.grpRAG.Controls.Add(Me.numStatusGreenMinValue)
        Me.grpRAG.Controls.Add(Me.numStatusAmberMinValue)
        Me.grpRAG.Controls.Add(Me.numStatusAmberMaxValue)
        Me.grpRAG.Location = New System.Drawing.Point(21, 286)
        Me.grpRAG.Name = "grpRAG"
        Me.grpRAG.Size = New System.Drawing.Size(286, 154)
        Me.grpRAG.TabIndex = 27
        Me.grpRAG.TabStop = False
        Me.grpRAG.Text = "RAG Settings"
        '
        'numStatusGreenMaxValue
        '
        Me.numStatusGreenMaxValue.Location = New System.Drawing.Point(146, 50)
        Me.numStatusGreenMaxValue.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.numStatusGreenMaxValue.Minimum = New Decimal(New Integer() {100, 0, 0, -2147483648})
        Me.numStatusGreenMaxValue.Name = "numStatusGreenMaxValue"
        Me.numStatusGreenMaxValue.Size = New System.Drawing.Size(129, 20)
        Me.numStatusGreenMaxValue.TabIndex = 16
        Me.numStatusGreenMaxValue.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblStatusGreenMinValue
        '
        Me.lblStatusGreenMinValue.AutoSize = True
        Me.lblStatusGreenMinValue.Location = New System.Drawing.Point(13, 24)
        Me.lblStatusGreenMinValue.Name = "lblStatusGreenMinValue"
        Me.lblStatusGreenMinValue.Size = New System.Drawing.Size(112, 13)
        Me.lblStatusGreenMinValue.TabIndex = 11
        Me.lblStatusGreenMinValue.Text = "RAG Green Min Value"
        '
        'lblStatusGreenMaxValue
        '
        Me.lblStatusGreenMaxValue.AutoSize = True
        Me.lblStatusGreenMaxValue.Location = New System.Drawing.Point(13, 52)
        Me.lblStatusGreenMaxValue.Name = "lblStatusGreenMaxValue"
        Me.lblStatusGreenMaxValue.Size = New System.Drawing.Size(115, 13)
        Me.lblStatusGreenMaxValue.TabIndex = 12
        Me.lblStatusGreenMaxValue.Text = "RAG Green Max Value"
        '
        'lblStatusAmberMinValue
        '
        Me.lblStatusAmberMinValue.AutoSize = True
        Me.lblStatusAmberMinValue.Location = New System.Drawing.Point(13, 80)
        Me.lblStatusAmberMinValue.Name = "lblStatusAmberMinValue"
        Me.lblStatusAmberMinValue.Size = New System.Drawing.Size(113, 13)
        Me.lblStatusAmberMinValue.TabIndex = 13
        Me.lblStatusAmberMinValue.Text = "RAG Amber Min Value"
        '
        'lblStatusAmberMaxValue
        '
        Me.lblStatusAmberMaxValue.AutoSize = True
        Me.lblStatusAmberMaxValue.Location = New System.Drawing.Point(13, 111)
        Me.lblStatusAmberMaxValue.Name = "lblStatusAmberMaxValue"
        Me.lblStatusAmberMaxValue.Size = New System.Drawing.Size(116, 13)
        Me.lblStatusAmberMaxValue.TabIndex = 14
        Me.lblStatusAmberMaxValue.Text = "RAG Amber Max Value"
        '
        'numStatusGreenMinValue
        '
        Me.numStatusGreenMinValue.Location = New System.Drawing.Point(146, 22)
        Me.numStatusGreenMinValue.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.numStatusGreenMinValue.Minimum = New Decimal(New Integer() {100, 0, 0, -2147483648})
        Me.numStatusGreenMinValue.Name = "numStatusGreenMinValue"
        Me.numStatusGreenMinValue.Size = New System.Drawing.Size(129, 20)
        Me.numStatusGreenMinValue.TabIndex = 15
        Me.numStatusGreenMinValue.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'numStatusAmberMinValue
        '
        Me.numStatusAmberMinValue.Location = New System.Drawing.Point(146, 78)
        Me.numStatusAmberMinValue.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.numStatusAmberMinValue.Minimum = New Decimal(New Integer() {100, 0, 0, -2147483648})
        Me.numStatusAmberMinValue.Name = "numStatusAmberMinValue"
        Me.numStatusAmberMinValue.Size = New System.Drawing.Size(129, 20)
        Me.numStatusAmberMinValue.TabIndex = 17
        Me.numStatusAmberMinValue.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'numStatusAmberMaxValue
        '
        Me.numStatusAmberMaxValue.Location = New System.Drawing.Point(146, 109)
        Me.numStatusAmberMaxValue.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.numStatusAmberMaxValue.Minimum = New Decimal(New Integer() {100, 0, 0, -2147483648})
        Me.numStatusAmberMaxValue.Name = "numStatusAmberMaxValue"
        Me.numStatusAmberMaxValue.Size = New System.Drawing.Size(129, 20)
        Me.numStatusAmberMaxValue.TabIndex = 18
        Me.numStatusAmberMaxValue.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblRAGMaxValue2
        '
        Me.lblRAGMaxValue2.AutoSize = True
        Me.lblRAGMaxValue2.Location = New System.Drawing.Point(36, 255)
        Me.lblRAGMaxValue2.Name = "lblRAGMaxValue2"
        Me.lblRAGMaxValue2.Size = New System.Drawing.Size(44, 13)
        Me.lblRAGMaxValue2.TabIndex = 26
        Me.lblRAGMaxValue2.Text = "Allowed"
        '
        'lblRAGMaxValue
        '
        Me.lblRAGMaxValue.AutoSize = True
        Me.lblRAGMaxValue.Location = New System.Drawing.Point(35, 242)
        Me.lblRAGMaxValue.Name = "lblRAGMaxValue"
        Me.lblRAGMaxValue.Size = New System.Drawing.Size(132, 13)
        Me.lblRAGMaxValue.TabIndex = 25
        Me.lblRAGMaxValue.Text = "RAG Values Maximum No."
        '
        'numMaxNumber
        '
        Me.numMaxNumber.Location = New System.Drawing.Point(167, 240)
        Me.numMaxNumber.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.numMaxNumber.Minimum = New Decimal(New Integer() {50, 0, 0, -2147483648})
        Me.numMaxNumber.Name = "numMaxNumber"
        Me.numMaxNumber.Size = New System.Drawing.Size(129, 20)
        Me.numMaxNumber.TabIndex = 24
        Me.numMaxNumber.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'numMinNumber
        '
        Me.numMinNumber.Location = New System.Drawing.Point(167, 204)
        Me.numMinNumber.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.numMinNumber.Minimum = New Decimal(New Integer() {50, 0, 0, -2147483648})
        Me.numMinNumber.Name = "numMinNumber"
        Me.numMinNumber.Size = New System.Drawing.Size(129, 20)
        Me.numMinNumber.TabIndex = 23
        Me.numMinNumber.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblRAGMinValue2
        '
        Me.lblRAGMinValue2.AutoSize = True
        Me.lblRAGMinValue2.Location = New System.Drawing.Point(34, 221)
        Me.lblRAGMinValue2.Name = "lblRAGMinValue2"
        Me.lblRAGMinValue2.Size = New System.Drawing.Size(44, 13)
        Me.lblRAGMinValue2.TabIndex = 22
        Me.lblRAGMinValue2.Text = "Allowed"
        '
        'lblRagMinValue
        '
        Me.lblRagMinValue.AutoSize = True
        Me.lblRagMinValue.Location = New System.Drawing.Point(34, 206)
        Me.lblRagMinValue.Name = "lblRagMinValue"
        Me.lblRagMinValue.Size = New System.Drawing.Size(129, 13)
        Me.lblRagMinValue.TabIndex = 21
        Me.lblRagMinValue.Text = "RAG Values Minimum No."
        '
        'chkAffectsRAG
        '
        Me.chkAffectsRAG.AutoSize = True
        Me.chkAffectsRAG.Checked = True
        Me.chkAffectsRAG.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAffectsRAG.Location = New System.Drawing.Point(167, 122)
        Me.chkAffectsRAG.Name = "chkAffectsRAG"
        Me.chkAffectsRAG.Size = New System.Drawing.Size(140, 17)
        Me.chkAffectsRAG.TabIndex = 20
        Me.chkAffectsRAG.Text = "Affects The RAG Result"
        Me.chkAffectsRAG.UseVisualStyleBackColor = True
        '
        'chkMandatory
        '
        Me.chkMandatory.AutoSize = True
        Me.chkMandatory.Checked = True
        Me.chkMandatory.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkMandatory.Location = New System.Drawing.Point(167, 70)
        Me.chkMandatory.Name = "chkMandatory"
        Me.chkMandatory.Size = New System.Drawing.Size(110, 17)
        Me.chkMandatory.TabIndex = 19
        Me.chkMandatory.Text = "Mandatory Check"
        Me.chkMandatory.UseVisualStyleBackColor = True
        '
        'numDecimalPlaces
        '
        Me.numDecimalPlaces.Location = New System.Drawing.Point(167, 170)
        Me.numDecimalPlaces.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.numDecimalPlaces.Name = "numDecimalPlaces"
        Me.numDecimalPlaces.Size = New System.Drawing.Size(129, 20)
        Me.numDecimalPlaces.TabIndex = 10
        Me.numDecimalPlaces.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(36, 49)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(57, 13)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "Data Type"
        '
        'cboDataType
        '
        Me.cboDataType.DisplayColumns = Nothing
        Me.cboDataType.DisplaySeperator = ""
        Me.cboDataType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDataType.ExactMatch = True
        Me.cboDataType.FormattingEnabled = True
        Me.cboDataType.Items.AddRange(New Object() {"Boolean", "Numeric", "String (Single Line)", "String (Multi Line)", "Image", "Calculated Percentage"})
        Me.cboDataType.Location = New System.Drawing.Point(167, 46)
        Me.cboDataType.Name = "cboDataType"
        Me.cboDataType.Size = New System.Drawing.Size(166, 21)
        Me.cboDataType.SupressKeys = False
        Me.cboDataType.TabIndex = 8
        '
        'chkEnabled
        '
        Me.chkEnabled.AutoSize = True
        Me.chkEnabled.Checked = True
        Me.chkEnabled.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkEnabled.Location = New System.Drawing.Point(364, 19)
        Me.chkEnabled.Name = "chkEnabled"
        Me.chkEnabled.Size = New System.Drawing.Size(65, 17)
        Me.chkEnabled.TabIndex = 2
        Me.chkEnabled.Text = "Enabled"
        Me.chkEnabled.UseVisualStyleBackColor = True
        '
        'lblDecimalPlaces
        '
        Me.lblDecimalPlaces.AutoSize = True
        Me.lblDecimalPlaces.Location = New System.Drawing.Point(34, 173)
        Me.lblDecimalPlaces.Name = "lblDecimalPlaces"
        Me.lblDecimalPlaces.Size = New System.Drawing.Size(80, 13)
        Me.lblDecimalPlaces.TabIndex = 7
        Me.lblDecimalPlaces.Text = "Decimal Places"
        '
        'imgName_Right
        '
        Me.imgName_Right.Image = My.Resources.Resources.RedLight_Right
        Me.imgName_Right.Location = New System.Drawing.Point(333, 17)
        Me.imgName_Right.Name = "imgName_Right"
        Me.imgName_Right.Size = New System.Drawing.Size(10, 20)
        Me.imgName_Right.TabIndex = 3
        Me.imgName_Right.TabStop = False
        '
        'imgName_Left
        '
        Me.imgName_Left.Image = My.Resources.Resources.RedLight_Left
        Me.imgName_Left.Location = New System.Drawing.Point(157, 17)
        Me.imgName_Left.Name = "imgName_Left"
        Me.imgName_Left.Size = New System.Drawing.Size(10, 20)
        Me.imgName_Left.TabIndex = 2
        Me.imgName_Left.TabStop = False
        '
        'lblAttribute
        '
        Me.lblAttribute.AutoSize = True
        Me.lblAttribute.Location = New System.Drawing.Point(35, 20)
        Me.lblAttribute.Name = "lblAttribute"
        Me.lblAttribute.Size = New System.Drawing.Size(46, 13)
        Me.lblAttribute.TabIndex = 1
        Me.lblAttribute.Text = "Attribute"
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(167, 17)
        Me.txtName.MaxLength = 50
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(166, 20)
        Me.txtName.TabIndex = 0
        '
        'cmdCopy
        '
        Me.cmdCopy.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCopy.BackColor = System.Drawing.Color.DarkKhaki
        Me.cmdCopy.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCopy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCopy.Image = My.Resources.Resources.Edit
        Me.cmdCopy.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdCopy.Location = New System.Drawing.Point(355, 49)
        Me.cmdCopy.Name = "cmdCopy"
        Me.cmdCopy.Size = New System.Drawing.Size(126, 50)
        Me.cmdCopy.TabIndex = 45
        Me.cmdCopy.Text = "COPY ATTRIBUTE"
        Me.cmdCopy.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdCopy.UseVisualStyleBackColor = False
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.Color.LightSalmon
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.Image = My.Resources.Resources.delete_cross
        Me.cmdCancel.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdCancel.Location = New System.Drawing.Point(104, 49)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(90, 50)
        Me.cmdCancel.TabIndex = 45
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
        Me.cmdSave.Location = New System.Drawing.Point(8, 49)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(90, 50)
        Me.cmdSave.TabIndex = 44
        Me.cmdSave.Text = "SAVE"
        Me.cmdSave.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdSave.UseVisualStyleBackColor = False
        '
        'chkBooleanFailsToRed
        '
        Me.chkBooleanFailsToRed.AutoSize = True
        Me.chkBooleanFailsToRed.Checked = True
        Me.chkBooleanFailsToRed.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkBooleanFailsToRed.Location = New System.Drawing.Point(304, 146)
        Me.chkBooleanFailsToRed.Name = "chkBooleanFailsToRed"
        Me.chkBooleanFailsToRed.Size = New System.Drawing.Size(128, 17)
        Me.chkBooleanFailsToRed.TabIndex = 51
        Me.chkBooleanFailsToRed.Text = "Boolean Fails To Red"
        Me.chkBooleanFailsToRed.UseVisualStyleBackColor = True
        '
        'frmQA_Attribute_Details
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(493, 601)
        Me.Controls.Add(Me.cmdCopy)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.lblQAAttribute)
        Me.Controls.Add(Me.ShapeContainer1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmQA_Attribute_Details"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "QA Attribute Detail || QA | QA Attribute Maintenance | QA Attribute Details"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.gbCheckLevel.ResumeLayout(False)
        Me.gbCheckLevel.PerformLayout()
        CType(Me.numSortOrder, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpRAG.ResumeLayout(False)
        Me.grpRAG.PerformLayout()
        CType(Me.numStatusGreenMaxValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numStatusGreenMinValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numStatusAmberMinValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numStatusAmberMaxValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numMaxNumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numMinNumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numDecimalPlaces, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgName_Right, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgName_Left, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ShapeContainer1 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents RectangleShape1 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape2 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents lblQAAttribute As System.Windows.Forms.Label
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkEnabled As System.Windows.Forms.CheckBox
    Friend WithEvents lblDecimalPlaces As System.Windows.Forms.Label
    Friend WithEvents imgName_Right As System.Windows.Forms.PictureBox
    Friend WithEvents imgName_Left As System.Windows.Forms.PictureBox
    Friend WithEvents lblAttribute As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents cboDataType As EvtaVio.WELTERACombo
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents numDecimalPlaces As System.Windows.Forms.NumericUpDown
    Friend WithEvents numStatusAmberMaxValue As System.Windows.Forms.NumericUpDown
    Friend WithEvents numStatusAmberMinValue As System.Windows.Forms.NumericUpDown
    Friend WithEvents numStatusGreenMaxValue As System.Windows.Forms.NumericUpDown
    Friend WithEvents numStatusGreenMinValue As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblStatusAmberMaxValue As System.Windows.Forms.Label
    Friend WithEvents lblStatusAmberMinValue As System.Windows.Forms.Label
    Friend WithEvents lblStatusGreenMaxValue As System.Windows.Forms.Label
    Friend WithEvents lblStatusGreenMinValue As System.Windows.Forms.Label
    Friend WithEvents grpRAG As System.Windows.Forms.GroupBox
    Friend WithEvents lblRAGMaxValue2 As System.Windows.Forms.Label
    Friend WithEvents lblRAGMaxValue As System.Windows.Forms.Label
    Friend WithEvents numMaxNumber As System.Windows.Forms.NumericUpDown
    Friend WithEvents numMinNumber As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblRAGMinValue2 As System.Windows.Forms.Label
    Friend WithEvents lblRagMinValue As System.Windows.Forms.Label
    Friend WithEvents chkAffectsRAG As System.Windows.Forms.CheckBox
    Friend WithEvents chkMandatory As System.Windows.Forms.CheckBox
    Friend WithEvents lblBooleanFailsOn As System.Windows.Forms.Label
    Friend WithEvents cboBooleanFailsOn As EvtaVio.WELTERACombo
    Friend WithEvents chkDespatchable As System.Windows.Forms.CheckBox
    Friend WithEvents cmdCopy As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents numSortOrder As System.Windows.Forms.NumericUpDown
    Friend WithEvents gbCheckLevel As System.Windows.Forms.GroupBox
    Friend WithEvents optCheckLevel_Major As System.Windows.Forms.RadioButton
    Friend WithEvents optCheckLevel_Minor As System.Windows.Forms.RadioButton
    Friend WithEvents optCheckLevel_None As System.Windows.Forms.RadioButton
    Friend WithEvents chkBooleanFailsToRed As CheckBox
End Class
