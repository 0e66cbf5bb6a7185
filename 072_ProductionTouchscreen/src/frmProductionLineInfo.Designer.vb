<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProductionLineInfo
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
        Me.lblPPMTarget = New System.Windows.Forms.Label()
        Me.lblProductionLineName = New System.Windows.Forms.Label()
        Me.btnConfirm = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnPPMUp = New System.Windows.Forms.Button()
        Me.btnPPMDown = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblPPMTarget
        '
        Me.lblPPMTarget.BackColor = System.Drawing.Color.LightGray
        Me.lblPPMTarget.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPPMTarget.Font = New System.Drawing.Font("Microsoft Sans Serif", 30.0!, System.Drawing.FontStyle.Bold)
        Me.lblPPMTarget.ForeColor = System.Drawing.Color.DimGray
        Me.lblPPMTarget.Location = New System.Drawing.Point(142, 72)
        Me.lblPPMTarget.Name = "lblPPMTarget"
        Me.lblPPMTarget.Size = New System.Drawing.Size(94, 75)
        Me.lblPPMTarget.TabIndex = 39
        Me.lblPPMTarget.Text = "0"
        Me.lblPPMTarget.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblProductionLineName
        '
        Me.lblProductionLineName.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold)
        Me.lblProductionLineName.ForeColor = System.Drawing.Color.DimGray
        Me.lblProductionLineName.Location = New System.Drawing.Point(12, 22)
        Me.lblProductionLineName.Name = "lblProductionLineName"
        Me.lblProductionLineName.Size = New System.Drawing.Size(369, 29)
        Me.lblProductionLineName.TabIndex = 38
        Me.lblProductionLineName.Text = "{Production Line}"
        Me.lblProductionLineName.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnConfirm
        '
        Me.btnConfirm.BackColor = System.Drawing.Color.Aquamarine
        Me.btnConfirm.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnConfirm.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold)
        Me.btnConfirm.ForeColor = System.Drawing.Color.DimGray
        Me.btnConfirm.Image = My.Resources.Resources.notification_done
        Me.btnConfirm.Location = New System.Drawing.Point(193, 188)
        Me.btnConfirm.Name = "btnConfirm"
        Me.btnConfirm.Size = New System.Drawing.Size(170, 75)
        Me.btnConfirm.TabIndex = 43
        Me.btnConfirm.Text = "Confirm"
        Me.btnConfirm.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnConfirm.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnConfirm.UseVisualStyleBackColor = False
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.Aquamarine
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold)
        Me.btnCancel.ForeColor = System.Drawing.Color.DimGray
        Me.btnCancel.Image = My.Resources.Resources.notification_error
        Me.btnCancel.Location = New System.Drawing.Point(17, 188)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(170, 75)
        Me.btnCancel.TabIndex = 42
        Me.btnCancel.Text = "Close"
        Me.btnCancel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'btnPPMUp
        '
        Me.btnPPMUp.BackColor = System.Drawing.Color.Aquamarine
        Me.btnPPMUp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPPMUp.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold)
        Me.btnPPMUp.ForeColor = System.Drawing.Color.DimGray
        Me.btnPPMUp.Image = My.Resources.Resources.Arrow_Up
        Me.btnPPMUp.Location = New System.Drawing.Point(42, 71)
        Me.btnPPMUp.Name = "btnPPMUp"
        Me.btnPPMUp.Size = New System.Drawing.Size(94, 75)
        Me.btnPPMUp.TabIndex = 40
        Me.btnPPMUp.Text = "Up"
        Me.btnPPMUp.UseVisualStyleBackColor = False
        '
        'btnPPMDown
        '
        Me.btnPPMDown.BackColor = System.Drawing.Color.Aquamarine
        Me.btnPPMDown.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPPMDown.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold)
        Me.btnPPMDown.ForeColor = System.Drawing.Color.DimGray
        Me.btnPPMDown.Image = My.Resources.Resources.Arrow_Down
        Me.btnPPMDown.Location = New System.Drawing.Point(242, 72)
        Me.btnPPMDown.Name = "btnPPMDown"
        Me.btnPPMDown.Size = New System.Drawing.Size(94, 75)
        Me.btnPPMDown.TabIndex = 41
        Me.btnPPMDown.Text = "Down"
        Me.btnPPMDown.UseVisualStyleBackColor = False
        '
        'frmProductionLineInfo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.PaleTurquoise
        Me.ClientSize = New System.Drawing.Size(382, 281)
        Me.Controls.Add(Me.btnConfirm)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnPPMUp)
        Me.Controls.Add(Me.btnPPMDown)
        Me.Controls.Add(Me.lblPPMTarget)
        Me.Controls.Add(Me.lblProductionLineName)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmProductionLineInfo"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmProductionLineInfo"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblPPMTarget As System.Windows.Forms.Label
    Friend WithEvents lblProductionLineName As System.Windows.Forms.Label
    Friend WithEvents btnConfirm As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnPPMUp As System.Windows.Forms.Button
    Friend WithEvents btnPPMDown As System.Windows.Forms.Button
End Class
