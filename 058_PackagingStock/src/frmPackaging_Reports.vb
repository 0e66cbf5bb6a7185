' Builds a packaging-stock screen that lists packaging products in a grid, filters them by a
' product combo and a free-text search, and produces three Crystal Reports (audit, stock summary,
' allocation) that are printed or exported to PDF. The caller passes a User through the Show or
' ShowDialog overloads; the Load handler then fills the combo and calls LoadDetails, which rebinds
' the grid to a fresh DataView held in dvContent and reformats its columns. Search filters that
' DataView, and changing the combo or pressing Refresh reloads it. Each report handler loads its
' .rpt from the Reports folder beside the executable, sets parameters from the date pickers and
' combo, and always closes and disposes the document in Finally.
Imports DalviTra
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.IO
Imports System.Text
Imports Reports
Imports Common_Tasks

Public Class frmPackaging_Reports
    ''' <summary>
    ''' Set by the Show and ShowDialog overloads and passed to Log.Exception by every handler, so
    ''' those overloads are the entry points that give logging a user.
    ''' </summary>
    Protected CurrentUser As User
    ''' <summary>
    ''' View over the table from the latest LoadDetails call, bound to the grid; AddFormatToColumns
    ''' reads its Table and cmdSearch_Click sets its RowFilter.
    ''' </summary>
    Protected dvContent As DataView

#Region "Form Events"
    Public Overloads Function ShowDialog(ByVal User As User) As DialogResult
        ' Assigned before showing because the Load event runs during MyBase.ShowDialog and may log
        ' with this user.
        CurrentUser = User
        Return MyBase.ShowDialog()
    End Function

    Public Overloads Sub Show(ByVal User As User)
        CurrentUser = User
        MyBase.Show()
    End Sub

    Private Sub frmPackaging_Reports_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            ' The pickers open on the month up to today; the report handlers read them only when a
            ' report is run.
            dtpDateFrom.Value = Now.AddMonths(-1)
            dtpDateTo.Value = Now

            ' Load combo box with the packaging products
            cboProduct.DataSource = Product_Packaging.List(True, False, Guid.Empty)
            ' A row is added to the bound table so the combo gets an "ALL" entry whose ID is the
            ' empty Guid in string form; the audit report treats that value as "no product".
            Dim row As DataRow = DirectCast(cboProduct.DataSource, DataTable).NewRow()
            row("Product") = "ALL"
            row("ID") = Guid.Empty.ToString
            ' Inserted at index 0 so "ALL" is first, then selected through SelectedValue by
            ' matching the same string.
            DirectCast(cboProduct.DataSource, DataTable).Rows.InsertAt(row, 0)
            cboProduct.DisplayMember = "Product"
            cboProduct.ValueMember = "ID"
            cboProduct.SelectedValue = Guid.Empty.ToString

            LoadDetails()
            ' Attached in code so the grid gets the shared key handling from
            ' Common_Tasks.DataGridView.
            AddHandler dgPackagingReport.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp
        Catch ex As Exception
            MessageBox.Show(ex.Message, "frmPackaging_Reports.Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub

    Private Sub LoadDetails()
        Try
            ' Stays Guid.Empty when nothing is selected; TryParse also sets it to Guid.Empty when
            ' the value is not a Guid, so "ALL" and bad values give the same call the Load handler
            ' uses to fill the combo.
            Dim intProductID As Guid = Guid.Empty
            If Not cboProduct.SelectedValue Is Nothing Then
                Guid.TryParse(cboProduct.SelectedValue.ToString, intProductID)
            End If

            Dim dtContent As DataTable = Product_Packaging.List(True, False, intProductID)

            ' A new table and view replace the old ones on every load, so any RowFilter set by
            ' Search is lost after Refresh or a combo change.
            dvContent = dtContent.DefaultView
            dgPackagingReport.DataSource = dvContent

            AddFormatToColumns()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "frmPackaging_Reports.LoadDetails", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub AddFormatToColumns()
        Try
            ' Columns holding Guid values (IDs) are hidden; the ID column stays in the data, and
            ' cmdStockReport_Click reads it from the current row.
            For Each col As DataGridViewColumn In dgPackagingReport.Columns
                If col.ValueType Is GetType(System.Guid) Then
                    col.Visible = False
                End If
            Next


            ' The Spacer column is added to the underlying table only when the grid lacks it, so
            ' repeated loads do not add it twice; if the grid then shows it, it fills the leftover
            ' width with a blank header.
            If dgPackagingReport.Columns("Spacer") Is Nothing Then
                If dvContent.Table.Columns("Spacer") Is Nothing Then
                    dvContent.Table.Columns.Add("Spacer")
                End If

                If Not dgPackagingReport.Columns("Spacer") Is Nothing Then
                    dgPackagingReport.Columns("Spacer").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                    dgPackagingReport.Columns("Spacer").HeaderText = String.Empty
                End If
            End If

            ' Product
            dgPackagingReport.Columns("Product").Width = 300
        Catch ex As Exception
            ' A missing "Product" column makes the width line throw, and the error is shown and
            ' logged here instead of escaping.
            MessageBox.Show(ex.Message, "frmTray_Pallet_Stock_Maintenance.AddFormatToColumns")
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
#End Region

#Region "Buttons"
    Private Sub cmdSearch_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdSearch.Click
        Try
            Dim sbFilter As New StringBuilder

            Cursor = Cursors.WaitCursor

            If Not Me.dgPackagingReport.DataSource Is Nothing Then
                ' The grid source is always the DataView set in LoadDetails, so the cast holds
                ' once a load has succeeded.
                Dim dv As DataView = DirectCast(Me.dgPackagingReport.DataSource, DataView)
                ' The filter expression is built from the view and the search text by
                ' WELTERA_Functions.Search; only the grid's rows change, not the loaded table.
                dv.RowFilter = DalviTra.WELTERA_Functions.Search(dv, Me.txtSearch.Text)
            End If

            txtSearch.Focus()

        Catch ex As Exception
            ' Message layout is the exception text, a new line, then the handler name in
            ' parentheses, the same layout the other handlers use.
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, Environment.NewLine, "frmPackaging_Reports.cmdSearch_Click"))
            Log.Exception(Me.CurrentUser, ex)
        Finally
            ' Finally restores the cursor even when building the filter throws.
            Cursor = Cursors.Arrow
        End Try
    End Sub

    ''' <summary>
    ''' The button's DialogResult closes the screen only when it is shown modally.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCancel.Click
        Close()
    End Sub

    Private Sub cmdRefresh_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdRefresh.Click
        ' Reloads from the current combo selection and clears any search filter, since LoadDetails
        ' builds a new view.
        LoadDetails()
    End Sub

    Private Sub cmdAuditReport_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdAuditReport.Click
        Dim product As Product_Packaging = Nothing
        Dim crReportDocument As ReportDocument = Nothing
        Try
            '  Make sure the current selected row is populated
            If Not dgPackagingReport.CurrentRow Is Nothing Then

                ' A selected grid row is required, but the audit report takes its product from the
                ' combo, not from that row.
                Dim RPTReport As String = "Packaging_Stock_Audit.rpt"

                Cursor = Cursors.WaitCursor

                ' Templates are looked up in a Reports folder under the application directory; a
                ' missing file only shows a message and no report document is created.
                Dim RPTLocation As String = My.Application.Info.DirectoryPath + "\Reports\" + RPTReport

                If File.Exists(RPTLocation) Then
                    crReportDocument = New ReportDocument

                    crReportDocument.Load(RPTLocation)

                    ' The document returned here replaces the loaded one, so the Finally block
                    ' closes and disposes the returned instance.
                    crReportDocument = Reports.Connections.CrystalConnectionString(crReportDocument)

                    crReportDocument.SetParameterValue("@EncryptionKey", Encryption.Key_Users)
                    crReportDocument.SetParameterValue("@DateFrom", dtpDateFrom.Value.Date)
                    ' The To date is pushed to the last second of the chosen day: a To date of day
                    ' D becomes D at 23:59:59, so records from all of that day are included.
                    crReportDocument.SetParameterValue("@DateTo", dtpDateTo.Value.Date.AddDays(1).AddSeconds(-1))

                    ' The "ALL" row carries the empty Guid, which maps to a null @ProductID and
                    ' the label "All"; a value that is not a Guid makes New Guid throw and is
                    ' handled by the general Catch.
                    If New Guid(cboProduct.SelectedValue.ToString) = Guid.Empty Then
                        crReportDocument.SetParameterValue("@ProductID", DBNull.Value)
                        crReportDocument.SetParameterValue("strProductName", "All")
                    Else
                        product = New Product_Packaging(New Guid(cboProduct.SelectedValue.ToString))
                        ' The product ID is passed as text wrapped in braces, the Guid form with {
                        ' and }.
                        crReportDocument.SetParameterValue("@ProductID", String.Format("{0}{1}{2}", "{", product.ID, "}"))
                        crReportDocument.SetParameterValue("strProductName", product.Name.ToString)
                    End If

                    ' The batch parameters are set to empty and null because this screen has no
                    ' batch selection.
                    crReportDocument.SetParameterValue("strBatchNumber", String.Empty)
                    crReportDocument.SetParameterValue("@BatchID", DBNull.Value)


                    ' Footer text, company logo and the packaging QA header are added to the
                    ' report through Settings_Reports, each under a group and name.
                    Settings_Reports.AddToReport(crReportDocument, "ALL", "Footer Information", "FooterInformation")
                    Settings_Reports.AddToReport(crReportDocument, "ALL", "Company Logo", "imgLogo")
                    Settings_Reports.AddToReport(crReportDocument, "Packaging", "Packaging_Reports_QAHeader", "PackagingQAHeader")

                    If chkAutoPrint.Checked Then
                        ' One copy, collated, with start and end page 0 so all pages print.
                        crReportDocument.PrintToPrinter(1, True, 0, 0)
                    Else
                        Dim exportreport As New SaveFileDialog
                        ' The suggested file name uses the product name when a single product was
                        ' chosen, otherwise a generic name.
                        If Not product Is Nothing Then
                            exportreport.FileName = String.Format("{0} Audit Report.pdf", product.Name)
                        Else
                            exportreport.FileName = "Packaging Audit Report.pdf"
                        End If
                        exportreport.Filter = "*.pdf|*.pdf"
                        ' Cancelling the dialog skips the export, so nothing is written.
                        If exportreport.ShowDialog = Windows.Forms.DialogResult.OK Then
                            crReportDocument.ExportToDisk(ExportFormatType.PortableDocFormat, exportreport.FileName)
                        End If
                    End If
                Else
                    MessageBox.Show(String.Format("The report template cannot be found: {0}{1}", Chr(13), RPTLocation), "404 File not found", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If
        Catch ex As CrystalDecisions.CrystalReports.Engine.DataSourceException
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, Environment.NewLine, "frmPackaging_Reports.cmdPrint_Click"))
            Log.Exception(Me.CurrentUser, ex)
        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, Environment.NewLine, "frmPackaging_Reports.cmdPrint_Click"))
            Log.Exception(Me.CurrentUser, ex)
        Finally
            Cursor = Cursors.Arrow
            If Not crReportDocument Is Nothing Then
                ' Close and Dispose run whether the report printed, exported, was cancelled or
                ' failed, releasing the report engine's resources.
                crReportDocument.Close()
                crReportDocument.Dispose()
            End If

        End Try
    End Sub

    Private Sub cmdStockReport_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdStockReport.Click
        Dim crReportDocument As ReportDocument = Nothing
        Try
            '  Make sure the current selected row is populated
            If Not dgPackagingReport.CurrentRow Is Nothing Then
                ' Reads the ID cell of the current grid row; a null or non-Guid value throws here
                ' and ends in the general Catch before any template is loaded.
                Dim PackagingStock As DalviTra.Packaging_Stock = New DalviTra.Packaging_Stock(New System.Guid(Me.dgPackagingReport.CurrentRow.Cells.Item("ID").Value.ToString))
                Dim RPTReport As String = "Packaging_Stock_Summary.rpt"
                Cursor = Cursors.WaitCursor

                Dim RPTLocation As String = My.Application.Info.DirectoryPath + "\Reports\" + RPTReport

                If File.Exists(RPTLocation) Then
                    crReportDocument = New ReportDocument

                    crReportDocument.Load(RPTLocation)

                    crReportDocument = Reports.Connections.CrystalConnectionString(crReportDocument)

                    ' Unlike the audit report, only the date range is passed, with the same
                    ' end-of-day handling for the To date.
                    crReportDocument.SetParameterValue("@DateFrom", dtpDateFrom.Value.Date)
                    crReportDocument.SetParameterValue("@DateTo", dtpDateTo.Value.Date.AddDays(1).AddSeconds(-1))

                    Settings_Reports.AddToReport(crReportDocument, "ALL", "Footer Information", "FooterInformation")
                    Settings_Reports.AddToReport(crReportDocument, "ALL", "Company Logo", "imgLogo")
                    Settings_Reports.AddToReport(crReportDocument, "Packaging", "Packaging_Reports_QAHeader", "PackagingQAHeader")

                    If chkAutoPrint.Checked Then
                        ' The printer settings decide where the single collated copy goes.
                        crReportDocument.PrintToPrinter(1, True, 0, 0) ' Prints depending on the printer settings
                    Else
                        Dim exportreport As New SaveFileDialog
                        exportreport.FileName = String.Format("Packaging Mass Balance Report.pdf", PackagingStock.Number)
                        exportreport.Filter = "*.pdf|*.pdf"
                        If exportreport.ShowDialog = Windows.Forms.DialogResult.OK Then
                            crReportDocument.ExportToDisk(ExportFormatType.PortableDocFormat, exportreport.FileName)
                        End If
                    End If
                Else
                    MessageBox.Show(String.Format("The report template cannot be found: {0}{1}", Chr(13), RPTLocation), "404 File not found", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If
        Catch ex As CrystalDecisions.CrystalReports.Engine.DataSourceException
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, Environment.NewLine, "frmPackaging_Reports.cmdPrint_Click"))
            Log.Exception(Me.CurrentUser, ex)
        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, Environment.NewLine, "frmPackaging_Reports.cmdPrint_Click"))
            Log.Exception(Me.CurrentUser, ex)
        Finally
            Cursor = Cursors.Arrow
            ' The same cleanup as the audit report, run on every path.
            If Not crReportDocument Is Nothing Then
                crReportDocument.Close()
                crReportDocument.Dispose()
            End If

        End Try
    End Sub

    ''' <summary>
    ''' Runs whenever the combo selection changes, including changes made while the Load handler
    ''' binds and selects "ALL".
    ''' </summary>
    Private Sub cboProduct_SelectedValue_Changed(sender As Object, e As EventArgs) Handles cboProduct.SelectedValueChanged
        Try
            If Not sender Is Me Then
                ' The sender is the combo, so each selection change reloads the grid for the new
                ' product.
                LoadDetails()
            End If
        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, Environment.NewLine, "frmPackaging_Reports.cboProduct_SelectedValue_Changed"))
            Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdAllocationReport_Click(sender As Object, e As EventArgs) Handles cmdAllocationReport.Click
        Dim crReportDocument As ReportDocument = Nothing
        Try
            '  Make sure the current selected row is populated
            If Not dgPackagingReport.CurrentRow Is Nothing Then

                Dim RPTReport As String = "Packaging_Allocation.rpt"

                Cursor = Cursors.WaitCursor

                Dim RPTLocation As String = My.Application.Info.DirectoryPath + "\Reports\" + RPTReport

                If File.Exists(RPTLocation) Then
                    crReportDocument = New ReportDocument

                    crReportDocument.Load(RPTLocation)

                    crReportDocument = Reports.Connections.CrystalConnectionString(crReportDocument)



                    ' The allocation report takes no date or product filter; its only parameter is
                    ' the print time from WELTERA_Functions.CurrentDateTime.
                    crReportDocument.SetParameterValue("PrintDate", WELTERA_Functions.CurrentDateTime())


                    ' Only the footer and logo are added; this report gets no packaging QA header.
                    Settings_Reports.AddToReport(crReportDocument, "ALL", "Footer Information", "FooterInformation")
                    Settings_Reports.AddToReport(crReportDocument, "ALL", "Company Logo", "imgLogo")


                    If chkAutoPrint.Checked Then
                        crReportDocument.PrintToPrinter(1, True, 0, 0)
                    Else
                        Dim exportreport As New SaveFileDialog
                        ' A fixed file name is offered because the report is not tied to a
                        ' product.
                        exportreport.FileName = "Packaging Allocation Report.pdf"
                        exportreport.Filter = "*.pdf|*.pdf"
                        If exportreport.ShowDialog = Windows.Forms.DialogResult.OK Then
                            crReportDocument.ExportToDisk(ExportFormatType.PortableDocFormat, exportreport.FileName)
                        End If
                    End If
                Else
                    MessageBox.Show(String.Format("The report template cannot be found: {0}{1}", Environment.NewLine, RPTLocation), "404 File not found", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If
        Catch ex As CrystalDecisions.CrystalReports.Engine.DataSourceException
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, Environment.NewLine, "frmPackaging_Reports.cmdAllocationReport_Click"))
            Log.Exception(Me.CurrentUser, ex)
        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, Environment.NewLine, "frmPackaging_Reports.cmdAllocationReport_Click"))
            Log.Exception(Me.CurrentUser, ex)
        Finally
            Cursor = Cursors.Arrow
            ' Cleanup matches the other report handlers so the document is released on every path.
            If Not crReportDocument Is Nothing Then
                crReportDocument.Close()
                crReportDocument.Dispose()
            End If

        End Try
    End Sub
#End Region

End Class
