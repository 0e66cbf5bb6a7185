' Lists despatched pallets by depot for a chosen customer, depot and date range, with text search,
' a pallet total and printing or PDF export through Crystal Reports. Each filter control raises
' LoadData_Control_Trigger, which detaches the filter handlers, refills the dependent combos,
' reloads the grid's DataView and then reattaches the handlers. LoadData formats the grid and
' totals the pallets, search narrows the same view through its RowFilter, and print passes the
' current selections as report parameters. Load only attaches handlers, so nothing is queried
' until a filter control raises one of those events. CurrentUser is set by the Show and ShowDialog
' overloads and is used only when logging errors.
Imports System.IO
Imports System.Environment
Imports vb = Microsoft.VisualBasic
Imports System.Data
Imports System.Data.SqlClient

Imports Reports
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Imports Interfaces
Imports DalviTra
Imports WELTERA = DalviTra.WELTERA_Functions
Imports Common_Tasks
Imports DalviTra.Reporting

Public Class frmDespatch_Depot

    Property CurrentUser As DalviTra.User
    ''' <summary>
    ''' View over the table from the most recent load; the grid binds to it, search sets its
    ''' RowFilter and CalcTotalPallets sums with that same filter.
    ''' </summary>
    Protected dvDespatch_Lines As DataView

    ''' <summary>
    ''' Setting CurrentUser before the form opens means errors raised during Load are already logged
    ''' against that user.
    ''' </summary>
    Public Overloads Function ShowDialog(User As DalviTra.User) As DialogResult
        CurrentUser = User
        Return ShowDialog()
    End Function

    Public Overloads Sub Show(User As DalviTra.User)
        CurrentUser = User
        Show()
    End Sub

    Private Sub frmDespatch_Depot_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        Try

            lblQuantity.Text = String.Empty
            AddAllHandlers()

            ' Attached once here, outside AddAllHandlers, so reloads do not detach or duplicate
            ' it.
            AddHandler dgDespatchLines.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp

        Catch ex As Exception
            ErrorMessageBox.Show(ex, "Reporting.frmDespatch_Depot", My.Resources.Strings.ErrorTitle)
            Log.Exception(CurrentUser, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Must name exactly the same events as RemoveAllHandlers, or reloads would leave handlers
    ''' attached twice or not at all.
    ''' </summary>
    Protected Sub AddAllHandlers()

        Try

            AddHandler cboCustomer.SelectedValueChanged, AddressOf LoadData_Control_Trigger
            AddHandler dtpDateFrom.ValueChanged, AddressOf LoadData_Control_Trigger
            AddHandler dtpDateTo.ValueChanged, AddressOf LoadData_Control_Trigger
            AddHandler cboDepot.SelectedIndexChanged, AddressOf LoadData_Control_Trigger

        Catch ex As Exception
            ErrorMessageBox.Show(ex, "Reporting.frmDespatch_Depot.AddAllHandlers", My.Resources.Strings.ErrorTitle)
            Log.Exception(CurrentUser, ex)
        End Try

    End Sub

    Protected Sub RemoveAllHandlers()

        Try

            RemoveHandler cboCustomer.SelectedValueChanged, AddressOf LoadData_Control_Trigger
            RemoveHandler dtpDateFrom.ValueChanged, AddressOf LoadData_Control_Trigger
            RemoveHandler dtpDateTo.ValueChanged, AddressOf LoadData_Control_Trigger
            RemoveHandler cboDepot.SelectedIndexChanged, AddressOf LoadData_Control_Trigger

        Catch ex As Exception
            ErrorMessageBox.Show(ex, "Reporting.frmDespatch_Depot.RemoveAllHandlers", My.Resources.Strings.ErrorTitle)
            Log.Exception(CurrentUser, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Which combos are refilled depends on the sender: a date change refills customers and depots,
    ''' a customer change refills depots only, and a depot change refills neither. Handlers are
    ''' detached first so that rebinding a combo's DataSource cannot fire this method again.
    ''' </summary>
    Protected Sub LoadData_Control_Trigger(sender As Object, e As EventArgs)

        Try

            RemoveAllHandlers()

            ' True only for the two date pickers.
            If Not (sender Is cboCustomer Or sender Is cboDepot) Then
                LoadCustomer_Combo(sender, e)
            End If

            If sender IsNot cboDepot Then
                FillDepotCombo(sender, e)
            End If

            LoadData()
            AddAllHandlers()

        Catch ex As Exception
            ErrorMessageBox.Show(ex, "Reporting.frmDespatch_Depot.LoadData_Control_Trigger", My.Resources.Strings.ErrorTitle)
            Log.Exception(CurrentUser, ex)
            ' The Try can fail before handlers are reattached, so the catch must reattach them or
            ' the filters would stop responding.
            AddAllHandlers()
        End Try

    End Sub

    Protected Sub LoadCustomer_Combo(sender As Object, e As EventArgs)

        Try

            ' The end date is stretched to the last second of its day, so a picker showing 14:30
            ' still includes despatches up to 23:59:59 that day.
            Dim dt As DataTable = DalviTra.Reporting.Customer_Despatch_List(dtpDateFrom.Value.Date, dtpDateTo.Value.Date.AddDays(1).AddSeconds(-1), True, Nothing)
            Dim newRow As DataRow = dt.NewRow()

            ' An "ALL" row with Guid.Empty goes first; printing treats Guid.Empty as no customer
            ' filter.
            newRow("ID") = Guid.Empty
            newRow("Name") = "ALL"
            dt.Rows.InsertAt(newRow, 0)

            cboCustomer.ValueMember = "ID"
            cboCustomer.DataSource = dt
            cboCustomer.DisplayColumns = "Name"

        Catch ex As Exception
            ' Rethrown with the method name added, so the trigger's catch reports it and
            ' reattaches handlers.
            Throw New Exception(String.Format("{0} | {1}", ex.Message, "LoadCustomer_Combo(sender As Object, e As EventArgs)"), ex)
        End Try

    End Sub

    Private Sub FillDepotCombo(sender As Object, e As EventArgs)

        Try

            ' The depot list depends on whichever customer is now selected, including the "ALL"
            ' row.
            Dim customerID As Guid = cboCustomer.SelectedValue
            Dim dt As DataTable = DalviTra.Customer_Depot.List(customerID, True)
            Dim newRow As DataRow = dt.NewRow()

            newRow("ID") = Guid.Empty
            newRow("Name") = "ALL"

            dt.Rows.InsertAt(newRow, 0)

            cboDepot.ValueMember = "ID"
            cboDepot.DataSource = dt
            cboDepot.DisplayMember = "Name"

        Catch ex As Exception
            ' Errors here are shown and logged but not rethrown, so the trigger still goes on to
            ' LoadData.
            ErrorMessageBox.Show(ex, "Reporting.frmDespatch_Depot.cboCustomer_SelectedIndexChanged", My.Resources.Strings.ErrorTitle)
            Log.Exception(CurrentUser, ex)
        End Try

    End Sub

    Private Sub LoadData()

        Try

            If dvDespatch_Lines IsNot Nothing _
            AndAlso dvDespatch_Lines.Table.Rows.Count > 0 Then
                dvDespatch_Lines.Table.Rows.Clear()
            End If

            ' The pickers' full values, time of day included, are passed here. The new view starts
            ' with no RowFilter, so any earlier search is dropped.
            dvDespatch_Lines = New DataView(DalviTra.Reporting.Despatch_Depot_Pallet_List(dtpDateFrom.Value, dtpDateTo.Value, CType(cboCustomer.SelectedValue, Guid), CType(cboDepot.SelectedValue, Guid)))


            ' An empty column that AddFormatColumns sets to Fill, so it takes up spare grid width.
            dvDespatch_Lines.Table.Columns.Add("Spacer")
            dgDespatchLines.DataSource = dvDespatch_Lines

            AddFormatColumns()
            CalcTotalPallets()

        Catch ex As Exception
            ErrorMessageBox.Show(ex, "Reporting.frmDespatch_Depot.LoadData", My.Resources.Strings.ErrorTitle)
            Log.Exception(CurrentUser, ex)
        End Try

    End Sub

    Private Sub CalcTotalPallets()

        Try

            ' SUM over no rows gives DBNull, which CInt cannot convert, so an empty view is
            ' handled separately.
            If dvDespatch_Lines.Count = 0 Then
                lblQuantity.Text = String.Empty
            Else
                Dim totalQty As Integer = 0

                ' Passing the view's RowFilter makes the sum match the visible rows; visible rows
                ' of 4, 6 and 2 pallets give 12.
                totalQty = CInt(dvDespatch_Lines.Table.Compute("SUM([Pallet Count])", dvDespatch_Lines.RowFilter))
                lblQuantity.Text = totalQty.ToString
            End If

        Catch ex As Exception
            ErrorMessageBox.Show(ex, "Reporting.frmDespatch_Depot.CalcTotalPallets", My.Resources.Strings.ErrorTitle)
            Log.Exception(CurrentUser, ex)
        End Try

    End Sub

    Private Sub cmdSearch_Click(sender As System.Object, e As System.EventArgs) Handles cmdSearch.Click

        Try
            Cursor = Cursors.WaitCursor

            If dgDespatchLines.DataSource IsNot Nothing Then
                Dim dv As DataView = dgDespatchLines.DataSource
                ' WELTERA.Search builds a filter expression from the typed text, which then
                ' narrows the grid's view.
                dv.RowFilter = WELTERA.Search(dv, txtSearch.Text)
            End If

            txtSearch.Focus()

        Catch ex As Exception
            ErrorMessageBox.Show(ex, "Reporting.frmDespatch_Depot.cmdSearch_Click", My.Resources.Strings.ErrorTitle)
            Log.Exception(CurrentUser, ex)
        Finally
            Cursor = Cursors.Arrow
        End Try

    End Sub

    Public Sub AddFormatColumns()

        Try

            ' The Spacer column is formatted only when the grid has rows.
            If dgDespatchLines.Rows.Count > 0 Then
                dgDespatchLines.Columns("Spacer").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                dgDespatchLines.Columns("Spacer").HeaderText = String.Empty
            End If

            For Each col As DataGridViewColumn In dgDespatchLines.Columns

                ' Guid columns hold IDs, so they are hidden from the user.
                If col.ValueType Is GetType(System.Guid) Then
                    col.Visible = False
                End If

            Next

            ' LoadData calls CalcTotalPallets after this, so the label is cleared and then
            ' refilled with the new total.
            lblQuantity.Text = String.Empty

        Catch ex As Exception
            ErrorMessageBox.Show(ex, "Reporting.frmDespatch_Depot.AddFormatColumns", My.Resources.Strings.ErrorTitle)
            Log.Exception(CurrentUser, ex)
        End Try

    End Sub

    Private Sub cmdPrint_Click(sender As Object, e As EventArgs) Handles cmdPrint.Click

        Dim rptDoc As ReportDocument = Nothing
        Try

            Cursor = Cursors.WaitCursor
            Dim rptName As String = "Despatch_Depot_Pallets.rpt"
            Dim filepath As String = Path.Combine(My.Application.Info.DirectoryPath, "Reports", rptName)

            If File.Exists(filepath) Then

                rptDoc = New ReportDocument()
                rptDoc.Load(filepath)

                ' The returned document is the one with the connection applied, so it replaces
                ' rptDoc.
                rptDoc = Connections.CrystalConnectionString(rptDoc)

                rptDoc.SetParameterValue("@CustomerName", cboCustomer.Text)
                rptDoc.SetParameterValue("@DepotName", cboDepot.Text)
                rptDoc.SetParameterValue("@DateFrom", dtpDateFrom.Value.Date)
                ' The report's upper bound is midnight after the chosen day, while the customer
                ' list stops at 23:59:59.
                rptDoc.SetParameterValue("@DateTo", dtpDateTo.Value.Date.AddDays(1))

                DalviTra.Settings_Reports.AddToReport(rptDoc, "ALL", "Footer Information", "FooterInformation")

                ' The "ALL" row maps to DBNull; any other ID is wrapped in braces, giving "{" +
                ' guid + "}".
                If Not cboCustomer.SelectedValue.ToString() = Guid.Empty.ToString() Then
                    rptDoc.SetParameterValue("@Customer", String.Format("{0}{1}{2}", "{", cboCustomer.SelectedValue.ToString(), "}"))
                Else
                    rptDoc.SetParameterValue("@Customer", DBNull.Value)
                End If

                If Not cboDepot.SelectedValue.ToString() = Guid.Empty.ToString() Then
                    rptDoc.SetParameterValue("@Depot", String.Format("{0}{1}{2}", "{", cboDepot.SelectedValue.ToString(), "}"))
                Else
                    rptDoc.SetParameterValue("@Depot", DBNull.Value)
                End If

                DalviTra.Settings_Reports.AddToReport(rptDoc, "ALL", "Company Logo", "imgLogo")

                If chkAutoPrint.Checked Then
                    ' One copy, collated; start and end page 0 prints every page.
                    rptDoc.PrintToPrinter(1, True, 0, 0)
                Else
                    Using dialogS As New SaveFileDialog()
                    ' A timestamp in the name keeps repeated exports from having the same default
                    ' name.
                    dialogS.FileName = $"{ "Despatch Depot Pallet Report" } { Format(Now, "yyyy-MM-dd HH-mm-ss") }.pdf"
                    dialogS.Filter = "*.pdf|*.pdf"

                    If dialogS.ShowDialog() = DialogResult.OK Then
                        rptDoc.ExportToDisk(ExportFormatType.PortableDocFormat, dialogS.FileName)
                    End If
                    End Using

                End If

            Else
                MessageBox.Show($"The report template cannot be found: {Environment.NewLine}{ filepath }", "404 File not found", MessageBoxButtons.OK, MessageBoxIcon.Hand)
            End If

        Catch ds As DataSourceException
            MessageBox.Show($"{ ds.Message }{ Environment.NewLine }({ "Reporting.frmDespatch_Depot.cmdPrint_Click" })")
            DalviTra.Log.Exception(CurrentUser, ds)
        Catch ex As Exception
            MessageBox.Show($"{ ex.Message }{ Environment.NewLine }({ "Reporting.frmDespatch_Depot.cmdPrint_Click" })")
            DalviTra.Log.Exception(CurrentUser, ex)
        Finally
            Cursor = Cursors.Arrow
            ' Runs on every path, so the loaded report is closed and disposed even when printing
            ' or export fails.
            If rptDoc IsNot Nothing Then
                rptDoc.Close()
                rptDoc.Dispose()
            End If
        End Try

    End Sub

End Class
