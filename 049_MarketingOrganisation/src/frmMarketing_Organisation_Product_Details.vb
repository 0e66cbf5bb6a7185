' Runs a modal dialog for creating or editing one product entry of a marketing organisation: a
' product group, a product from that group, and the organisation's own name for it. Callers open
' it through the ShowDialog overload, which stores the user, organisation and record before the
' form loads. Changing the group rebinds the product list, and red/green indicator images show
' whether a product and a name are set. Save copies the controls back into the caller's record,
' saves it and returns OK.
Imports DalviTra

Public Class frmMarketing_Organisation_Product_Details
    Inherits System.Windows.Forms.Form

    Protected CurrentUser As DalviTra.User
    Protected Marketing_Organisation As DalviTra.Marketing_Org
    Protected Marketing_Organisation_Product As DalviTra.Marketing_Org_Product
    ''' <summary>
    ''' The fields are assigned before MyBase.ShowDialog because Load runs inside that call and
    ''' reads them; the inherited parameterless ShowDialog would leave them Nothing.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal User_ As DalviTra.User, ByVal Marketing_Organisation_ As DalviTra.Marketing_Org, ByVal Marketing_Organisation_Product_ As DalviTra.Marketing_Org_Product) As DialogResult
        Marketing_Organisation_Product = Marketing_Organisation_Product_
        Marketing_Organisation = Marketing_Organisation_
        CurrentUser = User_
        Return MyBase.ShowDialog()
    End Function

    Private Sub frmMarketing_Organisation_Product_Details_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' The form disposes itself once closed, so an instance serves one ShowDialog call; the
        ' results live in the record the caller passed in.
        MyBase.Dispose()
    End Sub

    Private Sub frmMarketing_Organisation_Product_Details_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            cboProductGroup.DataSource = Product_Group.ProductGroups(Nothing, False, Marketing_Organisation_Product.ProductGroup, True)
            cboProductGroup.DisplayColumns = "Name"
            cboProductGroup.ValueMember = "ID"
            ' The first product list follows whichever group the combo selects right after
            ' binding.
            cboProduct.DataSource = Product.List(True, CType(cboProductGroup.SelectedValue, Guid), True, True, True, Nothing, True, Nothing)
            cboProduct.DisplayColumns = "Code;Name"
            cboProduct.ValueMember = "ID"
            ' An empty ID marks a record not yet saved, so the controls keep their bound defaults
            ' and only the title changes.
            If Marketing_Organisation_Product.ID = Guid.Empty Then
                lblTitle.Text = "NEW"
            Else
                ' The group is set before the product because the group change rebinds cboProduct;
                ' the other order would lose the product selection.
                cboProductGroup.SelectedValue = Marketing_Organisation_Product.ProductGroup
                cboProduct.SelectedValue = Marketing_Organisation_Product.Product
                txtName.Text = Marketing_Organisation_Product.MarketingOrg_Product
                ' The title shows the product's own name, loaded by its ID, rather than the
                ' organisation's name in txtName.
                Dim tmpProduct As New Product(Marketing_Organisation_Product.Product)
                lblTitle.Text = tmpProduct.Name
            End If
        Catch ex As Exception
            ' Errors are shown and logged, and the dialog stays open.
            MessageBox.Show(ex.Message, "Marketing_Oganisation.frmMarketing_Organisation_Product_Details.frmMarketing_Organisation_Product_Details_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cboProductGroup_SelectedValueChanged(sender As Object, e As EventArgs) Handles cboProductGroup.SelectedValueChanged
        Try
            ' The product light goes red on every group change; rebinding below can turn it green
            ' again through cboProduct_SelectedValueChanged.
            imgProduct_Left.Image = My.Resources.RedLight_Left
            imgProduct_Right.Image = My.Resources.RedLight_Right
            ' While a combo is being bound, SelectedValue can briefly hold the whole item instead
            ' of a Guid, so only a Guid triggers the reload.
            If cboProductGroup.SelectedValue IsNot Nothing AndAlso cboProductGroup.SelectedValue.GetType Is GetType(Guid) Then
                cboProduct.DataSource = Product.List(True, CType(cboProductGroup.SelectedValue, Guid), Nothing, Nothing, True, Nothing, True, Nothing)
                cboProduct.DisplayColumns = "Code;Name"
                cboProduct.ValueMember = "ID"
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Marketing_Oganisation.frmMarketing_Organisation_Product_Details.cboProductGroup_SelectedValueChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Try
            ' If no Guid product is selected or the name is empty, nothing is saved, no message
            ' appears and the dialog stays open.
            If cboProduct.SelectedValue IsNot Nothing AndAlso cboProduct.SelectedValue.GetType Is GetType(Guid) AndAlso txtName.Text.Length > 0 Then
                Marketing_Organisation_Product.Product = CType(cboProduct.SelectedValue, Guid)
                Marketing_Organisation_Product.MarketingOrg_Product = txtName.Text
                ' The record is always tied to the organisation passed in, whatever it held
                ' before.
                Marketing_Organisation_Product.MarketingOrg = Marketing_Organisation.ID
                Marketing_Organisation_Product.LastModifiedBy = CurrentUser.ID
                Marketing_Organisation_Product.ProductGroup = CType(cboProductGroup.SelectedValue, Guid)
                Marketing_Organisation_Product.Save()
                ' Setting DialogResult on a modal form closes it, which in turn triggers the
                ' self-dispose above.
                DialogResult = DialogResult.OK
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Marketing_Oganisation.frmMarketing_Organisation_Product_Details.cmdSave_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub txtName_TextChanged(sender As Object, e As EventArgs) Handles txtName.TextChanged
        Try
            ' Any non-empty text counts as valid, including spaces only, matching the save check.
            If txtName.Text.Length > 0 Then
                imgName_Left.Image = My.Resources.GreenLight_Left
                imgName_Right.Image = My.Resources.GreenLight_Right
            Else
                imgName_Left.Image = My.Resources.RedLight_Left
                imgName_Right.Image = My.Resources.RedLight_Right
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Marketing_Oganisation.frmMarketing_Organisation_Product_Details.txtName_TextChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cboProduct_SelectedValueChanged(sender As Object, e As EventArgs) Handles cboProduct.SelectedValueChanged
        Try
            ' A Nothing value leaves both product lights as they were.
            If cboProduct.SelectedValue IsNot Nothing Then
                If cboProduct.SelectedValue.GetType Is GetType(Guid) Then
                    imgProduct_Left.Image = My.Resources.GreenLight_Left
                    imgProduct_Right.Image = My.Resources.GreenLight_Right
                Else
                    imgProduct_Left.Image = My.Resources.RedLight_Left
                    imgProduct_Right.Image = My.Resources.RedLight_Right
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Marketing_Oganisation.frmMarketing_Organisation_Product_Details.cboProduct_SelectedValueChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

End Class
