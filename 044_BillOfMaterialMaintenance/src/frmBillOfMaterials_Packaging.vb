' A modal dialog for adding or editing one packaging line in a product's bill of materials. The
' caller passes the product, the user and the packaging record through ShowDialog. Load then fills
' the group list and the packaging list in turn, and for an existing record it selects its stored
' values. Saving copies the controls back into that same record. booIsFormLoaded keeps the two
' selection handlers idle until Load has bound the group list.
Imports DalviTra

Public Class frmBillOfMaterials_Packaging
    Protected Product As Product
    Protected booIsFormLoaded As Boolean = False
    Protected BillOfMaterialPackaging As Bill_Of_Material_Packaging
    Protected CurrentUser As User

    ''' <summary>
    ''' Callers must use this overload rather than Form.ShowDialog, because it sets the three fields
    ''' that Load and Save read before the form is shown.
    ''' </summary>
    Public Shadows Function ShowDialog(Product_ As Product, User_ As User, Bill_Of_Material_Packaging_ As Bill_Of_Material_Packaging) As DialogResult
        Product = Product_
        CurrentUser = User_
        BillOfMaterialPackaging = Bill_Of_Material_Packaging_
        Return (MyBase.ShowDialog())
    End Function

    Private Sub frmBillOfMaterials_Packaging_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' The form disposes itself on close, so each ShowDialog call needs a new instance.
        Me.Dispose()
    End Sub

    Private Sub frmBillOfMaterials_Packaging_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Dim Product_Group_ID As Guid
            ' An empty ID marks a record that has not been saved yet.
            If BillOfMaterialPackaging.ID = Guid.Empty Then
                lblProduct.Text = "New Packaging"
                ' Nothing assigned to a Guid gives Guid.Empty, so a new record passes an empty
                ' group ID to ProductGroups.
                Product_Group_ID = Nothing
            Else
                With New Product_Packaging(BillOfMaterialPackaging.Packaging)
                    lblProduct.Text = .Name
                    Product_Group_ID = .Group
                End With
            End If

            cboPackaing_Groups.DataSource = Product_Group.ProductGroups(False, True, Product_Group_ID, True)
            cboPackaing_Groups.ValueMember = "ID"
            cboPackaing_Groups.DisplayColumns = "Name"
            booIsFormLoaded = True
            ' The flag was still False when DataSource was set, so the handler is called directly
            ' to load packagings for the initially selected group.
            cboPackaing_Groups_SelectedValueChanged(Me, e)
            If BillOfMaterialPackaging.ID <> Guid.Empty Then
                With New Product_Packaging(BillOfMaterialPackaging.Packaging)
                    ' The group is selected before the packaging because changing the group
                    ' rebuilds cboPackaging's list, which would otherwise discard the packaging
                    ' chosen next.
                    cboPackaing_Groups.SelectedValue = .Group
                End With
                cboPackaging.SelectedValue = BillOfMaterialPackaging.Packaging
                numQty.Value = BillOfMaterialPackaging.Quantity
                chkActive.Checked = BillOfMaterialPackaging.Active
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Bill_OfMaterial_Maintenance.frmBillOfMaterials_Packaging.cmdNewPackaging_Click")
            Log.Exception(frmBillOfMaterials.CurrentUser, ex)
        End Try
    End Sub

    Private Sub cboPackaing_Groups_SelectedValueChanged(sender As Object, e As EventArgs) Handles cboPackaing_Groups.SelectedValueChanged
        Try
            If booIsFormLoaded Then
                ' Each change of group replaces the whole packaging list with the entries for the
                ' selected group.
                cboPackaging.DataSource = Product_Packaging.List(True, cboPackaing_Groups.SelectedValue)
                cboPackaging.ValueMember = "ID"
                cboPackaging.DisplayColumns = "Name"
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Bill_OfMaterial_Maintenance.frmBillOfMaterials_Packaging.cboPackaing_Groups_SelectedValueChanged")
            Log.Exception(frmBillOfMaterials.CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Try
            BillOfMaterialPackaging.Active = chkActive.Checked
            BillOfMaterialPackaging.LastModifiedBy = CurrentUser.ID
            BillOfMaterialPackaging.Packaging = cboPackaging.SelectedValue
            ' Product comes from the dialog's caller, not from a control, so the record always
            ' belongs to the product passed to ShowDialog.
            BillOfMaterialPackaging.Product = Product.ID
            BillOfMaterialPackaging.Quantity = numQty.Value
            BillOfMaterialPackaging.Save()
            ' Only a successful save closes the dialog, returning OK; after a failed one it stays
            ' open with the entries as they were.
            DialogResult = Windows.Forms.DialogResult.OK
            Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Production_frmBillOfMaterials_Packaging.cmdSave_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cboPackaging_SelectedValueChanged(sender As Object, e As EventArgs) Handles cboPackaging.SelectedValueChanged
        Try
            If booIsFormLoaded Then
                ' The unit label follows the chosen packaging by looking up its unit of measure.
                With New Product_Packaging(cboPackaging.SelectedValue)
                    With New Unit_Of_Measure(.UnitOfMeasure)
                        lblUom.Text = .Name
                    End With
                End With
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Production_frmBillOfMaterials_Packaging.cboPackaging_SelectedValueChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
End Class
