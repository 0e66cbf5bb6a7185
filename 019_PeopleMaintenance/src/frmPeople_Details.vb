''' <summary>
''' Modal dialog that edits one person record. The caller passes the signed-in user and the person
''' through the ShowDialog overload. Load fills the lookup combos and overtime labels, then applies
''' either new-person defaults or LoadDetails, while the light handlers flag the four required
''' fields. cmdSave_Click copies the controls back onto the shared Person and saves it, copies it to
''' a field-labour record when a partner setting exists, and keeps face-recognition data in step
''' with the enabled flag. NewImageAdded links the photo buttons to that last step.
''' </summary>
Public Class frmPeople_Details
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Set only by the ShowDialog overload. Used as the modifier ID on save and passed to face
    ''' registration.
    ''' </summary>
    Protected User As DalviTra.User
    Protected Person As DalviTra.Person
    ''' <summary>
    ''' Set by the file and camera buttons, and forced True on save when the enabled flag changes.
    ''' On save it decides whether the picture is re-encoded into Person.Photo and whether a face is
    ''' registered. Nothing in this form sets it back to False.
    ''' </summary>
    Public NewImageAdded As Boolean = False

    ''' <summary>
    ''' Load and save both read Person and User, so they are assigned before the base ShowDialog
    ''' shows the form and raises Load.
    ''' </summary>
    Public Overloads Function ShowDialog(User_ As DalviTra.User, Person_ As DalviTra.Person) As DialogResult
        Person = Person_
        User = User_
        Return MyBase.ShowDialog()
    End Function

    Private Sub frmPeople_Details_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' ValueMember and DisplayMember name the ID and Name columns, which the placeholder
            ' rows below also fill.
            cboJobRole.ValueMember = "ID"
            cboJobRole.DisplayMember = "Name"
            Dim dtJobRole As DataTable = DalviTra.Job_Roles.List(True, Person.JobRole)
            Dim drJobRole As DataRow = dtJobRole.NewRow
            drJobRole.Item("ID") = Guid.Empty
            drJobRole.Item("Name") = "None"
            ' Inserting at index 0 makes the Guid.Empty placeholder the first and default item, so
            ' a person whose stored ID is empty shows it selected.
            dtJobRole.Rows.InsertAt(drJobRole, 0)
            cboJobRole.DataSource = dtJobRole

            cboGang.ValueMember = "ID"
            cboGang.DisplayMember = "Name"
            ' The OWN LABOUR row below also carries Guid.Empty, so save writes an empty Guid for a
            ' person with no supplier gang.
            Dim dt As DataTable = DalviTra.Supplier.List(True, False, False, Guid.Empty, True)
            Dim dr As DataRow = dt.NewRow
            dr("ID") = Guid.Empty
            dr("Name") = "OWN LABOUR"
            dt.Rows.InsertAt(dr, 0)
            cboGang.DataSource = dt

            cboSite.ValueMember = "ID"
            cboSite.DisplayMember = "Name"
            Dim dtSites As DataTable = DalviTra.Site.List
            Dim drSites As DataRow = dtSites.NewRow
            drSites("ID") = Guid.Empty
            drSites("Name") = "None"
            dtSites.Rows.InsertAt(drSites, 0)
            cboSite.DataSource = dtSites

            ' Each day's label shows Weekly only when the setting, trimmed and upper-cased, equals
            ' FALSE. Any other text, including an empty value, shows Daily: " false " gives
            ' Weekly, "No" gives Daily.
            If (DalviTra.Settings.Setting("Costings_OvertimeByDay_Monday", False).Trim.ToUpper = "FALSE") Then
                lblMondayOvertimeBy.Text = My.Resources.Strings.Weekly
            Else
                lblMondayOvertimeBy.Text = My.Resources.Strings.Daily
            End If

            If (DalviTra.Settings.Setting("Costings_OvertimeByDay_Tuesday", False).Trim.ToUpper = "FALSE") Then
                lblTuesdayOvertimeBy.Text = My.Resources.Strings.Weekly
            Else
                lblTuesdayOvertimeBy.Text = My.Resources.Strings.Daily
            End If

            If (DalviTra.Settings.Setting("Costings_OvertimeByDay_Wednesday", False).Trim.ToUpper = "FALSE") Then
                lblWednesdayOvertimeBy.Text = My.Resources.Strings.Weekly
            Else
                lblWednesdayOvertimeBy.Text = My.Resources.Strings.Daily
            End If

            If (DalviTra.Settings.Setting("Costings_OvertimeByDay_Thursday", False).Trim.ToUpper = "FALSE") Then
                lblThursdayOvertimeBy.Text = My.Resources.Strings.Weekly
            Else
                lblThursdayOvertimeBy.Text = My.Resources.Strings.Daily
            End If

            If (DalviTra.Settings.Setting("Costings_OvertimeByDay_Friday", False).Trim.ToUpper = "FALSE") Then
                lblFridayOvertimeBy.Text = My.Resources.Strings.Weekly
            Else
                lblFridayOvertimeBy.Text = My.Resources.Strings.Daily
            End If

            If (DalviTra.Settings.Setting("Costings_OvertimeByDay_Saturday", False).Trim.ToUpper = "FALSE") Then
                lblSaturdayOvertimeBy.Text = My.Resources.Strings.Weekly
            Else
                lblSaturdayOvertimeBy.Text = My.Resources.Strings.Daily
            End If

            If (DalviTra.Settings.Setting("Costings_OvertimeByDay_Sunday", False).Trim.ToUpper = "FALSE") Then
                lblSundayOvertimeBy.Text = My.Resources.Strings.Weekly
            Else
                lblSundayOvertimeBy.Text = My.Resources.Strings.Daily
            End If


            ' An empty Guid marks a person not yet saved. Calling optHourly_CheckedChanged
            ' directly applies the pay-field enable and zero rules for whichever option is
            ' checked, because no CheckedChanged event fires when nothing changes.
            If (Person.ID = Guid.Empty) Then
                lblPerson.Text = "NEW PERSON"
                lblNumberValue.Text = "NEW"
                optHourly_CheckedChanged(Me, e)
            Else
                LoadDetails()
            End If

        Catch ex As Exception
            Interfaces.ErrorMessageBox.Show(ex, "People_Maintenance.frmPeople_Details.frmPeople_Details_Load", My.Resources.Strings.ErrorTitle)
            DalviTra.Log.Exception(frmPeople.CurrentUser, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Copies every stored field onto its control and, unlike the event handlers, rethrows errors.
    ''' When called from Load, any failure skips the remaining fields and is shown and logged by
    ''' Load's catch. The assignments raise the light handlers and optHourly_CheckedChanged as they
    ''' go.
    ''' </summary>
    Public Sub LoadDetails()
        Try

            lblPerson.Text = Person.Number.ToString
            cboSalut.Text = Person.Salut
            txtExternalPayrollCode.Text = Person.ExternalNumber
            txtFirstName.Text = Person.FirstName
            txtMiddleName.Text = Person.MiddleName
            txtSurname.Text = Person.Surname
            cboGender.Text = Person.Gender
            ' A DateTimePicker throws ArgumentOutOfRangeException for a date outside its MinDate
            ' to MaxDate range, which ends the load here.
            dtpDateOfBirth.Value = Person.DateOfBirth
            txtAddressLine1.Text = Person.AddressLine1
            txtAddressLine2.Text = Person.AddressLine2
            txtAddressLine3.Text = Person.AddressLine3
            txtCity.Text = Person.Town
            txtCounty.Text = Person.County
            txtPostCode.Text = Person.PostCode
            cboJobRole.SelectedValue = Person.JobRole
            ' NumericUpDown.Value throws ArgumentOutOfRangeException when the stored number lies
            ' outside the control's Minimum to Maximum. The same applies to every numeric field
            ' below.
            numHourlyPay.Value = Person.HourlyPayRate
            numSalary.Value = Person.Salary
            chkEnabled.Checked = Person.Enabled

            lblNumberValue.Text = Person.Number.ToString
            numOvertimePay.Value = Person.OvertimePayRate
            numNormalHours.Value = Person.NormalHours
            cboGang.SelectedValue = Person.Gang
            numNormalHours_Weekly.Value = Person.HoursBeforeOvertime_Weekly
            cboSite.SelectedValue = Person.Site
            chkFieldWorker.Checked = Person.FieldWorker
            ' Any PayType other than exactly "Salary", including an empty one, is shown as hourly.
            ' Changing the radio state raises optHourly_CheckedChanged, which zeroes the rates of
            ' the pay type not in use after they were loaded above.
            If Person.PayType = "Salary" Then
                optSalary.Checked = True
                optHourly.Checked = False
                numSalary.Enabled = True
                numHourlyPay.Enabled = False
                numOvertimePay.Enabled = False
            Else
                optSalary.Checked = False
                optHourly.Checked = True
                numSalary.Enabled = False
                numHourlyPay.Enabled = True
                numOvertimePay.Enabled = True
            End If


            numMonday.Value = Person.HoursBeforeOvertime_Monday
            numTuesday.Value = Person.HoursBeforeOvertime_Tuesday
            numWednesday.Value = Person.HoursBeforeOvertime_Wednesday
            numThursday.Value = Person.HoursBeforeOvertime_Thursday
            numFriday.Value = Person.HoursBeforeOvertime_Friday
            numSaturday.Value = Person.HoursBeforeOvertime_Saturday
            numSunday.Value = Person.HoursBeforeOvertime_Sunday

            ' Photo bytes are decoded only when present and non-empty. Bytes that are not an image
            ' make Image.FromStream throw, and the error is rethrown. The stream is not closed,
            ' since an image built from a stream reads from it for its lifetime.
            If Not Person.Photo Is Nothing AndAlso Person.Photo.Length > 0 Then
                imgPerson.Image = Image.FromStream(New IO.MemoryStream(Person.Photo))
            Else
                imgPerson.Image = Nothing
            End If


        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Disposes the form as soon as it closes, releasing its controls, so callers rely on the
    ''' DialogResult returned by ShowDialog.
    ''' </summary>
    Private Sub frmPeople_Details_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub
    ''' <summary>
    ''' Shows red lights when the salutation is empty and green otherwise; text of Nothing leaves
    ''' the lights as they were. Gender, first name and surname use the same indicator, matching the
    ''' four fields cmdSave_Click requires.
    ''' </summary>
    Private Sub cboSalut_SelectedValueChanged(sender As Object, e As EventArgs) Handles cboSalut.SelectedValueChanged
        Try
            With cboSalut
                If (.Text IsNot Nothing) Then
                    If (.Text = String.Empty) Then
                        imgSalut_Left.Image = My.Resources.RedLight_Left
                        imgSalut_Right.Image = My.Resources.RedLight_Right
                    Else
                        imgSalut_Left.Image = My.Resources.GreenLight_Left
                        imgSalut_Right.Image = My.Resources.GreenLight_Right
                    End If
                End If

            End With
        Catch ex As Exception
            Interfaces.ErrorMessageBox.Show(ex, "People_Maintenance.frmPeople_Details.cboSalut_SelectedValueChanged", My.Resources.Strings.ErrorTitle)
            DalviTra.Log.Exception(frmPeople.CurrentUser, ex)
        End Try

    End Sub
    Private Sub cboGender_SelectedValueChanged(sender As Object, e As EventArgs) Handles cboGender.SelectedValueChanged
        Try
            With cboGender
                If (.Text IsNot Nothing) Then
                    If (.Text = String.Empty) Then
                        imgGender_Left.Image = My.Resources.RedLight_Left
                        imgGender_Right.Image = My.Resources.RedLight_Right
                    Else
                        imgGender_Left.Image = My.Resources.GreenLight_Left
                        imgGender_Right.Image = My.Resources.GreenLight_Right
                    End If
                End If
            End With
        Catch ex As Exception
            Interfaces.ErrorMessageBox.Show(ex, "People_Maintenance.frmPeople_Details.cboGender_SelectedValueChanged", My.Resources.Strings.ErrorTitle)
            DalviTra.Log.Exception(frmPeople.CurrentUser, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Length counts spaces, so a name of a single space shows green and also passes the save
    ''' check.
    ''' </summary>
    Private Sub txtFirstName_TextChanged(sender As Object, e As EventArgs) Handles txtFirstName.TextChanged
        Try
            With txtFirstName
                If (.Text.Length > 0) Then
                    imgFirstName_Left.Image = My.Resources.GreenLight_Left
                    imgFirstName_Right.Image = My.Resources.GreenLight_Right
                Else
                    imgFirstName_Left.Image = My.Resources.RedLight_Left
                    imgFirstName_Right.Image = My.Resources.RedLight_Right
                End If
            End With
        Catch ex As Exception
            Interfaces.ErrorMessageBox.Show(ex, "People_Maintenance.frmPeople_Details.txtFirstName_TextChanged", My.Resources.Strings.ErrorTitle)
            DalviTra.Log.Exception(frmPeople.CurrentUser, ex)
        End Try
    End Sub
    Private Sub txtSurname_TextChanged(sender As Object, e As EventArgs) Handles txtSurname.TextChanged
        Try
            With txtSurname
                If (.Text.Length > 0) Then
                    imgSurname_Left.Image = My.Resources.GreenLight_Left
                    imgSurname_Right.Image = My.Resources.GreenLight_Right
                Else
                    imgSurname_Left.Image = My.Resources.RedLight_Left
                    imgSurname_Right.Image = My.Resources.RedLight_Right
                End If
            End With
        Catch ex As Exception
            Interfaces.ErrorMessageBox.Show(ex, "People_Maintenance.frmPeople_Details.txtSurname_TextChanged", My.Resources.Strings.ErrorTitle)
            DalviTra.Log.Exception(frmPeople.CurrentUser, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Callback handed to CreateFacialRecognitionPerson. An empty ID closes the dialog with Cancel,
    ''' although cmdSave_Click has already saved the person. Any other ID is stored and saved, the
    ''' photo is registered as a face, and the dialog closes with OK.
    ''' </summary>
    Private Sub UpdatePersonWithFacialRecognitionID(NewID As String)
        Try
            If (NewID = String.Empty) Then
                Me.DialogResult = DialogResult.Cancel
            Else
                Person.FacialRecognition_PersonID = NewID
                Person.Save()
                AddImageToFaceDetection()
                Me.DialogResult = DialogResult.OK
            End If
        Catch ex As Exception
            Interfaces.ErrorMessageBox.Show(ex, "People_Maintenance.frmPeople_Details.UpdatePersonWithFacialRecognitionID", My.Resources.Strings.ErrorTitle)
            DalviTra.Log.Exception(frmPeople.CurrentUser, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Checked: the hourly and overtime rates become editable and salary is forced to 0. Unchecked:
    ''' both rates are forced to 0 and salary becomes editable. Switching back does not restore the
    ''' cleared figure.
    ''' </summary>
    Private Sub optHourly_CheckedChanged(sender As Object, e As EventArgs) Handles optHourly.CheckedChanged
        Try
            If (optHourly.Checked = True) Then
                numHourlyPay.Enabled = True
                numOvertimePay.Enabled = True
                numSalary.Enabled = False
                numSalary.Value = 0
            Else
                numHourlyPay.Enabled = False
                numOvertimePay.Enabled = False
                numHourlyPay.Value = 0
                numOvertimePay.Value = 0
                numSalary.Enabled = True
            End If
        Catch ex As Exception
            Interfaces.ErrorMessageBox.Show(ex, "People_Maintenance.frmPeople_Details.optHourly_CheckedChanged", My.Resources.Strings.ErrorTitle)
            DalviTra.Log.Exception(frmPeople.CurrentUser, ex)
        End Try
    End Sub
    ''' <summary>
    ''' A cancelled file dialog clears the picture, which cmdSave_Click then turns into Person.Photo
    ''' = Nothing.
    ''' </summary>
    Private Sub cmdFromFile_Click(sender As Object, e As EventArgs) Handles cmdFromFile.Click
        Try
            Dim Files As New OpenFileDialog()
            Files.Filter = "Image Files(*.BMP;*.JPG;*.GIF;*.PNG)|*.BMP;*.JPG;*.GIF;*.PNG|All files (*.*)|*.*"
            Files.Multiselect = False
            Files.Title = "Select Image"
            Dim ChosenFile As DialogResult = Files.ShowDialog
            If (ChosenFile = Windows.Forms.DialogResult.OK) Then
                If (IO.File.Exists(Files.FileName)) Then
                    ' Image.FromFile keeps the file open for as long as the image exists.
                    imgPerson.Image = Image.FromFile(Files.FileName)
                    NewImageAdded = True
                End If
            Else
                imgPerson.Image = Nothing
            End If
        Catch ex As Exception
            Interfaces.ErrorMessageBox.Show(ex, "People_Maintenance.frmPeople_Details.cmdFromFile_Click", My.Resources.Strings.ErrorTitle)
            DalviTra.Log.Exception(frmPeople.CurrentUser, ex)
        End Try
    End Sub
    Private Sub cmdFromCamera_Click(sender As Object, e As EventArgs) Handles cmdFromCamera.Click
        Try
            Dim Camera As New Common_Tasks.frmCameraCapture
            ' Only an OK result marks the image as new. The picture box itself is handed to the
            ' capture form.
            If (Camera.ShowDialog(imgPerson) = Windows.Forms.DialogResult.OK) Then
                NewImageAdded = True
            End If
        Catch ex As Exception
            Interfaces.ErrorMessageBox.Show(ex, "People_Maintenance.frmPeople_Details.cmdFromCamera_Click", My.Resources.Strings.ErrorTitle)
            DalviTra.Log.Exception(frmPeople.CurrentUser, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Registers Person.Photo as a face for this person. Errors are shown and logged but not
    ''' rethrown, so both callers still go on to set DialogResult OK.
    ''' </summary>
    Protected Sub AddImageToFaceDetection()
        Try
            DalviTra.Person_Face.AddFace(User, Person, Person.Photo)
        Catch ex As Exception
            Interfaces.ErrorMessageBox.Show(ex, "People_Maintenance.frmPeople_Details.AddImageToFaceDetection", My.Resources.Strings.ErrorTitle)
            DalviTra.Log.Exception(frmPeople.CurrentUser, ex)
        End Try
    End Sub
    Private Sub cmdAddFaceImages_Click(sender As Object, e As EventArgs) Handles cmdAddFaceImages.Click
        Try
            Dim FaceImagesForm As New frmFaceImages()
            ' Leaves NewImageAdded unchanged, so this dialog alone does not make save re-encode
            ' the photo.
            FaceImagesForm.ShowDialog(imgPerson)
        Catch ex As Exception
            Interfaces.ErrorMessageBox.Show(ex, "People_Maintenance.frmPeople_Details.cmdAddFaceImages_Click", My.Resources.Strings.ErrorTitle)
            DalviTra.Log.Exception(frmPeople.CurrentUser, ex)
        End Try
    End Sub

    Private Sub btnHelp_WeeklyHours_Click(sender As Object, e As EventArgs) Handles btnHelp_WeeklyHours.Click
        Try
            MessageBox.Show(My.Resources.Strings.Weekly_Hours_Help_Message, My.Resources.Strings.Help, MessageBoxButtons.OK, MessageBoxIcon.Information)

        Catch ex As Exception
            Interfaces.ErrorMessageBox.Show(ex, "People_Maintenance.frmPeople_Details.btnHelp_WeeklyHours_Click", My.Resources.Strings.ErrorTitle)
            DalviTra.Log.Exception(frmPeople.CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Validation is four nested checks, and if gender, salutation, first name or surname is empty,
    ''' nothing happens and no message appears. Because this is an Async Sub, each Await hands
    ''' control back to the message loop, so the form stays open and responsive while the remote
    ''' calls run.
    ''' </summary>
    Private Async Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click

        Try


            If (cboGender.Text.Length > 0) Then
                If (cboSalut.Text.Length > 0) Then
                    If (txtFirstName.Text.Length > 0) Then
                        If (txtSurname.Text.Length > 0) Then
                            Try
                                ' Captured before Person.Save, so the field-labour copy can still
                                ' tell whether this save created the record.
                                Dim isNewPerson As Boolean = Person.ID = Guid.Empty


                                'If we switch to disabled, a 'New Face' is to be added
                                'If we switch to enabled, we may need to add a new face image if an existing one not already attached?
                                If (chkEnabled.Checked <> Person.Enabled) Then NewImageAdded = True
                                ' Person.Enabled still holds the stored value at the comparison
                                ' above and is only overwritten from the checkbox below.
                                Person.Salut = cboSalut.Text
                                Person.FirstName = txtFirstName.Text
                                Person.MiddleName = txtMiddleName.Text
                                Person.Surname = txtSurname.Text
                                Person.Gender = cboGender.Text
                                Person.DateOfBirth = dtpDateOfBirth.Value

                                Person.Enabled = chkEnabled.Checked

                                Person.AddressLine1 = txtAddressLine1.Text
                                Person.AddressLine2 = txtAddressLine2.Text
                                Person.AddressLine3 = txtAddressLine3.Text
                                Person.Town = txtCity.Text
                                Person.County = txtCounty.Text
                                Person.PostCode = txtPostCode.Text

                                ' The selected value's text is parsed back to a Guid, and the None
                                ' row yields Guid.Empty. With nothing selected, SelectedValue is
                                ' Nothing, so ToString throws and the surrounding catch reports
                                ' it.
                                Person.JobRole = New Guid(cboJobRole.SelectedValue.ToString)

                                Person.HourlyPayRate = numHourlyPay.Value
                                Person.Salary = numSalary.Value

                                Person.ExternalNumber = txtExternalPayrollCode.Text

                                Person.LastModifiedBy = User.ID
                                Person.NormalHours = numNormalHours.Value
                                Person.OvertimePayRate = numOvertimePay.Value
                                ' Convert.ToInt32 rounds a Decimal to the nearest whole number
                                ' with halves to even: 37.5 becomes 38 and 36.5 becomes 36.
                                Person.HoursBeforeOvertime_Weekly = Convert.ToInt32(numNormalHours_Weekly.Value)
                                ' A Nothing selection becomes the empty Guid, the same value as
                                ' the placeholder rows.
                                Person.Gang = If(cboGang.SelectedValue Is Nothing, New Guid(), CType(cboGang.SelectedValue, Guid))
                                Person.Site = If(cboSite.SelectedValue Is Nothing, New Guid(), CType(cboSite.SelectedValue, Guid))
                                Person.FieldWorker = chkFieldWorker.Checked

                                If (optHourly.Checked) Then
                                    Person.PayType = "Hourly"
                                Else
                                    Person.PayType = "Salary"
                                End If

                                ' There are three cases. No picture, or the box's InitialImage,
                                ' clears Photo. A picture with NewImageAdded is re-encoded. An
                                ' existing picture without a new image leaves Photo as loaded.
                                If (imgPerson.Image IsNot Nothing AndAlso imgPerson.InitialImage IsNot imgPerson.Image) Then
                                    If (NewImageAdded) Then
                                        Dim ms As New IO.MemoryStream
                                        ' The bitmap has the picture box's on-screen size, so the
                                        ' stored photo is the box as rendered, saved as JPEG, not
                                        ' the source file's pixels.
                                        Dim bm As New Bitmap(imgPerson.Width, imgPerson.Height)
                                        imgPerson.DrawToBitmap(bm, New Rectangle(0, 0, imgPerson.Width * 2, imgPerson.Height * 2))
                                        bm.Save(ms, System.Drawing.Imaging.ImageFormat.Jpeg)
                                        Dim bytes As Byte() = ms.ToArray

                                        ' Arrays over 100000 bytes go through ResizeImage with
                                        ' 500: a 150000-byte JPEG is resized, a 90000-byte one is
                                        ' kept as is.
                                        If (bytes.Length > 100000) Then
                                            bytes = Common_Tasks.Images.ResizeImage(bytes, 500)
                                        End If

                                        Person.Photo = bytes

                                    End If
                                Else
                                    Person.Photo = Nothing
                                End If

                                ' The daily figures use the same half-to-even rounding as the
                                ' weekly one.
                                Person.HoursBeforeOvertime_Monday = Convert.ToInt32(numMonday.Value)
                                Person.HoursBeforeOvertime_Tuesday = Convert.ToInt32(numTuesday.Value)
                                Person.HoursBeforeOvertime_Wednesday = Convert.ToInt32(numWednesday.Value)
                                Person.HoursBeforeOvertime_Thursday = Convert.ToInt32(numThursday.Value)
                                Person.HoursBeforeOvertime_Friday = Convert.ToInt32(numFriday.Value)
                                Person.HoursBeforeOvertime_Saturday = Convert.ToInt32(numSaturday.Value)
                                Person.HoursBeforeOvertime_Sunday = Convert.ToInt32(numSunday.Value)

                                ' The person is saved before the field-labour and face steps, so a
                                ' failure in those later steps leaves this save in place.
                                Person.Save()

                                'Copy to field person
                                Try
                                    ' An empty or whitespace FieldLabourPartner setting skips the
                                    ' copy. Otherwise the setting must parse as a Guid, or the
                                    ' inner catch reports it and saving continues.
                                    Dim FieldPeople As String = DalviTra.Settings.Setting("FieldLabourPartner", False)
                                    If (Not String.IsNullOrWhiteSpace(FieldPeople)) Then
                                        Dim FieldPerson As New Eldadex.Field.Labour.Common.Data.API.Field_Person
                                        FieldPerson.ID = Person.ID
                                        FieldPerson.Number = Person.Number
                                        FieldPerson.ExternalNumber = Person.ExternalNumber
                                        FieldPerson.Partner = New Guid(FieldPeople)

                                        FieldPerson.Salut = Person.Salut
                                        FieldPerson.FirstName = Person.FirstName
                                        FieldPerson.MiddleName = Person.MiddleName
                                        FieldPerson.Surname = Person.Surname

                                        FieldPerson.HourlyPayRate = Person.HourlyPayRate
                                        FieldPerson.Salary = Person.Salary
                                        ' The field copy is enabled only when the person is both
                                        ' enabled and a field worker.
                                        FieldPerson.Enabled = (Person.Enabled And Person.FieldWorker)

                                        FieldPerson.PayType = Person.PayType
                                        FieldPerson.OvertimePayRate = Person.OvertimePayRate

                                        FieldPerson.NormalHours = Person.NormalHours
                                        FieldPerson.HoursBeforeOvertime_Weekly = Person.HoursBeforeOvertime_Weekly

                                        FieldPerson.Admin = False
                                        FieldPerson.Gang = Person.Gang
                                        ' Uses the flag taken before Person.Save to mark whether
                                        ' this save created the person.
                                        FieldPerson.NewRecordFromExternal = isNewPerson
                                        Await FieldPerson.Save
                                    End If

                                Catch ex As Exception
                                    Interfaces.ErrorMessageBox.Show(ex, "People_Maintenance.frmPeople_Details.cmdSave_Click", My.Resources.Strings.ErrorTitle)
                                    DalviTra.Log.Exception(frmPeople.CurrentUser, ex)
                                End Try


                                ' The face steps run only when the subscription key setting is
                                ' non-empty. Enabled with a new image: a person without an ID gets
                                ' one created, otherwise the photo is added to the existing one.
                                ' Disabled: any remote person is deleted and the stored ID is
                                ' cleared and saved.
                                If (DalviTra.Settings.Setting("FaceAzureSubscriptionKey", False) <> String.Empty) Then
                                    If chkEnabled.Checked Then

                                        If NewImageAdded Then
                                            'Update the person with a facial recognition id if it doesn't already have one
                                            If (Person.FacialRecognition_PersonID = String.Empty) Then
                                                ' The person's ID is created through the callback,
                                                ' so the ID, the face registration and the closing
                                                ' result are all handled in
                                                ' UpdatePersonWithFacialRecognitionID.
                                                Person.CreateFacialRecognitionPerson(New Action(Of String)(AddressOf UpdatePersonWithFacialRecognitionID))
                                                ' Returning skips the DialogResult below, so the
                                                ' dialog stays open until the callback sets a
                                                ' result.
                                                Return
                                            Else
                                                'Else, just add the new image to the existing person detection
                                                AddImageToFaceDetection()
                                            End If
                                        End If
                                    Else
                                        ' The remote person is deleted only when an ID is stored.
                                        ' The ID is then cleared and saved in both cases.
                                        If (Person.FacialRecognition_PersonID <> String.Empty) Then
                                            'Delete the person if it exists
                                            Await DalviTra.Person_Face.DeletePerson(Person.FacialRecognition_PersonID, "consuspeople")
                                        End If
                                        Person.FacialRecognition_PersonID = String.Empty
                                        Person.Save()
                                        NewImageAdded = True
                                    End If
                                End If

                                ' Setting DialogResult on a modal form closes it, which raises
                                ' FormClosed and disposes the form.
                                Me.DialogResult = DialogResult.OK
                            Catch ex As Exception
                                ' Errors reaching this catch may arrive after Person.Save has
                                ' already run, and the dialog then stays open without a result.
                                Interfaces.ErrorMessageBox.Show(ex, "People_Maintenance.frmPeople_Details.cmdSave_Click", My.Resources.Strings.ErrorTitle)
                                DalviTra.Log.Exception(frmPeople.CurrentUser, ex)
                            End Try
                        End If
                    End If
                End If
            End If

        Catch ex As Exception
            ' Catches errors from the validation reads, outside the inner catch around the save
            ' steps.
            Interfaces.ErrorMessageBox.Show(ex, "People_Maintenance.frmPeople_Details.cmdSave_Click", My.Resources.Strings.ErrorTitle)
            DalviTra.Log.Exception(frmPeople.CurrentUser, ex)
        End Try
    End Sub
End Class
