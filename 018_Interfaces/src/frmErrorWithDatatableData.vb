''' <summary>
''' Shows a data table of failed rows in a grid, with a message, in a modal dialog. ShowDialog fills
''' both before showing.
''' </summary>
Public Class frmErrorWithDatatableData

    Public Shadows Function ShowDialog(_Owner As Form, ErroredData As DataTable, Message As String) As DialogResult
        Try
            Me.dgErrors.DataSource = ErroredData
            Me.lblErrorMessage.Text = Message
            Return MyBase.ShowDialog()
        Catch ex As Exception
            ' Rethrows with this method's name appended and the original as inner exception.
            Throw New Exception(String.Format("{0}{1}({2})", ex.Message, Environment.NewLine, "frmErrorWithDatatableData.ShowDialog"), ex)
        End Try
    End Function

    Private Sub frmErrorWithDatatableData_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub
End Class
