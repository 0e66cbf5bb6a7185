' Drives the Export_Accounts screens end to end against the test database and checks both what the
' screens show and what they write. The constructor points both export folders at a fresh
' temporary folder, restores the accounting settings to Sage with every accounting-code check off,
' and makes sure the despatch COMPLETE status exists. Each test builds its rows with Load or the
' Sql helper, opens a screen through OpenMenu, OpenPODExport or OpenList, and ticks or selects
' rows and presses buttons inside the Drive callback. It then compares the recorded dialogs, the
' database flags and the files in the folder. Dispose deletes the folder, so file assertions only
' ever see what the current test wrote.
Imports System.Data.SqlClient
Imports System.IO
Imports Export_Accounts

''' <summary>
''' Jobs of 008_ExportAccounts, through its screens as the start opens them: the menu and the
''' despatch XML export it opens, the proof-of-delivery CSV export (Sage and Landmark layouts) and
''' the field-labour crop, rig and task lists. The exports write to the folders the settings
''' DespatchExportPath and PODExportPath name, here a temporary folder.
''' </summary>
Public Class ExportAccountsTests
    Implements IDisposable

    ''' <summary>
    ''' Each test instance gets its own folder, named with eight random hex characters, so
    ''' Assert.Single over the CSV files and File.Exists checks only see this test's output.
    ''' </summary>
    Private ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "ExportAccounts_" & Unique())

    ''' <summary>
    ''' xUnit builds a new instance for every Fact, so this constructor runs before each test. It
    ''' resets the settings that earlier tests may have changed, such as 3rdPartyAccounting set to
    ''' Landmark or a code check set to True.
    ''' </summary>
    Public Sub New()
        TestDatabase.Connect()
        Directory.CreateDirectory(Folder)
        ' Both export screens write into the temporary folder, which the tests then read back with
        ' Exported and CsvFiles.
        DalviTra.Settings.Setting("DespatchExportPath", Folder, False)
        DalviTra.Settings.Setting("PODExportPath", Folder, False)
        DalviTra.Settings.Setting("3rdPartyAccounting", "Sage", False)
        ' All four accounting-code checks start off, so a Load with blank codes still exports;
        ' only the tests about missing codes turn a check on.
        For Each Check As String In {"External_Accounting_CustomerCode_Check", "External_Accounting_HaulierCode_Check",
                                     "External_Accounting_ProductCode_Check", "External_Accounting_SUPPLIER_Check"}
            DalviTra.Settings.Setting(Check, "False", False)
        Next
        ' The despatch statuses (051's; no screen enters them).
        Sql("INSERT INTO tblSTATUS (Code, Type, Display, SortOrder) SELECT 'COMPLETE', 'Despatch', 'Complete', 5 " &
            "WHERE NOT EXISTS (SELECT 1 FROM tblSTATUS s WHERE upper(s.Type) = 'DESPATCH' AND s.Code = 'COMPLETE')")
    End Sub

    ''' <summary>
    ''' Recursive delete removes the XML and CSV files the exports wrote. The database rows the
    ''' tests created are left in place.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(Folder, True)
    End Sub

    ''' <summary>
    ''' Built from TestDatabase.AdminUsername on every call; its ID fills the LastModifiedBy and
    ''' AllocatedBy columns.
    ''' </summary>
    Private Shared Function Admin() As DalviTra.User
        Return New DalviTra.User(TestDatabase.AdminUsername)
    End Function

    ''' <summary>
    ''' Takes eight uppercase hex characters of a new GUID, for example "3F9A0C1B", so codes and
    ''' names from different tests and runs do not clash with rows already in the database.
    ''' </summary>
    Private Shared Function Unique() As String
        Return Guid.NewGuid.ToString("N").Substring(0, 8).ToUpper
    End Function

    ''' <summary>
    ''' Reads the same resource strings the screens use, so the expected captions and bodies follow
    ''' the resources rather than being copied into the test.
    ''' </summary>
    Private Shared Function Text(Name As String) As String
        Return New Resources.ResourceManager("Export_Accounts.Strings", GetType(frmMenu).Assembly).GetString(Name)
    End Function

    ''' <summary>Runs SQL against the test database; values are passed as @p0, @p1, ...</summary>
    Private Shared Function Sql(Statement As String, ParamArray Values() As Object) As Object
        ' Each call opens and closes its own connection, so no connection state is shared between
        ' calls or with the screens.
        Using Connection As New SqlConnection(DalviTra.Database_Connection.ConnectionString)
            Using Command As New SqlCommand(Statement, Connection)
                For i As Integer = 0 To Values.Length - 1
                    ' Values are bound by position: the first extra argument becomes @p0, the
                    ' second @p1, and so on, so the statement must use those names in that order.
                    Command.Parameters.AddWithValue("@p" & i, Values(i))
                Next
                Connection.Open()
                ' ExecuteScalar returns the first column of the first row. With RETURNING ID that
                ' is the new row's ID; for a plain INSERT or UPDATE the result is ignored by the
                ' callers.
                Return Command.ExecuteScalar()
            End Using
        End Using
    End Function

    ''' <summary>
    ''' One helper serves both roles: Load calls it with Haulier True for the haulier and False for
    ''' the grower. The name is always "Supplier " followed by the code, which the missing-supplier
    ''' message test relies on.
    ''' </summary>
    Private Shared Function NewSupplier(Code As String, AccountingCode As String, Haulier As Boolean) As Guid
        Return CType(Sql("INSERT INTO tblSUPPLIER (Code, Name, Haulier, Enabled, AccountingCode) VALUES (@p0, @p1, @p2, true, @p3) RETURNING ID",
                         Code, "Supplier " & Code, Haulier, AccountingCode), Guid)
    End Function

    ''' <summary>
    ''' A despatched load: a customer's sales order of one product, its despatch (required today, on
    ''' a haulier, with a charge) and one pallet of 10 trays loaded on its line, grown by a supplier.
    ''' </summary>
    Private Class Load
        ''' <summary>
        ''' Drawn once per Load and reused as the customer account code, depot code and product
        ''' group code, and inside the product, supplier and order codes, which lets assertions
        ''' rebuild each expected code from it.
        ''' </summary>
        Public ReadOnly Code As String = Unique()
        Public ReadOnly Customer As Guid
        Public ReadOnly Product As Guid
        Public ReadOnly Grower As Guid
        Public ReadOnly Despatch As Guid
        ''' <summary>
        ''' Read back after the insert because the database assigns it; it is the delivery note
        ''' number that both grids list and that names the XML file.
        ''' </summary>
        Public ReadOnly Number As Integer
        Public ReadOnly Line As Guid

        ''' <summary>
        ''' CustomerCode goes into the customer's AccountingCode and GrowerCode into the grower
        ''' supplier's AccountingCode; passing "" sets up the missing-code cases.
        ''' </summary>
        Public Sub New(Optional CustomerCode As String = "CUST01", Optional GrowerCode As String = "GROW01")
            Customer = CType(Sql("INSERT INTO tblCUSTOMER (AccountCode, Name, AccountingCode, Sales_Invoice_Frequency) VALUES (@p0, @p1, @p2, " &
                                 "(SELECT ID FROM tblSALES_INVOICE_FREQUENCY WHERE Frequency = 'Weekly')) RETURNING ID", Code, "Customer " & Code, CustomerCode), Guid)
            ' The depot and the product must exist before the sales order, because the order and
            ' its line refer to them by ID.
            Dim Depot As Guid = CType(Sql("INSERT INTO tblCUSTOMER_DEPOT (CustomerID, DepotCode, Name, LastModifiedBy) VALUES (@p0, @p1, @p2, @p3) RETURNING ID",
                                          Customer, Code, "Depot " & Code, Admin().ID), Guid)
            Dim Group As Guid = CType(Sql("INSERT INTO tblPRODUCT_GROUP (GroupCode, Name) VALUES (@p0, @p1) RETURNING ID", Code, "Group " & Code), Guid)
            ' The product holds 6 units in a tray. It carries three codes: ProductCode "P"+Code,
            ' the Landmark item code, and AccountingCode "PROD"+Code, the code the XML and the
            ' Sage CSV use.
            Product = CType(Sql("INSERT INTO tblPRODUCT (ProductCode, Name, ProductGroup, Finished, AccountingCode, UnitsInTray, LastModifiedBy) " &
                                "VALUES (@p0, @p1, @p2, true, @p3, 6, @p4) RETURNING ID", "P" & Code, "Product " & Code, Group, "PROD" & Code, Admin().ID), Guid)
            ' The order is saved through the library's own objects, so Order.ID and OrderLine.ID
            ' are only known after each Save; the despatch header and detail inserts below need
            ' them.
            Dim Order As New DalviTra.Sales_Order With {.Customer = Customer, .Depot = Depot, .OrderDate = Today, .RequiredDate = Today,
                                                        .CustomerRef = "PO " & Code, .ModifiedBy = Admin().ID}
            Order.Save()
            ' Ten trays at 2.50 each; that price is the one the POD exports later report.
            Dim OrderLine As New DalviTra.Sales_Order_Detail With {.Header = Order.ID, .Product = Product, .Qty = 10, .PriceExVAT = 2.5D,
                                                                   .SortOrder = 1, .ModifiedBy = Admin().ID}
            OrderLine.Save()
            Dim Haulier As Guid = NewSupplier("H" & Code, "HAUL" & Code, True)
            Grower = NewSupplier("G" & Code, GrowerCode, False)
            ' The status is looked up by code, which depends on the row the test constructor
            ' ensured. @p3 fills both RequiredDate and DespatchedDate with today.
            Despatch = CType(Sql("INSERT INTO tblDESPATCH_HEADER (SalesOrder, Customer, Depot, RequiredDate, Status, Haulier, HaulageCharge, DespatchedDate, LastModifiedBy) " &
                                 "VALUES (@p0, @p1, @p2, @p3, (SELECT ID FROM tblSTATUS WHERE upper(Type) = 'DESPATCH' AND Code = 'COMPLETE'), @p4, 50, @p3, @p5) RETURNING ID",
                                 Order.ID, Customer, Depot, Today, Haulier, Admin().ID), Guid)
            Number = CInt(Sql("SELECT Number FROM tblDESPATCH_HEADER WHERE ID = @p0", Despatch))
            ' Ten trays are required and ten despatched. At 6 units a tray, that is where the
            ' XML's DespatchQty of 60 comes from.
            Line = CType(Sql("INSERT INTO tblDESPATCH_DETAIL (HeaderID, SalesLine, Product, QuantityRequired, DespatchedQuantity) VALUES (@p0, @p1, @p2, 10, 10) RETURNING ID",
                                         Despatch, OrderLine.ID, Product), Guid)
            ' NewPallet reads the Product field, so it can only run after Product has been set
            ' above. Pallet is loaded on the line; Raw only appears as its source.
            Dim Pallet As Guid = NewPallet(), Raw As Guid = NewPallet()
            Sql("INSERT INTO tblDESPATCH_PALLET (LineID, Pallet, AllocatedBy) VALUES (@p0, @p1, @p2)", Line, Pallet, Admin().ID)
            ' The loaded pallet is recorded as coming 100 percent from the grower; this gives the
            ' XML its SupplierPallet entry and makes the grower's accounting code count.
            Sql("INSERT INTO tblPALLET_SOURCE_DATA (Pallet, RawPallet, Supplier, Percentage) VALUES (@p0, @p1, @p2, 100)", Pallet, Raw, Grower)
        End Sub

        Private Function NewPallet() As Guid
            ' Both pallets are OFFSTOCK with a GREEN QA status and hold 10 trays of the load's
            ' product.
            Return CType(Sql("INSERT INTO tblPALLET (Product, OriginalQuanity, CurrentQuantity, Status, QAStatus, LastModifiedBy) VALUES (@p0, 10, 10, @p1, @p2, @p3) RETURNING ID",
                             Product, New DalviTra.Status("OFFSTOCK", "Pallet").ID, New DalviTra.Status("GREEN", "QA_RAG").ID, Admin().ID), Guid)
        End Function

        ''' <summary>The customer's proof of delivery for the line: 9 of the 10 trays accepted.</summary>
        Public Function POD(PODNumber As Integer) As Guid
            ' PODNumber is chosen by the caller and later shows up as Invoice_Ref in the Sage CSV
            ' and TransactionNo in the Landmark CSV. Each test passes a different number from 7001
            ' to 7005.
            Return CType(Sql("INSERT INTO tblDESPATCH_POD (Despatch_Header, Despatch_Line, PODNumber, AcceptedQuantity, LastModifiedBy) VALUES (@p0, @p1, @p2, 9, @p3) RETURNING ID",
                             Despatch, Line, PODNumber, Admin().ID), Guid)
        End Function

        Public ReadOnly Property Exported As Boolean
            Get
                ' Read fresh on every access, so after the screen has run it shows whether the
                ' export set the flag on the header.
                Return CBool(Sql("SELECT XMLExported FROM tblDESPATCH_HEADER WHERE ID = @p0", Despatch))
            End Get
        End Property
    End Class

    Private Shared Function Find(Of T As Control)(Window As Form, Name As String) As T
        ' Searches nested controls too. Single throws if no control or more than one control has
        ' the name, so a renamed control fails the test at once.
        Return DirectCast(Window.Controls.Find(Name, True).Single(), T)
    End Function

    Private Shared Function Column(Window As Form, GridName As String, ColumnName As String) As List(Of String)
        ' Returns the column's text in row order. Empty cells become empty strings, so the result
        ' can be compared with plain strings.
        Return Find(Of DataGridView)(Window, GridName).Rows.Cast(Of DataGridViewRow).Select(Function(Row) Convert.ToString(Row.Cells(ColumnName).Value)).ToList()
    End Function

    ''' <summary>Ticks a row's Export box, found by a column's value.</summary>
    Private Shared Sub Tick(Window As Form, GridName As String, ColumnName As String, Value As String)
        ' First throws when no row has the value, so a despatch or POD that is missing from the
        ' list fails here, not later.
        Dim Row = Find(Of DataGridView)(Window, GridName).Rows.Cast(Of DataGridViewRow).First(Function(R) Convert.ToString(R.Cells(ColumnName).Value) = Value)
        ' The Export flag is set on the bound DataRow instead of clicking the cell. The grid must
        ' therefore be bound through a DataView; otherwise DirectCast throws.
        DirectCast(Row.DataBoundItem, DataRowView).Row("Export") = True
    End Sub

    ''' <summary>
    ''' The menu opened as the start opens it (Show), its Export Despatches button pressed, and the
    ''' despatch list it opens driven by Drive. Tells whether the menu stayed open.
    ''' </summary>
    Private Shared Function OpenMenu(Dialogs As ScreenDialogs, User As DalviTra.User, Optional Drive As Action(Of Form) = Nothing) As Boolean
        ' Set inside the show callback and read after Run returns, so it records the state
        ' straight after Show, before the test closes the menu.
        Dim Opened As Boolean
        ' Registered before Run so that when the menu opens frmExportDespatches, that window is
        ' driven and then closed, which hands control back to the menu.
        If Drive IsNot Nothing Then Dialogs.Drivers("frmExportDespatches") = Sub(Window)
                                                                                 Drive(Window)
                                                                                 Window.Close()
                                                                             End Sub
        Dialogs.Run(Function() New frmMenu(),
                    Sub(Window)
                        ' Without Drive the button is never pressed; the menu is only opened and
                        ' closed, which is all the refusal test needs.
                        If Drive IsNot Nothing Then ModalDialogs.Press(Window, "cmdExportDespatches")
                        ' The menu may already be closed and disposed, for example after refusing
                        ' the user, so Close is only called on a live window.
                        If Not Window.IsDisposed Then Window.Close()
                    End Sub,
                    Sub(Window)
                        Window.Show(User)
                        ' A menu that refuses the user is disposed or hidden by the time Show
                        ' returns, so Opened is False and no message loop is started.
                        Opened = Not Window.IsDisposed AndAlso Window.Visible
                        ' The message loop runs until the menu closes, which the drive callback
                        ' does.
                        If Opened Then Application.Run(New ApplicationContext(Window))
                    End Sub)
        Return Opened
    End Function

    Private Function Exported(Number As Integer) As String
        ' Same name pattern as the despatch export, for example Despatch_1234.xml for delivery
        ' note 1234.
        Return Path.Combine(Folder, "Despatch_" & Number & ".xml")
    End Function

    ' ---- despatches exported to XML files ----

    <Fact>
    Public Sub ExportingATickedDespatchWritesItsXmlFileAndMarksItExported()
        Dim L As New Load()
        Dim Listed, After As List(Of String)
        Dim Dialogs As New ScreenDialogs()

        Assert.True(OpenMenu(Dialogs, Admin(), Sub(Window)
                                                   ' The list is read before and after the export, so
                                                   ' the test can see the despatch listed first and
                                                   ' then dropped.
                                                   Listed = Column(Window, "dgDespatches", "Number")
                                                   Tick(Window, "dgDespatches", "Number", L.Number.ToString)
                                                   ModalDialogs.Press(Window, "cmdExportDespatch")
                                                   After = Column(Window, "dgDespatches", "Number")
                                               End Sub))

        Assert.Contains(L.Number.ToString, Listed)
        ' The two numbers appear to be exported and ticked counts: here both are 1, while the
        ' refused-despatch test expects 0 and 1 with a reason.
        Assert.Equal({Text("XML_File_Created_Caption") & " | " & String.Format(Text("XML_File_Created_Body"), 1, 1, Chr(13), "")}, Dialogs.Dialogs)
        Assert.True(L.Exported)
        ' Exported despatches leave the list of those still to export.
        Assert.DoesNotContain(L.Number.ToString, After)

        Dim Xml As XDocument = XDocument.Load(Exported(L.Number))
        Dim Header As XElement = Xml.Root.Element("Header")
        Assert.Equal(L.Number.ToString, Header.Element("DeliveryNote").Value)
        ' CUST01 is the customer's AccountingCode, not its AccountCode, which is the load's Code.
        Assert.Equal("CUST01", Header.Element("CustomerCode").Value)
        Assert.Equal("HAUL" & L.Code, Header.Element("HaulierCode").Value)
        Assert.Equal("PO " & L.Code, Header.Element("CustomerOrderNo").Value)
        Dim Line As XElement = Xml.Root.Element("Lines").Element("Line")
        Assert.Equal("PROD" & L.Code, Line.Element("Product").Value)
        ' 10 despatched trays times the product's 6 units in a tray gives 60.
        Assert.Equal(60D, CDec(Line.Element("DespatchQty").Value))
        Assert.Equal("1", Line.Element("NumberOfPallets").Value)
        Dim Source As XElement = Line.Element("SupplierPallets").Element("SupplierPallet")
        Assert.Equal("G" & L.Code, Source.Element("Supplier").Value)
        ' The pallet's 10 trays at the grower's 100 percent give 10; the supplier is identified by
        ' its Code, "G"+Code, not by its accounting code.
        Assert.Equal(10D, CDec(Source.Element("Quantity").Value))
    End Sub

    <Fact>
    Public Sub ADespatchWhoseCustomerHasNoAccountingCodeIsNotExported()
        ' Turned on after the constructor reset it to False, so only this test checks customer
        ' codes.
        DalviTra.Settings.Setting("External_Accounting_CustomerCode_Check", "True", False)
        Dim L As New Load(CustomerCode:="")
        Dim Dialogs As New ScreenDialogs()

        OpenMenu(Dialogs, Admin(), Sub(Window)
                                       Tick(Window, "dgDespatches", "Number", L.Number.ToString)
                                       ModalDialogs.Press(Window, "cmdExportDespatch")
                                   End Sub)

        ' The reason names the despatch number and the customer's Name, "Customer " followed by
        ' the code, then a new line is appended to it inside the body.
        Dim Reason As String = String.Format(Text("XML_File_Error_Reason_Body"), L.Number, String.Format(Text("Missing_CustomerCode"), "Customer " & L.Code))
        Assert.Equal({Text("XML_File_Created_Caption") & " | " & String.Format(Text("XML_File_Created_Body"), 0, 1, Chr(13), Reason & Environment.NewLine)}, Dialogs.Dialogs)
        Assert.False(L.Exported)
        ' A refused despatch leaves no file behind and keeps its XMLExported flag False, so it
        ' stays waiting to be exported.
        Assert.False(File.Exists(Exported(L.Number)))
    End Sub

    <Fact>
    Public Sub ADespatchOfAPalletWhoseGrowerHasNoAccountingCodeIsNotExported()
        DalviTra.Settings.Setting("External_Accounting_CustomerCode_Check", "True", False)
        ' The customer check is also on here, while the customer still has its CUST01 code, so the
        ' only failure left is the grower's missing code.
        DalviTra.Settings.Setting("External_Accounting_SUPPLIER_Check", "True", False)
        Dim L As New Load(GrowerCode:="")
        Dim Dialogs As New ScreenDialogs()

        OpenMenu(Dialogs, Admin(), Sub(Window)
                                       Tick(Window, "dgDespatches", "Number", L.Number.ToString)
                                       ModalDialogs.Press(Window, "cmdExportDespatch")
                                   End Sub)

        ' The grower is named "Supplier G"+Code because NewSupplier builds its name from the code
        ' "G"+Code.
        Assert.Contains(String.Format(Text("Missing_SupplierCode"), "Supplier G" & L.Code), Assert.Single(Dialogs.Dialogs))
        Assert.False(L.Exported)
        Assert.False(File.Exists(Exported(L.Number)))
    End Sub

    <Fact>
    Public Sub MenuRefusesAUserWithoutAdminOrSales()
        ' The user is built in memory with only the QA role and is never saved, so the menu's
        ' check can only go by the roles on this object.
        Dim QA As New DalviTra.User With {.Username = "QA.Inspector", .Roles = New List(Of String) From {"QA"}}
        Dim Dialogs As New ScreenDialogs()

        ' No Drive is passed, so the button is never pressed and only the refusal on opening is
        ' tested.
        Assert.False(OpenMenu(Dialogs, QA))
        Assert.Equal({Text("Security_Check_Caption") & " | " & Text("Security_Check_Body")}, Dialogs.Dialogs)
    End Sub

    ' ---- proofs of delivery exported to a CSV file for invoicing ----

    ''' <summary>The POD export opened as the start opens it (Show), driven by Drive, then closed.</summary>
    Private Shared Sub OpenPODExport(Dialogs As ScreenDialogs, Drive As Action(Of Form))
        Dialogs.Run(Function() New frmExportPOD(),
                    Sub(Window)
                        ' Unlike OpenMenu, a driver is always required here, because the POD
                        ' screen itself is the one under test.
                        Drive(Window)
                        If Not Window.IsDisposed Then Window.Close()
                    End Sub,
                    Sub(Window)
                        ' Always opened as the admin; the POD tests never vary the user.
                        Window.Show(Admin())
                        If Not Window.IsDisposed AndAlso Window.Visible Then Application.Run(New ApplicationContext(Window))
                    End Sub)
    End Sub

    Private Shared Function PODExported(POD As Guid) As Boolean
        ' Reads the POD row's own Exported flag, which the export sets per POD and not per
        ' despatch.
        Return CBool(Sql("SELECT Exported FROM tblDESPATCH_POD WHERE ID = @p0", POD))
    End Function

    Private Function CsvFiles() As String()
        ' Only CSV files whose names start with ExportPODCSV- count, so any other file in the
        ' folder is ignored.
        Return Directory.GetFiles(Folder, "ExportPODCSV-*.csv")
    End Function

    <Fact>
    Public Sub ExportingATickedPODWritesTheInvoiceCsvAndMarksItExported()
        DalviTra.Settings.Setting("Invoicing_FirstDayOfWeek", "Monday", False)
        Dim L As New Load()
        Dim POD As Guid = L.POD(7001)
        Dim Listed, After As List(Of String)
        Dim Dialogs As New ScreenDialogs()

        OpenPODExport(Dialogs, Sub(Window)
                                   ' The POD grid lists by the delivery note, which is the
                                   ' despatch Number, not the POD number.
                                   Listed = Column(Window, "dgPOD", "Delivery Note")
                                   Tick(Window, "dgPOD", "Delivery Note", L.Number.ToString)
                                   ModalDialogs.Press(Window, "cmdExportPOD")
                                   After = Column(Window, "dgPOD", "Delivery Note")
                               End Sub)

        Assert.Contains(L.Number.ToString, Listed)
        Assert.Equal({Text("CSV_File_Created_Caption") & " | " & String.Format(Text("CSV_File_Created_Body"), 1, 1, vbCr, "")}, Dialogs.Dialogs)
        Assert.True(PODExported(POD))
        Assert.DoesNotContain(L.Number.ToString, After)
        ' The Sage layout: a message line for the delivery note, then the product line.
        Dim Lines As String() = File.ReadAllLines(Assert.Single(CsvFiles()))
        Assert.StartsWith("Account_Ref,Invoice_Type,Invoice_Ref", Lines(0))
        Assert.Equal(3, Lines.Length)
        Assert.Contains(String.Format(Text("Sage_Message_Description"), L.Number), Lines(1))
        Dim Fields As String() = Lines(2).Split(","c)
        ' Account_Ref is the customer's accounting code, Invoice_Type comes from the resources,
        ' and Invoice_Ref is the POD number 7001 given to L.POD.
        Assert.Equal({"CUST01", Text("CSV_Invoice_Type"), "7001"}, Fields.Take(3))
        Assert.Equal("PROD" & L.Code, Fields(5))
        ' Field 6 is the 9 trays the POD accepted, not the 10 despatched, and field 7 is the order
        ' line's 2.50 price.
        Assert.Equal(9D, CDec(Fields(6)))
        Assert.Equal(2.5D, CDec(Fields(7)))
    End Sub

    <Fact>
    Public Sub APODWhoseCustomerHasNoAccountingCodeIsNotExported()
        DalviTra.Settings.Setting("Invoicing_FirstDayOfWeek", "Monday", False)
        DalviTra.Settings.Setting("External_Accounting_CustomerCode_Check", "True", False)
        Dim L As New Load(CustomerCode:="")
        Dim POD As Guid = L.POD(7002)
        Dim Dialogs As New ScreenDialogs()

        OpenPODExport(Dialogs, Sub(Window)
                                   Tick(Window, "dgPOD", "Delivery Note", L.Number.ToString)
                                   ModalDialogs.Press(Window, "cmdExportPOD")
                               End Sub)

        ' The reason quotes the POD row's Number column, which the database fills, not the 7002
        ' passed in as PODNumber.
        Dim Number As Integer = CInt(Sql("SELECT Number FROM tblDESPATCH_POD WHERE ID = @p0", POD))
        Dim Reason As String = String.Format(Text("CSV_File_Error_Reason_Body"), Number, String.Format(Text("Missing_CustomerCode"), "Customer " & L.Code))
        Assert.Equal({Text("CSV_File_Created_Caption") & " | " & String.Format(Text("CSV_File_Created_Body"), 0, 1, vbCr, Reason & Environment.NewLine)}, Dialogs.Dialogs)
        Assert.False(PODExported(POD))
        ' With the only ticked POD refused, no CSV file is written at all and the POD stays
        ' unexported.
        Assert.Empty(CsvFiles())
    End Sub

    <Fact>
    Public Sub ALandmarkExportWritesNetAndVatAmountsPerPOD()
        DalviTra.Settings.Setting("Invoicing_FirstDayOfWeek", "Monday", False)
        ' This overrides the constructor's Sage for this test only; the next test's constructor
        ' sets Sage again.
        DalviTra.Settings.Setting("3rdPartyAccounting", "Landmark", False)
        Dim L As New Load()
        ' A 20 percent VAT rate with external code T1, linked below as the product's default VAT
        ' code.
        Dim Vat As Guid = CType(Sql("INSERT INTO tblVAT (Code, Description, Rate, ExternalAccountingCode) VALUES (@p0, 'Standard', 20, 'T1') RETURNING ID", "V" & L.Code), Guid)
        ' The Landmark layout needs the product's nominal code, short name and VAT code, which a
        ' plain Load does not set.
        Sql("UPDATE tblPRODUCT SET NominalCode = 'N4000', ShortName = 'Short', DefaultVatCode = @p1 WHERE ID = @p0", L.Product, Vat)
        Sql("UPDATE tblPRODUCT_GROUP SET ExternalAccountingCode = 'ENT1' WHERE ID = (SELECT ProductGroup FROM tblPRODUCT WHERE ID = @p0)", L.Product)
        Dim POD As Guid = L.POD(7003)
        Dim Dialogs As New ScreenDialogs()

        OpenPODExport(Dialogs, Sub(Window)
                                   Tick(Window, "dgPOD", "Delivery Note", L.Number.ToString)
                                   ModalDialogs.Press(Window, "cmdExportPOD")
                               End Sub)

        Assert.Equal({Text("CSV_File_Created_Caption") & " | " & String.Format(Text("CSV_File_Created_Body"), 1, 1, vbCr, "")}, Dialogs.Dialogs)
        Assert.True(PODExported(POD))
        Dim Lines As String() = File.ReadAllLines(Assert.Single(CsvFiles()))
        Assert.StartsWith("TransactionNo,TransactionType,TransactionDate,TraderCode,DetailItemCode,DetailNominalCode,DetailEnterpriseCode", Lines(0))
        Dim Fields As String() = Assert.Single(Lines.Skip(1)).Split(","c)
        ' TransactionNo is the POD number, TransactionType is left empty, the date is today
        ' because the load was despatched today, and the item code is the ProductCode "P"+Code,
        ' not the PROD accounting code.
        Assert.Equal({"7003", "", Today.ToShortDateString, "CUST01", "P" & L.Code, "N4000", "ENT1", "9"}, Fields.Take(8))
        ' 9 accepted at 2.50 is 22.50 net, and VAT at 20% is 4.50.
        Assert.Equal({2.5D, 22.5D, 4.5D}, Fields.Skip(8).Take(3).Select(Function(F) CDec(F)))
        ' The short name, the full product name, then the VAT's external code T1.
        Assert.Equal({"Short", "Product " & L.Code, "T1"}, Fields.Skip(11).Take(3))
    End Sub

    <Fact>
    Public Sub ALandmarkExportKeepsCodesThatFitAndCutsLongerOnesToTheirField()
        DalviTra.Settings.Setting("Invoicing_FirstDayOfWeek", "Monday", False)
        DalviTra.Settings.Setting("3rdPartyAccounting", "Landmark", False)
        ' CUSTOMER9 is nine characters, longer than CUST01, and the assertion expects it
        ' unchanged.
        Dim L As New Load(CustomerCode:="CUSTOMER9")
        Dim Vat As Guid = CType(Sql("INSERT INTO tblVAT (Code, Description, Rate, ExternalAccountingCode) VALUES (@p0, 'Standard', 20, 'T1') RETURNING ID", "V" & L.Code), Guid)
        Sql("UPDATE tblPRODUCT SET NominalCode = 'N40001', ShortName = 'Short', DefaultVatCode = @p1 WHERE ID = @p0", L.Product, Vat)
        ' The group's code ENT1234 is seven characters; the expected field is ENT123, so the
        ' export cuts it to six, while N40001 and CUSTOMER9 come through whole.
        Sql("UPDATE tblPRODUCT_GROUP SET ExternalAccountingCode = 'ENT1234' WHERE ID = (SELECT ProductGroup FROM tblPRODUCT WHERE ID = @p0)", L.Product)
        L.POD(7005)

        OpenPODExport(New ScreenDialogs(), Sub(Window)
                                               Tick(Window, "dgPOD", "Delivery Note", L.Number.ToString)
                                               ModalDialogs.Press(Window, "cmdExportPOD")
                                           End Sub)

        Dim Fields As String() = Assert.Single(File.ReadAllLines(Assert.Single(CsvFiles())).Skip(1)).Split(","c)
        ' Fields 3 to 6 are TraderCode, DetailItemCode, DetailNominalCode and
        ' DetailEnterpriseCode, in the header's order.
        Assert.Equal({"CUSTOMER9", "P" & L.Code, "N40001", "ENT123"}, Fields.Skip(3).Take(4))
    End Sub

    <Fact>
    Public Sub ALandmarkExportRefusesAProductWithoutANominalCode()
        DalviTra.Settings.Setting("Invoicing_FirstDayOfWeek", "Monday", False)
        DalviTra.Settings.Setting("3rdPartyAccounting", "Landmark", False)
        ' No nominal code, VAT code or group code is set, so the product fails Landmark's nominal
        ' code check.
        Dim L As New Load()
        Dim POD As Guid = L.POD(7004)
        Dim Dialogs As New ScreenDialogs()

        OpenPODExport(Dialogs, Sub(Window)
                                   Tick(Window, "dgPOD", "Delivery Note", L.Number.ToString)
                                   ModalDialogs.Press(Window, "cmdExportPOD")
                               End Sub)

        ' The message names the product by its Name, "Product " followed by the code.
        Assert.Contains(String.Format(Text("Missing_ProductCode_Nominal"), "Product " & L.Code), Assert.Single(Dialogs.Dialogs))
        Assert.False(PODExported(POD))
        Assert.Empty(CsvFiles())
    End Sub

    ' ---- field-labour crops, rigs and tasks ----

    ''' <summary>
    ''' A field-labour list opened as the start opens it (Show) and driven by Drive; the detail
    ''' window it opens is driven by Detail (and closed if still open). The lists are run for a
    ''' business with no field-labour partner (the seed's is put back after): with one, a detail's
    ''' save awaits the field-labour service, whose answer this driver's nested dialog doesn't take.
    ''' </summary>
    Private Shared Function OpenList(Of T As Form)(Create As Func(Of T), DetailName As String, Detail As Action(Of Form), Drive As Action(Of Form)) As ScreenDialogs
        ' The current partner is read first so the Finally block can put it back even when Drive,
        ' Detail or an assertion throws.
        Dim SeededPartner As String = DalviTra.Settings.Setting("FieldLabourPartner", False)
        DalviTra.Settings.Setting("FieldLabourPartner", String.Empty, False)
        Try
            Return RunList(Create, DetailName, Detail, Drive)
        Finally
            DalviTra.Settings.Setting("FieldLabourPartner", SeededPartner, False)
        End Try
    End Function

    ''' <summary>
    ''' Builds a fresh ScreenDialogs for each list, so the dialogs a caller checks come from this
    ''' one run only.
    ''' </summary>
    Private Shared Function RunList(Of T As Form)(Create As Func(Of T), DetailName As String, Detail As Action(Of Form), Drive As Action(Of Form)) As ScreenDialogs
        Dim Dialogs As New ScreenDialogs()
        ' Registered before Run, so whenever the list opens its detail window, Detail drives it.
        ' The window is closed only if saving or cancelling has not already closed it.
        Dialogs.Drivers(DetailName) = Sub(Window)
                                          Detail(Window)
                                          If Not Window.IsDisposed AndAlso Window.Visible Then Window.Close()
                                      End Sub
        Dialogs.Run(Create,
                    Sub(Window)
                        Drive(Window)
                        ' Closing the list ends the Application.Run loop started below, so Run
                        ' returns after Drive finishes.
                        Window.Close()
                    End Sub,
                    Sub(Window)
                        ' T is only known to be a Form, which has no Show overload that takes a
                        ' user, so the call is made by name at run time.
                        CallByName(Window, "Show", CallType.Method, Admin())
                        If Not Window.IsDisposed AndAlso Window.Visible Then Application.Run(New ApplicationContext(Window))
                    End Sub)
        Return Dialogs
    End Function

    Private Shared Sub SelectRow(Window As Form, GridName As String, ColumnName As String, Value As String)
        Dim Grid = Find(Of DataGridView)(Window, GridName)
        ' Setting CurrentCell moves the grid's current row, which is the row a following Edit
        ' press acts on. First throws when no row holds the value.
        Grid.CurrentCell = Grid.Rows.Cast(Of DataGridViewRow).First(Function(Row) Convert.ToString(Row.Cells(ColumnName).Value) = Value).Cells(ColumnName)
    End Sub

    Private Shared Function NewCrop() As DalviTra.FieldLabour_Crop
        ' Saved through the library object with an empty external code and enabled, so Crop.ID and
        ' Crop.Name are set for later lookups.
        Dim Crop As New DalviTra.FieldLabour_Crop With {.Name = "Crop " & Unique(), .ExternalCode = "", .Enabled = True, .LastModifiedBy = Admin().ID}
        Crop.Save()
        Return Crop
    End Function

    <Fact>
    Public Sub ANewCropIsSavedAndListed()
        Dim Name As String = "Crop " & Unique()
        Dim Listed As List(Of String)

        Dim Dialogs = OpenList(Function() New frmFieldLabour_Crops(), "frmFieldLabour_Crops_Detail",
                               Sub(Detail)
                                   ModalDialogs.Type(Detail, "txtCropName", Name)
                                   ModalDialogs.Type(Detail, "txtExternalCode", "EXT1")
                                   ModalDialogs.Press(Detail, "cmdSave")
                               End Sub,
                               Sub(Window)
                                   ModalDialogs.Press(Window, "cmdNew")
                                   ' Read after cmdNew returns, by which time the detail has been
                                   ' driven and closed, so the new crop shows only if the list
                                   ' reloads after the save.
                                   Listed = Column(Window, "dgFieldLabourCrops", "Name")
                               End Sub)

        ' An empty dialog list means the save raised no message box.
        Assert.Empty(Dialogs.Dialogs)
        Assert.Contains(Name, Listed)
        ' The external code is checked in the table, because the grid assertion only covers the
        ' name.
        Assert.Equal("EXT1", CStr(Sql("SELECT ExternalCode FROM tblFIELDLABOUR_CROP WHERE Name = @p0", Name)))
    End Sub

    <Fact>
    Public Sub ACropIsRenamedThroughEdit()
        Dim Crop As DalviTra.FieldLabour_Crop = NewCrop()
        Dim Shown As String = Nothing
        Dim Listed As List(Of String)

        OpenList(Function() New frmFieldLabour_Crops(), "frmFieldLabour_Crops_Detail",
                 Sub(Detail)
                     ' Read before typing, to prove the detail opened on the row SelectRow picked.
                     Shown = Find(Of TextBox)(Detail, "txtCropName").Text
                     ModalDialogs.Type(Detail, "txtCropName", Crop.Name & " renamed")
                     ModalDialogs.Press(Detail, "cmdSave")
                 End Sub,
                 Sub(Window)
                     SelectRow(Window, "dgFieldLabourCrops", "Name", Crop.Name)
                     ModalDialogs.Press(Window, "cmdEdit")
                     Listed = Column(Window, "dgFieldLabourCrops", "Name")
                 End Sub)

        Assert.Equal(Crop.Name, Shown)
        Assert.Contains(Crop.Name & " renamed", Listed)
        ' Reloaded by ID from the database, so this checks the rename was saved and not just shown
        ' in the grid.
        Assert.Equal(Crop.Name & " renamed", New DalviTra.FieldLabour_Crop(Crop.ID).Name)
    End Sub

    <Fact>
    Public Sub ACropWithoutANameIsNotSavedAndADuplicateIsRefused()
        Dim Existing As DalviTra.FieldLabour_Crop = NewCrop()
        ' Counted after Existing is saved, so the final comparison shows that neither run below
        ' added a row.
        Dim Before As Integer = CInt(Sql("SELECT count(*)::integer FROM tblFIELDLABOUR_CROP"))

        ' Saving with no name must neither save nor raise any message, as the empty dialog list
        ' checked below shows.
        Dim Empty = OpenList(Function() New frmFieldLabour_Crops(), "frmFieldLabour_Crops_Detail",
                             Sub(Detail) ModalDialogs.Press(Detail, "cmdSave"),
                             Sub(Window) ModalDialogs.Press(Window, "cmdNew"))
        Dim Duplicate = OpenList(Function() New frmFieldLabour_Crops(), "frmFieldLabour_Crops_Detail",
                                 Sub(Detail)
                                     ModalDialogs.Type(Detail, "txtCropName", Existing.Name)
                                     ModalDialogs.Press(Detail, "cmdSave")
                                 End Sub,
                                 Sub(Window) ModalDialogs.Press(Window, "cmdNew"))

        Assert.Empty(Empty.Dialogs)
        ' The duplicate name raises exactly one message, matched by its text.
        Assert.Contains("This crop already exists", Assert.Single(Duplicate.Dialogs))
        Assert.Equal(Before, CInt(Sql("SELECT count(*)::integer FROM tblFIELDLABOUR_CROP")))
    End Sub

    <Fact>
    Public Sub ANewRigIsSavedAndListedButNotWithoutItsNumber()
        Dim Name As String = "Rig " & Unique()
        Dim Listed As List(Of String)

        ' The first run gives only a name; its result is never asserted directly, only through the
        ' list read in the second run.
        OpenList(Function() New frmFieldLabour_Rigs(), "frmFieldLabour_Rigs_Detail",
                 Sub(Detail)
                     ModalDialogs.Type(Detail, "txtRigName", Name & " unnumbered")
                     ModalDialogs.Press(Detail, "cmdSave")
                 End Sub,
                 Sub(Window) ModalDialogs.Press(Window, "cmdNew"))
        Dim Dialogs = OpenList(Function() New frmFieldLabour_Rigs(), "frmFieldLabour_Rigs_Detail",
                               Sub(Detail)
                                   ' The rig number gets its own unique value, separate from the
                                   ' name.
                                   ModalDialogs.Type(Detail, "txtRigNumber", "R" & Unique())
                                   ModalDialogs.Type(Detail, "txtRigName", Name)
                                   ModalDialogs.Press(Detail, "cmdSave")
                               End Sub,
                               Sub(Window)
                                   ModalDialogs.Press(Window, "cmdNew")
                                   Listed = Column(Window, "dgFieldLabourRigs", "Name")
                               End Sub)

        Assert.Empty(Dialogs.Dialogs)
        Assert.Contains(Name, Listed)
        ' Listed comes from the second run's list, which would also show the unnumbered rig if the
        ' first run had saved it.
        Assert.DoesNotContain(Name & " unnumbered", Listed)
    End Sub

    <Fact>
    Public Sub ANewTaskDoneOnARigIsSavedAndListed()
        Dim Name As String = "Task " & Unique()
        Dim Listed As List(Of String)

        Dim Dialogs = OpenList(Function() New frmFieldLabour_Tasks(), "frmFieldLabour_Tasks_Detail",
                               Sub(Detail)
                                   ModalDialogs.Type(Detail, "txtTaskName", Name)
                                   ' Checked directly rather than through ModalDialogs, then
                                   ' confirmed in the UsesRig column below.
                                   Find(Of CheckBox)(Detail, "chkUsesRig").Checked = True
                                   ModalDialogs.Press(Detail, "cmdSave")
                               End Sub,
                               Sub(Window)
                                   ModalDialogs.Press(Window, "cmdNew")
                                   Listed = Column(Window, "dgFieldLabourTasks", "Name")
                               End Sub)

        Assert.Empty(Dialogs.Dialogs)
        Assert.Contains(Name, Listed)
        Assert.True(CBool(Sql("SELECT UsesRig FROM tblFIELDLABOUR_TASK WHERE Name = @p0", Name)))
    End Sub

End Class
