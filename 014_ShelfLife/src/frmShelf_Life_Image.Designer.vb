<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmShelf_Life_Image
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmShelf_Life_Image))
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.cmdNewImage = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblShelfLife = New System.Windows.Forms.Label()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.imgPhoto = New System.Windows.Forms.PictureBox()
        Me.cmdImageFromFile = New System.Windows.Forms.Button()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.imgPhoto, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.DimGray
        Me.Panel2.Controls.Add(Me.cmdImageFromFile)
        Me.Panel2.Controls.Add(Me.cmdNewImage)
        Me.Panel2.Controls.Add(Me.Panel1)
        Me.Panel2.Controls.Add(Me.cmdCancel)
        Me.Panel2.Controls.Add(Me.cmdSave)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(569, 126)
        Me.Panel2.TabIndex = 57
        '
        'cmdNewImage
        '
        Me.cmdNewImage.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdNewImage.BackColor = System.Drawing.Color.PowderBlue
        Me.cmdNewImage.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdNewImage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNewImage.Image = Global.Shelf_Life.My.Resources.Resources.save_small
        Me.cmdNewImage.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdNewImage.Location = New System.Drawing.Point(407, 56)
        Me.cmdNewImage.Name = "cmdNewImage"
        Me.cmdNewImage.Size = New System.Drawing.Size(150, 50)
        Me.cmdNewImage.TabIndex = 55
        Me.cmdNewImage.Text = "IMAGE FROM CAMERA"
        Me.cmdNewImage.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdNewImage.UseVisualStyleBackColor = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Panel1.Controls.Add(Me.lblShelfLife)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(569, 38)
        Me.Panel1.TabIndex = 54
        '
        'lblShelfLife
        '
        Me.lblShelfLife.AutoSize = True
        Me.lblShelfLife.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblShelfLife.Font = New System.Drawing.Font("Courier New", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblShelfLife.ForeColor = System.Drawing.Color.White
        Me.lblShelfLife.Location = New System.Drawing.Point(9, 6)
        Me.lblShelfLife.Name = "lblShelfLife"
        Me.lblShelfLife.Size = New System.Drawing.Size(218, 23)
        Me.lblShelfLife.TabIndex = 44
        Me.lblShelfLife.Text = "SHELF LIFE IMAGE"
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.Color.LightSalmon
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.Image = Global.Shelf_Life.My.Resources.Resources.delete_cross
        Me.cmdCancel.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdCancel.Location = New System.Drawing.Point(109, 56)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(90, 50)
        Me.cmdCancel.TabIndex = 52
        Me.cmdCancel.Text = "CANCEL"
        Me.cmdCancel.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdSave
        '
        Me.cmdSave.BackColor = System.Drawing.Color.PowderBlue
        Me.cmdSave.Enabled = False
        Me.cmdSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSave.Image = Global.Shelf_Life.My.Resources.Resources.save_small
        Me.cmdSave.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdSave.Location = New System.Drawing.Point(13, 56)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(90, 50)
        Me.cmdSave.TabIndex = 51
        Me.cmdSave.Text = "SAVE"
        Me.cmdSave.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdSave.UseVisualStyleBackColor = False
        '
        'imgPhoto
        '
        Me.imgPhoto.Location = New System.Drawing.Point(12, 132)
        Me.imgPhoto.Name = "imgPhoto"
        Me.imgPhoto.Size = New System.Drawing.Size(545, 223)
        Me.imgPhoto.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.imgPhoto.TabIndex = 58
        Me.imgPhoto.TabStop = False
        '
        'cmdImageFromFile
        '
        Me.cmdImageFromFile.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdImageFromFile.BackColor = System.Drawing.Color.PowderBlue
        Me.cmdImageFromFile.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdImageFromFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdImageFromFile.Image = Global.Shelf_Life.My.Resources.Resources.save_small
        Me.cmdImageFromFile.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdImageFromFile.Location = New System.Drawing.Point(274, 56)
        Me.cmdImageFromFile.Name = "cmdImageFromFile"
        Me.cmdImageFromFile.Size = New System.Drawing.Size(127, 50)
        Me.cmdImageFromFile.TabIndex = 56
        Me.cmdImageFromFile.Text = "IMAGE FROM FILE"
        Me.cmdImageFromFile.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdImageFromFile.UseVisualStyleBackColor = False
        '
        'frmShelf_Life_Image
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(569, 364)
        Me.Controls.Add(Me.imgPhoto)
        Me.Controls.Add(Me.Panel2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmShelf_Life_Image"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Shelf Life Image"
        Me.Panel2.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.imgPhoto, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents cmdNewImage As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblShelfLife As System.Windows.Forms.Label
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents imgPhoto As PictureBox
    Friend WithEvents cmdImageFromFile As Button
End Class
