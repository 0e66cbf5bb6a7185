' Provides a modal dialog for adding or editing one packaging line in a production order's bill of
' materials. The ShowDialog overload stores the record, user and order before the form loads, so
' Load and Save can rely on them. An existing record (non-empty ID) only lets the quantity change.
' A new record shows a group list and a packaging list: picking a group refills the packaging
' list, and picking a packaging updates the unit label.
Imports DalviTra
Imports Interfaces

Public Class frmProduction_Order_Packaging_BOM_Detail

#Region "PROPERTIES"
    'Production_Order_Packaging_BOM Properties
    Protected Production_Order_Packaging_BOM As Production_Order_Packaging_BOM
    'User Properties
    Protected CurrentUser As User
    'Production_Order Properties
    Protected Production_Order As DalviTra.Production_Order
#End Region

#Region "CONSTRUCTOR"
    ''' <summary>
    ''' Shadows the base ShowDialog so callers must supply the context; the fields are set before
    ''' MyBase.ShowDialog, which raises Load.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal Production_Order_Packaging_BOM_ As Production_Order_Packaging_BOM _
                                   , ByVal User_ As User _
                                   , ByVal Production_Order_ As DalviTra.Production_Order) As DialogResult

        Me.Production_Order_Packaging_BOM = Production_Order_Packaging_BOM_
        Me.Production_Order = Production_Order_
        Me.CurrentUser = User_
        Return MyBase.ShowDialog()
    End Function
#End Region

#Region "FORM"
    Private Sub frmProduction_Order_Packaging_BOM_Detail_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try

            ' Built from the record's current packaging: for an existing line it supplies the name
            ' and unit shown, and for a new line it supplies the group passed to the group query.
            Dim _Packaging As New Product_Packaging(Production_Order_Packaging_BOM.Packaging)

            ' A non-empty ID marks a saved line, so the packaging cannot be swapped and the
            ' selectors stay hidden.
            If Production_Order_Packaging_BOM.ID <> Guid.Empty Then

                lblPackagingProducts.Visible = False
                lblPackagingGroups.Visible = False
                cboPackaging.Visible = False
                cboPackaing_Groups.Visible = False

                Dim Uom As New Unit_Of_Measure(_Packaging.UnitOfMeasure)

                lblProduct.Text = _Packaging.Name
                lblUom.Text = Uom.Name
                numQty.Value = Production_Order_Packaging_BOM.Quantity
                cboPackaging.SelectedValue = Production_Order_Packaging_BOM.Packaging
            Else
                lblPackagingProducts.Visible = True
                lblPackagingGroups.Visible = True
                cboPackaging.Visible = True
                cboPackaing_Groups.Visible = True

                lblProduct.Text = My.Resources.Strings.BOM_Packaging_New

                Dim _guidPackagingGroup As Guid = _Packaging.Group
                cboPackaing_Groups.DataSource = Product_Group.ProductGroups(False, True, _guidPackagingGroup, True)
                cboPackaing_Groups.ValueMember = "ID"
                cboPackaing_Groups.DisplayColumns = "Name"

                ' Calls the handler directly so the packaging list is filled for the initially
                ' selected group, rather than depending on whether binding raised
                ' SelectedValueChanged.
                cboPackaing_Groups_SelectedValueChanged(Me, e)
            End If
        Catch ex As Exception
            ErrorMessageBox.Show(ex, "frmProduction_Order_Packaging_BOM_Detail", My.Resources.Strings.ErrorTitle)
            Log.Exception(Me.CurrentUser, ex)
        End Try

    End Sub

    Private Sub frmProduction_Order_Packaging_BOM_Detail_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        ' Disposes the form as soon as it closes, so callers should read only the DialogResult
        ' returned, not the form's controls.
        MyBase.Dispose()
    End Sub
#End Region

#Region "CONTROLS"

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Try
            ' A new line cannot be saved without a chosen packaging; the dialog stays open so the
            ' user can pick one.
            If Production_Order_Packaging_BOM.ID = Guid.Empty AndAlso cboPackaging.SelectedValue Is Nothing Then
                MessageBox.Show(My.Resources.Strings.BOM_Packaging_Selection_Missing_Body _
                                , My.Resources.Strings.BOM_Packaging_Selection_Missing_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            ElseIf Production_Order_Packaging_BOM.ID <> Guid.Empty Then
                Production_Order_Packaging_BOM.Quantity = numQty.Value
            Else
                Production_Order_Packaging_BOM.Quantity = numQty.Value
                Production_Order_Packaging_BOM.Packaging = cboPackaging.SelectedValue
                Production_Order_Packaging_BOM.ProductionOrder = Production_Order_Packaging_BOM.ProductionOrder
            End If

            ' The order and user are stamped on every save, new or existing.
            Production_Order_Packaging_BOM.ProductionOrder = Me.Production_Order.ID
            Production_Order_Packaging_BOM.LastModifiedBy = Me.CurrentUser.ID
            Production_Order_Packaging_BOM.Save()

            ' Setting DialogResult closes the modal form. When Save throws, this line is skipped
            ' and the dialog stays open after the error is shown and logged.
            Me.DialogResult = DialogResult.OK
        Catch ex As Exception
            ErrorMessageBox.Show(ex, "frmProduction_Order_Packaging_BOM_Detail", My.Resources.Strings.ErrorTitle)
            Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub

    Private Sub cboPackaing_Groups_SelectedValueChanged(sender As Object, e As EventArgs) Handles cboPackaing_Groups.SelectedValueChanged
        Try

            ' The packaging choices are filtered by the selected group's value, so a group change
            ' replaces the whole list.
            cboPackaging.DataSource = Product_Packaging.List(True, cboPackaing_Groups.SelectedValue)
            cboPackaging.ValueMember = "ID"
            cboPackaging.DisplayColumns = "Name"

        Catch ex As Exception
            ErrorMessageBox.Show(ex, "frmProduction_Order_Packaging_BOM_Detail", My.Resources.Strings.ErrorTitle)
            Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub

    Private Sub cboPackaging_SelectedValueChanged(sender As Object, e As EventArgs) Handles cboPackaging.SelectedValueChanged
        Try
            ' Any failure while looking up the selected packaging or its unit is shown and logged,
            ' and the unit label keeps its previous text.
            Dim _Packaging As New Product_Packaging(cboPackaging.SelectedValue)
            Dim Uom As New Unit_Of_Measure(_Packaging.UnitOfMeasure)

            lblUom.Text = Uom.Name

        Catch ex As Exception
            ErrorMessageBox.Show(ex, "frmProduction_Order_Packaging_BOM_Detail", My.Resources.Strings.ErrorTitle)
            Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub

#End Region

End Class
