''' <summary>
''' A modal dialog for creating or editing one despatch question record. Callers open it through a
''' ShowDialog overload, which stores the user and builds either a blank Despatch_Questions object
''' or one loaded by UID. The base ShowDialog then raises Load, and LoadDetails copies that object
''' into the controls. Choosing a data type shows or hides the decimal-places controls. Save writes
''' the controls back onto the same object, persists it and closes with OK. Each method except the
''' cancel handler catches errors, shows them in a message box and logs them against the stored
''' user.
''' </summary>
Public Class frmDespatch_Questions_Details

#Region " Class Variables"
    Protected CurrentUser As DalviTra.User
    Protected DespatchQuestion As DalviTra.Despatch_Questions

#End Region

#Region " Form Overrides /  Overloads"

    ''' <summary>
    ''' New-record overload: unlike the UID overload, a failure while building the object does not
    ''' return Cancel, and the form still opens.
    ''' </summary>
    Overloads Function ShowDialog(_User As DalviTra.User) As System.Windows.Forms.DialogResult
        Try
            CurrentUser = _User
            DespatchQuestion = New DalviTra.Despatch_Questions()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Despatch.frmDespatch_Questions_Details.ShowDialog", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try

        Return MyBase.ShowDialog()
    End Function

    ''' <summary>
    ''' Loads an existing record by UID. If that throws, it returns Cancel without showing the form,
    ''' so callers never see OK for a record that failed to load.
    ''' </summary>
    Overloads Function ShowDialog(_User As DalviTra.User, UID As Guid) As System.Windows.Forms.DialogResult
        Try
            CurrentUser = _User
            DespatchQuestion = New DalviTra.Despatch_Questions(UID)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Despatch.frmDespatch_Questions_Details.ShowDialog", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
            Return System.Windows.Forms.DialogResult.Cancel

        End Try

        Return MyBase.ShowDialog()
    End Function

#End Region

#Region " Class Control Method Calls"

    Protected Sub LoadDetails()
        Try
            ' An empty ID marks a new record, so defaults are applied instead: zero decimal
            ' places, the Numeric type and enabled.
            If DespatchQuestion.ID <> Guid.Empty Then
                Me.txtDisplayText.Text = DespatchQuestion.DisplayName
                Me.txtQuestionText.Text = DespatchQuestion.QuestionText
                Me.cboDataType.Text = DespatchQuestion.DataType
                Me.numDecimalPlaces.Text = DespatchQuestion.DecimalPlaces
                Me.chkEnabled.Checked = DespatchQuestion.Enabled
                Me.chkBeforePalletLoad.Checked = DespatchQuestion.BeforePalletLoad
            Else
                Me.numDecimalPlaces.Text = "0"
                Me.cboDataType.Text = "Numeric"
                Me.chkEnabled.Checked = True
            End If

            ' Applies the same visibility rule as the combo handler, so the initial layout matches
            ' the loaded type. The case-insensitive test matches both a stored "NUMERIC" and the
            ' "Numeric" default.
            If Me.cboDataType.Text.ToUpper = "NUMERIC" Then
                Me.numDecimalPlaces.Visible = True
                Me.lblDecimalPlaces.Visible = True
            Else
                Me.numDecimalPlaces.Visible = False
                Me.lblDecimalPlaces.Visible = False
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Despatch.frmDespatch_Questions_Details.LoadDetails", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

#End Region

#Region " Control Events"

    Protected Sub cboDataType_SelectedValueChanged(sender As Object, e As EventArgs) Handles cboDataType.SelectedValueChanged
        Try
            If Me.cboDataType.Text.ToUpper = "NUMERIC" Then
                Me.numDecimalPlaces.Visible = True
                Me.lblDecimalPlaces.Visible = True
            Else
                Me.numDecimalPlaces.Visible = False
                Me.lblDecimalPlaces.Visible = False
                ' Non-numeric types reset decimal places to 0, so a hidden leftover value is not
                ' saved.
                Me.numDecimalPlaces.Text = "0"
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Despatch.frmDespatch_Questions_Details.cboDataType_SelectedValueChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Protected Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        ' Cancel leaves DespatchQuestion untouched, so nothing is written.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Protected Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Try
            DespatchQuestion.DisplayName = Me.txtDisplayText.Text
            DespatchQuestion.QuestionText = Me.txtQuestionText.Text
            ' The type is stored uppercased, so "Numeric" is saved as "NUMERIC". LoadDetails
            ' compares with ToUpper, so either form reads back as numeric.
            DespatchQuestion.DataType = Me.cboDataType.Text.ToUpper
            DespatchQuestion.DecimalPlaces = Me.numDecimalPlaces.Text
            DespatchQuestion.Enabled = Me.chkEnabled.Checked
            DespatchQuestion.BeforePalletLoad = Me.chkBeforePalletLoad.Checked

            ' OK and Close come only after Save returns. If Save throws, the catch keeps the form
            ' open with the user's edits, so they can retry.
            DespatchQuestion.Save()
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Despatch.frmDespatch_Questions_Details.cmdSave_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub frmDespatch_Questions_Details_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' Runs after ShowDialog has set DespatchQuestion, because Load fires only when the
            ' base ShowDialog displays the form.
            LoadDetails()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Despatch.frmDespatch_Questions_Details.frmDespatch_Questions_Details_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

#End Region

End Class
