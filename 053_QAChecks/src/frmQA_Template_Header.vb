' Lists quality-check template headers in a grid and lets users with the Admin or QA role search,
' add, edit and delete them. A caller opens the form through the Show or ShowDialog overloads,
' which store the user before the Load handler checks that user's roles and the module licence.
' Load fills the type-of-check combo, then loads the grid. Later changes to the combo or the
' Enabled checkbox reload the grid through LoadData. The New, Edit and Delete actions reload it
' again once they succeed.
Imports DalviTra

Public Class frmQA_Template_Header
    ''' <summary>
    ''' Current grid source, rebuilt on each reload, so a search filter set on the previous view is
    ''' dropped.
    ''' </summary>
    Protected dvTemplates As DataView

    Private _CurrentUser As User
    Protected Property CurrentUser() As User
        Get
            Return _CurrentUser
        End Get
        Set(ByVal value As User)
            _CurrentUser = value
        End Set
    End Property

    ''' <summary>
    ''' Set only at the end of Load, so combo events raised while the combo is being bound do not
    ''' start a reload early.
    ''' </summary>
    Protected booIsFormLoaded As Boolean = False

    ''' <summary>
    ''' The user must be set before the base dialog opens, because the Load handler rejects a
    ''' missing user and closes the form.
    ''' </summary>
    Overloads Function ShowDialog(ByVal User As User) As DialogResult
        Try
            Me.CurrentUser = User
        Catch ex As Exception
            MessageBox.Show(ex.Message, "frmQA_Template_Header.ShowDialog", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(Me.CurrentUser, ex)
        End Try
        Return MyBase.ShowDialog()
    End Function

    Overloads Sub Show(ByVal User As User)
        Try
            Me.CurrentUser = User
            MyBase.Show()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "frmQA_Template_Header.Show", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdSearch_Click(sender As Object, e As EventArgs) Handles cmdSearch.Click
        Dim sbFilter As New System.Text.StringBuilder
        Try
            Me.Cursor = Cursors.WaitCursor
            If dgQA_Template_Header.DataSource IsNot Nothing Then
                Dim dv As DataView = CType(dgQA_Template_Header.DataSource, DataView)
                ' Filters the view already bound to the grid in place, so no data is fetched
                ' again; an empty grid source skips this.
                dv.RowFilter = DalviTra.WELTERA_Functions.Search(dv, txtSearch.Text)
            End If
            txtSearch.Focus()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "frmQA_Template_Header.cmdSearch_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(Me.CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub
    Private Sub chkEnabled_CheckedChanged(sender As Object, e As EventArgs) Handles chkEnabled.CheckedChanged
        Try
            Call LoadData(True)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "frmQA_Template_Header.chkEnabled_CheckedChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Fetches the headers for the selected check type and the checkbox state, binds them, then
    ''' formats the columns; the Enabled argument plays no part in the query.
    ''' </summary>
    Private Sub LoadData(ByVal Enabled As Boolean)
        Try
            dvTemplates = New DataView(QA_Template_Header.List(CType(cboTypesOfCheck.SelectedValue, Guid), chkEnabled.Checked))
            ' Adds an empty column to the freshly fetched table; AddFormatToColumns stretches it
            ' to fill the grid's spare width.
            dvTemplates.Table.Columns.Add("Spacer")
            dgQA_Template_Header.DataSource = dvTemplates
            dgQA_Template_Header.Focus()
            ' Must run after binding, since the grid only creates its columns from the new
            ' DataSource.
            Call AddFormatToColumns()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "frmQA_Template_Header.LoadData", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
    Private Sub AddFormatToColumns()
        Try
            If dgQA_Template_Header.Columns("Spacer") IsNot Nothing Then
                dgQA_Template_Header.Columns("Spacer").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                dgQA_Template_Header.Columns("Spacer").HeaderText = String.Empty
            End If
            For Each col As DataGridViewColumn In dgQA_Template_Header.Columns
                ' Hides every Guid column, such as ID, which still stays readable from the row
                ' cells for Edit and Delete.
                If col.ValueType Is GetType(Guid) Then
                    col.Visible = False
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "frmQA_Template_Header.AddFormatToColumns", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub
    Private Sub frmQA_Template_Header_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Me.Cursor = Cursors.WaitCursor
            If Debugger.IsAttached Then
                Dim o As New DalviTra.Encryption(New Guid("00000000-0000-0000-0000-000000000000"))
            End If
            ' Each failed check shows a message and closes the form, and Exit Sub stops any
            ' further setup.
            If Me.CurrentUser Is Nothing Then
                MessageBox.Show(DalviTra.Template.TemplateValue("Application_Invalid_StartUp"), "Invalid Start Up", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Me.Close()
                Exit Sub
            ElseIf Not (CurrentUser.IsInRole("Admin") Or CurrentUser.IsInRole("QA")) Then
                MessageBox.Show(DalviTra.Template.TemplateValue("Application_Access_Denied"), "Access Denied", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Me.Close()
                Exit Sub
            End If
            If Not PritaRia.Licensed_Modules.QA Then
                MessageBox.Show(PritaRia.Licensed_Modules.Not_Licensed_Module_Message, "License", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Close()
                Exit Sub
            End If
            ' A placeholder row named ALL is inserted at index 0 with an empty Guid as its ID, so
            ' it is listed first in the combo.
            cboTypesOfCheck.DataSource = DalviTra.QA_Types_Of_Check.List
            Dim dr As DataRow = CType(cboTypesOfCheck.DataSource, DataTable).NewRow
            dr("ID") = Guid.Empty
            dr("Name") = "ALL"
            CType(cboTypesOfCheck.DataSource, DataTable).Rows.InsertAt(dr, 0)

            cboTypesOfCheck.DisplayColumns = "Name"
            cboTypesOfCheck.ValueMember = "ID"
            ' Performs the first grid load, because the combo handler ignores changes until the
            ' loaded flag is set.
            Call chkEnabled_CheckedChanged(Me, e)
            booIsFormLoaded = True
            AddHandler dgQA_Template_Header.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp
        Catch ex As Exception
            MessageBox.Show(ex.Message, "frmQA_Template_Header.frmQA_Template_Header_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(Me.CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub
  
    ''' <summary>
    ''' The form disposes itself on close, so callers should not reuse an instance after it has been
    ''' shown.
    ''' </summary>
    Private Sub frmQA_Template_Header_Closed(sender As Object, e As EventArgs) Handles MyBase.Closed
        Me.Dispose()
    End Sub

    Private Sub cboTypesOfCheck_SelectedValueChanged(sender As Object, e As EventArgs) Handles cboTypesOfCheck.SelectedValueChanged
        Try
            If booIsFormLoaded Then
                Call LoadData(True)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "frmQA_Template_Header.cboTypesOfCheck_SelectedValueChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub
    Private Sub cmdNew_Click(sender As Object, e As EventArgs) Handles cmdNew.Click
        Try
            Dim qtHeader As New QA_Template_Header
            ' The list is reloaded only when the detail dialog returns OK; a cancelled dialog
            ' leaves the grid unchanged.
            If frmQA_Template_Header_Detail.ShowDialog(CurrentUser.ID, qtHeader, CurrentUser) = Windows.Forms.DialogResult.OK Then
                Call LoadData(True)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "frmQA_Template_Header.cmdNew_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
    Private Sub cmdEdit_Click(sender As Object, e As EventArgs) Handles cmdEdit.Click
        Try
            ' Uses the current row when there is one and falls back to the first row otherwise;
            ' the ID cell text is parsed as a Guid.
            If dgQA_Template_Header.Rows.Count > 0 Then
                Dim qtHeader As QA_Template_Header
                If Not IsNothing(dgQA_Template_Header.CurrentRow) Then
                    qtHeader = New QA_Template_Header(New Guid(dgQA_Template_Header.CurrentRow.Cells("ID").Value.ToString))
                Else
                    qtHeader = New QA_Template_Header(New Guid(dgQA_Template_Header.Rows(0).Cells("ID").Value.ToString))
                End If
                If frmQA_Template_Header_Detail.ShowDialog(qtHeader.ID, qtHeader, CurrentUser) = Windows.Forms.DialogResult.OK Then
                    Call LoadData(True)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "frmQA_Template_Header.cmdEdit_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Uses the same row selection as Edit, then asks for confirmation before deleting.
    ''' </summary>
    Private Sub cmdDelete_Click(ByVal Sender As Object, ByVal e As EventArgs) Handles cmdDelete.Click
        Try
            If dgQA_Template_Header.Rows.Count > 0 Then
                Dim id As Guid
                If Not IsNothing(dgQA_Template_Header.CurrentRow) Then
                    id = New Guid(dgQA_Template_Header.CurrentRow.Cells("ID").Value.ToString)
                Else
                    id = New Guid(dgQA_Template_Header.Rows(0).Cells("ID").Value.ToString)
                End If

                If MessageBox.Show("Delete Template?", "Confirm?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    Me.Cursor = Cursors.WaitCursor
                    Dim qtHead As New QA_Template_Header(id)
                    ' Any detail row returned for this header blocks the delete; for example, a
                    ' header with three details shows the error and is kept.
                    Dim dvTDC As New DataView(QA_Template_Detail.List(qtHead.ID, True, Nothing))
                    If dvTDC.Table.Rows.Count > 0 Then
                        MessageBox.Show("There are detail items associated with this header so you are unable to delete it", "Delete Not Allowed", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        ' Leaving here still runs the Finally block, so the wait cursor is reset.
                        Exit Sub
                    End If

                    qtHead.Delete()
                    Call LoadData(True)
                End If

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "frmQA_Template_Header.cmdDelete_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub
   
    ''' <summary>
    ''' A click on a cell's content opens the editor for the current row, just as the Edit button
    ''' does.
    ''' </summary>
    Private Sub dgQA_Template_Header_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgQA_Template_Header.CellContentClick
        Try
            Call cmdEdit_Click(Me, e)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "frmQA_Template_Header.dgQA_Template_Header_CellContentClick", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub

End Class
