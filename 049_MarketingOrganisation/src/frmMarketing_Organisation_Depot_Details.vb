''' <summary>
''' A modal dialog that creates or edits the link between a marketing organisation and one customer
''' depot, under a user-entered name. The caller passes the user, organisation and depot record
''' through the ShowDialog overload, and the Load handler reads them. Load binds the customer list,
''' then the depots of the selected customer, and either titles the form as new or restores the
''' saved choices. Red and green light images show whether the depot and the name are valid. Save
''' copies the choices into the record and sets an OK result only when both are valid.
''' </summary>
Public Class frmMarketing_Organisation_Depot_Details

    Protected CurrentUser As DalviTra.User
    Protected Marketing_Organisation As DalviTra.Marketing_Org
    Protected Marketing_Organisation_Depot As DalviTra.Marketing_Org_Depot

    ''' <summary>
    ''' The fields must be assigned before MyBase.ShowDialog, because the Load handler runs inside
    ''' that call and dereferences them.
    ''' </summary>
    Public Overloads Function ShowDialog(User_ As DalviTra.User, Marketing_Organisation_ As DalviTra.Marketing_Org, Marketing_Organisation_Depot_ As DalviTra.Marketing_Org_Depot) As DialogResult
        Marketing_Organisation_Depot = Marketing_Organisation_Depot_
        Marketing_Organisation = Marketing_Organisation_
        CurrentUser = User_
        Return MyBase.ShowDialog()
    End Function

    Private Sub frmMarketing_Organisation_Depot_Details_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try

            cboCustomer.DataSource = DalviTra.Customer.List(True, Nothing)
            cboCustomer.DisplayColumns = "Name"
            cboCustomer.ValueMember = "ID"

            ' Filters depots by whichever customer the combo holds right after binding; for a new
            ' record that is its default selection.
            cboDepot.DataSource = DalviTra.Customer_Depot.List(cboCustomer.SelectedValue, True)
            cboDepot.DisplayColumns = "Name"
            cboDepot.ValueMember = "ID"

            ' An empty ID marks a record that has never been saved.
            If Marketing_Organisation_Depot.ID = Guid.Empty Then
                lblTitle.Text = "NEW"
            Else
                ' Customer is set before depot because cboCustomer's change handler rebinds the
                ' depot list, which would discard a depot chosen first.
                cboCustomer.SelectedValue = Marketing_Organisation_Depot.Customer
                cboDepot.SelectedValue = Marketing_Organisation_Depot.Depot
                txtName.Text = Marketing_Organisation_Depot.MarketingOrg_Depot
                ' Loads the depot by ID only to show its name in the title.
                Dim Customer_Depot_ As New DalviTra.Customer_Depot(Marketing_Organisation_Depot.Depot)
                lblTitle.Text = Customer_Depot_.Name
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Marketing_Oganisation.frmMarketing_Organisation_Depots_Details.frmMarketing_Organisation_Depot_Details_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cboCustomer_SelectedValueChanged(sender As Object, e As EventArgs) Handles cboCustomer.SelectedValueChanged
        Try
            ' The depot light goes back to red because the depot list is about to be rebound;
            ' cboDepot's handler turns it green again if the new selection is a Guid.
            imgDepot_Left.Image = My.Resources.RedLight_Left
            imgDepot_Right.Image = My.Resources.RedLight_Right
            cboDepot.DataSource = DalviTra.Customer_Depot.List(cboCustomer.SelectedValue, True)
            cboDepot.DisplayColumns = "Name"
            cboDepot.ValueMember = "ID"
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Marketing_Oganisation.frmMarketing_Organisation_Depots_Details.cboCustomer_SelectedValueChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub txtName_TextChanged(sender As Object, e As EventArgs) Handles txtName.TextChanged
        Try
            ' Any text counts as valid, even whitespace only.
            If txtName.Text.Length > 0 Then
                imgName_Left.Image = My.Resources.GreenLight_Left
                imgName_Right.Image = My.Resources.GreenLight_Right
            Else
                imgName_Left.Image = My.Resources.RedLight_Left
                imgName_Right.Image = My.Resources.RedLight_Right
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Marketing_Oganisation.frmMarketing_Organisation_Depots_Details.txtName_TextChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Try
            ' Save needs the depot value to be a Guid and the name to be non-empty. Otherwise
            ' nothing happens and the dialog stays open without a message.
            If cboDepot.SelectedValue IsNot Nothing AndAlso cboDepot.SelectedValue.GetType Is GetType(Guid) AndAlso txtName.Text.Length > 0 Then
                Marketing_Organisation_Depot.LastModifiedBy = CurrentUser.ID
                Marketing_Organisation_Depot.MarketingOrg = Marketing_Organisation.ID
                Marketing_Organisation_Depot.Depot = cboDepot.SelectedValue
                Marketing_Organisation_Depot.MarketingOrg_Depot = txtName.Text
                Marketing_Organisation_Depot.Customer = cboCustomer.SelectedValue

                Marketing_Organisation_Depot.Save()
                ' Setting DialogResult on a modal form closes it, and the caller receives OK.
                DialogResult = DialogResult.OK
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Marketing_Oganisation.frmMarketing_Organisation_Depots_Details.cmdSave_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub frmMarketing_Organisation_Depot_Details_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' After ShowDialog returns, the form's controls are disposed, so the caller must not read
        ' them.
        Me.Dispose()
    End Sub

    Private Sub cboDepot_SelectedValueChanged(sender As Object, e As EventArgs) Handles cboDepot.SelectedValueChanged
        Try
            ' A Nothing value leaves both lights as they were.
            If cboDepot.SelectedValue IsNot Nothing Then
                If cboDepot.SelectedValue.GetType Is GetType(Guid) Then
                    imgDepot_Left.Image = My.Resources.GreenLight_Left
                    imgDepot_Right.Image = My.Resources.GreenLight_Right
                Else
                    imgDepot_Left.Image = My.Resources.RedLight_Left
                    imgDepot_Right.Image = My.Resources.RedLight_Right
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Marketing_Oganisation.frmMarketing_Organisation_Depots_Details.cboDepot_SelectedValueChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub
End Class
