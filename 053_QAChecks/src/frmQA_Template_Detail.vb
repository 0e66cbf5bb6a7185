''' <summary>
''' A modal dialog that edits one QA template detail (a single check under a template header) and
''' writes it back through its Save method. Callers open it with the ShowDialog overload, which
''' stores the user, detail and header in fields that Load, the Save button and the exception
''' logging all read. Load first lays out the panels through the data type handler and then, for an
''' existing detail, copies its values into the controls. The Save button copies them back, rounding
''' the RAG thresholds to the chosen decimal places. The value-changed handlers keep the threshold
''' spinners inside the RAG minimum/maximum range while the user edits.
''' </summary>
Public Class frmQA_Template_Detail

    Protected User As DalviTra.User
    Protected QA_Template_Detail As DalviTra.QA_Template_Detail
    Protected QA_Template_Header As DalviTra.QA_Template_Header

    ''' <summary>
    ''' The three fields must be set here, before MyBase.ShowDialog raises Load, because Load
    ''' dereferences QA_Template_Detail at once.
    ''' </summary>
    Public Shadows Function ShowDialog(ByVal User_ As DalviTra.User, ByVal QA_Template_Detail_ As DalviTra.QA_Template_Detail, ByVal QA_Template_Header_ As DalviTra.QA_Template_Header) As DialogResult
        User = User_
        QA_Template_Detail = QA_Template_Detail_
        QA_Template_Header = QA_Template_Header_
        Return MyBase.ShowDialog()
    End Function

    Private Sub frmQA_Template_Detail_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            grpBoolSetttings.Visible = True
            grpDataSettings.Visible = False
            grpRAGSettings.Visible = False

            ' Runs the layout for whatever text the combo holds before an index is chosen; setting
            ' SelectedIndex next can raise SelectedValueChanged again, and each run resets the RAG
            ' range to 0..0 (0..100 for calculated percentage) and the check level to None.
            Call cboDataType_SelectedValueChanged(Me, e)  ' Call this one to get the options selected correctly.
            cboDataType.SelectedIndex = 0
            cboBooleanFailsOn.SelectedIndex = 0

            ' Comparing with Nothing tests for the default value of ID's type; a new detail is
            ' replaced by a fresh object, so the instance the caller passed in is not the one
            ' saved.
            If QA_Template_Detail.ID = Nothing Then
                'Its a new proerty so assign the property to the class
                QA_Template_Detail = New DalviTra.QA_Template_Detail

            Else

                txtName.Text = QA_Template_Detail.Name
                ' Setting the type can re-run cboDataType_SelectedValueChanged and reset the RAG
                ' range and check level, so it has to come before the numeric values and level
                ' below, which then overwrite those resets.
                cboDataType.Text = QA_Template_Detail.DataType
                chkMandatory.Checked = QA_Template_Detail.Mandatory
                chkEnabled.Checked = QA_Template_Detail.Enabled
                chkAffectsRAG.Checked = QA_Template_Detail.AffectsRAGResult
                cboBooleanFailsOn.Text = QA_Template_Detail.BooleanFailsRAGOn
                ' NumericUpDown throws ArgumentOutOfRangeException when Value is outside
                ' Minimum..Maximum, and the min/max handlers move those bounds as each of these
                ' lines runs, so this order decides which stored values fit; a throw skips every
                ' later line and lands in the Catch.
                numDecimalPlaces.Value = QA_Template_Detail.DecimalPlaces
                numRAGMinValue.Value = QA_Template_Detail.MinNumber
                numRAGMaxValue.Value = QA_Template_Detail.MaxNumber
                numGreenMax.Value = QA_Template_Detail.Status_GreenMaxValue
                numGreenMin.Value = QA_Template_Detail.Status_GreenMinValue
                numAmberMax.Value = QA_Template_Detail.Status_AmberMaxValue
                numAmberMin.Value = QA_Template_Detail.Status_AmberMinValue
                numSortOrder.Value = QA_Template_Detail.SortOrder
                ' Matched case-insensitively; any other text, including "None", selects the None
                ' option.
                If QA_Template_Detail.LevelOfCheck.ToUpper = "MINOR" Then
                    optCheckLevel_Minor.Checked = True
                ElseIf QA_Template_Detail.LevelOfCheck.ToUpper = "MAJOR" Then
                    optCheckLevel_Major.Checked = True
                Else
                    optCheckLevel_None.Checked = True
                End If

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_frmQA_Template_detail.frmQA_Template_Detail_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Call DalviTra.Log.Exception(User, ex)
        End Try
    End Sub

    ''' <summary>
    ''' A form shown modally is not disposed by closing, so it is released here; the caller should
    ''' not read its controls after ShowDialog returns.
    ''' </summary>
    Private Sub frmQA_Template_Header_Detail_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        MyBase.Dispose()
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Try
            ' The header link is rewritten from the header passed to ShowDialog on every save.
            QA_Template_Detail.Header = QA_Template_Header.ID
            QA_Template_Detail.Name = txtName.Text
            QA_Template_Detail.DataType = cboDataType.Text
            QA_Template_Detail.DecimalPlaces = Convert.ToInt32(numDecimalPlaces.Value)
            QA_Template_Detail.Enabled = chkEnabled.Checked
            QA_Template_Detail.LastModifiedBy = User.ID
            ' Math.Round on a Decimal rounds half to even: with 1 decimal place, 12.46 becomes
            ' 12.5 but 2.25 becomes 2.2, so a stored threshold can differ slightly from the value
            ' the spinner showed.
            QA_Template_Detail.Status_GreenMinValue = Math.Round(numGreenMin.Value, Convert.ToInt32(numDecimalPlaces.Value))
            QA_Template_Detail.Status_GreenMaxValue = Math.Round(numGreenMax.Value, Convert.ToInt32(numDecimalPlaces.Value))
            QA_Template_Detail.Status_AmberMinValue = Math.Round(numAmberMin.Value, Convert.ToInt32(numDecimalPlaces.Value))
            QA_Template_Detail.Status_AmberMaxValue = Math.Round(numAmberMax.Value, Convert.ToInt32(numDecimalPlaces.Value))
            QA_Template_Detail.AffectsRAGResult = chkAffectsRAG.Checked
            QA_Template_Detail.Mandatory = chkMandatory.Checked
            ' The RAG range and sort order are stored as shown, without the rounding applied to
            ' the thresholds.
            QA_Template_Detail.MinNumber = numRAGMinValue.Value
            QA_Template_Detail.MaxNumber = numRAGMaxValue.Value
            QA_Template_Detail.BooleanFailsRAGOn = cboBooleanFailsOn.Text
            QA_Template_Detail.SortOrder = numSortOrder.Value
            ' Date.Today carries no time of day, so LastModified records only the date.
            QA_Template_Detail.LastModified = Date.Today
            If optCheckLevel_Major.Checked = True Then
                QA_Template_Detail.LevelOfCheck = "Major"
            ElseIf optCheckLevel_Minor.Checked = True Then
                QA_Template_Detail.LevelOfCheck = "Minor"
            Else
                QA_Template_Detail.LevelOfCheck = "None"
            End If

            ' Runs only after every property is copied; if it throws, the message is shown,
            ' DialogResult stays unset and the dialog remains open with the user's entries.
            QA_Template_Detail.Save()

            ' Setting DialogResult on a modal form already ends ShowDialog; Close also raises
            ' Closed, which disposes the form.
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Checks_frmQA_Template_Detail.cmdSave_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Call DalviTra.Log.Exception(User, ex)
        End Try
    End Sub

    Private Sub txtName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtName.TextChanged
        Try
            ' Only an indicator: the red/green pair reflects whether a name is present, and saving
            ' takes txtName.Text as it is.
            If txtName.Text.Length > 0 Then
                imgName_Left.Image() = My.Resources.GreenLight_Left
                imgName_Right.Image = My.Resources.GreenLight_Right
            Else
                imgName_Left.Image() = My.Resources.RedLight_Left
                imgName_Right.Image = My.Resources.RedLight_Right
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Checks_frmQA_Template_Detail.txtName_TextChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Call DalviTra.Log.Exception(User, ex)
        End Try
    End Sub

    Private Sub nmuRAGMinValue_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numRAGMinValue.ValueChanged
        Try
            ' Convert.ToInt32 rounds half to even (2.5 gives 2, 3.5 gives 4), so the bounds are
            ' whole numbers; raising the RAG minimum to 10 lifts every threshold spinner's floor
            ' to 10, and NumericUpDown pulls any lower value up to it.
            numRAGMaxValue.Minimum = Convert.ToInt32(numRAGMinValue.Value)
            numAmberMax.Minimum = Convert.ToInt32(numRAGMinValue.Value)
            numAmberMin.Minimum = Convert.ToInt32(numRAGMinValue.Value)
            numGreenMax.Minimum = Convert.ToInt32(numRAGMinValue.Value)
            numGreenMin.Minimum = Convert.ToInt32(numRAGMinValue.Value)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Checks_frmQA_Template_Detail.nmuRAGMinValue_ValueChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Call DalviTra.Log.Exception(User, ex)
        End Try
    End Sub

    Private Sub nmuRAGMaxValue_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numRAGMaxValue.ValueChanged
        Try
            ' Mirror of the minimum handler: lowering the RAG maximum pulls threshold values down,
            ' which can in turn raise numGreenMin_ValueChanged and numAmberMin_ValueChanged.
            numRAGMinValue.Maximum = Convert.ToInt32(numRAGMaxValue.Value)
            numAmberMax.Maximum = Convert.ToInt32(numRAGMaxValue.Value)
            numAmberMin.Maximum = Convert.ToInt32(numRAGMaxValue.Value)
            numGreenMax.Maximum = Convert.ToInt32(numRAGMaxValue.Value)
            numGreenMin.Maximum = Convert.ToInt32(numRAGMaxValue.Value)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Checks_frmQA_Template_Detail.nmuRAGMaxValue_ValueChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Call DalviTra.Log.Exception(User, ex)
        End Try
    End Sub

    Private Sub numDecimalPlaces_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numDecimalPlaces.ValueChanged
        Try
            ' Changes only the displayed precision of the four threshold spinners; cmdSave_Click
            ' applies the same count when rounding the stored values.
            numAmberMax.DecimalPlaces = Convert.ToInt32(numDecimalPlaces.Value)
            numAmberMin.DecimalPlaces = Convert.ToInt32(numDecimalPlaces.Value)
            numGreenMax.DecimalPlaces = Convert.ToInt32(numDecimalPlaces.Value)
            numGreenMin.DecimalPlaces = Convert.ToInt32(numDecimalPlaces.Value)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Checks_frmQA_Template_Detail.numDecimalPlaces_ValueChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Call DalviTra.Log.Exception(User, ex)
        End Try
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    Private Sub cboDataType_SelectedValueChanged(sender As Object, e As EventArgs) Handles cboDataType.SelectedValueChanged
        Try
            ' Everything is returned to the base state first, so an unrecognised type leaves all
            ' settings panels hidden at height 292.
            grpBoolSetttings.Visible = False
            grpDataSettings.Visible = False
            grpRAGSettings.Visible = False
            grpDataSettings.Enabled = True
            gbCheckLevel.Visible = False
            optCheckLevel_None.Checked = True
            Me.Height = 292
            ' Zeroing the range fires the RAG min/max handlers, collapsing the threshold spinners'
            ' bounds, so thresholds entered earlier are lost whenever the type changes.
            numRAGMinValue.Value = 0
            numRAGMaxValue.Value = 0

            If cboDataType.Text.ToUpper = "NUMERIC" Then

                grpDataSettings.Visible = True
                grpRAGSettings.Visible = True
                Me.Height = 590
            ElseIf cboDataType.Text.ToUpper = "BOOLEAN" Then

                grpBoolSetttings.Visible = True
                Me.Height = 350
            ElseIf cboDataType.Text.ToUpper = "CALCULATED PERCENTAGE" Then
                gbCheckLevel.Visible = True
                grpRAGSettings.Visible = True
                grpDataSettings.Visible = True
                grpDataSettings.Enabled = False
                numRAGMinValue.Value = 0
                numRAGMaxValue.Value = 100
                Me.Height = 590

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Checks_frmQA_Template_Detail.cboDataType_SelectedValueChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Call DalviTra.Log.Exception(User, ex)
        End Try
    End Sub

    Private Sub numGreenMin_ValueChanged(sender As Object, e As EventArgs) Handles numGreenMin.ValueChanged
        Try
            ' While green min is below the RAG maximum, green max's floor follows it (RAG max 100,
            ' green min 40 gives green max at least 40); at or above the RAG maximum both are
            ' pinned to that maximum, and re-setting numGreenMin here re-raises this handler only
            ' if the value actually changes.
            If numGreenMin.Value < numRAGMaxValue.Value Then
                numGreenMax.Minimum = numGreenMin.Value
            ElseIf numGreenMin.Value >= numRAGMaxValue.Value Then
                numGreenMin.Value = numRAGMaxValue.Value
                numGreenMax.Value = numRAGMaxValue.Value
                numGreenMax.Minimum = numRAGMaxValue.Value

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Checks_frmQA_Template_Detail.numGreenMin_ValueChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Call DalviTra.Log.Exception(User, ex)
        End Try
    End Sub

    Private Sub numAmberMin_ValueChanged(sender As Object, e As EventArgs) Handles numAmberMin.ValueChanged
        Try
            ' Same rule as numGreenMin_ValueChanged, applied to the amber pair.
            If numAmberMin.Value < numRAGMaxValue.Value Then
                numAmberMax.Minimum = numAmberMin.Value
            ElseIf numAmberMin.Value >= numRAGMaxValue.Value Then
                numAmberMin.Value = numRAGMaxValue.Value
                numAmberMax.Value = numRAGMaxValue.Value
                numAmberMax.Minimum = numRAGMaxValue.Value

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Checks_frmQA_Template_Detail.numAmberMin_ValueChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Call DalviTra.Log.Exception(User, ex)
        End Try
    End Sub
End Class
