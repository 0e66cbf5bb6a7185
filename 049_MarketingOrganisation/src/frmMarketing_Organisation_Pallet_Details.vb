' A modal dialog for creating or editing one pallet-type entry of a marketing organisation. The
' custom ShowDialog stores the user, organisation and pallet record before the form loads. Load
' fills the pallet combo and, for a saved record, shows its current values. Save writes the combo
' and name back onto that same record object and closes with OK.
Option Strict On

Imports DalviTra

Public Class frmMarketing_Organisation_Pallet_Details

    Protected CurrentUser As User
    Protected Marketing_Organisation As Marketing_Org
    Protected Marketing_Organisation_Pallet As Marketing_Org_PalletType

    ''' <summary>
    ''' The fields must be set before MyBase.ShowDialog raises Load, which reads the pallet record.
    ''' </summary>
    Public Shadows Function ShowDialog(User_ As User, Marketing_Organisation_ As Marketing_Org, Marketing_Organisation_Pallet_ As Marketing_Org_PalletType) As DialogResult
        Marketing_Organisation_Pallet = Marketing_Organisation_Pallet_
        Marketing_Organisation = Marketing_Organisation_
        CurrentUser = User_
        Return MyBase.ShowDialog()
    End Function

    Private Sub frmMarketing_Organisation_Pallet_Details_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' The form is disposed on close, so each instance can be shown only once.
        Dispose()
    End Sub

    Private Sub frmMarketing_Organisation_Pallet_Details_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            cboPallet.DataSource = PalletType.List
            cboPallet.DisplayColumns = "Name"
            cboPallet.ValueMember = "ID"
            ' An empty ID marks a record that has never been saved, so there is nothing to
            ' preselect.
            If Marketing_Organisation_Pallet.ID = Guid.Empty Then
                lblTitle.Text = "NEW"
            Else
                ' This is matched against the combo's ValueMember, the pallet type ID.
                cboPallet.SelectedValue = Marketing_Organisation_Pallet.PalletType
                txtName.Text = Marketing_Organisation_Pallet.MarketingOrg_Pallet
                Dim PT As New PalletType(Marketing_Organisation_Pallet.PalletType)
                lblTitle.Text = PT.Name
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Marketing_Oganisation.frmMarketing_Organisation_Pallet_Details.frmMarketing_Organisation_Pallet_Details_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub txtName_TextChanged(sender As Object, e As EventArgs) Handles txtName.TextChanged
        Try
            ' Any non-empty text, even spaces, turns the indicator green.
            If txtName.Text.Length > 0 Then
                imgName_Left.Image = My.Resources.GreenLight_Left
                imgName_Right.Image = My.Resources.GreenLight_Right
            Else
                imgName_Left.Image = My.Resources.RedLight_Left
                imgName_Right.Image = My.Resources.RedLight_Right
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Marketing_Oganisation.frmMarketing_Organisation_Pallet_Details.txtName_TextChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Try
            ' With an empty name nothing is saved and the dialog stays open silently.
            If txtName.Text.Length > 0 Then
                Marketing_Organisation_Pallet.LastModifiedBy = CurrentUser.ID
                Marketing_Organisation_Pallet.MarketingOrg = Marketing_Organisation.ID
                Marketing_Organisation_Pallet.PalletType = CType(cboPallet.SelectedValue, Guid)
                Marketing_Organisation_Pallet.MarketingOrg_Pallet = txtName.Text
                Marketing_Organisation_Pallet.Save()
                ' This is reached only if Save did not throw; setting it closes the modal dialog
                ' and returns OK to the caller.
                DialogResult = DialogResult.OK
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Marketing_Oganisation.frmMarketing_Organisation_Pallet_Details.cmdSave_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

End Class
