''' <summary>
''' Shows a picture (the product specification's or the label's) over the whole screen; a touch
''' anywhere closes it.
''' </summary>
Public Class frmBigPicture
    Inherits Form

    Protected CurrentUser As DalviTra.User
    Private ReadOnly imgPicture As New PictureBox With {.Name = "imgPicture", .Dock = DockStyle.Fill, .SizeMode = PictureBoxSizeMode.Zoom, .BackColor = Color.Black}

    Public Sub New()
        Name = "frmBigPicture"
        FormBorderStyle = FormBorderStyle.None
        WindowState = FormWindowState.Maximized
        ShowInTaskbar = False
        Controls.Add(imgPicture)
        AddHandler imgPicture.Click, Sub() Close()
    End Sub

    Public Overloads Function ShowDialog(Owner As Form, User As DalviTra.User, Picture As Image) As DialogResult
        CurrentUser = User
        imgPicture.Image = Picture
        Return MyBase.ShowDialog(Owner)
    End Function
End Class
