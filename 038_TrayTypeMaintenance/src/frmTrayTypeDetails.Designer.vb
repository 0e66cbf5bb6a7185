<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTrayTypeDetails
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTrayTypeDetails))
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.RectangleShape2 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.RectangleShape1 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.lblTrayTypeName = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.tabAccountingCode = New System.Windows.Forms.TabControl()
        Me.tabTrayTypeDetails = New System.Windows.Forms.TabPage()
        Me.numWeight = New System.Windows.Forms.NumericUpDown()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.numTrayHireRate = New System.Windows.Forms.NumericUpDown()
        Me.imgTrayType_Right = New System.Windows.Forms.PictureBox()
        Me.imgTrayType_Left = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtTrayTypeCode = New System.Windows.Forms.TextBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtTrayTypeAccountingCode = New System.Windows.Forms.TextBox()
        Me.chkActive = New System.Windows.Forms.CheckBox()
        Me.tabAccountingCode.SuspendLayout()
        Me.tabTrayTypeDetails.SuspendLayout()
        CType(Me.numWeight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numTrayHireRate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgTrayType_Right, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgTrayType_Left, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        Me.SuspendLayout()
        '
        'ShapeContainer1
        '
        Me.ShapeContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.RectangleShape2, Me.RectangleShape1})
        Me.ShapeContainer1.Size = New System.Drawing.Size(441, 325)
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
        'lblTrayTypeName
        '
        Me.lblTrayTypeName.AutoSize = True
        Me.lblTrayTypeName.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblTrayTypeName.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTrayTypeName.ForeColor = System.Drawing.Color.White
        Me.lblTrayTypeName.Location = New System.Drawing.Point(3, 9)
        Me.lblTrayTypeName.Name = "lblTrayTypeName"
        Me.lblTrayTypeName.Size = New System.Drawing.Size(36, 23)
        Me.lblTrayTypeName.TabIndex = 37
        Me.lblTrayTypeName.Text = "{}"
        '
        'cmdSave
        '
        Me.cmdSave.BackColor = System.Drawing.Color.PowderBlue
        Me.cmdSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSave.Image = Global.TrayType_Maintenance.My.Resources.Resources.save_small
        Me.cmdSave.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdSave.Location = New System.Drawing.Point(5, 58)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(90, 50)
        Me.cmdSave.TabIndex = 38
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
        Me.cmdCancel.Image = Global.TrayType_Maintenance.My.Resources.Resources.delete_cross
        Me.cmdCancel.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdCancel.Location = New System.Drawing.Point(101, 58)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(90, 50)
        Me.cmdCancel.TabIndex = 39
        Me.cmdCancel.Text = "CANCEL"
        Me.cmdCancel.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'tabAccountingCode
        '
        Me.tabAccountingCode.Controls.Add(Me.tabTrayTypeDetails)
        Me.tabAccountingCode.Controls.Add(Me.TabPage2)
        Me.tabAccountingCode.Location = New System.Drawing.Point(12, 151)
        Me.tabAccountingCode.Name = "tabAccountingCode"
        Me.tabAccountingCode.SelectedIndex = 0
        Me.tabAccountingCode.Size = New System.Drawing.Size(417, 162)
        Me.tabAccountingCode.TabIndex = 40
        '
        'tabTrayTypeDetails
        '
        Me.tabTrayTypeDetails.Controls.Add(Me.chkActive)
        Me.tabTrayTypeDetails.Controls.Add(Me.numWeight)
        Me.tabTrayTypeDetails.Controls.Add(Me.Label4)
        Me.tabTrayTypeDetails.Controls.Add(Me.Label2)
        Me.tabTrayTypeDetails.Controls.Add(Me.numTrayHireRate)
        Me.tabTrayTypeDetails.Controls.Add(Me.imgTrayType_Right)
        Me.tabTrayTypeDetails.Controls.Add(Me.imgTrayType_Left)
        Me.tabTrayTypeDetails.Controls.Add(Me.Label1)
        Me.tabTrayTypeDetails.Controls.Add(Me.txtTrayTypeCode)
        Me.tabTrayTypeDetails.Location = New System.Drawing.Point(4, 22)
        Me.tabTrayTypeDetails.Name = "tabTrayTypeDetails"
        Me.tabTrayTypeDetails.Padding = New System.Windows.Forms.Padding(3)
        Me.tabTrayTypeDetails.Size = New System.Drawing.Size(409, 136)
        Me.tabTrayTypeDetails.TabIndex = 0
        Me.tabTrayTypeDetails.Text = "Details"
        Me.tabTrayTypeDetails.UseVisualStyleBackColor = True
        '
        'numWeight
        '
        Me.numWeight.DecimalPlaces = 3
        Me.numWeight.Location = New System.Drawing.Point(145, 79)
        Me.numWeight.Name = "numWeight"
        Me.numWeight.Size = New System.Drawing.Size(104, 20)
        Me.numWeight.TabIndex = 16
        Me.numWeight.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(20, 81)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(95, 13)
        Me.Label4.TabIndex = 15
        Me.Label4.Text = "Tray Weight (kilos)"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(20, 54)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(121, 13)
        Me.Label2.TabIndex = 14
        Me.Label2.Text = "Tray Hire Rate (Ex VAT)"
        '
        'numTrayHireRate
        '
        Me.numTrayHireRate.DecimalPlaces = 2
        Me.numTrayHireRate.Location = New System.Drawing.Point(145, 52)
        Me.numTrayHireRate.Name = "numTrayHireRate"
        Me.numTrayHireRate.Size = New System.Drawing.Size(104, 20)
        Me.numTrayHireRate.TabIndex = 13
        Me.numTrayHireRate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'imgTrayType_Right
        '
        Me.imgTrayType_Right.Image = Global.TrayType_Maintenance.My.Resources.Resources.RedLight_Right
        Me.imgTrayType_Right.Location = New System.Drawing.Point(239, 26)
        Me.imgTrayType_Right.Name = "imgTrayType_Right"
        Me.imgTrayType_Right.Size = New System.Drawing.Size(10, 20)
        Me.imgTrayType_Right.TabIndex = 12
        Me.imgTrayType_Right.TabStop = False
        '
        'imgTrayType_Left
        '
        Me.imgTrayType_Left.Image = Global.TrayType_Maintenance.My.Resources.Resources.RedLight_Left
        Me.imgTrayType_Left.Location = New System.Drawing.Point(145, 26)
        Me.imgTrayType_Left.Name = "imgTrayType_Left"
        Me.imgTrayType_Left.Size = New System.Drawing.Size(10, 20)
        Me.imgTrayType_Left.TabIndex = 11
        Me.imgTrayType_Left.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(20, 29)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(83, 13)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "Tray Type Code"
        '
        'txtTrayTypeCode
        '
        Me.txtTrayTypeCode.Location = New System.Drawing.Point(155, 26)
        Me.txtTrayTypeCode.MaxLength = 50
        Me.txtTrayTypeCode.Name = "txtTrayTypeCode"
        Me.txtTrayTypeCode.Size = New System.Drawing.Size(84, 20)
        Me.txtTrayTypeCode.TabIndex = 8
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Label3)
        Me.TabPage2.Controls.Add(Me.txtTrayTypeAccountingCode)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(409, 110)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Accounting Code"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(43, 34)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(140, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Tray Type Accounting Code"
        '
        'txtTrayTypeAccountingCode
        '
        Me.txtTrayTypeAccountingCode.Location = New System.Drawing.Point(193, 31)
        Me.txtTrayTypeAccountingCode.MaxLength = 100
        Me.txtTrayTypeAccountingCode.Name = "txtTrayTypeAccountingCode"
        Me.txtTrayTypeAccountingCode.Size = New System.Drawing.Size(100, 20)
        Me.txtTrayTypeAccountingCode.TabIndex = 3
        '
        'chkActive
        '
        Me.chkActive.AutoSize = True
        Me.chkActive.Checked = True
        Me.chkActive.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkActive.Location = New System.Drawing.Point(145, 106)
        Me.chkActive.Name = "chkActive"
        Me.chkActive.Size = New System.Drawing.Size(56, 17)
        Me.chkActive.TabIndex = 17
        Me.chkActive.Text = "Active"
        Me.chkActive.UseVisualStyleBackColor = True
        '
        'frmTrayTypeDetails
        '
        Me.AcceptButton = Me.cmdSave
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(441, 325)
        Me.Controls.Add(Me.tabAccountingCode)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.lblTrayTypeName)
        Me.Controls.Add(Me.ShapeContainer1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTrayTypeDetails"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Tray Type Details || Stock | Tray Type Maintenance | Tray Type Details"
        Me.tabAccountingCode.ResumeLayout(False)
        Me.tabTrayTypeDetails.ResumeLayout(False)
        Me.tabTrayTypeDetails.PerformLayout()
        CType(Me.numWeight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numTrayHireRate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgTrayType_Right, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgTrayType_Left, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ShapeContainer1 As PowerPacks.ShapeContainer
    Friend WithEvents RectangleShape1 As PowerPacks.RectangleShape
    Friend WithEvents RectangleShape2 As PowerPacks.RectangleShape
    Friend WithEvents lblTrayTypeName As Label
    Friend WithEvents cmdCancel As Button
    Friend WithEvents cmdSave As Button
    Friend WithEvents tabAccountingCode As TabControl
    Friend WithEvents tabTrayTypeDetails As TabPage
    Friend WithEvents TabPage2 As TabPage
    Friend WithEvents imgTrayType_Right As PictureBox
    Friend WithEvents imgTrayType_Left As PictureBox
    Friend WithEvents Label1 As Label
    Friend WithEvents txtTrayTypeCode As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents txtTrayTypeAccountingCode As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents numTrayHireRate As NumericUpDown
    Friend WithEvents numWeight As NumericUpDown
    Friend WithEvents Label4 As Label
    Friend WithEvents chkActive As CheckBox
End Class
