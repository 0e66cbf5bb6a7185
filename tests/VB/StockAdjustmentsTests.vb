' Drives the write-off, customer return, pallet transfer and booked in date screens against a test
' database and checks what they store. Each test seeds its own rows through Query and NewID, with
' codes from Unique and pallets saved through the Pallet class. It then opens a screen through
' StockDialogs, acts on it from the drive lambda and closes it. Afterwards it compares the
' recorded dialogs, shaped Caption | Text, with resource or template strings. It also reads back
' pallet status codes, quantities, History entries and tray and pallet type stock. The tray and
' pallet stock tests first write two tblSETTINGS rows through Setting.
Imports System.Data.SqlClient
Imports DalviTra
Imports Stock_Adjustments

''' <summary>
''' Jobs of 016_StockAdjustments through its four screens, each opened for a user as the start's
''' menu does: stock write-off and its reversal and customer returns (Show(User)), pallet quantity
''' transfer and the booked in date adjustment (ShowDialog(User): SAVE and CANCEL end the dialog).
''' </summary>
Public Class StockAdjustmentsTests

    Public Sub New()
        ' xUnit builds an instance for every test, so each test connects before it seeds anything.
        TestDatabase.Connect()
    End Sub

    Private Shared Function Admin() As User
        ' Each call builds a new User from the administrator's username; it both opens the screens
        ' and saves the seeded pallets.
        Return New User(TestDatabase.AdminUsername)
    End Function

    Private Shared Function Query(Sql As String, ParamArray Values() As Object) As DataTable
        ' Values(i) binds to @p followed by i, and every call uses a connection of its own.
        Using Connection As New SqlConnection(Database_Connection.ConnectionString)
            Using Command As New SqlCommand(Sql, Connection)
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

    Private Shared Function NewID(Sql As String, ParamArray Values() As Object) As Guid
        ' Appends RETURNING ID to an INSERT and reads the single value returned, so each seeding
        ' step can hand the new row's ID to the next.
        Return CType(Query(Sql & " RETURNING ID", Values).Rows(0)(0), Guid)
    End Function

    Private Shared Function Unique() As String
        ' Eight upper-case hex digits from a new GUID, used as codes and name suffixes so one
        ' test's rows do not meet another's.
        Return Guid.NewGuid.ToString("N").Substring(0, 8).ToUpper
    End Function

    ''' <summary>A finished product in a group of its own.</summary>
    Private Shared Function AddProduct(Name As String) As Guid
        Dim Code As String = Unique()
        ' The group uses the code as both its code and its name, and the product reuses the same
        ' code, e.g. Kale A1B2C3D4.
        Dim Group As Guid = NewID("INSERT INTO tblPRODUCT_GROUP (GroupCode, Name) VALUES (@p0, @p0)", Code)
        Return NewID("INSERT INTO tblPRODUCT (ProductCode, Name, ProductGroup, Finished, LastModifiedBy) VALUES (@p0, @p1, @p2, true, @p3)",
                     Code, Name & " " & Code, Group, Admin().ID)
    End Function

    ''' <summary>An on-stock, QA green pallet saved through the data layer.</summary>
    Private Shared Function AddPallet(Product As Guid, Quantity As Decimal, Optional Consignment As Guid = Nothing, Optional Created As Date = Nothing) As Pallet
        ' QA status is GREEN of type QA_RAG. When no Consignment is given, ConsignmentLine is an
        ' empty GUID.
        Dim NewPallet As New Pallet With {.Product = Product, .OriginalQuanity = Quantity, .CurrentQuantity = Quantity,
                                          .QAStatus = New Status("GREEN", "QA_RAG").ID, .ConsignmentLine = Consignment}
        ' Nothing for a Date is its default value, so only a Created date that is actually passed
        ' sets the created and booked in dates the booked in tests compare against.
        If Created <> Nothing Then
            NewPallet.CreatedDate = Created
            NewPallet.BookedInDate = Created
        End If
        NewPallet.Save(Admin())
        ' Reloaded by ID, so callers read the pallet as stored, including its Number, instead of
        ' the object that was saved.
        Return New Pallet(NewPallet.ID)
    End Function

    Private Shared Function StatusOf(OfPallet As Pallet) As String
        ' Reloads the pallet so the status is the stored one, then maps its status ID to a code
        ' such as ONSTOCK.
        Return New Status(New Pallet(OfPallet.ID).Status).Code
    End Function

    Private Shared Function History(OfPallet As Pallet) As List(Of String)
        ' Each entry reads Task: Notes, oldest first, matching the strings the asserts build.
        Return Query("SELECT Task || ': ' || Notes FROM tblPALLET_HISTORY WHERE Pallet = @p0 ORDER BY EnteredDate", OfPallet.ID) _
            .Rows.Cast(Of DataRow).Select(Function(Row) CStr(Row(0))).ToList()
    End Function

    Private Shared Function Find(Of T As Control)(Window As Form, Name As String) As T
        Return DirectCast(Window.Controls.Find(Name, True).Single(), T)
    End Function

    ''' <summary>Ticks the Select box of the grid row whose column holds this pallet number, as the user does.</summary>
    Private Shared Function Tick(Window As Form, Grid As String, Column As String, Number As Integer) As DataGridViewRow
        ' Single throws unless exactly one row holds the number, so a pallet missing from the list
        ' fails here.
        Dim Row As DataGridViewRow = Find(Of DataGridView)(Window, Grid).Rows.Cast(Of DataGridViewRow) _
            .Single(Function(R) CInt(R.Cells(Column).Value) = Number)
        ' The row is returned so the caller can fill further cells of it.
        Row.Cells("Select").Value = True
        Return Row
    End Function

    ''' <summary>Commits the edited row, as the grid does when the focus leaves it for a button.</summary>
    Private Shared Sub LeaveGrid(Window As Form, Grid As String)
        Dim Edited As DataGridView = Find(Of DataGridView)(Window, Grid)
        ' After the cell edit ends, EndCurrentEdit on the data source's binding context commits
        ' the current row, so the ticks and values set on the cells are in the bound data when the
        ' button's handler runs.
        Edited.EndEdit()
        Window.BindingContext(Edited.DataSource).EndCurrentEdit()
    End Sub

    Private Shared Function Text(Name As String) As String
        ' Expected texts come from the screens' own resource assembly.
        Return New Resources.ResourceManager("Stock_Adjustments.Strings", GetType(frmStock_Write_Off).Assembly).GetString(Name)
    End Function

    ' ---- Stock write-off and reversal ----

    <Fact>
    Public Sub WriteOffTakesTheTickedPalletOffStock()
        Dim Kept As Pallet = AddPallet(AddProduct("Kale"), 20D)
        Dim Written As Pallet = AddPallet(AddProduct("Chard"), 30D)
        ' Numbers listed before the write-off go in as they are and numbers listed after go in
        ' negated, so one list holds both views apart.
        Dim Listed As New List(Of Integer)
        ' Starts True, so the assert shows that the column was read and found hidden.
        Dim QAShown As Boolean = True
        Dim Run As New StockDialogs()
        Run.Run(Function() New frmStock_Write_Off(), Sub(Window) Window.Show(Admin()),
                Sub(Window)
                    Dim Grid As DataGridView = Find(Of DataGridView)(Window, "dgStock")
                    Listed.AddRange(Grid.Rows.Cast(Of DataGridViewRow).Select(Function(R) CInt(R.Cells("Pallet").Value)))
                    QAShown = Grid.Columns("QA Status").Visible
                    ' Only Written is ticked; Kept stays unticked.
                    Tick(Window, "dgStock", "Pallet", Written.Number)
                    ModalDialogs.Press(Window, "cmdWriteOff")
                    Listed.Remove(Written.Number)
                    ' Negated numbers from the grid after the write-off: Written must be gone from
                    ' these and Kept must remain.
                    Listed.AddRange(Grid.Rows.Cast(Of DataGridViewRow).Select(Function(R) -CInt(R.Cells("Pallet").Value)))
                    Window.Close()
                End Sub)

        Assert.Empty(Run.Dialogs)
        Assert.Contains(Kept.Number, Listed)
        Assert.Contains(-Kept.Number, Listed)
        Assert.DoesNotContain(-Written.Number, Listed)
        Assert.False(QAShown)
        Assert.Equal("OFFSTOCK", StatusOf(Written))
        Assert.True(New Pallet(Written.ID).WrittenOff)
        ' The write-off leaves the quantity at 30; only the status and the flag change.
        Assert.Equal(30D, New Pallet(Written.ID).CurrentQuantity)
        Assert.Equal("ONSTOCK", StatusOf(Kept))
        Assert.Equal({"Stock Write Off: Written off"}, History(Written))
    End Sub

    <Fact>
    Public Sub ReversalPutsTheTickedWrittenOffPalletBackOnStock()
        Dim Written As Pallet = AddPallet(AddProduct("Cress"), 12D)
        ' Put into the written-off state directly through the data layer, not through the screen.
        Written.WrittenOff = True
        Written.Status = New Status("OFFSTOCK", "Pallet").ID
        Written.Save(Admin())
        Dim Reversible As New List(Of Integer)
        Dim Run As New StockDialogs()
        Run.Run(Function() New frmStock_Write_Off(), Sub(Window) Window.Show(Admin()),
                Sub(Window)
                    ' The reversal option lists written-off pallets, and its number column is
                    ' named Number rather than Pallet.
                    Find(Of RadioButton)(Window, "optReverse").Checked = True
                    Reversible.AddRange(Find(Of DataGridView)(Window, "dgStock").Rows.Cast(Of DataGridViewRow).Select(Function(R) CInt(R.Cells("Number").Value)))
                    Tick(Window, "dgStock", "Number", Written.Number)
                    ModalDialogs.Press(Window, "cmdWriteOff")
                    Window.Close()
                End Sub)

        Assert.Empty(Run.Dialogs)
        Assert.Contains(Written.Number, Reversible)
        Assert.Equal("ONSTOCK", StatusOf(Written))
        Assert.False(New Pallet(Written.ID).WrittenOff)
        Assert.Equal({"Stock Write Off Reversal: Write off reversed"}, History(Written))
    End Sub

    <Fact>
    Public Sub ScreensRefuseNoUserOrAUserWithoutAdminOrStock()
        Dim Sales As New User With {.Username = "Sales.Clerk", .Roles = New List(Of String) From {"SALES"}}
        ' Each expected text joins a fixed caption with a template value, as Caption | Text.
        Dim Denied As String = "Access Denied | " & Template.TemplateValue("Application_Access_Denied")
        Dim Invalid As String = "Invalid start up | " & Template.TemplateValue("Application_Invalid_StartUp")
        ' Sales has a role, but neither admin nor stock; Nothing is no user at all.
        For Each Opener As User In {Sales, Nothing}
            Dim Expected As String = If(Opener Is Nothing, Invalid, Denied)
            Dim WriteOff As New StockDialogs(), Returns As New StockDialogs()
            Dim Opened As Boolean
            WriteOff.Run(Function() New frmStock_Write_Off(), Sub(Window)
                                                                  Window.Show(Opener)
                                                                  ' OrElse keeps Opened true once any screen has
                                                                  ' survived its Show, so one assert covers both
                                                                  ' screens for this opener.
                                                                  Opened = Opened OrElse Not Window.IsDisposed
                                                              End Sub, Sub(Window) Window.Close())
            Returns.Run(Function() New frmCustomer_Returns(), Sub(Window)
                                                                  Window.Show(Opener)
                                                                  Opened = Opened OrElse Not Window.IsDisposed
                                                              End Sub, Sub(Window) Window.Close())
            ' Only the first recorded dialog is compared.
            Assert.Equal(Expected, WriteOff.Dialogs.FirstOrDefault)
            Assert.Equal(Expected, Returns.Dialogs.FirstOrDefault)
            Assert.False(Opened)
        Next
    End Sub

    ' ---- Customer returns ----

    ''' <summary>A customer with one depot, a delivery note for today and one despatched pallet on it.</summary>
    Private Class Despatched
        ''' <summary>
        ''' IDs of the seeded rows, read by the tests and by Quantity.
        ''' </summary>
        Public Customer, Depot, Note, TrayType, PalletType As Guid
        Public Pallet As Pallet

        Public Sub New(Quantity As Decimal)
            Dim Code As String = Unique()
            Dim By As Guid = Admin().ID
            ' Each insert passes its ID to the next: customer, depot, tray and pallet types,
            ' product, sales order and line, despatch note and line, then the pallet linked to
            ' that line.
            Customer = NewID("INSERT INTO tblCUSTOMER (AccountCode, Name) VALUES (@p0, @p1)", Code, "A Customer " & Code)
            Depot = NewID("INSERT INTO tblCUSTOMER_DEPOT (CustomerID, DepotCode, Name, LastModifiedBy) VALUES (@p0, @p1, @p1, @p2)", Customer, Code, By)
            ' Tray type stock starts at 100 and pallet type stock at 10; these are the bases of
            ' the 125, 11 and 12 the return tests expect.
            TrayType = NewID("INSERT INTO tblTRAY_TYPE (Code, Quantity, LastModifiedBy) VALUES (@p0, 100, @p1)", Code, By)
            PalletType = NewID("INSERT INTO tblPALLET_TYPE (Name, Quantity, LastModifiedBy) VALUES (@p0, 10, @p1)", Code, By)
            Dim Product As Guid = AddProduct("Radish")
            Dim Open As Guid = StatusID("NEW", "SalesOrder")
            Dim Order As Guid = NewID("INSERT INTO tblSALES_ORDER_HEADER (Customer, Depot, RequiredDate, Status, Comments, EnteredBy, ModifiedBy) " &
                                      "VALUES (@p0, @p1, current_date, @p2, 'Back door', @p3, @p3)", Customer, Depot, Open, By)
            Dim Line As Guid = NewID("INSERT INTO tblSALES_ORDER_DETAIL (Header, Product, Qty, Status, EnteredBy, ModifiedBy) VALUES (@p0, @p1, @p2, @p3, @p4, @p4)",
                                     Order, Product, Quantity, Open, By)
            Note = NewID("INSERT INTO tblDESPATCH_HEADER (SalesOrder, Customer, Depot, RequiredDate, Status, LastModifiedBy) " &
                         "VALUES (@p0, @p1, @p2, current_date, @p3, @p4)", Order, Customer, Depot, StatusID("COMPLETE", "Despatch"), By)
            ' Required and despatched quantities are both Quantity, the limit a return must not
            ' exceed.
            Dim DespatchLine As Guid = NewID("INSERT INTO tblDESPATCH_DETAIL (HeaderID, SalesLine, Product, QuantityRequired, DespatchedQuantity, TrayType, PalletType) " &
                                             "VALUES (@p0, @p1, @p2, @p3, @p3, @p4, @p5)", Note, Line, Product, Quantity, TrayType, PalletType)
            Pallet = AddPallet(Product, Quantity)
            ' Saved as OFFSTOCK, the state in which the return screen lists the despatched pallet.
            Pallet.Status = New Status("OFFSTOCK", "Pallet").ID
            Pallet.Save(Admin())
            NewID("INSERT INTO tblDESPATCH_PALLET (LineID, Pallet, AllocatedBy) VALUES (@p0, @p1, @p2)", DespatchLine, Pallet.ID, By)
        End Sub

        Private Shared Function StatusID(Code As String, Type As String) As Guid
            ' Code and type are matched without regard to case. When exactly one row matches, its
            ' ID is used; otherwise a new status row is inserted with the code as its display.
            Dim Found As DataTable = Query("SELECT ID FROM tblSTATUS WHERE upper(Code) = upper(@p0) AND upper(Type) = upper(@p1)", Code, Type)
            If Found.Rows.Count = 1 Then Return CType(Found.Rows(0)(0), Guid)
            Return NewID("INSERT INTO tblSTATUS (Code, Type, Display) VALUES (@p0, @p1, @p0)", Code, Type)
        End Function

        Public Function Quantity(Table As String) As Integer
            ' The table name goes straight into the SQL; tblTRAY_TYPE reads the tray type row, and
            ' any other name reads the pallet type row.
            Return CInt(Query("SELECT Quantity FROM " & Table & " WHERE ID = @p0", If(Table = "tblTRAY_TYPE", TrayType, PalletType)).Rows(0)(0))
        End Function
    End Class

    Private Shared Sub Setting(Name As String, Value As String)
        ' Deleting before inserting leaves exactly one row for the name, whatever earlier tests
        ' wrote.
        Query("DELETE FROM tblSETTINGS WHERE Setting = @p0", Name)
        Query("INSERT INTO tblSETTINGS (Setting, Value) VALUES (@p0, @p1)", Name, Value)
    End Sub

    ''' <summary>Chooses the customer and its delivery note as the user does, types the return and presses RETURN STOCK.</summary>
    Private Shared Function ReturnStock(Sent As Despatched, ReturnQty As Object, Reason As String, ByRef Listed As List(Of Integer)) As StockDialogs
        ' Shown is a local because a lambda cannot use the ByRef Listed; it is copied into Listed
        ' after Run returns.
        Dim Shown As New List(Of Integer)
        Dim Run As New StockDialogs()
        Run.Run(Function() New frmCustomer_Returns(), Sub(Window) Window.Show(Admin()),
                Sub(Window)
                    ' The customer is set before the note, in the user's order, and the grid is
                    ' read only after the note is chosen.
                    Find(Of ComboBox)(Window, "cboCustomer").SelectedValue = Sent.Customer
                    Dim Notes As ComboBox = Find(Of ComboBox)(Window, "cboDeliveryNote")
                    Notes.SelectedValue = Sent.Note
                    Shown.AddRange(Find(Of DataGridView)(Window, "dgPallets").Rows.Cast(Of DataGridViewRow).Select(Function(R) CInt(R.Cells("Pallet Number").Value)))
                    Dim Row As DataGridViewRow = Tick(Window, "dgPallets", "Pallet Number", Sent.Pallet.Number)
                    ' ReturnQty is an Object so a test can pass DBNull.Value to leave the cell
                    ' empty.
                    Row.Cells("Return Qty").Value = ReturnQty
                    Row.Cells("Reason").Value = Reason
                    LeaveGrid(Window, "dgPallets")
                    ModalDialogs.Press(Window, "cmdReturnStock")
                    If Not Window.IsDisposed Then Window.Close()
                End Sub)
        Listed = Shown
        Return Run
    End Function

    <Fact>
    Public Sub CustomerReturnPutsThePalletBackOnStockWithItsTraysAndPallets()
        ' Tray and pallet stock are switched on, with no deduction during production, before the
        ' return moves the type stock counts checked below.
        Setting("EnableTrayPalletStock", "True")
        Setting("DeductTrayPalletDuringProduction", "False")
        Dim Sent As New Despatched(40D)
        Dim Listed As List(Of Integer) = Nothing
        ' Returns 25 of the 40 despatched.
        Dim Run As StockDialogs = ReturnStock(Sent, 25, "Damaged in transit", Listed)

        Assert.Empty(Run.Dialogs)
        Assert.Equal({Sent.Pallet.Number}, Listed)
        Assert.Equal("ONSTOCK", StatusOf(Sent.Pallet))
        ' The current quantity becomes the 25 returned, not the 40 despatched.
        Assert.Equal(25D, New Pallet(Sent.Pallet.ID).CurrentQuantity)
        Assert.Equal("Damaged in transit", CStr(Query("SELECT Reason FROM tblCUSTOMER_RETURN WHERE Pallet = @p0", Sent.Pallet.ID).Rows(0)(0)))
        Assert.Equal({"Customer Return: Returned by customer"}, History(Sent.Pallet))
        ' Tray stock rises by the returned quantity, 100 + 25 = 125, and pallet stock by one
        ' pallet, 10 + 1 = 11.
        Assert.Equal(125, Sent.Quantity("tblTRAY_TYPE"))
        Assert.Equal(11, Sent.Quantity("tblPALLET_TYPE"))
        ' Exactly two log rows refer to this test's tray or pallet type.
        Assert.Equal(2L, CLng(Query("SELECT count(*) FROM tblLOGS_TRAYPALLETSTOCK WHERE Tray = @p0 OR Pallet = @p1", Sent.TrayType, Sent.PalletType).Rows(0)(0)))
    End Sub

    <Fact>
    Public Sub TwoPalletsOfOneLineReturnedTogetherPutTwoPalletsBackOnStock()
        Setting("EnableTrayPalletStock", "True")
        Setting("DeductTrayPalletDuringProduction", "False")
        Dim Sent As New Despatched(40D)
        ' A second pallet of the same product, also OFFSTOCK, is linked to the same despatch line
        ' by copying the first pallet's LineID and AllocatedBy.
        Dim Second As Pallet = AddPallet(Sent.Pallet.Product, 40D)
        Second.Status = New Status("OFFSTOCK", "Pallet").ID
        Second.Save(Admin())
        NewID("INSERT INTO tblDESPATCH_PALLET (LineID, Pallet, AllocatedBy) SELECT LineID, @p0, AllocatedBy FROM tblDESPATCH_PALLET WHERE Pallet = @p1", Second.ID, Sent.Pallet.ID)
        Dim Run As New StockDialogs()
        Run.Run(Function() New frmCustomer_Returns(), Sub(Window) Window.Show(Admin()),
                Sub(Window)
                    Find(Of ComboBox)(Window, "cboCustomer").SelectedValue = Sent.Customer
                    Find(Of ComboBox)(Window, "cboDeliveryNote").SelectedValue = Sent.Note
                    ' Both pallets are only ticked; no return quantity or reason is typed.
                    Tick(Window, "dgPallets", "Pallet Number", Sent.Pallet.Number)
                    Tick(Window, "dgPallets", "Pallet Number", Second.Number)
                    LeaveGrid(Window, "dgPallets")
                    ModalDialogs.Press(Window, "cmdReturnStock")
                    If Not Window.IsDisposed Then Window.Close()
                End Sub)

        Assert.Empty(Run.Dialogs)
        Assert.Equal("ONSTOCK", StatusOf(Second))
        ' Two pallets come back, so pallet type stock goes from 10 to 12.
        Assert.Equal(12, Sent.Quantity("tblPALLET_TYPE"))
    End Sub

    <Fact>
    Public Sub ReturnQuantityLeftEmptyOrAboveWhatWasDespatchedIsRefused()
        Dim Sent As New Despatched(40D)
        Dim Listed As List(Of Integer) = Nothing
        ' 41 is one more than the 40 despatched.
        Dim TooMany As StockDialogs = ReturnStock(Sent, 41, "Too many", Listed)
        ' DBNull.Value leaves the return quantity empty. Listed is overwritten here, and its value
        ' is not checked.
        Dim Empty As StockDialogs = ReturnStock(Sent, DBNull.Value, "None", Listed)

        Assert.Equal({"Value Error | The return quantity of a pallet must not be greater than what was despatched"}, TooMany.Dialogs)
        Assert.Equal({"Error | You must enter a value"}, Empty.Dialogs)
        ' Neither attempt changed the pallet: it is still OFFSTOCK and has no history.
        Assert.Equal("OFFSTOCK", StatusOf(Sent.Pallet))
        Assert.Empty(History(Sent.Pallet))
    End Sub

    ' ---- Pallet quantity transfer ----

    ''' <summary>Looks up both pallets by number, as the user does, then types the quantity and presses SAVE.</summary>
    Private Shared Function Transfer(From As Pallet, ToPallet As Pallet, Quantity As Decimal, ByRef SaveEnabled As Boolean) As StockDialogs
        ' Enabled is a local because a lambda cannot use the ByRef SaveEnabled; it is copied there
        ' after Run returns.
        Dim Enabled As Boolean
        Dim Run As New StockDialogs()
        Run.Run(Function() New frmPallet_Quantity_Transfer(), Sub(Window) Window.ShowDialog(Admin()),
                Sub(Window)
                    ' Both pallets are looked up before the quantity is set. A failed
                    ' compatibility check leaves Save disabled, which is why Save is pressed only
                    ' when enabled.
                    ModalDialogs.Type(Window, "txtPalletFromNumber", From.Number.ToString)
                    ModalDialogs.Press(Window, "cmdPalletFromSearch")
                    ModalDialogs.Type(Window, "txtPalletToNumber", ToPallet.Number.ToString)
                    ModalDialogs.Press(Window, "cmdPalletToSearch")
                    Find(Of NumericUpDown)(Window, "numQuantityToTransfer").Value = Quantity
                    Enabled = Find(Of Button)(Window, "cmdSave").Enabled
                    If Enabled Then ModalDialogs.Press(Window, "cmdSave")
                    If Not Window.IsDisposed Then Window.Close()
                End Sub)
        SaveEnabled = Enabled
        Return Run
    End Function

    <Fact>
    Public Sub QuantityIsTransferredBetweenPalletsOfTheSameProductionRun()
        Dim Product As Guid = AddProduct("Beetroot")
        Dim Run As Guid = Guid.NewGuid
        Dim From As Pallet = AddPallet(Product, 30D)
        Dim ToPallet As Pallet = AddPallet(Product, 10D)
        ' Both pallets get one production run ID, written straight into the table.
        Query("UPDATE tblPALLET SET Production = @p0 WHERE ID IN (@p1, @p2)", Run, From.ID, ToPallet.ID)
        Dim Enabled As Boolean
        Dim Dialogs As StockDialogs = Transfer(From, ToPallet, 12D, Enabled)

        Assert.Empty(Dialogs.Dialogs)
        Assert.True(Enabled)
        ' 30 - 12 = 18 stays on From, and 10 + 12 = 22 lands on ToPallet.
        Assert.Equal(18D, New Pallet(From.ID).CurrentQuantity)
        Assert.Equal(22D, New Pallet(ToPallet.ID).CurrentQuantity)
        ' Each side logs the quantity and the other pallet's number.
        Assert.Equal({Text("PalletTransferQuantityFromLogTask") & ": " & String.Format(Text("PalletTransferQuantityFromLogNotes"), 12, ToPallet.Number)}, History(From))
        Assert.Equal({Text("PalletTransferQuantityToLogTask") & ": " & String.Format(Text("PalletTransferQuantityToLogNotes"), 12, From.Number)}, History(ToPallet))
    End Sub

    <Fact>
    Public Sub PalletsOfDifferentProductsAreNotTransferred()
        Dim From As Pallet = AddPallet(AddProduct("Celeriac"), 30D)
        Dim ToPallet As Pallet = AddPallet(AddProduct("Fennel"), 10D)
        ' Starts True, so the assert proves Save was found disabled.
        Dim Enabled As Boolean = True
        Dim Dialogs As StockDialogs = Transfer(From, ToPallet, 5D, Enabled)

        ' Refused at the lookup, with the different product reason placed after a line break.
        Assert.Equal({Text("PalletsNotCompatibleCaption") & " | " & String.Format(Text("PalletsNotCompatible"), Environment.NewLine, Text("CompatibleFailReasonDifferentProduct"))}, Dialogs.Dialogs)
        Assert.False(Enabled)
        Assert.Equal(30D, New Pallet(From.ID).CurrentQuantity)
    End Sub

    <Fact>
    Public Sub TransferOfMoreThanThePalletHoldsOrOfNothingIsRefused()
        Dim Product As Guid = AddProduct("Garlic")
        Dim Line As Guid = Guid.NewGuid
        ' Same product and the same consignment line ID, with no production run set.
        Dim From As Pallet = AddPallet(Product, 8D, Line)
        Dim ToPallet As Pallet = AddPallet(Product, 10D, Line)
        Dim Enabled As Boolean
        ' 9 is one more than the 8 that From holds.
        Dim TooMany As StockDialogs = Transfer(From, ToPallet, 9D, Enabled)
        Dim Zero As StockDialogs = Transfer(From, ToPallet, 0D, Enabled)

        ' The too-high message names the held quantity 8 and the From pallet's number.
        Assert.Equal({Text("CannotTransferQuantityTooHighCaption") & " | " & String.Format(Text("CannotTransferQuantityTooHigh"), "8", From.Number)}, TooMany.Dialogs)
        Assert.Equal({Text("CannotTransferQuantiyOfZeroCaption") & " | " & Text("CannotTransferQuantityOfZero")}, Zero.Dialogs)
        ' From keeps 8 and gains no history after both attempts.
        Assert.Equal(8D, New Pallet(From.ID).CurrentQuantity)
        Assert.Empty(History(From))
    End Sub

    ' ---- Booked in date adjustment ----

    ''' <summary>Finds the pallet by number, sets the date and time as the user does and presses SAVE.</summary>
    Private Shared Function Adjust(Number As String, NewDate As Date) As StockDialogs
        Dim Run As New StockDialogs()
        ' Opened with ShowDialog, and Save is pressed only when the lookup has enabled it.
        Run.Run(Function() New frmBookedInDateAdjustment(), Sub(Window) Window.ShowDialog(Admin()),
                Sub(Window)
                    ModalDialogs.Type(Window, "txtPalletNumber", Number)
                    ModalDialogs.Press(Window, "cmdPalletSearch")
                    If Find(Of Button)(Window, "cmdSave").Enabled Then
                        ' Date and time come from two pickers: the date picker gets the day only
                        ' and the time picker the full value, e.g. 14:30 eight days ago.
                        Find(Of DateTimePicker)(Window, "dtpBookedInDateDate").Value = NewDate.Date
                        Find(Of DateTimePicker)(Window, "dtpBookedInDateTime").Value = NewDate
                        ModalDialogs.Press(Window, "cmdSave")
                    End If
                    If Not Window.IsDisposed Then Window.Close()
                End Sub)
        Return Run
    End Function

    <Fact>
    Public Sub BookedInDateIsAdjustedOnceOnly()
        ' Received ten days ago at 09:00 and booked in at that time; the Guid.NewGuid consignment
        ' line makes it a received pallet.
        Dim Created As Date = Today.AddDays(-10).AddHours(9)
        Dim Received As Pallet = AddPallet(AddProduct("Asparagus"), 15D, Guid.NewGuid, Created)
        ' Two days after receipt, at 14:30.
        Dim NewDate As Date = Today.AddDays(-8).AddHours(14).AddMinutes(30)
        Dim First As StockDialogs = Adjust(Received.Number.ToString, NewDate)
        ' A second move, one day further, is expected to be refused.
        Dim Second As StockDialogs = Adjust(Received.Number.ToString, NewDate.AddDays(1))

        Assert.Empty(First.Dialogs)
        Assert.Equal(NewDate, New Pallet(Received.ID).BookedInDate.Value)
        ' The log shows the old and new dates, both formatted as nullable dates.
        Assert.Equal({Text("PalletBookedInDateAdjustmentTask") & ": " & String.Format(Text("PalletBookedInDateAdjustmentLog"), CType(Created, Date?), CType(NewDate, Date?))}, History(Received))
        Assert.Equal(1, Second.Dialogs.Count)
        ' EndsWith checks only the text and leaves the caption out.
        Assert.EndsWith(String.Format(Text("PalletBookedInDate_CannotMoveTwice"), Received.Number), Second.Dialogs(0))
        Assert.Equal(NewDate, New Pallet(Received.ID).BookedInDate.Value)
    End Sub

    <Fact>
    Public Sub BookedInDateOutsideItsLimitsOrOfAPalletNotReceivedIsRefused()
        ' Received three days ago at midnight.
        Dim Created As Date = Today.AddDays(-3)
        Dim Received As Pallet = AddPallet(AddProduct("Shallots"), 15D, Guid.NewGuid, Created)
        ' No consignment line is given, so this pallet is not a received one.
        Dim Produced As Pallet = AddPallet(AddProduct("Onions"), 15D)
        ' Two days ahead is refused as a forward move, and a day before receipt as a backward one.
        Dim Future As StockDialogs = Adjust(Received.Number.ToString, Now.AddDays(2))
        Dim Earlier As StockDialogs = Adjust(Received.Number.ToString, Created.AddDays(-1))
        Dim NotReceived As StockDialogs = Adjust(Produced.Number.ToString, Today)
        ' A number that finds no pallet, then text that is not a number at all.
        Dim Missing As StockDialogs = Adjust("999999", Today)
        Dim NotANumber As StockDialogs = Adjust("abc", Today)

        Assert.EndsWith(Text("PalletBookedInDate_CannotMoveForward"), Future.Dialogs.Single)
        Assert.EndsWith(String.Format(Text("PalletBookedInDate_CannotMoveBackwards"), Created), Earlier.Dialogs.Single)
        Assert.Equal(Text("NonConsignmentPalletWarning_Caption") & " | " & String.Format(Text("NonConsignmentPalletWarning"), Produced.Number), NotReceived.Dialogs.Single)
        Assert.Equal(Text("PalletNotFoundCaption") & " | " & String.Format(Text("PalletNotFound"), 999999), Missing.Dialogs.Single)
        Assert.Equal(Text("EnterAValidNumberCaption") & " | " & Text("EnterAValidNumber"), NotANumber.Dialogs.Single)
        ' The booked in date stays at the creation date and no history row was written.
        Assert.Equal(Created, New Pallet(Received.ID).BookedInDate.Value)
        Assert.Empty(History(Received))
    End Sub
End Class

''' <summary>The shared driver (ActionDialogs), with a screen of this part opened as its caller opens it (Show(User) or ShowDialog(User)).</summary>
Friend Class StockDialogs
    Inherits ActionDialogs

    ''' <summary>Opens the form that Open makes with Show and runs Drive once it is shown.</summary>
    Public Overloads Sub Run(Of T As Form)(Open As Func(Of T), Show As Action(Of T), Drive As Action(Of T))
        ' Wraps the typed lambdas as Form lambdas for the base Run, casting each window back to T,
        ' and always passes Modal:=False.
        Run(Function() Open(), Sub(Window) Show(DirectCast(Window, T)), Sub(Window) Drive(DirectCast(Window, T)), Modal:=False)
    End Sub
End Class
