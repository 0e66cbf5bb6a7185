''' <summary>Jobs of 033_SupplierMaintenance, through its screens as the start opens them.</summary>
Public Class SupplierMaintenanceTests

    ''' <summary>
    ''' Runs a screen modally on its own UI thread and drives the dialogs it opens: a form named in
    ''' Drivers is driven once it shows; any other window is recorded in Dialogs (caption | text) and
    ''' answered with the next button text in Answers, or closed.
    ''' </summary>
    Private Class Screens
        ''' <summary>
        ''' Each entry is the window caption, then " | " and its message text when the window's type
        ''' has a non-public msgbox_text field. When the time limit closed a window, the entry is
        ''' "time limit: " and the form name instead. Tests compare the whole list, so both the
        ''' order and the number of dialogs matter.
        ''' </summary>
        Public ReadOnly Dialogs As New List(Of String)
        ''' <summary>
        ''' Keyed by Form.Name, not by type. Entries outlive a single Run call, so a driver set for
        ''' one run still applies to the next unless it is replaced. A lambda that reads a captured
        ''' local sees the value that local has when the lambda runs.
        ''' </summary>
        Public ReadOnly Drivers As New Dictionary(Of String, Action(Of Form))
        ''' <summary>
        ''' Answers are used strictly in order. Peek followed by Dequeue means an answer is used up
        ''' only by a dialog that has a button with that text. A dialog without such a button is
        ''' closed, and the answer waits for the next dialog.
        ''' </summary>
        Public ReadOnly Answers As New Queue(Of String)

        ''' <summary>
        ''' Blocks the calling test until show returns on the UI thread. The test reads what the
        ''' drivers captured only after this returns, and Join puts those writes before the reads.
        ''' </summary>
        Public Sub Run(show As Action)
            ' Written on the UI thread and read after Join. At most one exception is kept, because
            ' the catch ends the thread's work.
            Dim Failure As Exception = Nothing
            ' A separate thread is used so it can be set to a single-threaded apartment before it
            ' starts, which Windows Forms and its common dialogs require. The apartment of the
            ' test's own thread therefore does not matter.
            Dim UiThread As New System.Threading.Thread(
                Sub()
                    Try
                        ' Fresh for each run, so form instances driven in an earlier run don't
                        ' count here. Keeping a driven form in this set also stops it being
                        ' recorded as a dialog on later ticks while it stays open.
                        Dim Driven As New HashSet(Of Form)
                        ' The 60-second limit counts from the start of the whole run, not from
                        ' when each window appeared.
                        Dim Started As DateTime = DateTime.Now
                        ' A Windows Forms timer ticks through the message loop of the thread that
                        ' created it. It therefore fires inside the ShowDialog loop and inside any
                        ' nested modal loop a dialog starts. That lets a dialog opened while a
                        ' driver is still running be answered. Ticks arrive about every 100 ms.
                        Dim Answerer As New System.Windows.Forms.Timer With {.Interval = 100}
                        AddHandler Answerer.Tick,
                            Sub()
                                ' Takes a snapshot list, because closing a form during enumeration
                                ' would change Application.OpenForms under the loop.
                                For Each Open As Form In Application.OpenForms.Cast(Of Form).ToList()
                                    ' Forms that are created but not yet shown, or that are
                                    ' hidden, are left for a later tick.
                                    If Not Open.Visible Then Continue For
                                    ' Checked before the driver lookup, so after 60 seconds even a
                                    ' driven form is closed and logged. A hung test then fails on
                                    ' a non-empty Dialogs list instead of blocking forever.
                                    If (DateTime.Now - Started).TotalSeconds > 60 Then
                                        Dialogs.Add("time limit: " & Open.Name)
                                        Open.Close()
                                    ElseIf Drivers.ContainsKey(Open.Name) Then
                                        ' Driven from the message loop, so the timer goes on answering.
                                        If Driven.Add(Open) Then Open.BeginInvoke(Drivers(Open.Name), Open)
                                    ElseIf Not Driven.Contains(Open) Then
                                        ' Reflection looks only for a non-public instance field of
                                        ' exactly this name on the window's type. When there is
                                        ' none, only the caption goes into Dialogs.
                                        Dim MonoText = Open.GetType.GetField("msgbox_text", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
                                        Dialogs.Add(Open.Text & If(MonoText Is Nothing, "", " | " & CStr(MonoText.GetValue(Open))))
                                        Dim Answer As Button = Nothing
                                        ' Only buttons that are direct children of the window are
                                        ' searched. The ampersand is stripped so a mnemonic
                                        ' caption such as "&Yes" matches a queued "Yes".
                                        If Answers.Count > 0 Then Answer = Open.Controls.OfType(Of Button).FirstOrDefault(Function(b) b.Text.Replace("&", "") = Answers.Peek())
                                        If Answer IsNot Nothing Then
                                            Answers.Dequeue()
                                            ' PerformClick acts as a user's click on that button;
                                            ' the dialog is gone or hidden by the next tick.
                                            Answer.PerformClick()
                                        Else
                                            ' A dialog with no queued answer, or with none that
                                            ' matches, is dismissed with Close instead of a
                                            ' button.
                                            Open.Close()
                                        End If
                                    End If
                                Next
                            End Sub
                        ' Started before show because show does not return until the screen
                        ' closes. Started after it, no tick could reach the first window.
                        Answerer.Start()
                        ' With ShowDialog this call runs the modal loop the timer needs; with a
                        ' plain Show it returns at once.
                        show()
                        Answerer.Stop()
                    Catch ex As Exception
                        Failure = ex
                    End Try
                End Sub)
            UiThread.SetApartmentState(System.Threading.ApartmentState.STA)
            UiThread.Start()
            UiThread.Join()
            ' Only the message is copied into the new exception; the original remains reachable as
            ' InnerException.
            If Failure IsNot Nothing Then Throw New Exception(Failure.Message, Failure)
        End Sub
    End Class

    ''' <summary>
    ''' Reads expected captions and texts from the resource set the screens use: base name
    ''' "Supplier_Maintenance._String" in the assembly of frmSuppliers. The assertions therefore
    ''' follow the resources rather than fixed wording. ResourceManager.GetString returns Nothing
    ''' for a name it does not find.
    ''' </summary>
    Private Shared Function Text(Name As String) As String
        Return New Resources.ResourceManager("Supplier_Maintenance._String", GetType(Supplier_Maintenance.frmSuppliers).Assembly).GetString(Name)
    End Function

    ''' <summary>
    ''' Connects to the test database on every call, then loads the user by the admin user name.
    ''' </summary>
    Private Shared Function Admin() As DalviTra.User
        TestDatabase.Connect()
        Return New DalviTra.User(TestDatabase.AdminUsername)
    End Function

    ''' <summary>
    ''' Appends a space and the first 8 hex digits of a new GUID; for example, "AC" becomes
    ''' something like "AC 3f9a0c1e". Rows left by earlier runs then don't clash with the names and
    ''' codes that tests look up with Single.
    ''' </summary>
    Private Shared Function Unique(Prefix As String) As String
        Return Prefix & " " & Guid.NewGuid.ToString("N").Substring(0, 8)
    End Function

    ''' <summary>
    ''' Saves straight through DalviTra.Supplier, not through the screens, so a test starts from
    ''' known data. The address, city, contact and manifest email set here are the values the
    ''' editing test later expects on the details form and unchanged after saving.
    ''' </summary>
    Private Shared Function NewSupplier(Name As String, Optional Enabled As Boolean = True) As DalviTra.Supplier
        Dim Supplier As New DalviTra.Supplier With {.AccountCode = Unique("AC"), .Name = Name, .Enabled = Enabled,
            .AddressLine1 = "1 Field Lane", .City = "Wisbech", .MainContact = "Ann Grower", .ManifestEmail = "manifest@example.com",
            .Produce = True, .GangOnCost = 0, .LastModifiedBy = Admin().ID}
        Supplier.Save()
        Return Supplier
    End Function

    ''' <summary>A plain statement for rows no screen of this part enters (farms, settings).</summary>
    Private Shared Sub Sql(Statement As String, ParamArray Values() As Object)
        ' Values bind by position as @p0, @p1 and so on, to match the placeholders in the
        ' statement. Using closes the connection even when the statement fails.
        Using Connection As New SqlClient.SqlConnection(DalviTra.Database_Connection.ConnectionString), Command As New SqlClient.SqlCommand(Statement, Connection)
            For i As Integer = 0 To Values.Length - 1
                Command.Parameters.AddWithValue("@p" & i, Values(i))
            Next
            Connection.Open()
            Command.ExecuteNonQuery()
        End Using
    End Sub

    Private Shared Sub NewFarm(Supplier As DalviTra.Supplier, Enabled As Boolean)
        Sql("INSERT INTO tblFARM (Farm, Name, Enabled, Supplier) VALUES (@p0, @p1, @p2, @p3)", Unique("F"), Unique("Farm"), Enabled, Supplier.ID)
    End Sub

    Private Shared Function Grid(Window As Form, GridName As String) As DataGridView
        ' Find searches nested containers too. Single throws when the name matches no control or
        ' more than one, so a renamed grid fails the test at once.
        Return DirectCast(Window.Controls.Find(GridName, True).Single(), DataGridView)
    End Function

    Private Shared Function Column(Window As Form, GridName As String, ColumnName As String) As List(Of String)
        ' Returns the values in the grid's current row order, each converted with ToString.
        Return Grid(Window, GridName).Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(ColumnName).Value.ToString()).ToList()
    End Function

    ''' <summary>Makes the row whose column holds Value the current row, as a click on it does.</summary>
    Private Shared Sub Pick(Window As Form, GridName As String, ColumnName As String, Value As String)
        Dim View As DataGridView = Grid(Window, GridName)
        ' Single requires exactly one row with that value, which is why test data uses Unique
        ' names. Setting CurrentCell moves the current row and raises the grid's selection events,
        ' as a click would.
        View.CurrentCell = View.Rows.Cast(Of DataGridViewRow).Single(Function(r) r.Cells(ColumnName).Value.ToString() = Value).Cells(ColumnName)
    End Sub

    Private Shared Function Box(Of T As Control)(Window As Form, Name As String) As T
        ' DirectCast throws if the found control is not a T, so the type argument checks the kind
        ' of control as well as its name.
        Return DirectCast(Window.Controls.Find(Name, True).Single(), T)
    End Function

    ''' <summary>Opens the supplier list and, on it, the details of the named supplier.</summary>
    Private Shared Sub EditSupplier(Run As Screens, User As DalviTra.User, Name As String)
        ' Replaces any earlier list driver; the caller must set the frmSupplierDetails driver
        ' beforehand. Closing the list once Edit has been pressed ends ShowDialog and so ends the
        ' run.
        Run.Drivers("frmSuppliers") = Sub(Window)
                                          Pick(Window, "dgSuppliers", "Name", Name)
                                          ModalDialogs.Press(Window, "cmdEdit")
                                          Window.Close()
                                      End Sub
        Run.Run(Sub() Call New Supplier_Maintenance.frmSuppliers().ShowDialog(User))
    End Sub

    <Fact>
    Public Sub ListShowsActiveSuppliersOrAllAndSearchFindsOne()
        Dim User As DalviTra.User = Admin()
        Dim Active As String = Unique("Active Grower"), Dormant As String = Unique("Dormant Grower")
        NewSupplier(Active)
        ' Saved disabled, so it should be missing from the first list and appear once chkActive is
        ' cleared.
        NewSupplier(Dormant, False)
        Dim ActiveOnly As List(Of String) = Nothing, All As List(Of String) = Nothing, Found As List(Of String) = Nothing
        ' Starts True, so the assertion that the ID column is hidden can pass only if the driver
        ' actually ran and read the column.
        Dim IDShown As Boolean = True
        Dim Run As New Screens()
        Run.Drivers("frmSuppliers") = Sub(Window)
                                          ActiveOnly = Column(Window, "dgSuppliers", "Name")
                                          IDShown = Grid(Window, "dgSuppliers").Columns("ID").Visible
                                          ' Setting Checked in code raises CheckedChanged as a
                                          ' click does. The test expects the grid to be refilled
                                          ' with every supplier.
                                          Box(Of CheckBox)(Window, "chkActive").Checked = False
                                          All = Column(Window, "dgSuppliers", "Name")
                                          ModalDialogs.Type(Window, "txtSearch", Dormant)
                                          ModalDialogs.Press(Window, "cmdSearch")
                                          Found = Column(Window, "dgSuppliers", "Name")
                                          Window.Close()
                                      End Sub
        Run.Run(Sub() Call New Supplier_Maintenance.frmSuppliers().ShowDialog(User))

        Assert.Empty(Run.Dialogs)
        Assert.Contains(Active, ActiveOnly)
        Assert.DoesNotContain(Dormant, ActiveOnly)
        Assert.Contains(Active, All)
        Assert.Contains(Dormant, All)
        Assert.False(IDShown)
        ' Exactly one name is expected from the search, even while inactive suppliers are shown.
        Assert.Equal({Dormant}, Found)
    End Sub

    <Fact>
    Public Sub DeleteAsksFirstThenRemovesTheSupplier()
        Dim User As DalviTra.User = Admin()
        Dim Name As String = Unique("Leaving Grower")
        Dim Supplier As DalviTra.Supplier = NewSupplier(Name)
        Dim After As List(Of String) = Nothing
        Dim Run As New Screens()
        ' The only queued answer is for the delete confirmation; without it, that dialog would be
        ' closed unanswered.
        Run.Answers.Enqueue("Yes")
        Run.Drivers("frmSuppliers") = Sub(Window)
                                          Pick(Window, "dgSuppliers", "Name", Name)
                                          ModalDialogs.Press(Window, "cmdDelete")
                                          After = Column(Window, "dgSuppliers", "Name")
                                          Window.Close()
                                      End Sub
        Run.Run(Sub() Call New Supplier_Maintenance.frmSuppliers().ShowDialog(User))

        Assert.Equal({Text("Delete_Supplier_Caption") & " | " & Text("Delete_Supplier_Body")}, Run.Dialogs)
        Assert.DoesNotContain(Name, After)
        ' DataTable.Select filters the returned list by the supplier's ID; an empty result means
        ' the row is gone.
        Assert.Empty(DalviTra.Supplier.List(False).Select("ID = '" & Supplier.ID.ToString & "'"))
    End Sub

    <Fact>
    Public Sub SupplierWithFarmsIsNotDeleted()
        Dim User As DalviTra.User = Admin()
        Dim Name As String = Unique("Farming Grower")
        Dim Supplier As DalviTra.Supplier = NewSupplier(Name)
        NewFarm(Supplier, True)
        Dim Run As New Screens()
        ' Taken by the first dialog, the confirmation. The refusal that follows finds the queue
        ' empty and is closed.
        Run.Answers.Enqueue("Yes")
        Run.Drivers("frmSuppliers") = Sub(Window)
                                          Pick(Window, "dgSuppliers", "Name", Name)
                                          ModalDialogs.Press(Window, "cmdDelete")
                                          Window.Close()
                                      End Sub
        Run.Run(Sub() Call New Supplier_Maintenance.frmSuppliers().ShowDialog(User))

        ' The confirmation comes first and the refusal second, so index 1 is checked for the
        ' refusal text.
        Assert.Equal(2, Run.Dialogs.Count)
        Assert.Contains("Unable to delete this record because it is has been used", Run.Dialogs(1))
        Assert.Equal(Name, New DalviTra.Supplier(Supplier.ID).Name)
    End Sub

    <Fact>
    Public Sub RepackSupplierCannotBeEditedOrDeleted()
        Dim User As DalviTra.User = Admin()
        Dim Name As String = Unique("Repack")
        Dim Supplier As DalviTra.Supplier = NewSupplier(Name)
        ' Marks this supplier as the repack supplier through the settings table, which none of
        ' these screens writes.
        Sql("INSERT INTO tblSETTINGS (Setting, Value) VALUES ('RepackSupplier', @p0) ON CONFLICT (Setting) DO UPDATE SET Value = EXCLUDED.Value", Supplier.ID.ToString)
        Dim Refused As String = Text("Cannot_Modify_Repack_Supplier_Caption") & " | " & Text("Cannot_Modify_Repack_Supplier")
        Dim Run As New Screens()
        ' The single "Yes" is used by the first dialog that has a Yes button. Any refusal dialog
        ' without one is simply closed.
        Run.Answers.Enqueue("Yes")
        Run.Drivers("frmSuppliers") = Sub(Window)
                                          Pick(Window, "dgSuppliers", "Name", Name)
                                          ModalDialogs.Press(Window, "cmdEdit")
                                          ModalDialogs.Press(Window, "cmdDelete")
                                          Window.Close()
                                      End Sub
        Run.Run(Sub() Call New Supplier_Maintenance.frmSuppliers().ShowDialog(User))

        ' Three entries are expected in this order: edit refused outright, the delete
        ' confirmation, then delete refused after the Yes.
        Assert.Equal({Refused, Text("Delete_Supplier_Caption") & " | " & Text("Delete_Supplier_Body"), Refused}, Run.Dialogs)
        Assert.Equal(Name, New DalviTra.Supplier(Supplier.ID).Name)
    End Sub

    <Fact>
    Public Sub NewSupplierIsSavedWithItsDetails()
        Dim User As DalviTra.User = Admin()
        Dim Name As String = Unique("New Grower"), Code As String = Unique("NG")
        ' Reads the ID of the first country row with this ISO2 code; indexing with (0) throws if
        ' there is no such row.
        Dim UK As Guid = DalviTra.Country.List(False).Select("ISO2 = 'NL'")(0)("ID")
        ' A new region under the same country ID, so the value later set on cboRegion belongs to
        ' the country set on cboCountry.
        Dim Fens As New DalviTra.Region With {.Country = UK, .Name = Unique("Fens"), .Enabled = True}
        Fens.Save()
        Dim Listed As List(Of String) = Nothing
        Dim Run As New Screens()
        Run.Drivers("frmSuppliers") = Sub(Window)
                                          ModalDialogs.Press(Window, "cmdNew")
                                          ' Read after the press on cmdNew returns; by then the
                                          ' new name is expected to be in the grid.
                                          Listed = Column(Window, "dgSuppliers", "Name")
                                          Window.Close()
                                      End Sub
        Run.Drivers("frmSupplierDetails") = Sub(Details)
                                                ModalDialogs.Type(Details, "txtSupplierCode", Code)
                                                ModalDialogs.Type(Details, "txtName", Name)
                                                Box(Of CheckBox)(Details, "chkProduce").Checked = True
                                                Box(Of ComboBox)(Details, "cboCountry").SelectedValue = UK
                                                Box(Of ComboBox)(Details, "cboRegion").SelectedValue = Fens.ID
                                                Box(Of CheckBox)(Details, "chkGang").Checked = True
                                                Box(Of NumericUpDown)(Details, "numGangOnCost").Value = 12.5D
                                                ModalDialogs.Type(Details, "txtSupplierAccountingCode", "PL-100")
                                                ModalDialogs.Type(Details, "txtAddressLine1", "Low Farm")
                                                ModalDialogs.Type(Details, "txtPostcode", "PE13 1AA")
                                                ModalDialogs.Type(Details, "txtMainContactEmail", "grower@example.com")
                                                ModalDialogs.Type(Details, "txtManifestEmail", "loads@example.com")
                                                ModalDialogs.Press(Details, "cmdSave")
                                            End Sub
        Run.Run(Sub() Call New Supplier_Maintenance.frmSuppliers().ShowDialog(User))

        Assert.Empty(Run.Dialogs)
        Assert.Contains(Name, Listed)
        Dim Row As DataRow = DalviTra.Supplier.List(False).Select("Name = '" & Name & "'").Single()
        Dim Saved As New DalviTra.Supplier(CType(Row("ID"), Guid))
        Assert.Equal({Code, "PL-100", "Low Farm", "PE13 1AA", "grower@example.com", "loads@example.com"},
                     {Saved.AccountCode, Saved.AccountingCode, Saved.AddressLine1, Saved.PostCode, Saved.MainContactEmail, Saved.ManifestEmail})
        ' Haulier is never touched on the form and must come out False. Enabled is never set
        ' either, yet it must come out True.
        Assert.True(Saved.Enabled AndAlso Saved.Produce AndAlso Saved.Gang AndAlso Not Saved.Haulier)
        Assert.Equal(12.5D, Saved.GangOnCost)
        Assert.Equal(UK, Saved.ProduceCountry)
        Assert.Equal(Fens.ID, Saved.ProduceRegion)
    End Sub

    <Fact>
    Public Sub EditingShowsTheSupplierAndSavesOnlyWhatChanged()
        Dim User As DalviTra.User = Admin()
        Dim Name As String = Unique("Known Grower")
        Dim Supplier As DalviTra.Supplier = NewSupplier(Name)
        ' Gives the supplier a country and a region of that country, so the details form has a
        ' region to show.
        Supplier.ProduceCountry = DalviTra.Country.List(False).Select("ISO2 = 'IT'")(0)("ID")
        Dim Murcia As New DalviTra.Region With {.Country = Supplier.ProduceCountry, .Name = Unique("Murcia"), .Enabled = True}
        Murcia.Save()
        Supplier.ProduceRegion = Murcia.ID
        Supplier.Save()
        Dim Shown As String = Nothing
        Dim Run As New Screens()
        Run.Drivers("frmSupplierDetails") = Sub(Details)
                                                Shown = String.Join("|", {"lblSupplierName", "txtSupplierCode", "txtName", "txtAddressLine1", "txtCity", "txtMainContact", "txtManifestEmail"}.Select(Function(n) Details.Controls.Find(n, True).Single().Text)) &
                                                    "|" & Box(Of CheckBox)(Details, "chkProduce").Checked & "|" & Box(Of ComboBox)(Details, "cboRegion").SelectedValue.ToString
                                                ' Only the name changes. The checks below confirm
                                                ' every other field keeps the value NewSupplier
                                                ' saved.
                                                ModalDialogs.Type(Details, "txtName", Name & " Ltd")
                                                ModalDialogs.Press(Details, "cmdSave")
                                            End Sub
        EditSupplier(Run, User, Name)

        Assert.Empty(Run.Dialogs)
        Assert.Equal(String.Join("|", {Name, Supplier.AccountCode, Name, "1 Field Lane", "Wisbech", "Ann Grower", "manifest@example.com", "True", Murcia.ID.ToString}), Shown)
        Dim Saved As New DalviTra.Supplier(Supplier.ID)
        Assert.Equal({Name & " Ltd", Supplier.AccountCode, "1 Field Lane", "Wisbech", "Ann Grower", "manifest@example.com"},
                     {Saved.Name, Saved.AccountCode, Saved.AddressLine1, Saved.City, Saved.MainContact, Saved.ManifestEmail})
        Assert.True(Saved.Produce AndAlso Saved.Enabled)
        Assert.Equal({Supplier.ProduceCountry, Murcia.ID}, {Saved.ProduceCountry, Saved.ProduceRegion})
    End Sub

    <Fact>
    Public Sub DisablingOrEnablingASupplierDoesTheSameToItsFarms()
        Dim User As DalviTra.User = Admin()
        Dim Name As String = Unique("Seasonal Grower")
        Dim Supplier As DalviTra.Supplier = NewSupplier(Name)
        NewFarm(Supplier, True)
        NewFarm(Supplier, True)
        ' Captured by the details driver, which reads it each time it runs: False in the first run
        ' and True in the second.
        Dim Enabled As Boolean = False
        Dim Run As New Screens()
        Run.Drivers("frmSupplierDetails") = Sub(Details)
                                                Box(Of CheckBox)(Details, "chkEnabled").Checked = Enabled
                                                ModalDialogs.Press(Details, "cmdSave")
                                            End Sub
        EditSupplier(Run, User, Name)
        ' Read between the two runs; after disabling, both farms are expected to be disabled along
        ' with the supplier.
        Dim AfterDisabling As Boolean() = DalviTra.Farm.List(Supplier.ID).Rows.Cast(Of DataRow).Select(Function(r) CBool(r("Enabled"))).ToArray()
        Dim SupplierDisabled As Boolean = Not New DalviTra.Supplier(Supplier.ID).Enabled

        ' The details driver stays in place; only the captured Enabled changes.
        Enabled = True
        Run.Drivers("frmSuppliers") = Sub(Window)
                                          ' The supplier is now disabled, so the active-only list
                                          ' would not contain it, and Pick would throw without
                                          ' clearing this box first.
                                          Box(Of CheckBox)(Window, "chkActive").Checked = False
                                          Pick(Window, "dgSuppliers", "Name", Name)
                                          ModalDialogs.Press(Window, "cmdEdit")
                                          Window.Close()
                                      End Sub
        Run.Run(Sub() Call New Supplier_Maintenance.frmSuppliers().ShowDialog(User))

        Assert.Empty(Run.Dialogs)
        Assert.True(SupplierDisabled)
        Assert.Equal({False, False}, AfterDisabling)
        Assert.Equal({True, True}, DalviTra.Farm.List(Supplier.ID).Rows.Cast(Of DataRow).Select(Function(r) CBool(r("Enabled"))).ToArray())
        Assert.True(New DalviTra.Supplier(Supplier.ID).Enabled)
    End Sub

    <Fact>
    Public Sub SupplierWithoutNameOrCodeIsNotSaved()
        Dim User As DalviTra.User = Admin()
        Dim Code As String = Unique("NN")
        ' Records the details window's visibility after each save; True both times means neither
        ' save closed it.
        Dim StillOpen As New List(Of Boolean)
        Dim Run As New Screens()
        Run.Drivers("frmSuppliers") = Sub(Window)
                                          ModalDialogs.Press(Window, "cmdNew")
                                          Window.Close()
                                      End Sub
        Run.Drivers("frmSupplierDetails") = Sub(Details)
                                                ModalDialogs.Type(Details, "txtSupplierCode", Code)
                                                ModalDialogs.Press(Details, "cmdSave")
                                                StillOpen.Add(Details.Visible)
                                                ' Clears the code and supplies a name, so the second
                                                ' save tries the opposite case to the first.
                                                ModalDialogs.Type(Details, "txtSupplierCode", "")
                                                ModalDialogs.Type(Details, "txtName", Unique("No Code"))
                                                ModalDialogs.Press(Details, "cmdSave")
                                                StillOpen.Add(Details.Visible)
                                                ' Cancel leaves without saving. Dialogs must stay
                                                ' empty, so neither refused save may show a message
                                                ' box.
                                                ModalDialogs.Press(Details, "cmdCancel")
                                            End Sub
        Run.Run(Sub() Call New Supplier_Maintenance.frmSuppliers().ShowDialog(User))

        Assert.Empty(Run.Dialogs)
        Assert.Equal({True, True}, StillOpen)
        ' In a DataTable expression, "*" in LIKE matches any ending, so this catches the "No Code"
        ' name as well as the typed code.
        Assert.Empty(DalviTra.Supplier.List(False).Select("[Account Code] = '" & Code & "' OR Name LIKE 'No Code *'"))
    End Sub

    <Fact>
    Public Sub AccreditationsDoNotOpenForASupplierThatWasNotSaved()
        Dim User As DalviTra.User = Admin()
        Dim Opened As Boolean = False
        Dim Run As New Screens()
        Run.Drivers("frmSuppliers") = Sub(Window)
                                          ModalDialogs.Press(Window, "cmdNew")
                                          Window.Close()
                                      End Sub
        Run.Drivers("frmSupplierDetails") = Sub(Details)
                                                ModalDialogs.Type(Details, "txtSupplierCode", Unique("NA"))
                                                ModalDialogs.Press(Details, "cmdAccreditations")
                                                ModalDialogs.Press(Details, "cmdCancel")
                                            End Sub
        ' Registered only to detect whether the accreditations window ever shows for this unsaved
        ' supplier.
        Run.Drivers("frmAccreditations") = Sub(List)
                                               Opened = True
                                               List.Close()
                                           End Sub
        Run.Run(Sub() Call New Supplier_Maintenance.frmSuppliers().ShowDialog(User))

        Assert.Empty(Run.Dialogs)
        Assert.False(Opened)
    End Sub

    <Fact>
    Public Sub ASecondSupplierWithTheSameCodeIsRefused()
        Dim User As DalviTra.User = Admin()
        Dim First As DalviTra.Supplier = NewSupplier(Unique("First Grower"))
        Dim Copy As String = Unique("Copy Grower")
        Dim Run As New Screens()
        Run.Drivers("frmSuppliers") = Sub(Window)
                                          ModalDialogs.Press(Window, "cmdNew")
                                          Window.Close()
                                      End Sub
        Run.Drivers("frmSupplierDetails") = Sub(Details)
                                                ModalDialogs.Type(Details, "txtSupplierCode", First.AccountCode)
                                                ModalDialogs.Type(Details, "txtName", Copy)
                                                ModalDialogs.Press(Details, "cmdSave")
                                                ModalDialogs.Press(Details, "cmdCancel")
                                            End Sub
        Run.Run(Sub() Call New Supplier_Maintenance.frmSuppliers().ShowDialog(User))

        ' One message is expected: the duplicate refusal, which is left unanswered and closed.
        ' After that, no row with the copy's name may exist.
        Assert.Single(Run.Dialogs)
        Assert.Contains("This supplier already exists, please check the inactive supplier list.", Run.Dialogs(0))
        Assert.Empty(DalviTra.Supplier.List(False).Select("Name = '" & Copy & "'"))
    End Sub

    <Fact>
    Public Sub HomeGrownSupplierIsSavedAndItsFieldsOpen()
        Dim User As DalviTra.User = Admin()
        Dim Name As String = Unique("Own Farm")
        Dim Supplier As DalviTra.Supplier = NewSupplier(Name)
        Dim FieldsButton As New List(Of Boolean)
        Dim FieldsOpened As Boolean = False
        Dim Run As New Screens()
        Run.Drivers("frmSupplierDetails") = Sub(Details)
                                                ' Visibility is read before and after checking
                                                ' chkHomeGrown; the expectation is hidden first,
                                                ' then shown.
                                                FieldsButton.Add(Box(Of Button)(Details, "cmdFields").Visible)
                                                Box(Of CheckBox)(Details, "chkHomeGrown").Checked = True
                                                FieldsButton.Add(Box(Of Button)(Details, "cmdFields").Visible)
                                                ModalDialogs.Press(Details, "cmdFields")
                                                ModalDialogs.Press(Details, "cmdCancel")
                                            End Sub
        Run.Drivers("frmFields") = Sub(Fields)
                                       FieldsOpened = True
                                       Fields.Close()
                                   End Sub
        EditSupplier(Run, User, Name)

        Assert.Empty(Run.Dialogs)
        Assert.Equal({False, True}, FieldsButton)
        Assert.True(FieldsOpened)
        ' The details window was left with Cancel, yet the home-grown flag is expected to be
        ' stored.
        Assert.True(New DalviTra.Supplier(Supplier.ID).HomeGrown)
    End Sub

    ''' <summary>Opens the named supplier's accreditations from its details, as the user does.</summary>
    Private Shared Sub OpenAccreditations(Run As Screens, User As DalviTra.User, Name As String, Drive As Action(Of Form))
        ' Accreditations is pressed before Cancel, so the accreditations window has been driven
        ' and closed before the details are left unsaved.
        Run.Drivers("frmSupplierDetails") = Sub(Details)
                                                ModalDialogs.Press(Details, "cmdAccreditations")
                                                ModalDialogs.Press(Details, "cmdCancel")
                                            End Sub
        Run.Drivers("frmAccreditations") = Sub(List)
                                               ' Drive works while the list is open; closing the
                                               ' list afterwards lets the details driver go on.
                                               Drive(List)
                                               List.Close()
                                           End Sub
        EditSupplier(Run, User, Name)
    End Sub

    <Fact>
    Public Sub AccreditationsAreAddedAndEditedForTheSupplier()
        Dim User As DalviTra.User = Admin()
        Dim Name As String = Unique("Certified Grower")
        Dim Supplier As DalviTra.Supplier = NewSupplier(Name)
        Dim Title As String = Nothing, Added As List(Of String) = Nothing, Edited As List(Of String) = Nothing
        Dim Run As New Screens()
        ' Counts detail windows: the first is the one New opens, the second the one Edit opens.
        Dim Detail As Integer = 0
        Run.Drivers("frmAccreditation_Detail") = Sub(Window)
                                                     Detail += 1
                                                     If Detail = 1 Then
                                                         ModalDialogs.Type(Window, "txtName", "Red Tractor")
                                                         Box(Of DateTimePicker)(Window, "dtpStartDate").Value = New Date(2024, 3, 1)
                                                         Box(Of DateTimePicker)(Window, "dtpEndDate").Value = New Date(2025, 2, 28)
                                                     Else
                                                         ' Appends to whatever name the edit window shows, so
                                                         ' the result also checks that Edit loaded the saved
                                                         ' name.
                                                         ModalDialogs.Type(Window, "txtName", Window.Controls.Find("txtName", True).Single().Text & " Fresh Produce")
                                                         Box(Of CheckBox)(Window, "chkActive").Checked = False
                                                     End If
                                                     ModalDialogs.Press(Window, "cmdSave")
                                                 End Sub
        OpenAccreditations(Run, User, Name,
                           Sub(List)
                               ' Expected to read the supplier's name followed by "
                               ' Accreditations".
                               Title = List.Controls.Find("lblTitle", True).Single().Text
                               ModalDialogs.Press(List, "cmdNew")
                               Added = Column(List, "dgAccreditations", "Name")
                               ' No row is picked; the current row is the only accreditation, the
                               ' one just added.
                               ModalDialogs.Press(List, "cmdEdit")
                               Edited = Column(List, "dgAccreditations", "Name")
                           End Sub)

        Assert.Empty(Run.Dialogs)
        Assert.Equal(Name & " Accreditations", Title)
        Assert.Equal({"Red Tractor"}, Added)
        Assert.Equal({"Red Tractor Fresh Produce"}, Edited)
        ' Single shows that editing changed the existing accreditation rather than adding a second
        ' one.
        Dim Row As DataRow = DalviTra.Accreditation.List(Supplier.ID, Nothing).Rows.Cast(Of DataRow).Single()
        Dim Saved As New DalviTra.Accreditation(CType(Row("ID"), Guid), True)
        Assert.Equal(Supplier.ID, Saved.Supplier)
        Assert.Equal(New Date(2024, 3, 1), Saved.StartDate)
        Assert.Equal(New Date(2025, 2, 28), Saved.EndDate)
        Assert.False(Saved.Active)
        Assert.Equal(User.ID, Saved.LastModifiedBy)
    End Sub

    <Fact>
    Public Sub AccreditationLogoIsShrunkOnSaveAndItsCertificateIsWrittenToView()
        Dim User As DalviTra.User = Admin()
        Dim Name As String = Unique("Logo Grower")
        Dim Supplier As DalviTra.Supplier = NewSupplier(Name)
        Dim Logo As New IO.MemoryStream()
        ' A 1000×400 PNG. After a save through the screen, the test expects 500×200: the same 5:2
        ' shape at half size.
        Using Picture As New Bitmap(1000, 400)
            Picture.Save(Logo, Imaging.ImageFormat.Png)
        End Using
        ' Spaces in the unique name become hyphens, as in "certificate-3f9a0c1e.txt", and the file
        ' is expected under this name in the temp folder.
        Dim CertificateName As String = Unique("certificate").Replace(" ", "-") & ".txt"
        Dim Certificate As Byte() = System.Text.Encoding.ASCII.GetBytes("Certificate of accreditation")
        Dim Accreditation As New DalviTra.Accreditation With {.Supplier = Supplier.ID, .Name = "GlobalG.A.P.", .Active = True,
            .StartDate = Today, .EndDate = Today.AddYears(1), .LastModifiedBy = User.ID, .Logo = Logo.ToArray(),
            .Certificate = Certificate, .CertificateFileName = CertificateName}
        Accreditation.Save()
        Dim Written As String = IO.Path.Combine(IO.Path.GetTempPath(), CertificateName)
        Dim Run As New Screens()
        Run.Drivers("frmAccreditation_Detail") = Sub(Window)
                                                     Box(Of TabControl)(Window, "TabControl1").SelectedTab = Box(Of TabPage)(Window, "tabLogo")
                                                     ' Expected to write the stored certificate bytes to
                                                     ' the temp folder under CertificateFileName.
                                                     ModalDialogs.Press(Window, "cmdViewCertificate")
                                                     ModalDialogs.Press(Window, "cmdSave")
                                                 End Sub
        OpenAccreditations(Run, User, Name, Sub(List) ModalDialogs.Press(List, "cmdEdit"))

        ' Compared byte for byte, then deleted so later runs start without the file.
        Assert.Equal(Certificate, IO.File.ReadAllBytes(Written))
        IO.File.Delete(Written)
        Dim Saved As New DalviTra.Accreditation(Accreditation.ID, True)
        Using Shrunk As Image = Image.FromStream(New IO.MemoryStream(Saved.Logo))
            Assert.Equal(New Size(500, 200), Shrunk.Size)
        End Using
        Assert.Equal(Certificate, Saved.Certificate)
        Assert.Equal(CertificateName, Saved.CertificateFileName)
    End Sub

    <Fact>
    Public Sub ASupplierWhoseAccreditationIsInDatePasses()
        Dim Supplier As DalviTra.Supplier = NewSupplier(Unique("Accredited Grower"))
        ' Active, started a year ago and ending a year from now, so today falls inside its dates.
        Call New DalviTra.Accreditation With {.Supplier = Supplier.ID, .Name = "GlobalG.A.P.", .Active = True, .StartDate = Today.AddYears(-1),
            .EndDate = Today.AddYears(1), .LastModifiedBy = Admin().ID}.Save()

        Assert.Equal("PASS", New DalviTra.Supplier(Supplier.ID).EvaluateAccreditations())
    End Sub

    <Fact>
    Public Sub AccreditationIsDeletedFromTheList()
        Dim User As DalviTra.User = Admin()
        Dim Name As String = Unique("Lapsed Grower")
        Dim Supplier As DalviTra.Supplier = NewSupplier(Name)
        For Each Scheme As String In {"LEAF Marque", "Organic"}
            Call New DalviTra.Accreditation With {.Supplier = Supplier.ID, .Name = Scheme, .Active = True, .StartDate = Today,
                .EndDate = Today.AddYears(1), .LastModifiedBy = User.ID}.Save()
        Next
        Dim After As List(Of String) = Nothing
        Dim Run As New Screens()
        OpenAccreditations(Run, User, Name,
                           Sub(List)
                               ' Only Organic is removed. LEAF Marque must remain in both the grid
                               ' and the database, and no confirmation may appear.
                               Pick(List, "dgAccreditations", "Name", "Organic")
                               ModalDialogs.Press(List, "cmdDelete")
                               After = Column(List, "dgAccreditations", "Name")
                           End Sub)

        Assert.Empty(Run.Dialogs)
        Assert.Equal({"LEAF Marque"}, After)
        Assert.Equal({"LEAF Marque"}, DalviTra.Accreditation.List(Supplier.ID, Nothing).Rows.Cast(Of DataRow).Select(Function(r) r("Name").ToString()))
    End Sub

    <Fact>
    Public Sub ListRefusesAUserWithoutTheAdminOrPurchaseRoleOrNoUser()
        ' Called only to connect to the test database.
        Admin()
        ' Built with a user name only, without loading anything; the test expects this user to be
        ' refused.
        Dim Clerk As New DalviTra.User With {.Username = "Supplier.Clerk"}
        ' Keeps every list it creates so the test can check afterwards that each one was disposed.
        Dim Screen As New List(Of Supplier_Maintenance.frmSuppliers)
        Dim Run As New Screens()
        ' Left to close itself.
        Run.Drivers("frmSuppliers") = Sub(Window)
                                      End Sub
        ' The clerk run is expected to give the security-check message and the Nothing run the
        ' startup message, in that order.
        For Each User As DalviTra.User In {Clerk, Nothing}
            Run.Run(Sub()
                        Screen.Add(New Supplier_Maintenance.frmSuppliers())
                        ' Show starts no modal loop of its own, so the run ends when Show returns.
                        ' By then the window is expected to be closed and disposed.
                        Screen.Last.Show(User)
                    End Sub)
        Next

        Assert.Equal({Text("Security_Check_Caption") & " | " & Text("Security_Check_Body"),
                      Text("Security_Startup_Caption") & " | " & Text("Security_Startup_Body")}, Run.Dialogs)
        Assert.Equal(2, Screen.Count)
        Assert.True(Screen.All(Function(Window) Window.IsDisposed))
    End Sub
End Class
