' A WinForms dialog for creating or editing a field labour rig. ShowDialog edits the rig it is
' given, and Show starts a blank rig. Load fills the fields unless the rig's ID is empty, and the
' two TextChanged handlers show green or red lights for the required number and name. Saving
' copies the fields back onto the rig and saves it locally. If a partner setting is present, it
' then awaits a cloud record with the same ID before closing with OK.
Imports DalviTra
Imports System.Windows.Forms

Public Class frmFieldLabour_Rigs_Detail

    Public Property CurrentUser As User
    Protected Property FieldLabour_Rig As FieldLabour_Rig
    ''' <summary>
    ''' Guards the Async save handler, so a second click while the cloud save is awaited does
    ''' nothing. It is cleared in the Finally block on every path.
    ''' </summary>
    Private isSaving As Boolean
    ' Taken when the dialog loaded, so it tells whether the dialog opened on a new rig, even on a
    ' retry after the local save gave it an ID.
    Private Opened_As_New As Boolean

    '------------------------------------------------------------------------------------------------------
    Public Overloads Function ShowDialog(ByVal User As User, ByVal FieldLabour_Rig_ As FieldLabour_Rig) As DialogResult

        ' Both fields must be set before MyBase.ShowDialog, because Load runs inside that call and
        ' reads them.
        CurrentUser = User
        FieldLabour_Rig = FieldLabour_Rig_
        Return MyBase.ShowDialog()

    End Function
    '------------------------------------------------------------------------------------------------------
    Public Overloads Sub Show(ByVal User As User)

        CurrentUser = User
        FieldLabour_Rig = New FieldLabour_Rig
        MyBase.Show()

    End Sub
    '------------------------------------------------------------------------------------------------------
    Private Sub frmFieldLabour_Rigs_Detail_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try

            ' Requires FieldLabour_Rig to be set, as ShowDialog does; Show(User) sets it to a new
            ' rig.
            Opened_As_New = FieldLabour_Rig.ID = Guid.Empty
            ' A new rig leaves the text boxes and checkbox at their designer values, so the name
            ' and number lights start however the designer set them.
            If FieldLabour_Rig.ID = Guid.Empty Then
                lblRig.Text = My.Resources.Strings.Field_Labour_Rig_New
            Else
                lblRig.Text = FieldLabour_Rig.Name

                txtRigNumber.Text = FieldLabour_Rig.RigNumber
                txtRigName.Text = FieldLabour_Rig.Name
                txtExternalCode.Text = FieldLabour_Rig.ExternalCode

                chkEnabled.Checked = FieldLabour_Rig.Enabled
            End If

        Catch ex As Exception
            ' Load errors are shown and logged, but the form still opens.
            MessageBox.Show(ex.Message, "External.Export_Accounts.frmFieldLabour_Rigs_Detail_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
    '------------------------------------------------------------------------------------------------------
    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click

        ' Disposes without setting DialogResult, and nothing is copied back onto the rig.
        Me.Dispose()

    End Sub
    '------------------------------------------------------------------------------------------------------
    Private Sub frmFieldLabour_Rigs_Detail_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed

        ' Disposing on close means an instance cannot be shown again; callers need a new form each
        ' time.
        Me.Dispose()

    End Sub
    '------------------------------------------------------------------------------------------------------
    Private Sub txtRigNumber_TextChanged(sender As Object, e As EventArgs) Handles txtRigNumber.TextChanged

        Try

            ' This only sets the indicator. cmdSave_Click checks the same empty-text condition on
            ' its own.
            If txtRigNumber.Text.Length > 0 Then
                imgNumber_Left.Image = My.Resources.GreenLight_Left
                imgNumber_Right.Image = My.Resources.GreenLight_Right
            Else
                imgNumber_Left.Image = My.Resources.RedLight_Left
                imgNumber_Right.Image = My.Resources.RedLight_Right
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "External.Export_Accounts.frmFieldLabour_Rigs_Detail.txtRigNumber_TextChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try


    End Sub
    '------------------------------------------------------------------------------------------------------
    Private Sub txtRigName_TextChanged(sender As Object, e As EventArgs) Handles txtRigName.TextChanged

        Try

            If txtRigName.Text.Length > 0 Then
                imgName_Left.Image = My.Resources.GreenLight_Left
                imgName_Right.Image = My.Resources.GreenLight_Right
            Else
                imgName_Left.Image = My.Resources.RedLight_Left
                imgName_Right.Image = My.Resources.RedLight_Right
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "External.Export_Accounts.frmFieldLabour_Rigs_Detail.txtRigName_TextChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try


    End Sub
    '------------------------------------------------------------------------------------------------------
    Private Async Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        If isSaving Then Exit Sub
        isSaving = True
        Try

            ' An empty number or name exits silently with no message. Finally still clears
            ' isSaving, so the user can correct the field and click again.
            If txtRigNumber.Text.Length = 0 Then Exit Sub
            If txtRigName.Text.Length = 0 Then Exit Sub

            FieldLabour_Rig.RigNumber = txtRigNumber.Text
            FieldLabour_Rig.Name = txtRigName.Text
            FieldLabour_Rig.ExternalCode = txtExternalCode.Text
            ' CurrentUser must be set, as both ShowDialog and Show do, or this line throws.
            FieldLabour_Rig.LastModifiedBy = CurrentUser.ID
            FieldLabour_Rig.Enabled = chkEnabled.Checked

            ' Save field rig to eldadex database
            FieldLabour_Rig.Save()

            ' Save Global Hierarchy
            Dim ExternalPartner As String = Settings.Setting("FieldLabourPartner", False)
            ' A blank or missing partner setting skips the cloud step, so only the local save
            ' happens. A non-blank value that is not in GUID format makes New Guid throw, which is
            ' caught below after the local save has already run.
            If Not String.IsNullOrWhiteSpace(ExternalPartner) Then

                Dim CloudRig = New Eldadex.Field.Labour.Common.Data.API.Field_Rig With {
                    .ID = FieldLabour_Rig.ID,
                    .Name = FieldLabour_Rig.Name,
                    .RigNumber = FieldLabour_Rig.RigNumber,
                    .ExternalCode = FieldLabour_Rig.ExternalCode,
                    .Partner = New Guid(ExternalPartner),
                    .NewRecordFromExternal = Opened_As_New,
                    .Enabled = FieldLabour_Rig.Enabled
                    }

                ' If this throws, the local save is already committed and the dialog stays open,
                ' so clicking Save again repeats both saves.
                Await CloudRig.Save()


            End If

            ' DialogResult is set before Close so the ShowDialog caller receives OK. Close then
            ' raises FormClosed, which disposes the form.
            Me.DialogResult = DialogResult.OK
            Me.Close()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "External.Export_Accounts.frmFieldLabour_Rigs_Detail.cmdSave_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        Finally
            ' Runs after early exits and exceptions alike, so the button never stays locked out.
            isSaving = False
        End Try
    End Sub
    '------------------------------------------------------------------------------------------------------
End Class
