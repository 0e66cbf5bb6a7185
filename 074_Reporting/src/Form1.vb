''' <summary>
''' Launcher form whose three buttons each open a report form modally through its My.Forms default
''' instance, blocking this form until that report closes.
''' </summary>
Public Class Form1
    Private Sub cmdYield_Click(sender As Object, e As EventArgs) Handles cmdYield.Click
        CType(My.Forms.frmProductionYield, Form).ShowDialog()
    End Sub

    Private Sub cmdProduction_Report_Click(sender As Object, e As EventArgs) Handles cmdProduction_Report.Click
        ' A dialog closed after ShowDialog is hidden rather than disposed, so later clicks reuse
        ' the same default instance and its state.
        My.Forms.frmProduction.ShowDialog()
    End Sub

    Private Sub cmdConsignmentReceipts_Click(sender As Object, e As EventArgs) Handles cmdConsignmentReceipts.Click
        CType(My.Forms.frmConsignments, Form).ShowDialog()
    End Sub
End Class
