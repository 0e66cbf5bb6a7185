<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFaceImages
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFaceImages))
        Me.cmdAddFaceImage = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'cmdAddFaceImage
        '
        Me.cmdAddFaceImage.BackColor = System.Drawing.Color.Aquamarine
        Me.cmdAddFaceImage.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAddFaceImage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAddFaceImage.Image = Global.People_Maintenance.My.Resources.Resources.Add
        Me.cmdAddFaceImage.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdAddFaceImage.Location = New System.Drawing.Point(395, 229)
        Me.cmdAddFaceImage.Name = "cmdAddFaceImage"
        Me.cmdAddFaceImage.Size = New System.Drawing.Size(93, 50)
        Me.cmdAddFaceImage.TabIndex = 8
        Me.cmdAddFaceImage.Text = "ADD IMAGE"
        Me.cmdAddFaceImage.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdAddFaceImage.UseVisualStyleBackColor = False
        '
        'frmFaceImages
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(922, 539)
        Me.Controls.Add(Me.cmdAddFaceImage)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmFaceImages"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Face Image || HR | People Maintenance | Face Images"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdAddFaceImage As System.Windows.Forms.Button
End Class
