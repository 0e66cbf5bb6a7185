' Drives the positive-release key-check list and its details dialog against the test database,
' then checks what they store and which messages they raise. Rows are set up with direct SQL or by
' saving a key check. A form is opened through ScreenDialogs and acted on by a driver, and
' afterwards the messages it collected and the stored rows are asserted. Every test connects
' first, either directly or through Admin, before any query or save runs. Names carry a random
' suffix, so rows left by earlier runs never clash with new ones.
Imports System.Data.SqlClient
Imports Postive_Release_KeyChecks_Maintenance

''' <summary>
''' Jobs of 034_PostiveReleaseKeyChecksMaintenan. The key-check list refuses as the start opens it,
''' since no QA licence is installed; the details dialog behind it is opened as the list opens it.
''' </summary>
Public Class PostiveReleaseKeyChecksMaintenanTests

    Private Shared Function Admin() As DalviTra.User
        ' Connects first so that the user lookup and any later query run against the test
        ' database.
        TestDatabase.Connect()
        Return New DalviTra.User(TestDatabase.AdminUsername)
    End Function

    Private Shared Function Sql(Statement As String, ParamArray Values() As Object) As Object
        Using Connection As New SqlConnection(DalviTra.Database_Connection.ConnectionString)
            Using Command As New SqlCommand(Statement, Connection)
                ' Values bind by position: the first becomes @p0, the second @p1 and so on,
                ' matching the names the statements use.
                For i As Integer = 0 To Values.Length - 1
                    Command.Parameters.AddWithValue("@p" & i, Values(i))
                Next
                Connection.Open()
                ' ExecuteScalar returns the first column of the first row, or Nothing when no row
                ' comes back; callers convert the result themselves.
                Return Command.ExecuteScalar()
            End Using
        End Using
    End Function

    Private Shared Function Unique(Name As String) As String
        ' Adds the first 8 hex digits of a new GUID, giving for example "Temperature 3f2a9c1b", so
        ' each run makes names that no earlier row holds.
        Return Name & " " & Guid.NewGuid.ToString("N").Substring(0, 8)
    End Function

    ''' <summary>Opens the details dialog as the list does; it disposes itself on close, which Mono's ShowDialog reports.</summary>
    Private Shared Function RunDetails(KeyCheck As DalviTra.QA_Positive_Release_KeyCheck, Drive As Action(Of frmPositive_Release_KeyChecks_Details)) As List(Of String)
        Dim User As DalviTra.User = Admin()
        Dim Dialogs As New ScreenDialogs()
        ' The factory makes a fresh dialog, Drive acts on it, and the last step shows it modally
        ' for the given key check as the admin.
        Dialogs.Run(Function() New frmPositive_Release_KeyChecks_Details(), Drive,
                    Sub(Details)
                        ' Only ObjectDisposedException is swallowed; any other exception from
                        ' ShowDialog still reaches the test and fails it.
                        Try
                            Details.ShowDialog(User, KeyCheck)
                        Catch ex As ObjectDisposedException
                        End Try
                    End Sub)
        ' The messages recorded while the dialog ran; the tests expect none when a save passes.
        Return Dialogs.Dialogs
    End Function

    Private Shared Function Count(Name As String) As Long
        ' The database returns count(*) as an integer, and CLng makes it the Long that tests
        ' compare with 0L and 1L.
        Return CLng(Sql("SELECT count(*) FROM tblQA_POSITIVE_RELEASE_KEYCHECKS WHERE Name = @p0", Name))
    End Function

    <Fact>
    Public Sub KeyChecksScreenRefusesWithoutTheQALicence()
        Dim User As DalviTra.User = Admin()
        Dim Dialogs As New ScreenDialogs()
        ' The show step opens the list non-modally for the admin, and the driver closes whatever
        ' stays open.
        Dialogs.Run(Function() New frmPositive_Release_KeyChecks(), Sub(Screen) Screen.Close(), Sub(Screen) Screen.Show(User))
        ' Each entry is a caption, " | " and the text, so the list must raise exactly one message:
        ' the not-licensed one.
        Assert.Equal({"License | " & PritaRia.Licensed_Modules.Not_Licensed_Module_Message}, Dialogs.Dialogs)
    End Sub

    <Fact>
    Public Sub KeyChecksScreenRefusesAUserWithoutAdminOrQA()
        ' Dots replace the space, so the username holds no blanks, for example "Sales.1a2b3c4d".
        Dim Username As String = Unique("Sales").Replace(" ", ".")
        TestDatabase.Connect()
        ' A fresh user linked only to the Sales role through the role's ID, so it has neither
        ' Admin nor QA.
        Dim ID As Guid = CType(Sql("INSERT INTO tblUSERS (Username, Name) VALUES (@p0, 'Sales Clerk') RETURNING ID", Username), Guid)
        Sql("INSERT INTO tblUSER_ROLES (""user"", Role) SELECT @p0, ID FROM tblROLES WHERE Role = 'Sales'", ID)
        Dim User As New DalviTra.User(Username)
        Dim Dialogs As New ScreenDialogs()
        Dialogs.Run(Function() New frmPositive_Release_KeyChecks(), Sub(Screen) Screen.Close(), Sub(Screen) Screen.Show(User))
        ' Only the first message is checked, so any message after the denial does not fail the
        ' test.
        Assert.Equal("Access Denied | " & DalviTra.Template.TemplateValue("Application_Access_Denied"), Dialogs.Dialogs(0))
    End Sub

    <Fact>
    Public Sub NewKeyCheckIsSaved()
        Dim Name As String = Unique("Labels legible")
        Dim Shown As String = Nothing
        Dim Dialogs = RunDetails(New DalviTra.QA_Positive_Release_KeyCheck(),
                                 Sub(Details)
                                     ' Read before typing, so it captures the default text that a
                                     ' new key check shows.
                                     Shown = Details.Controls.Find("txtKeyCheckInput", True).Single().Text
                                     ModalDialogs.Type(Details, "txtKeyCheckInput", Name)
                                     ModalDialogs.Press(Details, "cmdSave")
                                 End Sub)
        Assert.Empty(Dialogs)
        Assert.Equal("New KeyCheck", Shown)
        ' The driver never touches chkEnabled, so a new key check is expected to be saved enabled.
        Assert.Equal(True, Sql("SELECT Enabled FROM tblQA_POSITIVE_RELEASE_KEYCHECKS WHERE Name = @p0", Name))
    End Sub

    <Fact>
    Public Sub KeyCheckIsEditedAndDisabled()
        TestDatabase.Connect()
        Dim KeyCheck As New DalviTra.QA_Positive_Release_KeyCheck With {.Name = Unique("Temperature"), .Enabled = True}
        ' Saved directly rather than through the form, so the dialog edits an existing row loaded
        ' by its ID.
        KeyCheck.Save()
        Dim Renamed As String = Unique("Core temperature")
        Dim Dialogs = RunDetails(New DalviTra.QA_Positive_Release_KeyCheck(KeyCheck.ID),
                                 Sub(Details)
                                     ModalDialogs.Type(Details, "txtKeyCheckInput", Renamed)
                                     DirectCast(Details.Controls.Find("chkEnabled", True).Single(), CheckBox).Checked = False
                                     ModalDialogs.Press(Details, "cmdSave")
                                 End Sub)
        Assert.Empty(Dialogs)
        ' Reloaded by ID, so the asserts check the stored values rather than the dialog's object.
        Dim Saved As New DalviTra.QA_Positive_Release_KeyCheck(KeyCheck.ID)
        Assert.Equal(Renamed, Saved.Name)
        Assert.False(Saved.Enabled)
        ' List(True) is expected to hold only enabled checks and List(False) all of them, so the
        ' renamed, disabled check appears only in the second.
        Assert.DoesNotContain(Renamed, DalviTra.QA_Positive_Release_KeyCheck.List(True).Rows.Cast(Of DataRow).Select(Function(Row) CStr(Row("Name"))))
        Assert.Contains(Renamed, DalviTra.QA_Positive_Release_KeyCheck.List(False).Rows.Cast(Of DataRow).Select(Function(Row) CStr(Row("Name"))))
    End Sub

    <Fact>
    Public Sub KeyCheckWithoutANameIsNotSaved()
        Dim StayedOpen As Boolean
        Dim Dialogs = RunDetails(New DalviTra.QA_Positive_Release_KeyCheck(),
                                 Sub(Details)
                                     ModalDialogs.Type(Details, "txtKeyCheckInput", String.Empty)
                                     ModalDialogs.Press(Details, "cmdSave")
                                     ' An empty name must leave the dialog visible with no
                                     ' DialogResult; the driver then closes it itself, because
                                     ' Save did not.
                                     StayedOpen = Details.Visible AndAlso Details.DialogResult = DialogResult.None
                                     Details.Close()
                                 End Sub)
        Assert.Empty(Dialogs)
        Assert.True(StayedOpen)
        ' No row with an empty name may exist after the refused save.
        Assert.Equal(0L, Count(String.Empty))
    End Sub

    <Fact>
    Public Sub KeyCheckWithATakenNameIsRefused()
        TestDatabase.Connect()
        Dim Taken As New DalviTra.QA_Positive_Release_KeyCheck With {.Name = Unique("Packaging intact"), .Enabled = True}
        Taken.Save()
        Dim Dialogs = RunDetails(New DalviTra.QA_Positive_Release_KeyCheck(),
                                 Sub(Details)
                                     ' An existing name is typed; the refusal raises one message,
                                     ' and the driver closes the dialog that stays open.
                                     ModalDialogs.Type(Details, "txtKeyCheckInput", Taken.Name)
                                     ModalDialogs.Press(Details, "cmdSave")
                                     Details.Close()
                                 End Sub)
        Assert.Single(Dialogs)
        Assert.Contains("This Key Check already exists", Dialogs(0))
        ' Still one row, so the refused save wrote nothing.
        Assert.Equal(1L, Count(Taken.Name))
    End Sub
End Class
