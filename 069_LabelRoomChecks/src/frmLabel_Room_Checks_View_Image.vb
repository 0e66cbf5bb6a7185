' Shows a label room check's first or last section 2 sample image, which the header holds as a
' byte array. Callers use the Show or ShowDialog overloads. These store the user, header and
' first/last choice in properties and can maximise the window before the base call raises Load.
' Load builds the title and decodes the image, and it closes the form at once when the chosen
' image is absent; FormClosed disposes the decoded image.
Imports DalviTra


Public Class frmLabel_Room_Checks_View_Image

#Region " Public Properties "

    Public Property CurrentUser As User

    Public Property Label_Room_Check_Header As Label_Room_Check_Header

    ''' <summary>
    ''' True selects Section2FirstImage and the first caption; False selects Section2LastImage and
    ''' the last caption.
    ''' </summary>
    Public Property FirstSample As Boolean

#End Region 'Public Properties

#Region " Show "

    Public Overloads Sub Show(_CurrentUser As User,
                              _Label_Room_Check_Header As Label_Room_Check_Header,
                              _FirstSample As Boolean,
                              _FullSize As Boolean)

        CurrentUser = _CurrentUser
        Label_Room_Check_Header = _Label_Room_Check_Header
        FirstSample = _FirstSample
        If _FullSize Then
            Me.WindowState = FormWindowState.Maximized
        End If
        ' The properties are set before this call because the Load handler reads them.
        MyBase.Show()
    End Sub

#End Region ' Show

#Region " ShowDialog "

    Public Overloads Function ShowDialog(_CurrentUser As User,
                              _Label_Room_Check_Header As Label_Room_Check_Header,
                              _FirstSample As Boolean,
                              _FullSize As Boolean) As System.Windows.Forms.DialogResult

        CurrentUser = _CurrentUser
        Label_Room_Check_Header = _Label_Room_Check_Header
        FirstSample = _FirstSample
        If _FullSize Then
            Me.WindowState = FormWindowState.Maximized
        End If
        Return MyBase.ShowDialog()

    End Function

#End Region ' Show

#Region " Form Event "

    Private Sub frmLabel_Room_Checks_View_First_Sample_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try

            ' The designer text of lblTitle serves as a format string, with the header Number as
            ' {0} and the first or last caption as {1}.
            Me.lblTitle.Text = String.Format(Me.lblTitle.Text, Label_Room_Check_Header.Number, IIf(FirstSample, My.Resources.Strings.FirstCaps, My.Resources.Strings.LastCaps).ToString)

            'Load the first or last sample image, or close if there is none.
            If FirstSample Then

                If Label_Room_Check_Header.Section2FirstImage IsNot Nothing Then
                    Me.imgSample.Image = Image.FromStream(New IO.MemoryStream(Label_Room_Check_Header.Section2FirstImage))
                Else
                    ' When there are no stored bytes, the viewer closes from within Load and
                    ' displays nothing.
                    Me.Close()
                    Exit Sub
                End If

            Else

                If Label_Room_Check_Header.Section2LastImage IsNot Nothing Then
                    Me.imgSample.Image = Image.FromStream(New IO.MemoryStream(Label_Room_Check_Header.Section2LastImage))
                Else
                    Me.Close()
                    Exit Sub
                End If

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message,
                            "Label_Room_Checks.frmLabel_Room_Checks_View_First_Sample.frmLabel_Room_Checks_View_Image",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    Private Sub frmLabel_Room_Checks_View_Image_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        ' Disposing the image frees the bitmap decoded in Load once the viewer has closed.
        If Me.imgSample.Image IsNot Nothing Then
            Me.imgSample.Image.Dispose()
            Me.imgSample.Image = Nothing
        End If
    End Sub

#End Region 'Form Event

End Class 'Label_Room_Checks.frmLabel_Room_Checks_View_Image
