' Drives the standard costs screen end to end against a test database. Each test seeds a product
' group of its own through parameterised SQL and opens the form through Run or OpenFromMenu. It
' then works the combo boxes, grid and buttons from inside the form's message loop, as a user
' would, and compares the recorded dialogs and the rates stored in tblPRODUCT. Seeded products
' always start with overhead rate 1 and transport rate 2, so a changed value shows which rate a
' save touched. The constructor runs before each test, connecting and making sure both cost areas
' exist.
Imports System.Data.SqlClient
Imports Standard_Costs_Maintenance

''' <summary>
''' Jobs of 012_StandardCostsMaintenance, driven through frmStandard_Costs_Maintenance opened as
''' the start's menu opens it (Show(User)).
''' </summary>
Public Class StandardCostsMaintenanceTests

    ''' <summary>
    ''' Written as LastModifiedBy on every product AddGroup inserts.
    ''' </summary>
    Private Const AdminID As String = "00000000-0000-0000-0000-000000000001"

    Public Sub New()
        TestDatabase.Connect()
        ' The cost areas the screen offers: a fixed list no screen maintains.
        For Each Area In {"Overheads", "Transport"}
            ' WHERE NOT EXISTS makes this repeatable: xUnit builds a new instance for every test,
            ' and without the guard each test would add another copy of both areas, which would
            ' break the area list asserted in ListsTheChosenGroupsProductsWithTheirRates.
            Query("INSERT INTO tblCONTROL_DATA (Application, Value, Display) SELECT @p0, @p1, @p1 " &
                  "WHERE NOT EXISTS (SELECT 1 FROM tblCONTROL_DATA WHERE Application = @p0 AND Value = @p1)",
                  "Costings_Standard_Costs", Area)
        Next
    End Sub

    Private Shared Function Text(Name As String) As String
        ' Reads the text from the screen's own resources, so expected dialog texts follow what the
        ' screen's assembly holds instead of copies kept here.
        Return New Resources.ResourceManager("Standard_Costs_Maintenance.Strings", GetType(frmStandard_Costs_Maintenance).Assembly).GetString(Name)
    End Function

    Private Shared Function Admin() As DalviTra.User
        Return New DalviTra.User(TestDatabase.AdminUsername)
    End Function

    ''' <summary>Runs SQL against the test database; values are passed as @p0, @p1, ...</summary>
    Private Shared Function Query(Sql As String, ParamArray Values() As Object) As DataTable
        ' Each call opens and closes its own connection, and parameters are bound by position, so
        ' Values(0) becomes @p0. Statements that return no rows still go through ExecuteReader and
        ' give an empty table.
        Using Connection As New SqlConnection(DalviTra.Database_Connection.ConnectionString)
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

    ''' <summary>A product group of its own holding products with the given codes (rates 1 and 2).</summary>
    Private Shared Function AddGroup(ParamArray Codes() As String) As Guid
        Dim ID As Guid = Guid.NewGuid
        ' The group code is SC plus the first 8 hex digits of the new ID and also serves as its
        ' name, so each test's group stays apart from every other's.
        Query("INSERT INTO tblPRODUCT_GROUP (ID, GroupCode, Name) VALUES (@p0, @p1, @p1)", ID, "SC" & ID.ToString("N").Substring(0, 8))
        For Each Code In Codes
            ' Rates 1 and 2 differ, so a save into the wrong column shows up in Rates.
            Query("INSERT INTO tblPRODUCT (ProductCode, Name, ProductGroup, Costing_Overhead_Rate_Tray, Costing_Transport_Rate_Tray, LastModifiedBy) " &
                  "VALUES (@p0, @p1, @p2, 1, 2, @p3)", Code, "Product " & Code, ID, New Guid(AdminID))
        Next
        Return ID
    End Function

    Private Shared Function NewCode() As String
        ' P plus 8 upper-case hex digits, e.g. P1A2B3C4D, so Listed and RowOf meet each test's
        ' products only once.
        Return "P" & Guid.NewGuid.ToString("N").Substring(0, 8).ToUpper
    End Function

    ''' <summary>The stored overhead and transport rates of a product.</summary>
    Private Shared Function Rates(Code As String) As Decimal()
        ' Rows(0) throws if the code is absent. The result is {overhead, transport}, the order the
        ' asserts compare against.
        Dim Row = Query("SELECT Costing_Overhead_Rate_Tray, Costing_Transport_Rate_Tray FROM tblPRODUCT WHERE ProductCode = @p0", Code).Rows(0)
        Return {CDec(Row(0)), CDec(Row(1))}
    End Function

    Private Shared Function Find(Of T As Control)(Window As Form, Name As String) As T
        ' Searches nested containers too, and Single throws unless exactly one control has the
        ' name, so a renamed control fails here.
        Return DirectCast(Window.Controls.Find(Name, True).Single(), T)
    End Function

    Private Shared Function Grid(Window As Form) As DataGridView
        Return Find(Of DataGridView)(Window, "dgCosts")
    End Function

    Private Shared Function Listed(Window As Form) As List(Of String)
        ' Kept in the grid's row order, which ListsTheChosenGroupsProductsWithTheirRates expects
        ' to be sorted by code.
        Return Grid(Window).Rows.Cast(Of DataGridViewRow).Select(Function(Row) CStr(Row.Cells("Code").Value)).ToList()
    End Function

    Private Shared Function RowOf(Window As Form, Code As String) As DataGridViewRow
        ' Single throws when the code is not shown or is shown twice.
        Return Grid(Window).Rows.Cast(Of DataGridViewRow).Single(Function(Row) CStr(Row.Cells("Code").Value) = Code)
    End Function

    ''' <summary>Edits a cell as the user does: makes it current, types into it and leaves it.</summary>
    Private Shared Sub EditCell(Window As Form, Code As String, Column As String, Typed As String)
        Dim Costs = Grid(Window)
        ' BeginEdit works on the current cell, so the cell must be made current first. EndEdit
        ' commits the typed text through the grid's own parsing, so bad text reaches the screen's
        ' data error handling, as RateThatIsNotANumberIsRefused expects.
        Costs.CurrentCell = RowOf(Window, Code).Cells(Column)
        Costs.BeginEdit(True)
        Costs.EditingControl.Text = Typed
        Costs.EndEdit()
    End Sub

    ''' <summary>Chooses the product group and the cost area in the screen's filters.</summary>
    Private Shared Sub Choose(Window As Form, Group As Guid, Area As String)
        ' The tests read the grid straight after these assignments, so they depend on the screen
        ' refilling it as each filter changes. The group is set before the area.
        Find(Of ComboBox)(Window, "cboProductGroup").SelectedValue = Group
        Find(Of ComboBox)(Window, "cboCostArea").SelectedValue = Area
    End Sub

    ''' <summary>
    ''' Opens the screen for the administrator and drives it once shown; returns the dialogs shown. The
    ''' form disposes itself when closed, so it runs in a message loop of its own, not ShowDialog.
    ''' </summary>
    Private Shared Function Run(Drive As Action(Of Form)) As List(Of String)
        Dim Dialogs As New ModalDialogs()
        ' The second lambda drives the form and the third shows it. Closing in Finally ends the
        ' message loop even when Drive throws, so a failing assertion does not leave the loop
        ' running.
        Dialogs.Run(Function() New frmStandard_Costs_Maintenance(),
                    Sub(Window)
                        Try
                            Drive(Window)
                        Finally
                            Window.Close()
                        End Try
                    End Sub,
                    Sub(Window)
                        ' Show(User) can refuse the user and dispose the form before returning, so
                        ' Application.Run is started only for a form that survived Show.
                        Window.Show(Admin())
                        If Not Window.IsDisposed Then Application.Run(New ApplicationContext(Window))
                    End Sub)
        ' Each entry is a dialog's caption and text joined as Caption | Text, the shape the
        ' asserts build.
        Return Dialogs.Dialogs
    End Function

    <Fact>
    Public Sub ListsTheChosenGroupsProductsWithTheirRates()
        ' Other sits in a second group, so the unfiltered list and the group filter can be told
        ' apart.
        Dim A As String = NewCode(), B As String = NewCode(), Other As String = NewCode()
        Dim Group = AddGroup(A, B)
        AddGroup(Other)
        Dim All, InGroup, Groups, Areas As List(Of String)
        Dim Overhead As Object = Nothing
        Dim Dialogs = Run(Sub(Window)
                              ' Read before any choice is made, so these capture what the screen
                              ' loads on opening.
                              Groups = Find(Of ComboBox)(Window, "cboProductGroup").Items.Cast(Of DataRowView).Select(Function(R) CStr(R("Name"))).ToList()
                              Areas = Find(Of ComboBox)(Window, "cboCostArea").Items.Cast(Of DataRowView).Select(Function(R) CStr(R("Value"))).ToList()
                              ' Before Choose, the grid lists products of every group, which is
                              ' why Other must appear.
                              All = Listed(Window)
                              Choose(Window, Group, "ALL")
                              InGroup = Listed(Window)
                              Overhead = RowOf(Window, A).Cells("Overhead Tray Rate").Value
                          End Sub)

        Assert.Empty(Dialogs)
        Assert.Equal("ALL", Groups(0))
        Assert.Equal({"ALL", "Overheads", "Transport"}, Areas)
        Assert.Contains(Other, All)
        ' The group filter leaves only A and B, sorted by code.
        Assert.Equal({A, B}.OrderBy(Function(Code) Code), InGroup)
        ' AddGroup's overhead rate of 1 reaches the grid unchanged.
        Assert.Equal(1D, CDec(Overhead))
    End Sub

    <Fact>
    Public Sub CostAreaShowsItsRateAndTheBulkValue()
        Dim Group = AddGroup(NewCode())
        Dim Seen As New List(Of String)
        Dim Dialogs = Run(Sub(Window)
                              Dim Costs = Grid(Window)
                              For Each Area In {"ALL", "Overheads", "Transport"}
                                  Choose(Window, Group, Area)
                                  ' Joins three Booleans; for example, Overheads gives
                                  ' True,False,True: overhead column shown, transport column
                                  ' hidden, bulk value box shown.
                                  Seen.Add(String.Join(",", Costs.Columns("Overhead Tray Rate").Visible, Costs.Columns("Transport Tray Rate").Visible,
                                                       Find(Of NumericUpDown)(Window, "numCostCentre").Visible))
                              Next
                          End Sub)

        Assert.Empty(Dialogs)
        ' ALL shows both rate columns and hides the bulk box, and each named area shows only its
        ' own column together with the box.
        Assert.Equal({"True,True,False", "True,False,True", "False,True,True"}, Seen)
    End Sub

    <Fact>
    Public Sub BulkRateGoesToEveryTickedProductAndIsSaved()
        Dim A As String = NewCode(), B As String = NewCode()
        Dim Group = AddGroup(A, B)
        Dim Dialogs = Run(Sub(Window)
                              Choose(Window, Group, "Overheads")
                              ' Ticking the head box ticks every row, so the bulk value goes to A
                              ' and B alike.
                              Find(Of CheckBox)(Window, "chkCheckAll").Checked = True
                              Find(Of NumericUpDown)(Window, "numCostCentre").Value = 0.1234D
                              ModalDialogs.Press(Window, "cmdSave")
                          End Sub)

        ' A single dialog confirms the save and names the area.
        Assert.Equal({Text("SaveUpdateGeneralCaption") & " | " & String.Format(Text("SaveUpdateGeneral"), "Overheads")}, Dialogs)
        ' Only the overhead rate changes: 1 becomes 0.1234 while transport stays 2.
        Assert.Equal({0.1234D, 2D}, Rates(A))
        Assert.Equal({0.1234D, 2D}, Rates(B))
    End Sub

    <Fact>
    Public Sub EditedRowIsTickedAndSavedAndAnUntickedRowIsNot()
        Dim A As String = NewCode(), B As String = NewCode()
        Dim Group = AddGroup(A, B)
        Dim Ticked As Boolean
        Dim Dialogs = Run(Sub(Window)
                              Choose(Window, Group, "Transport")
                              EditCell(Window, A, "Transport Tray Rate", "3.5")
                              ' Read straight after the edit, to show that editing a rate ticks
                              ' its row.
                              Ticked = CBool(RowOf(Window, A).Cells("Select").Value)
                              EditCell(Window, B, "Transport Tray Rate", "7.25")
                              ' Unticking B takes its edit back.
                              Grid(Window).CurrentCell = RowOf(Window, B).Cells("Select")
                              ' The tick cell is made current first, as a click would make it;
                              ' after the tick is removed, B's typed 7.25 must not be saved.
                              RowOf(Window, B).Cells("Select").Value = False
                              ModalDialogs.Press(Window, "cmdSave")
                          End Sub)

        Assert.True(Ticked)
        Assert.Equal({Text("SaveUpdateGeneralCaption") & " | " & String.Format(Text("SaveUpdateGeneral"), "Transport")}, Dialogs)
        ' A keeps overhead 1 and gets transport 3.5, while the unticked B keeps 2.
        Assert.Equal({1D, 3.5D}, Rates(A))
        Assert.Equal({1D, 2D}, Rates(B))
    End Sub

    <Fact>
    Public Sub SearchNarrowsTheList()
        Dim A As String = NewCode(), B As String = NewCode()
        Dim Group = AddGroup(A, B)
        Dim Found As List(Of String)
        Dim Dialogs = Run(Sub(Window)
                              Choose(Window, Group, "ALL")
                              ' The search text is the name AddGroup gave B: Product followed by
                              ' its code.
                              ModalDialogs.Type(Window, "txtSearch", "Product " & B)
                              ModalDialogs.Press(Window, "cmdSearch")
                              Found = Listed(Window)
                          End Sub)

        Assert.Empty(Dialogs)
        Assert.Equal({B}, Found)
    End Sub

    <Fact>
    Public Sub RateThatIsNotANumberIsRefused()
        Dim A As String = NewCode()
        Dim Group = AddGroup(A)
        Dim Dialogs = Run(Sub(Window)
                              Choose(Window, Group, "Overheads")
                              EditCell(Window, A, "Overhead Tray Rate", "abc")
                              ' Throws the refused text away before the window is closed.
                              Grid(Window).CancelEdit()
                          End Sub)

        ' The data error message places the decimal error text after a line break.
        Assert.Equal({Text("DataErrorGeneralCaption") & " | " & String.Format(Text("DataErrorGeneral"), Environment.NewLine, Text("DataErrorDecimal"))}, Dialogs)
        ' Both stored rates keep their seeded values.
        Assert.Equal({1D, 2D}, Rates(A))
    End Sub

    ''' <summary>Opens the screen as the start's menu does (Show(User)); tells whether it stayed open.</summary>
    Private Shared Function OpenFromMenu(User As DalviTra.User, Dialogs As ModalDialogs) As Boolean
        Dim Opened As Boolean
        ' Drive does nothing here; the third lambda shows the form, records the outcome and closes
        ' it.
        Dialogs.Run(Function() New frmStandard_Costs_Maintenance(),
                    Sub(Window)
                    End Sub,
                    Sub(Window)
                        Window.Show(User)
                        ' A refused user can leave the form disposed or merely not visible, so
                        ' both conditions are checked.
                        Opened = Not Window.IsDisposed AndAlso Window.Visible
                        If Opened Then Window.Close()
                    End Sub)
        Return Opened
    End Function

    <Fact>
    Public Sub NoUserIsRefused()
        Dim Dialogs As New ModalDialogs()

        ' No user at all gets the start-up text, not the role check text.
        Assert.False(OpenFromMenu(Nothing, Dialogs))
        Assert.Equal({Text("Security_Startup_Caption") & " | " & Text("Security_Startup_Body")}, Dialogs.Dialogs)
    End Sub

    <Fact>
    Public Sub OnlyAdminOrCostingsUsersAreAdmitted()
        ' Users are built in memory with a username and one role each. SALES is refused with the
        ' role check text, and COSTINGS is admitted with no dialog.
        Dim Sales As New DalviTra.User With {.Username = "Sales.Clerk", .Roles = New List(Of String) From {"SALES"}}
        Dim Costings As New DalviTra.User With {.Username = "Cost.Clerk", .Roles = New List(Of String) From {"COSTINGS"}}
        Dim Refused As New ModalDialogs(), Admitted As New ModalDialogs()

        Assert.False(OpenFromMenu(Sales, Refused))
        Assert.Equal({Text("Security_Startup_Caption") & " | " & Text("Security_Check_Body")}, Refused.Dialogs)
        Assert.True(OpenFromMenu(Costings, Admitted))
        Assert.Empty(Admitted.Dialogs)
    End Sub
End Class
