''' <summary>
''' Lists POD rejection reasons in a grid, lets the user filter them, opens a details form to create
''' or edit one, and deletes the selected one after confirmation. The caller supplies the user
''' through the ShowDialog or Show overloads, and that user is passed on to the details form and to
''' the exception log. Load fills the grid through LoadData, which runs again after every successful
''' create, edit or delete, so the grid is rebuilt from a fresh list rather than patched in place.
''' Each handler catches its own exceptions, shows them in an error box and logs them against the
''' current user.
''' </summary>
Public Class frmDespatch_POD_Rejection_Reasons

    ' GLOBALS ------------------------------------------------------------------------------------------'
    Private _CurrentUser As DalviTra.User
    ''' <summary>
    ''' Read by every error handler and handed to the details form, so it should be set before the
    ''' form loads.
    ''' </summary>
    Public Property CurrentUser As DalviTra.User
        Get
            CurrentUser = _CurrentUser
        End Get
        Set(ByVal value As DalviTra.User)
            _CurrentUser = value
        End Set
    End Property

    ' PROTECTED ----------------------------------------------------------------------------------------'
    Protected dvReasons As DataView

    ' OVERLOADS ----------------------------------------------------------------------------------------'
    Overloads Function ShowDialog(ByVal User As DalviTra.User) As DialogResult
        ' The user is set before showing because Load fires inside MyBase.ShowDialog, and its
        ' error logging already needs the user.
        CurrentUser = User
        Return MyBase.ShowDialog()
    End Function

    Overloads Sub Show(ByVal User As DalviTra.User)
        ' Follows the same order as ShowDialog, but the form is non-modal, so control returns to
        ' the caller at once.
        CurrentUser = User
        MyBase.Show()
    End Sub

    ' FORM OPERATIONS ----------------------------------------------------------------------------------'
    Private Sub frmDespatch_POD_Rejection_Reasons_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            Call LoadData()
        Catch ex As Exception
            Interfaces.ErrorMessageBox.Show(ex, "Despatch.frmDespatch_POD_Rejection_Reasons_Load.Load", My.Resources.Strings.ErrorTitle)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Disposing on close releases the form and its grid as soon as the user shuts it, so a closed
    ''' instance cannot be shown again.
    ''' </summary>
    Private Sub frmDespatch_POD_Rejection_Reasons_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Free resources
        Me.Dispose()
    End Sub

    ' BUTTON EVENTS ------------------------------------------------------------------------------------'
    ' Search Data
    Private Sub cmdSearch_Click(sender As Object, e As EventArgs) Handles cmdSearch.Click
        Try
            Cursor = Cursors.WaitCursor
            Dim dvList As DataView
            ' The filter applies only when the grid is bound to a DataView, which LoadData sets
            ' up; before any load, the click only refocuses the search box.
            If Not (dgReasonCodes.DataSource Is Nothing) Then
                dvList = CType(dgReasonCodes.DataSource, DataView)
                ' The shared Search helper builds the filter expression from the view and the
                ' typed text, and setting RowFilter re-filters the view the grid already shows
                ' without fetching data again.
                dvList.RowFilter = DalviTra.WELTERA_Functions.Search(dvList, txtSearch.Text)
            End If
            txtSearch.Focus()

        Catch ex As Exception
            Interfaces.ErrorMessageBox.Show(ex, "Despatch.frmDespatch_POD_Rejection_Reasons.cmdSearch_Click", My.Resources.Strings.ErrorTitle)
            DalviTra.Log.Exception(CurrentUser, ex)

        Finally
            ' Restored in Finally so that an exception during the search cannot leave the wait
            ' cursor showing.
            Cursor = Cursors.Arrow
        End Try
    End Sub

    ' SUBROUTINES AND FUNCTIONS ------------------------------------------------------------------------'
    ' Load Data
    Protected Sub LoadData()
        Try
            ' A new view over the freshly fetched list replaces the previous one, so any search
            ' filter is dropped on each reload.
            dvReasons = New DataView(DalviTra.Despatch_POD_Rejection_Reason.List)
            ' The empty "Spacer" column is added to the underlying table before binding, so the
            ' grid generates a column for it that AddFormatColumns can then stretch.
            dvReasons.Table.Columns.Add("Spacer")
            dgReasonCodes.DataSource = dvReasons
            ' Must run after binding, because it works on the columns the grid generated from the
            ' view.
            AddFormatColumns()

        Catch ex As Exception
            Interfaces.ErrorMessageBox.Show(ex, "Despatch.frmDespatch_POD_Rejection_Reasons.LoadData", My.Resources.Strings.ErrorTitle)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Sub AddFormatColumns()
        Try
            ' With an empty list, the Spacer column keeps its default size and header text.
            If dgReasonCodes.Rows.Count > 0 Then
                ' Last column drops to end
                dgReasonCodes.Columns.Item("Spacer").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                dgReasonCodes.Columns.Item("Spacer").HeaderText = String.Empty
            End If
            ' Hide uninportant info
            For Each column As DataGridViewColumn In dgReasonCodes.Columns
                ' Guid columns, such as the ID key used by edit and delete, stay in the data but
                ' are hidden, so their values can still be read from the rows.
                If column.ValueType Is GetType(Guid) Then
                    column.Visible = False
                End If
            Next

        Catch ex As Exception
            Interfaces.ErrorMessageBox.Show(ex, "Despatch.frmDespatch_POD_Rejection_Reasons.AddFormatColumns", My.Resources.Strings.ErrorTitle)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ' Delete current row
    Private Sub cmdDelete_Click(sender As Object, e As EventArgs) Handles cmdDelete.Click
        Try
            If dgReasonCodes.Rows.Count > 0 Then
                Dim ID As Guid
                ' Falls back to the first row when no row is current, so any non-empty grid always
                ' yields a target.
                If IsNothing(dgReasonCodes.CurrentRow) = False Then
                    ' The ID cell is read as text and parsed back into a Guid; a value not in Guid
                    ' format throws and ends up in the error box.
                    ID = New Guid(dgReasonCodes.CurrentRow.Cells("ID").Value.ToString)
                Else
                    ID = New Guid(dgReasonCodes.Rows(0).Cells("ID").Value.ToString)
                End If

                ' Only a Yes answer deletes the reason; No leaves both the data and the grid
                ' unchanged.
                If MessageBox.Show(My.Resources.Strings.POD_Reason_Code_Delete_Body, My.Resources.Strings.POD_Reason_Code_Delete_Caption, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                    Cursor = Cursors.WaitCursor
                    Dim Item As New DalviTra.Despatch_POD_Rejection_Reason(ID)
                    Item.Delete()

                    MessageBox.Show(My.Resources.Strings.POD_Reason_Code_Deleted_Body, My.Resources.Strings.POD_Reason_Code_Deleted_Caption, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ' Reloading rebuilds the view from the stored list, so the deleted row
                    ' disappears.
                    Call LoadData()
                End If
            End If

        Catch ex As Exception
            Interfaces.ErrorMessageBox.Show(ex, "Despatch.frmDespatch_POD_Rejection_Reasons.cmdDelete_Click", My.Resources.Strings.ErrorTitle)
            DalviTra.Log.Exception(CurrentUser, ex)

        Finally
            Cursor = Cursors.Arrow
        End Try
    End Sub

    ' Create New row
    Private Sub cmdNew_Click(sender As Object, e As EventArgs) Handles cmdNew.Click
        Try
            ' A blank reason object is handed to the details form, which fills it in; the list is
            ' reloaded only when that form returns OK.
            Dim Item As New DalviTra.Despatch_POD_Rejection_Reason
            Dim NewItem As New frmDespatch_POD_Rejection_Reason_Details
            If (NewItem.ShowDialog(CurrentUser, Item) = Windows.Forms.DialogResult.OK) Then
                Call LoadData()
            End If
            NewItem.Dispose()

        Catch ex As Exception
            Interfaces.ErrorMessageBox.Show(ex, "Despatch.frmDespatch_POD_Rejection_Reasons.cmdNew_Click", My.Resources.Strings.ErrorTitle)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ' Edit current row
    Private Sub cmdEdit_Click(sender As Object, e As EventArgs) Handles cmdEdit.Click
        Try
            Cursor = Cursors.WaitCursor
            If dgReasonCodes.Rows.Count > 0 Then
                Dim Item As DalviTra.Despatch_POD_Rejection_Reason
                If IsNothing(dgReasonCodes.CurrentRow) = False Then
                    ' Uses the same row choice as delete, the current row or else the first, and
                    ' builds the reason from its ID before the details form opens.
                    Item = New DalviTra.Despatch_POD_Rejection_Reason(New Guid(dgReasonCodes.CurrentRow.Cells("ID").Value.ToString))
                Else
                    Item = New DalviTra.Despatch_POD_Rejection_Reason(New Guid(dgReasonCodes.Rows(0).Cells("ID").Value.ToString))
                End If

                Dim EditItem As New frmDespatch_POD_Rejection_Reason_Details
                If (EditItem.ShowDialog(CurrentUser, Item) = Windows.Forms.DialogResult.OK) Then
                    Call LoadData()
                End If
                EditItem.Dispose()
            End If

        Catch ex As Exception
            Interfaces.ErrorMessageBox.Show(ex, "Despatch.frmDespatch_POD_Rejection_Reasons.cmdEdit_Click", My.Resources.Strings.ErrorTitle)
            DalviTra.Log.Exception(CurrentUser, ex)

        Finally
            Cursor = Cursors.Arrow
        End Try
    End Sub

    Private Sub dgReasonCodes_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgReasonCodes.CellDoubleClick
        Try
            ' The edit handler ignores its arguments, so the edit acts on the grid's current row
            ' rather than on the clicked cell's coordinates.
            Call cmdEdit_Click(Me, e)

        Catch ex As Exception
            Interfaces.ErrorMessageBox.Show(ex, "Despatch.frmDespatch_POD_Rejection_Reasons.dgReasonCodes_CellDoubleClick", My.Resources.Strings.ErrorTitle)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

End Class
