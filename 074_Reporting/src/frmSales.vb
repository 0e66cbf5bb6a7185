' Shows sales rows for a chosen date range, product group and customer in a grid, with totals, a
' text search and two Crystal report outputs. The form must be opened through its Show or
' ShowDialog overloads so the shared CurrentUser is set before Load checks the user's roles. Load
' binds both combos, puts an ALL row at the top of each, then calls LoadData. After that, any
' change of date or combo selection reloads the grid. LoadData, the search button and UpdateTotals
' all work on the same DataView, so the totals follow whatever filter the grid shows, and the two
' report buttons read the same filter controls as report parameters.
Imports System.IO

Imports CrystalDecisions
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Imports DalviTra
Imports DalviTra.Template

Imports Common_Tasks

Public Class frmSales

#Region "Properties - Authority"

    ''' <summary>
    ''' Shared, so the user set by the last Show or ShowDialog call is seen by every instance and
    ''' stays set after the form closes.
    ''' </summary>
    Public Shared Shadows Property CurrentUser As DalviTra.User

    ''' <summary>
    ''' Shadows the base ShowDialog so the caller must hand in a user; it is stored before the base
    ''' call because Load runs inside that call and checks CurrentUser.
    ''' </summary>
    Public Shadows Function ShowDialog(User As DalviTra.User) As System.Windows.Forms.DialogResult
        CurrentUser = User
        Return MyBase.ShowDialog()
    End Function

    ''' <summary>
    ''' Same as ShowDialog above, but for a modeless form.
    ''' </summary>
    Public Shadows Sub Show(User As DalviTra.User)
        CurrentUser = User
        MyBase.Show()
    End Sub

#End Region

#Region "Properties - Application"

    Protected Reporting As DalviTra.Reporting
    ''' <summary>
    ''' The view bound to dgSales, replaced on each LoadData; its RowFilter is both the search
    ''' filter and the filter the totals are computed with.
    ''' </summary>
    Protected dvSales As DataView

    ''' <summary>
    ''' Stays False until both combos are bound and their ALL rows inserted, so LoadData ignores
    ''' selection-change events raised during that setup.
    ''' </summary>
    Protected booIsFormLoad As Boolean = False

#End Region

#Region "Properties - Methods"

    Private Sub frmSales_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Disposes the form once it has closed, so a form opened with ShowDialog is not left for
        ' the caller to release.
        MyBase.Dispose()
    End Sub

    Private Sub frmSales_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try

            If System.Diagnostics.Debugger.IsAttached Then
                Dim enc As New Encryption(New Guid("00000000-0000-0000-0000-000000000000"))
            End If

            ' With no user set, the form closes before any data is read.
            If CurrentUser Is Nothing Then
                MessageBox.Show(Template.TemplateValue("Application_Invalid_StartUp"), "Invalid start up", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Me.Close()
                Exit Sub
            ElseIf Not CurrentUser.IsInRole("Admin") And Not CurrentUser.IsInRole("Sales") Then
                MessageBox.Show(Template.TemplateValue("Application_Access_Denied"), "Access Denied", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Me.Close()
                Exit Sub
            End If

            cboProductGroup.DataSource = Product_Group.ProductGroups(True, False, Nothing, True)
            ' The ALL row is inserted at index 0 so it is the first item, with Guid.Empty as its
            ' ID; the report buttons compare the selected ID with Guid.Empty to recognise it, and
            ' LoadData passes it to the sales query like any other ID.
            Dim rowNewGroupAll As DataRow = TryCast(cboProductGroup.DataSource, DataTable).NewRow()
            rowNewGroupAll("ID") = Guid.Empty
            rowNewGroupAll("Name") = "ALL"
            TryCast(cboProductGroup.DataSource, DataTable).Rows.InsertAt(rowNewGroupAll, 0)

            cboProductGroup.DisplayColumns = "Name"
            cboProductGroup.ValueMember = "ID"

            cboCustomer.DataSource = Customer.List(True, Nothing)
            Dim rowNewCustomerAll As DataRow = TryCast(cboCustomer.DataSource, DataTable).NewRow()
            rowNewCustomerAll("ID") = Guid.Empty
            ' Column lookup on a DataRow falls back to a case-insensitive match, so NAME here
            ' reaches a Name column.
            rowNewCustomerAll("NAME") = "ALL"
            TryCast(cboCustomer.DataSource, DataTable).Rows.InsertAt(rowNewCustomerAll, 0)

            cboCustomer.DisplayColumns = "Name"
            cboCustomer.ValueMember = "ID"

            ' Set only now so that the first LoadData below runs with both ALL rows in place.
            booIsFormLoad = True

            LoadData()

            AddHandler dgSales.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp

        Catch ex As Exception
            ' Any failure during start-up, including one rethrown by LoadData, is shown with this
            ' method's name and logged against the current user.
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbCrLf, "Reporting.frmSales.frmSales_Load"))
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Protected Sub LoadData()
        Try

            ' Does nothing until Load has finished binding the combos.
            If booIsFormLoad Then

                ' Each combo's selected value is turned back into a Guid through its string form,
                ' so a Nothing selection throws here and is rethrown below. The new view starts
                ' with no RowFilter, so any search applied earlier is dropped on reload.
                dvSales = New DataView(DalviTra.Reporting.Sales(dtpDateFrom.Value, dtpDateTo.Value, New Guid(cboProductGroup.SelectedValue.ToString), New Guid(cboCustomer.SelectedValue.ToString)))
                ' An empty extra column that AddFormatColumns stretches to take up the grid's
                ' spare width.
                dvSales.Table.Columns.Add("Spacer")
                dgSales.DataSource = dvSales
                dgSales.Visible = True

                ' Column formatting must follow the binding, because the grid's columns are only
                ' created from the new data source.
                AddFormatColumns()

                Call UpdateTotals()

            End If

        Catch ex As Exception
            ' Rethrows with this method's name appended, leaving callers to show and log it.
            Throw New Exception(String.Format("{0}{1}{2}", ex.Message, vbCr, "Reporting.frmSales.LoadData"))
        End Try

    End Sub

    ''' <summary>
    ''' One handler serves both date pickers and both combos, so any filter change re-queries the
    ''' sales rows and rebuilds the grid and totals.
    ''' </summary>
    Private Sub dtpDateFrom_ValueChanged(sender As Object, e As EventArgs) Handles dtpDateFrom.ValueChanged, dtpDateTo.ValueChanged, cboProductGroup.SelectedValueChanged, cboCustomer.SelectedValueChanged
        Try
            Call LoadData()

        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbCrLf, "Reporting.frmPurchases.dtpDateFrom_ValueChanged"))
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdSearch_Click(sender As Object, e As EventArgs) Handles cmdSearch.Click
        Dim strSQLSearch As New System.Text.StringBuilder

        Try

            Me.Cursor = Cursors.WaitCursor

            If Not dgSales.DataSource Is Nothing Then
                With DirectCast(dgSales.DataSource, DataView)
                    ' The filter expression is built from the search text and applied to the bound
                    ' view in place, so the grid and UpdateTotals see the same rows.
                    .RowFilter = WELTERA_Functions.Search(DirectCast(dgSales.DataSource, DataView), txtSearch.Text)
                End With
            End If

            ' Recomputed so the totals cover only the rows left by the new filter.
            Call UpdateTotals()

            txtSearch.Focus()

        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbCrLf, "Reporting.frmPurchases.cmdSearch_Click"))
            Log.Exception(CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub

    Sub AddFormatColumns()
        Try

            ' The spacer column is only stretched when rows came back.
            If dgSales.Rows.Count > 0 Then
                dgSales.Columns.Item("Spacer").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                dgSales.Columns.Item("Spacer").HeaderText = String.Empty
            End If

            ' This for ... loop cycles through the returned columns and hides columns with a Data Type of Guid as these
            '   need to be left in the table for future reference, the reference id's are not sensible to be printed or used in the
            '   application front end.
            For Each col As DataGridViewColumn In dgSales.Columns
                If col.ValueType Is GetType(System.Guid) Then
                    col.Visible = False
                End If
            Next

            ' DateTime, Int32 and Decimal columns are right-aligned in both cells and headers;
            ' columns of any other type keep the default alignment.
            For Each col As DataGridViewColumn In dgSales.Columns

                If col.ValueType Is GetType(System.DateTime) Then
                    col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    col.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight

                ElseIf col.ValueType Is GetType(System.Int32) Then
                    col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    col.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight

                ElseIf col.ValueType Is GetType(System.Decimal) Then
                    col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    col.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight

                End If

            Next

        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbCrLf, "Reporting.frmPurchases.AddFormatColumns"))
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdPrint_Click(sender As Object, e As EventArgs) Handles cmdPrint.Click
        ' Declared outside the Try so that Finally can close and dispose the report whatever
        ' happens.
        Dim report As ReportDocument = Nothing
        Try

            Me.Cursor = Cursors.WaitCursor

            Dim strReportTemplate As String = "rptSales.rpt"
            ' The template is looked up in a Reports folder under the application folder; if it is
            ' missing, the user gets a message and nothing else runs.
            Dim strFilepath As String = My.Application.Info.DirectoryPath & "\Reports\" & strReportTemplate

            If File.Exists(strFilepath) Then

                report = New ReportDocument
                report.Load(strFilepath)
                ' The helper returns the report object to use from here on, so its result replaces
                ' the one just loaded.
                report = Reports.Connections.CrystalConnectionString(report)

                ' The display names come from the combo text, so the report shows ALL when the ALL
                ' rows are selected.
                report.SetParameterValue("ProductGroupName", cboProductGroup.Text)
                report.SetParameterValue("CustomerName", cboCustomer.Text)

                report.SetParameterValue("@FromDate", dtpDateFrom.Value.Date)
                ' From is cut back to midnight and To is pushed to the last second of its day, so
                ' a To value of 14:30 becomes 23:59:59 on the same day and that whole day is
                ' included.
                report.SetParameterValue("@ToDate", dtpDateTo.Value.Date.AddDays(1).AddSeconds(-1))

                Call DalviTra.Settings_Reports.AddToReport(report, "ALL", "Footer Information", "FooterInformation")

                ' A real selection is passed as the Guid string wrapped in braces, while the ALL
                ' row is passed as DBNull instead.
                If cboProductGroup.SelectedValue.ToString <> Guid.Empty.ToString Then
                    report.SetParameterValue("@ProductGroup", String.Format("{0}{1}{2}", "{", cboProductGroup.SelectedValue.ToString(), "}"))
                Else
                    report.SetParameterValue("@ProductGroup", DBNull.Value)
                End If

                If cboCustomer.SelectedValue.ToString <> Guid.Empty.ToString Then
                    report.SetParameterValue("@Customer", String.Format("{0}{1}{2}", "{", cboCustomer.SelectedValue.ToString(), "}"))
                Else
                    report.SetParameterValue("@Customer", DBNull.Value)
                End If

                Call DalviTra.Settings_Reports.AddToReport(report, "ALL", "Company Logo", "imgLogo")

                ' With auto print ticked, one collated copy goes straight to the printer with no
                ' dialog; otherwise the report is saved as a PDF.
                If chkAutoPrint.Checked Then

                    report.PrintToPrinter(1, True, 0, 0)

                Else
                    Using dlgExportPDF As New SaveFileDialog
                    ' The suggested name carries the current time with hyphens in place of colons,
                    ' which Windows does not allow in file names. Cancelling the dialog exports
                    ' nothing.
                    dlgExportPDF.FileName = String.Format("{0} {1}.pdf", "Sales Report", Format(Now, "yyyy-MM-dd HH-mm-ss"))
                    dlgExportPDF.Filter = "*.pdf|*.pdf"

                    If dlgExportPDF.ShowDialog = DialogResult.OK Then
                        report.ExportToDisk(ExportFormatType.PortableDocFormat, dlgExportPDF.FileName)
                    End If
                    End Using

                End If

            Else
                MessageBox.Show(String.Format("The report template cannot be found: {0}{1}", vbCr, strFilepath), "404 File not found", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

        Catch ex As CrystalDecisions.CrystalReports.Engine.DataSourceException
            ' Crystal data source errors get the same message and logging as any other error.
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbCrLf, "Reporting.frmSales.cmdPrint_Click"))
            Log.Exception(CurrentUser, ex)

        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbCrLf, "Reporting.frmSales.cmdPrint_Click"))
            Log.Exception(CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow
            ' The report is still Nothing when the template was missing, so only a report that was
            ' created gets closed and disposed.
            If report IsNot Nothing Then
                report.Close()
                report.Dispose()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Builds rptCustomerReturns.rpt with exactly the same parameters and output choice as
    ''' cmdPrint_Click; only the template and the suggested PDF name differ, so a parameter change
    ''' usually has to be made in both.
    ''' </summary>
    Private Sub cmdCustomerReturns_Click(sender As Object, e As EventArgs) Handles cmdCustomerReturns.Click
        Dim report As ReportDocument = Nothing
        Try

            Me.Cursor = Cursors.WaitCursor

            Dim strReportTemplate As String = "rptCustomerReturns.rpt"
            Dim strFilepath As String = My.Application.Info.DirectoryPath & "\Reports\" & strReportTemplate

            If File.Exists(strFilepath) Then

                report = New ReportDocument
                report.Load(strFilepath)
                report = Reports.Connections.CrystalConnectionString(report)

                report.SetParameterValue("ProductGroupName", cboProductGroup.Text)
                report.SetParameterValue("CustomerName", cboCustomer.Text)

                report.SetParameterValue("@FromDate", dtpDateFrom.Value.Date)
                report.SetParameterValue("@ToDate", dtpDateTo.Value.Date.AddDays(1).AddSeconds(-1))

                Call DalviTra.Settings_Reports.AddToReport(report, "ALL", "Footer Information", "FooterInformation")

                If cboProductGroup.SelectedValue.ToString <> Guid.Empty.ToString Then
                    report.SetParameterValue("@ProductGroup", String.Format("{0}{1}{2}", "{", cboProductGroup.SelectedValue.ToString(), "}"))
                Else
                    report.SetParameterValue("@ProductGroup", DBNull.Value)
                End If

                If cboCustomer.SelectedValue.ToString <> Guid.Empty.ToString Then
                    report.SetParameterValue("@Customer", String.Format("{0}{1}{2}", "{", cboCustomer.SelectedValue.ToString(), "}"))
                Else
                    report.SetParameterValue("@Customer", DBNull.Value)
                End If

                Call DalviTra.Settings_Reports.AddToReport(report, "ALL", "Company Logo", "imgLogo")

                If chkAutoPrint.Checked Then

                    report.PrintToPrinter(1, True, 0, 0)

                Else
                    Using dlgExportPDF As New SaveFileDialog
                    dlgExportPDF.FileName = String.Format("{0} {1}.pdf", "Customer Returns", Format(Now, "yyyy-MM-dd HH-mm-ss"))
                    dlgExportPDF.Filter = "*.pdf|*.pdf"

                    If dlgExportPDF.ShowDialog = DialogResult.OK Then
                        report.ExportToDisk(ExportFormatType.PortableDocFormat, dlgExportPDF.FileName)
                    End If
                    End Using

                End If

            Else
                MessageBox.Show(String.Format("The report template cannot be found: {0}{1}", vbCr, strFilepath), "404 File not found", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

        Catch ex As CrystalDecisions.CrystalReports.Engine.DataSourceException
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbCrLf, "Reporting.frmSales.cmdCustomerReturns_Click"))
            Log.Exception(CurrentUser, ex)

        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbCrLf, "Reporting.frmSales.cmdCustomerReturns_Click"))
            Log.Exception(CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow
            If report IsNot Nothing Then
                report.Close()
                report.Dispose()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Any error inside is swallowed, leaving the labels as they were.
    ''' </summary>
    Private Sub UpdateTotals()
        Try

            ' The view's Count honours its RowFilter. With no matching rows, the labels are
            ' cleared rather than computed, since SUM over no rows gives DBNull, which CDec cannot
            ' convert.
            If dvSales.Count = 0 Then
                lblTotalWeight.Text = String.Empty
                lblDespatched.Text = String.Empty
                lblOrderQty.Text = String.Empty
            Else

                ' Compute runs on the whole table but takes the view's RowFilter as its filter, so
                ' each sum covers exactly the rows the grid shows.
                Dim DespatchedWeight As Decimal = CDec(dvSales.Table.Compute("SUM([Despatched Weight])", dvSales.RowFilter))
                lblTotalWeight.Text = DespatchedWeight.ToString

                Dim OrderQty As Decimal = CDec(dvSales.Table.Compute("SUM([Order Qty])", dvSales.RowFilter))
                lblOrderQty.Text = OrderQty.ToString

                Dim Despatched As Decimal = CDec(dvSales.Table.Compute("SUM([Despatched])", dvSales.RowFilter))
                lblDespatched.Text = Despatched.ToString

            End If


        Catch ex As Exception

        End Try
    End Sub

#End Region


End Class
