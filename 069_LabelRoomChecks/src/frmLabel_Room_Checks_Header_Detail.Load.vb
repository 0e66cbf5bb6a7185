' Fills the label room check detail form from the shared Label_Room_Check_Header record when the
' form loads, then decides which sections, groups and controls are enabled, visible or locked.
' Control passes through site settings read as flags, then through a series of blocks keyed on
' whether the check is new, which signatures exist, whether section 3 is complete, the label type,
' the status and the invalidate flag. Later blocks overwrite what earlier ones set, so their order
' decides the final state, with the invalidate lock and the complete-editing unlock applied last.
' For a flash label with the skip setting on, the load itself saves the header. Any exception
' stops the load, shows and logs the message, and leaves FormDataLoaded unset.
Option Explicit On
Option Strict On
Option Infer Off

Imports DalviTra
Imports DalviTra.WELTERA_Functions
Imports PritaRia.WELTERA_Functions

Partial Public Class frmLabel_Room_Checks_Header_Detail
    Inherits Form

    ''' <summary>
    ''' Reads only the form-level Label_Room_Check_Header and the setting flags, and writes the form
    ''' fields booSection3Complete, booNewCheck, booSignatureCompleteSection2 and FormDataLoaded
    ''' that other handlers of this partial class can read after load.
    ''' </summary>
    Private Sub frmLabel_Room_Checks_Header_Detail_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Every step sits in one Try, so a failure at any point skips all later steps, including
        ' the final locks and FormDataLoaded.
        Try
            ' The wait cursor stays until the Finally block restores the arrow, on success and on
            ' failure alike.
            Me.Cursor = Cursors.WaitCursor

            ' The setting string is upper-cased before the compare, so "true", "True" and "TRUE"
            ' all count as on; any other text, including an empty value, counts as off.
            Dim SkipSection2TimesEdit As Boolean = Settings.Setting("QALabelRoomSection2TimesAllowEditing", False).ToUpper = "TRUE"
            Dim UnrestrictedSection2LastImageEdit As Boolean = Settings.Setting("QA_UnrestrictedSection2LastImageEdit", False).ToUpper = "TRUE"

            '----------------------------------------
            'Section 3
            If Label_Room_Check_Header.ID <> Nothing Then
                booSection3Complete = Label_Room_Check_Header.Section3Complete
            End If

            ' Each section heading text comes from a report setting keyed by the "Label_Room"
            ' group and a per-section name, rather than from the designer.
            Dim Section1 As New DalviTra.Settings_Reports("Label_Room", "Label_Room_Section1_Header")
            lblSection1.Text = Section1.Value

            Dim Section2 As New DalviTra.Settings_Reports("Label_Room", "Label_Room_Section2_Header")
            lblSection2.Text = Section2.Value

            Dim Section3 As New DalviTra.Settings_Reports("Label_Room", "Label_Room_Section3_Header")
            lblSection3.Text = Section3.Value

            ' ----------------------------------------
            InitialLoadCombos()

            ' The product-selection handler is invoked directly with the load's EventArgs, after
            ' the combos are filled, so it runs once against the fresh lists even when no
            ' selection change fires.
            cboFinishedProduct_SelectedValueChanged(Me, e)

            ' Returns stay disabled on load; only the section 3 complete branch further down can
            ' turn them back on.
            grpReturns.Enabled = False

            ' First lock of the last-label group: with the unrestricted setting on, thirteen
            ' controls are handed to DisableExcludingMembers, otherwise only the last image; later
            ' blocks repeat or override this.
            If UnrestrictedSection2LastImageEdit Then
                grpLastLabel = CType(Common_Tasks.Container.DisableExcludingMembers(grpLastLabel, {imgSection2Last, cmdSection2LastImage, cmdFromCamera2, grpFinalPreprintedFilmCheck, optPreprintedFilmFinalCheclYes, optPreprintedFilmFinalCheclNo, lblTimeOfCheck, dtpTimeOfCheckFinal, grpLabelSameAsFirst, optLabelSameAsFirstYes, optLabelSameAsFirstNo, imgSignatureBoxSection2, cmdClearSignatureSec2Sig2}), GroupBox)
            Else
                grpLastLabel = CType(Common_Tasks.Container.DisableExcludingMembers(grpLastLabel, {imgSection2Last}), GroupBox)
            End If

            ' A new check is recognised by an empty ID; it is the only place booNewCheck is set
            ' here, so an existing check relies on the field's prior value being False.
            If Label_Room_Check_Header.ID = Guid.Empty Then
                lblTitle.Text = "NEW CHECK"
                booNewCheck = True

                ' Clearing both images stops a picture from a previously shown check from
                ' appearing on a new one.
                imgSection2First.Image = Nothing
                imgSection2Last.Image = Nothing

                'Enable the first tab 
                grpTabSection1.Enabled = True
                ' A new check opens with sections 1 and 2 usable and section 3 closed, since the
                ' first label has not been signed yet.
                tabSection2.Enabled = True
                pnlSection3.Enabled = False

                ' Update stays off for a new check; the existing-check branch turns it on further
                ' down.
                cmdUpdate.Enabled = False
            End If


            ' An existing check whose first label is unsigned is at the section 2 first-label
            ' stage, so section 1 is closed, the first-label group is opened and section 3 stays
            ' closed.
            If booNewCheck = False And Label_Room_Check_Header.Section2Signature1stLabel Is Nothing Then

                grpTabSection1.Enabled = False
                tabSection2.Enabled = True
                grp1stLabel.Enabled = True
                pnlSection3.Enabled = False

                ' Same last-label lock as at the top of the method, applied again for this stage.
                If UnrestrictedSection2LastImageEdit Then

                    grpLastLabel = CType(Common_Tasks.Container.DisableExcludingMembers(grpLastLabel, {imgSection2Last, cmdSection2LastImage, cmdFromCamera2, grpFinalPreprintedFilmCheck, optPreprintedFilmFinalCheclYes, optPreprintedFilmFinalCheclNo, lblTimeOfCheck, dtpTimeOfCheckFinal, grpLabelSameAsFirst, optLabelSameAsFirstYes, optLabelSameAsFirstNo, imgSignatureBoxSection2, cmdClearSignatureSec2Sig2}), GroupBox)
                Else
                    grpLastLabel = CType(Common_Tasks.Container.DisableExcludingMembers(grpLastLabel, {imgSection2Last}), GroupBox)
                End If
            End If


            ' Once the first label is signed, the path splits between flash labels under the skip
            ' setting and every other label type.
            If Label_Room_Check_Header.Section2Signature1stLabel IsNot Nothing Then

                ' CBool converts the setting text, so "True" or "False" work, while text it cannot
                ' convert raises an exception that the Catch reports. With And, both sides are
                ' evaluated, so the Control_Data lookup runs even when the setting is off.
                If CBool(Settings.Setting("QA_SkipSection3FlashLabels", False)) And Label_Room_Check_Header.LabelType = (New Control_Data("PRODUCT_LABEL_TYPE", "Flash Label")).ID Then

                    ' For a flash label, when the site skips section 3, this marks section 3
                    ' complete and saves the header during the load itself. Every open of such a
                    ' check with a signed first label writes the record again. The first such open
                    ' moves the status to INPROG4, as the third write-up's save does.
                    If Not booSection3Complete Then Label_Room_Check_Header.Status = (New Status("INPROG4", "QA_LABELROOM")).ID
                    Label_Room_Check_Header.Section3Complete = True
                    booSection3Complete = True
                    Label_Room_Check_Header.Save()

                    ' Here section 1 is reopened while section 3 stays closed, because section 3
                    ' was just marked complete above.
                    grpTabSection1.Enabled = True
                    pnlSection3.Enabled = False

                    ' With the times setting on, the two time pickers and their labels join the
                    ' first image in the set passed for the first-label group.
                    If SkipSection2TimesEdit Then

                        grp1stLabel = CType(Common_Tasks.Container.DisableExcludingMembers(grp1stLabel, {lblTimePackingJobStarted, lblTimeOfCheckFirst, dtpTimeJobStarted, dtpTimeOfCheckFirst}), GroupBox)

                        If UnrestrictedSection2LastImageEdit Then
                            grpLastLabel = CType(Common_Tasks.Container.DisableExcludingMembers(grpLastLabel, {imgSection2Last, cmdSection2LastImage, cmdFromCamera2, grpFinalPreprintedFilmCheck, optPreprintedFilmFinalCheclYes, optPreprintedFilmFinalCheclNo, lblTimeOfCheck, dtpTimeOfCheckFinal, grpLabelSameAsFirst, optLabelSameAsFirstYes, optLabelSameAsFirstNo, imgSignatureBoxSection2, cmdClearSignatureSec2Sig2}), GroupBox)
                        Else
                            grpLastLabel = CType(Common_Tasks.Container.DisableExcludingMembers(grpLastLabel, {imgSection2Last}), GroupBox)
                        End If

                    Else

                        ' Both groups receive the same array, so one list serves the first-label
                        ' and last-label groups together.
                        Dim FlashLabelControls As Control()

                        If UnrestrictedSection2LastImageEdit Then
                            FlashLabelControls = {imgSection2Last, cmdSection2LastImage, cmdFromCamera2, grpFinalPreprintedFilmCheck, optPreprintedFilmFinalCheclYes, optPreprintedFilmFinalCheclNo, lblTimeOfCheck, dtpTimeOfCheckFinal, grpLabelSameAsFirst, optLabelSameAsFirstYes, optLabelSameAsFirstNo, imgSignatureBoxSection2, cmdClearSignatureSec2Sig2}
                        Else
                            ' Without the unrestricted setting the set is just the two section 2
                            ' images, the same for both groups.
                            FlashLabelControls = {imgSection2Last, imgSection2First}
                        End If

                        grp1stLabel = CType(Common_Tasks.Container.DisableExcludingMembers(grp1stLabel, FlashLabelControls), GroupBox)

                        grpLastLabel = CType(Common_Tasks.Container.DisableExcludingMembers(grpLastLabel, FlashLabelControls), GroupBox)

                    End If

                Else

                    ' The non-flash path is chosen by section 3 state: incomplete opens section 3
                    ' and closes section 1, complete closes both.
                    If booSection3Complete = False Then

                        grpTabSection1.Enabled = False
                        pnlSection3.Enabled = True

                        Dim Section2Controls As Control()

                        ' The branches are tested in order, so both settings on gives the
                        ' 18-control list. Times on alone gives the six image and time controls.
                        ' Unrestricted on alone gives the thirteen last-label controls only while
                        ' the section 2 signature is missing. Otherwise only the two images are
                        ' passed. For example, unrestricted on, times off and section 2 already
                        ' signed falls through to the two-image list.
                        If SkipSection2TimesEdit = True AndAlso UnrestrictedSection2LastImageEdit = True Then

                            Section2Controls = {imgSection2First, imgSection2Last, dtpTimeJobStarted, dtpTimeOfCheckFirst, lblTimePackingJobStarted, lblTimeOfCheckFirst, cmdSection2LastImage, cmdFromCamera2, grpFinalPreprintedFilmCheck, optPreprintedFilmFinalCheclYes, optPreprintedFilmFinalCheclNo, lblTimeOfCheck, dtpTimeOfCheckFinal, grpLabelSameAsFirst, optLabelSameAsFirstYes, optLabelSameAsFirstNo, imgSignatureBoxSection2, cmdClearSignatureSec2Sig2}

                        ElseIf SkipSection2TimesEdit = True Then
                            Section2Controls = {imgSection2Last, imgSection2First, dtpTimeJobStarted, dtpTimeOfCheckFirst, lblTimePackingJobStarted, lblTimeOfCheckFirst}

                        ElseIf UnrestrictedSection2LastImageEdit = True AndAlso Label_Room_Check_Header.Section2Signature Is Nothing Then
                            Section2Controls = {imgSection2Last, cmdSection2LastImage, cmdFromCamera2, grpFinalPreprintedFilmCheck, optPreprintedFilmFinalCheclYes, optPreprintedFilmFinalCheclNo, lblTimeOfCheck, dtpTimeOfCheckFinal, grpLabelSameAsFirst, optLabelSameAsFirstYes, optLabelSameAsFirstNo, imgSignatureBoxSection2, cmdClearSignatureSec2Sig2}

                        Else
                            Section2Controls = {imgSection2Last, imgSection2First}

                        End If

                        grp1stLabel = CType(Common_Tasks.Container.DisableExcludingMembers(grp1stLabel, Section2Controls), GroupBox)

                        grpLastLabel = CType(Common_Tasks.Container.DisableExcludingMembers(grpLastLabel, Section2Controls), GroupBox)

                    Else
                        ' Same four-way choice as the incomplete branch, but section 3 ends closed
                        ' because its write-ups are finished.
                        grpTabSection1.Enabled = False

                        Dim TESTTT As Control()

                        If SkipSection2TimesEdit = True AndAlso UnrestrictedSection2LastImageEdit = True Then

                            TESTTT = {imgSection2Last, imgSection2First, dtpTimeJobStarted, dtpTimeOfCheckFirst, lblTimePackingJobStarted, lblTimeOfCheckFirst, cmdSection2LastImage, cmdFromCamera2, grpFinalPreprintedFilmCheck, optPreprintedFilmFinalCheclYes, optPreprintedFilmFinalCheclNo, lblTimeOfCheck, dtpTimeOfCheckFinal, grpLabelSameAsFirst, optLabelSameAsFirstYes, optLabelSameAsFirstNo, imgSignatureBoxSection2, cmdClearSignatureSec2Sig2}

                        ElseIf SkipSection2TimesEdit = True Then
                            TESTTT = {imgSection2Last, imgSection2First, dtpTimeJobStarted, dtpTimeOfCheckFirst, lblTimePackingJobStarted, lblTimeOfCheckFirst}

                        ElseIf UnrestrictedSection2LastImageEdit = True AndAlso Label_Room_Check_Header.Section2Signature Is Nothing Then
                            TESTTT = {imgSection2Last, cmdSection2LastImage, cmdFromCamera2, grpFinalPreprintedFilmCheck, optPreprintedFilmFinalCheclYes, optPreprintedFilmFinalCheclNo, lblTimeOfCheck, dtpTimeOfCheckFinal, grpLabelSameAsFirst, optLabelSameAsFirstYes, optLabelSameAsFirstNo, imgSignatureBoxSection2, cmdClearSignatureSec2Sig2}

                        Else
                            TESTTT = {imgSection2Last, imgSection2First}
                        End If


                        grp1stLabel = CType(Common_Tasks.Container.DisableExcludingMembers(grp1stLabel, TESTTT), GroupBox)

                        grpLastLabel = CType(Common_Tasks.Container.DisableExcludingMembers(grpLastLabel, TESTTT), GroupBox)

                        ' Closing section 3 here also hides the first-sample button further down,
                        ' since that step reads pnlSection3.Enabled.
                        pnlSection3.Enabled = False

                    End If


                End If
            End If

            ' This runs for new and existing checks alike, so the first-label signature box always
            ' holds an image after load.
            If Label_Room_Check_Header.Section2Signature1stLabel IsNot Nothing Then

                ' The MemoryStream is left open, as GDI+ needs the source stream for the life of
                ' an image built from it.
                imgSignatureBoxSection21stLabel.Image = Image.FromStream(New IO.MemoryStream(Label_Room_Check_Header.Section2Signature1stLabel))

            Else

                ' An unsigned box gets a blank bitmap of its own size, so the box never ends up
                ' with no image.
                imgSignatureBoxSection21stLabel.Image = New Bitmap(imgSignatureBoxSection21stLabel.Width, imgSignatureBoxSection21stLabel.Height)

            End If


            ' Everything from here to the additional rolls copies the stored record into the
            ' controls, and so only runs for an existing check.
            If booNewCheck = False Then

                Me.Cursor = Cursors.WaitCursor

                ' Same pattern as the first-label box: the stored bytes become the image, or a
                ' blank bitmap of the box's size is used.
                If Label_Room_Check_Header.Section1Signature IsNot Nothing Then
                    imgSignatureBoxSection1.Image = Image.FromStream(New IO.MemoryStream(Label_Room_Check_Header.Section1Signature))
                Else
                    imgSignatureBoxSection1.Image = New Bitmap(imgSignatureBoxSection1.Width, imgSignatureBoxSection1.Height)
                End If

                lblTitle.Text = $"Check Number: {Label_Room_Check_Header.Number.ToString}"
                dtpDate.Value = Label_Room_Check_Header.Section1Date

                'So setting the combobox selected value 
                cboFinishedProduct.SelectedValue = CType(Label_Room_Check_Header.Product, System.Guid)
                cboLabel.SelectedValue = CType(Label_Room_Check_Header.Label, System.Guid)
                cboVariety.SelectedValue = CType(Label_Room_Check_Header.Variety, System.Guid)
                cboCustomer.SelectedValue = CType(Label_Room_Check_Header.Customer, System.Guid)
                cboGrower.SelectedValue = CType(Label_Room_Check_Header.Grower, System.Guid)
                cboCountry.SelectedValue = CType(Label_Room_Check_Header.Country, System.Guid)
                cboCounty.SelectedValue = CType(Label_Room_Check_Header.Region, System.Guid)
                ' The place printed is restored as combo text, not as a selected value, so a
                ' stored value need not match a list item.
                cboSourceofProduction.Text = Label_Room_Check_Header.WherePrinted
                dtpDepotDate.Value = Label_Room_Check_Header.DepotDeliveryDate
                numQtyToPrint.Value = Label_Room_Check_Header.QuantityToPrint

                numReturnQty.Value = Label_Room_Check_Header.QtyReturned

                ' An unset return time stays at the picker's current value, because DateTimePicker
                ' rejects values below its MinDate.
                If Label_Room_Check_Header.ReturnRollTime > DateTime.MinValue Then
                    dtpReturnTime.Value = Label_Room_Check_Header.ReturnRollTime
                End If

                ' The return time is shown only when a return quantity exists; for example, a
                ' quantity of 0 hides both the label and the picker.
                If numReturnQty.Value = 0 Then
                    lblReturnRollTime.Visible = False
                    dtpReturnTime.Visible = False
                Else
                    lblReturnRollTime.Visible = True
                    dtpReturnTime.Visible = True
                End If

                numRolls.Value = Label_Room_Check_Header.NumberOfRolls
                dtpTimeJobStarted.Value = Label_Room_Check_Header.StartTime
                dtpTimeOfCheckFirst.Value = Label_Room_Check_Header.TimeOfFirstCheck
                ' Same MinValue guard as the return time: an unset final check time leaves the
                ' picker unchanged.
                If Label_Room_Check_Header.TimeOfCheck > DateTime.MinValue Then
                    dtpTimeOfCheckFinal.Value = Label_Room_Check_Header.TimeOfCheck
                End If

                ' Update is enabled for every existing check; only the complete-state locks later
                ' can take it out of reach through grpUpdateBox.
                cmdUpdate.Enabled = True

                ' Both radio buttons are set explicitly, so any stored value other than True shows
                ' No.
                If Label_Room_Check_Header.PrePrintedFilmFinalCheck = True Then
                    optPreprintedFilmFinalCheclYes.Checked = True
                    optPreprintedFilmFinalCheclNo.Checked = False
                Else
                    optPreprintedFilmFinalCheclYes.Checked = False
                    optPreprintedFilmFinalCheclNo.Checked = True
                End If

                If Label_Room_Check_Header.DoLabelsMatch = True Then
                    optLabelSameAsFirstYes.Checked = True
                    optLabelSameAsFirstNo.Checked = False
                Else
                    optLabelSameAsFirstYes.Checked = False
                    optLabelSameAsFirstNo.Checked = True
                End If

                ' A label type equal to its type's default leaves the label type combo as it is.
                If Label_Room_Check_Header.LabelType <> Nothing Then
                    cboLabelType.SelectedValue = CType(Label_Room_Check_Header.LabelType, System.Guid)
                End If

                ' A stored first image is shown and the first-label group is locked again. The
                ' time controls join the set only when the times setting is on and section 2 is
                ' still unsigned.
                If Label_Room_Check_Header.Section2FirstImage IsNot Nothing Then

                    imgSection2First.Image = Image.FromStream(New IO.MemoryStream(Label_Room_Check_Header.Section2FirstImage))

                    If SkipSection2TimesEdit = True AndAlso Label_Room_Check_Header.Section2Signature Is Nothing Then

                        grp1stLabel = CType(Common_Tasks.Container.DisableExcludingMembers(grp1stLabel, {imgSection2First, dtpTimeJobStarted, dtpTimeOfCheckFirst, lblTimePackingJobStarted, lblTimeOfCheckFirst}), GroupBox)

                    Else

                        grp1stLabel = CType(Common_Tasks.Container.DisableExcludingMembers(grp1stLabel, {imgSection2First}), GroupBox)

                    End If

                End If

                ' A stored last image triggers the same last-label lock used at the top, chosen by
                ' the unrestricted setting.
                If Label_Room_Check_Header.Section2LastImage IsNot Nothing Then

                    imgSection2Last.Image = Image.FromStream(New IO.MemoryStream(Label_Room_Check_Header.Section2LastImage))

                    If UnrestrictedSection2LastImageEdit Then

                        grpLastLabel = CType(Common_Tasks.Container.DisableExcludingMembers(grpLastLabel, {imgSection2Last, cmdSection2LastImage, cmdFromCamera2, grpFinalPreprintedFilmCheck, optPreprintedFilmFinalCheclYes, optPreprintedFilmFinalCheclNo, lblTimeOfCheck, dtpTimeOfCheckFinal, grpLabelSameAsFirst, optLabelSameAsFirstYes, optLabelSameAsFirstNo, imgSignatureBoxSection2, cmdClearSignatureSec2Sig2}), GroupBox)

                    Else

                        grpLastLabel = CType(Common_Tasks.Container.DisableExcludingMembers(grpLastLabel, {imgSection2Last}), GroupBox)

                    End If

                End If

                ' booSignatureCompleteSection2 is only ever set True here; an unsigned section 2
                ' leaves the field as it was.
                If Label_Room_Check_Header.Section2Signature IsNot Nothing Then

                    imgSignatureBoxSection2.Image = Image.FromStream(New IO.MemoryStream(Label_Room_Check_Header.Section2Signature))

                    booSignatureCompleteSection2 = True

                Else

                    imgSignatureBoxSection2.Image = Nothing

                End If

                ' The customer is built from the combo value set above; an unset selection
                ' converts to Guid.Empty through CType.
                Dim SelectedCustomer As New Customer(CType(cboCustomer.SelectedValue, Guid))

                ' The best-before label and its three date pickers follow the customer's
                ' UseBestBefore flag as one block.
                If SelectedCustomer.UseBestBefore = True Then
                    lblBestBefore.Enabled = True
                    dtpBestBefore1.Enabled = True
                    dtpBestBefore2.Enabled = True
                    dtpBestBefore3.Enabled = True
                Else
                    lblBestBefore.Enabled = False
                    dtpBestBefore1.Enabled = False
                    dtpBestBefore2.Enabled = False
                    dtpBestBefore3.Enabled = False
                End If

                ' The display-until label and pickers follow UseDisplayUntil in the same way.
                If SelectedCustomer.UseDisplayUntil = True Then
                    lblDisplayUntil.Enabled = True
                    dtpDisplayUntil1.Enabled = True
                    dtpDisplayUntil2.Enabled = True
                    dtpDisplayUntil3.Enabled = True
                Else
                    lblDisplayUntil.Enabled = False
                    dtpDisplayUntil1.Enabled = False
                    dtpDisplayUntil2.Enabled = False
                    dtpDisplayUntil3.Enabled = False
                End If


                ' Section 3's panel is open only on the non-flash, incomplete path, so the
                ' write-up staging below applies only there.
                If pnlSection3.Enabled = True Then

                    ' The three write-ups are signed in order. The next unsigned one is the only
                    ' group enabled, and earlier signed groups are hidden.
                    If Label_Room_Check_Header.Section3Chk1Sig Is Nothing Then
                        grpSection3Chk1.Enabled = True
                        imgSection3Chk1Sig.Enabled = True
                        grpSection3Chk2.Enabled = False
                        imgSection3Chk2Sig.Enabled = False
                        grpSection3Chk3.Enabled = False
                        imgSection3Chk3Sig.Enabled = False
                    End If

                    ' Chk1 signed and Chk2 unsigned: write-up 1 is hidden and write-up 2 becomes
                    ' the active group.
                    If Label_Room_Check_Header.Section3Chk1Sig IsNot Nothing And Label_Room_Check_Header.Section3Chk2Sig Is Nothing Then
                        grpSection3Chk1.Enabled = False
                        imgSection3Chk1Sig.Enabled = False
                        grpSection3Chk1.Visible = False
                        grpSection3Chk2.Enabled = True
                        imgSection3Chk2Sig.Enabled = True
                        grpSection3Chk3.Enabled = False
                        imgSection3Chk3Sig.Enabled = False
                    End If

                    ' This block also matches when all three are signed. The next block then runs
                    ' after it and overrides the enabling of write-up 3.
                    If Label_Room_Check_Header.Section3Chk1Sig IsNot Nothing And Label_Room_Check_Header.Section3Chk2Sig IsNot Nothing Then
                        grpSection3Chk1.Enabled = False
                        imgSection3Chk1Sig.Enabled = False
                        grpSection3Chk2.Enabled = False
                        imgSection3Chk2Sig.Enabled = False
                        grpSection3Chk1.Visible = False
                        grpSection3Chk2.Visible = False
                        grpSection3Chk3.Enabled = True
                        imgSection3Chk3Sig.Enabled = True
                    End If

                    ' All three signed: every write-up group is disabled and groups 1 and 2 are
                    ' shown again, so the finished record reads in full.
                    If Label_Room_Check_Header.Section3Chk1Sig IsNot Nothing And Label_Room_Check_Header.Section3Chk2Sig IsNot Nothing And Label_Room_Check_Header.Section3Chk3Sig IsNot Nothing Then
                        grpSection3Chk1.Enabled = False
                        imgSection3Chk1Sig.Enabled = False
                        grpSection3Chk2.Enabled = False
                        imgSection3Chk2Sig.Enabled = False
                        grpSection3Chk3.Enabled = False
                        imgSection3Chk3Sig.Enabled = False
                        grpSection3Chk1.Visible = True
                        grpSection3Chk2.Visible = True
                    End If

                End If

                ' The write-up fields for all three checks are copied whatever the staging above,
                ' so hidden groups still hold their stored values.
                txtWriteCustomer1.Text = Label_Room_Check_Header.Section3Chk1Customer
                txtWriteCustomer2.Text = Label_Room_Check_Header.Section3Chk2Customer
                txtWriteCustomer3.Text = Label_Room_Check_Header.Section3Chk3Customer


                txtWriteProduct1.Text = Label_Room_Check_Header.Section3Chk1Product
                txtWriteProduct2.Text = Label_Room_Check_Header.Section3Chk2Product
                txtWriteProduct3.Text = Label_Room_Check_Header.Section3Chk3Product

                txtWriteVariety1.Text = Label_Room_Check_Header.Section3Chk1Variety
                txtWriteVariety2.Text = Label_Room_Check_Header.Section3Chk2Variety
                txtWriteVariety3.Text = Label_Room_Check_Header.Section3Chk3Variety

                dtpDepotDeliveryDate1.Value = Label_Room_Check_Header.Section3Chk1DepotDate
                dtpDepotDeliveryDate2.Value = Label_Room_Check_Header.Section3Chk2DepotDate
                dtpDepotDEliveryDate3.Value = Label_Room_Check_Header.Section3Chk3DepotDate

                dtpDisplayUntil1.Value = Label_Room_Check_Header.Section3Chk1DisplayUntil
                dtpDisplayUntil2.Value = Label_Room_Check_Header.Section3Chk2DisplayUntil
                dtpDisplayUntil3.Value = Label_Room_Check_Header.Section3Chk3DisplayUntil


                dtpBestBefore1.Value = Label_Room_Check_Header.Section3Chk1BestBefore
                dtpBestBefore2.Value = Label_Room_Check_Header.Section3Chk2BestBefore
                dtpBestBefore3.Value = Label_Room_Check_Header.Section3Chk3BestBefore

                numPrice1.Value = Label_Room_Check_Header.Section3Chk1Price
                numPrice2.Value = Label_Room_Check_Header.Section3Chk2Price
                numPrice3.Value = Label_Room_Check_Header.Section3Chk3Price

                txtWriteSupplierCode1.Text = Label_Room_Check_Header.Section3Chk1SupplierCode
                txtWriteSupplierCode2.Text = Label_Room_Check_Header.Section3Chk2SupplierCode
                txtWriteSupplierCode3.Text = Label_Room_Check_Header.Section3Chk3SupplierCode


                txtWriteClass1.Text = Label_Room_Check_Header.Section3Chk1Class
                txtWriteClass2.Text = Label_Room_Check_Header.Section3Chk2Class
                txtWriteClass3.Text = Label_Room_Check_Header.Section3Chk3Class

                txtWriteBarCode1.Text = Label_Room_Check_Header.Section3Chk1BarCode
                txtWriteBarCode2.Text = Label_Room_Check_Header.Section3Chk2BarCode
                txtWriteBarCode3.Text = Label_Room_Check_Header.Section3Chk3BarCode

                txtWritePunnetWeight1.Text = Label_Room_Check_Header.Section3Chk1PunnetWeight
                txtWritePunnetWeight2.Text = Label_Room_Check_Header.Section3Chk2PunnetWeight
                txtWritePunnetWeight3.Text = Label_Room_Check_Header.Section3Chk3PunnetWeight

                txtWriteScan1.Text = Label_Room_Check_Header.Section3Chk1Scan
                txtWriteScan2.Text = Label_Room_Check_Header.Section3Chk2Scan
                txtWriteScan3.Text = Label_Room_Check_Header.Section3Chk3Scan

                txtCorrectFlash1.Text = Label_Room_Check_Header.Section3Chk1Flash
                txtCorrectFlash2.Text = Label_Room_Check_Header.Section3Chk2Flash
                txtCorrectFlash3.Text = Label_Room_Check_Header.Section3Chk3Flash

                ' The film reel number is a single value for section 3, not one per write-up.
                txtFilmReelNumber.Text = Label_Room_Check_Header.Section3FilmReelNumber

                ' The flash-correct answers are nullable. Nothing selects N/A, False selects No,
                ' and True selects Yes.
                If Label_Room_Check_Header.Section3_FlashLabelsCorrect1 Is Nothing Then
                    optFlashCorrect1_NA.Checked = True
                Else
                    If Label_Room_Check_Header.Section3_FlashLabelsCorrect1 = False Then
                        optFlashCorrect1_No.Checked = True
                    Else : optFlashCorrect1_Yes.Checked = True
                    End If
                End If

                If Label_Room_Check_Header.Section3_FlashLabelsCorrect2 Is Nothing Then
                    optFlashCorrect2_NA.Checked = True
                Else
                    If Label_Room_Check_Header.Section3_FlashLabelsCorrect2 = False Then
                        optFlashCorrect2_No.Checked = True
                    Else : optFlashCorrect2_Yes.Checked = True
                    End If
                End If

                If Label_Room_Check_Header.Section3_FlashLabelsCorrect3 Is Nothing Then
                    optFlashCorrect3_NA.Checked = True
                Else
                    If Label_Room_Check_Header.Section3_FlashLabelsCorrect3 = False Then
                        optFlashCorrect3_No.Checked = True
                    Else : optFlashCorrect3_Yes.Checked = True
                    End If
                End If

                ' The all-same answers follow the same three-way rule, but also clear the opposite
                ' Yes or No button explicitly.
                If Label_Room_Check_Header.Section3Chk1AllSame Is Nothing Then
                    optSame1NA.Checked = True
                Else
                    If Label_Room_Check_Header.Section3Chk1AllSame = True Then
                        optSame1Yes.Checked = True
                        optSame1No.Checked = False
                    Else : optSame1No.Checked = True
                        optSame1Yes.Checked = False
                    End If
                End If

                If Label_Room_Check_Header.Section3Chk2AllSame Is Nothing Then
                    optSame2NA.Checked = True
                Else
                    If Label_Room_Check_Header.Section3Chk2AllSame = True Then
                        OptSame2Yes.Checked = True
                        optSame2No.Checked = False
                    Else : optSame2No.Checked = True
                        OptSame2Yes.Checked = False
                    End If
                End If

                If Label_Room_Check_Header.Section3Chk3AllSame Is Nothing Then
                    optSame3NA.Checked = True
                Else
                    If Label_Room_Check_Header.Section3Chk3AllSame = True Then
                        optSame3Yes.Checked = True
                        optSame3No.Checked = False
                    Else : optSame3No.Checked = True
                        optSame3Yes.Checked = False
                    End If
                End If

                ' A missing harvest date hides the picker and its label only once section 3 is
                ' complete; while section 3 is open the picker stays for entry.
                If Label_Room_Check_Header.Section3Chk1HarvestDate.HasValue = True Then
                    dtpHarvestDate.Value = Label_Room_Check_Header.Section3Chk1HarvestDate.Value
                Else
                    If booSection3Complete = True Then
                        dtpHarvestDate.Visible = False
                        lblHarvestDate.Visible = False
                    End If
                End If

                ' The packed date follows the same rule as the harvest date.
                If Label_Room_Check_Header.Section3Chk1PackedDate.HasValue = True Then
                    dtpPackedDate.Value = Label_Room_Check_Header.Section3Chk1PackedDate.Value
                Else
                    If booSection3Complete = True Then
                        dtpPackedDate.Visible = False
                        lblPackedDate.Visible = False
                    End If
                End If

                ' A stored scan answer selects Yes or No. With no answer and section 3 complete,
                ' the group is hidden and No is cleared.
                If Label_Room_Check_Header.Section3Chk1DoesLabelScan.HasValue = True Then
                    If Label_Room_Check_Header.Section3Chk1DoesLabelScan = True Then
                        optDoesLabelScan_Yes.Checked = True
                    ElseIf Label_Room_Check_Header.Section3Chk1DoesLabelScan = False Then
                        optDoesLabelScan_No.Checked = True
                    End If
                ElseIf Label_Room_Check_Header.Section3Complete = True Then
                    grpDoesLabelScan.Visible = False
                    optDoesLabelScan_No.Checked = False
                End If

                ' Each write-up signature box gets the stored image, or a blank bitmap sized to
                ' the box when unsigned.
                If Label_Room_Check_Header.Section3Chk1Sig IsNot Nothing Then
                    imgSection3Chk1Sig.Image = Image.FromStream(New IO.MemoryStream(Label_Room_Check_Header.Section3Chk1Sig))
                Else
                    imgSection3Chk1Sig.Image = New Bitmap(imgSection3Chk1Sig.Width, imgSection3Chk1Sig.Height)
                End If
                If Label_Room_Check_Header.Section3Chk2Sig IsNot Nothing Then
                    imgSection3Chk2Sig.Image = Image.FromStream(New IO.MemoryStream(Label_Room_Check_Header.Section3Chk2Sig))
                Else
                    imgSection3Chk2Sig.Image = New Bitmap(imgSection3Chk2Sig.Width, imgSection3Chk2Sig.Height)
                End If
                If Label_Room_Check_Header.Section3Chk3Sig IsNot Nothing Then
                    imgSection3Chk3Sig.Image = Image.FromStream(New IO.MemoryStream(Label_Room_Check_Header.Section3Chk3Sig))
                Else
                    imgSection3Chk3Sig.Image = New Bitmap(imgSection3Chk3Sig.Width, imgSection3Chk3Sig.Height)
                End If

                ' Same flash-label test as the save during load, but here it removes the section 3
                ' tab whether or not the first label is signed.
                If CBool(Settings.Setting("QA_SkipSection3FlashLabels", False)) And Label_Room_Check_Header.LabelType = (New Control_Data("PRODUCT_LABEL_TYPE", "Flash Label")).ID Then
                    TabControl1.TabPages.Remove(tabSection3)
                End If

                ' Each additional roll row's ID text is parsed with New Guid and handed to
                ' LoadAdditionalRoll; text that does not parse as a Guid raises an exception and
                ' ends the load.
                Dim AdditionalRolls As DataTable = DalviTra.Label_Room_Check_Additional_Rolls.List(Label_Room_Check_Header.ID)
                If AdditionalRolls.Rows Is Nothing = False Then
                    For Each dr As DataRow In AdditionalRolls.Rows
                        LoadAdditionalRoll(New Guid(dr("ID").ToString))
                    Next
                End If

            End If

            ' With section 3 complete, section 1 is reopened only when section 1 is unsigned and
            ' section 2 is signed, and in that state its header fields are locked.
            If booSection3Complete = True Then

                If Label_Room_Check_Header.Section1Signature Is Nothing AndAlso Label_Room_Check_Header.Section2Signature IsNot Nothing Then

                    grpTabSection1.Enabled = True
                    ' Returns open only when the status is not INPROG4. For example, a flash label
                    ' whose first open just moved it to INPROG4 keeps returns disabled.
                    If Label_Room_Check_Header.Status <> (New Status("INPROG4", "QA_LABELROOM")).ID Then grpReturns.Enabled = True
                    dtpDate.Enabled = False
                    cboFinishedProduct.Enabled = False
                    cboLabel.Enabled = False
                    cboVariety.Enabled = False
                    cboCountry.Enabled = False
                    cboCounty.Enabled = False
                    cboCustomer.Enabled = False
                    cboGrower.Enabled = False
                    cboSourceofProduction.Enabled = False
                    dtpDepotDate.Enabled = False

                    ' The first-label group is locked again, with the time controls in the set
                    ' when the times setting is on.
                    If SkipSection2TimesEdit = True Then
                        grp1stLabel = CType(Common_Tasks.Container.DisableExcludingMembers(grp1stLabel, {imgSection2Last, imgSection2First, dtpTimeJobStarted, dtpTimeOfCheckFirst, lblTimePackingJobStarted, lblTimeOfCheckFirst}), GroupBox)
                    Else
                        grp1stLabel = CType(Common_Tasks.Container.DisableExcludingMembers(grp1stLabel, {imgSection2Last, imgSection2First}), GroupBox)
                    End If


                Else : grpTabSection1.Enabled = False
                End If
            End If

            ' After section 3 is complete, the last-label controls are switched back on. The
            ' final-lock block below then overrides this for signed or complete checks.
            If booSection3Complete = True Then

                tabSection2.Enabled = True
                grpLastLabel.Enabled = True
                grpFinalPreprintedFilmCheck.Enabled = True
                dtpTimeOfCheckFinal.Enabled = True
                grpLabelSameAsFirst.Enabled = True
                imgSignatureBoxSection2.Enabled = True
                lblTimeOfCheck.Enabled = True
                Label15.Enabled = True
                cmdSection2LastImage.Enabled = True
                cmdFromCamera2.Enabled = True


                ' Here the time controls join the set only when section 2 is already signed,
                ' unlike the earlier times-only branches.
                If SkipSection2TimesEdit = True AndAlso Label_Room_Check_Header.Section2Signature IsNot Nothing Then
                    grp1stLabel = CType(Common_Tasks.Container.DisableExcludingMembers(grp1stLabel, {imgSection2Last, imgSection2First, dtpTimeJobStarted, dtpTimeOfCheckFirst, lblTimePackingJobStarted, lblTimeOfCheckFirst}), GroupBox)

                Else

                    grp1stLabel = CType(Common_Tasks.Container.DisableExcludingMembers(grp1stLabel, {imgSection2Last, imgSection2First}), GroupBox)
                End If

            End If

            ' This is the last word on the last-label group. With unrestricted editing, only a
            ' COMPLETE check locks it and closes the update box. Otherwise a signed section 2
            ' locks it, and an unsigned one stays locked with update closed until section 3 is
            ' complete.
            If UnrestrictedSection2LastImageEdit Then
                If Label_Room_Check_Header.Status = (New Status("COMPLETE", "QA_LABELROOM")).ID Then

                    grpLastLabel = CType(Common_Tasks.Container.DisableExcludingMembers(grpLastLabel, {imgSection2Last}), GroupBox)
                    grpUpdateBox.Enabled = False
                End If
            Else
                If Label_Room_Check_Header.Section2Signature Is Nothing = True Then

                    If booSection3Complete = False Then
                        grpLastLabel = CType(Common_Tasks.Container.DisableExcludingMembers(grpLastLabel, {imgSection2Last}), GroupBox)
                        grpUpdateBox.Enabled = False
                    Else
                        grpLastLabel.Enabled = True

                        ' EnabledExcludingMembers is given Nothing as its member list after the
                        ' group is enabled directly.
                        grpLastLabel = CType(DalviTra.WELTERA_Functions.EnabledExcludingMembers(grpLastLabel, Nothing), GroupBox)
                    End If
                Else

                    grpLastLabel = CType(Common_Tasks.Container.DisableExcludingMembers(grpLastLabel, {imgSection2Last}), GroupBox)
                End If
            End If



            ' Each open first hides or shows the invalidate label and reason, so the reason text
            ' appears only for an invalidated check.
            If Label_Room_Check_Header.Invalidate = False Then
                lblInvalidate.Visible = False
                lblInvalidateReason.Visible = False
            Else
                lblInvalidate.Visible = True
                lblInvalidateReason.Visible = True
                lblInvalidateReason.Text = Label_Room_Check_Header.InvalidateReason
            End If

            ' Placed after every other lock, so an invalidated check closes sections 1 and 3 and
            ' locks both section 2 groups whatever was decided above.
            If Label_Room_Check_Header.Invalidate = True Then
                grpTabSection1.Enabled = False
                Dim InvalidatedControls As Control() = {imgSection2Last, imgSection2First}
                grp1stLabel = CType(Common_Tasks.Container.DisableExcludingMembers(grp1stLabel, InvalidatedControls), GroupBox)
                grpLastLabel = CType(Common_Tasks.Container.DisableExcludingMembers(grpLastLabel, InvalidatedControls), GroupBox)
                pnlSection3.Enabled = False
            End If

            ' For box end labels under this setting, both the first and the final time-of-check
            ' controls are hidden together.
            If CBool(Settings.Setting("QA_SkipTimeOfCheck", False)) AndAlso Label_Room_Check_Header.LabelType = (New Control_Data("PRODUCT_LABEL_TYPE", "Box End Label")).ID Then
                lblTimeOfCheck.Visible = False
                dtpTimeOfCheckFinal.Visible = False
                lblTimeOfCheckFirst.Visible = False
                dtpTimeOfCheckFirst.Visible = False
            End If

            ' This reads the panel after the invalidate step, so an invalidated check also loses
            ' the first-sample button.
            If pnlSection3.Enabled = False Then cmdViewFirstSample.Visible = False

            ' These three site settings hide section 3 fields unconditionally, after the
            ' record-based hiding above. They use CBool, so unconvertible text raises an
            ' exception.
            If CBool(Settings.Setting("QA_RemoveBarcodeFromSection3", False)) = True Then
                txtWriteScan1.Visible = False
                lblPleaseScan.Visible = False
            End If

            If CBool(Settings.Setting("QA_RemovePackedDateFromSection3", False)) = True Then
                dtpPackedDate.Visible = False
                lblPackedDate.Visible = False
            End If

            If CBool(Settings.Setting("QA_RemoveHarvestDateFromSection3", False)) = True Then
                dtpHarvestDate.Visible = False
                lblHarvestDate.Visible = False
            End If

            ' A complete check can be reopened for editing only when its setting parses as True.
            ' Boolean.TryParse leaves EditingEnabled False for missing or unparsable text.
            If Label_Room_Check_Header IsNot Nothing AndAlso Label_Room_Check_Header.ID <> Guid.Empty AndAlso Label_Room_Check_Header.Status = (New Status("COMPLETE", "QA_LABELROOM")).ID Then

                Dim EditingEnabled As Boolean = False
                Boolean.TryParse(Settings.Setting("QA_LabelRoomCheckAllowCompleteEditing", False), EditingEnabled)

                ' UnlockAllControls runs last, so it overrides every lock applied earlier in this
                ' method.
                If EditingEnabled Then UnlockAllControls()

            End If

            ' This is reached only when every step above succeeded; an exception skips it and the
            ' flag keeps its prior value.
            FormDataLoaded = True

        Catch ex As Exception
            ' The box caption names the form and the handler, so the error's source is visible to
            ' the user.
            MessageBox.Show(ex.Message, "Label_Room_Checks.frmLabel_Room_Checks_Header.frmLabel_Room_Checks_Header_Detail_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)

            ' The exception is logged against the current User as well as shown.
            DalviTra.Log.Exception(User, ex)

        Finally
            ' Runs on success and on failure, undoing both wait-cursor settings made during the
            ' load.
            Me.Cursor = Cursors.Arrow

        End Try

    End Sub

End Class
