' Drives the production-order screens and data layer against a shared test database. Each test
' builds its own uniquely coded rows (a Stock, sometimes a Sale). It then opens a screen through
' ScreenDialogs with a driver step that fills controls and presses buttons, and checks the
' recorded dialog texts and the rows left in the database. Expected texts are built from the
' module's string resources in the same "caption | body" shape the dialogs are recorded in. Tests
' share the database but not data, since every code comes from Unique. The pallet tests also need
' a listener on the label printer port, which LabelFolder starts when the port is closed.
Imports System.Data.SqlClient
Imports Production_Order

''' <summary>
''' Jobs of 043_ProductionOrder. The order list (frmOrders) is opened as the start opens it and
''' refuses, as no licence is installed; the screens behind it are driven as the list opens them:
''' the order's details (frmDetails().ShowDialog() / ShowDialog(OrderID)), the order's packaging
''' (New frmProduction_Order_Packaging_BOM().ShowDialog(User, Order)), and the list and delete
''' through the calls the list makes. The order's pallets screen (frmProduction_Pallets), which
''' nothing opens, is driven through its own ShowDialog(User, Order).
''' </summary>
Public Class ProductionOrderTests

    ''' <summary>
    ''' xUnit builds a new instance for every test, so the connection and the list's user are set up
    ''' again before each one.
    ''' </summary>
    Public Sub New()
        TestDatabase.Connect()
        ' Gives the order list an admin user before any screen is opened by a test.
        frmOrders.CurrentUser = Admin()
    End Sub

    ''' <summary>
    ''' Reads from the module's own "Production_Order.Strings" resources, located through the
    ''' assembly that holds frmOrders. Expected texts therefore follow the resource file rather than
    ''' being copied into the tests.
    ''' </summary>
    Private Shared Function Text(Name As String) As String
        Return New Resources.ResourceManager("Production_Order.Strings", GetType(frmOrders).Assembly).GetString(Name)
    End Function

    ''' <summary>
    ''' Builds the recorded-dialog shape from a resource pair. For example, Message("License") joins
    ''' License_Caption and License_Body with " | ".
    ''' </summary>
    Private Shared Function Message(Name As String) As String
        Return Text(Name & "_Caption") & " | " & Text(Name & "_Body")
    End Function

    ''' <summary>
    ''' Loads a fresh user object on each call, by the admin username TestDatabase provides; its ID
    ''' fills the LastModifiedBy and EnteredBy columns.
    ''' </summary>
    Private Shared Function Admin() As DalviTra.User
        Return New DalviTra.User(TestDatabase.AdminUsername)
    End Function

    ''' <summary>
    ''' Takes the first 8 of the 32 hex digits in a new GUID's "N" form and upper-cases them, giving
    ''' something like "3F9A0C1B". This keeps each test's codes and names apart from every other
    ''' test's rows.
    ''' </summary>
    Private Shared Function Unique() As String
        Return Guid.NewGuid.ToString("N").Substring(0, 8).ToUpper
    End Function

    ''' <summary>Runs SQL against the test database; values are passed as @p0, @p1, ...</summary>
    Private Shared Function Sql(Statement As String, ParamArray Values() As Object) As Object
        ' Each call opens and disposes its own connection and command, so nothing stays open
        ' between statements.
        Using Connection As New SqlConnection(DalviTra.Database_Connection.ConnectionString)
            Using Command As New SqlCommand(Statement, Connection)
                For i As Integer = 0 To Values.Length - 1
                    ' Parameters are named by position: Values(0) becomes @p0, Values(1) becomes
                    ' @p1. A Nothing value is replaced by DBNull so it is sent as SQL NULL.
                    Command.Parameters.AddWithValue("@p" & i, If(Values(i), DBNull.Value))
                Next
                Connection.Open()
                ' ExecuteScalar gives the first column of the first row, or Nothing when there is
                ' no row. The refusal test relies on that Nothing to show no order was saved.
                Return Command.ExecuteScalar()
            End Using
        End Using
    End Function

    Private Shared Function NewID(Statement As String, ParamArray Values() As Object) As Guid
        ' Appending RETURNING ID makes the insert's scalar result the new row's ID. CType fails
        ' when no row comes back.
        Return CType(Sql(Statement & " RETURNING ID", Values), Guid)
    End Function

    Private Shared Function Find(Of T As Control)(Window As Form, Name As String) As T
        ' Searches nested containers too (True). Single throws when the name is missing or found
        ' twice, so a renamed control fails at the lookup.
        Return DirectCast(Window.Controls.Find(Name, True).Single(), T)
    End Function

    ''' <summary>The licence allows one production line; with more, the details say so once.</summary>
    Private Shared Function WithoutLineLimit(Dialogs As List(Of String)) As List(Of String)
        ' Built from the data layer's licence title and message in the same "title | message"
        ' shape as the recorded dialogs, so it can be compared directly.
        Dim Limit As String = PritaRia.Licensed_Modules.LicenseMessage_Title & " | " & PritaRia.Licensed_Modules.ExceededLicensedProductionLines
        ' Drops every copy of the line-limit warning while keeping the other dialogs in their
        ' order.
        Return Dialogs.Where(Function(D) D <> Limit).ToList()
    End Function

    ''' <summary>A finished product in a group of its own, with one packaging line in its bill of materials.</summary>
    Private Class Stock
        ''' <summary>
        ''' Field initialisers run in declaration order, so Code exists before the rows that use it,
        ''' and each group's ID exists before the products that point to it. Code "3F9A0C1B" gives
        ''' group "3F9A0C1B", product "P3F9A0C1B" named "Cherries 3F9A0C1B", punnet "PN3F9A0C1B" and
        ''' lid "LD3F9A0C1B".
        ''' </summary>
        Public ReadOnly Code As String = Unique()
        Public ReadOnly Group As Guid = NewID("INSERT INTO tblPRODUCT_GROUP (GroupCode, Name) VALUES (@p0, @p1)", Code, "Group " & Code)
        ''' <summary>
        ''' DefaultTraysPerPallet 40 is the figure the pallets screen shows, checked as the last
        ''' part of "Number 100 40".
        ''' </summary>
        Public ReadOnly Product As Guid = NewID("INSERT INTO tblPRODUCT (ProductCode, Name, ProductGroup, Finished, DefaultTraysPerPallet, LastModifiedBy) VALUES (@p0, @p1, @p2, true, 40, @p3)",
                                                "P" & Code, "Cherries " & Code, Group, Admin().ID)
        ''' <summary>
        ''' A group flagged as packaging only. It holds the punnet and the lid, so the packaging
        ''' detail screen can pick them through the group combo.
        ''' </summary>
        Public ReadOnly PackagingGroup As Guid = NewID("INSERT INTO tblPRODUCT_GROUP (GroupCode, Name, Packaging, RawMaterial, Produce) VALUES (@p0, @p1, true, false, false)", "PK" & Code, "Punnets " & Code)
        Public ReadOnly Punnet As Guid = NewID("INSERT INTO tblPRODUCT (ProductCode, Name, ProductGroup, Produce, LastModifiedBy) VALUES (@p0, @p1, @p2, false, @p3)", "PN" & Code, "Punnet " & Code, PackagingGroup, Admin().ID)
        ''' <summary>
        ''' The lid is kept out of the product's bill, so adding it later through the detail screen
        ''' is visible as a new line.
        ''' </summary>
        Public ReadOnly Lid As Guid = NewID("INSERT INTO tblPRODUCT (ProductCode, Name, ProductGroup, Produce, LastModifiedBy) VALUES (@p0, @p1, @p2, false, @p3)", "LD" & Code, "Lid " & Code, PackagingGroup, Admin().ID)

        Public Sub New()
            ' The constructor body runs after the field initialisers, so Product and Punnet
            ' already have IDs here. The bill's single line is the punnet at 12, which new orders
            ' carry as their packaging.
            Sql("INSERT INTO tblBILL_OF_MATERIAL_PACKAGING (Product, Packaging, Quantity, LastModifiedBy) VALUES (@p0, @p1, 12, @p2)", Product, Punnet, Admin().ID)
        End Sub

        ''' <summary>An order for the product saved through the data layer, as the details save it.</summary>
        Public Function Order(Optional Quantity As Decimal = 100, Optional Produced As Decimal = 0) As DalviTra.Production_Order
            ' Only product, quantity and today's date are set; customer, sales line and depot
            ' dates stay empty. Saving this way also gives the order the punnet line, which the
            ' packaging tests find already listed.
            Dim Saved As New DalviTra.Production_Order With {.Product = Product, .RequiredQty = Quantity, .RequiredDate = Today}
            Saved.Save(Admin().ID)
            ' The produced quantity goes in with a second save on the order reloaded by its new
            ' ID. Order(100, 30) therefore ends with 100 required and 30 produced.
            If Produced > 0 Then
                Saved = New DalviTra.Production_Order(Saved.ID)
                Saved.ProducedQty = Produced
                Saved.Save(Admin().ID)
            End If
            ' Returns a freshly loaded copy, so Number and the other database-assigned values are
            ' present.
            Return New DalviTra.Production_Order(Saved.ID)
        End Function
    End Class

    Private Shared Function StatusCode(Order As Guid) As String
        ' Reads the status code straight from the tables, independent of how the data layer loads
        ' an order. A missing order gives Nothing through CStr.
        Return CStr(Sql("SELECT s.Code FROM tblPRODUCTION_ORDER o JOIN tblSTATUS s ON s.ID = o.Status WHERE o.ID = @p0", Order))
    End Function

    Private Shared Function StatusID(Code As String) As Guid
        ' Looks the code up among the "ProductionOrder" statuses; sales statuses come from the
        ' "SalesOrder" set instead.
        Return New DalviTra.Status(Code, "ProductionOrder").ID
    End Function

#Region "Order list"

    ''' <summary>Opens the list as the start's menu does (Show) and tells whether it stayed open.</summary>
    Private Shared Function OpenList(Dialogs As ScreenDialogs, User As DalviTra.User) As Boolean
        ' Only the driver step sets this. It stays False when the list refuses and closes itself,
        ' which is what the licence test expects.
        Dim StayedOpen As Boolean
        Dialogs.Run(Function() New frmOrders(),
                    Sub(Window)
                        StayedOpen = True
                        Window.Close()
                    End Sub,
                    Sub(Window)
                        ' The list is opened with Show rather than as a dialog, so this step pumps
                        ' messages itself until the window is hidden. The 30-second limit stops a
                        ' list that never closes from holding the test for ever.
                        Window.Show(User)
                        Dim Waited As DateTime = DateTime.Now
                        While Window.Visible AndAlso (DateTime.Now - Waited).TotalSeconds < 30
                            Application.DoEvents()
                            ' The short sleep between pumps keeps the wait loop from spinning.
                            Threading.Thread.Sleep(20)
                        End While
                    End Sub)
        Return StayedOpen
    End Function

    <Fact>
    Public Sub OrderListRefusesWithoutALicence()
        Dim Dialogs As New ScreenDialogs()
        Dim StayedOpen As Boolean = OpenList(Dialogs, Admin())

        ' The statuses and orders load before the refusal closes the list: no startup error.
        Assert.Equal({Message("License")}, Dialogs.Dialogs)
        Assert.False(StayedOpen)
    End Sub

    <Fact>
    Public Sub OrderListRefusesAUserWithoutAdminOrProduction()
        ' The Unique suffix keeps the username from clashing with users left by earlier runs.
        Dim Username As String = "Sales." & Unique()
        Dim ID As Guid = NewID("INSERT INTO tblUSERS (Username, Name) VALUES (@p0, 'Sales Clerk')", Username)
        ' "user" is quoted as a column name. The new user gets only the Sales role, with neither
        ' Admin nor Production.
        Sql("INSERT INTO tblUSER_ROLES (""user"", Role) SELECT @p0, ID FROM tblROLES WHERE Role = 'Sales'", ID)
        Dim Dialogs As New ScreenDialogs()
        OpenList(Dialogs, New DalviTra.User(Username))

        ' Only the first dialog is checked: the security message must come before anything else
        ' the list shows.
        Assert.Equal(Message("Security_Check"), Dialogs.Dialogs(0))
    End Sub

    <Fact>
    Public Sub ListShowsOrdersInTheCheckedStatusesAndDates()
        Dim S As New Stock()
        Dim Order As DalviTra.Production_Order = S.Order(100, 30)
        ' The status filter takes a comma-separated string of status IDs; here NEW, HOLD and
        ' PROGRESS.
        Dim Statuses As String = String.Join(",", {StatusID("NEW").ToString, StatusID("HOLD").ToString, StatusID("PROGRESS").ToString})

        ' The range from seven days back to five days ahead contains the order's required date of
        ' today. Select narrows the result to this order by number, since other tests' orders are
        ' listed too.
        Dim Listed As DataRow() = DalviTra.Production_Order.List(Statuses, Now.AddDays(-7), Now.AddDays(5), "", Guid.Empty).Select($"Number = {Order.Number}")
        Dim Complete As DataRow() = DalviTra.Production_Order.List(StatusID("COMPLETE").ToString, Now.AddDays(-7), Now.AddDays(5), "", Guid.Empty).Select($"Number = {Order.Number}")
        ' A range starting tomorrow leaves out an order required today, which shows the dates
        ' filter on that date.
        Dim Later As DataRow() = DalviTra.Production_Order.List(Statuses, Now.AddDays(1), Now.AddDays(5), "", Guid.Empty).Select($"Number = {Order.Number}")

        Assert.Single(Listed)
        ' Remaining is required less produced: 100 − 30 = 70.
        Assert.Equal({100D, 30D, 70D}, {CDec(Listed(0)("Required")), CDec(Listed(0)("Produced")), CDec(Listed(0)("Remaining"))})
        ' Recording 30 produced through the data layer leaves the status at NEW.
        Assert.Equal("NEW", Listed(0)("Status Code"))
        Assert.Empty(Complete)
        Assert.Empty(Later)
    End Sub

    <Fact>
    Public Sub DeleteRemovesAnOrderButNotOneWithPallets()
        Dim S As New Stock()
        Dim Unused As DalviTra.Production_Order = S.Order()
        Dim Used As DalviTra.Production_Order = S.Order()
        ' A pallet row that points at the order is what makes Delete refuse it; Unused gets none.
        Sql("INSERT INTO tblPALLET (Product, Production, LastModifiedBy) VALUES (@p0, @p1, @p2)", S.Product, Used.ID, Admin().ID)

        ' Both deletes work on orders freshly loaded from their IDs.
        Call New DalviTra.Production_Order(Unused.ID).Delete()
        ' ThrowsAny accepts any exception type; only the start of the message is checked below.
        Dim Refused As Exception = Assert.ThrowsAny(Of Exception)(Sub() Call New DalviTra.Production_Order(Used.ID).Delete())

        ' Reloading shows what is stored: 0 records once deleted, 1 while the row is kept.
        Assert.Equal(0, New DalviTra.Production_Order(Unused.ID)._RecordCount)
        Assert.Equal(1, New DalviTra.Production_Order(Used.ID)._RecordCount)
        Assert.StartsWith("This production order has already been used.", Refused.Message)
    End Sub

#End Region

#Region "Order details"

    ''' <summary>Opens the details as the list's New (no order) or Edit (the order's ID) does; the dialog's result.</summary>
    Private Shared Function OpenDetails(Dialogs As ScreenDialogs, OrderID As Guid?, Drive As Action(Of Form)) As DialogResult
        ' Stays None unless the opening step assigns the dialog's result.
        Dim Result As DialogResult = DialogResult.None
        Dialogs.Run(Function() New frmDetails(),
                    Sub(Window)
                        Drive(Window)
                        ' Saving may already have closed the form, so Close is only called when it
                        ' is still visible.
                        If Window.Visible Then Window.Close()
                    End Sub,
                    Sub(Window) Result = If(OrderID.HasValue, Window.ShowDialog(OrderID.Value), Window.ShowDialog()))
        Return Result
    End Function

    <Fact>
    Public Sub NewOrderIsSavedWithItsProductsPackaging()
        Dim S As New Stock()
        Dim Dialogs As New ScreenDialogs()
        Dim Result As DialogResult = OpenDetails(Dialogs, Nothing,
            Sub(Window)
                ' Group and product are set in the order a user picks them before Save is pressed.
                Find(Of ComboBox)(Window, "cboProductGroup").SelectedValue = S.Group
                Find(Of ComboBox)(Window, "cboProduct").SelectedValue = S.Product
                Find(Of NumericUpDown)(Window, "numRequiredQty").Value = 120
                Find(Of DateTimePicker)(Window, "dtpRequiredDate").Value = Today.AddDays(2)
                ModalDialogs.Press(Window, "cmdSave")
            End Sub)

        ' The Stock's product belongs to this test alone, so the order saved for it can be found
        ' by product.
        Dim ID As Guid = CType(Sql("SELECT ID FROM tblPRODUCTION_ORDER WHERE Product = @p0", S.Product), Guid)
        Dim Saved As New DalviTra.Production_Order(ID)
        Assert.Equal(DialogResult.OK, Result)
        ' After the line-limit warnings are removed, the only dialog left is the number message,
        ' with the saved order's number formatted into Order_Number_Body.
        Assert.Equal({Text("Order_Number_Caption") & " | " & String.Format(Text("Order_Number_Body"), Saved.Number)}, WithoutLineLimit(Dialogs.Dialogs))
        Assert.Equal(120D, Saved.RequiredQty)
        Assert.Equal(Today.AddDays(2), Saved.RequiredDate)
        Assert.Equal("NEW", StatusCode(ID))
        ' No customer was chosen, so Customer stays Guid.Empty.
        Assert.Equal(Guid.Empty, Saved.Customer)
        ' The order's packaging is the product's bill line: the punnet.
        Assert.Equal(S.Punnet, CType(Sql("SELECT Packaging FROM tblPRODUCTION_ORDER_PACKAGING_BOM WHERE ProductionOrder = @p0", ID), Guid))
    End Sub

    <Fact>
    Public Sub NewOrderWithoutAProductIsRefused()
        Dim S As New Stock()
        Dim Dialogs As New ScreenDialogs()
        Dim Result As DialogResult = OpenDetails(Dialogs, Nothing,
            Sub(Window)
                Find(Of ComboBox)(Window, "cboProductGroup").SelectedValue = S.Group
                ' Index -1 leaves no product selected even though a group is chosen.
                Find(Of ComboBox)(Window, "cboProduct").SelectedIndex = -1
                ModalDialogs.Press(Window, "cmdSave")
            End Sub)

        Assert.Equal({Text("InvalidProductCaption") & " | " & Text("InvalidProductBody")}, WithoutLineLimit(Dialogs.Dialogs))
        Assert.NotEqual(DialogResult.OK, Result)
        ' Nothing: no order row exists for the product.
        Assert.Null(Sql("SELECT ID FROM tblPRODUCTION_ORDER WHERE Product = @p0", S.Product))
    End Sub

    <Fact>
    Public Sub EditLoadsTheOrderAndSavesItsChanges()
        Dim S As New Stock()
        Dim Order As DalviTra.Production_Order = S.Order(100)
        Dim Loaded As Decimal, LoadedProduct As Object
        Dim Dialogs As New ScreenDialogs()
        Dim Result As DialogResult = OpenDetails(Dialogs, Order.ID,
            Sub(Window)
                ' Read before any change, so these show what the screen loaded for the order:
                ' quantity 100 and the Stock's product.
                Loaded = Find(Of NumericUpDown)(Window, "numRequiredQty").Value
                LoadedProduct = Find(Of ComboBox)(Window, "cboProduct").SelectedValue
                Find(Of NumericUpDown)(Window, "numRequiredQty").Value = 150
                Find(Of ComboBox)(Window, "cboStatus").SelectedValue = StatusID("HOLD")
                ModalDialogs.Press(Window, "cmdSave")
            End Sub)

        Dim Saved As New DalviTra.Production_Order(Order.ID)
        ' An edit shows no dialog, unlike a new order, which reports its number.
        Assert.Empty(WithoutLineLimit(Dialogs.Dialogs))
        Assert.Equal(DialogResult.OK, Result)
        Assert.Equal(100D, Loaded)
        Assert.Equal(S.Product, LoadedProduct)
        Assert.Equal(150D, Saved.RequiredQty)
        Assert.Equal("HOLD", StatusCode(Order.ID))
    End Sub

    <Fact>
    Public Sub AnOrderThatProducedCannotBeCancelled()
        Dim S As New Stock()
        ' The order has produced 20 of its 100.
        Dim Order As DalviTra.Production_Order = S.Order(100, 20)
        Dim Dialogs As New ScreenDialogs()
        OpenDetails(Dialogs, Order.ID,
            Sub(Window)
                Find(Of ComboBox)(Window, "cboStatus").SelectedValue = StatusID("CANCELLED")
                ModalDialogs.Press(Window, "cmdSave")
            End Sub)

        ' Both messages are expected, in this order.
        Assert.Equal({Message("Production_Order_Status_Cancelled_Sales_Line_Not_Allowed"),
                      Text("ProductionOrderCannotCancelProducedQuantity_Caption") & " | " & Text("ProductionOrderCannotCancelProducedQuantity")},
                     WithoutLineLimit(Dialogs.Dialogs))
        ' The status is still NEW, so nothing was saved.
        Assert.Equal("NEW", StatusCode(Order.ID))
    End Sub

    ''' <summary>A customer's open sales order, required in three days, with one line for the product.</summary>
    Private Class Sale
        Public ReadOnly Customer As Guid
        Public ReadOnly Header As Guid
        Public ReadOnly Line As Guid

        Public Sub New(S As Stock)
            ' The sales header and line use the NEW status from the "SalesOrder" set.
            Dim Open As Guid = New DalviTra.Status("NEW", "SalesOrder").ID
            Customer = NewID("INSERT INTO tblCUSTOMER (AccountCode, Name) VALUES (@p0, @p1)", "C" & S.Code, "Grocer " & S.Code)
            ' The header is required in three days, which a production order made for its line
            ' takes as its depot date.
            Header = NewID("INSERT INTO tblSALES_ORDER_HEADER (Customer, Depot, RequiredDate, Status, EnteredBy, ModifiedBy) VALUES (@p0, @p1, @p2, @p3, @p4, @p4)",
                           Customer, Guid.NewGuid(), Today.AddDays(3), Open, Admin().ID)
            ' The line's quantity of 60 becomes the production order's required quantity.
            Line = NewID("INSERT INTO tblSALES_ORDER_DETAIL (Header, Product, Qty, Status, EnteredBy, ModifiedBy) VALUES (@p0, @p1, 60, @p2, @p3, @p3)",
                         Header, S.Product, Open, Admin().ID)
        End Sub
    End Class

    <Fact>
    Public Sub NewOrderForASalesOrderLineTakesItsProductQuantityAndDepotDate()
        Dim S As New Stock()
        Dim Sold As New Sale(S)
        Dim Dialogs As New ScreenDialogs()
        Dim Result As DialogResult = OpenDetails(Dialogs, Nothing,
            Sub(Window)
                Find(Of ComboBox)(Window, "cboCustomer").SelectedValue = Sold.Customer
                Find(Of ComboBox)(Window, "cboSalesOrder").SelectedValue = Sold.Header
                ' The product combo takes the sales line's ID here, yet the saved order ends up
                ' with the Stock's product.
                Find(Of ComboBox)(Window, "cboProduct").SelectedValue = Sold.Line
                ModalDialogs.Press(Window, "cmdSave")
            End Sub)

        ' The order is loaded through the sales line it was made for; _RecordCount 1 shows exactly
        ' one was found.
        Dim Saved As New DalviTra.Production_Order(New DalviTra.Sales_Order_Detail(Sold.Line))
        Assert.Equal({Text("Order_Number_Caption") & " | " & String.Format(Text("Order_Number_Body"), Saved.Number)}, WithoutLineLimit(Dialogs.Dialogs))
        Assert.Equal(DialogResult.OK, Result)
        Assert.Equal(1, Saved._RecordCount)
        Assert.Equal(S.Product, Saved.Product)
        Assert.Equal(Sold.Customer, Saved.Customer)
        Assert.Equal(60D, Saved.RequiredQty)
        Assert.Equal(Today.AddDays(3), Saved.DepotDate.Value)
    End Sub

    <Fact>
    Public Sub CancellingAnOrderThatMadeNothingCancelsItsSalesLineOnRequest()
        Dim S As New Stock()
        Dim Sold As New Sale(S)
        ' Built directly through the data layer, with the customer and the sales line already
        ' linked.
        Dim Order As New DalviTra.Production_Order With {.Product = S.Product, .Customer = Sold.Customer, .SalesOrderDetail = Sold.Line, .RequiredQty = 60, .RequiredDate = Today}
        Order.Save(Admin().ID)
        Dim Dialogs As New ScreenDialogs()
        ' "Yes" is queued for the question the screen asks about the linked sales line.
        Dialogs.Answers.Enqueue("Yes")
        Dim Result As DialogResult = OpenDetails(Dialogs, Order.ID,
            Sub(Window)
                Find(Of ComboBox)(Window, "cboStatus").SelectedValue = StatusID("CANCELLED")
                ModalDialogs.Press(Window, "cmdSave")
            End Sub)

        Assert.Equal({Message("Production_Order_Status_Cancelled_Sales_Line")}, WithoutLineLimit(Dialogs.Dialogs))
        Assert.Equal(DialogResult.OK, Result)
        Assert.Equal("CANCELLED", StatusCode(Order.ID))
        ' The sales line's status is read by join; CANCELLED shows the Yes answer was acted on.
        Assert.Equal("CANCELLED", CStr(Sql("SELECT s.Code FROM tblSALES_ORDER_DETAIL d JOIN tblSTATUS s ON s.ID = d.Status WHERE d.ID = @p0", Sold.Line)))
    End Sub

    <Fact>
    Public Sub CancellingAnOrderWithoutASalesLineAsksNothing()
        Dim S As New Stock()
        Dim Order As DalviTra.Production_Order = S.Order()
        Dim Dialogs As New ScreenDialogs()
        ' "Yes" is queued, but no question is expected. The empty dialog list shows it is never
        ' used.
        Dialogs.Answers.Enqueue("Yes")
        OpenDetails(Dialogs, Order.ID,
            Sub(Window)
                Find(Of ComboBox)(Window, "cboStatus").SelectedValue = StatusID("CANCELLED")
                ModalDialogs.Press(Window, "cmdSave")
            End Sub)

        Assert.Empty(WithoutLineLimit(Dialogs.Dialogs))
        Assert.Equal("CANCELLED", StatusCode(Order.ID))
    End Sub

    <Fact>
    Public Sub TickedDepotDateIsSavedWithItsPalletDateLimits()
        Dim S As New Stock()
        Dim Sold As New Sale(S)
        Dim PickerOpen As New List(Of Boolean)
        Dim Dialogs As New ScreenDialogs()
        Dim Result As DialogResult = OpenDetails(Dialogs, Nothing,
            Sub(Window)
                Find(Of ComboBox)(Window, "cboCustomer").SelectedValue = Sold.Customer
                Find(Of ComboBox)(Window, "cboProductGroup").SelectedValue = S.Group
                Find(Of ComboBox)(Window, "cboProduct").SelectedValue = S.Product
                Find(Of NumericUpDown)(Window, "numRequiredQty").Value = 10
                Find(Of CheckBox)(Window, "chkDepotDate").Checked = True
                ' Recorded right after ticking, to show that ticking enables the depot date
                ' picker.
                PickerOpen.Add(Find(Of DateTimePicker)(Window, "dtpDepotDate").Enabled)
                Find(Of DateTimePicker)(Window, "dtpDepotDate").Value = Today.AddDays(4)
                ModalDialogs.Press(Window, "cmdSave")
            End Sub)

        Dim ID As Guid = CType(Sql("SELECT ID FROM tblPRODUCTION_ORDER WHERE Product = @p0", S.Product), Guid)
        Dim Saved As New DalviTra.Production_Order(ID)
        Assert.Equal(DialogResult.OK, Result)
        Assert.Equal({True}, PickerOpen)
        Assert.Equal(Sold.Customer, Saved.Customer)
        ' A customer was chosen without a sales order, so no sales line is linked.
        Assert.Equal(Guid.Empty, Saved.SalesOrderDetail)
        Assert.Equal(Today.AddDays(4), Saved.DepotDate.Value)
        ' Only the presence of the pallet date limits is checked, not their values.
        Assert.True(Saved.MinimumDepotDate.HasValue AndAlso Saved.MaximumDepotDate.HasValue)
    End Sub

    <Fact>
    Public Sub UntickedDepotDateIsClearedFromTheOrder()
        Dim S As New Stock()
        Dim Order As DalviTra.Production_Order = S.Order(100)
        ' The depot date and both limits are stored first, so the screen loads with the box
        ' ticked.
        Order.DepotDate = Today.AddDays(4) : Order.MinimumDepotDate = Today : Order.MaximumDepotDate = Today.AddDays(2)
        Order.Save(Admin().ID)
        Dim Dialogs As New ScreenDialogs()
        Dim Result As DialogResult = OpenDetails(Dialogs, Order.ID,
            Sub(Window)
                Find(Of CheckBox)(Window, "chkDepotDate").Checked = False
                ModalDialogs.Press(Window, "cmdSave")
            End Sub)

        Dim Saved As New DalviTra.Production_Order(Order.ID)
        Assert.Equal(DialogResult.OK, Result)
        ' Unticking clears all three dates, not only the depot date.
        Assert.False(Saved.DepotDate.HasValue OrElse Saved.MinimumDepotDate.HasValue OrElse Saved.MaximumDepotDate.HasValue)
    End Sub

#End Region

#Region "Order packaging"

    ''' <summary>Clicks a grid cell as the user does: the cell becomes current and the grid raises CellClick.</summary>
    Private Shared Sub ClickCell(View As DataGridView, Row As Integer, Column As String)
        ' CurrentCell is only set once the grid has a handle; without one, only the click event is
        ' raised.
        If View.IsHandleCreated Then View.CurrentCell = View.Rows(Row).Cells(Column)
        ' OnCellClick is protected, so it is reached by reflection. It raises CellClick to the
        ' form's handlers as a mouse click would.
        GetType(DataGridView).GetMethod("OnCellClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).
            Invoke(View, {New DataGridViewCellEventArgs(View.Columns(Column).Index, Row)})
    End Sub

    ''' <summary>The packaging of an order as the list's Packaging button opens it; the steps run on it.</summary>
    Private Shared Sub OpenPackaging(Dialogs As ScreenDialogs, Order As DalviTra.Production_Order, Steps As Action(Of Form))
        Dialogs.Run(Function() New frmProduction_Order_Packaging_BOM(),
                    Sub(Window)
                        Steps(Window)
                        ' The packaging screen is closed after the steps, whatever they left open.
                        Window.Close()
                    End Sub,
                    Sub(Window) Window.ShowDialog(Admin(), Order))
    End Sub

    Private Shared Function Lines(Window As Form) As Dictionary(Of String, Decimal)
        ' Keyed by packaging name, so the comparison does not depend on row order. Two rows with
        ' the same name would throw.
        Return Find(Of DataGridView)(Window, "dgPackaging").Rows.Cast(Of DataGridViewRow).
            ToDictionary(Function(Row) CStr(Row.Cells("Packaging").Value), Function(Row) CDec(Row.Cells("Quantity").Value))
    End Function

    Private Shared Function Row(Window As Form, Packaging As String) As Integer
        ' Single requires exactly one row with that packaging name.
        Return Find(Of DataGridView)(Window, "dgPackaging").Rows.Cast(Of DataGridViewRow).Single(Function(R) CStr(R.Cells("Packaging").Value) = Packaging).Index
    End Function

    <Fact>
    Public Sub PackagingListsTheOrdersLinesAndAddsOne()
        Dim S As New Stock()
        Dim Order As DalviTra.Production_Order = S.Order()
        Dim Before, After As Dictionary(Of String, Decimal)
        Dim Header As String = Nothing
        Dim Dialogs As New ScreenDialogs()
        ' The driver is registered under the detail form's name and runs when cmdNew opens that
        ' form. It picks the packaging group, the lid and quantity 2, then saves. The combo name
        ' is used exactly as the form spells it.
        Dialogs.Drivers("frmProduction_Order_Packaging_BOM_Detail") =
            Sub(Details)
                Find(Of ComboBox)(Details, "cboPackaing_Groups").SelectedValue = S.PackagingGroup
                Find(Of ComboBox)(Details, "cboPackaging").SelectedValue = S.Lid
                Find(Of NumericUpDown)(Details, "numQty").Value = 2
                ModalDialogs.Press(Details, "cmdSave")
            End Sub
        OpenPackaging(Dialogs, Order,
            Sub(Window)
                ' The two header labels are joined with a space: the order number and the product
                ' name.
                Header = Find(Of Label)(Window, "lblProductionOrder").Text & " " & Find(Of Label)(Window, "lblProduct").Text
                Before = Lines(Window)
                ModalDialogs.Press(Window, "cmdNew")
                After = Lines(Window)
            End Sub)

        Assert.Empty(Dialogs.Dialogs)
        Assert.Equal($"{Order.Number} Cherries {S.Code}", Header)
        ' Before any change, the order's packaging is the punnet at 12, as copied from the
        ' product's bill.
        Assert.Equal(New Dictionary(Of String, Decimal) From {{"Punnet " & S.Code, 12D}}, Before)
        Assert.Equal(New Dictionary(Of String, Decimal) From {{"Lid " & S.Code, 2D}, {"Punnet " & S.Code, 12D}}, After)
    End Sub

    <Fact>
    Public Sub PackagingLineIsEditedAndDeletedFromItsButtons()
        Dim S As New Stock()
        Dim Order As DalviTra.Production_Order = S.Order()
        Dim Edited, Deleted As Dictionary(Of String, Decimal)
        Dim Dialogs As New ScreenDialogs()
        Dialogs.Drivers("frmProduction_Order_Packaging_BOM_Detail") =
            Sub(Details)
                ' This driver serves the Edit click: it changes only the quantity, 12 becomes 24.
                Find(Of NumericUpDown)(Details, "numQty").Value = 24
                ModalDialogs.Press(Details, "cmdSave")
            End Sub
        OpenPackaging(Dialogs, Order,
            Sub(Window)
                Dim Grid As DataGridView = Find(Of DataGridView)(Window, "dgPackaging")
                ' A click in the Edit column opens the detail dialog, which the driver above
                ' completes.
                ClickCell(Grid, Row(Window, "Punnet " & S.Code), "Edit")
                Edited = Lines(Window)
                ' A click in the Delete column removes the line; no confirmation dialog is
                ' expected.
                ClickCell(Grid, Row(Window, "Punnet " & S.Code), "Delete")
                Deleted = Lines(Window)
            End Sub)

        Assert.Empty(Dialogs.Dialogs)
        Assert.Equal(New Dictionary(Of String, Decimal) From {{"Punnet " & S.Code, 24D}}, Edited)
        Assert.Empty(Deleted)
    End Sub

    <Fact>
    Public Sub ClickOnTheDeleteColumnsHeaderDeletesNoLine()
        Dim S As New Stock()
        Dim Order As DalviTra.Production_Order = S.Order()
        Dim After As Dictionary(Of String, Decimal)
        Dim Dialogs As New ScreenDialogs()
        OpenPackaging(Dialogs, Order,
            Sub(Window)
                Dim Grid As DataGridView = Find(Of DataGridView)(Window, "dgPackaging")
                ' The form's own handler is called with row index -1, which is the header row.
                ' ClickCell would fail indexing Rows(-1). The punnet line must still be there at
                ' 12.
                If Grid.IsHandleCreated Then Grid.CurrentCell = Grid.Rows(0).Cells("Packaging")
                Window.GetType.GetMethod("dgPackaging_CellClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).
                    Invoke(Window, {Grid, New DataGridViewCellEventArgs(Grid.Columns("Delete").Index, -1)})
                After = Lines(Window)
            End Sub)

        Assert.Empty(Dialogs.Dialogs)
        Assert.Equal(New Dictionary(Of String, Decimal) From {{"Punnet " & S.Code, 12D}}, After)
    End Sub

    <Fact>
    Public Sub NewPackagingLineWithoutPackagingIsRefused()
        Dim S As New Stock()
        Dim Order As DalviTra.Production_Order = S.Order()
        Dim Result As DialogResult = DialogResult.None
        Dim Dialogs As New ScreenDialogs()
        ' The detail dialog is opened on its own with an empty packaging line, not from the
        ' packaging screen.
        Dialogs.Run(Function() New frmProduction_Order_Packaging_BOM_Detail(),
                    Sub(Details)
                        Find(Of ComboBox)(Details, "cboPackaing_Groups").SelectedValue = S.PackagingGroup
                        Find(Of ComboBox)(Details, "cboPackaging").SelectedIndex = -1
                        ' SAVE also carries the designer's Cancel result, which closes the dialog on a
                        ' refusal; under Mono a message box shown after that result leaves the dialog's
                        ' modal loop waiting for ever, so the button's Click handler is run on its own.
                        Details.GetType().GetMethod("cmdSave_Click", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).
                            Invoke(Details, {Find(Of Button)(Details, "cmdSave"), EventArgs.Empty})
                        ' Closed explicitly, because the handler was run apart from the button.
                        Details.Close()
                    End Sub,
                    Sub(Details) Result = Details.ShowDialog(New DalviTra.Production_Order_Packaging_BOM(), Admin(), Order))

        ' Only the missing-packaging message is shown, the result is not OK, and the order still
        ' has just its punnet line.
        Assert.Equal({Message("BOM_Packaging_Selection_Missing")}, Dialogs.Dialogs)
        Assert.NotEqual(DialogResult.OK, Result)
        Assert.Equal({"Punnet " & S.Code}, DalviTra.Production_Order_Packaging_BOM.List(Order.ID).Rows.Cast(Of DataRow).Select(Function(R) CStr(R("Packaging"))))
    End Sub

#End Region

#Region "Order pallets"

    ''' <summary>
    ''' The label printer stand-in on the port the screen prints to (started when none is there),
    ''' and the folder it writes the labels to.
    ''' </summary>
    Private Shared Function LabelFolder() As String
        ' The listener's log, whose first line names the folder the labels are written to.
        Dim Log As String = "/tmp/labelprinter.9100.log"
        Dim Open As Boolean
        Try
            ' The connection succeeds only when something already listens on the port; it is
            ' closed again at once.
            Using Client As New Net.Sockets.TcpClient("127.0.0.1", 9100)
                Open = True
            End Using
        Catch ex As Net.Sockets.SocketException
            Open = False
        End Try
        If Not Open Then
            Dim Root As IO.DirectoryInfo = Nothing
            ' Three starting folders are tried in turn: the current directory, the PWD variable,
            ' and the test assembly's folder. From each one the search walks upward until it finds
            ' a folder holding the start script. Empty or unset entries are skipped.
            For Each Start As String In {Environment.CurrentDirectory, Environment.GetEnvironmentVariable("PWD"), IO.Path.GetDirectoryName(GetType(ProductionOrderTests).Assembly.Location)}
                Root = If(String.IsNullOrEmpty(Start), Nothing, New IO.DirectoryInfo(Start))
                While Root IsNot Nothing AndAlso Not IO.File.Exists(IO.Path.Combine(Root.FullName, "stubs/LabelPrinter/start"))
                    Root = Root.Parent
                End While
                If Root IsNot Nothing Then Exit For
            Next
            ' Runs the start script through bash with the port and a labels folder, and waits for
            ' the script to exit before the log is read.
            Process.Start(New ProcessStartInfo("bash", $"{IO.Path.Combine(Root.FullName, "stubs/LabelPrinter/start")} 9100 /tmp/labels") With {.UseShellExecute = False}).WaitForExit()
        End If
        Dim Line As String = IO.File.ReadLines(Log).First()
        ' The label folder is everything after the first " to " in the log's first line, trimmed.
        Return Line.Substring(Line.IndexOf(" to ") + 4).Trim()
    End Function

    ''' <summary>The pallets screen of an order; the steps run on it.</summary>
    Private Shared Sub OpenPallets(Dialogs As ScreenDialogs, Order As DalviTra.Production_Order, Steps As Action(Of Form))
        ' The settings point label printing at the local listener and ask for one copy per pallet.
        ' ON CONFLICT overwrites values left by earlier tests.
        Sql("INSERT INTO tblSETTINGS (Setting, Value) VALUES ('Consignment_Pallet_Label_Printer_Address', '127.0.0.1') ON CONFLICT (Setting) DO UPDATE SET Value = '127.0.0.1'")
        Sql("INSERT INTO tblSETTINGS (Setting, Value) VALUES ('Production_Pallet_Label_Copies', '1') ON CONFLICT (Setting) DO UPDATE SET Value = '1'")
        ' The template's {Pallet_No} and {Product_Name} placeholders are what the label check
        ' expects to find filled in.
        Sql("INSERT INTO tblTEMPLATES (Template, Value) VALUES ('Pallet_Label_Production', '^XA^FDPALLET {Pallet_No}^FS^FD{Product_Name}^FS^XZ') ON CONFLICT (Template) DO UPDATE SET Value = EXCLUDED.Value")
        Dialogs.Run(Function() New frmProduction_Pallets(),
                    Sub(Window)
                        Steps(Window)
                        Window.Close()
                    End Sub,
                    Sub(Window) Window.ShowDialog(Admin(), Order))
    End Sub

    ''' <summary>Generates pallets as the GENERATE PALLETS button does and enters their quantities.</summary>
    Private Shared Sub Generate(Window As Form, ParamArray Quantities() As Integer)
        ' The pallet count equals the number of quantities given; Generate(Window, 40, 30) makes
        ' two pallets.
        Find(Of NumericUpDown)(Window, "numPallets").Value = Quantities.Length
        ModalDialogs.Press(Window, "cmdGeneratePallets")
        Dim Grid As DataGridView = Find(Of DataGridView)(Window, "dgPallets")
        For i As Integer = 0 To Quantities.Length - 1
            ' Quantities go into the grid rows in the order they were given.
            Grid.Rows(i).Cells("CurrentQuantity").Value = Quantities(i)
        Next
        ' Commits the pending grid edit to the bound data, so Save works with the entered
        ' quantities.
        Grid.BindingContext(Grid.DataSource).EndCurrentEdit()
    End Sub

    Private Shared Function Pallets(Order As DalviTra.Production_Order) As List(Of Decimal)
        ' Sorted ascending so the check ignores stored order; pallets of 40 and 30 give {30, 40}.
        Return DalviTra.Pallet.List(Order.ID).Rows.Cast(Of DataRow).Select(Function(R) CDec(R("CurrentQuantity"))).OrderBy(Function(Q) Q).ToList()
    End Function

    <Fact>
    Public Sub GeneratedPalletsAreSavedLabelledAndCountedOnTheOrder()
        ' Called first, so the listener is up before the screen prints.
        Dim Folder As String = LabelFolder()
        Dim S As New Stock()
        Dim Order As DalviTra.Production_Order = S.Order(100)
        Dim Shown As String = Nothing
        Dim Dialogs As New ScreenDialogs()
        OpenPallets(Dialogs, Order,
            Sub(Window)
                Shown = Find(Of Label)(Window, "lblProductionOrder").Text & " " & Find(Of Label)(Window, "lblProductioOrder_Quantity").Text & " " & Find(Of Label)(Window, "lblDefaultTray_Per_Pallet").Text
                Generate(Window, 40, 30)
                ModalDialogs.Press(Window, "cmdSaveandPrint")
            End Sub)

        Dim Saved As New DalviTra.Production_Order(Order.ID)
        ' Gives the listener time to write the label files before they are read.
        Threading.Thread.Sleep(300)
        Dim Numbers As List(Of Integer) = DalviTra.Pallet.List(Order.ID).Rows.Cast(Of DataRow).Select(Function(R) CInt(R("Number"))).ToList()
        Assert.Empty(Dialogs.Dialogs)
        Assert.Equal($"{Order.Number} 100 40", Shown)
        ' Two pallets of 40 and 30 make 70 produced. That moves the order to PROGRESS.
        Assert.Equal({30D, 40D}, Pallets(Order))
        Assert.Equal("PROGRESS", StatusCode(Order.ID))
        Assert.Equal(70D, Saved.ProducedQty)
        ' For each saved pallet number, exactly one file in the folder holds its label with the
        ' number and the product name filled in.
        Assert.All(Numbers, Sub(Number) Assert.Single(IO.Directory.GetFiles(Folder), Function(File) IO.File.ReadAllText(File).Contains($"^FDPALLET {Number}^FS^FDCherries {S.Code}^FS")))
    End Sub

    <Fact>
    Public Sub PalletsWithNoQuantityAreRefused()
        Dim S As New Stock()
        Dim Order As DalviTra.Production_Order = S.Order(100)
        Dim Dialogs As New ScreenDialogs()
        OpenPallets(Dialogs, Order,
            Sub(Window)
                ' The second pallet has quantity 0.
                Generate(Window, 40, 0)
                ModalDialogs.Press(Window, "cmdSaveandPrint")
            End Sub)

        Assert.Equal({Message("Pallet_With_Zero_Qty_Detected")}, Dialogs.Dialogs)
        ' Nothing is saved, not even the pallet of 40.
        Assert.Empty(Pallets(Order))
    End Sub

    <Fact>
    Public Sub PalletsOverTheOrderAreSavedOnlyWhenConfirmed()
        ' The listener is started in case the pallets do get saved and printed.
        LabelFolder()
        Dim S As New Stock()
        ' Pallets of 40 + 30 = 70 exceed the 50 required, which makes the screen ask. "No" is
        ' queued as the answer.
        Dim Order As DalviTra.Production_Order = S.Order(50)
        Dim Dialogs As New ScreenDialogs()
        Dialogs.Answers.Enqueue("No")
        OpenPallets(Dialogs, Order,
            Sub(Window)
                Generate(Window, 40, 30)
                ModalDialogs.Press(Window, "cmdSaveandPrint")
            End Sub)

        Assert.Equal({Message("Pallet_Count_Higher_Than_Production_Order")}, Dialogs.Dialogs)
        Assert.Empty(Pallets(Order))
    End Sub

    <Fact>
    Public Sub ListedPalletsAreEditedAndTheOrderRecounted()
        ' The first session saves one pallet of 40. The second reopens the freshly loaded order
        ' and edits it down to 35.
        LabelFolder()
        Dim S As New Stock()
        Dim Order As DalviTra.Production_Order = S.Order(100)
        OpenPallets(New ScreenDialogs(), Order,
            Sub(Window)
                Generate(Window, 40)
                ModalDialogs.Press(Window, "cmdSaveandPrint")
            End Sub)
        Dim Dialogs As New ScreenDialogs()
        OpenPallets(Dialogs, New DalviTra.Production_Order(Order.ID),
            Sub(Window)
                ' Edit puts the saved pallet into the grid for changing.
                ModalDialogs.Press(Window, "cmdEdit")
                Dim Grid As DataGridView = Find(Of DataGridView)(Window, "dgPallets")
                Grid.Rows(0).Cells("CurrentQuantity").Value = 35
                Grid.BindingContext(Grid.DataSource).EndCurrentEdit()
                ModalDialogs.Press(Window, "cmdSaveandPrint")
            End Sub)

        Assert.Empty(Dialogs.Dialogs)
        Assert.Equal({35D}, Pallets(Order))
        ' The produced quantity is recounted from the pallets as 35, not added to the earlier 40.
        Assert.Equal(35D, New DalviTra.Production_Order(Order.ID).ProducedQty)
    End Sub

#End Region

End Class
