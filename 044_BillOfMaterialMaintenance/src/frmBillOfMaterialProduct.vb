' Shows the bill of materials for one product in two grids, one for materials and one for
' packaging, and lets the user add, edit, delete and search rows in each. A caller opens the form
' through the ShowDialog overload, which sets the product before the base dialog runs. The Load
' handler then fills both grids, and each edit or delete dialog that succeeds calls LoadData to
' refill them. Both loaders bind the data through DataViews that are kept as fields, which the
' search reuses to filter. Event handlers show and log errors with frmBillOfMaterials.CurrentUser,
' while LoadData and AddFormatColumns rethrow with their method path added.
Imports System.Text
Imports Common_Tasks

Public Class frmBillOfMaterialProduct
    ''' <summary>
    ''' Set only by the ShowDialog overload. Load, LoadData and every button handler read its ID, so
    ''' it must be set before the form loads.
    ''' </summary>
    Private Property Product As DalviTra.Product
    ''' <summary>
    ''' Kept for the life of the form so that LoadData can swap in fresh tables and cmdSearch_Click
    ''' can set RowFilter on the same view the grid shows.
    ''' </summary>
    Private dvMaterial As DataView = New DataView
    Private dvPackaging As DataView = New DataView

    ''' <summary>
    ''' Builds the product from the ID before calling the base ShowDialog, because the Load handler
    ''' raised inside that call reads Product.ID and Product.Name.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal ID As Guid) As DialogResult
        Me.Product = New DalviTra.Product(ID)

        Return MyBase.ShowDialog()

    End Function

    ''' <summary>
    ''' Sets the result to OK on every close, whichever way the form was closed, and then disposes
    ''' the form, so the instance can't be shown again.
    ''' </summary>
    Private Sub frmBillOfMaterialProduct_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Me.DialogResult = DialogResult.OK
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Load errors, including any rethrown by AddFormatColumns, are shown and logged here rather
    ''' than passed on to the caller.
    ''' </summary>
    Private Sub frmBillOfMaterialProduct_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim dtMaterial As New DataTable
        Dim dtPackaging As New DataTable

        Try
            dtMaterial = DalviTra.Bill_Of_Material.List(Product.ID)
            dtPackaging = DalviTra.Bill_Of_Material_Packaging.List(Product.ID)
            Me.dvMaterial.Table = dtMaterial
            ' The extra "Spacer" column is added to the table before binding so the grid generates
            ' a column for it, which AddFormatColumns then sets to fill the leftover width. If the
            ' returned table already had a column with that name, Add would throw a duplicate name
            ' error.
            Me.dvMaterial.Table.Columns.Add("Spacer")
            Me.dgMaterials.DataSource = Me.dvMaterial

            Me.dvPackaging.Table = dtPackaging
            Me.dvPackaging.Table.Columns.Add("Spacer")
            Me.dgPackaging.DataSource = Me.dvPackaging

            Me.lblProduct.Text = Product.Name

            Call AddFormatColumns()

            ' The shared KeyUp handler is attached only once, here, and not in LoadData, so
            ' reloading the grids does not add duplicate handlers.
            AddHandler Me.dgMaterials.KeyUp, AddressOf DataGridView.DataGrid_KeyUp
            AddHandler Me.dgPackaging.KeyUp, AddressOf DataGridView.DataGrid_KeyUp
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Bill_Of_Materials_Maintenance.frmBillOfMaterialProduct.frmBillOfMaterialProduct_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(frmBillOfMaterials.CurrentUser, ex)
        End Try
    End Sub

    Public Sub AddFormatColumns()
        Try
            ' The guard skips all formatting for a grid that has no columns, for example when
            ' nothing is bound yet.
            If Me.dgMaterials.ColumnCount > 0 Then
                Me.dgMaterials.Columns("ID").Visible = False
                Me.dgMaterials.Columns("Product").Visible = False
                Me.dgMaterials.Columns("Material").Visible = False
                Me.dgMaterials.Columns("Units").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                Me.dgMaterials.Columns("Units").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Me.dgMaterials.Columns("Waste Factor").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                Me.dgMaterials.Columns("Waste Factor").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Me.dgMaterials.Columns("Spacer").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                Me.dgMaterials.Columns("Spacer").HeaderText = String.Empty

                ' After the named columns, a pass by type hides every Guid column and right-aligns
                ' Decimal, Integer and DateTime columns. A Guid key column is therefore hidden
                ' even if it is not named above.
                For Each Item As DataGridViewColumn In Me.dgMaterials.Columns
                    If Item.ValueType Is GetType(Guid) Then
                        Item.Visible = False
                    ElseIf Item.ValueType Is GetType(Decimal) Or Item.ValueType Is GetType(Integer) Or Item.ValueType Is GetType(DateTime) Then
                        Item.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        Item.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                    End If
                Next
            End If

            If Me.dgPackaging.ColumnCount > 0 Then
                Me.dgPackaging.Columns("ID").Visible = False
                Me.dgPackaging.Columns("Product").Visible = False
                Me.dgPackaging.Columns("LastModifiedBy").Visible = False
                Me.dgPackaging.Columns("LastModified").HeaderText = "Last Modified"
                Me.dgPackaging.Columns("Spacer").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                Me.dgPackaging.Columns("Spacer").HeaderText = String.Empty

                For Each Item As DataGridViewColumn In Me.dgPackaging.Columns
                    If Item.ValueType Is GetType(Guid) Then
                        Item.Visible = False
                    ElseIf Item.ValueType Is GetType(Decimal) Or Item.ValueType Is GetType(Integer) Or Item.ValueType Is GetType(DateTime) Then
                        Item.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        Item.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                    End If
                Next
            End If
        Catch ex As Exception
            ' The original message is kept and the method path is added after a carriage return,
            ' so the handler that finally shows the error displays both.
            Throw New Exception(String.Format("{0}{1}{2}", ex.Message, vbCr, "Bill_Of_Materials_Maintenance.frmBillOfMaterialProduct.AddFormatColumns"))
        End Try
    End Sub

    Private Sub cmdNew_Click(sender As Object, e As EventArgs) Handles cmdNew.Click
        Try
            ' Passing Nothing as the first argument asks the details dialog for a new material row
            ' under this product. cmdEdit_Click passes an existing ID instead.
            If frmBillOfMaterialDetails.ShowDialog(Nothing, Me.Product.ID) = DialogResult.OK Then LoadData()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Bill_Of_Materials_Maintenance.frmBillOfMaterialProduct.cmdNew_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(frmBillOfMaterials.CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Reloads both tables and rebinds them to the existing DataViews, then reapplies column
    ''' formatting. Callers rely on errors being rethrown here, so they can show and log them in
    ''' their own handlers.
    ''' </summary>
    Public Sub LoadData()
        Dim dtMaterials As New DataTable
        Dim dtPackaging As New DataTable

        Try
            dtPackaging = DalviTra.Bill_Of_Material_Packaging.List(Product.ID)
            dtMaterials = DalviTra.Bill_Of_Material.List(Product.ID)

            Me.dvPackaging.Table = dtPackaging
            Me.dvPackaging.Table.Columns.Add("Spacer")
            Me.dgPackaging.DataSource = Me.dvPackaging

            Me.dvMaterial.Table = dtMaterials
            Me.dvMaterial.Table.Columns.Add("Spacer")
            Me.dgMaterials.DataSource = Me.dvMaterial

            Call AddFormatColumns()
        Catch ex As Exception
            Throw New Exception(String.Format("{0}{1}{2}", ex.Message, vbCr, "Bill_Of_Material_Maintenance.frmBillOfMaterialProduct.LoadData"))
        End Try
    End Sub

    Private Sub cmdSearch_Click(sender As Object, e As EventArgs) Handles cmdSearch.Click
        Try
            Dim SQL As New StringBuilder

            Cursor = Cursors.WaitCursor

            ' The DataSource is converted back to the DataView bound by the Load handler or by
            ' LoadData. The same search text is then applied to both grids, so each grid shows
            ' only its matching rows.
            Dim dv As DataView = Me.dgMaterials.DataSource

            dv.RowFilter = DalviTra.WELTERA_Functions.Search(dv, Me.txtSearch.Text)

            dv = Me.dgPackaging.DataSource

            dv.RowFilter = DalviTra.WELTERA_Functions.Search(dv, Me.txtSearch.Text)
            Me.txtSearch.Focus()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Bill_Of_Material_Maintenance.frmBillOfMaterialProduct.cmdSearch_Click")
            DalviTra.Log.Exception(frmBillOfMaterials.CurrentUser, ex)
        Finally
            Cursor = Cursors.Arrow
        End Try
    End Sub

    Private Sub cmdEditPackaging_Click(sender As Object, e As EventArgs) Handles cmdEditPackaging.Click
        Try
            ' Edits the current packaging row, or the first row if no row is current. The ID cell
            ' text is parsed as a Guid, so an empty or DBNull ID throws a format error, which is
            ' caught and shown.
            If Me.dgPackaging.Rows.Count > 0 Then
                If Me.dgPackaging.Rows.Count > 0 Then
                    Dim BOMPackaging As DalviTra.Bill_Of_Material_Packaging
                    If Not IsNothing(Me.dgPackaging.CurrentRow) Then
                        BOMPackaging = New DalviTra.Bill_Of_Material_Packaging(New Guid(Me.dgPackaging.CurrentRow.Cells("ID").Value.ToString))
                    Else
                        BOMPackaging = New DalviTra.Bill_Of_Material_Packaging(New Guid(Me.dgPackaging.Rows(0).Cells("ID").Value.ToString))
                    End If

                    ' The packaging dialog gets the product, the current user and the loaded
                    ' packaging object. Both grids are reloaded only when the dialog returns OK.
                    If frmBillOfMaterials_Packaging.ShowDialog(Me.Product, frmBillOfMaterials.CurrentUser, BOMPackaging) = DialogResult.OK Then
                        LoadData()
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Bill_OfMaterial_Maintenance.frmBillOfMaterialProduct.cmdEditPackaging_Click")
            DalviTra.Log.Exception(frmBillOfMaterials.CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Works the same way as the packaging edit, but for materials. If the grid has no rows,
    ''' nothing happens.
    ''' </summary>
    Private Sub cmdEdit_Click(sender As Object, e As EventArgs) Handles cmdEdit.Click
        Try
            If Me.dgMaterials.Rows.Count > 0 Then
                Dim BOM As DalviTra.Bill_Of_Material

                If Not IsNothing(Me.dgMaterials.CurrentRow) Then
                    BOM = New DalviTra.Bill_Of_Material(New Guid(Me.dgMaterials.CurrentRow.Cells("ID").Value.ToString))
                Else
                    BOM = New DalviTra.Bill_Of_Material(New Guid(Me.dgMaterials.Rows(0).Cells("ID").Value.ToString))
                End If

                If frmBillOfMaterialDetails.ShowDialog(BOM.ID, Me.Product.ID) = DialogResult.OK Then LoadData()

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Bill_OfMaterial_Maintenance.frmBillOfMaterialProduct.cmdEdit_Click")
            DalviTra.Log.Exception(frmBillOfMaterials.CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdDelete_Click(sender As Object, e As EventArgs) Handles cmdDelete.Click
        Try
            ' Unlike the edit handlers, this checks for a DBNull ID before parsing it. A row
            ' without an ID is skipped silently instead of raising an error.
            If Me.dgMaterials.RowCount > 0 Then
                ' When no row is current, the first row is deleted instead.
                Dim Row As DataGridViewRow = If(Me.dgMaterials.CurrentRow, Me.dgMaterials.Rows(0))
                If Not IsDBNull(Row.Cells("ID").Value) Then
                    ' The "Product Name" cell supplies the name shown in the confirmation message,
                    ' through the placeholder in the resource string.
                    Dim RM As String = CType(Row.Cells("Product Name").Value, String)

                    If MessageBox.Show(String.Format(My.Resources.Strings.Delete_BOM_Body, RM), My.Resources.Strings.Delete_BOM_Caption, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                        Cursor = Cursors.WaitCursor
                        Dim BOM As New DalviTra.Bill_Of_Material(New Guid(Row.Cells("ID").Value.ToString))
                        BOM.Delete()
                        LoadData()
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "frmBillOfMaterialProduct.cmdDelete")
            DalviTra.Log.Exception(frmBillOfMaterials.CurrentUser, ex)
        Finally
            Cursor = Cursors.Arrow
        End Try
    End Sub

    ''' <summary>
    ''' Forwards to the edit handler, which ignores the clicked cell and edits the grid's current
    ''' row. A double-click on the header row therefore still edits whichever row is current.
    ''' </summary>
    Private Sub dgMaterials_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgMaterials.CellDoubleClick
        Try
            cmdEdit_Click(Me, e)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Bill_OfMaterial_Maintenance.frmBillOfMaterialProduct.dgMaterials_CellDoubleClick")
            DalviTra.Log.Exception(frmBillOfMaterials.CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdNewPackaging_Click(sender As Object, e As EventArgs) Handles cmdNewPackaging.Click
        ' A packaging object built without an ID is passed to the dialog, whereas the edit handler
        ' passes one built from the selected row's ID.
        Dim BOMPackaging As New DalviTra.Bill_Of_Material_Packaging

        Try
            ' Unlike the edit handler, which uses the form's default instance, this creates a new
            ' dialog instance for each new packaging entry.
            Dim frmPackaging As New frmBillOfMaterials_Packaging

            If frmPackaging.ShowDialog(Me.Product, frmBillOfMaterials.CurrentUser, BOMPackaging) = DialogResult.OK Then
                LoadData()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Bill_OfMaterial_Maintenance.frmBillOfMaterialProduct.cmdNewPackaging_Click")
            DalviTra.Log.Exception(frmBillOfMaterials.CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdDelete_Packaging_Click(sender As Object, e As EventArgs) Handles cmdDelete_Packaging.Click
        Try
            Dim ID As Guid
            Dim PackagingName As String
            ' The ID and the "Name" cell both come from the same row, the current row or else the
            ' first, so the confirmation message names the row that is deleted.
            If Me.dgPackaging.RowCount > 0 Then
                If Not IsNothing(Me.dgPackaging.CurrentRow) Then
                    ID = New Guid(Me.dgPackaging.CurrentRow.Cells("ID").Value.ToString)
                    PackagingName = CType(Me.dgPackaging.CurrentRow.Cells("Name").Value, String)
                Else
                    ID = New Guid(Me.dgPackaging.Rows(0).Cells("ID").Value.ToString)
                    PackagingName = CType(Me.dgPackaging.Rows(0).Cells("Name").Value, String)
                End If

                If MessageBox.Show(String.Format(My.Resources.Strings.Delete_Packaging_BOM_Body, PackagingName), My.Resources.Strings.Delete_Packaging_BOM_Caption, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    Cursor = Cursors.WaitCursor
                    ' The delete runs only after the user answers Yes. The grids are then reloaded
                    ' so the removed row disappears, and the cursor is restored in Finally even if
                    ' the delete throws.
                    Dim BOMPackaging As New DalviTra.Bill_Of_Material_Packaging(ID)

                    BOMPackaging.Delete()
                    LoadData()
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Bill_OfMaterial_Maintenance.frmBillOfMaterialProduct.cmdDelete_Packaging_Click")
            DalviTra.Log.Exception(frmBillOfMaterials.CurrentUser, ex)
        Finally
            Cursor = Cursors.Arrow
        End Try
    End Sub
End Class
