' Runs xUnit checks on the despatch screens by opening the real forms, driving their controls, and
' then reading the database back. Each test builds its data with raw SQL through Sql and with the
' DalviTra objects, mostly through the nested Order class, which makes a customer, product, sales
' order and, by default, its despatch on the default manifest. The screen helpers give
' ScreenDialogs.Run a factory, a driver and a way to show the form. Drivers for the forms opened
' from that form are registered in Dialogs.Drivers under the form's class name before the first
' form opens. Afterwards the tests assert on the recorded message texts, compared as "caption |
' body" strings, and on the saved rows; a setting a test switches on is switched back to "False"
' in a Finally block.
Imports System.Data.SqlClient
Imports Despatch

''' <summary>
''' Jobs of 051_Despatch, driven through the screens as the start opens them (the despatch list with
''' its parent, the manifest list, the pre-despatch list, POD and its reason codes, the despatch
''' questions) and through the screens those open, as they open them.
''' </summary>
Public Class DespatchTests

    ''' <summary>
    ''' xUnit builds a new instance of the class for each test, so the connection and Prepare run
    ''' before every test. Prepare checks before it writes, so running it again leaves existing data
    ''' as it is.
    ''' </summary>
    Public Sub New()
        TestDatabase.Connect()
        Prepare()
    End Sub

    ''' <summary>
    ''' Builds a new User from the test admin's username on every call. Its ID fills the ModifiedBy
    ''' and LastModifiedBy fields, and the object itself is passed to the screens and to the save
    ''' calls that take a user.
    ''' </summary>
    Private Shared Function Admin() As DalviTra.User
        Return New DalviTra.User(TestDatabase.AdminUsername)
    End Function

    ''' <summary>
    ''' Takes the first 8 of the 32 hex digits of a GUID's "N" form, which has no hyphens, and
    ''' upper-cases them. For example, "3f2a9c01" followed by 24 more digits gives "3F2A9C01". These
    ''' suffixes keep codes, names and registrations apart between tests that share one database,
    ''' and from earlier runs.
    ''' </summary>
    Private Shared Function Unique() As String
        Return Guid.NewGuid.ToString("N").Substring(0, 8).ToUpper
    End Function

    ''' <summary>
    ''' Reads the named string from the "Despatch.Strings" resources in the assembly that holds
    ''' frmDespatches. The expected message texts are built from the same resources the screens use,
    ''' so the assertions do not hard-code their wording.
    ''' </summary>
    Private Shared Function Text(Name As String) As String
        Return New Resources.ResourceManager("Despatch.Strings", GetType(frmDespatches).Assembly).GetString(Name)
    End Function

    ''' <summary>Runs SQL against the test database; values are passed as @p0, @p1, ...</summary>
    Private Shared Function Sql(Statement As String, ParamArray Values() As Object) As Object
        ' Opens a new connection for each call and opens it only after every parameter is bound.
        ' ExecuteScalar returns the first column of the first row, which is how the INSERT ...
        ' RETURNING ID statements hand back the new ID for the callers to cast to Guid.
        Using Connection As New SqlConnection(DalviTra.Database_Connection.ConnectionString)
            Using Command As New SqlCommand(Statement, Connection)
                ' Binds Values(0) as @p0, Values(1) as @p1 and so on, in order. A statement may
                ' use one parameter twice, as the pallet insert does with @p1. With no values the
                ' ParamArray is empty and the loop does not run.
                For i As Integer = 0 To Values.Length - 1
                    Command.Parameters.AddWithValue("@p" & i, Values(i))
                Next
                Connection.Open()
                Return Command.ExecuteScalar()
            End Using
        End Using
    End Function

    ''' <summary>
    ''' The despatch statuses and the settings the despatch screens read (no screen enters them; they
    ''' belong in the seed; a setting not there reads as its own name), and the default manifest the
    ''' despatches start on.
    ''' </summary>
    Private Shared Sub Prepare()
        ' Inserts all six despatch statuses only when no status of type Despatch exists at all,
        ' comparing the type in upper case. A database that already has any despatch status is
        ' left as it is. The VALUES list supplies each code's display text and sort order.
        Sql("INSERT INTO tblSTATUS (Code, Type, Display, SortOrder) SELECT c.Code, 'Despatch', c.Display, c.SortOrder " &
            "FROM (VALUES ('NEW', 'New', 1), ('HOLD', 'On Hold', 2), ('PROGRESS', 'In Progress', 3), ('READY', 'Ready', 4), " &
            "('COMPLETE', 'Complete', 5), ('CANCELLED', 'Cancelled', 6)) AS c (Code, Display, SortOrder) " &
            "WHERE NOT EXISTS (SELECT 1 FROM tblSTATUS s WHERE upper(s.Type) = 'DESPATCH')")
        ' Setting(Name, False) gives back the name itself when the setting is absent, so only
        ' absent settings are written, as "False". Values already present are kept. The tests that
        ' need a setting switched on set it to "True" themselves and reset it afterwards.
        For Each Name As String In {"AskManifestQuestionsBeforeLoading", "AskManifestQuestionsOnCreation", "AskManifestQuestionsSecondSet",
                                    "Despatch_Trailer_Audit", "EnableVehicleInspectionCheck", "UseDespatchPositiveRelease",
                                    "DeductTrayPalletDuringProduction", "Despatch_Qty_IsDecimal", "Export_To_External_Accounting"}
            If DalviTra.Settings.Setting(Name, False) = Name Then DalviTra.Settings.Setting(Name, "False", False)
        Next
        ' Like the flags above, this is written only when absent, here as the text of Guid.Empty,
        ' so the setting holds a value in GUID form and not its own name.
        If DalviTra.Settings.Setting("Mixed_Product_Code", False) = "Mixed_Product_Code" Then DalviTra.Settings.Setting("Mixed_Product_Code", Guid.Empty.ToString, False)
        ' The default manifest is made only once per database: a new haulier, a despatch date of 1
        ' January 1900, an empty vehicle registration and trailer, and the comment "Loading". Its
        ' ID is stored in the Haulier_Manifest_Default setting, and DefaultManifest reads it back
        ' from there.
        If DalviTra.Settings.Setting("Haulier_Manifest_Default", False) = "Haulier_Manifest_Default" Then
            Dim Haulier As Guid = NewHaulier()
            Dim Loading As New DalviTra.Haulier_Manifest With {.Supplier = Haulier, .DespatchDate = New Date(1900, 1, 1), .VehicleReg = "", .Trailer = "",
                                                               .Comments = "Loading", .LastModifiedBy = Admin().ID}
            ' The ID written to the setting on the next line is read only after Save has run.
            Loading.Save()
            DalviTra.Settings.Setting("Haulier_Manifest_Default", Loading.ID.ToString, False)
        End If
    End Sub

    ''' <summary>
    ''' Inserts a supplier with the haulier and enabled flags set, code "H" plus a unique suffix,
    ''' and returns its new ID. Each call makes a different haulier, so a manifest built on one
    ''' never shares its haulier with another test's manifest.
    ''' </summary>
    Private Shared Function NewHaulier() As Guid
        Dim Code As String = Unique()
        Return CType(Sql("INSERT INTO tblSUPPLIER (Code, Name, Haulier, Enabled) VALUES (@p0, @p1, true, true) RETURNING ID", "H" & Code, "Haulier " & Code), Guid)
    End Function

    ''' <summary>
    ''' Parses the stored setting as a Guid. Prepare has always written it by the time a test runs,
    ''' so this does not meet the name-only value an absent setting would give.
    ''' </summary>
    Private Shared Function DefaultManifest() As Guid
        Return New Guid(DalviTra.Settings.Setting("Haulier_Manifest_Default", False))
    End Function

    ''' <summary>
    ''' Looks up a status ID by code within the "Despatch" type, for example "NEW", "HOLD",
    ''' "PROGRESS" or "COMPLETE", which Prepare seeds.
    ''' </summary>
    Private Shared Function DespatchStatus(Code As String) As Guid
        Return New DalviTra.Status(Code, "Despatch").ID
    End Function

    ''' <summary>
    ''' Looks up a status ID by code within the "Pallet" type. The tests use "ONSTOCK" for stock
    ''' pallets and expect "OFFSTOCK" after a confirmed despatch.
    ''' </summary>
    Private Shared Function PalletStatus(Code As String) As Guid
        Return New DalviTra.Status(Code, "Pallet").ID
    End Function

    ''' <summary>A customer with a depot and a product, a sales order of Quantity, and its despatch (made as the order's despatch is made).</summary>
    Private Class Order
        ''' <summary>
        ''' Field initializers run in declaration order before the constructor body. Code therefore
        ''' exists before Customer uses it, Customer before Depot, and Group before Product, and all
        ''' of these rows exist when New builds the sales order. The same Code serves as the account
        ''' code, the depot code and, with a "P" prefix, the product code.
        ''' </summary>
        Public ReadOnly Code As String = Unique()
        Public ReadOnly Customer As Guid = CType(Sql("INSERT INTO tblCUSTOMER (AccountCode, Name) VALUES (@p0, @p1) RETURNING ID", Code, "Customer " & Code), Guid)
        Public ReadOnly Depot As Guid = CType(Sql("INSERT INTO tblCUSTOMER_DEPOT (CustomerID, DepotCode, Name, LastModifiedBy) VALUES (@p0, @p1, @p2, @p3) RETURNING ID",
                                                  Customer, Code, "Depot " & Code, Admin().ID), Guid)
        Public ReadOnly Group As Guid = CType(Sql("INSERT INTO tblPRODUCT_GROUP (GroupCode, Name) VALUES (@p0, @p1) RETURNING ID", Code, "Group " & Code), Guid)
        Public ReadOnly Product As Guid = CType(Sql("INSERT INTO tblPRODUCT (ProductCode, Name, ProductGroup, Finished, LastModifiedBy) VALUES (@p0, @p1, @p2, true, @p3) RETURNING ID",
                                                    "P" & Code, "Product " & Code, Group, Admin().ID), Guid)
        ''' <summary>
        ''' Set only in the constructor. Despatch, Line and the tests all reach the order's despatch
        ''' through this object.
        ''' </summary>
        Public ReadOnly SalesOrder As DalviTra.Sales_Order

        ''' <summary>
        ''' The header is saved before the line because the line's Header is the header's ID. The
        ''' single line carries Quantity at 2.5 each. With MakeDespatch left True, Generate_Despatch
        ''' puts the despatch on the default manifest. The sales-order screen tests pass False so
        ''' that the screen makes the despatch.
        ''' </summary>
        Public Sub New(Optional Quantity As Decimal = 10, Optional MakeDespatch As Boolean = True)
            SalesOrder = New DalviTra.Sales_Order With {.Customer = Customer, .Depot = Depot, .OrderDate = Today, .RequiredDate = Today,
                                                        .CustomerRef = "PO " & Code, .ModifiedBy = Admin().ID}
            SalesOrder.Save()
            Dim Line As New DalviTra.Sales_Order_Detail With {.Header = SalesOrder.ID, .Product = Product, .Qty = Quantity, .PriceExVAT = 2.5D,
                                                              .SortOrder = 1, .ModifiedBy = Admin().ID}
            Line.Save()
            If MakeDespatch Then SalesOrder.Generate_Despatch(Admin(), New DalviTra.Haulier_Manifest(DefaultManifest()), "", "")
        End Sub

        ''' <summary>
        ''' Builds a new Despatch from the sales order on each call, not a cached copy. Asserts made
        ''' after a screen closes therefore read what the screen saved.
        ''' </summary>
        Public Function Despatch() As DalviTra.Despatch
            Return New DalviTra.Despatch(SalesOrder)
        End Function

        ''' <summary>
        ''' Takes row 0 of the despatch's detail list as the line. Orders here carry a single sales
        ''' line, so that row is the despatch line for it.
        ''' </summary>
        Public Function Line() As DalviTra.Despatch_Detail
            Return New DalviTra.Despatch_Detail(CType(DalviTra.Despatch_Detail.List(Despatch().ID).Rows(0)("ID"), Guid))
        End Function

        ''' <summary>An on-stock pallet of the product, with a QA traffic light.</summary>
        Public Function Pallet(Quantity As Decimal, Optional QA As String = "GREEN") As Guid
            ' Stores Quantity as both the original and the current quantity by reusing @p1. The
            ' status is ONSTOCK, and the QA status is the given code of type QA_RAG. GREEN is the
            ' default, and the refusal tests pass "RED".
            Return CType(Sql("INSERT INTO tblPALLET (Product, OriginalQuanity, CurrentQuantity, Status, QAStatus, LastModifiedBy) VALUES (@p0, @p1, @p1, @p2, @p3, @p4) RETURNING ID",
                             Product, Quantity, PalletStatus("ONSTOCK"), New DalviTra.Status(QA, "QA_RAG").ID, Admin().ID), Guid)
        End Function

        ''' <summary>Loads a pallet onto the despatch's line, as the pallet screens do.</summary>
        Public Sub Load(Pallet As Guid)
            ' Links the pallet to the order's first despatch line and saves the link as the admin.
            ' Line() is read again here, so the despatch must already exist.
            Dim Loaded As New DalviTra.Despatch_Pallet With {.LineID = Line().ID, .Pallet = Pallet}
            Loaded.Save(Admin())
        End Sub

        ''' <summary>Puts the despatch on a new (not the default) manifest of a new haulier.</summary>
        Public Function OnManifest() As DalviTra.Haulier_Manifest
            ' A new manifest dated today, with vehicle "V" plus Code and trailer "T" plus Code, on
            ' a new haulier. The despatch is moved onto it and its haulier set to the manifest's
            ' supplier, so the two agree. The manifest is returned reloaded by ID rather than as
            ' the object just saved.
            Dim Manifest As New DalviTra.Haulier_Manifest With {.Supplier = NewHaulier(), .DespatchDate = Today, .VehicleReg = "V" & Code, .Trailer = "T" & Code,
                                                                .Comments = "", .LastModifiedBy = Admin().ID}
            Manifest.Save()
            Dim D As DalviTra.Despatch = Despatch()
            D.Manifest = Manifest.ID
            D.Haulier = Manifest.Supplier
            D.Save(Admin().ID, False)
            Return New DalviTra.Haulier_Manifest(Manifest.ID)
        End Function
    End Class

    ''' <summary>
    ''' Controls.Find with True searches nested containers as well. Single throws when the name
    ''' matches no control or more than one, and DirectCast throws when the control is of another
    ''' type. Either way a renamed, duplicated or replaced control fails the test at once.
    ''' </summary>
    Private Shared Function Find(Of T As Control)(Window As Form, Name As String) As T
        Return DirectCast(Window.Controls.Find(Name, True).Single(), T)
    End Function

    Private Shared Function Column(Window As Form, GridName As String, ColumnName As String) As List(Of String)
        ' Reads one column of every grid row as text. Convert.ToString turns Nothing and DBNull
        ' into an empty string, so blank cells appear as "" and not as an error.
        Return Find(Of DataGridView)(Window, GridName).Rows.Cast(Of DataGridViewRow).Select(Function(Row) Convert.ToString(Row.Cells(ColumnName).Value)).ToList()
    End Function

    ''' <summary>Chooses a customer as the user does: Mono's combo raises no change for the row it came up on, so it is left first.</summary>
    Private Shared Sub Choose(Combo As ComboBox, Value As Guid)
        ' For example, with the combo already on S.Customer, the index goes to -1 first and then
        ' the value is set back, so a change is raised. With any other current value, the value is
        ' set directly.
        If Value.Equals(Combo.SelectedValue) Then Combo.SelectedIndex = -1
        Combo.SelectedValue = Value
    End Sub

    Private Shared Sub SelectRow(Window As Form, GridName As String, ColumnName As String, Value As String)
        ' First throws when no row has that text in the column, so a row missing from the grid
        ' fails here and not at the button press that follows. Setting CurrentCell moves the
        ' grid's current row, and the buttons pressed next act on that row.
        Dim Grid = Find(Of DataGridView)(Window, GridName)
        Grid.CurrentCell = Grid.Rows.Cast(Of DataGridViewRow).First(Function(Row) Convert.ToString(Row.Cells(ColumnName).Value) = Value).Cells(ColumnName)
    End Sub

    ''' <summary>The despatch list, opened as the start opens it (over the menu window).</summary>
    Private Shared Sub OpenDespatches(Dialogs As ScreenDialogs, Drive As Action(Of Form))
        ' The owner form is made inside the show action and passed with the admin to ShowDialog,
        ' the owner-and-user overload the start uses for this list. Parent stays Nothing until the
        ' window is shown.
        Dim Parent As Form = Nothing
        Dialogs.Run(Function() New frmDespatches(),
                    Sub(Window) Drive(Window),
                    Sub(Window)
                        Parent = New Form()
                        Window.ShowDialog(Parent, Admin())
                    End Sub)
    End Sub

    ''' <summary>Opens the order's despatch from the list (EDIT), as the user does.</summary>
    Private Shared Sub EditDespatch(Dialogs As ScreenDialogs, S As Order)
        ' Selects the order's despatch by its number, presses EDIT and then closes the list. A
        ' driver for frmDespatch_Details must already be registered, because EDIT opens that form
        ' while the list is still open.
        OpenDespatches(Dialogs, Sub(Window)
                                    SelectRow(Window, "dgDespatches", "Number", S.Despatch().Number.ToString)
                                    ModalDialogs.Press(Window, "cmdEdit")
                                    Window.Close()
                                End Sub)
    End Sub

    ''' <summary>Ticks the list's statuses by code (and clears the others).</summary>
    Private Shared Sub TickStatuses(Window As Form, ParamArray Codes() As String)
        ' Each item is a DataRowView with a Code column, and it is checked exactly when its code
        ' is among Codes. With no codes given, every item ends unchecked.
        ' UntickingEveryStatusEmptiesTheSalesOrderList relies on that.
        Dim List = Find(Of CheckedListBox)(Window, "chkStatus")
        For i As Integer = 0 To List.Items.Count - 1
            List.SetItemChecked(i, Codes.Contains(CStr(DirectCast(List.Items(i), DataRowView)("Code"))))
        Next
        ' The list reloads after each tick.
        Application.DoEvents()
    End Sub

    ' ---- the despatch list ----

    <Fact>
    Public Sub DespatchListShowsOpenDespatchesAndFindsOneBySearch()
        ' Done's despatch is completed through the object, not through a screen. The unfiltered
        ' list must then show Open's despatch but not Done's. Open.Code appears only in Open's
        ' customer, depot, product and customer reference, so searching for it must narrow the
        ' list to that one despatch.
        Dim Open As New Order(), Done As New Order()
        Dim D As DalviTra.Despatch = Done.Despatch()
        D.Status = DespatchStatus("COMPLETE")
        D.Save(Admin().ID, False)
        Dim Listed, Found As List(Of String)
        Dim Dialogs As New ScreenDialogs()
        OpenDespatches(Dialogs, Sub(Window)
                                    Listed = Column(Window, "dgDespatches", "Number")
                                    ModalDialogs.Type(Window, "txtSearch", Open.Code)
                                    ModalDialogs.Press(Window, "cmdSearch")
                                    Found = Column(Window, "dgDespatches", "Number")
                                    Window.Close()
                                End Sub)

        ' No message box of any kind may appear while the list loads or searches.
        Assert.Empty(Dialogs.Dialogs)
        Assert.Contains(Open.Despatch().Number.ToString, Listed)
        Assert.DoesNotContain(D.Number.ToString, Listed)
        Assert.Equal({Open.Despatch().Number.ToString}, Found)
    End Sub

    ' ---- a despatch made from a sales order ----

    <Fact>
    Public Sub SelectingASalesOrderMakesItsDespatchOnTheDefaultManifest()
        ' MakeDespatch is False, so the only despatch that can exist afterwards is the one the
        ' sales-order screen makes when cmdSelectSalesOrder is pressed. That screen then opens
        ' frmDespatch_Details, whose driver reads the required quantities shown.
        Dim S As New Order(12, MakeDespatch:=False)
        Dim Shown As List(Of String)
        Dim Dialogs As New ScreenDialogs()
        Dialogs.Drivers("frmDespatch_Details") = Sub(Details)
                                                     Shown = Column(Details, "dgDespatchLines", "Quantity Required")
                                                     Details.Close()
                                                 End Sub
        Dialogs.Run(Function() New frmSalesOrders(),
                    Sub(Window)
                        ' The WELTERACombo takes the customer's ID directly, and the grid then
                        ' holds that customer's orders. The row is found by the sales order's ID.
                        Find(Of EvtaVio.WELTERACombo)(Window, "cboCustomer").SelectedValue = S.Customer
                        SelectRow(Window, "dgCustomerOrders", "ID", S.SalesOrder.ID.ToString)
                        ModalDialogs.Press(Window, "cmdSelectSalesOrder")
                        Window.Close()
                    End Sub,
                    Sub(Window) Window.ShowDialog(Admin()))

        Assert.Empty(Dialogs.Dialogs)
        Dim Made As DalviTra.Despatch = S.Despatch()
        ' The despatch must exist with a real ID, sit on the default manifest with status NEW, and
        ' carry the ordered quantity of 12 on its line.
        Assert.NotEqual(Guid.Empty, Made.ID)
        Assert.Equal(DefaultManifest(), Made.Manifest)
        Assert.Equal(DespatchStatus("NEW"), Made.Status)
        Assert.Equal(12D, S.Line().QuantityRequired)
        ' CDec followed by the "0" format makes a shown "12", "12.0" or "12.0000" all compare as
        ' "12".
        Assert.Equal({"12"}, Shown.Select(Function(Q) CDec(Q).ToString("0")))
    End Sub

    <Fact>
    Public Sub UntickingEveryStatusEmptiesTheSalesOrderList()
        ' The customer is new and has this one order, so Before must be exactly that order's ID.
        ' TickStatuses is then called with no codes, which unticks every status, and After must be
        ' empty.
        Dim S As New Order(5, MakeDespatch:=False)
        Dim Before, After As List(Of String)
        Dim Dialogs As New ScreenDialogs()
        Dialogs.Run(Function() New frmSalesOrders(),
                    Sub(Window)
                        Find(Of EvtaVio.WELTERACombo)(Window, "cboCustomer").SelectedValue = S.Customer
                        Before = Column(Window, "dgCustomerOrders", "ID")
                        TickStatuses(Window)
                        After = Column(Window, "dgCustomerOrders", "ID")
                        Window.Close()
                    End Sub,
                    Sub(Window) Window.ShowDialog(Admin()))

        Assert.Empty(Dialogs.Dialogs)
        Assert.Equal({S.SalesOrder.ID.ToString}, Before)
        Assert.Empty(After)
    End Sub

    ' ---- despatch details and confirmation ----

    ''' <summary>Opens a despatch's details as the list's DESPATCH does, then presses a button there.</summary>
    Private Shared Sub Despatch(Dialogs As ScreenDialogs, S As Order, Drive As Action(Of Form))
        ' Registers the details driver before the list opens, because DESPATCH opens
        ' frmDespatch_Details while the list is showing. The list is closed after that window
        ' returns.
        Dialogs.Drivers("frmDespatch_Details") = Drive
        OpenDespatches(Dialogs, Sub(Window)
                                    SelectRow(Window, "dgDespatches", "Number", S.Despatch().Number.ToString)
                                    ModalDialogs.Press(Window, "cmdDespatch")
                                    Window.Close()
                                End Sub)
    End Sub

    ''' <summary>
    ''' The order needs 20 and two pallets of 10 are loaded, so the quantity check passes. A release
    ''' header passed for release is written for the line, but only Pallet gets a release detail.
    ''' Unreleased therefore has no valid positive release once UseDespatchPositiveRelease is on,
    ''' and the confirmation has to go through the supervisor override.
    ''' </summary>
    <Fact>
    Public Sub ConfirmingADespatchCompletesItAndTakesItsPalletsOffStock()
        Dim S As New Order(20)
        Dim Pallet As Guid = S.Pallet(10)
        Dim Unreleased As Guid = S.Pallet(10)
        S.Load(Pallet)
        S.Load(Unreleased)
        S.OnManifest()
        ' With positive release at despatch, the pallet without a passed release is let go by a supervisor's override.
        Dim Release As Guid = CType(Sql("INSERT INTO tblQA_POSITIVE_RELEASE_HEADER (DespatchLineID, PassedForRelease, EnteredBy) VALUES (@p0, true, @p1) RETURNING ID", S.Line().ID, Admin().ID), Guid)
        Sql("INSERT INTO tblQA_POSITIVE_RELEASE_DETAIL_PALLET (HeaderID, StockPallet, TrayCount) VALUES (@p0, @p1, 10)", Release, Pallet)
        Dim Dialogs As New ScreenDialogs()
        ' One "Yes" is queued for the question the confirmation asks. The override form is then
        ' driven with the admin's own credentials and a reason.
        Dialogs.Answers.Enqueue("Yes")
        Dialogs.Drivers("frmDespatch_Supervisor_Override") = Sub(Override)
                                                                 ModalDialogs.Type(Override, "txtUserName", TestDatabase.AdminUsername)
                                                                 ModalDialogs.Type(Override, "txtPassword", TestDatabase.AdminPassword)
                                                                 ModalDialogs.Type(Override, "txtReason", "Released by QA")
                                                                 ModalDialogs.Press(Override, "cmdAuthorise")
                                                             End Sub
        ' The setting is switched on only around the screen run, and the Finally block switches it
        ' off even when the run throws, so later tests keep the seeded "False".
        DalviTra.Settings.Setting("UseDespatchPositiveRelease", "True", False)
        Try
            Despatch(Dialogs, S, Sub(Details) ModalDialogs.Press(Details, "cmdConfirmDespatch"))
        Finally
            DalviTra.Settings.Setting("UseDespatchPositiveRelease", "False", False)
        End Try

        ' The message text is formatted with {0} as the unreleased pallet's number wrapped in line
        ' breaks and {1} as a single line break. Only the first two recorded messages are
        ' compared.
        Assert.Equal({$"{Text("PalletsMissingValidPositiveReleaseCaption")} | {String.Format(Text("PalletsMissingValidPositiveRelease"), Environment.NewLine & New DalviTra.Pallet(Unreleased).Number & Environment.NewLine, Environment.NewLine)}",
                      $"{Text("Override")} | {Text("SupervisorOverrideAccepted")}"}, Dialogs.Dialogs.Take(2))
        ' The override is logged once, against the despatch line and the admin. The despatch
        ' becomes COMPLETE, the released pallet goes OFFSTOCK, and the sales order takes its own
        ' COMPLETE status of type SalesOrder.
        Assert.Equal(1L, CLng(Sql("SELECT count(*) FROM tblQA_POSITIVE_RELEASE_OVERRIDE_LOG WHERE DespatchDetailID = @p0 AND EnteredBy = @p1", S.Line().ID, Admin().ID)))
        Assert.Equal(DespatchStatus("COMPLETE"), S.Despatch().Status)
        Assert.Equal(PalletStatus("OFFSTOCK"), New DalviTra.Pallet(Pallet).Status)
        Assert.Equal(New DalviTra.Status("COMPLETE", "SalesOrder").ID, New DalviTra.Sales_Order(S.SalesOrder.ID, False).Status)
    End Sub

    <Fact>
    Public Sub ConfirmingIsRefusedWhileNotAllPalletsAreLoaded()
        ' Only 4 of the required 10 are loaded, so confirming must stop with the
        ' NotAllPalletsLoaded message and the despatch must stay NEW. Here the driver closes the
        ' details window itself after the refusal.
        Dim S As New Order(10)
        S.Load(S.Pallet(4))
        S.OnManifest()
        Dim Dialogs As New ScreenDialogs()
        Despatch(Dialogs, S, Sub(Details)
                                 ModalDialogs.Press(Details, "cmdConfirmDespatch")
                                 Details.Close()
                             End Sub)

        Assert.Contains(Dialogs.Dialogs, Function(D) D.Contains(Text("NotAllPalletsLoaded")))
        Assert.Equal(DespatchStatus("NEW"), S.Despatch().Status)
    End Sub

    <Fact>
    Public Sub ConfirmingIsRefusedForARedQAPallet()
        ' The red pallet covers the full 10, so the quantity check alone would pass, and the
        ' refusal must come from the QA traffic light. The despatch must not complete, and the
        ' pallet must stay on stock.
        Dim S As New Order(10)
        Dim Pallet As Guid = S.Pallet(10, "RED")
        S.Load(Pallet)
        S.OnManifest()
        Dim Dialogs As New ScreenDialogs()
        Despatch(Dialogs, S, Sub(Details)
                                 ModalDialogs.Press(Details, "cmdConfirmDespatch")
                                 Details.Close()
                             End Sub)

        Assert.Contains(Dialogs.Dialogs, Function(D) D.Contains(Text("Despatch_Fail_Red_RAG_Msgbox_Body")))
        Assert.NotEqual(DespatchStatus("COMPLETE"), S.Despatch().Status)
        Assert.Equal(PalletStatus("ONSTOCK"), New DalviTra.Pallet(Pallet).Status)
    End Sub

    <Fact>
    Public Sub ConfirmIsOffWhileTheDespatchIsOnTheDefaultManifest()
        ' No OnManifest call is made, so the despatch stays on the default manifest.
        ' ConfirmEnabled starts True, so the assertion passes only if the button was read as
        ' disabled.
        Dim S As New Order(10)
        Dim ConfirmEnabled As Boolean = True
        Dim Dialogs As New ScreenDialogs()
        Despatch(Dialogs, S, Sub(Details)
                                 ConfirmEnabled = Find(Of Button)(Details, "cmdConfirmDespatch").Enabled
                                 Details.Close()
                             End Sub)

        Assert.Empty(Dialogs.Dialogs)
        Assert.False(ConfirmEnabled)
    End Sub

    <Fact>
    Public Sub EditingSavesTheRequiredQuantityAndStatus()
        ' The edit goes into the grid's bound DataView row rather than through cell editing,
        ' changing the required quantity from 10 to 6. The status combo is set to HOLD, and the
        ' save must store both.
        Dim S As New Order(10)
        Dim Dialogs As New ScreenDialogs()
        Dialogs.Drivers("frmDespatch_Details") = Sub(Details)
                                                     Dim Grid = Find(Of DataGridView)(Details, "dgDespatchLines")
                                                     DirectCast(Grid.DataSource, DataView)(0)("Quantity Required") = 6D
                                                     Find(Of EvtaVio.WELTERACombo)(Details, "cboStatus").SelectedValue = DespatchStatus("HOLD")
                                                     ModalDialogs.Press(Details, "cmdSave")
                                                 End Sub
        EditDespatch(Dialogs, S)

        Assert.Empty(Dialogs.Dialogs)
        Assert.Equal(6D, S.Line().QuantityRequired)
        Assert.Equal(DespatchStatus("HOLD"), S.Despatch().Status)
    End Sub

    <Fact>
    Public Sub ThePalletsWindowSavesTheLoadPositionsOfALinesPallets()
        Dim S As New Order(10)
        Dim First As Guid = S.Pallet(5), Second As Guid = S.Pallet(5)
        S.Load(First)
        S.Load(Second)
        Dim Headed As String = Nothing
        Dim Dialogs As New ScreenDialogs()
        Dialogs.Drivers("frmDespatch_Details") = Sub(Details)
                                                     Dim Grid = Find(Of DataGridView)(Details, "dgDespatchLines")
                                                     Dim OnClick = GetType(DataGridView).GetMethod("OnCellContentClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
                                                     OnClick.Invoke(Grid, {New DataGridViewCellEventArgs(Grid.Columns("colPalletButton").Index, 0)})
                                                     Details.Close()
                                                 End Sub
        Dialogs.Drivers("frmDespatch_Pallets") = Sub(Pallets)
                                                     Dim Grid = Find(Of DataGridView)(Pallets, "dgPallets")
                                                     ' The first pallet column's header must be the
                                                     ' resource text "Pallet".
                                                     Headed = Grid.Columns("Pallet1").HeaderText
                                                     For Each Row As DataRow In DirectCast(Grid.DataSource, DataTable).Rows
                                                         ' Gives First position 2 and every other row
                                                         ' position 1, the reverse of the loading order, so a
                                                         ' save that ignored the edit would not match the
                                                         ' expected {2, 1}.
                                                         Row("Position") = If(CType(Row("Pallet"), Guid) = First, 2, 1)
                                                     Next
                                                     ModalDialogs.Press(Pallets, "cmdSave")
                                                 End Sub
        EditDespatch(Dialogs, S)

        Assert.Empty(Dialogs.Dialogs)
        Assert.Equal(Text("Pallet"), Headed)
        Assert.Equal({2, 1}, {New DalviTra.Despatch_Pallet(New DalviTra.Pallet(First)).Position, New DalviTra.Despatch_Pallet(New DalviTra.Pallet(Second)).Position})
    End Sub

    ' ---- positive release per despatch line ----

    <Fact>
    Public Sub PositiveReleaseOpensTheDespatchLines()
        ' The positive-release button is shown on the list only when UseDespatchPositiveRelease is
        ' on, so the setting is switched on around the run. The lines window must show the single
        ' line's required quantity of 7.
        Dim S As New Order(7)
        Dim Shown As List(Of String)
        Dim Dialogs As New ScreenDialogs()
        DalviTra.Settings.Setting("UseDespatchPositiveRelease", "True", False)
        Try
            Dialogs.Drivers("frmDespatch_Details_Positive_Lines") = Sub(Lines)
                                                                        Shown = Column(Lines, "dgDespatcheLines", "Quantity Required")
                                                                        Lines.Close()
                                                                    End Sub
            OpenDespatches(Dialogs, Sub(Window)
                                        SelectRow(Window, "dgDespatches", "Number", S.Despatch().Number.ToString)
                                        ModalDialogs.Press(Window, "cmdPostiveRelease")
                                        Window.Close()
                                    End Sub)
        Finally
            DalviTra.Settings.Setting("UseDespatchPositiveRelease", "False", False)
        End Try

        Assert.Empty(Dialogs.Dialogs)
        Assert.Equal({7D}, Shown.Select(Function(Q) CDec(Q)))
    End Sub

    ' ---- pallet builds (pallet manifest) ----

    ''' <summary>Opens the despatch's pallet manifest from its details (EDIT on the list), and a new pallet build there.</summary>
    Private Shared Sub BuildPallet(Dialogs As ScreenDialogs, S As Order, Build As Action(Of Form))
        ' Three drivers are chained. The details window opens the pallet manifest, that window
        ' adds a new pallet build, and Build drives the build window. Each window closes itself
        ' only after the window it opened has returned.
        Dialogs.Drivers("frmDespatch_Details") = Sub(Details)
                                                     ModalDialogs.Press(Details, "btnPalletManifest")
                                                     Details.Close()
                                                 End Sub
        Dialogs.Drivers("frmPalletManifest") = Sub(Manifest)
                                                   ModalDialogs.Press(Manifest, "btnAddPallet")
                                                   Manifest.Close()
                                               End Sub
        Dialogs.Drivers("frmPalletManifest_Detail") = Build
        EditDespatch(Dialogs, S)
    End Sub

    Private Shared Function Builds(S As Order) As DataTable
        ' Lists the pallet builds recorded for the order's despatch. The assertions read the
        ' Quantity, Number of Products, Allergen Present and Primary Product columns from it.
        Return DalviTra.Despatch_Pallet_Build.List(S.Despatch())
    End Function

    <Fact>
    Public Sub APalletBuildIsSavedWithItsProductAndQuantity()
        ' A build of 6 with the allergen flag set and the order's product added once must be saved
        ' as a single row naming that product.
        Dim S As New Order(10)
        Dim Dialogs As New ScreenDialogs()
        BuildPallet(Dialogs, S, Sub(Build)
                                    Find(Of NumericUpDown)(Build, "numPalletQuantity").Value = 6
                                    Find(Of CheckBox)(Build, "chkAllergenPresent").Checked = True
                                    ModalDialogs.Press(Build, "btnAddProduct")
                                    ModalDialogs.Press(Build, "btnSave")
                                End Sub)

        Assert.Empty(Dialogs.Dialogs)
        Dim Saved As DataRow = Builds(S).Rows.Cast(Of DataRow).Single()
        Assert.Equal(6, CInt(Saved("Quantity")))
        Assert.Equal(1, CInt(Saved("Number of Products")))
        Assert.True(CBool(Saved("Allergen Present")))
        Assert.Equal("Product " & S.Code, CStr(Saved("Primary Product")))
    End Sub

    <Fact>
    Public Sub AProductCanBeAddedToAPalletBuildOnlyOnce()
        ' The second add of the same product, now at 2, must be refused with the AlreadyAdded
        ' message. The saved build keeps the 3 from the first add.
        Dim S As New Order(10)
        Dim Dialogs As New ScreenDialogs()
        BuildPallet(Dialogs, S, Sub(Build)
                                    Find(Of NumericUpDown)(Build, "numPalletQuantity").Value = 3
                                    ModalDialogs.Press(Build, "btnAddProduct")
                                    Find(Of NumericUpDown)(Build, "numPalletQuantity").Value = 2
                                    ModalDialogs.Press(Build, "btnAddProduct")
                                    ModalDialogs.Press(Build, "btnSave")
                                End Sub)

        Assert.Equal({Text("AlreadyAddedTitle") & " | " & Text("ProductAlreadyAdded")}, Dialogs.Dialogs)
        Assert.Equal(3, CInt(Builds(S).Rows.Cast(Of DataRow).Single()("Quantity")))
    End Sub

    ' ---- undespatching a completed despatch ----

    ''' <summary>A despatch of one loaded pallet, confirmed as the despatch screen confirms it.</summary>
    Private Shared Function Completed() As Order
        ' Builds a despatch of one pallet of 10 against a required 10, moves it to its own
        ' manifest and confirms it through the screen, with a ScreenDialogs of its own that is
        ' then dropped. The assertion stops a test here if confirming itself failed.
        Dim S As New Order(10)
        S.Load(S.Pallet(10))
        S.OnManifest()
        Despatch(New ScreenDialogs(), S, Sub(Details) ModalDialogs.Press(Details, "cmdConfirmDespatch"))
        Assert.Equal(DespatchStatus("COMPLETE"), S.Despatch().Status)
        Return S
    End Function

    ''' <summary>
    ''' Ticks only COMPLETE, because completed despatches do not show in the list's default view, as
    ''' the first list test shows. The undespatch window is closed only if it is still open and not
    ''' disposed after UNDESPATCH is pressed.
    ''' </summary>
    Private Shared Sub Undespatch(Dialogs As ScreenDialogs, S As Order, Reason As String)
        Dialogs.Drivers("frmUndespatch") = Sub(Window)
                                               ModalDialogs.Type(Window, "txtUndespatchMessage", Reason)
                                               ModalDialogs.Press(Window, "cmdUndespatch")
                                               If Not Window.IsDisposed AndAlso Window.Visible Then Window.Close()
                                           End Sub
        OpenDespatches(Dialogs, Sub(Window)
                                    TickStatuses(Window, "COMPLETE")
                                    SelectRow(Window, "dgDespatches", "Number", S.Despatch().Number.ToString)
                                    ModalDialogs.Press(Window, "cmdUndespatch")
                                    Window.Close()
                                End Sub)
    End Sub

    <Fact>
    Public Sub UndespatchingPutsTheDespatchBackInProgressAndItsPalletsBackOnStock()
        Dim S As Order = Completed()
        Dim Pallet As Guid = CType(DalviTra.Despatch_Pallet.List(S.Line().ID).Rows(0)("Pallet"), Guid)
        Dim Dialogs As New ScreenDialogs()
        Undespatch(Dialogs, S, "Wrong lorry")

        Assert.Equal({Text("Undespatch_Successful_Caption") & " | " & Text("Undespatch_Successful_Body")}, Dialogs.Dialogs)
        Assert.Equal(DespatchStatus("PROGRESS"), S.Despatch().Status)
        Assert.Equal(PalletStatus("ONSTOCK"), New DalviTra.Pallet(Pallet).Status)
        Assert.Equal("Wrong lorry", CStr(Sql("SELECT Message FROM tblDESPATCH_LOG WHERE Despatch = @p0", S.Despatch().ID)))
    End Sub

    <Fact>
    Public Sub UndespatchingWithoutAReasonIsRefused()
        ' An empty reason must be refused with the no-reason message, and the despatch must stay
        ' COMPLETE.
        Dim S As Order = Completed()
        Dim Dialogs As New ScreenDialogs()
        Undespatch(Dialogs, S, "")

        Assert.Equal({Text("Undespatch_No_Reason_Caption") & " | " & Text("Undespatch_No_Reason_Body")}, Dialogs.Dialogs)
        Assert.Equal(DespatchStatus("COMPLETE"), S.Despatch().Status)
    End Sub

    <Fact>
    Public Sub OnlyACompleteDespatchCanBeUndespatched()
        ' The despatch is still NEW, so UNDESPATCH must refuse from the list. No frmUndespatch
        ' driver is registered, and only the refusal message may be recorded.
        Dim S As New Order(10)
        Dim Dialogs As New ScreenDialogs()
        OpenDespatches(Dialogs, Sub(Window)
                                    SelectRow(Window, "dgDespatches", "Number", S.Despatch().Number.ToString)
                                    ModalDialogs.Press(Window, "cmdUndespatch")
                                    Window.Close()
                                End Sub)

        Assert.Equal({Text("Undespatch_Despatch_Not_Despatched_Caption") & " | " & Text("Undespatch_Despatch_Not_Despatched_Body")}, Dialogs.Dialogs)
    End Sub

    ' ---- haulier manifests, their loading and the driver's sign-off ----

    Private Shared Sub OpenManifests(Dialogs As ScreenDialogs, Drive As Action(Of Form))
        ' Opens the manifest list modally, without an owner form, for the admin.
        Dialogs.Run(Function() New frmHaulier_Manifests(), Sub(Window) Drive(Window), Sub(Window) Window.ShowDialog(Admin()))
    End Sub

    Private Shared Sub PickManifest(Window As Form, Manifest As DalviTra.Haulier_Manifest)
        ' Filters the list so the manifest's row is shown: the despatched box is set to match the
        ' manifest, and the from-date is set to one day before its despatch date. For the default
        ' manifest, dated 1 January 1900, that date is 31 December 1899.
        Find(Of CheckBox)(Window, "chkDespatched").Checked = Manifest.Despatched
        Find(Of DateTimePicker)(Window, "dtpDateFrom").Value = Manifest.DespatchDate.Date.AddDays(-1)
        SelectRow(Window, "dgManifests", "Manifest Number", Manifest.ManifestNumber.ToString)
    End Sub

    <Fact>
    Public Sub NewManifestIsSavedWithItsHaulierVehicleAndTrailer()
        ' The new manifest is made through cmdNew and the details window. The list must then
        ' include the registration, and the saved row, found by that unique registration, must
        ' carry the chosen haulier and trailer "TR1".
        Dim Haulier As Guid = NewHaulier()
        Dim Reg As String = "NEW" & Unique()
        Dim Dialogs As New ScreenDialogs()
        Dialogs.Drivers("frmHaulier_Manifest_Details") = Sub(Details)
                                                             Find(Of ComboBox)(Details, "cboSupplier").SelectedValue = Haulier
                                                             ModalDialogs.Type(Details, "txtVehicleReg", Reg)
                                                             ModalDialogs.Type(Details, "txtTrailer", "TR1")
                                                             ModalDialogs.Press(Details, "cmdSave")
                                                         End Sub
        Dim Listed As List(Of String)
        OpenManifests(Dialogs, Sub(Window)
                                   ModalDialogs.Press(Window, "cmdNew")
                                   Listed = Column(Window, "dgManifests", "Vehicle Reg")
                                   Window.Close()
                               End Sub)

        Assert.Empty(Dialogs.Dialogs)
        Assert.Contains(Reg, Listed)
        Dim Row As DataRow = DalviTra.Haulier_Manifest.List(False).Select("[Vehicle Reg] = '" & Reg & "'").Single()
        Dim Saved As New DalviTra.Haulier_Manifest(CType(Row("ID"), Guid))
        Assert.Equal(Haulier, Saved.Supplier)
        Assert.Equal("TR1", Saved.Trailer)
    End Sub

    <Fact>
    Public Sub EditOpensTheChosenManifestAndSavesIt()
        ' The driver reads back the registration the details window shows for the chosen manifest,
        ' "V" plus the order's code, and changes the trailer. The saved trailer must read
        ' "CHANGED".
        Dim Manifest As DalviTra.Haulier_Manifest = New Order(1).OnManifest()
        Dim Dialogs As New ScreenDialogs()
        Dim ShownReg As String
        Dialogs.Drivers("frmHaulier_Manifest_Details") = Sub(Details)
                                                             ShownReg = Find(Of TextBox)(Details, "txtVehicleReg").Text
                                                             ModalDialogs.Type(Details, "txtTrailer", "CHANGED")
                                                             ModalDialogs.Press(Details, "cmdSave")
                                                         End Sub
        OpenManifests(Dialogs, Sub(Window)
                                   PickManifest(Window, Manifest)
                                   ModalDialogs.Press(Window, "cmdEdit")
                                   Window.Close()
                               End Sub)

        Assert.Empty(Dialogs.Dialogs)
        Assert.Equal(Manifest.VehicleReg, ShownReg)
        Assert.Equal("CHANGED", New DalviTra.Haulier_Manifest(Manifest.ID).Trailer)
    End Sub

    <Fact>
    Public Sub TheDefaultManifestCannotBeDeleted()
        ' The refusal text is compared as a literal, not as a resource. The manifest must still
        ' load with its own ID afterwards.
        Dim Loading As New DalviTra.Haulier_Manifest(DefaultManifest())
        Dim Dialogs As New ScreenDialogs()
        OpenManifests(Dialogs, Sub(Window)
                                   PickManifest(Window, Loading)
                                   ModalDialogs.Press(Window, "cmdDelete")
                                   Window.Close()
                               End Sub)

        Assert.Equal({"System Record | You are not allowed to delete the default manifest"}, Dialogs.Dialogs)
        Assert.Equal(DefaultManifest(), New DalviTra.Haulier_Manifest(DefaultManifest()).ID)
    End Sub

    <Fact>
    Public Sub LoadingAManifestRecordsTheTrailerChecksAndDespatchesIt()
        Dim S As Order = Completed()
        Dim Manifest As New DalviTra.Haulier_Manifest(S.Despatch().Manifest)
        Dim Dialogs As New ScreenDialogs()
        Dialogs.Answers.Enqueue("Yes")
        Dialogs.Drivers("frmDespatch_Audit") = Sub(Audit)
                                                   Find(Of CheckBox)(Audit, "chkKeysOnHook").Checked = True
                                                   Find(Of CheckBox)(Audit, "chkTrailerClean").Checked = True
                                                   Find(Of NumericUpDown)(Audit, "numProduceTemperature").Value = 4.5D
                                                   ModalDialogs.Press(Audit, "cmdFinalConfirm")
                                               End Sub
        OpenManifests(Dialogs, Sub(Window)
                                   PickManifest(Window, Manifest)
                                   ModalDialogs.Press(Window, "cmdLoad")
                                   Window.Close()
                               End Sub)

        Dim Loaded As New DalviTra.Haulier_Manifest(Manifest.ID)
        Assert.True(Loaded.Despatched)
        Assert.True(Loaded.KeysOnHook)
        Assert.True(Loaded.TrailerClean)
        Assert.False(Loaded.UnitPresent)
        Assert.Equal(4.5D, Loaded.ProduceTemperature)
    End Sub

    <Fact>
    Public Sub AManifestWithAnOpenDespatchCannotBeLoaded()
        ' The order's despatch is still NEW on this manifest, so loading must be refused with the
        ' DespatchesNotComplete message and the manifest must stay undespatched.
        Dim Manifest As DalviTra.Haulier_Manifest = New Order(1).OnManifest()
        Dim Dialogs As New ScreenDialogs()
        OpenManifests(Dialogs, Sub(Window)
                                   PickManifest(Window, Manifest)
                                   ModalDialogs.Press(Window, "cmdLoad")
                                   Window.Close()
                               End Sub)

        Assert.Equal({Text("DespatchesNotComplete_Title") & " | " & Text("DespatchesNotComplete")}, Dialogs.Dialogs)
        Assert.False(New DalviTra.Haulier_Manifest(Manifest.ID).Despatched)
    End Sub

    ''' <summary>Signs in the sign-off's signature box as a left-button drag over it does.</summary>
    Private Shared Sub Sign(SignOff As Form)
        ' Raises the protected OnMouseMove through reflection with the left button held, for X
        ' from 10 to 60 in steps of 5. That gives 11 points, with Y = 20 + X \ 5 using integer
        ' division, so the stroke runs from (10, 22) to (60, 32).
        Dim Box = Find(Of PictureBox)(SignOff, "imgSignatureBox")
        Dim Move = GetType(Control).GetMethod("OnMouseMove", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        For X As Integer = 10 To 60 Step 5
            Move.Invoke(Box, {New MouseEventArgs(MouseButtons.Left, 0, X, 20 + X \ 5, 0)})
        Next
    End Sub

    ''' <summary>
    ''' Marks the manifest despatched directly, without the load and audit steps, and returns it
    ''' reloaded so the sign-off and report checks see the flag as saved.
    ''' </summary>
    Private Shared Function DespatchedManifest() As DalviTra.Haulier_Manifest
        Dim Manifest As DalviTra.Haulier_Manifest = New Order(1).OnManifest()
        Manifest.Despatched = True
        Manifest.Save()
        Return New DalviTra.Haulier_Manifest(Manifest.ID)
    End Function

    <Fact>
    Public Sub SigningOffAManifestSavesTheDriversSignature()
        Dim Manifest As DalviTra.Haulier_Manifest = DespatchedManifest()
        Dim Title As String
        Dim Dialogs As New ScreenDialogs()
        Dialogs.Drivers("frmHaulier_Manifest_Sign_Off") = Sub(SignOff)
                                                              Title = Find(Of Label)(SignOff, "lblTitle").Text
                                                              Sign(SignOff)
                                                              ModalDialogs.Press(SignOff, "cmdSave")
                                                          End Sub
        OpenManifests(Dialogs, Sub(Window)
                                   PickManifest(Window, Manifest)
                                   ModalDialogs.Press(Window, "cmdSignOff")
                                   Window.Close()
                               End Sub)

        Assert.Empty(Dialogs.Dialogs)
        Assert.Equal(String.Format("HAULIER MANIFEST {0} SIGN OFF", Manifest.ManifestNumber), Title)
        Assert.NotEmpty(New DalviTra.Haulier_Manifest(Manifest.ID).Signature)
    End Sub

    <Fact>
    Public Sub SigningOffWithoutASignatureIsRefused()
        Dim Manifest As DalviTra.Haulier_Manifest = DespatchedManifest()
        Dim Dialogs As New ScreenDialogs()
        Dialogs.Drivers("frmHaulier_Manifest_Sign_Off") = Sub(SignOff)
                                                              ModalDialogs.Press(SignOff, "cmdSave")
                                                              SignOff.Close()
                                                          End Sub
        OpenManifests(Dialogs, Sub(Window)
                                   PickManifest(Window, Manifest)
                                   ModalDialogs.Press(Window, "cmdSignOff")
                                   Window.Close()
                               End Sub)

        Assert.Equal({Text("SignatureMustBeComplete_Caption") & " | " & Text("SignatureMustBeComplete")}, Dialogs.Dialogs)
        Assert.Null(New DalviTra.Haulier_Manifest(Manifest.ID).Signature)
    End Sub

    <Fact>
    Public Sub TheManifestReportNeedsADespatchedAndSignedManifest()
        Dim Open As DalviTra.Haulier_Manifest = New Order(1).OnManifest()
        Dim Unsigned As DalviTra.Haulier_Manifest = DespatchedManifest()
        Dim Dialogs As New ScreenDialogs()
        OpenManifests(Dialogs, Sub(Window)
                                   PickManifest(Window, Open)
                                   ModalDialogs.Press(Window, "cmdReport")
                                   PickManifest(Window, Unsigned)
                                   ModalDialogs.Press(Window, "cmdReport")
                                   Window.Close()
                               End Sub)

        Assert.Equal({Text("ManifestPrintRequiresCompletion_Caption") & " | " & Text("ManifestPrintRequiresCompletion"),
                      Text("SignOffRequired_Caption") & " | " & Text("SignOffRequired")}, Dialogs.Dialogs)
    End Sub

    ' ---- pre-despatch picking ----

    Private Shared Sub OpenPreDespatches(Dialogs As ScreenDialogs, Drive As Action(Of Form))
        ' Shows the pre-despatch list modally with a new owner form and the admin, in the same way
        ' as the despatch list.
        Dialogs.Run(Function() New frmPreDespatch_Header(), Sub(Window) Drive(Window), Sub(Window) Window.ShowDialog(New Form(), Admin()))
    End Sub

    Private Shared Function PreDespatches(D As DalviTra.Despatch) As DataTable
        ' Lists pre-despatch headers filtered by the despatch's ID only, with Nothing for the
        ' first filter.
        Return DalviTra.PreDespatch_Header.List(Nothing, D.ID)
    End Function

    ''' <summary>A despatch on its own manifest with a pre-despatch and one pallet of the order picked for it.</summary>
    Private Shared Function Picked(S As Order) As Guid
        ' The despatch goes to its own manifest first. The pre-despatch is created in code, and a
        ' new pallet of 10 is picked onto its first line with quantity 10. The pallet's ID is
        ' returned so a test can look for it on the despatch afterwards.
        S.OnManifest()
        Dim Header As DalviTra.PreDespatch_Header = DalviTra.PreDespatch_Header.Create(Admin(), S.Despatch())
        Dim Line As DataRow = DalviTra.PreDespatch_Line.List(Nothing, Header.ID, Nothing).Rows(0)
        Dim Pallet As Guid = S.Pallet(10)
        Dim Pick As New DalviTra.PreDespatch_Pallet With {.LineID = CType(Line("ID"), Guid), .Pallet = Pallet, .Quantity = 10}
        Pick.Save()
        Return Pallet
    End Function

    Private Shared Sub OpenPicking(Dialogs As ScreenDialogs, S As Order)
        ' The header row is found by the despatch number shown in its Despatch column, and
        ' cmdItems opens frmPreDespatch_Lines, whose driver the caller registers first.
        OpenPreDespatches(Dialogs, Sub(Window)
                                       SelectRow(Window, "dgPreDespatchHeaders", "Despatch", S.Despatch().Number.ToString)
                                       ModalDialogs.Press(Window, "cmdItems")
                                       Window.Close()
                                   End Sub)
    End Sub

    <Fact>
    Public Sub NewPreDespatchIsMadeForACustomersNewDespatchWithItsLines()
        ' LinesShown starts at -1, so a lines window that never opens fails differently from one
        ' that opens empty. Choosing the customer and saving must make one header for its new
        ' despatch, with one line requiring 8.
        Dim S As New Order(8)
        Dim LinesShown As Integer = -1
        Dim Dialogs As New ScreenDialogs()
        Dialogs.Drivers("frmPreDespatch_Header_Details") = Sub(Details)
                                                               Choose(Find(Of ComboBox)(Details, "cboCustomer"), S.Customer)
                                                               ModalDialogs.Press(Details, "cmdSave")
                                                           End Sub
        Dialogs.Drivers("frmPreDespatch_Lines") = Sub(Lines)
                                                      LinesShown = Find(Of DataGridView)(Lines, "dgPreDespatchLines").Rows.Count
                                                      Lines.Close()
                                                  End Sub
        OpenPreDespatches(Dialogs, Sub(Window)
                                       ModalDialogs.Press(Window, "cmdNew")
                                       Window.Close()
                                   End Sub)

        Assert.Empty(Dialogs.Dialogs)
        Dim Made As DataTable = PreDespatches(S.Despatch())
        Assert.Equal(1, Made.Rows.Count)
        Dim Made_Lines As DataTable = DalviTra.PreDespatch_Line.List(Nothing, CType(Made.Rows(0)("ID"), Guid), Nothing)
        Assert.Equal(1, LinesShown)
        Assert.Equal(8D, CDec(Made_Lines.Rows.Cast(Of DataRow).Single()("Quantity Required")))
    End Sub

    <Fact>
    Public Sub ADespatchCanHaveOnlyOnePreDespatch()
        ' A pre-despatch is created in code first, so saving a second one through the screen must
        ' record a single message starting with the already-exists caption, and only one header
        ' may remain.
        Dim S As New Order(8)
        DalviTra.PreDespatch_Header.Create(Admin(), S.Despatch())
        Dim Dialogs As New ScreenDialogs()
        Dialogs.Drivers("frmPreDespatch_Header_Details") = Sub(Details)
                                                               Choose(Find(Of ComboBox)(Details, "cboCustomer"), S.Customer)
                                                               ModalDialogs.Press(Details, "cmdSave")
                                                               Details.Close()
                                                           End Sub
        OpenPreDespatches(Dialogs, Sub(Window)
                                       ModalDialogs.Press(Window, "cmdNew")
                                       Window.Close()
                                   End Sub)

        Assert.Single(Dialogs.Dialogs)
        Assert.StartsWith(Text("Pre_Despatch_Already_Exists_Caption") & " | ", Dialogs.Dialogs(0))
        Assert.Equal(1, PreDespatches(S.Despatch()).Rows.Count)
    End Sub

    <Fact>
    Public Sub LoadPalletsPutsThePickedPalletsOnTheDespatch()
        ' Releasing pallets must put the one picked pallet on the despatch line and bring its
        ' despatched quantity to 10.
        Dim S As New Order(10)
        Dim Pallet As Guid = Picked(S)
        Dim Dialogs As New ScreenDialogs()
        Dialogs.Drivers("frmPreDespatch_Lines") = Sub(Lines)
                                                      ModalDialogs.Press(Lines, "cmdReleasePallets")
                                                      Lines.Close()
                                                  End Sub
        OpenPicking(Dialogs, S)

        Assert.Empty(Dialogs.Dialogs)
        Dim Loaded As DataTable = DalviTra.Despatch_Pallet.List(S.Line().ID)
        Assert.Equal({Pallet}, Loaded.Rows.Cast(Of DataRow).Select(Function(R) CType(R("Pallet"), Guid)))
        Assert.Equal(10D, S.Line().DespatchedQuantity)
    End Sub

    <Fact>
    Public Sub LoadPalletsIsRefusedOnTheDefaultManifestWhenQuestionsComeBeforeLoading()
        ' Picked moved the despatch to its own manifest, so it is put back on the default manifest
        ' here. With AskManifestQuestionsBeforeLoading on, releasing must be refused. Only the
        ' first message is checked, and no pallet may reach the line.
        Dim S As New Order(10)
        Picked(S)
        Dim D As DalviTra.Despatch = S.Despatch()
        D.Manifest = DefaultManifest()
        D.Save(Admin().ID, False)
        DalviTra.Settings.Setting("AskManifestQuestionsBeforeLoading", "True", False)
        Dim Dialogs As New ScreenDialogs()
        Try
            Dialogs.Drivers("frmPreDespatch_Lines") = Sub(Lines)
                                                          ModalDialogs.Press(Lines, "cmdReleasePallets")
                                                          Lines.Close()
                                                      End Sub
            OpenPicking(Dialogs, S)
        Finally
            DalviTra.Settings.Setting("AskManifestQuestionsBeforeLoading", "False", False)
        End Try

        Assert.Equal(Text("Default_Manifest_Not_Allowed_Caption") & " | " & Text("Default_Manifest_Not_Allowed"), Dialogs.Dialogs(0))
        Assert.Equal(0, DalviTra.Despatch_Pallet.List(S.Line().ID).Rows.Count)
    End Sub

    <Fact>
    Public Sub RemovingAPickedPalletTakesItOffTheLine()
        Dim S As New Order(10)
        Picked(S)
        Dim Dialogs As New ScreenDialogs()
        Dialogs.Drivers("frmPreDespatch_Lines") = Sub(Lines)
                                                      ModalDialogs.Press(Lines, "cmdViewPallets")
                                                      Lines.Close()
                                                  End Sub
        Dialogs.Drivers("frmPreDespatch_Lines_RemovePallets") = Sub(Remove)
                                                                    ModalDialogs.Press(Remove, "cmdRemovePallet")
                                                                    Remove.Close()
                                                                End Sub
        OpenPicking(Dialogs, S)

        Assert.Empty(Dialogs.Dialogs)
        Dim Line As DataRow = DalviTra.PreDespatch_Line.List(Nothing, CType(PreDespatches(S.Despatch()).Rows(0)("ID"), Guid), Nothing).Rows(0)
        Assert.Equal(0, DalviTra.PreDespatch_Pallet.List(CType(Line("ID"), Guid)).Rows.Count)
    End Sub

    ''' <summary>Scans a pallet number on the picking screen of the despatch's pre-despatch line, then saves.</summary>
    Private Shared Sub PickByNumber(Dialogs As ScreenDialogs, S As Order, PalletNumber As Integer)
        ' Scans the number and presses select. If the details group became visible, the pallet was
        ' accepted and the pick is saved; otherwise the pick window is closed so the lines window
        ' can continue.
        Dialogs.Drivers("frmPreDespatch_Lines") = Sub(Lines)
                                                      ModalDialogs.Press(Lines, "cmdPickPallets")
                                                      Lines.Close()
                                                  End Sub
        Dialogs.Drivers("frmPreDespatch_Lines_Pallets") = Sub(Pick)
                                                              ModalDialogs.Type(Pick, "txtPallet", PalletNumber.ToString)
                                                              ModalDialogs.Press(Pick, "cmdSelect")
                                                              If Find(Of GroupBox)(Pick, "grpDetails").Visible Then ModalDialogs.Press(Pick, "cmdSave") Else Pick.Close()
                                                          End Sub
        OpenPicking(Dialogs, S)
    End Sub

    Private Shared Function PickedOnLine(S As Order) As List(Of Guid)
        ' Reads the pallets picked onto the first line of the despatch's first pre-despatch
        ' header.
        Dim Header As Guid = CType(PreDespatches(S.Despatch()).Rows(0)("ID"), Guid)
        Dim Line As Guid = CType(DalviTra.PreDespatch_Line.List(Nothing, Header, Nothing).Rows(0)("ID"), Guid)
        Return DalviTra.PreDespatch_Pallet.List(Line).Rows.Cast(Of DataRow).Select(Function(R) CType(R("Pallet"), Guid)).ToList()
    End Function

    <Fact>
    Public Sub PickingAPalletByNumberPutsItOnThePreDespatchLine()
        ' Both pallets are of the product at 12 against 20 required. Pallet's depot date is today
        ' plus 3 and Older's is today plus 1, so picking Pallet must bring the message naming
        ' Older. One "Yes" is queued, exactly one message is recorded, and Pallet must still be
        ' picked.
        Dim S As New Order(20)
        S.OnManifest()
        DalviTra.PreDespatch_Header.Create(Admin(), S.Despatch())
        Dim Pallet As Guid = S.Pallet(12)
        ' A pallet of the product with an earlier depot date, still valid for the despatch, is offered first.
        Dim Older As Guid = S.Pallet(12)
        Sql("UPDATE tblPALLET SET DepotDate = @p1 WHERE ID = @p0", Pallet, Today.AddDays(3))
        Sql("UPDATE tblPALLET SET DepotDate = @p1 WHERE ID = @p0", Older, Today.AddDays(1))
        Dim Dialogs As New ScreenDialogs()
        Dialogs.Answers.Enqueue("Yes")
        PickByNumber(Dialogs, S, New DalviTra.Pallet(Pallet).Number)

        Assert.Equal({Text("Depot_Date_Header") & " | " & String.Format(Text("Pallet_DepotDate_OlderPallet"), New DalviTra.Pallet(Older).Number)}, Dialogs.Dialogs)
        Assert.Equal({Pallet}, PickedOnLine(S))
    End Sub

    <Fact>
    Public Sub PickingARedQAPalletIsRefused()
        ' The RED pallet must be refused with a message that carries the RED status's display
        ' text, and nothing may be picked.
        Dim S As New Order(20)
        S.OnManifest()
        DalviTra.PreDespatch_Header.Create(Admin(), S.Despatch())
        Dim Pallet As Guid = S.Pallet(12, "RED")
        Dim Dialogs As New ScreenDialogs()
        PickByNumber(Dialogs, S, New DalviTra.Pallet(Pallet).Number)

        Assert.Equal({Text("RedRAGPallet") & " | " & String.Format(Text("RedRAGPalletBody"), New DalviTra.Status("RED", "QA_RAG").Display)}, Dialogs.Dialogs)
        Assert.Empty(PickedOnLine(S))
    End Sub

    ' ---- POD rejection reason codes ----

    Private Shared Sub OpenReasons(Dialogs As ScreenDialogs, Drive As Action(Of Form))
        ' Opens the POD rejection reason list modally for the admin, without an owner.
        Dialogs.Run(Function() New frmDespatch_POD_Rejection_Reasons(), Sub(Window) Drive(Window), Sub(Window) Window.ShowDialog(Admin()))
    End Sub

    Private Shared Function EnterReason(Code As String) As Action(Of Form)
        ' Returns a driver that enters the code and a description, then saves. The details window
        ' is closed only if the save left it visible, so a refused save does not hold up the list.
        Return Sub(Details)
                   ModalDialogs.Type(Details, "txtReasonCode", Code)
                   ModalDialogs.Type(Details, "txtDescription", "Damaged " & Code)
                   ModalDialogs.Press(Details, "cmdSave")
                   If Details.Visible Then Details.Close()
               End Sub
    End Function

    Private Shared Function Reasons(Code As String) As DataRow()
        ' Filters the reason list by code through DataTable.Select. Codes here are "R" plus hex
        ' digits, so the quoted filter holds no quote of its own.
        Return DalviTra.Despatch_POD_Rejection_Reason.List().Select("[Rejection Code] = '" & Code & "'")
    End Function

    <Fact>
    Public Sub NewRejectionReasonIsSavedAndItsCodeCannotBeUsedTwice()
        ' The first run saves the code and must list it with its description. The second run
        ' enters the same code again, must record at least one message, and must leave exactly one
        ' row for that code.
        Dim Code As String = "R" & Unique()
        Dim Listed As List(Of String)
        Dim Dialogs As New ScreenDialogs()
        Dialogs.Drivers("frmDespatch_POD_Rejection_Reason_Details") = EnterReason(Code)
        OpenReasons(Dialogs, Sub(Window)
                                 ModalDialogs.Press(Window, "cmdNew")
                                 Listed = Column(Window, "dgReasonCodes", "Rejection Code")
                                 Window.Close()
                             End Sub)
        Assert.Empty(Dialogs.Dialogs)
        Assert.Contains(Code, Listed)
        Assert.Equal("Damaged " & Code, CStr(Reasons(Code).Single()("Description")))

        Dim Again As New ScreenDialogs()
        Again.Drivers("frmDespatch_POD_Rejection_Reason_Details") = EnterReason(Code)
        OpenReasons(Again, Sub(Window)
                               ModalDialogs.Press(Window, "cmdNew")
                               Window.Close()
                           End Sub)
        Assert.NotEmpty(Again.Dialogs)
        Assert.Single(Reasons(Code))
    End Sub

    <Fact>
    Public Sub DeletingARejectionReasonIsConfirmedFirst()
        Dim Code As String = "R" & Unique()
        ' The reason is saved in code. The queued "Yes" answers the delete question, so two
        ' messages are expected, the question and then the deleted notice, and afterwards no row
        ' with that code may remain.
        Dim Reason As New DalviTra.Despatch_POD_Rejection_Reason With {.RejectionCode = Code, .Description = "Short", .LastModifiedBy = Admin().ID}
        Reason.Save()
        Dim Dialogs As New ScreenDialogs()
        Dialogs.Answers.Enqueue("Yes")
        OpenReasons(Dialogs, Sub(Window)
                                 SelectRow(Window, "dgReasonCodes", "Rejection Code", Code)
                                 ModalDialogs.Press(Window, "cmdDelete")
                                 Window.Close()
                             End Sub)

        Assert.Equal({Text("POD_Reason_Code_Delete_Caption") & " | " & Text("POD_Reason_Code_Delete_Body"),
                      Text("POD_Reason_Code_Deleted_Caption") & " | " & Text("POD_Reason_Code_Deleted_Body")}, Dialogs.Dialogs)
        Assert.Empty(Reasons(Code))
    End Sub

    ' ---- despatch questions, and the manifest audit that asks them ----

    <Fact>
    Public Sub NewDespatchQuestionIsSavedAndListed()
        ' The data type chosen as "String" in the combo must be saved as "STRING". The question
        ' text and the before-pallet-load flag are saved as entered, and the new name must show in
        ' the refreshed list.
        Dim Name As String = "Q" & Unique()
        Dim Listed As List(Of String)
        Dim Dialogs As New ScreenDialogs()
        Dialogs.Drivers("frmDespatch_Questions_Details") = Sub(Details)
                                                               ModalDialogs.Type(Details, "txtDisplayText", Name)
                                                               ModalDialogs.Type(Details, "txtQuestionText", "Seal number?")
                                                               Find(Of ComboBox)(Details, "cboDataType").Text = "String"
                                                               Find(Of CheckBox)(Details, "chkBeforePalletLoad").Checked = True
                                                               ModalDialogs.Press(Details, "cmdSave")
                                                           End Sub
        Dialogs.Run(Function() New frmDespatch_Questions(),
                    Sub(Window)
                        ModalDialogs.Press(Window, "cmdNewItem")
                        Listed = Column(Window, "dgvDespatchQuestions", "DisplayName")
                        Window.Close()
                    End Sub,
                    Sub(Window) Window.ShowDialog(Admin()))

        Assert.Empty(Dialogs.Dialogs)
        Assert.Contains(Name, Listed)
        Dim Saved As DataRow = DalviTra.Despatch_Questions.List(False, True).Select("DisplayName = '" & Name & "'").Single()
        Dim Question As New DalviTra.Despatch_Questions(CType(Saved("ID"), Guid))
        Assert.Equal("STRING", Question.DataType)
        Assert.Equal("Seal number?", Question.QuestionText)
        Assert.True(Question.BeforePalletLoad)
    End Sub

    <Fact>
    Public Sub EditingAQuestionKeepsItsIDColumnHidden()
        ' Pressing save with nothing changed still runs the edit and the list refresh after it,
        ' and the ID column must stay hidden through that refresh.
        Dim Question As New DalviTra.Despatch_Questions With {.DisplayName = "E" & Unique(), .QuestionText = "Pulp temperature?", .DataType = "NUMERIC",
                                                              .Enabled = True, .BeforePalletLoad = False}
        Question.Save()
        Dim IDShown As Boolean = True
        Dim Dialogs As New ScreenDialogs()
        Dialogs.Drivers("frmDespatch_Questions_Details") = Sub(Details) ModalDialogs.Press(Details, "cmdSave")
        Dialogs.Run(Function() New frmDespatch_Questions(),
                    Sub(Window)
                        SelectRow(Window, "dgvDespatchQuestions", "DisplayName", Question.DisplayName)
                        ModalDialogs.Press(Window, "cmdEditItem")
                        IDShown = Find(Of DataGridView)(Window, "dgvDespatchQuestions").Columns("ID").Visible
                        Window.Close()
                    End Sub,
                    Sub(Window) Window.ShowDialog(Admin()))

        Assert.Empty(Dialogs.Dialogs)
        Assert.False(IDShown)
    End Sub

    <Fact>
    Public Sub TheManifestAuditRecordsTheAnswersOnceOnly()
        ' A BOOLEAN question is added and the trailer audit is switched on around both runs. The
        ' first audit ticks the checkbox named "Answer_" plus the question's ID in "N" form and
        ' fills every text box in the question panel with "OK". The answer must be stored as
        ' "True", and the second audit of the same manifest must be refused.
        Dim Question As New DalviTra.Despatch_Questions With {.DisplayName = "A" & Unique(), .QuestionText = "Doors sealed?", .DataType = "BOOLEAN",
                                                              .Enabled = True, .BeforePalletLoad = False}
        Question.Save()
        Dim S As Order = Completed()
        Dim Manifest As New DalviTra.Haulier_Manifest(S.Despatch().Manifest)
        DalviTra.Settings.Setting("Despatch_Trailer_Audit", "True", False)
        Dim Dialogs As New ScreenDialogs(), Again As New ScreenDialogs()
        Try
            Dialogs.Drivers("frmDespatch_Audit_Custom") = Sub(Audit)
                                                              For Each Box As CheckBox In Audit.Controls.Find("Answer_" & Question.ID.ToString("N"), True).OfType(Of CheckBox)
                                                                  Box.Checked = True
                                                              Next
                                                              For Each Box As TextBox In Audit.Controls.Find("pnlQuestions", True)(0).Controls.OfType(Of TextBox)
                                                                  Box.Text = "OK"
                                                              Next
                                                              ModalDialogs.Press(Audit, "cmdSave")
                                                          End Sub
            OpenManifests(Dialogs, Sub(Window)
                                       PickManifest(Window, Manifest)
                                       ModalDialogs.Press(Window, "cmdAudit")
                                       Window.Close()
                                   End Sub)
            OpenManifests(Again, Sub(Window)
                                     PickManifest(Window, Manifest)
                                     ModalDialogs.Press(Window, "cmdAudit")
                                     Window.Close()
                                 End Sub)
        Finally
            DalviTra.Settings.Setting("Despatch_Trailer_Audit", "False", False)
        End Try

        Assert.Empty(Dialogs.Dialogs)
        Dim Answer As DataRow = DalviTra.Despatch_Questions_Answers.List(Manifest.ID).Select("Question = '" & Question.ID.ToString & "'").Single()
        Assert.Equal("True", CStr(Answer("Answer")))
        Assert.Equal({Text("ManifestQuestionsAlreadyAnswered_Caption") & " | " & Text("ManifestQuestionsAlreadyAnswered")}, Again.Dialogs)
    End Sub

    ' ---- The screens' role check ----

    <Fact>
    Public Sub TheDespatchListRefusesAUserWithoutTheDespatchRole()
        ' The user has only the Sales role. The list is shown modelessly with an owner and that
        ' user, and a message loop runs only if the window was not disposed while showing. The
        ' driver closes the window if it is still open, and the first recorded message must be the
        ' access-denied text.
        Dim Name As String = "Sales." & Unique()
        Dim ID As Guid = CType(Sql("INSERT INTO tblUSERS (Username, Name) VALUES (@p0, 'Sales Clerk') RETURNING ID", Name), Guid)
        Sql("INSERT INTO tblUSER_ROLES (""user"", Role) SELECT @p0, ID FROM tblROLES WHERE Role = 'Sales'", ID)
        Dim Dialogs As New ScreenDialogs()
        Dialogs.Run(Function() New frmDespatches(), Sub(Window) If Not Window.IsDisposed AndAlso Window.Visible Then Window.Close(),
                    Sub(Window)
                        Window.Show(New Form(), New DalviTra.User(Name))
                        If Not Window.IsDisposed Then Application.Run(New ApplicationContext(Window))
                    End Sub)
        Assert.Equal("Access Denied | " & DalviTra.Template.TemplateValue("Application_Access_Denied"), Dialogs.Dialogs.First())
    End Sub

    ' ---- proof of delivery ----

    ''' <summary>Clicks a cell of a grid as the mouse does (the screen acts on the click).</summary>
    Private Shared Sub ClickCell(Grid As DataGridView, ColumnName As String, Row As Integer)
        ' The current cell goes on the named column when it is visible and otherwise on Product,
        ' because DataGridView does not accept a hidden cell as current. The click event is still
        ' raised with the named column's index, so the screen's handler sees the column asked for.
        Grid.CurrentCell = Grid.Rows(Row).Cells(If(Grid.Columns(ColumnName).Visible, ColumnName, "Product"))
        Dim Click = GetType(DataGridView).GetMethod("OnCellClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        Click.Invoke(Grid, {New DataGridViewCellEventArgs(Grid.Columns(ColumnName).Index, Row)})
    End Sub

    Private Shared Sub OpenPOD(Dialogs As ScreenDialogs, S As Order, Drive As Action(Of Form))
        ' Chooses the order's customer, selects its despatch header by number, runs the given
        ' steps and closes the POD window.
        Dialogs.Run(Function() New frmDespatch_POD(),
                    Sub(Window)
                        Find(Of EvtaVio.WELTERACombo)(Window, "cboCustomer").SelectedValue = S.Customer
                        SelectRow(Window, "dgDespatch_Headers", "Number", S.Despatch().Number.ToString)
                        Drive(Window)
                        Window.Close()
                    End Sub,
                    Sub(Window) Window.ShowDialog(Admin()))
    End Sub

    Private Shared Function Posted(D As DalviTra.Despatch) As Boolean
        ' Reads the despatch header's PODPosted flag straight from the table, not through the
        ' DalviTra objects.
        Return CBool(Sql("SELECT PODPosted FROM tblDESPATCH_HEADER WHERE ID = @p0", D.ID))
    End Function

    <Fact>
    Public Sub AcceptingADespatchLineRecordsItsProofOfDelivery()
        Dim S As Order = Completed()
        Dim Dialogs As New ScreenDialogs()
        OpenPOD(Dialogs, S, Sub(Window)
                                ClickCell(Find(Of DataGridView)(Window, "dgDespatch_Lines"), "Accept", 0)
                                ModalDialogs.Press(Window, "cmdSave")
                            End Sub)

        Assert.Empty(Dialogs.Dialogs)
        Assert.Equal(10D, CDec(Sql("SELECT AcceptedQuantity FROM tblDESPATCH_POD WHERE Despatch_Line = @p0", S.Line().ID)))
        Assert.True(Posted(S.Despatch()))
    End Sub

    <Fact>
    Public Sub ALineWithNeitherAnAcceptedQuantityNorAReasonKeepsThePODOpen()
        Dim S As Order = Completed()
        Dim Dialogs As New ScreenDialogs()
        OpenPOD(Dialogs, S, Sub(Window) ModalDialogs.Press(Window, "cmdSave"))

        Assert.Equal({Text("Despatch_POD_Zero_Quantity_Caption") & " | " & Text("Despatch_POD_Zero_Quantity_Body")}, Dialogs.Dialogs)
        Assert.False(Posted(S.Despatch()))
    End Sub

End Class
