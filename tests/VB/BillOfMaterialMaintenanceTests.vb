' Tests for the bill of materials screens, run against the shared test database and driven through
' BomDialogs, which opens each form on its own UI thread and answers any window it opens. Each
' test builds fresh rows with the Sql, Group, Product, Unit and Line helpers, then opens a
' product's bill through OpenProduct or the overview through RunOverview. Queued Answers fill in
' the detail or confirmation window that a button opens, and the test then checks the recorded
' window texts and the rows saved. The constructor must connect and set the admin user before
' anything else runs, and Dispose restores the usage-mode setting that some tests change.
Imports System.Data.SqlClient
Imports System.Reflection
Imports Bill_Of_Material_Maintenance

''' <summary>
''' Jobs of 044_BillOfMaterialMaintenance. The overview (frmBillOfMaterials) is opened as the start
''' opens it and refuses, as no licence is installed; the jobs behind its licence check are driven
''' from the product's bill of materials, opened as the overview opens it (its default instance).
''' </summary>
Public Class BillOfMaterialMaintenanceTests
    Implements IDisposable

    ''' <summary>
    ''' Key of the usage-mode row in tblSETTINGS, used as it stands by the read, the restore and
    ''' SetUsageMode.
    ''' </summary>
    Private Const UsageMode As String = "Production_Raw_Materual_Usage_Mode"
    ''' <summary>
    ''' The setting's value before the test: Nothing when the row is missing, DBNull when the row
    ''' holds a null.
    ''' </summary>
    Private ReadOnly UsageModeBefore As Object

    ''' <summary>The overview sets the user its forms read; the usage mode is the seed's (by order: a bill by units may be kept).</summary>
    Public Sub New()
        ' Must come first, because Sql and every DalviTra object read the connection this sets up.
        TestDatabase.Connect()
        ' The forms read this shared user, so every save in these tests is expected to be made by
        ' the admin, as NewPackagingIsSavedWithItsUnit checks through LastModifiedBy.
        frmBillOfMaterials.CurrentUser = Admin()
        UsageModeBefore = Sql("SELECT Value FROM tblSETTINGS WHERE Setting = @p0", UsageMode)
    End Sub

    ''' <summary>A test that changes the setting (shared with the other parts' tests) has it put back as it was.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        ' A missing row and a null value both become Nothing, which SetUsageMode turns into a
        ' DELETE, so a setting that was absent before the test is absent again afterwards.
        SetUsageMode(If(UsageModeBefore Is Nothing OrElse IsDBNull(UsageModeBefore), Nothing, CStr(UsageModeBefore)))
    End Sub

    Private Shared Function Text(Name As String) As String
        ' Reads the screens' own resource strings for the current UI culture, so the expected
        ' message texts follow whatever the screens show rather than copies kept in the tests.
        Return New Resources.ResourceManager("Bill_Of_Material_Maintenance.Strings", GetType(frmBillOfMaterials).Assembly).GetString(Name)
    End Function

    Private Shared Function Admin() As DalviTra.User
        ' A new User for the admin name on each call; tests compare only its ID.
        Return New DalviTra.User(TestDatabase.AdminUsername)
    End Function

    ''' <summary>Runs SQL against the test database; values are passed as @p0, @p1, ...</summary>
    Private Shared Function Sql(Statement As String, ParamArray Values() As Object) As Object
        ' A fresh connection for each statement, closed by Using, so no test leaves a connection
        ' or transaction open.
        Using Connection As New SqlConnection(DalviTra.Database_Connection.ConnectionString)
            Using Command As New SqlCommand(Statement, Connection)
                For i As Integer = 0 To Values.Length - 1
                    ' Values bind by position: the first value is @p0, the second @p1, and so on,
                    ' and a name may be used twice, as in Group and SetUsageMode.
                    Command.Parameters.AddWithValue("@p" & i, Values(i))
                Next
                Connection.Open()
                ' Returns the first column of the first row, or Nothing when the statement returns
                ' no rows; callers cast it with CType, CDec or CLng.
                Return Command.ExecuteScalar()
            End Using
        End Using
    End Function

    Private Shared Sub SetUsageMode(Mode As String)
        If Mode Is Nothing Then
            ' Nothing removes the row, so the "no usage mode" case differs from an empty value.
            Sql("DELETE FROM tblSETTINGS WHERE Setting = @p0", UsageMode)
        Else
            ' Inserts the setting, or replaces the value of the row already keyed by Setting.
            Sql("INSERT INTO tblSETTINGS (Setting, Value) VALUES (@p0, @p1) ON CONFLICT (Setting) DO UPDATE SET Value = @p1", UsageMode, Mode)
        End If
    End Sub

    Private Shared Function Unique() As String
        ' The first 8 of the 32 hexadecimal digits of a new GUID, upper-cased, so codes and names
        ' made by one run differ from the rows left in the shared database by earlier runs.
        Return Guid.NewGuid.ToString("N").Substring(0, 8).ToUpper
    End Function

    ''' <summary>A unit of measure of the given type and name (made once), as the screens look it up.</summary>
    Private Shared Function Unit(Name As String, Type As String) As Guid
        ' Inserts only when no row of that name and type exists yet, so every test that asks for
        ' "Each" or "Kg(s)" shares a single row.
        Sql("INSERT INTO tblPRODUCT_UOM (Name, Type) SELECT @p0, @p1 WHERE NOT EXISTS (SELECT 1 FROM tblPRODUCT_UOM WHERE Name = @p0 AND Type = @p1)", Name, Type)
        ' The ID is then looked up through the same DalviTra list the screens use, taking the
        ' first row whose Name matches.
        Return CType(DalviTra.Unit_Of_Measure.List(Type).Select("Name = '" & Name & "'")(0)("ID"), Guid)
    End Function

    Private Shared Function Group(Name As String, Optional Packaging As Boolean = False) As Guid
        ' @p2 fills both RawMaterial and Produce, so a packaging group is neither, while an
        ' ordinary group is both; for example Group("Trays", Packaging:=True) stores RawMaterial
        ' False, Packaging True, Produce False.
        Return CType(Sql("INSERT INTO tblPRODUCT_GROUP (GroupCode, Name, RawMaterial, Packaging, Produce) VALUES (@p0, @p1, @p2, @p3, @p2) RETURNING ID",
                         Unique(), Name & " " & Unique(), Not Packaging, Packaging), Guid)
    End Function

    Private Shared Function Product(Name As String, InGroup As Guid, Optional Finished As Boolean = False, Optional ByPercentage As Boolean = True,
                                    Optional Units As Decimal = 1, Optional UnitOfMeasure As Guid = Nothing, Optional Produce As Boolean = True) As Guid
        ' RawMaterial is set only for a produced item that is not finished: Product("Punnet", Raw,
        ' Finished:=True) stores RawMaterial False, Finished True, Produce True and BOMPercentage
        ' True, while a Tray with Produce:=False stores all three flags False.
        Return CType(Sql("INSERT INTO tblPRODUCT (ProductCode, Name, ProductGroup, Units, UnitOfMeasure, RawMaterial, Finished, Produce, BOMPercentage, LastModifiedBy) " &
                         "VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9) RETURNING ID",
                         Unique(), Name & " " & Unique(), InGroup, Units, If(UnitOfMeasure = Guid.Empty, Unit("Kg(s)", "Produce"), UnitOfMeasure),
                         Produce AndAlso Not Finished, Finished, Produce, ByPercentage, Admin().ID), Guid)
    End Function

    Private Shared Function Line(ForProduct As Guid, InGroup As Guid, Material As Guid, Percentage As Decimal, Optional Units As Decimal = 0) As Guid
        ' The line is saved through the library's Bill_Of_Material object rather than plain SQL,
        ' so the row is written in the form the screens read; its ID is read back after Save.
        Dim BOM As New DalviTra.Bill_Of_Material With {.Product = ForProduct, .ProductGroup = InGroup, .Material = Material,
                                                      .ProducePercentage = Percentage, .Units = Units, .LastModifiedBy = Admin().ID}
        BOM.Save()
        Return BOM.ID
    End Function

    Private Shared Function Find(Of T As Control)(Window As Form, Name As String) As T
        ' Searches every nested control; Single fails the test when the name is missing or appears
        ' more than once.
        Return DirectCast(Window.Controls.Find(Name, True).Single(), T)
    End Function

    Private Shared Function Column(Window As Form, Grid As String, Name As String) As List(Of String)
        ' Returns the cell texts in grid row order, with Nothing and DBNull turned into empty
        ' strings by Convert.ToString.
        Return Find(Of DataGridView)(Window, Grid).Rows.Cast(Of DataGridViewRow).Select(Function(Row) Convert.ToString(Row.Cells(Name).Value)).ToList()
    End Function

    Private Shared Function NameOf_(ID As Guid) As String
        ' Names carry a Unique suffix, so expected values are read back from the stored row.
        Return CStr(Sql("SELECT Name FROM tblPRODUCT WHERE ID = @p0", ID))
    End Function

    ''' <summary>Makes the row whose column Name holds Value the grid's current row.</summary>
    Private Shared Sub Pick(Window As Form, Grid As String, Name As String, Value As String)
        Dim View = Find(Of DataGridView)(Window, Grid)
        ' The grid's current cell has to be a visible one, so the first visible cell of the single
        ' matching row is taken; no match or several matches fail the test.
        View.CurrentCell = View.Rows.Cast(Of DataGridViewRow).Single(Function(Row) Convert.ToString(Row.Cells(Name).Value) = Value).Cells.Cast(Of DataGridViewCell).First(Function(Cell) Cell.Visible)
    End Sub

    ''' <summary>Opens a product's bill of materials as the overview's Materials button does.</summary>
    Private Shared Sub OpenProduct(Dialogs As BomDialogs, ProductID As Guid, Drive As Action(Of Form))
        Dialogs.Run(Function()
                        ' The screen's default form instances live on My.MyProject.Forms, which is
                        ' not public, so reflection is used to reach the same
                        ' frmBillOfMaterialProduct instance that the overview opens.
                        Dim MyProject As Type = GetType(frmBillOfMaterials).Assembly.GetType("Bill_Of_Material_Maintenance.My.MyProject")
                        Dim Forms As Object = MyProject.GetProperty("Forms", BindingFlags.Static Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(Nothing)
                        ' Reading the property hands back the default instance of
                        ' frmBillOfMaterialProduct.
                        Return DirectCast(Forms.GetType.GetProperty("frmBillOfMaterialProduct").GetValue(Forms), Form)
                    End Function,
                    Sub(Window) DirectCast(Window, frmBillOfMaterialProduct).ShowDialog(ProductID),
                    Drive, Modal:=True)
    End Sub

    ''' <summary>Fills the raw-material details and saves them.</summary>
    Private Shared Sub SaveDetails(Details As Form, InGroup As Guid, Material As Guid, Optional Amount As Decimal = 0, Optional ByUnits As Boolean = False)
        ' Guid.Empty and a zero amount mean "leave as the form set it", so a test can change only
        ' the fields it cares about; the fields are set in order, group, then material, then
        ' amount, and only then is Save pressed.
        If InGroup <> Guid.Empty Then Find(Of ComboBox)(Details, "cboProductGroup").SelectedValue = InGroup
        If Material <> Guid.Empty Then Find(Of ComboBox)(Details, "cboMaterial").SelectedValue = Material
        ' ByUnits picks the units box, otherwise the percentage box is used.
        If Amount <> 0 Then Find(Of NumericUpDown)(Details, If(ByUnits, "numProduceUnits", "numProducePercentage")).Value = Amount
        ModalDialogs.Press(Details, "cmdSave")
    End Sub

    ''' <summary>A finished product by percentage in a raw-material group, with two raw materials of that group.</summary>
    Private Class Fixture
        ''' <summary>
        ''' Fields initialise in declaration order, so the group exists before the three products
        ''' placed in it; each Fixture makes new rows, so one test's bill lines never appear in
        ''' another's.
        ''' </summary>
        Public ReadOnly Raw As Guid = Group("Strawberries")
        Public ReadOnly Finished As Guid = Product("Punnet", Raw, Finished:=True)
        Public ReadOnly Elsanta As Guid = Product("Elsanta", Raw)
        Public ReadOnly Sonata As Guid = Product("Sonata", Raw)
    End Class

    <Fact>
    Public Sub OverviewRefusesWithoutALicence()
        ' Set only when the overview's Shown event runs Drive, so False means the form never
        ' appeared.
        Dim StayedOpen As Boolean
        Dim Dialogs As New BomDialogs()
        Dialogs.RunOverview(Admin(), Sub(Window)
                                         StayedOpen = True
                                         Window.Close()
                                     End Sub)

        ' Exactly one window, the licence message, is expected; with no answers queued, Run closes
        ' it.
        Assert.Equal({Text("License_Caption") & " | " & Text("License_Body")}, Dialogs.Dialogs)
        Assert.False(StayedOpen)
    End Sub

    <Fact>
    Public Sub OverviewRefusesAUserWithoutAdminOrProduction()
        Dim Username As String = "Sales." & Unique()
        ' A new user holding only the Sales role.
        Dim ID As Guid = CType(Sql("INSERT INTO tblUSERS (Username, Name) VALUES (@p0, 'Sales Clerk') RETURNING ID", Username), Guid)
        ' The column name user is quoted because it is a reserved word in SQL.
        Sql("INSERT INTO tblUSER_ROLES (""user"", Role) SELECT @p0, ID FROM tblROLES WHERE Role = 'Sales'", ID)
        Dim Dialogs As New BomDialogs()
        Dialogs.RunOverview(New DalviTra.User(Username), Sub(Window) Window.Close())

        ' Only the first recorded window is checked, the security message.
        Assert.Equal(Text("Security_Check_Caption") & " | " & Text("Security_Check_Body"), Dialogs.Dialogs(0))
    End Sub

    <Fact>
    Public Sub OverviewRefusesWithoutAUser()
        Dim Dialogs As New BomDialogs()
        ' With no user at all, the first window expected is the startup security message instead.
        Dialogs.RunOverview(Nothing, Sub(Window) Window.Close())

        Assert.Equal(Text("Security_Startup_Caption") & " | " & Text("Security_Startup_Body"), Dialogs.Dialogs(0))
    End Sub

    <Fact>
    Public Sub ProductShowsItsRawMaterialsAndPackagingAndTheSearchFiltersThem()
        Dim F As New Fixture()
        Line(F.Finished, F.Raw, F.Elsanta, 60)
        ' A line with no material; the grid is expected to list it as "ANY", sorted before the
        ' named material.
        Line(F.Finished, F.Raw, Guid.Empty, 40)
        Dim Trays As Guid = Group("Trays", Packaging:=True)
        Dim Tray As Guid = Product("Tray", Trays, Produce:=False, UnitOfMeasure:=Unit("Each", "Packaging"))
        Dim Packaging As New DalviTra.Bill_Of_Material_Packaging With {.Product = F.Finished, .Packaging = Tray, .Quantity = 2, .Active = True, .LastModifiedBy = Admin().ID}
        Packaging.Save()
        Dim Title As String = Nothing
        Dim Materials, Shares, PackagingNames, Found, FoundPackaging As New List(Of String)
        Dim Dialogs As New BomDialogs()
        OpenProduct(Dialogs, F.Finished, Sub(Window)
                                             Title = Find(Of Label)(Window, "lblProduct").Text
                                             Materials.AddRange(Column(Window, "dgMaterials", "Product Name"))
                                             ' The shares come back in the same row order as the
                                             ' names: 40 for "ANY", then 60 for Elsanta.
                                             Shares.AddRange(Column(Window, "dgMaterials", "Produce %"))
                                             PackagingNames.AddRange(Column(Window, "dgPackaging", "Name"))
                                             ' The search text "ANY" is expected to keep only the
                                             ' "ANY" material row and to leave no packaging rows.
                                             ModalDialogs.Type(Window, "txtSearch", "ANY")
                                             ModalDialogs.Press(Window, "cmdSearch")
                                             Found.AddRange(Column(Window, "dgMaterials", "Product Name"))
                                             FoundPackaging.AddRange(Column(Window, "dgPackaging", "Name"))
                                             Window.Close()
                                         End Sub)

        ' No other window may open while the bill is viewed and searched.
        Assert.Empty(Dialogs.Dialogs)
        Assert.Equal(NameOf_(F.Finished), Title)
        Assert.Equal({"ANY", NameOf_(F.Elsanta)}, Materials)
        ' The grid shows shares as text formatted for the current culture, so they are parsed with
        ' that culture before being compared as decimals.
        Assert.Equal({40D, 60D}, Shares.Select(Function(Share) Decimal.Parse(Share, Globalization.CultureInfo.CurrentCulture)))
        Assert.Equal({NameOf_(Tray)}, PackagingNames)
        Assert.Equal({"ANY"}, Found)
        Assert.Empty(FoundPackaging)
    End Sub

    <Fact>
    Public Sub NewRawMaterialTakesTheShareLeftAndIsSaved()
        Dim F As New Fixture()
        Line(F.Finished, F.Raw, F.Elsanta, 60)
        Dim Offered As Decimal
        Dim Materials As New List(Of String)
        Dim Dialogs As New BomDialogs()
        ' Queued before the bill opens, so it is ready for the details window that cmdNew opens;
        ' Drive waits inside that window's modal loop while the answer runs from Run's timer.
        Dialogs.Answers.Enqueue(Sub(Details)
                                    Find(Of ComboBox)(Details, "cboProductGroup").SelectedValue = F.Raw
                                    ' With 60 already allocated, the details window is expected to
                                    ' offer the 40 left over.
                                    Offered = Find(Of NumericUpDown)(Details, "numProducePercentage").Value
                                    SaveDetails(Details, Guid.Empty, F.Sonata)
                                End Sub)
        OpenProduct(Dialogs, F.Finished, Sub(Window)
                                             ModalDialogs.Press(Window, "cmdNew")
                                             Materials.AddRange(Column(Window, "dgMaterials", "Product Name"))
                                             Window.Close()
                                         End Sub)

        Assert.Single(Dialogs.Dialogs)
        Assert.Contains("Percentage Split", Dialogs.Dialogs(0))
        ' 100 - 60 = 40 is both the share offered and the share saved for Sonata.
        Assert.Equal(40D, Offered)
        Assert.Equal({NameOf_(F.Elsanta), NameOf_(F.Sonata)}, Materials)
        Assert.Equal(40D, CDec(Sql("SELECT ProducePercentage FROM tblBOM WHERE Product = @p0 AND Material = @p1", F.Finished, F.Sonata)))
    End Sub

    <Fact>
    Public Sub EditedRawMaterialKeepsItsProductAndIsSaved()
        Dim F As New Fixture()
        Dim ID As Guid = Line(F.Finished, F.Raw, F.Elsanta, 60)
        Line(F.Finished, F.Raw, F.Sonata, 40)
        Dim Shown As Decimal
        Dim Dialogs As New BomDialogs()
        Dialogs.Answers.Enqueue(Sub(Details)
                                    ' Read before anything changes, so it shows what the window
                                    ' loaded from the seeded line (60).
                                    Shown = Find(Of NumericUpDown)(Details, "numProducePercentage").Value
                                    SaveDetails(Details, Guid.Empty, Guid.Empty, 55)
                                End Sub)
        OpenProduct(Dialogs, F.Finished, Sub(Window)
                                             ' The line to edit is chosen by its ID column, so
                                             ' cmdEdit acts on Elsanta rather than on the first
                                             ' row.
                                             Pick(Window, "dgMaterials", "ID", ID.ToString)
                                             ModalDialogs.Press(Window, "cmdEdit")
                                             Window.Close()
                                         End Sub)

        Assert.Single(Dialogs.Dialogs)
        Assert.Contains(NameOf_(F.Finished), Dialogs.Dialogs(0))
        Assert.Equal(60D, Shown)
        Dim Saved As New DalviTra.Bill_Of_Material(ID)
        ' The test expects the 55 entered to be read back as 0.55, and the material and product of
        ' the line to stay unchanged.
        Assert.Equal(0.55D, Saved.ProducePercentage)
        Assert.Equal(F.Elsanta, Saved.Material)
        Assert.Equal(F.Finished, CType(Sql("SELECT Product FROM tblBOM WHERE ID = @p0", ID), Guid))
    End Sub

    <Fact>
    Public Sub RawMaterialByUnitsIsEnteredInGramsForAKgProduct()
        Dim F As New Fixture()
        ' A finished product of one Kg(s) unit, whose bill is kept by units rather than by
        ' percentage.
        Dim Bag As Guid = Product("Bag", F.Raw, Finished:=True, ByPercentage:=False, Units:=1)
        Dim Dialogs As New BomDialogs()
        Dialogs.Answers.Enqueue(Sub(Details) SaveDetails(Details, F.Raw, F.Elsanta, 250, ByUnits:=True))
        OpenProduct(Dialogs, Bag, Sub(Window)
                                      ModalDialogs.Press(Window, "cmdNew")
                                      Window.Close()
                                  End Sub)

        Assert.Single(Dialogs.Dialogs)
        Assert.Contains("By Units", Dialogs.Dialogs(0))
        ' 250 grams entered for a Kg product are expected to be stored as 250 / 1000 = 0.25.
        Assert.Equal(0.25D, CDec(Sql("SELECT Units FROM tblBOM WHERE Product = @p0 AND Material = @p1", Bag, F.Elsanta)))
    End Sub

    <Fact>
    Public Sub DeletedRawMaterialGoesOnlyWhenConfirmed()
        Dim F As New Fixture()
        Dim ID As Guid = Line(F.Finished, F.Raw, F.Elsanta, 100)
        Dim Dialogs As New BomDialogs()
        ' The first Delete is answered No and the second Yes; setting DialogResult on a modal form
        ' closes it with that result.
        Dialogs.Answers.Enqueue(Sub(Box) Box.DialogResult = DialogResult.No)
        Dialogs.Answers.Enqueue(Sub(Box) Box.DialogResult = DialogResult.Yes)
        Dim AfterNo, AfterYes As New List(Of String)
        OpenProduct(Dialogs, F.Finished, Sub(Window)
                                             ModalDialogs.Press(Window, "cmdDelete")
                                             AfterNo.AddRange(Column(Window, "dgMaterials", "Product Name"))
                                             ModalDialogs.Press(Window, "cmdDelete")
                                             AfterYes.AddRange(Column(Window, "dgMaterials", "Product Name"))
                                             Window.Close()
                                         End Sub)

        Dim Question As String = Text("Delete_BOM_Caption") & " | " & String.Format(Text("Delete_BOM_Body"), NameOf_(F.Elsanta))
        ' Both presses are expected to ask the same question, naming the material being deleted.
        Assert.Equal({Question, Question}, Dialogs.Dialogs)
        Assert.Equal({NameOf_(F.Elsanta)}, AfterNo)
        Assert.Empty(AfterYes)
        Assert.Equal(0L, CLng(Sql("SELECT count(*) FROM tblBOM WHERE ID = @p0", ID)))
    End Sub

    <Fact>
    Public Sub NewPackagingIsSavedWithItsUnit()
        Dim F As New Fixture()
        Dim Trays As Guid = Group("Trays", Packaging:=True)
        Dim Each_ As Guid = Unit("Each", "Packaging")
        Dim Tray As Guid = Product("Tray", Trays, Produce:=False, UnitOfMeasure:=Each_)
        Dim UnitShown As String = Nothing
        Dim Listed As New List(Of String)
        Dim Dialogs As New BomDialogs()
        Dialogs.Answers.Enqueue(Sub(Packaging)
                                    ' The packaging group is chosen before the item, and the unit
                                    ' label is then read for the item chosen.
                                    Find(Of ComboBox)(Packaging, "cboPackaing_Groups").SelectedValue = Trays
                                    Find(Of ComboBox)(Packaging, "cboPackaging").SelectedValue = Tray
                                    UnitShown = Find(Of Label)(Packaging, "lblUom").Text
                                    Find(Of NumericUpDown)(Packaging, "numQty").Value = 3
                                    Find(Of CheckBox)(Packaging, "chkActive").Checked = True
                                    ModalDialogs.Press(Packaging, "cmdSave")
                                End Sub)
        OpenProduct(Dialogs, F.Finished, Sub(Window)
                                             ModalDialogs.Press(Window, "cmdNewPackaging")
                                             Listed.AddRange(Column(Window, "dgPackaging", "Name"))
                                             Window.Close()
                                         End Sub)

        Assert.Single(Dialogs.Dialogs)
        Assert.Contains("New Packaging", Dialogs.Dialogs(0))
        ' The label is expected to show the name of the item's unit, "Each".
        Assert.Equal("Each", UnitShown)
        Assert.Equal({NameOf_(Tray)}, Listed)
        Dim ID As Guid = CType(Sql("SELECT ID FROM tblBILL_OF_MATERIAL_PACKAGING WHERE Product = @p0 AND Packaging = @p1", F.Finished, Tray), Guid)
        Dim Saved As New DalviTra.Bill_Of_Material_Packaging(ID)
        Assert.Equal(3D, Saved.Quantity)
        Assert.True(Saved.Active)
        ' Saved by the admin that the constructor set as the forms' current user.
        Assert.Equal(Admin().ID, Saved.LastModifiedBy)
    End Sub

    <Fact>
    Public Sub EditedPackagingIsSaved()
        Dim F As New Fixture()
        Dim Trays As Guid = Group("Trays", Packaging:=True)
        Dim Tray As Guid = Product("Tray", Trays, Produce:=False, UnitOfMeasure:=Unit("Each", "Packaging"))
        Dim Packaging As New DalviTra.Bill_Of_Material_Packaging With {.Product = F.Finished, .Packaging = Tray, .Quantity = 2, .Active = True, .LastModifiedBy = Admin().ID}
        Packaging.Save()
        Dim ShownQuantity As Decimal
        Dim ShownPackaging As Object = Nothing
        Dim Dialogs As New BomDialogs()
        Dialogs.Answers.Enqueue(Sub(Window)
                                    ' Read before the edit, to check that the window loaded the
                                    ' saved quantity (2) and the saved item.
                                    ShownQuantity = Find(Of NumericUpDown)(Window, "numQty").Value
                                    ShownPackaging = Find(Of ComboBox)(Window, "cboPackaging").SelectedValue
                                    Find(Of NumericUpDown)(Window, "numQty").Value = 6
                                    Find(Of CheckBox)(Window, "chkActive").Checked = False
                                    ModalDialogs.Press(Window, "cmdSave")
                                End Sub)
        OpenProduct(Dialogs, F.Finished, Sub(Window)
                                             ' The only packaging line is current, so
                                             ' cmdEditPackaging opens that line.
                                             ModalDialogs.Press(Window, "cmdEditPackaging")
                                             Window.Close()
                                         End Sub)

        Assert.Single(Dialogs.Dialogs)
        Assert.Contains(NameOf_(Tray), Dialogs.Dialogs(0))
        Assert.Equal(2D, ShownQuantity)
        Assert.Equal(Tray, ShownPackaging)
        Dim Saved As New DalviTra.Bill_Of_Material_Packaging(Packaging.ID)
        Assert.Equal(6D, Saved.Quantity)
        Assert.False(Saved.Active)
    End Sub

    <Fact>
    Public Sub DeletedPackagingGoesOnlyWhenConfirmed()
        Dim F As New Fixture()
        Dim Trays As Guid = Group("Trays", Packaging:=True)
        Dim Tray As Guid = Product("Tray", Trays, Produce:=False, UnitOfMeasure:=Unit("Each", "Packaging"))
        Dim Packaging As New DalviTra.Bill_Of_Material_Packaging With {.Product = F.Finished, .Packaging = Tray, .Quantity = 2, .Active = True, .LastModifiedBy = Admin().ID}
        Packaging.Save()
        Dim Dialogs As New BomDialogs()
        ' As with the raw-material delete, No is expected to keep the line and Yes to remove it.
        Dialogs.Answers.Enqueue(Sub(Box) Box.DialogResult = DialogResult.No)
        Dialogs.Answers.Enqueue(Sub(Box) Box.DialogResult = DialogResult.Yes)
        Dim AfterNo, AfterYes As New List(Of String)
        OpenProduct(Dialogs, F.Finished, Sub(Window)
                                             ModalDialogs.Press(Window, "cmdDelete_Packaging")
                                             AfterNo.AddRange(Column(Window, "dgPackaging", "Name"))
                                             ModalDialogs.Press(Window, "cmdDelete_Packaging")
                                             AfterYes.AddRange(Column(Window, "dgPackaging", "Name"))
                                             Window.Close()
                                         End Sub)

        Dim Question As String = Text("Delete_Packaging_BOM_Caption") & " | " & String.Format(Text("Delete_Packaging_BOM_Body"), NameOf_(Tray))
        Assert.Equal({Question, Question}, Dialogs.Dialogs)
        Assert.Equal({NameOf_(Tray)}, AfterNo)
        Assert.Empty(AfterYes)
        Assert.Equal(0L, CLng(Sql("SELECT count(*) FROM tblBILL_OF_MATERIAL_PACKAGING WHERE ID = @p0", Packaging.ID)))
    End Sub

    <Fact>
    Public Sub RawMaterialAlreadyInTheBillIsRefused()
        Dim F As New Fixture()
        Line(F.Finished, F.Raw, F.Elsanta, 50)
        Dim StillOpen As Boolean
        Dim Dialogs As New BomDialogs()
        Dialogs.Answers.Enqueue(Sub(Details)
                                    SaveDetails(Details, F.Raw, F.Elsanta)
                                    ' Read after the refused save: the details window is expected
                                    ' to stay open, and the answer then closes it.
                                    StillOpen = Details.Visible
                                    Details.Close()
                                End Sub)
        OpenProduct(Dialogs, F.Finished, Sub(Window)
                                             ModalDialogs.Press(Window, "cmdNew")
                                             Window.Close()
                                         End Sub)

        ' Two windows are expected: the details window, then the duplicate message, which Run
        ' closes because no answer is left.
        Assert.Equal(2, Dialogs.Dialogs.Count)
        Assert.Equal(Text("Duplicate_Record_Caption") & " | " & Text("Duplicate_Record_Body"), Dialogs.Dialogs(1))
        Assert.True(StillOpen)
        ' Only the seeded line remains.
        Assert.Equal(1L, CLng(Sql("SELECT count(*) FROM tblBOM WHERE Product = @p0", F.Finished)))
    End Sub

    <Fact>
    Public Sub NoNewRawMaterialOnceTheBillIsFullyAllocated()
        Dim F As New Fixture()
        ' 100 allocated, so nothing is left to give a new line.
        Line(F.Finished, F.Raw, F.Elsanta, 100)
        Dim Dialogs As New BomDialogs()
        OpenProduct(Dialogs, F.Finished, Sub(Window)
                                             ModalDialogs.Press(Window, "cmdNew")
                                             Window.Close()
                                         End Sub)

        ' Contains is used because the refusal is only required to be among the windows recorded.
        Assert.Contains(Text("BOM_Fully_Allocated_Caption") & " | " & Text("BOM_Fully_Allocated_Body"), Dialogs.Dialogs)
        Assert.Equal(1L, CLng(Sql("SELECT count(*) FROM tblBOM WHERE Product = @p0", F.Finished)))
    End Sub

    <Fact>
    Public Sub BillByUnitsIsRefusedWhenUsageIsNotByOrder()
        ' A mode other than by order; Dispose puts back the seed's value afterwards.
        SetUsageMode("AUTOALLOCATIONBATCH")
        Dim F As New Fixture()
        Dim Bag As Guid = Product("Bag", F.Raw, Finished:=True, ByPercentage:=False)
        Dim Dialogs As New BomDialogs()
        OpenProduct(Dialogs, Bag, Sub(Window)
                                      ModalDialogs.Press(Window, "cmdNew")
                                      Window.Close()
                                  End Sub)

        ' A bill by units is refused under this mode, and no line is written.
        Assert.Contains(Text("Product_BOM_Units_Error_Caption") & " | " & Text("Product_BOM_Units_Error_Body"), Dialogs.Dialogs)
        Assert.Equal(0L, CLng(Sql("SELECT count(*) FROM tblBOM WHERE Product = @p0", Bag)))
    End Sub

    <Fact>
    Public Sub RawMaterialIsRefusedWithoutAUsageMode()
        ' Removes the setting row entirely for this test.
        SetUsageMode(Nothing)
        Dim F As New Fixture()
        Dim Dialogs As New BomDialogs()
        Dialogs.Answers.Enqueue(Sub(Details)
                                    ' A group is chosen but no material, so the second window
                                    ' expected is the no-material message and nothing is saved.
                                    SaveDetails(Details, F.Raw, Guid.Empty)
                                    Details.Close()
                                End Sub)
        OpenProduct(Dialogs, F.Finished, Sub(Window)
                                             ModalDialogs.Press(Window, "cmdNew")
                                             Window.Close()
                                         End Sub)

        Assert.Equal(Text("Material_Title") & " | " & Text("No_Material"), Dialogs.Dialogs(1))
        Assert.Equal(0L, CLng(Sql("SELECT count(*) FROM tblBOM WHERE Product = @p0", F.Finished)))
    End Sub

    <Fact>
    Public Sub PackagingAlreadyInTheBillIsRefused()
        Dim F As New Fixture()
        Dim Trays As Guid = Group("Trays", Packaging:=True)
        Dim Tray As Guid = Product("Tray", Trays, Produce:=False, UnitOfMeasure:=Unit("Each", "Packaging"))
        Dim Packaging As New DalviTra.Bill_Of_Material_Packaging With {.Product = F.Finished, .Packaging = Tray, .Quantity = 2, .Active = True, .LastModifiedBy = Admin().ID}
        Packaging.Save()
        Dim StillOpen As Boolean
        Dim Dialogs As New BomDialogs()
        Dialogs.Answers.Enqueue(Sub(Window)
                                    ' The same group and item as the seeded packaging line, so the
                                    ' save is expected to be refused.
                                    Find(Of ComboBox)(Window, "cboPackaing_Groups").SelectedValue = Trays
                                    Find(Of ComboBox)(Window, "cboPackaging").SelectedValue = Tray
                                    ModalDialogs.Press(Window, "cmdSave")
                                    StillOpen = Window.Visible
                                    Window.Close()
                                End Sub)
        OpenProduct(Dialogs, F.Finished, Sub(Window)
                                             ModalDialogs.Press(Window, "cmdNewPackaging")
                                             Window.Close()
                                         End Sub)

        Assert.Equal(2, Dialogs.Dialogs.Count)
        Assert.True(StillOpen)
        ' Only the start of the message is fixed here: its caption names the save handler, and its
        ' text begins with the duplicate notice.
        Assert.StartsWith("Production_frmBillOfMaterials_Packaging.cmdSave_Click | This record already exists", Dialogs.Dialogs(1))
        Assert.Equal(1L, CLng(Sql("SELECT count(*) FROM tblBILL_OF_MATERIAL_PACKAGING WHERE Product = @p0", F.Finished)))
    End Sub

    <Fact>
    Public Sub PackagingWithoutAnItemIsNotSaved()
        Dim F As New Fixture()
        ' A packaging group with no items in it, so no item can be chosen before Save.
        Dim Empty As Guid = Group("Boxes", Packaging:=True)
        Dim StillOpen As Boolean
        Dim Dialogs As New BomDialogs()
        Dialogs.Answers.Enqueue(Sub(Window)
                                    Find(Of ComboBox)(Window, "cboPackaing_Groups").SelectedValue = Empty
                                    ModalDialogs.Press(Window, "cmdSave")
                                    StillOpen = Window.Visible
                                    Window.Close()
                                End Sub)
        OpenProduct(Dialogs, F.Finished, Sub(Window)
                                             ModalDialogs.Press(Window, "cmdNewPackaging")
                                             Window.Close()
                                         End Sub)

        Assert.Equal(2, Dialogs.Dialogs.Count)
        Assert.True(StillOpen)
        ' Only the caption and separator are checked; the message text that follows is not.
        Assert.StartsWith("Production_frmBillOfMaterials_Packaging.cmdSave_Click | ", Dialogs.Dialogs(1))
        Assert.Equal(0L, CLng(Sql("SELECT count(*) FROM tblBILL_OF_MATERIAL_PACKAGING WHERE Product = @p0", F.Finished)))
    End Sub
End Class

''' <summary>The shared driver (ActionDialogs), with the bill of materials overview opened as the start opens it.</summary>
Friend Class BomDialogs
    Inherits ActionDialogs

    ''' <summary>Opens the overview for a user as the start does (Show).</summary>
    Public Sub RunOverview(User As DalviTra.User, Drive As Action(Of Form))
        ' A new overview instance shown through its Show(User) overload; Modal:=False makes Run
        ' start a message loop on it only if it is still open and visible after Show, so an
        ' overview that refuses and closes itself during Show skips the loop.
        Run(Function() New frmBillOfMaterials(), Sub(Window) DirectCast(Window, frmBillOfMaterials).Show(User), Drive, Modal:=False)
    End Sub
End Class
