' Drives the labour export form against a test database. Helpers insert gangs, people, a packing
' shift and indirect task time dated yesterday, using parameterised SQL. Each test opens the form
' through LabourExportDialogs, works its controls inside a callback, copies what it reads into
' locals, and asserts only after Run returns. The export test queues an answer for the save dialog
' that types a temp path, then opens the written workbook with ClosedXML to check sheet names and
' cells. Unique suffixes keep rows from separate runs apart, so assertions look for their own
' names rather than exact row counts.
Imports System.Data.SqlClient
Imports Labour_Export

''' <summary>Jobs of 055_LabourExport (with 071_Drarivik): the labour preview per gang and its export to Excel, through frmLabour_Export as the start opens it (Show(User, Parent)).</summary>
Public Class LabourExportTests

    ''' <summary>
    ''' xUnit builds a new instance for each test, so the connection is made before every test.
    ''' </summary>
    Public Sub New()
        TestDatabase.Connect()
    End Sub

    ''' <summary>
    ''' Reads from the Labour_Export.Strings resources in the form's assembly, so expected captions
    ''' and sheet names are compared against resource text rather than literals.
    ''' </summary>
    Private Shared Function Text(Name As String) As String
        Return New Resources.ResourceManager("Labour_Export.Strings", GetType(frmLabour_Export).Assembly).GetString(Name)
    End Function

    ''' <summary>
    ''' Builds a new admin user on every call; its ID fills the CreatedBy, ModifiedBy, EnteredBy and
    ''' LastModifiedBy columns in the inserts below.
    ''' </summary>
    Private Shared Function Admin() As DalviTra.User
        Return New DalviTra.User(TestDatabase.AdminUsername)
    End Function

    ''' <summary>
    ''' Eight upper-case hex characters from a new GUID, for example "3F9A0C1B", appended to codes
    ''' and names so that rows from different tests do not collide.
    ''' </summary>
    Private Shared Function Unique() As String
        Return Guid.NewGuid.ToString("N").Substring(0, 8).ToUpper
    End Function

    ''' <summary>Runs SQL through the stand-in; values are passed as @p0, @p1, ...; gives the first value.</summary>
    Private Shared Function Scalar(Sql As String, ParamArray Values() As Object) As Object
        ' A new connection is opened for each call. Parameters bind by position, so @p0 is
        ' Values(0), and one value may be used twice, as @p0 is for GroupCode and Name.
        Using Link As New SqlConnection(DalviTra.Database_Connection.ConnectionString)
            Using Command As New SqlCommand(Sql, Link)
                For i As Integer = 0 To Values.Length - 1
                    Command.Parameters.AddWithValue("@p" & i, Values(i))
                Next
                Link.Open()
                ' Returns the first column of the first row, which for the INSERT … RETURNING ID
                ' statements is the new row's ID.
                Return Command.ExecuteScalar()
            End Using
        End Using
    End Function

    ''' <summary>A labour supplier (gang) with this accounting code ('' for none).</summary>
    Private Shared Function AddGang(AccountingCode As String) As Guid
        ' Gang is set true for every supplier made here. An empty AccountingCode is sent as an
        ' empty string, not NULL, which is how the export test makes an uncoded gang.
        Return CType(Scalar("INSERT INTO tblSUPPLIER (Code, Name, Gang, AccountingCode) VALUES (@p0, @p1, true, @p2) RETURNING ID",
                            Unique(), "Gang " & Unique(), AccountingCode), Guid)
    End Function

    Private Shared Function AddPerson(Surname As String, Gang As Guid) As Guid
        ' Guid.Empty means no gang and is sent as DBNull. CObj gives both branches of If the type
        ' Object. Every person gets a pay rate of 10.
        Return CType(Scalar("INSERT INTO tblPEOPLE (FirstName, Surname, Gang, HourlyPayRate, LastModifiedBy) VALUES ('Pat', @p0, @p1, 10, @p2) RETURNING ID",
                            Surname, If(Gang = Guid.Empty, CObj(DBNull.Value), Gang), Admin().ID), Guid)
    End Function

    ''' <summary>
    ''' A product group packed yesterday from 06:00 to 14:00 on a new line (an order of 400 made), and
    ''' the person on that line from 06:00 to 14:00 with 30 minutes' lunch: 7.5 hours.
    ''' </summary>
    Private Shared Sub AddPacking(Person As Guid, Group As String)
        ' Both times fall yesterday, inside the default range that the first test expects to begin
        ' at Today minus 7.
        Dim Start As DateTime = Today.AddDays(-1).AddHours(6), Finish As DateTime = Today.AddDays(-1).AddHours(14)
        ' @p0 fills both GroupCode and Name, so the group appears as "Packing " & Group in the
        ' preview and as Group on the unit cost sheet.
        Dim GroupID As Object = Scalar("INSERT INTO tblPRODUCT_GROUP (GroupCode, Name, Export_Labour_ID) VALUES (@p0, @p0, 'PK1') RETURNING ID", Group)
        Dim Product As Object = Scalar("INSERT INTO tblPRODUCT (ProductCode, Name, ProductGroup, LastModifiedBy) VALUES (@p0, @p0, @p1, @p2) RETURNING ID", Unique(), GroupID, Admin().ID)
        ' The line number is one more than the highest existing number, or 1 on an empty table, so
        ' each call adds a new line.
        Dim Line As Object = Scalar("INSERT INTO tblPRODUCTION_LINE (Number, Name) SELECT coalesce(max(Number), 0) + 1, @p0 FROM tblPRODUCTION_LINE RETURNING ID", "Line " & Unique())
        ' RequiredDate and Started both take @p2 (Start). The status is whichever row tblSTATUS
        ' returns first, so that table needs at least one row to give a status.
        Scalar("INSERT INTO tblPRODUCTION_ORDER (Product, Status, RequiredDate, ProductionLine, Started, Finished, ProducedQty, CreatedBy, ModifiedBy) " &
               "SELECT @p0, (SELECT ID FROM tblSTATUS LIMIT 1), @p2, @p1, @p2, @p3, 400, @p4, @p4", Product, Line, Start, Finish, Admin().ID)
        ' 06:00 to 14:00 is 8 hours; taking off 30 lunch minutes leaves the 7.50 the first test
        ' expects for the gang member.
        Scalar("INSERT INTO tblPRODUCTION_LINE_PERSON_ALLOCATIONS (Person, ProductionLine, StartDate, EndDate, Lunch_Minutes, EnteredBy, LastModifiedBy) " &
               "VALUES (@p0, @p1, @p2, @p3, 30, @p4, @p4)", Person, Line, Start, Finish, Admin().ID)
    End Sub

    ''' <summary>An indirect task that the person did yesterday from 15:00 to 17:00: 2 hours.</summary>
    Private Shared Sub AddTaskTime(Person As Guid, Task As String)
        ' Each call makes a new task named Task, with export ID 'IT1'.
        Dim TaskID As Object = Scalar("INSERT INTO tblLABOUR_INDIRECT_TASKS (Name, Export_Labour_ID, LastModifiedBy) VALUES (@p0, 'IT1', @p1) RETURNING ID", Task, Admin().ID)
        ' 15:00 to 17:00 yesterday is 2 hours, which the preview shows as 2.00.
        Scalar("INSERT INTO tblPERSON_TIME_OF_ATTENDANCE_INDIRECT_TASKS (Person, Task, ClockedIn, ClockedOut, LastModifiedBy) VALUES (@p0, @p1, @p2, @p3, @p4)",
               Person, TaskID, Today.AddDays(-1).AddHours(15), Today.AddDays(-1).AddHours(17), Admin().ID)
    End Sub

    Private Shared Function Find(Of T As Control)(Window As Form, Name As String) As T
        ' Searches every descendant by name. Single throws if no control or more than one control
        ' matches, so a renamed control fails the test at once.
        Return DirectCast(Window.Controls.Find(Name, True).Single(), T)
    End Function

    ''' <summary>The preview's rows as "Surname: TaskDes, Hours".</summary>
    Private Shared Function Shown(Export As Form) As List(Of String)
        ' Hours is formatted to two decimals, so a row reads like "Payroll3F9A0C1B: Sweeping
        ' 3F9A0C1B, 2.00".
        Return Find(Of DataGridView)(Export, "dgvLabourExport").Rows.Cast(Of DataGridViewRow).
            Select(Function(Row) String.Format("{0}: {1}, {2:0.00}", Row.Cells("Surname").Value, Row.Cells("TaskDes").Value, Row.Cells("Hours").Value)).ToList()
    End Function

    ''' <summary>Answers the save dialog (Mono draws it as a form of its own): saves to Path, noting the file name it offered.</summary>
    Private Shared Function SaveTo(Path As String, Offered As List(Of String)) As Action(Of Form)
        ' Walks the dialog's whole control tree with an explicit stack, because the file name box
        ' and the Save button may be nested inside other controls.
        Return Sub(Dialog)
                   Dim Controls As New List(Of Control)
                   Dim Pending As New Stack(Of Control)(Dialog.Controls.Cast(Of Control))
                   While Pending.Count > 0
                       Dim Current As Control = Pending.Pop()
                       Controls.Add(Current)
                       For Each Child As Control In Current.Controls
                           Pending.Push(Child)
                       Next
                   End While
                   ' The file name box is the combo box whose text starts with "Labour Report",
                   ' which is the proposed name; First throws if no box matches.
                   Dim FileName As ComboBox = Controls.OfType(Of ComboBox).First(Function(Box) Box.Text.StartsWith("Labour Report"))
                   ' The proposed name is recorded before it is overwritten, so the test can check
                   ' the date range it carried.
                   Offered.Add(FileName.Text)
                   FileName.Text = Path
                   Controls.OfType(Of Button).First(Function(Button) Button.Text = "Save").PerformClick()
               End Sub
    End Function

    ''' <summary>
    ''' One gang member has 7.5 packing hours and one person with no gang has 2 task hours; the
    ''' preview is read on opening and again after the gang is chosen.
    ''' </summary>
    <Fact>
    Public Sub PreviewShowsTheHoursOfPeopleInNoGangThenOfTheChosenGang()
        Dim Gang As Guid = AddGang("AC" & Unique())
        Dim InGang As String = "Gang" & Unique(), NoGang As String = "Payroll" & Unique()
        Dim Group As String = "Apples " & Unique(), Task As String = "Sweeping " & Unique()
        AddPacking(AddPerson(InGang, Gang), Group)
        Dim Staff As Guid = AddPerson(NoGang, Guid.Empty)
        AddTaskTime(Staff, Task)
        ' Values are gathered inside the callback because the assertions run only after Run has
        ' returned.
        Dim FirstShown, GangShown, Columns As New List(Of String)
        Dim IDShown As Boolean = True
        Dim Format As String = "", From As Date
        Dim Dialogs As New LabourExportDialogs()
        Dialogs.Run(Admin(), Sub(Export)
                                 FirstShown.AddRange(Shown(Export))
                                 Format = CStr(Find(Of ComboBox)(Export, "cboExportFormat").SelectedItem)
                                 From = Find(Of DateTimePicker)(Export, "dtpDateFrom").Value.Date
                                 Dim Grid As DataGridView = Find(Of DataGridView)(Export, "dgvLabourExport")
                                 IDShown = Grid.Columns("ID").Visible
                                 Columns.AddRange(Grid.Columns.Cast(Of DataGridViewColumn).Select(Function(Column) Column.Name))
                                 ' Choosing the gang by its ID should refresh the grid, which the
                                 ' second read then captures.
                                 Find(Of ComboBox)(Export, "cboGang").SelectedValue = Gang
                                 GangShown.AddRange(Shown(Export))
                                 Export.Close()
                             End Sub)

        ' The preview alone should record nothing in Dialogs.Dialogs.
        Assert.Empty(Dialogs.Dialogs)
        Assert.Equal("Accu-man", Format)
        Assert.Equal(Today.AddDays(-7), From)
        Assert.Contains(NoGang & ": " & Task & ", 2.00", FirstShown)
        ' Before a gang is chosen, the gang member's hours must be absent.
        Assert.DoesNotContain(FirstShown, Function(Row) Row.StartsWith(InGang))
        Assert.False(IDShown)
        Assert.DoesNotContain("Product Group", Columns)
        ' Once the gang is chosen, only its member remains, at 8 hours less 30 lunch minutes,
        ' shown as 7.50.
        Assert.Equal({InGang & ": Packing " & Group & ", 7.50"}, GangShown)
    End Sub

    <Fact>
    Public Sub ExportWritesASheetPerGangThePayrollAndTheUnitCost()
        Dim Code As String = "AC" & Unique()
        Dim InGang As String = "Gang" & Unique(), Uncoded As String = "Uncoded" & Unique(), NoGang As String = "Payroll" & Unique()
        Dim Group As String = "Pears " & Unique(), Task As String = "Loading " & Unique()
        ' The three people are a member of a coded gang with packing, a member of an uncoded gang
        ' with task time, and a person with no gang with task time.
        AddPacking(AddPerson(InGang, AddGang(Code)), Group)
        AddTaskTime(AddPerson(Uncoded, AddGang("")), "Sorting " & Unique())
        AddTaskTime(AddPerson(NoGang, Guid.Empty), Task)
        Dim Path As String = IO.Path.Combine(IO.Path.GetTempPath(), "LabourExport " & Unique() & ".xlsx")
        Dim Offered As New List(Of String)
        Dim Dialogs As New LabourExportDialogs()
        ' The queued answer handles the save dialog that pressing cmdExport brings up.
        Dialogs.Answers.Enqueue(SaveTo(Path, Offered))
        Dialogs.Run(Admin(), Sub(Export)
                                 ModalDialogs.Press(Export, "cmdExport")
                                 Export.Close()
                             End Sub)

        ' Two entries are expected, and the second is the completion message recorded as caption |
        ' body.
        Assert.Equal(2, Dialogs.Dialogs.Count)
        Assert.Equal(Text("Exported") & " | " & Text("Export_Complete"), Dialogs.Dialogs(1))
        ' The offered name covers the default range, seven days ago to today, written as day,
        ' month, year.
        Assert.Equal({String.Format("Labour Report {0:dd MM yyyy} - {1:dd MM yyyy}", Today.AddDays(-7), Today)}, Offered)
        Using Book As New ClosedXML.Excel.XLWorkbook(Path)
            Dim Sheets As List(Of String) = Book.Worksheets.Select(Function(Sheet) Sheet.Name).ToList()
            Assert.Contains(Code, Sheets)
            ' The pay roll sheet is second to last and the unit cost sheet is last, after the gang
            ' sheets.
            Assert.Equal(Text("Pay_Roll"), Sheets(Sheets.Count - 2))
            Assert.Equal(Text("Unit_Cost"), Sheets.Last())
            ' Gathers the text of every used cell on the named sheet.
            Dim Cells = Function(Sheet As String) Book.Worksheet(Sheet).CellsUsed().Select(Function(Cell) Cell.GetString()).ToList()
            Assert.Contains("Packing " & Group, Cells(Code))
            Assert.Contains(InGang, Cells(Code))
            ' The ID column that is hidden in the preview must not reach the gang sheet.
            Assert.DoesNotContain("ID", Cells(Code))
            Assert.Contains(Task, Cells(Text("Pay_Roll")))
            Assert.Contains(Group, Cells(Text("Unit_Cost")))
            ' A gang with no accounting code has no sheet, so its people are in none.
            Assert.DoesNotContain(Book.Worksheets, Function(Sheet) Sheet.CellsUsed().Any(Function(Cell) Cell.GetString() = Uncoded))
        End Using
        ' Removes the temp workbook once the Using block has released it.
        IO.File.Delete(Path)
    End Sub

    <Fact>
    Public Sub ExportWithNoLabourInTheDatesSaysSo()
        Dim Dialogs As New LabourExportDialogs()
        Dialogs.Run(Admin(), Sub(Export)
                                 ' A week in 1990 lies long before the rows these helpers insert,
                                 ' which are all dated yesterday.
                                 Find(Of DateTimePicker)(Export, "dtpDateFrom").Value = New Date(1990, 1, 1)
                                 Find(Of DateTimePicker)(Export, "dtpDateTo").Value = New Date(1990, 1, 7)
                                 ModalDialogs.Press(Export, "cmdExport")
                                 Export.Close()
                             End Sub)

        ' The failure message is the only entry, so no save dialog was shown.
        Assert.Equal({Text("Export_Failed_Caption") & " | " & Text("Export_Failed_Body")}, Dialogs.Dialogs)
    End Sub

    <Fact>
    Public Sub CloseEndsTheScreenOpenedAsADialog()
        Dim Result As DialogResult = DialogResult.None
        Dim Dialogs As New ModalDialogs()
        ' The form is opened with ShowDialog rather than Show; pressing cmdClose must end it with
        ' Cancel and show no message.
        Dialogs.Run(Function() New frmLabour_Export(), Sub(Export) ModalDialogs.Press(Export, "cmdClose"),
                    Sub(Export) Result = Export.ShowDialog(Admin(), Nothing))

        Assert.Empty(Dialogs.Dialogs)
        Assert.Equal(DialogResult.Cancel, Result)
    End Sub
End Class

''' <summary>ActionDialogs opening frmLabour_Export for a user as the start does (Show(User, Parent)).</summary>
Friend Class LabourExportDialogs
    Inherits ActionDialogs

    ''' <summary>
    ''' Hands the factory, an opener calling Show(User, Nothing) with no parent, and Drive to the
    ''' inherited Run, with Modal False because Show returns without blocking.
    ''' </summary>
    Public Overloads Sub Run(User As DalviTra.User, Drive As Action(Of Form))
        Run(Function() New frmLabour_Export(), Sub(Window) DirectCast(Window, frmLabour_Export).Show(User, Nothing), Drive, Modal:=False)
    End Sub
End Class
