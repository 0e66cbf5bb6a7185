' Edits one variety record in a modal dialog. ShowDialog receives the ID, and the Load handler
' fills the lookup combos, then either starts a blank Variety or reloads the stored one into the
' controls. Red and green light images mark the required inputs: the product group light is set
' once at load, and the code and name lights follow every text change. Save checks the required
' inputs, copies the control values onto the Variety, saves it and returns OK. LoadControls,
' LoadData and cmdSave_Click must all agree on whether the external code uses the combo or the
' text box.
Imports DalviTra

Public Class frmVarietyDetails

    Protected Variety As Variety
    Protected ProductGroup As Product_Group


    ''' <summary>
    ''' Callers must use this overload so that Variety exists before Load runs, because Load reads
    ''' Variety.ID and would fail on a Nothing object.
    ''' </summary>
    Public Shadows Function ShowDialog(ID As Guid) As System.Windows.Forms.DialogResult
        ' Load replaces this object, so here it only carries the ID.
        Variety = New Variety(ID)
        Return MyBase.ShowDialog()
    End Function

#Region "Form Events"

    Private Sub frmVarietyDetails_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Disposes the form after it closes, so a form instance cannot be shown a second time.
        MyBase.Dispose()
    End Sub

    Private Sub frmVarietyDetails_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            LoadControls()

            ' An empty Guid means a new record, which gets a fresh parameterless Variety.
            If Variety.ID = Guid.Empty Then
                Variety = New Variety
                lbVarietyName.Text = "NEW VARIETY"
            Else
                ' Rebuilding from the ID loads the stored values, and the product group is locked
                ' so an existing variety cannot be moved to another group.
                Variety = New Variety(Variety.ID)
                cboProductGroup.Enabled = False
                lbVarietyName.Text = Variety.Name
                LoadData()
            End If


            If cboProductGroup.SelectedValue IsNot Nothing Then
                imgProductGroup_Left.Image = My.Resources.GreenLight_Left
                imgProductGroup_Right.Image = My.Resources.GreenLight_Right
            Else
                imgProductGroup_Left.Image = My.Resources.RedLight_Left
                imgProductGroup_Right.Image = My.Resources.RedLight_Right
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Variety_Maintenance.frmVarietyDetails.frmVarietyDetails_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(frmVarieties.CurrentUser, ex)
        End Try
    End Sub

#End Region

#Region "Methods" 

    Private Sub LoadControls()
        Try

            ' This must run before LoadData, because setting SelectedValue needs the data source
            ' in place.
            cboProductGroup.DataSource = Product_Group.ProductGroups(True, False, Variety.ProductGroup, True)
            cboProductGroup.ValueMember = "ID"
            cboProductGroup.DisplayColumns = "Name"

            ' An empty connection setting means there is no link, and the external code is typed.
            ' The combo's Visible flag then tells cmdSave_Click which control holds the code.
            If Settings.Setting("WoodStarConnection", False) = String.Empty Then
                cboExternalCode.Visible = False
            Else
                ' A row with an empty ID is inserted at the top, so a variety can be left
                ' unlinked, and choosing that row saves an empty external code.
                Dim table As DataTable = External.Woodstar.Varieties
                Dim newRw As DataRow = table.NewRow
                newRw.Item("ID") = String.Empty
                newRw.Item("Name") = My.Resources.Strings.None
                table.Rows.InsertAt(newRw, 0)

                cboExternalCode.DataSource = table
                cboExternalCode.DisplayColumns = "ID;Name"
                cboExternalCode.ValueMember = "ID"
                ' The combo takes the text box's place and size, and the text box is then hidden.
                cboExternalCode.Location = txtExternalCode.Location
                cboExternalCode.Size = txtExternalCode.Size
                txtExternalCode.Visible = False
            End If

        Catch ex As Exception
            ' The method name is added to the message before rethrowing, so the Load handler's
            ' message box shows where the failure happened.
            Throw New Exception(ex.Message & vbCr & "LoadControls", ex)
        End Try
    End Sub

    Protected Sub LoadData()
        Try
            cboProductGroup.SelectedValue = Variety.ProductGroup
            txtVarietyCode.Text = Variety.Code
            txtVarietyName.Text = Variety.Name
            chkEnabled.Checked = Variety.Enabled
            ' This uses the same setting test as LoadControls, so the value lands in whichever
            ' control is visible.
            If Settings.Setting("WoodStarConnection", False) <> String.Empty Then
                cboExternalCode.SelectedValue = Variety.ExternalCode
            Else
                txtExternalCode.Text = Variety.ExternalCode
            End If
        Catch ex As Exception
            Throw New Exception(ex.Message & vbCr & "LoadData", ex)
        End Try
    End Sub

#End Region

#Region "Control Events"

    Private Sub txtVarietyCode_TextChanged(sender As Object, e As EventArgs) Handles txtVarietyCode.TextChanged
        Try
            If txtVarietyCode.Text.Trim().Length > 0 Then
                imgVarietyCode_Left.Image = My.Resources.GreenLight_Left
                imgVarietyCode_Right.Image = My.Resources.GreenLight_Right
            Else
                imgVarietyCode_Left.Image = My.Resources.RedLight_Left
                imgVarietyCode_Right.Image = My.Resources.RedLight_Right
            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message, "Variety_Maintenance.frmVarietyDetails.txtVarietyCode_TextChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(frmVarieties.CurrentUser, ex)
        End Try
    End Sub

    Private Sub txtVarietyName_TextChanged(sender As Object, e As EventArgs) Handles txtVarietyName.TextChanged
        Try
            If txtVarietyName.Text.Trim().Length > 0 Then
                imgVarietyName_Left.Image = My.Resources.GreenLight_Left
                imgVarietyName_Right.Image = My.Resources.GreenLight_Right
            Else
                imgVarietyName_Left.Image = My.Resources.RedLight_Left
                imgVarietyName_Right.Image = My.Resources.RedLight_Right
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Variety_Maintenance.frmVarietyDetails.txtVarietyName_TextChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(frmVarieties.CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Try
            ' If any required input is empty, the click returns without a message, and only the
            ' red lights show what is missing.
            If cboProductGroup.SelectedValue Is Nothing Then
                Exit Sub
            ElseIf txtVarietyCode.Text.Trim().Length = 0 Then
                Exit Sub
            ElseIf txtVarietyName.Text.Trim().Length = 0 Then
                Exit Sub
            End If

            Dim code As String
            If cboExternalCode.Visible Then
                ' Picking the None row gives an empty string here.
                code = cboExternalCode.SelectedValue.ToString()
            Else
                code = txtExternalCode.Text.Trim()
            End If

            Variety.ProductGroup = cboProductGroup.SelectedValue
            Variety.Code = txtVarietyCode.Text
            Variety.Name = txtVarietyName.Text
            Variety.Enabled = chkEnabled.Checked
            ' The editing user comes from the list form's current user.
            Variety.LastModifiedBy = frmVarieties.CurrentUser.ID
            Variety.ExternalCode = code
            Variety.Save()

            ' Setting DialogResult closes the modal form, so callers see OK only after Save
            ' succeeds, and an exception leaves the dialog open.
            Me.DialogResult = Windows.Forms.DialogResult.OK
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Variety_Maintenance.frmVarietyDetails.cmdSave_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(frmVarieties.CurrentUser, ex)
        End Try
    End Sub

#End Region

End Class
