' Drives the product and packaging forecast screens against a test database. Each test builds a
' fresh Setup (product group, raw product, packaging, pallet and tray types, customer and
' supplier) and adds forecasts, orders, consignments or stock. It then opens a screen through
' ScreenDialogs with RunProduct or RunPackaging. Those helpers pick the test's item first, run the
' test's Drive on the open screen, turn any exception from it into a recorded entry, and close the
' screen. Every outcome therefore reaches the assertions through recorded dialogs or values
' captured inside Drive, and tests reload saved forecasts to check what was written.
Imports System.Data.SqlClient
Imports Forecasting

''' <summary>
''' Jobs of 066_Forecasting, driven through its two screens as the start opens them
''' (New frmForecasting_Product().ShowDialog(User), New frmForecasting_Packaging().ShowDialog(User)).
''' Neither screen has a user, role or licence check. Each test makes its own product group,
''' customer, products and packaging, and picks them in the screen's selector.
''' </summary>
Public Class ForecastingTests

    ''' <summary>
    ''' xUnit makes a new instance for each test, so every test connects before its first database
    ''' call.
    ''' </summary>
    Public Sub New()
        TestDatabase.Connect()
    End Sub

    Private Shared Function Admin() As DalviTra.User
        ' Loaded anew on each call; Setup calls it for every LastModifiedBy.
        Return New DalviTra.User(TestDatabase.AdminUsername)
    End Function

    Private Shared Function Text(Name As String) As String
        ' Reads the forecasting assembly's resources, so expected error texts follow its resource
        ' files.
        Return New Resources.ResourceManager("Forecasting.Strings", GetType(frmForecasting_Product).Assembly).GetString(Name)
    End Function

    Private Shared Function Unique() As String
        ' Eight uppercase hex digits. Setup prefixes them (P, K, C, S) so each test's codes and
        ' names are its own.
        Return Guid.NewGuid.ToString("N").Substring(0, 8).ToUpper
    End Function

    ''' <summary>Runs SQL against the test database; values are passed as @p0, @p1, ...</summary>
    Private Shared Function Sql(Statement As String, ParamArray Values() As Object) As Object
        Using Connection As New SqlConnection(DalviTra.Database_Connection.ConnectionString)
            Using Command As New SqlCommand(Statement, Connection)
                For i As Integer = 0 To Values.Length - 1
                    ' Nothing becomes DBNull, since a parameter whose value is null is not sent.
                    ' Values bind by position to @p0, @p1 and so on.
                    Command.Parameters.AddWithValue("@p" & i, If(Values(i), DBNull.Value))
                Next
                Connection.Open()
                Return Command.ExecuteScalar()
            End Using
        End Using
    End Function

    Private Shared Function NewID(Statement As String, ParamArray Values() As Object) As Guid
        ' Appends RETURNING ID so the first column of the result is the new row's key. A statement
        ' returning nothing fails the cast to Guid.
        Return CType(Sql(Statement & " RETURNING ID", Values), Guid)
    End Function

    ''' <summary>
    ''' A raw product group counted in boxes of 10 kg (common denominator 10), a 5 kg product of it,
    ''' a customer taking the product, and a packaging product (2 per tray of the product), a pallet
    ''' type (10 trays of the product a pallet) and a tray type (the product's tray) with stock.
    ''' </summary>
    Private Class Setup
        ''' <summary>
        ''' Field initialisers run in declaration order before New, so each ID is ready for the
        ''' fields below that use it. Product needs Group, Pallet and Tray; New needs Product,
        ''' Packaging and Customer.
        ''' </summary>
        Public ReadOnly Code As String = Unique()
        ''' <summary>
        ''' CommonDenominator 10 is the box size in kg that the raw totals are counted in.
        ''' </summary>
        Public ReadOnly Group As Guid = NewID("INSERT INTO tblPRODUCT_GROUP (GroupCode, Name, CommonDenominator) VALUES (@p0, @p1, 10)", Code, "Group " & Code)
        ''' <summary>
        ''' These flags make the group packaging, neither produce nor raw material.
        ''' </summary>
        Public ReadOnly PackagingGroup As Guid = NewID("INSERT INTO tblPRODUCT_GROUP (GroupCode, Name, Produce, RawMaterial, Packaging) VALUES (@p0, @p1, false, false, true)", "K" & Code, "Boxes " & Code)
        ''' <summary>
        ''' Quantity 75 is the stock the pallet test starts from (75 - 3 + 10).
        ''' </summary>
        Public ReadOnly Pallet As Guid = NewID("INSERT INTO tblPALLET_TYPE (Name, Quantity, LastModifiedBy) VALUES (@p0, 75, @p1)", "Pallet " & Code, Admin().ID)
        ''' <summary>
        ''' Quantity 40 is the tray test's starting stock (40 - 25 - 5).
        ''' </summary>
        Public ReadOnly Tray As Guid = NewID("INSERT INTO tblTRAY_TYPE (Code, Quantity, LastModifiedBy) VALUES (@p0, 40, @p1)", "Tray " & Code, Admin().ID)
        ''' <summary>
        ''' Units 5 is kg per unit, so 40 units go out as 40 x 5 / 10 = 20 boxes. With 10 trays a
        ''' pallet, 25 trays need 3 pallets.
        ''' </summary>
        Public ReadOnly Product As Guid = NewID("INSERT INTO tblPRODUCT (ProductCode, Name, ProductGroup, Units, RawMaterial, DefaultTraysPerPallet, PalletType, TrayType, LastModifiedBy) VALUES (@p0, @p1, @p2, 5, true, 10, @p3, @p4, @p5)",
                                                "P" & Code, "Apples " & Code, Group, Pallet, Tray, Admin().ID)
        Public ReadOnly Packaging As Guid = NewID("INSERT INTO tblPRODUCT (ProductCode, Name, ProductGroup, Produce, LastModifiedBy) VALUES (@p0, @p1, @p2, false, @p3)",
                                                  "K" & Code, "Box " & Code, PackagingGroup, Admin().ID)
        Public ReadOnly Customer As Guid = NewID("INSERT INTO tblCUSTOMER (AccountCode, Name) VALUES (@p0, @p1)", "C" & Code, "Shop " & Code)
        ''' <summary>
        ''' The grower the consignments come from, also used as the packaging stock's supplier.
        ''' </summary>
        Public ReadOnly Supplier As Guid = NewID("INSERT INTO tblSUPPLIER (Code, Name, Produce) VALUES (@p0, @p1, true)", "S" & Code, "Grower " & Code)

        Public Sub New()
            ' Linking customer and product gives the product grid its customer column, named by
            ' SalesColumn.
            NewID("INSERT INTO tblCUSTOMER_PRODUCT (Customer, Product, LastModifiedBy) VALUES (@p0, @p1, @p2)", Customer, Product, Admin().ID)
            ' Quantity 2 is the packaging used per tray, so 10 forecast gives usage 20 and 6
            ' ordered gives 12.
            NewID("INSERT INTO tblBILL_OF_MATERIAL_PACKAGING (Product, Packaging, Quantity, LastModifiedBy) VALUES (@p0, @p1, 2, @p2)", Product, Packaging, Admin().ID)
        End Sub

        ''' <summary>The grid's column of the customer and product (customer name, a blank line, product name).</summary>
        Public ReadOnly Property SalesColumn As String
            Get
                ' Two newlines put a blank line between customer and product: for code X the
                ' header is "Shop X", "", "Apples X". Cell lookups use this text as the column
                ' name.
                Return "Shop " & Code & Environment.NewLine & Environment.NewLine & "Apples " & Code
            End Get
        End Property

        ''' <summary>A sales order of the customer for the product, required on a day.</summary>
        Public Sub Order(Required As Date, Qty As Decimal)
            ' Order and line both take the NEW sales-order status; the depot is a random ID that
            ' only fills the column.
            Dim Status As Guid = New DalviTra.Status("NEW", "SalesOrder").ID
            Dim Header As Guid = NewID("INSERT INTO tblSALES_ORDER_HEADER (Customer, Depot, RequiredDate, Status, EnteredBy, ModifiedBy) VALUES (@p0, @p1, @p2, @p3, @p4, @p4)",
                                       Customer, Guid.NewGuid, Required, Status, Admin().ID)
            NewID("INSERT INTO tblSALES_ORDER_DETAIL (Header, Product, Qty, Status, EnteredBy, ModifiedBy) VALUES (@p0, @p1, @p2, @p3, @p4, @p4)",
                  Header, Product, Qty, Status, Admin().ID)
        End Sub

        ''' <summary>A consignment of the product (kg-units of 5) from the grower expected on a day.</summary>
        Public Sub Consignment(Expected As Date, Quantity As Decimal)
            ' The vehicle is a random ID. The screen counts the quantity as a purchase: 8 x 5 kg =
            ' 40 kg = 4 boxes.
            Dim Header As Guid = NewID("INSERT INTO tblCONSIGNMENT_HEADER (Supplier, ExpectedDeliveryDate, Vehicle, Status, CreatedBy, ModifiedBy) VALUES (@p0, @p1, @p2, @p3, @p4, @p4)",
                                       Supplier, Expected, Guid.NewGuid, New DalviTra.Status("NEW", "Consignment").ID, Admin().ID)
            NewID("INSERT INTO tblCONSIGNMENT_DETAIL (HeaderID, Product, Quantity) VALUES (@p0, @p1, @p2)", Header, Product, Quantity)
        End Sub
    End Class

    Private Shared Function Grid(Window As Form) As DataGridView
        Return DirectCast(Window.Controls.Find("dgvForecast", True).Single(), DataGridView)
    End Function

    Private Shared Function Control(Of T As Control)(Window As Form, Name As String) As T
        Return DirectCast(Window.Controls.Find(Name, True).Single(), T)
    End Function

    ''' <summary>The grid row of a day (the grid starts on the picked day, today unless changed).</summary>
    Private Shared Function Row(Window As Form, Day As Date) As DataGridViewRow
        ' Compares the whole DateTime, so a row whose date carries a time of day matches no
        ' Date.Today-based day. Single fails if the day is outside the shown range.
        Return Grid(Window).Rows.Cast(Of DataGridViewRow).Single(Function(r) CDate(r.Cells("Date").Value) = Day)
    End Function

    Private Shared Function Value(Window As Form, Day As Date, Column As String) As Object
        Return Row(Window, Day).Cells(Column).Value
    End Function

    ''' <summary>Types into a cell as a user does: begin the edit (False when the screen refuses it), type, end it.</summary>
    Private Shared Function Edit(Window As Form, Day As Date, Column As String, Typed As String) As Boolean
        Dim View = Grid(Window)
        ' Moved first because BeginEdit works on the current cell.
        View.CurrentCell = Row(Window, Day).Cells(Column)
        ' BeginEdit returns False when the cell cannot enter edit mode, for example a read-only
        ' cell or a cancelled CellBeginEdit. The refusal tests read that as the screen refusing
        ' the edit.
        If Not View.BeginEdit(True) Then Return False
        ' Text goes into the editing control rather than the cell Value, so the grid parses it as
        ' user input and raises its data-error handling on bad text.
        View.EditingControl.Text = Typed
        View.EndEdit()
        ' True means only that the edit began. Whether the value was accepted is checked by
        ' reading cells or recorded dialogs.
        Return True
    End Function

    Private Shared Sub Pick(Window As Form, ComboName As String, Value As Guid)
        ' Setting SelectedValue raises the combo's change events, through which the screen loads
        ' the picked item.
        Control(Of ComboBox)(Window, ComboName).SelectedValue = Value
    End Sub

    ''' <summary>A screen's error window is recorded with its message and location.</summary>
    Private Shared Function Recording() As ScreenDialogs
        Dim Dialogs As New ScreenDialogs()
        Dialogs.Drivers("ErrorMessageBox") =
            Sub(Box)
                ' Logged as "Error: " plus message and location, so an unexpected error makes
                ' NoDialogs fail with its text.
                Dialogs.Dialogs.Add("Error: " & Control(Of TextBox)(Box, "txtErrorMessage").Text & " @ " & Control(Of Label)(Box, "lblLocation").Text)
                Box.Close()
            End Sub
        Return Dialogs
    End Function

    ''' <summary>Opens the product forecast as the start does and drives it with the test's group picked.</summary>
    Private Shared Function RunProduct(Data As Setup, Drive As Action(Of Form), Optional Answers() As String = Nothing) As ScreenDialogs
        Dim Dialogs = Recording()
        ' Answers are queued in the given order before the run starts.
        If Answers IsNot Nothing Then Array.ForEach(Answers, Sub(a) Dialogs.Answers.Enqueue(a))
        Dialogs.Run(Function() New frmForecasting_Product(),
                    Sub(Window)
                        ' Picked before Drive so the grid holds this test's rows, not another
                        ' group's.
                        Pick(Window, "cboProductGroup", Data.Group)
                        Try
                            Drive(Window)
                        Catch ex As Exception
                            ' An assertion or lookup failing inside Drive is kept as an entry
                            ' instead of escaping on the UI thread. It then surfaces in the dialog
                            ' assertions with its stack trace.
                            Dialogs.Dialogs.Add("Test failed: " & ex.ToString())
                        End Try
                        ' Closed only if Drive has not already closed it, as a second Cancel does.
                        If Window.Visible Then Window.Close()
                    End Sub,
                    Sub(Window) Window.ShowDialog(Admin()))
        Return Dialogs
    End Function

    Private Shared Function RunPackaging(Option_ As String, Item As Guid, Drive As Action(Of Form)) As ScreenDialogs
        Dim Dialogs = Recording()
        Dialogs.Run(Function() New frmForecasting_Packaging(),
                    Sub(Window)
                        ' The option is set before the item is picked, and the test passes an ID
                        ' of the matching kind: a packaging product, pallet type or tray type.
                        Control(Of RadioButton)(Window, Option_).Checked = True
                        Pick(Window, "cboProduct", Item)
                        Try
                            Drive(Window)
                        Catch ex As Exception
                            Dialogs.Dialogs.Add("Test failed: " & ex.ToString())
                        End Try
                        If Window.Visible Then Window.Close()
                    End Sub,
                    Sub(Window) Window.ShowDialog(Admin()))
        Return Dialogs
    End Function

    Private Shared Sub NoDialogs(Dialogs As ScreenDialogs)
        ' The failure message lists every entry, so a failing test shows what appeared.
        Assert.True(Dialogs.Dialogs.Count = 0, String.Join(Environment.NewLine, Dialogs.Dialogs))
    End Sub

    Private Shared Function RawForecast(Data As Setup, Day As Date) As DalviTra.Forecast_Raw
        ' The tests read an ID of Guid.Empty as nothing saved for that group and day.
        Return New DalviTra.Forecast_Raw(Data.Group, Day)
    End Function

    <Fact>
    Public Sub ProductForecastShowsTheYearWithSavedForecastsActualsAndRunningStock()
        Dim Data As New Setup()
        Dim Today As Date = Date.Today
        ' Two days ahead: a harvest and purchase forecast for the group.
        Dim Raw As New DalviTra.Forecast_Raw(Data.Group, Today.AddDays(2)) With {.Harvest = 30, .Purchase = 20}
        Raw.Save(Admin())
        ' 40 units of the product for the customer on the same day.
        Dim Sale As New DalviTra.Forecast_Sales(Data.Product, Data.Customer, Today.AddDays(2)) With {.ProductGroup = Data.Group, .Value = 40}
        Sale.Save(Admin())
        ' An order and a consignment on later days, which the screen shows as actual figures.
        Data.Order(Today.AddDays(3), 6)
        Data.Consignment(Today.AddDays(4), 8)

        Dim Rows As Integer, Day2 As Object(), Day3 As Object(), Day4 As Object(), Stock As String
        Dim Dialogs = RunProduct(Data,
            Sub(Window)
                Rows = Grid(Window).Rows.Count
                Dim Columns = {"Harvest", "Purchase", "Total In", Data.SalesColumn, "Total Out", "Stock"}
                Day2 = Columns.Select(Function(c) Value(Window, Today.AddDays(2), c)).ToArray()
                Day3 = Columns.Select(Function(c) Value(Window, Today.AddDays(3), c)).ToArray()
                Day4 = Columns.Select(Function(c) Value(Window, Today.AddDays(4), c)).ToArray()
                Stock = Control(Of Label)(Window, "lblstartingStock").Text
            End Sub)

        NoDialogs(Dialogs)
        ' Today to a year on with both ends included: 365 days apart gives 366 rows.
        Assert.Equal(CInt((Today.AddYears(1) - Today).TotalDays) + 1, Rows)
        ' 40 units of 5 kg in boxes of 10 kg go out as 20; 30 + 20 come in.
        Assert.Equal(New Object() {30, 20, 50, 40, 20, 30}, Day2)
        ' The order for 6 (3 boxes) and the grower's 8 x 5 kg (4 boxes, a purchase) are actuals.
        Assert.Equal(New Object() {0, 0, 0, 6, 3, 27}, Day3)
        ' The consignment's 4 boxes count as a purchase: 27 + 4 = 31.
        Assert.Equal(New Object() {0, 4, 4, 0, 0, 31}, Day4)
        ' The new group has no stock, so the starting stock is zero.
        Assert.Equal("Current Stock: 0", Stock)
    End Sub

    <Fact>
    Public Sub ProductForecastEditsRecalculateStockAndSaveIntakeAndSalesForecasts()
        Dim Data As New Setup()
        Dim Today As Date = Date.Today
        Dim Day1 As Object(), Day2Stock As Object, Locked As Boolean, Unlocked As Boolean
        Dim Dialogs = RunProduct(Data,
            Sub(Window)
                Edit(Window, Today.AddDays(1), "Harvest", "100")
                Edit(Window, Today.AddDays(1), "Purchase", "30")
                ' 20 units of the product in the customer's column.
                Edit(Window, Today.AddDays(1), Data.SalesColumn, "20")
                Day1 = {"Total In", "Total Out", "Stock"}.Select(Function(c) Value(Window, Today.AddDays(1), c)).ToArray()
                Day2Stock = Value(Window, Today.AddDays(2), "Stock")
                ' Group and start date are expected locked while edits are unsaved.
                Locked = Not Control(Of ComboBox)(Window, "cboProductGroup").Enabled AndAlso Not Control(Of DateTimePicker)(Window, "dtpDateFrom").Enabled
                ModalDialogs.Press(Window, "btnSave")
                ' After a save, the lock lifts again.
                Unlocked = Control(Of ComboBox)(Window, "cboProductGroup").Enabled
            End Sub)

        ' The save shows exactly one confirmation window, recorded as caption | text.
        Assert.Equal({"Forecast Saved | The forecast has been saved."}, Dialogs.Dialogs)
        ' 130 in, 20 units of 5 kg out as 10 boxes of 10 kg; the balance carries to the next day.
        Assert.Equal(New Object() {130, 10, 120}, Day1)
        Assert.Equal(120, Day2Stock)
        Assert.True(Locked)
        Assert.True(Unlocked)
        Dim Raw = RawForecast(Data, Today.AddDays(1))
        ' Saved stock is the running balance, 130 - 10.
        Assert.Equal({100, 30, 120}, {Raw.Harvest, Raw.Purchase, Raw.Stock})
        Assert.Equal(20, New DalviTra.Forecast_Sales(Data.Product, Data.Customer, Today.AddDays(1)).Value)
        ' Only the edited day was saved.
        Assert.Equal(Guid.Empty, RawForecast(Data, Today.AddDays(2)).ID)
    End Sub

    <Fact>
    Public Sub ProductForecastCancelRevertsEditsAndThenCloses()
        Dim Data As New Setup()
        Dim Today As Date = Date.Today
        ' OpenAfterSecond starts True so that a Drive failing before the second Cancel cannot look
        ' like a closed window.
        Dim Reverted As Object, Enabled As Boolean, OpenAfterFirst As Boolean, OpenAfterSecond As Boolean = True
        Dim Dialogs = RunProduct(Data,
            Sub(Window)
                Edit(Window, Today, "Harvest", "55")
                ' The first Cancel discards unsaved edits and keeps the screen open.
                ModalDialogs.Press(Window, "btnCancel")
                Reverted = Value(Window, Today, "Harvest")
                Enabled = Control(Of ComboBox)(Window, "cboProductGroup").Enabled
                OpenAfterFirst = Window.Visible
                ' With nothing left to discard, Cancel closes the screen.
                ModalDialogs.Press(Window, "btnCancel")
                OpenAfterSecond = Window.Visible
            End Sub)

        NoDialogs(Dialogs)
        Assert.Equal(0, Reverted)
        Assert.True(Enabled)
        Assert.True(OpenAfterFirst)
        Assert.False(OpenAfterSecond)
        ' Nothing was saved for today.
        Assert.Equal(Guid.Empty, RawForecast(Data, Today).ID)
    End Sub

    <Fact>
    Public Sub ProductForecastRefusesEditsOfPastDaysAndOfActualFigures()
        Dim Data As New Setup()
        Dim Today As Date = Date.Today
        ' An order on day three makes that day's sales figure an actual.
        Data.Order(Today.AddDays(3), 6)
        Dim Past As Boolean, Actual As Boolean, Forecast As Boolean, FirstRow As Object
        Dim Dialogs = RunProduct(Data,
            Sub(Window)
                ' Moving the start three days back puts past days in the grid.
                Control(Of DateTimePicker)(Window, "dtpDateFrom").Value = Today.AddDays(-3)
                FirstRow = Grid(Window).Rows(0).Cells("Date").Value
                Past = Edit(Window, Today.AddDays(-1), "Harvest", "5")
                ' The ordered figure is actual and refuses edits, while the same day's harvest
                ' forecast stays editable.
                Actual = Edit(Window, Today.AddDays(3), Data.SalesColumn, "9")
                Forecast = Edit(Window, Today.AddDays(3), "Harvest", "9")
                ModalDialogs.Press(Window, "btnSave")
            End Sub)

        Assert.Equal({"Forecast Saved | The forecast has been saved."}, Dialogs.Dialogs)
        Assert.Equal(Today.AddDays(-3), CDate(FirstRow))
        Assert.False(Past)
        Assert.False(Actual)
        Assert.True(Forecast)
        Assert.Equal(9, RawForecast(Data, Today.AddDays(3)).Harvest)
        ' The day's row is saved whole: the ordered 6 stays as it was.
        Assert.Equal(6, New DalviTra.Forecast_Sales(Data.Product, Data.Customer, Today.AddDays(3)).Value)
    End Sub

    <Fact>
    Public Sub ProductForecastSaysSoWhenAFigureIsNotANumber()
        Dim Data As New Setup()
        Dim Dialogs = RunProduct(Data,
            Sub(Window)
                ' Non-numeric text, which the grid's data-error handling reports.
                Edit(Window, Date.Today, "Harvest", "lots")
                ' CancelEdit returns the cell to its previous value, so the grid is not left in an
                ' edit it cannot commit.
                Grid(Window).CancelEdit()
            End Sub)

        ' Contains rather than Equal, so other entries do not fail the test. The expected entry
        ' pairs the error caption with the non-numeric message from resources.
        Assert.Contains(Text("GridDataError") & " | " & Text("NonNumericValue"), Dialogs.Dialogs)
        Assert.Equal(Guid.Empty, RawForecast(Data, Date.Today).ID)
    End Sub

    ''' <summary>A valid batch of the packaging product in stock.</summary>
    Private Shared Sub PackagingStock(Data As Setup, Quantity As Decimal)
        ' Valid from ten days ago to a hundred days ahead, so it counts as current stock today.
        ' Original and current quantity are equal, as none has been used.
        NewID("INSERT INTO tblPACKAGING_STOCK (Product, Supplier, ValidFrom, ValidTo, OriginalQuantity, Quantity, CreatedBy) VALUES (@p0, @p1, @p2, @p3, @p4, @p4, @p5)",
              Data.Packaging, Data.Supplier, Date.Today.AddDays(-10), Date.Today.AddDays(100), Quantity, Admin().ID)
    End Sub

    Private Shared Function PackagingForecast(Data As Setup, Day As Date) As DalviTra.Forecast_Packaging
        ' Loads the packaging forecast of the product on a day; an ID of Guid.Empty means none
        ' saved.
        Return New DalviTra.Forecast_Packaging(New DalviTra.Product_Packaging(Data.Packaging), Day)
    End Function

    <Fact>
    Public Sub PackagingForecastShowsStockAndUsageFromOrdersAndSalesForecastsAndLocksThatUsage()
        Dim Data As New Setup()
        Dim Today As Date = Date.Today
        ' Two batches: 300 + 200 = 500 current stock.
        PackagingStock(Data, 300)
        PackagingStock(Data, 200)
        ' A sales forecast of 10 for day one and an order of 6 for day two drive the packaging
        ' usage.
        Dim Sale As New DalviTra.Forecast_Sales(Data.Product, Data.Customer, Today.AddDays(1)) With {.ProductGroup = Data.Group, .Value = 10}
        Sale.Save(Admin())
        Data.Order(Today.AddDays(2), 6)
        Dim Usage As Object(), Stock As Object(), Label As String, ForecastLocked As Boolean, OrderLocked As Boolean, FreeDay As Boolean
        Dim Dialogs = RunPackaging("optPackaging", Data.Packaging,
            Sub(Window)
                Usage = Enumerable.Range(0, 4).Select(Function(d) Value(Window, Today.AddDays(d), "Usage")).ToArray()
                Stock = Enumerable.Range(0, 4).Select(Function(d) Value(Window, Today.AddDays(d), "Stock")).ToArray()
                Label = Control(Of Label)(Window, "lblstartingStock").Text
                ' Usage that comes from a sales forecast or an order refuses edits, while a day
                ' with neither accepts one.
                ForecastLocked = Not Edit(Window, Today.AddDays(1), "Usage", "1")
                OrderLocked = Not Edit(Window, Today.AddDays(2), "Usage", "1")
                FreeDay = Edit(Window, Today.AddDays(3), "Usage", "7")
                Grid(Window).CancelEdit()
            End Sub)

        NoDialogs(Dialogs)
        Assert.Equal("Current Stock: 500", Label)
        ' 2 boxes a tray: 10 trays forecast, 6 ordered.
        Assert.Equal(New Object() {0, 20, 12, 0}, Usage)
        ' Stock runs down from 500: 500 - 20 = 480, 480 - 12 = 468, and it stays 468 on a day
        ' without usage.
        Assert.Equal(New Object() {500, 480, 468, 468}, Stock)
        Assert.True(ForecastLocked)
        Assert.True(OrderLocked)
        Assert.True(FreeDay)
    End Sub

    <Fact>
    Public Sub PackagingForecastSavesPurchasesUsageAndCommentsAndLoadsThemAgain()
        Dim Data As New Setup()
        Dim Today As Date = Date.Today
        PackagingStock(Data, 100)
        Dim Stock As Object, Reloaded As Object()
        Dim Dialogs = RunPackaging("optPackaging", Data.Packaging,
            Sub(Window)
                Edit(Window, Today.AddDays(2), "Purchase", "250")
                Edit(Window, Today.AddDays(2), "Usage", "30")
                Edit(Window, Today.AddDays(2), "Comments", "Spring order")
                ' Running stock: 100 + 250 - 30 = 320.
                Stock = Value(Window, Today.AddDays(2), "Stock")
                ModalDialogs.Press(Window, "btnSave")
            End Sub)
        ' A second, separate screen run shows the saved values load back.
        Dim Again = RunPackaging("optPackaging", Data.Packaging,
            Sub(Window) Reloaded = {"Purchase", "Usage", "Comments", "Stock"}.Select(Function(c) Value(Window, Today.AddDays(2), c)).ToArray())

        Assert.Equal({"Forecast Saved | The forecast has been saved."}, Dialogs.Dialogs)
        NoDialogs(Again)
        Assert.Equal(320, Stock)
        Dim Saved = PackagingForecast(Data, Today.AddDays(2))
        Assert.Equal({250, 30, 320}, {Saved.Purchase, Saved.Usage, Saved.Stock})
        Assert.Equal("Spring order", Saved.Comments)
        Assert.Equal(New Object() {250, 30, "Spring order", 320}, Reloaded)
        ' Only the edited day got a saved row.
        Assert.Equal(Guid.Empty, PackagingForecast(Data, Today.AddDays(3)).ID)
    End Sub

    <Fact>
    Public Sub PackagingForecastCancelRestoresTheStockOfLaterDays()
        Dim Data As New Setup()
        Dim Today As Date = Date.Today
        PackagingStock(Data, 100)
        Dim Later As Object = Nothing
        Dim Dialogs = RunPackaging("optPackaging", Data.Packaging,
            Sub(Window)
                ' A purchase of 50 would raise every later day's stock to 150.
                Edit(Window, Today.AddDays(2), "Purchase", "50")
                ModalDialogs.Press(Window, "btnCancel")
                ' Read after Cancel, so the later day must be back to the batch's 100.
                Later = Value(Window, Today.AddDays(3), "Stock")
            End Sub)

        NoDialogs(Dialogs)
        Assert.Equal(100, Later)
    End Sub

    <Fact>
    Public Sub PackagingForecastCoversPalletAndTrayTypes()
        Dim Data As New Setup()
        Dim Today As Date = Date.Today
        ' 25 units ordered tomorrow, which both the pallet and the tray view count.
        Data.Order(Today.AddDays(1), 25)
        Dim PalletRows As Object(), TrayRows As Object(), PalletLabel As String, TrayLabel As String
        Dim Pallets = RunPackaging("optPallet", Data.Pallet,
            Sub(Window)
                ' The label names the kind of item the option shows.
                PalletLabel = Control(Of Label)(Window, "lblProductLabel").Text
                Edit(Window, Today.AddDays(2), "Purchase", "10")
                PalletRows = {Value(Window, Today.AddDays(1), "Usage"), Value(Window, Today.AddDays(2), "Stock")}
                ModalDialogs.Press(Window, "btnSave")
            End Sub)
        Dim Trays = RunPackaging("optTray", Data.Tray,
            Sub(Window)
                TrayLabel = Control(Of Label)(Window, "lblProductLabel").Text
                Edit(Window, Today.AddDays(2), "Usage", "5")
                TrayRows = {Value(Window, Today.AddDays(1), "Usage"), Value(Window, Today.AddDays(2), "Stock")}
                ModalDialogs.Press(Window, "btnSave")
            End Sub)

        Assert.Equal({"Forecast Saved | The forecast has been saved."}, Pallets.Dialogs)
        Assert.Equal({"Forecast Saved | The forecast has been saved."}, Trays.Dialogs)
        Assert.Equal("Pallet", PalletLabel)
        Assert.Equal("Tray", TrayLabel)
        ' 25 trays at 10 a pallet fill 3 pallets: 75 - 3 + 10. The 40 trays: 40 - 25 - 5.
        Assert.Equal(New Object() {3, 82}, PalletRows)
        Assert.Equal(New Object() {25, 10}, TrayRows)
        ' Read back through the pallet type and the tray type, so each save went to its own kind
        ' of item.
        Assert.Equal(10, New DalviTra.Forecast_Packaging(New DalviTra.PalletType(Data.Pallet), Today.AddDays(2)).Purchase)
        Assert.Equal(5, New DalviTra.Forecast_Packaging(New DalviTra.TrayType(Data.Tray), Today.AddDays(2)).Usage)
    End Sub

    <Fact>
    Public Sub PackagingForecastRefusesEditsOfPastDays()
        Dim Data As New Setup()
        Dim Today As Date = Date.Today
        Dim Past As Boolean, Present As Boolean
        Dim Dialogs = RunPackaging("optPackaging", Data.Packaging,
            Sub(Window)
                ' The start is moved two days back so yesterday is in the grid.
                Control(Of DateTimePicker)(Window, "dtpDateFrom").Value = Today.AddDays(-2)
                Past = Edit(Window, Today.AddDays(-1), "Purchase", "5")
                Present = Edit(Window, Today, "Purchase", "5")
                Grid(Window).CancelEdit()
            End Sub)

        NoDialogs(Dialogs)
        Assert.False(Past)
        ' Today is editable; only days before it are refused.
        Assert.True(Present)
    End Sub

End Class
