<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmColdStore_Header_Detail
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmColdStore_Header_Detail))
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.RectangleShape2 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.RectangleShape1 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.lblColdStoreName = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chkEnabled = New System.Windows.Forms.CheckBox()
        Me.chkOrganic = New System.Windows.Forms.CheckBox()
        Me.lblSiteLabel = New System.Windows.Forms.Label()
        Me.cboSite = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.imgName_Right = New System.Windows.Forms.PictureBox()
        Me.imgName_Left = New System.Windows.Forms.PictureBox()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.imgColdStoreCode_Right = New System.Windows.Forms.PictureBox()
        Me.imgColdStoreCode_Left = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtColdStoreCode = New System.Windows.Forms.TextBox()
        Me.cmdRacks = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cboRemoteSensor = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        CType(Me.imgName_Right, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgName_Left, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgColdStoreCode_Right, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgColdStoreCode_Left, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ShapeContainer1
        '
        Me.ShapeContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.RectangleShape2, Me.RectangleShape1})
        Me.ShapeContainer1.Size = New System.Drawing.Size(441, 364)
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
        Me.RectangleShape2.Size = New System.Drawing.Size(460, 38)
        '
        'RectangleShape1
        '
        Me.RectangleShape1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RectangleShape1.BackColor = System.Drawing.Color.DimGray
        Me.RectangleShape1.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape1.Location = New System.Drawing.Point(0, 0)
        Me.RectangleShape1.Name = "RectangleShape1"
        Me.RectangleShape1.Size = New System.Drawing.Size(460, 126)
        '
        'lblColdStoreName
        '
        Me.lblColdStoreName.AutoSize = True
        Me.lblColdStoreName.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblColdStoreName.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblColdStoreName.ForeColor = System.Drawing.Color.White
        Me.lblColdStoreName.Location = New System.Drawing.Point(12, 9)
        Me.lblColdStoreName.Name = "lblColdStoreName"
        Me.lblColdStoreName.Size = New System.Drawing.Size(36, 23)
        Me.lblColdStoreName.TabIndex = 37
        Me.lblColdStoreName.Text = "{}"
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.cboRemoteSensor)
        Me.GroupBox1.Controls.Add(Me.chkEnabled)
        Me.GroupBox1.Controls.Add(Me.chkOrganic)
        Me.GroupBox1.Controls.Add(Me.lblSiteLabel)
        Me.GroupBox1.Controls.Add(Me.cboSite)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.imgName_Right)
        Me.GroupBox1.Controls.Add(Me.imgName_Left)
        Me.GroupBox1.Controls.Add(Me.txtName)
        Me.GroupBox1.Controls.Add(Me.imgColdStoreCode_Right)
        Me.GroupBox1.Controls.Add(Me.imgColdStoreCode_Left)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtColdStoreCode)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 143)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(435, 209)
        Me.GroupBox1.TabIndex = 40
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Cold Store"
        '
        'chkEnabled
        '
        Me.chkEnabled.AutoSize = True
        Me.chkEnabled.Checked = True
        Me.chkEnabled.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkEnabled.Location = New System.Drawing.Point(122, 115)
        Me.chkEnabled.Name = "chkEnabled"
        Me.chkEnabled.Size = New System.Drawing.Size(117, 17)
        Me.chkEnabled.TabIndex = 2
        Me.chkEnabled.Text = "Cold Store Enabled"
        Me.chkEnabled.UseVisualStyleBackColor = True
        '
        'chkOrganic
        '
        Me.chkOrganic.AutoSize = True
        Me.chkOrganic.Location = New System.Drawing.Point(122, 138)
        Me.chkOrganic.Name = "chkOrganic"
        Me.chkOrganic.Size = New System.Drawing.Size(91, 17)
        Me.chkOrganic.TabIndex = 8
        Me.chkOrganic.Text = "Organic Store"
        Me.chkOrganic.UseVisualStyleBackColor = True
        '
        'lblSiteLabel
        '
        Me.lblSiteLabel.AutoSize = True
        Me.lblSiteLabel.Location = New System.Drawing.Point(18, 91)
        Me.lblSiteLabel.Name = "lblSiteLabel"
        Me.lblSiteLabel.Size = New System.Drawing.Size(25, 13)
        Me.lblSiteLabel.TabIndex = 10
        Me.lblSiteLabel.Text = "Site"
        '
        'cboSite
        '
        Me.cboSite.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSite.FormattingEnabled = True
        Me.cboSite.Location = New System.Drawing.Point(122, 88)
        Me.cboSite.Name = "cboSite"
        Me.cboSite.Size = New System.Drawing.Size(267, 21)
        Me.cboSite.TabIndex = 9
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(18, 65)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(60, 13)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Description"
        '
        'imgName_Right
        '
        Me.imgName_Right.Image = My.Resources.Resources.RedLight_Right
        Me.imgName_Right.Location = New System.Drawing.Point(389, 62)
        Me.imgName_Right.Name = "imgName_Right"
        Me.imgName_Right.Size = New System.Drawing.Size(10, 20)
        Me.imgName_Right.TabIndex = 6
        Me.imgName_Right.TabStop = False
        '
        'imgName_Left
        '
        Me.imgName_Left.Image = My.Resources.Resources.RedLight_Left
        Me.imgName_Left.Location = New System.Drawing.Point(112, 62)
        Me.imgName_Left.Name = "imgName_Left"
        Me.imgName_Left.Size = New System.Drawing.Size(10, 20)
        Me.imgName_Left.TabIndex = 5
        Me.imgName_Left.TabStop = False
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(122, 62)
        Me.txtName.MaxLength = 100
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(267, 20)
        Me.txtName.TabIndex = 1
        '
        'imgColdStoreCode_Right
        '
        Me.imgColdStoreCode_Right.Image = My.Resources.Resources.RedLight_Right
        Me.imgColdStoreCode_Right.Location = New System.Drawing.Point(206, 36)
        Me.imgColdStoreCode_Right.Name = "imgColdStoreCode_Right"
        Me.imgColdStoreCode_Right.Size = New System.Drawing.Size(10, 20)
        Me.imgColdStoreCode_Right.TabIndex = 3
        Me.imgColdStoreCode_Right.TabStop = False
        '
        'imgColdStoreCode_Left
        '
        Me.imgColdStoreCode_Left.Image = My.Resources.Resources.RedLight_Left
        Me.imgColdStoreCode_Left.Location = New System.Drawing.Point(112, 36)
        Me.imgColdStoreCode_Left.Name = "imgColdStoreCode_Left"
        Me.imgColdStoreCode_Left.Size = New System.Drawing.Size(10, 20)
        Me.imgColdStoreCode_Left.TabIndex = 2
        Me.imgColdStoreCode_Left.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(18, 39)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(84, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Cold Store Code"
        '
        'txtColdStoreCode
        '
        Me.txtColdStoreCode.Location = New System.Drawing.Point(122, 36)
        Me.txtColdStoreCode.MaxLength = 50
        Me.txtColdStoreCode.Name = "txtColdStoreCode"
        Me.txtColdStoreCode.Size = New System.Drawing.Size(84, 20)
        Me.txtColdStoreCode.TabIndex = 0
        '
        'cmdRacks
        '
        Me.cmdRacks.BackColor = System.Drawing.Color.LemonChiffon
        Me.cmdRacks.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdRacks.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRacks.Image = My.Resources.Resources.add_category
        Me.cmdRacks.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdRacks.Location = New System.Drawing.Point(339, 54)
        Me.cmdRacks.Name = "cmdRacks"
        Me.cmdRacks.Size = New System.Drawing.Size(90, 50)
        Me.cmdRacks.TabIndex = 39
        Me.cmdRacks.Text = "RACKS"
        Me.cmdRacks.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdRacks.UseVisualStyleBackColor = False
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.Color.LightSalmon
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.Image = My.Resources.Resources.delete_cross
        Me.cmdCancel.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdCancel.Location = New System.Drawing.Point(100, 54)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(90, 50)
        Me.cmdCancel.TabIndex = 39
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
        Me.cmdSave.Location = New System.Drawing.Point(4, 54)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(90, 50)
        Me.cmdSave.TabIndex = 38
        Me.cmdSave.Text = "SAVE"
        Me.cmdSave.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdSave.UseVisualStyleBackColor = False
        '
        'cboRemoteSensor
        '
        Me.cboRemoteSensor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRemoteSensor.FormattingEnabled = True
        Me.cboRemoteSensor.Location = New System.Drawing.Point(122, 161)
        Me.cboRemoteSensor.Name = "cboRemoteSensor"
        Me.cboRemoteSensor.Size = New System.Drawing.Size(267, 21)
        Me.cboRemoteSensor.TabIndex = 11
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(18, 169)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(80, 13)
        Me.Label3.TabIndex = 12
        Me.Label3.Text = "Remote Sensor"
        '
        'frmColdStore_Header_Detail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(441, 364)
        Me.Controls.Add(Me.cmdRacks)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.lblColdStoreName)
        Me.Controls.Add(Me.ShapeContainer1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmColdStore_Header_Detail"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Cold Store Detail || Stock | Cold Store Maintenance | Cold Store Header Detail"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.imgName_Right, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgName_Left, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgColdStoreCode_Right, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgColdStoreCode_Left, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ShapeContainer1 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents RectangleShape1 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape2 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents lblColdStoreName As Label
    Friend WithEvents cmdCancel As Button
    Friend WithEvents cmdSave As Button
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents chkOrganic As CheckBox
    Friend WithEvents chkEnabled As CheckBox
    Friend WithEvents Label2 As Label
    Friend WithEvents imgName_Right As PictureBox
    Friend WithEvents imgName_Left As PictureBox
    Friend WithEvents txtName As TextBox
    Friend WithEvents imgColdStoreCode_Right As PictureBox
    Friend WithEvents imgColdStoreCode_Left As PictureBox
    Friend WithEvents Label1 As Label
    Friend WithEvents txtColdStoreCode As TextBox
    Friend WithEvents cmdRacks As Button
    Friend WithEvents lblSiteLabel As Label
    Friend WithEvents cboSite As ComboBox
    Friend WithEvents Label3 As Label
    Friend WithEvents cboRemoteSensor As ComboBox
End Class
