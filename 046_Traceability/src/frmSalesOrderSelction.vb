' Shows a dialog that lists sales orders filtered by customer, depot, product, despatch date range
' and manifest, and returns the order the user double-clicks. Load fills each combo with its list
' plus a leading "All" row whose value is Guid.Empty. It sets the dates to yesterday and tomorrow,
' builds the manifest list for that range, and only then raises InitialLoadComplete and fills the
' grid. The change handlers check that flag, so events raised while Load binds the controls run no
' queries. Errors are shown in a message box and logged against the user passed to the ShowDialog
' or Show overload.
Imports DalviTra
Imports System.Data
Imports System.Data.Common
Public Class frmSalesOrderSelction

#Region "Member Variables"
    ''' <summary>
    ''' Set by the ShowDialog and Show overloads and used only when logging exceptions, so it is
    ''' Nothing if the form is opened through the base methods.
    ''' </summary>
    Private _CurrentUser As User
    ''' <summary>
    ''' Filled only by a double-click on a grid row, so a caller should read it only after
    ''' ShowDialog returns OK.
    ''' </summary>
    Private _SalesOrder As Sales_Order
    ''' <summary>
    ''' Stays False until Load has bound every combo and the date pickers. Handlers use it to ignore
    ''' the SelectedValueChanged and ValueChanged events that binding and setting defaults raise.
    ''' </summary>
    Private _InitialLoadComplete As Boolean = False
#End Region

#Region "Public Properties"
    Private Property CurrentUser() As User
        Set(ByVal Value As User)
            _CurrentUser = Value
        End Set
        Get
            Return _CurrentUser
        End Get
    End Property
    Public Property SalesOrder() As Sales_Order
        Set(ByVal Value As Sales_Order)
            _SalesOrder = Value
        End Set
        Get
            Return _SalesOrder
        End Get
    End Property
    Public Property InitialLoadComplete() As Boolean
        Set(ByVal Value As Boolean)
            _InitialLoadComplete = Value
        End Set
        Get
            Return _InitialLoadComplete
        End Get
    End Property
#End Region

#Region "Form Events"

    ''' <summary>
    ''' The user is stored before the base call, so Load and any error logging already have it.
    ''' Exceptions are rethrown as a new exception whose message has the form location appended.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal User As User) As DialogResult
        Try
            CurrentUser = User
            Return MyBase.ShowDialog
        Catch ex As Exception
            Throw New Exception(ex.Message & vbCr & "(" & "Traceabiliy.frmSalesOrderSelction.ShowDialog" & ")")
        End Try
    End Function
    Public Overloads Sub Show(ByVal User As User)
        Try
            CurrentUser = User
            MyBase.Show()
        Catch ex As Exception
            Throw New Exception(ex.Message & vbCr & "(" & "Traceabiliy.frmSalesOrderSelction.ShowDialog" & ")")
        End Try
    End Sub
    Private Sub frmSalesOrderSelction_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Cursor = Cursors.WaitCursor
            cboCustomer.DisplayMember = "Name"
            cboCustomer.ValueMember = "ID"
            ' The "All" row goes in at index 0, so binding selects it first and SelectedValue
            ' starts as Guid.Empty.
            Dim Customers As DataTable = Customer.List(True, Nothing)
            Dim rowCustomer As DataRow = Customers.NewRow
            rowCustomer.Item("Name") = "All"
            rowCustomer.Item("ID") = Guid.Empty
            Customers.Rows.InsertAt(rowCustomer, 0)
            cboCustomer.DataSource = Customers

            cboDepot.DisplayMember = "Name"
            cboDepot.ValueMember = "ID"
            ' Right after binding, the selected customer is the inserted "All" row, so this first
            ' depot list is requested with Guid.Empty.
            Dim Depots As DataTable = Customer_Depot.List(New Guid(cboCustomer.SelectedValue.ToString), True)
            Dim rowDepot As DataRow = Depots.NewRow
            rowDepot.Item("Name") = "All"
            rowDepot.Item("ID") = Guid.Empty
            Depots.Rows.InsertAt(rowDepot, 0)
            cboDepot.DataSource = Depots

            cboProduct.DisplayMember = "Name"
            cboProduct.ValueMember = "ID"
            Dim Products As DataTable = Product.List(True, Guid.Empty, Nothing, Nothing, True, Nothing, True, Nothing)
            Dim rowProduct As DataRow = Products.NewRow
            rowProduct.Item("Name") = "All"
            rowProduct.Item("ID") = Guid.Empty
            Products.Rows.InsertAt(rowProduct, 0)
            cboProduct.DataSource = Products

            ' The default window runs from yesterday to tomorrow. Setting these values raises
            ' ValueChanged, but the flag is still False, so nothing reloads yet.
            dtpDespatchDateFrom.Value = Today.AddDays(-1)
            dtpDespatchDateTo.Value = Today.AddDays(1)

            ' Must come after the dates are set, because manifests are listed by that range. Must
            ' also come before LoadData, which needs a manifest selection.
            ReloadManifestCombo()

            ' The flag is raised only after every control is bound, so from here on each change
            ' reloads the grid.
            InitialLoadComplete = True
            LoadData()
            AddHandler dgvSalesOrder.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Traceabiliy.frmSalesOrderSelction.Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        Finally
            Cursor = Cursors.Arrow
        End Try
    End Sub

    Private Sub ReloadManifestCombo()
        Try
            ' The old table is detached before a new one is built for the current date range.
            cboManifest.DataSource = Nothing
            Dim Manifests As DataTable = Haulier_Manifest.List(Nothing, Nothing, dtpDespatchDateFrom.Value, dtpDespatchDateTo.Value, Nothing, Nothing, Nothing)
            ' Adding a column with a DefaultValue to a table that already has rows fills those
            ' rows with "No.". Only the inserted first row is then overwritten with "ALL".
            Dim Display As New DataColumn
            Display.ColumnName = "Display"
            Display.DefaultValue = "No."
            Manifests.Columns.Add(Display)


            Dim Row As DataRow = Manifests.NewRow
            Row.Item("Display") = "ALL"
            Row.Item("ID") = Guid.Empty
            Manifests.Rows.InsertAt(Row, 0)
            cboManifest.DataSource = Manifests
            ' DataSource is assigned before ValueMember, so SelectedValue may briefly not be an
            ' ID. The manifest handler guards against this.
            cboManifest.DisplayColumns = "Display;Manifest Number"
            cboManifest.ValueMember = "ID"
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Traceabiliy.frmSalesOrderSelction.ReloadManifestCombo", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
    Private Sub LoadData()
        Try
            Cursor = Cursors.WaitCursor
            ' The grid is queried only once all four combos have a selection. Otherwise the
            ' previous grid contents stay as they were.
            If InitialLoadComplete AndAlso cboProduct.SelectedValue IsNot Nothing AndAlso _
            cboDepot.SelectedValue IsNot Nothing AndAlso cboCustomer.SelectedValue IsNot Nothing AndAlso cboManifest.SelectedValue IsNot Nothing Then

                ' Each combo value is turned into a Guid through its string form, so an "All" row
                ' passes Guid.Empty. The dates are cut to .Date, which ignores any time part on
                ' the pickers.
                Dim aSalesOrder As DataView = Sales_Order.List(, , , New Guid(cboCustomer.SelectedValue.ToString), , New Guid(cboDepot.SelectedValue.ToString),
                                                               New Guid(cboProduct.SelectedValue.ToString), dtpDespatchDateFrom.Value.Date,
                                                               dtpDespatchDateTo.Value.Date, New Guid(cboManifest.SelectedValue.ToString)).DefaultView


                ' This empty column is later set to Fill, so it takes up the spare grid width
                ' instead of stretching the data columns.
                aSalesOrder.Table.Columns.Add("Spacer")

                dgvSalesOrder.DataSource = aSalesOrder
                AddFormatToColumns()

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Traceabiliy.frmSalesOrderSelction.LoadData", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        Finally
            Cursor = Cursors.Arrow
        End Try
    End Sub
    Private Sub AddFormatToColumns()
        Try
            ' Guid columns such as ID are hidden but keep their values. The double-click handler
            ' still reads ID from the hidden cell.
            For Each aCol As DataGridViewColumn In dgvSalesOrder.Columns
                If aCol.ValueType Is GetType(Guid) Then
                    aCol.Visible = False
                End If
            Next
            ' Both named columns must exist in the query result. If one is missing, the lookup
            ' throws and the error is shown and logged.
            dgvSalesOrder.Columns("RequiredDateAsString").Visible = False
            dgvSalesOrder.Columns("Spacer").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            dgvSalesOrder.Columns("Spacer").HeaderText = String.Empty

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Traceabiliy.frmSalesOrderSelction.LoadData", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cboCustomer_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboCustomer.SelectedValueChanged
        Try
            ' A new customer needs its own depot list, which again starts with an "All" row at
            ' Guid.Empty. The grid is then reloaded with the new customer.
            If InitialLoadComplete AndAlso cboCustomer.SelectedValue IsNot Nothing Then
                cboDepot.DisplayMember = "Name"
                cboDepot.ValueMember = "ID"
                Dim Depots As DataTable = Customer_Depot.List(New Guid(cboCustomer.SelectedValue.ToString), True)
                Dim rowDepot As DataRow = Depots.NewRow
                rowDepot.Item("Name") = "All"
                rowDepot.Item("ID") = Guid.Empty
                Depots.Rows.InsertAt(rowDepot, 0)
                cboDepot.DataSource = Depots
                LoadData()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Traceabiliy.frmSalesOrderSelction.cboCustomer_SelectedValueChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cboDepot_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDepot.SelectedValueChanged
        Try
            If InitialLoadComplete AndAlso cboDepot.SelectedValue IsNot Nothing Then
                LoadData()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Traceabiliy.frmSalesOrderSelction.cboDepot_SelectedValueChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' A change to the From date rebuilds the manifest list before the grid is reloaded.
    ''' </summary>
    Private Sub dtpBestBefore_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpDespatchDateFrom.ValueChanged
        Try
            If InitialLoadComplete Then
                ReloadManifestCombo()
                LoadData()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Traceabiliy.frmSalesOrderSelction.dtpBestBefore_ValueChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub dtpOrderReqDateFrom_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            If InitialLoadComplete Then
                ReloadManifestCombo()
                LoadData()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Traceabiliy.frmSalesOrderSelction.dtpOrderReqDateFrom_ValueChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Manifests are listed by both date bounds, so a change to the To date also rebuilds that list
    ''' before the grid is reloaded.
    ''' </summary>
    Private Sub dtpOrderReqDateTo_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpDespatchDateTo.ValueChanged
        Try
            If InitialLoadComplete Then
                ReloadManifestCombo()
                LoadData()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Traceabiliy.frmSalesOrderSelction.dtpOrderReqDateTo_ValueChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cboProduct_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboProduct.SelectedValueChanged
        Try
            If InitialLoadComplete AndAlso cboProduct.SelectedValue IsNot Nothing Then
                LoadData()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Traceabiliy.frmSalesOrderSelction.cboProduct_SelectedValueChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
    ''' <summary>
    ''' A RowIndex of -1 is the header row and is ignored.
    ''' </summary>
    Private Sub dgvSalesOrder_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvSalesOrder.CellDoubleClick
        Try
            If e.RowIndex >= 0 Then
                ' The full order is loaded from the hidden ID cell. Setting DialogResult to OK
                ' then ends ShowDialog, and the caller reads SalesOrder.
                Me.SalesOrder = New Sales_Order(New Guid(dgvSalesOrder.Rows(e.RowIndex).Cells("ID").Value.ToString), False)
                Me.DialogResult = Windows.Forms.DialogResult.OK
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Traceabiliy.frmSalesOrderSelction.dgvSalesOrder_CellContentClick", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' While the manifest combo is being rebound, its SelectedValue may not be an ID string. The
    ''' grid reloads only when the value parses as a Guid, including Guid.Empty for "ALL".
    ''' </summary>
    Private Sub cboManifest_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboManifest.SelectedValueChanged
        Try
            If InitialLoadComplete AndAlso cboManifest.SelectedValue IsNot Nothing Then
                Dim Result As String = cboManifest.SelectedValue.ToString
                Dim aID As Guid = Nothing
                If Guid.TryParse(Result, aID) Then
                    LoadData()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Traceabiliy.frmSalesOrderSelction.cboManifest_SelectedValueChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub


#End Region
End Class
