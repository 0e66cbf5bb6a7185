' Exercises the pallet lookup and the positive release form on a real database. The helpers insert
' a product group, a product and a pallet with a chosen pallet and QA status, and return the
' pallet's number. Optional helpers add a key check, or a chain from customer and order down to a
' despatch line and a pre-despatch line. RunSelection opens the lookup over a throwaway owner form
' through ScreenDialogs, with an optional driver for the release form. The tests check recorded
' dialog texts, the enabled state of controls and rows in the release tables.
Imports System.Data.SqlClient
Imports Positive_Release

''' <summary>
''' Jobs of 036_PositiveRelease: the pallet lookup (frmPallet_Selection, opened as the start opens
''' it) and the positive release it opens for a pallet (frmPositive_Release).
''' </summary>
Public Class PositiveReleaseTests

    Private Shared Function Admin() As DalviTra.User
        TestDatabase.Connect()
        Return New DalviTra.User(TestDatabase.AdminUsername)
    End Function

    ''' <summary>
    ''' ExecuteScalar returns the first column of the first row. For an INSERT that ends in
    ''' RETURNING, that is the new key.
    ''' </summary>
    Private Shared Function Sql(Statement As String, ParamArray Values() As Object) As Object
        Using Connection As New SqlConnection(DalviTra.Database_Connection.ConnectionString)
            Using Command As New SqlCommand(Statement, Connection)
                For i As Integer = 0 To Values.Length - 1
                    Command.Parameters.AddWithValue("@p" & i, Values(i))
                Next
                Connection.Open()
                Return Command.ExecuteScalar()
            End Using
        End Using
    End Function

    Private Shared Function Unique() As String
        ' Returns eight upper-case hex characters from a new GUID, which keeps codes and names
        ' apart between tests.
        Return Guid.NewGuid.ToString("N").Substring(0, 8).ToUpper
    End Function

    ''' <summary>A pallet of a new product with the given pallet and QA status; returns its number.</summary>
    Private Shared Function NewPallet(Optional Status As String = "ONSTOCK", Optional QAStatus As String = "GREEN") As Integer
        TestDatabase.Connect()
        ' Each pallet gets its own group and product, so no two tests share a product. @p0 serves
        ' as both the group code and the group name.
        Dim Group As Guid = CType(Sql("INSERT INTO tblPRODUCT_GROUP (GroupCode, Name) VALUES (@p0, @p0) RETURNING ID", "G" & Unique()), Guid)
        Dim Product As Guid = CType(Sql("INSERT INTO tblPRODUCT (ProductCode, Name, ProductGroup, LastModifiedBy) VALUES (@p0, @p1, @p2, @p3) RETURNING ID",
                                        "P" & Unique(), "Strawberries 400g", Group, Admin().ID), Guid)
        ' The statuses are looked up by code within their type, PALLET and QA_RAG. Of the original
        ' 80, 72 remain, which is the quantity the lookup shows. RETURNING Number yields the
        ' number that a user types into the search.
        Return CInt(Sql("INSERT INTO tblPALLET (Product, OriginalQuanity, CurrentQuantity, Status, QAStatus, LastModifiedBy) VALUES (@p0, 80, 72, " &
                        "(SELECT ID FROM tblSTATUS WHERE Code = @p1 AND Type = 'PALLET'), (SELECT ID FROM tblSTATUS WHERE Code = @p2 AND Type = 'QA_RAG'), @p3) RETURNING Number",
                        Product, Status, QAStatus, Admin().ID))
    End Function

    Private Shared Function NewKeyCheck() As String
        TestDatabase.Connect()
        ' A unique name lets a test find its own key check among the others.
        Dim KeyCheck As New DalviTra.QA_Positive_Release_KeyCheck With {.Name = "Labels legible " & Unique(), .Enabled = True}
        KeyCheck.Save()
        Return KeyCheck.Name
    End Function

    ''' <summary>A despatch line of a customer's order with the pallet on it, and its pre-despatch line.</summary>
    Private Class DespatchLine
        ''' <summary>
        ''' Holds the keys that the release tests look up later: the despatch line, the pallet
        ''' allocated to it and the pre-despatch line.
        ''' </summary>
        Public ReadOnly Line, DespatchPallet, PreDespatchLine As Guid

        Public Sub New(StockPallet As DalviTra.Pallet, Code As String)
            Dim By As Guid = Admin().ID
            ' The first status row found is used for the order, its line and the despatch note,
            ' none of which the tests check.
            Dim AnyStatus As Object = Sql("SELECT ID FROM tblSTATUS LIMIT 1")
            Dim Customer As Object = Sql("INSERT INTO tblCUSTOMER (AccountCode, Name) VALUES (@p0, @p1) RETURNING ID", Code, "Fresh Foods " & Code)
            Dim Depot As Object = Sql("INSERT INTO tblCUSTOMER_DEPOT (CustomerID, DepotCode, Name, LastModifiedBy) VALUES (@p0, @p1, 'North depot', @p2) RETURNING ID", Customer, Code, By)
            Dim Order As Object = Sql("INSERT INTO tblSALES_ORDER_HEADER (Customer, Depot, RequiredDate, Status, EnteredBy, ModifiedBy) VALUES (@p0, @p1, current_date, @p2, @p3, @p3) RETURNING ID",
                                      Customer, Depot, AnyStatus, By)
            Dim SalesLine As Object = Sql("INSERT INTO tblSALES_ORDER_DETAIL (Header, Product, Qty, Status, EnteredBy, ModifiedBy) VALUES (@p0, @p1, 72, @p2, @p3, @p3) RETURNING ID",
                                          Order, StockPallet.Product, AnyStatus, By)
            Dim Note As Object = Sql("INSERT INTO tblDESPATCH_HEADER (SalesOrder, Customer, Depot, RequiredDate, Status, LastModifiedBy) VALUES (@p0, @p1, @p2, current_date, @p3, @p4) RETURNING ID",
                                     Order, Customer, Depot, AnyStatus, By)
            ' The despatch line requires 72, the same as the pallet's current quantity.
            Line = CType(Sql("INSERT INTO tblDESPATCH_DETAIL (HeaderID, SalesLine, Product, QuantityRequired) VALUES (@p0, @p1, @p2, 72) RETURNING ID",
                             Note, SalesLine, StockPallet.Product), Guid)
            ' Allocates the stock pallet to the despatch line. The returned ID is the allocation's
            ' own ID, not the pallet's.
            DespatchPallet = CType(Sql("INSERT INTO tblDESPATCH_PALLET (LineID, Pallet, AllocatedBy) VALUES (@p0, @p1, @p2) RETURNING ID", Line, StockPallet.ID, By), Guid)
            Dim PreDespatch As Object = Sql("INSERT INTO tblPREDESPATCH_HEADER (Customer, SalesOrder, Despatch, LastModifiedBy) VALUES (@p0, @p1, @p2, @p3) RETURNING ID",
                                            Customer, Order, Note, By)
            ' The pre-despatch line points back to the despatch line through DespatchLine.
            ' ReleaseOfAPreDespatchLineCoversThePalletsPutAside checks that link through
            ' DespatchLineID.
            PreDespatchLine = CType(Sql("INSERT INTO tblPREDESPATCH_LINE (HeaderID, Product, SalesLine, QuantityRequired, DespatchLine) VALUES (@p0, @p1, @p2, 72, @p3) RETURNING ID",
                                        PreDespatch, StockPallet.Product, SalesLine, Line), Guid)
        End Sub
    End Class

    Private Shared Function Find(Of T As Control)(Window As Form, Name As String) As T
        ' Searches the whole control tree. Single throws unless exactly one control has the name.
        Return DirectCast(Window.Controls.Find(Name, True).Single(), T)
    End Function

    ''' <summary>Opens the pallet lookup as the start does, over an owner window, and drives it.</summary>
    Private Shared Function RunSelection(User As DalviTra.User, Drive As Action(Of frmPallet_Selection), Optional Release As Action(Of Form) = Nothing) As List(Of String)
        ' The owner form is disposed once ShowDialog returns. The test that presses both release
        ' and view expects the release driver, keyed by form name, to run for both windows.
        Dim Dialogs As New ScreenDialogs()
        If Release IsNot Nothing Then Dialogs.Drivers.Add("frmPositive_Release", Release)
        Dialogs.Run(Function() New frmPallet_Selection(), Drive,
                    Sub(Selection)
                        Using Owner As New Form()
                            Selection.ShowDialog(Owner, User)
                        End Using
                    End Sub)
        Return Dialogs.Dialogs
    End Function

    Private Shared Sub Search(Selection As Form, Number As String)
        ' Types the number and presses Search, which is what each lookup test does before reading
        ' the result.
        ModalDialogs.Type(Selection, "txtPalletNumber", Number)
        ModalDialogs.Press(Selection, "cmdSearch")
    End Sub

    Private Shared Sub Sign(Release As Form)
        Dim Box As PictureBox = Find(Of PictureBox)(Release, "imgSignature")
        ' Invokes the protected OnMouseMove through reflection with the left button held, as a
        ' drag would. The signature box gets a stroke without real mouse input, and the save test
        ' then expects a non-null Signature.
        GetType(Control).GetMethod("OnMouseMove", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).
            Invoke(Box, {New MouseEventArgs(MouseButtons.Left, 0, 10, 10, 0)})
    End Sub

    Private Shared Sub AnswerKeyChecks(Release As Form, Result As Boolean)
        For Each Row As DataGridViewRow In Find(Of DataGridView)(Release, "dgKeyChecks").Rows
            ' Sets the Result cell of every key check row, so a single call passes or fails all of
            ' them.
            Row.Cells("Result").Value = Result
        Next
    End Sub

    <Fact>
    Public Sub SearchShowsThePalletAndOffersItsRelease()
        Dim Number As Integer = NewPallet()
        Dim Shown As String = Nothing
        Dim CanRelease, CanView As Boolean
        Dim Dialogs = RunSelection(Admin(),
                                   Sub(Selection)
                                       Search(Selection, Number.ToString)
                                       ' Joins the number, product name and current quantity into
                                       ' one string for a single comparison.
                                       Shown = Find(Of Label)(Selection, "lblPallet").Text & " | " & Find(Of Label)(Selection, "lblProduct").Text & " | " & Find(Of Label)(Selection, "lblQuantity").Text
                                       CanRelease = Find(Of Button)(Selection, "cmdPositiveRelease").Enabled
                                       CanView = Find(Of Button)(Selection, "cmdViewExisting").Enabled
                                       Selection.Close()
                                   End Sub)
        Assert.Empty(Dialogs)
        Assert.Equal(Number & " | Strawberries 400g | 72", Shown)
        ' An on-stock green pallet offers both release and viewing.
        Assert.True(CanRelease)
        Assert.True(CanView)
    End Sub

    <Fact>
    Public Sub SearchRefusesATextAndAnUnknownNumber()
        Dim CanRelease As Boolean = True
        Dim Dialogs = RunSelection(Admin(),
                                   Sub(Selection)
                                       Search(Selection, "abc")
                                       Search(Selection, "99999999")
                                       CanRelease = Find(Of Button)(Selection, "cmdPositiveRelease").Enabled
                                       Selection.Close()
                                   End Sub)
        ' Text is refused as not being digits, and an unknown number as not found. Neither search
        ' enables the release button.
        Assert.Equal({"Pallet Number | Please enter the pallet number (digits only).", "Pallet Not Found | No pallet has this number."}, Dialogs)
        Assert.False(CanRelease)
    End Sub

    <Fact>
    Public Sub OffStockPalletCanOnlyHaveItsReleaseViewed()
        Dim Number As Integer = NewPallet("OFFSTOCK")
        Dim CanRelease As Boolean = True
        Dim Dialogs = RunSelection(Admin(),
                                   Sub(Selection)
                                       Search(Selection, Number.ToString)
                                       CanRelease = Find(Of Button)(Selection, "cmdPositiveRelease").Enabled
                                       ModalDialogs.Press(Selection, "cmdViewExisting")
                                       Selection.Close()
                                   End Sub)
        ' An off-stock pallet cannot be released. Viewing reports that no release exists, since
        ' none was saved.
        Assert.False(CanRelease)
        Assert.Equal({"Positive Release Not Found | No positive release has been recorded for this pallet."}, Dialogs)
    End Sub

    <Fact>
    Public Sub PalletLookupRefusesAUserWithoutAdminQAOrDespatch()
        ' Creates a user whose only role is Sales, under a unique user name.
        Dim Username As String = "Sales." & Unique()
        TestDatabase.Connect()
        Dim ID As Guid = CType(Sql("INSERT INTO tblUSERS (Username, Name) VALUES (@p0, 'Sales Clerk') RETURNING ID", Username), Guid)
        Sql("INSERT INTO tblUSER_ROLES (""user"", Role) SELECT @p0, ID FROM tblROLES WHERE Role = 'Sales'", ID)
        Dim Dialogs = RunSelection(New DalviTra.User(Username), Sub(Selection) Selection.Close())
        ' Only the first dialog is checked, and its body is the configured template text.
        Assert.Equal("Access Denied | " & DalviTra.Template.TemplateValue("Application_Access_Denied"), Dialogs(0))
    End Sub

    <Fact>
    Public Sub PositiveReleaseOfAPalletIsSavedAndCanBeViewed()
        Dim KeyCheck As String = NewKeyCheck()
        Dim Number As Integer = NewPallet()
        Dim Listed As New List(Of String)
        Dim ReadOnlyAfter As Boolean
        Dim Dialogs = RunSelection(Admin(),
                                   Sub(Selection)
                                       Search(Selection, Number.ToString)
                                       ModalDialogs.Press(Selection, "cmdPositiveRelease")
                                       ModalDialogs.Press(Selection, "cmdViewExisting")
                                       Selection.Close()
                                   End Sub,
                                   Sub(Release)
                                       ' The driver runs first for the release opened by
                                       ' cmdPositiveRelease, where Save is enabled. It runs again
                                       ' for the window cmdViewExisting opens, which the test
                                       ' expects to be read-only with Save disabled.
                                       If Find(Of Button)(Release, "cmdSave").Enabled Then
                                           For Each Row As DataGridViewRow In Find(Of DataGridView)(Release, "dgKeyChecks").Rows
                                               Listed.Add(CStr(Row.Cells("Name").Value))
                                           Next
                                           AnswerKeyChecks(Release, True)
                                           Find(Of CheckBox)(Release, "chkApprovedForRelease").Checked = True
                                           ' The query below checks this temperature, 4.5.
                                           Find(Of NumericUpDown)(Release, "numTemperature").Value = 4.5D
                                           ' Clearing chkAutoPrint keeps the save from printing,
                                           ' so no print dialog appears in Dialogs.
                                           Find(Of CheckBox)(Release, "chkAutoPrint").Checked = False
                                           Sign(Release)
                                           ModalDialogs.Press(Release, "cmdSave")
                                       Else
                                           ' The view must show approval checked but no longer
                                           ' editable.
                                           ReadOnlyAfter = Not Find(Of CheckBox)(Release, "chkApprovedForRelease").Enabled AndAlso
                                                           Find(Of CheckBox)(Release, "chkApprovedForRelease").Checked
                                           Release.Close()
                                       End If
                                   End Sub)
        Assert.Empty(Dialogs)
        Assert.Contains(KeyCheck, Listed)
        ' Finds the saved header through the pallet detail row that refers to the stock pallet.
        Dim Header As Guid = CType(Sql("SELECT d.HeaderID FROM tblQA_POSITIVE_RELEASE_DETAIL_PALLET d JOIN tblPALLET p ON p.ID = d.StockPallet WHERE p.Number = @p0", Number), Guid)
        ' A single boolean from the database confirms the approval, the temperature and the
        ' signature together.
        Assert.Equal(True, Sql("SELECT PassedForRelease AND ProductTemperature = 4.5 AND Signature IS NOT NULL FROM tblQA_POSITIVE_RELEASE_HEADER WHERE ID = @p0", Header))
        Assert.Equal(True, Sql("SELECT d.Result FROM tblQA_POSITIVE_RELEASE_DETAIL_KEYCHECKS d JOIN tblQA_POSITIVE_RELEASE_KEYCHECKS k ON k.ID = d.KeyCheck WHERE d.HeaderID = @p0 AND k.Name = @p1", Header, KeyCheck))
        Assert.True(ReadOnlyAfter)
    End Sub

    <Fact>
    Public Sub ReleaseIsNotSavedWithoutASignature()
        NewKeyCheck()
        Dim Number As Integer = NewPallet()
        Dim Dialogs = RunSelection(Admin(),
                                   Sub(Selection)
                                       Search(Selection, Number.ToString)
                                       ModalDialogs.Press(Selection, "cmdPositiveRelease")
                                       Selection.Close()
                                   End Sub,
                                   Sub(Release)
                                       ' The key checks pass, but the release is left unsigned, so
                                       ' Save is refused.
                                       AnswerKeyChecks(Release, True)
                                       ModalDialogs.Press(Release, "cmdSave")
                                       Release.Close()
                                   End Sub)
        Assert.Equal({"Signature Required | Please sign the positive release before saving it."}, Dialogs)
        ' No pallet detail row means that nothing was saved for the pallet.
        Assert.Equal(0L, CLng(Sql("SELECT count(*) FROM tblQA_POSITIVE_RELEASE_DETAIL_PALLET d JOIN tblPALLET p ON p.ID = d.StockPallet WHERE p.Number = @p0", Number)))
    End Sub

    <Fact>
    Public Sub ReleaseCannotBeApprovedWhileAKeyCheckFailsOrThePalletIsRed()
        NewKeyCheck()
        Dim Green As Integer = NewPallet()
        Dim Red As Integer = NewPallet(QAStatus:="RED")
        Dim Approvable As New List(Of Boolean)
        ' Records whether approval is possible, first with every key check failing and then with
        ' every key check passing.
        Dim Drive As Action(Of Form) =
            Sub(Release)
                AnswerKeyChecks(Release, False)
                Approvable.Add(Find(Of CheckBox)(Release, "chkApprovedForRelease").Enabled)
                AnswerKeyChecks(Release, True)
                Approvable.Add(Find(Of CheckBox)(Release, "chkApprovedForRelease").Enabled)
                Release.Close()
            End Sub
        For Each Number As Integer In {Green, Red}
            Dim Dialogs = RunSelection(Admin(),
                                       Sub(Selection)
                                           Search(Selection, Number.ToString)
                                           ModalDialogs.Press(Selection, "cmdPositiveRelease")
                                           Selection.Close()
                                       End Sub, Drive)
            Assert.Empty(Dialogs)
        Next
        ' Green is disabled while a check fails and enabled once all checks pass. Red is disabled
        ' both times.
        Assert.Equal({False, True, False, False}, Approvable)
    End Sub

    <Fact>
    Public Sub SavedReleaseIsPrintedToPdf()
        Dim Number As Integer = NewPallet()
        ' Saves a header and its pallet row directly, so that viewing finds an existing release to
        ' print.
        Dim Header As New DalviTra.QA_Positive_Release_Header With {.EnteredBy = Admin().ID, .CorrectiveAction = "", .PricePoint = "", .VarietyAsText = "",
                                                                   .BestBefore = Date.Today, .DisplayUntil = Date.Today, .PassedForRelease = True}
        Header.Save()
        Dim ReleasePallet As New DalviTra.QA_Positive_Release_Detail_Pallet With {.HeaderID = Header.ID, .StockPallet = New DalviTra.Pallet(Number).ID, .CorrectiveAction = ""}
        ReleasePallet.Save()
        ' A temporary file name that the Save As driver types, so the test can read the PDF
        ' afterwards.
        Dim Pdf As String = IO.Path.Combine(IO.Path.GetTempPath(), "Positive Release " & Unique() & ".pdf")
        Dim Offered As String = Nothing
        Dim Others As New List(Of String)
        Dim Dialogs As New ScreenDialogs()
        Dialogs.Drivers.Add("frmPositive_Release",
                            Sub(Release)
                                Find(Of CheckBox)(Release, "chkAutoPrint").Checked = False
                                ModalDialogs.Press(Release, "cmdPrint")
                                Release.Close()
                            End Sub)
        ' Save As and the message after it are windows without a name.
        Dialogs.Drivers.Add(String.Empty,
                            Sub(Window)
                                ' Save As gets the temporary path. Any other unnamed window has
                                ' its caption recorded and is then closed.
                                If Window.Text = "Save As" Then
                                    Dim Name As ComboBox = Window.Controls.OfType(Of ComboBox).Single(Function(c) c.Text.StartsWith("Positive Release"))
                                    Offered = Name.Text
                                    Name.Text = Pdf
                                    Window.Controls.OfType(Of Button).Single(Function(b) b.Text.Replace("&", "") = "Save").PerformClick()
                                Else
                                    Others.Add(Window.Text)
                                    Window.Close()
                                End If
                            End Sub)
        Dim User As DalviTra.User = Admin()
        Dialogs.Run(Function() New frmPallet_Selection(),
                    Sub(Selection)
                        Search(Selection, Number.ToString)
                        ModalDialogs.Press(Selection, "cmdViewExisting")
                        Selection.Close()
                    End Sub,
                    Sub(Selection)
                        Using Owner As New Form()
                            Selection.ShowDialog(Owner, User)
                        End Using
                    End Sub)
        Assert.Empty(Dialogs.Dialogs)
        ' The offered name carries the header's Number.
        Assert.Equal("Positive Release " & Header.Number & ".pdf", Offered)
        ' After saving, one more unnamed window, captioned "Saved", appears.
        Assert.Equal({"Saved"}, Others)
        Dim Written As String = IO.File.ReadAllText(Pdf)
        Assert.Contains("QA_Positive_Release.rpt", Written)
        ' The written file must mention the header's ID.
        Assert.Contains(Header.ID.ToString, Written)
        IO.File.Delete(Pdf)
    End Sub

    <Fact>
    Public Sub ReleaseOfADespatchLineCoversItsPallets()
        NewKeyCheck()
        Dim Number As Integer = NewPallet()
        Dim StockPallet As New DalviTra.Pallet(Number)
        Dim Code As String = Unique()
        Dim F As New DespatchLine(StockPallet, Code)
        Dim Line As Guid = F.Line
        Dim DespatchPallet As Guid = F.DespatchPallet
        Dim Shown As String = Nothing
        Dim Numbers As New List(Of Integer)
        Dim Dialogs As New ScreenDialogs()
        Dim User As DalviTra.User = Admin()
        ' Opens the release directly for a despatch line and a new header, not through the lookup.
        Dialogs.Run(Function() New frmPositive_Release(),
                    Sub(Release)
                        ' Customer, depot and despatch quantity all come from the despatch line
                        ' built above.
                        Shown = Find(Of Label)(Release, "lblCustomer").Text & " | " & Find(Of Label)(Release, "lblDepot").Text & " | " & Find(Of Label)(Release, "lblDespatchQuantity").Text
                        For Each Row As DataGridViewRow In Find(Of DataGridView)(Release, "dgPallets").Rows
                            Numbers.Add(CInt(Row.Cells("Number").Value))
                        Next
                        AnswerKeyChecks(Release, True)
                        Find(Of CheckBox)(Release, "chkAutoPrint").Checked = False
                        Sign(Release)
                        ModalDialogs.Press(Release, "cmdSave")
                    End Sub,
                    Sub(Release)
                        Using Owner As New Form()
                            Try
                                ' An ObjectDisposedException from ShowDialog is ignored. The saved
                                ' rows are checked afterwards instead.
                                Release.ShowDialog(Owner, User, New DalviTra.Despatch_Detail(Line), New DalviTra.QA_Positive_Release_Header(), False)
                            Catch ex As ObjectDisposedException
                            End Try
                        End Using
                    End Sub)
        Assert.Empty(Dialogs.Dialogs)
        Assert.Equal("Fresh Foods " & Code & " | North depot | 72", Shown)
        ' The pallets grid lists the pallet allocated to the line.
        Assert.Equal({Number}, Numbers)
        Dim Saved As New DalviTra.QA_Positive_Release_Header(New DalviTra.Despatch_Detail(Line))
        Assert.NotEqual(Guid.Empty, Saved.ID)
        ' The same header is found from the despatch line and from the stock pallet.
        Assert.Equal(Saved.ID, New DalviTra.QA_Positive_Release_Header(StockPallet).ID)
        ' The saved pallet row holds the allocation's ID (DespatchPallet), not the stock pallet's
        ' ID.
        Assert.Equal(DespatchPallet, CType(Sql("SELECT Pallet FROM tblQA_POSITIVE_RELEASE_DETAIL_PALLET WHERE HeaderID = @p0", Saved.ID), Guid))
    End Sub

    <Fact>
    Public Sub ReleaseOfAPreDespatchLineCoversThePalletsPutAside()
        NewKeyCheck()
        Dim StockPallet As New DalviTra.Pallet(NewPallet())
        Dim Other As New DalviTra.Pallet(NewPallet())
        Dim F As New DespatchLine(StockPallet, Unique())
        ' StockPallet is allocated to the despatch line. Other is put aside on the pre-despatch
        ' line.
        Sql("INSERT INTO tblPREDESPATCH_PALLET (LineID, Pallet, Quantity) VALUES (@p0, @p1, 72)", F.PreDespatchLine, Other.ID)
        Dim Numbers As New List(Of Integer)
        Dim Dialogs As New ScreenDialogs()
        Dim User As DalviTra.User = Admin()
        Dialogs.Run(Function() New frmPositive_Release(),
                    Sub(Release)
                        For Each Row As DataGridViewRow In Find(Of DataGridView)(Release, "dgPallets").Rows
                            Numbers.Add(CInt(Row.Cells("Number").Value))
                        Next
                        AnswerKeyChecks(Release, True)
                        Find(Of CheckBox)(Release, "chkAutoPrint").Checked = False
                        Sign(Release)
                        ModalDialogs.Press(Release, "cmdSave")
                    End Sub,
                    Sub(Release)
                        Using Owner As New Form()
                            Try
                                Release.ShowDialog(Owner, User, New DalviTra.PreDespatch_Line(F.PreDespatchLine), False)
                            Catch ex As ObjectDisposedException
                            End Try
                        End Using
                    End Sub)
        Assert.Empty(Dialogs.Dialogs)
        ' Only the put-aside pallet is listed, not StockPallet.
        Assert.Equal({Other.Number}, Numbers)
        Dim Saved As New DalviTra.QA_Positive_Release_Header(Other)
        ' The header reaches the despatch line through the pre-despatch line's DespatchLine.
        Assert.Equal(F.Line, Saved.DespatchLineID)
    End Sub

    <Fact>
    Public Sub KeyCheckUsedByAReleaseIsNotDeleted()
        Dim Name As String = NewKeyCheck()
        ' The key check is loaded by its unique name.
        Dim KeyCheck As New DalviTra.QA_Positive_Release_KeyCheck(CType(Sql("SELECT ID FROM tblQA_POSITIVE_RELEASE_KEYCHECKS WHERE Name = @p0", Name), Guid))
        Dim Header As New DalviTra.QA_Positive_Release_Header With {.EnteredBy = Admin().ID, .CorrectiveAction = "", .PricePoint = "", .VarietyAsText = "",
                                                                   .BestBefore = Date.Today, .DisplayUntil = Date.Today}
        Header.Save()
        ' This answer ties the key check to a saved header, so the key check counts as used.
        Dim Answer As New DalviTra.QA_Positive_Release_Detail_Keycheck With {.HeaderID = Header.ID, .KeyCheck = KeyCheck.ID, .Result = True, .Comment = ""}
        Answer.Save()
        ' The delete must throw, with a message that starts with the text below.
        Dim Refused As Exception = Assert.ThrowsAny(Of Exception)(Sub() KeyCheck.Delete())
        Assert.StartsWith("Unable to delete this record as it has been used", Refused.Message)
    End Sub
End Class
