''' <summary>
''' Provides a dialog for creating or editing the link between a marketing organisation and a
''' customer. Callers pass the current user, the organisation and the link record through
''' ShowDialog, which stores them in fields before the form loads. The Load handler then fills the
''' customer list and, for an existing record, the form fields. Saving writes the form values back
''' onto that same record object, saves it and closes with OK. Red or green lights show whether the
''' name is empty, and each handler shows and logs errors against the current user.
''' </summary>
Public Class frmMarketing_Organisation_Customer_Details

    Protected CurrentUser As DalviTra.User
    Protected Marketing_Organisation As DalviTra.Marketing_Org
    Protected Marketing_Organisation_Customer As DalviTra.Marketing_Org_Customer


    ''' <summary>
    ''' Shadows hides the base ShowDialog; the fields are set before MyBase.ShowDialog because that
    ''' call raises Load, which reads them.
    ''' </summary>
    Public Shadows Function ShowDialog(ByVal User_ As DalviTra.User, ByVal Marketing_Organisation_ As DalviTra.Marketing_Org, ByVal Marketing_Organisation_Customer_ As DalviTra.Marketing_Org_Customer) As DialogResult

        Marketing_Organisation_Customer = Marketing_Organisation_Customer_
        Marketing_Organisation = Marketing_Organisation_
        CurrentUser = User_

        Return MyBase.ShowDialog()
    End Function

    Private Sub frmMarketing_Organisation_Customer_Details_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' The form disposes itself on close, so an instance cannot be shown again once ShowDialog
        ' returns.
        MyBase.Dispose()
    End Sub

    Private Sub frmMarketing_Organisation_Customer_Details_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            'Load customer data
            cboCustomer.DataSource = DalviTra.Customer.List(True, Nothing)
            cboCustomer.DisplayColumns = "Name"
            cboCustomer.ValueMember = "ID"

            ' A Guid.Empty ID marks a record not yet saved, so the title reads "NEW" and the
            ' fields stay blank.
            If Marketing_Organisation_Customer.ID = Guid.Empty Then
                lblTitle.Text = "NEW"
            Else
                ' SelectedValue is matched against the ID value member, so it only works after
                ' DataSource and ValueMember are set above.
                cboCustomer.SelectedValue = Marketing_Organisation_Customer.Customer
                txtName.Text = Marketing_Organisation_Customer.MarketingOrg_Customer
                Dim _Customer As New DalviTra.Customer(Marketing_Organisation_Customer.Customer)
                lblTitle.Text = _Customer.Name

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Marketing_Oganisation.frmMarketing_Organisation_Customer_Details.frmMarketing_Organisation_Customer_Details_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try

    End Sub

    Private Sub txtName_TextChanged(sender As Object, e As EventArgs) Handles txtName.TextChanged
        Try
            ' This is the same non-empty test that gates saving, so the lights preview whether
            ' Save will act.
            If txtName.Text.Length > 0 Then
                'Activate data valid points
                imgName_Left.Image = My.Resources.GreenLight_Left
                imgName_Right.Image = My.Resources.GreenLight_Right
            Else
                'Deactivate data valid points
                imgName_Left.Image = My.Resources.RedLight_Left
                imgName_Right.Image = My.Resources.RedLight_Right
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Marketing_Oganisation.frmMarketing_Organisation_Customer_Details.txtName_TextChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Try
            ' With an empty name nothing is saved and the dialog stays open without any message.
            If txtName.Text.Length > 0 Then

                Marketing_Organisation_Customer.LastModifiedBy = CurrentUser.ID
                Marketing_Organisation_Customer.MarketingOrg = Marketing_Organisation.ID
                Marketing_Organisation_Customer.MarketingOrg_Customer = txtName.Text
                Marketing_Organisation_Customer.Customer = CType(cboCustomer.SelectedValue, Guid)

                Marketing_Organisation_Customer.Save()
                ' Setting DialogResult closes the modal dialog, which raises FormClosed and
                ' disposes the form.
                Me.DialogResult = DialogResult.OK

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Marketing_Oganisation.frmMarketing_Organisation_Customer_Details.cmdSave_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

End Class
