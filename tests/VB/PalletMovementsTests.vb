' Drives the pallet movements screens against the test database: the pallet list and move, book
' in, class change, split, despatch loading and removal, and the supervisor override. It checks
' both the messages shown and what was saved. Each test seeds rows with direct SQL through Sql,
' then opens a screen modally for a user through Run. Nested windows are driven by their form name
' and questions are answered from a queue. Afterwards the test reloads pallets, history and
' related rows to assert the outcome. WithSetting changes a setting around a run and restores it,
' and the split test also needs a label printer listening on port 9100.
Imports System.Data.SqlClient

''' <summary>
''' Jobs of 028_PalletMovements through its own screens, opened for a user as the start opens them:
''' the pallet list and move, book in, class change, split, loading pallets onto a despatch, taking
''' a pallet off its despatch and the despatch supervisor override; then the rules they rest on.
''' </summary>
Public Class PalletMovementsTests

    ''' <summary>
    ''' Connects to the test database before each test.
    ''' </summary>
    Public Sub New()
        TestDatabase.Connect()
    End Sub

    Private Shared Function Admin() As DalviTra.User
        Return New DalviTra.User(TestDatabase.AdminUsername)
    End Function

    ''' <summary>
    ''' Eight uppercase hex characters from a new GUID, used to keep the codes and names of seeded
    ''' rows distinct between tests.
    ''' </summary>
    Private Shared Function Unique() As String
        Return Guid.NewGuid.ToString("N").Substring(0, 8).ToUpper
    End Function

    Private Shared Function Sql(Statement As String, ParamArray Values() As Object) As Object
        Using Connection As New SqlConnection(DalviTra.Database_Connection.ConnectionString)
            Using Command As New SqlCommand(Statement, Connection)
                For i As Integer = 0 To Values.Length - 1
                    Command.Parameters.AddWithValue("@p" & i, Values(i))
                Next
                Connection.Open()
                Return Command.ExecuteScalar()
            End Using
        End Using
    End Function

    ''' <summary>Runs an action with a setting so, and puts the setting back (or away) afterwards.</summary>
    Private Shared Function WithSetting(Of T)(Name As String, Value As String, Action As Func(Of T)) As T
        ' Before is Nothing when the setting had no row, and that decides below whether the
        ' setting is deleted or restored.
        Dim Before As Object = Sql("SELECT Value FROM tblSETTINGS WHERE Setting = @p0", Name)
        DalviTra.Settings.Setting(Name, Value, False)
        ' The Finally runs after the action's value is produced and also when the action throws.
        ' Nested WithSetting calls therefore restore in reverse order, the inner setting first.
        Try
            Return Action()
        Finally
            ' A setting that did not exist before is removed again rather than left holding the
            ' test's value.
            If Before Is Nothing Then
                Sql("DELETE FROM tblSETTINGS WHERE Setting = @p0", Name)
            Else
                DalviTra.Settings.Setting(Name, CStr(Before), False)
            End If
        End Try
    End Function

    ''' <summary>
    ''' Supplier codes are "S" plus a unique code. Haulier marks the supplier as a haulier, and each
    ''' supplier made here is enabled.
    ''' </summary>
    Private Shared Function NewSupplier(Optional Haulier As Boolean = False) As Guid
        Dim Code As String = Unique()
        Return CType(Sql("INSERT INTO tblSUPPLIER (Code, Name, Haulier, Enabled) VALUES (@p0, @p1, @p2, true) RETURNING ID", "S" & Code, "Supplier " & Code, Haulier), Guid)
    End Function

    ''' <summary>
    ''' Each product gets a group of its own and is marked Finished. Its code is "P" plus the unique
    ''' code.
    ''' </summary>
    Private Shared Function NewProduct() As Guid
        Dim Code As String = Unique()
        Dim Group As Guid = CType(Sql("INSERT INTO tblPRODUCT_GROUP (GroupCode, Name) VALUES (@p0, @p0) RETURNING ID", Code), Guid)
        Return CType(Sql("INSERT INTO tblPRODUCT (ProductCode, Name, ProductGroup, Finished, LastModifiedBy) VALUES (@p0, @p1, @p2, true, @p3) RETURNING ID",
                         "P" & Code, "Product " & Code, Group, Admin().ID), Guid)
    End Function

    ''' <summary>A pallet of a product with a status (on stock unless told), saved in the database.</summary>
    Private Shared Function NewPallet(Product As Guid, Quantity As Decimal, Optional Status As String = "ONSTOCK", Optional Consignment As Object = Nothing) As DalviTra.Pallet
        ' Written with raw SQL rather than the data layer. Both quantities take the same @p1, the
        ' status is looked up by code in the PALLET group and QA is GREEN. A missing consignment
        ' is sent as DBNull so the column is stored as null.
        Dim ID As Guid = CType(Sql("INSERT INTO tblPALLET (Product, OriginalQuanity, CurrentQuantity, Status, QAStatus, ConsignmentHeader, LastModifiedBy) " &
                                   "VALUES (@p0, @p1, @p1, @p2, @p3, @p4, @p5) RETURNING ID",
                                   Product, Quantity, New DalviTra.Status(Status, "PALLET").ID, New DalviTra.Status("GREEN", "QA_RAG").ID,
                                   If(Consignment, CObj(DBNull.Value)), Admin().ID), Guid)
        ' Reloaded by ID so the returned pallet carries its Number and the other columns the
        ' database filled in.
        Return New DalviTra.Pallet(ID)
    End Function

    Private Shared Function History(OfPallet As DalviTra.Pallet) As List(Of String)
        ' Reads the history notes through the data layer in the order it returns them, so the
        ' tests check them with Contains.
        Return DalviTra.Pallet.History(OfPallet.ID).Rows.Cast(Of DataRow).Select(Function(Row) CStr(Row("Notes"))).ToList()
    End Function

    Private Shared Function Find(Of T As Control)(Window As Form, Name As String) As T
        ' Finds the named control anywhere inside the window. Single throws unless exactly one
        ' control matches, and DirectCast throws if that control is not a T.
        Return DirectCast(Window.Controls.Find(Name, True).Single(), T)
    End Function

    ''' <summary>Opens a screen modally for a user; each named nested window is handed to its driver.</summary>
    Private Shared Function Run(Of T As Form)(Create As Func(Of T), User As DalviTra.User, Drive As Action(Of T), Optional Drivers As Dictionary(Of String, Action(Of Form)) = Nothing,
                                             Optional Answers As String() = Nothing) As List(Of String)
        ' Drivers are keyed by the nested form's Name. The answer strings are queued in order for
        ' the questions asked during the run.
        Dim Dialogs As New ScreenDialogs()
        If Drivers IsNot Nothing Then
            For Each Pair In Drivers
                Dialogs.Drivers(Pair.Key) = Pair.Value
            Next
        End If
        For Each Answer As String In If(Answers, {})
            Dialogs.Answers.Enqueue(Answer)
        Next
        ' A failing driver is caught and recorded as "driver: message" among the dialogs, so the
        ' reason shows in the test's dialog comparison and the window is still closed. The screen
        ' is opened by reflection through its ShowDialog overload taking a User, so each screen
        ' passed in must declare one. User may be Nothing, as in the start-up refusal test.
        Dialogs.Run(Create, Sub(Window)
                                Try
                                    Drive(Window)
                                Catch ex As Exception
                                    Dialogs.Dialogs.Add("driver: " & ex.Message)
                                End Try
                                ' The screen may already have closed or disposed itself, for
                                ' instance after refusing the user.
                                If Not Window.IsDisposed AndAlso Window.Visible Then Window.Close()
                            End Sub,
                    Sub(Window) Window.GetType.GetMethod("ShowDialog", {GetType(DalviTra.User)}).Invoke(Window, {User}))
        Return Dialogs.Dialogs
    End Function

    ' ---- Pallet list and move ----

    ''' <summary>Moves a pallet from the list through the move dialog, which the given driver fills in before its SAVE.</summary>
    Private Shared Function Move(Pallet As DalviTra.Pallet, Fill As Action(Of Form), Optional Nested As Dictionary(Of String, Action(Of Form)) = Nothing,
                                 Optional Answers As String() = Nothing) As List(Of String)
        ' The test fills in the move dialog, then the driver presses SAVE and closes the dialog
        ' only if SAVE left it open.
        Dim Drivers As New Dictionary(Of String, Action(Of Form)) From {
            {"frmPallet_Move", Sub(Dialog)
                                   Fill(Dialog)
                                   ModalDialogs.Press(Dialog, "cmdSave")
                                   If Not Dialog.IsDisposed AndAlso Dialog.Visible Then Dialog.Close()
                               End Sub}}
        ' Nested drivers are copied after the move driver, so one with the same name would replace
        ' it.
        For Each Pair In If(Nested, New Dictionary(Of String, Action(Of Form)))
            Drivers(Pair.Key) = Pair.Value
        Next
        Return Run(Function() New Pallet_Movements.frmPallets(), Admin(),
                   Sub(Window)
                       Dim Grid As DataGridView = Find(Of DataGridView)(Window, "dgPallets")
                       ' Single fails unless the pallet appears exactly once in the list.
                       Grid.CurrentCell = Grid.Rows.Cast(Of DataGridViewRow).Single(Function(Row) CInt(Row.Cells("Number").Value) = Pallet.Number).Cells("Number")
                       ModalDialogs.Press(Window, "cmdMove")
                   End Sub, Drivers, Answers)
    End Function

    ''' <summary>
    ''' Makes a cold store with a unique code, named "Store" plus that code.
    ''' </summary>
    Private Shared Function NewColdStore() As Guid
        Dim Code As String = Unique()
        Return CType(Sql("INSERT INTO tblCOLDSTORE_HEADER (Code, Name, LastModifiedBy) VALUES (@p0, @p1, @p2) RETURNING ID", Code, "Store " & Code, Admin().ID), Guid)
    End Function

    <Fact>
    Public Sub MovingToTheRawMaterialUsedStoreIsAskedAndLoggedOffStock()
        ' Moving into the store named by RAW_MATERIAL_USED_STORE asks a question first, and the
        ' queued "Yes" confirms it.
        Dim Pallet As DalviTra.Pallet = NewPallet(NewProduct(), 20)
        Dim Used As Guid = NewColdStore()

        Dim Dialogs = WithSetting("RAW_MATERIAL_USED_STORE", Used.ToString,
                                  Function() Move(Pallet, Sub(Dialog)
                                                              Find(Of RadioButton)(Dialog, "optColdStore").Checked = True
                                                              Find(Of ComboBox)(Dialog, "cboColdStore").SelectedValue = Used
                                                          End Sub, Answers:={"Yes"}))

        ' The question must come before the success message. The pallet must still end up in that
        ' store, with an off-stock note in its history.
        Assert.Equal({"Raw Material Used Store | This is the raw material used store: the pallet will be taken off stock. Continue?",
                      "Pallet Moved | The pallet was moved successfully"}, Dialogs)
        Assert.Equal(Used, New DalviTra.Pallet(Pallet.ID).ColdStore)
        Assert.Contains("Pallet moved to the raw material used store and taken off stock", History(Pallet))
    End Sub

    <Fact>
    Public Sub MovingAPalletWithATemperatureAlertOntoALineNeedsASupervisor()
        Dim Pallet As DalviTra.Pallet = NewPallet(NewProduct(), 20)
        ' An active alert of 9.5 on the pallet, with the environmental sensor setting on, is what
        ' makes a move onto a production line need a supervisor.
        Sql("INSERT INTO tblPALLET_TEMPERATURE_ALERTS (Pallet, Temperature) VALUES (@p0, 9.5)", Pallet.ID)
        Dim Code As String = Unique()
        ' The line number is one more than the highest existing number (1 on an empty table), so
        ' the new line takes a number no other line has.
        Dim Line As Guid = CType(Sql("INSERT INTO tblPRODUCTION_LINE (Number, Name) VALUES ((SELECT coalesce(max(Number), 0) + 1 FROM tblPRODUCTION_LINE), @p0) RETURNING ID", "Line " & Code), Guid)
        Dim Reason As String = "Cooled on arrival " & Code
        ' The override window is filled with the admin's own login and a unique reason, then
        ' authorised.
        Dim Supervisor As New Dictionary(Of String, Action(Of Form)) From {
            {"frmSupervisorOverride", Sub(Override)
                                          ModalDialogs.Type(Override, "txtUsername", TestDatabase.AdminUsername)
                                          ModalDialogs.Type(Override, "txtPassword", TestDatabase.AdminPassword)
                                          ModalDialogs.Type(Override, "txtReason", Reason)
                                          ModalDialogs.Press(Override, "cmdAuthorise")
                                      End Sub}}

        ' Both settings hold for the whole move and are restored afterwards, the inner one first.
        Dim Dialogs = WithSetting("EnviromentalSensor_TPS_RawMaterial", "True",
                                  Function() WithSetting("TempreatureAlertOverrideRecipient", "",
                                      Function() Move(Pallet, Sub(Dialog)
                                                                  Find(Of RadioButton)(Dialog, "optProductionLine").Checked = True
                                                                  Find(Of ComboBox)(Dialog, "cboProductionLine").SelectedValue = Line
                                                              End Sub, Supervisor, {"Yes"})))

        ' The alert question is answered "Yes", the supervisor window is driven, and only then
        ' does the move succeed.
        Assert.Equal({"Pallet Temperature Alert | This pallet has an active temperature alert. Ask a supervisor to override and move it to the production line?",
                      "Pallet Moved | The pallet was moved successfully"}, Dialogs)
        Assert.Equal(Line, New DalviTra.Pallet(Pallet.ID).ProductionLine)
        ' The line's name is "Line " plus the code, so the notes read "production line Line X" and
        ' "moved to Line X production line". The typed reason is logged in the override note.
        Assert.Contains(String.Format("Temperature alert overridden to move the pallet to production line Line {0}. Reason: {1}", Code, Reason), History(Pallet))
        Assert.Contains(String.Format("Pallet moved to Line {0} production line", Code), History(Pallet))
    End Sub

    <Fact>
    Public Sub MovingAPalletFromTheListPutsItInTheChosenColdStore()
        ' A plain cold store move: one success message and a history note naming the store by its
        ' name.
        Dim Pallet As DalviTra.Pallet = NewPallet(NewProduct(), 20)
        Dim Store As Guid = NewColdStore()

        Dim Dialogs = Move(Pallet, Sub(Dialog)
                                       Find(Of RadioButton)(Dialog, "optColdStore").Checked = True
                                       Find(Of ComboBox)(Dialog, "cboColdStore").SelectedValue = Store
                                   End Sub)

        Assert.Equal({"Pallet Moved | The pallet was moved successfully"}, Dialogs)
        Assert.Equal(Store, New DalviTra.Pallet(Pallet.ID).ColdStore)
        Assert.Contains(String.Format("Pallet moved to {0} cold store", New DalviTra.Coldstore(Store).Name), History(Pallet))
    End Sub

    ' ---- Book in ----

    Private Shared Function Received(Expected As Decimal, Supplier As Guid) As DalviTra.Pallet
        ' Makes a consignment from the supplier with a random vehicle ID and status NEW. Its
        ' pallet is also NEW and carries the expected quantity as both original and current.
        Dim Consignment As Guid = CType(Sql("INSERT INTO tblCONSIGNMENT_HEADER (Supplier, ExpectedDeliveryDate, Vehicle, Status, CreatedBy, ModifiedBy) " &
                                            "VALUES (@p0, now(), @p1, @p2, @p3, @p3) RETURNING ID",
                                            Supplier, Guid.NewGuid, New DalviTra.Status("NEW", "PALLET").ID, Admin().ID), Guid)
        Return NewPallet(NewProduct(), Expected, "NEW", Consignment)
    End Function

    ''' <summary>
    ''' Looks the pallet up by number, enters the counted quantity and the class, and saves. The
    ''' messages are returned for the test to check.
    ''' </summary>
    Private Shared Function BookIn(Pallet As DalviTra.Pallet, Actual As Decimal, SecondClass As Boolean) As List(Of String)
        Return Run(Function() New Pallet_Movements.frmPallet_BookIn(), Admin(),
                   Sub(Window)
                       ModalDialogs.Type(Window, "txtPallet", Pallet.Number.ToString)
                       ModalDialogs.Press(Window, "cmdSearch")
                       Find(Of NumericUpDown)(Window, "numActualQuantity").Value = Actual
                       Find(Of CheckBox)(Window, "chkSecondClass").Checked = SecondClass
                       ModalDialogs.Press(Window, "cmdSave")
                   End Sub)
    End Function

    <Fact>
    Public Sub BookingInAPalletPutsItOnStockWithItsCountAndSource()
        Dim Supplier As Guid = NewSupplier()
        ' Expected quantity 40, counted 38, booked as second class.
        Dim Pallet As DalviTra.Pallet = Received(40, Supplier)

        Dim Dialogs = BookIn(Pallet, 38, True)

        Assert.Equal({"Booked In | Pallet booked in successfully"}, Dialogs)
        Dim Booked As New DalviTra.Pallet(Pallet.ID)
        Assert.Equal(38D, Booked.CurrentQuantity)
        Assert.True(Booked.SecondClass)
        Assert.Equal("ONSTOCK", New DalviTra.Status(Booked.Status).Code)
        Assert.True(Booked.BookedInDate.HasValue)
        ' The note shows the count as entered and the original quantity with four decimals.
        Assert.Contains("Booked in with 38, original qty was 40.0000", History(Pallet))
        ' Booking in must record exactly one source row: the supplier, the pallet itself as raw
        ' pallet, and 100 percent.
        Dim Source As DataRow = DalviTra.Pallet_Source.List(Pallet.ID).Rows.Cast(Of DataRow).Single()
        Assert.Equal(Supplier, CType(Source("Supplier"), Guid))
        Assert.Equal(Pallet.ID, CType(Source("RawPallet"), Guid))
        Assert.Equal(100D, CDec(Source("Percentage")))
    End Sub

    <Fact>
    Public Sub WithQAAtIntakeBookingInOpensTheQACheckOfThePallet()
        Dim Pallet As DalviTra.Pallet = Received(16, NewSupplier())
        Dim Checked As New List(Of String)
        ' The QA check window is not filled in: its title is recorded and it is closed at once.
        Dim Drivers As New Dictionary(Of String, Action(Of Form)) From {
            {"frmQACheckDetail", Sub(Check)
                                     Checked.Add(Check.Text)
                                     Check.Close()
                                 End Sub}}

        ' Saves without touching the quantity box, so the quantity the search loaded is the one
        ' booked.
        Dim Dialogs = WithSetting("QA_Check_At_Intake", "True",
                                  Function() Run(Function() New Pallet_Movements.frmPallet_BookIn(), Admin(),
                                                 Sub(Window)
                                                     ModalDialogs.Type(Window, "txtPallet", Pallet.Number.ToString)
                                                     ModalDialogs.Press(Window, "cmdSearch")
                                                     ModalDialogs.Press(Window, "cmdSave")
                                                 End Sub, Drivers))

        Assert.Equal({"Booked In | Pallet booked in successfully"}, Dialogs)
        ' The QA check window must have opened exactly once, with this exact title.
        Assert.Equal({" QA Product Check Details || QA | QA Product Checks | QA Check Detail"}, Checked)
        ' Closing the check unfilled does not stop the booking in.
        Assert.Equal("ONSTOCK", New DalviTra.Status(New DalviTra.Pallet(Pallet.ID).Status).Code)
    End Sub

    <Fact>
    Public Sub BookingInMoreThanDoubleTheExpectedIsRefused()
        ' Expected 10, so 21 is one over double.
        Dim Pallet As DalviTra.Pallet = Received(10, NewSupplier())

        Dim Dialogs = BookIn(Pallet, 21, False)

        Assert.Equal({"Overload | This quantity is too high, please enter a quantity no more than double the expected"}, Dialogs)
        ' The refused pallet stays NEW.
        Assert.Equal("NEW", New DalviTra.Status(New DalviTra.Pallet(Pallet.ID).Status).Code)
    End Sub

    ' ---- Class change ----

    <Fact>
    Public Sub ChangingAPalletsClassSavesAndLogsIt()
        ' An on-stock, first-class pallet is changed to second class.
        Dim Pallet As DalviTra.Pallet = NewPallet(NewProduct(), 12)

        Dim Dialogs = Run(Function() New Pallet_Movements.frmPallet_Class(), Admin(),
                          Sub(Window)
                              ModalDialogs.Type(Window, "txtPallet", Pallet.Number.ToString)
                              ModalDialogs.Press(Window, "cmdSearch")
                              Find(Of CheckBox)(Window, "chkSecondClass").Checked = True
                              ModalDialogs.Press(Window, "cmdSave")
                          End Sub)

        ' A successful class change shows no message at all.
        Assert.Empty(Dialogs)
        Assert.True(New DalviTra.Pallet(Pallet.ID).SecondClass)
        Assert.Contains("Pallet Class Changed to Second Class.", History(Pallet))
    End Sub

    <Fact>
    Public Sub AnUnknownOrOffStockPalletsClassCannotBeChanged()
        ' Searches first for an unknown number, then for an off-stock pallet. Each search gives
        ' its own error, and SAVE must stay disabled.
        Dim OffStock As DalviTra.Pallet = NewPallet(NewProduct(), 12, "OFFSTOCK")

        Dim Dialogs = Run(Function() New Pallet_Movements.frmPallet_Class(), Admin(),
                          Sub(Window)
                              ' The test expects no pallet to have this number.
                              ModalDialogs.Type(Window, "txtPallet", "999999")
                              ModalDialogs.Press(Window, "cmdSearch")
                              ModalDialogs.Type(Window, "txtPallet", OffStock.Number.ToString)
                              ModalDialogs.Press(Window, "cmdSearch")
                              Assert.False(Find(Of Button)(Window, "cmdSave").Enabled)
                          End Sub)

        Assert.Equal({"Pallet Error | This pallet does not exist.", "Off Stock | This pallet has been marked as off stock."}, Dialogs)
    End Sub

    ' ---- Split ----

    ''' <summary>
    ''' The label printer stand-in on port 9100, where the split's label goes (started when none is
    ''' there), and the folder it writes labels to.
    ''' </summary>
    Private Shared Function LabelFolder() As String
        ' Probes the loopback port. A refused connection raises SocketException, meaning nothing
        ' is listening yet.
        Dim Open As Boolean
        Try
            Using Client As New Net.Sockets.TcpClient("127.0.0.1", 9100)
                Open = True
            End Using
        Catch ex As Net.Sockets.SocketException
            Open = False
        End Try
        If Not Open Then
            Dim Root As IO.DirectoryInfo = Nothing
            ' Looks for the start script by walking up from the working directory, then from PWD,
            ' then from the test assembly's folder. It takes the first ancestor that holds the
            ' script.
            For Each Start As String In {Environment.CurrentDirectory, Environment.GetEnvironmentVariable("PWD"), IO.Path.GetDirectoryName(GetType(PalletMovementsTests).Assembly.Location)}
                Root = If(String.IsNullOrEmpty(Start), Nothing, New IO.DirectoryInfo(Start))
                While Root IsNot Nothing AndAlso Not IO.File.Exists(IO.Path.Combine(Root.FullName, "stubs/LabelPrinter/start"))
                    Root = Root.Parent
                End While
                If Root IsNot Nothing Then Exit For
            Next
            ' Starts the printer through bash with the port and the label folder, and waits for
            ' the start script to return.
            Process.Start(New ProcessStartInfo("bash", $"{IO.Path.Combine(Root.FullName, "stubs/LabelPrinter/start")} 9100 /tmp/labels") With {.UseShellExecute = False}).WaitForExit()
        End If
        ' The first line of the printer's log names its folder after " to ", and the trimmed text
        ' after that is returned. The log must therefore already exist even when the printer was
        ' running before.
        Dim Line As String = IO.File.ReadLines("/tmp/labelprinter.9100.log").First()
        Return Line.Substring(Line.IndexOf(" to ") + 4).Trim()
    End Function

    <Fact>
    Public Sub SplittingAPalletMakesANewOneAndPrintsItsLabel()
        ' The printer must be up before the split prints its label.
        Dim Folder As String = LabelFolder()
        Dim Pallet As DalviTra.Pallet = NewPallet(NewProduct(), 30)
        ' The pallet's positive release is shared with the new pallet when the setting says so.
        Dim Release As Guid = CType(Sql("INSERT INTO tblQA_POSITIVE_RELEASE_HEADER (PassedForRelease, EnteredBy) VALUES (true, @p0) RETURNING ID", Admin().ID), Guid)
        Sql("INSERT INTO tblQA_POSITIVE_RELEASE_DETAIL_PALLET (HeaderID, StockPallet, TrayCount) VALUES (@p0, @p1, 30)", Release, Pallet.ID)

        ' The copy setting holds only for this run and is restored afterwards.
        Dim Dialogs = WithSetting("QA_CopyPositiveReleaseFromParent", "True",
                                  Function() Run(Function() New Pallet_Movements.frmPallet_Split(), Admin(),
                                                 Sub(Window)
                                                     ModalDialogs.Type(Window, "txtPallet", Pallet.Number.ToString)
                                                     ModalDialogs.Press(Window, "cmdSearch")
                                                     ' Splits 12 off a pallet of 30.
                                                     Find(Of NumericUpDown)(Window, "numSplitOffQuantity").Value = 12
                                                     ModalDialogs.Press(Window, "cmdSave")
                                                 End Sub))

        ' The split must leave exactly one child pallet.
        Dim Child As DataRow = New DalviTra.Pallet(Pallet.ID).Children().Rows.Cast(Of DataRow).Single()
        Dim Made As New DalviTra.Pallet(CType(Child("ID"), Guid))
        Assert.Equal({String.Format("New Pallet | A new pallet has been created with the number of {0}", Made.Number)}, Dialogs)
        Assert.Equal(12D, Made.CurrentQuantity)
        Assert.Equal(18D, New DalviTra.Pallet(Pallet.ID).CurrentQuantity)
        ' The release must now list the parent with its remaining 18 trays and the child with 12,
        ' highest first, as "parentID 18,childID 12".
        Assert.Equal($"{Pallet.ID} 18,{Made.ID} 12", CStr(Sql("SELECT string_agg(StockPallet || ' ' || TrayCount::integer, ',' ORDER BY TrayCount DESC) FROM tblQA_POSITIVE_RELEASE_DETAIL_PALLET WHERE HeaderID = @p0", Release)))
        ' The label reaches the printer over the network, so the test waits briefly for the file
        ' to be written.
        Threading.Thread.Sleep(300)
        ' Some label file in the folder must contain the new pallet's number.
        Assert.Contains(IO.Directory.GetFiles(Folder), Function(File) IO.File.ReadAllText(File).Contains(Made.Number.ToString))
    End Sub

    <Fact>
    Public Sub SplittingOffTheWholePalletIsRefused()
        ' Splitting off all 10 of a 10 pallet is refused with an untitled message, and both the
        ' quantity and the children stay unchanged.
        Dim Pallet As DalviTra.Pallet = NewPallet(NewProduct(), 10)

        Dim Dialogs = Run(Function() New Pallet_Movements.frmPallet_Split(), Admin(),
                          Sub(Window)
                              ModalDialogs.Type(Window, "txtPallet", Pallet.Number.ToString)
                              ModalDialogs.Press(Window, "cmdSearch")
                              Find(Of NumericUpDown)(Window, "numSplitOffQuantity").Value = 10
                              ModalDialogs.Press(Window, "cmdSave")
                          End Sub)

        Assert.Equal({" | Unable to split pallet as the selected quantity is incorrect."}, Dialogs)
        Assert.Equal(10D, New DalviTra.Pallet(Pallet.ID).CurrentQuantity)
        Assert.Empty(New DalviTra.Pallet(Pallet.ID).Children().Rows)
    End Sub

    ' ---- Loading pallets onto a despatch ----

    ''' <summary>A customer's sales order of one product and its despatch on the default manifest.</summary>
    Private Class Order
        ''' <summary>
        ''' Field initialisers run before the constructor body, so Code and Product are ready when
        ''' the customer and the order line are made.
        ''' </summary>
        Public ReadOnly Code As String = Unique()
        Public ReadOnly Product As Guid = NewProduct()
        Public ReadOnly SalesOrder As DalviTra.Sales_Order

        Public Sub New(Quantity As Decimal, Optional MakeDespatch As Boolean = True)
            ' The customer's account code and the depot code are both the unique code.
            Dim Customer As Guid = CType(Sql("INSERT INTO tblCUSTOMER (AccountCode, Name) VALUES (@p0, @p1) RETURNING ID", Code, "Customer " & Code), Guid)
            Dim Depot As Guid = CType(Sql("INSERT INTO tblCUSTOMER_DEPOT (CustomerID, DepotCode, Name, LastModifiedBy) VALUES (@p0, @p1, @p2, @p3) RETURNING ID",
                                          Customer, Code, "Depot " & Code, Admin().ID), Guid)
            SalesOrder = New DalviTra.Sales_Order With {.Customer = Customer, .Depot = Depot, .OrderDate = Today, .RequiredDate = Today,
                                                        .CustomerRef = "PO " & Code, .ModifiedBy = Admin().ID}
            SalesOrder.Save()
            ' The order gets one line for the product at the given quantity.
            Dim Line As New DalviTra.Sales_Order_Detail With {.Header = SalesOrder.ID, .Product = Product, .Qty = Quantity, .PriceExVAT = 2.5D,
                                                              .SortOrder = 1, .ModifiedBy = Admin().ID}
            Line.Save()
            ' Without MakeDespatch the order has no despatch, which the auto-create test relies
            ' on. Otherwise the despatch goes on the manifest named by Haulier_Manifest_Default,
            ' which must hold a GUID.
            If MakeDespatch Then SalesOrder.Generate_Despatch(Admin(), New DalviTra.Haulier_Manifest(New Guid(DalviTra.Settings.Setting("Haulier_Manifest_Default", False))), "", "")
        End Sub

        Public Function Despatch() As DalviTra.Despatch
            ' Loaded afresh on each call, so it also finds a despatch created after the order.
            Return New DalviTra.Despatch(SalesOrder)
        End Function

        Public Function Line() As DalviTra.Despatch_Detail
            ' Takes the first detail row of the despatch, which is the only line for the orders
            ' made here.
            Return New DalviTra.Despatch_Detail(CType(DalviTra.Despatch_Detail.List(Despatch().ID).Rows(0)("ID"), Guid))
        End Function
    End Class

    ''' <summary>Selects the order's despatch (its sales order when so numbered), opens its only line and scans the pallet there, as the user does.</summary>
    Private Shared Function LoadPallet(S As Order, Pallet As DalviTra.Pallet, Optional Position As Integer = 1, Optional Number As Integer = 0) As List(Of String)
        ' The lines window opens the loading window through EDIT. The loading window scans the
        ' pallet and sets the position and saves only if SAVE is enabled after the scan.
        Dim Nested As New Dictionary(Of String, Action(Of Form)) From {
            {"frmPallet_Despatch_Lines", Sub(Lines)
                                             ModalDialogs.Press(Lines, "cmdEdit")
                                             If Not Lines.IsDisposed Then Lines.Close()
                                         End Sub},
            {"frmPallet_Despatch_Pallet", Sub(Loading)
                                              ModalDialogs.Type(Loading, "txtPallet", Pallet.Number.ToString)
                                              ModalDialogs.Press(Loading, "cmdSearch")
                                              ' A refused scan leaves SAVE disabled, and its
                                              ' message is then the one recorded.
                                              If Find(Of Button)(Loading, "cmdSave").Enabled Then
                                                  Find(Of NumericUpDown)(Loading, "numLocation").Value = Position
                                                  ModalDialogs.Press(Loading, "cmdSave")
                                              End If
                                              If Not Loading.IsDisposed AndAlso Loading.Visible Then Loading.Close()
                                          End Sub}}
        Return Run(Function() New Pallet_Movements.frmPallet_Despatch_Header(), Admin(),
                   Sub(Window)
                       Dim Grid As DataGridView = Find(Of DataGridView)(Window, "dgDespatches")
                       ' A nonzero Number picks that row instead, for a sales order listed before
                       ' it has a despatch.
                       Dim Wanted As Integer = If(Number <> 0, Number, S.Despatch().Number)
                       ' Entering this row selects the despatch whose lines EDIT opens.
                       Grid.CurrentCell = Grid.Rows.Cast(Of DataGridViewRow).Single(Function(Row) CInt(Row.Cells("Number").Value) = Wanted).Cells("Status")
                       ModalDialogs.Press(Window, "cmdEdit")
                   End Sub, Nested)
    End Function

    <Fact>
    Public Sub LoadingAPalletPutsItOnTheDespatchLineAtItsPosition()
        ' An order of 25 and a pallet of 25, loaded at position 3.
        Dim S As New Order(25)
        Dim Pallet As DalviTra.Pallet = NewPallet(S.Product, 25)

        Dim Dialogs = LoadPallet(S, Pallet, 3)

        Assert.Empty(Dialogs)
        Dim Loaded As New DalviTra.Despatch_Pallet(Pallet)
        Assert.Equal(S.Line().ID, Loaded.LineID)
        Assert.Equal(3, Loaded.Position)
        ' The line's despatched quantity becomes the pallet's 25.
        Assert.Equal(25D, S.Line().DespatchedQuantity)
        Assert.Contains(String.Format("Pallet loaded onto despatch {0}", S.Despatch().Number), History(Pallet))
    End Sub

    <Fact>
    Public Sub APalletOfAnotherProductOrAlreadyLoadedIsNotLoaded()
        Dim S As New Order(50)
        ' Other is the wrong product. Pallet is the right product but is already saved on the
        ' line, which counts its 10 as despatched.
        Dim Other As DalviTra.Pallet = NewPallet(NewProduct(), 10)
        Dim Pallet As DalviTra.Pallet = NewPallet(S.Product, 10)
        Dim Loaded As New DalviTra.Despatch_Pallet With {.LineID = S.Line().ID, .Pallet = Pallet.ID}
        Loaded.Save(Admin())

        ' Two separate runs, with their messages joined in order.
        Dim Dialogs = LoadPallet(S, Other).Concat(LoadPallet(S, Pallet)).ToList()

        Assert.Equal({"Pallet Error | This pallet is not the product of the despatch line.", "Pallet Error | This pallet is already on a despatch."}, Dialogs)
        Assert.Empty(DalviTra.Despatch_Pallet.List(Nothing, Other.ID).Rows)
        ' Still only the pre-loaded pallet's 10.
        Assert.Equal(10D, S.Line().DespatchedQuantity)
    End Sub

    <Fact>
    Public Sub WithManifestQuestionsOnADespatchOnTheDefaultManifestCannotBeLoaded()
        ' The order's despatch is on the default manifest, so with the setting on, loading is
        ' refused and no other message is shown.
        Dim S As New Order(5)

        Dim Dialogs = WithSetting("AskManifestQuestionsBeforeLoading", "True", Function() LoadPallet(S, NewPallet(S.Product, 5)))

        Assert.Equal({"Cannot Load Pallets | Pallets cannot be loaded onto a despatch that has no manifest or is on the default manifest. Put the despatch on a manifest first."}, Dialogs)
    End Sub

    <Fact>
    Public Sub WithDespatchAutoCreateASalesOrderGetsItsDespatchAsItsPalletIsLoaded()
        ' The order has no despatch yet, so its row is found by the sales order number.
        Dim S As New Order(6, False)
        Dim Pallet As DalviTra.Pallet = NewPallet(S.Product, 6)

        Dim Dialogs = WithSetting("Despatch_Auto_Create", "True", Function() LoadPallet(S, Pallet, 1, S.SalesOrder.Number))

        Assert.Empty(Dialogs)
        ' Loading the pallet must have created the despatch.
        Assert.NotEqual(Guid.Empty, S.Despatch().ID)
        Assert.Equal(S.Line().ID, New DalviTra.Despatch_Pallet(Pallet).LineID)
        Assert.Equal(6D, S.Line().DespatchedQuantity)
    End Sub

    ' ---- Remove from despatch ----

    Private Shared Function Remove(Pallet As DalviTra.Pallet) As List(Of String)
        ' The search alone removes the pallet; there is no SAVE to press.
        Return Run(Function() New Pallet_Movements.frmPallet_Remove_From_Despatch(), Admin(),
                   Sub(Window)
                       ModalDialogs.Type(Window, "txtPallet", Pallet.Number.ToString)
                       ModalDialogs.Press(Window, "cmdSearch")
                   End Sub)
    End Function

    <Fact>
    Public Sub RemovingAPalletFromItsDespatchPutsItBackOnStock()
        Dim S As New Order(8)
        Dim Pallet As DalviTra.Pallet = NewPallet(S.Product, 8)
        ' The pallet is put on the line through the data layer first.
        Dim Loaded As New DalviTra.Despatch_Pallet With {.LineID = S.Line().ID, .Pallet = Pallet.ID}
        Loaded.Save(Admin())

        Dim Dialogs = Remove(Pallet)

        Assert.Equal({"Successful | Pallet Removed"}, Dialogs)
        Assert.Empty(DalviTra.Despatch_Pallet.List(Nothing, Pallet.ID).Rows)
        ' Removal takes the pallet's 8 off the line, leaving 0.
        Assert.Equal(0D, S.Line().DespatchedQuantity)
        Assert.Equal("ONSTOCK", New DalviTra.Status(New DalviTra.Pallet(Pallet.ID).Status).Code)
        Assert.Contains("Pallet has been removed from despatch", History(Pallet))
    End Sub

    <Fact>
    Public Sub APalletNumberWithAFractionRemovesNoPallet()
        Dim S As New Order(8)
        Dim Pallet As DalviTra.Pallet = NewPallet(S.Product, 8)
        Dim Loaded As New DalviTra.Despatch_Pallet With {.LineID = S.Line().ID, .Pallet = Pallet.ID}
        Loaded.Save(Admin())

        Dim Dialogs = Run(Function() New Pallet_Movements.frmPallet_Remove_From_Despatch(), Admin(),
                          Sub(Window)
                              ' A number with a fraction, such as "N.4", must show no message and
                              ' leave the pallet on its despatch.
                              ModalDialogs.Type(Window, "txtPallet", Pallet.Number & ".4")
                              ModalDialogs.Press(Window, "cmdSearch")
                          End Sub)

        Assert.Empty(Dialogs)
        Assert.Single(DalviTra.Despatch_Pallet.List(Nothing, Pallet.ID).Rows)
    End Sub

    <Fact>
    Public Sub APalletNotOnADespatchCannotBeRemoved()
        ' A fresh pallet that was never loaded.
        Dim Dialogs = Remove(NewPallet(NewProduct(), 4))

        Assert.Equal({"Invalid | This pallet is not on a despatch"}, Dialogs)
    End Sub

    ' ---- Supervisor override ----

    Private Shared Function Override(Username As String, Password As String, Reason As String, ByRef Result As DialogResult) As List(Of String)
        ' ByRef parameters cannot be used inside a lambda in Visual Basic, so the result is
        ' captured in Shown and copied to Result after the run.
        Dim Dialogs As New ModalDialogs()
        Dim Shown As DialogResult
        Dialogs.Run(Function() New Pallet_Movements.frmPallet_Despatch_Supervisor_Override(),
                    Sub(Window)
                        ModalDialogs.Type(Window, "txtUserName", Username)
                        ModalDialogs.Type(Window, "txtPassword", Password)
                        ModalDialogs.Type(Window, "txtReason", Reason)
                        ModalDialogs.Press(Window, "cmdAuthorise")
                        ' When authorising was refused and left the window open, CANCEL closes it
                        ' so the run can end.
                        If Not Window.IsDisposed AndAlso Window.Visible Then ModalDialogs.Press(Window, "cmdCancel")
                    End Sub,
                    Sub(Window)
                        ' The form disposes itself when closed, which Mono's ShowDialog reports on return.
                        Try
                            ' The process and event strings passed here are what the override log
                            ' records.
                            Window.ShowDialog("Despatch No 7", "Despatch Positive Release Override")
                        Catch ex As ObjectDisposedException
                        End Try
                        ' Read after the form has closed, whether or not it disposed itself.
                        Shown = Window.DialogResult
                    End Sub)
        Result = Shown
        Return Dialogs.Dialogs
    End Function

    <Fact>
    Public Sub ASupervisorOverrideIsLoggedWithItsReason()
        Dim Reason As String = "Checked by hand " & Unique()
        Dim Result As DialogResult

        ' The admin's own login authorises the override.
        Dim Dialogs = Override(TestDatabase.AdminUsername, TestDatabase.AdminPassword, Reason, Result)

        Assert.Empty(Dialogs)
        ' Yes marks an authorised override.
        Assert.Equal(DialogResult.Yes, Result)
        ' The log row matching the unique reason, the process and the admin must carry the given
        ' event.
        Assert.Equal("Despatch Positive Release Override", CStr(Sql("SELECT Event FROM tblOVERRIDE_LOG WHERE Reason = @p0 AND Process = 'Despatch No 7' AND LoggedBy = @p1", Reason, Admin().ID)))
    End Sub

    <Fact>
    Public Sub AnOverrideNeedsAReasonAndTheRightPassword()
        Dim Result As DialogResult

        ' A reason of a single space counts as no reason.
        Dim NoReason = Override(TestDatabase.AdminUsername, TestDatabase.AdminPassword, " ", Result)
        Assert.Equal(DialogResult.No, Result)
        ' Result is overwritten here, so the last check is of the bad-password run.
        Dim BadPassword = Override(TestDatabase.AdminUsername, "wrong", "Reason", Result)

        Assert.Equal({" | Please enter a reason for the override"}, NoReason)
        Assert.Equal({" | Username or Password is incorrect"}, BadPassword)
        Assert.Equal(DialogResult.No, Result)
    End Sub

    ' ---- Roles ----

    <Fact>
    Public Sub ThePalletListRefusesNoUserOrAUserWithoutItsRole()
        ' Makes a new user holding only the Sales role.
        Dim Username As String = "Sales." & Unique()
        Dim ID As Guid = CType(Sql("INSERT INTO tblUSERS (Username, Name) VALUES (@p0, 'Sales Clerk') RETURNING ID", Username), Guid)
        Sql("INSERT INTO tblUSER_ROLES (""user"", Role) SELECT @p0, ID FROM tblROLES WHERE Role = 'Sales'", ID)
        Dim Clerk As New DalviTra.User(Username)

        Dim Denied As String = "Access Denied | " & DalviTra.Template.TemplateValue("Application_Access_Denied")

        ' The driver does nothing because the refused screen closes itself, and only the first
        ' message is checked.
        Assert.Equal(Denied, Run(Function() New Pallet_Movements.frmPallets(), Clerk, Sub(Window) Return).First)
        ' Opening with no user at all must give the invalid start-up message.
        Assert.Equal("Invalid start up | " & DalviTra.Template.TemplateValue("Application_Invalid_StartUp"),
                     Run(Function() New Pallet_Movements.frmPallets(), Nothing, Sub(Window) Return).First)
    End Sub
End Class
