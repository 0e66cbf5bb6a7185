' Shows and edits one customer record in a modal dialog, with a Guid.Empty ID meaning a new
' customer. Callers pass the ID through the ShowDialog overload, and the Load handler uses it to
' either create a blank Customer or construct one from the ID and copy its values into the
' controls through LoadData. The invoice-frequency combo is bound before any values are copied, so
' the stored frequency can be selected. cmdSave_Click copies every control back onto the same
' Customer, calls Save and returns OK, and the form disposes itself once closed.
Imports DalviTra

Public Class frmCustomerDetails

#Region "Properties"

    ''' <summary>
    ''' Created in the Load handler and kept for the form's lifetime, so cmdSave_Click updates this
    ''' same object rather than building a new one.
    ''' </summary>
    Protected Customer As DalviTra.Customer

    Private Property CustomerID As Guid

#End Region

#Region "Public Methods"

    ''' <summary>
    ''' Stores the ID before the base ShowDialog runs, because the Load event fires inside that call
    ''' and reads CustomerID to choose new or edit mode; Guid.Empty opens a new customer.
    ''' </summary>
    Public Overloads Function ShowDialog(ID As Guid) As DialogResult

        Me.CustomerID = ID

        Return Me.ShowDialog()

    End Function

#End Region

#Region "Events"

    Private Sub frmCustomerDetails_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        ' Each instance is disposed after it closes, whether through Cancel or a DialogResult set
        ' by Save, so it cannot be shown a second time.
        Me.Dispose()

    End Sub

    Private Sub frmCustomerDetails_Load(sender As Object, e As EventArgs) Handles Me.Load

        Try

            ' ValueMember is set before DataSource, so the binding already knows the key column
            ' when the rows arrive.
            Dim Frequencies As DataTable = DalviTra.Sales_Invoice_Frequency.List()

            ' A NONE row is put at index 0 with ID Guid.Empty, so a customer whose
            ' Sales_Invoice_Frequency is Guid.Empty selects NONE, and choosing NONE saves
            ' Guid.Empty.
            Dim NoneFrequency As DataRow = Frequencies.NewRow

            NoneFrequency.Item("ID") = Guid.Empty
            NoneFrequency.Item("Frequency") = "NONE"

            Frequencies.Rows.InsertAt(
                NoneFrequency, 0
            )

            cboSales_Invoice_Frequency.ValueMember = "ID"
            cboSales_Invoice_Frequency.DataSource = Frequencies
            cboSales_Invoice_Frequency.DisplayMember = "Frequency"

            ' For a new customer the depot and product buttons stay hidden, because those dialogs
            ' receive CustomerID, which is still Guid.Empty here.
            If Me.CustomerID = Guid.Empty Then

                Me.Customer = New DalviTra.Customer
                Me.Text = "New"
                Me.cmdDepots.Visible = False
                Me.cmdProducts.Visible = False


            Else

                Me.Customer = New DalviTra.Customer(Me.CustomerID)
                Me.Text = "Edit Customer"
                Me.cmdDepots.Visible = True
                Me.cmdProducts.Visible = True

                ' Any exception from LoadData, including its rethrown one, lands in the Catch
                ' below.
                Me.LoadData()

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "frmCustomerDetails.frmCustomerDetails_Load")
            ' Save stays disabled after a failed load, so a partly filled form cannot overwrite
            ' the record.
            Me.cmdSave.Enabled = False
            Log.Exception(frmCustomers.CurrentUser, ex)
        End Try
    End Sub

    Private Sub txtAccountCode_Leave(sender As Object, e As EventArgs) Handles txtDepotCode.Leave

        Try

            If Me.CustomerID = Guid.Empty Then

                If Me.txtDepotCode.Text.Trim.Length = 0 Then Exit Try

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "frmCustomerDetails.txtAccountCode_Leave")
            Log.Exception(frmCustomers.CurrentUser, ex)
        End Try

    End Sub

    Private Sub txtAccountCode_TextChanged(sender As Object, e As EventArgs) Handles txtDepotCode.TextChanged

        Try

            ' Drives the code's indicator images: green once the trimmed text is non-empty, red
            ' otherwise, so a code of only spaces still shows red. LoadData's assignments fire
            ' this handler too, so an edited record opens with the correct colour.
            If Me.txtDepotCode.Text.Trim.Length > 0 Then
                Me.imgProductCode_Left.Image = My.Resources.GreenLight_Left
                Me.imgProductCode_Right.Image = My.Resources.GreenLight_Right
            Else
                Me.imgProductCode_Left.Image = My.Resources.RedLight_Left
                Me.imgProductCode_Right.Image = My.Resources.RedLight_Right
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "frmCustomerDetails.txtAccountCode_TextChanged")
            Log.Exception(frmCustomers.CurrentUser, ex)
        End Try

    End Sub

    Private Sub txtName_TextChanged(sender As Object, e As EventArgs) Handles txtName.TextChanged

        Try

            ' Same red/green rule as the code field, applied to the name.
            If Me.txtName.Text.Trim.Length > 0 Then
                Me.imgName_Left.Image = My.Resources.GreenLight_Left
                Me.imgName_Right.Image = My.Resources.GreenLight_Right
            Else
                Me.imgName_Left.Image = My.Resources.RedLight_Left
                Me.imgName_Right.Image = My.Resources.RedLight_Right
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "frmCustomerDetails.txtName_TextChanged")
            Log.Exception(frmCustomers.CurrentUser, ex)
        End Try

    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click

        Try

            ' Both checks run only for new customers, so an edited customer's code is saved
            ' without either test. The existence check runs before the empty check.
            If Me.CustomerID = Guid.Empty Then

                If Me.Customer.AccountCodeExists(Me.txtDepotCode.Text) = True Then

                    MessageBox.Show(
                        My.Resources.Strings.AccountCodeExistsBody,
                        My.Resources.Strings.AccountCodeExistsCaption,
                        MessageBoxButtons.OK,
                        MessageBoxIcon.Exclamation
                    )

                    ' Leaving the Try without setting DialogResult keeps the dialog open so the
                    ' user can correct the code.
                    Exit Try

                End If

                If Me.txtDepotCode.Text.Trim.Length = 0 Then
                    MessageBox.Show(
                        My.Resources.Strings.CustomerCodeRequiredBody,
                        My.Resources.Strings.CustomerCodeRequiredCaption,
                        MessageBoxButtons.OK,
                        MessageBoxIcon.Exclamation
                    )
                    Exit Try

                End If
            End If

            ' The code is stored exactly as typed. Only the emptiness test above trims it.
            Me.Customer.AccountCode = Me.txtDepotCode.Text
            Me.Customer.Name = Me.txtName.Text
            Me.Customer.AddressLine1 = Me.txtAddressLine1.Text
            Me.Customer.AddressLine2 = Me.txtAddressLine2.Text
            Me.Customer.City = Me.txtCity.Text
            Me.Customer.County = Me.txtCounty.Text
            Me.Customer.Country = Me.txtCountry.Text
            Me.Customer.PostCode = Me.txtPostCode.Text
            Me.Customer.Telephone = Me.txtPhone.Text
            Me.Customer.MainContact = Me.txtMainContact.Text
            Me.Customer.MainContactEmail = Me.txtEmail.Text
            Me.Customer.AccountsContact = Me.txtAccountsContact.Text
            Me.Customer.AccountsEmail = Me.txtAccountsEmail.Text
            Me.Customer.Enabled = Me.chkEnabled.Checked
            ' The ID of the user held by frmCustomers is recorded as the last modifier.
            Me.Customer.LastModifiedBy = frmCustomers.CurrentUser.ID
            Me.Customer.ExternalAccountingCode = Me.txtExternalAccountingCode.Text
            Me.Customer.Sales_Invoice_By_Depot = Me.chk_Sales_Invoicing_By_Depot.Checked

            Me.Customer.UseBestBefore = Me.optBestBefore.Checked
            Me.Customer.UseDisplayUntil = Me.optDisplayUntil.Checked
            Me.Customer.UseJulian = Me.optJulian.Checked

            If Me.txtPackerCode.Text.Length = 0 Then
                Me.Customer.PackerCode = String.Empty
            Else
                Me.Customer.PackerCode = Me.txtPackerCode.Text
            End If

            If Me.txtSupplierCode.Text.Length = 0 Then
                Me.Customer.SupplierCode = String.Empty
            Else
                Me.Customer.SupplierCode = Me.txtSupplierCode.Text
            End If

            If Me.txtEDICompanyCode.Text.Length = 0 Then
                Me.Customer.EDICompanyCode = String.Empty
            Else
                Me.Customer.EDICompanyCode = Me.txtEDICompanyCode.Text
            End If

            If Me.txtEDICompanyGLN.Text.Length = 0 Then
                Me.Customer.EDICompanyGLN = String.Empty
            Else
                Me.Customer.EDICompanyGLN = Me.txtEDICompanyGLN.Text
            End If

            Me.Customer.RollingDays = Me.numRollingDays.Value

            Me.Customer.LabelRoomHidePackedDate = Me.chkLabelRoomHidePackedDate.Checked
            Me.Customer.LabelRoomHideHarvestDate = Me.chkLabelRoomHideHarvestDate.Checked

            If Me.txtPalletLabel.Text.Length = 0 Then
                Me.Customer.PalletLabel = String.Empty
            Else
                Me.Customer.PalletLabel = Me.txtPalletLabel.Text
            End If

            ' SelectedValue holds the ID column of the chosen row, so the NONE entry yields
            ' Guid.Empty.
            Me.Customer.Sales_Invoice_Frequency = CType(Me.cboSales_Invoice_Frequency.SelectedValue, Guid)

            Me.Customer.Save()

            ' Setting DialogResult on a modal form closes it and returns OK to the ShowDialog
            ' caller. This line is not reached if Save throws, so the form stays open with the
            ' error shown.
            Me.DialogResult = Windows.Forms.DialogResult.OK

        Catch ex As Exception
            MessageBox.Show(ex.Message, "frmCustomerDetails.cmdSave")
            Log.Exception(frmCustomers.CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Copies the Customer's properties into the controls. Wraps any failure in a new exception
    ''' whose message is the original text, a carriage return and this method's name, which the Load
    ''' handler then shows.
    ''' </summary>
    Protected Sub LoadData()

        Try

            Me.txtDepotCode.Text = Me.Customer.AccountCode
            Me.txtName.Text = Me.Customer.Name
            Me.txtAddressLine1.Text = Me.Customer.AddressLine1
            Me.txtAddressLine2.Text = Me.Customer.AddressLine2
            Me.txtCity.Text = Me.Customer.City
            Me.txtCountry.Text = Me.Customer.Country
            Me.txtCounty.Text = Me.Customer.County
            Me.txtPostCode.Text = Me.Customer.PostCode
            Me.txtPhone.Text = Me.Customer.Telephone
            Me.txtMainContact.Text = Me.Customer.MainContact
            Me.txtEmail.Text = Me.Customer.MainContactEmail
            Me.txtAccountsContact.Text = Me.Customer.AccountsContact
            Me.txtAccountsEmail.Text = Me.Customer.AccountsEmail
            Me.chkEnabled.Checked = Me.Customer.Enabled
            ' This runs after txtName has been filled, so the caption label shows the loaded name.
            Me.lblCustomer.Text = Me.txtName.Text
            Me.txtExternalAccountingCode.Text = Me.Customer.ExternalAccountingCode

            Me.optBestBefore.Checked = Me.Customer.UseBestBefore
            Me.optDisplayUntil.Checked = Me.Customer.UseDisplayUntil
            Me.optJulian.Checked = Me.Customer.UseJulian

            Me.txtPackerCode.Text = Me.Customer.PackerCode
            Me.txtSupplierCode.Text = Me.Customer.SupplierCode

            Me.txtEDICompanyCode.Text = Me.Customer.EDICompanyCode
            Me.txtEDICompanyGLN.Text = Me.Customer.EDICompanyGLN

            ' NumericUpDown throws when the value lies outside its Minimum and Maximum, which
            ' lands in the Catch below.
            Me.numRollingDays.Value = Me.Customer.RollingDays

            Me.chkLabelRoomHidePackedDate.Checked = Me.Customer.LabelRoomHidePackedDate
            Me.chkLabelRoomHideHarvestDate.Checked = Me.Customer.LabelRoomHideHarvestDate

            Me.txtPalletLabel.Text = Me.Customer.PalletLabel

            ' This needs the combo to be already bound in Load, so the stored Guid can be matched
            ' against the ID column.
            Me.cboSales_Invoice_Frequency.SelectedValue = Me.Customer.Sales_Invoice_Frequency

            Me.chk_Sales_Invoicing_By_Depot.Checked = Me.Customer.Sales_Invoice_By_Depot

        Catch ex As Exception
            Throw New Exception(String.Format("{0}{1}{2}", ex.Message, vbCr, "frmCustomerDetails.LoadData"))
        End Try

    End Sub

    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        ' Closing a modal form this way returns Cancel to the caller, and FormClosed then disposes
        ' the form.
        Me.Close()
    End Sub

    Private Sub cmdDepots_Click(sender As Object, e As EventArgs) Handles cmdDepots.Click

        Try

            ' Only reachable in edit mode, so the depots dialog always receives a real customer
            ' ID.
            frmDepots.ShowDialog(Me.CustomerID)


        Catch ex As Exception
            MessageBox.Show(ex.Message, "frmCustomerDetails.cmdDepots_Click")
            Log.Exception(frmCustomers.CurrentUser, ex)
        End Try

    End Sub

    Private Sub cmdProducts_Click(sender As Object, e As EventArgs) Handles cmdProducts.Click

        Try

            ' Like the depots button, this is shown only for existing customers, so the ID passed
            ' is never Guid.Empty.
            frmCustomerProducts.ShowDialog(Me.CustomerID)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "frmCustomerDetails.cmdProducts_Click")
            Log.Exception(frmCustomers.CurrentUser, ex)
        End Try

    End Sub

#End Region

End Class
