' Records one hourly label room check: a roll image, a roll number, a time of check and a
' hand-drawn signature, all kept on a Label_Room_Check_Additional_Rolls record. One constructor
' starts a blank record with a caller-given sort order. The other loads an existing record by ID
' and fills the controls through LoadData. Dragging with the left button draws into the signature
' bitmap and sets SignatureComplete, which Save requires before it writes the fields, marks the
' record complete and reloads it. A completed record disables the content panel that
' GetControlPanel returns.
Imports PritaRia
Imports DalviTra.Functions
Imports Common_Tasks
Imports Interfaces.User

Public Class frmTabTemplate_LabelRoom_HourlyCheck
#Region "Properties"
    Property CurrentUser As DalviTra.User
    Property AdditionalRoll As DalviTra.Label_Room_Check_Additional_Rolls = Nothing
    Property SortOrder As Integer
    ''' <summary>
    ''' Set True by a left-button drag over the signature box and reset by cmdSignature. Save
    ''' refuses to complete the check while it is False.
    ''' </summary>
    Property SignatureComplete As Boolean = False
    ''' <summary>
    ''' Guid.Empty means no header is known yet. In that case cmdSave refuses to save.
    ''' </summary>
    Property HeaderID As Guid = Guid.Empty
#End Region


    ''' <summary>
    ''' This constructor is for a new check. It does not call LoadData, so the controls keep their
    ''' designer values and the image box starts empty.
    ''' </summary>
    Sub New(ByVal _CurrentUser As DalviTra.User, ByVal _HeaderID As Guid, ByVal _SortOrder As Integer)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        CurrentUser = _CurrentUser
        SortOrder = _SortOrder
        AdditionalRoll = New DalviTra.Label_Room_Check_Additional_Rolls
        HeaderID = _HeaderID
        ' The signature box needs a real bitmap because MouseMove draws on it through
        ' Graphics.FromImage. Its size matches the box so that strokes line up with mouse
        ' coordinates.
        imgSignatureBox.Image = New Bitmap(imgSignatureBox.Width, imgSignatureBox.Height)

        imgHourlyCheck.Image = Nothing
    End Sub

    Sub New(ByVal _CurrentUser As DalviTra.User, ByVal _HeaderID As Guid, ByVal _ID As Guid)
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        CurrentUser = _CurrentUser
        ' This constructor loads an existing record by ID. The sort order then comes from the
        ' record, not from the caller.
        AdditionalRoll = New DalviTra.Label_Room_Check_Additional_Rolls(_ID)
        SortOrder = AdditionalRoll.SortOrder
        HeaderID = _HeaderID
        ' This blank bitmap stays in place if LoadData throws before the stored signature replaces
        ' it, so drawing still works.
        imgSignatureBox.Image = New Bitmap(imgSignatureBox.Width, imgSignatureBox.Height)

        LoadData()
    End Sub
    Public Function GetControlPanel() As Panel
        Return pnlContent
    End Function


    ''' <summary>
    ''' Decodes the stored bytes back into images and copies the values into the controls, in order.
    ''' If a byte array is not a decodable image, FromStream throws, the remaining controls keep
    ''' their old values, and the error is shown and logged.
    ''' </summary>
    Private Sub LoadData()
        Try
            If AdditionalRoll IsNot Nothing Then
                imgHourlyCheck.Image = Image.FromStream(New System.IO.MemoryStream(AdditionalRoll.FirstImage))
                numNumber.Value = AdditionalRoll.FirstRollNumber
                dtpTimeOfCheck.Value = AdditionalRoll.FirstTimeOfCheck
                imgSignatureBox.Image = Image.FromStream(New System.IO.MemoryStream(AdditionalRoll.LastSignature))
                ' A completed record locks the whole panel, which matches Save skipping all work
                ' for completed records.
                If AdditionalRoll.Complete Then pnlContent.Enabled = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Label_Room_Checks.frmTabTemplate_LabelRoom_HourlyCheck.LoadData", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdUpload_Click(sender As Object, e As EventArgs) Handles cmdUpload.Click
        Try
            Dim dlgFile As New OpenFileDialog

            dlgFile.Filter = "Image Files(*.BMP;*.JPG;*.GIF;*.PNG)|*.BMP;*.JPG;*.GIF;*.PNG|All files (*.*)|*.*"
            dlgFile.Multiselect = False
            dlgFile.Title = "Select Image"

            If dlgFile.ShowDialog() = Windows.Forms.DialogResult.OK Then
                If IO.File.Exists(dlgFile.FileName) Then
                    Dim oldImage As Image = imgHourlyCheck.Image
                    ' The image is copied into a new Bitmap so that the source file is released
                    ' once the Using block ends. Only after that is the old image disposed.
                    Using fileImage As Image = Bitmap.FromFile(dlgFile.FileName)
                        imgHourlyCheck.Image = New Bitmap(fileImage)
                    End Using
                    If oldImage IsNot Nothing Then oldImage.Dispose()
                End If
            Else
                ' Cancelling the dialog clears the image, so a later Save will ask for an image
                ' again.
                imgHourlyCheck.Image = Nothing
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Label_Room_Checks.frmTabTemplate_LabelRoom_HourlyCheck.cmdUpload_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdCapture_Click(sender As Object, e As EventArgs) Handles cmdCapture.Click
        Try

            Dim newfrmCameraCapture As New frmCameraCapture
            ' The camera form is shown modally, with the picture box passed as the owner. Nothing
            ' is read back here.
            newfrmCameraCapture.ShowDialog(imgHourlyCheck)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Label_Room_Checks.frmTabTemplate_LabelRoom_HourlyCheck.cmdCapture_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True either when the record was already complete, in which case nothing is written,
    ''' or when the save succeeds. It returns False when the image or signature is missing or when
    ''' an exception occurs. Warning boxes appear only when Sender is this form, so other callers
    ''' get just the Boolean.
    ''' </summary>
    Public Function Save(ByVal _HeaderID As Guid, ByVal Sender As Object) As Boolean
        Try
            'If Check is completed we will assume all necessary data has been entered and no further changes can be made
            AdditionalRoll.HeaderID = _HeaderID
            Me.HeaderID = _HeaderID
            If AdditionalRoll.Complete = False Then
                If imgHourlyCheck.Image IsNot Nothing Then
                    Dim newMemoryStream As New System.IO.MemoryStream
                    ' The image is re-encoded as JPEG and then passed to ResizeImage with this
                    ' target size.
                    Dim NewImageSize As Integer = 500
                    imgHourlyCheck.Image.Save(newMemoryStream, Imaging.ImageFormat.Jpeg)
                    Dim newImages As Byte() = Images.ResizeImage(newMemoryStream.ToArray, NewImageSize)
                    AdditionalRoll.FirstImage = newImages
                Else
                    If Sender Is Me Then MessageBox.Show(My.Resources.Strings.ImageRequiredBody, My.Resources.Strings.ImageRequiredCaption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                End If

                If imgSignatureBox.Image IsNot Nothing AndAlso SignatureComplete Then
                    Dim newMemoryStream As New System.IO.MemoryStream
                    Dim newBitmap As New Bitmap(imgSignatureBox.Width, imgSignatureBox.Height)
                    ' DrawToBitmap captures the box exactly as displayed, at its own width and
                    ' height.
                    imgSignatureBox.DrawToBitmap(newBitmap, New Rectangle(0, 0, imgSignatureBox.Width, imgSignatureBox.Height))
                    newBitmap.Save(newMemoryStream, Imaging.ImageFormat.Jpeg)
                    AdditionalRoll.LastSignature = newMemoryStream.ToArray
                    ' Complete is set before the database Save. If that save throws, the catch
                    ' block resets Complete, so a retry is not skipped as already done.
                    AdditionalRoll.Complete = True
                Else
                    If Sender Is Me Then MessageBox.Show(My.Resources.Strings.FirstSignatureRequiredBody, My.Resources.Strings.FirstSignatureRequiredCaption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                End If
                AdditionalRoll.FirstRollNumber = numNumber.Value
                AdditionalRoll.FirstTimeOfCheck = dtpTimeOfCheck.Value
                AdditionalRoll.SortOrder = SortOrder
                AdditionalRoll.HourlyCheck = True
                ' A zero-length array, written into the first-signature and last-image fields that
                ' this hourly form does not fill.
                Dim NewByte(-1) As Byte
                ' Each of these timestamps is read from the clock at save time rather than from
                ' the form.
                AdditionalRoll.FirstRollStarted = Now
                AdditionalRoll.LastTimeOfCheck = Now
                AdditionalRoll.LastRollStarted = Now
                AdditionalRoll.FirstSignature = NewByte
                AdditionalRoll.LastImage = NewByte
                AdditionalRoll.Save()

                ' Reloading with Complete now True disables the panel.
                LoadData()
            End If

            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Label_Room_Checks.frmTabTemplate_LabelRoom_HourlyCheck.Save(Guid)", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
            ' Undoes the Complete flag set earlier, so a failed save leaves the record editable.
            AdditionalRoll.Complete = False
            Return False
        End Try
    End Function

    Private Sub cmdSignature_Click(sender As Object, e As EventArgs) Handles cmdSignature.Click
        Try
            If imgSignatureBox.Image IsNot Nothing Then
                ' The strokes are cleared only while the box is enabled. The flags below are reset
                ' either way.
                If imgSignatureBox.Enabled Then imgSignatureBox.Image = Images.ClearImage(imgSignatureBox.Image)
                imgSignatureBox.Refresh()
            End If

            SignatureComplete = False

            AdditionalRoll.FirstSignatureComplete = False
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Label_Room_Checks.frmTabTemplate_LabelRoom_HourlyCheck.cmdSignature_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub imgSignatureBox_MouseMove(sender As Object, e As MouseEventArgs) Handles imgSignatureBox.MouseMove
        Try
            ' Each mouse move with the left button held stamps a 5-by-5 black dot at the cursor. A
            ' signature is therefore a trail of dots, and its density depends on the mouse event
            ' rate.
            If e.Button = Windows.Forms.MouseButtons.Left Then
                SignatureComplete = True
                Dim drawBrush As Brush = Brushes.Black
                ' The box's image is never Nothing here, because both constructors assign a bitmap
                ' before any mouse event can arrive.
                Using g As Graphics = Graphics.FromImage(imgSignatureBox.Image)
                    If imgSignatureBox.Enabled Then g.FillEllipse(drawBrush, e.X, e.Y, 5, 5)
                End Using
                imgSignatureBox.Refresh()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Label_Room_Checks.frmTabTemplate_LabelRoom_HourlyCheck.imgSignatureBox_MouseMove", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub


    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Try
            ' The check's display name is built from the resource format string with SortOrder
            ' filled in. For example, with SortOrder 3 the name carries a 3.
            Dim strCheckName As String = String.Format(My.Resources.Strings.strCheckNameHourly, SortOrder)
            If HeaderID <> Guid.Empty Then
                ' Passing Me makes Save show its warning boxes. The success message appears only
                ' when Save returns True.
                If Save(HeaderID, Me) Then MessageBox.Show(String.Format(My.Resources.Strings.IndependentCheckSaveSucsessfulBody, strCheckName), My.Resources.Strings.IndependentCheckSaveSucsessfulCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show(My.Resources.Strings.NoHeaderCannotBeSavedBody, My.Resources.Strings.NoHeaderCannotBeSavedCaption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Label_Room_Checks.frmTabTemplate_LabelRoom_HourlyCheck.cmdSave_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

End Class
