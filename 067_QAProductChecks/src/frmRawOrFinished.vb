''' <summary>
''' Asks the user to pick raw or finished and returns "RAW", "FINISHED" or "NONE". Each button sets
''' Result and closes the form, which ends the modal call in ShowDialog, so ShowDialog then returns
''' that choice.
''' </summary>
Public Class frmRawOrFinished
    Protected Result As String = "NONE"

    ''' <summary>
    ''' Hides the base ShowDialog and drops its DialogResult. Closing with the window's close box
    ''' leaves Result unchanged, which is "NONE" on a new instance.
    ''' </summary>
    Public Function ShowDialog() As String
        MyBase.ShowDialog()
        Return Result
    End Function

    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        Result = "NONE"
        Me.Close()
    End Sub

    Private Sub cmdRaw_Click(sender As Object, e As EventArgs) Handles cmdRaw.Click
        Result = "RAW"
        Me.Close()
    End Sub

    Private Sub cmdFinished_Click(sender As Object, e As EventArgs) Handles cmdFinished.Click
        Result = "FINISHED"
        Me.Close()
    End Sub

    Private Sub frmRawOrFinished_Load(sender As Object, e As EventArgs) Handles Me.Load
    End Sub

    Private Sub frmRawOrFinished_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
    End Sub
End Class
