' Drives the plot maintenance forms end to end on a real database. NewFarm seeds a supplier with
' two fields, a product group and a variety under fresh GUIDs, and NewPlot and NewReference add
' rows directly. PlotScreens.Run then creates a form on its own STA thread, shows it and runs the
' test's drive from the form's Shown event. Dialogs the form opens are taken by drivers queued in
' advance. Message boxes are described into Dialogs and answered. Each test checks what it read
' from the grids, the recorded dialogs and the rows saved.
Imports System.Data.SqlClient

''' <summary>
''' Jobs of 021_PlotMaintenance, driven through its own forms as the start (frmPlots) and 061's
''' field screen open them: a field's plot list, plot add and edit, plot references, the printed list.
''' </summary>
Public Class PlotMaintenanceTests

    ''' <summary>
    ''' Test helper for this part: like ModalDialogs, shows a form on its own UI thread (modally, or
    ''' with Show and a message loop) and drives it once shown; it also drives the dialogs that form
    ''' opens (Drive, one action per dialog, in order) and answers message boxes with the button named
    ''' in Answer. Every other window is recorded in Dialogs and closed.
    ''' </summary>
    Private Class PlotScreens
        ''' <summary>
        ''' Gets one description for every window that no driver matched, plus "time limit" when a
        ''' run overran. Tests assert its exact contents, so an unexpected message box fails any
        ''' test that expects it to be empty.
        ''' </summary>
        Public ReadOnly Dialogs As New List(Of String)
        ''' <summary>
        ''' Gets compared with button text after access-key ampersands are removed. If no button on
        ''' an undriven window has this text, the window is closed instead, so confirmations are
        ''' declined unless a test sets "Yes".
        ''' </summary>
        Public Answer As String = "No"
        ''' <summary>
        ''' Holds pending match and action pairs. Each pair is used once and then removed. FindIndex
        ''' takes the earliest registered match, so two drivers for the same form type run on
        ''' successive windows in the order they were added.
        ''' </summary>
        Private ReadOnly Drivers As New List(Of KeyValuePair(Of Func(Of Form, Boolean), Action(Of Form)))

        Public Sub Drive(Of T As Form)(Action As Action(Of T))
            ' Matches a form of type T or of a type derived from it, and hands it to the action
            ' already cast to T.
            Drivers.Add(New KeyValuePair(Of Func(Of Form, Boolean), Action(Of Form))(Function(Window) TypeOf Window Is T, Sub(Window) Action(DirectCast(Window, T))))
        End Sub

        ''' <summary>Drives the next window with this caption (a standard dialog such as Save As).</summary>
        Public Sub Drive(Caption As String, Action As Action(Of Form))
            ' Compares the caption exactly, so a caption that differs only in case or spacing does
            ' not match.
            Drivers.Add(New KeyValuePair(Of Func(Of Form, Boolean), Action(Of Form))(Function(Window) Window.Text = Caption, Action))
        End Sub

        ''' <summary>
        ''' Runs Create, Show and Drive on one new thread that owns the form and its message loop.
        ''' The calling thread blocks in Join until that thread ends, so a test reads its captured
        ''' values only after every window has closed.
        ''' </summary>
        Public Sub Run(Of T As Form)(Create As Func(Of T), Drive As Action(Of T), Show As Action(Of T))
            ' An exception thrown on the UI thread would otherwise end that thread silently. It is
            ' kept here and rethrown on the calling thread after Join, wrapped with the same
            ' message.
            Dim Failure As Exception = Nothing
            Dim UiThread As New System.Threading.Thread(
                Sub()
                    Try
                        Dim Target As T = Create()
                        Dim Started As DateTime = DateTime.Now
                        ' Windows already handed to a driver stay open while they are driven.
                        ' Without this set, each later tick would look for another driver for the
                        ' same window.
                        Dim Handled As New HashSet(Of Form)
                        ' A Windows Forms Timer ticks through the message loop of the thread that
                        ' created it. So it keeps ticking while a modal dialog or message box
                        ' pumps its own nested loop, once every 100 ms.
                        Dim Answerer As New Timer With {.Interval = 100}
                        AddHandler Answerer.Tick,
                            Sub()
                                ' After 60 seconds every open form is closed, newest first, so
                                ' that dialogs close before the windows that opened them. "time
                                ' limit" is then recorded for the test to see.
                                If (DateTime.Now - Started).TotalSeconds > 60 Then
                                    Dialogs.Add("time limit")
                                    For Each Left As Form In Application.OpenForms.Cast(Of Form).Reverse().ToList()
                                        Left.Close()
                                    Next
                                    Return
                                End If
                                ' Iterates over a copy, because clicking or closing a window
                                ' changes Application.OpenForms.
                                For Each Open As Form In Application.OpenForms.Cast(Of Form).ToList()
                                    ' Target is driven from its own Shown handler, not from here.
                                    ' Hidden windows are skipped until they become visible.
                                    If Open Is Target OrElse Not Open.Visible OrElse Handled.Contains(Open) Then Continue For
                                    Dim Index As Integer = Drivers.FindIndex(Function(D) D.Key(Open))
                                    ' A form is driven once no window stands over it (a message box its Load shows).
                                    Dim Topmost As Boolean = Application.OpenForms.Cast(Of Form).Last(Function(W) W.Visible) Is Open
                                    ' Only a window that has a driver waits to be topmost. An
                                    ' undriven window such as a message box is answered even when
                                    ' another window stands over it.
                                    If Index >= 0 AndAlso Not Topmost Then Continue For
                                    If Index >= 0 Then
                                        Dim Action As Action(Of Form) = Drivers(Index).Value
                                        ' Removed before the action runs, so a later tick cannot
                                        ' fire the same driver again.
                                        Drivers.RemoveAt(Index)
                                        Handled.Add(Open)
                                        Dim Window As Form = Open
                                        ' BeginInvoke queues the action on the window's thread so
                                        ' the tick handler returns first. The action may open
                                        ' further dialogs, which later ticks then handle.
                                        Window.BeginInvoke(New MethodInvoker(Sub() Action(Window)))
                                    Else
                                        Dialogs.Add(Describe(Open))
                                        ' Stripping "&" lets a button captioned "&Yes" match an
                                        ' Answer of "Yes".
                                        Dim Button As Button = AllControls(Open).OfType(Of Button).FirstOrDefault(Function(B) B.Text.Replace("&", "") = Answer)
                                        If Button IsNot Nothing Then Button.PerformClick() Else Open.Close()
                                    End If
                                Next
                            End Sub
                        ' Drive is queued from Shown, so the form's Load has already run. The
                        ' IsHandleCreated check skips a form whose handle is already gone.
                        AddHandler Target.Shown, Sub() If Target.IsHandleCreated Then Target.BeginInvoke(New MethodInvoker(Sub() Drive(Target)))
                        Answerer.Start()
                        Show(Target)
                        ' ShowDialog returns only after its dialog has closed, so nothing is left
                        ' open to pump. After Show, a Target that is still visible gets its own
                        ' loop, which ends when it closes. A form that closed itself while
                        ' loading, such as one that refuses a user, skips the loop.
                        If Not Target.IsDisposed AndAlso Target.Visible Then Application.Run(New ApplicationContext(Target))
                        Answerer.Stop()
                    Catch ex As Exception
                        Failure = ex
                    End Try
                End Sub)
            ' Windows Forms and common dialogs such as Save As require a single-threaded
            ' apartment.
            UiThread.SetApartmentState(System.Threading.ApartmentState.STA)
            UiThread.Start()
            UiThread.Join()
            If Failure IsNot Nothing Then Throw New Exception(Failure.Message, Failure)
        End Sub

        ''' <summary>
        ''' Builds "caption | text | ..." from the caption, then any message text, then every
        ''' visible, non-empty Label and TextBox in control-tree order. The delete confirmation, for
        ''' example, becomes Text("Delete_Plot_Caption") &amp; " | " &amp; Text("Delete_Plot_Body").
        ''' </summary>
        Private Shared Function Describe(Window As Form) As String
            Dim Parts As New List(Of String) From {Window.Text}
            ' A message box whose type keeps its text in a private msgbox_text field has that text
            ' added. On other types GetField returns Nothing, and only the caption and controls
            ' are used.
            Dim MonoText = Window.GetType.GetField("msgbox_text", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
            If MonoText IsNot Nothing Then Parts.Add(CStr(MonoText.GetValue(Window)))
            For Each Shown As Control In AllControls(Window)
                If (TypeOf Shown Is Label OrElse TypeOf Shown Is TextBox) AndAlso Shown.Visible AndAlso Shown.Text <> String.Empty Then Parts.Add(Shown.Text)
            Next
            Return String.Join(" | ", Parts)
        End Function

        ''' <summary>
        ''' Walks depth first, yielding each control before its children. Describe and the button
        ''' search therefore see controls in tree order.
        ''' </summary>
        Private Shared Iterator Function AllControls(Parent As Control) As IEnumerable(Of Control)
            For Each Child As Control In Parent.Controls
                Yield Child
                For Each Inner In AllControls(Child)
                    Yield Inner
                Next
            Next
        End Function
    End Class

    Private Shared Function Find(Of T As Control)(Window As Form, Name As String) As T
        ' Searches the whole control tree by Name. Single throws when the name is missing or
        ' appears more than once, so a renamed or duplicated control fails the test at once.
        Return DirectCast(Window.Controls.Find(Name, True).Single(), T)
    End Function

    ''' <summary>The values of one column of a grid, in the order shown.</summary>
    Private Shared Function Shown(Window As Form, Grid As String, Column As String) As String()
        ' Returns one entry per grid row, reading the named column and converting each value with
        ' CStr, in the order the rows are displayed.
        Return Find(Of DataGridView)(Window, Grid).Rows.Cast(Of DataGridViewRow).Select(Function(R) CStr(R.Cells(Column).Value)).ToArray()
    End Function

    Private Shared Sub SelectRow(Window As Form, Grid As String, Column As String, Value As String)
        Dim View As DataGridView = Find(Of DataGridView)(Window, Grid)
        ' Setting CurrentCell moves the current row, and the tests press Edit or Delete right
        ' after it. Single throws if no row, or more than one row, holds the value.
        View.CurrentCell = View.Rows.Cast(Of DataGridViewRow).Single(Function(R) CStr(R.Cells(Column).Value) = Value).Cells(Column)
    End Sub

    Private Shared Function Text(Name As String) As String
        ' Reads the expected strings from the Plot_Maintenance.strings resources of the assembly
        ' that contains frmPlots. The ResourceManager resolves them for the current UI culture, so
        ' expected captions follow the form's own texts.
        Return New Resources.ResourceManager("Plot_Maintenance.strings", GetType(Plot_Maintenance.frmPlots).Assembly).GetString(Name)
    End Function

#Region "Data no screen of this part enters"
    ''' <summary>Runs a setup statement for suppliers, fields, groups and varieties, which other parts enter.</summary>
    Private Shared Sub Execute(Sql As String, ParamArray Values() As Object)
        ' Opens a new connection for each statement and closes it through Using. Parameters are
        ' named @p0, @p1 and so on in the order of Values, so each statement refers to its values
        ' by position.
        Using Connection As New SqlConnection(DalviTra.Database_Connection.ConnectionString)
            Using Command As New SqlCommand(Sql, Connection)
                For i As Integer = 0 To Values.Length - 1
                    Command.Parameters.AddWithValue("@p" & i, Values(i))
                Next
                Connection.Open()
                Command.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    Private Class Farm
        Public Supplier As Guid = Guid.NewGuid()
        Public Field As Guid = Guid.NewGuid()
        Public OtherField As Guid = Guid.NewGuid()
        Public Group As Guid = Guid.NewGuid()
        Public Variety As Guid = Guid.NewGuid()
    End Class

    Private Shared Function NewFarm() As Farm
        TestDatabase.Connect()
        Dim F As New Farm()
        ' Takes the first eight hex digits of the supplier GUID, so codes change from test to
        ' test. The two fields prefix the code with F and G so their codes differ from each other.
        Dim Code As String = F.Supplier.ToString("N").Substring(0, 8)
        Execute("INSERT INTO tblSUPPLIER (ID, Code, Name, Produce) VALUES (@p0, @p1, 'Home Farm', true)", F.Supplier, Code)
        ' Top Field is F.Field and Low Field is F.OtherField, and both belong to the same
        ' supplier.
        Execute("INSERT INTO tblFIELD (ID, Field, Name, Supplier) VALUES (@p0, @p1, 'Top Field', @p2)", F.Field, "F" & Code, F.Supplier)
        Execute("INSERT INTO tblFIELD (ID, Field, Name, Supplier) VALUES (@p0, @p1, 'Low Field', @p2)", F.OtherField, "G" & Code, F.Supplier)
        Execute("INSERT INTO tblPRODUCT_GROUP (ID, GroupCode, Name) VALUES (@p0, @p1, 'Strawberries')", F.Group, Code)
        Execute("INSERT INTO tblVARIETY (ID, Code, Name, ProductGroup) VALUES (@p0, @p1, 'Elsanta', @p2)", F.Variety, Code, F.Group)
        Return F
    End Function

    Private Shared Function NewPlot(F As Farm, Field As Guid, Code As String, Optional Enabled As Boolean = True) As Guid
        Dim ID As Guid = Guid.NewGuid()
        ' Every plot gets the farm's group and variety, acreage 4.5 and one fixed date range. Only
        ' the code, the enabled flag and the field vary. PlotIsEditedFromThePlotList relies on the
        ' 4.5 staying unchanged.
        Execute("INSERT INTO tblPLOT (ID, Code, Name, Enabled, FieldID, ProductGroup, Variety, Acreage, StartDate, EndDate) " &
                "VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, 4.5, '2026-03-01', '2026-09-30')",
                ID, Code, "Plot " & Code, Enabled, Field, F.Group, F.Variety)
        Return ID
    End Function

    Private Shared Function NewReference(Plot As Guid, Reference As String) As Guid
        ' Saved through Plot_Reference rather than through SQL. The name is "Early " followed by
        ' the reference, for example "Early R2", which PlotReferenceIsEditedAndDeleted expects to
        ' see in the grid.
        Dim Saved As New DalviTra.Plot_Reference With {.PlotID = Plot, .Reference = Reference, .Name = "Early " & Reference, .Enabled = True,
            .EarliestHarvestDate = New Date(2026, 5, 1), .LatestHarvestDate = New Date(2026, 6, 15)}
        Saved.Save()
        Return Saved.ID
    End Function
#End Region

    Private Shared Function Admin() As DalviTra.User
        TestDatabase.Connect()
        Return New DalviTra.User(TestDatabase.AdminUsername)
    End Function

    ''' <summary>Opens the plot list from the start's menu (Show) and picks the farm's field.</summary>
    Private Shared Sub OpenPlots(Screens As PlotScreens, F As Farm, Drive As Action(Of Plot_Maintenance.frmPlots), Optional User As DalviTra.User = Nothing)
        ' Shows frmPlots without an owner through Show(User) and selects F.Field before Drive
        ' runs. If the drive left the window open, it is closed afterwards, which ends Run's
        ' message loop.
        If User Is Nothing Then User = Admin()
        Screens.Run(Function() New Plot_Maintenance.frmPlots(),
                    Sub(Window)
                        Find(Of ComboBox)(Window, "cboField").SelectedValue = F.Field
                        Drive(Window)
                        If Not Window.IsDisposed AndAlso Window.Visible Then Window.Close()
                    End Sub,
                    Sub(Window) Window.Show(User))
    End Sub

    <Fact>
    Public Sub PlotsOfAFieldAreListedByEnabledFieldAndSearch()
        Dim F As Farm = NewFarm()
        NewPlot(F, F.Field, "A1")
        NewPlot(F, F.Field, "A2", Enabled:=False)
        NewPlot(F, F.OtherField, "B1")
        Dim EnabledOnly, All, OtherField, Searched As String() : EnabledOnly = Nothing : All = Nothing : OtherField = Nothing : Searched = Nothing
        Dim Screens As New PlotScreens()

        ' Opened for a supplier and field, as 061's field screen does; Cancel ends the dialog.
        Screens.Run(Function() New Plot_Maintenance.frmPlots(),
                  Sub(Window)
                      ' Enabled plots only: A2 is disabled and B1 belongs to the other field, so
                      ' only A1 is expected here.
                      EnabledOnly = Shown(Window, "dgPlots", "Code")
                      ' Clearing chkEnabled adds the disabled A2 to the list.
                      Find(Of CheckBox)(Window, "chkEnabled").Checked = False
                      All = Shown(Window, "dgPlots", "Code")
                      ' Switching the field lists only that field's plots, which is B1.
                      Find(Of ComboBox)(Window, "cboField").SelectedValue = F.OtherField
                      OtherField = Shown(Window, "dgPlots", "Code")
                      Find(Of ComboBox)(Window, "cboField").SelectedValue = F.Field
                      ' Back on the first field with every plot shown, the search narrows the list
                      ' to A2.
                      ModalDialogs.Type(Window, "txtSearch", "A2")
                      ModalDialogs.Press(Window, "cmdSearch")
                      Searched = Shown(Window, "dgPlots", "Code")
                      ' Setting DialogResult closes the modal dialog, so ShowDialog returns and
                      ' Run ends.
                      Window.DialogResult = DialogResult.Cancel
                  End Sub,
                  Sub(Window) Window.ShowDialog(Admin(), New DalviTra.Supplier(F.Supplier), F.Field))

        ' No message box appeared at any step of the listing or the search.
        Assert.Empty(Screens.Dialogs)
        Assert.Equal({"A1"}, EnabledOnly)
        Assert.Equal({"A1", "A2"}, All)
        Assert.Equal({"B1"}, OtherField)
        Assert.Equal({"A2"}, Searched)
    End Sub

    <Fact>
    Public Sub PlotIsDeletedFromTheListOnceConfirmed()
        Dim F As Farm = NewFarm()
        NewPlot(F, F.Field, "A1")
        NewPlot(F, F.Field, "A2")
        Dim Left As String() = Nothing
        Dim Screens As New PlotScreens() With {.Answer = "Yes"}

        OpenPlots(Screens, F,
                  Sub(Window)
                      ' Selects A2 so that Delete acts on it and not on the first row.
                      SelectRow(Window, "dgPlots", "Code", "A2")
                      ModalDialogs.Press(Window, "cmdDelete")
                      Left = Shown(Window, "dgPlots", "Code")
                  End Sub)

        ' The confirmation is the only dialog, and it was accepted because Answer is "Yes".
        Assert.Equal({Text("Delete_Plot_Caption") & " | " & Text("Delete_Plot_Body")}, Screens.Dialogs)
        Assert.Equal({"A1"}, Left)
        ' DataTable.Select filters the field's plot list, and no row with the code A2 may remain
        ' in it.
        Assert.Empty(DalviTra.Plot.List(F.Field).Select("Code = 'A2'"))
    End Sub

    <Fact>
    Public Sub NewPlotIsSavedFromThePlotList()
        Dim F As Farm = NewFarm()
        Dim Listed As String() = Nothing
        Dim Screens As New PlotScreens()
        ' Registered before the list opens, so it is waiting when cmdNew opens the details.
        Screens.Drive(Of Plot_Maintenance.frmPlotDetails)(
            Sub(Details)
                ' Puts the new plot on the other field, which has no plots yet, so it appears
                ' alone in that field's list.
                Find(Of ComboBox)(Details, "cboField").SelectedValue = F.OtherField
                Find(Of ComboBox)(Details, "cboProductGroup").SelectedValue = F.Group
                Find(Of ComboBox)(Details, "cboVariety").SelectedValue = F.Variety
                ModalDialogs.Type(Details, "txtPlotCode", "N1")
                ModalDialogs.Type(Details, "txtPlotName", "North")
                Find(Of NumericUpDown)(Details, "numAcreage").Value = 12.5D
                Find(Of DateTimePicker)(Details, "dtpStartDate").Value = New Date(2026, 3, 1)
                Find(Of DateTimePicker)(Details, "dtpEndDate").Value = New Date(2026, 9, 30)
                ModalDialogs.Press(Details, "cmdSave")
            End Sub)

        OpenPlots(Screens, F,
                  Sub(Window)
                      ' Switches the list to the other field first, so the list read after cmdNew
                      ' holds only the new plot.
                      Find(Of ComboBox)(Window, "cboField").SelectedValue = F.OtherField
                      ModalDialogs.Press(Window, "cmdNew")
                      Listed = Shown(Window, "dgPlots", "Code")
                  End Sub)

        Assert.Empty(Screens.Dialogs)
        Assert.Equal({"N1"}, Listed)
        ' Rows(0) is the new plot, since it is the only plot on the other field.
        Dim Saved As New DalviTra.Plot(CType(DalviTra.Plot.List(F.OtherField).Rows(0)("ID"), Guid))
        Assert.Equal("North", Saved.Name)
        Assert.Equal(F.Group, Saved.ProductGroupID)
        Assert.Equal(F.Variety, Saved.Variety)
        ' The details never set a supplier. The test expects the supplier that owns F.OtherField.
        Assert.Equal(F.Supplier, Saved.Supplier)
        Assert.Equal(12.5D, Saved.Acreage)
        Assert.Equal(New Date(2026, 3, 1), Saved.StartDate)
        Assert.Equal(New Date(2026, 9, 30), Saved.EndDate)
        ' chkEnabled was never touched, so the new plot is expected to be saved as enabled.
        Assert.True(Saved.Enabled)
    End Sub

    <Fact>
    Public Sub PlotIsEditedFromThePlotList()
        Dim F As Farm = NewFarm()
        Dim ID As Guid = NewPlot(F, F.Field, "A1")
        Dim LoadedCode As String = Nothing
        Dim Screens As New PlotScreens()
        Screens.Drive(Of Plot_Maintenance.frmPlotDetails)(
            Sub(Details)
                ' Reading the code checks that the details opened with the selected plot loaded.
                LoadedCode = Find(Of TextBox)(Details, "txtPlotCode").Text
                ModalDialogs.Type(Details, "txtPlotName", "Renamed")
                Find(Of CheckBox)(Details, "chkEnabled").Checked = False
                ModalDialogs.Press(Details, "cmdSave")
            End Sub)

        OpenPlots(Screens, F,
                  Sub(Window)
                      SelectRow(Window, "dgPlots", "Code", "A1")
                      ModalDialogs.Press(Window, "cmdEdit")
                  End Sub)

        Assert.Empty(Screens.Dialogs)
        Assert.Equal("A1", LoadedCode)
        Dim Saved As New DalviTra.Plot(ID)
        Assert.Equal("Renamed", Saved.Name)
        Assert.False(Saved.Enabled)
        ' The field, variety and acreage were left alone on the screen, so they keep the values
        ' NewPlot inserted.
        Assert.Equal(F.Field, Saved.FieldID)
        Assert.Equal(F.Variety, Saved.Variety)
        Assert.Equal(4.5D, Saved.Acreage)
    End Sub

    <Fact>
    Public Sub PlotReferenceIsAddedFromThePlotDetails()
        Dim F As Farm = NewFarm()
        Dim Plot As Guid = NewPlot(F, F.Field, "A1")
        Dim Listed As String() = Nothing
        Dim Screens As New PlotScreens()
        ' cmdPlotRef opens this list. Its cmdNew opens the reference details, which the next
        ' driver handles, and the list is read once they close. Both drivers match by type, so
        ' their order does not matter.
        Screens.Drive(Of Plot_Maintenance.frmPlotReferences)(
            Sub(References)
                ModalDialogs.Press(References, "cmdNew")
                Listed = Shown(References, "dgPlotReference", "Reference")
                ' Closing the list returns control to the drive of the details, which then closes
                ' them too.
                References.Close()
            End Sub)
        Screens.Drive(Of Plot_Maintenance.frmPlotReference_Details)(
            Sub(Details)
                ModalDialogs.Type(Details, "txtReference", "R1")
                ModalDialogs.Type(Details, "txtName", "First pick")
                Find(Of DateTimePicker)(Details, "dtpEarliestHarvestDate").Value = New Date(2026, 5, 1)
                Find(Of DateTimePicker)(Details, "dtpLatestHarvestDate").Value = New Date(2026, 6, 15)
                ModalDialogs.Press(Details, "cmdSave")
            End Sub)

        Dim User As DalviTra.User = Admin()
        Screens.Run(Function() New Plot_Maintenance.frmPlotDetails(),
                    Sub(Details)
                        ModalDialogs.Press(Details, "cmdPlotRef")
                        If Not Details.IsDisposed Then Details.Close()
                    End Sub,
                    Sub(Details) Details.ShowDialog(User, Plot))

        Assert.Empty(Screens.Dialogs)
        Assert.Equal({"R1"}, Listed)
        ' Takes the plot's only reference and checks the fields typed into its details.
        Dim Saved As New DalviTra.Plot_Reference(CType(DalviTra.Plot_Reference.List(True, Plot).Rows(0)("ID"), Guid))
        Assert.Equal("First pick", Saved.Name)
        Assert.Equal(New Date(2026, 5, 1), Saved.EarliestHarvestDate)
        Assert.Equal(New Date(2026, 6, 15), Saved.LatestHarvestDate)
    End Sub

    ''' <summary>Opens a plot's references, as the plot details do.</summary>
    Private Shared Sub OpenReferences(Screens As PlotScreens, Plot As Guid, Drive As Action(Of Plot_Maintenance.frmPlotReferences), Optional User As DalviTra.User = Nothing)
        If User Is Nothing Then User = Admin()
        ' Opens the references modally for one plot. If the drive left the window open, it is
        ' closed afterwards.
        Screens.Run(Function() New Plot_Maintenance.frmPlotReferences(),
                    Sub(Window)
                        Drive(Window)
                        If Not Window.IsDisposed AndAlso Window.Visible Then Window.Close()
                    End Sub,
                    Sub(Window) Window.ShowDialog(User, Plot))
    End Sub

    <Fact>
    Public Sub PlotReferenceIsEditedAndDeleted()
        Dim F As Farm = NewFarm()
        Dim Plot As Guid = NewPlot(F, F.Field, "A1")
        Dim Edited As Guid = NewReference(Plot, "R1")
        NewReference(Plot, "R2")
        Dim AfterEdit, AfterDelete As String() : AfterEdit = Nothing : AfterDelete = Nothing
        Dim Screens As New PlotScreens() With {.Answer = "Yes"}
        Screens.Drive(Of Plot_Maintenance.frmPlotReference_Details)(
            Sub(Details)
                ModalDialogs.Type(Details, "txtName", "Main pick")
                ModalDialogs.Press(Details, "cmdSave")
            End Sub)

        OpenReferences(Screens, Plot,
                       Sub(Window)
                           ' Editing R1 changes its name from "Early R1" to "Main pick", while R2
                           ' keeps "Early R2".
                           SelectRow(Window, "dgPlotReference", "Reference", "R1")
                           ModalDialogs.Press(Window, "cmdEdit")
                           AfterEdit = Shown(Window, "dgPlotReference", "Name")
                           SelectRow(Window, "dgPlotReference", "Reference", "R2")
                           ' Deleting R2 asks for confirmation, which is accepted because Answer
                           ' is "Yes".
                           ModalDialogs.Press(Window, "cmdDelete")
                           AfterDelete = Shown(Window, "dgPlotReference", "Reference")
                       End Sub)

        ' Only the delete asked a question; saving the edit showed no message.
        Assert.Equal({Text("Delete_Plot_Reference_Caption") & " | " & Text("Delete_Plot_Reference_Body")}, Screens.Dialogs)
        Assert.Equal({"Main pick", "Early R2"}, AfterEdit)
        Assert.Equal({"R1"}, AfterDelete)
        Assert.Equal("Main pick", New DalviTra.Plot_Reference(Edited).Name)
    End Sub

    <Fact>
    Public Sub PlotListIsPrintedToPdf()
        Dim F As Farm = NewFarm()
        ' Builds a temporary file name that is unique per supplier GUID. The Save As driver types
        ' it so that the test can read the written file.
        Dim Pdf As String = IO.Path.Combine(IO.Path.GetTempPath(), "Plot List " & F.Supplier.ToString("N") & ".pdf")
        Dim Offered As String = Nothing
        Dim Screens As New PlotScreens()
        Screens.Drive("Save As",
            Sub(Dialog)
                ' The combo whose text starts with "Plot List" holds the proposed file name. That
                ' name is captured, then replaced with the full temporary path before Save is
                ' clicked.
                Dim Name As ComboBox = Dialog.Controls.OfType(Of ComboBox).Single(Function(c) c.Text.StartsWith("Plot List"))
                Offered = Name.Text
                Name.Text = Pdf
                Dialog.Controls.OfType(Of Button).Single(Function(b) b.Text.Replace("&", "") = "Save").PerformClick()
            End Sub)

        OpenPlots(Screens, F,
                  Sub(Window)
                      ' chkAutoPrint is cleared before printing, and the test then expects the
                      ' Save As dialog it drives.
                      Find(Of CheckBox)(Window, "chkAutoPrint").Checked = False
                      ModalDialogs.Press(Window, "cmdPrint")
                  End Sub)

        Assert.Empty(Screens.Dialogs)
        ' The offered name carries a time stamp as year-month-day, then hour-minute-second, with
        ' dashes in place of colons.
        Assert.Matches("^Plot List \d{4}-\d\d-\d\d \d\d-\d\d-\d\d\.pdf$", Offered)
        ' The written file is read as plain text. The test expects the report file name and the
        ' Enabled parameter to appear in it.
        Dim Written As String = IO.File.ReadAllText(Pdf)
        Assert.Contains("PlotList.rpt", Written)
        Assert.Contains("@Enabled = True", Written)
        IO.File.Delete(Pdf)
    End Sub

    <Fact>
    Public Sub PlotScreensAreRefusedWithoutAUserOrTheFarmingRole()
        Dim F As Farm = NewFarm()
        Dim Plot As Guid = NewPlot(F, F.Field, "A1")
        Dim Salesman As Guid = Guid.NewGuid()
        ' Creates a user whose only role is Sales. The role ID is looked up by its name in
        ' tblROLES.
        Execute("INSERT INTO tblUSERS (ID, Username, Name) VALUES (@p0, @p1, 'Sales Person')", Salesman, "Sales." & Salesman.ToString("N"))
        Execute("INSERT INTO tblUSER_ROLES (""user"", Role) SELECT @p0, ID FROM tblROLES WHERE Role = 'Sales'", Salesman)
        Dim Sales As New DalviTra.User(Salesman)
        ' The message both role checks are expected to show.
        Dim Refused As String = Text("Security_Check_Caption") & " | " & Text("Security_Check_Body")

        Dim NoUser As New PlotScreens()
        ' A null user passed to Show. The drive closes the form in case it stays open.
        NoUser.Run(Function() New Plot_Maintenance.frmPlots(), Sub(Window) Window.Close(), Sub(Window) Window.Show(CType(Nothing, DalviTra.User)))
        Dim WrongRole As New PlotScreens()
        WrongRole.Run(Function() New Plot_Maintenance.frmPlots(), Sub(Window) Window.Close(), Sub(Window) Window.Show(Sales))
        Dim WrongRoleReferences As New PlotScreens()
        WrongRoleReferences.Run(Function() New Plot_Maintenance.frmPlotReferences(), Sub(Window) Window.Close(),
                                Sub(Window)
                                    Try
                                        Window.ShowDialog(Sales, Plot)
                                    Catch ex As ObjectDisposedException
                                        ' Mono's ShowDialog throws for a dialog that closes and disposes itself in its Load.
                                    End Try
                                End Sub)

        ' A missing user gets the startup message. A user without the needed role gets the
        ' security check message on both the list and the references.
        Assert.Equal({Text("Security_Startup_Caption") & " | " & Text("Security_Startup_Body")}, NoUser.Dialogs)
        Assert.Equal({Refused}, WrongRole.Dialogs)
        Assert.Equal({Refused}, WrongRoleReferences.Dialogs)
    End Sub

    <Fact>
    Public Sub PlotWithoutAProductGroupOrReferenceWithoutANameIsNotSaved()
        Dim F As Farm = NewFarm()
        Dim Plot As Guid = NewPlot(F, F.Field, "A1")
        Dim PlotStaysOpen, ReferenceStaysOpen As Boolean
        Dim User As DalviTra.User = Admin()

        Dim Screens As New PlotScreens()
        Screens.Run(Function() New Plot_Maintenance.frmPlotDetails(),
                    Sub(Details)
                        ModalDialogs.Type(Details, "txtPlotCode", "N1")
                        ModalDialogs.Type(Details, "txtPlotName", "North")
                        ' Setting SelectedIndex to -1 leaves no product group, so Save must be
                        ' refused without a message box.
                        Find(Of ComboBox)(Details, "cboProductGroup").SelectedIndex = -1
                        ModalDialogs.Press(Details, "cmdSave")
                        ' If the form is still visible after Save, the dialog did not close and
                        ' nothing was saved.
                        PlotStaysOpen = Details.Visible
                        ModalDialogs.Press(Details, "cmdCancel")
                    End Sub,
                    Sub(Details) Details.ShowDialog(User, New DalviTra.Supplier(F.Supplier)))
        Screens.Run(Function() New Plot_Maintenance.frmPlotReference_Details(),
                    Sub(Details)
                        ModalDialogs.Type(Details, "txtReference", "R1")
                        ModalDialogs.Press(Details, "cmdSave")
                        ReferenceStaysOpen = Details.Visible
                        ModalDialogs.Press(Details, "cmdCancel")
                    End Sub,
                    Sub(Details) Details.ShowDialog(User, Guid.Empty, Plot))

        ' Neither refusal showed a message box.
        Assert.Empty(Screens.Dialogs)
        Assert.True(PlotStaysOpen)
        Assert.True(ReferenceStaysOpen)
        ' The field still holds only A1, and the plot still has no references.
        Assert.Equal({"A1"}, DalviTra.Plot.List(F.Field).Rows.Cast(Of DataRow).Select(Function(R) CStr(R("Code"))).ToArray())
        Assert.Empty(DalviTra.Plot_Reference.List(False, Plot).Rows)
    End Sub

    <Fact>
    Public Sub DuplicatePlotAndPlotReferenceAreRefused()
        Dim F As Farm = NewFarm()
        Dim Plot As Guid = NewPlot(F, F.Field, "A1")
        NewReference(Plot, "R1")
        Dim User As DalviTra.User = Admin()

        Dim Screens As New PlotScreens()
        ' Uses the same field, group, code and date range as A1, so this save duplicates the
        ' existing plot.
        Screens.Run(Function() New Plot_Maintenance.frmPlotDetails(),
                    Sub(Details)
                        Find(Of ComboBox)(Details, "cboField").SelectedValue = F.Field
                        Find(Of ComboBox)(Details, "cboProductGroup").SelectedValue = F.Group
                        ModalDialogs.Type(Details, "txtPlotCode", "A1")
                        ModalDialogs.Type(Details, "txtPlotName", "Again")
                        Find(Of DateTimePicker)(Details, "dtpStartDate").Value = New Date(2026, 3, 1)
                        Find(Of DateTimePicker)(Details, "dtpEndDate").Value = New Date(2026, 9, 30)
                        ModalDialogs.Press(Details, "cmdSave")
                        If Not Details.IsDisposed Then Details.Close()
                    End Sub,
                    Sub(Details) Details.ShowDialog(User, New DalviTra.Supplier(F.Supplier)))
        Screens.Run(Function() New Plot_Maintenance.frmPlotReference_Details(),
                    Sub(Details)
                        ModalDialogs.Type(Details, "txtReference", "R1")
                        ModalDialogs.Type(Details, "txtName", "Again")
                        ModalDialogs.Press(Details, "cmdSave")
                        If Not Details.IsDisposed Then Details.Close()
                    End Sub,
                    Sub(Details) Details.ShowDialog(User, Guid.Empty, Plot))

        ' Exactly one message comes from each screen. Each description starts with the caption,
        ' which here is the name of the method that raised the message.
        Assert.Equal(2, Screens.Dialogs.Count)
        Assert.StartsWith("Plot_Maintenance.frmPlotDetails.cmdSave_Click | This Plot / Product Group / Date Range combination already exists", Screens.Dialogs(0))
        Assert.StartsWith("Plot_Maintenance.frmPlotReference_Details.cmdSave_Click | This plot reference already exists.", Screens.Dialogs(1))
        Assert.Single(DalviTra.Plot.List(F.Field).Rows)
        Assert.Single(DalviTra.Plot_Reference.List(False, Plot).Rows)
    End Sub

    <Fact>
    Public Sub PlotWithReferencesIsNotDeleted()
        Dim F As Farm = NewFarm()
        Dim Plot As Guid = NewPlot(F, F.Field, "A1")
        NewReference(Plot, "R1")
        Dim Screens As New PlotScreens() With {.Answer = "Yes"}

        ' No row is selected first, because A1 is the field's only plot.
        OpenPlots(Screens, F, Sub(Window) ModalDialogs.Press(Window, "cmdDelete"))

        ' The confirmation comes first and is answered Yes. The refusal follows, because the plot
        ' has a reference.
        Assert.Equal(2, Screens.Dialogs.Count)
        Assert.Contains("Unable to delete this record because it is has been used and linked to another record in the database", Screens.Dialogs(1))
        Assert.Single(DalviTra.Plot.List(F.Field).Rows)
    End Sub
End Class
