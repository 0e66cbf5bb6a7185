' Checks a label-room form in which the same label details are entered several times, and runs
' that form's signature, sample-image and camera controls. Two check routines compare the entries
' field by field. The first compares entry 1 with entry 2, the second compares entry 3 with entry
' 2, and each stops at the first mismatch, leaving a Boolean result and a reason message in
' form-level fields. Dragging the mouse over a signature box paints dots into that box's bitmap
' and sets a completion flag for the box, and each clear button resets the image and the flag.
' Image buttons load a sample picture from disk or from the shared camera dialog, and a change to
' the last section 2 sample is passed on to Section2LastSampleChanged.
Imports Common_Tasks.Product_Description
Imports DalviTra.Functions
Imports Common_Tasks.Signatures
Imports Common_Tasks.Images
Imports Common_Tasks.Form_and_Data_Validation
Imports Common_Tasks.Operator_Center
Imports Common_Tasks.Combo_Box
Imports DalviTra.Enumerations
Partial Public Class frmLabel_Room_Checks_Header_Detail
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Compares entry 1 with entry 2 in a fixed order: customer, product, variety, three dates,
    ''' price, supplier code, class, bar code, punnet weight, correct flash, the
    ''' flash-labels-correct option and the rolls-same option. It stops at the first field that
    ''' differs. On a mismatch booFirstPass ends False and strBooFirstPass holds the reason. If
    ''' every field matches, booFirstPass ends True and strBooFirstPass is left with whatever it
    ''' held before.
    ''' </summary>
    Private Sub FinalChecksFirstPass()
        ' Each local flag starts False and only becomes True when its pair is proven equal, so a
        ' field counts as failed unless the comparison succeeds.
        Dim booFirstCustomer As Boolean = False
        Dim booFirstProduct As Boolean = False
        Dim booFirstVariety As Boolean = False
        Dim booFirstDepotDeliveryDate As Boolean = False
        Dim booFirstDisplayUntil As Boolean = False
        Dim booFirstBestBefore As Boolean = False
        Dim booFirstPPPR As Boolean = False
        Dim booFirstSupplierCode As Boolean = False
        Dim booFirstClass As Boolean = False
        Dim booFirstBarCode As Boolean = False
        Dim booFirstPunnetWeight As Boolean = False
        Dim booFirstCorrectFlash As Boolean = False
        Dim booFirstCorrectFlashCorrect As Boolean = False
        Try
            '# Customer
            If txtWriteCustomer1.Text.Trim.ToUpper = txtWriteCustomer2.Text.Trim.ToUpper Then
                booFirstCustomer = True
            End If
            ' Text fields are trimmed and upper-cased on both sides before comparing. So " acme "
            ' and "ACME" match, "ACME LTD" and "ACME" do not, and two empty boxes also match.
            If booFirstCustomer = False Then
                booFirstPass = False
                strBooFirstPass = "Customers do not match"
                Exit Sub
            End If
            ' booFirstPass is set True after every check that passes, so its value only means "all
            ' matched" once the routine returns normally. An early Exit Sub leaves it False.
            booFirstPass = True

            '# Product
            If txtWriteProduct1.Text.Trim.ToUpper = txtWriteProduct2.Text.Trim.ToUpper Then
                booFirstProduct = True
            End If
            If booFirstProduct = False Then
                booFirstPass = False
                strBooFirstPass = "Products do not match"
                Exit Sub
            End If
            booFirstPass = True

            '# Variety
            If txtWriteVariety1.Text.Trim.ToUpper = txtWriteVariety2.Text.Trim.ToUpper Then
                booFirstVariety = True
            End If
            If booFirstVariety = False Then
                booFirstPass = False
                strBooFirstPass = "Variety do not match"
                Exit Sub
            End If
            booFirstPass = True

            '# Depot Date
            If dtpDepotDeliveryDate1.Value = dtpDepotDeliveryDate2.Value Then
                booFirstDepotDeliveryDate = True
            End If
            ' The pickers are compared by Value with =, so any difference in the stored value
            ' fails, including a time part if one is held, even when the shown day is the same.
            If booFirstDepotDeliveryDate = False Then
                booFirstPass = False
                strBooFirstPass = "Depot dates do not match"
                Exit Sub
            End If
            booFirstPass = True

            '# Display Until
            If dtpDisplayUntil1.Value = dtpDisplayUntil2.Value Then
                booFirstDisplayUntil = True
            End If
            If booFirstDisplayUntil = False Then
                booFirstPass = False
                strBooFirstPass = "Display until dates do not match"
                Exit Sub
            End If
            booFirstPass = True

            '# Best Before
            If dtpBestBefore1.Value = dtpBestBefore2.Value Then
                booFirstBestBefore = True
            End If
            If booFirstBestBefore = False Then
                booFirstPass = False
                strBooFirstPass = "Best before dates do not match"
                Exit Sub
            End If
            booFirstPass = True

            '# PPPR
            If numPrice1.Value = numPrice2.Value Then
                booFirstPPPR = True
            End If
            ' Prices are compared by their Value, not as text, so formatting in the box does not
            ' affect the result.
            If booFirstPPPR = False Then
                booFirstPass = False
                strBooFirstPass = "Prices do not match"
                Exit Sub
            End If
            booFirstPass = True

            '# Supplier Code
            If txtWriteSupplierCode1.Text.Trim.ToUpper = txtWriteSupplierCode2.Text.Trim.ToUpper Then
                booFirstSupplierCode = True
            End If
            ' From here to the correct flash check, each field repeats the same
            ' trim-and-upper-case rule. Only the message text differs.
            If booFirstSupplierCode = False Then
                booFirstPass = False
                strBooFirstPass = "Supplier codes do not match"
                Exit Sub
            End If
            booFirstPass = True

            '# CLASS
            If txtWriteClass1.Text.Trim.ToUpper = txtWriteClass2.Text.Trim.ToUpper Then
                booFirstClass = True
            End If
            If booFirstClass = False Then
                booFirstPass = False
                strBooFirstPass = "Class does not match"
                Exit Sub
            End If
            booFirstPass = True

            '# BAR CODE
            If txtWriteBarCode1.Text.Trim.ToUpper = txtWriteBarCode2.Text.Trim.ToUpper Then
                booFirstBarCode = True
            End If
            If booFirstBarCode = False Then
                booFirstPass = False
                strBooFirstPass = "Bar codes does not match"
                Exit Sub
            End If
            booFirstPass = True

            '# PUNNET WEIGHT
            If txtWritePunnetWeight1.Text.Trim.ToUpper = txtWritePunnetWeight2.Text.Trim.ToUpper Then
                booFirstPunnetWeight = True
            End If
            If booFirstPunnetWeight = False Then
                booFirstPass = False
                strBooFirstPass = "Punnet weights do not match"
                Exit Sub
            End If
            booFirstPass = True

            '# CORRECT FLASH
            If txtCorrectFlash1.Text.Trim.ToUpper = txtCorrectFlash2.Text.Trim.ToUpper Then
                booFirstCorrectFlash = True
            End If
            ' This is a text comparison of the correct flash boxes. The option buttons below
            ' record a separate yes/no/NA answer.
            If booFirstCorrectFlash = False Then
                booFirstPass = False
                strBooFirstPass = "Correct flash results do not match"
                Exit Sub
            End If
            booFirstPass = True

            '# CORRECT FLASH LABELS CORRECT
            If optFlashCorrect1_Yes.Checked And optFlashCorrect2_Yes.Checked Then
                booFirstCorrectFlashCorrect = True
            ElseIf optFlashCorrect1_No.Checked And optFlashCorrect2_No.Checked Then
                booFirstCorrectFlashCorrect = True
            ElseIf optFlashCorrect1_NA.Checked And optFlashCorrect2_NA.Checked Then
                booFirstCorrectFlashCorrect = True
            Else
                booFirstCorrectFlashCorrect = False
            End If
            If booFirstCorrectFlashCorrect = False Then
                booFirstPass = False
                strBooFirstPass = "Flash Labels Correct results do not match"
                Exit Sub
            End If
            booFirstPass = True

            '# ROLLS ARE THE SAME
            Dim booROLLSAREsame As Boolean = False
            ' This uses the same three-way rule as the flash option above but has no Else branch.
            ' The flag's False start value covers the unmatched case.
            If optSame1Yes.Checked = True And OptSame2Yes.Checked = True Then
                booROLLSAREsame = True
            ElseIf optSame1No.Checked = True And optSame2No.Checked = True Then
                booROLLSAREsame = True
            ElseIf optSame1NA.Checked = True And optSame2NA.Checked = True Then
                booROLLSAREsame = True
            End If
            If booROLLSAREsame = False Then
                booFirstPass = False
                strBooFirstPass = "Rolls are not the same"
                Exit Sub
            End If
            ' This is the last check, so reaching it means every field of entry 1 matched entry 2.
            booFirstPass = True
        Catch ex As Exception
            ' Any exception is rethrown as a plain Exception whose message gets a carriage return
            ' and "(FinalChecks)" appended. The caller sees the message, but not the original
            ' exception type.
            Throw New Exception(ex.Message & vbCr & "(" & "FinalChecks" & ")")
        Finally
        End Try
    End Sub
    ''' <summary>
    ''' This is the second-pass counterpart. It compares entry 3 against entry 2 and writes
    ''' booSecondPass and strBooFirstPass2. It checks the same fields in the same order as
    ''' FinalChecksFirstPass, with a bar code scan comparison added after punnet weight. Both
    ''' routines read entry 2 but write separate result fields, so running one never resets the
    ''' other's outcome.
    ''' </summary>
    Private Sub FinalChecksFirstPass2()
        Dim booFirstCustomer As Boolean = False
        Dim booFirstProduct As Boolean = False
        Dim booFirstVariety As Boolean = False
        Dim booFirstDepotDeliveryDate As Boolean = False
        Dim booFirstDisplayUntil As Boolean = False
        Dim booFirstBestBefore As Boolean = False
        Dim booFirstPPPR As Boolean = False
        Dim booFirstSupplierCode As Boolean = False
        Dim booFirstClass As Boolean = False
        Dim booFirstBarCode As Boolean = False
        Dim booFirstPunnetWeight As Boolean = False
        Dim booFirstScan As Boolean = False
        Dim booFirstCorrectFlashDuplicate As Boolean = False
        Dim booSecondPassCorrectFlashCorrect As Boolean = False
        Try
            '# Customer
            If txtWriteCustomer3.Text.Trim.ToUpper = txtWriteCustomer2.Text.Trim.ToUpper Then
                booFirstCustomer = True
            End If
            ' The first mismatch ends the routine with booSecondPass False and its message. Every
            ' passed check sets booSecondPass True again.
            If booFirstCustomer = False Then
                booSecondPass = False
                strBooFirstPass2 = "Customers do not match"
                Exit Sub
            End If
            booSecondPass = True

            '# Product
            If txtWriteProduct3.Text.Trim.ToUpper = txtWriteProduct2.Text.Trim.ToUpper Then
                booFirstProduct = True
            End If
            If booFirstProduct = False Then
                booSecondPass = False
                strBooFirstPass2 = "Products do not match"
                Exit Sub
            End If
            booSecondPass = True

            '# Variety
            If txtWriteVariety3.Text.Trim.ToUpper = txtWriteVariety2.Text.Trim.ToUpper Then
                booFirstVariety = True
            End If
            If booFirstVariety = False Then
                booSecondPass = False
                strBooFirstPass2 = "Variety do not match"
                Exit Sub
            End If
            booSecondPass = True

            '# Depot Date
            If dtpDepotDEliveryDate3.Value = dtpDepotDeliveryDate2.Value Then
                booFirstDepotDeliveryDate = True
            End If
            ' Date comparisons here use the same exact Value equality as in the first pass.
            If booFirstDepotDeliveryDate = False Then
                booSecondPass = False
                strBooFirstPass2 = "Depot dates do not match"
                Exit Sub
            End If
            booSecondPass = True

            '# Display Until
            If dtpDisplayUntil3.Value = dtpDisplayUntil2.Value Then
                booFirstDisplayUntil = True
            End If
            If booFirstDisplayUntil = False Then
                booSecondPass = False
                strBooFirstPass2 = "Display until dates do not match"
                Exit Sub
            End If
            booSecondPass = True

            '# Best Before
            If dtpBestBefore3.Value = dtpBestBefore2.Value Then
                booFirstBestBefore = True
            End If
            If booFirstBestBefore = False Then
                booSecondPass = False
                strBooFirstPass2 = "Best before dates do not match"
                Exit Sub
            End If
            booSecondPass = True

            '# PPPR
            If numPrice3.Value = numPrice2.Value Then
                booFirstPPPR = True
            End If
            If booFirstPPPR = False Then
                booSecondPass = False
                strBooFirstPass2 = "Prices do not match"
                Exit Sub
            End If
            booSecondPass = True

            '# Supplier Code
            If txtWriteSupplierCode3.Text.Trim.ToUpper = txtWriteSupplierCode2.Text.Trim.ToUpper Then
                booFirstSupplierCode = True
            End If
            If booFirstSupplierCode = False Then
                booSecondPass = False
                strBooFirstPass2 = "Supplier codes do not match"
                Exit Sub
            End If
            booSecondPass = True

            '# CLASS
            If txtWriteClass3.Text.Trim.ToUpper = txtWriteClass2.Text.Trim.ToUpper Then
                booFirstClass = True
            End If
            If booFirstClass = False Then
                booSecondPass = False
                strBooFirstPass2 = "Class does not match"
                Exit Sub
            End If
            booSecondPass = True

            '# BAR CODE
            If txtWriteBarCode3.Text.Trim.ToUpper = txtWriteBarCode2.Text.Trim.ToUpper Then
                booFirstBarCode = True
            End If
            If booFirstBarCode = False Then
                booSecondPass = False
                strBooFirstPass2 = "Bar codes does not match"
                Exit Sub
            End If
            booSecondPass = True

            '# PUNNET WEIGHT
            If txtWritePunnetWeight3.Text.Trim.ToUpper = txtWritePunnetWeight2.Text.Trim.ToUpper Then
                booFirstPunnetWeight = True
            End If
            If booFirstPunnetWeight = False Then
                booSecondPass = False
                strBooFirstPass2 = "Punnet weights do not match"
                Exit Sub
            End If
            booSecondPass = True

            '# SCAN
            If txtWriteScan3.Text.Trim.ToUpper = txtWriteScan2.Text.Trim.ToUpper Then
                booFirstScan = True
            End If
            ' Only this pass compares bar code scan results. FinalChecksFirstPass has no scan
            ' step, so a scan mismatch can only be reported here.
            If booFirstScan = False Then
                booSecondPass = False
                strBooFirstPass2 = "Bar code scan results do not match"
                Exit Sub
            End If
            booSecondPass = True

            '# CORRECT FLASH
            If txtCorrectFlash2.Text.Trim.ToUpper = txtCorrectFlash3.Text.Trim.ToUpper Then
                booFirstCorrectFlashDuplicate = True
            End If
            ' The operands are entry 2 then entry 3, reversed from the other checks. Equality
            ' after normalisation is symmetric, so the result is the same.
            If booFirstCorrectFlashDuplicate = False Then
                booSecondPass = False
                strBooFirstPass2 = "Correct flash results do not match"
                Exit Sub
            End If
            booSecondPass = True

            '# CORRECT FLASH LABELS CORRECT
            If optFlashCorrect2_Yes.Checked And optFlashCorrect3_Yes.Checked Then
                booSecondPassCorrectFlashCorrect = True
            ElseIf optFlashCorrect2_No.Checked And optFlashCorrect3_No.Checked Then
                booSecondPassCorrectFlashCorrect = True
            ElseIf optFlashCorrect2_NA.Checked And optFlashCorrect3_NA.Checked Then
                booSecondPassCorrectFlashCorrect = True
            Else
                booSecondPassCorrectFlashCorrect = False
            End If
            If booSecondPassCorrectFlashCorrect = False Then
                booSecondPass = False
                strBooFirstPass2 = "Flash Labels Correct results do not match"
                Exit Sub
            End If
            booSecondPass = True

            '# ROLLS ARE THE SAME
            Dim booROLLSAREsame As Boolean = False
            If OptSame2Yes.Checked = True And optSame3Yes.Checked = True Then
                booROLLSAREsame = True
            ElseIf optSame2No.Checked = True And optSame3No.Checked = True Then
                booROLLSAREsame = True
            ElseIf optSame2NA.Checked = True And optSame3NA.Checked = True Then
                booROLLSAREsame = True
            End If
            If booROLLSAREsame = False Then
                booSecondPass = False
                strBooFirstPass2 = "Rolls are not the same"
                Exit Sub
            End If
            ' Reaching this line means every field of entry 3 matched entry 2.
            booSecondPass = True
        Catch ex As Exception
            ' Exceptions are rewrapped like the first pass, with "(FinalChecksFirstPass2)"
            ' appended to the message.
            Throw New Exception(ex.Message & vbCr & "(" & "FinalChecksFirstPass2" & ")")
        Finally
        End Try
    End Sub
    ''' <summary>
    ''' This is the freehand signature for section 2. While the left button is held, each mouse move
    ''' paints a 5 by 5 black dot at the pointer into the box's bitmap. The signature is stored in
    ''' the image pixels, not just drawn on screen.
    ''' </summary>
    Private Sub imgSignatureBoxSection2_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles imgSignatureBoxSection2.MouseMove
        Try
            If e.Button = MouseButtons.Left Then
                ' Both flags are set before the Enabled test, so any left-button drag over the box
                ' makes them True. Only the painting depends on Enabled.
                booSignatureCompleteSection2 = True
                booSection2LastSampleSignedThisRun = True
                ' The box is found by name across all child controls. Find returns an array and
                ' (0) takes the first hit, so a missing name raises an index error that the catch
                ' reports.
                Dim PB As PictureBox = CType(Me.Controls.Find("imgSignatureBoxSection2", True)(0), PictureBox)
                Dim BR As Brush = Brushes.Black
                ' When the box has no image, a blank bitmap the size of the box is created first.
                ' This is why the section 2 clear button below can set Image to Nothing and
                ' signing still works afterwards.
                If imgSignatureBoxSection2.Image Is Nothing Then PB.Image = New Bitmap(PB.Width, PB.Height)
                Using g As Graphics = Graphics.FromImage(PB.Image)
                    ' e.X and e.Y become the top-left corner of the dot's bounding box, so the dot
                    ' sits slightly right of and below the pointer. Points beyond the bitmap edge
                    ' are clipped and paint nothing.
                    If PB.Enabled Then g.FillEllipse(BR, e.X, e.Y, 5, 5)
                End Using
                ' Refresh repaints at once, so each dot is visible as the pointer moves.
                PB.Refresh()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Label_Room_Checks.frmLabel_Room_Checks_Header.imgSignatureBoxSection2_MouseMove", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(User, ex)
        Finally
        End Try
    End Sub
    ''' <summary>
    ''' Clears the section 2 signature by dropping the image entirely, and the next drag creates a
    ''' fresh bitmap. When the box already has no image nothing happens.
    ''' booSection2LastSampleSignedThisRun is not touched here.
    ''' </summary>
    Private Sub cmdClearSignatureSec2Sig2_Click(sender As System.Object, e As System.EventArgs) Handles cmdClearSignatureSec2Sig2.Click
        Try
            If Not imgSignatureBoxSection2.Image Is Nothing Then
                If imgSignatureBoxSection2.Enabled Then
                    imgSignatureBoxSection2.Image = Nothing
                End If
                ' This flag reset sits outside the Enabled test, so it runs whenever an image was
                ' present, even if a disabled box keeps its image.
                booSignatureCompleteSection2 = False
                imgSignatureBoxSection2.Refresh()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Label_Room_Checks.frmLabel_Room_Checks_Header.cmdClearSignatureSec2Sig2_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(User, ex)
        Finally
        End Try
    End Sub
    ''' <summary>
    ''' Clears the first-label signature in section 2. The image is replaced with the result of
    ''' ClearImage, and the flag is reset, only when the box is enabled. A disabled box keeps both
    ''' but is still refreshed. An empty box is left alone.
    ''' </summary>
    Private Sub cmdClearSignature_Click(sender As System.Object, e As System.EventArgs) Handles cmdClearSignatureSec2Sig1.Click
        Try
            If Not imgSignatureBoxSection21stLabel.Image Is Nothing Then
                If imgSignatureBoxSection21stLabel.Enabled Then
                    imgSignatureBoxSection21stLabel.Image = ClearImage(imgSignatureBoxSection21stLabel.Image)
                    booSignatureCompleteSection21stLabel = False
                End If
                imgSignatureBoxSection21stLabel.Refresh()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Label_Room_Checks.frmLabel_Room_Checks_Header.cmdClearSignature_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(User, ex)
        Finally
        End Try
    End Sub
    ''' <summary>
    ''' Loads the first section 2 sample picture from a file. Choosing OK with an existing file
    ''' replaces the image, and cancelling the dialog clears it. If OK is chosen but the file no
    ''' longer exists, the image is left as it was.
    ''' </summary>
    Private Sub cmdSection2FirstImage_Click(sender As System.Object, e As System.EventArgs) Handles cmdSection2FirstImage.Click
        Try
            Dim F As OpenFileDialog = New OpenFileDialog()
            F.Filter = "Image Files(*.BMP;*.JPG;*.GIF;*.PNG)|*.BMP;*.JPG;*.GIF;*.PNG|All files (*.*)|*.*"
            F.Multiselect = False
            F.Title = "Select Image"
            ' The previous image is kept so it can be disposed once it has been replaced or
            ' cleared, releasing its bitmap resources.
            Dim oldImage As Image = imgSection2First.Image
            If F.ShowDialog() = DialogResult.OK Then
                If IO.File.Exists(F.FileName) Then
                    ' An image loaded with Bitmap.FromFile keeps its file open while the image is
                    ' alive. Disposing it when it is replaced later releases that file.
                    imgSection2First.Image = Bitmap.FromFile(F.FileName)
                End If
            Else
                imgSection2First.Image = Nothing
            End If
            ' The identity check stops the current image being disposed when nothing changed. For
            ' example, OK on a missing file leaves the old and current references pointing at the
            ' same object.
            If oldImage IsNot Nothing AndAlso oldImage IsNot imgSection2First.Image Then oldImage.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Label_Room_Checks.frmLabel_Room_Checks_Header.cmdSection2FirstImage_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(User, ex)
        Finally
        End Try
    End Sub
    ''' <summary>
    ''' Loads the last section 2 sample with the same rules as the first-image button.
    ''' Section2LastSampleChanged is then called on every run that gets past the dialog, whether or
    ''' not the image changed.
    ''' </summary>
    Private Sub cmdSection2LastImage_Click(sender As System.Object, e As System.EventArgs) Handles cmdSection2LastImage.Click
        Try
            Dim F As OpenFileDialog = New OpenFileDialog()
            F.Filter = "Image Files(*.BMP;*.JPG;*.GIF;*.PNG)|*.BMP;*.JPG;*.GIF;*.PNG|All files (*.*)|*.*"
            F.Multiselect = False
            F.Title = "Select Image"
            Dim oldImage As Image = imgSection2Last.Image
            If F.ShowDialog() = DialogResult.OK Then
                If IO.File.Exists(F.FileName) Then
                    imgSection2Last.Image = Bitmap.FromFile(F.FileName)
                End If
            Else
                imgSection2Last.Image = Nothing
            End If
            If oldImage IsNot Nothing AndAlso oldImage IsNot imgSection2Last.Image Then oldImage.Dispose()
            ' This is called after the old image is disposed, so it sees the new image, or Nothing
            ' after a cancel.
            Call Section2LastSampleChanged(sender, e)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Label_Room_Checks.frmLabel_Room_Checks_Header.cmdSection2LastImage_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(User, ex)
        Finally
        End Try
    End Sub
    ''' <summary>
    ''' On close, the sample viewer form is closed, disposed and its reference cleared if it is set,
    ''' and then this form disposes itself.
    ''' </summary>
    Private Sub frmLabel_Room_Checks_Header_Detail_FormClosed(sender As System.Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' In a single-line If, all three colon-separated statements run only when frmViewSample is
        ' not Nothing.
        If Not frmViewSample Is Nothing Then frmViewSample.Close() : frmViewSample.Dispose() : frmViewSample = Nothing
        Me.Dispose()
    End Sub
    ''' <summary>
    ''' This is the signature for the first section 3 check. Unlike section 2, no bitmap is created
    ''' here, so the box must already hold an image. With none, Graphics.FromImage throws and the
    ''' catch shows the error.
    ''' </summary>
    Private Sub imgSignatureBoxSection3Chk1_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles imgSection3Chk1Sig.MouseMove
        Try
            If e.Button = MouseButtons.Left Then
                ' As in section 2, the flag is set on any left-button drag, and painting alone
                ' depends on Enabled.
                booSignatureCompleteSection3Chk1 = True
                Dim PB As PictureBox = CType(Me.Controls.Find("imgSection3Chk1Sig", True)(0), PictureBox)
                Dim BR As Brush = Brushes.Black
                Using g As Graphics = Graphics.FromImage(imgSection3Chk1Sig.Image)
                    If imgSection3Chk1Sig.Enabled Then g.FillEllipse(BR, e.X, e.Y, 5, 5)
                End Using
                imgSection3Chk1Sig.Refresh()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Label_Room_Checks.frmLabel_Room_Checks_Header.imgSignatureBoxSection3Chk1_MouseMove", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(User, ex)
        Finally
        End Try
    End Sub
    ''' <summary>
    ''' Uses the same enabled-only clear as the first-label button: ClearImage output replaces the
    ''' image and the flag is reset, while a disabled box keeps its signature.
    ''' </summary>
    Private Sub cmdSection3Sig1_Click(sender As System.Object, e As System.EventArgs) Handles cmdSection3Sig1.Click
        Try
            If Not imgSection3Chk1Sig.Image Is Nothing Then
                If imgSection3Chk1Sig.Enabled Then
                    imgSection3Chk1Sig.Image = ClearImage(imgSection3Chk1Sig.Image)
                    booSignatureCompleteSection3Chk1 = False
                End If
                imgSection3Chk1Sig.Refresh()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Label_Room_Checks.frmLabel_Room_Checks_Header.cmdSection3Sig1_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(User, ex)
        Finally
        End Try
    End Sub
    ''' <summary>
    ''' This is the second section 3 check signature. It uses the same dot drawing and also needs an
    ''' existing image in the box.
    ''' </summary>
    Private Sub imgSignatureBoxSection3Chk2_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles imgSection3Chk2Sig.MouseMove
        Try
            If e.Button = MouseButtons.Left Then
                booSignatureCompleteSection3Chk2 = True
                Dim BR As Brush = Brushes.Black
                Using g As Graphics = Graphics.FromImage(imgSection3Chk2Sig.Image)
                    If imgSection3Chk2Sig.Enabled Then g.FillEllipse(BR, e.X, e.Y, 5, 5)
                End Using
                imgSection3Chk2Sig.Refresh()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Label_Room_Checks.frmLabel_Room_Checks_Header.imgSignatureBoxSection3Chk2_MouseMove", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(User, ex)
        Finally
        End Try
    End Sub
    ''' <summary>
    ''' Enabled-only clear for the second section 3 signature. It resets
    ''' booSignatureCompleteSection3Chk2 together with the image.
    ''' </summary>
    Private Sub cmdClearSigSec3Sig2_Click(sender As Object, e As System.EventArgs) Handles cmdClearSigSec3Sig2.Click
        Try
            If Not imgSection3Chk2Sig.Image Is Nothing Then
                If imgSection3Chk2Sig.Enabled Then
                    imgSection3Chk2Sig.Image = ClearImage(imgSection3Chk2Sig.Image)
                    booSignatureCompleteSection3Chk2 = False
                End If
                imgSection3Chk2Sig.Refresh()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Label_Room_Checks.frmLabel_Room_Checks_Header.cmdClearSigSec3Sig2_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(User, ex)
        Finally
        End Try
    End Sub
    ''' <summary>
    ''' This is the third section 3 check signature. It follows the same drawing rule and
    ''' existing-image requirement as the other two checks.
    ''' </summary>
    Private Sub imgSignatureBoxSection3Chk3_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles imgSection3Chk3Sig.MouseMove
        Try
            If e.Button = MouseButtons.Left Then
                booSignatureCompleteSection3Chk3 = True
                Dim BR As Brush = Brushes.Black
                Using g As Graphics = Graphics.FromImage(imgSection3Chk3Sig.Image)
                    If imgSection3Chk3Sig.Enabled Then g.FillEllipse(BR, e.X, e.Y, 5, 5)
                End Using
                imgSection3Chk3Sig.Refresh()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Label_Room_Checks.frmLabel_Room_Checks_Header.imgSignatureBoxSection3Chk3_MouseMove", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(User, ex)
        Finally
        End Try
    End Sub
    ''' <summary>
    ''' Enabled-only clear for the third section 3 signature, pairing the image reset with
    ''' booSignatureCompleteSection3Chk3.
    ''' </summary>
    Private Sub cmdClearSigSec3Sig3_Click(sender As Object, e As System.EventArgs) Handles cmdClearSigSec3Sig3.Click
        Try
            If Not imgSection3Chk3Sig.Image Is Nothing Then
                If imgSection3Chk3Sig.Enabled Then
                    imgSection3Chk3Sig.Image = ClearImage(imgSection3Chk3Sig.Image)
                    booSignatureCompleteSection3Chk3 = False
                End If
                imgSection3Chk3Sig.Refresh()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Label_Room_Checks.frmLabel_Room_Checks_Header.cmdClearSigSec3Sig3_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(User, ex)
        Finally
        End Try
    End Sub
    ''' <summary>
    ''' This is the section 1 signature. It paints into the box found by name, and that box must
    ''' already hold an image.
    ''' </summary>
    Private Sub imgSignatureBoxSection1_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles imgSignatureBoxSection1.MouseMove
        Try
            If e.Button = MouseButtons.Left Then
                booSignatureCompleteSection1 = True
                Dim PB As PictureBox = CType(Me.Controls.Find("imgSignatureBoxSection1", True)(0), PictureBox)
                Dim BR As Brush = Brushes.Black
                Using g As Graphics = Graphics.FromImage(PB.Image)
                    If PB.Enabled Then g.FillEllipse(BR, e.X, e.Y, 5, 5)
                End Using
                PB.Refresh()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Label_Room_Checks.frmLabel_Room_Checks_Header.imgSignatureBoxSection1_MouseMove", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(User, ex)
        Finally
        End Try
    End Sub
    ''' <summary>
    ''' Enabled-only clear for the section 1 signature. A disabled box is only refreshed.
    ''' </summary>
    Private Sub cmdClearSigSec1_Click(sender As Object, e As System.EventArgs) Handles cmdClearSigSec1.Click
        Try
            If Not imgSignatureBoxSection1.Image Is Nothing Then
                If imgSignatureBoxSection1.Enabled Then
                    imgSignatureBoxSection1.Image = ClearImage(imgSignatureBoxSection1.Image)
                    booSignatureCompleteSection1 = False
                End If
                imgSignatureBoxSection1.Refresh()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Label_Room_Checks.frmLabel_Room_Checks_Header.cmdClearSigSec1_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(User, ex)
        Finally
        End Try
    End Sub
    ''' <summary>
    ''' This is the first-label signature for section 2. It draws into the existing image of the box
    ''' found by name and sets booSignatureCompleteSection21stLabel.
    ''' </summary>
    Private Sub imgSignatureBoxSection21stLabel_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles imgSignatureBoxSection21stLabel.MouseMove
        Try
            If e.Button = MouseButtons.Left Then
                booSignatureCompleteSection21stLabel = True
                Dim PB As PictureBox = CType(Me.Controls.Find("imgSignatureBoxSection21stLabel", True)(0), PictureBox)
                Dim BR As Brush = Brushes.Black
                Using g As Graphics = Graphics.FromImage(PB.Image)
                    If PB.Enabled Then g.FillEllipse(BR, e.X, e.Y, 5, 5)
                End Using
                PB.Refresh()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Label_Room_Checks.frmLabel_Room_Checks_Header.imgSignatureBoxSection21stLabel_MouseMove", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(User, ex)
        Finally
        End Try
    End Sub
    ''' <summary>
    ''' Opens the shared camera capture dialog modally and hands it the first section 2 picture box
    ''' to fill. No flag or change notification is raised here.
    ''' </summary>
    Private Sub cmdFromCamera_Click(sender As Object, e As System.EventArgs) Handles cmdFromCamera.Click
        Try
            Dim F As New Common_Tasks.frmCameraCapture
            F.ShowDialog(imgSection2First)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Label_Room_Checks.frmLabel_Room_Checks_Header.cmdFromCamera_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(User, ex)
        Finally
        End Try
    End Sub
    ''' <summary>
    ''' Camera capture for the last section 2 sample. The image reference is compared before and
    ''' after the dialog, so Section2LastSampleChanged runs only when the dialog leaves a different
    ''' Image object in the box, or clears it.
    ''' </summary>
    Private Sub cmdFromCamera2_Click(sender As Object, e As System.EventArgs) Handles cmdFromCamera2.Click
        Try
            ' Only the reference is kept, not a copy, so the test below detects a replaced image
            ' but not drawing onto the same bitmap.
            Dim oldImage As Image = If(imgSection2Last.Image IsNot Nothing, imgSection2Last.Image, Nothing)
            Dim cameraPictureBox As New Common_Tasks.frmCameraCapture
            cameraPictureBox.ShowDialog(imgSection2Last)
            If imgSection2Last.Image IsNot oldImage Then
                Call Section2LastSampleChanged(sender, e)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Label_Room_Checks.frmLabel_Room_Checks_Header.cmdFromCamera2_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(User, ex)
        Finally
        End Try
    End Sub
End Class
