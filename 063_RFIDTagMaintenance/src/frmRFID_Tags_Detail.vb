' Provides a dialog for creating or editing one RFID tag record and optionally linking it to a
' person. The caller passes the owner form, acting user and tag through the ShowDialog or Show
' overload, which must run first because the Load handler reads the tag. Load fills the person
' combo with a leading "None" row, sets the group caption, then copies an existing tag's fields
' into the controls. Save copies the controls back, checks uniqueness, and then saves the tag,
' reassigns an unowned tag with the same value, or shows the conflict.
Imports DalviTra
Imports DalviTra.RFID_Tag

Public Class frmRFID_Tags_Detail

#Region "Form Data"

  Private Property CurrentUser As User
  Private Property RFID_Tag As RFID_Tag

  ''' <summary>
  ''' Stores the user and tag before the modal show, because the Load handler dereferences RFID_Tag
  ''' as soon as the form opens.
  ''' </summary>
  Public Overloads Function ShowDialog(_Owner As Form, _CurrentUser As User, _RFID_Tag As RFID_Tag) As DialogResult

    Me.CurrentUser = _CurrentUser
    Me.RFID_Tag = _RFID_Tag

    Me.Owner = _Owner

    Return MyBase.ShowDialog()

  End Function

  Public Overloads Sub Show(_Owner As Form, _CurrentUser As User, _RFID_Tag As RFID_Tag)

    Me.CurrentUser = _CurrentUser
    Me.RFID_Tag = _RFID_Tag

    Me.Owner = _Owner

    MyBase.Show()

  End Sub

#End Region

#Region "Form Level Functions"

  Private Sub frmRFID_Tags_Detail_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    Try

      ' A synthetic first row with ID Guid.Empty is added so that "no person" can be chosen;
      ' saving it stores an empty Guid as the tag's person.
      Dim cboPeople As DataTable = DalviTra.Person.List(True, RFID_Tag.Person, Nothing, Nothing)
      Dim row As DataRow = cboPeople.NewRow()
      row.Item("ID") = Guid.Empty
      row.Item("Full Name") = "None"
      cboPeople.Rows.InsertAt(row, 0)
      cboPerson.DataSource = cboPeople
      cboPerson.DisplayMember = "Full Name"
      cboPerson.ValueMember = "ID"

      ' A tag whose ID is Guid.Empty is treated as new. Otherwise the caption uses the linked
      ' person's first name and surname, or an empty name when the person lookup yields an empty
      ' ID.
      If (RFID_Tag.ID = Guid.Empty) Then

        grpRFID_Tag_Details.Text = My.Resources.Strings.NewRFIDTagDetail

      Else

        Dim personName As String = String.Empty
        Dim _person As New DalviTra.Person(RFID_Tag.Person)
        If Not _person.ID = Guid.Empty Then
          personName = String.Format("{0} {1}", _person.FirstName, _person.Surname)
        End If

        grpRFID_Tag_Details.Text = String.Format(My.Resources.Strings.ExistingRFIDTagDetail, personName)

      End If

      ' LoadData rethrows, so its failures are shown and logged by this handler's catch.
      LoadData()

    Catch ex As Exception

      Interfaces.ErrorMessageBox.Show(ex, "RFID_Tag_Maintenance.frmRFID_Tags_Detail.Load", My.Resources.Strings.ErrorTitle)
      Log.Exception(CurrentUser, ex)

    End Try

  End Sub

  Private Sub LoadData()

    Try

      If RFID_Tag.ID <> Guid.Empty Then

        ' Only existing tags are copied to the controls, so a new tag starts from the combo's
        ' initial selection.
        cboPerson.SelectedValue = RFID_Tag.Person
        txtValue.Text = RFID_Tag.Value
        chkEnabled.Checked = RFID_Tag.Enabled

      End If

    Catch ex As Exception

      Throw

    End Try

  End Sub

  Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click

    Try

      If txtValue.Text.Trim = String.Empty Then

        MessageBox.Show(My.Resources.Strings.ValueRequired, My.Resources.Strings._Error, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Exit Sub

      Else

        ' The tag object is changed before validation, so a rejected save still leaves the edited
        ' values in the caller's object.
        RFID_Tag.Person = New Guid(cboPerson.SelectedValue.ToString())
        RFID_Tag.Enabled = chkEnabled.Checked
        RFID_Tag.LastModifiedBy = CurrentUser.ID
        RFID_Tag.Value = txtValue.Text

        Dim nonUniqueValues As String = Nothing
        ' An existing tag passes its own ID to the check, while a new tag passes Nothing; a
        ' Nothing result is treated as no conflict.
        If RFID_Tag.ID <> Guid.Empty Then
          nonUniqueValues = ValidateUniqueValues(
                                             RFID_Tag.Value,
                                             RFID_Tag.Person,
                                             RFID_Tag.ID
                                             )
        Else
          nonUniqueValues = ValidateUniqueValues(
                                             RFID_Tag.Value,
                                             RFID_Tag.Person,
                                             Nothing
                                             )
        End If

        If nonUniqueValues Is Nothing Then

          RFID_Tag.Save()

        Else

          ' On a conflict the tag is looked up by value. If that record exists and has no person,
          ' it takes this form's person, is rechecked against its own ID, and is saved instead of
          ' this one. Every other case shows the conflicting values and keeps the dialog open.
          Dim existingRFIDTag As New RFID_Tag(RFID_Tag.Value)
          If existingRFIDTag.ID <> Guid.Empty Then

            If existingRFIDTag.Person = Guid.Empty Then

              existingRFIDTag.Person = RFID_Tag.Person
              nonUniqueValues = Nothing
              nonUniqueValues = ValidateUniqueValues(
                                             existingRFIDTag.Value,
                                             existingRFIDTag.Person,
                                             existingRFIDTag.ID
                                             )

              If nonUniqueValues Is Nothing Then

                existingRFIDTag.Save()

              Else

                MessageBox.Show(String.Format(My.Resources.Strings.NonUniqueValues, nonUniqueValues),
                            My.Resources.Strings._Error, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub

              End If

            Else

              MessageBox.Show(String.Format(My.Resources.Strings.NonUniqueValues, nonUniqueValues),
                            My.Resources.Strings._Error, MessageBoxButtons.OK, MessageBoxIcon.Error)
              Exit Sub

            End If

          Else

            MessageBox.Show(String.Format(My.Resources.Strings.NonUniqueValues, nonUniqueValues),
                    My.Resources.Strings._Error, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub

          End If

        End If

      End If

      ' Reached only after one of the two saves; it closes a modal dialog with OK.
      MyBase.DialogResult = Windows.Forms.DialogResult.OK

    Catch ex As Exception

      ' DialogResult is not set here, so the dialog stays open after the error is shown and
      ' logged.
      Interfaces.ErrorMessageBox.Show(ex, "RFID_Tag_Maintenance.frmRFID_Tags_Detail.cmdSave_Click", My.Resources.Strings.ErrorTitle)
      Log.Exception(CurrentUser, ex)

    End Try

  End Sub

#End Region

End Class
