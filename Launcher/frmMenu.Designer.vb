<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmMenu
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
        Me.tvMenu = New System.Windows.Forms.TreeView()
        Me.SuspendLayout()
        Me.tvMenu.Name = "tvMenu"
        Me.tvMenu.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ClientSize = New System.Drawing.Size(400, 500)
        Me.Controls.Add(Me.tvMenu)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Name = "frmMenu"
        Me.Text = "Menu"
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents tvMenu As System.Windows.Forms.TreeView
End Class
