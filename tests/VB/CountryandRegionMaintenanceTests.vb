''' <summary>Jobs of 024_CountryandRegionMaintenance, through its screens as the start opens them.</summary>
Public Class CountryandRegionMaintenanceTests

    ''' <summary>
    ''' Runs a screen modally on its own UI thread, as ModalDialogs does, but also drives the nested
    ''' dialogs the screen opens: a form named in Drivers is driven when it shows; a MessageBox takes the
    ''' next button text in Answers, or is closed; every window but a driven form is recorded in Dialogs.
    ''' </summary>
    Private Class Screens
        ''' <summary>
        ''' Each entry is a window's caption, followed by " | " and its message text when the
        ''' private message-box field is found; entries are added in the order the timer meets the
        ''' windows, so assertions on this list also check the order of the dialogs.
        ''' </summary>
        Public ReadOnly Dialogs As New List(Of String)
        ''' <summary>
        ''' Keyed by Form.Name. A key whose value is Nothing still counts as present, so that form
        ''' is neither driven nor recorded nor closed.
        ''' </summary>
        Public ReadOnly Drivers As New Dictionary(Of String, Action(Of Form))
        ''' <summary>
        ''' Button texts to press, used strictly in turn: the head is taken only when the open box
        ''' has a button with that text; otherwise it stays queued and the box is closed.
        ''' </summary>
        Public ReadOnly Answers As New Queue(Of String)

        ''' <summary>
        ''' Runs show on a new STA thread and blocks until it returns, so consecutive Run calls
        ''' never overlap and all add to the same Dialogs.
        ''' </summary>
        Public Sub Run(show As Action)
            ' An exception on the UI thread would not reach the test thread, so it is kept here
            ' and rethrown after Join.
            Dim Failure As Exception = Nothing
            Dim UiThread As New System.Threading.Thread(
                Sub()
                    Try
                        ' The timer ticks every 100 ms while a form stays visible, so this set
                        ' ensures each form instance gets its driver only once.
                        Dim Driven As New HashSet(Of Form)
                        ' The 60-second limit runs from the start of this Run, not from each
                        ' form's opening; once it passes, every visible form is recorded and
                        ' closed on each tick.
                        Dim Started As DateTime = DateTime.Now
                        ' A Windows Forms timer ticks only through a message loop on this thread,
                        ' such as the one run by ShowDialog or by a MessageBox the screen opens.
                        Dim Answerer As New System.Windows.Forms.Timer With {.Interval = 100}
                        AddHandler Answerer.Tick,
                            Sub()
                                ' Copied to a list first, because closing or opening forms changes
                                ' OpenForms during the loop.
                                For Each Open As Form In Application.OpenForms.Cast(Of Form).ToList()
                                    ' Hidden forms are skipped entirely: they are not recorded,
                                    ' driven or closed.
                                    If Not Open.Visible Then Continue For
                                    If (DateTime.Now - Started).TotalSeconds > 60 Then
                                        Dialogs.Add("time limit: " & Open.Name)
                                        Open.Close()
                                    ElseIf Drivers.ContainsKey(Open.Name) Then
                                        ' Driven from the message loop, not inside this tick, so the
                                        ' timer goes on answering the dialogs the driver opens.
                                        ' A form whose driver is Nothing is left to itself.
                                        If Drivers(Open.Name) IsNot Nothing AndAlso Driven.Add(Open) Then Open.BeginInvoke(Drivers(Open.Name), Open)
                                    Else
                                        ' When the form's type has no field of this name, only its
                                        ' caption is recorded.
                                        Dim MonoText = Open.GetType.GetField("msgbox_text", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
                                        Dialogs.Add(Open.Text & If(MonoText Is Nothing, "", " | " & CStr(MonoText.GetValue(Open))))
                                        Dim Answer As Button = Nothing
                                        ' The & that marks a mnemonic is dropped before comparing,
                                        ' so "&Yes" matches "Yes". Peek leaves the answer queued
                                        ' until a matching button is found.
                                        If Answers.Count > 0 Then Answer = Open.Controls.OfType(Of Button).FirstOrDefault(Function(b) b.Text.Replace("&", "") = Answers.Peek())
                                        If Answer IsNot Nothing Then
                                            Answers.Dequeue()
                                            Answer.PerformClick()
                                        Else
                                            ' A window with no matching answer is simply closed,
                                            ' whatever result that gives the code that opened it.
                                            Open.Close()
                                        End If
                                    End If
                                Next
                            End Sub
                        ' Started before show, so the dialogs that show opens are handled; stopped
                        ' once show returns.
                        Answerer.Start()
                        show()
                        Answerer.Stop()
                    Catch ex As Exception
                        Failure = ex
                    End Try
                End Sub)
            ' Windows Forms needs a single-threaded apartment for its UI thread.
            UiThread.SetApartmentState(System.Threading.ApartmentState.STA)
            UiThread.Start()
            UiThread.Join()
            ' Wrapping keeps the original exception as the inner exception while raising it on the
            ' test thread.
            If Failure IsNot Nothing Then Throw New Exception(Failure.Message, Failure)
        End Sub
    End Class

    ''' <summary>
    ''' Reads the captions and bodies the screens show from the screens' own resources, so
    ''' assertions follow the resource text rather than repeating it.
    ''' </summary>
    Private Shared Function Text(Name As String) As String
        Return New Resources.ResourceManager("Country_and_Region_Maintenance.Strings", GetType(Country_and_Region_Maintenance.frmCountries).Assembly).GetString(Name)
    End Function

    Private Shared Function Admin() As DalviTra.User
        ' Connects before building the user; some tests call this only for the connection.
        TestDatabase.Connect()
        Return New DalviTra.User(TestDatabase.AdminUsername)
    End Function

    Private Shared Function CountryID(ISO2 As String) As Guid
        ' Builds the ISO2 code into a DataTable filter. Indexing (0) throws when no country
        ' matches.
        Return DalviTra.Country.List(False).Select("ISO2 = '" & ISO2 & "'")(0)("ID")
    End Function

    Private Shared Function NewRegion(ISO2 As String, Name As String, Optional Enabled As Boolean = True) As DalviTra.Region
        ' Saved at once, so the region is in the database before any screen opens.
        Dim Region As New DalviTra.Region With {.Country = CountryID(ISO2), .Name = Name, .Enabled = Enabled}
        Region.Save()
        Return Region
    End Function

    Private Shared Function Grid(Window As Form, GridName As String) As DataGridView
        Return DirectCast(Window.Controls.Find(GridName, True).Single(), DataGridView)
    End Function

    ''' <summary>The values of one column in the rows the grid shows.</summary>
    Private Shared Function Column(Window As Form, GridName As String, ColumnName As String) As List(Of String)
        ' Rows come back in display order, so tests that compare lists also check the grid's sort.
        ' A cell whose Value is Nothing makes ToString throw.
        Return Grid(Window, GridName).Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(ColumnName).Value.ToString()).ToList()
    End Function

    ''' <summary>Makes the row whose column holds Value the current row, as a click on it does.</summary>
    Private Shared Sub Pick(Window As Form, GridName As String, ColumnName As String, Value As String)
        Dim View As DataGridView = Grid(Window, GridName)
        ' Single throws when no row, or more than one row, holds the value. Setting CurrentCell
        ' moves the current row, which the tests' Edit and Delete presses then act on.
        View.CurrentCell = View.Rows.Cast(Of DataGridViewRow).Single(Function(r) r.Cells(ColumnName).Value.ToString() = Value).Cells(ColumnName)
    End Sub

    Private Shared Sub ChooseCountry(Window As Form, ISO2 As String)
        ' Picks by ID, which assumes the combo's values are country IDs; the tests read the region
        ' grid straight after this, relying on the change reloading it.
        DirectCast(Window.Controls.Find("cboCountry", True).Single(), ComboBox).SelectedValue = CountryID(ISO2)
    End Sub

    Private Shared Sub Check(Window As Form, BoxName As String, Checked As Boolean)
        ' Setting Checked raises CheckedChanged, as a click would.
        DirectCast(Window.Controls.Find(BoxName, True).Single(), CheckBox).Checked = Checked
    End Sub

    <Fact>
    Public Sub CountryListShowsTheEnabledCountriesAndSearchFindsOne()
        Dim User As DalviTra.User = Admin()
        ' IDShown starts True, so the later assert fails if the driver never ran; likewise Listed
        ' stays 0 and Found stays Nothing.
        Dim Listed As Integer, IDShown As Boolean = True, Found As List(Of String) = Nothing
        Dim Run As New Screens()
        Run.Drivers("frmCountries") = Sub(Window)
                                          Listed = Grid(Window, "dgCountries").Rows.Count
                                          IDShown = Grid(Window, "dgCountries").Columns("ID").Visible
                                          ModalDialogs.Type(Window, "txtSearch", "Kingdom")
                                          ModalDialogs.Press(Window, "cmdSearch")
                                          Found = Column(Window, "dgCountries", "Country")
                                          Window.Close()
                                      End Sub
        ' Blocks until the screen closes, so the values the driver captured are ready for the
        ' asserts.
        Run.Run(Sub() Call New Country_and_Region_Maintenance.frmCountries().ShowDialog(User))

        Assert.Empty(Run.Dialogs)
        ' A loose lower bound showing the full seeded country list was loaded; the next assert
        ' ties it to the enabled list.
        Assert.True(Listed > 200)
        Assert.Equal(DalviTra.Country.List(True).Rows.Count, Listed)
        Assert.False(IDShown)
        Assert.Equal({"United Kingdom"}, Found)
    End Sub

    <Fact>
    Public Sub DisablingACountryTakesItOffTheEnabledList()
        Dim User As DalviTra.User = Admin()
        Dim Shown As String = Nothing, After As List(Of String) = Nothing
        Dim Run As New Screens()
        Run.Drivers("frmCountries") = Sub(Window)
                                          ModalDialogs.Type(Window, "txtSearch", "France")
                                          ModalDialogs.Press(Window, "cmdSearch")
                                          Pick(Window, "dgCountries", "Country", "France")
                                          ModalDialogs.Press(Window, "cmdEdit")
                                          After = Column(Window, "dgCountries", "Country")
                                          Window.Close()
                                      End Sub
        Run.Drivers("frmCountryDetails") = Sub(Details)
                                               ' Read when the details form first shows, before
                                               ' anything is changed, and joined with | for a
                                               ' single comparison.
                                               Shown = String.Join("|", {"txtCountry", "txtIso2", "txtIso3"}.Select(Function(n) Details.Controls.Find(n, True).Single().Text))
                                               Check(Details, "chkEnabled", False)
                                               ModalDialogs.Press(Details, "cmdSave")
                                           End Sub
        Run.Run(Sub() Call New Country_and_Region_Maintenance.frmCountries().ShowDialog(User))

        ' Being empty also shows the details form closed itself after Save; a form left open would
        ' be closed at the time limit and recorded.
        Assert.Empty(Run.Dialogs)
        Assert.Equal("France|FR|FRA", Shown)
        ' A new Country read from the database, so this checks the saved value, not the form's
        ' copy.
        Assert.False(New DalviTra.Country(CountryID("FR")).Enabled)
        ' After was read with the search text still "France", yet it holds Spain, so saving the
        ' edit reloads the whole enabled list.
        Assert.DoesNotContain("France", After)
        Assert.Contains("Spain", After)
    End Sub

    <Fact>
    Public Sub RegionsAreListedForTheChosenCountryAsTheActiveBoxSays()
        Dim User As DalviTra.User = Admin()
        ' An enabled and a disabled region for Spain, plus a Portuguese one that must never show
        ' under Spain.
        NewRegion("ES", "Murcia")
        NewRegion("ES", "Andalusia", False)
        NewRegion("PT", "Algarve")
        Dim All As List(Of String) = Nothing, Active As List(Of String) = Nothing, ActiveAgain As List(Of String) = Nothing
        Dim Run As New Screens()
        Run.Drivers("frmRegions") = Sub(Window)
                                        ChooseCountry(Window, "ES")
                                        All = Column(Window, "dgRegions", "Region")
                                        Check(Window, "chkActive", True)
                                        Active = Column(Window, "dgRegions", "Region")
                                        ' Switching away and back checks that the Active filter
                                        ' still holds when the country changes.
                                        ChooseCountry(Window, "PT")
                                        ChooseCountry(Window, "ES")
                                        ActiveAgain = Column(Window, "dgRegions", "Region")
                                        Window.Close()
                                    End Sub
        Run.Run(Sub() Call New Country_and_Region_Maintenance.frmRegions().ShowDialog(User))

        Assert.Empty(Run.Dialogs)
        ' Listed alphabetically, not in the order created.
        Assert.Equal({"Andalusia", "Murcia"}, All)
        Assert.Equal({"Murcia"}, Active)
        Assert.Equal({"Murcia"}, ActiveAgain)
    End Sub

    <Fact>
    Public Sub NewRegionsAreAddedOneAfterAnother()
        Dim User As DalviTra.User = Admin()
        Dim Listed As List(Of String) = Nothing
        Dim Run As New Screens()
        ' Only the first Add prompt is answered Yes; the second finds the queue empty and is
        ' closed, so both prompts appear in Dialogs.
        Run.Answers.Enqueue("Yes")
        Run.Drivers("frmRegions") = Sub(Window)
                                        ChooseCountry(Window, "KE")
                                        ModalDialogs.Press(Window, "cmdNew")
                                        Listed = Column(Window, "dgRegions", "Region")
                                        Window.Close()
                                    End Sub
        Run.Drivers("frmRegionDetails") = Sub(Details)
                                              ModalDialogs.Type(Details, "txtRegion", "Nakuru")
                                              ModalDialogs.Press(Details, "cmdSave")
                                              ModalDialogs.Type(Details, "txtRegion", "Kericho")
                                              ModalDialogs.Press(Details, "cmdSave")
                                          End Sub
        Run.Run(Sub() Call New Country_and_Region_Maintenance.frmRegions().ShowDialog(User))

        Dim Added As String = Text("Add_Region_Caption") & " | " & Text("Add_Region_Body")
        Assert.Equal({Added, Added}, Run.Dialogs)
        ' Alphabetical again: Kericho comes first although Nakuru was added first.
        Assert.Equal({"Kericho", "Nakuru"}, Listed)
        Assert.Equal(2, DalviTra.Region.List(CountryID("KE"), True).Rows.Count)
    End Sub

    <Fact>
    Public Sub EditingARegionRenamesIt()
        Dim User As DalviTra.User = Admin()
        Dim Kent As DalviTra.Region = NewRegion("GB", "Kent")
        Dim Shown As String = Nothing, Listed As List(Of String) = Nothing
        Dim Run As New Screens()
        Run.Drivers("frmRegions") = Sub(Window)
                                        ChooseCountry(Window, "GB")
                                        Pick(Window, "dgRegions", "Region", "Kent")
                                        ModalDialogs.Press(Window, "cmdEdit")
                                        Listed = Column(Window, "dgRegions", "Region")
                                        Window.Close()
                                    End Sub
        Run.Drivers("frmRegionDetails") = Sub(Details)
                                              ' The label shows the name of the chosen country,
                                              ' next to the region's current name.
                                              Shown = Details.Controls.Find("lblCountry", True).Single().Text & "|" & Details.Controls.Find("txtRegion", True).Single().Text
                                              ModalDialogs.Type(Details, "txtRegion", "Kent and Medway")
                                              ModalDialogs.Press(Details, "cmdSave")
                                          End Sub
        Run.Run(Sub() Call New Country_and_Region_Maintenance.frmRegions().ShowDialog(User))

        ' Exactly one dialog: the confirmation of the update.
        Assert.Equal({Text("REgion_Updated_Caption") & " | " & Text("Region_Updated_Body")}, Run.Dialogs)
        Assert.Equal("United Kingdom|Kent", Shown)
        Assert.Equal({"Kent and Medway"}, Listed)
        Assert.Equal("Kent and Medway", New DalviTra.Region(Kent.ID).Name)
    End Sub

    <Fact>
    Public Sub DeletingARegionDisablesIt()
        Dim User As DalviTra.User = Admin()
        Dim Cork As DalviTra.Region = NewRegion("IE", "Cork")
        Dim Run As New Screens()
        ' Answers the delete confirmation; the notice that follows finds the queue empty and is
        ' closed.
        Run.Answers.Enqueue("Yes")
        Run.Drivers("frmRegions") = Sub(Window)
                                        ChooseCountry(Window, "IE")
                                        Pick(Window, "dgRegions", "Region", "Cork")
                                        ModalDialogs.Press(Window, "cmdDelete")
                                        Window.Close()
                                    End Sub
        Run.Run(Sub() Call New Country_and_Region_Maintenance.frmRegions().ShowDialog(User))

        Assert.Equal({Text("Delete_Region_Caption") & " | " & Text("Delete_Region_Body"),
                      Text("Region_County_Disabled_Caption") & " | " & Text("Region_County_Disabled_Body")}, Run.Dialogs)
        ' Deleting keeps the region but disables it, so it can still be loaded by ID.
        Assert.False(New DalviTra.Region(Cork.ID).Enabled)
        Assert.Equal(0, DalviTra.Region.List(CountryID("IE"), True).Rows.Count)
    End Sub

    <Fact>
    Public Sub ARegionNameIsHeldOncePerCountry()
        Dim User As DalviTra.User = Admin()
        NewRegion("MA", "Souss-Massa")
        Dim Run As New Screens()
        Run.Drivers("frmRegions") = Sub(Window)
                                        ChooseCountry(Window, "MA")
                                        ModalDialogs.Press(Window, "cmdNew")
                                        Window.Close()
                                    End Sub
        Run.Drivers("frmRegionDetails") = Sub(Details)
                                              ModalDialogs.Type(Details, "txtRegion", "Souss-Massa")
                                              ' The duplicate is refused with a message; cmdCancel
                                              ' then closes the details form so the region screen
                                              ' can go on.
                                              ModalDialogs.Press(Details, "cmdSave")
                                              ModalDialogs.Press(Details, "cmdCancel")
                                          End Sub
        Run.Run(Sub() Call New Country_and_Region_Maintenance.frmRegions().ShowDialog(User))

        Assert.Single(Run.Dialogs)
        ' Matched by Contains against literal text: the recorded entry also holds the box's
        ' caption.
        Assert.Contains("This region already exists, please check the inactive region list.", Run.Dialogs(0))
        ' Only the region made earlier exists for Morocco; the refused save added nothing.
        Assert.Equal(1, DalviTra.Region.List(CountryID("MA"), False).Rows.Count)
    End Sub

    <Fact>
    Public Sub ScreensRefuseAUserWithoutTheAdminOrPurchaseRole()
        ' Called only for its database connection.
        Admin()
        ' The country screen's user, set earlier, is no pass for the region screen.
        Country_and_Region_Maintenance.frmCountries.CurrentUser = Admin()
        Dim Clerk As New DalviTra.User With {.Username = "Country.Clerk"}
        Dim Refused As String = Text("Security_Check_Caption") & " | " & Text("Security_Check_Body")
        ' Opened as the start's menu opens them (Show): the screen warns and closes itself.
        Dim Run As New Screens()
        ' Nothing drivers keep the screens themselves out of Dialogs, so only their warnings are
        ' recorded.
        Run.Drivers("frmRegions") = Nothing
        Run.Drivers("frmCountries") = Nothing
        Run.Run(Sub() Call New Country_and_Region_Maintenance.frmRegions().Show(Clerk))
        Run.Run(Sub() Call New Country_and_Region_Maintenance.frmCountries().Show(Clerk))

        ' One refusal from each screen, in the order they were opened, since both runs share the
        ' same Dialogs.
        Assert.Equal({Refused, Refused}, Run.Dialogs)
    End Sub

    <Fact>
    Public Sub ScreensRefuseToOpenWithoutAUser()
        Admin()
        Dim Startup As String = Text("Security_Startup_Caption") & " | " & Text("Security_Startup_Body")
        Dim Run As New Screens()
        Run.Drivers("frmRegions") = Nothing
        Run.Drivers("frmCountries") = Nothing
        ' The cast picks the Show overload that takes a user; a bare Nothing would be ambiguous
        ' with Form.Show(owner).
        Run.Run(Sub() Call New Country_and_Region_Maintenance.frmRegions().Show(CType(Nothing, DalviTra.User)))
        Run.Run(Sub() Call New Country_and_Region_Maintenance.frmCountries().Show(CType(Nothing, DalviTra.User)))

        Assert.Equal({Startup, Startup}, Run.Dialogs)
    End Sub
End Class
