''' <summary>
''' Lists tray types in a grid and lets a signed-in user with the Admin or Stock role search, add,
''' edit and delete them. A caller passes the user through the Show or ShowDialog overloads, which
''' store it in a shared property before the form loads. Load checks that user and role, then calls
''' LoadData, which builds a new DataView from TrayType.List, binds it to the grid and calls
''' AddFormatColumns to format the columns. A successful new, edit or delete, and any change to the
''' active checkbox, calls LoadData again to refresh the grid. Errors in each handler are shown in a
''' message box and logged against the current user.
''' </summary>
Public Class frmTrayType

#Region "Properties"
    ''' <summary>
    ''' Shared, so every instance of this form reads the user stored by the most recent Show or
    ''' ShowDialog call.
    ''' </summary>
    Private Shared _CurrentUser As DalviTra.User
    Public Shared Property CurrentUser() As DalviTra.User
        Get
            Return _CurrentUser
        End Get
        Set(ByVal User As DalviTra.User)
            _CurrentUser = User
        End Set
    End Property

    Protected TrayType As DalviTra.TrayType
    ''' <summary>
    ''' LoadData replaces this view on each reload, and it is the grid's DataSource, so search
    ''' filters apply to it.
    ''' </summary>
    Private dvTrayType As New DataView
#End Region


    ''' <summary>
    ''' The user is stored before the base ShowDialog runs, because Load fires while the form is
    ''' being shown and needs it.
    ''' </summary>
    Public Overloads Function ShowDialog(User As DalviTra.User) As System.Windows.Forms.DialogResult
        CurrentUser = User
        Return MyBase.ShowDialog()
    End Function

    Public Overloads Sub Show(User As DalviTra.User)
        CurrentUser = User
        MyBase.Show()
    End Sub


    Private Sub frmTrayType_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        MyBase.Dispose()
    End Sub

    Private Sub frmTrayType_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Cursor = Cursors.WaitCursor
            If Debugger.IsAttached Then
                'USED FOR DAILY WELTERA_LOGIN GUID
                Dim Encryption As New DalviTra.Encryption(New Guid("F0572ADE-292E-4E5C-A8DA-AAD75281835B"))
            End If

            ' When no user has been stored, the form warns and closes before loading any data.
            If CurrentUser Is Nothing Then
                MessageBox.Show(DalviTra.Template.TemplateValue("Application_Invalid_StartUp"), "Invalid start up", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Me.Close()
                Exit Sub
            ElseIf Not (CurrentUser.IsInRole("Admin") Or CurrentUser.IsInRole("Stock")) Then
                MessageBox.Show(DalviTra.Template.TemplateValue("Application_Access_Denied"), "Access Denied", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Me.Close()
                Exit Sub
            End If

            LoadData(chkActive.Checked)
            ' The key handler is attached once here rather than in LoadData, so repeated reloads
            ' do not attach it again.
            AddHandler dgTrayType.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp
        Catch ex As Exception
            MessageBox.Show(ex.Message, "TrayType_maintenance.frmTrayType.frmTrayType_Load", MessageBoxButtons.OK, MessageBoxIcon.Error) : DalviTra.Log.Exception(CurrentUser, ex)
        Finally
            ' Runs on every path, including the early Close and Exit Sub above, so the wait cursor
            ' is always cleared.
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub

    Protected Sub LoadData(ByVal Active As Boolean)
        Try
            ' The list is fetched using the checkbox's current state, so each reload reflects the
            ' Active filter.
            dvTrayType = New DataView(DalviTra.TrayType.List(chkActive.Checked, Nothing))
            ' An extra empty column is added so AddFormatColumns can set it to fill the leftover
            ' grid width.
            dvTrayType.Table.Columns.Add("Spacer")
            dgTrayType.DataSource = dvTrayType
            dgTrayType.Focus()
            AddFormatColumns()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "TrayType_Maintenance.frmTrayType.LoadData", MessageBoxButtons.OK, MessageBoxIcon.Error) : DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Public Sub AddFormatColumns()
        Try
            ' The spacer is only stretched and its header cleared when the grid has rows.
            If dgTrayType.Rows.Count > 0 Then
                dgTrayType.Columns("Spacer").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                dgTrayType.Columns("Spacer").HeaderText = String.Empty
            End If

            'ID Field invisible
            For Each COLUMN As DataGridViewColumn In dgTrayType.Columns
                ' Any column of type Guid, including the ID column, is hidden but its cells can
                ' still be read by Edit and Delete.
                If COLUMN.ValueType Is GetType(Guid) Then
                    COLUMN.Visible = False
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "TrayType_Maintenance.frmTrayType.AddFormatColumns", MessageBoxButtons.OK, MessageBoxIcon.Error) : DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearch.Click
        Dim SearchList As New System.Text.StringBuilder
        Try
            Me.Cursor = Cursors.WaitCursor
            If Not dgTrayType.DataSource Is Nothing Then
                ' Search builds a row filter from the search text, replacing any earlier filter.
                ' Filtered-out rows leave dgTrayType.Rows, so Edit and Delete only see visible
                ' rows. LoadData discards the filter by creating a new view.
                CType(dgTrayType.DataSource, DataView).RowFilter = DalviTra.WELTERA_Functions.Search(CType(dgTrayType.DataSource, DataView), txtSearch.Text)
            End If
            txtSearch.Focus()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "TrayType_Maintenance.frmTrayType.cmdSearch_Click", MessageBoxButtons.OK, MessageBoxIcon.Error) : DalviTra.Log.Exception(CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Try
            If dgTrayType.Rows.Count > 0 Then
                Dim ID As Guid
                ' CurrentRow can be Nothing even when rows exist, so the first row is used
                ' instead.
                If IsNothing(dgTrayType.CurrentRow) Then
                    ' The cell value goes through ToString into New Guid, which throws if the text
                    ' is not a valid GUID; the Catch below reports it.
                    ID = New Guid(dgTrayType.Rows(0).Cells("ID").Value.ToString)
                Else
                    ID = New Guid(dgTrayType.CurrentRow.Cells("ID").Value.ToString)
                End If

                If MessageBox.Show("Delete Tray Type ", "Confirm?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    Me.Cursor = Cursors.WaitCursor
                    ' The tray type is built from its ID and deleted, then the grid reloads so the
                    ' removed row disappears.
                    Dim deleteTrayType As New DalviTra.TrayType(ID)
                    deleteTrayType.Delete()
                    LoadData(chkActive.Checked)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "TrayType_Maintenance.frmTrayType.cmdDelete_Click", MessageBoxButtons.OK, MessageBoxIcon.Error) : DalviTra.Log.Exception(CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub

    Private Sub cmdEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEdit.Click
        Try
            If dgTrayType.Rows.Count > 0 Then
                Dim ID As Guid
                If IsNothing(dgTrayType.CurrentRow) Then
                    ID = New Guid(dgTrayType.Rows(0).Cells("ID").Value.ToString)
                Else
                    ID = New Guid(dgTrayType.CurrentRow.Cells("ID").Value.ToString)
                End If

                ' Only a DialogResult of OK from the details form triggers a reload; any other
                ' result leaves the grid unchanged.
                If TrayType_Maintenance.frmTrayTypeDetails.ShowDialog(ID) = Windows.Forms.DialogResult.OK Then
                    LoadData(chkActive.Checked)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "TrayType_Maintenance.frmTrayType.cmdEdit_Click", MessageBoxButtons.OK, MessageBoxIcon.Error) : DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        Try
            ' Guid.Empty is passed where Edit passes a row's ID.
            If (TrayType_Maintenance.frmTrayTypeDetails.ShowDialog(Guid.Empty) = Windows.Forms.DialogResult.OK) Then
                LoadData(chkActive.Checked)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "TrayType_Maintenance.frmTrayType.cmdNew_Click", MessageBoxButtons.OK, MessageBoxIcon.Error) : DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub dgTrayType_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgTrayType.CellDoubleClick
        Try
            ' A double-click runs the same path as Edit, acting on the current row rather than on
            ' the clicked cell's row index.
            cmdEdit_Click(Me, e)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "TrayType_Maintenance.frmTrayType.dgTrayType_CellDoubleClick", MessageBoxButtons.OK, MessageBoxIcon.Error) : DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub


    Private Sub chkActive_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkActive.CheckedChanged
        Try
            ' Reloading builds a new view, so any search filter is cleared when the checkbox
            ' changes.
            LoadData(chkActive.Checked)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "TrayType_Maintenance.frmTrayType.chkActive_CheckedChanged", MessageBoxButtons.OK, MessageBoxIcon.Error) : DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

End Class
