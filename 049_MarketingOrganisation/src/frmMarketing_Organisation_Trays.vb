''' <summary>
''' A modal form that lists one marketing organisation's tray types in a grid and lets the user
''' search, add, edit and delete them. Callers open it through the ShowDialog overload, which stores
''' the user and organisation before the Load event reads them. LoadData builds a DataView from the
''' tray list for that organisation's ID and binds it to the grid. New, edit and delete hand off to
''' the details form or to the tray object, and on success call LoadData again so the grid shows the
''' stored data. Most methods catch their own exceptions, show the message and log it against the
''' current user.
''' </summary>
Public Class frmMarketing_Organisation_Trays
    Protected CurrentUser As DalviTra.User
    Protected Marketing_Organisation As DalviTra.Marketing_Org
    Protected dvTrays As DataView

    ''' <summary>
    ''' The base ShowDialog is hidden so the fields get set before MyBase.ShowDialog runs. Load
    ''' fires inside that call, and LoadData reads Marketing_Organisation.ID, which would fail if
    ''' the fields were still Nothing.
    ''' </summary>
    Public Shadows Function ShowDialog(ByVal User_ As DalviTra.User, ByVal Marketing_Organisation_ As DalviTra.Marketing_Org) As DialogResult
        Me.Marketing_Organisation = Marketing_Organisation_
        Me.CurrentUser = User_

        Return MyBase.ShowDialog()
    End Function

    Private Sub frmMarketing_Organisation_Trays_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Disposing on close means this instance cannot be shown again.
        Me.Dispose()
    End Sub

    Private Sub frmMarketing_Organisation_Trays_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Call Me.LoadData()

            ' The handler is attached here, not in LoadData, so reloads do not attach it a second
            ' time. LoadData catches its own errors, so this line still runs if loading fails.
            AddHandler dgTrays.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Marketing_Organisation.frmMarketing_Organisation_Trays.frmMarketing_Organisation_Trays_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Protected Sub LoadData()
        Try
            ' A new view is built on each call, so a RowFilter set by an earlier search is lost
            ' after every reload.
            dvTrays = New DataView(DalviTra.Marketing_Org_TrayType.List(Me.Marketing_Organisation.ID))
            ' This extra empty column is stretched in AddFormatColumns to take up the grid's spare
            ' width.
            dvTrays.Table.Columns.Add("Spacer")
            dgTrays.DataSource = dvTrays
            Call Me.AddFormatColumns()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Marketing_Organisation.frmMarketing_Organisation_Trays.LoadData", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Public Sub AddFormatColumns()
        Try
            ' The spacer is only sized and blanked when there are rows. With an empty list it
            ' keeps default sizing and its column name as header.
            If (dgTrays.Rows.Count > 0) Then
                dgTrays.Columns("Spacer").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                dgTrays.Columns("Spacer").HeaderText = String.Empty
            End If

            For Each col As DataGridViewColumn In dgTrays.Columns
                ' Guid-typed columns are hidden but stay bound, so their values can still be read
                ' from the row cells.
                If (col.ValueType Is GetType(Guid)) Then
                    col.Visible = False
                End If
            Next

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Marketing_Organisation.frmMarketing_Organisation_Trays.AddFormatColumns", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdSearch_Click(sender As Object, e As EventArgs) Handles cmdSearch.Click
        Try
            Me.Cursor = Cursors.WaitCursor

            If (dgTrays.DataSource IsNot Nothing) Then
                Dim dv As DataView = CType(dgTrays.DataSource, DataView)
                ' The filter expression comes from the shared Search function, given the view and
                ' the typed text.
                dv.RowFilter = DalviTra.WELTERA_Functions.Search(dv, txtSearch.Text)
            End If

            ' Focus goes back to the search box so the next query can be typed at once.
            txtSearch.Focus()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Marketing_Organisation.frmMarketing_Organisation_Trays.cmdSearch_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub

    Private Sub cmdNew_Click(sender As Object, e As EventArgs) Handles cmdNew.Click
        ' An empty tray object is passed to the details form, and the grid reloads only if that
        ' form returns OK.
        Dim Tray As New DalviTra.Marketing_Org_TrayType

        Try
            If (frmMarketing_Organisation_Tray_Details.ShowDialog(CurrentUser, Me.Marketing_Organisation, Tray) = DialogResult.OK) Then
                Me.LoadData()
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Marketing_Organisation.frmMarketing_Organisation_Trays.cmdNew_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdDelete_Click(sender As Object, e As EventArgs) Handles cmdDelete.Click
        Try
            If (dgTrays.Rows.Count > 0) Then
                Dim TrayID As Guid
                ' The current row is preferred, with the first row as fallback. With three rows
                ' and no current row, the tray in row 0 is deleted.
                If Not (IsNothing(dgTrays.CurrentRow)) Then
                    ' The cell value is parsed through its text. A value that is not a Guid
                    ' throws, and the catch below reports it.
                    TrayID = New Guid(dgTrays.CurrentRow.Cells("ID").Value.ToString)
                Else
                    TrayID = New Guid(dgTrays.Rows(0).Cells("ID").Value.ToString)
                End If

                ' Answering No leaves the tray and the grid unchanged.
                If (MessageBox.Show("Delete Tray? ", "Confirm?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes) Then
                    Me.Cursor = Cursors.WaitCursor

                    Dim Tray As New DalviTra.Marketing_Org_TrayType(TrayID)
                    Tray.Delete()

                    Me.LoadData()

                    MessageBox.Show("Tray Deleted", "Deleted", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Marketing_Organisation.frmMarketing_Organisation_Trays.cmdDelete_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub

    Private Sub cmdEdit_Click(sender As Object, e As EventArgs) Handles cmdEdit.Click
        Try
            If (dgTrays.Rows.Count > 0) Then
                Dim Tray As DalviTra.Marketing_Org_TrayType
                If Not (IsNothing(dgTrays.CurrentRow)) Then
                    ' This follows the same row-selection rule as delete: the current row first,
                    ' otherwise row 0.
                    Tray = New DalviTra.Marketing_Org_TrayType(New Guid(dgTrays.CurrentRow.Cells("ID").Value.ToString))
                Else
                    Tray = New DalviTra.Marketing_Org_TrayType(New Guid(dgTrays.Rows(0).Cells("ID").Value.ToString))
                End If

                If (frmMarketing_Organisation_Tray_Details.ShowDialog(CurrentUser, Me.Marketing_Organisation, Tray) = DialogResult.OK) Then
                    Me.LoadData()
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Marketing_Organisation.frmMarketing_Organisation_Trays.cmdEdit_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub dgTrays_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgTrays.CellDoubleClick
        Try
            ' The cell event args are ignored by cmdEdit_Click, which edits the current row rather
            ' than using the clicked index.
            Call Me.cmdEdit_Click(Me, e)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Marketing_Organisation.frmMarketing_Organisation_Trays.dgTrays_CellDoubleClick", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub
End Class
