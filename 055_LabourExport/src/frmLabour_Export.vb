''' <summary>
''' Previews labour rows for a date range and gang in a grid, and writes an Accu-man Excel workbook
''' with one sheet per supplier accounting code plus a unit cost sheet. Callers open the form
''' through the Show or ShowDialog overloads, which set CurrentUser before Load runs, and every
''' error handler logs against that user. Load fills the gang list and default dates and then calls
''' Load_Data. The date pickers and the gang combo call Load_Data again on every change. Export does
''' not read the grid; it queries each supplier again.
''' </summary>
Public Class frmLabour_Export
    ''' <summary>
    ''' Set by the Show and ShowDialog overloads. In this form it is used only when logging
    ''' exceptions.
    ''' </summary>
    Public CurrentUser As DalviTra.User
    Public Shadows Function ShowDialog(ByVal CurrentUser As DalviTra.User, ByVal Parent As Form) As DialogResult
        Try
            Me.CurrentUser = CurrentUser
            Me.Owner = Parent
            Return MyBase.ShowDialog()
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Shadows Sub Show(ByVal CurrentUser As DalviTra.User, ByVal Parent As Form)
        Try
            Me.CurrentUser = CurrentUser
            Me.Owner = Parent
            MyBase.Show()
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub frmLabour_Export_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Dim _Suppliers As DataTable = DalviTra.Supplier.List(True, False, False, Guid.Empty, True)
            Dim _NoSupplierRow As DataRow = _Suppliers.NewRow
            ' The empty Guid stands for no gang. Inserting it at index 0 makes "No Gang" the first
            ' and default choice, and Load_Data passes Guid.Empty when it is selected.
            _NoSupplierRow("ID") = Guid.Empty
            _NoSupplierRow("Name") = "No Gang"
            _Suppliers.Rows.InsertAt(_NoSupplierRow, 0)

            cboGang.DisplayMember = "Name"
            cboGang.ValueMember = "ID"
            cboGang.DataSource = _Suppliers
            ' The handler is attached after the DataSource is bound, so binding does not call
            ' Load_Data. Setting the dates below can fire the pickers' ValueChanged handlers, so
            ' Load_Data may run more than once before the explicit call.
            AddHandler cboGang.SelectedValueChanged, AddressOf cboGang_SelectedValueChanged

            dtpDateFrom.Value = Today.AddDays(-7)
            dtpDateTo.Value = Today
            cboExportFormat.SelectedItem = "Accu-man"
            Load_Data()

            AddHandler dgvLabourExport.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp

        Catch ex As Exception
            Interfaces.ErrorMessageBox.Show(ex, "Labour.frmLabour_Export.Load", "")
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub
    Private Sub Load_Data()
        Try
            ' SelectedValue goes through a string into a Guid. If nothing is selected, ToString on
            ' Nothing throws, and the Catch below reports it.
            dgvLabourExport.DataSource = Drarivik.Export_Labour.Labour_Export_Accuman_Format(dtpDateFrom.Value, dtpDateTo.Value, New Guid(cboGang.SelectedValue.ToString))
            ' The ID column is hidden only when the grid has columns, because Columns("ID") would
            ' fail on an empty grid.
            If dgvLabourExport.ColumnCount > 0 Then
                dgvLabourExport.Columns("ID").Visible = False
            End If
        Catch ex As Exception
            Interfaces.ErrorMessageBox.Show(ex, "Labour.frmLabour_Export.Load_Data", "")
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub
    Private Sub cmdExport_Click(sender As Object, e As EventArgs) Handles cmdExport.Click
        Try
            ' The format comparison ignores case. Any format other than Accu-man does nothing.
            If cboExportFormat.SelectedItem.ToString.ToLower = "accu-man".ToLower Then
                Dim _ExportDataList As New List(Of KeyValuePair(Of String, DataTable))
                Dim _Suppliers As DataTable = DalviTra.Supplier.List(True, False, False, Guid.Empty, True)
                Dim _NoSupplierRow As DataRow = _Suppliers.NewRow
                _NoSupplierRow("ID") = Guid.Empty
                ' The no-gang row is appended last and keyed by the Pay_Roll resource string.
                ' Labour with no gang therefore gets its own sheet after the suppliers.
                _NoSupplierRow("Accounting Code") = My.Resources.Strings.Pay_Roll
                _Suppliers.Rows.Add(_NoSupplierRow)

                For Each _SupplierRow As DataRow In _Suppliers.Rows
                    ' The accounting code becomes the sheet key. Suppliers with a blank code are
                    ' still queried but are dropped at the key check below.
                    Dim _NameKey As String = _SupplierRow("Accounting Code").ToString
                    Dim _LabourExportData As DataTable = Drarivik.Export_Labour.Labour_Export_Accuman_Format(dtpDateFrom.Value, dtpDateTo.Value, New Guid(_SupplierRow("ID").ToString))
                    If _LabourExportData.Rows.Count > 0 Then
                        ' ID is removed only from tables that are exported. Suppliers with no rows
                        ' are skipped entirely.
                        _LabourExportData.Columns.Remove("ID")
                        Dim _PairedData As New KeyValuePair(Of String, DataTable)(_NameKey, _LabourExportData)
                        _ExportDataList.Add(_PairedData)
                    End If
                Next

                ' The unit cost sheet is added only when at least one supplier returned rows.
                ' Otherwise the failure message is shown.
                If _ExportDataList.Count > 0 Then
                    Dim _UnitCost As DataTable = Drarivik.Export_Labour.Labour_Export_Accuman_Format_Unit_Cost(dtpDateFrom.Value, dtpDateTo.Value)
                    Dim _UnitCostData As New KeyValuePair(Of String, DataTable)(My.Resources.Strings.Unit_Cost, _UnitCost)
                    _ExportDataList.Add(_UnitCostData)

                    Dim _SaveFileDialog As New SaveFileDialog
                    _SaveFileDialog.Filter = "Excel File (*.xlsx)|*.xlsx"
                    ' The date format uses spaces rather than slashes, which keeps the suggested
                    ' name valid as a file name.
                    _SaveFileDialog.FileName = String.Format("Labour Report {0} - {1}", dtpDateFrom.Value.ToString("dd MM yyyy"), dtpDateTo.Value.ToString("dd MM yyyy"))
                    If _SaveFileDialog.ShowDialog = DialogResult.OK Then
                        Dim _Export As New Common_Tasks.ExportToExcel(_SaveFileDialog.FileName)
                        For Each _ExportData In _ExportDataList
                            ' Pairs with an empty key are left out, including the unit cost pair
                            ' if its resource string is empty.
                            If Not String.IsNullOrEmpty(_ExportData.Key) Then
                                _Export.DataTables.Add(_ExportData.Key, _ExportData.Value)
                            End If
                        Next
                        ' If every key was empty, nothing is written and the failure message is
                        ' shown instead.
                        If _Export.DataTables.Count > 0 Then
                            _Export.Export(False, "dd-MMM-yy")
                            MessageBox.Show(My.Resources.Strings.Export_Complete, My.Resources.Strings.Exported, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Else
                            MessageBox.Show(My.Resources.Strings.Export_Failed_Body, My.Resources.Strings.Export_Failed_Caption, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                    End If
                Else
                    MessageBox.Show(My.Resources.Strings.Export_Failed_Body, My.Resources.Strings.Export_Failed_Caption, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
        Catch ex As Exception
            Interfaces.ErrorMessageBox.Show(ex, "Labour.frmLabour_Export.cmdExport_Click", "")
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Each date change queries again for the grid, using the current gang.
    ''' </summary>
    Private Sub dtpDateFrom_ValueChanged(sender As Object, e As EventArgs) Handles dtpDateFrom.ValueChanged
        Try
            Load_Data()
        Catch ex As Exception
            Interfaces.ErrorMessageBox.Show(ex, "Labour.frmLabour_Export.dtpDateFrom_ValueChanged", "")
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub dtpDateTo_ValueChanged(sender As Object, e As EventArgs) Handles dtpDateTo.ValueChanged
        Try
            Load_Data()
        Catch ex As Exception
            Interfaces.ErrorMessageBox.Show(ex, "Labour.frmLabour_Export.dtpDateTo_ValueChanged", "")
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' This handler is wired in Load, not through Handles, so it stays inactive until the gang list
    ''' is bound.
    ''' </summary>
    Private Sub cboGang_SelectedValueChanged(sender As Object, e As EventArgs)
        Try
            Load_Data()
        Catch ex As Exception
            Interfaces.ErrorMessageBox.Show(ex, "Labour.frmLabour_Export.cboGang_SelectedValueChanged", "")
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub
End Class
