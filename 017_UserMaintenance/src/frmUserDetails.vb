Imports DalviTra

''' <summary>
''' One application user: the account's details, its password and the roles it holds. Opened by
''' frmUserList through the default instance: plain ShowDialog for a new user, ShowDialog(ID, User)
''' for an existing one. Returns DialogResult.OK once the user is saved.
''' </summary>
Public Class frmUserDetails
  ''' <summary>The user shown; left empty by a plain ShowDialog, which makes a new user.</summary>
  Private UserID As Guid = Guid.Empty

  ''' <summary>The user at the keyboard, who adds the roles and is logged against.</summary>
  Private CurrentUser As DalviTra.User

  Private Details As DalviTra.User

  ''' <summary>
  ''' Opens an existing user. When no user is passed, the one the user list was opened by is used.
  ''' </summary>
  Public Overloads Function ShowDialog(ID As Guid, User_ As DalviTra.User) As DialogResult
    UserID = ID
    CurrentUser = User_
    Return MyBase.ShowDialog()
  End Function

  Private Sub frmUserDetails_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    Try
      Cursor = Cursors.WaitCursor
      If CurrentUser Is Nothing Then CurrentUser = frmUserList.CurrentUser

      If UserID = Guid.Empty Then
        ' A new user starts enabled, with a password to be given.
        Details = New DalviTra.User
        lblUser.Text = "NEW USER"
        chkEnabled.Checked = True
      Else
        ' The password boxes stay empty: left empty, the password is kept.
        Details = New DalviTra.User(UserID)
        txtUsername.Text = Details.Username
        txtName.Text = Details.Name
        txteMailAddress.Text = Details.eMailAddress
        chkEnabled.Checked = Details.Enabled
        chkFieldUser.Checked = Details.Field_User
        lblUser.Text = Details.Username.ToUpper
      End If

      LoadRoles()
    Catch ex As Exception
      MessageBox.Show(ex.Message, "User_Maintenance.frmUserDetails.frmUserDetails_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
      Log.Exception(CurrentUser, ex)
    Finally
      Cursor = Cursors.Arrow
    End Try
  End Sub

  Private Sub frmUserDetails_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
    ' Disposed on close, so the next use of the default instance is a new, empty form.
    MyBase.Dispose()
  End Sub

  ''' <summary>
  ''' One row for each role there is: Assigned and Admin as the user holds it, with the ID of the
  ''' user's role record (empty when not held) kept hidden for the save.
  ''' </summary>
  Private Sub LoadRoles()
    Dim Roles As New DataTable("tblRoles")
    Roles.Columns.Add("ID", GetType(Guid))
    Roles.Columns.Add("UserRole", GetType(Guid))
    Roles.Columns.Add("HeldAdmin", GetType(Boolean))
    Roles.Columns.Add("Role", GetType(String))
    Roles.Columns.Add("Assigned", GetType(Boolean))
    Roles.Columns.Add("Admin", GetType(Boolean))

    Dim Held As New DataTable
    If Details.ID <> Guid.Empty Then Held = User_Roles.List(Details.ID)

    For Each Role As DataRow In Authentication_Roles.List.Rows
      Dim Row As DataRow = Roles.NewRow
      Row("ID") = Role("ID")
      Row("Role") = Role("Role")
      Row("UserRole") = Guid.Empty
      Row("HeldAdmin") = False
      Row("Assigned") = False
      Row("Admin") = False
      For Each HeldRole As DataRow In Held.Rows
        If String.Equals(HeldRole("Role").ToString, Role("Role").ToString, StringComparison.OrdinalIgnoreCase) Then
          Row("UserRole") = HeldRole("ID")
          Row("HeldAdmin") = HeldRole("Admin")
          Row("Assigned") = True
          Row("Admin") = HeldRole("Admin")
        End If
      Next
      Roles.Rows.Add(Row)
    Next

    dgRoles.DataSource = Roles
    dgRoles.Columns("ID").Visible = False
    dgRoles.Columns("UserRole").Visible = False
    dgRoles.Columns("HeldAdmin").Visible = False
    dgRoles.Columns("Role").ReadOnly = True
    dgRoles.Columns("Role").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
  End Sub

  Private Async Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
    Try
      If txtUsername.Text.Trim = String.Empty Then
        MessageBox.Show("Please enter the username.", "Username required", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        txtUsername.Focus()
      ElseIf txtName.Text.Trim = String.Empty Then
        MessageBox.Show("Please enter the user's name.", "Name required", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        txtName.Focus()
      ElseIf Details.ID = Guid.Empty And txtPassword.Text = String.Empty Then
        MessageBox.Show("Please enter a password for the new user.", "Password required", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        txtPassword.Focus()
      ElseIf txtPassword.Text <> txtConfirmPassword.Text Then
        MessageBox.Show("The password and its confirmation do not match.", "Password", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        txtConfirmPassword.Focus()
      Else
        Cursor = Cursors.WaitCursor
        Details.Username = txtUsername.Text.Trim
        Details.Name = txtName.Text.Trim
        Details.eMailAddress = txteMailAddress.Text.Trim
        Details.Enabled = chkEnabled.Checked
        Details.Field_User = chkFieldUser.Checked

        Dim NewPassword As Boolean = txtPassword.Text <> String.Empty
        If NewPassword Then
          ' Passwords are kept as version 2, an Argon2 hash with its salt.
          Details.PasswordVersion = 2
          Details.Password = txtPassword.Text
        End If

        If Details.ID = Guid.Empty Then
          ' A new user's password is stored by Save itself, once the user has an ID.
          Await Details.Save(False)
        Else
          Await Details.Save(NewPassword)
          If NewPassword Then Await Details.ChangePassword()
        End If

        SaveRoles()
        Me.DialogResult = DialogResult.OK
      End If
    Catch ex As Exception
      MessageBox.Show(ex.Message, "User_Maintenance.frmUserDetails.cmdSave_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
      Log.Exception(CurrentUser, ex)
    Finally
      Cursor = Cursors.Arrow
    End Try
  End Sub

  ''' <summary>
  ''' Adds the roles ticked and removes those unticked. A role whose Admin tick changed is
  ''' removed and added again, as a user's role is only ever inserted or deleted.
  ''' </summary>
  Private Sub SaveRoles()
    dgRoles.EndEdit()
    For Each Row As DataGridViewRow In dgRoles.Rows
      Dim Assigned As Boolean = CBool(Row.Cells("Assigned").Value)
      Dim Admin As Boolean = CBool(Row.Cells("Admin").Value)
      Dim Held As Guid = CType(Row.Cells("UserRole").Value, Guid)
      Dim Changed As Boolean = Admin <> CBool(Row.Cells("HeldAdmin").Value)

      If Held <> Guid.Empty And (Not Assigned Or Changed) Then
        Dim Removed As New User_Roles With {.ID = Held}
        Removed.Delete()
      End If
      If Assigned And (Held = Guid.Empty Or Changed) Then
        Dim Added As New User_Roles With {.User = Details.ID, .Role = CType(Row.Cells("ID").Value, Guid), .AddedBy = CurrentUser.ID, .Admin = Admin}
        Added.Save()
      End If
    Next
  End Sub

End Class
