' Drives the QA check forms end to end against a test database and then checks what they saved.
' Scalar and Insert are small SQL helpers that seed products, attributes, pallets, users and
' settings, and read results back, using parameters named @p0, @p1 and so on. Scenario builds the
' standard product and pallet that most tests use. Each test opens a form through ModalDialogs or
' ScreenDialogs, whose driver callback fills in controls, signs the signature boxes through Sign
' and presses buttons, while the message boxes raised are collected as "title | text" strings.
' Tests that change a setting put it back in a Finally block.
Imports System.Data.SqlClient

''' <summary>
''' Jobs of 067_QAProductChecks through its forms: a QA check of a pallet performed (answers judged
''' Red/Amber/Green, signatures, the result passed to the pallet), viewed and reviewed; the QA
''' attribute template; the check list's refusals (no licence is installed).
''' </summary>
Public Class QAProductChecksTests

    ''' <summary>
    ''' Connects first so that the admin user can be loaded from the test database; several tests
    ''' take its ID for LastModifiedBy columns.
    ''' </summary>
    Private Shared Function Admin() As DalviTra.User
        TestDatabase.Connect()
        Return New DalviTra.User(TestDatabase.AdminUsername)
    End Function

    Private Shared Function Scalar(Sql As String, ParamArray Values As Object()) As Object
        TestDatabase.Connect()
        Using Connection As New SqlConnection(DalviTra.Database_Connection.ConnectionString)
            Dim Command As New SqlCommand(Sql, Connection)
            For i As Integer = 0 To Values.Length - 1
                ' The If turns Nothing into DBNull.Value, because AddWithValue cannot send a bare
                ' Nothing as SQL NULL.
                Command.Parameters.AddWithValue("@p" & i, If(Values(i), DBNull.Value))
            Next
            Connection.Open()
            Return Command.ExecuteScalar()
        End Using
    End Function

    Private Shared Function Insert(Table As String, ParamArray ColumnsAndValues As Object()) As Guid
        Dim Columns As New List(Of String)
        Dim Values As New List(Of Object)
        For i As Integer = 0 To ColumnsAndValues.Length - 1 Step 2
            Columns.Add(CStr(ColumnsAndValues(i)))
            Values.Add(ColumnsAndValues(i + 1))
        Next
        ' For three values this yields "@p0, @p1, @p2", which lines up with the order Scalar binds
        ' them in.
        Dim Places As String = String.Join(", ", Enumerable.Range(0, Values.Count).Select(Function(i) "@p" & i))
        ' The RETURNING clause makes ExecuteScalar yield the new row's ID, which is then cast to a
        ' Guid. The table and column names are formatted straight into the text, so only the
        ' values are parameters.
        Return CType(Scalar(String.Format("INSERT INTO {0} ({1}) VALUES ({2}) RETURNING ID", Table, String.Join(", ", Columns), Places), Values.ToArray()), Guid)
    End Function

    Private Shared Function Unique() As String
        ' Uses the first 8 hex digits of a fresh GUID so that codes, names and file names differ
        ' between runs and do not clash with rows left by earlier runs.
        Return Guid.NewGuid.ToString("N").Substring(0, 8)
    End Function

    Private Shared Function Rag(Code As String) As Guid
        ' Looks up a Red/Amber/Green status row by its code. Tests compare statuses by this ID
        ' rather than by text.
        Return CType(Scalar("SELECT ID FROM tblSTATUS WHERE Type = 'QA_RAG' AND Code = @p0", Code), Guid)
    End Function

    ''' <summary>
    ''' The product group is inserted first because the product row refers to it. QARetestDays 3 is
    ''' what makes the pallet's next check fall three days after its last check in the first test.
    ''' </summary>
    Private Shared Function NewProduct(Finished As Boolean, Raw As Boolean) As Guid
        Dim Group As Guid = Insert("tblPRODUCT_GROUP", "GroupCode", "G" & Unique(), "Name", "Group " & Unique())
        Return Insert("tblPRODUCT", "ProductCode", "P" & Unique(), "Name", "Strawberries " & Unique(), "ProductGroup", Group,
                      "Finished", Finished, "RawMaterial", Raw, "QARetestDays", 3, "LastModifiedBy", Admin().ID)
    End Function

    Private Shared Function NewAttribute(Product As Guid, Name As String, DataType As String, Finished As Boolean, ParamArray More As Object()) As Guid
        ' These defaults go on every attribute. Finished is stored as DespatchableCheckType, and
        ' that is what decides whether the attribute appears on a finished-product check or a raw
        ' one.
        Dim Values As New List(Of Object) From {"Product", Product, "Name", Name, "DataType", DataType, "DespatchableCheckType", Finished,
                                                "AffectsRAGResult", True, "LastModifiedBy", Admin().ID}
        ' Extra column/value pairs are appended after the defaults, so each test can add only the
        ' limits and flags it needs.
        Values.AddRange(More)
        Return Insert("tblQA_ATTRIBUTES", Values.ToArray())
    End Function

    ''' <summary>A finished product with a number, a tick box, a calculated percentage and a text to check, and a pallet of it.</summary>
    Private Class Scenario
        ''' <summary>
        ''' Builds one finished product with four finished attributes and one raw one, plus a pallet
        ''' of 40 that starts with a RED QA status so that any later change of status can be seen.
        ''' Brix is green from 10 to 14 and amber from 8 to 16. Defects is green from 0 to 5 and
        ''' amber from 5 to 10. RequiredText makes Notes mandatory.
        ''' </summary>
        Public Product, Pallet As Guid
        Public Sub New(Optional RequiredText As Boolean = False)
            Product = NewProduct(True, False)
            NewAttribute(Product, "Brix", "Numeric", True, "SortOrder", 1, "DecimalPlaces", 1, "MinNumber", 0, "MaxNumber", 30,
                         "Status_GreenMinValue", 10, "Status_GreenMaxValue", 14, "Status_AmberMinValue", 8, "Status_AmberMaxValue", 16)
            NewAttribute(Product, "Bruising", "Boolean", True, "SortOrder", 2, "BooleanFailsOn", "True", "BooleanFailsToRed", False)
            NewAttribute(Product, "Defects", "Calculated Percentage", True, "SortOrder", 3,
                         "Status_GreenMinValue", 0, "Status_GreenMaxValue", 5, "Status_AmberMinValue", 5, "Status_AmberMaxValue", 10)
            NewAttribute(Product, "Notes", "String (Single Line)", True, "SortOrder", 4, "Mandatory", RequiredText)
            ' Raw colour is not a finished check, so it never shows on the finished check form;
            ' the first test counts zero controls with that name.
            NewAttribute(Product, "Raw colour", "Numeric", False, "SortOrder", 5)
            Pallet = Insert("tblPALLET", "Product", Product, "OriginalQuanity", 40, "CurrentQuantity", 40,
                            "Status", Scalar("SELECT ID FROM tblSTATUS WHERE Type = 'PALLET' AND Code = 'ONSTOCK'"),
                            "QAStatus", Rag("RED"), "LastModifiedBy", Admin().ID)
        End Sub
    End Class

    Private Shared Function Find(Of T As Control)(Window As Control, Name As String) As T
        ' Searches the whole control tree, including nested panels, by control name and takes the
        ' first match of type T. It throws if none is found, which fails the test at the missing
        ' control.
        Return Window.Controls.Find(Name, True).OfType(Of T).First()
    End Function

    ''' <summary>Draws a stroke on a signature box as the mouse does with its left button held.</summary>
    Private Shared Sub Sign(Box As PictureBox)
        ' OnMouseMove is Protected on Control, so it is reached through reflection. Eleven points
        ' from x=10 to x=60 in steps of 5, at y=20 with the left button down, give the box a
        ' stroke to save as a signature.
        Dim Move = GetType(Control).GetMethod("OnMouseMove", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        For x As Integer = 10 To 60 Step 5
            Move.Invoke(Box, {New MouseEventArgs(MouseButtons.Left, 0, x, 20, 0)})
        Next
    End Sub

    ''' <summary>
    ''' Shows the check modally as its callers do. The form disposes itself as it closes
    ''' (FormClosing), on which Mono's modal loop throws after the form has closed; its result stands.
    ''' </summary>
    Private Shared Function Modal(Window As Form, Show As Func(Of DialogResult)) As DialogResult
        Try
            Return Show()
        Catch ex As ObjectDisposedException When Window.IsDisposed
            Return Window.DialogResult
        End Try
    End Function

    ''' <summary>Opens a new check of the pallet as the touchscreens do and drives it.</summary>
    Private Shared Function Perform(Pallet As Guid, Drive As Action(Of QA_Product_Checks.frmQACheckDetail), ByRef Result As DialogResult) As List(Of String)
        ' The user is loaded before the form opens so that ShowDialog gets the same admin used to
        ' seed the data.
        Dim User = Admin()
        Dim Shown As DialogResult
        Dim Dialogs As New ModalDialogs()
        Try
        ' Run creates the form, shows it through the last delegate and lets Drive act on it. The
        ' ShowDialog overload taking a pallet is the one that starts a new check.
        Dialogs.Run(Function() New QA_Product_Checks.frmQACheckDetail(), Drive,
                    Sub(Window) Shown = Modal(Window, Function() Window.ShowDialog(FormBorderStyle.Sizable, FormWindowState.Normal, User, New DalviTra.Pallet(Pallet))))
        Catch ex As Exception
            ' Puts the message boxes seen so far into the exception text, joined by " // ", so a
            ' failure shows what the form said before it broke.
            Throw New Exception(String.Join(" // ", Dialogs.Dialogs), ex)
        End Try
        ' The result is copied out through ByRef after Run returns, because the lambda cannot
        ' assign a ByRef parameter directly.
        Result = Shown
        Return Dialogs.Dialogs
    End Function

    ''' <summary>Brix 12 (green), bruising ticked (amber), 1 defect in 10 (10%, amber), a note.</summary>
    Private Shared Sub AnswerAmber(Window As QA_Product_Checks.frmQACheckDetail)
        ' Brix 12 falls in the green band of 10 to 14. A ticked Bruising box fails with
        ' BooleanFailsToRed False, so it gives amber. Defects of 1 in 10 gives 10%, the top of the
        ' amber band.
        Find(Of NumericUpDown)(Window, "Brix").Value = 12
        Find(Of CheckBox)(Window, "Bruising").Checked = True
        Find(Of NumericUpDown)(Window, "calcDefects1").Value = 1
        Find(Of NumericUpDown)(Window, "calcDefects2").Value = 10
        Find(Of TextBox)(Window, "Notes").Text = "Firm fruit"
    End Sub

    Private Shared Function CheckOf(Pallet As Guid) As Object
        ' Returns Nothing when no check header exists for the pallet, which the refusal tests
        ' assert.
        Return Scalar("SELECT ID FROM tblQA_PRODUCT_CHECK_HEADER WHERE Pallet = @p0", Pallet)
    End Function

    ''' <summary>
    ''' With amber answers and both signatures, the form should close with OK. It should show Amber,
    ''' 10% and a quality score of 2, with no Raw colour control. It should save each answer with
    ''' its own status and move the pallet to amber, linked to this check.
    ''' </summary>
    <Fact>
    Public Sub PerformingACheckSavesItsAnswersAndPassesTheResultToThePallet()
        Dim S As New Scenario()
        Dim Result As DialogResult
        Dim Shown As New List(Of String)
        Dim Said = Perform(S.Pallet, Sub(Window)
                                         AnswerAmber(Window)
                                         Shown.Add(Find(Of Label)(Window, "lblQAEstResult").Text)
                                         Shown.Add(Find(Of Label)(Window, "calcDefectsResult").Text)
                                         Shown.Add(CStr(Find(Of NumericUpDown)(Window, "numQualityScore").Value))
                                         Shown.Add(CStr(Window.Controls.Find("Raw colour", True).Length))
                                         Sign(Find(Of PictureBox)(Window, "imgSignatureBox"))
                                         Sign(Find(Of PictureBox)(Window, "imgSignatureBox2"))
                                         ModalDialogs.Press(Window, "cmdSave")
                                     End Sub, Result)

        Assert.Empty(Said)
        Assert.Equal(DialogResult.OK, Result)
        Assert.Equal({"Amber", "10%", "2", "0"}, Shown)
        Dim Check As Guid = CType(CheckOf(S.Pallet), Guid)
        Assert.Equal(Rag("AMBER"), CType(Scalar("SELECT Status FROM tblQA_PRODUCT_CHECK_HEADER WHERE ID = @p0", Check), Guid))
        Assert.Equal(2, CInt(Scalar("SELECT QualityScore FROM tblQA_PRODUCT_CHECK_HEADER WHERE ID = @p0", Check)))
        Assert.True(CBool(Scalar("SELECT Signature IS NOT NULL AND SecondSignature IS NOT NULL AND FinishedProductCheck FROM tblQA_PRODUCT_CHECK_HEADER WHERE ID = @p0", Check)))
        ' The expected text is built by the query below: name=value, then [numerator/denominator]
        ' for calculated answers, then the status code, ordered by SortOrder.
        Assert.Equal("Brix=12:GREEN, Bruising=True:AMBER, Defects=10%[1/10]:AMBER, Notes=Firm fruit:GREEN",
                     CStr(Scalar("SELECT string_agg(a.Name || '=' || d.Value || CASE WHEN d.ComponentValue1 <> '' THEN '[' || d.ComponentValue1 || '/' || d.ComponentValue2 || ']' ELSE '' END || ':' || s.Code, ', ' ORDER BY a.SortOrder) " &
                                 "FROM tblQA_PRODUCT_CHECK_DETAIL d JOIN tblQA_ATTRIBUTES a ON a.ID = d.Attribute JOIN tblSTATUS s ON s.ID = d.Status WHERE d.Header = @p0", Check)))
        Assert.Equal(Check, CType(Scalar("SELECT QACheck FROM tblPALLET WHERE ID = @p0", S.Pallet), Guid))
        Assert.Equal(Rag("AMBER"), CType(Scalar("SELECT QAStatus FROM tblPALLET WHERE ID = @p0", S.Pallet), Guid))
        ' The difference in epoch seconds divided by 86400 gives days; it should match
        ' QARetestDays 3 from NewProduct.
        Assert.Equal(3, CInt(Scalar("SELECT round(extract(epoch FROM NextQACheck - LastQACheck) / 86400) FROM tblPALLET WHERE ID = @p0", S.Pallet)))
    End Sub

    ''' <summary>
    ''' An amber result with only the checker's signature is refused with a single "Signature
    ''' Missing" box. Cancel then closes the form, and nothing is saved.
    ''' </summary>
    <Fact>
    Public Sub AFailedCheckIsRefusedWithoutTheManagersSignature()
        Dim S As New Scenario()
        Dim Result As DialogResult
        Dim Said = Perform(S.Pallet, Sub(Window)
                                         AnswerAmber(Window)
                                         Sign(Find(Of PictureBox)(Window, "imgSignatureBox"))
                                         ModalDialogs.Press(Window, "cmdSave")
                                         ModalDialogs.Press(Window, "cmdCancel")
                                     End Sub, Result)

        Assert.Single(Said)
        Assert.StartsWith("Signature Missing | ", Said(0))
        Assert.Null(CheckOf(S.Pallet))
    End Sub

    ''' <summary>
    ''' Brix 11 is green, Bruising is left unticked, and the defect denominator is 50. The second
    ''' signature box is expected to be hidden, the check is saved with one signature, the pallet
    ''' becomes GREEN and the score is 3.
    ''' </summary>
    <Fact>
    Public Sub AGreenCheckNeedsOnlyTheCheckersSignature()
        Dim S As New Scenario()
        Dim Result As DialogResult
        Dim Hidden As Boolean
        Dim Said = Perform(S.Pallet, Sub(Window)
                                         Find(Of NumericUpDown)(Window, "Brix").Value = 11
                                         Find(Of NumericUpDown)(Window, "calcDefects2").Value = 50
                                         Find(Of TextBox)(Window, "Notes").Text = "Fine"
                                         Hidden = Not Find(Of PictureBox)(Window, "imgSignatureBox2").Visible
                                         Sign(Find(Of PictureBox)(Window, "imgSignatureBox"))
                                         ModalDialogs.Press(Window, "cmdSave")
                                     End Sub, Result)

        Assert.Empty(Said)
        Assert.True(Hidden)
        Assert.Equal(Rag("GREEN"), CType(Scalar("SELECT QAStatus FROM tblPALLET WHERE ID = @p0", S.Pallet), Guid))
        Assert.Equal(3, CInt(Scalar("SELECT QualityScore FROM tblQA_PRODUCT_CHECK_HEADER WHERE Pallet = @p0", S.Pallet)))
    End Sub

    ''' <summary>
    ''' With Notes made mandatory and left empty, Save should raise exactly one box naming the
    ''' missing details, and no header should be written.
    ''' </summary>
    <Fact>
    Public Sub ACheckWithARequiredAnswerLeftEmptyIsRefused()
        Dim S As New Scenario(RequiredText:=True)
        Dim Result As DialogResult
        Dim Said = Perform(S.Pallet, Sub(Window)
                                         Find(Of NumericUpDown)(Window, "Brix").Value = 11
                                         Sign(Find(Of PictureBox)(Window, "imgSignatureBox"))
                                         ModalDialogs.Press(Window, "cmdSave")
                                         ModalDialogs.Press(Window, "cmdCancel")
                                     End Sub, Result)

        Assert.Equal({"QA Check | Please enter ALL of the required details"}, Said)
        Assert.Null(CheckOf(S.Pallet))
    End Sub

    ''' <summary>Saves an amber check of the scenario's pallet through the form and returns it.</summary>
    Private Shared Function SavedCheck(S As Scenario) As Guid
        ' The dialog result is not needed here; the check is fetched from the database by pallet
        ' once the form has closed.
        Dim Result As DialogResult
        Perform(S.Pallet, Sub(Window)
                              AnswerAmber(Window)
                              Sign(Find(Of PictureBox)(Window, "imgSignatureBox"))
                              Sign(Find(Of PictureBox)(Window, "imgSignatureBox2"))
                              ModalDialogs.Press(Window, "cmdSave")
                          End Sub, Result)
        Return CType(CheckOf(S.Pallet), Guid)
    End Function

    ''' <summary>
    ''' Opens the saved amber check with the last argument False. The form is expected to show the
    ''' saved values with inputs disabled or read-only and Save hidden.
    ''' </summary>
    <Fact>
    Public Sub ASavedCheckIsShownReadOnlyWithItsAnswers()
        Dim S As New Scenario()
        Dim Check As Guid = SavedCheck(S)
        Dim User = Admin()
        Dim Shown As New List(Of String)
        Dim Dialogs As New ModalDialogs()
        Dialogs.Run(Function() New QA_Product_Checks.frmQACheckDetail(),
                    Sub(Window)
                        Shown.Add(Find(Of Label)(Window, "lblTitle").Text)
                        Shown.Add(Find(Of NumericUpDown)(Window, "Brix").Value.ToString("0.0") & " " & Find(Of NumericUpDown)(Window, "Brix").Enabled)
                        Shown.Add(Find(Of CheckBox)(Window, "Bruising").Checked & " " & Find(Of Label)(Window, "calcDefectsResult").Text)
                        Shown.Add(Find(Of TextBox)(Window, "Notes").Text & " " & Find(Of TextBox)(Window, "Notes").ReadOnly)
                        Shown.Add(Find(Of Label)(Window, "lblQAEstResult").Text & " " & Find(Of Button)(Window, "cmdSave").Visible)
                        ' Closing from the driver ends the modal loop, because this view is not
                        ' closed by a save.
                        Window.Close()
                    End Sub,
                    Sub(Window) Modal(Window, Function() Window.ShowDialog(New Form(), User, New DalviTra.QA_Product_Check(Check), False)))

        ' The title includes the check's Number column, so the number is read after the run to
        ' build the expected title.
        Dim Number As Integer = CInt(Scalar("SELECT Number FROM tblQA_PRODUCT_CHECK_HEADER WHERE ID = @p0", Check))
        Assert.Empty(Dialogs.Dialogs)
        Assert.Equal({"QA PRODUCT CHECK (" & Number & ")", "12.0 False", "True 10%", "Firm fruit True", "Amber False"}, Shown)
    End Sub

    ''' <summary>
    ''' Opens the saved amber check with the last argument True, raises the score to 3 and saves.
    ''' Save opens frmReviewModeType2, which is driven to take a comment and a signature. The check
    ''' then reads GREEN and 3, its OriginalStatus and OriginalQualityScore keep the amber result
    ''' and score 2, and the pallet follows the new GREEN status.
    ''' </summary>
    <Fact>
    Public Sub AReviewKeepsTheOriginalResultAndPassesTheNewOneToThePallet()
        Dim S As New Scenario()
        Dim Check As Guid = SavedCheck(S)
        Dim User = Admin()
        Dim Result As DialogResult
        Dim Screens As New ScreenDialogs()
        ' ScreenDialogs calls the driver registered under a form's name when that form opens
        ' during the run.
        Screens.Drivers("frmReviewModeType2") = Sub(Review)
                                                    Find(Of TextBox)(Review, "txtComment").Text = "Bruising within customer tolerance"
                                                    Sign(Find(Of PictureBox)(Review, "imgSignatureBox"))
                                                    ModalDialogs.Press(Review, "btnSave")
                                                End Sub
        Screens.Run(Function() New QA_Product_Checks.frmQACheckDetail(),
                    Sub(Window)
                        Find(Of NumericUpDown)(Window, "numQualityScore").Value = 3
                        ModalDialogs.Press(Window, "cmdSave")
                    End Sub,
                    Sub(Window) Result = Modal(Window, Function() Window.ShowDialog(New Form(), User, New DalviTra.QA_Product_Check(Check), True)))

        Assert.Empty(Screens.Dialogs)
        Assert.Equal(DialogResult.OK, Result)
        Dim Reviewed As New DalviTra.QA_Product_Check(Check)
        Assert.Equal(Rag("GREEN"), Reviewed.Status)
        Assert.Equal(3, Reviewed.QualityScore)
        Assert.Equal(Rag("AMBER"), Reviewed.OriginalStatus)
        Assert.Equal(2, Reviewed.OriginalQualityScore)
        Assert.Equal("Bruising within customer tolerance", Reviewed.ReviewComment)
        Assert.NotNull(Reviewed.ReviewSignature)
        Assert.Equal(Rag("GREEN"), CType(Scalar("SELECT QAStatus FROM tblPALLET WHERE ID = @p0", S.Pallet), Guid))
    End Sub

    ''' <summary>
    ''' The score box starts disabled. Pressing the override button opens frmSupervisorOverride,
    ''' which is driven with the admin's login and a reason. After that the score can be set, and a
    ''' score of 1 gives Red on the form, on the saved header and on the pallet, with the reason
    ''' written once to the pallet history.
    ''' </summary>
    <Fact>
    Public Sub ASupervisorsOverrideLetsTheScoreSetTheResult()
        Dim S As New Scenario()
        Dim User = Admin()
        Dim Shown As New List(Of String)
        Dim Screens As New ScreenDialogs()
        Screens.Drivers("frmSupervisorOverride") = Sub(Override)
                                                       ModalDialogs.Type(Override, "txtUsername", TestDatabase.AdminUsername)
                                                       ModalDialogs.Type(Override, "txtPassword", TestDatabase.AdminPassword)
                                                       ModalDialogs.Type(Override, "txtReason", "Customer accepts softer fruit")
                                                       ModalDialogs.Press(Override, "cmdAuthorise")
                                                   End Sub
        Screens.Run(Function() New QA_Product_Checks.frmQACheckDetail(),
                    Sub(Window)
                        Find(Of NumericUpDown)(Window, "Brix").Value = 11
                        Find(Of TextBox)(Window, "Notes").Text = "Soft"
                        Dim Score = Find(Of NumericUpDown)(Window, "numQualityScore")
                        Shown.Add(Score.Enabled.ToString)
                        ModalDialogs.Press(Window, "cmdQAScoreOverride")
                        ' Lets pending messages run so the form can apply the authorised override
                        ' before Enabled is read again.
                        Application.DoEvents()
                        Shown.Add(Score.Enabled.ToString)
                        Score.Value = 1
                        Shown.Add(Find(Of Label)(Window, "lblQAEstResult").Text)
                        Sign(Find(Of PictureBox)(Window, "imgSignatureBox"))
                        Sign(Find(Of PictureBox)(Window, "imgSignatureBox2"))
                        ModalDialogs.Press(Window, "cmdSave")
                    End Sub,
                    Sub(Window) Modal(Window, Function() Window.ShowDialog(FormBorderStyle.Sizable, FormWindowState.Normal, User, New DalviTra.Pallet(S.Pallet))))

        Assert.Empty(Screens.Dialogs)
        Assert.Equal({"False", "True", "Red"}, Shown)
        Assert.Equal(1, CInt(Scalar("SELECT QualityScore FROM tblQA_PRODUCT_CHECK_HEADER WHERE Pallet = @p0", S.Pallet)))
        Assert.Equal(Rag("RED"), CType(Scalar("SELECT QAStatus FROM tblPALLET WHERE ID = @p0", S.Pallet), Guid))
        Assert.Equal(1, CInt(Scalar("SELECT count(*) FROM tblPALLET_HISTORY WHERE Pallet = @p0 AND Notes LIKE '%Customer accepts softer fruit%'", S.Pallet)))
    End Sub

    ''' <summary>
    ''' Turns on the SelectiveQAResponses setting, ticks only Brix to perform, and also ticks
    ''' Bruising, which would fail. The expected GREEN header with Brix as its only detail row shows
    ''' that rows not selected are neither judged nor saved.
    ''' </summary>
    <Fact>
    Public Sub WithSelectiveChecksOnlyTheRowsToPerformAreJudgedAndSaved()
        Dim S As New Scenario()
        Dim Result As DialogResult
        Dim Said As List(Of String)
        ' Holds the earlier value, or Nothing if there was no row, so the Finally block can put
        ' the setting back exactly.
        Dim Before As Object = Scalar("SELECT Value FROM tblSETTINGS WHERE Setting = 'SelectiveQAResponses'")
        ' Upserts the row so the setting is TRUE whether or not it already existed.
        Scalar("INSERT INTO tblSETTINGS (Setting, Value) VALUES ('SelectiveQAResponses', 'TRUE') ON CONFLICT (Setting) DO UPDATE SET Value = 'TRUE'")
        Try
            Said = Perform(S.Pallet, Sub(Window)
                                         Find(Of CheckBox)(Window, "chkQASelectiveBrix").Checked = True
                                         Find(Of NumericUpDown)(Window, "Brix").Value = 13
                                         ' Bruising is ticked (a failure) but not to be performed.
                                         Find(Of CheckBox)(Window, "Bruising").Checked = True
                                         Sign(Find(Of PictureBox)(Window, "imgSignatureBox"))
                                         ModalDialogs.Press(Window, "cmdSave")
                                     End Sub, Result)
        Finally
            ' When there was no row before, the one the test added is deleted rather than left
            ' with a value.
            If Before Is Nothing Then
                Scalar("DELETE FROM tblSETTINGS WHERE Setting = 'SelectiveQAResponses'")
            Else
                Scalar("UPDATE tblSETTINGS SET Value = @p0 WHERE Setting = 'SelectiveQAResponses'", Before)
            End If
        End Try

        Assert.Empty(Said)
        Dim Check As Guid = CType(CheckOf(S.Pallet), Guid)
        Assert.Equal(Rag("GREEN"), CType(Scalar("SELECT Status FROM tblQA_PRODUCT_CHECK_HEADER WHERE ID = @p0", Check), Guid))
        Assert.Equal("Brix", CStr(Scalar("SELECT string_agg(a.Name, ', ') FROM tblQA_PRODUCT_CHECK_DETAIL d JOIN tblQA_ATTRIBUTES a ON a.ID = d.Attribute WHERE d.Header = @p0", Check)))
    End Sub

    ''' <summary>
    ''' A real 8x8 PNG is written to the temp folder. The attachment screen's add button opens a
    ''' file dialog, and the test expects the saved attachment's bytes to equal the file's bytes.
    ''' </summary>
    <Fact>
    Public Sub AnAttachedPhotoIsSavedWithTheCheck()
        Dim S As New Scenario()
        Dim User = Admin()
        Dim Photo As String = IO.Path.Combine(IO.Path.GetTempPath(), "qa-" & Unique() & ".png")
        Using Picture As New Bitmap(8, 8)
            Picture.Save(Photo, Imaging.ImageFormat.Png)
        End Using
        Dim Screens As New ScreenDialogs()
        Screens.Drivers("frmQA_Attachment") = Sub(Attach)
                                                  ModalDialogs.Press(Attach, "btnAddAttachment")
                                                  ModalDialogs.Press(Attach, "cmdSave")
                                              End Sub
        ' The String.Empty key catches a dialog with no registered form name, here the file
        ' picker. Its title is recorded, and the test expects exactly "Select Image".
        Screens.Drivers(String.Empty) = Sub(Dialog)
                                            ' The exact ComboBox type with DropDown style picks
                                            ' the editable file-name box and passes over other
                                            ' combo boxes in the dialog.
                                            Dim Name As ComboBox = AllControls(Dialog).OfType(Of ComboBox).First(Function(c) c.GetType Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown)
                                            Screens.Dialogs.Add(Dialog.Text)
                                            Name.Text = Photo
                                            ' The "&" is stripped because a mnemonic marker may
                                            ' appear in the button text.
                                            AllControls(Dialog).OfType(Of Button).Single(Function(b) b.Text.Replace("&", "") = "Open").PerformClick()
                                        End Sub
        Screens.Run(Function() New QA_Product_Checks.frmQACheckDetail(),
                    Sub(Window)
                        Find(Of NumericUpDown)(Window, "Brix").Value = 11
                        Find(Of TextBox)(Window, "Notes").Text = "Fine"
                        ModalDialogs.Press(Window, "btnAttachment")
                        Sign(Find(Of PictureBox)(Window, "imgSignatureBox"))
                        ModalDialogs.Press(Window, "cmdSave")
                    End Sub,
                    Sub(Window) Modal(Window, Function() Window.ShowDialog(FormBorderStyle.Sizable, FormWindowState.Normal, User, New DalviTra.Pallet(S.Pallet))))

        Assert.Equal({"Select Image"}, Screens.Dialogs)
        Dim Saved As New DalviTra.QA_Check_Attachment(New DalviTra.QA_Product_Check(CType(CheckOf(S.Pallet), Guid)))
        Assert.Equal(IO.File.ReadAllBytes(Photo), Saved.Attachment)
        IO.File.Delete(Photo)
    End Sub

    ''' <summary>
    ''' Printing goes to file because chkPrintToPrinter is cleared. Print saves the check, then
    ''' offers a Save As dialog with a suggested name and reports "Saved". The file written is read
    ''' as text to find the report file name and the check number parameter.
    ''' </summary>
    <Fact>
    Public Sub PrintAndSaveSavesTheCheckAndExportsItsReport()
        Dim S As New Scenario()
        Dim User = Admin()
        Dim File As String = IO.Path.Combine(IO.Path.GetTempPath(), "qa-" & Unique() & ".pdf")
        Dim Result As DialogResult
        Dim Screens As New ScreenDialogs()
        Screens.Drivers(String.Empty) = Sub(Dialog)
                                            ' Any dialog other than Save As is recorded and
                                            ' closed, so the later assertion shows it as an extra
                                            ' entry.
                                            If Dialog.Text <> "Save As" Then
                                                Screens.Dialogs.Add(Dialog.Text)
                                                Dialog.Close()
                                                Return
                                            End If
                                            ' The file-name box is the combo whose text ends in
                                            ' .pdf without starting with "*". The second condition
                                            ' passes over a filter entry such as a "*.pdf"
                                            ' pattern.
                                            Dim Name As ComboBox = AllControls(Dialog).OfType(Of ComboBox).First(Function(c) c.Text.EndsWith(".pdf") AndAlso Not c.Text.StartsWith("*"))
                                            Screens.Dialogs.Add("Save As " & Name.Text)
                                            Name.Text = File
                                            AllControls(Dialog).OfType(Of Button).Single(Function(b) b.Text.Replace("&", "") = "Save").PerformClick()
                                        End Sub
        Screens.Run(Function() New QA_Product_Checks.frmQACheckDetail(),
                    Sub(Window)
                        Find(Of CheckBox)(Window, "chkPrintToPrinter").Checked = False
                        Find(Of NumericUpDown)(Window, "Brix").Value = 11
                        Find(Of TextBox)(Window, "Notes").Text = "Fine"
                        Sign(Find(Of PictureBox)(Window, "imgSignatureBox"))
                        ModalDialogs.Press(Window, "cmdPrint")
                    End Sub,
                    Sub(Window) Result = Modal(Window, Function() Window.ShowDialog(FormBorderStyle.Sizable, FormWindowState.Normal, User, New DalviTra.Pallet(S.Pallet))))

        Dim Check As Guid = CType(CheckOf(S.Pallet), Guid)
        Dim Number As Integer = CInt(Scalar("SELECT Number FROM tblQA_PRODUCT_CHECK_HEADER WHERE ID = @p0", Check))
        Assert.Equal(DialogResult.OK, Result)
        Assert.Equal({"Save As Q.A Check " & Number & ".pdf", "Saved"}, Screens.Dialogs)
        Dim Report As String = IO.File.ReadAllText(File)
        Assert.Contains("QA_Product_Checks_2016.rpt", Report)
        Assert.Contains("@CheckNumber = " & Number, Report)
        IO.File.Delete(File)
    End Sub

    ''' <summary>
    ''' The product is both raw and finished. frmRawOrFinished asks which check to do, and the
    ''' driver picks raw. The finished-only Size attribute should then be absent, the raw Soil
    ''' attribute shown once as a tick box, and the header saved with FinishedProductCheck false.
    ''' </summary>
    <Fact>
    Public Sub AProductBothRawAndFinishedIsCheckedAsTheUserChooses()
        Dim Product As Guid = NewProduct(True, True)
        NewAttribute(Product, "Size", "Numeric", True, "MaxNumber", 100)
        NewAttribute(Product, "Soil", "Boolean", False, "BooleanFailsOn", "True")
        Dim Pallet As Guid = Insert("tblPALLET", "Product", Product, "CurrentQuantity", 10,
                                    "Status", Scalar("SELECT ID FROM tblSTATUS WHERE Type = 'PALLET' AND Code = 'ONSTOCK'"),
                                    "QAStatus", Rag("RED"), "LastModifiedBy", Admin().ID)
        Dim User = Admin()
        Dim Rows As New List(Of Integer)
        Dim Screens As New ScreenDialogs()
        Screens.Drivers("frmRawOrFinished") = Sub(Choice) ModalDialogs.Press(Choice, "cmdRaw")
        Screens.Run(Function() New QA_Product_Checks.frmQACheckDetail(),
                    Sub(Window)
                        Rows.Add(Window.Controls.Find("Size", True).Length)
                        Rows.Add(Window.Controls.Find("Soil", True).OfType(Of CheckBox).Count)
                        Sign(Find(Of PictureBox)(Window, "imgSignatureBox"))
                        ModalDialogs.Press(Window, "cmdSave")
                    End Sub,
                    Sub(Window) Modal(Window, Function() Window.ShowDialog(FormBorderStyle.Sizable, FormWindowState.Normal, User, New DalviTra.Pallet(Pallet))))

        Assert.Empty(Screens.Dialogs)
        Assert.Equal({0, 1}, Rows)
        Assert.False(CBool(Scalar("SELECT FinishedProductCheck FROM tblQA_PRODUCT_CHECK_HEADER WHERE Pallet = @p0", Pallet)))
    End Sub

    ''' <summary>
    ''' Walks the control tree depth first, yielding each control before its children. The file
    ''' dialogs are searched this way because their controls are nested.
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
    ''' Shows the check list modelessly and pumps messages until it has hidden itself. The loop
    ''' waits at least 2 seconds, so a refusal that closes the window later is still caught, and at
    ''' most 20 seconds. StayedOpen records whether the window was visible when the driver ran.
    ''' </summary>
    Private Shared Function OpenList(User As DalviTra.User, ByRef StayedOpen As Boolean) As List(Of String)
        Dim Open As Boolean
        Dim Dialogs As New ModalDialogs()
        Dialogs.Run(Function() New QA_Product_Checks.frmQAChecks(),
                    Sub(Window)
                        Open = Window.Visible
                        Window.Close()
                    End Sub,
                    Sub(Window)
                        Window.Show(User)
                        Dim Waited As DateTime = Now
                        ' For example, a window that hides after 0.5 s is still pumped until 2 s,
                        ' while one that never hides stops the loop at 20 s.
                        While (Window.Visible OrElse Now - Waited < TimeSpan.FromSeconds(2)) AndAlso Now - Waited < TimeSpan.FromSeconds(20)
                            Application.DoEvents()
                            Threading.Thread.Sleep(20)
                        End While
                    End Sub)
        StayedOpen = Open
        Return Dialogs.Dialogs
    End Function

    ''' <summary>
    ''' The test environment has no licence installed, so the list should show one "Licence Invalid"
    ''' box with the shared missing-licence message and not stay open.
    ''' </summary>
    <Fact>
    Public Sub CheckListRefusesWithoutALicence()
        Dim StayedOpen As Boolean
        Dim Said = OpenList(Admin(), StayedOpen)
        Assert.Equal({"Licence Invalid | " & PritaRia.Licensed_Modules.Missing_Licensed_Message}, Said)
        Assert.False(StayedOpen)
    End Sub

    <Fact>
    Public Sub CheckListRefusesAUserWithoutAdminOrQA()
        ' A fresh user with only the Sales role holds neither Admin nor QA, so the list should
        ' refuse with a single "Access Denied" box.
        Dim Username As String = "Sales." & Unique()
        Dim ID As Guid = Insert("tblUSERS", "Username", Username, "Name", "Sales Clerk")
        ' The user column name is quoted because it clashes with a reserved word.
        Scalar("INSERT INTO tblUSER_ROLES (""user"", Role) SELECT @p0, ID FROM tblROLES WHERE Role = 'Sales'", ID)
        Dim StayedOpen As Boolean
        Dim Said = OpenList(New DalviTra.User(Username), StayedOpen)
        Assert.Equal({"Access Denied | You do not have access to this screen. Please ask your administrator for the role it needs."}, Said)
        Assert.False(StayedOpen)
    End Sub

    ''' <summary>The check list behind its licence check (its Load, which refuses, skipped) invalidates the check chosen.</summary>
    <Fact>
    Public Sub InvalidatingACheckUnlinksItsPalletAndSetsItRed()
        ' A green check is saved first so that the pallet is linked to it and reads GREEN before
        ' it is invalidated.
        Dim S As New Scenario()
        Dim Result As DialogResult
        Perform(S.Pallet, Sub(Window)
                              Find(Of NumericUpDown)(Window, "Brix").Value = 11
                              Find(Of NumericUpDown)(Window, "calcDefects2").Value = 50
                              Find(Of TextBox)(Window, "Notes").Text = "Fine"
                              Sign(Find(Of PictureBox)(Window, "imgSignatureBox"))
                              ModalDialogs.Press(Window, "cmdSave")
                          End Sub, Result)
        Dim Check As Guid = CType(CheckOf(S.Pallet), Guid)
        Dim Dialogs As New ScreenDialogs()
        ' The queued "Yes" answers the confirmation box that the invalidate button raises.
        Dialogs.Answers.Enqueue("Yes")
        ' Past its checks, Load lists the checks of the last seven days, as setting the date does.
        Dialogs.Run(Function() ScreenDialogs.WithoutLoad(New QA_Product_Checks.frmQAChecks(), "frmQAChecks_Load",
                                                          Sub(Screen) Find(Of DateTimePicker)(Screen, "dtpDateFrom").Value = Now.AddDays(-7).Date),
                    Sub(Screen)
                        Dim Checks = Find(Of DataGridView)(Screen, "dgChecks")
                        ' The row is found by its hidden ID column. The current cell is set to its
                        ' first visible cell because a DataGridView refuses an invisible cell as
                        ' the current cell.
                        Checks.CurrentCell = Checks.Rows.Cast(Of DataGridViewRow).Single(Function(r) r.Cells("ID").Value.Equals(Check)).Cells.Cast(Of DataGridViewCell).First(Function(c) c.Visible)
                        ModalDialogs.Press(Screen, "cmdInvalidate")
                        Screen.Close()
                    End Sub,
                    Sub(Screen) Screen.ShowDialog(Admin()))

        ' Only the confirmation box should appear. Afterwards the header is marked invalidated,
        ' the pallet's QACheck is NULL and its QAStatus is back to RED.
        Assert.Single(Dialogs.Dialogs)
        Assert.StartsWith("Invalidate QA Check | ", Dialogs.Dialogs(0))
        Assert.True(CBool(Scalar("SELECT Invalidated FROM tblQA_PRODUCT_CHECK_HEADER WHERE ID = @p0", Check)))
        Assert.Equal(DBNull.Value, Scalar("SELECT QACheck FROM tblPALLET WHERE ID = @p0", S.Pallet))
        Assert.Equal(Rag("RED"), CType(Scalar("SELECT QAStatus FROM tblPALLET WHERE ID = @p0", S.Pallet), Guid))
    End Sub

    ''' <summary>Runs the template screen with the template product set, restoring the setting after.</summary>
    Private Shared Function OnTemplate(Template As Guid, Drive As Action(Of QA_Product_Checks.frmQAProductItemTemplate)) As List(Of String)
        Dim User = Admin()
        ' An UPDATE is used here, so the setting row must already exist. The old value, even
        ' Nothing, is written back in the Finally block, where Scalar sends Nothing as NULL.
        Dim Before As Object = Scalar("SELECT Value FROM tblSETTINGS WHERE Setting = 'Product_QA_Template_ID'")
        Scalar("UPDATE tblSETTINGS SET Value = @p0 WHERE Setting = 'Product_QA_Template_ID'", Template.ToString)
        Try
            Dim Dialogs As New ModalDialogs()
            ' The template screen works on the product named by the setting, so the setting is
            ' changed before the form is created.
            Dialogs.Run(Function() New QA_Product_Checks.frmQAProductItemTemplate(), Drive, Sub(Window) Window.ShowDialog(User))
            Return Dialogs.Dialogs
        Finally
            Scalar("UPDATE tblSETTINGS SET Value = @p0 WHERE Setting = 'Product_QA_Template_ID'", Before)
        End Try
    End Function

    Private Shared Function Names(Grid As DataGridView) As String
        ' Lists the grid's Name column in row order, for example "Firmness, Colour", so the
        ' listing can be compared as one string.
        Return String.Join(", ", Grid.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("Name").Value)))
    End Function

    <Fact>
    Public Sub TemplateListsItsFinishedAndRawAttributesAndDeleteDisablesOne()
        Dim Template As Guid = NewProduct(True, True)
        NewAttribute(Template, "Firmness", "Numeric", True, "SortOrder", 1)
        Dim Colour As Guid = NewAttribute(Template, "Colour", "Boolean", True, "SortOrder", 2)
        NewAttribute(Template, "Soil", "Boolean", False, "SortOrder", 1)
        Dim Listed As New List(Of String)
        Dim Said = OnTemplate(Template, Sub(Window)
                                            Dim Grid = Find(Of DataGridView)(Window, "dgCheckItems")
                                            Find(Of RadioButton)(Window, "optFinished").Checked = True
                                            Listed.Add(Names(Grid))
                                            Find(Of RadioButton)(Window, "optRaw").Checked = True
                                            Listed.Add(Names(Grid))
                                            Find(Of RadioButton)(Window, "optFinished").Checked = True
                                            Grid.CurrentCell = Grid.Rows(1).Cells("Name")
                                            ModalDialogs.Press(Window, "cmdDelete")
                                            Listed.Add(Names(Grid))
                                            Window.Close()
                                        End Sub)

        Assert.Empty(Said)
        Assert.Equal({"Firmness, Colour", "Soil", "Firmness"}, Listed)
        Assert.False(CBool(Scalar("SELECT Enabled FROM tblQA_ATTRIBUTES WHERE ID = @p0", Colour)))
    End Sub

    <Fact>
    Public Sub TemplateRefusesToDeleteFromTheDisabledList()
        Dim Template As Guid = NewProduct(True, False)
        Dim Gone As Guid = NewAttribute(Template, "Old check", "Numeric", True, "Enabled", False)
        Dim Said = OnTemplate(Template, Sub(Window)
                                            Find(Of CheckBox)(Window, "chkActive").Checked = False
                                            ModalDialogs.Press(Window, "cmdDelete")
                                            Window.Close()
                                        End Sub)

        Assert.Equal({"Already Disabled | The items listed are already disabled."}, Said)
    End Sub

End Class
