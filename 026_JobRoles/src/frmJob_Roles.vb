''' <summary>
''' Shows job roles in a grid and lets the user filter, search, add and edit them. Callers use the
''' ShowDialog or Show overloads, which set the user and owner and copy the owner's window state.
''' The Load handler then closes the form unless a user is set and that user holds the Admin or HR
''' role. LoadData binds the grid to DalviTra.Job_Roles.List, filtered by the Enabled checkbox, and
''' AddFormatToColumns hides Guid columns and appends a filler column. After the detail dialog
''' closes for a new or edited role, the grid is reloaded.
''' </summary>
Public Class frmJob_Roles
    Private _CurrentUser As DalviTra.User

    Public Property CurrentUser As DalviTra.User
        Get
            Return _CurrentUser
        End Get
        Set(value As DalviTra.User)
            _CurrentUser = value
        End Set
    End Property

    ''' <summary>
    ''' The user and owner are set before MyBase.ShowDialog because the Load handler runs inside
    ''' that call and reads CurrentUser. A null _Owner fails here, before the form opens.
    ''' </summary>
    Public Overloads Function ShowDialog(_Owner As Form, _CurrentUser As DalviTra.User) As DialogResult
        Me.CurrentUser = _CurrentUser
        Me.Owner = _Owner
        Me.WindowState = _Owner.WindowState
        Return MyBase.ShowDialog()
    End Function
    ''' <summary>
    ''' Works in the same order as ShowDialog, but returns at once and gives the caller no result.
    ''' </summary>
    Public Overloads Sub Show(_Owner As Form, _CurrentUser As DalviTra.User)
        Me.CurrentUser = _CurrentUser
        Me.Owner = _Owner
        Me.WindowState = _Owner.WindowState
        MyBase.Show()
    End Sub
    Private Sub frmJob_Roles_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            'Security
            If CurrentUser Is Nothing Then
                MessageBox.Show(My.Resources.Strings.Security_Startup_Body, My.Resources.Strings.Security_Startup_Caption, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Me.Close()
                Exit Sub
            Else
                ' Access is refused only when both role checks fail, so a user holding just Admin
                ' or just HR gets in.
                If Not CurrentUser.IsInRole("Admin") AndAlso Not CurrentUser.IsInRole("HR") Then
                    MessageBox.Show(My.Resources.Strings.Security_Check_Body, My.Resources.Strings.Security_Check_Caption, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Me.Close()
                    Exit Sub
                End If
            End If

            ' Reached only after the security checks pass, so a refused user never queries data.
            ' If it throws, the KeyUp handler below is never attached.
            LoadData()


            'Add Key up for DataGridview
            AddHandler dgJobRoles.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp

        Catch ex As Exception
            MessageBox.Show($"{ex.Message}{Environment.NewLine}({NameOf(frmJob_Roles_Load)}.Load)")
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub
    Private Sub LoadData()
        Try
            'Bind the dataGrid
            dgJobRoles.DataSource = DalviTra.Job_Roles.List(chkEnabled.Checked, Nothing).DefaultView

            'Format the Grid
            AddFormatToColumns()

        Catch ex As Exception
            ' Errors go back to the calling handler, which shows and logs them.
            Throw ex
        End Try
    End Sub
    Private Sub AddFormatToColumns()
        Try
            'Init
            If dgJobRoles.Columns Is Nothing OrElse dgJobRoles.Columns.Count <= 0 Then
                Exit Sub
            End If
            For Each Col As DataGridViewColumn In dgJobRoles.Columns
                If Col.ValueType Is GetType(Guid) Then
                    Col.Visible = False
                End If
            Next
            ' Checked by name so that repeated reloads add at most one spacer. Its Fill mode makes
            ' it take up the leftover width.
            If dgJobRoles.Columns("Spacer") Is Nothing Then
                Dim columnA = New DataGridViewTextBoxColumn()
                columnA.Name = "Spacer"
                columnA.HeaderText = String.Empty
                columnA.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                dgJobRoles.Columns.Add(columnA)
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub cmdNew_Click(sender As Object, e As EventArgs) Handles cmdNew.Click
        Try
            ' A new Job_Roles object is handed to the detail dialog. The grid reloads when the
            ' dialog closes, whatever its result.
            Dim obj_Job_Roles As New DalviTra.Job_Roles()
            Dim Detail As New frmJobRoles_Detail()
            Detail.ShowDialog(CurrentUser, obj_Job_Roles)
            LoadData()
        Catch ex As Exception
            MessageBox.Show($"{ex.Message}{Environment.NewLine}({NameOf(frmJob_Roles_Load)}.{NameOf(cmdNew_Click)})")
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdEdit_Click(sender As Object, e As EventArgs) Handles cmdEdit.Click
        Try
            Dim obj_Job_Roles As DalviTra.Job_Roles
            Dim _ID As Guid
            ' Uses the current row, or the first row when none is current, and stops with a
            ' message when the grid is empty. An ID cell that is empty or not a Guid raises an
            ' exception, which is shown and logged below.
            If dgJobRoles.CurrentRow IsNot Nothing Then
                _ID = New Guid(dgJobRoles.CurrentRow.Cells("ID").Value.ToString())
            ElseIf dgJobRoles.Rows.Count > 0 Then
                _ID = New Guid(dgJobRoles.Rows(0).Cells("ID").Value.ToString())
            Else
                MessageBox.Show(My.Resources.Strings.NoRecordsPresentToEdit, My.Resources.Strings.NoRecordsPresentToEditCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            obj_Job_Roles = New DalviTra.Job_Roles(_ID)
            Dim Detail As New frmJobRoles_Detail()
            Detail.ShowDialog(CurrentUser, obj_Job_Roles)
            LoadData()
        Catch ex As Exception
            MessageBox.Show($"{ex.Message}{Environment.NewLine}({NameOf(frmJob_Roles_Load)}.{NameOf(cmdEdit_Click)})")
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub chkEnabled_CheckedChanged(sender As Object, e As EventArgs) Handles chkEnabled.CheckedChanged
        Try
            ' Reloads with the new Enabled filter passed to Job_Roles.List.
            LoadData()
        Catch ex As Exception
            MessageBox.Show($"{ex.Message}{Environment.NewLine}({NameOf(frmJob_Roles_Load)}.{NameOf(chkEnabled_CheckedChanged)})")
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdSearch_Click(sender As Object, e As EventArgs) Handles cmdSearch.Click
        Try
            Cursor = Cursors.WaitCursor
            ' DataSource is set only by LoadData, to a DataView, so the cast holds. The row filter
            ' expression comes from WELTERA_Functions.Search applied to the view and the search
            ' text.
            If dgJobRoles.DataSource IsNot Nothing Then
                Dim _DataView As DataView = CType(dgJobRoles.DataSource, DataView)
                _DataView.RowFilter = DalviTra.WELTERA_Functions.Search(_DataView, txtSearch.Text)
            End If
            txtSearch.Focus()
        Catch ex As Exception
            MessageBox.Show($"{ex.Message}{Environment.NewLine}({NameOf(frmJob_Roles_Load)}.{NameOf(cmdSearch_Click)})")
            DalviTra.Log.Exception(CurrentUser, ex)
        Finally
            ' Runs even when the search fails, so the wait cursor is always cleared.
            Cursor = Cursors.Arrow
        End Try
    End Sub

    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub
End Class
