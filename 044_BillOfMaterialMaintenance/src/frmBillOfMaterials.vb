''' <summary>
''' Shows products with their bill-of-material data for a chosen product group, lets the user filter
''' them by search text, and opens a product's material editor. A caller opens the form through the
''' Show or ShowDialog overload, which stores the user in the shared CurrentUser. Load then checks
''' that user, their role and the license, and fills the group combo with an extra ALL entry before
''' calling LoadData to bind the grid. Changing the group, or getting OK back from the material
''' editor, calls LoadData again, which builds a new view.
''' </summary>
Public Class frmBillOfMaterials

#Region " Declarations "

    ''' <summary>
    ''' Shared, so it is set by whichever instance was shown last and read by every instance; Load
    ''' closes the form when it is Nothing.
    ''' </summary>
    Public Shared Property CurrentUser As DalviTra.User

    Protected BillOfMaterial As DalviTra.Bill_Of_Material
    ''' <summary>
    ''' Replaced by LoadData each time, and also reached through the grid's DataSource, which is
    ''' where the search filter is applied.
    ''' </summary>
    Private dvProducts As DataView = New DataView
    Private dvMaterials As DataView = New DataView

#End Region

#Region " Show Functions "

    ''' <summary>
    ''' The user is stored before the base call because the base call raises Load, which checks
    ''' CurrentUser.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal User As DalviTra.User) As Windows.Forms.DialogResult
        CurrentUser = User
        Return MyBase.ShowDialog()
    End Function

    Public Overloads Sub Show(ByVal User As DalviTra.User)
        CurrentUser = User
        MyBase.Show()
    End Sub

#End Region

#Region " Forms Events "

    ''' <summary>
    ''' Disposing on close means a closed instance cannot be shown again, so a new instance is
    ''' needed.
    ''' </summary>
    Private Sub frmBillOfMaterials_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    Private Sub frmBillOfMaterials_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            Me.Cursor = Cursors.WaitCursor

            ' The checks run in order: first a missing user, then a user who has neither the Admin
            ' nor the Production role.
            If CurrentUser Is Nothing Then
                MessageBox.Show(My.Resources.Strings.Security_Startup_Body, My.Resources.Strings.Security_Startup_Caption, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Me.Close()
                Exit Sub
            ElseIf Not (CurrentUser.IsInRole("Admin") Or CurrentUser.IsInRole("Production")) Then
                MessageBox.Show(My.Resources.Strings.Security_Check_Body, My.Resources.Strings.Security_Check_Caption, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Me.Close()
                Exit Sub
            End If

            If Not PritaRia.Licensed_Modules.Core Then
                MessageBox.Show(My.Resources.Strings.License_Body, My.Resources.Strings.License_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.Close()
            End If

            ' An ALL row whose ID is Guid.Empty is inserted at position 0; LoadData passes that ID
            ' to MainList just like a real group ID.
            cboProductGroup.DataSource = DalviTra.Product_Group.ProductGroups(True, False, Nothing, True)
            Dim OverviewRow As DataRow = CType(cboProductGroup.DataSource, DataTable).NewRow
            OverviewRow("ID") = Guid.Empty
            OverviewRow("Name") = "ALL"
            CType(cboProductGroup.DataSource, DataTable).Rows.InsertAt(OverviewRow, 0)
            cboProductGroup.DisplayColumns = "Name"
            cboProductGroup.ValueMember = "ID"

            BillOfMaterial = New DalviTra.Bill_Of_Material

            ' Must run after the combo is bound, because LoadData reads
            ' cboProductGroup.SelectedValue.
            LoadData()

            ' Grid key presses are handled by the shared Common_Tasks routine.
            AddHandler dgProducts.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Bill_Of_Materials_Maintenance.frmBillOfMaterials.frmBillOfMaterials.Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub

#End Region

#Region " Form Sub Functions "

    Protected Sub LoadData()
        Try
            ' The selected value is turned into a string and parsed as a Guid, so choosing ALL
            ' passes Guid.Empty.
            dvProducts = New DataView(DalviTra.Bill_Of_Material.MainList(New Guid(cboProductGroup.SelectedValue.ToString)))
            ' The extra empty column is added to each new table; AddFormatColumns sets it to fill
            ' the remaining grid width.
            dvProducts.Table.Columns.Add("Spacer")
            dgProducts.DataSource = dvProducts

            dgProducts.Focus()
            ' Called after binding, because the grid's columns are generated from the new data
            ' source.
            AddFormatColumns()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Bill_Of_Materials_Maintenance.frmBillOfMaterials.LoadData", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Public Sub AddFormatColumns()
        Try
            ' When there are no rows, the columns keep their default layout.
            If dgProducts.RowCount > 0 Then
                dgProducts.Columns("ID").Visible = False
                dgProducts.Columns("Units").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                dgProducts.Columns("Units").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                dgProducts.Columns("Spacer").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                dgProducts.Columns("Spacer").HeaderText = String.Empty
                dgProducts.Columns("Name").Width = 190
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Bill_Of_Materials_Maintenance.frmBillOfMaterials.AddFormatColumns", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

#End Region

#Region " Control Events "

    Private Sub cmdMaterials_Click(sender As Object, e As EventArgs) Handles cmdMaterials.Click
        Dim ProductID As Guid
        Try
            If dgProducts.Rows.Count > 0 AndAlso Not IsNothing(dgProducts.CurrentRow) Then
                ' The product key comes from the hidden ID column of the current row.
                ProductID = New Guid(dgProducts.CurrentRow.Cells("ID").Value.ToString)
                ' The list is reloaded only when the editor returns OK, so cancelling keeps the
                ' current list and any search filter.
                If My.Forms.frmBillOfMaterialProduct.ShowDialog(ProductID) = Windows.Forms.DialogResult.OK Then
                    LoadData()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Bill_Of_Materials_Maintenance.frmBillOfMaterials.cmdMaterials_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdSearch_Click(sender As Object, e As EventArgs) Handles cmdSearch.Click
        Try
            Me.Cursor = Cursors.WaitCursor

            Dim dv As DataView = CType(dgProducts.DataSource, DataView)
            ' The filter is applied to the view that is bound now, so the next LoadData discards
            ' it.
            dv.RowFilter = DalviTra.WELTERA_Functions.Search(dv, txtSearch.Text)
            txtSearch.Focus()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Bill_Of_Material_Maintenance.frmBillOfMaterials.cmdSearch_Click")
            DalviTra.Log.Exception(CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub

    Private Sub dgProducts_DoubleClick(sender As Object, e As EventArgs) Handles dgProducts.DoubleClick
        Try
            ' A double-click follows the same path as the Materials button, including its check
            ' for a current row.
            cmdMaterials_Click(Me, e)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Bill_Of_Materials_Maintenance.frmBillOfMaterials.dgProducts_DoubleClick", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cboProductGroup_SelectedValueChanged(sender As Object, e As EventArgs) Handles cboProductGroup.SelectedValueChanged
        Try
            Me.Cursor = Cursors.WaitCursor

            ' Each group change rebuilds the view and the grid layout, so an active search filter
            ' is dropped.
            LoadData()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Bill_Of_Materials_Maintenance.frmBillOfMaterials.cboProductGroup_SelectedValueChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub

#End Region


End Class
