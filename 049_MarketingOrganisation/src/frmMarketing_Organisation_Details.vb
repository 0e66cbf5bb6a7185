''' <summary>
''' Edits one marketing organisation record in a modal dialog: the name, XML root, despatch XML
''' flag, notification email and separate inbound and outbound FTP settings. The caller must open it
''' through the ShowDialog overload that takes a user and the record, which stores both before the
''' base dialog runs, so the Load handler can fill the boxes from the record. The name box drives a
''' red or green indicator. Save copies every box back onto the record, persists it and closes with
''' OK only when a name is present. Each handler catches exceptions, shows the message and logs it
''' against the stored user.
''' </summary>
Public Class frmMarketing_Organisation_Details

    ''' <summary>
    ''' User passed to ShowDialog, used only to attribute logged exceptions; it is Nothing until
    ''' that overload runs.
    ''' </summary>
    Protected CurrentUser As DalviTra.User

    ''' <summary>
    ''' Record being edited, both the source for Load and the target of Save; an ID of Guid.Empty
    ''' marks a record not yet stored.
    ''' </summary>
    Protected Marketing_Organisation As DalviTra.Marketing_Org

    ''' <summary>
    ''' Shadows the base ShowDialog, so calling it through a Form reference skips these assignments;
    ''' the record would then be Nothing and Load would fail on its first access, landing in its
    ''' Catch.
    ''' </summary>
    Public Shadows Function ShowDialog(User_ As DalviTra.User, Marketing_Organisation_ As DalviTra.Marketing_Org) As DialogResult
        Me.Marketing_Organisation = Marketing_Organisation_
        CurrentUser = User_

        ' The fields must be set before this call, because the base call raises Load, which reads
        ' them.
        Return MyBase.ShowDialog()

    End Function

    Private Sub frmMarketing_Organisation_Details_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        MyBase.Dispose()
    End Sub
    Private Sub frmMarketing_Organisation_Details_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try

            ' A new record gets the title NEW and keeps the boxes as designed; only an existing
            ' record fills them.
            If Marketing_Organisation.ID = Guid.Empty Then
                lblTitle.Text = "NEW"
            Else
                lblTitle.Text = Marketing_Organisation.Name
                ' Setting the name text raises TextChanged, so the indicator lights turn green for
                ' a loaded non-empty name.
                txtName.Text = Marketing_Organisation.Name
                txtXMLRoot.Text = Marketing_Organisation.XMLRoot
                chkDespatchXML.Checked = Marketing_Organisation.DespatchXML
                txtInternalEmailAddress.Text = Marketing_Organisation.InternalEmailAddressNotification

                txtFTPServerAddressInbound.Text = Marketing_Organisation.FTPServerAddressInbound
                txtFTPUserNameInbound.Text = Marketing_Organisation.FTPUserNameInbound
                txtFTPPasswordInbound.Text = Marketing_Organisation.FTPPasswordInbound
                txtFTPDirectoryDownloadSalesOrdersInbound.Text = Marketing_Organisation.FTPDirectoryDownloadOrdersInbound

                txtFTPServerAddressOutbound.Text = Marketing_Organisation.FTPServerAddressOutbound
                txtFTPUserNameOutbound.Text = Marketing_Organisation.FTPUserNameOutbound
                txtFTPPasswordOutbound.Text = Marketing_Organisation.FTPPasswordOutbound
                txtFTPDirectoryUploadDespatchOutbound.Text = Marketing_Organisation.FTPDirectoryUploadDespatchOutbound

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "People_Maintenance.frmMarketing_Organisation.cmdNew_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Logs with the stored user, which is still Nothing if the form was opened without the
            ' shadowing overload.
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub txtName_TextChanged(sender As Object, e As EventArgs) Handles txtName.TextChanged
        Try

            ' Any text of at least one character counts as valid, including spaces only, so " "
            ' shows green.
            If txtName.Text.Length > 0 Then
                imgName_Left.Image = My.Resources.GreenLight_Left
                imgName_Right.Image = My.Resources.GreenLight_Right
            Else
                imgName_Left.Image = My.Resources.RedLight_Left
                imgName_Right.Image = My.Resources.RedLight_Right
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "People_Maintenance.frmMarketing_Organisation.txtName_TextChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub
    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Try

            ' An empty name skips everything: nothing is written to the record, DialogResult is
            ' not set, the dialog stays open and no message is shown.
            If txtName.Text.Length > 0 Then
                Marketing_Organisation.Name = txtName.Text

                ' XML Root changes
                If txtXMLRoot.Text.Length = 0 Then
                    ' Each setting follows this pattern: a blank box stores String.Empty,
                    ' otherwise the box text is stored exactly as typed, without trimming.
                    Marketing_Organisation.XMLRoot = String.Empty
                Else
                    Marketing_Organisation.XMLRoot = txtXMLRoot.Text
                End If

                If txtInternalEmailAddress.Text.Length = 0 Then
                    Marketing_Organisation.InternalEmailAddressNotification = String.Empty
                Else
                    Marketing_Organisation.InternalEmailAddressNotification = txtInternalEmailAddress.Text
                End If

                If txtFTPServerAddressInbound.Text.Length = 0 Then
                    Marketing_Organisation.FTPServerAddressInbound = String.Empty
                Else
                    Marketing_Organisation.FTPServerAddressInbound = txtFTPServerAddressInbound.Text
                End If

                If txtFTPUserNameInbound.Text.Length = 0 Then
                    Marketing_Organisation.FTPUserNameInbound = String.Empty
                Else
                    Marketing_Organisation.FTPUserNameInbound = txtFTPUserNameInbound.Text
                End If

                If txtFTPPasswordInbound.Text.Length = 0 Then
                    Marketing_Organisation.FTPPasswordInbound = String.Empty
                Else
                    Marketing_Organisation.FTPPasswordInbound = txtFTPPasswordInbound.Text
                End If
                If txtFTPDirectoryDownloadSalesOrdersInbound.Text.Length = 0 Then
                    Marketing_Organisation.FTPDirectoryDownloadOrdersInbound = String.Empty
                Else
                    Marketing_Organisation.FTPDirectoryDownloadOrdersInbound = txtFTPDirectoryDownloadSalesOrdersInbound.Text
                End If

                ' Outbound
                If txtFTPServerAddressOutbound.Text.Length = 0 Then
                    Marketing_Organisation.FTPServerAddressOutbound = String.Empty
                Else
                    Marketing_Organisation.FTPServerAddressOutbound = txtFTPServerAddressOutbound.Text
                End If

                If txtFTPUserNameOutbound.Text.Length = 0 Then
                    Marketing_Organisation.FTPUserNameOutbound = String.Empty
                Else
                    Marketing_Organisation.FTPUserNameOutbound = txtFTPUserNameOutbound.Text
                End If

                If txtFTPPasswordOutbound.Text.Length = 0 Then
                    Marketing_Organisation.FTPPasswordOutbound = String.Empty
                Else
                    Marketing_Organisation.FTPPasswordOutbound = txtFTPPasswordOutbound.Text
                End If

                If txtFTPDirectoryUploadDespatchOutbound.Text.Length = 0 Then
                    Marketing_Organisation.FTPDirectoryUploadDespatchOutbound = String.Empty
                Else
                    Marketing_Organisation.FTPDirectoryUploadDespatchOutbound = txtFTPDirectoryUploadDespatchOutbound.Text
                End If

                ' The checkbox is copied directly, with no blank case, because it always holds
                ' True or False.
                Marketing_Organisation.DespatchXML = chkDespatchXML.Checked
                ' All properties are assigned before this call so Save sees the complete edit; if
                ' it throws, the Catch runs, the assignments already made on the record stay, and
                ' the dialog stays open.
                Marketing_Organisation.Save()
                ' On a modal form, setting DialogResult closes it and returns OK to the caller of
                ' ShowDialog; this runs only after Save returns without error.
                DialogResult = Windows.Forms.DialogResult.OK
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "People_Maintenance.frmMarketing_Organisation.cmdSave_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Logging follows the message box, so the entry is written once the user has dismissed
            ' the error.
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub
End Class
