' Drives the product label check screens against a test database: the check list, the label type
' selection, the check detail dialog and question maintenance. Each test seeds its own rows
' through Query and Insert. It then hands a dialog runner three callbacks: one makes the window,
' one drives it once it is on screen, and one shows it the way its real caller would. The runner
' collects every message box as a "Title | Text" string, and the tests compare those strings with
' what they expect. Random NewCode suffixes keep each test's rows apart, so most rows are never
' cleaned up. The excluded label types setting is the exception: it is deleted after use because
' it changes what later type selections offer.
Imports System.Data.SqlClient
Imports Product_Label_Check

''' <summary>
''' Jobs of 020_ProductLabelCheck. The list frmProduct_Label_Check is opened as the start opens it
''' (Show(User, Parent)) and, with no licence installed, refuses; the dialogs it opens (type selection,
''' check detail, questions maintenance) are opened as it opens them.
''' </summary>
Public Class ProductLabelCheckTests

    ''' <summary>
    ''' xUnit makes a new instance for each test, so this runs before every test; ON CONFLICT DO
    ''' NOTHING lets the repeated insert pass once the setting row already exists.
    ''' </summary>
    Public Sub New()
        TestDatabase.Connect()
        ' Control_Data.List reads this setting for the label types (as ProductMaintenanceTests sets it).
        Query("INSERT INTO tblSETTINGS (Setting, Value) VALUES ('ReplacePackLabelType', 'False') ON CONFLICT DO NOTHING")
    End Sub

    ''' <summary>
    ''' A new user object for the administrator account is built on every call, so no state is
    ''' carried from one test to the next through it.
    ''' </summary>
    Private Shared Function Admin() As DalviTra.User
        Return New DalviTra.User(TestDatabase.AdminUsername)
    End Function

    ''' <summary>
    ''' Takes the first 8 hex digits of a new GUID in upper case; with Prefix "T" the result is a
    ''' 9-character code starting with T, and with an empty prefix it is just the 8 digits, which
    ''' tests append to names so each run's rows are distinct.
    ''' </summary>
    Private Shared Function NewCode(Prefix As String) As String
        Return Prefix & Guid.NewGuid.ToString("N").Substring(0, 8).ToUpper
    End Function

    ''' <summary>Runs SQL against the test database; values are passed as @p0, @p1, ...</summary>
    Private Shared Function Query(Sql As String, ParamArray Values() As Object) As DataTable
        Using Connection As New SqlConnection(DalviTra.Database_Connection.ConnectionString)
            Using Command As New SqlCommand(Sql, Connection)
                ' Values are bound by position: Values(0) becomes @p0, Values(1) becomes @p1, and
                ' so on, so the SQL must use those names; AddWithValue takes each parameter's type
                ' from its value, and DBNull.Value is sent as an SQL null.
                For i As Integer = 0 To Values.Length - 1
                    Command.Parameters.AddWithValue("@p" & i, Values(i))
                Next
                Connection.Open()
                Dim Table As New DataTable()
                ' The whole result is loaded into the table before the Using blocks close the
                ' connection, so callers can read it after the connection is gone.
                Table.Load(Command.ExecuteReader())
                Return Table
            End Using
        End Using
    End Function

    Private Shared Function Insert(Sql As String, ParamArray Values() As Object) As Guid
        ' Appends RETURNING ID so the insert hands back the new key in the first cell of the first
        ' row, which is cast to a Guid; the caller's SQL must therefore end where RETURNING may
        ' follow and insert into a table whose ID is a GUID.
        Return CType(Query(Sql & " RETURNING ID", Values).Rows(0)(0), Guid)
    End Function

    Private Shared Function AddLabelType(Display As String) As Guid
        ' A label type is a control data row under PRODUCT_LABEL_TYPE; Value gets a fresh code so
        ' repeated runs never collide, and Display is the name the type selection matches against
        ' when ticking.
        Return Insert("INSERT INTO tblCONTROL_DATA (Application, Value, Display) VALUES ('PRODUCT_LABEL_TYPE', @p0, @p1)", NewCode("T"), Display)
    End Function

    Private Shared Function AddQuestion(LabelType As Object, Text As String) As Guid
        ' LabelType is an Object so a test can pass DBNull.Value for a question tied to no label
        ' type; every question is stored as data type Text and stamped with the admin as last
        ' modifier.
        Return Insert("INSERT INTO tblPRODUCT_LABEL_CHECK_QUESTION (LabelType, Question, DataType, LastModifiedBy) VALUES (@p0, @p1, 'Text', @p2)", LabelType, Text, Admin().ID)
    End Function

    Private Shared Function Find(Of T As Control)(Window As Form, Name As String) As T
        ' Searches the whole control tree, because of the True argument, and Single demands
        ' exactly one match, so a missing or duplicated control name fails here instead of driving
        ' the wrong control.
        Return DirectCast(Window.Controls.Find(Name, True).Single(), T)
    End Function

    ''' <summary>Opens the list as the start does, with an owner form, and records what it says.</summary>
    Private Shared Function OpenList(User As DalviTra.User, ByRef StayedOpen As Boolean) As List(Of String)
        ' Opened is set inside the show callback and copied to StayedOpen after Run returns,
        ' because a VB lambda cannot capture a ByRef parameter.
        Dim Opened As Boolean
        Dim Dialogs As New ModalDialogs()
        Dim Parent As Form = Nothing
        ' The owner form is made together with the list and passed to Show as its parent; the
        ' second callback only closes the window if it comes up, and the third shows it.
        Dialogs.Run(Function()
                        Parent = New Form()
                        Return New frmProduct_Label_Check()
                    End Function,
                    Sub(Window) Window.Close(),
                    Sub(Window)
                        Window.Show(User, Parent)
                        ' Show can refuse and close the window inside the call, so only a window
                        ' that is still undisposed and visible gets a message loop, which ends
                        ' when that window closes.
                        Opened = Not Window.IsDisposed AndAlso Window.Visible
                        If Opened Then Application.Run(New ApplicationContext(Window))
                    End Sub)
        StayedOpen = Opened
        Return Dialogs.Dialogs
    End Function

    <Fact>
    Public Sub ListRefusesWithoutALicence()
        Dim StayedOpen As Boolean
        Dim Said = OpenList(Admin(), StayedOpen)
        ' Without a licence the list shows exactly one box, the licence title with the library's
        ' missing-licence text, and it is already closed before any loop would start.
        Assert.Equal({"Licence Invalid | " & PritaRia.Licensed_Modules.Missing_Licensed_Message}, Said)
        Assert.False(StayedOpen)
    End Sub

    <Fact>
    Public Sub ListRefusesAUserWithoutAdminOrQAAndStops()
        Dim Username As String = "Sales." & NewCode("U")
        ' A fresh user is made for this test, and the only role it is given is Sales.
        Dim ID As Guid = Insert("INSERT INTO tblUSERS (Username, Name) VALUES (@p0, 'Sales Clerk')", Username)
        ' user is quoted because USER is a reserved word in SQL; the SELECT form inserts the role
        ' link only if a Sales role row exists.
        Query("INSERT INTO tblUSER_ROLES (""user"", Role) SELECT @p0, ID FROM tblROLES WHERE Role = 'Sales'", ID)
        Dim StayedOpen As Boolean
        Dim Said = OpenList(New DalviTra.User(Username), StayedOpen)
        ' Only the refusal: the form no longer goes on to the licence check after closing.
        Assert.Single(Said)
        ' The single message must be the access denied one, which shows that the role check runs,
        ' and stops the form, ahead of the licence check.
        Assert.StartsWith(PritaRia.Licensed_Modules.Access_Denied_Title, Said(0))
        Assert.False(StayedOpen)
    End Sub

    ''' <summary>The list behind its licence check (its Load, which refuses, skipped) prints the check chosen.</summary>
    <Fact>
    Public Sub ListPrintsTheChosenCheck()
        ' A check to print is first saved through the detail dialog, given the label type followed
        ' by Guid.Empty as its type list.
        Dim LabelType As Guid = AddLabelType("Print " & NewCode(""))
        Dim Result As DialogResult
        ' The fill step does nothing, so the check is saved with blank answers; the result is not
        ' asserted here.
        RunDetail(Function(Window) Window.ShowDialog(Admin(), New Form(), New List(Of Guid) From {LabelType, Guid.Empty}), Sub(Window) Return, Result)
        ' Checks are ordered by Number, so the highest is taken as the one just saved.
        Dim Check As Guid = CType(Query("SELECT ID FROM tblPRODUCT_LABEL_CHECK ORDER BY Number DESC LIMIT 1").Rows(0)(0), Guid)
        ' The export goes to a uniquely named file in the temp folder, and the file is deleted
        ' once its text has been read.
        Dim Pdf As String = IO.Path.Combine(IO.Path.GetTempPath(), "Label check " & NewCode("") & ".pdf")
        Dim Dialogs As New ScreenDialogs()
        ' The driver registered under the empty key answers the save file dialog. It removes
        ' itself first, so it answers only once. It then types the PDF path into the first combo
        ' whose text does not start with an asterisk and presses the button labelled Save, with
        ' any access-key ampersand dropped.
        Dialogs.Drivers("") =
            Sub(Dialog)
                Dialogs.Drivers.Remove("")
                Dialog.Controls.OfType(Of ComboBox).First(Function(c) Not c.Text.StartsWith("*")).Text = Pdf
                Dialog.Controls.OfType(Of Button).Single(Function(b) b.Text.Replace("&", "") = "Save").PerformClick()
            End Sub
        ' LoadData is private, so it is found by reflection over non-public instance methods; if
        ' it is renamed, GetMethod returns Nothing and Invoke throws.
        Dim LoadData As Action(Of frmProduct_Label_Check) =
            Sub(Window) Window.GetType.GetMethod("LoadData", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(Window, Nothing)
        ' WithoutLoad leaves out the named Load handler and runs LoadData in its place, so the
        ' grid fills even though the list would otherwise refuse.
        Dialogs.Run(Function() ScreenDialogs.WithoutLoad(New frmProduct_Label_Check(), "frmProduct_Label_Check_Load", LoadData),
                    Sub(Window)
                        Dim Grid = Find(Of DataGridView)(Window, "dgvProduct_Label_Checks")
                        ' Setting CurrentCell selects the row, and DataGridView throws if the cell
                        ' is hidden, so the first visible cell of the row holding the check's ID
                        ' is used.
                        Grid.CurrentCell = Grid.Rows.Cast(Of DataGridViewRow).Single(Function(r) r.Cells("ID").Value.Equals(Check)).Cells.Cast(Of DataGridViewCell).First(Function(c) c.Visible)
                        ModalDialogs.Press(Window, "cmdPrint")
                        Window.Close()
                    End Sub,
                    Sub(Window) Window.ShowDialog(Admin(), New Form()))

        ' The only box is the export confirmation, so printing finished without an error message.
        Assert.Equal({"Saved | File Exported"}, Dialogs.Dialogs)
        Dim Text As String = IO.File.ReadAllText(Pdf)
        IO.File.Delete(Pdf)
        ' The PDF is read as plain text: the report file name and the ID parameter drawn by a Tj
        ' text operator must appear in it; in the interpolated string {{ and }} write literal
        ' braces around the GUID.
        Assert.Contains("Product_Label_Check.rpt", Text)
        Assert.Contains($"(@ID = {{{Check}}}) Tj", Text)
    End Sub

    ''' <summary>Runs the type selection as cmdNew does and ticks the types whose Display is in Tick.</summary>
    Private Shared Function SelectTypes(Tick As String(), ByRef Chosen As List(Of Guid)) As List(Of String)
        Dim Result As DialogResult
        ' Picked is read from LabelTypes after the dialog closes, and it is handed out only when
        ' the result is OK.
        Dim Picked As List(Of Guid) = Nothing
        Dim Dialogs As New ModalDialogs()
        Dialogs.Run(Function() New frmProduct_Label_Check_Type_Selection(),
                    Sub(Window)
                        Dim List = Find(Of CheckedListBox)(Window, "chkListLabelTypes")
                        For i As Integer = 0 To List.Items.Count - 1
                            ' Items are DataRowView rows, so a type is ticked when its Display
                            ' column is in Tick; a name in Tick that is not in the list is simply
                            ' not ticked.
                            If Tick.Contains(DirectCast(List.Items(i), DataRowView)("Display").ToString) Then List.SetItemChecked(i, True)
                        Next
                        ModalDialogs.Press(Window, "cmdSave")
                    End Sub,
                    Sub(Window)
                        Result = Window.ShowDialog(Admin(), New Form())
                        Picked = Window.LabelTypes
                    End Sub)
        Chosen = If(Result = DialogResult.OK, Picked, Nothing)
        Return Dialogs.Dialogs
    End Function

    <Fact>
    Public Sub TypeSelectionReturnsTheTickedTypesWithoutExcludedOnes()
        Dim Front As Guid = AddLabelType("Front " & NewCode("")), Back As Guid = AddLabelType("Back " & NewCode(""))
        Dim Hidden As Guid = AddLabelType("Hidden " & NewCode(""))
        ' The hidden type's ID becomes the excluded types setting, inserted if absent or
        ' overwriting any value already there.
        Query("INSERT INTO tblSETTINGS (Setting, Value) VALUES ('QA_ProductLabelExcludedLabelTypes', @p0) ON CONFLICT (Setting) DO UPDATE SET Value = EXCLUDED.Value", Hidden.ToString)
        ' All three names, the excluded one included, are offered to be ticked, so the result
        ' shows whether the excluded type ever reached the list.
        Dim Displays = Query("SELECT Display FROM tblCONTROL_DATA WHERE ID IN (@p0, @p1, @p2) ORDER BY Display", Back, Front, Hidden).Rows.Cast(Of DataRow).Select(Function(r) r(0).ToString).ToArray()
        Dim Chosen As List(Of Guid) = Nothing
        Dim Said = SelectTypes(Displays, Chosen)
        ' The setting is removed straight after the dialog so later tests see every type again.
        Query("DELETE FROM tblSETTINGS WHERE Setting = 'QA_ProductLabelExcludedLabelTypes'")

        Assert.Empty(Said)
        ' Three entries: the two ticked types, with Guid.Empty last as the assertion below
        ' requires; the hidden type was in Tick but is not returned.
        Assert.Equal(3, Chosen.Count)
        Assert.Contains(Front, Chosen)
        Assert.Contains(Back, Chosen)
        Assert.DoesNotContain(Hidden, Chosen)
        Assert.Equal(Guid.Empty, Chosen.Last())
    End Sub

    <Fact>
    Public Sub TypeSelectionWithEveryTypeExcludedSaysSoAndCancels()
        AddLabelType("Only " & NewCode(""))
        ' A label type is added first so at least one exists; every type ID is then joined with
        ' commas, so excluding them all leaves the list empty.
        Dim All As String = String.Join(",", Query("SELECT ID FROM tblCONTROL_DATA WHERE Application = 'PRODUCT_LABEL_TYPE'").Rows.Cast(Of DataRow).Select(Function(r) r(0).ToString))
        Query("INSERT INTO tblSETTINGS (Setting, Value) VALUES ('QA_ProductLabelExcludedLabelTypes', @p0) ON CONFLICT (Setting) DO UPDATE SET Value = EXCLUDED.Value", All)
        Dim Chosen As List(Of Guid) = Nothing
        Dim Said As List(Of String)
        ' Finally removes the setting even if the dialog throws, since a setting that excludes
        ' every type would empty the selection in other tests.
        Try
            Said = SelectTypes({}, Chosen)
        Finally
            Query("DELETE FROM tblSETTINGS WHERE Setting = 'QA_ProductLabelExcludedLabelTypes'")
        End Try
        Assert.Equal({"No Label Types | No product label types are enabled. Add label types, or remove them from the excluded label types setting, before starting a check."}, Said)
        ' cmdNew opens the detail form only for OK with at least one type.
        Assert.True(Chosen Is Nothing OrElse Chosen.Count = 0)
    End Sub

    ''' <summary>Opens the detail dialog with the given ShowDialog call, fills it with Fill and saves.</summary>
    Private Shared Function RunDetail(Show As Func(Of frmProduct_Label_Check_Detail, DialogResult), Fill As Action(Of Form), ByRef Result As DialogResult) As List(Of String)
        ' Got is captured by the lambda and copied to the ByRef Result afterwards, because a VB
        ' lambda cannot capture a ByRef parameter.
        Dim Got As DialogResult
        Dim Dialogs As New ModalDialogs()
        Dialogs.Run(Function() New frmProduct_Label_Check_Detail(),
                    Sub(Window)
                        Fill(Window)
                        ModalDialogs.Press(Window, "cmdSave")
                        ' A save that did not close the dialog, such as one that is refused or
                        ' disabled, leaves the dialog visible, so it is closed here to let Run
                        ' return.
                        If Window.Visible Then Window.Close()
                    End Sub,
                    Sub(Window) Got = Show(Window))
        Result = Got
        Return Dialogs.Dialogs
    End Function

    Private Shared Sub Answer(Window As Form, Question As String, Text As String)
        ' Controls.Find returns an array, so a missing grid sets no answer and raises no error;
        ' the answer is written into the bound DataTable, and every row whose question text
        ' matches gets it.
        For Each Grid As DataGridView In Window.Controls.Find("dgvQuestions", True)
            For Each Row As DataRow In DirectCast(Grid.DataSource, DataTable).Rows
                If Row("Question").ToString = Question Then Row("Answer") = Text
            Next
        Next
    End Sub

    <Fact>
    Public Sub NewCheckSavesAnAnswerPerQuestionAndOpensReadOnly()
        Dim LabelType As Guid = AddLabelType("Pack " & NewCode(""))
        Dim TypeQuestion As String = "Barcode scans " & NewCode(""), GeneralQuestion As String = "Date code legible " & NewCode("")
        AddQuestion(LabelType, TypeQuestion)
        ' A DBNull label type makes a general question, which the dialog is expected to offer next
        ' to the type's own question.
        AddQuestion(DBNull.Value, GeneralQuestion)
        Dim Result As DialogResult
        Dim Said = RunDetail(Function(Window) Window.ShowDialog(Admin(), New Form(), New List(Of Guid) From {LabelType, Guid.Empty}),
                             Sub(Window)
                                 Answer(Window, TypeQuestion, "Yes")
                                 Answer(Window, GeneralQuestion, "No")
                             End Sub, Result)
        Assert.Empty(Said)
        Assert.Equal(DialogResult.OK, Result)

        Dim Check = Query("SELECT ID, LabelTypes FROM tblPRODUCT_LABEL_CHECK ORDER BY Number DESC LIMIT 1").Rows(0)
        ' Only the real type ID is stored in LabelTypes; the Guid.Empty passed after it does not
        ' appear.
        Assert.Equal(LabelType.ToString, Check("LabelTypes").ToString)
        ' Answers are found through the answer header of this check and ordered by answer text, so
        ' "No" sorts before "Yes" and the expected order is fixed.
        Dim Answers = Query("SELECT q.Question, a.Answer FROM tblPRODUCT_LABEL_CHECK_ANSWER_DETAIL a JOIN tblPRODUCT_LABEL_CHECK_ANSWER_HEADER h ON h.ID = a.AnswerHeader " &
                            "JOIN tblPRODUCT_LABEL_CHECK_QUESTION q ON q.ID = a.Question WHERE h.CheckHeader = @p0 ORDER BY a.Answer", Check("ID"))
        Assert.Equal({GeneralQuestion & "=No", TypeQuestion & "=Yes"}, Answers.Rows.Cast(Of DataRow).Select(Function(r) r(0).ToString & "=" & r(1).ToString).ToArray())

        ' The list reads the check back with its label type's name.
        Dim Listed = DalviTra.Product_Label_Check.List(Today.AddMonths(-1), Today)
        Assert.Contains(Listed.Rows.Cast(Of DataRow), Function(r) r("ID").Equals(Check("ID")) AndAlso r("Label Types").ToString.StartsWith("Pack "))

        ' Opened read only (the list's VIEW), a changed answer is not saved.
        Dim Saved As New DalviTra.Product_Label_Check(CType(Check("ID"), Guid))
        ' True as the last argument opens the saved check read only, the way the list's view does.
        Said = RunDetail(Function(Window) Window.ShowDialog(Admin(), New Form(), Saved, True),
                         Sub(Window)
                             Assert.False(Find(Of Button)(Window, "cmdSave").Enabled)
                             Answer(Window, TypeQuestion, "Changed")
                         End Sub, Result)
        Assert.Empty(Said)
        ' Because save is disabled, the changed answer must not exist in any answer row.
        Assert.Equal(0, Query("SELECT 1 FROM tblPRODUCT_LABEL_CHECK_ANSWER_DETAIL WHERE Answer = 'Changed'").Rows.Count)

        ' Opened for editing (EDIT), the changed answer is saved.
        Said = RunDetail(Function(Window) Window.ShowDialog(Admin(), New Form(), New DalviTra.Product_Label_Check(CType(Check("ID"), Guid)), False),
                         Sub(Window) Answer(Window, TypeQuestion, "Edited"), Result)
        Assert.Empty(Said)
        Assert.Equal(1, Query("SELECT 1 FROM tblPRODUCT_LABEL_CHECK_ANSWER_DETAIL WHERE Answer = 'Edited'").Rows.Count)
    End Sub

    ''' <summary>Opens question maintenance as the list does, picks the label type, types a question and saves.</summary>
    Private Shared Function SaveQuestion(LabelType As Guid, Text As String) As List(Of String)
        Dim Dialogs As New ModalDialogs()
        Dialogs.Run(Function() New frmProduct_Label_Check_Questions(),
                    Sub(Window)
                        ' The label type is chosen by value, so the combo must carry the type IDs
                        ' as its values.
                        Find(Of ComboBox)(Window, "cboLabelType").SelectedValue = LabelType
                        ModalDialogs.Type(Window, "txtQuestion", Text)
                        ModalDialogs.Press(Window, "cmdSave")
                        ' The window is closed whether the save went through or was refused, so
                        ' Run returns in both cases.
                        Window.Close()
                    End Sub,
                    Sub(Window) Window.ShowDialog(Admin(), New Form()))
        Return Dialogs.Dialogs
    End Function

    <Fact>
    Public Sub QuestionIsSavedForItsLabelType()
        Dim LabelType As Guid = AddLabelType("Outer " & NewCode(""))
        Dim Text As String = "Weight printed " & NewCode("")
        Assert.Empty(SaveQuestion(LabelType, Text))
        ' The new question must be stored enabled, for that label type.
        Assert.Equal(1, Query("SELECT 1 FROM tblPRODUCT_LABEL_CHECK_QUESTION WHERE Question = @p0 AND LabelType = @p1 AND Enabled", Text, LabelType).Rows.Count)
    End Sub

    <Fact>
    Public Sub QuestionIsRequired()
        Dim LabelType As Guid = AddLabelType("Outer " & NewCode(""))
        ' A question of two spaces counts as no question at all.
        Dim Said = SaveQuestion(LabelType, "  ")
        Assert.Single(Said)
        Assert.Contains("Please enter the question.", Said(0))
        ' After the refusal no question exists for the new type.
        Assert.Equal(0, Query("SELECT 1 FROM tblPRODUCT_LABEL_CHECK_QUESTION WHERE LabelType = @p0", LabelType).Rows.Count)
    End Sub

    <Fact>
    Public Sub DuplicateQuestionIsRefused()
        Dim LabelType As Guid = AddLabelType("Outer " & NewCode(""))
        Dim Text As String = "Origin shown " & NewCode("")
        ' The same text is seeded directly, so the dialog's save meets an existing question for
        ' that type.
        AddQuestion(LabelType, Text)
        Dim Said = SaveQuestion(LabelType, Text)
        Assert.Single(Said)
        Assert.Contains("already exists", Said(0))
        ' The refused save leaves only the seeded row.
        Assert.Equal(1, Query("SELECT 1 FROM tblPRODUCT_LABEL_CHECK_QUESTION WHERE LabelType = @p0", LabelType).Rows.Count)
    End Sub
End Class
