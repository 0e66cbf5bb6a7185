<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFieldDetails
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFieldDetails))
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.RectangleShape2 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.RectangleShape1 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.lblFieldName = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.numAcreage = New System.Windows.Forms.NumericUpDown()
        Me.imgLocation_Right = New System.Windows.Forms.PictureBox()
        Me.imgFieldName_Right = New System.Windows.Forms.PictureBox()
        Me.imgField_Right = New System.Windows.Forms.PictureBox()
        Me.imgFarm_Right = New System.Windows.Forms.PictureBox()
        Me.imgLocation_Left = New System.Windows.Forms.PictureBox()
        Me.imgField_Left = New System.Windows.Forms.PictureBox()
        Me.imgFieldName_Left = New System.Windows.Forms.PictureBox()
        Me.imgFarm_Left = New System.Windows.Forms.PictureBox()
        Me.chkEnabled = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtLocation = New System.Windows.Forms.TextBox()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.txtField = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboFarm = New EvtaVio.WELTERACombo()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.pnlExternalCode = New System.Windows.Forms.FlowLayoutPanel()
        Me.lblExternalCode = New System.Windows.Forms.Label()
        Me.cboExternalCode = New EvtaVio.WELTERACombo()
        Me.txtExternalCode = New System.Windows.Forms.TextBox()
        Me.GroupBox1.SuspendLayout()
        CType(Me.numAcreage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgLocation_Right, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgFieldName_Right, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgField_Right, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgFarm_Right, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgLocation_Left, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgField_Left, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgFieldName_Left, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgFarm_Left, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlExternalCode.SuspendLayout()
        Me.SuspendLayout()
        '
        'ShapeContainer1
        '
        Me.ShapeContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.RectangleShape2, Me.RectangleShape1})
        Me.ShapeContainer1.Size = New System.Drawing.Size(380, 481)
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
        'lblFieldName
        '
        Me.lblFieldName.AutoSize = True
        Me.lblFieldName.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblFieldName.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFieldName.ForeColor = System.Drawing.Color.White
        Me.lblFieldName.Location = New System.Drawing.Point(12, 9)
        Me.lblFieldName.Name = "lblFieldName"
        Me.lblFieldName.Size = New System.Drawing.Size(36, 23)
        Me.lblFieldName.TabIndex = 6
        Me.lblFieldName.Text = "{}"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblExternalCode)
        Me.GroupBox1.Controls.Add(Me.pnlExternalCode)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.numAcreage)
        Me.GroupBox1.Controls.Add(Me.imgLocation_Right)
        Me.GroupBox1.Controls.Add(Me.imgFieldName_Right)
        Me.GroupBox1.Controls.Add(Me.imgField_Right)
        Me.GroupBox1.Controls.Add(Me.imgFarm_Right)
        Me.GroupBox1.Controls.Add(Me.imgLocation_Left)
        Me.GroupBox1.Controls.Add(Me.imgField_Left)
        Me.GroupBox1.Controls.Add(Me.imgFieldName_Left)
        Me.GroupBox1.Controls.Add(Me.imgFarm_Left)
        Me.GroupBox1.Controls.Add(Me.chkEnabled)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtLocation)
        Me.GroupBox1.Controls.Add(Me.txtName)
        Me.GroupBox1.Controls.Add(Me.txtField)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.cboFarm)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 140)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(356, 329)
        Me.GroupBox1.TabIndex = 9
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Field Details"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(31, 196)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(47, 13)
        Me.Label5.TabIndex = 18
        Me.Label5.Text = "Acreage"
        '
        'numAcreage
        '
        Me.numAcreage.DecimalPlaces = 2
        Me.numAcreage.Location = New System.Drawing.Point(124, 194)
        Me.numAcreage.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.numAcreage.Name = "numAcreage"
        Me.numAcreage.Size = New System.Drawing.Size(85, 20)
        Me.numAcreage.TabIndex = 17
        Me.numAcreage.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'imgLocation_Right
        '
        Me.imgLocation_Right.Image = CType(resources.GetObject("imgLocation_Right.Image"), System.Drawing.Image)
        Me.imgLocation_Right.Location = New System.Drawing.Point(333, 158)
        Me.imgLocation_Right.Name = "imgLocation_Right"
        Me.imgLocation_Right.Size = New System.Drawing.Size(10, 20)
        Me.imgLocation_Right.TabIndex = 16
        Me.imgLocation_Right.TabStop = False
        '
        'imgFieldName_Right
        '
        Me.imgFieldName_Right.Image = CType(resources.GetObject("imgFieldName_Right.Image"), System.Drawing.Image)
        Me.imgFieldName_Right.Location = New System.Drawing.Point(333, 121)
        Me.imgFieldName_Right.Name = "imgFieldName_Right"
        Me.imgFieldName_Right.Size = New System.Drawing.Size(10, 20)
        Me.imgFieldName_Right.TabIndex = 15
        Me.imgFieldName_Right.TabStop = False
        '
        'imgField_Right
        '
        Me.imgField_Right.Image = CType(resources.GetObject("imgField_Right.Image"), System.Drawing.Image)
        Me.imgField_Right.Location = New System.Drawing.Point(333, 85)
        Me.imgField_Right.Name = "imgField_Right"
        Me.imgField_Right.Size = New System.Drawing.Size(10, 20)
        Me.imgField_Right.TabIndex = 14
        Me.imgField_Right.TabStop = False
        '
        'imgFarm_Right
        '
        Me.imgFarm_Right.Image = CType(resources.GetObject("imgFarm_Right.Image"), System.Drawing.Image)
        Me.imgFarm_Right.Location = New System.Drawing.Point(333, 45)
        Me.imgFarm_Right.Name = "imgFarm_Right"
        Me.imgFarm_Right.Size = New System.Drawing.Size(10, 20)
        Me.imgFarm_Right.TabIndex = 13
        Me.imgFarm_Right.TabStop = False
        '
        'imgLocation_Left
        '
        Me.imgLocation_Left.Image = CType(resources.GetObject("imgLocation_Left.Image"), System.Drawing.Image)
        Me.imgLocation_Left.Location = New System.Drawing.Point(114, 157)
        Me.imgLocation_Left.Name = "imgLocation_Left"
        Me.imgLocation_Left.Size = New System.Drawing.Size(10, 20)
        Me.imgLocation_Left.TabIndex = 12
        Me.imgLocation_Left.TabStop = False
        '
        'imgField_Left
        '
        Me.imgField_Left.Image = CType(resources.GetObject("imgField_Left.Image"), System.Drawing.Image)
        Me.imgField_Left.Location = New System.Drawing.Point(114, 84)
        Me.imgField_Left.Name = "imgField_Left"
        Me.imgField_Left.Size = New System.Drawing.Size(10, 20)
        Me.imgField_Left.TabIndex = 11
        Me.imgField_Left.TabStop = False
        '
        'imgFieldName_Left
        '
        Me.imgFieldName_Left.Image = CType(resources.GetObject("imgFieldName_Left.Image"), System.Drawing.Image)
        Me.imgFieldName_Left.Location = New System.Drawing.Point(114, 121)
        Me.imgFieldName_Left.Name = "imgFieldName_Left"
        Me.imgFieldName_Left.Size = New System.Drawing.Size(10, 20)
        Me.imgFieldName_Left.TabIndex = 10
        Me.imgFieldName_Left.TabStop = False
        '
        'imgFarm_Left
        '
        Me.imgFarm_Left.Image = Global.Field_Maintenance.My.Resources.Resources.RedLight_Left
        Me.imgFarm_Left.Location = New System.Drawing.Point(114, 46)
        Me.imgFarm_Left.Name = "imgFarm_Left"
        Me.imgFarm_Left.Size = New System.Drawing.Size(10, 20)
        Me.imgFarm_Left.TabIndex = 9
        Me.imgFarm_Left.TabStop = False
        '
        'chkEnabled
        '
        Me.chkEnabled.AutoSize = True
        Me.chkEnabled.Checked = True
        Me.chkEnabled.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkEnabled.Location = New System.Drawing.Point(124, 19)
        Me.chkEnabled.Name = "chkEnabled"
        Me.chkEnabled.Size = New System.Drawing.Size(65, 17)
        Me.chkEnabled.TabIndex = 8
        Me.chkEnabled.Text = "Enabled"
        Me.chkEnabled.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(32, 161)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(48, 13)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Location"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(32, 124)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(60, 13)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Field Name"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(31, 88)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(57, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Field Code"
        '
        'txtLocation
        '
        Me.txtLocation.Location = New System.Drawing.Point(124, 158)
        Me.txtLocation.Multiline = True
        Me.txtLocation.Name = "txtLocation"
        Me.txtLocation.Size = New System.Drawing.Size(210, 20)
        Me.txtLocation.TabIndex = 4
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(124, 121)
        Me.txtName.MaxLength = 100
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(210, 20)
        Me.txtName.TabIndex = 3
        '
        'txtField
        '
        Me.txtField.Location = New System.Drawing.Point(124, 85)
        Me.txtField.MaxLength = 50
        Me.txtField.Name = "txtField"
        Me.txtField.Size = New System.Drawing.Size(210, 20)
        Me.txtField.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(31, 48)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(30, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Farm"
        '
        'cboFarm
        '
        Me.cboFarm.DisplayColumns = vbNullString
        Me.cboFarm.DisplaySeperator = ""
        Me.cboFarm.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFarm.ExactMatch = True
        Me.cboFarm.FormattingEnabled = True
        Me.cboFarm.Location = New System.Drawing.Point(124, 45)
        Me.cboFarm.Name = "cboFarm"
        Me.cboFarm.Size = New System.Drawing.Size(210, 21)
        Me.cboFarm.SupressKeys = False
        Me.cboFarm.TabIndex = 0
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.Color.LightSalmon
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.Image = Global.Field_Maintenance.My.Resources.Resources.delete_cross
        Me.cmdCancel.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdCancel.Location = New System.Drawing.Point(108, 56)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(90, 50)
        Me.cmdCancel.TabIndex = 8
        Me.cmdCancel.Text = "CANCEL"
        Me.cmdCancel.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdSave
        '
        Me.cmdSave.BackColor = System.Drawing.Color.PowderBlue
        Me.cmdSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSave.Image = Global.Field_Maintenance.My.Resources.Resources.save_small
        Me.cmdSave.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdSave.Location = New System.Drawing.Point(12, 56)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(90, 50)
        Me.cmdSave.TabIndex = 7
        Me.cmdSave.Text = "SAVE"
        Me.cmdSave.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdSave.UseVisualStyleBackColor = False
        '
        'pnlExternalCode
        '
        Me.pnlExternalCode.Controls.Add(Me.cboExternalCode)
        Me.pnlExternalCode.Controls.Add(Me.txtExternalCode)
        Me.pnlExternalCode.Location = New System.Drawing.Point(125, 235)
        Me.pnlExternalCode.Name = "pnlExternalCode"
        Me.pnlExternalCode.Size = New System.Drawing.Size(219, 56)
        Me.pnlExternalCode.TabIndex = 19
        '
        'lblExternalCode
        '
        Me.lblExternalCode.AutoSize = True
        Me.lblExternalCode.Location = New System.Drawing.Point(32, 241)
        Me.lblExternalCode.Name = "lblExternalCode"
        Me.lblExternalCode.Size = New System.Drawing.Size(73, 13)
        Me.lblExternalCode.TabIndex = 17
        Me.lblExternalCode.Text = "External Code"
        '
        'cboExternalCode
        '
        Me.cboExternalCode.DisplayColumns = vbNullString
        Me.cboExternalCode.DisplaySeperator = ""
        Me.cboExternalCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboExternalCode.ExactMatch = True
        Me.cboExternalCode.FormattingEnabled = True
        Me.cboExternalCode.Location = New System.Drawing.Point(3, 3)
        Me.cboExternalCode.Name = "cboExternalCode"
        Me.cboExternalCode.Size = New System.Drawing.Size(207, 21)
        Me.cboExternalCode.SupressKeys = False
        Me.cboExternalCode.TabIndex = 17
        '
        'txtExternalCode
        '
        Me.txtExternalCode.Location = New System.Drawing.Point(3, 30)
        Me.txtExternalCode.MaxLength = 50
        Me.txtExternalCode.Name = "txtExternalCode"
        Me.txtExternalCode.Size = New System.Drawing.Size(207, 20)
        Me.txtExternalCode.TabIndex = 18
        '
        'frmFieldDetails
        '
        Me.AcceptButton = Me.cmdSave
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(380, 481)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.lblFieldName)
        Me.Controls.Add(Me.ShapeContainer1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFieldDetails"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Field Details || Farming | Field Maintenance | Field Details"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.numAcreage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgLocation_Right, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgFieldName_Right, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgField_Right, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgFarm_Right, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgLocation_Left, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgField_Left, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgFieldName_Left, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgFarm_Left, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlExternalCode.ResumeLayout(False)
        Me.pnlExternalCode.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ShapeContainer1 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents RectangleShape1 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape2 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents lblFieldName As System.Windows.Forms.Label
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cboFarm As EvtaVio.WELTERACombo
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chkEnabled As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtLocation As System.Windows.Forms.TextBox
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents txtField As System.Windows.Forms.TextBox
    Friend WithEvents imgLocation_Left As System.Windows.Forms.PictureBox
    Friend WithEvents imgField_Left As System.Windows.Forms.PictureBox
    Friend WithEvents imgFieldName_Left As System.Windows.Forms.PictureBox
    Friend WithEvents imgFarm_Left As System.Windows.Forms.PictureBox
    Friend WithEvents imgLocation_Right As System.Windows.Forms.PictureBox
    Friend WithEvents imgFieldName_Right As System.Windows.Forms.PictureBox
    Friend WithEvents imgField_Right As System.Windows.Forms.PictureBox
    Friend WithEvents imgFarm_Right As System.Windows.Forms.PictureBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents numAcreage As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblExternalCode As Label
    Friend WithEvents pnlExternalCode As FlowLayoutPanel
    Friend WithEvents cboExternalCode As EvtaVio.WELTERACombo
    Friend WithEvents txtExternalCode As TextBox
End Class
