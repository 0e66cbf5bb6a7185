''' <summary>
''' Lists the products of one marketing organisation in a grid and lets the user search, add, edit
''' and delete them. The caller must open it through the ShowDialog overload, which stores the user
''' and organisation before Load runs LoadData for that organisation. Each add, edit or delete goes
''' through the product details dialog or the product object, and a success reloads the grid by
''' rebuilding the DataView held in dvProducts. Errors in every handler are shown in a message box
''' and logged against CurrentUser, so none of them escape the form.
''' </summary>
Public Class frmMarketing_Organisation_Products
    Protected CurrentUser As DalviTra.User
    Protected Marketing_Organisation As DalviTra.Marketing_Org
    Protected dvProducts As DataView

    Public Overloads Function ShowDialog(User_ As DalviTra.User,
                             Marketing_Organisation_ As DalviTra.Marketing_Org
                             ) As DialogResult
        ' Both fields are set before MyBase.ShowDialog because the Load handler reads
        ' Marketing_Organisation.ID and the error handlers log against CurrentUser.
        Marketing_Organisation = Marketing_Organisation_
        CurrentUser = User_
        Return MyBase.ShowDialog()
    End Function
    Private Sub frmMarketing_Organisation_Products_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' The form is disposed after each modal use, so its grid and DataView are released once it
        ' closes.
        Dispose()
    End Sub

    Private Sub frmMarketing_Organisation_Products_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            LoadData()
            AddFormatColumns()
            ' The key handler is attached here, not in LoadData, so reloading after an add, edit
            ' or delete does not attach it a second time.
            AddHandler dgProducts.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp
        Catch ex As Exception
            MessageBox.Show(ex.Message,
                            "Marketing_Organisation.frmMarketing_Organisation_Products.frmMarketing_Organisation_Products_Load",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub
    Sub AddFormatColumns()
        Try
            ' Formatting of the Spacer column is only applied when the grid has rows; on an empty
            ' list the Spacer column keeps its default header and sizing.
            If dgProducts.Rows.Count > 0 Then
                ' Spacer is the blank column that LoadData adds, and Fill makes it take up the
                ' grid's leftover width.
                dgProducts.Columns("Spacer").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                dgProducts.Columns("Spacer").HeaderText = String.Empty
            End If
            For Each dc As DataGridViewColumn In dgProducts.Columns
                ' Guid columns, including the ID column that edit and delete read, are hidden but
                ' still hold their values for those handlers.
                If dc.ValueType Is GetType(Guid) Then
                    dc.Visible = False
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message,
                                               "Marketing_Organisation.frmMarketing_Organisation_Products.AddFormatColumns",
                                               MessageBoxButtons.OK,
                                               MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub


    Private Sub cmdSearch_Click(sender As Object, e As EventArgs) Handles cmdSearch.Click
        Dim sb As New System.Text.StringBuilder
        Try
            Cursor = Cursors.WaitCursor
            If Not dgProducts.DataSource Is Nothing Then
                Dim dv As DataView = CType(dgProducts.DataSource, DataView)
                ' The filter is set on the DataView the grid is bound to now, and LoadData
                ' replaces that DataView, so any reload clears the search.
                dv.RowFilter = DalviTra.WELTERA_Functions.Search(dv, txtSearch.Text)
            End If
            txtSearch.Focus()
        Catch ex As Exception
            MessageBox.Show(ex.Message,
                            "Marketing_Organisation.frmMarketing_Organisation_Products.cmdSearch_Click",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        Finally
            Cursor = Cursors.Arrow
        End Try
    End Sub

    Private Sub cmdNew_Click(sender As Object, e As EventArgs) Handles cmdNew.Click
        ' A new, empty product is passed, so the details dialog opens in add mode for this
        ' organisation.
        Dim mo As New DalviTra.Marketing_Org_Product
        Try
            If frmMarketing_Organisation_Product_Details.ShowDialog(CurrentUser, Marketing_Organisation, mo) = Windows.Forms.DialogResult.OK Then
                LoadData()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message,
                            "Marketing_Organisation.frmMarketing_Organisation_Products.cmdNew_Click",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub
    Protected Sub LoadData()
        Try
            ' Each call builds a new DataView over a freshly listed table; on failure the grid
            ' keeps its previous data source.
            dvProducts = New DataView(DalviTra.Marketing_Org_Product.List(Marketing_Organisation.ID))
            ' The Spacer column is added to the table itself so that the grid binding creates a
            ' matching column for AddFormatColumns to size.
            dvProducts.Table.Columns.Add("Spacer")
            dgProducts.DataSource = dvProducts
            AddFormatColumns()
        Catch ex As Exception
            MessageBox.Show(ex.Message,
                            "Marketing_Organisation.frmMarketing_Organisation_Products.LoadData",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub
    Private Sub cmdDelete_Click(sender As Object, e As EventArgs) Handles cmdDelete.Click
        Dim ID As Guid
        Dim mo As DalviTra.Marketing_Org_Product
        Try
            ' With no current row, the first row is used, so pressing Delete on a grid that has
            ' rows always targets some product.
            If dgProducts.Rows.Count > 0 Then
                If IsNothing(dgProducts.CurrentRow) Then
                    ID = New Guid(dgProducts.Rows(0).Cells("ID").Value.ToString)
                Else
                    ID = New Guid(dgProducts.CurrentRow.Cells("ID").Value.ToString)
                End If
                If MessageBox.Show("Delete Product? ", "Confirm?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    Cursor = Cursors.WaitCursor
                    ' The product is loaded by the ID read from the hidden ID cell and deleted
                    ' only after the user confirms.
                    mo = New DalviTra.Marketing_Org_Product(ID)
                    mo.Delete()
                    LoadData()
                    MessageBox.Show("Product deleted", "Deleted", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message,
                            "Marketing_Organisation.frmMarketing_Organisation_Products.cmdDelete_Click",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        Finally
            Cursor = Cursors.Arrow
        End Try
    End Sub

    Private Sub cmdEdit_Click(sender As Object, e As EventArgs) Handles cmdEdit.Click
        Dim mo As DalviTra.Marketing_Org_Product
        Try
            If dgProducts.Rows.Count > 0 Then
                ' The row is chosen in the same way as in cmdDelete_Click: the current row, or the
                ' first row if there is none.
                If IsNothing(dgProducts.CurrentRow) Then
                    mo = New DalviTra.Marketing_Org_Product(New Guid(dgProducts.Rows(0).Cells("ID").Value.ToString))
                Else
                    mo = New DalviTra.Marketing_Org_Product(New Guid(dgProducts.CurrentRow.Cells("ID").Value.ToString))
                End If
                If frmMarketing_Organisation_Product_Details.ShowDialog(CurrentUser, Marketing_Organisation, mo) = Windows.Forms.DialogResult.OK Then
                    LoadData()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message,
                            "Marketing_Organisation.frmMarketing_Organisation_Products.cmdEdit_Click",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub dgProducts_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgProducts.CellDoubleClick
        Try
            ' The event arguments are not passed on, so the edit uses the grid's current row and
            ' not the row index of the clicked cell.
            cmdEdit_Click(Me, e)
        Catch ex As Exception
            MessageBox.Show(ex.Message,
                            "Marketing_Organisation.frmMarketing_Organisation_Products.dgProducts_CellDoubleClick",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub
End Class
