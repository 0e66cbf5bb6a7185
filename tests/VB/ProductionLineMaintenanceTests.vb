Imports Production_Line_Maintenance

''' <summary>
''' Jobs of 030_ProductionLineMaintenance, driven through frmProduction_Lines as the start opens it
''' (New frmProduction_Lines().Show(User)); NEW and EDIT open frmProduction_Line_Details from there.
''' </summary>
Public Class ProductionLineMaintenanceTests

    ''' <summary>The start points the data layer at the database before it makes a screen.</summary>
    Public Sub New()
        TestDatabase.Connect()
    End Sub

    Private Shared Function Admin() As DalviTra.User
        Return New DalviTra.User(TestDatabase.AdminUsername)
    End Function

    Private Shared Function Unique() As String
        Return Guid.NewGuid().ToString("N").Substring(0, 8).ToUpper()
    End Function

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

    ''' <summary>A line number the screen can take (1 to 100) that no line holds yet.</summary>
    Private Shared Function FreeNumber() As Integer
        Dim Used = DalviTra.Production_Line.List(False).Rows.Cast(Of DataRow).Select(Function(Row) CInt(Row("Number"))).ToList()
        Return Enumerable.Range(1, 100).First(Function(Number) Not Used.Contains(Number))
    End Function

    Private Shared Function AddLine(Name As String, Enabled As Boolean) As DalviTra.Production_Line
        Dim Line As New DalviTra.Production_Line() With {.Name = Name, .Number = FreeNumber(), .Enabled = Enabled,
                                                         .WeighingMachine_Finished = "", .LabelPrinterAddress = ""}
        Line.Save()
        Return Line
    End Function

    Private Shared Function Grid(Window As Form) As DataGridView
        Return DirectCast(Window.Controls.Find("dgProductionLines", True).Single(), DataGridView)
    End Function

    Private Shared Function Names(Window As Form) As List(Of String)
        Return Grid(Window).Rows.Cast(Of DataGridViewRow).Select(Function(Row) CStr(Row.Cells("Name").Value)).ToList()
    End Function

    Private Shared Sub SelectRow(Window As Form, Name As String)
        Dim Row = Grid(Window).Rows.Cast(Of DataGridViewRow).Single(Function(R) CStr(R.Cells("Name").Value) = Name)
        Grid(Window).CurrentCell = Row.Cells("Name")
    End Sub

    Private Shared Sub Tick(Window As Form, Name As String, Checked As Boolean)
        DirectCast(Window.Controls.Find(Name, True).Single(), CheckBox).Checked = Checked
    End Sub

    Private Shared Function Combo(Window As Form, Name As String) As ComboBox
        Return DirectCast(Window.Controls.Find(Name, True).Single(), ComboBox)
    End Function

    Private Shared Function Stored(Name As String) As DataRow()
        Return DalviTra.Production_Line.List(False).Select("Name = '" & Name & "'")
    End Function

    ''' <summary>Opens the list as the start's menu does, shows all lines, and runs the steps.</summary>
    Private Shared Sub OnAllLines(Dialogs As ScreenDialogs, Steps As Action(Of Form))
        Dialogs.Run(Function() New frmProduction_Lines(),
                    Sub(Window)
                        Tick(Window, "chkEnabled", False)
                        Steps(Window)
                        Window.Close()
                    End Sub,
                    Sub(Window) Window.ShowDialog(Admin()))
    End Sub

    <Fact>
    Public Sub ListShowsEnabledLinesAllOnRequestAndFiltersBySearch()
        Dim Active As String = "Line " & Unique(), Inactive As String = "Line " & Unique()
        AddLine(Active, True)
        AddLine(Inactive, False)
        Dim EnabledOnly, All, Found As List(Of String)
        Dim IDHidden As Boolean
        Dim Dialogs As New ScreenDialogs()
        Dialogs.Run(Function() New frmProduction_Lines(),
                    Sub(Window)
                        EnabledOnly = Names(Window)
                        IDHidden = Not Grid(Window).Columns("ID").Visible
                        Tick(Window, "chkEnabled", False)
                        All = Names(Window)
                        ModalDialogs.Type(Window, "txtSearch", Inactive.ToLower())
                        ModalDialogs.Press(Window, "cmdSearch")
                        Found = Names(Window)
                        Window.Close()
                    End Sub,
                    Sub(Window) Window.ShowDialog(Admin()))

        Assert.Empty(Dialogs.Dialogs)
        Assert.Contains(Active, EnabledOnly)
        Assert.DoesNotContain(Inactive, EnabledOnly)
        Assert.True(IDHidden)
        Assert.Contains(Active, All)
        Assert.Contains(Inactive, All)
        Assert.Equal({Inactive}, Found)
    End Sub

    <Fact>
    Public Sub NewLineIsSavedWithItsSettingsAndListed()
        Dim Name As String = "Line " & Unique()
        Dim Number As Integer = FreeNumber()
        Dim Check As Guid = CType(Sql("INSERT INTO tblQA_CHECK_TYPES (Name) VALUES (@p0) RETURNING ID", "Check " & Unique()), Guid)
        Dim Weigher As Guid = CType(Sql("INSERT INTO tblPLUGIN (Code, Name, Type) VALUES (@p0, @p0, 'CHECKWEIGHER') RETURNING ID", "CW" & Unique()), Guid)
        Dim Sensor As Guid = CType(Sql("INSERT INTO tblREMOTE_SENSOR (DeviceID, DeviceName, ResultType) VALUES (@p0, @p0, 'Remote Environmental Sensor') RETURNING ID", "ENV" & Unique()), Guid)
        Dim Counter As Guid = CType(Sql("INSERT INTO tblREMOTE_SENSOR (DeviceID, DeviceName, ResultType) VALUES (@p0, @p0, 'Remote Counter') RETURNING ID", "CNT" & Unique()), Guid)
        Dim Listed As List(Of String)
        Dim Dialogs As New ScreenDialogs()
        Dialogs.Drivers("frmProduction_Line_Details") =
            Sub(Details)
                ModalDialogs.Type(Details, "txtName", Name)
                DirectCast(Details.Controls.Find("numLine", True).Single(), NumericUpDown).Value = Number
                ' The licence check allows one active line: this one is saved inactive.
                Tick(Details, "chkEnabled", False)
                Tick(Details, "chkGradingLine", True)
                Combo(Details, "cboQAStartUpCheck").SelectedValue = Check
                Combo(Details, "cboWeighingMachine_FinishedType").SelectedValue = Weigher
                ModalDialogs.Type(Details, "txtWeighingMachine_Finished", "127.0.0.1:4001")
                ModalDialogs.Type(Details, "txtPrinterAddress", "127.0.0.1")
                Combo(Details, "cboRemoteSensor").SelectedValue = Sensor
                Combo(Details, "cboRemoteCounterSensor").SelectedValue = Counter
                ModalDialogs.Press(Details, "cmdSave")
            End Sub
        OnAllLines(Dialogs, Sub(Window)
                                ModalDialogs.Press(Window, "cmdNew")
                                Listed = Names(Window)
                            End Sub)

        Assert.Empty(Dialogs.Dialogs)
        Assert.Contains(Name, Listed)
        Dim Saved As New DalviTra.Production_Line(CType(Stored(Name).Single()("ID"), Guid))
        Assert.Equal(Number, Saved.Number)
        Assert.False(Saved.Enabled)
        Assert.True(Saved.Grading)
        Assert.Equal(Check, Saved.QAStartUpCheck)
        Assert.Equal(Guid.Empty, Saved.QAFinishCheck)
        Assert.Equal(Weigher, Saved.WeighingMachine_FinishedType)
        Assert.Equal("127.0.0.1:4001", Saved.WeighingMachine_Finished)
        Assert.Equal("127.0.0.1", Saved.LabelPrinterAddress)
        Assert.Equal(Sensor, Saved.Sensor)
        Assert.Equal(Counter, Saved.Counter)
        Assert.False(Saved.Started)
    End Sub

    <Fact>
    Public Sub EditedLineIsSavedAndKeepsItsNumber()
        Dim Name As String = "Line " & Unique(), Renamed As String = "Line " & Unique()
        Dim Line As DalviTra.Production_Line = AddLine(Name, False)
        Dim LoadedName As String = Nothing
        Dim NumberLocked As Boolean
        Dim Listed As List(Of String)
        Dim Dialogs As New ScreenDialogs()
        Dialogs.Drivers("frmProduction_Line_Details") =
            Sub(Details)
                LoadedName = Details.Controls.Find("txtName", True).Single().Text
                Dim Number = DirectCast(Details.Controls.Find("numLine", True).Single(), NumericUpDown)
                NumberLocked = Not Number.Enabled AndAlso Number.Value = Line.Number
                ModalDialogs.Type(Details, "txtName", Renamed)
                ModalDialogs.Type(Details, "txtPrinterAddress", "127.0.0.1")
                ModalDialogs.Press(Details, "cmdSave")
            End Sub
        OnAllLines(Dialogs, Sub(Window)
                                SelectRow(Window, Name)
                                ModalDialogs.Press(Window, "cmdEdit")
                                Listed = Names(Window)
                            End Sub)

        Assert.Empty(Dialogs.Dialogs)
        Assert.Equal(Name, LoadedName)
        Assert.True(NumberLocked)
        Assert.Contains(Renamed, Listed)
        Dim Saved As New DalviTra.Production_Line(Line.ID)
        Assert.Equal(Renamed, Saved.Name)
        Assert.Equal(Line.Number, Saved.Number)
        Assert.Equal("127.0.0.1", Saved.LabelPrinterAddress)
        Assert.False(Saved.Enabled)
    End Sub

    <Fact>
    Public Sub DeleteRemovesTheLineOnlyWhenConfirmed()
        Dim Name As String = "Line " & Unique()
        AddLine(Name, False)
        Dim AfterNo, AfterYes As List(Of String)
        Dim Dialogs As New ScreenDialogs()
        Dialogs.Answers.Enqueue("No")
        Dialogs.Answers.Enqueue("Yes")
        OnAllLines(Dialogs, Sub(Window)
                                SelectRow(Window, Name)
                                ModalDialogs.Press(Window, "cmdDelete")
                                AfterNo = Names(Window)
                                SelectRow(Window, Name)
                                ModalDialogs.Press(Window, "cmdDelete")
                                AfterYes = Names(Window)
                            End Sub)

        Assert.Equal({"Delete Production Line | Are you sure ?", "Delete Production Line | Are you sure ?"}, Dialogs.Dialogs)
        Assert.Contains(Name, AfterNo)
        Assert.DoesNotContain(Name, AfterYes)
        Assert.Empty(Stored(Name))
    End Sub

    <Fact>
    Public Sub LineInUseIsNotDeleted()
        Dim Name As String = "Line " & Unique()
        Dim Line As DalviTra.Production_Line = AddLine(Name, False)
        Line.StartStopLog(Admin(), True)
        Dim Dialogs As New ScreenDialogs()
        Dialogs.Answers.Enqueue("Yes")
        OnAllLines(Dialogs, Sub(Window)
                                SelectRow(Window, Name)
                                ModalDialogs.Press(Window, "cmdDelete")
                            End Sub)

        Assert.Equal(2, Dialogs.Dialogs.Count)
        Assert.Contains("Unable to delete this record", Dialogs.Dialogs(1))
        Assert.Single(Stored(Name))
    End Sub

    <Fact>
    Public Sub LineNameIsRequired()
        Dim Before As Integer = DalviTra.Production_Line.List(False).Rows.Count
        Dim StayedOpen As Boolean
        Dim Dialogs As New ScreenDialogs()
        Dialogs.Drivers("frmProduction_Line_Details") =
            Sub(Details)
                DirectCast(Details.Controls.Find("numLine", True).Single(), NumericUpDown).Value = FreeNumber()
                Tick(Details, "chkEnabled", False)
                ModalDialogs.Press(Details, "cmdSave")
                StayedOpen = Details.Visible AndAlso Details.DialogResult = DialogResult.None
                ModalDialogs.Press(Details, "cmdCancel")
            End Sub
        OnAllLines(Dialogs, Sub(Window) ModalDialogs.Press(Window, "cmdNew"))

        Assert.Empty(Dialogs.Dialogs)
        Assert.True(StayedOpen)
        Assert.Equal(Before, DalviTra.Production_Line.List(False).Rows.Count)
    End Sub

    <Fact>
    Public Sub DuplicateLineNumberIsRefused()
        Dim Existing As DalviTra.Production_Line = AddLine("Line " & Unique(), False)
        Dim Name As String = "Line " & Unique()
        Dim Dialogs As New ScreenDialogs()
        Dialogs.Drivers("frmProduction_Line_Details") =
            Sub(Details)
                ModalDialogs.Type(Details, "txtName", Name)
                DirectCast(Details.Controls.Find("numLine", True).Single(), NumericUpDown).Value = Existing.Number
                Tick(Details, "chkEnabled", False)
                ModalDialogs.Press(Details, "cmdSave")
                ModalDialogs.Press(Details, "cmdCancel")
            End Sub
        OnAllLines(Dialogs, Sub(Window) ModalDialogs.Press(Window, "cmdNew"))

        Assert.Single(Dialogs.Dialogs)
        Assert.Contains("This production line already exists.", Dialogs.Dialogs(0))
        Assert.Empty(Stored(Name))
    End Sub

    <Fact>
    Public Sub NoMoreActiveLinesThanTheLicenceAllows()
        ' No licence is installed: the program allows its default number of active lines.
        While DalviTra.Production_Line.List(True).Rows.Count < DalviTra.Licensed_Modules.MaxProductionLines
            AddLine("Line " & Unique(), True)
        End While
        Dim Name As String = "Line " & Unique()
        Dim Dialogs As New ScreenDialogs()
        Dialogs.Drivers("frmProduction_Line_Details") =
            Sub(Details)
                ModalDialogs.Type(Details, "txtName", Name)
                DirectCast(Details.Controls.Find("numLine", True).Single(), NumericUpDown).Value = FreeNumber()
                ModalDialogs.Press(Details, "cmdSave")
                ModalDialogs.Press(Details, "cmdCancel")
            End Sub
        OnAllLines(Dialogs, Sub(Window) ModalDialogs.Press(Window, "cmdNew"))

        Assert.Equal({"Licence | @The @Current User Setting Do Not Allow the Production Line Design"}, Dialogs.Dialogs)
        Assert.Empty(Stored(Name))
    End Sub

    <Fact>
    Public Sub SettingALineInactiveAsksFirstAndDropsItsWaitingOrders()
        Dim Name As String = "Line " & Unique()
        Dim Line As New DalviTra.Production_Line(CType(Sql("INSERT INTO tblPRODUCTION_LINE (Number, Name) VALUES (@p0, @p1) RETURNING ID", FreeNumber(), Name), Guid))
        Dim Group As Object = Sql("INSERT INTO tblPRODUCT_GROUP (GroupCode, Name) VALUES (@p0, @p0) RETURNING ID", "PG" & Unique())
        Dim Product As Object = Sql("INSERT INTO tblPRODUCT (ProductCode, Name, ProductGroup, LastModifiedBy) VALUES (@p0, @p0, @p1, @p2) RETURNING ID", "P" & Unique(), Group, Admin().ID)
        Dim Order As Object = Sql("INSERT INTO tblPRODUCTION_ORDER (Product, Status, RequiredDate, ProductionLine, CreatedBy, ModifiedBy) " &
                                  "SELECT @p0, ID, now(), @p1, @p2, @p2 FROM tblSTATUS WHERE Type = 'ProductionOrder' AND Code = 'NEW' RETURNING ID", Product, Line.ID, Admin().ID)
        Dim Dialogs As New ScreenDialogs()
        Dialogs.Answers.Enqueue("No")
        Dialogs.Answers.Enqueue("Yes")
        Dim EnabledAfterNo As Boolean
        Dialogs.Drivers("frmProduction_Line_Details") =
            Sub(Details)
                Tick(Details, "chkEnabled", False)
                ModalDialogs.Press(Details, "cmdSave")
                EnabledAfterNo = New DalviTra.Production_Line(Line.ID).Enabled
                ModalDialogs.Press(Details, "cmdSave")
            End Sub
        OnAllLines(Dialogs, Sub(Window)
                                SelectRow(Window, Name)
                                ModalDialogs.Press(Window, "cmdEdit")
                            End Sub)

        Dim Question As String = "Are you sure | Setting Production Equipment to Inactive will Delete outstanding Production Orders for including"
        Assert.Equal({Question, Question}, Dialogs.Dialogs)
        Assert.True(EnabledAfterNo)
        Assert.False(New DalviTra.Production_Line(Line.ID).Enabled)
        Assert.Equal(0L, CLng(Sql("SELECT count(*) FROM tblPRODUCTION_ORDER WHERE ID = @p0", Order)))
    End Sub

    ''' <summary>Opens the list as the start's menu does (Show) and tells whether it stayed open.</summary>
    Private Shared Function OpenFromMenu(Dialogs As ScreenDialogs, User As DalviTra.User) As Boolean
        Dim Opened As Boolean
        Dialogs.Run(Function() New frmProduction_Lines(),
                    Sub(Window) Window.Close(),
                    Sub(Window)
                        Window.Show(User)
                        Opened = Not Window.IsDisposed AndAlso Window.Visible
                        If Opened Then Window.Close()
                    End Sub)
        Return Opened
    End Function

    <Fact>
    Public Sub NoUserIsRefused()
        Dim Dialogs As New ScreenDialogs()

        Assert.False(OpenFromMenu(Dialogs, Nothing))
        Assert.Equal({"Access Denied | The @Current User Does Not Have Access to this Function."}, Dialogs.Dialogs)
    End Sub

    <Fact>
    Public Sub OnlyAdminOrProductionUsersAreAdmitted()
        Dim Sales As New DalviTra.User With {.Username = "Sales.Clerk", .Roles = New List(Of String) From {"SALES"}}
        Dim Foreman As New DalviTra.User With {.Username = "Line.Foreman", .Roles = New List(Of String) From {"PRODUCTION"}}
        Dim Refused As New ScreenDialogs(), Admitted As New ScreenDialogs()

        Assert.False(OpenFromMenu(Refused, Sales))
        Assert.Equal({"Security Check | Invalid Security Level"}, Refused.Dialogs)
        Assert.True(OpenFromMenu(Admitted, Foreman))
        Assert.Empty(Admitted.Dialogs)
    End Sub
End Class
