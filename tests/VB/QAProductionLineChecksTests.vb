' Drives the QA production line start-up and close screens through xUnit facts against a live test
' database. Each fact seeds lines, check types, groups and points with the SQL helpers, opens a
' form through ModalDialogs or ScreenDialogs, and scripts the modal windows that open by form
' name. It then asserts on the recorded message texts, on grid contents and on rows read back from
' the database. RunLine, RunItems and RunHistory wrap the three ways the screens are entered, and
' their After or Drive callbacks run while the form under test is open. Names made by NewCode keep
' facts from colliding on shared tables.
Imports System.Data.SqlClient
Imports QA_Production_Line_Checks

''' <summary>
''' Jobs of 015_QAProductionLineChecks. The start-up \ close screen is opened as the start opens it
''' (Show(Owner, User)) and, with no licence installed, refuses. A caller that passes a line
''' (Show(Owner, User, Line)) runs the line's start or stop and its dialogs without showing the
''' screen; the dialogs the screen opens (check items, history, line list) are opened as it opens them.
''' </summary>
Public Class QAProductionLineChecksTests

    ''' <summary>
    ''' xUnit builds a fresh instance for every fact, so this seed runs once per fact; ON CONFLICT
    ''' DO NOTHING lets the repeated insert leave existing status rows alone instead of failing.
    ''' </summary>
    Public Sub New()
        TestDatabase.Connect()
        ' The statuses the screen names (no screen enters them; asked for in the seed).
        Query("INSERT INTO tblSTATUS (Code, Type, Display, SortOrder) VALUES ('PASS', 'QA_Production_Line', 'Passed', 1), " &
              "('FAIL', 'QA_Production_Line', 'Failed', 2), ('NOTSTARTED', 'QA_Production_Line', 'Not Started', 3), " &
              "('NOCHECK', 'QA_Production_Line', 'No Checks', 4) ON CONFLICT DO NOTHING")
    End Sub

    ''' <summary>
    ''' A new user object is built from the test admin username on each call; facts compare its ID
    ''' with LoggedBy, so every call must resolve to the same user row.
    ''' </summary>
    Private Shared Function Admin() As DalviTra.User
        Return New DalviTra.User(TestDatabase.AdminUsername)
    End Function

    Private Shared Function NewCode(Prefix As String) As String
        Return Prefix & Guid.NewGuid.ToString("N").Substring(0, 8).ToUpper
    End Function

    ''' <summary>Runs SQL against the test database; values are passed as @p0, @p1, ...</summary>
    Private Shared Function Query(Sql As String, ParamArray Values() As Object) As DataTable
        Using Connection As New SqlConnection(DalviTra.Database_Connection.ConnectionString)
            Using Command As New SqlCommand(Sql, Connection)
                ' Parameters are named by position, so the first value binds @p0 and the second
                ' @p1, and the SQL text must use the same numbering.
                For i As Integer = 0 To Values.Length - 1
                    Command.Parameters.AddWithValue("@p" & i, Values(i))
                Next
                Connection.Open()
                Dim Table As New DataTable()
                ' The whole result is loaded before the Using blocks close the connection, so the
                ' returned table stays usable after this method returns.
                Table.Load(Command.ExecuteReader())
                Return Table
            End Using
        End Using
    End Function

    Private Shared Function Insert(Sql As String, ParamArray Values() As Object) As Guid
        ' RETURNING ID makes the statement yield the new row's key as its only cell; the cast
        ' expects a Guid there, and Rows(0) throws if no row came back.
        Return CType(Query(Sql & " RETURNING ID", Values).Rows(0)(0), Guid)
    End Function

    Private Shared Function AddLine(Started As Boolean, StartCheck As Object, FinishCheck As Object) As Guid
        ' The line number is one more than the current maximum, or 1 on an empty table, taken
        ' inside the same INSERT ... SELECT. A Nothing check argument becomes DBNull, which the
        ' no-checks facts show the screen treats as no check set up.
        Return Insert("INSERT INTO tblPRODUCTION_LINE (Number, Name, Started, QAStartUpCheck, QAFinishCheck) " &
                      "SELECT coalesce(max(Number), 0) + 1, @p0, @p1, @p2, @p3 FROM tblPRODUCTION_LINE",
                      NewCode("Line "), Started, If(StartCheck, DBNull.Value), If(FinishCheck, DBNull.Value))
    End Function

    Private Shared Function AddCheckType() As Guid
        Return Insert("INSERT INTO tblQA_CHECK_TYPES (Name) VALUES (@p0)", NewCode("Check "))
    End Function

    Private Shared Function AddGroup(CheckType As Guid, Name As String) As Guid
        ' The group header records the admin as LastModifiedBy.
        Return Insert("INSERT INTO tblQA_CHECK_ITEMS (QACheckType, Name, LastModifiedBy) VALUES (@p0, @p1, @p2)", CheckType, Name, Admin().ID)
    End Function

    Private Shared Function AddPoint(Group As Guid, Name As String, Optional MandatoryComment As Boolean = False) As Guid
        ' MandatoryComment defaults to False; only the missing-comment fact sets it.
        Return Insert("INSERT INTO tblQA_CHECK_ITEMS_DETAIL (ItemHeader, Name, MandatoryComment) VALUES (@p0, @p1, @p2)", Group, Name, MandatoryComment)
    End Function

    Private Shared Function Started(Line As Guid) As Boolean
        ' Reads the stored flag afresh, so facts see what the screen wrote rather than any
        ' in-memory object.
        Return CBool(Query("SELECT Started FROM tblPRODUCTION_LINE WHERE ID = @p0", Line).Rows(0)(0))
    End Function

    Private Shared Function StartStopLog(Line As Guid) As List(Of Boolean)
        ' Ordered by DateLogged, so a start followed by a stop reads {True, False}; facts that
        ' expect nothing to change assert an empty list.
        Return Query("SELECT Start FROM tblPRODUCTION_LINE_START_STOP WHERE ProductionLine = @p0 ORDER BY DateLogged", Line).Rows.Cast(Of DataRow).Select(Function(r) CBool(r(0))).ToList()
    End Function

    ''' <summary>A check header of the line begun now, as the screen makes it for its first answered group.</summary>
    Private Shared Function AddHeader(Line As Guid, CheckType As Guid) As DalviTra.Production_Line_QA_Check
        ' The status is looked up by code and type, which relies on the NOTSTARTED row seeded in
        ' the constructor. DateFinished is not set here; AFinishedCheckIsNotCarriedOn sets it
        ' afterwards to make a finished header.
        Dim Header As New DalviTra.Production_Line_QA_Check() With {.ProductionLine = Line, .CheckType = CheckType,
            .Status = New DalviTra.Status("NOTSTARTED", "QA_Production_Line").ID}
        Header.Save(Admin())
        Return Header
    End Function

    Private Shared Sub Answer(Header As Guid, Point As Guid, Passed As Boolean, Optional Comments As String = "")
        ' The detail is keyed by header and point, the same pair the facts later use to read an
        ' answer back.
        Dim Detail As New DalviTra.Production_Line_QA_Check_Detail(Header, Point) With {.Passed = Passed, .Comments = Comments}
        Detail.Save(Admin())
    End Sub

    Private Shared Function Grid(Window As Form, Name As String) As DataGridView
        ' Find searches nested containers, and Single throws when the name is missing or repeated,
        ' so a renamed grid fails the fact at once.
        Return DirectCast(Window.Controls.Find(Name, True).Single(), DataGridView)
    End Function

    ''' <summary>Clicks a grid cell as the user does: the cell becomes current and the grid raises CellClick.</summary>
    Private Shared Sub ClickCell(View As DataGridView, Row As Integer, Column As String)
        ' CurrentCell is set only when the grid has a window handle; otherwise only the click
        ' event is raised.
        If View.IsHandleCreated Then View.CurrentCell = View.Rows(Row).Cells(Column)
        ' OnCellClick is protected, so it is reached through reflection; the event args take the
        ' column's index, so Column must be the column's Name.
        GetType(DataGridView).GetMethod("OnCellClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).
            Invoke(View, {New DataGridViewCellEventArgs(View.Columns(Column).Index, Row)})
    End Sub

    ''' <summary>
    ''' Runs a start or stop of Line as a caller that passes the line does: Choice is the button
    ''' pressed on the start \ stop dialog; the touch messages are recorded (caption | body) and
    ''' closed. After runs on the screen (not shown) once the selection is done.
    ''' </summary>
    Private Shared Function RunLine(Line As Guid, Choice As String, Optional After As Action(Of frmQA_Production_Line_StartUp_Checks) = Nothing,
                                    Optional Dialogs As ScreenDialogs = Nothing) As List(Of String)
        Dim Said As New List(Of String)
        If Dialogs Is Nothing Then Dialogs = New ScreenDialogs()
        ' Drivers are keyed by form name; the start \ stop dialog gets the button named by Choice,
        ' which the facts pass as cmdStart, cmdStop or cmdCancel.
        Dialogs.Drivers("frmStartStopCheck") = Sub(Window) ModalDialogs.Press(Window, Choice)
        Dialogs.Drivers("TouchMessageboxMedium") =
            Sub(Window)
                ' Each message is recorded as caption, " | ", body, the exact format the facts
                ' compare against.
                Said.Add(Window.Controls.Find("lblCaption", True).Single().Text & " | " & Window.Controls.Find("lblBody", True).Single().Text)
                ' Closing the message lets its modal call return so the screen carries on.
                Window.Close()
            End Sub
        ' The second action is what runs on the open screen, here only closing it; the third opens
        ' it as a caller passing a line does and calls After once Show returns.
        Dialogs.Run(Function() New frmQA_Production_Line_StartUp_Checks(),
                    Sub(Window) Window.Close(),
                    Sub(Window)
                        Window.Show(New Form(), Admin(), New DalviTra.Production_Line(Line))
                        If After IsNot Nothing Then After(Window)
                    End Sub)
        ' Messages the helper recorded itself are appended after those captured by the
        ' TouchMessageboxMedium driver.
        Said.AddRange(Dialogs.Dialogs)
        Return Said
    End Function

    ''' <summary>The group rows of the screen's grid: name and status.</summary>
    Private Shared Function Groups(Window As Form) As List(Of String)
        ' The grid is bound to a DataView; reading its Table gives every row in table order,
        ' ignoring any sort or filter the view applies.
        Dim View = CType(Grid(Window, "dgQACheckItems").DataSource, DataView)
        Return View.Table.Rows.Cast(Of DataRow).Select(Function(r) r("Name").ToString & ": " & r("Status").ToString).ToList()
    End Function

    <Fact>
    Public Sub StartUpScreenRefusesWithoutALicence()
        ' Starts True so the assertion fails if the show action never reaches the visibility
        ' check.
        Dim Visible As Boolean = True
        Dim Dialogs As New ModalDialogs()
        Dialogs.Run(Function() New frmQA_Production_Line_StartUp_Checks(),
                    Sub(Window) Window.Close(),
                    Sub(Window)
                        ' Without a line argument the screen makes its licence check, whose
                        ' refusal is recorded as a License message.
                        Window.Show(New Form(), Admin())
                        ' DoEvents lets any queued close or hide run before visibility is read;
                        ' IsDisposed is tested first because a closed form may already be
                        ' disposed.
                        Application.DoEvents()
                        Visible = Not Window.IsDisposed AndAlso Window.Visible
                    End Sub)
        Assert.Equal({"License | " & PritaRia.Licensed_Modules.Not_Licensed_Module_Message}, Dialogs.Dialogs)
        Assert.False(Visible)
    End Sub

    <Fact>
    Public Sub StartingALineWithNoChecksStartsAndLogsIt()
        ' Both check columns are null, so the line has neither a start nor a stop check.
        Dim Line As Guid = AddLine(False, Nothing, Nothing)
        Dim Said = RunLine(Line, "cmdStart")
        Assert.Equal({"No checks | " & "No checks are set up for this line. The line has been started."}, Said)
        Assert.True(Started(Line))
        Assert.Equal({True}, StartStopLog(Line))
    End Sub

    <Fact>
    Public Sub StoppingALineWhoseCheckHasNoGroupsStopsAndLogsIt()
        ' The finish check type exists but has no groups, which the screen handles the same way as
        ' having no check.
        Dim Line As Guid = AddLine(True, Nothing, AddCheckType())
        Dim Said = RunLine(Line, "cmdStop")
        Assert.Equal({"No checks | No checks are set up for this line. The line has been stopped."}, Said)
        Assert.False(Started(Line))
        Assert.Equal({False}, StartStopLog(Line))
    End Sub

    <Fact>
    Public Sub StartingAStartedLineSaysSoAndChangesNothing()
        Dim Line As Guid = AddLine(True, Nothing, Nothing)
        Dim Said = RunLine(Line, "cmdStart")
        Assert.Equal({"Error | This production line has already been started."}, Said)
        Assert.True(Started(Line))
        ' An empty log shows the refusal happens before any start \ stop row is written.
        Assert.Empty(StartStopLog(Line))
    End Sub

    <Fact>
    Public Sub StoppingAStoppedLineSaysSoAndChangesNothing()
        Dim Line As Guid = AddLine(False, Nothing, Nothing)
        Dim Said = RunLine(Line, "cmdStop")
        Assert.Equal({"Error | This production line has already been stopped."}, Said)
        Assert.False(Started(Line))
        Assert.Empty(StartStopLog(Line))
    End Sub

    <Fact>
    Public Sub CancellingTheStartStopChoiceChangesNothing()
        Dim Line As Guid = AddLine(False, Nothing, Nothing)
        ' Cancel ends the run without any message.
        Dim Said = RunLine(Line, "cmdCancel")
        Assert.Empty(Said)
        Assert.False(Started(Line))
        Assert.Empty(StartStopLog(Line))
    End Sub

    <Fact>
    Public Sub StoppingALineThatIsNotCleanIsRefusedWhenTheSettingAsks()
        Dim Line As Guid = AddLine(True, Nothing, Nothing)
        ' The upsert turns the clean-line question on; the Finally below deletes the setting so
        ' later facts run without it, even when RunLine throws.
        Query("INSERT INTO tblSETTINGS (Setting, Value) VALUES ('Production_LineCleanDialog', 'True') ON CONFLICT (Setting) DO UPDATE SET Value = EXCLUDED.Value")
        Dim Dialogs As New ScreenDialogs()
        ' The queued No answers the "Is the line clean?" question.
        Dialogs.Answers.Enqueue("No")
        Dim Said As List(Of String)
        Try
            Said = RunLine(Line, "cmdStop", Dialogs:=Dialogs)
        Finally
            Query("DELETE FROM tblSETTINGS WHERE Setting = 'Production_LineCleanDialog'")
        End Try
        Assert.Equal({"Line clean | Is the line clean?", "Line not clean | The line must be clean before its stop check. Clean the line and try again."}, Said)
        Assert.True(Started(Line))
        Assert.Empty(StartStopLog(Line))
    End Sub

    <Fact>
    Public Sub StartCheckListsTheGroupsNotStartedAndLeavesTheLineStopped()
        Dim CheckType As Guid = AddCheckType()
        ' Hygiene has one point and Metal detector none, giving the two statuses the grid shows:
        ' Not Started for a group with points and No Checks for an empty group.
        AddPoint(AddGroup(CheckType, "Hygiene"), "Floor swept")
        AddGroup(CheckType, "Metal detector")
        Dim Line As Guid = AddLine(False, CheckType, Nothing)
        Dim Listed As List(Of String) = Nothing
        ' No message means the screen opened the check for answering instead of starting the line.
        Dim Said = RunLine(Line, "cmdStart", Sub(Window) Listed = Groups(Window))
        Assert.Empty(Said)
        Assert.Equal({"Hygiene: Not Started", "Metal detector: No Checks"}, Listed)
        Assert.False(Started(Line))
        Assert.Empty(StartStopLog(Line))
    End Sub

    <Fact>
    Public Sub AStartCheckInProgressIsCarriedOnWithItsAnswers()
        Dim CheckType As Guid = AddCheckType()
        Dim Hygiene As Guid = AddGroup(CheckType, "Hygiene"), Guards As Guid = AddGroup(CheckType, "Guards")
        Dim Floor As Guid = AddPoint(Hygiene, "Floor swept"), Guard As Guid = AddPoint(Guards, "Guards fitted")
        Dim Line As Guid = AddLine(False, CheckType, Nothing)
        ' An unfinished header with a pass in Hygiene and a fail in Guards is what the screen
        ' picks up as a check in progress.
        Dim Header = AddHeader(Line, CheckType)
        Answer(Header.ID, Floor, True)
        Answer(Header.ID, Guard, False)
        Dim Listed As List(Of String) = Nothing
        Dim Said = RunLine(Line, "cmdStart", Sub(Window) Listed = Groups(Window))
        Assert.Equal({"Check already in progress | " & "A check of this line was started recently and is not finished yet. It is carried on with the answers given so far."}, Said)
        ' Each group's status comes from its saved answers, Guards failed and Hygiene passed,
        ' listed in the grid table's order.
        Assert.Equal({"Guards: Failed", "Hygiene: Passed"}, Listed)
    End Sub

    <Fact>
    Public Sub AStopCheckInProgressIsCarriedOnWithItsAnswers()
        Dim CheckType As Guid = AddCheckType()
        Dim Floor As Guid = AddPoint(AddGroup(CheckType, "Clean down"), "Floor washed")
        ' The line is started and has a finish check, so cmdStop leads to the stop check and its
        ' header in progress.
        Dim Line As Guid = AddLine(True, Nothing, CheckType)
        Dim Header = AddHeader(Line, CheckType)
        Answer(Header.ID, Floor, True)
        Dim Listed As List(Of String) = Nothing
        Dim Said = RunLine(Line, "cmdStop", Sub(Window) Listed = Groups(Window))
        ' Only the caption of the single message is pinned here.
        Assert.Equal(1, Said.Count)
        Assert.StartsWith("Check already in progress | ", Said(0))
        Assert.Equal({"Clean down: Passed"}, Listed)
    End Sub

    <Fact>
    Public Sub AFinishedCheckIsNotCarriedOn()
        Dim CheckType As Guid = AddCheckType()
        Dim Floor As Guid = AddPoint(AddGroup(CheckType, "Hygiene"), "Floor swept")
        Dim Line As Guid = AddLine(False, CheckType, Nothing)
        Dim Header = AddHeader(Line, CheckType)
        Answer(Header.ID, Floor, True)
        ' Setting DateFinished and saving marks the header finished, so the screen begins afresh
        ' and shows the group as Not Started.
        Header.DateFinished = DateTime.Now
        Header.Save(Admin())
        Dim Listed As List(Of String) = Nothing
        Dim Said = RunLine(Line, "cmdStart", Sub(Window) Listed = Groups(Window))
        Assert.Empty(Said)
        Assert.Equal({"Hygiene: Not Started"}, Listed)
    End Sub

    <Fact>
    Public Sub PassingEveryGroupOfTheStartCheckStartsTheLine()
        Dim CheckType As Guid = AddCheckType()
        Dim Group As Guid = AddGroup(CheckType, "Hygiene")
        Dim Floor As Guid = AddPoint(Group, "Floor swept"), Hands As Guid = AddPoint(Group, "Hands washed")
        Dim Line As Guid = AddLine(False, CheckType, Nothing)
        Dim Listed As List(Of String) = Nothing
        Dim Status As String = Nothing
        Dim Dialogs As New ScreenDialogs()
        ' The items dialog is driven by form name: the Passed cell of each row is clicked, then
        ' Save is pressed, which the asserts below show answers every point as passed.
        Dialogs.Drivers("frmQA_Production_Line_StartUp_Checks_Items") =
            Sub(Items)
                Dim View = Grid(Items, "dgProductionLine_QA_Check_Details")
                For Row As Integer = 0 To View.Rows.Count - 1
                    ClickCell(View, Row, "Passed")
                Next
                ModalDialogs.Press(Items, "cmdSave")
            End Sub
        Dim Said = RunLine(Line, "cmdStart",
                           Sub(Window)
                               ' Clicking the load button of the first group row opens the items
                               ' dialog driven above; the grid and status label are read once that
                               ' dialog has closed.
                               ClickCell(Grid(Window, "dgQACheckItems"), 0, "cmdLoadCheck")
                               Listed = Groups(Window)
                               Status = Window.Controls.Find("lblHeaderStatus", True).Single().Text
                           End Sub, Dialogs)
        Assert.Empty(Said)
        Assert.Equal({"Hygiene: Passed"}, Listed)
        Assert.Equal("Passed", Status)
        ' Single requires exactly one header for the line and check type, so the screen must reuse
        ' the existing header rather than add another.
        Dim Header = Query("SELECT h.ID, s.Code, h.DateFinished FROM tblPRODUCTION_LINE_QA_CHECK_HEADER h JOIN tblSTATUS s ON s.ID = h.Status WHERE h.ProductionLine = @p0 AND h.CheckType = @p1", Line, CheckType).Rows.Cast(Of DataRow).Single()
        Assert.Equal("PASS", Header("Code"))
        ' A DateTime rather than DBNull shows the header was finished once every group passed.
        Assert.IsType(Of DateTime)(Header("DateFinished"))
        Assert.True(New DalviTra.Production_Line_QA_Check_Detail(CType(Header("ID"), Guid), Floor).Passed)
        Assert.True(New DalviTra.Production_Line_QA_Check_Detail(CType(Header("ID"), Guid), Hands).Passed)
        Assert.True(Started(Line))
        Assert.Equal({True}, StartStopLog(Line))
    End Sub

    <Fact>
    Public Sub AFailedGroupKeepsTheLineStopped()
        Dim CheckType As Guid = AddCheckType()
        Dim Floor As Guid = AddPoint(AddGroup(CheckType, "Hygiene"), "Floor swept")
        Dim Line As Guid = AddLine(False, CheckType, Nothing)
        Dim Listed As List(Of String) = Nothing
        Dim Dialogs As New ScreenDialogs()
        ' Save is pressed without clicking any cell, so Floor swept is saved as not passed.
        Dialogs.Drivers("frmQA_Production_Line_StartUp_Checks_Items") = Sub(Items) ModalDialogs.Press(Items, "cmdSave")
        Dim Said = RunLine(Line, "cmdStart",
                           Sub(Window)
                               ClickCell(Grid(Window, "dgQACheckItems"), 0, "cmdLoadCheck")
                               Listed = Groups(Window)
                           End Sub, Dialogs)
        Assert.Empty(Said)
        Assert.Equal({"Hygiene: Failed"}, Listed)
        Dim Header = Query("SELECT h.ID, s.Code, h.DateFinished FROM tblPRODUCTION_LINE_QA_CHECK_HEADER h JOIN tblSTATUS s ON s.ID = h.Status WHERE h.ProductionLine = @p0", Line).Rows.Cast(Of DataRow).Single()
        Assert.Equal("FAIL", Header("Code"))
        ' A failed check leaves DateFinished null, so the header stays open to be carried on
        ' later.
        Assert.Equal(DBNull.Value, Header("DateFinished"))
        Assert.False(New DalviTra.Production_Line_QA_Check_Detail(CType(Header("ID"), Guid), Floor).Passed)
        Assert.False(Started(Line))
        Assert.Empty(StartStopLog(Line))
    End Sub

    ''' <summary>Opens the check items of Group for Header as the start-up screen opens them.</summary>
    Private Shared Function RunItems(Header As DalviTra.Production_Line_QA_Check, Group As Guid, Drive As Action(Of Form), ByRef Result As DialogResult) As List(Of String)
        ' A local is used because a lambda cannot assign a ByRef parameter; it is copied to Result
        ' after Run returns.
        Dim Answered As DialogResult
        Dim Dialogs As New ScreenDialogs()
        Dialogs.Run(Function() New frmQA_Production_Line_StartUp_Checks_Items(),
                    Sub(Window) Drive(Window),
                    Sub(Window) Answered = Window.ShowDialog(New Form(), Admin(), Header, New DalviTra.QA_Check_Item(Group)))
        Result = Answered
        Return Dialogs.Dialogs
    End Function

    <Fact>
    Public Sub AnsweringAGroupSavesEachItemAndSaysNoWhenOneFailed()
        Dim CheckType As Guid = AddCheckType()
        Dim Group As Guid = AddGroup(CheckType, "Guards")
        Dim Fitted As Guid = AddPoint(Group, "Guards fitted"), Stop1 As Guid = AddPoint(Group, "Emergency stop works")
        Dim Header = AddHeader(AddLine(False, CheckType, Nothing), CheckType)
        Dim Result As DialogResult
        Dim Said = RunItems(Header, Group,
                            Sub(Items)
                                Dim View = Grid(Items, "dgProductionLine_QA_Check_Details")
                                ' The row is found by its Name cell instead of by position, so
                                ' grid order does not matter.
                                Dim Row As Integer = View.Rows.Cast(Of DataGridViewRow).Single(Function(r) r.Cells("Name").Value.ToString = "Guards fitted").Index
                                ClickCell(View, Row, "Passed")
                                ' The comment is typed straight into the cell value before Save.
                                View.Rows(Row).Cells("Comments").Value = "All in place"
                                ModalDialogs.Press(Items, "cmdSave")
                            End Sub, Result)
        Assert.Empty(Said)
        ' No is returned because Emergency stop works was left unticked.
        Assert.Equal(DialogResult.No, Result)
        Dim Saved As New DalviTra.Production_Line_QA_Check_Detail(Header.ID, Fitted)
        Assert.True(Saved.Passed)
        Assert.Equal("All in place", Saved.Comments)
        Assert.Equal(Admin().ID, Saved.LoggedBy)
        Dim Unticked As New DalviTra.Production_Line_QA_Check_Detail(Header.ID, Stop1)
        ' A non-empty ID shows the unticked point was still saved as a row, as not passed.
        Assert.NotEqual(Guid.Empty, Unticked.ID)
        Assert.False(Unticked.Passed)
    End Sub

    <Fact>
    Public Sub AGroupReopensWithItsEarlierAnswers()
        Dim CheckType As Guid = AddCheckType()
        Dim Group As Guid = AddGroup(CheckType, "Hygiene")
        Dim Floor As Guid = AddPoint(Group, "Floor swept")
        Dim Header = AddHeader(AddLine(False, CheckType, Nothing), CheckType)
        Answer(Header.ID, Floor, True, "Swept at six")
        Dim Shown As String = Nothing
        Dim Result As DialogResult
        Dim Said = RunItems(Header, Group,
                            Sub(Items)
                                Dim Row = Grid(Items, "dgProductionLine_QA_Check_Details").Rows(0)
                                ' Reads the cells as the dialog shows them on opening, joined as
                                ' "True Swept at six".
                                Shown = Row.Cells("Passed").Value.ToString & " " & Row.Cells("Comments").Value.ToString
                                ModalDialogs.Press(Items, "cmdSave")
                            End Sub, Result)
        Assert.Empty(Said)
        Assert.Equal("True Swept at six", Shown)
        Assert.Equal(DialogResult.Yes, Result)
        ' Exactly one detail row after saving again shows Save updates the existing answer instead
        ' of adding a second.
        Assert.Single(Query("SELECT 1 FROM tblPRODUCTION_LINE_QA_CHECK_DETAIL WHERE Header = @p0", Header.ID).Rows)
    End Sub

    <Fact>
    Public Sub AMandatoryCommentLeftEmptySaysSoAndSavesNothing()
        Dim CheckType As Guid = AddCheckType()
        Dim Group As Guid = AddGroup(CheckType, "Temperature")
        ' Only this point needs a comment; the probe point below does not.
        AddPoint(Group, "Chiller below 5C", MandatoryComment:=True)
        AddPoint(Group, "Probe calibrated")
        Dim Header = AddHeader(AddLine(False, CheckType, Nothing), CheckType)
        Dim Result As DialogResult
        Dim Said = RunItems(Header, Group,
                            Sub(Items)
                                Dim View = Grid(Items, "dgProductionLine_QA_Check_Details")
                                For Row As Integer = 0 To View.Rows.Count - 1
                                    ClickCell(View, Row, "Passed")
                                Next
                                ModalDialogs.Press(Items, "cmdSave")
                                ' After the refused save the dialog is still open, so it is closed
                                ' here to let ShowDialog return.
                                Items.Close()
                            End Sub, Result)
        Assert.Equal({"Missing comment | A comment is required for every check that needs one. Please enter the missing comments."}, Said)
        ' Only Yes is ruled out; the result of closing without a successful save is not pinned.
        Assert.NotEqual(DialogResult.Yes, Result)
        ' Nothing is saved, not even the point that needs no comment.
        Assert.Empty(Query("SELECT 1 FROM tblPRODUCTION_LINE_QA_CHECK_DETAIL WHERE Header = @p0", Header.ID).Rows)
    End Sub

    <Fact>
    Public Sub LineListReturnsTheChosenLine()
        Dim Line As Guid = AddLine(False, Nothing, Nothing)
        Dim Chosen As Guid
        Dim Dialogs As New ScreenDialogs()
        Dialogs.Run(Function() New frmProduction_Lines(),
                    Sub(Window)
                        Dim View = Grid(Window, "dgProductionLines")
                        ' The row is matched on its ID cell and its Name cell made current, so
                        ' cmdSelect picks that line.
                        View.CurrentCell = View.Rows.Cast(Of DataGridViewRow).Single(Function(r) CType(r.Cells("ID").Value, Guid) = Line).Cells("Name")
                        ModalDialogs.Press(Window, "cmdSelect")
                    End Sub,
                    Sub(Window) Chosen = Window.ShowDialog(Admin()))
        Assert.Empty(Dialogs.Dialogs)
        Assert.Equal(Line, Chosen)
    End Sub

    ''' <summary>Opens the history as the start-up screen's History button does, on Line's checks.</summary>
    Private Shared Function RunHistory(Line As Guid, Drive As Action(Of Form)) As List(Of String)
        Dim Dialogs As New ScreenDialogs()
        Dialogs.Run(Function() New frmQA_Production_Line_Startup_Checks_History(),
                    Sub(Window)
                        ' The line is chosen in the combo box before Drive runs, and the window is
                        ' closed after Drive so ShowDialog returns.
                        DirectCast(Window.Controls.Find("cboProductionLine", True).Single(), ComboBox).SelectedValue = Line
                        Drive(Window)
                        Window.Close()
                    End Sub,
                    Sub(Window) Window.ShowDialog(New Form(), Admin()))
        Return Dialogs.Dialogs
    End Function

    Private Shared Function Shown(View As DataGridView, Column As String) As List(Of String)
        ' The new-row placeholder is skipped so that only real rows are read.
        Return View.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) r.Cells(Column).Value.ToString).ToList()
    End Function

    <Fact>
    Public Sub HistoryListsALinesChecksAndOpensOneWithABackRow()
        Dim CheckType As Guid = AddCheckType()
        Dim Floor As Guid = AddPoint(AddGroup(CheckType, "Hygiene"), "Floor swept")
        Dim Line As Guid = AddLine(False, CheckType, Nothing)
        Dim Header = AddHeader(Line, CheckType)
        Answer(Header.ID, Floor, True, "Swept")
        Dim Listed As List(Of String) = Nothing, Opened As List(Of String) = Nothing, Back As List(Of String) = Nothing
        Dim Said = RunHistory(Line,
                              Sub(Window)
                                  Dim View = Grid(Window, "dgHistory")
                                  Listed = Shown(View, "Status")
                                  ' View Check on the current row swaps the grid to that check's
                                  ' details, headed by a << Back row with an empty comment.
                                  ModalDialogs.Press(Window, "cmdViewCheck")
                                  Opened = Shown(View, "Check Type").Zip(Shown(View, "Comments"), Function(a, b) a & ": " & b).ToList()
                                  ' Making the Back row current and pressing View Check again
                                  ' returns the grid to the list of checks.
                                  View.CurrentCell = View.Rows(0).Cells("Check Type")
                                  ModalDialogs.Press(Window, "cmdViewCheck")
                                  Back = Shown(View, "Status")
                              End Sub)
        Assert.Empty(Said)
        Assert.Equal({"Not Started"}, Listed)
        Assert.Equal({"<< Back: ", "Hygiene: Swept"}, Opened)
        Assert.Equal({"Not Started"}, Back)
    End Sub

    <Fact>
    Public Sub HistoryWithNoChecksSaysThereIsNothingToShow()
        Dim Line As Guid = AddLine(False, Nothing, Nothing)
        ' View Check on an empty history records the "No records to show" message.
        Dim Said = RunHistory(Line, Sub(Window) ModalDialogs.Press(Window, "cmdViewCheck"))
        Assert.Equal({"Error | No records to show"}, Said)
    End Sub
End Class
