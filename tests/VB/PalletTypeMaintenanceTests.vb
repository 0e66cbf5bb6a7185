' Drives the pallet type maintenance screens end to end against a real database. Each test seeds
' rows through the DalviTra data layer, opens frmPalletType with ScreenDialogs.Run, types into
' controls and presses buttons, then checks both the grid and the stored rows. A details screen
' opened by NEW or EDIT is driven by the lambda registered in Dialogs.Drivers under its form name.
' Message boxes are recorded in Dialogs.Dialogs as "title | text" and answered in queue order from
' Dialogs.Answers. Values read inside drivers go into locals that are asserted only after Run
' returns.
Imports PalletType_Maintenance

''' <summary>
''' Jobs of 042_PalletTypeMaintenance, driven through frmPalletType as the start opens it
''' (New frmPalletType().Show(User)); NEW and EDIT open frmPalletTypeDetails from there.
''' </summary>
Public Class PalletTypeMaintenanceTests

    ''' <summary>The start points the data layer at the database before it makes a screen.</summary>
    Public Sub New()
        ' xUnit creates a new instance for each test, so every test connects before any screen or
        ' data call.
        TestDatabase.Connect()
    End Sub

    Private Shared Function Admin() As DalviTra.User
        ' A new User is built on each call, and its ID serves both as LastModifiedBy when seeding
        ' and as the expected value in asserts.
        Return New DalviTra.User(TestDatabase.AdminUsername)
    End Function

    ''' <summary>A pallet type code no other test uses.</summary>
    Private Shared Function NewCode() As String
        ' "PT" plus eight uppercase hex characters from a GUID gives a 10-character code, so tests
        ' never collide with each other or with existing rows.
        Return "PT" & Guid.NewGuid().ToString("N").Substring(0, 8).ToUpper()
    End Function

    Private Shared Function AddPalletType(Code As String) As Guid
        ' The fixed rate 1.25 and weight 22.5 are what the edit test expects to read back from the
        ' details controls.
        Dim PalletType As New DalviTra.PalletType With {.Name = Code, .AccountingCode = "ACC-" & Code, .PalletHireRate = 1.25D,
                                                         .Weight = 22.5D, .LastModifiedBy = Admin().ID}
        PalletType.Save()
        ' Returning the ID lets a test reload the same record after its name has changed.
        Return PalletType.ID
    End Function

    Private Shared Function Grid(Window As Form) As DataGridView
        ' The recursive Find reaches nested controls, and Single fails the test if the grid is
        ' missing or duplicated.
        Return DirectCast(Window.Controls.Find("dgPalletType", True).Single(), DataGridView)
    End Function

    Private Shared Function Codes(Window As Form) As List(Of String)
        ' The Name column holds the code, so this returns exactly the codes the user sees, in grid
        ' order.
        Return Grid(Window).Rows.Cast(Of DataGridViewRow).Select(Function(Row) CStr(Row.Cells("Name").Value)).ToList()
    End Function

    Private Shared Sub SelectRow(Window As Form, Code As String)
        ' Setting CurrentCell moves the selection that Edit and Delete act on; Single fails if the
        ' code is absent or listed twice.
        Grid(Window).CurrentCell = Grid(Window).Rows.Cast(Of DataGridViewRow).Single(Function(R) CStr(R.Cells("Name").Value) = Code).Cells("Name")
    End Sub

    Private Shared Function Stored(Code As String) As DataRow()
        ' Filters the table from List with a DataTable.Select expression and may return zero or
        ' more rows, which lets callers assert absence with Empty or uniqueness with Single.
        Return DalviTra.PalletType.List().Select("Name = '" & Code & "'")
    End Function

    Private Shared Sub SetNumber(Window As Form, Name As String, Value As Decimal)
        ' NumericUpDown rejects values outside its Minimum and Maximum with an exception, so test
        ' values must fall in the control's range.
        DirectCast(Window.Controls.Find(Name, True).Single(), NumericUpDown).Value = Value
    End Sub

    <Fact>
    Public Sub ListShowsPalletTypesAndFiltersBySearch()
        ' Two seeded codes let the search show that it excludes a row as well as finding one.
        Dim First As String = NewCode(), Second As String = NewCode()
        AddPalletType(First)
        AddPalletType(Second)
        Dim All, Found As List(Of String)
        Dim IDHidden As Boolean, SpacerFills As Boolean
        Dim Dialogs As New ScreenDialogs()
        Dialogs.Run(Function() New frmPalletType(),
                    Sub(Window)
                        All = Codes(Window)
                        IDHidden = Not Grid(Window).Columns("ID").Visible
                        SpacerFills = Grid(Window).Columns("Spacer").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                        ' The codes are uppercase, so typing lowercase checks that the search
                        ' ignores case; the assert expects only Second afterwards.
                        ModalDialogs.Type(Window, "txtSearch", Second.ToLower())
                        ModalDialogs.Press(Window, "cmdSearch")
                        Found = Codes(Window)
                        ' Closing ends ShowDialog, which lets Run return before the asserts.
                        Window.Close()
                    End Sub,
                    Sub(Window) Window.ShowDialog(Admin()))

        ' No message box may appear on a normal search.
        Assert.Empty(Dialogs.Dialogs)
        Assert.Contains(First, All)
        Assert.Contains(Second, All)
        Assert.True(IDHidden)
        Assert.True(SpacerFills)
        Assert.Equal({Second}, Found)
    End Sub

    <Fact>
    Public Sub NewPalletTypeIsSavedAndListed()
        Dim Code As String = NewCode()
        Dim Listed As List(Of String)
        Dim Dialogs As New ScreenDialogs()
        ' The list is read after the cmdNew press returns and must already contain the code, so it
        ' has to refresh when the details screen closes.
        Dialogs.Drivers("frmPalletTypeDetails") =
            Sub(Details)
                ModalDialogs.Type(Details, "txtPalletTypeCode", Code)
                ModalDialogs.Type(Details, "txtPalletTypeAccountingCode", "4010")
                SetNumber(Details, "numPallet_Hire_Rate", 3.75D)
                SetNumber(Details, "numWeight", 25.125D)
                ModalDialogs.Press(Details, "cmdSave")
            End Sub
        Dialogs.Run(Function() New frmPalletType(),
                    Sub(Window)
                        ModalDialogs.Press(Window, "cmdNew")
                        Listed = Codes(Window)
                        Window.Close()
                    End Sub,
                    Sub(Window) Window.ShowDialog(Admin()))

        Assert.Empty(Dialogs.Dialogs)
        Assert.Contains(Code, Listed)
        ' Single also proves that the save created exactly one row.
        Dim Saved As New DalviTra.PalletType(CType(Stored(Code).Single()("ID"), Guid))
        Assert.Equal("4010", Saved.AccountingCode)
        Assert.Equal(3.75D, Saved.PalletHireRate)
        Assert.Equal(25.125D, Saved.Weight)
        Assert.Equal(0, Saved.Quantity)
        ' LastModifiedBy must come from the user passed to ShowDialog.
        Assert.Equal(Admin().ID, Saved.LastModifiedBy)
    End Sub

    <Fact>
    Public Sub EditedPalletTypeIsSavedKeepingItsStock()
        Dim Code As String = NewCode(), Renamed As String = NewCode()
        Dim ID As Guid = AddPalletType(Code)
        ' AddPalletType leaves Quantity unset, so stock is saved separately; the edit must keep it
        ' at 12.
        Dim Stock As New DalviTra.PalletType(ID) With {.Quantity = 12}
        Stock.Save()
        Dim Loaded As New List(Of String)
        Dim Listed As List(Of String)
        Dim Dialogs As New ScreenDialogs()
        Dialogs.Drivers("frmPalletTypeDetails") =
            Sub(Details)
                ' Reads each control's Text in order: the label and text box both show the code,
                ' then the accounting code and the two numbers as formatted.
                For Each Shown In {"lblPalletTypeName", "txtPalletTypeCode", "txtPalletTypeAccountingCode", "numPallet_Hire_Rate", "numWeight"}
                    Loaded.Add(Details.Controls.Find(Shown, True).Single().Text)
                Next
                ModalDialogs.Type(Details, "txtPalletTypeCode", Renamed)
                SetNumber(Details, "numWeight", 30D)
                ModalDialogs.Press(Details, "cmdSave")
            End Sub
        Dialogs.Run(Function() New frmPalletType(),
                    Sub(Window)
                        SelectRow(Window, Code)
                        ModalDialogs.Press(Window, "cmdEdit")
                        Listed = Codes(Window)
                        Window.Close()
                    End Sub,
                    Sub(Window) Window.ShowDialog(Admin()))

        Assert.Empty(Dialogs.Dialogs)
        ' The weight 22.5 appears as "22.500" while the rate appears as "1.25", which reflects how
        ' many decimal places each control shows.
        Assert.Equal({Code, Code, "ACC-" & Code, "1.25", "22.500"}, Loaded)
        Assert.Contains(Renamed, Listed)
        ' The record is renamed in place, not added as a second type.
        Assert.DoesNotContain(Code, Listed)
        Dim Saved As New DalviTra.PalletType(ID)
        Assert.Equal(Renamed, Saved.Name)
        Assert.Equal(30D, Saved.Weight)
        Assert.Equal(1.25D, Saved.PalletHireRate)
        Assert.Equal(12, Saved.Quantity)
    End Sub

    <Fact>
    Public Sub DeleteRemovesThePalletTypeOnlyWhenConfirmed()
        Dim Code As String = NewCode()
        AddPalletType(Code)
        Dim AfterNo, AfterYes As List(Of String)
        Dim Dialogs As New ScreenDialogs()
        ' Answers are consumed in order: the first delete prompt gets No and the second gets Yes.
        Dialogs.Answers.Enqueue("No")
        Dialogs.Answers.Enqueue("Yes")
        Dialogs.Run(Function() New frmPalletType(),
                    Sub(Window)
                        SelectRow(Window, Code)
                        ModalDialogs.Press(Window, "cmdDelete")
                        AfterNo = Codes(Window)
                        ' Reselecting makes sure the second press acts on the test's code whatever
                        ' the grid selected after the first prompt.
                        SelectRow(Window, Code)
                        ModalDialogs.Press(Window, "cmdDelete")
                        AfterYes = Codes(Window)
                        Window.Close()
                    End Sub,
                    Sub(Window) Window.ShowDialog(Admin()))

        ' Both prompts carry the same title and text, trailing space included.
        Assert.Equal({"Confirm? | Delete Pallet Type ", "Confirm? | Delete Pallet Type "}, Dialogs.Dialogs)
        Assert.Contains(Code, AfterNo)
        Assert.DoesNotContain(Code, AfterYes)
        ' The row must be gone from the database, not only from the grid.
        Assert.Empty(Stored(Code))
    End Sub

    <Fact>
    Public Sub CodeIsRequired()
        ' No code is typed, so nothing can be looked up by name and the total row count is
        ' compared instead.
        Dim Before As Integer = DalviTra.PalletType.List().Rows.Count
        Dim StayedOpen As Boolean
        Dim Dialogs As New ScreenDialogs()
        Dialogs.Drivers("frmPalletTypeDetails") =
            Sub(Details)
                ModalDialogs.Type(Details, "txtPalletTypeAccountingCode", "4020")
                ModalDialogs.Press(Details, "cmdSave")
                ' A refused save leaves the form visible with DialogResult still None.
                StayedOpen = Details.Visible AndAlso Details.DialogResult = DialogResult.None
                ' Cancel closes the details screen so that the cmdNew press returns.
                ModalDialogs.Press(Details, "cmdCancel")
            End Sub
        Dialogs.Run(Function() New frmPalletType(),
                    Sub(Window)
                        ModalDialogs.Press(Window, "cmdNew")
                        Window.Close()
                    End Sub,
                    Sub(Window) Window.ShowDialog(Admin()))

        ' A missing code is refused without any message box.
        Assert.Empty(Dialogs.Dialogs)
        Assert.True(StayedOpen)
        Assert.Equal(Before, DalviTra.PalletType.List().Rows.Count)
    End Sub

    <Fact>
    Public Sub DuplicateCodeIsRefused()
        Dim Code As String = NewCode()
        AddPalletType(Code)
        Dim Dialogs As New ScreenDialogs()
        Dialogs.Drivers("frmPalletTypeDetails") =
            Sub(Details)
                ModalDialogs.Type(Details, "txtPalletTypeCode", Code)
                ModalDialogs.Press(Details, "cmdSave")
                ModalDialogs.Press(Details, "cmdCancel")
            End Sub
        Dialogs.Run(Function() New frmPalletType(),
                    Sub(Window)
                        ModalDialogs.Press(Window, "cmdNew")
                        Window.Close()
                    End Sub,
                    Sub(Window) Window.ShowDialog(Admin()))

        Assert.Single(Dialogs.Dialogs)
        Assert.StartsWith("PalletType_Maintenance.frmPalletTypeDetails.cmdSave_Click | ", Dialogs.Dialogs(0))
        Assert.Contains("already exists", Dialogs.Dialogs(0))
        Assert.Single(Stored(Code))
    End Sub

    ''' <summary>Opens the list as the start's menu does (Show) and tells whether it stayed open.</summary>
    Private Shared Function OpenFromMenu(Dialogs As ScreenDialogs, User As DalviTra.User) As Boolean
        Dim Opened As Boolean
        ' The driver closes the window when it opens; the third lambda uses the non-modal Show, so
        ' Opened is checked right after it returns, when a refused screen is already disposed or
        ' hidden.
        Dialogs.Run(Function() New frmPalletType(),
                    Sub(Window) Window.Close(),
                    Sub(Window)
                        Window.Show(User)
                        Opened = Not Window.IsDisposed AndAlso Window.Visible
                        If Opened Then Window.Close()
                    End Sub)
        Return Opened
    End Function

    <Fact>
    Public Sub NoUserIsRefused()
        Dim Dialogs As New ScreenDialogs()

        Assert.False(OpenFromMenu(Dialogs, Nothing))
        ' The expected text is fetched from the same template the screen uses.
        Assert.Equal({"Invalid start up | " & DalviTra.Template.TemplateValue("Application_Invalid_StartUp")}, Dialogs.Dialogs)
    End Sub

    <Fact>
    Public Sub OnlyAdminOrStockUsersAreAdmitted()
        ' These users exist only in memory; the STOCK role is admitted and SALES is refused.
        Dim Sales As New DalviTra.User With {.Username = "Sales.Clerk", .Roles = New List(Of String) From {"SALES"}}
        Dim Stores As New DalviTra.User With {.Username = "Stores.Keeper", .Roles = New List(Of String) From {"STOCK"}}
        Dim Refused As New ScreenDialogs(), Admitted As New ScreenDialogs()

        Assert.False(OpenFromMenu(Refused, Sales))
        Assert.Equal({"Access Denied | " & DalviTra.Template.TemplateValue("Application_Access_Denied")}, Refused.Dialogs)
        Assert.True(OpenFromMenu(Admitted, Stores))
        Assert.Empty(Admitted.Dialogs)
    End Sub
End Class
