' Acceptance tests for the customer maintenance screens. Each test seeds the database through the
' domain classes or raw SQL, then opens frmCustomers on a separate UI thread through
' CustomerDialogs. It drives the windows that open by pressing buttons and typing into controls
' found by name. Windows a test must act in are registered as drivers, keyed by form name, before
' Run is called. Message boxes are recorded and answered from a queue. Values captured inside the
' drivers are asserted only after Run returns, then checked again against the stored rows. Fresh
' codes from NewCode keep one test's rows apart from another's.
Imports System.Data.SqlClient
Imports Customer_Maintenance

''' <summary>
''' Jobs of 035_CustomerMaintenance, driven through frmCustomers as the start opens it
''' (New frmCustomers().Show(User)); NEW and EDIT open frmCustomerDetails, and from there DEPOTS
''' (frmDepots, frmDepotDetails) and PRODUCTS (frmCustomerProducts).
''' </summary>
Public Class CustomerMaintenanceTests

    ''' <summary>
    ''' xUnit builds a new instance for each test, so the database connection is set up before every
    ''' test.
    ''' </summary>
    Public Sub New()
        TestDatabase.Connect()
    End Sub

    ''' <summary>
    ''' Looks a string up by key in the module's Strings resources, so expected message texts follow
    ''' the resources rather than being copied. A missing key gives Nothing, which concatenates as
    ''' an empty string.
    ''' </summary>
    Private Shared Function Text(Name As String) As String
        Return New Resources.ResourceManager("Customer_Maintenance.Strings", GetType(frmCustomers).Assembly).GetString(Name)
    End Function

    ''' <summary>
    ''' Builds a fresh user object on each call. Tests compare its ID with LastModifiedBy and pass
    ''' it to ShowDialog to open the list as administrator.
    ''' </summary>
    Private Shared Function Admin() As DalviTra.User
        Return New DalviTra.User(TestDatabase.AdminUsername)
    End Function

    Private Shared Function Query(Sql As String, ParamArray Values() As Object) As DataTable
        Using Connection As New SqlConnection(DalviTra.Database_Connection.ConnectionString)
            Using Command As New SqlCommand(Sql, Connection)
                For i As Integer = 0 To Values.Length - 1
                    Command.Parameters.AddWithValue("@p" & i, Values(i))
                Next
                Connection.Open()
                Dim Table As New DataTable()
                ' Load reads the reader to its end. An INSERT's returned ID arrives as the first
                ' cell of the first row.
                Table.Load(Command.ExecuteReader())
                Return Table
            End Using
        End Using
    End Function

    ''' <summary>A code no other test uses.</summary>
    Private Shared Function NewCode() As String
        ' The N format gives 32 hex digits without hyphens. Keeping the first eight, upper-casing
        ' them and prefixing C gives nine characters, for example C3F2504E0.
        Return "C" & Guid.NewGuid().ToString("N").Substring(0, 8).ToUpper()
    End Function

    ''' <summary>
    ''' Stores a customer where only code, name and enabled state carry meaning and every other text
    ''' field is empty. It returns the ID, which is read only after Save.
    ''' </summary>
    Private Shared Function AddCustomer(Code As String, Enabled As Boolean) As Guid
        Dim Customer As New DalviTra.Customer With {
            .AccountCode = Code, .Name = "Customer " & Code, .AddressLine1 = "", .AddressLine2 = "", .City = "", .County = "",
            .Country = "", .PostCode = "", .Telephone = "", .MainContact = "", .MainContactEmail = "", .AccountsContact = "",
            .AccountsEmail = "", .Enabled = Enabled, .LastModifiedBy = Admin().ID, .ExternalAccountingCode = "", .PackerCode = "",
            .SupplierCode = "", .EDICompanyCode = "", .EDICompanyGLN = "", .PalletLabel = ""}
        Customer.Save()
        Return Customer.ID
    End Function

    Private Shared Function AddDepot(Customer As Guid, Code As String, Enabled As Boolean) As Guid
        ' The depot's name is "Depot " plus its code, which is the text the delete confirmation
        ' later quotes.
        Dim Depot As New DalviTra.Customer_Depot With {
            .CustomerID = Customer, .DepotCode = Code, .Name = "Depot " & Code, .AddressLine1 = "", .AddressLine2 = "", .City = "",
            .County = "", .Country = "", .PostCode = "", .Telephone = "", .Email = "", .EDILocationCode = "", .Enabled = Enabled,
            .LastModifiedBy = Admin().ID}
        Depot.Save()
        Return Depot.ID
    End Function

    ''' <summary>A finished produce product, as Product Maintenance (059) keeps them.</summary>
    Private Shared Function AddProduct(Code As String) As Guid
        ' Creates one group per product, using the product code as both group code and name. The
        ' group ID, taken from the first row's first cell, becomes the product's group.
        Dim Group = CType(Query("INSERT INTO tblPRODUCT_GROUP (GroupCode, Name) VALUES (@p0, @p0) RETURNING ID", Code).Rows(0)(0), Guid)
        ' The product is inserted as finished and last modified by the administrator, and its ID
        ' is returned the same way.
        Return CType(Query("INSERT INTO tblPRODUCT (ProductCode, Name, ProductGroup, Finished, LastModifiedBy) VALUES (@p0, @p1, @p2, true, @p3) RETURNING ID",
                           Code, "Product " & Code, Group, Admin().ID).Rows(0)(0), Guid)
    End Function

    Private Shared Function Grid(Window As Form, Name As String) As DataGridView
        ' Searches child controls at every depth. Single throws when the name matches no control
        ' or several, and DirectCast throws if the control found is not a grid.
        Return DirectCast(Window.Controls.Find(Name, True).Single(), DataGridView)
    End Function

    Private Shared Function Column(Window As Form, GridName As String, ColumnName As String) As List(Of String)
        ' Reads one column's values in the grid's current row order, after whatever filtering the
        ' form has applied.
        Return Grid(Window, GridName).Rows.Cast(Of DataGridViewRow).Select(Function(Row) CStr(Row.Cells(ColumnName).Value)).ToList()
    End Function

    Private Shared Sub SelectRow(Window As Form, GridName As String, ColumnName As String, Value As String)
        ' Single throws unless exactly one row holds the value. Setting CurrentCell is how the
        ' tests pick the row that EDIT or DELETE is pressed for.
        Dim Row = Grid(Window, GridName).Rows.Cast(Of DataGridViewRow).Single(Function(R) CStr(R.Cells(ColumnName).Value) = Value)
        Grid(Window, GridName).CurrentCell = Row.Cells(ColumnName)
    End Sub

    Private Shared Sub Check(Window As Form, Name As String, Checked As Boolean)
        Dim Box = Window.Controls.Find(Name, True).Single()
        ' Radio buttons and check boxes are cast each to its own type before setting Checked. Any
        ' other control makes the CheckBox cast throw.
        If TypeOf Box Is RadioButton Then DirectCast(Box, RadioButton).Checked = Checked Else DirectCast(Box, CheckBox).Checked = Checked
    End Sub

    Private Shared Function Field(Window As Form, Name As String) As String
        ' Returns the Text of any control found by name, used for labels and text boxes alike.
        Return Window.Controls.Find(Name, True).Single().Text
    End Function

    Private Shared Function Customers(Code As String) As DataRow()
        ' Returns all rows with the account code, so tests can assert none, or exactly one after a
        ' refused duplicate.
        Return Query("SELECT ID FROM tblCUSTOMER WHERE AccountCode = @p0", Code).Rows.Cast(Of DataRow).ToArray()
    End Function

    Private Shared Function FrequencyID(Frequency As String) As Guid
        ' Finds the frequency's ID with a DataTable.Select filter on the frequency list. Single
        ' throws unless exactly one row has that name.
        Return CType(DalviTra.Sales_Invoice_Frequency.List().Select("Frequency = '" & Frequency & "'").Single()("ID"), Guid)
    End Function

    ''' <summary>Opens the customer list as an administrator, selects the customer and presses EDIT.</summary>
    Private Shared Sub EditCustomer(Dialogs As CustomerDialogs, Code As String)
        ' The list is shown modally as the administrator, and the drive step runs once it is on
        ' screen.
        Dialogs.Run(Function() New frmCustomers(),
                    Sub(Window)
                        ' Drivers registered for the details window and the windows it opens run
                        ' while EDIT is handled. Closing the list afterwards lets ShowDialog
                        ' return so that Run ends.
                        SelectRow(Window, "dgCustomers", "Account Code", Code)
                        ModalDialogs.Press(Window, "cmdEdit")
                        Window.Close()
                    End Sub,
                    Sub(Window) Window.ShowDialog(Admin()))
    End Sub

    <Fact>
    Public Sub ListShowsActiveOrInactiveCustomersAndFiltersBySearch()
        ' Two fresh customers, one enabled and one not, so each list can be checked for the one
        ' and against the other.
        Dim Active As String = NewCode(), Inactive As String = NewCode()
        AddCustomer(Active, True)
        AddCustomer(Inactive, False)
        Dim ActiveList, InactiveList, Found As List(Of String)
        Dim IDHidden As Boolean
        Dim Dialogs As New CustomerDialogs()
        Dialogs.Run(Function() New frmCustomers(),
                    Sub(Window)
                        ActiveList = Column(Window, "dgCustomers", "Account Code")
                        ' The ID column is expected to be present in the grid but hidden.
                        IDHidden = Not Grid(Window, "dgCustomers").Columns("ID").Visible
                        ' Unticking chkActive switches the grid to inactive customers, which is
                        ' read straight after.
                        Check(Window, "chkActive", False)
                        InactiveList = Column(Window, "dgCustomers", "Account Code")
                        ' The search text is typed in lower case while the code is upper case. The
                        ' exact match asserted below therefore also shows that the search ignores
                        ' case.
                        ModalDialogs.Type(Window, "txtSearch", Inactive.ToLower())
                        ModalDialogs.Press(Window, "cmdSearch")
                        Found = Column(Window, "dgCustomers", "Account Code")
                        Window.Close()
                    End Sub,
                    Sub(Window) Window.ShowDialog(Admin()))

        ' No message box may have appeared at all.
        Assert.Empty(Dialogs.Dialogs)
        Assert.True(IDHidden)
        Assert.Contains(Active, ActiveList)
        Assert.DoesNotContain(Inactive, ActiveList)
        Assert.Contains(Inactive, InactiveList)
        Assert.DoesNotContain(Active, InactiveList)
        Assert.Equal({Inactive}, Found)
    End Sub

    <Fact>
    Public Sub DeleteRemovesTheCustomerOnlyWhenConfirmed()
        Dim Code As String = NewCode()
        AddCustomer(Code, True)
        Dim AfterNo, AfterYes As List(Of String)
        Dim Dialogs As New CustomerDialogs()
        ' The first confirmation is answered No and the second Yes, in the order they appear.
        Dialogs.Answers.Enqueue("No")
        Dialogs.Answers.Enqueue("Yes")
        Dialogs.Run(Function() New frmCustomers(),
                    Sub(Window)
                        SelectRow(Window, "dgCustomers", "Account Code", Code)
                        ModalDialogs.Press(Window, "cmdDelete")
                        ' After the refused delete, the customer must still be listed.
                        AfterNo = Column(Window, "dgCustomers", "Account Code")
                        SelectRow(Window, "dgCustomers", "Account Code", Code)
                        ModalDialogs.Press(Window, "cmdDelete")
                        AfterYes = Column(Window, "dgCustomers", "Account Code")
                        Window.Close()
                    End Sub,
                    Sub(Window) Window.ShowDialog(Admin()))

        Assert.Equal(2, Dialogs.Dialogs.Count)
        ' Both confirmations carry the same text: the caption Confirm? and a message naming the
        ' customer as AddCustomer named it, joined by Describe.
        Assert.All(Dialogs.Dialogs, Sub(Shown) Assert.Equal("Confirm? | Delete Customer Customer " & Code, Shown))
        Assert.Contains(Code, AfterNo)
        Assert.DoesNotContain(Code, AfterYes)
        ' The row must be gone from the table, not only from the grid.
        Assert.Empty(Customers(Code))
    End Sub

    <Fact>
    Public Sub CustomerWithDepotsIsNotDeleted()
        Dim Code As String = NewCode()
        ' One depot is enough to make the customer count as in use.
        AddDepot(AddCustomer(Code, True), "D1", True)
        Dim Dialogs As New CustomerDialogs()
        ' Only the confirmation is answered. With the queue then empty, the following error box is
        ' closed by the timer and only recorded.
        Dialogs.Answers.Enqueue("Yes")
        Dialogs.Run(Function() New frmCustomers(),
                    Sub(Window)
                        SelectRow(Window, "dgCustomers", "Account Code", Code)
                        ModalDialogs.Press(Window, "cmdDelete")
                        Window.Close()
                    End Sub,
                    Sub(Window) Window.ShowDialog(Admin()))

        Assert.Equal(2, Dialogs.Dialogs.Count)
        ' The second recorded box is the refusal, whose caption starts with the handler's name.
        Assert.StartsWith("frmCustomers.cmdDelete_Click | Unable to delete this record because it is has been used", Dialogs.Dialogs(1))
        Assert.Single(Customers(Code))
    End Sub

    <Fact>
    Public Sub NewCustomerIsSavedWithItsSettings()
        Dim Code As String = NewCode()
        Dim Title As String = Nothing, Frequencies As List(Of String)
        Dim Listed As List(Of String)
        Dim Dialogs As New CustomerDialogs()
        ' Registered before Run, so the details window opened by NEW is driven rather than
        ' recorded as a dialog.
        Dialogs.Drivers("frmCustomerDetails") =
            Sub(Details)
                ' The details window of a new customer is expected to be captioned New.
                Title = Details.Text
                Dim Frequency = DirectCast(Details.Controls.Find("cboSales_Invoice_Frequency", True).Single(), ComboBox)
                ' The frequency combo is bound to rows with a Frequency column. Their displayed
                ' order is captured to be asserted below.
                Frequencies = Frequency.Items.Cast(Of DataRowView).Select(Function(Row) CStr(Row("Frequency"))).ToList()
                ' On this form the account code goes into txtDepotCode, as the saved row's account
                ' code below shows.
                ModalDialogs.Type(Details, "txtDepotCode", Code)
                ModalDialogs.Type(Details, "txtName", "Fresh Foods " & Code)
                ModalDialogs.Type(Details, "txtAddressLine1", "1 Market Street")
                ModalDialogs.Type(Details, "txtCity", "Spalding")
                ModalDialogs.Type(Details, "txtPostCode", "PE11 1AA")
                ModalDialogs.Type(Details, "txtMainContact", "Ann Buyer")
                ModalDialogs.Type(Details, "txtEmail", "ann@fresh.example")
                ModalDialogs.Type(Details, "txtExternalAccountingCode", "SL100")
                ModalDialogs.Type(Details, "txtPackerCode", "P7")
                ModalDialogs.Type(Details, "txtEDICompanyGLN", "5012345000004")
                ' Value is set directly on the NumericUpDown, and 5 is read back as RollingDays.
                DirectCast(Details.Controls.Find("numRollingDays", True).Single(), NumericUpDown).Value = 5
                ' With Julian chosen, the saved customer is asserted to use Julian and not
                ' best-before.
                Check(Details, "optJulian", True)
                Check(Details, "chkLabelRoomHideHarvestDate", True)
                ModalDialogs.Type(Details, "txtPalletLabel", "PALLET_A4")
                ' Selecting by ID picks the Weekly row of the bound combo.
                Frequency.SelectedValue = FrequencyID("Weekly")
                Check(Details, "chk_Sales_Invoicing_By_Depot", True)
                ModalDialogs.Press(Details, "cmdSave")
            End Sub
        Dialogs.Run(Function() New frmCustomers(),
                    Sub(Window)
                        ' NEW opens the details window, whose driver fills and saves it. The list
                        ' read afterwards must already contain the new code.
                        ModalDialogs.Press(Window, "cmdNew")
                        Listed = Column(Window, "dgCustomers", "Account Code")
                        Window.Close()
                    End Sub,
                    Sub(Window) Window.ShowDialog(Admin()))

        Assert.Empty(Dialogs.Dialogs)
        Assert.Equal("New", Title)
        ' NONE comes first, followed by the stored frequencies in exactly this order.
        Assert.Equal({"NONE", "Daily", "Monthly", "Weekly"}, Frequencies)
        Assert.Contains(Code, Listed)
        ' The new customer is found by its code, since only the form knew its ID.
        Dim Saved As New DalviTra.Customer(CType(Customers(Code).Single()("ID"), Guid))
        Assert.Equal("Fresh Foods " & Code, Saved.Name)
        Assert.Equal("1 Market Street", Saved.AddressLine1)
        Assert.Equal("Spalding", Saved.City)
        Assert.Equal("ann@fresh.example", Saved.MainContactEmail)
        Assert.Equal("SL100", Saved.ExternalAccountingCode)
        Assert.Equal("P7", Saved.PackerCode)
        Assert.Equal("5012345000004", Saved.EDICompanyGLN)
        Assert.Equal(5, Saved.RollingDays)
        Assert.True(Saved.UseJulian)
        Assert.False(Saved.UseBestBefore)
        Assert.True(Saved.LabelRoomHideHarvestDate)
        Assert.False(Saved.LabelRoomHidePackedDate)
        Assert.Equal("PALLET_A4", Saved.PalletLabel)
        Assert.Equal(FrequencyID("Weekly"), Saved.Sales_Invoice_Frequency)
        Assert.True(Saved.Sales_Invoice_By_Depot)
        Assert.True(Saved.Enabled)
        ' LastModifiedBy is read with SQL to confirm the form stamped the administrator who opened
        ' it.
        Assert.Equal(Admin().ID, Query("SELECT LastModifiedBy FROM tblCUSTOMER WHERE ID = @p0", Saved.ID).Rows(0)(0))
    End Sub

    <Fact>
    Public Sub EditedCustomerIsSavedAndLeavesTheActiveList()
        Dim Code As String = NewCode()
        Dim ID As Guid = AddCustomer(Code, True)
        Dim Customer As New DalviTra.Customer(ID)
        ' The customer first gets a monthly frequency and best-before labelling, so the form's
        ' loading of both can be checked before they are changed.
        Customer.Sales_Invoice_Frequency = FrequencyID("Monthly")
        Customer.UseBestBefore = True
        Customer.Save()
        Dim Loaded As String = Nothing, LoadedFrequency As Object = Nothing, LoadedBestBefore As Boolean
        Dim Dialogs As New CustomerDialogs()
        Dialogs.Drivers("frmCustomerDetails") =
            Sub(Details)
                ' Joins the account code and the customer label, giving for example
                ' C3F2504E0/Customer C3F2504E0.
                Loaded = Field(Details, "txtDepotCode") & "/" & Field(Details, "lblCustomer")
                Dim Frequency = DirectCast(Details.Controls.Find("cboSales_Invoice_Frequency", True).Single(), ComboBox)
                LoadedFrequency = Frequency.SelectedValue
                LoadedBestBefore = DirectCast(Details.Controls.Find("optBestBefore", True).Single(), RadioButton).Checked
                ModalDialogs.Type(Details, "txtName", "Renamed " & Code)
                ModalDialogs.Type(Details, "txtCounty", "Lincolnshire")
                ' Guid.Empty is selected as the frequency and is expected to be stored unchanged.
                Frequency.SelectedValue = Guid.Empty
                Check(Details, "optDisplayUntil", True)
                ' Disabling the customer should make it drop out of the active list once saved.
                Check(Details, "chkEnabled", False)
                ModalDialogs.Press(Details, "cmdSave")
            End Sub
        Dim Listed As List(Of String)
        Dialogs.Run(Function() New frmCustomers(),
                    Sub(Window)
                        SelectRow(Window, "dgCustomers", "Account Code", Code)
                        ModalDialogs.Press(Window, "cmdEdit")
                        Listed = Column(Window, "dgCustomers", "Account Code")
                        Window.Close()
                    End Sub,
                    Sub(Window) Window.ShowDialog(Admin()))

        Assert.Empty(Dialogs.Dialogs)
        Assert.Equal(Code & "/Customer " & Code, Loaded)
        Assert.Equal(FrequencyID("Monthly"), LoadedFrequency)
        Assert.True(LoadedBestBefore)
        ' The list shows active customers only, so the saved, disabled customer is no longer
        ' listed.
        Assert.DoesNotContain(Code, Listed)
        Dim Saved As New DalviTra.Customer(ID)
        Assert.Equal("Renamed " & Code, Saved.Name)
        Assert.Equal("Lincolnshire", Saved.County)
        Assert.Equal(Guid.Empty, Saved.Sales_Invoice_Frequency)
        Assert.True(Saved.UseDisplayUntil)
        Assert.False(Saved.UseBestBefore)
        Assert.False(Saved.Enabled)
    End Sub

    <Fact>
    Public Sub AccountCodeAlreadyUsedIsRefused()
        Dim Code As String = NewCode()
        ' The existing customer is disabled, so the check must also cover inactive customers.
        AddCustomer(Code, False)
        Dim StayedOpen As Boolean
        Dim Dialogs As New CustomerDialogs()
        Dialogs.Drivers("frmCustomerDetails") =
            Sub(Details)
                ModalDialogs.Type(Details, "txtDepotCode", Code)
                ModalDialogs.Type(Details, "txtName", "Second " & Code)
                ModalDialogs.Press(Details, "cmdSave")
                ' After a refused save, the window must still be on screen with no dialog result
                ' set. Cancel then closes it so Run can end.
                StayedOpen = Details.Visible AndAlso Details.DialogResult = DialogResult.None
                ModalDialogs.Press(Details, "cmdCancel")
            End Sub
        Dialogs.Run(Function() New frmCustomers(),
                    Sub(Window)
                        ModalDialogs.Press(Window, "cmdNew")
                        Window.Close()
                    End Sub,
                    Sub(Window) Window.ShowDialog(Admin()))

        ' The only message is the resource-defined caption and body, joined by Describe's
        ' separator.
        Assert.Equal({Text("AccountCodeExistsCaption") & " | " & Text("AccountCodeExistsBody")}, Dialogs.Dialogs)
        Assert.True(StayedOpen)
        ' Still only the one customer seeded above.
        Assert.Single(Customers(Code))
    End Sub

    <Fact>
    Public Sub AccountCodeIsRequired()
        ' No account code is typed, so the unique name is what proves nothing was stored.
        Dim Name As String = "Nameless " & NewCode()
        Dim Dialogs As New CustomerDialogs()
        Dialogs.Drivers("frmCustomerDetails") =
            Sub(Details)
                ModalDialogs.Type(Details, "txtName", Name)
                ModalDialogs.Press(Details, "cmdSave")
                ' Cancel closes the details window after the refused save.
                ModalDialogs.Press(Details, "cmdCancel")
            End Sub
        Dialogs.Run(Function() New frmCustomers(),
                    Sub(Window)
                        ModalDialogs.Press(Window, "cmdNew")
                        Window.Close()
                    End Sub,
                    Sub(Window) Window.ShowDialog(Admin()))

        Assert.Equal({Text("CustomerCodeRequiredCaption") & " | " & Text("CustomerCodeRequiredBody")}, Dialogs.Dialogs)
        Assert.Empty(Query("SELECT ID FROM tblCUSTOMER WHERE Name = @p0", Name).Rows)
    End Sub

    <Fact>
    Public Sub NewDepotIsSavedForTheCustomerAndListed()
        Dim Code As String = NewCode()
        Dim Customer As Guid = AddCustomer(Code, True)
        Dim Listed As List(Of String), Header As String = Nothing
        Dim Dialogs As New CustomerDialogs()
        Dialogs.Drivers("frmCustomerDetails") =
            Sub(Details)
                ' The details window only leads to the depot list. It is closed once the depot
                ' work is done, so the list's EDIT can finish.
                ModalDialogs.Press(Details, "cmdDepots")
                Details.Close()
            End Sub
        Dialogs.Drivers("frmDepots") =
            Sub(Depots)
                ' NEW on the depot list opens frmDepotDetails. The list read afterwards shows only
                ' this customer's single depot.
                ModalDialogs.Press(Depots, "cmdNew")
                Listed = Column(Depots, "dgDepot", "Depot Code")
                Depots.Close()
            End Sub
        Dialogs.Drivers("frmDepotDetails") =
            Sub(Details)
                ' A new depot's header is expected to read New Depot.
                Header = Field(Details, "lblCustomer")
                ModalDialogs.Type(Details, "txtDepotCode", "NDC1")
                ModalDialogs.Type(Details, "txtName", "North Depot")
                ModalDialogs.Type(Details, "txtAddressLine1", "Unit 4")
                ModalDialogs.Type(Details, "txtPostCode", "DN1 1AA")
                ModalDialogs.Type(Details, "txtTelephone", "01234 567890")
                ModalDialogs.Type(Details, "txtEmail", "goods-in@north.example")
                ModalDialogs.Type(Details, "txtEDILocationCode", "5012345000011")
                ModalDialogs.Press(Details, "cmdSave")
            End Sub
        EditCustomer(Dialogs, Code)

        Assert.Empty(Dialogs.Dialogs)
        Assert.Equal("New Depot", Header)
        Assert.Equal({"NDC1"}, Listed)
        ' Exactly one depot row is listed for the customer, and its ID is used to load the saved
        ' depot.
        Dim Row = DalviTra.Customer_Depot.List(Customer, True).Rows.Cast(Of DataRow).Single()
        Dim Saved As New DalviTra.Customer_Depot(CType(Row("ID"), Guid))
        Assert.Equal("North Depot", Saved.Name)
        Assert.Equal("Unit 4", Saved.AddressLine1)
        Assert.Equal("DN1 1AA", Saved.PostCode)
        Assert.Equal("01234 567890", Saved.Telephone)
        Assert.Equal("goods-in@north.example", Saved.Email)
        Assert.Equal("5012345000011", Saved.EDILocationCode)
        Assert.True(Saved.Enabled)
        ' The depot must belong to the customer being edited.
        Assert.Equal(Customer, Saved.CustomerID)
        Assert.Equal(Admin().ID, Query("SELECT LastModifiedBy FROM tblCUSTOMER_DEPOT WHERE ID = @p0", Saved.ID).Rows(0)(0))
    End Sub

    <Fact>
    Public Sub DepotIsEditedThenDeleted()
        Dim Code As String = NewCode()
        Dim Customer As Guid = AddCustomer(Code, True)
        ' A single enabled depot OLD1. Its name, Depot OLD1, is left unchanged by the edit below.
        Dim Depot As Guid = AddDepot(Customer, "OLD1", True)
        Dim Header As String = Nothing
        Dim AfterEdit, Inactive, AfterDelete As List(Of String)
        Dim Dialogs As New CustomerDialogs()
        ' One Yes, for the delete confirmation.
        Dialogs.Answers.Enqueue("Yes")
        Dialogs.Drivers("frmCustomerDetails") =
            Sub(Details)
                ModalDialogs.Press(Details, "cmdDepots")
                Details.Close()
            End Sub
        Dialogs.Drivers("frmDepots") =
            Sub(Depots)
                SelectRow(Depots, "dgDepot", "Depot Code", "OLD1")
                ' Editing OLD1 renames its code to OLD2 and disables it, so the active list is
                ' empty afterwards.
                ModalDialogs.Press(Depots, "cmdEdit")
                AfterEdit = Column(Depots, "dgDepot", "Depot Code")
                ' Showing inactive depots brings the edited depot back under its new code.
                Check(Depots, "chkActive", False)
                Inactive = Column(Depots, "dgDepot", "Depot Code")
                SelectRow(Depots, "dgDepot", "Depot Code", "OLD2")
                ' The delete is confirmed by the queued Yes. Unlike a customer with depots, this
                ' depot is removed.
                ModalDialogs.Press(Depots, "cmdDelete")
                AfterDelete = Column(Depots, "dgDepot", "Depot Code")
                Depots.Close()
            End Sub
        Dialogs.Drivers("frmDepotDetails") =
            Sub(Details)
                ' An edited depot's header joins customer name and depot name, for example
                ' Customer C3F2504E0 Depot OLD1.
                Header = Field(Details, "lblCustomer")
                ModalDialogs.Type(Details, "txtDepotCode", "OLD2")
                ModalDialogs.Type(Details, "txtCity", "Hull")
                Check(Details, "chkEnabled", False)
                ModalDialogs.Press(Details, "cmdSave")
            End Sub
        EditCustomer(Dialogs, Code)

        ' The only box is the confirmation, which quotes the depot's name rather than its changed
        ' code.
        Assert.Equal({"Confirm? | Delete depot Depot OLD1"}, Dialogs.Dialogs)
        Assert.Equal("Customer " & Code & " Depot OLD1", Header)
        Assert.Empty(AfterEdit)
        Assert.Equal({"OLD2"}, Inactive)
        Assert.Empty(AfterDelete)
        ' The depot row is checked by ID, which the rename left untouched.
        Assert.Empty(Query("SELECT ID FROM tblCUSTOMER_DEPOT WHERE ID = @p0", Depot).Rows)
    End Sub

    <Fact>
    Public Sub DuplicateDepotCodeIsRefused()
        Dim Code As String = NewCode()
        Dim Customer As Guid = AddCustomer(Code, True)
        ' The existing DUP depot is disabled, so the duplicate check must also cover the
        ' customer's inactive depots.
        AddDepot(Customer, "DUP", False)
        Dim StayedOpen As Boolean
        Dim Dialogs As New CustomerDialogs()
        Dialogs.Drivers("frmCustomerDetails") =
            Sub(Details)
                ModalDialogs.Press(Details, "cmdDepots")
                Details.Close()
            End Sub
        Dialogs.Drivers("frmDepots") =
            Sub(Depots)
                ModalDialogs.Press(Depots, "cmdNew")
                Depots.Close()
            End Sub
        Dialogs.Drivers("frmDepotDetails") =
            Sub(Details)
                ModalDialogs.Type(Details, "txtDepotCode", "DUP")
                ModalDialogs.Type(Details, "txtName", "Second")
                ModalDialogs.Press(Details, "cmdSave")
                ' A refused save keeps the window open; cancelling then closes it.
                StayedOpen = Details.Visible AndAlso Details.DialogResult = DialogResult.None
                ModalDialogs.Press(Details, "cmdCancel")
            End Sub
        EditCustomer(Dialogs, Code)

        ' Only the duplicate warning is shown.
        Assert.Equal({"Duplicate | The depot code already exists with this customer"}, Dialogs.Dialogs)
        Assert.True(StayedOpen)
        Assert.Single(Query("SELECT ID FROM tblCUSTOMER_DEPOT WHERE CustomerID = @p0", Customer).Rows)
    End Sub

    <Fact>
    Public Sub DepotWithoutNameIsNotSaved()
        Dim Code As String = NewCode()
        Dim Customer As Guid = AddCustomer(Code, True)
        Dim StayedOpen As Boolean
        Dim Dialogs As New CustomerDialogs()
        Dialogs.Drivers("frmCustomerDetails") =
            Sub(Details)
                ModalDialogs.Press(Details, "cmdDepots")
                Details.Close()
            End Sub
        Dialogs.Drivers("frmDepots") =
            Sub(Depots)
                ModalDialogs.Press(Depots, "cmdNew")
                Depots.Close()
            End Sub
        Dialogs.Drivers("frmDepotDetails") =
            Sub(Details)
                ' Only a code is typed; the name stays empty.
                ModalDialogs.Type(Details, "txtDepotCode", "NONAME")
                ModalDialogs.Press(Details, "cmdSave")
                StayedOpen = Details.Visible AndAlso Details.DialogResult = DialogResult.None
                ModalDialogs.Press(Details, "cmdCancel")
            End Sub
        EditCustomer(Dialogs, Code)

        ' The missing name stops the save without any message box being recorded.
        Assert.Empty(Dialogs.Dialogs)
        Assert.True(StayedOpen)
        Assert.Empty(Query("SELECT ID FROM tblCUSTOMER_DEPOT WHERE CustomerID = @p0", Customer).Rows)
    End Sub

    <Fact>
    Public Sub ProductListTicksTheCustomersProductsAndSavesChanges()
        Dim Code As String = NewCode()
        Dim Customer As Guid = AddCustomer(Code, True)
        ' Three fresh products: one linked and kept, one linked and then unticked, and one that
        ' the form links.
        Dim Kept As String = NewCode(), Dropped As String = NewCode(), Added As String = NewCode()
        Dim Products As New Dictionary(Of String, Guid) From {{Kept, AddProduct(Kept)}, {Dropped, AddProduct(Dropped)}, {Added, AddProduct(Added)}}
        ' Kept and Dropped are linked beforehand, so the product list should show both ticked.
        For Each Taken In {Kept, Dropped}
            Dim Link As New DalviTra.Customer_Product With {.Customer = Customer, .Product = Products(Taken), .LastModifiedBy = Admin().ID}
            Link.Save()
        Next
        Dim Ticked As List(Of String), Header As String = Nothing
        Dim Dialogs As New CustomerDialogs()
        Dialogs.Drivers("frmCustomerDetails") =
            Sub(Details)
                ModalDialogs.Press(Details, "cmdProducts")
                Details.Close()
            End Sub
        Dialogs.Drivers("frmCustomerProducts") =
            Sub(Window)
                Header = Field(Window, "lblCustomer")
                ' The grid also lists other tests' products, so only rows whose Code is one of
                ' this test's three are examined.
                Dim Rows = Grid(Window, "dgProducts").Rows.Cast(Of DataGridViewRow).Where(Function(Row) Products.ContainsKey(CStr(Row.Cells("Code").Value))).ToList()
                ' An unticked Include cell may hold DBNull rather than False, so it is checked
                ' before CBool. Codes are sorted so the comparison ignores row order.
                Ticked = Rows.Where(Function(Row) Row.Cells("Include").Value IsNot DBNull.Value AndAlso CBool(Row.Cells("Include").Value)) _
                             .Select(Function(Row) CStr(Row.Cells("Code").Value)).OrderBy(Function(C) C).ToList()
                ' Unticking Dropped, ticking Added and then saving should leave Kept and Added
                ' linked.
                Rows.Single(Function(Row) CStr(Row.Cells("Code").Value) = Dropped).Cells("Include").Value = False
                Rows.Single(Function(Row) CStr(Row.Cells("Code").Value) = Added).Cells("Include").Value = True
                ModalDialogs.Press(Window, "cmdSave")
            End Sub
        EditCustomer(Dialogs, Code)

        Assert.Empty(Dialogs.Dialogs)
        Assert.Equal("Customer " & Code, Header)
        Assert.Equal({Kept, Dropped}.OrderBy(Function(C) C), Ticked)
        ' Reads the customer's stored links back as product IDs.
        Dim Saved = DalviTra.Customer_Product.List(Customer).Rows.Cast(Of DataRow).Select(Function(Row) CType(Row("Product"), Guid)).ToList()
        ' Both sides are sorted by ID, so only the set of linked products is compared.
        Assert.Equal({Products(Kept), Products(Added)}.OrderBy(Function(P) P), Saved.OrderBy(Function(P) P))
    End Sub

    ''' <summary>Opens the list as the start's menu does (Show) and tells whether it stayed open.</summary>
    Private Shared Function OpenFromMenu(Dialogs As CustomerDialogs, User As DalviTra.User) As Boolean
        ' Opened stays False unless the form is still showing after Show returns.
        Dim Opened As Boolean
        Dialogs.Run(Function() New frmCustomers(),
                    Sub(Window) Window.Close(),
                    Sub(Window)
                        ' Show(User) does not wait for the form to close, so the form is checked
                        ' right after the call. A refusal box shown during the call is recorded
                        ' and closed by the timer.
                        Window.Show(User)
                        Opened = Not Window.IsDisposed AndAlso Window.Visible
                        ' An admitted form is closed here so the thread can finish.
                        If Opened Then Window.Close()
                    End Sub)
        Return Opened
    End Function

    <Fact>
    Public Sub NoUserIsRefused()
        Dim Dialogs As New CustomerDialogs()

        ' Without a user, the form does not stay open and shows the invalid start-up message taken
        ' from the template.
        Assert.False(OpenFromMenu(Dialogs, Nothing))
        Assert.Equal({"Invalid start up | " & DalviTra.Template.TemplateValue("Application_Invalid_StartUp")}, Dialogs.Dialogs)
    End Sub

    <Fact>
    Public Sub OnlyAdminOrCustomerAdminUsersAreAdmitted()
        ' In-memory users with one role each; only username and roles are set.
        Dim Sales As New DalviTra.User With {.Username = "Sales.Clerk", .Roles = New List(Of String) From {"SALES"}}
        Dim CustomerAdmin As New DalviTra.User With {.Username = "Customer.Admin", .Roles = New List(Of String) From {"CUSTOMER_ADMIN"}}
        Dim Refused As New CustomerDialogs(), Admitted As New CustomerDialogs()

        ' A SALES user is refused with the access-denied message.
        Assert.False(OpenFromMenu(Refused, Sales))
        Assert.Equal({"Access Denied | " & DalviTra.Template.TemplateValue("Application_Access_Denied")}, Refused.Dialogs)
        ' A CUSTOMER_ADMIN user opens the form without any message.
        Assert.True(OpenFromMenu(Admitted, CustomerAdmin))
        Assert.Empty(Admitted.Dialogs)
    End Sub
End Class

''' <summary>
''' Test helper in the manner of ModalDialogs for screens that open dialogs of their own: runs a
''' form modally on its own UI thread and drives it once shown; a window named in Drivers is
''' handed to its driver once when it is on screen, and every other window is recorded in Dialogs
''' and answered with the button captioned as the next of Answers (closed when there is none).
''' Drivers run from the message loop, so the timer goes on answering meanwhile, and after Shown,
''' so that a form that disposes itself on closing may be closed by them. They are started by a
''' timer of their own rather than BeginInvoke: the forms find one another through My.Forms, whose
''' default instances live in the thread's call context, and BeginInvoke runs its delegate in a
''' captured context of its own, as a user's click does not.
''' </summary>
Friend Class CustomerDialogs
    ''' <summary>
    ''' Describe text of each window that was neither the target nor driven, in the order seen, plus
    ''' any time-limit notes.
    ''' </summary>
    Public ReadOnly Dialogs As New List(Of String)
    ''' <summary>
    ''' Driver actions keyed by the form's Name. Each form instance is handed to its driver at most
    ''' once.
    ''' </summary>
    Public ReadOnly Drivers As New Dictionary(Of String, Action(Of Form))
    ''' <summary>
    ''' Button captions to press on recorded windows. They are taken front first, and only when a
    ''' matching button exists.
    ''' </summary>
    Public ReadOnly Answers As New Queue(Of String)

    ''' <summary>
    ''' createForm runs on the new thread, so the form belongs to that thread. show should block for
    ''' as long as the test lasts, as ShowDialog does, because the timer stops once it returns.
    ''' </summary>
    Public Sub Run(Of T As Form)(createForm As Func(Of T), drive As Action(Of T), show As Action(Of T))
        ' Exceptions from the UI thread are held here and rethrown on the calling thread after
        ' Join.
        Dim Failure As Exception = Nothing
        Dim UiThread As New System.Threading.Thread(
            Sub()
                Try
                    Dim Target As T = createForm()
                    ' The target is in Driven from the start, so the timer never records or closes
                    ' it as a dialog. It is driven through its Shown handler instead.
                    Dim Driven As New HashSet(Of Form) From {Target}
                    ' Start of the run, measured against the sixty-second limit.
                    Dim Started As DateTime = DateTime.Now
                    Dim Answerer As New System.Windows.Forms.Timer With {.Interval = 100}
                    AddHandler Answerer.Tick,
                        Sub()
                            ' OpenForms is copied first, because closing a form inside the loop
                            ' changes the collection.
                            For Each OpenForm As Form In Application.OpenForms.Cast(Of Form).ToList()
                                ' Hidden forms are left alone; a window counts only once it is
                                ' visible.
                                If Not OpenForm.Visible Then Continue For
                                ' After 60 seconds every visible window is recorded and closed. A
                                ' hung test then ends and fails on its Dialogs assertions instead
                                ' of blocking.
                                If (DateTime.Now - Started).TotalSeconds > 60 Then
                                    Dialogs.Add("time limit: " & OpenForm.Name)
                                    OpenForm.Close()
                                ElseIf Drivers.ContainsKey(OpenForm.Name) Then
                                    ' HashSet.Add returns False for a form already handed over.
                                    ' Each instance is therefore driven once, although the timer
                                    ' sees it on every tick.
                                    If Driven.Add(OpenForm) Then
                                        ' Copying to locals keeps the delegate tied to this form
                                        ' and this driver.
                                        Dim Driver = Drivers(OpenForm.Name), Driving As Form = OpenForm
                                        ' Started through Later, so the driver runs from the
                                        ' message loop on this thread rather than inside the tick.
                                        Later(Sub() Driver(Driving))
                                    End If
                                ElseIf Not Driven.Contains(OpenForm) Then
                                    Dialogs.Add(Describe(OpenForm))
                                    Dim Answer As Button = Nothing
                                    ' The & that marks a mnemonic is removed before comparing, so
                                    ' a button captioned &Yes matches the answer Yes. Peek leaves
                                    ' the answer queued when no button matches.
                                    If Answers.Count > 0 Then Answer = OpenForm.Controls.OfType(Of Button).FirstOrDefault(Function(b) b.Text.Replace("&", "") = Answers.Peek())
                                    If Answer IsNot Nothing Then
                                        Answers.Dequeue()
                                        Answer.PerformClick()
                                    Else
                                        ' Without a queued, matching answer, the window is simply
                                        ' closed.
                                        OpenForm.Close()
                                    End If
                                End If
                            Next
                        End Sub
                    ' The drive step waits for Shown and then goes through Later, so it runs once
                    ' the target is on screen.
                    AddHandler Target.Shown, Sub() Later(Sub() drive(Target))
                    ' Started before show, so it already ticks inside the modal loop that show
                    ' enters.
                    Answerer.Start()
                    show(Target)
                    ' Stopped once show returns, so no window is answered afterwards.
                    Answerer.Stop()
                Catch ex As Exception
                    Failure = ex
                End Try
            End Sub)
        ' Windows Forms needs a single-threaded apartment for its windows and message loop.
        UiThread.SetApartmentState(System.Threading.ApartmentState.STA)
        UiThread.Start()
        ' Run blocks until the UI thread has finished.
        UiThread.Join()
        ' The new exception keeps the message and holds the original as its inner exception.
        If Failure IsNot Nothing Then Throw New Exception(Failure.Message, Failure)
    End Sub

    ''' <summary>Runs the action once from the message loop, on the thread's own call context.</summary>
    Private Shared Sub Later(Action As Action)
        ' The tick is raised on this thread by its message loop after about a millisecond.
        Dim Once As New System.Windows.Forms.Timer With {.Interval = 1}
        AddHandler Once.Tick,
            Sub()
                ' The timer is stopped and disposed before the action runs. The action may open a
                ' modal window whose nested loop would otherwise fire this tick again.
                Once.Stop()
                Once.Dispose()
                Action()
            End Sub
        Once.Start()
    End Sub

    ''' <summary>Caption and text of a window (Mono's MessageBox draws its text itself).</summary>
    Private Shared Function Describe(Window As Form) As String
        ' The caption always comes first.
        Dim Parts As New List(Of String) From {Window.Text}
        ' GetField returns Nothing when the window type has no such field, leaving just the
        ' caption. Otherwise the text is appended, for example Confirm? | Delete depot Depot OLD1.
        Dim MonoText = Window.GetType.GetField("msgbox_text", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        If MonoText IsNot Nothing Then Parts.Add(CStr(MonoText.GetValue(Window)))
        Return String.Join(" | ", Parts)
    End Function
End Class
