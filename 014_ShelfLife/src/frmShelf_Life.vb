' Lists shelf-life checks in a grid filtered by the Active tick, the pallet/production option, a
' date range and a customer, and lets Admin or QA users create, edit, search, export to Excel and
' print them. Callers must open the form through the Show or ShowDialog overloads that take a
' User, because Load closes the form when no user is set, when the user holds neither role, or
' when the ShelfLife module is unlicensed. LoadData rebuilds the shared dvChecks view from
' DalviTra.Shelf_Life.List whenever a filter control changes or a check dialog returns OK, and
' AddFormatColumns then restyles the grid. The Excel export reads dvChecks for its product list
' and Export ticks, queries a report for each product and adds one sheet per product with rows.
' Printing loads a Crystal Reports template and fills it for the current row's check.
Imports System.Text
Imports Common_Tasks.ExportToExcel
Imports Common_Tasks.DataGridView
Imports DalviTra
Imports DalviTra.WELTERA_Functions
Imports Common_Tasks
Imports System.Drawing.Printing
Imports CrystalDecisions.CrystalReports.Engine
Imports System.IO
Imports CrystalDecisions.Shared

Public Class frmShelf_Life
    ''' <summary>
    ''' Set only by the Show and ShowDialog overloads and Nothing until one of them runs. It is
    ''' checked for roles in Load, passed to every check dialog and lookup, and logged with each
    ''' caught exception.
    ''' </summary>
    Private Property CurrentUser As User
    ''' <summary>
    ''' Replaced by LoadData on every reload and read by the export and select-all handlers, so the
    ''' grid, the export and the Export ticks all work from the same table. Until LoadData runs this
    ''' view has no table.
    ''' </summary>
    Dim dvChecks As New DataView

    ''' <summary>
    ''' Stores the user before the base ShowDialog runs, because Load reads CurrentUser during that
    ''' call. Any exception is rethrown with a location tag added and the original kept as the inner
    ''' exception.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal User As User) As DialogResult
        Try
            CurrentUser = User
            Return MyBase.ShowDialog()
        Catch ex As Exception
            ' Placeholder {1} is the message, {0} a newline and {2} the tag, so "Bad value"
            ' becomes "Bad value" followed by a new line and
            ' "(Traceabiliy.frmTraceability.ShowDialog)".
            Throw New Exception(String.Format("{1}{0}({2})", Environment.NewLine, ex.Message, "Traceabiliy.frmTraceability.ShowDialog"), ex)
        End Try
    End Function

    ''' <summary>
    ''' Modeless counterpart of the ShowDialog overload. It sets the user first for the same reason,
    ''' and it rethrows with the same tag.
    ''' </summary>
    Public Overloads Sub Show(ByVal User As User)
        Try
            CurrentUser = User
            MyBase.Show()
        Catch ex As Exception
            Throw New Exception(String.Format("{1}{0}({2})", Environment.NewLine, ex.Message, "Traceabiliy.frmTraceability.ShowDialog"), ex)
        End Try
    End Sub

    ''' <summary>
    ''' Disposes the form as soon as it closes, so a closed instance cannot be shown again.
    ''' </summary>
    Private Sub frmShelf_Life_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' Three gates run in order: user present, user in a permitted role, then module licensed. Each
    ''' one shows a message, closes the form and leaves before any data is loaded.
    ''' </summary>
    Private Sub frmShelf_Life_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' A missing user, or one without the Admin or QA role, gets a warning.
            If CurrentUser Is Nothing Then
                MessageBox.Show(Template.TemplateValue("Application_Invalid_StartUp"), "Invalid start up", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Me.Close()
                Exit Sub
            ElseIf Not (CurrentUser.IsInRole("Admin") Or CurrentUser.IsInRole("QA")) Then
                MessageBox.Show(Template.TemplateValue("Application_Access_Denied"), "Access Denied", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Me.Close()
                Exit Sub
            End If
            ' The Finally block resets the cursor to Arrow on every exit, including the early
            ' license exit below.
            Me.Cursor = Cursors.WaitCursor
            If Not PritaRia.Licensed_Modules.ShelfLife Then
                MessageBox.Show(PritaRia.Licensed_Modules.Not_Licensed_Module_Message, "License", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Close()
                Exit Sub
            End If

            Dim dtCustomers As DataTable
            Dim drCustomersRow As DataRow

            ' Customer.List(True) supplies the rows. An "All" row with Guid.Empty as its ID is
            ' inserted at index 0 so it is the first entry, and LoadData passes that empty Guid on
            ' to List when it is chosen. ValueMember and DisplayMember are set before DataSource
            ' so SelectedValue yields the ID as soon as the table is bound.
            dtCustomers = Customer.List(True)
            drCustomersRow = dtCustomers.NewRow
            drCustomersRow.Item("ID") = Guid.Empty
            drCustomersRow.Item("Name") = "All"
            dtCustomers.Rows.InsertAt(drCustomersRow, 0)
            cboCustomer.ValueMember = "ID"
            cboCustomer.DisplayMember = "Name"
            cboCustomer.DataSource = dtCustomers

            ' Runs against a grid that has no bound data yet. The later call in LoadData does the
            ' real formatting.
            AddFormatColumns()
            AddHandler dgShelfLife.KeyUp, AddressOf DataGrid_KeyUp
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Shelf_Life.frmShelf_Life.frmShelf_Life_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub

    ''' <summary>
    ''' Picks a pallet through the lookup form, which is limited to the ONSTOCK/PALLET status, and
    ''' opens a new check for it. A cancelled lookup returns Nothing and nothing else happens. The
    ''' list reloads only when the check dialog returns OK.
    ''' </summary>
    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        Try
            Dim frmLookup As New Search.frmPalletLookup
            Dim statusFilter As Status
            Dim PalletTovisit As Pallet

            statusFilter = New Status("ONSTOCK", "PALLET")
            PalletTovisit = frmLookup.ShowDialog(CurrentUser, statusFilter)

            If PalletTovisit IsNot Nothing Then
                If frmShelf_Life_Check.ShowDialog(Me, CurrentUser, PalletTovisit) = DialogResult.OK Then
                    LoadData()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Shelf_Life.frmShelf_Life.cmdNew_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds dvChecks and the grid from the current filter controls. It is skipped while the
    ''' customer combo has no selected value. It is called from every filter handler and after each
    ''' check dialog that returns OK.
    ''' </summary>
    Protected Sub LoadData()
        Try
            If cboCustomer.SelectedValue IsNot Nothing Then
                Dim strMessage = String.Empty
                ' Maps the three options to two flags: All sets both, Pallet sets only blnPallet,
                ' Production sets only blnProduction. If no option is checked, both flags stay
                ' False.
                Dim blnPallet As Boolean = False, blnProduction As Boolean = False
                If optAll.Checked Then
                    blnPallet = True : blnProduction = True
                ElseIf optPallet.Checked Then
                    blnPallet = True
                ElseIf optProduction.Checked Then
                    blnProduction = True
                End If
                ' Passes to List, in order, the Active tick, the two flags, the from and to dates,
                ' and the customer ID. The combo's value text is parsed to a Guid, so the "All"
                ' row sends Guid.Empty.
                dvChecks = New DataView(DalviTra.Shelf_Life.List(chkActive.Checked, blnPallet, blnProduction, dtpDateFrom.Value, dtpDateTo.Value, New Guid(cboCustomer.SelectedValue.ToString)))
                ' Spacer is an untyped extra column. AddFormatColumns sets it to Fill so it takes
                ' up the width left over after the data columns.
                If dvChecks.Table.Columns("Spacer") Is Nothing Then dvChecks.Table.Columns.Add("Spacer")
                ' Export is the per-row tick used by the Excel export and by Select All. Its
                ' default of False leaves every loaded row unticked. The grid is bound to the new
                ' view inside this branch, once the column exists.
                If dvChecks.Table.Columns("Export") Is Nothing Then
                    Dim newCheckColumn As DataColumn = New DataColumn
                    newCheckColumn.ColumnName = "Export"
                    newCheckColumn.DataType = GetType(System.Boolean)
                    newCheckColumn.ReadOnly = False
                    newCheckColumn.DefaultValue = False
                    dvChecks.Table.Columns.Add(newCheckColumn)
                    dgShelfLife.DataSource = dvChecks
                End If
                ' Reapplied after each reload, because binding can regenerate the grid's columns
                ' and their styles.
                AddFormatColumns()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Shelf_Life.frmShelf_Life.LoadData", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Shared by the Active tick and both date pickers, so any of them triggers a reload. Clearing
    ''' Active reveals the export button, Select All and the Export column. Setting Active again
    ''' does not hide them in this handler.
    ''' </summary>
    Private Sub chkActive_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkActive.CheckedChanged, dtpDateFrom.ValueChanged, dtpDateTo.ValueChanged
        Try
            If Not chkActive.Checked Then
                cmdExportToExcel.Visible = True
                chkSelectAll.Visible = True
                ' Guards the case where the grid has not been bound yet and has no Export column.
                If dgShelfLife.Columns IsNot Nothing AndAlso dgShelfLife.Columns("Export") IsNot Nothing Then
                    dgShelfLife.Columns("Export").Visible = True
                End If
            End If
            LoadData()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Shelf_Life.frmShelf_Life.chkActive_CheckedChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Hides Guid columns, moves Export to the first position and keeps it editable, makes every
    ''' other column read-only, and right-aligns numeric columns. Spacer and Product sizing applies
    ''' only when those columns exist.
    ''' </summary>
    Public Sub AddFormatColumns()
        Try
            ' Spacer and Product are touched only once the grid has its columns, which it lacks on
            ' the call from Load.
            If dgShelfLife.Columns.Contains("Spacer") Then
                dgShelfLife.Columns("Spacer").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                dgShelfLife.Columns("Spacer").HeaderText = String.Empty
                dgShelfLife.Columns("Product").Width = 190
            End If
            For Each col As DataGridViewColumn In dgShelfLife.Columns
                ' Hidden Guid columns such as ID still hold their values, which cmdEdit and
                ' cmdPrint read through Cells("ID").
                If col.ValueType Is GetType(System.Guid) Then col.Visible = False
                ' Export is the only column left editable, so ticking rows is the only in-grid
                ' edit possible.
                If col.Name = "Export" Then
                    col.DisplayIndex = 0
                Else
                    col.ReadOnly = True
                End If
            Next
            ' Only Decimal and Int32 columns are right-aligned, in both cells and header. Every
            ' other type keeps the default alignment.
            For Each col As DataGridViewColumn In dgShelfLife.Columns
                If col.ValueType Is GetType(System.Decimal) Then
                    col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    col.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                ElseIf col.ValueType Is GetType(System.Int32) Then
                    col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    col.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Shelf_Life.frmShelf_Life.AddFormatColumns", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the check on the current row, or on the first row when there is no current row, and
    ''' reloads after OK. An empty grid opens nothing. The ID cell's text is parsed back into a
    ''' Guid.
    ''' </summary>
    Private Sub cmdEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEdit.Click
        Try
            Dim OpenedID As Guid

            If dgShelfLife.Rows.Count > 0 Then
                If Not IsNothing(dgShelfLife.CurrentRow) Then
                    OpenedID = New Guid(dgShelfLife.CurrentRow.Cells("ID").Value.ToString)
                Else
                    OpenedID = New Guid(dgShelfLife.Rows(0).Cells("ID").Value.ToString)
                End If

                If frmShelf_Life_Check.ShowDialog(Me, CurrentUser, OpenedID) = DialogResult.OK Then
                    LoadData()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Shelf_Life.frmShelf_Life.cmdEdit_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub dgShelfLife_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgShelfLife.CellDoubleClick
        Try
            ' Reuses the edit handler, which opens the current row. A double-click on a header cell
            ' has a negative row index and opens nothing.
            If e.RowIndex < 0 Then Exit Sub
            cmdEdit_Click(Me, e)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Shelf_Life.frmShelf_Life.dgShelfLife_CellDoubleClick", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Builds an Excel workbook with one sheet per product in the current view. Each sheet comes
    ''' from a report query restricted by a comma-joined ID list derived from the Export ticks. A
    ''' cancelled save dialog or an empty grid produces no file.
    ''' </summary>
    Private Sub cmdExportToExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExportToExcel.Click
        Try
            If dgShelfLife.RowCount > 0 Then
                Dim ExportDataSet As DataSet
                Dim ExcelExporter As Common_Tasks.ExportToExcel
                Dim dtTable As DataTable 'Table with only those that are to be exported
                Dim dtFull As DataTable
                Dim strShelfLifesToBeExported = String.Empty
                Dim BlnPallet = False, blnProduction = False
                Me.Cursor = Cursors.WaitCursor

                With New SaveFileDialog
                    .Filter = "Excel File (*.xlsx)|*.xlsx"
                    If .ShowDialog = Windows.Forms.DialogResult.OK Then
                        ExcelExporter = New Common_Tasks.ExportToExcel(.FileName)
                        ' dtTable is created with the four-column schema and then emptied, so it
                        ' can receive the chosen rows below.
                        dtTable = dvChecks.ToTable(True, "ID", "ProductID", "Product", "Export")
                        dtTable.Rows.Clear()
                        ' DataView.ToTable honours the view's RowFilter, so rows hidden by Search
                        ' are not considered. Passing True keeps only distinct rows.
                        dtFull = dvChecks.ToTable(True, "ID", "ProductID", "Product", "Export")
                        ' Copies into dtTable each row whose Export value is not True.
                        For Each dr As DataRow In dtFull.Select()
                            If dr.Item("Export") Is Nothing OrElse Not CBool(dr.Item("Export")) Then
                                dtTable.ImportRow(dr)
                            End If
                        Next
                        dtFull.AcceptChanges()
                        ' Joins the collected IDs with commas and trims the trailing one. For
                        ' example, IDs a and b build "a,b," and end as "a,b". No rows leave an
                        ' empty string.
                        For Each dr As DataRow In dtTable.Rows
                            strShelfLifesToBeExported += dr.Item("ID").ToString & ","
                        Next
                        If strShelfLifesToBeExported.Length > 0 Then
                            strShelfLifesToBeExported = strShelfLifesToBeExported.Substring(0, strShelfLifesToBeExported.Length - 1)
                        End If
                        ' Recomputes the same option-to-flag mapping that LoadData uses, so the
                        ' report query matches the listed data.
                        BlnPallet = False : blnProduction = False
                        If optAll.Checked Then
                            BlnPallet = True : blnProduction = True
                        ElseIf optPallet.Checked Then
                            BlnPallet = True
                        ElseIf optProduction.Checked Then
                            blnProduction = True
                        End If
                        ' Loops once per distinct ProductID/Product pair in the filtered view.
                        ' Each pair becomes a separate report query and potential sheet.
                        For Each drProduct As DataRow In dvChecks.ToTable(True, "ProductID", "Product").Rows 'For each product
                            ' When Active is ticked the report gets True. Otherwise it gets
                            ' Nothing rather than False, so the report query receives no active
                            ' filter value.
                            Dim blnActiveOnly As Nullable(Of Boolean) = Nothing
                            If chkActive.Checked Then blnActiveOnly = True
                            Dim ShelfLifeDV As New DataView(DalviTra.Shelf_Life.Report(dtpDateFrom.Value, dtpDateTo.Value, New Guid(drProduct.Item("ProductID").ToString), New Guid(cboCustomer.SelectedValue.ToString), strShelfLifesToBeExported, blnActiveOnly, BlnPallet, blnProduction))
                            ' A product whose report returns no rows gets no sheet.
                            If ShelfLifeDV.Table.Rows.Count > 0 Then
                                ' When no report row has Perfotec = 1, all fourteen Perfotec
                                ' columns are dropped, seven for O2 and seven for CO2.
                                If ShelfLifeDV.Table.Select("[Perfotec] = 1").Count = 0 Then 'No data for perforated
                                    ShelfLifeDV.Table.Columns.Remove("Perfotec Day 1 (O2)")
                                    ShelfLifeDV.Table.Columns.Remove("Perfotec Day 2 (O2)")
                                    ShelfLifeDV.Table.Columns.Remove("Perfotec Day 3 (O2)")
                                    ShelfLifeDV.Table.Columns.Remove("Perfotec Day 4 (O2)")
                                    ShelfLifeDV.Table.Columns.Remove("Perfotec Day 5 (O2)")
                                    ShelfLifeDV.Table.Columns.Remove("Perfotec Day 6 (O2)")
                                    ShelfLifeDV.Table.Columns.Remove("Perfotec Day 7 (O2)")
                                    ShelfLifeDV.Table.Columns.Remove("Perfotec Day 1 (CO2)")
                                    ShelfLifeDV.Table.Columns.Remove("Perfotec Day 2 (CO2)")
                                    ShelfLifeDV.Table.Columns.Remove("Perfotec Day 3 (CO2)")
                                    ShelfLifeDV.Table.Columns.Remove("Perfotec Day 4 (CO2)")
                                    ShelfLifeDV.Table.Columns.Remove("Perfotec Day 5 (CO2)")
                                    ShelfLifeDV.Table.Columns.Remove("Perfotec Day 6 (CO2)")
                                    ShelfLifeDV.Table.Columns.Remove("Perfotec Day 7 (CO2)")
                                End If
                                ' When the QA_ShelfLifeDay0 setting reads TRUE in any letter case,
                                ' day columns are renamed one step down. For example, "Day 1"
                                ' takes the Day0 resource string and "Day 14" takes Day13.
                                If IIf(DalviTra.Settings.Setting("QA_ShelfLifeDay0", False).ToUpper = "TRUE", True, False) Then
                                    ' The same Select test as the removal above, so the Perfotec
                                    ' columns are renamed exactly when they were not removed.
                                    If ShelfLifeDV.Table.Select("[Perfotec] = 1").Count > 0 Then 'Data to show
                                        ShelfLifeDV.Table.Columns("Perfotec Day 1 (O2)").ColumnName = String.Format(My.Resources.Strings.Pefortec02, My.Resources.Strings.Day0)
                                        ShelfLifeDV.Table.Columns("Perfotec Day 2 (O2)").ColumnName = String.Format(My.Resources.Strings.Pefortec02, My.Resources.Strings.Day1)
                                        ShelfLifeDV.Table.Columns("Perfotec Day 3 (O2)").ColumnName = String.Format(My.Resources.Strings.Pefortec02, My.Resources.Strings.Day2)
                                        ShelfLifeDV.Table.Columns("Perfotec Day 4 (O2)").ColumnName = String.Format(My.Resources.Strings.Pefortec02, My.Resources.Strings.Day3)
                                        ShelfLifeDV.Table.Columns("Perfotec Day 5 (O2)").ColumnName = String.Format(My.Resources.Strings.Pefortec02, My.Resources.Strings.Day4)
                                        ShelfLifeDV.Table.Columns("Perfotec Day 6 (O2)").ColumnName = String.Format(My.Resources.Strings.Pefortec02, My.Resources.Strings.Day5)
                                        ShelfLifeDV.Table.Columns("Perfotec Day 7 (O2)").ColumnName = String.Format(My.Resources.Strings.Pefortec02, My.Resources.Strings.Day6)
                                        ShelfLifeDV.Table.Columns("Perfotec Day 1 (CO2)").ColumnName = String.Format(My.Resources.Strings.PefortecC02, My.Resources.Strings.Day0)
                                        ShelfLifeDV.Table.Columns("Perfotec Day 2 (CO2)").ColumnName = String.Format(My.Resources.Strings.PefortecC02, My.Resources.Strings.Day1)
                                        ShelfLifeDV.Table.Columns("Perfotec Day 3 (CO2)").ColumnName = String.Format(My.Resources.Strings.PefortecC02, My.Resources.Strings.Day2)
                                        ShelfLifeDV.Table.Columns("Perfotec Day 4 (CO2)").ColumnName = String.Format(My.Resources.Strings.PefortecC02, My.Resources.Strings.Day3)
                                        ShelfLifeDV.Table.Columns("Perfotec Day 5 (CO2)").ColumnName = String.Format(My.Resources.Strings.PefortecC02, My.Resources.Strings.Day4)
                                        ShelfLifeDV.Table.Columns("Perfotec Day 6 (CO2)").ColumnName = String.Format(My.Resources.Strings.PefortecC02, My.Resources.Strings.Day5)
                                        ShelfLifeDV.Table.Columns("Perfotec Day 7 (CO2)").ColumnName = String.Format(My.Resources.Strings.PefortecC02, My.Resources.Strings.Day6)
                                    End If
                                    ' The fourteen plain day columns are renamed whenever the
                                    ' setting is on, whether or not Perfotec data is present.
                                    ShelfLifeDV.Table.Columns("Day 1").ColumnName = My.Resources.Strings.Day0
                                    ShelfLifeDV.Table.Columns("Day 2").ColumnName = My.Resources.Strings.Day1
                                    ShelfLifeDV.Table.Columns("Day 3").ColumnName = My.Resources.Strings.Day2
                                    ShelfLifeDV.Table.Columns("Day 4").ColumnName = My.Resources.Strings.Day3
                                    ShelfLifeDV.Table.Columns("Day 5").ColumnName = My.Resources.Strings.Day4
                                    ShelfLifeDV.Table.Columns("Day 6").ColumnName = My.Resources.Strings.Day5
                                    ShelfLifeDV.Table.Columns("Day 7").ColumnName = My.Resources.Strings.Day6
                                    ShelfLifeDV.Table.Columns("Day 8").ColumnName = My.Resources.Strings.Day7
                                    ShelfLifeDV.Table.Columns("Day 9").ColumnName = My.Resources.Strings.Day8
                                    ShelfLifeDV.Table.Columns("Day 10").ColumnName = My.Resources.Strings.Day9
                                    ShelfLifeDV.Table.Columns("Day 11").ColumnName = My.Resources.Strings.Day10
                                    ShelfLifeDV.Table.Columns("Day 12").ColumnName = My.Resources.Strings.Day11
                                    ShelfLifeDV.Table.Columns("Day 13").ColumnName = My.Resources.Strings.Day12
                                    ShelfLifeDV.Table.Columns("Day 14").ColumnName = My.Resources.Strings.Day13
                                End If
                                ' Active and Perfotec are removed only after the
                                ' Select("[Perfotec] = 1") tests above, because those tests need
                                ' the Perfotec column to exist.
                                ShelfLifeDV.Table.Columns.Remove("Active")
                                ShelfLifeDV.Table.Columns.Remove("Perfotec")
                                ' The QAShelfLifeHideFields setting, read case-insensitively,
                                ' removes the two date columns from every sheet.
                                If DalviTra.Settings.Setting("QAShelfLifeHideFields", False).ToUpper = "TRUE" Then
                                    ShelfLifeDV.Table.Columns.Remove("Harvest Date")
                                    ShelfLifeDV.Table.Columns.Remove("Received to Packhouse")
                                End If

                                ' For each check row, fetches its START samples, orders them by
                                ' SampleNumber and joins their weights with ", ". The last two
                                ' characters are then trimmed, so weights 1.2 and 1.3 give "1.2,
                                ' 1.3". A check with no samples gets an empty string.
                                For Each dr As DataRow In ShelfLifeDV.Table.Rows
                                    Dim DVShelfLifeSamples As New DataView(Shelf_Life_Samples.List(New Guid(dr.Item("ID").ToString), New Control_Data("Shelf_Life_Samples_Type", "START").ID)) 'Get the start samples
                                    DVShelfLifeSamples.Sort = "SampleNumber ASC"
                                    Dim strStartWeights As String = String.Empty
                                    If DVShelfLifeSamples.Count > 0 Then
                                        For Each dvrSample As DataRowView In DVShelfLifeSamples
                                            strStartWeights += String.Format("{0}, ", dvrSample.Item("Weight").ToString)
                                        Next
                                        strStartWeights = strStartWeights.Substring(0, strStartWeights.Length - 2) 'Remove last comma
                                    End If
                                    dr.Item("Multiple Start Weights") = strStartWeights
                                Next
                                ' A second pass does the same for END samples into Multiple End
                                ' Weights, so each check row queries the sample list twice.
                                For Each dr As DataRow In ShelfLifeDV.Table.Rows
                                    Dim DVShelfLifeSamples As New DataView(Shelf_Life_Samples.List(New Guid(dr.Item("ID").ToString), New Control_Data("Shelf_Life_Samples_Type", "END").ID)) 'Get the end samples
                                    DVShelfLifeSamples.Sort = "SampleNumber ASC"
                                    Dim strEndWeights As String = String.Empty
                                    If DVShelfLifeSamples.Count > 0 Then
                                        For Each dvrSample As DataRowView In DVShelfLifeSamples
                                            strEndWeights += String.Format("{0}, ", dvrSample.Item("Weight").ToString)
                                        Next
                                        strEndWeights = strEndWeights.Substring(0, strEndWeights.Length - 2) 'Remove last comma
                                    End If
                                    dr.Item("Multiple End Weights") = strEndWeights
                                Next


                                ' The sheet takes the product's name and a copy of the edited
                                ' report table.
                                ExcelExporter.DataTables.Add(drProduct.Item("Product").ToString, ShelfLifeDV.ToTable)
                            End If
                        Next
                        ' The file is written only when at least one product produced a sheet.
                        ' Otherwise the failure message is shown instead.
                        If ExcelExporter.DataTables.Count > 0 Then
                            ExcelExporter.Export(False)
                            MessageBox.Show(My.Resources.Strings.Export_Complete, My.Resources.Strings.Exported, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Else
                            MessageBox.Show(My.Resources.Strings.Export_Failed_Body, My.Resources.Strings.Export_Failed_Caption, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                    End If
                End With
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Shelf_Life.frmShelf_Life.cmdExportToExcel_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub

    ''' <summary>
    ''' Filters the rows already loaded in the grid without querying again. A later LoadData
    ''' replaces the view and drops the filter.
    ''' </summary>
    Private Sub cmdSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearch.Click
        Dim searchCriteria As New StringBuilder()
        Dim view As DataView

        Try
            Me.Cursor = Cursors.WaitCursor
            If Not dgShelfLife.DataSource Is Nothing Then

                view = CType(dgShelfLife.DataSource, DataView)
                ' The filter goes on the view the grid is bound to, as the RowFilter expression
                ' WELTERA_Functions.Search builds from the text.
                view.RowFilter = WELTERA_Functions.Search(view, Me.txtSearch.Text)
            End If
            ' Returns focus to the search box so the user can refine the text straight away.
            txtSearch.Focus()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Shelf_Life.frmShelf_Life.cmdSearch_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub

    ''' <summary>
    ''' Reloads only when the selected value's text parses as a Guid, so values that are not Guids
    ''' never reach LoadData, where they would be parsed with New Guid.
    ''' </summary>
    Private Sub cboCustomer_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboCustomer.SelectedValueChanged
        Try
            If cboCustomer.SelectedValue IsNot Nothing Then
                Dim strID As String
                Dim guidID As New Guid()
                strID = cboCustomer.SelectedValue.ToString
                If Guid.TryParse(strID, guidID) Then
                    LoadData()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Shelf_Life.frmShelf_Life.cboCustomer_SelectedValueChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Sets Export on every row of the underlying table, including rows hidden by a search filter.
    ''' Those rows then count as ticked in the export.
    ''' </summary>
    Private Sub chkSelectAll_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkSelectAll.CheckedChanged
        Try
            For Each dr As DataRow In dvChecks.Table.Rows
                dr.Item("Export") = chkSelectAll.Checked
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Shelf_Life.frmShelf_Life.chkSelectAll_CheckedChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Reads a production order number from the number pad, which starts at 0, and opens a new
    ''' check for that order. The list reloads only when the check dialog returns OK.
    ''' </summary>
    Private Sub cmdNewFromProductionOrder_Click(sender As System.Object, e As System.EventArgs) Handles cmdNewFromProductionOrder.Click
        Try
            With New Interfaces.kbdNumberPad
                If .ShowDialog("Production Order", 0) = DialogResult.OK Then
                    Dim intProductionOrderNumber As Integer

                    intProductionOrderNumber = .Value
                    Dim ProductionOrder As New Production_Order(intProductionOrderNumber)

                    If frmShelf_Life_Check.ShowDialog(Me, CurrentUser, ProductionOrder) = DialogResult.OK Then
                        LoadData()
                    End If
                End If
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Shelf_Life.frmShelf_Life.cmdNewFromProductionOrder_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Shared by the three options. Switching options raises CheckedChanged on both the cleared
    ''' button and the newly set one, so LoadData runs once for each.
    ''' </summary>
    Private Sub optAll_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles optAll.CheckedChanged, optPallet.CheckedChanged, optProduction.CheckedChanged
        Try
            LoadData()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Shelf_Life.frmShelf_Life.optAll_CheckedChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Prints, or saves as PDF, the Shelf_Life.rpt template for the current row's check, falling
    ''' back to the first row. An empty grid produces no output, and a missing template shows an
    ''' error instead.
    ''' </summary>
    Private Sub cmdPrint_Click(sender As Object, e As EventArgs) Handles cmdPrint.Click
        ' Declared outside the Try so the Finally block can close and dispose whatever document
        ' was loaded.
        Dim ReportDocument As ReportDocument = Nothing
        Try
            Me.Cursor = Cursors.WaitCursor
            Dim CheckChosen As DalviTra.Shelf_Life
            Dim ReportName As String = "Shelf_Life.rpt"
            ' The template is expected at <application folder>\Reports\Shelf_Life.rpt.
            Dim ReportFilePath As String = My.Application.Info.DirectoryPath & "\Reports\" & ReportName

            If IO.File.Exists(ReportFilePath) Then
                ReportDocument = New ReportDocument
                ReportDocument.Load(ReportFilePath)

                ' The connection helper returns the document to use from here on, so the variable
                ' is reassigned to it.
                ReportDocument = Reports.Connections.CrystalConnectionString(ReportDocument)

                If dgShelfLife.RowCount <> 0 Then 'If an item is selected
                    If dgShelfLife.CurrentRow IsNot Nothing Then
                        CheckChosen = New DalviTra.Shelf_Life(New Guid(dgShelfLife.CurrentRow.Cells("ID").Value.ToString))
                    Else
                        CheckChosen = New DalviTra.Shelf_Life(New Guid(dgShelfLife.Rows(0).Cells("ID").Value.ToString))
                    End If

                    ' The report is selected by the check's Number, not by its Guid ID.
                    ReportDocument.SetParameterValue("@CheckNumber", CheckChosen.Number)
                    ' Under the same QA_ShelfLifeDay0 setting as the export, every day label
                    ' shifts down by one. For example, lblDay1, lbl02_Day1 and lblC02_Day1 all
                    ' take the Day0 resource string, and lblDay14 takes Day13.
                    If IIf(DalviTra.Settings.Setting("QA_ShelfLifeDay0", False).ToUpper = "TRUE", True, False) Then
                        CType(ReportDocument.ReportDefinition.ReportObjects("lblDay1"), TextObject).Text = My.Resources.Strings.Day0
                        CType(ReportDocument.ReportDefinition.ReportObjects("lblDay2"), TextObject).Text = My.Resources.Strings.Day1
                        CType(ReportDocument.ReportDefinition.ReportObjects("lblDay3"), TextObject).Text = My.Resources.Strings.Day2
                        CType(ReportDocument.ReportDefinition.ReportObjects("lblDay4"), TextObject).Text = My.Resources.Strings.Day3
                        CType(ReportDocument.ReportDefinition.ReportObjects("lblDay5"), TextObject).Text = My.Resources.Strings.Day4
                        CType(ReportDocument.ReportDefinition.ReportObjects("lblDay6"), TextObject).Text = My.Resources.Strings.Day5
                        CType(ReportDocument.ReportDefinition.ReportObjects("lblDay7"), TextObject).Text = My.Resources.Strings.Day6

                        CType(ReportDocument.ReportDefinition.ReportObjects("lblDay8"), TextObject).Text = My.Resources.Strings.Day7
                        CType(ReportDocument.ReportDefinition.ReportObjects("lblDay9"), TextObject).Text = My.Resources.Strings.Day8
                        CType(ReportDocument.ReportDefinition.ReportObjects("lblDay10"), TextObject).Text = My.Resources.Strings.Day9
                        CType(ReportDocument.ReportDefinition.ReportObjects("lblDay11"), TextObject).Text = My.Resources.Strings.Day10
                        CType(ReportDocument.ReportDefinition.ReportObjects("lblDay12"), TextObject).Text = My.Resources.Strings.Day11
                        CType(ReportDocument.ReportDefinition.ReportObjects("lblDay13"), TextObject).Text = My.Resources.Strings.Day12
                        CType(ReportDocument.ReportDefinition.ReportObjects("lblDay14"), TextObject).Text = My.Resources.Strings.Day13

                        CType(ReportDocument.ReportDefinition.ReportObjects("lbl02_Day1"), TextObject).Text = My.Resources.Strings.Day0
                        CType(ReportDocument.ReportDefinition.ReportObjects("lbl02_Day2"), TextObject).Text = My.Resources.Strings.Day1
                        CType(ReportDocument.ReportDefinition.ReportObjects("lbl02_Day3"), TextObject).Text = My.Resources.Strings.Day2
                        CType(ReportDocument.ReportDefinition.ReportObjects("lbl02_Day4"), TextObject).Text = My.Resources.Strings.Day3
                        CType(ReportDocument.ReportDefinition.ReportObjects("lbl02_Day5"), TextObject).Text = My.Resources.Strings.Day4
                        CType(ReportDocument.ReportDefinition.ReportObjects("lbl02_Day6"), TextObject).Text = My.Resources.Strings.Day5
                        CType(ReportDocument.ReportDefinition.ReportObjects("lbl02_Day7"), TextObject).Text = My.Resources.Strings.Day6

                        CType(ReportDocument.ReportDefinition.ReportObjects("lblC02_Day1"), TextObject).Text = My.Resources.Strings.Day0
                        CType(ReportDocument.ReportDefinition.ReportObjects("lblC02_Day2"), TextObject).Text = My.Resources.Strings.Day1
                        CType(ReportDocument.ReportDefinition.ReportObjects("lblC02_Day3"), TextObject).Text = My.Resources.Strings.Day2
                        CType(ReportDocument.ReportDefinition.ReportObjects("lblC02_Day4"), TextObject).Text = My.Resources.Strings.Day3
                        CType(ReportDocument.ReportDefinition.ReportObjects("lblC02_Day5"), TextObject).Text = My.Resources.Strings.Day4
                        CType(ReportDocument.ReportDefinition.ReportObjects("lblC02_Day6"), TextObject).Text = My.Resources.Strings.Day5
                        CType(ReportDocument.ReportDefinition.ReportObjects("lblC02_Day7"), TextObject).Text = My.Resources.Strings.Day6
                    End If
                    ' Adds the company logo and footer settings to the report before it is output.
                    Settings_Reports.AddToReport(ReportDocument, "ALL", "Company Logo", "strLogo")
                    Settings_Reports.AddToReport(ReportDocument, "ALL", "Footer Information", "FooterInformation")

                    Dim SFD As New SaveFileDialog
                    ' Auto Print sends one collated copy straight to the printer, and start and
                    ' end pages of 0 print every page. Otherwise a PDF is saved. Check number 57,
                    ' for example, gives the default name "Shelf Life Report -  57.pdf" with two
                    ' spaces.
                    If chkAutoPrint.Checked Then
                        ReportDocument.PrintToPrinter(1, True, 0, 0)
                    Else
                        SFD.FileName = String.Format("{0} {1}.pdf", "Shelf Life Report - ", CheckChosen.Number)
                        SFD.Filter = "*.pdf|*.pdf"
                        If SFD.ShowDialog = Windows.Forms.DialogResult.OK Then
                            ReportDocument.ExportToDisk(ExportFormatType.PortableDocFormat, SFD.FileName)
                            MessageBox.Show("File Exported", "Saved", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                    End If
                End If
            Else
                MessageBox.Show(String.Format("The report template cannot be found:  {0}{1}", vbCr, ReportFilePath), "404 File not found", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Catch ex As CrystalDecisions.CrystalReports.Engine.DataSourceException
            ' Report data-source failures are shown with the location tag on a second line, then
            ' logged like any other exception.
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbCrLf, "Shelf_Life.frmShelf_Life.cmdPrint_Click"))
            Log.Exception(CurrentUser, ex)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Shelf_Life.frmShelf_Life.cmdPrint_Click.cmdPrint_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        Finally
            ' Releases the report engine's hold on the template on every path, including errors
            ' and the empty-grid case.
            If ReportDocument IsNot Nothing Then
                ReportDocument.Close()
                ReportDocument.Dispose()
            End If
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub
End Class
