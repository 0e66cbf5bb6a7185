<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVarietyDetails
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmVarietyDetails))
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.RectangleShape2 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.RectangleShape1 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cboProductGroup = New EvtaVio.WELTERACombo()
        Me.imgVarietyCode_Left = New System.Windows.Forms.PictureBox()
        Me.imgProductGroup_Right = New System.Windows.Forms.PictureBox()
        Me.imgVarietyName_Right = New System.Windows.Forms.PictureBox()
        Me.imgVarietyCode_Right = New System.Windows.Forms.PictureBox()
        Me.imgProductGroup_Left = New System.Windows.Forms.PictureBox()
        Me.imgVarietyName_Left = New System.Windows.Forms.PictureBox()
        Me.chkEnabled = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtVarietyName = New System.Windows.Forms.TextBox()
        Me.txtVarietyCode = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lbVarietyName = New System.Windows.Forms.Label()
        Me.pnlExternalCode = New System.Windows.Forms.FlowLayoutPanel()
        Me.cboExternalCode = New EvtaVio.WELTERACombo()
        Me.txtExternalCode = New System.Windows.Forms.TextBox()
        Me.GroupBox1.SuspendLayout()
        CType(Me.imgVarietyCode_Left, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgProductGroup_Right, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgVarietyName_Right, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgVarietyCode_Right, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgProductGroup_Left, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgVarietyName_Left, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlExternalCode.SuspendLayout()
        Me.SuspendLayout()
        '
        'ShapeContainer1
        '
        Me.ShapeContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.RectangleShape2, Me.RectangleShape1})
        Me.ShapeContainer1.Size = New System.Drawing.Size(380, 423)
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
        'cmdSave
        '
        Me.cmdSave.BackColor = System.Drawing.Color.PowderBlue
        Me.cmdSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSave.Image = CType(resources.GetObject("cmdSave.Image"), System.Drawing.Image)
        Me.cmdSave.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdSave.Location = New System.Drawing.Point(3, 59)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(90, 50)
        Me.cmdSave.TabIndex = 11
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
        Me.cmdCancel.Location = New System.Drawing.Point(99, 59)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(90, 50)
        Me.cmdCancel.TabIndex = 12
        Me.cmdCancel.Text = "CANCEL"
        Me.cmdCancel.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.pnlExternalCode)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.cboProductGroup)
        Me.GroupBox1.Controls.Add(Me.imgVarietyCode_Left)
        Me.GroupBox1.Controls.Add(Me.imgProductGroup_Right)
        Me.GroupBox1.Controls.Add(Me.imgVarietyName_Right)
        Me.GroupBox1.Controls.Add(Me.imgVarietyCode_Right)
        Me.GroupBox1.Controls.Add(Me.imgProductGroup_Left)
        Me.GroupBox1.Controls.Add(Me.imgVarietyName_Left)
        Me.GroupBox1.Controls.Add(Me.chkEnabled)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtVarietyName)
        Me.GroupBox1.Controls.Add(Me.txtVarietyCode)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 138)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(374, 282)
        Me.GroupBox1.TabIndex = 13
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Variety Details"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(32, 205)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(73, 13)
        Me.Label3.TabIndex = 36
        Me.Label3.Text = "External Code"
        '
        'cboProductGroup
        '
        Me.cboProductGroup.DisplayColumns = Nothing
        Me.cboProductGroup.DisplaySeperator = ""
        Me.cboProductGroup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProductGroup.ExactMatch = True
        Me.cboProductGroup.FormattingEnabled = True
        Me.cboProductGroup.Location = New System.Drawing.Point(124, 165)
        Me.cboProductGroup.Name = "cboProductGroup"
        Me.cboProductGroup.Size = New System.Drawing.Size(209, 21)
        Me.cboProductGroup.SupressKeys = False
        Me.cboProductGroup.TabIndex = 34
        '
        'imgVarietyCode_Left
        '
        Me.imgVarietyCode_Left.Image = CType(resources.GetObject("imgVarietyCode_Left.Image"), System.Drawing.Image)
        Me.imgVarietyCode_Left.Location = New System.Drawing.Point(114, 88)
        Me.imgVarietyCode_Left.Name = "imgVarietyCode_Left"
        Me.imgVarietyCode_Left.Size = New System.Drawing.Size(10, 20)
        Me.imgVarietyCode_Left.TabIndex = 33
        Me.imgVarietyCode_Left.TabStop = False
        '
        'imgProductGroup_Right
        '
        Me.imgProductGroup_Right.Image = CType(resources.GetObject("imgProductGroup_Right.Image"), System.Drawing.Image)
        Me.imgProductGroup_Right.Location = New System.Drawing.Point(333, 165)
        Me.imgProductGroup_Right.Name = "imgProductGroup_Right"
        Me.imgProductGroup_Right.Size = New System.Drawing.Size(10, 20)
        Me.imgProductGroup_Right.TabIndex = 32
        Me.imgProductGroup_Right.TabStop = False
        '
        'imgVarietyName_Right
        '
        Me.imgVarietyName_Right.Image = CType(resources.GetObject("imgVarietyName_Right.Image"), System.Drawing.Image)
        Me.imgVarietyName_Right.Location = New System.Drawing.Point(333, 127)
        Me.imgVarietyName_Right.Name = "imgVarietyName_Right"
        Me.imgVarietyName_Right.Size = New System.Drawing.Size(10, 20)
        Me.imgVarietyName_Right.TabIndex = 30
        Me.imgVarietyName_Right.TabStop = False
        '
        'imgVarietyCode_Right
        '
        Me.imgVarietyCode_Right.Image = CType(resources.GetObject("imgVarietyCode_Right.Image"), System.Drawing.Image)
        Me.imgVarietyCode_Right.Location = New System.Drawing.Point(333, 88)
        Me.imgVarietyCode_Right.Name = "imgVarietyCode_Right"
        Me.imgVarietyCode_Right.Size = New System.Drawing.Size(10, 20)
        Me.imgVarietyCode_Right.TabIndex = 29
        Me.imgVarietyCode_Right.TabStop = False
        '
        'imgProductGroup_Left
        '
        Me.imgProductGroup_Left.Image = CType(resources.GetObject("imgProductGroup_Left.Image"), System.Drawing.Image)
        Me.imgProductGroup_Left.Location = New System.Drawing.Point(114, 165)
        Me.imgProductGroup_Left.Name = "imgProductGroup_Left"
        Me.imgProductGroup_Left.Size = New System.Drawing.Size(10, 20)
        Me.imgProductGroup_Left.TabIndex = 28
        Me.imgProductGroup_Left.TabStop = False
        '
        'imgVarietyName_Left
        '
        Me.imgVarietyName_Left.Image = CType(resources.GetObject("imgVarietyName_Left.Image"), System.Drawing.Image)
        Me.imgVarietyName_Left.Location = New System.Drawing.Point(114, 127)
        Me.imgVarietyName_Left.Name = "imgVarietyName_Left"
        Me.imgVarietyName_Left.Size = New System.Drawing.Size(10, 20)
        Me.imgVarietyName_Left.TabIndex = 27
        Me.imgVarietyName_Left.TabStop = False
        '
        'chkEnabled
        '
        Me.chkEnabled.AutoSize = True
        Me.chkEnabled.Checked = True
        Me.chkEnabled.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkEnabled.Location = New System.Drawing.Point(123, 53)
        Me.chkEnabled.Name = "chkEnabled"
        Me.chkEnabled.Size = New System.Drawing.Size(65, 17)
        Me.chkEnabled.TabIndex = 24
        Me.chkEnabled.Text = "Enabled"
        Me.chkEnabled.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(32, 167)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(76, 13)
        Me.Label4.TabIndex = 23
        Me.Label4.Text = "Product Group"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(32, 130)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(70, 13)
        Me.Label2.TabIndex = 21
        Me.Label2.Text = "Variety Name"
        '
        'txtVarietyName
        '
        Me.txtVarietyName.Location = New System.Drawing.Point(123, 127)
        Me.txtVarietyName.MaxLength = 100
        Me.txtVarietyName.Multiline = True
        Me.txtVarietyName.Name = "txtVarietyName"
        Me.txtVarietyName.Size = New System.Drawing.Size(210, 20)
        Me.txtVarietyName.TabIndex = 20
        '
        'txtVarietyCode
        '
        Me.txtVarietyCode.Location = New System.Drawing.Point(124, 89)
        Me.txtVarietyCode.MaxLength = 50
        Me.txtVarietyCode.Name = "txtVarietyCode"
        Me.txtVarietyCode.Size = New System.Drawing.Size(210, 20)
        Me.txtVarietyCode.TabIndex = 19
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(32, 92)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(67, 13)
        Me.Label1.TabIndex = 17
        Me.Label1.Text = "Variety Code"
        '
        'lbVarietyName
        '
        Me.lbVarietyName.AutoSize = True
        Me.lbVarietyName.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lbVarietyName.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbVarietyName.ForeColor = System.Drawing.Color.White
        Me.lbVarietyName.Location = New System.Drawing.Point(3, 9)
        Me.lbVarietyName.Name = "lbVarietyName"
        Me.lbVarietyName.Size = New System.Drawing.Size(36, 23)
        Me.lbVarietyName.TabIndex = 36
        Me.lbVarietyName.Text = "{}"
        '
        'pnlExternalCode
        '
        Me.pnlExternalCode.Controls.Add(Me.cboExternalCode)
        Me.pnlExternalCode.Controls.Add(Me.txtExternalCode)
        Me.pnlExternalCode.Location = New System.Drawing.Point(123, 198)
        Me.pnlExternalCode.Name = "pnlExternalCode"
        Me.pnlExternalCode.Size = New System.Drawing.Size(219, 56)
        Me.pnlExternalCode.TabIndex = 37
        '
        'cboExternalCode
        '
        Me.cboExternalCode.DisplayColumns = Nothing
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
        'frmVarietyDetails
        '
        Me.AcceptButton = Me.cmdSave
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(380, 423)
        Me.Controls.Add(Me.lbVarietyName)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.ShapeContainer1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmVarietyDetails"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Variety Details || Farming | Variety Maintenance | Variety Details"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.imgVarietyCode_Left, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgProductGroup_Right, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgVarietyName_Right, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgVarietyCode_Right, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgProductGroup_Left, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgVarietyName_Left, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlExternalCode.ResumeLayout(False)
        Me.pnlExternalCode.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ShapeContainer1 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents RectangleShape1 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape2 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents cmdSave As Button
    Friend WithEvents cmdCancel As Button
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents imgProductGroup_Right As PictureBox
    Friend WithEvents imgVarietyName_Right As PictureBox
    Friend WithEvents imgVarietyCode_Right As PictureBox
    Friend WithEvents imgProductGroup_Left As PictureBox
    Friend WithEvents imgVarietyName_Left As PictureBox
    Friend WithEvents chkEnabled As CheckBox
    Friend WithEvents Label4 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents txtVarietyName As TextBox
    Friend WithEvents txtVarietyCode As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents imgVarietyCode_Left As PictureBox
    Friend WithEvents cboProductGroup As EvtaVio.WELTERACombo
    Friend WithEvents lbVarietyName As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents pnlExternalCode As FlowLayoutPanel
    Friend WithEvents cboExternalCode As EvtaVio.WELTERACombo
    Friend WithEvents txtExternalCode As TextBox
End Class
