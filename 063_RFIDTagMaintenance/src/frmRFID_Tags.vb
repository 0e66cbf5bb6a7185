' Lists RFID tags in a grid and opens dialogs to create, edit or bulk-enter them. A caller must
' supply the user through the Show or ShowDialog overloads before the form loads, because Load
' rejects a missing user or one without an allowed role. LoadData binds the DataView from
' RFID_Tag.List, filtered by the Enabled checkbox, and AddFormatToColumns then tidies the grid.
' The New, Edit and Bulk Entry actions reload the grid after their dialog closes, and Search
' filters the bound view in place. LoadData and AddFormatToColumns rethrow errors, so each event
' handler shows and logs them itself.
#Region "Imports"

Imports DalviTra
Imports DalviTra.Enums
Imports Common_Tasks
Imports Interfaces
Imports System.Windows.Forms

#End Region 'Imports

Public Class frmRFID_Tags

#Region "Properties"

    ''' <summary>
    ''' Set only by the two overloads below, so the base Show or ShowDialog leaves it Nothing and
    ''' Load closes the form.
    ''' </summary>
    Private Property CurrentUser As User

#End Region 'Properties

#Region "Methods"

    ''' <summary>
    ''' Copies the owner's window state, so a maximized owner opens this form maximized too.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal _Owner As Form, ByVal _CurrentUser As User) As DialogResult

        CurrentUser = _CurrentUser
        Owner = _Owner
        WindowState = _Owner.WindowState
        Return MyBase.ShowDialog()

    End Function 'ShowDialog

    Public Overloads Sub Show(ByVal _Owner As Form, ByVal _CurrentUser As User)

        CurrentUser = _CurrentUser
        Owner = _Owner
        WindowState = _Owner.WindowState
        MyBase.Show()

    End Sub 'Show

    Private Sub frmRFID_Tags_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            ' The Nothing test comes before the role test so that IsInRole is never called on a
            ' missing user.
            If CurrentUser Is Nothing Then
                MessageBox.Show(My.Resources.Strings.Security_Startup_Body, My.Resources.Strings.Security_Startup_Caption, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Close()
                ' Exit Sub stops LoadData and the handler hookup from running on a form that is
                ' closing.
                Exit Sub
            ElseIf Not CurrentUser.IsInRole("Admin") AndAlso Not CurrentUser.IsInRole("Labour") AndAlso Not CurrentUser.IsInRole("HR") Then
                MessageBox.Show(My.Resources.Strings.Security_Check_Body, My.Resources.Strings.Security_Check_Caption, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Close()
                Exit Sub
            End If

            LoadData()

            ' Load runs once per form, so this KeyUp handler is attached only once.
            AddHandler dgvRFIDTags.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp
        Catch ex As Exception
            ErrorMessageBox.Show(ex, "RFID_Tag_Maintenance.frmRFID_Tags.Load", My.Resources.Strings.ErrorTitle)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub 'frmRFID_Tags_Load

    ''' <summary>
    ''' Runs again whenever the checkbox changes or a dialog closes, replacing the DataSource each
    ''' time.
    ''' </summary>
    Sub LoadData()
        Try
            ' Code to load data into the grid
            dgvRFIDTags.DataSource = RFID_Tag.List(chkEnabled.Checked).DefaultView
            AddFormatToColumns()

        Catch ex As Exception

            ' Rethrows so the calling event handler can show the error and log it against the
            ' user.
            Throw
        End Try
    End Sub

    Private Sub AddFormatToColumns()
        Try
            If dgvRFIDTags.Columns IsNot Nothing AndAlso dgvRFIDTags.Columns.Count > 0 Then
                For Each _DGC As DataGridViewColumn In dgvRFIDTags.Columns
                    ' Hides Guid columns such as ID, but their cells still hold values, which is
                    ' how Edit reads the tag key.
                    If _DGC.ValueType = GetType(Guid) Then
                        _DGC.Visible = False
                    End If
                Next

                ' The check keeps repeated LoadData calls from adding more than one spacer.
                If dgvRFIDTags.Columns("Spacer") Is Nothing Then
                    Dim _DGC As New DataGridViewTextBoxColumn
                    With _DGC
                        .Name = "Spacer"
                        .HeaderText = String.Empty
                        ' Fill mode makes this empty column take up the leftover width, so the
                        ' data columns keep their own widths.
                        .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                    End With

                    dgvRFIDTags.Columns.Add(_DGC)
                End If

            End If
        Catch ex As Exception

            Throw
        End Try
    End Sub

    Private Sub cmdNew_Click(sender As Object, e As EventArgs) Handles cmdNew.Click
        Try
            Dim _RFID_Tag As New RFID_Tag
            Dim _frmRFID_Tags_Detail As New frmRFID_Tags_Detail
            ' The grid reloads only when the detail dialog returns OK.
            If _frmRFID_Tags_Detail.ShowDialog(Me, CurrentUser, _RFID_Tag) = DialogResult.OK Then
                LoadData()
            End If
        Catch ex As Exception
            ErrorMessageBox.Show(ex, "RFID_Tag_Maintenance.frmRFID_Tags.cmdNew_Click", My.Resources.Strings.ErrorTitle)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub 'cmdNew_Click

    Private Sub cmdEdit_Click(sender As Object, e As EventArgs) Handles cmdEdit.Click
        Try
            ' With an empty grid the Edit action does nothing.
            If dgvRFIDTags.Rows IsNot Nothing AndAlso dgvRFIDTags.Rows.Count > 0 Then
                Dim _RFID_Tag As RFID_Tag
                ' With no current row, the first row's tag is opened instead.
                If dgvRFIDTags.CurrentRow IsNot Nothing Then
                    ' The ID cell is parsed through its string form, so an empty or invalid value
                    ' makes New Guid throw, and the Catch below handles it.
                    _RFID_Tag = New RFID_Tag(New Guid(dgvRFIDTags.CurrentRow.Cells("ID").Value.ToString))
                Else
                    _RFID_Tag = New RFID_Tag(New Guid(dgvRFIDTags.Rows(0).Cells("ID").Value.ToString))
                End If

                Dim _frmRFID_Tags_Detail As New frmRFID_Tags_Detail
                If _frmRFID_Tags_Detail.ShowDialog(Me, CurrentUser, _RFID_Tag) = DialogResult.OK Then
                    LoadData()
                End If
            End If
        Catch ex As Exception
            ErrorMessageBox.Show(ex, "RFID_Tag_Maintenance.frmRFID_Tags.cmdEdit_Click", My.Resources.Strings.ErrorTitle)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub 'cmdEdit_Click

    Private Sub cmdSearch_Click(sender As Object, e As EventArgs) Handles cmdSearch.Click
        Try
            Cursor = Cursors.WaitCursor
            If dgvRFIDTags.DataSource IsNot Nothing Then
                Dim _DataView As DataView = DirectCast(dgvRFIDTags.DataSource, DataView)
                ' Setting RowFilter on the bound view updates the grid at once, without reloading
                ' the data.
                _DataView.RowFilter = WELTERA_Functions.Search(_DataView, txtSearch.Text)
            End If
            txtSearch.Focus()
        Catch ex As Exception
            ErrorMessageBox.Show(ex, "RFID_Tag_Maintenance.frmRFID_Tags.cmdSearch_Click", My.Resources.Strings.ErrorTitle)
            Log.Exception(CurrentUser, ex)
        Finally
            ' Runs in Finally, so the cursor is reset even after an error.
            Cursor = Cursors.Arrow
        End Try
    End Sub 'cmdSearch_Click

    Private Sub dgvRFIDTags_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs)
        cmdEdit_Click(sender, e)
    End Sub 'dgvRFIDTags_CellDoubleClick

    Private Sub chkEnabled_CheckedChanged(sender As Object, e As EventArgs) Handles chkEnabled.CheckedChanged
        Try
            LoadData()
        Catch ex As Exception
            ErrorMessageBox.Show(ex, "RFID_Tag_Maintenance.frmRFID_Tags.chkEnabled_CheckedChanged", My.Resources.Strings.ErrorTitle)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub 'chkEnabled_CheckedChanged

    Private Sub cmdBulkEntry_Click(sender As Object, e As EventArgs) Handles cmdBulkEntry.Click
        Try
            Dim _BulkEntry As New frmRFID_Tags_Bulk_Entry
            ' The dialog result is ignored, so the grid reloads whatever the user chose.
            _BulkEntry.ShowDialog(Me, CurrentUser)
            LoadData()
        Catch ex As Exception
            ErrorMessageBox.Show(ex, "RFID_Tag_Maintenance.frmRFID_Tags.cmdBulkEntry_Click", My.Resources.Strings.ErrorTitle)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Despite its name this handles CellDoubleClick, so double-clicking a cell follows the Edit
    ''' button's path.
    ''' </summary>
    Private Sub dgvRFIDTags_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvRFIDTags.CellDoubleClick
        Try
            cmdEdit_Click(sender, e)
        Catch ex As Exception
            ErrorMessageBox.Show(ex, "RFID_Tag_Maintenance.frmRFID_Tags.dgvRFIDTags_CellClick", My.Resources.Strings.ErrorTitle)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
#End Region 'Methods

End Class 'frmRFID_Tags
