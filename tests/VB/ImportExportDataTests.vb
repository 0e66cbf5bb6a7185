' Tests that drive frmMain as the start menu opens it, through ScreenDialogs, and check what it
' records, shows, stores and writes. Each data test builds an Organisation with fresh rows under a
' random code and its own temp folders, then drops an order XML file into the orders folder and/or
' seeds a completed despatch. It then presses the manual button and checks the dialogs, the two
' count labels, the sales order rows and the despatch XML written to the despatches folder. The
' other tests only open the screen with no user or with a given role, and check whether it is
' refused. All tests share one test database; each test's Organisation keeps its rows apart.
Imports Import_Export_Data

''' <summary>
''' Jobs of 065_ImportExportData, driven through frmMain as the start opens it
''' (New frmMain().Show(User)): MANUAL IMPORT/EXPORT runs the import/export's job once. Each test
''' has a marketing organisation of its own, whose order and despatch directories are folders here.
''' </summary>
Public Class ImportExportDataTests

    ''' <summary>
    ''' xUnit builds a new instance for each test, so this runs before every test; the NOT EXISTS
    ''' guard keeps the status row single however often it runs.
    ''' </summary>
    Public Sub New()
        TestDatabase.Connect()
        ' The despatch statuses (051's; no screen enters them).
        Sql("INSERT INTO tblSTATUS (Code, Type, Display, SortOrder) SELECT 'COMPLETE', 'Despatch', 'Complete', 5 " &
            "WHERE NOT EXISTS (SELECT 1 FROM tblSTATUS s WHERE upper(s.Type) = 'DESPATCH' AND s.Code = 'COMPLETE')")
    End Sub

    ''' <summary>
    ''' Used both to open the screen and as the LastModifiedBy of seeded rows.
    ''' </summary>
    Private Shared Function Admin() As DalviTra.User
        Return New DalviTra.User(TestDatabase.AdminUsername)
    End Function

    ''' <summary>Runs SQL against the test database; values are passed as @p0, @p1, ...</summary>
    Private Shared Function Sql(Statement As String, ParamArray Values() As Object) As Object
        ' Each call opens and closes its own connection, with no explicit transaction around the
        ' statement.
        Using Connection As New SqlClient.SqlConnection(DalviTra.Database_Connection.ConnectionString)
            Using Command As New SqlClient.SqlCommand(Statement, Connection)
                For i As Integer = 0 To Values.Length - 1
                    ' Values(i) binds to @p{i}, and a statement may use one placeholder twice (the
                    ' customer insert puts @p0 in AccountCode and Name); a Nothing argument is
                    ' sent as DBNull so it becomes SQL NULL.
                    Command.Parameters.AddWithValue("@p" & i, If(Values(i), DBNull.Value))
                Next
                Connection.Open()
                ' ExecuteScalar gives the first column of the first row: the RETURNING ID of an
                ' insert, the selected value of a query, or Nothing when no row comes back.
                Return Command.ExecuteScalar()
            End Using
        End Using
    End Function

    ''' <summary>
    ''' Eight upper-case hex characters of a fresh GUID, so each Organisation's codes and folder
    ''' names differ between tests and between runs.
    ''' </summary>
    Private Shared Function Unique() As String
        Return Guid.NewGuid.ToString("N").Substring(0, 8).ToUpper
    End Function

    ''' <summary>
    ''' A marketing organisation whose orders come into a folder and whose despatches go out to
    ''' another, with its codes for a customer, depot, haulier, product and tray type of ours.
    ''' </summary>
    Private Class Organisation
        ''' <summary>
        ''' Field initialisers run in order before the constructor body, so Code is set before
        ''' Orders and Despatches are built from it.
        ''' </summary>
        Public ReadOnly Code As String = Unique()
        Public ReadOnly ID, Customer, Depot, Haulier, Product, Tray As Guid
        Public ReadOnly Orders As String = IO.Path.Combine(IO.Path.GetTempPath(), "orders_" & Code)
        Public ReadOnly Despatches As String = IO.Path.Combine(IO.Path.GetTempPath(), "despatches_" & Code)

        ''' <summary>
        ''' Only Orders is created here; the despatch test reads its file from Despatches after the
        ''' run.
        ''' </summary>
        Public Sub New()
            Dim User As Guid = Admin().ID
            IO.Directory.CreateDirectory(Orders)
            ' XMLRoot is the same text OrderFile uses as the root element and file-name prefix;
            ' the two folders are the paths the run reads from and writes to.
            ID = CType(Sql("INSERT INTO tblMARKETING_ORG (Name, XMLRoot, DespatchXML, FTPDirectoryDownloadOrders, FTPDirectoryUploadDespatch) " &
                           "VALUES (@p0, 'R554211X_91B100T', true, @p1, @p2) RETURNING ID", "Org " & Code, Orders, Despatches), Guid)
            Customer = CType(Sql("INSERT INTO tblCUSTOMER (AccountCode, Name) VALUES (@p0, @p0) RETURNING ID", "C" & Code), Guid)
            ' Rows are inserted in dependency order: the depot needs Customer, and the product
            ' needs the group inserted just before it.
            Depot = CType(Sql("INSERT INTO tblCUSTOMER_DEPOT (CustomerID, DepotCode, Name, LastModifiedBy) VALUES (@p0, @p1, @p1, @p2) RETURNING ID", Customer, "D" & Code, User), Guid)
            Haulier = CType(Sql("INSERT INTO tblSUPPLIER (Code, Name, Haulier, Enabled, AccountingCode) VALUES (@p0, @p0, true, true, @p0) RETURNING ID", "H" & Code), Guid)
            Dim Group = CType(Sql("INSERT INTO tblPRODUCT_GROUP (GroupCode, Name) VALUES (@p0, @p0) RETURNING ID", "G" & Code), Guid)
            Product = CType(Sql("INSERT INTO tblPRODUCT (ProductCode, Name, ProductGroup, Finished, LastModifiedBy) VALUES (@p0, @p0, @p1, true, @p2) RETURNING ID", "P" & Code, Group, User), Guid)
            Tray = CType(Sql("INSERT INTO tblTRAY_TYPE (Code, LastModifiedBy) VALUES (@p0, @p1) RETURNING ID", "T" & Code, User), Guid)
            ' These mapping rows give the organisation's own codes (CUST, DEPOT, HAUL, ITEM, BOX);
            ' the same codes appear in every Organisation, told apart by its MarketingOrg ID.
            Sql("INSERT INTO tblMARKETING_ORG_CUSTOMER (MarketingOrg, Customer, MarketingOrg_Customer, LastModifiedBy) VALUES (@p0, @p1, 'CUST', @p2)", ID, Customer, User)
            Sql("INSERT INTO tblMARKETING_ORG_DEPOT (MarketingOrg, Customer, Depot, MarketingOrg_Depot, LastModifiedBy) VALUES (@p0, @p1, @p2, 'DEPOT', @p3)", ID, Customer, Depot, User)
            Sql("INSERT INTO tblMARKETING_ORG_HAULIER (MarketingOrg, Haulier, MarketingOrg_Haulier, LastModifiedBy) VALUES (@p0, @p1, 'HAUL', @p2)", ID, Haulier, User)
            Sql("INSERT INTO tblMARKETING_ORG_PRODUCT (MarketingOrg, ProductGroup, Product, MarketingOrg_Product, LastModifiedBy) VALUES (@p0, @p1, @p2, 'ITEM', @p3)", ID, Group, Product, User)
            Sql("INSERT INTO tblMARKETING_ORG_TRAYTYPE (MarketingOrg, TrayType, MarketingOrg_Tray, LastModifiedBy) VALUES (@p0, @p1, 'BOX', @p2)", ID, Tray, User)
        End Sub

        ''' <summary>An order file as the organisation sends it, of one line of the given product code.</summary>
        Public Function OrderFile(OrderNumber As String, ProductCode As String, Optional Quantity As Integer = 40) As String
            ' An order number reused, as the first test does, overwrites the earlier file of that
            ' name.
            Dim Name As String = IO.Path.Combine(Orders, "R554211X_91B100T_" & OrderNumber & ".xml")
            IO.File.WriteAllText(Name,
                "<R554211X_91B100T xmlns=""http://www.schemas.e1.oracle.com""><SalesOrder>" &
                "<SalesOrderNumber>" & OrderNumber & "</SalesOrderNumber><OrderType>SO</OrderType><CustomerPO>PO" & OrderNumber & "</CustomerPO>" &
                "<RequestDate>2030-06-01</RequestDate><Customer><CustomerCode>CUST</CustomerCode></Customer><Depot><DepotCode>DEPOT</DepotCode></Depot>" &
                "<OrderDetail><LineNumber>1</LineNumber><ShortItem>1</ShortItem><ProductCode>" & ProductCode & "</ProductCode><Quantity>" & Quantity & "</Quantity>" &
                "<UnitOfMeasure>TR</UnitOfMeasure><Container>BOX</Container></OrderDetail></SalesOrder></R554211X_91B100T>")
            Return Name
        End Function

        ''' <summary>A despatched load on one of the organisation's orders: one pallet of 12 trays.</summary>
        Public Function Despatched() As Integer
            ' The order and its line go through DalviTra's own Save; the despatch rows are
            ' inserted directly in SQL.
            Dim User As Guid = Admin().ID
            Dim Order As New DalviTra.Sales_Order With {.Customer = Customer, .Depot = Depot, .OrderDate = Today, .RequiredDate = Today,
                                                        .MarketingOrg = ID, .MarketingOrgPO = "MO" & Code, .ModifiedBy = User}
            Order.Save()
            Dim OrderLine As New DalviTra.Sales_Order_Detail With {.Header = Order.ID, .Product = Product, .Qty = 12, .SortOrder = 1,
                                                                   .ImportLineNo = 3, .TrayType = Tray, .ModifiedBy = User}
            OrderLine.Save()
            ' @p3 (Today) fills both RequiredDate and DespatchedDate; the status subquery finds
            ' the COMPLETE row the constructor ensures.
            Dim Despatch = CType(Sql("INSERT INTO tblDESPATCH_HEADER (SalesOrder, Customer, Depot, RequiredDate, Status, Haulier, DespatchedDate, LastModifiedBy) " &
                                     "VALUES (@p0, @p1, @p2, @p3, (SELECT ID FROM tblSTATUS WHERE upper(Type) = 'DESPATCH' AND Code = 'COMPLETE'), @p4, @p3, @p5) RETURNING ID",
                                     Order.ID, Customer, Depot, Today, Haulier, User), Guid)
            Dim Line = CType(Sql("INSERT INTO tblDESPATCH_DETAIL (HeaderID, SalesLine, Product, QuantityRequired, DespatchedQuantity, TrayType) VALUES (@p0, @p1, @p2, 12, 12, @p3) RETURNING ID",
                                 Despatch, OrderLine.ID, Product, Tray), Guid)
            ' The pallet is recorded as off stock with a green QA status and 12 of 12 trays,
            ' matching the despatched quantity.
            Dim Pallet = CType(Sql("INSERT INTO tblPALLET (Product, OriginalQuanity, CurrentQuantity, LastModifiedBy, Status, QAStatus) " &
                                   "VALUES (@p0, 12, 12, @p1, (SELECT ID FROM tblSTATUS WHERE Type = 'PALLET' AND Code = 'OFFSTOCK'), " &
                                   "(SELECT ID FROM tblSTATUS WHERE Type = 'QA_RAG' AND Code = 'GREEN')) RETURNING ID", Product, User), Guid)
            Sql("INSERT INTO tblDESPATCH_PALLET (LineID, Pallet, AllocatedBy) VALUES (@p0, @p1, @p2)", Line, Pallet, User)
            ' The despatch's Number is returned because the first test reads the written file as
            ' Number & ".xml".
            Return CInt(Sql("SELECT Number FROM tblDESPATCH_HEADER WHERE ID = @p0", Despatch))
        End Function
    End Class

    ''' <summary>Opens the screen as the start's menu does and presses MANUAL IMPORT/EXPORT.</summary>
    Private Shared Function RunManually(Dialogs As ScreenDialogs) As String()
        Dim Counts As String() = Nothing
        ' The second lambda presses the button and reads the labels; the third shows the window
        ' for Admin and starts a message loop only if Show left it open and visible.
        Dialogs.Run(Function() New frmMain(),
                    Sub(Window)
                        ModalDialogs.Press(Window, "cmdManual")
                        ' Find searches nested controls, and Single fails the test if a label is
                        ' missing or found twice.
                        Counts = {Window.Controls.Find("lblImportedSalesCount", True).Single().Text,
                                  Window.Controls.Find("lblExportedDespatchesCount", True).Single().Text}
                        Window.Close()
                    End Sub,
                    Sub(Window)
                        Window.Show(Admin())
                        If Not Window.IsDisposed AndAlso Window.Visible Then Application.Run(New ApplicationContext(Window))
                    End Sub)
        Return Counts
    End Function

    <Fact>
    Public Sub ManualRunImportsTheOrderFilesAndExportsTheDespatches()
        Dim Org As New Organisation()
        ' Seeded before the run so the same manual run both imports the order and exports this
        ' despatch.
        Dim Sent As Integer = Org.Despatched()
        Dim Received As String = Org.OrderFile("7001" & Org.Code, "ITEM")
        Dim Dialogs As New ScreenDialogs()

        Dim Counts As String() = RunManually(Dialogs)

        ' Dialogs are recorded as "caption | text"; exactly one is expected.
        Assert.Equal({"Complete | Manual Inport/Export complete"}, Dialogs.Dialogs)
        ' The labels show one order imported and one despatch exported.
        Assert.Equal({"1", "1"}, Counts)
        ' The order is entered for our customer, depot and product under the organisation's number.
        Dim Order As Guid = DalviTra.Sales_Order.FindID(Org.ID, "7001" & Org.Code)
        Assert.Equal(Org.Depot, CType(Sql("SELECT Depot FROM tblSALES_ORDER_HEADER WHERE ID = @p0", Order), Guid))
        Assert.Equal(40D, CDec(Sql("SELECT Qty FROM tblSALES_ORDER_DETAIL WHERE Header = @p0 AND Product = @p1 AND ImportLineNo = 1", Order, Org.Product)))
        ' An imported file no longer exists in the orders folder.
        Assert.False(IO.File.Exists(Received))
        ' The despatch is written in the organisation's codes, and only once.
        Dim Written As XElement = XElement.Load(IO.Path.Combine(Org.Despatches, Sent & ".xml"))
        Assert.Equal({"CUST", "DEPOT", "HAUL", "MO" & Org.Code}, {Written.Element("Customer").Value, Written.Element("Depot").Value,
                                                               Written.Element("Haulier").Value, Written.Element("SalesOrder").Value})
        Dim Pallet As XElement = Written.Element("Pallets").Element("Pallet")
        ' Pallets of our own stock are sent under the code of the seed's own supplier (setting OwnSupplier).
        Assert.Equal({"3", "ITEM", "12", "OWN", "BOX"}, {CDec(Pallet.Element("LineNumber").Value).ToString("0"), Pallet.Element("ProductCode").Value,
                                                                 CDec(Pallet.Element("Quantity").Value).ToString("0"), Pallet.Element("Supplier").Value,
                                                                 Pallet.Element("TrayTypeNo").Value})
        ' An empty UnExported table for the organisation shows the despatch is not left to be sent
        ' on a later run.
        Assert.Empty(DalviTra.Despatch.UnExported(Org.ID).Rows)

        ' The order sent again with another quantity updates the order and its line.
        Org.OrderFile("7001" & Org.Code, "ITEM", 60)
        ' Second run: one order imported and no despatch exported, since the despatch was already
        ' sent.
        Assert.Equal({"1", "0"}, RunManually(Dialogs))
        Assert.Equal(Order, DalviTra.Sales_Order.FindID(Org.ID, "7001" & Org.Code))
        ' string_agg over every line of the order gives "60" only if the line was updated in
        ' place; an added second line would give "40,60".
        Assert.Equal("60", CStr(Sql("SELECT string_agg(Qty::integer::text, ',') FROM tblSALES_ORDER_DETAIL WHERE Header = @p0", Order)))
    End Sub

    <Fact>
    Public Sub OrderFileWithAnUnknownProductIsRefusedAndKept()
        Dim Org As New Organisation()
        ' NOSUCH has no product mapping for the organisation, unlike ITEM.
        Dim Received As String = Org.OrderFile("7002" & Org.Code, "NOSUCH")
        Dim Dialogs As New ScreenDialogs()
        Try
            Dim Counts As String() = RunManually(Dialogs)

            Assert.Single(Dialogs.Dialogs)
            ' Assert.Contains checks the message only as part of the dialog text, whatever its
            ' caption.
            Assert.Contains("The one of the Products or TrayTypes is not assigned to a Marketing Organisation for order importing", Dialogs.Dialogs(0))
            Assert.Equal({"0", "0"}, Counts)
            ' Guid.Empty from FindID means no order was stored under the organisation's number.
            Assert.Equal(Guid.Empty, DalviTra.Sales_Order.FindID(Org.ID, "7002" & Org.Code))
            Assert.True(IO.File.Exists(Received))
        Finally
            ' A file left in the folder would be refused on every run.
            IO.File.Delete(Received)
        End Try
    End Sub

    ''' <summary>Opens the screen as the start's menu does (Show) and tells whether it stayed open.</summary>
    Private Shared Function OpenFromMenu(Dialogs As ScreenDialogs, User As DalviTra.User) As Boolean
        ' Opened stays False unless Show leaves the window undisposed and visible; the window is
        ' then closed so no message loop is needed.
        Dim Opened As Boolean
        Dialogs.Run(Function() New frmMain(),
                    Sub(Window) Window.Close(),
                    Sub(Window)
                        Window.Show(User)
                        Opened = Not Window.IsDisposed AndAlso Window.Visible
                        If Opened Then Window.Close()
                    End Sub)
        Return Opened
    End Function

    <Fact>
    Public Sub NoUserIsRefused()
        Dim Dialogs As New ScreenDialogs()

        Assert.False(OpenFromMenu(Dialogs, Nothing))
        ' The expected text comes from the same template value the screen is checked against, not
        ' from a literal.
        Assert.Equal({"Invalid start up | " & DalviTra.Template.TemplateValue("Application_Invalid_StartUp")}, Dialogs.Dialogs)
    End Sub

    <Fact>
    Public Sub OnlyAdminOrSalesUsersAreAdmitted()
        ' Users built in memory with only a username and roles; STOCK alone is refused and SALES
        ' is admitted, with no dialog shown.
        Dim Stockman As New DalviTra.User With {.Username = "Stock.Keeper", .Roles = New List(Of String) From {"STOCK"}}
        Dim Clerk As New DalviTra.User With {.Username = "Sales.Clerk", .Roles = New List(Of String) From {"SALES"}}
        Dim Refused As New ScreenDialogs(), Admitted As New ScreenDialogs()

        Assert.False(OpenFromMenu(Refused, Stockman))
        Assert.Equal({"Access Denied | " & DalviTra.Template.TemplateValue("Application_Access_Denied")}, Refused.Dialogs)
        Assert.True(OpenFromMenu(Admitted, Clerk))
        Assert.Empty(Admitted.Dialogs)
    End Sub
End Class
