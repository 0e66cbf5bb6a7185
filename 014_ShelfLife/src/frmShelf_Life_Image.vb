''' <summary>
''' A modal dialog that shows one picture and lets the user replace it with a camera capture or an
''' image file, passing either through ResizeImage with 500. The ShowDialog overloads store the user
''' for error logging; the second also preloads the picture and the Active flag that the Load
''' handler reads. When Active is False, Load disables all three editing buttons. Save sets
''' ImageChanged and closes the form, so the caller reads ImageChanged and imgPhoto once the dialog
''' returns. Cancel disposes the form instead, and errors are shown in a message box and logged with
''' the stored user.
''' </summary>
Public Class frmShelf_Life_Image

    Protected CurrentUser As DalviTra.User
    Public ImageChanged As Boolean = False
    Protected Property Active As Boolean = True
    Public Overloads Function ShowDialog(ByVal User_ As DalviTra.User) As DialogResult
        CurrentUser = User_
        Return MyBase.ShowDialog()
    End Function
    Public Overloads Function ShowDialog(ByVal User_ As DalviTra.User, ByVal Image_ As Image, ByVal Active_ As Boolean) As DialogResult
        CurrentUser = User_
        imgPhoto.Image = Image_
        ' Active has to be set before MyBase.ShowDialog, because Load runs inside that call and
        ' reads it; the first overload leaves it True.
        Me.Active = Active_
        Return MyBase.ShowDialog()
    End Function
    Private Sub frmShelf_Life_Image_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            If Not Active Then
                cmdImageFromFile.Enabled = False
                cmdNewImage.Enabled = False
                cmdSave.Enabled = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Shelf_Life.frmShelf_Life_Image.frmShelf_Life_Image_Load",
                                MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub
    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        ' ImageChanged stays False here, which lets the caller tell a cancel apart from a save.
        Me.Dispose()
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        ImageChanged = True
        Me.Close()
    End Sub

    Private Sub cmdNewImage_Click(sender As Object, e As EventArgs) Handles cmdNewImage.Click
        Try
            Dim camera As New Common_Tasks.frmCameraCapture
            ' The camera form receives the picture box itself, and the check below reads whatever
            ' image the box holds afterwards. A preloaded picture also passes that check and is
            ' resized again.
            camera.ShowDialog(imgPhoto)
            If imgPhoto.Image IsNot Nothing Then
                cmdSave.Enabled = True
                imgPhoto.Image = Common_Tasks.Images.ResizeImage(imgPhoto.Image, 500)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Shelf_Life.frmShelf_Life_Image.cmdNewImage_Click",
                                MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdImageFromFile_Click(sender As Object, e As EventArgs) Handles cmdImageFromFile.Click
        Try
            Dim OpenFile As New OpenFileDialog
            OpenFile.Filter = "Image Files(*.BMP;*.JPG;*.GIF;*.PNG)|*.BMP;*.JPG;*.GIF;*.PNG|All files (*.*)|*.*"
            OpenFile.Multiselect = False
            OpenFile.Title = "Select Image"
            If OpenFile.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                If IO.File.Exists(OpenFile.FileName) Then
                    ' Image.FromFile keeps the file locked until the image is disposed, and the
                    ' Using block releases it once the resized image is assigned.
                    Using Original As Drawing.Image = Drawing.Image.FromFile(OpenFile.FileName)
                        cmdSave.Enabled = True
                        imgPhoto.Image = Common_Tasks.Images.ResizeImage(Original, 500)
                    End Using
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Shelf_Life.frmShelf_Life_Image.cmdImageFromFile_Click",
                                MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub
End Class
