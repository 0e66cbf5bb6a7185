' Tests label room checks in two ways. One opens the check screen from frmLabel_Room_Checks with
' its Load handler removed, and the other calls Label_Room_Check_Header and
' Label_Room_Check_Additional_Rolls directly. For screen tests, Session passes through FromTheList
' to ActionDialogs: the list is shown, its date is set, a row is chosen and New or View is
' pressed. The check screen and any file or save pickers it opens then take the queued answers in
' order. Scalar seeds products, users and settings with direct SQL and reads columns back. Tests
' that change a tblSETTINGS value restore the earlier value in a Finally block.
Imports DalviTra

''' <summary>
''' Jobs of 069_LabelRoomChecks. The list (frmLabel_Room_Checks) is licensed and no licence is
''' installed, so it refuses; behind it (its Load taken off) a check is taken through the check
''' screen from new to COMPLETE and printed, and a COMPLETE check is edited where the site allows it.
''' Other jobs are tested through the data layer the check screen calls: a check saved, listed from
''' its day, invalidated (listed only with the invalidated), and an extra roll saved under it.
''' </summary>
Public Class LabelRoomChecksTests

    ''' <summary>
    ''' Connects first because it is often the first database call a test makes.
    ''' </summary>
    Private Shared Function Admin() As User
        TestDatabase.Connect()
        Return New User(TestDatabase.AdminUsername)
    End Function

    ''' <summary>
    ''' Returns the first column of the first row, or Nothing when there is no row. Inserts use
    ''' RETURNING to hand back the new ID.
    ''' </summary>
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
        ' Eight upper-case hex digits serve as both the group's code and its name, so each product
        ' gets a group of its own.
        Dim Code As String = Guid.NewGuid.ToString("N").Substring(0, 8).ToUpper
        Dim Group As Object = Scalar("INSERT INTO tblPRODUCT_GROUP (GroupCode, Name) VALUES (@p0, @p0) RETURNING ID", Code)
        Return CType(Scalar("INSERT INTO tblPRODUCT (ProductCode, Name, ProductGroup, Finished, LastModifiedBy) VALUES (@p0, @p1, @p2, true, @p3) RETURNING ID",
                            Code, "Strawberries 400g " & Code, Group, Admin().ID), Guid)
    End Function

    ''' <summary>A new check as the check screen's Save fills it for section 1 and the first label.</summary>
    Private Shared Function NewCheck(Product As Guid, Day As Date) As Label_Room_Check_Header
        ' Status INPROG1 and section 1 completed by the admin. The quantities 500 and 2 and the
        ' byte arrays are read back unchanged by ASavedCheckIsNumberedAndListedFromItsDay. Times
        ' are set on Day at 06:00, 06:30 and 07:00, with delivery two days later.
        Dim Check As New Label_Room_Check_Header With {
            .Status = New Status("INPROG1", "QA_LABELROOM").ID, .Section1Date = Day, .Product = Product,
            .Grower = New Guid("00000000-0000-0000-0000-0000000000f1"), .DepotDeliveryDate = Day.AddDays(2),
            .WherePrinted = "Label Room", .Section1CompletedBy = Admin().ID, .QuantityToPrint = 500, .NumberOfRolls = 2,
            .StartTime = Day.AddHours(6), .TimeOfFirstCheck = Day.AddHours(6.5), .TimeOfCheck = Day.AddHours(7),
            .Section2FirstImage = {1, 2, 3}, .Section2Signature1stLabel = {4, 5}}
        Check.Save()
        Return Check
    End Function

    ''' <summary>A label of the LABEL group, of a type (a punnet label unless named).</summary>
    Private Shared Function NewLabel(Optional Type As String = "Punnet Label") As Guid
        ' ON CONFLICT DO NOTHING lets every test call this, while the LABEL group is created only
        ' once.
        Scalar("INSERT INTO tblPRODUCT_GROUP (GroupCode, Name, Produce, RawMaterial, Packaging) VALUES ('LABEL', 'Labels', false, false, true) ON CONFLICT (GroupCode) DO NOTHING")
        Dim Code As String = "L" & Guid.NewGuid.ToString("N").Substring(0, 7).ToUpper
        ' The label's type is found through Control_Data under PRODUCT_LABEL_TYPE by its name, for
        ' example "Flash Label" in the section-3 skip test.
        Return CType(Scalar("INSERT INTO tblPRODUCT (ProductCode, Name, ProductGroup, Produce, Type, LastModifiedBy) VALUES (@p0, @p1, @p2, false, @p3, @p4) RETURNING ID",
                            Code, Type & " " & Code, New Product_Group("LABEL").ID, New Control_Data("PRODUCT_LABEL_TYPE", Type).ID, Admin().ID), Guid)
    End Function

    Private Shared Function Find(Of T As Control)(Window As Form, Name As String) As T
        Return DirectCast(Window.Controls.Find(Name, True).Single(), T)
    End Function

    ''' <summary>Draws a stroke on a box as the mouse does with its left button held.</summary>
    Private Shared Sub Draw(Window As Form, Box As String)
        ' OnMouseMove is protected, so it is invoked by reflection. The PictureBox's handlers then
        ' see a left-button drag through 11 points, from x=10 to x=60 in steps of 5 along y=20.
        Dim Move = GetType(Control).GetMethod("OnMouseMove", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        For x As Integer = 10 To 60 Step 5
            Move.Invoke(Find(Of PictureBox)(Window, Box), {New MouseEventArgs(MouseButtons.Left, 0, x, 20, 0)})
        Next
    End Sub

    ''' <summary>A photo of a label, in a file as the camera or a user leaves one.</summary>
    Private Shared Function Photo() As String
        ' Each call writes a new 320×240 gold PNG to the temp folder. Callers delete it when done.
        Dim File As String = IO.Path.Combine(IO.Path.GetTempPath(), "label_" & Guid.NewGuid.ToString("N") & ".png")
        Using Picture As New Bitmap(320, 240)
            Using Paint As Graphics = Graphics.FromImage(Picture)
                Paint.Clear(Color.Gold)
            End Using
            Picture.Save(File, Imaging.ImageFormat.Png)
        End Using
        Return File
    End Function

    ''' <summary>
    ''' The list as the menu makes it, its Load (the role and licence checks, which refuse with no licence
    ''' installed) taken off: the drive lists the checks from a day, as Load goes on to do, and acts on
    ''' them. Gives back the windows it opened; each is handed to the next answer.
    ''' </summary>
    Private Shared Function FromTheList(Day As Date, Drive As Action(Of Form), ParamArray Answers As Action(Of Form)()) As List(Of String)
        Dim User As User = Admin()
        Dim Dialogs As New ActionDialogs()
        For Each Answer In Answers
            Dialogs.Answers.Enqueue(Answer)
        Next
        ' WithoutLoad takes the named Load handler off the list, so the licence and role checks
        ' never run. Show(User) is the list's own overload.
        Dialogs.Run(Function() ScreenDialogs.WithoutLoad(New Label_Room_Checks.frmLabel_Room_Checks(), "frmLabel_Room_Checks_Load"),
                    Sub(Window) DirectCast(Window, Label_Room_Checks.frmLabel_Room_Checks).Show(User),
                    Sub(List)
                        ' The date is set before Drive because the check's row has to be in the
                        ' grid when Choose looks for it.
                        Find(Of DateTimePicker)(List, "dtpDateFrom").Value = Day
                        Drive(List)
                        ' Closing the list ends the run, and Dialogs then holds every window that
                        ' opened.
                        List.Close()
                    End Sub, Modal:=False)
        Return Dialogs.Dialogs
    End Function

    ''' <summary>Opens a check from the list (View on its row), or a new one (New), and drives the check screen.</summary>
    Private Shared Function Session(Day As Date, Check As Guid, Drive As Action(Of Form), ParamArray Files As Action(Of Form)()) As List(Of String)
        ' The check screen takes the first answer (Drive). Files answer the pickers it opens
        ' afterwards, in order.
        Return FromTheList(Day, Sub(List)
                                    Choose(List, Check)
                                    ' Guid.Empty means a new check; otherwise the chosen row is
                                    ' viewed.
                                    ModalDialogs.Press(List, If(Check = Guid.Empty, "cmdNew", "cmdView"))
                                End Sub, {Drive}.Concat(Files).ToArray())
    End Function

    Private Shared Sub Choose(List As Form, Check As Guid)
        Dim Grid As DataGridView = Find(Of DataGridView)(List, "dgChecks")
        For Each Row As DataGridViewRow In Grid.Rows
            ' Leaves the current cell unchanged when Check is empty or not listed.
            If Check <> Guid.Empty AndAlso CType(Row.Cells("ID").Value, Guid) = Check Then Grid.CurrentCell = Row.Cells("Number")
        Next
    End Sub

    ''' <summary>One of section 3's three write-ups of the printed label, and its signature.</summary>
    Private Shared Sub WriteUp(Window As Form, Column As Integer, Day As Date)
        ' Section 3's tab is brought forward before its fields are filled.
        Find(Of TabControl)(Window, "TabControl1").SelectedTab = Find(Of TabPage)(Window, "tabSection3")
        For Each Field In {"Customer", "Product", "Variety", "SupplierCode", "Class", "BarCode", "PunnetWeight", "Scan"}
            ' Field names follow txtWrite<Field><Column>. "Class 1" is read back as
            ' Section3Chk3Class after column 3.
            ModalDialogs.Type(Window, "txtWrite" & Field & Column, If(Field = "Class", "Class 1", Field & " as printed"))
        Next
        ModalDialogs.Type(Window, "txtCorrectFlash" & Column, "Half price")
        ' Column 3's picker is named with a different capital, "DEliveryDate3", so it is picked
        ' out by name.
        Find(Of DateTimePicker)(Window, If(Column = 3, "dtpDepotDEliveryDate3", "dtpDepotDeliveryDate" & Column)).Value = Day.AddDays(2)
        Find(Of DateTimePicker)(Window, "dtpDisplayUntil" & Column).Value = Day.AddDays(5)
        ' Delivery is 2 days after Day, display-until 5 days and best-before 6 days.
        Find(Of DateTimePicker)(Window, "dtpBestBefore" & Column).Value = Day.AddDays(6)
        Find(Of NumericUpDown)(Window, "numPrice" & Column).Value = 1.5D
        Find(Of RadioButton)(Window, "optFlashCorrect" & Column & "_Yes").Checked = True
        Find(Of RadioButton)(Window, "optSame" & Column & "Yes").Checked = True
        Draw(Window, "imgSection3Chk" & Column & "Sig")
    End Sub

    ''' <summary>A new check: section 1 (the grower left as it comes), the first label's photo and its signature.</summary>
    Private Shared Function FirstLabel(Day As Date, Product As Guid, Label As Guid, Picture As String) As List(Of String)
        Return Session(Day, Guid.Empty,
            Sub(Window)
                ' The product and label combos are set by ID through SelectedValue.
                Find(Of EvtaVio.WELTERACombo)(Window, "cboFinishedProduct").SelectedValue = Product
                Find(Of EvtaVio.WELTERACombo)(Window, "cboLabel").SelectedValue = Label
                Find(Of NumericUpDown)(Window, "numQtyToPrint").Value = 500
                Find(Of NumericUpDown)(Window, "numRolls").Value = 2
                Find(Of TabControl)(Window, "TabControl1").SelectedTab = Find(Of TabPage)(Window, "tabSection2")
                ' The first-image button opens a file picker, answered with the photo through
                ' ChooseFile.
                ModalDialogs.Press(Window, "cmdSection2FirstImage")
                Draw(Window, "imgSignatureBoxSection21stLabel")
                ' Saving without closing the window lets the next queued answer, the file picker,
                ' still be handled in this session.
                ModalDialogs.Press(Window, "cmdSave")
            End Sub, Sub(Files) ActionDialogs.ChooseFile(Files, Picture))
    End Function

    ''' <summary>The last label: its photo, the two answers and its signature.</summary>
    Private Shared Function LastLabel(Day As Date, Check As Guid, Picture As String) As List(Of String)
        Return Session(Day, Check,
            Sub(Window)
                Find(Of TabControl)(Window, "TabControl1").SelectedTab = Find(Of TabPage)(Window, "tabSection2")
                ' Opens the file picker for the last label's photo, answered the same way.
                ModalDialogs.Press(Window, "cmdSection2LastImage")
                Find(Of RadioButton)(Window, "optPreprintedFilmFinalCheclYes").Checked = True
                Find(Of RadioButton)(Window, "optLabelSameAsFirstYes").Checked = True
                Draw(Window, "imgSignatureBoxSection2")
                ModalDialogs.Press(Window, "cmdSave")
                Window.Close()
            End Sub, Sub(Files) ActionDialogs.ChooseFile(Files, Picture))
    End Function

    ''' <summary>Returns and the section 1 sign-off.</summary>
    Private Shared Function SignOff(Day As Date, Check As Guid) As List(Of String)
        Return Session(Day, Check,
            Sub(Window)
                Find(Of TabControl)(Window, "TabControl1").SelectedTab = Find(Of TabPage)(Window, "tabSection1")
                ' 35 rolls returned, asserted as QtyReturned once the check is COMPLETE.
                Find(Of NumericUpDown)(Window, "numReturnQty").Value = 35
                Draw(Window, "imgSignatureBoxSection1")
                ModalDialogs.Press(Window, "cmdSave")
                Window.Close()
            End Sub)
    End Function

    ''' <summary>Windows other than the check screen and its picture picker: messages and errors.</summary>
    Private Shared Function Messages(Said As List(Of String)) As IEnumerable(Of String)
        ' Keeps only windows that are neither the check screen nor its picker, which leaves
        ' messages and errors.
        Return Said.Where(Function(Window) Not Window.StartsWith("Label Room Checks Detail |") AndAlso Not Window.StartsWith("Select Image |"))
    End Function

    <Fact>
    Public Sub ACheckGoesThroughEverySectionToCompleteAndIsPrinted()
        Dim Product As Guid = NewProduct(), Label As Guid = NewLabel(), Picture As String = Photo()
        Dim Day As Date = Date.Today
        Dim Check As Guid
        Dim Said As New List(Of String)
        ' Reloads the header on each call, so it reports the status after the latest save.
        Dim Status = Function() New Status(New Label_Room_Check_Header(Check).Status).Code

        Said.AddRange(FirstLabel(Day, Product, Label, Picture))
        ' Each product is new, so exactly this check belongs to it.
        Check = CType(Scalar("SELECT ID FROM tblLabel_Room_Check_Header WHERE Product = @p0", Product), Guid)
        Assert.Equal("INPROG1", Status())

        ' Section 3: the three write-ups, each signed in its own opening.
        For Column As Integer = 1 To 3
            ' A per-iteration copy of the loop counter for the lambda.
            Dim C As Integer = Column
            Said.AddRange(Session(Day, Check, Sub(Window)
                                                                           WriteUp(Window, C, Day)
                                                                           ModalDialogs.Press(Window, "cmdSave")
                                                                       End Sub))
            ' Each write-up moves the status one step: column 1 gives INPROG2, column 2 gives
            ' INPROG3 and column 3 gives INPROG4.
            Assert.Equal("INPROG" & (Column + 1), Status())
        Next
        Assert.True(New Label_Room_Check_Header(Check).Section3Complete)

        Said.AddRange(LastLabel(Day, Check, Picture))
        ' After the last label the status is INPROG6, and the sign-off then makes it COMPLETE.
        Assert.Equal("INPROG6", Status())

        Said.AddRange(SignOff(Day, Check))
        IO.File.Delete(Picture)

        ' Only the check screen and its picture picker opened: no message, no error.
        Assert.Empty(Messages(Said))
        Dim Done As New Label_Room_Check_Header(Check)
        Assert.Equal("COMPLETE", Status())
        Assert.Equal(35, Done.QtyReturned)
        Assert.NotNull(Done.Section1Signature)
        Assert.NotNull(Done.Section2LastImage)
        Assert.Equal("Class 1", Done.Section3Chk3Class)

        ' The PDF of the check, from the list's print.
        Dim Pdf As String = IO.Path.Combine(IO.Path.GetTempPath(), "label_room_" & Guid.NewGuid.ToString("N") & ".pdf")
        Dim Offered As String = Nothing
        FromTheList(Day, Sub(List)
                             Choose(List, Check)
                             ModalDialogs.Press(List, "cmdPrint")
                         End Sub,
                    Sub(SaveAs)
                        ' The file-name box is the combo whose text ends in ".pdf" and is not a
                        ' filter starting with "*".
                        Dim Name As ComboBox = SaveAs.Controls.OfType(Of ComboBox).Single(Function(c) c.Text.EndsWith(".pdf") AndAlso Not c.Text.StartsWith("*"))
                        Offered = Name.Text
                        Name.Text = Pdf
                        ' The Save button is found by its text with the & mnemonic marker removed.
                        SaveAs.Controls.OfType(Of Button).Single(Function(b) b.Text.Replace("&", "") = "Save").PerformClick()
                    End Sub)
        ' The offered name carries the check's number.
        Assert.Equal($"Label Room check {Done.Number}.pdf", Offered)
        Dim Written As String = IO.File.ReadAllText(Pdf)
        IO.File.Delete(Pdf)
        ' The written file is read as text and must contain the report's file name and its
        ' CheckNumber parameter.
        Assert.Contains("Label_Room_Check.rpt", Written)
        Assert.Contains($"@CheckNumber = {Done.Number}", Written)
    End Sub

    ''' <summary>
    ''' A COMPLETE check stays locked unless the site option QA_LabelRoomCheckAllowCompleteEditing is on;
    ''' with it, the check screen opens it for editing and saves the change, still COMPLETE.
    ''' </summary>
    <Fact>
    Public Sub ACompleteCheckIsEditedOnlyWhereTheSiteAllowsIt()
        ' Day is four days back, so this check is listed on its own date.
        Dim Day As Date = Date.Today.AddDays(-4)
        Dim Check As New Label_Room_Check_Header(NewCheck(NewProduct(), Day).ID)
        Dim Signed As Byte()
        ' Real JPEG bytes, so every image and signature field holds a picture that can be decoded
        ' when the screen loads it.
        Using Picture As New Bitmap(40, 20), Stream As New IO.MemoryStream()
            Picture.Save(Stream, Imaging.ImageFormat.Jpeg)
            Signed = Stream.ToArray()
        End Using
        With Check
            .Section2FirstImage = Signed : .Section2Signature1stLabel = Signed : .Section2LastImage = Signed : .Section2Signature = Signed
            .Section3Chk1Sig = Signed : .Section3Chk2Sig = Signed : .Section3Chk3Sig = Signed : .Section3Complete = True
            ' The check is fully signed and marked COMPLETE before any session opens it.
            .Section1Signature = Signed : .QtyReturned = 10 : .Status = New Status("COMPLETE", "QA_LABELROOM").ID
        End With
        Check.Save()
        Dim Editable As New List(Of Boolean)
        Dim Said As New List(Of String)
        ' Records whether numReturnQty is enabled, and changes it to 40 and saves only when it is.
        Dim Edit As Action(Of Form) = Sub(Window)
                                          Dim Returned As NumericUpDown = Find(Of NumericUpDown)(Window, "numReturnQty")
                                          Editable.Add(Returned.Enabled)
                                          If Returned.Enabled Then
                                              Returned.Value = 40
                                              ModalDialogs.Press(Window, "cmdSave")
                                          End If
                                          Window.Close()
                                      End Sub

        ' The first session runs with the setting as stored, and it must find the field locked.
        Said.AddRange(Session(Day, Check.ID, Edit))
        ' The earlier value is kept and written back in Finally, even when the session throws.
        Dim Before As Object = Scalar("SELECT Value FROM tblSETTINGS WHERE Setting = 'QA_LabelRoomCheckAllowCompleteEditing'")
        Scalar("UPDATE tblSETTINGS SET Value = 'True' WHERE Setting = 'QA_LabelRoomCheckAllowCompleteEditing'")
        Try
            Said.AddRange(Session(Day, Check.ID, Edit))
        Finally
            Scalar("UPDATE tblSETTINGS SET Value = @p0 WHERE Setting = 'QA_LabelRoomCheckAllowCompleteEditing'", Before)
        End Try

        ' Only the check screen's own entries were recorded.
        Assert.Empty(Said.Where(Function(Window) Not Window.StartsWith("Label Room Checks Detail |")))
        ' Locked in the first session and enabled in the second.
        Assert.Equal({False, True}, Editable)
        Dim Saved As New Label_Room_Check_Header(Check.ID)
        Assert.Equal(40, Saved.QtyReturned)
        ' Editing a COMPLETE check leaves its status COMPLETE.
        Assert.Equal("COMPLETE", New Status(Saved.Status).Code)
    End Sub

    ''' <summary>A new check saved without picking a grower has the own supplier (setting OwnSupplier), with its country and region.</summary>
    <Fact>
    Public Sub ANewCheckIsGrownByTheOwnSupplier()
        ' OwnSupplier holds the supplier's ID as text.
        Dim Own As New Guid(CStr(Scalar("SELECT Value FROM tblSETTINGS WHERE Setting = 'OwnSupplier'")))
        Dim Country As Guid = CType(Scalar("SELECT ID FROM tblCOUNTRY WHERE ISO2 = 'NZ'"), Guid)
        ' The region name is made unique, so repeated runs do not clash.
        Dim Region As Guid = CType(Scalar("INSERT INTO tblREGION (Country, Region) VALUES (@p0, @p1) RETURNING ID", Country, "Canterbury " & Guid.NewGuid.ToString("N")), Guid)
        ' Gives the own supplier the default country and region that the new check is expected to
        ' take.
        Scalar("UPDATE tblSUPPLIER SET DefaultProduceCountry = @p0, DefaultProduceRegion = @p1 WHERE ID = @p2", Country, Region, Own)
        Dim Product As Guid = NewProduct(), Picture As String = Photo()
        ' FirstLabel never picks a grower, so the check screen must fill one in.
        Dim Said As List(Of String) = FirstLabel(Date.Today, Product, NewLabel(), Picture)
        IO.File.Delete(Picture)

        Assert.Empty(Messages(Said))
        Dim Saved As New Label_Room_Check_Header(CType(Scalar("SELECT ID FROM tblLabel_Room_Check_Header WHERE Product = @p0", Product), Guid))
        Assert.Equal({Own, Country, Region}, {Saved.Grower, Saved.Country, Saved.Region})
    End Sub

    ''' <summary>
    ''' Where the site skips section 3 for flash labels (QA_SkipSection3FlashLabels), a flash-label check goes
    ''' from its first label to its last label, and returns complete it.
    ''' </summary>
    <Fact>
    Public Sub AFlashLabelCheckSkipsSection3WhereTheSiteSaysSo()
        Dim Product As Guid = NewProduct(), Picture As String = Photo()
        Dim Day As Date = Date.Today.AddDays(-5)
        Dim Said As New List(Of String), Statuses As New List(Of String)
        ' The earlier value is restored in Finally, together with the photo's deletion.
        Dim Before As Object = Scalar("SELECT Value FROM tblSETTINGS WHERE Setting = 'QA_SkipSection3FlashLabels'")
        Scalar("UPDATE tblSETTINGS SET Value = 'True' WHERE Setting = 'QA_SkipSection3FlashLabels'")
        Try
            ' A label of type "Flash Label" is what lets the check skip section 3.
            Said.AddRange(FirstLabel(Day, Product, NewLabel("Flash Label"), Picture))
            Dim Check As Guid = CType(Scalar("SELECT ID FROM tblLabel_Room_Check_Header WHERE Product = @p0", Product), Guid)
            Said.AddRange(LastLabel(Day, Check, Picture))
            Statuses.Add(New Status(New Label_Room_Check_Header(Check).Status).Code)
            Said.AddRange(SignOff(Day, Check))
            Statuses.Add(New Status(New Label_Room_Check_Header(Check).Status).Code)
        Finally
            Scalar("UPDATE tblSETTINGS SET Value = @p0 WHERE Setting = 'QA_SkipSection3FlashLabels'", Before)
            IO.File.Delete(Picture)
        End Try

        Assert.Empty(Messages(Said))
        ' The last label leads straight to INPROG6 with no section 3 in between, and the sign-off
        ' completes the check.
        Assert.Equal({"INPROG6", "COMPLETE"}, Statuses)
    End Sub

    Private Shared Function Listed(Day As Date, Invalidated As Boolean, Check As Label_Room_Check_Header) As DataRow
        ' Returns Nothing when the check is not in the day's list, which Assert.Null relies on.
        Return Label_Room_Check_Header.List(Day, Invalidated).Rows.Cast(Of DataRow).FirstOrDefault(Function(r) CType(r("ID"), Guid) = Check.ID)
    End Function

    <Fact>
    Public Sub TheListRefusesWithoutTheLicence()
        Dim User As User = Admin()
        Dim Screens As New ScreenDialogs()
        ' The drive closes the screen; the third lambda opens it with Show(User), Load included.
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
        ' StartsWith, so only the opening of the first message is compared.
        Assert.StartsWith("Predefined Access | Sorry, you do not have permission to make any changes here.", Screens.Dialogs(0))
        ' The role refusal is the only window recorded.
        Assert.Single(Screens.Dialogs)
    End Sub

    <Fact>
    Public Sub ASavedCheckIsNumberedAndListedFromItsDay()
        Dim Product As Guid = NewProduct()
        Dim Day As Date = Date.Today.AddDays(-3)
        Dim Check As Label_Room_Check_Header = NewCheck(Product, Day)

        Dim Loaded As New Label_Room_Check_Header(Check.ID)
        ' A number above zero is assigned when the check is saved.
        Assert.True(Loaded.Number > 0)
        Assert.Equal({500, 2}, {Loaded.QuantityToPrint, Loaded.NumberOfRolls})
        Assert.Equal(New Byte() {1, 2, 3}, Loaded.Section2FirstImage)
        Assert.Equal(Check.Status, Loaded.Status)
        ' "Strawberries 400g" is 17 characters, so Substring(0, 17) strips the product's unique
        ' code from the name.
        Assert.Equal("Strawberries 400g", CStr(Listed(Day, False, Check)("Product")).Substring(0, 17))
        ' A check is listed under its own day only, not the next one.
        Assert.Null(Listed(Day.AddDays(1), False, Check))
    End Sub

    <Fact>
    Public Sub AnInvalidatedCheckIsListedOnlyWithTheInvalidated()
        Dim Day As Date = Date.Today.AddDays(-2)
        Dim Check As New Label_Room_Check_Header(NewCheck(NewProduct(), Day).ID)
        Check.Invalidate = True
        Check.InvalidateReason = "Check Invalidated because in the check between column 1 and column 2: Class does not match"
        Check.Status = New Status("INVALID", "QA_LABELROOM").ID
        ' The photo is sent as Nothing on this save, and the assertion below shows the stored
        ' photo survives.
        Check.Section2FirstImage = Nothing
        Check.Save()

        ' An invalidated check is missing from the ordinary list and appears in the invalidated
        ' list with its reason.
        Assert.Null(Listed(Day, False, Check))
        Assert.Equal(Check.InvalidateReason, Listed(Day, True, Check)("Invalidated Reason"))
        ' The first label's photo, not sent again, is kept.
        Assert.Equal(New Byte() {1, 2, 3}, New Label_Room_Check_Header(Check.ID).Section2FirstImage)
    End Sub

    <Fact>
    Public Sub ACheckWithNoRollsReturnedKeepsNoReturnTimeWhenSavedAgain()
        Dim Check As New Label_Room_Check_Header(NewCheck(NewProduct(), Date.Today.AddDays(-6)).ID)
        ' The check is loaded and saved again unchanged.
        Check.Save()

        ' ExecuteScalar returns DBNull.Value for a NULL column, so no return time was filled in.
        Assert.Equal(DBNull.Value, Scalar("SELECT ReturnRollTime FROM tblLabel_Room_Check_Header WHERE ID = @p0", Check.ID))
    End Sub

    <Fact>
    Public Sub AnExtraRollIsSavedUnderItsCheckAndCompleted()
        Dim Day As Date = Date.Today.AddDays(-1)
        Dim Check As Label_Room_Check_Header = NewCheck(NewProduct(), Day)
        Dim Roll As New Label_Room_Check_Additional_Rolls() With {
            .HeaderID = Check.ID, .SortOrder = 2, .FirstRollNumber = 7, .FirstRollStarted = Day.AddHours(8),
            .FirstTimeOfCheck = Day.AddHours(8.25), .FirstFullRoll = True, .FirstImage = {9, 9}, .FirstSignature = {8},
            .FirstSignatureComplete = True, .LastRollStarted = Day.AddHours(9), .LastTimeOfCheck = Day.AddHours(9)}
        ' The first save inserts the roll; the second updates it with the last image, signature
        ' and Complete.
        Roll.Save()
        Roll.LastImage = {7, 7}
        Roll.LastSignature = {6}
        Roll.Complete = True
        Roll.Save()

        Dim Rolls As DataTable = Label_Room_Check_Additional_Rolls.List(Check.ID)
        ' Exactly one roll is listed under the header.
        Assert.Equal({Roll.ID}, Rolls.Rows.Cast(Of DataRow).Select(Function(r) CType(r("ID"), Guid)).ToArray())
        Dim Loaded As New Label_Room_Check_Additional_Rolls(Roll.ID)
        Assert.Equal({2, 7}, {Loaded.SortOrder, Loaded.FirstRollNumber})
        ' HourlyCheck was never set, so it loads as False.
        Assert.True(Loaded.Complete AndAlso Loaded.FirstFullRoll AndAlso Not Loaded.HourlyCheck)
        Assert.Equal(New Byte() {9, 9}, Loaded.FirstImage)
        Assert.Equal(New Byte() {6}, Loaded.LastSignature)
    End Sub

    ''' <summary>A check as NewCheck makes it, its first label's photo and signature a real picture.</summary>
    Private Shared Function CheckWithPhoto(Day As Date, Picture As String) As Label_Room_Check_Header
        Dim Check As New Label_Room_Check_Header(NewCheck(NewProduct(), Day).ID)
        ' The same PNG bytes serve as both the first label's photo and its signature.
        Check.Section2FirstImage = IO.File.ReadAllBytes(Picture) : Check.Section2Signature1stLabel = Check.Section2FirstImage
        Check.Save()
        Return Check
    End Function

    <Fact>
    Public Sub AnExtraRollWhoseLastSignatureIsClearedIsSavedNotComplete()
        Dim Day As Date = Date.Today.AddDays(-7)
        Dim Picture As String = Photo()
        Dim Check As Label_Room_Check_Header = CheckWithPhoto(Day, Picture)
        Session(Day, Check.ID,
            Sub(Window)
                ' The first roll added appears as the tab tabAdditionalRoll2.
                ModalDialogs.Press(Window, "cmdAddRoll")
                Dim Roll As TabPage = Find(Of TabPage)(Window, "tabAdditionalRoll2")
                Find(Of TabControl)(Window, "TabControl1").SelectedTab = Roll
                ModalDialogs.Press(Window, "cmdUploadFirstImage")
                Draw(Window, "imgFirstSignatureBox")
                ModalDialogs.Press(Window, "cmdUploadLastImage")
                Draw(Window, "imgLastSignatureBox")
                ' Clears the last signature that was just drawn, which leaves the roll incomplete.
                ModalDialogs.Press(Window, "cmdLastSignature")
                ' Each roll tab has its own cmdSave, so the button is looked up inside this tab
                ' only.
                DirectCast(Roll.Controls.Find("cmdSave", True).Single(), Button).PerformClick()
                Window.Close()
            End Sub, Sub(Files) ActionDialogs.ChooseFile(Files, Picture), Sub(Files) ActionDialogs.ChooseFile(Files, Picture))
        IO.File.Delete(Picture)

        ' The roll was saved, but not as complete.
        Assert.Equal(False, Scalar("SELECT Complete FROM tblLabel_Room_Check_Additional_Rolls WHERE HeaderID = @p0", Check.ID))
    End Sub

    <Fact>
    Public Sub ATenthExtraRollGetsANumberOfItsOwn()
        Dim Day As Date = Date.Today.AddDays(-8)
        Dim Picture As String = Photo()
        Dim Check As Label_Room_Check_Header = CheckWithPhoto(Day, Picture)
        Dim Names As List(Of String) = Nothing
        Session(Day, Check.ID,
            Sub(Window)
                ' Ten rolls are added in one session.
                For Roll As Integer = 1 To 10
                    ModalDialogs.Press(Window, "cmdAddRoll")
                Next
                Names = Find(Of TabControl)(Window, "TabControl1").TabPages.Cast(Of TabPage).Select(Function(Tab) Tab.Name).Where(Function(Name) Name.StartsWith("tabAdditionalRoll")).ToList()
                Window.Close()
            End Sub)
        IO.File.Delete(Picture)

        ' The ten roll tabs must all have different names.
        Assert.Equal(10, Names.Distinct().Count())
    End Sub
End Class
