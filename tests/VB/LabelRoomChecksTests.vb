Imports DalviTra

''' <summary>
''' Jobs of 069_LabelRoomChecks. The list (frmLabel_Room_Checks) is licensed and no licence is
''' installed, so it refuses and the check screen behind it can't be reached; what the check screen's
''' jobs rest on is tested through the data layer it calls: a check saved, listed from its day,
''' invalidated (listed only with the invalidated), and an extra roll saved under it.
''' </summary>
Public Class LabelRoomChecksTests

    Private Shared Function Admin() As User
        TestDatabase.Connect()
        Return New User(TestDatabase.AdminUsername)
    End Function

    Private Shared Function Scalar(Sql As String, ParamArray Values As Object()) As Object
        TestDatabase.Connect()
        Using Connection As New System.Data.SqlClient.SqlConnection(Database_Connection.ConnectionString)
            Dim Command As New System.Data.SqlClient.SqlCommand(Sql, Connection)
            For i As Integer = 0 To Values.Length - 1
                Command.Parameters.AddWithValue("@p" & i, Values(i))
            Next
            Connection.Open()
            Return Command.ExecuteScalar()
        End Using
    End Function

    ''' <summary>A finished product.</summary>
    Private Shared Function NewProduct() As Guid
        Dim Code As String = Guid.NewGuid.ToString("N").Substring(0, 8).ToUpper
        Dim Group As Object = Scalar("INSERT INTO tblPRODUCT_GROUP (GroupCode, Name) VALUES (@p0, @p0) RETURNING ID", Code)
        Return CType(Scalar("INSERT INTO tblPRODUCT (ProductCode, Name, ProductGroup, Finished, LastModifiedBy) VALUES (@p0, @p1, @p2, true, @p3) RETURNING ID",
                            Code, "Strawberries 400g " & Code, Group, Admin().ID), Guid)
    End Function

    ''' <summary>A new check as the check screen's Save fills it for section 1 and the first label.</summary>
    Private Shared Function NewCheck(Product As Guid, Day As Date) As Label_Room_Check_Header
        Dim Check As New Label_Room_Check_Header With {
            .Status = New Status("INPROG1", "QA_LABELROOM").ID, .Section1Date = Day, .Product = Product,
            .Grower = New Guid("00000000-0000-0000-0000-0000000000f1"), .DepotDeliveryDate = Day.AddDays(2),
            .WherePrinted = "Label Room", .Section1CompletedBy = Admin().ID, .QuantityToPrint = 500, .NumberOfRolls = 2,
            .StartTime = Day.AddHours(6), .TimeOfFirstCheck = Day.AddHours(6.5), .TimeOfCheck = Day.AddHours(7),
            .Section2FirstImage = {1, 2, 3}, .Section2Signature1stLabel = {4, 5}}
        Check.Save()
        Return Check
    End Function

    Private Shared Function Listed(Day As Date, Invalidated As Boolean, Check As Label_Room_Check_Header) As DataRow
        Return Label_Room_Check_Header.List(Day, Invalidated).Rows.Cast(Of DataRow).FirstOrDefault(Function(r) CType(r("ID"), Guid) = Check.ID)
    End Function

    <Fact>
    Public Sub TheListRefusesWithoutTheLicence()
        Dim User As User = Admin()
        Dim Screens As New ScreenDialogs()
        Screens.Run(Function() New Label_Room_Checks.frmLabel_Room_Checks(), Sub(Screen) Screen.Close(), Sub(Screen) Screen.Show(User))
        ' The refusal comes first; the screen then goes on loading its list as it was written (under Mono the
        ' closed window's grid makes no columns, and the list reports that too).
        Assert.Equal("No License | Sorry, the current Access License is not associated with this system. Please see your system administrator to get this issue resolved.", Screens.Dialogs(0))
    End Sub

    <Fact>
    Public Sub TheListRefusesAUserWithoutTheQARole()
        Dim Username As String = "clerk." & Guid.NewGuid.ToString("N").Substring(0, 8)
        Scalar("INSERT INTO tblUSERS (Username, Name) VALUES (@p0, 'Sales Clerk')", Username)
        Dim Clerk As New User(Username)
        Dim Screens As New ScreenDialogs()
        Screens.Run(Function() New Label_Room_Checks.frmLabel_Room_Checks(), Sub(Screen) Screen.Close(), Sub(Screen) Screen.Show(Clerk))
        Assert.StartsWith("Predefined Access | Sorry, you do not have permission to make any changes here.", Screens.Dialogs(0))
        Assert.StartsWith("No License | ", Screens.Dialogs(1))
    End Sub

    <Fact>
    Public Sub ASavedCheckIsNumberedAndListedFromItsDay()
        Dim Product As Guid = NewProduct()
        Dim Day As Date = Date.Today.AddDays(-3)
        Dim Check As Label_Room_Check_Header = NewCheck(Product, Day)

        Dim Loaded As New Label_Room_Check_Header(Check.ID)
        Assert.True(Loaded.Number > 0)
        Assert.Equal({500, 2}, {Loaded.QuantityToPrint, Loaded.NumberOfRolls})
        Assert.Equal(New Byte() {1, 2, 3}, Loaded.Section2FirstImage)
        Assert.Equal(Check.Status, Loaded.Status)
        Assert.Equal("Strawberries 400g", CStr(Listed(Day, False, Check)("Product")).Substring(0, 17))
        Assert.Null(Listed(Day.AddDays(1), False, Check))
    End Sub

    <Fact>
    Public Sub AnInvalidatedCheckIsListedOnlyWithTheInvalidated()
        Dim Day As Date = Date.Today.AddDays(-2)
        Dim Check As New Label_Room_Check_Header(NewCheck(NewProduct(), Day).ID)
        Check.Invalidate = True
        Check.InvalidateReason = "Check Invalidated because in the check between column 1 and column 2: Class does not match"
        Check.Status = New Status("INVALID", "QA_LABELROOM").ID
        Check.Section2FirstImage = Nothing
        Check.Save()

        Assert.Null(Listed(Day, False, Check))
        Assert.Equal(Check.InvalidateReason, Listed(Day, True, Check)("Invalidated Reason"))
        ' The first label's photo, not sent again, is kept.
        Assert.Equal(New Byte() {1, 2, 3}, New Label_Room_Check_Header(Check.ID).Section2FirstImage)
    End Sub

    <Fact>
    Public Sub AnExtraRollIsSavedUnderItsCheckAndCompleted()
        Dim Day As Date = Date.Today.AddDays(-1)
        Dim Check As Label_Room_Check_Header = NewCheck(NewProduct(), Day)
        Dim Roll As New Label_Room_Check_Additional_Rolls() With {
            .HeaderID = Check.ID, .SortOrder = 2, .FirstRollNumber = 7, .FirstRollStarted = Day.AddHours(8),
            .FirstTimeOfCheck = Day.AddHours(8.25), .FirstFullRoll = True, .FirstImage = {9, 9}, .FirstSignature = {8},
            .FirstSignatureComplete = True, .LastRollStarted = Day.AddHours(9), .LastTimeOfCheck = Day.AddHours(9)}
        Roll.Save()
        Roll.LastImage = {7, 7}
        Roll.LastSignature = {6}
        Roll.Complete = True
        Roll.Save()

        Dim Rolls As DataTable = Label_Room_Check_Additional_Rolls.List(Check.ID)
        Assert.Equal({Roll.ID}, Rolls.Rows.Cast(Of DataRow).Select(Function(r) CType(r("ID"), Guid)).ToArray())
        Dim Loaded As New Label_Room_Check_Additional_Rolls(Roll.ID)
        Assert.Equal({2, 7}, {Loaded.SortOrder, Loaded.FirstRollNumber})
        Assert.True(Loaded.Complete AndAlso Loaded.FirstFullRoll AndAlso Not Loaded.HourlyCheck)
        Assert.Equal(New Byte() {9, 9}, Loaded.FirstImage)
        Assert.Equal(New Byte() {6}, Loaded.LastSignature)
    End Sub
End Class
