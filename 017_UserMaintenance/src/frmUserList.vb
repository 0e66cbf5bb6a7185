' Shows user accounts in a grid so an administrator can add, edit, delete, search and view a log.
' Callers pass the acting user to the Show or ShowDialog overload, which stores it in shared
' CurrentUser before the form loads. Load closes the form unless that user is present and in the
' Admin role. The checkbox handler binds the grid, and the add, edit and delete paths call it
' again to refresh. Search filters whatever DataView is bound, and the log button swaps in a
' different table.
Imports DalviTra
Imports System.Windows.Forms

Public Class frmUserList
  ''' <summary>
  ''' Shared, so the value outlives any one form and is read by Load and by every Log.Exception
  ''' call.
  ''' </summary>
  Public Shared Property CurrentUser As User

  Public Overloads Function ShowDialog(User As DalviTra.User) As DialogResult
    ' Set before MyBase.ShowDialog because Load runs while the form is being shown and checks this
    ' value.
    CurrentUser = User
    Return MyBase.ShowDialog
  End Function

  Public Overloads Sub Show(User As DalviTra.User)
    CurrentUser = User
    MyBase.Show()
  End Sub

  Private Sub frmUserList_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    Try
      Cursor = Cursors.WaitCursor
      If Debugger.IsAttached Then
        Dim Encryption As New DalviTra.Encryption(New Guid("00000000-0000-0000-0000-000000000000"))
      End If

      ' Nothing here means the form was opened without these overloads, so it closes and Exit Sub
      ' skips binding the grid.
      If CurrentUser Is Nothing Then
        MessageBox.Show(Template.TemplateValue("Application_Invalid_StartUp"), "Invalid start up", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Me.Close()
        Exit Sub
      ElseIf Not CurrentUser.IsInRole("Admin") Then
        MessageBox.Show(Template.TemplateValue("Application_Access_Denied"), "Access Denied", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Me.Close()
        Exit Sub
      End If

      ' The first fill reuses the checkbox handler, and the KeyUp handler is attached only when
      ' the role checks pass.
      chkActiveUsersOnly_CheckedChanged(Me, e)
      AddHandler dgUsers.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp
    Catch ex As Exception
      MessageBox.Show("An error as occured during startup, please try again", "UserMaintenance.frmUserList.frmUserList_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
      Log.Exception(CurrentUser, ex)
      Me.Close()
    Finally
      Cursor = Cursors.Arrow
    End Try
  End Sub

  Private Sub chkActiveUsersOnly_CheckedChanged(sender As Object, e As EventArgs) Handles chkActiveUsersOnly.CheckedChanged
    Try
      Cursor = Cursors.WaitCursor
      ' The list loads only while the checkbox has a caption; an empty caption leaves the grid
      ' unchanged.
      If chkActiveUsersOnly.Text <> String.Empty Then
        ' Wrapping the table in a DataView gives search a RowFilter to set; a refresh binds a new
        ' view and drops any earlier filter.
        Dim dgUserList As New DataView(User.List(chkActiveUsersOnly.Checked))
        dgUsers.DataSource = dgUserList
        ' Indexing by "ID" and "Name" throws if the table lacks those columns, and the Catch below
        ' reports it.
        dgUsers.Columns("ID").Visible = False
        dgUsers.Columns("Name").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
      End If
    Catch ex As Exception
      MessageBox.Show(ex.Message, "UserMaintenance.frmUserList.chkActiveUsersOnly_CheckedChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
      Log.Exception(CurrentUser, ex)
    Finally
      Cursor = Cursors.Arrow
    End Try
  End Sub

  Private Sub cmdNew_Click(sender As Object, e As EventArgs) Handles cmdNew.Click
    Try
      ' The grid reloads only on OK, so a cancelled dialog keeps the current view.
      If frmUserDetails.ShowDialog() = DialogResult.OK Then
        chkActiveUsersOnly_CheckedChanged(Me, e)
      End If
    Catch ex As Exception
      MessageBox.Show(ex.Message, "UserMaintenance.frmUserList.cmdNew_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
      Log.Exception(CurrentUser, ex)
    End Try
  End Sub

  Private Sub cmdEdit_Click(sender As Object, e As EventArgs) Handles cmdEdit.Click
    Try
      If dgUsers.RowCount > 0 Then
        Dim Row As DataGridViewRow
        If dgUsers.CurrentRow IsNot Nothing Then
          Row = dgUsers.CurrentRow
        Else
          Row = dgUsers.Rows(0)
        End If
        ' With no current row, the first row is used; an ID that is not a valid Guid makes New
        ' Guid throw.
        If frmUserDetails.ShowDialog(New Guid(Row.Cells("ID").Value.ToString), Nothing) = DialogResult.OK Then
          chkActiveUsersOnly_CheckedChanged(Me, e)
        End If
      End If
    Catch ex As Exception
      MessageBox.Show(ex.Message, "UserMaintenance.frmUserList.cmdDelete_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
      Log.Exception(CurrentUser, ex)
    End Try
  End Sub

  Private Async Sub cmdDelete_Click(sender As Object, e As EventArgs) Handles cmdDelete.Click
    Try
      If dgUsers.RowCount > 0 Then
        Dim Row As DataGridViewRow
        If dgUsers.CurrentRow IsNot Nothing Then
          Row = dgUsers.CurrentRow
        Else
          Row = dgUsers.Rows(0)
        End If
        Dim User As New User(New Guid(Row.Cells("ID").Value.ToString))
        ' ToLower makes the protected-name check ignore case.
        If User.Username.ToLower = "admin.strator" Then
          MessageBox.Show("The admin user can not be deleted", "Unable to delete", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
          Cursor = Cursors.WaitCursor
          ' Because Delete is awaited, its exceptions reach the Catch, and Finally restores the
          ' cursor only after it finishes.
          Await User.Delete
        End If
        chkActiveUsersOnly_CheckedChanged(Me, e)
      End If
    Catch ex As Exception
      MessageBox.Show(ex.Message, "UserMaintenance.frmUserList.cmdDelete_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
      Log.Exception(CurrentUser, ex)
    Finally
      Cursor = Cursors.Arrow
    End Try
  End Sub

  Private Sub dgUsers_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgUsers.CellDoubleClick
    Try
      cmdEdit_Click(Me, e)
    Catch ex As Exception
      MessageBox.Show(ex.Message, "UserMaintenance.frmUserList.dgUsers_CellContentDoubleClick", MessageBoxButtons.OK, MessageBoxIcon.Error)
      Log.Exception(CurrentUser, ex)
    End Try
  End Sub

  Private Sub cmdSearch_Click(sender As Object, e As EventArgs) Handles cmdSearch.Click
    Dim SQL As New Text.StringBuilder
    Try
      Cursor = Cursors.WaitCursor
      Dim dv As DataView = dgUsers.DataSource
      ' The filter applies to whichever view is bound, including the log table after cmdUserLog.
      dv.RowFilter = WELTERA_Functions.Search(dv, txtSearch.Text)
      txtSearch.Focus()
    Catch ex As Exception
      MessageBox.Show($"{ex.Message}{vbCrLf}({"UserMaintenance.frmUserList.cmdSearch_Click"})")
      Log.Exception(CurrentUser, ex)
    Finally
      Cursor = Cursors.Arrow
    End Try
  End Sub

  Private Sub cmdUserLog_Click(sender As Object, e As EventArgs) Handles cmdUserLog.Click
    Dim dtUserLog As DataTable = User.Log
    ' This replaces the user list, which returns on the next checkbox change or refresh.
    dgUsers.DataSource = New DataView(dtUserLog)
  End Sub

End Class
