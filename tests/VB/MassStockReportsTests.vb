' Tests of the mass stock report screen, run against a real database. Each test first writes its
' own site, cold stores, products, customer and counts through SQL, then opens the screen on its
' own STA thread. It drives the controls, collects grid rows or other results into locals, and
' asserts on them after the screen has closed. The Screens helper watches every window that opens:
' registered drivers handle the windows the test expects, and any other window is recorded and
' closed. Most tests then assert that nothing unexpected appeared.
Imports System.Data.SqlClient
Imports DalviTra
Imports MassStockReports

''' <summary>
''' Jobs of 045_MassStockReports through frmMassStock, opened as the start opens it (Show(User)):
''' the report in its three modes, its search, its PDF export and the comments of the counts.
''' The counts themselves are entered elsewhere, so each test writes its own under a site of its own.
''' </summary>
Public Class MassStockReportsTests

    ''' <summary>
    ''' xUnit builds a new instance for each test, so the database connection is prepared before
    ''' every test.
    ''' </summary>
    Public Sub New()
        TestDatabase.Connect()
    End Sub

    ''' <summary>
    ''' A fixed counting day, so the report tests do not depend on today's date. The live-data test
    ''' is the exception and uses Date.Today.
    ''' </summary>
    Private Shared ReadOnly CountDay As New Date(2025, 3, 10)

#Region "Helpers"
    ''' <summary>
    ''' Runs the form on its own UI thread as the start does; drives the next window of a type or
    ''' caption with its driver, and records (and closes, or answers "OK") every other window.
    ''' </summary>
    Private Class Screens
        ''' <summary>
        ''' Descriptions of windows that no driver claimed, plus "time limit" if the run timed out.
        ''' An empty list means the screen raised no unexpected message.
        ''' </summary>
        Public ReadOnly Dialogs As New List(Of String)
        ''' <summary>
        ''' Pairs of a window test and the action to run on it. Each pair is used for one window
        ''' only, and pairs are tried in the order they were registered.
        ''' </summary>
        Private ReadOnly Drivers As New List(Of KeyValuePair(Of Func(Of Form, Boolean), Action(Of Form)))

        Public Sub Drive(Of T As Form)(Action As Action(Of T))
            ' Matches by form type and casts the window back to that type before calling the
            ' action.
            Drivers.Add(New KeyValuePair(Of Func(Of Form, Boolean), Action(Of Form))(Function(Window) TypeOf Window Is T, Sub(Window) Action(DirectCast(Window, T))))
        End Sub

        ''' <summary>Drives the next window with this caption (a standard dialog such as Save As).</summary>
        Public Sub Drive(Caption As String, Action As Action(Of Form))
            ' Matches on the exact caption, for dialogs that have no form type of their own to
            ' test.
            Drivers.Add(New KeyValuePair(Of Func(Of Form, Boolean), Action(Of Form))(Function(Window) Window.Text = Caption, Action))
        End Sub

        ''' <summary>Opens the report screen with Show(User) and runs drive once it is on screen; then closes it.</summary>
        Public Sub Open(User As User, Drive As Action(Of frmMassStock))
            ' Set on the UI thread and rethrown on the test thread after Join. Without it, an
            ' assertion or exception inside the screen would be lost.
            Dim Failure As Exception = Nothing
            Dim UiThread As New System.Threading.Thread(
                Sub()
                    Try
                        Dim Target As New frmMassStock()
                        ' Start of the 60-second limit, so that a screen stuck in a modal loop
                        ' still ends the test.
                        Dim Started As DateTime = DateTime.Now
                        ' Windows already given to a driver. The driver runs later through
                        ' BeginInvoke, so the next tick must not handle the same window a second
                        ' time.
                        Dim Handled As New HashSet(Of Form)
                        ' This is a WinForms timer, so Tick runs on the UI thread, including while
                        ' a modal dialog runs its own message loop.
                        Dim Answerer As New Timer With {.Interval = 100}
                        AddHandler Answerer.Tick,
                            Sub()
                                If (DateTime.Now - Started).TotalSeconds > 60 Then
                                    Dialogs.Add("time limit")
                                    ' Closes every open form, in reverse of their order in
                                    ' OpenForms. Closing the report form ends Application.Run.
                                    For Each Left As Form In Application.OpenForms.Cast(Of Form).Reverse().ToList()
                                        Left.Close()
                                    Next
                                    Return
                                End If
                                For Each Open As Form In Application.OpenForms.Cast(Of Form).ToList()
                                    ' Skips the report form itself, forms that are not yet
                                    ' visible, and forms already handed to a driver.
                                    If Open Is Target OrElse Not Open.Visible OrElse Handled.Contains(Open) Then Continue For
                                    ' The first registered driver whose test accepts the window
                                    ' wins.
                                    Dim Index As Integer = Drivers.FindIndex(Function(D) D.Key(Open))
                                    If Index >= 0 Then
                                        Dim Action As Action(Of Form) = Drivers(Index).Value
                                        ' Removed so that a second window of the same kind falls
                                        ' through and is recorded as unexpected.
                                        Drivers.RemoveAt(Index)
                                        Handled.Add(Open)
                                        Dim Window As Form = Open
                                        ' Queued on the window's own message loop so the driver
                                        ' runs after Tick returns. Clicking or closing inside the
                                        ' dialog then happens while its ShowDialog is running.
                                        Window.BeginInvoke(New MethodInvoker(Sub() Action(Window)))
                                    Else
                                        ' Any window with no driver is described, then closed. A
                                        ' message box closed this way returns its default answer.
                                        Dialogs.Add(Describe(Open))
                                        Open.Close()
                                    End If
                                Next
                            End Sub
                        ' The test's Drive is queued from Shown, so it starts only after
                        ' Show(User) has finished and the form is on screen.
                        AddHandler Target.Shown, Sub() Target.BeginInvoke(New MethodInvoker(
                            Sub()
                                Try
                                    Drive(Target)
                                Catch ex As Exception
                                    Failure = ex
                                Finally
                                    ' Closing the form in Finally ends Application.Run even when
                                    ' Drive fails, so the thread always finishes.
                                    If Not Target.IsDisposed Then Target.Close()
                                End Try
                            End Sub))
                        Answerer.Start()
                        Target.Show(User)
                        ' Show(User) may close or hide the form itself. Running a message loop for
                        ' a form that is no longer shown would never return, so the loop runs only
                        ' while the form is visible.
                        If Not Target.IsDisposed AndAlso Target.Visible Then Application.Run(New ApplicationContext(Target))
                        Answerer.Stop()
                    Catch ex As Exception
                        Failure = ex
                    End Try
                End Sub)
            ' WinForms and the standard file dialogs need a single-threaded apartment.
            UiThread.SetApartmentState(System.Threading.ApartmentState.STA)
            UiThread.Start()
            UiThread.Join()
            ' Wrapped in a new exception with the same message, keeping the original as the inner
            ' exception.
            If Failure IsNot Nothing Then Throw New Exception(Failure.Message, Failure)
        End Sub

        Private Shared Function Describe(Window As Form) As String
            Dim Parts As New List(Of String) From {Window.Text}
            ' Reads a non-public msgbox_text field when the window's type has one, so a message
            ' box is recorded with its body as well as its caption. Other windows are described by
            ' their caption alone.
            Dim MonoText = Window.GetType.GetField("msgbox_text", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
            If MonoText IsNot Nothing Then Parts.Add(CStr(MonoText.GetValue(Window)))
            Return String.Join(" | ", Parts)
        End Function
    End Class

    Private Shared Function Find(Of T As Control)(Window As Form, Name As String) As T
        ' Searches nested controls. Single throws if the name is missing or used twice, so a
        ' renamed control fails the test at once.
        Return DirectCast(Window.Controls.Find(Name, True).Single(), T)
    End Function

    ''' <summary>The rows of the report grid as "column=value" joined by "; ", for the columns given.</summary>
    Private Shared Function Rows(Window As Form, Grid As String, ParamArray Columns() As String) As String()
        ' Cell values are interpolated, so a null or DBNull cell shows as nothing after "=". For
        ' example, a row with no rack gives "Rack=; Product Code=…".
        Return Find(Of DataGridView)(Window, Grid).Rows.Cast(Of DataGridViewRow) _
            .Select(Function(R) String.Join("; ", Columns.Select(Function(C) $"{C}={R.Cells(C).Value}"))).ToArray()
    End Function

    Private Shared Sub Choose(Window As Form, Combo As String, ID As Guid)
        Find(Of ComboBox)(Window, Combo).SelectedValue = ID
    End Sub

    Private Shared Function Text(Name As String) As String
        ' Expected texts are read from the screen's own resource strings, so assertions follow the
        ' resources and do not hard-code wording.
        Return New Resources.ResourceManager("MassStockReports.Strings", GetType(frmMassStock).Assembly).GetString(Name)
    End Function

    Private Shared Function Admin() As User
        Return New User(TestDatabase.AdminUsername)
    End Function

    Private Shared Function Query(Sql As String, ParamArray Values() As Object) As DataTable
        Using Connection As New SqlConnection(Database_Connection.ConnectionString)
            Using Command As New SqlCommand(Sql, Connection)
                For i As Integer = 0 To Values.Length - 1
                    ' Values bind in order to @p0, @p1 and so on, matching the placeholders in the
                    ' SQL text.
                    Command.Parameters.AddWithValue("@p" & i, Values(i))
                Next
                Connection.Open()
                Dim Table As New DataTable()
                ' The table is filled before the connection is disposed, so callers get data that
                ' no longer needs the connection.
                Table.Load(Command.ExecuteReader())
                Return Table
            End Using
        End Using
    End Function

    Private Shared Function NewID(Sql As String, ParamArray Values() As Object) As Guid
        ' Appends " RETURNING ID" to the insert and takes the first column of the first returned
        ' row as the new key.
        Return CType(Query(Sql & " RETURNING ID", Values).Rows(0)(0), Guid)
    End Function

    Private Shared Function Code() As String
        ' Eight upper-case hex characters from a new Guid. They make codes and names unique, so
        ' tests sharing one database do not see each other's rows.
        Return Guid.NewGuid.ToString("N").Substring(0, 8).ToUpper
    End Function

    ''' <summary>
    ''' A site with two cold stores (the first with a rack), a product group with two products and a
    ''' customer, as the maintenance screens of other parts enter them; names are unique to the test.
    ''' </summary>
    Private Class Stock
        Public ReadOnly SiteName As String = "Site " & Code()
        Public ReadOnly Site, Store1, Store2, Rack, Group, Leek, Onion, Customer As Guid
        Public ReadOnly Store2Name As String = "Chamber 2 " & Code()
        Public ReadOnly LeekCode As String = "LK" & Code(), OnionCode As String = "ON" & Code()
        Public ReadOnly CustomerName As String = "Customer " & Code()

        ''' <summary>
        ''' Insert order follows the keys: the site before its stores, the first store before its
        ''' rack, and the group before its products. Each insert uses a key returned by an earlier
        ''' one.
        ''' </summary>
        Public Sub New()
            Dim By As Guid = Admin().ID
            Site = NewID("INSERT INTO tblSITE (Code, Name, LastModifiedBy) VALUES (@p0, @p1, @p2)", Code(), SiteName, By)
            Store1 = NewID("INSERT INTO tblCOLDSTORE_HEADER (Code, Name, Site) VALUES (@p0, @p1, @p2)", Code(), "Chamber 1 " & Code(), Site)
            Store2 = NewID("INSERT INTO tblCOLDSTORE_HEADER (Code, Name, Site) VALUES (@p0, @p1, @p2)", Code(), Store2Name, Site)
            Rack = NewID("INSERT INTO tblRACK (ColdStore, RackNumber, RackName) VALUES (@p0, 1, 'Rack A')", Store1)
            Group = NewID("INSERT INTO tblPRODUCT_GROUP (GroupCode, Name) VALUES (@p0, @p1)", Code(), "Leeks " & Code())
            Leek = NewID("INSERT INTO tblPRODUCT (ProductCode, Name, ProductGroup, LastModifiedBy) VALUES (@p0, 'Leek 1kg', @p1, @p2)", LeekCode, Group, By)
            Onion = NewID("INSERT INTO tblPRODUCT (ProductCode, Name, ProductGroup, LastModifiedBy) VALUES (@p0, 'Onion 1kg', @p1, @p2)", OnionCode, Group, By)
            Customer = NewID("INSERT INTO tblCUSTOMER (AccountCode, Name) VALUES (@p0, @p1)", Code(), CustomerName)
        End Sub

        ''' <summary>A count as the counting screens save it (no customer is the all-zero Guid).</summary>
        Public Sub Count(Store As Guid, Product As Guid, Customer As Guid, Quantity As Integer, Entered As Date,
                         Optional Recounted As Boolean = False, Optional Commited As Boolean = False, Optional Notes As String = "",
                         Optional DepotDay As String = "", Optional Rack As Guid? = Nothing)
            ' A rack is written only when one is given; otherwise DBNull is stored. EnteredBy is
            ' always the administrator, so Detail shows that user.
            Query("INSERT INTO tblMASS_STOCK_COUNT (ColdStore, Rack, Product, Customer, Quantity, DateEntered, EnteredBy, Recounted, Commited, Notes, DepotDay) " &
                  "VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9, @p10)",
                  Store, If(Rack.HasValue, CObj(Rack.Value), DBNull.Value), Product, Customer, Quantity, Entered, Admin().ID, Recounted, Commited, Notes, DepotDay)
        End Sub
    End Class
#End Region

#Region "View the report"
    <Fact>
    Public Sub SummaryTotalsTheCountsOfTheChosenDateByProductAndCustomer()
        Dim S As New Stock()
        ' Leek for the customer on the counting day: 10 in store 1 plus 5 recounted in store 2.
        ' These should merge into one row of 15 marked Recounted.
        S.Count(S.Store1, S.Leek, S.Customer, 10, CountDay.AddHours(9), Commited:=True)
        S.Count(S.Store2, S.Leek, S.Customer, 5, CountDay.AddHours(10), Recounted:=True, Commited:=True)
        ' The leek count without a customer should stay a row of its own, with Quantity=3 and an
        ' empty Customer.
        S.Count(S.Store1, S.Leek, Guid.Empty, 3, CountDay.AddHours(11), Commited:=True)
        ' The onion count is dated the day before, so the chosen date should leave it out of the
        ' report.
        S.Count(S.Store1, S.Onion, S.Customer, 100, CountDay.AddDays(-1), Commited:=True)
        Dim FirstSite As String = Nothing, Listed As String() = Nothing
        Dim Screens As New Screens()

        Screens.Open(Admin(), Sub(Window)
                                  ' Read before choosing a site, to check which entry the site
                                  ' list offers first.
                                  FirstSite = Find(Of ComboBox)(Window, "cboSite").Text
                                  Choose(Window, "cboSite", S.Site)
                                  Find(Of DateTimePicker)(Window, "dtpDate").Value = CountDay
                                  Listed = Rows(Window, "dgvReport", "Site", "Product Code", "Customer", "Quantity", "Recounted")
                              End Sub)

        Assert.Empty(Screens.Dialogs)
        Assert.Equal(Text("AllSites"), FirstSite)
        Assert.Equal({$"Site={S.SiteName}; Product Code={S.LeekCode}; Customer={S.CustomerName}; Quantity=15; Recounted=True",
                      $"Site={S.SiteName}; Product Code={S.LeekCode}; Customer=; Quantity=3; Recounted=False"}, Listed)
    End Sub

    <Fact>
    Public Sub LiveDataTakesTheCountsNotYetCommitted()
        Dim S As New Stock()
        ' This count is committed, so live data should skip it. The two uncommitted counts, 7 from
        ' yesterday and 4 from today, should both be listed, whatever the date.
        S.Count(S.Store1, S.Leek, S.Customer, 10, Date.Today, Commited:=True)
        S.Count(S.Store1, S.Leek, S.Customer, 7, Date.Today.AddDays(-1))
        S.Count(S.Store2, S.Onion, S.Customer, 4, Date.Today)
        Dim Listed As String() = Nothing, DateLocked As Boolean
        Dim Screens As New Screens()

        Screens.Open(Admin(), Sub(Window)
                                  Choose(Window, "cboSite", S.Site)
                                  Find(Of CheckBox)(Window, "chkLiveData").Checked = True
                                  ' In live mode the date picker is expected to be disabled.
                                  DateLocked = Not Find(Of DateTimePicker)(Window, "dtpDate").Enabled
                                  Listed = Rows(Window, "dgvReport", "Product Code", "Quantity")
                              End Sub)

        Assert.Empty(Screens.Dialogs)
        Assert.True(DateLocked)
        Assert.Equal({$"Product Code={S.LeekCode}; Quantity=7", $"Product Code={S.OnionCode}; Quantity=4"}, Listed)
    End Sub

    <Fact>
    Public Sub DetailListsEachCountOfAColdStoreWithWhoEnteredItAndShowsRecountsOrange()
        Dim S As New Stock()
        ' Only this count has a rack, so it is the only row with a Rack value in Detail.
        S.Count(S.Store1, S.Leek, S.Customer, 10, CountDay, Rack:=S.Rack)
        S.Count(S.Store2, S.Leek, S.Customer, 5, CountDay, Recounted:=True, Notes:="Two trays damaged")
        S.Count(S.Store2, S.Onion, S.Customer, 8, CountDay)
        Dim AllStores As String() = Nothing, OneStore As String() = Nothing, Colours As New List(Of Color)
        Dim EnteredByShown, StoreLockedInSummary As Boolean, StoreAfterSummary As String = Nothing
        Dim Screens As New Screens()

        Screens.Open(Admin(), Sub(Window)
                                  Dim Grid As DataGridView = Find(Of DataGridView)(Window, "dgvReport")
                                  Choose(Window, "cboSite", S.Site)
                                  Find(Of DateTimePicker)(Window, "dtpDate").Value = CountDay
                                  Find(Of RadioButton)(Window, "optReportMode_Detail").Checked = True
                                  AllStores = Rows(Window, "dgvReport", "Rack", "Product Code", "Quantity", "Notes")
                                  ' Limiting to store 2 leaves its two counts: the recounted leek
                                  ' of 5 and the onion of 8.
                                  Choose(Window, "cboColdStore", S.Store2)
                                  OneStore = Rows(Window, "dgvReport", "Cold Store", "Product Code", "Quantity", "Entered By")
                                  EnteredByShown = Grid.Columns("Entered By").Visible
                                  ' The colour is set as each cell is formatted for display.
                                  Dim Formatted As Color
                                  ' The handler captures Formatted and writes the back colour the
                                  ' screen chose for the cell being formatted.
                                  AddHandler Grid.CellFormatting, Sub(sender, e) Formatted = e.CellStyle.BackColor
                                  For Each Row As DataGridViewRow In Grid.Rows
                                      Formatted = Color.Empty
                                      ' Reading FormattedValue raises CellFormatting, which
                                      ' records the colour. With store 2 chosen this gives orange
                                      ' for the recounted leek row only, hence {True, False}.
                                      Dim Shown As Object = Row.Cells("Product Code").FormattedValue
                                      Colours.Add(Formatted)
                                  Next
                                  ' Switching back to Summary should disable the cold store list
                                  ' and reset it to the all-stores entry.
                                  Find(Of RadioButton)(Window, "optReportMode_Summary").Checked = True
                                  StoreLockedInSummary = Not Find(Of ComboBox)(Window, "cboColdStore").Enabled
                                  StoreAfterSummary = Find(Of ComboBox)(Window, "cboColdStore").Text
                              End Sub)

        Assert.Empty(Screens.Dialogs)
        Assert.Equal({$"Rack=Rack A; Product Code={S.LeekCode}; Quantity=10; Notes=",
                      $"Rack=; Product Code={S.LeekCode}; Quantity=5; Notes=Two trays damaged",
                      $"Rack=; Product Code={S.OnionCode}; Quantity=8; Notes="}, AllStores)
        Assert.Equal({$"Cold Store={S.Store2Name}; Product Code={S.LeekCode}; Quantity=5; Entered By=Administrator",
                      $"Cold Store={S.Store2Name}; Product Code={S.OnionCode}; Quantity=8; Entered By=Administrator"}, OneStore)
        Assert.True(EnteredByShown)
        Assert.Equal({True, False}, Colours.Select(Function(C) C = Color.Orange).ToArray())
        Assert.True(StoreLockedInSummary)
        Assert.Equal(Text("AllColdStores"), StoreAfterSummary)
    End Sub

    <Fact>
    Public Sub DepotDayModeTotalsTheCountsOfEachDepotDay()
        Dim S As New Stock()
        ' Counts are totalled per depot day: Mon 10 + 6 = 16, and Tue stays at 4.
        S.Count(S.Store1, S.Leek, S.Customer, 10, CountDay, DepotDay:="Mon")
        S.Count(S.Store2, S.Leek, S.Customer, 6, CountDay, DepotDay:="Mon")
        S.Count(S.Store2, S.Leek, S.Customer, 4, CountDay, DepotDay:="Tue")
        Dim Listed As String() = Nothing
        Dim Screens As New Screens()

        Screens.Open(Admin(), Sub(Window)
                                  Choose(Window, "cboSite", S.Site)
                                  Find(Of DateTimePicker)(Window, "dtpDate").Value = CountDay
                                  Find(Of RadioButton)(Window, "optReportMode_Depot").Checked = True
                                  Listed = Rows(Window, "dgvReport", "Product Code", "Depot Day", "Quantity")
                              End Sub)

        Assert.Empty(Screens.Dialogs)
        Assert.Equal({$"Product Code={S.LeekCode}; Depot Day=Mon; Quantity=16", $"Product Code={S.LeekCode}; Depot Day=Tue; Quantity=4"}, Listed)
    End Sub

    <Fact>
    Public Sub DetailHidesWhoEnteredTheCountsFromUsersWhoAreNotAdministrators()
        Dim S As New Stock()
        S.Count(S.Store1, S.Leek, S.Customer, 10, CountDay)
        Dim Username As String = "Stock." & Code()
        Dim ID As Guid = NewID("INSERT INTO tblUSERS (Username, Name) VALUES (@p0, 'Stock Clerk')", Username)
        ' Gives the new user the Stock role through tblROLES. This user is not an administrator,
        ' so Detail should hide Entered By.
        Query("INSERT INTO tblUSER_ROLES (""user"", Role) SELECT @p0, ID FROM tblROLES WHERE Role = 'Stock'", ID)
        ' Starts True so that the assertion fails if the drive never reaches the column check.
        Dim Listed As String() = Nothing, EnteredByShown As Boolean = True
        Dim Screens As New Screens()

        Screens.Open(New User(Username), Sub(Window)
                                             Choose(Window, "cboSite", S.Site)
                                             Find(Of DateTimePicker)(Window, "dtpDate").Value = CountDay
                                             Find(Of RadioButton)(Window, "optReportMode_Detail").Checked = True
                                             Listed = Rows(Window, "dgvReport", "Product Code", "Quantity")
                                             EnteredByShown = Find(Of DataGridView)(Window, "dgvReport").Columns("Entered By").Visible
                                         End Sub)

        Assert.Empty(Screens.Dialogs)
        Assert.Equal({$"Product Code={S.LeekCode}; Quantity=10"}, Listed)
        Assert.False(EnteredByShown)
    End Sub
#End Region

#Region "Search"
    <Fact>
    Public Sub SearchKeepsTheRowsHoldingTheText()
        Dim S As New Stock()
        S.Count(S.Store1, S.Leek, S.Customer, 10, CountDay)
        S.Count(S.Store1, S.Onion, S.Customer, 8, CountDay)
        Dim Before As String() = Nothing, Found As String() = Nothing
        Dim Screens As New Screens()

        Screens.Open(Admin(), Sub(Window)
                                  Choose(Window, "cboSite", S.Site)
                                  Find(Of DateTimePicker)(Window, "dtpDate").Value = CountDay
                                  ' Both products are listed before the search. Searching for the
                                  ' onion code should keep only the onion row of 8.
                                  Before = Rows(Window, "dgvReport", "Product Code")
                                  ModalDialogs.Type(Window, "txtSearch", S.OnionCode)
                                  ModalDialogs.Press(Window, "cmdSearch")
                                  Found = Rows(Window, "dgvReport", "Product Code", "Quantity")
                              End Sub)

        Assert.Empty(Screens.Dialogs)
        Assert.Equal(2, Before.Length)
        Assert.Equal({$"Product Code={S.OnionCode}; Quantity=8"}, Found)
    End Sub
#End Region

#Region "Export to PDF"
    <Fact>
    Public Sub DetailReportIsExportedToPdfWithTheChosenFilters()
        Dim S As New Stock()
        S.Count(S.Store2, S.Leek, S.Customer, 5, CountDay)
        Dim Pdf As String = IO.Path.Combine(IO.Path.GetTempPath(), "Mass Stock " & S.Site.ToString("N") & ".pdf")
        Dim Offered As String = Nothing
        Dim Screens As New Screens()
        ' Registered before the screen opens, because the timer hands the Save As dialog to this
        ' driver when it appears.
        Screens.Drive("Save As",
            Sub(Dialog)
                ' Finds the file name box by the report's default name prefix and records the
                ' offered name. It then replaces that name with a temporary path named after the
                ' site key.
                Dim Name As ComboBox = Dialog.Controls.OfType(Of ComboBox).Single(Function(c) c.Text.StartsWith(Text("Report_Filename_Detail")))
                Offered = Name.Text
                Name.Text = Pdf
                ' Strips the mnemonic ampersand before comparing the button caption.
                Dialog.Controls.OfType(Of Button).Single(Function(b) b.Text.Replace("&", "") = "Save").PerformClick()
            End Sub)

        Screens.Open(Admin(), Sub(Window)
                                  Choose(Window, "cboSite", S.Site)
                                  Find(Of DateTimePicker)(Window, "dtpDate").Value = CountDay
                                  Find(Of RadioButton)(Window, "optReportMode_Detail").Checked = True
                                  Choose(Window, "cboColdStore", S.Store2)
                                  ModalDialogs.Press(Window, "cmdReport")
                              End Sub)

        Assert.Empty(Screens.Dialogs)
        ' The offered name is the Detail prefix followed by a timestamp in the form yyyy-MM-dd
        ' HH-mm-ss and ".pdf".
        Assert.Matches($"^{Text("Report_Filename_Detail")} \d{{4}}-\d\d-\d\d \d\d-\d\d-\d\d\.pdf$", Offered)
        ' The PDF is read as plain text. The assertions look for the template name and the
        ' parameter values written into it.
        Dim Written As String = IO.File.ReadAllText(Pdf)
        IO.File.Delete(Pdf)
        Assert.Contains("MassStock_Detail.rpt", Written)
        ' The braces are literal. The site key is written between { and }, as are the cold store
        ' key and the others.
        Assert.Contains($"@Site = {{{S.Site}}}", Written)
        Assert.Contains($"@ColdStore = {{{S.Store2}}}", Written)
        ' "Tj" is the PDF text-showing operator. Here it shows that the customer and product group
        ' parameters were written empty, because no filter was chosen.
        Assert.Contains("(@Customer = ) Tj", Written)
        Assert.Contains("(@ProductGroup = ) Tj", Written)
        Assert.Contains($"strSite = {S.SiteName}", Written)
        Assert.Contains($"strColdStore = {S.Store2Name}", Written)
        Assert.Contains($"strCustomer = {Text("AllCustomers")}", Written)
        Assert.Contains("@Date = " & CountDay.ToString(), Written)
    End Sub

    <Fact>
    Public Sub ExportWithoutItsTemplateSaysTheFileIsNotFound()
        Dim Template As String = IO.Path.Combine(IO.Path.GetDirectoryName(GetType(frmMassStock).Assembly.Location), "Reports", "MassStock_SummaryByDepotDay.rpt")
        Dim Aside As String = Template & ".aside"
        Dim Screens As New Screens()
        ' Moves the depot-day template aside so that the export cannot find it.
        IO.File.Move(Template, Aside)
        Try
            Screens.Open(Admin(), Sub(Window)
                                      Find(Of RadioButton)(Window, "optReportMode_Depot").Checked = True
                                      ModalDialogs.Press(Window, "cmdReport")
                                  End Sub)
        Finally
            ' Restored in Finally, so a failing test does not leave the template missing for later
            ' tests.
            IO.File.Move(Aside, Template)
        End Try

        ' The missing template should raise exactly one message. It is recorded as its caption and
        ' body joined by " | ".
        Assert.Single(Screens.Dialogs)
        Assert.StartsWith("404 File not found | The report template cannot be found:", Screens.Dialogs(0))
        Assert.Contains("MassStock_SummaryByDepotDay.rpt", Screens.Dialogs(0))
    End Sub
#End Region

#Region "Comments"
    <Fact>
    Public Sub ViewCommentsListsTheCommentsOfTheCountsOfTheChosenDate()
        Dim S As New Stock()
        Dim Note As String = "Pallet wrap torn " & Code()
        ' Only this count has a note on the counting day. The uncommitted onion count has no note,
        ' and the next day's note falls outside the date, so a single comment should be listed.
        S.Count(S.Store1, S.Leek, S.Customer, 10, CountDay, Notes:=Note, Commited:=True)
        S.Count(S.Store1, S.Onion, S.Customer, 8, CountDay)
        S.Count(S.Store1, S.Onion, S.Customer, 8, CountDay.AddDays(1), Notes:="Next day " & Code())
        Dim Heading As String = Nothing, Listed As String() = Nothing
        Dim Screens As New Screens()
        Screens.Drive(Of frmMassStockComments)(
            Sub(Comments)
                Heading = Find(Of Label)(Comments, "lblCounts").Text
                ' The comments screen lists other sites' counts too. Rows are kept only for this
                ' test's site.
                Listed = Rows(Comments, "dgvComments", "Site", "Product Code", "Comments").Where(Function(R) R.StartsWith($"Site={S.SiteName};")).ToArray()
                ' The driver closes the comments window itself, so it is not also recorded as an
                ' unexpected dialog.
                Comments.Close()
            End Sub)

        Screens.Open(Admin(), Sub(Window)
                                  Find(Of DateTimePicker)(Window, "dtpDate").Value = CountDay
                                  ModalDialogs.Press(Window, "cmdViewComments")
                              End Sub)

        Assert.Empty(Screens.Dialogs)
        ' The heading is the Comments_Date resource formatted with the chosen day.
        Assert.Equal(String.Format(Text("Comments_Date"), CountDay), Heading)
        Assert.Equal({$"Site={S.SiteName}; Product Code={S.LeekCode}; Comments={Note}"}, Listed)
    End Sub
#End Region

End Class
