' Tests the marketing-organisation screen and its lists of codes against the test database. Rows
' are seeded with parameterised SQL through Query and Insert, and the screen is opened through
' OpenScreen. The forms it opens are driven by delegates keyed by form name in Dialogs.Drivers,
' and confirmation prompts take their answers from Dialogs.Answers in order. Every message shown
' is read back from Dialogs.Dialogs as "title | text". MapThroughScreens runs the shared add, edit
' and delete path for each of the six lists and asserts what they have in common, leaving each
' test to check its own title, messages and filtering. OpenFromMenu covers the access checks the
' screen makes as it loads.
Imports System.Data.SqlClient
Imports Marketing_Organisation

''' <summary>
''' Jobs of 049_MarketingOrganisation, driven through frmMarketing_Organisation as the start opens it
''' (New frmMarketing_Organisation().Show(User), which shows it modally). Its buttons open the
''' organisation's details and its lists of codes for products, trays, pallets, customers, depots and
''' hauliers; each list opens its own details form.
''' </summary>
Public Class MarketingOrganisationTests

    ''' <summary>The start points the data layer at the database before it makes a screen.</summary>
    Public Sub New()
        ' xUnit builds a fresh instance per test, so the connection is set before each one.
        TestDatabase.Connect()
    End Sub

    Private Shared Function Admin() As DalviTra.User
        ' A fresh administrator object on each call; its ID stamps LastModifiedBy on seeded rows.
        Return New DalviTra.User(TestDatabase.AdminUsername)
    End Function

    ''' <summary>A code no other test uses.</summary>
    Private Shared Function NewCode(Prefix As String) As String
        ' For example, NewCode("MO") gives "MO" followed by eight upper-case hex digits; the
        ' prefix tells the record kinds apart in the grids.
        Return Prefix & Guid.NewGuid().ToString("N").Substring(0, 8).ToUpper()
    End Function

    ''' <summary>Runs SQL against the test database; values are passed as @p0, @p1, ...</summary>
    Private Shared Function Query(Sql As String, ParamArray Values() As Object) As DataTable
        ' Each call opens and closes its own connection; values bind by position as @p0, @p1 and
        ' so on.
        Using Connection As New SqlConnection(DalviTra.Database_Connection.ConnectionString)
            Using Command As New SqlCommand(Sql, Connection)
                For i As Integer = 0 To Values.Length - 1
                    Command.Parameters.AddWithValue("@p" & i, Values(i))
                Next
                Connection.Open()
                Dim Table As New DataTable()
                ' Loading the reader gives an empty table for an INSERT, so one helper serves both
                ' queries and inserts.
                Table.Load(Command.ExecuteReader())
                Return Table
            End Using
        End Using
    End Function

    ''' <summary>Inserts a row whose new ID is @p0 and the given values @p1, @p2, ...; returns the ID.</summary>
    Private Shared Function Insert(Sql As String, ParamArray Values() As Object) As Guid
        ' The ID is made here rather than by the database, so it can be returned without reading
        ' it back.
        Dim ID As Guid = Guid.NewGuid()
        ' The new ID goes in front of the values, so it binds to @p0 and Values(0) to @p1. For
        ' example, Insert(sql, "X") binds @p0 to the ID and @p1 to "X".
        Query(Sql, New Object() {ID}.Concat(Values).ToArray())
        Return ID
    End Function

    Private Shared Function AddOrganisation(Name As String) As Guid
        ' Fills every setting with fixed values, which EditedOrganisationIsShownAndSaved expects
        ' the details form to show back in the same order.
        Return Insert("INSERT INTO tblMARKETING_ORG (ID, Name, XMLRoot, DespatchXML, InternalEmailAddressNotification, " &
                      "FTPServerAddressInbound, FTPUserNameInbound, FTPPasswordInbound, FTPDirectoryDownloadOrders, " &
                      "FTPServerAddressOutbound, FTPUserNameOutbound, FTPPasswordOutbound, FTPDirectoryUploadDespatch) " &
                      "VALUES (@p0, @p1, 'Despatch', true, 'sales@example.test', '127.0.0.1', 'orders', 'in-pw', '/orders', " &
                      "'127.0.0.1', 'despatch', 'out-pw', '/despatch')", Name)
    End Function

    Private Shared Function AddGroup(Name As String) As Guid
        ' GroupCode and Name both take the one value.
        Return Insert("INSERT INTO tblPRODUCT_GROUP (ID, GroupCode, Name) VALUES (@p0, @p1, @p1)", Name)
    End Function

    Private Shared Function AddProduct(Group As Guid, Code As String) As Guid
        ' The name is "Product " & Code, which the product details form's title is expected to
        ' show.
        Return Insert("INSERT INTO tblPRODUCT (ID, ProductCode, Name, ProductGroup, Finished, LastModifiedBy) VALUES (@p0, @p1, @p2, @p3, true, @p4)",
                      Code, "Product " & Code, Group, Admin().ID)
    End Function

    Private Shared Function AddCustomer(Code As String) As Guid
        Return Insert("INSERT INTO tblCUSTOMER (ID, AccountCode, Name) VALUES (@p0, @p1, @p2)", Code, "Customer " & Code)
    End Function

    Private Shared Function AddDepot(Customer As Guid, Code As String) As Guid
        Return Insert("INSERT INTO tblCUSTOMER_DEPOT (ID, CustomerID, DepotCode, Name, LastModifiedBy) VALUES (@p0, @p1, @p2, @p3, @p4)",
                      Customer, Code, "Depot " & Code, Admin().ID)
    End Function

    Private Shared Function AddTray(Code As String) As Guid
        Return Insert("INSERT INTO tblTRAY_TYPE (ID, Code, LastModifiedBy) VALUES (@p0, @p1, @p2)", Code, Admin().ID)
    End Function

    Private Shared Function AddPallet(Code As String) As Guid
        Return Insert("INSERT INTO tblPALLET_TYPE (ID, Name, LastModifiedBy) VALUES (@p0, @p1, @p2)", Code, Admin().ID)
    End Function

    Private Shared Function AddHaulier(Code As String) As Guid
        ' Stored as a supplier with Haulier set to true.
        Return Insert("INSERT INTO tblSUPPLIER (ID, Code, Name, Haulier) VALUES (@p0, @p1, @p2, true)", Code, "Haulier " & Code)
    End Function

    Private Shared Function OrganisationID(Name As String) As Guid
        ' Rows(0) throws when no organisation has the name.
        Return CType(Query("SELECT ID FROM tblMARKETING_ORG WHERE Name = @p0", Name).Rows(0)(0), Guid)
    End Function

    Private Shared Function Count(Table As String) As Integer
        ' The table name is joined into the SQL rather than bound, since a parameter cannot name a
        ' table; callers pass a fixed name.
        Return CInt(Query("SELECT count(*) FROM " & Table).Rows(0)(0))
    End Function

    Private Shared Function Find(Of T As Control)(Window As Form, Name As String) As T
        ' Searches nested controls; Single throws unless exactly one control matches, and the cast
        ' throws on the wrong type.
        Return DirectCast(Window.Controls.Find(Name, True).Single(), T)
    End Function

    Private Shared Function Column(Window As Form, GridName As String, ColumnName As String) As List(Of String)
        ' Each row's cell as text through CStr, in grid order.
        Return Find(Of DataGridView)(Window, GridName).Rows.Cast(Of DataGridViewRow).Select(Function(Row) CStr(Row.Cells(ColumnName).Value)).ToList()
    End Function

    Private Shared Sub SelectRow(Window As Form, GridName As String, ColumnName As String, Value As String)
        Dim Grid = Find(Of DataGridView)(Window, GridName)
        ' Single throws if no row or more than one row holds Value, so a duplicate fails the test
        ' instead of one being picked at random.
        Grid.CurrentCell = Grid.Rows.Cast(Of DataGridViewRow).Single(Function(Row) CStr(Row.Cells(ColumnName).Value) = Value).Cells(ColumnName)
    End Sub

    Private Shared Sub Pick(Window As Form, ComboName As String, Value As Guid)
        ' Setting SelectedValue picks the item by ID, since the combos are bound to IDs.
        Find(Of ComboBox)(Window, ComboName).SelectedValue = Value
    End Sub

    ''' <summary>Opens the screen as the start's menu does and drives it; the screen is closed afterwards.</summary>
    Private Shared Sub OpenScreen(Dialogs As ScreenDialogs, Drive As Action(Of frmMarketing_Organisation))
        ' Show is given the administrator, as the menu passes the signed-in user.
        Dialogs.Run(Function() New frmMarketing_Organisation(),
                    Sub(Window)
                        Drive(Window)
                        ' Closing ends the modal show, so Run can return.
                        Window.Close()
                    End Sub,
                    Sub(Window) Window.Show(Admin()))
    End Sub

    ' ---- the marketing organisations ----

    <Fact>
    Public Sub NewOrganisationIsSavedWithItsSettings()
        Dim Name As String = NewCode("MO")
        Dim Listed As List(Of String)
        Dim IDHidden As Boolean
        Dim Dialogs As New ScreenDialogs()
        ' Runs when cmdNew opens the details form, filling every setting before the save.
        Dialogs.Drivers("frmMarketing_Organisation_Details") =
            Sub(Details)
                ModalDialogs.Type(Details, "txtName", Name)
                ModalDialogs.Type(Details, "txtXMLRoot", "DespatchNote")
                Find(Of CheckBox)(Details, "chkDespatchXML").Checked = True
                ModalDialogs.Type(Details, "txtInternalEmailAddress", "orders@example.test")
                ModalDialogs.Type(Details, "txtFTPServerAddressInbound", "127.0.0.1")
                ModalDialogs.Type(Details, "txtFTPUserNameInbound", "inbound")
                ModalDialogs.Type(Details, "txtFTPPasswordInbound", "secret-in")
                ' This box saves to FTPDirectoryDownloadOrdersInbound, as the final assert pairs
                ' them.
                ModalDialogs.Type(Details, "txtFTPDirectoryDownloadSalesOrdersInbound", "/out/orders")
                ModalDialogs.Type(Details, "txtFTPServerAddressOutbound", "127.0.0.2")
                ModalDialogs.Type(Details, "txtFTPUserNameOutbound", "outbound")
                ModalDialogs.Type(Details, "txtFTPPasswordOutbound", "secret-out")
                ModalDialogs.Type(Details, "txtFTPDirectoryUploadDespatchOutbound", "/in/despatch")
                ModalDialogs.Press(Details, "cmdSave")
            End Sub
        OpenScreen(Dialogs,
                   Sub(Window)
                       ModalDialogs.Press(Window, "cmdNew")
                       Listed = Column(Window, "dgMarketingOrgs", "Name")
                       ' Read after the grid reloads following the save, to check that the ID
                       ' column stays hidden.
                       IDHidden = Not Find(Of DataGridView)(Window, "dgMarketingOrgs").Columns("ID").Visible
                   End Sub)

        Assert.Empty(Dialogs.Dialogs)
        Assert.Contains(Name, Listed)
        Assert.True(IDHidden)
        Dim Saved As New DalviTra.Marketing_Org(OrganisationID(Name))
        ' The ten text settings are compared as one array, in the order they were typed.
        Assert.Equal({"DespatchNote", "orders@example.test", "127.0.0.1", "inbound", "secret-in", "/out/orders",
                      "127.0.0.2", "outbound", "secret-out", "/in/despatch"},
                     {Saved.XMLRoot, Saved.InternalEmailAddressNotification, Saved.FTPServerAddressInbound,
                      Saved.FTPUserNameInbound, Saved.FTPPasswordInbound, Saved.FTPDirectoryDownloadOrdersInbound,
                      Saved.FTPServerAddressOutbound, Saved.FTPUserNameOutbound, Saved.FTPPasswordOutbound,
                      Saved.FTPDirectoryUploadDespatchOutbound})
        Assert.True(Saved.DespatchXML)
    End Sub

    <Fact>
    Public Sub EditedOrganisationIsShownAndSaved()
        Dim Name As String = NewCode("MO"), Renamed As String = NewCode("MO")
        Dim ID As Guid = AddOrganisation(Name)
        Dim Shown As New List(Of String)
        Dim Listed As List(Of String)
        Dim IDHidden As Boolean
        Dim Dialogs As New ScreenDialogs()
        Dialogs.Drivers("frmMarketing_Organisation_Details") =
            Sub(Details)
                ' Reads the title and then each field in this order; the check box becomes "True"
                ' or "False" so it fits the list of strings.
                For Each Box In {"lblTitle", "txtName", "txtXMLRoot", "chkDespatchXML", "txtInternalEmailAddress", "txtFTPServerAddressInbound",
                                 "txtFTPUserNameInbound", "txtFTPPasswordInbound", "txtFTPDirectoryDownloadSalesOrdersInbound",
                                 "txtFTPServerAddressOutbound", "txtFTPUserNameOutbound", "txtFTPPasswordOutbound",
                                 "txtFTPDirectoryUploadDespatchOutbound"}
                    Dim Found As Control = Details.Controls.Find(Box, True).Single()
                    Shown.Add(If(TypeOf Found Is CheckBox, CStr(DirectCast(Found, CheckBox).Checked), Found.Text))
                Next
                ModalDialogs.Type(Details, "txtName", Renamed)
                ' An emptied XML root must be saved as an empty string.
                ModalDialogs.Type(Details, "txtXMLRoot", "")
                Find(Of CheckBox)(Details, "chkDespatchXML").Checked = False
                ModalDialogs.Type(Details, "txtFTPPasswordOutbound", "changed")
                ModalDialogs.Press(Details, "cmdSave")
            End Sub
        OpenScreen(Dialogs,
                   Sub(Window)
                       SelectRow(Window, "dgMarketingOrgs", "Name", Name)
                       ModalDialogs.Press(Window, "cmdEdit")
                       Listed = Column(Window, "dgMarketingOrgs", "Name")
                       IDHidden = Not Find(Of DataGridView)(Window, "dgMarketingOrgs").Columns("ID").Visible
                   End Sub)

        Assert.Empty(Dialogs.Dialogs)
        ' The title and the name box both show the organisation's name, followed by the seeded
        ' settings in order.
        Assert.Equal({Name, Name, "Despatch", "True", "sales@example.test", "127.0.0.1", "orders", "in-pw", "/orders",
                      "127.0.0.1", "despatch", "out-pw", "/despatch"}, Shown)
        Assert.Contains(Renamed, Listed)
        Assert.DoesNotContain(Name, Listed)
        Assert.True(IDHidden)
        Dim Saved As New DalviTra.Marketing_Org(ID)
        Assert.Equal(Renamed, Saved.Name)
        Assert.Equal("", Saved.XMLRoot)
        Assert.False(Saved.DespatchXML)
        Assert.Equal("changed", Saved.FTPPasswordOutbound)
        ' The inbound password was not typed, so it keeps its seeded value.
        Assert.Equal("in-pw", Saved.FTPPasswordInbound)
    End Sub

    <Fact>
    Public Sub SearchFiltersTheOrganisations()
        Dim First As String = NewCode("MO"), Second As String = NewCode("MO")
        AddOrganisation(First)
        AddOrganisation(Second)
        Dim All, Found As List(Of String)
        Dim Dialogs As New ScreenDialogs()
        OpenScreen(Dialogs,
                   Sub(Window)
                       All = Column(Window, "dgMarketingOrgs", "Name")
                       ' A lower-case term against an upper-case name, so the search must ignore
                       ' case.
                       ModalDialogs.Type(Window, "txtSearch", Second.ToLower())
                       ModalDialogs.Press(Window, "cmdSearch")
                       Found = Column(Window, "dgMarketingOrgs", "Name")
                   End Sub)

        Assert.Empty(Dialogs.Dialogs)
        Assert.Contains(First, All)
        Assert.Contains(Second, All)
        Assert.Equal({Second}, Found)
    End Sub

    <Fact>
    Public Sub DeleteRemovesTheOrganisationOnlyWhenConfirmed()
        Dim Name As String = NewCode("MO")
        AddOrganisation(Name)
        Dim AfterNo, AfterYes As List(Of String)
        Dim Dialogs As New ScreenDialogs()
        ' Answers are used in order: No for the first delete prompt, Yes for the second.
        Dialogs.Answers.Enqueue("No")
        Dialogs.Answers.Enqueue("Yes")
        OpenScreen(Dialogs,
                   Sub(Window)
                       SelectRow(Window, "dgMarketingOrgs", "Name", Name)
                       ModalDialogs.Press(Window, "cmdDelete")
                       AfterNo = Column(Window, "dgMarketingOrgs", "Name")
                       ' Selected again, so the second Delete acts on the same organisation.
                       SelectRow(Window, "dgMarketingOrgs", "Name", Name)
                       ModalDialogs.Press(Window, "cmdDelete")
                       AfterYes = Column(Window, "dgMarketingOrgs", "Name")
                   End Sub)

        ' Two prompts, each with the trailing space the screen shows, then one message after the
        ' confirmed delete; a declined delete shows nothing more.
        Assert.Equal({"Confirm? | Delete Marketing Organisation ", "Confirm? | Delete Marketing Organisation ",
                      "Deleted | Marketing organisation has been deleted"}, Dialogs.Dialogs)
        Assert.Contains(Name, AfterNo)
        Assert.DoesNotContain(Name, AfterYes)
        ' The row is gone from the database, not only from the grid.
        Assert.Equal(0, Query("SELECT ID FROM tblMARKETING_ORG WHERE Name = @p0", Name).Rows.Count)
    End Sub

    <Fact>
    Public Sub NameIsRequired()
        ' Counts the whole table, so the check holds only if nothing else adds an organisation
        ' while this test runs.
        Dim Before As Integer = Count("tblMARKETING_ORG")
        Dim StayedOpen As Boolean
        Dim Dialogs As New ScreenDialogs()
        Dialogs.Drivers("frmMarketing_Organisation_Details") =
            Sub(Details)
                ModalDialogs.Type(Details, "txtXMLRoot", "DespatchNote")
                ModalDialogs.Press(Details, "cmdSave")
                ' A refused save shows no message; the form simply stays up with no DialogResult.
                StayedOpen = Details.Visible AndAlso Details.DialogResult = DialogResult.None
                ' Cancel closes the form so that the Press on cmdNew can return.
                ModalDialogs.Press(Details, "cmdCancel")
            End Sub
        OpenScreen(Dialogs, Sub(Window) ModalDialogs.Press(Window, "cmdNew"))

        Assert.Empty(Dialogs.Dialogs)
        Assert.True(StayedOpen)
        Assert.Equal(Before, Count("tblMARKETING_ORG"))
    End Sub

    <Fact>
    Public Sub DuplicateNameIsRefused()
        Dim Name As String = NewCode("MO")
        AddOrganisation(Name)
        Dim Dialogs As New ScreenDialogs()
        Dialogs.Drivers("frmMarketing_Organisation_Details") =
            Sub(Details)
                ModalDialogs.Type(Details, "txtName", Name)
                ModalDialogs.Press(Details, "cmdSave")
                ModalDialogs.Press(Details, "cmdCancel")
            End Sub
        OpenScreen(Dialogs, Sub(Window) ModalDialogs.Press(Window, "cmdNew"))

        ' The refusal's title is matched exactly as the screen sets it.
        Assert.Equal({"People_Maintenance.frmMarketing_Organisation.cmdSave_Click | This marketing organisation already exists"}, Dialogs.Dialogs)
        ' Only the seeded row exists.
        Assert.Equal(1, Query("SELECT ID FROM tblMARKETING_ORG WHERE Name = @p0", Name).Rows.Count)
    End Sub

    <Fact>
    Public Sub OrganisationWithCodesIsNotDeleted()
        Dim Name As String = NewCode("MO")
        Dim ID As Guid = AddOrganisation(Name)
        Dim Tray As Guid = AddTray(NewCode("TT"))
        ' A tray code tied to the organisation, which blocks its delete.
        Call New DalviTra.Marketing_Org_TrayType With {.MarketingOrg = ID, .TrayType = Tray, .MarketingOrg_Tray = "T1", .LastModifiedBy = Admin().ID}.Save()
        Dim Dialogs As New ScreenDialogs()
        ' Yes, so that the delete is attempted past the prompt.
        Dialogs.Answers.Enqueue("Yes")
        OpenScreen(Dialogs,
                   Sub(Window)
                       SelectRow(Window, "dgMarketingOrgs", "Name", Name)
                       ModalDialogs.Press(Window, "cmdDelete")
                   End Sub)

        ' The prompt first, then the refusal.
        Assert.Equal(2, Dialogs.Dialogs.Count)
        Assert.StartsWith("Marketing_Organisation.frmMarketing_Organisation.cmdDelete_Click | Unable to delete this record", Dialogs.Dialogs(1))
        Assert.Equal(1, Query("SELECT ID FROM tblMARKETING_ORG WHERE Name = @p0", Name).Rows.Count)
    End Sub

    ''' <summary>
    ''' Opens the screen as the start's menu does and tells whether it stayed open. A refused screen
    ''' closes, and so disposes, itself in Load; its Show (a ShowDialog) then ends under Mono in an
    ''' ObjectDisposedException where .NET returns Cancel, which the start's menu reports.
    ''' </summary>
    Private Shared Function OpenFromMenu(Dialogs As ScreenDialogs, User As DalviTra.User) As Boolean
        ' Stays False unless the driver sees the window visible.
        Dim Opened As Boolean
        Dialogs.Run(Function() New frmMarketing_Organisation(),
                    Sub(Window)
                        ' A refused screen has already closed itself, so Visible is False.
                        Opened = Window.Visible
                        Window.Close()
                    End Sub,
                    Sub(Window)
                        ' Only an ObjectDisposedException from the disposed window is swallowed;
                        ' any other exception still fails the test.
                        Try
                            Window.Show(User)
                        Catch ex As ObjectDisposedException When Window.IsDisposed
                        End Try
                    End Sub)
        Return Opened
    End Function

    <Fact>
    Public Sub NoUserIsRefused()
        Dim Dialogs As New ScreenDialogs()

        ' Nothing as the user counts as an invalid start.
        Assert.False(OpenFromMenu(Dialogs, Nothing))
        ' The expected text comes from the same template lookup the screen uses, so the test
        ' follows any change to it.
        Assert.Equal({"Invalid start up | " & DalviTra.Template.TemplateValue("Application_Invalid_StartUp")}, Dialogs.Dialogs)
    End Sub

    <Fact>
    Public Sub OnlyAdminOrSettingsUsersAreAdmitted()
        ' The users are built in memory with one role each, so no stored user is needed.
        Dim Sales As New DalviTra.User With {.Username = "Sales.Clerk", .Roles = New List(Of String) From {"SALES"}}
        Dim Settings As New DalviTra.User With {.Username = "Settings.Keeper", .Roles = New List(Of String) From {"SETTINGS"}}
        Dim Refused As New ScreenDialogs(), Admitted As New ScreenDialogs()

        ' A SALES user is refused with the access-denied message.
        Assert.False(OpenFromMenu(Refused, Sales))
        Assert.Equal({"Access Denied | " & DalviTra.Template.TemplateValue("Application_Access_Denied")}, Refused.Dialogs)
        ' A SETTINGS user gets in with no message.
        Assert.True(OpenFromMenu(Admitted, Settings))
        Assert.Empty(Admitted.Dialogs)
    End Sub

    ' ---- the organisation's codes for this business's records ----

    ''' <summary>What a list of codes showed and stored while a code was added, edited and deleted.</summary>
    Private Class Mapping
        ''' <summary>
        ''' The grid's codes after the add, after the edit and after the delete: three snapshots.
        ''' </summary>
        Public ReadOnly Listed As New List(Of List(Of String))
        ''' <summary>
        ''' StoredCode's result at the same three points.
        ''' </summary>
        Public ReadOnly Stored As New List(Of String)
        ''' <summary>
        ''' The edit form's title, then its code.
        ''' </summary>
        Public ReadOnly Shown As New List(Of String)
        ''' <summary>
        ''' Every message seen, for each test to check against its own texts.
        ''' </summary>
        Public Dialogs As List(Of String)
        ''' <summary>
        ''' Whether the grid shows its ID column once it has reloaded after the edit.
        ''' </summary>
        Public IDShown As Boolean
    End Class

    ''' <summary>
    ''' Opens the organisation's list of codes with its button, adds a code through NEW (Choose picks
    ''' the record in the details form), edits it to a new code through EDIT and deletes it through
    ''' DELETE, answering Yes. After each step the list's codes and the stored code (StoredCode) are
    ''' taken; on edit, the details form's title and code, and whether the reloaded list shows its IDs.
    ''' </summary>
    Private Shared Function MapThroughScreens(Organisation As String, OpenButton As String, ListName As String, DetailsName As String,
                                              GridName As String, Choose As Action(Of Form), StoredCode As Func(Of String)) As Mapping
        Dim Result As New Mapping()
        ' The C and R prefixes keep the added code and the renamed code distinct.
        Dim Code As String = NewCode("C"), Renamed As String = NewCode("R")
        ' Counts openings of the details form: the first comes from NEW, the second from EDIT.
        Dim Opened As Integer = 0
        Dim Dialogs As New ScreenDialogs()
        ' One Yes, for the delete prompt; the list's new and edit steps ask nothing.
        Dialogs.Answers.Enqueue("Yes")
        Dialogs.Drivers(DetailsName) =
            Sub(Details)
                Opened += 1
                If Opened = 1 Then
                    ' Choose picks the record before the code is typed, since some forms fill a
                    ' later combo from an earlier one.
                    Choose(Details)
                    ModalDialogs.Type(Details, "txtName", Code)
                Else
                    ' Read before typing, to check what the edit form loads.
                    Result.Shown.Add(Find(Of Label)(Details, "lblTitle").Text)
                    Result.Shown.Add(Find(Of TextBox)(Details, "txtName").Text)
                    ModalDialogs.Type(Details, "txtName", Renamed)
                End If
                ModalDialogs.Press(Details, "cmdSave")
            End Sub
        ' The list form opens modally from the screen's button, so all of its steps run inside
        ' that Press.
        Dialogs.Drivers(ListName) =
            Sub(List)
                ModalDialogs.Press(List, "cmdNew")
                Result.Listed.Add(Column(List, GridName, "Marketing Org Code"))
                Result.Stored.Add(StoredCode())
                ' Selects the code just added, so Edit opens that mapping.
                SelectRow(List, GridName, "Marketing Org Code", Code)
                ModalDialogs.Press(List, "cmdEdit")
                Result.IDShown = Find(Of DataGridView)(List, GridName).Columns("ID").Visible
                Result.Listed.Add(Column(List, GridName, "Marketing Org Code"))
                Result.Stored.Add(StoredCode())
                SelectRow(List, GridName, "Marketing Org Code", Renamed)
                ModalDialogs.Press(List, "cmdDelete")
                Result.Listed.Add(Column(List, GridName, "Marketing Org Code"))
                Result.Stored.Add(StoredCode())
                List.Close()
            End Sub
        OpenScreen(Dialogs,
                   Sub(Window)
                       SelectRow(Window, "dgMarketingOrgs", "Name", Organisation)
                       ModalDialogs.Press(Window, OpenButton)
                   End Sub)
        Result.Dialogs = Dialogs.Dialogs
        ' The organisation is new, so each snapshot holds only this test's code: the added one,
        ' then the renamed one, then none.
        Assert.Equal({New List(Of String) From {Code}, New List(Of String) From {Renamed}, New List(Of String)}, Result.Listed)
        ' Nothing after the delete: once the mapping is gone, the object built by StoredCode
        ' reports no code.
        Assert.Equal({Code, Renamed, Nothing}, Result.Stored)
        ' Shown(0), the title, differs by record kind and is checked by each test.
        Assert.Equal(Code, Result.Shown(1))
        Assert.False(Result.IDShown)
        Return Result
    End Function

    <Fact>
    Public Sub ProductCodeIsAddedEditedAndDeleted()
        Dim Organisation As String = NewCode("MO")
        Dim OrgID As Guid = AddOrganisation(Organisation)
        Dim Group As Guid = AddGroup(NewCode("G")), OtherGroup As Guid = AddGroup(NewCode("G"))
        Dim ProductCode As String = NewCode("P")
        Dim Product As Guid = AddProduct(Group, ProductCode)
        AddProduct(OtherGroup, NewCode("P"))
        Dim Offered As List(Of Guid)
        Dim Result = MapThroughScreens(Organisation, "cmdProducts", "frmMarketing_Organisation_Products", "frmMarketing_Organisation_Product_Details", "dgProducts",
                                       Sub(Details)
                                           Pick(Details, "cboProductGroup", Group)
                                           ' Read after the group is picked, so the product combo
                                           ' must offer only that group's products and not the
                                           ' other group's.
                                           Offered = DirectCast(Find(Of ComboBox)(Details, "cboProduct").DataSource, DataTable).Rows.Cast(Of DataRow).Select(Function(Row) CType(Row("ID"), Guid)).ToList()
                                           Pick(Details, "cboProduct", Product)
                                       End Sub,
                                       Function() New DalviTra.Marketing_Org_Product(OrgID, Product).MarketingOrg_Product)

        Assert.Equal({Product}, Offered)
        ' The product form's title shows the product's name.
        Assert.Equal("Product " & ProductCode, Result.Shown(0))
        ' The delete prompt, then its confirmation.
        Assert.Equal({"Confirm? | Delete Product? ", "Deleted | Product deleted"}, Result.Dialogs)
    End Sub

    <Fact>
    Public Sub TrayCodeIsAddedEditedAndDeleted()
        Dim Organisation As String = NewCode("MO")
        Dim OrgID As Guid = AddOrganisation(Organisation)
        Dim TrayCode As String = NewCode("T")
        Dim Tray As Guid = AddTray(TrayCode)
        Dim Result = MapThroughScreens(Organisation, "cmdTrays", "frmMarketing_Organisation_Trays", "frmMarketing_Organisation_Tray_Details", "dgTrays",
                                       Sub(Details) Pick(Details, "cboTray", Tray),
                                       Function() New DalviTra.Marketing_Org_TrayType(OrgID, Tray).MarketingOrg_Tray)

        ' The tray form's title shows the tray's code.
        Assert.Equal(TrayCode, Result.Shown(0))
        Assert.Equal({"Confirm? | Delete Tray? ", "Deleted | Tray Deleted"}, Result.Dialogs)
    End Sub

    <Fact>
    Public Sub PalletCodeIsAddedEditedAndDeleted()
        Dim Organisation As String = NewCode("MO")
        Dim OrgID As Guid = AddOrganisation(Organisation)
        Dim PalletCode As String = NewCode("PT")
        Dim Pallet As Guid = AddPallet(PalletCode)
        Dim Result = MapThroughScreens(Organisation, "cmdPallets", "frmMarketing_Organisation_Pallets", "frmMarketing_Organisation_Pallet_Details", "dgPallets",
                                       Sub(Details) Pick(Details, "cboPallet", Pallet),
                                       Function() New DalviTra.Marketing_Org_PalletType(OrgID, Pallet).MarketingOrg_Pallet)

        ' The pallet form's title shows the pallet's name.
        Assert.Equal(PalletCode, Result.Shown(0))
        Assert.Equal({"Confirm? | Delete Pallet? ", "Deleted | Pallet Deleted"}, Result.Dialogs)
    End Sub

    <Fact>
    Public Sub CustomerCodeIsAddedEditedAndDeleted()
        Dim Organisation As String = NewCode("MO")
        Dim OrgID As Guid = AddOrganisation(Organisation)
        Dim CustomerCode As String = NewCode("CU")
        Dim Customer As Guid = AddCustomer(CustomerCode)
        Dim Result = MapThroughScreens(Organisation, "cmdCustomers", "frmMarketing_Organisation_Customers", "frmMarketing_Organisation_Customer_Details", "dgCustomers",
                                       Sub(Details) Pick(Details, "cboCustomer", Customer),
                                       Function() New DalviTra.Marketing_Org_Customer(OrgID, Customer).MarketingOrg_Customer)

        ' The customer form's title shows the customer's name.
        Assert.Equal("Customer " & CustomerCode, Result.Shown(0))
        Assert.Equal({"Confirm? | Delete Customer? ", "Deleted | Customer Deleted"}, Result.Dialogs)
    End Sub

    <Fact>
    Public Sub DepotCodeIsAddedEditedAndDeleted()
        Dim Organisation As String = NewCode("MO")
        Dim OrgID As Guid = AddOrganisation(Organisation)
        Dim Customer As Guid = AddCustomer(NewCode("CU")), OtherCustomer As Guid = AddCustomer(NewCode("CU"))
        Dim DepotCode As String = NewCode("D")
        Dim Depot As Guid = AddDepot(Customer, DepotCode)
        AddDepot(OtherCustomer, NewCode("D"))
        Dim Offered As List(Of Guid), Customers As New List(Of Guid)
        Dim Result = MapThroughScreens(Organisation, "cmdDepots", "frmMarketing_Organisation_Depots", "frmMarketing_Organisation_Depot_Details", "dgDepots",
                                       Sub(Details)
                                           Pick(Details, "cboCustomer", Customer)
                                           ' Read after the customer is picked, so only that
                                           ' customer's depots are offered.
                                           Offered = DirectCast(Find(Of ComboBox)(Details, "cboDepot").DataSource, DataTable).Rows.Cast(Of DataRow).Select(Function(Row) CType(Row("ID"), Guid)).ToList()
                                           Pick(Details, "cboDepot", Depot)
                                       End Sub,
                                       Function()
                                           ' Records the customer the link reports at each point:
                                           ' the chosen customer after the add and the edit, and
                                           ' Guid.Empty after the delete.
                                           Dim Link As New DalviTra.Marketing_Org_Depot(OrgID, Depot)
                                           Customers.Add(Link.Customer)
                                           Return Link.MarketingOrg_Depot
                                       End Function)

        Assert.Equal({Depot}, Offered)
        Assert.Equal("Depot " & DepotCode, Result.Shown(0))
        Assert.Equal({Customer, Customer, Guid.Empty}, Customers)
        Assert.Equal({"Confirm? | Delete Depot? ", "Deleted | Depot Deleted"}, Result.Dialogs)
    End Sub

    <Fact>
    Public Sub HaulierCodeIsAddedEditedAndDeleted()
        Dim Organisation As String = NewCode("MO")
        Dim OrgID As Guid = AddOrganisation(Organisation)
        Dim HaulierCode As String = NewCode("H")
        Dim Haulier As Guid = AddHaulier(HaulierCode)
        ' The list form's name is used exactly as given, with its lower-case initial.
        Dim Result = MapThroughScreens(Organisation, "cmdHauliers", "frmmarketing_Organisation_Hauliers", "frmMarketing_Organisation_Haulier_Details", "dgHauliers",
                                       Sub(Details) Pick(Details, "cboHaulier", Haulier),
                                       Function() New DalviTra.Marketing_Org_Haulier(OrgID, Haulier).MarketingOrg_Haulier)

        ' The haulier form's title shows the haulier's name.
        Assert.Equal("Haulier " & HaulierCode, Result.Shown(0))
        Assert.Equal({"Confirm? | Delete Haulier? ", "Deleted | Haulier Deleted"}, Result.Dialogs)
    End Sub

    ''' <summary>Adds through a list of codes with a details driver; returns the dialogs seen.</summary>
    Private Shared Function AddThroughList(Organisation As String, OpenButton As String, ListName As String, DetailsName As String,
                                           Fill As Action(Of Form)) As List(Of String)
        Dim Dialogs As New ScreenDialogs()
        Dialogs.Drivers(DetailsName) =
            Sub(Details)
                ' Fill sets the fields, then Save is pressed.
                Fill(Details)
                ModalDialogs.Press(Details, "cmdSave")
                ' A refused save leaves the form up, so Cancel closes it; after a successful save
                ' the form is already hidden.
                If Details.Visible Then ModalDialogs.Press(Details, "cmdCancel")
            End Sub
        Dialogs.Drivers(ListName) =
            Sub(List)
                ModalDialogs.Press(List, "cmdNew")
                ' The list closes after one NEW, so the screen's button Press returns.
                List.Close()
            End Sub
        OpenScreen(Dialogs,
                   Sub(Window)
                       SelectRow(Window, "dgMarketingOrgs", "Name", Organisation)
                       ModalDialogs.Press(Window, OpenButton)
                   End Sub)
        Return Dialogs.Dialogs
    End Function

    <Fact>
    Public Sub ProductAndCodeAreRequired()
        Dim Organisation As String = NewCode("MO")
        Dim OrgID As Guid = AddOrganisation(Organisation)
        Dim Group As Guid = AddGroup(NewCode("G")), EmptyGroup As Guid = AddGroup(NewCode("G"))
        Dim Product As Guid = AddProduct(Group, NewCode("P"))
        Dim NoCode = AddThroughList(Organisation, "cmdProducts", "frmMarketing_Organisation_Products", "frmMarketing_Organisation_Product_Details",
                                    Sub(Details)
                                        Pick(Details, "cboProductGroup", Group)
                                        Pick(Details, "cboProduct", Product)
                                    End Sub)
        Dim NoProduct = AddThroughList(Organisation, "cmdProducts", "frmMarketing_Organisation_Products", "frmMarketing_Organisation_Product_Details",
                                       Sub(Details)
                                           ' The empty group offers no product, so none is picked.
                                           Pick(Details, "cboProductGroup", EmptyGroup)
                                           ModalDialogs.Type(Details, "txtName", "P1")
                                       End Sub)

        ' Neither missing field shows a message; both saves are refused without one.
        Assert.Empty(NoCode)
        Assert.Empty(NoProduct)
        ' Nothing was mapped for the organisation.
        Assert.Empty(DalviTra.Marketing_Org_Product.List(OrgID).Rows)
    End Sub

    <Fact>
    Public Sub DepotIsRequired()
        Dim Organisation As String = NewCode("MO")
        Dim OrgID As Guid = AddOrganisation(Organisation)
        Dim NoDepots As Guid = AddCustomer(NewCode("CU"))
        Dim Dialogs = AddThroughList(Organisation, "cmdDepots", "frmMarketing_Organisation_Depots", "frmMarketing_Organisation_Depot_Details",
                                     Sub(Details)
                                         ' A customer with no depots leaves the depot combo empty.
                                         Pick(Details, "cboCustomer", NoDepots)
                                         ModalDialogs.Type(Details, "txtName", "D1")
                                     End Sub)

        Assert.Empty(Dialogs)
        Assert.Empty(DalviTra.Marketing_Org_Depot.List(OrgID).Rows)
    End Sub

    <Fact>
    Public Sub SameRecordTwiceIsRefused()
        Dim Organisation As String = NewCode("MO")
        Dim OrgID As Guid = AddOrganisation(Organisation)
        Dim Haulier As Guid = AddHaulier(NewCode("H"))
        ' An existing mapping for the haulier makes a second one a duplicate.
        Call New DalviTra.Marketing_Org_Haulier With {.MarketingOrg = OrgID, .Haulier = Haulier, .MarketingOrg_Haulier = "H1", .LastModifiedBy = Admin().ID}.Save()
        Dim Dialogs = AddThroughList(Organisation, "cmdHauliers", "frmmarketing_Organisation_Hauliers", "frmMarketing_Organisation_Haulier_Details",
                                     Sub(Details)
                                         Pick(Details, "cboHaulier", Haulier)
                                         ModalDialogs.Type(Details, "txtName", "H2")
                                     End Sub)

        Assert.Equal(1, Dialogs.Count)
        ' Only the message text is checked, not its title.
        Assert.EndsWith(" | This haulier already exists", Dialogs(0))
        ' Only the original code remains.
        Assert.Equal({"H1"}, DalviTra.Marketing_Org_Haulier.List(OrgID).Rows.Cast(Of DataRow).Select(Function(Row) CStr(Row("Marketing Org Code"))))
    End Sub
End Class
