''' <summary>
''' A modal dialog that sets the preferred customer and per-tray unit price of one consignment
''' detail, then recomputes that detail's VAT, line value and total and saves it. Callers must use
''' this two-argument ShowDialog so the user and detail are stored before Load reads them. Load
''' fills the customer list, label and price from the detail, and Save writes the edited values back
''' into the same object the caller passed in. DialogResult becomes OK only after Save succeeds;
''' otherwise errors are shown and logged against the stored user.
''' </summary>
Public Class frmConsignment_Prefered_Customer
#Region "Properties"
    Protected objCurrentUser As DalviTra.User
    Protected objConsignment_Detail As DalviTra.Consignment_Detail
#End Region
    Public Shadows Function ShowDialog(ByVal User_ As DalviTra.User, ByVal Consignment_Detail_ As DalviTra.Consignment_Detail) As DialogResult
        'Receive Current User and Consignment Detail
        Me.objConsignment_Detail = Consignment_Detail_
        Me.objCurrentUser = User_
        Return MyBase.ShowDialog()
    End Function
    Private Sub frmConsignment_Prefered_Customer_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            'Load Customers into Dropdown
            cboPreferedCustomer.DataSource = DalviTra.Customer.List(True, Nothing)
            cboPreferedCustomer.DisplayMember = "Name"
            cboPreferedCustomer.ValueMember = "ID"

            'If no Customer ID then no prefered customer
            If objConsignment_Detail.PreferredCustomer <> Guid.Empty Then
                Dim objCustomer As New DalviTra.Customer(objConsignment_Detail.PreferredCustomer)
                lblCustomer.Text = objCustomer.Name.ToString
                cboPreferedCustomer.SelectedValue = objConsignment_Detail.PreferredCustomer
            Else
                lblCustomer.Text = "No Prefered Customer"
            End If

            'Price per Tray
            numPricePerTray.Value = objConsignment_Detail.UnitPrice

        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbCrLf, "Consignments.frmConsignment_Prefered_Customer.frmConsignment_Prefered_Customer_Load"))
            DalviTra.Log.Exception(Me.objCurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' A dialog shown modally is not disposed on close by WinForms, so it is disposed here; the
    ''' caller still holds the detail object.
    ''' </summary>
    Private Sub frmConsignment_Prefered_Customer_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        'Release all Resources
        Me.Dispose()
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Try
            'Set Customer, Unit Price
            objConsignment_Detail.PreferredCustomer = DirectCast(cboPreferedCustomer.SelectedValue, Guid)
            objConsignment_Detail.UnitPrice = numPricePerTray.Value

            'Calculate VAT and Total Value
            Dim objProduct As DalviTra.Product = New DalviTra.Product(objConsignment_Detail.ProductID)
            Dim objVat As DalviTra.Vat = New DalviTra.Vat(objProduct.VatCode)

            ' Rate is a percentage: Quantity 10 at 2.50 with Rate 20 gives VAT 5, LineValue 25 and
            ' TotalValue 30.
            objConsignment_Detail.Vat = (((objConsignment_Detail.Quantity * numPricePerTray.Value) * objVat.Rate) / 100)
            objConsignment_Detail.LineValue = (objConsignment_Detail.Quantity * numPricePerTray.Value)
            objConsignment_Detail.TotalValue = (objConsignment_Detail.LineValue + objConsignment_Detail.Vat)
            objConsignment_Detail.Save()

            'Success Result
            Me.DialogResult = DialogResult.OK
        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbCrLf, "Consignments.frmConsignment_Prefered_Customer.cmdSave_Click"))
            DalviTra.Log.Exception(Me.objCurrentUser, ex)
        End Try
    End Sub
End Class
