<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProductSelection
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmProductSelection))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdScrollUp = New System.Windows.Forms.Button()
        Me.cmdScrollDown = New System.Windows.Forms.Button()
        Me.drProducts = New Microsoft.VisualBasic.PowerPacks.DataRepeater()
        Me.lblSelect = New System.Windows.Forms.Label()
        Me.lblProductDesc = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.drProducts.ItemTemplate.SuspendLayout()
        Me.drProducts.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label1.BackColor = System.Drawing.Color.LightGray
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.DimGray
        Me.Label1.Location = New System.Drawing.Point(24, 71)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(464, 38)
        Me.Label1.TabIndex = 60
        Me.Label1.Text = "Order"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.DimGray
        Me.Label2.Location = New System.Drawing.Point(238, 21)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(116, 29)
        Me.Label2.TabIndex = 58
        Me.Label2.Text = "Products"
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdCancel.BackColor = System.Drawing.Color.Aquamarine
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.Color.DimGray
        Me.cmdCancel.Image = My.Resources.Resources.notification_error
        Me.cmdCancel.Location = New System.Drawing.Point(24, 563)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(170, 75)
        Me.cmdCancel.TabIndex = 57
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdScrollUp
        '
        Me.cmdScrollUp.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdScrollUp.BackColor = System.Drawing.Color.Aquamarine
        Me.cmdScrollUp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdScrollUp.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdScrollUp.ForeColor = System.Drawing.Color.DimGray
        Me.cmdScrollUp.Image = My.Resources.Resources.Arrow_Up
        Me.cmdScrollUp.Location = New System.Drawing.Point(380, 563)
        Me.cmdScrollUp.Name = "cmdScrollUp"
        Me.cmdScrollUp.Size = New System.Drawing.Size(94, 75)
        Me.cmdScrollUp.TabIndex = 55
        Me.cmdScrollUp.Text = "Up"
        Me.cmdScrollUp.UseVisualStyleBackColor = False
        '
        'cmdScrollDown
        '
        Me.cmdScrollDown.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdScrollDown.BackColor = System.Drawing.Color.Aquamarine
        Me.cmdScrollDown.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdScrollDown.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdScrollDown.ForeColor = System.Drawing.Color.DimGray
        Me.cmdScrollDown.Image = My.Resources.Resources.Arrow_Down
        Me.cmdScrollDown.Location = New System.Drawing.Point(480, 563)
        Me.cmdScrollDown.Name = "cmdScrollDown"
        Me.cmdScrollDown.Size = New System.Drawing.Size(94, 75)
        Me.cmdScrollDown.TabIndex = 56
        Me.cmdScrollDown.Text = "Down"
        Me.cmdScrollDown.UseVisualStyleBackColor = False
        '
        'drProducts
        '
        Me.drProducts.AllowUserToAddItems = False
        Me.drProducts.AllowUserToDeleteItems = False
        Me.drProducts.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.drProducts.ItemHeaderVisible = False
        '
        'drProducts.ItemTemplate
        '
        Me.drProducts.ItemTemplate.Controls.Add(Me.lblSelect)
        Me.drProducts.ItemTemplate.Controls.Add(Me.lblProductDesc)
        Me.drProducts.ItemTemplate.Size = New System.Drawing.Size(555, 85)
        Me.drProducts.Location = New System.Drawing.Point(15, 122)
        Me.drProducts.Name = "drProducts"
        Me.drProducts.Size = New System.Drawing.Size(563, 435)
        Me.drProducts.TabIndex = 59
        Me.drProducts.Text = "DataRepeater1"
        '
        'lblSelect
        '
        Me.lblSelect.BackColor = System.Drawing.Color.Aquamarine
        Me.lblSelect.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSelect.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSelect.ForeColor = System.Drawing.Color.DimGray
        Me.lblSelect.Image = My.Resources.Resources.Edit_Lge
        Me.lblSelect.Location = New System.Drawing.Point(473, 0)
        Me.lblSelect.Name = "lblSelect"
        Me.lblSelect.Size = New System.Drawing.Size(76, 75)
        Me.lblSelect.TabIndex = 16
        Me.lblSelect.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblProductDesc
        '
        Me.lblProductDesc.BackColor = System.Drawing.Color.Cornsilk
        Me.lblProductDesc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblProductDesc.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProductDesc.ForeColor = System.Drawing.Color.DimGray
        Me.lblProductDesc.Location = New System.Drawing.Point(3, 0)
        Me.lblProductDesc.Name = "lblProductDesc"
        Me.lblProductDesc.Size = New System.Drawing.Size(464, 75)
        Me.lblProductDesc.TabIndex = 38
        Me.lblProductDesc.Text = "{Product}"
        Me.lblProductDesc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label3.BackColor = System.Drawing.Color.LightGray
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.DimGray
        Me.Label3.Location = New System.Drawing.Point(494, 71)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(76, 38)
        Me.Label3.TabIndex = 61
        Me.Label3.Text = "Select"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmProductSelection
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.PaleTurquoise
        Me.ClientSize = New System.Drawing.Size(593, 658)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdScrollUp)
        Me.Controls.Add(Me.cmdScrollDown)
        Me.Controls.Add(Me.drProducts)
        Me.Controls.Add(Me.Label3)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmProductSelection"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmProductSelection"
        Me.drProducts.ItemTemplate.ResumeLayout(False)
        Me.drProducts.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdScrollUp As System.Windows.Forms.Button
    Friend WithEvents cmdScrollDown As System.Windows.Forms.Button
    Friend WithEvents drProducts As Microsoft.VisualBasic.PowerPacks.DataRepeater
    Friend WithEvents lblSelect As System.Windows.Forms.Label
    Friend WithEvents lblProductDesc As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
End Class
