' Drives the facility check screens (the check, its item details, the history and the main screen)
' by raising their own event handlers, then checks what reached the database, which dialogs
' appeared and what was exported or mailed. Facility writes a check type, one item and its details
' straight into the tables, and SavedCheck adds an earlier signed check through the answer
' classes. CarryOut and History open a form through ScreenDialogs, which runs a driver chosen by
' form name, with the empty name catching other windows. Said joins the recorded dialogs, and the
' expected strings pair each message's caption and text with " | ". Every test makes uniquely
' named rows, so leftovers from other runs never match.
Imports QA_Facility_Checks

''' <summary>
''' Jobs of 010_QAFacilityChecks: a facility check carried out item by item (answers, map check,
''' signatures, a failure signed off by a supervisor and mailed), printed, and looked at again in the
''' history. The main screen refuses without the facility checks licence; the check and the history
''' are opened as their callers (051, 072 and the main screen) open them.
''' </summary>
Public Class QAFacilityChecksTests

    ''' <summary>
    ''' Connects first, so any helper can be the first call in a test. The returned user's ID stamps
    ''' the LastModifiedBy, EnteredBy and LoggedBy columns.
    ''' </summary>
    Private Shared Function Admin() As DalviTra.User
        TestDatabase.Connect()
        Return New DalviTra.User(TestDatabase.AdminUsername)
    End Function

    ''' <summary>
    ''' Appends the first eight hex digits of a new Guid. Format "N" has no hyphens, so the suffix
    ''' is plain hex, which keeps check type names and usernames apart across runs.
    ''' </summary>
    Private Shared Function Unique(Name As String) As String
        Return Name & " " & Guid.NewGuid.ToString("N").Substring(0, 8)
    End Function

    Private Shared Function Scalar(Sql As String, ParamArray Values As Object()) As Object
        TestDatabase.Connect()
        Using Connection As New System.Data.SqlClient.SqlConnection(DalviTra.Database_Connection.ConnectionString)
            Dim Command As New System.Data.SqlClient.SqlCommand(Sql, Connection)
            For i As Integer = 0 To Values.Length - 1
                ' Nothing is sent as DBNull, because a parameter whose value is Nothing is not
                ' sent as SQL NULL.
                Command.Parameters.AddWithValue("@p" & i, If(Values(i), DBNull.Value))
            Next
            Connection.Open()
            ' ExecuteScalar gives Nothing when no row comes back. Header and WithSettings rely on
            ' this to tell "no row" apart from a row holding NULL, which comes back as DBNull.
            Return Command.ExecuteScalar()
        End Using
    End Function

    ''' <summary>A facility check type with one item of the given details (name, mandatory comment).</summary>
    Private Class Facility
        ''' <summary>
        ''' Both are set once in the constructor, and every query in a test keys on them.
        ''' </summary>
        Public Type, Item As Guid
        ''' <summary>
        ''' Unique per instance, so the mailed subject asserted in the supervisor test can only
        ''' match this check type.
        ''' </summary>
        Public ReadOnly Name As String = Unique("Cold store")
        Public ReadOnly Details As New List(Of Guid)
        ''' <summary>
        ''' Arguments come in pairs of detail name and mandatory-comment flag. ("Seals", False,
        ''' "Hinges", False) makes two details with SortOrder 0 and 2, because i steps by two, so
        ''' the grid rows follow argument order.
        ''' </summary>
        Public Sub New(ParamArray NamesAndMandatory As Object())
            ' FacilityCheck marks the type for the facility check screens, and
            ' ValueColumnHeaderText is the caption of the value column.
            Type = CType(Scalar("INSERT INTO tblQA_CHECK_TYPES (Name, FacilityCheck, ValueColumnHeaderText) VALUES (@p0, true, 'Temperature') RETURNING ID", Name), Guid)
            ' The single item every test clicks as row 0 of dgFacilityCheckItems. It is given no
            ' SortOrder.
            Item = CType(Scalar("INSERT INTO tblQA_CHECK_ITEMS (QACheckType, Name, LastModifiedBy) VALUES (@p0, 'Doors', @p1) RETURNING ID", Type, Admin().ID), Guid)
            For i As Integer = 0 To NamesAndMandatory.Length - 1 Step 2
                ' ManagementComment becomes "Look at the " plus the lower-cased name, e.g. "Look
                ' at the seals", which the instructions test expects to see shown.
                Details.Add(CType(Scalar("INSERT INTO tblQA_CHECK_ITEMS_DETAIL (ItemHeader, Name, MandatoryComment, SortOrder, ManagementComment, LastModifiedBy) VALUES (@p0, @p1, @p2, @p3, @p4, @p5) RETURNING ID",
                                         Item, NamesAndMandatory(i), NamesAndMandatory(i + 1), i, "Look at the " & CStr(NamesAndMandatory(i)).ToLower, Admin().ID), Guid))
            Next
        End Sub

        ''' <summary>
        ''' The answer header saved for this type, or Nothing when the check never saved one, which
        ''' the mandatory comment test asserts. With several headers, ExecuteScalar returns just the
        ''' first row.
        ''' </summary>
        Public ReadOnly Property Header As Object
            Get
                Return Scalar("SELECT ID FROM tblQA_FACILITY_ANSWER_HEADER WHERE CheckType = @p0", Type)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Searches every nested control by name. First throws when nothing of type T matches, so a
    ''' renamed control fails the test right here.
    ''' </summary>
    Private Shared Function Find(Of T As Control)(Window As Control, Name As String) As T
        Return Window.Controls.Find(Name, True).OfType(Of T).First()
    End Function

    ''' <summary>Draws a stroke on a box as the mouse does with its left button held.</summary>
    Private Shared Sub Draw(Box As PictureBox)
        ' OnMouseMove is protected, so it is raised by reflection. Eleven moves from x=10 to x=60
        ' at y=20 with the left button held make one horizontal stroke, the same way a user's
        ' signature is drawn.
        Dim Move = GetType(Control).GetMethod("OnMouseMove", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        For x As Integer = 10 To 60 Step 5
            Move.Invoke(Box, {New MouseEventArgs(MouseButtons.Left, 0, x, 20, 0)})
        Next
    End Sub

    ''' <summary>Clicks the button cell of a grid's first row, as the user does.</summary>
    Private Shared Sub ClickButton(Window As Form, GridName As String, Column As String, Optional Row As Integer = 0)
        Dim Grid As DataGridView = Find(Of DataGridView)(Window, GridName)
        ' CurrentCell is set before the click, so a handler that reads the current row sees the
        ' row the test meant.
        Grid.CurrentCell = Grid.Rows(Row).Cells(Column)
        ' OnCellContentClick is protected and is raised by reflection, so the form's own
        ' CellContentClick handler runs as on a real click.
        Dim Click = GetType(DataGridView).GetMethod("OnCellContentClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        Click.Invoke(Grid, {New DataGridViewCellEventArgs(Grid.Columns(Column).Index, Row)})
    End Sub

    ''' <summary>Answers the rows of the item details grid: Passed, value and comment per row.</summary>
    Private Shared Sub Answer(Details As Form, ParamArray PassedValueComment As Object())
        Dim Grid As DataGridView = Find(Of DataGridView)(Details, "dgFacilityCheckItemChecks")
        ' Three values per row with integer division: six values answer rows 0 and 1, and three
        ' answer row 0 alone, leaving the other rows as loaded.
        For r As Integer = 0 To PassedValueComment.Length \ 3 - 1
            Grid.Rows(r).Cells("Passed").Value = PassedValueComment(r * 3)
            Grid.Rows(r).Cells("Value").Value = PassedValueComment(r * 3 + 1)
            Grid.Rows(r).Cells("Comments").Value = PassedValueComment(r * 3 + 2)
        Next
        ' Saving is left to the form's own button handler, which is what writes the answer rows.
        ModalDialogs.Press(Details, "cmdSave")
    End Sub

    ''' <summary>
    ''' Depth first, each control before its children. The Save As dialog nests its name box and
    ''' buttons inside panels, so a flat Controls list would miss them.
    ''' </summary>
    Private Shared Iterator Function AllControls(Parent As Control) As IEnumerable(Of Control)
        For Each Child As Control In Parent.Controls
            Yield Child
            For Each Inner In AllControls(Child)
                Yield Inner
            Next
        Next
    End Function

    ''' <summary>
    ''' Answers the Save As dialog with the given file; any other unnamed window (a MessageBox) is
    ''' recorded by its caption and closed.
    ''' </summary>
    Private Shared Sub SaveAs(Screens As ScreenDialogs, File As String)
        ' Replaces any earlier catch-all driver. From here on, message boxes are recorded by
        ' caption alone, which is why the export tests expect "Saved" rather than "Saved |
        ' Facility Checks Saved".
        Screens.Drivers(String.Empty) = Sub(Dialog)
                                            If Dialog.Text <> "Save As" Then
                                                Screens.Dialogs.Add(Dialog.Text)
                                                Dialog.Close()
                                                Return
                                            End If
                                            ' The box whose text ends in ".pdf" holds the
                                            ' suggested file name. The filter box also ends in
                                            ' ".pdf" but starts with "*", so it is skipped.
                                            Dim Name As ComboBox = AllControls(Dialog).OfType(Of ComboBox).First(Function(c) c.Text.EndsWith(".pdf") AndAlso Not c.Text.StartsWith("*"))
                                            ' Records the suggested name, so tests can assert it,
                                            ' e.g. "Save As Facility Check 7.pdf".
                                            Screens.Dialogs.Add("Save As " & Name.Text)
                                            Name.Text = File
                                            ' Button text may carry a mnemonic ampersand, so it is
                                            ' stripped before comparing. Single throws if no Save
                                            ' button, or more than one, is found.
                                            AllControls(Dialog).OfType(Of Button).Single(Function(b) b.Text.Replace("&", "") = "Save").PerformClick()
                                        End Sub
    End Sub

    ''' <summary>Sets these settings for the body of a test and puts the old values back.</summary>
    Private Shared Sub WithSettings(Settings As Dictionary(Of String, String), Body As Action)
        ' Old holds each previous value, or Nothing when the setting row did not exist.
        Dim Old As New Dictionary(Of String, Object)
        For Each Setting In Settings
            Old(Setting.Key) = Scalar("SELECT Value FROM tblSETTINGS WHERE Setting = @p0", Setting.Key)
            ' An upsert, so a missing setting is created and an existing one overwritten, both
            ' with @p1.
            Scalar("INSERT INTO tblSETTINGS (Setting, Value) VALUES (@p0, @p1) ON CONFLICT (Setting) DO UPDATE SET Value = @p1", Setting.Key, Setting.Value)
        Next
        ' The restore sits in Finally, so a failing assertion inside Body still puts the settings
        ' back for later tests.
        Try
            Body()
        Finally
            For Each Setting In Old
                ' Settings that did not exist before are deleted rather than left with the test's
                ' value. One stored as NULL comes back as DBNull and is written back as NULL.
                If Setting.Value Is Nothing Then
                    Scalar("DELETE FROM tblSETTINGS WHERE Setting = @p0", Setting.Key)
                Else
                    Scalar("UPDATE tblSETTINGS SET Value = @p1 WHERE Setting = @p0", Setting.Key, Setting.Value)
                End If
            Next
        End Try
    End Sub

    ''' <summary>A check of the facility made and signed beforehand; its first detail failed when asked.</summary>
    Private Shared Function SavedCheck(F As Facility, Optional FirstPassed As Boolean = True) As DalviTra.QA_Facility_Answer_Header
        ' Saved once bare, then again with signature bytes. The details below refer to Header.ID.
        Dim Header As New DalviTra.QA_Facility_Answer_Header With {.CheckType = F.Type, .EnteredBy = Admin().ID}
        Header.Save()
        ' A blank 200 by 100 JPEG is enough to make Signature non-null, which is what a signed
        ' check needs here.
        Using Signature As New Bitmap(200, 100), Stream As New IO.MemoryStream()
            Signature.Save(Stream, Imaging.ImageFormat.Jpeg)
            Header.Signature = Stream.ToArray()
        End Using
        Header.Save()
        ' Passed is i > 0 OrElse FirstPassed, so with FirstPassed False only detail 0 fails. For
        ' Seals and Hinges that gives the rows "Seals False Answer 0" and "Hinges True Answer 1",
        ' with Value set to the index as text.
        For i As Integer = 0 To F.Details.Count - 1
            Dim Detail As New DalviTra.QA_Facility_Answer_Detail With {.Header = Header.ID, .CheckDetail = F.Details(i), .LoggedBy = Admin().ID,
                .Passed = i > 0 OrElse FirstPassed, .Comments = "Answer " & i, .Value = CStr(i)}
            Detail.Save()
        Next
        Return Header
    End Function

    ''' <summary>
    ''' Returns an empty string when nothing was recorded, which tests check with Said(Screens) = ""
    ''' to prove no dialog appeared.
    ''' </summary>
    Private Shared Function Said(Screens As ScreenDialogs) As String
        Return String.Join(" // ", Screens.Dialogs)
    End Function

    ''' <summary>
    ''' Opens a check as 051 and 072 do (the check type's ID carried by a QA_Check_Item_Detail) and
    ''' drives it. The form disposes itself as it closes, on which Mono's ShowDialog throws after the
    ''' form has closed; its result stands.
    ''' </summary>
    Private Shared Function CarryOut(Screens As ScreenDialogs, Type As Guid, Drive As Action(Of frmQA_Facility_Check_Items), ByRef Window As frmQA_Facility_Check_Items) As DialogResult
        ' Result stays None if the form never returns a result.
        Dim User As DalviTra.User = Admin()
        Dim Result As DialogResult = DialogResult.None
        ' A ByRef parameter cannot be used inside a lambda in Visual Basic, so the shown form is
        ' caught in this local and copied to Window afterwards.
        Dim Shown As frmQA_Facility_Check_Items = Nothing
        Screens.Run(Function() New frmQA_Facility_Check_Items(), Drive,
                    Sub(Form)
                        Shown = Form
                        Try
                            Result = Form.ShowDialog(User, New DalviTra.QA_Check_Item_Detail(Type))
                        Catch ex As ObjectDisposedException When Form.IsDisposed
                            Result = Form.DialogResult
                        End Try
                    End Sub)
        Window = Shown
        Return Result
    End Function

    <Fact>
    Public Sub ACheckIsAnsweredSignedAndSaved()
        ' Two details, both answered as passed by the driver below: "3" with "Tight" for the
        ' first, and empty strings for the second.
        Dim F As New Facility("Seals", False, "Hinges", False)
        Dim Screens As New ScreenDialogs()
        Screens.Drivers("frmQA_Facility_Check_Item_Details") = Sub(Details) Answer(Details, True, "3", "Tight", True, "", "")
        Dim Window As frmQA_Facility_Check_Items = Nothing
        Dim Result = CarryOut(Screens, F.Type,
                              Sub(Form)
                                  ' Opens the details dialog for row 0's item, where the driver
                                  ' for frmQA_Facility_Check_Item_Details answers and saves.
                                  ClickButton(Form, "dgFacilityCheckItems", "Check")
                                  Draw(Find(Of PictureBox)(Form, "imgSignatureBox"))
                                  ' cmdCancel is the closing button. With the signature drawn and
                                  ' nothing failed, closing needs no further prompt.
                                  ModalDialogs.Press(Form, "cmdCancel")
                              End Sub, Window)

        ' The only dialog is the details save message. The close itself raises none.
        Assert.Equal("Saved | Facility Checks Saved", Said(Screens))
        Assert.Equal(DialogResult.OK, Result)
        Assert.NotNull(Window.QA_Facility_Answer_Header)
        Dim Header As New DalviTra.QA_Facility_Answer_Header(CType(F.Header, Guid))
        Assert.Equal(Window.QA_Facility_Answer_Header.ID, Header.ID)
        Assert.NotNull(Header.Signature)
        Assert.Null(Header.SupervisorSignature)
        ' Counts only passed answers under this header, so 2 means both details were saved as
        ' passed.
        Assert.Equal(2L, CLng(Scalar("SELECT count(*) FROM tblQA_FACILITY_ANSWER_DETAIL WHERE Header = @p0 AND Passed", Header.ID)))
        ' Concatenates in SQL, so a single scalar checks both Value and Comments of the first
        ' detail.
        Assert.Equal("3|Tight", CStr(Scalar("SELECT Value || '|' || Comments FROM tblQA_FACILITY_ANSWER_DETAIL WHERE CheckDetail = @p0", F.Details(0))))
    End Sub

    ''' <summary>
    ''' The folder the mail server stand-in (stubs/Smtp) on the port of the seed's "SMTP Server" writes
    ''' the messages to; it is started when the port is not answering.
    ''' </summary>
    Private Shared Function MailFolder() As String
        ' The port is whatever follows the last ":" of the SMTP Server setting, e.g.
        ' "localhost:2525" gives "2525".
        Dim Port As String = DalviTra.Settings.Setting("SMTP Server").Split(":"c).Last()
        Try
            ' The connection is opened only as a probe. If it succeeds, something is already
            ' listening and nothing is started.
            Using Client As New Net.Sockets.TcpClient("127.0.0.1", CInt(Port))
            End Using
        Catch ex As Net.Sockets.SocketException
            ' Walks up from the test assembly's folder until one holds stubs/Smtp/start. If no
            ' parent does, Root ends as Nothing and the next line throws.
            Dim Root As New IO.DirectoryInfo(IO.Path.GetDirectoryName(GetType(QAFacilityChecksTests).Assembly.Location))
            While Root IsNot Nothing AndAlso Not IO.File.Exists(IO.Path.Combine(Root.FullName, "stubs/Smtp/start"))
                Root = Root.Parent
            End While
            ' Waits for the start script to finish before the log is read.
            Process.Start(New ProcessStartInfo("bash", $"{IO.Path.Combine(Root.FullName, "stubs/Smtp/start")} {Port}") With {.UseShellExecute = False}).WaitForExit()
        End Try
        ' The folder is the rest of the log's first line after " to ", e.g. "listening, writing to
        ' /tmp/mail" gives "/tmp/mail".
        Dim Line As String = IO.File.ReadLines($"/tmp/smtp.{Port}.log").First()
        Return Line.Substring(Line.IndexOf(" to ") + 4).Trim()
    End Function

    <Fact>
    Public Sub AFailedCheckIsSignedOffByASupervisorAndMailed()
        ' A single detail, which the driver fails with value "9" and comment "Torn".
        Dim F As New Facility("Seals", False)
        Dim Folder As String = MailFolder()
        Dim Screens As New ScreenDialogs()
        Dim Window As frmQA_Facility_Check_Items = Nothing
        Dim StayedOpen As Boolean
        Screens.Drivers("frmQA_Facility_Check_Item_Details") = Sub(Details) Answer(Details, False, "9", "Torn")
        CarryOut(Screens, F.Type,
                 Sub(Form)
                     ' Unticked here as in the export test, so the two messages asserted below are
                     ' the only dialogs.
                     Find(Of CheckBox)(Form, "chkAutoPrint").Checked = False
                     ClickButton(Form, "dgFacilityCheckItems", "Check")
                     Draw(Find(Of PictureBox)(Form, "imgSignatureBox"))
                     ' The first close, with a failed detail, must not close the form. It has to
                     ' ask for the supervisor's signature instead.
                     ModalDialogs.Press(Form, "cmdCancel")
                     ' Read between the two closes: the form is still shown and the supervisor box
                     ' has appeared.
                     StayedOpen = Form.Visible AndAlso Find(Of PictureBox)(Form, "imgSupervisorSignatureBox").Visible
                     Draw(Find(Of PictureBox)(Form, "imgSupervisorSignatureBox"))
                     ' The second close, now signed by the supervisor, saves and lets the form
                     ' close.
                     ModalDialogs.Press(Form, "cmdCancel")
                 End Sub, Window)

        Assert.Equal("Saved | Facility Checks Saved // Facility check has failed, supervisors signature is required | Manager signature required", Said(Screens))
        Assert.True(StayedOpen)
        Dim Header As New DalviTra.QA_Facility_Answer_Header(CType(F.Header, Guid))
        Assert.NotNull(Header.Signature)
        Assert.NotNull(Header.SupervisorSignature)
        ' The subject carries both the check number and the unique type name, so a mail left by
        ' another run cannot match.
        Dim Subject As String = $"Subject: Facility check {Header.CheckNumber} failed: {F.Name}"
        Dim Sent As String = Nothing
        ' The mail may arrive after the form has closed, so the folder is polled up to 100 times
        ' at 200 ms, about 20 seconds in all.
        For Wait As Integer = 1 To 100
            Sent = IO.Directory.GetFiles(Folder).Select(Function(File) IO.File.ReadAllText(File)).FirstOrDefault(Function(Mail) Mail.Contains(Subject))
            If Sent IsNot Nothing Then Exit For
            Threading.Thread.Sleep(200)
        Next
        Assert.NotNull(Sent)
        Assert.Contains("To: qa@localhost" & vbLf, Sent)
        ' Both header lines end in a bare line feed, so the assertion matches whole lines rather
        ' than prefixes.
        Assert.Contains("Attachments: QA_Facility_Check.pdf" & vbLf, Sent)
    End Sub

    <Fact>
    Public Sub ACheckCannotCloseUnsigned()
        Dim F As New Facility("Seals", False)
        Dim Screens As New ScreenDialogs()
        Dim Window As frmQA_Facility_Check_Items = Nothing
        Dim StayedOpen As Boolean
        ' The single detail is answered as passed with an empty value and comment, so the
        ' signature is the only thing missing at the first close.
        Screens.Drivers("frmQA_Facility_Check_Item_Details") = Sub(Details) Answer(Details, True, "", "")
        CarryOut(Screens, F.Type,
                 Sub(Form)
                     ClickButton(Form, "dgFacilityCheckItems", "Check")
                     ' Closing before anything is drawn gives "Signature Required" and must leave
                     ' the form open.
                     ModalDialogs.Press(Form, "cmdCancel")
                     StayedOpen = Form.Visible
                     Draw(Find(Of PictureBox)(Form, "imgSignatureBox"))
                     ModalDialogs.Press(Form, "cmdCancel")
                 End Sub, Window)

        Assert.Equal("Saved | Facility Checks Saved // Signature Required | Signature Required", Said(Screens))
        Assert.True(StayedOpen)
        Assert.NotNull(New DalviTra.QA_Facility_Answer_Header(CType(F.Header, Guid)).Signature)
    End Sub

    <Fact>
    Public Sub AMandatoryCommentLeftEmptySavesNothing()
        ' The detail's comment is mandatory.
        Dim F As New Facility("Seals", True)
        Dim Screens As New ScreenDialogs()
        Dim Window As frmQA_Facility_Check_Items = Nothing
        Screens.Drivers("frmQA_Facility_Check_Item_Details") = Sub(Details)
                                                                    ' A single space counts as a missing comment. The
                                                                    ' save is refused, and the driver then cancels the
                                                                    ' details dialog.
                                                                    Answer(Details, True, "3", " ")
                                                                    ModalDialogs.Press(Details, "cmdCancel")
                                                                End Sub
        Dim Result = CarryOut(Screens, F.Type,
                              Sub(Form)
                                  ClickButton(Form, "dgFacilityCheckItems", "Check")
                                  ModalDialogs.Press(Form, "cmdCancel")
                              End Sub, Window)

        Assert.Equal("Data Missing | You have comments missing for comments that are mandatory", Said(Screens))
        ' The check window still closes with OK, but F.Header stays Nothing because no answer
        ' header was written.
        Assert.Equal(DialogResult.OK, Result)
        Assert.Null(F.Header)
    End Sub

    <Fact>
    Public Sub ASignedCheckIsExportedAsItsReport()
        Dim F As New Facility("Seals", False)
        Dim File As String = IO.Path.Combine(IO.Path.GetTempPath(), "facility-" & Guid.NewGuid.ToString("N") & ".pdf")
        Dim Screens As New ScreenDialogs()
        Dim Window As frmQA_Facility_Check_Items = Nothing
        Screens.Drivers("frmQA_Facility_Check_Item_Details") = Sub(Details) Answer(Details, True, "3", "")
        ' Installed before the form opens, so the Save As dialog raised by cmdPrint is answered
        ' with the temporary file.
        SaveAs(Screens, File)
        CarryOut(Screens, F.Type,
                 Sub(Form)
                     Find(Of CheckBox)(Form, "chkAutoPrint").Checked = False
                     ClickButton(Form, "dgFacilityCheckItems", "Check")
                     Draw(Find(Of PictureBox)(Form, "imgSignatureBox"))
                     ' Prints after the details were saved and the form was signed, so the report
                     ' has a check number to ask for.
                     ModalDialogs.Press(Form, "cmdPrint")
                     ModalDialogs.Press(Form, "cmdCancel")
                 End Sub, Window)

        Dim Number As Integer = New DalviTra.QA_Facility_Answer_Header(CType(F.Header, Guid)).CheckNumber
        ' The suggested name from this screen is "Facility Check Report N.pdf", unlike the
        ' history's "Facility Check N.pdf". The message boxes appear by caption alone because
        ' SaveAs owns the catch-all driver.
        Assert.Equal("Saved // Save As Facility Check Report " & Number & ".pdf // Saved", Said(Screens))
        Dim Report As String = IO.File.ReadAllText(File)
        ' The exported file is read as text. Its report file name and CheckNumber parameter show
        ' which report was run and for which check.
        Assert.Contains("QA_Facility_Checks.rpt", Report)
        Assert.Contains("@CheckNumber = " & Number, Report)
        IO.File.Delete(File)
    End Sub

    <Fact>
    Public Sub TheFactoryStartCheckRecordsWhenItWasLastRun()
        Dim F As New Facility("Seals", False)
        Dim Screens As New ScreenDialogs()
        Dim Window As frmQA_Facility_Check_Items = Nothing
        ' Allows a minute for clock differences between the test and the database.
        Dim Before As DateTime = DateTime.Now.AddMinutes(-1)
        Dim LastRun As String = Nothing
        ' Makes this type the factory start check and blanks its last-run time. WithSettings puts
        ' both back afterwards.
        WithSettings(New Dictionary(Of String, String) From {{"QA_FactoryStartCheck", F.Type.ToString}, {"QA_FactoryStartCheck_LastRun", ""}},
            Sub()
                ' Only opens and closes the check, answering nothing, which is still enough to
                ' update the last-run setting.
                CarryOut(Screens, F.Type, Sub(Form) ModalDialogs.Press(Form, "cmdCancel"), Window)
                LastRun = DalviTra.Settings.Setting("QA_FactoryStartCheck_LastRun")
            End Sub)
        Assert.True(Said(Screens) = "", Said(Screens))
        Assert.True(DateTime.Parse(LastRun) > Before, LastRun)
    End Sub

    <Fact>
    Public Sub AMapCheckKeepsTheMarksDrawnOnTheMap()
        Dim F As New Facility("Seals", False)
        ' A white 200 by 100 PNG stored as the type's map, so the width can be checked and a red
        ' mark stands out.
        Using Map As New Bitmap(200, 100), Stream As New IO.MemoryStream()
            Using G As Graphics = Graphics.FromImage(Map)
                G.Clear(Color.White)
            End Using
            Map.Save(Stream, Imaging.ImageFormat.Png)
            Scalar("UPDATE tblQA_CHECK_TYPES SET MapCheck = true, MapCheckFile = @p1 WHERE ID = @p0", F.Type, Stream.ToArray())
        End Using
        ' The map item comes after an ordinary item, so the map is saved onto a check already made.
        Dim MapItem As Guid = CType(Scalar("INSERT INTO tblQA_CHECK_ITEMS (QACheckType, Name, SystemEntry, SortOrder, LastModifiedBy) VALUES (@p0, 'Map', true, 1, @p1) RETURNING ID", F.Type, Admin().ID), Guid)
        ' The map item's only detail. The test reads its saved comment at the end.
        Dim Traps As Guid = CType(Scalar("INSERT INTO tblQA_CHECK_ITEMS_DETAIL (ItemHeader, Name, LastModifiedBy) VALUES (@p0, 'Traps', @p1) RETURNING ID", MapItem, Admin().ID), Guid)
        Dim Screens As New ScreenDialogs()
        Dim Window As frmQA_Facility_Check_Items = Nothing
        Dim Shown As Boolean
        Screens.Drivers("frmQA_Facility_Check_Item_Details") = Sub(Details)
                                                                    Dim Picture As PictureBox = Find(Of PictureBox)(Details, "imgImageCheck")
                                                                    ' Only the map item's dialog shows the picture, so
                                                                    ' the ordinary Doors item is just answered and
                                                                    ' saved.
                                                                    If Not Picture.Visible Then
                                                                        Answer(Details, True, "", "")
                                                                        Return
                                                                    End If
                                                                    ' Width 200 shows the stored map was loaded into the
                                                                    ' box.
                                                                    Shown = Picture.Image.Width = 200
                                                                    Draw(Picture)
                                                                    ModalDialogs.Type(Details, "txtImageComments", "Trap 3 moved")
                                                                    ModalDialogs.Press(Details, "cmdSave")
                                                                End Sub
        CarryOut(Screens, F.Type,
                 Sub(Form)
                     ClickButton(Form, "dgFacilityCheckItems", "Check")
                     ' Row 1 is the map item, opened after Doors was saved.
                     ClickButton(Form, "dgFacilityCheckItems", "Check", 1)
                     Draw(Find(Of PictureBox)(Form, "imgSignatureBox"))
                     ModalDialogs.Press(Form, "cmdCancel")
                 End Sub, Window)

        ' One save message for each item. Closing raises none.
        Assert.Equal("Saved | Facility Checks Saved // Saved | Facility Checks Saved", Said(Screens))
        Assert.True(Shown)
        Dim Header As New DalviTra.QA_Facility_Answer_Header(CType(F.Header, Guid))
        Using Result As New Bitmap(New IO.MemoryStream(Header.ImageCheckResult))
            ' Just below the stroke Draw makes along y=20 from x=10 to x=60. Red above 200, with
            ' green and blue below 80, means the mark was kept in red on the white map.
            Dim Mark As Color = Result.GetPixel(31, 21)
            Assert.True(Mark.R > 200 AndAlso Mark.G < 80 AndAlso Mark.B < 80, Mark.ToString)
        End Using
        Assert.NotNull(Header.Signature)
        Assert.Equal("Trap 3 moved", Scalar("SELECT Comments FROM tblQA_FACILITY_ANSWER_DETAIL WHERE Header = @p0 AND CheckDetail = @p1", Header.ID, Traps))
    End Sub

    <Fact>
    Public Sub ATimedDetailIsHiddenUntilItIsDueAgain()
        Dim F As New Facility("Seals", False, "Fridge temperature", False)
        ' The second detail is timed and due only every 4 hours.
        Scalar("UPDATE tblQA_CHECK_ITEMS_DETAIL SET UseTimedChecks = true, HoursBetweenCheck = 4 WHERE ID = @p0", F.Details(1))
        Dim Earlier As DalviTra.QA_Facility_Answer_Header = SavedCheck(F)
        ' Moves the earlier answers back one hour. At one hour of four, the timed detail is not
        ' yet due again.
        Scalar("UPDATE tblQA_FACILITY_ANSWER_DETAIL SET LastModified = now() - interval '1 hour' WHERE Header = @p0", Earlier.ID)
        Dim Screens As New ScreenDialogs()
        Dim Window As frmQA_Facility_Check_Items = Nothing
        Dim Visible As New List(Of String)
        Screens.Drivers("frmQA_Facility_Check_Item_Details") = Sub(Details)
                                                                    Dim Grid As DataGridView = Find(Of DataGridView)(Details, "dgFacilityCheckItemChecks")
                                                                    ' Records the names of the visible rows before
                                                                    ' answering. Answer then fills row 0, the visible
                                                                    ' Seals row.
                                                                    Visible.AddRange(Grid.Rows.Cast(Of DataGridViewRow).Where(Function(r) r.Visible).Select(Function(r) CStr(r.Cells("Name").Value)))
                                                                    Answer(Details, True, "", "")
                                                                End Sub
        CarryOut(Screens, F.Type,
                 Sub(Form)
                     ClickButton(Form, "dgFacilityCheckItems", "Check")
                     Draw(Find(Of PictureBox)(Form, "imgSignatureBox"))
                     ModalDialogs.Press(Form, "cmdCancel")
                 End Sub, Window)

        Assert.Equal({"Seals"}, Visible)
        ' Only Seals was answered this time, so the new header has exactly one answer row.
        Assert.Equal(1L, CLng(Scalar("SELECT count(*) FROM tblQA_FACILITY_ANSWER_DETAIL WHERE Header = @p0", Window.QA_Facility_Answer_Header.ID)))
    End Sub

    <Fact>
    Public Sub TheInstructionsOfADetailAreShown()
        Dim F As New Facility("Seals", False)
        Dim Screens As New ScreenDialogs()
        Dim Window As frmQA_Facility_Check_Items = Nothing
        Screens.Drivers("frmQA_Facility_Check_Item_Details") = Sub(Details)
                                                                    Dim Grid As DataGridView = Find(Of DataGridView)(Details, "dgFacilityCheckItemChecks")
                                                                    ' The current cell is set to row 0 before the double
                                                                    ' click, so a handler that reads the current row
                                                                    ' sees row 0.
                                                                    Grid.CurrentCell = Grid.Rows(0).Cells("Name")
                                                                    Dim DoubleClick = GetType(DataGridView).GetMethod("OnCellDoubleClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
                                                                    ' Double-clicking the imgComment cell of row 0 shows
                                                                    ' that detail's ManagementComment as the
                                                                    ' instructions.
                                                                    DoubleClick.Invoke(Grid, {New DataGridViewCellEventArgs(Grid.Columns("imgComment").Index, 0)})
                                                                    ModalDialogs.Press(Details, "cmdCancel")
                                                                End Sub
        CarryOut(Screens, F.Type,
                 Sub(Form)
                     ClickButton(Form, "dgFacilityCheckItems", "Check")
                     ModalDialogs.Press(Form, "cmdCancel")
                 End Sub, Window)

        Assert.Equal("Instructions for completing check | Look at the seals", Said(Screens))
    End Sub

    ''' <summary>Opens the history of a check type as the main screen's View Checks button does.</summary>
    Private Shared Sub History(Screens As ScreenDialogs, Type As Guid, Drive As Action(Of frmQA_Facility_History))
        ' Same pattern as CarryOut, but the result is not needed, so a disposed form only ends the
        ' call.
        Dim User As DalviTra.User = Admin()
        Screens.Run(Function() New frmQA_Facility_History(), Drive,
                    Sub(Form)
                        Try
                            Form.ShowDialog(User, New DalviTra.QA_Check_Item_Detail(Type))
                        Catch ex As ObjectDisposedException When Form.IsDisposed
                        End Try
                    End Sub)
    End Sub

    <Fact>
    Public Sub AnEarlierCheckIsViewedReadOnlyFromTheHistory()
        Dim F As New Facility("Seals", False, "Hinges", False)
        ' An earlier check whose first detail, Seals, failed.
        Dim Check As DalviTra.QA_Facility_Answer_Header = SavedCheck(F, False)
        Dim Listed As New List(Of Integer)
        Dim Answers As New List(Of String)
        Dim ReadOnlyView As Boolean
        Dim Screens As New ScreenDialogs()
        Screens.Drivers("frmQA_Facility_Check_Items") = Sub(Items)
                                                            ' Opens row 0's details from the check as shown by
                                                            ' the history's view, which must be read-only.
                                                            ClickButton(Items, "dgFacilityCheckItems", "View Checks")
                                                            ' Unticked before the check window closes, so no
                                                            ' report is printed.
                                                            Find(Of CheckBox)(Items, "chkAutoPrint").Checked = False
                                                            Items.Close()
                                                        End Sub
        Screens.Drivers("frmQA_Facility_Check_Item_Details") = Sub(Details)
                                                                    Dim Grid As DataGridView = Find(Of DataGridView)(Details, "dgFacilityCheckItemChecks")
                                                                    ' Both must hold: the grid refuses edits and Save is
                                                                    ' disabled.
                                                                    ReadOnlyView = Grid.ReadOnly AndAlso Not Find(Of Button)(Details, "cmdSave").Enabled
                                                                    ' Each row becomes "Name Passed Comments", e.g.
                                                                    ' "Seals False Answer 0".
                                                                    Answers.AddRange(Grid.Rows.Cast(Of DataGridViewRow).Select(Function(r) String.Format("{0} {1} {2}", r.Cells("Name").Value, r.Cells("Passed").Value, r.Cells("Comments").Value)))
                                                                    ModalDialogs.Press(Details, "cmdCancel")
                                                                End Sub
        History(Screens, F.Type,
                Sub(Form)
                    Dim Grid As DataGridView = Find(Of DataGridView)(Form, "dgFacilityAnswerHeaderHistory")
                    Listed.AddRange(Grid.Rows.Cast(Of DataGridViewRow).Select(Function(r) CInt(r.Cells("Check Number").Value)))
                    ' Views the selected row of the history, the only check of this type.
                    ModalDialogs.Press(Form, "cmdView")
                    Form.Close()
                End Sub)

        Assert.True(Said(Screens) = "", Said(Screens))
        Assert.Equal({Check.CheckNumber}, Listed)
        Assert.True(ReadOnlyView)
        Assert.Equal({"Seals False Answer 0", "Hinges True Answer 1"}, Answers)
    End Sub

    <Fact>
    Public Sub AnItemNotAnsweredInAnEarlierCheckSaysSo()
        Dim F As New Facility("Seals", False)
        SavedCheck(F)
        ' Walls is added after the earlier check was saved, so that check has no answers for it.
        ' SortOrder 1 places it at row 1.
        Scalar("INSERT INTO tblQA_CHECK_ITEMS (QACheckType, Name, SortOrder, LastModifiedBy) VALUES (@p0, 'Walls', 1, @p1)", F.Type, Admin().ID)
        Dim Screens As New ScreenDialogs()
        Screens.Drivers("frmQA_Facility_Check_Items") = Sub(Items)
                                                            ' Asks to view Walls in the earlier check, which
                                                            ' shows a message instead of the details dialog.
                                                            ClickButton(Items, "dgFacilityCheckItems", "View Checks", 1)
                                                            Items.Close()
                                                        End Sub
        History(Screens, F.Type,
                Sub(Form)
                    ModalDialogs.Press(Form, "cmdView")
                    Form.Close()
                End Sub)

        Assert.Equal("Check not answered | This item was not answered when the facility check was carried out, so there is nothing to view.", Said(Screens))
    End Sub

    <Fact>
    Public Sub TheHistoryIsSearchedByCheckNumber()
        Dim F As New Facility("Seals", False)
        SavedCheck(F)
        Dim Wanted As DalviTra.QA_Facility_Answer_Header = SavedCheck(F)
        Dim Before, After As New List(Of Integer)
        Dim Screens As New ScreenDialogs()
        History(Screens, F.Type,
                Sub(Form)
                    Dim Grid As DataGridView = Find(Of DataGridView)(Form, "dgFacilityAnswerHeaderHistory")
                    ' Both saved checks are listed before the search.
                    Before.AddRange(Grid.Rows.Cast(Of DataGridViewRow).Select(Function(r) CInt(r.Cells("Check Number").Value)))
                    ' Searching for the second check's number must narrow the list to that check
                    ' alone.
                    ModalDialogs.Type(Form, "txtSearch", CStr(Wanted.CheckNumber))
                    ModalDialogs.Press(Form, "cmdSearch")
                    After.AddRange(Grid.Rows.Cast(Of DataGridViewRow).Select(Function(r) CInt(r.Cells("Check Number").Value)))
                    Form.Close()
                End Sub)

        Assert.True(Said(Screens) = "", Said(Screens))
        Assert.Equal(2, Before.Count)
        Assert.Equal({Wanted.CheckNumber}, After)
    End Sub

    <Fact>
    Public Sub AnEarlierCheckIsExportedFromTheHistory()
        Dim F As New Facility("Seals", False)
        Dim Check As DalviTra.QA_Facility_Answer_Header = SavedCheck(F)
        Dim File As String = IO.Path.Combine(IO.Path.GetTempPath(), "facility-" & Guid.NewGuid.ToString("N") & ".pdf")
        Dim Screens As New ScreenDialogs()
        SaveAs(Screens, File)
        History(Screens, F.Type,
                Sub(Form)
                    ' Exports the selected check. Its suggested file name, recorded by SaveAs, is
                    ' "Facility Check N.pdf".
                    ModalDialogs.Press(Form, "cmdPrint")
                    Form.Close()
                End Sub)

        Assert.Equal("Save As Facility Check " & Check.CheckNumber & ".pdf // Saved", Said(Screens))
        Assert.Contains("@CheckNumber = " & Check.CheckNumber, IO.File.ReadAllText(File))
        IO.File.Delete(File)
    End Sub

    <Fact>
    Public Sub TheFacilityChecksScreenRefusesWithoutTheLicence()
        Dim User As DalviTra.User = Admin()
        Dim Screens As New ScreenDialogs()
        ' The driver closes the screen if it opens at all. A refusal shows only the licence
        ' message.
        Screens.Run(Function() New frmQA_Facility_Checks(), Sub(Screen) Screen.Close(), Sub(Screen) Screen.Show(User))
        ' The expected text is the library's own message constant, so a change to its wording does
        ' not break the test.
        Assert.Equal("License | " & PritaRia.Licensed_Modules.Not_Licensed_Module_Message, Said(Screens))
    End Sub

    <Fact>
    Public Sub TheFacilityChecksScreenRefusesAUserWithoutAQARole()
        Dim Username As String = Unique("clerk").Replace(" ", ".")
        ' A new user with no roles, given a unique name with the spaces turned to dots.
        Scalar("INSERT INTO tblUSERS (Username, Name) VALUES (@p0, 'Sales Clerk')", Username)
        Dim Clerk As New DalviTra.User(Username)
        Dim Screens As New ScreenDialogs()
        Screens.Run(Function() New frmQA_Facility_Checks(), Sub(Screen) Screen.Close(), Sub(Screen) Screen.Show(Clerk))
        ' StartsWith, because only the first part of the message is asserted.
        Assert.StartsWith("Access Denied | You do not have access to this screen.", Said(Screens))
    End Sub

End Class
