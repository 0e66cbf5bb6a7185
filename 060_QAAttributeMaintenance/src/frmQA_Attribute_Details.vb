' Provides a modal editor for one QA attribute that belongs to a product. ShowDialog stores the
' attribute ID, the product and the user before the form loads. Load then either starts a blank
' attribute or rebuilds it from its ID and pushes its values into the controls. The data type
' handler and the min/max handlers control which inputs are visible and which ranges they accept.
' Save copies the controls back into the attribute and persists it. Copy reuses Save and relies on
' the SaveSucceeded flag, because Save reports its own errors instead of throwing them.
Imports DalviTra

Public Class frmQA_Attribute_Details
    Protected CurrentUser As User
    ''' <summary>
    ''' Holds only the requested ID until Load replaces it with a fully constructed instance, which
    ''' cmdSave_Click then fills and saves.
    ''' </summary>
    Protected QA_Attribute As QA_Product_Attribute
    Protected Product As Product
    ''' <summary>
    ''' Set by cmdSave_Click and read by cmdCopy_Click, because cmdSave_Click catches its own
    ''' exceptions and gives the caller no other signal that it failed.
    ''' </summary>
    Private SaveSucceeded As Boolean

    '-------------------------------------------------------------------------------------------
    'Name: 		ShowDialog
    'Type:	    Function
    'Purpose: 	Displays the Form
    '-------------------------------------------------------------------------------------------
    Public Overloads Function ShowDialog(ByVal ID As Guid, Product_ As Product, ByVal CurrentUser As User) As System.Windows.Forms.DialogResult
        'Updates the Member Variables
        QA_Attribute = New QA_Product_Attribute(ID)
        ' Only Product.ID is used, when saving, to tie the attribute to its product.
        Product = Product_
        ' Me is required because the parameter has the same name as the field.
        Me.CurrentUser = CurrentUser

        ' Load runs inside this call, so the fields above must be set before it; the call returns
        ' once DialogResult is set, for example to OK by a successful save.
        Return MyBase.ShowDialog()
    End Function
    ''' <summary>
    ''' Disposes the form when it closes, so each instance is meant to be shown only once.
    ''' </summary>
    Private Sub frmQA_Attribute_Details_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        MyBase.Dispose()
    End Sub
    Private Sub frmQA_Attribute_Details_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' Setting the index fires cboDataType_SelectedIndexChanged, which lays out and resets
            ' the controls for the first data type before any stored values are applied.
            cboDataType.SelectedIndex = 0
            cboBooleanFailsOn.SelectedIndex = 0

            ' An empty ID means a new attribute is being created rather than an existing one
            ' edited.
            If QA_Attribute.ID = Guid.Empty Then
                QA_Attribute = New QA_Product_Attribute
                lblQAAttribute.Text = " NEW ATTRIBUTE"
                ' Runs the max handler first and then the min handler, so the status inputs take
                ' their bounds from the current range even though no value has changed.
                numMaxNumber_ValueChanged(sender, e)
                numMinNumber_ValueChanged(sender, e)
            Else
                ' Builds the attribute again from its ID, so the controls show the stored values
                ' as they are now.
                QA_Attribute = New QA_Product_Attribute(QA_Attribute.ID)
                lblQAAttribute.Text = QA_Attribute.Name
                LoadData()
            End If
            ' Reapplies the lower bound in both branches, which also covers the case where
            ' LoadData set numMinNumber to a value it already held and so raised no ValueChanged.
            numMinNumber_ValueChanged(Me, New System.EventArgs)
        Catch ex As Exception
            ' Each handler shows the message and logs it against the current user instead of
            ' rethrowing, so the dialog stays open after an error.
            MessageBox.Show(ex.Message, "QA_Attribute_Maintenance.frmQA_Attribute_Details.frmQA_Attribute_Details_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Copies the attribute into the controls; if a Value assignment falls outside a control's
    ''' current Minimum or Maximum, it throws, and the fields after it stay unloaded.
    ''' </summary>
    Protected Sub LoadData()
        Try
            txtName.Text = QA_Attribute.Name
            chkEnabled.Checked = QA_Attribute.Enabled
            ' Must come before the numeric fields, because changing the data type fires the layout
            ' handler, which zeroes those values and resets the sort order.
            cboDataType.Text = QA_Attribute.DataType
            ' Each of these assignments fires its ValueChanged handler, so the status inputs take
            ' their bounds from the loaded range before their own values are set below.
            numMinNumber.Value = QA_Attribute.MinNumber
            numMaxNumber.Value = QA_Attribute.MaxNumber
            numDecimalPlaces.Value = QA_Attribute.DecimalPlaces
            ' Loaded after the range so that the bounds already reflect MinNumber and MaxNumber.
            numStatusGreenMinValue.Value = QA_Attribute.Status_GreenMinValue
            numStatusGreenMaxValue.Value = QA_Attribute.Status_GreenMaxValue
            numStatusAmberMinValue.Value = QA_Attribute.Status_AmberMinValue
            numStatusAmberMaxValue.Value = QA_Attribute.Status_AmberMaxValue
            chkMandatory.Checked = QA_Attribute.Mandatory
            chkAffectsRAG.Checked = QA_Attribute.AffectsRAGResult
            cboBooleanFailsOn.Text = QA_Attribute.BooleanFailsRAGOn
            chkDespatchable.Checked = QA_Attribute.DespatchableTypeCheck
            numSortOrder.Value = QA_Attribute.SortOrder
            chkBooleanFailsToRed.Checked = QA_Attribute.BooleanFailsToRed
            ' The match ignores case; any value other than MINOR or MAJOR selects None.
            If QA_Attribute.LevelOfCheck.ToUpper = "MINOR" Then
                optCheckLevel_Minor.Checked = True
            ElseIf QA_Attribute.LevelOfCheck.ToUpper = "MAJOR" Then
                optCheckLevel_Major.Checked = True
            Else
                optCheckLevel_None.Checked = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Attribute_Maintenance.frmQA_Attribute_Details.LoadData", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Lights the name indicator green for any non-empty text and red when empty, which mirrors the
    ''' save rule that a name is required.
    ''' </summary>
    Private Sub txtName_TextChanged(sender As Object, e As EventArgs) Handles txtName.TextChanged
        Try
            If txtName.Text.Length > 0 Then
                Me.imgName_Left.Image = My.Resources.GreenLight_Left
                Me.imgName_Right.Image = My.Resources.GreenLight_Right
            Else
                Me.imgName_Left.Image = My.Resources.RedLight_Left
                Me.imgName_Right.Image = My.Resources.RedLight_Right
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Attribute_Maintenance.frmQA_Attribute_Details.txtAttribute_TextChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Hides and zeroes every type-specific input first, then reveals only what the chosen type
    ''' uses. Any type not matched below keeps the compact 350-pixel layout with everything hidden.
    ''' </summary>
    Private Sub cboDataType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboDataType.SelectedIndexChanged
        Try
            numDecimalPlaces.Visible = False
            lblDecimalPlaces.Visible = False
            ' Zero decimal places also resets the status inputs' DecimalPlaces through
            ' numDecimalPlaces_ValueChanged.
            numDecimalPlaces.Value = 0
            numStatusAmberMaxValue.Visible = False
            numStatusAmberMinValue.Visible = False
            numStatusGreenMaxValue.Visible = False
            numStatusGreenMinValue.Visible = False
            lblStatusAmberMaxValue.Visible = False
            lblStatusAmberMinValue.Visible = False
            lblStatusGreenMaxValue.Visible = False
            lblStatusGreenMinValue.Visible = False
            numMinNumber.Value = 0
            numMaxNumber.Value = 0
            numStatusAmberMaxValue.Value = 0
            numStatusAmberMinValue.Value = 0
            numStatusGreenMaxValue.Value = 0
            numStatusGreenMinValue.Value = 0
            grpRAG.Visible = False
            lblRAGMaxValue.Visible = False
            lblRAGMaxValue2.Visible = False
            lblRagMinValue.Visible = False
            lblRAGMinValue2.Visible = False
            numMaxNumber.Visible = False
            numMinNumber.Visible = False
            chkAffectsRAG.Visible = False
            lblBooleanFailsOn.Visible = False
            cboBooleanFailsOn.Visible = False
            grpRAG.Visible = False
            gbCheckLevel.Visible = False
            ' Resets the check level, so only Calculated Percentage shows the group and keeps a
            ' level other than None.
            optCheckLevel_None.Checked = True
            numMinNumber.Enabled = True
            numMaxNumber.Enabled = True
            chkBooleanFailsToRed.Visible = False
            Me.Height = 350
            If cboDataType.Text.ToUpper = "NUMERIC" Then
                numDecimalPlaces.Visible = True
                lblDecimalPlaces.Visible = True
                numDecimalPlaces.Enabled = True
                numStatusAmberMaxValue.Visible = True
                numStatusAmberMinValue.Visible = True
                numStatusGreenMaxValue.Visible = True
                numStatusGreenMinValue.Visible = True
                lblStatusAmberMaxValue.Visible = True
                lblStatusAmberMinValue.Visible = True
                lblStatusGreenMaxValue.Visible = True
                lblStatusGreenMinValue.Visible = True
                grpRAG.Visible = True
                lblRAGMaxValue.Visible = True
                lblRAGMaxValue2.Visible = True
                lblRagMinValue.Visible = True
                lblRAGMinValue2.Visible = True
                numMaxNumber.Visible = True
                numMinNumber.Visible = True
                chkAffectsRAG.Visible = True
                grpRAG.Visible = True
                Me.Height = 612
                lblDecimalPlaces.Text = "Decimal Places"

            ElseIf cboDataType.Text.ToUpper = "BOOLEAN" Then

                chkAffectsRAG.Visible = True
                cboBooleanFailsOn.Visible = True
                lblBooleanFailsOn.Visible = True
                chkBooleanFailsToRed.Visible = True

            ElseIf cboDataType.Text.ToUpper = "CALCULATED PERCENTAGE" Then
                numDecimalPlaces.Visible = True
                lblDecimalPlaces.Visible = True
                numDecimalPlaces.Enabled = False
                numStatusAmberMaxValue.Visible = True
                numStatusAmberMinValue.Visible = True
                numStatusGreenMaxValue.Visible = True
                numStatusGreenMinValue.Visible = True
                lblStatusAmberMaxValue.Visible = True
                lblStatusAmberMinValue.Visible = True
                lblStatusGreenMaxValue.Visible = True
                lblStatusGreenMinValue.Visible = True
                grpRAG.Visible = True
                lblRAGMaxValue.Visible = True
                lblRAGMaxValue2.Visible = True
                lblRagMinValue.Visible = True
                lblRAGMinValue2.Visible = True
                numMaxNumber.Visible = True
                numMinNumber.Visible = True
                chkAffectsRAG.Visible = True
                grpRAG.Visible = True
                gbCheckLevel.Visible = True
                ' Fixes the range at 0 to 100 and locks it. Setting the max to 100 fires its
                ' handler, which caps the status inputs and numMinNumber at 100.
                numMinNumber.Value = 0
                numMaxNumber.Value = 100
                numMinNumber.Enabled = False
                numMaxNumber.Enabled = False
                Me.Height = 612
            End If
            ' Image forces a locked sort order of 100; every other type resets it to 1, so
            ' switching type discards any sort order entered earlier until LoadData sets it again.
            If cboDataType.Text.ToUpper = "IMAGE" Then
                numSortOrder.Value = 100
                numSortOrder.Enabled = False
            Else
                numSortOrder.Enabled = True
                numSortOrder.Value = 1
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Attribute_Maintenance.frmQA_Attribute_Details.cboDataType_SelectedIndexChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Try
            ' Cleared before the name check, so an empty name returns with the flag false and
            ' cmdCopy_Click stops.
            SaveSucceeded = False
            'Name Must be Set
            If txtName.Text.Length = 0 Then Return

            'Bind Propetries to Screen
            QA_Attribute.Name = txtName.Text
            QA_Attribute.DataType = cboDataType.Text
            QA_Attribute.DecimalPlaces = CInt(numDecimalPlaces.Value)
            QA_Attribute.LastModifiedBy = CurrentUser.ID
            QA_Attribute.Enabled = chkEnabled.Checked
            QA_Attribute.Product = Product.ID
            ' Rounds each status limit to the chosen decimal places; Math.Round on a Decimal
            ' rounds midpoints to even, so 12.345 with 2 places is stored as 12.34.
            QA_Attribute.Status_GreenMinValue = Math.Round(numStatusGreenMinValue.Value, CInt(numDecimalPlaces.Value))
            QA_Attribute.Status_GreenMaxValue = Math.Round(numStatusGreenMaxValue.Value, CInt(numDecimalPlaces.Value))
            QA_Attribute.Status_AmberMinValue = Math.Round(numStatusAmberMinValue.Value, CInt(numDecimalPlaces.Value))
            QA_Attribute.Status_AmberMaxValue = Math.Round(numStatusAmberMaxValue.Value, CInt(numDecimalPlaces.Value))
            QA_Attribute.Mandatory = chkMandatory.Checked
            QA_Attribute.AffectsRAGResult = chkAffectsRAG.Checked
            ' CInt rounds to a whole number, so the range is always saved as integers.
            QA_Attribute.MinNumber = CInt(numMinNumber.Value)
            QA_Attribute.MaxNumber = CInt(numMaxNumber.Value)
            QA_Attribute.DespatchableTypeCheck = chkDespatchable.Checked
            ' Non-Boolean types clear BooleanFailsRAGOn but leave BooleanFailsToRed at whatever
            ' value the attribute already had.
            If cboDataType.Text.ToUpper = "BOOLEAN" Then
                QA_Attribute.BooleanFailsRAGOn = cboBooleanFailsOn.Text
                QA_Attribute.BooleanFailsToRed = chkBooleanFailsToRed.Checked
            Else
                QA_Attribute.BooleanFailsRAGOn = ""
            End If
            QA_Attribute.SortOrder = CInt(numSortOrder.Value)
            ' The words stored here are the ones LoadData matches, without regard to case, when
            ' the form is reopened.
            If optCheckLevel_Major.Checked Then
                QA_Attribute.LevelOfCheck = "Major"
            ElseIf optCheckLevel_Minor.Checked Then
                QA_Attribute.LevelOfCheck = "Minor"
            Else
                QA_Attribute.LevelOfCheck = "None"
            End If

            'Saves the Attribute
            QA_Attribute.Save(False)
            ' Reached only if Save did not throw. When the copy button is the sender, DialogResult
            ' is left unset, so the modal form stays open for the copy step.
            SaveSucceeded = True

            'Sets the Dialogue Result
            If sender IsNot cmdCopy Then Me.DialogResult = DialogResult.OK
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Attribute_Maintenance.frmQA_Attribute_Details.cmdSave_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Keeps the four status inputs showing the same precision that will be used to round them on
    ''' save.
    ''' </summary>
    Private Sub numDecimalPlaces_ValueChanged(sender As Object, e As EventArgs) Handles numDecimalPlaces.ValueChanged
        Try
            numStatusAmberMaxValue.DecimalPlaces = CInt(numDecimalPlaces.Value)
            numStatusAmberMinValue.DecimalPlaces = CInt(numDecimalPlaces.Value)
            numStatusGreenMaxValue.DecimalPlaces = CInt(numDecimalPlaces.Value)
            numStatusGreenMinValue.DecimalPlaces = CInt(numDecimalPlaces.Value)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Attribute_Maintenance.frmQA_Attribute_Details.numDecimalPlaces_ValueChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' The minimum becomes the lower bound of the max input and of all four status inputs; for
    ''' example, a minimum of 10 raises any status value below 10 up to 10.
    ''' </summary>
    Private Sub numMinNumber_ValueChanged(sender As Object, e As EventArgs) Handles numMinNumber.ValueChanged
        Try
            numMaxNumber.Minimum = CInt(numMinNumber.Value)
            numStatusAmberMaxValue.Minimum = CInt(numMinNumber.Value)
            numStatusAmberMinValue.Minimum = CInt(numMinNumber.Value)
            numStatusGreenMaxValue.Minimum = CInt(numMinNumber.Value)
            numStatusGreenMinValue.Minimum = CInt(numMinNumber.Value)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Attribute_Maintenance.frmQA_Attribute_Details.numMinNumber_ValueChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' The maximum caps the min input and all four status inputs, so every status limit stays
    ''' inside the attribute's range.
    ''' </summary>
    Private Sub numMaxNumber_ValueChanged(sender As Object, e As EventArgs) Handles numMaxNumber.ValueChanged
        Try
            numMinNumber.Maximum = CInt(numMaxNumber.Value)
            numStatusAmberMaxValue.Maximum = CInt(numMaxNumber.Value)
            numStatusAmberMinValue.Maximum = CInt(numMaxNumber.Value)
            numStatusGreenMaxValue.Maximum = CInt(numMaxNumber.Value)
            numStatusGreenMinValue.Maximum = CInt(numMaxNumber.Value)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Attribute_Maintenance.frmQA_Attribute_Details.numMinNumber_ValueChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdCopy_Click(sender As Object, e As EventArgs) Handles cmdCopy.Click
        Try
            ' Passes cmdCopy as the sender so that the save does not set DialogResult and close
            ' this form.
            cmdSave_Click(cmdCopy, e)
            If Not SaveSucceeded Then Return

            ' Opens the copy dialog with the attribute just saved, so it starts from the stored
            ' values.
            frmQA_Attribute_Copy_Details.ShowDialog(QA_Attribute)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Attribute_Maintenance.frmQA_Attribute_Details.cmdCopy_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
End Class
