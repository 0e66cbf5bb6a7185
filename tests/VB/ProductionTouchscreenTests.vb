' Drives the production touchscreen's windows and the data layer's batch routines as xUnit tests
' against a test database, then checks the rows they leave. Each test builds its own rows with an
' eight-character suffix through Setup, GradingSetup or RawOnLine. It then opens a screen through
' ScreenDialogs.Run, passing a factory, a driver that presses buttons or calls the screen's
' handlers by reflection, and the call that shows the window. Afterwards it reads results back
' through Sql and reloaded data-layer objects. Settings a test changes are put back by WithSetting
' or RawOnLine.Restore in Finally blocks, while ProductionLabels and a few upserts stay in place.
' Label tests need a label printer process on the printing port, which LabelFolder starts, and the
' check-weigher test needs a device process and a listener on two local ports.
Imports System.Data.SqlClient
Imports System.Reflection
Imports Production_Touchscreen

''' <summary>
''' Jobs of 072_ProductionTouchscreen. Its own start logs in on frmLogIn and opens the order board
''' (frmOrders), which refuses, as no licence is installed; the jobs behind the board are driven as
''' the board opens them: starting, stopping and closing orders and lines (the board's own
''' StartStopOrder / StartStopLine, as its Start/Stop buttons call them), producing a pallet
''' (frmRAWMaterialUsage.ShowDialog(Owner, User, Order, Quantity)), grading (frmGrading_Detail and
''' frmGrading_Detail_Pallets), the line's target (frmProductionLineInfo), raw-material
''' pre-allocation (frmRawMaterialPreallocation.ShowDialog(Owner, User, Line)), the batch run (the
''' data layer's Production_Line.ProcessAutoAllocations / Production_Order.ProcessAutoOrderAllocations,
''' as the board's BatchProcess calls them) and the check-weigher (stubs/Checkweigher) the batch run tells.
''' </summary>
Public Class ProductionTouchscreenTests

    ''' <summary>
    ''' xUnit builds a new instance of the class for every test, so the connection to the test
    ''' database is made before each one; Sql below opens its connections from the data layer's
    ''' connection string.
    ''' </summary>
    Public Sub New()
        TestDatabase.Connect()
    End Sub

    ''' <summary>A text of the part's Strings.</summary>
    Private Shared Function Text(Name As String) As String
        ' Looks a message up by resource name in the screens' own assembly, so assertions compare
        ' against the text the screens show in the current UI culture; a new manager is built on
        ' each call, and an unknown name gives Nothing.
        Return New Resources.ResourceManager("Production_Touchscreen.Strings", GetType(frmOrders).Assembly).GetString(Name)
    End Function

    ''' <summary>
    ''' Loads the admin user afresh on every call, by the username the test database was set up
    ''' with; its ID is what saved rows record as their author.
    ''' </summary>
    Private Shared Function Admin() As DalviTra.User
        Return New DalviTra.User(TestDatabase.AdminUsername)
    End Function

    ''' <summary>
    ''' Eight uppercase hex characters from a new GUID, such as "3F2A9C1B", used to build codes and
    ''' names that do not clash with rows from other tests or earlier runs.
    ''' </summary>
    Private Shared Function Unique() As String
        Return Guid.NewGuid.ToString("N").Substring(0, 8).ToUpper
    End Function

    ''' <summary>Runs SQL against the test database; values are passed as @p0, @p1, ...</summary>
    Private Shared Function Sql(Statement As String, ParamArray Values() As Object) As Object
        ' Each statement opens and closes its own connection with no transaction, so every
        ' statement commits by itself and nothing a test writes is rolled back afterwards.
        Using Connection As New SqlConnection(DalviTra.Database_Connection.ConnectionString)
            Using Command As New SqlCommand(Statement, Connection)
                ' Parameters are named by position, so the first value becomes @p0 and the second
                ' @p1; a Nothing value is sent as DBNull so that SQL NULL reaches the database
                ' instead of an unset parameter.
                For i As Integer = 0 To Values.Length - 1
                    Command.Parameters.AddWithValue("@p" & i, If(Values(i), DBNull.Value))
                Next
                Connection.Open()
                ' Only the first column of the first row comes back: Nothing when no row is
                ' returned and DBNull when that cell is NULL, which is how WithSetting tells a
                ' missing setting from a stored one.
                Return Command.ExecuteScalar()
            End Using
        End Using
    End Function

    Private Shared Function NewID(Statement As String, ParamArray Values() As Object) As Guid
        ' Appends a RETURNING ID clause, so the statement has to be a single-row insert into a
        ' table with an ID column; the scalar that comes back is the new row's key.
        Return CType(Sql(Statement & " RETURNING ID", Values), Guid)
    End Function

    Private Shared Function Find(Of T As Control)(Window As Control, Name As String) As T
        ' Searches the whole control tree below the window, nested containers included; Single
        ' throws when the name matches no control or more than one, and DirectCast throws when the
        ' control is of another type.
        Return DirectCast(Window.Controls.Find(Name, True).Single(), T)
    End Function

    ''' <summary>Calls one of a screen's own (protected) methods, as its button does.</summary>
    Private Shared Function CallOn(Window As Object, Method As String, ParamArray Arguments() As Object) As Object
        Try
            ' Non-public instance methods are included, so click handlers and private routines can
            ' be invoked with the sender and arguments a tap would pass; GetMethod throws when the
            ' name has several overloads, and Invoke fails on Nothing when no method of that name
            ' exists.
            Return Window.GetType().GetMethod(Method, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(Window, Arguments)
        Catch ex As TargetInvocationException
            ' Reflection wraps whatever the invoked method throws; rethrowing the inner exception
            ' lets asserts and catch blocks, such as the ObjectDisposedException one further down,
            ' see the screen's own exception type.
            Throw ex.InnerException
        End Try
    End Function

    ''' <summary>Answers the touch number pads the screen opens, one value each, as the user types it.</summary>
    Private Shared Sub TypeOnNumberPads(Dialogs As ScreenDialogs, ParamArray Values() As Integer)
        ' One queue serves every pad opened during a run, so values are used in the order the
        ' screen asks for them: the first pad gets Values(0), the next Values(1), and so on.
        Dim Pending As New Queue(Of Integer)(Values)
        Dialogs.Drivers("kbdNumberPad") =
            Sub(Pad)
                ' Once the values run out, any further pad is closed without anything typed on it.
                If Pending.Count = 0 Then Pad.Close() : Return
                ' Each decimal digit presses its own key, so 305 clicks cmdNum3, cmdNum0 and
                ' cmdNum5 and then cmdEnter; a negative value would look for a cmdNum- button, so
                ' only non-negative values fit.
                For Each Digit As Char In Pending.Dequeue().ToString()
                    Find(Of Button)(Pad, "cmdNum" & Digit).PerformClick()
                Next
                Find(Of Button)(Pad, "cmdEnter").PerformClick()
            End Sub
    End Sub

    ''' <summary>
    ''' A product group and its product, a production line (started or not) printing to the label
    ''' printer stand-in on this machine, and orders for the product on the line.
    ''' </summary>
    Private Class Setup
        ''' <summary>
        ''' Field initialisers run in declaration order before the constructor body, so Code exists
        ''' before Group uses it and Group exists before Product; every Setup therefore inserts a
        ''' fresh group and product whose codes share this suffix.
        ''' </summary>
        Public ReadOnly Code As String = Unique()
        Public ReadOnly Group As Guid = NewID("INSERT INTO tblPRODUCT_GROUP (GroupCode, Name) VALUES (@p0, @p1)", Code, "Group " & Code)
        ''' <summary>
        ''' The product's code is "P" plus the suffix and its name is "Cherries " plus the suffix;
        ''' asserts later rebuild both from Code to match screen labels, rows and printed labels.
        ''' </summary>
        Public ReadOnly Product As Guid = NewID("INSERT INTO tblPRODUCT (ProductCode, Name, ProductGroup, Finished, DefaultTraysPerPallet, LastModifiedBy) VALUES (@p0, @p1, @p2, true, 40, @p3)",
                                                "P" & Code, "Cherries " & Code, Group, Admin().ID)
        ''' <summary>
        ''' Assigned in the constructor, after the initialisers above, because it depends on the
        ''' Started argument.
        ''' </summary>
        Public ReadOnly Line As Guid

        Public Sub New(Optional Started As Boolean = True)
            ' Line numbers are drawn at random from 100000 to 999999998, so two setups share a
            ' number only by chance; the printer address is this machine, so anything printed for
            ' the line goes to the local label printer process.
            Line = NewID("INSERT INTO tblPRODUCTION_LINE (Number, Name, Started, LabelPrinterAddress) VALUES (@p0, @p1, @p2, '127.0.0.1')",
                         New Random().Next(100000, 999999999), "Line " & Code, Started)
        End Sub

        ''' <summary>
        ''' Guid.Empty, the default for OrderProduct, means the setup's own product; any other
        ''' product can be ordered on the same line, as the batch-run tests do for graded and mixed
        ''' products.
        ''' </summary>
        Public Function Order(Optional Quantity As Decimal = 100, Optional OrderProduct As Guid = Nothing) As DalviTra.Production_Order
            Dim Saved As New DalviTra.Production_Order With {.Product = If(OrderProduct = Guid.Empty, Product, OrderProduct), .RequiredQty = Quantity,
                                                             .RequiredDate = Today, .ProductionLine = Line}
            ' Saved under the admin's ID and then reloaded by ID, so the returned order carries
            ' whatever the save and the database filled in; asserts read its Number from this
            ' reloaded object.
            Saved.Save(Admin().ID)
            Return New DalviTra.Production_Order(Saved.ID)
        End Function
    End Class

    ''' <summary>Runs an action with a setting so (a mode the user chooses), and puts the setting back (or away) afterwards.</summary>
    Private Shared Sub WithSetting(Name As String, Value As String, Action As Action)
        ' The raw value is read before the change, so the absent case (Nothing) can be told apart
        ' from a stored value when the setting is put back.
        Dim Before As Object = Sql("SELECT Value FROM tblSETTINGS WHERE Setting = @p0", Name)
        DalviTra.Settings.Setting(Name, Value, False)
        ' The Finally puts the setting back even when the action or an assert inside it throws;
        ' when calls are nested, as in the first pallet test, the inner setting is restored first
        ' and the outer one last.
        Try
            Action()
        Finally
            ' A setting that did not exist before is deleted rather than written back, so the
            ' settings table ends with the rows it had before.
            If Before Is Nothing Then Sql("DELETE FROM tblSETTINGS WHERE Setting = @p0", Name) Else DalviTra.Settings.Setting(Name, CStr(Before), False)
        End Try
    End Sub

#Region "Own start and log-in"

    <Fact>
    Public Sub LogInRefusesAWrongPasswordThenTheBoardRefusesWithoutALicenceAndLogsOff()
        ' Dialogs.Dialogs is compared at the end with the message texts expected during the run,
        ' in order.
        Dim Dialogs As New ScreenDialogs()
        Dim BackAtLogIn, BoardOpen As Boolean
        ' The board and the log-in it goes back to are the program's own windows: left to the program.
        Dialogs.Drivers("frmOrders") = Sub(Board) Return
        Dialogs.Drivers("frmLogIn") = Sub(LogIn) Return
        ' The log-in runs through Application.Run rather than ShowDialog, so it is the main window
        ' of a message loop that ends when the window closes.
        Dialogs.Run(Function() New frmLogIn(),
                    Sub(Window)
                        ModalDialogs.Type(Window, "txtUsername", TestDatabase.AdminUsername)
                        ' The wrong password is tried first so the log-in error is the first
                        ' message; the right one is then typed into the same window without
                        ' reopening it.
                        ModalDialogs.Type(Window, "txtPassword", "wrong")
                        ModalDialogs.Press(Window, "cmdLogIn")
                        ModalDialogs.Type(Window, "txtPassword", TestDatabase.AdminPassword)
                        ModalDialogs.Press(Window, "cmdLogIn")
                        ' A second visible log-in window, other than the one the test opened,
                        ' shows that the board's refusal sent the user back to log in.
                        BackAtLogIn = Application.OpenForms.OfType(Of frmLogIn).Any(Function(Other) Other IsNot Window AndAlso Other.Visible)
                        ' No undisposed board may remain, showing the board closed itself after
                        ' refusing rather than staying open.
                        BoardOpen = Application.OpenForms.OfType(Of frmOrders).Any(Function(Board) Not Board.IsDisposed)
                        ' ToList copies the forms first, because closing a form takes it out of
                        ' Application.OpenForms while the loop is still walking that collection.
                        For Each Other In Application.OpenForms.OfType(Of frmLogIn).Where(Function(F) F IsNot Window).ToList()
                            Other.Close()
                        Next
                        If Not Window.IsDisposed Then Window.Close()
                    End Sub,
                    Sub(Window) Application.Run(Window))

        ' Exactly two messages in this order: the log-in error title for the wrong password, then
        ' the invalid-licence text from the board.
        Assert.Equal({Text("ErrorMessage_Login_Title"), Text("License_Invalid")}, Dialogs.Dialogs)
        Assert.True(BackAtLogIn)
        Assert.False(BoardOpen)
    End Sub

#End Region

#Region "Producing a pallet"

    ''' <summary>The label printer stand-in on the port the screens print to (started when none is there), and its folder.</summary>
    Private Shared Function LabelFolder() As String
        ' Records whether something already accepts connections on the port the screens print to.
        Dim Open As Boolean
        Try
            ' A connection that succeeds is closed at once; only whether the connect throws
            ' matters here.
            Using Client As New Net.Sockets.TcpClient("127.0.0.1", 9100)
                Open = True
            End Using
        Catch ex As Net.Sockets.SocketException
            Open = False
        End Try
        If Not Open Then
            ' The start script gets the port and the folder to write labels into; WaitForExit
            ' waits only for the script, and the code after this relies on the printer still
            ' running once the script has exited.
            Process.Start(New ProcessStartInfo("bash", $"{IO.Path.Combine(Root(), "stubs/LabelPrinter/start")} 9100 /tmp/labels") With {.UseShellExecute = False}).WaitForExit()
        End If
        ' The folder is read from the first line of the printer's log rather than assumed, so a
        ' printer started earlier with another folder is still found; a first line ending " to
        ' /tmp/labels" gives "/tmp/labels". ReadLines throws if the log file does not exist yet.
        Dim Line As String = IO.File.ReadLines("/tmp/labelprinter.9100.log").First()
        Return Line.Substring(Line.IndexOf(" to ") + 4).Trim()
    End Function

    ''' <summary>The project's root: above the folder the tests run in or the tests' own folder.</summary>
    Private Shared Function Root() As String
        ' The current directory, the shell's PWD and the test assembly's folder are tried in that
        ' order; the first of them with an ancestor that holds stubs/LabelPrinter/start gives the
        ' root.
        For Each Start As String In {Environment.CurrentDirectory, Environment.GetEnvironmentVariable("PWD"), IO.Path.GetDirectoryName(GetType(ProductionTouchscreenTests).Assembly.Location)}
            ' A PWD variable that is missing or empty gives Nothing here, and that start is
            ' skipped.
            Dim Folder As IO.DirectoryInfo = If(String.IsNullOrEmpty(Start), Nothing, New IO.DirectoryInfo(Start))
            ' Walks up one parent at a time; Parent is Nothing above the file-system root, which
            ' ends the walk for that start.
            While Folder IsNot Nothing AndAlso Not IO.File.Exists(IO.Path.Combine(Folder.FullName, "stubs/LabelPrinter/start"))
                Folder = Folder.Parent
            End While
            If Folder IsNot Nothing Then Return Folder.FullName
        Next
        ' Reached only when no start folder has the stubs anywhere above it, and a fixed fallback
        ' path is returned instead.
        Return "/work/main"
    End Function

    Private Shared Function LabelsOf(Folder As String, Pallet As Integer, Product As String) As Integer
        ' The pause gives the printer process time to write the label file before the folder is
        ' read.
        Threading.Thread.Sleep(300)
        ' Matching "PALLET n^FS" ties the number to the field end of the template ProductionLabels
        ' installs, so a label for pallet 123 is not counted for pallet 12. Every file in the
        ' folder is read, including labels from earlier tests, which is why the product name,
        ' unique to each setup, must match as well.
        Return IO.Directory.GetFiles(Folder).Select(Function(File) IO.File.ReadAllText(File)).Count(Function(Label) Label.Contains("PALLET " & Pallet & "^FS") AndAlso Label.Contains(Product))
    End Function

    Private Shared Sub ProductionLabels()
        ' Upserted and left in place, not restored afterwards: one copy per pallet, so LabelsOf
        ' should find exactly one label for each pallet printed.
        Sql("INSERT INTO tblSETTINGS (Setting, Value) VALUES ('Production_Pallet_Label_Copies', '1') ON CONFLICT (Setting) DO UPDATE SET Value = '1'")
        ' A minimal template holding only the pallet number and product name, each in its own
        ' field ending in ^FS, which is the shape LabelsOf searches for.
        Sql("INSERT INTO tblTEMPLATES (Template, Value) VALUES ('Pallet_Label_Production', '^XA^FDPALLET {Pallet_No}^FS^FD{Product_Name}^FS^XZ') ON CONFLICT (Template) DO UPDATE SET Value = '^XA^FDPALLET {Pallet_No}^FS^FD{Product_Name}^FS^XZ'")
    End Sub

    <Fact>
    Public Sub ConfirmingAQuantitySavesThePalletCountsItOnTheOrderAndPrintsItsLabel()
        ' Called first so the printer is listening before the screen prints.
        Dim Folder As String = LabelFolder()
        ProductionLabels()
        Dim S As New Setup()
        Dim Order As DalviTra.Production_Order = S.Order(100)
        Dim Shown As String = Nothing
        Dim Dialogs As New ScreenDialogs()
        ' With QA checks on a share of the order's pallets (5%: one each 20 trays), none is due yet and the pallet is passed green.
        Dim Confirm As Action = Sub() Dialogs.Run(Function() New frmRAWMaterialUsage(),
                                                  Sub(Window)
                                                      ' Captured while the screen is up and before
                                                      ' confirming: product name, the quantity passed in
                                                      ' (12) and the order number, checked below as
                                                      ' "Cherries <code> 12 <number>".
                                                      Shown = Find(Of Label)(Window, "lblProduct").Text & " " & Find(Of Label)(Window, "lblQty").Text & " " & Find(Of Label)(Window, "lblProductionOrder").Text
                                                      ModalDialogs.Press(Window, "cmdConfirm")
                                                  End Sub,
                                                  Sub(Window) Window.ShowDialog(New Form(), Admin(), Order, 12D))
        ' Percentage QA checks and a 5% share are both on for this one confirmation and put back
        ' afterwards; the screen is shown with a throwaway owner form, the admin, the order and 12
        ' trays.
        WithSetting("UseProductionLinePercentQAChecks", "TRUE", Sub() WithSetting("ProductionLineQAChecksPercentage", "5", Confirm))

        ' No message at all is expected on the way: no QA prompt, no error and no confirmation.
        Assert.Empty(Dialogs.Dialogs)
        Assert.Equal($"Cherries {S.Code} 12 {Order.Number}", Shown)
        ' The order is reloaded from the database, so 12 here shows the saved figure and not only
        ' the object the screen held.
        Assert.Equal(12D, New DalviTra.Production_Order(Order.ID).ProducedQty)
        ' The new pallet is found by its order and its quantity of 12; its number then keys both
        ' the label search and the pallet reload.
        Dim Number As Integer = CInt(Sql("SELECT Number FROM tblPALLET WHERE Production = @p0 AND CurrentQuantity = 12", Order.ID))
        Assert.Equal(1, LabelsOf(Folder, Number, "Cherries " & S.Code))
        ' A GREEN QA status shows that no QA check was due for this pallet.
        Assert.Equal(New DalviTra.Status("GREEN", "QA_RAG").ID, New DalviTra.Pallet(Number).QAStatus)
    End Sub

    <Fact>
    Public Sub WithTheLabelPrintingServiceThePalletsLabelIsQueuedForIt()
        Dim Order As DalviTra.Production_Order = New Setup().Order(100)
        Dim Dialogs As New ScreenDialogs()
        ' With the label printing service setting on, the test expects a queue row for the pallet
        ' and does not start the label printer.
        WithSetting("General_UseLabelPrintingService", "True", Sub() Dialogs.Run(Function() New frmRAWMaterialUsage(), Sub(Window) ModalDialogs.Press(Window, "cmdConfirm"),
                                                                                  Sub(Window) Window.ShowDialog(New Form(), Admin(), Order, 12D)))

        Assert.Empty(Dialogs.Dialogs)
        ' The queue row is joined to the order's pallet and its address, port and raw-label flag
        ' concatenated, so one string compare checks all three; a missing row gives Nothing and
        ' fails the compare.
        Assert.Equal("127.0.0.1 9100 false", CStr(Sql("SELECT q.PrinterAddress || ' ' || q.Port || ' ' || q.RawPalletLabel FROM tblLABEL_PRINT_QUEUE q JOIN tblPALLET p ON p.ID = q.Pallet WHERE p.Production = @p0", Order.ID)))
    End Sub

    <Fact>
    Public Sub ExtendingAnExistingPalletPutsTheTraysMadeOnIt()
        Dim S As New Setup()
        Dim Order As DalviTra.Production_Order = S.Order(100)
        ' An on-stock pallet of 40 of the same product, tied to no order, is the one to be
        ' extended.
        Dim Existing As New DalviTra.Pallet With {.Product = S.Product, .CurrentQuantity = 40, .OriginalQuanity = 40, .Status = New DalviTra.Status("ONSTOCK", "PALLET").ID}
        Existing.Save(Admin().ID, False, False)
        Dim Dialogs As New ScreenDialogs()
        ' The pallet is reloaded to get the Number given to it on save; that number is what the
        ' operator types on the pad the extend button opens.
        TypeOnNumberPads(Dialogs, New DalviTra.Pallet(Existing.ID).Number)
        Dialogs.Run(Function() New frmRAWMaterialUsage(),
                    Sub(Window)
                        ModalDialogs.Press(Window, "cmdExtendExistingPallet")
                        ' Closed here only if the extension has not already closed the window, so
                        ' the run ends either way.
                        If Not Window.IsDisposed Then Window.Close()
                    End Sub,
                    Sub(Window) Window.ShowDialog(New Form(), Admin(), Order, 12D))

        Assert.Equal({Text("Pallet_Extended")}, Dialogs.Dialogs)
        ' The 40 already on the pallet plus the 12 made gives 52.
        Assert.Equal(52D, New DalviTra.Pallet(Existing.ID).CurrentQuantity)
        ' The order still gets a pallet row of its own, left OFFSTOCK with quantity 0, since its
        ' trays went onto the existing pallet.
        Assert.Equal("OFFSTOCK 0", CStr(Sql("SELECT s.Code || ' ' || p.CurrentQuantity::integer FROM tblPALLET p JOIN tblSTATUS s ON s.ID = p.Status WHERE p.Production = @p0", Order.ID)))
    End Sub

    <Fact>
    Public Sub APalletOnPositiveReleaseIsNotExtended()
        Dim Order As DalviTra.Production_Order = New Setup().Order(100)
        Dim Existing As New DalviTra.Pallet With {.Product = Order.Product, .CurrentQuantity = 40, .OriginalQuanity = 40, .Status = New DalviTra.Status("ONSTOCK", "PALLET").ID}
        Existing.Save(Admin().ID, False, False)
        ' A positive-release header with one detail row that names the existing pallet puts that
        ' pallet on positive release.
        Dim Release As Guid = NewID("INSERT INTO tblQA_POSITIVE_RELEASE_HEADER (EnteredBy) VALUES (@p0)", Admin().ID)
        Sql("INSERT INTO tblQA_POSITIVE_RELEASE_DETAIL_PALLET (HeaderID, StockPallet) VALUES (@p0, @p1)", Release, Existing.ID)
        Dim Dialogs As New ScreenDialogs()
        TypeOnNumberPads(Dialogs, New DalviTra.Pallet(Existing.ID).Number)
        Dialogs.Run(Function() New frmRAWMaterialUsage(),
                    Sub(Window)
                        ModalDialogs.Press(Window, "cmdExtendExistingPallet")
                        If Not Window.IsDisposed Then Window.Close()
                    End Sub,
                    Sub(Window) Window.ShowDialog(New Form(), Admin(), Order, 12D))

        ' Only the invalid-pallet title is recorded, with no extension message.
        Assert.Equal({Text("Pallet_Invalid_Title")}, Dialogs.Dialogs)
        ' The quantity stays 40 and the order has no pallet at all, so the refusal came before
        ' anything was saved.
        Assert.Equal(40D, New DalviTra.Pallet(Existing.ID).CurrentQuantity)
        Assert.Null(Sql("SELECT ID FROM tblPALLET WHERE Production = @p0", Order.ID))
    End Sub

#End Region

#Region "Line target"

    <Fact>
    Public Sub LineTargetIsRaisedAndLoweredOnItsButtonsAndSavedOnConfirm()
        Dim S As New Setup()
        ' Fixed at 40 so the arithmetic below is known: 40 + 1 + 1 − 1 = 41.
        Sql("UPDATE tblPRODUCTION_LINE SET CounterTarget = 40 WHERE ID = @p0", S.Line)
        Dim Shown As String = Nothing
        Dim Dialogs As New ScreenDialogs()
        Dialogs.Run(Function() New frmProductionLineInfo(),
                    Sub(Window)
                        ' Read before any button is pressed, so it shows the saved target of 40.
                        Shown = Find(Of Label)(Window, "lblProductionLineName").Text & " " & Find(Of Label)(Window, "lblPPMTarget").Text
                        ModalDialogs.Press(Window, "btnPPMUp")
                        ModalDialogs.Press(Window, "btnPPMUp")
                        ModalDialogs.Press(Window, "btnPPMDown")
                        ModalDialogs.Press(Window, "btnConfirm")
                    End Sub,
                    Sub(Window) Window.ShowDialog(New Form(), Admin(), New DalviTra.Production_Line(S.Line)))

        Assert.Empty(Dialogs.Dialogs)
        Assert.Equal($"Line {S.Code} 40", Shown)
        ' The line is reloaded, so 41 is the value Confirm saved and not only the figure shown on
        ' the screen.
        Assert.Equal(41, New DalviTra.Production_Line(S.Line).CounterTarget)
    End Sub

#End Region

#Region "Grading"

    ''' <summary>
    ''' A consignment of a raw product (a pallet of 50 received), a graded product of the same
    ''' group, and a grading line's order for the raw product.
    ''' </summary>
    Private Class GradingSetup
        ''' <summary>
        ''' Initialised first, so the graded product below can share its code suffix and its product
        ''' group.
        ''' </summary>
        Public ReadOnly S As New Setup()
        Public ReadOnly Graded As Guid = NewID("INSERT INTO tblPRODUCT (ProductCode, Name, ProductGroup, Finished, DefaultTraysPerPallet, LastModifiedBy) VALUES (@p0, @p1, @p2, true, 40, @p3)",
                                               "G" & S.Code, "Graded " & S.Code, S.Group, Admin().ID)
        Public ReadOnly Supplier As Guid = NewID("INSERT INTO tblSUPPLIER (Code, Name, Produce) VALUES (@p0, @p1, true)", "S" & S.Code, "Grower " & S.Code)
        Public ReadOnly Vehicle As Guid = NewID("INSERT INTO tblVEHICLE (Registration, LastModifiedBy) VALUES (@p0, @p1)", "V" & S.Code, Admin().ID)
        Public ReadOnly Consignment As DalviTra.Consignment
        ''' <summary>
        ''' The consignment's detail line, not a production line; the production line of this setup
        ''' is S.Line.
        ''' </summary>
        Public ReadOnly Line As DalviTra.Consignment_Detail
        Public ReadOnly RawPallet As DalviTra.Pallet
        Public ReadOnly Order As DalviTra.Production_Order

        Public Sub New()
            ' Turns the setup's production line into a grading line before the order is made on
            ' it.
            Sql("UPDATE tblPRODUCTION_LINE SET Grading = true WHERE ID = @p0", S.Line)
            Dim Header As New DalviTra.Consignment With {.OrderDate = Today, .ExpectedDate = Today, .Supplier = Supplier, .Vehicle = Vehicle,
                                                         .CreatedBy = Admin().ID, .ModifiedBy = Admin().ID, .PurchaseOrder = "PO " & S.Code}
            Header.Save()
            ' Header and detail are each reloaded by ID after saving, so the fields hold what the
            ' database stored.
            Consignment = New DalviTra.Consignment(Header.ID)
            Dim Detail As New DalviTra.Consignment_Detail With {.HeaderID = Consignment.ID, .ProductID = S.Product, .ProductGroupID = S.Group,
                                                                .Quantity = 50, .TraysPerPallet = 50, .Comments = "", .PalletMinimumDate = Today, .PalletMaximumDate = Today,
                                                                .CreatedBy = Admin().ID, .LastModifiedBy = Admin().ID}
            Detail.Save()
            Line = New DalviTra.Consignment_Detail(Detail.ID)
            ' The raw pallet the grading takes: 50 trays on stock, received against the
            ' consignment's header and line, so it traces back to the supplier.
            Dim Received As New DalviTra.Pallet With {.Product = S.Product, .CurrentQuantity = 50, .OriginalQuanity = 50, .ConsignmentHeader = Consignment.ID,
                                                      .ConsignmentLine = Line.ID, .Status = New DalviTra.Status("ONSTOCK", "PALLET").ID}
            Received.Save(Admin().ID, False, False)
            RawPallet = New DalviTra.Pallet(Received.ID)
            ' An order of the default 100 for the raw product on the grading line.
            Order = S.Order()
        End Sub
    End Class

    <Fact>
    Public Sub GradingTakesARawPalletPacksGradedPalletsFromItAndReturnsTheRest()
        Dim Folder As String = LabelFolder()
        ProductionLabels()
        Dim G As New GradingSetup()
        Dim RawOffStock, Shown As String
        Dim Dialogs As New ScreenDialogs()
        ' Answers the pad with the raw pallet's number; the driver reads the pallet's status as
        ' soon as the window is up, so the screen is expected to ask for the pallet as it opens.
        TypeOnNumberPads(Dialogs, G.RawPallet.Number)
        Dialogs.Drivers("frmGrading_Detail_Pallets") =
            Sub(Pallets)
                ' The raw pallet's row in the graded-raw table gives the ID that names its return
                ' control, btnReturn_<id>.
                Dim RawRow As Guid = CType(Sql("SELECT ID FROM tblPRODUCTION_GRADED_RAW WHERE Pallet = @p0", G.RawPallet.ID), Guid)
                Dim ReturnLabel As Control = Pallets.Controls.Find("btnReturn_" & RawRow.ToString, True).Single()
                ' The return handler is called with that control as its sender, as a tap would;
                ' the asserts expect the unused part to go back on stock.
                CallOn(Pallets, "btnReturn_Click", ReturnLabel, EventArgs.Empty)
                Pallets.Close()
            End Sub
        Dialogs.Run(Function() New frmGrading_Detail(),
                    Sub(Window)
                        ' Read first in the driver, before anything is produced, to show the
                        ' pallet went off stock when the grading took it.
                        RawOffStock = New DalviTra.Status(New DalviTra.Pallet(G.RawPallet.ID).Status).Code
                        ' Packs 30 trays of the graded product from the raw pallet by calling the
                        ' screen's own routine.
                        CallOn(Window, "ProducePallet", New DalviTra.Product(G.Graded), 30)
                        ModalDialogs.Press(Window, "cmdRefresh")
                        ' Both figures are formatted to whole numbers so "50.00" and "50" compare
                        ' the same: 50 started and 30 graded.
                        Shown = CDec(Find(Of Label)(Window, "lblRawStartingQuantity").Text).ToString("0") & " " & CDec(Find(Of Label)(Window, "lblRawGradedQuantity").Text).ToString("0")
                        ' Opening the raw-pallet list brings up frmGrading_Detail_Pallets, which
                        ' the driver above answers by returning the rest of the raw pallet.
                        CallOn(Window, "btnViewRawPallets_Click", Window, EventArgs.Empty)
                        Window.Close()
                    End Sub,
                    Sub(Window) Window.ShowDialog(Admin(), G.Order))

        Assert.Empty(Dialogs.Dialogs)
        Assert.Equal("OFFSTOCK", RawOffStock)
        Assert.Equal("50 30", Shown)
        ' The link row from the raw pallet to the pallet it produced gives the packed pallet.
        Dim Packed As New DalviTra.Pallet(CType(Sql("SELECT Produced_Pallet FROM tblPRODUCTION_GRADED_PRODUCED WHERE Raw_Pallet = @p0", G.RawPallet.ID), Guid))
        Assert.Equal(G.Graded, Packed.Product)
        Assert.Equal(30D, Packed.CurrentQuantity)
        Assert.Equal(1, LabelsOf(Folder, Packed.Number, "Graded " & G.S.Code))
        Dim Returned As New DalviTra.Pallet(G.RawPallet.ID)
        Assert.Equal("ONSTOCK", New DalviTra.Status(Returned.Status).Code)
        ' 50 taken minus 30 packed leaves 20 back on stock.
        Assert.Equal(20D, Returned.CurrentQuantity)
        ' The grading header for the order totals the 30 packed.
        Assert.Equal(30D, CDec(Sql("SELECT Total_Quantity FROM tblPRODUCTION_GRADED_HEADER WHERE Production_Order = @p0", G.Order.ID)))
    End Sub

    <Fact>
    Public Sub AProductAddedToTheGradingShowsTheQuantityPackedOfIt()
        Dim G As New GradingSetup()
        Sql("UPDATE tblPRODUCT SET RawMaterial = true, Produce = true WHERE ID = @p0", G.Graded)
        Dim Packed As String = Nothing
        Dim Dialogs As New ScreenDialogs()
        ' Two pads in order: the first takes the raw pallet's number when the screen opens, the
        ' second the 30 for the added product.
        TypeOnNumberPads(Dialogs, G.RawPallet.Number, 30)
        ' The chooser's row for the graded product is found by its Tag in drProducts and its
        ' select handler called, as a tap would.
        Dialogs.Drivers("frmProductSelection") = Sub(Chooser) CallOn(Chooser, "lblSelect_Click", RowButton(Chooser, G.Graded, "drProducts", "lblSelect"), EventArgs.Empty)
        Dialogs.Run(Function() New frmGrading_Detail(),
                    Sub(Window)
                        CallOn(Window, "btnAddOutputProduct_Click", Window, EventArgs.Empty)
                        ' The packed-amount label is named after the product's ID, so there is one
                        ' such label per product added.
                        Packed = Find(Of Label)(Window, "lblAmountPacked_" & G.Graded.ToString).Text
                        Window.Close()
                    End Sub,
                    Sub(Window) Window.ShowDialog(Admin(), G.Order))

        Assert.Empty(Dialogs.Dialogs)
        Assert.Equal(30D, CDec(Packed))
    End Sub

#End Region

#Region "Raw-material pre-allocation and the batch run"

    ''' <summary>
    ''' GradingSetup's received pallet of 50 put on its line, which does not grade, with the raw
    ''' material used by line (the batch usage mode) for the time of a test.
    ''' </summary>
    Private Class RawOnLine
        Inherits GradingSetup
        ''' <summary>
        ''' Derived-class field initialisers run after the base constructor, so this reads the usage
        ''' mode after GradingSetup has built its rows but before the constructor body below changes
        ''' it.
        ''' </summary>
        Private ReadOnly ModeBefore As Object = Sql("SELECT Value FROM tblSETTINGS WHERE Setting = 'Production_Raw_Materual_Usage_Mode'")

        Public Sub New()
            ' The base made this a grading line; the batch usage mode is tried on an ordinary
            ' line.
            Sql("UPDATE tblPRODUCTION_LINE SET Grading = false WHERE ID = @p0", S.Line)
            ' Puts the received raw pallet on the line, so the pre-allocation screen lists it for
            ' that line.
            Sql("UPDATE tblPALLET SET ProductionLine = @p0 WHERE ID = @p1", S.Line, RawPallet.ID)
            UsageMode("AUTOALLOCATIONBATCH")
        End Sub

        Public Shared Sub UsageMode(Mode As Object)
            ' Deletes and then inserts rather than updating, so a row exists only when a mode is
            ' given; Nothing or DBNull leaves no row.
            Sql("DELETE FROM tblSETTINGS WHERE Setting = 'Production_Raw_Materual_Usage_Mode'")
            If Mode IsNot Nothing AndAlso Not IsDBNull(Mode) Then Sql("INSERT INTO tblSETTINGS (Setting, Value) VALUES ('Production_Raw_Materual_Usage_Mode', @p0)", Mode)
        End Sub

        ''' <summary>
        ''' Nothing calls this automatically: each test calls it in a Finally, or the batch mode
        ''' would stay set for later tests.
        ''' </summary>
        Public Sub Restore()
            UsageMode(ModeBefore)
        End Sub
    End Class

    ''' <summary>The rows the pre-allocation screen shows: pallet number, quantity and product with supplier.</summary>
    Private Shared Function Rows(Window As Form) As String()
        ' Child items are sorted by Top so rows read in screen order whatever the order of the
        ' control collection; each row joins pallet number, available quantity and description
        ' with single spaces.
        Return Find(Of Control)(Window, "drRAWMaterial").Controls.Cast(Of Control)().OrderBy(Function(Item) Item.Top).
            Select(Function(Item) String.Join(" ", {"lblPalletNo", "lblRawAvailableQty", "lblRawProductDesc"}.Select(Function(Name) Item.Controls.Find(Name, True).Single().Text))).ToArray()
    End Function

    ''' <summary>The action label of a pallet's (or line's) row, as the operator taps it.</summary>
    Private Shared Function RowButton(Window As Form, Pallet As Guid, Optional Repeater As String = "drRAWMaterial", Optional Name As String = "lblAllocate") As Control
        ' Tags hold each row's ID; Single fails when no row, or more than one, carries that ID, so
        ' every call expects exactly one match.
        Return Find(Of Control)(Window, Repeater).Controls.Find(Name, True).Single(Function(Label) Label.Tag IsNot Nothing AndAlso Label.Tag.ToString() = Pallet.ToString())
    End Function

    <Fact>
    Public Sub APalletOnTheLineIsSetAsideForItAndTakenBackOffIt()
        Dim G As New RawOnLine()
        Dim Shown, AfterSettingAside, SetAside, AfterTakingBack As String()
        Dim WhileSetAside As String = Nothing
        Dim Dialogs As New ScreenDialogs()
        Try
            Dialogs.Run(Function() New frmRawMaterialPreallocation(),
                        Sub(Window)
                            ' At the start the raw pallet of 50 is the only row available for the
                            ' line.
                            Shown = Rows(Window)
                            ' Tapping the pallet's row sets it aside for the line, after which it
                            ' leaves the available list.
                            CallOn(Window, "lblAllocate_Click", RowButton(Window, G.RawPallet.ID), EventArgs.Empty)
                            AfterSettingAside = Rows(Window)
                            ' Pallet status and whether its pre-allocation names this line, read
                            ' from the database mid-run; expected "OFFSTOCK True".
                            WhileSetAside = New DalviTra.Status(New DalviTra.Pallet(G.RawPallet.ID).Status).Code & " " &
                                            New DalviTra.Production_Raw_Material_Preallocation(G.RawPallet).ProductionLine.Equals(G.S.Line)
                            ' Switches the list to the pallets already set aside, where the same
                            ' row shows up again.
                            ModalDialogs.Press(Window, "cmdShowAllocated")
                            SetAside = Rows(Window)
                            ' Tapping the row in this view takes the pallet back, so it leaves
                            ' this list too.
                            CallOn(Window, "lblAllocate_Click", RowButton(Window, G.RawPallet.ID), EventArgs.Empty)
                            AfterTakingBack = Rows(Window)
                            Window.Close()
                        End Sub,
                        Sub(Window) Window.ShowDialog(New Form(), Admin(), New DalviTra.Production_Line(G.S.Line)))
        Finally
            ' The usage mode is put back even when the screen or a driver throws.
            G.Restore()
        End Try

        ' The description label holds two lines, product code and name and then supplier code and
        ' name, joined with the platform's newline.
        Dim Row As String = $"{G.RawPallet.Number} 50 P{G.S.Code} | Cherries {G.S.Code}{Environment.NewLine}S{G.S.Code} | Grower {G.S.Code}"
        Assert.Empty(Dialogs.Dialogs)
        Assert.Equal({Row}, Shown)
        Assert.Empty(AfterSettingAside)
        Assert.Equal("OFFSTOCK True", WhileSetAside)
        Assert.Equal({Row}, SetAside)
        Assert.Empty(AfterTakingBack)
        ' After taking it back the pallet is on stock again, and its pre-allocation row is deleted
        ' rather than hidden.
        Assert.Equal("ONSTOCK", New DalviTra.Status(New DalviTra.Pallet(G.RawPallet.ID).Status).Code)
        Assert.Equal(0L, CLng(Sql("SELECT count(*) FROM tblPRODUCTION_RAW_MATERIAL_PREALLOCATION WHERE Pallet = @p0", G.RawPallet.ID)))
    End Sub

    <Fact>
    Public Sub TheBatchRunSharesTheRawMaterialSetAsideForALineOutToThePalletsMadeOnIt()
        Dim G As New RawOnLine()
        Try
            ' The graded product takes one tray of the raw product to a tray; the raw pallet is set
            ' aside for the line as the pre-allocation screen does it, and 40 trays are made on the line.
            Sql("UPDATE tblPRODUCT SET BOMPercentage = false WHERE ID = @p0", G.Graded)
            Sql("INSERT INTO tblBOM (Product, Material, ProductGroup, Units, LastModifiedBy) VALUES (@p0, @p1, @p2, 1, @p3)", G.Graded, G.S.Product, G.S.Group, Admin().ID)
            Dim Aside As New DalviTra.Production_Raw_Material_Preallocation With {.Pallet = G.RawPallet.ID, .ProductionLine = G.S.Line}
            ' Saving the pre-allocation and then setting the pallet OFFSTOCK leaves the same state
            ' the pre-allocation screen left in the test above.
            Aside.Save(Admin())
            Sql("UPDATE tblPALLET SET Status = (SELECT ID FROM tblSTATUS WHERE Code = 'OFFSTOCK' AND Type = 'PALLET') WHERE ID = @p0", G.RawPallet.ID)
            ' 40 trays of the graded product made on the line for an order of 40 of it.
            Dim Made As New DalviTra.Pallet With {.Product = G.Graded, .CurrentQuantity = 40, .OriginalQuanity = 40, .Production = G.S.Order(40, G.Graded).ID,
                                                  .ProductionLine = G.S.Line, .Status = New DalviTra.Status("ONSTOCK", "PALLET").ID}
            Made.Save(Admin().ID, False, False)

            ' The first run returns Nothing as there is no shortage.
            Dim Shortages As DataTable = New DalviTra.Production_Line(G.S.Line).ProcessAutoAllocations(Admin())
            ' The second run finds nothing left to share and returns an empty table, so running
            ' twice does not allocate twice.
            Dim SecondRun As DataTable = New DalviTra.Production_Line(G.S.Line).ProcessAutoAllocations(Admin())

            Assert.Null(Shortages)
            Assert.Equal(0, SecondRun.Rows.Count)
            Dim Used As DataTable = DalviTra.Production_Raw_Material_Allocation.List(Guid.Empty, G.RawPallet.ID, Guid.Empty, Guid.Empty, Guid.Empty)
            ' One allocation, to the pallet made: all 50 set aside go to it against the 40
            ' produced, so the whole set-aside pallet is used up, not just one tray per tray made.
            Assert.Equal({"1 50 40"}, Used.Rows.Cast(Of DataRow).Select(Function(R) $"{If(CType(R("Produced Pallet ID"), Guid) = Made.ID, 1, 0)} {CDec(R("RAW Amount")):0} {CDec(R("Produced Qty")):0}"))
            Dim Raw As New DalviTra.Pallet(G.RawPallet.ID)
            ' The raw pallet ends off stock with nothing left on it.
            Assert.Equal("OFFSTOCK 0", New DalviTra.Status(Raw.Status).Code & " " & Raw.CurrentQuantity.ToString("0"))
            Dim Source As New DalviTra.Pallet_Source(New DalviTra.Pallet(Made.ID))
            ' The made pallet's source traces back to the raw pallet and its consignment's
            ' supplier, at 100% because it is the only source.
            Assert.Equal($"{G.RawPallet.ID} {G.Supplier} 100", $"{Source.RawPallet} {Source.Supplier} {Source.Percentage:0}")
        Finally
            G.Restore()
        End Try
    End Sub

    ''' <summary>A pallet of the product received on GradingSetup's consignment, on the line and set aside for it as the pre-allocation screen does it.</summary>
    Private Shared Function SetAside(G As RawOnLine, Product As Guid, Quantity As Decimal) As Guid
        ' Saved straight as OFFSTOCK and on the line, and given its pre-allocation row below,
        ' which together are the state the pre-allocation screen leaves; being received on the
        ' setup's consignment line gives it a supplier.
        Dim Received As New DalviTra.Pallet With {.Product = Product, .CurrentQuantity = Quantity, .OriginalQuanity = Quantity, .ConsignmentHeader = G.Consignment.ID,
                                                  .ConsignmentLine = G.Line.ID, .ProductionLine = G.S.Line, .Status = New DalviTra.Status("OFFSTOCK", "PALLET").ID}
        Received.Save(Admin().ID, False, False)
        Call New DalviTra.Production_Raw_Material_Preallocation With {.Pallet = Received.ID, .ProductionLine = G.S.Line}.Save(Admin())
        Return Received.ID
    End Function

    ''' <summary>A raw pallet's allocations as "amount produced", largest first.</summary>
    Private Shared Function UsedFrom(RawPallet As Guid) As String()
        ' Sorted as strings, descending, so "25 20" comes before "15 12"; the character comparison
        ' would put a "9 ..." entry above "25 ...", which suits only the two-digit figures these
        ' tests use.
        Return DalviTra.Production_Raw_Material_Allocation.List(Guid.Empty, RawPallet, Guid.Empty, Guid.Empty, Guid.Empty).Rows.Cast(Of DataRow).
            Select(Function(R) $"{CDec(R("RAW Amount")):0} {CDec(R("Produced Qty")):0}").OrderByDescending(Function(Used) Used).ToArray()
    End Function

    <Fact>
    Public Sub TheBatchRunTakesWhatAPalletHasLeftAfterItsFirstShareAndTheRestFromTheNextPallet()
        Dim G As New RawOnLine()
        Try
            ' Two pallets of 20 trays, one raw tray a tray, made from 40 and then 10 trays set aside.
            Sql("UPDATE tblPRODUCT SET BOMPercentage = false WHERE ID = @p0", G.Graded)
            Sql("INSERT INTO tblBOM (Product, Material, ProductGroup, Units, LastModifiedBy) VALUES (@p0, @p1, @p2, 1, @p3)", G.Graded, G.S.Product, G.S.Group, Admin().ID)
            ' The raw pallet is cut from 50 to 40, so 40 + 10 = 50 are set aside for the 40 trays
            ' made: 1.25 raw trays a tray.
            Sql("UPDATE tblPALLET SET CurrentQuantity = 40 WHERE ID = @p0", G.RawPallet.ID)
            Call New DalviTra.Production_Raw_Material_Preallocation With {.Pallet = G.RawPallet.ID, .ProductionLine = G.S.Line}.Save(Admin())
            Dim Second As Guid = SetAside(G, G.S.Product, 10)
            Dim Order As Guid = G.S.Order(40, G.Graded).ID
            For Each Made As Integer In {1, 2}
                Call New DalviTra.Pallet With {.Product = G.Graded, .CurrentQuantity = 20, .OriginalQuanity = 20, .Production = Order,
                                               .ProductionLine = G.S.Line, .Status = New DalviTra.Status("ONSTOCK", "PALLET").ID}.Save(Admin().ID, False, False)
            Next

            ' Nothing is returned as the set-aside raw material covers what was made.
            Assert.Null(New DalviTra.Production_Line(G.S.Line).ProcessAutoAllocations(Admin()))

            ' The first pallet made takes 20 × 1.25 = 25 from the 40-tray pallet, leaving 15; the
            ' second also needs 25, takes those 15 (15 / 1.25 = 12 trays) and the other 10 from
            ' the next pallet (8 trays).
            Assert.Equal({"25 20", "15 12"}, UsedFrom(G.RawPallet.ID))
            Assert.Equal({"10 8"}, UsedFrom(Second))
            ' Both raw pallets are used up.
            Assert.Equal({0D, 0D}, {New DalviTra.Pallet(G.RawPallet.ID).CurrentQuantity, New DalviTra.Pallet(Second).CurrentQuantity})
        Finally
            G.Restore()
        End Try
    End Sub

    <Fact>
    Public Sub TheBatchRunMakesUpARoundedShortfallInTheBillOfMaterialsUnits()
        Dim G As New RawOnLine()
        Try
            ' Trays of 2 units with 1 unit of the raw product each: 42 made from two pallets of 21,
            ' each share making 10.5, rounded to 10, so the batch run adds the 1 short to one share.
            Sql("UPDATE tblPRODUCT SET BOMPercentage = false, Units = 2 WHERE ID = @p0", G.Graded)
            Sql("INSERT INTO tblBOM (Product, Material, ProductGroup, Units, LastModifiedBy) VALUES (@p0, @p1, @p2, 1, @p3)", G.Graded, G.S.Product, G.S.Group, Admin().ID)
            Sql("UPDATE tblPALLET SET CurrentQuantity = 21 WHERE ID = @p0", G.RawPallet.ID)
            Call New DalviTra.Production_Raw_Material_Preallocation With {.Pallet = G.RawPallet.ID, .ProductionLine = G.S.Line}.Save(Admin())
            Dim Second As Guid = SetAside(G, G.S.Product, 21)
            Call New DalviTra.Pallet With {.Product = G.Graded, .CurrentQuantity = 42, .OriginalQuanity = 42, .Production = G.S.Order(42, G.Graded).ID,
                                           .ProductionLine = G.S.Line, .Status = New DalviTra.Status("ONSTOCK", "PALLET").ID}.Save(Admin().ID, False, False)

            Assert.Null(New DalviTra.Production_Line(G.S.Line).ProcessAutoAllocations(Admin()))

            ' Which raw pallet's share gets the extra unit is not fixed, so both lists are merged
            ' and sorted; produced figures of 11 and 10 add up to 21 across the two shares.
            Assert.Equal({"21 11", "21 10"}, UsedFrom(G.RawPallet.ID).Concat(UsedFrom(Second)).OrderByDescending(Function(Used) Used))
        Finally
            G.Restore()
        End Try
    End Sub

    <Fact>
    Public Sub TheBatchRunSharesOutToPalletsOfProductsMadeFromDifferentRawMaterials()
        Dim G As New RawOnLine()
        Try
            ' The graded product is made from the raw product, a mix from another group's product,
            ' one tray a tray; a pallet of 10 of each is made on the line from 10 set aside.
            Dim Other As New Setup()
            ' A second product from the other setup's group, made only from that setup's product.
            Dim Mix As Guid = NewID("INSERT INTO tblPRODUCT (ProductCode, Name, ProductGroup, Finished, BOMPercentage, LastModifiedBy) VALUES (@p0, @p1, @p2, true, false, @p3)",
                                    "M" & Other.Code, "Mix " & Other.Code, Other.Group, Admin().ID)
            Sql("UPDATE tblPRODUCT SET BOMPercentage = false WHERE ID = @p0", G.Graded)
            Sql("INSERT INTO tblBOM (Product, Material, ProductGroup, Units, LastModifiedBy) VALUES (@p0, @p1, @p2, 1, @p3)", G.Graded, G.S.Product, G.S.Group, Admin().ID)
            Sql("INSERT INTO tblBOM (Product, Material, ProductGroup, Units, LastModifiedBy) VALUES (@p0, @p1, @p2, 1, @p3)", Mix, Other.Product, Other.Group, Admin().ID)
            Sql("UPDATE tblPALLET SET CurrentQuantity = 10 WHERE ID = @p0", G.RawPallet.ID)
            Call New DalviTra.Production_Raw_Material_Preallocation With {.Pallet = G.RawPallet.ID, .ProductionLine = G.S.Line}.Save(Admin())
            Dim OtherRaw As Guid = SetAside(G, Other.Product, 10)
            ' A pallet of 10 of each product is made, each on its own order of 10 on the same
            ' line.
            For Each Made As Guid In {G.Graded, Mix}
                Call New DalviTra.Pallet With {.Product = Made, .CurrentQuantity = 10, .OriginalQuanity = 10, .Production = G.S.Order(10, Made).ID,
                                               .ProductionLine = G.S.Line, .Status = New DalviTra.Status("ONSTOCK", "PALLET").ID}.Save(Admin().ID, False, False)
            Next

            Assert.Null(New DalviTra.Production_Line(G.S.Line).ProcessAutoAllocations(Admin()))

            ' Each raw pallet goes wholly to the product whose bill of materials names it, and
            ' none of it to the other product.
            Assert.Equal({"10 10"}, UsedFrom(G.RawPallet.ID))
            Assert.Equal({"10 10"}, UsedFrom(OtherRaw))
        Finally
            G.Restore()
        End Try
    End Sub

    <Fact>
    Public Sub TheBatchRunForAnOrderListsTheShortageAndSharesNothingOutWhenTooLittleIsSetAside()
        Dim G As New RawOnLine()
        Try
            ' 60 trays made of the raw product, one to one by percentage, and only the 50 on the line set aside for the order.
            Sql("INSERT INTO tblBOM (Product, Material, ProductGroup, Units, ProducePercentage, LastModifiedBy) VALUES (@p0, @p1, @p2, 1, 100, @p3)", G.Graded, G.S.Product, G.S.Group, Admin().ID)
            Dim Order As DalviTra.Production_Order = G.S.Order(60, G.Graded)
            ' Set aside for this order as well as the line, so the batch run for the order finds
            ' it; the pallet is left on stock here.
            Dim Aside As New DalviTra.Production_Raw_Material_Preallocation With {.Pallet = G.RawPallet.ID, .ProductionLine = G.S.Line, .ProductionOrder = Order.ID}
            Aside.Save(Admin())
            Dim Made As New DalviTra.Pallet With {.Product = G.Graded, .CurrentQuantity = 60, .OriginalQuanity = 60, .Production = Order.ID,
                                                  .ProductionLine = G.S.Line, .Status = New DalviTra.Status("ONSTOCK", "PALLET").ID}
            Made.Save(Admin().ID, False, False)

            ' The run is made for the order rather than for the line.
            Dim Shortages As DataTable = New DalviTra.Production_Order(Order.ID).ProcessAutoOrderAllocations(Admin())

            ' One shortage row for the raw product: 60 required for the 60 made at 100%, and 50
            ' available.
            Assert.Equal({$"{G.S.Product} 60 50"}, Shortages.Rows.Cast(Of DataRow).Select(Function(R) $"{R("Product")} {CDec(R("Required")):0} {CDec(R("Available")):0}"))
            ' With the shortage nothing is allocated and the raw pallet keeps its 50, so the
            ' order's run shares out no part of what was set aside.
            Assert.Equal(0, DalviTra.Production_Raw_Material_Allocation.List(Guid.Empty, G.RawPallet.ID, Guid.Empty, Guid.Empty, Guid.Empty).Rows.Count)
            Assert.Equal(50D, New DalviTra.Pallet(G.RawPallet.ID).CurrentQuantity)
        Finally
            G.Restore()
        End Try
    End Sub

    <Fact>
    Public Sub TheCheckweigherBatchRunForAnOrderGivenWithoutALineRunsOnTheOrdersLine()
        Dim S As New Setup()
        Dim Order As DalviTra.Production_Order = S.Order(20)
        Call New DalviTra.Pallet With {.Product = S.Product, .CurrentQuantity = 20, .OriginalQuanity = 20, .Production = Order.ID,
                                       .ProductionLine = S.Line, .Status = New DalviTra.Status("ONSTOCK", "PALLET").ID}.Save(Admin().ID, False, False)

        ' Called with the order alone and no line; Nothing means no shortage was reported.
        Assert.Null(New External_Plugins.Belbevik_Batch_Process().ProcessAutoAllocations(Admin(), Order.ID))
        ' The batch row is recorded against the order's own line, showing the line was taken from
        ' the order.
        Assert.Equal(1L, CLng(Sql("SELECT count(*) FROM tblPRODUCTION_BATCH WHERE ProductionLine = @p0", S.Line)))
    End Sub

#End Region

#Region "Check-weigher"

    <Fact>
    Public Sub TheCheckweighersAnswerForAPalletSetAsideIsLoggedAndSavedOnThePallet()
        ' The line's check-weigher is the stand-in on this machine; it answers to the plug-in's listener, which (on one machine) listens on another port.
        Const Device As Integer = 21010, Listener As Integer = 21011
        ' The device script gets its port, a log path and the listener's endpoint to answer to;
        ' the steps after it rely on the device still running once the script has exited.
        Process.Start(New ProcessStartInfo("bash", $"{IO.Path.Combine(Root(), "stubs/Checkweigher/start")} {Device} /tmp/checkweigher.{Device} 127.0.0.1:{Listener}") With {.UseShellExecute = False}).WaitForExit()
        Dim G As New RawOnLine()
        Dim Plugin As Guid = NewID("INSERT INTO tblPLUGIN (Code, Name, Type) VALUES (@p0, 'Check-weigher', 'CHECKWEIGHER')", "CW" & G.S.Code)
        ' The line's finished-goods weighing machine is this machine, typed by the new
        ' check-weigher plug-in row.
        Sql("UPDATE tblPRODUCTION_LINE SET WeighingMachine_Finished = '127.0.0.1', WeighingMachine_FinishedType = @p1 WHERE ID = @p0", G.S.Line, Plugin)
        ' 2.5 a tray over the pallet's 50 trays gives the total weight of 125.0 expected below.
        Sql("UPDATE tblPALLET SET AvgTrayWeight = 2.5 WHERE ID = @p0", G.RawPallet.ID)
        ' Port is a Shared field used by every plug-in instance, so its value is kept here and put
        ' back in the Finally.
        Dim PortBefore As Integer = External_Plugins.Belbevik.Port
        Dim Belbevik As New External_Plugins.Belbevik(Admin())
        Dim Answer As String = Nothing, Failure As Exception = Nothing
        ' The listener thread is started while Port holds the listener's port.
        External_Plugins.Belbevik.Port = Listener
        ' The background thread keeps either the answer or the exception, and both are checked
        ' only after Join.
        Dim Listening As New Threading.Thread(Sub()
                                                  Try
                                                      Answer = Belbevik.ListenForPallets()
                                                  Catch ex As Exception
                                                      Failure = ex
                                                  End Try
                                              End Sub)
        Listening.Start()
        Dim Dialogs As New ScreenDialogs()
        Try
            ' Waits, with no time limit, until the listener object exists, and only then switches
            ' Port to the device's port for the screen's request.
            While Belbevik.TCPListener Is Nothing : Threading.Thread.Sleep(50) : End While
            External_Plugins.Belbevik.Port = Device
            Dialogs.Run(Function() New frmRawMaterialPreallocation(),
                        Sub(Window)
                            ' Setting the raw pallet aside is the step the test expects to make
                            ' the device answer to the listener.
                            CallOn(Window, "lblAllocate_Click", RowButton(Window, G.RawPallet.ID), EventArgs.Empty)
                            Window.Close()
                        End Sub,
                        Sub(Window) Window.ShowDialog(New Form(), Admin(), New DalviTra.Production_Line(G.S.Line), G.Order))
            ' Waits up to 30 seconds for the listener to return; a timeout fails the test.
            Assert.True(Listening.Join(30000))
        Finally
            ' Done in the Finally so the listener is stopped even when the wait times out.
            Belbevik.KillListener()
            External_Plugins.Belbevik.Port = PortBefore
            G.Restore()
        End Try

        Assert.Empty(Dialogs.Dialogs)
        Assert.Null(Failure)
        ' The raw answer was logged as external data under the plug-in's application name.
        Assert.Equal("BELBEVIK Recieved Pallet", CStr(Sql("SELECT Application FROM tblLOGS_EXTERNALDATA WHERE Data = @p0", Answer)))
        ' The received-pallet row for this line holds the pallet's 50 trays and their total of
        ' 125.0.
        Assert.Equal($"{G.S.Line} 50 125.0", CStr(Sql("SELECT ProductionLine || ' ' || TotalCount::integer || ' ' || TotalWeight::numeric(9, 1) FROM tblRECIEVED_PALLETS_BELBEVIK WHERE Pallet = @p0", G.RawPallet.ID)))
        Dim Weighed As New DalviTra.Pallet(G.RawPallet.ID)
        ' Count 50, total 125.0 and average 125.0 / 50 = 2.5 are saved on the pallet itself.
        Assert.Equal("50 125.0 2.5", $"{Weighed.PackedOutUnitCount:0} {Weighed.PackedOutTotalWeight:0.0} {Weighed.PackedOutAvgWeight:0.0}")
    End Sub

    <Fact>
    Public Sub OnACheckweigherLineAUsedQuantityAboveTheWeighedOneSplitsThePallet()
        ' Only makes sure a label printer is listening; the folder it returns is not needed here.
        LabelFolder()
        Dim G As New RawOnLine()
        Dim Plugin As Guid = NewID("INSERT INTO tblPLUGIN (Code, Name, Type) VALUES (@p0, 'Check-weigher', 'CHECKWEIGHER')", "CW" & G.S.Code)
        Sql("UPDATE tblPRODUCTION_LINE SET WeighingMachine_FinishedType = @p1 WHERE ID = @p0", G.S.Line, Plugin)
        Call New DalviTra.Production_Raw_Material_Preallocation With {.Pallet = G.RawPallet.ID, .ProductionLine = G.S.Line}.Save(Admin())
        Sql("UPDATE tblPALLET SET Status = (SELECT ID FROM tblSTATUS WHERE Code = 'OFFSTOCK' AND Type = 'PALLET') WHERE ID = @p0", G.RawPallet.ID)
        ' Records the check-weigher as having counted 20 trays of the pallet, without any device
        ' involved.
        Sql("INSERT INTO tblRECIEVED_PALLETS_BELBEVIK (Pallet, TotalCount, ProductionLine) VALUES (@p0, 20, @p1)", G.RawPallet.ID, G.S.Line)
        Dim Dialogs As New ScreenDialogs()
        ' One pad value: 40 trays, more than the 20 weighed.
        TypeOnNumberPads(Dialogs, 40)
        Try
            ' The split question is set to the produced quantity for this run only.
            WithSetting("Production_SplitPalletQuestion", "PRODUCEDQUANTITY",
                        Sub() Dialogs.Run(Function() New frmRawMaterialPreallocation(),
                                          Sub(Window)
                                              ' Shows the pallets set aside and switches to
                                              ' returning them; tapping the pallet then asks for
                                              ' the quantity on the pad.
                                              ModalDialogs.Press(Window, "cmdShowAllocated")
                                              ModalDialogs.Press(Window, "cmdReturnPallet")
                                              CallOn(Window, "lblAllocate_Click", RowButton(Window, G.RawPallet.ID), EventArgs.Empty)
                                              Window.Close()
                                          End Sub,
                                          Sub(Window) Window.ShowDialog(New Form(), Admin(), New DalviTra.Production_Line(G.S.Line), G.Order)))
        Finally
            G.Restore()
        End Try

        Assert.Empty(Dialogs.Dialogs)
        ' The pallet ends with 40.
        Assert.Equal(40D, New DalviTra.Pallet(G.RawPallet.ID).CurrentQuantity)
    End Sub

    <Fact>
    Public Sub TheBatchRunForALineWithACheckweigherReportsWithoutAnOrder()
        Dim S As New Setup()
        Dim Plugin As Guid = NewID("INSERT INTO tblPLUGIN (Code, Name, Type) VALUES (@p0, 'Check-weigher', 'CHECKWEIGHER')", "CW" & S.Code)
        Sql("UPDATE tblPRODUCTION_LINE SET WeighingMachine_FinishedType = @p1 WHERE ID = @p0", S.Line, Plugin)
        Dim Result As Object
        ' A board is made only to call BatchProcess, with the admin as its user; Using disposes it
        ' afterwards.
        Using Board As New frmOrders With {.CurrentUser = Admin()}
            ' Arguments are the mode name, the line and no order.
            Result = CallOn(Board, "BatchProcess", "AutoAllocationBatch", New DalviTra.Production_Line(S.Line), Nothing)
        End Using

        ' The result's type is not referenced here, so its public Title field is read by
        ' reflection and has to be the batch-processing title text.
        Assert.Equal(Text("BatchProcessing_Title"), CStr(Result.GetType().GetField("Title").GetValue(Result)))
    End Sub

#End Region

#Region "Order board: the list"

#End Region

#Region "Order board: choosing lines"

    ''' <summary>The lines this terminal shows: its own setting, which the lines screen saves and the line chooser reads.</summary>
    Private Shared Function TerminalLines() As Specialized.StringCollection
        ' The settings class is looked up by name in the screens' assembly and reached through its
        ' shared Default instance.
        Dim Settings As Type = GetType(frmLines).Assembly.GetType("Production_Touchscreen.My.MySettings")
        ' The collection the screens use is returned itself, so clearing it here changes what they
        ' see.
        Return CType(Settings.GetProperty("ProductionLines").GetValue(Settings.GetProperty("Default").GetValue(Nothing)), Specialized.StringCollection)
    End Function

    <Fact>
    Public Sub TheLineChooserListsTheEnabledLinesAndReturnsThePickedOne()
        ' Off is created not started and then disabled, to show that disabled lines are left out
        ' of the chooser.
        Dim S As New Setup(), Off As New Setup(False)
        Sql("UPDATE tblPRODUCTION_LINE SET Enabled = false WHERE ID = @p0", Off.Line)
        Dim Listed As String() = Nothing
        Dim Picked As DalviTra.Production_Line = Nothing
        Dim Dialogs As New ScreenDialogs()
        Dialogs.Run(Function() New frmLines(),
                    Sub(Window)
                        Listed = Find(Of Control)(Window, "drLines").Controls.Cast(Of Control)().
                            Select(Function(Item) Item.Controls.Find("lblProductionLine", True).Single().Text & " " & Item.Controls.Find("lblLineStatus", True).Single().Text).ToArray()
                        ' Tapping the setup's line closes the chooser, and ShowDialog returns that
                        ' line as Picked.
                        CallOn(Window, "lblSelect_Click", RowButton(Window, S.Line, "drLines", "lblSelect"), EventArgs.Empty)
                    End Sub,
                    Sub(Window) Picked = Window.ShowDialog(New Form(), Admin()))

        Assert.Empty(Dialogs.Dialogs)
        Assert.Contains($"Line {S.Code} True", Listed)
        ' No row of the disabled line appears, whatever its status text.
        Assert.DoesNotContain(Listed, Function(Row) Row.StartsWith($"Line {Off.Code}"))
        Assert.Equal(S.Line, Picked.ID)
    End Sub

    <Fact>
    Public Sub TheLinesScreenSavesTheTickedLines()
        Dim S As New Setup()
        Dim Dialogs As New ScreenDialogs()
        Try
            Dialogs.Run(Function() New frmActiveLinesMaintenance(),
                        Sub(Window)
                            ' The line is ticked and the screen left through cmdCancel; the assert
                            ' below expects the tick kept on this terminal's setting.
                            CallOn(Window, "lblSelect_Click", RowButton(Window, S.Line, "drLines", "lblSelect"), EventArgs.Empty)
                            ModalDialogs.Press(Window, "cmdCancel")
                        End Sub,
                        Sub(Window) Window.ShowDialog(New Form(), Admin()))

            Assert.Empty(Dialogs.Dialogs)
            ' Exactly one line is expected, so the setting has to be empty before this test.
            Assert.Equal({S.Line.ToString()}, TerminalLines().Cast(Of String)())
        Finally
            ' Cleared in the Finally so other tests start with no terminal lines.
            TerminalLines().Clear()
        End Try
    End Sub

#End Region

#Region "People on a line"

    <Fact>
    Public Sub AClockedInPersonIsPutOnTheLineAndTakenOffIt()
        Dim S As New Setup()
        ' A person already marked as clocked in, with the pay fields filled in and a surname made
        ' unique by the setup's code.
        Dim Person As Guid = NewID("INSERT INTO tblPEOPLE (FirstName, Surname, PayType, HourlyPayRate, OvertimePayRate, NormalHours, HoursBeforeOvertime_Weekly, ClockedIn, LastModifiedBy) " &
                                   "VALUES ('Ann', @p0, 'Hourly', 12, 18, 8, 40, true, @p1)", "Smith " & S.Code, Admin().ID)
        Dim Site As Guid = NewID("INSERT INTO tblSITE (Code, Name, LastModifiedBy) VALUES (@p0, @p1, @p2)", S.Code, "Site " & S.Code, Admin().ID)
        ' Gives the person an attendance at a new site that began an hour ago.
        Sql("INSERT INTO tblPERSON_TIME_OF_ATTENDANCE_SITE (Person, Site, Clocked_In, Last_Updated_By) VALUES (@p0, @p1, @p2, @p3)", Person, Site, Now.AddHours(-1), Admin().ID)
        Dim OnLineAfterAdd, OnLineAfterRemove As Integer
        Dim Dialogs As New ScreenDialogs()
        Dialogs.Run(Function() New frmPeopleAllocation(),
                    Sub(Window)
                        ' The person is selected by value, their ID, instead of by position in the
                        ' list.
                        Find(Of ListBox)(Window, "lstPeople").SelectedValue = Person
                        ModalDialogs.Press(Window, "cmdAdd")
                        ' Adding moves the person onto the line's list, which then has one entry.
                        OnLineAfterAdd = Find(Of ListBox)(Window, "lstOnLine").Items.Count
                        Find(Of ListBox)(Window, "lstOnLine").SelectedIndex = 0
                        ModalDialogs.Press(Window, "cmdRemove")
                        OnLineAfterRemove = Find(Of ListBox)(Window, "lstOnLine").Items.Count
                        Window.Close()
                    End Sub,
                    Sub(Window) Window.ShowDialog(New Form(), Admin(), New DalviTra.Production_Line(S.Line)))

        Assert.Empty(Dialogs.Dialogs)
        Assert.Equal(1, OnLineAfterAdd)
        Assert.Equal(0, OnLineAfterRemove)
        ' Removing does not delete the allocation: its row stays, with an end date set.
        Assert.Equal(1L, CLng(Sql("SELECT count(*) FROM tblPRODUCTION_LINE_PERSON_ALLOCATIONS WHERE Person = @p0 AND ProductionLine = @p1 AND EndDate IS NOT NULL", Person, S.Line)))
    End Sub

#End Region

#Region "Indirect tasks and reprint"

    <Fact>
    Public Sub IndirectTaskClockingRefusesWithoutALabourLicence()
        Dim Dialogs As New ScreenDialogs()
        ' Upserted and left set after the test.
        Sql("INSERT INTO tblSETTINGS (Setting, Value) VALUES ('ProductionAllocationShowPeople', 'TRUE') ON CONFLICT (Setting) DO UPDATE SET Value = 'TRUE'")
        Dialogs.Drivers("frmIndirectTaskAllocation") = Sub(Clocking) Return
        Dialogs.Run(Function() New frmPackagingOrProduce(),
                    Sub(Window)
                        Try
                            ' The button opens the clocking window, whose driver does nothing.
                            ModalDialogs.Press(Window, "btnIndirectTasks")
                        Catch ex As ObjectDisposedException
                            ' The clocking window closed itself as it opened (Mono).
                        End Try
                        ' Closed here only if the window is still open.
                        If Not Window.IsDisposed Then Window.Close()
                    End Sub,
                    Sub(Window) Window.ShowDialog(Admin()))

        ' Only the licensing module's message title is expected, showing the clocking was refused
        ' for lack of a labour licence.
        Assert.Equal({PritaRia.Licensed_Modules.LicenseMessage_Title}, Dialogs.Dialogs)
    End Sub

#End Region

End Class
