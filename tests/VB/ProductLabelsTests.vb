' Drives product label assignments against a test database: the list's refusals, and the details
' dialog that saves a label with its customer, product, barcode, use dates and P+ days. Each test
' builds its own product group, product, label and customer with unique codes. RunDetails then
' opens the details dialog for a new or loaded Product_Label, lets a fill step set the controls,
' and presses save. Afterwards the stored row is read back by its label ID. LabelDialogs collects
' every message box as a "Title | Text" string, so an empty list means no box was shown. Its Run
' takes the opener, then the show step, then the driver.
Imports System.Data.SqlClient
Imports Product_Labels

''' <summary>
''' Jobs of 039_ProductLabels. The list frmProduct_Labels is opened as the start opens it
''' (Show(User)) and, with no licence installed, refuses; the details dialog frmProduct_Label_Details
''' is opened as the list opens it (ShowDialog(User, Product_Label)) to add and edit assignments.
''' </summary>
Public Class ProductLabelsTests

    Public Sub New()
        ' xUnit makes a new test class instance per test, so the database connection is ensured
        ' before each one.
        TestDatabase.Connect()
    End Sub

    Private Shared Function Admin() As DalviTra.User
        Return New DalviTra.User(TestDatabase.AdminUsername)
    End Function

    Private Shared Function NewCode(Prefix As String) As String
        ' Returns the prefix followed by 8 upper case hex digits from a new GUID; for example "P"
        ' gives a 9-character code that names both a group and its product.
        Return Prefix & Guid.NewGuid.ToString("N").Substring(0, 8).ToUpper
    End Function

    ''' <summary>Runs SQL against the test database; values are passed as @p0, @p1, ...</summary>
    Private Shared Function Query(Sql As String, ParamArray Values() As Object) As DataTable
        Using Connection As New SqlConnection(DalviTra.Database_Connection.ConnectionString)
            Using Command As New SqlCommand(Sql, Connection)
                For i As Integer = 0 To Values.Length - 1
                    ' @p0, @p1 and the rest are filled in order from Values; a DBNull.Value
                    ' argument is sent as an SQL null.
                    Command.Parameters.AddWithValue("@p" & i, Values(i))
                Next
                Connection.Open()
                Dim Table As New DataTable()
                ' The table is fully loaded before the connection closes, so callers can use it
                ' afterwards.
                Table.Load(Command.ExecuteReader())
                Return Table
            End Using
        End Using
    End Function

    Private Shared Function Insert(Sql As String, ParamArray Values() As Object) As Guid
        ' The new row's GUID key comes back through RETURNING ID and is read from the first cell
        ' of the first row.
        Return CType(Query(Sql & " RETURNING ID", Values).Rows(0)(0), Guid)
    End Function

    ''' <summary>A produce group with one finished product; the group and product IDs.</summary>
    Private Shared Function AddProduct() As Guid()
        Dim Code As String = NewCode("P")
        ' The group is marked as produce only and the product as finished and produce; the result
        ' keeps the group at index 0 and the product at index 1, the order Choose reads.
        Dim Group As Guid = Insert("INSERT INTO tblPRODUCT_GROUP (GroupCode, Name, Produce, RawMaterial, Packaging) VALUES (@p0, @p1, true, false, false)", Code, "Group " & Code)
        Dim Product As Guid = Insert("INSERT INTO tblPRODUCT (ProductCode, Name, ProductGroup, Finished, Produce, LastModifiedBy) VALUES (@p0, @p1, @p2, true, true, @p3)",
                                     Code, "Product " & Code, Group, Admin().ID)
        Return {Group, Product}
    End Function

    ''' <summary>A label: a packaging product of the LABELS group, with a label type or none.</summary>
    Private Shared Function AddLabel(Optional Typed As Boolean = True) As Guid
        Dim Group As Guid
        ' Every label goes into one LABELS group, reused if one exists and created otherwise, so
        ' repeated tests do not add more LABELS groups.
        Dim Found As DataTable = Query("SELECT ID FROM tblPRODUCT_GROUP WHERE Name = 'LABELS'")
        If Found.Rows.Count > 0 Then
            Group = CType(Found.Rows(0)(0), Guid)
        Else
            Group = Insert("INSERT INTO tblPRODUCT_GROUP (GroupCode, Name, Produce, RawMaterial, Packaging) VALUES ('LAB', 'LABELS', false, false, true)")
        End If
        Dim Type As Object = DBNull.Value
        ' With Typed False the label keeps a null type, which the no-type refusal test relies on;
        ' otherwise each label gets a fresh type row.
        If Typed Then Type = Insert("INSERT INTO tblCONTROL_DATA (Application, Value, Display) VALUES ('PRODUCT_LABEL_TYPE', @p0, 'Pack label')", NewCode("T"))
        Dim Code As String = NewCode("L")
        Return Insert("INSERT INTO tblPRODUCT (ProductCode, Name, ProductGroup, Produce, Type, LastModifiedBy) VALUES (@p0, @p1, @p2, false, @p3, @p4)",
                      Code, "Label " & Code, Group, Type, Admin().ID)
    End Function

    Private Shared Function AddCustomer() As Guid
        Dim Code As String = NewCode("C")
        Return Insert("INSERT INTO tblCUSTOMER (AccountCode, Name) VALUES (@p0, @p1)", Code, "Customer " & Code)
    End Function

    Private Shared Function Find(Of T As Control)(Window As Form, Name As String) As T
        Return DirectCast(Window.Controls.Find(Name, True).Single(), T)
    End Function

    ''' <summary>Opens the details dialog for the label as the list does, fills it in with Fill, and saves.</summary>
    Private Shared Function RunDetails(Dialogs As LabelDialogs, Label As DalviTra.Product_Label, Fill As Action(Of Form), Optional Press As String = "cmdSave") As DialogResult
        ' Result starts as None, so if the show step never returns a value the caller gets None.
        Dim Result As DialogResult = DialogResult.None
        ' In LabelDialogs.Run the second callback shows the dialog, here with the ShowDialog(User,
        ' Product_Label) overload, and the third drives it.
        Dialogs.Run(Function() New frmProduct_Label_Details(),
                    Sub(Window) Result = DirectCast(Window, frmProduct_Label_Details).ShowDialog(Admin(), Label),
                    Sub(Window)
                        Fill(Window)
                        ' The button pressed defaults to cmdSave; none of the tests here pass
                        ' another one.
                        ModalDialogs.Press(Window, Press)
                        ' A save that was refused leaves the dialog open, so it is closed here to
                        ' let Run return.
                        If Window.Visible Then Window.Close()
                    End Sub)
        Return Result
    End Function

    ''' <summary>Picks the label, customer, group and product in the dialog's combos.</summary>
    Private Shared Sub Choose(Window As Form, Label As Guid, Customer As Guid, GroupProduct As Guid())
        Find(Of ComboBox)(Window, "cboLabel").SelectedValue = Label
        ' Passing Guid.Empty as the customer saves no customer; the edit test reads that column
        ' back as null.
        Find(Of ComboBox)(Window, "cboCustomer").SelectedValue = Customer
        Find(Of ComboBox)(Window, "cboProductGroup").SelectedValue = GroupProduct(0)
        Find(Of ComboBox)(Window, "cboProduct").SelectedValue = GroupProduct(1)
    End Sub

    Private Shared Function Stored(Label As Guid) As DataTable
        ' Each test's label is new, so the rows found by label belong to that test only.
        Return Query("SELECT * FROM tblPRODUCT_LABEL WHERE Label = @p0", Label)
    End Function

    <Fact>
    Public Sub ListRefusesWithoutALicence()
        Dim StayedOpen As Boolean
        Dim Dialogs As New LabelDialogs()
        Dialogs.Run(Function() New frmProduct_Labels(),
                    Sub(Window)
                        ' The list is shown without an owner, the way the start shows it.
                        DirectCast(Window, frmProduct_Labels).Show(Admin())
                        ' A loop is started only if Show left the window open, and it ends when
                        ' the window closes.
                        If Not Window.IsDisposed AndAlso Window.Visible Then Application.Run(New ApplicationContext(Window))
                    End Sub,
                    Sub(Window)
                        ' The driver runs only if the window was shown, so StayedOpen becomes True
                        ' only when the list did not refuse.
                        StayedOpen = True
                        Window.Close()
                    End Sub)

        ' The single box is the module licence refusal, and the window never stays open.
        Assert.Equal({"License | " & PritaRia.Licensed_Modules.Not_Licensed_Module_Message}, Dialogs.Dialogs)
        Assert.False(StayedOpen)
    End Sub

    <Fact>
    Public Sub ListRefusesAUserWithoutAdminProductionOrQA()
        Dim Username As String = "Sales." & NewCode("U")
        Dim ID As Guid = Insert("INSERT INTO tblUSERS (Username, Name) VALUES (@p0, 'Sales Clerk')", Username)
        ' The quoted "user" column is a reserved word; the new user gets only the Sales role, if a
        ' Sales role row exists.
        Query("INSERT INTO tblUSER_ROLES (""user"", Role) SELECT @p0, ID FROM tblROLES WHERE Role = 'Sales'", ID)
        Dim Dialogs As New LabelDialogs()
        Dialogs.Run(Function() New frmProduct_Labels(),
                    Sub(Window)
                        DirectCast(Window, frmProduct_Labels).Show(New DalviTra.User(Username))
                        If Not Window.IsDisposed AndAlso Window.Visible Then Application.Run(New ApplicationContext(Window))
                    End Sub,
                    Sub(Window) Window.Close())

        ' Only the first box is checked, and it must be the access denied one.
        Assert.StartsWith("Access Denied", Dialogs.Dialogs(0))
    End Sub

    <Fact>
    Public Sub NewAssignmentIsSavedWithItsPPlusDays()
        Dim GroupProduct = AddProduct()
        Dim Label As Guid = AddLabel(), Customer As Guid = AddCustomer()
        Dim Dialogs As New LabelDialogs()
        Dim Result = RunDetails(Dialogs, New DalviTra.Product_Label(),
                                Sub(Window)
                                    Choose(Window, Label, Customer, GroupProduct)
                                    ' The barcode is typed as a user would type it, through the
                                    ' text box.
                                    ModalDialogs.Type(Window, "txtBarCode", "5012345678900")
                                    Find(Of DateTimePicker)(Window, "dtpUseFrom").Value = New Date(2026, 1, 1)
                                    Find(Of DateTimePicker)(Window, "dtpUseTo").Value = New Date(2026, 12, 31)
                                    ' Default P+ of 3 days, and temp P+ of 5 days over a range
                                    ' inside the use dates; both values are read back below.
                                    Find(Of NumericUpDown)(Window, "numDefaultPPlus").Value = 3
                                    Find(Of CheckBox)(Window, "chkUseTempPPlus").Checked = True
                                    Find(Of DateTimePicker)(Window, "dtpTempPPlusFrom").Value = New Date(2026, 6, 1)
                                    Find(Of DateTimePicker)(Window, "dtpTempPPlusTo").Value = New Date(2026, 6, 30)
                                    Find(Of NumericUpDown)(Window, "numTempPPlus").Value = 5
                                End Sub)

        ' No box was shown, and the save returned OK.
        Assert.Empty(Dialogs.Dialogs)
        Assert.Equal(DialogResult.OK, Result)
        ' Single proves that exactly one assignment row was stored for the label; the column names
        ' read back are lower case.
        Dim Row As DataRow = Stored(Label).Rows.Cast(Of DataRow).Single()
        Assert.Equal(Customer, Row("customer"))
        Assert.Equal(GroupProduct(1), Row("product"))
        Assert.Equal("5012345678900", Row("barcode"))
        Assert.Equal(3, CInt(Row("standardpplus")))
        Assert.Equal(5, CInt(Row("temppplus")))
        Assert.Equal(Admin().ID, Row("lastmodifiedby"))
        ' The unfiltered list, called with True and two Nothing arguments, must include the new
        ' assignment.
        Dim Listed As DataTable = DalviTra.Product_Label.List(True, Nothing, Nothing)
        Assert.Contains(Listed.Rows.Cast(Of DataRow), Function(R) CType(R("ID"), Guid) = CType(Row("id"), Guid))
    End Sub

    <Fact>
    Public Sub EditLoadsTheAssignmentAndSavesChangesAndThePicture()
        Dim GroupProduct = AddProduct()
        Dim Label As Guid = AddLabel()
        Dim First As New DalviTra.Product_Label()
        ' The first save has no customer and no barcode, which gives the edit a known starting
        ' state.
        RunDetails(New LabelDialogs(), First, Sub(Window) Choose(Window, Label, Guid.Empty, GroupProduct))
        Dim ID As Guid = CType(Stored(Label).Rows(0)("id"), Guid)
        Dim Picture As String = IO.Path.Combine(IO.Path.GetTempPath(), NewCode("img") & ".png")
        ' A 4 by 3 PNG is written to a temp file so the stored picture can later be recognised by
        ' its height.
        Using Bitmap As New Bitmap(4, 3)
            Bitmap.Save(Picture, Imaging.ImageFormat.Png)
        End Using
        Dim Loaded As String = Nothing
        Dim Dialogs As New LabelDialogs()
        ' The queued answer meets the file dialog that cmdLoadPicture opens and picks the PNG.
        Dialogs.Answers.Enqueue(Sub(Files) LabelDialogs.ChooseFile(Files, Picture))
        RunDetails(Dialogs, New DalviTra.Product_Label(ID),
                   Sub(Window)
                       ' Header text and barcode are captured before any edit; "EDIT ASSIGNMENT "
                       ' with nothing after the space shows that the saved barcode was blank.
                       Loaded = Find(Of Label)(Window, "lblLabel").Text & " " & Find(Of TextBox)(Window, "txtBarCode").Text
                       ModalDialogs.Type(Window, "txtBarCode", "EDITED")
                       Find(Of CheckBox)(Window, "chkEnabled").Checked = False
                       ' The image tab is selected before its button is pressed, as a user would
                       ' do it.
                       Find(Of TabControl)(Window, "tabLabel").SelectedTab = Find(Of TabPage)(Window, "tabPageImage")
                       ModalDialogs.Press(Window, "cmdLoadPicture")
                   End Sub)

        Assert.Equal("EDIT ASSIGNMENT ", Loaded)
        Dim Row As DataRow = Stored(Label).Rows.Cast(Of DataRow).Single()
        Assert.Equal("EDITED", Row("barcode"))
        Assert.False(CBool(Row("enabled")))
        Assert.True(IsDBNull(Row("customer")))
        ' The stored bytes decode to an image 3 pixels high, which matches the 4 by 3 file.
        Assert.Equal(3, Image.FromStream(New IO.MemoryStream(CType(Row("image"), Byte()))).Height)
    End Sub

    <Fact>
    Public Sub ClearedPictureIsRemovedFromTheAssignment()
        Dim GroupProduct = AddProduct()
        Dim Label As Guid = AddLabel()
        RunDetails(New LabelDialogs(), New DalviTra.Product_Label(), Sub(Window) Choose(Window, Label, Guid.Empty, GroupProduct))
        Dim ID As Guid = CType(Stored(Label).Rows(0)("id"), Guid)
        Using Bitmap As New Bitmap(4, 3), Stream As New IO.MemoryStream()
            Bitmap.Save(Stream, Imaging.ImageFormat.Png)
            ' The picture is put straight into the row so that the clear button has something to
            ' remove.
            Query("UPDATE tblPRODUCT_LABEL SET Image = @p1 WHERE ID = @p0", ID, Stream.ToArray())
        End Using
        RunDetails(New LabelDialogs(), New DalviTra.Product_Label(ID),
                   Sub(Window)
                       Find(Of TabControl)(Window, "tabLabel").SelectedTab = Find(Of TabPage)(Window, "tabPageImage")
                       ModalDialogs.Press(Window, "cmdClear")
                   End Sub)

        ' After clear and save, the image column is null.
        Assert.True(IsDBNull(Stored(Label).Rows(0)("image")))
    End Sub

    <Fact>
    Public Sub PPlusNotRequiredSavesNoDays()
        Dim GroupProduct = AddProduct()
        Dim Label As Guid = AddLabel()
        RunDetails(New LabelDialogs(), New DalviTra.Product_Label(),
                   Sub(Window)
                       Choose(Window, Label, Guid.Empty, GroupProduct)
                       Find(Of CheckBox)(Window, "chkUseTempPPlus").Checked = True
                       Find(Of NumericUpDown)(Window, "numTempPPlus").Value = 4
                       ' Temp P+ is ticked with 4 days, but P+ is then marked not required.
                       Find(Of CheckBox)(Window, "chkPPlusRequired").Checked = False
                   End Sub)

        Dim Row As DataRow = Stored(Label).Rows.Cast(Of DataRow).Single()
        Assert.False(CBool(Row("pplusrequired")))
        ' With P+ not required, both day counts are stored as 0, the temp 4 included.
        Assert.Equal(0, CInt(Row("standardpplus")))
        Assert.Equal(0, CInt(Row("temppplus")))
    End Sub

    <Fact>
    Public Sub UseToBeforeUseFromIsRefused()
        Dim GroupProduct = AddProduct()
        Dim Label As Guid = AddLabel()
        Dim Dialogs As New LabelDialogs()
        RunDetails(Dialogs, New DalviTra.Product_Label(),
                   Sub(Window)
                       Choose(Window, Label, Guid.Empty, GroupProduct)
                       Find(Of DateTimePicker)(Window, "dtpUseFrom").Value = New Date(2026, 5, 1)
                       ' Use to is one month before use from, which the dialog must refuse.
                       Find(Of DateTimePicker)(Window, "dtpUseTo").Value = New Date(2026, 4, 1)
                   End Sub)

        Assert.Equal({"Invalid Date Range | The use to date must not be before the use from date"}, Dialogs.Dialogs)
        ' After the refusal nothing is stored for the label.
        Assert.Equal(0, Stored(Label).Rows.Count)
    End Sub

    <Fact>
    Public Sub TempPPlusOnTheFirstAndLastUseDaysIsSavedWhateverTheTimeOfDay()
        Dim GroupProduct = AddProduct()
        Dim Label As Guid = AddLabel()
        Dim Dialogs As New LabelDialogs()
        RunDetails(Dialogs, New DalviTra.Product_Label(),
                   Sub(Window)
                       Choose(Window, Label, Guid.Empty, GroupProduct)
                       Find(Of DateTimePicker)(Window, "dtpUseFrom").Value = New Date(2026, 6, 1, 10, 0, 0)
                       Find(Of DateTimePicker)(Window, "dtpUseTo").Value = New Date(2026, 6, 30, 8, 0, 0)
                       Find(Of CheckBox)(Window, "chkUseTempPPlus").Checked = True
                       ' Temp from is 09:00 on the first use day, which is earlier than use from
                       ' at 10:00; temp to is 17:00 on the last use day, which is later than use
                       ' to at 08:00. Saving anyway shows the ranges are compared by date only.
                       Find(Of DateTimePicker)(Window, "dtpTempPPlusFrom").Value = New Date(2026, 6, 1, 9, 0, 0)
                       Find(Of DateTimePicker)(Window, "dtpTempPPlusTo").Value = New Date(2026, 6, 30, 17, 0, 0)
                       Find(Of NumericUpDown)(Window, "numTempPPlus").Value = 5
                   End Sub)

        Assert.Empty(Dialogs.Dialogs)
        Assert.Equal(5, CInt(Stored(Label).Rows.Cast(Of DataRow).Single()("temppplus")))
    End Sub

    <Fact>
    Public Sub TempPPlusOfZeroIsRefused()
        Dim GroupProduct = AddProduct()
        Dim Label As Guid = AddLabel()
        Dim Dialogs As New LabelDialogs()
        RunDetails(Dialogs, New DalviTra.Product_Label(),
                   Sub(Window)
                       Choose(Window, Label, Guid.Empty, GroupProduct)
                       Find(Of CheckBox)(Window, "chkUseTempPPlus").Checked = True
                       ' The temp range matches the use range exactly, so only the temp P+ value,
                       ' which is left unset, can cause the refusal.
                       Find(Of DateTimePicker)(Window, "dtpTempPPlusFrom").Value = Find(Of DateTimePicker)(Window, "dtpUseFrom").Value
                       Find(Of DateTimePicker)(Window, "dtpTempPPlusTo").Value = Find(Of DateTimePicker)(Window, "dtpUseTo").Value
                   End Sub)

        Assert.Equal({"Invalid P+ | Value of Temp P+ must be greater than zero"}, Dialogs.Dialogs)
        ' The refused save stores nothing.
        Assert.Equal(0, Stored(Label).Rows.Count)
    End Sub

    <Fact>
    Public Sub LabelWithoutATypeIsRefused()
        Dim GroupProduct = AddProduct()
        Dim Label As Guid = AddLabel(Typed:=False)
        Dim Dialogs As New LabelDialogs()
        ' A label with no type is refused, and no assignment is made.
        RunDetails(Dialogs, New DalviTra.Product_Label(), Sub(Window) Choose(Window, Label, Guid.Empty, GroupProduct))

        Assert.Equal({"No Label Type | This label has no label type. Set its type in packaging products maintenance before assigning it."}, Dialogs.Dialogs)
        Assert.Equal(0, Stored(Label).Rows.Count)
    End Sub

    <Fact>
    Public Sub DuplicateAssignmentIsRefused()
        Dim GroupProduct = AddProduct()
        Dim Label As Guid = AddLabel()
        ' The first assignment is saved; the second has the same label, customer and product.
        RunDetails(New LabelDialogs(), New DalviTra.Product_Label(), Sub(Window) Choose(Window, Label, Guid.Empty, GroupProduct))
        Dim Dialogs As New LabelDialogs()
        RunDetails(Dialogs, New DalviTra.Product_Label(), Sub(Window) Choose(Window, Label, Guid.Empty, GroupProduct))

        Assert.Single(Dialogs.Dialogs)
        Assert.Contains("This label already exists", Dialogs.Dialogs(0))
        ' The duplicate is refused with one box, and only the first row remains.
        Assert.Equal(1, Stored(Label).Rows.Count)
    End Sub

    ''' <summary>The list's delete (behind the licence) calls Product_Label.Delete; the assignment goes.</summary>
    <Fact>
    Public Sub DeleteRemovesTheAssignment()
        Dim GroupProduct = AddProduct()
        Dim Label As Guid = AddLabel()
        RunDetails(New LabelDialogs(), New DalviTra.Product_Label(), Sub(Window) Choose(Window, Label, Guid.Empty, GroupProduct))
        Dim ID As Guid = CType(Stored(Label).Rows(0)("id"), Guid)

        ' Call is needed because a VB statement cannot begin with New; Delete runs on the
        ' assignment loaded by its ID.
        Call New DalviTra.Product_Label(ID).Delete()

        Assert.Equal(0, Stored(Label).Rows.Count)
    End Sub
End Class

''' <summary>The shared driver (ActionDialogs), with the form shown as each test shows it and Mono's file dialog answered by a file name.</summary>
Friend Class LabelDialogs
    Inherits ActionDialogs

    ''' <summary>Opens the form that Open makes with Show, which shows it to its end (as a dialog, or Show and its own loop), and runs Drive once it is shown.</summary>
    Public Overloads Sub Run(Open As Func(Of Form), Show As Action(Of Form), Drive As Action(Of Form))
        ' Every run is passed to the base with Modal set to True, including the list runs whose
        ' show step calls Show and starts its own loop.
        Run(Open, Show, Drive, Modal:=True)
    End Sub
End Class
