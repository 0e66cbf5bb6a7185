<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPlotDetails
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPlotDetails))
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.RectangleShape2 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.RectangleShape1 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.numAcreage = New System.Windows.Forms.NumericUpDown()
        Me.pnlField = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.imgField_Left = New System.Windows.Forms.PictureBox()
        Me.imgField_Right = New System.Windows.Forms.PictureBox()
        Me.cboField = New EvtaVio.WELTERACombo()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.dtpEndDate = New System.Windows.Forms.DateTimePicker()
        Me.dtpStartDate = New System.Windows.Forms.DateTimePicker()
        Me.imgVariety_Right = New System.Windows.Forms.PictureBox()
        Me.imgVariety_Left = New System.Windows.Forms.PictureBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cboVariety = New EvtaVio.WELTERACombo()
        Me.cboProductGroup = New EvtaVio.WELTERACombo()
        Me.imgProductGroup_Right = New System.Windows.Forms.PictureBox()
        Me.imgPlotName_Right = New System.Windows.Forms.PictureBox()
        Me.imgPlotCode_Right = New System.Windows.Forms.PictureBox()
        Me.imgProductGroup_Left = New System.Windows.Forms.PictureBox()
        Me.imgPlotName_Left = New System.Windows.Forms.PictureBox()
        Me.imgPlotCode_Left = New System.Windows.Forms.PictureBox()
        Me.chkEnabled = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtPlotName = New System.Windows.Forms.TextBox()
        Me.txtPlotCode = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblPlotName = New System.Windows.Forms.Label()
        Me.cmdPlotRef = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        CType(Me.numAcreage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlField.SuspendLayout()
        CType(Me.imgField_Left, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgField_Right, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgVariety_Right, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgVariety_Left, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgProductGroup_Right, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgPlotName_Right, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgPlotCode_Right, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgProductGroup_Left, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgPlotName_Left, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgPlotCode_Left, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ShapeContainer1
        '
        Me.ShapeContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.RectangleShape2, Me.RectangleShape1})
        Me.ShapeContainer1.Size = New System.Drawing.Size(380, 451)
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
        Me.RectangleShape2.Size = New System.Drawing.Size(400, 38)
        '
        'RectangleShape1
        '
        Me.RectangleShape1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RectangleShape1.BackColor = System.Drawing.Color.DimGray
        Me.RectangleShape1.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape1.Location = New System.Drawing.Point(0, 0)
        Me.RectangleShape1.Name = "RectangleShape1"
        Me.RectangleShape1.Size = New System.Drawing.Size(400, 126)
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.numAcreage)
        Me.GroupBox1.Controls.Add(Me.pnlField)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.dtpEndDate)
        Me.GroupBox1.Controls.Add(Me.dtpStartDate)
        Me.GroupBox1.Controls.Add(Me.imgVariety_Right)
        Me.GroupBox1.Controls.Add(Me.imgVariety_Left)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.cboVariety)
        Me.GroupBox1.Controls.Add(Me.cboProductGroup)
        Me.GroupBox1.Controls.Add(Me.imgProductGroup_Right)
        Me.GroupBox1.Controls.Add(Me.imgPlotName_Right)
        Me.GroupBox1.Controls.Add(Me.imgPlotCode_Right)
        Me.GroupBox1.Controls.Add(Me.imgProductGroup_Left)
        Me.GroupBox1.Controls.Add(Me.imgPlotName_Left)
        Me.GroupBox1.Controls.Add(Me.imgPlotCode_Left)
        Me.GroupBox1.Controls.Add(Me.chkEnabled)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtPlotName)
        Me.GroupBox1.Controls.Add(Me.txtPlotCode)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 138)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(374, 308)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Plot Details"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(32, 156)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(47, 13)
        Me.Label8.TabIndex = 45
        Me.Label8.Text = "Acreage"
        '
        'numAcreage
        '
        Me.numAcreage.DecimalPlaces = 2
        Me.numAcreage.Location = New System.Drawing.Point(124, 154)
        Me.numAcreage.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.numAcreage.Name = "numAcreage"
        Me.numAcreage.Size = New System.Drawing.Size(85, 20)
        Me.numAcreage.TabIndex = 44
        Me.numAcreage.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'pnlField
        '
        Me.pnlField.Controls.Add(Me.Label3)
        Me.pnlField.Controls.Add(Me.imgField_Left)
        Me.pnlField.Controls.Add(Me.imgField_Right)
        Me.pnlField.Controls.Add(Me.cboField)
        Me.pnlField.Location = New System.Drawing.Point(35, 189)
        Me.pnlField.Name = "pnlField"
        Me.pnlField.Size = New System.Drawing.Size(317, 29)
        Me.pnlField.TabIndex = 43
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(-3, 6)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(29, 13)
        Me.Label3.TabIndex = 22
        Me.Label3.Text = "Field"
        '
        'imgField_Left
        '
        Me.imgField_Left.Image = CType(resources.GetObject("imgField_Left.Image"), System.Drawing.Image)
        Me.imgField_Left.Location = New System.Drawing.Point(80, 4)
        Me.imgField_Left.Name = "imgField_Left"
        Me.imgField_Left.Size = New System.Drawing.Size(10, 20)
        Me.imgField_Left.TabIndex = 26
        Me.imgField_Left.TabStop = False
        '
        'imgField_Right
        '
        Me.imgField_Right.Image = CType(resources.GetObject("imgField_Right.Image"), System.Drawing.Image)
        Me.imgField_Right.Location = New System.Drawing.Point(298, 4)
        Me.imgField_Right.Name = "imgField_Right"
        Me.imgField_Right.Size = New System.Drawing.Size(10, 20)
        Me.imgField_Right.TabIndex = 31
        Me.imgField_Right.TabStop = False
        '
        'cboField
        '
        Me.cboField.DisplayColumns = Nothing
        Me.cboField.DisplaySeperator = ""
        Me.cboField.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboField.ExactMatch = True
        Me.cboField.FormattingEnabled = True
        Me.cboField.Location = New System.Drawing.Point(89, 3)
        Me.cboField.Name = "cboField"
        Me.cboField.Size = New System.Drawing.Size(209, 21)
        Me.cboField.SupressKeys = False
        Me.cboField.TabIndex = 33
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(32, 269)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(73, 13)
        Me.Label7.TabIndex = 42
        Me.Label7.Text = "Plot End Date"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(32, 243)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(76, 13)
        Me.Label6.TabIndex = 41
        Me.Label6.Text = "Plot Start Date"
        '
        'dtpEndDate
        '
        Me.dtpEndDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpEndDate.Location = New System.Drawing.Point(124, 263)
        Me.dtpEndDate.Name = "dtpEndDate"
        Me.dtpEndDate.Size = New System.Drawing.Size(133, 20)
        Me.dtpEndDate.TabIndex = 40
        '
        'dtpStartDate
        '
        Me.dtpStartDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpStartDate.Location = New System.Drawing.Point(124, 237)
        Me.dtpStartDate.Name = "dtpStartDate"
        Me.dtpStartDate.Size = New System.Drawing.Size(133, 20)
        Me.dtpStartDate.TabIndex = 39
        '
        'imgVariety_Right
        '
        Me.imgVariety_Right.Image = CType(resources.GetObject("imgVariety_Right.Image"), System.Drawing.Image)
        Me.imgVariety_Right.Location = New System.Drawing.Point(333, 127)
        Me.imgVariety_Right.Name = "imgVariety_Right"
        Me.imgVariety_Right.Size = New System.Drawing.Size(10, 20)
        Me.imgVariety_Right.TabIndex = 38
        Me.imgVariety_Right.TabStop = False
        '
        'imgVariety_Left
        '
        Me.imgVariety_Left.Image = CType(resources.GetObject("imgVariety_Left.Image"), System.Drawing.Image)
        Me.imgVariety_Left.Location = New System.Drawing.Point(115, 127)
        Me.imgVariety_Left.Name = "imgVariety_Left"
        Me.imgVariety_Left.Size = New System.Drawing.Size(10, 20)
        Me.imgVariety_Left.TabIndex = 37
        Me.imgVariety_Left.TabStop = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(32, 130)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(39, 13)
        Me.Label5.TabIndex = 36
        Me.Label5.Text = "Variety"
        '
        'cboVariety
        '
        Me.cboVariety.DisplayColumns = Nothing
        Me.cboVariety.DisplaySeperator = ""
        Me.cboVariety.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboVariety.ExactMatch = True
        Me.cboVariety.FormattingEnabled = True
        Me.cboVariety.Location = New System.Drawing.Point(124, 127)
        Me.cboVariety.Name = "cboVariety"
        Me.cboVariety.Size = New System.Drawing.Size(210, 21)
        Me.cboVariety.SupressKeys = False
        Me.cboVariety.TabIndex = 35
        '
        'cboProductGroup
        '
        Me.cboProductGroup.DisplayColumns = Nothing
        Me.cboProductGroup.DisplaySeperator = ""
        Me.cboProductGroup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProductGroup.ExactMatch = True
        Me.cboProductGroup.FormattingEnabled = True
        Me.cboProductGroup.Location = New System.Drawing.Point(124, 93)
        Me.cboProductGroup.Name = "cboProductGroup"
        Me.cboProductGroup.Size = New System.Drawing.Size(210, 21)
        Me.cboProductGroup.SupressKeys = False
        Me.cboProductGroup.TabIndex = 34
        '
        'imgProductGroup_Right
        '
        Me.imgProductGroup_Right.Image = CType(resources.GetObject("imgProductGroup_Right.Image"), System.Drawing.Image)
        Me.imgProductGroup_Right.Location = New System.Drawing.Point(333, 94)
        Me.imgProductGroup_Right.Name = "imgProductGroup_Right"
        Me.imgProductGroup_Right.Size = New System.Drawing.Size(10, 20)
        Me.imgProductGroup_Right.TabIndex = 32
        Me.imgProductGroup_Right.TabStop = False
        '
        'imgPlotName_Right
        '
        Me.imgPlotName_Right.Image = CType(resources.GetObject("imgPlotName_Right.Image"), System.Drawing.Image)
        Me.imgPlotName_Right.Location = New System.Drawing.Point(333, 60)
        Me.imgPlotName_Right.Name = "imgPlotName_Right"
        Me.imgPlotName_Right.Size = New System.Drawing.Size(10, 20)
        Me.imgPlotName_Right.TabIndex = 30
        Me.imgPlotName_Right.TabStop = False
        '
        'imgPlotCode_Right
        '
        Me.imgPlotCode_Right.Image = CType(resources.GetObject("imgPlotCode_Right.Image"), System.Drawing.Image)
        Me.imgPlotCode_Right.Location = New System.Drawing.Point(333, 27)
        Me.imgPlotCode_Right.Name = "imgPlotCode_Right"
        Me.imgPlotCode_Right.Size = New System.Drawing.Size(10, 20)
        Me.imgPlotCode_Right.TabIndex = 29
        Me.imgPlotCode_Right.TabStop = False
        '
        'imgProductGroup_Left
        '
        Me.imgProductGroup_Left.Image = CType(resources.GetObject("imgProductGroup_Left.Image"), System.Drawing.Image)
        Me.imgProductGroup_Left.Location = New System.Drawing.Point(115, 94)
        Me.imgProductGroup_Left.Name = "imgProductGroup_Left"
        Me.imgProductGroup_Left.Size = New System.Drawing.Size(10, 20)
        Me.imgProductGroup_Left.TabIndex = 28
        Me.imgProductGroup_Left.TabStop = False
        '
        'imgPlotName_Left
        '
        Me.imgPlotName_Left.Image = CType(resources.GetObject("imgPlotName_Left.Image"), System.Drawing.Image)
        Me.imgPlotName_Left.Location = New System.Drawing.Point(115, 60)
        Me.imgPlotName_Left.Name = "imgPlotName_Left"
        Me.imgPlotName_Left.Size = New System.Drawing.Size(10, 20)
        Me.imgPlotName_Left.TabIndex = 27
        Me.imgPlotName_Left.TabStop = False
        '
        'imgPlotCode_Left
        '
        Me.imgPlotCode_Left.Image = Global.Plot_Maintenance.My.Resources.Resources.RedLight_Left
        Me.imgPlotCode_Left.Location = New System.Drawing.Point(115, 28)
        Me.imgPlotCode_Left.Name = "imgPlotCode_Left"
        Me.imgPlotCode_Left.Size = New System.Drawing.Size(10, 20)
        Me.imgPlotCode_Left.TabIndex = 25
        Me.imgPlotCode_Left.TabStop = False
        '
        'chkEnabled
        '
        Me.chkEnabled.AutoSize = True
        Me.chkEnabled.Checked = True
        Me.chkEnabled.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkEnabled.Location = New System.Drawing.Point(269, 265)
        Me.chkEnabled.Name = "chkEnabled"
        Me.chkEnabled.Size = New System.Drawing.Size(65, 17)
        Me.chkEnabled.TabIndex = 24
        Me.chkEnabled.Text = "Enabled"
        Me.chkEnabled.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(32, 96)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(76, 13)
        Me.Label4.TabIndex = 23
        Me.Label4.Text = "Product Group"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(32, 63)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(56, 13)
        Me.Label2.TabIndex = 21
        Me.Label2.Text = "Plot Name"
        '
        'txtPlotName
        '
        Me.txtPlotName.Location = New System.Drawing.Point(124, 60)
        Me.txtPlotName.Multiline = True
        Me.txtPlotName.Name = "txtPlotName"
        Me.txtPlotName.Size = New System.Drawing.Size(210, 20)
        Me.txtPlotName.TabIndex = 20
        '
        'txtPlotCode
        '
        Me.txtPlotCode.Location = New System.Drawing.Point(124, 28)
        Me.txtPlotCode.MaxLength = 100
        Me.txtPlotCode.Name = "txtPlotCode"
        Me.txtPlotCode.Size = New System.Drawing.Size(210, 20)
        Me.txtPlotCode.TabIndex = 19
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(32, 31)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 13)
        Me.Label1.TabIndex = 17
        Me.Label1.Text = "Plot Code"
        '
        'lblPlotName
        '
        Me.lblPlotName.AutoSize = True
        Me.lblPlotName.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblPlotName.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPlotName.ForeColor = System.Drawing.Color.White
        Me.lblPlotName.Location = New System.Drawing.Point(12, 9)
        Me.lblPlotName.Name = "lblPlotName"
        Me.lblPlotName.Size = New System.Drawing.Size(36, 23)
        Me.lblPlotName.TabIndex = 35
        Me.lblPlotName.Text = "{}"
        '
        'cmdPlotRef
        '
        Me.cmdPlotRef.BackColor = System.Drawing.Color.SaddleBrown
        Me.cmdPlotRef.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdPlotRef.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPlotRef.Image = Global.Plot_Maintenance.My.Resources.Resources.Stack_Small
        Me.cmdPlotRef.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdPlotRef.Location = New System.Drawing.Point(261, 55)
        Me.cmdPlotRef.Name = "cmdPlotRef"
        Me.cmdPlotRef.Size = New System.Drawing.Size(107, 50)
        Me.cmdPlotRef.TabIndex = 35
        Me.cmdPlotRef.Text = "REFERENCES"
        Me.cmdPlotRef.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdPlotRef.UseVisualStyleBackColor = False
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.Color.LightSalmon
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.Image = Global.Plot_Maintenance.My.Resources.Resources.delete_cross
        Me.cmdCancel.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdCancel.Location = New System.Drawing.Point(108, 55)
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
        Me.cmdSave.Image = Global.Plot_Maintenance.My.Resources.Resources.save_small
        Me.cmdSave.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdSave.Location = New System.Drawing.Point(12, 55)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(90, 50)
        Me.cmdSave.TabIndex = 9
        Me.cmdSave.Text = "SAVE"
        Me.cmdSave.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdSave.UseVisualStyleBackColor = False
        '
        'frmPlotDetails
        '
        Me.AcceptButton = Me.cmdSave
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(380, 451)
        Me.Controls.Add(Me.cmdPlotRef)
        Me.Controls.Add(Me.lblPlotName)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.ShapeContainer1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmPlotDetails"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Plot Details || Farming | Plot Maintenance | Plot Details"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.numAcreage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlField.ResumeLayout(False)
        Me.pnlField.PerformLayout()
        CType(Me.imgField_Left, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgField_Right, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgVariety_Right, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgVariety_Left, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgProductGroup_Right, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgPlotName_Right, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgPlotCode_Right, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgProductGroup_Left, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgPlotName_Left, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgPlotCode_Left, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ShapeContainer1 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents RectangleShape1 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape2 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cboProductGroup As EvtaVio.WELTERACombo
    Friend WithEvents cboField As EvtaVio.WELTERACombo
    Friend WithEvents imgProductGroup_Right As System.Windows.Forms.PictureBox
    Friend WithEvents imgField_Right As System.Windows.Forms.PictureBox
    Friend WithEvents imgPlotName_Right As System.Windows.Forms.PictureBox
    Friend WithEvents imgPlotCode_Right As System.Windows.Forms.PictureBox
    Friend WithEvents imgProductGroup_Left As System.Windows.Forms.PictureBox
    Friend WithEvents imgPlotName_Left As System.Windows.Forms.PictureBox
    Friend WithEvents imgField_Left As System.Windows.Forms.PictureBox
    Friend WithEvents imgPlotCode_Left As System.Windows.Forms.PictureBox
    Friend WithEvents chkEnabled As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtPlotName As System.Windows.Forms.TextBox
    Friend WithEvents txtPlotCode As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblPlotName As System.Windows.Forms.Label
    Friend WithEvents cmdPlotRef As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cboVariety As EvtaVio.WELTERACombo
    Friend WithEvents imgVariety_Right As System.Windows.Forms.PictureBox
    Friend WithEvents imgVariety_Left As System.Windows.Forms.PictureBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents dtpEndDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpStartDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents pnlField As System.Windows.Forms.Panel
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents numAcreage As System.Windows.Forms.NumericUpDown
End Class
