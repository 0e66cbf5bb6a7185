' Edits one supplier accreditation in a modal dialog. The caller opens it through the ShowDialog
' overload, which stores the user, supplier and accreditation ID that LoadData and every handler
' read. LoadData either starts a new Accreditation or loads an existing one and fills the
' controls. The select and clear buttons change the Logo and Certificate bytes on that object
' directly, and each button's enabled state follows whether those bytes are present. Control
' values reach the object only when Save is clicked; it copies them, calls Accreditation.Save and
' sets DialogResult to OK.
Imports System.IO
Imports DalviTra

Public Class frmAccreditation_Detail
    ''' <summary>
    ''' Recorded as LastModifiedBy on save and passed to Log.Exception by every handler.
    ''' </summary>
    Protected Property CurrentUser As User
    Protected Property Supplier As Supplier
    Protected Property Accreditation As Accreditation
    ''' <summary>
    ''' Guid.Empty means a new accreditation; any other value is loaded from storage.
    ''' </summary>
    Protected Property AccreditationID As Guid
    ''' <summary>
    ''' Runs LoadData before the form is shown. MyBase.ShowDialog then raises Load, which runs
    ''' LoadData a second time with the same stored values.
    ''' </summary>
    Public Overloads Function ShowDialog(User_ As User, Supplier_ As Supplier, AccreditationID_ As Guid) As DialogResult
        Try
            Me.CurrentUser = User_
            Me.Supplier = Supplier_
            Me.AccreditationID = AccreditationID_
            LoadData()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Supplier_Maintenance.frmAccreditation_Detail.ShowDialog", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(Me.CurrentUser, ex)
        End Try
        ' Reached even when loading failed, so the dialog still opens after the error message.
        Return MyBase.ShowDialog
    End Function

    Private Sub frmAccreditations_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LoadData()
    End Sub

    Private Sub LoadData()
        Dim MemStream As MemoryStream
        Try
            ' New record: the dates default to today and one year after today, for example a start
            ' on the first of a month gives an end on the same day of the month a year later.
            If Me.AccreditationID = Guid.Empty Then
                Me.Accreditation = New Accreditation
                Me.lblAccreditations.Text = "New Accrediatation"
                Me.dtpStartDate.Value = Today.Date
                Me.dtpEndDate.Value = Today.AddYears(1).Date
            Else
                ' The second argument of the Accreditation constructor is passed as True; the
                ' loaded values then fill the controls.
                Me.Accreditation = New Accreditation(Me.AccreditationID, True)
                Me.lblAccreditations.Text = Me.Accreditation.Name
                Me.txtName.Text = Me.Accreditation.Name
                Me.dtpStartDate.Value = Me.Accreditation.StartDate
                Me.dtpEndDate.Value = Me.Accreditation.EndDate
                Me.chkActive.Checked = Me.Accreditation.Active
                If Not Me.Accreditation.Logo Is Nothing Then
                    ' The stream is left open because an image created by Image.FromStream reads
                    ' from its stream for as long as the image exists.
                    MemStream = New MemoryStream(Me.Accreditation.Logo)
                    Me.picLogo.Image = Image.FromStream(MemStream)
                    Me.cmdClearLogo.Enabled = True
                End If
                If Not Me.Accreditation.Certificate Is Nothing Then
                    Me.cmdViewCertificate.Enabled = True
                    Me.cmdClearCertificate.Enabled = True
                End If

                ' Called by hand so the indicator lights match the loaded name, since assigning
                ' txtName.Text before the form is shown still leaves the lights unset otherwise.
                txtName_TextChanged(Me, New System.EventArgs)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Supplier_Maintenance.frmAccreditation_Detail.LoadData", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Try
            Me.Accreditation.Active = Me.chkActive.Checked
            Me.Accreditation.EndDate = Me.dtpEndDate.Value
            ' Save stamps both the time and the current user's ID on every save, including
            ' unchanged records.
            Me.Accreditation.LastModified = Date.Now
            Me.Accreditation.LastModifiedBy = Me.CurrentUser.ID
            Me.Accreditation.Name = Me.txtName.Text
            Me.Accreditation.StartDate = Me.dtpStartDate.Value
            Me.Accreditation.Supplier = Me.Supplier.ID
            ' A stored logo goes through Common_Tasks.Images.ResizeImage with 500 on each save,
            ' not only when a new logo was chosen.
            If Not Me.Accreditation.Logo Is Nothing Then
                Me.Accreditation.Logo = Common_Tasks.Images.ResizeImage(Me.Accreditation.Logo, 500)
            End If
            Me.Accreditation.Save()
            ' Setting DialogResult closes the modal form. On an exception it stays unset, so the
            ' dialog remains open for correction.
            Me.DialogResult = DialogResult.OK
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Supplier_Maintenance.frmAccreditation_Detail.cmdSave_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdSelectLogo_Click(sender As Object, e As EventArgs) Handles cmdSelectLogo.Click
        Dim ImageFile As OpenFileDialog
        Try
            'Select Image to use
            ImageFile = New OpenFileDialog
            ImageFile.Filter = "Image Files(*.BMP;*.JPG;*.GIF;*.PNG)|*.BMP;*.JPG;*.GIF;*.PNG|All files (*.*)|*.*"
            ImageFile.Multiselect = False
            ImageFile.Title = "Select Image"
            If ImageFile.ShowDialog = Windows.Forms.DialogResult.OK Then
                If File.Exists(ImageFile.FileName) Then
                    Dim msStream As New MemoryStream(File.ReadAllBytes(ImageFile.FileName))
                    ' The old image is disposed only after the PictureBox holds the new one, so
                    ' the control never shows a disposed image.
                    Dim oldImage As Image = Me.picLogo.Image
                    ' If the chosen file is not an image, FromStream throws here before Logo is
                    ' assigned, so the previous logo stays.
                    Me.picLogo.Image = Image.FromStream(msStream)
                    Me.Accreditation.Logo = msStream.ToArray
                    If oldImage IsNot Nothing Then oldImage.Dispose()
                End If
            End If
            ' Runs even when the file dialog was cancelled, so an existing logo keeps the clear
            ' button enabled.
            If Not Me.Accreditation.Logo Is Nothing Then
                Me.cmdClearLogo.Enabled = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Supplier_Maintenance.frmAccreditation_Detail.cmdSelectLogo_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdSelectCertificate_Click(sender As Object, e As EventArgs) Handles cmdSelectCertificate.Click
        Dim CertificateFile As OpenFileDialog
        Try
            'Select Certificate to use
            CertificateFile = New OpenFileDialog
            CertificateFile.Filter = "All files (*.*)|*.*"
            CertificateFile.Multiselect = False
            CertificateFile.Title = "Select File"
            If CertificateFile.ShowDialog = Windows.Forms.DialogResult.OK Then
                If File.Exists(CertificateFile.FileName) Then
                    ' SafeFileName holds only the name without its folder; it becomes the temp
                    ' file name when the certificate is viewed.
                    Me.Accreditation.CertificateFileName = CertificateFile.SafeFileName
                    Me.Accreditation.Certificate = File.ReadAllBytes(CertificateFile.FileName)
                End If
            End If
            If Not Me.Accreditation.Certificate Is Nothing Then
                Me.cmdViewCertificate.Enabled = True
                Me.cmdClearCertificate.Enabled = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Supplier_Maintenance.frmAccreditation_Detail.cmdSelectCertificate_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdViewCertificate_Click(sender As Object, e As EventArgs) Handles cmdViewCertificate.Click
        Dim FullFileName As String
        Try
            ' VB string equality treats Nothing as equal to String.Empty, so a missing name also
            ' skips viewing.
            If Not Me.Accreditation.CertificateFileName = String.Empty Then
                ' Path.GetTempPath ends with a directory separator, so plain concatenation yields
                ' a valid path.
                FullFileName = String.Format("{0}{1}", Path.GetTempPath, Me.Accreditation.CertificateFileName)
                File.WriteAllBytes(FullFileName, Me.Accreditation.Certificate)
                System.Diagnostics.Process.Start(FullFileName)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Supplier_Maintenance.frmAccreditation_Detail.cmdViewCertificate_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub

    Private Sub frmAccreditation_Detail_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Disposing on close means this instance cannot be shown again; callers need a new form
        ' each time.
        MyBase.Dispose()
    End Sub

    Private Sub cmdClearCertificate_Click(sender As Object, e As EventArgs) Handles cmdClearCertificate.Click
        Try
            ' The bytes are cleared only when a file name is recorded, but both buttons are
            ' disabled either way.
            If Not Me.Accreditation.CertificateFileName = String.Empty Then
                Me.Accreditation.Certificate = Nothing
                Me.Accreditation.CertificateFileName = String.Empty
            End If
            Me.cmdViewCertificate.Enabled = False
            Me.cmdClearCertificate.Enabled = False
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Supplier_Maintenance.frmAccreditation_Detail.cmdClearCertificate_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdClearLogo_Click(sender As Object, e As EventArgs) Handles cmdClearLogo.Click
        Try
            ' A logo with bytes clears both the stored data and the displayed picture.
            If Me.Accreditation.Logo.Length > 0 Then
                Me.Accreditation.Logo = Nothing
                Me.picLogo.Image = Nothing
            End If
            Me.cmdClearLogo.Enabled = False
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Supplier_Maintenance.frmAccreditation_Detail.cmdClearLogo_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub

    Private Sub txtName_TextChanged(sender As Object, e As EventArgs) Handles txtName.TextChanged
        Try
            ' Whitespace-only names count as empty and show the red lights.
            If Me.txtName.Text.Trim <> String.Empty Then
                Me.imgName_Left.Image = My.Resources.GreenLight_Left
                Me.imgName_Right.Image = My.Resources.GreenLight_Right
            Else
                Me.imgName_Left.Image = My.Resources.RedLight_Left
                Me.imgName_Right.Image = My.Resources.RedLight_Right
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Supplier_Maintenance.frmAccreditation_Detail.txtName_TextChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub
End Class
