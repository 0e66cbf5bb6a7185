<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPalletTypeDetails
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPalletTypeDetails))
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.RectangleShape2 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.RectangleShape1 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.lblPalletTypeName = New System.Windows.Forms.Label()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.tabAccountingCode = New System.Windows.Forms.TabControl()
        Me.tabPalletTypeDetails = New System.Windows.Forms.TabPage()
        Me.numWeight = New System.Windows.Forms.NumericUpDown()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.numPallet_Hire_Rate = New System.Windows.Forms.NumericUpDown()
        Me.imgPalletType_Right = New System.Windows.Forms.PictureBox()
        Me.imgPalletType_Left = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtPalletTypeCode = New System.Windows.Forms.TextBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtPalletTypeAccountingCode = New System.Windows.Forms.TextBox()
        Me.tabAccountingCode.SuspendLayout()
        Me.tabPalletTypeDetails.SuspendLayout()
        CType(Me.numWeight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numPallet_Hire_Rate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgPalletType_Right, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgPalletType_Left, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        Me.SuspendLayout()
        '
        'ShapeContainer1
        '
        Me.ShapeContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.RectangleShape2, Me.RectangleShape1})
        Me.ShapeContainer1.Size = New System.Drawing.Size(441, 299)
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
        'lblPalletTypeName
        '
        Me.lblPalletTypeName.AutoSize = True
        Me.lblPalletTypeName.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblPalletTypeName.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPalletTypeName.ForeColor = System.Drawing.Color.White
        Me.lblPalletTypeName.Location = New System.Drawing.Point(3, 9)
        Me.lblPalletTypeName.Name = "lblPalletTypeName"
        Me.lblPalletTypeName.Size = New System.Drawing.Size(36, 23)
        Me.lblPalletTypeName.TabIndex = 38
        Me.lblPalletTypeName.Text = "{}"
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.Color.LightSalmon
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.Image = Global.PalletType_Maintenance.My.Resources.Resources.delete_cross
        Me.cmdCancel.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdCancel.Location = New System.Drawing.Point(104, 55)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(90, 50)
        Me.cmdCancel.TabIndex = 41
        Me.cmdCancel.Text = "CANCEL"
        Me.cmdCancel.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdSave
        '
        Me.cmdSave.BackColor = System.Drawing.Color.PowderBlue
        Me.cmdSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSave.Image = Global.PalletType_Maintenance.My.Resources.Resources.save_small
        Me.cmdSave.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdSave.Location = New System.Drawing.Point(8, 55)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(90, 50)
        Me.cmdSave.TabIndex = 40
        Me.cmdSave.Text = "SAVE"
        Me.cmdSave.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdSave.UseVisualStyleBackColor = False
        '
        'tabAccountingCode
        '
        Me.tabAccountingCode.Controls.Add(Me.tabPalletTypeDetails)
        Me.tabAccountingCode.Controls.Add(Me.TabPage2)
        Me.tabAccountingCode.Location = New System.Drawing.Point(12, 143)
        Me.tabAccountingCode.Name = "tabAccountingCode"
        Me.tabAccountingCode.SelectedIndex = 0
        Me.tabAccountingCode.Size = New System.Drawing.Size(417, 130)
        Me.tabAccountingCode.TabIndex = 42
        '
        'tabPalletTypeDetails
        '
        Me.tabPalletTypeDetails.Controls.Add(Me.numWeight)
        Me.tabPalletTypeDetails.Controls.Add(Me.Label4)
        Me.tabPalletTypeDetails.Controls.Add(Me.Label2)
        Me.tabPalletTypeDetails.Controls.Add(Me.numPallet_Hire_Rate)
        Me.tabPalletTypeDetails.Controls.Add(Me.imgPalletType_Right)
        Me.tabPalletTypeDetails.Controls.Add(Me.imgPalletType_Left)
        Me.tabPalletTypeDetails.Controls.Add(Me.Label1)
        Me.tabPalletTypeDetails.Controls.Add(Me.txtPalletTypeCode)
        Me.tabPalletTypeDetails.Location = New System.Drawing.Point(4, 22)
        Me.tabPalletTypeDetails.Name = "tabPalletTypeDetails"
        Me.tabPalletTypeDetails.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPalletTypeDetails.Size = New System.Drawing.Size(409, 104)
        Me.tabPalletTypeDetails.TabIndex = 0
        Me.tabPalletTypeDetails.Text = "Details"
        Me.tabPalletTypeDetails.UseVisualStyleBackColor = True
        '
        'numWeight
        '
        Me.numWeight.DecimalPlaces = 3
        Me.numWeight.Location = New System.Drawing.Point(126, 77)
        Me.numWeight.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.numWeight.Name = "numWeight"
        Me.numWeight.Size = New System.Drawing.Size(84, 20)
        Me.numWeight.TabIndex = 16
        Me.numWeight.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(20, 79)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(66, 13)
        Me.Label4.TabIndex = 15
        Me.Label4.Text = "Weight Kilos"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(20, 54)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(81, 13)
        Me.Label2.TabIndex = 14
        Me.Label2.Text = "Pallet Hire Rate"
        '
        'numPallet_Hire_Rate
        '
        Me.numPallet_Hire_Rate.DecimalPlaces = 2
        Me.numPallet_Hire_Rate.Location = New System.Drawing.Point(126, 52)
        Me.numPallet_Hire_Rate.Name = "numPallet_Hire_Rate"
        Me.numPallet_Hire_Rate.Size = New System.Drawing.Size(84, 20)
        Me.numPallet_Hire_Rate.TabIndex = 13
        Me.numPallet_Hire_Rate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'imgPalletType_Right
        '
        Me.imgPalletType_Right.Image = Global.PalletType_Maintenance.My.Resources.Resources.RedLight_Right
        Me.imgPalletType_Right.Location = New System.Drawing.Point(210, 26)
        Me.imgPalletType_Right.Name = "imgPalletType_Right"
        Me.imgPalletType_Right.Size = New System.Drawing.Size(10, 20)
        Me.imgPalletType_Right.TabIndex = 12
        Me.imgPalletType_Right.TabStop = False
        '
        'imgPalletType_Left
        '
        Me.imgPalletType_Left.Image = Global.PalletType_Maintenance.My.Resources.Resources.RedLight_Left
        Me.imgPalletType_Left.Location = New System.Drawing.Point(116, 26)
        Me.imgPalletType_Left.Name = "imgPalletType_Left"
        Me.imgPalletType_Left.Size = New System.Drawing.Size(10, 20)
        Me.imgPalletType_Left.TabIndex = 11
        Me.imgPalletType_Left.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(20, 29)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(88, 13)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "Pallet Type Code"
        '
        'txtPalletTypeCode
        '
        Me.txtPalletTypeCode.Location = New System.Drawing.Point(126, 26)
        Me.txtPalletTypeCode.MaxLength = 50
        Me.txtPalletTypeCode.Name = "txtPalletTypeCode"
        Me.txtPalletTypeCode.Size = New System.Drawing.Size(84, 20)
        Me.txtPalletTypeCode.TabIndex = 8
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Label3)
        Me.TabPage2.Controls.Add(Me.txtPalletTypeAccountingCode)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(409, 104)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Accounting Code"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(43, 34)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(145, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Pallet Type Accounting Code"
        '
        'txtPalletTypeAccountingCode
        '
        Me.txtPalletTypeAccountingCode.Location = New System.Drawing.Point(193, 31)
        Me.txtPalletTypeAccountingCode.MaxLength = 100
        Me.txtPalletTypeAccountingCode.Name = "txtPalletTypeAccountingCode"
        Me.txtPalletTypeAccountingCode.Size = New System.Drawing.Size(100, 20)
        Me.txtPalletTypeAccountingCode.TabIndex = 3
        '
        'frmPalletTypeDetails
        '
        Me.AcceptButton = Me.cmdSave
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(441, 299)
        Me.Controls.Add(Me.tabAccountingCode)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.lblPalletTypeName)
        Me.Controls.Add(Me.ShapeContainer1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPalletTypeDetails"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Pallet Type Details  || Stock | Pallet Maintenance | Pallet Type Details"
        Me.tabAccountingCode.ResumeLayout(False)
        Me.tabPalletTypeDetails.ResumeLayout(False)
        Me.tabPalletTypeDetails.PerformLayout()
        CType(Me.numWeight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numPallet_Hire_Rate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgPalletType_Right, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgPalletType_Left, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ShapeContainer1 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents RectangleShape1 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape2 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents lblPalletTypeName As System.Windows.Forms.Label
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents tabAccountingCode As System.Windows.Forms.TabControl
    Friend WithEvents tabPalletTypeDetails As System.Windows.Forms.TabPage
    Friend WithEvents imgPalletType_Right As System.Windows.Forms.PictureBox
    Friend WithEvents imgPalletType_Left As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtPalletTypeCode As System.Windows.Forms.TextBox
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtPalletTypeAccountingCode As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents numPallet_Hire_Rate As System.Windows.Forms.NumericUpDown
    Friend WithEvents numWeight As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label4 As System.Windows.Forms.Label
End Class
