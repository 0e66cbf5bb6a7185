' Lists loading bays in a grid, filtered by the enabled checkbox, and opens a details dialog to
' add or edit a bay. Show or ShowDialog stores the user first. The Load handler then calls the
' checkbox handler, which calls LoadData to build a new view, bind it to the grid and format the
' columns. Search sets a row filter on the bound view. A new or edited bay that is confirmed with
' OK triggers another LoadData.
Imports Common_Tasks
Imports DalviTra
Imports DalviTra.WELTERA_Functions

Public Class frmLoading_Bays

#Region "Fields"
    ''' <summary>
    ''' Set by the Show and ShowDialog overloads before the form opens, and passed to Log.Exception
    ''' in the error handlers.
    ''' </summary>
    Protected CurrentUser As User
    ''' <summary>
    ''' Replaced by a new view on each LoadData, which drops any row filter applied by a search.
    ''' </summary>
    Private dvBays As New DataView
#End Region

#Region "Functions"

    Public Overloads Function ShowDialog(User As User) As DialogResult
        CurrentUser = User
        Return MyBase.ShowDialog()
    End Function

    Public Overloads Sub Show(User As User)
        CurrentUser = User
        MyBase.Show()
    End Sub

    Private Sub frmLoading_Bays_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            ' Calling the checkbox handler directly performs the first load, using the checkbox's
            ' design-time state.
            chkEnabled_CheckedChanged(Me, e)
            ' Attached only in Load, so the grid gets one KeyUp handler per form instance.
            AddHandler dgBays.KeyUp, AddressOf DataGridView.DataGrid_KeyUp
        Catch ex As Exception
            MessageBox.Show(ex.Message, "External.Loading_Display.frmLoading_Bays.frmLoading_Bays_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub frmLoading_Bays_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        MyBase.Dispose()
    End Sub

    Protected Sub LoadData(Enabled As Boolean)
        Try
            ' The list is chosen by chkEnabled.Checked read at this moment.
            dvBays = New DataView(External.Loading_Bay.List(chkEnabled.Checked))
            ' The extra empty column is added so that AddFormatColumns can stretch it to fill the
            ' grid's leftover width.
            dvBays.Table.Columns.Add("Spacer")
            ' Set Data Source for Loading Bays
            dgBays.DataSource = dvBays
            ' Set Focus on Grid.
            dgBays.Focus()
            AddFormatColumns()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "External.Loading_Display.frmLoading_Bays.LoadData", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub chkEnabled_CheckedChanged(sender As Object, e As EventArgs) Handles chkEnabled.CheckedChanged
        Try
            LoadData(chkEnabled.Checked)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "External.Loading_Display.frmLoading_Bays.LoadData", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Sub AddFormatColumns()
        Try
            ' The Spacer column is only sized and untitled when rows exist. The Guid hiding below
            ' runs either way.
            If dgBays.Rows.Count > 0 Then
                dgBays.Columns("Spacer").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                dgBays.Columns("Spacer").HeaderText = String.Empty
            End If

            For Each oColumn As DataGridViewColumn In dgBays.Columns
                If oColumn.ValueType Is GetType(Guid) Then
                    oColumn.Visible = False
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "External.Loading_Display.frmLoading_Bays.AddFormatColumns", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

#Region "Searching"

    Private Sub cmdSearch_Click(sender As Object, e As EventArgs) Handles cmdSearch.Click
        Try
            Cursor = Cursors.WaitCursor
            If dgBays.DataSource IsNot Nothing Then
                Dim dvBays As DataView = CType(dgBays.DataSource, DataView)
                ' The filter text comes from Search over this view. It stays in force until
                ' LoadData binds a new view.
                dvBays.RowFilter = Search(dvBays, txtSearch.Text)
            End If
            ' Focus on Search Text.
            txtSearch.Focus()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "External.Loading_Display.frmLoading_Bays.cmdSearch_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        Finally
            ' Runs in Finally so the cursor is restored even when the filter throws.
            Cursor = Cursors.Arrow
        End Try
    End Sub

#End Region

#End Region

#Region "Methods"

    Private Sub cmdNew_Click(sender As Object, e As EventArgs) Handles cmdNew.Click
        ' A new, unsaved bay object is handed to the details dialog. The grid reloads only if that
        ' dialog returns OK.
        Dim oBay As New External.Loading_Bay()
        Try
            If frmLoading_Bay_Details.ShowDialog(CurrentUser, oBay) = DialogResult.OK Then
                LoadData(True)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "External.Loading_Display.frmLoading_Bays.cmdNew_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdEdit_Click(sender As Object, e As EventArgs) Handles cmdEdit.Click
        Try
            If dgBays.Rows.Count > 0 Then
                Dim oLoadingBay As External.Loading_Bay
                ' With no current row, the first row is edited instead. The ID cell text must
                ' parse as a Guid, or the constructor throws and the Catch below reports it.
                If Not IsNothing(dgBays.CurrentRow) Then
                    oLoadingBay = New External.Loading_Bay(New Guid(dgBays.CurrentRow.Cells("ID").Value.ToString))
                Else
                    oLoadingBay = New External.Loading_Bay(New Guid(dgBays.Rows(0).Cells("ID").Value.ToString))
                End If
                If frmLoading_Bay_Details.ShowDialog(CurrentUser, oLoadingBay) = DialogResult.OK Then
                    LoadData(True)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "External.Loading_Display.frmLoading_Bays.cmdEdit_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub dgBays_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgBays.CellDoubleClick
        Try
            ' A double-click on any cell edits the grid's current row rather than using
            ' e.RowIndex.
            cmdEdit_Click(Me, e)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "External.Loading_Display.frmLoading_Bays.dgBays_CellDoubleClick", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

#End Region

End Class
