' Drives the reporting screens against a live test database and checks what they list, total and
' print. The Plant fixture inserts a supplier, products, a consignment with one raw pallet, its
' use on a production order and a grading run, all on one day, and Despatched adds a customer
' despatch of the finished pallet. Screens run through ScreenDialogs with a drive action and an
' opening action. Grids are read as formatted "Column=value" text. Prints with auto print off are
' answered by a Save As driver, and the raw PDF text is searched for the report file and its
' parameter values.
Imports System.Data.SqlClient
Imports DalviTra
Imports Reporting

''' <summary>
''' Jobs of 074_Reporting through its report screens with their user: production, yield, grading
''' (with its detail and print), consignment receipts, consignment waste (with its selected and
''' range prints), purchases, sales, despatch by depot, field source and source, packaging waste,
''' the refusals of the screens (roles, mixed pallets, no licence), and the prints of the licensed
''' costings, labour cost and people screens behind their refusal. Each test enters its own
''' consignment, pallets and production use, mostly on a day of its own.
''' </summary>
Public Class ReportingTests

    ''' <summary>
    ''' xUnit makes a new instance per test, so every test connects first.
    ''' </summary>
    Public Sub New()
        TestDatabase.Connect()
    End Sub

#Region "Helpers"
    ''' <summary>
    ''' Its ID is stamped into the AddedBy, CreatedBy and LastModifiedBy columns of every seeded
    ''' row.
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
    ''' Appends " RETURNING ID", so the SQL passed must be a single INSERT without a RETURNING
    ''' clause of its own. The first cell of the one returned row is the new key.
    ''' </summary>
    Private Shared Function NewID(Sql As String, ParamArray Values() As Object) As Guid
        Return CType(Query(Sql & " RETURNING ID", Values).Rows(0)(0), Guid)
    End Function

    Private Shared Function Code() As String
        ' Eight upper-case hex digits from a new GUID, used to make product codes and names that
        ' no other test shares.
        Return Guid.NewGuid.ToString("N").Substring(0, 8).ToUpper
    End Function

    Private Shared Function Status(Type As String, StatusCode As String) As Guid
        ' Maps a status type and code to its ID. If no such status exists, Rows(0) throws, so a
        ' missing status fails the fixture instead of inserting a bad key.
        Return CType(Query("SELECT ID FROM tblSTATUS WHERE Type = @p0 AND Code = @p1", Type, StatusCode).Rows(0)(0), Guid)
    End Function

    Private Shared Function Find(Of T As Control)(Window As Form, Name As String) As T
        Return DirectCast(Window.Controls.Find(Name, True).Single(), T)
    End Function

    ''' <summary>
    ''' Each row becomes "Col=value" pairs joined by "; ", using FormattedValue. The asserts
    ''' therefore compare the text the grid displays, such as "8.0000", and not the stored numbers.
    ''' </summary>
    Private Shared Function Rows(Window As Form, Grid As String, ParamArray Columns() As String) As String()
        Return Find(Of DataGridView)(Window, Grid).Rows.Cast(Of DataGridViewRow) _
            .Select(Function(R) String.Join("; ", Columns.Select(Function(C) $"{C}={R.Cells(C).FormattedValue}"))).ToArray()
    End Function

    ''' <summary>Raises a private handler of the screen, as its control would.</summary>
    Private Shared Sub Raise(Window As Form, Handler As String, ParamArray Args() As Object)
        ' GetMethod finds the handler by name among instance non-public methods. A misspelled name
        ' leaves it Nothing, so the Invoke throws. Args must match the handler's parameters,
        ' usually a sender and event args.
        Window.GetType.GetMethod(Handler, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(Window, Args)
    End Sub

    ''' <summary>Answers Mono's Save As window (it carries no name) with the given file.</summary>
    Private Shared Sub SaveAs(Dialogs As ScreenDialogs, Pdf As String, Offered As Action(Of String))
        ' Registers the driver for the unnamed Save As window, replacing any earlier registration,
        ' so a test can point the next save at a new file. Combo boxes whose text starts with "*"
        ' are skipped. The file-name box is reported to Offered before its text is replaced, then
        ' Save is clicked, matched with its "&" mnemonic removed.
        Dialogs.Drivers("") =
            Sub(Dialog)
                Dim Name As ComboBox = Dialog.Controls.OfType(Of ComboBox).First(Function(c) Not c.Text.StartsWith("*"))
                Offered(Name.Text)
                Name.Text = Pdf
                Dialog.Controls.OfType(Of Button).Single(Function(b) b.Text.Replace("&", "") = "Save").PerformClick()
            End Sub
    End Sub

    Private Shared Function Written(Pdf As String) As String
        ' Reads the whole PDF as text and deletes it, so each file can be checked only once.
        ' Parameter values appear in the content as strings such as "(@Plot = ) Tj", where Tj is
        ' the PDF text-showing operator, so an empty value shows as nothing between "=" and ")".
        Dim Text As String = IO.File.ReadAllText(Pdf)
        IO.File.Delete(Pdf)
        Return Text
    End Function

    ''' <summary>
    ''' A supplier's consignment (in progress, due on the day) of a raw product: one pallet of 10
    ''' trays (100 kg, first amber, now green) booked in on the day; 8 trays of it used on a
    ''' production order at 10:00 with 1 wasted, making 20 of a finished product on a pallet of 40 kg;
    ''' and a grading run of the consignment started that day (10 in, 9 graded into the same pallet).
    ''' </summary>
    Private Class Plant
        ''' <summary>
        ''' All seeded rows hang off this day. Names carry Code() suffixes so grids filtered by
        ''' group or supplier show only this plant's rows.
        ''' </summary>
        Public ReadOnly Day As Date
        Public ReadOnly SupplierName As String = "Grower " & Code()
        Public ReadOnly RawName As String = "Raw leek " & Code(), FinishedName As String = "Leek 500g " & Code()
        Public ReadOnly Supplier, Group, Raw, Finished, Line, Order, Consignment, ConsignmentLine, RawPallet, MadePallet As Guid
        Public ReadOnly ConsNo As Integer

        Public Sub New(Day As Date)
            Me.Day = Day
            Dim By As Guid = Admin().ID
            Supplier = NewID("INSERT INTO tblSUPPLIER (Code, Name, Produce) VALUES (@p0, @p1, true)", Code(), SupplierName)
            Group = NewID("INSERT INTO tblPRODUCT_GROUP (GroupCode, Name) VALUES (@p0, @p1)", Code(), "Leeks " & Code())
            Raw = NewID("INSERT INTO tblPRODUCT (ProductCode, Name, ProductGroup, DefaultTrayWeight, LastModifiedBy) VALUES (@p0, @p1, @p2, 10, @p3)", Code(), RawName, Group, By)
            Finished = NewID("INSERT INTO tblPRODUCT (ProductCode, Name, ProductGroup, Units, LastModifiedBy) VALUES (@p0, @p1, @p2, 0.5, @p3)", Code(), FinishedName, Group, By)
            ' The line number is computed as one more than the highest existing number, so
            ' repeated fixtures never share a line number.
            Line = NewID("INSERT INTO tblPRODUCTION_LINE (Number, Name) VALUES ((SELECT coalesce(max(Number), 0) + 1 FROM tblPRODUCTION_LINE), @p0)", "Line " & Code())
            Order = NewID("INSERT INTO tblPRODUCTION_ORDER (Product, Status, RequiredDate, ProductionLine, CreatedBy, ModifiedBy) VALUES (@p0, @p1, @p2, @p3, @p4, @p4)",
                          Finished, Status("ProductionOrder", "PROGRESS"), Day, Line, By)
            Dim Header As DataRow = Query("INSERT INTO tblCONSIGNMENT_HEADER (Supplier, ExpectedDeliveryDate, Vehicle, Status, CreatedBy, ModifiedBy) VALUES (@p0, @p1, @p2, @p3, @p4, @p4) RETURNING ID, ConsNo",
                                          Supplier, Day, Guid.NewGuid(), Status("Consignment", "PROGRESS"), By).Rows(0)
            Consignment = CType(Header(0), Guid)
            ConsNo = CInt(Header(1))
            ConsignmentLine = NewID("INSERT INTO tblCONSIGNMENT_DETAIL (HeaderID, Product, Quantity) VALUES (@p0, @p1, 10)", Consignment, Raw)
            ' The pallet was booked in with 10 trays and 100 kg net and now holds 2. Its original
            ' QA status is amber and its current one green, which the receipts test reads back as
            ' colours.
            RawPallet = NewID("INSERT INTO tblPALLET (Product, OriginalQuanity, CurrentQuantity, OriginalNetWeight, ConsignmentHeader, ConsignmentLine, BookedInDate, QAStatus, OriginalQAStatus, LastModifiedBy) " &
                              "VALUES (@p0, 10, 2, 100, @p1, @p2, @p3, @p4, @p5, @p6)", Raw, Consignment, ConsignmentLine, Day.AddHours(8), Status("QA_RAG", "GREEN"), Status("QA_RAG", "AMBER"), By)
            MadePallet = NewID("INSERT INTO tblPALLET (Product, OriginalQuanity, OriginalNetWeight, LastModifiedBy) VALUES (@p0, 20, 40, @p1)", Finished, By)
            ' Uses 8 of the pallet's trays with 1 wasted, producing 20 onto the made pallet at
            ' 10:00. These figures drive the expected Used, Waste, Produced and Remaining values,
            ' for example Remaining 2 = 10 received minus 8 used.
            Query("INSERT INTO tblPRODUCTION_RAW_MATERIAL_USAGE (""Order"", RawPallet, ProducedPallet, Amount, Wasteage, ProducedQty, AddedBy, AddedDate) VALUES (@p0, @p1, @p2, 8, 1, 20, @p3, @p4)",
                  Order, RawPallet, MadePallet, By, Day.AddHours(10))
            ' The grading run starts at 09:00 with 10 in and 9 graded. The raw and produced rows
            ' below give the detail screen its totals of 10 raw and 20 produced.
            Dim Run As Guid = NewID("INSERT INTO tblPRODUCTION_GRADED_HEADER (Production_Order, Consignment, Consignment_Line, Started_By, Started_Date, Total_Quantity, Graded_Quantity) VALUES (@p0, @p1, @p2, @p3, @p4, 10, 9)",
                                    Order, Consignment, ConsignmentLine, By, Day.AddHours(9))
            Query("INSERT INTO tblPRODUCTION_GRADED_RAW (Header, Pallet, Starting_Quantity, Graded_Quantity, Started_By, Started_Date, Last_Modified_By) VALUES (@p0, @p1, 10, 9, @p2, @p3, @p2)",
                  Run, RawPallet, By, Day.AddHours(9))
            Query("INSERT INTO tblPRODUCTION_GRADED_PRODUCED (Header, Raw_Pallet, Produced_Pallet, Raw_Quantity, Produced_Quantity) VALUES (@p0, @p1, @p2, 9, 20)",
                  Run, RawPallet, MadePallet)
        End Sub
    End Class

    ''' <summary>
    ''' Both pickers are set to the same day, so the range covers exactly one day. The optional
    ''' names serve screens whose pickers are named differently.
    ''' </summary>
    Private Shared Sub Dates(Window As Form, Day As Date, Optional From As String = "dtpDateFrom", Optional [To] As String = "dtpDateTo")
        Find(Of DateTimePicker)(Window, From).Value = Day
        Find(Of DateTimePicker)(Window, [To]).Value = Day
    End Sub
#End Region

#Region "Production"
    <Fact>
    Public Sub ProductionTotalsTheRawMaterialUsedAndTheProductsMadeInTheDates()
        Dim P As New Plant(New Date(2024, 2, 5))
        ' A batch of today's, which the screen lists when it opens and drops when the dates change.
        NewID("INSERT INTO tblPRODUCTION_BATCH (AddedBy) VALUES (@p0)", Admin().ID)
        Dim Raw As String() = Nothing, Made As String() = Nothing, UsedTotal As String = Nothing, MadeTotal As String = Nothing
        Dim Dialogs As New ScreenDialogs()
        Dialogs.Run(Function() New frmProduction(),
                    Sub(Window)
                        Dates(Window, P.Day)
                        Find(Of ComboBox)(Window, "cboProductGroup").SelectedValue = P.Group
                        Raw = Rows(Window, "dgRawMaterial", "Product", "Used")
                        Made = Rows(Window, "dgFinished", "Product", "Produced")
                        UsedTotal = Find(Of Label)(Window, "lblTotalRawMaterial").Text
                        MadeTotal = Find(Of Label)(Window, "lblTotalFinishedGoods").Text
                        Window.Close()
                    End Sub,
                    Sub(Window) Window.ShowDialog(Admin()))

        Assert.Empty(Dialogs.Dialogs)
        Assert.Equal({$"Product={P.RawName}; Used=8.0000"}, Raw)
        Assert.Equal({$"Product={P.FinishedName}; Produced=20.0000"}, Made)
        Assert.Equal("8.0000", UsedTotal)
        Assert.Equal("20.0000", MadeTotal)
    End Sub

    <Fact>
    Public Sub ProductionPalletReportIsSavedAsPdfWithItsFilters()
        Dim P As New Plant(New Date(2024, 2, 6))
        Dim Pdf As String = IO.Path.Combine(IO.Path.GetTempPath(), "Production " & Code() & ".pdf")
        Dim Weights As String() = Nothing
        Dim Dialogs As New ScreenDialogs()
        ' The offered file name is not checked here, so the callback does nothing.
        SaveAs(Dialogs, Pdf, Sub(Offered) Return)
        Dialogs.Run(Function() New frmProduction(),
                    Sub(Window)
                        Dates(Window, P.Day)
                        Find(Of ComboBox)(Window, "cboProductGroup").SelectedValue = P.Group
                        Find(Of RadioButton)(Window, "optPallet").Checked = True
                        Weights = Rows(Window, "dgRawMaterial", "Used", "Standard Weight", "Scale Weight")
                        Find(Of CheckBox)(Window, "chkAutoPrint").Checked = False
                        ModalDialogs.Press(Window, "cmdPrint")
                        Window.Close()
                    End Sub,
                    Sub(Window) Window.ShowDialog(Admin()))

        Assert.Empty(Dialogs.Dialogs)
        Assert.Equal({"Used=8.0000; Standard Weight=80.00; Scale Weight=80.00"}, Weights)
        Dim Text As String = Written(Pdf)
        Assert.Contains("Production_Pallet.rpt", Text)
        Assert.Contains($"@ProductGroup = {{{P.Group}}}", Text)
        Assert.Contains("(@ProductionLine = ) Tj", Text)
    End Sub

    <Fact>
    Public Sub ProductionPalletWeightsFollowTheSearch()
        Dim P As New Plant(New Date(2024, 2, 7))
        Dim OnionName As String = "Raw onion " & Code()
        Dim Onion As Guid = NewID("INSERT INTO tblPRODUCT (ProductCode, Name, ProductGroup, DefaultTrayWeight, LastModifiedBy) VALUES (@p0, @p1, @p2, 5, @p3)", Code(), OnionName, P.Group, Admin().ID)
        Dim Pallet As Guid = NewID("INSERT INTO tblPALLET (Product, OriginalQuanity, CurrentQuantity, OriginalNetWeight, LastModifiedBy) VALUES (@p0, 10, 6, 50, @p1)", Onion, Admin().ID)
        Query("INSERT INTO tblPRODUCTION_RAW_MATERIAL_USAGE (""Order"", RawPallet, ProducedPallet, Amount, Wasteage, ProducedQty, AddedBy, AddedDate) VALUES (@p0, @p1, @p2, 4, 0, 0, @p3, @p4)",
              P.Order, Pallet, P.MadePallet, Admin().ID, P.Day.AddHours(11))
        Dim Weights As String() = Nothing, Total As String = Nothing
        Dim Dialogs As New ScreenDialogs()
        Dialogs.Run(Function() New frmProduction(),
                    Sub(Window)
                        Dates(Window, P.Day)
                        Find(Of ComboBox)(Window, "cboProductGroup").SelectedValue = P.Group
                        Find(Of RadioButton)(Window, "optPallet").Checked = True
                        ModalDialogs.Type(Window, "txtSearch", OnionName)
                        ModalDialogs.Press(Window, "cmdSearch")
                        Weights = Rows(Window, "dgRawMaterial", "Standard Weight")
                        Total = Find(Of Label)(Window, "lblTotalRawWeight").Text
                        Window.Close()
                    End Sub,
                    Sub(Window) Window.ShowDialog(Admin()))

        Assert.Empty(Dialogs.Dialogs)
        Assert.Equal({"Standard Weight=20.00"}, Weights)
        Assert.Equal("20", Total)
    End Sub

    <Fact>
    Public Sub ProductionKeepsTheChosenBatchWhenTheGroupChanges()
        Dim P As New Plant(New Date(2024, 2, 20))
        Dim Batch As Guid = NewID("INSERT INTO tblPRODUCTION_BATCH (AddedBy, AddedDate) VALUES (@p0, @p1)", Admin().ID, P.Day.AddHours(6))
        Dim Raw As String() = Nothing, Chosen As Object = Nothing
        Dim Dialogs As New ScreenDialogs()
        Dialogs.Run(Function() New frmProduction(),
                    Sub(Window)
                        Dates(Window, P.Day)
                        Find(Of ComboBox)(Window, "cboProductionBatch").SelectedValue = Batch
                        Find(Of ComboBox)(Window, "cboProductGroup").SelectedValue = P.Group
                        Raw = Rows(Window, "dgRawMaterial", "Product")
                        Chosen = Find(Of ComboBox)(Window, "cboProductionBatch").SelectedValue
                        Window.Close()
                    End Sub,
                    Sub(Window) Window.ShowDialog(Admin()))

        Assert.Empty(Dialogs.Dialogs)
        Assert.Equal(Batch, Chosen)
        Assert.Empty(Raw)
    End Sub

    ''' <summary>
    ''' Opens the screen non-modally with Show(User). A refused screen ends up disposed or hidden,
    ''' so Opened is true only when the window is still up. An opened window is closed here so the
    ''' run can finish.
    ''' </summary>
    Private Shared Function OpenFromMenu(Dialogs As ScreenDialogs, User As User) As Boolean
        Dim Opened As Boolean
        Dialogs.Run(Function() New frmProduction(),
                    Sub(Window) Window.Close(),
                    Sub(Window)
                        Window.Show(User)
                        Opened = Not Window.IsDisposed AndAlso Window.Visible
                        If Opened Then Window.Close()
                    End Sub)
        Return Opened
    End Function

    <Fact>
    Public Sub ProductionRefusesNoUserAndUsersWithoutAdminOrProduction()
        Dim Sales As New User With {.Username = "Sales.Clerk", .Roles = New List(Of String) From {"SALES"}}
        Dim NoUser As New ScreenDialogs(), Refused As New ScreenDialogs()

        Assert.False(OpenFromMenu(NoUser, Nothing))
        Assert.False(OpenFromMenu(Refused, Sales))
        Assert.Equal("Invalid start up | " & Template.TemplateValue("Application_Invalid_StartUp"), NoUser.Dialogs(0))
        Assert.Equal("Access Denied | " & Template.TemplateValue("Application_Access_Denied"), Refused.Dialogs(0))
    End Sub
#End Region

#Region "Yield"
    <Fact>
    Public Sub YieldSetsTheProducedAgainstTheRawMaterialUsed()
        Dim P As New Plant(New Date(2024, 2, 7))
        Dim Listed As String() = Nothing
        Dim Dialogs As New ScreenDialogs()
        Dialogs.Run(Function() New frmProductionYield(),
                    Sub(Window)
                        Dates(Window, P.Day)
                        Find(Of ComboBox)(Window, "cboProductGroup").SelectedValue = P.Group
                        Listed = Rows(Window, "dgYield", "Finished Product", "Raw Material", "Raw Used", "Produced Qty", "Belbevik Produced Qty", "Yield %")
                        Window.Close()
                    End Sub,
                    Sub(Window) Window.ShowDialog(Admin()))

        Assert.Empty(Dialogs.Dialogs)
        Assert.Equal({$"Finished Product={P.FinishedName}; Raw Material={P.RawName}; Raw Used=8.0000; Produced Qty=20.0000; Belbevik Produced Qty=10.00; Yield %=125.00"}, Listed)
    End Sub

    <Fact>
    Public Sub YieldPalletReportIsSavedAsPdfForTheChosenGroup()
        Dim P As New Plant(New Date(2024, 2, 10))
        Dim Pdf As String = IO.Path.Combine(IO.Path.GetTempPath(), "Yield " & Code() & ".pdf")
        Dim Offered As String = Nothing
        Dim Dialogs As New ScreenDialogs()
        SaveAs(Dialogs, Pdf, Sub(Name) Offered = Name)
        Dialogs.Run(Function() New frmProductionYield(),
                    Sub(Window)
                        Dates(Window, P.Day)
                        Find(Of ComboBox)(Window, "cboProductGroup").SelectedValue = P.Group
                        Find(Of RadioButton)(Window, "optPallets").Checked = True
                        Find(Of CheckBox)(Window, "chkAutoPrint").Checked = False
                        ModalDialogs.Press(Window, "cmdPrint")
                        Window.Close()
                    End Sub,
                    Sub(Window) Window.ShowDialog(Admin()))

        Assert.Empty(Dialogs.Dialogs)
        Assert.Matches("^Yield Report \d{4}-\d\d-\d\d \d\d-\d\d-\d\d\.pdf$", Offered)
        Dim Text As String = Written(Pdf)
        Assert.Contains("Yield_Pallets.rpt", Text)
        Assert.Contains($"@ProductGroup = {{{P.Group}}}", Text)
        Assert.Contains("(@ProductionLineID = ) Tj", Text)
    End Sub
#End Region

#Region "Grading"
    <Fact>
    Public Sub GradingListsTheDaysConsignmentsAndItsDetailPrintsTheGrading()
        Dim P As New Plant(New Date(2024, 2, 8))
        Dim Pdf As String = IO.Path.Combine(IO.Path.GetTempPath(), "Grading " & Code() & ".pdf")
        Dim Listed As String() = Nothing, RawTotal As String = Nothing, GradedTotal As String = Nothing, Offered As String = Nothing
        Dim Dialogs As New ScreenDialogs()
        SaveAs(Dialogs, Pdf, Sub(Name) Offered = Name)
        Dialogs.Drivers("frmGrading_Detail") =
            Sub(Detail)
                RawTotal = Find(Of Label)(Detail, "lblTotalRawMaterial").Text
                GradedTotal = Find(Of Label)(Detail, "lblTotalGradedOut").Text
                Find(Of CheckBox)(Detail, "chkAutoPrint").Checked = False
                ModalDialogs.Press(Detail, "cmdPrint")
                Detail.Close()
            End Sub
        Dialogs.Run(Function() New frmGrading(),
                    Sub(Window)
                        Find(Of DateTimePicker)(Window, "dtpGradingDate").Value = P.Day
                        Find(Of ComboBox)(Window, "cboSupplier").SelectedValue = P.Supplier
                        Listed = Rows(Window, "dgGrading", "Cons No", "Supplier", "Qty Raw", "Qty Graded")
                        Raise(Window, "dgGrading_CellContentDoubleClick", Find(Of DataGridView)(Window, "dgGrading"), New DataGridViewCellEventArgs(0, 0))
                        Window.Close()
                    End Sub,
                    Sub(Window) Window.ShowDialog(Admin()))

        Assert.Empty(Dialogs.Dialogs)
        ' Totals of 10 raw and 20 graded out match the grading rows' 10 starting and 20 produced.
        ' The GradingDate parameter uses the day's default ToString(), so the expected text
        ' follows the machine's culture.
        Assert.Equal({$"Cons No={P.ConsNo}; Supplier={P.SupplierName}; Qty Raw=10.0000; Qty Graded=9.0000"}, Listed)
        Assert.Equal("10.0000", RawTotal)
        Assert.Equal("20.0000", GradedTotal)
        Assert.Matches("^Grading Report \d{4}-\d\d-\d\d \d\d-\d\d-\d\d\.pdf$", Offered)
        Dim Text As String = Written(Pdf)
        Assert.Contains("Grading_Detail.rpt", Text)
        Assert.Contains($"@Consignment = {{{P.Consignment}}}", Text)
        Assert.Contains("@GradingDate = " & P.Day.ToString(), Text)
    End Sub
#End Region

#Region "Consignment receipts"
    <Fact>
    Public Sub ConsignmentReceiptsListThePalletsWithTheirQaColoursAndTotals()
        Dim P As New Plant(New Date(2024, 2, 9))
        Dim Listed As String() = Nothing, Quantity As String = Nothing, Weight As String = Nothing
        Dim Original, Current As Color
        Dim Dialogs As New ScreenDialogs()
        Dialogs.Run(Function() New frmConsignments(),
                    Sub(Window)
                        Dates(Window, P.Day)
                        Find(Of CheckBox)(Window, "chkOwnSupplier").Checked = False
                        Find(Of ComboBox)(Window, "cboSupplier").SelectedValue = P.Supplier
                        Find(Of RadioButton)(Window, "optPallets").Checked = True
                        Listed = Rows(Window, "dgConsignments", "Cons No", "Product", "Quantity", "Net Weight", "Original QA Status", "Current QA Status")
                        Dim Row As DataGridViewRow = Find(Of DataGridView)(Window, "dgConsignments").Rows(0)
                        Original = Row.Cells("Original QA Status").Style.BackColor
                        Current = Row.Cells("Current QA Status").Style.BackColor
                        Quantity = Find(Of Label)(Window, "lblTotalQuantity").Text
                        Weight = Find(Of Label)(Window, "lblTotalWeight").Text
                        Window.Close()
                    End Sub,
                    Sub(Window) Window.ShowDialog(Admin()))

        Assert.Empty(Dialogs.Dialogs)
        ' Amber shows as Yellow and Green as Lime. The totals are the pallet's 10 trays and 100
        ' kg, the weight label carrying a " kg" suffix.
        Assert.Equal({$"Cons No={P.ConsNo}; Product={P.RawName}; Quantity=10.0000; Net Weight=100.0000; Original QA Status=Amber; Current QA Status=Green"}, Listed)
        Assert.Equal(Color.Yellow, Original)
        Assert.Equal(Color.Lime, Current)
        Assert.Equal("10.0000", Quantity)
        Assert.Equal("100.0000 kg", Weight)
    End Sub

    <Fact>
    Public Sub ConsignmentReceiptsSummaryIsSavedAsPdfForTheChosenSupplier()
        Dim P As New Plant(New Date(2024, 2, 11))
        Dim Pdf As String = IO.Path.Combine(IO.Path.GetTempPath(), "Receipts " & Code() & ".pdf")
        Dim Dialogs As New ScreenDialogs()
        SaveAs(Dialogs, Pdf, Sub(Name) Return)
        Dialogs.Run(Function() New frmConsignments(),
                    Sub(Window)
                        Dates(Window, P.Day)
                        Find(Of CheckBox)(Window, "chkOwnSupplier").Checked = False
                        Find(Of ComboBox)(Window, "cboSupplier").SelectedValue = P.Supplier
                        Find(Of CheckBox)(Window, "chkAutoPrint").Checked = False
                        ModalDialogs.Press(Window, "cmdPrint")
                        Window.Close()
                    End Sub,
                    Sub(Window) Window.ShowDialog(Admin()))

        Assert.Empty(Dialogs.Dialogs)
        Dim Text As String = Written(Pdf)
        Assert.Contains("Consignments_Summary.rpt", Text)
        Assert.Contains($"@Supplier = {{{P.Supplier}}}", Text)
        Assert.Contains("SupplierName = " & P.SupplierName, Text)
        Assert.Contains("(@Plot = ) Tj", Text)
        Assert.Contains("(@Variety = ) Tj", Text)
    End Sub

    <Fact>
    Public Sub ConsignmentReceiptsOfferTheFieldsPlotsOfTheDatesChosen()
        Dim P As New Plant(New Date(2024, 2, 12))
        Dim Field As Guid = NewID("INSERT INTO tblFIELD (Field, Name) VALUES (@p0, @p1)", Code(), "Field " & Code())
        Dim Plot As Guid = NewID("INSERT INTO tblPLOT (Code, Name, FieldID, ProductGroup, StartDate, EndDate) VALUES (@p0, @p1, @p2, @p3, @p4, @p4)", Code(), "Plot " & Code(), Field, P.Group, P.Day)
        Dim Offered As Guid() = Nothing
        Dim Dialogs As New ScreenDialogs()
        Dialogs.Run(Function() New frmConsignments(),
                    Sub(Window)
                        Find(Of ComboBox)(Window, "cboField").SelectedValue = Field
                        Dates(Window, P.Day)
                        Offered = CType(Find(Of ComboBox)(Window, "cboPlot").DataSource, DataTable).Rows.Cast(Of DataRow).Select(Function(Row) CType(Row("ID"), Guid)).ToArray()
                        Window.Close()
                    End Sub,
                    Sub(Window) Window.ShowDialog(Admin()))

        Assert.Empty(Dialogs.Dialogs)
        Assert.Equal({Guid.Empty, Plot}, Offered)
    End Sub
#End Region

#Region "Consignment waste"
    ''' <summary>Opens the waste screen with the user and a parent form, as its overloads take them.</summary>
    Private Shared Sub OpenWaste(Dialogs As ScreenDialogs, Drive As Action(Of frmConsignment_Waste))
        Dim Parent As New Form()
        Dialogs.Run(Function() New frmConsignment_Waste(),
                    Sub(Window)
                        Drive(Window)
                        Window.Close()
                    End Sub,
                    Sub(Window) Window.ShowDialog(Admin(), Parent))
    End Sub

    <Fact>
    Public Sub ConsignmentWasteListsTheConsignmentsAndTheUseOfTheOneClicked()
        Dim P As New Plant(Date.Today)
        Dim Headers As String() = Nothing, Details As String() = Nothing
        Dim Dialogs As New ScreenDialogs()
        OpenWaste(Dialogs,
                  Sub(Window)
                      Find(Of ComboBox)(Window, "cboSupplier").SelectedValue = P.Supplier
                      Headers = Rows(Window, "dgvConsignmentHeader", "Cons No", "Supplier Name", "Status")
                      Raise(Window, "dgvConsignmentHeader_CellDoubleClick", Find(Of DataGridView)(Window, "dgvConsignmentHeader"), New DataGridViewCellEventArgs(0, 0))
                      Details = Rows(Window, "dgvConsignmentUseDetails", "Pallet", "Product", "Received", "Used", "Waste", "Remaining")
                  End Sub)

        Assert.Empty(Dialogs.Dialogs)
        Assert.Equal({$"Cons No={P.ConsNo}; Supplier Name={P.SupplierName}; Status=In Progress"}, Headers)
        Dim Pallet As Integer = CInt(Query("SELECT Number FROM tblPALLET WHERE ID = @p0", P.RawPallet).Rows(0)(0))
        ' The pallet's number is read back from the database. The row shows 10 received, 8 used, 1
        ' wasted and 2 remaining.
        Assert.Equal({$"Pallet={Pallet}; Product={P.RawName}; Received=10.0000; Used=8.0000; Waste=1.0000; Remaining=2.0000"}, Details)
    End Sub

    <Fact>
    Public Sub ConsignmentWastePrintsTheSelectedConsignmentOrTheWholeRange()
        Dim P As New Plant(Date.Today)
        Dim Other As New Plant(Date.Today)
        Query("UPDATE tblCONSIGNMENT_HEADER SET Supplier = @p0 WHERE ID = @p1", P.Supplier, Other.Consignment)
        Dim Selected As String = IO.Path.Combine(IO.Path.GetTempPath(), "Waste selected " & Code() & ".pdf")
        Dim Range As String = IO.Path.Combine(IO.Path.GetTempPath(), "Waste range " & Code() & ".pdf")
        Dim Unchosen As New ScreenDialogs(), Dialogs As New ScreenDialogs()
        OpenWaste(Unchosen,
                  Sub(Window)
                      Find(Of CheckBox)(Window, "chkPrintToPrinter").Checked = False
                      ModalDialogs.Press(Window, "cmdPrint")
                  End Sub)
        ' The first save goes to the selected-consignment file. Inside the drive, the driver is
        ' swapped before the range print so the second save goes to its own file.
        SaveAs(Dialogs, Selected, Sub(Offered) Return)
        OpenWaste(Dialogs,
                  Sub(Window)
                      Find(Of ComboBox)(Window, "cboSupplier").SelectedValue = P.Supplier
                      Find(Of CheckBox)(Window, "chkPrintToPrinter").Checked = False
                      Raise(Window, "dgvConsignmentHeader_CellDoubleClick", Find(Of DataGridView)(Window, "dgvConsignmentHeader"), New DataGridViewCellEventArgs(0, 0))
                      ModalDialogs.Press(Window, "cmdPrint")
                      SaveAs(Dialogs, Range, Sub(Offered) Return)
                      ModalDialogs.Press(Window, "cmdPrint_Range")
                  End Sub)

        Assert.Empty(Unchosen.Dialogs)
        Assert.Empty(Dialogs.Dialogs)
        Dim One As String = Written(Selected), Both As String = Written(Range)
        Assert.Contains("Consignment_Waste.rpt", One)
        ' The selected print carries one consignment ID. The range print carries both IDs, each
        ' followed by a comma. Consignment_Waste_Report accepts the same list and returns 2 rows.
        Assert.Contains($"(@ConsignmentHeader = {P.Consignment}) Tj", One)
        Assert.Contains($"(@ConsignmentHeader = {P.Consignment},{Other.Consignment},) Tj", Both)
        Assert.Equal(2, Consignment.Consignment_Waste_Report($"{P.Consignment},{Other.Consignment},").Rows.Count)
    End Sub

    <Fact>
    Public Sub ConsignmentWasteDropsTheConsignmentsOfAStatusUnticked()
        Dim P As New Plant(Date.Today)
        Dim Ticked As String() = Nothing, Unticked As String() = Nothing
        Dim Dialogs As New ScreenDialogs()
        OpenWaste(Dialogs,
                  Sub(Window)
                      Find(Of ComboBox)(Window, "cboSupplier").SelectedValue = P.Supplier
                      Ticked = Rows(Window, "dgvConsignmentHeader", "Cons No")
                      Dim List = Find(Of CheckedListBox)(Window, "chkStatus")
                      List.SetItemChecked(List.Items.Cast(Of DataRowView).ToList().FindIndex(Function(R) CStr(R("Code")) = "PROGRESS"), False)
                      Application.DoEvents()
                      Unticked = Rows(Window, "dgvConsignmentHeader", "Cons No")
                  End Sub)

        Assert.Empty(Dialogs.Dialogs)
        Assert.Equal({$"Cons No={P.ConsNo}"}, Ticked)
        Assert.Empty(Unticked)
    End Sub
#End Region

#Region "Purchases and sales"
    <Fact>
    Public Sub PurchasesListTheConsignmentLinesOfTheSupplierDueInTheDates()
        Dim P As New Plant(New Date(2024, 2, 12))
        Query("UPDATE tblCONSIGNMENT_DETAIL SET UnitPrice = 2.5, LineValue = 25 WHERE ID = @p0", P.ConsignmentLine)
        Dim Listed As String() = Nothing
        Dim Dialogs As New ScreenDialogs()
        Dialogs.Run(Function() New frmPurchases(),
                    Sub(Window)
                        Dates(Window, P.Day)
                        Find(Of CheckBox)(Window, "chkOwnSupplier").Checked = False
                        Find(Of ComboBox)(Window, "cboSupplier").SelectedValue = P.Supplier
                        Listed = Rows(Window, "dgPurchases", "Cons No", "Supplier", "Product", "Quantity", "Unit Price", "Line Value")
                        Window.Close()
                    End Sub,
                    Sub(Window) Window.ShowDialog(Admin()))

        Assert.Empty(Dialogs.Dialogs)
        Assert.Equal({$"Cons No={P.ConsNo}; Supplier={P.SupplierName}; Product={P.RawName}; Quantity=10.0000; Unit Price=2.5000; Line Value=25.0000"}, Listed)
    End Sub

    <Fact>
    Public Sub SalesListTheCustomersOrderLinesWithTheirTotals()
        Dim P As New Plant(New Date(2024, 2, 13))
        Dim By As Guid = Admin().ID
        Dim CustomerName As String = "Customer " & Code()
        Dim Customer As Guid = NewID("INSERT INTO tblCUSTOMER (AccountCode, Name) VALUES (@p0, @p1)", Code(), CustomerName)
        Dim Order As DataRow = Query("INSERT INTO tblSALES_ORDER_HEADER (Customer, Depot, RequiredDate, Status, EnteredBy, ModifiedBy) VALUES (@p0, @p1, @p2, @p3, @p4, @p4) RETURNING ID, Number",
                                     Customer, Guid.NewGuid(), P.Day.AddHours(6), Status("SalesOrder", "NEW"), By).Rows(0)
        For Each Qty As Integer In {12, 30}
            Query("INSERT INTO tblSALES_ORDER_DETAIL (Header, Product, Qty, Status, EnteredBy, ModifiedBy) VALUES (@p0, @p1, @p2, @p3, @p4, @p4)",
                  Order(0), P.Finished, Qty, Status("SalesOrder", "NEW"), By)
        Next
        Dim Listed As String() = Nothing, Ordered As String = Nothing, Despatched As String = Nothing
        Dim Dialogs As New ScreenDialogs()
        Dialogs.Run(Function() New frmSales(),
                    Sub(Window)
                        Dates(Window, P.Day)
                        Find(Of ComboBox)(Window, "cboCustomer").SelectedValue = Customer
                        Listed = Rows(Window, "dgSales", "Order No", "Customer", "Product", "Order Qty", "Despatched")
                        Ordered = Find(Of Label)(Window, "lblOrderQty").Text
                        Despatched = Find(Of Label)(Window, "lblDespatched").Text
                        Window.Close()
                    End Sub,
                    Sub(Window) Window.ShowDialog(Admin()))

        Assert.Empty(Dialogs.Dialogs)
        ' The rows are sorted by length and then by text, so the 12 line comes before the 30 line
        ' whatever order the grid uses.
        Assert.Equal({$"Order No={Order(1)}; Customer={CustomerName}; Product={P.FinishedName}; Order Qty=12.0000; Despatched=0",
                      $"Order No={Order(1)}; Customer={CustomerName}; Product={P.FinishedName}; Order Qty=30.0000; Despatched=0"}, Listed.OrderBy(Function(Row) Row.Length).ThenBy(Function(Row) Row))
        Assert.Equal("42.0000", Ordered)
        Assert.Equal("0", Despatched)
    End Sub
#End Region

#Region "Despatch"
    ''' <summary>
    ''' The plant's finished pallet and one more of its product despatched to a customer's depot on
    ''' the plant's day (a sales order of 40, a despatch line, two pallets on it).
    ''' </summary>
    Private Class Despatched
        ''' <summary>
        ''' Names carry Code() suffixes so this customer and depot are unique to the test that
        ''' builds them.
        ''' </summary>
        Public ReadOnly CustomerName As String = "Customer " & Code(), DepotName As String = "Depot " & Code()
        Public ReadOnly Customer, Depot As Guid
        Public ReadOnly Number As Integer

        ''' <summary>
        ''' Builds a sales order of 40 for the plant's finished product, a despatch at 07:00 on the
        ''' plant's day, one despatch line, and two pallets on it: the plant's made pallet and a new
        ''' one of 20.
        ''' </summary>
        Public Sub New(P As Plant)
            Dim By As Guid = Admin().ID
            Customer = NewID("INSERT INTO tblCUSTOMER (AccountCode, Name) VALUES (@p0, @p1)", Code(), CustomerName)
            Depot = NewID("INSERT INTO tblCUSTOMER_DEPOT (CustomerID, DepotCode, Name, LastModifiedBy) VALUES (@p0, @p1, @p2, @p3)", Customer, Code(), DepotName, By)
            Dim Order As Guid = NewID("INSERT INTO tblSALES_ORDER_HEADER (Customer, Depot, RequiredDate, Status, EnteredBy, ModifiedBy) VALUES (@p0, @p1, @p2, @p3, @p4, @p4)",
                                      Customer, Depot, P.Day, Status("SalesOrder", "NEW"), By)
            Dim Line As Guid = NewID("INSERT INTO tblSALES_ORDER_DETAIL (Header, Product, Qty, Status, EnteredBy, ModifiedBy) VALUES (@p0, @p1, 40, @p2, @p3, @p3)",
                                     Order, P.Finished, Status("SalesOrder", "NEW"), By)
            Dim Despatch As DataRow = Query("INSERT INTO tblDESPATCH_HEADER (SalesOrder, Customer, Depot, RequiredDate, Status, LastModifiedBy) VALUES (@p0, @p1, @p2, @p3, @p4, @p5) RETURNING ID, Number",
                                            Order, Customer, Depot, P.Day.AddHours(7), Status("SalesOrder", "NEW"), By).Rows(0)
            Number = CInt(Despatch(1))
            Dim DespatchLine As Guid = NewID("INSERT INTO tblDESPATCH_DETAIL (HeaderID, SalesLine, Product, QuantityRequired) VALUES (@p0, @p1, @p2, 40)", Despatch(0), Line, P.Finished)
            For Each Pallet As Guid In {P.MadePallet, NewID("INSERT INTO tblPALLET (Product, OriginalQuanity, LastModifiedBy) VALUES (@p0, 20, @p1)", P.Finished, By)}
                Query("INSERT INTO tblDESPATCH_PALLET (LineID, Pallet, AllocatedBy) VALUES (@p0, @p1, @p2)", DespatchLine, Pallet, By)
            Next
        End Sub
    End Class

    <Fact>
    Public Sub DespatchByFieldSourceListsThePalletsMadeFromThePlotsCropAndPrintsThem()
        Dim P As New Plant(New Date(2024, 2, 15))
        Dim D As New Despatched(P)
        Dim PlotName As String = "Plot " & Code()
        Dim Field As Guid = NewID("INSERT INTO tblFIELD (Field, Name) VALUES (@p0, @p1)", Code(), "Field " & Code())
        Dim Plot As Guid = NewID("INSERT INTO tblPLOT (Code, Name, FieldID, ProductGroup, StartDate, EndDate) VALUES (@p0, @p1, @p2, @p3, @p4, @p5)", Code(), PlotName, Field, P.Group, P.Day.AddMonths(-1), P.Day.AddMonths(1))
        Query("UPDATE tblCONSIGNMENT_DETAIL SET Field = @p0, Plot = @p1 WHERE ID = @p2", Field, Plot, P.ConsignmentLine)
        Dim Made As Integer = CInt(Query("SELECT Number FROM tblPALLET WHERE ID = @p0", P.MadePallet).Rows(0)(0))
        Dim Pdf As String = IO.Path.Combine(IO.Path.GetTempPath(), "Field source " & Code() & ".pdf")
        Dim Listed As String() = Nothing
        Dim Dialogs As New ScreenDialogs()
        SaveAs(Dialogs, Pdf, Sub(Offered) Return)
        Dialogs.Run(Function() New frmDespatch_Field_Source(),
                    Sub(Window)
                        Dates(Window, P.Day)
                        Find(Of ComboBox)(Window, "cboPlot").SelectedValue = Plot
                        Listed = Rows(Window, "dgDespatches", "Despatch No", "Customer", "Plot", "Pallet", "Units")
                        Find(Of CheckBox)(Window, "chkAutoPrint").Checked = False
                        ModalDialogs.Press(Window, "cmdPrint")
                        Window.Close()
                    End Sub,
                    Sub(Window) Window.ShowDialog(Admin()))

        Assert.Empty(Dialogs.Dialogs)
        ' Units 10.00 equals the made pallet's 20 times the product's Units of 0.5. The print must
        ' carry both the plot's ID and its name.
        Assert.Equal({$"Despatch No={D.Number}; Customer={D.CustomerName}; Plot={PlotName}; Pallet={Made}; Units=10.00"}, Listed)
        Dim Text As String = Written(Pdf)
        Assert.Contains("Despatch_Source_Field.rpt", Text)
        Assert.Contains($"@Plot = {{{Plot}}}", Text)
        Assert.Contains("@PlotName = " & PlotName, Text)
    End Sub
    <Fact>
    Public Sub DespatchByDepotCountsThePalletsOfTheCustomersDespatchesAndPrintsThem()
        Dim P As New Plant(New Date(2024, 2, 14))
        Dim D As New Despatched(P)
        Dim Customer As Guid = D.Customer, CustomerName As String = D.CustomerName, Depot As Guid = D.Depot, DepotName As String = D.DepotName
        Dim Despatch As Object() = {Nothing, D.Number}
        Dim Pdf As String = IO.Path.Combine(IO.Path.GetTempPath(), "Depot " & Code() & ".pdf")
        Dim Listed As String() = Nothing, Total As String = Nothing
        Dim Dialogs As New ScreenDialogs()
        SaveAs(Dialogs, Pdf, Sub(Offered) Return)
        Dialogs.Run(Function() New frmDespatch_Depot(),
                    Sub(Window)
                        Dates(Window, P.Day)
                        Find(Of ComboBox)(Window, "cboCustomer").SelectedValue = Customer
                        Find(Of ComboBox)(Window, "cboDepot").SelectedValue = Depot
                        Listed = Rows(Window, "dgDespatchLines", "Despatch No", "Customer", "Depot", "Pallet Count")
                        Total = Find(Of Label)(Window, "lblQuantity").Text
                        Find(Of CheckBox)(Window, "chkAutoPrint").Checked = False
                        ModalDialogs.Press(Window, "cmdPrint")
                        Window.Close()
                    End Sub,
                    Sub(Window) Window.ShowDialog(Admin()))

        Assert.Empty(Dialogs.Dialogs)
        Assert.Equal({$"Despatch No={D.Number}; Customer={CustomerName}; Depot={DepotName}; Pallet Count=2"}, Listed)
        Assert.Equal("2", Total)
        Dim Text As String = Written(Pdf)
        Assert.Contains("Despatch_Depot_Pallets.rpt", Text)
        Assert.Contains($"@Customer = {{{Customer}}}", Text)
        Assert.Contains($"@Depot = {{{Depot}}}", Text)
        Assert.Contains("@DepotName = " & DepotName, Text)
    End Sub
    <Fact>
    Public Sub DespatchByDepotExportKeyAsksForTheFileOnce()
        Dim Dialogs As New ScreenDialogs()
        Dialogs.Run(Function() New frmDespatch_Depot(),
                    Sub(Window)
                        GetType(Control).GetMethod("OnKeyUp", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(Find(Of DataGridView)(Window, "dgDespatchLines"), {New KeyEventArgs(Keys.Alt Or Keys.E)})
                        Window.Close()
                    End Sub,
                    Sub(Window) Window.ShowDialog(Admin()))

        Assert.Equal(1, Dialogs.Dialogs.Count)
        Assert.StartsWith("Save As", Dialogs.Dialogs(0))
    End Sub
    <Fact>
    Public Sub DespatchByDepotShowsACustomerListThatFailsToLoadAndLoadsItOnTheNextDateChange()
        Dim P As New Plant(New Date(2024, 2, 15))
        Dim D As New Despatched(P)
        Dim Connection As String = Database_Connection.ConnectionString
        Dim Customers As String() = Nothing
        Dim Dialogs As New ScreenDialogs()
        Dialogs.Run(Function() New frmDespatch_Depot(),
                    Sub(Window)
                        Try
                            ' The database cannot be reached while the From date is changed.
                            Database_Connection.ConnectionString = New SqlConnectionStringBuilder(Connection) With {.DataSource = "127.0.0.1,1", .ConnectTimeout = 1}.ConnectionString
                            Find(Of DateTimePicker)(Window, "dtpDateFrom").Value = P.Day
                        Finally
                            Database_Connection.ConnectionString = Connection
                        End Try
                        Find(Of DateTimePicker)(Window, "dtpDateTo").Value = P.Day
                        Customers = Find(Of ComboBox)(Window, "cboCustomer").Items.Cast(Of DataRowView).Select(Function(R) R("Name").ToString()).ToArray()
                        Window.Close()
                    End Sub,
                    Sub(Window) Window.ShowDialog(Admin()))

        ' One error box, captioned with the error title.
        Assert.Equal({"Error"}, Dialogs.Dialogs)
        Assert.Contains(D.CustomerName, Customers)
    End Sub
    <Fact>
    Public Sub DespatchSourceListsThePalletsBySourceAndPrintsTheProductionAndDirectsReports()
        Dim P As New Plant(New Date(2024, 2, 16))
        Dim D As New Despatched(P)
        Dim Made As Integer = CInt(Query("SELECT Number FROM tblPALLET WHERE ID = @p0", P.MadePallet).Rows(0)(0))
        Dim Pdfs As New List(Of String), Offered As New List(Of String)
        Dim Listed As String() = Nothing
        Dim Dialogs As New ScreenDialogs()
        Dialogs.Drivers("") =
            Sub(Dialog)
                Dim Name As ComboBox = Dialog.Controls.OfType(Of ComboBox).First(Function(c) Not c.Text.StartsWith("*"))
                Offered.Add(Name.Text)
                Pdfs.Add(IO.Path.Combine(IO.Path.GetTempPath(), "Source " & Code() & ".pdf"))
                Name.Text = Pdfs.Last()
                Dialog.Controls.OfType(Of Button).Single(Function(b) b.Text.Replace("&", "") = "Save").PerformClick()
            End Sub
        Dialogs.Run(Function() New frmDespatch_Source(),
                    Sub(Window)
                        Dates(Window, P.Day)
                        Find(Of ComboBox)(Window, "cboProductGroup").SelectedValue = P.Group
                        Listed = Rows(Window, "dgSource", "Despatch No", "Pallet", "Product", "Source", "Supplier")
                        Find(Of CheckBox)(Window, "chkAutoPrint").Checked = False
                        Find(Of RadioButton)(Window, "optBoth").Checked = True
                        ModalDialogs.Press(Window, "cmdPrint")
                        Window.Close()
                    End Sub,
                    Sub(Window) Window.ShowDialog(Admin()))

        Assert.Empty(Dialogs.Dialogs)
        ' Both despatched pallets are listed. The made pallet shows Production as its source and
        ' the plant's supplier. The two files hold the production report and then the directs
        ' report.
        Assert.Contains($"Despatch No={D.Number}; Pallet={Made}; Product={P.FinishedName}; Source=Production; Supplier={P.SupplierName}", Listed)
        Assert.Equal(2, Listed.Length)
        Assert.Equal(2, Pdfs.Count)
        Dim First As String = Written(Pdfs(0)), Second As String = Written(Pdfs(1))
        Assert.Contains("Despatch_Source.rpt", First)
        Assert.Contains("Despatch_Source_Directs.rpt", Second)
        Assert.Contains($"@ProductGroup = {{{P.Group}}}", Second)
    End Sub

    <Fact>
    Public Sub DespatchSourceIsNotPrintedOverDaysWithMixedPallets()
        Dim P As New Plant(New Date(2024, 2, 17))
        Query("INSERT INTO tblPALLET_MIXED (PrimaryPallet, SecondaryPallet, AddedBy, AddedDate) VALUES (@p0, @p1, @p2, @p3)",
              P.MadePallet, P.RawPallet, Admin().ID, P.Day.AddHours(12))
        Dim Dialogs As New ScreenDialogs()
        Dialogs.Run(Function() New frmDespatch_Source(),
                    Sub(Window)
                        Dates(Window, P.Day)
                        Find(Of CheckBox)(Window, "chkAutoPrint").Checked = False
                        ModalDialogs.Press(Window, "cmdPrint")
                        Window.Close()
                    End Sub,
                    Sub(Window) Window.ShowDialog(Admin()))

        Assert.Equal({"Report not allowed | You cannot run this report because you are using mixed pallets for the date range"}, Dialogs.Dialogs)
    End Sub
    <Fact>
    Public Sub DespatchSourceAdmitsDespatchUsersAndRefusesOthers()
        Dim Sales As New User With {.Username = "Sales.Clerk", .Roles = New List(Of String) From {"SALES"}}
        Dim Despatcher As New User With {.Username = "Despatch.Clerk", .Roles = New List(Of String) From {"DESPATCH"}}
        Dim Refused As New ScreenDialogs(), Admitted As New ScreenDialogs()
        Dim Open = Function(Dialogs As ScreenDialogs, User As User) As Boolean
                       Dim Opened As Boolean
                       Dialogs.Run(Function() New frmDespatch_Source(), Sub(Window) Window.Close(),
                                   Sub(Window)
                                       Window.Show(User)
                                       Opened = Not Window.IsDisposed AndAlso Window.Visible
                                       If Opened Then Window.Close()
                                   End Sub)
                       Return Opened
                   End Function

        Assert.False(Open(Refused, Sales))
        Assert.Equal("Access Denied | " & Template.TemplateValue("Application_Access_Denied"), Refused.Dialogs(0))
        Assert.True(Open(Admitted, Despatcher))
        Assert.Empty(Admitted.Dialogs)
    End Sub
#End Region

#Region "Packaging waste"
    <Fact>
    Public Sub PackagingWasteSetsThePackagingUsedOnOrdersAgainstTheirBillAndPrintsIt()
        Dim P As New Plant(Date.Today)
        Dim By As Guid = Admin().ID
        Dim PackagingName As String = "Sleeve " & Code()
        Dim Packaging As Guid = NewID("INSERT INTO tblPRODUCT (ProductCode, Name, ProductGroup, Produce, LastModifiedBy) VALUES (@p0, @p1, @p2, false, @p3)", Code(), PackagingName, P.Group, By)
        Dim Batch As Guid = NewID("INSERT INTO tblPACKAGING_STOCK (Product, Supplier, ValidFrom, ValidTo, OriginalQuantity, Quantity, CreatedBy) VALUES (@p0, @p1, @p2, @p3, 100, 77, @p4)",
                                  Packaging, P.Supplier, Date.Today.AddDays(-1), Date.Today.AddDays(30), By)
        Query("UPDATE tblPRODUCTION_ORDER SET ProducedQty = 20 WHERE ID = @p0", P.Order)
        Query("INSERT INTO tblPRODUCTION_ORDER_PACKAGING_BOM (ProductionOrder, Packaging, Quantity, LastModifiedBy) VALUES (@p0, @p1, 1, @p2)", P.Order, Packaging, By)
        Dim Use As Guid = CType(Query("SELECT ID FROM tblCONTROL_DATA WHERE Application = 'Packaging_Stock_Log_Event_Type' AND Value = 'USE'").Rows(0)(0), Guid)
        Query("INSERT INTO tblLOGS_PACKAGINGSTOCK (BatchID, Quantity, EventType, ProductionOrder, TransactionValue, EnteredBy) VALUES (@p0, 77, @p1, @p2, -23, @p3)", Batch, Use, P.Order, By)
        Dim OrderNo As Integer = CInt(Query("SELECT Number FROM tblPRODUCTION_ORDER WHERE ID = @p0", P.Order).Rows(0)(0))
        Dim Pdf As String = IO.Path.Combine(IO.Path.GetTempPath(), "Packaging waste " & Code() & ".pdf")
        Dim Offered As String = Nothing
        Dim Listed As String() = Nothing
        Dim Dialogs As New ScreenDialogs()
        SaveAs(Dialogs, Pdf, Sub(Name) Offered = Name)
        Dialogs.Run(Function() New frmPackaging_Waste(),
                    Sub(Window)
                        Find(Of ComboBox)(Window, "cboProduct").SelectedValue = Packaging
                        Listed = Rows(Window, "dgvPackagingWaste", "Order No", "Finished Product", "Produced", "Expected", "Used", "Waste")
                        Find(Of CheckBox)(Window, "chkAutoPrint").Checked = False
                        ModalDialogs.Press(Window, "cmdPrint")
                        Window.Close()
                    End Sub,
                    Sub(Window) Window.ShowDialog(New Form(), Admin()))

        Assert.Empty(Dialogs.Dialogs)
        Assert.Equal({$"Order No={OrderNo}; Finished Product={P.FinishedName}; Produced=20.0000; Expected=20.00000000; Used=23.0000; Waste=3.00000000"}, Listed)
        Assert.StartsWith(PackagingName & " Packaging Product Waste Report ", Offered)
        Dim Text As String = Written(Pdf)
        Assert.Contains("Packaging_Waste_Packaging_Product.rpt", Text)
        Assert.Contains($"@Product = {{{Packaging}}}", Text)
    End Sub
#End Region

#Region "Licensed screens"
    ''' <summary>No licence is installed: the costings and labour screens refuse even the administrator.</summary>
    <Fact>
    Public Sub CostingsAndLabourScreensSayTheModuleIsNotLicensed()
        Dim Seen As New List(Of String)
        Dim Owner As New Form()
        For Each Open As Action(Of ScreenDialogs) In {
                Sub(D As ScreenDialogs) D.Run(Function() New frmCostings(), Sub(W) W.Close(), Sub(W) W.Show(Owner, Admin())),
                Sub(D As ScreenDialogs) D.Run(Function() New frmLabourCost(), Sub(W) W.Close(), Sub(W) W.Show(Owner, Admin())),
                Sub(D As ScreenDialogs) D.Run(Function() New frmPeople(), Sub(W) W.Close(), Sub(W) W.Show(Owner, Admin()))}
            Dim Dialogs As New ScreenDialogs()
            Open(Dialogs)
            Seen.Add(Dialogs.Dialogs.FirstOrDefault())
        Next

        Dim Refusal As String = PritaRia.Licensed_Modules.LicenseMessage_Title & " | " & PritaRia.Licensed_Modules.Not_Licensed_Module_Message
        Assert.Equal({Refusal, Refusal, Refusal}, Seen)
    End Sub

    ''' <summary>
    ''' What a licensed screen's Load does past its checks, which the test skips
    ''' (ScreenDialogs.WithoutLoad): the screen marked loaded and its lists filled by its own loaders.
    ''' </summary>
    Private Shared Sub PastTheLicence(Window As Form, ParamArray Loaders() As String)
        ' Sets booIsFormLoaded when the screen declares it. The named loaders are then raised in
        ' the order given, so each can rely on the ones before it.
        Dim Loaded = Window.GetType.GetField("booIsFormLoaded", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        If Loaded IsNot Nothing Then Loaded.SetValue(Window, True)
        For Each Loader As String In Loaders
            Raise(Window, Loader)
        Next
    End Sub

    ''' <summary>Presses the screen's print, saves the PDF it offers and returns its text.</summary>
    Private Shared Function Printed(Dialogs As ScreenDialogs, Window As Form) As String
        ' Each call saves to a new file. If the press wrote nothing, an empty string is returned,
        ' so the asserts fail on missing text instead of a missing file.
        Dim Pdf As String = IO.Path.Combine(IO.Path.GetTempPath(), "Print " & Code() & ".pdf")
        SaveAs(Dialogs, Pdf, Sub(Offered) Return)
        ModalDialogs.Press(Window, "cmdPrint")
        Return If(IO.File.Exists(Pdf), Written(Pdf), "")
    End Function

    <Fact>
    Public Sub CostingsPrintTheTemplateOfTheModeAndConsignmentChosen()
        Dim P As New Plant(New Date(2024, 2, 19))
        Dim Plot As Guid = NewID("INSERT INTO tblPLOT (Code, Name, FieldID, ProductGroup, StartDate, EndDate) VALUES (@p0, @p1, @p2, @p3, @p4, @p4)", Code(), "Plot " & Code(), NewID("INSERT INTO tblFIELD (Field, Name) VALUES (@p0, @p1)", Code(), "Field " & Code()), P.Group, P.Day)
        Dim Texts As New List(Of String)
        Dim Dialogs As New ScreenDialogs()
        Dialogs.Run(Function() ScreenDialogs.WithoutLoad(New frmCostings(), "frmCostings_Load", Sub(Window) PastTheLicence(Window, "LoadCombos")),
                    Sub(Window)
                        Dates(Window, P.Day)
                        Find(Of CheckBox)(Window, "chkAutoPrint").Checked = False
                        ' A plot picked and then given up is not printed.
                        Find(Of CheckBox)(Window, "chkPlots").Checked = True
                        Find(Of ComboBox)(Window, "cboPlots").SelectedValue = Plot
                        Find(Of CheckBox)(Window, "chkPlots").Checked = False
                        For Each Mode As String In {"optDetailed", "optSummary"}
                            For Each Consignment As Guid In {Guid.Empty, P.Consignment}
                                Find(Of RadioButton)(Window, Mode).Checked = True
                                Find(Of ComboBox)(Window, "cboConsignment").SelectedValue = Consignment
                                Texts.Add(Printed(Dialogs, Window))
                            Next
                        Next
                        Window.Close()
                    End Sub,
                    Sub(Window) Window.ShowDialog(New Form(), Admin()))

        Assert.Empty(Dialogs.Dialogs)
        Assert.Contains("Costings_Detailed.rpt", Texts(0))
        Assert.Contains("Costings_Consignment_Detailed.rpt", Texts(1))
        Assert.Contains("Costings_Summary.rpt", Texts(2))
        Assert.Contains("Costings_Consignment_Summary.rpt", Texts(3))
        ' The DateFrom text expects the day printed in day/month/year order with a midnight time,
        ' so this assert depends on that date format.
        Assert.Contains("(@DateFrom = 19/02/2024 00:00:00) Tj", Texts(0))
        Assert.Contains($"@Consignment = {{{P.Consignment}}}", Texts(3))
        Assert.Contains("(@Plot = ) Tj", Texts(1))
        Assert.Contains("(@Plot = ) Tj", Texts(3))
    End Sub

    <Fact>
    Public Sub LabourCostPrintsTheTemplateOfEachReport()
        Dim Texts As New List(Of String)
        Dim Dialogs As New ScreenDialogs()
        Dialogs.Run(Function() ScreenDialogs.WithoutLoad(New frmLabourCost(), "frmLabourCost_Load", Sub(Window) PastTheLicence(Window, "LoadCombos")),
                    Sub(Window)
                        Find(Of CheckBox)(Window, "chkAutoPrint").Checked = False
                        For Each Report As String In {"optPerson", "optPersonPayAudit", "optIndirectReport", "optGang", "optGang_ByDay"}
                            Find(Of RadioButton)(Window, Report).Checked = True
                            Texts.Add(Printed(Dialogs, Window))
                        Next
                        Window.Close()
                    End Sub,
                    Sub(Window) Window.ShowDialog(New Form(), Admin()))

        Assert.Empty(Dialogs.Dialogs)
        Assert.Contains("Labour_Gross_Pay.rpt", Texts(0))
        Assert.Contains("Labour_Gross_Pay_Audit.rpt", Texts(1))
        Assert.Contains("Labour_Indirect_Task.rpt", Texts(2))
        Assert.Contains("Labour_Gang_Report.rpt", Texts(3))
        Assert.Contains("Labour_Gang_Report_By_Day.rpt", Texts(4))
        Assert.Contains("(@Person = ) Tj", Texts(0))
        Assert.Contains("(@AllGangs = True) Tj", Texts(3))
    End Sub

    <Fact>
    Public Sub PeoplePrintsTheTemplateOfEachReport()
        Dim Texts As New List(Of String)
        Dim Dialogs As New ScreenDialogs()
        Dialogs.Run(Function() ScreenDialogs.WithoutLoad(New frmPeople(), "frmPeople_Load", Sub(Window) PastTheLicence(Window, "LoadSiteCombo", "LoadProductionLineCombo", "LoadPersonCombo")),
                    Sub(Window)
                        Find(Of CheckBox)(Window, "chkAutoPrint").Checked = False
                        For Each Report As String In {"optOnSite", "optPeopleOnLine", "optIndirectException"}
                            Find(Of RadioButton)(Window, Report).Checked = True
                            Texts.Add(Printed(Dialogs, Window))
                        Next
                        Window.Close()
                    End Sub,
                    Sub(Window) Window.ShowDialog(New Form(), Admin()))

        Assert.Empty(Dialogs.Dialogs)
        Assert.Contains("PeopleOnSite.rpt", Texts(0))
        Assert.Contains("(@Site = ) Tj", Texts(0))
        Assert.Contains("PeopleOnLine.rpt", Texts(1))
        Assert.Contains("(@OnLine = True) Tj", Texts(1))
        Assert.Contains("IndirectException.rpt", Texts(2))
    End Sub

    ''' <summary>
    ''' On a day of its own: Ann on site A and on lines 1 and 2, Bob on site B and on line 2. The site,
    ''' line and person chosen each narrow the list to their rows.
    ''' </summary>
    <Fact>
    Public Sub PeopleListsOnlyTheSiteLineAndPersonChosen()
        ' Each of the two people is clocked in from 07:00 to 15:00 at a site of their own. The
        ' first person is allocated to both new lines and the second to the second line only, from
        ' 08:00 to 12:00.
        Dim Day As New Date(2024, 3, 11), By As Guid = Admin().ID
        Dim Ann As String = "Ann " & Code(), Bob As String = "Bob " & Code()
        Dim People = {Ann, Bob}.Select(Function(Name) NewID("INSERT INTO tblPEOPLE (FirstName, Surname, LastModifiedBy) VALUES ('P', @p0, @p1)", Name, By)).ToArray()
        Dim Sites = People.Select(Function(Person)
                                      Dim Site As Guid = NewID("INSERT INTO tblSITE (Code, Name, LastModifiedBy) VALUES (@p0, @p0, @p1)", Code(), By)
                                      Query("INSERT INTO tblPERSON_TIME_OF_ATTENDANCE_SITE (Person, Site, Clocked_In, Clocked_Out, Last_Updated_By) VALUES (@p0, @p1, @p2, @p3, @p4)", Person, Site, Day.AddHours(7), Day.AddHours(15), By)
                                      Return Site
                                  End Function).ToArray()
        Dim Lines = {1, 2}.Select(Function(i) NewID("INSERT INTO tblPRODUCTION_LINE (Number, Name) VALUES ((SELECT coalesce(max(Number), 0) + 1 FROM tblPRODUCTION_LINE), @p0)", "Line " & Code())).ToArray()
        For Each Allocation In {({People(0), Lines(0)}), ({People(0), Lines(1)}), ({People(1), Lines(1)})}
            Query("INSERT INTO tblPRODUCTION_LINE_PERSON_ALLOCATIONS (Person, ProductionLine, StartDate, EndDate, EnteredBy, LastModifiedBy) VALUES (@p0, @p1, @p2, @p3, @p4, @p4)",
                  Allocation(0), Allocation(1), Day.AddHours(8), Day.AddHours(12), By)
        Next
        Dim Listed As New List(Of String())
        Dim Dialogs As New ScreenDialogs()
        Dialogs.Run(Function() ScreenDialogs.WithoutLoad(New frmPeople(), "frmPeople_Load", Sub(Window) PastTheLicence(Window, "LoadSiteCombo", "LoadProductionLineCombo", "LoadPersonCombo")),
                    Sub(Window)
                        ' Live mode is unticked so the dates apply. Each filter's handler is
                        ' raised after its value is set, and the grid is read after each step.
                        Find(Of CheckBox)(Window, "chkLive").Checked = False
                        Dates(Window, Day)
                        Find(Of ComboBox)(Window, "cboSite").SelectedValue = Sites(1)
                        Raise(Window, "cboSite_SelectedValueChanged", Window, EventArgs.Empty)
                        Listed.Add(Rows(Window, "dgvPeople", "Surname"))
                        Find(Of RadioButton)(Window, "optPeopleOnLine").Checked = True
                        Find(Of ComboBox)(Window, "rppcboProductionLine").SelectedValue = Lines(1)
                        Raise(Window, "rppcboProductionLine_SelectedIndexChanged", Window, EventArgs.Empty)
                        Listed.Add(Rows(Window, "dgvPeople", "Surname"))
                        ' The line is cleared before the person is chosen, so the person filter
                        ' applies to the on-line list without a line filter.
                        Find(Of ComboBox)(Window, "rppcboProductionLine").SelectedValue = Guid.Empty
                        Find(Of ComboBox)(Window, "cboPeople").SelectedValue = People(0)
                        Raise(Window, "cboPeople_SelectedIndexChanged", Window, EventArgs.Empty)
                        Listed.Add(Rows(Window, "dgvPeople", "Surname"))
                        Window.Close()
                    End Sub,
                    Sub(Window) Window.ShowDialog(New Form(), Admin()))

        Assert.Empty(Dialogs.Dialogs)
        ' The second site lists only the second person, and the second line lists both people. The
        ' first person alone gives two rows, one for each of that person's line allocations.
        Assert.Equal({"Surname=" & Bob}, Listed(0))
        Assert.Equal({"Surname=" & Ann, "Surname=" & Bob}, Listed(1))
        Assert.Equal({"Surname=" & Ann, "Surname=" & Ann}, Listed(2))
    End Sub
#End Region
End Class
