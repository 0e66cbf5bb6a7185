' Drives the pallet merger's frmPallets window against the test database and checks listing,
' merging, unmerging and the two start-up refusals. Setup helpers write products, pallets and
' mixed-pallet links straight to the database. The tests then work the open window's buttons and
' grids, and the assertions reload rows to see what the screen saved. Merge pairs a queued answer
' for the nested selection window with a driver for the main window, so the selection is handled
' while the main driver presses MERGE. Each run records what it shows in Dialogs.Dialogs as "title
' | text", and the tests compare that list with the expected messages.
Imports System.Data.SqlClient
Imports DalviTra

''' <summary>
''' Jobs of 027_PalletMerger through frmPallets, opened for a user as the start does (Show(owner,
''' user)): the merged pallets and what is in them, a merge of ticked on-stock pallets through
''' frmPalletSelection, and an unmerge.
''' </summary>
Public Class PalletMergerTests

    ''' <summary>
    ''' Every test instance connects first, so each fact starts with the test database reachable.
    ''' </summary>
    Public Sub New()
        TestDatabase.Connect()
    End Sub

    Private Shared Function Admin() As User
        Return New User(TestDatabase.AdminUsername)
    End Function

    Private Shared Function Query(Sql As String, ParamArray Values() As Object) As DataTable
        Using Connection As New SqlConnection(Database_Connection.ConnectionString)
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

    ''' <summary>
    ''' Appends a RETURNING clause and takes the first cell of the first row as the new ID, so Sql
    ''' must be a single INSERT.
    ''' </summary>
    Private Shared Function NewID(Sql As String, ParamArray Values() As Object) As Guid
        Return CType(Query(Sql & " RETURNING ID", Values).Rows(0)(0), Guid)
    End Function

    ''' <summary>
    ''' Makes a product in a group of its own. The group code, group name and product code all share
    ''' one random eight-character uppercase code. The product name is the given name plus that
    ''' code, e.g. "Carrots 1A2B3C4D", so each call works with a fresh code.
    ''' </summary>
    Private Shared Function AddProduct(Name As String) As Guid
        Dim Code As String = Guid.NewGuid.ToString("N").Substring(0, 8).ToUpper
        Dim Group As Guid = NewID("INSERT INTO tblPRODUCT_GROUP (GroupCode, Name) VALUES (@p0, @p0)", Code)
        Return NewID("INSERT INTO tblPRODUCT (ProductCode, Name, ProductGroup, LastModifiedBy) VALUES (@p0, @p1, @p2, @p3)",
                     Code, Name & " " & Code, Group, Admin().ID)
    End Function

    ''' <summary>The product of mixed pallets, as the seed names it (setting Mixed_Product_Code).</summary>
    Private Shared Function MixedProduct() As Guid
        ' The setting must hold a GUID string, because New Guid throws on anything else.
        Return New Guid(DalviTra.Settings.Setting("Mixed_Product_Code"))
    End Function

    ''' <summary>An on-stock, QA green pallet saved through the data layer.</summary>
    Private Shared Function AddPallet(Product As Guid, Quantity As Decimal) As Pallet
        ' QAStatus is GREEN of the QA_RAG group and Status is left unset. The tests afterwards
        ' read the ID and Number from this same object once Save has run.
        Dim NewPallet As New Pallet With {.Product = Product, .OriginalQuanity = Quantity, .CurrentQuantity = Quantity,
                                          .QAStatus = New Status("GREEN", "QA_RAG").ID}
        NewPallet.Save(Admin())
        Return NewPallet
    End Function

    ''' <summary>A mixed pallet holding these pallets (now off stock), linked through the data layer.</summary>
    Private Shared Function AddMixed(ParamArray Held() As Pallet) As Pallet
        ' The mixed pallet's quantity is the sum of what it holds, e.g. 10.25 + 20.5 = 30.75 in
        ' the first test. With nothing held it would be 0.
        Dim Primary As Pallet = AddPallet(MixedProduct(), Held.Sum(Function(P) P.CurrentQuantity))
        For Each Secondary As Pallet In Held
            Dim Mix As New Pallet_Mixed With {.PrimaryPallet = Primary.ID, .SecondaryPallet = Secondary.ID}
            ' Writes one link row per held pallet and then marks the held pallet OFFSTOCK, the
            ' state the merge test expects a screen merge to leave.
            Mix.Save(Admin())
            Secondary.Status = New Status("OFFSTOCK", "PALLET").ID
            Secondary.Save(Admin())
        Next
        Return Primary
    End Function

    Private Shared Function StatusOf(OfPallet As Pallet) As String
        ' Reloads the pallet by ID so the status is what the screen wrote, not the value still on
        ' the test's own object.
        Return New Status(New Pallet(OfPallet.ID).Status).Code
    End Function

    Private Shared Function History(OfPallet As Pallet) As List(Of String)
        ' Ordered by EnteredDate and then Notes, so notes entered at the same instant still come
        ' out in a fixed order.
        Return Query("SELECT Notes FROM tblPALLET_HISTORY WHERE Pallet = @p0 ORDER BY EnteredDate, Notes", OfPallet.ID) _
            .Rows.Cast(Of DataRow).Select(Function(Row) CStr(Row(0))).ToList()
    End Function

    Private Shared Function HeldBy(Primary As Pallet) As List(Of Guid)
        ' The query fixes no row order, so callers sort the IDs before comparing.
        Return Query("SELECT SecondaryPallet FROM tblPALLET_MIXED WHERE PrimaryPallet = @p0", Primary.ID) _
            .Rows.Cast(Of DataRow).Select(Function(Row) CType(Row(0), Guid)).ToList()
    End Function

    Private Shared Function Grid(Window As Form, Name As String) As DataGridView
        ' Searches all nested controls. Single throws unless exactly one control has that name.
        Return DirectCast(Window.Controls.Find(Name, True).Single(), DataGridView)
    End Function

    Private Shared Function Numbers(Window As Form, GridName As String, Column As String) As List(Of Integer)
        ' Reads one column of every grid row as integers, in display order.
        Return Grid(Window, GridName).Rows.Cast(Of DataGridViewRow).Select(Function(Row) CInt(Row.Cells(Column).Value)).ToList()
    End Function

    ''' <summary>Finds a mixed pallet by its number and enters its row, as the user does.</summary>
    Private Shared Sub Choose(Window As Form, Primary As Pallet)
        ' Relies on the search leaving the wanted pallet as the first row of dgMergedPallets. The
        ' details grid is read only after this row has been entered.
        ModalDialogs.Type(Window, "txtSearch", Primary.Number.ToString)
        ModalDialogs.Press(Window, "cmdSearch")
        Dim Merged As DataGridView = Grid(Window, "dgMergedPallets")
        Merged.CurrentCell = Merged.Rows(0).Cells("Pallet")
    End Sub

    ''' <summary>Ticks the Select box of each of these pallets in the selection, as the user does.</summary>
    Private Shared Sub Tick(Window As Form, ParamArray Pallets() As Pallet)
        For Each Row As DataGridViewRow In Grid(Window, "dgPallets").Rows
            ' A row is ticked when its Number matches any of the given pallets. Rows matching none
            ' are left as they were.
            If Pallets.Any(Function(P) P.Number = CInt(Row.Cells("Number").Value)) Then Row.Cells("Select").Value = True
        Next
    End Sub

    ''' <summary>Opens the selection from MERGE, ticks the pallets there and presses its MERGE.</summary>
    Private Shared Function Merge(Dialogs As PalletMergerDialogs, ParamArray Pallets() As Pallet) As List(Of Integer)
        ' Listed gets the merged pallets shown after the merge. OnStock gets the numbers the
        ' selection offered before anything was ticked.
        Dim Listed As New List(Of Integer)
        Dim OnStock As New List(Of Integer)
        ' The queued answer handles the next nested window, and any window other than the
        ' selection is closed untouched. After pressing its MERGE, the selection is closed only if
        ' it did not close itself.
        Dialogs.Answers.Enqueue(Sub(Selection)
                                    If TypeOf Selection IsNot Pallet_Merger.frmPalletSelection Then
                                        Selection.Close()
                                        Exit Sub
                                    End If
                                    OnStock.AddRange(Numbers(Selection, "dgPallets", "Number"))
                                    Tick(Selection, Pallets)
                                    ModalDialogs.Press(Selection, "cmdMerge")
                                    If Selection.Visible Then Selection.Close()
                                End Sub)
        ' Pressing MERGE on the main window opens the selection, which the answer above drives
        ' before this driver reads the refreshed merged list.
        Dialogs.Run(Admin(), Sub(Window)
                                 ModalDialogs.Press(Window, "cmdMerge")
                                 Listed.AddRange(Numbers(Window, "dgMergedPallets", "Pallet"))
                                 Window.Close()
                             End Sub)
        ' Each ticked pallet must have been offered. Otherwise Tick would have ticked nothing for
        ' it and the test would prove nothing.
        For Each Ticked As Pallet In Pallets
            Assert.Contains(Ticked.Number, OnStock)
        Next
        Return Listed
    End Function

    <Fact>
    Public Sub MergedPalletsAreListedWithThePalletsInThem()
        ' Two pallets are already held by one mixed pallet. The window should list only the
        ' primary and show both held pallets as its details.
        Dim First As Pallet = AddPallet(AddProduct("Carrots"), 10.25D)
        Dim Second As Pallet = AddPallet(AddProduct("Parsnips"), 20.5D)
        Dim Primary As Pallet = AddMixed(First, Second)
        Dim Found, Held As New List(Of Integer)
        Dim Dialogs As New PalletMergerDialogs()
        Dialogs.Run(Admin(), Sub(Window)
                                 Choose(Window, Primary)
                                 Found.AddRange(Numbers(Window, "dgMergedPallets", "Pallet"))
                                 Held.AddRange(Numbers(Window, "dgMergedPalletDetails", "Pallet"))
                                 Window.Close()
                             End Sub)

        ' Only browsing, so no message box is expected.
        Assert.Empty(Dialogs.Dialogs)
        Assert.Equal({Primary.Number}, Found)
        ' The details must come in the order First then Second.
        Assert.Equal({First.Number, Second.Number}, Held)
    End Sub

    <Fact>
    Public Sub MergeMakesAMixedPalletOfTheTickedPallets()
        ' 12.5 + 7.25 gives the new mixed pallet's expected quantity of 19.75.
        Dim First As Pallet = AddPallet(AddProduct("Leeks"), 12.5D)
        Dim Second As Pallet = AddPallet(AddProduct("Onions"), 7.25D)
        Dim Dialogs As New PalletMergerDialogs()
        Dim Listed As List(Of Integer) = Merge(Dialogs, First, Second)

        ' The only recorded entry is the selection window itself, so a successful merge shows no
        ' error or confirmation.
        Assert.Equal({"Pallet Selection || Stock | Pallet Merger | Pallet Selection | MERGE PALLETS | Search"}, Dialogs.Dialogs)
        ' The screen chose the new primary's ID, so the test finds it through First's link row.
        Dim Primary As New Pallet(CType(Query("SELECT PrimaryPallet FROM tblPALLET_MIXED WHERE SecondaryPallet = @p0", First.ID).Rows(0)(0), Guid))
        Assert.Equal({First.ID, Second.ID}.OrderBy(Function(ID) ID), HeldBy(Primary).OrderBy(Function(ID) ID))
        Assert.Equal(MixedProduct(), Primary.Product)
        Assert.Equal(19.75D, Primary.CurrentQuantity)
        Assert.Equal("ONSTOCK", StatusOf(Primary))
        Assert.Equal("OFFSTOCK", StatusOf(First))
        Assert.Equal("OFFSTOCK", StatusOf(Second))
        ' First's history must hold exactly one note, the merge note naming the new primary's
        ' number.
        Assert.Equal({String.Format(Pallet_Mixed.Messages_PalletMerged, Primary.Number)}, History(First))
        Assert.Contains(Primary.Number, Listed)
    End Sub

    <Fact>
    Public Sub MergeAddsToTheOneMixedPalletTicked()
        ' Primary already holds First (5), so ticking it together with Added (8) should grow it to
        ' 13 rather than make another mixed pallet.
        Dim First As Pallet = AddPallet(AddProduct("Swedes"), 5D)
        Dim Primary As Pallet = AddMixed(First)
        Dim Added As Pallet = AddPallet(AddProduct("Turnips"), 8D)
        Dim Dialogs As New PalletMergerDialogs()
        Merge(Dialogs, Primary, Added)

        ' Only the selection window is recorded, so adding to a mixed pallet raises no message.
        Assert.Single(Dialogs.Dialogs)
        Assert.Equal({First.ID, Added.ID}.OrderBy(Function(ID) ID), HeldBy(Primary).OrderBy(Function(ID) ID))
        Assert.Equal(13D, New Pallet(Primary.ID).CurrentQuantity)
        Assert.Equal("OFFSTOCK", StatusOf(Added))
    End Sub

    <Fact>
    Public Sub TwoMixedPalletsAreNotMergedTogether()
        ' Each mixed pallet holds one pallet. Ticking both must be refused and leave both
        ' unchanged, with Other still on stock.
        Dim One As Pallet = AddMixed(AddPallet(AddProduct("Beans"), 3D))
        Dim Other As Pallet = AddMixed(AddPallet(AddProduct("Peas"), 4D))
        Dim Dialogs As New PalletMergerDialogs()
        Merge(Dialogs, One, Other)

        Assert.Equal(2, Dialogs.Dialogs.Count)
        ' Entry 0 is the selection window and entry 1 is the refusal.
        Assert.Equal("Merge Pallets | " & Pallet_Mixed.Messages_MultiMixedPalletMerged, Dialogs.Dialogs(1))
        Assert.Single(HeldBy(One))
        Assert.Single(HeldBy(Other))
        Assert.Equal("ONSTOCK", StatusOf(Other))
    End Sub

    <Fact>
    Public Sub OnePalletAloneIsNotMerged()
        ' A single tick must be refused before anything is linked or taken off stock.
        Dim Alone As Pallet = AddPallet(AddProduct("Kale"), 6D)
        Dim Dialogs As New PalletMergerDialogs()
        Merge(Dialogs, Alone)

        Assert.Equal(2, Dialogs.Dialogs.Count)
        Assert.StartsWith("Merge Pallets | Tick two or more pallets to merge", Dialogs.Dialogs(1))
        Assert.Equal(0, Query("SELECT ID FROM tblPALLET_MIXED WHERE SecondaryPallet = @p0", Alone.ID).Rows.Count)
        Assert.Equal("ONSTOCK", StatusOf(Alone))
    End Sub

    <Fact>
    Public Sub UnMergePutsThePalletsBackOnStock()
        ' Unmerging should delete the link rows and put the held pallets back on stock with their
        ' quantities. It should also leave the primary off stock at zero.
        Dim First As Pallet = AddPallet(AddProduct("Beets"), 9D)
        Dim Second As Pallet = AddPallet(AddProduct("Radish"), 11D)
        Dim Primary As Pallet = AddMixed(First, Second)
        Dim Listed As New List(Of Integer)
        Dim Dialogs As New PalletMergerDialogs()
        Dialogs.Run(Admin(), Sub(Window)
                                 Choose(Window, Primary)
                                 ModalDialogs.Press(Window, "cmdUnMerge")
                                 Listed.AddRange(Numbers(Window, "dgMergedPallets", "Pallet"))
                                 Window.Close()
                             End Sub)

        Assert.Empty(Dialogs.Dialogs)
        Assert.Empty(HeldBy(Primary))
        Assert.DoesNotContain(Primary.Number, Listed)
        Assert.Equal("ONSTOCK", StatusOf(First))
        Assert.Equal("ONSTOCK", StatusOf(Second))
        Assert.Equal(11D, New Pallet(Second.ID).CurrentQuantity)
        ' Second's history must hold exactly one note, the unmerge note naming the primary.
        Assert.Equal({String.Format(Pallet_Mixed.Messages_PalletUnMerged, Primary.Number)}, History(Second))
        Assert.Equal("OFFSTOCK", StatusOf(Primary))
        Assert.Equal(0D, New Pallet(Primary.ID).CurrentQuantity)
        ' The primary's history must hold only the empty-pallet note.
        Assert.Equal({Pallet_Mixed.Messages_PrimaryPalletEmpty}, History(Primary))
    End Sub

    <Fact>
    Public Sub UserWithoutAdminOrStockIsRefused()
        ' Creates a user holding only the Sales role, which must not be let into the screen.
        Dim Username As String = "Sales." & Guid.NewGuid.ToString("N").Substring(0, 6)
        Dim ID As Guid = NewID("INSERT INTO tblUSERS (Username, Name) VALUES (@p0, 'Sales Clerk')", Username)
        Query("INSERT INTO tblUSER_ROLES (""user"", Role) SELECT @p0, ID FROM tblROLES WHERE Role = 'Sales'", ID)
        Dim Dialogs As New PalletMergerDialogs()
        ' The window may already have closed itself after refusing, so it is closed only if still
        ' visible.
        Dialogs.Run(New User(Username), Sub(Window) If Window.Visible Then Window.Close())

        Assert.Equal({"Access Denied | " & Template.TemplateValue("Application_Access_Denied")}, Dialogs.Dialogs)
    End Sub

    <Fact>
    Public Sub ScreenWithoutAUserIsRefused()
        Dim Dialogs As New PalletMergerDialogs()
        ' With no user at all, the screen must refuse with the invalid start-up message.
        Dialogs.Run(Nothing, Sub(Window) If Window.Visible Then Window.Close())

        Assert.Equal({"Invalid start up | " & Template.TemplateValue("Application_Invalid_StartUp")}, Dialogs.Dialogs)
    End Sub
End Class

''' <summary>ActionDialogs opening frmPallets for a user as the start does (Show(Owner, User)).</summary>
Friend Class PalletMergerDialogs
    Inherits ActionDialogs

    Public Overloads Sub Run(User As DalviTra.User, Drive As Action(Of Form))
        ' Opens frmPallets with Show and a fresh owner form plus the user, as the start does, so
        ' the run is told it is not modal.
        Run(Function() New Pallet_Merger.frmPallets(), Sub(Window) DirectCast(Window, Pallet_Merger.frmPallets).Show(New Form(), User), Drive, Modal:=False)
    End Sub
End Class
