''' <summary>Jobs of 022_SiteMaintenance: the site list, a new or edited site and a deleted one, through its forms.</summary>
Public Class SiteMaintenanceTests

    ''' <summary>
    ''' Reads a string from the Site_Maintenance.Strings resources in the assembly that holds
    ''' frmSites, so the expected messages follow the screen's own wording rather than copies of it.
    ''' </summary>
    Private Shared Function Text(Name As String) As String
        Return New Resources.ResourceManager("Site_Maintenance.Strings", GetType(Site_Maintenance.frmSites).Assembly).GetString(Name)
    End Function

    Private Shared Function Admin() As DalviTra.User
        ' The connection is made before the user is built, because tests that begin with Admin or
        ' SavedSite make no other call to TestDatabase.Connect; the two tests that use no Admin
        ' call it themselves.
        TestDatabase.Connect()
        Return New DalviTra.User(TestDatabase.AdminUsername)
    End Function

    ''' <summary>A site saved through the data layer, with a code and name no other test uses.</summary>
    Private Shared Function SavedSite(Name As String) As DalviTra.Site
        ' The code is 8 hex characters of a new GUID, and the name gets 6 more, so runs against
        ' the same database never collide and a search by this name matches only this site.
        Dim Site As New DalviTra.Site With {.Code = Guid.NewGuid.ToString("N").Substring(0, 8), .Name = Name & " " & Guid.NewGuid.ToString("N").Substring(0, 6), .LastModifiedBy = Admin().ID}
        Site.Save()
        Return Site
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

    Private Shared Function Grid(Sites As Form) As DataGridView
        ' Find with searchAllChildren True reaches the grid inside any container; Single fails the
        ' test if there is no grid of that name or more than one.
        Return DirectCast(Sites.Controls.Find("dgSites", True).Single(), DataGridView)
    End Function

    Private Shared Function ShownNames(Sites As Form) As List(Of String)
        ' The Name cell of each grid row, in the order shown, so a search's result can be compared
        ' as a whole list.
        Return Grid(Sites).Rows.Cast(Of DataGridViewRow).Select(Function(Row) CStr(Row.Cells("Name").Value)).ToList()
    End Function

    ''' <summary>Finds a site by its name with the search box, so that it is the grid's current row.</summary>
    Private Shared Sub Search(Sites As Form, Name As String)
        ModalDialogs.Type(Sites, "txtSearch", Name)
        ModalDialogs.Press(Sites, "cmdSearch")
    End Sub

    <Fact>
    Public Sub ListShowsTheSitesAndTheSearchFiltersThem()
        Dim First As DalviTra.Site = SavedSite("Northfield")
        Dim Second As DalviTra.Site = SavedSite("Southfield")
        ' Each variable gets its own new list. IDShown starts True, so the assertion passes only
        ' if the drive really read the ID column as hidden.
        Dim Listed, Found As New List(Of String)
        Dim IDShown As Boolean = True
        Dim Dialogs As New SiteDialogs()
        ' The drive runs from the message loop once the list is shown; closing Sites ends the
        ' Application.Run that ActionDialogs started, which is what lets Run return.
        Dialogs.Run(Admin(), Sub(Sites)
                                 Listed.AddRange(ShownNames(Sites))
                                 IDShown = Grid(Sites).Columns("ID").Visible
                                 Search(Sites, First.Name)
                                 Found.AddRange(ShownNames(Sites))
                                 Sites.Close()
                             End Sub)

        ' No window other than the list opened at any point.
        Assert.Empty(Dialogs.Dialogs)
        Assert.Contains(First.Name, Listed)
        Assert.Contains(Second.Name, Listed)
        Assert.False(IDShown)
        Assert.Equal({First.Name}, Found)
    End Sub

    <Fact>
    Public Sub NewSiteIsSavedAndListed()
        Dim User As DalviTra.User = Admin()
        Dim Code As String = Guid.NewGuid.ToString("N").Substring(0, 8)
        Dim Listed As New List(Of String)
        Dim Dialogs As New SiteDialogs()
        ' Queued before Run, so the first other window to appear, the details form opened by
        ' cmdNew, gets this action. Its description is recorded before the answer runs, so it
        ' shows the empty form.
        Dialogs.Answers.Enqueue(Sub(Details)
                                    ModalDialogs.Type(Details, "txtCode", Code)
                                    ModalDialogs.Type(Details, "txtName", "Site " & Code)
                                    ModalDialogs.Press(Details, "cmdSave")
                                End Sub)
        Dialogs.Run(User, Sub(Sites)
                              ModalDialogs.Press(Sites, "cmdNew")
                              Listed.AddRange(ShownNames(Sites))
                              Sites.Close()
                          End Sub)

        Assert.Single(Dialogs.Dialogs)
        ' The expected text is the caption followed by the visible labels and boxes in the order
        ' Describe walks them; the still-blank txtCode and txtName add nothing because empty texts
        ' are skipped.
        Assert.Equal("Site Details || Farming | Site_Maintenance | frmSite_Details | Name | Code | NEW SITE", Dialogs.Dialogs(0))
        Assert.Contains("Site " & Code, Listed)
        ' The new site is found by its unique code and reloaded through the data layer, to check
        ' its name and that LastModifiedBy is the user who opened the screen.
        Dim Saved As New DalviTra.Site(CType(Scalar("SELECT ID FROM tblSITE WHERE Code = @p0", Code), Guid))
        Assert.Equal("Site " & Code, Saved.Name)
        Assert.Equal(User.ID, Saved.LastModifiedBy)
    End Sub

    <Fact>
    Public Sub EditedSiteIsSaved()
        Dim Site As DalviTra.Site = SavedSite("Eastfield")
        Dim Listed As New List(Of String)
        Dim Dialogs As New SiteDialogs()
        Dialogs.Answers.Enqueue(Sub(Details)
                                    ModalDialogs.Type(Details, "txtName", "Renamed " & Site.Name)
                                    ModalDialogs.Press(Details, "cmdSave")
                                End Sub)
        Dialogs.Run(Admin(), Sub(Sites)
                                 ' The search makes this site the current row, so cmdEdit opens
                                 ' the details form for it and not for another site.
                                 Search(Sites, Site.Name)
                                 ModalDialogs.Press(Sites, "cmdEdit")
                                 Listed.AddRange(ShownNames(Sites))
                                 Sites.Close()
                             End Sub)

        Assert.Single(Dialogs.Dialogs)
        ' Contains, not Equal: the description holds the loaded name, code and name again among
        ' the form's other text.
        Assert.Contains(Site.Name & " | " & Site.Code & " | " & Site.Name, Dialogs.Dialogs(0))
        Assert.Contains("Renamed " & Site.Name, Listed)
        Dim Saved As New DalviTra.Site(Site.ID)
        Assert.Equal("Renamed " & Site.Name, Saved.Name)
        Assert.Equal(Site.Code, Saved.Code)
    End Sub

    <Fact>
    Public Sub DeletedSiteGoesOnlyWhenConfirmed()
        Dim Site As DalviTra.Site = SavedSite("Westfield")
        Dim Dialogs As New SiteDialogs()
        ' One answer for each confirmation, in order. Setting DialogResult on a modal window
        ' closes it with that result, so the first delete is refused and the second is accepted.
        Dialogs.Answers.Enqueue(Sub(Box) Box.DialogResult = DialogResult.No)
        Dialogs.Answers.Enqueue(Sub(Box) Box.DialogResult = DialogResult.Yes)
        Dim AfterNo, AfterYes As New List(Of String)
        Dialogs.Run(Admin(), Sub(Sites)
                                 Search(Sites, Site.Name)
                                 ModalDialogs.Press(Sites, "cmdDelete")
                                 AfterNo.AddRange(ShownNames(Sites))
                                 ' The site is searched again after the refused delete so that it
                                 ' is the current row for the second delete.
                                 Search(Sites, Site.Name)
                                 ModalDialogs.Press(Sites, "cmdDelete")
                                 AfterYes.AddRange(ShownNames(Sites))
                                 Sites.Close()
                             End Sub)

        Dim Question As String = Text("Delete_Site_Caption") & " | " & Text("Delete_Site_Body")
        Assert.Equal({Question, Question}, Dialogs.Dialogs)
        ' The list is still filtered by the search, so after No it holds exactly this site.
        Assert.Equal({Site.Name}, AfterNo)
        Assert.DoesNotContain(Site.Name, AfterYes)
        Assert.Equal(0L, CLng(Scalar("SELECT count(*) FROM tblSITE WHERE ID = @p0", Site.ID)))
    End Sub

    <Fact>
    Public Sub SiteWithoutANameIsNotSaved()
        Dim Code As String = Guid.NewGuid.ToString("N").Substring(0, 8)
        Dim StillOpen As Boolean
        Dim Dialogs As New SiteDialogs()
        ' Only the code is typed, so the name stays empty. Visible is read right after Save: if
        ' the form is still shown, the save was refused. The form is then closed so that Run can
        ' finish.
        Dialogs.Answers.Enqueue(Sub(Details)
                                    ModalDialogs.Type(Details, "txtCode", Code)
                                    ModalDialogs.Press(Details, "cmdSave")
                                    StillOpen = Details.Visible
                                    Details.Close()
                                End Sub)
        Dialogs.Run(Admin(), Sub(Sites)
                                 ModalDialogs.Press(Sites, "cmdNew")
                                 Sites.Close()
                             End Sub)

        ' Only the details form was recorded, so no message window appeared for the missing name.
        Assert.Single(Dialogs.Dialogs)
        Assert.True(StillOpen)
        Assert.Equal(0L, CLng(Scalar("SELECT count(*) FROM tblSITE WHERE Code = @p0", Code)))
    End Sub

    <Fact>
    Public Sub RepeatedCodeIsRefusedAndLogged()
        Dim User As DalviTra.User = Admin()
        Dim Site As DalviTra.Site = SavedSite("Hillfield")
        Dim StillOpen As Boolean
        Dim Dialogs As New SiteDialogs()
        Dialogs.Answers.Enqueue(Sub(Details)
                                    ModalDialogs.Type(Details, "txtCode", Site.Code)
                                    ModalDialogs.Type(Details, "txtName", "Another " & Site.Name)
                                    ModalDialogs.Press(Details, "cmdSave")
                                    StillOpen = Details.Visible
                                    Details.Close()
                                End Sub)
        Dialogs.Run(User, Sub(Sites)
                              ModalDialogs.Press(Sites, "cmdNew")
                              Sites.Close()
                          End Sub)

        ' Two windows were recorded: the details form, then the error message. The error's text
        ' starts with the failing method's path and its message.
        Assert.Equal(2, Dialogs.Dialogs.Count)
        Assert.StartsWith("Site_Maintenance.frmSite_Details.cmdSave_Click | This site already exists", Dialogs.Dialogs(1))
        Assert.True(StillOpen)
        Assert.Equal(1L, CLng(Scalar("SELECT count(*) FROM tblSITE WHERE Code = @p0", Site.Code)))
        ' The refusal is also written to tblLOGS_EXCEPTIONS under the ID of the user who tried to
        ' save.
        Assert.Equal(1L, CLng(Scalar("SELECT count(*) FROM tblLOGS_EXCEPTIONS WHERE ""user"" = @p0 AND Message LIKE 'This site already exists%'", User.ID)))
    End Sub

    <Fact>
    Public Sub UserWithoutAdminOrFarmingIsRefused()
        TestDatabase.Connect()
        Dim Username As String = "Sales." & Guid.NewGuid.ToString("N").Substring(0, 6)
        ' A user made directly in SQL with only the Sales role and a name of its own, so the role
        ' check has neither Admin nor Farming to accept.
        Dim ID As Guid = CType(Scalar("INSERT INTO tblUSERS (Username, Name) VALUES (@p0, 'Sales Clerk') RETURNING ID", Username), Guid)
        Scalar("INSERT INTO tblUSER_ROLES (""user"", Role) SELECT @p0, ID FROM tblROLES WHERE Role = 'Sales'", ID)
        Dim Dialogs As New SiteDialogs()
        ' The drive closes the screen only if it is still visible, since a refused screen may
        ' already have closed itself. The recorded security message is what is tested.
        Dialogs.Run(New DalviTra.User(Username), Sub(Sites) If Sites.Visible Then Sites.Close())

        Assert.Equal({Text("Security_Check_Caption") & " | " & Text("Security_Check_Body")}, Dialogs.Dialogs)
    End Sub

    <Fact>
    Public Sub ScreenWithoutAUserIsRefused()
        TestDatabase.Connect()
        Dim Dialogs As New SiteDialogs()
        ' With no user at all, the refusal is the startup check, not the role check.
        Dialogs.Run(Nothing, Sub(Sites) If Sites.Visible Then Sites.Close())

        Assert.Equal({Text("Security_Startup_Caption") & " | " & Text("Security_Startup_Body")}, Dialogs.Dialogs)
    End Sub
End Class

''' <summary>The shared driver (ActionDialogs), with the sites screen opened for a user as the start opens it (Show).</summary>
Friend Class SiteDialogs
    Inherits ActionDialogs

    Public Overloads Sub Run(User As DalviTra.User, Drive As Action(Of Form))
        ' This overload takes a user in place of ActionDialogs' open and show delegates. Modal
        ' False makes ActionDialogs run a message loop on the shown form, so the run lasts until
        ' the list closes.
        Run(Function() New Site_Maintenance.frmSites(), Sub(Window) DirectCast(Window, Site_Maintenance.frmSites).Show(User), Drive, Modal:=False)
    End Sub
End Class
