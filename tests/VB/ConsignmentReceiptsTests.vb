' Drives the consignment receiving screens end to end against a shared test database and checks
' three things: what the screens save, which messages they show, and which labels reach the label
' printer on port 9100. Each test builds its own uniquely coded supplier, products and consignment
' through Setup and the Sql/NewID helpers. It then opens a screen through ScreenDialogs.Run with a
' driver that types and clicks as a user would. The screens' messages are collected as "caption |
' body" strings and compared with the resource texts read by Text. Drivers run inside Safely, so
' an exception becomes a recorded message and the window is still closed, letting the modal call
' return. Afterwards the rows are read back through Pallets and the DalviTra types, and labels are
' counted in the folder the printer writes to.
Imports System.Data.SqlClient
Imports Consignment_Receipts

''' <summary>
''' Jobs of 025_ConsignmentReceipts. The receiving list (frmConsignments) is opened as the start
''' opens it and refuses, as no licence is installed; the jobs behind it are driven through the
''' screens it opens, as it opens them: a consignment's lines, and from them the pallet creation and
''' the weighbridge. The pallet creation is also opened as 068's entry and tray scan open it, and the
''' pallet details change as its ShowDialog asks. Labels go to the label printer stand-in.
''' </summary>
Public Class ConsignmentReceiptsTests

    Public Sub New()
        ' xUnit builds a new instance for every test, so this connection and the settings below
        ' are refreshed before each one; they are upserted, so repeated runs against the same
        ' database keep one row per name.
        TestDatabase.Connect()
        ' What receiving reads from the settings: the accreditations' grace, whether a delivery
        ' note is asked for, the consignment label printer (this machine), its copies and label.
        Setting("SupplierGracePeriod", "7")
        Setting("DelNoteMissingWarning", "False")
        Setting("Consignment_Pallet_Label_Printer_Address", "127.0.0.1")
        ' The tests expect exactly one label per pallet, which this copy count of 1 matches; the
        ' template written next puts the pallet number and the purchase order on lines of their
        ' own, which is what Labels searches for.
        Setting("Consignment_Pallet_Label_Copies", "1")
        Sql("INSERT INTO tblTEMPLATES (Template, Value) VALUES ('Pallet_Label_Consignment', @p0) ON CONFLICT (Template) DO UPDATE SET Value = EXCLUDED.Value",
            "PALLET {Pallet_No}" & vbLf & "{Consignment_PurchaseOrderNo}" & vbLf & "{Product_Name}")
    End Sub

    Private Shared Function Text(Name As String) As String
        ' A new ResourceManager on each call reads the Consignment_Receipts.Strings resources from
        ' the assembly holding frmConsignments, so expected captions and bodies follow the
        ' screens' own wording in the current UI culture; GetString returns Nothing for an unknown
        ' name.
        Return New Resources.ResourceManager("Consignment_Receipts.Strings", GetType(frmConsignments).Assembly).GetString(Name)
    End Function

    Private Shared Function Admin() As DalviTra.User
        ' A fresh User object for the test database's admin account on every call; its ID is used
        ' as creator and modifier throughout the setup.
        Return New DalviTra.User(TestDatabase.AdminUsername)
    End Function

    ''' <summary>Runs SQL against the test database; values are passed as @p0, @p1, ...</summary>
    Private Shared Function Sql(Statement As String, ParamArray Values() As Object) As Object
        ' Opens its own connection per statement and returns ExecuteScalar's result: the first
        ' column of the first row, or Nothing when no row comes back. A Nothing value is sent as
        ' DBNull so SQL receives NULL. Values bind by position, so the second value is @p1.
        Using Connection As New SqlConnection(DalviTra.Database_Connection.ConnectionString)
            Using Command As New SqlCommand(Statement, Connection)
                For i As Integer = 0 To Values.Length - 1
                    Command.Parameters.AddWithValue("@p" & i, If(Values(i), DBNull.Value))
                Next
                Connection.Open()
                Return Command.ExecuteScalar()
            End Using
        End Using
    End Function

    Private Shared Function NewID(Statement As String, ParamArray Values() As Object) As Guid
        ' Appends RETURNING ID so the insert hands back the new row's key through Sql; the cast
        ' throws if no key comes back. For example NewID("INSERT ... VALUES (@p0)", x) runs
        ' "INSERT ... VALUES (@p0) RETURNING ID".
        Return CType(Sql(Statement & " RETURNING ID", Values), Guid)
    End Function

    Private Shared Sub Setting(Name As String, Value As String)
        ' Inserts the setting or, when the name already exists, overwrites its value, so two calls
        ' with the same name leave one row holding the later value.
        Sql("INSERT INTO tblSETTINGS (Setting, Value) VALUES (@p0, @p1) ON CONFLICT (Setting) DO UPDATE SET Value = EXCLUDED.Value", Name, Value)
    End Sub

    ''' <summary>The pallets received on a line, oldest first.</summary>
    Private Shared Function Pallets(Line As DalviTra.Consignment_Detail) As List(Of DalviTra.Pallet)
        ' Pallet objects are built from each ID in the order the query returns them.
        Dim IDs As New List(Of DalviTra.Pallet)
        Using Connection As New SqlConnection(DalviTra.Database_Connection.ConnectionString)
            ' The filter is on the line's ID alone and the sort is on pallet number, so
            ' Received(0) and Bins(0) are the lowest-numbered pallets of the line.
            Using Command As New SqlCommand("SELECT ID FROM tblPALLET WHERE ConsignmentLine = @p0 ORDER BY Number", Connection)
                Command.Parameters.AddWithValue("@p0", Line.ID)
                Connection.Open()
                Using Reader As SqlDataReader = Command.ExecuteReader()
                    While Reader.Read()
                        IDs.Add(New DalviTra.Pallet(Reader.GetGuid(0)))
                    End While
                End Using
            End Using
        End Using
        Return IDs
    End Function

    Private Shared Function Find(Of T As Control)(Window As Form, Name As String) As T
        ' Searches the whole control tree, including children of panels and group boxes. Single
        ' throws when the name is missing or used twice, so a renamed control fails the test at
        ' once, and DirectCast throws if the control is not a T.
        Return DirectCast(Window.Controls.Find(Name, True).Single(), T)
    End Function

    ''' <summary>Chooses a value in a combo as the user does, raising its change even when the list came up on it.</summary>
    Private Shared Sub Pick(Window As Form, ComboName As String, Value As Object)
        Dim Combo As ComboBox = Find(Of ComboBox)(Window, ComboName)
        ' Setting SelectedValue to the value already shown raises no change, so the selection is
        ' moved away first. With two or more items it goes to index 1 if index 0 is selected and
        ' to 0 otherwise; with fewer it goes to -1. For example, a list of three on index 0 moves
        ' to 1, then back to the wanted value, so the change fires.
        If Value.Equals(Combo.SelectedValue) Then Combo.SelectedIndex = If(Combo.Items.Count < 2, -1, If(Combo.SelectedIndex = 0, 1, 0))
        Combo.SelectedValue = Value
    End Sub

    ''' <summary>
    ''' A supplier with an accreditation in date, a vehicle, a product group with two varieties and
    ''' another group's variety, a pallet type of 20 kg, a tray type of 0.5 kg, a product of 20 trays
    ''' a pallet on them and a bin product.
    ''' </summary>
    Private Class Setup
        ''' <summary>
        ''' Field initialisers run in declaration order before the constructor body. So each insert
        ''' below can use the keys above it (Variety needs Group, Product needs PalletType and
        ''' TrayType), and Supplier exists before Accreditation runs; reordering them would pass
        ''' empty Guids. Code is eight upper-case hex characters of a new GUID, which keeps codes
        ''' and names apart between tests sharing the database.
        ''' </summary>
        Public ReadOnly Code As String = Guid.NewGuid.ToString("N").Substring(0, 8).ToUpper
        Public ReadOnly Supplier As Guid = NewID("INSERT INTO tblSUPPLIER (Code, Name, Produce) VALUES (@p0, @p1, true)", "S" & Code, "Grower " & Code)
        Public ReadOnly Vehicle As Guid = NewID("INSERT INTO tblVEHICLE (Registration, LastModifiedBy) VALUES (@p0, @p1)", "V" & Code, Admin().ID)
        Public ReadOnly Group As Guid = NewID("INSERT INTO tblPRODUCT_GROUP (GroupCode, Name) VALUES (@p0, @p1)", Code, "Group " & Code)
        Public ReadOnly OtherGroup As Guid = NewID("INSERT INTO tblPRODUCT_GROUP (GroupCode, Name) VALUES (@p0, @p1)", "O" & Code, "Other " & Code)
        Public ReadOnly Variety As Guid = NewID("INSERT INTO tblVARIETY (Code, Name, ProductGroup) VALUES (@p0, @p1, @p2)", Code, "Gala " & Code, Group)
        Public ReadOnly OtherVariety As Guid = NewID("INSERT INTO tblVARIETY (Code, Name, ProductGroup) VALUES (@p0, @p1, @p2)", "B" & Code, "Braeburn " & Code, Group)
        Public ReadOnly ForeignVariety As Guid = NewID("INSERT INTO tblVARIETY (Code, Name, ProductGroup) VALUES (@p0, @p1, @p2)", "F" & Code, "Conference " & Code, OtherGroup)
        ''' <summary>
        ''' The tare figures the pallet tests rely on: a 20 kg pallet and 0.5 kg trays, so a pallet
        ''' of 20 trays weighs 30 kg empty.
        ''' </summary>
        Public ReadOnly PalletType As Guid = NewID("INSERT INTO tblPALLET_TYPE (Name, Weight, LastModifiedBy) VALUES (@p0, 20, @p1)", "Pallet " & Code, Admin().ID)
        Public ReadOnly TrayType As Guid = NewID("INSERT INTO tblTRAY_TYPE (Code, Weight, LastModifiedBy) VALUES (@p0, 0.5, @p1)", "T" & Code, Admin().ID)
        ''' <summary>
        ''' Defaults to 20 trays a pallet, the same figure as Line's default PerPallet.
        ''' </summary>
        Public ReadOnly Product As Guid = NewID("INSERT INTO tblPRODUCT (ProductCode, Name, ProductGroup, RawMaterial, DefaultTraysPerPallet, PalletType, TrayType, LastModifiedBy) VALUES (@p0, @p1, @p2, true, 20, @p3, @p4, @p5)",
                                                "P" & Code, "Apples " & Code, Group, PalletType, TrayType, Admin().ID)
        ''' <summary>
        ''' The bin product has no pallet or tray type and defaults to 500, the same per-bin figure
        ''' the bin lines pass.
        ''' </summary>
        Public ReadOnly BinProduct As Guid = NewID("INSERT INTO tblPRODUCT (ProductCode, Name, ProductGroup, RawMaterial, BinProduct, DefaultTraysPerPallet, LastModifiedBy) VALUES (@p0, @p1, @p2, true, true, 500, @p3)",
                                                   "B" & Code, "Bulk Apples " & Code, Group, Admin().ID)

        Public Sub New(Optional Accredited As Boolean = True)
            ' Accredited from a year ago to a year ahead by default; Setup(Accredited:=False)
            ' leaves the supplier with none, so a test can add an expired accreditation later.
            If Accredited Then Accreditation(Today.AddYears(-1), Today.AddYears(1))
        End Sub

        Public Sub Accreditation(StartDate As Date, EndDate As Date)
            ' The returned ID is discarded; only the row's presence and dates matter to the
            ' receipt.
            NewID("INSERT INTO tblACCREDITATION (Supplier, Name, StartDate, EndDate, LastModifiedBy) VALUES (@p0, 'Organic', @p1, @p2, @p3)", Supplier, StartDate, EndDate, Admin().ID)
        End Sub

        ''' <summary>A new consignment of the supplier expected today.</summary>
        Public Function Consignment() As DalviTra.Consignment
            ' All three QA checks are ticked and both dates are today; after saving, a new object
            ' is built from the saved ID and returned.
            Dim Header As New DalviTra.Consignment With {.OrderDate = Today, .ExpectedDate = Today, .Supplier = Supplier, .Vehicle = Vehicle,
                                                         .CreatedBy = Admin().ID, .ModifiedBy = Admin().ID, .PurchaseOrder = "PO " & Code,
                                                         .QA_Delivery_Vehicle_Clean = True, .QA_Pallets_Intact = True, .QA_Packaging_Free_Of_Contaminents = True}
            Header.Save()
            Return New DalviTra.Consignment(Header.ID)
        End Function

        ''' <summary>A line of a consignment: a quantity of the product (or the bin product), so many a pallet.</summary>
        Public Function Line(Header As DalviTra.Consignment, Optional Quantity As Decimal = 40, Optional PerPallet As Integer = 20, Optional Bins As Boolean = False) As DalviTra.Consignment_Detail
            ' The variety is always the setup's first one and both pallet dates are today,
            ' whichever product is chosen. The defaults give 40 trays at 20 a pallet, two pallets;
            ' the bin tests pass 1000 at 500, two bins.
            Dim Detail As New DalviTra.Consignment_Detail With {.HeaderID = Header.ID, .ProductID = If(Bins, BinProduct, Product), .ProductGroupID = Group,
                                                                .Quantity = Quantity, .TraysPerPallet = PerPallet, .Comments = "", .Variety = Variety,
                                                                .PalletMinimumDate = Today, .PalletMaximumDate = Today,
                                                                .CreatedBy = Admin().ID, .LastModifiedBy = Admin().ID}
            Detail.Save()
            Return New DalviTra.Consignment_Detail(Detail.ID)
        End Function
    End Class

    ''' <summary>
    ''' The label printer stand-in on the port the screens print to (started when none is there),
    ''' and the folder it writes the labels to.
    ''' </summary>
    Private Shared Function LabelFolder() As String
        ' The first line of this log is read below, and the text after " to " is taken as the
        ' folder the labels are written to.
        Dim Log As String = "/tmp/labelprinter.9100.log"
        Dim Open As Boolean
        Try
            ' A successful connection means something already listens on port 9100, so nothing is
            ' started; the client is closed at once.
            Using Client As New Net.Sockets.TcpClient("127.0.0.1", 9100)
                Open = True
            End Using
        Catch ex As Net.Sockets.SocketException
            ' A refused connection raises SocketException, meaning nothing listens and the printer
            ' must be started.
            Open = False
        End Try
        If Not Open Then
            ' The project's root: above the folder the tests run in or the tests' own folder.
            Dim Root As IO.DirectoryInfo = Nothing
            ' Tries the current directory, the shell's PWD and the test assembly's folder in that
            ' order, climbing each one through its parents until a folder holds the start script;
            ' an unset PWD is skipped.
            For Each Start As String In {Environment.CurrentDirectory, Environment.GetEnvironmentVariable("PWD"), IO.Path.GetDirectoryName(GetType(ConsignmentReceiptsTests).Assembly.Location)}
                Root = If(String.IsNullOrEmpty(Start), Nothing, New IO.DirectoryInfo(Start))
                While Root IsNot Nothing AndAlso Not IO.File.Exists(IO.Path.Combine(Root.FullName, "stubs/LabelPrinter/start"))
                    Root = Root.Parent
                End While
                ' The first starting point that leads to the script wins.
                If Root IsNot Nothing Then Exit For
            Next
            ' The script gets the port and the labels folder as arguments and is waited on, so it
            ' has returned before the log is read.
            Dim Printer As Process = Process.Start(New ProcessStartInfo("bash", $"{IO.Path.Combine(Root.FullName, "stubs/LabelPrinter/start")} 9100 /tmp/labels") With {.UseShellExecute = False})
            Printer.WaitForExit()
        End If
        ' First throws if the log is empty; otherwise the folder is whatever follows the first "
        ' to ", trimmed, so a line ending in " to /tmp/labels" gives /tmp/labels.
        Dim Line As String = IO.File.ReadLines(Log).First()
        Return Line.Substring(Line.IndexOf(" to ") + 4).Trim()
    End Function

    ''' <summary>The labels printed for a pallet of a setup's consignment (the stand-in writes each to a file).</summary>
    Private Shared Function Labels(Folder As String, S As Setup, Pallet As DalviTra.Pallet) As Integer
        ' Waits 300 ms so labels sent just before have time to land in files; the folder is shared
        ' by every test and run, so matches are filtered by pallet number and by the setup's
        ' unique purchase order.
        Threading.Thread.Sleep(300)
        ' Every file is read on each call. A label for pallet 12 of a setup coded AB12CD34 must
        ' hold both ^FDPALLET 12^FS and ^FDPO AB12CD34^FS, the two template lines as printed
        ' fields.
        Return IO.Directory.GetFiles(Folder).Select(Function(File) IO.File.ReadAllText(File)).
            Count(Function(Label) Label.Contains("^FDPALLET " & Pallet.Number & "^FS") AndAlso Label.Contains("^FDPO " & S.Code & "^FS"))
    End Function

    ''' <summary>Drives a screen, recording what the driver could not do among the dialogs.</summary>
    Private Shared Sub Safely(Dialogs As ScreenDialogs, Drive As Action(Of Form), Window As Form)
        ' A failing driver must not leave the modal window open, or the ShowDialog that opened it
        ' would never return; the message is kept as "driver: ..." so the test's checks on the
        ' messages show it.
        Try
            Drive(Window)
        Catch ex As Exception
            Dialogs.Dialogs.Add("driver: " & ex.Message)
        End Try
        ' The driver may already have closed the window, directly or through the screen closing
        ' itself, hence the IsDisposed check.
        If Not Window.IsDisposed Then Window.Close()
    End Sub

#Region "Consignment list"

    ''' <summary>Opens the list as the start's menu does (Show) and tells whether it stayed open.</summary>
    Private Shared Function OpenFromMenu(Dialogs As ScreenDialogs, User As DalviTra.User) As Boolean
        ' Run receives a factory, a closer for leftover windows and the opening action. Show is
        ' non-modal, so the form's state is read as soon as it returns, and a disposed or hidden
        ' form counts as refused.
        Dim Opened As Boolean
        Dialogs.Run(Function() New frmConsignments(),
                    Sub(Window) If Window.Visible Then Window.Close(),
                    Sub(Window)
                        Window.Show(User)
                        Opened = Not Window.IsDisposed AndAlso Window.Visible
                        If Opened Then Window.Close()
                    End Sub)
        Return Opened
    End Function

    <Fact>
    Public Sub ListRefusesWithoutALicence()
        ' Exactly one message is expected: for the admin, the licence caption and body and nothing
        ' else.
        Dim Dialogs As New ScreenDialogs()

        Assert.False(OpenFromMenu(Dialogs, Admin()))
        Assert.Equal({Text("License_Caption") & " | " & Text("License_Body")}, Dialogs.Dialogs)
    End Sub

    <Fact>
    Public Sub ListRefusesNoUserAndUsersWithoutAdminOrStock()
        Dim Sales As New DalviTra.User With {.Username = "Sales.Clerk", .Roles = New List(Of String) From {"SALES"}}
        Dim NoUser As New ScreenDialogs(), Refused As New ScreenDialogs()

        ' Each case has its own ScreenDialogs so the two message lists don't mix, and only the
        ' first message of each is compared.
        Assert.False(OpenFromMenu(NoUser, Nothing))
        Assert.False(OpenFromMenu(Refused, Sales))

        Assert.Equal(Text("Security_Startup_Caption") & " | " & Text("Security_Startup_Body"), NoUser.Dialogs.First)
        Assert.Equal(Text("Security_Check_Caption") & " | " & Text("Security_Check_Body"), Refused.Dialogs.First)
    End Sub

#End Region

#Region "Consignment lines and pallet creation"

    ''' <summary>Opens a consignment's lines as the list's Show Lines opens them.</summary>
    Private Shared Sub OpenLines(Dialogs As ScreenDialogs, Header As DalviTra.Consignment, Drive As Action(Of Form))
        ' ShowDialog with the admin and the header is the modal call; the driver runs on the open
        ' window through Safely, which closes it so the call returns.
        Dialogs.Run(Function() New frmConsignment_Lines(),
                    Sub(Lines) Safely(Dialogs, Drive, Lines),
                    Sub(Lines) Lines.ShowDialog(Admin(), Header))
    End Sub

    ''' <summary>Makes a line of the grid current, as a click on it does.</summary>
    Private Shared Sub Choose(Lines As Form, Line As DalviTra.Consignment_Detail)
        ' The row is matched on its ID cell, and Single throws if the line is not listed. Setting
        ' CurrentCell to that row's Product Name cell moves the grid's current row there, which
        ' the later button presses rely on.
        Dim Grid As DataGridView = Find(Of DataGridView)(Lines, "dgConsignmentLines")
        Dim Row As DataGridViewRow = Grid.Rows.Cast(Of DataGridViewRow).Single(Function(r) CType(r.Cells("ID").Value, Guid) = Line.ID)
        Grid.CurrentCell = Row.Cells("Product Name")
    End Sub

    <Fact>
    Public Sub LinesAreListedAndSearched()
        Dim S As New Setup()
        Dim Header As DalviTra.Consignment = S.Consignment()
        ' One tray line and one bin line of 1000 at 500 a bin, so both product names should be
        ' listed before the search.
        S.Line(Header)
        S.Line(Header, 1000, 500, Bins:=True)
        Dim Listed, Found As New List(Of String)
        Dim Caption As String = Nothing

        OpenLines(New ScreenDialogs(), Header,
            Sub(Lines)
                Dim Grid As DataGridView = Find(Of DataGridView)(Lines, "dgConsignmentLines")
                Caption = Find(Of Label)(Lines, "lblConsignment").Text
                ' Names are read as the grid shows them and sorted before comparing, so the grid's
                ' own order is not part of the check.
                Listed.AddRange(Grid.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("Product Name").Value)))
                ' Searching "Bulk" must leave only the bin product, the one name that contains the
                ' word.
                ModalDialogs.Type(Lines, "txtSearch", "Bulk")
                ModalDialogs.Press(Lines, "cmdSearch")
                Found.AddRange(Grid.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("Product Name").Value)))
            End Sub)

        Assert.Equal("CONSIGNMENT NO " & Header.ConsNo, Caption)
        Assert.Equal({"Apples " & S.Code, "Bulk Apples " & S.Code}, Listed.OrderBy(Function(n) n))
        Assert.Equal({"Bulk Apples " & S.Code}, Found)
    End Sub

    <Fact>
    Public Sub LineIsReceivedAsPalletsWithTheirLabels()
        ' Started first, so the printer is listening when the creation screen prints.
        Dim Folder As String = LabelFolder()
        Dim S As New Setup()
        Dim Header As DalviTra.Consignment = S.Consignment()
        Dim Line As DalviTra.Consignment_Detail = S.Line(Header)
        Dim Offered As Decimal
        Dim Dialogs As New ScreenDialogs()
        ' This driver, registered under the creation form's name, runs when cmdEdit on the lines
        ' screen opens that form.
        Dialogs.Drivers("frmPallet_Creation") =
            Sub(Creation)
                ' The offer read here comes from the line's 40 trays at 20 a pallet: two pallets.
                Offered = Find(Of NumericUpDown)(Creation, "numNumberOfPallets").Value
                ' 450 kg gross less 2 pallets of 20 kg and 40 trays of 0.5 kg leaves 390 kg.
                Find(Of NumericUpDown)(Creation, "numGrossWeight").Value = 450
                ModalDialogs.Type(Creation, "txtDeliveryNote", "DN " & S.Code)
                ModalDialogs.Press(Creation, "cmdCreate")
            End Sub

        OpenLines(Dialogs, Header,
            Sub(Lines)
                Choose(Lines, Line)
                ModalDialogs.Press(Lines, "cmdEdit")
            End Sub)

        Assert.Equal(2D, Offered)
        Assert.Equal({Text("Pallets_Created_Caption") & " | " & String.Format(Text("Pallets_Created_Body"), 2)}, Dialogs.Dialogs)
        Dim Received As List(Of DalviTra.Pallet) = Pallets(Line)
        Assert.Equal(2, Received.Count)
        Assert.All(Received, Sub(Pallet)
                                 ' The 390 kg net is split evenly at 195 kg a pallet; adding back
                                 ' a 20 kg pallet and 20 trays of 0.5 kg (10 kg) gives 225 kg
                                 ' gross each.
                                 Assert.Equal({20D, 195D, 225D}, {Pallet.OriginalQuanity, Pallet.OriginalNetWeight, Pallet.OriginalGrossWeight})
                                 Assert.Equal({Header.ID, S.Variety, New DalviTra.Status("ONSTOCK", "Pallet").ID}, {Pallet.ConsignmentHeader, Pallet.Variety, Pallet.Status})
                                 Assert.Equal("DN " & S.Code, Pallet.SupplierDeliveryNote)
                                 ' Both pallets share one lot, and the lot is checked below not to
                                 ' be empty.
                                 Assert.Equal(Received(0).Lot, Pallet.Lot)
                                 ' Exactly one label per pallet is expected, matching the copy
                                 ' count set in the constructor.
                                 Assert.Equal(1, Labels(Folder, S, Pallet))
                             End Sub)
        Assert.NotEqual(Guid.Empty, Received(0).Lot)
        ' Receiving moves both the line and its header to the consignment PROGRESS status.
        Dim InProgress As Guid = New DalviTra.Status("PROGRESS", "Consignment").ID
        Assert.Equal({InProgress, InProgress}, {New DalviTra.Consignment_Detail(Line.ID).Status, New DalviTra.Consignment(Header.ID).Status})
    End Sub

    <Fact>
    Public Sub LineIsNotReceivedFromASupplierWithoutValidAccreditations()
        ' With no accreditation at all, the first attempt raises a question, answered No from the
        ' queue, and must go no further.
        Dim S As New Setup(Accredited:=False)
        Dim Header As DalviTra.Consignment = S.Consignment()
        Dim Line As DalviTra.Consignment_Detail = S.Line(Header)
        Dim Warned As New ScreenDialogs(), Failed As New ScreenDialogs()
        Warned.Answers.Enqueue("No")
        Dim Receive As Action(Of Form) = Sub(Lines)
                                              Choose(Lines, Line)
                                              ModalDialogs.Press(Lines, "cmdEdit")
                                          End Sub

        ' None at all asks; one ended beyond its grace stops the receipt.
        OpenLines(Warned, Header, Receive)
        ' An accreditation that ended 60 days ago is beyond the 7-day grace set in the
        ' constructor, so the second attempt fails outright.
        S.Accreditation(Today.AddYears(-1), Today.AddDays(-60))
        OpenLines(Failed, Header, Receive)

        Assert.Equal({Text("Supplier_Accreditation_Warning_Caption") & " | " & Text("Supplier_Accreditation_Warning_Body")}, Warned.Dialogs)
        Assert.Equal({Text("Supplier_Accreditation_Fail_Caption") & " | " & Text("Supplier_Accreditation_Fail_Body")}, Failed.Dialogs)
        ' Neither attempt may leave a pallet on the line.
        Assert.Empty(Pallets(Line))
    End Sub

    ''' <summary>Opens the pallet creation as 068's entry and tray scan open it.</summary>
    Private Shared Sub OpenCreation(Dialogs As ScreenDialogs, Line As DalviTra.Consignment_Detail, Barcode As String, Drive As Action(Of Form))
        ' With no barcode the two-argument ShowDialog is used; with one, the three-argument call
        ' passes the scanned tray barcode.
        Dialogs.Run(Function() New frmPallet_Creation(),
                    Sub(Creation) Safely(Dialogs, Drive, Creation),
                    Sub(Creation)
                        If Barcode Is Nothing Then
                            Creation.ShowDialog(Admin(), Line)
                        Else
                            Creation.ShowDialog(Admin(), Line, Barcode)
                        End If
                    End Sub)
    End Sub

    <Fact>
    Public Sub PalletsAreNotCreatedFromIncompleteImpossibleOrTooHighFigures()
        Dim S As New Setup()
        Dim Line As DalviTra.Consignment_Detail = S.Line(S.Consignment())
        Dim Dialogs As New ScreenDialogs()
        ' A No is queued for a question raised along the way; no press in the sequence may create
        ' a pallet.
        Dialogs.Answers.Enqueue("No")

        OpenCreation(Dialogs, Line, Nothing,
            Sub(Creation)
                Dim Number As NumericUpDown = Find(Of NumericUpDown)(Creation, "numNumberOfPallets")
                Dim Gross As NumericUpDown = Find(Of NumericUpDown)(Creation, "numGrossWeight")
                Dim BookedIn As DateTimePicker = Find(Of DateTimePicker)(Creation, "dtpBookedIn")
                ' Zero pallets is refused as incomplete.
                Number.Value = 0
                ModalDialogs.Press(Creation, "cmdCreate")
                Number.Value = 2
                Gross.Value = 50            ' less than the 60 kg of empty pallets and trays
                ModalDialogs.Press(Creation, "cmdCreate")
                Gross.Value = 61            ' 1 kg for 2 pallets
                ModalDialogs.Press(Creation, "cmdCreate")
                ' The gross weight is cleared and the booked-in time moved a day ahead; the
                ' message expected next is the invalid-time one, not a weight one.
                Gross.Value = 0
                BookedIn.Value = Now.AddDays(1)
                ModalDialogs.Press(Creation, "cmdCreate")
                BookedIn.Value = Now
                Number.Value = 3            ' 60 trays of the 40 ordered
                ModalDialogs.Press(Creation, "cmdCreate")
            End Sub)

        ' The messages must come in exactly this order, one per press. The last one is formatted
        ' with "60" and "40": 3 pallets of 20 trays against the line's 40.
        Assert.Equal({Text("Fields_Not_Completed_Caption") & " | " & Text("Fields_Not_Completed_Body"),
                      Text("Net_Weight_Less_Than_Tare_Caption") & " | " & Text("Net_Weight_Less_Than_Tare_Body"),
                      Text("Net_Weight_Less_Than_Number_Of_Pallets_Caption") & " | " & Text("Net_Weight_Less_Than_Number_Of_Pallets_Body"),
                      Text("Pallet_Invalid_Time_Caption") & " | " & Text("Pallet_Invalid_Time"),
                      Text("Pallet_Value_Too_High_Caption") & " | " & String.Format(Text("Pallet_Value_Too_High_Body"), "60", "40")}, Dialogs.Dialogs)
        ' No press may have created a pallet.
        Assert.Empty(Pallets(Line))
    End Sub

    <Fact>
    Public Sub ScannedTraysKeepTheirBarcodeAndAnEarlierBookedInTimeIsLogged()
        Dim S As New Setup()
        ' A line of 20 trays at 20 a pallet yields a single pallet, which Single below requires.
        Dim Line As DalviTra.Consignment_Detail = S.Line(S.Consignment(), 20)
        ' A booked-in time two hours back is entered on purpose; the history is then expected to
        ' record it as an override.
        Dim BookedIn As DateTime = Now.AddHours(-2)

        OpenCreation(New ScreenDialogs(), Line, "TRAY" & S.Code,
            Sub(Creation)
                Find(Of DateTimePicker)(Creation, "dtpBookedIn").Value = BookedIn
                ModalDialogs.Press(Creation, "cmdCreate")
            End Sub)

        Dim Pallet As DalviTra.Pallet = Pallets(Line).Single()
        ' The scanned barcode is read from the pallet's lot, not from the pallet.
        Assert.Equal("TRAY" & S.Code, New DalviTra.Consignment_Lot(Pallet.Lot).ReceiptScanBarcode)
        ' Compared only to the minute, so seconds between the picker and the stored value don't
        ' matter.
        Assert.Equal(BookedIn.ToString("yyyy-MM-dd HH:mm"), Pallet.BookedInDate.Value.ToString("yyyy-MM-dd HH:mm"))
        Dim History As DataTable = DalviTra.Pallet.History(Pallet.ID)
        ' Any history row holding the override task text passes.
        Assert.Contains(History.Rows.Cast(Of DataRow), Function(Row) Row.ItemArray.Contains(Text("Pallet_Date_Overrode_Task")))
    End Sub

#End Region

#Region "Weighbridge"

    <Fact>
    Public Sub BinsAreLabelledWeighedAndBookedIn()
        Dim Folder As String = LabelFolder()
        Dim S As New Setup()
        Dim Header As DalviTra.Consignment = S.Consignment()
        Dim Line As DalviTra.Consignment_Detail = S.Line(Header, 1000, 500, Bins:=True)
        ' Offered, Labelled and Kept hold the offer, the grid rows after printing and the rows
        ' after one delete; Difference holds the text of the weight label.
        Dim Offered As Decimal, Labelled, Kept As Integer, Difference As String = Nothing
        Dim Dialogs As New ScreenDialogs()
        ' Yes answers the question raised on create, whose body names the 2 bins kept.
        Dialogs.Answers.Enqueue("Yes")
        Dialogs.Drivers("frmDynamicWeighbridge") =
            Sub(Weighbridge)
                Dim Quantity As NumericUpDown = Find(Of NumericUpDown)(Weighbridge, "numInitialLabelQty")
                Offered = Quantity.Value
                ' Three labels are printed though two are offered, so one bin can be taken off
                ' again.
                Quantity.Value = 3
                ModalDialogs.Press(Weighbridge, "cmdPrintPalletLabel")
                Dim Grid As DataGridView = Find(Of DataGridView)(Weighbridge, "dgPallets")
                Labelled = Grid.Rows.Count
                ' The last bin is taken off with its X.
                Grid.CurrentCell = Grid.Rows(2).Cells("Delete")
                ' OnCellClick is protected, so it is invoked through reflection with the Delete
                ' column and row 2, raising the click a press on the X would; setting CurrentCell
                ' alone raises no click.
                GetType(DataGridView).GetMethod("OnCellClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).
                    Invoke(Grid, {New DataGridViewCellEventArgs(Grid.Columns("Delete").Index, 2)})
                Kept = Grid.Rows.Count
                ' 1500 kg in and 497 kg out leave 1003 kg, which the difference label should show.
                Find(Of NumericUpDown)(Weighbridge, "numFirstWeight").Value = 1500
                Find(Of NumericUpDown)(Weighbridge, "numSecondWeight").Value = 497
                Difference = Find(Of Label)(Weighbridge, "lblWeighbridgeDiff").Text
                ModalDialogs.Press(Weighbridge, "cmdCreate")
            End Sub

        OpenLines(Dialogs, Header,
            Sub(Lines)
                Choose(Lines, Line)
                ModalDialogs.Press(Lines, "cmdDynamicWeighbridge")
            End Sub)

        ' Two offered from 1000 at 500 a bin, three rows after printing, two after the delete.
        Assert.Equal({2D, 3D, 2D}, {Offered, CDec(Labelled), CDec(Kept)})
        Assert.Equal("1003", Difference)
        Assert.Equal({Text("Weighbridge_Pallets_Quantity_Save_Caption") & " | " & String.Format(Text("Weighbridge_Pallets_Quantity_Save_Body"), 2)}, Dialogs.Dialogs)
        Dim Bins As List(Of DalviTra.Pallet) = Pallets(Line)
        Assert.Equal(3, Bins.Count)
        Assert.All(Bins, Sub(Bin) Assert.Equal(1, Labels(Folder, S, Bin)))
        ' The removed third bin still exists but is OFFSTOCK.
        Assert.Equal(New DalviTra.Status("OFFSTOCK", "Pallet").ID, Bins(2).Status)
        ' 1003 kg over 2 bins: 501 and what is left, 502, in one lot.
        Assert.Equal({501D, 502D}, Bins.Take(2).Select(Function(Bin) Bin.CurrentNetWeight))
        ' Only the two kept bins go on stock, and they share one lot.
        Assert.Equal({New DalviTra.Status("ONSTOCK", "Pallet").ID, New DalviTra.Status("ONSTOCK", "Pallet").ID}, Bins.Take(2).Select(Function(Bin) Bin.Status))
        Assert.NotEqual(Guid.Empty, Bins(0).Lot)
        Assert.Equal(Bins(0).Lot, Bins(1).Lot)
        Assert.Equal(New DalviTra.Status("PROGRESS", "Consignment").ID, New DalviTra.Consignment(Header.ID).Status)
    End Sub

    <Fact>
    Public Sub WeighbridgeOffersNoMoreBinsThanOnePrintTakes()
        Dim S As New Setup()
        Dim Header As DalviTra.Consignment = S.Consignment()
        ' 30000 at 500 a bin would be 60 bins, yet the offer is expected to stop at 50.
        Dim Line As DalviTra.Consignment_Detail = S.Line(Header, 30000, 500, Bins:=True)
        Dim Offered As Decimal
        Dim Dialogs As New ScreenDialogs()
        Dialogs.Drivers("frmDynamicWeighbridge") =
            Sub(Weighbridge)
                Offered = Find(Of NumericUpDown)(Weighbridge, "numInitialLabelQty").Value
                ' Closing without printing or creating should raise no message, which the empty
                ' list checks.
                Weighbridge.Close()
            End Sub

        OpenLines(Dialogs, Header, Sub(Lines)
                                       Choose(Lines, Line)
                                       ModalDialogs.Press(Lines, "cmdDynamicWeighbridge")
                                   End Sub)

        Assert.Empty(Dialogs.Dialogs)
        Assert.Equal(50D, Offered)
    End Sub

    ''' <summary>The line is deleted on the consignments screen (068) while its bins are weighed, so their lot can't be saved.</summary>
    <Fact>
    Public Sub BinsAreNotBookedInWhenTheirLotIsNotSaved()
        ' Started only so the printing has somewhere to go; the labels are not counted in this
        ' test.
        LabelFolder()
        Dim S As New Setup()
        Dim Header As DalviTra.Consignment = S.Consignment()
        Dim Line As DalviTra.Consignment_Detail = S.Line(Header, 1000, 500, Bins:=True)
        Dim Dialogs As New ScreenDialogs()
        Dialogs.Answers.Enqueue("Yes")
        Dialogs.Drivers("frmDynamicWeighbridge") =
            Sub(Weighbridge)
                ModalDialogs.Press(Weighbridge, "cmdPrintPalletLabel")
                Find(Of NumericUpDown)(Weighbridge, "numFirstWeight").Value = 1500
                Find(Of NumericUpDown)(Weighbridge, "numSecondWeight").Value = 500
                ' Deleted after the labels are printed and the weights entered, so the bins
                ' already exist when create runs.
                Line.Delete()
                ModalDialogs.Press(Weighbridge, "cmdCreate")
                ' The screen may stay open after the failed save, so it is closed here if still
                ' there.
                If Not Weighbridge.IsDisposed Then Weighbridge.Close()
            End Sub

        OpenLines(Dialogs, Header, Sub(Lines)
                                       Choose(Lines, Line)
                                       ModalDialogs.Press(Lines, "cmdDynamicWeighbridge")
                                   End Sub)

        ' Two messages: the question answered Yes, then the error naming
        ' frmDynamicWeighbridge.SaveConsignmentLot.
        Assert.Equal(2, Dialogs.Dialogs.Count)
        Assert.Contains("frmDynamicWeighbridge.SaveConsignmentLot", Dialogs.Dialogs(1))
        ' Pallets filters on the line's ID alone, so the printed bins are still found after the
        ' line is deleted; they keep a zero net weight, and the header never reaches PROGRESS.
        Dim Bins As List(Of DalviTra.Pallet) = Pallets(Line)
        Assert.Equal(2, Bins.Count)
        Assert.All(Bins, Sub(Bin) Assert.Equal(0D, Bin.CurrentNetWeight))
        Assert.NotEqual(New DalviTra.Status("PROGRESS", "Consignment").ID, New DalviTra.Consignment(Header.ID).Status)
    End Sub

    ''' <summary>A bin still QA red is put on a production line while weighed, where the site lets no red pallet be.</summary>
    <Fact>
    Public Sub BinsAreNotBookedInWhenABinIsNotSaved()
        LabelFolder()
        Dim S As New Setup()
        Dim Header As DalviTra.Consignment = S.Consignment()
        Dim Line As DalviTra.Consignment_Detail = S.Line(Header, 1000, 500, Bins:=True)
        ' Numbered one past the highest existing production line so the insert doesn't clash;
        ' coalesce gives 1 on an empty table.
        Dim ProductionLine As Guid = NewID("INSERT INTO tblPRODUCTION_LINE (Number, Name) SELECT coalesce(max(Number), 0) + 1, @p0 FROM tblPRODUCTION_LINE", "Line " & S.Code)
        Dim Dialogs As New ScreenDialogs()
        Dialogs.Answers.Enqueue("Yes")
        Dialogs.Drivers("frmDynamicWeighbridge") =
            Sub(Weighbridge)
                ModalDialogs.Press(Weighbridge, "cmdPrintPalletLabel")
                Find(Of NumericUpDown)(Weighbridge, "numFirstWeight").Value = 1500
                Find(Of NumericUpDown)(Weighbridge, "numSecondWeight").Value = 500
                ' Puts every bin of the line on the production line after printing, just before
                ' create.
                Sql("UPDATE tblPALLET SET ProductionLine = @p0 WHERE ConsignmentLine = @p1", ProductionLine, Line.ID)
                ModalDialogs.Press(Weighbridge, "cmdCreate")
                If Not Weighbridge.IsDisposed Then Weighbridge.Close()
            End Sub

        ' Turned on only around this run and deleted in Finally, since settings are shared by
        ' every test on the database and a failing run must not leave it on.
        Setting("Production_PreventFailedQAPalletAllocation", "True")
        Try
            OpenLines(Dialogs, Header, Sub(Lines)
                                           Choose(Lines, Line)
                                           ModalDialogs.Press(Lines, "cmdDynamicWeighbridge")
                                       End Sub)
        Finally
            Sql("DELETE FROM tblSETTINGS WHERE Setting = 'Production_PreventFailedQAPalletAllocation'")
        End Try

        Assert.Equal(2, Dialogs.Dialogs.Count)
        ' The second message must start with the Save_Failed text; the first is the question
        ' answered Yes.
        Assert.StartsWith(Text("Save_Failed"), Dialogs.Dialogs(1))
        Assert.NotEqual(New DalviTra.Status("PROGRESS", "Consignment").ID, New DalviTra.Consignment(Header.ID).Status)
    End Sub

    <Fact>
    Public Sub WeighbridgeTakesASecondWeightOnlyBelowTheFirst()
        Dim S As New Setup()
        Dim Header As DalviTra.Consignment = S.Consignment()
        Dim Bins As DalviTra.Consignment_Detail = S.Line(Header, 1000, 500, Bins:=True)
        Dim Dialogs As New ScreenDialogs()
        ' -1 shows whether the driver ran; the screen is expected to reset the refused second
        ' weight to 0.
        Dim SecondWeight As Decimal = -1
        Dialogs.Drivers("frmDynamicWeighbridge") =
            Sub(Weighbridge)
                Find(Of NumericUpDown)(Weighbridge, "numFirstWeight").Value = 800
                ' 900 kg is above the first weight of 800 kg, so it is refused.
                Find(Of NumericUpDown)(Weighbridge, "numSecondWeight").Value = 900
                SecondWeight = Find(Of NumericUpDown)(Weighbridge, "numSecondWeight").Value
                Weighbridge.Close()
            End Sub

        OpenLines(Dialogs, Header, Sub(Lines)
                                       Choose(Lines, Bins)
                                       ModalDialogs.Press(Lines, "cmdDynamicWeighbridge")
                                   End Sub)

        Assert.Equal({Text("Weighbridge_Second_Weight_Higher_Than_First_Captuion") & " | " & Text("Weighbridge_Second_Weight_Higher_Than_First_Body")}, Dialogs.Dialogs)
        Assert.Equal(0D, SecondWeight)
    End Sub

#End Region

#Region "Pallet details change"

    ''' <summary>Opens the pallet details change as its ShowDialog asks.</summary>
    Private Shared Sub OpenDetailsChange(Dialogs As ScreenDialogs, User As DalviTra.User, Drive As Action(Of Form))
        ' ShowDialog takes only the user; the driver chooses the consignment and pallets on the
        ' screen.
        Dialogs.Run(Function() New frmPallet_Details_Change(),
                    Sub(Window) Safely(Dialogs, Drive, Window),
                    Sub(Window) Window.ShowDialog(User))
    End Sub

    ''' <summary>A pallet of the setup's product and variety received on a line, in a status.</summary>
    Private Shared Function ReceivedPallet(S As Setup, Line As DalviTra.Consignment_Detail, Status As String) As Guid
        ' Inserted straight into the table, bypassing the receiving screens: 20 trays, QA GREEN,
        ' booked in now, with the setup's first variety.
        Return NewID("INSERT INTO tblPALLET (Product, OriginalQuanity, CurrentQuantity, Status, QAStatus, ConsignmentHeader, ConsignmentLine, BookedInDate, Variety, LastModifiedBy) VALUES (@p0, 20, 20, @p1, @p2, @p3, @p4, @p5, @p6, @p7)",
                     S.Product, New DalviTra.Status(Status, "Pallet").ID, New DalviTra.Status("GREEN", "QA_RAG").ID, Line.HeaderID, Line.ID, Now, S.Variety, Admin().ID)
    End Function

    <Fact>
    Public Sub VarietyCountryAndRegionOfTickedPalletsAreChangedAndLogged()
        Dim S As New Setup()
        Dim Header As DalviTra.Consignment = S.Consignment()
        Dim Line As DalviTra.Consignment_Detail = S.Line(Header)
        ' Two pallets on one line: only Ticked is selected, and Left shows that an unticked pallet
        ' keeps its variety.
        Dim Ticked As Guid = ReceivedPallet(S, Line, "ONSTOCK"), Left As Guid = ReceivedPallet(S, Line, "ONSTOCK")
        ' Relies on a country row with ISO2 IT in the test database; the region is created under
        ' it with the setup's code, so its name is unique.
        Dim Country As Guid = CType(Sql("SELECT ID FROM tblCOUNTRY WHERE ISO2 = 'IT'"), Guid)
        Dim Region As Guid = NewID("INSERT INTO tblREGION (Country, Region) VALUES (@p0, @p1)", Country, "Piemonte " & S.Code)
        Dim Dialogs As New ScreenDialogs()

        OpenDetailsChange(Dialogs, Admin(),
            Sub(Window)
                ' Choosing the consignment fills the pallet grid, so it comes before ticking.
                Pick(Window, "cboConsignment", Header.ID)
                Dim Grid As DataGridView = Find(Of DataGridView)(Window, "dgPallets")
                Dim Row As DataGridViewRow = Grid.Rows.Cast(Of DataGridViewRow).Single(Function(r) CType(r.Cells("ID").Value, Guid) = Ticked)
                ' The tick is written to the Select column of the data row bound behind the grid.
                CType(Row.DataBoundItem, DataRowView).Row("Select") = True
                Pick(Window, "cboVariety", S.OtherVariety)
                Pick(Window, "cboCountry", Country)
                Pick(Window, "cboRegion", Region)
                ModalDialogs.Press(Window, "cmdSave")
            End Sub)

        ' A successful save shows no message.
        Assert.Empty(Dialogs.Dialogs)
        Dim Changed As New DalviTra.Pallet(Ticked), Kept As New DalviTra.Pallet(Left)
        Assert.Equal({S.OtherVariety, Country, Region}, {Changed.Variety, Changed.Country, Changed.Region})
        Assert.Equal(S.Variety, Kept.Variety)
        ' Every string of every history row is gathered, so the task texts are found whatever
        ' column holds them.
        Dim Tasks = DalviTra.Pallet.History(Ticked).Rows.Cast(Of DataRow).SelectMany(Function(r) r.ItemArray.OfType(Of String)).ToList()
        Assert.Contains("Variety Changed", Tasks)
        Assert.Contains("Country of Origin Changed", Tasks)
    End Sub

    <Fact>
    Public Sub TickedPalletsAreNotSavedOnceTheDatesNoLongerListTheirConsignment()
        Dim S As New Setup()
        Dim Header As DalviTra.Consignment = S.Consignment()
        Dim Pallet As Guid = ReceivedPallet(S, S.Line(Header), "ONSTOCK")
        Dim Dialogs As New ScreenDialogs()

        OpenDetailsChange(Dialogs, Admin(),
            Sub(Window)
                Pick(Window, "cboConsignment", Header.ID)
                ' Row 0 is the only pallet of this fresh consignment.
                CType(Find(Of DataGridView)(Window, "dgPallets").Rows(0).DataBoundItem, DataRowView).Row("Select") = True
                Pick(Window, "cboVariety", S.OtherVariety)
                ' A To date long before the pallet was booked in takes the consignment's pallets
                ' off the list, so the save finds nothing ticked.
                Find(Of DateTimePicker)(Window, "dtpDateTo").Value = New Date(2001, 1, 2)
                ModalDialogs.Press(Window, "cmdSave")
            End Sub)

        Assert.Equal({Text("No_Pallets_In_List_Caption") & " | " & Text("No_Pallets_In_List_Body")}, Dialogs.Dialogs)
        ' The variety must be unchanged.
        Assert.Equal(S.Variety, New DalviTra.Pallet(Pallet).Variety)
    End Sub

    <Fact>
    Public Sub VarietyOfAnotherGroupIsRefusedAndNothingIsSavedWithoutPallets()
        Dim S As New Setup()
        Dim Header As DalviTra.Consignment = S.Consignment()
        Dim Line As DalviTra.Consignment_Detail = S.Line(Header)
        Dim Pallet As Guid = ReceivedPallet(S, Line, "ONSTOCK")
        ' The pallet number is read back because the refusal message names it.
        Dim Number As Integer = New DalviTra.Pallet(Pallet).Number
        Dim WrongGroup As New ScreenDialogs(), NoPallets As New ScreenDialogs(), Refused As New ScreenDialogs()
        Dim Sales As New DalviTra.User With {.Username = "Sales.Clerk", .Roles = New List(Of String) From {"SALES"}}

        OpenDetailsChange(WrongGroup, Admin(),
            Sub(Window)
                Pick(Window, "cboConsignment", Header.ID)
                Dim Grid As DataGridView = Find(Of DataGridView)(Window, "dgPallets")
                CType(Grid.Rows(0).DataBoundItem, DataRowView).Row("Select") = True
                ' A variety of the other group is chosen for a pallet of the setup's group.
                Pick(Window, "cboVariety", S.ForeignVariety)
                ModalDialogs.Press(Window, "cmdSave")
            End Sub)
        ' Save on an untouched screen, with no consignment chosen, should find no pallets.
        OpenDetailsChange(NoPallets, Admin(), Sub(Window) ModalDialogs.Press(Window, "cmdSave"))
        ' Opened with Show as the menu does, so the SALES user meets the security check; only the
        ' first message is compared.
        Refused.Run(Function() New frmPallet_Details_Change(), Sub(Window) If Window.Visible Then Window.Close(),
                    Sub(Window)
                        Window.Show(Sales)
                        If Not Window.IsDisposed AndAlso Window.Visible Then Window.Close()
                    End Sub)

        ' The body is formatted with the pallet number and the foreign variety's name.
        Assert.Equal({Text("Pallet_Group_Not_Correct_Caption") & " | " & String.Format(Text("Pallet_Group_Not_Correct_Body"), Number, "Conference " & S.Code)}, WrongGroup.Dialogs)
        Assert.Equal(S.Variety, New DalviTra.Pallet(Pallet).Variety)
        Assert.Equal({Text("No_Pallets_In_List_Caption") & " | " & Text("No_Pallets_In_List_Body")}, NoPallets.Dialogs)
        Assert.Equal(Text("Security_Check_Caption") & " | " & Text("Security_Check_Body"), Refused.Dialogs.First)
    End Sub

#End Region

End Class
