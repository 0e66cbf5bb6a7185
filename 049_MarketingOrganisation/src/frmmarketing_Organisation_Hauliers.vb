''' <summary>
''' Shows the hauliers linked to one marketing organisation in a grid, and lets the user search,
''' add, edit and delete them. Callers open the form through the ShowDialog overload, which stores
''' the user and organisation before the base dialog raises Load. Load calls LoadData, which builds
''' a DataView from the organisation's haulier list, binds it to the grid and formats the columns.
''' Add and edit open the haulier details dialog and reload the grid only when it returns OK, while
''' delete reloads after removing the record. Each handler catches its own exceptions, shows the
''' message and logs it against the current user.
''' </summary>
Public Class frmmarketing_Organisation_Hauliers
    Protected CurrentUser As DalviTra.User
    Protected Marketing_Organisation As DalviTra.Marketing_Org
    ''' <summary>
    ''' This view is replaced on every LoadData call, so a RowFilter set by a search is lost
    ''' whenever the grid reloads.
    ''' </summary>
    Protected dvHauliers As System.Data.DataView

    ''' <summary>
    ''' Both fields must be assigned before MyBase.ShowDialog, because Load reads
    ''' Marketing_Organisation.ID and the error handlers log against CurrentUser.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal User_ As DalviTra.User, ByVal Marketing_Organisation_ As DalviTra.Marketing_Org) As System.Windows.Forms.DialogResult
        Me.Marketing_Organisation = Marketing_Organisation_
        CurrentUser = User_
        'Return current response of dialog
        Return MyBase.ShowDialog()
    End Function
    Private Sub frmmarketing_Organisation_Hauliers_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' The instance is disposed once it closes, so the caller cannot show this same instance
        ' again.
        Me.Dispose()
    End Sub
    Private Sub frmmarketing_Organisation_Hauliers_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            LoadData()

            'Add KeyUp Handlers
            AddHandler dgHauliers.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Marketing_Organisation.frmMarketing_Organisation_Hauliers.frmmarketing_Organisation_Hauliers_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub
    Protected Sub LoadData()
        Try
            ' A fresh view over a newly fetched list replaces the old one, so any earlier filter
            ' is discarded.
            dvHauliers = New DataView(DalviTra.Marketing_Org_Haulier.List(Marketing_Organisation.ID))
            'Add Extra Column
            dvHauliers.Table.Columns.Add("Spacer")
            dgHauliers.DataSource = dvHauliers
            AddFormatColumns()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Marketing_Organisation.frmMarketing_Organisation_Hauliers.LoadData", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub
    Public Sub AddFormatColumns()
        Try
            ' When the list is empty, this formatting is skipped, so Spacer keeps its default
            ' width and its header stays as the column name.
            If dgHauliers.Rows.Count > 0 Then
                dgHauliers.Columns("Spacer").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                dgHauliers.Columns("Spacer").HeaderText = String.Empty
            End If

            For Each col As DataGridViewColumn In dgHauliers.Columns
                ' Guid-typed columns are hidden rather than removed, so their cell values stay
                ' readable by index or name.
                If col.ValueType Is GetType(Guid) Then
                    col.Visible = False
                End If
            Next

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Marketing_Organisation.frmMarketing_Organisation_Hauliers.AddFormatColumns", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub
    Private Sub cmdSearch_Click(sender As Object, e As EventArgs) Handles cmdSearch.Click
        Dim strSearch As New Text.StringBuilder

        Try
            Me.Cursor = Cursors.WaitCursor
            If dgHauliers.DataSource IsNot Nothing Then
                Dim View As DataView = CType(dgHauliers.DataSource, DataView)
                ' Search turns the view and the typed text into a filter expression, and assigning
                ' it replaces any previous filter on the same view.
                View.RowFilter = DalviTra.WELTERA_Functions.Search(View, txtSearch.Text)
            End If
            txtSearch.Focus()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Marketing_Organisation.frmMarketing_Organisation_Hauliers.cmdSearch_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        Finally
            ' The Finally block restores the cursor even when the search throws.
            Me.Cursor = Cursors.Arrow
        End Try

    End Sub
    Private Sub cmdNew_Click(sender As Object, e As EventArgs) Handles cmdNew.Click
        ' A new, unsaved haulier is passed in, so the details dialog works in create mode for this
        ' organisation.
        Dim objHaulier As New DalviTra.Marketing_Org_Haulier
        Try

            If frmMarketing_Organisation_Haulier_Details.ShowDialog(CurrentUser, Marketing_Organisation, objHaulier) = System.Windows.Forms.DialogResult.OK Then
                LoadData()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Marketing_Organisation.frmMarketing_Organisation_Hauliers.cmdNew_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub
    Private Sub cmdDelete_Click(sender As Object, e As EventArgs) Handles cmdDelete.Click
        Dim SelectedID As Guid

        Try
            ' With no rows nothing happens. Otherwise the current row is used, or the first row if
            ' none is current.
            If dgHauliers.Rows.Count > 0 Then
                If Not IsNothing(dgHauliers.CurrentRow) Then
                    ' The ID cell is converted to text and parsed, so an empty or non-Guid value
                    ' throws and is reported by the Catch below.
                    SelectedID = New Guid(dgHauliers.CurrentRow.Cells("ID").Value.ToString)
                Else
                    SelectedID = New Guid(dgHauliers.Rows(0).Cells("ID").Value.ToString)
                End If
                If MessageBox.Show("Delete Haulier? ", "Confirm?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    Me.Cursor = Cursors.WaitCursor
                    Dim objHaulier As New DalviTra.Marketing_Org_Haulier(SelectedID)
                    objHaulier.Delete()
                    ' The grid reloads only after a confirmed delete, so a declined prompt leaves
                    ' the view and its filter untouched.
                    LoadData()
                    MessageBox.Show("Haulier Deleted", "Deleted", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Marketing_Organisation.frmMarketing_Organisation_Hauliers.cmdDelete_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub
    Private Sub cmdEdit_Click(sender As Object, e As EventArgs) Handles cmdEdit.Click
        Dim objHaulier As DalviTra.Marketing_Org_Haulier

        Try
            If dgHauliers.Rows.Count > 0 Then
                If Not IsNothing(dgHauliers.CurrentRow) Then
                    ' The haulier is loaded by its ID, using the same current-row or first-row
                    ' fallback as delete.
                    objHaulier = New DalviTra.Marketing_Org_Haulier(New Guid(dgHauliers.CurrentRow.Cells("ID").Value.ToString))
                Else
                    objHaulier = New DalviTra.Marketing_Org_Haulier(New Guid(dgHauliers.Rows(0).Cells("ID").Value.ToString))
                End If
                If frmMarketing_Organisation_Haulier_Details.ShowDialog(CurrentUser, Marketing_Organisation, objHaulier) = System.Windows.Forms.DialogResult.OK Then
                    LoadData()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Marketing_Organisation.frmMarketing_Organisation_Hauliers.cmdEdit_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub
    Private Sub dgHauliers_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgHauliers.CellDoubleClick
        Try
            ' cmdEdit_Click ignores its arguments, so the row edited comes from the grid's current
            ' row rather than from e.RowIndex.
            cmdEdit_Click(Me, e)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Marketing_Organisation.frmMarketing_Organisation_Hauliers.dgHauliers_CellDoubleClick", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub
End Class
