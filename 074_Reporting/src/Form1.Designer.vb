<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.cmdYield = New System.Windows.Forms.Button()
        Me.cmdProduction_Report = New System.Windows.Forms.Button()
        Me.cmdConsignmentReceipts = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'cmdYield
        '
        Me.cmdYield.Location = New System.Drawing.Point(29, 22)
        Me.cmdYield.Name = "cmdYield"
        Me.cmdYield.Size = New System.Drawing.Size(109, 23)
        Me.cmdYield.TabIndex = 0
        Me.cmdYield.Text = "Yield Report Test"
        Me.cmdYield.UseVisualStyleBackColor = True
        '
        'cmdProduction_Report
        '
        Me.cmdProduction_Report.Location = New System.Drawing.Point(29, 62)
        Me.cmdProduction_Report.Name = "cmdProduction_Report"
        Me.cmdProduction_Report.Size = New System.Drawing.Size(109, 23)
        Me.cmdProduction_Report.TabIndex = 1
        Me.cmdProduction_Report.Text = "Production Report Test"
        Me.cmdProduction_Report.UseVisualStyleBackColor = True
        '
        'cmdConsignmentReceipts
        '
        Me.cmdConsignmentReceipts.Location = New System.Drawing.Point(29, 106)
        Me.cmdConsignmentReceipts.Name = "cmdConsignmentReceipts"
        Me.cmdConsignmentReceipts.Size = New System.Drawing.Size(136, 23)
        Me.cmdConsignmentReceipts.TabIndex = 2
        Me.cmdConsignmentReceipts.Text = "Consignment Receipts"
        Me.cmdConsignmentReceipts.UseVisualStyleBackColor = True
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(347, 298)
        Me.Controls.Add(Me.cmdConsignmentReceipts)
        Me.Controls.Add(Me.cmdProduction_Report)
        Me.Controls.Add(Me.cmdYield)
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Form1 || System | Reporting | Form 1"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents cmdYield As Button
    Friend WithEvents cmdProduction_Report As Button
    Friend WithEvents cmdConsignmentReceipts As Button
End Class
