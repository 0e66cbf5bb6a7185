' Lists sales orders in a grid filtered by customer, required-date range and checked statuses, and
' opens detail, bulk-entry and traceability dialogs for the chosen order. The caller must supply
' the user through the Show or ShowDialog overloads before Load runs, because Load checks that
' user's roles and the licence before it fills the filter controls. Load then sets booIsFormLoaded
' and starts the first LoadData. All filter controls share one change handler that calls LoadData,
' which rebuilds dvSalesOrderLines and reapplies column hiding and alignment. Dialogs that return
' OK trigger a reload, and the search box only filters the view already bound to the grid.
Imports DalviTra
Imports DalviTra.WELTERA_Globals
Imports PritaRia
Imports Interfaces
Imports EvtaVio

Public Class frmSalesOrders

    ' Aug 2013 
    '   Standards currently being implemented:
    '   Each form should have a LOAD DATA method. This will reload and refresh the form if ever the entire form should have to be reloaded.
    '       Each control that has changes details should, therefore only call load data, this will prevent multiple code and errors

    Dim _CurrentUser As DalviTra.User
    ''' <summary>
    ''' Read by Load to decide whether the form may open, and passed on to every dialog and to each
    ''' exception log call.
    ''' </summary>
    Public Property CurrentUser() As DalviTra.User
        Get
            Return _CurrentUser
        End Get
        Set(ByVal value As DalviTra.User)
            _CurrentUser = value
        End Set
    End Property

    Protected Sales_Order As DalviTra.Sales_Order
    Protected Sales_Order_Detail As DalviTra.Sales_Order_Detail
    Protected Customer As DalviTra.Customer
    Protected Depot As DalviTra.Customer_Depot
    Protected CustomerProduct As DalviTra.Customer_Product
    Protected Settings As DalviTra.Settings
    ''' <summary>
    ''' Stays False while Load fills the combo, checked list and date pickers, so the change events
    ''' those assignments raise do not run LoadData against half-set filters.
    ''' </summary>
    Protected booIsFormLoaded As Boolean = False
    ''' <summary>
    ''' Rebuilt by each LoadData call, so a RowFilter set by the search button is lost on every
    ''' reload.
    ''' </summary>
    Protected dvSalesOrderLines As DataView

    ''' <summary>
    ''' Sets the user before the base ShowDialog raises Load; calling the inherited parameterless
    ''' ShowDialog leaves CurrentUser empty and Load closes the form with the invalid start up
    ''' message.
    ''' </summary>
    Public Overloads Function ShowDialog(User As DalviTra.User) As Windows.Forms.DialogResult
        CurrentUser = User
        Return MyBase.ShowDialog()
    End Function
    Public Overloads Sub Show(User As DalviTra.User)
        CurrentUser = User
        MyBase.Show()
    End Sub

    ''' <summary>
    ''' Disposes on close, so a closed instance cannot be shown again.
    ''' </summary>
    Private Sub frmSalesOrders_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed

        Dispose()

    End Sub

    Private Sub frmSalesOrders_Load(sender As Object, e As System.EventArgs) Handles Me.Load

        ' Show the sales orders for the selected date and customer
        Dim drNew As DataRow
        Dim dtStatus As DataTable
        Dim intStatusRow As Integer
        Dim drStatusRow As DataRow


        Try
            If Debugger.IsAttached Then
                Dim objEncryption = New Encryption(New Guid("00000000-0000-0000-0000-000000000000"))
            End If

            ' A missing user means the form was opened without one of the overloads above.
            If CurrentUser Is Nothing Then
                ' Detect improper run of app
                MessageBox.Show(DalviTra.Template.TemplateValue("Application_Invalid_StartUp"), "Invalid start up", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Me.Close()
                Exit Sub
            ElseIf Not CurrentUser.IsInRole("Admin") And Not CurrentUser.IsInRole("Sales") Then
                MessageBox.Show(DalviTra.Template.TemplateValue("Application_Access_Denied"), "Access Denied", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Me.Close()
                Exit Sub
            End If

            If Not PritaRia.Licensed_Modules.Core Then
                MessageBox.Show(PritaRia.Licensed_Modules.Missing_Licensed_Message, "Licence Invalid", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.Close()
            End If


            ' Do customers combo
            cboCustomer.DataSource = DalviTra.Customer.List(True, Nothing)
            ' The ALL row goes into the same DataTable the combo is bound to, at index 0, and
            ' index 0 is selected below. The first LoadData therefore passes that row's ID,
            ' Guid.Empty, as its customer argument.
            drNew = CType(cboCustomer.DataSource, DataTable).NewRow
            drNew("ID") = Guid.Empty
            drNew("Name") = "ALL"
            CType(cboCustomer.DataSource, DataTable).Rows.InsertAt(drNew, 0)
            cboCustomer.DisplayMember = "Name"
            cboCustomer.ValueMember = "ID"
            cboCustomer.SelectedIndex = 0

            ' Do Status checked list
            dtStatus = DalviTra.Status.List("SalesOrder")
            chkStatus.DataSource = dtStatus
            chkStatus.DisplayMember = "Display"
            chkStatus.ValueMember = "ID"
            intStatusRow = 0
            ' SetItemCheckState takes a list index, so intStatusRow counts rows in table order,
            ' which is the order of the bound list. Codes are compared upper-cased. For rows with
            ' codes new, complete and Hold, indices 0 and 2 are checked.
            For Each drStatusRow In dtStatus.Rows

                If drStatusRow("Code").ToString.ToUpper = "NEW" Then
                    chkStatus.SetItemCheckState(intStatusRow, CheckState.Checked)
                End If
                If drStatusRow("Code").ToString.ToUpper = "HOLD" Then
                    chkStatus.SetItemCheckState(intStatusRow, CheckState.Checked)
                End If
                If drStatusRow("Code").ToString.ToUpper = "PROGRESS" Then
                    chkStatus.SetItemCheckState(intStatusRow, CheckState.Checked)
                End If
                intStatusRow = intStatusRow + 1
            Next

            ' Default to the next 7 days
            dtpToRequiredDate.Value = dtpToRequiredDate.Value.AddDays(7)

            booIsFormLoaded = True

            ' The flag is set first, so this direct call to the shared handler runs the single
            ' initial LoadData with every filter already in place.
            cboCustomer_SelectedIndexChanged(Me, e)

            ' Adds the shared grid key handler in code, not through a Handles clause.
            AddHandler dgSalesOrders.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp


        Catch ex As Exception
            MessageBox.Show(ex.Message, "Sales_Orders.frmSalesOrders.frmSalesOrders_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub


#Region "search tools"


    ''' <summary>
    ''' Filters only the rows already loaded; nothing is queried again.
    ''' </summary>
    Private Sub cmdSearch_Click(sender As Object, e As EventArgs) Handles cmdSearch.Click

        Dim strMessage As New System.Text.StringBuilder

        Try
            Cursor = Cursors.WaitCursor


            ' Field by field search
            If dgSalesOrders.DataSource IsNot Nothing Then
                With CType(dgSalesOrders.DataSource, DataView)
                    ' Search builds a filter expression from the view and the typed text, and the
                    ' result replaces any earlier RowFilter on the same view.
                    .RowFilter = DalviTra.WELTERA_Functions.Search(CType(dgSalesOrders.DataSource, DataView), txtSearch.Text)
                End With
            End If

            txtSearch.Focus()

        Catch ex As Exception
            MessageBox.Show(ex.Message & vbCrLf & "(" & "Sales_Orders.frmSalesOrders.cmdSearch_Click" & ")")
            DalviTra.Log.Exception(CurrentUser, ex)
        Finally
            Cursor = Cursors.Arrow
        End Try

    End Sub

#End Region

#Region "Filter Options"

    ''' <summary>
    ''' One handler serves all four filter controls; any customer, date or status change reloads the
    ''' whole grid once loading has finished.
    ''' </summary>
    Private Sub cboCustomer_SelectedIndexChanged(sender As Object, e As EventArgs) Handles _
        cboCustomer.SelectedIndexChanged, dtpFromRequiredDate.ValueChanged, dtpToRequiredDate.ValueChanged, chkStatus.SelectedValueChanged

        Try

            If booIsFormLoaded Then LoadData()

        Catch ex As Exception
            MessageBox.Show(ex.Message & vbCrLf & "(" & "Sales_Orders.frmSalesOrders.cboCustomer_SelectedIndexChanged" & ")")
            DalviTra.Log.Exception(CurrentUser, ex)
        Finally

        End Try


    End Sub

#End Region

#Region "Load data"

    ''' <summary>
    ''' Queries orders for the current filters, binds them through a new DataView, then hides the
    ''' key columns and aligns the rest.
    ''' </summary>
    Protected Sub LoadData()
        Try
            Dim sStatus As New System.Text.StringBuilder
            Dim drvStatus As DataRowView
            Dim dgvColumn As DataGridViewColumn

            If booIsFormLoaded Then

                ' Builds a comma-separated list of the checked status IDs with a trailing comma,
                ' for example "id1,id2,". With nothing checked the string is empty. The customer
                ' argument is the combo's SelectedValue parsed as a Guid, so the combo's
                ' ValueMember must stay on ID.
                For Each drvStatus In chkStatus.CheckedItems
                    sStatus.Append(drvStatus("ID"))
                    sStatus.Append(",")
                Next

                ' Set this datasource to a dataview, then we can filter later
                dvSalesOrderLines = New DataView( _
                    DalviTra.Sales_Order.List(dtpFromRequiredDate.Value, _
                                                   dtpToRequiredDate.Value, _
                                                   sStatus.ToString, _
                                                   New Guid(cboCustomer.SelectedValue.ToString), _
                                                   Nothing, Nothing, Nothing, Nothing, Nothing, Nothing))

                ' Add a column spacer to push all columns from left to fill the table
                dvSalesOrderLines.Table.Columns.Add("Spacer")

                ' The Spacer column is added to the table before binding, so the grid creates a
                ' column for it that AddFormatColumns can set to Fill.
                dgSalesOrders.DataSource = dvSalesOrderLines


            End If

            ' Add Formatting to decimal columns
            For Each dgvColumn In dgSalesOrders.Columns
                ' This loop runs even when the flag is False and then only touches columns that
                ' are already in the grid. It sets cell alignment only; Allignments below also
                ' right-aligns the headers.
                If dgvColumn.ValueType Is GetType(Decimal) Or _
                    dgvColumn.ValueType Is GetType(Integer) Or _
                    dgvColumn.ValueType Is GetType(Date) Then

                    dgvColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                End If
            Next

            ' Both calls come after binding because the grid creates its columns from the
            ' DataSource.
            AddFormatColumns()
            Allignments()


        Catch ex As Exception
            MessageBox.Show(ex.Message & vbCrLf & "(" & "Sales_Orders.frmSalesOrders.LoadData" & ")")
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Looks up columns by name, so the list result must contain ID, RequiredDateAsString,
    ''' StatusID, Customer, Depot and Spacer; a missing name ends up in the catch, and the columns
    ''' after it are not formatted.
    ''' </summary>
    Protected Sub AddFormatColumns()
        Try
            ' Format Datagrid
            dgSalesOrders.Columns.Item("ID").Visible = False
            dgSalesOrders.Columns.Item("RequiredDateAsString").Visible = False
            dgSalesOrders.Columns.Item("StatusID").Visible = False
            dgSalesOrders.Columns.Item("Customer").Visible = False
            dgSalesOrders.Columns.Item("Depot").Visible = False

            ' Add formatted filler column on the far right
            dgSalesOrders.Columns.Item("Spacer").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            ' With an empty header and Fill sizing, the spacer takes the leftover width on the
            ' right, so the data columns stay packed to the left.
            dgSalesOrders.Columns.Item("Spacer").HeaderText = String.Empty
        Catch ex As Exception
            MessageBox.Show(ex.Message & vbCrLf & "(" & "Sales_Orders.frmSalesOrders.AddFormatColumns" & ")")
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub
#End Region

#Region "Allignments"

    ''' <summary>
    ''' Right-aligns both cells and headers of Date, Integer and Decimal columns, and leaves every
    ''' other type as it is.
    ''' </summary>
    Sub Allignments()
        'Align Columns
        Try

            For Each dgvColumn As DataGridViewColumn In dgSalesOrders.Columns
                If dgvColumn.ValueType Is GetType(Date) Then      ' Dates Right
                    dgvColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    dgvColumn.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                ElseIf dgvColumn.ValueType Is GetType(Integer) Then
                    dgvColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    dgvColumn.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                ElseIf dgvColumn.ValueType Is GetType(Decimal) Then      ' Numeric Right
                    dgvColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    dgvColumn.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                End If

            Next

        Catch ex As Exception
            MessageBox.Show(ex.Message & vbCrLf & "(" & "Sales_Orders.frmSalesOrders.Allignments" & ")")
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try

    End Sub

#End Region

#Region "Control Locks"
#End Region

#Region "Datagrid Events"

    Private Sub dgSalesOrders_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgSalesOrders.CellContentClick


    End Sub

    ''' <summary>
    ''' Opens the current row the same way as the order lines button, whatever cell was clicked.
    ''' </summary>
    Private Sub dgSalesOrders_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgSalesOrders.CellDoubleClick


        ' Double click will open order
        Try

            cmdOrderLines_Click(Me, e)

        Catch ex As Exception
            MessageBox.Show(ex.Message & vbCrLf & "(" & "Sales_Orders.frmSalesOrders.dgSalesOrders_CellDoubleClick" & ")")
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Runs for each cell being painted and colours it by its row's Status text, so a whole row
    ''' shares one colour. The three statuses checked by default in Load are NEW, HOLD and PROGRESS.
    ''' A DBNull status gives an empty string and falls to white.
    ''' </summary>
    Private Sub dgSalesOrders_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles _
                                                    dgSalesOrders.CellFormatting

        Try
            ' Set colour to mirror screen
            With dgSalesOrders.Rows.Item(e.RowIndex)
                If .Cells("Status").Value.ToString.ToUpper = "NEW" Then
                    e.CellStyle.BackColor = Color.PaleGreen
                ElseIf .Cells("Status").Value.ToString.ToUpper = "PROGRESS" Then
                    e.CellStyle.BackColor = Color.PaleTurquoise
                ElseIf .Cells("Status").Value.ToString.ToUpper = "COMPLETE" Then
                    e.CellStyle.BackColor = Color.GreenYellow
                ElseIf .Cells("Status").Value.ToString.ToUpper = "CANCELLED" Then
                    e.CellStyle.BackColor = Color.LightGray
                ElseIf .Cells("Status").Value.ToString.ToUpper = "HOLD" Then
                    e.CellStyle.BackColor = Color.MistyRose
                Else
                    e.CellStyle.BackColor = Color.White
                End If
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message & vbCrLf & "(" & "Sales_Orders.frmSalesOrders.dgSalesOrders_CellFormatting" & ")")
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try

    End Sub

#End Region

#Region "Menu"

    Private Sub cmdCancel_Click(sender As Object, e As EventArgs)

        Dispose()

    End Sub

    ''' <summary>
    ''' Passes a fresh Sales_Order to the bulk entry dialog's ShowDialog call, and reloads only when
    ''' the dialog returns OK.
    ''' </summary>
    Private Sub cmdBulkEntry_Click(sender As Object, e As EventArgs) Handles btnBulkNew.Click

        Dim objSalesOrder As New DalviTra.Sales_Order
        Try
            Cursor = Cursors.WaitCursor

            If frmSalesOrders_BulkEntry.ShowDialog(CurrentUser, objSalesOrder) = DialogResult.OK Then
                LoadData()
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message & vbCrLf & "(" & "Sales_Orders.frmSalesOrders.cmdBulkEntry_Click" & ")")
            DalviTra.Log.Exception(CurrentUser, ex)
        Finally
            Cursor = Cursors.Arrow

        End Try

    End Sub
    ''' <summary>
    ''' Opens the details dialog for the current row, or for the first row when none is current, and
    ''' reloads when it returns OK.
    ''' </summary>
    Private Sub cmdOrderLines_Click(sender As Object, e As EventArgs) Handles cmdOrderLines.Click

        Dim gSalesOrderID As Guid

        Try
            Cursor = Cursors.WaitCursor

            ' With an empty grid nothing opens and no error is shown.
            If dgSalesOrders.Rows.Count > 0 Then

                If Not IsNothing(dgSalesOrders.CurrentRow) Then
                    ' The ID cell value is turned into text and parsed, so it must hold a Guid or
                    ' a Guid-formatted string; anything else ends up in the catch.
                    gSalesOrderID = New Guid(dgSalesOrders.CurrentRow.Cells("ID").Value.ToString)
                Else
                    gSalesOrderID = New Guid(dgSalesOrders.Rows.Item(0).Cells("ID").Value.ToString)
                End If

                ' False is the same flag that cmdNewLine_Click sets to True together with
                ' Guid.Empty.
                If frmSalesOrders_Details.ShowDialog(gSalesOrderID, False, CurrentUser) = DialogResult.OK Then
                    ' Reload 
                    LoadData()
                End If
            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message & vbCrLf & "(" & "Sales_Orders.frmSalesOrders.cmdOrderLines_Click" & ")")
            DalviTra.Log.Exception(CurrentUser, ex)
        Finally
            Cursor = Cursors.Arrow

        End Try

    End Sub

    ''' <summary>
    ''' Opens the details dialog with Guid.Empty and True in place of an order ID, and reloads on
    ''' OK.
    ''' </summary>
    Private Sub cmdNewLine_Click(sender As Object, e As EventArgs) Handles cmdNewLine.Click

        Try
            Cursor = Cursors.WaitCursor

            If frmSalesOrders_Details.ShowDialog(Guid.Empty, True, CurrentUser) = DialogResult.OK Then

                LoadData()

            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message & Environment.NewLine & "(" & "Sales_Orders.frmSalesOrders.cmdNewLine_Click" & ")")
            DalviTra.Log.Exception(CurrentUser, ex)
        Finally
            Cursor = Cursors.Arrow

        End Try

    End Sub

    ''' <summary>
    ''' Loads the chosen order as a Sales_Order and hands it to a new traceability form together
    ''' with the user.
    ''' </summary>
    Private Sub cmdTrace_Click(sender As Object, e As EventArgs) Handles cmdTrace.Click

        Dim soCurrentSalesOrder As DalviTra.Sales_Order = Nothing
        Dim objFormTrace As Traceability.frmTraceability

        Try
            Cursor = Cursors.WaitCursor

            ' The current row is used when there is one, otherwise the first row; with no rows no
            ' form opens.
            If Not dgSalesOrders.Rows Is Nothing Then
                If dgSalesOrders.Rows.Count > 0 Then
                    ' Set current sales order
                    If Not dgSalesOrders.CurrentRow Is Nothing Then

                        ' Use Currentrow
                        soCurrentSalesOrder = New DalviTra.Sales_Order(New Guid(dgSalesOrders.CurrentRow.Cells("ID").Value.ToString), False)

                    Else
                        ' Use firstrow
                        soCurrentSalesOrder = New DalviTra.Sales_Order(New Guid(dgSalesOrders.Rows(0).Cells("ID").Value.ToString), False)
                    End If

                    ' A new traceability form is created for each click.
                    objFormTrace = New Traceability.frmTraceability
                    objFormTrace.ShowDialog(CurrentUser, soCurrentSalesOrder)
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message & Environment.NewLine & "(" & "Sales_Orders.frmSalesOrders.cmdNewLine_Click" & ")")
            DalviTra.Log.Exception(CurrentUser, ex)
        Finally
            Cursor = Cursors.Arrow

        End Try

    End Sub



    ''' <summary>
    ''' Loads the chosen order and opens it in a new bulk entry form instance, then reloads when
    ''' that form returns OK.
    ''' </summary>
    Private Sub btnBulkEdit_Click(sender As Object, e As EventArgs) Handles btnBulkEdit.Click

        Dim soCurrentSalesOrder As DalviTra.Sales_Order
        Dim objFormBulkEntry As frmSalesOrders_BulkEntry

        Try
            Cursor = Cursors.WaitCursor

            ' An empty grid skips the dialog entirely.
            If dgSalesOrders.Rows.Count > 0 Then


                ' Set current sales order
                If Not IsNothing(dgSalesOrders.CurrentRow) Then
                    ' Use Currentrow
                    soCurrentSalesOrder = New DalviTra.Sales_Order(New Guid(dgSalesOrders.CurrentRow.Cells("ID").Value.ToString), False)
                Else
                    ' Use firstrow
                    soCurrentSalesOrder = New DalviTra.Sales_Order(New Guid(dgSalesOrders.Rows.Item(0).Cells("ID").Value.ToString), False)
                End If

                objFormBulkEntry = New frmSalesOrders_BulkEntry
                If objFormBulkEntry.ShowDialog(CurrentUser, soCurrentSalesOrder) = DialogResult.OK Then
                    LoadData()
                End If

            End If


        Catch ex As Exception
            ' Unlike the other handlers, this one reports errors through ErrorMessageBox with a
            ' resource title, and still logs them.
            ErrorMessageBox.Show(ex, "Sales_Orders.btnBulkEdit_Click", My.Resources.Strings.ErrorTitle)
            DalviTra.Log.Exception(CurrentUser, ex)
        Finally
            Cursor = Cursors.Arrow
        End Try
    End Sub

#End Region

End Class
