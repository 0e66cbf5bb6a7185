<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmActiveLinesMaintenance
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmActiveLinesMaintenance))
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdScrollUp = New System.Windows.Forms.Button
        Me.cmdScrollDown = New System.Windows.Forms.Button
        Me.drLines = New Microsoft.VisualBasic.PowerPacks.DataRepeater
        Me.lblSelect = New System.Windows.Forms.Label
        Me.lblProductionLine = New System.Windows.Forms.Label
        Me.drLines.ItemTemplate.SuspendLayout()
        Me.drLines.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.DimGray
        Me.Label2.Location = New System.Drawing.Point(175, 23)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(209, 29)
        Me.Label2.TabIndex = 45
        Me.Label2.Text = "Production Lines"
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label3.BackColor = System.Drawing.Color.LightGray
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.DimGray
        Me.Label3.Location = New System.Drawing.Point(495, 70)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(76, 38)
        Me.Label3.TabIndex = 51
        Me.Label3.Text = "Select"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label1.BackColor = System.Drawing.Color.LightGray
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.DimGray
        Me.Label1.Location = New System.Drawing.Point(25, 70)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(464, 38)
        Me.Label1.TabIndex = 52
        Me.Label1.Text = "Production Line"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdCancel.BackColor = System.Drawing.Color.Aquamarine
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.Color.DimGray
        Me.cmdCancel.Image = My.Resources.Resources.notification_error
        Me.cmdCancel.Location = New System.Drawing.Point(25, 527)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(170, 75)
        Me.cmdCancel.TabIndex = 49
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
        Me.cmdScrollUp.Location = New System.Drawing.Point(381, 527)
        Me.cmdScrollUp.Name = "cmdScrollUp"
        Me.cmdScrollUp.Size = New System.Drawing.Size(94, 75)
        Me.cmdScrollUp.TabIndex = 47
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
        Me.cmdScrollDown.Location = New System.Drawing.Point(481, 527)
        Me.cmdScrollDown.Name = "cmdScrollDown"
        Me.cmdScrollDown.Size = New System.Drawing.Size(94, 75)
        Me.cmdScrollDown.TabIndex = 48
        Me.cmdScrollDown.Text = "Down"
        Me.cmdScrollDown.UseVisualStyleBackColor = False
        '
        'drLines
        '
        Me.drLines.AllowUserToAddItems = False
        Me.drLines.AllowUserToDeleteItems = False
        Me.drLines.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.drLines.ItemHeaderVisible = False
        Me.drLines.ItemTemplate.Controls.Add(Me.lblSelect)
        Me.drLines.ItemTemplate.Controls.Add(Me.lblProductionLine)
        Me.drLines.ItemTemplate.Size = New System.Drawing.Size(555, 85)
        Me.drLines.Location = New System.Drawing.Point(16, 121)
        Me.drLines.Name = "drLines"
        Me.drLines.Size = New System.Drawing.Size(563, 400)
        Me.drLines.TabIndex = 50
        Me.drLines.Text = "DataRepeater1"
        '
        'lblSelect
        '
        Me.lblSelect.BackColor = System.Drawing.Color.Aquamarine
        Me.lblSelect.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSelect.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSelect.ForeColor = System.Drawing.Color.DimGray
        Me.lblSelect.Image = My.Resources.Resources.notification_error
        Me.lblSelect.Location = New System.Drawing.Point(473, 0)
        Me.lblSelect.Name = "lblSelect"
        Me.lblSelect.Size = New System.Drawing.Size(76, 75)
        Me.lblSelect.TabIndex = 16
        Me.lblSelect.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblProductionLine
        '
        Me.lblProductionLine.BackColor = System.Drawing.Color.Cornsilk
        Me.lblProductionLine.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblProductionLine.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProductionLine.ForeColor = System.Drawing.Color.DimGray
        Me.lblProductionLine.Location = New System.Drawing.Point(3, 0)
        Me.lblProductionLine.Name = "lblProductionLine"
        Me.lblProductionLine.Size = New System.Drawing.Size(464, 75)
        Me.lblProductionLine.TabIndex = 38
        Me.lblProductionLine.Text = "ProductionLine"
        Me.lblProductionLine.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmActiveLinesMaintenance
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Linen
        Me.ClientSize = New System.Drawing.Size(599, 614)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdScrollUp)
        Me.Controls.Add(Me.cmdScrollDown)
        Me.Controls.Add(Me.drLines)
        Me.Controls.Add(Me.Label2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmActiveLinesMaintenance"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Active Line Maintenance"
        Me.drLines.ItemTemplate.ResumeLayout(False)
        Me.drLines.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdScrollUp As System.Windows.Forms.Button
    Friend WithEvents cmdScrollDown As System.Windows.Forms.Button
    Friend WithEvents drLines As Microsoft.VisualBasic.PowerPacks.DataRepeater
    Friend WithEvents lblSelect As System.Windows.Forms.Label
    Friend WithEvents lblProductionLine As System.Windows.Forms.Label

End Class
