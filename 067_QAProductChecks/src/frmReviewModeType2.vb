' Shows a modal form that either captures up to two freehand signatures or shows a stored QA
' check's signatures, comment and original status read-only. The ShowDialog overload that is
' called picks the mode: the integer one leaves QACheck empty for capture, and the
' QA_Product_Check one fills it so the Load handler locks every input. While capturing, MouseMove
' paints dots onto each box's bitmap and sets Sig1Complete or Sig2Complete, the clear buttons
' reset them, and the caller reads those flags after Save closes the dialog with OK.
Imports DalviTra

Public Class frmReviewModeType2

    ''' <summary>
    ''' Public so the caller can read them once ShowDialog returns; only a left-button drag on an
    ''' enabled box sets them true.
    ''' </summary>
    Public Sig1Complete As Boolean = False
    Public Sig2Complete As Boolean = False
    Protected QualityScore As Integer
    ''' <summary>
    ''' Stays Nothing when the integer overload is used, which is how the Load handler tells capture
    ''' mode from review mode.
    ''' </summary>
    Protected QACheck As QA_Product_Check

    Public Overloads Function ShowDialog(ByVal QualityScore_ As Integer) As Windows.Forms.DialogResult
        QualityScore = QualityScore_
        Return MyBase.ShowDialog()
    End Function

    ''' <summary>
    ''' The score is copied from the check as well, so QualityScore is set in both modes before Load
    ''' runs.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal QACheck_ As QA_Product_Check) As Windows.Forms.DialogResult
        QACheck = QACheck_
        QualityScore = QACheck.QualityScore

        Return MyBase.ShowDialog()
    End Function

    Private Sub frmReviewModeType2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' TypeOf ... Is is False for Nothing, so this branch runs only after the
            ' QA_Product_Check overload.
            If TypeOf QACheck Is QA_Product_Check Then

                If QACheck.ReviewSignature IsNot Nothing Then
                    ' Image.FromStream needs its stream to stay open while the image is in use, so
                    ' the stream is not disposed here.
                    Dim ms As New System.IO.MemoryStream(QACheck.ReviewSignature)
                    imgSignatureBox.Image = System.Drawing.Image.FromStream(ms)
                End If

                If QACheck.SecondReviewSignature IsNot Nothing Then
                    Dim ms As New System.IO.MemoryStream(QACheck.SecondReviewSignature)
                    imgSignatureBox2.Image = System.Drawing.Image.FromStream(ms)
                End If

                txtComment.Text = QACheck.ReviewComment

                ' Disabling the picture boxes also blocks drawing, because MouseMove paints only
                ' on an enabled box.
                txtComment.ReadOnly = True
                btnSave.Enabled = False
                imgSignatureBox.Enabled = False
                btnClearSignature.Enabled = False
                imgSignatureBox2.Enabled = False
                btnClearSecondSignature.Enabled = False

                ' The original-status group is shown only when the check has a status.
                If QACheck.Status <> Nothing Then

                    gbOriginalQAStatus.Visible = True

                    Dim original_status As Status

                    ' If no original status is stored, it is read from the check loaded through
                    ' OriginalQACheck, and the signature controls are hidden too.
                    If QACheck.OriginalStatus <> Nothing Then
                        original_status = New Status(QACheck.OriginalStatus)
                    Else
                        Dim original_qa_check As New QA_Product_Check(QACheck.OriginalQACheck)
                        original_status = New Status(original_qa_check.Status)

                        ' fix for assessor reject on post implementation - hide button if clearing first entry and signature
                        imgSignatureBox.Visible = False
                        imgSignatureBox2.Visible = False
                        btnClearSecondSignature.Visible = False
                        lblSceondSignatureTitle.Visible = False
                        btnClearSignature.Visible = False
                        lblFirstSignatureTitle.Visible = False

                    End If

                    lblQAEstResult.Text = original_status.Display
                    ' Codes are compared in upper case, so "amber" gives Orange; any other code
                    ' keeps the label's current colour.
                    If original_status.Code.ToUpper = "GREEN" Then
                        lblQAEstResult.ForeColor = Color.LimeGreen
                    ElseIf original_status.Code.ToUpper = "AMBER" Then
                        lblQAEstResult.ForeColor = Color.Orange
                    ElseIf original_status.Code.ToUpper = "RED" Then
                        lblQAEstResult.ForeColor = Color.Red
                    End If
                Else
                    gbOriginalQAStatus.Visible = False
                End If
            Else
                gbOriginalQAStatus.Visible = False
                ' With a score of 3 only the first signature area stays visible for capture.
                If QualityScore = 3 Then
                    imgSignatureBox2.Visible = False
                    btnClearSecondSignature.Visible = False
                    lblSceondSignatureTitle.Visible = False
                End If
            End If
        Catch ex As Exception
            ' The new message is the original text, a carriage return, then the handler name in
            ' brackets.
            Throw New Exception(String.Format("{1}{0}({2})", vbCr, ex.Message, "frmReviewModeType2_Load"))
        End Try
    End Sub

    ''' <summary>
    ''' Handles clicks on both boxes and redraws only a box that already has an image.
    ''' </summary>
    Private Sub imgSecondSignature_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles imgSignatureBox.Click, imgSignatureBox2.Click
        Try
            Dim pictureBox1 As PictureBox = CType(sender, PictureBox)

            If Not pictureBox1.Image Is Nothing Then
                pictureBox1.Refresh()
            End If

        Catch ex As Exception
            Throw New Exception(String.Format("{1}{0}({2})", vbCr, ex.Message, "imgSecondSignature_Click"))
        End Try
    End Sub

    Private Sub imgSignature_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles imgSignatureBox.MouseMove, imgSignatureBox2.MouseMove
        Try
            Dim pictureBox1 As PictureBox = CType(sender, PictureBox)

            ' Each MouseMove with the left button held adds one 5x5 dot at the cursor, so a fast
            ' drag can leave gaps between dots.
            If (e.Button = MouseButtons.Left) Then
                If pictureBox1.Image Is Nothing Then
                    ' A blank bitmap the size of the box is created on the first stroke, because
                    ' Graphics.FromImage needs an image to draw on.
                    pictureBox1.Image = New Bitmap(pictureBox1.Width, pictureBox1.Height)
                End If

                Dim _brush As Brush
                _brush = Brushes.Black
                Dim _graphics As Graphics
                _graphics = Graphics.FromImage(pictureBox1.Image)

                If pictureBox1.Enabled Then
                    _graphics.FillEllipse(_brush, e.X, e.Y, 5, 5)
                    ' The flags are chosen by control Name, so renaming either box in the designer
                    ' would stop its flag being set.
                    If pictureBox1.Name = "imgSignatureBox" Then
                        Sig1Complete = True
                    ElseIf pictureBox1.Name = "imgSignatureBox2" Then
                        Sig2Complete = True
                    End If
                End If
                _graphics.Dispose()
                pictureBox1.Refresh()

            End If
        Catch ex As Exception
            Throw New Exception(String.Format("{1}{0}({2})", vbCr, ex.Message, "imgSignature_MouseMove"))
        End Try
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' Setting DialogResult on a modal form closes it and makes ShowDialog return OK.
        DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Private Sub btnClearSignature_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearSignature.Click
        Try
            ' A blank bitmap of the same size is used instead of Nothing, so the next stroke draws
            ' onto it straight away.
            imgSignatureBox.Image = New Bitmap(imgSignatureBox.Width, imgSignatureBox.Height)
            Sig1Complete = False
        Catch ex As Exception
            Throw New Exception(String.Format("{1}{0}({2})", vbCr, ex.Message, "btnClearSignature_Click"))
        End Try
    End Sub

    Private Sub btnClearSecondSignature_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClearSecondSignature.Click
        Try
            imgSignatureBox2.Image = New Bitmap(imgSignatureBox2.Width, imgSignatureBox2.Height)
            Sig2Complete = False
        Catch ex As Exception
            Throw New Exception(String.Format("{1}{0}({2})", vbCr, ex.Message, "btnClearSecondSignature_Click"))
        End Try
    End Sub

End Class
