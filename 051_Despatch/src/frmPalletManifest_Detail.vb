''' <summary>
''' Edits one pallet of a despatch: the product combo offers only products with quantity still
''' outstanding, and the grid holds the lines on this pallet. Adding or removing a line changes the
''' in-memory Allocated column of the product list, which re-filters the combo, and each change
''' calls cboProducts_SelectedValueChanged to reset the quantity limit. Nothing reaches the database
''' until Save, which deletes removed lines, saves the pallet header with totals derived from the
''' lines, then saves lines that have no ID yet. One of the ShowDialog overloads must be used so
''' that the user, despatch and pallet build are set before Load runs.
''' </summary>
Public Class frmPalletManifest_Detail
    'Passed from parent form
    Protected CurrentUser As DalviTra.User
    Protected Despatch As DalviTra.Despatch

    ''' <summary>
    ''' Header being edited: the first ShowDialog overload gives a new unsaved one, the second an
    ''' existing one.
    ''' </summary>
    Protected PalletBuild As DalviTra.Despatch_Pallet_Build
    ''' <summary>
    ''' Its table's Allocated column is changed in memory as lines are added or removed, so it
    ''' tracks this session's allocations as well as the loaded ones.
    ''' </summary>
    Protected dvProductList As DataView
    Protected dvPalletProducts As DataView
    ''' <summary>
    ''' IDs of already-saved detail lines removed in this session; they are deleted from the
    ''' database only when Save is clicked.
    ''' </summary>
    Protected lstDeletedIDs As New List(Of Guid)

    Public Overloads Function ShowDialog(ByVal User As DalviTra.User, ByVal Despatch_ As DalviTra.Despatch) As DialogResult
        Try
            'Store passed data
            CurrentUser = User
            Despatch = Despatch_
            PalletBuild = New DalviTra.Despatch_Pallet_Build
            Return MyBase.ShowDialog()
        Catch ex As Exception
            ' After an exception the message is shown and logged, and the function returns
            ' Nothing, which is DialogResult.None.
            Interfaces.ErrorMessageBox.Show(ex, "Sales.Despatch.frmPalletManifest_Detail.ShowDialog", My.Resources.Strings.ErrorTitle)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Function

    Public Overloads Function ShowDialog(ByVal User As DalviTra.User, ByVal Despatch_ As DalviTra.Despatch, PalletBuild_ As DalviTra.Despatch_Pallet_Build) As DialogResult
        Try
            'Store passed data
            CurrentUser = User
            Despatch = Despatch_
            PalletBuild = PalletBuild_
            Return MyBase.ShowDialog()
        Catch ex As Exception
            Interfaces.ErrorMessageBox.Show(ex, "Sales.Despatch.frmPalletManifest_Detail.ShowDialog", My.Resources.Strings.ErrorTitle)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Function

    Private Sub frmPalletManifest_Detail_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            'Load Product Combo
            dvProductList = New DataView(DalviTra.Despatch_Pallet_Build.ProductList(Despatch))
            ' Fully allocated products drop out of the combo, and the filter is re-evaluated
            ' whenever Allocated changes in the table.
            dvProductList.RowFilter = "[Required]-[Allocated] > 0"
            ' DataSource is set before the SelectedValueChanged handler is added below, so binding
            ' does not run the handler; it is called once by hand at the end of Load instead.
            cboProducts.DataSource = dvProductList
            cboProducts.ValueMember = "Product ID"
            cboProducts.DisplayMember = "Product"

            'Load existing build details
            dvPalletProducts = New DataView(DalviTra.Despatch_Pallet_Build_Detail.List(PalletBuild))
            dgvPalletProducts.DataSource = dvPalletProducts
            Common_Tasks.DataGridView.Format(dgvPalletProducts)

            'Load existing allergen presence
            chkAllergenPresent.Checked = PalletBuild.AllergenPresent

            'Event Wiring
            AddHandler cboProducts.SelectedValueChanged, AddressOf cboProducts_SelectedValueChanged
            AddHandler dgvPalletProducts.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp

            'Update Qty based on loaded product
            cboProducts_SelectedValueChanged(Me, e)

        Catch ex As Exception
            Interfaces.ErrorMessageBox.Show(ex, "Sales.Despatch.frmPalletManifest_Detail.Load", My.Resources.Strings.ErrorTitle)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cboProducts_SelectedValueChanged(sender As Object, e As EventArgs)
        Try
            ' The remaining quantity sums all rows for the product; for example, Required 120 and
            ' Allocated 80 gives a maximum of 40. Maximum is set before Value because a
            ' NumericUpDown rejects a Value above its Maximum.
            If cboProducts.SelectedValue IsNot Nothing Then
                'Amend limit so that cannot input more than still required
                numPalletQuantity.Maximum = CDec(dvProductList.Table.Compute("SUM([Required])-SUM([Allocated])", "[Product ID] = '" & cboProducts.SelectedValue.ToString & "'"))
                numPalletQuantity.Value = numPalletQuantity.Maximum
            Else
                ' With no product selected the quantity is pinned to 0, which also makes
                ' btnAddProduct_Click do nothing.
                numPalletQuantity.Value = 0D
                numPalletQuantity.Maximum = 0D
            End If

        Catch ex As Exception
            Interfaces.ErrorMessageBox.Show(ex, "Sales.Despatch.frmPalletManifest_Detail.cboProducts_SelectedValueChanged", My.Resources.Strings.ErrorTitle)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub btnAddProduct_Click(sender As Object, e As EventArgs) Handles btnAddProduct.Click
        Try
            ' A zero quantity also covers an empty combo, since the handler then sets both the
            ' value and the maximum to 0.
            If numPalletQuantity.Value = 0 Then Exit Sub
            'Check if already added: ignore      
            If dvPalletProducts.Table.Select("[Product ID] = '" & cboProducts.SelectedValue.ToString & "'").Count > 0 Then
                MessageBox.Show(My.Resources.Strings.ProductAlreadyAdded, My.Resources.Strings.AlreadyAddedTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            ' The new row has a null ID, which marks it for insertion in btnSave_Click.
            Dim drNew As DataRow = dvPalletProducts.Table.NewRow()
            drNew.Item("Product ID") = cboProducts.SelectedValue
            drNew.Item("Product") = cboProducts.Text
            drNew.Item("Quantity") = numPalletQuantity.Value
            dvPalletProducts.Table.Rows.Add(drNew)

            'Amend allocated to prevent duplicates
            Dim drAmend As DataRow = dvProductList.Table.Select("[Product ID] = '" & cboProducts.SelectedValue.ToString & "'")(0)
            ' Raising Allocated lowers the remaining quantity, and once it reaches zero the
            ' product leaves the filtered combo; for example, with 40 remaining, adding 40 hides
            ' it. The handler call below then resets the limit for whatever is now selected.
            drAmend.Item("Allocated") = CDec(drAmend.Item("Allocated")) + numPalletQuantity.Value

            'Cascade updates
            cboProducts_SelectedValueChanged(btnAddProduct, e)

        Catch ex As Exception
            Interfaces.ErrorMessageBox.Show(ex, "Sales.Despatch.frmPalletManifest_Detail.btnAddProduct_Click", My.Resources.Strings.ErrorTitle)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub btnRemoveProduct_Click(sender As Object, e As EventArgs) Handles btnRemoveProduct.Click
        Try
            If dgvPalletProducts.Rows.Count > 0 Then

                'Remove line from dgvPalletProducts
                Dim dgrCurrentRow As DataGridViewRow
                'No selection: choose first row
                If dgvPalletProducts.CurrentRow Is Nothing Then
                    dgrCurrentRow = dgvPalletProducts.Rows(0)
                Else
                    dgrCurrentRow = dgvPalletProducts.CurrentRow
                End If

                'Amend allocated to prevent duplicates
                Dim drAmend As DataRow = dvProductList.Table.Select(String.Format("[Product ID] = '{0}'", dgrCurrentRow.Cells("Product ID").Value))(0)
                ' Returning the quantity to Allocated makes the product reappear in the combo if
                ' it had been hidden.
                drAmend.Item("Allocated") = CDec(drAmend.Item("Allocated")) - CDec(dgrCurrentRow.Cells("Quantity").Value)

                'Add the deleted IDs to the list to be removed later
                If dgrCurrentRow.Cells("ID").Value IsNot DBNull.Value Then
                    ' Rows with a null or empty ID were never saved, so they are simply dropped;
                    ' only persisted lines are queued for deletion.
                    If dgrCurrentRow.Cells("ID").Value.ToString <> Guid.Empty.ToString Then lstDeletedIDs.Add(New Guid(dgrCurrentRow.Cells("ID").Value.ToString))
                End If

                ' Removing the grid row also removes it from the bound view, so
                ' dvPalletProducts.Count reflects the removal at save time.
                dgvPalletProducts.Rows.Remove(dgrCurrentRow)

                'Cascade updates
                cboProducts_SelectedValueChanged(btnRemoveProduct, e)

            End If

        Catch ex As Exception
            Interfaces.ErrorMessageBox.Show(ex, "Sales.Despatch.frmPalletManifest_Detail.btnAddProduct_Click", My.Resources.Strings.ErrorTitle)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        Try
            'Remove items deleted
            For Each guidDel In lstDeletedIDs
                ' Deletions run first, whether or not any lines remain.
                Dim DelPallet As New DalviTra.Despatch_Pallet_Build_Detail(guidDel)
                DelPallet.Delete()
            Next

            'Save each line in list to database
            If dvPalletProducts.Count <> 0 Then
                'Set primary product
                If dvPalletProducts.Count = 1 Then
                    ' With one line, the pallet's primary product is that line's product.
                    PalletBuild.PrimaryProduct = New Guid(dvPalletProducts(0)("Product ID").ToString)
                ElseIf dvPalletProducts.Count >= 2 Then
                    ' With two or more lines, the primary product is the product found by the
                    ' fixed code passed here.
                    PalletBuild.PrimaryProduct = (New DalviTra.Product("WELTERA_MIXED", Nothing)).ID
                End If

                PalletBuild.NumberOfProducts = dvPalletProducts.Count
                PalletBuild.AllergenPresent = chkAllergenPresent.Checked
                PalletBuild.Despatch = Despatch.ID
                ' Totals come from the lines; for example, lines of 40 and 25 give Quantity 65 and
                ' NumberOfProducts 2.
                PalletBuild.Quantity = CInt(dvPalletProducts.Table.Compute("SUM([Quantity])", String.Empty))
                ' The header is saved before the lines because each new line stores PalletBuild.ID
                ' as its Header.
                PalletBuild.Save(CurrentUser)

                ' Only rows added in this session have a null ID; lines that are already saved are
                ' not saved again.
                For Each newrow As DataRow In dvPalletProducts.Table.Select("[ID] IS NULL")
                    Dim Detail As New DalviTra.Despatch_Pallet_Build_Detail
                    Detail.Header = PalletBuild.ID
                    Detail.Product = New Guid(newrow("Product ID").ToString)
                    Detail.Quantity = CInt(newrow("Quantity"))
                    Detail.Save(CurrentUser)
                    'Set the ID for subsequent saves
                    newrow("ID") = Detail.ID
                Next
            End If

            'If last pallet product line removed and original pallet build has an ID, delete the stub and reset.
            If dvPalletProducts.Count = 0 And PalletBuild.ID <> Guid.Empty Then
                ' Replacing it with a new instance leaves PalletBuild without the ID of the
                ' deleted header.
                PalletBuild.Delete()
                PalletBuild = New DalviTra.Despatch_Pallet_Build
            End If
            Me.Close()
        Catch ex As Exception
            Interfaces.ErrorMessageBox.Show(ex, "Sales.Despatch.frmPalletManifest_Detail.btnSave_Click", My.Resources.Strings.ErrorTitle)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub
End Class
