Imports Costing_Run

''' <summary>
''' Jobs of 048_CostingRun. The screen is opened as the start opens it (New frmCostingRun().Show(User))
''' and refuses, as no Costings or Labour licence is installed; the run its RUN button makes is taken
''' through the part's own engine as the button calls it (Costings_Data.Process_Costings for the day,
''' then DalviTra.Costings.Save of its dtCostings). Each test works on a day of its own in the past.
''' </summary>
Public Class CostingRunTests

    Public Sub New()
        TestDatabase.Connect()
        ' A pallet may take up to four hours to pack before its time is shared with the order's others.
        Sql("INSERT INTO tblSETTINGS (Setting, Value) VALUES ('CostingsMaxPalletPackTime', '240') ON CONFLICT (Setting) DO UPDATE SET Value = '240'")
    End Sub

    Private Shared Function Text(Name As String) As String
        Return New Resources.ResourceManager("Costing_Run.Strings", GetType(frmCostingRun).Assembly).GetString(Name)
    End Function

    Private Shared Function Admin() As DalviTra.User
        Return New DalviTra.User(TestDatabase.AdminUsername)
    End Function

    ''' <summary>Runs SQL against the test database; values are passed as @p0, @p1, ...</summary>
    Private Shared Function Sql(Statement As String, ParamArray Values() As Object) As Object
        Using Connection As New SqlClient.SqlConnection(DalviTra.Database_Connection.ConnectionString)
            Using Command As New SqlClient.SqlCommand(Statement, Connection)
                For i As Integer = 0 To Values.Length - 1
                    Command.Parameters.AddWithValue("@p" & i, If(Values(i), DBNull.Value))
                Next
                Connection.Open()
                Return Command.ExecuteScalar()
            End Using
        End Using
    End Function

    Private Shared Function Unique() As String
        Return Guid.NewGuid.ToString("N").Substring(0, 8).ToUpper
    End Function

    ''' <summary>
    ''' A day's production, as the production screens leave it: an order on a line from 08:00 to 12:00
    ''' and two pallets of it, of 20 and 30 trays, finished at 09:00 and 12:00 (the first has 5 trays
    ''' split off it on another day); one person is on site and works the line from 08:00 to 12:00 at 12.00 an hour.
    ''' </summary>
    Private Class Production
        Public Day As Date, Line, Person, First, Second As Guid

        Public Sub New(Day As Date)
            Me.Day = Day
            Dim User As Guid = Admin().ID
            Line = CType(Sql("INSERT INTO tblPRODUCTION_LINE (Number, Name) VALUES ((SELECT coalesce(max(Number), 0) + 1 FROM tblPRODUCTION_LINE), @p0) RETURNING ID", "Line " & Unique()), Guid)
            Dim Group = CType(Sql("INSERT INTO tblPRODUCT_GROUP (GroupCode, Name) VALUES (@p0, @p0) RETURNING ID", "CR" & Unique()), Guid)
            Dim Product = CType(Sql("INSERT INTO tblPRODUCT (ProductCode, Name, ProductGroup, Units, Finished, Produce, Costing_Transport_Rate_Tray, LastModifiedBy) " &
                                    "VALUES (@p0, @p0, @p1, 0.5, true, true, 0.5, @p2) RETURNING ID", "CR" & Unique(), Group, User), Guid)
            Dim Order = CType(Sql("INSERT INTO tblPRODUCTION_ORDER (Product, Status, RequiredDate, ProductionLine, Started, Finished, CreatedBy, ModifiedBy) " &
                                  "VALUES (@p0, (SELECT ID FROM tblSTATUS WHERE Type = 'ProductionOrder' LIMIT 1), @p1, @p2, @p3, @p4, @p5, @p5) RETURNING ID",
                                  Product, Day, Line, Day.AddHours(8), Day.AddHours(12), User), Guid)
            First = Pallet(Product, Order, 20, Day.AddHours(9), Nothing)
            Second = Pallet(Product, Order, 30, Day.AddHours(12), Nothing)
            Pallet(Product, Nothing, 5, Day.AddDays(1).AddHours(9), First)
            Person = CType(Sql("INSERT INTO tblPEOPLE (FirstName, Surname, PayType, HourlyPayRate, OvertimePayRate, NormalHours, HoursBeforeOvertime_Weekly, LastModifiedBy) " &
                               "VALUES ('Ann', @p0, 'Hourly', 12, 18, 8, 40, @p1) RETURNING ID", "Costed " & Unique(), User), Guid)
            Sql("INSERT INTO tblPRODUCTION_LINE_PERSON_ALLOCATIONS (Person, ProductionLine, StartDate, EndDate, EnteredBy, LastModifiedBy) VALUES (@p0, @p1, @p2, @p3, @p4, @p4)",
                Person, Line, Day.AddHours(8), Day.AddHours(12), User)
            Dim Site = CType(Sql("INSERT INTO tblSITE (Code, Name, LastModifiedBy) VALUES (@p0, @p0, @p1) RETURNING ID", "CR" & Unique(), User), Guid)
            Sql("INSERT INTO tblPERSON_TIME_OF_ATTENDANCE_SITE (Person, Site, Clocked_In, Clocked_Out, Last_Updated_By) VALUES (@p0, @p1, @p2, @p3, @p4)",
                Person, Site, Day.AddHours(8), Day.AddHours(12), User)
        End Sub

        Private Shared Function Pallet(Product As Guid, Order As Guid?, Trays As Decimal, Created As Date, Parent As Guid?) As Guid
            Return CType(Sql("INSERT INTO tblPALLET (Product, OriginalQuanity, CurrentQuantity, Production, ParentPallet, CreatedDate, LastModifiedBy, Status, QAStatus) " &
                             "VALUES (@p0, @p1, @p1, @p2, @p3, @p4, @p5, (SELECT ID FROM tblSTATUS WHERE Type = 'PALLET' AND Code = 'ONSTOCK'), " &
                             "(SELECT ID FROM tblSTATUS WHERE Type = 'QA_RAG' AND Code = 'GREEN')) RETURNING ID", Product, Trays, Order, Parent, Created, Admin().ID), Guid)
        End Function

        ''' <summary>What RUN does for one day: the costing of the day, saved.</summary>
        Public Sub Run()
            Dim Costs As DataSet = New Costings_Data(Admin()).Process_Costings(Day, Day.AddDays(1).AddSeconds(-1), True).Result
            Call New DalviTra.Costings().Save(Admin(), Costs.Tables("dtCostings"))
        End Sub

        Public Function Costing(Pallet As Guid, Column As String) As Object
            Return Sql("SELECT " & Column & " FROM tblCOSTINGS_DETAIL WHERE Pallet = @p0", Pallet)
        End Function
    End Class

    ''' <summary>Opens the screen as the start's menu does (Show) and tells whether it stayed open.</summary>
    Private Shared Function OpenFromMenu(Dialogs As ScreenDialogs, User As DalviTra.User) As Boolean
        Dim Opened As Boolean
        Dialogs.Run(Function() New frmCostingRun(),
                    Sub(Window) Window.Close(),
                    Sub(Window)
                        Window.Show(User)
                        Opened = Not Window.IsDisposed AndAlso Window.Visible
                        If Opened Then Window.Close()
                    End Sub)
        Return Opened
    End Function

    <Fact>
    Public Sub ScreenRefusesWithoutALicence()
        Dim Dialogs As New ScreenDialogs()

        Assert.False(OpenFromMenu(Dialogs, Admin()))
        Assert.Equal({Text("License_Caption") & " | " & Text("License_Body")}, Dialogs.Dialogs)
    End Sub

    <Fact>
    Public Sub UserWithoutAdminOrCostingsIsRefused()
        Dim Sales As New DalviTra.User With {.Username = "Sales.Clerk", .Roles = New List(Of String) From {"SALES"}}
        Dim Dialogs As New ScreenDialogs()

        Assert.False(OpenFromMenu(Dialogs, Sales))
        Assert.Equal(Text("Security_Check_Caption") & " | " & Text("Security_Check_Body"), Dialogs.Dialogs(0))
    End Sub

    <Fact>
    Public Sub CostingRunCostsTheDaysPalletsAndSharesTheLabour()
        Dim Made As New Production(New Date(2022, 5, 10))

        Made.Run()

        ' Each pallet is costed on its trays less those split off it, over its time on the line:
        ' 60 and 180 of the order's 240 minutes, so the line's 4 hours at 12.00 (48.00) go 12.00 and 36.00.
        Assert.Equal(15D, CDec(Made.Costing(Made.First, "PalletQuantity")))
        Assert.Equal(60, CInt(Made.Costing(Made.First, "PalletDuration_Minutes")))
        Assert.Equal(180, CInt(Made.Costing(Made.Second, "PalletDuration_Minutes")))
        Assert.Equal(12D, CDec(Made.Costing(Made.First, "DirectLabour")))
        Assert.Equal(36D, CDec(Made.Costing(Made.Second, "DirectLabour")))
        ' Without the Costings licence only labour is costed: the transport rate is not charged.
        Assert.Equal(0D, CDec(Made.Costing(Made.Second, "Transport")))
        ' The person's share of each pallet, with the trays packed and their weight (0.5 a tray).
        Assert.Equal(36D, CDec(Sql("SELECT DirectLabour FROM tblCOSTINGS_BY_PERSON WHERE Person = @p0 AND Pallet = @p1 AND CostingsDate = @p2", Made.Person, Made.Second, Made.Day)))
        Assert.Equal(15D, CDec(Sql("SELECT Weight FROM tblCOSTINGS_BY_PERSON WHERE Person = @p0 AND Pallet = @p1", Made.Person, Made.Second)))
        ' And the day's pay: 4 hours of normal time.
        Assert.Equal(240, CInt(Sql("SELECT NormalMinutes FROM tblCOSTINGS_LABOUR_PAY WHERE Person = @p0 AND WorkedDate = @p1", Made.Person, Made.Day)))
    End Sub

    <Fact>
    Public Sub RunningADayAgainReplacesItsCostings()
        Dim Made As New Production(New Date(2022, 5, 11))
        Made.Run()
        ' The person is found to have worked to 13:00 and the day is run again.
        Sql("UPDATE tblPRODUCTION_LINE_PERSON_ALLOCATIONS SET EndDate = @p1 WHERE Person = @p0", Made.Person, Made.Day.AddHours(13))
        Sql("UPDATE tblPERSON_TIME_OF_ATTENDANCE_SITE SET Clocked_Out = @p1 WHERE Person = @p0", Made.Person, Made.Day.AddHours(13))

        Made.Run()

        Assert.Equal(2L, CLng(Sql("SELECT count(*) FROM tblCOSTINGS_DETAIL WHERE Pallet IN (@p0, @p1)", Made.First, Made.Second)))
        Assert.Equal(45D, CDec(Made.Costing(Made.Second, "DirectLabour")))
        Assert.Equal(2L, CLng(Sql("SELECT count(*) FROM tblCOSTINGS_BY_PERSON WHERE Person = @p0", Made.Person)))
        Assert.Equal(300, CInt(Sql("SELECT NormalMinutes FROM tblCOSTINGS_LABOUR_PAY WHERE Person = @p0 AND WorkedDate = @p1", Made.Person, Made.Day)))
    End Sub

    <Fact>
    Public Sub IndirectTimeWithinTheDaysHoursIsCostedAtTheNormalRate()
        Dim Made As New Production(New Date(2022, 5, 12))
        ' A second person is on site from 08:00 to 12:00 but on no line: 4 hours of indirect time, within the day's 8.
        Dim Cleaner = Sql("INSERT INTO tblPEOPLE (FirstName, Surname, PayType, HourlyPayRate, OvertimePayRate, NormalHours, HoursBeforeOvertime_Weekly, LastModifiedBy) " &
                          "VALUES ('Bob', @p0, 'Hourly', 12, 18, 8, 40, @p1) RETURNING ID", "Indirect " & Unique(), Admin().ID)
        Sql("INSERT INTO tblPERSON_TIME_OF_ATTENDANCE_SITE (Person, Site, Clocked_In, Clocked_Out, Last_Updated_By) " &
            "SELECT @p0, Site, Clocked_In, Clocked_Out, Last_Updated_By FROM tblPERSON_TIME_OF_ATTENDANCE_SITE WHERE Person = @p1", Cleaner, Made.Person)

        Made.Run()

        ' 4 hours at 12.00 (48.00), shared by the pallets' 60 and 180 minutes on the line.
        Assert.Equal(12D, CDec(Made.Costing(Made.First, "IndirectLabour")))
        Assert.Equal(36D, CDec(Made.Costing(Made.Second, "IndirectLabour")))
    End Sub

    <Fact>
    Public Sub RunCostsTheChosenDaysOnlyWhateverTheTimesPicked()
        Dim Made As New Production(New Date(2022, 5, 16)), NextDay As New Production(New Date(2022, 5, 17))
        Dim Dialogs As New ActionDialogs()
        Dialogs.Run(Function() ScreenDialogs.WithoutLoad(New frmCostingRun(), "frmCostingRun_Load"),
                    Sub(Window) DirectCast(Window, frmCostingRun).Show(Admin()),
                    Sub(Window)
                        DirectCast(Window.Controls.Find("dtpDateFrom", True).Single(), DateTimePicker).Value = Made.Day.AddHours(10)
                        DirectCast(Window.Controls.Find("dtpDateTo", True).Single(), DateTimePicker).Value = Made.Day.AddHours(11)
                        Threading.SynchronizationContext.SetSynchronizationContext(New ExportAccountsFieldLabourTests.ScreenContext(Window))
                        ModalDialogs.Press(Window, "cmdRun")
                        While Not Window.Controls.Find("cmdRun", True).Single().Enabled
                            Application.DoEvents()
                            Threading.Thread.Sleep(20)
                        End While
                        Window.Close()
                    End Sub, Modal:=False)

        Assert.Equal(12D, CDec(Made.Costing(Made.First, "DirectLabour")))
        Assert.Null(NextDay.Costing(NextDay.First, "DirectLabour"))
    End Sub
End Class
