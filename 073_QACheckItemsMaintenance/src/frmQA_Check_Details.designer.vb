<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmQA_Check_Details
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmQA_Check_Details))
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.RectangleShape2 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.RectangleShape1 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.lblDetail = New System.Windows.Forms.Label()
        Me.chkEnabled = New System.Windows.Forms.CheckBox()
        Me.imgName_Right = New System.Windows.Forms.PictureBox()
        Me.imgName_Left = New System.Windows.Forms.PictureBox()
        Me.lblItemDetail = New System.Windows.Forms.Label()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.chkMandatory = New System.Windows.Forms.CheckBox()
        Me.numSortOrder = New System.Windows.Forms.NumericUpDown()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtManagementComment = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.chkUseTimedCheck = New System.Windows.Forms.CheckBox()
        Me.numHoursBetweenCheck = New System.Windows.Forms.NumericUpDown()
        Me.Label3 = New System.Windows.Forms.Label()
        CType(Me.imgName_Right, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgName_Left, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numSortOrder, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numHoursBetweenCheck, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ShapeContainer1
        '
        Me.ShapeContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.RectangleShape2, Me.RectangleShape1})
        Me.ShapeContainer1.Size = New System.Drawing.Size(441, 471)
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
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.Color.LightSalmon
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.Image = Global.QA_Check_Items_Maintenance.My.Resources.Resources.delete_cross
        Me.cmdCancel.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdCancel.Location = New System.Drawing.Point(102, 57)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(90, 50)
        Me.cmdCancel.TabIndex = 51
        Me.cmdCancel.Text = "CANCEL"
        Me.cmdCancel.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdSave
        '
        Me.cmdSave.BackColor = System.Drawing.Color.PowderBlue
        Me.cmdSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSave.Image = Global.QA_Check_Items_Maintenance.My.Resources.Resources.save_small
        Me.cmdSave.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdSave.Location = New System.Drawing.Point(6, 57)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(90, 50)
        Me.cmdSave.TabIndex = 50
        Me.cmdSave.Text = "SAVE"
        Me.cmdSave.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdSave.UseVisualStyleBackColor = False
        '
        'lblDetail
        '
        Me.lblDetail.AutoSize = True
        Me.lblDetail.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblDetail.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDetail.ForeColor = System.Drawing.Color.White
        Me.lblDetail.Location = New System.Drawing.Point(10, 10)
        Me.lblDetail.Name = "lblDetail"
        Me.lblDetail.Size = New System.Drawing.Size(36, 23)
        Me.lblDetail.TabIndex = 49
        Me.lblDetail.Text = "{}"
        '
        'chkEnabled
        '
        Me.chkEnabled.AutoSize = True
        Me.chkEnabled.Checked = True
        Me.chkEnabled.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkEnabled.Location = New System.Drawing.Point(327, 176)
        Me.chkEnabled.Name = "chkEnabled"
        Me.chkEnabled.Size = New System.Drawing.Size(65, 17)
        Me.chkEnabled.TabIndex = 56
        Me.chkEnabled.Text = "Enabled"
        Me.chkEnabled.UseVisualStyleBackColor = True
        '
        'imgName_Right
        '
        Me.imgName_Right.Image = Global.QA_Check_Items_Maintenance.My.Resources.Resources.RedLight_Right
        Me.imgName_Right.Location = New System.Drawing.Point(285, 174)
        Me.imgName_Right.Name = "imgName_Right"
        Me.imgName_Right.Size = New System.Drawing.Size(10, 20)
        Me.imgName_Right.TabIndex = 58
        Me.imgName_Right.TabStop = False
        '
        'imgName_Left
        '
        Me.imgName_Left.Image = Global.QA_Check_Items_Maintenance.My.Resources.Resources.RedLight_Left
        Me.imgName_Left.Location = New System.Drawing.Point(115, 174)
        Me.imgName_Left.Name = "imgName_Left"
        Me.imgName_Left.Size = New System.Drawing.Size(10, 20)
        Me.imgName_Left.TabIndex = 57
        Me.imgName_Left.TabStop = False
        '
        'lblItemDetail
        '
        Me.lblItemDetail.AutoSize = True
        Me.lblItemDetail.Location = New System.Drawing.Point(32, 177)
        Me.lblItemDetail.Name = "lblItemDetail"
        Me.lblItemDetail.Size = New System.Drawing.Size(57, 13)
        Me.lblItemDetail.TabIndex = 55
        Me.lblItemDetail.Text = "Item Detail"
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(124, 174)
        Me.txtName.MaxLength = 150
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(166, 20)
        Me.txtName.TabIndex = 54
        '
        'chkMandatory
        '
        Me.chkMandatory.AutoSize = True
        Me.chkMandatory.Location = New System.Drawing.Point(124, 200)
        Me.chkMandatory.Name = "chkMandatory"
        Me.chkMandatory.Size = New System.Drawing.Size(123, 17)
        Me.chkMandatory.TabIndex = 59
        Me.chkMandatory.Text = "Mandatory Comment"
        Me.chkMandatory.UseVisualStyleBackColor = True
        '
        'numSortOrder
        '
        Me.numSortOrder.Location = New System.Drawing.Point(124, 223)
        Me.numSortOrder.Name = "numSortOrder"
        Me.numSortOrder.Size = New System.Drawing.Size(68, 20)
        Me.numSortOrder.TabIndex = 60
        Me.numSortOrder.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(32, 225)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(55, 13)
        Me.Label1.TabIndex = 61
        Me.Label1.Text = "Sort Order"
        '
        'txtManagementComment
        '
        Me.txtManagementComment.Location = New System.Drawing.Point(124, 332)
        Me.txtManagementComment.MaxLength = 1000
        Me.txtManagementComment.Multiline = True
        Me.txtManagementComment.Name = "txtManagementComment"
        Me.txtManagementComment.Size = New System.Drawing.Size(305, 136)
        Me.txtManagementComment.TabIndex = 62
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(121, 316)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(186, 13)
        Me.Label2.TabIndex = 63
        Me.Label2.Text = "Management Comments / Instructions"
        '
        'chkUseTimedCheck
        '
        Me.chkUseTimedCheck.AutoSize = True
        Me.chkUseTimedCheck.Location = New System.Drawing.Point(124, 249)
        Me.chkUseTimedCheck.Name = "chkUseTimedCheck"
        Me.chkUseTimedCheck.Size = New System.Drawing.Size(116, 17)
        Me.chkUseTimedCheck.TabIndex = 64
        Me.chkUseTimedCheck.Text = "Use Timed Checks"
        Me.chkUseTimedCheck.UseVisualStyleBackColor = True
        '
        'numHoursBetweenCheck
        '
        Me.numHoursBetweenCheck.Enabled = False
        Me.numHoursBetweenCheck.Location = New System.Drawing.Point(124, 287)
        Me.numHoursBetweenCheck.Maximum = New Decimal(New Integer() {168, 0, 0, 0})
        Me.numHoursBetweenCheck.Name = "numHoursBetweenCheck"
        Me.numHoursBetweenCheck.Size = New System.Drawing.Size(68, 20)
        Me.numHoursBetweenCheck.TabIndex = 65
        Me.numHoursBetweenCheck.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(121, 271)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(119, 13)
        Me.Label3.TabIndex = 66
        Me.Label3.Text = "Hours Between Checks"
        '
        'frmQA_Check_Details
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(441, 471)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.numHoursBetweenCheck)
        Me.Controls.Add(Me.chkUseTimedCheck)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtManagementComment)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.numSortOrder)
        Me.Controls.Add(Me.chkMandatory)
        Me.Controls.Add(Me.chkEnabled)
        Me.Controls.Add(Me.imgName_Right)
        Me.Controls.Add(Me.imgName_Left)
        Me.Controls.Add(Me.lblItemDetail)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.lblDetail)
        Me.Controls.Add(Me.ShapeContainer1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmQA_Check_Details"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Item Details || QA | QA Check Items Maintenance | QA Checks Details"
        CType(Me.imgName_Right, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgName_Left, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numSortOrder, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numHoursBetweenCheck, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ShapeContainer1 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents RectangleShape2 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape1 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents cmdCancel As Button
    Friend WithEvents cmdSave As Button
    Friend WithEvents lblDetail As Label
    Friend WithEvents chkEnabled As CheckBox
    Friend WithEvents imgName_Right As PictureBox
    Friend WithEvents imgName_Left As PictureBox
    Friend WithEvents lblItemDetail As Label
    Friend WithEvents txtName As TextBox
    Friend WithEvents chkMandatory As CheckBox
    Friend WithEvents numSortOrder As NumericUpDown
    Friend WithEvents Label1 As Label
    Friend WithEvents txtManagementComment As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents chkUseTimedCheck As CheckBox
    Friend WithEvents numHoursBetweenCheck As NumericUpDown
    Friend WithEvents Label3 As Label
End Class
