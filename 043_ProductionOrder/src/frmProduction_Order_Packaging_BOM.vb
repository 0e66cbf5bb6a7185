''' <summary>
''' Lists the packaging bill-of-materials lines of one production order in a grid and lets the user
''' add, edit or delete them. The ShowDialog overload stores the user and the order before the form
''' loads, and Load depends on both. Load then fills the labels, adds the button columns and calls
''' LoadData. LoadData binds the grid and calls AddFormatColumns, and every successful change made
''' through the detail dialog or a delete calls LoadData again. Each handler shows errors in a
''' message box and logs them against the current user instead of letting them propagate.
''' </summary>
Public Class frmProduction_Order_Packaging_BOM
    Protected Production_Order As DalviTra.Production_Order
    Private dvPackaging As DataView
    Protected CurrentUser As DalviTra.User

    Public Sub New()
        InitializeComponent()
        AddHandler Load, AddressOf frmProduction_Order_Packaging_BOM_Load
    End Sub

    ''' <summary>
    ''' The fields must be set before MyBase.ShowDialog because that call raises Load, which reads
    ''' Production_Order at once. Opening the form through the base ShowDialog leaves the order
    ''' unset, and Load then fails into its Catch.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal User_ As DalviTra.User, ByVal Production_Order_ As DalviTra.Production_Order) As DialogResult
        Me.CurrentUser = User_
        Me.Production_Order = Production_Order_
        Return MyBase.ShowDialog()
    End Function

    ''' <summary>
    ''' Shows the order and its product, adds the Edit and Delete buttons dgPackaging_CellClick
    ''' looks for (before the first binding, so every reload keeps them) and lists the lines.
    ''' </summary>
    Private Sub frmProduction_Order_Packaging_BOM_Load(sender As Object, e As EventArgs)
        Try
            lblProductionOrder.Text = Me.Production_Order.Number.ToString
            lblProduct.Text = New DalviTra.Product(Me.Production_Order.Product).Name

            For Each strName As String In {"Edit", "Delete"}
                Dim objColumn As New DataGridViewButtonColumn
                objColumn.Name = strName
                objColumn.HeaderText = strName
                objColumn.UseColumnTextForButtonValue = True
                objColumn.Text = strName
                objColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                objColumn.ReadOnly = True
                dgPackaging.Columns.Add(objColumn)
            Next

            LoadData()
        Catch ex As Exception
            Interfaces.ErrorMessageBox.Show(ex, "frmProduction_Order_Packaging_BOM", My.Resources.Strings.ErrorTitle)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub
    Protected Sub LoadData()
        Try
            ' Each call builds a new view from a fresh List result for the order's ID and gives it
            ' a "Spacer" column. The grid then auto-generates its data columns behind the button
            ' columns.
            dvPackaging = New DataView(DalviTra.Production_Order_Packaging_BOM.List(Me.Production_Order.ID))
            dvPackaging.Table.Columns.Add("Spacer")
            dgPackaging.DataSource = dvPackaging
            dgPackaging.Focus()
            ' This has to run after DataSource is set, because the data columns and "Spacer" only
            ' exist once the grid is bound.
            AddFormatColumns()
        Catch ex As Exception
            Interfaces.ErrorMessageBox.Show(ex, "frmProduction_Order_Packaging_BOM", My.Resources.Strings.ErrorTitle)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub
    Protected Sub AddFormatColumns()
        Try
            For Each dgcdat As DataGridViewColumn In dgPackaging.Columns
                ' Hiding every Guid column also hides "ID". The cell is still in the row, so
                ' CellClick can read it.
                If dgcdat.ValueType Is GetType(System.Guid) Then dgcdat.Visible = False
            Next
            ' "Spacer" has no data and fills whatever width the real columns leave.
            dgPackaging.Columns("Spacer").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            dgPackaging.Columns("Spacer").HeaderText = String.Empty
        Catch ex As Exception
            Interfaces.ErrorMessageBox.Show(ex, "frmProduction_Order_Packaging_BOM", My.Resources.Strings.ErrorTitle)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub
    Private Sub dgPackaging_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgPackaging.CellClick
        Try
            ' A header cell has RowIndex -1 and a row-header cell has ColumnIndex -1, so clicks on
            ' either do nothing.
            If dgPackaging.RowCount > 0 AndAlso e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then
                ' Names are compared in upper case, so this matches the "Delete" column added in
                ' Load. The line is removed at once, with no prompt, and the grid is reloaded.
                If dgPackaging.Columns(e.ColumnIndex).Name.ToUpper = "DELETE" Then
                    ' Clicking a cell makes its row current, so CurrentRow here is the clicked
                    ' row.
                    Dim pob As New DalviTra.Production_Order_Packaging_BOM(New Guid(dgPackaging.CurrentRow.Cells.Item("ID").Value.ToString))
                    pob.Delete()
                    LoadData()
                End If
                If dgPackaging.Columns(e.ColumnIndex).Name.ToUpper = "EDIT" Then
                    Dim ID As Guid
                    If Not IsNothing(dgPackaging.CurrentRow) Then
                        ID = New Guid(dgPackaging.CurrentRow.Cells.Item("ID").Value.ToString)
                    Else
                        ' If there is no current row, the first row is used instead.
                        ID = New Guid(dgPackaging.Rows.Item(0).Cells.Item("ID").Value.ToString)
                    End If
                    Dim pob As New DalviTra.Production_Order_Packaging_BOM(ID)
                    Dim frmPOPBA As New frmProduction_Order_Packaging_BOM_Detail
                    ' The grid is reloaded only when the detail dialog returns OK. Cancel leaves
                    ' the list as it was.
                    If frmPOPBA.ShowDialog(pob, Me.CurrentUser, Me.Production_Order) = DialogResult.OK Then LoadData()
                End If
            End If
        Catch ex As Exception
            Interfaces.ErrorMessageBox.Show(ex, "frmProduction_Order_Packaging_BOM", My.Resources.Strings.ErrorTitle)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdNew_Click(sender As Object, e As EventArgs) Handles cmdNew.Click
        Try
            Dim NewPOB As New DalviTra.Production_Order_Packaging_BOM
            ' A new, empty line is passed to the detail form's default instance, and the grid is
            ' reloaded only on OK.
            If frmProduction_Order_Packaging_BOM_Detail.ShowDialog(NewPOB, Me.CurrentUser, Me.Production_Order) = DialogResult.OK Then LoadData()
        Catch ex As Exception
            Interfaces.ErrorMessageBox.Show(ex, "frmProduction_Order_Packaging_BOM", My.Resources.Strings.ErrorTitle)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

End Class
