' Maintains the list of positive release key checks for users in the Admin or QA role. On load it
' checks the caller, the role and the QA module licence, then fills a grid from
' QA_Positive_Release_KeyCheck.List. The enabled checkbox drives every reload through LoadData,
' which builds a new DataView, adds a blank fill column and hides Guid columns. New, Edit, Delete
' and a cell click act on the current grid row, or the first row when none is current. They open
' the details dialog or delete the record, and reload the grid on success. Callers must pass a
' user through a ShowDialog or Show overload first, because Load closes the form when no user is
' set.
Imports DalviTra
Imports System.Text

Public Class frmPositive_Release_KeyChecks
    ''' <summary>
    ''' View over the key check table, rebuilt by LoadData and bound to the grid; cmdSearch filters
    ''' whichever view the grid currently holds.
    ''' </summary>
    Protected dvChecks As DataView
    Protected Property CurrentUser As User
    ''' <summary>
    ''' Assigned by the two-argument ShowDialog overload.
    ''' </summary>
    Protected Property Positive_Release_KeyChecks_Mainteance As Positive_Release_KeyChecks_Maintenance
    ''' <summary>
    ''' Stores the user before showing modally so that the Load handler's role and licence checks
    ''' can see it.
    ''' </summary>
    Public Overloads Function ShowDialog(User As User) As DialogResult
        Try
            CurrentUser = User
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Positive_Release_KeyChecks_Maintenance.frmPositive_Release_KeyChecks.ShowDialog", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Log.Exception(CurrentUser, ex)
        End Try
        Return Me.ShowDialog()
    End Function
    Public Overloads Function ShowDialog(User As User, Postive_Release_KeyChecks_Maintenance_ As Positive_Release_KeyChecks_Maintenance) As DialogResult
        Try
            CurrentUser = User
            Positive_Release_KeyChecks_Mainteance = Postive_Release_KeyChecks_Maintenance_
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Positive_Release_KeyChecks_Maintenance.frmPositive_Release_KeyChecks.ShowDialog", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Log.Exception(CurrentUser, ex)
        End Try
        Return Me.ShowDialog()
    End Function
    ''' <summary>
    ''' Modeless counterpart: the user is set before MyBase.Show so that Load sees it.
    ''' </summary>
    Public Overloads Sub Show(User As User)
        Try
            CurrentUser = User
            MyBase.Show()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Positive_Release_KeyChecks_Maintenance.frmPositive_Release_KeyChecks.Show", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
    Private Sub frmPositive_Release_KeyChecks_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            Cursor = Cursors.WaitCursor
            If System.Diagnostics.Debugger.IsAttached Then
                Dim Encryption As Encryption
                Encryption = New Encryption(New Guid("00000000-0000-0000-0000-000000000000"))
            End If

            ' A form opened through the plain Show or ShowDialog leaves CurrentUser unset and is
            ' refused here.
            If CurrentUser Is Nothing Then
                MessageBox.Show(Template.TemplateValue("Application_Invalid_StartUp"), "Invalid Start Up", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Close()
                Exit Sub
            ElseIf Not CurrentUser.IsInRole("Admin") And Not CurrentUser.IsInRole("QA") Then
                MessageBox.Show(DalviTra.Template.TemplateValue("Application_Access_Denied"), "Access Denied", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Close()
                Exit Sub
            End If
            ' Even an authorised user is turned away when the QA module is not licensed.
            If Not PritaRia.Licensed_Modules.QA Then
                MessageBox.Show(PritaRia.Licensed_Modules.Not_Licensed_Module_Message, "License", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Close()
                Exit Sub
            End If

            ' Performs the first grid load by calling the checkbox handler directly, so the
            ' initial list follows the checkbox's starting state.
            chkEnabled_CheckedChanged(Me, e)

            ' Attaches the shared grid KeyUp handler each time the form loads.
            AddHandler dgPositive_Release_KeyChecks.KeyUp, New KeyEventHandler(AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA.frmPositive_Release_KeyChecks.frmPositive_Release_KeyChecks_Load", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Log.Exception(CurrentUser, ex)
        Finally
            ' Runs on the early Exit Sub paths too, so the wait cursor is always restored.
            Cursor = Cursors.Arrow
        End Try

    End Sub

    Private Sub cmdSearch_Click(sender As Object, e As EventArgs) Handles cmdSearch.Click
        Dim FilterCriteria As StringBuilder = New StringBuilder

        Try
            Cursor = Cursors.WaitCursor
            ' With nothing bound yet there is nothing to filter, so the click only refocuses the
            ' search box.
            If dgPositive_Release_KeyChecks.DataSource Is Nothing Then
            Else
                Dim dView As DataView = CType(dgPositive_Release_KeyChecks.DataSource, DataView)
                ' WELTERA_Functions.Search builds the filter from the view and the typed text, and
                ' the filter is applied to the bound view, so rows are hidden without querying
                ' again. A later LoadData replaces the view and drops the filter.
                dView.RowFilter = WELTERA_Functions.Search(dView, txtSearch.Text)
            End If

            txtSearch.Focus()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Positive_Release_KeyChecks_Maintenance.frmPositive_Release_KeyChecks.cmdSearch_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        Finally
            Cursor = Cursors.Arrow
        End Try
    End Sub

    Private Sub frmPositive_Release_KeyChecks_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Releases the form's resources as soon as it closes.
        Me.Dispose()
    End Sub

    Private Sub chkEnabled_CheckedChanged(sender As Object, e As EventArgs) Handles chkEnabled.CheckedChanged
        Try
            LoadData(chkEnabled.Checked)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA.frmPositive_Release_Key_Checks.chkEnabled_CheckedChanged", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Every reload goes through here: a fresh list is fetched according to chkEnabled.Checked,
    ''' wrapped in a new DataView and bound, then the columns are formatted. The Spacer column is
    ''' added to the fetched table so that it can take the grid's remaining width.
    ''' </summary>
    Protected Sub LoadData(Enabled As Boolean)
        Try
            dvChecks = New DataView(QA_Positive_Release_KeyCheck.List(chkEnabled.Checked))
            dvChecks.Table.Columns.Add("Spacer")
            dgPositive_Release_KeyChecks.DataSource = dvChecks
            dgPositive_Release_KeyChecks.Focus()
            ' Must follow the DataSource assignment, because the grid columns it formats come from
            ' the bound view.
            AddFormatToColumns()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA.frmPositive_Release_Key_Checks.LoadDetails", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
    Sub AddFormatToColumns()
        Try
            ' The Spacer column is sized and its header cleared only when rows exist.
            If dgPositive_Release_KeyChecks.Rows.Count > 0 Then
                dgPositive_Release_KeyChecks.Columns("Spacer").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                dgPositive_Release_KeyChecks.Columns("Spacer").HeaderText = String.Empty
            End If
            For Each col As DataGridViewColumn In dgPositive_Release_KeyChecks.Columns
                ' Guid-typed columns stay bound but are not shown.
                If col.ValueType Is GetType(System.Guid) Then
                    col.Visible = False
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA.frmPositive_Release_Key_Checks.AddFormatToColumns", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdDelete_Click(sender As Object, e As EventArgs) Handles cmdDelete.Click
        Dim QAPositive_Release_KeyChecks As Guid
        QAPositive_Release_KeyChecks = New Guid
        Try
            ' An empty grid makes the click do nothing.
            If dgPositive_Release_KeyChecks.Rows.Count > 0 Then
                If Not IsNothing(dgPositive_Release_KeyChecks.CurrentRow) Then
                    ' The ID cell text is parsed into a Guid. The current row is preferred,
                    ' otherwise the first row is used.
                    QAPositive_Release_KeyChecks = New Guid(dgPositive_Release_KeyChecks.CurrentRow.Cells("ID").Value.ToString)
                Else
                    QAPositive_Release_KeyChecks = New Guid(dgPositive_Release_KeyChecks.Rows(0).Cells("ID").Value.ToString)
                End If
                ' Nothing is deleted unless the user answers Yes.
                If MessageBox.Show("Delete key check?", "Confirm?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    Cursor = Cursors.WaitCursor
                    Dim QAPositive_Release_KeyCheck As QA_Positive_Release_KeyCheck

                    ' The record is built from the selected ID and then deleted.
                    QAPositive_Release_KeyCheck = New QA_Positive_Release_KeyCheck(QAPositive_Release_KeyChecks)
                    QAPositive_Release_KeyCheck.Delete()
                    MessageBox.Show("KeyCheck has been deleted", "Deleted", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ' Reloads the grid so the deleted row disappears.
                    LoadData(True)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Postive_Release_KeyChecks.cmdDelete_Click", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Log.Exception(CurrentUser, ex)
        Finally
            Cursor = Cursors.Arrow
        End Try
    End Sub

    Private Sub cmdNew_Click(sender As Object, e As EventArgs) Handles cmdNew.Click
        Try
            Dim _Positive_Release_KeyChecks As QA_Positive_Release_KeyCheck
            ' A new, unsaved record is handed to the details dialog. The grid reloads only when
            ' that dialog returns OK, so cancelling leaves the list unchanged.
            _Positive_Release_KeyChecks = New QA_Positive_Release_KeyCheck
            If frmPositive_Release_KeyChecks_Details.ShowDialog(CurrentUser, _Positive_Release_KeyChecks) = Windows.Forms.DialogResult.OK Then
                LoadData(True)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "frmPostive_Release_KeyChecks.cmdNew_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdEdit_Click(sender As Object, e As EventArgs) Handles cmdEdit.Click
        Dim _Positive_Release_KeyChecks As QA_Positive_Release_KeyCheck
        _Positive_Release_KeyChecks = New QA_Positive_Release_KeyCheck
        Try
            If dgPositive_Release_KeyChecks.Rows.Count > 0 Then
                If Not IsNothing(dgPositive_Release_KeyChecks.CurrentRow) Then
                    ' Uses the same row choice as delete: the current row when there is one,
                    ' otherwise the first row.
                    _Positive_Release_KeyChecks = New QA_Positive_Release_KeyCheck(New Guid(dgPositive_Release_KeyChecks.CurrentRow.Cells("ID").Value.ToString))
                Else
                    _Positive_Release_KeyChecks = New QA_Positive_Release_KeyCheck(New Guid(dgPositive_Release_KeyChecks.Rows(0).Cells("ID").Value.ToString))
                End If
                ' The list is refreshed only when the details dialog returns OK.
                If frmPositive_Release_KeyChecks_Details.ShowDialog(CurrentUser, _Positive_Release_KeyChecks) = DialogResult.OK Then
                    Call LoadData(True)
                End If

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA.frmPostive_Release_KeyChecks.cmdEdit_Click", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Clicking any cell's content opens the editor for the current row through cmdEdit_Click,
    ''' which catches its own exceptions.
    ''' </summary>
    Private Sub dgPositive_Release_KeyChecks_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgPositive_Release_KeyChecks.CellContentClick
        Try
            cmdEdit_Click(Me, e)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA.frmPostive_Release_KeyChecks.cmdEdit_Click", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
End Class
