' A modal dialog that shows, and optionally replaces, the image attached to a QA product or
' packaging check. A ShowDialog overload wraps the check in a new attachment object before the
' form loads. The user can then pick an image file or capture one from the camera, and either way
' the image bytes are written back into that object. After an OK result, the caller reads the
' edited object through getAttachment.
Imports DalviTra
Public Class frmQA_Attachment
    Protected CurrentUser As User

    ''' <summary>
    ''' Created only by the ShowDialog overloads. Load dereferences it, so it must be set before the
    ''' form is shown.
    ''' </summary>
    Protected Attachment As QA_Check_Attachment
    ''' <summary>
    ''' Fields are set before MyBase.ShowDialog because the Load handler runs inside that call and
    ''' reads them.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal Owner As Form, ByVal _CurrentUser As User, ByVal Check As QA_Product_Check) As DialogResult
        Me.Owner = Owner
        CurrentUser = _CurrentUser
        Attachment = New QA_Check_Attachment(Check)
        Return MyBase.ShowDialog()

    End Function
    Public Overloads Function ShowDialog(ByVal Owner As Form, ByVal _CurrentUser As User, ByVal Check As QA_Checks_Packaging) As DialogResult
        Me.Owner = Owner
        CurrentUser = _CurrentUser
        Attachment = New QA_Check_Attachment(Check)
        Return MyBase.ShowDialog
    End Function
    Private Sub frmQA_Attachment_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' Stored bytes are decoded back into a displayable image. When no bytes are stored,
            ' the picture stays blank.
            If Attachment.Attachment IsNot Nothing Then
                Me.picAttachment.Image = Image.FromStream(New IO.MemoryStream(Attachment.Attachment))
            End If
            ' A non-empty product or packaging check id makes the dialog view-only by disabling
            ' both image sources and Save. Cancel stays available.
            If Attachment.ProductCheck <> Guid.Empty Or Attachment.PackagingCheck <> Guid.Empty Then
                btnCameraAttachment.Enabled = False
                btnAddAttachment.Enabled = False
                cmdSave.Enabled = False
            End If
        Catch ex As Exception
            ' Any failure is shown to the user and logged against the current user instead of
            ' propagating.
            MessageBox.Show(ex.Message, "QA_Product_Checks.frmQA_Attachment.Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub
    ''' <summary>
    ''' Returns the same object the dialog edited, so the caller sees the new bytes and the Edited
    ''' flag.
    ''' </summary>
    Public ReadOnly Property getAttachment As QA_Check_Attachment
        Get
            Return Attachment
        End Get
    End Property

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Try

            ' Setting DialogResult closes the modal dialog and hands OK back to the caller.
            Me.DialogResult = DialogResult.OK
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Product_Checks.frmQA_Attachment.cmdSave_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub brnAddAttachment_Click(sender As Object, e As EventArgs) Handles btnAddAttachment.Click
        Try
            Using O As New OpenFileDialog
            O.Filter = "Image Files(*.BMP;*.JPG;*.GIF;*.PNG)|*.BMP;*.JPG;*.GIF;*.PNG|All files (*.*)|*.*"
            O.Multiselect = False
            O.Title = "Select Image"

            If O.ShowDialog = DialogResult.OK Then
                If IO.File.Exists(O.FileName) Then
                    ' The whole file is read into memory. GDI+ needs the source stream kept open
                    ' while the image is displayed. ToArray copies the bytes into the attachment,
                    ' and Edited marks the change.
                    Dim ms As New IO.MemoryStream(IO.File.ReadAllBytes(O.FileName))
                    Me.picAttachment.Image = Image.FromStream(ms)
                    Me.Attachment.Attachment = ms.ToArray
                    Attachment.Edited = True
                End If
            Else
                'If cancel is clicked, clear the picture
                Me.picAttachment.Image = Nothing
            End If
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Product_Checks.frmQA_Attachment.brnAddAttachment_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub btnCameraAttachment_Click(sender As Object, e As EventArgs) Handles btnCameraAttachment.Click
        Try
            Using frm As New Common_Tasks.frmCameraCapture

            ' The picture box is handed to the capture form, and whatever image it holds
            ' afterwards is taken as the capture.
            frm.ShowDialog(Me.picAttachment)
            End Using

            ' The displayed image is re-encoded as JPEG, so the stored bytes match what is on
            ' screen whatever its source format.
            Dim MS As New IO.MemoryStream
            Me.picAttachment.Image.Save(MS, System.Drawing.Imaging.ImageFormat.Jpeg)
            Me.Attachment.Attachment = MS.ToArray
            Attachment.Edited = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Product_Checks.frmQA_Attachment.tbnCameraAttachment_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
End Class
