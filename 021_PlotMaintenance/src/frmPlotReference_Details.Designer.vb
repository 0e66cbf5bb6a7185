<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPlotReference_Details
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPlotReference_Details))
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.RectangleShape2 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.RectangleShape1 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.lblPlotReferenceName = New System.Windows.Forms.Label()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.dtpLatestHarvestDate = New System.Windows.Forms.DateTimePicker()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.dtpEarliestHarvestDate = New System.Windows.Forms.DateTimePicker()
        Me.imgRefName_Right = New System.Windows.Forms.PictureBox()
        Me.imgReference_Right = New System.Windows.Forms.PictureBox()
        Me.imgRefName_Left = New System.Windows.Forms.PictureBox()
        Me.imgReference_Left = New System.Windows.Forms.PictureBox()
        Me.chkEnabled = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.txtReference = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        CType(Me.imgRefName_Right, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgReference_Right, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgRefName_Left, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgReference_Left, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.RectangleShape1.Size = New System.Drawing.Size(400, 128)
        '
        'lblPlotReferenceName
        '
        Me.lblPlotReferenceName.AutoSize = True
        Me.lblPlotReferenceName.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblPlotReferenceName.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPlotReferenceName.ForeColor = System.Drawing.Color.White
        Me.lblPlotReferenceName.Location = New System.Drawing.Point(12, 9)
        Me.lblPlotReferenceName.Name = "lblPlotReferenceName"
        Me.lblPlotReferenceName.Size = New System.Drawing.Size(36, 23)
        Me.lblPlotReferenceName.TabIndex = 38
        Me.lblPlotReferenceName.Text = "{}"
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.Color.LightSalmon
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.Image = My.Resources.Resources.delete_cross
        Me.cmdCancel.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdCancel.Location = New System.Drawing.Point(108, 55)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(90, 50)
        Me.cmdCancel.TabIndex = 37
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
        Me.cmdSave.Location = New System.Drawing.Point(12, 55)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(90, 50)
        Me.cmdSave.TabIndex = 36
        Me.cmdSave.Text = "SAVE"
        Me.cmdSave.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdSave.UseVisualStyleBackColor = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.dtpLatestHarvestDate)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.dtpEarliestHarvestDate)
        Me.GroupBox1.Controls.Add(Me.imgRefName_Right)
        Me.GroupBox1.Controls.Add(Me.imgReference_Right)
        Me.GroupBox1.Controls.Add(Me.imgRefName_Left)
        Me.GroupBox1.Controls.Add(Me.imgReference_Left)
        Me.GroupBox1.Controls.Add(Me.chkEnabled)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtName)
        Me.GroupBox1.Controls.Add(Me.txtReference)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 136)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(374, 284)
        Me.GroupBox1.TabIndex = 39
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Plot Reference Details"
        '
        'dtpLatestHarvestDate
        '
        Me.dtpLatestHarvestDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpLatestHarvestDate.Location = New System.Drawing.Point(231, 180)
        Me.dtpLatestHarvestDate.Name = "dtpLatestHarvestDate"
        Me.dtpLatestHarvestDate.Size = New System.Drawing.Size(108, 20)
        Me.dtpLatestHarvestDate.TabIndex = 43
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(38, 186)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(102, 13)
        Me.Label4.TabIndex = 42
        Me.Label4.Text = "Latest Harvest Date"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(38, 148)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(107, 13)
        Me.Label3.TabIndex = 41
        Me.Label3.Text = "Earliest Harvest Date"
        '
        'dtpEarliestHarvestDate
        '
        Me.dtpEarliestHarvestDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpEarliestHarvestDate.Location = New System.Drawing.Point(231, 142)
        Me.dtpEarliestHarvestDate.Name = "dtpEarliestHarvestDate"
        Me.dtpEarliestHarvestDate.Size = New System.Drawing.Size(108, 20)
        Me.dtpEarliestHarvestDate.TabIndex = 40
        '
        'imgRefName_Right
        '
        Me.imgRefName_Right.Image = CType(resources.GetObject("imgRefName_Right.Image"), System.Drawing.Image)
        Me.imgRefName_Right.Location = New System.Drawing.Point(339, 103)
        Me.imgRefName_Right.Name = "imgRefName_Right"
        Me.imgRefName_Right.Size = New System.Drawing.Size(10, 20)
        Me.imgRefName_Right.TabIndex = 39
        Me.imgRefName_Right.TabStop = False
        '
        'imgReference_Right
        '
        Me.imgReference_Right.Image = CType(resources.GetObject("imgReference_Right.Image"), System.Drawing.Image)
        Me.imgReference_Right.Location = New System.Drawing.Point(339, 64)
        Me.imgReference_Right.Name = "imgReference_Right"
        Me.imgReference_Right.Size = New System.Drawing.Size(10, 20)
        Me.imgReference_Right.TabIndex = 38
        Me.imgReference_Right.TabStop = False
        '
        'imgRefName_Left
        '
        Me.imgRefName_Left.Image = CType(resources.GetObject("imgRefName_Left.Image"), System.Drawing.Image)
        Me.imgRefName_Left.Location = New System.Drawing.Point(120, 103)
        Me.imgRefName_Left.Name = "imgRefName_Left"
        Me.imgRefName_Left.Size = New System.Drawing.Size(10, 20)
        Me.imgRefName_Left.TabIndex = 37
        Me.imgRefName_Left.TabStop = False
        '
        'imgReference_Left
        '
        Me.imgReference_Left.Image = My.Resources.Resources.RedLight_Left
        Me.imgReference_Left.Location = New System.Drawing.Point(120, 65)
        Me.imgReference_Left.Name = "imgReference_Left"
        Me.imgReference_Left.Size = New System.Drawing.Size(10, 20)
        Me.imgReference_Left.TabIndex = 36
        Me.imgReference_Left.TabStop = False
        '
        'chkEnabled
        '
        Me.chkEnabled.AutoSize = True
        Me.chkEnabled.Checked = True
        Me.chkEnabled.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkEnabled.Location = New System.Drawing.Point(129, 29)
        Me.chkEnabled.Name = "chkEnabled"
        Me.chkEnabled.Size = New System.Drawing.Size(65, 17)
        Me.chkEnabled.TabIndex = 35
        Me.chkEnabled.Text = "Enabled"
        Me.chkEnabled.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(38, 106)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(35, 13)
        Me.Label2.TabIndex = 34
        Me.Label2.Text = "Name"
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(129, 103)
        Me.txtName.Multiline = True
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(210, 20)
        Me.txtName.TabIndex = 33
        '
        'txtReference
        '
        Me.txtReference.Location = New System.Drawing.Point(130, 65)
        Me.txtReference.MaxLength = 100
        Me.txtReference.Name = "txtReference"
        Me.txtReference.Size = New System.Drawing.Size(210, 20)
        Me.txtReference.TabIndex = 32
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(38, 68)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(57, 13)
        Me.Label1.TabIndex = 31
        Me.Label1.Text = "Reference"
        '
        'frmPlotReference_Details
        '
        Me.AcceptButton = Me.cmdSave
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(380, 423)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.lblPlotReferenceName)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.ShapeContainer1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPlotReference_Details"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Plot Reference Details || Farming | Plot Maintenance | Plot Reference Details"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.imgRefName_Right, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgReference_Right, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgRefName_Left, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgReference_Left, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ShapeContainer1 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents RectangleShape2 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape1 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents lblPlotReferenceName As System.Windows.Forms.Label
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents dtpLatestHarvestDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents dtpEarliestHarvestDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents imgRefName_Right As System.Windows.Forms.PictureBox
    Friend WithEvents imgReference_Right As System.Windows.Forms.PictureBox
    Friend WithEvents imgRefName_Left As System.Windows.Forms.PictureBox
    Friend WithEvents imgReference_Left As System.Windows.Forms.PictureBox
    Friend WithEvents chkEnabled As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents txtReference As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
