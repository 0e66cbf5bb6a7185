' Drives the people maintenance screens and their data layer against a real test database, one
' xUnit fact per behaviour. Each test seeds what it needs through the Sql helper, with names made
' distinct by Unique, so tests can share the database without finding each other's rows. The forms
' are opened through PeopleDialogs, which records every message box or extra window as text in
' Dialogs and answers queued windows in order. Saves in the details form go through PressSave,
' which must install a UI synchronization context before the click so the handler's awaited work
' has somewhere to resume.
Imports System.Data.SqlClient
Imports People_Maintenance

''' <summary>
''' Jobs of 019_PeopleMaintenance. The people list (frmPeople) is opened as the start opens it and
''' refuses, as no Human Resources licence is installed; the person's details behind it are driven
''' as the list opens them (New frmPeople_Details().ShowDialog(User, Person)), and its list and
''' delete through the calls the list makes. People are copied to the seed's field-labour partner
''' (stubs/FieldLabourService) on save. The face-recognition key is left blank here, so people are
''' saved without a face, but for the face's own test, which runs against the face service's stand-in.
''' </summary>
Public Class PeopleMaintenanceTests

    ''' <summary>
    ''' xUnit builds a new instance for each fact, so this runs before every test: it connects, sets
    ''' the list's current user and blanks the face key, which undoes the key that the face test
    ''' sets.
    ''' </summary>
    Public Sub New()
        TestDatabase.Connect()
        frmPeople.CurrentUser = Admin()
        SetSetting("FaceAzureSubscriptionKey", String.Empty)
    End Sub

    Private Shared Function Text(Name As String) As String
        ' Reads from the People_Maintenance.Strings resources in the form's own assembly, so
        ' expected captions follow the strings the form itself shows rather than literals copied
        ' into the test.
        Return New Resources.ResourceManager("People_Maintenance.Strings", GetType(frmPeople).Assembly).GetString(Name)
    End Function

    Private Shared Function Admin() As DalviTra.User
        Return New DalviTra.User(TestDatabase.AdminUsername)
    End Function

    ''' <summary>Runs SQL against the test database; values are passed as @p0, @p1, ...</summary>
    Private Shared Function Sql(Statement As String, ParamArray Values() As Object) As Object
        ' Opens a fresh connection per call. ExecuteScalar gives back the first column of the
        ' first row, which is how the RETURNING ID inserts and the count(*) checks get their
        ' value, and Nothing for statements with no result.
        Using Connection As New SqlConnection(DalviTra.Database_Connection.ConnectionString)
            Using Command As New SqlCommand(Statement, Connection)
                For i As Integer = 0 To Values.Length - 1
                    ' Parameters are named by position, so Sql("... @p0, @p1", a, b) binds a to
                    ' @p0 and b to @p1. A name may appear twice in the statement, as @p1 does in
                    ' SetSetting.
                    Command.Parameters.AddWithValue("@p" & i, Values(i))
                Next
                Connection.Open()
                Return Command.ExecuteScalar()
            End Using
        End Using
    End Function

    Private Shared Sub SetSetting(Setting As String, Value As String)
        ' An insert that falls back to overwriting the value when the setting already exists, so
        ' calling it repeatedly replaces the value rather than failing on the existing row.
        Sql("INSERT INTO tblSETTINGS (Setting, Value) VALUES (@p0, @p1) ON CONFLICT (Setting) DO UPDATE SET Value = @p1", Setting, Value)
    End Sub

    Private Shared Function Unique() As String
        ' Takes the first 8 of the 32 hex digits of a new GUID, uppercased (for example
        ' "3F2A9C1B"), giving short codes and name suffixes that differ between calls.
        Return Guid.NewGuid.ToString("N").Substring(0, 8).ToUpper
    End Function

    Private Shared Function JobRole() As Guid
        ' Each call inserts a new job role and returns its generated ID, so a test can select that
        ' exact role in the form and compare it after the save.
        Return CType(Sql("INSERT INTO tblJOB_ROLES (Name, LastModifiedBy) VALUES (@p0, @p1) RETURNING ID", "Picker " & Unique(), Admin().ID), Guid)
    End Function

    Private Shared Function Gang() As Guid
        ' The row goes into the supplier table with the Gang flag set; code and name each take
        ' their own Unique value.
        Return CType(Sql("INSERT INTO tblSUPPLIER (Code, Name, Gang) VALUES (@p0, @p1, true) RETURNING ID", Unique(), "Gang " & Unique()), Guid)
    End Function

    Private Shared Function Site() As Guid
        Return CType(Sql("INSERT INTO tblSITE (Code, Name, LastModifiedBy) VALUES (@p0, @p1, @p2) RETURNING ID", Unique(), "Site " & Unique(), Admin().ID), Guid)
    End Function

    ''' <summary>A person saved through the data layer, with a surname no other test uses.</summary>
    Private Shared Function SavedPerson(Optional Enabled As Boolean = True) As DalviTra.Person
        ' Every string field is set to an empty string rather than left unset, and the pay type is
        ' Hourly at 11.5. EditedPersonShowsAndKeepsTheirDetails expects the form to show exactly
        ' these values.
        Dim Person As New DalviTra.Person With {.Salut = "Mrs", .FirstName = "Ann", .MiddleName = String.Empty, .Surname = "Smith " & Unique(),
                                               .Gender = "Female", .DateOfBirth = New Date(1980, 5, 17), .Enabled = Enabled, .AddressLine1 = String.Empty,
                                               .AddressLine2 = String.Empty, .AddressLine3 = String.Empty, .Town = String.Empty, .County = String.Empty,
                                               .PostCode = String.Empty, .ExternalNumber = String.Empty, .PayType = "Hourly", .HourlyPayRate = 11.5D,
                                               .LastModifiedBy = Admin().ID}
        ' Callers go on to read ID and Number from this same object, so they depend on Save
        ' filling those in.
        Person.Save()
        Return Person
    End Function

    Private Shared Function Find(Of T As Control)(Window As Form, Name As String) As T
        ' Searches every nested control, not just the form's direct children. Single fails the
        ' test when the name is missing or repeated, and DirectCast fails when the control is of
        ' another type.
        Return DirectCast(Window.Controls.Find(Name, True).Single(), T)
    End Function

    Private Shared Sub Number(Window As Form, Name As String, Value As Decimal)
        ' A NumericUpDown throws when the value lies outside its Minimum and Maximum, so a value
        ' the form does not allow shows up here as an exception.
        Find(Of NumericUpDown)(Window, Name).Value = Value
    End Sub

    ''' <summary>The required fields of a person's details: salutation, first name, surname and gender.</summary>
    Private Shared Sub Required(Details As Form, Surname As String)
        ' Only these four are typed; SaveDoesNothingWithoutTheRequiredFields leaves out gender,
        ' then first name, to show that each one blocks the save.
        ModalDialogs.Type(Details, "cboSalut", "Mr")
        ModalDialogs.Type(Details, "txtFirstName", "Tom")
        ModalDialogs.Type(Details, "txtSurname", Surname)
        ModalDialogs.Type(Details, "cboGender", "Male")
    End Sub

    ''' <summary>
    ''' Presses Save: the save goes on to the field-labour service (the seed names a partner, whom
    ''' people are copied to), and the details' own thread takes the awaited rest of the handler, as
    ''' the program's one UI thread does.
    ''' </summary>
    Private Shared Sub PressSave(Details As Form)
        ' An Async handler captures the current synchronization context at its first Await, so the
        ' context has to be set before Press raises the click; otherwise the rest of the handler
        ' would resume on another thread, away from the form.
        Threading.SynchronizationContext.SetSynchronizationContext(New ExportAccountsFieldLabourTests.ScreenContext(Details))
        ModalDialogs.Press(Details, "cmdSave")
    End Sub

    ''' <summary>Opens a person's details as the list's New and Edit buttons do; the dialog's result.</summary>
    Private Shared Function OpenDetails(Dialogs As PeopleDialogs, Person As DalviTra.Person, Drive As Action(Of Form)) As DialogResult
        ' Stays None unless the show callback gets as far as storing what ShowDialog returned.
        Dim Result As DialogResult = DialogResult.None
        Dialogs.Run(Function() New frmPeople_Details(),
                    Sub(Window) Result = DirectCast(Window, frmPeople_Details).ShowDialog(Admin(), Person),
                    Drive)
        Return Result
    End Function

    <Fact>
    Public Sub PeopleListRefusesWithoutALicence()
        ' Stays False unless Drive runs, which happens only once the list has been shown.
        Dim StayedOpen As Boolean
        Dim Dialogs As New PeopleDialogs()
        Dialogs.RunList(Admin(), Sub(Window)
                                     StayedOpen = True
                                     Window.Close()
                                 End Sub)

        ' Comparing the whole array proves that exactly one message was raised, the licence
        ' refusal, recorded as caption, " | ", body.
        Assert.Equal({Text("License_Caption") & " | " & Text("License_Body")}, Dialogs.Dialogs)
        ' False means Drive never ran, so the list closed itself before it was ever shown.
        Assert.False(StayedOpen)
    End Sub

    <Fact>
    Public Sub PeopleListRefusesAUserWithoutAdminOrHR()
        Dim Username As String = "Sales." & Unique()
        ' The new user is given only the Sales role, found by name in tblROLES, so the list sees
        ' neither the admin role nor the HR role.
        Dim ID As Guid = CType(Sql("INSERT INTO tblUSERS (Username, Name) VALUES (@p0, 'Sales Clerk') RETURNING ID", Username), Guid)
        ' "user" is quoted because it is a reserved word in SQL.
        Sql("INSERT INTO tblUSER_ROLES (""user"", Role) SELECT @p0, ID FROM tblROLES WHERE Role = 'Sales'", ID)
        Dim Dialogs As New PeopleDialogs()
        Dialogs.RunList(New DalviTra.User(Username), Sub(Window) Window.Close())

        Assert.Equal(Text("Security_Check_Caption") & " | " & Text("Security_Check_Body"), Dialogs.Dialogs(0))
    End Sub

    <Fact>
    Public Sub PeopleListRefusesWithoutAUser()
        Dim Dialogs As New PeopleDialogs()
        ' Passing Nothing as the user makes the list's startup check refuse.
        Dialogs.RunList(Nothing, Sub(Window) Window.Close())

        Assert.Equal(Text("Security_Startup_Caption") & " | " & Text("Security_Startup_Body"), Dialogs.Dialogs(0))
    End Sub

    <Fact>
    Public Sub ListShowsEnabledPeopleOrEveryone()
        Dim Working As DalviTra.Person = SavedPerson()
        Dim Left As DalviTra.Person = SavedPerson(Enabled:=False)

        ' List(True) returns only enabled people and List(False) returns everyone; each surname is
        ' unique, so containment identifies the two seeded people despite other rows.
        Dim Enabled As List(Of String) = DalviTra.Person.List(True).Rows.Cast(Of DataRow).Select(Function(Row) CStr(Row("Surname"))).ToList()
        Dim Everyone As List(Of String) = DalviTra.Person.List(False).Rows.Cast(Of DataRow).Select(Function(Row) CStr(Row("Surname"))).ToList()

        Assert.Contains(Working.Surname, Enabled)
        Assert.DoesNotContain(Left.Surname, Enabled)
        Assert.Contains(Working.Surname, Everyone)
        Assert.Contains(Left.Surname, Everyone)
    End Sub

    <Fact>
    Public Sub NewPersonIsSavedWithTheirDetails()
        Dim Role As Guid = JobRole(), Labour As Guid = Gang(), Farm As Guid = Site()
        Dim Surname As String = "Brown " & Unique()
        Dim Code As String = "PAY" & Unique()
        ' The padded " false " and the uppercase "TRUE" check that the form trims and ignores
        ' case. The expected labels are Weekly for Monday's false and Daily for Tuesday's true.
        SetSetting("Costings_OvertimeByDay_Monday", " false ")
        SetSetting("Costings_OvertimeByDay_Tuesday", "TRUE")
        Dim Shown As New List(Of String)
        Dim Dialogs As New PeopleDialogs()
        Dim Result As DialogResult = OpenDetails(Dialogs, New DalviTra.Person(),
            Sub(Details)
                ' Read before anything is typed, so it records the form's initial state: "NEW" as
                ' the number of an unsaved person, and the two overtime labels derived from the
                ' settings.
                Shown.AddRange({Find(Of Label)(Details, "lblNumberValue").Text, Find(Of Label)(Details, "lblMondayOvertimeBy").Text, Find(Of Label)(Details, "lblTuesdayOvertimeBy").Text})
                Required(Details, Surname)
                ModalDialogs.Type(Details, "txtMiddleName", "James")
                ModalDialogs.Type(Details, "txtAddressLine1", "1 Orchard Lane")
                ModalDialogs.Type(Details, "txtCity", "Wisbech")
                ModalDialogs.Type(Details, "txtPostCode", "PE13 1AA")
                ModalDialogs.Type(Details, "txtExternalPayrollCode", Code)
                Find(Of DateTimePicker)(Details, "dtpDateOfBirth").Value = New Date(1990, 3, 4)
                Find(Of ComboBox)(Details, "cboJobRole").SelectedValue = Role
                Find(Of ComboBox)(Details, "cboGang").SelectedValue = Labour
                Find(Of ComboBox)(Details, "cboSite").SelectedValue = Farm
                Find(Of CheckBox)(Details, "chkFieldWorker").Checked = True
                Number(Details, "numHourlyPay", 12.25D)
                Number(Details, "numOvertimePay", 18.5D)
                Number(Details, "numNormalHours", 8)
                Number(Details, "numNormalHours_Weekly", 40)
                Number(Details, "numMonday", 9)
                Number(Details, "numSunday", 4)
                PressSave(Details)
            End Sub)
        ' Removes the two day settings so that later tests see the form's default overtime labels.
        Sql("DELETE FROM tblSETTINGS WHERE Setting IN ('Costings_OvertimeByDay_Monday', 'Costings_OvertimeByDay_Tuesday')")

        Assert.Empty(Dialogs.Dialogs)
        Assert.Equal(DialogResult.OK, Result)
        Assert.Equal({"NEW", Text("Weekly"), Text("Daily")}, Shown)
        Dim Saved As New DalviTra.Person(CType(Sql("SELECT ID FROM tblPEOPLE WHERE Surname = @p0", Surname), Guid))
        Assert.Equal({"Mr", "Tom", "James", "Male", "1 Orchard Lane", "Wisbech", "PE13 1AA", Code, "Hourly"},
                     {Saved.Salut, Saved.FirstName, Saved.MiddleName, Saved.Gender, Saved.AddressLine1, Saved.Town, Saved.PostCode, Saved.ExternalNumber, Saved.PayType})
        Assert.Equal(New Date(1990, 3, 4), Saved.DateOfBirth.Date)
        Assert.Equal({Role, Labour, Farm}, {Saved.JobRole, Saved.Gang, Saved.Site})
        ' Salary is 0 because the pay type stays Hourly; Tuesday to Saturday are not set here, so
        ' only the weekly, Monday and Sunday hours are compared.
        Assert.Equal({12.25D, 18.5D, 8D, 0D}, {Saved.HourlyPayRate, Saved.OvertimePayRate, Saved.NormalHours, Saved.Salary})
        Assert.Equal({40, 9, 4}, {Saved.HoursBeforeOvertime_Weekly, Saved.HoursBeforeOvertime_Monday, Saved.HoursBeforeOvertime_Sunday})
        Assert.True(Saved.Enabled)
        Assert.True(Saved.FieldWorker)
        ' No picture was taken, and the face key is blank, so the person gets no photo and no face
        ' ID.
        Assert.Null(Saved.Photo)
        Assert.Null(Saved.FacialRecognition_PersonID)
        Assert.Equal(Admin().ID, Saved.LastModifiedBy)
        ' A positive number shows that the save assigned one, replacing the "NEW" the form showed
        ' before saving.
        Assert.True(Saved.Number > 0)
    End Sub

    <Fact>
    Public Sub EditedPersonShowsAndKeepsTheirDetails()
        Dim Person As DalviTra.Person = SavedPerson()
        Dim Role As Guid = JobRole()
        ' A job role and a Friday limit are added on top of SavedPerson's values so that the
        ' form's loading of a combo and a day field can be checked.
        Person.JobRole = Role
        Person.HoursBeforeOvertime_Friday = 6
        Person.Save()
        Dim Shown As New List(Of String)
        Dim Dialogs As New PeopleDialogs()
        Dim Result As DialogResult = OpenDetails(Dialogs, New DalviTra.Person(Person.ID),
            Sub(Details)
                Shown.AddRange({Find(Of Label)(Details, "lblNumberValue").Text, Details.Controls.Find("cboSalut", True).Single().Text,
                                Find(Of TextBox)(Details, "txtSurname").Text, Details.Controls.Find("cboGender", True).Single().Text,
                                Find(Of ComboBox)(Details, "cboJobRole").SelectedValue.ToString, Find(Of ComboBox)(Details, "cboGang").Text,
                                Find(Of NumericUpDown)(Details, "numHourlyPay").Value.ToString("0.00"), Find(Of NumericUpDown)(Details, "numFriday").Value.ToString("0"),
                                Find(Of RadioButton)(Details, "optHourly").Checked.ToString})
                ModalDialogs.Type(Details, "txtSurname", Person.Surname & "-Jones")
                Find(Of RadioButton)(Details, "optSalary").Checked = True
                Number(Details, "numSalary", 24000)
                PressSave(Details)
            End Sub)

        Assert.Empty(Dialogs.Dialogs)
        Assert.Equal(DialogResult.OK, Result)
        ' SavedPerson set no gang, and the gang combo shows "OWN LABOUR" in that case. "11.50" and
        ' "True" come from the seeded hourly rate of 11.5 and the Hourly pay type.
        Assert.Equal({Person.Number.ToString, "Mrs", Person.Surname, "Female", Role.ToString, "OWN LABOUR", "11.50", "6", "True"}, Shown)
        Dim Saved As New DalviTra.Person(Person.ID)
        Assert.Equal(Person.Surname & "-Jones", Saved.Surname)
        Assert.Equal("Salary", Saved.PayType)
        ' Switching to salary zeroes both hourly rates on save, while fields left untouched, such
        ' as the role, the Friday hours and the number, keep their values.
        Assert.Equal({24000D, 0D, 0D}, {Saved.Salary, Saved.HourlyPayRate, Saved.OvertimePayRate})
        Assert.Equal(Role, Saved.JobRole)
        Assert.Equal(6, Saved.HoursBeforeOvertime_Friday)
        Assert.Equal(Person.Number, Saved.Number)
    End Sub

    <Fact>
    Public Sub DisabledPersonLeavesTheEnabledList()
        Dim Person As DalviTra.Person = SavedPerson()
        Dim Dialogs As New PeopleDialogs()
        Dim Result As DialogResult = OpenDetails(Dialogs, New DalviTra.Person(Person.ID),
            Sub(Details)
                Find(Of CheckBox)(Details, "chkEnabled").Checked = False
                PressSave(Details)
            End Sub)

        Assert.Empty(Dialogs.Dialogs)
        Assert.Equal(DialogResult.OK, Result)
        Assert.False(New DalviTra.Person(Person.ID).Enabled)
        ' Checked by ID rather than surname, against the enabled list only.
        Assert.DoesNotContain(Person.ID, DalviTra.Person.List(True).Rows.Cast(Of DataRow).Select(Function(Row) CType(Row("ID"), Guid)))
    End Sub

    <Fact>
    Public Sub PhotoFromTheCameraIsSavedAsAPicture()
        Dim Person As DalviTra.Person = SavedPerson()
        Dim File As String = IO.Path.Combine(IO.Path.GetTempPath(), "person_" & Unique() & ".png")
        ' A plain 320 by 240 solid-colour image saved as PNG; it feeds the camera dialog's file
        ' choice.
        Using Picture As New Bitmap(320, 240)
            Using Paint As Graphics = Graphics.FromImage(Picture)
                Paint.Clear(Color.SteelBlue)
            End Using
            Picture.Save(File, Imaging.ImageFormat.Png)
        End Using
        Dim Reopened As Boolean
        Dim Dialogs As New PeopleDialogs()
        ' The camera's dialog takes its picture from a file: Choose opens the file dialog, OK takes it.
        Dialogs.Answers.Enqueue(Sub(Camera)
                                    Camera.Controls.Cast(Of Control).OfType(Of Button).Single(Function(B) B.Text.StartsWith("Choose")).PerformClick()
                                    Camera.AcceptButton.PerformClick()
                                End Sub)
        Dialogs.Answers.Enqueue(Sub(Files) PeopleDialogs.ChooseFile(Files, File))
        Dim Result As DialogResult = OpenDetails(Dialogs, New DalviTra.Person(Person.ID),
            Sub(Details)
                ' Shows the Photo tab first, as a user would, before pressing the camera button on
                ' it.
                Find(Of TabControl)(Details, "taCustomer").SelectedTab = Find(Of TabPage)(Details, "tabPhoto")
                ModalDialogs.Press(Details, "cmdFromCamera")
                PressSave(Details)
            End Sub)
        ' A second, fresh PeopleDialogs is used so the reopened form's windows do not add to the
        ' first one's count.
        OpenDetails(New PeopleDialogs(), New DalviTra.Person(Person.ID),
            Sub(Details)
                Reopened = Find(Of PictureBox)(Details, "imgPerson").Image IsNot Nothing
                Details.Close()
            End Sub)
        IO.File.Delete(File)

        ' Two recorded windows: the camera dialog, whose title begins "Capture Image", and the
        ' file dialog. There is no error message.
        Assert.Equal(2, Dialogs.Dialogs.Count)
        Assert.StartsWith("Capture Image", Dialogs.Dialogs(0))
        Assert.Equal(DialogResult.OK, Result)
        Dim Photo As Byte() = New DalviTra.Person(Person.ID).Photo
        Assert.NotNull(Photo)
        ' Compares the stored photo's first two bytes with FF D8, so the database holds encoded
        ' image data and not an empty or missing value.
        Assert.Equal({&HFF, &HD8}, Photo.Take(2).Select(Function(B) CInt(B)))
        Assert.True(Reopened)
    End Sub

    ''' <summary>
    ''' The face-recognition service: its stand-in (stubs/FaceService), started at the address the
    ''' test's config gives 005 (appSettings FaceServiceUri), which must be this machine.
    ''' </summary>
    Private Class FaceService
        Inherits DalviTra.FacialRecognition

        ''' <summary>
        ''' Inherits FacialRecognition to reach uriBase, the address the service code itself will
        ''' call.
        ''' </summary>
        Public Shared Sub Start()
            Dim Address As New Uri(uriBase())
            ' Fails the test unless the address is this machine, so the test never calls a remote
            ' service.
            Assert.Equal("127.0.0.1", Address.Host)
            Dim Root As New IO.DirectoryInfo(IO.Path.GetDirectoryName(GetType(PeopleMaintenanceTests).Assembly.Location))
            ' Walks up the directories from the test assembly's folder until one holds
            ' stubs/FaceService/start; when none does, Root ends as Nothing and nothing is
            ' started.
            While Root IsNot Nothing AndAlso Not IO.File.Exists(IO.Path.Combine(Root.FullName, "stubs/FaceService/start"))
                Root = Root.Parent
            End While
            ' The script is run through bash with the port from the address, and the test waits
            ' until the script exits.
            If Root IsNot Nothing Then Process.Start(New ProcessStartInfo("bash", $"{IO.Path.Combine(Root.FullName, "stubs/FaceService/start")} {Address.Port}") With {.UseShellExecute = False}).WaitForExit()
        End Sub
    End Class

    ''' <summary>A picture no other test or run has: its own colour and text.</summary>
    Private Shared Function Picture(File As String) As String
        Using Drawn As New Bitmap(320, 240)
            Using Paint As Graphics = Graphics.FromImage(Drawn)
                ' Next(&H1000000) gives a colour from 0 to FFFFFF, and Or &HFF000000 sets the
                ' alpha byte, so &H123456 becomes the opaque &HFF123456.
                Paint.Clear(Color.FromArgb(New Random().Next(&H1000000) Or &HFF000000))
                ' Text drawn from Unique makes two calls differ even if the colours happen to
                ' match.
                Paint.DrawString(Unique(), SystemFonts.DefaultFont, Brushes.White, 10, 10)
            End Using
            Drawn.Save(File, Imaging.ImageFormat.Png)
        End Using
        ' Returns the path it was given, so a call can be passed straight to ReadAllBytes.
        Return File
    End Function

    <Fact>
    Public Async Function FaceAddedToAPersonIsRecognisedByIt() As Task
        FaceService.Start()
        ' Any non-empty key is enough here; the constructor blanks it again before the next test.
        SetSetting("FaceAzureSubscriptionKey", "stand-in")
        ' The list hands the face service its key from the settings as it opens, then refuses without a licence.
        Call New PeopleDialogs().RunList(Admin(), Sub(Window) Window.Close())
        ' The list's Train button makes the service's person group when there is none yet (a new service).
        Await DalviTra.Person_Face.Train()
        ' The person is created only after the group has been trained, so the new face is added to
        ' a group that already exists.
        Dim Person As DalviTra.Person = SavedPerson()
        Dim File As String = Picture(IO.Path.Combine(IO.Path.GetTempPath(), "face_" & Unique() & ".png"))
        Dim Result As DialogResult, Menu As Form = Nothing
        Dim Dialogs As New PeopleDialogs()
        ' Save hands the face to the service and closes: the awaits resume on the UI thread's main
        ' window (the Launcher's menu, here a plain window), which runs on until the face is stored.
        Dialogs.Answers.Enqueue(Sub(Details)
                                    Find(Of TabControl)(Details, "taCustomer").SelectedTab = Find(Of TabPage)(Details, "tabPhoto")
                                    ModalDialogs.Press(Details, "cmdFromCamera")
                                    ' Menu is set in Drive before ShowDialog runs, so it is not
                                    ' Nothing here. Resuming on the main window, rather than on
                                    ' the details form, keeps the continuations alive after Save
                                    ' closes the details form.
                                    Threading.SynchronizationContext.SetSynchronizationContext(New ExportAccountsFieldLabourTests.ScreenContext(Menu))
                                    ModalDialogs.Press(Details, "cmdSave")
                                End Sub)
        Dialogs.Answers.Enqueue(Sub(Camera)
                                    Camera.Controls.Cast(Of Control).OfType(Of Button).Single(Function(B) B.Text.StartsWith("Choose")).PerformClick()
                                    Camera.AcceptButton.PerformClick()
                                End Sub)
        Dialogs.Answers.Enqueue(Sub(Files) PeopleDialogs.ChooseFile(Files, File))
        ' Main is shown modelessly, with Show, so it is the long-lived window and the details
        ' dialog runs above it.
        Dialogs.Run(Function() New Form(), Sub(Main) Main.Show(),
                    Sub(Main)
                        Menu = Main
                        Result = New frmPeople_Details().ShowDialog(Admin(), New DalviTra.Person(Person.ID))
                        Dim Until As Date = Now.AddSeconds(30)
                        ' Polls for up to 30 seconds, every 20 milliseconds, until the face row
                        ' appears. DoEvents pumps Main's messages so that the continuations posted
                        ' to it can run and store the face.
                        While CLng(Sql("SELECT count(*) FROM tblPEOPLE_FACE WHERE Person = @p0", Person.ID)) = 0 AndAlso Now < Until
                            Application.DoEvents()
                            Threading.Thread.Sleep(20)
                        End While
                        Main.Close()
                    End Sub, Modal:=False)
        IO.File.Delete(File)
        Dim Saved As New DalviTra.Person(Person.ID)
        Dim Same As New List(Of String), Other As New List(Of String)
        Await DalviTra.Person_Face.Identify(Saved.Photo, AddressOf Same.Add)
        ' Picture overwrites the same path with a new random colour and text, giving a face the
        ' service has not been taught.
        Await DalviTra.Person_Face.Identify(IO.File.ReadAllBytes(Picture(File)), AddressOf Other.Add)
        IO.File.Delete(File)

        ' Three windows were recorded: details, camera and file dialog.
        Assert.Equal(3, Dialogs.Dialogs.Count)
        Assert.Equal(DialogResult.OK, Result)
        Assert.False(String.IsNullOrEmpty(Saved.FacialRecognition_PersonID))
        Assert.Equal(1L, CLng(Sql("SELECT count(*) FROM tblPEOPLE_FACE WHERE Person = @p0", Person.ID)))
        Assert.Equal({Saved.FacialRecognition_PersonID}, Same)
        ' Loading by IDType.Face maps the service's ID back to the same person.
        Assert.Equal(Person.ID, New DalviTra.Person(Same.Single(), DalviTra.Person.IDType.Face).ID)
        ' Identify may report more than once; every report for the unknown picture must be the
        ' not-recognised value.
        Assert.Equal({DalviTra.FacialRecognition.constPersonNotRecognised}, Other.Distinct())
    End Function

    <Fact>
    Public Sub SaveDoesNothingWithoutTheRequiredFields()
        Dim Surname As String = "Green " & Unique()
        Dim StillOpen As New List(Of Boolean)
        Dim Dialogs As New PeopleDialogs()
        Dim Result As DialogResult = OpenDetails(Dialogs, New DalviTra.Person(),
            Sub(Details)
                ModalDialogs.Type(Details, "cboSalut", "Mr")
                ModalDialogs.Type(Details, "txtFirstName", "Tom")
                ModalDialogs.Type(Details, "txtSurname", Surname)
                ' The first save lacks gender and the second lacks a first name. Staying visible
                ' after each press, with no dialog recorded, shows that the save stopped without
                ' closing the form or raising a message.
                PressSave(Details)
                StillOpen.Add(Details.Visible)
                ModalDialogs.Type(Details, "cboGender", "Male")
                ModalDialogs.Type(Details, "txtFirstName", String.Empty)
                PressSave(Details)
                StillOpen.Add(Details.Visible)
                Details.Close()
            End Sub)

        Assert.Empty(Dialogs.Dialogs)
        Assert.Equal({True, True}, StillOpen)
        ' Closing the form by hand gives a result other than OK.
        Assert.NotEqual(DialogResult.OK, Result)
        Assert.Equal(0L, CLng(Sql("SELECT count(*) FROM tblPEOPLE WHERE Surname = @p0", Surname)))
    End Sub

    <Fact>
    Public Sub RepeatedPayrollCodeIsRefusedAndLogged()
        Dim Person As DalviTra.Person = SavedPerson()
        ' The payroll code is given to the first person so that the second one, typed below,
        ' repeats it.
        Person.ExternalNumber = "PAY" & Unique()
        Person.Save()
        Dim Surname As String = "White " & Unique()
        Dim StillOpen As Boolean
        Dim Dialogs As New PeopleDialogs()
        OpenDetails(Dialogs, New DalviTra.Person(),
            Sub(Details)
                Required(Details, Surname)
                ModalDialogs.Type(Details, "txtExternalPayrollCode", Person.ExternalNumber)
                PressSave(Details)
                StillOpen = Details.Visible
                Details.Close()
            End Sub)

        Assert.Single(Dialogs.Dialogs)
        ' The single message is laid out as message, source method, then caption, separated by " |
        ' ". The form shows the error but stays open.
        Assert.Contains("| This person already exists", Dialogs.Dialogs(0))
        Assert.EndsWith("| People_Maintenance.frmPeople_Details.cmdSave_Click | " & Text("ErrorTitle"), Dialogs.Dialogs(0))
        Assert.True(StillOpen)
        Assert.Equal(0L, CLng(Sql("SELECT count(*) FROM tblPEOPLE WHERE Surname = @p0", Surname)))
        ' Counts the logged exceptions for the admin user whose message begins with the duplicate
        ' wording.
        Assert.Equal(1L, CLng(Sql("SELECT count(*) FROM tblLOGS_EXCEPTIONS WHERE ""user"" = @p0 AND Message LIKE 'This person already exists%'", Admin().ID)))
    End Sub

    <Fact>
    Public Sub DeletedPersonIsGone()
        Dim Person As DalviTra.Person = SavedPerson()

        ' Deletes through a freshly loaded object, as the list does, rather than through the one
        ' SavedPerson returned.
        Call New DalviTra.Person(Person.ID).Delete()

        Assert.Equal(0L, CLng(Sql("SELECT count(*) FROM tblPEOPLE WHERE ID = @p0", Person.ID)))
        Assert.DoesNotContain(Person.ID, DalviTra.Person.List(False).Rows.Cast(Of DataRow).Select(Function(Row) CType(Row("ID"), Guid)))
    End Sub

    <Fact>
    Public Sub PersonWithABadgeIsNotDeleted()
        Dim Person As DalviTra.Person = SavedPerson()
        ' An RFID tag row pointing at the person gives the delete a use to refuse on.
        Sql("INSERT INTO tblRFID_TAG (Value, Person, LastModifiedBy) VALUES (@p0, @p1, @p2)", "TAG" & Unique(), Person.ID, Admin().ID)

        ' Record.Exception returns the exception instead of failing, so both its message and the
        ' surviving row can be checked.
        Dim Refused As Exception = Record.Exception(Sub() Call New DalviTra.Person(Person.ID).Delete())

        Assert.StartsWith("Unable to delete this record because it is has been used", Refused.Message)
        Assert.Equal(1L, CLng(Sql("SELECT count(*) FROM tblPEOPLE WHERE ID = @p0", Person.ID)))
    End Sub
End Class

''' <summary>The shared driver (ActionDialogs), with the people list opened as the start opens it and Mono's file dialog answered by a file name.</summary>
Friend Class PeopleDialogs
    Inherits ActionDialogs

    ''' <summary>Opens the people list for a user as the start does (Show).</summary>
    Public Sub RunList(User As DalviTra.User, Drive As Action(Of Form))
        ' frmPeople opens with Show(User) rather than ShowDialog, so the run is non-modal and the
        ' list's own startup checks decide whether Drive is ever reached.
        Run(Function() New People_Maintenance.frmPeople(), Sub(Window) DirectCast(Window, People_Maintenance.frmPeople).Show(User), Drive, Modal:=False)
    End Sub

    ''' <summary>Opens the form that Open makes with Show, which shows it to its end (as a dialog, or Show and its own loop), and runs Drive once it is shown.</summary>
    Public Overloads Sub Run(Open As Func(Of Form), Show As Action(Of Form), Drive As Action(Of Form))
        ' Modal by default, which suits the details form, opened through ShowDialog.
        Run(Open, Show, Drive, Modal:=True)
    End Sub
End Class
