' Drives the Standalone_Forecasting screen and its order importers against the shared test
' database. Most tests build their own group, product and customer through Setup, using GUID-based
' codes so that rows left by other tests do not match. Screen tests open frmMain through RunMain
' or ScreenDialogs, wait in WaitForForecast until Forecasts.dtValue is filled and the grid is
' bound, and then address cells by the column names that Day builds. Values go in through SetCell
' and come back out either from the grid or by reloading Forecasts rows from the database.
' Importer tests call the Orders methods directly with CSV text, ClosedXML sheets, a stream from
' Xls, or EDI objects.
Imports System.Data.SqlClient
Imports Standalone_Forecasting

''' <summary>
''' Jobs of 050_StandaloneForecasting, driven through frmMain as the start opens it
''' (New frmMain().ShowDialog(Owner, User)), and the order import through the part's Orders class.
''' The screen has no user, role or licence check. It reads the settings
''' StaplesForecasting_NumberOfHarvestDays and StaplesForecasting_DefaultNumberOfBags as it is made
''' and names its day columns by the short date, as on a UK machine (dd/MM/yyyy): the tests run in the
''' culture that .ci/run gives the program (LANG=en_GB.UTF-8).
''' </summary>
Public Class StandaloneForecastingTests

    Public Sub New()
        TestDatabase.Connect()
        ' ON CONFLICT DO NOTHING keeps any value already stored, so the 3 and 0 apply only where
        ' the setting is missing. xUnit makes a new instance for each test, so this runs before
        ' every test, ahead of any frmMain being built.
        Sql("INSERT INTO tblSETTINGS (Setting, Value) VALUES ('StaplesForecasting_NumberOfHarvestDays', '3') ON CONFLICT DO NOTHING")
        Sql("INSERT INTO tblSETTINGS (Setting, Value) VALUES ('StaplesForecasting_DefaultNumberOfBags', '0') ON CONFLICT DO NOTHING")
    End Sub

    Private Shared Function Admin() As DalviTra.User
        Return New DalviTra.User(TestDatabase.AdminUsername)
    End Function

    Private Shared Function Unique() As String
        ' Eight uppercase hex characters from a new GUID. Codes built from it (group, "P" product,
        ' "C" customer, "CS" cold store) are unique per call.
        Return Guid.NewGuid.ToString("N").Substring(0, 8).ToUpper
    End Function

    ''' <summary>Runs SQL against the test database; values are passed as @p0, @p1, ...</summary>
    Private Shared Function Sql(Statement As String, ParamArray Values() As Object) As Object
        Using Connection As New SqlConnection(DalviTra.Database_Connection.ConnectionString)
            Using Command As New SqlCommand(Statement, Connection)
                For i As Integer = 0 To Values.Length - 1
                    ' If(Values(i), DBNull.Value) sends a Nothing argument as SQL NULL. Parameters
                    ' are bound as @p0, @p1, ... in argument order, so the statement must use
                    ' those names.
                    Command.Parameters.AddWithValue("@p" & i, If(Values(i), DBNull.Value))
                Next
                Connection.Open()
                ' ExecuteScalar returns the first column of the first row, which is the new key
                ' for a RETURNING statement and the count for count(*). The connection is closed
                ' by Using even if the statement throws.
                Return Command.ExecuteScalar()
            End Using
        End Using
    End Function

    Private Shared Function NewID(Statement As String, ParamArray Values() As Object) As Guid
        ' Appends RETURNING ID, so Statement must be a single INSERT. CType fails if no Guid comes
        ' back.
        Return CType(Sql(Statement & " RETURNING ID", Values), Guid)
    End Function

    ''' <summary>A customer (2 rolling days) taking a product of a group of its own.</summary>
    Private Class Setup
        ''' <summary>
        ''' Field initialisers run in declaration order before New's body. Code therefore exists
        ''' when Group is inserted, Group before Product, and both Customer and Product before the
        ''' link row is added.
        ''' </summary>
        Public ReadOnly Code As String = Unique()
        Public ReadOnly Group As Guid = NewID("INSERT INTO tblPRODUCT_GROUP (GroupCode, Name) VALUES (@p0, @p1)", Code, "Staples " & Code)
        ''' <summary>
        ''' The product takes 2 units and Finished true, and is put in this setup's own group, so
        ''' filtering by Group shows only this setup's row.
        ''' </summary>
        Public ReadOnly Product As Guid = NewID("INSERT INTO tblPRODUCT (ProductCode, Name, ProductGroup, Units, Finished, LastModifiedBy) VALUES (@p0, @p1, @p2, 2, true, @p3)",
                                                "P" & Code, "Potatoes " & Code, Group, Admin().ID)
        Public ReadOnly Customer As Guid = NewID("INSERT INTO tblCUSTOMER (AccountCode, Name, RollingDays) VALUES (@p0, @p1, 2)", "C" & Code, "Grocer " & Code)

        Public Sub New()
            ' Links the customer to the product. Row() later expects exactly one grid row for this
            ' pair. The returned ID is not kept.
            NewID("INSERT INTO tblCUSTOMER_PRODUCT (Customer, Product, LastModifiedBy) VALUES (@p0, @p1, @p2)", Customer, Product, Admin().ID)
        End Sub

        ''' <summary>A stored forecast of the customer's product for a day.</summary>
        Public Function Stored(Day As Date) As Forecasts
            ' Loads what is stored for the pair on that day. Tests read an ID of Guid.Empty as
            ' nothing having been stored.
            Return New Forecasts(Product, Customer, Day)
        End Function
    End Class

    Private Shared Function Control(Of T As Control)(Window As Form, Name As String) As T
        ' Searches nested controls. Single throws when the name is missing or appears twice, so a
        ' renamed control fails the test at this point.
        Return DirectCast(Window.Controls.Find(Name, True).Single(), T)
    End Function

    Private Shared Function Grid(Window As Form) As DataGridView
        Return Control(Of DataGridView)(Window, "dgvForecasting")
    End Function

    ''' <summary>The day's order quantity column (named by the short date).</summary>
    Private Shared Function Day(Offset As Integer, Optional Field As String = Nothing) As String
        ' Under the en_GB culture, Day(1) is tomorrow as dd/MM/yyyy, and Day(1, "Forecast")
        ' appends "|Forecast" to name that day's companion column.
        Dim Name As String = Date.Today.AddDays(Offset).ToShortDateString()
        Return If(Field Is Nothing, Name, Name & "|" & Field)
    End Function

    Private Shared Function Row(Window As Form, Data As Setup) As DataGridViewRow
        ' Equals compares the boxed Guid cell values with the setup's keys. Single throws if a
        ' filter has hidden the row or if the pair appears twice.
        Return Grid(Window).Rows.Cast(Of DataGridViewRow).Single(Function(r) Equals(r.Cells("Product").Value, Data.Product) AndAlso Equals(r.Cells("Customer").Value, Data.Customer))
    End Function

    ''' <summary>
    ''' Puts a value into a cell. Mono's grid, told of the reset that the screen's own AcceptChanges
    ''' raises while a typed edit is still being committed, commits it again without end, so the
    ''' value is set on the cell, not typed.
    ''' </summary>
    Private Shared Sub SetCell(Window As Form, Data As Setup, Column As String, Value As Object)
        Dim View = Grid(Window)
        ' Moving CurrentCell first matches what a user's click does before the value is changed.
        View.CurrentCell = Row(Window, Data).Cells(Column)
        View.CurrentCell.Value = Value
    End Sub

    ''' <summary>Types into a cell as a user does (False when the grid refuses the edit).</summary>
    Private Shared Function Edit(Window As Form, Data As Setup, Column As String, Typed As String) As Boolean
        Dim View = Grid(Window)
        View.CurrentCell = Row(Window, Data).Cells(Column)
        ' BeginEdit(True) selects the cell's contents. It returns False for a read-only cell, and
        ' Edit passes that False on to the caller.
        If Not View.BeginEdit(True) Then Return False
        View.EditingControl.Text = Typed
        ' EndEdit commits the typed text, which runs the grid's parsing and validation. This is
        ' where the screen's "Invalid Value" box appears for bad input.
        View.EndEdit()
        Return True
    End Function

    ''' <summary>Waits, answering the screen's own messages, until the forecast has been built and bound.</summary>
    Private Shared Sub WaitForForecast(Window As Form)
        Dim Started = DateTime.Now
        ' Waits until the table exists, the grid has rows and pnlHeader is enabled again, but
        ' gives up after 40 seconds. On timeout it returns without error, so the drive then fails
        ' on a missing row instead.
        Do While (Forecasts.dtValue Is Nothing OrElse Grid(Window).Rows.Count = 0 OrElse Not Control(Of Panel)(Window, "pnlHeader").Enabled) AndAlso (DateTime.Now - Started).TotalSeconds < 40
            Application.DoEvents()
            ' The short sleep keeps the loop from spinning between message pumps.
            Threading.Thread.Sleep(50)
        Loop
    End Sub

    ''' <summary>
    ''' Opens frmMain as the start does, waits for the
    ''' forecast and drives it; anything the drive throws is recorded with the dialogs.
    ''' </summary>
    Private Shared Function RunMain(Drive As Action(Of Form), Optional Answers() As String = Nothing) As ScreenDialogs
        Dim Dialogs As New ScreenDialogs()
        ' String answers are queued in order for the message boxes that the screen raises.
        If Answers IsNot Nothing Then Array.ForEach(Answers, Sub(a) Dialogs.Answers.Enqueue(a))
        ' dtValue is shared; clearing it stops WaitForForecast from accepting the previous test's
        ' table.
        Forecasts.dtValue = Nothing
        Dialogs.Run(Function() New frmMain(),
                    Sub(Window)
                        Try
                            WaitForForecast(Window)
                            Drive(Window)
                        Catch ex As Exception
                            Dialogs.Dialogs.Add("Test failed: " & ex.ToString())
                        End Try
                        ' Cancel leaves without the question about unsaved changes.
                        If Window.Visible Then ModalDialogs.Press(Window, "cmdCancel")
                    End Sub,
                    Sub(Window) Window.ShowDialog(Nothing, Admin()))
        Return Dialogs
    End Function

    Private Shared Sub NoDialogs(Dialogs As ScreenDialogs)
        ' The failure message joins the recorded dialogs, so an unexpected box or a recorded
        ' exception shows in the test output.
        Assert.True(Dialogs.Dialogs.Count = 0, String.Join(Environment.NewLine, Dialogs.Dialogs))
    End Sub

    Private Shared Sub Store(Data As Setup, Offset As Integer, Quantity As Decimal)
        ' Saves a forecast line directly, with ProductGroup set and OrderQuantity as given, for a
        ' day relative to today.
        Dim Line As New Forecasts With {.Customer = Data.Customer, .Product = Data.Product, .ProductGroup = Data.Group,
                                        .DateOf = Date.Today.AddDays(Offset), .OrderQuantity = Quantity}
        Line.Save(Admin())
    End Sub

    ''' <summary>A count of the customer's product with no depot day, entered today in a cold store of its own.</summary>
    Private Shared Sub Count(Data As Setup, Quantity As Integer)
        ' Each count gets a new cold store, so two counts of one product sit in separate stores,
        ' as TwoCountsOfAProduct needs.
        Dim ColdStore As Guid = NewID("INSERT INTO tblCOLDSTORE_HEADER (Code, Name) VALUES (@p0, @p1)", "CS" & Unique(), "Chamber " & Data.Code)
        Sql("INSERT INTO tblMASS_STOCK_COUNT (ColdStore, Product, Customer, Quantity, DateEntered, EnteredBy, Commited) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, true)",
            ColdStore, Data.Product, Data.Customer, Quantity, Date.Today, Admin().ID)
    End Sub

    <Fact>
    Public Sub ForecastShowsEachCustomerProductForFourteenDaysWithStoredOrdersAndFilters()
        Dim Data As New Setup()
        Dim Other As New Setup()
        Store(Data, 1, 12)
        ' Only one Setup row is stored for day 1 (12). Other exists so that the group filter has a
        ' second group to pick.
        Dim Quantity As Object, Stored As Object, Days As Integer, ByCustomer As Integer, ByGroup As Integer, Found As Integer
        Dim Dialogs = RunMain(
            Sub(Window)
                Quantity = Row(Window, Data).Cells(Day(1)).Value
                ' The Forecast flag of a line stored through Save without a manual edit reads
                ' False.
                Stored = Row(Window, Data).Cells(Day(1, "Forecast")).Value
                ' Each day has exactly one column ending in "|ID", so counting those columns
                ' counts the days: 14.
                Days = Grid(Window).Columns.Cast(Of DataGridViewColumn).Count(Function(c) c.Name.EndsWith("|ID"))
                Control(Of ComboBox)(Window, "cboCustomer").SelectedValue = Data.Customer
                ByCustomer = Grid(Window).Rows.Cast(Of DataGridViewRow).Count(Function(r) Equals(r.Cells("Customer").Value, Data.Customer))
                ' Rows whose Customer is DBNull are left out of this count and the later ones. All
                ' customer rows left after the filter must belong to Data.Customer.
                Dim Shown = Grid(Window).Rows.Cast(Of DataGridViewRow).Count(Function(r) Not IsDBNull(r.Cells("Customer").Value))
                Assert.Equal(ByCustomer, Shown)
                ' Guid.Empty clears the customer filter before the group filter is tried.
                Control(Of ComboBox)(Window, "cboCustomer").SelectedValue = Guid.Empty
                Control(Of ComboBox)(Window, "cboProductGroup").SelectedValue = Other.Group
                ByGroup = Grid(Window).Rows.Cast(Of DataGridViewRow).Count(Function(r) Not IsDBNull(r.Cells("Customer").Value))
                Control(Of ComboBox)(Window, "cboProductGroup").SelectedValue = Guid.Empty
                ' The search text is the customer's unique name, so exactly one row should remain.
                ModalDialogs.Type(Window, "txtSearch", "Grocer " & Data.Code)
                ModalDialogs.Press(Window, "cmdSearch")
                Found = Grid(Window).Rows.Cast(Of DataGridViewRow).Count(Function(r) Not IsDBNull(r.Cells("Customer").Value))
            End Sub)

        NoDialogs(Dialogs)
        Assert.Equal(14, Days)
        Assert.Equal(12, Quantity)
        Assert.Equal(False, Stored)
        Assert.Equal(1, ByCustomer)
        Assert.Equal(1, ByGroup)
        Assert.Equal(1, Found)
    End Sub

    <Fact>
    Public Sub OrderQuantityEnteredIsSavedAsAManualForecast()
        Dim Data As New Setup()
        Dim Marked As Object, Open As Boolean = True
        Dim Dialogs = RunMain(
            Sub(Window)
                SetCell(Window, Data, Day(2), 30)
                ' A value put in by hand sets the day's Forecast flag to True straight away,
                ' before any save.
                Marked = Row(Window, Data).Cells(Day(2, "Forecast")).Value
                ModalDialogs.Press(Window, "cmdSave")
                ' Save closes the screen, so Visible is False afterwards.
                Open = Window.Visible
            End Sub)

        NoDialogs(Dialogs)
        Assert.Equal(True, Marked)
        Assert.False(Open)
        Dim Saved = Data.Stored(Date.Today.AddDays(2))
        Assert.Equal(30D, Saved.OrderQuantity)
        ' The saved line is marked as a manual entry and carries the product's group from Setup.
        Assert.True(Saved.ManualEntry)
        Assert.Equal(Data.Group, Saved.ProductGroup)
        ' Every day of the edited row is stored.
        Assert.NotEqual(Guid.Empty, Data.Stored(Date.Today.AddDays(13)).ID)
    End Sub

    <Fact>
    Public Sub OrderQuantitiesEnteredInTwoRowsAreBothSaved()
        Dim Data As New Setup()
        Dim Other As New Setup()
        Dim Dialogs = RunMain(
            Sub(Window)
                ' Both rows are edited before a single Save, so the test checks that every changed
                ' row is written, not only the current one.
                SetCell(Window, Data, Day(5), 7)
                SetCell(Window, Other, Day(5), 9)
                ModalDialogs.Press(Window, "cmdSave")
            End Sub)

        NoDialogs(Dialogs)
        Assert.Equal(7D, Data.Stored(Date.Today.AddDays(5)).OrderQuantity)
        Assert.Equal(9D, Other.Stored(Date.Today.AddDays(5)).OrderQuantity)
    End Sub

    <Fact>
    Public Sub ProductStockEnteredBecomesAManualEntry()
        Dim Data As New Setup()
        Dim Source As Object
        Dim Dialogs = RunMain(
            Sub(Window)
                ' Setting the stock by hand changes the day's "Product Stock Source" to
                ' MANUALENTRY in the grid, and that source is saved too.
                SetCell(Window, Data, Day(0, "Product Stock"), 44D)
                Source = Row(Window, Data).Cells(Day(0, "Product Stock Source")).Value
                ModalDialogs.Press(Window, "cmdSave")
            End Sub)

        NoDialogs(Dialogs)
        Assert.Equal("MANUALENTRY", Source)
        Dim Saved = Data.Stored(Date.Today)
        Assert.Equal(44D, Saved.ProductStock)
        Assert.Equal("MANUALENTRY", Saved.ProductStockSource)
    End Sub

    <Fact>
    Public Sub ClosingWithUnsavedEditsAsksAndSavesOnYes()
        Dim Data As New Setup()
        Dim Dialogs As New ScreenDialogs()
        ' "Yes" answers the unsaved-changes question that Close raises. RunMain is not used
        ' because it would press Cancel instead.
        Dialogs.Answers.Enqueue("Yes")
        Forecasts.dtValue = Nothing
        Dialogs.Run(Function() New frmMain(),
                    Sub(Window)
                        WaitForForecast(Window)
                        SetCell(Window, Data, Day(3), 8)
                        ' Close, unlike cmdCancel, asks about the pending edit. The expected
                        ' single dialog is that question.
                        Window.Close()
                    End Sub,
                    Sub(Window) Window.ShowDialog(Nothing, Admin()))

        Assert.Equal({"Unsaved Changes | There are unsaved changes. Do you want to save them?"}, Dialogs.Dialogs)
        Assert.Equal(8D, Data.Stored(Date.Today.AddDays(3)).OrderQuantity)
    End Sub

    <Fact>
    Public Sub CancelLeavesWithoutSaving()
        Dim Data As New Setup()
        Dim Dialogs = RunMain(
            Sub(Window)
                ' The edit on day 4 is discarded by Cancel, so no row exists for that day
                ' afterwards.
                SetCell(Window, Data, Day(4), 6)
                ModalDialogs.Press(Window, "cmdCancel")
            End Sub)

        NoDialogs(Dialogs)
        Assert.Equal(Guid.Empty, Data.Stored(Date.Today.AddDays(4)).ID)
    End Sub

    <Fact>
    Public Sub AFigureThatIsNotANumberIsRefused()
        Dim Data As New Setup()
        Dim Dialogs = RunMain(
            Sub(Window)
                ' The typed text fails to parse as a number, so the screen shows its message.
                ' Assert.Contains allows other dialogs as well.
                Edit(Window, Data, Day(5), "many")
                ' CancelEdit takes the grid out of edit mode so that RunMain's Cancel press closes
                ' the screen.
                Grid(Window).CancelEdit()
            End Sub)

        Assert.Contains("Invalid Value | The value entered is not valid." & Environment.NewLine & "Please enter a whole number.", Dialogs.Dialogs)
        Assert.Equal(Guid.Empty, Data.Stored(Date.Today.AddDays(5)).ID)
    End Sub

    <Fact>
    Public Sub MassStockCountedAfterTheLastSaveIsUsedAsTheForecastIsBuilt()
        ' Today's count of 4 trays for the customer's product, due on a depot day ten days ahead,
        ' is left over on that day as waste; the forecasts were last saved yesterday.
        Dim Data As New Setup()
        ' The count is committed for DepotDay 'Depot', dated ten days ahead, in a cold store made
        ' for this test.
        Dim ColdStore As Guid = NewID("INSERT INTO tblCOLDSTORE_HEADER (Code, Name) VALUES (@p0, @p1)", "CS" & Data.Code, "Chamber " & Data.Code)
        Sql("INSERT INTO tblMASS_STOCK_COUNT (ColdStore, Product, Customer, Quantity, DateEntered, EnteredBy, Commited, DepotDay, DepotDayDate) VALUES (@p0, @p1, @p2, 4, @p3, @p4, true, 'Depot', @p5)",
            ColdStore, Data.Product, Data.Customer, Date.Today, Admin().ID, Date.Today.AddDays(10))
        Dim Saved As New Setup()
        Store(Saved, 0, 1)
        ' Backdating this product's stored forecast makes the latest save yesterday, earlier than
        ' the count's DateEntered of today.
        Sql("UPDATE tblEXTERNAL_FORECASTS SET LastModified = @p0 WHERE Product = @p1", Date.Today.AddDays(-1), Saved.Product)
        Dim Waste As Object
        ' Reads the day-10 "|Waste" field from the built table rather than from the grid. The
        ' filter string quotes the Guids as text.
        Dim Dialogs = RunMain(Sub(Window) Waste = Forecasts.dtValue.Select($"Product = '{Data.Product}' AND Customer = '{Data.Customer}'").Single()(Day(10, "Waste")))

        NoDialogs(Dialogs)
        Assert.Equal(4D, CDec(Waste))
    End Sub

    <Fact>
    Public Sub MassStockImportNamesTheSitesNotCountedToday()
        Dim Code = Unique()
        ' The site's mass stock was last completed two days ago, so it is not counted today.
        NewID("INSERT INTO tblSITE (Code, Name, MassStockLastComplete, LastModifiedBy) VALUES (@p0, @p1, @p2, @p3)", Code, "Farm " & Code, Date.Today.AddDays(-2), Admin().ID)
        Dim Dialogs = RunMain(Sub(Window) ModalDialogs.Press(Window, "cmdMassStock"))

        ' Exactly one message must start with the "Mass Stock Not Complete" caption. The site
        ' appears in it on a line indented by four spaces and a dash.
        Dim Message = Dialogs.Dialogs.Single(Function(d) d.StartsWith("Mass Stock Not Complete | "))
        Assert.Contains("    - Farm " & Code, Message)
    End Sub

    <Fact>
    Public Sub HarvestsEnteredForTodayAreSavedWithTheForecast()
        Dim Data As New Setup()
        Dim Dialogs As New ScreenDialogs()
        Dim Today As Date = Date.Today
        ' Registered by form name, this action drives frmHarvests when the cell click opens it.
        ' Its day column is named dd/MM/yyyy followed by the weekday name.
        Dialogs.Drivers("frmHarvests") =
            Sub(Harvest)
                Dim View = Control(Of DataGridView)(Harvest, "dgvHarvests")
                View.Rows(0).Cells(Today.ToString("dd/MM/yyyy dddd")).Value = 25D
                ModalDialogs.Press(Harvest, "cmdSave")
            End Sub
        Forecasts.dtValue = Nothing
        Dialogs.Run(Function() New frmMain(),
                    Sub(Window)
                        WaitForForecast(Window)
                        Dim View = Grid(Window)
                        ' OnCellClick is a protected method of DataGridView. Calling it through
                        ' reflection raises CellClick for today's Harvests cell of this row, as a
                        ' mouse click would.
                        Dim Click = GetType(DataGridView).GetMethod("OnCellClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
                        Click.Invoke(View, {New DataGridViewCellEventArgs(View.Columns(Day(0, "Harvests")).Index, Row(Window, Data).Index)})
                        ' Saving the forecast after the harvest form closes is expected to store
                        ' the 25 entered there.
                        ModalDialogs.Press(Window, "cmdSave")
                    End Sub,
                    Sub(Window) Window.ShowDialog(Nothing, Admin()))

        NoDialogs(Dialogs)
        ' Lists harvests of the pair from today with no end date, for today. The test expects
        ' exactly one row, of 25.
        Dim Saved = Harvests.List(Data.Product, Data.Customer, Today, Nothing, Today)
        Assert.Equal(1, Saved.Rows.Count)
        Assert.Equal(25D, CDec(Saved.Rows(0)("Quantity")))
    End Sub

    <Fact>
    Public Sub AnUndatedCountMeetsOrdersOnTwoDays()
        ' 10 trays counted for no depot day meet the order of 3 today and that of 3 tomorrow.
        Dim Data As New Setup()
        Count(Data, 10)
        Dim Used As Object
        Dim Dialogs = RunMain(
            Sub(Window)
                SetCell(Window, Data, Day(0), 3)
                SetCell(Window, Data, Day(1), 3)
                ' Of the count of 10, 3 are used today and 7 remain, so tomorrow's order of 3 is
                ' met in full and Rollover Stock Used reads 3.
                Used = Row(Window, Data).Cells(Day(1, "Rollover Stock Used")).Value
            End Sub)

        NoDialogs(Dialogs)
        Assert.Equal(3D, CDec(Used))
    End Sub

    <Fact>
    Public Sub TwoCountsOfAProductAreEachUsedForWhatTheyGive()
        ' Counts of 5 and 5 trays meet today's order of 8: 5 from the one, 3 from the other.
        Dim Data As New Setup()
        Count(Data, 5)
        Count(Data, 5)
        Dim Used As Object
        Dim Dialogs = RunMain(
            Sub(Window)
                SetCell(Window, Data, Day(0), 8)
                Used = Row(Window, Data).Cells(Day(0, "Rollover Stock Used")).Value
                ModalDialogs.Press(Window, "cmdSave")
            End Sub)

        NoDialogs(Dialogs)
        Assert.Equal(8D, CDec(Used))
        ' The use log for today must sum to 8 across both counts, split as 5 + 3.
        Assert.Equal(8D, CDec(Sql("SELECT sum(QuantityUsed) FROM tblEXTERNAL_MASSSTOCK_USE_LOG WHERE Product = @p0 AND DateUsed = @p1", Data.Product, Date.Today)))
    End Sub

    <Fact>
    Public Sub AnotherCustomersUseOfItsHarvestLeavesThisHarvestWhole()
        ' Both customers harvested 10 today for no set day; the other's order of 4 takes from its own.
        Dim Data As New Setup()
        Dim Other As New Setup()
        For Each Grower In {Data, Other}
            ' Each setup gets its own harvest of 10 for today, with no set day.
            Sql("INSERT INTO tblEXTERNAL_HARVESTS (Customer, Product, Harvested, Quantity) VALUES (@p0, @p1, @p2, 10)", Grower.Customer, Grower.Product, Date.Today)
        Next
        ' Only Other has a stored order (4 today), which must be taken from Other's own harvest.
        Store(Other, 0, 4)
        Dim Used As Object
        Dim Dialogs = RunMain(
            Sub(Window)
                SetCell(Window, Data, Day(0), 10)
                Used = Row(Window, Data).Cells(Day(0, "Rollover Stock Used")).Value
            End Sub)

        NoDialogs(Dialogs)
        ' Data's order of 10 is met by its whole harvest, so its Rollover Stock Used reads 10.
        Assert.Equal(10D, CDec(Used))
    End Sub

    <Fact>
    Public Sub AHarvestSavedForTodayKeepsTomorrowsHarvest()
        Dim Data As New Setup()
        ' Tomorrow's harvest of 7 is inserted first. Saving today's 5 must not remove it.
        Sql("INSERT INTO tblEXTERNAL_HARVESTS (Customer, Product, Harvested, Quantity) VALUES (@p0, @p1, @p2, 7)", Data.Customer, Data.Product, Date.Today.AddDays(1))
        Dim Harvest As New Harvests With {.Customer = Data.Customer, .Product = Data.Product, .Harvested = Date.Today, .Quantity = 5}
        Harvest.Save()

        Dim Saved = Harvests.List(Data.Product, Data.Customer, Date.Today, Date.Today.AddDays(1), Nothing)
        ' The list over today and tomorrow is expected in date order: 5, then 7.
        Assert.Equal({5D, 7D}, Saved.Rows.Cast(Of DataRow).Select(Function(r) CDec(r("Quantity"))))
    End Sub

    <Fact>
    Public Sub HarvestUsesSavedKeepTheUsesOfOtherHarvestDays()
        ' Today's orders used tomorrow's harvest for two days ahead and today's harvest for three days ahead.
        Dim Data As New Setup()
        Dim Log As String = "INSERT INTO tblEXTERNAL_HARVESTS_USE_LOG (HarvestCustomer, HarvestProduct, HarvestDate, HarvestedFor, QuantityUsed, OrderDateUsedOn) VALUES (@p0, @p1, @p2, @p3, 7, @p4)"
        ' Two existing uses: tomorrow's harvest used for day +2, and today's harvest used for day
        ' +3, both on today's orders.
        Sql(Log, Data.Customer, Data.Product, Date.Today.AddDays(1), Date.Today.AddDays(2), Date.Today)
        Sql(Log, Data.Customer, Data.Product, Date.Today, Date.Today.AddDays(3), Date.Today)
        ' Saves two more uses of today's harvest, one with HarvestedFor empty (Nothing) and one
        ' for day +2. Neither matches an existing row on both HarvestDate and HarvestedFor.
        For Each HarvestedFor In New Date?() {Nothing, Date.Today.AddDays(2)}
            Dim Use As New Harvests_Use_Log With {.HarvestCustomer = Data.Customer, .HarvestProduct = Data.Product, .HarvestDate = Date.Today,
                                                  .HarvestedFor = HarvestedFor, .QuantityUsed = 5, .OrderDateUsedOn = Date.Today}
            Use.Save()
        Next

        ' 2 existing + 2 saved = 4, so neither save removed a use made for another harvest day.
        Assert.Equal(4L, CLng(Sql("SELECT count(*) FROM tblEXTERNAL_HARVESTS_USE_LOG WHERE HarvestProduct = @p0", Data.Product)))
    End Sub

    ''' <summary>The customer the order files are for (the setting names it).</summary>
    Private Shared Sub OrdersFor(Setting As String, Data As Setup, Code As String)
        ' An upsert that points the import setting at this customer, replacing any value left by
        ' another test. The Guid is stored as its text.
        Sql("INSERT INTO tblSETTINGS (Setting, Value) VALUES (@p0, @p1) ON CONFLICT (Setting) DO UPDATE SET Value = EXCLUDED.Value", Setting, Data.Customer.ToString())
        ' Maps the file's product code to this customer's product for EDI-style lookups.
        NewID("INSERT INTO tblPRODUCTS_EDI (Customer, EDICode, Product, LastModifiedBy) VALUES (@p0, @p1, @p2, @p3)", Data.Customer, Code, Data.Product, Admin().ID)
    End Sub

    <Fact>
    Public Sub CsvOrdersAddUpPerProductForTodayAndReportUnknownCodes()
        Dim Data As New Setup()
        OrdersFor("StaplesForecasting_CSVCustomer", Data, "E" & Data.Code)
        Dim File As String = String.Join(Environment.NewLine,
            {$"1,PO1,E{Data.Code},Potatoes,4", $"2,PO1,X{Data.Code},Carrots,3", $"3,PO1,E{Data.Code},Potatoes,6"})
        Dim Errors = Orders.ImportCSVOrders(New IO.MemoryStream(Text.Encoding.UTF8.GetBytes(File)), Admin())

        Assert.Equal(10D, Data.Stored(Date.Today).OrderQuantity)
        Assert.Equal(1, Errors.Rows.Count)
        ' The error names the unknown code and the customer's name ("Grocer" plus the setup code).
        Assert.Equal($"Product code X{Data.Code} is not set up for customer Grocer {Data.Code}.", Errors.Rows(0)("Reason"))
    End Sub

    <Fact>
    Public Sub XlsxOrdersAddUpTheDaysOfEachLineAndReportUnknownCodes()
        Dim Data As New Setup()
        ' A random six-digit code. Code + 1 is then an unmapped code for the second line.
        Dim Code As Integer = New Random().Next(100000, 999999)
        OrdersFor("StaplesForecasting_XLSXCustomer", Data, Code.ToString())
        Dim Errors As DataTable
        Using Book As New ClosedXML.Excel.XLWorkbook()
            Dim Sheet = Book.AddWorksheet("Orders")
            ' Line number, product code, two blank columns, the days' quantities and a last column.
            Sheet.Cell(4, 2).Value = 1 : Sheet.Cell(4, 3).Value = Code : Sheet.Cell(4, 6).Value = 5 : Sheet.Cell(4, 7).Value = 3 : Sheet.Cell(4, 8).Value = 8
            Sheet.Cell(5, 2).Value = 2 : Sheet.Cell(5, 3).Value = Code + 1 : Sheet.Cell(5, 6).Value = 1
            Errors = Orders.ImportXLSXOrders(Sheet, Admin())
        End Using

        ' Today's stored quantity is 8, which equals both 5 + 3 from the line's day columns and
        ' the value in its last column.
        Assert.Equal(8D, Data.Stored(Date.Today).OrderQuantity)
        Assert.Equal(1, Errors.Rows.Count)
        ' The error row number is the sheet's line number from column B (2), not the worksheet row
        ' (5).
        Assert.Equal(2, Errors.Rows(0)("Row Number"))
        Assert.Equal($"Product code {Code + 1} is not set up for customer Grocer {Data.Code}.", Errors.Rows(0)("Reason"))
    End Sub

    <Fact>
    Public Sub XlsxOrdersStartingBelowTheUsualRowAreFoundByTheirFirstLineNumber()
        Dim Data As New Setup()
        Dim Code As Integer = New Random().Next(100000, 999999)
        OrdersFor("StaplesForecasting_XLSXCustomer", Data, Code.ToString())
        Dim Errors As DataTable
        Using Book As New ClosedXML.Excel.XLWorkbook()
            Dim Sheet = Book.AddWorksheet("Orders")
            ' As the sheet above, a row lower; the second line orders 1 and then 4.
            Sheet.Cell(5, 2).Value = 1 : Sheet.Cell(5, 3).Value = Code : Sheet.Cell(5, 6).Value = 5 : Sheet.Cell(5, 7).Value = 3 : Sheet.Cell(5, 8).Value = 8
            ' Here the second line's days add to 5 (1 + 4), again equal to its last column.
            Sheet.Cell(6, 2).Value = 2 : Sheet.Cell(6, 3).Value = Code + 1 : Sheet.Cell(6, 6).Value = 1 : Sheet.Cell(6, 7).Value = 4 : Sheet.Cell(6, 8).Value = 5
            Errors = Orders.ImportXLSXOrders(Sheet, Admin())
        End Using

        Assert.Equal(8D, Data.Stored(Date.Today).OrderQuantity)
        ' The lines are still found one row lower, and the unknown-code error still carries line
        ' number 2.
        Assert.Equal(2, Errors.Rows(0)("Row Number"))
    End Sub

    ''' <summary>
    ''' A one-sheet .xls as Excel 2.x saves it (BIFF2 records: BOF, the cells, EOF), of text and
    ''' number cells keyed by their zero-based (column, row).
    ''' </summary>
    Private Shared Function Xls(Cells As Dictionary(Of Drawing.Point, Object)) As IO.MemoryStream
        Dim Book As New IO.MemoryStream()
        Dim Out As New IO.BinaryWriter(Book)
        Out.Write(New Byte() {9, 0, 4, 0, 2, 0, &H10, 0})
        ' Each cell becomes one record: an id, a length, then row and column (Y before X), then
        ' three zero bytes. A number's length is 2 + 2 + 3 + 8 = 15. A text's length is 2 + 2 + 3
        ' + 1 + its byte count, so "Item" gives 12.
        For Each Cell In Cells
            ' Any value that is not a String is written as a Double through CDbl, so dates must be
            ' passed already formatted as text.
            Dim Label As Byte() = If(TypeOf Cell.Value Is String, Text.Encoding.ASCII.GetBytes(CStr(Cell.Value)), Nothing)
            Out.Write(CUShort(If(Label Is Nothing, 3, 4)))
            Out.Write(CUShort(If(Label Is Nothing, 15, 8 + Label.Length)))
            Out.Write(CUShort(Cell.Key.Y)) : Out.Write(CUShort(Cell.Key.X)) : Out.Write(New Byte(2) {})
            If Label Is Nothing Then
                Out.Write(CDbl(Cell.Value))
            Else
                ' Text is written as a one-byte length followed by ASCII bytes, so a label must
                ' stay under 256 bytes.
                Out.Write(CByte(Label.Length)) : Out.Write(Label)
            End If
        Next
        Out.Write(New Byte() {&HA, 0, 0, 0})
        ' Rewinding the stream lets the importer read from the first record.
        Book.Position = 0
        Return Book
    End Function

    <Fact>
    Public Sub XlsOrdersWhoseHeaderIsBelowItsUsualCellAreImported()
        Dim Data As New Setup()
        Dim Code As Integer = New Random().Next(100000, 999999)
        OrdersFor("StaplesForecasting_XLSCustomer", Data, Code.ToString())
        ' The headers are on sheet row 31 from column C (not row 28 from B), the first line two rows
        ' below them, as on the usual sheet; the sheet runs to column L.
        Dim Errors = Orders.ImportXLSOrders(Xls(New Dictionary(Of Drawing.Point, Object) From {
            {New Drawing.Point(2, 30), "Date Required"}, {New Drawing.Point(6, 30), "Item"}, {New Drawing.Point(7, 30), "Quantity"}, {New Drawing.Point(11, 30), "Comments"},
            {New Drawing.Point(2, 32), Date.Today.ToShortDateString()}, {New Drawing.Point(6, 32), CDbl(Code)}, {New Drawing.Point(7, 32), 9.0}}), Admin())

        ' A fully imported sheet returns no error table at all (Nothing), not an empty one.
        Assert.Null(Errors)
        Assert.Equal(9D, Data.Stored(Date.Today).OrderQuantity)
    End Sub

    <Fact>
    Public Sub XlsOrdersReportALineWithoutANumberAsItsQuantityAndImportTheLinesAfterIt()
        Dim Data As New Setup()
        Dim Code As Integer = New Random().Next(100000, 999999)
        OrdersFor("StaplesForecasting_XLSCustomer", Data, Code.ToString())
        ' The usual sheet: headers on sheet row 28 from column B, lines from row 30; the second
        ' line's quantity is not a number.
        Dim Errors = Orders.ImportXLSOrders(Xls(New Dictionary(Of Drawing.Point, Object) From {
            {New Drawing.Point(1, 27), "Date Required"}, {New Drawing.Point(5, 27), "Item"}, {New Drawing.Point(6, 27), "Quantity"},
            {New Drawing.Point(1, 29), Date.Today.ToShortDateString()}, {New Drawing.Point(5, 29), CDbl(Code)}, {New Drawing.Point(6, 29), 9.0},
            {New Drawing.Point(1, 30), Date.Today.ToShortDateString()}, {New Drawing.Point(5, 30), CDbl(Code)}, {New Drawing.Point(6, 30), "TBC"},
            {New Drawing.Point(1, 31), Date.Today.AddDays(1).ToShortDateString()}, {New Drawing.Point(5, 31), CDbl(Code)}, {New Drawing.Point(6, 31), 4.0}}), Admin())

        Assert.Equal(9D, Data.Stored(Date.Today).OrderQuantity)
        Assert.Equal(4D, Data.Stored(Date.Today.AddDays(1)).OrderQuantity)
        ' The error row number is 30 for the line written at zero-based row 30. The lines on both
        ' sides of it are still stored.
        Assert.Equal({"30: The line could not be read: Please enter a number."}, Errors.Rows.Cast(Of DataRow).Select(Function(E) $"{E("Row Number")}: {E("Reason")}"))
    End Sub

    <Fact>
    Public Sub EdiOrdersLeaveOutALineOfAProductNotInTheListAndImportTheRest()
        Dim Data As New Setup()
        ' A non-produce product in the same group, not linked to the customer. Its EDI line is
        ' skipped while the product line is imported.
        Dim Packaging As Guid = NewID("INSERT INTO tblPRODUCT (ProductCode, Name, ProductGroup, Produce, LastModifiedBy) VALUES (@p0, @p1, @p2, false, @p3)",
                                      "B" & Data.Code, "Bags " & Data.Code, Data.Group, Admin().ID)
        Dim Order As New DalviTra.EDI.Core.EDI With {.Customer = Data.Customer, .DeliveryDate = Date.Today}
        Order.Lines.Add(New DalviTra.EDI.Core.EDI_Line With {.Product = Packaging, .Quantity = 3})
        Order.Lines.Add(New DalviTra.EDI.Core.EDI_Line With {.Product = Data.Product, .Quantity = 7})
        Orders.ImportEDIOrders(Admin(), New List(Of DalviTra.EDI.Core.EDI) From {Order})

        Assert.Equal(7D, Data.Stored(Date.Today).OrderQuantity)
    End Sub

    <Fact>
    Public Sub EdiAndXlsOrdersForTomorrowLeaveTodaysForecastAsItIs()
        Dim Data As New Setup()
        ' Today's stored 10 must survive imports that only carry later days.
        Store(Data, 0, 10)
        Dim Order As New DalviTra.EDI.Core.EDI With {.Customer = Data.Customer, .DeliveryDate = Date.Today.AddDays(1)}
        Order.Lines.Add(New DalviTra.EDI.Core.EDI_Line With {.Product = Data.Product, .Quantity = 7})
        Orders.ImportEDIOrders(Admin(), New List(Of DalviTra.EDI.Core.EDI) From {Order})
        Dim Code As Integer = New Random().Next(100000, 999999)
        OrdersFor("StaplesForecasting_XLSCustomer", Data, Code.ToString())
        Orders.ImportXLSOrders(Xls(New Dictionary(Of Drawing.Point, Object) From {
            {New Drawing.Point(1, 27), "Date Required"}, {New Drawing.Point(5, 27), "Item"}, {New Drawing.Point(6, 27), "Quantity"},
            {New Drawing.Point(1, 29), Date.Today.AddDays(2).ToShortDateString()}, {New Drawing.Point(5, 29), CDbl(Code)}, {New Drawing.Point(6, 29), 4.0}}), Admin())

        ' Days 0, 1 and 2 must read 10 (kept), 7 (EDI) and 4 (XLS).
        Assert.Equal({10D, 7D, 4D}, {0, 1, 2}.Select(Function(Offset) Data.Stored(Date.Today.AddDays(Offset)).OrderQuantity))
    End Sub

    <Fact>
    Public Sub ExportWritesTheVisibleGridToAWorkbook()
        Dim Data As New Setup()
        Store(Data, 0, 7)
        Dim Path As String = IO.Path.Combine(IO.Path.GetTempPath(), $"forecast-{Data.Code}.xlsx")
        Dim Shown As List(Of String)
        Dim Dialogs As New ScreenDialogs()
        ' Mono's save dialog is an unnamed window captioned "Save As": the file name is typed and Save pressed.
        Dialogs.Drivers(String.Empty) =
            Sub(Chooser)
                If Chooser.Text <> "Save As" Then
                    Dialogs.Dialogs.Add(Chooser.Text)
                    Chooser.Close()
                    Return
                End If
                ' The only empty combo box is taken as the file name box. The full temp path is
                ' typed into it.
                Chooser.Controls.OfType(Of ComboBox).Single(Function(c) c.Text = String.Empty).Text = Path
                Chooser.Controls.OfType(Of Button).Single(Function(b) b.Text = "Save").PerformClick()
            End Sub
        Forecasts.dtValue = Nothing
        Dialogs.Run(Function() New frmMain(),
                    Sub(Window)
                        WaitForForecast(Window)
                        ' Records the visible, non-button columns in grid order. The workbook's
                        ' columns are compared against this order.
                        Shown = Grid(Window).Columns.Cast(Of DataGridViewColumn).Where(Function(c) c.Visible AndAlso c.CellType IsNot GetType(DataGridViewButtonCell)).Select(Function(c) c.Name).ToList()
                        ModalDialogs.Press(Window, "cmdPrint")
                        ModalDialogs.Press(Window, "cmdCancel")
                    End Sub,
                    Sub(Window) Window.ShowDialog(Nothing, Admin()))

        NoDialogs(Dialogs)
        Using Book As New ClosedXML.Excel.XLWorkbook(Path)
            Dim Sheet = Book.Worksheet("Report")
            ' Row 5 of the "Report" sheet holds the headers.
            Dim Headers = Sheet.Row(5).CellsUsed().Select(Function(c) c.GetString()).ToList()
            Assert.Contains("Customer Name", Headers)
            Assert.Contains("Product Name", Headers)
            Dim Line = Sheet.RowsUsed().Single(Function(r) r.Cells().Any(Function(c) c.GetString() = "Potatoes " & Data.Code))
            ' The columns are written in the grid's order of its visible, non-button columns.
            Dim QuantityColumn As Integer = Shown.IndexOf(Date.Today.ToString("dd/MM/yyyy")) + 1
            Assert.Equal("Product Name", Sheet.Cell(5, Shown.IndexOf("Product Name") + 1).GetString())
            Assert.Equal(7, Line.Cell(QuantityColumn).GetValue(Of Integer)())
        End Using
        ' Removes the temp workbook so that reruns do not find an old file.
        IO.File.Delete(Path)
    End Sub

    <Fact>
    Public Sub PreviousWeeksImportFillsEmptyDaysFromAWeekBefore()
        ' The screen's button for it is hidden (Visible False in the designer), so the import is run
        ' for the customer as the button's threads run it, on the forecast the screen has built.
        Dim Data As New Setup()
        ' Eleven stored a week ago, to be carried into today. Tomorrow's stored 5 must not be
        ' replaced.
        Store(Data, -7, 11)
        Store(Data, 1, 5)
        ' A day that has stored lines is not carried forward from a week before as the forecast is built.
        Store(New Setup(), 0, 1)
        Dim Before As Object, After As Object, Kept As Object
        Dim Dialogs = RunMain(
            Sub(Window)
                Dim Line = Forecasts.dtValue.Select($"Product = '{Data.Product}' AND Customer = '{Data.Customer}'").Single()
                Before = Line(Day(0))
                ' LoadPreviousWeeksData runs on its own thread with the customer Guid as its start
                ' argument. Join waits for it, so the row is read only after the import finishes.
                Dim Import As New Threading.Thread(AddressOf Forecasts.LoadPreviousWeeksData)
                Import.Start(Data.Customer)
                Import.Join()
                ' Line is the same DataRow of dtValue, so the import's changes are visible in it
                ' without a reload.
                After = Line(Day(0))
                Kept = Line(Day(1))
            End Sub)

        NoDialogs(Dialogs)
        Assert.Equal(0, CInt(Before))
        Assert.Equal(11, CInt(After))
        Assert.Equal(5, CInt(Kept))
    End Sub

End Class
