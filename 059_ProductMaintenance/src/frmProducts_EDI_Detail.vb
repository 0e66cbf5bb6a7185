' Dialog for creating or editing a cross reference that links an EDI code and a customer to a
' product, with an enabled flag. Callers open it through one of the ShowDialog overloads, passing
' the user and, when editing, an existing record. On load, the customer and product group lists
' are bound first, and LoadData then copies the record into the controls. Choosing a group rebinds
' the product list, so the group must be set before the product. Save validates the inputs,
' creates a record if none exists, copies the fields back, saves it and returns OK.
Imports DalviTra

Public Class frmProducts_EDI_Detail

#Region "Declarations"

    Protected CurrentUser As User
    Protected EDIProductCrossReference As Product_EDI

#End Region

#Region ""

    ''' <summary>
    ''' Overload for a new record. No cross reference is stored, so LoadData leaves the fields blank
    ''' and Enabled starts checked.
    ''' </summary>
    Public Shadows Function ShowDialog(User As User) As DialogResult

        CurrentUser = User
        Me.chkEnabled.Checked = True

        Return MyBase.ShowDialog()

    End Function

    ''' <summary>
    ''' Overload for editing. The passed object is kept and is changed in place when the user saves.
    ''' </summary>
    Public Shadows Function ShowDialog(User As User, EDICrossReference As Product_EDI) As DialogResult

        CurrentUser = User
        EDIProductCrossReference = EDICrossReference

        Return MyBase.ShowDialog()

    End Function

#End Region

#Region "Form"

    Private Sub frmProducts_EDI_Detail_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try

            ' Load the customers list.
            Me.ddlCustomer.DataSource = Customer.List(True)
            Me.ddlCustomer.DisplayColumns = "Name"
            Me.ddlCustomer.ValueMember = "ID"

            ' Set up the product groups, with the correct group for the selected product.
            Dim prodGroup As Guid = Guid.Empty
            If EDIProductCrossReference IsNot Nothing Then
                prodGroup = New Product(EDIProductCrossReference.Product).ProductGroup
            End If
            Me.ddlProductGroup.DataSource = Product_Group.ProductGroups(, False, prodGroup, True)
            Me.ddlProductGroup.DisplayColumns = "Name"
            Me.ddlProductGroup.ValueMember = "ID"

            ' Runs only after both lists are bound, so that the SelectedValue assignments in
            ' LoadData can match the bound items.
            Call LoadData()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "frmProducts_EDI_Detail_Load.Load")
            Call Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Protected Sub LoadData()
        Try
            If Me.EDIProductCrossReference IsNot Nothing Then

                Me.txtEDICode.Text = Me.EDIProductCrossReference.EDICode
                Me.ddlCustomer.SelectedValue = Me.EDIProductCrossReference.Customer
                ' The group is selected before the product because the group change event rebinds
                ' ddlProduct. Setting the product first would lose the selection when the list is
                ' replaced.
                Me.ddlProductGroup.SelectedValue = (New Product(Me.EDIProductCrossReference.Product)).ProductGroup
                Me.ddlProduct.SelectedValue = Me.EDIProductCrossReference.Product
                Me.chkEnabled.Checked = Me.EDIProductCrossReference.Enabled

            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ddlProductGroup_SelectedValueChanged(sender As Object, e As EventArgs) Handles ddlProductGroup.SelectedValueChanged
        Try
            Dim id As Guid
            ' The product list is only replaced when the selected group value parses as a Guid;
            ' otherwise the current list is kept.
            If Guid.TryParse(Me.ddlProductGroup.SelectedValue.ToString, id) Then

                Me.ddlProduct.DataSource = Product.List(True, id, , , True, , True)
                Me.ddlProduct.DisplayColumns = "Name"
                Me.ddlProduct.ValueMember = "ID"

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "frmProducts_EDI_Detail.ddlProductGroup_SelectedValueChanged")
            Call Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub

    Private Sub txtEDICode_TextChanged(sender As Object, e As EventArgs) Handles txtEDICode.TextChanged
        Try
            ' Shows a red or green indicator depending on whether any text is entered. Text made
            ' only of spaces shows green here, even though save trims it and then refuses it.
            If Me.txtEDICode.TextLength = 0 Then
                Me.imgEDICode_Left.Image = My.Resources.RedLight_Left
                Me.imgEDICode_Right.Image = My.Resources.RedLight_Right
            Else
                Me.imgEDICode_Left.Image = My.Resources.GreenLight_Left
                Me.imgEDICode_Right.Image = My.Resources.GreenLight_Right
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "frmProducts_EDI_Detail.txtEDICode_TextChanged")
            Call Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub

#End Region

#Region "Methods"

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Try
            Dim cust As Guid, prod As Guid
            ' Every check must pass: a non-blank code, and customer and product values that parse
            ' as Guids. If any check fails, nothing is saved, no message is shown and the dialog
            ' stays open.
            If Me.txtEDICode.Text.Trim.Length > 0 AndAlso Me.ddlCustomer.SelectedValue IsNot Nothing AndAlso Guid.TryParse(Me.ddlCustomer.SelectedValue.ToString, cust) AndAlso
                Me.ddlProduct.SelectedValue IsNot Nothing AndAlso Guid.TryParse(Me.ddlProduct.SelectedValue.ToString, prod) Then

                ' Create the cross reference if it doesn't exist.
                If Me.EDIProductCrossReference Is Nothing Then Me.EDIProductCrossReference = New Product_EDI

                ' Set the cross referece attributes.
                Me.EDIProductCrossReference.EDICode = Me.txtEDICode.Text.Trim
                Me.EDIProductCrossReference.Customer = cust
                Me.EDIProductCrossReference.Product = prod
                Me.EDIProductCrossReference.Enabled = Me.chkEnabled.Checked

                ' Save the cross reference.
                Me.EDIProductCrossReference.Save(Me.CurrentUser)

                ' Setting DialogResult closes the modal dialog and returns OK to the caller of
                ' ShowDialog. If Save throws, this line is skipped and the dialog stays open after
                ' the error is shown.
                Me.DialogResult = Windows.Forms.DialogResult.OK

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "frmProducts_EDI_Detail.cmdSave_Click")
            Call Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub

#End Region

End Class
