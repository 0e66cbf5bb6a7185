' Shows a day-by-day stock forecast for one product group over a year from a chosen date, lets the
' user edit intake and per-customer sales figures, and saves the edited rows. Choosing a group or
' date rebuilds the table: fixed columns plus one integer column per customer/product. It then
' fills saved forecasts, then actual sales and consignments, which overwrite forecasts and are
' logged in dtActualValues. Stock is derived row by row from the stock on hand today, adding
' Harvest plus Purchase and subtracting sales converted to the group's common denominator. Edits
' re-run that running total and lock the selectors until Save writes the changed rows or Cancel
' rejects them.
Imports System.ComponentModel
Imports DalviTra
Imports Interfaces

Public Class frmForecasting_Product
#Region "Declarations"

    ''' <summary>
    ''' Set by ShowDialog(User) and passed to both Save calls; it stays Nothing if the form is
    ''' opened through the base ShowDialog.
    ''' </summary>
    Protected CurrentUser As User

    ''' <summary>
    ''' Used as the Base View for the DataGridView control
    ''' </summary>
    Protected dvForecasting As New DataView
    ''' <summary>
    ''' Stock on hand today as set by SetCurrentStock; UpdateCalculations starts its running total
    ''' from it on today's row and on rows before its starting row.
    ''' </summary>
    Protected startingStock As Integer = 0

    ''' <summary>
    ''' Describes one dynamic sales column: ID is the customer/product link row and Customer its
    ''' customer. Product and ProductGroup supply Unit and CommonDenominator for the conversion in
    ''' CalculateSalesStock and the keys used when saving.
    ''' </summary>
    Protected Structure CustomerProduct
        Public ID As Guid
        Public Customer As Guid
        ''' <summary>
        ''' Product Units
        ''' </summary>
        Public Product As Product
        ''' <summary>
        ''' Summary Units
        ''' </summary>
        Public ProductGroup As Product_Group
    End Structure

    ''' <summary>
    ''' Used as a cross reference of DataColumn to Product/Customer
    ''' </summary>
    Protected lstCustomerColumns As New Dictionary(Of DataColumn, CustomerProduct)

    ''' <summary>
    ''' Styles for editable integer cells: ForecastStyle for non-zero values with no actual behind
    ''' them, ActualStyle for cells listed in dtActualValues; both take their colours from the key
    ''' panels on load.
    ''' </summary>
    Protected ForecastStyle As New DataGridViewCellStyle
    Protected ActualStyle As New DataGridViewCellStyle
    ''' <summary>
    ''' Rows of (Date, ColumnName, Value) for each cell filled from actual sales or consignments;
    ''' recreated by LoadDataIntoGrid and read by FormatCell and CellBeginEdit.
    ''' </summary>
    Protected dtActualValues As DataTable

#End Region

#Region "Constructors"

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub


#End Region

#Region "Overrides"
    ''' <summary>
    ''' CurrentUser must be set before the dialog opens because saving uses it. If showing fails,
    ''' Cancel is returned.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal User As User) As DialogResult
        Dim Result As DialogResult = DialogResult.Cancel

        Try
            ' Set before the modal loop starts, because saves happen inside it.
            Me.CurrentUser = User

            Result = MyBase.ShowDialog()

        Catch ex As Exception
            ErrorMessageBox.Show(ex, "General.Forecasting.frmForecasting_Raw", "ShowDialog")
        End Try

        Return Result
    End Function

    ''' <summary>
    ''' Order matters here: the styles and date cap are set, the grid is bound, the group list is
    ''' loaded and events wired, and finally the group handler is called directly to build and fill
    ''' the grid for the first group.
    ''' </summary>
    Private Sub frmForecasting_Raw_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.Cursor = Cursors.WaitCursor

        Try
            ForecastStyle.BackColor = pnlColourKeyManual.BackColor
            ActualStyle.BackColor = pnlColourKeySales.BackColor

            ' The start date can be today or earlier; editing rows before today is blocked
            ' separately in CellBeginEdit.
            dtpDateFrom.MaxDate = Now.Date

            dgvForecast.DataSource = dvForecasting

            ' The view has no table yet at this point, so LockdownGrid returns at once; the real
            ' lockdown runs after the data is built.
            LockdownGrid()
            LoadControlData()
            WireUpEvents()

            ' Called with Me as sender, so the handler does not unwire and rewire the events
            ' WireUpEvents has just added.
            cboProductGroup_SelectedIndexChanged(Me, e)
        Catch ex As Exception
            ErrorMessageBox.Show(ex, "General.Forecasting.frmForecasting_Raw", "Form Load")
        Finally
            Me.Cursor = Cursors.Arrow
        End Try

    End Sub

#End Region

#Region "Load Methods"

    ''' <summary>
    ''' Loads SQL data into the user controls (Drop Downs)
    ''' </summary>
    Private Sub LoadControlData()
        Try
            ' Load Product Codes
            cboProductGroup.DataSource = Product_Group.ProductGroups(True, False, Nothing, True)
            cboProductGroup.DisplayMember = "Name"
            cboProductGroup.ValueMember = "ID"
        Catch ex As Exception
            Throw New Exception(String.Format("{0} | {1}", ex.Message, "LoadControlData"), ex)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the table and fills it in a fixed order: saved raw and sales forecasts from
    ''' ForecastingFromDate, then actual sales and consignments from the picker date. Actuals load
    ''' last so they overwrite forecasts for the same day and cell. dtActualValues is recreated
    ''' first because the actual loaders append to it.
    ''' </summary>
    Private Sub LoadDataIntoGrid(ByVal ProdutGroup As Product_Group, ByVal ForecastingFromDate As DateTime)
        Try
            dtActualValues = New DataTable
            dtActualValues.Columns.Add("Date", GetType(DateTime))
            dtActualValues.Columns.Add("ColumnName", GetType(String))
            dtActualValues.Columns.Add("Value", GetType(Integer))

            ' build the base structure
            BuildBaseDataStructure()
            ' Row 0 is the picker date's row; its stock starts at zero before any loader sets it.
            dvForecasting(0)("Stock") = 0

            ' retrieving the base raw data to load into the grid
            LoadForecast_Raw(ProdutGroup, ForecastingFromDate)
            LoadForecast_Sales(ProdutGroup, ForecastingFromDate)
            ' Actuals use the picker date as it stands, which may be in the past, while forecasts
            ' use the date the caller clamped to today.
            Dim ActualLoadDate As DateTime = dtpDateFrom.Value.Date
            LoadActual_Sales(ProdutGroup, ActualLoadDate)
            LoadActual_Raw(ProdutGroup, ActualLoadDate)
        Catch ex As Exception
            Throw New Exception(String.Format("{0} | {1}", ex.Message, "LoadDataIntoGrid"), ex)
        End Try
    End Sub

    ''' <summary>
    ''' lockdown the columns that are meant to be read only to the user
    ''' </summary>
    Private Sub LockdownGrid()
        Try
            ' Returns when no table is bound yet, as during form load.
            If dvForecasting.Table Is Nothing Then Exit Sub

            dgvForecast.Columns("Date").ReadOnly = True
            dgvForecast.Columns("Day").ReadOnly = True
            dgvForecast.Columns("Stock").ReadOnly = True
            dgvForecast.Columns("Total In").ReadOnly = True
            dgvForecast.Columns("Total Out").ReadOnly = True

            ' Build the read only cell style
            dgvForecast.Columns("Date").DefaultCellStyle.BackColor = Color.MistyRose
            dgvForecast.Columns("Day").DefaultCellStyle.BackColor = Color.MistyRose
            dgvForecast.Columns("Stock").DefaultCellStyle.BackColor = Color.MistyRose
            dgvForecast.Columns("Total In").DefaultCellStyle.BackColor = Color.MistyRose
            dgvForecast.Columns("Total Out").DefaultCellStyle.BackColor = Color.MistyRose

            ' Make sure the columns dont sort
            For Each Col As DataGridViewColumn In dgvForecast.Columns
                Col.SortMode = DataGridViewColumnSortMode.NotSortable
            Next

            dgvForecast.Refresh()
        Catch ex As Exception
            Throw New Exception(String.Format("{0} | {1}", ex.Message, "LockdownGrid"), ex)
        End Try
    End Sub

#End Region

#Region "Wire/Unwire Events"

    ''' <summary>
    ''' The date picker shares the product group handler, so either change rebuilds the whole grid.
    ''' </summary>
    Private Sub WireUpEvents()
        Try
            AddHandler dgvForecast.CellValueChanged, AddressOf dgvForecast_CellValueChanged
            AddHandler cboProductGroup.SelectedIndexChanged, AddressOf cboProductGroup_SelectedIndexChanged
            AddHandler dtpDateFrom.ValueChanged, AddressOf cboProductGroup_SelectedIndexChanged
        Catch ex As Exception
            Throw New Exception(String.Format("{0} | {1}", ex.Message, "WireUpEvents"), ex)
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors WireUpEvents; RemoveHandler on a handler that was never added does nothing, so an
    ''' extra call raises no error.
    ''' </summary>
    Private Sub UnWireEvents()
        Try
            RemoveHandler dgvForecast.CellValueChanged, AddressOf dgvForecast_CellValueChanged
            RemoveHandler cboProductGroup.SelectedIndexChanged, AddressOf cboProductGroup_SelectedIndexChanged
            RemoveHandler dtpDateFrom.ValueChanged, AddressOf cboProductGroup_SelectedIndexChanged
        Catch ex As Exception
            Throw New Exception(String.Format("{0} | {1}", ex.Message, "UnWireEvents"), ex)
        End Try
    End Sub

#End Region

#Region "Datastructure Methods"

    ''' <summary>
    ''' Builds the structure of the datatable which will store the data
    ''' </summary>
    Private Sub BuildBaseDataStructure()
        Try
            Dim dt As New DataTable("dtForecasting")
            dt.Columns.Add("Date", GetType(DateTime))
            dt.Columns.Add("Day", GetType(String))
            dt.Columns.Add("Purchase", GetType(Integer))
            dt.Columns.Add("Harvest", GetType(Integer))
            dt.Columns.Add("Total In", GetType(Integer))
            dt.Columns.Add("Stock", GetType(Integer))
            dt.Columns.Add("Total Out", GetType(Integer))

            ' Harvest must hold a value; every row sets it to 0 below.
            dt.Columns("Harvest").AllowDBNull = False

            ' build the base rows
            Dim CurrentDate As DateTime = dtpDateFrom.Value.Date
            While CurrentDate <= dtpDateFrom.Value.Date.AddYears(1)
                Dim objRow As DataRow = dt.NewRow
                ' The short date string is converted back by the DateTime column, so each row
                ' holds the date with no time part.
                objRow("Date") = CurrentDate.ToShortDateString()
                objRow("Day") = CurrentDate.DayOfWeek.ToString
                objRow("Stock") = 0
                objRow("Harvest") = 0
                objRow("Purchase") = 0
                objRow("Total In") = 0
                objRow("Total Out") = 0
                dt.Rows.Add(objRow)

                ' increment by 1 day
                CurrentDate = CurrentDate.AddDays(1)
            End While

            ' Adds the customer/product columns before the table is bound, so the grid generates
            ' those columns as well.
            dt = AddProductCustomertoDataStructure(dt)

            dvForecasting.Table = dt
            ' Bound anew, so the grid takes the new table's columns (Mono's grid keeps the old ones).
            dgvForecast.DataSource = Nothing
            dgvForecast.DataSource = dvForecasting
        Catch ex As Exception
            Throw New Exception(String.Format("{0} | {1}", ex.Message, "BuildBaseDataStructure"), ex)
        End Try
    End Sub
    ''' <summary>
    ''' Appends a column for each customer-product row in the selected group and records it in
    ''' lstCustomerColumns, cleared first so no column of the previous table remains. The header is
    ''' customer name, two line breaks, then product name, with apostrophes removed; the sales
    ''' loaders build the same text to find the column again. Two rows producing the same header
    ''' would make Columns.Add throw a duplicate name error.
    ''' </summary>
    Private Function AddProductCustomertoDataStructure(ByVal dtForecasting As DataTable) As DataTable
        Try
            lstCustomerColumns.Clear()

            ' One Product_Group instance is shared by every column added in this call.
            Dim SelectedProdGrp As New DalviTra.Product_Group(New Guid(cboProductGroup.SelectedValue.ToString))

            ' The full customer/product list is filtered in memory by the selected group's id.
            For Each RowSource As DataRow In DalviTra.Customer_Product.List(Guid.Empty).Select(String.Format("[Product Group] = '{0}'", cboProductGroup.SelectedValue))
                ' add the purchase column 
                Dim SelectedProduct As New Product(New Guid(RowSource("Product").ToString))


                ' build the column name based on Customer and product
                Dim ColumnName As String = String.Format("{0}{1}{1}{2}", RowSource("Customer Name").ToString.Replace("'", String.Empty), Global.System.Environment.NewLine, RowSource("Product Name").ToString.Replace("'", String.Empty))
                Dim Column = New DataColumn(ColumnName, GetType(Integer))
                Column.DefaultValue = 0

                dtForecasting.Columns.Add(Column)

                Dim ColInfo As New CustomerProduct
                ColInfo.ID = New Guid(RowSource("ID").ToString)
                ColInfo.Customer = New Guid(RowSource("Customer").ToString)
                ColInfo.Product = SelectedProduct
                ColInfo.ProductGroup = SelectedProdGrp

                ' Keyed by the DataColumn object itself, so lookups only match columns of the
                ' table built in this pass.
                lstCustomerColumns.Add(Column, ColInfo)
            Next

        Catch ex As Exception
            Throw New Exception(String.Format("{0} | {1}", ex.Message, "AddProductCustomertoDataStructure"), ex)
        End Try

        Return dtForecasting
    End Function

#End Region

#Region "Form Control Events"

    ''' <summary>
    ''' Rebuilds and refills the grid, computes current stock, runs the running totals, then accepts
    ''' all changes so loaded and computed values do not count as edits for Save or Cancel.
    ''' </summary>
    Private Sub cboProductGroup_SelectedIndexChanged(sender As Object, e As EventArgs)
        Me.Cursor = Cursors.WaitCursor
        Dim ExecutionDate As DateTime = Now

        Try
            ' Handlers are removed during the rebuild, and restored in Finally, only when the
            ' combo raised the event; date picker changes and the direct call from Load leave them
            ' wired.
            If sender Is cboProductGroup Then UnWireEvents()

            ' load the stock information into the boxes
            Dim SelectedProductGrp As New DalviTra.Product_Group(New Guid(cboProductGroup.SelectedValue.ToString))

            Dim mGetForecastDate As DateTime = dtpDateFrom.Value.Date()

            ' Forecasts never load from before today: a past picker date is clamped to today,
            ' while actuals still load from the picker date.
            If mGetForecastDate < Now.Date Then
                mGetForecastDate = Now.Date()
            End If

            LoadDataIntoGrid(SelectedProductGrp, mGetForecastDate)

            ' Figure out the current stock
            Dim CommonDenomniator As Decimal = SelectedProductGrp.CommonDenominator
            Dim CommonDenomniatorUOM As String = New Unit_Of_Measure(SelectedProductGrp.CommonDenominatorUnit).Name
            ' A zero denominator counts as 1 so the division below cannot fail; for example, total
            ' weight 500 with denominator 25 gives current stock 20.
            If CommonDenomniator = 0 Then CommonDenomniator = 1D

            ' The label's Tag holds the format string, with {0} the denominator and {1} the unit
            ' name.
            lblCommonDenominator.Text = String.Format(lblCommonDenominator.Tag.ToString, CommonDenomniator, CommonDenomniatorUOM)

            Dim TotalWeight As Decimal
            ' Sums Net Weight over the group's stock summary rows; if the sum is null or cannot be
            ' parsed, TryParse leaves TotalWeight at 0.
            Decimal.TryParse(Stock.List(False, True, "SUMMARY", Nothing, Nothing, Nothing, Nothing, False).Compute("SUM([Net Weight])", String.Format("[ProductGroupID] = '{0}'", SelectedProductGrp.ID)).ToString, TotalWeight)

            ' CInt rounds to the nearest integer with ties to even, so 62.5 becomes 62.
            Dim CurrentStock As Integer = CInt(TotalWeight / CommonDenomniator)

            SetCurrentStock(CurrentStock)
            UpdateCalculations()

            dgvForecast.Refresh()
            LockdownGrid()
            ' Makes the loaded and calculated values the baseline, so GetChanges later returns
            ' only user edits.
            dvForecasting.Table.AcceptChanges()
            FormatGrid()
        Catch ex As Exception
            ErrorMessageBox.Show(ex, "General.Forecasting.frmForecasting_Raw", "cboProductGroup_SelectedIndexChanged")
        Finally
            If sender Is cboProductGroup Then WireUpEvents()
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub

    ''' <summary>
    ''' For each grid row, each consignment with a matching OrderDate overwrites Harvest and
    ''' Purchase, and positive values are logged as actuals so those cells take the actual style and
    ''' cannot be edited. If several consignments share a date, the last one decides the cell
    ''' values.
    ''' </summary>
    Private Sub LoadActual_Raw(ProductGroup As Product_Group, ForecastingFromDate As DateTime)
        Try
            Dim ConsignmentInfo As DataTable = Forecast_Sales.ActualConsignments(ForecastingFromDate, ProductGroup)

            For Each r1 As DataRow In dvForecasting.Table.Rows
                Dim SelectClause = String.Format("[OrderDate] = '{0}'", CDate(r1("Date")))

                For Each r2 As DataRow In ConsignmentInfo.Select(SelectClause)
                    r1("Harvest") = r2("Harvest")
                    r1("Purchase") = r2("Purchase")
                    If CInt(r2("Harvest")) > 0 Then
                        dtActualValues.Rows.Add(CDate(r1("Date")), "Harvest", r2("Harvest"))
                    End If
                    If CInt(r2("Purchase")) > 0 Then
                        dtActualValues.Rows.Add(CDate(r1("Date")), "Purchase", r2("Purchase"))
                    End If
                Next
            Next
        Catch ex As Exception
            Throw New Exception(String.Format("{0} | {1}", ex.Message, "LoadActual_Raw"), ex)
        End Try
    End Sub
    ''' <summary>
    ''' Writes each actual sale's Amount into the matching customer/product column for its date and
    ''' logs the cell in dtActualValues. Sales whose customer/product has no column in this group
    ''' are ignored, and unlike consignments, zero amounts are logged too.
    ''' </summary>
    Private Sub LoadActual_Sales(ByVal ProdutGroup As Product_Group, ByVal ForecastingFromDate As DateTime)
        Try
            Dim SalesInfo As DataTable = Forecast_Sales.ActualSales(ForecastingFromDate, ProdutGroup)

            For Each r1 As DataRow In dvForecasting.Table.Rows
                Dim SelectClause = String.Format("[OrderDate] = '{0}'", CDate(r1("Date")))

                For Each r2 As DataRow In SalesInfo.Select(SelectClause)
                    ' Must build the header exactly as AddProductCustomertoDataStructure does, or
                    ' the sale finds no column and is skipped.
                    Dim ColumnName As String = String.Format("{0}{1}{1}{2}", r2("Customer Name").ToString.Replace("'", String.Empty), Global.System.Environment.NewLine, r2("Product Name").ToString.Replace("'", String.Empty))
                    If dvForecasting.Table.Columns.Contains(ColumnName) Then
                        r1(ColumnName) = r2("Amount")
                        dtActualValues.Rows.Add(CDate(r1("Date")), ColumnName, r2("Amount"))
                    End If
                Next
            Next
        Catch ex As Exception
            Throw New Exception(String.Format("{0} | {1}", ex.Message, "LoadActual_Sales"), ex)
        End Try
    End Sub
    ''' <summary>
    ''' Fills saved sales forecast Values into matching columns without logging them as actuals, so
    ''' they stay editable and a later actual for the same cell overwrites them.
    ''' </summary>
    Private Sub LoadForecast_Sales(ByVal ProdutGroup As Product_Group, ByVal ForecastingFromDate As DateTime)
        Try
            Dim SalesInfo As DataTable = DalviTra.Forecast_Sales.List(ProdutGroup.ID, ForecastingFromDate)

            For Each r1 As DataRow In dvForecasting.Table.Rows
                Dim SelectClause = String.Format("[OrderDate] = '{0}'", CDate(r1("Date")))

                For Each r2 As DataRow In SalesInfo.Select(SelectClause)
                    Dim ColumnName As String = String.Format("{0}{1}{1}{2}", r2("Customer Name").ToString.Replace("'", String.Empty), Global.System.Environment.NewLine, r2("Product Name").ToString.Replace("'", String.Empty))
                    If dvForecasting.Table.Columns.Contains(ColumnName) Then
                        r1(ColumnName) = r2("Value")
                    End If
                Next
            Next
        Catch ex As Exception
            Throw New Exception(String.Format("{0} | {1}", ex.Message, "LoadForecast_Sales"), ex)
        End Try
    End Sub
    ''' <summary>
    ''' Sets Harvest, Purchase and Stock on each dated row from the saved raw forecast for that
    ''' DateOfReceipt, zeroing all three where none exists; only the first matching row per date is
    ''' used. When the picker date is after today, the first stock found is also copied to row 0,
    ''' once.
    ''' </summary>
    Private Sub LoadForecast_Raw(ByVal ProdutGroup As Product_Group, ByVal ForecastingFromDate As DateTime)
        Try
            ' Starts False, so row 0 is seeded only from the first date that has a saved forecast.
            Dim mStockSet As Boolean
            Dim RawInfo As DataTable = DalviTra.Forecast_Raw.List(ProdutGroup.ID, ForecastingFromDate)

            For Each r1 As DataRow In dvForecasting.Table.Rows
                If Not r1("Date") Is DBNull.Value Then
                    Dim SelectClause = String.Format("[DateOfReceipt] = '{0}'", CDate(r1("Date")))

                    Dim SelectedRows = RawInfo.Select(SelectClause)

                    If SelectedRows Is Nothing OrElse SelectedRows.Length = 0 Then
                        r1("Harvest") = 0
                        r1("Purchase") = 0
                        r1("Stock") = 0
                    Else

                        r1("Harvest") = SelectedRows(0)("Harvest")
                        r1("Purchase") = SelectedRows(0)("Purchase")
                        r1("Stock") = SelectedRows(0)("Stock")
                        If Not mStockSet And dtpDateFrom.Value.Date > Now.Date() Then
                            dvForecasting.Table.Rows(0)("Stock") = SelectedRows(0)("Stock")
                            MessageBox.Show(SelectedRows(0)("Stock").ToString)
                            mStockSet = True
                        End If
                    End If
                End If
            Next
        Catch ex As Exception
            Throw New Exception(String.Format("{0} | {1}", ex.Message, "LoadRawForecast"), ex)
        End Try
    End Sub
    ''' <summary>
    ''' Puts the stock on today's row if there is one, stores it as startingStock for
    ''' UpdateCalculations, and shows it in the label whose Tag is the format string. When the table
    ''' starts more than a year before today it has no row for today, and only startingStock and the
    ''' label change.
    ''' </summary>
    Protected Sub SetCurrentStock(StockValue As Integer)
        Try
            Dim rows = dvForecasting.Table.Select(String.Format("[Date] = '{0}'", Now.Date.ToShortDateString))

            If rows.Length > 0 Then rows(0)("Stock") = StockValue

            startingStock = StockValue

            lblstartingStock.Text = String.Format(lblstartingStock.Tag.ToString, StockValue)

        Catch ex As Exception
            Throw New Exception(String.Format("{0} | {1}", ex.Message, "SetCurrentStock"), ex)
        End Try
    End Sub
    ''' <summary>
    ''' Passes Nothing as sender so FormatCell looks up actuals under each cell's real column name.
    ''' </summary>
    Protected Sub FormatGrid()
        Try
            ' loop through each DataGridViewRow
            For Each dgvr As DataGridViewRow In dgvForecast.Rows
                ' loop thourh each DataGridViewColumn
                For Each dgvc As DataGridViewColumn In dgvForecast.Columns
                    ' if the column is Stock we skip it, the value should always be there (system generated)
                    ' If the column is Total In we skip it, the value should always be there (Intake + Harvest)
                    ' If the column is Total Out we skip it, the value should always be there (Sales Forecast)
                    ' We also only want to update columns that are of type int
                    If dgvc.Name <> "Stock" AndAlso dgvc.Name <> "Total In" AndAlso dgvc.Name <> "Total Out" AndAlso dgvc.ValueType Is GetType(Integer) Then
                        FormatCell(Nothing, New DataGridViewCellEventArgs(dgvc.Index, dgvr.Index))
                    End If
                Next
            Next
        Catch ex As Exception
            Throw New Exception(String.Format("{0} | {1}", ex.Message, "FormatGrid"), ex)
        End Try
    End Sub

    ''' <summary>
    ''' Zero cells get no style; non-zero cells take ActualStyle when dtActualValues holds their
    ''' date and column, else ForecastStyle. With a sender, as from CellValueChanged, the column
    ''' name is blanked, so the lookup matches nothing and an edited non-zero cell takes
    ''' ForecastStyle.
    ''' </summary>
    Protected Sub FormatCell(sender As Object, e As DataGridViewCellEventArgs)
        Try
            Dim dgvr As DataGridViewRow = dgvForecast.Rows(e.RowIndex)
            Dim dgvc As DataGridViewColumn = dgvForecast.Columns(e.ColumnIndex)

            Dim DateValue As Date = CDate(dgvForecast.Rows(e.RowIndex).Cells("Date").Value)
            Dim ColumnName As String = dgvForecast.Columns(e.ColumnIndex).Name

            If Not sender Is Nothing Then
                ColumnName = String.Empty
            End If

            Dim dr() As DataRow = dtActualValues.Select(String.Format("[Date] = '{0}' AND [ColumnName] = '{1}'", DateValue, ColumnName))

            If CInt(dgvr.Cells(dgvc.Name).Value) = 0 Then
                dgvr.Cells(dgvc.Name).Style = Nothing
                Return
            End If

            If dr.Count = 0 Then
                dgvr.Cells(dgvc.Name).Style = ForecastStyle
            Else
                dgvr.Cells(dgvc.Name).Style = ActualStyle
            End If
        Catch ex As Exception
            Throw New Exception(String.Format("{0} | {1}", ex.Message, "FormatCell"), ex)
        End Try
    End Sub

    ''' <summary>
    ''' Recomputes Total In, Total Out and Stock for each row dated today or later as a running
    ''' total: a row's stock is the previous row's stock, or startingStock on today's row and on
    ''' rows before StartingRow, plus intake minus sales. For example, startingStock 100 with
    ''' Harvest 20, Purchase 5 and sales 30 on today's row gives 95; a next row with intake 10 and
    ''' no sales gives 105. Rows before today are left as they are.
    ''' </summary>
    Protected Sub UpdateCalculations(Optional StartingRow As Integer = 1)
        Try
            ' StartingRow must be a valid grid row index; the pass is skipped when that row's
            ' Harvest cell is null.
            If dgvForecast.Rows(StartingRow).Cells("Harvest").Value Is DBNull.Value Then Exit Sub

            ' update the calculations
            Dim CurrentRow As Integer = -1
            ' Nothing for an Integer is 0.
            Dim CurrentStock As Integer = Nothing

            For Each dr As DataRow In dvForecasting.Table.Rows
                Dim CurrentGridDate As Date = CDate(dr("Date"))

                CurrentRow += 1
                If CurrentGridDate >= Now.Date Then

                    If CurrentRow < StartingRow Then
                        CurrentStock = Me.startingStock
                    End If

                    ' The state before this pass decides below whether the recalculated row is
                    ' accepted again.
                    Dim oldState = dr.RowState

                    ' get the old stock
                    If CurrentRow >= StartingRow And CurrentGridDate > Now.Date Then
                        CurrentStock = CInt(dvForecasting.Table.Rows(CurrentRow - 1)("Stock"))
                    End If

                    If CurrentRow >= StartingRow And CurrentGridDate = Now.Date Then
                        CurrentStock = Me.startingStock
                    End If

                    Dim NewIntake As Integer = CalculateIntakeStock(dr)
                    Dim NewSales As Integer = CalculateSalesStock(dr)

                    CurrentStock += NewIntake
                    CurrentStock -= NewSales


                    dr("Total In") = NewIntake
                    dr("Total Out") = NewSales
                    dr("Stock") = CurrentStock

                    ' Only rows after StartingRow that were Unchanged are accepted again; rows up
                    ' to StartingRow keep their recalculated values as pending changes for Save.
                    If oldState = DataRowState.Unchanged And CurrentRow > StartingRow Then dr.AcceptChanges()
                End If
            Next

        Catch ex As Exception
            Throw New Exception(String.Format("{0} | {1}", ex.Message, "UpdateCalculations"), ex)
        End Try
    End Sub

    ''' <summary>
    ''' Converts each non-null customer/product cell to the group's common unit: quantity times
    ''' Product.Unit divided by the group's CommonDenominator, with 0 counted as 1. The parts are
    ''' summed and rounded by CInt. For example, 4 units of a product with Unit 12.5 and denominator
    ''' 25 give 2.
    ''' </summary>
    Private Function CalculateSalesStock(rowCalc As DataRow) As Integer
        Dim TotalCalculatedValue As Integer
        Try
            ' assume the common denomiators are all the same
            Dim TotalKGs As Decimal
            Dim Cust As CustomerProduct
            Dim ProductGroupCD As Decimal

            For Each col As DataColumn In lstCustomerColumns.Keys
                ' if the column is null then we are not touching it
                If IsDBNull(rowCalc(col)) Then Continue For

                ' get the product group and product
                Cust = lstCustomerColumns(col)

                Dim TotalProductKG As Decimal = CInt(rowCalc(col)) * Cust.Product.Unit
                ProductGroupCD = Cust.ProductGroup.CommonDenominator

                If ProductGroupCD = 0 Then ProductGroupCD = 1

                Dim CalculatedValue = TotalProductKG / ProductGroupCD

                TotalKGs += CalculatedValue

            Next

            TotalCalculatedValue = CInt(TotalKGs)

        Catch ex As Exception
            Throw New Exception(String.Format("{0} | {1}", ex.Message, "CalculateSalesStock"), ex)
        End Try

        Return TotalCalculatedValue
    End Function
    ''' <summary>
    ''' Intake is Harvest plus Purchase as they stand, with no unit conversion, unlike sales.
    ''' </summary>
    Private Function CalculateIntakeStock(rowCalc As DataRow) As Integer
        Dim TotalCalculatedValue As Integer
        Try
            Dim Harvest As Integer = CInt(rowCalc("Harvest"))
            Dim Purchases As Integer = CInt(rowCalc("Purchase"))

            TotalCalculatedValue = Harvest + Purchases
        Catch ex As Exception
            Throw New Exception(String.Format("{0} | {1}", ex.Message, "CalculateIntakeStock"), ex)
        End Try

        Return TotalCalculatedValue
    End Function

#End Region

#Region "dgvForecast"

    ''' <summary>
    ''' Restyles the edited cell, re-runs the running totals from the edited row, then disables the
    ''' group and date selectors. While disabled they cannot trigger a reload that rebuilds the
    ''' table; Save or Cancel turns them back on.
    ''' </summary>
    Private Sub dgvForecast_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs)
        Dim UpdaedCalcs As Boolean = False

        Try
            FormatCell(sender, e)

            Select Case dgvForecast.Columns(e.ColumnIndex).Name
                Case "Harvest"
                    ' update the calculations
                    UpdateCalculations(e.RowIndex)
                    UpdaedCalcs = True
                Case "Purchase"
                    ' update the calculations
                    UpdateCalculations(e.RowIndex)
                    UpdaedCalcs = True
            End Select

            If dgvForecast.Columns(e.ColumnIndex) IsNot lstCustomerColumns.Keys Then
                UpdateCalculations(e.RowIndex)
                UpdaedCalcs = True
            End If

            If UpdaedCalcs Then
                dtpDateFrom.Enabled = False
                cboProductGroup.Enabled = False
            End If

        Catch ex As Exception
            ErrorMessageBox.Show(ex, "General.Forecasting.frmForecasting_Raw", "dgvForecast_CellValueChanged")
        End Try
    End Sub

    ''' <summary>
    ''' Saves only rows changed since the last AcceptChanges, then accepts them so they are not sent
    ''' again, re-enables the selectors and restyles the grid. If saving throws, AcceptChanges is
    ''' skipped and the changes stay pending.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

        Me.Cursor = Cursors.WaitCursor
        Dim ExecutionTime As DateTime = Now
        Try

            ' GetChanges returns Nothing when no row has changed, and SaveChanges then returns at
            ' once.
            Dim dtChanges As DataTable = dvForecasting.Table.GetChanges

            SaveChanges(dtChanges)
            dvForecasting.Table.AcceptChanges()

            LockdownGrid()
            cboProductGroup.Enabled = True
            dtpDateFrom.Enabled = True
            FormatGrid()

            MessageBox.Show(My.Resources.Strings.SaveMessage, My.Resources.Strings.SaveTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            ErrorMessageBox.Show(ex, "General.Forecasting.frmForecasting_Raw", "btnSave_Click")

        Finally
            Me.Cursor = Cursors.Arrow

            ' Elapsed seconds are shown only when a debugger is attached.
            If Diagnostics.Debugger.IsAttached Then MessageBox.Show(String.Format("Runtime: {0}s", DateDiff(DateInterval.Second, ExecutionTime, Now)))
        End Try
    End Sub
    ''' <summary>
    ''' Each changed dated row is saved as one raw forecast for the group and date and as one sales
    ''' forecast per customer/product column.
    ''' </summary>
    Private Sub SaveChanges(ByVal dtChanges As DataTable)
        If dtChanges Is Nothing Then Return
        Try
            Dim SelectedProdGrp As New Guid(cboProductGroup.SelectedValue.ToString)
            For Each r As DataRow In dtChanges.Rows
                If Not r("Date") Is DBNull.Value Then
                    SaveRawForecast(SelectedProdGrp, r)

                    SaveSalesForecast(SelectedProdGrp, r)
                End If
            Next
        Catch ex As Exception
            Throw New Exception(String.Format("{0} | {1}", ex.Message, "SaveChanges"), ex)
        End Try
    End Sub
    ''' <summary>
    ''' Each customer/product column of the row is saved, zeros included, whether or not that cell
    ''' itself changed; the Forecast_Sales object is built from the product, customer and row date.
    ''' </summary>
    Private Sub SaveSalesForecast(ByVal ProductGroup As Guid, ByVal row As DataRow)
        Try
            ' get a reference to the date used on the row
            Dim Rowdate As Date = CDate(row("Date"))

            ' loop through each column in the table
            For Each c As DataColumn In dvForecasting.Table.Columns
                ' make sure our column has a reference to a customer/product
                If lstCustomerColumns.ContainsKey(c) Then
                    Dim CustProd = lstCustomerColumns(c)

                    ' create a new forecast_sales obect
                    Dim ForecastSale As New Forecast_Sales(CustProd.Product.ID, CustProd.Customer, Rowdate)
                    ForecastSale.ProductGroup = ProductGroup
                    ForecastSale.Value = CInt(row(c.ColumnName))

                    ' save the forecast sale
                    ForecastSale.Save(Me.CurrentUser)
                End If
            Next
        Catch ex As Exception
            Throw New Exception(String.Format("{0} | {1}", ex.Message, "SaveSalesForecast"), ex)
        End Try
    End Sub
    ''' <summary>
    ''' Loads the stored raw forecast for the group and date and saves only when Harvest plus
    ''' Purchase differs from the stored total. For example, a stored 10 and 5 against grid values
    ''' 12 and 8 compare 15 with 20, so all three values are written.
    ''' </summary>
    Private Sub SaveRawForecast(ByVal ProductGroup As Guid, ByVal row As DataRow)
        Try
            ' get the [Forecast_Raw] data
            Dim RawForecast As New Forecast_Raw(ProductGroup, CDate(row("Date")))


            ' Get the new values from the grid
            Dim NewHarvest As Integer = CInt(row("Harvest"))
            Dim NewPurchases As Integer = CInt(row("Purchase"))
            Dim NewStock As Integer = CInt(row("Stock"))

            If NewPurchases + NewHarvest <> RawForecast.Harvest + RawForecast.Purchase Then
                ' there is a change pending so update the raw
                RawForecast.Harvest = NewHarvest
                RawForecast.Purchase = NewPurchases
                RawForecast.Stock = NewStock

                ' save the forecast raw object
                RawForecast.Save(Me.CurrentUser)
            End If
        Catch ex As Exception
            Throw New Exception(String.Format("{0} | {1}", ex.Message, "SaveRawForecast"), ex)
        End Try
    End Sub

    ''' <summary>
    ''' With no pending changes the form closes and is disposed. Otherwise edits are rejected,
    ''' totals are recomputed from startingStock over the restored values, that result becomes the
    ''' new baseline, and the selectors are re-enabled.
    ''' </summary>
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Try
            If dvForecasting.Table.GetChanges Is Nothing Then
                Close()
                MyBase.Dispose()
            Else
                dvForecasting.Table.RejectChanges()
                UpdateCalculations()
                dvForecasting.Table.AcceptChanges()
                LockdownGrid()
                cboProductGroup.Enabled = True
                dtpDateFrom.Enabled = True
                FormatGrid()
            End If
        Catch ex As Exception
            ErrorMessageBox.Show(ex, "General.Forecasting.frmForecasting_Raw", "btnCancel_Click")
        End Try
    End Sub
    ''' <summary>
    ''' Raised when a cell cannot take the entered text, such as letters in an integer column;
    ''' setting Cancel rejects the bad value.
    ''' </summary>
    Private Sub dgvForecast_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles dgvForecast.DataError
        Try
            MessageBox.Show(My.Resources.Strings.NonNumericValue, My.Resources.Strings.GridDataError, MessageBoxButtons.OK, MessageBoxIcon.Information)
            e.Cancel = True

        Catch ex As Exception
            ErrorMessageBox.Show(ex, "General.Forecasting.frmForecasting_Raw", "dgvForecast_DataError")
        End Try
    End Sub

    ''' <summary>
    ''' Blocks editing on rows dated before today and on cells logged in dtActualValues. The lookup
    ''' uses the column's own name, the same key the loaders record.
    ''' </summary>
    Private Sub dgvForecast_CellBeginEdit(sender As Object, e As DataGridViewCellCancelEventArgs) Handles dgvForecast.CellBeginEdit
        Try

            Dim DateValue As Date = CDate(dgvForecast.Rows(e.RowIndex).Cells("Date").Value)
            Dim ColumnName As String = dgvForecast.Columns(e.ColumnIndex).Name

            ' Dont let the user edit anything before the current date
            If DateValue < Date.Now.Date Then e.Cancel = True

            ' Dont let the user edit anything green (Cell where actuals have been entered)
            Dim dr() As DataRow = dtActualValues.Select(String.Format("[Date] = '{0}' AND [ColumnName] = '{1}'", DateValue, ColumnName))
            If dr.Count > 0 Then e.Cancel = True

        Catch ex As Exception
            ErrorMessageBox.Show(ex, "General.Forecasting.frmForecasting_Raw", "dgvForecast_CellBeginEdit")
        End Try
    End Sub

#End Region

End Class
