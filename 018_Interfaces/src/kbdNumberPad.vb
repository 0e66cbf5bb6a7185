''' <summary>
''' A modal number pad that collects an Integer from digit buttons and hands it back through Value
''' along with a DialogResult. Every Show and ShowDialog overload ends in ShowDialog(TitleText,
''' Original), which sets Value, the title and the text box before opening the form modally. Digit
''' clicks append to Value, Clear resets it to zero, Enter parses the text box into Value and closes
''' with OK, and Cancel zeroes Value and closes with Cancel.
''' </summary>
Public Class kbdNumberPad

    Public Property Value As Integer

    Public Function Show() As DialogResult
        Return ShowDialog("")
    End Function

    Public Shadows Function ShowDialog() As DialogResult
        Return ShowDialog("")
    End Function

    Public Function Show(TitleText As String, Optional Original As Integer = 0) As DialogResult
        Return ShowDialog(TitleText, Original)
    End Function

    Public Shadows Function ShowDialog(TitleText As String, Optional Original As Integer = 0) As DialogResult
        ' Value must be set before MyBase.ShowDialog, because the Load handler reads it to fill
        ' the text box.
        Me.Value = Original
        lblTitle.Text = TitleText
        txtValue.Text = Value.ToString
        txtValue.SelectionLength = 0
        txtValue.SelectionStart = txtValue.Text.Length
        Return MyBase.ShowDialog()
    End Function

    Private Sub cmdNumberPressed(sender As Object, e As EventArgs) Handles cmdNum0.Click, cmdNum1.Click, cmdNum2.Click, cmdNum3.Click, cmdNum4.Click, cmdNum5.Click, cmdNum6.Click, cmdNum7.Click, cmdNum8.Click, cmdNum9.Click
        Try
            If sender.GetType Is GetType(Button) Then
                ' The digit is appended as text and the result is held in a Long so an overlong
                ' number can be tested before assignment, e.g. Value 12 and button "7" give 127.
                Dim TempValue As Long = String.Format("{0}{1}", Value, DirectCast(sender, Button).Text)
                ' A digit that would push the number past Int32.MaxValue is ignored, and Value
                ' stays unchanged.
                If TempValue <= Int32.MaxValue Then
                    Me.Value = TempValue
                    txtValue.Text = Me.Value.ToString
                End If
            End If
            txtValue.Focus()
            txtValue.SelectionLength = 0
            txtValue.SelectionStart = txtValue.Text.Length
        Catch ex As Exception
            Throw New Exception(String.Format("{0}||{1}", ex.Message, "System.Inerfaces.NumPad.cmdNumberPressed"))
        End Try
    End Sub

    Private Sub cmdClear_Click(sender As Object, e As EventArgs) Handles cmdClear.Click
        Try
            Value = 0
            txtValue.Text = Value.ToString
            txtValue.Focus()
            txtValue.SelectionLength = 0
            txtValue.SelectionStart = txtValue.Text.Length
        Catch ex As Exception
        End Try
    End Sub

    Private Sub cmdEnter_Click(sender As Object, e As EventArgs) Handles cmdEnter.Click
        Try
            ' Empty text is accepted as zero, and any other non-numeric text cancels the dialog
            ' instead.
            If txtValue.Text = String.Empty OrElse IsNumeric(txtValue.Text) Then
                If txtValue.Text = String.Empty Then
                    Value = 0
                Else
                    Value = CInt(txtValue.Text)
                End If
                Me.DialogResult = DialogResult.OK
                Me.Close()
            Else
                cmdCancel_Click(Me, e)
            End If
        Catch ex As OverflowException
            ' Text outside the Integer range ends the dialog as Cancel, like text that is not numeric.
            cmdCancel_Click(Me, e)
        Catch ex As Exception
            Throw New Exception(String.Format("{0}||{1}", ex.Message, "System.Inerfaces.NumPad.cmdEnter_Click"))
        End Try
    End Sub

    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        Try
            ' Zeroing Value means a caller that reads Value after a Cancel always gets 0.
            Value = 0
            Me.DialogResult = DialogResult.Cancel
            Me.Close()
        Catch ex As Exception
            Throw New Exception(String.Format("{0}||{1}", ex.Message, "System.Inerfaces.NumPad.cmdCancel_Click"))
        End Try
    End Sub

    Private Sub kbdNumberPad_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' For an Integer, Nothing means 0, so a zero Value shows an empty box rather than "0".
        If Value <> Nothing Then
            txtValue.Text = Value.ToString
        Else
            txtValue.Text = String.Empty
        End If
        Me.ActiveControl = txtValue
        txtValue.Focus()
        txtValue.SelectionLength = 0
        txtValue.SelectionStart = txtValue.Text.Length
    End Sub

End Class
