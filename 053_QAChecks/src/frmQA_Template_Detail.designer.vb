<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmQA_Template_Detail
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmQA_Template_Detail))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblTemplate = New System.Windows.Forms.Label()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.imgName_Left = New System.Windows.Forms.PictureBox()
        Me.cboDataType = New EvtaVio.WELTERACombo()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.chkEnabled = New System.Windows.Forms.CheckBox()
        Me.chkMandatory = New System.Windows.Forms.CheckBox()
        Me.numSortOrder = New System.Windows.Forms.NumericUpDown()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.chkAffectsRAG = New System.Windows.Forms.CheckBox()
        Me.numRAGMaxValue = New System.Windows.Forms.NumericUpDown()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.numRAGMinValue = New System.Windows.Forms.NumericUpDown()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.numAmberMax = New System.Windows.Forms.NumericUpDown()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.numAmberMin = New System.Windows.Forms.NumericUpDown()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.numGreenMax = New System.Windows.Forms.NumericUpDown()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.numGreenMin = New System.Windows.Forms.NumericUpDown()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.imgName_Right = New System.Windows.Forms.PictureBox()
        Me.numDecimalPlaces = New System.Windows.Forms.NumericUpDown()
        Me.lblBooleanFailsOn = New System.Windows.Forms.Label()
        Me.cboBooleanFailsOn = New EvtaVio.WELTERACombo()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.grpRAGSettings = New System.Windows.Forms.GroupBox()
        Me.grpDataSettings = New System.Windows.Forms.GroupBox()
        Me.grpBoolSetttings = New System.Windows.Forms.GroupBox()
        Me.optCheckLevel_None = New System.Windows.Forms.RadioButton()
        Me.gbCheckLevel = New System.Windows.Forms.GroupBox()
        Me.optCheckLevel_Major = New System.Windows.Forms.RadioButton()
        Me.optCheckLevel_Minor = New System.Windows.Forms.RadioButton()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.imgName_Left, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numSortOrder, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numRAGMaxValue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numRAGMinValue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numAmberMax, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numAmberMin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numGreenMax, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numGreenMin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgName_Right, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numDecimalPlaces, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpRAGSettings.SuspendLayout()
        Me.grpDataSettings.SuspendLayout()
        Me.grpBoolSetttings.SuspendLayout()
        Me.gbCheckLevel.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.Color.DimGray
        Me.Panel1.Controls.Add(Me.cmdCancel)
        Me.Panel1.Controls.Add(Me.cmdSave)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(477, 125)
        Me.Panel1.TabIndex = 0
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.Color.LightSalmon
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.Image = Global.QA_Checks.My.Resources.Resources.delete_cross
        Me.cmdCancel.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdCancel.Location = New System.Drawing.Point(108, 58)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(90, 50)
        Me.cmdCancel.TabIndex = 2
        Me.cmdCancel.Text = "CANCEL"
        Me.cmdCancel.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdSave
        '
        Me.cmdSave.BackColor = System.Drawing.Color.PowderBlue
        Me.cmdSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSave.Image = Global.QA_Checks.My.Resources.Resources.save_small
        Me.cmdSave.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdSave.Location = New System.Drawing.Point(12, 58)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(90, 50)
        Me.cmdSave.TabIndex = 1
        Me.cmdSave.Text = "SAVE"
        Me.cmdSave.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdSave.UseVisualStyleBackColor = False
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Location = New System.Drawing.Point(2, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(459, 41)
        Me.Panel2.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(10, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(127, 23)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Templates"
        '
        'lblTemplate
        '
        Me.lblTemplate.AutoSize = True
        Me.lblTemplate.Location = New System.Drawing.Point(45, 142)
        Me.lblTemplate.Name = "lblTemplate"
        Me.lblTemplate.Size = New System.Drawing.Size(82, 13)
        Me.lblTemplate.TabIndex = 1
        Me.lblTemplate.Text = "Template Name"
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(174, 139)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(169, 20)
        Me.txtName.TabIndex = 2
        '
        'imgName_Left
        '
        Me.imgName_Left.Image = Global.QA_Checks.My.Resources.Resources.RedLight_Left
        Me.imgName_Left.Location = New System.Drawing.Point(165, 139)
        Me.imgName_Left.Name = "imgName_Left"
        Me.imgName_Left.Size = New System.Drawing.Size(10, 20)
        Me.imgName_Left.TabIndex = 3
        Me.imgName_Left.TabStop = False
        '
        'cboDataType
        '
        Me.cboDataType.DisplayColumns = Nothing
        Me.cboDataType.DisplaySeperator = ""
        Me.cboDataType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDataType.ExactMatch = True
        Me.cboDataType.FormattingEnabled = True
        Me.cboDataType.Items.AddRange(New Object() {"Boolean", "Numeric", "String (Single Line)", "String (Multi Line)", "Image", "Calculated Percentage"})
        Me.cboDataType.Location = New System.Drawing.Point(174, 170)
        Me.cboDataType.Name = "cboDataType"
        Me.cboDataType.Size = New System.Drawing.Size(169, 21)
        Me.cboDataType.SupressKeys = False
        Me.cboDataType.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(45, 173)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(57, 13)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Data Type"
        '
        'chkEnabled
        '
        Me.chkEnabled.AutoSize = True
        Me.chkEnabled.Checked = True
        Me.chkEnabled.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkEnabled.Location = New System.Drawing.Point(371, 232)
        Me.chkEnabled.Name = "chkEnabled"
        Me.chkEnabled.Size = New System.Drawing.Size(65, 17)
        Me.chkEnabled.TabIndex = 7
        Me.chkEnabled.Text = "Enabled"
        Me.chkEnabled.UseVisualStyleBackColor = True
        '
        'chkMandatory
        '
        Me.chkMandatory.AutoSize = True
        Me.chkMandatory.Location = New System.Drawing.Point(174, 207)
        Me.chkMandatory.Name = "chkMandatory"
        Me.chkMandatory.Size = New System.Drawing.Size(76, 17)
        Me.chkMandatory.TabIndex = 8
        Me.chkMandatory.Text = "Mandatory"
        Me.chkMandatory.UseVisualStyleBackColor = True
        '
        'numSortOrder
        '
        Me.numSortOrder.Location = New System.Drawing.Point(384, 206)
        Me.numSortOrder.Name = "numSortOrder"
        Me.numSortOrder.Size = New System.Drawing.Size(52, 20)
        Me.numSortOrder.TabIndex = 9
        Me.numSortOrder.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(286, 208)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(90, 13)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "Report Sort Order"
        '
        'chkAffectsRAG
        '
        Me.chkAffectsRAG.AutoSize = True
        Me.chkAffectsRAG.Checked = True
        Me.chkAffectsRAG.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAffectsRAG.Location = New System.Drawing.Point(174, 230)
        Me.chkAffectsRAG.Name = "chkAffectsRAG"
        Me.chkAffectsRAG.Size = New System.Drawing.Size(118, 17)
        Me.chkAffectsRAG.TabIndex = 6
        Me.chkAffectsRAG.Text = "Affects RAG Result"
        Me.chkAffectsRAG.UseVisualStyleBackColor = True
        '
        'numRAGMaxValue
        '
        Me.numRAGMaxValue.Location = New System.Drawing.Point(177, 77)
        Me.numRAGMaxValue.Name = "numRAGMaxValue"
        Me.numRAGMaxValue.Size = New System.Drawing.Size(103, 20)
        Me.numRAGMaxValue.TabIndex = 5
        Me.numRAGMaxValue.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(33, 79)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(128, 13)
        Me.Label7.TabIndex = 4
        Me.Label7.Text = "RAG Values Max Allowed"
        '
        'numRAGMinValue
        '
        Me.numRAGMinValue.Location = New System.Drawing.Point(177, 53)
        Me.numRAGMinValue.Name = "numRAGMinValue"
        Me.numRAGMinValue.Size = New System.Drawing.Size(103, 20)
        Me.numRAGMinValue.TabIndex = 3
        Me.numRAGMinValue.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(33, 55)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(125, 13)
        Me.Label6.TabIndex = 2
        Me.Label6.Text = "RAG Values Min Allowed"
        '
        'numAmberMax
        '
        Me.numAmberMax.Location = New System.Drawing.Point(177, 117)
        Me.numAmberMax.Name = "numAmberMax"
        Me.numAmberMax.Size = New System.Drawing.Size(108, 20)
        Me.numAmberMax.TabIndex = 7
        Me.numAmberMax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(33, 119)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(116, 13)
        Me.Label11.TabIndex = 6
        Me.Label11.Text = "RAG Amber Max Value"
        '
        'numAmberMin
        '
        Me.numAmberMin.Location = New System.Drawing.Point(177, 91)
        Me.numAmberMin.Name = "numAmberMin"
        Me.numAmberMin.Size = New System.Drawing.Size(108, 20)
        Me.numAmberMin.TabIndex = 5
        Me.numAmberMin.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(33, 93)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(113, 13)
        Me.Label10.TabIndex = 4
        Me.Label10.Text = "RAG Amber Min Value"
        '
        'numGreenMax
        '
        Me.numGreenMax.Location = New System.Drawing.Point(177, 60)
        Me.numGreenMax.Name = "numGreenMax"
        Me.numGreenMax.Size = New System.Drawing.Size(108, 20)
        Me.numGreenMax.TabIndex = 3
        Me.numGreenMax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(33, 63)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(115, 13)
        Me.Label9.TabIndex = 2
        Me.Label9.Text = "RAG Green Max Value"
        '
        'numGreenMin
        '
        Me.numGreenMin.Location = New System.Drawing.Point(177, 28)
        Me.numGreenMin.Name = "numGreenMin"
        Me.numGreenMin.Size = New System.Drawing.Size(108, 20)
        Me.numGreenMin.TabIndex = 1
        Me.numGreenMin.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(33, 35)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(112, 13)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "RAG Green Min Value"
        '
        'imgName_Right
        '
        Me.imgName_Right.Image = CType(resources.GetObject("imgName_Right.Image"), System.Drawing.Image)
        Me.imgName_Right.Location = New System.Drawing.Point(341, 139)
        Me.imgName_Right.Name = "imgName_Right"
        Me.imgName_Right.Size = New System.Drawing.Size(10, 20)
        Me.imgName_Right.TabIndex = 24
        Me.imgName_Right.TabStop = False
        '
        'numDecimalPlaces
        '
        Me.numDecimalPlaces.Location = New System.Drawing.Point(177, 28)
        Me.numDecimalPlaces.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.numDecimalPlaces.Name = "numDecimalPlaces"
        Me.numDecimalPlaces.Size = New System.Drawing.Size(103, 20)
        Me.numDecimalPlaces.TabIndex = 25
        Me.numDecimalPlaces.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblBooleanFailsOn
        '
        Me.lblBooleanFailsOn.AutoSize = True
        Me.lblBooleanFailsOn.Location = New System.Drawing.Point(33, 25)
        Me.lblBooleanFailsOn.Name = "lblBooleanFailsOn"
        Me.lblBooleanFailsOn.Size = New System.Drawing.Size(116, 13)
        Me.lblBooleanFailsOn.TabIndex = 31
        Me.lblBooleanFailsOn.Text = "Boolean Fails RAG On:"
        '
        'cboBooleanFailsOn
        '
        Me.cboBooleanFailsOn.DisplayColumns = Nothing
        Me.cboBooleanFailsOn.DisplaySeperator = ""
        Me.cboBooleanFailsOn.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBooleanFailsOn.ExactMatch = True
        Me.cboBooleanFailsOn.FormattingEnabled = True
        Me.cboBooleanFailsOn.Items.AddRange(New Object() {"True", "False"})
        Me.cboBooleanFailsOn.Location = New System.Drawing.Point(177, 22)
        Me.cboBooleanFailsOn.Name = "cboBooleanFailsOn"
        Me.cboBooleanFailsOn.Size = New System.Drawing.Size(103, 21)
        Me.cboBooleanFailsOn.SupressKeys = False
        Me.cboBooleanFailsOn.TabIndex = 30
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(33, 30)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Decimal Places"
        '
        'grpRAGSettings
        '
        Me.grpRAGSettings.Controls.Add(Me.numGreenMin)
        Me.grpRAGSettings.Controls.Add(Me.Label8)
        Me.grpRAGSettings.Controls.Add(Me.Label9)
        Me.grpRAGSettings.Controls.Add(Me.numAmberMax)
        Me.grpRAGSettings.Controls.Add(Me.numGreenMax)
        Me.grpRAGSettings.Controls.Add(Me.Label10)
        Me.grpRAGSettings.Controls.Add(Me.Label11)
        Me.grpRAGSettings.Controls.Add(Me.numAmberMin)
        Me.grpRAGSettings.Location = New System.Drawing.Point(12, 382)
        Me.grpRAGSettings.Name = "grpRAGSettings"
        Me.grpRAGSettings.Size = New System.Drawing.Size(295, 150)
        Me.grpRAGSettings.TabIndex = 32
        Me.grpRAGSettings.TabStop = False
        Me.grpRAGSettings.Text = "RAG Settings"
        '
        'grpDataSettings
        '
        Me.grpDataSettings.Controls.Add(Me.Label2)
        Me.grpDataSettings.Controls.Add(Me.numDecimalPlaces)
        Me.grpDataSettings.Controls.Add(Me.Label6)
        Me.grpDataSettings.Controls.Add(Me.numRAGMinValue)
        Me.grpDataSettings.Controls.Add(Me.numRAGMaxValue)
        Me.grpDataSettings.Controls.Add(Me.Label7)
        Me.grpDataSettings.Location = New System.Drawing.Point(12, 276)
        Me.grpDataSettings.Name = "grpDataSettings"
        Me.grpDataSettings.Size = New System.Drawing.Size(295, 107)
        Me.grpDataSettings.TabIndex = 33
        Me.grpDataSettings.TabStop = False
        Me.grpDataSettings.Text = "Data Settings"
        '
        'grpBoolSetttings
        '
        Me.grpBoolSetttings.Controls.Add(Me.lblBooleanFailsOn)
        Me.grpBoolSetttings.Controls.Add(Me.cboBooleanFailsOn)
        Me.grpBoolSetttings.Location = New System.Drawing.Point(12, 254)
        Me.grpBoolSetttings.Name = "grpBoolSetttings"
        Me.grpBoolSetttings.Size = New System.Drawing.Size(295, 44)
        Me.grpBoolSetttings.TabIndex = 34
        Me.grpBoolSetttings.TabStop = False
        Me.grpBoolSetttings.Text = "Boolean Settings"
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
        'gbCheckLevel
        '
        Me.gbCheckLevel.Controls.Add(Me.optCheckLevel_Major)
        Me.gbCheckLevel.Controls.Add(Me.optCheckLevel_Minor)
        Me.gbCheckLevel.Controls.Add(Me.optCheckLevel_None)
        Me.gbCheckLevel.Location = New System.Drawing.Point(313, 289)
        Me.gbCheckLevel.Name = "gbCheckLevel"
        Me.gbCheckLevel.Size = New System.Drawing.Size(123, 94)
        Me.gbCheckLevel.TabIndex = 36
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
        'frmQA_Template_Detail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(448, 547)
        Me.Controls.Add(Me.gbCheckLevel)
        Me.Controls.Add(Me.grpBoolSetttings)
        Me.Controls.Add(Me.grpDataSettings)
        Me.Controls.Add(Me.grpRAGSettings)
        Me.Controls.Add(Me.chkAffectsRAG)
        Me.Controls.Add(Me.imgName_Right)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.numSortOrder)
        Me.Controls.Add(Me.chkMandatory)
        Me.Controls.Add(Me.chkEnabled)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cboDataType)
        Me.Controls.Add(Me.imgName_Left)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.lblTemplate)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmQA_Template_Detail"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Qa Templates Detail || QA | QA Checks | QA Template Detail"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.imgName_Left, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numSortOrder, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numRAGMaxValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numRAGMinValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numAmberMax, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numAmberMin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numGreenMax, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numGreenMin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgName_Right, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numDecimalPlaces, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpRAGSettings.ResumeLayout(False)
        Me.grpRAGSettings.PerformLayout()
        Me.grpDataSettings.ResumeLayout(False)
        Me.grpDataSettings.PerformLayout()
        Me.grpBoolSetttings.ResumeLayout(False)
        Me.grpBoolSetttings.PerformLayout()
        Me.gbCheckLevel.ResumeLayout(False)
        Me.gbCheckLevel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents lblTemplate As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents imgName_Left As System.Windows.Forms.PictureBox
    Friend WithEvents cboDataType As EvtaVio.WELTERACombo
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents chkEnabled As System.Windows.Forms.CheckBox
    Friend WithEvents chkMandatory As System.Windows.Forms.CheckBox
    Friend WithEvents numSortOrder As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents numRAGMaxValue As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents numRAGMinValue As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkAffectsRAG As System.Windows.Forms.CheckBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents numAmberMax As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents numAmberMin As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents numGreenMax As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents numGreenMin As System.Windows.Forms.NumericUpDown
    Friend WithEvents imgName_Right As System.Windows.Forms.PictureBox
    Friend WithEvents numDecimalPlaces As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblBooleanFailsOn As System.Windows.Forms.Label
    Friend WithEvents cboBooleanFailsOn As EvtaVio.WELTERACombo
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents grpRAGSettings As System.Windows.Forms.GroupBox
    Friend WithEvents grpDataSettings As System.Windows.Forms.GroupBox
    Friend WithEvents grpBoolSetttings As System.Windows.Forms.GroupBox
    Friend WithEvents optCheckLevel_None As System.Windows.Forms.RadioButton
    Friend WithEvents gbCheckLevel As System.Windows.Forms.GroupBox
    Friend WithEvents optCheckLevel_Major As System.Windows.Forms.RadioButton
    Friend WithEvents optCheckLevel_Minor As System.Windows.Forms.RadioButton
End Class
