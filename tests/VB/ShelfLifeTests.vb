' These tests open the shelf life screens on their own UI thread and drive them. They then check
' three things: what the screens show, which other windows pop up, and which rows reach the
' database. Each test builds fresh data, usually a Stock whose codes are unique. It opens the
' check screen through OnCheck, which hands the form to ShelfLifeDialogs.Run. Run shows the form
' and runs the test's drive action once the form is shown. A timer records every other window and
' passes it to the next queued answer. Answers must be queued before the screen opens, because
' they are used in the order the windows appear. Tests that change a setting or a shared table put
' it back in a Finally block.
Imports System.Data.SqlClient
Imports DalviTra

''' <summary>
''' Jobs of 014_ShelfLife. The list (frmShelf_Life) is licensed and no licence is installed, so it
''' refuses; the check screen is opened as the list opens it (ShowDialog(owner, user, pallet /
''' production order / check ID)), the required headers screen as the start opens it (Show(user)).
''' </summary>
Public Class ShelfLifeTests

    ''' <summary>
    ''' Each test gets a new instance, so the connection and the seeding run before every test. ON
    ''' CONFLICT DO NOTHING lets the inserts repeat without error once the rows exist.
    ''' </summary>
    Public Sub New()
        TestDatabase.Connect()
        ' Fixed lists no screen enters: the sample weight types and the failure comments.
        Query("INSERT INTO tblCONTROL_DATA (Application, Value, Display) VALUES ('Shelf_Life_Samples_Type', 'START', 'Start'), " &
              "('Shelf_Life_Samples_Type', 'END', 'End'), ('Shelf_Life_Failure_Comment', 'MOULD', 'Mould') ON CONFLICT DO NOTHING")
        Query("INSERT INTO tblSHELF_LIFE_REQUIRED_HEADER (Header) VALUES ('Brix'), ('Comments'), ('Weight') ON CONFLICT DO NOTHING")
    End Sub

    Private Shared Function Admin() As User
        Return New User(TestDatabase.AdminUsername)
    End Function

    Private Shared Function Query(Sql As String, ParamArray Values() As Object) As DataTable
        Using Connection As New SqlConnection(Database_Connection.ConnectionString)
            Using Command As New SqlCommand(Sql, Connection)
                For i As Integer = 0 To Values.Length - 1
                    ' The same value can be used more than once in the SQL, because a name like
                    ' @p0 can appear several times, as the product group insert does.
                    Command.Parameters.AddWithValue("@p" & i, Values(i))
                Next
                Connection.Open()
                Dim Table As New DataTable()
                ' Load reads the whole result before the connection closes, so the returned table
                ' stays usable after the Using blocks end.
                Table.Load(Command.ExecuteReader())
                Return Table
            End Using
        End Using
    End Function

    ''' <summary>
    ''' The SQL must be an INSERT with no RETURNING clause of its own, since one is appended here.
    ''' The first column of the first row is taken as the new ID.
    ''' </summary>
    Private Shared Function NewID(Sql As String, ParamArray Values() As Object) As Guid
        Return CType(Query(Sql & " RETURNING ID", Values).Rows(0)(0), Guid)
    End Function

    ''' <summary>A pallet of a new product, and a variety of its group.</summary>
    Private Class Stock
        ''' <summary>
        ''' The fields initialise in the order written, so Code exists before Group, Group before
        ''' Product and Variety, and all of them before the constructor body saves the pallet. Eight
        ''' upper-case hex characters keep codes from clashing between tests that share the
        ''' database.
        ''' </summary>
        Public ReadOnly Code As String = Guid.NewGuid.ToString("N").Substring(0, 8).ToUpper
        Public ReadOnly Group As Guid = NewID("INSERT INTO tblPRODUCT_GROUP (GroupCode, Name) VALUES (@p0, @p0)", Code)
        Public ReadOnly Product As Guid = NewID("INSERT INTO tblPRODUCT (ProductCode, Name, ProductGroup, LastModifiedBy) VALUES (@p0, @p1, @p2, @p3)",
                                                Code, "Strawberries " & Code, Group, Admin().ID)
        Public ReadOnly Variety As Guid = NewID("INSERT INTO tblVARIETY (Code, Name, ProductGroup) VALUES (@p0, @p1, @p2)", Code, "Elsanta " & Code, Group)
        Public ReadOnly Pallet As Pallet

        ''' <summary>
        ''' With OfVariety False the pallet gets Guid.Empty as its variety.
        ''' CheckWithoutAVarietyIsNotSaved uses this to reach the missing variety message.
        ''' </summary>
        Public Sub New(Optional OfVariety As Boolean = True)
            ' The pallet starts with 40 of 40 in stock, in the ONSTOCK pallet status, so the check
            ' screen accepts it as a live pallet.
            Pallet = New Pallet With {.Product = Product, .OriginalQuanity = 40, .CurrentQuantity = 40, .Variety = If(OfVariety, Variety, Guid.Empty),
                                      .Status = New Status("ONSTOCK", "PALLET").ID}
            Pallet.Save(Admin())
        End Sub
    End Class

    ''' <summary>
    ''' Returns Nothing when no check was saved for the pallet. Tests assert Nothing to prove a
    ''' refused save wrote no row.
    ''' </summary>
    Private Shared Function CheckOf(Pallet As Pallet) As DataRow
        Dim Rows As DataTable = Query("SELECT * FROM tblSHELF_LIFE_HEADER WHERE Pallet = @p0", Pallet.ID)
        Return If(Rows.Rows.Count = 0, Nothing, Rows.Rows(0))
    End Function

    ''' <summary>
    ''' The search covers nested containers. Single throws when the name matches no control or
    ''' several, and DirectCast throws when the type is wrong, so a renamed control fails the test
    ''' at once.
    ''' </summary>
    Private Shared Function Find(Of T As Control)(Window As Form, Name As String) As T
        Return DirectCast(Window.Controls.Find(Name, True).Single(), T)
    End Function

    ''' <summary>
    ''' The day controls are named numDays_1, numDays_2 and so on. For example, Day 4 with Value 2
    ''' sets numDays_4 to 2.
    ''' </summary>
    Private Shared Sub Score(Window As Form, Day As Integer, Value As Integer)
        Find(Of NumericUpDown)(Window, "numDays_" & Day).Value = Value
    End Sub

    ''' <summary>Opens the check screen as frmShelf_Life does and drives it; returns its result.</summary>
    Private Shared Function OnCheck(Dialogs As ShelfLifeDialogs, Open As Func(Of Global.Shelf_Life.frmShelf_Life_Check, Form, DialogResult),
                                    Drive As Action(Of Form)) As DialogResult
        ' Result is set inside the show callback on the UI thread. It is read only after Run has
        ' joined that thread.
        Dim Result As DialogResult
        Dialogs.Run(Function() New Global.Shelf_Life.frmShelf_Life_Check(),
                    Sub(Window)
                        ' If the drive action leaves the window open without choosing a result, it
                        ' is closed here. ShowDialog then returns and the UI thread can end. A
                        ' Save that sets a result has already ended the dialog.
                        Drive(Window)
                        If Not Window.IsDisposed AndAlso Window.Visible AndAlso Window.DialogResult = DialogResult.None Then Window.Close()
                    End Sub,
                    Sub(Window) Result = Open(Window, New Form()))
        Return Result
    End Function

    Private Shared Function ForPallet(Pallet As Pallet) As Func(Of Global.Shelf_Life.frmShelf_Life_Check, Form, DialogResult)
        ' Admin() is called each time the screen opens, so every opening gets a new User for the
        ' admin account.
        Return Function(Window, Owner) Window.ShowDialog(Owner, Admin(), Pallet)
    End Function

    ''' <summary>Scores a check: green on day 1, red on day 2 (a fail), with its comment.</summary>
    Private Shared Sub ScoreAFail(Window As Form)
        ' With these scores the screen reports day 2 as the day of fail. The tests below rely on
        ' this for the fail-only controls such as the failure comment.
        Score(Window, 1, 1)
        Score(Window, 2, 3)
        ' Index 0 is the first failure comment loaded. With only the MOULD row seeded, that is the
        ' Mould comment the later asserts expect.
        Find(Of ComboBox)(Window, "cboFailureComment").SelectedIndex = 0
    End Sub

    <Fact>
    Public Sub ListRefusesWithoutALicence()
        ' The list form refuses in Show. The refusal message box is the only window the timer
        ' records, and the drive closes the list if it is still open.
        Dim Dialogs As New ShelfLifeDialogs()
        Dialogs.Run(Function() New Global.Shelf_Life.frmShelf_Life(),
                    Sub(Window) If Not Window.IsDisposed Then Window.Close(),
                    Sub(Window)
                        Window.Show(Admin())
                        ' Application.Run is reached only when Show has not already disposed the
                        ' window, so a refusal does not leave a message loop waiting on a dead
                        ' form.
                        If Not Window.IsDisposed Then Application.Run(New ApplicationContext(Window))
                    End Sub)

        ' The caption and the module's not-licensed message are joined by Describe with " | ".
        Assert.Equal({"License | " & PritaRia.Licensed_Modules.Not_Licensed_Module_Message}, Dialogs.Dialogs)
    End Sub

    <Fact>
    Public Sub NewCheckOfAPalletIsScoredAndSaved()
        Dim Stock As New Stock()
        Dim Shown As New List(Of String)
        Dim Dialogs As New ShelfLifeDialogs()
        Dim Result As DialogResult = OnCheck(Dialogs, ForPallet(Stock.Pallet),
            Sub(Window)
                Shown.Add(Find(Of Label)(Window, "lblPalletNumber").Text)
                Shown.Add(Find(Of Label)(Window, "lblPalletProduct").Text)
                ScoreAFail(Window)
                ' Scoring day 4 with 2 after the fail on day 2 moves days on shelf life to 4 and
                ' leaves the day of fail at 2. Day 3, left untouched, is saved empty.
                Score(Window, 4, 2)
                Shown.Add(Find(Of Label)(Window, "lblCheck_DaysOnShelfLife").Text)
                Shown.Add(Find(Of Label)(Window, "lblResults_DayOfFail").Text)
                ' The failure comment box is visible because the check now has a fail.
                Shown.Add(Find(Of ComboBox)(Window, "cboFailureComment").Visible.ToString)
                ModalDialogs.Press(Window, "cmdSave")
            End Sub)

        Assert.Empty(Dialogs.Dialogs)
        Assert.Equal(DialogResult.OK, Result)
        Assert.Equal({Stock.Pallet.Number.ToString, "Strawberries " & Stock.Code, "4", "2", "True"}, Shown)
        Dim Check As DataRow = CheckOf(Stock.Pallet)
        ' Day3 may come back as DBNull. It is mapped to 0 so that all four days compare in a
        ' single assert.
        Assert.Equal({1, 3, 0, 2}, {Check("Day1"), Check("Day2"), If(IsDBNull(Check("Day3")), 0, Check("Day3")), Check("Day4")})
        Assert.Equal(2, CInt(Check("DayOfShelfLifeFail")))
        Assert.Equal(4, CInt(Check("DaysOnShelfLife")))
        Assert.Equal("Mould", CStr(Check("FailureComment")))
        ' The check takes its variety from the pallet, which Stock gave its own variety.
        Assert.Equal(Stock.Variety, CType(Check("Variety"), Guid))
        Assert.True(CBool(Check("Active")))
    End Sub

    <Fact>
    Public Sub NewCheckOfAProductionOrderIsSaved()
        Dim Stock As New Stock()
        ' A production order needs its own row with a status, quantity, date and variety. The
        ' screen is then opened by the order's Number, which the next query reads back, not by its
        ' ID.
        Dim Order As Guid = NewID("INSERT INTO tblPRODUCTION_ORDER (Product, Status, RequiredQty, RequiredDate, Variety, CreatedBy, ModifiedBy) VALUES (@p0, @p1, 100, now(), @p2, @p3, @p3)",
                                  Stock.Product, New Status("NEW", "ProductionOrder").ID, Stock.Variety, Admin().ID)
        Dim Number As Integer = CInt(Query("SELECT Number FROM tblPRODUCTION_ORDER WHERE ID = @p0", Order).Rows(0)(0))
        Dim Shown As String = Nothing
        Dim Dialogs As New ShelfLifeDialogs()
        Dim Result As DialogResult = OnCheck(Dialogs, Function(Window, Owner) Window.ShowDialog(Owner, Admin(), New DalviTra.Production_Order(Number)),
            Sub(Window)
                ' For an order, the group box caption and the number label together read
                ' "Production Order" and the order number.
                Shown = Find(Of GroupBox)(Window, "grpPalletOrProductionOrder").Text & " " & Find(Of Label)(Window, "lblPalletNumber").Text
                Score(Window, 1, 1)
                ModalDialogs.Press(Window, "cmdSave")
            End Sub)

        Assert.Empty(Dialogs.Dialogs)
        Assert.Equal(DialogResult.OK, Result)
        Assert.Equal("Production Order " & Number, Shown)
        ' The saved check's variety comes from the production order.
        Assert.Equal(Stock.Variety, CType(Query("SELECT Variety FROM tblSHELF_LIFE_HEADER WHERE ProductionOrder = @p0", Order).Rows(0)(0), Guid))
    End Sub

    <Fact>
    Public Sub SavedCheckIsOpenedAndUpdated()
        Dim Stock As New Stock()
        ' The first opening saves a check with day 1 scored 1, day 2 scored 3 and the Mould
        ' comment. The second opening loads that check by its ID.
        OnCheck(New ShelfLifeDialogs(), ForPallet(Stock.Pallet),
                Sub(Window)
                    ScoreAFail(Window)
                    ModalDialogs.Press(Window, "cmdSave")
                End Sub)
        Dim ID As Guid = CType(CheckOf(Stock.Pallet)("ID"), Guid)
        Dim Shown As New List(Of String)
        Dim Dialogs As New ShelfLifeDialogs()
        Dim Result As DialogResult = OnCheck(Dialogs, Function(Window, Owner) Window.ShowDialog(Owner, Admin(), ID),
            Sub(Window)
                Shown.Add(Find(Of Label)(Window, "lblCheck_Number").Text)
                ' The reopened screen shows the saved day 2 score of 3 and the saved comment,
                ' which proves the loaded values reached the controls.
                Shown.Add(Find(Of NumericUpDown)(Window, "numDays_2").Value.ToString)
                Shown.Add(Find(Of ComboBox)(Window, "cboFailureComment").Text)
                ' Adding day 3 makes it the last scored day, so days on shelf life becomes 3. The
                ' texture text is saved to the Texture column.
                Score(Window, 3, 3)
                ModalDialogs.Type(Window, "txtResults_TextureQuality", "Soft")
                ModalDialogs.Press(Window, "cmdSave")
            End Sub)

        Assert.Empty(Dialogs.Dialogs)
        Assert.Equal(DialogResult.OK, Result)
        Dim Check As DataRow = CheckOf(Stock.Pallet)
        Assert.Equal({Check("Number").ToString, "3", "Mould"}, Shown)
        Assert.Equal(3, CInt(Check("Day3")))
        Assert.Equal("Soft", CStr(Check("Texture")))
        Assert.Equal(3, CInt(Check("DaysOnShelfLife")))
    End Sub

    <Fact>
    Public Sub StartWeightsAreSavedAndAveraged()
        Dim Stock As New Stock()
        OnCheck(New ShelfLifeDialogs(), ForPallet(Stock.Pallet),
                Sub(Window)
                    ScoreAFail(Window)
                    ModalDialogs.Press(Window, "cmdSave")
                End Sub)
        Dim ID As Guid = CType(CheckOf(Stock.Pallet)("ID"), Guid)
        Dim Shown As New List(Of String)
        Dim Dialogs As New ShelfLifeDialogs()
        ' This answer is queued before the check opens, so it is used by the first window the
        ' timer sees after the check form itself: the weights window that cmdWeights opens.
        Dialogs.Answers.Enqueue(
            Sub(Weights)
                ModalDialogs.Press(Weights, "cmdAdd")
                ModalDialogs.Press(Weights, "cmdAdd")
                Dim Grid As DataGridView = Find(Of DataGridView)(Weights, "dgvWeights")
                ' The weights are written through the bound DataRowView, not typed into cells. The
                ' values go straight into the grid's data table.
                CType(Grid.Rows(0).DataBoundItem, DataRowView)("Weight") = 250D
                CType(Grid.Rows(1).DataBoundItem, DataRowView)("Weight") = 240D
                ModalDialogs.Press(Weights, "cmdSave")
            End Sub)
        ' The drive does not save the check. OnCheck closes it afterwards, and the samples are
        ' saved by the weights window's own Save.
        OnCheck(Dialogs, Function(Window, Owner) Window.ShowDialog(Owner, Admin(), ID),
                Sub(Window)
                    ModalDialogs.Press(Window, "cmdWeights")
                    Shown.Add(Find(Of Label)(Window, "lblWeights").Text)
                    Shown.Add(Find(Of NumericUpDown)(Window, "numCheck_QuantitySamples").Value.ToString)
                End Sub)

        ' Only the weights window was recorded, because the check form is in Seen from the start.
        Assert.Equal({"Shelf Lift  Weights"}, Dialogs.Dialogs)
        ' The label shows the mean of the saved weights to two decimals: (250 + 240) / 2 = 245.
        ' The sample count is 2.
        Assert.Equal({(245D).ToString("N2"), "2"}, Shown)
        Dim Samples As DataTable = Query("SELECT SampleNumber, Weight FROM tblSHELF_LIFE_SAMPLES WHERE ShelfLifeHeader = @p0 ORDER BY SampleNumber", ID)
        Assert.Equal({1, 2}, Samples.Rows.Cast(Of DataRow).Select(Function(Row) CInt(Row(0))))
        Assert.Equal({250D, 240D}, Samples.Rows.Cast(Of DataRow).Select(Function(Row) CDec(Row(1))))
    End Sub

    <Fact>
    Public Sub ASampleAddedAfterAGapInTheNumbersGetsANewNumber()
        Dim Stock As New Stock()
        OnCheck(New ShelfLifeDialogs(), ForPallet(Stock.Pallet),
                Sub(Window)
                    ScoreAFail(Window)
                    ModalDialogs.Press(Window, "cmdSave")
                End Sub)
        Dim ID As Guid = CType(CheckOf(Stock.Pallet)("ID"), Guid)
        Dim Dialogs As New ShelfLifeDialogs()
        ' Three samples, the second left without a weight (not saved), then one more added.
        For Each Weights As Decimal?() In {New Decimal?() {250D, Nothing, 240D}, New Decimal?() {230D}}
            ' Each queued action keeps its own reference to one array, so the first window gets
            ' the three samples and the second gets the one.
            Dim Given As Decimal?() = Weights
            Dialogs.Answers.Enqueue(
                Sub(Window)
                    Dim Table As DataTable = CType(Find(Of DataGridView)(Window, "dgvWeights").DataSource, DataView).Table
                    For Each Weight As Decimal? In Given
                        ModalDialogs.Press(Window, "cmdAdd")
                        ' A weight goes on the newest row only. The middle sample of the first
                        ' array stays empty.
                        If Weight.HasValue Then Table.Rows(Table.Rows.Count - 1)("Weight") = Weight.Value
                    Next
                    ModalDialogs.Press(Window, "cmdSave")
                End Sub)
        Next
        OnCheck(Dialogs, Function(Window, Owner) Window.ShowDialog(Owner, Admin(), ID),
                Sub(Window)
                    ' Pressing cmdWeights twice opens the weights window twice, and each opening
                    ' takes the next queued answer.
                    ModalDialogs.Press(Window, "cmdWeights")
                    ModalDialogs.Press(Window, "cmdWeights")
                End Sub)

        Dim Samples As DataTable = Query("SELECT SampleNumber FROM tblSHELF_LIFE_SAMPLES WHERE ShelfLifeHeader = @p0 ORDER BY SampleNumber", ID)
        ' Sample 2 had no weight and was not stored. The later sample got 4, not 2, so numbering
        ' continues after the last number given rather than filling the gap.
        Assert.Equal({1, 3, 4}, Samples.Rows.Cast(Of DataRow).Select(Function(Row) CInt(Row(0))))
    End Sub

    <Fact>
    Public Sub SavedCheckWithPreShelfLifeDaysOpensWithoutAnError()
        Dim Stock As New Stock()
        OnCheck(New ShelfLifeDialogs(), ForPallet(Stock.Pallet),
                Sub(Window)
                    ScoreAFail(Window)
                    ModalDialogs.Press(Window, "cmdSave")
                End Sub)
        Dim ID As Guid = CType(CheckOf(Stock.Pallet)("ID"), Guid)
        ' This sets the pre shelf life days straight in the table, since the screen does not enter
        ' them. The test then checks that the screen opens with them set.
        Query("UPDATE tblSHELF_LIFE_HEADER SET PreShelfLifeDays = 2 WHERE ID = @p0", ID)
        Dim Total As String = Nothing
        Dim Dialogs As New ShelfLifeDialogs()
        OnCheck(Dialogs, Function(Window, Owner) Window.ShowDialog(Owner, Admin(), ID),
                Sub(Window) Total = Find(Of Label)(Window, "lblCheck_TotalDays").Text)

        Assert.Empty(Dialogs.Dialogs)
        ' The total of 4 is the 2 pre shelf life days plus the 2 days scored on shelf life.
        Assert.Equal("4", Total)
    End Sub

    <Fact>
    Public Sub DayPhotoIsSavedWithANewCheck()
        Dim Stock As New Stock()
        ' The picture file is named with the stock's code, so parallel or repeated runs do not
        ' share a file. It is deleted once the check is saved.
        Dim File As String = IO.Path.Combine(IO.Path.GetTempPath(), "shelf_life_" & Stock.Code & ".png")
        Using Picture As New Bitmap(800, 600)
            Picture.Save(File, Imaging.ImageFormat.Png)
        End Using
        Dim Dialogs As New ShelfLifeDialogs()
        ' The day's photo is taken from a file: the file dialog picks it, SAVE keeps it.
        Dialogs.Answers.Enqueue(Sub(Photo)
                                    ' Pressing cmdImageFromFile opens the file dialog modally from
                                    ' inside this answer. The timer keeps ticking during that
                                    ' dialog and hands it to the second answer. Once a file is
                                    ' chosen, control returns here and cmdSave runs.
                                    ModalDialogs.Press(Photo, "cmdImageFromFile")
                                    ModalDialogs.Press(Photo, "cmdSave")
                                End Sub)
        Dialogs.Answers.Enqueue(Sub(Files) ShelfLifeDialogs.ChooseFile(Files, File))
        OnCheck(Dialogs, ForPallet(Stock.Pallet),
                Sub(Window)
                    ScoreAFail(Window)
                    ModalDialogs.Press(Window, "cmdDay2_Image")
                    ModalDialogs.Press(Window, "cmdSave")
                End Sub)
        IO.File.Delete(File)

        ' Two windows are recorded: the photo window and the file dialog.
        Assert.Equal(2, Dialogs.Dialogs.Count)
        Dim Images As DataTable = Query("SELECT Day, BinaryData FROM tblSHELF_LIFE_DAY_IMAGE WHERE Header = @p0", CheckOf(Stock.Pallet)("ID"))
        ' Single throws unless exactly one image row exists. That row's day is 2, from the
        ' cmdDay2_Image button.
        Assert.Equal(2, CInt(Images.Rows.Cast(Of DataRow).Single()(0)))
        Dim Jpeg As Byte() = CType(Images.Rows(0)(1), Byte())
        Assert.Equal({&HFF, &HD8}, Jpeg.Take(2).Select(Function(B) CInt(B)))
        ' The first two bytes and the width of 500 show the stored image is not the 800 by 600
        ' file as chosen. The save re-encodes and scales it.
        Assert.Equal(500, Image.FromStream(New IO.MemoryStream(Jpeg)).Width)
    End Sub

    <Fact>
    Public Sub DayPhotoIsReadWithoutLeavingOpenOrClosingTheSharedConnection()
        ' The day image class reads through the shared connection set here. The test checks it
        ' leaves that connection in whatever state it found it.
        Dim Connection As New SqlConnection(Database_Connection.ConnectionString)
        Database_Connection.SQLConnection = Connection
        ' A random header has no image, so each load finds nothing. Only the connection state is
        ' under test.
        Dim NoPhoto As New Shelf_Life_Day_Image(Guid.NewGuid(), 1)
        Dim AfterClosed As ConnectionState = Connection.State
        Connection.Open()
        NoPhoto = New Shelf_Life_Day_Image(Guid.NewGuid(), 1)
        Dim AfterOpen As ConnectionState = Connection.State
        Connection.Close()

        Assert.Equal(ConnectionState.Closed, AfterClosed)
        Assert.Equal(ConnectionState.Open, AfterOpen)
    End Sub

    <Fact>
    Public Sub DayImageSavedWithoutAPhotoIsLoadedWithNone()
        ' A header row is inserted straight into the table with only the columns this test needs.
        ' No screen is involved.
        Dim Header As Guid = NewID("INSERT INTO tblSHELF_LIFE_HEADER (LoggedBy, DisplayUntilDate, PerformChecksUntil) VALUES (@p0, now(), now())", Admin().ID)
        ' Saving with no BinaryData still writes a row for day 3.
        Call New Shelf_Life_Day_Image With {.Header = Header, .Day = 3}.Save()

        Dim Loaded As New Shelf_Life_Day_Image(Header, 3)

        ' The load finds the row, so the ID is set, and it gives back Nothing for the missing
        ' photo.
        Assert.NotEqual(Guid.Empty, Loaded.ID)
        Assert.Null(Loaded.BinaryData)
    End Sub

    <Fact>
    Public Sub DayZeroSettingNumbersTheDaysFromZero()
        Dim Stock As New Stock()
        Dim Shown As New List(Of String)
        ' The setting is removed in Finally, so a failed assert cannot leave day-zero numbering on
        ' for other tests.
        Query("INSERT INTO tblSETTINGS (Setting, Value) VALUES ('QA_ShelfLifeDay0', 'TRUE')")
        Try
            OnCheck(New ShelfLifeDialogs(), ForPallet(Stock.Pallet),
                    Sub(Window)
                        ScoreAFail(Window)
                        Shown.Add(Find(Of Button)(Window, "cmdDay1_Image").Text)
                        Shown.Add(Find(Of Label)(Window, "lbl02_Day1").Text)
                        Shown.Add(Find(Of Label)(Window, "lblResults_DayOfFail").Text)
                    End Sub)
        Finally
            Query("DELETE FROM tblSETTINGS WHERE Setting = 'QA_ShelfLifeDay0'")
        End Try

        ' With day zero on, the first day is labelled Day0. The fail scored on the second day is
        ' shown as day 1, one less than the 2 shown without the setting.
        Assert.Equal({"Day0", "Day0", "1"}, Shown)
    End Sub

    <Fact>
    Public Sub ForecastFailDayIsHighlightedWithItsDate()
        Dim Stock As New Stock()
        ' The forecast row is tied to this test's new product group, so it affects only this
        ' stock. It says the group fails on day 5.
        Query("INSERT INTO tblSHELF_LIFE_FORECAST_TEMPERATURE (ProductGroup, TemperatureFrom, TemperatureTo, ForecastDay) VALUES (@p0, -50, 50, 5)", Stock.Group)
        Dim Shown As New List(Of String)
        Query("INSERT INTO tblSETTINGS (Setting, Value) VALUES ('EnviromentalSensor_History_Checks', 'TRUE')")
        Try
            OnCheck(New ShelfLifeDialogs(), ForPallet(Stock.Pallet),
                    Sub(Window)
                        Shown.Add(Find(Of Panel)(Window, "pnlDay5").BackColor.Name)
                        Shown.Add(Find(Of Panel)(Window, "pnlDay4").BackColor.Name)
                        Dim Alert As Common_Tasks.Controls.MainMenuButton = Find(Of Common_Tasks.Controls.MainMenuButton)(Window, "btnExpiryDateAlert")
                        Shown.Add(Alert.Visible.ToString)
                        Shown.Add(Alert.TitleText)
                    End Sub)
        Finally
            Query("DELETE FROM tblSETTINGS WHERE Setting = 'EnviromentalSensor_History_Checks'")
        End Try

        ' Day 5 is highlighted and day 4 keeps the default Control colour. The alert button shows
        ' today's date plus 5 days, in the short date format of the current culture.
        Assert.Equal({"PaleVioletRed", "Control", "True", String.Format("Expiry Forecast Date {0} (5 days)", Now.Date.AddDays(5).ToShortDateString)}, Shown)
    End Sub

    <Fact>
    Public Sub TraceOpensThePalletsTrace()
        Dim Stock As New Stock()
        Dim Traced As String = Nothing
        Dim Dialogs As New ShelfLifeDialogs()
        ' This answer reads the pallet the trace screen was given, then closes it so the check
        ' screen can be closed in turn.
        Dialogs.Answers.Enqueue(Sub(Trace)
                                    Traced = Find(Of TextBox)(Trace, "txtPallet").Text
                                    Trace.Close()
                                End Sub)
        OnCheck(Dialogs, ForPallet(Stock.Pallet), Sub(Window) ModalDialogs.Press(Window, "cmdTracePallet"))

        ' The trace window is the first one recorded. Its caption and text, as Describe joins
        ' them, are compared whole.
        Assert.Equal("Traceability || QA | Traceability | Traceability", Dialogs.Dialogs(0))
        Assert.Equal(Stock.Pallet.Number.ToString, Traced)
    End Sub

    <Fact>
    Public Sub CheckWithoutAVarietyIsNotSaved()
        ' This pallet is saved with no variety, so the check has none to take.
        Dim Stock As New Stock(OfVariety:=False)
        Dim Dialogs As New ShelfLifeDialogs()
        OnCheck(Dialogs, ForPallet(Stock.Pallet),
                Sub(Window)
                    ScoreAFail(Window)
                    ModalDialogs.Press(Window, "cmdSave")
                End Sub)

        Assert.Equal({"Missing Mandatory Fields | No variety selected"}, Dialogs.Dialogs)
        Assert.Null(CheckOf(Stock.Pallet))
    End Sub

    <Fact>
    Public Sub FailWithoutAFailureCommentIsNotSaved()
        Dim Stock As New Stock()
        Dim Dialogs As New ShelfLifeDialogs()
        OnCheck(Dialogs, ForPallet(Stock.Pallet),
                Sub(Window)
                    ScoreAFail(Window)
                    ' ScoreAFail chooses a comment, so it is cleared again here to reach the
                    ' missing comment refusal.
                    Find(Of ComboBox)(Window, "cboFailureComment").SelectedIndex = -1
                    ModalDialogs.Press(Window, "cmdSave")
                End Sub)

        Assert.Equal({"Failure Comments | To save these Shelf Life Checks results in a fail you need to populate the failure comments"}, Dialogs.Dialogs)
        Assert.Null(CheckOf(Stock.Pallet))
    End Sub

    <Fact>
    Public Sub SecondCheckOfAPalletIsRefused()
        Dim Stock As New Stock()
        ' The same actions are used for both openings. The only difference is that a check for the
        ' pallet exists by the second one.
        Dim Save As Action(Of Form) = Sub(Window)
                                          ScoreAFail(Window)
                                          ModalDialogs.Press(Window, "cmdSave")
                                      End Sub
        OnCheck(New ShelfLifeDialogs(), ForPallet(Stock.Pallet), Save)
        Dim Dialogs As New ShelfLifeDialogs()
        OnCheck(Dialogs, ForPallet(Stock.Pallet), Save)

        Assert.Equal({"Shelf Life Check Exists | A Shelf Life Check with the details you entered already exists"}, Dialogs.Dialogs)
        ' After the refusal, exactly one header row exists for the pallet.
        Assert.Single(Query("SELECT ID FROM tblSHELF_LIFE_HEADER WHERE Pallet = @p0", Stock.Pallet.ID).Rows)
    End Sub

    <Fact>
    Public Sub CompletingACheckNeedsASignature()
        Dim Stock As New Stock()
        Dim Dialogs As New ShelfLifeDialogs()
        OnCheck(Dialogs, ForPallet(Stock.Pallet),
                Sub(Window)
                    ScoreAFail(Window)
                    ' Clearing Active turns the save into one that needs a signature, and with no
                    ' signature given the save is refused.
                    Find(Of CheckBox)(Window, "chkCheck_Active").Checked = False
                    ModalDialogs.Press(Window, "cmdSave")
                End Sub)

        Assert.Equal({"No Signature | No Signature"}, Dialogs.Dialogs)
        Assert.Null(CheckOf(Stock.Pallet))
    End Sub

    <Fact>
    Public Sub UserWithoutAdminOrQACannotSaveACheck()
        Dim Username As String = "Sales." & Guid.NewGuid.ToString("N").Substring(0, 6)
        Dim UserID As Guid = NewID("INSERT INTO tblUSERS (Username, Name) VALUES (@p0, 'Sales Clerk')", Username)
        ' The quoted column name keeps user from being read as the SQL keyword. The SELECT gives
        ' the new user the Sales role only if a role row with that name exists.
        Query("INSERT INTO tblUSER_ROLES (""user"", Role) SELECT @p0, ID FROM tblROLES WHERE Role = 'Sales'", UserID)
        Dim Stock As New Stock()
        Dim Dialogs As New ShelfLifeDialogs()
        ' The screen opens for the new user instead of the admin, and the save checks that user's
        ' roles.
        OnCheck(Dialogs, Function(Window, Owner) Window.ShowDialog(Owner, New User(Username), Stock.Pallet),
                Sub(Window)
                    ScoreAFail(Window)
                    ModalDialogs.Press(Window, "cmdSave")
                End Sub)

        Assert.Equal({"Not in role | To save this record you need to be in one of the following roles: Admin, QA"}, Dialogs.Dialogs)
        Assert.Null(CheckOf(Stock.Pallet))
    End Sub

    <Fact>
    Public Sub MandatoryHeaderIsSetAndThenRequired()
        Dim Dialogs As New ShelfLifeDialogs()
        Try
            Dialogs.Run(Function() New Global.Shelf_Life.frmShelf_Life_Required_Headers(),
                        Sub(Window)
                            ' Brix is found by the Header cell's text, so row order does not
                            ' matter.
                            For Each Row As DataGridViewRow In Find(Of DataGridView)(Window, "dgHeaders").Rows
                                If CStr(Row.Cells("Header").Value) = "Brix" Then
                                    Dim Item As DataRowView = CType(Row.DataBoundItem, DataRowView)
                                    Item("Mandatory") = True
                                    ' EndEdit commits the change to the bound row before Save
                                    ' reads the table.
                                    Item.EndEdit()
                                End If
                            Next
                            ModalDialogs.Press(Window, "cmdSave")
                        End Sub,
                        Sub(Window)
                            Window.Show(Admin())
                            If Not Window.IsDisposed Then Application.Run(New ApplicationContext(Window))
                        End Sub)
            Assert.Empty(Dialogs.Dialogs)
            ' The flag is read back from the database, which proves the screen's Save stored it.
            Assert.True(CBool(Query("SELECT Mandatory FROM tblSHELF_LIFE_REQUIRED_HEADER WHERE Header = 'Brix'").Rows(0)(0)))

            Dim Stock As New Stock()
            Dim Missing As New ShelfLifeDialogs()
            OnCheck(Missing, ForPallet(Stock.Pallet),
                    Sub(Window)
                        ScoreAFail(Window)
                        ' ScoreAFail fills no header field, so the mandatory Brix is empty and the
                        ' save must be refused.
                        ModalDialogs.Press(Window, "cmdSave")
                    End Sub)
            Assert.Equal({"Missing Mandatory Fields | You must enter a value in all mandatory fields in the Header before you can save the Shelf Life Check. Fields with missing values are highlighted"}, Missing.Dialogs)
            Assert.Null(CheckOf(Stock.Pallet))
        Finally
            ' This clears the mandatory flag on every required header, not only Brix, so later
            ' checks save without header values.
            Query("UPDATE tblSHELF_LIFE_REQUIRED_HEADER SET Mandatory = false")
        End Try
    End Sub

    <Fact>
    Public Sub UserWithoutSupervisorOrAdminIsRefusedTheRequiredHeaders()
        Dim Username As String = "Sales." & Guid.NewGuid.ToString("N").Substring(0, 6)
        Dim UserID As Guid = NewID("INSERT INTO tblUSERS (Username, Name) VALUES (@p0, 'Sales Clerk')", Username)
        ' The new user holds only the QA role, which the required headers screen does not accept.
        Query("INSERT INTO tblUSER_ROLES (""user"", Role) SELECT @p0, ID FROM tblROLES WHERE Role = 'QA'", UserID)
        Dim Dialogs As New ShelfLifeDialogs()
        Dialogs.Run(Function() New Global.Shelf_Life.frmShelf_Life_Required_Headers(),
                    Sub(Window) If Not Window.IsDisposed Then Window.Close(),
                    Sub(Window)
                        Window.Show(New User(Username))
                        If Not Window.IsDisposed Then Application.Run(New ApplicationContext(Window))
                    End Sub)

        ' The message text is compared exactly as the screen shows it.
        Assert.Equal({"Not in role | To save this record you need to be in one of the following roles: {0}"}, Dialogs.Dialogs)
    End Sub
End Class

''' <summary>
''' Test helper (the shape of PalletMergerTests' dialogs): runs a shelf life screen on its own UI
''' thread and drives it once shown. Every other window that opens is recorded in Dialogs (caption
''' and message) and handed to the next of Answers, posted so that the timer goes on; with no answer
''' left it is closed.
''' </summary>
Friend Class ShelfLifeDialogs
    ''' <summary>
    ''' Each entry is one recorded window, as Describe renders it, or a time limit note. Tests
    ''' compare this list after Run has returned.
    ''' </summary>
    Public ReadOnly Dialogs As New List(Of String)
    ''' <summary>
    ''' Answers are used first in, first out, one per newly seen window. A window that arrives when
    ''' none are left is closed.
    ''' </summary>
    Public ReadOnly Answers As New Queue(Of Action(Of Form))

    ''' <summary>
    ''' createForm builds the form on the UI thread. show must block until the form is done, for
    ''' example with ShowDialog or Application.Run. drive runs once the form has been shown.
    ''' </summary>
    Public Sub Run(Of T As Form)(createForm As Func(Of T), drive As Action(Of T), show As Action(Of T))
        ' An exception on the UI thread cannot reach the test thread directly. It is kept here and
        ' rethrown after Join.
        Dim Failure As Exception = Nothing
        Dim UiThread As New System.Threading.Thread(
            Sub()
                Try
                    Dim Target As T = createForm()
                    ' The target form is in Seen from the start, so the timer never records it,
                    ' answers it or closes it.
                    Dim Seen As New HashSet(Of Form) From {Target}
                    Dim Started As DateTime = DateTime.Now
                    ' A Windows Forms timer ticks on the UI thread's message loop. It keeps firing
                    ' while a modal dialog or message box runs its own loop, which lets it reach
                    ' windows the screen opens during the test.
                    Dim Answerer As New System.Windows.Forms.Timer With {.Interval = 100}
                    AddHandler Answerer.Tick,
                        Sub()
                            ' The open forms are copied to a list first, because closing a form
                            ' changes Application.OpenForms during the loop.
                            For Each OpenForm As Form In Application.OpenForms.Cast(Of Form).ToList()
                                ' Hidden forms are skipped and not added to Seen, so a form is
                                ' recorded only once it has become visible.
                                If Not OpenForm.Visible Then Continue For
                                ' After 60 seconds every visible form is closed on each tick,
                                ' including the target. This lets a stuck screen end the test
                                ' instead of hanging it.
                                If (DateTime.Now - Started).TotalSeconds > 60 Then
                                    Dialogs.Add("time limit: " & OpenForm.Name)
                                    OpenForm.Close()
                                ElseIf Seen.Add(OpenForm) Then
                                    Dialogs.Add(Describe(OpenForm))
                                    Dim Window As Form = OpenForm
                                    If Answers.Count > 0 Then
                                        Dim Answer As Action(Of Form) = Answers.Dequeue()
                                        ' The answer is posted rather than called, so the tick
                                        ' handler returns at once. An answer that opens another
                                        ' modal window does not stop the timer from answering that
                                        ' window too.
                                        Window.BeginInvoke(Sub() Answer(Window))
                                    Else
                                        Window.Close()
                                    End If
                                End If
                            Next
                        End Sub
                    ' Posting the drive action lets the Shown event finish first, so the form is
                    ' fully displayed before controls are read or pressed. The handle check avoids
                    ' BeginInvoke on a form that has no handle.
                    AddHandler Target.Shown, Sub() If Target.IsHandleCreated Then Target.BeginInvoke(New MethodInvoker(Sub() drive(Target)))
                    Answerer.Start()
                    show(Target)
                    ' The timer stops only once show returns, that is, once the target's dialog or
                    ' message loop has ended.
                    Answerer.Stop()
                Catch ex As Exception
                    Failure = ex
                End Try
            End Sub)
        ' Windows Forms needs a single-threaded apartment for its UI thread.
        UiThread.SetApartmentState(System.Threading.ApartmentState.STA)
        UiThread.Start()
        UiThread.Join()
        ' The rethrown exception keeps the original as its inner exception. Its message includes
        ' every recorded window, so a failure shows which dialogs appeared.
        If Failure IsNot Nothing Then Throw New Exception(Failure.Message & " | dialogs: " & String.Join(" ## ", Dialogs), Failure)
    End Sub

    '''<summary>Enters the path in Mono's file dialog and presses Open.</summary>
    Public Shared Sub ChooseFile(Files As Form, Path As String)
        ' The stack walks the whole control tree without recursion, collecting every nested
        ' control before the searches below.
        Dim All As New List(Of Control)
        Dim Pending As New Stack(Of Control)(Files.Controls.Cast(Of Control))
        While Pending.Count > 0
            Dim Shown As Control = Pending.Pop()
            All.Add(Shown)
            For Each Child As Control In Shown.Controls
                Pending.Push(Child)
            Next
        End While
        ' The first editable drop-down box is taken as the file name entry. First throws if the
        ' dialog has none.
        All.OfType(Of ComboBox).First(Function(Box) Box.DropDownStyle = ComboBoxStyle.DropDown).Text = Path
        ' The ampersand is removed because it marks the button's keyboard shortcut in its text.
        All.OfType(Of Button).First(Function(B) B.Text.Replace("&", "") = "Open").PerformClick()
    End Sub

    '''<summary>Caption and text of a window (Mono's MessageBox draws its text itself).</summary>
    Private Shared Function Describe(Window As Form) As String
        Dim Parts As New List(Of String) From {Window.Text}
        ' The field is looked up by name on the form's own type. Forms without it give Nothing,
        ' and then only the caption is used.
        Dim MonoText = Window.GetType.GetField("msgbox_text", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        If MonoText IsNot Nothing Then Parts.Add(CStr(MonoText.GetValue(Window)))
        ' Caption and text are joined by " | ". A window without the field yields its caption
        ' alone.
        Return String.Join(" | ", Parts)
    End Function
End Class
