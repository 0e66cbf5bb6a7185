' Lists loading bay postings for one instruction date, or only active ones, and lets the user
' filter, add, edit or clear them. Every change ends in LoadData, which binds a new DataView from
' Loading_Bay_Posting.List, adds an empty Spacer column and then calls AddFormatColumns to size
' and hide columns and to decide whether Edit is allowed. The user passed to the Show or
' ShowDialog overload is kept in CurrentUser for logging, for the details dialog and for the Clear
' action. Each handler catches its own exceptions, shows the message and logs it with that user.
Imports System.Windows.Forms

Public Class frmLoading_Bay_Postings
    ''' <summary>
    ''' Set by the two overloads below before the base call raises Load, so Load and every later
    ''' handler can use it.
    ''' </summary>
    Protected CurrentUser As DalviTra.User
    Public Overloads Function ShowDialog(User As DalviTra.User) As System.Windows.Forms.DialogResult
        CurrentUser = User
        Return MyBase.ShowDialog()
    End Function
    Public Overloads Sub Show(User As DalviTra.User)
        CurrentUser = User
        MyBase.Show()
    End Sub

    Private Sub frmLoading_Bay_Postings_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            LoadData(dtpInstuctionDate.Value, chkActiveOnly.Checked)

            ' Added in Load rather than in LoadData, so repeated reloads never attach the KeyUp
            ' handler more than once.
            AddHandler dgBayPostings.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp
        Catch ex As Exception
            MessageBox.Show(ex.Message, "External.Loading_Display.frmLoading_Bay_Postings.frmLoading_Bay_Postings_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub frmLoading_Bay_Postings_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        ' Also disposes the form after a modal ShowDialog, so a closed instance is not shown
        ' again.
        MyBase.Dispose()
    End Sub

    Public Sub AddFormatColumns()
        Try
            ' The Spacer column exists after every LoadData, and with Fill it takes the leftover
            ' width so the real columns keep their own sizes.
            If dgBayPostings.Rows.Count > 0 Then
                dgBayPostings.Columns("Spacer").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                dgBayPostings.Columns("Spacer").HeaderText = String.Empty
            End If
            ' Guid-typed columns are hidden but keep their values in the cells.
            For Each column As DataGridViewColumn In dgBayPostings.Columns
                column.MinimumWidth = 100
                If column.ValueType Is GetType(System.Guid) Then
                    column.Visible = False
                End If
            Next

            ' Both sides are compared as dates only, so any time today counts as today. For
            ' example, with the picker on yesterday, Edit is turned off and cmdEdit_Click then
            ' opens the details in read-only mode.
            If dtpInstuctionDate.Value.Date < Now.Date Then
                cmdEdit.Enabled = False
            Else
                cmdEdit.Enabled = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "External.Loading_Display.frmLoading_Bay_Postings.AddFormatColumns", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdSearch_Click(sender As Object, e As EventArgs) Handles cmdSearch.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            ' LoadData always binds a DataView, so the cast holds. The filter stays on that view
            ' only until the next LoadData replaces it, even though txtSearch keeps its text.
            If dgBayPostings.DataSource IsNot Nothing Then
                Dim dvCollectionPostings As DataView = CType(dgBayPostings.DataSource, DataView)
                dvCollectionPostings.RowFilter = DalviTra.WELTERA_Functions.Search(dvCollectionPostings, txtSearch.Text)
            End If
            txtSearch.Focus()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "External.Loading_Display.frmLoading_Bay_Postings.cmdSearch_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        Finally
            ' Runs after a failed search too, so the wait cursor never stays.
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub
    Private Sub cmdNew_Click(sender As Object, e As EventArgs) Handles cmdNew.Click
        Dim objPosting As New DalviTra.External.Loading_Bay_Posting
        Try
            Dim StockDiff As DialogResult

            ' The new, empty posting is opened with read-only False. The grid reloads only on OK,
            ' so Cancel keeps the current view and its filter.
            StockDiff = frmLoading_Bay_Posting_Details.ShowDialog(CurrentUser, objPosting, False)
            If StockDiff = DialogResult.OK Then
                LoadData(dtpInstuctionDate.Value, chkActiveOnly.Checked)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "External.Loading_Display.frmLoading_Bay_Postings.cmdNew_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdEdit_Click(sender As Object, e As EventArgs) Handles cmdEdit.Click
        Try
            ' An empty grid opens no dialog; with no current row the first row is edited. Saving
            ' adds the edited posting after the one it came from. A day in the past (Edit
            ' disabled) is only shown.
            If dgBayPostings.Rows.Count > 0 Then
                Dim Row As DataGridViewRow = If(dgBayPostings.CurrentRow, dgBayPostings.Rows(0))
                ' The ID cell is turned to text and parsed as a Guid; an empty or malformed value
                ' throws and ends in the Catch.
                Dim objPosting As New DalviTra.External.Loading_Bay_Posting(New Guid(Row.Cells("ID").Value.ToString))
                If frmLoading_Bay_Posting_Details.ShowDialog(CurrentUser, objPosting, Not cmdEdit.Enabled) = DialogResult.OK Then
                    LoadData(dtpInstuctionDate.Value, chkActiveOnly.Checked)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "External.Loading_Display.frmLoading_Bay_Postings.cmdEdit_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdClearLine_Click(sender As Object, e As EventArgs) Handles cmdClearLine.Click
        Try
            ' Clears the chosen posting's bay for its day: a posting of that bay with no customers,
            ' depots or instructions is added after it, and the earlier postings stay for the audit.
            If dgBayPostings.Rows.Count > 0 Then
                Dim Row As DataGridViewRow = If(dgBayPostings.CurrentRow, dgBayPostings.Rows(0))
                Dim objPosted As New DalviTra.External.Loading_Bay_Posting(New Guid(Row.Cells("ID").Value.ToString))
                ' No confirmation is asked. The new posting copies bay and both dates from the
                ' chosen one, and the grid reloads right after Save.
                Dim objCleared As New DalviTra.External.Loading_Bay_Posting With {
                    .Bay = objPosted.Bay, .DateOfInstruction = objPosted.DateOfInstruction,
                    .DepotDeliveryDate = objPosted.DepotDeliveryDate, .LastModifiedBy = CurrentUser.ID,
                    .Instructions1 = String.Empty, .Instructions2 = String.Empty,
                    .Instructions3 = String.Empty, .Instructions4 = String.Empty}
                objCleared.Save()
                LoadData(dtpInstuctionDate.Value, chkActiveOnly.Checked)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "External.Loading_Display.frmLoading_Bay_Postings.cmdClearLine_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub LoadData(DateOfInstruction As Date, ShowActiveOnly As Boolean)
        Try
            ' A fresh view replaces the old one on each call. Spacer is added to its table before
            ' binding so the grid builds a column for it.
            dvPostings = New DataView(DalviTra.External.Loading_Bay_Posting.List(DateOfInstruction, ShowActiveOnly))
            dvPostings.Table.Columns.Add("Spacer")
            dgBayPostings.DataSource = dvPostings
            dgBayPostings.Focus()
            AddFormatColumns()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "External.Loading_Display.frmLoading_Bay_Postings.LoadData", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Replaced on every LoadData call.
    ''' </summary>
    Dim dvPostings As New DataView
    Private Sub dtpInstuctionDate_ValueChanged(sender As Object, e As EventArgs) Handles dtpInstuctionDate.ValueChanged, chkActiveOnly.CheckedChanged
        Try
            ' If the date changes, setting Value raises ValueChanged again, so LoadData runs
            ' twice. For example, with the picker on yesterday, ticking the box reloads once from
            ' the nested event with today and active only, then again here. The picker is locked
            ' while the box is ticked.
            If sender Is chkActiveOnly Then dtpInstuctionDate.Value = Now.Date
            LoadData(dtpInstuctionDate.Value, chkActiveOnly.Checked)
            dtpInstuctionDate.Enabled = Not chkActiveOnly.Checked
        Catch ex As Exception
            MessageBox.Show(ex.Message, "External.Loading_Display.frmLoading_Bays.dtpInstuctionDate_ValueChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub dgBayPostings_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgBayPostings.CellDoubleClick
        Try
            ' CellDoubleClick also fires for header cells, and then the current or first row is
            ' opened, not the clicked one.
            cmdEdit_Click(Me, e)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "External.Loading_Display.frmLoading_Bays.dtpInstuctionDate_ValueChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub
End Class
