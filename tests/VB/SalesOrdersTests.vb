' Tests the sales-order screens by opening each form through the SalesDialogs driver, working its
' controls by name, and then checking the messages it raised and the rows it left in the test
' database. Each test builds its own customer, depot, VAT rate, product group and two products
' through Setup, all keyed by a random eight-character code, so queries filtered by that customer
' see only that test's rows. Windows that a driven form opens itself, such as a line entry, a
' schedule detail or a confirmation box, are answered in turn from the Answers queue, and each
' queued action receives the nested window. Dialogs records each window and message shown as
' "caption | text", and the assertions compare against it. Find, Pick, Column and SelectRow locate
' controls anywhere in a form's control tree and read or set combos and grids the way a user
' would.
Imports System.Data.SqlClient
Imports Sales_Orders

''' <summary>
''' Jobs of 075_SalesOrders. The order list (frmSalesOrders) is opened as the start opens it and
''' refuses, as no licence is installed; the jobs behind its licence check are driven through the
''' forms it opens, as it opens them: an order's header and lines (frmSalesOrders_Details, also how
''' despatch opens an order), a line (frmSalesOrders_Details_Entry) and the bulk entry. The price
''' schedules and product date codes have no check and are opened as the start opens them.
''' </summary>
Public Class SalesOrdersTests

    ''' <summary>
    ''' xUnit creates a new instance of the class for each test, so this connects the test database
    ''' before every test and no test relies on another having run first.
    ''' </summary>
    Public Sub New()
        TestDatabase.Connect()
    End Sub

    Private Shared Function Text(Name As String) As String
        ' Reads a string from the forms' own "Sales_Orders.Strings" resources, so the expected
        ' captions and messages match whatever the forms display in the current UI culture rather
        ' than a copy of the text.
        Return New Resources.ResourceManager("Sales_Orders.Strings", GetType(frmSalesOrders).Assembly).GetString(Name)
    End Function

    Private Shared Function Admin() As DalviTra.User
        ' Builds a fresh user for the admin account on every call. It is the acting user handed to
        ' each form and the ModifiedBy or LastModifiedBy value on seeded rows.
        Return New DalviTra.User(TestDatabase.AdminUsername)
    End Function

    Private Shared Function Unique() As String
        ' Takes the first eight hex digits of a new GUID in upper case, for example "3F2A9C01".
        ' Setup uses it in every code and name it inserts, so each test's customer, group and
        ' products differ from those of other tests.
        Return Guid.NewGuid.ToString("N").Substring(0, 8).ToUpper
    End Function

    ''' <summary>Runs SQL against the test database; values are passed as @p0, @p1, ...</summary>
    Private Shared Function Sql(Statement As String, ParamArray Values() As Object) As Object
        Using Connection As New SqlConnection(DalviTra.Database_Connection.ConnectionString)
            Using Command As New SqlCommand(Statement, Connection)
                ' Binds the values by position, so Values(0) fills @p0, Values(1) fills @p1 and so
                ' on. AddWithValue takes the SQL type from each value's .NET type.
                For i As Integer = 0 To Values.Length - 1
                    Command.Parameters.AddWithValue("@p" & i, Values(i))
                Next
                ' Each call opens its own connection, and the Using blocks dispose it, so no
                ' connection or transaction is held between calls.
                Connection.Open()
                ' ExecuteScalar returns the first column of the first row. An INSERT ... RETURNING
                ' ID therefore yields the new ID, and a count query yields the count as a Long,
                ' which the callers convert with CType or CLng.
                Return Command.ExecuteScalar()
            End Using
        End Using
    End Function

    Private Shared Function Status(Code As String) As Guid
        ' Gives the ID of a sales-order status from its code. Tests use it to pick a status in a
        ' combo and to compare a saved order's Status.
        Return New DalviTra.Status(Code, "SalesOrder").ID
    End Function

    ''' <summary>A customer with a depot, and a group of two products on the customer's list (20% VAT).</summary>
    Private Class Setup
        ''' <summary>
        ''' Field initialisers run in the order they are declared. Code must therefore come first,
        ''' and each later insert uses IDs already set above it: the depot needs Customer, and
        ''' Product needs Group and Vat. Moving these fields would pass Guid.Empty into the inserts.
        ''' </summary>
        Public ReadOnly Code As String = Unique()
        Public ReadOnly Customer As Guid = CType(Sql("INSERT INTO tblCUSTOMER (AccountCode, Name) VALUES (@p0, @p1) RETURNING ID", Code, "Customer " & Code), Guid)
        Public ReadOnly Depot As Guid = CType(Sql("INSERT INTO tblCUSTOMER_DEPOT (CustomerID, DepotCode, Name, LastModifiedBy) VALUES (@p0, @p1, @p2, @p3) RETURNING ID",
                                                  Customer, Code, "Depot " & Code, Admin().ID), Guid)
        ''' <summary>
        ''' The rate of 20 is the "VAT Rate" that the order and bulk tests later read back from a
        ''' saved line.
        ''' </summary>
        Public ReadOnly Vat As Guid = CType(Sql("INSERT INTO tblVAT (Code, Description, Rate) VALUES (@p0, 'Standard', 20) RETURNING ID", "V" & Code), Guid)
        Public ReadOnly Group As Guid = CType(Sql("INSERT INTO tblPRODUCT_GROUP (GroupCode, Name) VALUES (@p0, @p1) RETURNING ID", Code, "Group " & Code), Guid)
        ''' <summary>
        ''' Apples and Pears are both in Group, both use Vat, and both are on the customer's product
        ''' list, so either one can be picked on any of the screens.
        ''' </summary>
        Public ReadOnly Apples As Guid = Product("A")
        Public ReadOnly Pears As Guid = Product("P")

        Private Function Product(Kind As String) As Guid
            ' Kind "A" gives an apples product and any other kind gives pears. With Code
            ' "3F2A9C01" the product code is "A3F2A9C01" and the name is "Apples 3F2A9C01", which
            ' is the text the grids are searched for.
            Dim ID As Guid = CType(Sql("INSERT INTO tblPRODUCT (ProductCode, Name, ProductGroup, Finished, DefaultVatCode, LastModifiedBy) VALUES (@p0, @p1, @p2, true, @p3, @p4) RETURNING ID",
                                       Kind & Code, If(Kind = "A", "Apples ", "Pears ") & Code, Group, Vat, Admin().ID), Guid)
            ' Puts the product on the customer's product list, linking it to this test's customer
            ' only.
            Sql("INSERT INTO tblCUSTOMER_PRODUCT (Customer, Product, LastModifiedBy) VALUES (@p0, @p1, @p2)", Customer, ID, Admin().ID)
            Return ID
        End Function

        ''' <summary>The customer's default price for a product, saved through the data layer.</summary>
        Public Sub DefaultPrice(Product As Guid, Price As Decimal)
            ' No DateFrom or DateTo is set, which is what the summary calls the default price. The
            ' new-order and bulk tests expect this price to be offered on a line, and the edit
            ' test expects it in the schedule detail.
            Dim Schedule As New DalviTra.Sales_Price_Schedule With {.Customer = Customer, .Product_Group = Group, .Product = Product, .UnitPrice = Price, .LastModifiedBy = Admin().ID}
            Schedule.Save()
        End Sub

        ''' <summary>A saved order with a line of each given product (quantities 10, 20, ...).</summary>
        Public Function Order(ParamArray Products() As Guid) As DalviTra.Sales_Order
            ' The order is saved before its lines so that SalesOrder.ID exists for their Header.
            ' Status is left for the data layer to decide.
            Dim SalesOrder As New DalviTra.Sales_Order With {.Customer = Customer, .Depot = Depot, .OrderDate = Today, .RequiredDate = Today,
                                                            .CustomerRef = "PO " & Code, .ModifiedBy = Admin().ID}
            SalesOrder.Save()
            For i As Integer = 0 To Products.Length - 1
                ' The line for Products(i) gets quantity 10*(i+1) and sort order i+1. Order(Pears,
                ' Apples) therefore gives Pears quantity 10 and sort 1, and Apples quantity 20 and
                ' sort 2. Every line is priced at 1.5.
                Dim Line As New DalviTra.Sales_Order_Detail With {.Header = SalesOrder.ID, .Product = Products(i), .Qty = 10 * (i + 1), .PriceExVAT = 1.5D,
                                                                  .SortOrder = i + 1, .ModifiedBy = Admin().ID}
                Line.Save()
            Next
            Return SalesOrder
        End Function

        ''' <summary>A despatch of the order, nothing loaded yet, with a line for each of its lines.</summary>
        Public Function Despatch(SalesOrder As Guid) As Guid
            ' The despatch status is looked up inside the insert as the NEW code of the DESPATCH
            ' type. Upper-casing Type makes the match ignore the case in which that type is
            ' stored.
            Dim ID As Guid = CType(Sql("INSERT INTO tblDESPATCH_HEADER (SalesOrder, Customer, Depot, RequiredDate, Status, LastModifiedBy) " &
                                       "VALUES (@p0, @p1, @p2, @p3, (SELECT ID FROM tblSTATUS WHERE upper(Type) = 'DESPATCH' AND Code = 'NEW'), @p4) RETURNING ID",
                                       SalesOrder, Customer, Depot, Today, Admin().ID), Guid)
            ' Copies every line of the order into one despatch detail each, linked through
            ' SalesLine, with QuantityRequired equal to the line quantity. The delete and cancel
            ' tests can then check what happens to despatch rows when order lines go.
            Sql("INSERT INTO tblDESPATCH_DETAIL (HeaderID, SalesLine, Product, QuantityRequired) SELECT @p0, d.ID, d.Product, d.Qty FROM tblSALES_ORDER_DETAIL d WHERE d.Header = @p1", ID, SalesOrder)
            Return ID
        End Function

        Public Function Lines(SalesOrder As Guid) As DataTable
            ' Reads the lines through the data layer. The tests rely on its column names
            ' "ProductID", "Quantity", "Price Ex VAT", "VAT Rate", "Order Status" and "Sort
            ' Order".
            Return DalviTra.Sales_Order_Detail.List(SalesOrder)
        End Function
    End Class

    Private Shared Function Find(Of T As Control)(Window As Form, Name As String) As T
        ' Passing True searches nested containers as well, so controls inside panels and tabs are
        ' found. Single throws when no control, or more than one, has the name, so a renamed or
        ' duplicated control fails the test at this point.
        Return DirectCast(Window.Controls.Find(Name, True).Single(), T)
    End Function

    Private Shared Sub Pick(Window As Form, ComboName As String, Value As Object)
        ' Setting SelectedValue selects the item whose value equals Value. When the selection
        ' changes, the combo raises its change events as it would for a user's choice. The callers
        ' therefore pick a group before a product from that group.
        Find(Of ComboBox)(Window, ComboName).SelectedValue = Value
    End Sub

    Private Shared Function Column(Window As Form, GridName As String, ColumnName As String) As List(Of String)
        ' Converts each row's cell to text with Convert.ToString, which turns Nothing and DBNull
        ' into "". ToList copies the values at that moment, so a later refresh of the grid does
        ' not change what was captured.
        Return Find(Of DataGridView)(Window, GridName).Rows.Cast(Of DataGridViewRow).Select(Function(Row) Convert.ToString(Row.Cells(ColumnName).Value)).ToList()
    End Function

    Private Shared Sub SelectRow(Window As Form, GridName As String, ColumnName As String, Value As String)
        Dim Grid = Find(Of DataGridView)(Window, GridName)
        ' Makes the first row whose cell text equals Value the current row, which is what the
        ' following Edit or Delete press works on. First throws if no row matches.
        Grid.CurrentCell = Grid.Rows.Cast(Of DataGridViewRow).First(Function(Row) Convert.ToString(Row.Cells(ColumnName).Value) = Value).Cells(ColumnName)
    End Sub

    ''' <summary>Opens an order as the list's EDIT (and despatch) open it, or a new one as NEW ORDER does.</summary>
    Private Shared Function OpenOrder(Dialogs As SalesDialogs, ID As Guid, Drive As Action(Of Form)) As DialogResult
        Dim Result As DialogResult
        ' Guid.Empty means a new order, so the second argument is True exactly when no ID is
        ' given.
        Dialogs.Run(Function() New frmSalesOrders_Details(),
                    Sub(Window) Result = DirectCast(Window, frmSalesOrders_Details).ShowDialog(ID, ID = Guid.Empty, Admin()),
                    Drive, Modal:=True)
        ' Result is written by the show action when ShowDialog returns and is read after Run. If
        ' the form is closed without a result it stays at its default, DialogResult.None.
        Return Result
    End Function

    ''' <summary>Drives the line entry: group, product, quantity, then SAVE; Shown gets the price it offered.</summary>
    Private Shared Function EnterLine(S As Setup, Product As Guid, Quantity As Decimal, Optional Shown As Action(Of Decimal) = Nothing) As Action(Of Form)
        ' The steps follow the entry form's own order: choose a group, then a product from it,
        ' then the quantity, then save.
        Return Sub(Entry)
                   Pick(Entry, "cboProductGroup", S.Group)
                   Pick(Entry, "cboProduct", Product)
                   ' The price is read right after the product is picked and before any quantity
                   ' is typed, so it is the price the form offered on its own, for example the
                   ' customer's default price.
                   If Shown IsNot Nothing Then Shown(Find(Of NumericUpDown)(Entry, "numPriceExVat").Value)
                   Find(Of NumericUpDown)(Entry, "numOrderQuantity").Value = Quantity
                   ModalDialogs.Press(Entry, "cmdSave")
               End Sub
    End Function

#Region "Order list"

    <Fact>
    Public Sub OrderListRefusesWithoutALicence()
        Dim Dialogs As New SalesDialogs()
        ' Show is not modal, so the drive step closes the window only if it is still visible after
        ' opening.
        Dialogs.Run(Function() New frmSalesOrders(), Sub(Window) DirectCast(Window, frmSalesOrders).Show(Admin()),
                    Sub(Window) If Window.Visible Then Window.Close(), Modal:=False)

        ' Without a licence, exactly one message is expected: the licence refusal, with its
        ' caption "Licence Invalid".
        Assert.Equal({"Licence Invalid | " & PritaRia.Licensed_Modules.Missing_Licensed_Message}, Dialogs.Dialogs)
    End Sub

    <Fact>
    Public Sub OrderListRefusesAUserWithoutAdminOrSales()
        Dim Username As String = "Stock." & Unique()
        ' Creates a user who holds only the Stock role, so that user has neither the Admin nor the
        ' Sales role.
        Dim ID As Guid = CType(Sql("INSERT INTO tblUSERS (Username, Name) VALUES (@p0, 'Stock Clerk') RETURNING ID", Username), Guid)
        ' "user" is quoted because it is a keyword in the SQL dialect.
        Sql("INSERT INTO tblUSER_ROLES (""user"", Role) SELECT @p0, ID FROM tblROLES WHERE Role = 'Stock'", ID)
        Dim Dialogs As New SalesDialogs()
        Dialogs.Run(Function() New frmSalesOrders(), Sub(Window) DirectCast(Window, frmSalesOrders).Show(New DalviTra.User(Username)),
                    Sub(Window) If Window.Visible Then Window.Close(), Modal:=False)

        ' Only the first message is checked, because the access refusal is expected before any
        ' other message the form may raise.
        Assert.Equal("Access Denied | " & DalviTra.Template.TemplateValue("Application_Access_Denied"), Dialogs.Dialogs.First())
    End Sub

    <Fact>
    Public Sub OrderListLoadsNoOrdersForARefusedUser()
        Dim S As New Setup()
        S.Order(S.Apples)
        Dim Username As String = "Stock." & Unique()
        ' This user is given no roles at all.
        Sql("INSERT INTO tblUSERS (Username, Name) VALUES (@p0, 'Stock Clerk')", Username)
        Dim Listed As Object = Nothing
        Dim Dialogs As New SalesDialogs()
        Dialogs.Run(Function()
                        Dim List As New frmSalesOrders()
                        Dim Grid = Find(Of DataGridView)(List, "dgSalesOrders")
                        ' This handler is added after the form has been constructed, so it runs
                        ' after the Load handlers the form wires itself, and it captures whatever
                        ' they bound to the grid.
                        AddHandler List.Load, Sub() Listed = Grid.DataSource
                        Return List
                    End Function, Sub(Window) DirectCast(Window, frmSalesOrders).Show(New DalviTra.User(Username)),
                    Sub(Window) If Window.Visible Then Window.Close(), Modal:=False)

        ' Null means the list never bound any orders for the refused user, even though an order
        ' for this test's customer exists.
        Assert.Null(Listed)
    End Sub

#End Region

#Region "Order and lines"

    <Fact>
    Public Sub NewOrderIsSavedWithItsLine()
        Dim S As New Setup()
        ' Sets a default price of 2.5, which the line entry must offer for Apples.
        S.DefaultPrice(S.Apples, 2.5D)
        Dim Offered As Decimal
        Dim Listed As New List(Of String)
        Dim Dialogs As New SalesDialogs()
        ' Queued before the order opens, so the line entry window that cmdNewLine opens is
        ' answered by EnterLine.
        Dialogs.Answers.Enqueue(EnterLine(S, S.Apples, 12, Sub(Price) Offered = Price))
        Dim Result = OpenOrder(Dialogs, Guid.Empty,
                               Sub(Order)
                                   Pick(Order, "cboCustomer", S.Customer)
                                   Pick(Order, "cboDepot", S.Depot)
                                   ModalDialogs.Type(Order, "txtCustomerRef", "PO " & S.Code)
                                   ModalDialogs.Press(Order, "cmdNewLine")
                                   ' Captured after the line entry returns and before the order is
                                   ' saved, so it shows that the grid lists the new line straight
                                   ' away.
                                   Listed.AddRange(Column(Order, "dgSalesOrders", "Product"))
                                   ModalDialogs.Press(Order, "cmdSave")
                               End Sub)

        Assert.Equal(DialogResult.OK, Result)
        ' Only the line entry window is recorded, so saving raised no message.
        Assert.Single(Dialogs.Dialogs)
        Assert.Equal(2.5D, Offered)
        Assert.Equal({"Apples " & S.Code}, Listed)
        ' Setup's customer is unique to this test, so exactly one header is expected for it.
        Dim ID As Guid = CType(Sql("SELECT ID FROM tblSALES_ORDER_HEADER WHERE Customer = @p0", S.Customer), Guid)
        Dim Saved As New DalviTra.Sales_Order(ID)
        Assert.Equal(S.Depot, Saved.Depot)
        Assert.Equal("PO " & S.Code, Saved.CustomerRef)
        ' The order was saved without a status being chosen, so the form must have given it the
        ' NEW status.
        Assert.Equal(Status("NEW"), Saved.Status)
        Dim Line As DataRow = S.Lines(ID).Rows.Cast(Of DataRow).Single()
        Assert.Equal(S.Apples, Line("ProductID"))
        Assert.Equal(12D, CDec(Line("Quantity")))
        Assert.Equal(2.5D, CDec(Line("Price Ex VAT")))
        ' 20 comes from the VAT rate set on the product in Setup. It was never entered on any
        ' form.
        Assert.Equal(20D, CDec(Line("VAT Rate")))
        Assert.Equal("New", Line("Order Status"))
    End Sub

    <Fact>
    Public Sub EditedLineIsSaved()
        Dim S As New Setup()
        Dim SalesOrder As DalviTra.Sales_Order = S.Order(S.Apples)
        Dim Shown As New List(Of String)
        Dim Dialogs As New SalesDialogs()
        Dialogs.Answers.Enqueue(Sub(Entry)
                                    Shown.Add(Find(Of Label)(Entry, "lblHeader").Text)
                                    Shown.Add(Find(Of NumericUpDown)(Entry, "numPriceExVat").Value.ToString("0.00"))
                                    ' The entry opened with the saved quantity 10 from Setup, and
                                    ' it is changed to 25.
                                    Find(Of NumericUpDown)(Entry, "numOrderQuantity").Value = 25
                                    ModalDialogs.Press(Entry, "cmdSave")
                                End Sub)
        OpenOrder(Dialogs, SalesOrder.ID, Sub(Order)
                                              SelectRow(Order, "dgSalesOrders", "Product", "Apples " & S.Code)
                                              ModalDialogs.Press(Order, "cmdEdit")
                                              ' Quantities are formatted as whole numbers, so 25
                                              ' reads "25" in Shown whatever the cell's decimal
                                              ' formatting.
                                              Shown.AddRange(Column(Order, "dgSalesOrders", "Quantity").Select(Function(Q) CDec(Q).ToString("0")))
                                              ' The order is closed without pressing Save. The
                                              ' later check that 25 is stored shows that the line
                                              ' entry saves the line itself.
                                              Order.Close()
                                          End Sub)

        Assert.Single(Dialogs.Dialogs)
        ' Expects the product name in the entry's header, the line's Setup price 1.5 shown as
        ' "1.50", and the grid's new quantity.
        Assert.Equal({"Apples " & S.Code, "1.50", "25"}, Shown)
        Assert.Equal(25D, CDec(S.Lines(SalesOrder.ID).Rows(0)("Quantity")))
    End Sub

    <Fact>
    Public Sub DeletedLineGoesOnlyWhenConfirmed()
        Dim S As New Setup()
        Dim SalesOrder As DalviTra.Sales_Order = S.Order(S.Apples, S.Pears)
        ' A despatch holding both lines, so removing Pears can also be checked on the despatch
        ' side.
        Dim Despatch As Guid = S.Despatch(SalesOrder.ID)
        Dim AfterNo, AfterYes As New List(Of String)
        Dim Dialogs As New SalesDialogs()
        ' The first confirmation is refused and the second accepted, in the same order as the two
        ' Delete presses.
        Dialogs.Answers.Enqueue(Sub(Box) Box.DialogResult = DialogResult.No)
        Dialogs.Answers.Enqueue(Sub(Box) Box.DialogResult = DialogResult.Yes)
        OpenOrder(Dialogs, SalesOrder.ID, Sub(Order)
                                              SelectRow(Order, "dgSalesOrders", "Product", "Pears " & S.Code)
                                              ModalDialogs.Press(Order, "cmdDelete")
                                              AfterNo.AddRange(Column(Order, "dgSalesOrders", "Product"))
                                              ' Pears is selected again so that the second press
                                              ' works on the same line, wherever the current row
                                              ' is after the first press.
                                              SelectRow(Order, "dgSalesOrders", "Product", "Pears " & S.Code)
                                              ModalDialogs.Press(Order, "cmdDelete")
                                              AfterYes.AddRange(Column(Order, "dgSalesOrders", "Product"))
                                              Order.Close()
                                          End Sub)

        Assert.Equal(2, Dialogs.Dialogs.Count)
        Assert.StartsWith("DELETE | Are you sure you want to delete this sales order detail?", Dialogs.Dialogs(0))
        Assert.Equal({"Apples " & S.Code, "Pears " & S.Code}, AfterNo)
        Assert.Equal({"Apples " & S.Code}, AfterYes)
        Assert.Equal({S.Apples}, S.Lines(SalesOrder.ID).Rows.Cast(Of DataRow).Select(Function(Row) CType(Row("ProductID"), Guid)))
        ' The despatch detail that pointed at the Pears line is gone too, and only the Apples one
        ' is left.
        Assert.Equal({S.Apples}, DalviTra.Despatch_Detail.List(Despatch, Guid.Empty).Rows.Cast(Of DataRow).Select(Function(Row) New DalviTra.Despatch_Detail(CType(Row("ID"), Guid)).Product))
    End Sub

    <Fact>
    Public Sub OrderWithoutLinesIsNotSaved()
        Dim S As New Setup()
        Dim Dialogs As New SalesDialogs()
        Dim Result = OpenOrder(Dialogs, Guid.Empty, Sub(Order)
                                                        Pick(Order, "cboCustomer", S.Customer)
                                                        ' Only a customer is chosen, so Save is pressed on
                                                        ' an order that has no lines at all.
                                                        ModalDialogs.Press(Order, "cmdSave")
                                                        ' The refused save leaves the form open, so the
                                                        ' drive closes it to let ShowDialog return.
                                                        Order.Close()
                                                    End Sub)

        Assert.Equal({Text("Not_Saved") & " | " & Text("NoSalesLines")}, Dialogs.Dialogs)
        Assert.NotEqual(DialogResult.OK, Result)
        ' Zero headers show that no part of the order was written when the save was refused.
        Assert.Equal(0L, CLng(Sql("SELECT count(*) FROM tblSALES_ORDER_HEADER WHERE Customer = @p0", S.Customer)))
    End Sub

    <Fact>
    Public Sub ProductAlreadyOnTheOrderIsRefused()
        Dim S As New Setup()
        Dim SalesOrder As DalviTra.Sales_Order = S.Order(S.Apples)
        Dim Dialogs As New SalesDialogs()
        Dialogs.Answers.Enqueue(Sub(Entry)
                                    EnterLine(S, S.Apples, 5)(Entry)
                                    ' After the duplicate is refused the entry stays open, so it
                                    ' is closed to return to the order.
                                    Entry.Close()
                                End Sub)
        OpenOrder(Dialogs, SalesOrder.ID, Sub(Order)
                                              ModalDialogs.Press(Order, "cmdNewLine")
                                              Order.Close()
                                          End Sub)

        ' The first record is the entry window and the second is the refusal raised inside it.
        Assert.Equal(2, Dialogs.Dialogs.Count)
        Assert.StartsWith(Text("Not_Saved") & " | This product is already on the order.", Dialogs.Dialogs(1))
        ' The order still has only its original Apples line.
        Assert.Equal(1, S.Lines(SalesOrder.ID).Rows.Count)
    End Sub

    <Fact>
    Public Sub CancelledOrderIsSavedOnceConfirmed()
        Dim S As New Setup()
        Dim SalesOrder As DalviTra.Sales_Order = S.Order(S.Apples)
        ' Its despatch, with a positive release of a pallet on the despatch line, goes with it.
        Dim Despatch As Guid = S.Despatch(SalesOrder.ID)
        ' One release header is inserted for each detail line of the despatch. With a single order
        ' line that is exactly one header, which RETURNING ID hands back.
        Dim Release As Guid = CType(Sql("INSERT INTO tblQA_POSITIVE_RELEASE_HEADER (DespatchLineID, EnteredBy) SELECT ID, @p1 FROM tblDESPATCH_DETAIL WHERE HeaderID = @p0 RETURNING ID", Despatch, Admin().ID), Guid)
        ' The CTE creates a pallet of 10 Apples and links it to the release in the same statement.
        Sql("WITH p AS (INSERT INTO tblPALLET (Product, CurrentQuantity, LastModifiedBy) VALUES (@p1, 10, @p2) RETURNING ID) " &
            "INSERT INTO tblQA_POSITIVE_RELEASE_DETAIL_PALLET (HeaderID, StockPallet, TrayCount) SELECT @p0, ID, 10 FROM p", Release, S.Apples, Admin().ID)
        Dim Dialogs As New SalesDialogs()
        Dialogs.Answers.Enqueue(Sub(Box) Box.DialogResult = DialogResult.Yes)
        Dim Result = OpenOrder(Dialogs, SalesOrder.ID, Sub(Order)
                                                           Pick(Order, "cboStatus", Status("CANCELLED"))
                                                           ModalDialogs.Press(Order, "cmdSave")
                                                       End Sub)

        ' The only record is the cancel confirmation, and the Yes answered from the queue lets the
        ' save go ahead.
        Assert.Equal({"Cancel Sales Order | " & Text("Cancel_Sales")}, Dialogs.Dialogs)
        Assert.Equal(DialogResult.OK, Result)
        Assert.Equal(Status("CANCELLED"), New DalviTra.Sales_Order(SalesOrder.ID).Status)
        ' Adding the four counts gives 0 only if the despatch header, its details, the release
        ' header and its pallet rows have all been removed.
        Assert.Equal(0L, CLng(Sql("SELECT (SELECT count(*) FROM tblDESPATCH_HEADER WHERE ID = @p0) + (SELECT count(*) FROM tblDESPATCH_DETAIL WHERE HeaderID = @p0) + " &
                                  "(SELECT count(*) FROM tblQA_POSITIVE_RELEASE_HEADER WHERE ID = @p1) + (SELECT count(*) FROM tblQA_POSITIVE_RELEASE_DETAIL_PALLET WHERE HeaderID = @p1)", Despatch, Release)))
    End Sub

#End Region

#Region "Bulk entry"

    ''' <summary>Opens the bulk entry as the list's NEW BULK and EDIT BULK open it.</summary>
    Private Shared Sub OpenBulk(Dialogs As SalesDialogs, SalesOrder As DalviTra.Sales_Order, Drive As Action(Of Form))
        ' A new, empty Sales_Order gives a new bulk order, and a loaded one edits that order's
        ' lines.
        Dialogs.Run(Function() New frmSalesOrders_BulkEntry(),
                    Sub(Window) DirectCast(Window, frmSalesOrders_BulkEntry).ShowDialog(Admin(), SalesOrder),
                    Drive, Modal:=True)
    End Sub

    Private Shared Sub SetQuantity(Window As Form, Product As Guid, Quantity As Decimal)
        Dim Grid = Find(Of DataGridView)(Window, "dgProducts")
        ' The grid has one row per product, and its "Product" cell holds the product Guid. Single
        ' throws if the product is not listed, or if it is listed twice.
        Dim Row = Grid.Rows.Cast(Of DataGridViewRow).Single(Function(R) R.Cells("Product").Value.Equals(Product))
        ' Setting the cell value directly raises CellValueChanged without going through an editing
        ' control.
        Row.Cells("Quantity").Value = Quantity
    End Sub

    <Fact>
    Public Sub BulkOrderIsSavedWithTheQuantitiesEntered()
        Dim S As New Setup()
        S.DefaultPrice(S.Pears, 3.25D)
        Dim Dialogs As New SalesDialogs()
        OpenBulk(Dialogs, New DalviTra.Sales_Order(), Sub(Bulk)
                                                         Pick(Bulk, "cboCustomer", S.Customer)
                                                         Pick(Bulk, "cboDepot", S.Depot)
                                                         ' Only Pears gets a quantity, so Apples, left at
                                                         ' zero, must not become a line.
                                                         SetQuantity(Bulk, S.Pears, 40)
                                                         ModalDialogs.Press(Bulk, "btnSave")
                                                     End Sub)

        ' No dialog at all: the bulk save neither asks for confirmation nor reports anything when
        ' it succeeds.
        Assert.Empty(Dialogs.Dialogs)
        Dim ID As Guid = CType(Sql("SELECT ID FROM tblSALES_ORDER_HEADER WHERE Customer = @p0", S.Customer), Guid)
        Assert.Equal(S.Depot, New DalviTra.Sales_Order(ID).Depot)
        Dim Line As DataRow = S.Lines(ID).Rows.Cast(Of DataRow).Single()
        Assert.Equal(S.Pears, Line("ProductID"))
        Assert.Equal(40D, CDec(Line("Quantity")))
        ' 3.25 is the customer's default price for Pears, so bulk entry applies it without being
        ' asked.
        Assert.Equal(3.25D, CDec(Line("Price Ex VAT")))
        Assert.Equal(20D, CDec(Line("VAT Rate")))
    End Sub

    <Fact>
    Public Sub BulkEditChangesTheOrdersLines()
        Dim S As New Setup()
        Dim SalesOrder As DalviTra.Sales_Order = S.Order(S.Apples)
        Dim Shown As Decimal
        Dim Dialogs As New SalesDialogs()
        OpenBulk(Dialogs, New DalviTra.Sales_Order(SalesOrder.ID), Sub(Bulk)
                                                                      Dim Grid = Find(Of DataGridView)(Bulk, "dgProducts")
                                                                      ' Reads the quantity the grid shows for the order's
                                                                      ' existing Apples line before it is changed.
                                                                      Shown = CDec(Grid.Rows.Cast(Of DataGridViewRow).Single(Function(R) R.Cells("Product").Value.Equals(S.Apples)).Cells("Quantity").Value)
                                                                      ' A quantity of zero on an existing line removes it,
                                                                      ' and Pears at 7 adds a new line.
                                                                      SetQuantity(Bulk, S.Apples, 0)
                                                                      SetQuantity(Bulk, S.Pears, 7)
                                                                      ModalDialogs.Press(Bulk, "btnSave")
                                                                  End Sub)

        Assert.Empty(Dialogs.Dialogs)
        ' 10 is the quantity Setup.Order gave the first line.
        Assert.Equal(10D, Shown)
        Dim Line As DataRow = S.Lines(SalesOrder.ID).Rows.Cast(Of DataRow).Single()
        Assert.Equal(S.Pears, Line("ProductID"))
        Assert.Equal(7D, CDec(Line("Quantity")))
    End Sub

    <Fact>
    Public Sub BulkEditKeepsTheSortOrderOfTheOrdersLines()
        Dim S As New Setup()
        Dim SalesOrder As DalviTra.Sales_Order = S.Order(S.Pears, S.Apples)
        Dim Dialogs As New SalesDialogs()
        ' Saved without any change, so only the sort orders that Setup gave are being tested.
        OpenBulk(Dialogs, New DalviTra.Sales_Order(SalesOrder.ID), Sub(Bulk) ModalDialogs.Press(Bulk, "btnSave"))

        Assert.Empty(Dialogs.Dialogs)
        Dim Sorted = S.Lines(SalesOrder.ID).Rows.Cast(Of DataRow).ToDictionary(Function(Line) CType(Line("ProductID"), Guid), Function(Line) CInt(Line("Sort Order")))
        ' Order(Pears, Apples) gave Pears sort 1 and Apples sort 2, and the save keeps both.
        Assert.Equal(1, Sorted(S.Pears))
        Assert.Equal(2, Sorted(S.Apples))
    End Sub

    <Fact>
    Public Sub BulkOrderWithoutQuantitiesIsNotSaved()
        Dim S As New Setup()
        Dim Dialogs As New SalesDialogs()
        OpenBulk(Dialogs, New DalviTra.Sales_Order(), Sub(Bulk)
                                                         Pick(Bulk, "cboCustomer", S.Customer)
                                                         ModalDialogs.Press(Bulk, "btnSave")
                                                         ' The refused save leaves the bulk window open, so
                                                         ' the drive closes it.
                                                         Bulk.Close()
                                                     End Sub)

        Assert.Equal({Text("Not_Saved") & " | " & Text("OrderQuantitesAllZero_BulkOrderEntry")}, Dialogs.Dialogs)
        Assert.Equal(0L, CLng(Sql("SELECT count(*) FROM tblSALES_ORDER_HEADER WHERE Customer = @p0", S.Customer)))
    End Sub

#End Region

#Region "Price schedules"

    Private Shared Sub OpenPriceSchedules(Dialogs As SalesDialogs, Drive As Action(Of Form))
        Dialogs.Run(Function() New frmSales_Price_Schedule_Overview(),
                    Sub(Window) DirectCast(Window, frmSales_Price_Schedule_Overview).Show(Admin()),
                    Sub(Window)
                        ' The drive does not close the overview; it is closed here in every case.
                        Drive(Window)
                        Window.Close()
                    End Sub, Modal:=False)
    End Sub

    Private Shared Function EnterSchedule(S As Setup, Product As Guid, From As Date, [To] As Date, Price As Decimal) As Action(Of Form)
        Return Sub(Detail)
                   Pick(Detail, "cboCustomer", S.Customer)
                   Pick(Detail, "cboProductGroup", S.Group)
                   Pick(Detail, "cboProductCode", Product)
                   ' The dates go in before the price and the save, so the save sees the whole
                   ' range.
                   Find(Of DateTimePicker)(Detail, "dtpDateFrom").Value = From
                   Find(Of DateTimePicker)(Detail, "dtpDateTo").Value = [To]
                   ' A NumericUpDown throws ArgumentOutOfRangeException when Value is outside its
                   ' Minimum and Maximum.
                   Find(Of NumericUpDown)(Detail, "numUnitPrice").Value = Price
                   ModalDialogs.Press(Detail, "cmdSave")
               End Sub
    End Function

    <Fact>
    Public Sub NewPriceScheduleIsSavedAndSetsTheOrderPrice()
        Dim S As New Setup()
        Dim Listed As New List(Of String)
        Dim Dialogs As New SalesDialogs()
        ' The range runs from yesterday to five days ahead, so today is inside it and the day six
        ' days ahead is not.
        Dialogs.Answers.Enqueue(EnterSchedule(S, S.Apples, Today.AddDays(-1), Today.AddDays(5), 4.75D))
        OpenPriceSchedules(Dialogs, Sub(Overview)
                                        ModalDialogs.Press(Overview, "cmdNew")
                                        Listed.AddRange(Column(Overview, "dgPriceSchedule", "Product"))
                                    End Sub)

        Assert.Single(Dialogs.Dialogs)
        Assert.Contains("Apples " & S.Code, Listed)
        Assert.Equal(4.75D, DalviTra.Sales_Price_Schedule.GetUnitPrice(S.Apples, Today, S.Customer))
        ' Six days ahead no schedule covers the date, and the lookup gives 0.
        Assert.Equal(0D, DalviTra.Sales_Price_Schedule.GetUnitPrice(S.Apples, Today.AddDays(6), S.Customer))
    End Sub

    <Fact>
    Public Sub EditedPriceScheduleIsSaved()
        Dim S As New Setup()
        S.DefaultPrice(S.Pears, 2D)
        Dim Shown As Decimal
        Dim Dialogs As New SalesDialogs()
        Dialogs.Answers.Enqueue(Sub(Detail)
                                    ' Read before the change, this is the saved default price of
                                    ' 2.
                                    Shown = Find(Of NumericUpDown)(Detail, "numUnitPrice").Value
                                    Find(Of NumericUpDown)(Detail, "numUnitPrice").Value = 2.2D
                                    ModalDialogs.Press(Detail, "cmdSave")
                                End Sub)
        OpenPriceSchedules(Dialogs, Sub(Overview)
                                        Pick(Overview, "cboCustomer", S.Customer)
                                        ' The customer is chosen first so the grid lists that
                                        ' customer's schedules, which include the Pears row.
                                        SelectRow(Overview, "dgPriceSchedule", "Product", "Pears " & S.Code)
                                        ModalDialogs.Press(Overview, "cmdEdit")
                                    End Sub)

        Assert.Single(Dialogs.Dialogs)
        Assert.Equal(2D, Shown)
        Assert.Equal(2.2D, DalviTra.Sales_Price_Schedule.GetUnitPrice(S.Pears, Today, S.Customer))
    End Sub

    <Fact>
    Public Sub OverlappingPriceScheduleIsRefused()
        Dim S As New Setup()
        ' Saved directly through the data layer, covering today to ten days ahead.
        Dim First As New DalviTra.Sales_Price_Schedule With {.Customer = S.Customer, .Product_Group = S.Group, .Product = S.Apples, .UnitPrice = 1D,
                                                            .DateFrom = Today, .DateTo = Today.AddDays(10), .LastModifiedBy = Admin().ID}
        First.Save()
        Dim Dialogs As New SalesDialogs()
        Dialogs.Answers.Enqueue(Sub(Detail)
                                    ' The new range runs from day 5 to day 20, so it overlaps the
                                    ' first schedule on days 5 to 10.
                                    EnterSchedule(S, S.Apples, Today.AddDays(5), Today.AddDays(20), 9D)(Detail)
                                    Detail.Close()
                                End Sub)
        OpenPriceSchedules(Dialogs, Sub(Overview) ModalDialogs.Press(Overview, "cmdNew"))

        Assert.Equal(2, Dialogs.Dialogs.Count)
        ' The first record is the detail window and the second is the overlap refusal raised
        ' inside it.
        Assert.Equal(Text("DatesCannotOverlap_Caption") & " | " & Text("DatesCannotOverlapSQL"), Dialogs.Dialogs(1))
        ' Only the first schedule is stored.
        Assert.Equal(1L, CLng(Sql("SELECT count(*) FROM tblSALES_PRICE_SCHEDULE WHERE Customer = @p0", S.Customer)))
    End Sub

    <Fact>
    Public Sub DeletedPriceScheduleGoesWhenConfirmed()
        Dim S As New Setup()
        S.DefaultPrice(S.Apples, 1D)
        Dim Listed As New List(Of String)
        Dim Dialogs As New SalesDialogs()
        Dialogs.Answers.Enqueue(Sub(Box) Box.DialogResult = DialogResult.Yes)
        OpenPriceSchedules(Dialogs, Sub(Overview)
                                        Pick(Overview, "cboCustomer", S.Customer)
                                        ' The default price is this customer's only schedule, so
                                        ' Delete works on it without any row being selected.
                                        ModalDialogs.Press(Overview, "cmdDelete")
                                        Listed.AddRange(Column(Overview, "dgPriceSchedule", "Product"))
                                    End Sub)

        ' The first message is the confirmation, answered Yes, and the second reports the
        ' deletion.
        Assert.Equal({Text("Delete_Price_Schedule_Caption") & " | " & Text("Delete_Price_Schedule_Body"),
                      Text("Price_Schedule_Delete_Caption") & " | " & Text("Price_Schedule_Delete_Body")}, Dialogs.Dialogs)
        Assert.Empty(Listed)
        Assert.Equal(0L, CLng(Sql("SELECT count(*) FROM tblSALES_PRICE_SCHEDULE WHERE Customer = @p0", S.Customer)))
    End Sub

#End Region

#Region "Product date codes"

    Private Shared Sub OpenDateCodes(Dialogs As SalesDialogs, Drive As Action(Of Form))
        Dialogs.Run(Function() New frmProduct_Date_Codes(),
                    Sub(Window) DirectCast(Window, frmProduct_Date_Codes).Show(Admin()),
                    Sub(Window)
                        Drive(Window)
                        ' The overview is closed after the drive in every case.
                        Window.Close()
                    End Sub, Modal:=False)
    End Sub

    Private Shared Function EnterDateCode(S As Setup, MinDays As Integer, MaxDays As Integer) As Action(Of Form)
        Return Sub(Detail)
                   Pick(Detail, "cboCustomer", S.Customer)
                   Pick(Detail, "cboProductGroup", S.Group)
                   ' Always Pears, with the date range switched off, and only the day limits vary.
                   Pick(Detail, "cboProductCode", S.Pears)
                   ' With "all dates" checked no depot date range is saved, which the new-code
                   ' test checks through DepotDateFrom.
                   Find(Of CheckBox)(Detail, "chkAllDates").Checked = True
                   Find(Of NumericUpDown)(Detail, "numMinDays").Value = MinDays
                   Find(Of NumericUpDown)(Detail, "numMaxDays").Value = MaxDays
                   ModalDialogs.Press(Detail, "cmdSave")
               End Sub
    End Function

    <Fact>
    Public Sub NewProductDateCodeIsSavedAndListed()
        Dim S As New Setup()
        Dim Listed As New List(Of String)
        Dim Dialogs As New SalesDialogs()
        ' A minimum of 3 days and a maximum of 7 days.
        Dialogs.Answers.Enqueue(EnterDateCode(S, 3, 7))
        OpenDateCodes(Dialogs, Sub(Codes)
                                   ModalDialogs.Press(Codes, "cmdNew")
                                   Listed.AddRange(Column(Codes, "dgProductDateCodes", "Product"))
                               End Sub)

        Assert.Single(Dialogs.Dialogs)
        Assert.Contains("Pears " & S.Code, Listed)
        Dim Saved As New DalviTra.Product_Date_Code(CType(Sql("SELECT ID FROM tblPRODUCT_DATE_CODE WHERE Customer = @p0", S.Customer), Guid))
        ' The saved minimum and maximum are read back through the data layer.
        Assert.Equal({3, 7}, {Saved.MinDays, Saved.MaxDays})
        Assert.False(Saved.DepotDateFrom.HasValue)
    End Sub

    <Fact>
    Public Sub DateCodeWithMaxDaysBelowMinDaysIsNotSaved()
        Dim S As New Setup()
        Dim Dialogs As New SalesDialogs()
        Dialogs.Answers.Enqueue(Sub(Detail)
                                    ' A maximum of 3 days below a minimum of 7 days must be
                                    ' refused.
                                    EnterDateCode(S, 7, 3)(Detail)
                                    ' The refused detail stays open, so it is closed here.
                                    Detail.Close()
                                End Sub)
        OpenDateCodes(Dialogs, Sub(Codes) ModalDialogs.Press(Codes, "cmdNew"))

        Assert.Equal(2, Dialogs.Dialogs.Count)
        Assert.Equal(Text("Not_Saved") & " | " & Text("MaxDaysMinDaysError"), Dialogs.Dialogs(1))
        Assert.Equal(0L, CLng(Sql("SELECT count(*) FROM tblPRODUCT_DATE_CODE WHERE Customer = @p0", S.Customer)))
    End Sub

    <Fact>
    Public Sub DeletedProductDateCodeGoesWhenConfirmed()
        Dim S As New Setup()
        ' This code is saved for Apples with days 2 to 9 and is the customer's only code, so
        ' Delete works on it without a row being selected.
        Dim Code As New DalviTra.Product_Date_Code With {.Customer = S.Customer, .ProductGroup = S.Group, .Product = S.Apples, .MinDays = 2, .MaxDays = 9, .LastModifiedBy = Admin().ID}
        Code.Save()
        Dim Listed As New List(Of String)
        Dim Dialogs As New SalesDialogs()
        Dialogs.Answers.Enqueue(Sub(Box) Box.DialogResult = DialogResult.Yes)
        OpenDateCodes(Dialogs, Sub(Codes)
                                   Pick(Codes, "cboCustomer", S.Customer)
                                   ModalDialogs.Press(Codes, "cmdDelete")
                                   Listed.AddRange(Column(Codes, "dgProductDateCodes", "Product"))
                               End Sub)

        ' The first message is the confirmation, answered Yes, and the second reports the
        ' deletion.
        Assert.Equal({Text("Delete_Product_Date_Code_Caption") & " | " & Text("Delete_Product_Date_Code_Body"),
                      Text("Product_Date_Code_Deleted_Caption") & " | " & Text("Product_Date_Code_Deleted_Body")}, Dialogs.Dialogs)
        Assert.Empty(Listed)
        ' No product date code is left for this customer.
        Assert.Equal(0L, CLng(Sql("SELECT count(*) FROM tblPRODUCT_DATE_CODE WHERE Customer = @p0", S.Customer)))
    End Sub

#End Region

End Class

''' <summary>The shared driver (ActionDialogs): each test opens its screen with Run, as a dialog or as the start opens it.</summary>
Friend Class SalesDialogs
    Inherits ActionDialogs
End Class
