' UI tests that drive the Consignments screens on a real test database and check what those
' screens save. Each test builds fresh rows through Setup, tagged with a random code so tests do
' not see each other's data. It then runs one screen through ConsignmentDialogs on a separate STA
' thread. Drivers set the screen's controls and press its buttons. Every message box or other
' window that opens on its own is recorded as "caption | text" in Dialogs and answered from
' Answers. The assertions compare those recorded dialogs and the rows written afterwards, read
' back with Sql, HeaderWith and Lines.
Imports System.Data.SqlClient
Imports System.Reflection
Imports Consignments

''' <summary>
''' Jobs of 068_Consignments. The consignment list (frmConsignments) is opened as the start opens it
''' and refuses, as no licence is installed; the jobs behind its licence check are driven through the
''' forms it opens, as it opens them: the entry screen (its default instance, which the line editor
''' adds new lines to), the line editor, the gang and supplier changes and the tray scan. The price
''' schedules have no check and are opened as the start opens them; the field and plot, preferred
''' customer and packaging check dialogs, which nothing opens, are opened as their ShowDialog asks.
''' </summary>
Public Class ConsignmentsTests

    ''' <summary>
    ''' xUnit creates a new instance of the class for every Fact, so the database connection is made
    ''' before each test.
    ''' </summary>
    Public Sub New()
        TestDatabase.Connect()
    End Sub

    ''' <summary>
    ''' Reads a string from the Consignments assembly's resources under the current UI culture.
    ''' Tests can then expect the same captions and messages the screens show, whatever the
    ''' language.
    ''' </summary>
    Private Shared Function Text(Name As String) As String
        Return New Resources.ResourceManager("Consignments.Strings", GetType(frmConsignments).Assembly).GetString(Name)
    End Function

    ''' <summary>
    ''' Each call builds a new User from the admin username. Nothing is cached, so every ShowDialog
    ''' gets a freshly loaded user.
    ''' </summary>
    Private Shared Function Admin() As DalviTra.User
        Return New DalviTra.User(TestDatabase.AdminUsername)
    End Function

    Private Shared Function Unique() As String
        ' Takes the first eight hex digits of a new GUID, in upper case. Every code, name and
        ' purchase order a test creates is built from this value, so rows from separate tests and
        ' runs do not clash. Example: "3F9A0C1E" gives purchase order "PO 3F9A0C1E".
        Return Guid.NewGuid.ToString("N").Substring(0, 8).ToUpper
    End Function

    ''' <summary>Runs SQL against the test database; values are passed as @p0, @p1, ...</summary>
    Private Shared Function Sql(Statement As String, ParamArray Values() As Object) As Object
        ' Runs against the program's own connection string, which is the one the screens under
        ' test also use.
        Return SqlOn(DalviTra.Database_Connection.ConnectionString, Statement, Values)
    End Function

    ''' <summary>Runs SQL against a database (the program's own or the external Woodstar one).</summary>
    Private Shared Function SqlOn(Database As String, Statement As String, ParamArray Values() As Object) As Object
        Using Connection As New SqlConnection(Database)
            Using Command As New SqlCommand(Statement, Connection)
                For i As Integer = 0 To Values.Length - 1
                    ' A Nothing value is sent as DBNull.Value, because ADO.NET treats a parameter
                    ' whose value is Nothing as not supplied rather than as SQL NULL.
                    Command.Parameters.AddWithValue("@p" & i, If(Values(i), DBNull.Value))
                Next
                Connection.Open()
                ' ExecuteScalar returns the first column of the first row. It returns Nothing when
                ' the statement yields no rows, which HeaderWith and OwnSupplierID rely on.
                Return Command.ExecuteScalar()
            End Using
        End Using
    End Function

    Private Shared Function NewID(Statement As String, ParamArray Values() As Object) As Guid
        ' Appends a RETURNING clause so the insert gives back the new row's ID. The cast fails if
        ' the statement returns no row.
        Return CType(Sql(Statement & " RETURNING ID", Values), Guid)
    End Function

    ''' <summary>
    ''' Looks up a consignment status by its code. Tests use it both to set a header's status and to
    ''' compare against a saved status.
    ''' </summary>
    Private Shared Function StatusID(Code As String) As Guid
        Return New DalviTra.Status(Code, "Consignment").ID
    End Function

    ''' <summary>
    ''' The own supplier the setting OwnSupplier names (made with the setting when the database has
    ''' none), a grower, a vehicle, a product group with a variety, a raw product (20 trays a pallet,
    ''' 20% VAT) and a field of the own supplier with a plot growing the group (and the variety) whose
    ''' reference is harvested from a week ago to a week ahead.
    ''' </summary>
    Private Class Setup
        ''' <summary>
        ''' The fields below are initialised in declaration order, and later ones use earlier ones.
        ''' Code comes first, because every name uses it. OwnSupplier comes before Field, Group
        ''' before Variety, and all of these before Plot. Reordering them would pass empty GUIDs
        ''' into the inserts.
        ''' </summary>
        Public ReadOnly Code As String = Unique()
        ''' <summary>
        ''' This is a Shared lookup, so every Setup in a run shares the one own supplier.
        ''' </summary>
        Public ReadOnly OwnSupplier As Guid = OwnSupplierID()
        Public ReadOnly Grower As Guid = NewID("INSERT INTO tblSUPPLIER (Code, Name, Produce) VALUES (@p0, @p1, true)", "G" & Code, "Grower " & Code)
        Public ReadOnly Vehicle As Guid = NewID("INSERT INTO tblVEHICLE (Registration, Description, LastModifiedBy) VALUES (@p0, 'Lorry', @p1)", "V" & Code, Admin().ID)
        Public ReadOnly Vat As Guid = NewID("INSERT INTO tblVAT (Code, Description, Rate) VALUES (@p0, 'Standard', 20)", "V" & Code)
        Public ReadOnly Group As Guid = NewID("INSERT INTO tblPRODUCT_GROUP (GroupCode, Name) VALUES (@p0, @p1)", Code, "Group " & Code)
        Public ReadOnly Variety As Guid = NewID("INSERT INTO tblVARIETY (Code, Name, ProductGroup) VALUES (@p0, @p1, @p2)", Code, "Variety " & Code, Group)
        Public ReadOnly Product As Guid = NewID("INSERT INTO tblPRODUCT (ProductCode, Name, ProductGroup, RawMaterial, DefaultTraysPerPallet, DefaultVatCode, LastModifiedBy) VALUES (@p0, @p1, @p2, true, 20, @p3, @p4)",
                                                "P" & Code, "Apples " & Code, Group, Vat, Admin().ID)
        Public ReadOnly Field As Guid = NewID("INSERT INTO tblFIELD (Field, Name, Supplier, LastModifiedBy) VALUES (@p0, @p1, @p2, @p3)", "F" & Code, "Field " & Code, OwnSupplier, Admin().ID)
        ''' <summary>
        ''' The main plot grows Group, so it also gets Variety. Its reference is harvested from
        ''' seven days before today to seven days after.
        ''' </summary>
        Public ReadOnly Plot As Guid = NewPlot("", Group, Today.AddDays(-7), Today.AddDays(7))
        ''' <summary>
        ''' Reads back the reference NewPlot just inserted for this plot. Each plot gets exactly one
        ''' reference, so the query finds one row.
        ''' </summary>
        Public ReadOnly PlotReference As Guid = CType(Sql("SELECT ID FROM tblPLOT_REFERENCE WHERE PlotID = @p0", Plot), Guid)

        ''' <summary>A plot of the field growing a group (the variety when it is the group), with a reference harvested between two days.</summary>
        Public Function NewPlot(Prefix As String, PlotGroup As Guid, Earliest As Date, Latest As Date) As Guid
            ' The CObj is needed. Without it, If would type both branches as Guid, and Nothing
            ' would become Guid.Empty rather than a null reference. With it, Sql turns the null
            ' into DBNull, so a plot of another group has no variety. The plot itself runs from a
            ' month before today to a month after.
            Dim ID As Guid = NewID("INSERT INTO tblPLOT (Code, Name, FieldID, ProductGroup, Variety, StartDate, EndDate, LastModifiedBy) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7)",
                                   "PL" & Prefix & Code, "Plot " & Prefix & Code, Field, PlotGroup, If(PlotGroup = Group, CObj(Variety), Nothing),
                                   Today.AddMonths(-1), Today.AddMonths(1), Admin().ID)
            ' The reference name is "Reference " plus the prefix and code. The out-of-harvest QA
            ' log note is expected to contain this name.
            NewID("INSERT INTO tblPLOT_REFERENCE (PlotID, Reference, Name, EarliestHarvestDate, LatestHarvestDate, LastModifiedBy) VALUES (@p0, @p1, @p2, @p3, @p4, @p5)",
                  ID, "R" & Prefix & Code, "Reference " & Prefix & Code, Earliest, Latest, Admin().ID)
            Return ID
        End Function

        Private Shared Function OwnSupplierID() As Guid
            ' Reads the setting that names the own supplier. It is stored as the supplier ID in
            ' text form, hence New Guid(CStr(...)).
            Dim Setting As Object = Sql("SELECT Value FROM tblSETTINGS WHERE Setting = 'OwnSupplier'")
            If Setting IsNot Nothing Then Return New Guid(CStr(Setting))
            ' The supplier is only created when no setting exists. The setting is then written, so
            ' later Setups and the screens find the same supplier.
            Dim ID As Guid = NewID("INSERT INTO tblSUPPLIER (Code, Name, Produce) VALUES (@p0, 'Home Farm', true)", "OWN" & Unique())
            Sql("INSERT INTO tblSETTINGS (Setting, Value) VALUES ('OwnSupplier', @p0)", ID.ToString)
            Return ID
        End Function

        ''' <summary>A saved consignment of a supplier (NEW unless given) with a line of 40 trays of the product.</summary>
        Public Function Consignment(Supplier As Guid, Optional Status As String = "NEW", Optional Gang As Guid = Nothing) As DalviTra.Consignment
            ' ".OwnSupplier = Supplier = OwnSupplier" assigns the result of a comparison. The flag
            ' is True only when the header's supplier is the shared own supplier.
            Dim Header As New DalviTra.Consignment With {.OrderDate = Today, .ExpectedDate = Today, .Supplier = Supplier, .Vehicle = Vehicle,
                                                         .CreatedBy = Admin().ID, .ModifiedBy = Admin().ID, .PurchaseOrder = "PO " & Code,
                                                         .OwnSupplier = Supplier = OwnSupplier, .Gang = Gang}
            Header.Save()
            ' The header is saved as NEW first and then saved again with the other status. A
            ' header given another status is therefore updated after it exists, rather than
            ' inserted with that status.
            If Status <> "NEW" Then
                Header.Status = StatusID(Status)
                Header.Save()
            End If
            ' Reloads the header by ID, so callers work with what the database holds, including
            ' the consignment number it assigned.
            Return New DalviTra.Consignment(Header.ID)
        End Function

        Public Function Line(Header As DalviTra.Consignment) As DalviTra.Consignment_Detail
            ' The values are consistent: 40 trays at 2 give a line value of 80. VAT at the
            ' product's 20% is 16, and the total is 96. Tests that change quantity or price expect
            ' the values worked out again from this base.
            Dim Detail As New DalviTra.Consignment_Detail With {.HeaderID = Header.ID, .ProductID = Product, .ProductGroupID = Group, .Quantity = 40,
                                                                .TraysPerPallet = 20, .UnitPrice = 2D, .LineValue = 80D, .Vat = 16D, .TotalValue = 96D,
                                                                .Comments = "", .PalletMinimumDate = Today, .PalletMaximumDate = Today,
                                                                .CreatedBy = Admin().ID, .LastModifiedBy = Admin().ID}
            ' Only own-supply lines carry field, plot, reference and variety. Grower lines leave
            ' them empty.
            If Header.OwnSupplier Then
                Detail.FieldID = Field : Detail.PlotID = Plot : Detail.PlotRefID = PlotReference : Detail.Variety = Variety
            End If
            Detail.Save()
            Return New DalviTra.Consignment_Detail(Detail.ID)
        End Function

        ''' <summary>A pallet of the product received on a line.</summary>
        Public Function Pallet(Line As DalviTra.Consignment_Detail, Status As String, Optional Used As Boolean = False) As Guid
            ' Every pallet starts with 20 trays. A used pallet has 12 left, which is how "used"
            ' shows against the original 20. Every pallet is given GREEN QA status and booked in
            ' now.
            Return NewID("INSERT INTO tblPALLET (Product, OriginalQuanity, CurrentQuantity, Status, QAStatus, ConsignmentHeader, ConsignmentLine, BookedInDate, LastModifiedBy) VALUES (@p0, 20, @p1, @p2, @p3, @p4, @p5, @p6, @p7)",
                         Product, If(Used, 12, 20), New DalviTra.Status(Status, "Pallet").ID, New DalviTra.Status("GREEN", "QA_RAG").ID, Line.HeaderID, Line.ID, Now, Admin().ID)
        End Function
    End Class

    Private Shared Function Find(Of T As Control)(Window As Form, Name As String) As T
        ' Searches all nested containers. Single throws when no control, or more than one, has the
        ' name, so a renamed control fails the test at once.
        Return DirectCast(Window.Controls.Find(Name, True).Single(), T)
    End Function

    ''' <summary>Chooses a value in a combo as the user does, raising its change even when the list came up on it.</summary>
    Private Shared Sub Pick(Window As Form, ComboName As String, Value As Object)
        Dim Combo As ComboBox = Find(Of ComboBox)(Window, ComboName)
        ' Setting SelectedValue to the value already selected raises no change event. So the
        ' selection is first moved elsewhere: to index 1 when at 0, to 0 otherwise, and to -1 when
        ' the list has fewer than two items. The next line then brings the value back and fires
        ' the screen's handlers. Example: a combo showing its first item moves to the second, then
        ' returns to the first.
        If Value.Equals(Combo.SelectedValue) Then Combo.SelectedIndex = If(Combo.Items.Count < 2, -1, If(Combo.SelectedIndex = 0, 1, 0))
        Combo.SelectedValue = Value
    End Sub

    Private Shared Function Column(Window As Form, GridName As String, ColumnName As String) As List(Of String)
        ' Reads one column of every grid row as text. Convert.ToString turns Nothing or DBNull
        ' into an empty string rather than throwing.
        Return Find(Of DataGridView)(Window, GridName).Rows.Cast(Of DataGridViewRow).Select(Function(Row) Convert.ToString(Row.Cells(ColumnName).Value)).ToList()
    End Function

    ''' <summary>
    ''' The screen's default instance, as the list and the line editor reach it (My.Forms); it must be
    ''' asked for on the thread that shows it.
    ''' </summary>
    Private Shared Function DefaultInstance(Of T As Form)() As T
        ' Reaches the Visual Basic My.Forms object of the Consignments assembly by reflection. The
        ' property is looked up whether it is public or not.
        Dim MyProject As Type = GetType(frmConsignments).Assembly.GetType("Consignments.My.MyProject")
        Dim Forms As Object = MyProject.GetProperty("Forms", BindingFlags.Static Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(Nothing)
        ' My.Forms exposes one property per form, named after the form's type. Reading that
        ' property gives the default instance the list and the line editor use, creating it if
        ' none exists.
        Return CType(Forms.GetType().GetProperty(GetType(T).Name).GetValue(Forms), T)
    End Function

    ''' <summary>Lines of a consignment as the data layer lists them.</summary>
    Private Shared Function Lines(Header As Guid) As List(Of DalviTra.Consignment_Detail)
        ' Builds a full detail object from each listed row's ID, so assertions see every saved
        ' column, not just the ones in the list.
        Return DalviTra.Consignment_Detail.List(Header).Rows.Cast(Of DataRow).Select(Function(Row) New DalviTra.Consignment_Detail(CType(Row("ID"), Guid))).ToList()
    End Function

    Private Shared Function HeaderWith(PurchaseOrder As String) As DalviTra.Consignment
        Dim ID As Object = Sql("SELECT ID FROM tblCONSIGNMENT_HEADER WHERE PurchaseOrder = @p0", PurchaseOrder)
        ' Returns Nothing when no header has the purchase order. Each test's purchase order
        ' carries its unique code, so at most the test's own header matches.
        Return If(ID Is Nothing, Nothing, New DalviTra.Consignment(CType(ID, Guid)))
    End Function

#Region "Consignment list"

    ''' <summary>Opens the list as the start's menu does (Show) and tells whether it stayed open.</summary>
    Private Shared Function OpenFromMenu(Dialogs As ConsignmentDialogs, User As DalviTra.User) As Boolean
        Dim Opened As Boolean
        ' Show is not modal, so the show action returns at once. The driver only runs if the Shown
        ' event fired, and it closes the window if the window is still visible, so the UI thread
        ' can end.
        Dialogs.Run(Function() New frmConsignments(),
                    Sub(Window) If Window.Visible Then Window.Close(),
                    Sub(Window)
                        Window.Show(User)
                        ' The list counts as opened only if the refusal did not dispose it and it
                        ' is still visible after Show. It is then closed so the thread does not
                        ' stay on an open window.
                        Opened = Not Window.IsDisposed AndAlso Window.Visible
                        If Opened Then Window.Close()
                    End Sub)
        Return Opened
    End Function

    <Fact>
    Public Sub ListRefusesWithoutALicence()
        ' The admin user passes the user checks, so the licence check is the only thing left to
        ' refuse.
        Dim Dialogs As New ConsignmentDialogs()

        Assert.False(OpenFromMenu(Dialogs, Admin()))
        Assert.Equal({"Licence Invalid | " & PritaRia.Licensed_Modules.Missing_Licensed_Message}, Dialogs.Dialogs)
    End Sub

    <Fact>
    Public Sub ListRefusesNoUserAndUsersWithoutAdminOrPurchase()
        ' The user is built in memory with only the SALES role, neither admin nor purchase, and is
        ' not loaded from the database.
        Dim Sales As New DalviTra.User With {.Username = "Sales.Clerk", .Roles = New List(Of String) From {"SALES"}}
        Dim NoUser As New ConsignmentDialogs(), Refused As New ConsignmentDialogs()

        ' Only the first recorded dialog is compared for each refusal.
        Assert.False(OpenFromMenu(NoUser, Nothing))
        Assert.Equal("Invalid start up | " & DalviTra.Template.TemplateValue("Application_Invalid_StartUp"), NoUser.Dialogs.First)
        Assert.False(OpenFromMenu(Refused, Sales))
        Assert.Equal("Access Denied | " & DalviTra.Template.TemplateValue("Application_Access_Denied"), Refused.Dialogs.First)
    End Sub

#End Region

#Region "Entry and lines"

    ''' <summary>Opens the entry screen as the list's NEW (no consignment) and EDIT open it.</summary>
    Private Shared Function OpenEntry(Dialogs As ConsignmentDialogs, Consignment As DalviTra.Consignment, Drive As Action(Of Form)) As DialogResult
        Dim Result As DialogResult
        ' A new consignment is opened with ShowDialog(user) and an existing one with
        ' ShowDialog(user, consignment). The result is captured by the lambda, because Run returns
        ' nothing.
        Dialogs.Run(Function() DefaultInstance(Of frmConsignment_Entry)(), Drive,
                    Sub(Entry) Result = If(Consignment Is Nothing, DirectCast(Entry, frmConsignment_Entry).ShowDialog(Admin()),
                                           DirectCast(Entry, frmConsignment_Entry).ShowDialog(Admin(), Consignment)))
        Return Result
    End Function

    <Fact>
    Public Sub NewConsignmentOfAGrowerIsSavedWithItsLinePricedFromTheSchedule()
        Dim S As New Setup()
        ' A schedule with no dates is saved for this grower and product at 2.5. That is the price
        ' the line editor is expected to offer in place of any other.
        Dim Schedule As New DalviTra.Consignment_Price_Schedule With {.Supplier = S.Grower, .Product_Group = S.Group, .Product = S.Product, .UnitPrice = 2.5D, .LastModifiedBy = Admin().ID}
        Schedule.Save()
        Dim Offered As Decimal
        Dim Listed As List(Of String) = Nothing
        Dim Dialogs As New ConsignmentDialogs()
        ' The line editor is opened by the entry screen's New Line button. It is driven here when
        ' it appears, while the entry screen's own driver is waiting inside that button's click.
        Dialogs.Drivers("frmConsignment_Entry_Details") =
            Sub(Details)
                Pick(Details, "cboProductGroup", S.Group)
                Pick(Details, "cboProduct", S.Product)
                Offered = Find(Of NumericUpDown)(Details, "numPricePerTray").Value
                Find(Of NumericUpDown)(Details, "numTrays").Value = 40
                ModalDialogs.Press(Details, "cmdSave")
            End Sub
        Dim Result As DialogResult = OpenEntry(Dialogs, Nothing,
            Sub(Entry)
                ' Unticking own supply is what makes the supplier combo the one that counts, so
                ' the grower can be chosen.
                Find(Of CheckBox)(Entry, "chkOwnSupplier").Checked = False
                Pick(Entry, "cboSupplier", S.Grower)
                Pick(Entry, "cboVehicle", S.Vehicle)
                ModalDialogs.Type(Entry, "txtPurchaseOrder", "PO " & S.Code)
                ModalDialogs.Press(Entry, "cmdNewLine")
                Listed = Column(Entry, "dgConsignmentLines", "Product Name")
                ModalDialogs.Press(Entry, "cmdSave")
            End Sub)

        Assert.Empty(Dialogs.Dialogs)
        Assert.Equal(DialogResult.OK, Result)
        ' The price shown was read after the product was picked, so it is the schedule's 2.5, not
        ' a default.
        Assert.Equal(2.5D, Offered)
        Assert.Equal({"Apples " & S.Code}, Listed)
        Dim Header As DalviTra.Consignment = HeaderWith("PO " & S.Code)
        Assert.Equal(S.Grower, Header.Supplier)
        Assert.Equal(S.Vehicle, Header.Vehicle)
        Assert.False(Header.OwnSupplier)
        Assert.Equal(StatusID("NEW"), Header.Status)
        Dim Line As DalviTra.Consignment_Detail = Lines(Header.ID).Single()
        Assert.Equal({S.Product, S.Group}, {Line.ProductID, Line.ProductGroupID})
        ' The figures are 40 trays at the scheduled 2.5, which gives 100. VAT at the product's 20%
        ' is 20, and the total is 120.
        Assert.Equal({40D, 2.5D, 100D, 20D, 120D}, {Line.Quantity, Line.UnitPrice, Line.LineValue, Line.Vat, Line.TotalValue})
        ' Trays a pallet comes from the product's default of 20, since the driver never sets it.
        Assert.Equal(20, Line.TraysPerPallet)
        Assert.Equal(StatusID("NEW"), Line.Status)
        ' A grower's line writes no QA log, in contrast to the own-supply line with an
        ' out-of-range harvest below.
        Assert.Equal(0, CInt(Sql("SELECT count(*) FROM tblQA_LOG WHERE ConsignmentDetailID = @p0", Line.ID)))
    End Sub

    <Fact>
    Public Sub BulkProductChosenAfterTheWeightIsOneBulker()
        Dim S As New Setup()
        Dim Bulk As Guid = NewID("INSERT INTO tblPRODUCT (ProductCode, Name, ProductGroup, RawMaterial, BulkProduct, DefaultTraysPerPallet, LastModifiedBy) VALUES (@p0, @p1, @p2, true, true, 20, @p3)",
                                 "B" & S.Code, "Bulk " & S.Code, S.Group, Admin().ID)
        Dim Bulkers As Decimal
        Dim Dialogs As New ConsignmentDialogs()
        Dialogs.Drivers("frmConsignment_Entry_Details") =
            Sub(Details)
                Pick(Details, "cboProductGroup", S.Group)
                ' The tray count (500) is entered before the bulk product is chosen. The test
                ' expects choosing the product afterwards to set the pallet count to one bulker,
                ' whatever the trays.
                Find(Of NumericUpDown)(Details, "numTrays").Value = 500
                Pick(Details, "cboProduct", Bulk)
                Bulkers = Find(Of NumericUpDown)(Details, "numPallets").Value
                ModalDialogs.Press(Details, "cmdCancel")
            End Sub
        OpenEntry(Dialogs, Nothing,
            Sub(Entry)
                Find(Of CheckBox)(Entry, "chkOwnSupplier").Checked = False
                Pick(Entry, "cboSupplier", S.Grower)
                ModalDialogs.Press(Entry, "cmdNewLine")
                ModalDialogs.Press(Entry, "cmdCancel")
            End Sub)

        ' One bulker is expected even though 500 trays at the default of 20 a pallet would give 25
        ' pallets.
        Assert.Equal(1D, Bulkers)
    End Sub

    <Fact>
    Public Sub OwnSupplyLineOutsideItsHarvestDatesIsSavedWithTheGangAndLogged()
        Dim S As New Setup()
        Dim Gang As Guid = NewID("INSERT INTO tblSUPPLIER (Code, Name, Gang) VALUES (@p0, @p1, true)", "GA" & S.Code, "Gang " & S.Code)
        ' Ten days ahead lies outside the reference's harvest window of today minus seven to today
        ' plus seven. That makes the saved line out of range.
        Dim Expected As Date = Today.AddDays(10)
        Dim Harvest As String = Nothing
        Dim Dialogs As New ConsignmentDialogs()
        Dialogs.Drivers("frmConsignment_Entry_Details") =
            Sub(Details)
                ' Field, plot and reference are picked in that order, each one after the one it
                ' depends on. The harvest dates are read once the reference is chosen.
                Pick(Details, "cboField", S.Field)
                Pick(Details, "cboPlot", S.Plot)
                Pick(Details, "cboPlotReference", S.PlotReference)
                Harvest = Find(Of Label)(Details, "lblEarliestDate").Text & " - " & Find(Of Label)(Details, "lblLatestDate").Text
                Pick(Details, "cboProductGroup", S.Group)
                Pick(Details, "cboProduct", S.Product)
                Pick(Details, "cboVariety", S.Variety)
                Find(Of NumericUpDown)(Details, "numTrays").Value = 30
                ModalDialogs.Press(Details, "cmdSave")
            End Sub
        Dim Result As DialogResult = OpenEntry(Dialogs, Nothing,
            Sub(Entry)
                ' With own supply ticked no supplier is picked. The saved header is expected to
                ' carry the shared own supplier.
                Find(Of CheckBox)(Entry, "chkOwnSupplier").Checked = True
                Pick(Entry, "cboVehicle", S.Vehicle)
                Pick(Entry, "cboGang", Gang)
                Find(Of DateTimePicker)(Entry, "dtpExpectedDate").Value = Expected
                ModalDialogs.Type(Entry, "txtPurchaseOrder", "PO " & S.Code)
                ModalDialogs.Press(Entry, "cmdNewLine")
                ModalDialogs.Press(Entry, "cmdSave")
            End Sub)

        Assert.Empty(Dialogs.Dialogs)
        Assert.Equal(DialogResult.OK, Result)
        ' The labels show the reference's earliest and latest harvest dates in short date format,
        ' seven days either side of today.
        Assert.Equal(Today.AddDays(-7).ToShortDateString & " - " & Today.AddDays(7).ToShortDateString, Harvest)
        Dim Header As DalviTra.Consignment = HeaderWith("PO " & S.Code)
        Assert.True(Header.OwnSupplier)
        Assert.Equal(S.OwnSupplier, Header.Supplier)
        Assert.Equal(Gang, Header.Gang)
        Assert.Equal(Expected, Header.ExpectedDate.Date)
        Dim Line As DalviTra.Consignment_Detail = Lines(Header.ID).Single()
        Assert.Equal({S.Field, S.Plot, S.PlotReference, S.Variety, S.Product}, {Line.FieldID, Line.PlotID, Line.PlotRefID, Line.Variety, Line.ProductID})
        Assert.Equal(30D, Line.Quantity)
        ' The line is saved even though it is out of range. A QA log row records it, naming the
        ' task and, in its notes, the plot reference.
        Assert.Equal("Consignment Out of Harvest Range", CStr(Sql("SELECT Task FROM tblQA_LOG WHERE ConsignmentDetailID = @p0", Line.ID)))
        Assert.Contains("Reference " & S.Code, CStr(Sql("SELECT Notes FROM tblQA_LOG WHERE ConsignmentDetailID = @p0", Line.ID)))
    End Sub

    <Fact>
    Public Sub ConsignmentIsNotSavedWithoutAVehicle()
        Dim S As New Setup()
        Dim StayedOpen As Boolean
        Dim Dialogs As New ConsignmentDialogs()
        Dim Result As DialogResult = OpenEntry(Dialogs, Nothing,
            Sub(Entry)
                ' Clearing the vehicle selection, after the screen has loaded its default, leaves
                ' the header with no vehicle.
                Find(Of ComboBox)(Entry, "cboVehicle").SelectedIndex = -1
                ModalDialogs.Type(Entry, "txtPurchaseOrder", "PO " & S.Code)
                ModalDialogs.Press(Entry, "cmdSave")
                ' The screen must still be open after Save is refused, so Cancel can then close
                ' it. The dialog result is then not OK.
                StayedOpen = Entry.Visible
                ModalDialogs.Press(Entry, "cmdCancel")
            End Sub)

        ' The recorded message box was closed by ConsignmentDialogs, since no answers were queued.
        Assert.Equal({Text("Missing_Data_Title") & " | " & Text("No_Vehicle")}, Dialogs.Dialogs)
        Assert.True(StayedOpen)
        Assert.NotEqual(DialogResult.OK, Result)
        Assert.Null(HeaderWith("PO " & S.Code))
    End Sub

    <Fact>
    Public Sub ConsignmentIsNotReceivedWithoutAVehicle()
        Dim S As New Setup()
        Dim Header As DalviTra.Consignment = S.Consignment(S.Grower)
        S.Line(Header)
        ' The vehicle is disabled only after the consignment was saved with it. The receipt step
        ' then finds no usable vehicle even though the header names one.
        Sql("UPDATE tblVEHICLE SET Enabled = false WHERE ID = @p0", S.Vehicle)
        Dim Dialogs As New ConsignmentDialogs()
        Dim Result As DialogResult = OpenEntry(Dialogs, Header,
            Sub(Entry)
                ModalDialogs.Press(Entry, "cmdNewReceipts")
                ' Cancel is pressed only if the screen is still visible, since the refusal may
                ' already have closed it.
                If Entry.Visible Then ModalDialogs.Press(Entry, "cmdCancel")
            End Sub)

        ' Only that the single dialog's text contains the no-vehicle message is checked, not its
        ' caption.
        Assert.Contains(Text("No_Vehicle"), Dialogs.Dialogs.Single())
        Assert.NotEqual(DialogResult.OK, Result)
    End Sub

    ''' <summary>Chooses a line of the entry screen's grid, as a click on it does.</summary>
    Private Shared Sub SelectLine(Entry As Form, Product As String)
        Dim Grid As DataGridView = Find(Of DataGridView)(Entry, "dgConsignmentLines")
        ' Setting CurrentCell makes the matching row current, as a click would, so Edit works on
        ' that line. First throws if no row shows the product.
        Grid.CurrentCell = Grid.Rows.Cast(Of DataGridViewRow).First(Function(Row) CStr(Row.Cells("Product Name").Value) = Product).Cells("Product Name")
    End Sub

    <Fact>
    Public Sub EditedLineIsSavedAtOnceWithItsHistory()
        Dim S As New Setup()
        Dim Header As DalviTra.Consignment = S.Consignment(S.Grower)
        Dim Line As DalviTra.Consignment_Detail = S.Line(Header)
        Dim Loaded As Decimal
        Dim Dialogs As New ConsignmentDialogs()
        Dialogs.Drivers("frmConsignment_Entry_Details") =
            Sub(Details)
                Loaded = Find(Of NumericUpDown)(Details, "numTrays").Value
                ' 50 trays replace the 40 the line was made with. The unit price of 2 stays.
                Find(Of NumericUpDown)(Details, "numTrays").Value = 50
                ModalDialogs.Press(Details, "cmdSave")
            End Sub
        OpenEntry(Dialogs, Header,
            Sub(Entry)
                SelectLine(Entry, "Apples " & S.Code)
                ModalDialogs.Press(Entry, "cmdEdit")
                ModalDialogs.Press(Entry, "cmdCancel")
            End Sub)

        Assert.Empty(Dialogs.Dialogs)
        Assert.Equal(40D, Loaded)
        Dim Saved As New DalviTra.Consignment_Detail(Line.ID)
        ' The line is saved when the editor closes, even though the entry screen is then
        ' cancelled. The figures are 50 at 2, giving 100. VAT at 20% is 20, and the total is 120.
        Assert.Equal({50D, 2D, 100D, 20D, 120D}, {Saved.Quantity, Saved.UnitPrice, Saved.LineValue, Saved.Vat, Saved.TotalValue})
        ' The edit writes exactly one history row for the line.
        Assert.Equal(1, CInt(Sql("SELECT count(*) FROM tblCONSIGNMENT_LINE_HISTORY_LOG WHERE ConsignmentDetailLine = @p0", Line.ID)))
    End Sub

    <Fact>
    Public Sub OwnSupplyLineOpensOnItsFieldPlotAndReference()
        Dim S As New Setup()
        Dim Header As DalviTra.Consignment = S.Consignment(S.OwnSupplier)
        Dim Line As DalviTra.Consignment_Detail = S.Line(Header)
        Dim Shown As Object() = Nothing
        Dim Dialogs As New ConsignmentDialogs()
        Dialogs.Drivers("frmConsignment_Entry_Details") =
            Sub(Details)
                ' What the editor shows on opening is read before anything changes. SelectedValue
                ' comes back as boxed GUIDs, hence the Object array in the assertion.
                Shown = {Find(Of ComboBox)(Details, "cboField").SelectedValue, Find(Of ComboBox)(Details, "cboPlot").SelectedValue,
                         Find(Of ComboBox)(Details, "cboPlotReference").SelectedValue, Find(Of ComboBox)(Details, "cboProduct").SelectedValue}
                Find(Of NumericUpDown)(Details, "numTrays").Value = 45
                ModalDialogs.Press(Details, "cmdSave")
            End Sub
        OpenEntry(Dialogs, Header,
            Sub(Entry)
                SelectLine(Entry, "Apples " & S.Code)
                ModalDialogs.Press(Entry, "cmdEdit")
                ModalDialogs.Press(Entry, "cmdCancel")
            End Sub)

        Assert.Empty(Dialogs.Dialogs)
        Assert.Equal(New Object() {S.Field, S.Plot, S.PlotReference, S.Product}, Shown)
        Dim Saved As New DalviTra.Consignment_Detail(Line.ID)
        Assert.Equal(45D, Saved.Quantity)
        Assert.Equal({S.Field, S.Plot, S.PlotReference}, {Saved.FieldID, Saved.PlotID, Saved.PlotRefID})
    End Sub

    <Fact>
    Public Sub ReceivedLineOpensLockedAndAutoGeneratedOrdersAreNotEdited()
        Dim S As New Setup()
        Dim Header As DalviTra.Consignment = S.Consignment(S.Grower)
        Dim Line As DalviTra.Consignment_Detail = S.Line(Header)
        ' A pallet on stock against the line counts as received. The test expects that to lock the
        ' product and quantity groups in the editor.
        S.Pallet(Line, "ONSTOCK")
        Dim Locked As New List(Of Boolean)
        Dim Dialogs As New ConsignmentDialogs()
        Dialogs.Drivers("frmConsignment_Entry_Details") =
            Sub(Details)
                ' Both flags are recorded as True when the group box is disabled.
                Locked.Add(Not Find(Of GroupBox)(Details, "grpProduct").Enabled)
                Locked.Add(Not Find(Of GroupBox)(Details, "grpQuantities").Enabled)
                ModalDialogs.Press(Details, "cmdCancel")
            End Sub
        OpenEntry(Dialogs, Header,
            Sub(Entry)
                SelectLine(Entry, "Apples " & S.Code)
                ModalDialogs.Press(Entry, "cmdEdit")
                ModalDialogs.Press(Entry, "cmdCancel")
            End Sub)
        Header.PurchaseOrder = Text("AutoGeneratedOrderPurchaseNumber")
        Header.OrderDate = Today.AddDays(-1)
        Header.Save()
        Dim AutoGenerated As New ConsignmentDialogs()
        ' The editor is cancelled if it opens at all. The assertion then expects only the refusal
        ' in this second instance's dialogs.
        AutoGenerated.Drivers("frmConsignment_Entry_Details") = Sub(Details) ModalDialogs.Press(Details, "cmdCancel")
        OpenEntry(AutoGenerated, New DalviTra.Consignment(Header.ID),
            Sub(Entry)
                SelectLine(Entry, "Apples " & S.Code)
                ModalDialogs.Press(Entry, "cmdEdit")
                ModalDialogs.Press(Entry, "cmdCancel")
            End Sub)

        Assert.Empty(Dialogs.Dialogs)
        ' Locked holds one pair, so the editor opened once, in the first run.
        Assert.Equal({True, True}, Locked)
        Assert.Equal({Text("NotSupported") & " | " & Text("AutoGeneratedOrdersEditNotAllowed")}, AutoGenerated.Dialogs)
    End Sub

    <Fact>
    Public Sub ReceivingANewConsignmentSavesItBeforeTheReceiptScreens()
        Dim S As New Setup()
        Dim Dialogs As New ConsignmentDialogs()
        Dialogs.Drivers("frmConsignment_Entry_Details") =
            Sub(Details)
                Pick(Details, "cboProductGroup", S.Group)
                Pick(Details, "cboProduct", S.Product)
                ModalDialogs.Press(Details, "cmdSave")
            End Sub
        Dim Result As DialogResult = OpenEntry(Dialogs, Nothing,
            Sub(Entry)
                Find(Of CheckBox)(Entry, "chkOwnSupplier").Checked = False
                Pick(Entry, "cboSupplier", S.Grower)
                Pick(Entry, "cboVehicle", S.Vehicle)
                ModalDialogs.Type(Entry, "txtPurchaseOrder", "PO " & S.Code)
                ModalDialogs.Press(Entry, "cmdNewLine")
                ModalDialogs.Press(Entry, "cmdNewReceipts")
            End Sub)

        ' No tray count is set, so the line keeps the editor's default quantity. Only its product
        ' is checked.
        Assert.Equal(DialogResult.OK, Result)
        Dim Header As DalviTra.Consignment = HeaderWith("PO " & S.Code)
        Assert.Equal(S.Product, Lines(Header.ID).Single().ProductID)
    End Sub

    Private Shared Sub ReceiveThenCancel(Entry As Form)
        ' Cancel is pressed after Receive, in case the screen is still open. This matches
        ' Action(Of Form), so it can be passed with AddressOf.
        ModalDialogs.Press(Entry, "cmdNewReceipts")
        ModalDialogs.Press(Entry, "cmdCancel")
    End Sub

    <Fact>
    Public Sub LineIsNotReceivedFromASupplierWithoutValidAccreditations()
        Dim S As New Setup()
        Dim Header As DalviTra.Consignment = S.Consignment(S.Grower)
        S.Line(Header)
        Dim WoodStar As String = CStr(Sql("SELECT Value FROM tblSETTINGS WHERE Setting = 'WoodStarConnection'"))
        Dim Warned As New ConsignmentDialogs(), Failed As New ConsignmentDialogs()
        ' "No" is the caption of the button pressed on the warning. The failure run has no
        ' answers, so its box is simply closed.
        Warned.Answers.Enqueue("No")
        Try
            ' A single line goes straight to pallet creation only when no harvest tracking database is named.
            Sql("UPDATE tblSETTINGS SET Value = '' WHERE Setting = 'WoodStarConnection'")
            ' Adds a seven-day grace period only when no such setting exists, so an existing value
            ' is kept.
            Sql("INSERT INTO tblSETTINGS (Setting, Value) VALUES ('SupplierGracePeriod', '7') ON CONFLICT DO NOTHING")
            ' The grower has no accreditation at all at this point. That is the case expected to
            ' give the warning.
            OpenEntry(Warned, Header, AddressOf ReceiveThenCancel)
            ' An accreditation that ended 60 days ago, well past the seven-day grace period, is
            ' expected to fail the receipt rather than warn.
            NewID("INSERT INTO tblACCREDITATION (Supplier, Name, StartDate, EndDate, LastModifiedBy) VALUES (@p0, 'Organic', @p1, @p2, @p3)",
                  S.Grower, Today.AddYears(-1), Today.AddDays(-60), Admin().ID)
            OpenEntry(Failed, New DalviTra.Consignment(Header.ID), AddressOf ReceiveThenCancel)
        Finally
            ' Restored in Finally so later tests, including the tray scan ones that reach the
            ' harvest data, get the connection back even when the test throws.
            Sql("UPDATE tblSETTINGS SET Value = @p0 WHERE Setting = 'WoodStarConnection'", WoodStar)
        End Try

        Assert.Equal({Text("Supplier_Accreditation_Warning_Caption") & " | " & Text("Supplier_Accreditation_Warning_Body")}, Warned.Dialogs)
        Assert.Equal({Text("Supplier_Accreditation_Fail_Caption") & " | " & Text("Supplier_Accreditation_Fail_Body")}, Failed.Dialogs)
    End Sub

#End Region

#Region "Gang and supplier"

    <Fact>
    Public Sub GangIsChanged()
        Dim S As New Setup()
        Dim Gang As Guid = NewID("INSERT INTO tblSUPPLIER (Code, Name, Gang) VALUES (@p0, @p1, true)", "GA" & S.Code, "Gang " & S.Code)
        ' The header is own-supply and in PROGRESS, and it starts with no gang.
        Dim Header As DalviTra.Consignment = S.Consignment(S.OwnSupplier, "PROGRESS")
        Dim Title As String = Nothing
        Dim Result As DialogResult
        Dim Dialogs As New ConsignmentDialogs()
        Dialogs.Run(Function() New frmConsignment_Gang(),
                    Sub(Window)
                        ' The label is read before any change. It is expected to contain the
                        ' consignment number the database assigned.
                        Title = Find(Of Label)(Window, "lblConsignment").Text
                        Pick(Window, "cboGang", Gang)
                        ModalDialogs.Press(Window, "cmdSave")
                    End Sub,
                    Sub(Window) Result = Window.ShowDialog(Admin(), Header))

        Assert.Empty(Dialogs.Dialogs)
        Assert.Equal(DialogResult.OK, Result)
        Assert.Contains(Header.ConsNo.ToString, Title)
        ' The gang is read back from a fresh load of the header, so the assertion sees what was
        ' stored.
        Assert.Equal(Gang, New DalviTra.Consignment(Header.ID).Gang)
    End Sub

    ''' <summary>Opens the supplier change as the list's CHANGE SUPPLIER does (its default instance).</summary>
    Private Shared Function ChangeSupplier(Dialogs As ConsignmentDialogs, Header As DalviTra.Consignment, Drive As Action(Of Form)) As DialogResult
        ' Mirrors OpenEntry, but always passes the header, as a supplier change needs one.
        Dim Result As DialogResult
        Dialogs.Run(Function() DefaultInstance(Of frmConsignment_Supplier)(), Drive,
                    Sub(Window) Result = DirectCast(Window, frmConsignment_Supplier).ShowDialog(Admin(), Header))
        Return Result
    End Function

    <Fact>
    Public Sub SupplierIsChangedAndEachPalletLogsIt()
        Dim S As New Setup()
        Dim Header As DalviTra.Consignment = S.Consignment(S.Grower)
        Dim Pallet As Guid = S.Pallet(S.Line(Header), "ONSTOCK")
        Dim Other As Guid = NewID("INSERT INTO tblSUPPLIER (Code, Name, Produce) VALUES (@p0, @p1, true)", "O" & S.Code, "Other " & S.Code)
        Dim Listed As List(Of String) = Nothing
        Dim Dialogs As New ConsignmentDialogs()
        Dim Result As DialogResult = ChangeSupplier(Dialogs, Header,
            Sub(Window)
                ' The pallet grid is read before the change. It is expected to list the one pallet
                ' by the number the database gave it.
                Listed = Column(Window, "dgPallets", "Number")
                Pick(Window, "cboSupplier", Other)
                ModalDialogs.Press(Window, "cmdSave")
            End Sub)

        ' The confirmation box is recorded and closed. The change is already saved by then.
        Assert.Equal({"Complete | Supplier Changed"}, Dialogs.Dialogs)
        Assert.Equal(DialogResult.OK, Result)
        Assert.Equal({CStr(Sql("SELECT Number::text FROM tblPALLET WHERE ID = @p0", Pallet))}, Listed)
        Assert.Equal(Other, New DalviTra.Consignment(Header.ID).Supplier)
        ' The history note names both suppliers by their names, "Grower" and "Other" plus the
        ' code. It is found by the pallet and the task "Consignment Changes".
        Assert.Equal(String.Format("Changed Supplier From - Grower {0}, to - Other {0}", S.Code),
                     CStr(Sql("SELECT Notes FROM tblPALLET_HISTORY WHERE Pallet = @p0 AND Task = 'Consignment Changes'", Pallet)))
    End Sub

    <Fact>
    Public Sub SupplierIsNotChangedOnceAPalletIsOffStock()
        Dim S As New Setup()
        Dim Header As DalviTra.Consignment = S.Consignment(S.Grower)
        ' One off-stock pallet on the consignment is enough to refuse the change.
        S.Pallet(S.Line(Header), "OFFSTOCK")
        Dim CanSave As Boolean = True
        Dim Dialogs As New ConsignmentDialogs()
        ChangeSupplier(Dialogs, Header,
            Sub(Window)
                ' Save is read once the window is shown. The test expects it disabled, and the
                ' refusal shown as a message box.
                CanSave = Find(Of Button)(Window, "cmdSave").Enabled
                ModalDialogs.Press(Window, "cmdCancel")
            End Sub)

        Assert.Equal({"Change Not allowed | One or more pallets associated with this consignment are now off stock. You cannot change the supplier"}, Dialogs.Dialogs)
        Assert.False(CanSave)
        Assert.Equal(S.Grower, New DalviTra.Consignment(Header.ID).Supplier)
    End Sub

    <Fact>
    Public Sub SupplierIsNotChangedOnceAPalletIsOffStockAfterOneWithoutStatus()
        Dim S As New Setup()
        Dim Header As DalviTra.Consignment = S.Consignment(S.Grower)
        Dim Line As DalviTra.Consignment_Detail = S.Line(Header)
        ' The first pallet's status is cleared after insert, so the consignment holds one pallet
        ' with no status and one off stock.
        Sql("UPDATE tblPALLET SET Status = NULL WHERE ID = @p0", S.Pallet(Line, "ONSTOCK"))
        S.Pallet(Line, "OFFSTOCK")
        Dim CanSave As Boolean = True
        ChangeSupplier(New ConsignmentDialogs(), Header,
            Sub(Window)
                CanSave = Find(Of Button)(Window, "cmdSave").Enabled
                ModalDialogs.Press(Window, "cmdCancel")
            End Sub)

        ' Save must stay disabled even with a status-less pallet among them. Dialogs are not
        ' checked here.
        Assert.False(CanSave)
    End Sub

#End Region

#Region "Tray scan"

    <Fact>
    Public Sub TrayBarcodeOfTheWrongLengthIsRefused()
        Dim Dialogs As New ConsignmentDialogs()
        Dialogs.Run(Function() New frmConsignment_TrayScan(),
                    Sub(Window)
                        ' This barcode has nine characters. The barcodes PickedTray builds have
                        ' ten: "X", four payroll characters and five digits.
                        ModalDialogs.Type(Window, "txtTrayBarcode", "X12340004")
                        ModalDialogs.Press(Window, "btnTrayBarcode")
                        Window.Close()
                    End Sub,
                    Sub(Window) Window.ShowDialog(Admin()))

        ' The refusal's caption is empty, so the recorded text starts with " | ". The message
        ' comes from the DalviTra assembly's resources, under the resource name as it stands.
        Assert.Equal({" | " & New Resources.ResourceManager("DalviTra.Localistaion.Strings", GetType(DalviTra.Consignment).Assembly).GetString("IncorrectBarcodeWoodstar")}, Dialogs.Dialogs)
    End Sub

    <Fact>
    Public Sub PickedTraysGoOnTodaysAutoGeneratedConsignment()
        Dim S As New Setup()
        Dim Opened As New List(Of String)
        Dim Dialogs As New ConsignmentDialogs()
        Dialogs.Drivers("frmPallet_Creation") =
            Sub(Creation)
                Opened.Add(Find(Of Label)(Creation, "lblOrderQuantity").Text)
                Creation.Close()
            End Sub
        Dialogs.Run(Function() New frmConsignment_TrayScan(),
                    Sub(Window)
                        ' A tray the harvest data does not hold, before the pick by hand.
                        ModalDialogs.Type(Window, "txtTrayBarcode", "X" & S.Code.Substring(0, 4) & "99999")
                        ' The barcode has the right length but the unit 99999, which the harvest
                        ' data does not hold, so a not-found message is recorded. The picks that
                        ' follow are made by hand.
                        ModalDialogs.Press(Window, "btnTrayBarcode")
                        Pick(Window, "cboField", S.Field)
                        Pick(Window, "cboProduct", S.Product)
                        ' Two pallets of 20 trays give the order quantity of 40 shown on the first
                        ' pallet creation. The second press, for one pallet, gives 20.
                        Find(Of NumericUpDown)(Window, "numNumberOfPallets").Value = 2
                        Find(Of NumericUpDown)(Window, "numNumberOfTrays").Value = 20
                        ModalDialogs.Press(Window, "btnCreatePallets")
                        Find(Of NumericUpDown)(Window, "numNumberOfPallets").Value = 1
                        ModalDialogs.Press(Window, "btnCreatePallets")
                        Window.Close()
                    End Sub,
                    Sub(Window) Window.ShowDialog(Admin()))

        Assert.Equal({Text("NotFound") & " | " & Text("TrayNotInHarvestManager")}, Dialogs.Dialogs)
        ' The pallet creation is opened once per press. Each opening is driven, so each records
        ' its quantity and is closed.
        Assert.Equal({"40", "20"}, Opened)
        Dim ID As Guid? = DalviTra.Consignment.getIDFromPONumber(Text("AutoGeneratedOrderPurchaseNumber"), Today)
        Assert.True(ID.HasValue)
        Dim Header As New DalviTra.Consignment(ID.Value)
        Assert.Equal({S.OwnSupplier, CType(DalviTra.Vehicle.List(True).Rows(0)("ID"), Guid)}, {Header.Supplier, Header.Vehicle})
        Assert.True(Header.QA_Delivery_Vehicle_Clean AndAlso Header.QA_Packaging_Free_Of_Contaminents AndAlso Header.QA_Pallets_Intact)
        Dim Picked = Lines(Header.ID).Where(Function(Line) Line.ProductID = S.Product).ToList()
        ' The quantities are sorted before comparing, so the order the data layer lists the lines
        ' in does not matter.
        Assert.Equal({40D, 20D}, Picked.Select(Function(Line) Line.Quantity).OrderByDescending(Function(Q) Q))
        ' The field has one plot, growing the group with its variety and a reference covering
        ' today. Each picked line is expected to take those.
        Assert.All(Picked, Sub(Line) Assert.Equal({S.Field, S.Plot, S.PlotReference, S.Variety}, {Line.FieldID, Line.PlotID, Line.PlotRefID, Line.Variety}))
    End Sub

    ''' <summary>
    ''' The barcode of a tray of the setup's field and variety picked half an hour ago, as the harvest
    ''' data (Woodstar) holds it; its picking task is the setup's product only when Known.
    ''' </summary>
    Private Shared Function PickedTray(S As Setup, Optional Known As Boolean = True) As String
        ' Rows are written into the harvest database named by the WoodStarConnection setting. The
        ' setting must be set there, unlike in the accreditation test, which blanks it.
        Dim Woodstar As String = DalviTra.Settings.Setting("WoodStarConnection")
        Dim Variety = SqlOn(Woodstar, "INSERT INTO Varieties (Name) VALUES (@p0) RETURNING VarietyID", "Variety " & S.Code)
        Dim Location = SqlOn(Woodstar, "INSERT INTO Locations (Name, VarietyID) VALUES (@p0, @p1) RETURNING LocationID", "Field " & S.Code, Variety)
        Dim Task = SqlOn(Woodstar, "INSERT INTO Tasks (Description) VALUES (@p0) RETURNING TaskID", "Picking " & S.Code)
        ' The payroll ID is the first four characters of the code. It goes both into the employee
        ' row and into the barcode.
        Dim Payroll As String = S.Code.Substring(0, 4)
        Dim Employee = SqlOn(Woodstar, "INSERT INTO Employees (PayrollID) VALUES (@p0) RETURNING EmployeeID", Payroll)
        Dim Booked = SqlOn(Woodstar, "INSERT INTO BookingSessionLocations (LocationID) VALUES (@p0) RETURNING BookingSessionLocationID", Location)
        Dim BookedTask = SqlOn(Woodstar, "INSERT INTO BookingSessionLocationTasks (BookingSessionLocationID, TaskID) VALUES (@p0, @p1) RETURNING BookingSessionLocationTaskID", Booked, Task)
        ' One raw scan: this employee scanned unit 42 against the booked location task half an
        ' hour ago.
        SqlOn(Woodstar, "INSERT INTO RawScanData (EmployeeID, BookingSessionLocationTaskID, UnitScanned, ScanDT) VALUES (@p0, @p1, 42, @p2)", Employee, BookedTask, Now.AddMinutes(-30))
        ' The program's field, product and variety are tied to the harvest rows by storing the
        ' harvest IDs as text in ExternalCode.
        Sql("UPDATE tblFIELD SET ExternalCode = @p0 WHERE ID = @p1", Location.ToString, S.Field)
        ' Without the product's external code the scan still finds field and variety, but no
        ' product. The test of an unknown product uses this.
        If Known Then Sql("UPDATE tblPRODUCT SET ExternalCode = @p0 WHERE ID = @p1", Task.ToString, S.Product)
        Sql("UPDATE tblVARIETY SET ExternalCode = @p0 WHERE ID = @p1", Variety.ToString, S.Variety)
        ' The barcode is "X", then the payroll ID, then the scanned unit 42 padded to five digits.
        ' Example: code "3F9A0C1E" gives "X3F9A00042".
        Return "X" & Payroll & "00042"
    End Function

    ''' <summary>A tray picked half an hour ago, as the harvest data (Woodstar) holds it, is found with its field, product and variety.</summary>
    <Fact>
    Public Sub ScannedTrayIsFoundInTheHarvestData()
        Dim S As New Setup()
        Dim Barcode As String = PickedTray(S)
        Dim Shown As New List(Of Object)
        Dim Dialogs As New ConsignmentDialogs()
        Dialogs.Run(Function() New frmConsignment_TrayScan(),
                    Sub(Window)
                        ModalDialogs.Type(Window, "txtTrayBarcode", Barcode)
                        ModalDialogs.Press(Window, "btnTrayBarcode")
                        ' The results are read after the lookup: the field and product combos,
                        ' then the variety and barcode labels.
                        Shown.AddRange({Find(Of ComboBox)(Window, "cboField").SelectedValue, Find(Of ComboBox)(Window, "cboProduct").SelectedValue,
                                        Find(Of Label)(Window, "lblVariety").Text, Find(Of Label)(Window, "lblBarcode").Text})
                        Window.Close()
                    End Sub,
                    Sub(Window) Window.ShowDialog(Admin()))

        Assert.Empty(Dialogs.Dialogs)
        Assert.Equal({CObj(S.Field), S.Product, "Variety " & S.Code, Barcode}, Shown)
    End Sub

    ''' <summary>
    ''' After a tray is scanned and the scan let go (a lookup of no barcode), and after a tray whose
    ''' product is not known, a field and product picked by hand show the field's variety and the
    ''' product's trays a pallet.
    ''' </summary>
    <Fact>
    Public Sub FieldAndProductPickedByHandAfterAScanShowTheirVarietyAndTrays()
        Dim S As New Setup()
        Dim Other As New Setup()
        ' Other's product is set to 30 trays a pallet, so the two picks show different tray
        ' counts.
        Sql("UPDATE tblPRODUCT SET DefaultTraysPerPallet = 30 WHERE ID = @p0", Other.Product)
        ' Other's tray is written without its product's external code, so its scan is the one that
        ' fails.
        Dim Scanned As String = PickedTray(S), Unknown As String = PickedTray(Other, Known:=False)
        Dim Shown As New List(Of String)
        Dim Dialogs As New ConsignmentDialogs()
        Dialogs.Run(Function() New frmConsignment_TrayScan(),
                    Sub(Window)
                        Dim Scan = Sub(Barcode As String)
                                       ModalDialogs.Type(Window, "txtTrayBarcode", Barcode)
                                       ModalDialogs.Press(Window, "btnTrayBarcode")
                                   End Sub
                        Dim PickAndRead = Sub(Chosen As Setup)
                                              Pick(Window, "cboField", Chosen.Field)
                                              Pick(Window, "cboProduct", Chosen.Product)
                                              Shown.Add($"{Find(Of Label)(Window, "lblVariety").Text} {Find(Of NumericUpDown)(Window, "numNumberOfTrays").Value}")
                                          End Sub
                        ' An empty scan follows the found one. Neither may add a dialog, since the
                        ' assertion allows exactly one.
                        Scan(Scanned) : Scan("")
                        ' Each pick is read as "variety name, trays a pallet". Other gives 30 and
                        ' S gives 20.
                        PickAndRead(Other)
                        Scan(Unknown)
                        PickAndRead(S)
                        Window.Close()
                    End Sub,
                    Sub(Window) Window.ShowDialog(Admin()))

        ' The single dialog is the not-found message from the scan of Other's tray. Only its
        ' caption is checked.
        Assert.Equal(1, Dialogs.Dialogs.Count)
        Assert.StartsWith(Text("NotFound") & " | ", Dialogs.Dialogs(0))
        Assert.Equal({$"Variety {Other.Code} 30", $"Variety {S.Code} 20"}, Shown)
    End Sub

    ''' <summary>A tray scanned after a field with no plots was chosen opens the pallet creation.</summary>
    <Fact>
    Public Sub ScannedTrayAfterAFieldWithoutPlotsOpensThePalletCreation()
        Dim S As New Setup()
        ' A field of the own supplier with no plot, chosen before the scan.
        Dim Bare As Guid = NewID("INSERT INTO tblFIELD (Field, Name, Supplier, LastModifiedBy) VALUES (@p0, @p1, @p2, @p3)", "FB" & S.Code, "Bare " & S.Code, S.OwnSupplier, Admin().ID)
        Dim Barcode As String = PickedTray(S)
        Dim Opened As Boolean
        Dim Dialogs As New ConsignmentDialogs()
        Dialogs.Drivers("frmPallet_Creation") = Sub(Creation)
                                                    Opened = True
                                                    Creation.Close()
                                                End Sub
        Dialogs.Run(Function() New frmConsignment_TrayScan(),
                    Sub(Window)
                        Pick(Window, "cboField", Bare)
                        ModalDialogs.Type(Window, "txtTrayBarcode", Barcode)
                        ModalDialogs.Press(Window, "btnTrayBarcode")
                        ' Create Pallets is pressed with nothing set by hand after the scan. The
                        ' test expects the pallet creation window to open.
                        ModalDialogs.Press(Window, "btnCreatePallets")
                        Window.Close()
                    End Sub,
                    Sub(Window) Window.ShowDialog(Admin()))

        Assert.True(Opened)
    End Sub

#End Region

#Region "Price schedules"

    ''' <summary>Opens the price schedules as the start's menu does (Show), until the driver closes them.</summary>
    Private Shared Sub OpenSchedules(Dialogs As ConsignmentDialogs, Drive As Action(Of Form))
        Dialogs.Run(Function() New frmConsignment_Price_Schedule_Overview(), Drive,
                    Sub(Window)
                        ' The overview has no licence check, so Show keeps it open.
                        DirectCast(Window, frmConsignment_Price_Schedule_Overview).Show(Admin())
                        ' Show returns at once. Application.Run keeps a message loop going on this
                        ' thread until the driver closes the window, and the timer and drivers
                        ' need that loop. It is skipped when Show already disposed the window.
                        If Not Window.IsDisposed Then Application.Run(Window)
                    End Sub)
    End Sub

    <Fact>
    Public Sub PriceScheduleIsAddedWithoutOverlapAndDeletedWhenConfirmed()
        Dim S As New Setup()
        Dim From As Date = Today.AddDays(1)
        Dim Added, Deleted As List(Of String)
        Added = Nothing : Deleted = Nothing
        Dim Entries As Integer = 0
        Dim Dialogs As New ConsignmentDialogs()
        Dialogs.Drivers("frmConsignment_Price_Schedule") =
            Sub(Schedule)
                ' Counts the editor's openings. The second opening starts a day later than the
                ' first but ends on the same day, so the two date ranges overlap.
                Entries += 1
                Pick(Schedule, "cboSupplier", S.Grower)
                Pick(Schedule, "cboProductGroup", S.Group)
                Pick(Schedule, "cboProductCode", S.Product)
                ' First entry: from tomorrow to tomorrow plus 13. Second entry: from tomorrow plus
                ' one to the same end.
                Find(Of DateTimePicker)(Schedule, "dtpDateFrom").Value = From.AddDays(Entries - 1)
                Find(Of DateTimePicker)(Schedule, "dtpDateTo").Value = From.AddDays(13)
                Find(Of NumericUpDown)(Schedule, "numUnitPrice").Value = 3.25D
                ModalDialogs.Press(Schedule, "cmdSave")
                ' Cancel is pressed only while the editor is still open. That happens after the
                ' overlap refusal, while a saved entry has already closed it.
                If Not Schedule.IsDisposed AndAlso Schedule.Visible Then ModalDialogs.Press(Schedule, "cmdCancel")
            End Sub
        ' The first recorded dialog with a button captioned Yes takes this answer. The test
        ' expects that to be the delete question. The overlap message and the closing notice are
        ' simply closed.
        Dialogs.Answers.Enqueue("Yes")
        OpenSchedules(Dialogs,
            Sub(Window)
                Pick(Window, "cboSupplier", S.Grower)
                ModalDialogs.Press(Window, "cmdNew")
                ' After the first New, the grid holds the saved schedule. After the second New, it
                ' still holds only that one, because the overlapping one was refused.
                Added = Column(Window, "dgSchedule", "Product")
                ModalDialogs.Press(Window, "cmdNew")
                ModalDialogs.Press(Window, "cmdDelete")
                Deleted = Column(Window, "dgSchedule", "Product")
                Window.Close()
            End Sub)

        Assert.Equal({Text("DatesCannotOverlap_Caption") & " | " & Text("DatesCannotOverlapSQL"),
                      Text("Delete_Price_Schedule_Caption") & " | " & Text("Delete_Price_Schedule_Body"),
                      Text("Price_Schedule_Delete_Caption") & " | " & Text("Price_Schedule_Delete_Body")}, Dialogs.Dialogs)
        Assert.Equal({"Apples " & S.Code}, Added)
        Assert.Empty(Deleted)
        ' Once deleted, no schedule covers five days after From, so the price lookup gives 0.
        Assert.Equal(0D, DalviTra.Consignment_Price_Schedule.GetUnitPrice(S.Product, From.AddDays(5), S.Grower))
    End Sub

    <Fact>
    Public Sub PriceScheduleIsEditedAndItsPriceOfferedOnlyBetweenItsDates()
        Dim S As New Setup()
        ' The schedule runs from today to six days ahead at 1.5. Edit on the overview opens it, as
        ' it is the grower's only schedule.
        Dim Schedule As New DalviTra.Consignment_Price_Schedule With {.Supplier = S.Grower, .Product_Group = S.Group, .Product = S.Product,
                                                                     .DateFrom = Today, .DateTo = Today.AddDays(6), .UnitPrice = 1.5D, .LastModifiedBy = Admin().ID}
        Schedule.Save()
        Dim Loaded As Decimal
        Dim Dialogs As New ConsignmentDialogs()
        Dialogs.Drivers("frmConsignment_Price_Schedule") =
            Sub(Window)
                Loaded = Find(Of NumericUpDown)(Window, "numUnitPrice").Value
                Find(Of NumericUpDown)(Window, "numUnitPrice").Value = 1.75D
                ModalDialogs.Press(Window, "cmdSave")
            End Sub
        OpenSchedules(Dialogs,
            Sub(Window)
                Pick(Window, "cboSupplier", S.Grower)
                ModalDialogs.Press(Window, "cmdEdit")
                Window.Close()
            End Sub)

        Assert.Empty(Dialogs.Dialogs)
        Assert.Equal(1.5D, Loaded)
        ' Noon on the last day still gets the new price, so the end date covers that whole day.
        Assert.Equal(1.75D, DalviTra.Consignment_Price_Schedule.GetUnitPrice(S.Product, Today.AddDays(6).AddHours(12), S.Grower))
        ' The day after the end date falls outside the schedule, and the lookup returns 0.
        Assert.Equal(0D, DalviTra.Consignment_Price_Schedule.GetUnitPrice(S.Product, Today.AddDays(7), S.Grower))
    End Sub

#End Region

#Region "Dialogs nothing opens"

    <Fact>
    Public Sub LineIsMovedToAnotherPlotOfItsGroup()
        Dim S As New Setup()
        Dim Line As DalviTra.Consignment_Detail = S.Line(S.Consignment(S.OwnSupplier))
        ' The pallet is full (20 of 20), so the move is not refused as used.
        S.Pallet(Line, "ONSTOCK")
        ' Plot "B" grows the same group, with a reference harvested from yesterday to tomorrow,
        ' which covers today.
        Dim Other As Guid = S.NewPlot("B", S.Group, Today.AddDays(-1), Today.AddDays(1))
        Dim Result As DialogResult
        Dim Dialogs As New ConsignmentDialogs()
        Dialogs.Run(Function() New frmConsignment_Field_Plot(),
                    Sub(Window)
                        Pick(Window, "cboPlot", Other)
                        ModalDialogs.Press(Window, "cmdSave")
                    End Sub,
                    Sub(Window) Result = Window.ShowDialog(Admin(), Line))

        Assert.Empty(Dialogs.Dialogs)
        Assert.Equal(DialogResult.OK, Result)
        Dim Saved As New DalviTra.Consignment_Detail(Line.ID)
        ' The line keeps its field and takes the new plot and that plot's one reference.
        Assert.Equal({S.Field, Other, CType(Sql("SELECT ID FROM tblPLOT_REFERENCE WHERE PlotID = @p0", Other), Guid)}, {Saved.FieldID, Saved.PlotID, Saved.PlotRefID})
    End Sub

    <Fact>
    Public Sub LineKeepsItsPlotForAnotherGroupAUsedPalletOrAPalletOutsideTheHarvest()
        Dim S As New Setup()
        Dim Line As DalviTra.Consignment_Detail = S.Line(S.Consignment(S.OwnSupplier))
        ' The pallet has 12 of 20 left, which counts as used until it is refilled below.
        Dim Pallet As Guid = S.Pallet(Line, "ONSTOCK", Used:=True)
        Dim Pears As Guid = NewID("INSERT INTO tblPRODUCT_GROUP (GroupCode, Name) VALUES (@p0, @p1)", "PE" & S.Code, "Pears " & S.Code)
        ' This plot grows another group (Pears) and has no variety. Choosing it must fail on the
        ' group.
        Dim OtherGroup As Guid = S.NewPlot("P", Pears, Today.AddDays(-1), Today.AddDays(1))
        Dim Earlier As Guid = S.NewPlot("E", S.Group, Today.AddDays(-30), Today.AddDays(-20))
        Dim Dialogs As New ConsignmentDialogs()
        Dialogs.Run(Function() New frmConsignment_Field_Plot(),
                    Sub(Window)
                        Pick(Window, "cboPlot", OtherGroup)
                        ModalDialogs.Press(Window, "cmdSave")
                        ' The line's own group and plot, inside its harvest dates. Now the used
                        ' pallet is what refuses the move.
                        Pick(Window, "cboPlot", S.Plot)
                        ModalDialogs.Press(Window, "cmdSave")
                        ' Refilling the pallet removes the used refusal, so the next attempt can
                        ' only fail on the dates.
                        Sql("UPDATE tblPALLET SET CurrentQuantity = OriginalQuanity WHERE ID = @p0", Pallet)
                        ' This plot's reference was harvested 30 to 20 days ago, so today is out
                        ' of range.
                        Pick(Window, "cboPlot", Earlier)
                        ModalDialogs.Press(Window, "cmdSave")
                        Window.Close()
                    End Sub,
                    Sub(Window) Window.ShowDialog(Admin(), Line))

        ' The three refusals are expected in the order the attempts were made. Each is closed
        ' without an answer, and the line keeps its first plot.
        Assert.Equal({Text("Product_Groups_No_Match_Title") & " | " & Text("Product_Groups_No_Match"),
                      Text("Pallet_Has_Been_Used_Title") & " | " & Text("Pallet_Has_Been_Used"),
                      Text("Out_Of_Harvest_Range_Title") & " | " & Text("Out_Of_Harvest_Range")}, Dialogs.Dialogs)
        Assert.Equal(S.Plot, New DalviTra.Consignment_Detail(Line.ID).PlotID)
    End Sub

    <Fact>
    Public Sub PreferredCustomerAndPriceAreSavedWithTheValuesWorkedOut()
        Dim S As New Setup()
        Dim Line As DalviTra.Consignment_Detail = S.Line(S.Consignment(S.Grower))
        Dim Customer As Guid = NewID("INSERT INTO tblCUSTOMER (AccountCode, Name) VALUES (@p0, @p1)", "C" & S.Code, "Grocer " & S.Code)
        Dim Shown As String = Nothing
        Dim Result As DialogResult
        Dim Dialogs As New ConsignmentDialogs()
        Dialogs.Run(Function() New frmConsignment_Prefered_Customer(),
                    Sub(Window)
                        ' What the dialog shows on opening is read first: the customer label and
                        ' the line's price, formatted without trailing zeros.
                        Shown = Find(Of Label)(Window, "lblCustomer").Text & " " & Find(Of NumericUpDown)(Window, "numPricePerTray").Value.ToString("0.##")
                        Pick(Window, "cboPreferedCustomer", Customer)
                        Find(Of NumericUpDown)(Window, "numPricePerTray").Value = 3D
                        ModalDialogs.Press(Window, "cmdSave")
                    End Sub,
                    Sub(Window) Result = Window.ShowDialog(Admin(), Line))

        Assert.Empty(Dialogs.Dialogs)
        Assert.Equal(DialogResult.OK, Result)
        ' The line had no preferred customer, and its unit price was 2.
        Assert.Equal("No Prefered Customer 2", Shown)
        Dim Saved As New DalviTra.Consignment_Detail(Line.ID)
        Assert.Equal(Customer, Saved.PreferredCustomer)
        ' The values are worked out again at 3 a tray: 40 trays give 120. VAT at 20% is 24, and
        ' the total is 144.
        Assert.Equal({3D, 120D, 24D, 144D}, {Saved.UnitPrice, Saved.LineValue, Saved.Vat, Saved.TotalValue})
    End Sub

    <Fact>
    Public Sub PreferredCustomerIsKeptWhenOnlyThePriceIsChanged()
        Dim S As New Setup()
        Dim Line As DalviTra.Consignment_Detail = S.Line(S.Consignment(S.Grower))
        ' A second customer, "AAA Bakery", exists alongside. The line's own customer, "Grocer",
        ' must be the one still saved after the price alone changes.
        NewID("INSERT INTO tblCUSTOMER (AccountCode, Name) VALUES (@p0, @p1)", "A" & S.Code, "AAA Bakery " & S.Code)
        Line.PreferredCustomer = NewID("INSERT INTO tblCUSTOMER (AccountCode, Name) VALUES (@p0, @p1)", "C" & S.Code, "Grocer " & S.Code)
        Line.Save()
        Dim Dialogs As New ConsignmentDialogs()
        Dialogs.Run(Function() New frmConsignment_Prefered_Customer(),
                    Sub(Window)
                        Find(Of NumericUpDown)(Window, "numPricePerTray").Value = 3D
                        ModalDialogs.Press(Window, "cmdSave")
                    End Sub,
                    Sub(Window) Window.ShowDialog(Admin(), New DalviTra.Consignment_Detail(Line.ID)))

        Assert.Equal(Line.PreferredCustomer, New DalviTra.Consignment_Detail(Line.ID).PreferredCustomer)
    End Sub

    <Fact>
    Public Sub PackagingCheckListsThePackagingOfTheProductToTick()
        Dim S As New Setup()
        ' A packaging group, with a punnet product in it, as the product's bill of materials.
        Dim Packaging As Guid = NewID("INSERT INTO tblPRODUCT_GROUP (GroupCode, Name, Packaging, RawMaterial) VALUES (@p0, @p1, true, false)", "PK" & S.Code, "Punnets " & S.Code)
        Dim Punnet As Guid = NewID("INSERT INTO tblPRODUCT (ProductCode, Name, ProductGroup, LastModifiedBy) VALUES (@p0, @p1, @p2, @p3)", "PN" & S.Code, "Punnet " & S.Code, Packaging, Admin().ID)
        ' One BOM row names the punnet as material. The other row, just below, has no material and
        ' names the raw group.
        NewID("INSERT INTO tblBOM (Product, Material, ProductGroup, Units, LastModifiedBy) VALUES (@p0, @p1, @p2, 1, @p3)", S.Product, Punnet, Packaging, Admin().ID)
        NewID("INSERT INTO tblBOM (Product, ProductGroup, Units, LastModifiedBy) VALUES (@p0, @p1, 1, @p2)", S.Product, S.Group, Admin().ID)
        Dim Listed As List(Of String) = Nothing
        Dim Tickable As Boolean
        Dim Result As DialogResult
        Dim Dialogs As New ConsignmentDialogs()
        Dialogs.Run(Function() New frmQA_Packaging_Check(),
                    Sub(Window)
                        Listed = Column(Window, "dgBOMs", "Product Name")
                        ' The product label is put first. The assertion expects it to show the
                        ' product's name and the grid to list only the punnet, not the BOM row
                        ' with no material.
                        Listed.Insert(0, Find(Of Label)(Window, "lblProductCode").Text)
                        Dim Grid As DataGridView = Find(Of DataGridView)(Window, "dgBOMs")
                        ' Tickable means the Available column is editable while Units is
                        ' read-only.
                        Tickable = Not Grid.Columns("Available").ReadOnly AndAlso Grid.Columns("Units").ReadOnly
                        ModalDialogs.Press(Window, "cmdAccept")
                    End Sub,
                    Sub(Window) Result = Window.ShowDialog(Admin(), S.Product))

        Assert.Empty(Dialogs.Dialogs)
        Assert.Equal({"Apples " & S.Code, "Punnet " & S.Code}, Listed)
        Assert.True(Tickable)
        Assert.Equal(DialogResult.OK, Result)
    End Sub

#End Region

End Class

''' <summary>
''' Test helper in the manner of ModalDialogs for screens that open a dialog of their own: runs a
''' form modally on its own UI thread and drives it once shown; a window named in Drivers is
''' handed to its driver once when it is on screen, and every other window is recorded in Dialogs
''' and answered with the button captioned as the next of Answers (closed when there is none).
''' Drivers run from the message loop, so the timer goes on answering meanwhile, and after Shown,
''' so that a form that disposes itself on closing may be closed by them.
''' </summary>
Friend Class ConsignmentDialogs
    Public ReadOnly Dialogs As New List(Of String)
    Public ReadOnly Drivers As New Dictionary(Of String, Action(Of Form))
    Public ReadOnly Answers As New Queue(Of String)

    Public Sub Run(Of T As Form)(createForm As Func(Of T), drive As Action(Of T), show As Action(Of T))
        Dim Failure As Exception = Nothing
        ' The form is created, driven and shown on its own thread. The UI thread and its message
        ' loop end with the form, so each test starts with no open forms left over.
        Dim UiThread As New System.Threading.Thread(
            Sub()
                Try
                    Dim Target As T = createForm()
                    ' The target form is in the Driven set from the start, so the timer never
                    ' records or closes it as a dialog.
                    Dim Driven As New HashSet(Of Form) From {Target}
                    Dim Started As DateTime = DateTime.Now
                    ' A Windows Forms timer ticks on this thread, every 100 ms. It only ticks
                    ' while a message loop runs: a modal ShowDialog, Application.Run or a message
                    ' box's own loop.
                    Dim Answerer As New System.Windows.Forms.Timer With {.Interval = 100}
                    AddHandler Answerer.Tick,
                        Sub()
                            ' A snapshot list is taken, because closing a form changes
                            ' Application.OpenForms during the loop.
                            For Each OpenForm As Form In Application.OpenForms.Cast(Of Form).ToList()
                                If Not OpenForm.Visible Then Continue For
                                ' Sixty seconds after Run started, every visible form is closed
                                ' and recorded as "time limit: " plus its name. A stuck test then
                                ' fails on its dialogs instead of hanging.
                                If (DateTime.Now - Started).TotalSeconds > 60 Then
                                    Dialogs.Add("time limit: " & OpenForm.Name)
                                    OpenForm.Close()
                                ElseIf Drivers.ContainsKey(OpenForm.Name) Then
                                    ' Driven.Add is only True the first time, so each driven
                                    ' window gets its driver once. BeginInvoke posts the driver,
                                    ' so the tick returns before the driver's own modal dialogs
                                    ' start.
                                    If Driven.Add(OpenForm) Then InContext(Sub() OpenForm.BeginInvoke(Drivers(OpenForm.Name), OpenForm))
                                ElseIf Not Driven.Contains(OpenForm) Then
                                    Dialogs.Add(Describe(OpenForm))
                                    Dim Answer As Button = Nothing
                                    ' Only the next answer is tried, against the button captions
                                    ' with their mnemonic "&" removed. When no button matches, the
                                    ' answer stays queued for a later dialog.
                                    If Answers.Count > 0 Then Answer = OpenForm.Controls.OfType(Of Button).FirstOrDefault(Function(b) b.Text.Replace("&", "") = Answers.Peek())
                                    If Answer IsNot Nothing Then
                                        Answers.Dequeue()
                                        ' PerformClick presses the button as a click would, so a
                                        ' message box closes with that button's result.
                                        Answer.PerformClick()
                                    Else
                                        ' With no matching answer the window is just closed. A
                                        ' message box closed this way gives its cancel result.
                                        OpenForm.Close()
                                    End If
                                End If
                            Next
                        End Sub
                    ' The driver is posted from Shown, rather than called there, so it runs after
                    ' the form has finished showing. The handle check avoids BeginInvoke on a form
                    ' that has no window.
                    AddHandler Target.Shown, Sub() If Target.IsHandleCreated Then InContext(Sub() Target.BeginInvoke(New MethodInvoker(Sub() drive(Target))))
                    Answerer.Start()
                    ' show blocks for as long as the form is modal or a loop runs. When it
                    ' returns, the timer is stopped so it cannot tick on a later loop.
                    show(Target)
                    Answerer.Stop()
                Catch ex As Exception
                    Failure = ex
                End Try
            End Sub)
        ' Windows Forms needs a single-threaded apartment for its controls and dialogs.
        UiThread.SetApartmentState(System.Threading.ApartmentState.STA)
        UiThread.Start()
        UiThread.Join()
        ' An exception on the UI thread would not fail the test by itself. It is kept and thrown
        ' again on the test's thread, with the original as inner exception.
        If Failure IsNot Nothing Then Throw New Exception(Failure.Message, Failure)
    End Sub

    ''' <summary>
    ''' Posts a driver without carrying the execution context along, so that it runs in the context
    ''' of the message loop as a click does: the screens' default instances (My.Forms) are kept in
    ''' that context, and the line editor finds the entry screen there.
    ''' </summary>
    Private Shared Sub InContext(Post As Action)
        ' SuppressFlow stops BeginInvoke capturing this thread's execution context. The posted
        ' delegate then runs in the message loop's own context.
        Dim Flow As System.Threading.AsyncFlowControl = System.Threading.ExecutionContext.SuppressFlow()
        Try
            Post()
        Finally
            ' Undo restores the flow on the same thread that suppressed it, as AsyncFlowControl
            ' requires. It is done in Finally, so a failed post does not leave flow suppressed.
            Flow.Undo()
        End Try
    End Sub

    ''' <summary>Caption and text of a window (Mono's MessageBox draws its text itself).</summary>
    Private Shared Function Describe(Window As Form) As String
        Dim Parts As New List(Of String) From {Window.Text}
        ' The field lookup returns Nothing on runtimes whose MessageBox has no such field. Only
        ' the caption is recorded there.
        Dim MonoText = Window.GetType.GetField("msgbox_text", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        If MonoText IsNot Nothing Then Parts.Add(CStr(MonoText.GetValue(Window)))
        ' Joins the parts with " | ". Example: caption "Complete" and text "Supplier Changed" give
        ' "Complete | Supplier Changed". An empty caption gives " | " followed by the text.
        Return String.Join(" | ", Parts)
    End Function
End Class
