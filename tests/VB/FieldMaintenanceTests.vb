' Drives the field maintenance screens end to end against a test database. Each test inserts its
' own supplier, farms, fields or plots with unique codes, then opens the field list modally
' through Screens.Run on a separate STA thread. Registered drivers then work the list and any
' details, plot or save window it opens. Any window without a driver is recorded as "caption |
' text" and answered from a queue of button texts or closed, so assertions can compare the
' recorded messages with resource strings built by Message. Each test then checks what the screens
' showed and what the database holds afterwards.
Imports System.Data.SqlClient

''' <summary>Jobs of 061_FieldMaintenance, through its field list as the start (or 033's supplier screen) opens it.</summary>
Public Class FieldMaintenanceTests

    ''' <summary>
    ''' Runs a screen modally on its own UI thread and drives the windows it opens: a window whose
    ''' name (or, having none, caption) is in Drivers is driven once it shows; any other window is
    ''' recorded in Dialogs (caption | text) and answered with the next button text in Answers, or closed.
    ''' </summary>
    Private Class Screens
        ''' <summary>
        ''' Filled in the order windows are met on the UI thread, and read by the test after Run
        ''' returns. It is never cleared, so a second Run on the same instance appends to the first
        ''' run's entries.
        ''' </summary>
        Public ReadOnly Dialogs As New List(Of String)
        ''' <summary>
        ''' Indexer assignment replaces any driver already under that key. OnField and the tests set
        ''' their drivers side by side this way.
        ''' </summary>
        Public ReadOnly Drivers As New Dictionary(Of String, Action(Of Form))
        ''' <summary>
        ''' Consumed front to back, one button text per recorded window that has such a button. A
        ''' window with no button matching the head of the queue is closed and leaves the queue as
        ''' it was.
        ''' </summary>
        Public ReadOnly Answers As New Queue(Of String)

        ''' <summary>
        ''' Blocks the calling test thread until show returns on the UI thread, so values captured
        ''' by drivers are ready for the assertions that follow. The timer only ticks while show, or
        ''' a window it opens modally, pumps messages on that thread.
        ''' </summary>
        Public Sub Run(show As Action)
            ' Written on the UI thread and read only after Join, which orders the write before the
            ' read.
            Dim Failure As Exception = Nothing
            Dim UiThread As New System.Threading.Thread(
                Sub()
                    Try
                        Dim Driven As New HashSet(Of Form)
                        ' The 60-second limit counts from here, so it covers the whole run rather
                        ' than each window.
                        Dim Started As DateTime = DateTime.Now
                        ' A Forms timer rather than a threading timer, so each Tick runs on this
                        ' thread between messages of the modal loop, where touching the forms is
                        ' allowed.
                        Dim Answerer As New System.Windows.Forms.Timer With {.Interval = 100}
                        AddHandler Answerer.Tick,
                            Sub()
                                ' Copied with ToList because closing a form during the loop
                                ' removes it from Application.OpenForms, which would break
                                ' enumeration of the live collection.
                                For Each Open As Form In Application.OpenForms.Cast(Of Form).ToList()
                                    ' Example: a form named "frmFields" gets that key whatever its
                                    ' caption, while a dialog built with an empty Name is keyed by
                                    ' its caption, such as "Save As".
                                    Dim Key As String = If(Open.Name = String.Empty, Open.Text, Open.Name)
                                    ' Hidden forms, such as a closed dialog still in OpenForms or
                                    ' one not yet shown, are skipped. A driver therefore only
                                    ' starts on a window that is on screen.
                                    If Not Open.Visible Then Continue For
                                    ' Once a minute has passed since the run started, every
                                    ' visible window is logged and closed on each tick. This ends
                                    ' the modal loops so Run returns instead of hanging, and the
                                    ' logged entry makes empty-dialog assertions fail.
                                    If (DateTime.Now - Started).TotalSeconds > 60 Then
                                        Dialogs.Add("time limit: " & Key)
                                        Open.Close()
                                    ElseIf Drivers.ContainsKey(Key) Then
                                        ' Driven from the message loop, so the timer goes on answering.
                                        If Driven.Add(Open) Then Open.BeginInvoke(Drivers(Key), Open)
                                    ElseIf Not Driven.Contains(Open) Then
                                        ' Reached only for windows with no driver. A window driven
                                        ' earlier under a key it no longer has (its caption
                                        ' changed) is neither driven again nor logged. A window
                                        ' still open on the next tick is logged again.
                                        Dialogs.Add(Describe(Open))
                                        Dim Answer As Button = Nothing
                                        ' Peek, not Dequeue, so the answer stays queued until a
                                        ' window actually has that button. The & is stripped
                                        ' because it marks a mnemonic in captions, so "&Yes"
                                        ' matches "Yes".
                                        If Answers.Count > 0 Then Answer = Open.Controls.OfType(Of Button).FirstOrDefault(Function(b) b.Text.Replace("&", "") = Answers.Peek())
                                        If Answer IsNot Nothing Then
                                            Answers.Dequeue()
                                            ' Raises Click as a user press would, so the window's
                                            ' own handler decides what the press does.
                                            Answer.PerformClick()
                                        Else
                                            ' With no matching answer, the screen's code sees its
                                            ' window closed without any button pressed.
                                            Open.Close()
                                        End If
                                    End If
                                Next
                            End Sub
                        ' Started before show so the first tick can find windows as soon as the
                        ' modal loop begins.
                        Answerer.Start()
                        show()
                        ' Reached once show returns, that is, once the last modal window on this
                        ' thread has closed.
                        Answerer.Stop()
                    Catch ex As Exception
                        ' Only exceptions that escape show itself land here. They end the thread
                        ' and are rethrown to the test below.
                        Failure = ex
                    End Try
                End Sub)
            ' Windows Forms needs a single-threaded apartment for its UI thread (common dialogs,
            ' clipboard, OLE), and the state must be set before Start.
            UiThread.SetApartmentState(System.Threading.ApartmentState.STA)
            UiThread.Start()
            UiThread.Join()
            ' The wrapper keeps the original as InnerException and adds every window seen so far,
            ' which shows what the screen displayed before failing.
            If Failure IsNot Nothing Then Throw New Exception(Failure.Message & " (windows seen: " & String.Join(" // ", Dialogs) & ")", Failure)
        End Sub

        ''' <summary>Caption and text of a window (Mono's MessageBox draws its text itself; other windows show it in labels and boxes).</summary>
        Private Shared Function Describe(Window As Form) As String
            ' GetField returns Nothing for forms without that private field, which falls through
            ' to the control walk below.
            Dim MonoText = Window.GetType.GetField("msgbox_text", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
            If MonoText IsNot Nothing Then Return Window.Text & " | " & CStr(MonoText.GetValue(Window))
            Dim Texts As New List(Of String) From {Window.Text}
            ' Breadth-first walk of the whole control tree from the window's direct children, so
            ' text inside panels and group boxes is found too. Texts come out level by level, in
            ' control-collection order.
            Dim Pending As New Queue(Of Control)(Window.Controls.Cast(Of Control))
            While Pending.Count > 0
                Dim Shown As Control = Pending.Dequeue()
                ' Buttons, combos and hidden or empty controls are left out, so the entry holds
                ' only the caption and the shown text. For example, a form captioned A with one
                ' visible label B gives "A | B".
                If (TypeOf Shown Is Label OrElse TypeOf Shown Is TextBox) AndAlso Shown.Visible AndAlso Shown.Text <> String.Empty Then Texts.Add(Shown.Text)
                For Each Child As Control In Shown.Controls
                    Pending.Enqueue(Child)
                Next
            End While
            Return String.Join(" | ", Texts)
        End Function
    End Class

    ''' <summary>
    ''' Reads the screen assembly's Strings resources at the current UI culture, so expected
    ''' messages follow the resource files rather than text fixed in the tests. An unknown name
    ''' yields Nothing.
    ''' </summary>
    Private Shared Function Text(Name As String) As String
        Return New Resources.ResourceManager("Field_Maintenance.Strings", GetType(Field_Maintenance.frmFields).Assembly).GetString(Name)
    End Function

    Private Shared Function Message(Name As String) As String
        ' Builds the "caption | body" form that Describe records, from the pair Name_Caption and
        ' Name_Body. For example, Message("Delete_Field") joins Delete_Field_Caption and
        ' Delete_Field_Body.
        Return Text(Name & "_Caption") & " | " & Text(Name & "_Body")
    End Function

    Private Shared Function Admin() As DalviTra.User
        ' Connects first so a test may call Admin before any other database work. The user is
        ' loaded anew on each call.
        TestDatabase.Connect()
        Return New DalviTra.User(TestDatabase.AdminUsername)
    End Function

    Private Shared Function Unique(Prefix As String) As String
        ' The "N" format gives 32 hex digits without hyphens, and eight of them follow the prefix.
        ' Unique("G") is thus G plus eight hex digits, short enough for code columns while keeping
        ' clashes between runs unlikely.
        Return Prefix & Guid.NewGuid.ToString("N").Substring(0, 8)
    End Function

    ''' <summary>A setup statement on a database (the program's own or the external Woodstar one).</summary>
    Private Shared Function Scalar(Connection As String, Statement As String, ParamArray Values() As Object) As Object
        ' Each call opens and disposes its own connection, so setup statements share no connection
        ' state and run outside any transaction.
        Using Link As New SqlConnection(Connection), Command As New SqlCommand(Statement, Link)
            For i As Integer = 0 To Values.Length - 1
                ' Values bind by position to @p0, @p1 and so on. A statement may reuse a marker,
                ' as NewSupplier does with @p0 for both code and name.
                Command.Parameters.AddWithValue("@p" & i, Values(i))
            Next
            Link.Open()
            ' Returns the first column of the first row, which for the INSERT ... RETURNING ID
            ' statements here is the new row's ID. A statement returning no rows gives Nothing.
            Return Command.ExecuteScalar()
        End Using
    End Function

    ''' <summary>Rows other parts enter (suppliers, plots, users) or that no screen enters (farms).</summary>
    Private Shared Function Sql(Statement As String, ParamArray Values() As Object) As Object
        ' Connects first, as Admin does, so Sql can be a test's first database call.
        TestDatabase.Connect()
        Return Scalar(DalviTra.Database_Connection.ConnectionString, Statement, Values)
    End Function

    Private Shared Function NewSupplier() As DalviTra.Supplier
        ' Code and name are the same unique text. The Object result is cast to Guid, so a
        ' statement returning no ID fails here.
        Dim ID As Guid = CType(Sql("INSERT INTO tblSUPPLIER (Code, Name, Produce) VALUES (@p0, @p0, true) RETURNING ID", Unique("G")), Guid)
        ' Only ID is filled, and the screens and helpers given this object are compared against ID
        ' only.
        Return New DalviTra.Supplier With {.ID = ID}
    End Function

    Private Shared Function NewFarm(Supplier As DalviTra.Supplier, Name As String) As Guid
        ' The farm code is unique while the name is the caller's, so tests can match the farm
        ' combo's names exactly.
        Return CType(Sql("INSERT INTO tblFARM (Farm, Name, Supplier) VALUES (@p0, @p1, @p2) RETURNING ID", Unique("FM"), Name, Supplier.ID), Guid)
    End Function

    ''' <summary>
    ''' Farm defaults to Guid.Empty (Nothing for a structure), meaning no farm, unless a test passes
    ''' one.
    ''' </summary>
    Private Shared Function NewField(Supplier As DalviTra.Supplier, Code As String, Optional Enabled As Boolean = True, Optional Farm As Guid = Nothing) As DalviTra.Field
        ' Location and acreage are fixed, and the edit test expects them back as "Wisbech" and
        ' "4.50". The name is always "Field " plus the code.
        Dim Field As New DalviTra.Field With {.Field_Code = Code, .Name = "Field " & Code, .Location = "Wisbech", .Enabled = Enabled,
            .Supplier = Supplier.ID, .FarmID = Farm, .Acreage = 4.5D, .ExternalCode = "", .LastModifiedBy = Admin().ID}
        ' Saved through the program's own Field class rather than raw SQL. The tests use Field.ID
        ' afterwards to reload the row and to attach plots.
        Field.Save()
        Return Field
    End Function

    Private Shared Sub NewPlot(Field As DalviTra.Field, Enabled As Boolean)
        ' The inner Sql runs first, as an argument, creating a fresh product group whose ID
        ' becomes the plot's group. Start and end date share @p4, today.
        Sql("INSERT INTO tblPLOT (Code, Name, Enabled, FieldID, ProductGroup, StartDate, EndDate) VALUES (@p0, @p0, @p1, @p2, @p3, @p4, @p4)", Unique("P"), Enabled, Field.ID,
            Sql("INSERT INTO tblPRODUCT_GROUP (GroupCode, Name) VALUES (@p0, @p0) RETURNING ID", Unique("G")), Today)
    End Sub

    Private Shared Function Box(Of T As Control)(Window As Form, Name As String) As T
        ' Searches all nested controls. Single throws when the name is missing or appears more
        ' than once, and DirectCast throws on another control type, so the test fails at the
        ' lookup.
        Return DirectCast(Window.Controls.Find(Name, True).Single(), T)
    End Function

    Private Shared Function Column(Window As Form, ColumnName As String) As List(Of String)
        ' Reads dgFields row by row in display order. A cell holding Nothing would throw on
        ' ToString, while DBNull gives an empty string.
        Return Box(Of DataGridView)(Window, "dgFields").Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(ColumnName).Value.ToString()).ToList()
    End Function

    Private Shared Function Items(Combo As ComboBox) As List(Of String)
        ' Reads the bound DataTable's Name column rather than the displayed text. A DataSource
        ' that is not a DataTable fails the cast.
        Return CType(Combo.DataSource, DataTable).Rows.Cast(Of DataRow).Select(Function(r) r("Name").ToString()).ToList()
    End Function

    ''' <summary>Makes the field's row the current row, as a click on it does.</summary>
    Private Shared Sub Pick(Window As Form, Code As String)
        Dim Grid As DataGridView = Box(Of DataGridView)(Window, "dgFields")
        ' Moves the selection as a click does, so buttons that act on the current row act on this
        ' field. Single fails if the code is in no row or in several.
        Grid.CurrentCell = Grid.Rows.Cast(Of DataGridViewRow).Single(Function(r) r.Cells("Field").Value.ToString() = Code).Cells("Field")
    End Sub

    ''' <summary>Opens the field list of a supplier, picks a field and presses a button on it.</summary>
    Private Shared Sub OnField(Run As Screens, Supplier As DalviTra.Supplier, Code As String, ButtonName As String, Optional After As Action(Of Form) = Nothing)
        ' Registered before Run so it is in place when the first tick finds the list. Drivers the
        ' test set for the windows the button opens stay registered alongside it.
        Run.Drivers("frmFields") = Sub(Window)
                                       If Code IsNot Nothing Then Pick(Window, Code)
                                       ' The tests read in After what the list shows once the
                                       ' window this button opened is gone, such as the new or
                                       ' renamed field. They therefore rely on the press returning
                                       ' only then.
                                       ModalDialogs.Press(Window, ButtonName)
                                       If After IsNot Nothing Then After(Window)
                                       ' Closing the list ends its ShowDialog, which lets show,
                                       ' and so Run, return.
                                       Window.Close()
                                   End Sub
        ' Call is needed because a VB statement cannot begin with New. The form's own ShowDialog
        ' overload takes the user and the supplier.
        Run.Run(Sub() Call New Field_Maintenance.frmFields().ShowDialog(Admin(), Supplier))
    End Sub

    <Fact>
    Public Sub ListShowsTheSuppliersFieldsEnabledOrAllAndSearchFindsOne()
        Dim User As DalviTra.User = Admin()
        Dim Grower As DalviTra.Supplier = NewSupplier()
        Dim North As String = Unique("N"), South As String = Unique("S"), East As String = Unique("E")
        ' North is enabled, South disabled, and East belongs to another supplier, so East must
        ' never appear in this grower's list.
        NewField(Grower, North)
        NewField(Grower, South, Enabled:=False)
        NewField(NewSupplier(), East)
        Dim EnabledOnly As List(Of String) = Nothing, All As List(Of String) = Nothing, Found As List(Of String) = Nothing
        Dim Visible As Boolean() = Nothing
        Dim Run As New Screens()
        Run.Drivers("frmFields") = Sub(Window)
                                       ' Read as soon as the list opens, before any change, so it
                                       ' captures the default filter. Only North means enabled
                                       ' fields only.
                                       EnabledOnly = Column(Window, "Field")
                                       ' Checked in this order: the four bookkeeping columns are
                                       ' expected hidden and Name shown, matching {False, False,
                                       ' False, False, True} below.
                                       Visible = {"ID", "LastModifiedOn", "LastModifiedBy", "CreatedOn", "Name"}.Select(Function(c) Box(Of DataGridView)(Window, "dgFields").Columns(c).Visible).ToArray()
                                       ' Setting Checked in code raises CheckedChanged as a click
                                       ' would, and the test relies on that to reload the list
                                       ' with disabled fields.
                                       Box(Of CheckBox)(Window, "chkEnabled").Checked = False
                                       All = Column(Window, "Field")
                                       ' The search runs with the enabled filter already off, so
                                       ' South, a disabled field, can be found by its exact code.
                                       ModalDialogs.Type(Window, "txtSearch", South)
                                       ModalDialogs.Press(Window, "cmdSearch")
                                       Found = Column(Window, "Field")
                                       Window.Close()
                                   End Sub
        Run.Run(Sub() Call New Field_Maintenance.frmFields().ShowDialog(User, Grower))

        ' Empty means no message box or other undriven window showed, and nothing ran into the
        ' time limit.
        Assert.Empty(Run.Dialogs)
        Assert.Equal({North}, EnabledOnly)
        ' The expected order is both creation order and the order of the N and S prefixes.
        Assert.Equal({North, South}, All)
        Assert.Equal({South}, Found)
        Assert.Equal({False, False, False, False, True}, Visible)
    End Sub

    <Fact>
    Public Sub NewFieldIsSavedOnTheSuppliersFarmWithItsExternalCode()
        Dim Grower As DalviTra.Supplier = NewSupplier()
        Dim HomeFarm As Guid = NewFarm(Grower, "Home Farm")
        ' A farm of another supplier, so the farm combo is shown to list this grower's farms only.
        NewFarm(NewSupplier(), "Other Farm")
        Dim Location As String = Unique("Fen ")
        ' The location goes into the external database named by the WoodStarConnection setting.
        ' Its LocationID is kept as text because the combo value and the saved ExternalCode are
        ' compared as strings.
        Dim LocationID As String = Scalar(DalviTra.Settings.Setting("WoodStarConnection"), "INSERT INTO Locations (Name, YearSeason) VALUES (@p0, '2025') RETURNING LocationID", Location).ToString()
        Dim Code As String = Unique("W")
        Dim Farms As List(Of String) = Nothing, ExternalCodes As List(Of String) = Nothing, Listed As List(Of String) = Nothing
        Dim Run As New Screens()
        ' This driver never closes the details window, so the save itself must close it. Otherwise
        ' the time limit logs it and the empty-dialog check fails.
        Run.Drivers("frmFieldDetails") = Sub(Details)
                                             ' Combo contents are read before any selection, as
                                             ' they stand when the window opens.
                                             Farms = Items(Box(Of ComboBox)(Details, "cboFarm"))
                                             ExternalCodes = Items(Box(Of ComboBox)(Details, "cboExternalCode"))
                                             ModalDialogs.Type(Details, "txtField", Code)
                                             ModalDialogs.Type(Details, "txtName", "Top Field")
                                             ModalDialogs.Type(Details, "txtLocation", "March")
                                             Box(Of NumericUpDown)(Details, "numAcreage").Value = 12.5D
                                             ' Selected by value, so the pick depends on the combo
                                             ' binding farm IDs as its values.
                                             Box(Of ComboBox)(Details, "cboFarm").SelectedValue = HomeFarm
                                             Box(Of ComboBox)(Details, "cboExternalCode").SelectedValue = LocationID
                                             ModalDialogs.Press(Details, "cmdSave")
                                         End Sub
        ' No code is passed because cmdNew needs no current row. After reads the list once the new
        ' field's window is gone.
        OnField(Run, Grower, Nothing, "cmdNew", Sub(Window) Listed = Column(Window, "Field"))

        Assert.Empty(Run.Dialogs)
        Assert.Equal({"Home Farm"}, Farms)
        ' The first external choice is the resource text for none, ahead of the locations.
        Assert.Equal(Text("None"), ExternalCodes(0))
        Assert.Contains(Location, ExternalCodes)
        Assert.Equal({Code}, Listed)
        ' The grower has only this one field, so the first row of its list is the new field, which
        ' is then reloaded by ID.
        Dim Saved As New DalviTra.Field(CType(DalviTra.Field.List(True, Grower.ID).Rows(0)("ID"), Guid))
        Assert.Equal({Code, "Top Field", "March", LocationID}, {Saved.Field_Code, Saved.Name, Saved.Location, Saved.ExternalCode})
        Assert.Equal(12.5D, Saved.Acreage)
        Assert.Equal(Grower.ID, Saved.Supplier)
        Assert.Equal(HomeFarm, Saved.FarmID)
        Assert.True(Saved.Enabled)
    End Sub

    <Fact>
    Public Sub EditShowsTheFieldAndSavesTheChanges()
        Dim Grower As DalviTra.Supplier = NewSupplier()
        Dim LowFarm As Guid = NewFarm(Grower, "Low Farm")
        ' Created on a farm so the details window can be checked to select that farm when it
        ' opens.
        Dim Field As DalviTra.Field = NewField(Grower, Unique("E"), Farm:=LowFarm)
        Dim Shown As String = Nothing, Listed As List(Of String) = Nothing
        Dim Run As New Screens()
        Run.Drivers("frmFieldDetails") = Sub(Details)
                                             ' Find(...)(0) takes the first match rather than
                                             ' requiring exactly one. Acreage is formatted with
                                             ' two decimals, so 4.5 shows as "4.50".
                                             Shown = String.Join("|", Details.Controls.Find("lblFieldName", True)(0).Text, Box(Of TextBox)(Details, "txtField").Text,
                                                                 Box(Of TextBox)(Details, "txtLocation").Text, Box(Of NumericUpDown)(Details, "numAcreage").Value.ToString("0.00"),
                                                                 Box(Of ComboBox)(Details, "cboFarm").SelectedValue.ToString())
                                             ModalDialogs.Type(Details, "txtName", "Renamed Field")
                                             ' Only name and acreage change; the farm is left as
                                             ' loaded, and the reload below checks that it
                                             ' survived the save.
                                             Box(Of NumericUpDown)(Details, "numAcreage").Value = 20D
                                             ModalDialogs.Press(Details, "cmdSave")
                                         End Sub
        ' After reads the Name column, so the new name must reach the list without the list being
        ' reopened.
        OnField(Run, Grower, Field.Field_Code, "cmdEdit", Sub(Window) Listed = Column(Window, "Name"))

        Assert.Empty(Run.Dialogs)
        Assert.Equal(String.Join("|", Field.Name, Field.Field_Code, "Wisbech", "4.50", LowFarm.ToString()), Shown)
        Assert.Equal({"Renamed Field"}, Listed)
        Dim Saved As New DalviTra.Field(Field.ID)
        Assert.Equal("Renamed Field", Saved.Name)
        Assert.Equal(20D, Saved.Acreage)
        Assert.Equal(LowFarm, Saved.FarmID)
    End Sub

    <Fact>
    Public Sub DeleteAsksFirstThenRemovesTheField()
        Dim Grower As DalviTra.Supplier = NewSupplier()
        Dim Field As DalviTra.Field = NewField(Grower, Unique("D"))
        Dim Listed As List(Of String) = Nothing
        Dim Run As New Screens()
        ' Answers the delete confirmation by its Yes button.
        Run.Answers.Enqueue("Yes")
        OnField(Run, Grower, Field.Field_Code, "cmdDelete", Sub(Window) Listed = Column(Window, "Field"))

        ' Exactly one window is expected, the resource confirmation, so no error follows the
        ' delete.
        Assert.Equal({Message("Delete_Field")}, Run.Dialogs)
        Assert.Empty(Listed)
        ' List with False is the same count the refusal tests use to see whether a field row
        ' exists, so zero means the row is gone.
        Assert.Equal(0, DalviTra.Field.List(False, Grower.ID).Rows.Count)
    End Sub

    <Fact>
    Public Sub PlotsOpensThePlotListOfTheField()
        Dim Grower As DalviTra.Supplier = NewSupplier()
        ' A field the test does not pick, so a plot screen that just took the first row would
        ' fail.
        NewField(Grower, Unique("A"))
        Dim Field As DalviTra.Field = NewField(Grower, Unique("B"))
        Dim Selected As Object = Nothing
        Dim Run As New Screens()
        Run.Drivers("frmPlots") = Sub(Plots)
                                      ' The plot screen's field combo must come up on the picked
                                      ' field's ID.
                                      Selected = Box(Of ComboBox)(Plots, "cboField").SelectedValue
                                      Plots.Close()
                                  End Sub
        OnField(Run, Grower, Field.Field_Code, "cmdPlots")

        Assert.Empty(Run.Dialogs)
        Assert.Equal(Field.ID, Selected)
    End Sub

    <Fact>
    Public Sub PrintSavesTheFieldListAsPdf()
        Dim Grower As DalviTra.Supplier = NewSupplier()
        NewField(Grower, Unique("R"))
        Dim Pdf As String = IO.Path.Combine(IO.Path.GetTempPath(), Unique("Field List ") & ".pdf")
        Dim Offered As String = Nothing
        Dim Run As New Screens()
        ' The save window has no Name, so it is keyed by its caption.
        Run.Drivers("Save As") = Sub(Dialog)
                                     ' The file-name box is found by the start of the offered
                                     ' name, since no control name is relied on in this dialog.
                                     Dim Name As ComboBox = Dialog.Controls.OfType(Of ComboBox).Single(Function(c) c.Text.StartsWith("Field List"))
                                     Offered = Name.Text
                                     ' A full path in the name box writes into the temp folder
                                     ' under a unique name, so runs do not clash.
                                     Name.Text = Pdf
                                     Dialog.Controls.OfType(Of Button).Single(Function(b) b.Text.Replace("&", "") = "Save").PerformClick()
                                 End Sub
        Run.Drivers("frmFields") = Sub(Window)
                                       ' Auto-print is turned off before pressing print, and the
                                       ' test expects the save window to appear then.
                                       Box(Of CheckBox)(Window, "chkAutoPrint").Checked = False
                                       ModalDialogs.Press(Window, "cmdPrint")
                                       Window.Close()
                                   End Sub
        Run.Run(Sub() Call New Field_Maintenance.frmFields().ShowDialog(Admin(), Grower))

        Assert.Empty(Run.Dialogs)
        ' The offered name holds a date and a time as digit groups joined by hyphens instead of
        ' colons, since colons are not allowed in Windows file names.
        Assert.Matches("^Field List \d{4}-\d\d-\d\d \d\d-\d\d-\d\d\.pdf$", Offered)
        Dim Written As String = IO.File.ReadAllText(Pdf)
        ' Checked for the report file name and its Enabled parameter, which shows the list was
        ' printed with the enabled-only filter it opened with.
        Assert.Contains("FieldList.rpt", Written)
        Assert.Contains("@Enabled = True", Written)
        IO.File.Delete(Pdf)
    End Sub

    <Fact>
    Public Sub BlankCodeNameOrLocationIsRefused()
        Dim Grower As DalviTra.Supplier = NewSupplier()
        Dim Run As New Screens()
        Run.Drivers("frmFieldDetails") = Sub(Details)
                                             ' The code box is left empty for the first save, so
                                             ' the first refusal is for the code.
                                             ModalDialogs.Type(Details, "txtName", "Fen Field")
                                             ModalDialogs.Type(Details, "txtLocation", "March")
                                             ModalDialogs.Press(Details, "cmdSave")
                                             ModalDialogs.Type(Details, "txtField", Unique("B"))
                                             ' Spaces only, so the name must count as blank after
                                             ' trimming and not only when empty.
                                             ModalDialogs.Type(Details, "txtName", "   ")
                                             ModalDialogs.Press(Details, "cmdSave")
                                             ModalDialogs.Type(Details, "txtName", "Fen Field")
                                             ' The name is restored first so that only the
                                             ' location is blank in the third save.
                                             ModalDialogs.Type(Details, "txtLocation", "")
                                             ModalDialogs.Press(Details, "cmdSave")
                                             ' Every save was refused, so the window is still open
                                             ' and the driver closes it.
                                             Details.Close()
                                         End Sub
        OnField(Run, Grower, Nothing, "cmdNew")

        ' Three refusals in this order, one per save, each closed by the timer since no answers
        ' are queued.
        Assert.Equal({Message("Field_Must_Not_Be_Blank"), Message("Name_Must_Not_Be_Blank"), Message("Location_Must_Not_Be_Blank")}, Run.Dialogs)
        Assert.Equal(0, DalviTra.Field.List(False, Grower.ID).Rows.Count)
    End Sub

    <Fact>
    Public Sub DuplicateFieldCodeIsRefused()
        Dim Grower As DalviTra.Supplier = NewSupplier()
        Dim Field As DalviTra.Field = NewField(Grower, Unique("U"))
        Dim Run As New Screens()
        Run.Drivers("frmFieldDetails") = Sub(Details)
                                             ModalDialogs.Type(Details, "txtField", Field.Field_Code)
                                             ModalDialogs.Type(Details, "txtName", "Second Field")
                                             ModalDialogs.Type(Details, "txtLocation", "March")
                                             ModalDialogs.Press(Details, "cmdSave")
                                             Details.Close()
                                         End Sub
        OnField(Run, Grower, Nothing, "cmdNew")

        ' This text is not taken from the resources; its caption names the handler that refused
        ' the save.
        Assert.Equal({"Field_Maintenance.frmFieldDetails.cmdSave_Click | This field already exists."}, Run.Dialogs)
        ' Still one field, so the second field with the same code was not written.
        Assert.Equal(1, DalviTra.Field.List(False, Grower.ID).Rows.Count)
    End Sub

    <Fact>
    Public Sub FieldWithPlotsIsNotDeleted()
        Dim Grower As DalviTra.Supplier = NewSupplier()
        Dim Field As DalviTra.Field = NewField(Grower, Unique("K"))
        ' A disabled plot, showing that any plot blocks the delete, not only an enabled one.
        NewPlot(Field, Enabled:=False)
        Dim Run As New Screens()
        ' A Yes is queued in case a confirmation comes first, but the only window expected is the
        ' plots refusal.
        Run.Answers.Enqueue("Yes")
        OnField(Run, Grower, Field.Field_Code, "cmdDelete")

        Assert.Equal({Message("Field_With_Plots_Delete")}, Run.Dialogs)
        ' Reloading by ID and reading Name checks that the row is still there.
        Assert.Equal(Field.Name, New DalviTra.Field(Field.ID).Name)
    End Sub

    <Fact>
    Public Sub FieldWithEnabledPlotsIsNotDisabled()
        Dim Grower As DalviTra.Supplier = NewSupplier()
        Dim Field As DalviTra.Field = NewField(Grower, Unique("K"))
        ' An enabled plot, which must stop the field being disabled.
        NewPlot(Field, Enabled:=True)
        Dim Run As New Screens()
        Run.Drivers("frmFieldDetails") = Sub(Details)
                                             ' Unchecking is the only change before saving, so the
                                             ' refusal is for disabling alone.
                                             Box(Of CheckBox)(Details, "chkEnabled").Checked = False
                                             ModalDialogs.Press(Details, "cmdSave")
                                             Details.Close()
                                         End Sub
        OnField(Run, Grower, Field.Field_Code, "cmdEdit")

        Assert.Equal({Message("Field_With_Plots_Enabled")}, Run.Dialogs)
        Assert.True(New DalviTra.Field(Field.ID).Enabled)
    End Sub

    <Fact>
    Public Sub ListRefusesNoUserOrAUserWithoutTheAdminOrFarmingRole()
        TestDatabase.Connect()
        Dim Username As String = Unique("Sales.")
        ' A user created outside the program's screens, with a name unique to this run.
        Dim ID As Guid = CType(Sql("INSERT INTO tblUSERS (Username, Name) VALUES (@p0, 'Sales Clerk') RETURNING ID", Username), Guid)
        ' The doubled quotes put "user" in quotes in the SQL, as a quoted column name. The role is
        ' looked up by name, so no row is inserted if no Sales role exists.
        Sql("INSERT INTO tblUSER_ROLES (""user"", Role) SELECT @p0, ID FROM tblROLES WHERE Role = 'Sales'", ID)
        Dim Sales As New DalviTra.User(Username)
        ' Collects the forms from both runs so their disposal can be checked after the threads
        ' have ended.
        Dim Screen As New List(Of Field_Maintenance.frmFields)
        Dim Run As New Screens()
        ' Left to close itself, opened as the start opens it.
        Run.Drivers("frmFields") = Sub(Window)
                                   End Sub
        ' First no user, then a Sales-only user. Run blocks per user, so each run has its own UI
        ' thread and the entries come in this order.
        For Each User As DalviTra.User In {Nothing, Sales}
            Run.Run(Sub()
                        Screen.Add(New Field_Maintenance.frmFields())
                        ' Show with a user rather than ShowDialog. The security message boxes run
                        ' their own modal loops, in which the timer records and closes them.
                        Screen.Last.Show(User)
                    End Sub)
        Next

        ' Entries accumulate across both runs on the same Screens: one message for the missing
        ' user, one for the missing role.
        Assert.Equal({Message("Security_Startup"), Message("Security_Check")}, Run.Dialogs)
        ' Each refused screen must have disposed itself, not merely hidden.
        Assert.True(Screen.All(Function(Window) Window.IsDisposed))
    End Sub
End Class
