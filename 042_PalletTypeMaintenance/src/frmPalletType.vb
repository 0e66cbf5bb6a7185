' Lists pallet types in a grid and lets permitted users search, create, edit and delete them. A
' caller hands in the user through the Show or ShowDialog overloads, which store it in the shared
' CurrentUser. The Load handler then checks that user before loading anything. LoadData wraps the
' type list in a fresh DataView, binds it to the grid and tidies its columns. Each edit, new or
' delete action calls LoadData again to refresh the grid.
Imports DalviTra

Public Class frmPalletType

    ''' <summary>
    ''' Shared, so one value serves every instance and stays set after the form closes; only the two
    ''' overloads below assign it.
    ''' </summary>
    Public Shared Property CurrentUser As User

    Protected PalletType As PalletType
    Dim dvPalletType As New DataView

    Public Overloads Function ShowDialog(User As User) As System.Windows.Forms.DialogResult
        CurrentUser = User
        Return MyBase.ShowDialog
    End Function

    Public Overloads Sub Show(User As User)
        CurrentUser = User
        MyBase.Show()
    End Sub

    ''' <summary>
    ''' The form disposes itself on close, so an instance is not reused after closing.
    ''' </summary>
    Private Sub frmPalletType_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    Private Sub frmPalletType_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Cursor = Cursors.WaitCursor

            If Debugger.IsAttached Then
                Dim Enc As New Encryption(New Guid("00000000-0000-0000-0000-000000000000"))
            End If

            ' The parameterless Show or ShowDialog leave CurrentUser unset unless an earlier call
            ' set it, and the form then closes at once.
            If CurrentUser Is Nothing Then
                MessageBox.Show(Template.TemplateValue("Application_Invalid_StartUp"), "Invalid start up", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Close()
                Exit Sub
            ElseIf Not (CurrentUser.IsInRole("Admin") Or CurrentUser.IsInRole("Stock")) Then
                MessageBox.Show(Template.TemplateValue("Application_Access_Denied"), "Access Denied", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Close()
                Exit Sub
            End If

            LoadData()

            ' Attached after the first load, once per Load event, so a shared key handler serves
            ' the grid.
            AddHandler dgPalletType.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp

        Catch ex As Exception
            MessageBox.Show(ex.Message, "PalletType_Maintenance.frmPalletType.frmPalletType_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' CurrentUser may still be Nothing here if the failure came before the user check.
            Log.Exception(CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub

    ''' <summary>
    ''' Builds a new DataView each time, so any RowFilter set by a search is dropped on every
    ''' reload.
    ''' </summary>
    Protected Sub LoadData()
        Try

            dvPalletType = New DataView(PalletType.List)
            ' This extra empty column takes the spare width once AddFormatColumns sets it to Fill.
            dvPalletType.Table.Columns.Add("Spacer")
            dgPalletType.DataSource = dvPalletType
            dgPalletType.Focus()

            AddFormatColumns()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "PalletType_Maintenance.frmPalletType.LoadData", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(frmPalletType.CurrentUser, ex)
        End Try
    End Sub

    Public Sub AddFormatColumns()
        Try

            ' The Spacer column is only resized and unlabelled when the view has rows.
            If dgPalletType.Rows.Count > 0 Then
                dgPalletType.Columns("Spacer").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                dgPalletType.Columns("Spacer").HeaderText = String.Empty
            End If

            ' Hides every Guid column, including ID, which the edit and delete handlers still read
            ' from the cells.
            For Each DGVC As DataGridViewColumn In dgPalletType.Columns
                If DGVC.ValueType Is GetType(System.Guid) Then DGVC.Visible = False
            Next

        Catch ex As Exception
            MessageBox.Show(ex.Message, "PalletType_Maintenance.frmPalletType.AddFormatColumns", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(frmPalletType.CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdSearch_Click(sender As System.Object, e As System.EventArgs) Handles cmdSearch.Click
        Dim sb As New System.Text.StringBuilder
        Try
            Me.Cursor = Cursors.WaitCursor

            If dgPalletType.DataSource IsNot Nothing Then
                Dim dv As DataView = CType(dgPalletType.DataSource, DataView)
                ' The filter string comes from the view's columns and the search text, and the
                ' grid shows only the rows that match.
                dv.RowFilter = WELTERA_Functions.Search(dv, txtSearch.Text)
            End If

            txtSearch.Focus()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "PalletType_Maintenance.frmPalletType.cmdSearch_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(frmPalletType.CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub

    Private Sub cmdDelete_Click(sender As System.Object, e As System.EventArgs) Handles cmdDelete.Click
        Try
            ' Uses the current row, or the first row when none is current; the ID cell text is
            ' parsed back into a Guid.
            If dgPalletType.Rows.Count > 0 Then
                Dim ID As Guid = Nothing
                If Not IsNothing(dgPalletType.CurrentRow) Then
                    ID = New Guid(dgPalletType.CurrentRow.Cells("ID").Value.ToString)
                Else
                    ID = New Guid(dgPalletType.Rows(0).Cells("ID").Value.ToString)
                End If

                If MessageBox.Show("Delete Pallet Type ", "Confirm?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                    Me.Cursor = Cursors.WaitCursor
                    ' Deletes through a PalletType built from the ID, then reloads the grid, which
                    ' also clears any search filter.
                    Dim PT As New PalletType(ID)
                    PT.Delete()
                    LoadData()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "PalletType_Maintenance.frmPalletType.cmdDelete_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(frmPalletType.CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub

    Private Sub cmdEdit_Click(sender As System.Object, e As System.EventArgs) Handles cmdEdit.Click
        Try
            If dgPalletType.Rows.Count > 0 Then
                Dim ID As Guid = Nothing
                If Not IsNothing(dgPalletType.CurrentRow) Then
                    ID = New Guid(dgPalletType.CurrentRow.Cells("ID").Value.ToString)
                Else
                    ID = New Guid(dgPalletType.Rows(0).Cells("ID").Value.ToString)
                End If

                ' The grid is reloaded only when the details dialog returns OK.
                If frmPalletTypeDetails.ShowDialog(ID) = DialogResult.OK Then LoadData()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "PalletType_Maintenance.frmPalletType.cmdEdit_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(frmPalletType.CurrentUser, ex)
        End Try
    End Sub

    Private Sub dgPalletType_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgPalletType.CellDoubleClick
        Try
            ' Reuses the edit path, so a double click edits the current row rather than the
            ' clicked cell's row index.
            cmdEdit_Click(Me, e)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "PalletType_Maintenance.frmPalletType.dgPalletType_CellDoubleClick", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(frmPalletType.CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdNew_Click(sender As System.Object, e As System.EventArgs) Handles cmdNew.Click
        Try
            ' Passes Guid.Empty instead of an ID read from a grid row, and reloads when the dialog
            ' returns OK.
            If frmPalletTypeDetails.ShowDialog(Guid.Empty) = DialogResult.OK Then LoadData()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "PalletType_Maintenance.frmPalletType.cmdNew_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(frmPalletType.CurrentUser, ex)
        End Try
    End Sub
End Class
