''' <summary>
''' Adds or edits one job role for frmJob_Roles, which opens it with ShowDialog(User, Role): a role
''' whose ID is Guid.Empty is new and is inserted on save. Returns OK once the role is saved.
''' </summary>
Public Class frmJobRoles_Detail
    Public Property CurrentUser As DalviTra.User
    Protected Property Job_Role As DalviTra.Job_Roles

    ''' <summary>
    ''' The user and role are set before the base ShowDialog call, because the Load handler reads them.
    ''' </summary>
    Public Overloads Function ShowDialog(User As DalviTra.User, Role As DalviTra.Job_Roles) As DialogResult
        CurrentUser = User
        Job_Role = Role
        Return MyBase.ShowDialog()
    End Function

    Private Sub frmJobRoles_Detail_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Disposed once closed; callers create a new instance each time.
        Me.Dispose()
    End Sub

    Private Sub frmJobRoles_Detail_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            ' A new role keeps the designer's defaults (enabled); an existing one shows what it holds.
            If Job_Role.ID = Guid.Empty Then
                lblJobRole.Text = My.Resources.Strings.Job_Role_New
            Else
                lblJobRole.Text = Job_Role.Name
                txtName.Text = Job_Role.Name
                txtDescription.Text = Job_Role.Description
                chkEnabled.Checked = Job_Role.Enabled
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Job_Roles.frmJobRoles_Detail.frmJobRoles_Detail_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub txtName_TextChanged(sender As Object, e As EventArgs) Handles txtName.TextChanged
        Try
            ' Same test as cmdSave_Click, so green lights mean a save will proceed.
            If txtName.Text.Trim.Length > 0 Then
                imgName_Left.Image = My.Resources.GreenLight_Left
                imgName_Right.Image = My.Resources.GreenLight_Right
            Else
                imgName_Left.Image = My.Resources.RedLight_Left
                imgName_Right.Image = My.Resources.RedLight_Right
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Job_Roles.frmJobRoles_Detail.txtName_TextChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Try
            ' With no name nothing is saved and the dialog stays open, its lights red.
            If txtName.Text.Trim.Length = 0 Then Exit Sub

            Job_Role.Name = txtName.Text.Trim
            Job_Role.Description = txtDescription.Text
            Job_Role.Enabled = chkEnabled.Checked
            Job_Role.LastModifiedBy = CurrentUser.ID
            ' A name already held (enabled or not) throws and is shown below; the dialog stays open.
            Job_Role.Save()

            Me.DialogResult = DialogResult.OK
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Job_Roles.frmJobRoles_Detail.cmdSave_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub
End Class
