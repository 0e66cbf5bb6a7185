' Drives the product-group list and its details dialog against the test database. Tests seed rows
' with direct SQL, open the list modally as admin through ScreenDialogs, act on it in a driver,
' and then check both the messages raised and the rows stored. Work inside the details dialog is
' registered in Dialogs.Drivers under the form's name, so it runs whenever the list opens that
' dialog from NEW or EDIT. Answers to confirmations are queued before the list opens. Expected
' message text is read from the Strings resources of the list's assembly, and each test uses a
' fresh code so that tests do not see each other's rows.
Imports Product_Group_Maintenance

''' <summary>
''' Jobs of 040_ProductGroupMaintenance, driven through frmProductGroups as the start opens it;
''' NEW and EDIT open frmProductGroupDetails from there.
''' </summary>
Public Class ProductGroupMaintenanceTests

    ''' <summary>The list loads its groups while it is being made, so the database is set first.</summary>
    Public Sub New()
        TestDatabase.Connect()
    End Sub

    Private Shared Function Text(Name As String) As String
        ' Looks the name up in the Product_Group_Maintenance.Strings resources of the list's
        ' assembly for the current UI culture; an unknown name gives Nothing.
        Return New Resources.ResourceManager("Product_Group_Maintenance.Strings", GetType(frmProductGroups).Assembly).GetString(Name)
    End Function

    Private Shared Function Admin() As DalviTra.User
        Return New DalviTra.User(TestDatabase.AdminUsername)
    End Function

    ''' <summary>A code no other test uses.</summary>
    Private Shared Function NewCode() As String
        ' "PG" followed by 8 upper-case hex digits, for example "PG3F2A9C1B".
        Return "PG" & Guid.NewGuid.ToString("N").Substring(0, 8).ToUpper
    End Function

    ''' <summary>Runs SQL against the test database; values are passed as @p0, @p1, ...</summary>
    Private Shared Function Query(Sql As String, ParamArray Values() As Object) As DataTable
        Using Connection As New SqlClient.SqlConnection(DalviTra.Database_Connection.ConnectionString)
            Using Command As New SqlClient.SqlCommand(Sql, Connection)
                For i As Integer = 0 To Values.Length - 1
                    Command.Parameters.AddWithValue("@p" & i, Values(i))
                Next
                Connection.Open()
                Dim Table As New DataTable()
                ' DataTable.Load reads every row of the reader, so the table stays usable after
                ' End Using closes the connection.
                Table.Load(Command.ExecuteReader())
                Return Table
            End Using
        End Using
    End Function

    ''' <summary>A group named "Group [code]"; Columns/Values add more columns as SQL text.</summary>
    Private Shared Function AddGroup(Code As String, Optional Columns As String = "", Optional Values As String = "") As Guid
        Dim ID As Guid = Guid.NewGuid
        ' Columns and Values are joined in as SQL text and each must begin with a comma. For
        ' example, ", Enabled" and ", false" give (ID, GroupCode, Name, Enabled) VALUES (@p0, @p1,
        ' @p2, false). Only ID, code and name are parameters.
        Query("INSERT INTO tblPRODUCT_GROUP (ID, GroupCode, Name" & Columns & ") VALUES (@p0, @p1, @p2" & Values & ")", ID, Code, "Group " & Code)
        ' Returned so that tests can link other rows to the group.
        Return ID
    End Function

    Private Shared Function Exists(Code As String) As Boolean
        ' True only when exactly one row holds the code; no row or a duplicate gives False.
        Return Query("SELECT ID FROM tblPRODUCT_GROUP WHERE GroupCode = @p0", Code).Rows.Count = 1
    End Function

    Private Shared Function Find(Of T As Control)(Window As Form, Name As String) As T
        ' Searches nested controls too. Single throws unless exactly one control has the name, and
        ' DirectCast throws if that control is not a T.
        Return DirectCast(Window.Controls.Find(Name, True).Single(), T)
    End Function

    Private Shared Function Codes(List As Form) As List(Of String)
        ' Reads the GroupCode cell of each grid row in display order, so the result reflects any
        ' filter or search the list has applied.
        Return Find(Of DataGridView)(List, "dgProductGroups").Rows.Cast(Of DataGridViewRow).Select(Function(Row) CStr(Row.Cells("GroupCode").Value)).ToList()
    End Function

    Private Shared Sub SelectGroup(List As Form, Code As String)
        Dim Grid = Find(Of DataGridView)(List, "dgProductGroups")
        ' The Name cell is used rather than ID, which the list hides, because a hidden cell cannot
        ' become current. Setting it selects the row that DELETE and EDIT act on, and Single
        ' throws unless the code is listed exactly once.
        Grid.CurrentCell = Grid.Rows.Cast(Of DataGridViewRow).Single(Function(Row) CStr(Row.Cells("GroupCode").Value) = Code).Cells("Name")
    End Sub

    ''' <summary>Opens the list as the start does, drives it and closes it.</summary>
    Private Shared Sub RunList(Dialogs As ScreenDialogs, Drive As Action(Of Form))
        ' The list is shown modally as admin; the driver runs while it is open and then closes it
        ' so that ShowDialog returns.
        Dialogs.Run(Function() New frmProductGroups(),
                    Sub(List)
                        Drive(List)
                        List.Close()
                    End Sub,
                    Sub(List) List.ShowDialog(Admin()))
    End Sub

    ''' <summary>Presses NEW and, in the details, types code and name and presses SAVE, then CANCEL if still open.</summary>
    Private Shared Function SaveNew(Code As String, Name As String) As List(Of String)
        Dim Dialogs As New ScreenDialogs()
        ' Registered under the details form's name, so it runs when NEW opens that dialog.
        Dialogs.Drivers("frmProductGroupDetails") =
            Sub(Details)
                ModalDialogs.Type(Details, "txtProductGroupCode", Code)
                ModalDialogs.Type(Details, "txtName", Name)
                ModalDialogs.Press(Details, "cmdSave")
                ' A refused save leaves the dialog undisposed, so CANCEL is pressed to leave it.
                If Not Details.IsDisposed Then ModalDialogs.Press(Details, "cmdCancel")
            End Sub
        RunList(Dialogs, Sub(List) ModalDialogs.Press(List, "cmdNew"))
        Return Dialogs.Dialogs
    End Function

    ''' <summary>Selects the group and presses DELETE, answering the confirmation Yes.</summary>
    Private Shared Function Delete(Code As String) As List(Of String)
        Dim Dialogs As New ScreenDialogs()
        ' Queued before the list opens, so the confirmation that DELETE raises is answered Yes; it
        ' is also the first message returned.
        Dialogs.Answers.Enqueue("Yes")
        RunList(Dialogs, Sub(List)
                             SelectGroup(List, Code)
                             ModalDialogs.Press(List, "cmdDelete")
                         End Sub)
        Return Dialogs.Dialogs
    End Function

    <Fact>
    Public Sub ListShowsEnabledGroupsDisabledOnRequestAndSearches()
        Dim Code As String = NewCode()
        ' Two enabled groups and one disabled group; the ", Enabled" and ", false" pair adds the
        ' Enabled column to the insert.
        AddGroup(Code & "A")
        AddGroup(Code & "B")
        AddGroup(Code & "OFF", ", Enabled", ", false")
        Dim Enabled, All, Found As List(Of String)
        Dim IDHidden As Boolean
        Dim Dialogs As New ScreenDialogs()
        RunList(Dialogs, Sub(List)
                             ' Read while the list is on its default filter, which the asserts
                             ' expect to hide disabled groups.
                             Enabled = Codes(List)
                             IDHidden = Not Find(Of DataGridView)(List, "dgProductGroups").Columns("ID").Visible
                             ' Unchecking is expected to reload the grid with disabled groups
                             ' included.
                             Find(Of CheckBox)(List, "chkEnabled").Checked = False
                             All = Codes(List)
                             ' Searching for the B code must leave that single row, so Found
                             ' equals a one-item array.
                             ModalDialogs.Type(List, "txtSearch", Code & "B")
                             ModalDialogs.Press(List, "cmdSearch")
                             Found = Codes(List)
                         End Sub)

        Assert.Empty(Dialogs.Dialogs)
        Assert.Contains(Code & "A", Enabled)
        Assert.DoesNotContain(Code & "OFF", Enabled)
        Assert.True(IDHidden)
        Assert.Contains(Code & "OFF", All)
        Assert.Equal({Code & "B"}, Found)
    End Sub

    <Fact>
    Public Sub NewGroupIsSavedWithItsDetailsAndListed()
        Dim Code As String = NewCode()
        Dim Unit As Guid = Guid.NewGuid
        ' A unit row is added so that the unit combo has this ID to offer.
        Query("INSERT INTO tblPRODUCT_UOM (ID, Name, Type) VALUES (@p0, @p1, 'Produce')", Unit, "Kg " & Code)
        Dim Listed As List(Of String)
        Dim Dialogs As New ScreenDialogs()
        Dialogs.Drivers("frmProductGroupDetails") =
            Sub(Details)
                ModalDialogs.Type(Details, "txtProductGroupCode", Code)
                ModalDialogs.Type(Details, "txtName", "Strawberries " & Code)
                ' Set by ID, so the combo is expected to use the unit's ID as its value.
                Find(Of ComboBox)(Details, "cboCommonDenominatorUnit").SelectedValue = Unit
                Find(Of NumericUpDown)(Details, "numCommonDenominator").Value = 2.5D
                Find(Of NumericUpDown)(Details, "numYield").Value = 85D
                Find(Of CheckBox)(Details, "chkTemperatureProtection_Override").Checked = True
                Find(Of NumericUpDown)(Details, "numTemperatureProtection_Max").Value = 8D
                Find(Of NumericUpDown)(Details, "numTemperatureProtection_Min").Value = 2D
                ModalDialogs.Press(Details, "cmdSave")
            End Sub
        RunList(Dialogs, Sub(List)
                             ModalDialogs.Press(List, "cmdNew")
                             ' Read after NEW returns, so the list is expected to have reloaded
                             ' and show the new code.
                             Listed = Codes(List)
                         End Sub)

        Assert.Empty(Dialogs.Dialogs)
        Assert.Contains(Code, Listed)
        Dim Row As DataRow = Query("SELECT Name, Produce, RawMaterial, Packaging, CommonDenominator, CommonDenominatorUnit, Yield, Temperature_Max, Temperature_Min FROM tblPRODUCT_GROUP WHERE GroupCode = @p0", Code).Rows(0)
        Assert.Equal("Strawberries " & Code, Row("Name"))
        ' The driver sets no type flags, yet the stored flags are expected to be Produce and
        ' RawMaterial on and Packaging off.
        Assert.Equal({True, True, False}, {CBool(Row("Produce")), CBool(Row("RawMaterial")), CBool(Row("Packaging"))})
        ' The unit column is read as text and parsed into a Guid before the comparison.
        Assert.Equal(Unit, New Guid(Row("CommonDenominatorUnit").ToString))
        Assert.Equal({2.5D, 85D, 8D, 2D}, {CDec(Row("CommonDenominator")), CDec(Row("Yield")), CDec(Row("Temperature_Max")), CDec(Row("Temperature_Min"))})
    End Sub

    <Fact>
    Public Sub EditedGroupShowsAndKeepsItsDetails()
        Dim Code As String = NewCode()
        ' Seeds Max 5, Min -1 and Yield 90, so the values the dialog loads can be checked.
        AddGroup(Code, ", Temperature_Max, Temperature_Min, Yield", ", 5, -1, 90")
        Dim Loaded As Object() = Nothing
        Dim Dialogs As New ScreenDialogs()
        Dialogs.Drivers("frmProductGroupDetails") =
            Sub(Details)
                ' Captured before renaming. The override box is expected to be checked because the
                ' group holds temperature limits, and the group-type box is expected to be
                ' disabled while editing.
                Loaded = {Find(Of TextBox)(Details, "txtName").Text,
                          Find(Of CheckBox)(Details, "chkTemperatureProtection_Override").Checked,
                          Find(Of NumericUpDown)(Details, "numTemperatureProtection_Max").Value,
                          Find(Of NumericUpDown)(Details, "numTemperatureProtection_Min").Value,
                          Find(Of NumericUpDown)(Details, "numYield").Value,
                          Find(Of GroupBox)(Details, "grpGroupType").Enabled}
                ModalDialogs.Type(Details, "txtName", "Renamed " & Code)
                ModalDialogs.Press(Details, "cmdSave")
            End Sub
        RunList(Dialogs, Sub(List)
                             SelectGroup(List, Code)
                             ModalDialogs.Press(List, "cmdEdit")
                         End Sub)

        Assert.Empty(Dialogs.Dialogs)
        ' NumericUpDown values are Decimals, so the expected numbers are written as 5D and so on;
        ' boxed Integers would not be equal to them.
        Assert.Equal(New Object() {"Group " & Code, True, 5D, -1D, 90D, False}, Loaded)
        Dim Row As DataRow = Query("SELECT Name, Temperature_Max, Temperature_Min FROM tblPRODUCT_GROUP WHERE GroupCode = @p0", Code).Rows(0)
        Assert.Equal("Renamed " & Code, Row("Name"))
        ' The rename leaves the stored temperature limits unchanged.
        Assert.Equal({5D, -1D}, {CDec(Row("Temperature_Max")), CDec(Row("Temperature_Min"))})
    End Sub

    <Fact>
    Public Sub DeleteRemovesTheGroupOnceConfirmed()
        Dim Code As String = NewCode()
        AddGroup(Code)

        ' The only message is the confirmation, with the group's name formatted into the
        ' DeleteConfirmDialog text.
        Assert.Equal({Text("Confirm") & " | " & String.Format(Text("DeleteConfirmDialog"), "Group " & Code)}, Delete(Code))
        Assert.False(Exists(Code))
    End Sub

    <Fact>
    Public Sub SystemGroupIsNotDeleted()
        Dim Code As String = NewCode()
        AddGroup(Code, ", SystemValue", ", true")

        Dim Dialogs As List(Of String) = Delete(Code)

        ' Two messages: first the confirmation answered Yes, then the refusal for a system group.
        Assert.Equal(2, Dialogs.Count)
        Assert.Equal(Text("NotAllowed") & " | " & Text("DeleteFailSystemValue"), Dialogs(1))
        Assert.True(Exists(Code))
    End Sub

    <Fact>
    Public Sub GroupInUseIsNotDeleted()
        Dim Code As String = NewCode()
        Dim ID As Guid = AddGroup(Code)
        ' A variety that points at the group's ID puts the group in use.
        Query("INSERT INTO tblVARIETY (Code, Name, ProductGroup) VALUES (@p0, @p0, @p1)", Code, ID)

        Dim Dialogs As List(Of String) = Delete(Code)

        Assert.Equal(2, Dialogs.Count)
        ' The refusal's caption is the handler's name; only the start of its text is checked.
        Assert.StartsWith("frmProductGroups.cmdDelete_Click | Unable to delete this record because it is has been used", Dialogs(1))
        Assert.True(Exists(Code))
    End Sub

    <Fact>
    Public Sub SaveRefusesAnEmptyCodeOrName()
        Dim Code As String = NewCode()

        ' Whitespace-only input counts as empty, "  " for the code and " " for the name, and each
        ' refused save raises just one Required message.
        Assert.Equal({Text("Required") & " | " & Text("CodeRequired")}, SaveNew("  ", "No code"))
        Assert.Equal({Text("Required") & " | " & Text("NameRequired")}, SaveNew(Code, " "))
        ' Neither refused save wrote the code.
        Assert.False(Exists(Code))
    End Sub

    <Fact>
    Public Sub SaveRefusesADuplicateCode()
        Dim Code As String = NewCode()
        AddGroup(Code)

        ' The duplicate message carries the code formatted into ProductGroupExists.
        Assert.Equal({Text("Duplicate") & " | " & String.Format(Text("ProductGroupExists"), Code)}, SaveNew(Code, "Second"))
        ' Still exactly one row, so the refused save added nothing.
        Assert.Equal(1, Query("SELECT ID FROM tblPRODUCT_GROUP WHERE GroupCode = @p0", Code).Rows.Count)
    End Sub

    ''' <summary>Opens the list as the start's menu does (Show) and tells whether it stayed open.</summary>
    Private Shared Function OpenFromMenu(Dialogs As ScreenDialogs, User As DalviTra.User) As Boolean
        Dim Opened As Boolean
        Dialogs.Run(Function() New frmProductGroups(),
                    Sub(List) List.Close(),
                    Sub(List)
                        List.Show(User)
                        ' Show returns at once; a refused open leaves the list disposed or hidden,
                        ' and that counts as not opened.
                        Opened = Not List.IsDisposed AndAlso List.Visible
                        If Opened Then List.Close()
                    End Sub)
        Return Opened
    End Function

    <Fact>
    Public Sub OnlyAdminOrStockUsersAreAdmitted()
        ' Both users are built in memory from a username and roles alone, with no user rows
        ' inserted.
        Dim Sales As New DalviTra.User With {.Username = "Sales.Clerk", .Roles = New List(Of String) From {"SALES"}}
        Dim Storeman As New DalviTra.User With {.Username = "Store.Man", .Roles = New List(Of String) From {"STOCK"}}
        Dim Refused As New ScreenDialogs(), Admitted As New ScreenDialogs()

        Assert.False(OpenFromMenu(Refused, Sales))
        Assert.Single(Refused.Dialogs)
        Assert.StartsWith("Access Denied | ", Refused.Dialogs(0))
        ' The STOCK role alone is enough to open the list, and no message is raised.
        Assert.True(OpenFromMenu(Admitted, Storeman))
        Assert.Empty(Admitted.Dialogs)
    End Sub
End Class
