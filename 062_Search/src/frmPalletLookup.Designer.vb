<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPalletLookup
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtPalletNo = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.lblInvalidPallet = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(42, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(118, 20)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Pallet Lookup"
        '
        'txtPalletNo
        '
        Me.txtPalletNo.Location = New System.Drawing.Point(25, 71)
        Me.txtPalletNo.Name = "txtPalletNo"
        Me.txtPalletNo.Size = New System.Drawing.Size(156, 20)
        Me.txtPalletNo.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(64, 55)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(73, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Pallet Number"
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.Color.PaleGreen
        Me.cmdOK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.Image = My.Resources.Resources.GreenTick
        Me.cmdOK.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdOK.Location = New System.Drawing.Point(25, 97)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(75, 50)
        Me.cmdOK.TabIndex = 53
        Me.cmdOK.Text = "OK"
        Me.cmdOK.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'cmdClose
        '
        Me.cmdClose.BackColor = System.Drawing.Color.LightPink
        Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdClose.Image = My.Resources.Resources.RedCross
        Me.cmdClose.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdClose.Location = New System.Drawing.Point(106, 97)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(75, 50)
        Me.cmdClose.TabIndex = 54
        Me.cmdClose.Text = "CLOSE"
        Me.cmdClose.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'lblInvalidPallet
        '
        Me.lblInvalidPallet.AutoSize = True
        Me.lblInvalidPallet.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInvalidPallet.ForeColor = System.Drawing.Color.Red
        Me.lblInvalidPallet.Location = New System.Drawing.Point(13, 150)
        Me.lblInvalidPallet.Name = "lblInvalidPallet"
        Me.lblInvalidPallet.Size = New System.Drawing.Size(182, 13)
        Me.lblInvalidPallet.TabIndex = 55
        Me.lblInvalidPallet.Text = "Invalid Pallet | Pallet not found"
        Me.lblInvalidPallet.Visible = False
        '
        'frmPalletLookup
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Honeydew
        Me.CancelButton = Me.cmdClose
        Me.ClientSize = New System.Drawing.Size(208, 181)
        Me.Controls.Add(Me.lblInvalidPallet)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtPalletNo)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmPalletLookup"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmPalletLookup"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As Label
    Friend WithEvents txtPalletNo As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents cmdOK As Button
    Friend WithEvents cmdClose As Button
    Friend WithEvents lblInvalidPallet As Label
End Class
