' Handles the label-and-roll part of the label room check form: choosing a label and label type,
' saving roll counts, adding additional-roll and hourly-check tabs, opening sample image viewers
' and reacting to edits of the section 2 last sample. Picking a label can lock or free the label
' type combo. A change of label type then decides whether the time-of-check controls are shown.
' Each roll or hourly tab hosts the control panel of a template form, and the template object
' itself is kept in lstAdditionalRolls. Every handler catches any exception, shows its message and
' logs it with the current user, so a failure leaves the form open.
Imports DalviTra
Imports DalviTra.Enums
Imports DalviTra.Results
Imports Common_Tasks
Imports DalviTra.Reports.CrystalReports

Partial Public Class frmLabel_Room_Checks_Header_Detail
    Inherits System.Windows.Forms.Form

#Region " Class Variables "

#End Region 'Class Variables

#Region " Form Events "

    ''' <summary>
    ''' The two numeric values are written into the header and saved only when booNewCheck is false;
    ''' otherwise the click changes nothing. CInt converts the NumericUpDown decimal values to
    ''' Integer, rounding any fraction.
    ''' </summary>
    Private Sub cmdUpdate_Click(sender As Object, e As EventArgs) Handles cmdUpdate.Click
        Try
            If Not booNewCheck Then
                Label_Room_Check_Header.NumberOfRolls = CInt(numRolls.Value)
                Label_Room_Check_Header.QuantityToPrint = CInt(numQtyToPrint.Value)
                Label_Room_Check_Header.Save()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Label_Room_Checks.frmLabel_Room_Checks_Header.cmdUpdate_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(User, ex)
        End Try
    End Sub

#Region " cboLabel "

    ''' <summary>
    ''' The category text is cleared first so a stale category never stays on screen. The selected
    ''' id is then read as a Guid, and Guid.Empty means no label is chosen, so the type combo is
    ''' freed for manual choice.
    ''' </summary>
    Private Sub cboLabel_SelectedValueChanged(sender As Object, e As EventArgs) Handles cboLabel.SelectedValueChanged
        Try
            'Reset label module label
            lblLabelCategory.Text = String.Empty

            'Manage the selection of the label type combo for all selected labels.
            If cboLabel.SelectedValue IsNot Nothing Then

                'Check to see if a label has been selected.
                If New Guid(cboLabel.SelectedValue.ToString) = Guid.Empty Then

                    'If no label is selected then enable the label type combo.
                    Me.cboLabelType.Enabled = True

                Else

                    'Get the selected item.
                    'Get a new product packaging item from the id that has been selected.
                    Dim objProduct_Packaging As New Product_Packaging(New Guid(cboLabel.SelectedValue.ToString))

                    'Check that the packaging has a type assigned.
                    If objProduct_Packaging.Type <> Guid.Empty Then

                        'Set and diable the label type combo.
                        cboLabelType.SelectedValue = objProduct_Packaging.Type
                        ' Locking the combo keeps the type tied to the packaging record. Assigning
                        ' SelectedValue above can raise cboLabelType_SelectedValueChanged, which
                        ' updates the time-of-check controls.
                        cboLabelType.Enabled = False

                        ' The packaging type is itself a Control_Data id, so that record's Value
                        ' supplies the category text.
                        Dim objControlData As New Control_Data(objProduct_Packaging.Type)
                        lblLabelCategory.Text = objControlData.Value.ToString

                    Else
                        'if no type set then display a warning message.
                        If cboLabelType.Enabled = True Then
                            ' The warning appears only while the combo is already enabled, so it
                            ' does not show right after a label whose type had locked the combo.
                            ' In either case the combo is then enabled so the user can pick a
                            ' type.
                            MessageBox.Show(My.Resources.Strings.LabelTypeNotSetBody, My.Resources.Strings.LabelTypeNotSetCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                        Me.cboLabelType.Enabled = True

                    End If

                End If

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Label_Room_Checks.frmLabel_Room_Checks_Header.cboLabel_SelectedValueChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(User, ex)
        End Try
    End Sub

#End Region 'cboLabel

#Region " cboLabelType "

    Private Sub cboLabelType_SelectedValueChanged(sender As Object, e As EventArgs) Handles cboLabelType.SelectedValueChanged
        Try
            If Me.cboLabelType.SelectedValue IsNot Nothing Then

                'Get the box end label type.
                Dim BoxEndInterval As New DalviTra.Control_Data("PRODUCT_LABEL_TYPE", "Box End Label")

                ' The selected type id is compared with the ID of the Control_Data record for the
                ' "Box End Label" product label type. For a box end label, the four time-of-check
                ' controls are hidden only when the QA_SkipTimeOfCheck setting is true (default
                ' False); if it is false, their current visibility is left as it was. Any other
                ' type shows all four again, undoing a hide from an earlier box end selection.
                If (New Guid(cboLabelType.SelectedValue.ToString)) = BoxEndInterval.ID Then

                    'Hide labels if the skip time of check setting if true.
                    If CBool(DalviTra.Settings.Setting("QA_SkipTimeOfCheck", False)) = True Then
                        Me.lblTimeOfCheck.Visible = False
                        Me.dtpTimeOfCheckFinal.Visible = False
                        Me.lblTimeOfCheckFirst.Visible = False
                        Me.dtpTimeOfCheckFirst.Visible = False
                    End If

                Else
                    'Show labels.
                    Me.lblTimeOfCheck.Visible = True
                    Me.dtpTimeOfCheckFinal.Visible = True
                    Me.lblTimeOfCheckFirst.Visible = True
                    Me.dtpTimeOfCheckFirst.Visible = True
                End If

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Label_Room_Checks.frmLabel_Room_Checks_Header.cboLabelType_SelectedValueChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(User, ex)
        End Try
    End Sub

#End Region 'cboLabelType

    Private Sub cmdAddRoll_Click(sender As Object, e As EventArgs) Handles cmdAddRoll.Click
        Try

            ' Numbering starts at 2, and each existing page named tabAdditionalRoll with a numeric
            ' suffix adds one. With no such pages the new tab is "Additional Roll 3", and with two
            ' such pages it is 5. The loop counts pages; it does not read their numbers.
            Dim intRollNumber As Integer = 2

            For Each tab As TabPage In Me.TabControl1.TabPages
                'if a print check exists then get the rol number and add one to it.
                If tab.Name.StartsWith("tabAdditionalRoll") AndAlso IsNumeric(tab.Name.Substring("tabAdditionalRoll".Length)) Then
                    intRollNumber += 1
                End If
            Next

            Dim objTempPage As New TabPage
            objTempPage.Name = String.Format("tabAdditionalRoll{0}", intRollNumber.ToString)
            objTempPage.Text = String.Format("Additional Roll {0}", intRollNumber.ToString)

            ' The template receives the header ID and the computed roll number, and only its
            ' control panel is placed on the page.
            Dim frmAdditionalRolls As New frmTabTemplate_LabelRoom_AdditionalRole(User, Label_Room_Check_Header.ID, intRollNumber)
            objTempPage.Controls.Add(frmAdditionalRolls.GetControlPanel())

            ' Find searches the page recursively, so it reaches the radio buttons inside the
            ' hosted panel. If either name is missing, indexing with (0) throws, and the catch
            ' runs before anything is added to the list or the tab control.
            DirectCast(objTempPage.Controls.Find("optHourly", True)(0), RadioButton).Checked = False
            DirectCast(objTempPage.Controls.Find("optAdditionalRoll", True)(0), RadioButton).Checked = True

            ' lstAdditionalRolls holds both roll and hourly templates. The page is added last, so
            ' it only appears once it is fully built.
            lstAdditionalRolls.Add(frmAdditionalRolls)
            Me.TabControl1.TabPages.Add(objTempPage)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Label_Room_Checks.frmLabel_Room_Checks_Header.cmdAddRoll_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(User, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds one tab for a stored roll record. The record's HourlyCheck flag picks the hourly or
    ''' the additional roll template, and its SortOrder becomes the page name suffix and caption
    ''' number. Later cmdAddRoll and cmdHourlyCheck clicks therefore count these pages too. Here the
    ''' template receives the record's Guid rather than a roll number.
    ''' </summary>
    Private Sub LoadAdditionalRoll(RollID As Guid)
        Try

            Dim objTemp As New Label_Room_Check_Additional_Rolls(RollID)
            Dim objTempPage As New TabPage
            If Not objTemp.HourlyCheck Then

                Dim frmAdditionalRolls As New frmTabTemplate_LabelRoom_AdditionalRole(User, Label_Room_Check_Header.ID, RollID)
                objTempPage.Name = String.Format("tabAdditionalRoll{0}", objTemp.SortOrder)
                objTempPage.Text = String.Format("Additional Roll {0}", objTemp.SortOrder)
                objTempPage.Controls.Add(frmAdditionalRolls.GetControlPanel())
                lstAdditionalRolls.Add(frmAdditionalRolls)

            Else
                Dim frmHourlyCheck As New frmTabTemplate_LabelRoom_HourlyCheck(User, Label_Room_Check_Header.ID, RollID)
                objTempPage.Name = String.Format("tabHourlyCheck{0}", objTemp.SortOrder)
                objTempPage.Text = String.Format("Hourly Check {0}", objTemp.SortOrder)
                objTempPage.Controls.Add(frmHourlyCheck.GetControlPanel())
                lstAdditionalRolls.Add(frmHourlyCheck)

            End If


            Me.TabControl1.TabPages.Add(objTempPage)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Label_Room_Checks.frmLabel_Room_Checks_Header.LoadAdditionalRoll", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(User, ex)
        End Try
    End Sub

    Private Sub cmdHourlyCheck_Click(sender As Object, e As EventArgs) Handles cmdHourlyCheck.Click
        Try
            ' Hourly numbering starts at 1 and adds one per existing tabHourlyCheck page with a
            ' numeric suffix: none gives "Hourly Check 1", and three give 4. Unlike cmdAddRoll, no
            ' radio buttons are set on the hosted panel.
            Dim intRollNumber As Integer = 1
            For Each tab As TabPage In Me.TabControl1.TabPages
                'if a print check exists then get the rol number and add one to it.
                If tab.Name.StartsWith("tabHourlyCheck") AndAlso IsNumeric(tab.Name.Substring("tabHourlyCheck".Length)) Then
                    intRollNumber += 1
                End If
            Next

            Dim objTempPage As New TabPage
            objTempPage.Name = String.Format("tabHourlyCheck{0}", intRollNumber.ToString)
            objTempPage.Text = String.Format("Hourly Check {0}", intRollNumber.ToString)

            Dim frmHourlyCheck As New frmTabTemplate_LabelRoom_HourlyCheck(User, Label_Room_Check_Header.ID, intRollNumber)
            objTempPage.Controls.Add(frmHourlyCheck.GetControlPanel())
            lstAdditionalRolls.Add(frmHourlyCheck)

            Me.TabControl1.TabPages.Add(objTempPage)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Label_Room_Checks.frmLabel_Room_Checks_Header.cmdHourlyCheck_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(User, ex)
        End Try
    End Sub

#End Region 'Form Events

#Region " View Sample button and double click "

    ''' <summary>
    ''' Any viewer still open from an earlier click is closed and disposed first, so frmViewSample
    ''' refers to at most one viewer at a time. This button opens the first sample modelessly at
    ''' normal size.
    ''' </summary>
    Private Sub cmdViewFirstSample_Click(sender As Object, e As EventArgs) Handles cmdViewFirstSample.Click
        Try
            If frmViewSample IsNot Nothing AndAlso Not frmViewSample.IsDisposed Then
                frmViewSample.Close()
                frmViewSample.Dispose()
                frmViewSample = Nothing
            End If
            frmViewSample = New frmLabel_Room_Checks_View_Image
            frmViewSample.Show(User, Label_Room_Check_Header, True, False)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Label_Room_Checks.frmLabel_Room_Checks_Header.cmdViewFirstSample_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(User, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Double-clicking the first image opens the same viewer modally and maximised, so this call
    ''' blocks until the viewer closes.
    ''' </summary>
    Private Sub imgSection2First_DoubleClick(sender As Object, e As EventArgs) Handles imgSection2First.DoubleClick
        Try
            If frmViewSample IsNot Nothing AndAlso Not frmViewSample.IsDisposed Then
                frmViewSample.Close()
                frmViewSample.Dispose()
                frmViewSample = Nothing
            End If
            frmViewSample = New frmLabel_Room_Checks_View_Image
            frmViewSample.ShowDialog(User, Label_Room_Check_Header, True, True)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Label_Room_Checks.frmLabel_Room_Checks_Header.imgSection2First_DoubleClick", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(User, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Works like the first-image double-click, but FirstSample is False, so the last sample image
    ''' is loaded.
    ''' </summary>
    Private Sub imgSection2Last_DoubleClick(sender As Object, e As EventArgs) Handles imgSection2Last.DoubleClick
        Try
            If frmViewSample IsNot Nothing AndAlso Not frmViewSample.IsDisposed Then
                frmViewSample.Close()
                frmViewSample.Dispose()
                frmViewSample = Nothing
            End If
            frmViewSample = New frmLabel_Room_Checks_View_Image
            frmViewSample.ShowDialog(User, Label_Room_Check_Header, False, True)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Label_Room_Checks.frmLabel_Room_Checks_Header.imgSection2Last_DoubleClick", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(User, ex)
        End Try
    End Sub

#End Region 'View Sample button and double click

#Region " Section 2 Last Sample "

    ''' <summary>
    ''' Any edit to the final-check answers or time clears the second section 2 signature by calling
    ''' its clear button's handler directly, unless that signature was given during this run. The
    ''' FormDataLoaded check keeps the initial loading of values from counting as an edit, and
    ''' booSection2LastSampleChanged records that the section changed.
    ''' </summary>
    Private Sub Section2LastSampleChanged(sender As Object, e As EventArgs) Handles optLabelSameAsFirstNo.CheckedChanged, optLabelSameAsFirstYes.CheckedChanged, dtpTimeOfCheckFinal.ValueChanged, optPreprintedFilmFinalCheclNo.CheckedChanged, optPreprintedFilmFinalCheclYes.CheckedChanged
        Try
            If Me.FormDataLoaded Then
                Me.booSection2LastSampleChanged = True
                If Not Me.booSection2LastSampleSignedThisRun Then
                    Me.cmdClearSignatureSec2Sig2_Click(sender, e)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Label_Room_Checks.frmLabel_Room_Checks_Header.Section2LastSampleChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(User, ex)
        End Try
    End Sub

#End Region 'Section 2 Last Sample

#Region " numReturnQty "

    ''' <summary>
    ''' The return roll time is shown only when some rolls are returned. Its label and picker are
    ''' visible for quantities above zero and hidden at zero.
    ''' </summary>
    Private Sub numReturnQty_ValueChanged(sender As Object, e As EventArgs) Handles numReturnQty.ValueChanged
        Try
            If numReturnQty.Value > 0 Then
                Me.lblReturnRollTime.Visible = True
                Me.dtpReturnTime.Visible = True
            Else
                Me.lblReturnRollTime.Visible = False
                Me.dtpReturnTime.Visible = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Label_Room_Checks.frmLabel_Room_Checks_Header.numReturnQty_ValueChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(User, ex)
        End Try
    End Sub

#End Region 'numReturnQty


End Class 'partial class Label_Room_Checks.frmLabel_Room_Checks_Header_Detail
