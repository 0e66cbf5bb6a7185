' Shows a modal touch-style message dialog. Show forwards to ShowDialog, which picks buttons and a
' background color, stores the texts, then opens the form so its Load handler copies them into the
' labels.
Imports System.Windows.Forms

Public Class TouchMessageboxMedium
    Protected Property Body As String
    Protected Property Caption As String

    Public Function Show(ByVal Body As String, ByVal Caption As String, ByVal MessageButtons As MessageBoxButtons, Optional ByVal MessageType As MessageBoxIcon = MessageBoxIcon.Information) As DialogResult
        Return Me.ShowDialog(Body, Caption, MessageButtons, MessageType)
    End Function

    Public Overloads Function ShowDialog(ByVal Body As String, ByVal Caption As String, ByVal MessageButtons As MessageBoxButtons, Optional ByVal MessageType As MessageBoxIcon = MessageBoxIcon.Information) As DialogResult

        Try
            ' Only OK and YesNo reveal buttons; any other button set leaves visibility as the
            ' designer set it.
            Select Case MessageButtons
                Case MessageBoxButtons.OK
                    cmdOK.Visible = True
                Case MessageBoxButtons.YesNo
                    cmdNo.Visible = True
                    cmdYes.Visible = True
            End Select

            ' Error and Question tint the background; other icons, including the default
            ' Information, keep the designer's color.
            Select Case MessageType
                Case MessageBoxIcon.Error
                    Me.BackColor = Color.FromArgb(255, 255, 160, 122)
                Case MessageBoxIcon.Question
                    Me.BackColor = Color.FromArgb(255, 176, 224, 230)
            End Select
            Me.Caption = Caption
            Me.Body = Body

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

        ' Texts must be stored before this call, because the base ShowDialog raises Load, which
        ' reads Caption and Body.
        Return MyBase.ShowDialog

    End Function

    Private Sub TouchMessageboxMedium_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            lblCaption.Text = Caption
            lblBody.Text = Body
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

End Class
