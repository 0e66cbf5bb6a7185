<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRack_Details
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRack_Details))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblRack = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.numRackNumber = New System.Windows.Forms.NumericUpDown()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtRackName = New System.Windows.Forms.TextBox()
        Me.imgName_Left = New System.Windows.Forms.PictureBox()
        Me.imgName_Right = New System.Windows.Forms.PictureBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.numSortOrder = New System.Windows.Forms.NumericUpDown()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.numRackNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgName_Left, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgName_Right, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numSortOrder, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.Color.DimGray
        Me.Panel1.Controls.Add(Me.cmdCancel)
        Me.Panel1.Controls.Add(Me.cmdSave)
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(366, 126)
        Me.Panel1.TabIndex = 0
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.Color.LightSalmon
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.Image = My.Resources.Resources.delete_cross
        Me.cmdCancel.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdCancel.Location = New System.Drawing.Point(102, 55)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(90, 50)
        Me.cmdCancel.TabIndex = 12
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
        Me.cmdSave.Location = New System.Drawing.Point(6, 55)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(90, 50)
        Me.cmdSave.TabIndex = 11
        Me.cmdSave.Text = "SAVE"
        Me.cmdSave.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdSave.UseVisualStyleBackColor = False
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Panel2.Controls.Add(Me.lblRack)
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(366, 38)
        Me.Panel2.TabIndex = 1
        '
        'lblRack
        '
        Me.lblRack.AutoSize = True
        Me.lblRack.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblRack.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRack.ForeColor = System.Drawing.Color.White
        Me.lblRack.Location = New System.Drawing.Point(12, 9)
        Me.lblRack.Name = "lblRack"
        Me.lblRack.Size = New System.Drawing.Size(88, 23)
        Me.lblRack.TabIndex = 9
        Me.lblRack.Text = "{Rack}"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(57, 165)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(73, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Rack Number"
        '
        'numRackNumber
        '
        Me.numRackNumber.Location = New System.Drawing.Point(136, 163)
        Me.numRackNumber.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.numRackNumber.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numRackNumber.Name = "numRackNumber"
        Me.numRackNumber.Size = New System.Drawing.Size(65, 20)
        Me.numRackNumber.TabIndex = 3
        Me.numRackNumber.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numRackNumber.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(58, 193)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(38, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Name "
        '
        'txtRackName
        '
        Me.txtRackName.Location = New System.Drawing.Point(136, 190)
        Me.txtRackName.MaxLength = 20
        Me.txtRackName.Name = "txtRackName"
        Me.txtRackName.Size = New System.Drawing.Size(126, 20)
        Me.txtRackName.TabIndex = 5
        '
        'imgName_Left
        '
        Me.imgName_Left.Image = My.Resources.Resources.RedLight_Left
        Me.imgName_Left.Location = New System.Drawing.Point(126, 190)
        Me.imgName_Left.Name = "imgName_Left"
        Me.imgName_Left.Size = New System.Drawing.Size(10, 20)
        Me.imgName_Left.TabIndex = 7
        Me.imgName_Left.TabStop = False
        '
        'imgName_Right
        '
        Me.imgName_Right.Image = My.Resources.Resources.RedLight_Right
        Me.imgName_Right.Location = New System.Drawing.Point(261, 190)
        Me.imgName_Right.Name = "imgName_Right"
        Me.imgName_Right.Size = New System.Drawing.Size(10, 20)
        Me.imgName_Right.TabIndex = 8
        Me.imgName_Right.TabStop = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(57, 222)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(55, 13)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "Sort Order"
        '
        'numSortOrder
        '
        Me.numSortOrder.Location = New System.Drawing.Point(136, 222)
        Me.numSortOrder.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.numSortOrder.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numSortOrder.Name = "numSortOrder"
        Me.numSortOrder.Size = New System.Drawing.Size(65, 20)
        Me.numSortOrder.TabIndex = 10
        Me.numSortOrder.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numSortOrder.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'frmRack_Details
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(349, 303)
        Me.Controls.Add(Me.numSortOrder)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.imgName_Right)
        Me.Controls.Add(Me.imgName_Left)
        Me.Controls.Add(Me.txtRackName)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.numRackNumber)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRack_Details"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Racks Details || Cold_Store_Maintenace | frmRacks_Details"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.numRackNumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgName_Left, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgName_Right, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numSortOrder, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Panel2 As Panel
    Friend WithEvents lblRack As Label
    Friend WithEvents cmdCancel As Button
    Friend WithEvents cmdSave As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents numRackNumber As NumericUpDown
    Friend WithEvents Label2 As Label
    Friend WithEvents txtRackName As TextBox
    Friend WithEvents imgName_Left As PictureBox
    Friend WithEvents imgName_Right As PictureBox
    Friend WithEvents Label3 As Label
    Friend WithEvents numSortOrder As NumericUpDown
End Class
