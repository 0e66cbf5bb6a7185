' Drives the loading-bay screens end to end against the test database. Each test seeds its own
' rows through the data classes or raw SQL, then calls ScreenDialogs.Run with a factory for the
' screen, a driver that works the open window and closes it, and the ShowDialog call with the
' administrator. Detail forms that a screen's buttons open are driven by delegates registered in
' Dialogs.Drivers under the form's name, so they are set before Run. Grid columns are copied out
' inside the driver and asserted after Run returns, together with the stored rows. Dialogs.Dialogs
' holds the message boxes seen, which the asserts read as "title | text".
Imports Loading_Display

''' <summary>
''' Jobs of 032_LoadingDisplay, driven through its three screens as the start opens them
''' (New frmLoading_Bays().Show(User), New frmLoading_Bay_Postings().Show(User),
''' New frmLoading_Bay_Office().Show(User)); their detail dialogs open from there.
''' </summary>
Public Class LoadingDisplayTests

    ''' <summary>The start points the data layer at the database before it makes a screen.</summary>
    Public Sub New()
        ' xUnit builds a new instance for every test, so this runs before each one and every
        ' helper and screen sees a connected data layer.
        TestDatabase.Connect()
    End Sub

    ''' <summary>
    ''' Builds the administrator by username on each call; its ID is what the tests compare with
    ''' LastModifiedBy.
    ''' </summary>
    Private Shared Function Admin() As DalviTra.User
        Return New DalviTra.User(TestDatabase.AdminUsername)
    End Function

    ''' <summary>
    ''' Eight upper-case hex digits from a new GUID. They are appended to names so each test's bays
    ''' and customers differ from every other test's, and a lower-cased search term then differs in
    ''' case from the stored name.
    ''' </summary>
    Private Shared Function Unique() As String
        Return Guid.NewGuid().ToString("N").Substring(0, 8).ToUpper()
    End Function

    Private Shared Function Sql(Statement As String, ParamArray Values() As Object) As Object
        Using Connection As New SqlClient.SqlConnection(DalviTra.Database_Connection.ConnectionString)
            Using Command As New SqlClient.SqlCommand(Statement, Connection)
                For i As Integer = 0 To Values.Length - 1
                    Command.Parameters.AddWithValue("@p" & i, If(Values(i), DBNull.Value))
                Next
                Connection.Open()
                Return Command.ExecuteScalar()
            End Using
        End Using
    End Function

    ''' <summary>A bay number the details screen can take (1 to 100) that no bay holds yet.</summary>
    Private Shared Function FreeBayNo() As Integer
        Dim Used = DalviTra.External.Loading_Bay.List(False).Rows.Cast(Of DataRow).Select(Function(Row) CInt(Row("Bay No"))).ToList()
        ' Gives the lowest number from 1 to 100 not in Used. For example, if the listed bays hold
        ' 1, 2 and 4, the result is 3; if every number up to 100 is taken, First throws
        ' InvalidOperationException.
        Return Enumerable.Range(1, 100).First(Function(Number) Not Used.Contains(Number))
    End Function

    Private Shared Function AddBay(Name As String, Active As Boolean) As DalviTra.External.Loading_Bay
        ' The number is picked just before the save, so the bay gets a number that was free at
        ' that moment.
        Dim Bay As New DalviTra.External.Loading_Bay() With {.Name = Name, .BayNo = FreeBayNo(), .Active = Active, .LastModifiedBy = Admin().ID}
        Bay.Save()
        Return Bay
    End Function

    ''' <summary>A customer with one depot, both named after Name.</summary>
    Private Shared Function AddCustomer(Name As String, ByRef Depot As Guid) As Guid
        Dim Customer As Guid = CType(Sql("INSERT INTO tblCUSTOMER (AccountCode, Name) VALUES (@p0, @p0) RETURNING ID", Name), Guid)
        ' Depot is ByRef, so the caller gets the depot's ID as well as the customer's. The depot's
        ' code and name are both "Depot " & Name, which the edit test expects the depot combo to
        ' show.
        Depot = CType(Sql("INSERT INTO tblCUSTOMER_DEPOT (CustomerID, DepotCode, Name, LastModifiedBy) VALUES (@p0, @p1, @p1, @p2) RETURNING ID",
                          Customer, "Depot " & Name, Admin().ID), Guid)
        Return Customer
    End Function

    Private Shared Function AddPosting(Bay As Guid, Customer As Guid, Depot As Guid, Instructions As String) As DalviTra.External.Loading_Bay_Posting
        ' Only the first customer, depot and instruction line are filled; the other lines are
        ' empty strings. The instruction date is today and the delivery date tomorrow, so the
        ' posting falls on the day the postings screen opens on.
        Dim Posting As New DalviTra.External.Loading_Bay_Posting() With {
            .Bay = Bay, .Customer1 = Customer, .Depot1 = Depot, .Instructions1 = Instructions, .Instructions2 = "",
            .Instructions3 = "", .Instructions4 = "", .DateOfInstruction = Date.Today, .DepotDeliveryDate = Date.Today.AddDays(1),
            .LastModifiedBy = Admin().ID}
        Posting.Save()
        Return Posting
    End Function

    Private Shared Function Grid(Window As Form, Name As String) As DataGridView
        ' Searches nested containers too; Single throws unless exactly one control has the name,
        ' and the cast throws if that control is not a grid.
        Return DirectCast(Window.Controls.Find(Name, True).Single(), DataGridView)
    End Function

    Private Shared Function Column(Window As Form, GridName As String, ColumnName As String) As List(Of String)
        ' Reads one column as text for every grid row, turning DBNull into an empty string. Every
        ' row still yields an entry, so lists read from the same grid stay aligned by index.
        Return Grid(Window, GridName).Rows.Cast(Of DataGridViewRow).Select(Function(Row) If(Row.Cells(ColumnName).Value Is DBNull.Value, "", CStr(Row.Cells(ColumnName).Value))).ToList()
    End Function

    Private Shared Sub SelectRow(Window As Form, GridName As String, ColumnName As String, Value As String)
        Dim Rows = Grid(Window, GridName).Rows.Cast(Of DataGridViewRow)
        ' Setting CurrentCell moves the grid's selection as a click would, so a following Edit or
        ' Clear acts on that row; First throws if no row holds Value.
        Grid(Window, GridName).CurrentCell = Rows.First(Function(R) CStr(R.Cells(ColumnName).Value) = Value).Cells(ColumnName)
    End Sub

    Private Shared Sub Tick(Window As Form, Name As String, Checked As Boolean)
        Dim Box = Window.Controls.Find(Name, True).Single()
        ' Radio buttons and check boxes both take Checked, so one helper serves filters such as
        ' chkEnabled and options such as optAudit; any other control type makes the cast throw.
        If TypeOf Box Is RadioButton Then DirectCast(Box, RadioButton).Checked = Checked Else DirectCast(Box, CheckBox).Checked = Checked
    End Sub

    Private Shared Function Combo(Window As Form, Name As String) As ComboBox
        Return DirectCast(Window.Controls.Find(Name, True).Single(), ComboBox)
    End Function

    Private Shared Function Postings(Bay As Guid) As Long
        ' Counts every stored posting for the bay, replaced and clearing ones included; CLng turns
        ' the scalar into a Long whatever integer type the count comes back as.
        Return CLng(Sql("SELECT count(*) FROM tblLOADING_BAY_POSTING WHERE Bay = @p0", Bay))
    End Function

    <Fact>
    Public Sub BayListShowsActiveBaysAllOnRequestAndFiltersBySearch()
        Dim Active As String = "Bay " & Unique(), Inactive As String = "Bay " & Unique()
        AddBay(Active, True)
        AddBay(Inactive, False)
        Dim ActiveOnly, All, Found As List(Of String)
        Dim Dialogs As New ScreenDialogs()
        Dialogs.Run(Function() New frmLoading_Bays(),
                    Sub(Window)
                        ' Read as the screen first opens, before any filter is touched, so this is
                        ' the default list: it must hold the active bay and not the inactive one.
                        ActiveOnly = Column(Window, "dgBays", "Name")
                        ' Unticking chkEnabled makes the grid list inactive bays too.
                        Tick(Window, "chkEnabled", False)
                        All = Column(Window, "dgBays", "Name")
                        ' The term is lower case and the stored suffix upper case, so a match
                        ' shows the search ignores case. Found must be exactly the inactive bay,
                        ' since its suffix is unique.
                        ModalDialogs.Type(Window, "txtSearch", Inactive.ToLower())
                        ModalDialogs.Press(Window, "cmdSearch")
                        Found = Column(Window, "dgBays", "Name")
                        Window.Close()
                    End Sub,
                    Sub(Window) Window.ShowDialog(Admin()))

        ' No message box may appear while the list is browsed and searched.
        Assert.Empty(Dialogs.Dialogs)
        Assert.Contains(Active, ActiveOnly)
        Assert.DoesNotContain(Inactive, ActiveOnly)
        Assert.Contains(Inactive, All)
        Assert.Equal({Inactive}, Found)
    End Sub

    <Fact>
    Public Sub NewBayIsSavedAndListed()
        Dim Name As String = "Bay " & Unique()
        ' Picked before the form opens; it stays free because nothing else in this test adds a bay
        ' in between.
        Dim Number As Integer = FreeBayNo()
        Dim Listed As List(Of String)
        Dim Dialogs As New ScreenDialogs()
        ' Registered before Run, so it drives frmLoading_Bay_Details when cmdNew opens it; its
        ' work happens inside the Press call on cmdNew.
        Dialogs.Drivers("frmLoading_Bay_Details") =
            Sub(Details)
                ModalDialogs.Type(Details, "txtBayName", Name)
                ' The bay number box is a NumericUpDown, so the number is set through Value rather
                ' than typed.
                DirectCast(Details.Controls.Find("numBay__Number", True).Single(), NumericUpDown).Value = Number
                ModalDialogs.Press(Details, "cmdSave")
            End Sub
        Dialogs.Run(Function() New frmLoading_Bays(),
                    Sub(Window)
                        ModalDialogs.Press(Window, "cmdNew")
                        ' Read after Press returns, when the details form has closed, so it shows
                        ' the grid as reloaded after the save.
                        Listed = Column(Window, "dgBays", "Name")
                        Window.Close()
                    End Sub,
                    Sub(Window) Window.ShowDialog(Admin()))

        Assert.Empty(Dialogs.Dialogs)
        Assert.Contains(Name, Listed)
        ' The unique suffix makes the DataTable filter match exactly one row, which Single
        ' requires.
        Dim Row As DataRow = DalviTra.External.Loading_Bay.List(False).Select("Name = '" & Name & "'").Single()
        Dim Saved As New DalviTra.External.Loading_Bay(CType(Row("ID"), Guid))
        Assert.Equal(Number, Saved.BayNo)
        Assert.True(Saved.Active)
        ' The form stamps the user passed to ShowDialog, here the administrator, as the last
        ' modifier.
        Assert.Equal(Admin().ID, Saved.LastModifiedBy)
    End Sub

    <Fact>
    Public Sub EditedBayIsSavedAndLeavesTheActiveList()
        Dim Name As String = "Bay " & Unique(), Renamed As String = "Bay " & Unique()
        Dim Bay As DalviTra.External.Loading_Bay = AddBay(Name, True)
        Dim LoadedName As String = Nothing
        Dim LoadedNumber As Decimal
        Dim Listed As List(Of String)
        Dim Dialogs As New ScreenDialogs()
        Dialogs.Drivers("frmLoading_Bay_Details") =
            Sub(Details)
                ' Read before anything is typed, to check that the form loads the selected bay's
                ' stored name and number.
                LoadedName = Details.Controls.Find("txtBayName", True).Single().Text
                LoadedNumber = DirectCast(Details.Controls.Find("numBay__Number", True).Single(), NumericUpDown).Value
                ModalDialogs.Type(Details, "txtBayName", Renamed)
                ' Unticking chkActive while renaming makes the save both rename and deactivate the
                ' bay.
                Tick(Details, "chkActive", False)
                ModalDialogs.Press(Details, "cmdSave")
            End Sub
        Dialogs.Run(Function() New frmLoading_Bays(),
                    Sub(Window)
                        ' Selects the seeded bay so that cmdEdit opens the details form on it.
                        SelectRow(Window, "dgBays", "Name", Name)
                        ModalDialogs.Press(Window, "cmdEdit")
                        Listed = Column(Window, "dgBays", "Name")
                        Window.Close()
                    End Sub,
                    Sub(Window) Window.ShowDialog(Admin()))

        Assert.Empty(Dialogs.Dialogs)
        Assert.Equal(Name, LoadedName)
        ' NumericUpDown.Value is a Decimal, hence the CDec on the stored number.
        Assert.Equal(CDec(Bay.BayNo), LoadedNumber)
        ' The renamed bay is now inactive, so the default active-only list leaves it out.
        Assert.DoesNotContain(Renamed, Listed)
        Dim Saved As New DalviTra.External.Loading_Bay(Bay.ID)
        Assert.Equal(Renamed, Saved.Name)
        Assert.False(Saved.Active)
    End Sub

    <Fact>
    Public Sub DuplicateBayNumberIsRefused()
        ' The existing bay is inactive, yet its number must still block the new bay, so the rule
        ' covers inactive bays too.
        Dim Existing As DalviTra.External.Loading_Bay = AddBay("Bay " & Unique(), False)
        Dim Name As String = "Bay " & Unique()
        Dim Dialogs As New ScreenDialogs()
        Dialogs.Drivers("frmLoading_Bay_Details") =
            Sub(Details)
                ModalDialogs.Type(Details, "txtBayName", Name)
                DirectCast(Details.Controls.Find("numBay__Number", True).Single(), NumericUpDown).Value = Existing.BayNo
                ModalDialogs.Press(Details, "cmdSave")
                ' After the refusal the form stays open, so Cancel closes it and lets the Press on
                ' cmdNew return.
                ModalDialogs.Press(Details, "cmdCancel")
            End Sub
        Dialogs.Run(Function() New frmLoading_Bays(),
                    Sub(Window)
                        ModalDialogs.Press(Window, "cmdNew")
                        Window.Close()
                    End Sub,
                    Sub(Window) Window.ShowDialog(Admin()))

        ' The refusal is the only message shown.
        Assert.Single(Dialogs.Dialogs)
        Assert.Contains("This loading bay already exists", Dialogs.Dialogs(0))
        ' Nothing was saved under the new name.
        Assert.Empty(DalviTra.External.Loading_Bay.List(False).Select("Name = '" & Name & "'"))
    End Sub

    <Fact>
    Public Sub NewPostingIsSavedAndListedForToday()
        Dim BayName As String = "Bay " & Unique(), CustomerName As String = "Customer " & Unique()
        Dim Bay As DalviTra.External.Loading_Bay = AddBay(BayName, True)
        Dim Depot As Guid
        Dim Customer As Guid = AddCustomer(CustomerName, Depot)
        Dim Bays, Customers As List(Of String)
        Dim Dialogs As New ScreenDialogs()
        Dialogs.Drivers("frmLoading_Bay_Posting_Details") =
            Sub(Details)
                ' Choosing by SelectedValue works because the combos are bound with IDs as their
                ' values.
                Combo(Details, "cboBay").SelectedValue = Bay.ID
                Combo(Details, "cboCustomer1").SelectedValue = Customer
                ModalDialogs.Type(Details, "txtInstructions1", "Load first")
                ModalDialogs.Press(Details, "cmdSave")
            End Sub
        Dialogs.Run(Function() New frmLoading_Bay_Postings(),
                    Sub(Window)
                        ' Ticking chkActiveOnly limits the grid read afterwards to postings in
                        ' force.
                        Tick(Window, "chkActiveOnly", True)
                        ModalDialogs.Press(Window, "cmdNew")
                        ' Bays and Customers come from the same grid rows, so index i in one
                        ' matches index i in the other.
                        Bays = Column(Window, "dgBayPostings", "Bay")
                        Customers = Column(Window, "dgBayPostings", "Customer 1")
                        Window.Close()
                    End Sub,
                    Sub(Window) Window.ShowDialog(Admin()))

        Assert.Empty(Dialogs.Dialogs)
        ' IndexOf finds the new bay's row and the same index picks its customer; if the bay were
        ' missing, -1 would make the indexer throw and fail the test.
        Assert.Equal(CustomerName, Customers(Bays.IndexOf(BayName)))
        ' The bay is new to this test, so its only posting is the one just saved.
        Dim ID As Guid = CType(Sql("SELECT ID FROM tblLOADING_BAY_POSTING WHERE Bay = @p0", Bay.ID), Guid)
        Dim Saved As New DalviTra.External.Loading_Bay_Posting(ID)
        Assert.Equal(Customer, Saved.Customer1)
        ' The driver picked no depot, so the form itself must have filled Depot1 with the
        ' customer's only depot.
        Assert.Equal(Depot, Saved.Depot1)
        ' The second customer was never set and reads back as Guid.Empty.
        Assert.Equal(Guid.Empty, Saved.Customer2)
        Assert.Equal("Load first", Saved.Instructions1)
        ' .Date drops any time of day that was stored with the instruction date.
        Assert.Equal(Date.Today, Saved.DateOfInstruction.Date)
        Assert.Equal(Admin().ID, Saved.LastModifiedBy)
    End Sub

    <Fact>
    Public Sub PostingInThePastIsRefused()
        Dim Bay As DalviTra.External.Loading_Bay = AddBay("Bay " & Unique(), True)
        Dim Depot As Guid
        Dim Customer As Guid = AddCustomer("Customer " & Unique(), Depot)
        Dim Dialogs As New ScreenDialogs()
        Dialogs.Drivers("frmLoading_Bay_Posting_Details") =
            Sub(Details)
                Combo(Details, "cboBay").SelectedValue = Bay.ID
                Combo(Details, "cboCustomer1").SelectedValue = Customer
                ' An instruction date of yesterday must make the save refuse.
                DirectCast(Details.Controls.Find("dtpDateOfInstruction", True).Single(), DateTimePicker).Value = Date.Today.AddDays(-1)
                ModalDialogs.Press(Details, "cmdSave")
                ModalDialogs.Press(Details, "cmdCancel")
            End Sub
        Dialogs.Run(Function() New frmLoading_Bay_Postings(),
                    Sub(Window)
                        ModalDialogs.Press(Window, "cmdNew")
                        Window.Close()
                    End Sub,
                    Sub(Window) Window.ShowDialog(Admin()))

        ' Exactly one message is shown, the refusal, with its title before the bar.
        Assert.Equal({"Out of date | The instruction date and the depot delivery date cannot be before today."}, Dialogs.Dialogs)
        ' Nothing was stored for the bay.
        Assert.Equal(0L, Postings(Bay.ID))
    End Sub

    <Fact>
    Public Sub EditedPostingReplacesTheOneInForce()
        Dim BayName As String = "Bay " & Unique()
        Dim Bay As DalviTra.External.Loading_Bay = AddBay(BayName, True)
        Dim Depot As Guid
        Dim CustomerName As String = "Customer " & Unique()
        Dim Customer As Guid = AddCustomer(CustomerName, Depot)
        ' The seeded posting is the one in force, and Edit opens it.
        AddPosting(Bay.ID, Customer, Depot, "Old instructions")
        Dim LoadedCustomer As String = Nothing, LoadedDepot As String = Nothing, LoadedText As String = Nothing
        Dim Instructions As List(Of String)
        Dim Dialogs As New ScreenDialogs()
        Dialogs.Drivers("frmLoading_Bay_Posting_Details") =
            Sub(Details)
                ' Read before typing, to check that the form shows the posting in force: its
                ' customer, its depot and its first instruction line.
                LoadedCustomer = Combo(Details, "cboCustomer1").Text
                LoadedDepot = Combo(Details, "cboDepot1").Text
                LoadedText = Details.Controls.Find("txtInstructions1", True).Single().Text
                ModalDialogs.Type(Details, "txtInstructions1", "New instructions")
                ModalDialogs.Press(Details, "cmdSave")
            End Sub
        Dialogs.Run(Function() New frmLoading_Bay_Postings(),
                    Sub(Window)
                        Tick(Window, "chkActiveOnly", True)
                        ' Rows are picked by bay name, which is unique to this test.
                        SelectRow(Window, "dgBayPostings", "Bay", BayName)
                        ModalDialogs.Press(Window, "cmdEdit")
                        Dim Bays = Column(Window, "dgBayPostings", "Bay")
                        ' The indexed Where pairs each Instructions 1 entry with the Bays entry of
                        ' the same row and keeps only this bay's rows. A single entry with the new
                        ' text shows that the old posting left the in-force list.
                        Instructions = Column(Window, "dgBayPostings", "Instructions 1").Where(Function(Text, i) Bays(i) = BayName).ToList()
                        Window.Close()
                    End Sub,
                    Sub(Window) Window.ShowDialog(Admin()))

        Assert.Empty(Dialogs.Dialogs)
        Assert.Equal(CustomerName, LoadedCustomer)
        Assert.Equal("Depot " & CustomerName, LoadedDepot)
        Assert.Equal("Old instructions", LoadedText)
        Assert.Equal({"New instructions"}, Instructions)
        ' Two rows are stored: the edit saves a new posting in place of the old one rather than
        ' overwriting it.
        Assert.Equal(2L, Postings(Bay.ID))
    End Sub

    <Fact>
    Public Sub ClearedBayLeavesTheActiveListAndStaysInTheDaysPostings()
        Dim BayName As String = "Bay " & Unique()
        Dim Bay As DalviTra.External.Loading_Bay = AddBay(BayName, True)
        Dim Depot As Guid
        Dim Customer As Guid = AddCustomer("Customer " & Unique(), Depot)
        AddPosting(Bay.ID, Customer, Depot, "To clear")
        Dim ActiveAfter, AllAfter As List(Of String)
        Dim Dialogs As New ScreenDialogs()
        Dialogs.Run(Function() New frmLoading_Bay_Postings(),
                    Sub(Window)
                        Tick(Window, "chkActiveOnly", True)
                        SelectRow(Window, "dgBayPostings", "Bay", BayName)
                        ' Clears the selected bay's line; the asserts below show this adds a
                        ' posting with no customer.
                        ModalDialogs.Press(Window, "cmdClearLine")
                        ActiveAfter = Column(Window, "dgBayPostings", "Bay")
                        ' Unticking shows every posting of the day, not only those in force.
                        Tick(Window, "chkActiveOnly", False)
                        AllAfter = Column(Window, "dgBayPostings", "Bay")
                        Window.Close()
                    End Sub,
                    Sub(Window) Window.ShowDialog(Admin()))

        Assert.Empty(Dialogs.Dialogs)
        Assert.DoesNotContain(BayName, ActiveAfter)
        ' Both the seeded posting and the clearing one are listed for the day.
        Assert.Equal(2, AllAfter.Where(Function(Name) Name = BayName).Count())
        ' The clearing posting is stored with Customer1 empty.
        Assert.Equal(1L, CLng(Sql("SELECT count(*) FROM tblLOADING_BAY_POSTING WHERE Bay = @p0 AND Customer1 IS NULL", Bay.ID)))
    End Sub

    <Fact>
    Public Sub PastDaysCannotBeEdited()
        Dim EditOpenToday, EditOpenYesterday As Boolean
        Dim Dialogs As New ScreenDialogs()
        Dialogs.Run(Function() New frmLoading_Bay_Postings(),
                    Sub(Window)
                        ' Read as the screen opens, when its date is the one it starts on, which
                        ' must leave Edit enabled.
                        EditOpenToday = Window.Controls.Find("cmdEdit", True).Single().Enabled
                        ' Moving the instruction date picker (named as it stands) to yesterday
                        ' must disable cmdEdit.
                        DirectCast(Window.Controls.Find("dtpInstuctionDate", True).Single(), DateTimePicker).Value = Date.Today.AddDays(-1)
                        EditOpenYesterday = Window.Controls.Find("cmdEdit", True).Single().Enabled
                        Window.Close()
                    End Sub,
                    Sub(Window) Window.ShowDialog(Admin()))

        Assert.Empty(Dialogs.Dialogs)
        Assert.True(EditOpenToday)
        Assert.False(EditOpenYesterday)
    End Sub

    <Fact>
    Public Sub OfficeShowsPostingsInForceTheAuditAndAPostingReadOnly()
        Dim BayName As String = "Bay " & Unique(), OtherBay As String = "Bay " & Unique()
        Dim Bay As DalviTra.External.Loading_Bay = AddBay(BayName, True)
        Dim Other As DalviTra.External.Loading_Bay = AddBay(OtherBay, True)
        Dim Depot As Guid
        Dim CustomerName As String = "Customer " & Unique()
        Dim Customer As Guid = AddCustomer(CustomerName, Depot)
        AddPosting(Bay.ID, Customer, Depot, "First")
        AddPosting(Bay.ID, Customer, Depot, "Second")
        AddPosting(Other.ID, Customer, Depot, "Elsewhere")
        Dim AllBays, Active, Audit As List(Of String)
        Dim ShownText As String = Nothing, ShownCustomer As String = Nothing
        Dim SaveOpen As Boolean = True
        Dim Dialogs As New ScreenDialogs()
        Dialogs.Drivers("frmLoading_Bay_Posting_Details") =
            Sub(Details)
                ' Read from the details form that the double-click opens, then Cancel closes it.
                ShownText = Details.Controls.Find("txtInstructions1", True).Single().Text
                ShownCustomer = Combo(Details, "cboCustomer1").Text
                SaveOpen = Details.Controls.Find("cmdSave", True).Single().Enabled
                ModalDialogs.Press(Details, "cmdCancel")
            End Sub
        Dialogs.Run(Function() New frmLoading_Bay_Office(),
                    Sub(Window)
                        ' Read before a bay is chosen, so both test bays must be listed.
                        AllBays = Column(Window, "dgBayPosting", "Bay")
                        ' Choosing a bay narrows the grid to that bay's postings.
                        Combo(Window, "cboBay").SelectedValue = Bay.ID
                        ' Only the newest posting, Second, is in force.
                        Active = Column(Window, "dgBayPosting", "Instructions 1")
                        ' optAudit switches the grid to the bay's history, newest first.
                        Tick(Window, "optAudit", True)
                        Audit = Column(Window, "dgBayPosting", "Instructions 1")
                        Dim Posted As DataGridView = Grid(Window, "dgBayPosting")
                        ' Row 0 of the audit view is the newest posting.
                        Posted.CurrentCell = Posted.Rows(0).Cells("Bay")
                        ' OnCellDoubleClick is protected, so it is invoked through reflection,
                        ' raising the grid's CellDoubleClick as a user's double-click would; that
                        ' opens the posting's details form driven above.
                        GetType(DataGridView).GetMethod("OnCellDoubleClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).
                            Invoke(Posted, {New DataGridViewCellEventArgs(Posted.Columns("Bay").Index, 0)})
                        Window.Close()
                    End Sub,
                    Sub(Window) Window.ShowDialog(Admin()))

        Assert.Empty(Dialogs.Dialogs)
        Assert.Contains(BayName, AllBays)
        Assert.Contains(OtherBay, AllBays)
        Assert.Equal({"Second"}, Active)
        Assert.Equal({"Second", "First"}, Audit)
        Assert.Equal("Second", ShownText)
        Assert.Equal(CustomerName, ShownCustomer)
        ' The posting opened from the office screen is read-only: Save is disabled.
        Assert.False(SaveOpen)
    End Sub
End Class
