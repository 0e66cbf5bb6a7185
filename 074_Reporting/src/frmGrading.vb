' Shows a grading report grid for a chosen grading date and supplier, and only Admin or Production
' users may use it. Callers set the shared CurrentUser through the Show or ShowDialog overloads
' before the form loads. Load checks that user's roles, fills the supplier list with an extra ALL
' entry, and then sets booIsLoaded. After that, changing the supplier or the date rebuilds the
' grid through LoadData. A search box filters the current view, and double-clicking a row opens
' frmGrading_Detail for that row's consignment.
Imports DalviTra

Public Class frmGrading
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared, so the value outlives any one form instance and is read by Load and every error log
    ''' call.
    ''' </summary>
    Private Shared _CurrentUser As DalviTra.User
    Protected dvGRading As DataView
    ''' <summary>
    ''' Stays False until the supplier combo is bound, so the SelectedIndexChanged events raised
    ''' while binding do not make LoadData query too early.
    ''' </summary>
    Protected booIsLoaded As Boolean

    Public Shared Property CurrentUser() As DalviTra.User
        Get
            Return _CurrentUser
        End Get
        Set(ByVal value As DalviTra.User)
            _CurrentUser = value
        End Set
    End Property

    Private Sub frmGrading_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            If Debugger.IsAttached Then
                Dim crypt As New Encryption(New Guid("00000000-0000-0000-0000-000000000000"))
            End If

            ' Closing here and exiting skips all binding, so LoadData never runs for a missing or
            ' unauthorised user.
            If CurrentUser Is Nothing Then
                MessageBox.Show(Template.TemplateValue("Application_Invalid_StartUp"), "Invalid start up", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Me.Close()
                Exit Sub
            ElseIf Not (CurrentUser.IsInRole("Admin") Or CurrentUser.IsInRole("Production")) Then
                MessageBox.Show(Template.TemplateValue("Application_Access_Denied"), "Access Denied", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Me.Close()
                Exit Sub
            End If

            ' A row labelled ALL is added at position 0 of the bound table so it appears first in
            ' the list, and its ID flows into the report query like any supplier ID.
            cboSupplier.DataSource = Supplier.List(True, True)
            Dim newRow As DataRow = DirectCast(cboSupplier.DataSource, DataTable).NewRow
            newRow("ID") = Guid.Empty
            newRow("Name") = "ALL"
            DirectCast(cboSupplier.DataSource, DataTable).Rows.InsertAt(newRow, 0)
            cboSupplier.DisplayColumns = "Name"
            cboSupplier.ValueMember = "ID"

            ' The flag is set only once the combo is complete, and the initial grid is then loaded
            ' explicitly.
            booIsLoaded = True
            LoadData()

        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, ControlChars.NewLine, "Reporting.frmGRading.frmGrading_Load"))
            Log.Exception(CurrentUser, ex)
        End Try

    End Sub

    Private Sub frmGrading_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' ShowDialog does not dispose the form on close, so disposing here frees it for both modal
        ' and modeless use.
        Dispose()
    End Sub

    Public Overloads Function ShowDialog(ByVal User As User) As DialogResult
        CurrentUser = User
        Return ShowDialog()
    End Function

    Public Overloads Sub Show(ByVal User As User)
        CurrentUser = User
        Show()
    End Sub

    Private Sub cboSupplier_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSupplier.SelectedIndexChanged
        Try
            LoadData()
        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, ControlChars.NewLine, "Reporting.frmGRading.cboSupplier_SelectedIndexChanged"))
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub dtpDateFrom_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpGradingDate.ValueChanged
        Try
            LoadData()
        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, ControlChars.NewLine, "Reporting.frmGRading.dtpDateFrom_ValueChanged"))
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Unbinds the grid first so its old columns are dropped, then binds a fresh view over the
    ''' report rows. Errors are rethrown with this method's name appended, and the calling handler
    ''' displays and logs them.
    ''' </summary>
    Private Sub LoadData()
        Try
            If booIsLoaded Then
                dgGrading.DataSource = Nothing
                ' Only the date part is passed, so a picker value of 14:30 becomes midnight of
                ' that day. The supplier ID is parsed from the selected value's string form.
                dvGRading = New DataView(Production_Graded.Report_Grading_Header(dtpGradingDate.Value.Date, New Guid(cboSupplier.SelectedValue.ToString)))
                dgGrading.DataSource = dvGRading
                AddFormatColumns()
            End If
        Catch ex As Exception
            Throw New Exception(String.Format("{0}{1}{2}", ex.Message, ControlChars.Cr, "Reporting.frmGrading.LoadData"))
        End Try
    End Sub

    Private Sub cmdSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearch.Click
        Dim strFilter As New Text.StringBuilder
        Try
            Cursor = Cursors.WaitCursor
            ' A later reload replaces this view with a new, unfiltered one, so the search filter
            ' is lost when the date or supplier changes.
            If Not dgGrading.DataSource Is Nothing Then
                Dim dvCapacity As DataView = dgGrading.DataSource
                dvCapacity.RowFilter = WELTERA_Functions.Search(dvCapacity, txtSearch.Text)
            End If
            txtSearch.Focus()
        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, ControlChars.NewLine, "Reporting.frmGRading.cmdSearch_Click"))
            Log.Exception(CurrentUser, ex)
        Finally
            ' Runs even when the search fails, so the wait cursor never sticks.
            Cursor = Cursors.Arrow
        End Try
    End Sub

    Private Sub dgGrading_CellContentDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgGrading.CellContentDoubleClick
        Try
            If dgGrading.Rows.Count > 0 Then
                Dim gudConsignmentID As Guid
                ' Falls back to the first row when the grid has no current row.
                If Not IsNothing(dgGrading.CurrentRow) Then
                    gudConsignmentID = New Guid(dgGrading.CurrentRow.Cells("ID").Value.ToString)
                Else
                    gudConsignmentID = New Guid(dgGrading.Rows(0).Cells("ID").Value.ToString)
                End If
                Dim cgnConsignment As New Consignment(gudConsignmentID)
                frmGrading_Detail.ShowDialog(CurrentUser, cgnConsignment, dtpGradingDate.Value)
            End If
        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, ControlChars.NewLine, "Reporting.frmGRading.dgGrading_CellContentDoubleClick"))
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Hides every Guid-typed column, such as ID, after each rebind, because the grid regenerates
    ''' its columns. The double-click handler still reads the hidden ID cells.
    ''' </summary>
    Protected Sub AddFormatColumns()
        Try
            For Each col As DataGridViewColumn In dgGrading.Columns
                If col.ValueType Is GetType(Guid) Then
                    col.Visible = False
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, ControlChars.NewLine, "Reporting.frmGRading.AddFormatColumns"))
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
End Class
