''' <summary>
''' Edits one cold store record in a modal dialog. A caller passes an ID to ShowDialog, which builds
''' the Coldstore object. The Load handler then either swaps it for a blank one (when the ID is
''' Guid.Empty) or copies it into the controls through LoadData. The code and name boxes drive
''' red/green lights, and cmdSave_Click copies the controls back into the same ColdStore object and
''' saves it. cmdRacks_Click saves first and then opens the racks form for that store, and the form
''' disposes itself when closed.
''' </summary>
Public Class frmColdStore_Header_Detail

    ''' <summary>
    ''' Set by ShowDialog, replaced in Load for a new store or reloaded in LoadData, then filled
    ''' from the controls and saved by cmdSave_Click.
    ''' </summary>
    Protected ColdStore As DalviTra.Coldstore

#Region "     Show / Load"

    ''' <summary>
    ''' Guid.Empty means a new store; the Load handler, which runs inside MyBase.ShowDialog, checks
    ''' the ID of the object built here.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal ID As System.Guid) As DialogResult

        Me.ColdStore = New DalviTra.Coldstore(ID)

        Return MyBase.ShowDialog()

    End Function

    Private Sub frmColdStore_Header_Detail_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed

        ' A disposed form cannot be shown again, so each instance serves one showing.
        Me.Dispose()

    End Sub

    Private Sub frmColdStore_Header_Detail_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load

        Try

            ' Any setting value other than true, in any letter case, hides the site picker, its
            ' label and the racks button.
            If DalviTra.Settings.Setting("EnableStaplesBespoke", False).ToUpper <> Boolean.TrueString.ToUpper Then

                cboSite.Visible = False
                lblSiteLabel.Visible = False
                cmdRacks.Visible = False

            End If

            cboSite.DataSource = DalviTra.Site.List()
            cboSite.DisplayMember = "Name"
            cboSite.ValueMember = "ID"

            cboRemoteSensor.DataSource = DalviTra.External.Remote_Sensor.List(True, "")
            ' A NONE row with Guid.Empty goes first so a store can have no sensor.
            Dim NewRow = CType(Me.cboRemoteSensor.DataSource, DataTable).NewRow
            NewRow("ID") = Guid.Empty
            NewRow("DeviceName") = "NONE"
            CType(Me.cboRemoteSensor.DataSource, DataTable).Rows.InsertAt(NewRow, 0)
            cboRemoteSensor.DisplayMember = "DeviceName"
            cboRemoteSensor.ValueMember = "ID"

            ' A new store gets a blank object, so the boxes stay empty until the user types.
            If Me.ColdStore.ID = Guid.Empty Then
                Me.ColdStore = New DalviTra.Coldstore
                Me.lblColdStoreName.Text = "NEW COLD STORE"
            Else
                Me.LoadData()
            End If

        Catch ex As Exception

            MessageBox.Show(ex.Message, "Cold_Store_Maintenance.frmCold_Store_Header_Detail.frmColdStore_Header_Detail_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(Cold_Store_Maintenance.frmColdStore.CurrentUser, ex)

        End Try

    End Sub

#End Region

#Region "     Load Form Data"

    Protected Sub LoadData()

        Try

            Me.txtColdStoreCode.Text = Me.ColdStore.Code
            Me.txtName.Text = Me.ColdStore.Name
            chkEnabled.Checked = Me.ColdStore.Enabled
            chkOrganic.Checked = Me.ColdStore.Organic
            ' The code, name and flags above come from the object built in ShowDialog, while the
            ' caption, site and sensor below come from this fresh instance of the same ID, which
            ' later saves go through.
            Me.ColdStore = New DalviTra.Coldstore(Me.ColdStore.ID)
            Me.lblColdStoreName.Text = Me.ColdStore.Name
            cboSite.SelectedValue = Me.ColdStore.Site
            cboRemoteSensor.SelectedValue = Me.ColdStore.Sensor

        Catch ex As Exception

            MessageBox.Show(ex.Message, "Cold_Store_Maintenance.frmCold_Store_Header_Detail.LoadData", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(Cold_Store_Maintenance.frmColdStore.CurrentUser, ex)

        End Try

    End Sub

#End Region

#Region "     Text Changed Events"

    Private Sub txtName_TextChanged(sender As Object, e As EventArgs) Handles txtName.TextChanged

        Try

            ' Setting Text in LoadData raises this handler when the value changes, so the lights
            ' follow loaded values; any non-empty text, even spaces, shows green, matching the
            ' save check.
            If Me.txtName.Text.Length > 0 Then

                Me.imgName_Left.Image = My.Resources.GreenLight_Left
                Me.imgName_Right.Image = My.Resources.GreenLight_Right

            Else

                Me.imgName_Left.Image = My.Resources.RedLight_Left
                Me.imgName_Right.Image = My.Resources.RedLight_Right

            End If

        Catch ex As Exception

            MessageBox.Show(ex.Message, "Cold_Store_Maintenance.frmCold_Store_Header_Detail.txtName_TextChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(Cold_Store_Maintenance.frmColdStore.CurrentUser, ex)

        End Try

    End Sub

    Private Sub txtColdStoreCode_TextChanged(sender As Object, e As EventArgs) Handles txtColdStoreCode.TextChanged

        Try

            If Me.txtColdStoreCode.Text.Length > 0 Then

                Me.imgColdStoreCode_Left.Image = My.Resources.GreenLight_Left
                Me.imgColdStoreCode_Right.Image = My.Resources.GreenLight_Right

            Else

                Me.imgColdStoreCode_Left.Image = My.Resources.RedLight_Left
                Me.imgColdStoreCode_Right.Image = My.Resources.RedLight_Right

            End If

        Catch ex As Exception

            MessageBox.Show(ex.Message, "Cold_Store_Maintenance.frmCold_Store_Header_Detail.txtName_TextChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(Cold_Store_Maintenance.frmColdStore.CurrentUser, ex)

        End Try

    End Sub

#End Region

    ''' <summary>
    ''' Saves the store when both the code and the name are filled in (as the lights show); with
    ''' either empty nothing is saved and the form stays open. Closes the form with OK only when
    ''' the Save button itself was pressed, since cmdRacks_Click also saves through here.
    ''' </summary>
    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click

        Try

            ' An empty code or name exits without saving or closing.
            If Not (Me.txtColdStoreCode.Text.Length > 0 And Me.txtName.Text.Length > 0) Then Return

            Me.ColdStore.Code = Me.txtColdStoreCode.Text
            Me.ColdStore.Name = Me.txtName.Text
            Me.ColdStore.Enabled = chkEnabled.Checked
            Me.ColdStore.Organic = chkOrganic.Checked
            Me.ColdStore.Site = cboSite.SelectedValue
            ' SelectedValue is the chosen row's ID column, so NONE writes Guid.Empty.
            Me.ColdStore.Sensor = cboRemoteSensor.SelectedValue
            Me.ColdStore.LastModifiedBy = Cold_Store_Maintenance.frmColdStore.CurrentUser.ID
            Me.ColdStore.Save()

            ' Setting DialogResult on a modal form closes it, which fires FormClosed and disposes
            ' the form.
            If sender Is cmdSave Then Me.DialogResult = DialogResult.OK

        Catch ex As Exception

            MessageBox.Show(ex.Message, "Cold_Store_Maintenance.frmCold_Store_Header_Detail.cmdSave_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(Cold_Store_Maintenance.frmColdStore.CurrentUser, ex)

        End Try

    End Sub

    Private Sub cmdRacks_Click(sender As Object, e As EventArgs) Handles cmdRacks.Click

        Try

            ' Passing this button as sender saves without closing; any save error is shown and
            ' logged inside cmdSave_Click, not thrown here.
            cmdSave_Click(sender, e)

            ' A new store opens the racks form only if its ID is no longer empty after the save
            ' attempt; an existing store already has an ID, so it opens even when the save
            ' returned early on empty fields.
            If Me.ColdStore.ID = Guid.Empty Then

                MessageBox.Show("Unable to save, please try again", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

            Else

                frmRacks.ShowDialog(Cold_Store_Maintenance.frmColdStore.CurrentUser, Me.ColdStore)

            End If

        Catch ex As Exception

            MessageBox.Show(ex.Message, "Cold_Store_Maintenance.frmCold_Store_Header_Detail.cmdRacks_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(Cold_Store_Maintenance.frmColdStore.CurrentUser, ex)

        End Try

    End Sub
End Class
