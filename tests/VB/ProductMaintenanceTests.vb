' Tests drive the product list, packaging list and EDI product screens against a test database,
' using fresh groups, units, VAT codes and products seeded through parameterised SQL.
' ProductDialogs runs each screen modally on its own STA thread. It hands named detail windows to
' per-test drivers and records every other window it sees as "caption | text". Each test then
' asserts on those recorded messages, on control values captured inside the drivers, and on rows
' read back with Stored or Query. NewCode gives every row a fresh code, so tests can share one
' database without clearing it. Drivers and Answers must be filled before Run, because the
' answering timer reads them while the screen is up.
Imports System.Data.SqlClient
Imports Product_Maintenance

''' <summary>
''' Jobs of 059_ProductMaintenance, driven through frmProducts, frmPackaging_Products and
''' frmProducts_EDI as the start opens them (Show(User) / ShowDialog(User)); NEW and EDIT open the
''' details dialogs from there.
''' </summary>
Public Class ProductMaintenanceTests

    ''' <summary>
    ''' The start points the data layer at the database first. The screens read these settings as
    ''' Booleans and a Guid; they are given their plain values where the database has none. A
    ''' produce and a packaging group that sort first keep the tests' own groups off the top of the
    ''' group lists: under Mono a WELTERACombo raises no SelectedValueChanged for the row it binds to.
    ''' </summary>
    Public Sub New()
        TestDatabase.Connect()
        ' xUnit builds a new instance for every test, so this constructor runs once per test; ON
        ' CONFLICT DO NOTHING keeps a setting that already exists, and the repeated inserts do no
        ' harm.
        Query("INSERT INTO tblSETTINGS (Setting, Value) VALUES ('QA_Age_IsHours', 'False'), ('Product_Code_Edit', 'False'), " &
              "('ReplacePackLabelType', 'False'), ('Product_QA_Template_ID', '00000000-0000-0000-0000-000000000000') ON CONFLICT DO NOTHING")
        ' The two group codes are fixed, so every test's constructor meets the same two rows and
        ' adds them only the first time.
        Query("INSERT INTO tblPRODUCT_GROUP (GroupCode, Name, Produce, RawMaterial, Packaging) VALUES " &
              "('059FIRST', 'AAA Produce (059 tests)', true, true, false), ('059FIRSTPACK', 'AAA Packaging (059 tests)', false, false, true) " &
              "ON CONFLICT DO NOTHING")
    End Sub

    ''' <summary>
    ''' Looks the name up in the Strings resources of the assembly that holds frmProducts, so
    ''' expected messages follow the screens' own resource text rather than a copy of it.
    ''' </summary>
    Private Shared Function Text(Name As String) As String
        Return New Resources.ResourceManager("Product_Maintenance.Strings", GetType(frmProducts).Assembly).GetString(Name)
    End Function

    ''' <summary>
    ''' Builds a fresh user from the admin username on each call; tests pass it to Show/ShowDialog
    ''' and use its ID as LastModifiedBy on seeded rows.
    ''' </summary>
    Private Shared Function Admin() As DalviTra.User
        Return New DalviTra.User(TestDatabase.AdminUsername)
    End Function

    ''' <summary>A code no other test uses.</summary>
    Private Shared Function NewCode(Optional Prefix As String = "P") As String
        ' The "N" format gives 32 hex digits with no hyphens; taking the first 8 and upper-casing
        ' them turns, for example, prefix "G" into a nine-character code such as "G3F2A9C1B".
        Return Prefix & Guid.NewGuid.ToString("N").Substring(0, 8).ToUpper
    End Function

    ''' <summary>Runs SQL against the test database; values are passed as @p0, @p1, ...</summary>
    Private Shared Function Query(Sql As String, ParamArray Values() As Object) As DataTable
        ' Each call opens and disposes its own connection, so calls share no state apart from the
        ' database itself.
        Using Connection As New SqlConnection(DalviTra.Database_Connection.ConnectionString)
            Using Command As New SqlCommand(Sql, Connection)
                ' Parameter names follow argument position: the first value binds to @p0, the
                ' second to @p1. AddWithValue takes the SQL type from the .NET value, so Guids and
                ' Booleans go in typed.
                For i As Integer = 0 To Values.Length - 1
                    Command.Parameters.AddWithValue("@p" & i, Values(i))
                Next
                Connection.Open()
                Dim Table As New DataTable()
                ' Callers that insert or update ignore the returned table; only SELECT callers
                ' read its rows.
                Table.Load(Command.ExecuteReader())
                Return Table
            End Using
        End Using
    End Function

    ''' <summary>
    ''' Produces a new group with a fresh ID and code; the test uses the returned ID to pick it in a
    ''' screen or to filter queries.
    ''' </summary>
    Private Shared Function AddGroup(Optional Packaging As Boolean = False, Optional Name As String = Nothing) As Guid
        Dim ID As Guid = Guid.NewGuid
        Dim Code As String = NewCode("G")
        ' @p3 appears twice, so Produce and RawMaterial are both Not Packaging. AddGroup(True)
        ' therefore stores Produce false, RawMaterial false and Packaging true. The name falls
        ' back to "Group " plus the code.
        Query("INSERT INTO tblPRODUCT_GROUP (ID, GroupCode, Name, Produce, RawMaterial, Packaging) VALUES (@p0, @p1, @p2, @p3, @p3, @p4)",
              ID, Code, If(Name, "Group " & Code), Not Packaging, Packaging)
        Return ID
    End Function

    ''' <summary>The unit of measure of this name and type, made when the database has none.</summary>
    Private Shared Function Unit(Name As String, Type As String) As Guid
        ' Find-or-create: the first row matching both name and type is reused, so repeated calls
        ' across tests return the same ID; a new row is inserted only when none matches.
        Dim Found As DataTable = Query("SELECT ID FROM tblPRODUCT_UOM WHERE Name = @p0 AND Type = @p1", Name, Type)
        If Found.Rows.Count > 0 Then Return CType(Found.Rows(0)(0), Guid)
        Dim ID As Guid = Guid.NewGuid
        Query("INSERT INTO tblPRODUCT_UOM (ID, Name, Type) VALUES (@p0, @p1, @p2)", ID, Name, Type)
        Return ID
    End Function

    Private Shared Function AddVat() As Guid
        Dim ID As Guid = Guid.NewGuid
        ' Every call adds a separate zero-rate VAT row with its own code, so no test depends on
        ' another test's VAT row.
        Query("INSERT INTO tblVAT (ID, Code, Description, Rate) VALUES (@p0, @p1, 'Zero rated', 0)", ID, NewCode("V"))
        Return ID
    End Function

    ''' <summary>A produce product, raw material, 10 Kg(s), with a 7-day QA re-test (168 hours).</summary>
    Private Shared Function AddProduct(Code As String, Group As Guid, Optional Enabled As Boolean = True) As Guid
        Dim ID As Guid = Guid.NewGuid
        ' QARetestDays is stored as 168, and the screens show it as 7: the list's "QA Re-Test
        ' Days" column and the details' numQARetestDays both read 7 in the tests below. Each
        ' product also gets its own new VAT row and the shared "Kg(s)" produce unit.
        Query("INSERT INTO tblPRODUCT (ID, ProductCode, Name, ProductGroup, Units, UnitOfMeasure, RawMaterial, Enabled, QARetestDays, " &
              "DefaultVatCode, LastModifiedBy) VALUES (@p0, @p1, @p2, @p3, 10, @p4, true, @p5, 168, @p6, @p7)",
              ID, Code, "Product " & Code, Group, Unit("Kg(s)", "Produce"), Enabled, AddVat(), Admin().ID)
        Return ID
    End Function

    Private Shared Function AddPackaging(Code As String, Group As Guid, Enabled As Boolean) As Guid
        Dim ID As Guid = Guid.NewGuid
        ' Produce is set false explicitly; Units, UnitOfMeasure and the other columns are left to
        ' the database's defaults.
        Query("INSERT INTO tblPRODUCT (ID, ProductCode, Name, ProductGroup, Produce, Enabled, DefaultVatCode, LastModifiedBy) " &
              "VALUES (@p0, @p1, @p2, @p3, false, @p4, @p5, @p6)", ID, Code, "Box " & Code, Group, Enabled, AddVat(), Admin().ID)
        Return ID
    End Function

    Private Shared Function Stored(Code As String) As DataRow
        ' SingleOrDefault returns Nothing when the code is absent, which the "not saved" and
        ' "deleted" asserts rely on. It throws if two rows share the code.
        Return Query("SELECT * FROM tblPRODUCT WHERE ProductCode = @p0", Code).Rows.Cast(Of DataRow).SingleOrDefault()
    End Function

    Private Shared Function Find(Of T As Control)(Window As Form, Name As String) As T
        ' Controls.Find with True searches nested containers such as tab pages too. Single throws
        ' when the name matches no control or several, and DirectCast throws when the control is
        ' not of type T.
        Return DirectCast(Window.Controls.Find(Name, True).Single(), T)
    End Function

    Private Shared Function Codes(Window As Form, Optional GridName As String = "dgProducts") As List(Of String)
        ' Reads the "Code" cell of every grid row in display order; tests that do not control the
        ' order sort the result or use Contains.
        Return Find(Of DataGridView)(Window, GridName).Rows.Cast(Of DataGridViewRow).Select(Function(Row) CStr(Row.Cells("Code").Value)).ToList()
    End Function

    Private Shared Sub SelectRow(Window As Form, Code As String)
        Dim Grid = Find(Of DataGridView)(Window, "dgProducts")
        ' Setting CurrentCell is how the list learns which product Edit or Delete acts on. Single
        ' throws when the code is not listed, which fails the test inside the driver.
        Grid.CurrentCell = Grid.Rows.Cast(Of DataGridViewRow).Single(Function(Row) CStr(Row.Cells("Code").Value) = Code).Cells("Code")
    End Sub

    ''' <summary>Runs the product list for the administrator on the group, and drives it.</summary>
    Private Shared Sub RunProducts(Dialogs As ProductDialogs, Group As Guid, Drive As Action(Of Form))
        ' Picking the group before Drive makes the list load that group's products first. Closing
        ' the list after Drive ends ShowDialog, which lets Run's show action return.
        Dialogs.Run(Function() New frmProducts(),
                    Sub(List)
                        Find(Of ComboBox)(List, "cboProductGroup").SelectedValue = Group
                        Drive(List)
                        List.Close()
                    End Sub,
                    Sub(List) List.ShowDialog(Admin()))
    End Sub

    <Fact>
    Public Sub ProductListShowsTheGroupsEnabledOrDisabledProductsAndSearches()
        ' The second group holds a product that must not appear when the first group is chosen.
        Dim Group As Guid = AddGroup(), Other As Guid = AddGroup()
        Dim Code As String = NewCode()
        AddProduct(Code & "A", Group)
        AddProduct(Code & "B", Group)
        AddProduct(Code & "OFF", Group, False)
        AddProduct(Code & "X", Other)
        Dim Enabled, Disabled, Found As List(Of String)
        Dim Days As Object = Nothing
        Dim Dialogs As New ProductDialogs()
        RunProducts(Dialogs, Group,
                    Sub(List)
                        Enabled = Codes(List)
                        ' Both enabled products carry 168 stored hours, so row 0 reads 7 whichever
                        ' product sorts first.
                        Days = Find(Of DataGridView)(List, "dgProducts").Rows(0).Cells("QA Re-Test Days").Value
                        ModalDialogs.Type(List, "txtSearch", Code & "B")
                        ModalDialogs.Press(List, "cmdSearch")
                        Found = Codes(List)
                        ' Unchecking chkActive relists only disabled products. It still shows the
                        ' "OFF" product while the search box holds the "B" code, so this relist
                        ' ignores the search text.
                        Find(Of CheckBox)(List, "chkActive").Checked = False
                        Disabled = Codes(List)
                    End Sub)

        ' An empty record means no message box or other unexpected window opened while the list
        ' was driven.
        Assert.Empty(Dialogs.Dialogs)
        Assert.Equal({Code & "A", Code & "B"}, Enabled.OrderBy(Function(C) C))
        Assert.Equal(7, CInt(Days))
        Assert.Equal({Code & "B"}, Found)
        Assert.Equal({Code & "OFF"}, Disabled)
    End Sub

    <Fact>
    Public Sub DeleteRemovesTheProductOnceConfirmed()
        Dim Group As Guid = AddGroup()
        Dim Code As String = NewCode()
        AddProduct(Code, Group)
        Dim Listed As List(Of String)
        Dim Dialogs As New ProductDialogs()
        ' Answers is read only while the screen runs. "Yes" clicks the confirmation's Yes button,
        ' after which nothing else is recorded.
        Dialogs.Answers.Enqueue("Yes")
        RunProducts(Dialogs, Group, Sub(List)
                                        SelectRow(List, Code)
                                        ModalDialogs.Press(List, "cmdDelete")
                                        Listed = Codes(List)
                                    End Sub)

        ' Only the confirmation is recorded, with its text taken from the product name; a
        ' successful delete shows no further message.
        Assert.Equal({"Confirm? | Delete Product: Product " & Code}, Dialogs.Dialogs)
        Assert.Null(Stored(Code))
        Assert.DoesNotContain(Code, Listed)
    End Sub

    <Fact>
    Public Sub ProductWithPalletsIsNotDeleted()
        Dim Group As Guid = AddGroup()
        Dim Code As String = NewCode()
        ' A pallet row that references the product makes the delete fail after the user confirms.
        Query("INSERT INTO tblPALLET (Product, LastModifiedBy) VALUES (@p0, @p1)", AddProduct(Code, Group), Admin().ID)
        Dim Dialogs As New ProductDialogs()
        Dialogs.Answers.Enqueue("Yes")
        RunProducts(Dialogs, Group, Sub(List)
                                        SelectRow(List, Code)
                                        ModalDialogs.Press(List, "cmdDelete")
                                    End Sub)

        ' Entry 0 is the confirmation answered with "Yes"; entry 1 is the refusal, matched by its
        ' start only.
        Assert.Equal(2, Dialogs.Dialogs.Count)
        Assert.StartsWith("frmProducts.cmdDelete | Unable to delete this record because it is has been used", Dialogs.Dialogs(1))
        Assert.NotNull(Stored(Code))
    End Sub

    <Fact>
    Public Sub UnitsOfAProductWithPalletsAreLocked()
        Dim Group As Guid = AddGroup()
        Dim Code As String = NewCode()
        Query("INSERT INTO tblPALLET (Product, LastModifiedBy) VALUES (@p0, @p1)", AddProduct(Code, Group), Admin().ID)
        Dim Unlocked As Boolean() = Nothing
        Dim Dialogs As New ProductDialogs()
        ' Drivers are keyed by Form.Name. Once the details window is visible, the timer passes it
        ' to this action, which reads the controls' state and cancels.
        Dialogs.Drivers("frmProductDetails") = Sub(Details)
                                                   Unlocked = {Find(Of NumericUpDown)(Details, "numUnit").Enabled, Find(Of ComboBox)(Details, "cboUOM").Enabled,
                                                               Find(Of TextBox)(Details, "txtName").Enabled}
                                                   ModalDialogs.Press(Details, "cmdCancel")
                                               End Sub
        RunProducts(Dialogs, Group, Sub(List)
                                        SelectRow(List, Code)
                                        ModalDialogs.Press(List, "cmdEdit")
                                    End Sub)

        Assert.Empty(Dialogs.Dialogs)
        ' A product already used on pallets keeps its name editable, while its unit count and unit
        ' of measure are locked.
        Assert.Equal({False, False, True}, Unlocked)
    End Sub

    <Fact>
    Public Sub NewFinishedProductIsSavedWithItsDetailsAndItsOwnBillOfMaterial()
        Dim Group As Guid = AddGroup()
        Dim Kg As Guid = Unit("Kg(s)", "Produce")
        Dim Vat As Guid = AddVat()
        Dim Code As String = NewCode()
        Dim Listed As List(Of String)
        Dim Dialogs As New ProductDialogs()
        Dialogs.Drivers("frmProductDetails") =
            Sub(Details)
                ModalDialogs.Type(Details, "txtProduct", Code)
                ModalDialogs.Type(Details, "txtName", "Strawberries 400g")
                Find(Of ComboBox)(Details, "cboUOM").SelectedValue = Kg
                ' numUnit 4 later shows up both as Units and as DefaultTrayWeight in the stored
                ' row.
                Find(Of NumericUpDown)(Details, "numUnit").Value = 4D
                Find(Of NumericUpDown)(Details, "numUnitsInTray").Value = 10D
                Find(Of CheckBox)(Details, "chkRawMaterial").Checked = False
                Find(Of CheckBox)(Details, "chkFinished").Checked = True
                Find(Of ComboBox)(Details, "cboVat").SelectedValue = Vat
                ' Entered in days; the row stores 3 × 24 = 72.
                Find(Of NumericUpDown)(Details, "numQARetestDays").Value = 3D
                ModalDialogs.Type(Details, "txtTag", "Summer")
                ModalDialogs.Press(Details, "cmdSave")
            End Sub
        RunProducts(Dialogs, Group, Sub(List)
                                        ModalDialogs.Press(List, "cmdNew")
                                        Listed = Codes(List)
                                    End Sub)

        Assert.Empty(Dialogs.Dialogs)
        Assert.Contains(Code, Listed)
        Dim Row As DataRow = Stored(Code)
        Assert.Equal({"Strawberries 400g", "Summer"}, {CStr(Row("Name")), CStr(Row("Tag"))})
        Assert.Equal({Group, Kg, Vat}, {CType(Row("ProductGroup"), Guid), CType(Row("UnitOfMeasure"), Guid), CType(Row("DefaultVatCode"), Guid)})
        ' WarnBeforeUsingOnTS is never touched by the driver but is stored true, and Produce comes
        ' out true for a product saved from this list.
        Assert.Equal({False, True, True, True}, {CBool(Row("RawMaterial")), CBool(Row("Finished")), CBool(Row("Produce")), CBool(Row("WarnBeforeUsingOnTS"))})
        Assert.Equal({4D, 4D}, {CDec(Row("Units")), CDec(Row("DefaultTrayWeight"))})
        ' OldStockDays was left alone and stores -1; QARetestDays holds the 72 hours worked out
        ' above.
        Assert.Equal({10, 72, -1}, {CInt(Row("UnitsInTray")), CInt(Row("QARetestDays")), CInt(Row("OldStockDays"))})
        ' Saving a finished product also writes exactly one BOM row for it, with no material, 1
        ' unit, no waste and 100 percent produce.
        Dim BOM As DataRow = Query("SELECT * FROM tblBOM WHERE Product = @p0", Row("ID")).Rows.Cast(Of DataRow).Single()
        Assert.True(IsDBNull(BOM("Material")))
        Assert.Equal({1D, 0D, 100D}, {CDec(BOM("Units")), CDec(BOM("WasteFactor")), CDec(BOM("ProducePercentage"))})
    End Sub

    <Fact>
    Public Sub EditedProductShowsAndKeepsItsDetails()
        Dim Group As Guid = AddGroup()
        Dim Code As String = NewCode()
        AddProduct(Code, Group)
        Dim Loaded As Object() = Nothing
        Dim Dialogs As New ProductDialogs()
        Dialogs.Drivers("frmProductDetails") =
            Sub(Details)
                ' Captured before any edit, so these are the values the dialog loaded. The label
                ' shows "code - name", and 168 stored hours load as 7 days.
                Loaded = {Find(Of TextBox)(Details, "txtName").Text, Find(Of NumericUpDown)(Details, "numUnit").Value,
                          Find(Of NumericUpDown)(Details, "numQARetestDays").Value, Find(Of Label)(Details, "lblProduct").Text}
                ModalDialogs.Type(Details, "txtName", "Renamed " & Code)
                ' 2 days is stored as 48 hours on save.
                Find(Of NumericUpDown)(Details, "numOldStockDays").Value = 2D
                ModalDialogs.Press(Details, "cmdSave")
            End Sub
        RunProducts(Dialogs, Group, Sub(List)
                                        SelectRow(List, Code)
                                        ModalDialogs.Press(List, "cmdEdit")
                                    End Sub)

        Assert.Empty(Dialogs.Dialogs)
        Assert.Equal(New Object() {"Product " & Code, 10D, 7D, Code & " - Product " & Code}, Loaded)
        Dim Row As DataRow = Stored(Code)
        Assert.Equal("Renamed " & Code, Row("Name"))
        ' The untouched re-test field keeps its 168 hours through a load-and-save round trip.
        Assert.Equal({168, 48}, {CInt(Row("QARetestDays")), CInt(Row("OldStockDays"))})
    End Sub

    ''' <summary>Opens the details for a new product from the list, lets Fill set them, presses SAVE and CANCEL.</summary>
    Private Shared Function SaveNew(Group As Guid, Fill As Action(Of Form)) As List(Of String)
        Dim Dialogs As New ProductDialogs()
        Dialogs.Drivers("frmProductDetails") = Sub(Details)
                                                   ' Sets a valid unit and unit count before Fill, so
                                                   ' that only what Fill changes decides whether the
                                                   ' save goes through.
                                                   Find(Of ComboBox)(Details, "cboUOM").SelectedValue = Unit("Head(s)", "Produce")
                                                   Find(Of NumericUpDown)(Details, "numUnit").Value = 12D
                                                   Fill(Details)
                                                   ModalDialogs.Press(Details, "cmdSave")
                                                   ' A save that is refused leaves the dialog on
                                                   ' screen. Cancel then closes it, so the list's
                                                   ' cmdNew returns and the run can end.
                                                   If Details.Visible Then ModalDialogs.Press(Details, "cmdCancel")
                                               End Sub
        RunProducts(Dialogs, Group, Sub(List) ModalDialogs.Press(List, "cmdNew"))
        Return Dialogs.Dialogs
    End Function

    <Fact>
    Public Sub SaveDoesNothingWithoutANameOrCode()
        Dim Group As Guid = AddGroup()
        Dim Code As String = NewCode()

        ' One run has a code but no name, the other a name but no code. Neither shows a message,
        ' and the final query proves that neither stored a row in the group.
        Assert.Empty(SaveNew(Group, Sub(Details) ModalDialogs.Type(Details, "txtProduct", Code)))
        Assert.Empty(SaveNew(Group, Sub(Details) ModalDialogs.Type(Details, "txtName", "Nameless " & Code)))
        Assert.Empty(Query("SELECT ID FROM tblPRODUCT WHERE ProductGroup = @p0", Group).Rows)
    End Sub

    <Fact>
    Public Sub BinProductMustBeMeasuredInKilos()
        Dim Group As Guid = AddGroup()
        Dim Code As String = NewCode()

        Dim Dialogs = SaveNew(Group, Sub(Details)
                                         ModalDialogs.Type(Details, "txtProduct", Code)
                                         ModalDialogs.Type(Details, "txtName", "Lettuce bin")
                                         ' A bin product is refused here because SaveNew chose
                                         ' "Head(s)" as its unit.
                                         Find(Of RadioButton)(Details, "optBin").Checked = True
                                     End Sub)

        ' The expected caption and body come from the same resources the screen uses, joined in
        ' the recorder's "caption | text" form.
        Assert.Equal({Text("Item_Not_In_Kilos_Caption") & " | " & Text("Bin_Item_Not_In_Kilos_Body")}, Dialogs)
        Assert.Null(Stored(Code))
    End Sub

    <Fact>
    Public Sub DuplicateProductCodeIsRefused()
        Dim Group As Guid = AddGroup()
        Dim Code As String = NewCode()
        AddProduct(Code, Group)

        Dim Dialogs = SaveNew(Group, Sub(Details)
                                         ModalDialogs.Type(Details, "txtProduct", Code)
                                         ModalDialogs.Type(Details, "txtName", "Second")
                                     End Sub)

        Assert.Single(Dialogs)
        ' Exactly one message, matched by its start; the stored product keeps its original name,
        ' so nothing was overwritten.
        Assert.StartsWith("frmProductDetails.cmdSave_Click | This product already exists.", Dialogs(0))
        Assert.Equal("Product " & Code, Stored(Code)("Name"))
    End Sub

    <Fact>
    Public Sub NewProductTakesTheTemplatesQAAttributesWhenAsked()
        Dim Group As Guid = AddGroup()
        Dim Template As Guid = AddProduct(NewCode("T"), Group)
        ' Two Boolean attributes on the template product: "Colour" with DespatchableCheckType
        ' false and "Label" with true.
        For Each Check In {New Object() {"Colour", False}, New Object() {"Label", True}}
            Query("INSERT INTO tblQA_ATTRIBUTES (Product, Name, DataType, DespatchableCheckType, LastModifiedBy) VALUES (@p0, @p1, 'Boolean', @p2, @p3)",
                  Template, Check(0), Check(1), Admin().ID)
        Next
        ' Rows(0) relies on the constructor having made this setting. The old value is restored in
        ' Finally, so later tests see it even if this run throws.
        Dim Before As String = CStr(Query("SELECT Value FROM tblSETTINGS WHERE Setting = 'Product_QA_Template_ID'").Rows(0)(0))
        Query("UPDATE tblSETTINGS SET Value = @p0 WHERE Setting = 'Product_QA_Template_ID'", Template.ToString)
        Dim Code As String = NewCode()
        Dim Dialogs As List(Of String)
        Try
            Dim Runner As New ProductDialogs()
            ' Answers the copy question that Save raises once a template is configured.
            Runner.Answers.Enqueue("Yes")
            Runner.Drivers("frmProductDetails") = Sub(Details)
                                                      ModalDialogs.Type(Details, "txtProduct", Code)
                                                      ModalDialogs.Type(Details, "txtName", "Raw lettuce")
                                                      Find(Of ComboBox)(Details, "cboUOM").SelectedValue = Unit("Kg(s)", "Produce")
                                                      Find(Of NumericUpDown)(Details, "numUnit").Value = 1D
                                                      ModalDialogs.Press(Details, "cmdSave")
                                                  End Sub
            RunProducts(Runner, Group, Sub(List) ModalDialogs.Press(List, "cmdNew"))
            Dialogs = Runner.Dialogs
        Finally
            Query("UPDATE tblSETTINGS SET Value = @p0 WHERE Setting = 'Product_QA_Template_ID'", Before)
        End Try

        ' The body is the Copy_Attributes_Body resource formatted with the Raw_Material text.
        Assert.Equal({Text("Copy") & " | " & String.Format(Text("Copy_Attributes_Body"), Text("Raw_Material"))}, Dialogs)
        Dim Copied = Query("SELECT a.Name, a.DespatchableCheckType FROM tblQA_ATTRIBUTES a JOIN tblPRODUCT p ON p.ID = a.Product WHERE p.ProductCode = @p0", Code)
        ' Only "Colour", the attribute with DespatchableCheckType false, ends up on the new
        ' product; "Label" is not copied.
        Assert.Equal("Colour", Copied.Rows.Cast(Of DataRow).Single()("Name"))
    End Sub

    <Fact>
    Public Sub QAAttributesNeedTheQALicence()
        Dim Group As Guid = AddGroup()
        Dim Code As String = NewCode()
        AddProduct(Code, Group)
        ' Starting at True means the False assert can only pass if the driver actually ran and
        ' read the tab.
        Dim QATabEnabled As Boolean = True
        Dim Dialogs As New ProductDialogs()
        Dialogs.Drivers("frmProductDetails") = Sub(Details)
                                                   QATabEnabled = Find(Of TabControl)(Details, "tcMain").TabPages("tabQA").Enabled
                                                   ' Pressing the button behind a disabled tab still
                                                   ' raises the licence message, which is recorded and
                                                   ' closed.
                                                   ModalDialogs.Press(Details, "cmdQAAttributes")
                                                   ModalDialogs.Press(Details, "cmdCancel")
                                               End Sub
        RunProducts(Dialogs, Group, Sub(List)
                                        SelectRow(List, Code)
                                        ModalDialogs.Press(List, "cmdEdit")
                                    End Sub)

        Assert.False(QATabEnabled)
        Assert.Equal({"Licence Invalid | " & PritaRia.Licensed_Modules.Missing_Licensed_Message}, Dialogs.Dialogs)
    End Sub

    <Fact>
    Public Sub TransformationIsAddedAndDeleted()
        Dim Group As Guid = AddGroup()
        Dim Code As String = NewCode()
        Dim Whole As Guid = AddProduct(Code, Group)
        Dim Trimmed As Guid = AddProduct(Code & "T", Group)
        Dim Offered, Added, Remaining As List(Of String)
        Dim Dialogs As New ProductDialogs()
        Dialogs.Drivers("frmProductDetails") =
            Sub(Details)
                Find(Of TabControl)(Details, "tcMain").SelectedTab = Find(Of TabPage)(Details, "tabTransformation")
                Dim Choices = Find(Of ComboBox)(Details, "cboTransform_Product")
                ' Reads the combo's bound table directly, so every offered code is checked, not
                ' only the visible item.
                Offered = DirectCast(Choices.DataSource, DataTable).Rows.Cast(Of DataRow).Select(Function(R) CStr(R("Code"))).ToList()
                Choices.SelectedValue = Trimmed
                ModalDialogs.Press(Details, "cmdTransform_Add")
                Added = Codes(Details, "dgvTransform")
                ModalDialogs.Press(Details, "cmdTransform_Delete")
                Remaining = Codes(Details, "dgvTransform")
                ModalDialogs.Press(Details, "cmdCancel")
            End Sub
        RunProducts(Dialogs, Group, Sub(List)
                                        SelectRow(List, Code)
                                        ModalDialogs.Press(List, "cmdEdit")
                                    End Sub)

        Assert.Empty(Dialogs.Dialogs)
        ' Both products are in the same group, yet only the second is offered, so the product
        ' being edited is not a transformation target of itself.
        Assert.Equal({Code & "T"}, Offered)
        Assert.Equal({Code & "T"}, Added)
        Assert.Empty(Remaining)
        ' After add, delete and cancel, no transformation row is left for the product.
        Assert.Empty(Query("SELECT ID FROM tblPRODUCT_TRANSFORM WHERE Product = @p0", Whole).Rows)
    End Sub

    ''' <summary>Runs the packaging list for the administrator and drives it.</summary>
    Private Shared Sub RunPackaging(Dialogs As ProductDialogs, Drive As Action(Of Form))
        ' Unlike RunProducts, no group is chosen before Drive runs.
        Dialogs.Run(Function() New frmPackaging_Products(),
                    Sub(List)
                        Drive(List)
                        List.Close()
                    End Sub,
                    Sub(List) List.ShowDialog(Admin()))
    End Sub

    <Fact>
    Public Sub NewPackagingProductIsSavedAndListed()
        Dim Group As Guid = AddGroup(True)
        Dim Each_ As Guid = Unit("Each", "Packaging")
        Dim Vat As Guid = AddVat()
        Dim Code As String = NewCode("B")
        Dim Listed As List(Of String)
        Dim Dialogs As New ProductDialogs()
        Dialogs.Drivers("frmPackaging_Products_Details") =
            Sub(Details)
                ModalDialogs.Type(Details, "txtProduct", Code)
                ModalDialogs.Type(Details, "txtName", "Punnet 400g")
                Find(Of ComboBox)(Details, "cboGroup").SelectedValue = Group
                Find(Of ComboBox)(Details, "cboUOM").SelectedValue = Each_
                Find(Of ComboBox)(Details, "cboVat").SelectedValue = Vat
                ' Four decimal places are stored as entered (0.0525). Units is stored as 1
                ' although the driver sets no unit count.
                Find(Of NumericUpDown)(Details, "numUnitPrice").Value = 0.0525D
                Find(Of NumericUpDown)(Details, "numLeadDays").Value = 14D
                Find(Of NumericUpDown)(Details, "numAmberWarning").Value = 5000D
                Find(Of NumericUpDown)(Details, "numRedWarning").Value = 1000D
                ModalDialogs.Press(Details, "cmdSave")
            End Sub
        RunPackaging(Dialogs, Sub(List)
                                  ModalDialogs.Press(List, "cmdNew")
                                  Listed = Codes(List)
                              End Sub)

        Assert.Empty(Dialogs.Dialogs)
        Assert.Contains(Code, Listed)
        Dim Row As DataRow = Stored(Code)
        Assert.Equal({"Punnet 400g"}, {CStr(Row("Name"))})
        Assert.Equal({Group, Each_, Vat}, {CType(Row("ProductGroup"), Guid), CType(Row("UnitOfMeasure"), Guid), CType(Row("DefaultVatCode"), Guid)})
        Assert.Equal({False, True}, {CBool(Row("Produce")), CBool(Row("Enabled"))})
        Assert.Equal({0.0525D, 1D}, {CDec(Row("UnitPriceExVat")), CDec(Row("Units"))})
        Assert.Equal({14, 5000, 1000}, {CInt(Row("LeadTimeDays")), CInt(Row("AmberWarningLevel")), CInt(Row("RedWarningLevel"))})
        ' The packaging save leaves QACheckTemplate and Type null.
        Assert.True(IsDBNull(Row("QACheckTemplate")) AndAlso IsDBNull(Row("Type")))
    End Sub

    <Fact>
    Public Sub EditedPackagingProductIsSavedAndTheListKeepsShowingDisabledOnes()
        Dim Group As Guid = AddGroup(True)
        Dim Code As String = NewCode("B")
        AddPackaging(Code, Group, False)
        Dim Loaded As String = Nothing
        Dim Listed As List(Of String)
        Dim Dialogs As New ProductDialogs()
        Dialogs.Drivers("frmPackaging_Products_Details") =
            Sub(Details)
                Loaded = Find(Of TextBox)(Details, "txtName").Text
                ModalDialogs.Type(Details, "txtName", "Tray liner")
                Find(Of NumericUpDown)(Details, "numDefaultWastePercentage").Value = 3D
                ModalDialogs.Press(Details, "cmdSave")
            End Sub
        RunPackaging(Dialogs, Sub(List)
                                  ' The seeded product is disabled, so it is only listed and
                                  ' selectable once chkActive is unchecked.
                                  Find(Of CheckBox)(List, "chkActive").Checked = False
                                  SelectRow(List, Code)
                                  ModalDialogs.Press(List, "cmdEdit")
                                  ' Read after the edit dialog closes, so this shows the list
                                  ' after a save still includes the disabled product.
                                  Listed = Codes(List)
                              End Sub)

        Assert.Empty(Dialogs.Dialogs)
        Assert.Equal("Box " & Code, Loaded)
        Assert.Contains(Code, Listed)
        Dim Row As DataRow = Stored(Code)
        Assert.Equal("Tray liner", Row("Name"))
        ' Enabled is turned into 1 or 0 so it can be compared in the same integer array.
        Assert.Equal({3, 0}, {CInt(Row("DefaultWastePercentage")), If(CBool(Row("Enabled")), 1, 0)})
    End Sub

    <Fact>
    Public Sub DeletePackagingProductOnceConfirmed()
        Dim Code As String = NewCode("B")
        AddPackaging(Code, AddGroup(True), True)
        Dim Listed As List(Of String)
        Dim Dialogs As New ProductDialogs()
        Dialogs.Answers.Enqueue("Yes")
        RunPackaging(Dialogs, Sub(List)
                                  SelectRow(List, Code)
                                  ModalDialogs.Press(List, "cmdDelete")
                                  Listed = Codes(List)
                              End Sub)

        ' The exact texts are recorded in order: the confirmation, which ends with a trailing
        ' space, then the deleted notice.
        Assert.Equal({"Confirm? | Delete Product Packaging ", "Deleted | Product as been deleted"}, Dialogs.Dialogs)
        Assert.Null(Stored(Code))
        Assert.DoesNotContain(Code, Listed)
    End Sub

    <Fact>
    Public Sub PackagingSaveDoesNothingWithoutACode()
        Dim Group As Guid = AddGroup(True, "Film " & NewCode())
        Dim StayedOpen As Boolean
        Dim Dialogs As New ProductDialogs()
        Dialogs.Drivers("frmPackaging_Products_Details") =
            Sub(Details)
                ModalDialogs.Type(Details, "txtName", "No code")
                ' The group is chosen so that a save which wrongly went through would leave a row
                ' that the final query finds.
                Find(Of ComboBox)(Details, "cboGroup").SelectedValue = Group
                ModalDialogs.Press(Details, "cmdSave")
                ' Both conditions are needed: the window is still visible and has no DialogResult
                ' set, so Save neither closed it nor set a result.
                StayedOpen = Details.Visible AndAlso Details.DialogResult = DialogResult.None
                ModalDialogs.Press(Details, "cmdCancel")
            End Sub
        RunPackaging(Dialogs, Sub(List) ModalDialogs.Press(List, "cmdNew"))

        Assert.Empty(Dialogs.Dialogs)
        Assert.True(StayedOpen)
        Assert.Empty(Query("SELECT ID FROM tblPRODUCT WHERE ProductGroup = @p0", Group).Rows)
    End Sub

    ''' <summary>Opens a list as the start's menu does (Show) and tells whether it stayed open.</summary>
    Private Shared Function OpenFromMenu(Of T As Form)(Dialogs As ProductDialogs, Create As Func(Of T), Show As Action(Of T)) As Boolean
        ' Show is modeless and returns at once, so whether the window was kept can be checked
        ' right after it. A refusal message shown inside Show runs its own modal loop, in which
        ' the timer still records it.
        Dim Opened As Boolean
        Dialogs.Run(Create,
                    Sub(Window) Window.Close(),
                    Sub(Window)
                        Show(Window)
                        Opened = Not Window.IsDisposed AndAlso Window.Visible
                        ' An admitted window is closed here, so nothing is left open once the
                        ' thread ends.
                        If Opened Then Window.Close()
                    End Sub)
        Return Opened
    End Function

    <Fact>
    Public Sub EDIProductCodesNeedTheEDILicence()
        Dim Dialogs As New ProductDialogs()

        ' Without the EDI licence the window does not stay open, and the licence message is the
        ' only thing recorded.
        Assert.False(OpenFromMenu(Dialogs, Function() New frmProducts_EDI(), Sub(Window) Window.Show(Admin())))
        Assert.Equal({"License | " & PritaRia.Licensed_Modules.Not_Licensed_Module_Message}, Dialogs.Dialogs)
    End Sub

    <Fact>
    Public Sub OnlyAdminOrStockUsersAreAdmitted()
        ' Users are built in memory with a single role each. SALES is refused by both lists, and
        ' STOCK is admitted to the product list.
        Dim Sales As New DalviTra.User With {.Username = "Sales.Clerk", .Roles = New List(Of String) From {"SALES"}}
        Dim Storeman As New DalviTra.User With {.Username = "Store.Man", .Roles = New List(Of String) From {"STOCK"}}
        Dim Refused As New ProductDialogs(), RefusedPackaging As New ProductDialogs(), Admitted As New ProductDialogs()

        Assert.False(OpenFromMenu(Refused, Function() New frmProducts(), Sub(Window) Window.Show(Sales)))
        Assert.False(OpenFromMenu(RefusedPackaging, Function() New frmPackaging_Products(), Sub(Window) Window.Show(Sales)))
        Assert.True(OpenFromMenu(Admitted, Function() New frmProducts(), Sub(Window) Window.Show(Storeman)))
        ' The expected denial text comes from the same template lookup the screens use, with
        ' "Access Denied" as the caption.
        Dim Denied As String = "Access Denied | " & DalviTra.Template.TemplateValue("Application_Access_Denied")
        Assert.Equal({Denied}, Refused.Dialogs)
        Assert.Equal({Denied}, RefusedPackaging.Dialogs)
        Assert.Empty(Admitted.Dialogs)
    End Sub
End Class

''' <summary>
''' Test helper in the manner of ModalDialogs for screens that open a dialog of their own (the
''' shape of VehicleMaintenanceTests' helper): runs a form modally on its own UI thread and drives
''' it once shown; a window named in Drivers is handed to its driver once when it is on screen, and
''' every other window is recorded in Dialogs and answered with the button captioned as the next of
''' Answers (closed when there is none).
''' </summary>
Friend Class ProductDialogs
    ''' <summary>
    ''' Filled on the UI thread while a run is in progress and read by tests only after Run returns,
    ''' once Join has finished.
    ''' </summary>
    Public ReadOnly Dialogs As New List(Of String)
    ''' <summary>
    ''' Keyed by Form.Name. Each key must be set before Run, since the timer checks it on every
    ''' tick.
    ''' </summary>
    Public ReadOnly Drivers As New Dictionary(Of String, Action(Of Form))
    ''' <summary>
    ''' Consumed front first and only when a window has a button whose caption matches; an answer
    ''' that matches nothing stays queued for a later window.
    ''' </summary>
    Public ReadOnly Answers As New Queue(Of String)

    ''' <summary>
    ''' show must block until the target closes, for example with ShowDialog; otherwise the timer is
    ''' stopped as soon as show returns.
    ''' </summary>
    Public Sub Run(Of T As Form)(createForm As Func(Of T), drive As Action(Of T), show As Action(Of T))
        Dim Failure As Exception = Nothing
        Dim UiThread As New System.Threading.Thread(
            Sub()
                Try
                    Dim Target As T = Nothing
                    ' Holds the target and every window already passed to a driver, so none of
                    ' them is ever recorded as a dialog.
                    Dim Driven As New HashSet(Of Form)
                    Dim Started As DateTime = DateTime.Now
                    ' A WinForms Timer ticks on this thread only while a message loop runs here,
                    ' such as the target's ShowDialog or a message box's own loop; it fires
                    ' roughly every 100 ms.
                    Dim Answerer As New System.Windows.Forms.Timer With {.Interval = 100}
                    AddHandler Answerer.Tick,
                        Sub()
                            ' Snapshotted with ToList, because closing a window during the loop
                            ' changes Application.OpenForms.
                            For Each OpenForm As Form In Application.OpenForms.Cast(Of Form).ToList()
                                ' Only this run's windows: a window of another thread is never touched from here.
                                If Not OpenForm.Visible OrElse OpenForm.InvokeRequired Then Continue For
                                ' After 60 seconds every visible window is recorded and closed on
                                ' each tick, which makes ShowDialog return. The 3-minute Join
                                ' below is only the outer limit.
                                If (DateTime.Now - Started).TotalSeconds > 60 Then
                                    Dialogs.Add("time limit: " & OpenForm.Name)
                                    OpenForm.Close()
                                ElseIf Drivers.ContainsKey(OpenForm.Name) Then
                                    ' HashSet.Add returns False for a window already seen, so each
                                    ' window instance is driven once. BeginInvoke runs the driver
                                    ' after this tick has returned, not inside it.
                                    If Driven.Add(OpenForm) Then OpenForm.BeginInvoke(Drivers(OpenForm.Name), OpenForm)
                                ElseIf Not Driven.Contains(OpenForm) Then
                                    Dialogs.Add(Describe(OpenForm))
                                    Dim Answer As Button = Nothing
                                    ' Looks only at buttons placed directly on the form. The "&"
                                    ' mnemonic marks are removed, so "&Yes" matches "Yes".
                                    If Answers.Count > 0 Then Answer = OpenForm.Controls.OfType(Of Button).FirstOrDefault(Function(b) b.Text.Replace("&", "") = Answers.Peek())
                                    If Answer IsNot Nothing Then
                                        Answers.Dequeue()
                                        Answer.PerformClick()
                                    Else
                                        ' A window with no matching answer is closed, which for a
                                        ' message box works like dismissing it.
                                        OpenForm.Close()
                                    End If
                                End If
                            Next
                        End Sub
                    ' The answering starts before the form is made: a window its constructor opens is answered too.
                    Answerer.Start()
                    ' The target is created on this thread, so its handle and message loop belong
                    ' to the same thread as the timer.
                    Target = createForm()
                    Driven.Add(Target)
                    AddHandler Target.Shown,
                        Sub()
                            ' BeginInvoke delays the driver until after Shown has returned, so the
                            ' window is fully on screen. BeginInvoke also needs a handle, hence
                            ' the IsHandleCreated check.
                            If Target.IsHandleCreated Then Target.BeginInvoke(New MethodInvoker(
                                Sub()
                                    Try
                                        drive(Target)
                                    Catch ex As Exception
                                        ' A driver that fails ends the run at once rather than at the time limit.
                                        Failure = ex
                                        If Not Target.IsDisposed Then Target.Close()
                                    End Try
                                End Sub))
                        End Sub
                    ' Blocks for the whole life of the target when show uses ShowDialog; the timer
                    ' is stopped once it returns.
                    show(Target)
                    Answerer.Stop()
                Catch ex As Exception
                    ' Catches failures in createForm or show, which are rethrown on the test
                    ' thread after Join.
                    Failure = ex
                End Try
            End Sub)
        ' WinForms windows and message boxes need a single-threaded apartment. A background thread
        ' cannot keep the test process alive if it hangs past the Join limit.
        UiThread.SetApartmentState(System.Threading.ApartmentState.STA)
        UiThread.IsBackground = True
        UiThread.Start()
        ' The timeout message lists everything recorded so far, joined by " ## ", to show where
        ' the screen stalled.
        If Not UiThread.Join(TimeSpan.FromMinutes(3)) Then Throw New TimeoutException("the screen did not end; dialogs: " & String.Join(" ## ", Dialogs))
        ' Wraps the failure as the inner exception, so its original stack trace is kept.
        If Failure IsNot Nothing Then Throw New Exception(Failure.Message, Failure)
    End Sub

    ''' <summary>Caption and text of a window (Mono's MessageBox draws its text itself).</summary>
    Private Shared Function Describe(Window As Form) As String
        ' Window.Text is the caption. On forms without a private "msgbox_text" field, GetField
        ' returns Nothing and only the caption is returned, as in "Confirm? | Delete Product:
        ' Product P…" versus a plain caption.
        Dim Parts As New List(Of String) From {Window.Text}
        Dim MonoText = Window.GetType.GetField("msgbox_text", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        If MonoText IsNot Nothing Then Parts.Add(CStr(MonoText.GetValue(Window)))
        Return String.Join(" | ", Parts)
    End Function
End Class
