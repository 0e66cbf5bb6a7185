' Lets a user pick proof-of-delivery (POD) lines that are waiting for invoicing, tick them, and
' write them to a timestamped CSV for an external accounts package. The layout is either a Sage
' layout or, when the "3rdPartyAccounting" setting mentions Landmark, a Landmark layout. The
' frequency radio buttons set both a frequency Guid and a frequency string.
' CheckInvoicingFrequency uses the string to lock the date range to a day, a calendar month, or a
' week that stays inside one month. The refresh handler then reloads the customer, depot and grid
' data for that range. An export verifies each ticked row, writes the file only when no row
' failed, marks the rows as exported in the database, and reloads the grid.
Imports System.Data.SqlClient
Imports System.Text
Imports System.IO
Public Class frmExportPOD
    Private _CurrentUser As DalviTra.User
    ''' <summary>
    ''' View over the grid's current table; both export routines read its Table directly, so rows
    ''' hidden by a search filter still take part.
    ''' </summary>
    Protected dvPOD As DataView
    ''' <summary>
    ''' Failure reasons keyed by POD number, cleared at the start of each export; any entry stops
    ''' both export routines from writing a file.
    ''' </summary>
    Protected dicFailExports As New Dictionary(Of Integer, String)
    ''' <summary>
    ''' Count of rows written by the last export, shown in the summary message and then reset to 0.
    ''' </summary>
    Protected ActualExports As Integer = 0
    Protected Exported As Boolean = False
    Protected StartOfInvoiceWeek As String
    ''' <summary>
    ''' Holds "Daily", "Weekly" or "Monthly" as set by the radio handlers; CheckInvoicingFrequency
    ''' compares it with resource strings.
    ''' </summary>
    Protected CustomerSalesFrequency As String
    ''' <summary>
    ''' Invoice reference for the customer currently being written, taken from the POD Number of
    ''' that customer's first row and shared with AddMessageLine.
    ''' </summary>
    Protected SageInvoiceRef As Integer
    Protected LandmarkInvoiceRef As Integer
    ''' <summary>
    ''' Frequency Guid chosen from the radio buttons in LoadCustomers and passed to both list
    ''' queries.
    ''' </summary>
    Protected Frequency As Guid
    Protected IsLandmark As Boolean = False

#Region "Properties"
    Public Property CurrentUser() As DalviTra.User
        Get
            Return _CurrentUser
        End Get
        Set(ByVal value As DalviTra.User)
            _CurrentUser = value
        End Set
    End Property
#End Region

#Region "Methods"
    ''' <summary>
    ''' Stores the user and reads the configured first day of the invoicing week before the form
    ''' loads, so CheckInvoicingFrequency has it on the first refresh.
    ''' </summary>
    Public Shadows Function ShowDialog(ByVal User As DalviTra.User) As System.Windows.Forms.DialogResult
        Me.CurrentUser = User
        'Invoicing Variable.
        StartOfInvoiceWeek = DalviTra.Settings.Setting("Invoicing_FirstDayOfWeek", False)
        Return MyBase.ShowDialog()
    End Function
    Public Overloads Sub Show(ByVal User As DalviTra.User)
        Me.CurrentUser = User
        'Invoicing Variable.
        StartOfInvoiceWeek = DalviTra.Settings.Setting("Invoicing_FirstDayOfWeek", False)
        ' Load wires the handlers; removing them first means RemoveHandler is a no-op on a fresh
        ' form and no handler is added twice.
        UnWireEvents()
        MyBase.Show()
    End Sub
    Private Sub frmExportPOD_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            WireUpEvents()
            ' The first refresh is sent with the form as sender, so customers, depots and grid
            ' data are all loaded.
            cmdRefresh_Click(Me, e)
        Catch ex As Exception
            MessageBox.Show(ex.Message, String.Format("{0}.{1}", "External.frmExportPOD_Load", "frmExportPOD_Load"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Binds the depots of the selected customer and shows the depot picker only for customers
    ''' invoiced by depot; LoadData makes the same check to decide whether the depot filter is used.
    ''' </summary>
    Private Sub LoadDepots()
        Try
            Dim DepotList As DataTable = DalviTra.Customer_Depot.List(DirectCast(cboCustomer.SelectedValue, Guid), True)
            cboDepot.ValueMember = "ID"
            cboDepot.DataSource = DepotList
            cboDepot.DisplayMember = "Name"

            'Sage Invoicing
            Dim CustomerForDepot = New DalviTra.Customer(DirectCast(cboCustomer.SelectedValue, Guid))
            CheckInvoicingFrequency()
            If CustomerForDepot.Sales_Invoice_By_Depot = True Then
                cboDepot.Visible = True
                lblDepot.Visible = True
            Else
                cboDepot.Visible = False
                lblDepot.Visible = False
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, String.Format("{0}.{1}", "External.frmExportPOD_Load", "cboCustomer_SelectedIndexChanged"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Every one of these controls triggers a full refresh; cmdRefresh_Click removes them while it
    ''' reloads, because rebinding the combos and moving the dates would otherwise fire it again
    ''' recursively.
    ''' </summary>
    Protected Sub WireUpEvents()
        Try
            AddHandler cboCustomer.SelectedValueChanged, AddressOf cmdRefresh_Click
            AddHandler cboDepot.SelectedValueChanged, AddressOf cmdRefresh_Click
            AddHandler dtpFromRequiredDate.ValueChanged, AddressOf cmdRefresh_Click
            AddHandler chkShowExported.CheckedChanged, AddressOf cmdRefresh_Click
        Catch ex As Exception
            Throw New Exception(String.Format("{0} | {1}", ex.Message, "WireUpEvents"), ex)
        End Try
    End Sub
    Protected Sub UnWireEvents()
        Try
            RemoveHandler cboCustomer.SelectedValueChanged, AddressOf cmdRefresh_Click
            RemoveHandler cboDepot.SelectedValueChanged, AddressOf cmdRefresh_Click
            RemoveHandler dtpFromRequiredDate.ValueChanged, AddressOf cmdRefresh_Click
            RemoveHandler chkShowExported.CheckedChanged, AddressOf cmdRefresh_Click
        Catch ex As Exception
            Throw New Exception(String.Format("{0} | {1}", ex.Message, "UnWireEvents"), ex)
        End Try
    End Sub

    Private Sub cmdRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdRefresh.Click
        Try
            UnWireEvents()
            ' A change of customer must not reload the customer list, since rebinding would lose
            ' the selection that caused the event; a change of depot also skips reloading depots.
            If sender IsNot cboCustomer And sender IsNot cboDepot Then
                LoadCustomers()
            End If
            If sender IsNot cboDepot Then
                LoadDepots()
            End If
            ' Runs again after the combos are rebound so the date range matches the current
            ' frequency before the grid query.
            CheckInvoicingFrequency() 'Sage Dates
            LoadData(sender, e)
        Catch ex As Exception
            MessageBox.Show(ex.Message, String.Format("{0}.{1}", "External.frmExportPOD_Load", "cmdRefresh_Click"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        Finally
            ' Handlers are put back even when a load step throws, so the form keeps reacting to
            ' filter changes.
            WireUpEvents()
        End Try
    End Sub

    Protected Sub LoadData(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' The "ALL" row carries Guid.Empty, which is turned into Nothing here so the list
            ' query receives no customer filter.
            Dim CustomerGuid As Guid? = Nothing
            If DirectCast(cboCustomer.SelectedValue, Guid) <> Guid.Empty Then
                CustomerGuid = DirectCast(cboCustomer.SelectedValue, Guid)
            End If
            Dim DepotGuid As Guid? = Nothing

            Dim CurrentCustomer As New DalviTra.Customer(DirectCast(cboCustomer.SelectedValue, Guid))
            If CurrentCustomer.Sales_Invoice_By_Depot = True Then
                DepotGuid = DirectCast(cboDepot.SelectedValue, Guid)
            End If

            dvPOD = New DataView(DalviTra.Despatch_POD.Despatch_POD_Waiting_Invoicing_List(CustomerGuid, DepotGuid, dtpFromRequiredDate.Value, dtpToRequiredDate.Value, chkShowExported.Checked, Frequency))
            ' The query returns a new table each time, so the tick column and the filler column
            ' are added again on every load.
            dvPOD.Table.Columns.Add("Export", GetType(Boolean))
            dvPOD.Table.Columns.Add("Spacer")
            dgPOD.DataSource = dvPOD
            ' This only fires chkCheckAll_CheckedChanged when the box was ticked, and that handler
            ' then writes False into every new Export cell.
            chkCheckAll.Checked = False
            AddFormatColumns()
        Catch ex As Exception
            Throw New Exception(String.Format("{0} | {1}", ex.Message, "LoadData"), ex)
        End Try
    End Sub

    Private Sub LoadCustomers()
        Try
            ' The option buttons map to frequency Guids; when neither Daily nor Weekly is checked,
            ' Monthly is used.
            If optDaily.Checked = True Then
                Frequency = DalviTra.Despatch_POD.Frequency("Daily")
            ElseIf optWeekly.Checked = True Then
                Frequency = DalviTra.Despatch_POD.Frequency("Weekly")
            Else
                Frequency = DalviTra.Despatch_POD.Frequency("Monthly")
            End If
            ' Dates are adjusted before the customer query so the list is built for the locked
            ' range.
            CheckInvoicingFrequency()
            Dim CustomerList As DataTable = DalviTra.Despatch_POD.Customer_POD_List(dtpFromRequiredDate.Value, dtpToRequiredDate.Value, Frequency)
            ' The synthetic "ALL" entry goes in at index 0 with Guid.Empty, which LoadData reads
            ' as "no customer filter".
            Dim AllRow As DataRow = CustomerList.NewRow()
            AllRow.Item("ID") = Guid.Empty
            AllRow.Item("Name") = "ALL"
            cboCustomer.ValueMember = "ID"
            CustomerList.Rows.InsertAt(AllRow, 0)
            cboCustomer.DataSource = CustomerList
            cboCustomer.DisplayMember = "Name"

        Catch ex As Exception
            Throw New Exception(String.Format("{0} | {1}", ex.Message, "LoadData"), ex)
        End Try
    End Sub

    Public Sub AddFormatColumns()
        Try
            ' The Spacer column fills the remaining grid width and has no header text.
            If dgPOD.Columns.Contains("Spacer") Then
                dgPOD.Columns("Spacer").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                dgPOD.Columns("Spacer").HeaderText = String.Empty
            End If
            ' Key columns typed as Guid (such as ID) stay in the table for the export routines but
            ' are hidden from the user.
            For Each Col As DataGridViewColumn In dgPOD.Columns
                If Col.ValueType Is GetType(Guid) Then
                    Col.Visible = False
                End If
            Next
            ' Every listed data column is locked, which leaves the Export tick box as the column
            ' the user edits.
            dgPOD.Columns("Customer").ReadOnly = True
            dgPOD.Columns("Depot").ReadOnly = True
            dgPOD.Columns("Product").ReadOnly = True
            dgPOD.Columns("Despatched").ReadOnly = True
            dgPOD.Columns("Accepted Quantity").ReadOnly = True
            dgPOD.Columns("Unit Price Ex Vat").ReadOnly = True
            dgPOD.Columns("Sales Order").ReadOnly = True
            dgPOD.Columns("Customer Ref").ReadOnly = True
            dgPOD.Columns("Delivery Note").ReadOnly = True
            dgPOD.Columns("Required Date").ReadOnly = True
            dgPOD.Columns("Despatched Date").ReadOnly = True
            dgPOD.Columns("Comments").ReadOnly = True
            dgPOD.Columns("Spacer").ReadOnly = True
            dgPOD.Columns("POD Number").ReadOnly = True
            dgPOD.Columns("Customer Name").ReadOnly = True
            dgPOD.Columns("Product Name").ReadOnly = True
            ' Already-exported rows cannot be exported again, so the tick column is hidden in that
            ' view.
            If chkShowExported.Checked = True Then
                dgPOD.Columns("Export").Visible = False
            Else
                dgPOD.Columns("Export").Visible = True
            End If
            dgPOD.Columns("Exported").Visible = False
        Catch ex As Exception
            Throw New Exception(String.Format("{0} | {1}", ex.Message, "AddFormatColumns"), ex)
        End Try
    End Sub
    Private Sub frmExportPOD_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub
    Private Sub chkCheckAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCheckAll.CheckedChanged
        Try
            ' Walks the table rather than the view, so rows hidden by a search filter are ticked
            ' or cleared too.
            For Each r As DataRow In dvPOD.Table.Rows
                r("Export") = chkCheckAll.Checked
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, String.Format("{0}.{1}", "External.frmExportPOD_Load", "chkCheckAll_CheckedChanged"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdExportPOD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExportPOD.Click
        Try
            Cursor = Cursors.WaitCursor
            Dim CheckCount As Integer = 0

            ' The setting is compared in upper case, so any casing of "Landmark" selects the
            ' Landmark layout.
            If DalviTra.Settings.Setting("3rdPartyAccounting", False).ToUpper.Contains("LANDMARK") Then IsLandmark = True

            dicFailExports.Clear()
            ' GetChanges returns only rows edited since the last AcceptChanges, and Nothing when
            ' there are none, in which case no message is shown and nothing is exported.
            Dim DT As DataTable = dvPOD.Table.GetChanges
            If Not DT Is Nothing Then
                Dim PODVerified As Boolean = False
                ' A row counts as ticked when its Export value is True; rows never touched hold
                ' DBNull and are not matched.
                For Each Row As DataRow In DT.Select("[Export]=1")
                    CheckCount += 1
                    Dim DespatchPOD As New DalviTra.Despatch_POD(New Guid(Row("ID").ToString))
                    Try
                        PODVerified = VerifyCSV(DespatchPOD)

                    Catch ex As Exception
                        ' A lookup or verification error on one row is recorded against its POD
                        ' number, and the loop carries on with the remaining rows.
                        dicFailExports.Add(DespatchPOD.Number, ex.Message)
                    End Try
                Next
                If PODVerified = True Then
                    If IsLandmark = True Then
                        ExportPOD_To_Landmark()
                    Else
                        ' Each export routine exits at once if dicFailExports has any entry, so
                        ' one failing row blocks the whole file.
                        ExportPOD_To_Sage()
                    End If

                End If
                Dim sb As New StringBuilder
                For Each Entry As KeyValuePair(Of Integer, String) In dicFailExports
                    sb.AppendLine(String.Format(My.Resources.Strings.CSV_File_Error_Reason_Body, Entry.Key, Entry.Value))
                Next
                ' Reports rows actually written against rows ticked, followed by one formatted
                ' line per failure reason.
                MessageBox.Show(String.Format(My.Resources.Strings.CSV_File_Created_Body, ActualExports, CheckCount, vbCr, sb.ToString), My.Resources.Strings.CSV_File_Created_Caption, MessageBoxButtons.OK, MessageBoxIcon.Information)
                ActualExports = 0
                ' Clearing the change state means the next export sees only new ticks; the refresh
                ' then reloads from the database.
                dvPOD.Table.AcceptChanges()
                cmdRefresh_Click(Me, e)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, String.Format("{0}.{1}", "External.frmExportPOD_Load", "cmdExportDespatch_Click"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        Finally
            Cursor = Cursors.Arrow
        End Try

    End Sub
    ''' <summary>
    ''' Runs the checks for the selected layout and stops at the first missing code. It records the
    ''' reason under the POD number unless that number already has one, and returns False. It
    ''' returns True when every check that applies passes.
    ''' </summary>
    Private Function VerifyCSV(ByVal DespatchPOD As DalviTra.Despatch_POD) As Boolean
        Try
            Dim Cust As DalviTra.Customer
            Dim Dep As DalviTra.Despatch

            ' Landmark always requires the customer's external accounting code.
            If IsLandmark Then
                Dep = New DalviTra.Despatch(DespatchPOD.Despatch_Header)
                Cust = New DalviTra.Customer(Dep.Customer)
                If Cust.ExternalAccountingCode = String.Empty Then
                    If dicFailExports.ContainsKey(DespatchPOD.Number) = False Then dicFailExports.Add(DespatchPOD.Number, String.Format(My.Resources.Strings.Missing_CustomerCode, Cust.Name))
                    Return False
                End If
            End If

            ' Landmark needs the product's nominal code, short name, VAT code and the VAT code's
            ' external code, each checked against the product on this POD's despatch line.
            If IsLandmark Then
                Dim DespatchPODLine As New DalviTra.Despatch_Detail(DespatchPOD.Despatch_Line)
                Dim Product As New DalviTra.Product(DespatchPODLine.Product)
                If Product.NominalCode = String.Empty Then
                    If dicFailExports.ContainsKey(DespatchPOD.Number) = False Then dicFailExports.Add(DespatchPOD.Number, String.Format(My.Resources.Strings.Missing_ProductCode_Nominal, Product.Name))
                    Return False
                End If
            End If

            If IsLandmark Then
                Dim DespatchPODLine As New DalviTra.Despatch_Detail(DespatchPOD.Despatch_Line)
                Dim Product As New DalviTra.Product(DespatchPODLine.Product)
                If Product.ShortName = String.Empty Then
                    If dicFailExports.ContainsKey(DespatchPOD.Number) = False Then dicFailExports.Add(DespatchPOD.Number, String.Format(My.Resources.Strings.Missing_Product_Shortname, Product.Name))
                    Return False
                End If
            End If

            If IsLandmark Then
                Dim DespatchPODLine As New DalviTra.Despatch_Detail(DespatchPOD.Despatch_Line)
                Dim Product As New DalviTra.Product(DespatchPODLine.Product)
                If Product.VatCode = Guid.Empty Then
                    If dicFailExports.ContainsKey(DespatchPOD.Number) = False Then dicFailExports.Add(DespatchPOD.Number, String.Format(My.Resources.Strings.Missing_VAT_Code_On_Product, Product.Name))
                    Return False
                End If
                Dim Vat As New DalviTra.Vat(Product.VatCode)
                If Vat.ExternalAccountingCode = String.Empty Then
                    If dicFailExports.ContainsKey(DespatchPOD.Number) = False Then dicFailExports.Add(DespatchPOD.Number, String.Format(My.Resources.Strings.Missing_External_VAT_Code, Vat.Description))
                    Return False
                End If
            End If

            ' For other packages the customer check runs only when the setting is "TRUE" in any
            ' case. The product check is nested inside it, so it runs only when both settings are
            ' on.
            If IsLandmark = False Then
                If DalviTra.Settings.Setting("External_Accounting_CustomerCode_Check", False).ToUpper = "TRUE" Then
                    Dep = New DalviTra.Despatch(DespatchPOD.Despatch_Header)
                    Cust = New DalviTra.Customer(Dep.Customer)
                    If Cust.ExternalAccountingCode = String.Empty Then
                        If dicFailExports.ContainsKey(DespatchPOD.Number) = False Then dicFailExports.Add(DespatchPOD.Number, String.Format(My.Resources.Strings.Missing_CustomerCode, Cust.Name))
                        Return False
                    End If
                    If DalviTra.Settings.Setting("External_Accounting_ProductCode_Check", False).ToUpper = "TRUE" Then
                        Dim DespatchPODLine As New DalviTra.Despatch_Detail(DespatchPOD.Despatch_Line)
                        Dim Product As New DalviTra.Product(DespatchPODLine.Product)
                        If Product.AccountingCode = String.Empty Then
                            If dicFailExports.ContainsKey(DespatchPOD.Number) = False Then dicFailExports.Add(DespatchPOD.Number, String.Format(My.Resources.Strings.Missing_ProductCode, Product.Name))
                            Return False
                        End If
                    End If
                End If
            End If
            Return True
        Catch ex As Exception
            Throw New Exception(String.Format("{0} | {1}", ex.Message, "VerifyCSV"), ex)
        End Try
    End Function

    Protected Sub ExportPOD_To_Sage()
        Dim filename As String = Nothing
        Dim sw As StreamWriter = Nothing

        Try
            ' Any row that failed verification stops the file from being written, and no row is
            ' marked exported.
            If dicFailExports.Count > 0 Then Exit Sub
            Dim CSVSalesList As New List(Of Sage_CSV_Sales_Invoices_Details)
            Dim CSVDataTable As DataTable = dvPOD.Table
            Dim LineNo As Integer = 0
            Dim DNqty As Integer = 0
            Dim DespatchNumber As String = String.Empty

            Dim InvDate As Date = dtpToRequiredDate.Value.Date

            ' Rows are sorted by customer so each customer's lines are contiguous and share one
            ' invoice reference.
            For Each Row As DataRow In CSVDataTable.Select("[Export] = 1", "Customer")
                ' A new customer starts a new invoice, using that row's POD Number as the
                ' reference, and restarts line numbering.
                If DespatchNumber <> Row.Item("Customer").ToString Then
                    SageInvoiceRef = Row.Item("POD Number")
                    DespatchNumber = Row.Item("Customer").ToString
                    LineNo = 0
                End If
                LineNo += 1

                Dim Line As New Sage_CSV_Sales_Invoices_Details
                ' A change of delivery note inserts a message line first. For one customer with
                ' notes 100, 100, 101, the items come out as message 1, product 2, product 3,
                ' message 4, product 5.
                If DNqty <> CInt(Row.Item("Delivery Note")) Then
                    DNqty = CInt(Row.Item("Delivery Note"))
                    CSVSalesList.Add(AddMessageLine(Row, LineNo))
                    LineNo += 1

                End If

                Line.Item_Number = LineNo
                Line.Qty_Order = Row.Item("Accepted Quantity")
                Line.Unit_Price = Row.Item("Unit Price Ex Vat")
                Line.Stock_Code = CStr(Row.Item("External Product Code"))
                Line.Account_Ref = CStr(Row.Item("External Account Code"))
                Line.Invoice_Type = My.Resources.Strings.CSV_Invoice_Type
                Line.Invoice_Ref = SageInvoiceRef.ToString

                ' Daily invoices are dated by each row's required date; weekly and monthly ones
                ' all use the locked To date.
                If optDaily.Checked = True Then
                    Line.Invoice_Date = Row.Item("Required Date")
                    Line.Invoice_Date = Line.Invoice_Date.Date
                ElseIf optWeekly.Checked = True Then
                    Line.Invoice_Date = InvDate
                Else
                    Line.Invoice_Date = InvDate
                End If

                Line.Delivery_Date = Row.Item("Required Date")
                Line.Delivery_Date = Line.Delivery_Date.Date
                Line.Cust_Order_Number = CStr(Row.Item("Customer Ref"))

                CSVSalesList.Add(Line)
            Next

            filename = DalviTra.Settings.Setting("PODExportPath", False)
            ' The file name is the configured export folder plus a timestamp down to the second.
            filename = String.Format("{0}{1}{2}.csv", filename, "\ExportPODCSV-", Format(Now(), "dd-MMM-yyyy-HH-mm-ss"))

            sw = New StreamWriter(filename)
            Dim csv As New CsvHelper.CsvWriter(sw)
            ' CsvHelper is told to write public fields, since the detail class members are written
            ' as fields.
            csv.Configuration.MemberTypes = CsvHelper.Configuration.MemberTypes.Fields
            csv.WriteRecords(CSVSalesList)
            sw.Flush()
            sw.Close()

            ActualExports = CSVDataTable.Select("[Export] = 1").Count
            ' Each written row is flagged in the table and saved through
            ' Despatch_POD_Export_Update with the current user as modifier.
            For Each PODRow As DataRow In CSVDataTable.Select("[Export] = 1")
                PODRow.Item("Exported") = 1
                Dim Header As New DalviTra.Despatch_POD()
                Header.ID = PODRow.Item("ID")
                Header.LastModifiedBy = CurrentUser.ID
                Header.Despatch_POD_Export_Update()
            Next

        Catch ex As Exception
            Throw New Exception(String.Format("{0} | {1}", ex.Message, "ExportPOD_To_Sage"), ex)
        End Try
    End Sub

    Protected Sub ExportPOD_To_Landmark()
        Dim filename As String = Nothing
        Dim sw As StreamWriter = Nothing

        Try
            If dicFailExports.Count > 0 Then Exit Sub
            Dim CSVSalesList As New List(Of Landmark_CSV_Sales_Invoices_Details)
            Dim CSVDataTable As DataTable = dvPOD.Table
            Dim LineNo As Integer = 0
            Dim DespatchNumber As String = String.Empty

            Dim InvDate As Date = dtpToRequiredDate.Value.Date

            ' Rows with zero accepted quantity are left out of the Landmark file and the export
            ' count, yet the loop below still marks every ticked row as exported.
            For Each Row As DataRow In CSVDataTable.Select("[Export] = 1 AND [Accepted Quantity] > 0", "Customer")
                If DespatchNumber <> Row.Item("Customer").ToString Then
                    LandmarkInvoiceRef = Row.Item("POD Number")
                    DespatchNumber = Row.Item("Customer").ToString
                    LineNo = 0
                End If
                LineNo += 1

                Dim Line As New Landmark_CSV_Sales_Invoices_Details
                Line.TransactionNo = CInt(Row.Item("POD Number"))
                Line.DetailQuantity = CInt(Row.Item("Accepted Quantity"))
                Line.TransactionType = String.Empty
                Line.TransactionDate = CDate(Row.Item("Despatched Date")).ToShortDateString
                ' Codes are cut to the lengths Landmark takes: 9 characters for the trader code
                ' and 6 for the nominal and enterprise codes.
                Line.TraderCode = TrimString(Row.Item("External Account Code").ToString, 9)
                Line.DetailItemCode = Row.Item("Product").ToString
                Line.DetailNominalCode = TrimString(Row.Item("NominalCode").ToString, 6)
                Line.DetailEnterpriseCode = TrimString(Row.Item("External Group Accounting Code").ToString, 6)
                Line.DetailUnitPrice = CDec(Row.Item("Unit Price Ex VAT"))
                ' Net is quantity times unit price, and VAT is net times the rate percentage. For
                ' example, 3 at 2.50 gives 7.50 net, and at a rate of 20 that gives 1.50 VAT.
                Line.DetailNetAmount = CDec(Line.DetailQuantity) * (Line.DetailUnitPrice)
                Line.DetailVATcode = Row.Item("External Vat Code").ToString
                Line.DetailVATAmount = (Line.DetailNetAmount * CDec(Row.Item("Vat Rate"))) / 100
                Line.DetailDescription = Row.Item("ShortName").ToString
                Line.DetailDescriptionLedger = Row.Item("Product Name").ToString
                Line.DetailDate = CDate(Row.Item("Despatched Date")).ToShortDateString
                ' The reference joins the delivery note and customer reference with a slash.
                Line.DetailReference = CStr(Row.Item("Delivery Note").ToString & "/" & CStr(Row.Item("Customer Ref").ToString))
                CSVSalesList.Add(Line)
            Next

            filename = DalviTra.Settings.Setting("PODExportPath", False)
            filename = String.Format("{0}{1}{2}.csv", filename, "\ExportPODCSV-", Format(Now(), "dd-MMM-yyyy-HH-mm-ss"))

            sw = New StreamWriter(filename)
            Dim csv As New CsvHelper.CsvWriter(sw)
            csv.Configuration.MemberTypes = CsvHelper.Configuration.MemberTypes.Fields
            csv.WriteRecords(CSVSalesList)
            sw.Flush()
            sw.Close()

            ActualExports = CSVDataTable.Select("[Export] = 1 AND [Accepted Quantity] > 0").Count
            For Each PODRow As DataRow In CSVDataTable.Select("[Export] = 1")
                PODRow.Item("Exported") = 1
                Dim Header As New DalviTra.Despatch_POD()
                Header.ID = PODRow.Item("ID")
                Header.LastModifiedBy = CurrentUser.ID
                Header.Despatch_POD_Export_Update()
            Next

        Catch ex As Exception
            Throw New Exception(String.Format("{0} | {1}", ex.Message, "ExportPOD_To_Sage"), ex)
        End Try
    End Sub

    ''' <summary>
    ''' Nothing or a non-positive length gives an empty string. A source no longer than MaxLength
    ''' comes back whole; otherwise only the first MaxLength characters are kept. With 9, a
    ''' 12-character code becomes its first 9.
    ''' </summary>
    Private Function TrimString(ByVal source As String, ByVal MaxLength As Integer) As String
        If source Is Nothing Then Return String.Empty
        If MaxLength <= 0 Then Return String.Empty
        If source.Length <= MaxLength Then
            Return source
        Else
            Return source.Substring(0, MaxLength)
        End If
    End Function


    ''' <summary>
    ''' Builds the zero-quantity, zero-price Sage line placed before each delivery note's products.
    ''' It uses the same account, invoice reference and date rules as the product lines, so it lands
    ''' on the same invoice. It carries the delivery date, customer reference and delivery note in
    ''' its comment and description fields.
    ''' </summary>
    Private Function AddMessageLine(ByVal row As DataRow, ByVal LineNo As Integer) As Sage_CSV_Sales_Invoices_Details
        Dim line As New Sage_CSV_Sales_Invoices_Details
        Try
            Dim InvDate As Date = dtpToRequiredDate.Value.Date

            line.Qty_Order = 0
            line.Unit_Price = 0
            line.Item_Number = LineNo
            line.Account_Ref = CStr(row.Item("External Account Code"))
            line.Invoice_Type = My.Resources.Strings.CSV_Invoice_Type
            line.Invoice_Ref = SageInvoiceRef.ToString

            If optDaily.Checked = True Then
                line.Invoice_Date = row.Item("Required Date")
                line.Invoice_Date = line.Invoice_Date.Date
            ElseIf optWeekly.Checked = True Then
                line.Invoice_Date = InvDate
            Else
                line.Invoice_Date = InvDate
            End If

            line.Delivery_Date = row.Item("Required Date")
            line.Delivery_Date = line.Delivery_Date.Date

            line.Cust_Order_Number = CStr(row.Item("Customer Ref"))
            line.Stock_Code = My.Resources.Strings.Sage_Message_Stock_Code
            line.Comment_1 = String.Format(My.Resources.Strings.Sage_Message_Comment_1, Format(line.Delivery_Date, "dd/MM/yyyy"))
            line.Comment_2 = String.Format(My.Resources.Strings.Sage_Message_Comment_2, CStr(row.Item("Customer Ref")))
            line.Description = String.Format(My.Resources.Strings.Sage_Message_Description, CStr(row.Item("Delivery Note")))

        Catch ex As Exception
            Throw New Exception(String.Format("{0} | {1}", ex.Message, "AddMessageLine"), ex)
        End Try
        Return line
    End Function
    Private Sub chkShowExported_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkShowExported.CheckedChanged
        Try
            ' The Exported view is read-only, so exporting and tick-all are turned off; the same
            ' event also triggers a refresh through WireUpEvents.
            If chkShowExported.Checked = True Then
                Exported = True
                cmdExportPOD.Enabled = False
                chkCheckAll.Enabled = False
            Else
                Exported = False
                cmdExportPOD.Enabled = True
                chkCheckAll.Enabled = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, String.Format("{0}.{1}", "External.frmExportPOD_Load", "chkShowExported_CheckedChanged"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdSearch_Click(sender As Object, e As EventArgs) Handles cmdSearch.Click
        Dim ErrorText As New StringBuilder
        Try
            Cursor = Cursors.WaitCursor


            If Not dgPOD.DataSource Is Nothing Then
                Dim dv As DataView = dgPOD.DataSource
                ' The helper's filter string is applied to the bound view, so matching hides rows
                ' without removing them from the table.
                dv.RowFilter = DalviTra.WELTERA_Functions.Search(dv, txtSearch.Text)
            End If
            txtSearch.Focus()
        Catch ex As Exception
            MessageBox.Show(ex.Message, String.Format("{0}.{1}", "External.frmExportPOD_Load", "cmdSearch_Click"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        Finally
            Cursor = Cursors.Arrow
        End Try
    End Sub

    Protected Sub CheckInvoicingFrequency()
        Try

            ' Daily locks the To date to the From date.
            If CustomerSalesFrequency = My.Resources.Strings.Customer_Invoice_Frequency_Daily Then
                dtpToRequiredDate.Enabled = False
                dtpToRequiredDate.Value = dtpFromRequiredDate.Value
            End If

            ' Monthly moves the From date back to the 1st, with a warning, and locks the To date
            ' to the month's last day. For example, a From date of the 15th in a 30-day month
            ' gives the 1st to the 30th.
            If CustomerSalesFrequency = My.Resources.Strings.Customer_Invoice_Frequency_Monthly Then
                Dim newDate As Date = dtpFromRequiredDate.Value
                If dtpFromRequiredDate.Value.Day <> 1 Then
                    MessageBox.Show(My.Resources.Strings.Customer_Invoice_Frequency_Monthly_Reset_Body, My.Resources.Strings.Customer_Invoice_Frequency_Monthly_Reset_Caption, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    newDate = New Date(dtpFromRequiredDate.Value.Year, dtpFromRequiredDate.Value.Month, 1)
                    dtpFromRequiredDate.Value = newDate
                End If
                Dim endOfMonth As Date = newDate.AddMonths(1).AddDays(-1)
                dtpToRequiredDate.Value = endOfMonth
                dtpToRequiredDate.Enabled = False
            End If

            ' Weekly moves the From date back to the configured first day, or to the 1st of the
            ' month if that comes first. EndOfWeek then sets the To date.
            If CustomerSalesFrequency = My.Resources.Strings.Customer_Invoice_Frequency_Weekly Then
                dtpFromRequiredDate.Value = StartOfWeek(dtpFromRequiredDate.Value, StartOfInvoiceWeek)
                Dim EndDate As DateTime = dtpFromRequiredDate.Value.AddDays(6)
                dtpToRequiredDate.Value = EndOfWeek(dtpFromRequiredDate.Value, EndDate, StartOfInvoiceWeek)
                dtpToRequiredDate.Enabled = False
            End If

        Catch ex As Exception
            Throw New Exception(String.Format("{0} | {1}", ex.Message, "CheckInvoicingFrequency"), ex)
        End Try
    End Sub

    ''' <summary>
    ''' Steps back one day at a time, by recursion, until the weekday name matches the setting
    ''' case-insensitively or the 1st is reached. With "Monday", a Thursday the 10th gives Monday
    ''' the 7th, while Thursday the 3rd in a month starting on a Tuesday gives the 1st.
    ''' </summary>
    Protected Function StartOfWeek(ByVal StartDate As DateTime, ByVal DayOfWeek As String) As DateTime
        Dim ReturnDate As DateTime = StartDate
        Try
            If DayOfWeek IsNot Nothing Then
                If ReturnDate.DayOfWeek.ToString.ToLower <> DayOfWeek.ToLower AndAlso ReturnDate.Day <> 1 Then
                    ReturnDate = StartOfWeek(ReturnDate.AddDays(-1), DayOfWeek)
                End If
                Return ReturnDate
            End If
        Catch ex As Exception
            Throw New Exception(String.Format("{0} | {1}", ex.Message, "StartOfWeek"), ex)
        End Try
    End Function

    ''' <summary>
    ''' Starts from StartDate plus six days. It first steps back to the month's last day when that
    ''' date falls in the next month; for example, a start on the 28th of a 30-day month ends on the
    ''' 30th.
    ''' </summary>
    Protected Function EndOfWeek(ByVal StartDate As DateTime, ByVal EndDate As DateTime, ByVal DesiredDayEndDay As String) As Date
        Dim ReturnDate As DateTime = EndDate
        Try
            If StartDate.Month <> EndDate.Month Then
                'We have gone past the end of the month.
                ReturnDate = EndOfWeek(StartDate, EndDate.AddDays(-1), DesiredDayEndDay)
            End If

            ' A week starting on the 1st that is not the configured first day ends the day before
            ' that weekday next occurs. With Monday and the 1st on a Wednesday, the 7th steps back
            ' to Monday the 6th and then to Sunday the 5th.
            If StartDate.Day = 1 And StartDate.DayOfWeek.ToString.ToLower <> DesiredDayEndDay.ToLower Then
                If ReturnDate.DayOfWeek.ToString.ToLower <> DesiredDayEndDay.ToLower Then
                    ReturnDate = EndOfWeek(StartDate, ReturnDate.AddDays(-1), DesiredDayEndDay)
                End If

                'Whether we have to go back to DesiredDayEndDay.  If we err baack to Desired Date then move back 1 Day
                If ReturnDate.DayOfWeek.ToString.ToLower = DesiredDayEndDay.ToLower Then ReturnDate = ReturnDate.AddDays(-1)
            End If
            Return ReturnDate

        Catch ex As Exception
            Throw New Exception(String.Format("{0} | {1}", ex.Message, "EndOfWeek"), ex)
        End Try
    End Function


    ''' <summary>
    ''' Disposing closes the form; FormClosed then calls Dispose again.
    ''' </summary>
    Private Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
        Try
            Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message, String.Format("{0}.{1}", "External.frmExportPOD_Load", "cmdCancel_Click"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub optWeekly_CheckedChanged(sender As Object, e As EventArgs) Handles optWeekly.CheckedChanged
        Try
            ' Reads the week's first day again if it has not been set, for example when the form
            ' was shown without the ShowDialog or Show overloads that set it.
            If StartOfInvoiceWeek Is Nothing Then
                StartOfInvoiceWeek = DalviTra.Settings.Setting("Invoicing_FirstDayOfWeek", False)
            End If
            CustomerSalesFrequency = "Weekly"

            ' CheckedChanged also fires on the button being cleared, so only the newly selected
            ' option reloads the customers.
            If optWeekly.Checked Then LoadCustomers()
        Catch ex As Exception
            MessageBox.Show(ex.Message, String.Format("{0}.{1}", "External.frmExportPOD_Load", "optWeekly_CheckedChanged"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub optDaily_CheckedChanged(sender As Object, e As EventArgs) Handles optDaily.CheckedChanged
        Try

            CustomerSalesFrequency = "Daily"

            If optDaily.Checked Then LoadCustomers()
        Catch ex As Exception
            MessageBox.Show(ex.Message, String.Format("{0}.{1}", "External.frmExportPOD_Load", "optDaily_CheckedChanged"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub optMonthly_CheckedChanged(sender As Object, e As EventArgs) Handles optMonthly.CheckedChanged
        Try

            CustomerSalesFrequency = "Monthly"

            If optMonthly.Checked Then LoadCustomers()
        Catch ex As Exception
            MessageBox.Show(ex.Message, String.Format("{0}.{1}", "External.frmExportPOD_Load", "optMonthly_CheckedChanged"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub
#End Region
End Class
