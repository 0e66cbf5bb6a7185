''' <summary>
''' A Windows Forms panel for one additional-roll or hourly label-room check, with a first and a
''' last section, each holding a roll number, times, full/part roll options, a sample image and a
''' drawn signature. One constructor starts a new Label_Room_Check_Additional_Rolls record and the
''' other loads an existing one and fills the controls through LoadData. The user draws signatures
''' on blank bitmaps; those mouse events set the FirstSignatureComplete and LastSignatureComplete
''' flags that Save later checks. Save validates signatures and images, copies every control back
''' into the record, saves it and calls LoadData again, so a record marked Complete comes back with
''' its content panel disabled.
''' </summary>
Public Class frmTabTemplate_LabelRoom_AdditionalRole

    Public Property CurrentUser As DalviTra.User
    Public Property AdditionalRoll As DalviTra.Label_Room_Check_Additional_Rolls = Nothing
    Public Property SortOrder As Integer
    ''' <summary>
    ''' Set only by drawing on the last signature box and cleared by its clear button; Save treats
    ''' it as the sign that the last section was signed.
    ''' </summary>
    Public Property LastSignatureComplete As Boolean = False
    ''' <summary>
    ''' Set by drawing on the first signature box; Save also accepts the record's own
    ''' FirstSignatureComplete flag, so a loaded record signed earlier passes without being signed
    ''' again.
    ''' </summary>
    Public Property FirstSignatureComplete As Boolean = False
    ''' <summary>
    ''' Stays Guid.Empty until a constructor or Save sets it; cmdSave_Click refuses to save while it
    ''' is empty.
    ''' </summary>
    Public Property HeaderID As Guid = Guid.Empty

    ''' <summary>
    ''' Starts a new, unsaved record with the caller's sort order and does not call LoadData, so the
    ''' controls keep their designer defaults.
    ''' </summary>
    Public Sub New(_CurrentUser As DalviTra.User, _HeaderID As Guid, _SortOrder As Integer)

        ' This call is required by the designer.
        InitializeComponent()

        Me.CurrentUser = _CurrentUser
        Me.SortOrder = _SortOrder
        ' A fresh record, which Save fills from the controls before it is first saved.
        Me.AdditionalRoll = New DalviTra.Label_Room_Check_Additional_Rolls()
        Me.HeaderID = _HeaderID

        'Create the empty bitmap.
        imgLastSignatureBox.Image = New Bitmap(imgLastSignatureBox.Width, imgLastSignatureBox.Height)
        'Give the empty bitmap to the signature control.
        imgFirstSignatureBox.Image = New Bitmap(imgFirstSignatureBox.Width, imgFirstSignatureBox.Height)
        'make the images on the page blank
        imgFirstSample.Image = Nothing
        imgLastSample.Image = Nothing

    End Sub
    ''' <summary>
    ''' Opens an existing record by its ID; the sort order is read from the loaded record rather
    ''' than passed in.
    ''' </summary>
    Public Sub New(_CurrentUser As DalviTra.User, _HeaderID As Guid, _ID As Guid)

        ' This call is required by the designer.
        InitializeComponent()

        Me.CurrentUser = _CurrentUser
        ' The blank bitmaps below must be in place before LoadData, because LoadData only replaces
        ' a signature image when stored bytes exist.
        Me.AdditionalRoll = New DalviTra.Label_Room_Check_Additional_Rolls(_ID)
        Me.SortOrder = Me.AdditionalRoll.SortOrder
        Me.HeaderID = _HeaderID

        'Create the empty bitmap.
        imgLastSignatureBox.Image = New Bitmap(imgLastSignatureBox.Width, imgLastSignatureBox.Height)
        'Give the empty bitmap to the signature control.
        imgFirstSignatureBox.Image = New Bitmap(imgFirstSignatureBox.Width, imgFirstSignatureBox.Height)
        'make the images on the page blank
        imgFirstSample.Image = Nothing
        imgLastSample.Image = Nothing

        ' Runs last so the stored values and images overwrite the blank defaults set above.
        LoadData()

    End Sub
    ''' <summary>
    ''' Copies the record into the controls and then sets which parts can still be edited; Save
    ''' calls it again after saving so the screen shows the saved state.
    ''' </summary>
    Private Sub LoadData()
        Try
            If Not AdditionalRoll Is Nothing Then
                ' The first image is read without the null check used for the last image, so a
                ' record lacking one ends in the catch below.
                imgFirstSample.Image = Image.FromStream(New IO.MemoryStream(AdditionalRoll.FirstImage))
                numFirstRoleNumber.Value = AdditionalRoll.FirstRollNumber
                dtpFirstTimeOfCheck.Value = AdditionalRoll.FirstTimeOfCheck
                dtpFirstTimeRollStarted.Value = AdditionalRoll.FirstRollStarted
                chkFirstSameAsFirstRoll.Checked = AdditionalRoll.FirstSameAsFirstRoll
                ' Exactly one radio button in each pair is set, so the stored Boolean maps one to
                ' one onto the pair.
                If AdditionalRoll.FirstFullRoll Then
                    optFirstFullRoll.Checked = True
                    optFirstPartRoll.Checked = False
                Else
                    optFirstFullRoll.Checked = False
                    optFirstPartRoll.Checked = True
                End If

                If AdditionalRoll.HourlyCheck = True Then
                    optHourly.Checked = True
                    optAdditionalRoll.Checked = False
                Else
                    optHourly.Checked = False
                    optAdditionalRoll.Checked = True
                End If

                ' The last section is optional, so a missing or empty last image leaves the box
                ' empty.
                If Not AdditionalRoll.LastImage Is Nothing AndAlso AdditionalRoll.LastImage.Length > 0 Then
                    imgLastSample.Image = Image.FromStream(New IO.MemoryStream(AdditionalRoll.LastImage))
                Else
                    imgLastSample.Image = Nothing
                End If

                ' With no stored signature the blank bitmap from the constructor stays, keeping a
                ' surface for the mouse to draw on.
                If Not AdditionalRoll.LastSignature Is Nothing AndAlso AdditionalRoll.LastSignature.Length > 0 Then
                    imgLastSignatureBox.Image = Image.FromStream(New IO.MemoryStream(AdditionalRoll.LastSignature))
                End If
                If Not AdditionalRoll.FirstSignature Is Nothing AndAlso AdditionalRoll.FirstSignature.Length > 0 Then
                    imgFirstSignatureBox.Image = Image.FromStream(New IO.MemoryStream(AdditionalRoll.FirstSignature))
                End If

                numLastRoleNumber.Value = AdditionalRoll.LastRollNumber
                dtpLastTimeOfCheck.Value = AdditionalRoll.LastTimeOfCheck
                dtpLastTimeRollStarted.Value = AdditionalRoll.LastRollStarted
                chkLastSameAsFirstRoll.Checked = AdditionalRoll.LastSameAsFirstRoll
                If AdditionalRoll.LastFullRoll Then
                    optLastFullRoll.Checked = True
                    optLastPartRoll.Checked = False
                Else
                    optLastFullRoll.Checked = False
                    optLastPartRoll.Checked = True
                End If

                ' A completed record locks the whole panel; otherwise the first section is locked
                ' only once its signature is recorded, while the last section stays open.
                If Me.AdditionalRoll.Complete = True Then
                    Me.pnlContent.Enabled = False
                Else
                    Me.grpLastSample.Enabled = True
                    If Me.AdditionalRoll.FirstSignatureComplete = True Then
                        Me.grpFirstSample.Enabled = False
                    Else
                        Me.grpFirstSample.Enabled = True
                    End If
                End If

                ' The reset button needs all three: the setting reads "true" in any case (for
                ' example "True" becomes "TRUE"), the first signature is recorded, and the panel
                ' is still enabled; failing any one hides it.
                If Not DalviTra.Settings.Setting("AllowEditingFirstSectionAdditionalRolls", False).ToUpper = "TRUE" Then
                    cmdResetEditFirstSection.Visible = False
                ElseIf Not AdditionalRoll.FirstSignatureComplete Then
                    'if allowed, we need to check if there is anything to edit
                    cmdResetEditFirstSection.Visible = False
                ElseIf Not Me.pnlContent.Enabled Then
                    cmdResetEditFirstSection.Visible = False
                Else
                    cmdResetEditFirstSection.Visible = True
                End If

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Label_Room_Checks.frmTabTemplate_LabelRoom_AdditionalRole.LoadData", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Call DalviTra.Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub


    ''' <summary>
    ''' Hands back the content panel, which LoadData disables as a whole once the record is
    ''' complete.
    ''' </summary>
    Public Function GetControlPanel() As Panel

        Return Me.pnlContent

    End Function

    ''' <summary>
    ''' Replaces the first sample image with a file the user picks; the previous image is disposed
    ''' once it is no longer shown.
    ''' </summary>
    Private Sub cmdUploadFirstImage_Click(sender As Object, e As EventArgs) Handles cmdUploadFirstImage.Click
        Try
            Dim FileDialog As New OpenFileDialog()
            FileDialog.Filter = "Image Files(*.BMP;*.JPG;*.GIF;*.PNG)|*.BMP;*.JPG;*.GIF;*.PNG|All files (*.*)|*.*"
            FileDialog.Multiselect = False
            FileDialog.Title = "Select Image"
            Dim oldImage As Image = imgFirstSample.Image
            ' A chosen file that no longer exists leaves the current image in place.
            If FileDialog.ShowDialog() = DialogResult.OK Then
                If IO.File.Exists(FileDialog.FileName) Then
                    imgFirstSample.Image = Image.FromFile(FileDialog.FileName)
                End If
            Else
                ' Cancelling the dialog clears the first sample image.
                imgFirstSample.Image = Nothing
            End If
            ' Disposes the old image only when the box now shows a different one, so an unchanged
            ' image is never disposed while still on screen.
            If oldImage IsNot Nothing AndAlso oldImage IsNot imgFirstSample.Image Then oldImage.Dispose()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Label_Room_Checks.frmTabTemplate_LabelRoom_AdditionalRole.cmdUploadFirstImage_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Call DalviTra.Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True when the record is saved or was already complete; any validation failure
    ''' returns False before anything is saved. Message boxes appear only when Sender is this panel,
    ''' so other callers get a silent False.
    ''' </summary>
    Public Function Save(_HeaderID As Guid, Sender As Object) As Boolean
        Me.AdditionalRoll.HeaderID = _HeaderID
        HeaderID = _HeaderID

        Try
            ' A completed record skips all validation and saving and still returns True.
            If AdditionalRoll.Complete = False Then

                ' The first signature is needed on every save, since the first section must be
                ' signed before the last one can be.
                If imgFirstSignatureBox.Image Is Nothing Then
                    If Sender Is Me Then
                        MessageBox.Show(My.Resources.Strings.FirstSignatureRequiredBody, My.Resources.Strings.FirstSignatureRequiredCaption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End If
                    Return False
                ElseIf Not (FirstSignatureComplete OrElse AdditionalRoll.FirstSignatureComplete) Then
                    'if there is an image but the signature is not complete
                    If Sender Is Me Then
                        MessageBox.Show(My.Resources.Strings.FirstSignatureRequiredBody, My.Resources.Strings.FirstSignatureRequiredCaption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End If
                    Return False
                Else
                    ' Renders the signature box as it appears on screen into a bitmap of the
                    ' control's size and stores it as JPEG bytes; the record is then marked
                    ' first-signed.
                    Dim imgstr As New IO.MemoryStream
                    Dim bmp As Bitmap = New Bitmap(imgFirstSignatureBox.Width, imgFirstSignatureBox.Height)
                    imgFirstSignatureBox.DrawToBitmap(bmp, New Rectangle(0, 0, imgFirstSignatureBox.Width, imgFirstSignatureBox.Height))
                    bmp.Save(imgstr, Imaging.ImageFormat.Jpeg)
                    bmp.Dispose()
                    AdditionalRoll.FirstSignature = imgstr.ToArray
                    AdditionalRoll.FirstSignatureComplete = True
                End If

                'get the first image from the screen
                If Not imgFirstSample.Image Is Nothing Then
                    ' Saves the first sample as JPEG, then stores what ResizeImage returns for
                    ' those bytes with a width limit of 500, not the raw JPEG.
                    Dim imgstr As New IO.MemoryStream
                    Dim intMaxImageResizeWidth As Integer = 500
                    imgFirstSample.Image.Save(imgstr, Imaging.ImageFormat.Jpeg)

                    Dim ResizedImage() As Byte = Common_Tasks.Images.ResizeImage(imgstr.ToArray, intMaxImageResizeWidth)
                    AdditionalRoll.FirstImage = ResizedImage
                Else
                    If Sender Is Me Then
                        MessageBox.Show(My.Resources.Strings.ImageRequiredBody, My.Resources.Strings.ImageRequiredCaption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End If
                    Return False
                End If

                'get the last image from the screen
                If Not imgLastSample.Image Is Nothing Then
                    ' The last sample goes through the same JPEG and width-500 resize as the
                    ' first.
                    Dim imgstr As New IO.MemoryStream
                    Dim intMaxImageResizeWidth As Integer = 500
                    imgLastSample.Image.Save(imgstr, Imaging.ImageFormat.Jpeg)

                    Dim ResizedImage() As Byte = Common_Tasks.Images.ResizeImage(imgstr.ToArray, intMaxImageResizeWidth)
                    AdditionalRoll.LastImage = ResizedImage
                ElseIf LastSignatureComplete Then
                    If Sender Is Me Then
                        MessageBox.Show(My.Resources.Strings.ImageRequiredBody, My.Resources.Strings.ImageRequiredCaption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End If
                    Return False
                End If

                'get the last signature from the screen - only if there is an image
                If Not imgLastSignatureBox.Image Is Nothing AndAlso LastSignatureComplete Then
                    ' Complete is set before the record is saved; the catch below sets it back to
                    ' False if anything after this point throws.
                    AdditionalRoll.Complete = True
                    Dim imgstr As New IO.MemoryStream
                    Dim bmp As Bitmap = New Bitmap(imgLastSignatureBox.Width, imgLastSignatureBox.Height)
                    imgLastSignatureBox.DrawToBitmap(bmp, New Rectangle(0, 0, imgLastSignatureBox.Width, imgLastSignatureBox.Height))
                    bmp.Save(imgstr, Imaging.ImageFormat.Jpeg)
                    bmp.Dispose()
                    AdditionalRoll.LastSignature = imgstr.ToArray
                End If

                ' The control values are copied on every save, including one that stops after the
                ' first section.
                AdditionalRoll.FirstRollNumber = numFirstRoleNumber.Value
                AdditionalRoll.FirstTimeOfCheck = dtpFirstTimeOfCheck.Value
                AdditionalRoll.FirstRollStarted = dtpFirstTimeRollStarted.Value
                AdditionalRoll.FirstSameAsFirstRoll = chkFirstSameAsFirstRoll.Checked
                AdditionalRoll.FirstFullRoll = optFirstFullRoll.Checked
                AdditionalRoll.HourlyCheck = optHourly.Checked

                AdditionalRoll.LastRollNumber = numLastRoleNumber.Value
                AdditionalRoll.LastTimeOfCheck = dtpLastTimeOfCheck.Value
                AdditionalRoll.LastRollStarted = dtpLastTimeRollStarted.Value
                AdditionalRoll.LastSameAsFirstRoll = chkLastSameAsFirstRoll.Checked
                AdditionalRoll.LastFullRoll = optLastFullRoll.Checked

                AdditionalRoll.SortOrder = SortOrder

                ' LoadData runs right after so the panel locks itself when Complete was just set.
                Call AdditionalRoll.Save()

                Call LoadData()

            End If

            Return True
        Catch ex As Exception
            ' Undoes a Complete flag set during this attempt, so a failed save can be retried.
            AdditionalRoll.Complete = False
            MessageBox.Show(ex.Message, "Label_Room_Checks.frmTabTemplate_LabelRoom_AdditionalRole.Save(Guid)", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Call DalviTra.Log.Exception(Me.CurrentUser, ex)
            Return False
        End Try
    End Function

    Private Sub cmdUploadLastImage_Click(sender As Object, e As EventArgs) Handles cmdUploadLastImage.Click
        Try
            Dim FileDialog As New OpenFileDialog()
            FileDialog.Filter = "Image Files(*.BMP;*.JPG;*.GIF;*.PNG)|*.BMP;*.JPG;*.GIF;*.PNG|All files (*.*)|*.*"
            FileDialog.Multiselect = False
            FileDialog.Title = "Select Image"
            Dim oldImage As Image = imgLastSample.Image
            If FileDialog.ShowDialog() = DialogResult.OK Then
                If IO.File.Exists(FileDialog.FileName) Then
                    imgLastSample.Image = Image.FromFile(FileDialog.FileName)
                End If
            Else
                imgLastSample.Image = Nothing
            End If
            If oldImage IsNot Nothing AndAlso oldImage IsNot imgLastSample.Image Then oldImage.Dispose()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Label_Room_Checks.frmTabTemplate_LabelRoom_AdditionalRole.cmdUploadLastImage_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Call DalviTra.Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdCaptureFirstImage_Click(sender As Object, e As EventArgs) Handles cmdCaptureFirstImage.Click

        Try
            Dim frmCapture As New Common_Tasks.frmCameraCapture
            ' Passes the picture box itself to the camera capture dialog rather than reading an
            ' image back here.
            Call frmCapture.ShowDialog(imgFirstSample)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Label_Room_Checks.frmTabTemplate_LabelRoom_AdditionalRole.cmdCaptureFirstImage_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Call DalviTra.Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdCaptureLastImage_Click(sender As Object, e As EventArgs) Handles cmdCaptureLastImage.Click

        Try
            Dim frmCapture As New Common_Tasks.frmCameraCapture
            Call frmCapture.ShowDialog(imgLastSample)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Label_Room_Checks.frmTabTemplate_LabelRoom_AdditionalRole.cmdCaptureLastImage_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Call DalviTra.Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub


    ''' <summary>
    ''' Clears the last signature only while its box is enabled, and only then resets
    ''' LastSignatureComplete.
    ''' </summary>
    Private Sub cmdLastSignature_Click(sender As Object, e As EventArgs) Handles cmdLastSignature.Click
        Try

            If Not Me.imgLastSignatureBox.Image Is Nothing Then
                If Me.imgLastSignatureBox.Enabled = True Then
                    Me.imgLastSignatureBox.Image = Common_Tasks.Images.ClearImage(Me.imgLastSignatureBox.Image)
                    LastSignatureComplete = False
                End If
                Me.imgLastSignatureBox.Refresh()
            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message, "Label_Room_Checks.frmTabTemplate_LabelRoom_AdditionalRole.cmdLastSignature_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Call DalviTra.Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' The optional flag lets cmdResetEditFirstSection_Click clear the box while its group is
    ''' disabled, since a control reports Enabled as False when its parent is disabled.
    ''' </summary>
    Private Sub cmdFirstSignature_Click(sender As Object, e As EventArgs, Optional OverrideEnabledFlag As Boolean = False) Handles cmdFirstSignature.Click
        Try

            If Not Me.imgFirstSignatureBox.Image Is Nothing Then
                If Me.imgFirstSignatureBox.Enabled = True OrElse OverrideEnabledFlag Then
                    Me.imgFirstSignatureBox.Image = Common_Tasks.Images.ClearImage(Me.imgFirstSignatureBox.Image)
                End If
                Me.imgFirstSignatureBox.Refresh()
                ' Both completion flags are reset whenever an image exists, even if the box was
                ' not cleared, so Save will ask for a new first signature.
                FirstSignatureComplete = False
                Me.AdditionalRoll.FirstSignatureComplete = False
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Label_Room_Checks.frmTabTemplate_LabelRoom_AdditionalRole.cmdLastSignature_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Call DalviTra.Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Each move with the left button held stamps a 5 by 5 black dot at the cursor onto the bitmap
    ''' behind the box; a drag is a series of such dots.
    ''' </summary>
    Private Sub imgLastSignatureBox_MouseMove(sender As Object, e As MouseEventArgs) Handles imgLastSignatureBox.MouseMove
        Try

            If e.Button = Windows.Forms.MouseButtons.Left Then
                ' Any drag with the left button counts as a signature, however short.
                LastSignatureComplete = True

                Dim signBrush As Brush = Brushes.Black
                Dim imgGraphics As Graphics

                ' Needs the box's image to be non-null, which the constructors ensure by assigning
                ' a blank bitmap.
                imgGraphics = Graphics.FromImage(imgLastSignatureBox.Image)
                If imgLastSignatureBox.Enabled = True Then
                    imgGraphics.FillEllipse(signBrush, e.X, e.Y, 5, 5)
                End If
                imgGraphics.Dispose()
                imgLastSignatureBox.Refresh()
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Label_Room_Checks.frmTabTemplate_LabelRoom_AdditionalRole.imgLastSignatureBox_MouseMove", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Call DalviTra.Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Works like the last signature handler, but sets FirstSignatureComplete, which Save checks
    ''' before anything else.
    ''' </summary>
    Private Sub imgFirstSignatureBox_MouseMove(sender As Object, e As MouseEventArgs) Handles imgFirstSignatureBox.MouseMove
        Try

            If e.Button = Windows.Forms.MouseButtons.Left Then
                FirstSignatureComplete = True
                Dim signBrush As Brush = Brushes.Black
                Dim imgGraphics As Graphics

                imgGraphics = Graphics.FromImage(imgFirstSignatureBox.Image)
                If imgFirstSignatureBox.Enabled = True Then
                    imgGraphics.FillEllipse(signBrush, e.X, e.Y, 5, 5)
                End If
                imgGraphics.Dispose()
                imgFirstSignatureBox.Refresh()
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Label_Room_Checks.frmTabTemplate_LabelRoom_AdditionalRole.imgFirstSignatureBox_MouseMove", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Call DalviTra.Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Saves from the panel's own Save button, passing Me as Sender so validation messages are
    ''' shown to the user.
    ''' </summary>
    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Try
            ' Picks the hourly or additional name string by the radio button and formats SortOrder
            ' into it; for example, hourly with SortOrder 2 formats 2 into the hourly string.
            Dim CheckName As String = IIf(optHourly.Checked, My.Resources.Strings.strCheckNameHourly, My.Resources.Strings.strCheckNameAdditional).ToString
            CheckName = String.Format(CheckName, SortOrder)

            ' A record cannot be saved until it has a header to attach to.
            If Me.HeaderID <> Guid.Empty Then
                If Save(Me.HeaderID, Me) Then
                    MessageBox.Show(String.Format(My.Resources.Strings.IndependentCheckSaveSucsessfulBody, CheckName), My.Resources.Strings.IndependentCheckSaveSucsessfulCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Else
                MessageBox.Show(My.Resources.Strings.NoHeaderCannotBeSavedBody, My.Resources.Strings.NoHeaderCannotBeSavedCaption, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Label_Room_Checks.frmTabTemplate_LabelRoom_AdditionalRole.cmdSave_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Call DalviTra.Log.Exception(Me.CurrentUser, ex)

        End Try
    End Sub


    ''' <summary>
    ''' Reopens a signed first section: the flags are cleared, the signature is wiped even though
    ''' its group is disabled, and the group is enabled again, so the next Save requires a new first
    ''' signature.
    ''' </summary>
    Private Sub cmdResetEditFirstSection_Click(sender As Object, e As EventArgs) Handles cmdResetEditFirstSection.Click
        Try
            Me.FirstSignatureComplete = False
            Me.AdditionalRoll.FirstSignatureComplete = False
            Call cmdFirstSignature_Click(sender, e, True)
            grpFirstSample.Enabled = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Label_Room_Checks.frmTabTemplate_LabelRoom_AdditionalRole.cmdResetEditFirstSection_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Call DalviTra.Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub
End Class
