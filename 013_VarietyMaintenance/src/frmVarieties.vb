Imports DalviTra

Public Class frmVarieties
    ''' <summary>
    ''' Shared, so every open instance sees the user passed to the most recent Show or ShowDialog
    ''' call.
    ''' </summary>
    Public Shared Property CurrentUser As User
    Property Plot As Variety
    Public booIfFormLoaded As Boolean = False

    Dim dvVarieties As Data.DataView = New Data.DataView
    ''' <summary>
    ''' pass through construction
    ''' </summary>
    ''' <param name="User"></param>
    ''' <returns></returns>
    Public Overloads Function ShowDialog(ByVal User As User) As DialogResult
        ' This must be set before the base ShowDialog runs, because the Load handler reads
        ' CurrentUser.
        CurrentUser = User
        Return ShowDialog()
    End Function
    ''' <summary>
    ''' pass through construction
    ''' </summary>
    ''' <param name="User"></param>
    Public Overloads Sub Show(ByVal User As User)
        CurrentUser = User
        MyBase.Show()
    End Sub
    ''' <summary>
    '''  closed
    ''' </summary>
    ''' <param name="sender">Sender object.</param>
    ''' <param name="e">Event arguments that can be examined.</param>
    Private Sub frmVarieties_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub
    ''' <summary>
    ''' form loaded
    ''' </summary>
    Private Sub frmVarieties_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            Me.Cursor = Cursors.WaitCursor
            ' A missing user or a user in neither role gets a message and Close.
            If IsNothing(CurrentUser) Then
                MessageBox.Show(My.Resources.Strings.Security_Startup_Body,
                                My.Resources.Strings.Security_Startup_Caption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Me.Close()
                Exit Sub
            ElseIf Not (CurrentUser.IsInRole("Admin") Or CurrentUser.IsInRole("Farming")) Then
                MessageBox.Show(My.Resources.Strings.Security_Check_Body,
                                My.Resources.Strings.Security_Check_Caption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Me.Close()
                Exit Sub
            End If

            ' The first load goes through the checkbox handler, so the grid starts from the
            ' designer default, which is checked.
            chkEnabled_CheckedChanged(Me, e)
            ' The handler is attached in code once per Load. Adding it elsewhere as well would
            ' make it run twice per key press.
            AddHandler dgVarieties.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Variety_Maintenance.frmVarieties.frmVarieties_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub
    ''' <summary>
    '''  change
    ''' </summary>
    ''' <param name="sender">Sender object.</param>
    ''' <param name="e">Event arguments that can be examined.</param>
    Private Sub chkEnabled_CheckedChanged(sender As Object, e As EventArgs) _
        Handles chkEnabled.CheckedChanged
        Try
            LoadData(chkEnabled.Checked)
        Catch ex As Exception
            Throw New Exception(ex.Message & vbCr &
                                "Variety_Maintenance.frmVarieties.chkEnabled_CheckedChanged")
        End Try
    End Sub
    ''' <summary>
    ''' Load
    ''' </summary>
    Protected Sub LoadData(ByVal Enabled As Boolean)
        Try
            ' Every reload builds a new view, so any search filter on the previous view is dropped
            ' while txtSearch keeps its text.
            dvVarieties = New DataView(Variety.List(chkEnabled.Checked))
            ' This column is added before binding (Mono's grid takes no column added later) and is
            ' required: AddFormatColumns looks it up by name and fails if it is absent.
            dvVarieties.Table.Columns.Add("Spacer")
            dgVarieties.DataSource = dvVarieties
            dgVarieties.Select()
            ' This is set before AddFormatColumns, which does nothing while it is False.
            booIfFormLoaded = True

            AddFormatColumns()
        Catch ex As Exception
            Throw New Exception(String.Format("{1}{0}({2})", vbCr, ex.Message,
                                  "Variety_Maintenance.frmVarieties.LoadData"))
        End Try
    End Sub

    Public Sub AddFormatColumns()
        Try
            If booIfFormLoaded AndAlso dgVarieties.ColumnCount > 0 Then

                ' The spacer fills the leftover width while the other columns size to their
                ' content.
                dgVarieties.Columns("Spacer").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                dgVarieties.Columns("Spacer").HeaderText = String.Empty
                For Each col As DataGridViewColumn In dgVarieties.Columns
                    ' Guid columns are hidden, but their cells still hold values, so Edit and
                    ' Delete can read the "ID" cell.
                    If col.ValueType Is GetType(Guid) Then
                        col.Visible = False
                    ElseIf col.ValueType Is GetType(Decimal) Or
                            col.ValueType Is GetType(Integer) Or
                            col.ValueType Is GetType(DateTime) Then
                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        col.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                    End If
                Next
            End If
        Catch ex As Exception
            Throw New Exception(ex.Message & vbCr &
                                  "Variety_Maintenance.frmVarieties.LoadData")
        End Try
    End Sub
    ''' <summary>
    ''' Search
    ''' </summary>
    ''' <param name="sender">Sender object.</param>
    ''' <param name="e">Event arguments that can be examined.</param>
    Private Sub cmdSearch_Click(sender As Object, e As EventArgs) Handles cmdSearch.Click
        Try
            Cursor = Cursors.WaitCursor

            If dgVarieties.DataSource IsNot Nothing Then
                ' The grid source is always the DataView set in LoadData, so the filter applies to
                ' the rows currently listed.
                Dim dvClients As DataView = CType(dgVarieties.DataSource, DataView)
                dvClients.RowFilter = WELTERA_Functions.Search(dvClients, Me.txtSearch.Text)
            End If
            txtSearch.Focus()
        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbCrLf,
                            "Variety_Maintenance.frmVarieties.cmdSearch_Click"))
            Log.Exception(CurrentUser, ex)
        Finally
            Cursor = Cursors.Arrow
        End Try
    End Sub
    ''' <summary>
    ''' Delete
    ''' </summary>
    ''' <param name="sender">Sender object.</param>
    ''' <param name="e">Event arguments that can be examined.</param>
    Private Sub cmdDelete_Click(sender As Object, e As EventArgs) Handles cmdDelete.Click
        Try
            ' An empty grid makes this a no-op. With no current row, the first row is used.
            If dgVarieties.Rows.Count > 0 Then
                Dim g As Guid
                If Not IsNothing(dgVarieties.CurrentRow) Then
                    ' The "ID" cell must hold a value whose text parses as a Guid; otherwise the
                    ' exception is shown and logged below.
                    g = New Guid(dgVarieties.CurrentRow.Cells.Item("ID").Value.ToString)
                Else
                    g = New Guid(dgVarieties.Rows(0).Cells.Item("ID").Value.ToString)
                End If

                If MessageBox.Show(My.Resources.Strings.Delete_Variety_Body,
                                   My.Resources.Strings.Delete_Variety_Caption,
                                   MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                    Me.Cursor = Cursors.WaitCursor
                    Dim delItem As New Variety(g)
                    delItem.Delete()
                    ' The grid is reloaded only after a confirmed delete, so it no longer lists
                    ' the removed row.
                    LoadData(MyBase.Enabled)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbCrLf,
                            "Variety_Maintenance.frmVarieties.cmdDelete_Click"))
            Log.Exception(CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub
    ''' <summary>
    ''' New
    ''' </summary>
    ''' <param name="sender">Sender object.</param>
    ''' <param name="e">Event arguments that can be examined.</param>
    Private Sub cmdNew_Click(sender As Object, e As EventArgs) Handles cmdNew.Click
        Try
            ' Guid.Empty asks the details form for a new variety. The list reloads only when the
            ' dialog returns OK.
            If frmVarietyDetails.ShowDialog(Guid.Empty) = DialogResult.OK Then
                chkEnabled_CheckedChanged(Me, e)
            End If
        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbCrLf,
                            "Variety_Maintenance.frmVarieties.cmdNew_Click"))
            Log.Exception(CurrentUser, ex)
        End Try

    End Sub
    ''' <summary>
    ''' Edit
    ''' </summary>
    ''' <param name="sender">Sender object.</param>
    ''' <param name="e">Event arguments that can be examined.</param>
    Private Sub cmdEdit_Click(sender As Object, e As EventArgs) Handles cmdEdit.Click
        Try
            If dgVarieties.Rows.Count > 0 Then
                Dim g As Guid
                If Not IsNothing(dgVarieties.CurrentRow) Then
                    g = New Guid(dgVarieties.CurrentRow.Cells.Item("ID").Value.ToString)
                Else
                    g = New Guid(dgVarieties.Rows(0).Cells.Item("ID").Value.ToString)
                End If

                If frmVarietyDetails.ShowDialog(g) = DialogResult.OK Then
                    chkEnabled_CheckedChanged(Me, e)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbCrLf,
                            "Variety_Maintenance.frmVarieties.cmdEdit_Click"))
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Edit
    ''' </summary>
    ''' <param name="sender">Sender object.</param>
    ''' <param name="e">Event arguments that can be examined.</param>
    Private Sub dgVarieties_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgVarieties.CellContentClick
        Try
            ' A content click on a data row edits the current row, with the same no-row and
            ' first-row rules as the Edit button; a header cell has a negative row index.
            If e.RowIndex < 0 Then Exit Sub
            cmdEdit_Click(Me, e)
        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbCrLf,
                            "Variety_Maintenance.frmVarieties.dgVarieties.CellContentClick"))
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

End Class
