''' <summary>
''' Shows an exception in a modal dialog. The shared Show method builds the window, fills in the
''' message, stack trace, title and location, and waits until the user closes it with OK. The check
''' box shows or hides the stack trace panel.
''' </summary>
Public Class ErrorMessageBox
    Protected CurrentException As Exception

    ''' <summary>
    ''' Returns True once the dialog has been shown and closed. If building or showing it fails, the
    ''' error goes to a plain message box and the result is False.
    ''' </summary>
    Public Shared Function Show(Exception As Exception, Optional ByVal Location As String = "", Optional ByVal Title As String = "") As Boolean
        Try
            Using ErrorWindow As New ErrorMessageBox()

            ErrorWindow.txtErrorMessage.Text = Exception.Message
            ErrorWindow.txtStackTrace.Text = Exception.StackTrace

            If String.IsNullOrWhiteSpace(Title) = True Then
                ErrorWindow.lblTitle.Text = My.Resources.Strings.ErrorTitle
            Else
                ErrorWindow.lblTitle.Text = Title
            End If

            ' An empty or whitespace location hides both location labels rather than showing a
            ' blank entry.
            If String.IsNullOrWhiteSpace(Location) = True Then
                ErrorWindow.lblLocation.Visible = False
                ErrorWindow.lblLocationTitle.Visible = False
            Else
                ErrorWindow.lblLocation.Text = Location
            End If

            ' Only the first inner exception's message is added, after a blank line; deeper inner
            ' exceptions are not shown.
            If Exception.InnerException IsNot Nothing Then
                ErrorWindow.txtErrorMessage.Text += String.Format("{0}{0}{1}", Environment.NewLine, Exception.InnerException.Message)
            End If

            ErrorWindow.ShowDialog()
            End Using

            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return False
        End Try
    End Function

    Private Sub ErrorMessageBox_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        cmdOK.Focus()
    End Sub

    Private Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click
        Me.Close()
    End Sub

    Private Sub chkShowStackTrace_CheckedChanged(sender As Object, e As EventArgs) Handles chkShowStackTrace.CheckedChanged
        Try
            pnlStackTrace.Visible = chkShowStackTrace.Checked
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

End Class
