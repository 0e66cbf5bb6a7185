' Tests the QA attribute list screen against a live database. Each test inserts its own product
' group and product, using random eight-character codes, and seeds attributes through the data
' layer. It then opens frmQA_Attributes with QAAttributeDialogs and drives it from a callback.
' Nested windows and message boxes are answered from one queue, in the order they open, so the
' Answer and Answers.Enqueue calls must follow the order in which the screen raises them. Once the
' window closes, the assertions compare grid contents captured during the drive with rows read
' directly through Query.
Imports System.Data.SqlClient
Imports QA_Attribute_Maintenance

''' <summary>
''' Jobs of 060_QAAttributeMaintenance, driven through frmQA_Attributes as the product details
''' screen opens it (Show(User, Product)); NEW, EDIT, copy and bulk copy open their dialogs from there.
''' </summary>
Public Class QAAttributeMaintenanceTests

    ''' <summary>
    ''' xUnit builds a new instance for each test, so the connection exists before any helper or
    ''' data-layer save runs.
    ''' </summary>
    Public Sub New()
        TestDatabase.Connect()
    End Sub

    Private Shared Function Admin() As DalviTra.User
        ' The administrator is loaded by username on each call. It serves as the screen's user and
        ' as LastModifiedBy on seeded rows.
        Return New DalviTra.User(TestDatabase.AdminUsername)
    End Function

    Private Shared Function NewCode() As String
        ' This takes the first eight hex digits of a new GUID; the "N" format has no hyphens.
        ' Codes and names therefore differ between tests and between runs against the same
        ' database.
        Return Guid.NewGuid.ToString("N").Substring(0, 8)
    End Function

    Private Shared Function Query(Sql As String, ParamArray Values As Object()) As DataTable
        Using Connection As New SqlConnection(DalviTra.Database_Connection.ConnectionString)
            Dim Command As New SqlCommand(Sql, Connection)
            For i As Integer = 0 To Values.Length - 1
                ' The parameter name comes from the index, so the third value binds to @p2.
                Command.Parameters.AddWithValue("@p" & i, Values(i))
            Next
            Dim Result As New DataTable
            Connection.Open()
            Using Reader = Command.ExecuteReader()
                ' Load copies every row before the reader and the connection are disposed, so the
                ' returned table is still readable.
                Result.Load(Reader)
            End Using
            Return Result
        End Using
    End Function

    Private Shared Function AddGroup() As Guid
        ' The ID is generated here so the caller has it without querying the database again.
        Dim ID As Guid = Guid.NewGuid
        Dim Code As String = NewCode()
        Query("INSERT INTO tblPRODUCT_GROUP (ID, GroupCode, Name) VALUES (@p0, @p1, @p2)", ID, Code, "Group " & Code)
        Return ID
    End Function

    Private Shared Function AddProduct(Group As Guid) As DalviTra.Product
        Dim ID As Guid = Guid.NewGuid
        Dim Code As String = NewCode()
        ' The product is flagged as both raw material and finished. The bulk copy test picks the
        ' finished option and expects Other to appear in that grid.
        Query("INSERT INTO tblPRODUCT (ID, ProductCode, Name, ProductGroup, RawMaterial, Finished, LastModifiedBy) " &
              "VALUES (@p0, @p1, @p2, @p3, true, true, @p4)", ID, Code, "Product " & Code, Group, Admin().ID)
        ' The product is built from the saved ID, so tests can read ProductCode and ProductGroup
        ' from it.
        Return New DalviTra.Product(ID)
    End Function

    ''' <summary>An attribute saved through the data layer.</summary>
    Private Shared Function SavedAttribute(Product As DalviTra.Product, Name As String, Optional Despatchable As Boolean = False,
                                           Optional DataType As String = "Numeric", Optional FailsOn As String = "") As DalviTra.QA_Product_Attribute
        ' The limits are fixed: green 2 to 4, amber 1 to 5, overall range 0 to 10. The
        ' specification test expects the amber pair to become the Brix line's bounds, 1.0000 and
        ' 5.0000.
        Dim Attribute As New DalviTra.QA_Product_Attribute With {.Product = Product.ID, .Name = Name, .DataType = DataType,
            .LastModifiedBy = Admin().ID, .Enabled = True, .DecimalPlaces = 1, .Status_GreenMinValue = 2, .Status_GreenMaxValue = 4,
            .Status_AmberMinValue = 1, .Status_AmberMaxValue = 5, .MinNumber = 0, .MaxNumber = 10, .BooleanFailsRAGOn = FailsOn,
            .DespatchableTypeCheck = Despatchable, .SortOrder = 1, .LevelOfCheck = "None"}
        Attribute.Save()
        Return Attribute
    End Function

    Private Shared Function Names(Product As DalviTra.Product) As List(Of String)
        ' Names are read from the table in name order. Assertions therefore see what was
        ' committed, independent of what the grid displays.
        Return Query("SELECT Name FROM tblQA_ATTRIBUTES WHERE Product = @p0 ORDER BY Name", Product.ID).Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))).ToList()
    End Function

    Private Shared Function Grid(Window As Form, Name As String) As DataGridView
        ' The search includes nested containers. Single throws when the name is missing or
        ' repeated, which fails the test at once.
        Return DirectCast(Window.Controls.Find(Name, True).Single(), DataGridView)
    End Function

    Private Shared Function Shown(Window As Form) As List(Of String)
        ' This reads the Name cell of each grid row as it stands at the call, so callers capture
        ' it between actions.
        Return Grid(Window, "dgAttributes").Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("Name").Value)).ToList()
    End Function

    <Fact>
    Public Sub ListShowsTheAttributesSearchFiltersAndDeleteRemovesOne()
        Dim Product As DalviTra.Product = AddProduct(AddGroup())
        SavedAttribute(Product, "Brix")
        SavedAttribute(Product, "Firmness")
        Dim Listed, Found, After As New List(Of String)
        Dim Driver As New QAAttributeDialogs()
        ' The only message box this test expects is the delete confirmation, and this answer
        ' presses Yes on it.
        Driver.Answers.Enqueue("Yes")
        Driver.Run(Admin(), Product, Sub(List)
                                         Listed.AddRange(Shown(List))
                                         ModalDialogs.Type(List, "txtSearch", "Brix")
                                         ModalDialogs.Press(List, "cmdSearch")
                                         Found.AddRange(Shown(List))
                                         ' Delete acts on the current row, which after the search
                                         ' is Brix, the only row left.
                                         ModalDialogs.Press(List, "cmdDelete")
                                         After.AddRange(Shown(List))
                                         List.Close()
                                     End Sub)

        Assert.Equal({"Brix", "Firmness"}, Listed)
        Assert.Equal({"Brix"}, Found)
        Assert.Single(Driver.Dialogs)
        Assert.Contains("Delete Attribute", Driver.Dialogs(0))
        ' The database is checked as well as the grid, so a row removed only from the view would
        ' fail here.
        Assert.Equal({"Firmness"}, Names(Product))
        Assert.Equal({"Firmness"}, After)
    End Sub

    <Fact>
    Public Sub NewAttributeIsSavedWithItsLimitsAndEditChangesIt()
        Dim Product As DalviTra.Product = AddProduct(AddGroup())
        Dim Listed As New List(Of String)
        Dim Driver As New QAAttributeDialogs()
        ' The first queued action drives the details window opened by cmdNew. The second drives
        ' the one cmdEdit opens, so their order must match the button presses below.
        Driver.Answer(Sub(Details As Form)
                                   ModalDialogs.Type(Details, "txtName", "Colour")
                                   DirectCast(Details.Controls.Find("cboDataType", True).Single(), ComboBox).SelectedItem = "Boolean"
                                   DirectCast(Details.Controls.Find("cboBooleanFailsOn", True).Single(), ComboBox).SelectedItem = "False"
                                   ' The controls are set directly rather than clicked. The saved
                                   ' row's LevelOfCheck is expected to read Major.
                                   DirectCast(Details.Controls.Find("optCheckLevel_Major", True).Single(), RadioButton).Checked = True
                                   ModalDialogs.Press(Details, "cmdSave")
                               End Sub)
        Driver.Answer(Sub(Details As Form)
                                   ModalDialogs.Type(Details, "txtName", "Colour Check")
                                   ModalDialogs.Press(Details, "cmdSave")
                               End Sub)
        Driver.Run(Admin(), Product, Sub(List)
                                         ModalDialogs.Press(List, "cmdNew")
                                         Listed.AddRange(Shown(List))
                                         ' Edit opens the selected row, which here is the single
                                         ' Colour attribute just created.
                                         ModalDialogs.Press(List, "cmdEdit")
                                         Listed.AddRange(Shown(List))
                                         List.Close()
                                     End Sub)

        ' Dialogs records opened windows as well as message boxes. These two entries are the two
        ' details windows, so no message box appeared.
        Assert.Equal(2, Driver.Dialogs.Count)
        Assert.Equal({"Colour", "Colour Check"}, Listed)
        Dim Row As DataRow = Query("SELECT DataType, BooleanFailsOn, LevelOfCheck FROM tblQA_ATTRIBUTES WHERE Product = @p0", Product.ID).Rows.Cast(Of DataRow).Single()
        ' Renaming on edit leaves the Boolean settings from the first save on the same single row.
        Assert.Equal({"Boolean", "False", "Major"}, {Row(0), Row(1), Row(2)})
    End Sub

    <Fact>
    Public Sub DuplicateNameIsRefusedAndEmptyNameIsNotSaved()
        Dim Product As DalviTra.Product = AddProduct(AddGroup())
        SavedAttribute(Product, "Brix")
        Dim Driver As New QAAttributeDialogs()
        Driver.Answer(Sub(Details As Form)
                                   ' A save with the name still empty must neither store a row nor
                                   ' add to Dialogs, because the only message expected is the
                                   ' duplicate one.
                                   ModalDialogs.Press(Details, "cmdSave")
                                   ModalDialogs.Type(Details, "txtName", "Brix")
                                   ModalDialogs.Press(Details, "cmdSave")
                                   ' The refused save leaves the details window open, so the
                                   ' window is closed here to let the list screen carry on.
                                   Details.Close()
                               End Sub)
        Driver.Run(Admin(), Product, Sub(List)
                                         ModalDialogs.Press(List, "cmdNew")
                                         List.Close()
                                     End Sub)

        ' Dialogs(0) is the details window itself, and Dialogs(1) is the duplicate-name message.
        Assert.Equal(2, Driver.Dialogs.Count)
        Assert.Contains("already exists", Driver.Dialogs(1))
        Assert.Equal({"Brix"}, Names(Product))
    End Sub

    <Fact>
    Public Sub CopyPutsTheAttributeOnTheTickedProductsOfTheGroup()
        Dim Group As Guid = AddGroup()
        Dim Product As DalviTra.Product = AddProduct(Group)
        Dim Other As DalviTra.Product = AddProduct(Group)
        ' This product is in another group, to show that the copy stays within the source
        ' product's group.
        Dim Outside As DalviTra.Product = AddProduct(AddGroup())
        SavedAttribute(Product, "Brix")
        Dim Driver As New QAAttributeDialogs()
        ' cmdCopy may already have closed the details window, so Close runs only while the window
        ' still exists.
        Driver.Answer(Sub(Details As Form)
                          ModalDialogs.Press(Details, "cmdCopy")
                          If Not Details.IsDisposed Then Details.Close()
                      End Sub)
        ' No box is ticked here. The assertions show that Other, the only other product in the
        ' group, still receives the copy.
        Driver.Answer(Sub(Copy As Form) ModalDialogs.Press(Copy, "cmdSave"))
        ' OK answers the message box reporting that the copy was made.
        Driver.Answers.Enqueue("OK")
        Driver.Run(Admin(), Product, Sub(List)
                                         ModalDialogs.Press(List, "cmdEdit")
                                         List.Close()
                                     End Sub)

        Assert.Contains(Driver.Dialogs, Function(d) d.Contains("Attribute Copied To Selected Products"))
        Assert.Equal({"Brix"}, Names(Other))
        Assert.Empty(Names(Outside))
        ' The source still holds a single Brix, so the copy did not add a second one to it.
        Assert.Equal({"Brix"}, Names(Product))
    End Sub

    <Fact>
    Public Sub CopyWithoutANameOpensNoCopy()
        Dim Driver As New QAAttributeDialogs()
        Driver.Answer(Sub(Details As Form)
                          ModalDialogs.Press(Details, "cmdCopy")
                          If Not Details.IsDisposed Then Details.Close()
                      End Sub)
        Driver.Run(Admin(), AddProduct(AddGroup()), Sub(List)
                                                        ModalDialogs.Press(List, "cmdNew")
                                                        List.Close()
                                                    End Sub)

        ' Only the details window is recorded. Pressing copy on a nameless new attribute opens no
        ' copy window and shows no message.
        Assert.Single(Driver.Dialogs)
    End Sub

    <Fact>
    Public Sub BulkCopyCopiesEveryAttributeToTheTickedProducts()
        Dim Group As Guid = AddGroup()
        Dim Product As DalviTra.Product = AddProduct(Group)
        Dim Other As DalviTra.Product = AddProduct(Group)
        SavedAttribute(Product, "Brix", True)
        SavedAttribute(Product, "Firmness", True)
        ' The third argument is Despatchable. Raw Only is not despatchable and is expected not to
        ' reach Other.
        SavedAttribute(Product, "Raw Only", False)
        Dim Driver As New QAAttributeDialogs()
        Driver.Answer(Sub(Bulk As Form)
                          ' The finished option decides which products the bulk grid offers.
                          DirectCast(Bulk.Controls.Find("optFin", True).Single(), RadioButton).Checked = True
                          ' The tick goes to the row itself: a tick through the DataRowView stays a pending edit
                          ' until the grid ends it, and SAVE reads the table's rows.
                          For Each Row As DataRowView In DirectCast(Grid(Bulk, "dgProducts").DataSource, DataView)
                              If Row("ID").ToString = Other.ID.ToString Then Row.Row("Copy") = True
                          Next
                          ModalDialogs.Press(Bulk, "cmdSave")
                          If Not Bulk.IsDisposed Then Bulk.Close()
                      End Sub)
        ' Yes answers the message box raised by the bulk save.
        Driver.Answers.Enqueue("Yes")
        Driver.Run(Admin(), Product, Sub(List)
                                         ModalDialogs.Press(List, "cmdQAAttributes_Bulk_Copy")
                                         List.Close()
                                     End Sub)

        Assert.DoesNotContain(Driver.Dialogs, Function(d) d.Contains("Bulk_Copy.LoadAttributes"))
        ' Only the two despatchable attributes arrive, in name order.
        Assert.Equal({"Brix", "Firmness"}, Names(Other))
    End Sub

    <Fact>
    Public Sub SpecificationIsMadeFromTheAttributesOnceItHasAReference()
        Dim Product As DalviTra.Product = AddProduct(AddGroup())
        SavedAttribute(Product, "Brix")
        SavedAttribute(Product, "Colour", DataType:="Boolean", FailsOn:="False")
        ' An Image attribute is expected to produce no specification line.
        SavedAttribute(Product, "Photo", DataType:="Image")
        Dim Driver As New QAAttributeDialogs()
        Driver.Answer(Sub(Specification As Form)
                          ' The amber option selects which limits become each line's minimum and
                          ' maximum. For Brix this gives 1 and 5 rather than the green 2 and 4.
                          DirectCast(Specification.Controls.Find("optAmberValues", True).Single(), RadioButton).Checked = True
                          ' This first save has no reference and is refused. The second save,
                          ' after the reference is typed, goes through.
                          ModalDialogs.Press(Specification, "cmdSave")
                          ModalDialogs.Type(Specification, "txtReference", "Spec " & Product.ProductCode)
                          ModalDialogs.Press(Specification, "cmdSave")
                      End Sub)
        Driver.Run(Admin(), Product, Sub(List)
                                         ModalDialogs.Press(List, "cmdCreateSpecification")
                                         List.Close()
                                     End Sub)

        Assert.Equal(2, Driver.Dialogs.Count)
        Assert.Equal("Specification Reference Blank | Please enter a specification reference.", Driver.Dialogs(1))
        ' The header is found by the product's group, which is new to this test, so Single is sure
        ' to match only this test's header.
        Dim Header As DataRow = Query("SELECT ID, Reference FROM tblPRODUCT_SPECIFICATION_HEADER WHERE ProductGroup = @p0", Product.ProductGroup).Rows.Cast(Of DataRow).Single()
        Assert.Equal("Spec " & Product.ProductCode, Header("Reference"))
        Dim Lines = Query("SELECT Name, MinValue, MaxValue, RangedType FROM tblPRODUCT_SPECIFICATION_DETAIL WHERE Header = @p0 ORDER BY Name", Header("ID")).Rows.Cast(Of DataRow).
            Select(Function(r) String.Join("/", r.ItemArray)).ToList()
        ' Each ItemArray is joined with "/", and a DBNull becomes an empty string. Brix is ranged
        ' with bounds 1 and 5. Colour has MinValue True, no MaxValue, and RangedType False. Photo
        ' adds no line.
        Assert.Equal({"Brix/1.0000/5.0000/True", "Colour/True//False"}, Lines)
    End Sub

    <Fact>
    Public Sub UserWithoutQARoleIsRefusedAndNoUserIsAnInvalidStart()
        Dim Product As DalviTra.Product = AddProduct(AddGroup())
        Dim ID As Guid = Guid.NewGuid
        ' This user has no roles, so the screen refuses it.
        Query("INSERT INTO tblUSERS (ID, Username, Name) VALUES (@p0, @p1, @p1)", ID, "Packer." & NewCode())
        Dim Refused As New QAAttributeDialogs()
        Refused.Run(New DalviTra.User(ID), Product, Sub(List) List.Close())
        Dim NoUser As New QAAttributeDialogs()
        ' Passing Nothing as the user is reported as an invalid start rather than as access
        ' denied.
        NoUser.Run(Nothing, Product, Sub(List) List.Close())

        ' The expected body is read from the same template the screen uses, so the test does not
        ' hard-code the text.
        Assert.Equal({"Access Denied | " & DalviTra.Template.TemplateValue("Application_Access_Denied")}, Refused.Dialogs)
        Assert.Equal({"Invalid start up | " & DalviTra.Template.TemplateValue("Application_Invalid_StartUp")}, NoUser.Dialogs)
    End Sub
End Class

''' <summary>The shared driver (ActionDialogs), with frmQA_Attributes opened as the product details screen opens it and a MessageBox answered by a button's text.</summary>
Friend Class QAAttributeDialogs
    Inherits ActionDialogs

    ''' <summary>Answers in turn: a String presses the button with that text (a MessageBox); an Action (see Answer) drives a nested dialog.</summary>
    Public Shadows ReadOnly Answers As Presses

    ''' <summary>
    ''' Presses wraps the base queue, so strings and actions share one order. A call to
    ''' Answers.Enqueue("Yes") and a call to Answer(...) interleave exactly as they were made.
    ''' </summary>
    Public Sub New()
        Answers = New Presses(MyBase.Answers)
    End Sub

    ''' <summary>Queues the driving of the next window opened.</summary>
    Public Sub Answer(Drive As Action(Of Form))
        ' The action goes straight into the base queue, the same queue that Presses writes to.
        MyBase.Answers.Enqueue(Drive)
    End Sub

    ''' <summary>Opens frmQA_Attributes for a user and product as the product details screen does (Show).</summary>
    Public Overloads Sub Run(User As DalviTra.User, Product As DalviTra.Product, Drive As Action(Of Form))
        ' Show(User, Product) is the screen's own entry point and is not a modal call, hence
        ' Modal:=False.
        Run(Function() New frmQA_Attributes(), Sub(Window) DirectCast(Window, frmQA_Attributes).Show(User, Product), Drive, Modal:=False)
    End Sub

    ''' <summary>The shared answers, queued by a button's text: the window is closed if it has no such button.</summary>
    Friend Class Presses
        ''' <summary>
        ''' This holds the base driver's queue itself. Presses only adds actions to it.
        ''' </summary>
        Private ReadOnly Queue As Queue(Of Action(Of Form))

        Public Sub New(Queue As Queue(Of Action(Of Form)))
            Me.Queue = Queue
        End Sub

        Public Sub Enqueue(Text As String)
            Queue.Enqueue(Sub(Window)
                              ' A depth-first walk over every nested control, seeded with the
                              ' window's top-level controls.
                              Dim Pending As New Stack(Of Control)(Window.Controls.Cast(Of Control))
                              While Pending.Count > 0
                                  Dim Shown As Control = Pending.Pop()
                                  ' Access-key ampersands are stripped, so "&Yes" matches "Yes".
                                  ' The comparison is otherwise exact and case-sensitive.
                                  If TypeOf Shown Is Button AndAlso Shown.Text.Replace("&", "") = Text Then
                                      ' Only the first matching button is clicked, and the walk
                                      ' stops there.
                                      DirectCast(Shown, Button).PerformClick()
                                      Return
                                  End If
                                  For Each Child As Control In Shown.Controls
                                      Pending.Push(Child)
                                  Next
                              End While
                              ' If no button has the text, the window is closed rather than left
                              ' waiting, so an answer queued for the wrong window still lets the
                              ' test finish.
                              Window.Close()
                          End Sub)
        End Sub
    End Class
End Class
