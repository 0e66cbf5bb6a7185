' Shows a one-year, day-by-day stock forecast for a chosen packaging item, pallet type or tray
' type, and saves the user's edits to it. A reload rebuilds the grid through one chain: the base
' rows, then the stored forecast, then forecast-sales and actual sales usage laid over Usage, then
' today's stock, then a running stock balance. All of these steps read and write the shared
' dvForecasting view, dtActualValues, dtForecastSalesValues and startingStock, so they must run in
' that order. Editing Purchase or Usage recalculates the balance from the edited row and locks the
' selectors until Save writes the changed rows or Cancel rejects them.
Imports DalviTra

Public Class frmForecasting_Packaging
    ''' <summary>
    ''' Set by the ShowDialog overload and passed to Log.Exception and to each
    ''' Forecast_Packaging.Save call.
    ''' </summary>
    Protected CurrentUser As User
    ''' <summary>
    ''' The grid stays bound to this one view, and each reload replaces only its Table, so every
    ''' load, calculation and save works through dvForecasting.Table.
    ''' </summary>
    Protected dvForecasting As New DataView()
    ''' <summary>
    ''' Stock on hand for the selected item, set by SetCurrentStock and used by UpdateCalculations
    ''' as the opening balance for today's row.
    ''' </summary>
    Protected startingStock As Integer = 0

    ''' <summary>
    ''' The three styles get their back colours from the colour-key panels in Load, so a coloured
    ''' cell matches its key; FormatCell picks among them.
    ''' </summary>
    Protected ForecastStyle As New DataGridViewCellStyle()
    Protected ActualUsageForecastStyle As New DataGridViewCellStyle()
    Protected ActualStyle As New DataGridViewCellStyle()
    ''' <summary>
    ''' Sales usage per day for the selected item, replaced in LoadActual and filtered by OrderDate
    ''' in FormatCell and CellBeginEdit to colour and lock Usage cells.
    ''' </summary>
    Protected dtActualValues As DataTable
    Protected dtForecastSalesValues As DataTable

    ''' <summary>
    ''' Stores the user before the form is shown, because Load and every error handler pass
    ''' CurrentUser on.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal User As User) As DialogResult
        ' If showing the dialog throws, the caller receives Cancel.
        ShowDialog = DialogResult.Cancel
        Try
            CurrentUser = User
            '
            ShowDialog = MyBase.ShowDialog()
        Catch ex As Exception
            ' Errors are shown and logged here rather than rethrown, so the caller only ever sees
            ' a DialogResult.
            Interfaces.ErrorMessageBox.Show(ex, "General.Forecasting.frmForecasting_Packaging", "ShowDialog")
            'Log The Error
            Call Log.Exception(CurrentUser, ex)
        End Try
    End Function

    Private Sub frmForecasting_Packaging_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Cursor = Cursors.WaitCursor
        Try
            '
            ForecastStyle.BackColor = pnlColourKeyManual.BackColor
            ActualUsageForecastStyle.BackColor = pnlColourKeySalesForecast.BackColor
            ActualStyle.BackColor = pnlColourKeySales.BackColor
            '
            dtpDateFrom.MaxDate = Now.Date
            dgvForecast.DataSource = dvForecasting
            ' No table exists yet, so this returns at once; it only takes effect after a reload
            ' builds a table.
            LockdownGrid()
            '
            Call optPackaging_CheckedChanged(optPackaging, Nothing)
            ' Loads the grid for the item the combo selected first, before the change handlers are
            ' attached.
            Call cboProduct_SelectedIndexChanged(cboProduct, Nothing)
            '
            Call WireUpEvents()
            '
        Catch ex As Exception
            Interfaces.ErrorMessageBox.Show(ex, "General.Forecasting.frmForecasting_Packaging", "Form Load")
            'Log The Error
            Call Log.Exception(CurrentUser, ex)
        Finally
            Cursor = Cursors.Arrow
        End Try
    End Sub

    Private Sub LoadDataIntoGrid(ByVal SelectedItem As Object, ByVal ForecastingFromDate As DateTime)
        'This sub populates the grid.
        'This sub controls the flow of population from sources, so there is a choice that
        'the user can load the forecast from Sales Orders, or from the Sales Forecast, then
        'add their own additional manual forecast to top it up, or adjust it.
        '
        Try
            ' New, empty lookup tables are created on every reload, so nothing from the previous
            ' item's values carries over.
            dtActualValues = New DataTable()
            dtActualValues.Columns.Add("Date", GetType(DateTime))
            dtActualValues.Columns.Add("ColumnName", GetType(String))
            dtActualValues.Columns.Add("Value", GetType(Integer))

            dtForecastSalesValues = New DataTable()
            dtForecastSalesValues.Columns.Add("Date", GetType(DateTime))
            dtForecastSalesValues.Columns.Add("ColumnName", GetType(String))
            dtForecastSalesValues.Columns.Add("Value", GetType(Integer))

            'BuildDataStructure that holds all the data.
            Call BuildBaseDataStructure()
            '
            'Set the Starting Stock row to 0
            dvForecasting(0)("Stock") = 0
            '
            'Next load the RAW Forecast.
            Call LoadForecast_Raw(SelectedItem, ForecastingFromDate)
            '
            'Then the Actual data.
            Call LoadActual(SelectedItem, ForecastingFromDate)
            '
        Catch ex As Exception
            ' Each helper rethrows with its own name appended to the message, so the error box
            ' shows the chain of methods that failed.
            Throw New Exception($"{ex.Message} | LoadDataIntoGrid", ex)
        End Try
    End Sub

    Private Sub LoadActual(selectedItem As Object, FromDate As DateTime)
        Try
            Dim dFromDate As DateTime = FromDate
            ' Forecast-sales usage is only fetched from today onward, while sales usage uses the
            ' unclamped date; with a start date ten days ago, sales cover all ten past days and
            ' forecast sales begin today.
            If dFromDate.Date < Now.Date Then dFromDate = Now.Date
            '
            If selectedItem.GetType = GetType(Product_Packaging) Then
                Dim p As Product_Packaging = selectedItem
                dtActualValues = Forecast_Packaging.PackagingUsageFromSales(FromDate, p.ID)
                dtForecastSalesValues = Forecast_Packaging.PackagingUsageFromForecast(dFromDate, p.ID)
            ElseIf selectedItem.GetType = GetType(PalletType) Then
                Dim p As PalletType = selectedItem
                dtActualValues = Forecast_Packaging.PalletUsageFromSales(FromDate, p.ID)
                dtForecastSalesValues = Forecast_Packaging.PalletUsageFromForecast(dFromDate, p.ID)
            ElseIf selectedItem.GetType = GetType(TrayType) Then
                Dim p As TrayType = selectedItem
                dtActualValues = Forecast_Packaging.TrayUsageFromSales(FromDate, p.ID)
                dtForecastSalesValues = Forecast_Packaging.TrayUsageFromForecast(dFromDate, p.ID)
            Else
                Throw New Exception(My.Resources.Strings.Error_InvalidType)
            End If
            '
            'Merge the values into the grid.
            For Each r As DataRow In dvForecasting.Table.Rows
                ' Matches on the day part only, so a time of day in the row's date does not stop a
                ' match.
                Dim expression As String = $"[OrderDate] = '{CDate(r("Date")).Date}'"
                '
                For Each f As DataRow In dtForecastSalesValues.Select(expression)
                    r("Usage") = f("Usage")
                Next
                For Each a As DataRow In dtActualValues.Select(expression)
                    r("Usage") = a("Usage")
                Next
            Next
        Catch ex As Exception
            Throw New Exception($"{ex.Message} | LoadActual", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Date and Day are generated and Stock is computed, so those columns are read-only; this must
    ''' run after every rebind because rebinding recreates the columns.
    ''' </summary>
    Private Sub LockdownGrid()
        Try
            If dvForecasting.Table Is Nothing Then Exit Sub
            dgvForecast.Columns("Date").ReadOnly = True
            dgvForecast.Columns("Day").ReadOnly = True
            dgvForecast.Columns("Stock").ReadOnly = True
            '
            dgvForecast.Columns("Date").DefaultCellStyle.BackColor = Color.MistyRose
            dgvForecast.Columns("Day").DefaultCellStyle.BackColor = Color.MistyRose
            dgvForecast.Columns("Stock").DefaultCellStyle.BackColor = Color.MistyRose
            '
            For Each col As DataGridViewColumn In dgvForecast.Columns
                col.SortMode = DataGridViewColumnSortMode.NotSortable
            Next
            dgvForecast.Refresh()
        Catch ex As Exception
            Throw New Exception($"{ex.Message} | LockdownGrid", ex)
        End Try
    End Sub

    Private Sub WireUpEvents()
        Try
            ' The change handlers are attached in code rather than with Handles, so a reload can
            ' switch them off.
            AddHandler dgvForecast.CellValueChanged, AddressOf Me.dgvForecast_CellValueChanged
            AddHandler cboProduct.SelectedIndexChanged, AddressOf Me.cboProduct_SelectedIndexChanged
            ' A date change runs the same reload handler as a product change.
            AddHandler dtpDateFrom.ValueChanged, AddressOf Me.cboProduct_SelectedIndexChanged
        Catch ex As Exception
            Throw New Exception($"{ex.Message} | WireUpEvents", ex)
        End Try
    End Sub

    Private Sub UnWireEvents()
        Try
            ' RemoveHandler on a handler that is not attached does nothing, so this is harmless
            ' when called before WireUpEvents.
            RemoveHandler dgvForecast.CellValueChanged, AddressOf Me.dgvForecast_CellValueChanged
            RemoveHandler cboProduct.SelectedIndexChanged, AddressOf Me.cboProduct_SelectedIndexChanged
            RemoveHandler dtpDateFrom.ValueChanged, AddressOf Me.cboProduct_SelectedIndexChanged
        Catch ex As Exception
            Throw New Exception($"{ex.Message} | UnWireEvents", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Builds one row per day from the start date to the same date one year later, both ends
    ''' included: 366 rows, or 367 when the span contains 29 February.
    ''' </summary>
    Private Sub BuildBaseDataStructure()
        Try
            Dim table As New DataTable("dtForecasting")
            table.Columns.Add("Date", GetType(DateTime))
            table.Columns.Add("Day", GetType(String))
            table.Columns.Add("Purchase", GetType(Integer))
            table.Columns.Add("Stock", GetType(Integer))
            table.Columns.Add("Usage", GetType(Integer))
            table.Columns.Add("Comments", GetType(String))
            '
            'Load info into table.
            Dim d As DateTime = dtpDateFrom.Value.Date
            Do While d <= dtpDateFrom.Value.Date.AddYears(1)
                Dim row As DataRow = table.NewRow
                ' The column is typed DateTime, so the short date string is parsed back into a
                ' date at midnight.
                row("Date") = d.ToShortDateString
                ' DayOfWeek.ToString gives the English day name.
                row("Day") = d.DayOfWeek.ToString
                ' Every number starts at zero so the arithmetic in UpdateCalculations does not
                ' meet DBNull on rows with no stored forecast.
                row("Stock") = 0
                row("Purchase") = 0
                row("Usage") = 0
                row("Comments") = String.Empty
                table.Rows.Add(row)
                d = d.AddDays(1)
            Loop
            dvForecasting.Table = table
            ' Bound anew, so the grid takes the new table's columns (Mono's grid keeps the old ones).
            dgvForecast.DataSource = Nothing
            dgvForecast.DataSource = dvForecasting
        Catch ex As Exception
            Throw New Exception($"{ex.Message} | BuildBaseDataStructure", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Runs for both a product change and a date change, and reloads everything for the current
    ''' option, combo value and date.
    ''' </summary>
    Private Sub cboProduct_SelectedIndexChanged(sender As Object, e As EventArgs)
        Cursor = Cursors.WaitCursor
        Dim dtStart As DateTime = Now
        Try
            ' Only a combo-triggered reload detaches the handlers; the Finally block reattaches
            ' them whether the reload succeeds or fails.
            If sender Is cboProduct Then UnWireEvents()
            '
            Dim SelectedItem As Object = Nothing
            ' An empty combo has no SelectedValue, so this throws and the error box is shown
            ' instead of a reload.
            Dim id As Guid = New Guid(cboProduct.SelectedValue.ToString())
            ' The checked option decides the item type, and it must match what
            ' optPackaging_CheckedChanged put into the combo, or the ID would be read as the wrong
            ' kind of item.
            If optPackaging.Checked Then
                SelectedItem = New Product_Packaging(id)
            ElseIf optPallet.Checked Then
                SelectedItem = New PalletType(id)
            ElseIf optTray.Checked Then
                SelectedItem = New TrayType(id)
            Else
                Throw New Exception(My.Resources.Strings.Error_InvalidType)
            End If
            '
            Dim FromDate As DateTime = dtpDateFrom.Value.Date
            '
            Call LoadDataIntoGrid(SelectedItem, FromDate)
            '
            Call SetCurrentStock(SelectedItem)
            ' SetCurrentStock has to run first, because this pass starts today's balance from
            ' startingStock.
            Call UpdateCalculations(1)
            '
            dgvForecast.Refresh()
            LockdownGrid()
            ' Accepting after the calculation keeps the loaded values and computed stock from
            ' counting as user edits at save time.
            dvForecasting.Table.AcceptChanges()
            ' Formatting comes last because FormatCell reads the lookup tables filled during the
            ' load.
            FormatGrid()
        Catch ex As Exception
            Interfaces.ErrorMessageBox.Show(ex, "General.Forecasting.frmForecasting_Packaging", "cboProduct_SelectedIndexChanged")
            'Log The Error
            Call Log.Exception(CurrentUser, ex)
        Finally
            If sender Is cboProduct Then WireUpEvents()
            Cursor = Cursors.Arrow
        End Try
    End Sub

    Private Sub LoadActual_Usage(ByVal Packaging As Guid, ByVal ForecastingFromDate As DateTime)
        Try
            Dim FromUsage As DataTable = Forecast_Packaging.PackagingUsageFromSales(ForecastingFromDate, Packaging)
            '
            For Each r As DataRow In dvForecasting.Table.Rows
                Dim expression As String = $"[OrderDate] = '{CDate(r("Date"))}'"
                For Each f As DataRow In FromUsage.Select(expression)
                    r("Usage") = f("Usage")
                Next
            Next
        Catch ex As Exception
            Throw New Exception($"{ex.Message} | LoadActual_Usage", ex)
        End Try
    End Sub

    Private Sub LoadForecast_Sales(ByVal Packaging As Guid, ByVal ForecastingFromDate As DateTime)
        Try
            Dim FromUsage As DataTable = Forecast_Packaging.PackagingUsageFromForecast(ForecastingFromDate, Packaging)
            '
            For Each r As DataRow In dvForecasting.Table.Rows
                Dim expression As String = $"[OrderDate] = '{CDate(r("Date"))}'"
                For Each f As DataRow In FromUsage.Select(expression)
                    r("Usage") = f("Usage")
                Next
            Next
        Catch ex As Exception
            Throw New Exception($"{ex.Message} | LoadForecast_Sales", ex)
        End Try
    End Sub

    Private Sub LoadForecast_Sales(ByVal ProdutGroup As Product_Group, ByVal ForecastingFromDate As DateTime)
        Try
            Dim dtForecast As DataTable = Forecast_Sales.List(ProdutGroup.ID, ForecastingFromDate)
            '
            For Each r As DataRow In dvForecasting.Table.Rows
                Dim expression As String = $"[OrderDate] = '{CDate(r("Date"))}'"
                For Each f As DataRow In dtForecast.Select(expression)
                    Dim colname As String = $"{f("Customer Name")}{System.Environment.NewLine}{System.Environment.NewLine}{f("Product Name")}"
                    If dvForecasting.Table.Columns.Contains(colname) = True Then
                        r(colname) = f("Value")
                    End If
                Next
            Next
        Catch ex As Exception
            Throw New Exception($"{ex.Message} | LoadForecast_Sales", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Copies the stored forecast into the grid by matching each day against DateOfReceipt; a day
    ''' with no stored row is reset to zeros and an empty comment.
    ''' </summary>
    Private Sub LoadForecast_Raw(ByVal SelectedItem As Object, ByVal ForecastingFromDate As DateTime)
        Try
            Dim negStock As Boolean
            '
            If ForecastingFromDate < Now.Date Then ForecastingFromDate = Now.Date
            Dim dtForecast As DataTable = LoadForecastDateFromSQL(SelectedItem, ForecastingFromDate)
            '
            For Each r As DataRow In dvForecasting.Table.Rows
                '
                If r("Date") IsNot DBNull.Value Then
                    Dim expression As String = $"[DateOfReceipt] = '{CDate(r("Date"))}'"
                    Dim retrows As DataRow() = dtForecast.Select(expression)
                    If retrows Is Nothing OrElse retrows.Length = 0 Then
                        r("Usage") = 0
                        r("Purchase") = 0
                        r("Stock") = 0
                        r("Comments") = String.Empty
                    Else
                        ' Only the first matching stored row is used when several share a date.
                        r("Usage") = retrows(0)("Usage")
                        r("Purchase") = retrows(0)("Purchase")
                        r("Stock") = retrows(0)("Stock")
                        r("Comments") = retrows(0)("Comments")
                        '
                        If negStock = False And dtpDateFrom.Value.Date > Now.Date Then
                            '
                            dvForecasting.Table.Rows(0)("Stock") = retrows(0)("Stock")
                            MessageBox.Show(retrows(0)("Stock").ToString)
                            negStock = True
                        End If
                    End If
                End If
            Next
        Catch ex As Exception
            Throw New Exception($"{ex.Message} | LoadRawForecast", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Picks the Forecast_Packaging.List overload that matches the item's runtime type; the empty
    ''' table set first is what is returned if no branch assigns one.
    ''' </summary>
    Private Function LoadForecastDateFromSQL(ByVal selectedItem As Object, ByVal ForecastingFromDate As DateTime) As DataTable
        LoadForecastDateFromSQL = New DataTable
        Try
            If selectedItem.GetType = GetType(Product_Packaging) Then
                LoadForecastDateFromSQL = Forecast_Packaging.List(CType(selectedItem, Product_Packaging), ForecastingFromDate)
            ElseIf selectedItem.GetType = GetType(PalletType) Then
                LoadForecastDateFromSQL = Forecast_Packaging.List(CType(selectedItem, PalletType), ForecastingFromDate)
            ElseIf selectedItem.GetType = GetType(TrayType) Then
                LoadForecastDateFromSQL = Forecast_Packaging.List(CType(selectedItem, TrayType), ForecastingFromDate)
            Else
                Throw New Exception(My.Resources.Strings.Error_InvalidType)
            End If
        Catch ex As Exception
            Throw New Exception($"{ex.Message} | LoadForecastDateFromSQL", ex)
        End Try
    End Function

    ''' <summary>
    ''' Packaging stock is the sum of Current Qty over the Packaging_Stock rows; pallets and trays
    ''' use their own Quantity.
    ''' </summary>
    Protected Sub SetCurrentStock(ByVal selectedItem As Object)
        Try
            Dim SelectedStock As Integer = 0
            If selectedItem.GetType = GetType(Product_Packaging) Then
                Dim p As Product_Packaging = selectedItem
                Dim pStock As String = Packaging_Stock.List(p.ID, Nothing, True, Nothing, Nothing).Compute("SUM([Current Qty])", String.Empty).ToString()
                ' With no stock rows, Compute gives DBNull, whose text is empty and not numeric,
                ' so the stock stays 0.
                If IsNumeric(pStock) = True Then SelectedStock = Integer.Parse(pStock)
            ElseIf selectedItem.GetType = GetType(PalletType) Then
                Dim p As PalletType = selectedItem
                SelectedStock = p.Quantity
            ElseIf selectedItem.GetType = GetType(TrayType) Then
                Dim p As TrayType = selectedItem
                SelectedStock = p.Quantity
            Else
                Throw New Exception(My.Resources.Strings.Error_InvalidType)
            End If
            '
            'Set Current qty
            Dim rows() As DataRow = dvForecasting.Table.Select($"[Date] = '{Now.Date.ToShortDateString()}'")
            If rows.Length > 0 Then rows(0).Item("Stock") = SelectedStock
            startingStock = SelectedStock
            ' The label's Tag holds a format string with a {0} slot for the quantity.
            lblstartingStock.Text = String.Format(lblstartingStock.Tag.ToString(), SelectedStock)
        Catch ex As Exception
            Throw New Exception($"{ex.Message} | SetCurrentStock", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Runs FormatCell with no sender over every integer cell except Stock, so Stock keeps its
    ''' column colour.
    ''' </summary>
    Protected Sub FormatGrid()
        Try
            For Each row As DataGridViewRow In dgvForecast.Rows
                For Each col As DataGridViewColumn In dgvForecast.Columns
                    If col.Name = "Stock" Then Continue For
                    If col.ValueType Is GetType(Integer) Then
                        Dim de As New DataGridViewCellEventArgs(col.Index, row.Index)
                        Call FormatCell(Nothing, de)
                    End If
                Next
            Next
        Catch ex As Exception
            Throw New Exception($"{ex.Message} | FormatGrid", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Colours a numeric cell by where its value came from; string columns are left as they are.
    ''' </summary>
    Protected Sub FormatCell(sender As Object, e As DataGridViewCellEventArgs)
        Try
            Dim RowSelection As DataGridViewRow = dgvForecast.Rows(e.RowIndex)
            Dim ColumnSelection As DataGridViewColumn = dgvForecast.Columns(e.ColumnIndex)
            Dim rowdate As DateTime = dgvForecast.Rows(e.RowIndex).Cells("Date").Value
            Dim val As String = dgvForecast.Columns(e.ColumnIndex).Name
            '
            If ColumnSelection.ValueType Is GetType(String) Then
                'We are a Packaging Cell.
                Return
            End If
            '
            If sender Is Nothing Then
                'Do nothing in relation to sender
            Else
                'Do things just for the row.
                Dim tst As String = String.Empty
            End If
            '
            Dim ActualResults As DataRow() = dtActualValues.Select($"[OrderDate] = '{rowdate.Date}'")
            Dim ForecastResults As DataRow() = dtForecastSalesValues.Select($"[OrderDate] = '{rowdate.Date}'")
            '
            If ColumnSelection.Name.ToUpper() = "USAGE" Then
                If CInt(RowSelection.Cells(ColumnSelection.Name).Value) = 0 Then
                    RowSelection.Cells(ColumnSelection.Name).Style = Nothing
                ElseIf ActualResults.Count > 0 Then
                    RowSelection.Cells(ColumnSelection.Name).Style = ActualStyle
                ElseIf ForecastResults.Count > 0 Then
                    RowSelection.Cells(ColumnSelection.Name).Style = ActualUsageForecastStyle
                Else
                    RowSelection.Cells(ColumnSelection.Name).Style = ForecastStyle
                End If
            Else
                ' Any other numeric column, such as Purchase, is coloured as a manual forecast
                ' when it is not zero.
                If CInt(RowSelection.Cells(ColumnSelection.Name).Value) = 0 Then
                    RowSelection.Cells(ColumnSelection.Name).Style = Nothing
                Else
                    RowSelection.Cells(ColumnSelection.Name).Style = ForecastStyle
                End If
            End If
            '
        Catch ex As Exception
            Throw New Exception($"{ex.Message} | FormatCell", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Rolls the stock balance forward: past days are skipped, today starts from startingStock, and
    ''' each later day carries the previous row's stock; every day then adds Purchase and subtracts
    ''' Usage.
    ''' </summary>
    Protected Sub UpdateCalculations(Optional StartingRow As Integer = 1)
        Try
            ' Nothing is recalculated when the starting row's Usage is DBNull.
            If dgvForecast.Rows(StartingRow).Cells("Usage").Value Is DBNull.Value Then Exit Sub
            '
            Dim CurrentRow As Integer = -1
            Dim CurrentStock As Integer = 0
            For Each row As DataRow In dvForecasting.Table.Rows
                'Do Calcs...
                Dim rowdate As DateTime = row("Date")
                CurrentRow += 1
                ' For example, with startingStock 100, today Purchase 50 and Usage 30 give 120;
                ' the next day with Purchase 0 and Usage 20 gives 100.
                If rowdate.Date >= Now.Date Then
                    'Set the starting stock.
                    If rowdate.Date = Now.Date Then CurrentStock = startingStock
                    'DO NOT update the stock.
                    Dim CurrentRowState As DataRowState = row.RowState
                    If CurrentRow >= StartingRow And rowdate > Now.Date Then
                        ' From the starting row on, each later day reads the stored Stock of the
                        ' row above, so an edited row pushes its new balance down the chain.
                        CurrentStock = dvForecasting.Table.Rows(CurrentRow - 1)("Stock")
                    End If
                    If CurrentRow >= StartingRow And rowdate = Now.Date Then
                        CurrentStock = startingStock
                    End If
                    '
                    Dim IntakeStock As Integer = CalculateIntakeStock(row)
                    Dim UsageStock As Integer = CalculateUsageStock(row)
                    CurrentStock += IntakeStock
                    CurrentStock -= UsageStock
                    row("Stock") = CurrentStock
                    ' Rows after the starting row that were unchanged before this pass have their
                    ' recalculated Stock accepted, so GetChanges at save time returns the edited
                    ' rows rather than every row whose balance only rolled forward.
                    If CurrentRowState = DataRowState.Unchanged And CurrentRow > StartingRow Then row.AcceptChanges()
                End If
            Next
        Catch ex As Exception
            Throw New Exception($"{ex.Message} | UpdateCalculations", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Usage is taken straight from the row; a value that cannot convert to Integer is rethrown
    ''' with a method name added.
    ''' </summary>
    Private Function CalculateUsageStock(ByVal rowCalc As DataRow) As Integer
        Try
            CalculateUsageStock = rowCalc("Usage")
        Catch ex As Exception
            Throw New Exception($"{ex.Message} | CalculateSalesStock", ex)
        End Try
    End Function

    Private Function CalculateIntakeStock(ByVal rowCalc As DataRow) As Integer
        Try
            ' Purchase is the only intake counted in the balance.
            CalculateIntakeStock = rowCalc("Purchase")
        Catch ex As Exception
            Throw New Exception($"{ex.Message} | CalculateIntakeStock", ex)
        End Try
    End Function

    ''' <summary>
    ''' Recolours the edited cell, recalculates from that row after a Purchase or Usage edit, and
    ''' then locks the item and date selectors.
    ''' </summary>
    Private Sub dgvForecast_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs)
        Dim DoEvents As Boolean = False
        Try
            Call FormatCell(sender, e)
            Select Case dgvForecast.Columns(e.ColumnIndex).Name
                Case "Purchase"
                    Call UpdateCalculations(e.RowIndex)
                    DoEvents = True
                Case "Usage"
                    Call UpdateCalculations(e.RowIndex)
                    DoEvents = True
            End Select
            ' A reload would replace the table holding the unsaved edits, so the selectors stay
            ' locked until Save or Cancel unlocks them.
            If DoEvents Then
                dtpDateFrom.Enabled = False
                cboProduct.Enabled = False
                optPackaging.Enabled = False
                optPallet.Enabled = False
                optTray.Enabled = False
            End If
        Catch ex As Exception
            Interfaces.ErrorMessageBox.Show(ex, "General.Forecasting.frmForecasting_Packaging", "dgvForecast_CellValueChanged")
            'Log The Error
            Call Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        Cursor = Cursors.WaitCursor
        Dim dtStart As DateTime = Now
        Try
            ' GetChanges returns Nothing when there are no edits; SaveChanges then returns without
            ' saving.
            Dim dtGridChanges As DataTable = dvForecasting.Table.GetChanges()

            Call SaveChanges(dtGridChanges)
            '
            dvForecasting.Table.AcceptChanges()
            LockdownGrid()
            cboProduct.Enabled = True
            dtpDateFrom.Enabled = True
            optPackaging.Enabled = True
            optPallet.Enabled = True
            optTray.Enabled = True
            Call FormatGrid()
            '
            MessageBox.Show(My.Resources.Strings.SaveMessage, My.Resources.Strings.SaveTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            Interfaces.ErrorMessageBox.Show(ex, "General.Forecasting.frmForecasting_Packaging", "btnSave_Click")
            'Log The Error
            Call Log.Exception(CurrentUser, ex)
        Finally
            Cursor = Cursors.Arrow
            '
            If Debugger.IsAttached = True Then
                MessageBox.Show($"Runtime: {DateDiff(DateInterval.Second, dtStart, Now)}s")
            End If
        End Try
    End Sub

    Private Sub SaveChanges(ByVal dtChanges As DataTable)
        Try
            If dtChanges Is Nothing Then Return
            ' The item is rebuilt from the current combo value; the selectors are locked while
            ' edits are pending, so it is the item that was edited.
            Dim aID As Guid = New Guid(cboProduct.SelectedValue.ToString())
            Dim selectedItem As Object = Nothing
            If optPackaging.Checked Then
                selectedItem = New Product_Packaging(aID)
            ElseIf optPallet.Checked Then
                selectedItem = New PalletType(aID)
            ElseIf optTray.Checked Then
                selectedItem = New TrayType(aID)
            End If
            '
            For Each r As DataRow In dtChanges.Rows
                ' Rows with no date cannot be keyed to a forecast day, so they are skipped.
                If r("Date") Is DBNull.Value Then Continue For
                Call SaveForecast(selectedItem, r)
            Next
        Catch ex As Exception
            Throw New Exception($"{ex.Message} | SaveChanges", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a Forecast_Packaging for the item and the row's date, copies the row's Usage,
    ''' Purchase, Stock and Comments into it, and saves it under the current user.
    ''' </summary>
    Private Sub SaveForecast(ByVal SelectedItem As Object, ByVal row As DataRow)
        Try
            Dim pf As New Forecast_Packaging
            Dim date1 As DateTime = row("Date")
            Dim usage As Integer = row("Usage")
            Dim purchase As Integer = row("Purchase")
            Dim stock1 As Integer = row("Stock")
            Dim comments As String = row("Comments").ToString()
            '
            If optPackaging.Checked Then
                Dim p As Product_Packaging = SelectedItem
                pf = New Forecast_Packaging(p, date1)
            ElseIf optPallet.Checked Then
                Dim p As PalletType = SelectedItem
                pf = New Forecast_Packaging(p, date1)
            ElseIf optTray.Checked Then
                Dim p As TrayType = SelectedItem
                pf = New Forecast_Packaging(p, date1)
            End If
            '
            pf.Date = date1
            pf.Usage = usage
            pf.Purchase = purchase
            pf.Stock = stock1
            pf.Comments = comments
            '
            pf.Save(CurrentUser)
            '
        Catch ex As Exception
            Throw New Exception($"{ex.Message} | SaveRawForecast", ex)
        End Try
    End Sub

    ''' <summary>
    ''' With no pending edits, Cancel closes the form; otherwise it undoes the edits and stays open.
    ''' </summary>
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Try
            If dvForecasting.Table.GetChanges() Is Nothing Then
                Me.Close()
                Me.Dispose()
            Else
                ' RejectChanges restores the values from the last AcceptChanges, after the load or
                ' the last save, and the recalculation and accept that follow leave the restored
                ' stock with no changes pending.
                dvForecasting.Table.RejectChanges()
                Call UpdateCalculations(1)
                dvForecasting.Table.AcceptChanges()
                LockdownGrid()
                cboProduct.Enabled = True
                dtpDateFrom.Enabled = True
                optPackaging.Enabled = True
                optPallet.Enabled = True
                optTray.Enabled = True
                Call FormatGrid()
            End If
        Catch ex As Exception
            Interfaces.ErrorMessageBox.Show(ex, "General.Forecasting.frmForecasting_Packaging", "btnCancel_Click")
            'Log The Error
            Call Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Shows a message when a cell value cannot be converted, such as text typed into an integer
    ''' column, and cancels the failed operation.
    ''' </summary>
    Private Sub dgvForecast_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles dgvForecast.DataError
        Try
            MessageBox.Show(My.Resources.Strings.NonNumericValue, My.Resources.Strings.GridDataError, MessageBoxButtons.OK, MessageBoxIcon.Information)
            e.Cancel = True
        Catch ex As Exception
            Interfaces.ErrorMessageBox.Show(ex, "General.Forecasting.frmForecasting_Packaging", "dgvForecast_DataError")
            'Log The Error
            Call Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub dgvForecast_CellBeginEdit(sender As Object, e As DataGridViewCellCancelEventArgs) Handles dgvForecast.CellBeginEdit
        Try
            'Whenever a cell begins edit, there are stages.
            '
            'The Date is in the past.
            'The Cell is the Usage Cell and value has already been entered from Actual Usage/Forecast Sales.
            Dim rowdate As DateTime = dgvForecast.Rows(e.RowIndex).Cells("Date").Value
            Dim ColumnSelection As DataGridViewColumn = dgvForecast.Columns(e.ColumnIndex)
            ' Past days are never editable; Cancel stays set even though the Usage checks below
            ' still run.
            If rowdate < DateTime.Now.Date Then
                e.Cancel = True
            End If
            ' Usage can only be edited on days with no sales and no forecast-sales usage; for
            ' example, a future day with a forecast-sales row is locked, while an empty one
            ' accepts a manual figure.
            If ColumnSelection.Name.ToUpper = "USAGE" Then
                'We can not EDIT if the actual data is already entered.
                If dtActualValues.Select($"[OrderDate] = '{rowdate}'").Count > 0 Then
                    e.Cancel = True
                    Return
                End If
                '
                'We can not EDIT if the forecast data is already entered.
                If dtForecastSalesValues.Select($"[OrderDate] = '{rowdate}'").Count > 0 Then
                    e.Cancel = True
                End If
            End If
        Catch ex As Exception
            Interfaces.ErrorMessageBox.Show(ex, "General.Forecasting.frmForecasting_Packaging", "dgvForecast_CellBeginEdit")
            'Log The Error
            Call Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Switching options raises CheckedChanged on both radio buttons; the one being unchecked exits
    ''' at once, so the combo list is loaded once per switch.
    ''' </summary>
    Private Sub optPackaging_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles optPallet.CheckedChanged, optTray.CheckedChanged, optPackaging.CheckedChanged
        Try
            If sender.GetType() Is GetType(RadioButton) Then
                Dim rdb As RadioButton = sender
                If rdb.Checked = False Then Exit Sub
                If sender Is optPackaging Then
                    ' Each list binds ID as the value, which the reload and save handlers convert
                    ' to a Guid.
                    cboProduct.DataSource = Product_Packaging.List(True, False, Nothing)
                    cboProduct.ValueMember = "ID"
                    cboProduct.DisplayMember = "Product"
                    lblProductLabel.Text = optPackaging.Text
                ElseIf sender Is optPallet Then
                    cboProduct.DataSource = PalletType.List()
                    cboProduct.ValueMember = "ID"
                    cboProduct.DisplayMember = "Name"
                    lblProductLabel.Text = optPallet.Text
                ElseIf sender Is optTray Then
                    cboProduct.DataSource = TrayType.List(True, Nothing)
                    cboProduct.ValueMember = "ID"
                    cboProduct.DisplayMember = "Name"
                    lblProductLabel.Text = optTray.Text
                End If
            End If
        Catch ex As Exception
            Interfaces.ErrorMessageBox.Show(ex, "General.Forecasting.frmForecasting_Packaging", "optPackaging_CheckedChanged")
            'Log The Error
            Call Log.Exception(CurrentUser, ex)
        End Try
    End Sub
End Class
