Public Class frmSupplierDetails

    Protected Supplier As DalviTra.Supplier
    Protected booIsFormLoaded As Boolean = False
    Protected CurrentUser As DalviTra.User
    Private booIsSaved As Boolean = False

    '======================================================================
    'Function: Shows of the form
    'Parameter: ID; Current Supplier ID
    '           User_: Current User information
    'Returns: none
    'Description: to show the form
    '======================================================================
    Public Overloads Function ShowDialog(ByVal ID As Guid, ByVal User_ As DalviTra.User) As System.Windows.Forms.DialogResult

        ' Load reads Supplier.ID, and Save reads CurrentUser.ID, so this overload must be the
        ' entry point. The plain ShowDialog leaves both Nothing.
        Me.Supplier = New DalviTra.Supplier(ID)
        Me.CurrentUser = User_

        Return MyBase.ShowDialog()

    End Function

    '======================================================================
    'Function: Close the form and dispose the object from memaory
    'Parameter: None
    'Returns: none
    'Description: to close the for and dispose the object from the memory
    '======================================================================
    Private Sub frmSupplierDetails_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        ' The form disposes itself on close, so an instance cannot be shown a second time. Callers
        ' need a new frmSupplierDetails for each edit.
        MyBase.Dispose()

    End Sub

    '======================================================================
    'Function: Form load
    'Parameter: None
    'Returns: none
    'Description: this form will load the all the drop down list and load data from DB
    '======================================================================
    Private Sub frmSupplierDetails_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim dr As DataRow

        Try

            Me.cboCountry.DataSource = DalviTra.Country.List(True)
            dr = DirectCast(Me.cboCountry.DataSource, DataTable).NewRow()
            ' A NONE row with ID Guid.Empty sits at index 0. Choosing it saves Guid.Empty as
            ' ProduceCountry and loads regions for Guid.Empty.
            dr("ID") = Guid.Empty
            dr("Country") = "NONE"
            DirectCast(Me.cboCountry.DataSource, DataTable).Rows.InsertAt(dr, 0)
            Me.cboCountry.DisplayColumns = "Country"
            Me.cboCountry.ValueMember = "ID"

            Me.booIsFormLoaded = True

            ' These handlers are called directly to set the initial region list and control
            ' visibility. Values set later by LoadData raise the same events again.
            cboCountry_SelectedValueChanged(Me, e)
            chkGang_CheckedChanged(Me, e)
            chkProduce_CheckedChanged(Me, e)

            'Declare and populate a domain object if one doesn't exist
            If Me.Supplier.ID = Guid.Empty Then

                Me.Supplier = New DalviTra.Supplier
                Me.lblSupplierName.Text = "NEW SUPPLIER"

            Else

                Me.Supplier = New DalviTra.Supplier(Supplier.ID)
                Me.lblSupplierName.Text = Me.Supplier.Name
                LoadData()

            End If

        Catch ex As Exception

            MessageBox.Show(ex.Message, "Supplier_Maintenance.frmSuppliersDetails.frmSupplierDetails_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(Me.CurrentUser, ex)

        End Try
    End Sub

    '======================================================================
    'Function: Load data
    'Parameter: None
    'Returns: none
    'Description: fills the controls from the supplier loaded by Load
    '======================================================================
    Private Sub LoadData()

        Try
            Me.txtSupplierCode.Text = Me.Supplier.AccountCode
            Me.txtName.Text = Me.Supplier.Name
            Me.chkEnabled.Checked = Me.Supplier.Enabled
            Me.chkHaulier.Checked = Me.Supplier.Haulier
            ' Produce before HomeGrown, and Gang before its on-cost: unticking either clears the
            ' other.
            Me.chkProduce.Checked = Me.Supplier.Produce
            Me.chkHomeGrown.Checked = Me.Supplier.HomeGrown
            Me.chkGang.Checked = Me.Supplier.Gang
            Me.numGangOnCost.Value = Me.Supplier.GangOnCost
            ' The country rebuilds the region list, so the region is chosen after it.
            Me.cboCountry.SelectedValue = Me.Supplier.ProduceCountry
            Me.cboRegion.SelectedValue = Me.Supplier.ProduceRegion
            Me.txtSupplierAccountingCode.Text = Me.Supplier.AccountingCode
            Me.txtAddressLine1.Text = Me.Supplier.AddressLine1
            Me.txtAddressLine2.Text = Me.Supplier.AddressLine2
            Me.txtCity.Text = Me.Supplier.City
            Me.txtCounty.Text = Me.Supplier.County
            Me.txtCountry.Text = Me.Supplier.Country
            Me.txtPostcode.Text = Me.Supplier.PostCode
            Me.txtMainContact.Text = Me.Supplier.MainContact
            Me.txtMainContactEmail.Text = Me.Supplier.MainContactEmail
            Me.txtAccountsContact.Text = Me.Supplier.AccountsContact
            Me.txtAccountsEmail.Text = Me.Supplier.AccountsEmail
            Me.txtManifestEmail.Text = Me.Supplier.ManifestEmail
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Supplier_Maintenance.frmSuppliersDetails.LoadData", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(Me.CurrentUser, ex)
        End Try

    End Sub

    '======================================================================
    'Function: Check the supplier code text box value
    'Parameter: sender;
    '           e;
    'Returns: none
    'Description: if any value is there in suppler code textbox then its green color otherwise red color
    '======================================================================
    Private Sub txtSupplierCode_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSupplierCode.TextChanged

        Try
            ' The lights mirror the two checks in cmdSave_Click; both fields must be red-free
            ' before Save does anything.
            If Me.txtSupplierCode.Text.Length > 0 Then
                Imgsuppliercode_left.Image = My.Resources.GreenLight_Left
                Imgsuppliercode_right.Image = My.Resources.GreenLight_Right
            Else
                Imgsuppliercode_left.Image = My.Resources.RedLight_Left
                Imgsuppliercode_right.Image = My.Resources.RedLight_Right
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Supplier_Maintenance.frmSuppliersDetails.txtSupplierCode_TextChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub
    '======================================================================
    'Function: Check the supplier name text box value
    'Parameter: sender;
    '           e;
    'Returns: none
    'Description: if any value is there in suppler name textbox then its green color otherwise red color
    '======================================================================
    Private Sub txtName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtName.TextChanged
        Try
            If Me.txtName.Text.Length > 0 Then
                Imgname_left.Image = My.Resources.GreenLight_Left
                Imgname_right.Image = My.Resources.GreenLight_Right
            Else
                Imgname_left.Image = My.Resources.RedLight_Left
                Imgname_right.Image = My.Resources.RedLight_Right
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Supplier_Maintenance.frmSuppliersDetails.txtName_TextChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub
    '======================================================================
    'Function: Cancel button click
    'Parameter: sender;
    '           e;
    'Returns: none
    'Description: if user click on cancel button, then it will call close method to close the form
    '======================================================================
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        'Closing the form
        Me.Close()
    End Sub
    '======================================================================
    'Function: save button click
    'Parameter: sender;
    '           e;
    'Returns: none
    'Description: if user click on save button, then it will call save method to save the record in DB
    '======================================================================
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click

        Dim dt As DataTable
        Dim dtr As DataRow
        Dim f As DalviTra.Farm
        Dim dt2 As DataTable
        Dim dtr2 As DataRow
        Dim f2 As DalviTra.Farm
        Try

            'Validating the data
            Me.booIsSaved = False
            If Me.txtName.Text.Length = 0 Then Exit Sub
            If Me.txtSupplierCode.Text.Length = 0 Then Exit Sub

            If Not Me.Supplier.ID = Guid.Empty Then

                'If farmer detail is changed from enable to disable
                If Me.Supplier.Enabled AndAlso Me.chkEnabled.Checked = False Then


                    dt = DalviTra.Farm.List(Me.Supplier.ID)
                    ' A supplier with no farms, or a null list, skips the cascade and saves only
                    ' the supplier record.
                    If Not dt Is Nothing AndAlso Not dt.Rows Is Nothing AndAlso dt.Rows.Count > 0 Then

                        For Each dtr In dt.Rows
                            ' Each farm is reloaded by its ID and saved on its own, before the
                            ' supplier itself is saved.
                            f = New DalviTra.Farm(New Guid(dtr.Item("ID").ToString))
                            f.Enabled = False 'disable all existing farm 
                            f.Save()
                        Next

                    End If

                ElseIf Me.Supplier.Enabled = False AndAlso Me.chkEnabled.Checked Then

                    'If farmer detail is changed from disable to enable

                    dt2 = DalviTra.Farm.List(Me.Supplier.ID)
                    If Not dt2 Is Nothing AndAlso Not dt2.Rows Is Nothing AndAlso dt2.Rows.Count > 0 Then

                        For Each dtr2 In dt2.Rows
                            f2 = New DalviTra.Farm(New Guid(dtr2.Item("ID").ToString))
                            f2.Enabled = True 'enable all existing farm 
                            f2.Save()
                        Next

                    End If

                End If

            End If

            'Add the edits
            Me.Supplier.AccountCode = txtSupplierCode.Text
            Me.Supplier.Name = txtName.Text
            Me.Supplier.Haulier = chkHaulier.Checked
            Me.Supplier.Produce = chkProduce.Checked
            Me.Supplier.AccountingCode = txtSupplierAccountingCode.Text
            Me.Supplier.LastModifiedBy = CurrentUser.ID
            Me.Supplier.Enabled = chkEnabled.Checked
            ' Country, region and HomeGrown are saved even while hidden. Unticking Produce clears
            ' HomeGrown but leaves the combo values as they are.
            Me.Supplier.ProduceCountry = Me.cboCountry.SelectedValue
            Me.Supplier.ProduceRegion = Me.cboRegion.SelectedValue
            Me.Supplier.AddressLine1 = txtAddressLine1.Text
            Me.Supplier.AddressLine2 = txtAddressLine2.Text
            Me.Supplier.City = txtCity.Text
            Me.Supplier.County = txtCounty.Text
            Me.Supplier.Country = txtCountry.Text
            Me.Supplier.PostCode = txtPostcode.Text
            Me.Supplier.MainContact = txtMainContact.Text
            Me.Supplier.MainContactEmail = txtMainContactEmail.Text
            Me.Supplier.AccountsContact = txtAccountsContact.Text
            Me.Supplier.AccountsEmail = txtAccountsEmail.Text
            Me.Supplier.HomeGrown = chkHomeGrown.Checked
            Me.Supplier.Gang = chkGang.Checked
            Me.Supplier.GangOnCost = numGangOnCost.Value
            Me.Supplier.ManifestEmail = txtManifestEmail.Text

            'Save it
            Me.Supplier.Save()
            Me.booIsSaved = True

            ' Setting DialogResult on a modal form closes it. The Accreditations and Fields
            ' buttons also call this handler, with their own button as sender, so in that case the
            ' record is saved but the dialog stays open.
            If sender Is Me.cmdSave Then
                Me.DialogResult = Windows.Forms.DialogResult.OK
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Supplier_Maintenance.frmSuppliersDetails.cmdSave_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(Me.CurrentUser, ex)
        End Try

    End Sub
    '======================================================================
    'Function: combobox value changed
    'Parameter: sender;
    '           e;
    'Returns: none
    '======================================================================
    Private Sub cboRegion_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboRegion.SelectedValueChanged

    End Sub
    '======================================================================
    'Function: combobox value changed
    'Parameter: sender;
    '           e;
    'Returns: none
    'Description: if the country is selected then regions will be populated in regions combo
    '======================================================================
    Private Sub cboCountry_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboCountry.SelectedValueChanged
        Dim dr As DataRow
        Try
            If Me.booIsFormLoaded Then
                ' Each change of country rebuilds the region list and puts its own NONE row at
                ' index 0, so any earlier region selection is lost.
                Me.cboRegion.DataSource = DalviTra.Region.List(Me.cboCountry.SelectedValue, True)
                dr = DirectCast(Me.cboRegion.DataSource, DataTable).NewRow()
                dr("ID") = Guid.Empty
                dr("Region") = "NONE"
                DirectCast(Me.cboRegion.DataSource, DataTable).Rows.InsertAt(dr, 0)
                Me.cboRegion.DisplayColumns = "Region"
                Me.cboRegion.ValueMember = "ID"
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Supplier_Maintenance.frmSuppliersDetails.cboCountry_SelectedValueChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub
    '======================================================================
    'Function: Accreditation button Click
    'Parameter: sender;
    '           e;
    'Returns: none
    'Description: if the user click on accreditations button, then first save method will be called and the  frmAccreditations form will be loaded
    '======================================================================
    Private Sub cmdAccreditation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAccreditations.Click

        Try
            ' The supplier is saved first so the child form receives it with the current edits.
            Me.cmdSave_Click(sender, e)
            If Not Me.booIsSaved Then Exit Sub
            frmAccreditations.ShowDialog(CurrentUser, Me.Supplier)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Supplier_Maintenance.frmSuppliersDetails.cmdNew_Accreditation_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(Me.CurrentUser, ex)
        End Try

    End Sub
    '======================================================================
    'Function: Plot button Click
    'Parameter: sender;
    '           e;
    'Returns: none
    'Description: if the user click on Plot button, then first save method will be called and the  Plot form will be loaded
    '======================================================================
    Private Sub cmdPlots_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFields.Click

        Try
            Me.cmdSave_Click(sender, e)
            If Not Me.booIsSaved Then Exit Sub
            ' A new Fields form is created on each click, while accreditations use the shared
            ' default instance.
            Call New Field_Maintenance.frmFields().ShowDialog(Me.CurrentUser, Me.Supplier)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Supplier_Maintenance.frmSuppliersDetails.cmdPlots_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(Me.CurrentUser, ex)
        End Try

    End Sub
    '======================================================================
    'Function: Check box click
    'Parameter: sender;
    '           e;
    'Returns: none
    'Description: if the user click on chkGang checkbox, then lblGang and numGang will be shown on UI
    '======================================================================
    Private Sub chkGang_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkGang.CheckedChanged
        Try
            If chkGang.Checked Then
                lblGangOnCost.Visible = True
                numGangOnCost.Visible = True
            Else
                lblGangOnCost.Visible = False
                numGangOnCost.Visible = False
                ' Reset so that a hidden on-cost figure is never saved against a supplier that is
                ' not a gang contractor.
                numGangOnCost.Value = 0.0
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Supplier_Maintenance.frmSuppliersDetails.chkGang_CheckedChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub
    
    Private Sub chkProduce_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkProduce.CheckedChanged
        Try

            lblProductCountryLabel.Visible = chkProduce.Checked
            lblProductRegionLabel.Visible = chkProduce.Checked
            cboCountry.Visible = chkProduce.Checked
            cboRegion.Visible = chkProduce.Checked
            chkHomeGrown.Visible = chkProduce.Checked
            If chkProduce.Checked = False Then

                chkHomeGrown.Checked = chkProduce.Checked

            End If

            Me.chkHomeGrown_CheckedChanged(sender, e)

        Catch ex As Exception

            MessageBox.Show(ex.Message, "Supplier_Maintenance.frmSuppliersDetails.chkProduce_CheckedChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(Me.CurrentUser, ex)

        End Try

    End Sub

    Private Sub chkHomeGrown_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkHomeGrown.CheckedChanged
        Try

            Dim g As Guid = Guid.Empty

            Guid.TryParse(DalviTra.Settings.Setting("OwnSupplier", False), g)

            If chkHomeGrown.Checked = True AndAlso chkProduce.Checked = True Then

                Me.cmdFields.Visible = True

            ElseIf g <> Guid.Empty AndAlso Me.Supplier IsNot Nothing AndAlso g = Me.Supplier.ID Then

                Me.cmdFields.Visible = True

            Else

                Me.cmdFields.Visible = False

            End If

        Catch ex As Exception

            MessageBox.Show(ex.Message, "Supplier_Maintenance.frmSuppliersDetails.chkHomeGrown_CheckedChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(Me.CurrentUser, ex)

        End Try
    End Sub
End Class
