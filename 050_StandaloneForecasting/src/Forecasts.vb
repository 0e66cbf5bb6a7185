' Builds a fourteen-day forecast grid in memory, holding order quantity, stock, waste, packaging
' and harvest figures per customer and product, and saves single forecast records through stored
' procedures. ProcessForecast is the entry point. It loads products as grid rows and adds one
' block of columns per day, keyed by the short date string. It then fills the grid from stored
' forecasts, loads harvests, use logs and mass stock counts into shared tables, and runs the
' per-row calculations on one thread per customer before adding a bin row per product group. The
' calculation methods read and write those shared tables, so they depend on ProcessForecast having
' run first. Waste must be calculated before product stock, because product stock reads the
' previous day's waste and rollover stock used. SaveRow turns one grid row back into fourteen
' Forecasts records.
Imports DalviTra
Imports DalviTra.Database_Connection
Imports System.Data
Imports System.Data.SqlClient
Imports System.Threading
Imports System.Windows.Forms

''' <summary>
''' An instance maps one stored forecast record: one customer and product (or one product group bin
''' line) on one day. The Shared members hold the grid and its supporting tables for the whole
''' process, so a second ProcessForecast call replaces everything the first one built.
''' </summary>
Public Class Forecasts
    ''' <summary>
    ''' Number of forecast days.
    ''' </summary>
    Public Const intForecastDays As Integer = 14
    ''' <summary>
    ''' Values of the per-day Product Stock Source column. MANUALENTRY stops the stock of that day
    ''' being recalculated, MASSSTOCK marks stock taken from a mass stock count, and YESTERDAY (the
    ''' column default and the fallback in Save) marks stock carried over from the previous day.
    ''' </summary>
    Public Const strManuallyEntered As String = "MANUALENTRY"
    Public Const strMassStock As String = "MASSSTOCK"
    Public Const strYesterday As String = "YESTERDAY"

    'Properties
    Public Property ID As Guid
    ''' <summary>
    ''' Guid.Empty for both Customer and Product marks a product group bin line. LoadDetails then
    ''' sends no filter for them, and Save leaves out their parameters.
    ''' </summary>
    Public Property Customer As Guid
    Public Property ProductGroup As Guid
    Public Property Product As Guid
    Public Property DateOf As Date
    ''' <summary>
    ''' Loaded into the grid's Bag Labelling column by ProcessForecast. SaveRow does not set it, so
    ''' a saved record keeps the loaded value, or zero for a new record.
    ''' </summary>
    Public Property PackagingStock As Decimal
    Public Property PackagingStockRollover As Decimal
    Public Property ProductStock As Decimal
    Public Property ProductStockRollover As Decimal
    Public Property PromotionalOverride As Boolean
    Public Property LastModified As Date
    Public Property LastModifiedBy As Guid
    Public Property OrderQuantity As Decimal
    Public Property ManualEntry As Boolean
    Public Property HarvestCount As Decimal
    Public Property Waste As Decimal
    ''' <summary>
    ''' Stock carried out of the day. The product stock calculation subtracts it, together with
    ''' waste, from the next day's starting stock.
    ''' </summary>
    Public Property RolloverStockUsed As Decimal
    ''' <summary>
    ''' Expected to hold one of the three constants above. Save sends YESTERDAY when it is Nothing
    ''' or empty.
    ''' </summary>
    Public Property ProductStockSource As String
    Public Property TodaysTotalHarvestCount As Decimal
    Public Property BinProduct As Boolean
    Public Property ProductUnitOfMeasure As Guid
    ''' <summary>
    ''' For bin rows this is the product group's CommonDenominator, the unit into which product
    ''' orders are converted.
    ''' </summary>
    Public Property ProductUnitCount As Decimal
    Public Property Yield As Decimal

    ''' <summary>
    ''' One mutex per shared table guards writes from the per-customer worker threads. A Mutex is
    ''' owned by the thread that acquired it and can be re-acquired by that same thread, so nested
    ''' WaitOne calls within one thread do not block. Each WaitOne needs a matching ReleaseMutex on
    ''' the same thread, which is why every acquisition below is paired with a Finally.
    ''' </summary>
    Public Shared Mutex_dtValue As New Threading.Mutex
    Public Shared Mutex_dtHarvests As New Threading.Mutex
    Public Shared Mutex_dtHarvestUseLogs As New Threading.Mutex
    Public Shared Mutex_dtMassStockCounts As New Threading.Mutex
    Public Shared Mutex_lstMassStockuseLog As New Threading.Mutex
    Public Shared Mutex_lstHarvestTables As New Threading.Mutex

    ''' <summary>
    ''' In-memory record of how much of each mass stock count the forecast has used, loaded for
    ''' today ±14 days. CalculateForecastWaste removes and re-adds its entries, matching them on
    ''' count ID and day used.
    ''' </summary>
    Public Shared lstMassStockUseLog As New Collections.Generic.List(Of MassStock_Use_Log)
    ''' <summary>
    ''' Per-day harvest tables named 'short date|customer|product'. ProcessForecast resets it to
    ''' empty, and every lookup by name falls back to dtHarvests when no table matches.
    ''' </summary>
    Public Shared lstHarvestTables As New Collections.Generic.List(Of DataTable)
    ''' <summary>
    ''' Evaluated once, when the class is first used. It is applied as a percentage: bag labelling =
    ''' previous order × (1 − value/100), so a setting of 10 turns an order of 50 into 45. A
    ''' non-numeric setting makes CDec throw during type initialisation, which surfaces as a
    ''' TypeInitializationException on first use of the class.
    ''' </summary>
    Public Shared PrecentageOfPackagingRemoveFromForecastOrderQuantity As Decimal = CDec(Settings.Setting("StaplesForecasting_DefaultNumberOfBags", False))

    ''' <summary>
    ''' The grid. It has one row per product from Products(), one blank row, and one bin row per
    ''' enabled product group. The order quantity column for each day is named by the plain short
    ''' date, and the other daily values by 'short date|name'. Every date-keyed lookup therefore
    ''' assumes the current culture's short date format stays the same for the whole run.
    ''' </summary>
    Public Shared dtValue As System.Data.DataTable
    ''' <summary>
    ''' Stored forecasts from today−14 to today+13. They are used whenever a needed day, such as one
    ''' or two weeks before a grid day, has no column in dtValue.
    ''' </summary>
    Public Shared dtPreviousValues As System.Data.DataTable
    Public Shared dtHarvests As System.Data.DataTable
    Public Shared dtHarvestUseLogs As System.Data.DataTable
    ''' <summary>
    ''' Mass stock counts entered in the last fourteen days, without those whose depot day reads OUT
    ''' OF DATE. The ForecastQuantityUsed of each row is rewritten while waste is allocated.
    ''' </summary>
    Public Shared dtMassStockCounts As DataTable
    Public Shared dtProducts As DataTable
    Public Shared dtProductGroups As DataTable
    ''' <summary>
    ''' One table of stored forecasts per grid day, where index 0 is today. GenerateBinProductLines
    ''' indexes it by day offset, so it must hold all fourteen tables in order.
    ''' </summary>
    Public Shared lstData As Collections.Generic.List(Of DataTable)

    ''' <summary>
    ''' Stays Date.MinValue when no count was loaded. The harvest allocation then falls back to
    ''' today's date.
    ''' </summary>
    Public Shared MostRecentMassStockDate As Date = Date.MinValue

    Public Structure InMemoryRolloverDeductions
        Public DateEdited As Date
        Public MassStockDeductedFrom As Date
        Public Customer As Guid
        Public Product As Guid
        Public QuantityDeducted As Decimal
    End Structure

    ''' <summary>
    ''' Tells the calculation methods which grid column the user changed, so they react only to that
    ''' edit. None is passed for full recalculations.
    ''' </summary>
    Public Enum EditableColumns
        None
        OrderQuantity
        ProductStock
        Promotion
        PackagingStock
        HarvestCount
    End Enum

    ''' <summary>
    ''' Creates an empty record. Because ID stays Guid.Empty, Save inserts it.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Loads the record with this ID. If no row comes back, ID keeps the given value and every
    ''' other property keeps its default.
    ''' </summary>
    Public Sub New(_ID As Guid)
        Try
            ID = _ID
            LoadDetails()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Loads the record for one product, customer and day. When none exists, ID stays Guid.Empty,
    ''' which is how LoadPreviousWeeksData and CalculateForecastOrdersAndPromotions detect that no
    ''' stored record exists. Empty Guids and an unset date are not sent as filters.
    ''' </summary>
    Public Sub New(_Product As Guid, _Customer As Guid, _Date As DateTime)
        Try
            Product = _Product
            Customer = _Customer
            DateOf = _Date
            LoadDetails()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Only keys that are set are sent, so the procedure filters on whichever of ID, product,
    ''' customer and date are known. If several rows come back, each one overwrites the properties
    ''' and the last row's values remain. Customer, Product and ProductUnitOfMeasure tolerate
    ''' DBNull. Every other column is converted with CDec, CBool or CDate from its string form, and
    ''' DBNull becomes an empty string, which those conversions reject with InvalidCastException.
    ''' </summary>
    Private Sub LoadDetails()
        Dim Connection As New SqlClient.SqlConnection(Database_Connection.ConnectionString)

        Try
#Region "SQL Setup"
            'Set up command
            Dim Command As New SqlClient.SqlCommand("rppsp_EXTERNAL_Forecasts_Select", Connection)
            'Add parameters
            If ID <> Guid.Empty Then Command.Parameters.AddWithValue("@ID", ID)
            If Product <> Guid.Empty Then Command.Parameters.AddWithValue("@Product", Product)
            If Customer <> Guid.Empty Then Command.Parameters.AddWithValue("@Customer", Customer)
            ' For a Date, Nothing means Date.MinValue, so an unset DateOf adds no @Date parameter.
            If DateOf <> Nothing Then Command.Parameters.AddWithValue("@Date", DateOf)
            Command.CommandType = CommandType.StoredProcedure

#End Region


            'Open connection
            Connection.Open()

            'Get data and load detail
            Dim dataReader As SqlClient.SqlDataReader = Command.ExecuteReader
            If dataReader.HasRows Then
                Do While dataReader.Read
                    ID = New Guid(dataReader("ID").ToString)

                    If dataReader("Customer") IsNot Nothing AndAlso dataReader("Customer") IsNot DBNull.Value Then Customer = New Guid(dataReader("Customer").ToString)
                    ProductGroup = New Guid(dataReader("ProductGroup").ToString)
                    ' A bin record has no product, so Product is reset to Empty instead of keeping
                    ' the value passed to the constructor.
                    If dataReader("Product") IsNot Nothing AndAlso dataReader("Product") IsNot DBNull.Value Then Product = New Guid(dataReader("Product").ToString) Else Product = Guid.Empty
                    ' CDate, CDec and CBool on the string form parse with the current culture.
                    DateOf = CDate(dataReader("Date").ToString)
                    PackagingStock = CDec(dataReader("PackagingStock").ToString)
                    ProductStock = CDec(dataReader("ProductStock").ToString)
                    PromotionalOverride = CBool(dataReader("PromotionalOverride").ToString)
                    LastModified = CDate(dataReader("LastModified").ToString)
                    LastModifiedBy = New Guid(dataReader("LastModifiedBy").ToString)
                    OrderQuantity = CDec(dataReader("OrderQuantity").ToString)
                    ManualEntry = CBool(dataReader("ManualEntry").ToString)


                    PackagingStockRollover = CDec(dataReader("PackagingStockRollover").ToString)
                    ProductStockRollover = CDec(dataReader("ProductStockRollover").ToString)
                    HarvestCount = CDec(dataReader("HarvestCount").ToString)
                    RolloverStockUsed = CDec(dataReader("RolloverStockUsed").ToString)
                    Waste = CDec(dataReader("Waste").ToString)
                    ProductStockSource = dataReader("ProductStockSource").ToString
                    TodaysTotalHarvestCount = CDec(dataReader("TodaysTotalHarvestCount").ToString)
                    BinProduct = CBool(dataReader("BinProduct").ToString)
                    If dataReader("ProductUnitOfMeasure") IsNot Nothing AndAlso dataReader("ProductUnitOfMeasure") IsNot DBNull.Value Then ProductUnitOfMeasure = New Guid(dataReader("ProductUnitOfMeasure").ToString)
                    ProductUnitCount = CDec(dataReader("ProductUnitCount").ToString)
                    Yield = CDec(dataReader("Yield").ToString)

                Loop
            End If
        Catch ex As Exception
            Throw ex
        Finally
            'Close connection
            If Connection.State = ConnectionState.Open Then Connection.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Inserts when ID is empty and updates otherwise. In both cases the scalar result of the
    ''' procedure is parsed as the record's ID, so after an insert this instance holds the new key
    ''' and a second Save updates that record. LastModifiedBy is always sent from CurrentUser rather
    ''' than from the property, and LastModified is not sent at all.
    ''' </summary>
    Public Sub Save(CurrentUser As User)
        Dim Connection As New SqlClient.SqlConnection(Database_Connection.ConnectionString)

        Try
#Region "SQL Setup"
            'Set up command
            Dim Command As SqlClient.SqlCommand
            If ID = Guid.Empty Then
                Command = New SqlClient.SqlCommand("rppsp_EXTERNAL_Forecasts_Insert", Connection)
            Else
                Command = New SqlClient.SqlCommand("rppsp_EXTERNAL_Forecasts_Update", Connection)
                Command.Parameters.AddWithValue("@ID", ID)
            End If
            'Add parameters
            Command.Parameters.AddWithValue("@PackagingStock", PackagingStock)
            ' Customer and Product are left out for bin records, where both are empty.
            If Customer <> Guid.Empty Then Command.Parameters.AddWithValue("@Customer", Customer)
            Command.Parameters.AddWithValue("@ProductGroup", ProductGroup)
            If Product <> Guid.Empty Then Command.Parameters.AddWithValue("@Product", Product)
            Command.Parameters.AddWithValue("@Date", DateOf)
            Command.Parameters.AddWithValue("@PackagingStockRollover", PackagingStockRollover)
            Command.Parameters.AddWithValue("@ProductStock", ProductStock)
            Command.Parameters.AddWithValue("@ProductStockRollover", ProductStockRollover)
            Command.Parameters.AddWithValue("@PromotionalOverride", PromotionalOverride)
            Command.Parameters.AddWithValue("@LastModifiedBy", CurrentUser.ID)
            Command.Parameters.AddWithValue("@OrderQuantity", OrderQuantity)
            Command.Parameters.AddWithValue("@ManualEntry", ManualEntry)

            Command.Parameters.AddWithValue("@HarvestCount", HarvestCount)
            Command.Parameters.AddWithValue("@Waste", Waste)
            Command.Parameters.AddWithValue("@RolloverStockUsed", RolloverStockUsed)
            ' An empty source is stored as YESTERDAY, which matches the default of the grid
            ' column.
            If ProductStockSource IsNot Nothing AndAlso ProductStockSource <> String.Empty Then Command.Parameters.AddWithValue("@ProductStockSource", ProductStockSource) Else Command.Parameters.AddWithValue("@ProductStockSource", strYesterday)
            Command.Parameters.AddWithValue("@TodaysTotalHarvestCount", TodaysTotalHarvestCount)
            ' Both branches send the value of BinProduct. The parameter is always present, with
            ' False when the flag is not set.
            If BinProduct Then Command.Parameters.AddWithValue("@BinProduct", BinProduct) Else Command.Parameters.AddWithValue("@BinProduct", False)
            ' Nothing for a Guid is Guid.Empty, so the unit parameter is left out whenever no unit
            ' is set.
            If ProductUnitOfMeasure <> Nothing AndAlso ProductUnitOfMeasure <> Guid.Empty Then Command.Parameters.AddWithValue("@ProductUnitOfMeasure", ProductUnitOfMeasure)
            Command.Parameters.AddWithValue("@ProductUnitCount", ProductUnitCount)
            Command.Parameters.AddWithValue("@Yield", Yield)

#End Region


            'Open connection
            Connection.Open()

            'Execute command
            Command.CommandType = CommandType.StoredProcedure
            ' The procedure must return the record's ID in the first column of its first row. The
            ' ID is parsed from its string form.
            ID = New Guid(Command.ExecuteScalar.ToString)

        Catch ex As SqlException
            ' SQL Server errors 2627 and 2601 are unique constraint and unique index violations.
            ' They are rewrapped with a readable message and the SqlException as inner exception,
            ' while other SQL errors are rethrown unchanged by the bare Throw.
            If ex.Number = 2627 OrElse ex.Number = 2601 Then Throw New Exception("This record already exists in the database", ex) Else Throw
        Catch ex As Exception
            Throw
        Finally
            'Close connection
            If Connection.State = ConnectionState.Open Then Connection.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Each filter is sent only when it is set: Nothing for a Guid equals Guid.Empty, and Nothing
    ''' for a Date equals Date.MinValue. With only _Date the caller gets one day's forecasts, and
    ''' with _Date and _DateTo a range. The returned columns ('Order Quantity', 'Promotional
    ''' Override', 'Product Stock' and others) are read by these exact names throughout this class.
    ''' </summary>
    Public Shared Function List(Optional _Customer As Guid = Nothing, Optional _ProductGroup As Guid = Nothing, Optional _Date As Date = Nothing, Optional _DateTo As Date = Nothing) As DataTable
        Dim Result As New DataTable("tblForcasts")

        Try

            'Set up command
            Dim DataAdapter As New SqlClient.SqlDataAdapter("rppsp_EXTERNAL_Forecasts_List", Database_Connection.ConnectionString)
            If _Customer <> Nothing AndAlso _Customer <> Guid.Empty Then DataAdapter.SelectCommand.Parameters.AddWithValue("@Customer", _Customer)
            If _ProductGroup <> Nothing AndAlso _ProductGroup <> Guid.Empty Then DataAdapter.SelectCommand.Parameters.AddWithValue("@ProductGroup", _ProductGroup)
            If _Date <> Nothing Then DataAdapter.SelectCommand.Parameters.AddWithValue("@Date", _Date)
            If _DateTo <> Nothing Then DataAdapter.SelectCommand.Parameters.AddWithValue("@DateTo", _DateTo)
            DataAdapter.SelectCommand.CommandType = CommandType.StoredProcedure

            'Load data and return table
            DataAdapter.Fill(Result)

        Catch ex As Exception
            Throw ex
        End Try

        Return Result
    End Function


    ''' <summary>
    ''' Returns the product lines that become the rows of the grid. ProcessForecast calls it with no
    ''' filters. Its Customer, ProductGroup, Product, 'Rolling Days', 'Bin Product', 'Product Unit
    ''' Of Measure' and 'Product Unit Count' columns are read by name by the calculation and save
    ''' methods.
    ''' </summary>
    Public Shared Function Products(Optional _Customer As Guid = Nothing, Optional _ProductGroup As Guid = Nothing) As DataTable
        Dim Result As New DataTable("tblForcastProducts")

        Try

            'Set up command
            Dim DataAdapter As New SqlClient.SqlDataAdapter("rppsp_EXTERNAL_Forecasts_Products_List", Database_Connection.ConnectionString)
            If _Customer <> Nothing AndAlso _Customer <> Guid.Empty Then DataAdapter.SelectCommand.Parameters.AddWithValue("@Customer", _Customer)
            If _ProductGroup <> Nothing AndAlso _ProductGroup <> Guid.Empty Then DataAdapter.SelectCommand.Parameters.AddWithValue("@ProductGroup", _ProductGroup)
            DataAdapter.SelectCommand.CommandType = CommandType.StoredProcedure

            'Load data and return table
            DataAdapter.Fill(Result)

        Catch ex As Exception
            Throw ex
        End Try

        Return Result

    End Function


    ''' <summary>
    ''' Builds dtValue from scratch and returns it, in this order. First it creates the columns and
    ''' loads stored forecasts for each grid day, and carries order quantities forward into days
    ''' that have no stored record. Then it loads the supporting tables, runs the per-customer
    ''' calculations in parallel and waits for them. Finally it appends bin rows per product group
    ''' and calls AcceptChanges, so the returned grid has no pending changes. With CurrentUser
    ''' Nothing, no per-customer calculation is run.
    ''' </summary>
    Public Shared Function ProcessForecast(CurrentUser As DalviTra.User) As DataTable
        Dim CameFromLastMonday As Date = Now.Date
        Dim lstWorkerThreads As New Collections.Generic.List(Of System.Threading.Thread)

        Try
            ' Replaced on every run. Index c holds the stored forecasts for the day c days after
            ' today.
            lstData = New Collections.Generic.List(Of DataTable)
            'Fields: 
            'ID (In Database), 
            'Customer (In DB), 
            'Name, 
            'Date (In DB), 
            'Product (IN DB), 
            'PackagingStock, 
            'PackagingStockRollover, 
            'ProductStock, 
            'ProductStockRollover, 
            'PromotionalOverride, 
            'LastModified, 
            'LastModifiedBy, 
            'OrderQuantity, 
            'ManualEntry, 
            'TodaysTotalHarvestCount, 
            'BinProduct, 
            'ProductUnitOfMeasure, 
            'ProductUnitCount, 
            'HarvestCount (in Database)

            'Get all products
            dtValue = Products()
            ' Adds a Yield column to the product rows. Stored yields are copied into it below, and
            ' GenerateBinProductLines sets it on bin rows.
            Dim CommonDenominatorColumns As DataColumn = WELTERA_Functions.DataColumnWithDefaultValueZero("Yield", GetType(Decimal))
            dtValue.Columns.Add(CommonDenominatorColumns)

            'Get Columns
            Dim c As Integer = 0
            ' Adds fourteen blocks of columns, one per day. The order quantity column takes the
            ' plain short date as its name, and the rest take '<short date>|Promotion', '<short
            ' date>|Waste' and so on. Every method that builds these names must use
            ' ToShortDateString under the same culture.
            Do While c <= intForecastDays - 1
                ' Now here and Today elsewhere give the same ToShortDateString, so column names
                ' built in other methods match these.
                Dim curDate As Date = Now.AddDays(c)
                ' The ID column has no default and stays DBNull for days without a stored record.
                ' The carry-forward loop below uses this to find days that have no stored data at
                ' all.
                dtValue.Columns.Add(String.Format("{0}|ID", curDate.ToShortDateString), GetType(Guid))
                dtValue.Columns.Add(WELTERA_Functions.DataColumnWithDefaultValueZero(curDate.ToShortDateString, GetType(Int32)))
                dtValue.Columns.Add(WELTERA_Functions.DataColumnWithDefaultValueBoolean(String.Format("{0}|Promotion", curDate.ToShortDateString), GetType(Boolean), False))
                ' Forecast defaults to True for computed values. Days loaded from a stored record
                ' get False below, and SaveRow stores this flag as ManualEntry.
                dtValue.Columns.Add(WELTERA_Functions.DataColumnWithDefaultValueBoolean(String.Format("{0}|Forecast", curDate.ToShortDateString), GetType(Boolean), True))
                dtValue.Columns.Add(WELTERA_Functions.DataColumnWithDefaultValueZero(String.Format("{0}|Product Stock", curDate.ToShortDateString), GetType(Decimal)))
                dtValue.Columns.Add(WELTERA_Functions.DataColumnWithDefaultValueZero(String.Format("{0}|Harvest Count", curDate.ToShortDateString), GetType(Decimal)))
                dtValue.Columns.Add(WELTERA_Functions.DataColumnWithDefaultValueZero(String.Format("{0}|Todays Total Harvest Count", curDate.ToShortDateString), GetType(Decimal)))
                dtValue.Columns.Add(WELTERA_Functions.DataColumnWithDefaultValueZero(String.Format("{0}|Bag Labelling", curDate.ToShortDateString), GetType(Decimal)))
                dtValue.Columns.Add(WELTERA_Functions.DataColumnWithDefaultValueZero(String.Format("{0}|Rollover Product Stock", curDate.ToShortDateString), GetType(Decimal)))
                dtValue.Columns.Add(WELTERA_Functions.DataColumnWithDefaultValueZero(String.Format("{0}|Rollover Packaging Stock", curDate.ToShortDateString), GetType(Decimal)))
                dtValue.Columns.Add(WELTERA_Functions.DataColumnWithDefaultValueZero(String.Format("{0}|Waste", curDate.ToShortDateString), GetType(Decimal)))
                dtValue.Columns.Add(WELTERA_Functions.DataColumnWithDefaultValueZero(String.Format("{0}|Rollover Stock Used", curDate.ToShortDateString), GetType(Decimal)))
                ' A plain column whose default is YESTERDAY, so every new day starts as stock
                ' carried from the previous day.
                Dim ProductStockSource As New DataColumn(String.Format("{0}|Product Stock Source", curDate.ToShortDateString), GetType(String))
                ProductStockSource.DefaultValue = strYesterday : dtValue.Columns.Add(ProductStockSource)

                ' The stored forecasts for this day, kept in lstData for the copy loop below and
                ' for GenerateBinProductLines.
                lstData.Add(Forecasts.List(Nothing, Nothing, curDate))
                c += 1
            Loop

            ' Copies each stored record into its grid row, matched on customer, product group and
            ' product. A record that matches no row, or matches more than one, is skipped. The day
            ' block it fills is chosen by the record's own date.
            For Each tbl In lstData
                For Each dataRw As DataRow In tbl.Rows
                    Dim HarvestDate As Date
                    Dim OrderQuantity As Decimal = 0
                    Dim ProductStockRollover As Decimal = 0
                    Dim PackagingStockRollover As Decimal = 0
                    Dim HarvestCount As Decimal = 0
                    Dim Waste As Decimal = 0
                    Dim RolloverStockUsed As Decimal = 0
                    Dim ProductStock As Decimal = 0
                    Dim PackagingStock As Decimal = 0
                    Dim ProductStockSource As String = String.Empty
                    Dim TodaysTotalHarvestCount As Decimal = 0
                    Dim ProductUnitOfMeasure As Guid = Guid.Empty
                    Dim ProductUnitCount As Decimal = 0
                    Dim Yield As Decimal = 0

                    ' TryParse leaves the Guid empty when the column is null, where New Guid would
                    ' throw.
                    Dim ID As Guid : Guid.TryParse(dataRw("ID").ToString, ID)
                    Dim Customer As Guid : Guid.TryParse(dataRw("Customer").ToString, Customer)
                    Dim ProductGroup As Guid : Guid.TryParse(dataRw("ProductGroup").ToString, ProductGroup)
                    Dim Product As Guid : Guid.TryParse(dataRw("Product").ToString, Product)
                    ' HarvestDate is the record's date. If its short date has no column in
                    ' dtValue, indexing theRow with it below raises ArgumentException.
                    Date.TryParse(dataRw("Date").ToString, HarvestDate)

                    Decimal.TryParse(dataRw("Order Quantity").ToString, OrderQuantity)
                    Decimal.TryParse(dataRw("Product Stock Rollover").ToString, ProductStockRollover)
                    Decimal.TryParse(dataRw("Packaging Stock Rollover").ToString, PackagingStockRollover)
                    Decimal.TryParse(dataRw("Harvest Count").ToString, HarvestCount)
                    Decimal.TryParse(dataRw("Waste").ToString, Waste)
                    Decimal.TryParse(dataRw("Rollover Stock Used").ToString, RolloverStockUsed)
                    Decimal.TryParse(dataRw("Product Stock").ToString, ProductStock)
                    Decimal.TryParse(dataRw("Packaging Stock").ToString, PackagingStock)
                    ProductStockSource = dataRw("Product Stock Source").ToString
                    Decimal.TryParse(dataRw("Todays Total Harvest Count").ToString, TodaysTotalHarvestCount)
                    Guid.TryParse(dataRw("Product Unit Of Measure").ToString, ProductUnitOfMeasure)
                    Decimal.TryParse(dataRw("Product Unit Count").ToString, ProductUnitCount)
                    Decimal.TryParse(dataRw("Yield").ToString, Yield)

                    'If the line is in dtValue, load the stored values into it
                    Dim MatchingRows() As DataRow = dtValue.Select(String.Format("[Customer] = '{0}' AND [ProductGroup] = '{1}' AND [Product] = '{2}'", Customer, ProductGroup, Product))
                    If MatchingRows.Count = 1 Then
                        Dim theRow As DataRow = MatchingRows(0)
                        theRow(String.Format("{0}|ID", HarvestDate.ToShortDateString)) = ID
                        theRow(String.Format("{0}|Promotion", HarvestDate.ToShortDateString)) = False
                        ' False marks the day as coming from a stored record rather than being
                        ' computed.
                        theRow(String.Format("{0}|Forecast", HarvestDate.ToShortDateString)) = False
                        theRow(HarvestDate.ToShortDateString) = OrderQuantity
                        theRow(String.Format("{0}|Rollover Product Stock", HarvestDate.ToShortDateString)) = ProductStockRollover
                        theRow(String.Format("{0}|Rollover Packaging Stock", HarvestDate.ToShortDateString)) = PackagingStockRollover
                        theRow(String.Format("{0}|Harvest Count", HarvestDate.ToShortDateString)) = HarvestCount
                        theRow(String.Format("{0}|Waste", HarvestDate.ToShortDateString)) = Waste
                        theRow(String.Format("{0}|Rollover Stock Used", HarvestDate.ToShortDateString)) = RolloverStockUsed
                        theRow(String.Format("{0}|Product Stock", HarvestDate.ToShortDateString)) = ProductStock
                        ' The stored PackagingStock value is shown in the Bag Labelling column.
                        theRow(String.Format("{0}|Bag Labelling", HarvestDate.ToShortDateString)) = PackagingStock
                        theRow(String.Format("{0}|Product Stock Source", HarvestDate.ToShortDateString)) = ProductStockSource
                        theRow(String.Format("{0}|Todays Total Harvest Count", HarvestDate.ToShortDateString)) = TodaysTotalHarvestCount
                        theRow("Yield") = Yield
                    End If
                Next
            Next

            'Look for promotional data that is being migrate forward
            For Each col As DataColumn In dtValue.Columns
                ' Only ID columns whose prefix parses as a date are handled. IsDate parses with
                ' the current culture, like the ToShortDateString that built the name.
                If col.ColumnName.EndsWith("|ID") AndAlso IsDate(col.ColumnName.Split("|"c)(0)) Then
                    Dim HasPromotionData As Boolean = False
                    ' A single non-null ID in the column means stored data exists for that day,
                    ' and the carry-forward is skipped for the whole day.
                    If Not HasPromotionData AndAlso dtValue.Select(String.Format("[{0}] IS NOT NULL", col.ColumnName)).Count > 0 Then HasPromotionData = True
                    If Not HasPromotionData Then
                        'get previous values
                        Dim ForecastDate As Date : Date.TryParse(col.ColumnName.Replace("|ID", String.Empty), ForecastDate)
                        ' For example, for the day block six days ahead, PrevDate is yesterday.
                        ' Yesterday has no grid column, so its forecasts are read from the
                        ' database.
                        Dim PrevDate As Date = ForecastDate.AddDays(-7)
                        Dim dtPrev As DataTable = Forecasts.List(Nothing, Nothing, PrevDate)

                        For Each theRow As DataRow In dtPrev.Rows
                            Dim custGuid As Guid, ProdGroupGuid As Guid, ProdGuid As Guid
                            Dim PromotionOverrided As Boolean = False
                            Boolean.TryParse(theRow("Promotional Override").ToString, PromotionOverrided)
                            ' Promotional overrides are not carried forward, so a one-off
                            ' promotional quantity is not repeated the following week.
                            If PromotionOverrided = False Then
                                Guid.TryParse(theRow("Customer").ToString, custGuid)
                                Guid.TryParse(theRow("ProductGroup").ToString, ProdGroupGuid)
                                Guid.TryParse(theRow("Product").ToString, ProdGuid)
                                Dim foundRows() As DataRow = dtValue.Select(String.Format("[Customer] = '{0}' AND [ProductGroup] = '{1}' AND [Product] = '{2}'", custGuid, ProdGroupGuid, ProdGuid))
                                If foundRows.Count = 1 Then
                                    Dim tblRow As DataRow = foundRows(0)
                                    Dim OrderQuantity As Decimal = 0 : Decimal.TryParse(theRow("Order Quantity").ToString, OrderQuantity)
                                    Dim NextDate As Date = ForecastDate.AddDays(7)
                                    ' The week-ahead copy happens only for a non-zero quantity and
                                    ' only when that day is inside the grid and holds a value.
                                    If OrderQuantity <> 0 AndAlso dtValue.Columns.Contains(String.Format("{0}", NextDate.ToShortDateString)) AndAlso Not IsDBNull(tblRow(String.Format("{0}", NextDate.ToShortDateString))) Then
                                        tblRow(String.Format("{0}|Forecast", NextDate.ToShortDateString)) = True
                                        tblRow(String.Format("{0}", NextDate.ToShortDateString)) = OrderQuantity
                                    End If
                                    ' Marked True because the quantity is derived rather than
                                    ' stored. A zero quantity is still written.
                                    tblRow(String.Format("{0}|Forecast", ForecastDate.ToShortDateString)) = True
                                    tblRow(String.Format("{0}", ForecastDate.ToShortDateString)) = OrderQuantity
                                End If
                            End If
                        Next

                    End If
                End If
            Next

            'Add a place holder row for auto calc of bin product
            Dim newRow As DataRow = dtValue.NewRow
            dtValue.Rows.Add(newRow)

            ' Stored forecasts from fourteen days back to thirteen ahead. This covers the one- and
            ' two-week look-backs from any grid day. A new Guid is the empty Guid, so no customer
            ' or group filter is sent.
            dtPreviousValues = List(New Guid, New Guid, Today.Date.AddDays(-14), Today.Date.AddDays(13))
            ' Harvests from ten days back to tomorrow, which matches the ten-day look-back in
            ' GetUsableHarvests for today.
            dtHarvests = Harvests.List(Guid.Empty, Guid.Empty, Today.Date.AddDays(-10), Today.Date.AddDays(1), Nothing, False)
            dtHarvestUseLogs = Harvests_Use_Log.List(Guid.Empty, Guid.Empty, Today.Date.AddDays(-10), Today.AddDays(1), Nothing, Nothing, True, Date.MinValue)
            ' Mass stock counts entered from fourteen days ago up to today.
            dtMassStockCounts = DalviTra.Mass_Stock_Count.List(New Guid, New Guid, New Guid, Today.Date.AddDays(-14), Today.Date, Nothing, True)
            ' MostRecentMassStockDate is the day of the latest count entered, and is set only when
            ' the mass stock table has rows. Every mass stock filter below compares DateEntered
            ' with this date at midnight.
            If dtMassStockCounts IsNot Nothing AndAlso dtMassStockCounts.Rows.Count > 0 Then
                MostRecentMassStockDate = CDate(dtMassStockCounts.Compute("MAX(DateEntered)", Nothing)).Date
            Else
                MostRecentMassStockDate = Date.MinValue
            End If

            'Update for Out of Date Mass Stock Counts
            For Each row As DataRow In dtMassStockCounts.Rows
                ' Counts whose depot day reads OUT OF DATE, ignoring case and surrounding spaces,
                ' are deleted. Delete only marks unchanged rows, so the For Each over Rows keeps
                ' working. AcceptChanges then removes them, so later Selects see only the
                ' remaining counts. The latest entry date above was computed over all counts
                ' before this removal.
                If row("DepotDay").ToString.ToUpper.Trim = "OUT OF DATE" Then
                    row.Delete()
                End If
            Next
            dtMassStockCounts.AcceptChanges()

            ' Product master data. Its Unit, 'Raw Material' and 'Bin Product' columns drive the
            ' bin line ratios, and a lookup throws if a product is missing.
            dtProducts = DalviTra.Product.List(True, Guid.Empty, Nothing, Nothing, True, Nothing, True, Nothing)
            dtProductGroups = Product_Group.ProductGroups(Nothing, Nothing, Nothing, Nothing)

            lstMassStockUseLog = New Collections.Generic.List(Of MassStock_Use_Log)
            ' Each log row is reloaded as a MassStock_Use_Log object by its ID, which is one load
            ' per row.
            For Each LogRow As DataRow In MassStock_Use_Log.List(Today.Date.AddDays(-14), Today.Date.AddDays(14)).Rows : lstMassStockUseLog.Add(New MassStock_Use_Log(New Guid(LogRow("ID").ToString))) : Next

            lstHarvestTables = New Collections.Generic.List(Of DataTable)

            'Calculate the values for each customer on its own thread
            Dim dtCustomers As DataTable = DalviTra.Customer.List(True, Nothing)
            ' Starts one worker thread for each customer that has product rows in the grid.
            For Each CustRow As DataRow In dtCustomers.Rows
                Dim drProducts() As DataRow = Nothing
                Try
                    ' The rows are selected under the dtValue mutex, because threads started
                    ' earlier in this loop may already be writing to dtValue.
                    Mutex_dtValue.WaitOne()
                    drProducts = dtValue.Select(String.Format("Customer = '{0}' AND Product IS NOT NULL", CustRow("ID")))
                Catch ex As Exception
                    Throw ex
                Finally
                    Mutex_dtValue.ReleaseMutex()
                End Try

                ' A thread starts only when the customer has product rows and a user was supplied.
                If drProducts IsNot Nothing AndAlso drProducts IsNot DBNull.Value AndAlso drProducts.Count > 0 AndAlso CurrentUser IsNot Nothing Then
                    ' drProducts is declared inside the loop body, so each lambda captures that
                    ' iteration's own array and each thread works only on its customer's rows.
                    Dim trd As New System.Threading.Thread(Sub() CalculateValues_SelectedRows(CurrentUser, drProducts))
                    lstWorkerThreads.Add(trd)
                    trd.Start()
                End If
            Next

            ' Polls every 200 ms until no worker is alive. An exception that escapes a worker
            ' thread is unhandled on that thread and ends the process; it does not reach the Catch
            ' of this method.
            Dim WaitForThreads As Boolean = True
            Do While WaitForThreads = True
                WaitForThreads = False
                For Each trd In lstWorkerThreads
                    If trd.IsAlive Then WaitForThreads = True
                Next
                If WaitForThreads = True Then Threading.Thread.Sleep(200)
            Loop

            ' Bin rows are generated after every worker has finished, because each bin row sums
            ' the computed order quantities of its group's product rows.
            For Each dataRw As DataRow In dtProductGroups.Rows
                GenerateBinProductLines(New Guid(dataRw("ID").ToString))
            Next

            ' Marks every row unchanged, so RowState changes seen afterwards come only from later
            ' edits.
            dtValue.AcceptChanges()

        Catch ex As Exception
            Throw ex
        End Try

        Return dtValue

    End Function

    ''' <summary>
    ''' Creates or refreshes the bin row of one product group: a row with no customer or product
    ''' whose daily order quantity converts every product row's order into the group's common unit.
    ''' A stored bin record for a day is used as it is. Otherwise the order quantity is recomputed,
    ''' and stock is either kept when manually entered or just edited, taken from today's latest
    ''' mass stock counts, or carried from the previous day. Groups that are disabled, or that lack
    ''' a common denominator, yield or unit, get no bin row.
    ''' </summary>
    Public Shared Sub GenerateBinProductLines(ProductGroup As Guid, Optional DateEdited As Date = Nothing, Optional ColumnEdited As EditableColumns = EditableColumns.None, Optional RowEdited As Boolean = False, Optional InitialLoad As Boolean = False)
        Try


            ' Indexing (0) throws IndexOutOfRangeException when the group is not in
            ' dtProductGroups, so ProductGroup must come from that table.
            Dim GroupData As DataRow = dtProductGroups.Select(String.Format("ID = '{0}'", ProductGroup))(0)
            Dim CommonDenominator As Decimal = 0
            ' TryParse leaves 0 when the value is null or not numeric, and 0 fails the enablement
            ' test below, so no bin row is built.
            Decimal.TryParse(GroupData("CommonDenominator").ToString, CommonDenominator)
            Dim Yield As Decimal = 0
            Decimal.TryParse(GroupData("Yield").ToString, Yield)

            'Get product unit of measure
            Dim ProductUnitOfMeasure As Guid = Guid.Empty : Guid.TryParse(GroupData("CommonDenominatorUnit").ToString, ProductUnitOfMeasure)

            'Bin products are not enabled by default, if the common denominator is still 0 then they haven't been enabled for the customer, don't show,
            If CBool(GroupData("Enabled")) AndAlso CommonDenominator > 0 AndAlso Yield > 0 AndAlso ProductUnitOfMeasure <> Guid.Empty Then

                Dim BinRow As DataRow
                Dim IsExisting As Boolean = False

                'Comment: Below causes issues with the rowstate always beeing edited, the last the calcLineRow method does in main form load is calculate
                'Comment: the bin product row, to overcome this, we saying, If the record has already been calculated we will still expect it to be in the
                'Comment: data table, so if this is a reload, go fetch it, else go get a new row (else)

                Dim dr() As DataRow = dtValue.Select(String.Format("Customer IS NULL AND Product IS NULL AND ProductGroup = '{0}'", ProductGroup))
                ' Only the first matching row is reused. A new row is filled here but added to
                ' dtValue only after all its days have been computed.
                If dr.Count > 0 Then
                    BinRow = dr(0) : IsExisting = True
                Else
                    BinRow = dtValue.NewRow
                    BinRow("Customer") = DBNull.Value
                    BinRow("Customer Name") = String.Empty
                    ' A bin row has no customer and zero rolling days. The per-customer
                    ' calculations need both a customer and a product, so they leave bin rows
                    ' alone.
                    BinRow("Rolling Days") = 0
                    BinRow("ProductGroup") = ProductGroup
                    BinRow("Product Group") = GroupData("Name").ToString
                    BinRow("Product") = DBNull.Value
                    BinRow("Product Name") = String.Empty
                    BinRow("Bin Product") = True
                    BinRow("Product Unit Of Measure") = ProductUnitOfMeasure
                    BinRow("Product Unit Count") = CommonDenominator
                    BinRow("Yield") = Yield
                End If

                ' c indexes lstData directly, so lstData must hold the fourteen daily tables that
                ' ProcessForecast built, in grid-day order.
                For c As Integer = 0 To intForecastDays - 1
                    ' Today and the Now used to build the columns give the same short date, so
                    ' these names match.
                    Dim curDate As Date = Today.AddDays(c)

                    'Add default values
                    Dim LineData() As DataRow = lstData(c).Select(String.Format("ProductGroup = '{0}' AND Product IS NULL AND Customer IS NULL", ProductGroup))

                    'Do we have values
                    If LineData.Count > 0 Then

                        'We have imported forecast data
                        BinRow(curDate.ToShortDateString) = LineData(0)("Order Quantity")
                        ' A stored bin record wins: its order quantity, product stock, stock
                        ' source and waste are copied without any recalculation.
                        BinRow(String.Format("{0}|Product Stock", curDate.ToShortDateString)) = CDec(LineData(0)("Product Stock").ToString)
                        BinRow(String.Format("{0}|Product Stock Source", curDate.ToShortDateString)) = LineData(0)("Product Stock Source")
                        BinRow(String.Format("{0}|Waste", curDate.ToShortDateString)) = CDec(LineData(0)("Waste").ToString)

                    Else

                        'Calculate Order Quantity
                        Dim CurOrderQuantity As Decimal = 0

                        ' The order quantity is the sum, over the group's product rows, of order ×
                        ' (product Unit ÷ CommonDenominator). For example, with CommonDenominator
                        ' 1000, a product with Unit 250 ordering 8 adds 8 × 0.25 = 2, and one with
                        ' Unit 500 ordering 3 adds 1.5, giving 3.5. Every product row needs a
                        ' match in dtProducts, otherwise the (0) index throws.
                        Dim AvailableProducts() As DataRow = dtValue.Select(String.Format("ProductGroup = '{0}' AND Customer IS NOT NULL AND Product IS NOT NULL", ProductGroup))
                        For Each theRow As DataRow In AvailableProducts
                            'Get ratio
                            Dim ratio As Decimal = CDec(dtProducts.Select(String.Format("ID = '{0}'", theRow("Product").ToString))(0)("Unit").ToString) / CommonDenominator

                            'Add Order Quntaity To running total
                            CurOrderQuantity += (CDec(theRow(curDate.ToShortDateString).ToString) * ratio)
                        Next

                        'Set Cell Value
                        BinRow(curDate.ToShortDateString) = CurOrderQuantity


                        'Calculate product stock
                        Dim CurProductStock As Decimal = 0

                        'Has the stock been entered manually, or was it edited now
                        If BinRow(String.Format("{0}|Product Stock Source", curDate.ToShortDateString)).ToString = strManuallyEntered OrElse (DateEdited <> Nothing AndAlso DateEdited = curDate AndAlso ColumnEdited = EditableColumns.ProductStock AndAlso RowEdited) Then

                            'Stock Has been entered manually, we do not want to recalculate this value
                            BinRow(String.Format("{0}|Product Stock Source", curDate.ToShortDateString)) = strManuallyEntered
                            ' The existing cell value is kept as the day's stock, and the source
                            ' is set to MANUALENTRY so later runs keep it too.
                            CurProductStock = CDec(BinRow(String.Format("{0}|Product Stock", curDate.ToShortDateString)))

                        Else

                            'Has there been a recent mass stock
                            If dtMassStockCounts.Rows IsNot Nothing AndAlso dtMassStockCounts.Rows.Count > 0 Then

                                'We only care about the most recent mass stock values
                                If curDate = Today.Date Then
                                    ' Only counts entered on the latest mass stock day, for
                                    ' products flagged as both Raw Material and Bin Product,
                                    ' contribute. Each quantity is converted to the common unit
                                    ' with the same ratio used for orders. For example, a count of
                                    ' 6 of a product with Unit 500 and CommonDenominator 1000 adds
                                    ' 3.
                                    For Each stkRow As DataRow In dtMassStockCounts.Select(String.Format("[Product Group] = '{0}' AND DateEntered = '{1}'", ProductGroup, MostRecentMassStockDate.ToString("dd/MM/yyyy HH:mm:ss")))
                                        ' Every counted product must exist in dtProducts,
                                        ' otherwise the (0) index throws.
                                        Dim ProductRow As DataRow = dtProducts.Select(String.Format("ID = '{0}'", stkRow("Product").ToString))(0)
                                        If CBool(ProductRow("Raw Material")) AndAlso CBool(ProductRow("Bin Product")) Then
                                            Dim qty As Decimal = CDec(stkRow("Quantity").ToString)
                                            Dim ratio As Decimal = CDec(ProductRow("Unit").ToString) / CommonDenominator
                                            CurProductStock += (qty * ratio)
                                        End If
                                    Next

                                    ' A total of zero or less is still written as today's stock,
                                    ' but the source is left unchanged, while a positive total
                                    ' marks the day MASSSTOCK. In both cases the previous-day
                                    ' carry below is skipped for today.
                                    If CurProductStock <= 0 Then GoTo CalcQuantity Else BinRow(String.Format("{0}|Product Stock Source", curDate.ToShortDateString)) = strMassStock
                                    GoTo CalcQuantity
                                End If

                            End If

                            'We have to get it from the last customer forecast value
                            'look for yesterdays value on current row
                            If dtValue.Columns.Contains(curDate.AddDays(-1).ToShortDateString) Then

                                ' For later days the stock is the bin row's own previous-day
                                ' stock, copied unchanged. Bin rows do not subtract waste or stock
                                ' used.
                                CurProductStock = CDec(BinRow(String.Format("{0}|Product Stock", curDate.AddDays(-1).ToShortDateString)))

                            Else

                                'Find last value from previous values table
                                Dim PrevRows() As DataRow = dtPreviousValues.Select(String.Format("Product IS NULL AND Customer IS NULL AND ProductGroup = '{0}'", ProductGroup))
                                ' Only today has no previous-day column. Its stock then comes from
                                ' the first stored bin record the previous values table holds for
                                ' the group, whatever its date, or zero when there is none.
                                If PrevRows.Count > 0 Then CurProductStock = CDec(PrevRows(0)("Product Stock"))

                            End If
                            ' The source is set to YESTERDAY even when the value came from the
                            ' previous values table.
                            BinRow(String.Format("{0}|Product Stock Source", curDate.ToShortDateString)) = strYesterday

                        End If


' Reached by GoTo from the mass stock branch and by falling through the other paths. It writes
' whichever stock value was chosen.
CalcQuantity:
                        'We should have a default / uncalculated value by now
                        BinRow(String.Format("{0}|Product Stock", curDate.ToShortDateString)) = CurProductStock

                    End If

                Next

                'We have now calculated every row, if we have not yet added to table, add it now.
                If IsExisting = False Then dtValue.Rows.Add(BinRow)

            End If


        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Writes one grid row back as fourteen forecast records, today through today+13. Each day
    ''' first loads any existing record for the product, customer and day, so Save updates it by its
    ''' ID or inserts a new one. Rows with no customer, product or group, such as the blank row, are
    ''' skipped. Every day column read here must hold a convertible value, because CDec and CBool
    ''' throw on DBNull's empty string.
    ''' </summary>
    Friend Shared Sub SaveRow(row As DataRow, CurrentUser As User)
        Try
            Dim Product As Guid = Guid.Empty : Guid.TryParse(row("Product").ToString, Product)
            Dim Customer As Guid = Guid.Empty : Guid.TryParse(row("Customer").ToString, Customer)
            Dim ProductGroup As Guid = Guid.Empty : Guid.TryParse(row("ProductGroup").ToString, ProductGroup)

            If Customer <> Guid.Empty OrElse Product <> Guid.Empty OrElse ProductGroup <> Guid.Empty Then


                For cntr As Integer = 1 To intForecastDays
                    Dim curDate As Date = Today.AddDays(cntr - 1)

                    ' For a bin row, Product and Customer are empty, so only the date is sent as a
                    ' filter when the existing record is loaded.
                    Dim EditDailyOrder As New Forecasts(Product, Customer, curDate)
                    EditDailyOrder.DateOf = curDate
                    EditDailyOrder.Customer = Customer

                    'Fields: 
                    'ID (In Database), 
                    'Customer (In DB), 
                    'Name, 
                    'Date (In DB), 
                    'Product (IN DB), 
                    'PackagingStock, 
                    'PackagingStockRollover, 
                    'ProductStock, 
                    'ProductStockRollover, 
                    'PromotionalOverride, 
                    'LastModified, 
                    'LastModifiedBy, 
                    'OrderQuantity, 
                    'ManualEntry, 
                    'TodaysTotalHarvestCount, 
                    'BinProduct, 
                    'ProductUnitOfMeasure, 
                    'ProductUnitCount, 
                    'HarvestCount (in Database)

                    EditDailyOrder.HarvestCount = CDec(row(String.Format("{0}|Harvest Count", curDate.ToShortDateString)).ToString)
                    EditDailyOrder.LastModifiedBy = CurrentUser.ID
                    ' ManualEntry is taken from the Forecast flag. ProcessForecast sets that flag
                    ' to False for days loaded from a stored record and True for computed days.
                    EditDailyOrder.ManualEntry = CBool(row(String.Format("{0}|Forecast", curDate.ToShortDateString)).ToString)
                    ' The plain date column is the order quantity.
                    EditDailyOrder.OrderQuantity = CDec(row(String.Format("{0}", curDate.ToShortDateString)).ToString)
                    EditDailyOrder.Product = Product
                    EditDailyOrder.PackagingStockRollover = CDec(row(String.Format("{0}|Rollover Packaging Stock", curDate.ToShortDateString)).ToString)
                    EditDailyOrder.ProductGroup = ProductGroup
                    ' PackagingStock and TodaysTotalHarvestCount are not set here, so each saved
                    ' record keeps the value loaded from the existing record.
                    EditDailyOrder.ProductStock = CDec(row(String.Format("{0}|Product Stock", (curDate.ToShortDateString))).ToString)
                    EditDailyOrder.ProductStockRollover = CDec(row(String.Format("{0}|Rollover Product Stock", curDate.ToShortDateString)).ToString)
                    EditDailyOrder.PromotionalOverride = CBool(row(String.Format("{0}|Promotion", curDate.ToShortDateString)).ToString)
                    EditDailyOrder.RolloverStockUsed = CDec(row(String.Format("{0}|Rollover Stock Used", curDate.ToShortDateString)).ToString)
                    EditDailyOrder.Waste = CDec(row(String.Format("{0}|Waste", curDate.ToShortDateString).ToString))
                    EditDailyOrder.ProductStockSource = CStr(row(String.Format("{0}|Product Stock Source", curDate.ToShortDateString).ToString))
                    EditDailyOrder.BinProduct = CBool(row("Bin Product").ToString)
                    ' Nothing for a Guid is Guid.Empty, so Save then leaves out the unit
                    ' parameter.
                    If row("Product Unit Of Measure") IsNot Nothing AndAlso row("Product Unit Of Measure") IsNot DBNull.Value Then EditDailyOrder.ProductUnitOfMeasure = New Guid(row("Product Unit Of Measure").ToString) Else EditDailyOrder.ProductUnitOfMeasure = Nothing
                    EditDailyOrder.ProductUnitCount = CDec(row("Product Unit Count").ToString)
                    EditDailyOrder.Yield = CDec(row("Yield").ToString)
                    EditDailyOrder.Save(CurrentUser)

                Next


            End If
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

#Region "****** SHARED FUNCTIONS TO UPDATE VALUES ONCE FORECAST IS LOADED *******"
    ''' <summary>
    ''' Calls the order and promotion calculation for every grid row, passing no edited date and
    ''' asking that existing values be kept.
    ''' </summary>
    Private Shared Sub CalculateForecastOrdersAndPromotion_AllRows()
        Try
            For Each Row As DataRow In dtValue.Rows
                CalculateForecastOrdersAndPromotions(Row, Nothing, EditableColumns.None, True)
            Next
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Calls the packaging calculation for every grid row with no edited date. Rows without a
    ''' customer or product are skipped inside it.
    ''' </summary>
    Private Shared Sub CalculateForecastPackagingStock_AllRows()
        Try
            For Each Row As DataRow In dtValue.Rows
                CalculateForecastPackagingStock(Row, Nothing, EditableColumns.None, True)
            Next
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' The Object parameter fits the ParameterizedThreadStart signature. DirectCast throws
    ''' InvalidCastException for anything other than a User, while Nothing passes through.
    ''' </summary>
    Protected Shared Sub CalculateForecastProductStock_AllRows(_CurrentUser As Object)
        Try
            Dim CurrentUser As User = DirectCast(_CurrentUser, User)

            For Each Row As DataRow In dtValue.Rows
                CalculateForecastProductStock(Row, CurrentUser, Nothing, EditableColumns.None, True)
            Next
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' For each of one customer's rows, the four passes run in a fixed order: orders and
    ''' promotions, waste, packaging stock, and then product stock. Product stock reads the previous
    ''' day's waste and rollover stock used that the waste pass has just written. The nested WaitOne
    ''' calls on Mutex_dtValue inside these passes succeed because this thread already owns the
    ''' mutex.
    ''' </summary>
    Protected Shared Sub CalculateValues_SelectedRows(_CurrentUser As Object, _drSelectedRows As Object())
        ' The calculations read the shared tables without their mutexes while other customers'
        ' threads write them, so one customer's rows are calculated at a time.
        Mutex_dtValue.WaitOne()
        Try
            Dim CurrentUser As User = CType(_CurrentUser, User)
            ' The rows arrive as Object(). The DataRow() array passed by ProcessForecast is
            ' accepted there through array covariance and converts back here without copying.
            Dim drSelectedRows = CType(_drSelectedRows, DataRow())
            If drSelectedRows IsNot Nothing Then
                For Each SelRow In drSelectedRows
                    CalculateForecastOrdersAndPromotions(SelRow, Nothing, EditableColumns.None, True)
                    CalculateForecastWaste(SelRow, CurrentUser, Nothing, True)
                    CalculateForecastPackagingStock(SelRow, Nothing, EditableColumns.None, True)
                    CalculateForecastProductStock(SelRow, CurrentUser, Nothing, EditableColumns.None, True)
                Next
            End If
        Catch ex As Exception
            Throw ex
        Finally
            Mutex_dtValue.ReleaseMutex()
        End Try
    End Sub

    ''' <summary>
    ''' Recalculates waste for every row. Rows lacking a customer or product, such as bin rows and
    ''' the blank row, are skipped inside CalculateForecastWaste.
    ''' </summary>
    Protected Shared Sub CalculateForecastWaste_AllRows(_CurrentUser As Object)
        Try
            Dim CurrentUser As User = DirectCast(_CurrentUser, User)

            For Each Row As DataRow In dtValue.Rows
                CalculateForecastWaste(Row, CurrentUser, Nothing, True)
            Next
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Propagates an edit of order quantity or promotion one week ahead. Only the day equal to
    ''' DateEdited is acted on, so a call without DateEdited changes nothing. After an order
    ''' quantity edit, that quantity is copied to the same weekday next week and marked Forecast.
    ''' After a promotion edit, next week's quantity becomes either the stored quantity from a week
    ''' before the edited day (only if that record was neither a promotional override nor manual,
    ''' otherwise zero) when the flag is on, or the edited day's own quantity when it is off. Next
    ''' week must fall inside the grid.
    ''' </summary>
    Public Shared Sub CalculateForecastOrdersAndPromotions(Row As DataRow, Optional DateEdited As Date = Nothing, Optional ColumnEdited As EditableColumns = EditableColumns.None, Optional DoNotOverideValues As Boolean = False)
        Try
            Dim ValueDate As Date
            If DateEdited <> Nothing Then ValueDate = DateEdited Else ValueDate = Today.Date
            Dim LastDayOfForecast As Date = Today.AddDays(intForecastDays)

            'No product selected
            If Row(0) Is Nothing OrElse Row(0) Is DBNull.Value Then Exit Sub

            For c As Integer = 1 To intForecastDays

                ' These values are parsed on every iteration. New Guid throws FormatException on
                ' the empty string a null Product gives, so only rows with a product must reach
                ' this point.
                Dim RollingDaySetting As Integer = CInt(Row("Rolling Days").ToString)
                Dim Product As Guid = New Guid(Row("Product").ToString)
                Dim Customer As Guid = New Guid(Row("Customer").ToString)

                ' Days run forward from ValueDate, so an edit on a later day considers only that
                ' day and the ones after it.
                Dim CurDate As Date = ValueDate.AddDays(c - 1)

                'Is this a valid column
                If dtValue.Columns.Contains(CurDate.ToShortDateString) Then

                    Dim OrderQuantity As Decimal = 0
                    Decimal.TryParse(Row(String.Format(CurDate.ToShortDateString)).ToString, OrderQuantity)

                    'Get Promotion State 
                    Dim CurPromotion As Boolean = False
                    Boolean.TryParse(Row(String.Format("{0}|Promotion", CurDate.ToShortDateString)).ToString, CurPromotion)

                    Dim CurForecast As Boolean = False
                    Boolean.TryParse(Row(String.Format("{0}|Forecast", CurDate.ToShortDateString)).ToString, CurForecast)

                    ' With DoNotOverideValues True, only days with no positive order are
                    ' considered. False considers every day.
                    If OrderQuantity <= 0 OrElse Not DoNotOverideValues Then
                        'Only the edited date inside the forecast period is processed
                        If CurDate < LastDayOfForecast AndAlso DateEdited = CurDate Then

                            If ColumnEdited = EditableColumns.Promotion OrElse ColumnEdited = EditableColumns.OrderQuantity Then

                                Dim NextWeek As Date = CurDate.AddDays(7)
                                If NextWeek < LastDayOfForecast Then

                                    'Update the week in advance
                                    If ColumnEdited = EditableColumns.OrderQuantity Then

                                        ' DateEdited = CurDate already holds inside this block, so
                                        ' the promotion and forecast flags never stop the copy.
                                        If (CurPromotion = False AndAlso CurForecast = False) OrElse DateEdited = CurDate Then
                                            If dtValue.Columns.Contains(NextWeek.ToShortDateString) Then
                                                Try
                                                    Mutex_dtValue.WaitOne()
                                                    Row(NextWeek.ToShortDateString) = OrderQuantity
                                                    Row(String.Format("{0}|Forecast", NextWeek.ToShortDateString)) = True
                                                Catch ex As Exception
                                                    Throw ex
                                                Finally
                                                    Mutex_dtValue.ReleaseMutex()
                                                End Try

                                            End If
                                        End If

                                    ElseIf ColumnEdited = EditableColumns.Promotion Then
                                        Dim OrderQTY As Decimal = 0
                                        ' Example: editing day D with the promotion turned on sets
                                        ' D+7 from the stored record of D−7, which is loaded from
                                        ' the database through the constructor.
                                        If CurPromotion Then
                                            'Get previous weeks ID and see if we have an order qty
                                            Dim PreviousWeekData As New Forecasts(Product, Customer, CurDate.AddDays(-7))
                                            If PreviousWeekData.ID <> Guid.Empty AndAlso PreviousWeekData.PromotionalOverride = False AndAlso PreviousWeekData.ManualEntry = False Then OrderQTY = PreviousWeekData.OrderQuantity
                                        Else
                                            'Get order qty for current date
                                            OrderQTY = OrderQuantity
                                        End If
                                        'Now set value
                                        If dtValue.Columns.Contains(NextWeek.ToShortDateString) Then
                                            Try
                                                Mutex_dtValue.WaitOne()
                                                Row(NextWeek.ToShortDateString) = OrderQTY
                                            Catch ex As Exception
                                                Throw ex
                                            Finally
                                                Mutex_dtValue.ReleaseMutex()
                                            End Try

                                        End If
                                    End If

                                End If

                            End If

                        End If
                    End If
                End If
            Next
        Catch ex As Exception
            Throw ex
        End Try


    End Sub

    ''' <summary>
    ''' For every row of one customer, fills each day whose order is zero from the same weekday one
    ''' week earlier, and then two weeks earlier. An earlier day inside the grid is used only if its
    ''' order is positive and it is neither a promotion nor a forecast. An earlier day outside the
    ''' grid is read from the database and used only if a stored record exists that is neither a
    ''' promotional override nor manual. _Customer must convert to a string that parses as a Guid.
    ''' </summary>
    Public Shared Sub LoadPreviousWeeksData(_Customer As Object)
        Try
            Dim Customer As New Guid(_Customer.ToString)

            For Each Row As DataRow In dtValue.Rows
                Dim custGuid As Guid : Guid.TryParse(Row("Customer").ToString, custGuid)
                If custGuid = Customer Then
                    For c As Integer = 0 To intForecastDays - 1
                        Dim CurDate As Date = Today.AddDays(c)
                        ' New Guid throws on an empty Product, so every row of the customer must
                        ' have a product.
                        Dim Product As New Guid(Row("Product").ToString)

                        'Is current date blank
                        Dim ExistingOrderQty As Decimal = 0 : Decimal.TryParse(Row(CurDate.ToShortDateString).ToString, ExistingOrderQty)
                        ' Only empty (zero) days are filled, and existing orders are never
                        ' replaced.
                        If ExistingOrderQty = 0 Then

                            'Then look at one week ago, then two ..
                            Dim WeekOneDate As Date = CurDate.AddDays(-7)

                            'A column one week previously
                            If dtValue.Columns.Contains(WeekOneDate.ToShortDateString) Then
                                ' For example, for the day ten days ahead, one week back is three
                                ' days ahead, which is a grid column. For today, one week back
                                ' lies outside the grid and is read from the database.
                                Dim WeekOneOrderQty As Decimal = 0 : Decimal.TryParse(Row(WeekOneDate.ToShortDateString).ToString, WeekOneOrderQty)
                                Dim CurPromotion As Boolean = False
                                Boolean.TryParse(Row(String.Format("{0}|Promotion", WeekOneDate.ToShortDateString)).ToString, CurPromotion)
                                Dim CurForecast As Boolean = False
                                Boolean.TryParse(Row(String.Format("{0}|Forecast", WeekOneDate.ToShortDateString)).ToString, CurForecast)


                                If WeekOneOrderQty > 0 AndAlso CurPromotion = False AndAlso CurForecast = False Then
                                    Try
                                        Mutex_dtValue.WaitOne()
                                        Row(CurDate.ToShortDateString) = WeekOneOrderQty
                                    Catch ex As Exception
                                        Throw ex
                                    Finally
                                        Mutex_dtValue.ReleaseMutex()
                                    End Try

                                End If
                            Else

                                ' Each construction opens a connection and runs the select
                                ' procedure, so each empty day early in the grid can cost up to
                                ' two database reads.
                                Dim PrevWeekData As New Forecasts(Product, custGuid, WeekOneDate)
                                If PrevWeekData.ID <> Guid.Empty AndAlso PrevWeekData.PromotionalOverride = False AndAlso PrevWeekData.ManualEntry = False Then
                                    Try
                                        Mutex_dtValue.WaitOne()
                                        Row(CurDate.ToShortDateString) = PrevWeekData.OrderQuantity
                                    Catch ex As Exception
                                        Throw ex
                                    Finally
                                        Mutex_dtValue.ReleaseMutex()
                                    End Try

                                End If

                            End If

                            ' Re-read after the week-one step, so the two-week fallback runs only
                            ' if the day is still zero.
                            Decimal.TryParse(Row(CurDate.ToShortDateString).ToString, ExistingOrderQty)
                            'Order Quantity for 1 week ago still = 0, look for the value a week ago again
                            If ExistingOrderQty = 0 Then

                                Dim WeekTwoDate As Date = WeekOneDate.AddDays(-7)

                                'A column two weeks previously
                                If dtValue.Columns.Contains(WeekTwoDate.ToShortDateString) Then
                                    Dim WeekTwoOrderQty As Decimal = 0 : Decimal.TryParse(Row(WeekTwoDate.ToShortDateString).ToString, WeekTwoOrderQty)
                                    Dim CurPromotion As Boolean = False
                                    Boolean.TryParse(Row(String.Format("{0}|Promotion", WeekTwoDate.ToShortDateString)).ToString, CurPromotion)
                                    Dim CurForecast As Boolean = False
                                    Boolean.TryParse(Row(String.Format("{0}|Forecast", WeekTwoDate.ToShortDateString)).ToString, CurForecast)


                                    If WeekTwoOrderQty > 0 AndAlso CurPromotion = False AndAlso CurForecast = False Then
                                        Try
                                            Mutex_dtValue.WaitOne()
                                            Row(CurDate.ToShortDateString) = WeekTwoOrderQty
                                        Catch ex As Exception
                                            Throw ex
                                        Finally
                                            Mutex_dtValue.ReleaseMutex()
                                        End Try

                                    End If
                                Else

                                    Dim PrevWeekData As New Forecasts(Product, custGuid, WeekTwoDate)
                                    If PrevWeekData.ID <> Guid.Empty AndAlso PrevWeekData.PromotionalOverride = False AndAlso PrevWeekData.ManualEntry = False Then
                                        Try
                                            Mutex_dtValue.WaitOne()
                                            Row(CurDate.ToShortDateString) = PrevWeekData.OrderQuantity
                                        Catch ex As Exception
                                            Throw ex
                                        Finally
                                            Mutex_dtValue.ReleaseMutex()
                                        End Try

                                    End If

                                End If
                            End If

                        End If
                    Next
                End If
            Next
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Recomputes each day's Bag Labelling (last week's order less the configured percentage) and
    ''' Todays Total Harvest Count for one customer and product row. Without DateEdited, a first
    ''' scan decides whether the row needs work: DoThisRow ends True, and the row is left untouched,
    ''' only when every day is passed over. With DateEdited, the row is always recalculated from
    ''' that day forward.
    ''' </summary>
    Public Shared Sub CalculateForecastPackagingStock(Row As DataRow, Optional DateEdited As Date = Nothing, Optional ColumnEdited As EditableColumns = EditableColumns.None, Optional DoNotOverideValues As Boolean = False)

        Dim PrevOrder As Decimal
        Dim PrevPromotion As Boolean

        Try
            If Row IsNot Nothing AndAlso dtValue.Columns IsNot Nothing AndAlso dtValue.Columns.Count > 0 Then
                Dim ValueDate As Date
                If DateEdited <> Nothing Then ValueDate = DateEdited Else ValueDate = Today.Date
                Dim LastDayOfForecast As Date = Today.AddDays(intForecastDays)
                Dim Product As Guid = Guid.Empty : Guid.TryParse(Row("Product").ToString, Product)
                Dim Customer As Guid = Guid.Empty : Guid.TryParse(Row("Customer").ToString, Customer)

                If Customer <> Guid.Empty AndAlso Product <> Guid.Empty Then

                    'We only do all the column if nothing has yet been entered, other wise we just do the affected date+1 week

                    Dim DoThisRow As Boolean = True
                    ' An unset Date equals Date.MinValue, so this is the full-row case.
                    If DateEdited = Nothing Then
                        Dim BagLabelling As Decimal
                        Dim RolloverPackagingStock As Decimal

                        For c As Integer = 0 To intForecastDays - 1
                            Dim CurDate As Date = ValueDate.AddDays(c)

                            'No point in running for dates outside the forecast
                            If CurDate >= LastDayOfForecast Then Exit For

                            'Do Harvests Exist
                            Dim CurHarvests() As DataRow = dtHarvests.Select(String.Format("Customer = '{0}' AND Product = '{1}'", Customer, Product))

                            ' The harvest check above covers every loaded harvest for the customer
                            ' and product, not just the harvests of CurDate. TryParse leaves 0 for
                            ' null packaging cells.
                            BagLabelling = 0 : Decimal.TryParse(Row(String.Format("{0}|Bag Labelling", CurDate.ToShortDateString)).ToString, BagLabelling)
                            RolloverPackagingStock = 0 : Decimal.TryParse(Row(String.Format("{0}|Rollover Packaging Stock", CurDate.ToShortDateString)).ToString, RolloverPackagingStock)
                            'Get Previous Orders
                            Dim PrevDate As Date = CurDate.AddDays(-7)

                            'Get prev date for order data
                            If dtValue.Columns.Contains(PrevDate.ToShortDateString) Then
                                ' Last week's order comes from the grid when that day is in it,
                                ' otherwise from dtPreviousValues. PrevOrder and PrevPromotion are
                                ' declared outside the loop, so when neither source has the day
                                ' they keep the previous iteration's values.
                                PrevOrder = 0 : Decimal.TryParse(Row(PrevDate.ToShortDateString).ToString, PrevOrder)
                                PrevPromotion = False : Boolean.TryParse(Row(String.Format("{0}|Promotion", PrevDate.ToShortDateString)).ToString, PrevPromotion)
                            Else

                                Dim FoundRows() As DataRow = dtPreviousValues.Select(String.Format("Customer = '{0}' AND Product = '{1}' AND Date = '{2}'", Customer, Product, PrevDate.ToString("dd/MM/yyyy HH:mm:ss")))
                                ' In a single-line If, every colon-separated statement belongs to
                                ' the Then part, so all four assignments happen only when a stored
                                ' row is found.
                                If FoundRows.Count > 0 Then PrevOrder = 0 : Decimal.TryParse(FoundRows(0)("Order Quantity").ToString, PrevOrder) : PrevPromotion = False : Boolean.TryParse(FoundRows(0)("Promotional Override").ToString, PrevPromotion)

                            End If

                            'Get prev date for bag labelling value (removal data) - if it exists in forecast use the order qty else get actual, respect promotion
                            Dim PrevWeekOrder As Decimal, PrevWeekPromotion As Boolean
                            ' The same lookup two weeks back, used only in the decision below.
                            Dim WeekBeforeDate As Date = CurDate.AddDays(-14)
                            If dtValue.Columns.Contains(WeekBeforeDate.ToShortDateString) Then
                                PrevWeekOrder = 0 : Decimal.TryParse(Row(WeekBeforeDate.ToShortDateString).ToString, PrevWeekOrder)
                                PrevWeekPromotion = CBool(Row(String.Format("{0}|Promotion", WeekBeforeDate.ToShortDateString)))
                            Else
                                Dim FoundRows() As DataRow = dtPreviousValues.Select(String.Format("Customer = '{0}' AND Product = '{1}' AND Date = '{2}'", Customer, Product, WeekBeforeDate.ToString("dd/MM/yyyy HH:mm:ss")))
                                If FoundRows.Count > 0 Then PrevWeekOrder = CDec(FoundRows(0)("Order Quantity")) : PrevWeekPromotion = CBool(FoundRows(0)("Promotional Override"))

                            End If

                            'Do we have a value we need to change?
                            If CurHarvests.Count = 0 AndAlso BagLabelling = 0 AndAlso RolloverPackagingStock = 0 Then
                                ' A day with no harvests, no packaging values, and no usable order
                                ' one or two weeks back (zero or a promotion) needs no work, so
                                ' the scan moves to the next day.
                                If PrevOrder = 0 OrElse PrevPromotion = True Then
                                    If PrevWeekOrder = 0 OrElse PrevWeekPromotion = True Then
                                        DoThisRow = True
                                        Continue For
                                    End If
                                End If
                            End If

                            ' With DoNotOverideValues True, days that already hold packaging
                            ' values are passed over as well.
                            If BagLabelling > 0 OrElse RolloverPackagingStock > 0 Then
                                If DoNotOverideValues = True Then
                                    DoThisRow = True
                                    Continue For
                                End If
                            End If

                            'Something is already present, leave all as is. 
                            DoThisRow = False
                            ' Any other day means the row has something to compute. The scan stops
                            ' and the full recalculation below runs.
                            Exit For
                        Next
                    Else
                        ' An edited date always triggers recalculation from that date forward.
                        DoThisRow = False
                    End If

                    If DoThisRow = False Then
                        Dim RollingDays As Integer = 0
                        Integer.TryParse(Row("Rolling Days").ToString, RollingDays)

                        ' Visits fourteen days from ValueDate, which is today or the edited date.
                        ' The CurDate < LastDayOfForecast test drops days past the end of the
                        ' grid.
                        For c As Integer = 1 To intForecastDays
                            Dim CurDate As Date = ValueDate.AddDays(c - 1)

                            If CurDate < LastDayOfForecast AndAlso Row(String.Format("{0}|Harvest Count", CurDate.ToShortDateString)) IsNot DBNull.Value AndAlso Row(String.Format("{0}|Bag Labelling", CurDate.ToShortDateString)) IsNot DBNull.Value Then


                                Dim PrevOrderDate As Date = CurDate.AddDays(-7)

                                Dim BaglabellingOrderQty As Decimal = 0
                                Decimal.TryParse(Row(String.Format("{0}|Bag Labelling", CurDate.ToShortDateString)).ToString, BaglabellingOrderQty)

                                'Prev Order QTy
                                Dim PrevOrderQuantity As Decimal, PrevOrderPromotion As Boolean
                                ' Last week's order comes from the grid when that column exists
                                ' and is non-null, otherwise from the stored record in
                                ' dtPreviousValues.
                                If dtValue.Columns.Contains(PrevOrderDate.ToShortDateString) AndAlso Row(PrevOrderDate.ToShortDateString) IsNot DBNull.Value Then
                                    'Existing Row, we have access to current promotion state
                                    PrevOrderQuantity = 0 : Decimal.TryParse(Row(PrevOrderDate.ToShortDateString).ToString, PrevOrderQuantity)
                                    PrevOrderPromotion = False : Boolean.TryParse(Row(String.Format("{0}|Promotion", PrevOrderDate.ToShortDateString)).ToString, PrevOrderPromotion)
                                Else

                                    Dim FoundRows() As DataRow = dtPreviousValues.Select(String.Format("Customer = '{0}' AND Product = '{1}' AND Date = '{2}'", Customer, Product, PrevOrderDate))
                                    If FoundRows.Count > 0 Then PrevOrderQuantity = 0 : Decimal.TryParse(FoundRows(0)("Order Quantity").ToString, PrevOrderQuantity) : PrevOrderPromotion = False : Boolean.TryParse(FoundRows(0)("Promotional Override").ToString, PrevOrderPromotion)
                                End If

                                Dim NewBaggingValue As Decimal = 0
                                'Update the current day
                                If CurDate <> DateEdited OrElse ColumnEdited = EditableColumns.PackagingStock Then

                                    If PrevOrderQuantity > 0 AndAlso PrevOrderPromotion = False Then
                                        ' For example, a previous order of 40 with the setting at
                                        ' 25 gives 40 × (1 − 0.25) = 30.
                                        NewBaggingValue = PrevOrderQuantity * (1 - (PrecentageOfPackagingRemoveFromForecastOrderQuantity / 100))
                                    Else
                                        ' A zero, non-promotional previous week falls back to the
                                        ' stored record from two weeks back. A promoted previous
                                        ' week gives zero.
                                        If PrevOrderQuantity = 0 AndAlso PrevOrderPromotion = False Then

                                            'Week before isn't forecasted, what about the week before that
                                            Dim DayBefore As Date = CurDate.AddDays(-14)
                                            Dim FoundRows() As DataRow = dtPreviousValues.Select(String.Format("Customer = '{0}' AND Product = '{1}' AND Date = '{2}'", Customer, Product, DayBefore))
                                            If FoundRows.Count > 0 Then
                                                PrevOrderQuantity = 0 : Decimal.TryParse(FoundRows(0)("Order Quantity").ToString, PrevOrderQuantity) : PrevOrderPromotion = False : Boolean.TryParse(FoundRows(0)("Promotional Override").ToString, PrevOrderPromotion)

                                                If PrevOrderQuantity > 0 AndAlso PrevOrderPromotion = False Then
                                                    NewBaggingValue = PrevOrderQuantity * (1 - (PrecentageOfPackagingRemoveFromForecastOrderQuantity / 100))
                                                End If
                                            Else
                                                NewBaggingValue = 0
                                            End If

                                        Else
                                            NewBaggingValue = 0
                                        End If
                                    End If

                                End If

                                ' A DataRow cell is never Nothing, since null reads as
                                ' DBNull.Value, so this write always happens.
                                If Row(String.Format("{0}|Bag Labelling", CurDate.ToShortDateString)) IsNot Nothing Then
                                    Try
                                        Mutex_dtValue.WaitOne()
                                        Row(String.Format("{0}|Bag Labelling", CurDate.ToShortDateString)) = NewBaggingValue
                                    Catch ex As Exception
                                        Throw ex
                                    Finally
                                        Mutex_dtValue.ReleaseMutex()
                                    End Try

                                End If

                                'Calculate total harvest count 
                                Dim TotalHarvestCount As Decimal = 0
                                ' Today's total harvest count is summed from a cached table named
                                ' 'date|customer|product' when one exists, otherwise from the
                                ' dtHarvests rows harvested on that day. When neither has rows,
                                ' the total is written as zero and the loop moves to the next day.
                                Dim HarvestData As DataTable = Nothing
                                If lstHarvestTables IsNot Nothing AndAlso lstHarvestTables.Count > 0 Then
                                    For Each Tbl As DataTable In lstHarvestTables
                                        If Tbl.TableName = String.Format("{0}|{1}|{2}", CurDate.ToShortDateString, Customer, Product) Then HarvestData = Tbl : Exit For
                                    Next
                                End If

                                If HarvestData Is Nothing Then
                                    ' The Harvested filter is a midnight timestamp, so only
                                    ' harvest rows stored at midnight of CurDate match.
                                    Dim CurHarvests() As DataRow = dtHarvests.Select(String.Format("Product = '{0}' AND Customer = '{1}' AND Harvested = '{2}'", Product.ToString, Customer.ToString, CurDate.ToString("dd/MM/yyyy HH:mm:ss")))
                                    If CurHarvests IsNot Nothing AndAlso CurHarvests.Count > 0 Then
                                        ' CopyToDataTable builds a new table, so the sum below
                                        ' reads a copy and dtHarvests is not changed.
                                        HarvestData = CurHarvests.CopyToDataTable
                                    Else
                                        TotalHarvestCount = 0
                                        Try
                                            Mutex_dtValue.WaitOne()
                                            Row(String.Format("{0}|Todays Total Harvest Count", CurDate.ToShortDateString)) = TotalHarvestCount
                                        Catch ex As Exception
                                            Throw ex
                                        Finally
                                            Mutex_dtValue.ReleaseMutex()
                                        End Try

                                        ' Jumps to the label just before Next, skipping the
                                        ' summing for this day.
                                        GoTo NextHarvestDate
                                    End If
                                End If

                                If HarvestData IsNot Nothing Then
                                    For Each HarvRow As DataRow In HarvestData.Rows
                                        ' CDec converts the stored object directly, so a null
                                        ' Quantity throws.
                                        TotalHarvestCount += CDec(HarvRow("Quantity"))
                                    Next

                                    'Harvest Count for Date
                                    Try
                                        Mutex_dtValue.WaitOne()
                                        Row(String.Format("{0}|Todays Total Harvest Count", CurDate.ToShortDateString)) = TotalHarvestCount
                                    Catch ex As Exception
                                        Throw ex
                                    Finally
                                        Mutex_dtValue.ReleaseMutex()
                                    End Try

                                Else

                                    Try
                                        Mutex_dtValue.WaitOne()
                                        Row(String.Format("{0}|Todays Total Harvest Count", CurDate.ToShortDateString)) = 0
                                    Catch ex As Exception
                                        Throw ex
                                    Finally
                                        Mutex_dtValue.ReleaseMutex()
                                    End Try

                                End If

                            End If

' Target of the GoTo above. Control continues with the next day.
NextHarvestDate:
                        Next
                    End If

                End If
            End If
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Sets each day's Product Stock and Product Stock Source for one customer and product row.
    ''' Without DateEdited, it only copies the stored stock, waste and rollover stock used from
    ''' dtPreviousValues for each day that has a stored record, and marks that day YESTERDAY. With
    ''' DateEdited, every grid day from today is recalculated. Manually entered or just-edited stock
    ''' is kept, and every later non-manual day is zeroed. Other days start from yesterday's stock,
    ''' add harvests rolling over from yesterday, and subtract yesterday's rollover stock used and
    ''' waste.
    ''' </summary>
    Public Shared Sub CalculateForecastProductStock(Row As DataRow, CurrentUser As User, Optional DateEdited As Date = Nothing, Optional ColumnEdited As EditableColumns = EditableColumns.None, Optional DoNotOverideValues As Boolean = False)
        Try
            If Row IsNot Nothing AndAlso dtValue.Columns IsNot Nothing AndAlso dtValue.Columns.Count > 0 Then
                'Set once the product stock of a date in this row has been entered explicitly
                Dim ProductStockSourceExplicitlySet As Boolean = False
                ' ValueDate is always today, so even with DateEdited the pass starts from today.
                Dim ValueDate As Date = Today.Date
                Dim LastDayOfForecast As Date = Today.AddDays(intForecastDays)
                Dim Product As Guid = Guid.Empty : Guid.TryParse(Row("Product").ToString, Product)
                Dim Customer As Guid = Guid.Empty : Guid.TryParse(Row("Customer").ToString, Customer)

                'Get previous days product stock
                Dim RollingDays As Integer = 0
                Integer.TryParse(Row("Rolling Days").ToString, RollingDays)

                ' Today's source. When it is MASSSTOCK, every later day follows the mass stock
                ' path below.
                Dim TSS As String = Row(String.Format("{0}|Product Stock Source", Today.Date.ToShortDateString)).ToString

                If Product <> Guid.Empty AndAlso Customer <> Guid.Empty Then
                    For c As Integer = 1 To intForecastDays
                        Dim CurDate As Date = ValueDate.AddDays(c - 1)

                        ' Both tests are the same, so this branch is taken only when no date was
                        ' edited.
                        If DateEdited = Nothing OrElse DateEdited = Nothing Then

                            'Load the stored values for the date
                            Dim PrevProductStock As Decimal, PrevWaste As Decimal, PrevRolloverStockUsed As Decimal
                            ' The stored values for the day itself, not the day before. A day
                            ' without a stored record is left as it is.
                            Dim PreviousData() As DataRow = dtPreviousValues.Select(String.Format("Customer = '{0}' AND Product = '{1}' AND Date = '{2}'", Customer, Product, CurDate.ToString("dd/MM/yyyy HH:mm:ss")))
                            If PreviousData.Count > 0 Then
                                Decimal.TryParse(PreviousData(0)("Product Stock").ToString, PrevProductStock)
                                Decimal.TryParse(PreviousData(0)("Waste").ToString, PrevWaste)
                                Decimal.TryParse(PreviousData(0)("Rollover Stock Used").ToString, PrevRolloverStockUsed)

                                Try
                                    Mutex_dtValue.WaitOne()
                                    Row(String.Format("{0}|Product Stock Source", CurDate.ToShortDateString)) = strYesterday
                                    Row(String.Format("{0}|Product Stock", CurDate.ToShortDateString)) = PrevProductStock
                                    Row(String.Format("{0}|Waste", CurDate.ToShortDateString)) = PrevWaste
                                    Row(String.Format("{0}|Rollover Stock Used", CurDate.ToShortDateString)) = PrevRolloverStockUsed
                                Catch ex As Exception
                                    Throw ex
                                Finally
                                    Mutex_dtValue.ReleaseMutex()
                                End Try
                            End If

                        ElseIf CurDate < LastDayOfForecast AndAlso dtValue.Columns.Contains(CurDate.ToShortDateString) Then


                            ' CStr of DBNull throws InvalidCastException, so every day's source
                            ' cell must hold a string. The column default YESTERDAY normally
                            ' supplies one.
                            Dim PSS As String = CStr(Row(String.Format("{0}|Product Stock Source", CurDate.ToShortDateString)))
                            'Get Previous Days Stock
                            Dim PrevProductStock As Decimal = 0, CurProductStock As Decimal = 0
                            Decimal.TryParse(Row(String.Format("{0}|Product Stock", CurDate.ToShortDateString)).ToString, CurProductStock)
                            Decimal.TryParse(Row(String.Format(CurDate.ToShortDateString)).ToString, PrevProductStock)

                            ' A day is kept as entered when its source is already MANUALENTRY or
                            ' when it is the day just edited in the Product Stock column. Its
                            ' value is written back unchanged under the new source.
                            If PSS = strManuallyEntered OrElse (CurDate = DateEdited AndAlso ColumnEdited = EditableColumns.ProductStock) Then
                                Try
                                    Mutex_dtValue.WaitOne()
                                    Row(String.Format("{0}|Product Stock Source", CurDate.ToShortDateString)) = strManuallyEntered
                                    Row(String.Format("{0}|Product Stock", CurDate.ToShortDateString)) = CurProductStock
                                Catch ex As Exception
                                    Throw ex
                                Finally
                                    Mutex_dtValue.ReleaseMutex()
                                End Try
                                ' From this day on, every later non-manual day is zeroed by the
                                ' branch below.
                                ProductStockSourceExplicitlySet = True
                            Else

                                'Stock after a manually entered date starts again from zero
                                If ProductStockSourceExplicitlySet Then
                                    Try
                                        Mutex_dtValue.WaitOne()
                                        Row(String.Format("{0}|Product Stock Source", CurDate.ToShortDateString)) = strYesterday
                                        Row(String.Format("{0}|Product Stock", CurDate.ToShortDateString)) = 0
                                    Catch ex As Exception
                                        Throw ex
                                    Finally
                                        Mutex_dtValue.ReleaseMutex()
                                    End Try

                                    ' Skips the remaining branches for this day.
                                    GoTo NextProdStockDate
                                End If

                                ' When today is MASSSTOCK, or CurDate is today, the mass stock
                                ' path applies. Today itself is never recomputed here and keeps
                                ' whatever was entered or loaded.
                                If TSS = strMassStock OrElse CurDate = Today.Date Then

                                    If CurDate <> Today.Date Then

                                        ' Only the two days after today add rolled-over harvests.
                                        ' Later days only subtract usage.
                                        If CurDate = Today.Date.AddDays(1) OrElse CurDate = Today.Date.AddDays(2) Then

                                            'Start from yesterday's stock and add the harvests that roll over into today
                                            Dim CurrentDayDefaultBinProductStockOrderDateUsedOn As Decimal = CDec(Row(String.Format("{0}|Product Stock", CurDate.AddDays(-1).ToShortDateString)))
                                            ' The harvests come from the cached tables whenever
                                            ' lstHarvestTables has any entries, even if none
                                            ' matches, in which case the table stays empty.
                                            ' Otherwise they come from the dtHarvests rows
                                            ' harvested at midnight yesterday.
                                            Dim lstHarvestData As New DataTable
                                            If lstHarvestTables IsNot Nothing AndAlso lstHarvestTables.Count > 0 Then
                                                For Each Tbl As DataTable In lstHarvestTables
                                                    If Tbl.TableName = String.Format("{0}|{1}|{2}", CurDate.AddDays(-1).ToShortDateString, Customer, Product) Then lstHarvestData = Tbl : Exit For
                                                Next
                                            ElseIf dtHarvests IsNot Nothing AndAlso dtHarvests.Rows.Count > 0 Then
                                                Dim HarvestData() As DataRow = dtHarvests.Select(String.Format("Customer = '{0}' AND Product = '{1}' AND Harvested = '{2}'", Customer, Product, CurDate.AddDays(-1).ToString("dd/MM/yyyy HH:mm:ss")))
                                                If HarvestData IsNot Nothing AndAlso HarvestData.Count > 0 Then lstHarvestData = HarvestData.CopyToDataTable
                                            End If

                                            'see if there any deductions that need to be made to the harvests
                                            For Each HarvRow As DataRow In lstHarvestData.Rows
                                                If CDate(HarvRow("Harvested").ToString) <> CurDate Then 'If a harvest was entered today, we dont want it to act as if it was 'rolled over'

                                                    Dim HarvestCounter As Decimal = CDec(HarvRow("Quantity").ToString)

                                                    Dim HarvestUseLog() As DataRow

                                                    If HarvRow("Harvested For") IsNot Nothing AndAlso HarvRow("Harvested For") IsNot DBNull.Value Then
                                                        HarvestUseLog = dtHarvestUseLogs.Select(String.Format("HarvestProduct = '{0}' AND HarvestCustomer = '{1}' AND HarvestDate = '{2}' AND HarvestedFor = '{3}'", Product, Customer, HarvRow("Harvested").ToString, HarvRow("Harvested For").ToString))
                                                    Else
                                                        HarvestUseLog = dtHarvestUseLogs.Select(String.Format("HarvestProduct = '{0}' AND HarvestCustomer = '{1}' AND HarvestDate = '{2}' AND HarvestedFor IS NULL", Product, Customer, HarvRow("Harvested").ToString))
                                                    End If

                                                    If HarvestUseLog IsNot Nothing AndAlso HarvestUseLog.Count > 0 Then
                                                        For Each theRow In HarvestUseLog
                                                            If theRow("OrderDateUsedOn") IsNot Nothing AndAlso theRow("OrderDateUsedOn") IsNot DBNull.Value Then

                                                                'Only deduct uses from before yesterday
                                                                If CDate(theRow("OrderDateUsedOn").ToString) < CurDate.AddDays(-1) Then
                                                                    ' Only uses logged before yesterday are deducted.
                                                                    ' For example, a harvest of 50 with logged uses of
                                                                    ' 10 two days ago and 15 yesterday adds 40 to the
                                                                    ' stock.
                                                                    HarvestCounter -= CDec(theRow("QuantityUsed").ToString)
                                                                End If
                                                            End If
                                                        Next
                                                    End If

                                                    'Add the remaining harvest quantity to the stock
                                                    CurrentDayDefaultBinProductStockOrderDateUsedOn += HarvestCounter
                                                End If
                                            Next

                                            Dim CurDateOnRollingStock As Decimal = CDec(Row(String.Format("{0}|Rollover Stock Used", CurDate.AddDays(-1).ToShortDateString)))
                                            Dim CurDateWasteOnRollingStock As Decimal = CDec(Row(String.Format("{0}|Waste", CurDate.AddDays(-1).ToShortDateString)))
                                            ' For example, yesterday's stock of 20 plus 40
                                            ' rolled-over harvest, less rollover stock used of 25
                                            ' and waste of 5, gives 30. A negative result is
                                            ' stored as 0.
                                            Dim CalcProductStock As Decimal = CurrentDayDefaultBinProductStockOrderDateUsedOn - (CurDateOnRollingStock + CurDateWasteOnRollingStock)
                                            If CalcProductStock < 0 Then CalcProductStock = 0

                                            Try
                                                Mutex_dtValue.WaitOne()
                                                Row(String.Format("{0}|Product Stock", CurDate.ToShortDateString)) = CalcProductStock
                                            Catch ex As Exception
                                                Throw ex
                                            Finally
                                                Mutex_dtValue.ReleaseMutex()
                                            End Try

                                        Else

                                            PrevProductStock = CDec(Row(String.Format("{0}|Product Stock", CurDate.AddDays(-1).ToShortDateString)))
                                            Dim CurDateRolloverStockUsed As Decimal = CDec(Row(String.Format("{0}|Rollover Stock Used", CurDate.AddDays(-1).ToShortDateString)))
                                            Dim CurDateWaste As Decimal = CDec(Row(String.Format("{0}|Waste", CurDate.AddDays(-1).ToShortDateString)))

                                            ' Later days subtract yesterday's rollover stock used
                                            ' and waste from yesterday's stock, with no harvests
                                            ' added and no floor at zero.
                                            Dim CalcProductStock As Decimal = PrevProductStock - (CurDateRolloverStockUsed + CurDateWaste)
                                            Try
                                                Mutex_dtValue.WaitOne()
                                                Row(String.Format("{0}|Product Stock", CurDate.ToShortDateString)) = CalcProductStock
                                            Catch ex As Exception
                                                Throw ex
                                            Finally
                                                Mutex_dtValue.ReleaseMutex()
                                            End Try

                                        End If
                                    End If

                                Else

                                    ' Non-mass-stock days are recalculated only when their source
                                    ' is YESTERDAY. A MASSSTOCK source on a later day leaves its
                                    ' value as it is.
                                    If PSS = strYesterday Then

                                        Dim YesterdayDay As Date = CurDate.AddDays(-1)
                                        Dim YesterdayProductStock As Decimal = 0, YesterdayWaste As Decimal = 0, YesterdayRolloverStockUsed As Decimal = 0

                                        'Get yesterdays product stock, waste and rollover stock used
                                        If dtValue.Columns.Contains(YesterdayDay.ToShortDateString) Then
                                            ' Yesterday's figures come from the grid when its
                                            ' column exists, otherwise from the stored record in
                                            ' dtPreviousValues, and default to zero.
                                            Decimal.TryParse(Row(String.Format("{0}|Product Stock", YesterdayDay.ToShortDateString)).ToString, YesterdayProductStock)
                                            Decimal.TryParse(Row(String.Format("{0}|Waste", YesterdayDay.ToShortDateString)).ToString, YesterdayWaste)
                                            Decimal.TryParse(Row(String.Format("{0}|Rollover Stock Used", YesterdayDay.ToShortDateString)).ToString, YesterdayRolloverStockUsed)
                                        Else
                                            'Get from previous values data table
                                            Dim FoundRows() As DataRow = dtPreviousValues.Select(String.Format("Customer = '{0}' AND Product = '{1}' AND Date = '{2}'", Customer, Product, YesterdayDay.ToString("dd/MM/yyyy HH:mm:ss")))
                                            If FoundRows.Count > 0 Then
                                                Decimal.TryParse(FoundRows(0)("Product Stock").ToString, YesterdayProductStock)
                                                Decimal.TryParse(FoundRows(0)("Waste").ToString, YesterdayWaste)
                                                Decimal.TryParse(FoundRows(0)("Rollover Stock Used").ToString, YesterdayRolloverStockUsed)
                                            Else
                                                YesterdayProductStock = 0
                                                YesterdayWaste = 0
                                                YesterdayRolloverStockUsed = 0
                                            End If
                                        End If

                                        'Get Harvests
                                        If CurDate = Today.Date.AddDays(2) OrElse CurDate = Today.Date.AddDays(1) Then

                                            Dim DayHarvestData As New DataTable
                                            If lstHarvestTables IsNot Nothing AndAlso lstHarvestTables.Count > 0 Then
                                                For Each Tbl As DataTable In lstHarvestTables
                                                    If Tbl.TableName = String.Format("{0}|{1}|{2}", CurDate.AddDays(-1).ToShortDateString, Customer, Product) Then DayHarvestData = Tbl : Exit For
                                                Next
                                            ElseIf dtHarvests IsNot Nothing AndAlso dtHarvests.Rows.Count > 0 Then
                                                Dim CurHarvests() As DataRow = dtHarvests.Select(String.Format("Customer = '{0}' AND Product = '{1}' AND Harvested = '{2}'", Customer, Product, CurDate.AddDays(-1).ToString("dd/MM/yyyy HH:mm:ss")))
                                                If CurHarvests IsNot Nothing AndAlso CurHarvests.Count > 0 Then DayHarvestData = CurHarvests.CopyToDataTable
                                            End If

                                            'update harvest stock
                                            For Each HarvRow As DataRow In DayHarvestData.Rows
                                                If CDate(HarvRow("Harvested").ToString) <> CurDate Then 'If a harvest was entered today, we dont want it to act as if it was 'rolled over'
                                                    Dim HarvestCounter As Decimal = CDec(HarvRow("Quantity").ToString)

                                                    Dim HarvestUseLog() As DataRow
                                                    If HarvRow("Harvested For") IsNot Nothing AndAlso HarvRow("Harvested For") IsNot DBNull.Value Then
                                                        HarvestUseLog = dtHarvestUseLogs.Select(String.Format("HarvestProduct = '{0}' AND HarvestCustomer = '{1}' AND HarvestDate = '{2}' AND HarvestedFor = '{3}'", Product, Customer, HarvRow("Harvested").ToString, HarvRow("Harvested For").ToString))
                                                    Else
                                                        HarvestUseLog = dtHarvestUseLogs.Select(String.Format("HarvestProduct = '{0}' AND HarvestCustomer = '{1}' AND HarvestDate = '{2}' AND HarvestedFor IS NULL", Product, Customer, HarvRow("Harvested").ToString))
                                                    End If

                                                    If HarvestUseLog IsNot Nothing AndAlso HarvestUseLog.Count > 0 Then
                                                        For Each theRow In HarvestUseLog
                                                            If theRow("OrderDateUsedOn") IsNot Nothing AndAlso theRow("OrderDateUsedOn") IsNot DBNull.Value Then
                                                                Dim OrderDateUsedOn As Date = CDate(theRow("OrderDateUsedOn").ToString)
                                                                ' For example, for tomorrow, uses logged for today
                                                                ' or tomorrow stay in the harvest, uses on earlier
                                                                ' days are deducted, and uses after tomorrow are
                                                                ' ignored.
                                                                If OrderDateUsedOn <= CurDate Then 'Is use is before or on curdate
                                                                    If OrderDateUsedOn = CurDate.AddDays(-1) OrElse OrderDateUsedOn = CurDate Then
                                                                        'Uses on yesterday or today are not deducted
                                                                        HarvestCounter = HarvestCounter
                                                                    Else
                                                                        HarvestCounter -= CDec(theRow("QuantityUsed").ToString)
                                                                    End If
                                                                End If
                                                            End If
                                                        Next
                                                    End If
                                                    'Add the remaining harvest quantity to the stock
                                                    YesterdayProductStock += HarvestCounter
                                                End If
                                            Next

                                        End If

                                        ' For example, a stock of 30 with rollover stock used 12
                                        ' and waste 8 gives 10. If used plus waste reaches 30 or
                                        ' more, the day starts at zero.
                                        If YesterdayRolloverStockUsed + YesterdayWaste < YesterdayProductStock Then

                                            'End result after adding harvests, after waste and rollover
                                            'is the total starting stock amount for the day
                                            YesterdayProductStock -= (YesterdayRolloverStockUsed + YesterdayWaste)

                                        Else
                                            YesterdayProductStock = 0
                                        End If

                                        Try
                                            Mutex_dtValue.WaitOne()
                                            Row(String.Format("{0}|Product Stock Source", CurDate.ToShortDateString)) = strYesterday
                                            Row(String.Format("{0}|Product Stock", CurDate.ToShortDateString)) = YesterdayProductStock
                                        Catch ex As Exception
                                            Throw ex
                                        Finally
                                            Mutex_dtValue.ReleaseMutex()
                                        End Try

                                    End If
                                End If

                            End If

                        End If
' Target of the GoTo for zeroed days. It sits before Next, so control continues with the following
' day.
NextProdStockDate:
                    Next
                End If
            End If
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Allocates mass stock counts and harvests against one customer and product row's daily
    ''' orders, and derives each day's Waste, Harvest Count and Rollover Stock Used. First it clears
    ''' the row's earlier allocations: its harvest use log rows are removed, its harvests' Quantity
    ''' Used is reset, and the in-memory use log quantities are taken off each count's
    ''' ForecastQuantityUsed. Then, when Rolling Days is above zero, each day consumes mass stock
    ''' first and then harvests, one harvested-for day at a time, logging every use.
    ''' </summary>
    Public Shared Sub CalculateForecastWaste(Row As DataRow, CurrentUser As User, Optional DateEdited As Date = Nothing, Optional DoNotOverideValues As Boolean = False)
        Try
            If Row IsNot Nothing AndAlso dtValue.Columns IsNot Nothing AndAlso dtValue.Columns.Count > 0 Then
                ' Set on the first manually entered day. From then on every later day takes the
                ' manual branch, whatever its own source.
                Dim ProductStockAlreadySetToManualEntry As Boolean = False
                Dim ValueDate As Date : ValueDate = Today.Date
                Dim LastDayOfForecast As Date : LastDayOfForecast = Today.AddDays(intForecastDays)

                Dim ProductGuid As Guid = Guid.Empty : Guid.TryParse(Row("Product").ToString, ProductGuid)
                Dim CustomerGuid As Guid = Guid.Empty : Guid.TryParse(Row("Customer").ToString, CustomerGuid)
                Dim RollingDays As Integer = 0 : Integer.TryParse(Row("Rolling Days").ToString, RollingDays)

                If ProductGuid <> Guid.Empty AndAlso CustomerGuid <> Guid.Empty Then

                    'Remove Existing Harvest Uses 
                    Dim HarvestUseLogRows() As DataRow = dtHarvestUseLogs.Select(String.Format("HarvestCustomer = '{0}' AND HarvestProduct = '{1}'", CustomerGuid, ProductGuid))
                    ' ToList copies the matches first, so removing rows from dtHarvestUseLogs does
                    ' not disturb the loop.
                    If HarvestUseLogRows IsNot Nothing AndAlso HarvestUseLogRows.Count > 0 Then
                        For Each theRow In HarvestUseLogRows.ToList
                            Try
                                Mutex_dtHarvestUseLogs.WaitOne()
                                dtHarvestUseLogs.Rows.Remove(theRow)
                                theRow.Delete()
                            Catch ex As Exception
                                Throw ex
                            Finally
                                Mutex_dtHarvestUseLogs.ReleaseMutex()
                            End Try
                        Next
                    End If

                    ' Quantity Used on this customer and product's harvests is reset to zero. The
                    ' allocation below writes it again.
                    Dim ProductHarvest() As DataRow = dtHarvests.Select(String.Format("Customer = '{0}' AND Product = '{1}'", CustomerGuid, ProductGuid))
                    For Each HarvestRow In ProductHarvest
                        Try
                            Mutex_dtHarvests.WaitOne()
                            HarvestRow("Quantity Used") = 0
                        Catch ex As Exception
                            Throw ex
                        Finally
                            Mutex_dtHarvests.ReleaseMutex()
                        End Try
                    Next


                    'Also reset any tmp table data 
                    If lstHarvestTables IsNot Nothing AndAlso lstHarvestTables.Count > 0 Then
                        For Each Tbl In lstHarvestTables
                            For c As Int16 = 0 To 1
                                ' c is 0 and 1, so the cached tables for today and tomorrow are
                                ' reset the same way.
                                If Tbl.TableName = String.Format("{0}|{1}|{2}", Today.AddDays(c).ToShortDateString, CustomerGuid, ProductGuid) Then
                                    For Each HarvestRow As DataRow In Tbl.Rows
                                        Try
                                            Mutex_lstHarvestTables.WaitOne()
                                            HarvestRow("Quantity Used") = 0
                                        Catch ex As Exception
                                            Throw ex
                                        Finally
                                            Mutex_lstHarvestTables.ReleaseMutex()
                                        End Try
                                    Next
                                End If

                            Next
                        Next
                    End If

                    'Remove existing forecast usage against mass stock count values
                    Dim ForecastCurrentStockUsed() As DataRow = dtMassStockCounts.Select(String.Format("Product = '{0}' AND Customer = '{1}' AND (DepotDayDate >= '{2}' OR DepotDayDate IS NULL) AND DateEntered = '{3}'", ProductGuid, CustomerGuid, ValueDate.ToString("dd/MM/yyyy HH:mm:ss"), MostRecentMassStockDate.ToString("dd/MM/yyyy HH:mm:ss")))

                    ' For latest-day counts of this customer and product whose depot day is today
                    ' or later, or unset, the quantities in lstMassStockUseLog for that count are
                    ' taken back off ForecastQuantityUsed. The matched entries are dropped so the
                    ' allocation can rebuild them. For example, a count with ForecastQuantityUsed
                    ' 30 and logs of 10 and 5 is reset to 15.
                    If ForecastCurrentStockUsed IsNot Nothing AndAlso ForecastCurrentStockUsed.Count > 0 Then
                        For Each theRow In ForecastCurrentStockUsed.ToList
                            ' Reading a deleted row's fields throws
                            ' DeletedRowInaccessibleException, so deleted rows are skipped.
                            If theRow.RowState <> DataRowState.Deleted Then
                                Dim OriginalQtyUsed As Decimal = 0 : Decimal.TryParse(theRow("ForecastQuantityUsed").ToString, OriginalQtyUsed)
                                Dim ID As Guid = New Guid(theRow("ID").ToString)

                                'Has an actual deduction been made from a mass stock count already
                                Dim TotalQuantityUsed As Decimal = 0
                                ' ToList iterates a snapshot, so entries can be removed from the
                                ' list inside the loop.
                                For Each Log In lstMassStockUseLog.ToList
                                    If Log.MassStock = ID Then
                                        TotalQuantityUsed += Log.QuantityUsed
                                        Log.QuantityUsed = 0
                                        lstMassStockUseLog.Remove(Log)
                                    End If
                                Next

                                Try
                                    Mutex_dtMassStockCounts.WaitOne()
                                    theRow("ForecastQuantityUsed") = OriginalQtyUsed - TotalQuantityUsed
                                Catch ex As Exception
                                    Throw ex
                                Finally
                                    Mutex_dtMassStockCounts.ReleaseMutex()
                                End Try

                            End If
                        Next
                    End If

                    'Use up mass stock counts and harvests against the order quantities
                    If RollingDays > 0 Then
                        ' Rows with zero rolling days get no allocation, and their waste, harvest
                        ' count and rollover stock used are left as they are.
                        For c As Integer = 1 To intForecastDays

                            Dim CurDate As Date : CurDate = ValueDate.AddDays(c - 1)

                            'Do we have a manually entered value for Product Stock
                            If Not Row(String.Format("{0}|Product Stock Source", CurDate.ToShortDateString)).ToString = strManuallyEntered AndAlso Not ProductStockAlreadySetToManualEntry Then

                                Dim RollingDaysToProcess As Date = CurDate.AddDays(RollingDays)

                                ' NewOrderQuantity starts as the day's order and shrinks as stock
                                ' is allocated. NewWaste, TotalHarvestCount and TotalUsed add up
                                ' over every harvested-for pass of the day.
                                Dim NewOrderQuantity As Decimal = 0
                                Dim NewWaste As Decimal = 0
                                Dim TotalHarvestCount As Decimal = 0
                                Decimal.TryParse(Row(String.Format(CurDate.ToShortDateString)).ToString, NewOrderQuantity)

                                'Harvests that can be used on the current date
                                Dim CurrentHarvests As Collections.Generic.List(Of DataTable) = GetUsableHarvests(CurDate, CustomerGuid, ProductGuid)
                                Dim TotalUsed As Decimal = 0

                                'Loop through the rolling days, the last pass handles stock without a date it was harvested for
                                For v As Integer = 0 To RollingDays + 1
                                    Dim HarvestedFor As Date?
                                    ' For example, with RollingDays 2, v runs from 0 to 3. That
                                    ' gives passes for CurDate, CurDate+1 and CurDate+2, then one
                                    ' pass with no harvested-for date.
                                    If v <= RollingDays Then HarvestedFor = CurDate.AddDays(v) Else HarvestedFor = Nothing

                                    Dim CurrentProductStock As Decimal = 0 : Decimal.TryParse(Row(String.Format("{0}|Product Stock", CurDate.ToShortDateString)).ToString, CurrentProductStock)
                                    Dim UsedFromMassStock As Decimal = 0
                                    Dim TodaysStockSource As String = Row(String.Format("{0}|Product Stock Source", Today.Date.ToShortDateString)).ToString
                                    Dim CurrentStockSource As String = Row(String.Format("{0}|Product Stock Source", CurDate.ToShortDateString)).ToString

                                    'Get the mass stock counts for the date
                                    Dim MassStockRows() As DataRow
                                    If HarvestedFor.HasValue Then
                                        Try
                                            Mutex_dtMassStockCounts.WaitOne()
                                            ' Counts are matched on the depot day equal to the
                                            ' harvested-for day and on the latest entry day.
                                            MassStockRows = dtMassStockCounts.Select(String.Format("Customer = '{0}' AND Product = '{1}' AND DepotDayDate = '{2}' AND DateEntered = '{3}'", CustomerGuid, ProductGuid, HarvestedFor.Value.ToString("dd/MM/yyyy HH:mm:ss"), MostRecentMassStockDate.ToString("dd/MM/yyyy HH:mm:ss")))
                                        Catch ex As Exception
                                            Throw ex
                                        Finally
                                            Mutex_dtMassStockCounts.ReleaseMutex()
                                        End Try
                                    Else
                                        Try
                                            Mutex_dtMassStockCounts.WaitOne()
                                            ' The undated pass matches counts that have no depot
                                            ' day.
                                            MassStockRows = dtMassStockCounts.Select(String.Format("Customer = '{0}' AND Product = '{1}' AND DepotDayDate IS NULL AND DateEntered = '{2}'", CustomerGuid, ProductGuid, MostRecentMassStockDate.ToString("dd/MM/yyyy HH:mm:ss")))
                                        Catch ex As Exception
                                            Throw ex
                                        Finally
                                            Mutex_dtMassStockCounts.ReleaseMutex()
                                        End Try
                                    End If

                                    If MassStockRows IsNot Nothing AndAlso MassStockRows.Count > 0 Then
                                        For Each MassStockRow As DataRow In MassStockRows
                                            ' Each count's available quantity (Quantity −
                                            ' ForecastQuantityUsed) is taken off the order,
                                            ' floored at zero. The amount actually taken is logged
                                            ' and added to ForecastQuantityUsed. For example, with
                                            ' an order of 20 and a count of 50 that already has 35
                                            ' used, 15 is available, the order drops to 5, 15 is
                                            ' used, and ForecastQuantityUsed becomes 50.
                                            Dim QuantityBefore As Decimal = NewOrderQuantity
                                            Dim MassStockQuantity As Decimal = 0 : Decimal.TryParse(MassStockRow("Quantity").ToString, MassStockQuantity)
                                            Dim ForecastQuantityUsed As Decimal = 0 : Decimal.TryParse(MassStockRow("ForecastQuantityUsed").ToString, ForecastQuantityUsed)
                                            Dim AvailableQuantity As Decimal = 0
                                            AvailableQuantity = MassStockQuantity - ForecastQuantityUsed
                                            Dim DepotDayDate As Date = Date.MinValue : Date.TryParse(MassStockRow("DepotDayDate").ToString, DepotDayDate)

                                            'Deduct the available mass stock from the order
                                            NewOrderQuantity -= AvailableQuantity
                                            If NewOrderQuantity < 0 Then NewOrderQuantity = 0
                                            UsedFromMassStock = (QuantityBefore - NewOrderQuantity)

                                            If UsedFromMassStock > 0 Then
                                                Dim UseLog As New MassStock_Use_Log
                                                Dim MassStockID As New Guid(MassStockRow("ID").ToString)
                                                For Each ExistingLog In lstMassStockUseLog.ToList
                                                    ' An existing entry is matched on count ID and
                                                    ' the day used, CurDate, as a new entry below is
                                                    ' stamped.
                                                    If ExistingLog.MassStock = MassStockID AndAlso ExistingLog.DateUsed = CurDate Then
                                                        UseLog = ExistingLog
                                                        Try
                                                            Mutex_lstMassStockuseLog.WaitOne()
                                                            ' The matched entry is removed here and re-added
                                                            ' below with its new quantity.
                                                            lstMassStockUseLog.Remove(ExistingLog)
                                                        Catch ex As Exception
                                                            Throw ex
                                                        Finally
                                                            Mutex_lstMassStockuseLog.ReleaseMutex()
                                                        End Try
                                                        Exit For
                                                    End If
                                                Next

                                                ' A matched entry keeps its keys. Its quantity is
                                                ' replaced with this use, not added to.
                                                If UseLog.MassStock = Guid.Empty Then
                                                    UseLog.Customer = CustomerGuid
                                                    UseLog.DateUsed = CurDate
                                                    UseLog.MassStock = MassStockID
                                                    UseLog.Product = ProductGuid
                                                End If
                                                UseLog.QuantityUsed = UsedFromMassStock
                                                Try
                                                    Mutex_lstMassStockuseLog.WaitOne()
                                                    lstMassStockUseLog.Add(UseLog)
                                                Catch ex As Exception
                                                    Throw ex
                                                Finally
                                                    Mutex_lstMassStockuseLog.ReleaseMutex()
                                                End Try
                                            End If

                                            ForecastQuantityUsed += UsedFromMassStock
                                            Try
                                                Mutex_dtMassStockCounts.WaitOne()
                                                MassStockRow("ForecastQuantityUsed") = ForecastQuantityUsed
                                            Catch ex As Exception
                                                Throw ex
                                            Finally
                                                Mutex_dtMassStockCounts.ReleaseMutex()
                                            End Try

                                            'Mass stock left over on its depot day is waste
                                            If HarvestedFor.HasValue AndAlso CurDate = HarvestedFor.Value AndAlso DepotDayDate <> Date.MinValue AndAlso DepotDayDate = HarvestedFor.Value Then
                                                ' Only on the depot day itself, and only in passes
                                                ' with a harvested-for date, does whatever remains
                                                ' of the count become waste. In the example above,
                                                ' 50 − 50 leaves no waste.
                                                NewWaste += (MassStockQuantity - ForecastQuantityUsed)
                                            End If
                                            ' TotalUsed counts stock drawn from both mass stock
                                            ' and harvests, and is stored as the day's Rollover
                                            ' Stock Used.
                                            TotalUsed += UsedFromMassStock
                                        Next
                                    End If

                                    'Use the harvests of the mass stock date and the day after
                                    For HarvestOffset As Integer = 0 To -1 Step -1
                                        ' Offsets 0 and −1 give AddDays(0) and AddDays(1), meaning
                                        ' the latest mass stock day and the day after, or today
                                        ' and tomorrow when no count exists.
                                        Dim UsedFromHarvest As Decimal = 0
                                        Dim HarvestDate As Date
                                        If MostRecentMassStockDate <> Date.MinValue AndAlso MostRecentMassStockDate <> Nothing Then
                                            HarvestDate = MostRecentMassStockDate.AddDays(-HarvestOffset)
                                        Else
                                            HarvestDate = Today.Date.AddDays(-HarvestOffset)
                                        End If

                                        Dim HarvestData As DataTable = Nothing
                                        If CurrentHarvests IsNot Nothing Then
                                            For Each HarvestTable In CurrentHarvests
                                                ' Only harvest tables returned by GetUsableHarvests,
                                                ' covering the ten days before CurDate up to
                                                ' CurDate, can be used. They are matched by table
                                                ' name.
                                                If HarvestTable.TableName = String.Format("{0}|{1}|{2}", HarvestDate.ToShortDateString, CustomerGuid, ProductGuid) Then
                                                    HarvestData = HarvestTable
                                                    Exit For
                                                End If
                                            Next
                                        End If

                                        If HarvestData IsNot Nothing Then
                                            Dim HarvestRows() As DataRow
                                            If HarvestedFor.HasValue Then
                                                ' Only the first harvest row for this harvest day
                                                ' and harvested-for day (or null) is used.
                                                HarvestRows = HarvestData.Select(String.Format("Harvested = '{0}' AND [Harvested For] = '{1}'", HarvestDate.ToString("dd/MM/yyyy HH:mm:ss"), HarvestedFor.Value.ToString("dd/MM/yyyy HH:mm:ss")))
                                            Else
                                                HarvestRows = HarvestData.Select(String.Format("Harvested = '{0}' AND [Harvested For] IS NULL", HarvestDate.ToString("dd/MM/yyyy HH:mm:ss")))
                                            End If

                                            Dim FoundHarvest As DataRow = Nothing
                                            If HarvestRows IsNot Nothing AndAlso HarvestRows.Count > 0 Then FoundHarvest = HarvestRows(0)

                                            Dim UsedLogRows() As DataRow
                                            If HarvestedFor.HasValue Then
                                                UsedLogRows = dtHarvestUseLogs.Select(String.Format("HarvestDate = '{0}' AND HarvestedFor = '{1}' AND HarvestProduct = '{2}' AND HarvestCustomer = '{3}'", HarvestDate.ToString("dd/MM/yyyy HH:mm:ss"), HarvestedFor.Value.ToString("dd/MM/yyyy HH:mm:ss"), ProductGuid, CustomerGuid))
                                            Else
                                                UsedLogRows = dtHarvestUseLogs.Select(String.Format("HarvestDate = '{0}' AND HarvestedFor IS NULL AND HarvestProduct = '{1}' AND HarvestCustomer = '{2}'", HarvestDate.ToString("dd/MM/yyyy HH:mm:ss"), ProductGuid, CustomerGuid))
                                            End If

                                            Dim QuantityUsed As Decimal = 0
                                            ' Adds up the uses of this harvest already logged
                                            ' during this call, from earlier days or passes. The
                                            ' total is then capped at the harvest quantity.
                                            For Each UsedLog In UsedLogRows.ToList
                                                QuantityUsed += CDec(UsedLog("QuantityUsed").ToString)
                                            Next

                                            ' When no harvest row matches, the logged uses are
                                            ' read but nothing is allocated.
                                            If FoundHarvest IsNot Nothing Then
                                                Dim HarvestQuantity As Decimal = 0 : Decimal.TryParse(FoundHarvest("Quantity").ToString, HarvestQuantity)
                                                If QuantityUsed > HarvestQuantity Then QuantityUsed = HarvestQuantity

                                                ' For example, with a harvest of 30, 10 already
                                                ' logged and an order of 25, the remaining 20 is all
                                                ' used and the order drops to 5. The harvest's used
                                                ' total becomes 30, and the full 30 is added to the
                                                ' day's harvest count.
                                                If NewOrderQuantity > 0 AndAlso NewOrderQuantity >= (HarvestQuantity - QuantityUsed) Then
                                                    'The whole remaining harvest is used
                                                    UsedFromHarvest = HarvestQuantity - QuantityUsed
                                                    NewOrderQuantity -= (HarvestQuantity - QuantityUsed)
                                                    QuantityUsed = HarvestQuantity
                                                    TotalHarvestCount += QuantityUsed

                                                    Dim ExistingUseLogs() As DataRow
                                                    If HarvestedFor.HasValue Then
                                                        Try
                                                            Mutex_dtHarvestUseLogs.WaitOne()
                                                            ExistingUseLogs = dtHarvestUseLogs.Select(String.Format("HarvestDate = '{0}' AND HarvestedFor = '{1}' AND OrderDateUsedOn = '{2}' AND HarvestProduct = '{3}' AND HarvestCustomer = '{4}'", HarvestDate.ToString("dd/MM/yyyy HH:mm:ss"), HarvestedFor.Value.ToString("dd/MM/yyyy HH:mm:ss"), CurDate.ToString("dd/MM/yyyy HH:mm:ss"), ProductGuid, CustomerGuid))
                                                        Catch ex As Exception
                                                            Throw ex
                                                        Finally
                                                            Mutex_dtHarvestUseLogs.ReleaseMutex()
                                                        End Try
                                                    Else
                                                        Try
                                                            Mutex_dtHarvestUseLogs.WaitOne()
                                                            ExistingUseLogs = dtHarvestUseLogs.Select(String.Format("HarvestDate = '{0}' AND HarvestedFor IS NULL AND OrderDateUsedOn = '{1}' AND HarvestProduct = '{2}' AND HarvestCustomer = '{3}'", HarvestDate.ToString("dd/MM/yyyy HH:mm:ss"), CurDate.ToString("dd/MM/yyyy HH:mm:ss"), ProductGuid, CustomerGuid))
                                                        Catch ex As Exception
                                                            Throw ex
                                                        Finally
                                                            Mutex_dtHarvestUseLogs.ReleaseMutex()
                                                        End Try
                                                    End If

                                                    Dim UseLogRow As DataRow
                                                    ' An existing log row for the same harvest and order
                                                    ' day is removed and re-added with the new total, so
                                                    ' it is updated rather than duplicated.
                                                    If ExistingUseLogs.Count > 0 Then
                                                        UseLogRow = ExistingUseLogs(0)
                                                        Try
                                                            Mutex_dtHarvestUseLogs.WaitOne()
                                                            dtHarvestUseLogs.Rows.Remove(UseLogRow)
                                                        Catch ex As Exception
                                                            Throw ex
                                                        Finally
                                                            Mutex_dtHarvestUseLogs.ReleaseMutex()
                                                        End Try
                                                    Else
                                                        UseLogRow = dtHarvestUseLogs.NewRow
                                                        ' New log rows carry an empty ID.
                                                        UseLogRow("ID") = Guid.Empty
                                                        UseLogRow("HarvestProduct") = ProductGuid
                                                        UseLogRow("HarvestCustomer") = CustomerGuid
                                                        UseLogRow("HarvestDate") = HarvestDate
                                                        If HarvestedFor.HasValue Then UseLogRow("HarvestedFor") = HarvestedFor.Value Else UseLogRow("HarvestedFor") = DBNull.Value
                                                        UseLogRow("OrderDateUsedOn") = CurDate
                                                    End If
                                                    UseLogRow("QuantityUsed") = QuantityUsed
                                                    Try
                                                        Mutex_dtHarvestUseLogs.WaitOne()
                                                        dtHarvestUseLogs.Rows.Add(UseLogRow)
                                                    Catch ex As Exception
                                                        Throw ex
                                                    Finally
                                                        Mutex_dtHarvestUseLogs.ReleaseMutex()
                                                    End Try

                                                ElseIf NewOrderQuantity > 0 AndAlso (HarvestQuantity - QuantityUsed) > 0 Then
                                                    'Only part of the remaining harvest is used
                                                    Dim Leftover As Decimal = (HarvestQuantity - QuantityUsed) - NewOrderQuantity
                                                    ' For example, with a harvest of 30, 10 already
                                                    ' logged and an order of 5, the 5 is taken and
                                                    ' logged. The leftover 15 counts as waste only when
                                                    ' CurDate is the harvested-for day. Comparing with a
                                                    ' Date? that has no value yields Nothing, which If
                                                    ' treats as False.
                                                    If CurDate = HarvestedFor Then
                                                        NewWaste += Leftover
                                                        TotalHarvestCount += Leftover
                                                    Else
                                                        NewWaste += 0
                                                    End If
                                                    QuantityUsed = NewOrderQuantity
                                                    Dim QuantityTaken As Decimal = NewOrderQuantity
                                                    NewOrderQuantity = 0
                                                    TotalHarvestCount += QuantityTaken

                                                    Dim ExistingUseLogs() As DataRow
                                                    If HarvestedFor.HasValue Then
                                                        Try
                                                            Mutex_dtHarvestUseLogs.WaitOne()
                                                            ExistingUseLogs = dtHarvestUseLogs.Select(String.Format("HarvestDate = '{0}' AND HarvestedFor = '{1}' AND OrderDateUsedOn = '{2}' AND HarvestProduct = '{3}' AND HarvestCustomer = '{4}'", HarvestDate.ToString("dd/MM/yyyy HH:mm:ss"), HarvestedFor.Value.ToString("dd/MM/yyyy HH:mm:ss"), CurDate.ToString("dd/MM/yyyy HH:mm:ss"), ProductGuid, CustomerGuid))
                                                        Catch ex As Exception
                                                            Throw ex
                                                        Finally
                                                            Mutex_dtHarvestUseLogs.ReleaseMutex()
                                                        End Try
                                                    Else
                                                        Try
                                                            Mutex_dtHarvestUseLogs.WaitOne()
                                                            ExistingUseLogs = dtHarvestUseLogs.Select(String.Format("HarvestDate = '{0}' AND HarvestedFor IS {1} AND OrderDateUsedOn = '{2}' AND HarvestProduct = '{3}' AND HarvestCustomer = '{4}'", HarvestDate.ToString("dd/MM/yyyy HH:mm:ss"), "NULL", CurDate.ToString("dd/MM/yyyy HH:mm:ss"), ProductGuid, CustomerGuid))
                                                        Catch ex As Exception
                                                            Throw ex
                                                        Finally
                                                            Mutex_dtHarvestUseLogs.ReleaseMutex()
                                                        End Try
                                                    End If

                                                    Dim UseLogRow As DataRow
                                                    If ExistingUseLogs.Count > 0 Then
                                                        UseLogRow = ExistingUseLogs(0)
                                                        Try
                                                            Mutex_dtHarvestUseLogs.WaitOne()
                                                            dtHarvestUseLogs.Rows.Remove(UseLogRow)
                                                        Catch ex As Exception
                                                            Throw ex
                                                        Finally
                                                            Mutex_dtHarvestUseLogs.ReleaseMutex()
                                                        End Try
                                                    Else
                                                        UseLogRow = dtHarvestUseLogs.NewRow
                                                        UseLogRow("ID") = Guid.Empty
                                                        UseLogRow("HarvestProduct") = ProductGuid
                                                        UseLogRow("HarvestCustomer") = CustomerGuid
                                                        UseLogRow("HarvestDate") = HarvestDate
                                                        If HarvestedFor.HasValue Then UseLogRow("HarvestedFor") = HarvestedFor.Value Else UseLogRow("HarvestedFor") = DBNull.Value
                                                        UseLogRow("OrderDateUsedOn") = CurDate
                                                    End If
                                                    Try
                                                        Mutex_dtHarvestUseLogs.WaitOne()
                                                        UseLogRow("QuantityUsed") = QuantityTaken
                                                        dtHarvestUseLogs.Rows.Add(UseLogRow)
                                                    Catch ex As Exception
                                                        Throw ex
                                                    Finally
                                                        Mutex_dtHarvestUseLogs.ReleaseMutex()
                                                    End Try
                                                    UsedFromHarvest = QuantityTaken

                                                Else
                                                    'Nothing left to order, unused harvest for the current date is waste
                                                    If Not HarvestedFor.HasValue Then Exit For
                                                    If CurDate <> HarvestedFor.Value.Date Then Exit For
                                                    NewWaste += (HarvestQuantity - QuantityUsed)
                                                    ' In this case the full harvest quantity is added to
                                                    ' the day's harvest count.
                                                    TotalHarvestCount += HarvestQuantity
                                                End If

                                                ' This row belongs to a table from
                                                ' GetUsableHarvests. When no cached table matched,
                                                ' that table is a copy of dtHarvests rows, so
                                                ' dtHarvests itself is not updated.
                                                FoundHarvest("Quantity Used") = QuantityUsed
                                            End If
                                        End If

                                        TotalUsed += UsedFromHarvest
                                    Next

                                Next

                                If TotalUsed < 0 Then TotalUsed = 0

                                ' The day's totals are written once, after all passes.
                                Try
                                    Mutex_dtValue.WaitOne()
                                    Row(String.Format("{0}|Waste", CurDate.ToShortDateString)) = NewWaste
                                    Row(String.Format("{0}|Harvest Count", CurDate.ToShortDateString)) = TotalHarvestCount
                                    Row(String.Format("{0}|Rollover Stock Used", CurDate.ToShortDateString)) = TotalUsed
                                Catch ex As Exception
                                    Throw ex
                                Finally
                                    Mutex_dtValue.ReleaseMutex()
                                End Try

                            Else

                                'Stock has been manually entered for one of the days in the rolling period,
                                'no harvests are counted from here on

                                Dim CurrentDayStock As Decimal = 0
                                Dim CurrrentCleanedStok As Decimal = 0
                                Decimal.TryParse(Row(String.Format("{0}|Product Stock", CurDate.ToShortDateString)).ToString, CurrentDayStock)
                                Decimal.TryParse(Row(CurDate.ToShortDateString).ToString, CurrrentCleanedStok)
                                ' For example, a stock of 40 with an order of 25 carries 15 as
                                ' Rollover Stock Used and makes 25 waste. With an order of 50,
                                ' nothing carries and all 40 is waste.
                                Dim NextDayStock As Decimal = CurrentDayStock - CurrrentCleanedStok
                                If NextDayStock < 0 Then NextDayStock = 0
                                Dim NewWaste As Decimal = CurrentDayStock - NextDayStock
                                If NewWaste < 0 Then NewWaste = 0
                                Try
                                    Mutex_dtValue.WaitOne()
                                    Row(String.Format("{0}|Waste", CurDate.ToShortDateString)) = NewWaste
                                    Row(String.Format("{0}|Harvest Count", CurDate.ToShortDateString)) = 0
                                    Row(String.Format("{0}|Rollover Stock Used", CurDate.ToShortDateString)) = NextDayStock
                                Catch ex As Exception
                                    Throw ex
                                Finally
                                    Mutex_dtValue.ReleaseMutex()
                                End Try

                                ProductStockAlreadySetToManualEntry = True
                            End If
                        Next
                    End If
                End If
            End If
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Collects harvest tables for the ten days before CurrentDate through CurrentDate, each named
    ''' 'short date|customer|product'. A cached table with that name is used when one exists,
    ''' otherwise the dtHarvests rows harvested at midnight of that day are copied into a new table.
    ''' Returns Nothing rather than an empty list when no day has harvests.
    ''' </summary>
    Private Shared Function GetUsableHarvests(CurrentDate As Date, Customer As Guid, Product As Guid) As Collections.Generic.List(Of DataTable)
        Dim Result As Collections.Generic.List(Of DataTable) = Nothing

        Try
            ' c counts down from 10, so tables are added oldest first.
            For c As Integer = 10 To 0 Step -1
                Dim SearchDate As Date = CurrentDate.AddDays(-c)
                Dim ExistingData As DataTable = Nothing

                If lstHarvestTables IsNot Nothing AndAlso lstHarvestTables.Count > 0 Then
                    For Each tbl In lstHarvestTables
                        If tbl.TableName = String.Format("{0}|{1}|{2}", SearchDate.ToShortDateString, Customer, Product) Then
                            ExistingData = tbl
                            Exit For
                        End If
                    Next
                End If


                If ExistingData Is Nothing Then
                    'Look in tblHarvests for any initial harvest values
                    Dim HarvestData() As DataRow = dtHarvests.Select(String.Format("Product = '{0}' AND Customer = '{1}' AND Harvested = '{2}'", Product.ToString, Customer.ToString, SearchDate.ToString("dd/MM/yyyy HH:mm:ss")))
                    If HarvestData IsNot Nothing AndAlso HarvestData.Count > 0 Then ExistingData = HarvestData.CopyToDataTable
                End If

                If ExistingData IsNot Nothing Then
                    ' A cached table already has this name. Copies get it here so callers can find
                    ' them by name.
                    ExistingData.TableName = String.Format("{0}|{1}|{2}", SearchDate.ToShortDateString, Customer, Product)

                    If Result Is Nothing Then Result = New Collections.Generic.List(Of DataTable)
                    Result.Add(ExistingData)
                End If

            Next
        Catch ex As Exception
            Throw ex
        End Try


        Return Result
    End Function

    ''' <summary>
    ''' Applies the latest mass stock counts to today's stock for every customer and product row
    ''' whose source today is not MANUALENTRY, then recalculates that row's waste and product stock.
    ''' Afterwards waste and packaging are recalculated for all rows and the bin rows rebuilt. It
    ''' runs on the calling thread and relies on ProcessForecast having loaded the shared tables.
    ''' </summary>
    Public Shared Sub UpdateWithMassStockValues(_CurrentUser As User)
        Try
            'Has a mass stock count been made for any product
            'Loop through all products

            Dim CurrentUser As User = _CurrentUser
            Dim CurDate As Date : CurDate = Today.Date
            For Each Row As DataRow In dtValue.Rows
                'Update Todays Stock Count 
                If Row(String.Format("{0}|Product Stock", CurDate.ToShortDateString)) IsNot Nothing AndAlso Row(String.Format("{0}|Product Stock Source", CurDate.ToShortDateString)) IsNot Nothing Then

                    Dim Product As Guid = Guid.Empty : Guid.TryParse(Row("Product").ToString, Product)
                    Dim Customer As Guid = Guid.Empty : Guid.TryParse(Row("Customer").ToString, Customer)

                    'Only stock that has not been entered manually
                    If Customer <> Guid.Empty AndAlso Product <> Guid.Empty AndAlso Row(String.Format("{0}|Product Stock Source", CurDate.ToShortDateString)).ToString <> strManuallyEntered Then

                        'Total the most recent mass stock count
                        Dim dblQty As Decimal = 0
                        ' Adds up the quantities of every count from the latest entry day. A zero
                        ' total leaves the row unchanged.
                        Dim theRows() As DataRow = dtMassStockCounts.Select(String.Format("Customer = '{0}' AND Product = '{1}' AND DateEntered = '{2}'", Customer, Product, MostRecentMassStockDate.ToString("dd/MM/yyyy HH:mm:ss")))
                        For Each r In theRows
                            dblQty += CDec(r.Item("Quantity"))
                        Next

                        If dblQty <> 0 Then
                            ' For example, counts of 12 and 8 set today's stock to 20 and mark it
                            ' MASSSTOCK.
                            Row(String.Format("{0}|Product Stock", CurDate.ToShortDateString)) = dblQty
                            Row(String.Format("{0}|Product Stock Source", CurDate.ToShortDateString)) = strMassStock
                            'Recalculate waste, then product stock
                            CalculateForecastWaste(Row, CurrentUser, Nothing, False)
                            ' Passing today as DateEdited makes the product stock pass recalculate
                            ' every day instead of only copying stored values.
                            CalculateForecastProductStock(Row, CurrentUser, Today.Date, EditableColumns.None, False)
                        End If
                    End If

                End If
            Next

            ' Recalculates waste for every row, including the rows just updated above.
            CalculateForecastWaste_AllRows(CurrentUser)
            CalculateForecastPackagingStock_AllRows()

            For Each dataRw As DataRow In dtProductGroups.Rows
                ' Bin rows are rebuilt last, because they sum the product rows' order quantities.
                GenerateBinProductLines(New Guid(dataRw("ID").ToString))
            Next
        Catch ex As Exception
            Throw ex
        End Try


    End Sub
#End Region


End Class
