' Lists product date codes in a grid, filtered by start date, product group, product and customer,
' and lets the user add, edit, delete and text-search them. The Show and ShowDialog overloads
' store the user before the form opens, so the Load handler and every error log have a user to
' record. Load fills the three filter combos, each with an "ALL" row that carries Guid.Empty, then
' attaches change handlers so any filter change calls LoadData. LoadData rebuilds the grid's
' DataView from Product_Date_Code.List and then reapplies column formatting. New and Edit open
' frmProduct_Date_Code_Detail and reload only when it returns OK.
Imports DalviTra
Imports Interfaces
Public Class frmProduct_Date_Codes
    Public Property CurrentUser As User

    Public Overloads Function ShowDialog(ByVal User As User) As DialogResult
        CurrentUser = User
        Return MyBase.ShowDialog()
    End Function

    Public Overloads Sub Show(ByVal User As User)
        CurrentUser = User
        MyBase.Show()
    End Sub

    ''' <summary>
    ''' Replaced with a new view on every LoadData, so a row filter set by Search lasts only until
    ''' the next reload.
    ''' </summary>
    Dim dvProductDateCodes As New DataView
    Private Sub frmProduct_Date_Codes_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            'Load Group primary search parameter
            Dim dtProductGroups As DataTable = Product_Group.ProductGroups(Nothing, False, Nothing, True)
            Dim drProductGroups As DataRow
            ' A synthetic first row with ID Guid.Empty serves as the "ALL" choice, and it is the
            ' one selected when the combo is bound.
            drProductGroups = dtProductGroups.NewRow()
            drProductGroups("ID") = Guid.Empty
            drProductGroups("Name") = "ALL"
            dtProductGroups.Rows.InsertAt(drProductGroups, 0)
            cboProductGroup.ValueMember = "ID"
            cboProductGroup.DataSource = dtProductGroups
            cboProductGroup.DisplayColumns = "Name"


            ' Products are read once, using the group selected right after binding, which is the
            ' Guid.Empty "ALL" row at index 0. Picking another group later reloads the grid but
            ' not this list.
            Dim dtProduct As DataTable = Product.List(cboProductGroup.SelectedValue)
            Dim drProduct As DataRow
            drProduct = dtProduct.NewRow()
            drProduct("ID") = Guid.Empty
            drProduct("Name") = "ALL"
            dtProduct.Rows.InsertAt(drProduct, 0)
            cboProducts.ValueMember = "ID"
            cboProducts.DisplayMember = "Name"
            cboProducts.DataSource = dtProduct


            cboCustomer.ValueMember = "ID"
            cboCustomer.DisplayMember = "Name"
            Dim Customers As DataTable = Customer.List(True, Nothing)
            Dim drCustomer As DataRow
            drCustomer = Customers.NewRow()
            drCustomer("ID") = Guid.Empty
            drCustomer("Name") = "ALL"
            Customers.Rows.InsertAt(drCustomer, 0)
            cboCustomer.DataSource = Customers



            ' The handlers are attached only after all three DataSources are set, because binding
            ' raises SelectedValueChanged, and earlier hookup would call LoadData once per bind
            ' before the single explicit call below.
            AddHandler cboProductGroup.SelectedValueChanged, AddressOf LoadData_Control_Trigger
            AddHandler cboProducts.SelectedValueChanged, AddressOf LoadData_Control_Trigger
            AddHandler cboCustomer.SelectedValueChanged, AddressOf LoadData_Control_Trigger
            AddHandler dtpDateFrom.ValueChanged, AddressOf LoadData_Control_Trigger
            Call LoadData()
            AddHandler dgProductDateCodes.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp


        Catch ex As Exception
            ErrorMessageBox.Show(ex, "Sales_Orders.frmProduct_Date_Codes.frmProduct_Date_Codes_Load", My.Resources.Strings.ErrorTitle)
            Log.Exception(CurrentUser, ex)
        End Try


    End Sub

    ''' <summary>
    ''' Shared handler for every filter control. LoadData already catches and logs its own errors,
    ''' so the rethrow here only wraps what escapes it.
    ''' </summary>
    Protected Sub LoadData_Control_Trigger(sender As Object, e As EventArgs)
        Try
            Call LoadData()
        Catch ex As Exception
            Throw New Exception(String.Format("{0} | {1}", ex.Message, "LoadData(sender As Object, e As EventArgs)"), ex)
        End Try
    End Sub


    Protected Sub LoadData()
        Try
            With Me
                ' Only the date part is used, so a picker value of 10:45 on a day queries from
                ' midnight of that day. Combos still on "ALL" pass Guid.Empty.
                Dim DateFrom = dtpDateFrom.Value.Date
                Dim ProductGroup = cboProductGroup.SelectedValue
                Dim Product = cboProducts.SelectedValue
                Dim Customer = cboCustomer.SelectedValue
                .dvProductDateCodes = New DataView(Product_Date_Code.List(DateFrom, ProductGroup, Product, Customer))
                ' An empty extra column added to the fresh table. AddFormatColumns stretches it to
                ' fill the space left of the grid.
                dvProductDateCodes.Table.Columns.Add("Spacer")
                dgProductDateCodes.DataSource = dvProductDateCodes
                Call AddFormatColumns()
            End With
        Catch ex As Exception
            ErrorMessageBox.Show(ex, "Sales_Orders.frmProduct_Date_Codes.LoadData", My.Resources.Strings.ErrorTitle)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Sub AddFormatColumns()
        Try
            ' The Spacer column is formatted only when the query returned rows. With zero rows it
            ' keeps its default width and header.
            If dgProductDateCodes.Rows.Count > 0 Then
                dgProductDateCodes.Columns("Spacer").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                dgProductDateCodes.Columns("Spacer").HeaderText = String.Empty
            End If


            For Each dgColumn As DataGridViewColumn In dgProductDateCodes.Columns
                ' Guid columns are hidden rather than removed, because Edit and Delete still read
                ' the row's ID through Cells("ID").
                If dgColumn.ValueType Is GetType(Guid) Then dgColumn.Visible = False

            Next
        Catch ex As Exception
            ErrorMessageBox.Show(ex, "Sales_Orders.frmProduct_Date_Codes.AddFormatColumns", My.Resources.Strings.ErrorTitle)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub


    Private Sub cmdNew_Click(sender As Object, e As EventArgs) Handles cmdNew.Click
        Try

            Dim Product_Date_Code As New Product_Date_Code()
            Dim Product_Date_Code_Detail As New frmProduct_Date_Code_Detail
            ' Only an OK result reloads, so a cancelled dialog leaves the current grid, and any
            ' search filter on it, in place.
            If Product_Date_Code_Detail.ShowDialog(CurrentUser, Product_Date_Code) = Windows.Forms.DialogResult.OK Then
                Call LoadData()
            End If
        Catch ex As Exception
            ErrorMessageBox.Show(ex, "Sales_Orders.frmProduct_Date_Codes.cmdNew_Click", My.Resources.Strings.ErrorTitle)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdSearch_Click(sender As Object, e As EventArgs) Handles cmdSearch.Click
        Try
            Cursor = Cursors.WaitCursor

            If dgProductDateCodes.DataSource IsNot Nothing Then
                Dim dt As DataView = dgProductDateCodes.DataSource
                ' The filter goes onto the bound DataView itself, so the grid narrows without
                ' querying again, and clearing the search text is the way back to all rows.
                dt.RowFilter = WELTERA_Functions.Search(dt, txtSearch.Text)
            End If
            txtSearch.Focus()


        Catch ex As Exception
            ErrorMessageBox.Show(ex, "Sales_Orders.frmProduct_Date_Codes.cmdSearch_Click", My.Resources.Strings.ErrorTitle)
            Log.Exception(CurrentUser, ex)
        Finally
            Cursor = Cursors.Arrow
        End Try
    End Sub


    Private Sub cmdDelete_Click(sender As Object, e As EventArgs) Handles cmdDelete.Click
        Try

            ' With no rows nothing happens, not even the confirmation prompt.
            If dgProductDateCodes.Rows.Count > 0 Then
                Dim ProductDateCodeID As Guid
                ' Without a current row the first row is used. For a grid of 3 rows and none
                ' selected, row 0's ID is deleted. The cell value is turned into text and parsed
                ' back into a Guid.
                If Not IsNothing(dgProductDateCodes.CurrentRow) Then
                    ProductDateCodeID = New Guid(dgProductDateCodes.CurrentRow.Cells("ID").Value.ToString())
                Else
                    ProductDateCodeID = New Guid(dgProductDateCodes.Rows(0).Cells("ID").Value.ToString())
                End If

                Dim result = MessageBox.Show(My.Resources.Strings.Delete_Product_Date_Code_Body, My.Resources.Strings.Delete_Product_Date_Code_Caption, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If result = DialogResult.Yes Then
                    Me.Cursor = Cursors.WaitCursor
                    ' The record is built from its ID alone before Delete is called, and the grid
                    ' is rebuilt afterwards so the removed row disappears.
                    Dim oProductDateCode = New Product_Date_Code(ProductDateCodeID)
                    oProductDateCode.Delete()
                    MessageBox.Show(My.Resources.Strings.Product_Date_Code_Deleted_Body, My.Resources.Strings.Product_Date_Code_Deleted_Caption, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                    Call LoadData()
                End If
            End If


        Catch ex As Exception
            ErrorMessageBox.Show(ex, "Sales_Orders.frmProduct_Date_Codes.cmdDelete_Click", My.Resources.Strings.ErrorTitle)
            Log.Exception(CurrentUser, ex)
        Finally
            Cursor = Cursors.Arrow
        End Try
    End Sub

    Private Sub cmdEdit_Click(sender As Object, e As EventArgs) Handles cmdEdit.Click
        Try
            Me.Cursor = Cursors.WaitCursor

            ' Uses the same current-row-or-first-row choice as Delete to pick the record to load
            ' for the detail form.
            If dgProductDateCodes.Rows.Count > 0 Then
                Dim ProductDateCode As Product_Date_Code
                If Not IsNothing(dgProductDateCodes.CurrentRow) Then
                    ProductDateCode = New Product_Date_Code(New Guid(dgProductDateCodes.CurrentRow.Cells("ID").Value.ToString()))
                Else
                    ProductDateCode = New Product_Date_Code(New Guid(dgProductDateCodes.Rows(0).Cells("ID").Value.ToString()))
                End If

                Dim Product_Date_Code_Detail As New frmProduct_Date_Code_Detail

                If Product_Date_Code_Detail.ShowDialog(CurrentUser, ProductDateCode) = Windows.Forms.DialogResult.OK Then
                    Call LoadData()
                End If
            End If

        Catch ex As Exception
            ErrorMessageBox.Show(ex, "Sales_Orders.frmProduct_Date_Codes.cmdEdit_Click", My.Resources.Strings.ErrorTitle)
            Log.Exception(CurrentUser, ex)
        Finally
            Cursor = Cursors.Arrow
        End Try
    End Sub

    Private Sub dgProductDateCodes_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgProductDateCodes.CellDoubleClick
        Try
            ' Reuses the Edit handler, so the record opened is the grid's current row, which after
            ' a cell double-click is normally the clicked one. The event's own arguments are
            ' passed along but not read.
            cmdEdit_Click(Me, e)
        Catch ex As Exception
            ErrorMessageBox.Show(ex, "Sales_Orders.frmProduct_Date_Codes.dgProductDateCodes_CellDoubleClick", My.Resources.Strings.ErrorTitle)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
End Class
