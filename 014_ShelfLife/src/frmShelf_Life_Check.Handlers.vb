' Runs the shelf life check form. It loads the check for a pallet or a production order into the
' controls, and keeps the derived figures current as scores and weights change: days on shelf
' life, total days, fail day, moisture loss and the forecast expiry alert. On save it writes
' everything back. Form load fills the pick lists, applies the day-0 labelling and
' end-of-best-before mode settings, and fills the pallet or order panel. It then starts a new
' check or shows the stored one through ShowCheck, and runs the score handler and the forecast
' highlight once. Handlers share state through form fields: objShelf_Life (Nothing until a check
' exists), booSigned, lstDayImages, StartWeights, EndWeights and ShelfLifeEndOfBB_ByLoss. Weights
' and day photos gathered before the check has a record wait in those fields until cmdSave_Click
' has saved the header and can stamp them with its ID.
Imports Common_Tasks.Shelf_Life
Imports Common_Tasks
Imports DalviTra
Imports PritaRia
Imports System

Partial Public Class frmShelf_Life_Check
    Inherits System.Windows.Forms.Form

#Region "Methods"
    ''' <summary>
    ''' Colours the day panel on which the forecast puts the failure and sets the expiry alert
    ''' button. Unless the EnviromentalSensor_History_Checks setting reads true (case ignored), it
    ''' only clears the panels and leaves the alert as it was. It is called on form load and
    ''' whenever the pre-shelf-life days change. It compares lbl02_Day1 with the Day0 resource, so
    ''' it depends on form load having relabelled the day captions first.
    ''' </summary>
    Private Sub HighlightForcastFailDay()
        Try
            ' Red marks the forecast fail day, and the system control colour puts a panel back to
            ' the form's normal look.
            Dim cRed As Color = Color.PaleVioletRed
            Dim cNone As Color = SystemColors.Control

            ' All panels are reset first so a previous highlight does not remain when the forecast
            ' moves or is no longer shown.
            pnlDay1.BackColor = cNone
            pnlDay2.BackColor = cNone
            pnlDay3.BackColor = cNone
            pnlDay4.BackColor = cNone
            pnlDay5.BackColor = cNone
            pnlDay6.BackColor = cNone
            pnlDay7.BackColor = cNone
            pnlDay8.BackColor = cNone
            pnlDay9.BackColor = cNone
            pnlDay10.BackColor = cNone
            pnlDay11.BackColor = cNone
            pnlDay12.BackColor = cNone
            pnlDay13.BackColor = cNone
            pnlDay14.BackColor = cNone
            '
            If DalviTra.Settings.Setting("EnviromentalSensor_History_Checks", False).ToUpper = Boolean.TrueString.ToUpper Then
                ' The forecast day counts from before shelf life started, so the pre-shelf-life
                ' days are subtracted to get the panel index. For example, forecast 9 with 3
                ' pre-shelf-life days highlights day 6. Results outside 1 to 14 highlight no
                ' panel.
                Dim intDayOfForecastFail As Integer = DalviTra.Shelf_Life.ForecastFailDay(objPallet, ProductionOrder, Nothing)
                ' CInt rounds a fractional control value to the nearest whole number, with halves
                ' going to the even number, so the offset is always whole days.
                intDayOfForecastFail -= CInt(numCheck_PreShelfLifeDays.Value)
                '
                Select Case intDayOfForecastFail
                    Case 1 : pnlDay1.BackColor = cRed
                    Case 2 : pnlDay2.BackColor = cRed
                    Case 3 : pnlDay3.BackColor = cRed
                    Case 4 : pnlDay4.BackColor = cRed
                    Case 5 : pnlDay5.BackColor = cRed
                    Case 6 : pnlDay6.BackColor = cRed
                    Case 7 : pnlDay7.BackColor = cRed
                    Case 8 : pnlDay8.BackColor = cRed
                    Case 9 : pnlDay9.BackColor = cRed
                    Case 10 : pnlDay10.BackColor = cRed
                    Case 11 : pnlDay11.BackColor = cRed
                    Case 12 : pnlDay12.BackColor = cRed
                    Case 13 : pnlDay13.BackColor = cRed
                    Case 14 : pnlDay14.BackColor = cRed
                End Select
                '
                If objShelf_Life IsNot Nothing AndAlso objShelf_Life.DayOfShelfLifeFail > 0 Then
                    ' When day 1 is labelled as day 0, the date offset is one day less. This runs
                    ' after the panel highlight, so the panel keeps the unadjusted day.
                    If lbl02_Day1.Text = My.Resources.Strings.Day0 Then
                        intDayOfForecastFail -= 1
                    End If
                    ' Expiry date is the start date plus the offset, so start date plus 5 gives a
                    ' date five days later. A recorded fail shows this date even when the offset
                    ' is zero or negative.
                    Dim dtmExpiryDate As Date = dtpCheck_StartDate.Value.Date
                    dtmExpiryDate = dtmExpiryDate.AddDays(intDayOfForecastFail)
                    '
                    btnExpiryDateAlert.TitleText = dtmExpiryDate.ToShortDateString
                    ' SubText is set only in this branch. The no-fail branch below changes
                    ' TitleText and visibility but leaves SubText as it is.
                    btnExpiryDateAlert.SubText = My.Resources.Strings.ExpiredDate_Title
                    btnExpiryDateAlert.Visible = True
                    '
                Else
                    ' The same day-0 adjustment is made here, before the positive test. With day-0
                    ' labelling, a forecast offset of 1 therefore becomes 0 and hides the alert.
                    If lbl02_Day1.Text = My.Resources.Strings.Day0 Then
                        intDayOfForecastFail -= 1
                    End If
                    ' Without a recorded fail, the alert appears only for a positive offset. A
                    ' date of today or later also shows the days remaining, and a past date shows
                    ' only the date.
                    If intDayOfForecastFail > 0 Then
                        Dim dtmExpiryDate As Date = dtpCheck_StartDate.Value.Date
                        dtmExpiryDate = dtmExpiryDate.AddDays(intDayOfForecastFail)
                        If dtmExpiryDate >= Now.Date Then
                            ' The resource text's first placeholder gets the date and its second
                            ' the whole days from today to that date. A date three days ahead
                            ' gives 3, and today gives 0.
                            btnExpiryDateAlert.TitleText = String.Format(My.Resources.Strings.ExpiryForecastDate, dtmExpiryDate.ToShortDateString, DateDiff(DateInterval.Day, Now.Date, dtmExpiryDate))
                        Else
                            ' This branch is reached when start date plus offset is already in the
                            ' past, for example a start date ten days ago with an offset of 4.
                            btnExpiryDateAlert.TitleText = dtmExpiryDate.ToShortDateString
                        End If
                        btnExpiryDateAlert.Visible = True
                    Else
                        ' A zero or negative offset hides any alert that an earlier call left
                        ' visible.
                        btnExpiryDateAlert.Visible = False
                    End If
                End If
                '
            End If

        Catch ex As Exception
            ' The error is raised again with the method name added to the message, so callers must
            ' catch it.
            Throw New Exception(String.Format("{0} | HighlightForcastFailDay", ex.Message))
        End Try
    End Sub
#End Region

#Region "Control-Events"

    ''' <summary>
    ''' Shared ValueChanged handler for all fourteen day score boxes. Form load and save also call
    ''' it directly, and save uses its return value: the first day scored 3, or 0 when there is
    ''' none. VB lets a Function handle an event and discards the result there. Besides colouring
    ''' the box that changed, it recomputes days on shelf life, total days and the fail-day label on
    ''' every call.
    ''' </summary>
    Private Function numDays_1_ValueChanged(sender As Object, e As EventArgs) As Integer Handles _
            numDays_14.ValueChanged, numDays_13.ValueChanged, numDays_12.ValueChanged, numDays_11.ValueChanged, numDays_10.ValueChanged,
            numDays_9.ValueChanged, numDays_8.ValueChanged, numDays_7.ValueChanged, numDays_6.ValueChanged, numDays_5.ValueChanged,
            numDays_4.ValueChanged, numDays_3.ValueChanged, numDays_2.ValueChanged, numDays_1.ValueChanged
        ' The return value starts at 0, so a caught exception returns 0.
        numDays_1_ValueChanged = Nothing
        ' Form load and save call this with the form itself as sender. The type test below then
        ' fails, so no box is recoloured and only the totals and the fail day are worked out.
        Try
            'Do Colour
            If sender.GetType Is GetType(NumericUpDown) Then
                Dim numNumber As NumericUpDown = CType(sender, NumericUpDown)
                ' The name test limits colouring to the day score boxes, whose names all start
                ' with numDays_ when compared in upper case.
                If numNumber.Name.ToUpper.StartsWith("NUMDAYS_") Then
                    ' A score of 0 is white, 1 green, 2 orange and 3 red. Scores 2 and 3 show the
                    ' failure comment. The comment's visibility follows whichever box changed
                    ' last, and other values leave the colour unchanged.
                    If numNumber.Value = Nothing Then
                        ' Value = Nothing is a test for zero here, because Nothing converts to 0
                        ' for the Decimal Value property.
                        numNumber.BackColor = Color.White
                        cboFailureComment.Visible = False
                        lblFailureComment.Visible = False
                    ElseIf numNumber.Value = 1 Then
                        numNumber.BackColor = Color.PaleGreen
                        cboFailureComment.Visible = False
                        lblFailureComment.Visible = False
                    ElseIf numNumber.Value = 2 Then
                        numNumber.BackColor = Color.Orange
                        cboFailureComment.Visible = True
                        lblFailureComment.Visible = True
                    ElseIf numNumber.Value = 3 Then
                        numNumber.BackColor = Color.OrangeRed
                        cboFailureComment.Visible = True
                        lblFailureComment.Visible = True
                    End If
                End If
            End If
            'Work out total days
            Dim intDaysOnBB As Integer = 0
            ' Days on shelf life is the highest-numbered day with a non-zero score, not a count of
            ' scored days. Scores on days 1, 2 and 5 give 5.
            If numDays_14.Value <> Nothing Then
                intDaysOnBB = 14
            ElseIf numDays_13.Value <> Nothing Then
                intDaysOnBB = 13
            ElseIf numDays_12.Value <> Nothing Then
                intDaysOnBB = 12
            ElseIf numDays_11.Value <> Nothing Then
                intDaysOnBB = 11
            ElseIf numDays_10.Value <> Nothing Then
                intDaysOnBB = 10
            ElseIf numDays_9.Value <> Nothing Then
                intDaysOnBB = 9
            ElseIf numDays_8.Value <> Nothing Then
                intDaysOnBB = 8
            ElseIf numDays_7.Value <> Nothing Then
                intDaysOnBB = 7
            ElseIf numDays_6.Value <> Nothing Then
                intDaysOnBB = 6
            ElseIf numDays_5.Value <> Nothing Then
                intDaysOnBB = 5
            ElseIf numDays_4.Value <> Nothing Then
                intDaysOnBB = 4
            ElseIf numDays_3.Value <> Nothing Then
                intDaysOnBB = 3
            ElseIf numDays_2.Value <> Nothing Then
                intDaysOnBB = 2
            ElseIf numDays_1.Value <> Nothing Then
                intDaysOnBB = 1
            End If
            ' Days on shelf life is written as a whole number. cmdSave_Click reads it back with
            ' CInt, and numCheck_PreShelfLifeDays_ValueChanged reads it with Convert.ToInt32 to
            ' rebuild the total.
            lblCheck_DaysOnShelfLife.Text = Convert.ToString(intDaysOnBB)
            ' With 3 pre-shelf-life days and day 5 as the last scored day, the label shows 8. The
            ' sum is a Decimal, which is why save reads the label through CDec before CInt.
            lblCheck_TotalDays.Text = Convert.ToString(numCheck_PreShelfLifeDays.Value + intDaysOnBB)

            'Check if fail
            Dim intDayFailed As Integer = 0
            ' The fail day is the first day scored 3. Later 3s do not move it.
            If numDays_1.Value = 3 Then
                intDayFailed = 1
            ElseIf numDays_2.Value = 3 Then
                intDayFailed = 2
            ElseIf numDays_3.Value = 3 Then
                intDayFailed = 3
            ElseIf numDays_4.Value = 3 Then
                intDayFailed = 4
            ElseIf numDays_5.Value = 3 Then
                intDayFailed = 5
            ElseIf numDays_6.Value = 3 Then
                intDayFailed = 6
            ElseIf numDays_7.Value = 3 Then
                intDayFailed = 7
            ElseIf numDays_8.Value = 3 Then
                intDayFailed = 8
            ElseIf numDays_9.Value = 3 Then
                intDayFailed = 9
            ElseIf numDays_10.Value = 3 Then
                intDayFailed = 10
            ElseIf numDays_11.Value = 3 Then
                intDayFailed = 11
            ElseIf numDays_12.Value = 3 Then
                intDayFailed = 12
            ElseIf numDays_13.Value = 3 Then
                intDayFailed = 13
            ElseIf numDays_14.Value = 3 Then
                intDayFailed = 14
            End If
            ' When QA_ShelfLifeDay0 is TRUE, the displayed day is one less, so a day 1 fail shows
            ' as 0. The returned value is never adjusted.
            If intDayFailed = 0 Then
                lblResults_DayOfFail.Text = Convert.ToString(My.Resources.Strings.ShelfLifeFailDay_NoFail)
            ElseIf IIf(DalviTra.Settings.Setting("QA_ShelfLifeDay0", False).ToUpper = "TRUE", True, False) AndAlso intDayFailed <> Nothing Then
                'if there is a fail store it minus 1 for the Day 0 QA setting
                lblResults_DayOfFail.Text = Convert.ToString(intDayFailed - 1)
            Else
                lblResults_DayOfFail.Text = Convert.ToString(intDayFailed)
            End If
            ' cmdSave_Click stores this value as DayOfShelfLifeFail and, whenever it is above
            ' zero, requires a failure comment to be chosen.
            Return intDayFailed
        Catch ex As Exception
            ' Errors are shown and logged here, not passed on, so a caller such as cmdSave_Click
            ' carries on as though no day had failed.
            MessageBox.Show(ex.Message, "Shelf_Life.frmShelf_Life_Check.numDays_1_ValueChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Function

    ''' <summary>
    ''' Keeps total days in step when only the pre-shelf-life days change. It reuses the
    ''' days-on-shelf-life figure already on its label instead of rescanning the fourteen scores,
    ''' then moves the forecast highlight, which subtracts the same pre-shelf-life days.
    ''' </summary>
    Private Sub numCheck_PreShelfLifeDays_ValueChanged(sender As Object, e As EventArgs) Handles numCheck_PreShelfLifeDays.ValueChanged
        Try
            ' This relies on the days label holding an integer. A conversion error, or any error
            ' from the highlight, is discarded without a message.
            lblCheck_TotalDays.Text = Convert.ToString(numCheck_PreShelfLifeDays.Value + Convert.ToInt32(lblCheck_DaysOnShelfLife.Text))
            'Highlight indicator
            HighlightForcastFailDay()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Draws the signature freehand. Each mouse move with the left button held paints a 5 by 5
    ''' pixel black dot into the picture box's own bitmap, so the strokes become part of the image
    ''' that save encodes as PNG.
    ''' </summary>
    Private Sub imgSignature_MouseMove(sender As Object, e As MouseEventArgs) Handles imgSignature.MouseMove
        Try
            If e.Button = MouseButtons.Left Then
                ' Signing is allowed only while the check is not active. Otherwise every
                ' left-button move while dragging shows the message.
                If chkCheck_Active.Checked = False Then
                    ' Brushes.Black is a shared system brush, so it is used without being created
                    ' or disposed here.
                    Dim drawBrush As Brush = Brushes.Black
                    ' Graphics.FromImage needs a non-null image in the picture box, otherwise the
                    ' error is reported below.
                    Using gSign As Graphics = Graphics.FromImage(imgSignature.Image)
                    If imgSignature.Enabled Then
                        ' The dot's bounding square starts at the pointer, so each dot sits
                        ' slightly right of and below it.
                        gSign.FillEllipse(drawBrush, e.X, e.Y, 5, 5)
                        ' Dots are drawn and booSigned is set only while the picture box is
                        ' enabled. The refresh still happens when it is disabled.
                        booSigned = True
                    End If
                    End Using
                    ' Drawing into the bitmap does not repaint the control by itself. Refresh
                    ' redraws it at once so the stroke shows while the mouse is dragged.
                    imgSignature.Refresh()
                Else
                    MessageBox.Show(My.Resources.Strings.SignatureNotValidTillComplete, My.Resources.Strings.SignatureNotValidTillComplete_Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Shelf_Life.frmShelf_Life_Check.imgSignature_MouseMove", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Unchecking Active is what completes a check, and signing is allowed only in that state.
    ''' Checking it again starts the signature over.
    ''' </summary>
    Private Sub chkCheck_Active_CheckedChanged(sender As Object, e As EventArgs) Handles chkCheck_Active.CheckedChanged
        Try
            'Clear out background image if it is set to active
            If chkCheck_Active.Checked Then
                ' A fresh blank bitmap the size of the box replaces any drawn or loaded signature,
                ' and booSigned is cleared so save will ask for a new one. ShowCheck sets this box
                ' before it loads the stored signature, so the blank made here does not overwrite
                ' a saved one.
                imgSignature.Image = New Bitmap(imgSignature.Width, imgSignature.Height)
                booSigned = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Shelf_Life.frmShelf_Life_Check.chkCheck_Active_CheckedChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Runs whenever the start date changes, including when form load and ShowCheck assign it.
    ''' </summary>
    Private Sub dtpCheck_StartDate_ValueChanged(sender As Object, e As EventArgs) Handles dtpCheck_StartDate.ValueChanged
        Try
            ' The check-until and display-until pickers cannot be set earlier than the start date.
            dtpCheck_CheckUntil.MinDate = dtpCheck_StartDate.Value
            ' Setting a picker's Value below its MinDate throws. The start date must therefore be
            ' set before these two pickers' values, as load and ShowCheck both do.
            dtpCheck_DisplayUntil.MinDate = dtpCheck_StartDate.Value
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Shelf_Life.frmShelf_Life_Check.dtpCheck_StartDate_ValueChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' CheckedChanged fires only on an actual change. Form load therefore also sets the group's
    ''' Enabled directly, so the group matches the box even when a stored value equals the box's
    ''' starting state.
    ''' </summary>
    Private Sub chkCheck_Perfotec_CheckedChanged(sender As Object, e As EventArgs) Handles chkCheck_Perfotec.CheckedChanged
        Try
            ' The group's controls can be edited only while the option is checked.
            gbPerfotect.Enabled = chkCheck_Perfotec.Checked
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Shelf_Life.frmShelf_Life_Check.chkCheck_Perfotec_CheckedChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the photo dialog for one of the fourteen days. The day number comes from the clicked
    ''' button, and any photo already held for that day is decoded and shown. A photo changed in the
    ''' dialog is re-encoded and kept in lstDayImages until cmdSave_Click saves every entry against
    ''' the check's ID.
    ''' </summary>
    Private Sub cmdDay1_Image_Click(sender As Object, e As EventArgs) Handles cmdDay1_Image.Click, cmdDay2_Image.Click, cmdDay3_Image.Click, cmdDay4_Image.Click, cmdDay5_Image.Click,
        cmdDay6_Image.Click, cmdDay7_Image.Click, cmdDay8_Image.Click, cmdDay9_Image.Click, cmdDay10_Image.Click, cmdDay11_Image.Click, cmdDay12_Image.Click, cmdDay13_Image.Click, cmdDay14_Image.Click
        Try
            Dim frmDay_Image As New frmShelf_Life_Image
            Dim btnDay_Image As Button = CType(sender, Button)
            ' intDay holds the check's header ID, not a day number, and is passed with the day to
            ' each new day image.
            Dim intDay As Guid
            ' The flag tells the image form whether the check can still be edited: true for a
            ' check with no record, otherwise the check's Active value.
            Dim booNew_Status As Boolean

            ' With no header record, images are keyed to Guid.Empty and the image form opens as
            ' new.
            If objShelf_Life Is Nothing Then
                intDay = Guid.Empty
                booNew_Status = True
            Else
                intDay = objShelf_Life.ID
                booNew_Status = objShelf_Life.Active
            End If

            Dim objShelfLife_Day_Image As Shelf_Life_Day_Image
            ' The day comes from the button name. A sender with any other name leaves without
            ' opening the form.
            If btnDay_Image.Name.ToLower = "cmdday1_image" Then
                objShelfLife_Day_Image = New Shelf_Life_Day_Image(intDay, 1)
            ElseIf btnDay_Image.Name.ToLower = "cmdday2_image" Then
                objShelfLife_Day_Image = New Shelf_Life_Day_Image(intDay, 2)
            ElseIf btnDay_Image.Name.ToLower = "cmdday3_image" Then
                objShelfLife_Day_Image = New Shelf_Life_Day_Image(intDay, 3)
            ElseIf btnDay_Image.Name.ToLower = "cmdday4_image" Then
                objShelfLife_Day_Image = New Shelf_Life_Day_Image(intDay, 4)
            ElseIf btnDay_Image.Name.ToLower = "cmdday5_image" Then
                objShelfLife_Day_Image = New Shelf_Life_Day_Image(intDay, 5)
            ElseIf btnDay_Image.Name.ToLower = "cmdday6_image" Then
                objShelfLife_Day_Image = New Shelf_Life_Day_Image(intDay, 6)
            ElseIf btnDay_Image.Name.ToLower = "cmdday7_image" Then
                objShelfLife_Day_Image = New Shelf_Life_Day_Image(intDay, 7)
            ElseIf btnDay_Image.Name.ToLower = "cmdday8_image" Then
                objShelfLife_Day_Image = New Shelf_Life_Day_Image(intDay, 8)
            ElseIf btnDay_Image.Name.ToLower = "cmdday9_image" Then
                objShelfLife_Day_Image = New Shelf_Life_Day_Image(intDay, 9)
            ElseIf btnDay_Image.Name.ToLower = "cmdday10_image" Then
                objShelfLife_Day_Image = New Shelf_Life_Day_Image(intDay, 10)
            ElseIf btnDay_Image.Name.ToLower = "cmdday11_image" Then
                objShelfLife_Day_Image = New Shelf_Life_Day_Image(intDay, 11)
            ElseIf btnDay_Image.Name.ToLower = "cmdday12_image" Then
                objShelfLife_Day_Image = New Shelf_Life_Day_Image(intDay, 12)
            ElseIf btnDay_Image.Name.ToLower = "cmdday13_image" Then
                objShelfLife_Day_Image = New Shelf_Life_Day_Image(intDay, 13)
            ElseIf btnDay_Image.Name.ToLower = "cmdday14_image" Then
                objShelfLife_Day_Image = New Shelf_Life_Day_Image(intDay, 14)
            Else
                Exit Sub
            End If

            ' An image already held for this day replaces the new empty one, so unsaved edits are
            ' shown and updated.
            If lstDayImages.ContainsKey(objShelfLife_Day_Image.Day) Then
                objShelfLife_Day_Image = lstDayImages(objShelfLife_Day_Image.Day)
            End If

            Dim imgPhoto As Image
            Dim arrBinData() As Byte = objShelfLife_Day_Image.BinaryData
            ' Null or empty binary data both mean no photo.
            If arrBinData IsNot Nothing Then
                If arrBinData.Length = 0 Then
                    imgPhoto = Nothing
                Else
                    ' The stream is left open because GDI+ needs the source stream for as long as
                    ' the decoded image is in use; disposing it here can break later drawing or
                    ' saving.
                    Dim memImage As New System.IO.MemoryStream(arrBinData)
                    imgPhoto = Image.FromStream(memImage)
                End If
            Else
                imgPhoto = Nothing
            End If

            ' This ShowDialog belongs to the image form and takes the user, the photo and the edit
            ' flag. ImageChanged and the form's picture box are read only after it returns.
            frmDay_Image.ShowDialog(CurrentUser, imgPhoto, booNew_Status)
            If frmDay_Image.ImageChanged Then
                imgPhoto = frmDay_Image.imgPhoto.Image
                ' Only a non-null image is stored. It is re-encoded as JPEG, then replaces or adds
                ' the entry for that day.
                If imgPhoto IsNot Nothing Then
                    Dim mic As New System.IO.MemoryStream()
                    ' JPEG is a lossy format, so each change saved through here re-compresses the
                    ' photo.
                    imgPhoto.Save(mic, Imaging.ImageFormat.Jpeg)
                    ' ToArray copies the stream's contents, so the byte array stays valid on its
                    ' own.
                    objShelfLife_Day_Image.BinaryData = mic.ToArray
                    '
                    If lstDayImages.ContainsKey(objShelfLife_Day_Image.Day) Then
                        ' lstDayImages is keyed by day number, so each day holds at most one photo
                        ' and a later one replaces the earlier. Add is reached only for a day with
                        ' no entry yet.
                        lstDayImages(objShelfLife_Day_Image.Day) = objShelfLife_Day_Image

                    Else
                        lstDayImages.Add(objShelfLife_Day_Image.Day, objShelfLife_Day_Image)
                    End If
                    '
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Shelf_Life.frmShelf_Life_Check.cmdDay1_Image_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Clears the signature box that the button's Tag names. The target is found by name at run
    ''' time, not through a direct reference.
    ''' </summary>
    Private Sub cmdClearSignature_Click(sender As Object, e As EventArgs) Handles cmdClearSignature.Click
        Try
            Dim btnSender As Control = CType(sender, Control)
            ' The button's Tag holds the name of the target PictureBox, searched through all child
            ' controls. If no control matches, indexing the empty result throws.
            Dim pbSignature As PictureBox = CType(Me.Controls.Find(btnSender.Tag.ToString, True)(0), PictureBox)
            ' A box with no image has nothing to clear or repaint.
            If pbSignature.Image IsNot Nothing Then
                ' A disabled signature box is refreshed but not cleared.
                If pbSignature.Enabled Then
                    ' The box takes whatever Images.ClearImage returns as its new image.
                    pbSignature.Image = Images.ClearImage(pbSignature.Image)
                End If
                ' Refresh repaints at once so the change shows without waiting for the next paint.
                pbSignature.Refresh()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Shelf_Life.frmShelf_Life_Check.cmdClearSignature_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the start weights dialog. For a check with no record, the samples entered are held in
    ''' StartWeights for cmdSave_Click to save later. For an active check, the start total, average
    ''' and sample count are read back from the store, and the shown start average, the sample
    ''' count, the moisture loss and the end-of-best-before figure are refreshed.
    ''' </summary>
    Private Sub cmdWeights_DoubleClick(sender As Object, e As EventArgs) Handles cmdWeights.Click
        Try
            ' Once start weights are held for this screen they cannot be entered again, and the
            ' dialog is not opened.
            If StartWeights IsNot Nothing Then
                MessageBox.Show(My.Resources.Strings.Weight_No_Alter_Header_Record_Save_Body, My.Resources.Strings.Weight_No_Alter_Header_Record_Save_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            Dim frmWeights As New frmShelf_Life_Weights
            ' Both sample types are looked up by their control data codes on each click. The start
            ' and end averages are both needed because moisture loss compares them.
            Dim guiStartID As Guid = (New DalviTra.Control_Data("Shelf_Life_Samples_Type", "START")).ID
            Dim guiEndID As Guid = (New DalviTra.Control_Data("Shelf_Life_Samples_Type", "END")).ID
            ' The dialog receives the header, which may be Nothing, and the ID of the sample type
            ' it records.
            frmWeights.ShowDialog(CurrentUser, objShelf_Life, guiStartID)

            ' With no header record, samples are only kept in StartWeights and no figures are
            ' calculated. An empty or missing list leaves StartWeights unset.
            If objShelf_Life Is Nothing Then
                If frmWeights.SampleList IsNot Nothing AndAlso frmWeights.SampleList.Count > 0 Then
                    StartWeights = frmWeights.SampleList
                End If
            Else
                ' Figures are recalculated from stored samples only for an active header record.
                If objShelf_Life.Active Then
                    ' These figures come back from DalviTra for this header, not from the dialog's
                    ' in-memory list.
                    Dim decTotalValue As Decimal = DalviTra.Shelf_Life_Samples.GetTotalWeightByHeader(objShelf_Life.ID, guiStartID)
                    Dim decAverageValue As Decimal = DalviTra.Shelf_Life_Samples.GetAverageValueByHeader(objShelf_Life.ID, guiStartID)
                    Dim decEndValue As Decimal = DalviTra.Shelf_Life_Samples.GetAverageValueByHeader(objShelf_Life.ID, guiEndID)
                    ' End total is the start total minus the entered weight loss, spread over the
                    ' start sample count.
                    Dim decEndAverage As Decimal = decTotalValue - numResults_WeightLossEndOfBB.Value
                    Dim intSampleQuantity As Integer = 1
                    Dim dtbSamples As DataTable = DalviTra.Shelf_Life_Samples.List(objShelf_Life.ID, guiStartID)
                    If dtbSamples IsNot Nothing AndAlso dtbSamples.Rows.Count > 0 Then
                        intSampleQuantity = dtbSamples.Rows.Count
                    End If
                    ' With 4 start samples totalling 800 and 20 entered as weight loss, the
                    ' per-sample end figure is (800 - 20) / 4 = 195.
                    Dim decEndAveragePerSample As Decimal = decEndAverage / intSampleQuantity

                    ' The start average is shown to two decimals. Save later reads this label back
                    ' through WeightOf.
                    lblWeights.Text = decAverageValue.ToString("N2")
                    ' Setting the sample count replaces any number typed in, and NumericUpDown
                    ' throws if the count is above the control's Maximum.
                    numCheck_QuantitySamples.Value = intSampleQuantity

                    ' Moisture loss is 100 minus end average over start average times 100, so 200
                    ' and 180 give 10. An average of zero or below, or an end figure above the
                    ' start, gives 0.
                    If decAverageValue > 0 AndAlso decAverageValue >= decEndValue AndAlso decAverageValue >= decEndAveragePerSample Then
                        numResults_MoistureLoss.Value = (100 - ((decEndValue / decAverageValue) * 100))
                    Else
                        numResults_MoistureLoss.Value = 0
                    End If
                    '
                    numResults_WeightLossEndOfBB_ValueChanged(sender, e)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Shelf_Life.frmShelf_Life_Check.cmdWeights_DoubleClick", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors the start weights handler for end samples. With no record, they wait in EndWeights
    ''' for save. For an active check, the moisture loss and the shown end average are worked out
    ''' again from the stored start and end averages.
    ''' </summary>
    Private Sub cmdEnd_Weights_DoubleClick(sender As Object, e As EventArgs) Handles cmdEnd_Weights.Click
        Try
            ' End weights follow the same rule: once held, the dialog is not reopened.
            If EndWeights IsNot Nothing Then
                MessageBox.Show(My.Resources.Strings.Weight_No_Alter_Header_Record_Save_Body, My.Resources.Strings.Weight_No_Alter_Header_Record_Save_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            Dim frmWeights As New frmShelf_Life_Weights
            Dim guiStartID As Guid = (New DalviTra.Control_Data("Shelf_Life_Samples_Type", "START")).ID
            Dim guiEndID As Guid = (New DalviTra.Control_Data("Shelf_Life_Samples_Type", "END")).ID
            ' The same weights dialog is opened with the end sample type, so it records end
            ' samples for this header.
            frmWeights.ShowDialog(CurrentUser, objShelf_Life, guiEndID)

            If objShelf_Life Is Nothing Then
                If frmWeights.SampleList IsNot Nothing AndAlso frmWeights.SampleList.Count > 0 Then
                    EndWeights = frmWeights.SampleList
                End If
            Else
                If objShelf_Life.Active Then
                    Dim decTotalStartValue As Decimal = DalviTra.Shelf_Life_Samples.GetTotalWeightByHeader(objShelf_Life.ID, guiStartID)
                    Dim decAverageStartValue As Decimal = DalviTra.Shelf_Life_Samples.GetAverageValueByHeader(objShelf_Life.ID, guiStartID)
                    Dim decAverageEndValue As Decimal = DalviTra.Shelf_Life_Samples.GetAverageValueByHeader(objShelf_Life.ID, guiEndID)
                    ' The calculation uses the averages only, so 200 start and 180 end give 10.
                    ' The same guards as for start weights force 0.
                    If decAverageStartValue > 0 AndAlso decAverageStartValue >= decAverageEndValue Then
                        numResults_MoistureLoss.Value = (100 - ((decAverageEndValue / decAverageStartValue) * 100))
                    Else
                        numResults_MoistureLoss.Value = 0
                    End If
                    '
                    lblEnd_Weights.Text = decAverageEndValue.ToString("N2")
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Shelf_Life.frmShelf_Life_Check.cmdEnd_Weights_DoubleClick", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' This handler serves both end-of-BB inputs and is also called directly after the start
    ''' weights are recalculated.
    ''' </summary>
    Private Sub numResults_WeightLossEndOfBB_ValueChanged(sender As Object, e As EventArgs) Handles numResults_WeightLossEndOfBB.ValueChanged, numResults_WeightEndOfBB.ValueChanged
        Try
            'just calculate the Formula here
            If objShelf_Life IsNot Nothing AndAlso objShelf_Life.Active Then
                ' The figure is worked out only for an active check that has a record, because it
                ' needs start samples stored against the header. Otherwise the control keeps its
                ' value.
                Dim guiStartID As Guid = (New DalviTra.Control_Data("Shelf_Life_Samples_Type", "START")).ID
                Dim guiEndID As Guid = (New DalviTra.Control_Data("Shelf_Life_Samples_Type", "END")).ID
                Dim decTotalValue As Decimal = DalviTra.Shelf_Life_Samples.GetTotalWeightByHeader(objShelf_Life.ID, guiStartID)
                Dim decAverageValue As Decimal = DalviTra.Shelf_Life_Samples.GetAverageValueByHeader(objShelf_Life.ID, guiStartID)
                ' The entered weight left is subtracted from the start total here, and only the
                ' weight-left branch below uses the result.
                Dim decEndAverage As Decimal = decTotalValue - numResults_WeightEndOfBB.Value
                ' The sample count defaults to 1 so the per-sample division never divides by zero
                ' when no start samples are listed.
                Dim intSampleQuantity As Integer = 1
                Dim dtbSamples As DataTable = DalviTra.Shelf_Life_Samples.List(objShelf_Life.ID, guiStartID)
                If dtbSamples IsNot Nothing AndAlso dtbSamples.Rows.Count > 0 Then
                    intSampleQuantity = dtbSamples.Rows.Count
                End If
                Dim decEndAveragePerSample As Decimal = decEndAverage / intSampleQuantity

                ' A zero start total would divide by zero, so the result is forced to 0.
                If decTotalValue > 0 Then
                    ' In weight-left mode the result is minus the share of the start total that
                    ' was lost. A total of 800, a weight left of 610 and 4 samples give an end
                    ' figure of 190, then -(((800 - 760) / 800) * 100) = -5.
                    Dim decCalValue As Decimal = 0
                    ' In loss mode, the percentage is the per-sample loss times the sample count
                    ' over the start total. For example, 5 per sample, 4 samples and a total of
                    ' 800 give 2.5.
                    If ShelfLifeEndOfBB_ByLoss Then 'back calculate to % moisture loss
                        'calculate % loss
                        decCalValue = ((numResults_WeightLossEndOfBB.Value * intSampleQuantity) / decTotalValue) * 100
                    Else
                        'calculate % moisture
                        decCalValue = -(((decTotalValue - (decEndAverage * intSampleQuantity)) / decTotalValue) * 100)
                    End If
                    ' Values outside the control's range are replaced by 0, because setting
                    ' NumericUpDown.Value out of range throws.
                    If decCalValue >= numResults_MoistureLossEndOfBB.Minimum AndAlso decCalValue <= numResults_MoistureLossEndOfBB.Maximum Then
                        numResults_MoistureLossEndOfBB.Value = decCalValue
                    Else
                        numResults_MoistureLossEndOfBB.Value = 0
                    End If
                Else
                    numResults_MoistureLossEndOfBB.Value = 0
                End If
                ' The sample count control is set to the number of stored start samples each time,
                ' or 1 when none are listed.
                numCheck_QuantitySamples.Value = intSampleQuantity
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Shelf_Life.frmShelf_Life_Check.numResults_WeightLossEndOfBB_ValueChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

#End Region

#Region "Load and Save"

    ''' <summary>
    ''' Builds the form for one pallet or production order. It fills the lists, applies the day-0
    ''' and end-of-best-before settings, fills the source panel, then loads or starts the check. The
    ''' derived figures and the forecast are worked out last, once every control holds its value.
    ''' </summary>
    Private Sub frmShelf_Life_Check_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' The wait cursor is put back in Finally, so it resets even when loading fails.
            Me.Cursor = Cursors.WaitCursor
            ' The photo store must exist before any photo button is clicked or save loops over it,
            ' so it is created first.
            lstDayImages = New Dictionary(Of Integer, Shelf_Life_Day_Image)

            ' The pick lists start with nothing chosen.
            FillList(cboPalletVariety, DalviTra.Variety.List(True), "Name")
            FillList(cboSupplier, DalviTra.Supplier.List(True, True), "Name")
            FillList(cboField, DalviTra.Field.List(True), "Name")
            FillList(cboCustomer, DalviTra.Customer.List(True), "Name")
            ' Failure comments come from control data and show their Display column. The selected
            ' value is the row's ID, which save keeps as FailureComment_Control_Data_Code.
            FillList(cboFailureComment, DalviTra.Control_Data.List("Shelf_Life_Failure_Comment"), "Display")

            ' With QA_ShelfLifeDay0 the first day is day 0, as on the printed check.
            If DalviTra.Settings.Setting("QA_ShelfLifeDay0", False).ToUpper = "TRUE" Then
                ' All fourteen photo buttons are relabelled, but only days 1 to 7 have the lbl02_
                ' and lblC02_ labels. Day 1 gets the Day0 resource text, which
                ' HighlightForcastFailDay later compares against lbl02_Day1.
                For intDay As Integer = 1 To 14
                    ' Resources Day0 to Day13 are looked up by name, so day n shows the text of
                    ' resource Day(n-1). Button 5, for example, shows Day4's text.
                    Dim strDay As String = My.Resources.Strings.ResourceManager.GetString(String.Format("Day{0}", intDay - 1))
                    ' Find searches nested containers too. Indexing its first match throws if no
                    ' control has that name.
                    Me.Controls.Find(String.Format("cmdDay{0}_Image", intDay), True)(0).Text = strDay
                    If intDay <= 7 Then
                        Me.Controls.Find(String.Format("lbl02_Day{0}", intDay), True)(0).Text = strDay
                        Me.Controls.Find(String.Format("lblC02_Day{0}", intDay), True)(0).Text = strDay
                    End If
                Next
            End If

            ' The end of best before is entered either as the weight lost or as the weight left.
            ShelfLifeEndOfBB_ByLoss = DalviTra.Settings.Setting("QA_ShelfLifeEndOfBB_ByLoss", False).ToUpper = "TRUE"
            ' Only the input for the chosen mode is shown. Save stores only that input, and the
            ' end-of-best-before handler picks its formula from the same flag.
            numResults_WeightLossEndOfBB.Visible = ShelfLifeEndOfBB_ByLoss
            numResults_WeightEndOfBB.Visible = Not ShelfLifeEndOfBB_ByLoss
            lblWeightLossEndOfBB.Text = If(ShelfLifeEndOfBB_ByLoss, My.Resources.Strings.WeightLossEndOfBestBefore, My.Resources.Strings.WeightEndOfBestBefore)

            ' A pallet takes precedence over a production order when both are set. The group title
            ' says produced or purchased according to whether the pallet has a production ID.
            If objPallet IsNot Nothing Then
                grpPalletOrProductionOrder.Text = If(objPallet.Production <> Guid.Empty, My.Resources.Strings.ProducedPallet, My.Resources.Strings.PurchasedPallet)
                lblPalletNumber.Text = objPallet.Number.ToString
                lblPalletProduct.Text = New DalviTra.Product(objPallet.Product).Name
                lblPalletQuantity.Text = objPallet.CurrentQuantity.ToString("N0")
                lblPalletStatus.Text = New DalviTra.Status(objPallet.Status).Display
                If objPallet.Variety <> Guid.Empty Then cboPalletVariety.SelectedValue = objPallet.Variety
                If objPallet.HarvestDate.HasValue Then dtpHarvestDate.Value = objPallet.HarvestDate.Value
            ElseIf ProductionOrder IsNot Nothing Then
                grpPalletOrProductionOrder.Text = My.Resources.Strings.ProductionOrder
                Label1.Text = My.Resources.Strings.ProductionOrderNo
                lblPalletNumber.Text = ProductionOrder.Number.ToString
                lblPalletProduct.Text = New DalviTra.Product(ProductionOrder.Product).Name
                ' For a production order, the quantity shown is the order's required quantity.
                lblPalletQuantity.Text = ProductionOrder.RequiredQty.ToString("N0")
                lblPalletStatus.Text = New DalviTra.Status(ProductionOrder.Status).Display
                If ProductionOrder.Variety <> Guid.Empty Then cboPalletVariety.SelectedValue = ProductionOrder.Variety
                ' Only the production order path preselects a customer. For a pallet, cboCustomer
                ' stays empty unless ShowCheck sets it.
                If ProductionOrder.Customer <> Guid.Empty Then cboCustomer.SelectedValue = ProductionOrder.Customer
            End If

            ' A new check runs from today to today plus 14, one day for each score box. The
            ' signature box gets a blank bitmap the size of the control, so drawing has an image
            ' to paint on.
            If objShelf_Life Is Nothing Then
                lblCheck_Number.Text = My.Resources.Strings.NewShelfLifeCheck
                lblCheck_LoggedBy.Text = CurrentUser.Name
                ' The start date is set first. Its handler raises the other two pickers' minimums
                ' to today before their values are assigned.
                dtpCheck_StartDate.Value = Now.Date
                dtpCheck_CheckUntil.Value = Now.Date.AddDays(14)
                dtpCheck_DisplayUntil.Value = Now.Date
                imgSignature.Image = New Bitmap(imgSignature.Width, imgSignature.Height)
            Else
                ' An existing check fills every control, and the handlers of the changed controls
                ' run as each value is set.
                ShowCheck()
            End If
            gbPerfotect.Enabled = chkCheck_Perfotec.Checked
            ' The score handler runs once with the form as sender, which refreshes the totals and
            ' the fail label without recolouring. The forecast highlight then uses the
            ' pre-shelf-life days just loaded.
            numDays_1_ValueChanged(Me, EventArgs.Empty)
            HighlightForcastFailDay()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Shelf_Life.frmShelf_Life_Check.frmShelf_Life_Check_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub

    ''' <summary>
    ''' Binds a combo box to a table through its ID column. Setting DataSource selects the first
    ''' row, so SelectedIndex is cleared afterwards and the list starts with nothing chosen.
    ''' </summary>
    Private Sub FillList(ByVal cboList As ComboBox, ByVal dtList As DataTable, ByVal DisplayMember As String)
        cboList.DisplayMember = DisplayMember
        cboList.ValueMember = "ID"
        cboList.DataSource = dtList
        cboList.SelectedIndex = -1
    End Sub

    ''' <summary> Puts the check being worked on into the controls. </summary>
    Private Sub ShowCheck()
        ' objShelf_Life must already be set, and form load calls this only in that case.
        Dim objCheck As PritaRia.Shelf_Life = objShelf_Life
        lblCheck_Number.Text = objCheck.Number.ToString
        ' Logged-by shows the name of the user stored on the check, not the current user.
        lblCheck_LoggedBy.Text = New DalviTra.User(objCheck.LoggedBy).Name
        ' Setting Active raises chkCheck_Active_CheckedChanged, which blanks the signature when
        ' the box is checked. The stored signature is put back near the end of this method.
        chkCheck_Active.Checked = objCheck.Active
        ' The start date is set before the two later dates, so its handler has already raised
        ' their minimums. A stored later date before the start date would throw, and the load
        ' handler would show the error.
        dtpCheck_StartDate.Value = objCheck.StartDate
        dtpCheck_CheckUntil.Value = objCheck.PerformChecksUntil
        dtpCheck_DisplayUntil.Value = objCheck.DisplayUntilDate
        numDisplayUntilDate_JulianCode.Value = objCheck.DisplayUntilDate_JulianCode
        numCheck_QuantitySamples.Value = objCheck.QtyOfSamplesTaken
        numCheck_PackedWeight.Value = objCheck.PackedWeight
        ' Setting this raises numCheck_PreShelfLifeDays_ValueChanged before the day scores are
        ' loaded. Form load works the totals out again at its end.
        numCheck_PreShelfLifeDays.Value = objCheck.PreShelfLifeDays
        chkCheck_Chilled.Checked = objCheck.Chilled
        numCheck_ColdStorageTemp.Value = objCheck.ColdStorageTemp
        numCheck_AmbientTemp.Value = objCheck.AmbientStorageTemp
        chkCheck_Perfotec.Checked = objCheck.Perfotec
        ' A variety stored on the check replaces one preselected from the pallet or order.
        SetIfGiven(cboPalletVariety, objCheck.Variety)
        SetIfGiven(cboSupplier, objCheck.Supplier)
        SetIfGiven(cboField, objCheck.Field)
        SetIfGiven(cboCustomer, objCheck.Customer)
        SetIfGiven(cboFailureComment, objCheck.FailureComment_Control_Data_Code)
        If objCheck.HarvestDate.HasValue Then dtpHarvestDate.Value = objCheck.HarvestDate.Value
        ' The stored scores are gathered in day order, so the loop can write day n into numDays_n
        ' from index n-1.
        Dim arrDays() As Integer = {objCheck.Day1, objCheck.Day2, objCheck.Day3, objCheck.Day4, objCheck.Day5, objCheck.Day6, objCheck.Day7,
                                    objCheck.Day8, objCheck.Day9, objCheck.Day10, objCheck.Day11, objCheck.Day12, objCheck.Day13, objCheck.Day14}
        For intDay As Integer = 1 To 14
            ' Each assignment that changes a value raises the shared score handler, which
            ' recolours that box and recomputes the totals.
            CType(Me.Controls.Find(String.Format("numDays_{0}", intDay), True)(0), NumericUpDown).Value = arrDays(intDay - 1)
        Next
        ' The seven O2 and seven CO2 readings map onto the day n gas reading boxes the same way.
        Dim arrO2() As Decimal = {objCheck.PerfotecDay1_O2, objCheck.PerfotecDay2_O2, objCheck.PerfotecDay3_O2, objCheck.PerfotecDay4_O2, objCheck.PerfotecDay5_O2, objCheck.PerfotecDay6_O2, objCheck.PerfotecDay7_O2}
        Dim arrCO2() As Decimal = {objCheck.PerfotecDay1_CO2, objCheck.PerfotecDay2_CO2, objCheck.PerfotecDay3_CO2, objCheck.PerfotecDay4_CO2, objCheck.PerfotecDay5_CO2, objCheck.PerfotecDay6_CO2, objCheck.PerfotecDay7_CO2}
        For intDay As Integer = 1 To 7
            CType(Me.Controls.Find(String.Format("numPerfotecDays_{0}_O2", intDay), True)(0), NumericUpDown).Value = arrO2(intDay - 1)
            CType(Me.Controls.Find(String.Format("numPerfotecDays_{0}_CO2", intDay), True)(0), NumericUpDown).Value = arrCO2(intDay - 1)
        Next
        ' A zero weight leaves the label's existing text unchanged. WeightOf returns 0 for text
        ' that is not numeric.
        If objCheck.Weight <> 0 Then lblWeights.Text = objCheck.Weight.ToString("N2")
        If objCheck.EndWeight <> 0 Then lblEnd_Weights.Text = objCheck.EndWeight.ToString("N2")
        numResults_MoistureLoss.Value = objCheck.MoistureLoss
        numResults_Brix.Value = objCheck.Brix
        txtResults_TextureQuality.Text = objCheck.Texture
        txtResults_EatingQuality.Text = objCheck.EatingQuality
        txtResults_Comments.Text = objCheck.Comments
        txtResults_Defects.Text = objCheck.Defects
        chkResults_ActionTaken.Checked = objCheck.ActionsTaken
        ' Checks saved before these fields existed show that they hold nothing.
        If objCheck.DateOfAction = Nothing Then
            lblBeforeDateOfAction.Visible = True
        Else
            dtpResults_DateOfAction.Value = objCheck.DateOfAction
        End If
        ' Both end-of-best-before values are loaded, but the no-value label shows only when the
        ' value for the current mode is missing.
        If objCheck.WeightLossEndOfBB.HasValue Then
            numResults_WeightLossEndOfBB.Value = objCheck.WeightLossEndOfBB.Value
        ElseIf ShelfLifeEndOfBB_ByLoss Then
            lblNoWeightLossEndOfBB.Visible = True
        End If
        If objCheck.WeightEndOffBB.HasValue Then
            numResults_WeightEndOfBB.Value = objCheck.WeightEndOffBB.Value
        ElseIf Not ShelfLifeEndOfBB_ByLoss Then
            lblNoWeightLossEndOfBB.Visible = True
        End If
        numResults_MoistureLossEndOfBB.Value = objCheck.MoistureLossEndOfBB
        ' The stored bytes become a Bitmap that is also the drawing surface, and booSigned is set
        ' so a later save keeps the signature.
        If objCheck.Signature IsNot Nothing AndAlso objCheck.Signature.Length > 0 Then
            imgSignature.Image = New Bitmap(New System.IO.MemoryStream(objCheck.Signature))
            booSigned = True
        Else
            ' A check without a signature gets a blank surface the size of the box.
            imgSignature.Image = New Bitmap(imgSignature.Width, imgSignature.Height)
        End If
        ' A completed (locked down) check can be looked at but no longer saved.
        If Not objCheck.Active Then
            cmdSave.Enabled = False
            imgSignature.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Guid.Empty means no choice was stored, so the combo keeps what it had: nothing after
    ''' FillList, or an earlier preselection.
    ''' </summary>
    Private Sub SetIfGiven(ByVal cboList As ComboBox, ByVal ID As Guid)
        If ID <> Guid.Empty Then cboList.SelectedValue = ID
    End Sub

    ''' <summary> Average of the samples taken before the check had a record, else the average shown (0 for "(New)"). </summary>
    Private Function WeightOf(ByVal lblWeight As Label, ByVal Samples As List(Of DalviTra.Shelf_Life_Samples)) As Decimal
        ' Samples held in memory take precedence over the label. Weights entered before the check
        ' had a record count, even though the label was never updated for them.
        If Samples IsNot Nothing AndAlso Samples.Count > 0 Then Return Samples.Average(Function(s) s.Weight)
        If IsNumeric(lblWeight.Text) Then Return CDec(lblWeight.Text)
        Return 0
    End Function

    ''' <summary>
    ''' Validates in a fixed order and stops at the first failure with a message: role, variety,
    ''' mandatory header fields, at least one score, failure comment, then signature and lock-down
    ''' confirmation. Only after that does it create the check if needed, copy every control into it
    ''' and save it. It then saves the held weights and photos under the check's ID and closes the
    ''' dialog with OK.
    ''' </summary>
    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Try
            ' Or evaluates both role checks. The user needs either the Admin role or the QA role.
            If Not (CurrentUser.IsInRole("Admin") Or CurrentUser.IsInRole("QA")) Then
                MessageBox.Show(String.Format(My.Resources.Strings.NotInRole_Body, "Admin, QA"), My.Resources.Strings.NotInRole_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            ' Variety is always required, because save converts its SelectedValue straight to a
            ' Guid.
            If cboPalletVariety.SelectedIndex = -1 Then
                MessageBox.Show(My.Resources.Strings.No_Variety, My.Resources.Strings.Mandatory_Field_Missing_Header_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            ' The header fields the required headers screen marks as mandatory must hold a value.
            ' (The "Comments" caption stands over txtResults_Defects, "Actions Taken" over
            ' txtResults_Comments.)
            Dim dicFields As New Dictionary(Of String, Control) From {
                {My.Resources.Strings.Mandatory_Field_Actions_Taken, txtResults_Comments},
                {My.Resources.Strings.Mandatory_Field_Ambient_Temp, numCheck_AmbientTemp},
                {My.Resources.Strings.Mandatory_Field_Brix, numResults_Brix},
                {My.Resources.Strings.Mandatory_Field_Cold_Store_Temp, numCheck_ColdStorageTemp},
                {My.Resources.Strings.Mandatory_Field_Comments, txtResults_Defects},
                {My.Resources.Strings.Mandatory_Field_Eating_Quality, txtResults_EatingQuality},
                {My.Resources.Strings.Mandatory_Field_End_Weight, lblEnd_Weights},
                {My.Resources.Strings.Mandatory_Field_Julian_Date, numDisplayUntilDate_JulianCode},
                {My.Resources.Strings.Mandatory_Field_Packed_Weight, numCheck_PackedWeight},
                {My.Resources.Strings.Mandatory_Field_Pre_Shelf_Life_Days, numCheck_PreShelfLifeDays},
                {My.Resources.Strings.Mandatory_Field_Quantity_Of_Samples, numCheck_QuantitySamples},
                {My.Resources.Strings.Mandatory_Field_Texture_Quality, txtResults_TextureQuality},
                {My.Resources.Strings.Mandatory_Field_Weight, lblWeights},
                {My.Resources.Strings.Mandatory_Field_Weight_Loss_End_BB, If(ShelfLifeEndOfBB_ByLoss, CType(numResults_WeightLossEndOfBB, Control), numResults_WeightEndOfBB)}}
            Dim booMissing As Boolean = False
            ' Each row names a header and carries a Mandatory flag. Headers not in the dictionary
            ' are skipped.
            For Each drHeader As DataRow In DalviTra.Shelf_Life_Required_Headers.List.Rows
                If dicFields.ContainsKey(drHeader("Header").ToString) Then
                    Dim ctlField As Control = dicFields(drHeader("Header").ToString)
                    Dim booEmpty As Boolean
                    If TypeOf ctlField Is NumericUpDown Then
                        ' A numeric box counts as empty when it holds 0.
                        booEmpty = CType(ctlField, NumericUpDown).Value = 0
                    ElseIf ctlField Is lblWeights Then
                        ' The start and end weights count as given when the held samples or the
                        ' label give a non-zero average.
                        booEmpty = WeightOf(lblWeights, StartWeights) = 0
                    ElseIf ctlField Is lblEnd_Weights Then
                        booEmpty = WeightOf(lblEnd_Weights, EndWeights) = 0
                    Else
                        booEmpty = ctlField.Text.Trim = String.Empty
                    End If
                    ' Missing mandatory fields turn misty rose. Every other matched field is
                    ' reset, labels to transparent and inputs to the window colour, so highlights
                    ' from an earlier attempt clear.
                    If CBool(drHeader("Mandatory")) AndAlso booEmpty Then
                        ctlField.BackColor = Color.MistyRose
                        booMissing = True
                    ElseIf TypeOf ctlField Is Label Then
                        ctlField.BackColor = Color.Transparent
                    Else
                        ctlField.BackColor = SystemColors.Window
                    End If
                End If
            Next
            ' Every field is checked before this message, so all missing ones are highlighted at
            ' once.
            If booMissing Then
                MessageBox.Show(My.Resources.Strings.Mandatory_Field_Missing_Header_Message, My.Resources.Strings.Mandatory_Field_Missing_Header_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            ' At least one day must be scored.
            Dim arrDays(13) As Integer
            For intDay As Integer = 1 To 14
                ' Scores are read back by control name into a zero-based array, day n at index
                ' n-1, and reused below for Day1 to Day14.
                arrDays(intDay - 1) = CInt(CType(Me.Controls.Find(String.Format("numDays_{0}", intDay), True)(0), NumericUpDown).Value)
            Next
            If arrDays.Max = 0 Then
                MessageBox.Show(My.Resources.Strings.Mandatory_Field_Missing_Footer_Message, My.Resources.Strings.Mandatory_Field_Missing_Header_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            ' The score handler is called for its return value, the first day scored 3. The call
            ' also refreshes the days and total labels that save reads further down.
            Dim intDayFailed As Integer = numDays_1_ValueChanged(Me, EventArgs.Empty)
            ' A failing day needs a failure comment chosen from the list.
            If intDayFailed > 0 AndAlso cboFailureComment.SelectedIndex = -1 Then
                MessageBox.Show(My.Resources.Strings.Shelf_Life_Failure_Comment_Missing_Body, My.Resources.Strings.Shelf_Life_Failure_Comment_Missing_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            ' Completing the check needs a signature and locks it down.
            If Not chkCheck_Active.Checked Then
                ' An unchecked Active box means the user is completing the check.
                If Not booSigned Then
                    MessageBox.Show(My.Resources.Strings.NoSignature, My.Resources.Strings.NoSignature_Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
                ' Any answer but Yes cancels, leaving the check unsaved and the form open.
                If MessageBox.Show(My.Resources.Strings.LockDown, My.Resources.Strings.LockDown_Title, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then
                    Exit Sub
                End If
            End If

            ' A new check is built from the pallet if there is one, otherwise from the production
            ' order, the same order of precedence form load uses.
            If objShelf_Life Is Nothing Then
                If objPallet IsNot Nothing Then
                    objShelf_Life = New DalviTra.Shelf_Life(objPallet)
                Else
                    objShelf_Life = New DalviTra.Shelf_Life(ProductionOrder)
                End If
                ' The pallet or production order already has a check.
                If objShelf_Life.ID <> Guid.Empty Then
                    ' The field is cleared again so the form stays in new-check mode.
                    objShelf_Life = Nothing
                    MessageBox.Show(My.Resources.Strings.ShelfLifeCheckExists, My.Resources.Strings.ShelfLifeCheckExists_Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
            End If

            ' objShelf_Life is a reference type, so objCheck refers to the same object. The values
            ' written through objCheck are what Save stores.
            Dim objCheck As PritaRia.Shelf_Life = objShelf_Life
            objCheck.Active = chkCheck_Active.Checked
            ' Dates are stored without their time part.
            objCheck.StartDate = dtpCheck_StartDate.Value.Date
            objCheck.PerformChecksUntil = dtpCheck_CheckUntil.Value.Date
            objCheck.DisplayUntilDate = dtpCheck_DisplayUntil.Value.Date
            ' CInt rounds the numeric box values to whole numbers.
            objCheck.DisplayUntilDate_JulianCode = CInt(numDisplayUntilDate_JulianCode.Value)
            objCheck.QtyOfSamplesTaken = CInt(numCheck_QuantitySamples.Value)
            objCheck.Weight = WeightOf(lblWeights, StartWeights)
            objCheck.PackedWeight = numCheck_PackedWeight.Value
            objCheck.PreShelfLifeDays = CInt(numCheck_PreShelfLifeDays.Value)
            objCheck.Chilled = chkCheck_Chilled.Checked
            objCheck.ColdStorageTemp = numCheck_ColdStorageTemp.Value
            objCheck.AmbientStorageTemp = numCheck_AmbientTemp.Value
            objCheck.Perfotec = chkCheck_Perfotec.Checked
            ' The earlier check ensures a variety is chosen, so its value converts with no
            ' fallback. The other three lists store Guid.Empty when nothing is chosen.
            objCheck.Variety = CType(cboPalletVariety.SelectedValue, Guid)
            objCheck.Supplier = If(cboSupplier.SelectedIndex = -1, Guid.Empty, CType(cboSupplier.SelectedValue, Guid))
            objCheck.Field = If(cboField.SelectedIndex = -1, Guid.Empty, CType(cboField.SelectedValue, Guid))
            objCheck.Customer = If(cboCustomer.SelectedIndex = -1, Guid.Empty, CType(cboCustomer.SelectedValue, Guid))
            ' The harvest date is always written from the picker, so a check loaded without one
            ' stores whatever the picker holds.
            objCheck.HarvestDate = dtpHarvestDate.Value.Date
            objCheck.Day1 = arrDays(0) : objCheck.Day2 = arrDays(1) : objCheck.Day3 = arrDays(2) : objCheck.Day4 = arrDays(3)
            objCheck.Day5 = arrDays(4) : objCheck.Day6 = arrDays(5) : objCheck.Day7 = arrDays(6) : objCheck.Day8 = arrDays(7)
            objCheck.Day9 = arrDays(8) : objCheck.Day10 = arrDays(9) : objCheck.Day11 = arrDays(10) : objCheck.Day12 = arrDays(11)
            objCheck.Day13 = arrDays(12) : objCheck.Day14 = arrDays(13)
            objCheck.PerfotecDay1_O2 = numPerfotecDays_1_O2.Value : objCheck.PerfotecDay1_CO2 = numPerfotecDays_1_CO2.Value
            objCheck.PerfotecDay2_O2 = numPerfotecDays_2_O2.Value : objCheck.PerfotecDay2_CO2 = numPerfotecDays_2_CO2.Value
            objCheck.PerfotecDay3_O2 = numPerfotecDays_3_O2.Value : objCheck.PerfotecDay3_CO2 = numPerfotecDays_3_CO2.Value
            objCheck.PerfotecDay4_O2 = numPerfotecDays_4_O2.Value : objCheck.PerfotecDay4_CO2 = numPerfotecDays_4_CO2.Value
            objCheck.PerfotecDay5_O2 = numPerfotecDays_5_O2.Value : objCheck.PerfotecDay5_CO2 = numPerfotecDays_5_CO2.Value
            objCheck.PerfotecDay6_O2 = numPerfotecDays_6_O2.Value : objCheck.PerfotecDay6_CO2 = numPerfotecDays_6_CO2.Value
            objCheck.PerfotecDay7_O2 = numPerfotecDays_7_O2.Value : objCheck.PerfotecDay7_CO2 = numPerfotecDays_7_CO2.Value
            ' Days on shelf life and total life are read back from the labels that the score
            ' handler just refreshed.
            objCheck.DaysOnShelfLife = CInt(lblCheck_DaysOnShelfLife.Text)
            ' The total label goes through CDec first because it is built from a Decimal sum. CInt
            ' then rounds it.
            objCheck.TotalLife = CInt(CDec(lblCheck_TotalDays.Text))
            ' The raw fail day is stored, not the day-0 figure shown on the label.
            objCheck.DayOfShelfLifeFail = intDayFailed
            objCheck.EndWeight = WeightOf(lblEnd_Weights, EndWeights)
            objCheck.MoistureLoss = numResults_MoistureLoss.Value
            objCheck.Brix = numResults_Brix.Value
            objCheck.Texture = txtResults_TextureQuality.Text
            objCheck.EatingQuality = txtResults_EatingQuality.Text
            objCheck.Comments = txtResults_Comments.Text
            objCheck.Defects = txtResults_Defects.Text
            objCheck.ActionsTaken = chkResults_ActionTaken.Checked
            objCheck.DateOfAction = dtpResults_DateOfAction.Value.Date
            ' With no comment chosen, both the text and its control data ID are cleared, so a
            ' passing check drops an earlier comment.
            If cboFailureComment.SelectedIndex = -1 Then
                objCheck.FailureComment = Nothing
                objCheck.FailureComment_Control_Data_Code = Guid.Empty
            Else
                objCheck.FailureComment = cboFailureComment.Text
                objCheck.FailureComment_Control_Data_Code = CType(cboFailureComment.SelectedValue, Guid)
            End If
            ' Only the input for the current mode is written, so the stored value for the other
            ' mode stays as it was.
            If ShelfLifeEndOfBB_ByLoss Then
                objCheck.WeightLossEndOfBB = numResults_WeightLossEndOfBB.Value
            Else
                objCheck.WeightEndOffBB = numResults_WeightEndOfBB.Value
            End If
            objCheck.MoistureLossEndOfBB = numResults_MoistureLossEndOfBB.Value
            ' The signature is saved as PNG, which is lossless unlike the JPEG day photos. It is
            ' saved only when booSigned shows something was drawn or loaded; otherwise any stored
            ' signature is cleared.
            If booSigned AndAlso imgSignature.Image IsNot Nothing Then
                Dim memSignature As New System.IO.MemoryStream()
                imgSignature.Image.Save(memSignature, Imaging.ImageFormat.Png)
                objCheck.Signature = memSignature.ToArray
            Else
                objCheck.Signature = Nothing
            End If

            ' The header is saved first so it has an ID to give the samples and photos below.
            objShelf_Life.Save(CurrentUser)

            ' Weights and photos taken before the check had a record are saved with it now.
            For Each lstSamples As List(Of DalviTra.Shelf_Life_Samples) In {StartWeights, EndWeights}
                If lstSamples IsNot Nothing Then
                    For Each objSample As DalviTra.Shelf_Life_Samples In lstSamples
                        ' Each held sample is stamped with the check's ID before its own save.
                        objSample.ShelfLifeHeader = objCheck.ID
                        objSample.Save()
                    Next
                End If
            Next
            ' Clearing the held lists lets the weight buttons open their dialogs again. Later
            ' clicks then work through the stored samples of the saved check.
            StartWeights = Nothing
            EndWeights = Nothing
            ' Every photo in lstDayImages is saved on every save, including ones saved before.
            For Each objDayImage As Shelf_Life_Day_Image In lstDayImages.Values
                objDayImage.Header = objCheck.ID
                objDayImage.Save()
            Next

            ' Setting DialogResult on a form shown with ShowDialog closes it and reports OK to the
            ' caller.
            Me.DialogResult = DialogResult.OK
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Shelf_Life.frmShelf_Life_Check.cmdSave_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdTracePallet_Click(sender As Object, e As EventArgs) Handles cmdTracePallet.Click
        Try
            ' The trace of the pallet checked, or of the production order when the check is of one.
            If objPallet IsNot Nothing Then
                ' The pallet is passed by its number as text, and the production order as the
                ' object itself.
                Call New Traceability.frmTraceability().ShowDialog(CurrentUser, objPallet.Number.ToString)
            ElseIf ProductionOrder IsNot Nothing Then
                Call New Traceability.frmTraceability().ShowDialog(CurrentUser, ProductionOrder)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Shelf_Life.frmShelf_Life_Check.cmdTracePallet_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

#End Region

End Class
