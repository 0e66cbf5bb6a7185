<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmQA_Check_Type_Details
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmQA_Check_Type_Details))
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.RectangleShape2 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.RectangleShape1 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.lblQACheck_Type = New System.Windows.Forms.Label()
        Me.chkEnabled = New System.Windows.Forms.CheckBox()
        Me.lblAttribute = New System.Windows.Forms.Label()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.optFacilityCheck = New System.Windows.Forms.RadioButton()
        Me.optLineCheck = New System.Windows.Forms.RadioButton()
        Me.lblValueColumnHeaderText = New System.Windows.Forms.Label()
        Me.txtValueColumnHeaderText = New System.Windows.Forms.TextBox()
        Me.grpValueColumns = New System.Windows.Forms.GroupBox()
        Me.txtHeader = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtFooter = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtValue4ColumnHeaderText = New System.Windows.Forms.TextBox()
        Me.txtValue3ColumnHeaderText = New System.Windows.Forms.TextBox()
        Me.txtValue2ColumnHeaderText = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.grpMapCheck = New System.Windows.Forms.GroupBox()
        Me.lblSizeWarning = New System.Windows.Forms.Label()
        Me.imgMap = New System.Windows.Forms.PictureBox()
        Me.lblMapFile = New System.Windows.Forms.Label()
        Me.cmdClearMap = New System.Windows.Forms.Button()
        Me.cmdUploadMap = New System.Windows.Forms.Button()
        Me.chkFacilityMapCheck = New System.Windows.Forms.CheckBox()
        Me.imgName_Right = New System.Windows.Forms.PictureBox()
        Me.imgName_Left = New System.Windows.Forms.PictureBox()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.txtValue5ColumnHeaderText = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtValue6ColumnHeaderText = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.grpValueColumns.SuspendLayout()
        Me.grpMapCheck.SuspendLayout()
        CType(Me.imgMap, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.ShapeContainer1.Size = New System.Drawing.Size(659, 685)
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
        Me.RectangleShape2.Size = New System.Drawing.Size(673, 38)
        '
        'RectangleShape1
        '
        Me.RectangleShape1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RectangleShape1.BackColor = System.Drawing.Color.DimGray
        Me.RectangleShape1.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape1.Location = New System.Drawing.Point(0, 0)
        Me.RectangleShape1.Name = "RectangleShape1"
        Me.RectangleShape1.Size = New System.Drawing.Size(673, 126)
        '
        'lblQACheck_Type
        '
        Me.lblQACheck_Type.AutoSize = True
        Me.lblQACheck_Type.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblQACheck_Type.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQACheck_Type.ForeColor = System.Drawing.Color.White
        Me.lblQACheck_Type.Location = New System.Drawing.Point(16, 9)
        Me.lblQACheck_Type.Name = "lblQACheck_Type"
        Me.lblQACheck_Type.Size = New System.Drawing.Size(36, 23)
        Me.lblQACheck_Type.TabIndex = 46
        Me.lblQACheck_Type.Text = "{}"
        '
        'chkEnabled
        '
        Me.chkEnabled.AutoSize = True
        Me.chkEnabled.Checked = True
        Me.chkEnabled.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkEnabled.Location = New System.Drawing.Point(444, 172)
        Me.chkEnabled.Name = "chkEnabled"
        Me.chkEnabled.Size = New System.Drawing.Size(65, 17)
        Me.chkEnabled.TabIndex = 51
        Me.chkEnabled.Text = "Enabled"
        Me.chkEnabled.UseVisualStyleBackColor = True
        '
        'lblAttribute
        '
        Me.lblAttribute.AutoSize = True
        Me.lblAttribute.Location = New System.Drawing.Point(119, 176)
        Me.lblAttribute.Name = "lblAttribute"
        Me.lblAttribute.Size = New System.Drawing.Size(65, 13)
        Me.lblAttribute.TabIndex = 50
        Me.lblAttribute.Text = "Check Type"
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(199, 170)
        Me.txtName.MaxLength = 150
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(224, 20)
        Me.txtName.TabIndex = 49
        '
        'optFacilityCheck
        '
        Me.optFacilityCheck.AutoSize = True
        Me.optFacilityCheck.Location = New System.Drawing.Point(230, 208)
        Me.optFacilityCheck.Name = "optFacilityCheck"
        Me.optFacilityCheck.Size = New System.Drawing.Size(91, 17)
        Me.optFacilityCheck.TabIndex = 54
        Me.optFacilityCheck.Text = "Facility Check"
        Me.optFacilityCheck.UseVisualStyleBackColor = True
        '
        'optLineCheck
        '
        Me.optLineCheck.AutoSize = True
        Me.optLineCheck.Checked = True
        Me.optLineCheck.Location = New System.Drawing.Point(230, 231)
        Me.optLineCheck.Name = "optLineCheck"
        Me.optLineCheck.Size = New System.Drawing.Size(133, 17)
        Me.optLineCheck.TabIndex = 55
        Me.optLineCheck.TabStop = True
        Me.optLineCheck.Text = "Production Line Check"
        Me.optLineCheck.UseVisualStyleBackColor = True
        '
        'lblValueColumnHeaderText
        '
        Me.lblValueColumnHeaderText.AutoSize = True
        Me.lblValueColumnHeaderText.Location = New System.Drawing.Point(7, 26)
        Me.lblValueColumnHeaderText.Name = "lblValueColumnHeaderText"
        Me.lblValueColumnHeaderText.Size = New System.Drawing.Size(51, 13)
        Me.lblValueColumnHeaderText.TabIndex = 56
        Me.lblValueColumnHeaderText.Text = "Column 1"
        '
        'txtValueColumnHeaderText
        '
        Me.txtValueColumnHeaderText.Location = New System.Drawing.Point(128, 23)
        Me.txtValueColumnHeaderText.MaxLength = 50
        Me.txtValueColumnHeaderText.Name = "txtValueColumnHeaderText"
        Me.txtValueColumnHeaderText.Size = New System.Drawing.Size(266, 20)
        Me.txtValueColumnHeaderText.TabIndex = 57
        '
        'grpValueColumns
        '
        Me.grpValueColumns.Controls.Add(Me.Label7)
        Me.grpValueColumns.Controls.Add(Me.txtValue6ColumnHeaderText)
        Me.grpValueColumns.Controls.Add(Me.Label6)
        Me.grpValueColumns.Controls.Add(Me.txtValue5ColumnHeaderText)
        Me.grpValueColumns.Controls.Add(Me.txtHeader)
        Me.grpValueColumns.Controls.Add(Me.Label5)
        Me.grpValueColumns.Controls.Add(Me.txtFooter)
        Me.grpValueColumns.Controls.Add(Me.Label4)
        Me.grpValueColumns.Controls.Add(Me.txtValue4ColumnHeaderText)
        Me.grpValueColumns.Controls.Add(Me.txtValue3ColumnHeaderText)
        Me.grpValueColumns.Controls.Add(Me.txtValue2ColumnHeaderText)
        Me.grpValueColumns.Controls.Add(Me.Label3)
        Me.grpValueColumns.Controls.Add(Me.Label2)
        Me.grpValueColumns.Controls.Add(Me.Label1)
        Me.grpValueColumns.Controls.Add(Me.txtValueColumnHeaderText)
        Me.grpValueColumns.Controls.Add(Me.lblValueColumnHeaderText)
        Me.grpValueColumns.Location = New System.Drawing.Point(12, 251)
        Me.grpValueColumns.Name = "grpValueColumns"
        Me.grpValueColumns.Size = New System.Drawing.Size(635, 294)
        Me.grpValueColumns.TabIndex = 58
        Me.grpValueColumns.TabStop = False
        Me.grpValueColumns.Text = "Facility Value Columns"
        '
        'txtHeader
        '
        Me.txtHeader.Location = New System.Drawing.Point(128, 189)
        Me.txtHeader.MaxLength = 500
        Me.txtHeader.Multiline = True
        Me.txtHeader.Name = "txtHeader"
        Me.txtHeader.Size = New System.Drawing.Size(484, 43)
        Me.txtHeader.TabIndex = 67
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(7, 192)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(120, 13)
        Me.Label5.TabIndex = 66
        Me.Label5.Text = "Header (max 500 chars)"
        '
        'txtFooter
        '
        Me.txtFooter.Location = New System.Drawing.Point(128, 242)
        Me.txtFooter.MaxLength = 500
        Me.txtFooter.Multiline = True
        Me.txtFooter.Name = "txtFooter"
        Me.txtFooter.Size = New System.Drawing.Size(484, 43)
        Me.txtFooter.TabIndex = 65
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(7, 245)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(115, 13)
        Me.Label4.TabIndex = 64
        Me.Label4.Text = "Footer (max 500 chars)"
        '
        'txtValue4ColumnHeaderText
        '
        Me.txtValue4ColumnHeaderText.Location = New System.Drawing.Point(128, 107)
        Me.txtValue4ColumnHeaderText.Name = "txtValue4ColumnHeaderText"
        Me.txtValue4ColumnHeaderText.Size = New System.Drawing.Size(266, 20)
        Me.txtValue4ColumnHeaderText.TabIndex = 63
        '
        'txtValue3ColumnHeaderText
        '
        Me.txtValue3ColumnHeaderText.Location = New System.Drawing.Point(128, 78)
        Me.txtValue3ColumnHeaderText.Name = "txtValue3ColumnHeaderText"
        Me.txtValue3ColumnHeaderText.Size = New System.Drawing.Size(266, 20)
        Me.txtValue3ColumnHeaderText.TabIndex = 62
        '
        'txtValue2ColumnHeaderText
        '
        Me.txtValue2ColumnHeaderText.Location = New System.Drawing.Point(128, 51)
        Me.txtValue2ColumnHeaderText.Name = "txtValue2ColumnHeaderText"
        Me.txtValue2ColumnHeaderText.Size = New System.Drawing.Size(266, 20)
        Me.txtValue2ColumnHeaderText.TabIndex = 61
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(7, 110)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(51, 13)
        Me.Label3.TabIndex = 60
        Me.Label3.Text = "Column 4"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(7, 81)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(51, 13)
        Me.Label2.TabIndex = 59
        Me.Label2.Text = "Column 3"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(7, 54)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(51, 13)
        Me.Label1.TabIndex = 58
        Me.Label1.Text = "Column 2"
        '
        'grpMapCheck
        '
        Me.grpMapCheck.Controls.Add(Me.lblSizeWarning)
        Me.grpMapCheck.Controls.Add(Me.imgMap)
        Me.grpMapCheck.Controls.Add(Me.lblMapFile)
        Me.grpMapCheck.Controls.Add(Me.cmdClearMap)
        Me.grpMapCheck.Controls.Add(Me.cmdUploadMap)
        Me.grpMapCheck.Controls.Add(Me.chkFacilityMapCheck)
        Me.grpMapCheck.Location = New System.Drawing.Point(12, 551)
        Me.grpMapCheck.Name = "grpMapCheck"
        Me.grpMapCheck.Size = New System.Drawing.Size(635, 122)
        Me.grpMapCheck.TabIndex = 59
        Me.grpMapCheck.TabStop = False
        Me.grpMapCheck.Text = "Facility Map Check"
        '
        'lblSizeWarning
        '
        Me.lblSizeWarning.AutoSize = True
        Me.lblSizeWarning.ForeColor = System.Drawing.Color.Red
        Me.lblSizeWarning.Location = New System.Drawing.Point(26, 74)
        Me.lblSizeWarning.Name = "lblSizeWarning"
        Me.lblSizeWarning.Size = New System.Drawing.Size(218, 26)
        Me.lblSizeWarning.TabIndex = 5
        Me.lblSizeWarning.Text = "Image resolution is {0}, which is greater than " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " " & _
    "the recomended maximum of 1280×500"
        Me.lblSizeWarning.Visible = False
        '
        'imgMap
        '
        Me.imgMap.Location = New System.Drawing.Point(321, 17)
        Me.imgMap.Name = "imgMap"
        Me.imgMap.Size = New System.Drawing.Size(270, 96)
        Me.imgMap.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.imgMap.TabIndex = 4
        Me.imgMap.TabStop = False
        '
        'lblMapFile
        '
        Me.lblMapFile.Location = New System.Drawing.Point(191, 44)
        Me.lblMapFile.Name = "lblMapFile"
        Me.lblMapFile.Size = New System.Drawing.Size(124, 30)
        Me.lblMapFile.TabIndex = 3
        Me.lblMapFile.Text = "No File Selected"
        '
        'cmdClearMap
        '
        Me.cmdClearMap.Enabled = False
        Me.cmdClearMap.Location = New System.Drawing.Point(110, 43)
        Me.cmdClearMap.Name = "cmdClearMap"
        Me.cmdClearMap.Size = New System.Drawing.Size(75, 23)
        Me.cmdClearMap.TabIndex = 2
        Me.cmdClearMap.Text = "Clear File"
        Me.cmdClearMap.UseVisualStyleBackColor = True
        '
        'cmdUploadMap
        '
        Me.cmdUploadMap.Enabled = False
        Me.cmdUploadMap.Location = New System.Drawing.Point(26, 44)
        Me.cmdUploadMap.Name = "cmdUploadMap"
        Me.cmdUploadMap.Size = New System.Drawing.Size(75, 23)
        Me.cmdUploadMap.TabIndex = 1
        Me.cmdUploadMap.Text = "Upload File"
        Me.cmdUploadMap.UseVisualStyleBackColor = True
        '
        'chkFacilityMapCheck
        '
        Me.chkFacilityMapCheck.AutoSize = True
        Me.chkFacilityMapCheck.Location = New System.Drawing.Point(26, 20)
        Me.chkFacilityMapCheck.Name = "chkFacilityMapCheck"
        Me.chkFacilityMapCheck.Size = New System.Drawing.Size(159, 17)
        Me.chkFacilityMapCheck.TabIndex = 0
        Me.chkFacilityMapCheck.Text = "Drawable facility map check"
        Me.chkFacilityMapCheck.UseVisualStyleBackColor = True
        '
        'imgName_Right
        '
        Me.imgName_Right.Image = My.Resources.Resources.RedLight_Right
        Me.imgName_Right.Location = New System.Drawing.Point(422, 170)
        Me.imgName_Right.Name = "imgName_Right"
        Me.imgName_Right.Size = New System.Drawing.Size(10, 20)
        Me.imgName_Right.TabIndex = 53
        Me.imgName_Right.TabStop = False
        '
        'imgName_Left
        '
        Me.imgName_Left.Image = My.Resources.Resources.RedLight_Left
        Me.imgName_Left.Location = New System.Drawing.Point(190, 170)
        Me.imgName_Left.Name = "imgName_Left"
        Me.imgName_Left.Size = New System.Drawing.Size(10, 20)
        Me.imgName_Left.TabIndex = 52
        Me.imgName_Left.TabStop = False
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.Color.LightSalmon
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.Image = My.Resources.Resources.delete_cross
        Me.cmdCancel.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdCancel.Location = New System.Drawing.Point(108, 56)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(90, 50)
        Me.cmdCancel.TabIndex = 48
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
        Me.cmdSave.Location = New System.Drawing.Point(12, 56)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(90, 50)
        Me.cmdSave.TabIndex = 47
        Me.cmdSave.Text = "SAVE"
        Me.cmdSave.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdSave.UseVisualStyleBackColor = False
        '
        'txtValue5ColumnHeaderText
        '
        Me.txtValue5ColumnHeaderText.Location = New System.Drawing.Point(128, 133)
        Me.txtValue5ColumnHeaderText.Name = "txtValue5ColumnHeaderText"
        Me.txtValue5ColumnHeaderText.Size = New System.Drawing.Size(266, 20)
        Me.txtValue5ColumnHeaderText.TabIndex = 68
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(7, 136)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(51, 13)
        Me.Label6.TabIndex = 69
        Me.Label6.Text = "Column 5"
        '
        'txtValue6ColumnHeaderText
        '
        Me.txtValue6ColumnHeaderText.Location = New System.Drawing.Point(128, 159)
        Me.txtValue6ColumnHeaderText.Name = "txtValue6ColumnHeaderText"
        Me.txtValue6ColumnHeaderText.Size = New System.Drawing.Size(266, 20)
        Me.txtValue6ColumnHeaderText.TabIndex = 70
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(7, 162)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(51, 13)
        Me.Label7.TabIndex = 71
        Me.Label7.Text = "Column 6"
        '
        'frmQA_Check_Type_Details
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(659, 685)
        Me.Controls.Add(Me.grpMapCheck)
        Me.Controls.Add(Me.grpValueColumns)
        Me.Controls.Add(Me.optLineCheck)
        Me.Controls.Add(Me.optFacilityCheck)
        Me.Controls.Add(Me.chkEnabled)
        Me.Controls.Add(Me.imgName_Right)
        Me.Controls.Add(Me.imgName_Left)
        Me.Controls.Add(Me.lblAttribute)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.lblQACheck_Type)
        Me.Controls.Add(Me.ShapeContainer1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmQA_Check_Type_Details"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "QA Check Type Details || QA | QA Check Items Maintenance | QA Check Type Details" &
    ""
        Me.grpValueColumns.ResumeLayout(False)
        Me.grpValueColumns.PerformLayout()
        Me.grpMapCheck.ResumeLayout(False)
        Me.grpMapCheck.PerformLayout()
        CType(Me.imgMap, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgName_Right, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgName_Left, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ShapeContainer1 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents RectangleShape2 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape1 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents cmdCancel As Windows.Forms.Button
    Friend WithEvents cmdSave As Windows.Forms.Button
    Friend WithEvents lblQACheck_Type As Windows.Forms.Label
    Friend WithEvents chkEnabled As Windows.Forms.CheckBox
    Friend WithEvents imgName_Right As Windows.Forms.PictureBox
    Friend WithEvents imgName_Left As Windows.Forms.PictureBox
    Friend WithEvents lblAttribute As Windows.Forms.Label
    Friend WithEvents txtName As Windows.Forms.TextBox
    Friend WithEvents optFacilityCheck As Windows.Forms.RadioButton
    Friend WithEvents optLineCheck As Windows.Forms.RadioButton
    Friend WithEvents lblValueColumnHeaderText As Windows.Forms.Label
    Friend WithEvents txtValueColumnHeaderText As Windows.Forms.TextBox
    Friend WithEvents grpValueColumns As Windows.Forms.GroupBox
    Friend WithEvents txtValue4ColumnHeaderText As Windows.Forms.TextBox
    Friend WithEvents txtValue3ColumnHeaderText As Windows.Forms.TextBox
    Friend WithEvents txtValue2ColumnHeaderText As Windows.Forms.TextBox
    Friend WithEvents Label3 As Windows.Forms.Label
    Friend WithEvents Label2 As Windows.Forms.Label
    Friend WithEvents Label1 As Windows.Forms.Label
    Friend WithEvents txtFooter As Windows.Forms.TextBox
    Friend WithEvents Label4 As Windows.Forms.Label
    Friend WithEvents txtHeader As Windows.Forms.TextBox
    Friend WithEvents Label5 As Windows.Forms.Label
    Friend WithEvents grpMapCheck As Windows.Forms.GroupBox
    Friend WithEvents lblMapFile As Windows.Forms.Label
    Friend WithEvents cmdClearMap As Windows.Forms.Button
    Friend WithEvents cmdUploadMap As Windows.Forms.Button
    Friend WithEvents chkFacilityMapCheck As Windows.Forms.CheckBox
    Friend WithEvents imgMap As Windows.Forms.PictureBox
    Friend WithEvents lblSizeWarning As Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtValue6ColumnHeaderText As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtValue5ColumnHeaderText As System.Windows.Forms.TextBox
End Class
