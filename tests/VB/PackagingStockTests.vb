' Tests the packaging stock screens by building their data straight in the database, opening each
' form through ScreenDialogs with a drive routine, and then comparing what the form showed, which
' dialogs opened and which rows were written. Each test makes its own product, supplier, batch and
' production lines with random codes, so no test relies on rows another test left behind. Rows are
' read back as single strings joined with " | ", so one assertion covers a whole row. Expected
' captions, event names and notes come from the form assembly's resource strings rather than
' literal text. Nested forms such as the log, the line picker and the Save As window are driven
' through Drivers entries keyed by their form name.
Imports System.Data.SqlClient
Imports DalviTra
Imports Packaging_Stock

''' <summary>
''' Jobs of 058_PackagingStock. The stock screen (frmPackaging_Stock) checks the licence first and no
''' licence is installed, so it refuses; the jobs behind it are tested through the forms it opens, each
''' opened with its own ShowDialog overload: receiving and editing a batch (frmPackaging_Detail), its
''' transaction log (frmTransactionLog from the detail's VIEW LOG), allocating it to production lines
''' (frmProductionLineAllocation and its line picker) and the packaging reports (frmPackaging_Reports,
''' exported through the Crystal Reports stand-in).
''' </summary>
Public Class PackagingStockTests

    Public Sub New()
        ' Connects before any query, because each helper below opens its connection from
        ' Database_Connection.ConnectionString.
        TestDatabase.Connect()
        ' The kinds of batch log entry (no screen enters them): those the screens name, as the seed should hold them.
        For Each Kind In {"NEW", "EDIT", "INVALIDATE", "ALLOCATE", "DEALLOCATE"}
            ' ON CONFLICT DO NOTHING lets this seed run again for every test instance without
            ' failing on kinds already stored; @p0 fills both Value and Display, so each kind is
            ' displayed as its own code.
            Query("INSERT INTO tblCONTROL_DATA (Application, Value, Display) VALUES ('Packaging_Stock_Log_Event_Type', @p0, @p0) ON CONFLICT DO NOTHING", Kind)
        Next
        ' Whether batches carry a Valid To date: a database setting the screens read and none enters.
        Query("DELETE FROM tblSETTINGS WHERE Setting = 'PackagingValidToDateInUse'")
        ' Deleting first and then inserting leaves exactly one row for the setting, always 'True',
        ' whatever an earlier run stored.
        Query("INSERT INTO tblSETTINGS (Setting, Value) VALUES ('PackagingValidToDateInUse', 'True')")
    End Sub

#Region "Helpers"
    ''' <summary>
    ''' Returns a new User for the seeded admin name on each call; tests compare its ID against
    ''' CreatedBy and EnteredBy.
    ''' </summary>
    Private Shared Function Admin() As User
        Return New User(TestDatabase.AdminUsername)
    End Function

    ''' <summary>
    ''' Runs any statement and loads what it returns; statements without a result set give an empty
    ''' table, so one helper serves both inserts and selects.
    ''' </summary>
    Private Shared Function Query(Sql As String, ParamArray Values() As Object) As DataTable
        Using Connection As New SqlConnection(Database_Connection.ConnectionString)
            Using Command As New SqlCommand(Sql, Connection)
                ' Values bind by position to @p0, @p1 and so on, so one value can appear several
                ' times in the SQL under the same name.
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
    ''' Appends RETURNING ID and reads the first cell of the first row, so the statement must be a
    ''' single-row insert; with no row, Rows(0) throws.
    ''' </summary>
    Private Shared Function NewID(Sql As String, ParamArray Values() As Object) As Guid
        Return CType(Query(Sql & " RETURNING ID", Values).Rows(0)(0), Guid)
    End Function

    ''' <summary>
    ''' Gives the first 8 hex digits of a fresh GUID in upper case, for example "3F9A0C1D", so codes
    ''' and names stay distinct from one test to the next.
    ''' </summary>
    Private Shared Function Code() As String
        Return Guid.NewGuid.ToString("N").Substring(0, 8).ToUpper
    End Function

    ''' <summary>
    ''' Looks the name up in the Packaging_Stock.Strings resources of the forms' assembly, so
    ''' expected texts follow the screens' own wording.
    ''' </summary>
    Private Shared Function Text(Name As String) As String
        Return New Resources.ResourceManager("Packaging_Stock.Strings", GetType(frmPackaging_Stock).Assembly).GetString(Name)
    End Function

    ''' <summary>
    ''' Searches all nested controls; Single throws when the name matches no control or several, so
    ''' a renamed control fails the test at once.
    ''' </summary>
    Private Shared Function Find(Of T As Control)(Window As Form, Name As String) As T
        Return DirectCast(Window.Controls.Find(Name, True).Single(), T)
    End Function

    ''' <summary>
    ''' Resolves a log kind to its control-data ID, which relies on the constructor having seeded
    ''' that kind.
    ''' </summary>
    Private Shared Function EventType(Kind As String) As Guid
        Return New Control_Data("Packaging_Stock_Log_Event_Type", Kind).ID
    End Function

    ''' <summary>A packaging product (as 059 enters it, at 0.12 a unit) and a supplier.</summary>
    Private Class Packaging
        ''' <summary>
        ''' Each instance gets its own codes, so the product and supplier names are distinct and can
        ''' be found by name in grids and reports.
        ''' </summary>
        Public ReadOnly Name As String = "Punnet " & Code(), SupplierName As String = "Boxes " & Code()
        Public ReadOnly Product, Supplier As Guid

        Public Sub New()
            Dim By As Guid = Admin().ID
            Dim Group As Guid = NewID("INSERT INTO tblPRODUCT_GROUP (GroupCode, Name, Produce, RawMaterial, Packaging) VALUES (@p0, @p0, false, false, true)", "PK" & Code())
            ' Takes any one packaging unit of measure; the seed must hold at least one, or Rows(0)
            ' throws.
            Dim Unit As Guid = CType(Query("SELECT ID FROM tblPRODUCT_UOM WHERE Type = 'Packaging' LIMIT 1").Rows(0)(0), Guid)
            ' The 0.12 unit price is what the detail screen shows as standard unit price and uses
            ' to price a new batch.
            Product = NewID("INSERT INTO tblPRODUCT (ProductCode, Name, ProductGroup, Produce, UnitPriceExVat, UnitOfMeasure, LastModifiedBy) VALUES (@p0, @p1, @p2, false, 0.12, @p3, @p4)",
                            "P" & Code(), Name, Group, Unit, By)
            Supplier = NewID("INSERT INTO tblSUPPLIER (Code, Name) VALUES (@p0, @p1)", Code(), SupplierName)
        End Sub

        ''' <summary>A batch of 250 received a week ago, valid for a month, as the detail screen saves it.</summary>
        Public Function Batch() As DalviTra.Packaging_Stock
            ' Valid From a week back and Valid To a month ahead put today inside the batch's
            ' validity range.
            Dim Stock As New DalviTra.Packaging_Stock With {.Product = Product, .Supplier = Supplier, .ValidFrom = Today.AddDays(-7),
                .ValidTo = Today.AddDays(30), .ManufacturerBatchNo = "MB-" & Code(), .Quantity = 250, .Price = 30, .Comments = ""}
            Stock.Save(Admin())
            ' Returns an instance built from the saved ID rather than the one just saved, so
            ' values the save assigns, such as Number, can be read.
            Return New DalviTra.Packaging_Stock(Stock.ID)
        End Function

        ''' <summary>The batches of this product as "quantity | original | price | valid | batch no".</summary>
        Public Function Batches() As String()
            ' The numeric(18,2) casts print two decimals, 250 becoming "250.00", and the boolean
            ' Valid prints as "true" or "false"; one string comes back for each batch of the
            ' product.
            Return Query("SELECT Quantity::numeric(18,2) || ' | ' || OriginalQuantity::numeric(18,2) || ' | ' || Price::numeric(18,2) || ' | ' || Valid || ' | ' || ManufacturerBatchNo FROM tblPACKAGING_STOCK WHERE Product = @p0", Product) _
                .Rows.Cast(Of DataRow).Select(Function(R) CStr(R(0))).ToArray()
        End Function
    End Class

    ''' <summary>A batch's log as "event | notes | quantity | change | reason | kind", oldest first.</summary>
    Private Shared Function Logged(Batch As Guid) As String()
        ' Only entries made by the admin are read; coalesce turns a missing change or reason into
        ' empty text, which is why expected rows hold "|  |".
        Return Query("SELECT l.Event || ' | ' || l.Notes || ' | ' || l.Quantity::numeric(18,2) || ' | ' || coalesce(l.TransactionValue::numeric(18,2)::text, '') || ' | ' || coalesce(l.Reason, '') || ' | ' || t.Value " &
                     "FROM tblLOGS_PACKAGINGSTOCK l JOIN tblCONTROL_DATA t ON t.ID = l.EventType WHERE l.BatchID = @p0 AND l.EnteredBy = @p1 ORDER BY l.EnteredDate", Batch, Admin().ID) _
            .Rows.Cast(Of DataRow).Select(Function(R) CStr(R(0))).ToArray()
    End Function

    Private Shared Function NewLine() As Production_Line
        ' Turns four random GUID bytes into a line number from 100000 to 900099999, which fits in
        ' an Integer: for example 1234567890 Mod 900000000 is 334567890, plus 100000 gives
        ' 334667890.
        Dim Number As Integer = CInt(BitConverter.ToUInt32(Guid.NewGuid.ToByteArray(), 0) Mod 900000000UI) + 100000
        ' The name repeats the number, so each line's name is distinct and can be matched in
        ' grids.
        Dim ID As Guid = NewID("INSERT INTO tblPRODUCTION_LINE (Number, Name) VALUES (@p0, @p1)", Number, "Line " & Number)
        Return New Production_Line(ID)
    End Function

    Private Shared Function Allocated(Batch As Guid) As String()
        ' Names are sorted, so a test comparing several lines gets a fixed order.
        Return Query("SELECT l.Name FROM tblPRODUCTION_LINE_PACKAGING a JOIN tblPRODUCTION_LINE l ON l.ID = a.Line WHERE a.PackagingBatch = @p0 ORDER BY l.Name", Batch) _
            .Rows.Cast(Of DataRow).Select(Function(R) CStr(R(0))).ToArray()
    End Function

    ''' <summary>Opens the batch detail as the stock screen does and runs drive once it is shown.</summary>
    Private Shared Function OpenDetail(Dialogs As ScreenDialogs, Stock As DalviTra.Packaging_Stock, Drive As Action(Of frmPackaging_Detail)) As DialogResult
        Dim Result As DialogResult
        ' Result is assigned inside the show routine from the overload that takes the user and the
        ' batch; passing Nothing as the batch opens the screen for a new batch.
        Dialogs.Run(Function() New frmPackaging_Detail(), Drive, Sub(Window) Result = Window.ShowDialog(Admin(), Stock))
        Return Result
    End Function

    ''' <summary>Opens the allocation screen as the stock screen's ALLOCATE does.</summary>
    Private Shared Sub OpenAllocation(Dialogs As ScreenDialogs, Stock As DalviTra.Packaging_Stock, Drive As Action(Of frmProductionLineAllocation))
        ' The owner form is disposed once Run returns.
        Using Owner As New Form()
            Dialogs.Run(Function() New frmProductionLineAllocation(), Drive, Sub(Window) Window.ShowDialog(Owner, Admin(), Stock))
        End Using
    End Sub

    Private Shared Function GridColumn(Window As Form, GridName As String, Column As String) As String()
        ' Reads one named column from every grid row, in the grid's own order.
        Return Find(Of DataGridView)(Window, GridName).Rows.Cast(Of DataGridViewRow).Select(Function(R) CStr(R.Cells(Column).Value)).ToArray()
    End Function
#End Region

#Region "Stock screen"
    <Fact>
    Public Sub StockScreenIsRefusedWithoutALicence()
        ' Stays False unless the stock screen is still alive and visible once Show has returned.
        Dim Opened As Boolean
        Dim Dialogs As New ScreenDialogs()
        Using Owner As New Form()
            Dialogs.Run(Function() New frmPackaging_Stock(),
                        Sub(Window) Window.Close(),
                        Sub(Window)
                            ' Uses the modeless Show overload with an owner and a user; drive
                            ' closes the window if it is ever shown.
                            Window.Show(Owner, Admin())
                            Opened = Not Window.IsDisposed AndAlso Window.Visible
                            If Opened Then Window.Close()
                        End Sub)
        End Using

        Assert.False(Opened)
        ' The only dialog expected is the licence refusal, recorded as caption and message joined
        ' by " | ".
        Assert.Equal({"Licence Invalid | " & PritaRia.Licensed_Modules.Missing_Licensed_Message}, Dialogs.Dialogs)
    End Sub

    <Fact>
    Public Sub DoubleClickOpensNoBatchWhileEditIsDisabled()
        Dim Batch As DalviTra.Packaging_Stock = New Packaging().Batch()
        ' Fills dgStock with the list of batches for the batch's product, so row 0 is the new
        ' batch.
        Dim Listed As Action(Of frmPackaging_Stock) = Sub(Screen) Find(Of DataGridView)(Screen, "dgStock").DataSource = New DataView(DalviTra.Packaging_Stock.List(Batch.Product, Guid.Empty))
        Dim Dialogs As New ScreenDialogs()
        Using Owner As New Form()
            ' WithoutLoad is given the load handler's name and Listed, so the grid holds the batch
            ' when the screen appears.
            Dialogs.Run(Function() ScreenDialogs.WithoutLoad(New frmPackaging_Stock(), "frmPackaging_Stock_Load", Listed),
                        Sub(Screen)
                            ' The protected OnCellDoubleClick is invoked through reflection with
                            ' column 1 and row 0, raising the grid's double-click as a user's
                            ' would.
                            GetType(DataGridView).GetMethod("OnCellDoubleClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(Find(Of DataGridView)(Screen, "dgStock"), {New DataGridViewCellEventArgs(1, 0)})
                            Screen.Close()
                        End Sub,
                        Sub(Screen) Screen.ShowDialog(Owner, Admin()))
        End Using

        ' No dialog recorded means no batch detail opened from the double-click.
        Assert.Empty(Dialogs.Dialogs)
    End Sub
#End Region

#Region "Receive and edit a batch"
    <Fact>
    Public Sub NewBatchIsReceivedPricedFromTheStandardUnitPriceAndLogged()
        Dim P As New Packaging()
        Dim Price As Decimal, UnitPrice As String = Nothing, Number As String = Nothing
        Dim Dialogs As New ScreenDialogs()

        ' Reads the number label first, while nothing has been saved, so it shows the new-item
        ' text.
        Dim Result = OpenDetail(Dialogs, Nothing,
            Sub(Details)
                Number = Find(Of Label)(Details, "lblNumber").Text
                Find(Of ComboBox)(Details, "ddlProduct").SelectedValue = P.Product
                Find(Of ComboBox)(Details, "cboSupplier").SelectedValue = P.Supplier
                ' The quantity is set after the product, so the price computed next is 250 × 0.12
                ' = 30.
                Find(Of NumericUpDown)(Details, "numQuantity").Value = 250
                UnitPrice = Find(Of Label)(Details, "lblStandardUnitPrice").Text
                ' Reads the price before saving, so the assertion covers the value the screen
                ' filled in.
                Price = Find(Of NumericUpDown)(Details, "numPrice").Value
                Find(Of DateTimePicker)(Details, "dtpValidTo").Value = Today.AddDays(30)
                ModalDialogs.Type(Details, "txtManufacturerBatch", "MB-77")
                ModalDialogs.Press(Details, "cmdSave")
            End Sub)

        Assert.Empty(Dialogs.Dialogs)
        Assert.Equal(DialogResult.OK, Result)
        Assert.Equal(Text("New_Item"), Number)
        Assert.Equal("0.12", UnitPrice)
        Assert.Equal(30D, Price)
        Assert.Equal({"250.00 | 250.00 | 30.00 | true | MB-77"}, P.Batches())
        Dim Batch As Guid = CType(Query("SELECT ID FROM tblPACKAGING_STOCK WHERE Product = @p0", P.Product).Rows(0)(0), Guid)
        Dim Saved As New DalviTra.Packaging_Stock(Batch)
        Assert.Equal(P.Supplier, Saved.Supplier)
        Assert.Equal(Today.AddDays(30), Saved.ValidTo)
        Assert.Equal(Admin().ID, Saved.CreatedBy)
        ' A new batch logs its whole quantity as the change: quantity 250.00, change 250.00, empty
        ' notes and reason, kind NEW.
        Assert.Equal({$"{Text("Packaging_Stock_New_Item_Log_Event")} |  | 250.00 | 250.00 |  | NEW"}, Logged(Batch))
    End Sub

    <Fact>
    Public Sub NewBatchValidFromAfterValidToIsRefused()
        Dim P As New Packaging()
        Dim StayedOpen As Boolean
        Dim Dialogs As New ScreenDialogs()

        OpenDetail(Dialogs, Nothing,
            Sub(Details)
                Find(Of ComboBox)(Details, "ddlProduct").SelectedValue = P.Product
                Find(Of ComboBox)(Details, "cboSupplier").SelectedValue = P.Supplier
                Find(Of NumericUpDown)(Details, "numQuantity").Value = 10
                ' Valid From five days after Valid To must stop the save.
                Find(Of DateTimePicker)(Details, "dtpValidFrom").Value = Today.AddDays(5)
                Find(Of DateTimePicker)(Details, "dtpValidTo").Value = Today
                ModalDialogs.Press(Details, "cmdSave")
                ' Read right after the refused save: the form still being visible shows the save
                ' did not close it.
                StayedOpen = Details.Visible
                Details.Close()
            End Sub)

        Assert.True(StayedOpen)
        ' The date message is recorded with the resource caption and a literal text, and no batch
        ' row may exist afterwards.
        Assert.Equal({$"{Text("InvalidDate_Title")} | Valid From is after Valid To."}, Dialogs.Dialogs)
        Assert.Empty(P.Batches())
    End Sub

    <Fact>
    Public Sub EditLowersTheQuantityAndLogsTheChangeWithItsReason()
        Dim P As New Packaging()
        Dim Stock As DalviTra.Packaging_Stock = P.Batch()
        Dim Loaded As String = Nothing, Highest As Decimal, ProductLocked As Boolean
        Dim Dialogs As New ScreenDialogs()

        Dim Result = OpenDetail(Dialogs, Stock,
            Sub(Details)
                Loaded = Find(Of Label)(Details, "lblNumber").Text & " " & Find(Of ComboBox)(Details, "ddlProduct").Text.Trim & " " & Find(Of TextBox)(Details, "txtManufacturerBatch").Text
                ProductLocked = Not Find(Of ComboBox)(Details, "ddlProduct").Enabled
                ' The quantity box's upper bound should equal the received quantity of 250.
                Highest = Find(Of NumericUpDown)(Details, "numQuantity").Maximum
                ' Lowering 250 to 180 is logged as a change of 180 − 250 = −70.
                Find(Of NumericUpDown)(Details, "numQuantity").Value = 180
                ModalDialogs.Type(Details, "txtReason", "Crushed in the store")
                ModalDialogs.Press(Details, "cmdSave")
            End Sub)

        Assert.Empty(Dialogs.Dialogs)
        Assert.Equal(DialogResult.OK, Result)
        Assert.Equal($"{Stock.Number} {P.Name} {Stock.ManufacturerBatchNo}", Loaded)
        Assert.True(ProductLocked)
        Assert.Equal(250D, Highest)
        Assert.Equal({$"180.00 | 250.00 | 30.00 | true | {Stock.ManufacturerBatchNo}"}, P.Batches())
        Dim Notes As String = Text("Packaging_Stock_Edited_Item_Log_Notes") & String.Format(Text("Packaging_Stock_Edited_Item_Log_Notes_Quantity"), 250, 180)
        ' The notes are the edited-item text followed by the quantity line formatted from the old
        ' 250 and the new 180.
        Assert.Equal({$"{Text("Packaging_Stock_Edited_Item_Log_Event")} | {Notes} | 180.00 | -70.00 | Crushed in the store | EDIT"}, Logged(Stock.ID))
    End Sub

    <Fact>
    Public Sub EditWithoutAReasonIsRefused()
        Dim P As New Packaging()
        Dim Stock As DalviTra.Packaging_Stock = P.Batch()
        Dim StayedOpen As Boolean
        Dim Dialogs As New ScreenDialogs()

        OpenDetail(Dialogs, Stock,
            Sub(Details)
                ' No reason is typed, so the save must show the reason dialog and keep the form
                ' open.
                Find(Of NumericUpDown)(Details, "numQuantity").Value = 100
                ModalDialogs.Press(Details, "cmdSave")
                StayedOpen = Details.Visible
                Details.Close()
            End Sub)

        Assert.True(StayedOpen)
        Assert.Equal({$"{Text("Reason_Needed")} | {Text("Reason_NotEntered")}"}, Dialogs.Dialogs)
        ' The stored quantity and the empty log confirm nothing was written when the save was
        ' refused.
        Assert.Equal(250D, New DalviTra.Packaging_Stock(Stock.ID).Quantity)
        Assert.Empty(Logged(Stock.ID))
    End Sub

    <Fact>
    Public Sub UntickingValidInvalidatesTheBatchFromYesterday()
        Dim P As New Packaging()
        Dim Stock As DalviTra.Packaging_Stock = P.Batch()
        Dim Dialogs As New ScreenDialogs()

        OpenDetail(Dialogs, Stock,
            Sub(Details)
                ' Unticking Valid with a reason must invalidate the batch, which moves Valid To
                ' back to yesterday.
                Find(Of CheckBox)(Details, "chkValid").Checked = False
                ModalDialogs.Type(Details, "txtReason", "Recalled by the maker")
                ModalDialogs.Press(Details, "cmdSave")
            End Sub)

        Assert.Empty(Dialogs.Dialogs)
        Dim Saved As New DalviTra.Packaging_Stock(Stock.ID)
        Assert.False(Saved.Valid)
        Assert.Equal(Today.AddDays(-1), Saved.ValidTo)
        ' Both changes appear in the notes joined by a space: Valid from True to False, then Valid
        ' To from today plus 30 days to yesterday, as short dates.
        Dim Notes As String = Text("Packaging_Stock_Edited_Item_Log_Notes") &
            String.Join(" ", String.Format(Text("Packaging_Stock_Edited_Item_Log_Notes_Valid"), True, False),
                        String.Format(Text("Packaging_Stock_Edited_Item_Log_Notes_ValidTo"), Today.AddDays(30).ToShortDateString, Today.AddDays(-1).ToShortDateString))
        Assert.Equal({$"{Text("Packaging_Stock_Invalidated_Item_Log_Event")} | {Notes} | 250.00 | 0.00 | Recalled by the maker | INVALIDATE"}, Logged(Stock.ID))
    End Sub
#End Region

#Region "Transaction log"
    <Fact>
    Public Sub TransactionLogListsTheBatchsEntriesByKindWithTheirReason()
        Dim P As New Packaging()
        Dim Stock As DalviTra.Packaging_Stock = P.Batch()
        ' Two log entries of different kinds are saved directly, one without a reason and one
        ' with, so the filter and the reason box can both be checked.
        For Each Entry In {New With {.Kind = "NEW", .Event = "Received", .Reason = CStr(Nothing)}, New With {.Kind = "EDIT", .Event = "Counted", .Reason = "Stock take"}}
            Dim Log As New Logs_PackagingStock With {.BatchID = Stock.ID, .EnteredBy = Admin().ID, .Event = Entry.Event, .Notes = "",
                .Quantity = 250, .EventType = EventType(Entry.Kind), .Reason = Entry.Reason}
            Log.Save()
            ' The pause keeps the two entries from sharing one EnteredDate, so their order is
            ' settled.
            Threading.Thread.Sleep(20)
        Next
        Dim All, Edits As String(), Reason As String = Nothing
        Dim Dialogs As New ScreenDialogs()
        ' This driver runs when the log form opens from the detail's transactions button; it reads
        ' the grid before and after filtering and then closes the log.
        Dialogs.Drivers("frmTransactionLog") =
            Sub(Transactions)
                All = GridColumn(Transactions, "dgvTransactions", "Event")
                ' Choosing the EDIT kind must leave only the "Counted" entry in the grid.
                Find(Of ComboBox)(Transactions, "cboTransactionType").SelectedValue = EventType("EDIT")
                Edits = GridColumn(Transactions, "dgvTransactions", "Event")
                ' With only the EDIT entry listed, the reason box shows "Stock take".
                Reason = Find(Of TextBox)(Transactions, "txtReason").Text
                Transactions.Close()
            End Sub

        OpenDetail(Dialogs, Stock,
            Sub(Details)
                ModalDialogs.Press(Details, "btnTransactions")
                Details.Close()
            End Sub)

        Assert.Empty(Dialogs.Dialogs)
        Assert.Equal({"Counted", "Received"}, All)
        Assert.Equal({"Counted"}, Edits)
        Assert.Equal("Stock take", Reason)
    End Sub
#End Region

#Region "Packaging reports"
    <Fact>
    Public Sub AuditReportOfTheChosenProductIsExportedToPdf()
        Dim P As New Packaging()
        Dim Pdf As String = IO.Path.Combine(IO.Path.GetTempPath(), "Packaging audit " & Code() & ".pdf")
        Dim Offered As String = Nothing, Listed As String() = Nothing
        Dim Dialogs As New ScreenDialogs()
        ' Mono's Save As window carries no name; it is the only unnamed window this test opens.
        Dialogs.Drivers("") =
            Sub(Dialog)
                ' Picks the file-name box by its .pdf text, skipping the filter pattern, which
                ' starts with "*".
                Dim Name As ComboBox = Dialog.Controls.OfType(Of ComboBox).Single(Function(c) c.Text.EndsWith(".pdf") AndAlso Not c.Text.StartsWith("*"))
                Offered = Name.Text
                Name.Text = Pdf
                ' The Save button is found by its text with any "&" mnemonic marker removed.
                Dialog.Controls.OfType(Of Button).Single(Function(b) b.Text.Replace("&", "") = "Save").PerformClick()
            End Sub

        Dialogs.Run(Function() New frmPackaging_Reports(),
                    Sub(Window)
                        Find(Of ComboBox)(Window, "cboProduct").SelectedValue = P.Product
                        Listed = GridColumn(Window, "dgPackagingReport", "Product")
                        ' Auto print is unticked before the audit report is asked for.
                        Find(Of CheckBox)(Window, "chkAutoPrint").Checked = False
                        ModalDialogs.Press(Window, "cmdAuditReport")
                        Window.Close()
                    End Sub,
                    Sub(Window) Window.ShowDialog(Admin()))

        Assert.Empty(Dialogs.Dialogs)
        Assert.Equal({P.Name}, Listed)
        Assert.Equal($"{P.Name} Audit Report.pdf", Offered)
        Dim Written As String = IO.File.ReadAllText(Pdf)
        IO.File.Delete(Pdf)
        Assert.Contains("Packaging_Stock_Audit.rpt", Written)
        ' The written file holds each report parameter as a PDF text operator, for example
        ' "(@ProductID = {guid}) Tj", with the product GUID in braces.
        Assert.Contains($"(@ProductID = {{{P.Product}}}) Tj", Written)
        Assert.Contains($"(strProductName = {P.Name}) Tj", Written)
        Assert.Contains($"(@EncryptionKey = {Encryption.Key_Users}) Tj", Written)
        ' DateTo is the last second of today: midnight tonight minus one second, 23:59:59 today.
        Assert.Contains("@DateTo = " & Date.Today.AddDays(1).AddSeconds(-1).ToString(), Written)
    End Sub
#End Region

#Region "Allocation to production lines"
    <Fact>
    Public Sub AddToLineAllocatesTheBatchAndLogsIt()
        Dim P As New Packaging()
        Dim Stock As DalviTra.Packaging_Stock = P.Batch()
        Dim Line As Production_Line = NewLine()
        Dim Shown As String = Nothing, Listed As String() = Nothing
        Dim Dialogs As New ScreenDialogs()
        ' This driver answers the line picker that the allocation screen's cmdNew opens, choosing
        ' the new line and confirming with the picker's own cmdNew.
        Dialogs.Drivers("frmProductionLineAllocation_LineSelection") =
            Sub(Selection)
                Find(Of ComboBox)(Selection, "cboProductionLine").SelectedValue = Line.ID
                ModalDialogs.Press(Selection, "cmdNew")
            End Sub

        OpenAllocation(Dialogs, Stock,
            Sub(Window)
                Shown = Find(Of Label)(Window, "lblPackaging").Text
                ModalDialogs.Press(Window, "cmdNew")
                Listed = GridColumn(Window, "dgAllocation", "Line")
                Window.Close()
            End Sub)

        Assert.Empty(Dialogs.Dialogs)
        Assert.Equal(P.Name, Shown)
        Assert.Equal({Line.Name}, Listed)
        Assert.Equal({Line.Name}, Allocated(Stock.ID))
        ' An allocation logs the line name as notes, the batch quantity 250.00 and a change of
        ' 0.00, with no reason.
        Assert.Equal({$"{Text("Packaging_Stock_Allocated_Log_Event")} | {Line.Name} | 250.00 | 0.00 |  | ALLOCATE"}, Logged(Stock.ID))
    End Sub

    <Fact>
    Public Sub BatchIsNotAllocatedTwiceToOneLine()
        Dim P As New Packaging()
        Dim Stock As DalviTra.Packaging_Stock = P.Batch()
        Dim Line As Production_Line = NewLine()
        ' Saving an allocation directly before the screen opens makes the picker's choice a
        ' duplicate.
        Dim Existing As New Production_Line_Packaging With {.Line = Line.ID, .PackagingStockID = Stock.ID}
        Existing.Save()
        Dim StayedOpen As Boolean
        Dim Dialogs As New ScreenDialogs()
        Dialogs.Drivers("frmProductionLineAllocation_LineSelection") =
            Sub(Selection)
                Find(Of ComboBox)(Selection, "cboProductionLine").SelectedValue = Line.ID
                ModalDialogs.Press(Selection, "cmdNew")
                ' Read right after the refused choice: the picker still being visible shows it did
                ' not accept the line.
                StayedOpen = Selection.Visible
                Selection.Close()
            End Sub

        OpenAllocation(Dialogs, Stock,
            Sub(Window)
                ModalDialogs.Press(Window, "cmdNew")
                Window.Close()
            End Sub)

        Assert.True(StayedOpen)
        Assert.Single(Dialogs.Dialogs)
        ' The single recorded dialog must mention "duplicate", and the allocations and log stay as
        ' they were.
        Assert.Contains("duplicate", Dialogs.Dialogs(0))
        Assert.Equal({Line.Name}, Allocated(Stock.ID))
        Assert.Empty(Logged(Stock.ID))
    End Sub

    <Fact>
    Public Sub RemoveTakesTheBatchOffTheSelectedLineAndLogsIt()
        Dim P As New Packaging()
        Dim Stock As DalviTra.Packaging_Stock = P.Batch()
        Dim Kept As Production_Line = NewLine(), Removed As Production_Line = NewLine()
        For Each Line In {Kept, Removed}
            Dim Allocation As New Production_Line_Packaging With {.Line = Line.ID, .PackagingStockID = Stock.ID}
            Allocation.Save()
        Next
        Dim Before, After As String()
        Dim Dialogs As New ScreenDialogs()

        OpenAllocation(Dialogs, Stock,
            Sub(Window)
                Dim Grid As DataGridView = Find(Of DataGridView)(Window, "dgAllocation")
                Before = GridColumn(Window, "dgAllocation", "Line")
                ' Makes a cell of the removed line's row current, so cmdDelete acts on that row
                ' and leaves the kept line.
                Grid.CurrentCell = Grid.Rows.Cast(Of DataGridViewRow).Single(Function(R) CStr(R.Cells("Line").Value) = Removed.Name).Cells("Line")
                ModalDialogs.Press(Window, "cmdDelete")
                After = GridColumn(Window, "dgAllocation", "Line")
                Window.Close()
            End Sub)

        Assert.Empty(Dialogs.Dialogs)
        Assert.Equal(2, Before.Length)
        Assert.Equal({Kept.Name}, After)
        Assert.Equal({Kept.Name}, Allocated(Stock.ID))
        ' Only the deallocation is logged, with the removed line's name as notes and a change of
        ' 0.00.
        Assert.Equal({$"{Text("Packaging_Stock_Deallocated_Log_Event")} | {Removed.Name} | 250.00 | 0.00 |  | DEALLOCATE"}, Logged(Stock.ID))
    End Sub
#End Region

End Class
