''' <summary>
''' Edits one field-labour crop: either an existing crop handed to ShowDialog, or a freshly
''' constructed one from Show. On load the form notes whether the crop's ID is empty and, if not,
''' fills the inputs from the crop. Saving copies the inputs back onto the crop and saves it
''' locally. When a FieldLabour partner setting exists, it then builds a matching Field_Crop with
''' the same ID and awaits its save. A flag blocks overlapping saves, and the form returns OK only
''' after every save it attempts succeeds.
''' </summary>
Public Class frmFieldLabour_Crops_Detail

#Region "Properties"

    Public Property CurrentUser As DalviTra.User
    Protected Property FieldLabour_Crop As DalviTra.FieldLabour_Crop
    Private Opened_As_New As Boolean
    ''' <summary>
    ''' Guards cmdSave_Click against re-entry while its Await is pending; a second click in that
    ''' window returns at once.
    ''' </summary>
    Private isSaving As Boolean

#End Region

#Region "Methods"

    ''' <summary>
    ''' The crop is taken as given rather than loaded, so Load decides new versus existing purely
    ''' from its ID.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal User As DalviTra.User, ByVal FieldLabour_Crop_ As DalviTra.FieldLabour_Crop) As System.Windows.Forms.DialogResult
        Me.CurrentUser = User
        Me.FieldLabour_Crop = FieldLabour_Crop_

        Return MyBase.ShowDialog()

    End Function

    ''' <summary>
    ''' Modeless use always edits a newly constructed crop, never one supplied by the caller.
    ''' </summary>
    Public Overloads Sub Show(ByVal User As DalviTra.User)
        Me.CurrentUser = User
        Me.FieldLabour_Crop = New DalviTra.FieldLabour_Crop
        MyBase.Show()
    End Sub

#End Region

    Private Sub frmFieldLabour_Crops_Detail_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try

            ' FieldLabour_Crop must be set before the form loads. Show(User) sets it to a new crop.
            Opened_As_New = Me.FieldLabour_Crop.ID = Guid.Empty
            ' A new crop leaves the inputs blank and only shows a placeholder caption.
            If Me.FieldLabour_Crop.ID = Guid.Empty Then
                Me.lblCrop.Text = My.Resources.Strings.Field_Labour_Crop_New

            Else
                Me.lblCrop.Text = Me.FieldLabour_Crop.Name
                Me.txtCropName.Text = Me.FieldLabour_Crop.Name
                Me.txtExternalCode.Text = Me.FieldLabour_Crop.ExternalCode
                Me.chkEnabled.Checked = Me.FieldLabour_Crop.Enabled
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "External.Export_Accounts.frmFieldLabour_Crops_Detail_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click

        ' Cancel discards edits; the crop is untouched because input values are copied onto it
        ' only in cmdSave_Click.
        Me.Dispose()

    End Sub

    Private Sub frmFieldLabour_Crops_Detail_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        ' Releases the form after any close, including the Close that follows a successful save.
        Me.Dispose()

    End Sub

    Private Sub txtCropName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCropName.TextChanged

        Try

            ' Only an empty box turns the indicator red; text of just spaces still counts,
            ' matching the length check on save.
            If Me.txtCropName.Text.Length > 0 Then

                Me.imgName_Left.Image = My.Resources.GreenLight_Left
                Me.imgName_Right.Image = My.Resources.GreenLight_Right

            Else

                Me.imgName_Left.Image = My.Resources.RedLight_Left
                Me.imgName_Right.Image = My.Resources.RedLight_Right

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "External.Export_Accounts.frmFieldLabour_Crops_Detail.txtTaskName_TextChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(Me.CurrentUser, ex)
        End Try

    End Sub

    Private Async Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click

        If isSaving Then Exit Sub
        isSaving = True
        Try

            If Me.txtCropName.Text.Length = 0 Then

                ' An empty name skips saving without a message; Finally still clears isSaving so
                ' another click works.
                Exit Try

            End If

            Dim NewRecordFromExternal As Boolean = False

            ' Taken when the dialog loaded, so the partner copy is told whether the crop was opened
            ' as new, even on a retry after the local save gave it an ID.
            If Opened_As_New Then

                NewRecordFromExternal = True

            End If

            Me.FieldLabour_Crop.Name = Me.txtCropName.Text
            Me.FieldLabour_Crop.ExternalCode = Me.txtExternalCode.Text
            Me.FieldLabour_Crop.LastModifiedBy = Me.CurrentUser.ID
            Me.FieldLabour_Crop.Enabled = Me.chkEnabled.Checked
            ' The local save runs first, so the partner copy below reuses the crop's ID.
            Me.FieldLabour_Crop.Save()

            '' sync with partner / fieldlabour
            Dim partnerID As String = DalviTra.Settings.Setting("FieldLabourPartner", False)

            ' A blank partner setting skips the sync; otherwise the setting must parse as a Guid,
            ' or New Guid throws after the local save has already happened.
            If Not String.IsNullOrWhiteSpace(partnerID) Then

                Dim cp = New Eldadex.Field.Labour.Common.Data.API.Field_Crop
                cp.ID = Me.FieldLabour_Crop.ID
                cp.Name = Me.FieldLabour_Crop.Name
                cp.ExternalCode = Me.FieldLabour_Crop.ExternalCode
                cp.Partner = New Guid(partnerID)
                cp.NewRecordFromExternal = NewRecordFromExternal
                cp.Enabled = Me.FieldLabour_Crop.Enabled

                ' If this fails, the handler reports it, the local save stays in place and the
                ' form stays open for a retry.
                Await cp.Save()

            End If

            '' sync with partner / fieldlabour

            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            ' Reached only when every save attempted above has succeeded.
            Me.Close()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "External.Export_Accounts.frmFieldLabour_Croips_Detail.cmdSave_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(Me.CurrentUser, ex)
        Finally
            isSaving = False
        End Try

    End Sub


End Class
