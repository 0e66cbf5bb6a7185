' Drives the stock report and stock usage screens end to end against a live database, with no
' mocks. Each test inserts its own rows through Query and NewID, tagged with a random code, then
' opens a screen through Open. Open hands the window to a ScreenDialogs runner with a driver
' lambda that sets controls, reads grid rows and labels into locals, and finally closes the
' window. A driver failure is captured and rethrown after the run, and unexpected message boxes
' are recorded in Dialogs.Dialogs, which most tests assert is empty. Save As dialogs are answered
' by SaveAs, which must be registered before the screen opens; the written PDF or workbook is then
' read back and deleted.
Imports System.Data.SqlClient
Imports DalviTra
Imports Stock_Reports

''' <summary>
''' Jobs of 023_StockReports through its two screens as the start opens them (New
''' frmStock_Report().Show(User), New frmStock_Useage_Allocation().Show(User)) and the dialogs they
''' open. Each test enters its own product group, products and pallets, so its rows are its own.
''' </summary>
Public Class StockReportsTests

    ''' <summary>
    ''' xUnit builds a new instance of the class for every test, so the connection setup runs before
    ''' each test rather than once.
    ''' </summary>
    Public Sub New()
        TestDatabase.Connect()
    End Sub

#Region "Helpers"
    ''' <summary>
    ''' A new User is built on every call. It serves both as the user passed to Show and, through
    ''' its ID, as the CreatedBy or LastModifiedBy value of inserted rows.
    ''' </summary>
    Private Shared Function Admin() As User
        Return New User(TestDatabase.AdminUsername)
    End Function

    ''' <summary>
    ''' Opens its own connection for each call, so statements never share a transaction and each one
    ''' is committed as soon as it runs. The whole reader is loaded into a DataTable before the
    ''' connection is disposed, so callers can read rows after it is closed.
    ''' </summary>
    Private Shared Function Query(Sql As String, ParamArray Values() As Object) As DataTable
        Using Connection As New SqlConnection(Database_Connection.ConnectionString)
            Using Command As New SqlCommand(Sql, Connection)
                ' Values bind by position: the first becomes @p0, the second @p1, and so on. A
                ' value used twice in the SQL, as @p1 is in Pallet, is passed only once.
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
    ''' Appends RETURNING ID, so Sql must be a single INSERT with nothing after its VALUES list. The
    ''' first column of the first row is cast to Guid, so an empty result or a non-Guid ID throws.
    ''' </summary>
    Private Shared Function NewID(Sql As String, ParamArray Values() As Object) As Guid
        Return CType(Query(Sql & " RETURNING ID", Values).Rows(0)(0), Guid)
    End Function

    ''' <summary>
    ''' Gives 8 upper-case hex digits from a new Guid. Codes and names carry this value, so a test
    ''' can expect exact grid texts even when other rows already exist in the database.
    ''' </summary>
    Private Shared Function Unique() As String
        Return Guid.NewGuid.ToString("N").Substring(0, 8).ToUpper
    End Function

    ''' <summary>
    ''' Reads a string from the screens' Stock_Reports.Strings resources in the assembly that holds
    ''' frmStock_Report. Expected texts therefore follow the resource file instead of being copied
    ''' into the test.
    ''' </summary>
    Private Shared Function Text(Name As String) As String
        Return New Resources.ResourceManager("Stock_Reports.Strings", GetType(frmStock_Report).Assembly).GetString(Name)
    End Function

    ''' <summary>
    ''' Searches the whole control tree. Single throws when no control, or more than one, has the
    ''' name, and DirectCast throws when the control is of another type, so a renamed control fails
    ''' at once.
    ''' </summary>
    Private Shared Function Find(Of T As Control)(Window As Form, Name As String) As T
        Return DirectCast(Window.Controls.Find(Name, True).Single(), T)
    End Function

    ''' <summary>
    ''' Selecting by SelectedValue needs a data-bound combo. The value must equal the bound value in
    ''' type as well: a Guid for groups and users, a Decimal for the QA days list.
    ''' </summary>
    Private Shared Sub Choose(Window As Form, Combo As String, Value As Object)
        Find(Of ComboBox)(Window, Combo).SelectedValue = Value
    End Sub

    ''' <summary>
    ''' Only radio buttons and check boxes are handled; any other control makes the DirectCast fail.
    ''' Setting Checked raises CheckedChanged only when the state actually changes, which is how the
    ''' screens see the change.
    ''' </summary>
    Private Shared Sub Check(Window As Form, Name As String, Optional Value As Boolean = True)
        Dim Box As Control = Window.Controls.Find(Name, True).Single()
        If TypeOf Box Is RadioButton Then DirectCast(Box, RadioButton).Checked = Value Else DirectCast(Box, CheckBox).Checked = Value
    End Sub

    ''' <summary>The grid's rows as "column=value" joined by "; ", for the columns given.</summary>
    Private Shared Function Rows(Window As Form, ParamArray Columns() As String) As List(Of String)
        ' Reads FormattedValue, the text the grid displays, so a decimal quantity of 50 comes back
        ' as "50.0000". Cells(C) throws if the grid has no column named C.
        Return Find(Of DataGridView)(Window, "dgStock").Rows.Cast(Of DataGridViewRow) _
            .Select(Function(R) String.Join("; ", Columns.Select(Function(C) $"{C}={R.Cells(C).FormattedValue}"))).ToList()
    End Function

    ''' <summary>
    ''' Opens a screen with Show(User) as the start does, drives it once it is on screen and closes it;
    ''' a failure of the driver is thrown here. Windows named in Dialogs.Drivers are driven by those.
    ''' </summary>
    Private Shared Sub Open(Of T As Form)(Dialogs As ScreenDialogs, Create As Func(Of T), Show As Action(Of T), Drive As Action(Of T))
        ' The driver's exception is held here instead of being thrown at once. This lets the
        ' Finally block still close the window, and the error is rethrown only after Run has
        ' returned.
        Dim Failure As Exception = Nothing
        Dialogs.Run(Create,
                    Sub(Window)
                        Try
                            Drive(Window)
                        Catch ex As Exception
                            Failure = ex
                        Finally
                            ' Closing here ends the message loop started below, even when the
                            ' driver failed. The IsDisposed check skips windows that already
                            ' closed themselves, such as a screen that refused its user.
                            If Not Window.IsDisposed Then Window.Close()
                        End Try
                    End Sub,
                    Sub(Window)
                        Show(Window)
                        ' Show returns at once for a modeless form, so Application.Run keeps it
                        ' alive with its own message loop until it closes. The loop is skipped
                        ' when Show disposed or hid the window, so the test never waits on a
                        ' window that never appeared.
                        If Not Window.IsDisposed AndAlso Window.Visible Then Application.Run(New ApplicationContext(Window))
                    End Sub)
        ' The original exception is kept as the inner exception, so its stack trace survives while
        ' its message shows first in the test output.
        If Failure IsNot Nothing Then Throw New Exception(Failure.Message, Failure)
    End Sub

    Private Shared Sub Report(Dialogs As ScreenDialogs, Drive As Action(Of frmStock_Report))
        ' The main report screen is shown with the admin user, who has access.
        Open(Dialogs, Function() New frmStock_Report(), Sub(Window) Window.Show(Admin()), Drive)
    End Sub

    ''' <summary>
    ''' Mono's standard dialogs and message boxes carry no name: this driver answers the Save As
    ''' dialog with the path given (recording the name it offered) and records and closes any other.
    ''' </summary>
    Private Shared Sub SaveAs(Dialogs As ScreenDialogs, Path As String, Offered As List(Of String))
        ' The empty key catches windows that have no name. Any window not titled "Save As" has its
        ' title recorded and is closed, so a stray message box shows up in the tests'
        ' Dialogs.Dialogs assertions instead of blocking the run.
        Dialogs.Drivers("") = Sub(Dialog)
                                  If Dialog.Text <> "Save As" Then
                                      Dialogs.Dialogs.Add(Dialog.Text)
                                      Dialog.Close()
                                      Return
                                  End If
                                  ' The file name box is taken to be the first editable (DropDown)
                                  ' combo anywhere in the dialog. Its text before it is
                                  ' overwritten is the file name the screen suggested.
                                  Dim Name As ComboBox = All(Dialog).OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown)
                                  Offered.Add(Name.Text)
                                  Name.Text = Path
                                  ' The ampersand is removed so an accelerator caption like
                                  ' "&Save" still matches. Single throws if the dialog has no such
                                  ' button, or several.
                                  All(Dialog).OfType(Of Button).Single(Function(b) b.Text.Replace("&", "") = "Save").PerformClick()
                              End Sub
    End Sub

    ''' <summary>
    ''' Walks the tree depth first: each child, then all of that child's descendants, recursively.
    ''' The parent itself is not included.
    ''' </summary>
    Private Shared Function All(Parent As Control) As IEnumerable(Of Control)
        Return Parent.Controls.Cast(Of Control).SelectMany(Function(c) {c}.Concat(All(c)))
    End Function

    ''' <summary>
    ''' A product group of its own (common denominator: 4 of its unit of measure) with two finished
    ''' products: Leeks (2 units a tray, tag and export flag) and Onions (4 units a tray).
    ''' </summary>
    Private Class Produce
        ''' <summary>
        ''' Every instance gets its own code, which is carried by the unit of measure, the group and
        ''' both products.
        ''' </summary>
        Public ReadOnly Code As String = Unique()
        Public ReadOnly Group, Leeks, Onions, Unit As Guid
        ''' <summary>
        ''' Statuses are looked up by code and type once per instance. Pallets use them as their
        ''' status and QA status unless a status is given.
        ''' </summary>
        Public ReadOnly OnStock As Guid = New Status("ONSTOCK", "PALLET").ID
        Public ReadOnly Green As Guid = New Status("GREEN", "QA_RAG").ID

        ''' <summary>
        ''' Raw swaps the two flags. With the default False both products are finished goods, as the
        ''' stock report needs; with True they are raw materials, as the usage report needs.
        ''' </summary>
        Public Sub New(Optional Raw As Boolean = False)
            Dim By As Guid = Admin().ID
            ' The order of inserts matters: the unit comes first because the group refers to it,
            ' and the group comes before the products that refer to it.
            Unit = NewID("INSERT INTO tblPRODUCT_UOM (Name, Type) VALUES (@p0, 'Weight')", "Box" & Code)
            Group = NewID("INSERT INTO tblPRODUCT_GROUP (GroupCode, Name, CommonDenominator, CommonDenominatorUnit) VALUES (@p0, @p1, 4, @p2)",
                          Code, "Group " & Code, Unit)
            ' Only Leeks get a Tag and ExportStock set to true. The export tests rely on this when
            ' they expect Leeks, and not Onions, in the workbook.
            Leeks = NewID("INSERT INTO tblPRODUCT (ProductCode, Name, ProductGroup, Units, Finished, RawMaterial, Tag, ExportStock, LastModifiedBy) " &
                          "VALUES (@p0, @p1, @p2, 2, @p3, @p4, @p5, true, @p6)", "L" & Code, "Leeks " & Code, Group, Not Raw, Raw, "Tag" & Code, By)
            Onions = NewID("INSERT INTO tblPRODUCT (ProductCode, Name, ProductGroup, Units, Finished, RawMaterial, LastModifiedBy) " &
                           "VALUES (@p0, @p1, @p2, 4, @p3, @p4, @p5)", "O" & Code, "Onions " & Code, Group, Not Raw, Raw, By)
        End Sub

        ''' <summary>A pallet of the product (on stock unless a status is given, QA green); its number.</summary>
        Public Function Pallet(Product As Guid, Quantity As Decimal, Optional SecondClass As Boolean = False,
                               Optional Status As Guid = Nothing, Optional BookedIn As Date? = Nothing) As Integer
            ' The quantity is stored as both original and current quantity, and the net weight is
            ' set to twice the quantity (30 becomes 60). Guid.Empty means no status was given, so
            ' OnStock is used; a missing BookedIn is stored as NULL. Returns the Number the
            ' database assigned to the pallet.
            Return CInt(Query("INSERT INTO tblPALLET (Product, OriginalQuanity, CurrentQuantity, CurrentNetWeight, Status, QAStatus, SecondClass, BookedInDate, LastModifiedBy) " &
                              "VALUES (@p0, @p1, @p1, @p2, @p3, @p4, @p5, @p6, @p7) RETURNING Number",
                              Product, Quantity, Quantity * 2, If(Status = Guid.Empty, OnStock, Status), Green, SecondClass,
                              If(BookedIn.HasValue, CObj(BookedIn.Value), DBNull.Value), Admin().ID).Rows(0)(0))
        End Function
    End Class
#End Region

#Region "Produce stock report"
    <Fact>
    Public Sub SummaryAddsUpThePalletsOnStockOfTheChosenGroupWithTheirTotals()
        Dim P As New Produce()
        P.Pallet(P.Leeks, 30)
        P.Pallet(P.Leeks, 20)
        P.Pallet(P.Onions, 5)
        ' The off-stock pallet of 100 leeks is there to prove that only on-stock pallets are
        ' counted.
        P.Pallet(P.Leeks, 100, Status:=New Status("OFFSTOCK", "PALLET").ID)
        Dim Listed As List(Of String) = Nothing
        Dim Totals As String = Nothing, Units As String = Nothing
        Dim Dialogs As New ScreenDialogs()
        Report(Dialogs, Sub(Window)
                            Choose(Window, "cboProductGroup", P.Group)
                            Listed = Rows(Window, "Product", "Pallets", "Current Quantity")
                            Totals = Find(Of Label)(Window, "lblCurrentQuantity").Text
                            Units = Find(Of Label)(Window, "lblCommonDenominatorUnits").Text
                        End Sub)

        ' Joining the recorded titles puts any unexpected message into the failure text, rather
        ' than just a count.
        Assert.Equal("", String.Join(" || ", Dialogs.Dialogs))
        ' Leeks add up to 30 + 20 = 50 over 2 pallets, with the off-stock 100 left out; the onion
        ' pallet gives 5 over 1.
        Assert.Equal({$"Product=Leeks {P.Code}; Pallets=2; Current Quantity=50.0000", $"Product=Onions {P.Code}; Pallets=1; Current Quantity=5.0000"}, Listed)
        ' The quantity is 50 + 5 = 55, and the net weight is twice each quantity, 60 + 40 + 10 =
        ' 110. The label's ".0000" is stripped so it compares with the plain 55 and 110 formatted
        ' into the resource text.
        Assert.Equal(String.Format(Text("CurrentQuantity"), 55D, 110D), Totals.Replace(".0000", ""))
        ' 50 leeks of 2 units and 5 onions of 4 units are 30 lots of 4 boxes.
        Assert.Equal(String.Format(Text("TotalCommonDenominatorUnits"), 30, New Product_Group(P.Group).CommonDenominator, "Box" & P.Code), Units)
    End Sub

    <Fact>
    Public Sub DetailListsEachPalletAndThePalletClassAndSearchNarrowIt()
        Dim P As New Produce()
        Dim First As Integer = P.Pallet(P.Leeks, 30)
        ' Only this pallet is second class; the class filter below must leave it alone in the
        ' grid.
        Dim Second As Integer = P.Pallet(P.Leeks, 20, SecondClass:=True)
        Dim Onion As Integer = P.Pallet(P.Onions, 5)
        Dim All, SecondOnly, Searched As List(Of String)
        Dim QAShown, CommentShown As Boolean
        Dim Dialogs As New ScreenDialogs()
        Report(Dialogs, Sub(Window)
                            Check(Window, "optPallet")
                            Choose(Window, "cboProductGroup", P.Group)
                            All = Rows(Window, "Pallet", "Product")
                            ' No licence is installed: the QA columns and the comment icon stay hidden.
                            Dim Grid As DataGridView = Find(Of DataGridView)(Window, "dgStock")
                            ' The QA Status column must exist but be hidden, while the comment
                            ' image column must not be added at all.
                            QAShown = Grid.Columns("QA Status").Visible
                            CommentShown = Grid.Columns.Contains("imgComment")
                            ' Index 2 of the pallet class list narrows the grid to second-class
                            ' pallets. Index 0 puts all classes back before the search, so the
                            ' search alone decides what remains.
                            Find(Of ComboBox)(Window, "cboPalletClass").SelectedIndex = 2
                            SecondOnly = Rows(Window, "Pallet")
                            Find(Of ComboBox)(Window, "cboPalletClass").SelectedIndex = 0
                            ' Searching for the onion product's full name must leave only its
                            ' single pallet.
                            ModalDialogs.Type(Window, "txtSearch", "Onions " & P.Code)
                            ModalDialogs.Press(Window, "cmdSearch")
                            Searched = Rows(Window, "Pallet")
                        End Sub)

        Assert.Equal("", String.Join(" || ", Dialogs.Dialogs))
        ' The expected list is in creation order, so the grid's order is checked as well as its
        ' contents.
        Assert.Equal({$"Pallet={First}; Product=Leeks {P.Code}", $"Pallet={Second}; Product=Leeks {P.Code}", $"Pallet={Onion}; Product=Onions {P.Code}"}, All)
        Assert.False(QAShown)
        Assert.False(CommentShown)
        Assert.Equal({$"Pallet={Second}"}, SecondOnly)
        Assert.Equal({$"Pallet={Onion}"}, Searched)
    End Sub

    <Fact>
    Public Sub DetailListsOnlyThePalletsDueForQAWithinTheNextCheckChosen()
        Dim P As New Produce()
        Dim Due As Integer = P.Pallet(P.Leeks, 30)
        Dim Later As Integer = P.Pallet(P.Leeks, 20)
        ' The first pallet is due tomorrow at 9:00 and the second in five days. Only the first
        ' falls within a one-day window.
        Query("UPDATE tblPALLET SET NextQACheck = @p0 WHERE Number = @p1 RETURNING ID", Today.AddDays(1).AddHours(9), Due)
        Query("UPDATE tblPALLET SET NextQACheck = @p0 WHERE Number = @p1 RETURNING ID", Today.AddDays(5), Later)
        ' The next-check list: all (the first, as -1 day puts the cut-off in the past) and within a day.
        Dim Choices As DataTable = Query("INSERT INTO tblCONTROL_DATA (Application, Value, Display, Numeric) VALUES " &
                                         "('STOCK_REPORT_QA_CHECK_NEXT_DAYS', @p0, @p0, -1), ('STOCK_REPORT_QA_CHECK_NEXT_DAYS', @p1, @p1, 1) RETURNING ID", "All " & P.Code, "Tomorrow " & P.Code)
        Dim All, Tomorrow As List(Of String)
        Dim Dialogs As New ScreenDialogs()
        ' The control rows are deleted in Finally because every later opening of the screen would
        ' list them too, even after a failed test.
        Try
            Report(Dialogs, Sub(Window)
                                Check(Window, "optPallet")
                                Choose(Window, "cboProductGroup", P.Group)
                                All = Rows(Window, "Pallet")
                                ' Picks the choice whose Numeric value is 1. The pallet due in
                                ' five days should drop out, and the one due tomorrow should stay.
                                Choose(Window, "cboNextQACheckDays", 1D)
                                Tomorrow = Rows(Window, "Pallet")
                            End Sub)
        Finally
            ' The two IDs come back from the insert's RETURNING rows, in the order the rows were
            ' inserted.
            Query("DELETE FROM tblCONTROL_DATA WHERE ID IN (@p0, @p1) RETURNING ID", Choices.Rows(0)(0), Choices.Rows(1)(0))
        End Try

        Assert.Equal("", String.Join(" || ", Dialogs.Dialogs))
        Assert.Equal({$"Pallet={Due}", $"Pallet={Later}"}, All)
        Assert.Equal({$"Pallet={Due}"}, Tomorrow)
    End Sub

    <Fact>
    Public Sub ConsignmentHistoryListsThePalletsReceivedInTheRangeWithOrWithoutTheirSplits()
        Dim P As New Produce()
        Dim By As Guid = Admin().ID
        Dim Supplier As Guid = NewID("INSERT INTO tblSUPPLIER (Code, Name) VALUES (@p0, @p1)", P.Code, "Grower " & P.Code)
        Dim Header As Guid = NewID("INSERT INTO tblCONSIGNMENT_HEADER (Supplier, ExpectedDeliveryDate, Vehicle, Status, CreatedBy, ModifiedBy) " &
                                   "VALUES (@p0, now(), @p1, @p2, @p1, @p1)", Supplier, By, New Status("COMPLETE", "Consignment").ID)
        ' Whole and Split are booked in at 9:00 on this day, and Earlier twenty days before,
        ' outside the range chosen below.
        Dim Received As Date = New Date(2024, 2, 10, 9, 0, 0)
        Dim Whole As Integer = P.Pallet(P.Leeks, 30, BookedIn:=Received)
        Dim Split As Integer = P.Pallet(P.Leeks, 10, BookedIn:=Received)
        Dim Earlier As Integer = P.Pallet(P.Leeks, 10, BookedIn:=Received.AddDays(-20))
        Query("UPDATE tblPALLET SET ConsignmentHeader = @p0 WHERE Number IN (@p1, @p2, @p3)", Header, Whole, Split, Earlier)
        ' Split becomes a child of Whole: its ParentPallet is set to Whole's ID, looked up by
        ' pallet number.
        Query("UPDATE tblPALLET SET ParentPallet = (SELECT ID FROM tblPALLET WHERE Number = @p0) WHERE Number = @p1", Whole, Split)
        Dim WithSplits, WithoutSplits As List(Of String)
        Dim Warned As Boolean
        Dim Dialogs As New ScreenDialogs()
        Report(Dialogs, Sub(Window)
                            Check(Window, "optConsignment")
                            Check(Window, "optConsignmentDateRange")
                            ' The range runs from midnight the day before to midnight on the
                            ' receipt day. The assertions still expect the 9:00 pallets, so the
                            ' screen must take the To date as covering that whole day.
                            Find(Of DateTimePicker)(Window, "dtpConsignmentDateFrom").Value = Received.Date.AddDays(-1)
                            Find(Of DateTimePicker)(Window, "dtpConsignmentDateTo").Value = Received.Date
                            ModalDialogs.Type(Window, "txtSearch", P.Code)
                            ModalDialogs.Press(Window, "cmdSearch")
                            ' Parent comes back as 0 for Whole and 1 for Split, the child, while
                            ' Earlier is outside the range.
                            WithSplits = Rows(Window, "Pallet", "Parent")
                            ' Unchecking the option must drop the child pallet from the grid and
                            ' show the label that says children are hidden.
                            Check(Window, "chkIncludeChildPallets", False)
                            WithoutSplits = Rows(Window, "Pallet")
                            Warned = Find(Of Label)(Window, "lblChildPallets").Visible
                        End Sub)

        Assert.Equal("", String.Join(" || ", Dialogs.Dialogs))
        Assert.Equal({$"Pallet={Whole}; Parent=0", $"Pallet={Split}; Parent=1"}, WithSplits)
        Assert.Equal({$"Pallet={Whole}"}, WithoutSplits)
        Assert.True(Warned)
    End Sub
#End Region

#Region "Packaging stock report"
    <Fact>
    Public Sub PackagingSummaryAddsUpValidBatchesAndTheBatchViewListsThem()
        Dim Code As String = Unique()
        Dim By As Guid = Admin().ID
        ' The group is flagged as packaging only, not produce or raw material, so it belongs in
        ' the packaging list of groups.
        Dim Group As Guid = NewID("INSERT INTO tblPRODUCT_GROUP (GroupCode, Name, Produce, RawMaterial, Packaging) VALUES (@p0, @p1, false, false, true)", Code, "Boxes " & Code)
        ' The warning levels are amber at 500 and red at 100, which decide the row shading checked
        ' below.
        Dim Box As Guid = NewID("INSERT INTO tblPRODUCT (ProductCode, Name, ProductGroup, Produce, AmberWarningLevel, RedWarningLevel, LastModifiedBy) " &
                                "VALUES (@p0, @p1, @p2, false, 500, 100, @p3)", "B" & Code, "Box " & Code, Group, By)
        Dim Supplier As Guid = NewID("INSERT INTO tblSUPPLIER (Code, Name) VALUES (@p0, @p1)", Code, "Box maker " & Code)
        ' Each batch is valid from a day ago to thirty days ahead, with the Valid flag as given;
        ' its Number is returned as a Long.
        Dim Batch = Function(Quantity As Decimal, Valid As Boolean) CLng(Query(
            "INSERT INTO tblPACKAGING_STOCK (Product, Supplier, ValidFrom, ValidTo, Valid, OriginalQuantity, Quantity, CreatedBy) " &
            "VALUES (@p0, @p1, now() - interval '1 day', now() + interval '30 days', @p2, @p3, @p3, @p4) RETURNING Number",
            Box, Supplier, Valid, Quantity, By).Rows(0)(0))
        ' The good batch has 300 and is valid; the spoilt batch has 50 and is not valid, so it
        ' counts only when invalid batches are included.
        Dim Good As Long = Batch(300, True)
        Dim Spoilt As Long = Batch(50, False)
        Dim ValidOnly, Everything, Batches As List(Of String)
        Dim Shade As Color
        Dim Dialogs As New ScreenDialogs()
        Report(Dialogs, Sub(Window)
                            Check(Window, "optPackaging")
                            Choose(Window, "cboPackagingProductGroup", Group)
                            ValidOnly = Rows(Window, "Product", "Quantity")
                            ' 300 is at or below the amber level: the row is shaded orange.
                            Dim Grid As DataGridView = Find(Of DataGridView)(Window, "dgStock")
                            ' OnCellFormatting is protected, so it is called through reflection.
                            ' This makes the grid raise CellFormatting for row 0 of Quantity just
                            ' as painting would, letting the screen's handler set the back colour
                            ' on Args.
                            Dim Args As New DataGridViewCellFormattingEventArgs(Grid.Columns("Quantity").Index, 0, Nothing, GetType(String), New DataGridViewCellStyle())
                            GetType(DataGridView).GetMethod("OnCellFormatting", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(Grid, {Args})
                            Shade = Args.CellStyle.BackColor
                            ' With invalid batches included, the total becomes 300 + 50 = 350.
                            Check(Window, "chkPackaging_ValidOnly", False)
                            Everything = Rows(Window, "Product", "Quantity")
                            ' Choosing the detail option while the packaging report is shown lists
                            ' each batch separately.
                            Check(Window, "optPallet")
                            Batches = Rows(Window, "Batch", "Quantity")
                        End Sub)

        Assert.Equal("", String.Join(" || ", Dialogs.Dialogs))
        Assert.Equal({$"Product=Box {Code}; Quantity=300.0000"}, ValidOnly)
        Assert.Equal(Color.Orange, Shade)
        Assert.Equal({$"Product=Box {Code}; Quantity=350.0000"}, Everything)
        Assert.Equal({$"Batch={Good}; Quantity=300.0000", $"Batch={Spoilt}; Quantity=50.0000"}, Batches)
    End Sub
#End Region

#Region "Print the stock report"
    <Fact>
    Public Sub ReportIsSavedAsPdfWithTheTemplateAndFiltersOfTheView()
        Dim P As New Produce()
        P.Pallet(P.Leeks, 30)
        ' The file name includes the test's code, so tests running at the same time never write to
        ' the same temp file.
        Dim Pdf As String = IO.Path.Combine(IO.Path.GetTempPath(), "Stock " & P.Code & ".pdf")
        Dim Offered As New List(Of String)
        Dim Dialogs As New ScreenDialogs()
        ' The driver is registered before the screen opens so that the Save As dialog raised by
        ' Print is answered.
        SaveAs(Dialogs, Pdf, Offered)
        Report(Dialogs, Sub(Window)
                            Check(Window, "optPallet")
                            Choose(Window, "cboProductGroup", P.Group)
                            ModalDialogs.Press(Window, "cmdPrint")
                        End Sub)

        Assert.Equal("", String.Join(" || ", Dialogs.Dialogs))
        Assert.Single(Offered)
        ' The screen suggests "Pallet Stock Report" followed by a date and time, with dashes in
        ' place of colons.
        Assert.Matches("^Pallet Stock Report \d{4}-\d\d-\d\d \d\d-\d\d-\d\d\.pdf$", Offered(0))
        ' The PDF is read as text. The report writes its template name and parameter values into
        ' it, which the checks below look for.
        Dim Written As String = IO.File.ReadAllText(Pdf)
        IO.File.Delete(Pdf)
        ' No Stock_Report_Type setting: the second pallet layout.
        Assert.Contains("Stock_Pallet2.rpt", Written)
        ' In the interpolated string, the tripled braces produce literal braces around the group's
        ' Guid.
        Assert.Contains($"@ProductGroup = {{{P.Group}}}", Written)
        Assert.Contains($"ProductGroupName = Group {P.Code}", Written)
        ' Tj is the PDF operator that shows a text string; here it shows an empty supplier
        ' parameter.
        Assert.Contains("(@Supplier = ) Tj", Written)
        Assert.Contains("@Finished = True", Written)
    End Sub
    <Fact>
    Public Sub DetailChosenUnderPackagingIsPrintedOnceBackUnderProduce()
        Dim P As New Produce()
        P.Pallet(P.Leeks, 30)
        Dim Pdf As String = IO.Path.Combine(IO.Path.GetTempPath(), "Stock " & P.Code & ".pdf")
        Dim Dialogs As New ScreenDialogs()
        SaveAs(Dialogs, Pdf, New List(Of String))
        Report(Dialogs, Sub(Window)
                            ' Switches to packaging, picks detail, then goes back to produce. The
                            ' detail choice must still hold, so the pallet layout is printed.
                            Check(Window, "optPackaging")
                            Check(Window, "optPallet")
                            Check(Window, "optProduce")
                            ModalDialogs.Press(Window, "cmdPrint")
                        End Sub)

        Assert.Empty(Dialogs.Dialogs)
        Assert.Contains("Stock_Pallet2.rpt", IO.File.ReadAllText(Pdf))
        IO.File.Delete(Pdf)
    End Sub
#End Region

#Region "Export to Excel"
    <Fact>
    Public Sub ExportWritesTheExportStockRowsOfTheViewToAWorkbook()
        Dim P As New Produce()
        ' Both products have stock, but only Leeks carries the export flag, so Onions must be left
        ' out of the workbook.
        P.Pallet(P.Leeks, 30)
        P.Pallet(P.Onions, 5)
        Dim Book As String = IO.Path.Combine(IO.Path.GetTempPath(), "Stock " & P.Code & ".xlsx")
        Dim Offered As New List(Of String)
        Dim Dialogs As New ScreenDialogs()
        SaveAs(Dialogs, Book, Offered)
        Report(Dialogs, Sub(Window)
                            Choose(Window, "cboProductGroup", P.Group)
                            ModalDialogs.Press(Window, "btnExport")
                        End Sub)

        ' In the interpolated pattern, the doubled braces give \d{4}. The suggested name is the
        ' resource's Stock text plus "Produce Summary" and an underscore-separated timestamp.
        Assert.Matches($"^{Text("Stock")} Produce Summary - \d{{4}}_\d\d_\d\d_\d\d_\d\d_\d\d\.xlsx$", Offered.Single())
        Dim Cells As List(Of String)
        Using Workbook As New ClosedXML.Excel.XLWorkbook(Book)
            ' Reads every used cell of the first worksheet as a string, so the product name can be
            ' found anywhere on the sheet.
            Cells = Workbook.Worksheets.First().CellsUsed().Select(Function(Cell) Cell.GetString()).ToList()
        End Using
        IO.File.Delete(Book)
        Assert.Contains("Leeks " & P.Code, Cells)
        Assert.DoesNotContain("Onions " & P.Code, Cells)
    End Sub
    <Fact>
    Public Sub ASecondExportWritesTheExportStockRowsAgain()
        Dim P As New Produce()
        P.Pallet(P.Leeks, 30)
        Dim Book As String = IO.Path.Combine(IO.Path.GetTempPath(), "Stock " & P.Code & ".xlsx")
        Dim Dialogs As New ScreenDialogs()
        ' The driver stays registered for both exports, so both write to the same path. Because
        ' the first file is deleted in between, the second export must write it again.
        SaveAs(Dialogs, Book, New List(Of String))
        Report(Dialogs, Sub(Window)
                            ModalDialogs.Press(Window, "btnExport")
                            IO.File.Delete(Book)
                            ModalDialogs.Press(Window, "btnExport")
                        End Sub)

        Using Workbook As New ClosedXML.Excel.XLWorkbook(Book)
            Assert.Contains("Leeks " & P.Code, Workbook.Worksheets.First().CellsUsed().Select(Function(Cell) Cell.GetString()))
        End Using
        IO.File.Delete(Book)
    End Sub
#End Region

#Region "Reprint a pallet label"
    ''' <summary>
    ''' The label printer stand-in on the port the reprint prints to (started when none is there),
    ''' and the folder it writes the labels to.
    ''' </summary>
    Private Shared Function LabelFolder() As String
        ' The printer process's log; its first line ends with " to " followed by the folder where
        ' labels are written.
        Dim Log As String = "/tmp/labelprinter.9100.log"
        Dim Open As Boolean
        Try
            ' Connecting only checks whether something is already listening on the port; the
            ' client is closed at once.
            Using Client As New Net.Sockets.TcpClient("127.0.0.1", 9100)
                Open = True
            End Using
        Catch ex As Net.Sockets.SocketException
            Open = False
        End Try
        If Not Open Then
            Dim Root As IO.DirectoryInfo = Nothing
            ' Looks for the start script upward from three places in turn: the current directory,
            ' PWD and the test assembly's folder. The first start whose ancestors contain the
            ' script is used.
            For Each Start As String In {Environment.CurrentDirectory, Environment.GetEnvironmentVariable("PWD"), IO.Path.GetDirectoryName(GetType(StockReportsTests).Assembly.Location)}
                Root = If(String.IsNullOrEmpty(Start), Nothing, New IO.DirectoryInfo(Start))
                While Root IsNot Nothing AndAlso Not IO.File.Exists(IO.Path.Combine(Root.FullName, "stubs/LabelPrinter/start"))
                    Root = Root.Parent
                End While
                If Root IsNot Nothing Then Exit For
            Next
            ' Runs the start script through bash with the port and label folder as arguments. It
            ' waits for the script to exit so the log exists before it is read.
            Process.Start(New ProcessStartInfo("bash", $"{IO.Path.Combine(Root.FullName, "stubs/LabelPrinter/start")} 9100 /tmp/labels") With {.UseShellExecute = False}).WaitForExit()
        End If
        Dim Line As String = IO.File.ReadLines(Log).First()
        ' Everything after the first " to " on the log's first line, trimmed, is taken as the
        ' folder.
        Return Line.Substring(Line.IndexOf(" to ") + 4).Trim()
    End Function

    <Fact>
    Public Sub ReprintSendsTheSelectedPalletsLabelToThePrinter()
        Dim Folder As String = LabelFolder()
        Dim P As New Produce()
        Dim Number As Integer = P.Pallet(P.Leeks, 30)
        Dim Shown As String = Nothing
        Dim Dialogs As New ScreenDialogs()
        ' Drives the pallet dialog that Reprint opens: it records the dialog's caption, then
        ' prints from it.
        Dialogs.Drivers("frmStock_Pallet") = Sub(Dialog)
                                                 Shown = Find(Of Label)(Dialog, "lblPallet").Text
                                                 ModalDialogs.Press(Dialog, "cmdPrint")
                                             End Sub
        Report(Dialogs, Sub(Window)
                            Check(Window, "optPallet")
                            Choose(Window, "cboProductGroup", P.Group)
                            ModalDialogs.Press(Window, "cmdReprint")
                        End Sub)

        Assert.Equal("", String.Join(" || ", Dialogs.Dialogs))
        Assert.Equal($"Pallet: {Number} - Leeks {P.Code}", Shown)
        ' A short pause before reading, since the label file is written by another process.
        Threading.Thread.Sleep(300)
        ' The folder may hold labels from earlier runs, so the check only needs any file that
        ' contains this pallet's number and product.
        Assert.Contains(IO.Directory.GetFiles(Folder).Select(Function(File) IO.File.ReadAllText(File)),
                        Function(Label) Label.Contains($"PALLET {Number}^FS") AndAlso Label.Contains($"Leeks {P.Code}"))
    End Sub

    <Fact>
    Public Sub ReprintIsRefusedOutsideTheDetailView()
        Dim Dialogs As New ScreenDialogs()
        Report(Dialogs, Sub(Window) ModalDialogs.Press(Window, "cmdReprint"))

        ' Each recorded message is "title | text", so splitting on the bar gives the title.
        Assert.Equal({"Not Available"}, Dialogs.Dialogs.Select(Function(D) D.Split("|"c)(0).Trim()))
        Assert.Contains("Option only available in detail report mode", Dialogs.Dialogs.Single())
    End Sub
#End Region

#Region "Pallet comment"
    <Fact>
    Public Sub CommentDialogSavesThePalletsComment()
        Dim P As New Produce()
        Dim Number As Integer = P.Pallet(P.Leeks, 30)
        ' The pallet starts with a comment, which the dialog must show before it is replaced.
        Query("UPDATE tblPALLET SET Comments = 'Was wet' WHERE Number = @p0", Number)
        Dim Shown As String = Nothing, Before As String = Nothing
        Dim Dialogs As New ScreenDialogs()
        ' The comment dialog is modal: ShowDialog takes the user and the pallet and runs its own
        ' message loop, so Open and Application.Run are not needed.
        Dialogs.Run(Function() New frmStock_Pallet_Comment(),
                    Sub(Window)
                        Shown = Find(Of Label)(Window, "lblPallet").Text
                        Before = Find(Of TextBox)(Window, "txtComment").Text
                        ModalDialogs.Type(Window, "txtComment", "Dried and checked")
                        ModalDialogs.Press(Window, "cmdSave")
                    End Sub,
                    Sub(Window) Window.ShowDialog(Admin(), New Pallet(Number)))

        Assert.Equal("", String.Join(" || ", Dialogs.Dialogs))
        Assert.Equal($"Pallet: {Number} - Leeks {P.Code}", Shown)
        Assert.Equal("Was wet", Before)
        ' The comment is read back through a new Pallet, which loads the saved value from the
        ' database.
        Assert.Equal("Dried and checked", New Pallet(Number).Comments)
    End Sub
#End Region

#Region "Stock usage and allocation report"
    <Fact>
    Public Sub UsageReportListsRawMaterialUsedFromStoreAndFiltersByWhoAllocatedIt()
        Dim P As New Produce(Raw:=True)
        Dim By As Guid = Admin().ID
        Dim Packer As Guid = NewID("INSERT INTO tblUSERS (Username, Name) VALUES (@p0, @p0)", "Packer." & P.Code)
        ' Used and PackersPallet are booked in today. Old is booked in thirty days ago, and its
        ' allocation must not be listed in the default date range.
        Dim Used As Integer = P.Pallet(P.Leeks, 40, BookedIn:=Today)
        Dim PackersPallet As Integer = P.Pallet(P.Onions, 20, BookedIn:=Today)
        Dim Old As Integer = P.Pallet(P.Onions, 20, BookedIn:=Today.AddDays(-30))
        Dim Order As Guid = NewID("INSERT INTO tblPRODUCTION_ORDER (Product, Status, RequiredDate, CreatedBy, ModifiedBy) VALUES (@p0, @p1, now(), @p2, @p2)",
                                  P.Leeks, New Status("PROGRESS", "ProductionOrder").ID, By)
        ' Order is quoted because ORDER is a reserved word in SQL. The pallet's ID is looked up by
        ' its number inside the insert.
        Dim Allocate = Sub(Number As Integer, Amount As Decimal, Who As Guid) Query(
            "INSERT INTO tblPRODUCTION_RAW_MATERIAL_USAGE (""Order"", RawPallet, Amount, AddedBy) SELECT @p0, ID, @p1, @p2 FROM tblPALLET WHERE Number = @p3",
            Order, Amount, Who, Number)
        ' Two allocations from the same pallet, 15 and 5, must appear as a single row with 20
        ' used.
        Allocate(Used, 15, By)
        Allocate(Used, 5, By)
        Allocate(PackersPallet, 8, Packer)
        Allocate(Old, 3, Packer)
        Dim Pallets, ByPacker, Summary As List(Of String)
        Dim Dialogs As New ScreenDialogs()
        Open(Dialogs, Function() New frmStock_Useage_Allocation(), Sub(Window) Window.Show(Admin()),
             Sub(Window)
                 Choose(Window, "cboProductGroup", P.Group)
                 Pallets = Rows(Window, "Pallet", "Used Quantity", "Allocated By")
                 ' cboShift lists users. Choosing Packer keeps only allocations added by Packer,
                 ' leaving the onion pallet.
                 Choose(Window, "cboShift", Packer)
                 ByPacker = Rows(Window, "Pallet")
                 ' The summary view is reloaded by Search. With the Packer filter still on, it
                 ' gives Onions with 1 pallet and 8 used.
                 Check(Window, "optSummary")
                 ModalDialogs.Press(Window, "cmdSearch")
                 Summary = Rows(Window, "Product", "Pallets", "Used Quantity")
             End Sub)

        Assert.Equal("", String.Join(" || ", Dialogs.Dialogs))
        ' Allocated By shows the username of whoever added the usage row.
        Assert.Equal({$"Pallet={Used}; Used Quantity=20.0000; Allocated By={TestDatabase.AdminUsername}",
                      $"Pallet={PackersPallet}; Used Quantity=8.0000; Allocated By=Packer.{P.Code}"}, Pallets)
        Assert.Equal({$"Pallet={PackersPallet}"}, ByPacker)
        Assert.Equal({$"Product=Onions {P.Code}; Pallets=1; Used Quantity=8.0000"}, Summary)
    End Sub

    <Fact>
    Public Sub UsageReportKeepsTheChosenProductWhenTheViewChanges()
        Dim P As New Produce(Raw:=True)
        Dim Leeks As Integer = P.Pallet(P.Leeks, 40, BookedIn:=Today)
        Dim Onions As Integer = P.Pallet(P.Onions, 20, BookedIn:=Today)
        Dim Order As Guid = NewID("INSERT INTO tblPRODUCTION_ORDER (Product, Status, RequiredDate, CreatedBy, ModifiedBy) VALUES (@p0, @p1, now(), @p2, @p2)",
                                  P.Leeks, New Status("PROGRESS", "ProductionOrder").ID, Admin().ID)
        ' A single insert makes one usage row of 15 for each of the two pallets.
        Query("INSERT INTO tblPRODUCTION_RAW_MATERIAL_USAGE (""Order"", RawPallet, Amount, AddedBy) SELECT @p0, ID, 15, @p1 FROM tblPALLET WHERE Number IN (@p2, @p3)",
              Order, Admin().ID, Leeks, Onions)
        Dim Summary As List(Of String) = Nothing
        Dim Dialogs As New ScreenDialogs()
        Open(Dialogs, Function() New frmStock_Useage_Allocation(), Sub(Window) Window.Show(Admin()),
             Sub(Window)
                 Choose(Window, "cboProductGroup", P.Group)
                 ' The Leeks product is chosen before the switch to summary. The summary must
                 ' still filter by it, so Onions' 15 is left out.
                 Choose(Window, "cboProduct", P.Leeks)
                 Check(Window, "optSummary")
                 Summary = Rows(Window, "Product", "Used Quantity")
             End Sub)

        Assert.Equal("", String.Join(" || ", Dialogs.Dialogs))
        Assert.Equal({$"Product=Leeks {P.Code}; Used Quantity=15.0000"}, Summary)
    End Sub

    <Fact>
    Public Sub UsageReportListsTheWholeOfTheLastDayChosen()
        Dim P As New Produce(Raw:=True)
        ' Booked in one second before midnight today, which is the last second of yesterday.
        Dim Late As Integer = P.Pallet(P.Leeks, 40, BookedIn:=Today.AddSeconds(-1))
        Dim Order As Guid = NewID("INSERT INTO tblPRODUCTION_ORDER (Product, Status, RequiredDate, CreatedBy, ModifiedBy) VALUES (@p0, @p1, now(), @p2, @p2)",
                                  P.Leeks, New Status("PROGRESS", "ProductionOrder").ID, Admin().ID)
        Query("INSERT INTO tblPRODUCTION_RAW_MATERIAL_USAGE (""Order"", RawPallet, Amount, AddedBy) SELECT @p0, ID, 15, @p1 FROM tblPALLET WHERE Number = @p2",
              Order, Admin().ID, Late)
        Dim Pallets As List(Of String) = Nothing
        Dim Dialogs As New ScreenDialogs()
        Open(Dialogs, Function() New frmStock_Useage_Allocation(), Sub(Window) Window.Show(Admin()),
             Sub(Window)
                 ' Yesterday picked on the calendars, which keep the time of day they opened at.
                 Find(Of DateTimePicker)(Window, "dtpRawMaterialDateTo").Value = Now.AddDays(-1)
                 Find(Of DateTimePicker)(Window, "dtpRawMaterialDateFrom").Value = Now.AddDays(-1)
                 Choose(Window, "cboProductGroup", P.Group)
                 Pallets = Rows(Window, "Pallet")
             End Sub)

        Assert.Equal("", String.Join(" || ", Dialogs.Dialogs))
        Assert.Equal({$"Pallet={Late}"}, Pallets)
    End Sub

    <Fact>
    Public Sub UsageReportIsSavedAsPdfWithItsDatesAndFilters()
        Dim Pdf As String = IO.Path.Combine(IO.Path.GetTempPath(), "Usage " & Unique() & ".pdf")
        Dim Offered As New List(Of String)
        Dim Dialogs As New ScreenDialogs()
        SaveAs(Dialogs, Pdf, Offered)
        Open(Dialogs, Function() New frmStock_Useage_Allocation(), Sub(Window) Window.Show(Admin()),
             Sub(Window)
                 Find(Of DateTimePicker)(Window, "dtpRawMaterialDateFrom").Value = New Date(2024, 3, 1)
                 Find(Of DateTimePicker)(Window, "dtpRawMaterialDateTo").Value = New Date(2024, 3, 5)
                 ModalDialogs.Press(Window, "cmdPrint")
             End Sub)

        Assert.Equal("", String.Join(" || ", Dialogs.Dialogs))
        Assert.Matches("^Pallet Stock Allocation Report \d{4}-\d\d-\d\d \d\d-\d\d-\d\d\.pdf$", Offered.Single())
        Dim Written As String = IO.File.ReadAllText(Pdf)
        IO.File.Delete(Pdf)
        Assert.Contains("Stock_Allocation_Pallet.rpt", Written)
        Assert.Contains("@DateFrom = " & New Date(2024, 3, 1).ToString(), Written)
        ' The To date is expected to be widened to 23:59:59 of the day picked.
        Assert.Contains("@DateTo = " & New Date(2024, 3, 5, 23, 59, 59).ToString(), Written)
        Assert.Contains("(@Shift = ) Tj", Written)
        ' With no shift and no group chosen, the report prints an empty shift and ALL as the group
        ' name.
        Assert.Contains("ProductGroupName = ALL", Written)
    End Sub
#End Region

#Region "Who may open the screens"
    <Fact>
    Public Sub ScreensRefuseNoUserOrAUserWithoutAdminOrStock()
        ' This user has only the SALES role, with neither admin nor stock access.
        Dim Sales As New User With {.Username = "Sales.Clerk", .Roles = New List(Of String) From {"SALES"}}
        Dim Denied As String = "Access Denied | " & Template.TemplateValue("Application_Access_Denied")
        Dim Invalid As String = "Invalid start up | " & Template.TemplateValue("Application_Invalid_StartUp")
        ' A missing user gives the invalid start up message; the Sales user gives access denied.
        For Each Opener As User In {Sales, Nothing}
            Dim Expected As String = If(Opener Is Nothing, Invalid, Denied)
            Dim Stock As New ScreenDialogs(), Usage As New ScreenDialogs()
            Dim Opened As Boolean
            ' The Show action records whether the window survived Show. The driver only closes it,
            ' and Open skips the message loop for a window that was refused.
            Open(Stock, Function() New frmStock_Report(), Sub(Window)
                                                              Window.Show(Opener)
                                                              Opened = Opened OrElse Not Window.IsDisposed
                                                          End Sub, Sub(Window) Window.Close())
            Open(Usage, Function() New frmStock_Useage_Allocation(), Sub(Window)
                                                                         Window.Show(Opener)
                                                                         Opened = Opened OrElse Not Window.IsDisposed
                                                                     End Sub, Sub(Window) Window.Close())
            ' FirstOrDefault gives Nothing when no message was shown, which then fails against the
            ' expected text.
            Assert.Equal(Expected, Stock.Dialogs.FirstOrDefault)
            Assert.Equal(Expected, Usage.Dialogs.FirstOrDefault)
            Assert.False(Opened)
        Next
    End Sub
#End Region

End Class
