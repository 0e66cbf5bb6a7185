<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmLogin
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.lblUsername = New System.Windows.Forms.Label()
        Me.txtUsername = New System.Windows.Forms.TextBox()
        Me.lblPassword = New System.Windows.Forms.Label()
        Me.txtPassword = New System.Windows.Forms.TextBox()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.lblUsername.AutoSize = True
        Me.lblUsername.Name = "lblUsername"
        Me.lblUsername.Location = New System.Drawing.Point(12, 15)
        Me.lblUsername.Text = "User name"
        Me.txtUsername.Name = "txtUsername"
        Me.txtUsername.Location = New System.Drawing.Point(100, 12)
        Me.txtUsername.Size = New System.Drawing.Size(200, 20)
        Me.lblPassword.AutoSize = True
        Me.lblPassword.Name = "lblPassword"
        Me.lblPassword.Location = New System.Drawing.Point(12, 41)
        Me.lblPassword.Text = "Password"
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.Location = New System.Drawing.Point(100, 38)
        Me.txtPassword.Size = New System.Drawing.Size(200, 20)
        Me.txtPassword.UseSystemPasswordChar = True
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Location = New System.Drawing.Point(144, 70)
        Me.cmdOK.Size = New System.Drawing.Size(75, 23)
        Me.cmdOK.Text = "Log In"
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Location = New System.Drawing.Point(225, 70)
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.Text = "Cancel"
        Me.AcceptButton = Me.cmdOK
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(314, 105)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblUsername, Me.txtUsername, Me.lblPassword, Me.txtPassword, Me.cmdOK, Me.cmdCancel})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Name = "frmLogin"
        Me.Text = "Log In"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents lblUsername As System.Windows.Forms.Label
    Friend WithEvents txtUsername As System.Windows.Forms.TextBox
    Friend WithEvents lblPassword As System.Windows.Forms.Label
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
End Class
