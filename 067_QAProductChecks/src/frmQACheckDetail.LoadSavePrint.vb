''' <summary>
''' The rest of the QA check form: opening it (window, print choice, pallet, variety, re-assess
''' period, then LoadData), the Red/Amber/Green answer as rows change (judged by
''' Interfaces.QA_RAG_Answer), saving a new check with its answers, signatures and attachment and
''' passing its result to the pallet, saving a review of a saved check, and printing a check.
''' </summary>
Partial Public Class frmQACheckDetail

    Private Const ReportName As String = "QA_Product_Checks_2016.rpt"

    Private Sub frmQACheckDetail_Load(ByVal sender As Object, ByVal e As EventArgs)
        Try
            ' The wait cursor is set first and put back in Finally, so it returns to the arrow
            ' even when a step throws or the Exit Sub after LoadData runs.
            Me.Cursor = Cursors.WaitCursor
            TabletMode = Common_Tasks.Settings.TabletMode

            ' The check opens as its caller's window is: borderless and full screen on the
            ' touchscreens, maximised where the caller is.
            If MyFormBorderStyle = FormBorderStyle.None Then
                Me.FormBorderStyle = FormBorderStyle.None
                Me.WindowState = FormWindowState.Maximized
            ElseIf MyFormWindowState = FormWindowState.Maximized Then
                Me.WindowState = FormWindowState.Maximized
            End If

            ' The saved choice is applied before the handler is attached, so loading it does not
            ' run chkPrintToPrinter_CheckedChanged; only the user's later changes do.
            chkPrintToPrinter.Checked = My.Settings.QChecksPrintToPrinter
            AddHandler chkPrintToPrinter.CheckedChanged, AddressOf chkPrintToPrinter_CheckedChanged

            ' ProductID stays Guid.Empty when neither a pallet nor a production order was given.
            ' When both are set, the pallet's number and product win.
            Dim ProductID As Guid
            If Pallet IsNot Nothing Then
                lblPallet.Text = String.Format(My.Resources.Strings.PalletCaption, Pallet.Number)
                ProductID = Pallet.Product
            ElseIf ProductionOrder IsNot Nothing Then
                lblPallet.Text = String.Format(My.Resources.Strings.ProductionOrderCaption, ProductionOrder.Number)
                ProductID = ProductionOrder.Product
            End If

            ' The re-assess period is in hours where the products' QA age is (setting QA_Age_IsHours).
            QAHours = DalviTra.Settings.Setting("QA_Age_IsHours", False).ToUpper = "TRUE"
            lblReassesPeriod.Text = If(QAHours, My.Resources.Strings.Hours, My.Resources.Strings.Days)
            ' The product is built from ProductID even when that is Guid.Empty.
            Dim Product As New DalviTra.Product(ProductID)
            If QACheck Is Nothing Then
                ' A NumericUpDown throws on a value outside Minimum..Maximum, so the product's
                ' retest period is clamped first. With a range of 1 to 30, a QARetestDays of 45
                ' gives 30 and 0 gives 1. Only a new check takes this default and the variety
                ' list.
                numReAssessDays.Value = Math.Max(numReAssessDays.Minimum, Math.Min(numReAssessDays.Maximum, Product.QARetestDays))
                LoadVarieties(Product)
            End If

            ' When LoadData returns False, the saved result is not shown, but Finally still
            ' restores the cursor.
            If Not LoadData() Then Exit Sub
            ' A saved check shows the result it was saved with; a review judges it anew.
            If QACheck IsNot Nothing AndAlso Not ReviewMode Then Interfaces.QA_RAG_Answer.ShowResult(lblQAEstResult, New DalviTra.Status(QACheck.Status).Code)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Product_Checks.frmQACheckDetail.frmQACheckDetail_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub

    ''' <summary>
    ''' The varieties of the product's group; the pallet's or order's own variety is chosen and
    ''' then cannot be changed here.
    ''' </summary>
    Private Sub LoadVarieties(Product As DalviTra.Product)
        Dim Varieties As DataTable = DalviTra.Variety.List(True, Product.ProductGroup)
        ' A Guid.Empty row inserted at index 0 heads the list, so a pallet or order without a
        ' variety still has an entry to show.
        Dim Unspecified As DataRow = Varieties.NewRow
        Unspecified("ID") = Guid.Empty
        Unspecified("Name") = My.Resources.Strings.Unspecified
        Varieties.Rows.InsertAt(Unspecified, 0)
        cboVariety.DataSource = Varieties
        cboVariety.DisplayMember = "Name"
        cboVariety.ValueMember = "ID"

        Dim Own As Guid = Guid.Empty
        ' The pallet's variety comes first; the production order's is used only when the pallet
        ' has none.
        If Pallet IsNot Nothing Then Own = Pallet.Variety
        If Own = Guid.Empty AndAlso ProductionOrder IsNot Nothing Then Own = ProductionOrder.Variety
        ' Locking the combo keeps the variety already recorded on the pallet or order from being
        ' changed on the check.
        If Own <> Guid.Empty Then
            cboVariety.SelectedValue = Own
            cboVariety.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' The variety saved with the check: the typed varieties where several are set, else the
    ''' chosen one.
    ''' </summary>
    Private Function CheckVariety() As String
        ' The free-text varieties count only while that box is visible and not blank. Otherwise
        ' the combo's displayed Name is saved as text, not its ID, for example the Unspecified
        ' caption.
        If txtVariety.Visible AndAlso txtVariety.Text.Trim <> String.Empty Then Return txtVariety.Text.Trim
        Return cboVariety.Text
    End Function

#Region "RAG answer"

    ''' <summary>
    ''' Judges every row shown (a row whose "Perform QA check" box is clear is left out), keeps
    ''' each row's result on its comment box's Tag, shows a calculated percentage, and shows the
    ''' check's result and quality score: the worst of the rows that affect the result, unless a
    ''' supervisor has unlocked the score. A result other than green asks for the manager's
    ''' signature on a new check; a required row left empty shows lblRequiredInfo.
    ''' </summary>
    Private Sub dynControl_Change(ByVal sender As Object, ByVal e As EventArgs)
        Try
            ' Until the question rows are built, changes raised while building are ignored.
            If dvData Is Nothing Then Exit Sub
            Dim Results As New List(Of String)
            Dim RequiredMissing As Boolean = False

            For Each Row As DataRow In dvData.Table.Rows
                Dim Name As String = Row("Name").ToString
                ' Rows with no comment box are not shown on the form and take no part in the
                ' result.
                If Not DynamicControls_Comments.ContainsKey(Name) Then Continue For
                ' A label with no Tag gives an empty limits string to the RAG judge.
                Dim Limits As String = If(DynamicControls_Labels(Name).Tag, String.Empty).ToString
                ' Each row starts green and answered. Text and image rows only change Answered, so
                ' they always count as green when they affect the result.
                Dim Result As String = Interfaces.QA_RAG_Answer.Green
                Dim Answered As Boolean = True

                ' The first dictionary holding the row's name decides its kind, so the order of
                ' these tests matters.
                If DynamicControls_NumericUpDown.ContainsKey(Name) Then
                    Result = Interfaces.QA_RAG_Answer.NumericResult(DynamicControls_NumericUpDown(Name).Value, Limits)
                ElseIf DynamicControls_CalculatedPercentage.ContainsKey(Name) Then
                    Dim Percent As strutCalculatedPercentage = DynamicControls_CalculatedPercentage(Name)
                    ' The percentage is worked out from the row's two inputs, written into its
                    ' result box, and then judged against the same limits as a plain number.
                    Dim Value As Decimal = Interfaces.QA_RAG_Answer.Percentage(Percent.Value1.Value, Percent.Value2.Value)
                    Percent.Result.Text = Interfaces.QA_RAG_Answer.PercentageText(Value)
                    Result = Interfaces.QA_RAG_Answer.NumericResult(Value, Limits)
                ElseIf DynamicControls_Checkbox.ContainsKey(Name) Then
                    Result = Interfaces.QA_RAG_Answer.BooleanResult(DynamicControls_Checkbox(Name).Checked, Limits)
                ElseIf DynamicControls_Textbox.ContainsKey(Name) Then
                    Answered = DynamicControls_Textbox(Name).Text.Trim <> String.Empty
                ElseIf DynamicControls_Images.ContainsKey(Name) Then
                    Answered = DynamicControls_Images(Name).Image IsNot Nothing
                End If

                ' A row without a "Perform QA check" box always counts as performed.
                Dim Performed As Boolean = Not DynamicControls_SelectiveChecks.ContainsKey("chkQASelective" & Name) OrElse DynamicControls_SelectiveChecks("chkQASelective" & Name).Checked
                ' The Tag is written before unperformed rows are skipped, so a cleared box also
                ' clears the row's stored result. SaveAnswer reads this Tag as the row's status
                ' code.
                DynamicControls_Comments(Name).Tag = If(Performed, Result, String.Empty)
                If Not Performed Then Continue For

                ' A missing required answer counts only on performed rows. It is noted before the
                ' "Affects RAG Result" test, so a required row that does not affect the result
                ' still blocks a save.
                If Not Answered AndAlso DynamicControls_Mandatory.Contains(Name) Then RequiredMissing = True
                ' When the table has no "Affects RAG Result" column, every performed row feeds the
                ' overall result.
                If Row.Table.Columns.Contains("Affects RAG Result") AndAlso Not CBool(Row("Affects RAG Result")) Then Continue For
                Results.Add(Result)
            Next

            Dim Overall As String = Interfaces.QA_RAG_Answer.Overall(Results)
            ' An enabled score box means the score decides the result. Otherwise the score is
            ' derived from the worst row's result and written back into the box.
            If numQualityScore.Enabled Then
                Overall = Interfaces.QA_RAG_Answer.ResultOfScore(numQualityScore.Value)
            Else
                numQualityScore.Value = Interfaces.QA_RAG_Answer.QualityScore(Overall)
            End If
            Interfaces.QA_RAG_Answer.ShowResult(lblQAEstResult, Overall)

            ' The warning shows only on a new check. SaveCheck uses this label's visibility as its
            ' gate, so it must be kept up to date here.
            lblRequiredInfo.Visible = RequiredMissing AndAlso QACheck Is Nothing
            ' The manager's signature is asked for only when the result is not green.
            If QACheck Is Nothing Then ShowManagerSignature(Overall <> Interfaces.QA_RAG_Answer.Green)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Product_Checks.frmQACheckDetail.dynControl_Change", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' A score set by hand (after a supervisor's override, or in review) decides the result.
    ''' </summary>
    Private Sub numQualityScore_ValueChanged(ByVal sender As Object, ByVal e As EventArgs)
        Try
            Dim Result As String = Interfaces.QA_RAG_Answer.ResultOfScore(numQualityScore.Value)
            Interfaces.QA_RAG_Answer.ShowResult(lblQAEstResult, Result)
            ' The signature boxes are toggled only for a new check whose rows are already loaded.
            If QACheck Is Nothing AndAlso dvData IsNot Nothing Then ShowManagerSignature(Result <> Interfaces.QA_RAG_Answer.Green)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Product_Checks.frmQACheckDetail.numQualityScore_ValueChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Find with False searches only the panel's direct children. Both the manager's box and its
    ''' label are shown or hidden together, and a missing control is simply skipped.
    ''' </summary>
    Private Sub ShowManagerSignature(Needed As Boolean)
        For Each Name As String In {"imgSignatureBox2", "lblSecondSignature2"}
            For Each Found As Control In pnlDynamicControls.Controls.Find(Name, False)
                Found.Visible = Needed
            Next
        Next
    End Sub

#End Region

#Region "Save"

    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As EventArgs)
        Try
            Me.Cursor = Cursors.WaitCursor
            ' The form closes only when SaveCheck returns True. Otherwise it stays open with the
            ' reason already shown.
            If SaveCheck() Then
                Me.DialogResult = DialogResult.OK
                Me.Close()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Product_Checks.frmQACheckDetail.cmdSave_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub

    ''' <summary>
    ''' Saves a new check (or the review of a saved one). False, with the reason shown, when a
    ''' required row or a signature is missing.
    ''' </summary>
    Protected Function SaveCheck() As Boolean
        ' This relies on dynControl_Change having last set the label's visibility.
        If lblRequiredInfo.Visible Then
            MessageBox.Show(lblRequiredInfo.Text, My.Resources.Strings.QA_Check, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End If
        ' A saved check that is not being reviewed is not saved again. True lets the caller close
        ' or print it.
        If QACheck IsNot Nothing Then
            If ReviewMode Then Return SaveReview()
            Return True
        End If

        ' Find returns an array. When the manager's box is absent, indexing element 0 throws and
        ' the caller's Catch shows the message.
        Dim ManagerBox As PictureBox = CType(pnlDynamicControls.Controls.Find("imgSignatureBox2", False)(0), PictureBox)
        ' The operator's signature is always required. The manager's is required only while its
        ' box is visible, that is, while the result is not green.
        If Not Sig1Complete OrElse (ManagerBox.Visible AndAlso Not Sig2Complete) Then
            MessageBox.Show(My.Resources.Strings.SignatureMissing_Body, My.Resources.Strings.SignatureMissing_Caption, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End If

        Dim Check As New DalviTra.QA_Product_Check
        If Pallet IsNot Nothing Then
            Check.Pallet = Pallet.ID
            ' Only a pallet check records a quantity; a production-order check leaves it at the
            ' new object's default.
            Check.Quantity = Pallet.CurrentQuantity
        End If
        If ProductionOrder IsNot Nothing Then Check.ProductionOrder = ProductionOrder.ID
        Check.Comments = String.Empty
        Check.FinishedProductCheck = Despatchable
        ' Signatures are kept at their drawn size (0 means no scaling).
        Check.Signature = ImageBytes(CType(pnlDynamicControls.Controls.Find("imgSignatureBox", False)(0), PictureBox).Image, 0)
        If Sig2Complete Then Check.SecondSignature = ImageBytes(ManagerBox.Image, 0)
        ' The result label's Tag must hold a GUID string, or this throws a FormatException.
        Check.Status = New Guid(lblQAEstResult.Tag.ToString)
        Check.QualityScore = CInt(numQualityScore.Value)
        ' MaxComputedCount becomes the largest second input among the percentage rows. For
        ' example, inputs of 20 and 50 give 50.
        For Each Percent As strutCalculatedPercentage In DynamicControls_CalculatedPercentage.Values
            Check.MaxComputedCount = Math.Max(Check.MaxComputedCount, CInt(Percent.Value2.Value))
        Next
        Check.ComputedCount1 = CInt(numResetCalcPercentCount1.Value)
        Check.ComputedCount2 = CInt(numResetCalcPercentCount2.Value)
        Check.ComputedCount3 = CInt(numResetCalcPercentCount3.Value)
        Check.ComputedCount4 = CInt(numResetCalcPercentCount4.Value)
        Check.ForeignMatter_Soil = chkSoil.Checked
        Check.ForeignMatter_Straw = chkStraw.Checked
        Check.ForeignMatter_Leaf = chkLeaf.Checked
        Check.ForeignMatter_Insects = chkInsects.Checked
        Check.ForeignMatter_Other = ChkOther.Checked
        Check.EatingQuality_Sweet = chkSweet.Checked
        Check.EatingQuality_Bland = chkBland.Checked
        Check.EatingQuality_Watery = chkWatery.Checked
        Check.EatingQuality_Tainted = chkTainted.Checked
        Check.EatingQuality_Acidic = chkAcidic.Checked
        Check.Variety = CheckVariety()
        ' The check is saved before its answers because each answer's Header is the check's ID.
        ' QACheck is set so SaveAnswer can read it.
        Check.Save(CurrentUser)
        QACheck = Check

        For Each Row As DataRow In dvData.Table.Rows
            SaveAnswer(Row)
        Next
        SaveAttachment()

        ' The pallet takes the check's result and is due again after the re-assess period.
        If Pallet IsNot Nothing Then
            Pallet.QACheck = Check.ID
            Pallet.QAStatus = Check.Status
            ' With a period of 48, QAHours makes the next check due 48 hours from now; otherwise
            ' it is due 48 days from now. DaysBetweenQACheck stores the number, 48, in either
            ' unit.
            Pallet.LastQACheck = Now
            Pallet.NextQACheck = If(QAHours, Now.AddHours(numReAssessDays.Value), Now.AddDays(numReAssessDays.Value))
            Pallet.DaysBetweenQACheck = CInt(numReAssessDays.Value)
            ' When the pallet fails to save, the check and its answers remain saved. False keeps
            ' the form open.
            If Not SavePallet(Pallet, String.Format(My.Resources.Strings.QACheckLog, Check.Number, lblQAEstResult.Text)) Then Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' One answer of the check; a row not shown, or whose "Perform QA check" box is clear, is not
    ''' saved.
    ''' </summary>
    Private Sub SaveAnswer(Row As DataRow)
        Dim Name As String = Row("Name").ToString
        If Not DynamicControls_Comments.ContainsKey(Name) Then Exit Sub
        ' These are the same filters dynControl_Change uses, so only the rows that were judged get
        ' saved.
        If DynamicControls_SelectiveChecks.ContainsKey("chkQASelective" & Name) AndAlso Not DynamicControls_SelectiveChecks("chkQASelective" & Name).Checked Then Exit Sub

        Dim Answer As New DalviTra.QA_Product_Check_Attribute
        Answer.Header = QACheck.ID
        Answer.Attribute = New Guid(Row("ID").ToString)
        Answer.Comments = DynamicControls_Comments(Name).Text.Trim
        ' The Tag holds the result code set in dynControl_Change, looked up as a status within
        ' "QA_RAG".
        Answer.Status = New DalviTra.Status(DynamicControls_Comments(Name).Tag.ToString, "QA_RAG").ID
        ' Value starts empty and is filled by row kind. Image rows leave it empty and store their
        ' picture in BinaryData instead.
        Answer.Value = String.Empty

        If DynamicControls_NumericUpDown.ContainsKey(Name) Then
            Answer.Value = CStr(DynamicControls_NumericUpDown(Name).Value)
        ElseIf DynamicControls_CalculatedPercentage.ContainsKey(Name) Then
            Answer.Value = DynamicControls_CalculatedPercentage(Name).Result.Text
            Answer.ComponentValue1 = CStr(DynamicControls_CalculatedPercentage(Name).Value1.Value)
            Answer.ComponentValue2 = CStr(DynamicControls_CalculatedPercentage(Name).Value2.Value)
        ElseIf DynamicControls_Checkbox.ContainsKey(Name) Then
            Answer.Value = CStr(DynamicControls_Checkbox(Name).Checked)
        ElseIf DynamicControls_Textbox.ContainsKey(Name) Then
            Answer.Value = DynamicControls_Textbox(Name).Text.Trim
        ElseIf DynamicControls_Images.ContainsKey(Name) Then
            ' Answer images are scaled so their longer side is 500 pixels.
            Answer.BinaryData = ImageBytes(DynamicControls_Images(Name).Image, 500)
        End If
        Answer.Save(CurrentUser)
    End Sub

    ''' <summary>
    ''' The review of a saved check: the reviewer's comment and signatures (frmReviewModeType2),
    ''' the score and result as they now stand, the original ones kept; the check's pallets take
    ''' the new result.
    ''' </summary>
    Private Function SaveReview() As Boolean
        Dim Review As New frmReviewModeType2
        ' The reviewer's dialog is given the current score. Cancelling it returns False with
        ' nothing changed.
        If Review.ShowDialog(CInt(numQualityScore.Value)) <> DialogResult.OK Then Return False
        ' The same signature rule applies as for a new check: the first is always required, the
        ' second only while its box is visible.
        If Not Review.Sig1Complete OrElse (Review.imgSignatureBox2.Visible AndAlso Not Review.Sig2Complete) Then
            MessageBox.Show(My.Resources.Strings.SignatureMissing_Body, My.Resources.Strings.SignatureMissing_Caption, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End If

        ' The originals are copied before Status and QualityScore are overwritten; reversing these
        ' steps would lose them. A later review copies the previous review's values into the
        ' originals.
        QACheck.OriginalStatus = QACheck.Status
        QACheck.OriginalQualityScore = QACheck.QualityScore
        QACheck.Status = New Guid(lblQAEstResult.Tag.ToString)
        QACheck.QualityScore = CInt(numQualityScore.Value)
        QACheck.ReviewCheck = True
        QACheck.ReviewComment = Review.txtComment.Text.Trim
        QACheck.ReviewSignature = ImageBytes(Review.imgSignatureBox.Image, 0)
        If Review.Sig2Complete Then QACheck.SecondReviewSignature = ImageBytes(Review.imgSignatureBox2.Image, 0)
        QACheck.Save(CurrentUser)

        ' Every pallet listed for this check takes the new status. The loop stops at the first
        ' failed save, and the pallets before it stay saved.
        For Each Row As DataRow In DalviTra.Pallet.List(QACheck).Rows
            Dim CheckedPallet As New DalviTra.Pallet(New Guid(Row("ID").ToString))
            CheckedPallet.QAStatus = QACheck.Status
            If Not SavePallet(CheckedPallet, String.Format(My.Resources.Strings.QACheckReviewedLog, QACheck.Number, lblQAEstResult.Text)) Then Return False
        Next
        Return True
    End Function

    Private Function SavePallet(CheckedPallet As DalviTra.Pallet, Note As String) As Boolean
        Dim Saved As DalviTra.WELTERA_Functions.Save_Return_Struct = CheckedPallet.Save(CurrentUser.ID, False)
        ' Only the Failed status counts as a failure; any other status goes on to the log entry.
        If Saved.Status = DalviTra.WELTERA_Functions.Save_Return_Status.Failed Then
            MessageBox.Show(Saved.Message, My.Resources.Strings.Save_Failed, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            Return False
        End If
        ' The pallet is logged only after a successful save, with the caller's note under "QA
        ' Check Status".
        CheckedPallet.Log(CurrentUser, Note, "QA Check Status")
        Return True
    End Function

    ''' <summary>
    ''' An image as JPEG bytes, its longer side scaled to Longest pixels (0 keeps its size);
    ''' Nothing for no image.
    ''' </summary>
    Private Shared Function ImageBytes(Picture As Image, Longest As Integer) As Byte()
        If Picture Is Nothing Then Return Nothing
        Dim Size As New Size(Picture.Width, Picture.Height)
        ' Scaling keeps the aspect ratio and can enlarge as well as shrink. With Longest 500, a
        ' 2000×1000 image becomes 500×250 and a 200×100 image also becomes 500×250. Math.Max(1, …)
        ' keeps a very thin side from rounding to 0 pixels, which Bitmap rejects.
        If Longest > 0 Then
            Dim Scale As Double = Longest / Math.Max(Picture.Width, Picture.Height)
            Size = New Size(Math.Max(1, CInt(Picture.Width * Scale)), Math.Max(1, CInt(Picture.Height * Scale)))
        End If
        Using Flat As New Bitmap(Size.Width, Size.Height), Stream As New IO.MemoryStream
            Using Drawing As Graphics = Graphics.FromImage(Flat)
                ' JPEG has no transparency, so the canvas is filled white before drawing; clear
                ' areas come out white.
                Drawing.Clear(Color.White)
                Drawing.DrawImage(Picture, 0, 0, Size.Width, Size.Height)
            End Using
            Flat.Save(Stream, Imaging.ImageFormat.Jpeg)
            ' The bytes are copied out with ToArray before the Using block disposes the stream.
            Return Stream.ToArray
        End Using
    End Function

#End Region

#Region "Print"

    ''' <summary>
    ''' The print button: a new check (or a review) is saved first, unless AlreadySaved; then the
    ''' saved check is printed, or exported to PDF when "Print To Printer" is clear.
    ''' </summary>
    Private Sub cmdPrint_Click(ByVal sender As Object, ByVal e As EventArgs, ByVal AlreadySaved As Boolean)
        Try
            Me.Cursor = Cursors.WaitCursor
            ' A "SAVE" tag marks the button as save-then-print. When AlreadySaved is True, or the
            ' tag is different, the saved check is just printed.
            Dim Saving As Boolean = CStr(cmdPrint.Tag) = "SAVE" AndAlso Not AlreadySaved
            ' A refused save stops here, before anything is printed.
            If Saving AndAlso Not SaveCheck() Then Exit Sub
            If QACheck IsNot Nothing Then PrintCheck(QACheck)
            ' Only the save-and-print path closes the form with OK, and only after printing.
            If Saving Then
                Me.DialogResult = DialogResult.OK
                Me.Close()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Product_Checks.frmQACheckDetail.cmdPrint_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub

    Private Sub PrintCheck(Check As DalviTra.QA_Product_Check)
        ' The template is looked for under Reports beside the application. If it is absent, a
        ' message is shown and nothing is printed.
        Dim ReportPath As String = My.Application.Info.DirectoryPath & "\Reports\" & ReportName
        If Not IO.File.Exists(ReportPath) Then
            MessageBox.Show($"The report template cannot be found:  {vbCr}{ReportPath}", "404 File not found", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        Dim Report As New CrystalDecisions.CrystalReports.Engine.ReportDocument
        Report.Load(ReportPath)
        ' Report is replaced by the document CrystalConnectionString returns, so later parameters
        ' are set on that one.
        Report = Reports.Connections.CrystalConnectionString(Report)
        Report.SetParameterValue("CompanyName", DalviTra.Settings.Setting("LicensedTo", False))
        Report.SetParameterValue("@CheckNumber", Check.Number)
        Report.SetParameterValue("@EncryptionKey", DalviTra.Encryption.Key_Users)
        ' The setting is wrapped in braces and upper-cased; the doubled braces in the format
        ' string produce literal braces.
        Report.SetParameterValue("OwnSupplierGuid", String.Format("{{{0}}}", DalviTra.Settings.Setting("OwnSupplier", False)).ToUpper)
        ' The flag is True when either the eating-quality or the foreign-matter setting reads
        ' "TRUE" in any letter case.
        Report.SetParameterValue("@booReportCheckBoxs", DalviTra.Settings.Setting("QA_EatingQuality", False).ToUpper = "TRUE" OrElse DalviTra.Settings.Setting("QA_ForeignMatter", False).ToUpper = "TRUE")

        Dim Attachment As New DalviTra.QA_Check_Attachment(Check)
        Dim ImagePath As String = String.Empty
        If Attachment.Attachment IsNot Nothing AndAlso Attachment.Attachment.Length > 0 Then
            ' The attachment is written to a temp file named by check number, which a reprint
            ' overwrites. With no attachment, the report gets an empty path.
            ImagePath = String.Format("{0}QA_{1}_Attachment.jpg", IO.Path.GetTempPath, Check.Number)
            IO.File.WriteAllBytes(ImagePath, Attachment.Attachment)
        End If
        Report.SetParameterValue("@AttachmentImage", ImagePath)

        ' Each pair is a name under "QA Checks" and the report field given with it to AddToReport.
        For Each Entry As String() In {New String() {"QA Header Sub Intake", "HeaderSub"}, New String() {"QA Header Sub Finished", "HeaderSubFinished"},
                                       New String() {"QA Checks Footer", "FooterInformation"}, New String() {"QA Footer Sub Finished", "FooterInformationSubFinished"},
                                       New String() {"QA Footer Sub Raw", "FooterInformationSubRaw"}, New String() {"QA Header Sub2 Finished", "HeaderSub2Finished"},
                                       New String() {"QA Header Sub2 Raw Own", "HeaderSub2RawOwn"}, New String() {"QA Header Sub2 Raw Purchase", "HeaderSub2RawPurchase"},
                                       New String() {"QA Checks Main Footer - Finished", "QAChecksMainFooterFinished"}, New String() {"QA Checks Main Footer - Raw", "QAChecksMainFooterRaw"}}
            DalviTra.Settings_Reports.AddToReport(Report, "QA Checks", Entry(0), Entry(1))
        Next
        DalviTra.Settings_Reports.AddToReport(Report, "ALL", "Company Logo", "strLogo")

        If chkPrintToPrinter.Checked Then
            ' One copy, collated; start and end pages of 0 print every page.
            Report.PrintToPrinter(1, True, 0, 0)
        Else
            Dim Dialog As New SaveFileDialog
            Dialog.FileName = String.Format("{0} {1}.pdf", "Q.A Check", Check.Number)
            Dialog.Filter = "*.pdf|*.pdf"
            ' A cancelled save dialog exports nothing and shows no message.
            If Dialog.ShowDialog = DialogResult.OK Then
                Report.ExportToDisk(CrystalDecisions.Shared.ExportFormatType.PortableDocFormat, Dialog.FileName)
                MessageBox.Show("File Exported", "Saved", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            End If
        End If
        Report.Close()
        Report.Dispose()
    End Sub

#End Region

End Class
