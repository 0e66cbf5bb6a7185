Imports System.Data.SqlClient
Imports Product_Specification

''' <summary>
''' Jobs of 031_ProductSpecification. The list frmSpecifications is opened as the start opens it
''' (Show(User)) and, with no Customer Specifications licence installed, refuses; the specification
''' dialog frmProduct_Specification is opened as the list opens it (ShowDialog(User) for NEW,
''' ShowDialog(User, Product_Specification_Header) for EDIT), and the list's own calls behind the
''' licence (its list and its "delete") go through the data class as the list makes them.
''' </summary>
Public Class ProductSpecificationTests

    Public Sub New()
        TestDatabase.Connect()
    End Sub

    Private Shared Function Admin() As DalviTra.User
        Return New DalviTra.User(TestDatabase.AdminUsername)
    End Function

    Private Shared Function NewCode(Prefix As String) As String
        Return Prefix & Guid.NewGuid.ToString("N").Substring(0, 8).ToUpper
    End Function

    ''' <summary>Runs SQL against the test database; values are passed as @p0, @p1, ...</summary>
    Private Shared Function Query(Sql As String, ParamArray Values() As Object) As DataTable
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

    Private Shared Function Insert(Sql As String, ParamArray Values() As Object) As Guid
        Return CType(Query(Sql & " RETURNING ID", Values).Rows(0)(0), Guid)
    End Function

    ''' <summary>A raw material group, as the specification dialog lists them.</summary>
    Private Shared Function AddGroup() As Guid
        Dim Code As String = NewCode("G")
        Return Insert("INSERT INTO tblPRODUCT_GROUP (GroupCode, Name, Produce, RawMaterial, Packaging) VALUES (@p0, @p1, true, true, false)", Code, "Group " & Code)
    End Function

    Private Shared Function AddCustomer() As Guid
        Dim Code As String = NewCode("C")
        Return Insert("INSERT INTO tblCUSTOMER (AccountCode, Name) VALUES (@p0, @p1)", Code, "Customer " & Code)
    End Function

    ''' <summary>A saved specification of the group with one line (Brix 10 to 14, ranged), made through the data classes.</summary>
    Private Shared Function AddSpecification(Group As Guid, Reference As String) As DalviTra.Product_Specification_Header
        Dim Spec As New DalviTra.Product_Specification_Header With {
            .Reference = Reference, .ProductGroup = Group, .Enabled = True,
            .ValidFrom = New Date(2026, 1, 1), .ValidTo = New Date(2026, 12, 31)}
        Spec.Save(Admin().ID)
        Dim Line As New DalviTra.Product_Specification_Detail With {
            .Header = Spec.ID, .Name = "Brix", .RangeType = True, .MinValue = "10", .MaxValue = "14", .SortOrder = 1}
        Line.Save()
        Return Spec
    End Function

    Private Shared Function Find(Of T As Control)(Window As Form, Name As String) As T
        Return DirectCast(Window.Controls.Find(Name, True).Single(), T)
    End Function

    Private Shared Function Lines(Spec As Guid) As DataTable
        Return Query("SELECT Name, MinValue, MaxValue, RangedType, SortOrder FROM tblPRODUCT_SPECIFICATION_DETAIL WHERE Header = @p0 ORDER BY Name", Spec)
    End Function

    Private Shared Function Header(Reference As String) As DataTable
        Return Query("SELECT * FROM tblPRODUCT_SPECIFICATION_HEADER WHERE Reference = @p0", Reference)
    End Function

    ''' <summary>Opens the specification dialog as the list does (Spec Nothing for NEW), fills it in with Fill, and presses Press.</summary>
    Private Shared Function RunDialog(Dialogs As SpecificationDialogs, Spec As DalviTra.Product_Specification_Header, Fill As Action(Of Form), Optional Press As String = "cmdSave") As DialogResult
        Dim Result As DialogResult = DialogResult.None
        Dialogs.Run(Function() New frmProduct_Specification(),
                    Sub(Window)
                        If Spec Is Nothing Then
                            Result = DirectCast(Window, frmProduct_Specification).ShowDialog(Admin())
                        Else
                            Result = DirectCast(Window, frmProduct_Specification).ShowDialog(Admin(), Spec)
                        End If
                    End Sub,
                    Sub(Window)
                        Fill(Window)
                        If Press IsNot Nothing Then ModalDialogs.Press(Window, Press)
                        If Not Window.IsDisposed AndAlso Window.Visible Then Window.Close()
                    End Sub)
        Return Result
    End Function

    ''' <summary>Presses + and writes the new line's cells as a user types them.</summary>
    Private Shared Sub AddLine(Window As Form, Name As String, MinValue As String, Ranged As Boolean, Optional MaxValue As String = Nothing)
        ModalDialogs.Press(Window, "cmdAddDetail")
        Dim Grid = Find(Of DataGridView)(Window, "dgvDetails")
        Dim Row As DataGridViewRow = Grid.Rows(Grid.RowCount - 1)
        Row.Cells("Name").Value = Name
        Row.Cells("Min Value").Value = MinValue
        Row.Cells("Ranged Type").Value = Ranged
        If MaxValue IsNot Nothing Then Row.Cells("Max Value").Value = MaxValue
    End Sub

    ''' <summary>A small picture file to browse to.</summary>
    Private Shared Function PictureFile() As String
        Dim Picture As String = IO.Path.Combine(IO.Path.GetTempPath(), NewCode("img") & ".png")
        Using Bitmap As New Bitmap(4, 3)
            Bitmap.Save(Picture, Imaging.ImageFormat.Png)
        End Using
        Return Picture
    End Function

    <Fact>
    Public Sub ListRefusesWithoutALicence()
        Dim StayedOpen As Boolean
        Dim Dialogs As New SpecificationDialogs()
        Dialogs.Run(Function() New frmSpecifications(),
                    Sub(Window)
                        DirectCast(Window, frmSpecifications).Show(Admin())
                        If Not Window.IsDisposed AndAlso Window.Visible Then Application.Run(New ApplicationContext(Window))
                    End Sub,
                    Sub(Window)
                        StayedOpen = True
                        Window.Close()
                    End Sub)

        Assert.Equal({"License | " & PritaRia.Licensed_Modules.Not_Licensed_Module_Message}, Dialogs.Dialogs)
        Assert.False(StayedOpen)
    End Sub

    <Fact>
    Public Sub NewSpecificationIsSavedWithItsLinesAndNumbered()
        Dim Group As Guid = AddGroup(), Customer As Guid = AddCustomer()
        Dim Reference As String = NewCode("SPEC")
        Dim Dialogs As New SpecificationDialogs()
        Dim Result = RunDialog(Dialogs, Nothing,
                               Sub(Window)
                                   ModalDialogs.Type(Window, "txtRef", Reference)
                                   Find(Of ComboBox)(Window, "cboProductGroup").SelectedValue = Group
                                   Find(Of ComboBox)(Window, "cboCustomer").SelectedValue = Customer
                                   Find(Of DateTimePicker)(Window, "dtpValidFrom").Value = New Date(2026, 3, 1, 10, 30, 0)
                                   Find(Of DateTimePicker)(Window, "dtpValidTo").Value = New Date(2026, 9, 30)
                                   AddLine(Window, "Brix", "10", True, "14")
                               End Sub)

        Dim Row As DataRow = Header(Reference).Rows.Cast(Of DataRow).Single()
        Assert.Equal({"Saved | Saved under number " & Row("number").ToString}, Dialogs.Dialogs)
        Assert.Equal(DialogResult.OK, Result)
        Assert.Equal(Group, Row("productgroup"))
        Assert.Equal(Customer, Row("customer"))
        Assert.Equal(New Date(2026, 3, 1), Row("validfrom"))
        Assert.Equal(Admin().ID, Row("lastmodifiedby"))
        Assert.True(CBool(Row("enabled")))
        Dim Saved As DataTable = Lines(CType(Row("id"), Guid))
        Assert.Equal({"Brix", "10", "14", "True", "400"}, Saved.Rows.Cast(Of DataRow).Single().ItemArray.Select(Function(V) V.ToString))
    End Sub

    <Fact>
    Public Sub AnyCustomerIsSavedAsNoCustomer()
        Dim Group As Guid = AddGroup()
        Dim Reference As String = NewCode("SPEC")
        RunDialog(New SpecificationDialogs(), Nothing,
                  Sub(Window)
                      ModalDialogs.Type(Window, "txtRef", Reference)
                      Find(Of ComboBox)(Window, "cboProductGroup").SelectedValue = Group
                  End Sub)

        Assert.True(IsDBNull(Header(Reference).Rows(0)("customer")))
    End Sub

    <Fact>
    Public Sub EditLoadsTheSpecificationAndSavesChanges()
        Dim Group As Guid = AddGroup()
        Dim Reference As String = NewCode("SPEC")
        Dim Spec = AddSpecification(Group, Reference)
        Dim Loaded As String = Nothing
        Dim MaxLocked As Boolean
        Dim Result = RunDialog(New SpecificationDialogs(), New DalviTra.Product_Specification_Header(Spec.ID, False),
                               Sub(Window)
                                   Dim Grid = Find(Of DataGridView)(Window, "dgvDetails")
                                   Loaded = String.Join(" ", Find(Of Label)(Window, "lblNumber").Text, Find(Of TextBox)(Window, "txtRef").Text,
                                                        Find(Of ComboBox)(Window, "cboProductGroup").SelectedValue, Grid.Rows(0).Cells("Name").Value,
                                                        Grid.Rows(0).Cells("Min Value").Value, Grid.Rows(0).Cells("Max Value").Value)
                                   Grid.Rows(0).Cells("Ranged Type").Value = False
                                   MaxLocked = Grid.Rows(0).Cells("Max Value").ReadOnly
                                   Grid.Rows(0).Cells("Min Value").Value = "12"
                                   ModalDialogs.Type(Window, "txtRef", Reference & " v2")
                                   AddLine(Window, "Colour", "Red", False)
                               End Sub)

        Assert.Equal(String.Join(" ", Spec.Number, Reference, Group, "Brix", "10", "14"), Loaded)
        Assert.True(MaxLocked)
        Assert.Equal(DialogResult.OK, Result)
        Assert.Equal(1, Header(Reference & " v2").Rows.Count)
        Dim Saved As DataTable = Lines(Spec.ID)
        Assert.Equal({"Brix", "12", "14", "False", "1"}, Saved.Rows(0).ItemArray.Select(Function(V) V.ToString))
        Assert.Equal({"Colour", "Red", "", "False", "400"}, Saved.Rows(1).ItemArray.Select(Function(V) V.ToString))
    End Sub

    <Fact>
    Public Sub RemovedLineIsDeletedAtOnce()
        Dim Spec = AddSpecification(AddGroup(), NewCode("SPEC"))
        RunDialog(New SpecificationDialogs(), New DalviTra.Product_Specification_Header(Spec.ID, False),
                  Sub(Window)
                      Dim Grid = Find(Of DataGridView)(Window, "dgvDetails")
                      Grid.CurrentCell = Grid.Rows(0).Cells("Name")
                      ModalDialogs.Press(Window, "cmdRemoveDetail")
                  End Sub, Press:="cmdCancel")

        Assert.Equal(0, Lines(Spec.ID).Rows.Count)
    End Sub

    <Fact>
    Public Sub ImageAndAttachmentAreSavedAndTheAttachmentKeptOnLaterSaves()
        Dim Spec = AddSpecification(AddGroup(), NewCode("SPEC"))
        Dim Document As String = IO.Path.Combine(IO.Path.GetTempPath(), NewCode("doc") & ".txt")
        IO.File.WriteAllText(Document, "Brix measured at 20C")
        Dim Dialogs As New SpecificationDialogs()
        Dialogs.Answers.Enqueue(Sub(Files) SpecificationDialogs.ChooseFile(Files, PictureFile()))
        Dialogs.Answers.Enqueue(Sub(Files) SpecificationDialogs.ChooseFile(Files, Document))
        Dim ViewEnabled As Boolean
        RunDialog(Dialogs, New DalviTra.Product_Specification_Header(Spec.ID, False),
                  Sub(Window)
                      ModalDialogs.Press(Window, "cmdImageBrowse")
                      ModalDialogs.Press(Window, "cmdAttachmentBrowse")
                      ViewEnabled = Find(Of Button)(Window, "cmdAttachmentView").Enabled
                  End Sub)
        ' A second save without touching the attachment keeps it.
        RunDialog(New SpecificationDialogs(), New DalviTra.Product_Specification_Header(Spec.ID, False), Sub(Window) ModalDialogs.Type(Window, "txtRef", "Kept"))

        Assert.True(ViewEnabled)
        Dim Saved As New DalviTra.Product_Specification_Header(Spec.ID, True)
        Assert.Equal("Kept", Saved.Reference)
        Assert.Equal(3, Image.FromStream(New IO.MemoryStream(Saved.Image)).Height)
        Assert.Equal(IO.Path.GetFileName(Document), Saved.AttachmentName)
        Assert.Equal("Brix measured at 20C", Text.Encoding.UTF8.GetString(Saved.Attachment))
    End Sub

    <Fact>
    Public Sub ClearedImageAndAttachmentAreRemoved()
        Dim Spec = AddSpecification(AddGroup(), NewCode("SPEC"))
        Spec.Image = IO.File.ReadAllBytes(PictureFile())
        Spec.Attachment = {1, 2, 3}
        Spec.AttachmentName = "a.bin"
        Spec.AttachmentUpdated = True
        Spec.Save(Admin().ID)
        RunDialog(New SpecificationDialogs(), New DalviTra.Product_Specification_Header(Spec.ID, False),
                  Sub(Window)
                      ModalDialogs.Press(Window, "cmdImageClear")
                      ModalDialogs.Press(Window, "cmdAttachmentClear")
                  End Sub)

        Dim Saved As New DalviTra.Product_Specification_Header(Spec.ID, True)
        Assert.Null(Saved.Image)
        Assert.False(Saved.HasAttachment)
        Assert.Null(Saved.Attachment)
    End Sub

    ''' <summary>The list's search and its delete (behind the licence) call Header.List and disable-and-save, as the list does.</summary>
    <Fact>
    Public Sub DeletedSpecificationLeavesTheActiveList()
        Dim Group As Guid = AddGroup()
        Dim Kept = AddSpecification(Group, NewCode("KEEP"))
        Dim Gone = AddSpecification(Group, NewCode("GONE"))

        Dim Deleted As New DalviTra.Product_Specification_Header(Gone.ID, False) With {.Enabled = False}
        Deleted.Save(Admin().ID)

        Dim Active = DalviTra.Product_Specification_Header.List(True, Group).Rows.Cast(Of DataRow).Select(Function(R) CStr(R("Reference")))
        Dim All = DalviTra.Product_Specification_Header.List(False, Group).Rows.Cast(Of DataRow).Select(Function(R) CStr(R("Reference")))
        Assert.Equal({Kept.Reference}, Active)
        Assert.Equal({Kept.Reference, Gone.Reference}, All)
        Dim Searched As New DataView(DalviTra.Product_Specification_Header.List(False, Group))
        Searched.RowFilter = DalviTra.WELTERA_Functions.Search(Searched, Gone.Reference.Substring(2))
        Assert.Equal({Gone.Reference}, Searched.Cast(Of DataRowView).Select(Function(R) CStr(R("Reference"))))
        Assert.Equal(1, Lines(Gone.ID).Rows.Count)
    End Sub

    <Fact>
    Public Sub EmptyReferenceIsRefused()
        Dim Group As Guid = AddGroup()
        Dim Dialogs As New SpecificationDialogs()
        Dim Result = RunDialog(Dialogs, Nothing,
                               Sub(Window)
                                   Find(Of ComboBox)(Window, "cboProductGroup").SelectedValue = Group
                                   ModalDialogs.Type(Window, "txtRef", "   ")
                               End Sub)

        Assert.Equal({"Missing Referance | Please enter a reference/name for this product specification"}, Dialogs.Dialogs)
        Assert.NotEqual(DialogResult.OK, Result)
        Assert.Equal(0, Query("SELECT ID FROM tblPRODUCT_SPECIFICATION_HEADER WHERE ProductGroup = @p0", Group).Rows.Count)
    End Sub

    <Fact>
    Public Sub DuplicateReferenceInTheGroupIsRefused()
        Dim Group As Guid = AddGroup()
        Dim Reference As String = NewCode("SPEC")
        AddSpecification(Group, Reference)
        Dim Dialogs As New SpecificationDialogs()
        RunDialog(Dialogs, Nothing,
                  Sub(Window)
                      ModalDialogs.Type(Window, "txtRef", Reference)
                      Find(Of ComboBox)(Window, "cboProductGroup").SelectedValue = Group
                  End Sub)

        Assert.Single(Dialogs.Dialogs)
        Assert.Contains("This Product Specification already exists", Dialogs.Dialogs(0))
        Assert.Equal(1, Header(Reference).Rows.Count)
    End Sub

    <Fact>
    Public Sub DuplicateLineNameIsRefused()
        Dim Spec = AddSpecification(AddGroup(), NewCode("SPEC"))
        Dim Dialogs As New SpecificationDialogs()
        RunDialog(Dialogs, New DalviTra.Product_Specification_Header(Spec.ID, False), Sub(Window) AddLine(Window, "Brix", "11", False))

        Assert.Single(Dialogs.Dialogs)
        Assert.Contains("This Product Specification Detail already exists", Dialogs.Dialogs(0))
        Assert.Equal(1, Lines(Spec.ID).Rows.Count)
    End Sub
End Class

''' <summary>The shared driver (ActionDialogs), with the form shown as each test shows it and Mono's file dialog answered by a file name.</summary>
Friend Class SpecificationDialogs
    Inherits ActionDialogs

    ''' <summary>Opens the form that Open makes with Show, which shows it to its end (as a dialog, or Show and its own loop), and runs Drive once it is shown.</summary>
    Public Overloads Sub Run(Open As Func(Of Form), Show As Action(Of Form), Drive As Action(Of Form))
        Run(Open, Show, Drive, Modal:=True)
    End Sub
End Class
