' Tests the RFID tag maintenance screen end to end against a live test database. Helpers seed
' people and tags with SQL, open frmRFID_Tags for a user through RFIDTagDialogs, drive its
' controls by name, and read results back from the grid and from tblRFID_TAG. Any details or bulk
' window a test expects is answered by an action queued before Run, and that action is what types
' into the window. Recorded dialogs are compared as "caption | body" against the screen's own
' resource strings, so the expectations follow its wording. Unique GUID-based values keep each
' test from seeing another test's rows.
Imports System.Data.SqlClient
Imports RFID_Tag_Maintenance

''' <summary>Jobs of 063_RFIDTagMaintenance, driven through frmRFID_Tags as the start opens it (Show(Owner, User)).</summary>
Public Class RFIDTagMaintenanceTests

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test connects before it seeds or opens
    ''' anything.
    ''' </summary>
    Public Sub New()
        TestDatabase.Connect()
    End Sub

    ''' <summary>
    ''' Looks the text up in the Strings resources of the screen's own assembly, so an expected
    ''' message matches whatever wording the screen shows. A name that is not in the resources gives
    ''' Nothing, and the comparison then fails.
    ''' </summary>
    Private Shared Function Text(Name As String) As String
        Return New Resources.ResourceManager("RFID_Tag_Maintenance.Strings", GetType(frmRFID_Tags).Assembly).GetString(Name)
    End Function

    ''' <summary>
    ''' A new User is built for each call from the admin username. Its ID is written into
    ''' LastModifiedBy by the seeding helpers and compared with the stored row after a save.
    ''' </summary>
    Private Shared Function Admin() As DalviTra.User
        Return New DalviTra.User(TestDatabase.AdminUsername)
    End Function

    ''' <summary>A tag value no other test uses.</summary>
    Private Shared Function NewValue() As String
        ' Gives "T" followed by the first 10 hex digits of a GUID in "N" format, upper-cased, 11
        ' characters in all. Tests append suffixes such as "A", "B", "OFF" or "X" to build related
        ' values that keep this unique prefix, so searches and asserts cannot match another test's
        ' tags.
        Return "T" & Guid.NewGuid.ToString("N").Substring(0, 10).ToUpper
    End Function

    ''' <summary>Runs SQL through the stand-in; values are passed as @p0, @p1, ...</summary>
    Private Shared Function Query(Sql As String, ParamArray Values() As Object) As DataTable
        ' Each Values(i) is bound as @p followed by i, in order, so the SQL must number its
        ' parameters from @p0. The whole result is loaded into a DataTable before the Using blocks
        ' dispose the connection. INSERT ... RETURNING statements therefore come back as a one-row
        ' table whose first cell is the new key.
        Using Link As New SqlConnection(DalviTra.Database_Connection.ConnectionString)
            Using Command As New SqlCommand(Sql, Link)
                For i As Integer = 0 To Values.Length - 1
                    Command.Parameters.AddWithValue("@p" & i, Values(i))
                Next
                Link.Open()
                Dim Table As New DataTable()
                Table.Load(Command.ExecuteReader())
                Return Table
            End Using
        End Using
    End Function

    ''' <summary>An enabled person (people have their own screens in 019).</summary>
    Private Shared Function AddPerson(Surname As String) As Guid
        ' The first name is fixed in the SQL, so the screen shows that name followed by the given
        ' surname. The list and heading asserts rebuild that full name from the surname passed
        ' here.
        Return CType(Query("INSERT INTO tblPEOPLE (FirstName, Surname, LastModifiedBy) VALUES ('Ann', @p0, @p1) RETURNING ID",
                           Surname, Admin().ID).Rows(0)(0), Guid)
    End Function

    Private Shared Function AddTag(Value As String, Person As Guid?, Optional Enabled As Boolean = True) As Guid
        ' Nothing cannot be bound through AddWithValue, so an unassigned tag passes DBNull.Value
        ' to store NULL in Person. CObj boxes the Guid so both branches of If have the type
        ' Object.
        Return CType(Query("INSERT INTO tblRFID_TAG (Value, Person, Enabled, LastModifiedBy) VALUES (@p0, @p1, @p2, @p3) RETURNING ID",
                           Value, If(Person.HasValue, CObj(Person.Value), DBNull.Value), Enabled, Admin().ID).Rows(0)(0), Guid)
    End Function

    ''' <summary>The stored tags with this value.</summary>
    Private Shared Function Stored(Value As String) As DataTable
        ' All rows with the value are returned. Tests call Single() to prove exactly one exists,
        ' or check Rows.Count for zero or one.
        Return Query("SELECT ID, Person, Enabled, LastModifiedBy FROM tblRFID_TAG WHERE Value = @p0", Value)
    End Function

    Private Shared Function Find(Of T As Control)(Window As Form, Name As String) As T
        ' Controls.Find with True searches nested containers too. Single() throws when the name is
        ' missing or found twice, and DirectCast throws on a different control type, so a renamed
        ' or retyped control fails the test at once.
        Return DirectCast(Window.Controls.Find(Name, True).Single(), T)
    End Function

    Private Shared Function Column(Tags As Form, Name As String) As List(Of String)
        ' Reads the named cell of every grid row as text, as the grid holds it at that moment, so
        ' the result reflects the current tick boxes and search.
        Return Find(Of DataGridView)(Tags, "dgvRFIDTags").Rows.Cast(Of DataGridViewRow).Select(Function(Row) CStr(Row.Cells(Name).Value)).ToList()
    End Function

    ''' <summary>Finds a tag by its value with the search box, so that it is the grid's current row.</summary>
    Private Shared Sub Search(Tags As Form, Value As String)
        ' The search text must be typed before the button is pressed, because the press runs the
        ' search on whatever the box holds.
        ModalDialogs.Type(Tags, "txtSearch", Value)
        ModalDialogs.Press(Tags, "cmdSearch")
    End Sub

    ''' <summary>Types the value and chooses the person in the details, then saves.</summary>
    Private Shared Sub Fill(Details As Form, Value As String, Person As Guid)
        ' The person is chosen before the value is typed and Save is pressed. The edit test passes
        ' Guid.Empty, and the stored Person is then NULL.
        Find(Of ComboBox)(Details, "cboPerson").SelectedValue = Person
        ModalDialogs.Type(Details, "txtValue", Value)
        ModalDialogs.Press(Details, "cmdSave")
    End Sub

    <Fact>
    Public Sub ListShowsEnabledTagsDisabledOnRequestAndSearches()
        ' Seeds three tags under one prefix: an assigned enabled tag, an unassigned enabled tag
        ' and a disabled tag. The lists are filled inside the drive action because the window
        ' exists only there.
        Dim Value As String = NewValue()
        Dim Holder As Guid = AddPerson("Holder " & Value)
        AddTag(Value & "A", Holder)
        AddTag(Value & "B", Nothing)
        AddTag(Value & "OFF", Nothing, False)
        Dim Enabled, Disabled, Found, People As New List(Of String)
        Dim IDShown As Boolean = True
        Dim Dialogs As New RFIDTagDialogs()
        ' The grid is first read as it opens, showing enabled tags. chkEnabled is then unticked to
        ' read the disabled list, and ticked again so the search by value B runs over enabled
        ' tags.
        Dialogs.Run(Admin(), Sub(Tags)
                                 Enabled.AddRange(Column(Tags, "Value"))
                                 People.AddRange(Column(Tags, "Person"))
                                 IDShown = Find(Of DataGridView)(Tags, "dgvRFIDTags").Columns("ID").Visible
                                 Find(Of CheckBox)(Tags, "chkEnabled").Checked = False
                                 Disabled.AddRange(Column(Tags, "Value"))
                                 Find(Of CheckBox)(Tags, "chkEnabled").Checked = True
                                 Search(Tags, Value & "B")
                                 Found.AddRange(Column(Tags, "Value"))
                                 Tags.Close()
                             End Sub)

        ' No dialog at all is expected. The disabled list lacks tag A, so unticking shows disabled
        ' tags only, not all tags. The search must narrow the grid to exactly the one matching
        ' value.
        Assert.Empty(Dialogs.Dialogs)
        Assert.Contains(Value & "A", Enabled)
        Assert.Contains(Value & "B", Enabled)
        Assert.DoesNotContain(Value & "OFF", Enabled)
        Assert.Contains("Ann Holder " & Value, People)
        Assert.False(IDShown)
        Assert.Contains(Value & "OFF", Disabled)
        Assert.DoesNotContain(Value & "A", Disabled)
        Assert.Equal({Value & "B"}, Found)
    End Sub

    <Fact>
    Public Sub NewTagIsGivenToThePersonAndListed()
        Dim Value As String = NewValue()
        Dim Person As Guid = AddPerson("New " & Value)
        Dim Listed As New List(Of String)
        Dim Heading As String = Nothing
        Dim Dialogs As New RFIDTagDialogs()
        Dialogs.Answers.Enqueue(Sub(Details)
                                    Heading = Find(Of GroupBox)(Details, "grpRFID_Tag_Details").Text
                                    Fill(Details, Value, Person)
                                End Sub)
        Dialogs.Run(Admin(), Sub(Tags)
                                 ModalDialogs.Press(Tags, "cmdNew")
                                 Listed.AddRange(Column(Tags, "Value"))
                                 Tags.Close()
                             End Sub)

        ' The single recorded dialog is the details window itself, so no error box appeared. The
        ' new tag is stored enabled, with the admin as LastModifiedBy.
        Assert.Equal(1, Dialogs.Dialogs.Count)
        Assert.Equal(Text("NewRFIDTagDetail"), Heading)
        Dim Row As DataRow = Stored(Value).Rows.Cast(Of DataRow).Single()
        Assert.Equal(Person, Row("Person"))
        Assert.True(CBool(Row("Enabled")))
        Assert.Equal(Admin().ID, Row("LastModifiedBy"))
        Assert.Contains(Value, Listed)
    End Sub

    <Fact>
    Public Sub EditedTagIsSavedUnassignedAndDisabled()
        Dim Value As String = NewValue()
        Dim Person As Guid = AddPerson("Edit " & Value)
        Dim ID As Guid = AddTag(Value, Person)
        Dim Heading As String = Nothing
        Dim Dialogs As New RFIDTagDialogs()
        Dialogs.Answers.Enqueue(Sub(Details)
                                    Heading = Find(Of GroupBox)(Details, "grpRFID_Tag_Details").Text
                                    Find(Of CheckBox)(Details, "chkEnabled").Checked = False
                                    Fill(Details, Value & "X", Guid.Empty)
                                End Sub)
        Dialogs.Run(Admin(), Sub(Tags)
                                 Search(Tags, Value)
                                 ModalDialogs.Press(Tags, "cmdEdit")
                                 Tags.Close()
                             End Sub)

        Assert.Equal(1, Dialogs.Dialogs.Count)
        ' The heading is the ExistingRFIDTagDetail format filled with the holder's full name. The
        ' stored row keeps the seeded ID, which proves the edit updated the tag instead of adding
        ' a new one.
        Assert.Equal(String.Format(Text("ExistingRFIDTagDetail"), "Ann Edit " & Value), Heading)
        Dim Row As DataRow = Stored(Value & "X").Rows.Cast(Of DataRow).Single()
        Assert.Equal(ID, Row("ID"))
        Assert.Equal(DBNull.Value, Row("Person"))
        Assert.False(CBool(Row("Enabled")))
    End Sub

    <Fact>
    Public Sub BulkValuesAreSavedAsEnabledTags()
        Dim Value As String = NewValue()
        Dim Listed As New List(Of String)
        Dim Dialogs As New RFIDTagDialogs()
        Dialogs.Answers.Enqueue(Sub(Bulk)
                                    Dim Values = DirectCast(Find(Of DataGridView)(Bulk, "dgvValues").DataSource, DataTable)
                                    Values.Rows.Add(Value & "1")
                                    Values.Rows.Add(Value & "2")
                                    ModalDialogs.Press(Bulk, "cmdSave")
                                End Sub)
        Dialogs.Run(Admin(), Sub(Tags)
                                 ModalDialogs.Press(Tags, "cmdBulkEntry")
                                 Listed.AddRange(Column(Tags, "Value"))
                                 Tags.Close()
                             End Sub)

        Assert.Equal(1, Dialogs.Dialogs.Count)
        For Each Saved In {Value & "1", Value & "2"}
            Dim Row As DataRow = Stored(Saved).Rows.Cast(Of DataRow).Single()
            Assert.Equal(DBNull.Value, Row("Person"))
            Assert.True(CBool(Row("Enabled")))
            Assert.Contains(Saved, Listed)
        Next
    End Sub

    <Fact>
    Public Sub BulkValueAlreadyInUseIsKeptInTheGridAndReported()
        ' One value already exists, so the bulk save is only partly done. The action reads the
        ' grid's "Values" column and the window's visibility after the press and before closing it
        ' itself.
        Dim Value As String = NewValue()
        AddTag(Value & "OLD", Nothing)
        Dim Left As New List(Of String)
        Dim StillOpen As Boolean
        Dim Dialogs As New RFIDTagDialogs()
        Dialogs.Answers.Enqueue(Sub(Bulk)
                                    Dim Values = DirectCast(Find(Of DataGridView)(Bulk, "dgvValues").DataSource, DataTable)
                                    Values.Rows.Add(Value & "OLD")
                                    Values.Rows.Add(Value & "NEW")
                                    ModalDialogs.Press(Bulk, "cmdSave")
                                    Left.AddRange(Values.Rows.Cast(Of DataRow).Select(Function(Row) CStr(Row("Values"))))
                                    StillOpen = Bulk.Visible
                                    Bulk.Close()
                                End Sub)
        Dialogs.Run(Admin(), Sub(Tags)
                                 ModalDialogs.Press(Tags, "cmdBulkEntry")
                                 Tags.Close()
                             End Sub)

        ' Two dialogs are expected: the bulk window, then the PartialSuccessCaption box with
        ' UnsucsessfullBulkSave formatted as (1, 1). Only the refused value stays in the grid, the
        ' window stays open, the existing value is not duplicated and the new one is stored.
        Assert.Equal(2, Dialogs.Dialogs.Count)
        Assert.Equal(Text("PartialSuccessCaption") & " | " & String.Format(Text("UnsucsessfullBulkSave"), 1, 1), Dialogs.Dialogs(1))
        Assert.True(StillOpen)
        Assert.Equal({Value & "OLD"}, Left)
        Assert.Equal(1, Stored(Value & "OLD").Rows.Count)
        Assert.Equal(1, Stored(Value & "NEW").Rows.Count)
    End Sub

    <Fact>
    Public Sub TagWithoutAValueIsNotSaved()
        Dim Person As Guid = AddPerson("Blank " & NewValue())
        Dim StillOpen As Boolean
        Dim Dialogs As New RFIDTagDialogs()
        Dialogs.Answers.Enqueue(Sub(Details)
                                    Fill(Details, "   ", Person)
                                    StillOpen = Details.Visible AndAlso Details.DialogResult = DialogResult.None
                                    Details.Close()
                                End Sub)
        Dialogs.Run(Admin(), Sub(Tags)
                                 ModalDialogs.Press(Tags, "cmdNew")
                                 Tags.Close()
                             End Sub)

        Assert.Equal(2, Dialogs.Dialogs.Count)
        Assert.Equal(Text("_Error") & " | " & Text("ValueRequired"), Dialogs.Dialogs(1))
        Assert.True(StillOpen)
        ' The person is new and unique to this test, so any row that names it can only come from
        ' this save.
        Assert.Equal(0, Query("SELECT 1 FROM tblRFID_TAG WHERE Person = @p0", Person).Rows.Count)
    End Sub

    <Fact>
    Public Sub ValueHeldByAnotherPersonIsRefused()
        Dim Value As String = NewValue()
        Dim Holder As Guid = AddPerson("Holder " & Value)
        Dim Other As Guid = AddPerson("Other " & Value)
        AddTag(Value, Holder)
        Dim StillOpen As Boolean
        Dim Dialogs As New RFIDTagDialogs()
        Dialogs.Answers.Enqueue(Sub(Details)
                                    Fill(Details, Value, Other)
                                    StillOpen = Details.Visible AndAlso Details.DialogResult = DialogResult.None
                                    Details.Close()
                                End Sub)
        Dialogs.Run(Admin(), Sub(Tags)
                                 ModalDialogs.Press(Tags, "cmdNew")
                                 Tags.Close()
                             End Sub)

        Assert.Equal(2, Dialogs.Dialogs.Count)
        ' The message is checked in two parts: it starts with NonUniqueValues formatted with an
        ' empty argument, and it contains the per-value reason. Afterwards the original holder
        ' still owns the only row with that value.
        Assert.StartsWith(Text("_Error") & " | " & String.Format(Text("NonUniqueValues"), ""), Dialogs.Dialogs(1))
        Assert.Contains("This value is already in use.", Dialogs.Dialogs(1))
        Assert.True(StillOpen)
        Assert.Equal(Holder, Stored(Value).Rows.Cast(Of DataRow).Single()("Person"))
    End Sub

    <Fact>
    Public Sub PersonWithATagIsNotGivenASecond()
        Dim Value As String = NewValue()
        Dim Holder As Guid = AddPerson("Holder " & Value)
        AddTag(Value, Holder)
        Dim Dialogs As New RFIDTagDialogs()
        Dialogs.Answers.Enqueue(Sub(Details)
                                    Fill(Details, Value & "2", Holder)
                                    Details.Close()
                                End Sub)
        Dialogs.Run(Admin(), Sub(Tags)
                                 ModalDialogs.Press(Tags, "cmdNew")
                                 Tags.Close()
                             End Sub)

        Assert.Equal(2, Dialogs.Dialogs.Count)
        Assert.Contains("This person already has a tag.", Dialogs.Dialogs(1))
        Assert.Equal(0, Stored(Value & "2").Rows.Count)
    End Sub

    <Fact>
    Public Sub UnheldTagWithTheValueIsGivenToThePersonInstead()
        Dim Value As String = NewValue()
        Dim ID As Guid = AddTag(Value, Nothing)
        Dim Person As Guid = AddPerson("Taker " & Value)
        Dim Dialogs As New RFIDTagDialogs()
        Dialogs.Answers.Enqueue(Sub(Details) Fill(Details, Value, Person))
        Dialogs.Run(Admin(), Sub(Tags)
                                 ModalDialogs.Press(Tags, "cmdNew")
                                 Tags.Close()
                             End Sub)

        Assert.Equal(1, Dialogs.Dialogs.Count)
        Dim Row As DataRow = Stored(Value).Rows.Cast(Of DataRow).Single()
        Assert.Equal(ID, Row("ID"))
        Assert.Equal(Person, Row("Person"))
    End Sub

    <Fact>
    Public Sub UserWithoutAdminLabourOrHRIsRefused()
        Dim Username As String = "Sales." & Guid.NewGuid.ToString("N").Substring(0, 6)
        Dim ID As Guid = CType(Query("INSERT INTO tblUSERS (Username, Name) VALUES (@p0, 'Sales Clerk') RETURNING ID", Username).Rows(0)(0), Guid)
        Query("INSERT INTO tblUSER_ROLES (""user"", Role) SELECT @p0, ID FROM tblROLES WHERE Role = 'Sales'", ID)
        Dim Dialogs As New RFIDTagDialogs()
        ' The drive closes the window only if it is visible, because a refused screen may never
        ' show.
        Dialogs.Run(New DalviTra.User(Username), Sub(Tags) If Tags.Visible Then Tags.Close())

        ' The whole dialog list must be exactly the security check box, so a refused user gets no
        ' other window.
        Assert.Equal({Text("Security_Check_Caption") & " | " & Text("Security_Check_Body")}, Dialogs.Dialogs)
    End Sub

    <Fact>
    Public Sub ScreenWithoutAUserIsRefused()
        Dim Dialogs As New RFIDTagDialogs()
        ' With no user, the expected refusal is the startup message rather than the role check.
        Dialogs.Run(Nothing, Sub(Tags) If Tags.Visible Then Tags.Close())

        Assert.Equal({Text("Security_Startup_Caption") & " | " & Text("Security_Startup_Body")}, Dialogs.Dialogs)
    End Sub
End Class

''' <summary>The shared driver (ActionDialogs), with the RFID tags screen opened for a user as the start opens it (Show(Owner, User)).</summary>
Friend Class RFIDTagDialogs
    Inherits ActionDialogs

    ''' <summary>
    ''' Opens the screen non-modally with Show(Owner, User) and a fresh owner form. If the screen
    ''' stays visible, the owner is disposed together with the window. If the screen refused to
    ''' show, the owner is disposed at once, so no owner form outlives its run.
    ''' </summary>
    Public Overloads Sub Run(User As DalviTra.User, Drive As Action(Of Form))
        Run(Function() New RFID_Tag_Maintenance.frmRFID_Tags(),
            Sub(Window)
                Dim Owner As New Form()
                DirectCast(Window, RFID_Tag_Maintenance.frmRFID_Tags).Show(Owner, User)
                If Window.Visible Then
                    AddHandler Window.Disposed, Sub() Owner.Dispose()
                Else
                    Owner.Dispose()
                End If
            End Sub, Drive, Modal:=False)
    End Sub
End Class
