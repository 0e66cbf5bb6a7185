' Lists despatch questions in a grid for a user who holds the Admin or Despatch role, and opens a
' details dialog to add or edit them. Callers pass the user through the ShowDialog or Show
' overloads, which store it, fill the grid and format its columns before the form appears; the
' Load handler then checks that user. Every reload runs LoadDetails and then AddFormatToColumns,
' because the formatting reads the DataView that LoadDetails binds. Search narrows that same view
' with a row filter instead of reloading.
Imports System.Data
Imports DalviTra.Functions
Imports DalviTra

Public Class frmDespatch_Questions
    ''' <summary>
    ''' Set only by the ShowDialog and Show overloads; the Load handler closes the form when it is
    ''' still Nothing, and every error log passes it.
    ''' </summary>
    Dim CurrentUser As User

#Region "Show Forms"
    ''' <summary>
    ''' Loading comes before the base call, so the grid is already bound and formatted when the Load
    ''' handler runs.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal _CurrentUser As User) As Windows.Forms.DialogResult
        CurrentUser = _CurrentUser
        LoadDetails()
        AddFormatToColumns()

        Return MyBase.ShowDialog
    End Function

    Public Overloads Sub Show(ByVal _CurrentUser As User)
        CurrentUser = _CurrentUser
        LoadDetails()
        AddFormatToColumns()

        MyBase.Show()
    End Sub
#End Region


#Region "Form Functions"
    ''' <summary>
    ''' Defaults to active questions; the toolbar handlers pass chkActive.Checked so a reload keeps
    ''' the current choice. Each call binds a new DataView, which drops any search RowFilter set on
    ''' the previous one.
    ''' </summary>
    Private Sub LoadDetails(Optional ActiveQuestions As Boolean = True)
        Try
            ' Replaced in both branches below; the Boolean goes straight through as List's first
            ' argument.
            Dim _View As New DataView

            If ActiveQuestions = True Then
                _View = New DataView(Despatch_Questions.List(True, Nothing))
            Else
                _View = New DataView(Despatch_Questions.List(False, Nothing))
            End If

            dgvDespatchQuestions.DataSource = _View
        Catch ex As Exception
            MessageBox.Show(ex.Message & vbNewLine & "(" & "Despatch.frmDespatch_Questions.LoadDetails" & ")")
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub AddFormatToColumns()
        Try
            If Not IsNothing(dgvDespatchQuestions.DataSource) Then
                Dim _DV As DataView = dgvDespatchQuestions.DataSource
                Dim _Col As DataColumn

                ' Guid columns such as ID are hidden but keep their values, so the edit handler
                ' can still read the ID cell.
                For Each _Col In _DV.Table.Columns
                    If _Col.DataType Is GetType(System.Guid) Then
                        If Not IsNothing(dgvDespatchQuestions.Columns.Item(_Col.ColumnName)) Then
                            dgvDespatchQuestions.Columns.Item(_Col.ColumnName).Visible = False
                        End If
                    End If
                Next

                If Not IsNothing(dgvDespatchQuestions.Columns.Item("DisplayName")) Then dgvDespatchQuestions.Columns.Item("DisplayName").HeaderText = "Display Name"
                If Not IsNothing(dgvDespatchQuestions.Columns.Item("DecimalPlaces")) Then dgvDespatchQuestions.Columns.Item("DecimalPlaces").HeaderText = "Decimal Places"

                dgvDespatchQuestions.AutoGenerateColumns = False
                ' The Spacer name check stops a second spacer being added on each reload, and
                ' ColumnCount > 0 skips it when no columns were generated.
                If IsNothing(dgvDespatchQuestions.Columns.Item("Spacer")) And dgvDespatchQuestions.ColumnCount > 0 Then
                    Dim _Column As New DataGridViewTextBoxColumn
                    With _Column
                        .HeaderText = String.Empty
                        .Name = "Spacer"
                        .SortMode = DataGridViewColumnSortMode.NotSortable
                        ' Fill makes the spacer take up the leftover width; DisplayIndex equal to
                        ' the table's column count places it last, for example index 5 after five
                        ' data columns.
                        .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                        .DisplayIndex = _DV.Table.Columns.Count
                    End With
                    dgvDespatchQuestions.Columns.Add(_Column)
                End If
                dgvDespatchQuestions.AutoGenerateColumns = True
                dgvDespatchQuestions.Refresh()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message & vbNewLine & "(" & "Despatch.frmDespatch_Questions.AddFormatToColumns" & ")")
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
#End Region

#Region "Form Management"
    ''' <summary>
    ''' Disposing on close means the instance cannot be shown again; callers create a new form each
    ''' time.
    ''' </summary>
    Private Sub frmDespatch_Questions_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Dispose()
    End Sub
#End Region

#Region "Toolbar Functions"
    Private Sub cmdSearch_Click(sender As Object, e As EventArgs) Handles cmdSearch.Click
        Dim SearchString As New Text.StringBuilder

        Try
            Cursor = Cursors.WaitCursor

            If dgvDespatchQuestions.DataSource IsNot Nothing Then
                Dim DV As DataView = dgvDespatchQuestions.DataSource
                ' The filter string is built by WELTERA_Functions.Search from the view and the
                ' typed text, and it lasts until the next LoadDetails binds a fresh view.
                DV.RowFilter = WELTERA_Functions.Search(DV, txtSearch.Text)

            End If
            txtSearch.Focus()
        Catch ex As Exception
            MessageBox.Show(ex.Message & vbNewLine & "(" & "Despatch.frmDespatch_Questions.cmdSearch_Click" & ")")
            Log.Exception(CurrentUser, ex)
        Finally
            Cursor = Cursors.Arrow
        End Try
    End Sub

    Private Sub cmdNewItem_Click(sender As Object, e As EventArgs) Handles cmdNewItem.Click
        Dim _Form As New frmDespatch_Questions_Details

        _Form.ShowDialog(CurrentUser)
        _Form.Dispose()
        ' Reloads with the current Active setting so the new item shows without clearing that
        ' choice.
        LoadDetails(chkActive.Checked)
        AddFormatToColumns()
    End Sub

    Private Sub cmdEditItem_Click(sender As Object, e As EventArgs) Handles cmdEditItem.Click
        Dim _Form As New frmDespatch_Questions_Details

        If dgvDespatchQuestions.RowCount > 0 Then
            ' Edits the current row, not the clicked one; the RowCount guard only ensures some row
            ' exists.
            _Form.ShowDialog(CurrentUser, New Guid(dgvDespatchQuestions.CurrentRow.Cells("ID").Value.ToString))
            _Form.Dispose()
            LoadDetails(chkActive.Checked)
            AddFormatToColumns()
        Else
            MessageBox.Show(Owner, "No item to edit!", "No Item", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    ''' <summary>
    ''' Fires for any cell, including header cells, and passes the event on; the edit handler
    ''' ignores it and uses CurrentRow.
    ''' </summary>
    Private Sub dgvDespatchQuestions_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvDespatchQuestions.CellDoubleClick
        Try
            If dgvDespatchQuestions.RowCount > 0 Then
                cmdEditItem_Click(Me, e)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Despatch.frmDespatch_Questions.dgvDespatchQuestions_CellDoubleClick", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub chkActive_CheckedChanged(sender As Object, e As EventArgs) Handles chkActive.CheckedChanged
        Try
            LoadDetails(chkActive.Checked)

            AddFormatToColumns()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Despatch.frmDespatch_Questions.chkActive_CheckedChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

#End Region

#Region "Load Form"
    Private Sub frmDespatch_Questions_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            If CurrentUser Is Nothing Then
                MessageBox.Show(Template.TemplateValue("Application_Invalid_StartUp"), "Invalid start up", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Me.Close()
            Else
                ' Either role is enough; a user with neither is shown the denial text and the form
                ' closes.
                If CurrentUser.IsInRole("Admin") = False And CurrentUser.IsInRole("Despatch") = False Then
                    MessageBox.Show(Template.TemplateValue("Application_Access_Denied"), "Access Denied", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Me.Close()
                End If
            End If
            ' Attached after the checks whether they passed or not.
            AddHandler dgvDespatchQuestions.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Despatch.frmDespatch_Questions.frmDespatch_Questions_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
#End Region

End Class
