' Lists despatches in a grid so the user can tick rows and export them to the external accounts
' system, with failures collected and reported per despatch number. Loading, the date pickers and
' a successful export all call LoadData to refill the grid, while the two check boxes only change
' the view filter and the Export ticks. Export takes the changed rows that are ticked and passes
' each to ExportXML. ExportXML runs the accounting-code checks that settings turn on, calling
' ProcessDespatchedPallet for pallet suppliers, and then saves. dicFailExports and ActualExports
' are shared by these methods for one export run and feed the summary message.
Option Strict On
Imports DalviTra
Imports DalviTra.WELTERA_Functions
Imports System.Text

Partial Public Class frmExportDespatches

    ''' <summary>
    ''' Shared across all instances of the form; the Show overloads below set frmMenu.CurrentUser
    ''' rather than this field, and every Log.Exception call in this class uses frmMenu.CurrentUser.
    ''' </summary>
    Private Shared _CurrentUser As DalviTra.User

    Public Overloads Function ShowDialog(ByVal User As DalviTra.User) As DialogResult
        frmMenu.CurrentUser = User
        Return MyBase.ShowDialog()
    End Function

    Public Overloads Sub Show(ByVal User As DalviTra.User)
        frmMenu.CurrentUser = User
        MyBase.Show()
    End Sub

    ''' <summary>
    ''' Reads and writes only the shared _CurrentUser field.
    ''' </summary>
    Public Shared Property CurrentUser() As DalviTra.User
        Get
            Return _CurrentUser
        End Get
        Set(ByVal value As DalviTra.User)
            _CurrentUser = value
        End Set
    End Property

    ''' <summary>
    ''' The view whose table is read for changes on export and whose RowFilter is set by
    ''' chkShowExported.
    ''' </summary>
    Protected dvDespatches As DataView
    ''' <summary>
    ''' Stays False until LoadData has run once, so handlers that fire before that point skip their
    ''' grid and row work.
    ''' </summary>
    Protected booIsFormLoaded As Boolean
    ''' <summary>
    ''' Failure reasons for the current export run, keyed by despatch Number, so a despatch has at
    ''' most one entry; cleared at the start of each run.
    ''' </summary>
    Protected dicFailExports As New Dictionary(Of Integer, String)
    ''' <summary>
    ''' Counts despatches actually saved in one run; ExportXML increments it and the export handler
    ''' resets it after the summary.
    ''' </summary>
    Protected ActualExports As Integer = 0

    Private Sub frmMenu_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' A form shown with ShowDialog is not disposed when it closes, so disposing here releases
        ' it either way.
        MyBase.Dispose()
    End Sub
    Private Sub frmMenu_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            LoadData()
            ' Set between LoadData and the formatting calls because AddFormatColumns and
            ' Allignments do nothing while this flag is False.
            booIsFormLoaded = True
            AddFormatColumns()
            Allignments()
            AddHandler dgDespatches.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp
        Catch ex As Exception
            MessageBox.Show(ex.Message, "External.frmExportDespatches.frmMenu_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(frmMenu.CurrentUser, ex)
        End Try
    End Sub
    Private Sub cmdSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearch.Click
        Dim strFilter As New StringBuilder
        Try
            Cursor = Cursors.WaitCursor
            If Not dgDespatches.DataSource Is Nothing Then
                Dim despatchView As DataView = CType(dgDespatches.DataSource, DataView)
                ' The filter text comes from Search and replaces any RowFilter already on the
                ' view, including the Exported filter.
                despatchView.RowFilter = Search(despatchView, txtSearch.Text)
            End If
            txtSearch.Focus()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "External.frmExportDespatches.cmdSearch_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(frmMenu.CurrentUser, ex)
        Finally
            Cursor = Cursors.Arrow
        End Try

    End Sub

    ''' <summary>
    ''' Both pickers share this handler, so changing either end of the date range reloads the grid.
    ''' </summary>
    Private Sub dtpFromRequiredDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpToRequiredDate.ValueChanged, dtpFromRequiredDate.ValueChanged
        Try
            LoadData()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "External.frmExportDespatches.dtpFromRequiredDate_ValueChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(frmMenu.CurrentUser, ex)
        End Try
    End Sub

    Protected Sub AddFormatColumns()
        Try
            If booIsFormLoaded Then
                ' Guid columns hold IDs, which the export reads from the row data, so hiding them
                ' does not affect it.
                For Each IDColumn As DataGridViewColumn In dgDespatches.Columns
                    If IDColumn.ValueType Is GetType(System.Guid) Then IDColumn.Visible = False
                Next

                dgDespatches.Columns("StatusCode").Visible = False
                dgDespatches.Columns("Spacer").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                dgDespatches.Columns("Spacer").HeaderText = String.Empty
                dgDespatches.Columns("Number").HeaderText = "Delivery Note"
                ' Every listed column is made read-only; Export is not in the list, so this method
                ' leaves its tick box editable.
                dgDespatches.Columns("Number").ReadOnly = True
                dgDespatches.Columns("Customer Name").ReadOnly = True
                dgDespatches.Columns("Depot Name").ReadOnly = True
                dgDespatches.Columns("Sales Order").ReadOnly = True
                dgDespatches.Columns("Required Date").ReadOnly = True
                dgDespatches.Columns("Status").ReadOnly = True
                dgDespatches.Columns("Despatched Date").ReadOnly = True
                dgDespatches.Columns("Haulier").ReadOnly = True
                dgDespatches.Columns("Vehicle Reg").ReadOnly = True
                dgDespatches.Columns("Trailer").ReadOnly = True
                dgDespatches.Columns("Haulage Charge").ReadOnly = True
                dgDespatches.Columns("Exported").ReadOnly = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "External.frmExportDespatches.AddFormatColumns", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(frmMenu.CurrentUser, ex)
        End Try
    End Sub
    Public Sub Allignments()
        Try
            If booIsFormLoaded Then
                ' Date, whole-number and decimal columns are right-aligned in both cells and
                ' headers; columns of any other type keep their default alignment.
                For Each requiredColumn As DataGridViewColumn In dgDespatches.Columns
                    If requiredColumn.ValueType Is GetType(System.DateTime) Then
                        requiredColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        requiredColumn.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                    ElseIf requiredColumn.ValueType Is GetType(System.Int32) Then
                        requiredColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        requiredColumn.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                    ElseIf requiredColumn.ValueType Is GetType(System.Decimal) Then
                        requiredColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        requiredColumn.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                    End If
                Next
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "External.frmExportDespatches.Allignments", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(frmMenu.CurrentUser, ex)
        End Try
    End Sub


    Private Sub cmdExportDespatch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExportDespatch.Click
        Dim despatch As DalviTra.Despatch
        Dim actualCount As Integer = 0

        Try
            Cursor = Cursors.WaitCursor

            dicFailExports.Clear()
            ' GetChanges returns only rows changed since the last AcceptChanges, or Nothing if
            ' there are none. In that case no export runs and no message is shown.
            Dim despatchChanges As DataTable = dvDespatches.Table.GetChanges()
            If despatchChanges IsNot Nothing Then


                ' For example, if 5 rows are ticked and 2 fail, actualCount ends at 5 and
                ' ActualExports at 3.
                For Each despatchRow As DataRow In despatchChanges.Select("[Export]=1")
                    actualCount = actualCount + 1
                    despatch = New DalviTra.Despatch(New Guid(despatchRow.Item("ID").ToString))
                    Try
                        ExportXML(despatch)

                    Catch ex As Exception
                        ' An exception from ExportXML is recorded here as the despatch's failure;
                        ' failures found by the checks are added inside ExportXML, which then
                        ' returns without throwing.
                        dicFailExports.Add(despatch.Number, ex.Message)
                    End Try
                Next

                Dim errorLog As New StringBuilder
                For Each errorEntry As KeyValuePair(Of Integer, String) In dicFailExports
                    errorLog.AppendLine(String.Format(My.Resources.Strings.XML_File_Error_Reason_Body, errorEntry.Key, errorEntry.Value))
                Next

                ' The summary message shows the number saved, the number attempted, and one line
                ' per failure.
                MessageBox.Show(String.Format(My.Resources.Strings.XML_File_Created_Body, ActualExports, actualCount, Chr(13), errorLog.ToString), My.Resources.Strings.XML_File_Created_Caption, MessageBoxButtons.OK, MessageBoxIcon.Information)
                ActualExports = 0

                ' Accepting changes clears the changed state of the rows, so the next GetChanges
                ' sees only new edits; LoadData then refreshes the grid.
                dvDespatches.Table.AcceptChanges()
                LoadData()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "External.frmExportDespatches.cmdExportDespatch_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(frmMenu.CurrentUser, ex)
        Finally
            Cursor = Cursors.Arrow
        End Try
    End Sub

    Private Sub chkShowExported_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkShowExported.CheckedChanged
        Try
            ' Formatting a Boolean gives "Exported=True" or "Exported=False", so the grid shows
            ' exported or unexported despatches, never both.
            dvDespatches.RowFilter = String.Format("Exported={0}", chkShowExported.Checked)

            If booIsFormLoaded Then
                ' Clears Export on every row in the table, not just the visible ones, so ticks
                ' cannot carry over to rows after the filter changes.
                For Each row As DataRow In dvDespatches.Table.Rows
                    row.Item("Export") = 0
                Next
            End If

            ' If this box was ticked, unticking it raises its own handler, which sets Export to
            ' False on the rows that match the new filter.
            chkCheckAll.Checked = False

        Catch ex As Exception
            MessageBox.Show(ex.Message, "External.frmExportDespatches.chkShowExported_CheckedChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(frmMenu.CurrentUser, ex)
        End Try
    End Sub

    Private Sub chkCheckAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCheckAll.CheckedChanged
        Try
            If booIsFormLoaded Then
                ' Rows are picked from the whole table by the Exported condition alone, so another
                ' RowFilter on the view, such as a search, does not narrow them.
                For Each row As DataRow In dvDespatches.Table.Select(String.Format("Exported={0}", chkShowExported.Checked))
                    row.Item("Export") = chkCheckAll.Checked
                Next
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "External.frmExportDespatches.chkCheckAll_CheckedChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(frmMenu.CurrentUser, ex)
        End Try
    End Sub

    Private Sub ExportXML(ByVal Despatch As DalviTra.Despatch)
        Try
            ' Setting values are compared in upper case, so "true" and "True" both switch a check
            ' on. The customer check gates all the others: when it is off, the haulier, product
            ' and supplier checks are skipped and the despatch goes straight to saving.
            If Settings.Setting("External_Accounting_CustomerCode_Check", False).ToUpper() = "TRUE" Then
                Dim customer As New DalviTra.Customer(Despatch.Customer)

                If customer.ExternalAccountingCode = "" Then
                    dicFailExports.Add(Despatch.Number, String.Format(My.Resources.Strings.Missing_CustomerCode, customer.Name))
                    ' Each failed check records one reason and returns before saving, so the
                    ' despatch stays unexported and only the first problem found is reported.
                    Exit Sub
                Else
                    Dim Haulier As New DalviTra.Supplier(Despatch.Haulier)
                    If Settings.Setting("External_Accounting_HaulierCode_Check", False).ToUpper() = "TRUE" AndAlso Haulier.AccountingCode = "" Then
                        dicFailExports.Add(Despatch.Number, String.Format(My.Resources.Strings.Missing_HaulierCode, Haulier.Name))
                        Exit Sub
                    Else
                        For Each despatch_detailRow As DataRow In DalviTra.Despatch_Detail.List(Despatch.ID, Nothing).Rows
                            Dim despatch_detailGuid As Guid
                            ' Detail rows whose ID is null or not a GUID are skipped, not treated
                            ' as failures.
                            If Not IsDBNull(despatch_detailRow.Item("ID")) AndAlso Guid.TryParse(despatch_detailRow.Item("ID").ToString, despatch_detailGuid) Then
                                Dim despatch_detail As New DalviTra.Despatch_Detail(despatch_detailGuid)
                                Dim product As New DalviTra.Product(despatch_detail.Product)

                                If Settings.Setting("External_Accounting_ProductCode_Check", False).ToUpper() = "TRUE" AndAlso product.AccountingCode = "" Then
                                    dicFailExports.Add(Despatch.Number, String.Format(My.Resources.Strings.Missing_ProductCode, product.Name))
                                    Exit Sub
                                End If

                                If Settings.Setting("External_Accounting_SUPPLIER_Check", False).ToUpper() = "TRUE" Then
                                    For Each despatch_pallet As DataRow In DalviTra.Despatch_Pallet.List(despatch_detailGuid, Nothing).Rows
                                        Dim despatch_pallet_row_guid As Guid
                                        If Not IsDBNull(despatch_pallet.Item("Pallet")) AndAlso Guid.TryParse(despatch_pallet.Item("Pallet").ToString, despatch_pallet_row_guid) Then
                                            ProcessDespatchedPallet(despatch_pallet_row_guid, Despatch)
                                            ' ProcessDespatchedPallet reports a failure only
                                            ' through dicFailExports, so the dictionary is checked
                                            ' after each pallet to stop at the first one.
                                            If dicFailExports.ContainsKey(Despatch.Number) Then Exit Sub
                                        End If
                                    Next
                                End If
                            End If
                        Next
                    End If
                End If
            End If
            ' Saving is reached only when no check failed; the count and the exported flag are
            ' updated only after Save returns without an exception.
            Dim despatchsave As New Export_Accounts.Despatch(Despatch)
            despatchsave.Save(Despatch)
            ActualExports += 1
            Despatch.XMLExported = True
            Despatch.Export()

        Catch ex As Exception
            Log.Exception(frmMenu.CurrentUser, ex)
            ' Rethrowing hands the error to the export loop, which records its message against
            ' this despatch.
            Throw ex
        End Try

    End Sub


    ''' <summary>
    ''' Walks a pallet's make-up recursively. A pallet with Pallet_Mixed rows is checked through
    ''' each original pallet. Otherwise every supplier in its Pallet_Source rows must have an
    ''' accounting code. For example, if mixed pallet M came from A and B and B's supplier has no
    ''' code, the failure is recorded while checking B and the loop over M stops.
    ''' </summary>
    Public Sub ProcessDespatchedPallet(ByVal DespatchPallet As Guid, ByVal Despatch As DalviTra.Despatch)
        Try
            Dim mixedPalletTable As DataTable = DalviTra.Pallet_Mixed.List(DespatchPallet)
            If mixedPalletTable.Rows.Count > 0 Then
                For Each mixedPallet As DataRow In mixedPalletTable.Rows
                    ' Original Pallet is parsed with New Guid without a null check, so a value
                    ' that is not a GUID throws. The caller then records the exception message as
                    ' the despatch's failure.
                    ProcessDespatchedPallet(New Guid(mixedPallet.Item("Original Pallet").ToString), Despatch)
                    If dicFailExports.ContainsKey(Despatch.Number) Then Exit Sub
                Next
            Else
                Dim SupplierTable As DataTable = DalviTra.Pallet_Source.List(DespatchPallet)
                For Each itemSupplier As DataRow In SupplierTable.Rows
                    Dim supplierGuid As Guid
                    ' Source rows with a null or non-GUID supplier are skipped, not counted as
                    ' failures.
                    If Not IsDBNull(itemSupplier.Item("Supplier")) AndAlso Guid.TryParse(itemSupplier.Item("Supplier").ToString, supplierGuid) Then
                        Dim supplier As New DalviTra.Supplier(supplierGuid)
                        If supplier.AccountingCode = String.Empty Then
                            dicFailExports.Add(Despatch.Number, String.Format(My.Resources.Strings.Missing_SupplierCode, supplier.Name))
                            Exit Sub
                        End If
                    End If
                Next

            End If
        Catch ex As Exception
            Log.Exception(frmMenu.CurrentUser, ex)
            Throw ex
        End Try
    End Sub
End Class
