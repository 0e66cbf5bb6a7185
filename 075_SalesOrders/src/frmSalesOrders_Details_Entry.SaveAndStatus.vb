Imports DalviTra

''' <summary>
''' The rest of the line entry: Save stores the line (or, while its order has no number yet, keeps
''' it for the order's own save) and shows it in the order's lines; the status combo refuses to
''' cancel a line that has been despatched from.
''' </summary>
Partial Public Class frmSalesOrders_Details_Entry

    ''' <summary>
    ''' A product is required, and an order takes each product once. A zero quantity is saved only
    ''' when confirmed. A new line takes the status NEW and the VAT rate of its product's VAT code.
    ''' </summary>
    Private Sub cmdSave_Click(sender As Object, e As EventArgs)

        Try
            If Not TypeOf Me.cboProduct.SelectedValue Is Guid Then
                Me.imgProduct_Left.Image = My.Resources.RedLight_Left
                Me.imgProduct_Right.Image = My.Resources.RedLight_Right
                Me.cboProduct.Focus()
                Exit Sub
            End If
            Dim ProductID As Guid = CType(Me.cboProduct.SelectedValue, Guid)

            Dim dv As DataView = frmSalesOrders_Details.dvSalesOrderLines
            If Not booAllowDuplicateProducts Then
                For Each Line As DataRow In dv.Table.Rows
                    If Line.RowState <> DataRowState.Deleted AndAlso Line("ProductID").Equals(ProductID) AndAlso
                       Not Line("ID").Equals(Me.Sales_Order_Detail.ID) Then
                        MessageBox.Show("This product is already on the order. Please change the quantity of its line instead.", My.Resources.Strings.Not_Saved, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Exit Sub
                    End If
                Next
            End If

            If Me.numOrderQuantity.Value = 0 Then
                If MessageBox.Show(My.Resources.Strings.Zero_Quantity, "Zero Quantity", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then Exit Sub
            End If

            Dim oProduct As New DalviTra.Product(ProductID)
            With Me.Sales_Order_Detail
                If .ID = Guid.Empty OrElse .Product <> ProductID Then
                    .VAT = If(oProduct.VatCode = Guid.Empty, 0D, New DalviTra.Vat(oProduct.VatCode).Rate)
                End If
                If .ID = Guid.Empty Then
                    .Header = Me.HeaderID
                    .Status = New DalviTra.Status("NEW", "SalesOrder").ID
                Else
                    .Status = CType(Me.cboStatus.SelectedValue, Guid)
                End If
                .Product = ProductID
                .Qty = Me.numOrderQuantity.Value
                .PriceExVAT = Me.numPriceExVat.Value
                .TrayType = If(TypeOf Me.cboTrayType.SelectedValue Is Guid, CType(Me.cboTrayType.SelectedValue, Guid), Guid.Empty)
                .PalletType = If(TypeOf Me.cboPalletType.SelectedValue Is Guid, CType(Me.cboPalletType.SelectedValue, Guid), Guid.Empty)
                .SortOrder = CInt(Me.numSortOrder.Value)
                .ModifiedBy = Me.CurrentUser.ID
            End With

            If Me.HeaderID <> Guid.Empty Then
                ' The order is saved: so is the line, and the order's lines show it as stored.
                Me.Sales_Order_Detail.Save()
                Dim Stored As DataRow = DalviTra.Sales_Order_Detail.List(Me.HeaderID).Select($"[ID] = '{Me.Sales_Order_Detail.ID}'")(0)
                Dim Shown As DataRow = dv.Table.Rows.Cast(Of DataRow).FirstOrDefault(Function(Row) Row.RowState <> DataRowState.Deleted AndAlso Row("ID").Equals(Me.Sales_Order_Detail.ID))
                If Shown Is Nothing Then
                    Shown = dv.Table.NewRow()
                    dv.Table.Rows.Add(Shown)
                End If
                For Each Column As DataColumn In Stored.Table.Columns
                    Shown(Column.ColumnName) = Stored(Column)
                Next
            Else
                ' The order has no number yet: the line is saved with it.
                frmSalesOrders_Details.SalesDetails.Add(Me.Sales_Order_Detail)
                Dim Shown As DataRow = dv.Table.NewRow()
                Shown("ProductID") = ProductID
                Shown("Product Code") = oProduct.ProductCode
                Shown("Product") = oProduct.Name
                Shown("Quantity") = Me.Sales_Order_Detail.Qty
                Shown("Qty") = Me.Sales_Order_Detail.Qty
                Shown("Price Ex VAT") = Me.Sales_Order_Detail.PriceExVAT
                Shown("VAT Rate") = Me.Sales_Order_Detail.VAT
                If Me.Sales_Order_Detail.TrayType <> Guid.Empty Then
                    Shown("OrigTrayType") = Me.Sales_Order_Detail.TrayType
                    Shown("Tray Type") = CType(Me.cboTrayType.SelectedItem, DataRowView)("Name")
                End If
                If Me.Sales_Order_Detail.PalletType <> Guid.Empty Then
                    Shown("OrigPalletType") = Me.Sales_Order_Detail.PalletType
                    Shown("Pallet Type") = CType(Me.cboPalletType.SelectedItem, DataRowView)("Name")
                End If
                Shown("Sort Order") = Me.Sales_Order_Detail.SortOrder
                Shown("Status") = Me.Sales_Order_Detail.Status
                Shown("Order Status") = New DalviTra.Status(Me.Sales_Order_Detail.Status).Display
                Shown("Quantity Loaded To Despatch") = 0
                dv.Table.Rows.Add(Shown)
            End If

            Me.DialogResult = DialogResult.OK

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Sales_Orders.frmSalesOrder_Details_Entry.cmdSave_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(Me.CurrentUser, ex)
        End Try

    End Sub

    ''' <summary>
    ''' A line that has been despatched from cannot be cancelled: the status goes back to the line's
    ''' own (CannotCancelDespatchInProgress).
    ''' </summary>
    Private Sub cboStatus_SelectedIndexChanged(sender As Object, e As EventArgs)

        Try
            If Me.booIsFormLoaded AndAlso TypeOf Me.cboStatus.SelectedValue Is Guid Then
                If CType(Me.cboStatus.SelectedValue, Guid) = New DalviTra.Status("CANCELLED", "SalesOrder").ID AndAlso
                   Me.lstDespatcheLines.Any(Function(Line) Line.DespatchedQuantity > 0) Then
                    MessageBox.Show(My.Resources.Strings.CannotCancelDespatchInProgress, My.Resources.Strings.Not_Saved, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Me.cboStatus.SelectedValue = Me.Sales_Order_Detail.Status
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Sales_Orders.frmSalesOrder_Details_Entry.cboStatus_SelectedIndexChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(Me.CurrentUser, ex)
        End Try

    End Sub

End Class
