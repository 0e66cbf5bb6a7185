' Shows a production yield report in a grid and prints or exports it through a Crystal Reports
' template. The caller must pass a user through Show or ShowDialog, because Load rejects a missing
' user or one outside the Admin and Production roles. Load fills the two filter combos, each with
' a leading "ALL" row keyed by Guid.Empty, then runs the first query itself. Every later filter
' change goes through LoadData, which rebuilds the DataView from DalviTra.Yield.YieldReport.
' Search filters that view in place, and Print sends the same filters to the report as parameters.
Imports Common_Tasks.DataGridView
Imports DalviTra
Imports DalviTra.Settings
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports Reports
Imports System.IO
Imports System.Text
Imports System
Imports System.Data.SqlClient
Imports DalviTra.Enumerations

Public Class frmProductionYield

#Region " Variables "
    Protected Production_Line As Production_Line

    ''' <summary>
    ''' Holds the rows currently bound to dgYield. Search sets its RowFilter, and LoadData replaces
    ''' it with a new unfiltered view on every reload.
    ''' </summary>
    Protected dvYield As DataView
    ''' <summary>
    ''' Stays False until Load has finished binding, so LoadData does nothing while the combo
    ''' bindings and radio buttons raise change events during setup.
    ''' </summary>
    Protected booIsFormLoad As Boolean = False
    ''' <summary>
    ''' Set to "Pallet" or "Summary" from optPallets just before each query. YieldReport returns a
    ''' different column set for each value.
    ''' </summary>
    Protected ReportType As String = ""

#End Region

#Region " Properties "

    ''' <summary>
    ''' Shared across every instance of the form, so the user passed in by the most recent Show or
    ''' ShowDialog call is the one checked and logged.
    ''' </summary>
    Public Shared Property CurrentUser As User

    Private Sub frmProductionYield_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' Stores the user before showing the form, because Load reads CurrentUser to check access.
    ''' </summary>
    Public Shadows Function ShowDialog(ByVal User As User) As DialogResult
        CurrentUser = User
        Return MyBase.ShowDialog()
    End Function

    Public Overloads Sub Show(ByVal User As User)
        CurrentUser = User
        MyBase.Show()
    End Sub

#End Region

    Private Sub frmProductionYield_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Cursor = Cursors.WaitCursor

            If System.Diagnostics.Debugger.IsAttached Then
                Dim oEncryption As New Encryption(New System.Guid("00000000-0000-0000-0000-000000000000"))
            End If
            ' A missing user or a failed role check closes the form before any data is loaded.
            ' Exit Sub still runs the Finally block, so the cursor is restored.
            If CurrentUser Is Nothing Then
                MessageBox.Show(Template.TemplateValue("Application_Invalid_StartUp"), "Invalid start up", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Me.Close()
                Exit Sub
            ElseIf Not (CurrentUser.IsInRole("Admin") Or CurrentUser.IsInRole("Production")) Then
                MessageBox.Show(Template.TemplateValue("Application_Access_Denied"), "Access Denied", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Me.Close()
                Exit Sub
            End If

            ' Each filter list gets an "ALL" row at index 0 with ID Guid.Empty. That row is
            ' selected by default, and Guid.Empty then means "no filter" both in YieldReport and
            ' in the report parameters built by Print.
            cboProductionLine.DataSource = DalviTra.Production_Line.List(True, Nothing)

            Dim oRow As DataRow = CType(cboProductionLine.DataSource, DataTable).NewRow
            oRow("ID") = System.Guid.Empty
            oRow("Name") = "ALL"
            CType(cboProductionLine.DataSource, DataTable).Rows.InsertAt(oRow, 0)
            cboProductionLine.DisplayColumns = "Name"
            cboProductionLine.ValueMember = "ID"

            cboProductGroup.DataSource = DalviTra.Product_Group.ProductGroups(True, False, Nothing, True)
            Dim oRows As DataRow = CType(cboProductGroup.DataSource, DataTable).NewRow
            oRows("ID") = System.Guid.Empty
            oRows("Name") = "ALL"
            CType(cboProductGroup.DataSource, DataTable).Rows.InsertAt(oRows, 0)
            cboProductGroup.DisplayColumns = "Name"
            cboProductGroup.ValueMember = "ID"

            If optPallets.Checked = True Then
                ReportType = "Pallet"
            Else
                ReportType = "Summary"
            End If

            ' SelectedValue is converted to text and parsed back into a Guid. An "ALL" selection
            ' therefore passes Guid.Empty to YieldReport.
            dvYield = New DataView(DalviTra.Yield.YieldReport(ReportType, dtpDateFrom.Value, dtpDateTo.Value, New Guid(cboProductionLine.SelectedValue.ToString), New Guid(cboProductGroup.SelectedValue.ToString)))

            dgYield.DataSource = dvYield

            ' Decimal, Integer and Date columns are right-aligned, and their header cells match so
            ' titles line up over the values.
            For Each oColumn As DataGridViewColumn In dgYield.Columns
                If oColumn.ValueType Is GetType(Decimal) Or oColumn.ValueType Is GetType(Integer) Or oColumn.ValueType Is GetType(Date) Then
                    oColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    oColumn.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight

                End If
            Next

            ' The two report types return different column names: Pallet has "Belbevik Produced" and
            ' Summary has "Belbevik Produced Qty". These names must match what YieldReport returns.
            If optPallets.Checked = True Then
                dgYield.Columns("Belbevik Produced").DefaultCellStyle.Format = "N2"

            End If

            If optPallets.Checked = False Then
                dgYield.Columns("Belbevik Produced Qty").DefaultCellStyle.Format = "N2"
            End If

            ' Set only after the first bind, so the change events raised above do not start a
            ' second query.
            booIsFormLoad = True

            ' Attaches the shared grid key handler once, here and not in LoadData, so reloads do
            ' not add it again.
            AddHandler dgYield.KeyUp, New KeyEventHandler(AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp)

        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbNewLine, "Reporting.frmProductionYield.frmProductionYield_Load"))
            Log.Exception(CurrentUser, ex)
        Finally
            Cursor = Cursors.Arrow
        End Try
    End Sub
    ''' <summary>
    ''' Reruns the yield query with the current date range, report type and filters, then rebinds
    ''' and reformats the grid. Errors are rethrown with this method's location added, and the
    ''' calling event handler shows and logs them.
    ''' </summary>
    Protected Sub LoadData()
        Try
            If booIsFormLoad = True Then
                ' Detaches the grid before the new view is bound, because the two report types
                ' bring different columns.
                dgYield.DataSource = Nothing

                If optPallets.Checked = True Then
                    ReportType = "Pallet"
                Else
                    ReportType = "Summary"
                End If

                dvYield = New DataView(DalviTra.Yield.YieldReport(ReportType, dtpDateFrom.Value, dtpDateTo.Value, New Guid(cboProductionLine.SelectedValue.ToString), New Guid(cboProductGroup.SelectedValue.ToString)))

                dgYield.DataSource = dvYield

                For Each oColumn As DataGridViewColumn In dgYield.Columns
                    If oColumn.ValueType Is GetType(Decimal) Or oColumn.ValueType Is GetType(Integer) Or oColumn.ValueType Is GetType(Date) Then
                        oColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        oColumn.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight

                    End If
                Next

                If optPallets.Checked = True Then
                    dgYield.Columns("Belbevik Produced").DefaultCellStyle.Format = "N2"
                End If

                If optPallets.Checked = False Then
                    dgYield.Columns("Belbevik Produced Qty").DefaultCellStyle.Format = "N2"
                End If

                ' Both report types must return "Finished Product" and "Raw Material" columns. If
                ' either is missing, Columns returns Nothing, and the resulting exception is
                ' wrapped and rethrown below.
                dgYield.Columns("Finished Product").Width = 190

                dgYield.Columns("Raw Material").Width = 190

            End If
        Catch ex As Exception
            Throw New Exception(String.Format("{0}{1}{2}", ex.Message, vbCr, "Reporting.frmProductionYield.LoadData"))
        End Try
    End Sub

    ''' <summary>
    ''' One handler serves both date pickers, both radio buttons and both combos, so any filter
    ''' change reloads the grid. Switching radio buttons raises CheckedChanged on both options, so
    ''' LoadData runs twice.
    ''' </summary>
    Private Sub dtpDateFrom_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpDateFrom.ValueChanged, dtpDateTo.ValueChanged, optSummary.CheckedChanged, optPallets.CheckedChanged, cboProductGroup.SelectedValueChanged, cboProductionLine.SelectedValueChanged
        Try
            Cursor = Cursors.WaitCursor
            LoadData()
        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbNewLine, "Reporting.frmProductionYield.dtpDateFrom_ValueChanged"))
            Log.Exception(CurrentUser, ex)
        Finally
            Cursor = Cursors.Arrow
        End Try
    End Sub

    Private Sub cmdSearch_Click(sender As System.Object, e As System.EventArgs) Handles cmdSearch.Click
        Dim strSearch As New System.Text.StringBuilder
        Try
            Cursor = Cursors.WaitCursor

            If dgYield.DataSource IsNot Nothing Then
                Dim oDV As DataView = CType(dgYield.DataSource, DataView)
                ' The text returned by WELTERA_Functions.Search becomes the view's RowFilter,
                ' which hides rows without a new query. The next LoadData replaces the view, so
                ' the filter is lost.
                oDV.RowFilter = WELTERA_Functions.Search(oDV, txtSearch.Text)
            End If
            txtSearch.Focus()

        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbNewLine, "Yield.frmProductionYield.cmdSearch_Click"))
            Log.Exception(CurrentUser, ex)
        Finally
            Cursor = Cursors.Arrow
        End Try
    End Sub

    Private Sub cmdPrint_Click(sender As System.Object, e As System.EventArgs) Handles cmdPrint.Click
        Dim oCryRpt As ReportDocument = Nothing

        Dim strReportFile As String
        Dim strReport As String

        Try
            Cursor = Cursors.WaitCursor


            ' The pallet and summary options each use their own template file in the Reports
            ' folder under the application directory.
            If optPallets.Checked Then
                strReportFile = "Yield_Pallets.rpt"
            Else
                strReportFile = "Yield_Summary.rpt"
            End If

            strReport = String.Format("{0}\Reports\{1}", My.Application.Info.DirectoryPath, strReportFile)

            If File.Exists(strReport) Then

                oCryRpt = New ReportDocument
                oCryRpt.Load(strReport)
                ' The connection helper returns the report document, and that result is kept in
                ' place of the loaded one.
                oCryRpt = Reports.Connections.CrystalConnectionString(oCryRpt)

                'Build selection criteria 
                oCryRpt.SetParameterValue("@ProductGroupName", cboProductGroup.Text)
                oCryRpt.SetParameterValue("@ProductionLineName", cboProductionLine.Text)

                oCryRpt.SetParameterValue("@FromDate", dtpDateFrom.Value.Date)
                ' The end date is moved to the last second of the chosen day, so a date at
                ' midnight becomes 23:59:59 of the same day and that whole day is included.
                oCryRpt.SetParameterValue("@ToDate", dtpDateTo.Value.Date.AddDays(1).AddSeconds(-1))

                'Standard Parameters
                oCryRpt.SetParameterValue("CompanyName", Setting("LicensedTo", False))
                oCryRpt.SetParameterValue("CompanyAddress", Setting("Company Address", False))
                Settings_Reports.AddToReport(oCryRpt, "ALL", "Header Information", "HeaderInformation")
                Settings_Reports.AddToReport(oCryRpt, "ALL", "Footer Information", "FooterInformation")

                'Extended Parameters
                If cboProductGroup.SelectedValue.ToString <> System.Guid.Empty.ToString Then
                    oCryRpt.SetParameterValue("@ProductGroup", String.Format("{0}{1}{2}", "{", cboProductGroup.SelectedValue.ToString, "}"))
                Else
                    oCryRpt.SetParameterValue("@ProductGroup", DBNull.Value)
                End If

                If cboProductionLine.SelectedValue.ToString <> System.Guid.Empty.ToString Then
                    oCryRpt.SetParameterValue("@ProductionLineID", String.Format("{0}{1}{2}", "{", cboProductionLine.SelectedValue.ToString, "}"))
                Else
                    oCryRpt.SetParameterValue("@ProductionLineID", DBNull.Value)
                End If



                Settings_Reports.AddToReport(oCryRpt, "ALL", "Company Logo", "imgLogo")

                'Export to Print Friendly pdf
                If chkAutoPrint.Checked Then
                    'Auto print
                    oCryRpt.PrintToPrinter(1, True, 0, 0)
                Else
                    'Save to disk and prompt
                    Using sfd As New SaveFileDialog
                    ' The default name carries a timestamp with hyphens in place of colons, which
                    ' file names cannot contain, giving for example "Yield Report yyyy-MM-dd
                    ' HH-mm-ss.pdf".
                    sfd.FileName = String.Format("{0} {1}.pdf", "Yield Report", Strings.Format(Now(), "yyyy-MM-dd HH-mm-ss"))
                    sfd.Filter = "*.pdf|*.pdf"
                    If sfd.ShowDialog = DialogResult.OK Then
                        oCryRpt.ExportToDisk(ExportFormatType.PortableDocFormat, sfd.FileName)
                    End If
                    End Using

                End If
            Else
                MessageBox.Show(String.Format("The report template cannot be found: {0}{1}", vbCr, strReport), "404 File not found", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Catch ex As DataSourceException
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbNewLine, "Reporting.frmProductionYield.cmdPrint_Click"))
            Log.Exception(CurrentUser, ex)
        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbNewLine, "Yield.frmProductionYield.cmdPrint_Click"))
            Log.Exception(CurrentUser, ex)
        Finally
            Cursor = Cursors.Arrow
            ' The report document is closed and disposed whether it was printed, exported,
            ' cancelled or failed part-way.
            If oCryRpt IsNot Nothing Then
                oCryRpt.Close()
                oCryRpt.Dispose()
            End If
        End Try
    End Sub

End Class
