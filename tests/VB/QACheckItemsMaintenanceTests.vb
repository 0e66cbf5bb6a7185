' Tests the QA check types, check items, item details and footers screens against a live database.
' Rows are seeded through the data layer with GUID-suffixed names from Unique. Each form is opened
' through QADialogs with the same Show or ShowDialog call its caller uses, and Drive types, ticks
' and presses controls. Queued actions answer nested windows and message boxes in the order they
' open. Modal wraps every ShowDialog, so a form that disposes itself on closing does not fail the
' test. Assertions compare the recorded dialog texts with the module's own resource strings and
' query the tables directly.
Imports QA_Check_Items_Maintenance

''' <summary>
''' Jobs of 073_QACheckItemsMaintenance. Both main screens (check types, footers) refuse without
''' the QA licence; the jobs behind them are driven through the forms those screens open.
''' </summary>
Public Class QACheckItemsMaintenanceTests

    ''' <summary>
    ''' The text is read from the tested assembly's Strings resources under the current UI culture,
    ''' so expected messages match what the forms display.
    ''' </summary>
    Private Shared Function Text(Name As String) As String
        Return New Resources.ResourceManager("QA_Check_Items_Maintenance.Strings", GetType(frmQA_Check_Types).Assembly).GetString(Name)
    End Function

    Private Shared Function Admin() As DalviTra.User
        ' The connection is made first, so a test whose first step is Admin already has a
        ' connection.
        TestDatabase.Connect()
        Return New DalviTra.User(TestDatabase.AdminUsername)
    End Function

    Private Shared Function Unique(Name As String) As String
        ' Unique("Type"), for example, gives "Type " followed by eight hex digits, keeping names
        ' distinct across tests and runs.
        Return Name & " " & Guid.NewGuid.ToString("N").Substring(0, 8)
    End Function

    Private Shared Function Scalar(Sql As String, ParamArray Values As Object()) As Object
        Using Connection As New System.Data.SqlClient.SqlConnection(DalviTra.Database_Connection.ConnectionString)
            Dim Command As New System.Data.SqlClient.SqlCommand(Sql, Connection)
            For i As Integer = 0 To Values.Length - 1
                Command.Parameters.AddWithValue("@p" & i, Values(i))
            Next
            Connection.Open()
            Return Command.ExecuteScalar()
        End Using
    End Function

    Private Shared Function SavedType(Optional Map As Byte() = Nothing) As DalviTra.QA_Check_Type
        TestDatabase.Connect()
        ' FacilityCheck follows whether a map was supplied. MapCheck always starts off; the tests
        ' switch it on through the form.
        Dim Type As New DalviTra.QA_Check_Type With {.Name = Unique("Type"), .Enabled = True, .FacilityCheck = Map IsNot Nothing,
            .ValueColumnHeaderText = String.Empty, .MapCheck = False, .MapCheckFile = Map}
        Type.Save()
        Return Type
    End Function

    Private Shared Function SavedItem(TypeID As Guid, Optional SystemEntry As Boolean = False) As DalviTra.QA_Check_Item
        ' A SystemEntry item is the one the delete test expects the screen to refuse.
        Dim Item As New DalviTra.QA_Check_Item With {.Name = Unique("Item"), .Enabled = True, .QACheckType = TypeID, .LoggedBy = Admin().ID, .SystemEntry = SystemEntry}
        Item.Save()
        Return Item
    End Function

    Private Shared Function Png() As Byte()
        ' This builds a real 20x10 PNG, so any code that decodes the map image accepts it.
        Using Image As New Bitmap(20, 10), Stream As New IO.MemoryStream()
            Image.Save(Stream, Imaging.ImageFormat.Png)
            Return Stream.ToArray()
        End Using
    End Function

    ''' <summary>
    ''' Opens a dialog of this part as its caller does. Its forms dispose themselves when they close;
    ''' Mono's ShowDialog then ends in an ObjectDisposedException (frmQA_Check_Items wraps it) where
    ''' .NET returns the result.
    ''' </summary>
    Private Shared Sub Modal(Window As Form, Show As Action)
        ' The disposed-object error is swallowed only once the window really is disposed. Any
        ' other exception still fails the test.
        Try
            Show()
        Catch ex As Exception When Window.IsDisposed AndAlso ex.Message.StartsWith("Cannot access a disposed object")
        End Try
    End Sub

    Private Shared Function Names(Grid As Form, GridName As String) As List(Of String)
        ' Single throws when the grid name is absent or repeated.
        Dim View = DirectCast(Grid.Controls.Find(GridName, True).Single(), DataGridView)
        Return View.Rows.Cast(Of DataGridViewRow).Select(Function(Row) CStr(Row.Cells("Name").Value)).ToList()
    End Function

    Private Shared Sub Search(Window As Form, Name As String)
        ' The filter is applied only when the search button is pressed.
        ModalDialogs.Type(Window, "txtSearch", Name)
        ModalDialogs.Press(Window, "cmdSearch")
    End Sub

    Private Shared Sub Tick(Window As Form, BoxName As String, Value As Boolean)
        Dim Box = Window.Controls.Find(BoxName, True).Single()
        ' A given name may refer to a radio button or a check box. Any other control type fails
        ' the cast.
        If TypeOf Box Is RadioButton Then DirectCast(Box, RadioButton).Checked = Value Else DirectCast(Box, CheckBox).Checked = Value
    End Sub

    <Fact>
    Public Sub CheckTypesScreenRefusesWithoutTheQALicence()
        ' Connected before the screen is built: its designer ticks chkEnabled, which lists the types.
        Dim User As DalviTra.User = Admin()
        Dim Dialogs As New QADialogs()
        Dialogs.Run(Function() New frmQA_Check_Types(), Sub(Screen) Screen.Show(User), Sub(Screen) Screen.Close())
        ' This single licence message is the only entry expected.
        Assert.Equal({"Licence Invalid | " & PritaRia.Licensed_Modules.Missing_Licensed_Message}, Dialogs.Dialogs)
    End Sub

    <Fact>
    Public Sub FootersScreenRefusesWithoutTheQALicence()
        Dim Dialogs As New QADialogs()
        ' The footers screen refuses with the not-licensed-module text under a "License" caption,
        ' unlike the check types screen.
        Dialogs.Run(Function() New frmQA_Footers(), Sub(Screen) Screen.Show(Admin()), Sub(Screen) Screen.Close())
        Assert.Equal({"License | " & PritaRia.Licensed_Modules.Not_Licensed_Module_Message}, Dialogs.Dialogs)
    End Sub

    <Fact>
    Public Sub FootersScreenRefusesAUserWithoutTheQARoleOnce()
        TestDatabase.Connect()
        ' RETURNING ID hands the new user's key back through ExecuteScalar.
        Dim Clerk As Guid = CType(Scalar("INSERT INTO tblUSERS (Username, Name) VALUES (@p0, 'Sales Clerk') RETURNING ID", Unique("clerk")), Guid)
        ' The clerk gets only the Sales role. The column name is quoted because user is a reserved
        ' word.
        Scalar("INSERT INTO tblUSER_ROLES (""user"", Role) SELECT @p0, ID FROM tblROLES WHERE Role = 'Sales'", Clerk)
        Dim Dialogs As New QADialogs()
        ' The screen may already have closed itself after refusing, so Close is guarded.
        Dialogs.Run(Function() New frmQA_Footers(), Sub(Screen) Screen.Show(New DalviTra.User(Clerk)), Sub(Screen) If Not Screen.IsDisposed Then Screen.Close())
        ' Exactly one message is allowed, so the refusal must not appear twice.
        Assert.Single(Dialogs.Dialogs)
        Assert.StartsWith("Access Denied", Dialogs.Dialogs(0))
    End Sub

    <Fact>
    Public Sub NewLineCheckTypeIsSaved()
        Dim Name As String = Unique("Line check")
        Dim Dialogs As New QADialogs()
        ' Guid.Empty as the type ID asks for a new type, whereas the edit tests pass an existing
        ' Type.ID.
        Dialogs.Run(Function() New frmQA_Check_Type_Details(), Sub(Details) Modal(Details, Sub() Details.ShowDialog(Guid.Empty, Admin().ID)),
                    Sub(Details)
                        ModalDialogs.Type(Details, "txtName", Name)
                        Tick(Details, "optLineCheck", True)
                        ModalDialogs.Press(Details, "cmdSave")
                    End Sub)
        Assert.Empty(Dialogs.Dialogs)
        ' A line check is stored with FacilityCheck False.
        Assert.Equal(False, Scalar("SELECT FacilityCheck FROM tblQA_CHECK_TYPES WHERE Name = @p0", Name))
    End Sub

    <Fact>
    Public Sub CheckTypeWithoutANameOrWithATakenNameIsNotSaved()
        Dim Taken As DalviTra.QA_Check_Type = SavedType()
        Dim OpenAfterEmpty As Boolean
        Dim Dialogs As New QADialogs()
        Dialogs.Run(Function() New frmQA_Check_Type_Details(), Sub(Details) Modal(Details, Sub() Details.ShowDialog(Guid.Empty, Admin().ID)),
                    Sub(Details)
                        ' Saving with an empty name must keep the window open and add no message.
                        ' The single message expected is the duplicate one.
                        ModalDialogs.Press(Details, "cmdSave")
                        OpenAfterEmpty = Details.Visible
                        ModalDialogs.Type(Details, "txtName", Taken.Name)
                        ModalDialogs.Press(Details, "cmdSave")
                        Details.Close()
                    End Sub)
        Assert.True(OpenAfterEmpty)
        Assert.Single(Dialogs.Dialogs)
        Assert.Contains("This check type already exists", Dialogs.Dialogs(0))
        ' The count stays at 1, so the duplicate name was not inserted.
        Assert.Equal(1L, CLng(Scalar("SELECT count(*) FROM tblQA_CHECK_TYPES WHERE Name = @p0", Taken.Name)))
    End Sub

    <Fact>
    Public Sub MapCheckWithoutAnImageIsRefused()
        Dim Name As String = Unique("Facility check")
        Dim Dialogs As New QADialogs()
        Dialogs.Run(Function() New frmQA_Check_Type_Details(), Sub(Details) Modal(Details, Sub() Details.ShowDialog(Guid.Empty, Admin().ID)),
                    Sub(Details)
                        ModalDialogs.Type(Details, "txtName", Name)
                        Tick(Details, "optFacilityCheck", True)
                        ' This turns on the map check for a new type while no image has been
                        ' uploaded.
                        Tick(Details, "chkFacilityMapCheck", True)
                        ModalDialogs.Press(Details, "cmdSave")
                        Details.Close()
                    End Sub)
        Assert.Equal({Text("ImageCheckNoImageCaption") & " | " & Text("ImageCheckNoImageBody")}, Dialogs.Dialogs)
        Assert.Equal(0L, CLng(Scalar("SELECT count(*) FROM tblQA_CHECK_TYPES WHERE Name = @p0", Name)))
    End Sub

    <Fact>
    Public Sub MapCheckOnAddsTheImageCheckItemAndOffRemovesIt()
        ' The type starts as a facility check with a map image, but with MapCheck off.
        Dim Type As DalviTra.QA_Check_Type = SavedType(Png())
        Dim Dialogs As New QADialogs()
        Dialogs.Run(Function() New frmQA_Check_Type_Details(), Sub(Details) Modal(Details, Sub() Details.ShowDialog(Type.ID, Admin().ID)),
                    Sub(Details)
                        Tick(Details, "chkFacilityMapCheck", True)
                        ModalDialogs.Press(Details, "cmdSave")
                    End Sub)
        ' The item and its detail are read between the two openings, after the first save created
        ' them.
        Dim Items As DataTable = DalviTra.QA_Check_Item.List(True, Type.ID)
        ' Single requires exactly one item. It is loaded here, before the second opening, so the
        ' later asserts see the values it had then.
        Dim Item As New DalviTra.QA_Check_Item(CType(Items.Rows.Cast(Of DataRow).Single()("ID"), Guid))
        Dim DetailRows As DataTable = DalviTra.QA_Check_Item_Detail.List(True, Item.ID)

        Dialogs.Run(Function() New frmQA_Check_Type_Details(), Sub(Form) Modal(Form, Sub() Form.ShowDialog(Type.ID, Admin().ID)),
                    Sub(Form)
                        ' The same type is opened again, this time to untick the map check.
                        Tick(Form, "chkFacilityMapCheck", False)
                        ModalDialogs.Press(Form, "cmdSave")
                    End Sub)

        Assert.Empty(Dialogs.Dialogs)
        Assert.True(Item.SystemEntry)
        Assert.Equal(Text("ImageCheck"), Item.Name)
        Assert.Equal({Text("ImageCheck")}, DetailRows.Rows.Cast(Of DataRow).Select(Function(Row) CStr(Row("Name"))))
        ' Once the map check is off, no items remain for the type, and the stored map image is
        ' cleared as well.
        Assert.Equal(0, DalviTra.QA_Check_Item.List(False, Type.ID).Rows.Count)
        Assert.False(New DalviTra.QA_Check_Type(Type.ID).MapCheck)
        Assert.Null(New DalviTra.QA_Check_Type(Type.ID).MapCheckFile)
    End Sub

    <Fact>
    Public Sub MapCheckTypeTurnedIntoALineCheckKeepsNoImageCheckItem()
        Dim Type As DalviTra.QA_Check_Type = SavedType(Png())
        Dim Dialogs As New QADialogs()
        ' The type is opened twice in turn: first the map check is switched on, then the type is
        ' switched to a line check.
        For Each Box As String In {"chkFacilityMapCheck", "optLineCheck"}
            Dialogs.Run(Function() New frmQA_Check_Type_Details(), Sub(Details) Modal(Details, Sub() Details.ShowDialog(Type.ID, Admin().ID)),
                        Sub(Details)
                            Tick(Details, Box, True)
                            ModalDialogs.Press(Details, "cmdSave")
                        End Sub)
        Next

        Assert.Empty(Dialogs.Dialogs)
        Assert.False(New DalviTra.QA_Check_Type(Type.ID).FacilityCheck)
        Assert.Equal(0, DalviTra.QA_Check_Item.List(False, Type.ID).Rows.Count)
    End Sub

    <Fact>
    Public Sub MapFileThatIsNotAnImageIsNotKept()
        Dim Map As Byte() = Png()
        Dim Type As DalviTra.QA_Check_Type = SavedType(Map)
        ' The file has a .png extension but its contents are text, so only decoding it can reject
        ' it.
        Dim NotAnImage As String = IO.Path.Combine(IO.Path.GetTempPath(), Unique("Map") & ".png")
        IO.File.WriteAllText(NotAnImage, "not an image")
        Dim Dialogs As New QADialogs()
        ' This action is queued before Run and drives the file window opened by cmdUploadMap. It
        ' types the path into the editable name box and presses Open.
        Dialogs.Answers.Enqueue(Sub(Open)
                                    Open.Controls.OfType(Of ComboBox).First(Function(Box) Box.DropDownStyle = ComboBoxStyle.DropDown).Text = NotAnImage
                                    Open.Controls.OfType(Of Button).Single(Function(Button) Button.Text.Replace("&", "") = "Open").PerformClick()
                                End Sub)
        Dialogs.Run(Function() New frmQA_Check_Type_Details(), Sub(Details) Modal(Details, Sub() Details.ShowDialog(Type.ID, Admin().ID)),
                    Sub(Details)
                        Tick(Details, "chkFacilityMapCheck", True)
                        ModalDialogs.Press(Details, "cmdUploadMap")
                        ' This saves after the refused upload.
                        ModalDialogs.Press(Details, "cmdSave")
                    End Sub)
        ' The file is removed before the asserts, so a failing assertion does not leave it behind.
        IO.File.Delete(NotAnImage)

        Assert.Equal(2, Dialogs.Dialogs.Count)
        ' The stored map must still equal, byte for byte, the PNG saved at setup.
        Assert.Equal(Map, New DalviTra.QA_Check_Type(Type.ID).MapCheckFile)
    End Sub

    <Fact>
    Public Sub NewCheckItemIsSavedAndListed()
        Dim Type As DalviTra.QA_Check_Type = SavedType()
        Dim Name As String = Unique("Floor clean")
        Dim Listed As New List(Of String)
        Dim Dialogs As New QADialogs()
        ' This drives the item details window opened by cmdNew.
        Dialogs.Answers.Enqueue(Sub(Details)
                                    ModalDialogs.Type(Details, "txtName", Name)
                                    ModalDialogs.Press(Details, "cmdSave")
                                End Sub)
        Dialogs.Run(Function() New frmQA_Check_Items(), Sub(Items) Modal(Items, Sub() Items.ShowDialog(Admin(), Type.ID)),
                    Sub(Items)
                        ModalDialogs.Press(Items, "cmdNew")
                        Listed.AddRange(Names(Items, "dgItems"))
                        Items.Close()
                    End Sub)
        Assert.Single(Dialogs.Dialogs)
        ' The first recorded entry is that details window, identified by its title.
        Assert.StartsWith("QA Check Item || QA", Dialogs.Dialogs(0))
        Assert.Equal({Name}, Listed)
    End Sub

    <Fact>
    Public Sub CheckItemIsDeletedButTheImageCheckItemIsRefused()
        Dim Type As DalviTra.QA_Check_Type = SavedType()
        Dim Plain As DalviTra.QA_Check_Item = SavedItem(Type.ID)
        Dim System As DalviTra.QA_Check_Item = SavedItem(Type.ID, True)
        Dim Dialogs As New QADialogs()
        ' Yes to the first confirmation, OK to the refusal, Yes to the second confirmation.
        Dialogs.Answers.Enqueue(Sub(Box) Box.DialogResult = DialogResult.Yes)
        Dialogs.Answers.Enqueue(Sub(Box) Box.DialogResult = DialogResult.OK)
        Dialogs.Answers.Enqueue(Sub(Box) Box.DialogResult = DialogResult.Yes)
        Dim Listed As New List(Of String)
        Dialogs.Run(Function() New frmQA_Check_Items(), Sub(Items) Modal(Items, Sub() Items.ShowDialog(Admin(), Type.ID)),
                    Sub(Items)
                        ' The system item is tried first: the screen asks for confirmation, then
                        ' refuses, and the item stays listed.
                        Search(Items, System.Name)
                        ModalDialogs.Press(Items, "cmdDelete")
                        Search(Items, Plain.Name)
                        ModalDialogs.Press(Items, "cmdDelete")
                        ' An empty search lists every item again before the grid is read.
                        Search(Items, String.Empty)
                        Listed.AddRange(Names(Items, "dgItems"))
                        Items.Close()
                    End Sub)
        Assert.Equal({"Confirm? | Delete Check Item", Text("CannotDeleteImageEntryCaption") & " | " & Text("CannotDeleteImageEntryBody"), "Confirm? | Delete Check Item"}, Dialogs.Dialogs)
        Assert.Contains(System.Name, Listed)
        Assert.Equal(0L, CLng(Scalar("SELECT count(*) FROM tblQA_CHECK_ITEMS WHERE ID = @p0", Plain.ID)))
        Assert.Equal(1L, CLng(Scalar("SELECT count(*) FROM tblQA_CHECK_ITEMS WHERE ID = @p0", System.ID)))
    End Sub

    <Fact>
    Public Sub CheckDetailIsAddedToAnItemAndDeleted()
        Dim Type As DalviTra.QA_Check_Type = SavedType()
        Dim Item As DalviTra.QA_Check_Item = SavedItem(Type.ID)
        Dim Name As String = Unique("Walls clean")
        Dim Added, AfterDelete As New List(Of String)
        ' This starts True, so the assertion fails if the column was never read.
        Dim IDShown As Boolean = True
        Dim Saved As Object = Nothing
        Dim Dialogs As New QADialogs()
        Dialogs.Answers.Enqueue(Sub(Detail)
                                    ModalDialogs.Type(Detail, "txtName", Name)
                                    Tick(Detail, "chkMandatory", True)
                                    Tick(Detail, "chkUseTimedCheck", True)
                                    ModalDialogs.Press(Detail, "cmdSave")
                                End Sub)
        Dialogs.Answers.Enqueue(Sub(Box) Box.DialogResult = DialogResult.Yes)
        Dialogs.Run(Function() New frmQA_Check_Items_Details(), Sub(Details) Modal(Details, Sub() Details.ShowDialog(Admin(), Type.ID, Item.ID)),
                    Sub(Details)
                        ModalDialogs.Press(Details, "cmdNew")
                        Added.AddRange(Names(Details, "dgItem_Details"))
                        ' The check runs while the window is still open and after the save. The
                        ' combined condition yields True only when both flags are set and
                        ' HoursBetweenCheck is 1.
                        Saved = Scalar("SELECT MandatoryComment AND UseTimedChecks AND HoursBetweenCheck = 1 FROM tblQA_CHECK_ITEMS_DETAIL WHERE Name = @p0", Name)
                        ' The ID column must be hidden from the user.
                        IDShown = DirectCast(Details.Controls.Find("dgItem_Details", True).Single(), DataGridView).Columns("ID").Visible
                        ' Delete acts on the only row, the detail just added, and the queued Yes
                        ' confirms it.
                        ModalDialogs.Press(Details, "cmdDelete")
                        AfterDelete.AddRange(Names(Details, "dgItem_Details"))
                        Details.Close()
                    End Sub)
        Assert.Equal(2, Dialogs.Dialogs.Count)
        ' Dialogs(0) is the detail window, identified by its title, and Dialogs(1) is the delete
        ' confirmation.
        Assert.StartsWith("Item Details || QA", Dialogs.Dialogs(0))
        Assert.Equal("Confirm? | Delete Check Detail", Dialogs.Dialogs(1))
        Assert.Equal({Name}, Added)
        Assert.Equal(True, Saved)
        Assert.False(IDShown)
        Assert.Empty(AfterDelete)
        Assert.Equal(0L, CLng(Scalar("SELECT count(*) FROM tblQA_CHECK_ITEMS_DETAIL WHERE Name = @p0", Name)))
    End Sub

    <Fact>
    Public Sub SavedCheckDetailIsEditedUnderItsItem()
        Dim Type As DalviTra.QA_Check_Type = SavedType()
        Dim Item As DalviTra.QA_Check_Item = SavedItem(Type.ID)
        ' The detail is saved under Item beforehand, so the edit window opens on an existing
        ' detail.
        Dim Detail As New DalviTra.QA_Check_Item_Detail With {.Name = Unique("Walls clean"), .Enabled = True, .ItemHeader = Item.ID, .LoggedBy = Admin().ID}
        Detail.Save()
        Dim Name As String = Unique("Walls washed")
        Dim Listed As New List(Of String)
        Dim Dialogs As New QADialogs()
        Dialogs.Answers.Enqueue(Sub(Edit)
                                    ModalDialogs.Type(Edit, "txtName", Name)
                                    ModalDialogs.Press(Edit, "cmdSave")
                                End Sub)
        Dialogs.Run(Function() New frmQA_Check_Items_Details(), Sub(Details) Modal(Details, Sub() Details.ShowDialog(Admin(), Type.ID, Item.ID)),
                    Sub(Details)
                        ' Edit opens the selected detail, which is the only one.
                        ModalDialogs.Press(Details, "cmdEdit")
                        Listed.AddRange(Names(Details, "dgItem_Details"))
                        Details.Close()
                    End Sub)
        Assert.Single(Dialogs.Dialogs)
        Assert.Equal({Name}, Listed)
        ' The edit keeps the detail attached to the same item.
        Assert.Equal(Item.ID, CType(Scalar("SELECT ItemHeader FROM tblQA_CHECK_ITEMS_DETAIL WHERE ID = @p0", Detail.ID), Guid))
    End Sub

    <Fact>
    Public Sub DefaultShelfLifeFooterIsSavedAndWrittenToTheReportSetting()
        ' The report setting is a row no screen enters; Settings_Reports reads who last changed it.
        Scalar("INSERT INTO tblSETTINGS_REPORTS (Report, Setting, Value, ModifiedBy) VALUES ('Shelf Life', 'Shelf Life Footer', '', @p0) ON CONFLICT (Report, Setting) DO UPDATE SET ModifiedBy = @p0", Admin().ID)
        Dim Footer As String = Unique("Checked by QA")
        Dim Dialogs As New QADialogs()
        ' A new, empty QA_Footer is the object the form fills in and saves.
        Dialogs.Run(Function() New frmQA_Footer_Details(), Sub(Details) Modal(Details, Sub() Details.ShowDialog(Admin(), New DalviTra.QA_Footer())),
                    Sub(Details)
                        ModalDialogs.Type(Details, "txtFooter", Footer)
                        Tick(Details, "optShelfLife", True)
                        Tick(Details, "chkDefault", True)
                        ModalDialogs.Press(Details, "cmdSave")
                    End Sub)
        ' The expected value is an empty array. Line feeds are flattened so that any unexpected
        ' message prints on one line when the test fails.
        Assert.Equal(New String() {}, Dialogs.Dialogs.Select(Function(D) D.Replace(vbLf, " ")).ToArray())
        Assert.Equal(True, Scalar("SELECT ShelfLife AND Default_Footer FROM tblQA_FOOTER WHERE QA_Footer_Text = @p0", Footer))
        ' The default shelf-life footer text is written into the report setting.
        Assert.Equal(Footer, New DalviTra.Settings_Reports("Shelf Life", "Shelf Life Footer").Value)
    End Sub
End Class

''' <summary>The shared driver (ActionDialogs), with a form of this part opened as its caller opens it (Show or ShowDialog).</summary>
Friend Class QADialogs
    Inherits ActionDialogs

    ''' <summary>Opens the form that Create makes with Show and runs Drive once it is shown.</summary>
    Public Overloads Sub Run(Of T As Form)(Create As Func(Of T), Show As Action(Of T), Drive As Action(Of T))
        ' The typed callbacks are adapted to the base Run, which works with Form, so the cast
        ' fails if Create returns something other than T. Modal is set to False because each Show
        ' passed in, whether Show itself or ShowDialog wrapped in Modal, decides how its form
        ' opens.
        Run(Function() Create(), Sub(Window) Show(DirectCast(Window, T)), Sub(Window) Drive(DirectCast(Window, T)), Modal:=False)
    End Sub
End Class
