' Shows loading bay postings in a grid for one date and bay, with either the audit or the active
' set chosen by two option buttons. The Load handler fills the bay list, loads the grid once and
' then sets booIsFormLoaded, so that later changes to the bay, date or options reload through
' LoadData. Before that flag is set, those change events do nothing. Search narrows the current
' grid view with a row filter, and a double-click opens the details of a posting. Every handler
' shows errors in a message box and logs them against the user passed to Show or ShowDialog.
Imports DalviTra
Imports Common_Tasks

Public Class frmLoading_Bay_Office
    ''' <summary>
    ''' Set only by the Show and ShowDialog overloads taking a User. It is used for logging and
    ''' passed to the details dialog, so opening the form through the base Show leaves it Nothing.
    ''' </summary>
    Protected CurrentUser As DalviTra.User
    Private dvPostings As New DataView
    Protected booIsFormLoaded As Boolean = False

    ''' <summary>
    ''' Show the Form modally
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal User As User) As System.Windows.Forms.DialogResult
        CurrentUser = User
        Return MyBase.ShowDialog()
    End Function

    ''' <summary>
    ''' Show the Form non-modally
    ''' </summary>
    Public Overloads Sub Show(ByVal User As User)
        CurrentUser = User
        MyBase.Show()
    End Sub

    Private Sub frmLoading_Bay_Office_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Dim dtBays As DataTable = DalviTra.External.Loading_Bay.List(True)
            Dim Row As DataRow
            Row = dtBays.NewRow
            ' The extra row is inserted at index 0, so "ALL" is the first entry and the first
            ' selection. Its empty Guid is the bay value passed to the posting list when it is
            ' chosen.
            Row.Item("ID") = Guid.Empty
            Row.Item("Name") = "ALL"
            dtBays.Rows.InsertAt(Row, 0)
            cboBay.DataSource = dtBays
            cboBay.DisplayMember = "Name"
            cboBay.ValueMember = "ID"

            ' The two branches differ only in the Audit argument, which is the same as passing
            ' optAudit.Checked directly.
            If optAudit.Checked = True Then
                ' The selected ID is turned into a string and parsed back into a Guid. This works
                ' for both Guid.Empty and the real bay IDs.
                LoadData(dtpDateOfInstruction.Value.Date, New Guid(cboBay.SelectedValue.ToString), True)
            Else
                LoadData(dtpDateOfInstruction.Value.Date, New Guid(cboBay.SelectedValue.ToString), False)
            End If

            booIsFormLoaded = True
            ' The key handler is attached only after a successful first load, and once per Load.
            AddHandler dgBayPosting.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp

        Catch Ex As Exception
            MessageBox.Show(Ex.Message, "External.Loading_Display.frmLoading_Bay_Office.frmLoading_Bay_Office_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, Ex)
        End Try
    End Sub

    Private Sub frmLoading_Bay_Office_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        ' A form shown with ShowDialog is not disposed on close by WinForms, so it is disposed
        ' here on either path.
        MyBase.Dispose()
    End Sub

    Private Sub cmdSearch_Click(sender As System.Object, e As System.EventArgs) Handles cmdSearch.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            ' The filter is set on the grid's current view. A reload replaces that view, so the
            ' filter is dropped even though the search text remains in the box.
            If Not dgBayPosting.DataSource Is Nothing Then
                Dim dv As DataView = CType(dgBayPosting.DataSource, DataView)
                dv.RowFilter = DalviTra.WELTERA_Functions.Search(dv, txtSearch.Text)
            End If
            txtSearch.Focus()
        Catch Ex As Exception
            MessageBox.Show(Ex.Message, "External.Loading_Display.frmLoading_Bay_Office.cmdSearch_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, Ex)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub

    Public Sub AddFormatColumns()
        Try
            ' Spacer is only stretched when there are rows. Guid columns, such as ID, are hidden
            ' on every call, but stay in the row cells for the double-click lookup.
            If dgBayPosting.Rows.Count > 0 Then
                dgBayPosting.Columns.Item("Spacer").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                dgBayPosting.Columns.Item("Spacer").HeaderText = String.Empty
            End If
            For Each col As DataGridViewColumn In dgBayPosting.Columns
                If col.ValueType Is GetType(Guid) Then col.Visible = False
            Next
        Catch Ex As Exception
            MessageBox.Show(Ex.Message, "External.Loading_Display.frmLoading_Bay_Postings.AddFormatColumns", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, Ex)
        End Try
    End Sub

    Private Sub LoadData(ByVal DateOfInstruction As DateTime, ByVal Bay As Guid, ByVal Audit As Boolean)
        Try
            ' The query takes the date and bay from the controls and only Audit from the
            ' arguments. Callers therefore get the same result whatever date and bay they pass.
            dvPostings = New DataView(DalviTra.External.Loading_Bay_Posting.List(Audit, dtpDateOfInstruction.Value.Date, New Guid(cboBay.SelectedValue.ToString)))
            ' Spacer is an empty extra column added to each newly loaded table. AddFormatColumns
            ' uses it to take up the grid's spare width.
            dvPostings.Table.Columns.Add("Spacer")
            dgBayPosting.DataSource = dvPostings
            dgBayPosting.Focus()
            AddFormatColumns()
        Catch Ex As Exception
            MessageBox.Show(Ex.Message, "External.Loading_Display.frmLoading_Bay_Postings.LoadData", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, Ex)
        End Try
    End Sub

    Private Sub cboBay_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboBay.SelectedIndexChanged
        Try
            ' This guard stops the combo binding in Load from triggering a load before the form is
            ' ready.
            If booIsFormLoaded Then
                LoadData(dtpDateOfInstruction.Value.Date, New Guid(cboBay.SelectedValue.ToString), optAudit.Checked)
            End If
        Catch Ex As Exception
            MessageBox.Show(Ex.Message, "External.Loading_Display.frmLoading_Bay_Postings.cboBay_SelectedIndexChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, Ex)
        End Try
    End Sub

    Private Sub dtpDateOfInstruction_ValueChanged(sender As Object, e As EventArgs) Handles dtpDateOfInstruction.ValueChanged
        Try
            If booIsFormLoaded Then
                LoadData(dtpDateOfInstruction.Value.Date, New Guid(cboBay.SelectedValue.ToString), optAudit.Checked)
            End If
        Catch Ex As Exception
            MessageBox.Show(Ex.Message, "External.Loading_Display.frmLoading_Bay_Postings.dtpDateOfInstruction_ValueChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, Ex)
        End Try
    End Sub

    Private Sub optActive_CheckedChanged(sender As Object, e As EventArgs) Handles optActive.CheckedChanged
        Try
            ' Both option handlers route through the bay handler, so they inherit its
            ' booIsFormLoaded guard and reload with the current date and bay.
            cboBay_SelectedIndexChanged(Me, e)
        Catch Ex As Exception
            MessageBox.Show(Ex.Message, "External.Loading_Display.frmLoading_Bay_Postings.optActive_CheckedChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, Ex)
        End Try
    End Sub

    Private Sub optAudit_CheckedChanged(sender As Object, e As EventArgs) Handles optAudit.CheckedChanged
        Try
            cboBay_SelectedIndexChanged(Me, e)
        Catch Ex As Exception
            MessageBox.Show(Ex.Message, "External.Loading_Display.frmLoading_Bay_Postings.optAudit_CheckedChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, Ex)
        End Try
    End Sub

    Private Sub dgBayPosting_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgBayPosting.CellDoubleClick
        Try
            If dgBayPosting.Rows.Count > 0 Then
                Dim lbp As DalviTra.External.Loading_Bay_Posting
                ' When there is no current row, the first row's ID is used, so a double-click
                ' always opens some posting as long as the grid has rows.
                If Not IsNothing(dgBayPosting.CurrentRow) Then
                    lbp = New DalviTra.External.Loading_Bay_Posting(New Guid(dgBayPosting.CurrentRow.Cells.Item("ID").Value.ToString))
                Else
                    lbp = New DalviTra.External.Loading_Bay_Posting(New Guid(dgBayPosting.Rows(0).Cells.Item("ID").Value.ToString))
                End If
                frmLoading_Bay_Posting_Details.ShowDialog(CurrentUser, lbp, True)
            End If
        Catch Ex As Exception
            MessageBox.Show(Ex.Message, "External.Loading_Display.frmLoading_Bay_Office.dgBayPosting_CellDoubleClick", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, Ex)
        End Try
    End Sub
End Class
