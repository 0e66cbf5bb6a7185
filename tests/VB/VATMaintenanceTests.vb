' Drives the VAT code list and its details dialog on a dedicated STA thread, checking what the
' grid shows and what tblVAT holds afterwards. Rows are seeded and read back with plain
' parameterised SQL through Query, each under a code from NewCode. Run opens the list with
' Show(User) and calls the test's driver from its Shown event. On a 100 ms timer it records and
' answers every other visible window. The details dialog is the project's default form instance,
' so WhenDetailsShown must hook it before NEW or EDIT is pressed, and Details arranges that order.
Imports System.Data.SqlClient
Imports System.Reflection
Imports VAT_Maintenance

''' <summary>Jobs of 056_VATMaintenance, driven through frmVat_Maintenance as the start opens it.</summary>
Public Class VATMaintenanceTests

    Public Sub New()
        ' xUnit builds a new instance for each test, so every test connects first.
        TestDatabase.Connect()
    End Sub

    Private Shared Function Admin() As DalviTra.User
        Return New DalviTra.User(TestDatabase.AdminUsername)
    End Function

    ''' <summary>A code no other test uses (the details take at most ten characters).</summary>
    Private Shared Function NewCode() As String
        ' T plus eight hex digits makes nine characters, such as T3F9A0C12; the list test adds one
        ' letter to make ten, the most the details accept.
        Return "T" & Guid.NewGuid.ToString("N").Substring(0, 8).ToUpper
    End Function

    ''' <summary>Runs SQL through the stand-in; values are passed as @p0, @p1, ...</summary>
    Private Shared Function Query(Sql As String, ParamArray Values() As Object) As DataTable
        ' Each call opens and closes its own connection; the nested Using blocks dispose the
        ' command and then the connection, even when the query throws.
        Using Link As New SqlConnection(DalviTra.Database_Connection.ConnectionString)
            Using Command As New SqlCommand(Sql, Link)
                For i As Integer = 0 To Values.Length - 1
                    ' Parameters bind by position; the access test passes two values and names @p1
                    ' twice.
                    Command.Parameters.AddWithValue("@p" & i, Values(i))
                Next
                Link.Open()
                Dim Table As New DataTable()
                ' Load reads every row before the reader is left; for an INSERT the table simply
                ' comes back empty.
                Table.Load(Command.ExecuteReader())
                Return Table
            End Using
        End Using
    End Function

    Private Shared Sub AddVat(Code As String, Optional Enabled As Boolean = True, Optional Rate As Decimal = 20D)
        ' The description is Vat plus the code and the external code is EXT plus the code, which
        ' the edit and search tests expect back.
        Query("INSERT INTO tblVAT (Code, Description, Rate, ExternalAccountingCode, Enabled) VALUES (@p0, @p1, @p2, @p3, @p4)",
              Code, "Vat " & Code, Rate, "EXT" & Code, Enabled)
    End Sub

    Private Shared Function Stored(Code As String) As DataTable
        Return Query("SELECT Description, Rate, ExternalAccountingCode, Enabled FROM tblVAT WHERE Code = @p0", Code)
    End Function

    ''' <summary>
    ''' Generic so callers get the control already typed; DirectCast fails if the named control is
    ''' of another type.
    ''' </summary>
    Private Shared Function Find(Of T As Control)(Window As Form, Name As String) As T
        Return DirectCast(Window.Controls.Find(Name, True).Single(), T)
    End Function

    Private Shared Function Codes(List As Form) As List(Of String)
        Return Find(Of DataGridView)(List, "dgVat").Rows.Cast(Of DataGridViewRow).Select(Function(Row) CStr(Row.Cells("Code").Value)).ToList()
    End Function

    Private Shared Sub SelectVat(List As Form, Code As String)
        Dim Grid = Find(Of DataGridView)(List, "dgVat")
        ' The current row is the one EDIT and DELETE act on; Single fails if the code is not
        ' listed exactly once.
        Grid.CurrentCell = Grid.Rows.Cast(Of DataGridViewRow).Single(Function(Row) CStr(Row.Cells("Code").Value) = Code).Cells("Code")
    End Sub

    ''' <summary>
    ''' The list opens the details through the default instance (frmVat_Details_Maintenance.ShowDialog(ID));
    ''' this takes that instance and drives it from its modal loop once it is shown.
    ''' </summary>
    Private Shared Sub WhenDetailsShown(Drive As Action(Of Form))
        ' VB's My namespace keeps default form instances in My.MyProject.Forms, a non-public
        ' static property, so it is reached by reflection.
        Dim MyProject As Type = GetType(frmVat_Maintenance).Assembly.GetType("VAT_Maintenance.My.MyProject")
        Dim Forms As Object = MyProject.GetProperty("Forms", BindingFlags.Static Or BindingFlags.NonPublic).GetValue(Nothing)
        ' Reading the property creates the default instance if there is none yet, so the handler
        ' lands on the same object the list will show.
        Dim Details As Form = DirectCast(Forms.GetType.GetProperty("frmVat_Details_Maintenance").GetValue(Forms), Form)
        ' BeginInvoke holds the driver back until the Shown handler has returned and the modal
        ' loop is pumping, so presses inside it behave as they do in use.
        AddHandler Details.Shown, Sub() Details.BeginInvoke(Sub() Drive(Details))
    End Sub

    ''' <summary>
    ''' Opens the list for User as the start does (Show(User)) and runs Drive on it; every other
    ''' window is answered by clicking its button Answer (else closed) and its caption and text are
    ''' recorded and returned.
    ''' </summary>
    Private Shared Function Run(User As DalviTra.User, Drive As Action(Of Form), Optional Answer As String = "OK") As List(Of String)
        ' Filled on the UI thread and read only after Join, which makes those writes visible here.
        Dim Dialogs As New List(Of String)
        Dim Failure As Exception = Nothing
        Dim UiThread As New Threading.Thread(
            Sub()
                Try
                    Dim List As New frmVat_Maintenance()
                    ' A Windows Forms Timer ticks on the thread that started it, so the handler
                    ' runs on the UI thread alongside the forms.
                    Dim Answerer As New Timer With {.Interval = 100}
                    AddHandler Answerer.Tick,
                        Sub()
                            For Each Window As Form In Application.OpenForms.Cast(Of Form).ToList()
                                ' Skips the list, the details dialog driven through
                                ' WhenDetailsShown, and hidden windows; whatever is left is
                                ' recorded and answered.
                                If Window Is List OrElse Window.Name = "frmVat_Details_Maintenance" OrElse Not Window.Visible Then Continue For
                                ' Reads a non-public msgbox_text field where the window has one; a
                                ' window without it is recorded as its caption and an empty text.
                                Dim MonoText = Window.GetType.GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
                                Dialogs.Add(Window.Text & " | " & If(MonoText Is Nothing, "", CStr(MonoText.GetValue(Window))))
                                ' Ampersands are removed so that a mnemonic caption such as &Yes
                                ' matches Yes.
                                Dim Buttons = Window.Controls.OfType(Of Button).Where(Function(B) B.Text.Replace("&", "") = Answer).ToList()
                                ' A button is clicked only if exactly one matches; with none or
                                ' several, the window is closed instead.
                                If Buttons.Count = 1 Then Buttons(0).PerformClick() Else Window.Close()
                            Next
                        End Sub
                    ' The driver runs once the list has been shown, inside its message loop.
                    AddHandler List.Shown, Sub() Drive(List)
                    Answerer.Start()
                    List.Show(User)
                    ' The timer stops as soon as Show(User) returns, so windows are answered only
                    ' while that call runs.
                    Answerer.Stop()
                Catch ex As Exception
                    ' Caught here because an exception on this thread would never reach the test
                    ' thread.
                    Failure = ex
                End Try
            End Sub)
        ' Windows Forms needs a single-threaded apartment on its UI thread.
        UiThread.SetApartmentState(Threading.ApartmentState.STA)
        UiThread.Start()
        ' After 60 seconds the test fails with a timeout instead of hanging on a screen left open.
        If Not UiThread.Join(TimeSpan.FromSeconds(60)) Then Throw New TimeoutException("frmVat_Maintenance still open")
        ' Rethrown on the test thread, with the original exception kept as the inner exception.
        If Failure IsNot Nothing Then Throw New Exception(Failure.Message, Failure)
        Return Dialogs
    End Function

    ''' <summary>
    ''' Opens the list as the administrator, presses NEW (or EDIT on the code EditCode), fills the
    ''' details with Fill, then leaves the list; returns the dialogs and the codes then listed.
    ''' </summary>
    Private Shared Function Details(EditCode As String, Fill As Action(Of Form), ByRef Listed As List(Of String)) As List(Of String)
        ' Set inside the driver and copied to the ByRef parameter after Run, because a lambda
        ' cannot use a ByRef parameter.
        Dim Shown As List(Of String) = Nothing
        Dim Dialogs = Run(Admin(), Sub(List)
                                       Try
                                           ' Hooked before the press, because the press shows the
                                           ' details modally and only returns once they close.
                                           WhenDetailsShown(Fill)
                                           If EditCode Is Nothing Then
                                               ModalDialogs.Press(List, "cmdNew")
                                           Else
                                               SelectVat(List, EditCode)
                                               ModalDialogs.Press(List, "cmdEdit")
                                           End If
                                           ' Read after the details have closed and the list has
                                           ' refreshed.
                                           Shown = Codes(List)
                                       Finally
                                           ' Finally closes the list even when the driver fails,
                                           ' so the UI thread ends and Run can return.
                                           List.Close()
                                       End Try
                                   End Sub)
        Listed = Shown
        Return Dialogs
    End Function

    <Fact>
    Public Sub ListShowsEnabledCodesDisabledOnRequestAndSearches()
        Dim Code As String = NewCode()
        ' A and B share a prefix, so searching on B's full description must leave A out.
        AddVat(Code & "A")
        AddVat(Code & "B")
        ' X is disabled, so it should appear only once the enabled filter is cleared.
        AddVat(Code & "X", False)
        Dim Enabled, All, Found As List(Of String)
        Dim RateAlignment As DataGridViewContentAlignment
        ' Starts at True so the check fails if the driver never ran.
        Dim IDVisible As Boolean = True
        Dim Dialogs = Run(Admin(), Sub(List)
                                       Enabled = Codes(List)
                                       Dim Grid = Find(Of DataGridView)(List, "dgVat")
                                       RateAlignment = Grid.Columns("Rate").DefaultCellStyle.Alignment
                                       IDVisible = Grid.Columns("ID").Visible
                                       Find(Of CheckBox)(List, "chkActive").Checked = False
                                       All = Codes(List)
                                       ' The search is by description rather than code, so it
                                       ' shows that the Description column is searched.
                                       ModalDialogs.Type(List, "txtSearch", "Vat " & Code & "B")
                                       ModalDialogs.Press(List, "cmdSearch")
                                       Found = Codes(List)
                                       List.Close()
                                   End Sub)

        Assert.Empty(Dialogs)
        Assert.Contains(Code & "A", Enabled)
        Assert.DoesNotContain(Code & "X", Enabled)
        Assert.Contains(Code & "X", All)
        Assert.Equal({Code & "B"}, Found)
        ' The Rate column is right-aligned in the grid.
        Assert.Equal(DataGridViewContentAlignment.MiddleRight, RateAlignment)
        Assert.False(IDVisible)
    End Sub

    <Fact>
    Public Sub NewCodeIsSavedAndListed()
        Dim Code As String = NewCode()
        Dim Listed As List(Of String) = Nothing
        Dim Dialogs = Details(Nothing, Sub(Window)
                                           ModalDialogs.Type(Window, "txtCode", Code)
                                           ModalDialogs.Type(Window, "txtDescription", "Standard")
                                           ModalDialogs.Type(Window, "txtExternalAccountingCode", "GL2200")
                                           Find(Of NumericUpDown)(Window, "numRate").Value = 17.5D
                                           ModalDialogs.Press(Window, "cmdSave")
                                       End Sub, Listed)

        Assert.Empty(Dialogs)
        ' Single fails unless exactly one stored row has the code.
        Dim Row As DataRow = Stored(Code).Rows.Cast(Of DataRow).Single()
        Assert.Equal("Standard", Row("Description"))
        Assert.Equal(17.5D, CDec(Row("Rate")))
        Assert.Equal("GL2200", Row("ExternalAccountingCode"))
        ' A new code is saved enabled by default.
        Assert.True(CBool(Row("Enabled")))
        Assert.Contains(Code, Listed)
    End Sub

    <Fact>
    Public Sub EditedCodeShowsItsDetailsAndIsSaved()
        Dim Code As String = NewCode()
        ' A rate of 5 makes the loaded value distinct from AddVat's default of 20.
        AddVat(Code, Rate:=5D)
        Dim Heading As String = Nothing, Rate As Decimal, External As String = Nothing
        Dim Listed As List(Of String) = Nothing
        Dim Dialogs = Details(Code, Sub(Window)
                                        ' The heading shows the description, Vat plus the code,
                                        ' not the code itself.
                                        Heading = Find(Of Label)(Window, "lblVatCode").Text
                                        Rate = Find(Of NumericUpDown)(Window, "numRate").Value
                                        External = Find(Of TextBox)(Window, "txtExternalAccountingCode").Text
                                        ModalDialogs.Type(Window, "txtDescription", "Reduced")
                                        Find(Of CheckBox)(Window, "chkEnabled").Checked = False
                                        ModalDialogs.Press(Window, "cmdSave")
                                    End Sub, Listed)

        Assert.Empty(Dialogs)
        Assert.Equal("Vat " & Code, Heading)
        Assert.Equal(5D, Rate)
        Assert.Equal("EXT" & Code, External)
        Dim Row As DataRow = Stored(Code).Rows.Cast(Of DataRow).Single()
        Assert.Equal("Reduced", Row("Description"))
        Assert.False(CBool(Row("Enabled")))
        ' Disabled on save, so the code drops out of the enabled-only list.
        Assert.DoesNotContain(Code, Listed)
    End Sub

    <Fact>
    Public Sub DeletedCodeIsRemoved()
        Dim Code As String = NewCode()
        AddVat(Code)
        Dim Listed As List(Of String) = Nothing

        ' The answer Yes makes the timer accept the confirmation.
        Dim Dialogs = Run(Admin(), Sub(List)
                                       SelectVat(List, Code)
                                       ModalDialogs.Press(List, "cmdDelete")
                                       Listed = Codes(List)
                                       List.Close()
                                   End Sub, "Yes")

        ' The confirmation is the only window recorded.
        Assert.Equal({"Confirm? | Delete Vat Code"}, Dialogs)
        Assert.Equal(0, Stored(Code).Rows.Count)
        Assert.DoesNotContain(Code, Listed)
    End Sub

    <Fact>
    Public Sub CodeWithoutADescriptionIsNotSaved()
        Dim Code As String = NewCode()
        Dim StillOpen As Boolean
        Dim Listed As List(Of String) = Nothing
        Dim Dialogs = Details(Nothing, Sub(Window)
                                           ModalDialogs.Type(Window, "txtCode", Code)
                                           ModalDialogs.Press(Window, "cmdSave")
                                           ' A refused save leaves the dialog open with no
                                           ' DialogResult, so it has to be cancelled.
                                           StillOpen = Window.Visible AndAlso Window.DialogResult = DialogResult.None
                                           ModalDialogs.Press(Window, "cmdCancel")
                                       End Sub, Listed)

        ' The missing description is refused without a message box.
        Assert.Empty(Dialogs)
        Assert.True(StillOpen)
        Assert.Equal(0, Stored(Code).Rows.Count)
    End Sub

    <Fact>
    Public Sub DuplicateCodeIsRefused()
        Dim Code As String = NewCode()
        AddVat(Code)
        Dim Listed As List(Of String) = Nothing
        Dim Dialogs = Details(Nothing, Sub(Window)
                                           ModalDialogs.Type(Window, "txtCode", Code)
                                           ModalDialogs.Type(Window, "txtDescription", "Second " & Code)
                                           ModalDialogs.Press(Window, "cmdSave")
                                           ModalDialogs.Press(Window, "cmdCancel")
                                       End Sub, Listed)

        ' The refusal is the only message, answered with the default OK.
        Assert.Single(Dialogs)
        Assert.Contains("already exists", Dialogs(0))
        ' The original row keeps its description.
        Assert.Equal("Vat " & Code, Stored(Code).Rows.Cast(Of DataRow).Single()("Description"))
    End Sub

    <Fact>
    Public Sub UserWithoutAdminOrPurchaseIsRefused()
        Dim ID As Guid = Guid.NewGuid
        ' Inserted straight into tblUSERS with no roles; @p1 fills both Username and Name.
        Query("INSERT INTO tblUSERS (ID, Username, Name) VALUES (@p0, @p1, @p1)", ID, "Packer." & NewCode())

        ' Closing in the driver ends the run if the list is shown at all.
        Dim Dialogs = Run(New DalviTra.User(ID), Sub(List) List.Close())

        Assert.Equal({"Access Denied | " & DalviTra.Template.TemplateValue("Application_Access_Denied")}, Dialogs)
    End Sub
End Class
