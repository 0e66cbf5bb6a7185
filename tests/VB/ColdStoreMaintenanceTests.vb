''' <summary>
''' Jobs of 041_ColdStoreMaintenance through its forms: the cold store list, a new, edited and deleted
''' store, and the racks of a store (shown only where the setting EnableStaplesBespoke is True).
''' </summary>
Public Class ColdStoreMaintenanceTests

    Private Shared Function Admin() As DalviTra.User
        TestDatabase.Connect()
        Return New DalviTra.User(TestDatabase.AdminUsername)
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

    ''' <summary>
    ''' Takes the first 8 of the 32 hex digits in a new GUID. Each test's codes and names are then
    ''' random, so the rows it seeds don't clash with rows from other tests or earlier runs. That
    ''' lets searches and counts by code or name match only this test's rows.
    ''' </summary>
    Private Shared Function Code() As String
        Return Guid.NewGuid.ToString("N").Substring(0, 8)
    End Function

    ''' <summary>Sets the customer switch that shows the site picker and the racks.</summary>
    Private Shared Sub StaplesBespoke(Enabled As Boolean)
        TestDatabase.Connect()
        ' Writes the setting row, or updates it if it already exists. Boolean.ToString stores the
        ' text "True" or "False". Each test sets it first because the forms read it to decide
        ' whether the site picker, the Site column and the Racks button are shown.
        Scalar("INSERT INTO tblSETTINGS (Setting, Value) VALUES ('EnableStaplesBespoke', @p0) ON CONFLICT (Setting) DO UPDATE SET Value = @p0", Enabled.ToString)
    End Sub

    ''' <summary>
    ''' Code() is called twice, so the stored code and the suffix on the name are different random
    ''' values. For example, "Chamber" becomes "Chamber" plus a space and 8 hex digits. A Sensor
    ''' that is left out is Nothing, which for a Guid is Guid.Empty.
    ''' </summary>
    Private Shared Function SavedStore(Name As String, Optional Enabled As Boolean = True, Optional Sensor As Guid = Nothing) As DalviTra.Coldstore
        Dim Store As New DalviTra.Coldstore With {.Code = Code(), .Name = Name & " " & Code(), .Enabled = Enabled, .Sensor = Sensor, .LastModifiedBy = Admin().ID}
        Store.Save()
        Return Store
    End Function

    Private Shared Function SavedSite() As DalviTra.Site
        Dim Site As New DalviTra.Site With {.Code = Code(), .Name = "Site " & Code(), .LastModifiedBy = Admin().ID}
        Site.Save()
        Return Site
    End Function

    Private Shared Function SavedSensor() As Guid
        ' Inserts a sensor row and returns the ID that the RETURNING clause yields. The tests use
        ' that ID to pick the sensor in the details form's combo box.
        Return CType(Scalar("INSERT INTO tblREMOTE_SENSOR (DeviceID, DeviceName) VALUES (@p0, @p1) RETURNING ID", Code(), "Probe " & Code()), Guid)
    End Function

    Private Shared Function SavedRack(Store As DalviTra.Coldstore, Number As Integer, Name As String) As DalviTra.Rack
        ' The sort order is set to the rack number, so a rack seeded as number 1 also sorts at 1.
        Dim Rack As New DalviTra.Rack With {.ColdStore = Store.ID, .RackNumber = Number, .RackName = Name, .SortOrder = Number, .LastModifiedBy = Admin().ID}
        Rack.Save()
        Return Rack
    End Function

    Private Shared Function Find(Of T As Control)(Window As Form, Name As String) As T
        ' Searches nested containers as well as the form's own controls. Single throws if the name
        ' matches no control or more than one, and DirectCast throws if the control is not of type
        ' T. A renamed or wrongly typed control therefore fails the test at this point.
        Return DirectCast(Window.Controls.Find(Name, True).Single(), T)
    End Function

    Private Shared Function Column(Window As Form, Grid As String, Name As String) As List(Of String)
        ' Reads the named cell of every grid row as text, in the grid's display order. The tests
        ' compare these lists with exact arrays, so both the row order and the row count matter.
        Return Find(Of DataGridView)(Window, Grid).Rows.Cast(Of DataGridViewRow).Select(Function(Row) CStr(Row.Cells(Name).Value)).ToList()
    End Function

    Private Shared Sub Search(Window As Form, Text As String)
        ' Types the text and then presses the search button. Typing alone is not relied on to
        ' refresh the grid.
        ModalDialogs.Type(Window, "txtSearch", Text)
        ModalDialogs.Press(Window, "cmdSearch")
    End Sub

    <Fact>
    Public Sub ListShowsTheActiveStoresOrAllAndTheSearchFiltersThem()
        StaplesBespoke(False)
        Dim Active As DalviTra.Coldstore = SavedStore("Chamber")
        Dim Inactive As DalviTra.Coldstore = SavedStore("Old Chamber", Enabled:=False)
        ' With As New in a multi-name Dim, each name gets its own new list. The lambda fills the
        ' lists while the form is open, and the asserts read them after Run returns.
        Dim Listed, All, Found As New List(Of String)
        Dim IDShown, SiteShown As Boolean
        Dim Dialogs As New ColdStoreDialogs()
        Dialogs.Run(Admin(), Sub(Stores)
                                 Listed.AddRange(Column(Stores, "dgColdStore", "Name"))
                                 IDShown = Find(Of DataGridView)(Stores, "dgColdStore").Columns("ID").Visible
                                 SiteShown = Find(Of DataGridView)(Stores, "dgColdStore").Columns("Site").Visible
                                 ' Unchecking the active-only box is expected to reload the grid
                                 ' with disabled stores too, which the assertion on All checks.
                                 Find(Of CheckBox)(Stores, "chkActive").Checked = False
                                 All.AddRange(Column(Stores, "dgColdStore", "Name"))
                                 Search(Stores, Active.Name)
                                 Found.AddRange(Column(Stores, "dgColdStore", "Name"))
                                 Stores.Close()
                             End Sub)

        ' No message box or other dialog should open while the list is only filtered.
        Assert.Empty(Dialogs.Dialogs)
        Assert.Contains(Active.Name, Listed)
        Assert.DoesNotContain(Inactive.Name, Listed)
        Assert.Contains(Inactive.Name, All)
        Assert.Equal({Active.Name}, Found)
        ' With the setting off, the grid must hide both the ID and Site columns.
        Assert.False(IDShown)
        Assert.False(SiteShown)
    End Sub

    <Fact>
    Public Sub NewStoreIsSavedWithItsSiteAndSensor()
        StaplesBespoke(True)
        Dim User As DalviTra.User = Admin()
        Dim Site As DalviTra.Site = SavedSite()
        Dim Sensor As Guid = SavedSensor()
        Dim NewCode As String = Code()
        Dim Listed, Sites As New List(Of String)
        Dim Dialogs As New ColdStoreDialogs()
        ' The queued answer runs when the details form opens from cmdNew. It fills every field,
        ' including the site, which is only shown when the setting is True.
        Dialogs.Answers.Enqueue(Sub(Details)
                                    ModalDialogs.Type(Details, "txtColdStoreCode", NewCode)
                                    ModalDialogs.Type(Details, "txtName", "Chamber " & NewCode)
                                    Find(Of CheckBox)(Details, "chkOrganic").Checked = True
                                    ' SelectedValue is set to the saved site's ID rather than its
                                    ' index, so the choice does not depend on how many other sites
                                    ' the list holds.
                                    Find(Of ComboBox)(Details, "cboSite").SelectedValue = Site.ID
                                    Find(Of ComboBox)(Details, "cboRemoteSensor").SelectedValue = Sensor
                                    ModalDialogs.Press(Details, "cmdSave")
                                End Sub)
        Dialogs.Run(User, Sub(Stores)
                              ModalDialogs.Press(Stores, "cmdNew")
                              ' The random new code is used as the search text, so the grid should
                              ' show only the store just saved.
                              Search(Stores, NewCode)
                              Listed.AddRange(Column(Stores, "dgColdStore", "Name"))
                              Sites.AddRange(Column(Stores, "dgColdStore", "Site"))
                              Stores.Close()
                          End Sub)

        Assert.Single(Dialogs.Dialogs)
        ' Dialogs(0) is the text recorded for the details form. It must name the form and screen
        ' path and end with the new-store mode marker.
        Assert.StartsWith("Cold Store Detail || Stock | Cold Store Maintenance | Cold Store Header Detail", Dialogs.Dialogs(0))
        Assert.EndsWith("NEW COLD STORE", Dialogs.Dialogs(0))
        Assert.Equal({"Chamber " & NewCode}, Listed)
        Assert.Equal({Site.Name}, Sites)
        ' Loads the store by its code, so this also checks that the typed code was saved as
        ' entered.
        Dim Saved As New DalviTra.Coldstore(NewCode)
        Assert.Equal("Chamber " & NewCode, Saved.Name)
        Assert.True(Saved.Enabled)
        Assert.True(Saved.Organic)
        Assert.Equal(Site.ID, Saved.Site)
        Assert.Equal(Sensor, Saved.Sensor)
        ' Reads LastModifiedBy straight from the table to check that the screen stamps the user it
        ' was shown for, not the admin used in the helpers.
        Assert.Equal(User.ID, CType(Scalar("SELECT LastModifiedBy FROM tblCOLDSTORE_HEADER WHERE ID = @p0", Saved.ID), Guid))
    End Sub

    <Fact>
    Public Sub EditedStoreIsSavedAndItsSensorCleared()
        StaplesBespoke(False)
        Dim Sensor As Guid = SavedSensor()
        ' The store is seeded with a sensor so that the edit form has a selected sensor to show
        ' and then clear.
        Dim Store As DalviTra.Coldstore = SavedStore("Chamber", Sensor:=Sensor)
        Dim ShownSensor As Object = Nothing
        Dim Listed As New List(Of String)
        Dim Dialogs As New ColdStoreDialogs()
        Dialogs.Answers.Enqueue(Sub(Details)
                                    ' The sensor is captured before anything changes, so
                                    ' ShownSensor is what the form loaded for the existing store.
                                    ShownSensor = Find(Of ComboBox)(Details, "cboRemoteSensor").SelectedValue
                                    ModalDialogs.Type(Details, "txtName", "Renamed " & Store.Name)
                                    ' Index 0 is the first item in the sensor list. The check on
                                    ' Saved.Sensor below expects saving this choice to store
                                    ' Guid.Empty.
                                    Find(Of ComboBox)(Details, "cboRemoteSensor").SelectedIndex = 0
                                    Find(Of CheckBox)(Details, "chkEnabled").Checked = False
                                    ModalDialogs.Press(Details, "cmdSave")
                                End Sub)
        Dialogs.Run(Admin(), Sub(Stores)
                                 Search(Stores, Store.Name)
                                 ' cmdEdit acts on the selected grid row, which after the search
                                 ' is the seeded store.
                                 ModalDialogs.Press(Stores, "cmdEdit")
                                 Listed.AddRange(Column(Stores, "dgColdStore", "Name"))
                                 Stores.Close()
                             End Sub)

        Assert.Single(Dialogs.Dialogs)
        ' The text recorded for the details form must show the loaded name and code in that order.
        Assert.Contains("Description | " & Store.Name & " | Cold Store Code | " & Store.Code, Dialogs.Dialogs(0))
        Assert.Equal(Sensor, ShownSensor)
        ' Listed is read after the edit form has closed, and the renamed name must not be in it.
        Assert.DoesNotContain("Renamed " & Store.Name, Listed)
        Dim Saved As New DalviTra.Coldstore(Store.ID)
        Assert.Equal("Renamed " & Store.Name, Saved.Name)
        Assert.Equal(Store.Code, Saved.Code)
        Assert.False(Saved.Enabled)
        ' Guid.Empty here shows that the sensor link was cleared, not left at its old value.
        Assert.Equal(Guid.Empty, Saved.Sensor)
    End Sub

    <Fact>
    Public Sub DeletedStoreGoesOnlyWhenConfirmed()
        StaplesBespoke(False)
        Dim Store As DalviTra.Coldstore = SavedStore("Chamber")
        Dim AfterNo, AfterYes As New List(Of String)
        Dim Dialogs As New ColdStoreDialogs()
        ' Answers are used in the order the boxes open. The first delete is answered No and the
        ' second Yes.
        Dialogs.Answers.Enqueue(Sub(Box) Box.DialogResult = DialogResult.No)
        Dialogs.Answers.Enqueue(Sub(Box) Box.DialogResult = DialogResult.Yes)
        Dialogs.Run(Admin(), Sub(Stores)
                                 Search(Stores, Store.Name)
                                 ModalDialogs.Press(Stores, "cmdDelete")
                                 AfterNo.AddRange(Column(Stores, "dgColdStore", "Name"))
                                 ModalDialogs.Press(Stores, "cmdDelete")
                                 ' Searches again after the confirmed delete so the grid is
                                 ' reloaded from the table before it is read.
                                 Search(Stores, Store.Name)
                                 AfterYes.AddRange(Column(Stores, "dgColdStore", "Name"))
                                 Stores.Close()
                             End Sub)

        ' Both confirm boxes are recorded with the same text, including its trailing space.
        Assert.Equal({"Confirm? | Delete Cold Store ", "Confirm? | Delete Cold Store "}, Dialogs.Dialogs)
        Assert.Equal({Store.Name}, AfterNo)
        Assert.Empty(AfterYes)
        Assert.Equal(0L, CLng(Scalar("SELECT count(*) FROM tblCOLDSTORE_HEADER WHERE ID = @p0", Store.ID)))
    End Sub

    <Fact>
    Public Sub StoreWithRacksIsInUseAndStays()
        StaplesBespoke(False)
        Dim Store As DalviTra.Coldstore = SavedStore("Chamber")
        ' The rack row refers to the store, and the asserts expect this to stop the delete.
        SavedRack(Store, 1, "Rack A")
        Dim Dialogs As New ColdStoreDialogs()
        Dialogs.Answers.Enqueue(Sub(Box) Box.DialogResult = DialogResult.Yes)
        Dialogs.Run(Admin(), Sub(Stores)
                                 Search(Stores, Store.Name)
                                 ModalDialogs.Press(Stores, "cmdDelete")
                                 Stores.Close()
                             End Sub)

        ' Two dialogs are expected: the confirm answered Yes, then the refusal message.
        Assert.Equal(2, Dialogs.Dialogs.Count)
        ' The refusal text starts with the form and handler name, then the message. The comparison
        ' is exact, so any change to the wording breaks it.
        Assert.StartsWith("Cold_Store_Maintenance.frmColdStore.cmdDelete_Click | Unable to delete this record because it is has been used", Dialogs.Dialogs(1))
        Assert.Equal(1L, CLng(Scalar("SELECT count(*) FROM tblCOLDSTORE_HEADER WHERE ID = @p0", Store.ID)))
    End Sub

    <Fact>
    Public Sub StoreWithoutANameIsNotSaved()
        StaplesBespoke(False)
        Dim NewCode As String = Code()
        Dim StillOpen, SiteShown, RacksShown As Boolean
        Dim Dialogs As New ColdStoreDialogs()
        Dialogs.Answers.Enqueue(Sub(Details)
                                    ' Visibility is read before anything is typed. With the
                                    ' setting off, both the site combo and the Racks button must
                                    ' be hidden.
                                    SiteShown = Find(Of ComboBox)(Details, "cboSite").Visible
                                    RacksShown = Find(Of Button)(Details, "cmdRacks").Visible
                                    ModalDialogs.Type(Details, "txtColdStoreCode", NewCode)
                                    ModalDialogs.Press(Details, "cmdSave")
                                    ' Visible still being True after Save means the save was
                                    ' refused and the form was not closed. The test then closes
                                    ' the form itself so that Run can finish.
                                    StillOpen = Details.Visible
                                    Details.Close()
                                End Sub)
        Dialogs.Run(Admin(), Sub(Stores)
                                 ModalDialogs.Press(Stores, "cmdNew")
                                 Stores.Close()
                             End Sub)

        ' Only the details form is recorded, so a missing name is refused without a message box.
        Assert.Single(Dialogs.Dialogs)
        Assert.True(StillOpen)
        Assert.False(SiteShown)
        Assert.False(RacksShown)
        Assert.Equal(0L, CLng(Scalar("SELECT count(*) FROM tblCOLDSTORE_HEADER WHERE Code = @p0", NewCode)))
    End Sub

    <Fact>
    Public Sub RepeatedCodeIsRefusedAndLogged()
        StaplesBespoke(False)
        Dim User As DalviTra.User = Admin()
        Dim Store As DalviTra.Coldstore = SavedStore("Chamber")
        Dim StillOpen As Boolean
        Dim Dialogs As New ColdStoreDialogs()
        Dialogs.Answers.Enqueue(Sub(Details)
                                    ' The new store reuses the seeded store's code but has a
                                    ' different name, so only the code clashes.
                                    ModalDialogs.Type(Details, "txtColdStoreCode", Store.Code)
                                    ModalDialogs.Type(Details, "txtName", "Another " & Store.Name)
                                    ModalDialogs.Press(Details, "cmdSave")
                                    StillOpen = Details.Visible
                                    Details.Close()
                                End Sub)
        Dialogs.Run(User, Sub(Stores)
                              ModalDialogs.Press(Stores, "cmdNew")
                              Stores.Close()
                          End Sub)

        Assert.Equal(2, Dialogs.Dialogs.Count)
        ' The refusal message points the user to the inactive list, since the existing code may
        ' belong to a disabled store.
        Assert.StartsWith("Cold_Store_Maintenance.frmCold_Store_Header_Detail.cmdSave_Click | This cold store already exists, please check the inactive cold store list.", Dialogs.Dialogs(1))
        Assert.True(StillOpen)
        Assert.Equal(1L, CLng(Scalar("SELECT count(*) FROM tblCOLDSTORE_HEADER WHERE Code = @p0", Store.Code)))
        ' Exactly one exception log row for this user must carry the refusal, so the refusal is
        ' logged as well as shown.
        Assert.Equal(1L, CLng(Scalar("SELECT count(*) FROM tblLOGS_EXCEPTIONS WHERE ""user"" = @p0 AND Message LIKE 'This cold store already exists%'", User.ID)))
    End Sub

    <Fact>
    Public Sub RacksButtonSavesANewStoreAndItsRacksAreAddedAndEdited()
        StaplesBespoke(True)
        Dim User As DalviTra.User = Admin()
        Dim NewCode As String = Code()
        Dim AfterNew, AfterEdit As New List(Of String)
        Dim Shown As String = Nothing
        Dim Dialogs As New ColdStoreDialogs()
        Dialogs.Answers.Enqueue(Sub(Details)
                                    ModalDialogs.Type(Details, "txtColdStoreCode", NewCode)
                                    ModalDialogs.Type(Details, "txtName", "Chamber " & NewCode)
                                    ' Pressing Racks on a store that has not been saved yet is
                                    ' expected to save it. The check on Store.Name below relies on
                                    ' that.
                                    ModalDialogs.Press(Details, "cmdRacks")
                                    Details.Close()
                                End Sub)
        ' The second answer drives the racks window opened from the details form. The third and
        ' fourth answers go to the rack forms opened by its cmdNew and cmdEdit, in that order.
        Dialogs.Answers.Enqueue(Sub(Racks)
                                    ModalDialogs.Press(Racks, "cmdNew")
                                    AfterNew.AddRange(Column(Racks, "dgRacks", "Rack Name"))
                                    ModalDialogs.Press(Racks, "cmdEdit")
                                    AfterEdit.AddRange(Column(Racks, "dgRacks", "Rack Name"))
                                    Racks.Close()
                                End Sub)
        Dialogs.Answers.Enqueue(Sub(Rack)
                                    ' NumericUpDown.Value is a Decimal. Setting 3 and 2 reads back
                                    ' as "3" and "2" in the joined text below.
                                    Find(Of NumericUpDown)(Rack, "numRackNumber").Value = 3
                                    ModalDialogs.Type(Rack, "txtRackName", "Rack A")
                                    Find(Of NumericUpDown)(Rack, "numSortOrder").Value = 2
                                    ModalDialogs.Press(Rack, "cmdSave")
                                End Sub)
        Dialogs.Answers.Enqueue(Sub(Rack)
                                    ' Joins the values the edit form loaded, so "3,Rack A,2"
                                    ' confirms that number, name and sort order all round-trip.
                                    Shown = String.Join(",", Find(Of NumericUpDown)(Rack, "numRackNumber").Value, Find(Of TextBox)(Rack, "txtRackName").Text, Find(Of NumericUpDown)(Rack, "numSortOrder").Value)
                                    ModalDialogs.Type(Rack, "txtRackName", "Rack B")
                                    ModalDialogs.Press(Rack, "cmdSave")
                                End Sub)
        Dialogs.Run(User, Sub(Stores)
                              ModalDialogs.Press(Stores, "cmdNew")
                              Stores.Close()
                          End Sub)

        ' Four dialogs are expected in this order: details, racks, new rack and edit rack.
        Assert.Equal(4, Dialogs.Dialogs.Count)
        Assert.StartsWith("Racks || Cold_Store_Maintenace | frmRacks", Dialogs.Dialogs(1))
        Assert.Contains("NEW RACK", Dialogs.Dialogs(2))
        Assert.Equal({"Rack A"}, AfterNew)
        Assert.Equal("3,Rack A,2", Shown)
        Assert.Equal({"Rack B"}, AfterEdit)
        Dim Store As New DalviTra.Coldstore(NewCode)
        Assert.Equal("Chamber " & NewCode, Store.Name)
        ' Looks up the only rack of the new store by its ColdStore link. Editing must have updated
        ' that row rather than added a second one.
        Dim Saved As New DalviTra.Rack(CType(Scalar("SELECT ID FROM tblRACK WHERE ColdStore = @p0", Store.ID), Guid))
        Assert.Equal(3, Saved.RackNumber)
        Assert.Equal("Rack B", Saved.RackName)
        Assert.Equal(2, Saved.SortOrder)
        ' The rack is stamped with the screen's user, who here is the same admin the test started
        ' with.
        Assert.Equal(User.ID, Saved.LastModifiedBy)
    End Sub

    <Fact>
    Public Sub DeletedRackGoesOnlyWhenConfirmed()
        StaplesBespoke(True)
        Dim Store As DalviTra.Coldstore = SavedStore("Chamber")
        SavedRack(Store, 1, "Rack A")
        Dim AfterNo, AfterYes As New List(Of String)
        Dim Dialogs As New ColdStoreDialogs()
        Dialogs.Answers.Enqueue(Sub(Details)
                                    ModalDialogs.Press(Details, "cmdRacks")
                                    Details.Close()
                                End Sub)
        Dialogs.Answers.Enqueue(Sub(Racks)
                                    ModalDialogs.Press(Racks, "cmdDelete")
                                    AfterNo.AddRange(Column(Racks, "dgRacks", "Rack Name"))
                                    ModalDialogs.Press(Racks, "cmdDelete")
                                    AfterYes.AddRange(Column(Racks, "dgRacks", "Rack Name"))
                                    Racks.Close()
                                End Sub)
        ' These two answers are queued after the racks window's answer because the confirm boxes
        ' open from inside that window.
        Dialogs.Answers.Enqueue(Sub(Box) Box.DialogResult = DialogResult.No)
        Dialogs.Answers.Enqueue(Sub(Box) Box.DialogResult = DialogResult.Yes)
        Dialogs.Run(Admin(), Sub(Stores)
                                 Search(Stores, Store.Name)
                                 ModalDialogs.Press(Stores, "cmdEdit")
                                 Stores.Close()
                             End Sub)

        ' Skip(2) drops the details and racks windows, leaving only the two confirm boxes.
        Assert.Equal({"Confirm? | Delete Rack? ", "Confirm? | Delete Rack? "}, Dialogs.Dialogs.Skip(2))
        Assert.Equal({"Rack A"}, AfterNo)
        Assert.Empty(AfterYes)
        Assert.Equal(0L, CLng(Scalar("SELECT count(*) FROM tblRACK WHERE ColdStore = @p0", Store.ID)))
    End Sub

    <Fact>
    Public Sub RackWithoutANameIsNotSaved()
        StaplesBespoke(True)
        Dim Store As DalviTra.Coldstore = SavedStore("Chamber")
        Dim StillOpen As Boolean
        Dim Dialogs As New ColdStoreDialogs()
        Dialogs.Answers.Enqueue(Sub(Details)
                                    ModalDialogs.Press(Details, "cmdRacks")
                                    Details.Close()
                                End Sub)
        Dialogs.Answers.Enqueue(Sub(Racks)
                                    ModalDialogs.Press(Racks, "cmdNew")
                                    Racks.Close()
                                End Sub)
        Dialogs.Answers.Enqueue(Sub(Rack)
                                    ' Save is pressed with nothing filled in, so the name stays
                                    ' empty.
                                    ModalDialogs.Press(Rack, "cmdSave")
                                    StillOpen = Rack.Visible
                                    Rack.Close()
                                End Sub)
        Dialogs.Run(Admin(), Sub(Stores)
                                 Search(Stores, Store.Name)
                                 ModalDialogs.Press(Stores, "cmdEdit")
                                 Stores.Close()
                             End Sub)

        ' Three dialogs are expected (details, racks, rack), so an empty rack name is refused
        ' without a message box.
        Assert.Equal(3, Dialogs.Dialogs.Count)
        Assert.True(StillOpen)
        Assert.Equal(0L, CLng(Scalar("SELECT count(*) FROM tblRACK WHERE ColdStore = @p0", Store.ID)))
    End Sub

    <Fact>
    Public Sub RepeatedRackNumberIsRefused()
        StaplesBespoke(True)
        Dim Store As DalviTra.Coldstore = SavedStore("Chamber")
        SavedRack(Store, 1, "Rack A")
        Dim StillOpen As Boolean
        Dim Dialogs As New ColdStoreDialogs()
        Dialogs.Answers.Enqueue(Sub(Details)
                                    ModalDialogs.Press(Details, "cmdRacks")
                                    Details.Close()
                                End Sub)
        Dialogs.Answers.Enqueue(Sub(Racks)
                                    ModalDialogs.Press(Racks, "cmdNew")
                                    Racks.Close()
                                End Sub)
        Dialogs.Answers.Enqueue(Sub(Rack)
                                    ' Only the name is typed, so the number stays at whatever the
                                    ' form starts with. For the refusal expected below, that
                                    ' starting number must clash with the seeded rack 1.
                                    ModalDialogs.Type(Rack, "txtRackName", "Rack Again")
                                    ModalDialogs.Press(Rack, "cmdSave")
                                    StillOpen = Rack.Visible
                                    Rack.Close()
                                End Sub)
        Dialogs.Run(Admin(), Sub(Stores)
                                 Search(Stores, Store.Name)
                                 ModalDialogs.Press(Stores, "cmdEdit")
                                 Stores.Close()
                             End Sub)

        Assert.Equal(4, Dialogs.Dialogs.Count)
        ' Dialogs(3) is the refusal shown over the rack form, after the details, racks and rack
        ' forms.
        Assert.StartsWith("Cold_Store_maintenance.frmRack_Details.cmdSave_Click | This rack already exists", Dialogs.Dialogs(3))
        Assert.True(StillOpen)
        ' string_agg joins the names of all racks of the store, so a single "Rack A" means no
        ' second rack was added.
        Assert.Equal({"Rack A"}, {CStr(Scalar("SELECT string_agg(RackName, ',') FROM tblRACK WHERE ColdStore = @p0", Store.ID))})
    End Sub

    <Fact>
    Public Sub ExportKeyAsksOnceAfterTheRacksAreReloaded()
        StaplesBespoke(True)
        Dim Store As DalviTra.Coldstore = SavedStore("Chamber")
        SavedRack(Store, 1, "Rack A")
        Dim Dialogs As New ColdStoreDialogs()
        Dialogs.Answers.Enqueue(Sub(Details)
                                    ModalDialogs.Press(Details, "cmdRacks")
                                    Details.Close()
                                End Sub)
        Dialogs.Answers.Enqueue(Sub(Racks)
                                    ModalDialogs.Press(Racks, "cmdEdit")
                                    Dim Grid As DataGridView = Find(Of DataGridView)(Racks, "dgRacks")
                                    ' OnKeyUp is Protected, so it is called through reflection to
                                    ' raise the key event on the grid. Alt is a modifier flag
                                    ' combined with the E key code into one value.
                                    GetType(Control).GetMethod("OnKeyUp", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(Grid, {New KeyEventArgs(Keys.Alt Or Keys.E)})
                                    Racks.Close()
                                End Sub)
        ' Saving the edited rack closes its form and reloads the racks grid before the key is
        ' raised.
        Dialogs.Answers.Enqueue(Sub(Rack) ModalDialogs.Press(Rack, "cmdSave"))
        Dialogs.Run(Admin(), Sub(Stores)
                                 Search(Stores, Store.Name)
                                 ModalDialogs.Press(Stores, "cmdEdit")
                                 Stores.Close()
                             End Sub)

        ' One Save As dialog after the details, racks and rack forms means the key asked only
        ' once, even though the grid was reloaded.
        Assert.Equal(4, Dialogs.Dialogs.Count)
        Assert.StartsWith("Save As", Dialogs.Dialogs(3))
    End Sub

    <Fact>
    Public Sub UserWithoutAdminOrStockIsRefused()
        TestDatabase.Connect()
        Dim Username As String = "Sales." & Code()
        ' Creates a new user with a random username and returns its ID for the role link.
        Dim ID As Guid = CType(Scalar("INSERT INTO tblUSERS (Username, Name) VALUES (@p0, 'Sales Clerk') RETURNING ID", Username), Guid)
        ' INSERT ... SELECT gives the user only the Sales role. If no such role exists, no row is
        ' inserted and the user has no roles at all.
        Scalar("INSERT INTO tblUSER_ROLES (""user"", Role) SELECT @p0, ID FROM tblROLES WHERE Role = 'Sales'", ID)
        Dim Dialogs As New ColdStoreDialogs()
        ' The form may refuse before it is shown, so it is closed only when it is visible.
        Dialogs.Run(New DalviTra.User(Username), Sub(Stores) If Stores.Visible Then Stores.Close())

        ' The expected message text comes from the same template value the screen reads, so the
        ' test does not depend on the wording.
        Assert.Equal({"Access Denied | " & DalviTra.Template.TemplateValue("Application_Access_Denied")}, Dialogs.Dialogs)
    End Sub

    <Fact>
    Public Sub ScreenWithoutAUserIsRefused()
        TestDatabase.Connect()
        Dim Dialogs As New ColdStoreDialogs()
        Dialogs.Run(Nothing, Sub(Stores) If Stores.Visible Then Stores.Close())

        ' Passing Nothing as the user must give the start-up message, not an access check.
        Assert.Equal({"Invalid start up | " & DalviTra.Template.TemplateValue("Application_Invalid_StartUp")}, Dialogs.Dialogs)
    End Sub
End Class

''' <summary>ActionDialogs opening frmColdStore for a user as the start does (Show).</summary>
Friend Class ColdStoreDialogs
    Inherits ActionDialogs

    Public Overloads Sub Run(User As DalviTra.User, Drive As Action(Of Form))
        ' The factory creates a new list form, and Show(User) opens it the same way the start
        ' does. Modal False means the form is shown without ShowDialog, and Drive then gets the
        ' form to work on.
        Run(Function() New Cold_Store_Maintenance.frmColdStore(), Sub(Window) DirectCast(Window, Cold_Store_Maintenance.frmColdStore).Show(User), Drive, Modal:=False)
    End Sub
End Class
