' Drives the traceability forms end to end against a live database. Each test seeds rows with the
' Insert, Scalar and StatusID helpers, opens a form through TraceScreens on its own STA thread,
' records what the form shows, and asserts on those records once the thread has ended. Scenario
' builds one linked chain that most tests trace: a consignment's raw pallet, a production order
' that turns it into a finished pallet, and a despatch of a sales order carrying that pallet.
' Drive registrations must be made before Run, because the answering timer gives each window the
' first matching driver in registration order, and it answers and logs any other top-level or
' modal window in Dialogs. Admin must be called before Scalar, since Admin sets the connection
' string that Scalar reads.
Imports System.Data.SqlClient

''' <summary>
''' Jobs of 046_Traceability through its forms: a pallet traced (details, source, destination,
''' history, QA checks and the links between them), traces from a production order, consignment and
''' sales order, the packaging batch trace, the pallet time machine, the report pack, the temperature
''' alert override and the report footers.
''' </summary>
Public Class TraceabilityTests

    ''' <summary>
    ''' Looks the name up in the Traceability.Strings resources of the forms' assembly, for the
    ''' current UI culture, so expected texts follow the same resource the forms show.
    ''' </summary>
    Private Shared Function Text(Name As String) As String
        Return New Resources.ResourceManager("Traceability.Strings", GetType(Traceability.frmTraceability).Assembly).GetString(Name)
    End Function

    ''' <summary>
    ''' Connect runs on every call, so any helper that calls Admin first leaves
    ''' DalviTra.Database_Connection pointing at the test database before Scalar opens a connection
    ''' from it.
    ''' </summary>
    Private Shared Function Admin() As DalviTra.User
        TestDatabase.Connect()
        Return New DalviTra.User(TestDatabase.AdminUsername)
    End Function

    Private Shared Function Scalar(Sql As String, ParamArray Values As Object()) As Object
        Using Connection As New SqlConnection(DalviTra.Database_Connection.ConnectionString)
            Dim Command As New SqlCommand(Sql, Connection)
            For i As Integer = 0 To Values.Length - 1
                ' A Nothing value is sent as DBNull.Value, because a parameter whose value is
                ' Nothing would not be sent as SQL NULL.
                Command.Parameters.AddWithValue("@p" & i, If(Values(i), DBNull.Value))
            Next
            Connection.Open()
            ' ExecuteScalar serves both queries and statements. For an INSERT without RETURNING
            ' the result is simply ignored by the callers.
            Return Command.ExecuteScalar()
        End Using
    End Function

    ''' <summary>Inserts a row of the given column values and returns its ID.</summary>
    Private Shared Function Insert(Table As String, ParamArray ColumnsAndValues As Object()) As Guid
        ' ColumnsAndValues alternates a column name and its value. An odd count throws when the
        ' loop reads the value after the last name.
        Dim Columns As New List(Of String)
        Dim Values As New List(Of Object)
        For i As Integer = 0 To ColumnsAndValues.Length - 1 Step 2
            Columns.Add(CStr(ColumnsAndValues(i)))
            Values.Add(ColumnsAndValues(i + 1))
        Next
        ' Builds one placeholder per value. With three values this gives "@p0, @p1, @p2", which
        ' match the names Scalar gives the parameters.
        Dim Places As String = String.Join(", ", Enumerable.Range(0, Values.Count).Select(Function(i) "@p" & i))
        ' Table and column names go into the text unquoted, so a name that is a reserved word must
        ' be passed already quoted, as the Order column of the usage table is below.
        Return CType(Scalar(String.Format("INSERT INTO {0} ({1}) VALUES ({2}) RETURNING ID", Table, String.Join(", ", Columns), Places), Values.ToArray()), Guid)
    End Function

    ''' <summary>
    ''' The first 8 of the 32 hex digits of a new GUID keep codes and names distinct between runs
    ''' and between tests that share the database.
    ''' </summary>
    Private Shared Function Unique() As String
        Return Guid.NewGuid.ToString("N").Substring(0, 8)
    End Function

    ''' <summary>The status of a type and code the program names, added when the database has none.</summary>
    Private Shared Function StatusID(Type As String, Code As String) As Guid
        ' Adds the status unless the insert conflicts with an existing row. Display is the code
        ' with only its first letter capitalised, so "ONSTOCK" becomes "Onstock". An empty code
        ' throws in Substring.
        Scalar("INSERT INTO tblSTATUS (Code, Type, Display, SortOrder) VALUES (@p0, @p1, @p2, 1) ON CONFLICT DO NOTHING", Code, Type, Code.Substring(0, 1) & Code.Substring(1).ToLower)
        ' Matches type and code without regard to case, so a status that already exists under
        ' another casing is still found.
        Return CType(Scalar("SELECT ID FROM tblSTATUS WHERE upper(Type) = upper(@p0) AND upper(Code) = upper(@p1)", Type, Code), Guid)
    End Function

    ''' <summary>
    ''' Each product gets its own new group, so no test depends on groups already present in the
    ''' database.
    ''' </summary>
    Private Shared Function NewProduct(Name As String) As Guid
        Dim Group As Guid = Insert("tblPRODUCT_GROUP", "GroupCode", "G" & Unique(), "Name", "Group " & Unique())
        Return Insert("tblPRODUCT", "ProductCode", "P" & Unique(), "Name", Name & " " & Unique(), "ProductGroup", Group, "LastModifiedBy", Admin().ID)
    End Function

    Private Shared Function NewSupplier() As Guid
        Return Insert("tblSUPPLIER", "Code", "S" & Unique(), "Name", "Grower " & Unique())
    End Function

    ''' <summary>
    ''' Reads back a numbered column, such as Number or ConsNo, that the row received on insert,
    ''' since Insert never sets it. The value must fit an Integer.
    ''' </summary>
    Private Shared Function NumberOf(Table As String, Column As String, ID As Guid) As Integer
        Return CInt(Scalar(String.Format("SELECT {0} FROM {1} WHERE ID = @p0", Column, Table), ID))
    End Function

    ''' <summary>
    ''' A raw pallet received on a consignment, used on a production order that made a finished
    ''' pallet, which went on a despatch of a sales order; QA checks of both and the raw pallet's
    ''' receipt in its history.
    ''' </summary>
    Private Class Scenario
        ''' <summary>
        ''' IDs of every row the chain creates; the Number fields beside them hold the numbers the
        ''' forms display and accept.
        ''' </summary>
        Public Raw, Finished, Consignment, ConsignmentLine, Order, RawCheck, OrderCheck, SalesOrder, Despatch As Guid
        Public RawNumber, FinishedNumber, ConsignmentNumber, OrderNumber, RawCheckNumber, OrderCheckNumber, SalesOrderNumber, DespatchNumber As Integer
        Public RawProduct, FinishedProduct, Supplier, Customer As Guid
        ''' <summary>
        ''' Yesterday at 06:00; the time machine test relies on this to expect a 00:00 to 23:59
        ''' window on that day.
        ''' </summary>
        Public BookedIn As DateTime = Today.AddDays(-1).AddHours(6)

        ''' <summary>
        ''' Calls Admin first, which connects, and then inserts parents before the children that
        ''' reference them.
        ''' </summary>
        Public Sub New()
            Dim User As Guid = Admin().ID
            Dim OnStock As Guid = StatusID("PALLET", "ONSTOCK")
            RawProduct = NewProduct("Loose apples")
            FinishedProduct = NewProduct("Apples 6 pack")
            Supplier = NewSupplier()
            Consignment = Insert("tblCONSIGNMENT_HEADER", "Supplier", Supplier, "ExpectedDeliveryDate", Today, "Vehicle", Guid.NewGuid(),
                                 "Status", StatusID("CONSIGNMENT", "COMPLETE"), "CreatedBy", User, "ModifiedBy", User)
            ConsignmentNumber = NumberOf("tblCONSIGNMENT_HEADER", "ConsNo", Consignment)
            ConsignmentLine = Insert("tblCONSIGNMENT_DETAIL", "HeaderID", Consignment, "Product", RawProduct, "Quantity", 40)
            RawCheck = Guid.Empty
            ' 40 trays were received and 30 remain, weighing 2 per tray; the usage row below takes
            ' 10 of them. The column name OriginalQuanity is used as it stands.
            Raw = Insert("tblPALLET", "Product", RawProduct, "OriginalQuanity", 40, "CurrentQuantity", 30, "AvgTrayWeight", 2,
                         "Status", OnStock, "QAStatus", StatusID("QA_RAG", "GREEN"), "ConsignmentHeader", Consignment,
                         "ConsignmentLine", ConsignmentLine, "BookedInDate", BookedIn, "CreatedDate", BookedIn,
                         "Temperature", 3.5D, "Humidity", 88D, "LastModifiedBy", User)
            RawNumber = NumberOf("tblPALLET", "Number", Raw)
            ' A single history row, so the trace of the raw pallet shows exactly one task, "Booked
            ' In".
            Scalar("INSERT INTO tblPALLET_HISTORY (Pallet, PalletNumber, Qty, Task, Notes, EnteredBy, EnteredDate) VALUES (@p0, @p1, 40, 'Booked In', 'Received', @p2, @p3)",
                   Raw, RawNumber, User, BookedIn)
            RawCheck = Insert("tblQA_PRODUCT_CHECK_HEADER", "Pallet", Raw, "Status", StatusID("QA_RAG", "GREEN"), "QualityScore", 9,
                              "AddedBy", User, "AddedDate", BookedIn.AddHours(1), "LastModifiedBy", User)
            RawCheckNumber = NumberOf("tblQA_PRODUCT_CHECK_HEADER", "Number", RawCheck)
            ' Points the pallet at its own check, which makes the trace show RawCheckNumber as the
            ' last QA check number.
            Scalar("UPDATE tblPALLET SET QACheck = @p0, LastQACheck = @p1 WHERE ID = @p2", RawCheck, BookedIn.AddHours(1), Raw)

            ' The order is marked complete with 8 of 8 produced, matching the finished pallet and
            ' the usage row.
            Order = Insert("tblPRODUCTION_ORDER", "Product", FinishedProduct, "Status", StatusID("PRODUCTIONORDER", "COMPLETE"),
                           "RequiredQty", 8, "ProducedQty", 8, "RequiredDate", Today, "CreatedBy", User, "CreatedDate", BookedIn, "ModifiedBy", User)
            OrderNumber = NumberOf("tblPRODUCTION_ORDER", "Number", Order)
            ' No consignment is set here, so its consignment label stays blank. SecondClass makes
            ' the trace show the second-class text, and AMBER gives it a QA status different from
            ' the raw pallet's.
            Finished = Insert("tblPALLET", "Product", FinishedProduct, "OriginalQuanity", 8, "CurrentQuantity", 8, "AvgTrayWeight", 1.5D,
                              "Status", OnStock, "QAStatus", StatusID("QA_RAG", "AMBER"), "Production", Order,
                              "SecondClass", True, "LastModifiedBy", User)
            FinishedNumber = NumberOf("tblPALLET", "Number", Finished)
            ' This row links the two pallets through the order. Raw pallet 10 at 2 per tray is 20;
            ' produced 8 at 1.5 per tray is 12, the figures the production totals expect.
            Insert("tblPRODUCTION_RAW_MATERIAL_USAGE", """Order""", Order, "RawPallet", Raw, "ProducedPallet", Finished, "Amount", 10,
                   "ProducedQty", 8, "AddedBy", User)
            ' A check against the production order itself, not a pallet, which the order checks
            ' grid lists.
            OrderCheck = Insert("tblQA_PRODUCT_CHECK_HEADER", "ProductionOrder", Order, "Status", StatusID("QA_RAG", "GREEN"),
                                "FinishedProductCheck", True, "AddedBy", User, "LastModifiedBy", User)
            OrderCheckNumber = NumberOf("tblQA_PRODUCT_CHECK_HEADER", "Number", OrderCheck)

            ' Customer, depot, sales order, despatch and despatch line all share the DESPATCHED
            ' status, so the finished pallet counts as despatched against SalesOrder.
            Customer = Insert("tblCUSTOMER", "AccountCode", "C" & Unique(), "Name", "Grocer " & Unique())
            Dim Depot As Guid = Insert("tblCUSTOMER_DEPOT", "CustomerID", Customer, "DepotCode", "D1", "Name", "North depot", "LastModifiedBy", User)
            Dim Despatched As Guid = StatusID("DESPATCH", "DESPATCHED")
            SalesOrder = Insert("tblSALES_ORDER_HEADER", "Customer", Customer, "Depot", Depot, "RequiredDate", Today, "Status", Despatched,
                                "EnteredBy", User, "ModifiedBy", User)
            SalesOrderNumber = NumberOf("tblSALES_ORDER_HEADER", "Number", SalesOrder)
            Dim SalesLine As Guid = Insert("tblSALES_ORDER_DETAIL", "Header", SalesOrder, "Product", FinishedProduct, "Qty", 8,
                                           "Status", Despatched, "EnteredBy", User, "ModifiedBy", User)
            Despatch = Insert("tblDESPATCH_HEADER", "SalesOrder", SalesOrder, "Customer", Customer, "Depot", Depot, "RequiredDate", Today,
                              "Status", Despatched, "LastModifiedBy", User)
            DespatchNumber = NumberOf("tblDESPATCH_HEADER", "Number", Despatch)
            Dim Line As Guid = Insert("tblDESPATCH_DETAIL", "HeaderID", Despatch, "SalesLine", SalesLine, "Product", FinishedProduct,
                                      "QuantityRequired", 8, "DespatchedQuantity", 8)
            ' Allocating the finished pallet to the despatch line is what links the pallet to
            ' DespatchNumber in the trace.
            Insert("tblDESPATCH_PALLET", "LineID", Line, "Pallet", Finished, "AllocatedBy", User)
        End Sub
    End Class

    ''' <summary>
    ''' Test helper: opens a form on its own UI thread as the start or its caller does and drives it
    ''' once shown. A window named by a Drive call (by type, or a standard dialog by caption) is
    ''' driven once no window stands over it; any other window is recorded in Dialogs and answered
    ''' with the button Answer, else closed. Everything still open after a minute is closed.
    ''' </summary>
    Private Class TraceScreens
        ''' <summary>
        ''' Descriptions of every window answered rather than driven, in the order met, plus "time
        ''' limit" if the minute ran out; tests compare this list with the dialogs they expect.
        ''' </summary>
        Public ReadOnly Dialogs As New List(Of String)
        ''' <summary>
        ''' The button text, without its "&amp;" mnemonic, clicked on undriven windows. A window
        ''' with no such button is closed instead.
        ''' </summary>
        Public Answer As String = "OK"
        ''' <summary>
        ''' Each entry pairs a test on a window with the action to run on it. An entry is removed
        ''' once used, so two registrations for the same type drive two successive windows.
        ''' </summary>
        Private ReadOnly Drivers As New List(Of KeyValuePair(Of Func(Of Form, Boolean), Action(Of Form)))

        ''' <summary>
        ''' Matches any window of type T or a type derived from it.
        ''' </summary>
        Public Sub Drive(Of T As Form)(Action As Action(Of T))
            Drivers.Add(New KeyValuePair(Of Func(Of Form, Boolean), Action(Of Form))(Function(Window) TypeOf Window Is T, Sub(Window) Action(DirectCast(Window, T))))
        End Sub

        ''' <summary>
        ''' Matches on the exact window caption, which is how standard dialogs without their own
        ''' form type are told apart.
        ''' </summary>
        Public Sub Drive(Caption As String, Action As Action(Of Form))
            Drivers.Add(New KeyValuePair(Of Func(Of Form, Boolean), Action(Of Form))(Function(Window) Window.Text = Caption, Action))
        End Sub

        ''' <summary>
        ''' Create builds the target, Show opens it, and Drive runs once it is shown. Everything
        ''' happens on a new thread, and the call returns only after that thread has ended.
        ''' </summary>
        Public Sub Run(Of T As Form)(Create As Func(Of T), Drive As Action(Of T), Show As Action(Of T))
            Dim Failure As Exception = Nothing
            ' The target, the timer and every dialog live on this thread, so their handlers run
            ' there and the test thread only waits.
            Dim UiThread As New System.Threading.Thread(
                Sub()
                    Try
                        Dim Target As T = Create()
                        Dim Started As DateTime = DateTime.Now
                        Dim Handled As New HashSet(Of Form)
                        ' A forms timer ticks on the message loop of the thread that started it,
                        ' so the handler below can touch the windows directly, even while a modal
                        ' loop runs there.
                        Dim Answerer As New Timer With {.Interval = 100}
                        AddHandler Answerer.Tick,
                            Sub()
                                ' After 60 seconds each tick closes every open form, newest first,
                                ' so owned and modal windows close before their owners and the
                                ' thread can end.
                                If (DateTime.Now - Started).TotalSeconds > 60 Then
                                    Dialogs.Add("time limit")
                                    For Each Left As Form In Application.OpenForms.Cast(Of Form).Reverse().ToList()
                                        Left.Close()
                                    Next
                                    Return
                                End If
                                For Each Open As Form In Application.OpenForms.Cast(Of Form).ToList()
                                    ' The target is driven through its Shown event, not here;
                                    ' hidden windows are skipped, and Handled keeps a driven
                                    ' window from being driven again.
                                    If Open Is Target OrElse Not Open.Visible OrElse Handled.Contains(Open) Then Continue For
                                    ' FindIndex returns the first registered driver whose test
                                    ' accepts the window.
                                    Dim Index As Integer = Drivers.FindIndex(Function(D) D.Key(Open))
                                    ' The last visible form in OpenForms stands in for the one on
                                    ' top. A driven window waits for later ticks until nothing
                                    ' opened after it is still visible.
                                    Dim Topmost As Boolean = Application.OpenForms.Cast(Of Form).Last(Function(W) W.Visible) Is Open
                                    If Index >= 0 AndAlso Not Topmost Then Continue For
                                    If Index >= 0 Then
                                        Dim Action As Action(Of Form) = Drivers(Index).Value
                                        Drivers.RemoveAt(Index)
                                        Handled.Add(Open)
                                        Dim Window As Form = Open
                                        ' BeginInvoke lets the tick return before the action
                                        ' starts, so the timer keeps answering any dialogs the
                                        ' action raises.
                                        Window.BeginInvoke(New MethodInvoker(Sub() Action(Window)))
                                    ElseIf Open.Owner Is Nothing OrElse Open.Modal Then
                                        Dialogs.Add(Describe(Open))
                                        ' Matching ignores "&", so a button shown as "&OK" still
                                        ' counts as "OK".
                                        Dim Button As Button = AllControls(Open).OfType(Of Button).FirstOrDefault(Function(B) B.Text.Replace("&", "") = Answer)
                                        If Button IsNot Nothing Then Button.PerformClick() Else Open.Close()
                                    End If
                                Next
                            End Sub
                        ' Drive is posted rather than called inside Shown, so it starts after the
                        ' form has finished showing and its own Shown handlers have run.
                        AddHandler Target.Shown, Sub() If Target.IsHandleCreated Then Target.BeginInvoke(New MethodInvoker(Sub() Drive(Target)))
                        Answerer.Start()
                        ' For ShowDialog, Show blocks here until the dialog closes. For a modeless
                        ' Show it returns at once, and the next line starts a loop.
                        Show(Target)
                        ' The loop ends when the target closes; it is skipped if the target is
                        ' already disposed or hidden by then.
                        If Not Target.IsDisposed AndAlso Target.Visible Then Application.Run(New ApplicationContext(Target))
                        Answerer.Stop()
                    Catch ex As Exception
                        Failure = ex
                    End Try
                End Sub)
            ' Windows Forms needs a single-threaded apartment on the thread that owns its windows
            ' and dialogs.
            UiThread.SetApartmentState(System.Threading.ApartmentState.STA)
            UiThread.Start()
            UiThread.Join()
            ' Any failure on the UI thread surfaces on the test thread with the dialogs recorded
            ' so far, which shows what the forms had reported before it.
            If Failure IsNot Nothing Then Throw New Exception(Failure.Message & " | dialogs: " & String.Join(" ## ", Dialogs), Failure)
        End Sub

        ''' <summary>
        ''' Joins the caption with the shown text of the window's visible labels and text boxes
        ''' using " | ". A caption "Unable to Change Time" plus one label gives "Unable to Change
        ''' Time | &lt;label text&gt;".
        ''' </summary>
        Private Shared Function Describe(Window As Form) As String
            Dim Parts As New List(Of String) From {Window.Text}
            ' When the window's type has a private msgbox_text field, its text is added as well,
            ' so that form's message reaches the description too.
            Dim MonoText = Window.GetType.GetField("msgbox_text", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
            If MonoText IsNot Nothing Then Parts.Add(CStr(MonoText.GetValue(Window)))
            For Each Shown As Control In AllControls(Window)
                If (TypeOf Shown Is Label OrElse TypeOf Shown Is TextBox) AndAlso Shown.Visible AndAlso Shown.Text <> String.Empty Then Parts.Add(Shown.Text)
            Next
            Return String.Join(" | ", Parts)
        End Function
    End Class

    ''' <summary>
    ''' Walks the control tree depth first, yielding each control before its children.
    ''' </summary>
    Private Shared Iterator Function AllControls(Parent As Control) As IEnumerable(Of Control)
        For Each Child As Control In Parent.Controls
            Yield Child
            For Each Inner In AllControls(Child)
                Yield Inner
            Next
        Next
    End Function

    ''' <summary>
    ''' Searches all nested controls by name. Single throws if no control or more than one has that
    ''' name, and DirectCast throws if it is not a T.
    ''' </summary>
    Private Shared Function Find(Of T As Control)(Window As Form, Name As String) As T
        Return DirectCast(Window.Controls.Find(Name, True).Single(), T)
    End Function

    Private Shared Function Shown(Window As Form, Name As String) As String
        Return Window.Controls.Find(Name, True).Single().Text
    End Function

    ''' <summary>Clicks a label link as the user does.</summary>
    Private Shared Sub ClickOn(Link As Control)
        ' OnClick is protected and Label has no PerformClick, so reflection raises the Click event
        ' and its handlers run as for a real click.
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(Link, {EventArgs.Empty})
    End Sub

    ''' <summary>Double-clicks the cell of a grid's column on the first row holding Value there.</summary>
    Private Shared Sub DoubleClickCell(Grid As DataGridView, Column As String, Value As Object)
        ' Object.Equals needs the cell value and Value to be the same type as well as equal. First
        ' throws when no row matches.
        Dim Row As DataGridViewRow = Grid.Rows.Cast(Of DataGridViewRow).First(Function(R) Object.Equals(R.Cells(Column).Value, Value))
        Dim Cell As DataGridViewCell = Row.Cells(Column)
        ' Selecting a visible cell of the row makes it the current row, for handlers that read the
        ' current row rather than the event's row index.
        Grid.CurrentCell = Row.Cells.Cast(Of DataGridViewCell).First(Function(C) C.Visible)
        ' Raises CellDoubleClick with the real column and row indexes, which is what the forms'
        ' double-click handlers receive.
        GetType(DataGridView).GetMethod("OnCellDoubleClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(Grid, {New DataGridViewCellEventArgs(Cell.ColumnIndex, Row.Index)})
    End Sub

    ''' <summary>The values of one column of a grid, in the order shown.</summary>
    Private Shared Function Column(Grid As DataGridView, Name As String) As List(Of String)
        ' Empty cells come back as empty strings, since Convert.ToString turns Nothing and DBNull
        ' into "".
        Return Grid.Rows.Cast(Of DataGridViewRow).Select(Function(R) Convert.ToString(R.Cells(Name).Value)).ToList()
    End Function

    ''' <summary>
    ''' Opens the main trace window modelessly for the given user, so Run starts a message loop for
    ''' it.
    ''' </summary>
    Private Shared Sub OpenTraceability(Screens As TraceScreens, User As DalviTra.User, Drive As Action(Of Traceability.frmTraceability))
        Screens.Run(Function() New Traceability.frmTraceability(), Drive, Sub(Window) Window.Show(User))
    End Sub

    ''' <summary>
    ''' Types the pallet number into txtPallet and presses cmdTrace.
    ''' </summary>
    Private Shared Sub Trace(Window As Form, Number As Integer)
        ModalDialogs.Type(Window, "txtPallet", Number.ToString)
        ModalDialogs.Press(Window, "cmdTrace")
    End Sub

    ''' <summary>
    ''' Traces the raw pallet and then the finished pallet in one window, so the second trace also
    ''' shows that labels from the first are replaced.
    ''' </summary>
    <Fact>
    Public Sub TracedPalletShowsItsDetailsSourceDestinationAndHistory()
        Dim S As New Scenario()
        Dim Raw As New Dictionary(Of String, String)
        Dim Finished As New Dictionary(Of String, String)
        Dim Orders As New List(Of String)
        Dim History As New List(Of String)
        Dim Screens As New TraceScreens()
        OpenTraceability(Screens, Admin(),
                         Sub(Window)
                             Trace(Window, S.RawNumber)
                             For Each Name In {"lblCode", "lblProduct", "lblCurrentQty", "lblOriginalQuantity", "lblStatus", "lblQAStatus", "lblLastQACheckNo",
                                               "lblProductClass", "lblConsignment", "lblProductionOrder", "lblDespatch", "lblTemperature", "lblHumidity"}
                                 Raw(Name) = Shown(Window, Name)
                             Next
                             Orders.AddRange(Find(Of ListBox)(Window, "lstProductionOrders").Items.Cast(Of Object).Select(Function(o) o.ToString))
                             History.AddRange(Column(Find(Of DataGridView)(Window, "dgHistory"), "Task"))
                             ' Finished pallet: it has no consignment, but it has an order, a
                             ' despatch, the second-class flag and AMBER QA.
                             Trace(Window, S.FinishedNumber)
                             For Each Name In {"lblProductionOrder", "lblDespatch", "lblConsignment", "lblProductClass", "lblQAStatus"}
                                 Finished(Name) = Shown(Window, Name)
                             Next
                             Window.Close()
                         End Sub)

        Assert.Empty(Screens.Dialogs)
        Assert.Equal(New DalviTra.Product(S.RawProduct).ProductCode, Raw("lblCode"))
        Assert.Equal(New DalviTra.Product(S.RawProduct).Name, Raw("lblProduct"))
        Assert.Equal("30", Raw("lblCurrentQty"))
        Assert.Equal("40", Raw("lblOriginalQuantity"))
        Assert.Equal(New DalviTra.Status(StatusID("PALLET", "ONSTOCK")).Display, Raw("lblStatus"))
        Assert.Equal(New DalviTra.Status(StatusID("QA_RAG", "GREEN")).Display, Raw("lblQAStatus"))
        Assert.Equal(S.RawCheckNumber.ToString, Raw("lblLastQACheckNo"))
        ' The raw pallet does not set the SecondClass flag, and the trace shows the first-class
        ' text.
        Assert.Equal(Text("FirstClassProduct"), Raw("lblProductClass"))
        Assert.Equal(S.ConsignmentNumber.ToString, Raw("lblConsignment"))
        Assert.Equal("", Raw("lblProductionOrder"))
        Assert.Equal("", Raw("lblDespatch"))
        ' Temperature 3.5 appears as "3.5", while humidity 88 appears with one decimal place as
        ' "88.0".
        Assert.Equal("3.5", Raw("lblTemperature"))
        Assert.Equal("88.0", Raw("lblHumidity"))
        Assert.Equal({S.OrderNumber.ToString}, Orders)
        Assert.Equal({"Booked In"}, History)
        Assert.Equal(S.OrderNumber.ToString, Finished("lblProductionOrder"))
        Assert.Equal(S.DespatchNumber.ToString, Finished("lblDespatch"))
        Assert.Equal("", Finished("lblConsignment"))
        Assert.Equal(Text("SecondClassProduct"), Finished("lblProductClass"))
        Assert.Equal(New DalviTra.Status(StatusID("QA_RAG", "AMBER")).Display, Finished("lblQAStatus"))
    End Sub

    ''' <summary>
    ''' A child pallet whose parent is the finished pallet starts a walk over links: parent,
    ''' production order, raw pallet row, consignment, and a consignment pallet row.
    ''' </summary>
    <Fact>
    Public Sub LinksFollowTheProductionOrderItsPalletsTheParentAndTheConsignment()
        Dim S As New Scenario()
        ' Only the parent is set, so tracing the child offers the parent link that leads back to
        ' the finished pallet.
        Dim Child As Guid = Insert("tblPALLET", "Product", S.FinishedProduct, "OriginalQuanity", 2, "CurrentQuantity", 2, "ParentPallet", S.Finished,
                                   "Status", StatusID("PALLET", "ONSTOCK"), "QAStatus", StatusID("QA_RAG", "GREEN"), "LastModifiedBy", Admin().ID)
        Dim ChildNumber As Integer = NumberOf("tblPALLET", "Number", Child)
        Dim Raws, Produced, OrderChecks, ConsignmentPallets As New List(Of String)
        Dim Totals, Title, AfterRawLink, AfterParentLink, ConsignmentTitle, AfterPanelLink As String
        Totals = Nothing : Title = Nothing : AfterRawLink = Nothing : AfterParentLink = Nothing : ConsignmentTitle = Nothing : AfterPanelLink = Nothing
        Dim Screens As New TraceScreens()
        OpenTraceability(Screens, Admin(),
                         Sub(Window)
                             Trace(Window, ChildNumber)
                             ' Following the parent link puts the finished pallet's number in
                             ' txtPallet, so the next link belongs to the finished pallet.
                             ClickOn(Find(Of Label)(Window, "lblParentPallet"))
                             AfterParentLink = Shown(Window, "txtPallet")
                             ClickOn(Find(Of Label)(Window, "lblProductionOrder"))
                             Dim Details As DataGridView = Find(Of DataGridView)(Window, "dgSelectedDetails")
                             Raws.AddRange(Column(Details, "RAW PALLET"))
                             Produced.AddRange(Column(Details, "PRODUCED PALLET"))
                             Totals = Shown(Window, "lblSumQuantity")
                             Title = Shown(Window, "grpSelectedDetails")
                             OrderChecks.AddRange(Column(Find(Of DataGridView)(Window, "dgvProductionOrderChecks"), "Number"))
                             ' Double-clicking the raw pallet row traces it, and its consignment
                             ' label then shows ConsignmentNumber.
                             DoubleClickCell(Details, "RAW PALLET", S.RawNumber)
                             AfterRawLink = Shown(Window, "txtPallet") & " " & Shown(Window, "lblConsignment")
                             ClickOn(Find(Of Label)(Window, "lblConsignment"))
                             ConsignmentTitle = Shown(Window, "grpProductionOrder") & " " & Shown(Window, "lblProdOrderNo")
                             Dim Pallets As DataGridView = Find(Of DataGridView)(Window, "dgvProductionOrder")
                             ConsignmentPallets.AddRange(Column(Pallets, "Number"))
                             ' txtPallet is cleared first, so the number seen afterwards can only
                             ' come from the double-click trace.
                             ModalDialogs.Type(Window, "txtPallet", "")
                             DoubleClickCell(Pallets, "Number", S.RawNumber)
                             AfterPanelLink = Shown(Window, "txtPallet") & " " & Shown(Window, "lblProduct")
                             Window.Close()
                         End Sub)

        Assert.True(Screens.Dialogs.Count = 0, String.Join(" ## ", Screens.Dialogs))
        Assert.Equal(S.FinishedNumber.ToString, AfterParentLink)
        Assert.Equal({S.RawNumber.ToString}, Raws)
        Assert.Equal({S.FinishedNumber.ToString}, Produced)
        ' Raw 10 trays at 2 kg and 8 produced trays at 1.5 kg.
        Assert.Equal(String.Format(Text("RawAndProducedQuantity"), 10D, 8D, 20D, 12D, 8D), Totals)
        Assert.Equal(String.Format("Pallets from Production Order {0} - Double Click Links", S.OrderNumber), Title)
        Assert.Equal({S.OrderCheckNumber.ToString}, OrderChecks)
        Assert.Equal(S.RawNumber & " " & S.ConsignmentNumber, AfterRawLink)
        Assert.Equal("Consignment " & S.ConsignmentNumber, ConsignmentTitle)
        Assert.Equal({S.RawNumber.ToString}, ConsignmentPallets)
        Assert.Equal(S.RawNumber & " " & New DalviTra.Product(S.RawProduct).Name, AfterPanelLink)
    End Sub

    ''' <summary>
    ''' Chooses the scenario's order in the production selection form and checks that the main
    ''' window shows its panel, finished pallet and raw pallet.
    ''' </summary>
    <Fact>
    Public Sub ProductionTraceListsTheChosenOrdersPallets()
        Dim S As New Scenario()
        ' Makes sure the PROGRESS production order status exists before the selection form opens.
        StatusID("PRODUCTIONORDER", "PROGRESS")
        Dim Offered As New List(Of String)
        Dim Panel, Pallets, Raws As New List(Of String)
        Dim Screens As New TraceScreens()
        ' Registered before the main window opens; the timer drives the selection form once it is
        ' the top visible window.
        Screens.Drive(Of Traceability.frmProductionSelection)(
            Sub(Selection)
                Dim Orders As DataGridView = Find(Of DataGridView)(Selection, "dgvProduction")
                Offered.AddRange(Column(Orders, "Number"))
                DoubleClickCell(Orders, "Number", S.OrderNumber)
            End Sub)
        OpenTraceability(Screens, Admin(),
                         Sub(Window)
                             ModalDialogs.Press(Window, "cmdProductionTrace")
                             Panel.Add(Find(Of Panel)(Window, "pnlProductionOrder").Visible.ToString)
                             Panel.Add(Shown(Window, "grpProductionOrder"))
                             Panel.Add(Shown(Window, "lblProdOrderNo"))
                             Panel.Add(Shown(Window, "lblProdOrderProduct"))
                             Pallets.AddRange(Column(Find(Of DataGridView)(Window, "dgvProductionOrder"), "Number"))
                             Raws.AddRange(Column(Find(Of DataGridView)(Window, "dgSelectedDetails"), "RAW PALLET"))
                             Window.Close()
                         End Sub)

        Assert.Empty(Screens.Dialogs)
        Assert.Contains(S.OrderNumber.ToString, Offered)
        Assert.Equal({"True", "Production Order", S.OrderNumber.ToString, New DalviTra.Product(S.FinishedProduct).Name}, Panel)
        Assert.Equal({S.FinishedNumber.ToString}, Pallets)
        Assert.Equal({S.RawNumber.ToString}, Raws)
    End Sub

    ''' <summary>
    ''' A double-click on the column header, row -1, must choose no order, so the production panel
    ''' stays hidden.
    ''' </summary>
    <Fact>
    Public Sub DoubleClickOnAProductionColumnHeaderChoosesNoOrder()
        Dim S As New Scenario()
        Dim Chosen As Boolean
        Dim Screens As New TraceScreens()
        Screens.Drive(Of Traceability.frmProductionSelection)(
            Sub(Selection)
                Dim Orders As DataGridView = Find(Of DataGridView)(Selection, "dgvProduction")
                ' A current cell is set on the first row so the header double-click happens while
                ' a row is selected.
                Orders.CurrentCell = Orders.Rows(0).Cells.Cast(Of DataGridViewCell).First(Function(C) C.Visible)
                ' The handler is called directly, because OnCellDoubleClick would not receive the
                ' header row index as the form's handler does.
                Selection.GetType.GetMethod("dgvProduction_CellDoubleClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).
                    Invoke(Selection, {Orders, New DataGridViewCellEventArgs(Orders.Columns("Number").Index, -1)})
                ' The selection form is closed here only if the header double-click left it open.
                If Selection.Visible Then Selection.Close()
            End Sub)
        OpenTraceability(Screens, Admin(),
                         Sub(Window)
                             ModalDialogs.Press(Window, "cmdProductionTrace")
                             Chosen = Find(Of Panel)(Window, "pnlProductionOrder").Visible
                             Window.Close()
                         End Sub)

        Assert.Empty(Screens.Dialogs)
        Assert.False(Chosen)
    End Sub

    ''' <summary>
    ''' Chooses the scenario's consignment; the panel lists its raw pallet and traces it, so the
    ''' consignment label then shows the consignment number.
    ''' </summary>
    <Fact>
    Public Sub ConsignmentTraceListsTheChosenConsignmentsPalletsAndTracesTheFirst()
        Dim S As New Scenario()
        Dim Offered, Panel, Pallets As New List(Of String)
        Dim Traced As String = Nothing
        Dim Screens As New TraceScreens()
        Screens.Drive(Of Traceability.frmConsignmentSelection)(
            Sub(Selection)
                Dim Consignments As DataGridView = Find(Of DataGridView)(Selection, "dgvConsignment")
                Offered.AddRange(Column(Consignments, "Number"))
                DoubleClickCell(Consignments, "Number", S.ConsignmentNumber)
            End Sub)
        OpenTraceability(Screens, Admin(),
                         Sub(Window)
                             ModalDialogs.Press(Window, "cmdConsignmentTrace")
                             Panel.Add(Shown(Window, "grpProductionOrder"))
                             Panel.Add(Shown(Window, "lblProdOrderNo"))
                             Panel.Add(Shown(Window, "lblProdOrderProduct"))
                             Pallets.AddRange(Column(Find(Of DataGridView)(Window, "dgvProductionOrder"), "Number"))
                             Traced = Shown(Window, "txtPallet") & " " & Shown(Window, "lblConsignment")
                             Window.Close()
                         End Sub)

        Assert.Empty(Screens.Dialogs)
        Assert.Contains(S.ConsignmentNumber.ToString, Offered)
        Assert.Equal({"Consignment", S.ConsignmentNumber.ToString, New DalviTra.Supplier(S.Supplier).Name}, Panel)
        Assert.Equal({S.RawNumber.ToString}, Pallets)
        Assert.Equal(S.RawNumber & " " & S.ConsignmentNumber, Traced)
    End Sub

    ''' <summary>
    ''' Chooses the scenario's sales order; the panel lists the despatched finished pallet and
    ''' traces it, so the despatch label shows DespatchNumber.
    ''' </summary>
    <Fact>
    Public Sub SalesOrderTraceListsTheDespatchedPalletsAndTracesTheFirst()
        Dim S As New Scenario()
        Dim Offered, Panel, Pallets As New List(Of String)
        Dim Traced As String = Nothing
        Dim Screens As New TraceScreens()
        Screens.Drive(Of Traceability.frmSalesOrderSelction)(
            Sub(Selection)
                Dim Orders As DataGridView = Find(Of DataGridView)(Selection, "dgvSalesOrder")
                Offered.AddRange(Column(Orders, "Number"))
                DoubleClickCell(Orders, "Number", S.SalesOrderNumber)
            End Sub)
        OpenTraceability(Screens, Admin(),
                         Sub(Window)
                             ModalDialogs.Press(Window, "cmdSalesOrder")
                             Panel.Add(Shown(Window, "grpProductionOrder"))
                             Panel.Add(Shown(Window, "lblProdOrderNo"))
                             Panel.Add(Shown(Window, "lblProdOrderProduct"))
                             Pallets.AddRange(Column(Find(Of DataGridView)(Window, "dgvProductionOrder"), "Number"))
                             Traced = Shown(Window, "txtPallet") & " " & Shown(Window, "lblDespatch")
                             Window.Close()
                         End Sub)

        Assert.Empty(Screens.Dialogs)
        Assert.Contains(S.SalesOrderNumber.ToString, Offered)
        Assert.Equal({"Sales Order", S.SalesOrderNumber.ToString, New DalviTra.Customer(S.Customer).Name}, Panel)
        Assert.Equal({S.FinishedNumber.ToString}, Pallets)
        Assert.Equal(S.FinishedNumber & " " & S.DespatchNumber, Traced)
    End Sub

    ''' <summary>
    ''' Traces a packaging batch that lost 80 of 500 to the finished pallet, after first tracing an
    ''' unknown batch number.
    ''' </summary>
    <Fact>
    Public Sub PackagingBatchIsTracedWithItsHistoryAndChecks()
        Dim S As New Scenario()
        Dim User As Guid = Admin().ID
        Dim Packaging As Guid = NewProduct("Punnet")
        Dim Supplier As Guid = NewSupplier()
        Dim Batch As Guid = Insert("tblPACKAGING_STOCK", "Product", Packaging, "Supplier", Supplier, "ValidFrom", Today.AddDays(-7), "ValidTo", Today.AddDays(30),
                                   "OriginalQuantity", 500, "Quantity", 420, "ManufacturerBatchNo", "MB-77", "CreatedBy", User)
        Dim BatchNumber As Integer = NumberOf("tblPACKAGING_STOCK", "Number", Batch)
        Insert("tblLOGS_PACKAGINGSTOCK", "BatchID", Batch, "Quantity", 80, "EventType", Guid.NewGuid(), "Event", "Used", "Pallet", S.Finished, "EnteredBy", User)
        Dim Check As Guid = Insert("tblQA_PACKAGING_CHECK_HEADER", "Packaging", Batch, "Template", Guid.NewGuid(), "TemplateName", "Punnet check",
                                   "Status", StatusID("QA_RAG", "GREEN"), "CreatedBy", User)
        Dim CheckNumber As Integer = NumberOf("tblQA_PACKAGING_CHECK_HEADER", "Number", Check)
        Dim Labels As New Dictionary(Of String, String)
        Dim Events, Checks As New List(Of String)
        Dim Screens As New TraceScreens()
        Screens.Drive(Of Traceability.frmPackagingTraceability)(
            Sub(Packagings)
                ' Batch "0" must be refused with the invalid batch dialog, which the timer answers
                ' and records as the only dialog.
                ModalDialogs.Type(Packagings, "txtPackagingNumber", "0")
                ModalDialogs.Press(Packagings, "cmdTrace")
                ModalDialogs.Type(Packagings, "txtPackagingNumber", BatchNumber.ToString)
                ModalDialogs.Press(Packagings, "cmdTrace")
                For Each Name In {"lblBatchNumber", "lblProduct", "lblQuantity", "lblOriginalQuantity", "lblManufacturerBatchNumber", "lblSupplier", "lblCreatedBy"}
                    Labels(Name) = Shown(Packagings, Name)
                Next
                Events.AddRange(Column(Find(Of DataGridView)(Packagings, "dgvBatchHistory"), "Event"))
                Checks.AddRange(Column(Find(Of DataGridView)(Packagings, "dgvQAChecks"), "Number"))
                ' Closing the owner, the main trace window, ends the message loop Run started for
                ' it, and with it the test's UI thread.
                Packagings.Owner.Close()
            End Sub)
        ' The main window's drive only presses the button, and the packaging driver above does the
        ' rest.
        OpenTraceability(Screens, Admin(), Sub(Window) ModalDialogs.Press(Window, "cmdPackagingTrace"))

        ' The rejected "0" gives the only recorded dialog; the valid batch number raises none.
        Assert.Equal({Text("InvalidBatchNumber_Caption") & " | " & Text("InvalidBatchNumber_Body")}, Screens.Dialogs)
        Assert.Equal(BatchNumber.ToString, Labels("lblBatchNumber"))
        Assert.Equal(New DalviTra.Product(Packaging).Name, Labels("lblProduct"))
        Assert.Equal("420", Labels("lblQuantity"))
        Assert.Equal("500", Labels("lblOriginalQuantity"))
        Assert.Equal("MB-77", Labels("lblManufacturerBatchNumber"))
        Assert.Equal(New DalviTra.Supplier(Supplier).Name, Labels("lblSupplier"))
        Assert.Equal(Admin().Name, Labels("lblCreatedBy"))
        Assert.Equal({"Used"}, Events)
        Assert.Equal({CheckNumber.ToString}, Checks)
    End Sub

    ''' <summary>
    ''' Registers one driver for the next authorise window. With Retry, the wrong password is
    ''' pressed first and the correct one second in the same window.
    ''' </summary>
    Private Shared Sub Authorise(Screens As TraceScreens, Password As String, Optional Retry As Boolean = False)
        Screens.Drive(Of Traceability.frmPallet_TimeMachine_Admin_Authorise)(
            Sub(Authorising)
                ModalDialogs.Type(Authorising, "txtUserName", TestDatabase.AdminUsername)
                ModalDialogs.Type(Authorising, "txtPassword", Password)
                ModalDialogs.Press(Authorising, "cmdAuthorise")
                ' The refusal of the first password is recorded in Dialogs, as the wrong password
                ' test expects, before the retry.
                If Retry Then
                    ModalDialogs.Type(Authorising, "txtPassword", TestDatabase.AdminPassword)
                    ModalDialogs.Press(Authorising, "cmdAuthorise")
                End If
            End Sub)
    End Sub

    ''' <summary>
    ''' Moves the raw pallet's receipt once, then shows that a second change of the same pallet is
    ''' refused.
    ''' </summary>
    <Fact>
    Public Sub TimeMachineMovesAReceivedPalletsReceiptOnce()
        Dim S As New Scenario()
        ' 05:15 on the booked-in day, inside the 00:00 to 23:59 window offered.
        Dim NewTime As DateTime = S.BookedIn.Date.AddHours(5).AddMinutes(15)
        Dim Offered As New List(Of String)
        Dim History As New List(Of String)
        Dim Visible As Boolean
        Dim Screens As New TraceScreens()
        ' Two authorise drivers are registered, one before each time machine press. FindIndex uses
        ' them in order, so each press gets its own authorisation.
        Authorise(Screens, TestDatabase.AdminPassword)
        Screens.Drive(Of Traceability.frmPallet_Time_Machine)(
            Sub(Machine)
                Offered.Add(Shown(Machine, "lblPalletNumber"))
                Offered.Add(Find(Of DateTimePicker)(Machine, "dtpEarliest_Time_Allowed").Value.ToString("yyyy-MM-dd HH:mm"))
                Offered.Add(Find(Of DateTimePicker)(Machine, "dtpLatest_Time_Allowed").Value.ToString("yyyy-MM-dd HH:mm"))
                Offered.Add(Find(Of DateTimePicker)(Machine, "dtpNewTime").Value.ToString("yyyy-MM-dd HH:mm"))
                Find(Of DateTimePicker)(Machine, "dtpNewTime").Value = NewTime
                ModalDialogs.Press(Machine, "cmdSave")
            End Sub)
        ' Second authorisation, for the press that must be refused.
        Authorise(Screens, TestDatabase.AdminPassword)
        OpenTraceability(Screens, Admin(),
                         Sub(Window)
                             Trace(Window, S.RawNumber)
                             Visible = Find(Of Button)(Window, "cmdTimeMachine").Visible
                             ModalDialogs.Press(Window, "cmdTimeMachine")
                             History.AddRange(Column(Find(Of DataGridView)(Window, "dgHistory"), "Task"))
                             Trace(Window, S.RawNumber)
                             ModalDialogs.Press(Window, "cmdTimeMachine")
                             Window.Close()
                         End Sub)

        Assert.True(Visible)
        ' The window runs from midnight to 23:59 of the booked-in day, and the new time defaults
        ' to the current receipt time, 06:00.
        Assert.Equal({S.RawNumber.ToString, S.BookedIn.ToString("yyyy-MM-dd") & " 00:00", S.BookedIn.ToString("yyyy-MM-dd") & " 23:59",
                      S.BookedIn.ToString("yyyy-MM-dd HH:mm")}, Offered)
        Assert.Equal(NewTime, New DalviTra.Pallet(S.Raw).BookedInDate.Value)
        Assert.Contains("Time Machine", History)
        ' The only recorded dialog is the refusal of the second change.
        Assert.Equal({"Unable to Change Time | This pallet has already had time revisions posted. You cannot post time changes more than once"}, Screens.Dialogs)
        Assert.Equal(1L, CLng(Scalar("SELECT count(*) FROM tblPALLET_TIME_MACHINE WHERE Pallet = @p0", S.Raw)))
    End Sub

    ''' <summary>
    ''' A wrong password is retried with the right one, and the pallet is then refused because it
    ''' has a parent, leaving its receipt time and time machine rows untouched.
    ''' </summary>
    <Fact>
    Public Sub TimeMachineRefusesAWrongPasswordAndAPalletWithAParent()
        Dim S As New Scenario()
        Dim Child As Guid = Insert("tblPALLET", "Product", S.FinishedProduct, "OriginalQuanity", 2, "CurrentQuantity", 2, "ParentPallet", S.Finished,
                                   "Status", StatusID("PALLET", "ONSTOCK"), "QAStatus", StatusID("QA_RAG", "GREEN"), "BookedInDate", S.BookedIn,
                                   "LastModifiedBy", Admin().ID)
        Dim Screens As New TraceScreens()
        ' The first password is wrong, so the refusal is expected as the first dialog.
        Authorise(Screens, "not the password", Retry:=True)
        OpenTraceability(Screens, Admin(),
                         Sub(Window)
                             Trace(Window, NumberOf("tblPALLET", "Number", Child))
                             ModalDialogs.Press(Window, "cmdTimeMachine")
                             Window.Close()
                         End Sub)

        ' The incorrect password dialog has an empty caption, so its description starts with " |
        ' ".
        Assert.Equal({" | Username or Password is incorrect",
                      "Parent Pallet Detected | This pallet has a parent pallet. You cannot change the receipt time of this pallet"}, Screens.Dialogs)
        Assert.Equal(S.BookedIn, New DalviTra.Pallet(Child).BookedInDate.Value)
        Assert.Equal(0L, CLng(Scalar("SELECT count(*) FROM tblPALLET_TIME_MACHINE WHERE Pallet = @p0", Child)))
    End Sub

    ''' <summary>Answers the next Save As dialog with a file in the temp folder; returns the name offered.</summary>
    Private Shared Sub SaveAs(Screens As TraceScreens, File As String, Offered As List(Of String))
        ' Driven only when its caption is exactly "Save As". Each call registers one driver, so
        ' successive calls answer successive save dialogs in order.
        Screens.Drive("Save As",
            Sub(Dialog)
                ' Takes the first combo box holding a .pdf name, skipping any whose text starts
                ' with an asterisk.
                Dim Name As ComboBox = AllControls(Dialog).OfType(Of ComboBox).First(Function(c) c.Text.EndsWith(".pdf") AndAlso Not c.Text.StartsWith("*"))
                Offered.Add(Name.Text)
                Name.Text = File
                AllControls(Dialog).OfType(Of Button).Single(Function(b) b.Text.Replace("&", "") = "Save").PerformClick()
            End Sub)
    End Sub

    ''' <summary>
    ''' Prints the finished pallet's report with its QA check and source pallet reports, saving each
    ''' to a temp folder and reading the files back.
    ''' </summary>
    <Fact>
    Public Sub ReportPackPrintsTheTraceabilityReportAndTheChosenAccompanyingReports()
        Dim S As New Scenario()
        Dim FinishedCheck As Guid = Insert("tblQA_PRODUCT_CHECK_HEADER", "Pallet", S.Finished, "Status", StatusID("QA_RAG", "GREEN"), "AddedBy", Admin().ID,
                                           "LastModifiedBy", Admin().ID)
        Dim FinishedCheckNumber As Integer = NumberOf("tblQA_PRODUCT_CHECK_HEADER", "Number", FinishedCheck)
        Dim Footer As String = "Footer " & Unique()
        ' Removes footers covering today, so the footer inserted next is the one the report picks.
        Scalar("DELETE FROM tblTRACEABILITY_FOOTER WHERE DateFrom <= @p0 AND DateTo >= @p0", Today)
        Insert("tblTRACEABILITY_FOOTER", "Footer_Text", Footer, "DateFrom", Today.AddDays(-1), "DateTo", Today.AddDays(1), "LastModifiedBy", Admin().ID)
        Dim Folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "trace-" & Unique())
        IO.Directory.CreateDirectory(Folder)
        Dim Offered As New List(Of String)
        Dim Options As New List(Of String)
        Dim Screens As New TraceScreens()
        ' Three save dialogs are expected in order: the main report, then the QA check, then the
        ' source pallet report. They receive main.pdf, check.pdf and source.pdf in that order.
        SaveAs(Screens, IO.Path.Combine(Folder, "main.pdf"), Offered)
        Screens.Drive(Of Traceability.frmTraceability_Report_Options)(
            Sub(Choice)
                ' Sorted by name so the recorded options have a fixed order whatever the form's
                ' layout.
                For Each Box As CheckBox In AllControls(Choice).OfType(Of CheckBox).OrderBy(Function(b) b.Name)
                    Options.Add(Box.Name & " " & Box.Enabled & " " & Box.Text)
                Next
                Find(Of CheckBox)(Choice, "chkQAReports").Checked = True
                Find(Of CheckBox)(Choice, "chkSourcePalletTraceabilityReports").Checked = True
                ModalDialogs.Press(Choice, "cmdPrint")
            End Sub)
        SaveAs(Screens, IO.Path.Combine(Folder, "check.pdf"), Offered)
        SaveAs(Screens, IO.Path.Combine(Folder, "source.pdf"), Offered)
        OpenTraceability(Screens, Admin(),
                         Sub(Window)
                             Trace(Window, S.FinishedNumber)
                             ' Auto print is turned off before pressing Print.
                             Find(Of CheckBox)(Window, "chkAutoPrint").Checked = False
                             ModalDialogs.Press(Window, "cmdPrint")
                             Window.Close()
                         End Sub)

        Assert.Equal({Text("Export_Complete") & " | " & Text("Exported")}, Screens.Dialogs)
        Assert.Equal({"Traceability Report - Pallet " & S.FinishedNumber & ".pdf", "QA Check " & FinishedCheckNumber & ".pdf",
                      "Traceability Report - Pallet " & S.RawNumber & ".pdf"}, Offered)
        Assert.Equal({"chkConsignmentReceipt True Consignment Receipt (1)",
                      "chkPackagingReport False Packaging Reports",
                      "chkPositiveRelease False Positive Release Reports",
                      "chkQAReports True " & String.Format(Text("chkQAReports_Text"), 1),
                      "chkSelfLife False Shelf Life Reports",
                      "chkSourcePalletTraceabilityReports True Source Pallet Traceability Reports (1)"}, Options)
        ' The saved files are read as text and searched for the report file and its parameters.
        Dim Main As String = IO.File.ReadAllText(IO.Path.Combine(Folder, "main.pdf"))
        Assert.Contains("Traceability.rpt", Main)
        Assert.Contains("Pallet = " & S.FinishedNumber, Main)
        Assert.Contains("ProductionOrder = " & S.OrderNumber, Main)
        Assert.Contains("Despatch = " & S.DespatchNumber, Main)
        Assert.Contains("TraceabilityFooter = " & Footer, Main)
        Dim Check As String = IO.File.ReadAllText(IO.Path.Combine(Folder, "check.pdf"))
        Assert.Contains("QA_Product_Checks_2016.rpt", Check)
        Assert.Contains("@CheckNumber = " & FinishedCheckNumber, Check)
        Dim Source As String = IO.File.ReadAllText(IO.Path.Combine(Folder, "source.pdf"))
        Assert.Contains("Traceability.rpt", Source)
        Assert.Contains("Pallet = " & S.RawNumber, Source)
        Assert.Contains("ProductionOrder = 0", Source)
        IO.Directory.Delete(Folder, True)
    End Sub

    ''' <summary>
    ''' Without a licence the alerts form shows the licence message, and the drive closes the form
    ''' only if it is still open.
    ''' </summary>
    <Fact>
    Public Sub TemperatureAlertScreenRefusesWithoutALicence()
        Dim Screens As New TraceScreens()
        ' The drive closes the form only when it is still visible.
        Screens.Run(Function() New Traceability.frmPallet_Temperature_Alerts(), Sub(Alerts) If Alerts.Visible Then Alerts.Close(),
                    Sub(Alerts) Alerts.Show(Admin()))

        Assert.Equal({"License | " & PritaRia.Licensed_Modules.Not_Licensed_Module_Message}, Screens.Dialogs)
    End Sub

    ''' <summary>
    ''' A first save without comments is refused; after comments are typed and Active is cleared the
    ''' save closes with OK, and the alert is disabled by the user and logged in the pallet history.
    ''' </summary>
    <Fact>
    Public Sub TemperatureAlertIsOverriddenOnlyWithComments()
        Dim S As New Scenario()
        Dim User As DalviTra.User = Admin()
        Dim Alert As Guid = Insert("tblPALLET_TEMPERATURE_ALERTS", "Pallet", S.Raw, "Temperature", 9.5D)
        Dim Labels As New List(Of String)
        Dim Answer As DialogResult
        Dim Screens As New TraceScreens()
        Screens.Run(Function() New Traceability.frmPallet_Temperature_Alerts_Detail(),
                    Sub(Detail)
                        For Each Name In {"lblPalletNumber", "lblProductCode", "lblTempOnAlert", "lblCurrentTemperature"}
                            Labels.Add(Shown(Detail, Name))
                        Next
                        ' Saving with no comments yet must raise the comments dialog, recorded as
                        ' the only dialog.
                        ModalDialogs.Press(Detail, "cmdSave")
                        ModalDialogs.Type(Detail, "txtComments", "Probe was in the door draught")
                        Find(Of CheckBox)(Detail, "chkActive").Checked = False
                        ModalDialogs.Press(Detail, "cmdSave")
                    End Sub,
                    Sub(Detail) Answer = Detail.ShowDialog(User, New DalviTra.Pallet_Temperature_Alert(Alert)))

        Assert.Equal({Text("Pallet_Temp_Alerts_Comments_Caption") & " | " & Text("Pallet_Temp_Alerts_Comments_Body")}, Screens.Dialogs)
        Assert.Equal({S.RawNumber.ToString, New DalviTra.Product(S.RawProduct).ProductCode, "9.5", "3.5"}, Labels)
        Assert.Equal(DialogResult.OK, Answer)
        ' The database text "false" becomes "False" so it compares with a .NET Boolean's text.
        Assert.Equal("False|Probe was in the door draught|" & User.ID.ToString,
                     CStr(Scalar("SELECT CurrentlyActive::text || '|' || Comments || '|' || DisabledBy::text FROM tblPALLET_TEMPERATURE_ALERTS WHERE ID = @p0", Alert)).Replace("false", "False"))
        Assert.DoesNotContain(Alert, DalviTra.Pallet_Temperature_Alert.List().Rows.Cast(Of DataRow).Select(Function(r) CType(r("ID"), Guid)))
        Assert.Equal("Pallet Temperature Override", CStr(Scalar("SELECT Task FROM tblPALLET_HISTORY WHERE Pallet = @p0 ORDER BY EnteredDate DESC LIMIT 1", S.Raw)))
    End Sub

    ''' <summary>
    ''' A footer whose end date comes before its start is refused, the corrected one is saved, and a
    ''' second footer overlapping it is refused in a separate window.
    ''' </summary>
    <Fact>
    Public Sub FooterIsSavedOnlyForDatesThatRunForwardsAndOverlapNoOtherFooter()
        Dim User As DalviTra.User = Admin()
        ' Picks a random year from 2300 to 7299, so footers from other runs are unlikely to
        ' overlap.
        Dim From As Date = New Date(2300 + New Random().Next(0, 5000), 1, 1)
        Dim FooterText As String = "Footer " & Unique()
        Dim Headers As New List(Of String)
        Dim Screens As New TraceScreens()
        Screens.Run(Function() New Traceability.frmTraceability_Footer_Details(),
                    Sub(Details)
                        Headers.Add(Shown(Details, "lblFooter"))
                        ModalDialogs.Type(Details, "txtFooter", FooterText)
                        Find(Of DateTimePicker)(Details, "dtpDateFrom").Value = From
                        ' One day before From, so the first save must be refused.
                        Find(Of DateTimePicker)(Details, "dtpDateTo").Value = From.AddDays(-1)
                        ModalDialogs.Press(Details, "cmdSave")
                        Find(Of DateTimePicker)(Details, "dtpDateTo").Value = From.AddDays(30)
                        ModalDialogs.Press(Details, "cmdSave")
                    End Sub,
                    Sub(Details) Details.ShowDialog(User, New DalviTra.Traceability_Footer()))
        ' A second Run with its own Dialogs list, so each window's dialogs are checked apart.
        Dim Overlapping As New TraceScreens()
        Overlapping.Run(Function() New Traceability.frmTraceability_Footer_Details(),
                        Sub(Details)
                            ModalDialogs.Type(Details, "txtFooter", "Another " & FooterText)
                            Find(Of DateTimePicker)(Details, "dtpDateFrom").Value = From.AddDays(10)
                            Find(Of DateTimePicker)(Details, "dtpDateTo").Value = From.AddDays(40)
                            ModalDialogs.Press(Details, "cmdSave")
                            ' A refused save leaves the window open, so it is closed here to end
                            ' the dialog.
                            Details.Close()
                        End Sub,
                        Sub(Details) Details.ShowDialog(User, New DalviTra.Traceability_Footer()))

        Assert.Equal({Text("New_Footer")}, Headers)
        Assert.Equal({Text("ToDate_Before_FromDate_Caption") & " | " & Text("ToDate_Before_FromDate_Body")}, Screens.Dialogs)
        Assert.Equal({Text("Existing_Date_Range_Caption") & " | " & Text("Existing_Date_Range_Body")}, Overlapping.Dialogs)
        ' From to From + 40 covers both attempts; one row proves the overlapping footer was not
        ' saved.
        Dim Saved As DataTable = DalviTra.Traceability_Footer.List(From, From.AddDays(40))
        Assert.Equal(1, Saved.Rows.Count)
        Dim Footer As New DalviTra.Traceability_Footer(CType(Saved.Rows(0)("ID"), Guid))
        Assert.Equal(FooterText, Footer.Footer_Text)
        Assert.Equal(From, Footer.DateFrom)
        Assert.Equal(From.AddDays(30), Footer.DateTo)
        Assert.Equal(User.ID, Footer.LastModifiedBy)
    End Sub

    ''' <summary>
    ''' Opening without a user must be refused; tracing a pallet number that does not exist must
    ''' raise a dialog and clear the product label.
    ''' </summary>
    <Fact>
    Public Sub TraceRefusesAStartWithoutAUserAndAnUnknownPallet()
        Dim Screens As New TraceScreens()
        ' With Nothing as user the window is expected to refuse start-up. It is closed here only
        ' if it is still visible.
        OpenTraceability(Screens, Nothing, Sub(Window) If Window.Visible Then Window.Close())
        Dim Unknown As New TraceScreens()
        Dim Cleared As String = Nothing
        OpenTraceability(Unknown, Admin(),
                         Sub(Window)
                             ' 999999999 stands for a pallet number no scenario row gets.
                             Trace(Window, 999999999)
                             Cleared = Shown(Window, "lblProduct")
                             Window.Close()
                         End Sub)

        Assert.Equal({"Invalid start up | " & DalviTra.Template.TemplateValue("Application_Invalid_StartUp")}, Screens.Dialogs)
        Assert.Equal({Text("InvalidNumber_Caption") & " | " & Text("InvalidNumber_Body")}, Unknown.Dialogs)
        Assert.Equal("", Cleared)
    End Sub

    ''' <summary>
    ''' Passes the raw pallet number when opening the window, which traces it at once without a
    ''' trace button press.
    ''' </summary>
    <Fact>
    Public Sub PalletPassedOnOpeningIsTracedAndItsQAChecksListed()
        Dim S As New Scenario()
        Dim Traced As String = Nothing
        Dim Checks As New List(Of String)
        Dim Screens As New TraceScreens()
        Screens.Run(Function() New Traceability.frmTraceability(),
                    Sub(Window)
                        Traced = Shown(Window, "lblProduct")
                        ' The QA tab is selected before reading its grid.
                        Find(Of TabControl)(Window, "tabctrlMain").SelectTab("tabQA")
                        Checks.AddRange(Column(Find(Of DataGridView)(Window, "dgQAChecks"), "Number"))
                        Window.Close()
                    End Sub,
                    Sub(Window) Window.ShowDialog(Admin(), S.RawNumber.ToString))

        Assert.Empty(Screens.Dialogs)
        Assert.Equal(New DalviTra.Product(S.RawProduct).Name, Traced)
        Assert.Equal({S.RawCheckNumber.ToString}, Checks)
    End Sub
End Class
