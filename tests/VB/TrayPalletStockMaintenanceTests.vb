' Drives the tray and pallet stock screen end to end against a live database. Each test seeds its
' data with direct SQL and registers drivers for any dialogs the screen will open modally. It then
' calls Screens.Open, which runs the screen on its own STA thread and answers windows from a
' polling timer. Values read inside the UI thread go into locals and are asserted only after Open
' returns, because Open joins that thread. Stored results are then checked through Query, the
' Logged helper and the entity classes.
Imports System.Data.SqlClient
Imports DalviTra
Imports Tray_Pallet_Stock_Maintenance

''' <summary>
''' Jobs of 037_TrayPalletStockMaintenance through frmTray_Pallet_Stock_Maintenance, opened as the
''' start opens it (Show(User)): the stock list and its search, requisitions and adjustments (their
''' dialogs opened from the screen's buttons), the audit report of one type and the stock summary
''' report (exported through the Crystal Reports stand-in). The screen opens only while the database
''' setting EnableTrayPalletStock is TRUE, so each test sets it as an administrator would.
''' </summary>
Public Class TrayPalletStockMaintenanceTests

    ''' <summary>
    ''' xUnit builds a new instance of the class for every test, so the connection is made before
    ''' each test body runs.
    ''' </summary>
    Public Sub New()
        TestDatabase.Connect()
    End Sub

#Region "Helpers"
    ''' <summary>
    ''' Runs the stock screen on its own UI thread as the start does (Show(User)); drives the next
    ''' window of a type or caption with its driver, and records (and closes) every other window.
    ''' </summary>
    Private Class Screens
        ''' <summary>
        ''' Holds one "caption | text" entry for each window closed without a driver, plus "time
        ''' limit" on timeout. Asserting that it is empty proves no message box appeared.
        ''' </summary>
        Public ReadOnly Dialogs As New List(Of String)
        ''' <summary>
        ''' Set after the drive action finishes, and true only if the screen was still visible then.
        ''' False means the screen closed itself, for example on refusal or Cancel.
        ''' </summary>
        Public StillOpen As Boolean
        ''' <summary>
        ''' The pairs are kept in registration order, and the first one whose predicate matches wins
        ''' and is removed. Each registration therefore handles exactly one window, and two
        ''' registrations for one type handle two successive windows in order.
        ''' </summary>
        Private ReadOnly Drivers As New List(Of KeyValuePair(Of Func(Of Form, Boolean), Action(Of Form)))

        Public Sub Drive(Of T As Form)(Action As Action(Of T))
            ' The typed action is wrapped so the list holds plain Form actions. The predicate is a
            ' type test, so a subclass of T would also match.
            Drivers.Add(New KeyValuePair(Of Func(Of Form, Boolean), Action(Of Form))(Function(Window) TypeOf Window Is T, Sub(Window) Action(DirectCast(Window, T))))
        End Sub

        ''' <summary>Drives the next window with this caption (a standard dialog such as Save As).</summary>
        Public Sub Drive(Caption As String, Action As Action(Of Form))
            ' The caption must match exactly, so the expected text has to follow the dialog's own
            ' caption.
            Drivers.Add(New KeyValuePair(Of Func(Of Form, Boolean), Action(Of Form))(Function(Window) Window.Text = Caption, Action))
        End Sub

        ''' <summary>Opens the stock screen with Show(User) and runs drive once it is on screen; then closes it.</summary>
        Public Sub Open(User As User, Optional Drive As Action(Of frmTray_Pallet_Stock_Maintenance) = Nothing)
            ' Written on the UI thread and read only after Join, so the test thread sees the value
            ' the UI thread stored.
            Dim Failure As Exception = Nothing
            ' A separate thread lets Open block until the screen's message loop ends while that
            ' loop keeps pumping messages.
            Dim UiThread As New System.Threading.Thread(
                Sub()
                    Try
                        Dim Target As New frmTray_Pallet_Stock_Maintenance()
                        Dim Started As DateTime = DateTime.Now
                        ' Remembers windows already given to a driver, so a driven window still
                        ' open on a later tick is neither driven again nor closed as unexpected.
                        Dim Handled As New HashSet(Of Form)
                        ' Tick handlers run through the message loop, including the nested loop of
                        ' a modal dialog. That is how dialogs opened with ShowDialog or message
                        ' boxes still get answered.
                        Dim Answerer As New Timer With {.Interval = 100}
                        AddHandler Answerer.Tick,
                            Sub()
                                ' After 60 seconds every form is closed, newest first so modal
                                ' children close before their owners. "time limit" is recorded so
                                ' the Dialogs assertion fails visibly instead of hanging.
                                If (DateTime.Now - Started).TotalSeconds > 60 Then
                                    Dialogs.Add("time limit")
                                    For Each Left As Form In Application.OpenForms.Cast(Of Form).Reverse().ToList()
                                        Left.Close()
                                    Next
                                    Return
                                End If
                                ' The loop works on a snapshot, because closing a form changes
                                ' Application.OpenForms during iteration.
                                For Each Open As Form In Application.OpenForms.Cast(Of Form).ToList()
                                    ' The target is driven through its Shown handler instead.
                                    ' Hidden forms are skipped so a form not yet shown is not
                                    ' acted on.
                                    If Open Is Target OrElse Not Open.Visible OrElse Handled.Contains(Open) Then Continue For
                                    Dim Index As Integer = Drivers.FindIndex(Function(D) D.Key(Open))
                                    If Index >= 0 Then
                                        Dim Action As Action(Of Form) = Drivers(Index).Value
                                        Drivers.RemoveAt(Index)
                                        Handled.Add(Open)
                                        Dim Window As Form = Open
                                        ' Posting lets this tick finish before the driver runs.
                                        ' The driver may then press buttons that open further
                                        ' modal windows, which later ticks answer.
                                        Window.BeginInvoke(New MethodInvoker(Sub() Action(Window)))
                                    Else
                                        ' Windows with no driver, typically message boxes, are
                                        ' recorded and closed so the code waiting on them
                                        ' continues.
                                        Dialogs.Add(Describe(Open))
                                        Open.Close()
                                    End If
                                Next
                            End Sub
                        ' A screen that refuses closes itself in Load; Mono still raises Shown then.
                        AddHandler Target.Shown,
                            Sub()
                                If Target.IsDisposed OrElse Not Target.IsHandleCreated Then Return
                                ' Posting defers the drive action until Show and the Shown event
                                ' have completed. The action then runs on the UI thread and may
                                ' touch controls directly.
                                Target.BeginInvoke(New MethodInvoker(
                                    Sub()
                                        Try
                                            ' A Press that opens a modal dialog blocks here until
                                            ' timer-driven drivers or closings end that dialog.
                                            ' Reads after the Press therefore see the refreshed
                                            ' screen.
                                            If Drive IsNot Nothing Then Drive(Target)
                                        Catch ex As Exception
                                            Failure = ex
                                        Finally
                                            ' Recorded before closing, so StillOpen reflects what
                                            ' the drive action left behind rather than the close
                                            ' below.
                                            StillOpen = Not Target.IsDisposed AndAlso Target.Visible
                                            ' Closing the target ends Application.Run, because the
                                            ' ApplicationContext's main form is the target.
                                            If StillOpen Then Target.Close()
                                        End Try
                                    End Sub))
                            End Sub
                        ' The timer starts before Show so a message box raised during the screen's
                        ' Load is answered inside its own modal loop before any loop of this
                        ' thread runs.
                        Answerer.Start()
                        Target.Show(User)
                        ' If the screen refused and closed itself during Load, no loop is started
                        ' and the thread ends at once. Otherwise the loop runs until the target
                        ' closes.
                        If Not Target.IsDisposed AndAlso Target.Visible Then Application.Run(New ApplicationContext(Target))
                        Answerer.Stop()
                    Catch ex As Exception
                        ' Exceptions thrown on this thread would not reach the test thread, so
                        ' they are stored and rethrown after Join.
                        Failure = ex
                    End Try
                End Sub)
            ' Windows Forms and the standard file dialogs require a single-threaded apartment, and
            ' this must be set before Start.
            UiThread.SetApartmentState(System.Threading.ApartmentState.STA)
            UiThread.Start()
            UiThread.Join()
            ' The failure is rethrown on the test thread with the recorded dialogs appended and
            ' the original kept as the inner exception. A failing drive then shows which message
            ' boxes had appeared.
            If Failure IsNot Nothing Then Throw New Exception(Failure.Message & " | dialogs: " & String.Join(" ## ", Dialogs), Failure)
        End Sub

        ''' <summary>
        ''' Always starts with the caption. When a window type has a private msgbox_text field, that
        ''' text is added, giving "caption | text". Other forms yield only the caption, because
        ''' GetField returns Nothing for them.
        ''' </summary>
        Private Shared Function Describe(Window As Form) As String
            Dim Parts As New List(Of String) From {Window.Text}
            Dim MonoText = Window.GetType.GetField("msgbox_text", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
            If MonoText IsNot Nothing Then Parts.Add(CStr(MonoText.GetValue(Window)))
            Return String.Join(" | ", Parts)
        End Function
    End Class

    Private Shared Function Find(Of T As Control)(Window As Form, Name As String) As T
        ' Searches all nested containers. Single throws when the name matches no control or
        ' several.
        Return DirectCast(Window.Controls.Find(Name, True).Single(), T)
    End Function

    Private Shared Function Grid(Window As Form) As DataGridView
        Return Find(Of DataGridView)(Window, "dgTrayPalletStock")
    End Function

    ''' <summary>The rows of the screen's grid as "column=value" joined by "; ", for the columns given.</summary>
    Private Shared Function Rows(Window As Form, ParamArray Columns() As String) As String()
        ' Each row becomes text such as "Name=PAL1A2B3C4D; Quantity=40". A column name not in the
        ' grid throws, and an empty cell value prints as nothing after "=".
        Return Grid(Window).Rows.Cast(Of DataGridViewRow) _
            .Select(Function(R) String.Join("; ", Columns.Select(Function(C) $"{C}={R.Cells(C).Value}"))).ToArray()
    End Function

    ''' <summary>Makes the row of this type the grid's current row, as a click on it does.</summary>
    Private Shared Sub SelectRow(Window As Form, ID As Guid)
        ' Matches on the grid's ID column, whose cells hold the type's Guid.
        Dim Row As DataGridViewRow = Grid(Window).Rows.Cast(Of DataGridViewRow).Single(Function(R) R.Cells("ID").Value.Equals(ID))
        ' The visible Name cell is used because the ID column is hidden, and DataGridView refuses
        ' a hidden cell as the current cell.
        Grid(Window).CurrentCell = Row.Cells("Name")
    End Sub

    ''' <summary>Saves the report the screen offers as a PDF under this path in the Save As dialog.</summary>
    Private Shared Sub SaveAs(Screens As Screens, Pdf As String, Offered As List(Of String))
        Screens.Drive("Save As",
            Sub(Dialog)
                ' Picks the file name box by its ".pdf" ending and excludes text starting with
                ' "*", which is a filter pattern rather than a name.
                Dim Name As ComboBox = Dialog.Controls.OfType(Of ComboBox).Single(Function(c) c.Text.EndsWith(".pdf") AndAlso Not c.Text.StartsWith("*"))
                ' The default name is stored before it is overwritten, so tests can check the name
                ' the screen suggested.
                Offered.Add(Name.Text)
                Name.Text = Pdf
                ' Mnemonic ampersands are removed before comparing, since a button caption may
                ' show as "&Save".
                Dialog.Controls.OfType(Of Button).Single(Function(b) b.Text.Replace("&", "") = "Save").PerformClick()
            End Sub)
    End Sub

    Private Shared Function Text(Name As String) As String
        ' Reads the screen's own resource strings, so the expected messages follow whatever text
        ' the screen shows.
        Return New Resources.ResourceManager("Tray_Pallet_Stock_Maintenance.Strings", GetType(frmTray_Pallet_Stock_Maintenance).Assembly).GetString(Name)
    End Function

    Private Shared Function Admin() As User
        Return New User(TestDatabase.AdminUsername)
    End Function

    Private Shared Function Query(Sql As String, ParamArray Values() As Object) As DataTable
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
        ' Appends RETURNING ID and reads the first column of the first row. For example, a pallet
        ' insert yields the new pallet's Guid, which the tests use to select rows and load
        ' entities.
        Return CType(Query(Sql & " RETURNING ID", Values).Rows(0)(0), Guid)
    End Function

    Private Shared Function Code() As String
        ' Returns the first eight hex digits of a new Guid in upper case. For example, "PAL" plus
        ' eight digits gives an eleven-character name unique to the test, so rows left by other
        ' tests never match a search or assertion.
        Return Guid.NewGuid.ToString("N").Substring(0, 8).ToUpper
    End Function

    ''' <summary>The database setting that turns tray and pallet stock on, as an administrator sets it.</summary>
    Private Shared Sub Enable(Value As String)
        ' Deleting first leaves exactly one row for the setting, whatever earlier tests stored.
        Query("DELETE FROM tblSETTINGS WHERE Setting = 'EnableTrayPalletStock'")
        Query("INSERT INTO tblSETTINGS (Setting, Value) VALUES ('EnableTrayPalletStock', @p0)", Value)
    End Sub

    ''' <summary>A pallet type and a tray type with stock, as 042 and 038 enter them, and a supplier.</summary>
    Private Class Stock
        ''' <summary>
        ''' Field initializers run before the constructor body, so the names exist when the inserts
        ''' below use them.
        ''' </summary>
        Public ReadOnly PalletName As String = "PAL" & Code(), TrayName As String = "TRY" & Code(), SupplierName As String = "Crates " & Code()
        Public ReadOnly Pallet, Tray, Supplier As Guid

        ''' <summary>
        ''' Enables the screen, then stores each type with its starting quantity; for example,
        ''' Stock(40, 12) gives 40 pallets and 12 trays.
        ''' </summary>
        Public Sub New(PalletQuantity As Integer, TrayQuantity As Integer)
            Enable("True")
            Dim By As Guid = Admin().ID
            Pallet = NewID("INSERT INTO tblPALLET_TYPE (Name, Quantity, LastModifiedBy) VALUES (@p0, @p1, @p2)", PalletName, PalletQuantity, By)
            Tray = NewID("INSERT INTO tblTRAY_TYPE (Code, Quantity, LastModifiedBy) VALUES (@p0, @p1, @p2)", TrayName, TrayQuantity, By)
            ' The supplier name, not its code, appears in the requisition log message.
            Supplier = NewID("INSERT INTO tblSUPPLIER (Code, Name) VALUES (@p0, @p1)", Code(), SupplierName)
        End Sub

        ''' <summary>The movements logged for a type: "message | details | quantity | entered by".</summary>
        Public Function Logged(TypeID As Guid) As String()
            ' Each log row becomes one "message | details | quantity | user" string, in the order
            ' entered. Pallet and tray IDs are distinct Guids, so matching @p0 against either
            ' column returns only this type's rows.
            Return Query("SELECT l.Message || ' | ' || l.Message_Additional || ' | ' || l.Quantity || ' | ' || u.Username " &
                         "FROM tblLOGS_TRAYPALLETSTOCK l JOIN tblUSERS u ON u.ID = l.EnteredBy " &
                         "WHERE l.Pallet = @p0 OR l.Tray = @p0 ORDER BY l.EnteredDate", TypeID) _
                .Rows.Cast(Of DataRow).Select(Function(R) CStr(R(0))).ToArray()
        End Function
    End Class
#End Region

#Region "Stock list"
    <Fact>
    Public Sub ListShowsPalletThenTrayStockAndFiltersBySearch()
        ' The pallet list is expected first, so the tray of 12 must be absent until optTray is
        ' checked.
        Dim S As New Stock(40, 12)
        Dim Pallets, Trays, Found As String(), IDHidden As Boolean
        Dim Screens As New Screens()

        Screens.Open(Admin(), Sub(Window)
                                  Pallets = Rows(Window, "Name", "Quantity")
                                  IDHidden = Not Grid(Window).Columns("ID").Visible
                                  Find(Of RadioButton)(Window, "optTray").Checked = True
                                  Trays = Rows(Window, "Name", "Quantity")
                                  ' Searching the full unique tray name must narrow the list to
                                  ' exactly one row.
                                  ModalDialogs.Type(Window, "txtSearch", S.TrayName)
                                  ModalDialogs.Press(Window, "cmdSearch")
                                  Found = Rows(Window, "Name", "Quantity")
                              End Sub)

        Assert.Empty(Screens.Dialogs)
        Assert.Contains($"Name={S.PalletName}; Quantity=40", Pallets)
        Assert.DoesNotContain($"Name={S.TrayName}; Quantity=12", Pallets)
        Assert.True(IDHidden)
        Assert.Contains($"Name={S.TrayName}; Quantity=12", Trays)
        Assert.Equal({$"Name={S.TrayName}; Quantity=12"}, Found)
    End Sub

    <Fact>
    Public Sub ScreenIsRefusedWhileTrayPalletStockIsNotEnabled()
        ' No stock is seeded, because the screen is expected to refuse before loading anything.
        Enable("False")
        Dim Screens As New Screens()

        Screens.Open(Admin())

        ' The refusal appears as one message box from Load, recorded as resource caption and text.
        ' Since Open had no drive action, StillOpen shows the screen closed itself.
        Assert.Equal({$"{Text("_Error")} | {Text("ProgramNotEnabled")}"}, Screens.Dialogs)
        Assert.False(Screens.StillOpen)
    End Sub

    <Fact>
    Public Sub CancelClosesTheScreen()
        Dim S As New Stock(1, 1)
        Dim Screens As New Screens()

        Screens.Open(Admin(), Sub(Window) ModalDialogs.Press(Window, "cmdCancel"))

        Assert.Empty(Screens.Dialogs)
        Assert.False(Screens.StillOpen)
    End Sub
#End Region

#Region "Requisition"
    <Fact>
    Public Sub RequisitionAddsTheTraysReceivedAndLogsTheNewTotal()
        Dim S As New Stock(40, 12)
        Dim Listed As String() = Nothing
        Dim Screens As New Screens()
        ' Registered before Open because cmdRequisition opens this dialog modally. The Press below
        ' returns only after the driver saves and the dialog closes.
        Screens.Drive(Of frmTray_Pallet_Stock_Requisition)(
            Sub(Requisition)
                Find(Of RadioButton)(Requisition, "optTray").Checked = True
                Find(Of ComboBox)(Requisition, "cboType").SelectedValue = S.Tray
                Find(Of ComboBox)(Requisition, "cboSupplier").SelectedValue = S.Supplier
                Find(Of NumericUpDown)(Requisition, "numQuantity").Value = 10
                ModalDialogs.Type(Requisition, "txtBatchNo", "B-77")
                ModalDialogs.Type(Requisition, "txtNotes", "Delivered on two pallets")
                ModalDialogs.Press(Requisition, "cmdSave")
            End Sub)

        Screens.Open(Admin(), Sub(Window)
                                  Find(Of RadioButton)(Window, "optTray").Checked = True
                                  ModalDialogs.Press(Window, "cmdRequisition")
                                  Listed = Rows(Window, "Name", "Quantity")
                              End Sub)

        Assert.Empty(Screens.Dialogs)
        ' 12 trays plus 10 received gives 22. The log records the new total 22, not the 10
        ' received, and the pallet stock stays at 40.
        Assert.Contains($"Name={S.TrayName}; Quantity=22", Listed)
        Assert.Equal(22, New TrayType(S.Tray).Quantity)
        Assert.Equal(40, New PalletType(S.Pallet).Quantity)
        ' The message arguments follow the order quantity, supplier name, batch number, notes.
        Assert.Equal({$"{Text("Requisition")} | {String.Format(Text("Requisition_FullMessage"), 10, S.SupplierName, "B-77", "Delivered on two pallets")} | 22 | {TestDatabase.AdminUsername}"},
                     S.Logged(S.Tray))
    End Sub

    <Fact>
    Public Sub RequisitionWithoutBatchNumberIsRefused()
        Dim S As New Stock(40, 12)
        Dim StayedOpen As Boolean
        Dim Screens As New Screens()
        Screens.Drive(Of frmTray_Pallet_Stock_Requisition)(
            Sub(Requisition)
                ' The pallet list is the default, so a pallet type is chosen without checking an
                ' option.
                Find(Of ComboBox)(Requisition, "cboType").SelectedValue = S.Pallet
                Find(Of ComboBox)(Requisition, "cboSupplier").SelectedValue = S.Supplier
                Find(Of NumericUpDown)(Requisition, "numQuantity").Value = 10
                ModalDialogs.Press(Requisition, "cmdSave")
                ' Read after Press returns, which is after the timer has closed the error box. A
                ' visible dialog means the save was refused.
                StayedOpen = Requisition.Visible
                Requisition.Close()
            End Sub)

        Screens.Open(Admin(), Sub(Window) ModalDialogs.Press(Window, "cmdRequisition"))

        Assert.True(StayedOpen)
        Assert.Equal({$"{Text("_Error")} | {String.Format(Text("Generic_Field_Required"), "Batch No")}"}, Screens.Dialogs)
        ' The refused save leaves the stock at 40 and writes no log row.
        Assert.Equal(40, New PalletType(S.Pallet).Quantity)
        Assert.Empty(S.Logged(S.Pallet))
    End Sub
#End Region

#Region "Adjustment"
    <Fact>
    Public Sub AdjustmentRemovesPalletsFromTheChosenTypeAndLogsTheReason()
        Dim S As New Stock(40, 12)
        Dim Title As String = Nothing, Listed As String() = Nothing
        Dim Screens As New Screens()
        Screens.Drive(Of frmTray_Pallet_Stock_Adjustments)(
            Sub(Adjustment)
                Title = Find(Of Label)(Adjustment, "lblTitle").Text
                Find(Of RadioButton)(Adjustment, "optRemoveQuantity").Checked = True
                Find(Of NumericUpDown)(Adjustment, "numQuantity").Value = 15
                ModalDialogs.Type(Adjustment, "txtReason", "Broken in the yard")
                ModalDialogs.Press(Adjustment, "cmdSave")
            End Sub)

        Screens.Open(Admin(), Sub(Window)
                                  ' Selecting the row first makes the adjustment dialog open for
                                  ' that type, as its title shows.
                                  SelectRow(Window, S.Pallet)
                                  ModalDialogs.Press(Window, "cmdAdjustment")
                                  Listed = Rows(Window, "Name", "Quantity")
                              End Sub)

        Assert.Empty(Screens.Dialogs)
        Assert.Equal($"{S.PalletName} ADJUSTMENT", Title)
        ' Removing 15 from 40 leaves 25, and the log records 25 together with the reason.
        Assert.Contains($"Name={S.PalletName}; Quantity=25", Listed)
        Assert.Equal(25, New PalletType(S.Pallet).Quantity)
        Assert.Equal({$"{Text("Adjustment")} | {String.Format(Text("Adjustment_FullMessage"), Text("Removing"), 15, "Broken in the yard")} | 25 | {TestDatabase.AdminUsername}"},
                     S.Logged(S.Pallet))
    End Sub

    <Fact>
    Public Sub AdjustmentWithoutReasonIsRefused()
        Dim S As New Stock(40, 12)
        Dim StayedOpen As Boolean
        Dim Screens As New Screens()
        Screens.Drive(Of frmTray_Pallet_Stock_Adjustments)(
            Sub(Adjustment)
                ' Only a quantity is set, so the empty reason alone causes the refusal and the
                ' trays stay at 12.
                Find(Of NumericUpDown)(Adjustment, "numQuantity").Value = 5
                ModalDialogs.Press(Adjustment, "cmdSave")
                StayedOpen = Adjustment.Visible
                Adjustment.Close()
            End Sub)

        Screens.Open(Admin(), Sub(Window)
                                  Find(Of RadioButton)(Window, "optTray").Checked = True
                                  SelectRow(Window, S.Tray)
                                  ModalDialogs.Press(Window, "cmdAdjustment")
                              End Sub)

        Assert.True(StayedOpen)
        Assert.Equal({$"{Text("_Error")} | {String.Format(Text("Generic_Field_Required"), "Reason")}"}, Screens.Dialogs)
        Assert.Equal(12, New TrayType(S.Tray).Quantity)
        Assert.Empty(S.Logged(S.Tray))
    End Sub
#End Region

#Region "Audit report of one type"
    <Fact>
    Public Sub AuditReportListsTheLastMonthsMovementsOfTheChosenTray()
        Dim S As New Stock(40, 12)
        Dim By As Guid = Admin().ID
        ' Forty days back lies outside a one-month window, so this row must not be listed.
        Query("INSERT INTO tblLOGS_TRAYPALLETSTOCK (Tray, Message, Quantity, EnteredBy, EnteredDate) VALUES (@p0, 'Long ago', 5, @p1, now() - interval '40 days')", S.Tray, By)
        For Each Entry In {New With {.Message = "Requisition", .Quantity = 20}, New With {.Message = "Adjustment", .Quantity = 12}}
            Dim Log As New Logs_TrayPalletStock With {.Tray = S.Tray, .Message = Entry.Message, .Message_Additional = "", .Quantity = Entry.Quantity, .EnteredBy = By}
            Log.Save()
        Next
        ' A log row for the pallet proves the report filters by the chosen tray.
        Dim Other As New Logs_TrayPalletStock With {.Pallet = S.Pallet, .Message = "Other type", .Message_Additional = "", .Quantity = 1, .EnteredBy = By}
        Other.Save()
        Dim Title As String = Nothing, Listed As String() = Nothing, PalletNameShown As Boolean = True
        Dim Screens As New Screens()
        Screens.Drive(Of frmTray_Pallet_Stock_Report)(
            Sub(Report)
                Title = Find(Of Label)(Report, "lblTitle").Text
                Listed = Rows(Report, "Tray Name", "Message", "Quantity")
                PalletNameShown = Grid(Report).Columns("Pallet Name").Visible
                Report.Close()
            End Sub)

        Screens.Open(Admin(), Sub(Window)
                                  Find(Of RadioButton)(Window, "optTray").Checked = True
                                  SelectRow(Window, S.Tray)
                                  ModalDialogs.Press(Window, "cmdReport")
                              End Sub)

        Assert.Empty(Screens.Dialogs)
        Assert.Equal($"{S.TrayName} AUDIT REPORT", Title)
        ' Only the two recent tray rows appear, in the order saved. The pallet name column is
        ' hidden for a tray report.
        Assert.Equal({$"Tray Name={S.TrayName}; Message=Requisition; Quantity=20", $"Tray Name={S.TrayName}; Message=Adjustment; Quantity=12"}, Listed)
        Assert.False(PalletNameShown)
    End Sub

    <Fact>
    Public Sub AuditReportListsTheFirstDaysEarlyMovements()
        Dim S As New Stock(40, 12)
        ' One minute past midnight on the same day a month back. Listing it shows the window
        ' starts at the beginning of that day, not at the current time of day.
        Query("INSERT INTO tblLOGS_TRAYPALLETSTOCK (Tray, Message, Quantity, EnteredBy, EnteredDate) VALUES (@p0, 'Early', 5, @p1, @p2)", S.Tray, Admin().ID, Today.AddMonths(-1).AddMinutes(1))
        Dim Listed As String() = Nothing
        Dim Screens As New Screens()
        Screens.Drive(Of frmTray_Pallet_Stock_Report)(
            Sub(Report)
                Listed = Rows(Report, "Message")
                Report.Close()
            End Sub)

        Screens.Open(Admin(), Sub(Window)
                                  Find(Of RadioButton)(Window, "optTray").Checked = True
                                  SelectRow(Window, S.Tray)
                                  ModalDialogs.Press(Window, "cmdReport")
                              End Sub)

        Assert.Equal({"Message=Early"}, Listed)
    End Sub

    <Fact>
    Public Sub AuditReportIsExportedToPdfForTheChosenPalletType()
        Dim S As New Stock(40, 12)
        Dim Pdf As String = IO.Path.Combine(IO.Path.GetTempPath(), "Pallet audit " & S.PalletName & ".pdf")
        Dim Offered As New List(Of String)
        Dim Screens As New Screens()
        Screens.Drive(Of frmTray_Pallet_Stock_Report)(
            Sub(Report)
                ' Auto print is unchecked so the report goes through the Save As dialog, which
                ' SaveAs drives.
                Find(Of CheckBox)(Report, "chkAutoPrint").Checked = False
                ModalDialogs.Press(Report, "cmdReport")
                Report.Close()
            End Sub)
        ' The report driver and the Save As driver match by type and by caption, so their
        ' registration order does not matter.
        SaveAs(Screens, Pdf, Offered)

        Screens.Open(Admin(), Sub(Window)
                                  SelectRow(Window, S.Pallet)
                                  ModalDialogs.Press(Window, "cmdReport")
                              End Sub)

        Assert.Empty(Screens.Dialogs)
        ' The suggested name is built from the type name, while the file is saved under a unique
        ' temporary path.
        Assert.Equal({$"Pallet Stock Report {S.PalletName}.pdf"}, Offered)
        Dim Written As String = IO.File.ReadAllText(Pdf)
        IO.File.Delete(Pdf)
        Assert.Contains("TrayPallet_Stock_Individual.rpt", Written)
        Assert.Contains($"(strTypeName = {S.PalletName}) Tj", Written)
        Assert.Contains("(strPalletOrTray = Pallet) Tj", Written)
        ' Doubled braces yield literal braces, so the Guid is expected in its braced form.
        Assert.Contains($"(@TypeID = {{{S.Pallet}}}) Tj", Written)
        Assert.Contains($"(@EncryptionKey = {Encryption.Key_Users}) Tj", Written)
        ' The end of today, today plus one day minus one second, formatted with the current
        ' culture as the screen writes it.
        Assert.Contains("@DateTo = " & Date.Today.AddDays(1).AddSeconds(-1).ToString(), Written)
    End Sub
#End Region

#Region "Summary report"
    <Fact>
    Public Sub SummaryReportIsExportedToPdfWithTodaysDate()
        Dim S As New Stock(40, 12)
        Dim Pdf As String = IO.Path.Combine(IO.Path.GetTempPath(), "Tray Pallet Summary " & S.PalletName & ".pdf")
        Dim Offered As New List(Of String)
        Dim Screens As New Screens()
        SaveAs(Screens, Pdf, Offered)

        Screens.Open(Admin(), Sub(Window)
                                  Find(Of CheckBox)(Window, "chkAutoPrint").Checked = False
                                  ModalDialogs.Press(Window, "cmdSummaryReport")
                              End Sub)

        Assert.Empty(Screens.Dialogs)
        Assert.Equal({"Tray Pallet Summary Report.pdf"}, Offered)
        Dim Written As String = IO.File.ReadAllText(Pdf)
        IO.File.Delete(Pdf)
        Assert.Contains("TrayPallet_Stock_Summary.rpt", Written)
        ' The report date is today in the current culture's format.
        Assert.Contains("(CurrentDate = " & Date.Today.ToString() & ") Tj", Written)
        Assert.Contains("FooterInformation", Written)
    End Sub

    <Fact>
    Public Sub SummaryReportWithoutItsTemplateSaysTheFileIsNotFound()
        Dim S As New Stock(40, 12)
        ' The template is expected in a Reports folder beside the screen's assembly.
        Dim Template As String = IO.Path.Combine(IO.Path.GetDirectoryName(GetType(frmTray_Pallet_Stock_Maintenance).Assembly.Location), "Reports", "TrayPallet_Stock_Summary.rpt")
        Dim Aside As String = Template & ".aside"
        Dim Screens As New Screens()
        IO.File.Move(Template, Aside)
        Try
            Screens.Open(Admin(), Sub(Window) ModalDialogs.Press(Window, "cmdSummaryReport"))
        Finally
            ' Finally puts the template back even when Open throws, so later tests still find it.
            IO.File.Move(Aside, Template)
        End Try

        Assert.Single(Screens.Dialogs)
        ' The missing template must give exactly one message box, whose caption and text name the
        ' missing file.
        Assert.StartsWith("404 File not found | The report template cannot be found:", Screens.Dialogs(0))
        Assert.Contains("TrayPallet_Stock_Summary.rpt", Screens.Dialogs(0))
    End Sub
#End Region
End Class
