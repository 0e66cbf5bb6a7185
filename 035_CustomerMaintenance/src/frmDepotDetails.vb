''' <summary>
''' Lets the user create or edit one depot belonging to a customer, chosen by the IDs passed to the
''' ShowDialog overload. On load, an empty depot ID gives a blank record; otherwise the depot is
''' fetched and copied into the controls by LoadData. Save validates the code and name, copies every
''' control back onto the shared Depot object, saves it and sets DialogResult to OK. The red and
''' green light images mirror the same trimmed non-empty test that Save applies to the code and
''' name.
''' </summary>
Public Class frmDepotDetails
    
    
    Private Property DepotID As Guid
    Private Property CustomerID As Guid

    ''' <summary>
    ''' Callers must use this overload, because Load reads DepotID to choose the mode. Passing
    ''' Guid.Empty as ID opens a new depot for the given CustomerID. The plain ShowDialog leaves
    ''' both IDs empty.
    ''' </summary>
    Overloads Function ShowDialog(ByVal ID As Guid, ByVal CustomerID As Guid) As DialogResult
        Me.DepotID = ID
        Me.CustomerID = CustomerID
        Return Me.ShowDialog
    End Function

    ''' <summary>
    ''' The form disposes itself once closed, so the caller gets the DialogResult back but should
    ''' not read the form's controls or reuse the instance afterwards.
    ''' </summary>
    Private Sub frmDepotDetails_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Load must run before Save or LoadData, since it is the only place that creates the Depot
    ''' object. Errors here are shown to the user and logged instead of being rethrown.
    ''' </summary>
    Private Sub frmDepotDetails_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            'work out the screen mode (new record or edit exesitng)
            If Me.DepotID = Guid.Empty Then
                Me.Depot = New DalviTra.Customer_Depot
                Me.Text = "New Depot"
                Me.lblCustomer.Text = "New Depot"
            Else
                Me.Depot = New DalviTra.Customer_Depot(Me.DepotID)
                Me.Text = "Edit Depot"
                Me.LoadData()
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "frmDepotDetails.frmDepotDetails_Load")
            ' The logging call uses frmCustomers.CurrentUser, so that form's user must already be
            ' set.
            DalviTra.Log.Exception(frmCustomers.CurrentUser, ex)
        End Try
    End Sub


    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Try
            'validation
            If Me.txtDepotCode.Text.Trim.Length > 0 Then
                If Me.txtName.Text.Trim.Length > 0 Then
                    ' The duplicate check runs only for new depots. For example, adding code "D01"
                    ' fails if that customer already has a "D01", but renaming an existing depot
                    ' is not checked.
                    If Me.DepotID = Guid.Empty AndAlso Me.Depot.DepotCodeExists(Me.txtDepotCode.Text, Me.CustomerID) Then
                        MessageBox.Show("The depot code already exists with this customer", "Duplicate", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Else
                        'copy the values from the form to the depot object
                        Me.Depot.DepotCode = Me.txtDepotCode.Text
                        Me.Depot.Name = Me.txtName.Text
                        Me.Depot.AddressLine1 = Me.txtAddressLine1.Text
                        Me.Depot.AddressLine2 = Me.txtAddressLine2.Text
                        Me.Depot.City = Me.txtCity.Text
                        Me.Depot.County = Me.txtCounty.Text
                        Me.Depot.Country = Me.txtCountry.Text
                        Me.Depot.PostCode = Me.txtPostCode.Text
                        Me.Depot.Telephone = Me.txtTelephone.Text
                        Me.Depot.Enabled = Me.chkEnabled.Checked
                        ' The current user must be a PritaRia.User, otherwise the
                        ' cast throws and the save is abandoned.
                        Me.Depot.LastModifiedBy = frmCustomers.CurrentUser.ID
                        ' The depot is always attached to the customer passed into ShowDialog,
                        ' including when an existing record is edited.
                        Me.Depot.CustomerID = Me.CustomerID
                        Me.Depot.Email = Me.txtEmail.Text
                        If Me.txtEDILocationCode.Text.Length = 0 Then
                            Me.Depot.EDILocationCode = String.Empty
                        Else
                            Me.Depot.EDILocationCode = Me.txtEDILocationCode.Text
                        End If

                        Me.Depot.EDILocationCode = Me.txtEDILocationCode.Text

                        Me.Depot.Save()
                        ' Setting DialogResult closes the modal dialog and makes ShowDialog return
                        ' OK. If Save throws, this line is skipped and the dialog stays open.
                        Me.DialogResult = Windows.Forms.DialogResult.OK

                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "frmDepotDetails.cmdSave")
            DalviTra.Log.Exception(frmCustomers.CurrentUser, ex)
        End Try
    End Sub

    'handles the change of colour or the signal lights as you enter a value in the control
    Private Sub txtDepotCode_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDepotCode.TextChanged
        Try
            ' Trimming matches the test in cmdSave_Click, so a whitespace-only code shows red and
            ' will not be saved.
            If Me.txtDepotCode.Text.Trim.Length > 0 Then
                Me.imgAccodeCode_Left.Image = My.Resources.GreenLight_Left
                Me.imgAccountCode_Right.Image = My.Resources.GreenLight_Right
            Else
                Me.imgAccodeCode_Left.Image = My.Resources.RedLight_Left
                Me.imgAccountCode_Right.Image = My.Resources.RedLight_Right
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "frmDepotDetails.txtDepotCode_TextChanged")
            DalviTra.Log.Exception(frmCustomers.CurrentUser, ex)
        End Try
    End Sub

    Private Sub txtName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtName.TextChanged
        Try
            If Me.txtName.Text.Trim.Length > 0 Then
                Me.imgName_Left.Image = My.Resources.GreenLight_Left
                Me.imgName_Right.Image = My.Resources.GreenLight_Right
            Else
                Me.imgName_Left.Image = My.Resources.RedLight_Left
                Me.imgName_Right.Image = My.Resources.RedLight_Right
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "frmDepotDetails.txtName_TextChanged")
            DalviTra.Log.Exception(frmCustomers.CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Any error is rethrown with this method's name appended after a carriage return. The load
    ''' handler catches it, displays it and logs it.
    ''' </summary>
    Protected Sub LoadData()
        Try
            'push values to the form
            Me.txtDepotCode.Text = Me.Depot.DepotCode
            Me.txtName.Text = Me.Depot.Name
            Me.txtAddressLine1.Text = Me.Depot.AddressLine1
            Me.txtAddressLine2.Text = Me.Depot.AddressLine2
            Me.txtCity.Text = Me.Depot.City
            Me.txtCountry.Text = Me.Depot.Country
            Me.txtCounty.Text = Me.Depot.County
            Me.txtTelephone.Text = Me.Depot.Telephone
            Me.txtPostCode.Text = Me.Depot.PostCode
            Me.chkEnabled.Checked = Me.Depot.Enabled

            Me.txtEDILocationCode.Text = Me.Depot.EDILocationCode
            Me.txtEmail.Text = Me.Depot.Email

            If Me.DepotID = Guid.Empty Then
                Me.lblCustomer.Text = "New DepoT"
            Else
                ' The caption joins the name box of the frmCustomerDetails default instance with
                ' the depot name, so "Acme" and "North" give "Acme North".
                Me.lblCustomer.Text = frmCustomerDetails.txtName.Text & " " & Me.txtName.Text
            End If

        Catch ex As Exception
            Throw New Exception(String.Format("{0}{1}{2}", ex.Message, vbCr, "frmDepotDetails.LoadData"))
        End Try
    End Sub

    ''' <summary>
    ''' Shared by Load, LoadData and cmdSave_Click. It stays Nothing until Load assigns it.
    ''' </summary>
    Protected Depot As DalviTra.Customer_Depot

End Class
