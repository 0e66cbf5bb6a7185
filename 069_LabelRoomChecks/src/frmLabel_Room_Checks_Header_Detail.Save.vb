' Handles the Save button of the label room check form by copying the form's controls into the
' Label_Room_Check_Header object, turning signature boxes and photos into JPEG byte arrays, and
' checking that required signatures and answers are present. While validating, it moves the
' header's status through the QA_LABELROOM codes: INPROG1 for a new check, then INPROG2, INPROG3,
' INPROG4 or INPROG6 as sections are signed, COMPLETE once the returns signature is given, or
' INVALID after a failed column comparison. Any failed check shows a resource message and leaves
' the method before anything is persisted. Only after every check passes is the header saved, then
' each additional-roll or hourly child form is saved against the header's ID, and finally
' cmdUpdate_Click runs to refresh the form.
Imports DalviTra.Label_Room_Check_Header
Imports Label_Room_Checks.frmTabTemplate_LabelRoom_HourlyCheck
Imports Common_Tasks.Images
Imports Common_Tasks.Collections


Partial Public Class frmLabel_Room_Checks_Header_Detail
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Runs the whole save in one Try block so that any exception is shown and logged instead of
    ''' escaping the click handler. Each Exit Sub below still passes through Finally, so the wait
    ''' cursor is always reset.
    ''' </summary>
    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click

        Try

            'Used later in the changes I'm making.
            Dim currentStatus As New DalviTra.Status("COMPLETE", "QA_LABELROOM")

            Me.Cursor = Cursors.WaitCursor

            ' A new check starts at INPROG1. The section 3 and completion steps below may
            ' overwrite this before the save, for example setting INPROG2 when group 1 is enabled
            ' and signed.
            If booNewCheck Then Label_Room_Check_Header.Status = (New DalviTra.Status("INPROG1", "QA_LABELROOM")).ID

            ' Combo boxes contribute SelectedValue, the bound key and not the displayed text, so
            ' each combo needs a data source with a value member for these assignments to hold
            ' IDs.
            Label_Room_Check_Header.Customer = cboCustomer.SelectedValue
            Label_Room_Check_Header.DepotDeliveryDate = dtpDepotDate.Value
            Label_Room_Check_Header.Grower = cboGrower.SelectedValue
            Label_Room_Check_Header.Product = cboFinishedProduct.SelectedValue
            Label_Room_Check_Header.Label = cboLabel.SelectedValue
            Label_Room_Check_Header.QuantityToPrint = numQtyToPrint.Value
            Label_Room_Check_Header.Region = cboCounty.SelectedValue

            ' The current user is written as the section 1 completer on every save, not only the
            ' first one, so re-saving an existing check replaces the earlier user ID.
            Label_Room_Check_Header.Section1CompletedBy = User.ID
            Label_Room_Check_Header.Section1Date = dtpDate.Value
            Label_Room_Check_Header.Variety = cboVariety.SelectedValue
            ' This field takes the combo's displayed Text, not SelectedValue, so the header stores
            ' the visible wording of the production source.
            Label_Room_Check_Header.WherePrinted = cboSourceofProduction.Text
            Label_Room_Check_Header.Country = cboCountry.SelectedValue
            Label_Room_Check_Header.NumberOfRolls = numRolls.Value
            Label_Room_Check_Header.StartTime = dtpTimeJobStarted.Value
            Label_Room_Check_Header.TimeOfFirstCheck = dtpTimeOfCheckFirst.Value
            Label_Room_Check_Header.LabelType = cboLabelType.SelectedValue

            'Section 2
            If (Not Me.imgSignatureBoxSection21stLabel.Image Is Nothing) AndAlso booSignatureCompleteSection21stLabel = True Then
                ' Converts the signature box into bytes by having the control draw itself into a
                ' bitmap of its own width and height and encoding that bitmap as JPEG. The stored
                ' image is therefore whatever the control shows at its current size. The same
                ' pattern is used for every signature below.
                Dim ms As New System.IO.MemoryStream
                Dim tmpImage As New Bitmap(Me.imgSignatureBoxSection21stLabel.Width, Me.imgSignatureBoxSection21stLabel.Height)
                Me.imgSignatureBoxSection21stLabel.DrawToBitmap(tmpImage, New Rectangle(0, 0, Me.imgSignatureBoxSection21stLabel.Width, Me.imgSignatureBoxSection21stLabel.Height))
                tmpImage.Save(ms, Drawing.Imaging.ImageFormat.Jpeg)
                Label_Room_Check_Header.Section2Signature1stLabel = ms.ToArray
            End If

            ' iHeight is shared by the first and last label photos, so both are passed to
            ' ResizeImage with the same target height of 500 before being stored.
            Dim msFirst As New System.IO.MemoryStream
            Dim iHeight As Integer = 500
            If Not Me.imgSection2First.Image Is Nothing Then
                ' The photo is encoded to JPEG in memory first because ResizeImage takes a byte
                ' array, and its result replaces Section2FirstImage on the header.
                Me.imgSection2First.Image.Save(msFirst, Drawing.Imaging.ImageFormat.Jpeg)
                Dim imgArr() As Byte = ResizeImage(msFirst.ToArray(), iHeight)
                Label_Room_Check_Header.Section2FirstImage = imgArr
            End If

            ' The flag is also set when the header already holds non-empty signature bytes. This
            ' lets a first-label signature kept from an earlier save pass the check below even if
            ' the box was not signed during this run.
            If Not Label_Room_Check_Header.Section2Signature1stLabel Is Nothing Then
                If Label_Room_Check_Header.Section2Signature1stLabel.Length > 0 Then
                    booSignatureCompleteSection21stLabel = True
                End If
            End If

            ' From here on, a missing first-label signature or first photo stops the save.
            ' Properties already copied onto the header stay changed in memory but are not
            ' persisted, because Save is never reached.
            If booSignatureCompleteSection21stLabel = False Then
                MessageBox.Show(My.Resources.Strings.Sec2_Signature_1stLabel_NotBlank_Body, My.Resources.Strings.Sec2_Signature_1stLabel_NotBlank_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            If Me.imgSection2First.Image Is Nothing Then
                MessageBox.Show(My.Resources.Strings.Sec2_FirstImage_NotBlank_Body, My.Resources.Strings.Sec2_FirstImage_NotBlank_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            ' Unlike the first photo, the last-label photo is optional. When the box is empty,
            ' Section2LastImage keeps whatever value the header already had.
            Dim msLast As New System.IO.MemoryStream
            If Not Me.imgSection2Last.Image Is Nothing Then
                Me.imgSection2Last.Image.Save(msLast, Drawing.Imaging.ImageFormat.Jpeg)
                Dim imgArr() As Byte = ResizeImage(msLast.ToArray(), iHeight)
                Label_Room_Check_Header.Section2LastImage = imgArr
            End If

            'Updated isues as part of 354
            If grpLastLabel.Enabled Then
                ' The last-label signature is captured only when the group and the box are both
                ' enabled and the signature flag is set. The block further down can then replace
                ' or clear this value depending on whether the box holds an image.
                If imgSignatureBoxSection2.Enabled Then
                    If booSignatureCompleteSection2 = True Then
                        Dim ms As New System.IO.MemoryStream
                        Dim tmpImage As New Bitmap(Me.imgSignatureBoxSection2.Width, Me.imgSignatureBoxSection2.Height)
                        Me.imgSignatureBoxSection2.DrawToBitmap(tmpImage, New Rectangle(0, 0, Me.imgSignatureBoxSection2.Width, Me.imgSignatureBoxSection2.Height))
                        tmpImage.Save(ms, Drawing.Imaging.ImageFormat.Jpeg)
                        Label_Room_Check_Header.Section2Signature = ms.ToArray
                    End If
                End If
            End If

            ' Only an explicit No gives False. When neither option is selected, the value saved is
            ' True. Existing checks are blocked below unless one option is chosen, but a new check
            ' with no selection saves True.
            If optPreprintedFilmFinalCheclNo.Checked Then
                Label_Room_Check_Header.PrePrintedFilmFinalCheck = False
            Else
                Label_Room_Check_Header.PrePrintedFilmFinalCheck = True
            End If

            If optLabelSameAsFirstNo.Checked Then
                Label_Room_Check_Header.DoLabelsMatch = False
            Else
                Label_Room_Check_Header.DoLabelsMatch = True
            End If

            ' The final check time is always taken from its picker, whether or not the last-label
            ' group is enabled.
            Label_Room_Check_Header.TimeOfCheck = dtpTimeOfCheckFinal.Value
            Label_Room_Check_Header.StartTime = dtpTimeJobStarted.Value
            Label_Room_Check_Header.TimeOfFirstCheck = dtpTimeOfCheckFirst.Value

            If grpLastLabel.Enabled Then
                If imgSignatureBoxSection2.Enabled Then
                End If
            End If

            ' For an existing check, both yes/no questions about the last label must have an
            ' answer. New checks skip this, so a first save can leave them unanswered.
            If Not booNewCheck Then
                If optLabelSameAsFirstNo.Checked = False And optLabelSameAsFirstYes.Checked = False Then
                    MessageBox.Show(My.Resources.Strings.Is_LastLabel_Same_As_First_Label_Body, My.Resources.Strings.Is_LastLabel_Same_As_First_Label_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If

                If optPreprintedFilmFinalCheclNo.Checked = False And optPreprintedFilmFinalCheclYes.Checked = False Then
                    MessageBox.Show(My.Resources.Strings.Final_Check_Preprinted_Film_Body, My.Resources.Strings.Final_Check_Preprinted_Film_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
            End If

            ' This overrides the capture above. When the signature box is open but has no image,
            ' Section2Signature becomes Nothing; a locked box keeps the signature already on the
            ' header. That value later decides whether the returns and completion block runs at all.
            If grpLastLabel.Enabled AndAlso imgSignatureBoxSection2.Enabled AndAlso Me.imgSignatureBoxSection2.Image IsNot Nothing Then
                Dim ms As New System.IO.MemoryStream
                Dim tmpImage As New Bitmap(Me.imgSignatureBoxSection2.Width, Me.imgSignatureBoxSection2.Height)
                Me.imgSignatureBoxSection2.DrawToBitmap(tmpImage, New Rectangle(0, 0, Me.imgSignatureBoxSection2.Width, Me.imgSignatureBoxSection2.Height))
                tmpImage.Save(ms, Drawing.Imaging.ImageFormat.Jpeg)
                Label_Room_Check_Header.Section2Signature = ms.ToArray
            ElseIf imgSignatureBoxSection2.Enabled Then
                Label_Room_Check_Header.Section2Signature = Nothing
            End If

            ' Same mapping as before, applied once the existing-check questions have been
            ' validated: No gives False and any other state gives True.
            If optPreprintedFilmFinalCheclNo.Checked Then
                Label_Room_Check_Header.PrePrintedFilmFinalCheck = False
            Else
                Label_Room_Check_Header.PrePrintedFilmFinalCheck = True
            End If

            If optLabelSameAsFirstNo.Checked Then
                Label_Room_Check_Header.DoLabelsMatch = False
            Else
                Label_Room_Check_Header.DoLabelsMatch = True
            End If

            Label_Room_Check_Header.TimeOfCheck = dtpTimeOfCheckFinal.Value

            ' Section 3 has three check columns with identical fields. Column n's controls map to
            ' the Section3ChknXxx properties, and the column comparisons further down read these
            ' values back from the header.
            Label_Room_Check_Header.Section3Chk1Customer = txtWriteCustomer1.Text
            Label_Room_Check_Header.Section3Chk2Customer = txtWriteCustomer2.Text
            Label_Room_Check_Header.Section3Chk3Customer = txtWriteCustomer3.Text
            Label_Room_Check_Header.Section3Chk1Product = txtWriteProduct1.Text
            Label_Room_Check_Header.Section3Chk2Product = txtWriteProduct2.Text
            Label_Room_Check_Header.Section3Chk3Product = txtWriteProduct3.Text
            Label_Room_Check_Header.Section3Chk1Variety = txtWriteVariety1.Text
            Label_Room_Check_Header.Section3Chk2Variety = txtWriteVariety2.Text
            Label_Room_Check_Header.Section3Chk3Variety = txtWriteVariety3.Text
            ' The Date pickers always supply a value, so every column's dates are written even
            ' when that column has not been filled in yet.
            Label_Room_Check_Header.Section3Chk1DepotDate = dtpDepotDeliveryDate1.Value
            Label_Room_Check_Header.Section3Chk2DepotDate = dtpDepotDeliveryDate2.Value
            Label_Room_Check_Header.Section3Chk3DepotDate = dtpDepotDEliveryDate3.Value
            Label_Room_Check_Header.Section3Chk1DisplayUntil = dtpDisplayUntil1.Value
            Label_Room_Check_Header.Section3Chk2DisplayUntil = dtpDisplayUntil2.Value
            Label_Room_Check_Header.Section3Chk3DisplayUntil = dtpDisplayUntil3.Value
            Label_Room_Check_Header.Section3Chk1BestBefore = dtpBestBefore1.Value
            Label_Room_Check_Header.Section3Chk2BestBefore = dtpBestBefore2.Value
            Label_Room_Check_Header.Section3Chk3BestBefore = dtpBestBefore3.Value
            Label_Room_Check_Header.Section3Chk1Price = numPrice1.Value
            Label_Room_Check_Header.Section3Chk2Price = numPrice2.Value
            Label_Room_Check_Header.Section3Chk3Price = numPrice3.Value
            Label_Room_Check_Header.Section3Chk1SupplierCode = txtWriteSupplierCode1.Text
            Label_Room_Check_Header.Section3Chk2SupplierCode = txtWriteSupplierCode2.Text
            Label_Room_Check_Header.Section3Chk3SupplierCode = txtWriteSupplierCode3.Text
            Label_Room_Check_Header.Section3Chk1Class = txtWriteClass1.Text
            Label_Room_Check_Header.Section3Chk2Class = txtWriteClass2.Text
            Label_Room_Check_Header.Section3Chk3Class = txtWriteClass3.Text
            Label_Room_Check_Header.Section3Chk1BarCode = txtWriteBarCode1.Text
            Label_Room_Check_Header.Section3Chk2BarCode = txtWriteBarCode2.Text
            Label_Room_Check_Header.Section3Chk3BarCode = txtWriteBarCode3.Text
            Label_Room_Check_Header.Section3Chk1PunnetWeight = txtWritePunnetWeight1.Text
            Label_Room_Check_Header.Section3Chk2PunnetWeight = txtWritePunnetWeight2.Text
            Label_Room_Check_Header.Section3Chk3PunnetWeight = txtWritePunnetWeight3.Text
            Label_Room_Check_Header.Section3Chk1Scan = txtWriteScan1.Text
            Label_Room_Check_Header.Section3Chk2Scan = txtWriteScan2.Text
            Label_Room_Check_Header.Section3Chk3Scan = txtWriteScan3.Text
            Label_Room_Check_Header.Section3Chk1Flash = txtCorrectFlash1.Text
            Label_Room_Check_Header.Section3Chk2Flash = txtCorrectFlash2.Text
            Label_Room_Check_Header.Section3Chk3Flash = txtCorrectFlash3.Text

            'General Other Items - relevant to All three checks.
            Label_Room_Check_Header.Section3FilmReelNumber = txtFilmReelNumber.Text

            ' NA stores Nothing and No or Yes store the matching Boolean. If none of the three
            ' options is checked, no branch runs and the header keeps its previous flash value for
            ' that column.
            If optFlashCorrect1_NA.Checked Then
                Label_Room_Check_Header.Section3_FlashLabelsCorrect1 = Nothing
            ElseIf optFlashCorrect1_No.Checked Then
                Label_Room_Check_Header.Section3_FlashLabelsCorrect1 = False
            ElseIf optFlashCorrect1_Yes.Checked Then
                Label_Room_Check_Header.Section3_FlashLabelsCorrect1 = True
            End If

            If optFlashCorrect2_NA.Checked Then
                Label_Room_Check_Header.Section3_FlashLabelsCorrect2 = Nothing
            ElseIf optFlashCorrect2_No.Checked Then
                Label_Room_Check_Header.Section3_FlashLabelsCorrect2 = False
            ElseIf optFlashCorrect2_Yes.Checked Then
                Label_Room_Check_Header.Section3_FlashLabelsCorrect2 = True
            End If

            If optFlashCorrect3_NA.Checked Then
                Label_Room_Check_Header.Section3_FlashLabelsCorrect3 = Nothing
            ElseIf optFlashCorrect3_No.Checked Then
                Label_Room_Check_Header.Section3_FlashLabelsCorrect3 = False
            ElseIf optFlashCorrect3_Yes.Checked Then
                Label_Room_Check_Header.Section3_FlashLabelsCorrect3 = True
            End If


            'Booleans - nullable anyway..
            If optSame1NA.Checked Then
                Label_Room_Check_Header.Section3Chk1AllSame = Nothing
            ElseIf optSame1Yes.Checked Then
                Label_Room_Check_Header.Section3Chk1AllSame = True
            Else
                Label_Room_Check_Header.Section3Chk1AllSame = False
            End If

            If optSame2NA.Checked Then
                Label_Room_Check_Header.Section3Chk2AllSame = Nothing
            ElseIf OptSame2Yes.Checked Then
                Label_Room_Check_Header.Section3Chk2AllSame = True
            Else
                Label_Room_Check_Header.Section3Chk2AllSame = False
            End If

            If optSame3NA.Checked Then
                Label_Room_Check_Header.Section3Chk3AllSame = Nothing
            ElseIf optSame3Yes.Checked Then
                Label_Room_Check_Header.Section3Chk3AllSame = True
            Else
                Label_Room_Check_Header.Section3Chk3AllSame = False
            End If

            ' Here the fallback is Nothing, so a label-scan answer with neither option checked is
            ' stored as unanswered rather than as No.
            If optDoesLabelScan_No.Checked Then
                Label_Room_Check_Header.Section3Chk1DoesLabelScan = False
            ElseIf optDoesLabelScan_Yes.Checked Then
                Label_Room_Check_Header.Section3Chk1DoesLabelScan = True
            Else
                Label_Room_Check_Header.Section3Chk1DoesLabelScan = Nothing
            End If

            ' Harvest and packed dates are written only while their pickers are visible. A hidden
            ' picker leaves the header value as it was rather than overwriting it with the
            ' picker's default date.
            If dtpHarvestDate.Visible Then
                Label_Room_Check_Header.Section3Chk1HarvestDate = dtpHarvestDate.Value
            End If

            If dtpPackedDate.Visible Then
                Label_Room_Check_Header.Section3Chk1PackedDate = dtpPackedDate.Value
            End If

            ' Each column's signature is captured only when its completion flag is set. Unsigned
            ' columns keep any bytes already on the header, and those bytes decide later whether
            ' the column comparisons run.
            If booSignatureCompleteSection3Chk1 Then
                Dim ms As New System.IO.MemoryStream
                Dim tmpImage As New Bitmap(Me.imgSection3Chk1Sig.Width, Me.imgSection3Chk1Sig.Height)
                Me.imgSection3Chk1Sig.DrawToBitmap(tmpImage, New Rectangle(0, 0, Me.imgSection3Chk1Sig.Width, Me.imgSection3Chk1Sig.Height))
                tmpImage.Save(ms, Drawing.Imaging.ImageFormat.Jpeg)
                Label_Room_Check_Header.Section3Chk1Sig = ms.ToArray
            End If

            If booSignatureCompleteSection3Chk2 Then
                Dim ms As New System.IO.MemoryStream
                Dim tmpImage As New Bitmap(Me.imgSection3Chk2Sig.Width, Me.imgSection3Chk2Sig.Height)
                Me.imgSection3Chk2Sig.DrawToBitmap(tmpImage, New Rectangle(0, 0, Me.imgSection3Chk2Sig.Width, Me.imgSection3Chk2Sig.Height))
                tmpImage.Save(ms, Drawing.Imaging.ImageFormat.Jpeg)
                Label_Room_Check_Header.Section3Chk2Sig = ms.ToArray
            End If

            If booSignatureCompleteSection3Chk3 Then
                Dim ms As New System.IO.MemoryStream
                Dim tmpImage As New Bitmap(Me.imgSection3Chk3Sig.Width, Me.imgSection3Chk3Sig.Height)
                Me.imgSection3Chk3Sig.DrawToBitmap(tmpImage, New Rectangle(0, 0, Me.imgSection3Chk3Sig.Width, Me.imgSection3Chk3Sig.Height))
                tmpImage.Save(ms, Drawing.Imaging.ImageFormat.Jpeg)
                Label_Room_Check_Header.Section3Chk3Sig = ms.ToArray
            End If

            ' Each enabled group needs its own signature unless the form's booSection3Complete
            ' flag is set. Groups are processed in order, so the last enabled group sets the
            ' status. For example, with groups 1 and 2 enabled and the status not COMPLETE, the
            ' status ends as INPROG3.
            If grpSection3Chk1.Enabled Then
                If Not booSignatureCompleteSection3Chk1 AndAlso Not booSection3Complete Then
                    MessageBox.Show(My.Resources.Strings.Group1_Sig_Not_Blank_Body, My.Resources.Strings.Group1_Sig_Not_Blank_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                Else
                    If Not Label_Room_Check_Header.Status = currentStatus.ID Then
                        Label_Room_Check_Header.Status = (New DalviTra.Status("INPROG2", "QA_LABELROOM")).ID
                    End If
                End If
            End If

            If grpSection3Chk2.Enabled Then
                If Not booSignatureCompleteSection3Chk2 AndAlso Not booSection3Complete Then
                    MessageBox.Show(My.Resources.Strings.Group2_Sig_Not_Blank_Body, My.Resources.Strings.Group2_Sig_Not_Blank_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                Else
                    If Not Label_Room_Check_Header.Status = currentStatus.ID Then
                        Label_Room_Check_Header.Status = (New DalviTra.Status("INPROG3", "QA_LABELROOM")).ID
                    End If
                End If
            End If

            If grpSection3Chk3.Enabled Then
                If Not booSignatureCompleteSection3Chk3 AndAlso Not booSection3Complete Then
                    MessageBox.Show(My.Resources.Strings.Group3_Sig_Not_Blank_Body, My.Resources.Strings.Group3_Sig_Not_Blank_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                Else
                    If Not Label_Room_Check_Header.Status = currentStatus.ID Then
                        Label_Room_Check_Header.Status = (New DalviTra.Status("INPROG4", "QA_LABELROOM")).ID
                    End If
                End If
            End If

            ' The header's Section3Complete is set only while group 3 is enabled: True when that
            ' column is signed or the check is already COMPLETE. It is separate from the form
            ' field booSection3Complete, which this method reads but never assigns.
            If grpSection3Chk3.Enabled Then
                If booSignatureCompleteSection3Chk3 OrElse Label_Room_Check_Header.Status = currentStatus.ID Then

                    Label_Room_Check_Header.Section3Complete = True
                Else
                    Label_Room_Check_Header.Section3Complete = False
                End If
            End If


            ' The returns and completion step needs section 3 finished on the form and a
            ' last-label signature on the header.
            If booSection3Complete = True Then
                If Not Label_Room_Check_Header.Section2Signature Is Nothing Then

                    ' When group 3 is enabled, booSection3Complete is set and the status is not
                    ' COMPLETE, the group step above has just set INPROG4. This condition is then
                    ' false and the returns step is skipped for that save.
                    If Not (Label_Room_Check_Header.Status = (New DalviTra.Status("INPROG4", "QA_LABELROOM")).ID) Then
                        Label_Room_Check_Header.QtyReturned = numReturnQty.Value
                        Label_Room_Check_Header.ReturnRollTime = dtpReturnTime.Value

                        ' The last-label signature is demanded again if the last sample changed
                        ' without being re-signed in this run, or if no section 2 signature was
                        ' completed. Headers that are already COMPLETE are exempt.
                        If (booSection2LastSampleChanged = True AndAlso booSection2LastSampleSignedThisRun = False) OrElse (booSignatureCompleteSection2 = False) Then
                            If Not Label_Room_Check_Header.Status = currentStatus.ID Then
                                MessageBox.Show(My.Resources.Strings.Sec2_LastLabel_Sig_Not_Blank_Body, My.Resources.Strings.Sec2_LastLabel_Sig_Not_Blank_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                                Exit Sub
                            End If
                        End If

                        ' Without the section 1 returns signature, a check that is not yet
                        ' COMPLETE cannot finish. The next block therefore runs only when that
                        ' signature exists or the status is already COMPLETE.
                        If Not booSignatureCompleteSection1 AndAlso Not Label_Room_Check_Header.Status = currentStatus.ID Then
                            MessageBox.Show(My.Resources.Strings.Sig_For_Returns_Not_Blank_Body, My.Resources.Strings.Sig_For_Returns_Not_Blank_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Exit Sub
                        End If

                        ' This is the only place the status becomes COMPLETE. The returns
                        ' signature is rendered only when it was signed, so a re-save of a
                        ' completed check keeps the stored Section1Signature.
                        If booSignatureCompleteSection1 OrElse Label_Room_Check_Header.Status = currentStatus.ID Then
                            Label_Room_Check_Header.Status = currentStatus.ID

                            If booSignatureCompleteSection1 Then

                                Dim ms As New System.IO.MemoryStream

                                Dim tmpImage As New Bitmap(Me.imgSignatureBoxSection1.Width, Me.imgSignatureBoxSection1.Height)
                                Me.imgSignatureBoxSection1.DrawToBitmap(tmpImage, New Rectangle(0, 0, Me.imgSignatureBoxSection1.Width, Me.imgSignatureBoxSection1.Height))
                                tmpImage.Save(ms, Drawing.Imaging.ImageFormat.Jpeg)
                                Label_Room_Check_Header.Section1Signature = ms.ToArray
                            End If
                        End If
                    End If
                End If
            End If

            ' This second section 3 step runs only when no returns signature is on the header,
            ' meaning the completion step did not capture one. It requires the last-label
            ' signature before moving the status to INPROG6.
            If booSection3Complete = True Then

                If Label_Room_Check_Header.Section1Signature Is Nothing Then
                    If grpLastLabel.Enabled Then

                        If imgSignatureBoxSection2.Enabled Then

                            ' The setting is read with a default of False and compared after
                            ' ToUpper, so values such as "true" or "True" turn the relaxed rule
                            ' on.
                            If DalviTra.Settings.Setting("QA_UnrestrictedSection2LastImageEdit", False).ToUpper = "TRUE" Then


                                ' Under the relaxed rule, the last-label signature is required
                                ' only when a last-label photo exists or the status is INPROG4.
                                ' Otherwise the status stays as it is and no message is shown.
                                If (imgSection2Last.Image IsNot Nothing) OrElse Label_Room_Check_Header.Status = (New DalviTra.Status("INPROG4", "QA_LABELROOM")).ID Then

                                    If (booSignatureCompleteSection2 = False AndAlso Label_Room_Check_Header.Section2Signature Is Nothing) Then
                                        MessageBox.Show(My.Resources.Strings.Sig_Not_Blank_2nd_Label_Body, My.Resources.Strings.Sig_Not_Blank_2nd_Label_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                                        Exit Sub
                                    Else
                                        If Not Label_Room_Check_Header.Status = currentStatus.ID Then
                                            Label_Room_Check_Header.Status = (New DalviTra.Status("INPROG6", "QA_LABELROOM")).ID
                                        End If
                                    End If
                                End If

                            Else
                                ' Without the setting, the last-label signature is always required
                                ' at this point, and the status moves to INPROG6 unless it is
                                ' already COMPLETE.
                                If (booSignatureCompleteSection2 = False AndAlso Label_Room_Check_Header.Section2Signature Is Nothing) Then
                                    MessageBox.Show(My.Resources.Strings.Sig_Not_Blank_2nd_Label_Body, My.Resources.Strings.Sig_Not_Blank_2nd_Label_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                                    Exit Sub
                                Else
                                    If Not Label_Room_Check_Header.Status = currentStatus.ID Then
                                        Label_Room_Check_Header.Status = (New DalviTra.Status("INPROG6", "QA_LABELROOM")).ID
                                    End If
                                End If

                            End If
                        End If
                    End If
                End If
            End If


            ' The column 1 versus column 2 comparison runs only when both columns have signature
            ' bytes on the header. FinalChecksFirstPass is called before booFirstPass and
            ' strBooFirstPass are read.
            If Not Label_Room_Check_Header.Section3Chk1Sig Is Nothing And Not Label_Room_Check_Header.Section3Chk2Sig Is Nothing Then
                FinalChecksFirstPass()

                If booFirstPass = False Then
                    ' The format arguments are the mismatch text and vbCr. Answering Yes marks the
                    ' header invalid with a reason naming the mismatch, and answering No abandons
                    ' the save altogether.
                    If MessageBox.Show(String.Format(My.Resources.Strings.Checks_Do_Not_Match_Body, strBooFirstPass, vbCr), My.Resources.Strings.Checks_Do_Not_Match_Caption, MessageBoxButtons.YesNo, MessageBoxIcon.Error) = Windows.Forms.DialogResult.Yes Then
                        Label_Room_Check_Header.Invalidate = True
                        Label_Room_Check_Header.InvalidateReason = String.Format("Check Invalidated because in the check between column 1 and column 2: {0}", strBooFirstPass)
                        Label_Room_Check_Header.Status = (New DalviTra.Status("INVALID", "QA_LABELROOM")).ID
                    Else
                        Exit Sub
                    End If
                End If
            End If


            ' The column 2 versus column 3 comparison needs all three signatures and is skipped
            ' once the first comparison has set INVALID, so an invalid header records only one
            ' reason.
            If Not Label_Room_Check_Header.Section3Chk1Sig Is Nothing And Not Label_Room_Check_Header.Section3Chk2Sig Is Nothing And Not Label_Room_Check_Header.Section3Chk3Sig Is Nothing Then
                If Not Label_Room_Check_Header.Status = (New DalviTra.Status("INVALID", "QA_LABELROOM")).ID Then
                    FinalChecksFirstPass2()
                    If booSecondPass = False Then
                        If MessageBox.Show(String.Format(My.Resources.Strings.Checks_Do_Not_Match_Body, strBooFirstPass2, vbCr), My.Resources.Strings.Checks_Do_Not_Match_Caption, MessageBoxButtons.YesNo, MessageBoxIcon.Error) = Windows.Forms.DialogResult.Yes Then
                            Label_Room_Check_Header.Invalidate = True
                            Label_Room_Check_Header.InvalidateReason = String.Format("Check Invalidated because in the check between column 2 and column 3: {0}", strBooFirstPass2)
                            Label_Room_Check_Header.Status = (New DalviTra.Status("INVALID", "QA_LABELROOM")).ID
                        Else
                            Exit Sub
                        End If
                    End If
                End If
            End If

            ' The header is persisted only here, after every validation has passed. The ID passed
            ' to the child forms below is read after this call.
            Label_Room_Check_Header.Save()
            Dim bResult As Boolean = True
            Dim bNewCheck As Boolean = False
            ' Child forms are found by their Name string and cast to the matching type, and forms
            ' with any other name are skipped. The loop keeps going after a failure, so every
            ' child is attempted and each failure gets its own message showing its SortOrder.
            If lstAdditionalRolls IsNot Nothing Then

                If lstAdditionalRolls.Count > 0 Then
                    For Each frmCurrent As Form In lstAdditionalRolls
                        If frmCurrent.Name = "frmTabTemplate_LabelRoom_AdditionalRole" Then
                            If CType(frmCurrent, frmTabTemplate_LabelRoom_AdditionalRole).Save(Label_Room_Check_Header.ID, Me) = False Then
                                Dim strRollNUm As String = String.Format(My.Resources.Strings.strCheckNameAdditional, CType(frmCurrent, frmTabTemplate_LabelRoom_AdditionalRole).SortOrder)

                                MessageBox.Show(String.Format(My.Resources.Strings.AdditonalSaveFailedBody, strRollNUm), My.Resources.Strings.AdditionalSaveFailedCaption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                                bResult = False
                                ' A failed child save on a new check is remembered so that, after
                                ' the loop, the form stops treating the check as new and disables
                                ' Save.
                                If booNewCheck Then
                                    bNewCheck = True
                                End If
                            End If
                        ElseIf frmCurrent.Name = "frmTabTemplate_LabelRoom_HourlyCheck" Then
                            If CType(frmCurrent, frmTabTemplate_LabelRoom_HourlyCheck).Save(Label_Room_Check_Header.ID, Me) = False Then
                                Dim strRollNUm As String = String.Format(My.Resources.Strings.strCheckNameHourly, CType(frmCurrent, frmTabTemplate_LabelRoom_HourlyCheck).SortOrder)

                                MessageBox.Show(String.Format(My.Resources.Strings.AdditonalSaveFailedBody, strRollNUm), My.Resources.Strings.AdditionalSaveFailedCaption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                                bResult = False
                                If booNewCheck Then
                                    bNewCheck = True
                                End If
                            End If

                        End If

                    Next

                End If


            End If


            ' The refresh runs whether or not the child saves succeeded, because the header itself
            ' has already been saved at this point.
            cmdUpdate_Click(Me, e)

            ' DialogResult is set to OK only when every child form saved. On a form shown with
            ' ShowDialog this also closes it, while any failure keeps the form open.
            If bResult Then
                Me.DialogResult = DialogResult.OK
            End If

            If bNewCheck Then
                ' Clearing booNewCheck stops a later save from resetting the status to INPROG1 on
                ' a header that has already been saved.
                booNewCheck = False
                cmdSave.Enabled = False
            End If

        Catch ex As Exception
            ' The message box reports the exception text with a fixed caption naming the handler,
            ' and the exception is then logged with the current user.
            MessageBox.Show(ex.Message, "Label_Room_Checks.frmLabel_Room_Checks_Header.cmdSave_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(User, ex)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub

End Class
