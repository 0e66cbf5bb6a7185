Imports DalviTra
Public Class frmFaceImages
    Protected person As Person
    Protected currentUser As User


    ''' <summary>
    ''' Sets person and currentUser before the dialog opens, so Load can read them; plain ShowDialog
    ''' leaves both Nothing.
    ''' </summary>
    Overloads Function ShowDialog(User_ As User, Person_ As Person) As DialogResult
        person = Person_  ' Assign the passed person data to the module-level variable
        currentUser = User_
        Return MyBase.ShowDialog()  ' Call the original ShowDialog method
    End Function

    Private Sub frmFaceImages_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Private Sub cmdAddFaceImage_Click(sender As Object, e As EventArgs) Handles cmdAddFaceImage.Click
    End Sub
End Class
