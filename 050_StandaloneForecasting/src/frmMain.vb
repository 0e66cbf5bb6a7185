' Presents a day-by-day forecasting grid of orders, product stock, harvests and waste per customer
' and product, lets the user edit it, and writes the edits back. Loading runs ProcessForecast on a
' background thread, then uses Invoke to bind a DataView over dtValue on the UI thread. Filter
' changes go through LoadData. Sorts, cell edits, harvest edits and mass stock refreshes re-run
' AddFormatToColumns to hide, lock and colour columns and cells. Edits raise CellValueChanged,
' which recalculates the row. The Harvests buttons open frmHarvests and cache the returned tables
' in lstHarvestTables until cmdSave_Click writes everything. Each day's grid columns are named
' from the short date string, either alone for the order quantity or followed by a pipe and a
' field name, and most methods rebuild those names to reach cells.
Option Explicit On

Imports System.Globalization
Imports System.Threading

Public Class frmMain

#Region "CONSTANTS"
    ''' <summary>
    ''' The same colour names drive both the legend labels coloured in frmMain_Load and the cell
    ''' colours in AddFormatToColumns, so a change here moves the key and the grid together; each is
    ''' turned into a Color through Color.FromName where it is applied.
    ''' </summary>
    Private Const ColourReadOnly As String = "MistyRose"
    Private Const ColourForecast As String = "Cornsilk"
    Private Const ColourOrder As String = "PaleGreen"
    Private Const ColourNotSet As String = "White"
    ''' <summary>
    ''' Marks a day whose quantity is more than the stock can cover, and a bag labelling cell whose
    ''' count is below the day's harvest count.
    ''' </summary>
    Private Const ColourLowQuantity As String = "LightSalmon"
    Private Const ColourSufficientQuantity As String = "LawnGreen"
    Private Const ColourProductStockManual As String = "PowderBlue"
    Private Const ColourProductStockMassStock As String = "Plum"
    Private Const ColourProductStockYesterday As String = "MediumAquamarine"
    Private Const ColourFulfilledOrder As String = "LawnGreen"
    Private Const ColourFulfilledForecast As String = "PaleGoldenRod"
#End Region

#Region "VARIABLES"
    ''' <summary>
    ''' Set only when a debugger is attached, and read back in LoadForecastData to put the load time
    ''' in seconds into the title bar.
    ''' </summary>
    Protected StartLoadTime As Date
    Private _CurrentUser As DalviTra.User
    ''' <summary>
    ''' Read from the StaplesForecasting_NumberOfHarvestDays setting when the form is constructed,
    ''' so the value is fixed before Load runs; a setting that cannot convert to Decimal makes
    ''' construction throw.
    ''' </summary>
    Private _NumberOfHarvestableDays As Decimal = CType(DalviTra.Settings.Setting("StaplesForecasting_NumberOfHarvestDays", False), Decimal)
    ''' <summary>
    ''' Filtered view over dtValue that the grid binds to; it is created in LoadForecastData, and
    ''' afterwards LoadData changes only its RowFilter.
    ''' </summary>
    Private _dvForecasting As DataView
    ''' <summary>
    ''' Worker thread that runs LoadForecastData; frmMain_FormClosing aborts it if it is still
    ''' running when the form closes.
    ''' </summary>
    Protected trdForecast As Thread
    ''' <summary>
    ''' One bold font is shared by every formatting pass.
    ''' </summary>
    Private ReadOnly BoldCellFont As New Font("Microsoft Sans Serif", 8.25F, FontStyle.Bold)
#End Region

#Region "PROPERTIES"
    ''' <summary>
    ''' The user passed to ProcessForecast, the calculation and save routines and every exception
    ''' log; the Show and ShowDialog overloads set it before the form loads.
    ''' </summary>
    Protected Property CurrentUser As DalviTra.User
        Get
            Return _CurrentUser
        End Get
        Set(value As DalviTra.User)
            _CurrentUser = value
        End Set
    End Property

    Public Property NumberOfHarvestableDays As Decimal
        Get
            Return _NumberOfHarvestableDays
        End Get
        Set(value As Decimal)
            _NumberOfHarvestableDays = value
        End Set
    End Property

    Protected Property dvForecasting As DataView
        Get
            Return _dvForecasting
        End Get
        Set(value As DataView)
            _dvForecasting = value
        End Set
    End Property
#End Region

#Region "METHODS"
    ''' <summary>
    ''' Stores the user and owner before MyBase.ShowDialog raises Load, because frmMain_Load starts
    ''' the forecast thread that reads CurrentUser straight away.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal _Owner As Form, ByVal _CurrentUser As DalviTra.User) As DialogResult
        CurrentUser = _CurrentUser
        Owner = _Owner
        Return MyBase.ShowDialog()
    End Function

    ''' <summary>
    ''' Works like the ShowDialog overload but is modeless, so the caller carries on while the
    ''' forecast loads.
    ''' </summary>
    Public Overloads Sub Show(ByVal _Owner As Form, ByVal _CurrentUser As DalviTra.User)
        CurrentUser = _CurrentUser
        Owner = _Owner
        MyBase.Show()
    End Sub
#End Region

#Region "EVENTS"
    ''' <summary>
    ''' Sets up the legend and the three filter combos on the UI thread, then hands the slow
    ''' forecast build to trdForecast so the form can appear while it runs.
    ''' </summary>
    Private Sub frmMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try

            If Debugger.IsAttached Then StartLoadTime = Now

            Cursor = Cursors.WaitCursor
            SuspendLayout()

            ' Legend labels take the same colour constants that AddFormatToColumns applies to the
            ' cells, so the key matches the grid.
            lblKey_Forecast.BackColor = Color.FromName(ColourForecast)
            lblKey_Order.BackColor = Color.FromName(ColourOrder)
            lblKey_ReadOnly.BackColor = Color.FromName(ColourReadOnly)
            lblKey_ManualEntry.BackColor = Color.FromName(ColourProductStockManual)
            lblKey_MassStock.BackColor = Color.FromName(ColourProductStockMassStock)
            lblKey_Yesterdays.BackColor = Color.FromName(ColourProductStockYesterday)
            lblKey_OrderFulfilled.BackColor = Color.FromName(ColourFulfilledOrder)
            lblKey_ForecastFulfilled.BackColor = Color.FromName(ColourFulfilledForecast)
            lblKey_Insufficient.BackColor = Color.FromName(ColourLowQuantity)


            ' Load the Customers
            Dim dtCustomers As DataTable = DalviTra.Customer.List(True, Nothing)
            ' A synthetic first row with Guid.Empty as its ID gives the user an All choice;
            ' LoadData treats Guid.Empty as no customer filter.
            Dim drCustomers As DataRow = dtCustomers.NewRow()
            drCustomers("ID") = Guid.Empty
            drCustomers("Name") = "All"
            dtCustomers.Rows.InsertAt(drCustomers, 0)
            ' ValueMember and DisplayMember are set before DataSource. Assigning DataSource raises
            ' SelectedValueChanged and so calls LoadData, which does nothing while dtValue is
            ' still Nothing.
            cboCustomer.ValueMember = "ID"
            cboCustomer.DisplayMember = "Name"
            cboCustomer.DataSource = dtCustomers

            ' Load the product Groups
            Dim dtProductGroups As DataTable = DalviTra.Product_Group.ProductGroups(Nothing, Nothing, Nothing, Nothing)
            ' Same All row as for customers, here for the product group filter.
            Dim drProductGroups As DataRow = dtProductGroups.NewRow
            drProductGroups("ID") = Guid.Empty
            drProductGroups("Name") = "All"
            dtProductGroups.Rows.InsertAt(drProductGroups, 0)
            cboProductGroup.ValueMember = "ID"
            cboProductGroup.DisplayMember = "Name"
            cboProductGroup.DataSource = dtProductGroups

            ' Setup Stock Source
            Dim dtStockSources As New DataTable
            dtStockSources.Columns.Add("Display", GetType(String))
            dtStockSources.Columns.Add("Value", GetType(String))
            Dim drStockAll As DataRow = dtStockSources.NewRow
            drStockAll("Display") = "All"
            drStockAll("Value") = String.Empty
            Dim drStockMS As DataRow = dtStockSources.NewRow
            drStockMS("Display") = "Mass Stock"
            drStockMS("Value") = "MASSSTOCK"
            Dim drStockME As DataRow = dtStockSources.NewRow
            drStockME("Display") = "Manual Entry"
            drStockME("Value") = "MANUALENTRY"
            Dim drStockRO As DataRow = dtStockSources.NewRow
            drStockRO("Display") = "Rollover"
            drStockRO("Value") = "YESTERDAY"
            dtStockSources.Rows.Add(drStockAll)
            dtStockSources.Rows.Add(drStockMS)
            dtStockSources.Rows.Add(drStockME)
            dtStockSources.Rows.Add(drStockRO)
            cboStockSource.ValueMember = "Value"
            cboStockSource.DisplayMember = "Display"
            cboStockSource.DataSource = dtStockSources

            ' LoadForecastData runs off the UI thread, which is why it reaches the grid only
            ' through Invoke.
            trdForecast = New Threading.Thread(New Threading.ThreadStart(AddressOf LoadForecastData))
            trdForecast.Start()

            ResumeLayout()
            AddHandler dgvForecasting.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp

        Catch ex As Exception
            MessageBox.Show(ex.Message, "StandaloneForecasting.frmMain.frmMain_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        Finally
            ' The cursor goes back to the arrow as soon as the thread starts, not when the
            ' forecast data arrives.
            Cursor = Cursors.Arrow
        End Try
    End Sub


    ''' <summary>
    ''' Builds the forecast table with ProcessForecast on the worker thread, wraps it in
    ''' dvForecasting, then moves to the UI thread to bind and format it.
    ''' </summary>
    Private Sub LoadForecastData()
        Try
            dtValue = ProcessForecast(CurrentUser)

            ' Accepting changes straight after the build makes the calculated values the baseline,
            ' so RowState checks in cmdSave_Click and GetChanges in frmMain_FormClosing see only
            ' later edits and recalculations.
            dtValue.AcceptChanges()
            dvForecasting = New DataView(dtValue)

            ' Invoke blocks the worker until the delegate has run on the UI thread, so the thread
            ' ends only after the grid is bound.
            Invoke(New MethodInvoker(Sub()
                                         LoadData()
                                         ' The edit handler is attached only after the first bind
                                         ' and formatting, so populating the grid does not trigger
                                         ' recalculation.
                                         AddHandler dgvForecasting.CellValueChanged, AddressOf dgvForecasting_CellEndEdit

                                         If Debugger.IsAttached Then Text = $"Load time {DateDiff(DateInterval.Second, StartLoadTime, Now)} seconds"

                                     End Sub))
        Catch ex As Exception
            MessageBox.Show(ex.Message, "StandaloneForecasting.frmMain.LoadForecastData", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the RowFilter from the customer, product group, stock source and search box,
    ''' rebinds the grid and reformats it; each filter combo and the search button call it.
    ''' </summary>
    Private Sub LoadData()
        Try
            Cursor = Cursors.WaitCursor
            ' Disabling the header panel stops further filter changes from arriving while the view
            ' is refreshed; Finally turns it back on even on error.
            pnlHeader.Enabled = False

            ' Makes no change until both combos have a value and the forecast table exists.
            If cboCustomer.SelectedValue IsNot Nothing AndAlso cboProductGroup.SelectedValue IsNot Nothing AndAlso dtValue IsNot Nothing Then

                Dim strFilter As String = String.Empty

                Dim inCustomer As Guid = Guid.Empty
                Dim inProductGroup As Guid = Guid.Empty

                If dvForecasting IsNot Nothing Then

                    ' Filter on the Customer
                    If Guid.TryParse(cboCustomer.SelectedValue.ToString, inCustomer) AndAlso inCustomer <> Guid.Empty Then
                        ' Each clause also lets through rows with a null ProductGroup, so the grey
                        ' Other rows stay visible under any filter. Example: a chosen customer
                        ' plus stock source MASSSTOCK gives (Customer = 'id' OR ProductGroup IS
                        ' NULL) AND ([today|Product Stock Source] = 'MASSSTOCK' OR ProductGroup IS
                        ' NULL).
                        strFilter = $"(Customer = '{inCustomer}' OR ProductGroup IS NULL)"
                    End If

                    ' Filter on the Product Group
                    If Guid.TryParse(cboProductGroup.SelectedValue.ToString, inProductGroup) AndAlso inProductGroup <> Guid.Empty Then
                        If strFilter <> String.Empty Then strFilter &= " AND "
                        strFilter &= $"(ProductGroup = '{inProductGroup}' OR ProductGroup IS NULL)"
                    End If

                    If cboStockSource.SelectedValue IsNot Nothing AndAlso cboStockSource.SelectedValue.ToString <> String.Empty Then
                        If strFilter <> String.Empty Then strFilter &= " AND "
                        ' Filters on today's stock source only; the bracketed column name is built
                        ' from today's short date string, the same way the day columns are named.
                        strFilter &= $"([{Date.Today.Date.ToShortDateString}|Product Stock Source] = '{cboStockSource.SelectedValue.ToString}' OR ProductGroup IS NULL)"
                    End If

                    If txtSearch.Text.Trim <> String.Empty Then
                        If strFilter <> String.Empty Then strFilter &= " AND "
                        ' The search clause comes from DalviTra.WELTERA_Functions.Search for this
                        ' view and text and is appended unchanged.
                        strFilter &= String.Format(DalviTra.WELTERA_Functions.Search(dvForecasting, txtSearch.Text))
                    End If

                    ' An empty filter string shows every row.
                    dvForecasting.RowFilter = strFilter
                    ' Changing RowFilter regenerates the grid rows, which drops per-cell styles,
                    ' so AddFormatToColumns runs again to restore them.
                    dgvForecasting.DataSource = dvForecasting
                    AddFormatToColumns()
                End If
            End If
        Catch ex As Exception
            Throw ex
        Finally
            Cursor = Cursors.Arrow
            pnlHeader.Enabled = True
        End Try
    End Sub


    ''' <summary>
    ''' Hides helper columns, styles each day's columns, adds the Spacer and Harvests button
    ''' columns, then colours and locks each row cell by cell. It can run again after any refresh
    ''' because added columns are looked up by name before they are created.
    ''' </summary>
    Private Sub AddFormatToColumns()
        Try
            Cursor = Cursors.WaitCursor

            ' With no columns bound yet, nothing is formatted.
            If dgvForecasting.ColumnCount > 0 Then

                ' Customer, ProductGroup, Product and Yield stay in the grid but hidden, because
                ' later code reads them from row cells.
                If dgvForecasting.Columns("Customer") IsNot Nothing Then dgvForecasting.Columns("Customer").Visible = False

                If dgvForecasting.Columns("Customer Name") IsNot Nothing Then
                    dgvForecasting.Columns("Customer Name").ReadOnly = True
                    dgvForecasting.Columns("Customer Name").DefaultCellStyle.BackColor = Color.FromName(ColourReadOnly)
                    dgvForecasting.Columns("Customer Name").SortMode = DataGridViewColumnSortMode.NotSortable
                End If

                If dgvForecasting.Columns("Rolling Days") IsNot Nothing Then dgvForecasting.Columns("Rolling Days").Visible = False

                If dgvForecasting.Columns("ProductGroup") IsNot Nothing Then dgvForecasting.Columns("ProductGroup").Visible = False

                If dgvForecasting.Columns("Product Group") IsNot Nothing Then
                    dgvForecasting.Columns("Product Group").ReadOnly = True
                    dgvForecasting.Columns("Product Group").DefaultCellStyle.BackColor = Color.FromName(ColourReadOnly)
                    dgvForecasting.Columns("Product Group").SortMode = DataGridViewColumnSortMode.NotSortable
                End If

                If dgvForecasting.Columns("Product") IsNot Nothing Then dgvForecasting.Columns("Product").Visible = False

                If dgvForecasting.Columns("Product Name") IsNot Nothing Then
                    dgvForecasting.Columns("Product Name").ReadOnly = True
                    dgvForecasting.Columns("Product Name").DefaultCellStyle.BackColor = Color.FromName(ColourReadOnly)
                    dgvForecasting.Columns("Product Name").SortMode = DataGridViewColumnSortMode.NotSortable
                End If

                If dgvForecasting.Columns("Bin Product") IsNot Nothing Then dgvForecasting.Columns("Bin Product").Visible = False
                If dgvForecasting.Columns("Product Unit Of Measure") IsNot Nothing Then dgvForecasting.Columns("Product Unit Of Measure").Visible = False
                If dgvForecasting.Columns("Product Unit Count") IsNot Nothing Then dgvForecasting.Columns("Product Unit Count").Visible = False

                If dgvForecasting.Columns("Yield") IsNot Nothing Then dgvForecasting.Columns("Yield").Visible = False

                ' Spacer fills the leftover width; it is added once, after the bound columns, so
                ' the bound columns keep their positions.
                If dgvForecasting.Columns("Spacer") Is Nothing Then
                    Dim txtCol As New DataGridViewTextBoxColumn
                    txtCol.Name = "Spacer"
                    txtCol.HeaderText = String.Empty
                    txtCol.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                    dgvForecasting.Columns.Add(txtCol)
                End If

                ' Walks Forecasts.intForecastDays days starting today: day 1 is today, so curDate
                ' is today plus intDay minus 1.
                Dim intDay As Short = 1

                While intDay <= Forecasts.intForecastDays

                    Dim curDate As Date = Date.Today.AddDays(intDay - 1)
                    Dim strDate As String = curDate.ToShortDateString

                    ' The bare date column holds the order quantity; every other field for that
                    ' day is in a column named date|field.
                    Dim strIDName As String = $"{strDate}|ID"
                    If dgvForecasting.Columns(strIDName) IsNot Nothing Then
                        dgvForecasting.Columns(strIDName).Visible = False
                    End If

                    If dgvForecasting.Columns(strDate) IsNot Nothing Then
                        dgvForecasting.Columns(strDate).DefaultCellStyle.BackColor = Color.FromName(ColourForecast)
                        dgvForecasting.Columns(strDate).DefaultCellStyle.Format = "N0"
                        dgvForecasting.Columns(strDate).SortMode = DataGridViewColumnSortMode.NotSortable
                    End If

                    Dim strPromotionName As String = $"{strDate}|Promotion"
                    ' Today's Promotion column (intDay 1) stays visible; the promotion columns of
                    ' later days are hidden.
                    If dgvForecasting.Columns(strPromotionName) IsNot Nothing AndAlso intDay <> 1 Then
                        dgvForecasting.Columns(strPromotionName).Visible = False
                        dgvForecasting.Columns(strPromotionName).SortMode = DataGridViewColumnSortMode.NotSortable
                    End If

                    Dim strForecastName As String = $"{strDate}|Forecast"
                    If dgvForecasting.Columns(strForecastName) IsNot Nothing Then dgvForecasting.Columns(strForecastName).Visible = False

                    Dim strProductStockName As String = $"{strDate}|Product Stock"
                    If dgvForecasting.Columns(strProductStockName) IsNot Nothing Then
                        dgvForecasting.Columns(strProductStockName).SortMode = DataGridViewColumnSortMode.NotSortable
                        dgvForecasting.Columns(strProductStockName).DefaultCellStyle.Format = "N0"
                        dgvForecasting.Columns(strProductStockName).DefaultCellStyle.ForeColor = Color.DimGray
                        ' Uses the single shared BoldCellFont rather than creating a font for each
                        ' column on every pass.
                        dgvForecasting.Columns(strProductStockName).DefaultCellStyle.Font = BoldCellFont
                    End If

                    Dim strHarvestCountName As String = $"{strDate}|Harvest Count"
                    If dgvForecasting.Columns(strHarvestCountName) IsNot Nothing Then dgvForecasting.Columns(strHarvestCountName).Visible = False

                    Dim strHarvestTotalCountName As String = $"{strDate}|Todays Total Harvest Count"
                    If dgvForecasting.Columns(strHarvestTotalCountName) IsNot Nothing Then dgvForecasting.Columns(strHarvestTotalCountName).Visible = False

                    Dim strBagLabelName As String = $"{strDate}|Bag Labelling"
                    If dgvForecasting.Columns(strBagLabelName) IsNot Nothing Then
                        dgvForecasting.Columns(strBagLabelName).ReadOnly = True
                        dgvForecasting.Columns(strBagLabelName).DefaultCellStyle.ForeColor = Color.Red
                        dgvForecasting.Columns(strBagLabelName).DefaultCellStyle.Font = BoldCellFont
                        dgvForecasting.Columns(strBagLabelName).DefaultCellStyle.Format = "N0"
                        dgvForecasting.Columns(strBagLabelName).SortMode = DataGridViewColumnSortMode.NotSortable
                    End If

                    Dim strRollPSName As String = $"{strDate}|Rollover Product Stock"
                    If dgvForecasting.Columns(strRollPSName) IsNot Nothing Then dgvForecasting.Columns(strRollPSName).Visible = False

                    Dim strRollPkgName As String = $"{strDate}|Rollover Packaging Stock"
                    If dgvForecasting.Columns(strRollPkgName) IsNot Nothing Then dgvForecasting.Columns(strRollPkgName).Visible = False

                    Dim strWasteName As String = $"{strDate}|Waste"
                    ' Waste is shown but read-only, on the read-only colour.
                    If dgvForecasting.Columns(strWasteName) IsNot Nothing Then
                        dgvForecasting.Columns(strWasteName).DefaultCellStyle.Format = "N0"
                        dgvForecasting.Columns(strWasteName).ReadOnly = True
                        dgvForecasting.Columns(strWasteName).DefaultCellStyle.BackColor = Color.FromName(ColourReadOnly)
                        dgvForecasting.Columns(strWasteName).SortMode = DataGridViewColumnSortMode.NotSortable
                    End If

                    Dim strRollOverStockUsedName As String = $"{strDate}|Rollover Stock Used"
                    If dgvForecasting.Columns(strRollOverStockUsedName) IsNot Nothing Then dgvForecasting.Columns(strRollOverStockUsedName).Visible = False

                    Dim strProductStockSourceName As String = $"{strDate}|Product Stock Source"
                    If dgvForecasting.Columns(strProductStockSourceName) IsNot Nothing Then dgvForecasting.Columns(strProductStockSourceName).Visible = False

                    intDay += 1S
                End While

                ' Harvests buttons exist only for today and tomorrow. Each is placed at the
                ' display position of that day's Harvest Count column, so that column must exist.
                Dim today As Date = Date.Today.Date
                If dgvForecasting.Columns($"{today.ToShortDateString}|Harvests") Is Nothing Then
                    Dim btnCol As New DataGridViewButtonColumn
                    btnCol.Name = $"{today.ToShortDateString}|Harvests"
                    btnCol.HeaderText = $"{today.ToShortDateString} Harvests"
                    btnCol.Text = "Harvests"
                    btnCol.UseColumnTextForButtonValue = True
                    ' The button column is added after Spacer, so DisplayIndex rather than its
                    ' position in the collection decides where it appears.
                    btnCol.DisplayIndex = dgvForecasting.Columns($"{today.ToShortDateString}|Harvest Count").DisplayIndex
                    dgvForecasting.Columns.Add(btnCol)
                End If

                Dim tomorrow As Date = Date.Today.Date.AddDays(1)
                If dgvForecasting.Columns($"{tomorrow.ToShortDateString}|Harvests") Is Nothing Then
                    Dim btnCol As New DataGridViewButtonColumn
                    btnCol.Name = $"{tomorrow.ToShortDateString}|Harvests"
                    btnCol.HeaderText = $"{tomorrow.ToShortDateString} Harvests"
                    btnCol.Text = "Harvests"
                    btnCol.UseColumnTextForButtonValue = True
                    btnCol.DisplayIndex = dgvForecasting.Columns($"{tomorrow.ToShortDateString}|Harvest Count").DisplayIndex
                    dgvForecasting.Columns.Add(btnCol)
                End If

                ' Add background colouring and flags for fulfilment - easier done after all columns are created.
                For Each dgvRow As DataGridViewRow In dgvForecasting.Rows
                    ' The day counter starts again at 1 for each row; empty or non-numeric cells
                    ' parse to 0 through TryParse.
                    intDay = 1
                    While intDay <= Forecasts.intForecastDays
                        Dim curDate As Date = Date.Today.AddDays(intDay - 1)
                        Dim dcValue As Decimal = 0
                        Decimal.TryParse(dgvRow.Cells($"{curDate.ToShortDateString}").Value.ToString, dcValue)
                        Dim dcStock As Decimal = 0
                        Decimal.TryParse(dgvRow.Cells($"{curDate.ToShortDateString}|Product Stock").Value.ToString, dcStock)
                        Dim dcHarvests As Decimal = 0
                        Decimal.TryParse(dgvRow.Cells($"{curDate.ToShortDateString}|Todays Total Harvest Count").Value.ToString, dcHarvests)
                        Dim dcBags As Decimal = 0
                        Decimal.TryParse(dgvRow.Cells($"{curDate.ToShortDateString}|Bag Labelling").Value.ToString, dcBags)
                        Dim strStockSource As String = dgvRow.Cells($"{curDate.ToShortDateString}|Product Stock Source").Value.ToString
                        ' Forecast is set True by dgvForecasting_CellEndEdit when a day's order
                        ' quantity is edited, and it picks between the two fulfilled colours
                        ' below.
                        Dim blnForecast As Boolean = CType(dgvRow.Cells($"{curDate.ToShortDateString}|Forecast").Value.ToString, Boolean)

                        Dim inCardboardYield As Decimal = 0
                        Decimal.TryParse(dgvRow.Cells("Yield").Value.ToString, inCardboardYield)

                        Dim inRollOverStock As Decimal = 0
                        Decimal.TryParse(dgvRow.Cells($"{curDate.ToShortDateString}|Rollover Stock Used").Value.ToString, inRollOverStock)

                        ' With no yield, the quantity is compared with the rollover stock used.
                        ' For example, 30 against 40 counts as fulfilled: PaleGoldenRod if
                        ' Forecast, LawnGreen if not. 50 against 40 is LightSalmon, and a quantity
                        ' of 0 leaves the cell uncoloured.
                        If inCardboardYield = 0D Then
                            If dcValue > inRollOverStock AndAlso dcValue > 0D Then
                                dgvRow.Cells($"{curDate.ToShortDateString}").Style.BackColor = Color.FromName(ColourLowQuantity)
                            ElseIf dcValue <= inRollOverStock AndAlso dcValue > 0D AndAlso blnForecast Then
                                dgvRow.Cells($"{curDate.ToShortDateString}").Style.BackColor = Color.FromName(ColourFulfilledForecast)
                            ElseIf dcValue <= inRollOverStock AndAlso dcValue > 0D AndAlso Not blnForecast Then
                                dgvRow.Cells($"{curDate.ToShortDateString}").Style.BackColor = Color.FromName(ColourFulfilledOrder)
                            End If
                        Else
                            ' With a yield, what can be covered is stock times the yield percent.
                            ' Stock 200 at yield 75 gives 150, so 160 is LightSalmon and 120 is
                            ' LawnGreen; the Forecast flag is not consulted here.
                            If dcValue > dcStock * (inCardboardYield / 100) AndAlso dcValue > 0D Then
                                dgvRow.Cells($"{curDate.ToShortDateString}").Style.BackColor = Color.FromName(ColourLowQuantity)
                            ElseIf dcValue <= dcStock * (inCardboardYield / 100) AndAlso dcValue > 0D Then
                                dgvRow.Cells($"{curDate.ToShortDateString}").Style.BackColor = Color.FromName(ColourFulfilledOrder)
                            End If
                        End If

                        ' Bag labelling is flagged when harvests exceed bags; for example, 12
                        ' harvested against 10 bags turns the bag cell LightSalmon.
                        If dcHarvests > dcBags AndAlso dcHarvests > 0D Then
                            dgvRow.Cells($"{curDate.ToShortDateString}|Bag Labelling").Style.BackColor = Color.FromName(ColourLowQuantity)
                        End If

                        ' The product stock colour shows where the figure came from; any other
                        ' source code leaves the column default.
                        If strStockSource = "MANUALENTRY" Then
                            dgvRow.Cells($"{curDate.ToShortDateString}|Product Stock").Style.BackColor = Color.FromName(ColourProductStockManual)
                        ElseIf strStockSource = "MASSSTOCK" Then
                            dgvRow.Cells($"{curDate.ToShortDateString}|Product Stock").Style.BackColor = Color.FromName(ColourProductStockMassStock)
                        ElseIf strStockSource = "YESTERDAY" Then
                            dgvRow.Cells($"{curDate.ToShortDateString}|Product Stock").Style.BackColor = Color.FromName(ColourProductStockYesterday)
                        End If

                        Dim btnTypeValue As Type = GetType(DataGridViewButtonCell)
                        ' Rows without a ProductGroup are greyed and locked, and their Harvests
                        ' buttons lose their caption. Text colour equals the background, and
                        ' selected text takes the selection background, so values cannot be read.
                        If dgvRow.Cells("ProductGroup").Value Is Nothing OrElse dgvRow.Cells("ProductGroup").Value Is DBNull.Value Then

                            dgvRow.DefaultCellStyle.BackColor = Color.LightSlateGray
                            dgvRow.DefaultCellStyle.ForeColor = Color.LightSlateGray
                            dgvRow.ReadOnly = True
                            For Each dgvCell As DataGridViewCell In dgvRow.Cells
                                dgvCell.Style.BackColor = Color.LightSlateGray
                                dgvCell.Style.ForeColor = Color.LightSlateGray
                                If dgvCell.GetType = btnTypeValue Then CType(dgvCell, DataGridViewButtonCell).UseColumnTextForButtonValue = False
                                dgvCell.ReadOnly = True
                                dgvCell.Style.SelectionForeColor = dgvForecasting.DefaultCellStyle.SelectionBackColor
                            Next
                            ' NullValue shows Other in place of the empty product group, in white
                            ' so it stands out against the grey.
                            dgvRow.Cells("Product Group").Style.NullValue = "Other"
                            dgvRow.Cells("Product Group").Style.ForeColor = Color.White
                        End If

                        ' Rows with a positive Yield lock their order quantity columns and grey
                        ' out bag labelling, promotion and waste; their Harvests buttons lose
                        ' their caption and are locked.
                        If dgvRow.Cells("Yield") IsNot Nothing AndAlso dgvRow.Cells("Yield").Value IsNot Nothing AndAlso dgvRow.Cells("Yield").Value IsNot DBNull.Value AndAlso CType(dgvRow.Cells("Yield").Value.ToString, Decimal) > 0 Then

                            For Each dgvCell As DataGridViewCell In dgvRow.Cells

                                If dgvCell.GetType = btnTypeValue Then CType(dgvCell, DataGridViewButtonCell).UseColumnTextForButtonValue = False : dgvCell.ReadOnly = True

                                Dim dgvColumn As DataGridViewColumn = dgvForecasting.Columns(dgvCell.ColumnIndex)
                                ' Splitting on the pipe separates a plain date column (one part,
                                ' which parses as a date) from a dated field column (two parts,
                                ' field name second).
                                Dim arrColNames As String() = dgvColumn.Name.Split("|")

                                If arrColNames.Count > 1 OrElse IsDate(dgvColumn.Name) Then

                                    If IsDate(dgvColumn.Name) Then
                                        dgvCell.ReadOnly = True
                                    ElseIf arrColNames.Count > 1 Then
                                        If arrColNames(1) = "Bag Labelling" OrElse arrColNames(1) = "Promotion" OrElse arrColNames(1) = "Waste" Then
                                            dgvCell.Style.BackColor = Color.LightSlateGray
                                            dgvCell.Style.ForeColor = Color.LightSlateGray
                                            dgvCell.ReadOnly = True
                                            dgvCell.Style.SelectionForeColor = dgvForecasting.DefaultCellStyle.SelectionBackColor
                                        End If
                                    End If
                                End If
                            Next
                        End If

                        intDay += 1
                    End While
                Next
            End If
        Catch ex As Exception
            Throw ex
        Finally
            Cursor = Cursors.Arrow
        End Try
    End Sub

    ''' <summary>
    ''' Saves in a fixed order: harvest tables from frmHarvests, modified harvest use logs, mass
    ''' stock use logs, then modified forecast rows. dtValue's changes are accepted only after all
    ''' of these succeed, so a failure part way leaves the earlier saves written and the grid
    ''' changes still pending.
    ''' </summary>
    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Try
            Cursor = Cursors.WaitCursor

            ' Each cached table holds one day, customer and product from frmHarvests, and every
            ' row in it is saved whatever its RowState.
            For Each dt As DataTable In lstHarvestTables.ToList()
                For Each dr As DataRow In dt.Rows
                    Dim hrvNew As New Harvests
                    ' A new harvest built in dgvForecasting_CellClick carries Guid.Empty here.
                    hrvNew.ID = New Guid(dr("ID").ToString)
                    hrvNew.Customer = New Guid(dr("Customer").ToString)
                    hrvNew.Harvested = CType(dr("Harvested").ToString, Date)
                    hrvNew.Product = New Guid(dr("Product").ToString)
                    hrvNew.Quantity = CType(dr("Quantity").ToString, Decimal)
                    hrvNew.QuantityUsed = CType(dr("Quantity Used").ToString, Decimal)
                    ' A null Harvested For is saved as Nothing instead of going through the date
                    ' conversion.
                    If dr("Harvested For") Is Nothing OrElse dr("Harvested For") Is DBNull.Value Then hrvNew.HarvestedFor = Nothing Else hrvNew.HarvestedFor = CType(dr("Harvested For").ToString, Date)
                    hrvNew.Save()
                Next
            Next

            For Each dr As DataRow In dtHarvestUseLogs.Rows
                ' Only use log rows edited since the table was last accepted are written.
                If dr.RowState = DataRowState.Modified Then
                    Dim hlog As New Harvests_Use_Log
                    hlog.ID = New Guid(dr("ID").ToString)
                    hlog.HarvestCustomer = New Guid(dr("HarvestCustomer").ToString)
                    hlog.HarvestProduct = New Guid(dr("HarvestProduct").ToString)
                    hlog.HarvestDate = CType(dr("HarvestDate").ToString, Date)
                    If dr("HarvestedFor") IsNot Nothing AndAlso dr("HarvestedFor") IsNot DBNull.Value Then hlog.HarvestedFor = CType(dr("HarvestedFor").ToString, Date) Else hlog.HarvestedFor = Nothing
                    hlog.QuantityUsed = CType(dr("QuantityUsed").ToString, Decimal)
                    If dr("OrderDateUsedOn") IsNot Nothing AndAlso dr("OrderDateUsedOn") IsNot DBNull.Value Then hlog.OrderDateUsedOn = CType(dr("OrderDateUsedOn").ToString, Date) Else hlog.OrderDateUsedOn = Nothing
                    hlog.Save()
                End If
            Next

            ' Save the mass stock changes
            For Each ms As MassStock_Use_Log In lstMassStockUseLog
                ' Each queued mass stock use log saves itself with the current user.
                ms.Save(CurrentUser)
            Next

            ' Save all the changes in the datagrid
            For Each row As DataRow In dtValue.Rows
                ' Unchanged rows are skipped; SaveRow gets only rows changed by edits or by the
                ' recalculations those edits triggered.
                If row.RowState = DataRowState.Modified Then
                    SaveRow(row, CurrentUser)
                End If
            Next

            ' Resets each RowState so frmMain_FormClosing no longer sees pending changes and does
            ' not ask to save again.
            dtValue.AcceptChanges()

            ' For a form shown with ShowDialog, setting DialogResult closes it, and
            ' frmMain_FormClosing then runs.
            DialogResult = DialogResult.OK
        Catch ex As Exception
            MessageBox.Show(ex.Message, "StandaloneForecasting.frmMain.cmdSave_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        Finally
            Cursor = Cursors.Arrow
        End Try
    End Sub

    ''' <summary>
    ''' The form is disposed once closed, so the same instance cannot be shown again.
    ''' </summary>
    Private Sub frmMain_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        Try
            Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "StandaloneForecasting.frmMain.frmMain_FormClosed", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Reloads only when the selected value parses as a Guid, which includes the All row's
    ''' Guid.Empty.
    ''' </summary>
    Private Sub cboCustomer_SelectedValueChanged(sender As Object, e As EventArgs) Handles cboCustomer.SelectedValueChanged
        Try
            If cboCustomer.SelectedValue IsNot Nothing Then
                Dim inGuid As Guid = New Guid
                If Guid.TryParse(cboCustomer.SelectedValue.ToString, inGuid) Then LoadData()
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "StandaloneForecasting.frmMain.cboCustomer_SelectedValueChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cboProductGroup_SelectedValueChanged(sender As Object, e As EventArgs) Handles cboProductGroup.SelectedValueChanged
        Try
            Dim inGuid As Guid = New Guid
            If cboProductGroup.SelectedValue IsNot Nothing AndAlso Guid.TryParse(cboProductGroup.SelectedValue.ToString, inGuid) Then LoadData()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "StandaloneForecasting.frmMain.cboProductGroup_SelectedValueChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Any non-null stock source, including the All row's empty string, triggers a reload.
    ''' </summary>
    Private Sub cboStockSource_SelectedValueChanged(sender As Object, e As EventArgs) Handles cboStockSource.SelectedValueChanged
        Try
            If cboStockSource.SelectedValue IsNot Nothing Then LoadData()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "StandaloneForecasting.frmMain.cboStockSource_SelectedValueChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' RejectChanges restores dtValue to its last accepted state, so FormClosing finds no changes
    ''' and does not offer to save.
    ''' </summary>
    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        Try
            dtValue.RejectChanges()
            DialogResult = DialogResult.Cancel
        Catch ex As Exception
            MessageBox.Show(ex.Message, "StandaloneForecasting.frmMain.cmdCancel_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Offers to save pending grid changes, then stops the forecast thread if it is still loading.
    ''' </summary>
    Private Sub frmMain_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' Moving focus to the Save button ends any cell edit in progress, so the typed value
            ' reaches dtValue before GetChanges is checked.
            cmdSave.Focus()
            ' Answering Yes runs the full save path in cmdSave_Click; answering No closes without
            ' saving.
            If dtValue IsNot Nothing AndAlso dtValue.GetChanges() IsNot Nothing AndAlso sender IsNot cmdCancel AndAlso MessageBox.Show(My.Resources.Strings.UnsavedChanges, My.Resources.Strings.UnsavedChangesCaption, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                cmdSave_Click(sender, e)
            End If

            If trdForecast IsNot Nothing Then
                ' Aborts a forecast load still in progress and clears the reference.
                If trdForecast.IsAlive Then trdForecast.Abort()
                trdForecast = Nothing
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "StandaloneForecasting.frmMain.frmMain_FormClosing", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Replaces the grid's default data error dialog with a message whose extra hint depends on the
    ''' column's value type: Int32 and Int64 get DataErrorInt, Decimal gets DataErrorDecimal, and
    ''' any other type gets no hint.
    ''' </summary>
    Private Sub dgvForecasting_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles dgvForecasting.DataError
        Try
            Dim strAdditional As String = String.Empty
            Dim dgvColumn As DataGridViewColumn = dgvForecasting.Columns(e.ColumnIndex)
            If dgvColumn.ValueType Is GetType(Int32) OrElse dgvColumn.ValueType Is GetType(Int64) Then
                strAdditional = My.Resources.Strings.DataErrorInt
            ElseIf dgvColumn.ValueType Is GetType(Decimal) Then
                strAdditional = My.Resources.Strings.DataErrorDecimal
            End If
            MessageBox.Show(String.Format(My.Resources.Strings.DataErrorGeneral, Environment.NewLine, strAdditional), My.Resources.Strings.DataErrorGeneralCaption, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "StandaloneForecasting.frmMain.dgvForecasting_DataError", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Re-runs LoadData so the search text is applied together with the combo filters.
    ''' </summary>
    Private Sub cmdSearch_Click(sender As Object, e As EventArgs) Handles cmdSearch.Click
        Try
            LoadData()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "StandaloneForecasting.frmMain.cmdSearch_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Attached to CellValueChanged in LoadForecastData. Works out from the column name which day
    ''' and field changed, updates the dependent forecast values for that row, then recolours the
    ''' grid.
    ''' </summary>
    Private Sub dgvForecasting_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs)
        Try
            Cursor = Cursors.WaitCursor
            ' Commits the pending DataRowView edit so the new value is in the DataRow that the
            ' calculations read.
            dvForecasting.Item(e.RowIndex).EndEdit()

            ' Reads the name from dtValue by grid column index, which relies on bound grid columns
            ' keeping the same indexes as dtValue's columns; Spacer and the Harvests buttons are
            ' appended after them.
            Dim strColumn As String = dtValue.Columns(e.ColumnIndex).ColumnName
            ' The first ten characters are taken as the date, as in a dd/MM/yyyy short date; the
            ' pipe is then at index 10 and the field name starts at index 11.
            Dim curDate As Date = Convert.ToDateTime(strColumn.Substring(0, 10), DateTimeFormatInfo.CurrentInfo)

            Dim dvRow As DataRow = dvForecasting.Item(e.RowIndex).Row

            Dim columnEdited As EditableColumns

            ' A name that parses whole as a date is the order quantity column; editing it marks
            ' that day as a forecast entry for the fulfilment colours.
            If Date.TryParse(strColumn, Nothing) Then
                columnEdited = EditableColumns.OrderQuantity
                dvRow.Item($"{curDate.ToShortDateString}|Forecast") = True
            Else
                Dim extnCol As String = strColumn.Substring(11, strColumn.Length - 11)
                If extnCol.ToUpper.Trim = "Product Stock".ToUpper.Trim Then
                    columnEdited = EditableColumns.ProductStock
                    ' A typed product stock figure is recorded as a manual entry, which
                    ' AddFormatToColumns colours PowderBlue and the stock source filter can
                    ' select.
                    dgvForecasting.Rows(e.RowIndex).Cells($"{strColumn.Substring(0, 11)}Product Stock Source").Value = "MANUALENTRY"
                ElseIf extnCol.ToUpper.Trim = "Promotion".ToUpper.Trim Then
                    columnEdited = EditableColumns.Promotion
                ElseIf extnCol.ToUpper.Trim = "Packaging Stock".ToUpper.Trim Then
                    columnEdited = EditableColumns.PackagingStock
                ElseIf extnCol.ToUpper.Trim = "Harvest Count".ToUpper.Trim Then
                    columnEdited = EditableColumns.HarvestCount
                End If
            End If

            ' A row whose ProductGroup is missing or unparsable keeps Guid.Empty and skips bin
            ' product generation.
            Dim prdGroup As Guid = Guid.Empty
            Guid.TryParse(dvRow("ProductGroup").ToString, prdGroup)

            Dim unassignedProduct As Boolean = True
            ' A row with a Customer gets the full recalculation; a row without one only
            ' regenerates the bin product lines of its product group.
            If dvRow("Customer") IsNot Nothing AndAlso dvRow("Customer") IsNot DBNull.Value Then unassignedProduct = False

            If Not unassignedProduct Then
                CalculateForecastOrdersAndPromotions(dvRow, curDate, columnEdited, False)
                CalculateForecastWaste(dvRow, CurrentUser, curDate, False)
                CalculateForecastProductStock(dvRow, CurrentUser, curDate, columnEdited, False)
                CalculateForecastPackagingStock(dvRow, curDate, columnEdited, False)

                If prdGroup <> Guid.Empty Then GenerateBinProductLines(prdGroup, curDate, columnEdited, unassignedProduct, False)

            Else
                If prdGroup <> Guid.Empty Then GenerateBinProductLines(prdGroup, curDate, columnEdited, unassignedProduct, False)
            End If

            ' Recolours the grid, since the recalculated values change the fulfilment, bag
            ' labelling and stock colours.
            AddFormatToColumns()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "StandaloneForecasting.frmMain.dgvForecasting_CellEndEdit", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        Finally
            Cursor = Cursors.Arrow
        End Try

    End Sub

    ''' <summary>
    ''' Starts one LoadPreviousWeeksData thread per listed customer, passing that customer's ID,
    ''' then blocks the UI thread, checking every two seconds, until all of them have finished.
    ''' </summary>
    Private Sub cmdImportPreviousData_Click(sender As Object, e As EventArgs) Handles cmdImportPreviousData.Click
        Try
            Dim dtCustomers As DataTable = DalviTra.Customer.List(True, Nothing)

            Dim lstThreads As New List(Of Thread)
            For Each drCust As DataRow In dtCustomers.Rows
                Dim trdLoadPrevious As New Thread(AddressOf LoadPreviousWeeksData)
                lstThreads.Add(trdLoadPrevious)
                trdLoadPrevious.Start(New Guid(drCust("ID").ToString))
            Next

            Dim blnThreadAlive As Boolean = True
            While blnThreadAlive
                blnThreadAlive = False
                For Each mThread As Thread In lstThreads
                    If mThread.IsAlive Then blnThreadAlive = True
                Next
                If blnThreadAlive Then Thread.Sleep(2000)
            End While

        Catch ex As Exception
            MessageBox.Show(ex.Message, "StandaloneForecasting.frmMain.cmdImportPreviousData_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Sorting reorders the rows, so the per-cell colours and locks are applied again.
    ''' </summary>
    Private Sub dgvForecasting_Sorted(sender As Object, e As EventArgs) Handles dgvForecasting.Sorted
        AddFormatToColumns()
    End Sub


    ''' <summary>
    ''' A Harvests button opens frmHarvests for that row's customer and product on the button's
    ''' date. It reuses a table edited earlier in the session when one exists, and recalculates the
    ''' row's stock figures if the dialog returns OK.
    ''' </summary>
    Private Sub dgvForecasting_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvForecasting.CellClick
        Try
            If e.RowIndex >= 0 Then
                Dim headerText As String() = dgvForecasting.Columns(e.ColumnIndex).Name.Split("|")
                ' Matches the button columns named date|Harvests; Trim removes the leading space
                ' in the literal before comparing.
                If headerText.Count >= 2 AndAlso headerText(1).Trim.ToUpper = " Harvests".Trim.ToUpper Then
                    If dgvForecasting.Rows(e.RowIndex).Cells(e.ColumnIndex).Value IsNot Nothing Then

                        ' The date part of the column name converts to a Date implicitly, using
                        ' the current culture, the same culture that produced the name.
                        Dim harvestedDate As Date = headerText(0)

                        ' If the table already exists for the specific customer and product
                        Dim dtSource As DataTable = Nothing
                        Dim reference As Boolean = False
                        Dim hrvCustomerID As New Guid(dgvForecasting.Rows(e.RowIndex).Cells("Customer").Value.ToString)
                        Dim hrvProductID As New Guid(dgvForecasting.Rows(e.RowIndex).Cells("Product").Value.ToString)

                        If lstHarvestTables IsNot Nothing Then

                            For Each dt As DataTable In lstHarvestTables
                                ' Tables are keyed by date|customer|product, so a second click on
                                ' the same button picks up the earlier edits instead of reloading
                                ' from dtHarvests.
                                If dt.TableName = $"{harvestedDate.ToShortDateString}|{hrvCustomerID}|{hrvProductID}" Then
                                    dtSource = dt
                                    reference = True
                                End If
                            Next
                        Else
                            lstHarvestTables = New List(Of DataTable)
                        End If

                        If dtSource Is Nothing AndAlso Not reference Then

                            ' Check to see if there are global harvests for the product and customer
                            If dtHarvests.Select($"Product = '{hrvProductID.ToString}' AND Customer = '{hrvCustomerID.ToString}' AND Harvested = '{harvestedDate.ToString("dd/MM/yyyy HH:mm:ss")}'").Count > 0 Then dtSource = dtHarvests.Select($"Product = '{hrvProductID.ToString}' AND Customer = '{hrvCustomerID.ToString}' AND Harvested = '{harvestedDate.ToString("dd/MM/yyyy HH:mm:ss")}'").CopyToDataTable()

                            ' With no existing harvests, one default row is built with a
                            ' Guid.Empty ID, zero quantities and no Harvested For date.
                            If dtSource Is Nothing OrElse dtSource.Rows Is Nothing OrElse dtSource.Rows.Count = 0 Then
                                ' If no harvests then need to create a new row with all defaults
                                dtSource = dtHarvests.Clone()
                                dtSource.Rows.Add(dtSource.NewRow())
                                dtSource.Rows(0).Item("ID") = Guid.Empty
                                dtSource.Rows(0).Item("Product") = hrvProductID
                                dtSource.Rows(0).Item("Quantity") = 0
                                dtSource.Rows(0).Item("Quantity Used") = 0
                                dtSource.Rows(0).Item("Customer") = hrvCustomerID
                                dtSource.Rows(0).Item("Harvested For") = DBNull.Value
                                dtSource.Rows(0).Item("Harvested") = harvestedDate
                            End If

                            ' The table is completed by GenerateFullHarvestsSourceTable for this
                            ' product, customer and date, then named with the cache key so the
                            ' lookup above can find it.
                            Harvests.GenerateFullHarvestsSourceTable(dtSource, hrvProductID, hrvCustomerID, harvestedDate)
                            dtSource.TableName = $"{harvestedDate.ToShortDateString}|{hrvCustomerID}|{hrvProductID}"
                        End If

                        Dim dtMassStockSource As DataTable = Nothing
                        If dtMassStockCounts IsNot Nothing Then

                            ' Mass stock rows are passed only for today's harvests; for any other
                            ' date, or before mass stock is loaded, frmHarvests receives Nothing.
                            If harvestedDate = Date.Today.Date Then
                                Dim drMassStockRows() As DataRow = dtMassStockCounts.Select($"Product = '{hrvProductID}' AND Customer = '{hrvCustomerID}' AND DateEntered = '{harvestedDate.ToString("dd/MM/yyyy HH:mm:ss")}'")
                                If drMassStockRows IsNot Nothing AndAlso drMassStockRows.Count > 0 Then dtMassStockSource = drMassStockRows.CopyToDataTable()
                            End If
                        End If

                        Dim frmHarvests As New frmHarvests
                        Dim dgResult As DialogResult = frmHarvests.ShowDialog(Me, CurrentUser, dtSource, dtMassStockSource)

                        ' Post Harvests code
                        If dgResult = DialogResult.OK Then
                            ' Removes the earlier cached table before adding the one the dialog
                            ' returns, so each key keeps a single entry.
                            If reference Then lstHarvestTables.Remove(dtSource)
                            dtSource = frmHarvests.dtSource
                            lstHarvestTables.Add(dtSource)

                            ' Recalculates waste, product stock from today and packaging stock on
                            ' the first forecast row for this customer and product, then
                            ' recolours.
                            Dim drStockRows() As DataRow = dtValue.Select($"Product = '{hrvProductID}' AND Customer = '{hrvCustomerID}'")
                            If drStockRows IsNot Nothing AndAlso drStockRows.Count > 0 Then
                                CalculateForecastWaste(drStockRows(0), CurrentUser, Nothing, False)
                                CalculateForecastProductStock(drStockRows(0), CurrentUser, Date.Today.Date, EditableColumns.None, False)
                                CalculateForecastPackagingStock(drStockRows(0), Nothing, EditableColumns.HarvestCount, False)
                                AddFormatToColumns()
                            End If
                        End If
                    End If
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "StandaloneForecasting.frmMain.dgvForecasting_CellClick", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Loads mass stock counts from fourteen days ago up to today, drops those marked OUT OF DATE,
    ''' applies the rest to the forecast, then warns about sites whose mass stock was not completed
    ''' today.
    ''' </summary>
    Private Sub cmdMassStock_Click(sender As Object, e As EventArgs) Handles cmdMassStock.Click
        Cursor = Cursors.WaitCursor
        Try
            Dim siteGuid As New Guid
            Dim regGuid As New Guid
            Dim areaGuid As New Guid
            dtMassStockCounts = DalviTra.Mass_Stock_Count.List(siteGuid, regGuid, areaGuid, Date.Today.Date.AddDays(-14), Date.Today.Date, Nothing, True)

            For Each dr As DataRow In dtMassStockCounts.Rows
                If dr("DepotDay").ToString.ToUpper.Trim = "OUT OF DATE" Then
                    ' Delete only marks the row here; AcceptChanges below removes the marked rows
                    ' from the table.
                    dr.Delete()
                End If
            Next
            dtMassStockCounts.AcceptChanges()

            If dtMassStockCounts IsNot Nothing AndAlso dtMassStockCounts.Rows.Count > 0 Then
                ' The first remaining row's DateEntered is taken as the most recent mass stock
                ' date; with no rows left it is Nothing.
                MostRecentMassStockDate = CType(dtMassStockCounts.Rows(0)("DateEntered"), Date)
            Else
                MostRecentMassStockDate = Nothing
            End If
            dtMassStockCounts.AcceptChanges()

            ' Runs after dtMassStockCounts and MostRecentMassStockDate have both been set above.
            UpdateWithMassStockValues(CurrentUser)

            AddFormatToColumns()

            Dim dtSites As DataTable = DalviTra.Site.List()
            Dim strSiteNames As String = String.Empty
            For Each drSite As DataRow In dtSites.Rows
                Dim dtLastCompleted As Date = Nothing
                ' A missing or unparsable completion date leaves Nothing, which is not today, so
                ' that site is listed as incomplete.
                Date.TryParse(drSite("Mass Stock Last Complete").ToString, dtLastCompleted)

                If dtLastCompleted.Date <> Date.Today.Date Then
                    If strSiteNames = String.Empty Then
                        ' Builds an indented list with one site per line; two sites give "    -
                        ' A", a line break, then "    - B".
                        strSiteNames = $"    - {drSite("Name").ToString}"
                    Else
                        strSiteNames = $"{strSiteNames}{Environment.NewLine}    - {drSite("Name").ToString}"
                    End If
                End If

            Next

            If strSiteNames <> String.Empty Then
                MessageBox.Show(String.Format(My.Resources.Strings.SitesNotCompleteBody, Environment.NewLine, strSiteNames), My.Resources.Strings.SitesNotCompleteCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "StandaloneForecasting.frmMain.cmdMassStock_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        Finally
            Cursor = Cursors.Arrow
        End Try

    End Sub


    ''' <summary>
    ''' Exports the visible, non-button columns to an .xlsx workbook with ClosedXML: headers in row
    ''' 5, data from row 6, header text in cell B1, and the printed date and footer below the data.
    ''' </summary>
    Private Sub cmdPrint_Click(sender As Object, e As EventArgs) Handles cmdPrint.Click
        Try
            If dgvForecasting IsNot Nothing AndAlso dgvForecasting.Rows IsNot Nothing AndAlso dgvForecasting.RowCount > 0 Then

                Dim fDialog As New SaveFileDialog
                fDialog.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
                fDialog.Filter = "Excel (*.xlsx)|*.xlsx"
                If fDialog.ShowDialog = System.Windows.Forms.DialogResult.OK Then

                    Cursor = Cursors.WaitCursor

                    Dim path As String = fDialog.FileName

                    Dim Workbook As New ClosedXML.Excel.XLWorkbook
                    Workbook.AddWorksheet("Report")
                    Dim worksheet As ClosedXML.Excel.IXLWorksheet = Workbook.Worksheet("Report")

                    ' With three grid rows, data fills rows 6 to 8, row 9 stays blank, the printed
                    ' line goes on row 10 and the footer on row 11.
                    Dim startRow As Integer = 5
                    Dim col As Integer = 1
                    Dim row As Integer = startRow + 1
                    ' Insert the data
                    For Each dgvr As DataGridViewRow In dgvForecasting.Rows

                        For Each dgvc As DataGridViewColumn In dgvForecasting.Columns
                            ' Hidden columns and button columns are skipped in both the data pass
                            ' and the header pass, so headers line up with their data.
                            If dgvc.Visible AndAlso dgvc.CellType IsNot GetType(DataGridViewButtonCell) Then

                                Dim dgvCell As DataGridViewCell = dgvr.Cells(dgvc.Name)
                                Dim xlCell As ClosedXML.Excel.IXLCell = worksheet.Cell(row, col)

                                xlCell.Value = dgvr.Cells(dgvc.Name).Value
                                ' Font colour is copied only where the cell has its own font set.
                                If dgvr.Cells(dgvc.Name).Style.Font IsNot Nothing Then
                                    xlCell.Style.Font.FontColor = ClosedXML.Excel.XLColor.FromColor(dgvr.Cells(dgvc.Name).Style.ForeColor)
                                End If

                                ' A cell's own back colour takes precedence over the column
                                ' default; grey locked cells also copy their matching fore colour,
                                ' so their values stay hidden in the sheet as in the grid.
                                If Not dgvr.Cells(dgvc.Name).Style.BackColor.IsEmpty Then
                                    xlCell.Style.Fill.BackgroundColor = ClosedXML.Excel.XLColor.FromColor(dgvr.Cells(dgvc.Name).Style.BackColor)

                                    If dgvr.Cells(dgvc.Name).Style.BackColor = Color.LightSlateGray Then
                                        xlCell.Style.Font.FontColor = ClosedXML.Excel.XLColor.FromColor(dgvr.Cells(dgvc.Name).Style.ForeColor)
                                    End If
                                Else

                                    If Not dgvc.DefaultCellStyle.BackColor.IsEmpty Then
                                        xlCell.Style.Fill.BackgroundColor = ClosedXML.Excel.XLColor.FromColor(dgvc.DefaultCellStyle.BackColor)

                                        If dgvc.DefaultCellStyle.BackColor = Color.LightSlateGray Then
                                            xlCell.Style.Font.FontColor = ClosedXML.Excel.XLColor.LightSlateGray
                                        End If
                                    End If
                                End If

                                col += 1
                            End If
                        Next

                        row += 1
                        ' col is back at 1 after the last row, which the header pass below relies
                        ' on.
                        col = 1
                    Next

                    ' Row 5 is made taller so headers split over two lines fit.
                    worksheet.Row(startRow).Height *= 2.1
                    ' insert headers
                    For Each dgvc As DataGridViewColumn In dgvForecasting.Columns
                        If dgvc.Visible AndAlso dgvc.CellType IsNot GetType(DataGridViewButtonCell) Then

                            Dim xlCell As ClosedXML.Excel.IXLCell = worksheet.Cell(startRow, col)
                            xlCell.Value = dgvc.HeaderText

                            ' A header that contains the current year followed by a space is
                            ' broken after the year onto a second line.
                            Dim yearMatchString As String = $"{Now.Year.ToString} "
                            If xlCell.Value.ToString().Contains(yearMatchString) Then
                                xlCell.Value = xlCell.Value.ToString().Replace(yearMatchString, $"{Now.Year.ToString}{Environment.NewLine}")
                            End If

                            xlCell.Style.Fill.BackgroundColor = ClosedXML.Excel.XLColor.FromColor(Color.CornflowerBlue)
                            xlCell.Style.Font.FontColor = ClosedXML.Excel.XLColor.FromColor(Color.White)
                            xlCell.Style.Alignment.WrapText = True
                            ' Sizes each column to its contents, including the data already
                            ' written below the header.
                            xlCell.WorksheetColumn.AdjustToContents()
                            col += 1
                        End If
                    Next

                    Dim hCell As ClosedXML.Excel.IXLCell = worksheet.Cell(1, 2)
                    ' Header and footer text come from the report settings stored under ALL.
                    hCell.Value = (New DalviTra.Settings_Reports("ALL", "Header Information")).Value
                    hCell.Style.Font.FontSize *= 3
                    hCell.Style.Font.Bold = True


                    row += 1
                    Dim printedCell As ClosedXML.Excel.IXLCell = worksheet.Cell(row, 1)
                    printedCell.Value = $"Printed: {Now.Date.ToLongDateString()}"
                    printedCell.Style.Font.FontColor = ClosedXML.Excel.XLColor.DarkSlateGray

                    row += 1
                    Dim fCell As ClosedXML.Excel.IXLCell = worksheet.Cell(row, 1)
                    fCell.Value = (New DalviTra.Settings_Reports("ALL", "Footer Information")).Value
                    fCell.Style.Font.FontColor = ClosedXML.Excel.XLColor.DarkSlateGray
                    row += 1

                    ' Nothing reaches disk until SaveAs, so an error earlier in the export leaves
                    ' no file.
                    Workbook.SaveAs(path)

                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "StandaloneForecasting.frmMain.cmdExport", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        Finally
            Cursor = Cursors.Arrow
        End Try

    End Sub

#End Region

End Class
