' Drives the tray type list screen, and the details dialog it opens for NEW and EDIT, against the
' test database. Each test checks what the grid shows and what the data layer stores afterwards.
' Each test seeds its own rows through DalviTra.TrayType under a fresh code from NewCode, so the
' tests never depend on one another's data. ScreenDialogs.Run builds the list with the first
' delegate, opens it with the third and works it with the second. Drivers registered under
' frmTrayTypeDetails act on the details dialog, and the messages shown are collected in
' Dialogs.Dialogs as "caption | text" strings. Results are captured in locals inside the delegates
' and asserted only after Run returns.
Imports TrayType_Maintenance

''' <summary>
''' Jobs of 038_TrayTypeMaintenance, driven through frmTrayType as the start opens it
''' (New frmTrayType().Show(User)); NEW and EDIT open frmTrayTypeDetails from there.
''' </summary>
Public Class TrayTypeMaintenanceTests

    ''' <summary>The start points the data layer at the database before it makes a screen.</summary>
    Public Sub New()
        ' xUnit builds a new instance of the class for each test, so this connection is made
        ' before every test and ahead of any form or data-layer call.
        TestDatabase.Connect()
    End Sub

    Private Shared Function Admin() As DalviTra.User
        ' Loaded by username on each call; it is used both to open the screens and as the expected
        ' LastModifiedBy.
        Return New DalviTra.User(TestDatabase.AdminUsername)
    End Function

    ''' <summary>A tray type code no other test uses.</summary>
    Private Shared Function NewCode() As String
        ' Gives TT plus the first eight hex digits of a new GUID in upper case, ten characters
        ' such as TT3F9A0C12, made only of letters and digits.
        Return "TT" & Guid.NewGuid().ToString("N").Substring(0, 8).ToUpper()
    End Function

    Private Shared Function AddTrayType(Code As String, Active As Boolean) As Guid
        ' The accounting code ACC- plus the code and the hire rate 0.25 are what the edit test
        ' expects the details dialog to load back.
        Dim Tray As New DalviTra.TrayType With {.Name = Code, .AccountingCode = "ACC-" & Code, .TrayHireRate = 0.25D,
                                                .Weight = 0.45D, .Active = Active, .LastModifiedBy = Admin().ID}
        Tray.Save()
        ' The ID read after Save is the key the tests later reload the row by.
        Return Tray.ID
    End Function

    Private Shared Function Grid(Window As Form) As DataGridView
        ' Find also searches nested containers; Single fails the test if the grid is missing or
        ' two controls share the name.
        Return DirectCast(Window.Controls.Find("dgTrayType", True).Single(), DataGridView)
    End Function

    Private Shared Function Codes(Window As Form) As List(Of String)
        ' Reads the Name cell of every grid row in display order; the tests treat these values as
        ' the listed tray type codes.
        Return Grid(Window).Rows.Cast(Of DataGridViewRow).Select(Function(Row) CStr(Row.Cells("Name").Value)).ToList()
    End Function

    Private Shared Sub SelectRow(Window As Form, Code As String)
        ' Single throws unless exactly one row carries the code, so this also proves the row is
        ' listed.
        Dim Row = Grid(Window).Rows.Cast(Of DataGridViewRow).Single(Function(R) CStr(R.Cells("Name").Value) = Code)
        ' The tests rely on the current row to choose which tray type EDIT and DELETE act on.
        Grid(Window).CurrentCell = Row.Cells("Name")
    End Sub

    Private Shared Function Stored(Code As String) As DataRow()
        ' List(False) is read here as the full list including inactive rows, since the duplicate
        ' test expects an inactive code to be found through it; DataTable.Select returns an empty
        ' array when no row matches.
        Return DalviTra.TrayType.List(False).Select("Name = '" & Code & "'")
    End Function

    Private Shared Sub SetNumber(Window As Form, Name As String, Value As Decimal)
        ' Setting Value raises ValueChanged as a user edit would; a value outside Minimum to
        ' Maximum throws ArgumentOutOfRangeException.
        DirectCast(Window.Controls.Find(Name, True).Single(), NumericUpDown).Value = Value
    End Sub

    <Fact>
    Public Sub ListShowsActiveTrayTypesAllOnRequestAndFiltersBySearch()
        ' One active and one inactive code, both new, so the two filters can be told apart
        ' whatever else the database holds.
        Dim Active As String = NewCode(), Inactive As String = NewCode()
        AddTrayType(Active, True)
        AddTrayType(Inactive, False)
        Dim ActiveOnly, All, Found As List(Of String)
        Dim IDHidden As Boolean
        Dim Dialogs As New ScreenDialogs()
        Dialogs.Run(Function() New frmTrayType(),
                    Sub(Window)
                        ActiveOnly = Codes(Window)
                        ' Read before any filter change; the ID column stays in the grid but must
                        ' not be shown.
                        IDHidden = Not Grid(Window).Columns("ID").Visible
                        ' Clearing the box is expected to refill the grid with inactive rows as
                        ' well, without pressing a button.
                        DirectCast(Window.Controls.Find("chkActive", True).Single(), CheckBox).Checked = False
                        All = Codes(Window)
                        ' Typed in lower case to show that the search ignores case: TTAB12CD34
                        ' must be found by ttab12cd34.
                        ModalDialogs.Type(Window, "txtSearch", Inactive.ToLower())
                        ModalDialogs.Press(Window, "cmdSearch")
                        Found = Codes(Window)
                        Window.Close()
                    End Sub,
                    Sub(Window) Window.ShowDialog(Admin()))

        ' No message box may appear on any of these steps.
        Assert.Empty(Dialogs.Dialogs)
        Assert.Contains(Active, ActiveOnly)
        Assert.DoesNotContain(Inactive, ActiveOnly)
        Assert.True(IDHidden)
        Assert.Contains(Active, All)
        Assert.Contains(Inactive, All)
        ' Exactly one row is left after the search, because the code belongs to this test alone.
        Assert.Equal({Inactive}, Found)
    End Sub

    <Fact>
    Public Sub NewTrayTypeIsSavedAndListed()
        Dim Code As String = NewCode()
        Dim Listed As List(Of String)
        Dim Dialogs As New ScreenDialogs()
        ' Registered before Run so it is in place when cmdNew opens the modal details dialog; the
        ' list driver carries on after that dialog closes.
        Dialogs.Drivers("frmTrayTypeDetails") =
            Sub(Details)
                ModalDialogs.Type(Details, "txtTrayTypeCode", Code)
                ModalDialogs.Type(Details, "txtTrayTypeAccountingCode", "4010")
                SetNumber(Details, "numTrayHireRate", 0.35D)
                SetNumber(Details, "numWeight", 1.25D)
                ' Only code, accounting code, rate and weight are filled, so the assertions below
                ' show that a new tray type defaults to Active true and Quantity 0.
                ModalDialogs.Press(Details, "cmdSave")
            End Sub
        Dialogs.Run(Function() New frmTrayType(),
                    Sub(Window)
                        ModalDialogs.Press(Window, "cmdNew")
                        ' Read right after cmdNew returns, so the list must already have been
                        ' refreshed with the new row.
                        Listed = Codes(Window)
                        Window.Close()
                    End Sub,
                    Sub(Window) Window.ShowDialog(Admin()))

        Assert.Empty(Dialogs.Dialogs)
        Assert.Contains(Code, Listed)
        ' Single also proves that exactly one stored row has the code; that row's ID loads the
        ' saved object.
        Dim Saved As New DalviTra.TrayType(CType(Stored(Code).Single()("ID"), Guid))
        Assert.Equal("4010", Saved.AccountingCode)
        Assert.Equal(0.35D, Saved.TrayHireRate)
        Assert.Equal(1.25D, Saved.Weight)
        Assert.True(Saved.Active)
        Assert.Equal(0, Saved.Quantity)
        ' The saver recorded is the user the screen was opened with.
        Assert.Equal(Admin().ID, Saved.LastModifiedBy)
    End Sub

    <Fact>
    Public Sub EditedTrayTypeIsSavedKeepsItsStockAndLeavesTheActiveList()
        Dim Code As String = NewCode(), Renamed As String = NewCode()
        Dim ID As Guid = AddTrayType(Code, True)
        ' Stock is set through the data layer rather than the dialog, so the test can check that
        ' the dialog's save leaves Quantity untouched.
        Dim Stock As New DalviTra.TrayType(ID)
        Stock.Quantity = 40
        Stock.Save()
        Dim LoadedCode As String = Nothing, LoadedAccount As String = Nothing
        Dim LoadedRate As Decimal
        Dim Listed As List(Of String)
        Dim Dialogs As New ScreenDialogs()
        Dialogs.Drivers("frmTrayTypeDetails") =
            Sub(Details)
                ' Captured before any typing, these show the dialog loaded the selected row with
                ' the values AddTrayType stored.
                LoadedCode = Details.Controls.Find("txtTrayTypeCode", True).Single().Text
                LoadedAccount = Details.Controls.Find("txtTrayTypeAccountingCode", True).Single().Text
                LoadedRate = DirectCast(Details.Controls.Find("numTrayHireRate", True).Single(), NumericUpDown).Value
                ModalDialogs.Type(Details, "txtTrayTypeCode", Renamed)
                SetNumber(Details, "numWeight", 0.6D)
                ' Unticking Active makes the saved row drop out of the active-only list.
                DirectCast(Details.Controls.Find("chkActive", True).Single(), CheckBox).Checked = False
                ModalDialogs.Press(Details, "cmdSave")
            End Sub
        Dialogs.Run(Function() New frmTrayType(),
                    Sub(Window)
                        SelectRow(Window, Code)
                        ModalDialogs.Press(Window, "cmdEdit")
                        Listed = Codes(Window)
                        Window.Close()
                    End Sub,
                    Sub(Window) Window.ShowDialog(Admin()))

        Assert.Empty(Dialogs.Dialogs)
        Assert.Equal(Code, LoadedCode)
        Assert.Equal("ACC-" & Code, LoadedAccount)
        Assert.Equal(0.25D, LoadedRate)
        ' Neither the old code nor the new one is listed: the row is now inactive and the list
        ' still shows active rows only.
        Assert.DoesNotContain(Code, Listed)
        Assert.DoesNotContain(Renamed, Listed)
        Dim Saved As New DalviTra.TrayType(ID)
        Assert.Equal(Renamed, Saved.Name)
        Assert.Equal(0.6D, Saved.Weight)
        Assert.False(Saved.Active)
        ' Still the 40 set during seeding, unchanged by the dialog's save.
        Assert.Equal(40, Saved.Quantity)
    End Sub

    <Fact>
    Public Sub TrayTypesProductGroupIsSavedOnInsertAndUpdate()
        ' A fixed GUID used only as a value to store and read back.
        Dim Mixed As New Guid("00000000-0000-0000-0000-0000000000e1")
        ' Saved with ProductGroup already set, which covers the insert path.
        Dim Added As New DalviTra.TrayType With {.Name = NewCode(), .AccountingCode = "4010", .ProductGroup = Mixed, .Active = True, .LastModifiedBy = Admin().ID}
        Added.Save()
        ' Saved first without a product group, then reloaded and saved again with one, which
        ' covers the update path.
        Dim Edited As New DalviTra.TrayType(AddTrayType(NewCode(), True))
        Edited.ProductGroup = Mixed
        Edited.Save()

        Assert.Equal(Mixed, New DalviTra.TrayType(Added.ID).ProductGroup)
        Assert.Equal(Mixed, New DalviTra.TrayType(Edited.ID).ProductGroup)
    End Sub

    <Fact>
    Public Sub DeleteRemovesTheTrayTypeOnlyWhenConfirmed()
        Dim Code As String = NewCode()
        AddTrayType(Code, True)
        Dim AfterNo, AfterYes As List(Of String)
        Dim Dialogs As New ScreenDialogs()
        ' Answers are used in order, one per confirmation: the first delete is refused and the
        ' second accepted.
        Dialogs.Answers.Enqueue("No")
        Dialogs.Answers.Enqueue("Yes")
        Dialogs.Run(Function() New frmTrayType(),
                    Sub(Window)
                        SelectRow(Window, Code)
                        ModalDialogs.Press(Window, "cmdDelete")
                        AfterNo = Codes(Window)
                        ' The row is selected again so the second press does not depend on where
                        ' the current row ended up after the first.
                        SelectRow(Window, Code)
                        ModalDialogs.Press(Window, "cmdDelete")
                        AfterYes = Codes(Window)
                        Window.Close()
                    End Sub,
                    Sub(Window) Window.ShowDialog(Admin()))

        ' Both confirmations carry the same caption and text, including the trailing space.
        Assert.Equal({"Confirm? | Delete Tray Type ", "Confirm? | Delete Tray Type "}, Dialogs.Dialogs)
        Assert.Contains(Code, AfterNo)
        Assert.DoesNotContain(Code, AfterYes)
        ' The row is gone from storage too, not just hidden from the grid, since Stored also sees
        ' inactive rows.
        Assert.Empty(Stored(Code))
    End Sub

    <Fact>
    Public Sub TrayTypeCodeIsRequired()
        ' Counted over all rows, active and inactive, to prove nothing at all was inserted.
        Dim Before As Integer = DalviTra.TrayType.List(False).Rows.Count
        Dim StayedOpen As Boolean
        Dim Dialogs As New ScreenDialogs()
        Dialogs.Drivers("frmTrayTypeDetails") =
            Sub(Details)
                ModalDialogs.Type(Details, "txtTrayTypeAccountingCode", "4011")
                ModalDialogs.Press(Details, "cmdSave")
                ' A refused save leaves the dialog shown with no DialogResult, so the driver has
                ' to close it with cancel.
                StayedOpen = Details.Visible AndAlso Details.DialogResult = DialogResult.None
                ModalDialogs.Press(Details, "cmdCancel")
            End Sub
        Dialogs.Run(Function() New frmTrayType(),
                    Sub(Window)
                        ModalDialogs.Press(Window, "cmdNew")
                        Window.Close()
                    End Sub,
                    Sub(Window) Window.ShowDialog(Admin()))

        ' A missing code is refused without a message box.
        Assert.Empty(Dialogs.Dialogs)
        Assert.True(StayedOpen)
        Assert.Equal(Before, DalviTra.TrayType.List(False).Rows.Count)
    End Sub

    <Fact>
    Public Sub DuplicateTrayTypeCodeIsRefused()
        Dim Code As String = NewCode()
        ' Saved inactive, so the clash is with a row the active list hides, which is what the
        ' refusal's hint about the inactive list points to.
        AddTrayType(Code, False)
        Dim Dialogs As New ScreenDialogs()
        Dialogs.Drivers("frmTrayTypeDetails") =
            Sub(Details)
                ModalDialogs.Type(Details, "txtTrayTypeCode", Code)
                ModalDialogs.Press(Details, "cmdSave")
                ModalDialogs.Press(Details, "cmdCancel")
            End Sub
        Dialogs.Run(Function() New frmTrayType(),
                    Sub(Window)
                        ModalDialogs.Press(Window, "cmdNew")
                        Window.Close()
                    End Sub,
                    Sub(Window) Window.ShowDialog(Admin()))

        ' The refusal is the only message; cancel then closes the dialog without one.
        Assert.Single(Dialogs.Dialogs)
        Assert.Contains("This tray type already exists, please check the inactive tray type list.", Dialogs.Dialogs(0))
        ' Still exactly one row with the code.
        Assert.Single(Stored(Code))
    End Sub

    ''' <summary>Opens the list as the start's menu does (Show) and tells whether it stayed open.</summary>
    Private Shared Function OpenFromMenu(Dialogs As ScreenDialogs, User As DalviTra.User) As Boolean
        Dim Opened As Boolean
        ' The drive delegate only closes the window; the check happens in the open delegate, which
        ' uses the non-modal Show as the menu does.
        Dialogs.Run(Function() New frmTrayType(),
                    Sub(Window) Window.Close(),
                    Sub(Window)
                        Window.Show(User)
                        ' Both a disposed window and a hidden one count as refused, so the check
                        ' holds whichever way the screen shuts itself.
                        Opened = Not Window.IsDisposed AndAlso Window.Visible
                        If Opened Then Window.Close()
                    End Sub)
        Return Opened
    End Function

    <Fact>
    Public Sub NoUserIsRefused()
        Dim Dialogs As New ScreenDialogs()

        ' The expected text is read from the template store under the same key, so the test does
        ' not depend on its wording.
        Assert.False(OpenFromMenu(Dialogs, Nothing))
        Assert.Equal({"Invalid start up | " & DalviTra.Template.TemplateValue("Application_Invalid_StartUp")}, Dialogs.Dialogs)
    End Sub

    <Fact>
    Public Sub OnlyAdminOrStockUsersAreAdmitted()
        ' These users exist only in memory with a username and roles: SALES is expected to be
        ' refused and STOCK admitted.
        Dim Sales As New DalviTra.User With {.Username = "Sales.Clerk", .Roles = New List(Of String) From {"SALES"}}
        Dim Stockman As New DalviTra.User With {.Username = "Stock.Keeper", .Roles = New List(Of String) From {"STOCK"}}
        Dim Refused As New ScreenDialogs(), Admitted As New ScreenDialogs()

        Assert.False(OpenFromMenu(Refused, Sales))
        Assert.Equal({"Access Denied | " & DalviTra.Template.TemplateValue("Application_Access_Denied")}, Refused.Dialogs)
        Assert.True(OpenFromMenu(Admitted, Stockman))
        ' An admitted user sees no message.
        Assert.Empty(Admitted.Dialogs)
    End Sub
End Class
