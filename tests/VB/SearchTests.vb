' Automated tests for the pallet search and pallet lookup screens. Each test inserts its own rows,
' through SQL for headers and lines and through Pallet.Save for pallets, using fresh codes so that
' only its own product's pallets match. It opens the form through SearchDialogs on a separate UI
' thread and drives it there with a lambda. Afterwards it checks the recorded dialog texts, the
' form's result and what ended up in tblPREDESPATCH_PALLET. The database is the shared state
' between tests, so every helper below assumes TestDatabase.Connect has already run.
Imports System.Data.SqlClient
Imports DalviTra

''' <summary>
''' Jobs of 062_Search, through its two forms as their callers open them: frmPalletSearch picks
''' on-stock pallets of a product for a pre-despatch line (ShowDialog(line, user, product), as
''' 051's pre-despatch screen does), frmPalletLookup finds one pallet by its number
''' (ShowDialog(user[, status]), as 014's shelf-life screen does).
''' </summary>
Public Class SearchTests

    ''' <summary>
    ''' xUnit builds a new instance of the class for every test, so the connection is set up before
    ''' any helper in that test touches the database.
    ''' </summary>
    Public Sub New()
        TestDatabase.Connect()
    End Sub

    ''' <summary>
    ''' Expected message texts come from the same Search.Strings resources the forms read, so the
    ''' assertions don't hard-code any wording. GetString returns Nothing for an unknown name, and
    ''' that would make the comparison fail rather than throw.
    ''' </summary>
    Private Shared Function Text(Name As String) As String
        Return New Resources.ResourceManager("Search.Strings", GetType(Search.frmPalletSearch).Assembly).GetString(Name)
    End Function

    ''' <summary>
    ''' Every call builds a fresh User from the admin username. Callers only use it for its ID or
    ''' pass it to forms and Save.
    ''' </summary>
    Private Shared Function Admin() As User
        Return New User(TestDatabase.AdminUsername)
    End Function

    Private Shared Function Query(Sql As String, ParamArray Values() As Object) As DataTable
        Using Connection As New SqlConnection(Database_Connection.ConnectionString)
            Using Command As New SqlCommand(Sql, Connection)
                For i As Integer = 0 To Values.Length - 1
                    Command.Parameters.AddWithValue("@p" & i, Values(i))
                Next
                Connection.Open()
                Dim Table As New DataTable()
                Table.Load(Command.ExecuteReader())
                Return Table
            End Using
        End Using
    End Function

    ''' <summary>
    ''' Appending " RETURNING ID" makes the insert hand back the new row's key in cell (0, 0). If no
    ''' row comes back, Rows(0) throws, and the key must be a Guid for the CType.
    ''' </summary>
    Private Shared Function NewID(Sql As String, ParamArray Values() As Object) As Guid
        Return CType(Query(Sql & " RETURNING ID", Values).Rows(0)(0), Guid)
    End Function

    ''' <summary>
    ''' Takes the first 8 hex digits of a new Guid in upper case, for example "3F2A9C1B". This gives
    ''' codes and names that differ between runs on the same database.
    ''' </summary>
    Private Shared Function Code() As String
        Return Guid.NewGuid.ToString("N").Substring(0, 8).ToUpper
    End Function

    ''' <summary>
    ''' Every call creates a new group and product, so a search by product sees only the pallets
    ''' this test adds to it. The group code doubles as the group name.
    ''' </summary>
    Private Shared Function AddProduct() As Guid
        Dim Group As Guid = NewID("INSERT INTO tblPRODUCT_GROUP (GroupCode, Name) VALUES (@p0, @p0)", Code())
        Dim ProductCode As String = Code()
        Return NewID("INSERT INTO tblPRODUCT (ProductCode, Name, ProductGroup, LastModifiedBy) VALUES (@p0, @p1, @p2, @p3)",
                     ProductCode, "Product " & ProductCode, Group, Admin().ID)
    End Function

    ''' <summary>A pallet saved through the data layer: on stock and QA green unless changed.</summary>
    Private Shared Function AddPallet(Product As Guid, Quantity As Decimal, Optional Change As Action(Of Pallet) = Nothing) As Pallet
        ' Original and current quantity start equal and QA status starts GREEN. Change runs before
        ' Save, so a test's overrides, such as status, depot date or cold store, are what gets
        ' stored.
        Dim NewPallet As New Pallet With {.Product = Product, .OriginalQuanity = Quantity, .CurrentQuantity = Quantity,
                                          .QAStatus = New Status("GREEN", "QA_RAG").ID}
        If Change IsNot Nothing Then Change(NewPallet)
        NewPallet.Save(Admin())
        Return NewPallet
    End Function

    ''' <summary>
    ''' ON CONFLICT DO NOTHING lets every test call this for the same status without failing on the
    ''' second insert. The ID is then read back through Status whether the row is new or old.
    ''' </summary>
    Private Shared Function StatusID(StatusCode As String, Type As String) As Guid
        Query("INSERT INTO tblSTATUS (Code, Type, Display) VALUES (@p0, @p1, @p0) ON CONFLICT DO NOTHING", StatusCode, Type)
        Return New Status(StatusCode, Type).ID
    End Function

    ''' <summary>
    ''' A sales order line for the product with its despatch (required on the given date, despatched
    ''' at the given time if any) and a pre-despatch line for it, as 051 makes them.
    ''' </summary>
    Private Class Order
        ''' <summary>
        ''' The pre-despatch line handed to the search's ShowDialog. It is built in memory to match
        ''' the inserted row rather than reloaded.
        ''' </summary>
        Public Line As PreDespatch_Line
        ''' <summary>
        ''' Kept so the lookup test can attach a pallet to this despatch through tblDESPATCH_PALLET.
        ''' </summary>
        Public DespatchLine As Guid

        ''' <summary>
        ''' Each insert feeds its new ID to the next one: customer, sales order header, sales line,
        ''' despatch header, despatch line, pre-despatch header, pre-despatch line. Quantities are
        ''' fixed at 100.
        ''' </summary>
        Public Sub New(Product As Guid, Required As Date, Optional Despatched As Date? = Nothing)
            Dim User As Guid = Admin().ID
            Dim Customer As Guid = NewID("INSERT INTO tblCUSTOMER (AccountCode, Name) VALUES (@p0, @p0)", Code())
            ' The customer's ID is also given as the depot, so no separate depot row is needed.
            Dim Header As Guid = NewID("INSERT INTO tblSALES_ORDER_HEADER (Customer, Depot, RequiredDate, Status, EnteredBy, ModifiedBy) " &
                                       "VALUES (@p0, @p0, @p1, @p2, @p3, @p3)", Customer, Required, StatusID("NEW", "SalesOrder"), User)
            Dim SalesLine As Guid = NewID("INSERT INTO tblSALES_ORDER_DETAIL (Header, Product, Qty, Status, EnteredBy, ModifiedBy) " &
                                          "VALUES (@p0, @p1, 100, @p2, @p3, @p3)", Header, Product, StatusID("NEW", "SalesOrder"), User)
            ' A Date? with no value is sent as DBNull.Value, which stores SQL NULL in
            ' DespatchedDate. CObj is there so both branches of If have the type Object.
            Dim Despatch As Guid = NewID("INSERT INTO tblDESPATCH_HEADER (SalesOrder, Customer, Depot, RequiredDate, Status, DespatchedDate, LastModifiedBy) " &
                                         "VALUES (@p0, @p1, @p1, @p2, @p3, @p4, @p5)", Header, Customer, Required, StatusID("NEW", "Despatch"),
                                         If(Despatched.HasValue, CObj(Despatched.Value), DBNull.Value), User)
            DespatchLine = NewID("INSERT INTO tblDESPATCH_DETAIL (HeaderID, SalesLine, Product, QuantityRequired) VALUES (@p0, @p1, @p2, 100)",
                                 Despatch, SalesLine, Product)
            Dim PreDespatch As Guid = NewID("INSERT INTO tblPREDESPATCH_HEADER (Customer, SalesOrder, Despatch, LastModifiedBy) VALUES (@p0, @p1, @p2, @p3)",
                                            Customer, Header, Despatch, User)
            ' The object carries the same header, product, sales line and quantity as the inserted
            ' row, plus its new ID, so the form receives a line that matches the database.
            Line = New PreDespatch_Line With {.HeaderID = PreDespatch, .Product = Product, .SalesLine = SalesLine, .QuantityRequired = 100,
                .ID = NewID("INSERT INTO tblPREDESPATCH_LINE (HeaderID, Product, SalesLine, QuantityRequired) VALUES (@p0, @p1, @p2, 100)",
                            PreDespatch, Product, SalesLine)}
        End Sub
    End Class

    ''' <summary>
    ''' Puts the pallet's whole current quantity on the line directly in SQL, the way another
    ''' pre-despatch would hold it, without going through the forms.
    ''' </summary>
    Private Shared Sub PutAside(Line As PreDespatch_Line, OnPallet As Pallet)
        Query("INSERT INTO tblPREDESPATCH_PALLET (LineID, Pallet, Quantity) VALUES (@p0, @p1, @p2)", Line.ID, OnPallet.ID, OnPallet.CurrentQuantity)
    End Sub

    ''' <summary>
    ''' Gives "number:quantity" for each pallet on the line, sorted by pallet number. For example,
    ''' pallet 1234 holding 40.00 gives "1234:40", because the 0 format drops the decimals.
    ''' </summary>
    Private Shared Function PutAsideOn(Line As PreDespatch_Line) As List(Of String)
        Return Query("SELECT p.Number, d.Quantity FROM tblPREDESPATCH_PALLET d JOIN tblPALLET p ON p.ID = d.Pallet WHERE d.LineID = @p0 ORDER BY p.Number", Line.ID) _
            .Rows.Cast(Of DataRow).Select(Function(Row) $"{Row(0)}:{CDec(Row(1)):0}").ToList()
    End Function

    ''' <summary>
    ''' Searches nested controls as well. Single throws if the form has no grid named dgPallets or
    ''' more than one.
    ''' </summary>
    Private Shared Function Grid(Window As Form) As DataGridView
        Return DirectCast(Window.Controls.Find("dgPallets", True).Single(), DataGridView)
    End Function

    ''' <summary>
    ''' Gives the pallet numbers in the grid's current row order, including any filtering or sorting
    ''' the form has applied.
    ''' </summary>
    Private Shared Function Numbers(Window As Form) As List(Of Integer)
        Return Grid(Window).Rows.Cast(Of DataGridViewRow).Select(Function(Row) CInt(Row.Cells("Number").Value)).ToList()
    End Function

    ''' <summary>Ticks the Load box of each of these pallets, as the user does.</summary>
    Private Shared Sub Tick(Window As Form, ParamArray Pallets() As Pallet)
        ' Sets the Load cell's value directly and leaves the rows of pallets not passed in
        ' unchanged. Rows are matched by pallet number, not by position.
        For Each Row As DataGridViewRow In Grid(Window).Rows
            If Pallets.Any(Function(P) P.Number = CInt(Row.Cells("Number").Value)) Then Row.Cells("Load").Value = True
        Next
    End Sub

    ''' <summary>Opens the pallet search for the line as 051 does and drives it; returns its result.</summary>
    Private Shared Function RunSearch(Dialogs As SearchDialogs, Line As PreDespatch_Line, Drive As Action(Of Form)) As DialogResult
        ' Result stays None unless ShowDialog returns and assigns it.
        Dim Result As DialogResult = DialogResult.None
        ' ShowDialog blocks until the window closes. After the test's Drive has run, any window
        ' still open is closed here, so ShowDialog returns and Run can finish.
        Dialogs.Run(Function() New Search.frmPalletSearch(), Sub(Window) Result = Window.ShowDialog(Line, Admin(), Line.Product),
                    Sub(Window)
                        Drive(Window)
                        If Not Window.IsDisposed AndAlso Window.Visible Then Window.Close()
                    End Sub)
        Return Result
    End Function

    ''' <summary>Answers the supervisor override as the administrator, with a reason.</summary>
    Private Shared Sub Approve(Override As Form)
        ' Fills in the override window's three boxes and presses cmdAuthorise. The admin
        ' credentials are what the tests below expect to be accepted.
        ModalDialogs.Type(Override, "txtUsername", TestDatabase.AdminUsername)
        ModalDialogs.Type(Override, "txtPassword", TestDatabase.AdminPassword)
        ModalDialogs.Type(Override, "txtReason", "Customer agreed")
        ModalDialogs.Press(Override, "cmdAuthorise")
    End Sub

    ''' <summary>
    ''' Builds the expected "not loaded" message: caption, " | ", body, then each refusal reason on
    ''' its own line. This is the shape compared against the recorded dialogs.
    ''' </summary>
    Private Shared Function NotLoaded(ParamArray Reasons() As String) As String
        Return Text("PalletsNotLoadedTitle") & " | " & Text("PalletsNotLoadedBody") & Environment.NewLine & String.Join(Environment.NewLine, Reasons)
    End Function

    <Fact>
    Public Sub SearchListsTheOnStockPalletsOfTheProductAndShadesThosePutAside()
        ' Expected outcome: Free is listed and can be ticked. Taken is listed but locked because
        ' it sits on another order's line. The off-stock pallet and the pallet of another product
        ' are not listed at all.
        Dim Product As Guid = AddProduct()
        Dim Order As New Order(Product, Date.Today.AddDays(2))
        Dim Free As Pallet = AddPallet(Product, 40)
        Dim Taken As Pallet = AddPallet(Product, 30)
        Dim OffStock As Pallet = AddPallet(Product, 20, Sub(P) P.Status = New Status("OFFSTOCK", "PALLET").ID)
        AddPallet(AddProduct(), 10)
        ' This order is required today, so Taken is held by a different pre-despatch than the one
        ' being searched for.
        PutAside(New Order(Product, Date.Today).Line, Taken)
        Dim Listed As New List(Of Integer), Shown As New List(Of String)
        Dim TakenLocked, FreeLocked As Boolean
        Dim Dialogs As New SearchDialogs()
        RunSearch(Dialogs, Order.Line, Sub(Window)
                                           Listed.AddRange(Numbers(Window))
                                           ' Only visible column names are collected. Both sides
                                           ' are sorted before comparing, so column order does not
                                           ' matter.
                                           Shown.AddRange(Grid(Window).Columns.Cast(Of DataGridViewColumn).Where(Function(C) C.Visible).Select(Function(C) C.Name))
                                           Dim Rows = Grid(Window).Rows.Cast(Of DataGridViewRow)
                                           ' A read-only Load cell is how the grid stops the user
                                           ' ticking a pallet.
                                           TakenLocked = Rows.Single(Function(R) CInt(R.Cells("Number").Value) = Taken.Number).Cells("Load").ReadOnly
                                           FreeLocked = Rows.Single(Function(R) CInt(R.Cells("Number").Value) = Free.Number).Cells("Load").ReadOnly
                                       End Sub)

        Assert.Empty(Dialogs.Dialogs)
        ' Taken still appears in the list; only its Load cell differs from Free's.
        Assert.Equal({Free.Number, Taken.Number}, Listed)
        Assert.Equal({"Number", "Product", "CurrentQuantity", "Cold Store", "QA Status", "Depot Date", "Min Depot Date", "Max Depot Date",
                      "Load", "Already On Pre Despatch", "Spacer"}.OrderBy(Function(N) N), Shown.OrderBy(Function(N) N))
        Assert.True(TakenLocked)
        Assert.False(FreeLocked)
    End Sub

    <Fact>
    Public Sub SearchBoxFiltersAndLoadAllTicksEveryFreePalletHiddenOrNot()
        Dim Product As Guid = AddProduct()
        Dim Order As New Order(Product, Date.Today.AddDays(2))
        Dim Store As String = "Chamber " & Code()
        ' The cold store gets a unique name, so typing it into the search box matches First alone.
        Dim StoreID As Guid = NewID("INSERT INTO tblCOLDSTORE_HEADER (Code, Name) VALUES (@p0, @p0)", Store)
        Dim First As Pallet = AddPallet(Product, 40, Sub(P) P.ColdStore = StoreID)
        Dim Second As Pallet = AddPallet(Product, 35)
        Dim Taken As Pallet = AddPallet(Product, 30)
        PutAside(New Order(Product, Date.Today).Line, Taken)
        Dim Found As New List(Of Integer)
        Dim Result As DialogResult = RunSearch(New SearchDialogs(), Order.Line,
                                               Sub(Window)
                                                   ModalDialogs.Type(Window, "txtSearch", Store)
                                                   ModalDialogs.Press(Window, "cmdSearch")
                                                   Found.AddRange(Numbers(Window))
                                                   ' Setting Checked raises CheckedChanged just as a
                                                   ' click would, so the form's own "load all" handling
                                                   ' runs.
                                                   DirectCast(Window.Controls.Find("chkAll", True).Single(), CheckBox).Checked = True
                                                   ModalDialogs.Press(Window, "cmdSelect")
                                               End Sub)

        ' The filter left only First visible.
        Assert.Equal({First.Number}, Found)
        Assert.Equal(DialogResult.OK, Result)
        ' Second is added even though the filter hid it. Taken is not, because it is already on
        ' another line.
        Assert.Equal({$"{First.Number}:40", $"{Second.Number}:35"}, PutAsideOn(Order.Line))
    End Sub

    <Fact>
    Public Sub TickedPalletsAreAddedToTheLineAndTheSearchClosesWithOK()
        Dim Product As Guid = AddProduct()
        Dim Order As New Order(Product, Date.Today.AddDays(2))
        Dim First As Pallet = AddPallet(Product, 40)
        Dim Left As Pallet = AddPallet(Product, 35)
        ' Third's depot date is after the despatch's required date (day 5 against day 2), so it is
        ' added without any override, unlike the early pallet in the depot-date test.
        Dim Third As Pallet = AddPallet(Product, 30, Sub(P) P.DepotDate = Date.Today.AddDays(5))
        Dim Dialogs As New SearchDialogs()
        Dim Result As DialogResult = RunSearch(Dialogs, Order.Line, Sub(Window)
                                                                        Tick(Window, First, Third)
                                                                        ModalDialogs.Press(Window, "cmdSelect")
                                                                    End Sub)

        Assert.Empty(Dialogs.Dialogs)
        Assert.Equal(DialogResult.OK, Result)
        ' Left was not ticked, so only First and Third are on the line, each with its full
        ' quantity.
        Assert.Equal({$"{First.Number}:40", $"{Third.Number}:30"}, PutAsideOn(Order.Line))
    End Sub

    <Fact>
    Public Sub PalletsOnAProductionLineOrQARedAreNotAddedAndAreListed()
        Dim Product As Guid = AddProduct()
        Dim Order As New Order(Product, Date.Today.AddDays(2))
        ' The random line number keeps this row apart from production lines other runs have added.
        Dim Line As Guid = NewID("INSERT INTO tblPRODUCTION_LINE (Number, Name) VALUES (@p0, 'Line') ", New Random().Next(1000, 100000000))
        Dim OnLine As Pallet = AddPallet(Product, 40, Sub(P) P.ProductionLine = Line)
        Dim Red As Pallet = AddPallet(Product, 35, Sub(P) P.QAStatus = New Status("RED", "QA_RAG").ID)
        Dim Good As Pallet = AddPallet(Product, 30)
        Dim Dialogs As New SearchDialogs()
        Dim Result As DialogResult = RunSearch(Dialogs, Order.Line, Sub(Window)
                                                                        Tick(Window, OnLine, Red, Good)
                                                                        ModalDialogs.Press(Window, "cmdSelect")
                                                                    End Sub)

        ' Both refusals arrive in one message, the production-line pallet first and then the red
        ' one, while Good is still added and the search closes with OK.
        Assert.Equal({NotLoaded(String.Format(Text("PalletOnLine"), OnLine.Number), String.Format(Text("RedRAGPalletBody"), Red.Number, "Red"))}, Dialogs.Dialogs)
        Assert.Equal(DialogResult.OK, Result)
        Assert.Equal({$"{Good.Number}:30"}, PutAsideOn(Order.Line))
    End Sub

    <Fact>
    Public Sub AmberPalletIsAddedOnceASupervisorApprovesAndTheOverrideIsLogged()
        Dim Product As Guid = AddProduct()
        Dim Order As New Order(Product, Date.Today.AddDays(2))
        Dim Amber As Pallet = AddPallet(Product, 40, Sub(P) P.QAStatus = New Status("AMBER", "QA_RAG").ID)
        Dim Dialogs As New SearchDialogs()
        ' The queued answer handles the first dialog the search raises, here the supervisor
        ' override.
        Dialogs.Answers.Enqueue(AddressOf Approve)
        Dim Result As DialogResult = RunSearch(Dialogs, Order.Line, Sub(Window)
                                                                        Tick(Window, Amber)
                                                                        ModalDialogs.Press(Window, "cmdSelect")
                                                                    End Sub)

        ' The override window is the only dialog recorded, and its text carries the history task
        ' name.
        Assert.Single(Dialogs.Dialogs)
        Assert.Contains(Text("QAOverridePalletHistoryTask"), Dialogs.Dialogs(0))
        Assert.Equal(DialogResult.OK, Result)
        Assert.Equal({$"{Amber.Number}:40"}, PutAsideOn(Order.Line))
        ' The pallet is read back by ID, so this checks the stored override flag, not the
        ' in-memory object.
        Assert.True(New Pallet(Amber.ID).QAStatusOverride)
        ' Both of the first two slots of the notes format take "Administrator" when the admin
        ' approves.
        Dim Notes As String = String.Format(Text("QAOverridePalletHistoryNotes"), "Administrator", "Administrator", "Customer agreed")
        Assert.Equal(1, Query("SELECT 1 FROM tblPALLET_HISTORY WHERE Pallet = @p0 AND Task = @p1 AND Notes = @p2", Amber.ID, Text("QAOverridePalletHistoryTask"), Notes).Rows.Count)
        Assert.Equal(1, Query("SELECT 1 FROM tblQA_LOG WHERE Task = @p0 AND Notes = @p1", Text("QAOverridePalletHistoryTask"), Notes).Rows.Count)
    End Sub

    <Fact>
    Public Sub AmberPalletStaysOffTheLineWhenTheOverrideIsAborted()
        Dim Product As Guid = AddProduct()
        Dim Order As New Order(Product, Date.Today.AddDays(2))
        Dim Amber As Pallet = AddPallet(Product, 40, Sub(P) P.QAStatus = New Status("AMBER", "QA_RAG").ID)
        Dim StillOpen As Boolean
        Dim Dialogs As New SearchDialogs()
        ' The override is cancelled, so the pallet is refused. Dialogs(0) is the override window
        ' and Dialogs(1) is the not-loaded message.
        Dialogs.Answers.Enqueue(Sub(Override) ModalDialogs.Press(Override, "cmdCancel"))
        Dim Result As DialogResult = RunSearch(Dialogs, Order.Line, Sub(Window)
                                                                        Tick(Window, Amber)
                                                                        ModalDialogs.Press(Window, "cmdSelect")
                                                                        StillOpen = Window.Visible
                                                                    End Sub)

        Assert.Equal(NotLoaded(String.Format(Text("RedRAGPalletBody"), Amber.Number, "Amber")), Dialogs.Dialogs(1))
        Assert.True(StillOpen)
        ' The search did not close itself. RunSearch's closing of the still-visible window is what
        ' ends ShowDialog, so the result is not OK.
        Assert.NotEqual(DialogResult.OK, Result)
        Assert.Empty(PutAsideOn(Order.Line))
        Assert.False(New Pallet(Amber.ID).QAStatusOverride)
    End Sub

    <Fact>
    Public Sub PalletWithADepotDateBeforeTheDespatchIsAddedOnceASupervisorApproves()
        Dim Product As Guid = AddProduct()
        ' The despatch is required in 3 days and the pallet's depot date is tomorrow, which is
        ' before it, so adding the pallet needs a supervisor's approval.
        Dim Order As New Order(Product, Date.Today.AddDays(3))
        Dim Early As Pallet = AddPallet(Product, 40, Sub(P) P.DepotDate = Date.Today.AddDays(1))
        Dim Dialogs As New SearchDialogs()
        Dialogs.Answers.Enqueue(AddressOf Approve)
        Dim Result As DialogResult = RunSearch(Dialogs, Order.Line, Sub(Window)
                                                                        Tick(Window, Early)
                                                                        ModalDialogs.Press(Window, "cmdSelect")
                                                                    End Sub)

        Assert.Single(Dialogs.Dialogs)
        Assert.Contains(Text("Depot_Date_Override_Pallet_History_Task"), Dialogs.Dialogs(0))
        Assert.Equal(DialogResult.OK, Result)
        Assert.Equal({$"{Early.Number}:40"}, PutAsideOn(Order.Line))
        Assert.Equal(1, Query("SELECT 1 FROM tblPALLET_HISTORY WHERE Pallet = @p0 AND Task = @p1", Early.ID, Text("Depot_Date_Override_Pallet_History_Task")).Rows.Count)
    End Sub

    <Fact>
    Public Sub PalletPutAsideByAnotherUserMeanwhileIsRefused()
        Dim Product As Guid = AddProduct()
        Dim Order As New Order(Product, Date.Today.AddDays(2))
        Dim Wanted As Pallet = AddPallet(Product, 40)
        Dim Other As New Order(Product, Date.Today)
        Dim StillOpen As Boolean
        Dim Dialogs As New SearchDialogs()
        Dim Result As DialogResult = RunSearch(Dialogs, Order.Line, Sub(Window)
                                                                        ' The pallet is put aside only after the grid has
                                                                        ' loaded, so the form still lists it as free. The
                                                                        ' insert on cmdSelect then meets the existing row
                                                                        ' and raises an error.
                                                                        PutAside(Other.Line, Wanted)
                                                                        Tick(Window, Wanted)
                                                                        ModalDialogs.Press(Window, "cmdSelect")
                                                                        StillOpen = Window.Visible
                                                                    End Sub)

        Assert.Single(Dialogs.Dialogs)
        ' The error dialog's caption is "Error". Its text names the resource title, the handler
        ' and the database layer's message.
        Assert.StartsWith("Error | ", Dialogs.Dialogs(0))
        Assert.Contains(Text("ErrorTitle"), Dialogs.Dialogs(0))
        Assert.Contains("Search.frmPalletSearch.cmdSelect_Click", Dialogs.Dialogs(0))
        Assert.Contains("This PreDespatch Pallet already exists.", Dialogs.Dialogs(0))
        Assert.True(StillOpen)
        Assert.Empty(PutAsideOn(Order.Line))
        ' The other line keeps the pallet with its full quantity.
        Assert.Equal({$"{Wanted.Number}:40"}, PutAsideOn(Other.Line))
    End Sub

    ''' <summary>Opens the pallet lookup as 014 does, types the number and presses OK.</summary>
    Private Shared Function Lookup(Number As String, Optional InStatus As Status = Nothing) As (Found As Pallet, Invalid As Boolean, Dialogs As List(Of String))
        ' The lookup's ShowDialog returns the pallet, or Nothing, and is called with a status only
        ' when one is given.
        Dim Found As Pallet = Nothing
        Dim Invalid As Boolean
        Dim Dialogs As New SearchDialogs()
        Dialogs.Run(Function() New Search.frmPalletLookup(),
                    Sub(Window) Found = If(InStatus Is Nothing, Window.ShowDialog(Admin()), Window.ShowDialog(Admin(), InStatus)),
                    Sub(Window)
                        ModalDialogs.Type(Window, "txtPalletNo", Number)
                        ModalDialogs.Press(Window, "cmdOK")
                        ' If the window is still open after OK, the number was refused. The
                        ' invalid label is read before closing it so ShowDialog can return.
                        If Not Window.IsDisposed AndAlso Window.Visible Then
                            Invalid = Window.Controls.Find("lblInvalidPallet", True).Single().Visible
                            Window.Close()
                        End If
                    End Sub)
        ' All three results come from the lookup's own UI thread and are read only after Run has
        ' returned.
        Return (Found, Invalid, Dialogs.Dialogs)
    End Function

    <Fact>
    Public Sub LookupReturnsThePalletOfTheNumber()
        Dim Wanted As Pallet = AddPallet(AddProduct(), 40)

        Dim Result = Lookup(Wanted.Number.ToString)

        Assert.Empty(Result.Dialogs)
        Assert.Equal(Wanted.ID, Result.Found.ID)
        ' The returned pallet carries its stored quantity, not only its ID.
        Assert.Equal(40D, Result.Found.CurrentQuantity)
    End Sub

    <Fact>
    Public Sub UnknownNumberIsShownAsInvalidAndNothingIsReturned()
        ' The test relies on no pallet in the database having this number.
        Dim Result = Lookup("99999999")

        Assert.True(Result.Invalid)
        ' No message box is shown for a refused number; only the invalid label reports it.
        Assert.Null(Result.Found)
        Assert.Empty(Result.Dialogs)
    End Sub

    <Fact>
    Public Sub PalletInAnotherStatusIsAcceptedOnlyWhenDespatchedInTheLastFiveMinutes()
        Dim Product As Guid = AddProduct()
        ' All three pallets are off stock, while the lookup below asks for ONSTOCK, so each one
        ' differs from the requested status.
        Dim OffStock As Action(Of Pallet) = Sub(P) P.Status = New Status("OFFSTOCK", "PALLET").ID
        Dim NotDespatched As Pallet = AddPallet(Product, 40, OffStock)
        Dim JustDespatched As Pallet = AddPallet(Product, 40, OffStock)
        Dim DespatchedEarlier As Pallet = AddPallet(Product, 40, OffStock)
        ' Each loaded pallet gets its own order whose despatch is stamped 2 or 10 minutes ago.
        ' tblDESPATCH_PALLET then ties the pallet to that despatch line.
        For Each Loaded In {(JustDespatched, Date.Now.AddMinutes(-2)), (DespatchedEarlier, Date.Now.AddMinutes(-10))}
            Dim Load As New Order(Product, Date.Today, Loaded.Item2)
            Query("INSERT INTO tblDESPATCH_PALLET (LineID, Pallet, AllocatedBy) VALUES (@p0, @p1, @p2)", Load.DespatchLine, Loaded.Item1.ID, Admin().ID)
        Next
        Dim OnStock As New Status("ONSTOCK", "PALLET")

        Dim Refused = Lookup(NotDespatched.Number.ToString, OnStock)
        Dim Accepted = Lookup(JustDespatched.Number.ToString, OnStock)
        Dim TooLate = Lookup(DespatchedEarlier.Number.ToString, OnStock)

        ' A pallet never despatched is refused, one despatched 2 minutes ago is accepted, and one
        ' despatched 10 minutes ago is refused.
        Assert.True(Refused.Invalid)
        Assert.Null(Refused.Found)
        Assert.Equal(JustDespatched.ID, Accepted.Found.ID)
        Assert.True(TooLate.Invalid)
        Assert.Null(TooLate.Found)
        Assert.Empty(Refused.Dialogs.Concat(Accepted.Dialogs).Concat(TooLate.Dialogs))
    End Sub
End Class

''' <summary>ActionDialogs opening a dialog of this part, made by Create, with Show (which shows it as a dialog).</summary>
Friend Class SearchDialogs
    Inherits ActionDialogs

    ''' <summary>
    ''' Reorders the arguments into the base Run's create, show and drive and asks for a modal run.
    ''' The casts back to T let callers use the form's own ShowDialog overloads and members.
    ''' </summary>
    Public Overloads Sub Run(Of T As Form)(Create As Func(Of T), Show As Action(Of T), Drive As Action(Of T))
        Run(Function() Create(), Sub(Window) Show(DirectCast(Window, T)), Sub(Window) Drive(DirectCast(Window, T)), Modal:=True)
    End Sub
End Class
