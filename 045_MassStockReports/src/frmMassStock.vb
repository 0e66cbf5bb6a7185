' Shows mass stock counts in a grid, filtered by cold store, customer, product group, site, report
' mode and either a chosen date or live data, and exports the same selection as a PDF Crystal
' Report. The form must be opened through the Show or ShowDialog overloads so that CurrentUser is
' set before Load, logging or the role check in LoadData use it. Load binds the four combos, each
' with a leading "All" row whose ID is Guid.Empty. Every filter control routes through
' cmdRefresh_Click to LoadData, which replaces dvReportData and rebinds the grid. Search only
' filters the view already loaded, and the PDF export reads the controls directly rather than the
' grid.
Imports Common_Tasks.DataGridView
Imports DalviTra
Imports WELTERA_Functions = DalviTra.WELTERA_Functions
Imports CrystalDecisions.Shared
Imports Reports.Connections
Imports CrystalDecisions.CrystalReports.Engine

Public Class frmMassStock
#Region " Declarations "
    ''' <summary>
    ''' Used for exception logging and for the Admin role check that decides whether the Entered By
    ''' column is shown.
    ''' </summary>
    Protected CurrentUser As DalviTra.User
    ''' <summary>
    ''' Replaced by a new view on every LoadData call and bound as the grid's DataSource, so the
    ''' search filter works on this view.
    ''' </summary>
    Protected dvReportData As DataView

#End Region


#Region "Display"


    ''' <summary>
    ''' Stores the user before the base dialog opens, because Load and the event handlers read
    ''' CurrentUser as soon as the form appears.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal CurrentUser_ As User) As DialogResult
        Me.CurrentUser = CurrentUser_

        Return MyBase.ShowDialog()
    End Function

    ''' <summary>
    ''' Modeless counterpart of the ShowDialog overload; the FormClosed handler disposes the form
    ''' once it is closed.
    ''' </summary>
    Public Overloads Sub Show(ByVal CurrentUser_ As DalviTra.User)
        Me.CurrentUser = CurrentUser_

        MyBase.Show()
    End Sub
#End Region

#Region "Load Form"


    ''' <summary>
    ''' Each combo gets an "All" row with ID Guid.Empty at index 0, and LoadData and cmdReport_Click
    ''' treat Guid.Empty as no filter. Binding a combo raises SelectedValueChanged, which runs
    ''' cmdRefresh_Click before every combo is ready; LoadData skips the load while any
    ''' SelectedValue is Nothing or not yet a Guid.
    ''' </summary>
    Private Sub frmStock_Load(ByVal sender As System.Object,
                              ByVal e As System.EventArgs) Handles Me.Load
        Try
            Dim row As DataRow

            'Get list of Cold Store to display in combobox
            Dim dtColdStore As DataTable = Coldstore.List(True, Nothing)

            ' Inserted before DataSource is set, so the "All" row at index 0 becomes the initial
            ' selection.
            row = dtColdStore.NewRow
            row.Item("ID") = Guid.Empty
            row.Item("Name") = My.Resources.Strings.AllColdStores
            dtColdStore.Rows.InsertAt(row, 0)

            cboColdStore.DataSource = dtColdStore
            cboColdStore.ValueMember = "ID"
            cboColdStore.DisplayMember = "Name"


            'Get list of Customers to display in combobox
            Dim dtCustomer As DataTable = Customer.List(True, Nothing)

            row = dtCustomer.NewRow
            row.Item("ID") = Guid.Empty
            row.Item("Name") = My.Resources.Strings.AllCustomers
            dtCustomer.Rows.InsertAt(row, 0)

            cboCustomer.DataSource = dtCustomer
            cboCustomer.ValueMember = "ID"
            cboCustomer.DisplayMember = "Name"


            'Get list of Product Groups to display combobox
            Dim dtProductGroup As DataTable = Product_Group.ProductGroups(Nothing, Nothing, Nothing, Nothing)

            row = dtProductGroup.NewRow
            row.Item("ID") = Guid.Empty
            row.Item("Name") = My.Resources.Strings.AllProductGroups
            dtProductGroup.Rows.InsertAt(row, 0)

            cboProductGroup.DataSource = dtProductGroup
            cboProductGroup.ValueMember = "ID"
            cboProductGroup.DisplayMember = "Name"


            'Get list of Sites to display combobox
            Dim dtSite As DataTable = DalviTra.Site.List()

            row = dtSite.NewRow
            row.Item("ID") = Guid.Empty
            row.Item("Name") = My.Resources.Strings.AllSites
            dtSite.Rows.InsertAt(row, 0)

            cboSite.DataSource = dtSite
            cboSite.ValueMember = "ID"
            cboSite.DisplayMember = "Name"

            ' The KeyUp handler comes from the imported Common_Tasks.DataGridView module.
            AddHandler dgvReport.KeyUp, AddressOf DataGrid_KeyUp


        Catch ex As Exception
            ' The same pattern is used in every handler: the message, a new line, then the
            ' method's location in brackets, after which the exception is logged against the
            ' current user.
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, Environment.NewLine, "MassStockReports.frmMassStock.frmStock_Load"))
            Log.Exception(CurrentUser, ex)
        End Try

    End Sub

#End Region

#Region "View Data"
    'Search Button
    Private Sub cmdSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSearch.Click

        'Search for text in dgvReport
        Dim sbSearch As New System.Text.StringBuilder

        Try

            Me.Cursor = Cursors.WaitCursor

            ' The grid has no DataSource until the first successful LoadData, so a search before
            ' that does nothing.
            If dgvReport.DataSource IsNot Nothing Then
                Dim dv As DataView = dgvReport.DataSource


                ' Filters the loaded view in place without querying again; the filter lasts until
                ' LoadData binds a new view.
                dv.RowFilter = WELTERA_Functions.Search(dv, txtSearch.Text)
            End If

            txtSearch.Focus()

        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, Environment.NewLine, "MassStockReports.frmMassStock.cmdSearch_Click"))
            Log.Exception(CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try

    End Sub

#End Region

#Region " Refresh "


    ''' <summary>
    ''' One handler serves the Refresh button and every filter control, so any change reloads the
    ''' grid at once. Switching radio buttons raises CheckedChanged on both the old and the new
    ''' button, so LoadData can run twice for one switch.
    ''' </summary>
    Private Sub cmdRefresh_Click(ByVal sender As Object,
                                 ByVal e As System.EventArgs) Handles cmdRefresh.Click, optReportMode_Detail.CheckedChanged, optReportMode_Summary.CheckedChanged, cboSite.SelectedValueChanged, cboProductGroup.SelectedValueChanged, cboCustomer.SelectedValueChanged, cboColdStore.SelectedValueChanged, dtpDate.ValueChanged, chkLiveData.CheckedChanged, optReportMode_Depot.CheckedChanged
        Try

            ' Depot is not among the tested senders, but a switch to Depot also raises
            ' CheckedChanged on the Detail or Summary button it replaces. For example, going from
            ' Detail to Depot fires Detail's event, the Depot check below is true, and the cold
            ' store combo is disabled.
            If sender Is optReportMode_Detail Or sender Is optReportMode_Summary Then
                If optReportMode_Detail.Checked Then
                    cboColdStore.Enabled = True

                ElseIf optReportMode_Summary.Checked Or optReportMode_Depot.Checked Then
                    cboColdStore.Enabled = False
                    If cboColdStore.DataSource IsNot Nothing Then
                        ' Resetting to index 0 selects "All" and raises
                        ' cboColdStore.SelectedValueChanged, which calls this handler again from
                        ' within this one.
                        cboColdStore.SelectedIndex = 0
                    End If
                End If

            End If

            ' Stops that nested call from loading in Summary mode; the outer call carries on and
            ' loads with "All".
            If sender Is cboColdStore And optReportMode_Summary.Checked = True Then
                'Disabled for Summary View, default to All Cold stores
                Exit Sub
            End If

            ' Live data pins the picker to today and locks it. Changing its Value can raise
            ' ValueChanged and start another reload.
            If chkLiveData.Checked Then
                dtpDate.Enabled = False
                dtpDate.Value = Now.Date
            Else
                dtpDate.Enabled = True
            End If

            LoadData()

        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, Environment.NewLine, "MassStockReports.frmMassStock.cmdRefresh_Click"))
            Log.Exception(CurrentUser, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Called only from cmdRefresh_Click. Errors are rethrown with "LoadData" appended, so that
    ''' handler shows and logs them.
    ''' </summary>
    Protected Sub LoadData()
        Try

            'Convert to and from guid to check that all are guids
            If cboColdStore.SelectedValue IsNot Nothing And cboCustomer.SelectedValue IsNot Nothing And cboProductGroup.SelectedValue IsNot Nothing And cboSite.SelectedValue IsNot Nothing Then

                ' Catches a SelectedValue that is still a DataRowView while a combo is being
                ' bound. Guid.Empty is passed only to satisfy the output argument, and only the
                ' Boolean result is used.
                If Guid.TryParse(cboColdStore.SelectedValue.ToString, Guid.Empty) And Guid.TryParse(cboCustomer.SelectedValue.ToString, Guid.Empty) And Guid.TryParse(cboProductGroup.SelectedValue.ToString, Guid.Empty) And Guid.TryParse(cboSite.SelectedValue.ToString, Guid.Empty) Then

                    ' If no mode button is checked, ReportMode keeps the enum's default value.
                    Dim ReportMode As Mass_Stock_Count.ReportMode = Nothing

                    If optReportMode_Summary.Checked = True Then
                        ReportMode = Mass_Stock_Count.ReportMode.Summary
                    ElseIf optReportMode_Detail.Checked = True Then
                        ReportMode = Mass_Stock_Count.ReportMode.Detail
                    ElseIf optReportMode_Depot.Checked = True Then
                        ReportMode = Mass_Stock_Count.ReportMode.Depot
                    End If

                    ' Convert the strings to Guids and null value for the database function
                    Dim CustomerId As Guid = New Guid(cboCustomer.SelectedValue.ToString)
                    ' "All" selections arrive here as Guid.Empty and are passed to the report call
                    ' unchanged.
                    Dim ProductGroupId As Guid = New Guid(cboProductGroup.SelectedValue.ToString)
                    Dim SiteId As Guid = New Guid(cboSite.SelectedValue.ToString)
                    Dim Date_ As DateTime?
                    Dim ColdStoreId As Guid = New Guid(cboColdStore.SelectedValue.ToString)

                    ' A Nothing date asks for live data; otherwise the picker's value is used.
                    If chkLiveData.Checked Then
                        Date_ = Nothing
                    Else
                        Date_ = dtpDate.Value
                    End If

                    'get the report data
                    dvReportData = New DataView(Mass_Stock_Count.Report(ReportMode, CustomerId, ColdStoreId, SiteId, ProductGroupId, Date_))

                    'Add Spacer Column to View
                    Dim Column As DataColumn = New DataColumn("Spacer")
                    ' An empty column that is set to Fill below takes up the grid's spare width,
                    ' so the data columns keep their own sizes.
                    dvReportData.Table.Columns.Add(Column)

                    'set the reports grid's data source
                    dgvReport.DataSource = dvReportData

                    With dgvReport.Columns("Spacer")
                        .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                        .HeaderText = String.Empty
                    End With

                    'Remove Entered By from Mass Stock
                    If Not CurrentUser.IsInRole("Admin") Then
                        ' Columns("Entered By") returns Nothing when the chosen mode has no such
                        ' column, hence the check before hiding it.
                        If dgvReport.Columns("Entered By") IsNot Nothing Then dgvReport.Columns("Entered By").Visible = False
                    End If

                End If

            End If

        Catch ex As Exception
            Throw New Exception(String.Format("{0}{1}({2})", ex.Message, Environment.NewLine, "LoadData"))
        End Try

    End Sub
#End Region


    ''' <summary>
    ''' Disposing here releases the form after a modeless Show; callers should not reuse the
    ''' instance once it is closed.
    ''' </summary>
    Private Sub frmStock_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            Me.Dispose()
        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, Environment.NewLine, "MassStockReports.frmMassStock.frmStock_FormClosed"))
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the report from the current control values, not from the grid. It loads the mode's
    ''' template, applies the connection, sets footer, filter, caption and logo values, then asks
    ''' where to save and exports a PDF.
    ''' </summary>
    Private Sub cmdReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReport.Click

        Dim rptStockCount As ReportDocument = Nothing

        Try
            Dim ReportFile As String = String.Empty

            Cursor = Cursors.WaitCursor

            If optReportMode_Summary.Checked Then
                ReportFile = "MassStock_Summary.rpt"

            ElseIf optReportMode_Detail.Checked Then
                ReportFile = "MassStock_Detail.rpt"

            ElseIf optReportMode_Depot.Checked = True Then
                ' With no mode checked, ReportFile stays empty and ReportPath points at the
                ' Reports folder itself, so File.Exists is false and the not-found message is
                ' shown.
                ReportFile = "MassStock_SummaryByDepotDay.rpt"
            End If

            Dim ReportPath As String = My.Application.Info.DirectoryPath & "\Reports\" & ReportFile

            If System.IO.File.Exists(ReportPath) Then

                rptStockCount = New ReportDocument
                rptStockCount.Load(ReportPath)

                ' The document returned by CrystalConnectionString replaces the loaded one and is
                ' the one used from here on.
                rptStockCount = CrystalConnectionString(rptStockCount)

                Settings_Reports.AddToReport(rptStockCount, "ALL", "Footer Information", "FooterInformation")

                ' "All" (Guid.Empty) becomes DBNull; any other selection is sent as the Guid
                ' string wrapped in braces, the same pattern used for site, customer and cold
                ' store.
                If cboProductGroup.SelectedValue.ToString <> Guid.Empty.ToString Then
                    rptStockCount.SetParameterValue("@ProductGroup", String.Format("{0}{1}{2}", "{", cboProductGroup.SelectedValue.ToString, "}"))
                Else
                    rptStockCount.SetParameterValue("@ProductGroup", DBNull.Value)
                End If

                If cboSite.SelectedValue.ToString <> Guid.Empty.ToString Then
                    rptStockCount.SetParameterValue("@Site", String.Format("{0}{1}{2}", "{", cboSite.SelectedValue.ToString, "}"))
                Else
                    rptStockCount.SetParameterValue("@Site", DBNull.Value)
                End If

                If chkLiveData.Checked = False Then
                    rptStockCount.SetParameterValue("@Date", dtpDate.Value)
                Else
                    rptStockCount.SetParameterValue("@Date", DBNull.Value)
                End If

                If cboCustomer.SelectedValue.ToString <> Guid.Empty.ToString Then
                    rptStockCount.SetParameterValue("@Customer", String.Format("{0}{1}{2}", "{", cboCustomer.SelectedValue.ToString, "}"))
                Else
                    rptStockCount.SetParameterValue("@Customer", DBNull.Value)
                End If

                ' Only the Detail template gets cold store values, which matches the cold store
                ' combo being enabled only in Detail mode.
                If optReportMode_Detail.Checked = True Then
                    If cboColdStore.SelectedValue.ToString <> Guid.Empty.ToString Then
                        rptStockCount.SetParameterValue("@ColdStore", String.Format("{0}{1}{2}", "{", cboColdStore.SelectedValue.ToString, "}"))
                    Else
                        rptStockCount.SetParameterValue("@ColdStore", DBNull.Value)
                    End If
                    rptStockCount.SetParameterValue("strColdStore", cboColdStore.Text)
                End If

                ' Sends the display text of each selection, including the "All ..." captions,
                ' alongside the ID values.
                rptStockCount.SetParameterValue("strProductGroup", cboProductGroup.Text)
                rptStockCount.SetParameterValue("strSite", cboSite.Text)
                rptStockCount.SetParameterValue("strCustomer", cboCustomer.Text)

                Settings_Reports.AddToReport(rptStockCount, "ALL", "Company Logo", "strLogo")

                'display the PDF document export dialog box
                Dim SaveFileDialog As New SaveFileDialog

                If optReportMode_Summary.Checked Then
                    ' The timestamp uses hyphens for hours, minutes and seconds because colons are
                    ' not allowed in Windows file names.
                    SaveFileDialog.FileName = $"{My.Resources.Strings.Report_Filename_Summary} {Strings.Format(Now, "yyyy-MM-dd HH-mm-ss")}.pdf"

                ElseIf optReportMode_Detail.Checked Then
                    SaveFileDialog.FileName = $"{My.Resources.Strings.Report_Filename_Detail} {Strings.Format(Now, "yyyy-MM-dd HH-mm-ss")}.pdf"

                ElseIf optReportMode_Depot.Checked Then
                    SaveFileDialog.FileName = $"{My.Resources.Strings.Report_Filename_Depot} {Strings.Format(Now, "yyyy-MM-dd HH-mm-ss")}.pdf"

                End If

                SaveFileDialog.Filter = "*.pdf|*.pdf"

                ' Cancelling skips the export; the document is still closed in Finally.
                If SaveFileDialog.ShowDialog = Windows.Forms.DialogResult.OK Then

                    rptStockCount.ExportToDisk(CrystalDecisions.Shared.ExportFormatType.PortableDocFormat, SaveFileDialog.FileName)
                End If
            Else
                MessageBox.Show($"The report template cannot be found: {vbCr}{ReportPath}", "404 File not found", MessageBoxButtons.OK, MessageBoxIcon.Error)

            End If

        Catch rse As CrystalDecisions.CrystalReports.Engine.DataSourceException
            MessageBox.Show(String.Format("{0}{1}({2})", rse.Message, vbCrLf, "Stock_Reports.frmStock_Report.cmdPrint_Click"))
            Log.Exception(CurrentUser, rse)
        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, Environment.NewLine, "MassStockReports.frmMassStock.cmdReport_Click"))
            Log.Exception(CurrentUser, ex)
        Finally
            ' Runs on success, cancel or error. rptStockCount is still Nothing when the template
            ' was missing or creation failed.
            If rptStockCount IsNot Nothing Then
                rptStockCount.Close()
                rptStockCount.Dispose()
            End If
            Cursor = Cursors.Arrow
        End Try

    End Sub

    ''' <summary>
    ''' Runs for each cell, so a row whose Recounted value is true is coloured orange in every cell.
    ''' Comparing the upper-cased text matches both a Boolean True and the string "true".
    ''' </summary>
    Private Sub dgvReport_CellFormating(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles dgvReport.CellFormatting
        Try

            If dgvReport.Columns("Recounted") IsNot Nothing Then
                If (dgvReport.Rows(e.RowIndex).Cells("Recounted").Value.ToString.ToUpper = "TRUE") Then
                    e.CellStyle.BackColor = Color.Orange
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, Environment.NewLine, "MassStockReports.frmMassStock.dgvReport_CellFormating"))
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Passes the live flag and the picker date. When live data is on, the date is today's, since
    ''' the refresh handler pins it.
    ''' </summary>
    Private Sub cmdViewComments_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdViewComments.Click
        Try
            Dim frmMassStockComments As frmMassStockComments = New frmMassStockComments

            frmMassStockComments.ShowDialog(CurrentUser, chkLiveData.Checked, dtpDate.Value)

        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, Environment.NewLine, "MassStockReports.frmMassStock.cmdViewComments_Click"))
            Log.Exception(CurrentUser, ex)
        End Try

    End Sub
End Class
