' A modal dialog that creates or edits one field record for a supplier. The ShowDialog overload
' stores the user and supplier and wraps the requested ID in a Field; Load runs during that call
' and reads those members. Load fills the farm list and picks between an external-code drop-down
' and a text box based on a connection setting. It then starts a blank record or reloads the
' stored one and copies it into the controls through LoadData. Save checks the inputs, copies the
' controls back into Field, saves it and closes with OK.
Imports DalviTra
Imports System.Windows.Forms

Public Class frmFieldDetails
#Region "Member Variables"
    ''' <summary>
    ''' The record being edited; Load replaces the instance built in ShowDialog, and cmdSave_Click
    ''' writes the controls into it.
    ''' </summary>
    Protected Field As Field
    Protected Farm As Farm
    Protected Supplier As Supplier
    Protected CurrentUser As User

#End Region

#Region "Properties"
#End Region

#Region "Methods"
    ''' <summary>
    ''' Load runs inside MyBase.ShowDialog, so CurrentUser, Supplier and Field must be set first.
    ''' When no supplier is passed, a new Supplier is used, and its ID both filters the farm list
    ''' and is stored on the record.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal User As User, ByVal ID As Guid, Optional ByVal _Supplier As Supplier = Nothing) As System.Windows.Forms.DialogResult
        If _Supplier Is Nothing Then _Supplier = New Supplier

        CurrentUser = User
        Supplier = _Supplier
        ' This Field only carries the ID to Load, which either discards it or rebuilds it from the
        ' same ID.
        Field = New Field(ID)

        Return MyBase.ShowDialog()
    End Function

#End Region

#Region "Events"
    ''' <summary>
    ''' The form is disposed as soon as it closes, so each call needs a new instance; the caller
    ''' reads the outcome from ShowDialog's return value.
    ''' </summary>
    Private Sub frmFieldDetails_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    Private Sub frmFieldDetails_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Only farms of the current supplier are offered; with ValueMember set to ID,
            ' SelectedValue is the farm ID written to FarmID on save.
            Me.cboFarm.DataSource = Farm.List(Supplier.ID)
            Me.cboFarm.ValueMember = "ID"
            Me.cboFarm.DisplayColumns = "Name"

            ' Setup External Code
            If Settings.Setting("WoodStarConnection", False) = String.Empty Then
                Me.cboExternalCode.Visible = False

            Else
                ' The drop-down replaces the free-text box only when the connection setting is not
                ' empty.
                Dim External_Codes As DataTable = External.Woodstar.Locations

                ' See if empty row exists
                Dim row As DataRow = External_Codes.NewRow
                ' The extra first row has an empty ID, so choosing the None entry saves an empty
                ' external code, the same as a blank text box.
                row.Item("ID") = String.Empty
                row.Item("Name") = My.Resources.Strings.None

                ' Insert at zero index
                External_Codes.Rows.InsertAt(row, 0)

                Me.cboExternalCode.DataSource = External_Codes
                Me.cboExternalCode.DisplayColumns = "Name"
                Me.cboExternalCode.ValueMember = "ID"

                ' Override
                Me.cboExternalCode.Location = txtExternalCode.Location
                Me.cboExternalCode.Size = txtExternalCode.Size

                ' Hide Text Box
                txtExternalCode.Visible = False
            End If

            ' An empty Guid marks a new record; its controls keep their designer defaults.
            If Field.ID = Guid.Empty Then
                Field = New Field
                Me.lblFieldName.Text = "NEW FIELD"

            Else
                Field = New Field(Field.ID)
                Me.lblFieldName.Text = Field.Name
                ' Acreage is loaded here rather than in LoadData.
                Me.numAcreage.Value = Field.Acreage

                ' Load Data
                LoadData()
            End If

            ' The farm indicator turns green whenever the combo exists, whereas the text
            ' indicators below follow their contents.
            If Not Me.cboFarm Is Nothing Then
                Me.imgFarm_Left.Image = My.Resources.GreenLight_Left
                Me.imgFarm_Right.Image = My.Resources.GreenLight_Right
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Field_Maintenance.frmFieldDetails.frmFieldDetails_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub txtField_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtField.TextChanged
        Try
            ' Trimming makes whitespace-only text count as empty, matching the checks in
            ' cmdSave_Click.
            If Me.txtField.Text.Trim.Length > 0 Then
                Me.imgField_Left.Image = My.Resources.GreenLight_Left
                Me.imgField_Right.Image = My.Resources.GreenLight_Right
            Else
                Me.imgField_Left.Image = My.Resources.RedLight_Left
                Me.imgField_Right.Image = My.Resources.RedLight_Right
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Field_Maintenance.frmFieldDetails.txtField_TextChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
    Private Sub txtName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.TextChanged
        Try
            If Me.txtName.Text.Trim.Length > 0 Then
                Me.imgFieldName_Left.Image = My.Resources.GreenLight_Left
                Me.imgFieldName_Right.Image = My.Resources.GreenLight_Right
            Else
                Me.imgFieldName_Left.Image = My.Resources.RedLight_Left
                Me.imgFieldName_Right.Image = My.Resources.RedLight_Right
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Field_Maintenance.frmFieldDetails.txtName_TextChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub txtLocation_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLocation.TextChanged
        Try
            If Me.txtLocation.Text.Trim.Length > 0 Then
                Me.imgLocation_Left.Image = My.Resources.GreenLight_Left
                Me.imgLocation_Right.Image = My.Resources.GreenLight_Right
            Else
                Me.imgLocation_Left.Image = My.Resources.RedLight_Left
                Me.imgLocation_Right.Image = My.Resources.RedLight_Right
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Field_Maintenance.frmFieldDetails.txtLocation_TextChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub


    ''' <summary>
    ''' Nothing is written to Field, so cancelling leaves the stored record unchanged.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Dispose()
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Try
            ' The checks run in order and the first failure shows its message and stops, so only
            ' one problem is reported per click.
            If Me.txtField.Text.Trim.Length = 0 Then
                MessageBox.Show(My.Resources.Strings.Field_Must_Not_Be_Blank_Body, My.Resources.Strings.Field_Must_Not_Be_Blank_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            ElseIf Me.txtName.Text.Trim.Length = 0 Then
                MessageBox.Show(My.Resources.Strings.Name_Must_Not_Be_Blank_Body, My.Resources.Strings.Name_Must_Not_Be_Blank_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            ElseIf Me.txtLocation.Text.Trim.Length = 0 Then
                MessageBox.Show(My.Resources.Strings.Location_Must_Not_Be_Blank_Body, My.Resources.Strings.Location_Must_Not_Be_Blank_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            ElseIf Me.chkEnabled.Checked = False And Field.Enabled = True AndAlso Plot.List(Field.ID, True).Rows.Count > 0 Then
                MessageBox.Show(My.Resources.Strings.Field_With_Plots_Enabled_Body, My.Resources.Strings.Field_With_Plots_Enabled_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            ' Set Variables
            Field.Field_Code = Me.txtField.Text
            Field.Name = Me.txtName.Text
            Field.Location = Me.txtLocation.Text
            Field.Enabled = Me.chkEnabled.Checked
            Field.LastModifiedBy = CurrentUser.ID
            Field.FarmID = Me.cboFarm.SelectedValue
            Field.Supplier = Supplier.ID

            ' Load made the drop-down visible only when the connection setting was present, so
            ' this picks whichever input was shown.
            If cboExternalCode.Visible Then
                Field.ExternalCode = cboExternalCode.SelectedValue.ToString
            Else
                Field.ExternalCode = txtExternalCode.Text
            End If

            Field.Acreage = numAcreage.Value

            ' Setting DialogResult after a successful save closes the modal dialog; if Save
            ' throws, the form stays open with the error shown.
            Field.Save()

            Me.DialogResult = System.Windows.Forms.DialogResult.OK

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Field_Maintenance.frmFieldDetails.cmdSave_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Protected Sub LoadData()
        Try
            ' Load Properties Into Form
            Me.cboFarm.SelectedValue = Field.FarmID
            Me.txtField.Text = Field.Field_Code
            Me.txtName.Text = Field.Name
            Me.txtLocation.Text = Field.Location
            Me.chkEnabled.Checked = Field.Enabled
            Me.cboFarm.SelectedValue = Field.FarmID

            ' The setting is read again so the loaded value goes into the same control Load chose
            ' to show.
            If Settings.Setting("WoodStarConnection", False) <> String.Empty Then
                Me.cboExternalCode.SelectedValue = Field.ExternalCode
                txtExternalCode.Visible = False
            Else
                txtExternalCode.Text = Field.ExternalCode
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Field_Maintenance.frmFieldDetails.LoadData", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
#End Region

End Class
