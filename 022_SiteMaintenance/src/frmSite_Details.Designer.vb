<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSite_Details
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSite_Details))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblSite = New System.Windows.Forms.Label()
        Me.imgCode_Left = New System.Windows.Forms.PictureBox()
        Me.imgCode_Right = New System.Windows.Forms.PictureBox()
        Me.txtCode = New System.Windows.Forms.TextBox()
        Me.imgName_Right = New System.Windows.Forms.PictureBox()
        Me.imgName_Left = New System.Windows.Forms.PictureBox()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.imgCode_Left, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgCode_Right, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgName_Right, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgName_Left, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.Panel1.Size = New System.Drawing.Size(383, 126)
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
        Me.cmdSave.Image = My.Resources.Resources.save_small
        Me.cmdSave.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdSave.Location = New System.Drawing.Point(12, 55)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(90, 50)
        Me.cmdSave.TabIndex = 9
        Me.cmdSave.Text = "SAVE"
        Me.cmdSave.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdSave.UseVisualStyleBackColor = False
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Panel2.Controls.Add(Me.lblSite)
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(380, 38)
        Me.Panel2.TabIndex = 1
        '
        'lblSite
        '
        Me.lblSite.AutoSize = True
        Me.lblSite.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblSite.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSite.ForeColor = System.Drawing.Color.White
        Me.lblSite.Location = New System.Drawing.Point(12, 9)
        Me.lblSite.Name = "lblSite"
        Me.lblSite.Size = New System.Drawing.Size(88, 23)
        Me.lblSite.TabIndex = 8
        Me.lblSite.Text = "{Site}"
        '
        'imgCode_Left
        '
        Me.imgCode_Left.Image = My.Resources.Resources.RedLight_Left
        Me.imgCode_Left.Location = New System.Drawing.Point(91, 168)
        Me.imgCode_Left.Name = "imgCode_Left"
        Me.imgCode_Left.Size = New System.Drawing.Size(10, 20)
        Me.imgCode_Left.TabIndex = 3
        Me.imgCode_Left.TabStop = False
        '
        'imgCode_Right
        '
        Me.imgCode_Right.Image = My.Resources.Resources.RedLight_Right
        Me.imgCode_Right.Location = New System.Drawing.Point(182, 168)
        Me.imgCode_Right.Name = "imgCode_Right"
        Me.imgCode_Right.Size = New System.Drawing.Size(10, 20)
        Me.imgCode_Right.TabIndex = 4
        Me.imgCode_Right.TabStop = False
        '
        'txtCode
        '
        Me.txtCode.Location = New System.Drawing.Point(101, 168)
        Me.txtCode.MaxLength = 10
        Me.txtCode.Name = "txtCode"
        Me.txtCode.Size = New System.Drawing.Size(81, 20)
        Me.txtCode.TabIndex = 5
        '
        'imgName_Right
        '
        Me.imgName_Right.Image = My.Resources.Resources.RedLight_Right
        Me.imgName_Right.Location = New System.Drawing.Point(295, 194)
        Me.imgName_Right.Name = "imgName_Right"
        Me.imgName_Right.Size = New System.Drawing.Size(10, 20)
        Me.imgName_Right.TabIndex = 7
        Me.imgName_Right.TabStop = False
        '
        'imgName_Left
        '
        Me.imgName_Left.Image = My.Resources.Resources.RedLight_Left
        Me.imgName_Left.Location = New System.Drawing.Point(91, 194)
        Me.imgName_Left.Name = "imgName_Left"
        Me.imgName_Left.Size = New System.Drawing.Size(10, 20)
        Me.imgName_Left.TabIndex = 6
        Me.imgName_Left.TabStop = False
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(101, 194)
        Me.txtName.MaxLength = 50
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(194, 20)
        Me.txtName.TabIndex = 8
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(39, 171)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(32, 13)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "Code"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(39, 197)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(35, 13)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "Name"
        '
        'frmSite_Details
        '
        Me.AcceptButton = Me.cmdSave
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(349, 303)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.imgName_Right)
        Me.Controls.Add(Me.imgName_Left)
        Me.Controls.Add(Me.txtCode)
        Me.Controls.Add(Me.imgCode_Right)
        Me.Controls.Add(Me.imgCode_Left)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSite_Details"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Site Details || Farming | Site_Maintenance | frmSite_Details"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.imgCode_Left, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgCode_Right, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgName_Right, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgName_Left, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Panel1 As Panel
    Friend WithEvents Panel2 As Panel
    Friend WithEvents lblSite As Label
    Friend WithEvents cmdCancel As Button
    Friend WithEvents cmdSave As Button
    Friend WithEvents imgCode_Left As PictureBox
    Friend WithEvents imgCode_Right As PictureBox
    Friend WithEvents txtCode As TextBox
    Friend WithEvents imgName_Right As PictureBox
    Friend WithEvents imgName_Left As PictureBox
    Friend WithEvents txtName As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
End Class
