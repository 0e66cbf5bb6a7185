''' <summary>
''' Lets the user tick which products a customer is linked to and saves only the changes. The
''' ShowDialog overload sets CustomerID before the base dialog opens, because Load runs LoadData,
''' which reads it. LoadData builds a DataView over every product and adds Include, IncludeID and
''' Spacer columns. It then marks the products the customer already has with True and the ID of the
''' customer-product record. Search narrows that view with RowFilter. Save walks the whole
''' underlying table: ticked rows with no IncludeID become new links, unticked rows that have an
''' IncludeID are deleted, and the dialog then returns OK.
''' </summary>
Public Class frmCustomerProducts
    Private Property CustomerID As Guid
    Protected Product As DalviTra.Product
    Protected CustomerProduct As DalviTra.Customer_Product
    Private dvProducts As New DataView
    Public Overloads Function ShowDialog(ByVal CustomerID As Guid) As DialogResult
        Me.CustomerID = CustomerID
        Return MyBase.ShowDialog()
    End Function
    Private Overloads Sub frmCustomerProducts_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Disposing on close means this instance cannot be shown a second time.
        MyBase.Dispose()
    End Sub
    Private Sub frmCustomerProducts_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            'Load The Data(including showing checkboxes) For the Products the Customer Already Has;
            LoadData(True)
            AddHandler dgProducts.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Customer_Maintenance.frmCustomerProducts.frmCustomerProducts_Load")
        End Try
    End Sub
    Protected Sub LoadData(ByVal Enabled As Boolean)
        Try
            'Search & identify Products The Customer Already Has;
            dvProducts = New DataView(DalviTra.Product.List())
            ' Added columns start as DBNull on every row, and Save reads DBNull in Include as
            ' "never touched" and DBNull in IncludeID as "not yet linked".
            dvProducts.Table.Columns.Add("Include", GetType(Boolean))
            dvProducts.Table.Columns.Add("IncludeID", GetType(Guid))
            dvProducts.Table.Columns.Add("Spacer")
            dgProducts.DataSource = dvProducts
            dgProducts.Columns("Include").DisplayIndex = 3
            dgProducts.Focus()
            dgProducts.Columns("ID").Visible = False
            dgProducts.Columns("IncludeID").Visible = True
            dgProducts.Columns("Spacer").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            dgProducts.Columns("Spacer").HeaderText = String.Empty
            Dim dtValues As DataTable = DalviTra.Customer_Product.List(CustomerID)
            For Each customerProductRow As DataRow In dtValues.Rows
                ' The product ID is compared as a quoted string, and any product rows that match
                ' are marked.
                Dim funcs As DataRow() = dvProducts.Table.Select(String.Format("[ID]='{0}'", customerProductRow("Product")))
                For Each function_row As DataRow In funcs
                    'set as checked
                    function_row("Include") = True
                    ' Keeping the ID of the customer-product record marks the product as already
                    ' linked, so Save will not create it again but can delete it if it is
                    ' unticked.
                    function_row("IncludeID") = customerProductRow("ID")
                Next
            Next
            ' This hides every Guid column, which includes ID and IncludeID.
            For Each gridColumn As DataGridViewColumn In dgProducts.Columns
                If gridColumn.ValueType Is GetType(Guid) Then gridColumn.Visible = False
            Next
            'Format Grid
            If dgProducts.Rows.Count > 0 Then
                For Each gridColumn As DataGridViewColumn In dgProducts.Columns
                    ' Names are upper-cased so letter case does not matter; only these four
                    ' columns are locked and tinted, and Include stays editable.
                    If gridColumn.Name.ToUpper = "CODE" Then
                        gridColumn.ReadOnly = True
                    ElseIf gridColumn.Name.ToUpper = "NAME" Then
                        gridColumn.ReadOnly = True
                    ElseIf gridColumn.Name.ToUpper = "UNIT" Then
                        gridColumn.ReadOnly = True
                    ElseIf gridColumn.Name.ToUpper = "U.O.M" Then
                        gridColumn.ReadOnly = True
                    Else
                        gridColumn.ReadOnly = False
                    End If
                    If gridColumn.ReadOnly Then gridColumn.DefaultCellStyle.BackColor = Color.MistyRose
                Next
            End If
            lblCustomer.Text = frmCustomerDetails.lblCustomer.Text
        Catch ex As Exception
            ' The error is rethrown with this method's name appended, and the Load handler shows
            ' it.
            Throw New Exception(String.Format("{0}{1}{2}", ex.Message, vbCr, "Customer_Maintenance.frmCustomerProducts..LoadData"))
        End Try
    End Sub
    Private Sub cmdSearch_Click(sender As Object, e As EventArgs) Handles cmdSearch.Click
        Dim sbMessage As New System.Text.StringBuilder
        Try
            Cursor = Cursors.WaitCursor
            If dgProducts.DataSource IsNot Nothing Then
                Dim dvGrid As DataView = dgProducts.DataSource
                ' The filter only hides rows in the view, while Save iterates the table, so ticks
                ' on filtered-out rows are still saved.
                dvGrid.RowFilter = DalviTra.WELTERA_Functions.Search(dvGrid, txtSearch.Text)
            End If
            txtSearch.Focus()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Customer_Maintenance.frmCustomerProducts.cmdSearch_Click")
            DalviTra.Log.Exception(frmCustomers.CurrentUser, ex)
        Finally
            Cursor = Cursors.Arrow
        End Try
    End Sub
    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Try
            For Each row As DataRow In dvProducts.Table.Rows
                'Save Products that do not have an ID yet;
                If Not IsDBNull(row("Include")) AndAlso IsDBNull(row("IncludeID")) AndAlso CBool(row("Include")) Then
                    CustomerProduct = New DalviTra.Customer_Product(CustomerID)
                    CustomerProduct.Customer = CustomerID
                    CustomerProduct.Product = row("ID")
                    CustomerProduct.LastModifiedBy = frmCustomers.CurrentUser.ID
                    CustomerProduct.Save()
                End If
            Next
            For Each row As DataRow In dvProducts.Table.Rows
                'Delete Products that no longer have a ticked Checkbox!;
                If Not IsDBNull(row("Include")) AndAlso Not IsDBNull(row("IncludeID")) AndAlso Not CBool(row("Include")) Then
                    Call New DalviTra.Customer_Product(New Guid(row("IncludeID").ToString)).Delete()
                End If
            Next
            ' This is reached only if every save and delete succeeded; on an error the form stays
            ' open, and changes already written stay written.
            Me.DialogResult = Windows.Forms.DialogResult.OK
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Customer_Maintenance.frmCustomerProducts.cmdSave_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(frmCustomers.CurrentUser, ex)
        End Try
    End Sub
End Class
