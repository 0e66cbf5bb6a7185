' Drives the QA screens through a ScreenDialogs harness. Most tests build a form and script its
' controls in a driver callback. They open it with the same Show or ShowDialog overload a caller
' would use, then assert on the captured message texts and on rows read back with plain SQL.
' Shared helpers seed rows with random name suffixes, so runs against the one test database do not
' clash on names. Modal and ShowUntilClosed fit modal and modeless screens to the harness,
' MailCatcher takes the override mail, and WithSettings rewrites tblSETTINGS rows only for the
' length of a test body.
Imports System.Data.SqlClient
Imports DalviTra
Imports QA_Checks

''' <summary>
''' Jobs of 053_QAChecks. No licence is installed: the packaging check list and the packaging check
''' itself (PackagingChecks) and the template list (QA) refuse, so the template jobs are driven
''' through the dialogs the template list opens, and the Red/Amber/Green answer of a check through
''' the shared QA_RAG_Answer (018) the check form's handlers call. The bulk amber override and the
''' attachment dialog take no licence.
''' </summary>
Public Class QAChecksTests

    ''' <summary>
    ''' xUnit builds a new instance of the class for each test, so the database connection is made
    ''' before every test method runs.
    ''' </summary>
    Public Sub New()
        TestDatabase.Connect()
    End Sub

    ''' <summary>
    ''' Loads the administrator account by username on each call; its ID is the LastModifiedBy or
    ''' CreatedBy value stamped on seeded rows.
    ''' </summary>
    Private Shared Function Admin() As User
        Return New User(TestDatabase.AdminUsername)
    End Function

    ''' <summary>
    ''' Reads a string from the QA_Checks.Strings resources of the assembly that holds
    ''' frmQA_Attachment, so assertions compare against the texts the screens show rather than
    ''' copied literals.
    ''' </summary>
    Private Shared Function Text(Name As String) As String
        Return New Resources.ResourceManager("QA_Checks.Strings", GetType(frmQA_Attachment).Assembly).GetString(Name)
    End Function

    ''' <summary>
    ''' Appends a space and the first eight hex digits of a new GUID, so "Template" becomes
    ''' "Template" plus eight random characters and repeated runs never meet a name already saved.
    ''' </summary>
    Private Shared Function Unique(Name As String) As String
        Return Name & " " & Guid.NewGuid.ToString("N").Substring(0, 8)
    End Function

    Private Shared Function Query(Sql As String, ParamArray Values() As Object) As DataTable
        Using Connection As New SqlConnection(Database_Connection.ConnectionString)
            Using Command As New SqlCommand(Sql, Connection)
                For i As Integer = 0 To Values.Length - 1
                    Command.Parameters.AddWithValue("@p" & i, Values(i))
                Next
                Connection.Open()
                Dim Table As New DataTable()
                ' Load reads the whole result set into the table before the Using blocks close the
                ' connection, so the returned table stays usable afterwards.
                Table.Load(Command.ExecuteReader())
                Return Table
            End Using
        End Using
    End Function

    ''' <summary>
    ''' Gives the first column of the first row, or Nothing when no row comes back; callers treat
    ''' Nothing as not found, while a NULL cell would come back as DBNull instead.
    ''' </summary>
    Private Shared Function Scalar(Sql As String, ParamArray Values() As Object) As Object
        Dim Table As DataTable = Query(Sql, Values)
        Return If(Table.Rows.Count = 0, Nothing, Table.Rows(0)(0))
    End Function

    ''' <summary>A type of check (no screen enters them), made once.</summary>
    Private Shared Function TypeOfCheck(Name As String) As Guid
        ' Looking the name up first means each type of check is inserted once and then reused by
        ' every later test that asks for it.
        Dim Found As Object = Scalar("SELECT ID FROM tblQA_TYPES_OF_CHECK WHERE Name = @p0", Name)
        If Found IsNot Nothing Then Return CType(Found, Guid)
        ' RETURNING ID hands the generated key back as a one-row result, which Scalar reads as the
        ' new ID.
        Return CType(Scalar("INSERT INTO tblQA_TYPES_OF_CHECK (Name) VALUES (@p0) RETURNING ID", Name), Guid)
    End Function

    ''' <summary>
    ''' Saves an enabled Product Check template with a unique name and an empty footer; tests use
    ''' its ID as the parent of items and checks.
    ''' </summary>
    Private Shared Function SavedTemplate() As QA_Template_Header
        Dim Template As New QA_Template_Header With {.Name = Unique("Template"), .CheckType = TypeOfCheck("Product Check"),
                                                     .Enabled = True, .LastModifiedBy = Admin().ID, .ReportFooter = String.Empty}
        Template.Save()
        Return Template
    End Function

    ''' <summary>
    ''' Saves an enabled Boolean item under the template that fails its RAG on True, giving tests an
    ''' item whose name is already taken.
    ''' </summary>
    Private Shared Function SavedItem(Template As QA_Template_Header, Name As String) As QA_Template_Detail
        Dim Item As New QA_Template_Detail With {.Header = Template.ID, .Name = Name, .DataType = "Boolean", .Enabled = True,
            .BooleanFailsRAGOn = "True", .LevelOfCheck = "None", .LastModifiedBy = Admin().ID, .LastModified = Date.Today}
        Item.Save()
        Return Item
    End Function

    Private Shared Function ItemNames(Template As QA_Template_Header) As List(Of String)
        ' Reads the template's items back through QA_Template_Detail.List and keeps only their
        ' Name column, in row order.
        Return QA_Template_Detail.List(Template.ID, False).Rows.Cast(Of DataRow).Select(Function(Row) CStr(Row("Name"))).ToList()
    End Function

    ''' <summary>
    ''' Opens a dialog of this part as its caller does. The template dialogs dispose themselves when
    ''' they close; Mono's ShowDialog then ends in an ObjectDisposedException where .NET returns.
    ''' </summary>
    Private Shared Sub Modal(Window As Form, Show As Action)
        ' Only an ObjectDisposedException raised once the window is already disposed is swallowed;
        ' any other failure still fails the test. When it is swallowed, the caller's assignment of
        ' a DialogResult is skipped.
        Try
            Show()
        Catch ex As ObjectDisposedException When Window.IsDisposed
        End Try
    End Sub

    ''' <summary>
    ''' Opens a screen the way the start does (Show(User)) and keeps its UI thread serving it until it
    ''' is closed.
    ''' </summary>
    Private Shared Sub ShowUntilClosed(Screen As Form, Show As Action)
        ' Show returns at once for a modeless form, so this loop pumps the message queue itself
        ' until the driver's Close hides or disposes the screen; the 10 ms sleep keeps the wait
        ' from spinning.
        Show()
        Do While Screen.Visible AndAlso Not Screen.IsDisposed
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
    End Sub

    Private Shared Function Grid(Window As Form, Name As String) As DataGridView
        ' Find searches nested containers too; Single throws if the name is missing or repeated,
        ' so a renamed grid fails the test at once.
        Return DirectCast(Window.Controls.Find(Name, True).Single(), DataGridView)
    End Function

    ''' <summary>
    ''' A blank 20 by 10 bitmap encoded as PNG; the attachment tests check that size to prove the
    ''' picture came back intact.
    ''' </summary>
    Private Shared Function Png() As Byte()
        Using Picture As New Bitmap(20, 10), Stream As New IO.MemoryStream()
            Picture.Save(Stream, Imaging.ImageFormat.Png)
            Return Stream.ToArray()
        End Using
    End Function

#Region "Packaging checks (licence PackagingChecks)"

    <Fact>
    Public Sub CheckListRefusesWithoutThePackagingChecksLicence()
        Dim User As User = Admin()
        Dim Dialogs As New ScreenDialogs()
        ' The driver closes the screen in case it gets as far as showing, and the assertion looks
        ' only at the first captured message.
        Dialogs.Run(Function() New frmCheck_Answer_Header(), Sub(Screen) Screen.Close(),
                    Sub(Screen) Screen.Show(User, frmCheck_Answer_Header.emQAType.Packaging))
        ' Mono disposes a form closed in its Load, so the Load code after the refusal fails with a
        ' second message there.
        Assert.Equal("Licence Invalid | " & PritaRia.Licensed_Modules.Not_Licensed_Module_Message, Dialogs.Dialogs(0))
    End Sub

    <Fact>
    Public Sub CheckListRefusesAUserWithoutAdminOrQA()
        ' Built in memory with the SALES role alone, so the user holds neither ADMIN nor QA;
        ' nothing is saved for it.
        Dim Clerk As New User With {.Username = "Sales.Clerk", .Roles = New List(Of String) From {"SALES"}}
        Dim Dialogs As New ScreenDialogs()
        Dialogs.Run(Function() New frmCheck_Answer_Header(), Sub(Screen) Screen.Close(),
                    Sub(Screen) Screen.Show(Clerk, frmCheck_Answer_Header.emQAType.Packaging))
        ' Only the caption is pinned, which leaves the body of the message free to change.
        Assert.StartsWith("Access Denied | ", Dialogs.Dialogs(0))
    End Sub

    ''' <summary>The check list behind its licence check (its Load, which refuses, skipped) prints the check chosen.</summary>
    <Fact>
    Public Sub CheckListPrintsTheChosenCheck()
        ' Seeds the chain a packaging check hangs on: a product group, a non-produced product in
        ' it, a supplier, and a packaging stock batch of that product from that supplier.
        Dim Group As Object = Scalar("INSERT INTO tblPRODUCT_GROUP (GroupCode, Name) VALUES (@p0, @p0) RETURNING ID", Unique("G"))
        Dim Film As Object = Scalar("INSERT INTO tblPRODUCT (ProductCode, Name, ProductGroup, Produce, LastModifiedBy) VALUES (@p0, @p0, @p1, false, @p2) RETURNING ID", Unique("Film"), Group, Admin().ID)
        Dim Supplier As Object = Scalar("INSERT INTO tblSUPPLIER (Code, Name) VALUES (@p0, @p0) RETURNING ID", Unique("S"))
        Dim Batch As Object = Scalar("INSERT INTO tblPACKAGING_STOCK (Product, Supplier, ValidFrom, ValidTo, CreatedBy) VALUES (@p0, @p1, now(), now(), @p2) RETURNING ID", Film, Supplier, Admin().ID)
        ' The check ties the batch to a fresh template with a GREEN QA_RAG status; its Number
        ' after saving is what the printed report is searched for.
        Dim Check As New QA_Checks_Packaging With {.Packaging = CType(Batch, Guid), .Template = SavedTemplate().ID, .Status = New Status("GREEN", "QA_RAG").ID}
        Check.Save(Admin())
        ' A unique temp path keeps repeated runs from sharing a PDF; the file is deleted once its
        ' text is read.
        Dim Pdf As String = IO.Path.Combine(IO.Path.GetTempPath(), Unique("Packaging check") & ".pdf")
        Dim Dialogs As New ScreenDialogs()
        ' The driver under the empty key handles the save-file dialog the print opens, and removes
        ' itself on first use so it runs only once.
        Dialogs.Drivers("") =
            Sub(Dialog)
                Dialogs.Drivers.Remove("")
                ' The path goes into the first combo box whose text does not start with an
                ' asterisk, which passes over a box showing a wildcard filter.
                Dialog.Controls.OfType(Of ComboBox).First(Function(c) Not c.Text.StartsWith("*")).Text = Pdf
                ' The ampersand is stripped so a caption with a mnemonic, such as &Save, still
                ' matches.
                Dialog.Controls.OfType(Of Button).Single(Function(b) b.Text.Replace("&", "") = "Save").PerformClick()
            End Sub
        ' Past its checks, Load lists the checks from a date, as setting the date does.
        Dim ListFromYesterday As Action(Of frmCheck_Answer_Header) =
            Sub(Screen) DirectCast(Screen.Controls.Find("dtpDateFrom", True).Single(), DateTimePicker).Value = Today.AddDays(-1)
        ' Starting the list from yesterday keeps the check saved moments ago inside the listed
        ' range even when the test runs just after midnight.
        Dialogs.Run(Function() ScreenDialogs.WithoutLoad(New frmCheck_Answer_Header(), "frmCheck_Answer_Header_Load", ListFromYesterday),
                    Sub(Screen)
                        Dim Checks = Grid(Screen, "dgChecks")
                        ' The row is found by its ID cell, and the first visible cell is made
                        ' current, because DataGridView refuses a hidden cell as CurrentCell.
                        Checks.CurrentCell = Checks.Rows.Cast(Of DataGridViewRow).Single(Function(r) r.Cells("ID").Value.Equals(Check.ID)).Cells.Cast(Of DataGridViewCell).First(Function(c) c.Visible)
                        ' Printing exports through the save dialog driven above, and that export
                        ' produces the single Saved message.
                        ModalDialogs.Press(Screen, "cmdPrint")
                        Screen.Close()
                    End Sub,
                    Sub(Screen) Screen.ShowDialog(Admin(), frmCheck_Answer_Header.emQAType.Packaging))

        ' Exactly one message, the export confirmation, shows the print raised no error dialog.
        Assert.Equal({"Saved | File Exported"}, Dialogs.Dialogs)
        Dim Text As String = IO.File.ReadAllText(Pdf)
        IO.File.Delete(Pdf)
        ' The report file name and the check number are searched in the raw PDF text; Tj is the
        ' PDF text-drawing operator, so the number must appear as drawn on the page.
        Assert.Contains("QA_Checks_Packaging.rpt", Text)
        Assert.Contains($"(@CheckNumber = {Check.Number}) Tj", Text)
    End Sub

    <Fact>
    Public Sub PackagingCheckIsNotShownWithoutTheLicence()
        ' Shown turns True only if the form comes up for the driver to act on.
        Dim Shown As Boolean = False
        Dim Result As DialogResult
        Dim Dialogs As New ScreenDialogs()
        ' A blank Packaging_Stock and a fresh template are enough, since the refusal comes before
        ' either is used.
        Dialogs.Run(Function() New frmCheck_Answer_Detail(), Sub(Check) Shown = True,
                    Sub(Check) Result = Check.ShowDialog(Admin(), New DalviTra.Packaging_Stock(), SavedTemplate().ID))
        Assert.Equal(DialogResult.OK, Result)
        Assert.False(Shown)
        Assert.Empty(Dialogs.Dialogs)
    End Sub

    ''' <summary>
    ''' The answers of a check judged as frmCheck_Answer_Detail's handlers judge them: a number or
    ''' a percentage by its row's green and amber limits, a tick box by the state it fails on; the
    ''' check is the worst row, its score 3/2/1, and the result shown carries the QA_RAG status.
    ''' </summary>
    <Fact>
    Public Sub AnswersGiveTheRedAmberGreenResultAndScore()
        ' Limits travel as a semicolon-separated key=value string. Traced: 7 lies within 5 to 10,
        ' so GREEN; 3 and 12 sit exactly on the amber bounds and still count as AMBER, so the
        ' bounds are inclusive; 13 falls outside 3 to 12, so RED.
        Dim Limits As String = "GREEN_MIN=5;GREEN_MAX=10;AMBER_MIN=3;AMBER_MAX=12"
        Assert.Equal({"GREEN", "AMBER", "AMBER", "RED"},
                     {7D, 3D, 12D, 13D}.Select(Function(Value) Interfaces.QA_RAG_Answer.NumericResult(Value, Limits)))
        ' With FAIL_ON=TRUE an unticked box passes as GREEN and a ticked one fails as AMBER. The
        ' third case shows FAIL_ON=FALSE failing an unticked box, and FAILTORED=TRUE raising that
        ' failure to RED.
        Assert.Equal("GREEN", Interfaces.QA_RAG_Answer.BooleanResult(False, "FAIL_ON=TRUE"))
        Assert.Equal("AMBER", Interfaces.QA_RAG_Answer.BooleanResult(True, "FAIL_ON=TRUE"))
        Assert.Equal("RED", Interfaces.QA_RAG_Answer.BooleanResult(False, "FAIL_ON=FALSE;FAILTORED=TRUE"))

        ' 3 of 40 gives 7.5, shown with one decimal and a percent sign; against green 0 to 5 and
        ' amber 0 to 10 it is AMBER. A zero total gives 0 rather than a division error.
        Dim Percent As Decimal = Interfaces.QA_RAG_Answer.Percentage(3, 40)
        Assert.Equal("7.5%", Interfaces.QA_RAG_Answer.PercentageText(Percent))
        Assert.Equal("AMBER", Interfaces.QA_RAG_Answer.NumericResult(Percent, "GREEN_MIN=0;GREEN_MAX=5;AMBER_MIN=0;AMBER_MAX=10"))
        Assert.Equal(0D, Interfaces.QA_RAG_Answer.Percentage(3, 0))

        ' The worst row decides the overall result, and a blank result does not pull it below
        ' AMBER; an empty list of rows counts as GREEN.
        Assert.Equal("AMBER", Interfaces.QA_RAG_Answer.Overall({"GREEN", "AMBER", ""}))
        Assert.Equal("RED", Interfaces.QA_RAG_Answer.Overall({"AMBER", "RED", "GREEN"}))
        Assert.Equal("GREEN", Interfaces.QA_RAG_Answer.Overall(New String() {}))
        ' QualityScore and ResultOfScore map both ways between 3 GREEN, 2 AMBER and 1 RED.
        Assert.Equal({3, 2, 1}, {"GREEN", "AMBER", "RED"}.Select(Function(Result) Interfaces.QA_RAG_Answer.QualityScore(Result)))
        Assert.Equal({"RED", "AMBER", "GREEN"}, {1D, 2D, 3D}.Select(Function(Score) Interfaces.QA_RAG_Answer.ResultOfScore(Score)))

        ' The label carries the status ID in Tag and its display text in Text, so the ID travels
        ' with what the user reads; AMBER is coloured orange.
        Using Shown As New Label()
            Interfaces.QA_RAG_Answer.ShowResult(Shown, "AMBER")
            Dim Amber As New Status("AMBER", "QA_RAG")
            Assert.Equal(Amber.ID.ToString, Shown.Tag)
            Assert.Equal(Amber.Display, Shown.Text)
            Assert.Equal(Color.Orange, Shown.ForeColor)
        End Using
    End Sub

#End Region

#Region "Templates (licence QA)"

    <Fact>
    Public Sub TemplateListRefusesWithoutTheQALicence()
        Dim User As User = Admin()
        Dim Dialogs As New ScreenDialogs()
        ' This screen's caption is spelled License, unlike the check list's, so the expected text
        ' matches each screen's own wording.
        Dialogs.Run(Function() New frmQA_Template_Header(), Sub(Screen) Screen.Close(), Sub(Screen) Screen.Show(User))
        Assert.Equal({"License | " & PritaRia.Licensed_Modules.Not_Licensed_Module_Message}, Dialogs.Dialogs)
    End Sub

    <Fact>
    Public Sub NewTemplateIsSaved()
        Dim Name As String = Unique("Product template")
        Dim Type As Guid = TypeOfCheck("Product Check")
        Dim Result As DialogResult
        Dim Dialogs As New ScreenDialogs()
        Dialogs.Run(Function() New frmQA_Template_Header_Detail(),
                    Sub(Details)
                        ModalDialogs.Type(Details, "txtName", Name)
                        ' Setting SelectedValue picks the bound item whose value equals the type
                        ' ID; TypeOfCheck has already made sure that row exists before the dialog
                        ' fills its list.
                        DirectCast(Details.Controls.Find("cboCheckType", True).Single(), ComboBox).SelectedValue = Type
                        ModalDialogs.Type(Details, "txtReportFooter", "Checked by QA")
                        ' A successful save closes and disposes the dialog by itself, which is why
                        ' it is opened through Modal and not closed here.
                        ModalDialogs.Press(Details, "cmdSave")
                    End Sub,
                    Sub(Details) Modal(Details, Sub() Result = Details.ShowDialog(Guid.Empty, New QA_Template_Header(), Admin())))
        ' No message means the save passed validation; the row is then read back by its unique
        ' name.
        Assert.Empty(Dialogs.Dialogs)
        Dim Saved As DataRow = Query("SELECT CheckType, Enabled, ReportFooter FROM tblQA_CHECK_TEMPLATE_HEADER WHERE Name = @p0", Name).Rows(0)
        Assert.Equal(Type, CType(Saved("CheckType"), Guid))
        Assert.Equal("Checked by QA", CStr(Saved("ReportFooter")))
    End Sub

    <Fact>
    Public Sub PackagingTemplateIsRefusedWithoutTheLicence()
        Dim Name As String = Unique("Packaging template")
        ' A Packaging Check type needs the PackagingChecks licence, so saving it refuses and no
        ' header row appears.
        Dim Type As Guid = TypeOfCheck("Packaging Check")
        Dim Dialogs As New ScreenDialogs()
        Dialogs.Run(Function() New frmQA_Template_Header_Detail(),
                    Sub(Details)
                        ModalDialogs.Type(Details, "txtName", Name)
                        DirectCast(Details.Controls.Find("cboCheckType", True).Single(), ComboBox).SelectedValue = Type
                        ModalDialogs.Press(Details, "cmdSave")
                        ' The refused save leaves the dialog open, so the driver closes it itself.
                        Details.Close()
                    End Sub,
                    Sub(Details) Modal(Details, Sub() Details.ShowDialog(Guid.Empty, New QA_Template_Header(), Admin())))
        Assert.Equal({"Licence Invalid | " & PritaRia.Licensed_Modules.Not_Licensed_Module_Message}, Dialogs.Dialogs)
        Assert.Null(Scalar("SELECT ID FROM tblQA_CHECK_TEMPLATE_HEADER WHERE Name = @p0", Name))
    End Sub

    <Fact>
    Public Sub TemplateWithATakenNameIsNotSaved()
        ' The clash uses both the name and the type of the saved template; the count of one
        ' afterwards proves no second row was written.
        Dim Taken As QA_Template_Header = SavedTemplate()
        Dim Dialogs As New ScreenDialogs()
        Dialogs.Run(Function() New frmQA_Template_Header_Detail(),
                    Sub(Details)
                        ModalDialogs.Type(Details, "txtName", Taken.Name)
                        DirectCast(Details.Controls.Find("cboCheckType", True).Single(), ComboBox).SelectedValue = Taken.CheckType
                        ModalDialogs.Press(Details, "cmdSave")
                        Details.Close()
                    End Sub,
                    Sub(Details) Modal(Details, Sub() Details.ShowDialog(Guid.Empty, New QA_Template_Header(), Admin())))
        Assert.Single(Dialogs.Dialogs)
        Assert.Contains("This record already exists", Dialogs.Dialogs(0))
        Assert.Equal(1L, CLng(Scalar("SELECT count(*) FROM tblQA_CHECK_TEMPLATE_HEADER WHERE Name = @p0", Taken.Name)))
    End Sub

    ''' <summary>ITEMS on a template opens its item list; NEW there opens the item dialog.</summary>
    <Fact>
    Public Sub TemplateItemIsAddedThroughItems()
        Dim Template As QA_Template_Header = SavedTemplate()
        Dim Name As String = Unique("Film weight")
        Dim Listed As New List(Of String)
        Dim Dialogs As New ScreenDialogs()
        ' Drivers are keyed by form name, so each nested dialog gets its own script: the header
        ' dialog presses ITEMS, the list presses NEW, and the item dialog fills itself in and
        ' saves.
        Dialogs.Drivers("frmQA_Template_Detail_List") =
            Sub(List)
                ModalDialogs.Press(List, "cmdNew")
                ' The grid is read after the item dialog returns from NEW, so it shows whether the
                ' new item now appears in the list.
                Listed.AddRange(Grid(List, "dgItems").Rows.Cast(Of DataGridViewRow).Select(Function(Row) CStr(Row.Cells("Name").Value)))
                List.Close()
            End Sub
        Dialogs.Drivers("frmQA_Template_Detail") =
            Sub(Item)
                ModalDialogs.Type(Item, "txtName", Name)
                DirectCast(Item.Controls.Find("cboDataType", True).Single(), ComboBox).SelectedItem = "Numeric"
                DirectCast(Item.Controls.Find("numRAGMaxValue", True).Single(), NumericUpDown).Value = 100
                DirectCast(Item.Controls.Find("numGreenMax", True).Single(), NumericUpDown).Value = 20
                DirectCast(Item.Controls.Find("numAmberMax", True).Single(), NumericUpDown).Value = 30
                ModalDialogs.Press(Item, "cmdSave")
            End Sub
        Dialogs.Run(Function() New frmQA_Template_Header_Detail(),
                    Sub(Details)
                        ModalDialogs.Press(Details, "cmdItems")
                        Details.Close()
                    End Sub,
                    Sub(Details) Modal(Details, Sub() Details.ShowDialog(Template.ID, Template, Admin())))
        Assert.Empty(Dialogs.Dialogs)
        Assert.Equal({Name}, Listed)
        ' Rows(0) is the only item, because the template was created empty for this test.
        Dim Saved As DataRow = Query("SELECT DataType, MaxNumber, Status_GreenMaxValue, Status_AmberMaxValue FROM tblQA_CHECK_TEMPLATE_DETAIL WHERE Header = @p0", Template.ID).Rows(0)
        Assert.Equal("Numeric", CStr(Saved("DataType")))
        Assert.Equal({100D, 20D, 30D}, {CDec(Saved("MaxNumber")), CDec(Saved("Status_GreenMaxValue")), CDec(Saved("Status_AmberMaxValue"))})
    End Sub

    <Fact>
    Public Sub TemplateItemWithATakenNameIsNotSaved()
        Dim Template As QA_Template_Header = SavedTemplate()
        Dim Taken As QA_Template_Detail = SavedItem(Template, Unique("Seal intact"))
        Dim Dialogs As New ScreenDialogs()
        Dialogs.Run(Function() New frmQA_Template_Detail(),
                    Sub(Item)
                        ModalDialogs.Type(Item, "txtName", Taken.Name)
                        ModalDialogs.Press(Item, "cmdSave")
                        ' The duplicate name leaves the dialog open after its message, so it is
                        ' closed here.
                        Item.Close()
                    End Sub,
                    Sub(Item) Modal(Item, Sub() Item.ShowDialog(Admin(), New QA_Template_Detail(), Template)))
        Assert.Single(Dialogs.Dialogs)
        Assert.Contains("This template detail already exists", Dialogs.Dialogs(0))
        Assert.Equal({Taken.Name}, ItemNames(Template))
    End Sub

    <Fact>
    Public Sub TemplateItemKeepsItsFractionalLimitsWhenSavedAgain()
        Dim Template As QA_Template_Header = SavedTemplate()
        Dim Item As QA_Template_Detail = SavedItem(Template, Unique("Film gauge"))
        ' The item is made numeric with one decimal place and fractional limits, then saved
        ' directly. Reopened and saved unchanged through the dialog, its limits must still read
        ' 2.7, 2.8, 1.6 and 1.8, not rounded values.
        Item.DataType = "Numeric" : Item.DecimalPlaces = 1 : Item.MaxNumber = 10
        Item.Status_GreenMinValue = 2.7D : Item.Status_GreenMaxValue = 2.8D : Item.Status_AmberMinValue = 1.6D : Item.Status_AmberMaxValue = 1.8D
        Item.Save()
        Dim Dialogs As New ScreenDialogs()
        ' Opening by ID loads the saved item into the dialog's controls, and saving at once writes
        ' back whatever those controls hold.
        Dialogs.Run(Function() New frmQA_Template_Detail(), Sub(Form) ModalDialogs.Press(Form, "cmdSave"),
                    Sub(Form) Modal(Form, Sub() Form.ShowDialog(Admin(), New QA_Template_Detail(Item.ID), Template)))
        Assert.Empty(Dialogs.Dialogs)
        Dim Saved As New QA_Template_Detail(Item.ID)
        Assert.Equal({2.7D, 2.8D, 1.6D, 1.8D}, {Saved.Status_GreenMinValue, Saved.Status_GreenMaxValue, Saved.Status_AmberMinValue, Saved.Status_AmberMaxValue})
    End Sub

    <Fact>
    Public Sub TemplateItemIsDeleted()
        Dim Template As QA_Template_Header = SavedTemplate()
        Dim Kept As QA_Template_Detail = SavedItem(Template, Unique("Label legible"))
        Dim Gone As QA_Template_Detail = SavedItem(Template, Unique("Box crushed"))
        Dim Dialogs As New ScreenDialogs()
        ' The queued Yes answers the delete confirmation, whose text is asserted afterwards.
        Dialogs.Answers.Enqueue("Yes")
        Dialogs.Run(Function() New frmQA_Template_Detail_List(),
                    Sub(List)
                        Dim Items As DataGridView = Grid(List, "dgItems")
                        ' The current cell is put on the Name cell of the row to delete, so DELETE
                        ' acts on that row and leaves the other.
                        Items.CurrentCell = Items.Rows.Cast(Of DataGridViewRow).Single(Function(Row) CStr(Row.Cells("Name").Value) = Gone.Name).Cells("Name")
                        ModalDialogs.Press(List, "cmdDelete")
                        List.Close()
                    End Sub,
                    Sub(List) Modal(List, Sub() List.ShowDialog(Template, Admin())))
        Assert.Equal({"Confirm? | Delete Template Detail?"}, Dialogs.Dialogs)
        Assert.Equal({Kept.Name}, ItemNames(Template))
    End Sub

#End Region

#Region "Bulk amber override"

    ''' <summary>
    ''' Pairs the pallet with a product group of its own, so filtering the override screen by that
    ''' group lists just this pallet.
    ''' </summary>
    Private Class AmberPallet
        Public Group As Guid
        Public Pallet As Pallet
    End Class

    ''' <summary>An amber pallet on stock, of a product group of its own.</summary>
    Private Shared Function NewAmberPallet() As AmberPallet
        ' An upper-case eight-hex-digit code serves as the group code, the group name and the
        ' product code.
        Dim Code As String = Guid.NewGuid.ToString("N").Substring(0, 8).ToUpper
        Dim Group As Guid = CType(Scalar("INSERT INTO tblPRODUCT_GROUP (GroupCode, Name) VALUES (@p0, @p0) RETURNING ID", Code), Guid)
        Dim Product As Guid = CType(Scalar("INSERT INTO tblPRODUCT (ProductCode, Name, ProductGroup, LastModifiedBy) VALUES (@p0, @p1, @p2, @p3) RETURNING ID",
                                           Code, "Leeks " & Code, Group, Admin().ID), Guid)
        ' 40 of 40 on stock with an AMBER QA_RAG status, the status the override screen lists.
        Dim Amber As New Pallet With {.Product = Product, .OriginalQuanity = 40, .CurrentQuantity = 40, .QAStatus = New Status("AMBER", "QA_RAG").ID}
        Amber.Save(Admin())
        Return New AmberPallet With {.Group = Group, .Pallet = Amber}
    End Function

    Private Shared Sub ChooseGroup(Screen As Form, Group As Guid)
        Dim Groups As ComboBox = DirectCast(Screen.Controls.Find("cboProductGroups", True).Single(), ComboBox)
        ' Clearing the selection first makes the next assignment a real change, even if that group
        ' was already selected.
        Groups.SelectedIndex = -1
        Groups.SelectedValue = Group
    End Sub

    <Fact>
    Public Sub TickedAmberPalletIsOverridden()
        Dim Amber As AmberPallet = NewAmberPallet()
        Dim Before As New List(Of Integer), After As New List(Of Integer)
        Dim User As User = Admin()
        Dim Dialogs As New ScreenDialogs()
        Dialogs.Run(Function() New frmQA_Amber_Status_Override(),
                    Sub(Screen)
                        ChooseGroup(Screen, Amber.Group)
                        Dim Pallets As DataGridView = Grid(Screen, "dgPallets")
                        ' Before the save the grid lists exactly this pallet; after it the grid is
                        ' empty, showing the overridden pallet no longer qualifies.
                        Before.AddRange(Pallets.Rows.Cast(Of DataGridViewRow).Select(Function(Row) CInt(Row.Cells("Pallet Number").Value)))
                        DirectCast(Screen.Controls.Find("chkUpdateAll", True).Single(), CheckBox).Checked = True
                        ModalDialogs.Type(Screen, "txtReason", "Customer accepts")
                        ModalDialogs.Press(Screen, "cmdSave")
                        After.AddRange(Pallets.Rows.Cast(Of DataGridViewRow).Select(Function(Row) CInt(Row.Cells("Pallet Number").Value)))
                        Screen.Close()
                    End Sub,
                    Sub(Screen) ShowUntilClosed(Screen, Sub() Screen.Show(User)))
        Assert.Empty(Dialogs.Dialogs)
        Assert.Equal({Amber.Pallet.Number}, Before)
        Assert.Empty(After)
        Assert.True(New Pallet(Amber.Pallet.ID).QAStatusOverride)
        ' The history note is the resource format with the reason filled in, stored under the
        ' Supervisor Override - Despatch task.
        Assert.Equal(String.Format(Text("Amber_Override_Reason"), "Customer accepts"),
                     Scalar("SELECT Notes FROM tblPALLET_HISTORY WHERE Pallet = @p0 AND Task = 'Supervisor Override - Despatch'", Amber.Pallet.ID))
    End Sub

    ''' <summary>
    ''' Test helper: a minimal mail server on a free local port that takes each message sent to it
    ''' and keeps its text (headers and body, soft line breaks joined).
    ''' </summary>
    Private Class MailCatcher
        ''' <summary>
        ''' Port 0 lets the operating system pick a free loopback port, which Port reads back once
        ''' the listener has started.
        ''' </summary>
        Private ReadOnly Listener As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        ''' <summary>
        ''' A BlockingCollection lets the test thread wait, with a timeout, for a message taken on
        ''' the worker thread.
        ''' </summary>
        Public ReadOnly Messages As New Concurrent.BlockingCollection(Of String)

        Public Sub New()
            Listener.Start()
            ' A background thread does not keep the test process alive if Stop is never called.
            Dim Worker As New Threading.Thread(AddressOf Serve) With {.IsBackground = True}
            Worker.Start()
        End Sub

        Public ReadOnly Property Port As Integer
            Get
                Return CType(Listener.LocalEndpoint, Net.IPEndPoint).Port
            End Get
        End Property

        ''' <summary>
        ''' Stopping the listener makes the blocked AcceptTcpClient throw, and Serve's catch then
        ''' ends the worker quietly.
        ''' </summary>
        Public Sub [Stop]()
            Listener.Stop()
        End Sub

        Private Sub Serve()
            Try
                Do
                    ' Clients are served one at a time, each read line by line until QUIT or until
                    ' the client closes the connection.
                    Using Client As Net.Sockets.TcpClient = Listener.AcceptTcpClient(), Stream As IO.Stream = Client.GetStream(),
                          Reader As New IO.StreamReader(Stream), Writer As New IO.StreamWriter(Stream) With {.AutoFlush = True, .NewLine = vbCrLf}
                        ' Sends the SMTP greeting; every command other than DATA and QUIT is
                        ' simply acknowledged with 250, which is enough for a client to send a
                        ' message.
                        Writer.WriteLine("220 localhost")
                        Dim Message As New Text.StringBuilder, InData As Boolean = False
                        Do
                            Dim Line As String = Reader.ReadLine()
                            If Line Is Nothing Then Exit Do
                            If InData Then
                                If Line = "." Then
                                    InData = False
                                    ' Dropping an equals sign before each CRLF joins
                                    ' quoted-printable soft line breaks, so a long HTML line can
                                    ' be searched whole.
                                    Messages.Add(Message.ToString.Replace("=" & vbCrLf, ""))
                                    Writer.WriteLine("250 OK")
                                Else
                                    Message.Append(Line).Append(vbCrLf)
                                End If
                            ElseIf Line.ToUpper.StartsWith("DATA") Then
                                InData = True
                                Writer.WriteLine("354 End with .")
                            ElseIf Line.ToUpper.StartsWith("QUIT") Then
                                Writer.WriteLine("221 Bye")
                                Exit Do
                            Else
                                Writer.WriteLine("250 OK")
                            End If
                        Loop
                    End Using
                Loop
            Catch ex As Exception When TypeOf ex Is Net.Sockets.SocketException OrElse TypeOf ex Is ObjectDisposedException
            End Try
        End Sub
    End Class

    ''' <summary>Sets these settings for the body of a test and puts the old values back.</summary>
    Private Shared Sub WithSettings(Settings As Dictionary(Of String, String), Body As Action)
        ' Old holds each setting's prior value, or Nothing where the setting did not exist; the
        ' upsert then writes the test value either way.
        Dim Old As New Dictionary(Of String, Object)
        For Each Setting In Settings
            Old(Setting.Key) = Scalar("SELECT Value FROM tblSETTINGS WHERE Setting = @p0", Setting.Key)
            Query("INSERT INTO tblSETTINGS (Setting, Value) VALUES (@p0, @p1) ON CONFLICT (Setting) DO UPDATE SET Value = @p1", Setting.Key, Setting.Value)
        Next
        Try
            Body()
        Finally
            For Each Setting In Old
                ' A setting that did not exist before is deleted rather than blanked, so the table
                ' is left as found even when the body throws.
                If Setting.Value Is Nothing Then
                    Query("DELETE FROM tblSETTINGS WHERE Setting = @p0", Setting.Key)
                Else
                    Query("UPDATE tblSETTINGS SET Value = @p1 WHERE Setting = @p0", Setting.Key, Setting.Value)
                End If
            Next
        End Try
    End Sub

    <Fact>
    Public Sub AmberOverrideIsMailedToTheStandingRecipients()
        Dim Amber As AmberPallet = NewAmberPallet()
        Dim User As User = Admin()
        Dim Mail As New MailCatcher()
        Dim Sent As String = Nothing
        Dim Dialogs As New ScreenDialogs()
        ' The SMTP server points at the catcher's port. The recipient list mixes one address with
        ' a non-address, and the mail must still reach the valid one.
        WithSettings(New Dictionary(Of String, String) From {{"SMTP Server", "127.0.0.1:" & Mail.Port}, {"SMTP Sender", "qa@localhost"},
                                                             {"QA_Bulk_Amber_Override_Email", "despatch@localhost;no address"}},
            Sub()
                Dialogs.Run(Function() New frmQA_Amber_Status_Override(),
                            Sub(Screen)
                                ChooseGroup(Screen, Amber.Group)
                                DirectCast(Screen.Controls.Find("chkUpdateAll", True).Single(), CheckBox).Checked = True
                                ModalDialogs.Type(Screen, "txtReason", "Short shelf life accepted")
                                ModalDialogs.Press(Screen, "cmdSave")
                                Screen.Close()
                            End Sub,
                            Sub(Screen) ShowUntilClosed(Screen, Sub() Screen.Show(User)))
                ' Waits up to 20 seconds inside the settings block, so the mail goes out while the
                ' settings still point at the catcher; on timeout Sent stays Nothing and the
                ' NotNull check fails.
                Mail.Messages.TryTake(Sent, 20000)
            End Sub)
        Mail.Stop()
        Assert.Empty(Dialogs.Dialogs)
        Assert.NotNull(Sent)
        Assert.Contains("despatch@localhost", Sent)
        Assert.Contains("Short shelf life accepted", Sent)
        ' The pallet number follows the bold pallet label in the HTML body of the mail.
        Assert.Contains(String.Format("{0}</strong> {1}<br/>", Text("Amber_QA_Override_Email_Body_Pallet_Desc"), Amber.Pallet.Number), Sent)
    End Sub

    <Fact>
    Public Sub AmberOverrideNeedsAReason()
        ' No reason is typed, so saving shows the missing-reason message and the pallet keeps no
        ' override.
        Dim Amber As AmberPallet = NewAmberPallet()
        Dim User As User = Admin()
        Dim Dialogs As New ScreenDialogs()
        Dialogs.Run(Function() New frmQA_Amber_Status_Override(),
                    Sub(Screen)
                        ChooseGroup(Screen, Amber.Group)
                        DirectCast(Screen.Controls.Find("chkUpdateAll", True).Single(), CheckBox).Checked = True
                        ModalDialogs.Press(Screen, "cmdSave")
                        Screen.Close()
                    End Sub,
                    Sub(Screen) ShowUntilClosed(Screen, Sub() Screen.Show(User)))
        Assert.Equal({Text("Reason_Text_Missing_Caption") & " | " & Text("Reason_Text_Missing_Body")}, Dialogs.Dialogs)
        Assert.False(New Pallet(Amber.Pallet.ID).QAStatusOverride)
    End Sub

    <Fact>
    Public Sub AmberOverrideRefusesAUserWithoutSupervisorOrAdmin()
        ' The QA role alone does not open the override screen, which the driver closes if it
        ' shows.
        Dim Clerk As New User With {.Username = "QA.Clerk", .Roles = New List(Of String) From {"QA"}}
        Dim Dialogs As New ScreenDialogs()
        Dialogs.Run(Function() New frmQA_Amber_Status_Override(), Sub(Screen) Screen.Close(),
                    Sub(Screen) ShowUntilClosed(Screen, Sub() Screen.Show(Clerk)))
        Assert.Equal({Text("NotInRole_Caption") & " | " & Text("NotInRole_Body")}, Dialogs.Dialogs)
    End Sub

#End Region

#Region "Attachment"

    <Fact>
    Public Sub SavedCheckAttachmentIsShownReadOnly()
        ' The check exists only as an ID in memory; storing an attachment against that ID is what
        ' lets the dialog find a saved picture.
        Dim Check As New QA_Checks_Packaging With {.ID = Guid.NewGuid()}
        Dim Stored As New QA_Check_Attachment With {.PackagingCheck = Check.ID, .Attachment = Png()}
        Stored.Save()
        Dim Size As Size, CanAdd As Boolean = True, CanSave As Boolean = True
        Dim Result As DialogResult
        Dim Dialogs As New ScreenDialogs()
        Dim Owner As New Form()
        Dialogs.Run(Function() New frmQA_Attachment(),
                    Sub(Attachment)
                        ' A saved attachment is shown at its stored size but cannot be replaced or
                        ' saved again; Cancel then ends the dialog with DialogResult.Cancel.
                        Size = DirectCast(Attachment.Controls.Find("picAttachment", True).Single(), PictureBox).Image.Size
                        CanAdd = Attachment.Controls.Find("btnAddAttachment", True).Single().Enabled
                        CanSave = Attachment.Controls.Find("cmdSave", True).Single().Enabled
                        ModalDialogs.Press(Attachment, "cmdCancel")
                    End Sub,
                    Sub(Attachment) Result = Attachment.ShowDialog(Owner, Admin(), Check))
        Assert.Empty(Dialogs.Dialogs)
        Assert.Equal(New Size(20, 10), Size)
        Assert.False(CanAdd)
        Assert.False(CanSave)
        Assert.Equal(DialogResult.Cancel, Result)
    End Sub

    ''' <summary>
    ''' The camera stand-in takes its picture from a file: its Choose button opens the file dialog,
    ''' where the picture's path is entered and opened, then its OK.
    ''' </summary>
    Private Shared Sub TakePicture(Window As Form, Path As String)
        If TypeOf Window Is Common_Tasks.frmCameraCapture Then
            ' Choose opens the file dialog as a nested modal window, which reaches this same
            ' driver through the Else branch before OK is pressed.
            Window.Controls.OfType(Of Button).Single(Function(b) b.Text.StartsWith("Choose")).PerformClick()
            Window.Controls.OfType(Of Button).Single(Function(b) b.Text = "OK").PerformClick()
        Else
            Dim AllControls As Func(Of Control, IEnumerable(Of Control)) = Nothing
            ' The lambda walks the control tree depth first, because the file dialog's path box
            ' and Open button sit inside nested containers; it calls itself, so it is declared
            ' before it is assigned.
            AllControls = Function(Parent) Parent.Controls.Cast(Of Control).SelectMany(Function(Child) {Child}.Concat(AllControls(Child)))
            ' The editable drop-down combo is the file name box, so selecting by style passes over
            ' list-only combos.
            AllControls(Window).OfType(Of ComboBox).First(Function(Box) Box.DropDownStyle = ComboBoxStyle.DropDown).Text = Path
            AllControls(Window).OfType(Of Button).First(Function(b) b.Text.Replace("&", "") = "Open").PerformClick()
        End If
    End Sub

    <Fact>
    Public Sub NewCheckAttachmentIsTakenWithTheCamera()
        ' A PNG written to a unique temp file is the picture the camera form takes.
        Dim Path As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid.ToString("N") & ".png")
        IO.File.WriteAllBytes(Path, Png())
        Dim Result As DialogResult
        Dim Taken As QA_Check_Attachment = Nothing
        Dim Dialogs As New ScreenDialogs()
        Dim Owner As New Form()
        ' One driver under the empty key serves both the camera form and the file dialog its
        ' Choose button opens.
        Dialogs.Drivers(String.Empty) = Sub(Window) TakePicture(Window, Path)
        Dialogs.Run(Function() New frmQA_Attachment(),
                    Sub(Attachment)
                        ModalDialogs.Press(Attachment, "btnCameraAttachment")
                        ModalDialogs.Press(Attachment, "cmdSave")
                    End Sub,
                    Sub(Attachment)
                        ' No check is passed, so the dialog starts on a new attachment, and
                        ' getAttachment afterwards gives the picture taken.
                        Result = Attachment.ShowDialog(Owner, Admin(), CType(Nothing, QA_Checks_Packaging))
                        Taken = Attachment.getAttachment
                    End Sub)
        IO.File.Delete(Path)
        Assert.Empty(Dialogs.Dialogs)
        Assert.Equal(DialogResult.OK, Result)
        ' The attachment is marked Edited, its bytes decode back to the 20 by 10 PNG, and with no
        ' check passed it carries an empty check ID.
        Assert.True(Taken.Edited)
        Using Picture As Image = Image.FromStream(New IO.MemoryStream(Taken.Attachment))
            Assert.Equal(New Size(20, 10), Picture.Size)
        End Using
        Assert.Equal(Guid.Empty, Taken.PackagingCheck)
    End Sub

#End Region

End Class
