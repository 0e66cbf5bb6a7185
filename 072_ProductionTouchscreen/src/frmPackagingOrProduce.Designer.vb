<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPackagingOrProduce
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPackagingOrProduce))
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmdProduce = New System.Windows.Forms.Button()
        Me.cmdPackaging = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.cmdPeople = New System.Windows.Forms.Button()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.fpnlPeople = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnIndirectTasks = New System.Windows.Forms.Button()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.fpnlPeople.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.DimGray
        Me.Label2.Location = New System.Drawing.Point(95, 23)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(357, 29)
        Me.Label2.TabIndex = 51
        Me.Label2.Text = "What do you wish to allocate?"
        '
        'cmdProduce
        '
        Me.cmdProduce.BackColor = System.Drawing.Color.FromArgb(CType(CType(10, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(10, Byte), Integer))
        Me.cmdProduce.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdProduce.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdProduce.ForeColor = System.Drawing.Color.White
        Me.cmdProduce.Image = My.Resources.Resources.ProductsPNG24
        Me.cmdProduce.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdProduce.Location = New System.Drawing.Point(3, 3)
        Me.cmdProduce.Margin = New System.Windows.Forms.Padding(3, 3, 42, 3)
        Me.cmdProduce.Name = "cmdProduce"
        Me.cmdProduce.Size = New System.Drawing.Size(120, 70)
        Me.cmdProduce.TabIndex = 52
        Me.cmdProduce.Text = "PRODUCE"
        Me.cmdProduce.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdProduce.UseVisualStyleBackColor = False
        '
        'cmdPackaging
        '
        Me.cmdPackaging.BackColor = System.Drawing.Color.FromArgb(CType(CType(10, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(10, Byte), Integer))
        Me.cmdPackaging.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdPackaging.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPackaging.ForeColor = System.Drawing.Color.White
        Me.cmdPackaging.Image = My.Resources.Resources.PalletNew24
        Me.cmdPackaging.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdPackaging.Location = New System.Drawing.Point(168, 3)
        Me.cmdPackaging.Margin = New System.Windows.Forms.Padding(3, 3, 42, 3)
        Me.cmdPackaging.Name = "cmdPackaging"
        Me.cmdPackaging.Size = New System.Drawing.Size(120, 70)
        Me.cmdPackaging.TabIndex = 53
        Me.cmdPackaging.Text = "PACKAGING"
        Me.cmdPackaging.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdPackaging.UseVisualStyleBackColor = False
        '
        'Button1
        '
        Me.Button1.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.Button1.BackColor = System.Drawing.Color.LightSalmon
        Me.Button1.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Button1.Image = My.Resources.Resources.delete_cross___Copy
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Button1.Location = New System.Drawing.Point(229, 249)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(92, 52)
        Me.Button1.TabIndex = 54
        Me.Button1.Text = "CANCEL"
        Me.Button1.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.Button1.UseVisualStyleBackColor = False
        '
        'cmdPeople
        '
        Me.cmdPeople.BackColor = System.Drawing.Color.FromArgb(CType(CType(10, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(10, Byte), Integer))
        Me.cmdPeople.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdPeople.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPeople.ForeColor = System.Drawing.Color.White
        Me.cmdPeople.Image = My.Resources.Resources.CustomersPNG24
        Me.cmdPeople.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdPeople.Location = New System.Drawing.Point(3, 3)
        Me.cmdPeople.Margin = New System.Windows.Forms.Padding(3, 3, 42, 3)
        Me.cmdPeople.Name = "cmdPeople"
        Me.cmdPeople.Size = New System.Drawing.Size(120, 70)
        Me.cmdPeople.TabIndex = 55
        Me.cmdPeople.Text = "DIRECT LABOUR"
        Me.cmdPeople.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdPeople.UseVisualStyleBackColor = False
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.AutoSize = True
        Me.FlowLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FlowLayoutPanel1.Controls.Add(Me.cmdProduce)
        Me.FlowLayoutPanel1.Controls.Add(Me.cmdPackaging)
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(100, 55)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(330, 76)
        Me.FlowLayoutPanel1.TabIndex = 56
        '
        'fpnlPeople
        '
        Me.fpnlPeople.AutoSize = True
        Me.fpnlPeople.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.fpnlPeople.Controls.Add(Me.cmdPeople)
        Me.fpnlPeople.Controls.Add(Me.btnIndirectTasks)
        Me.fpnlPeople.Location = New System.Drawing.Point(100, 156)
        Me.fpnlPeople.Name = "fpnlPeople"
        Me.fpnlPeople.Size = New System.Drawing.Size(330, 76)
        Me.fpnlPeople.TabIndex = 54
        '
        'btnIndirectTasks
        '
        Me.btnIndirectTasks.BackColor = System.Drawing.Color.FromArgb(CType(CType(10, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(10, Byte), Integer))
        Me.btnIndirectTasks.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnIndirectTasks.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnIndirectTasks.ForeColor = System.Drawing.Color.White
        Me.btnIndirectTasks.Image = My.Resources.Resources.CustomersPNG24
        Me.btnIndirectTasks.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnIndirectTasks.Location = New System.Drawing.Point(168, 3)
        Me.btnIndirectTasks.Margin = New System.Windows.Forms.Padding(3, 3, 42, 3)
        Me.btnIndirectTasks.Name = "btnIndirectTasks"
        Me.btnIndirectTasks.Size = New System.Drawing.Size(120, 70)
        Me.btnIndirectTasks.TabIndex = 56
        Me.btnIndirectTasks.Text = "INDIRECT TASKS"
        Me.btnIndirectTasks.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.btnIndirectTasks.UseVisualStyleBackColor = False
        '
        'frmPackagingOrProduce
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.SkyBlue
        Me.ClientSize = New System.Drawing.Size(546, 313)
        Me.Controls.Add(Me.FlowLayoutPanel1)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.fpnlPeople)
        Me.Controls.Add(Me.Label2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmPackagingOrProduce"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Packaging Or Produce"
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.fpnlPeople.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmdProduce As System.Windows.Forms.Button
    Friend WithEvents cmdPackaging As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents cmdPeople As System.Windows.Forms.Button
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents fpnlPeople As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btnIndirectTasks As System.Windows.Forms.Button
End Class
