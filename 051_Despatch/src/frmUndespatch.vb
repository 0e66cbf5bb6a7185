Public Class frmUndespatch

    Private CurrentUser As DalviTra.User = New DalviTra.User
    Private Despatch As DalviTra.Despatch = New DalviTra.Despatch

    ''' <summary>
    ''' Also runs on FormClosing, so every way of closing disposes the form.
    ''' </summary>
    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click, Me.FormClosing
        Me.Dispose()
    End Sub

End Class
