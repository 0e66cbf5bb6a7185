' Shows a consignment waste report screen. The header grid lists consignments filtered by
' supplier, a date range and ticked statuses, and the detail grid shows the waste use details of
' the consignment last clicked. Load fills and defaults the filters, wires the change handlers and
' calls LoadData once; every later filter change or grid click runs LoadData again. The
' Consignment property is the state shared by the click handler, LoadData and the
' single-consignment print, and it stays Nothing until a row is clicked unless a caller sets it.
' Both print buttons load the same Crystal Reports template and either print it or export it to a
' PDF file.
Imports DalviTra
Imports System.Text
Public Class frmConsignment_Waste
    ''' <summary>
    ''' In the shown code this is used only to tag logged exceptions with the user who hit them.
    ''' </summary>
    Private Property CurrentUser As User
    ''' <summary>
    ''' Public, so a caller can preselect a consignment before the form loads; LoadData then fills
    ''' the detail grid for it at once.
    ''' </summary>
    Public Property Consignment As Consignment

    ''' <summary>
    ''' Copies the owner's border style and window state, so a maximised parent opens this form
    ''' maximised too; the user must be passed here or through Show for error logging to name them.
    ''' </summary>
    Public Overloads Function ShowDialog(User As User, Parent As Form) As DialogResult
        Try
            Me.CurrentUser = User
            Me.Owner = Parent
            Me.FormBorderStyle = Parent.FormBorderStyle
            Me.WindowState = Parent.WindowState
            Return Me.ShowDialog()
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Same setup as the ShowDialog overload, but the form opens modeless and the call returns
    ''' immediately.
    ''' </summary>
    Public Overloads Sub Show(User As User, Parent As Form)
        Try
            Me.CurrentUser = User
            Me.Owner = Parent
            Me.FormBorderStyle = Parent.FormBorderStyle
            Me.WindowState = Parent.WindowState
            Me.Show()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub frmConsignment_Waste_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            Dim SourceTable As DataTable
            Dim NewRow As DataRow

            ' A row named ALL with an empty Guid is inserted at position 0, so binding shows it
            ' first and it is the supplier selected when the form opens.
            SourceTable = Supplier.List(True, True, Nothing, Nothing, Nothing)
            NewRow = SourceTable.NewRow
            NewRow("ID") = Guid.Empty
            NewRow("Name") = "ALL"
            SourceTable.Rows.InsertAt(NewRow, 0)
            cboSupplier.ValueMember = "ID"
            cboSupplier.DisplayMember = "Name"
            cboSupplier.DataSource = SourceTable

            ' Defaults to a three-day window: yesterday, today and tomorrow, since LoadData
            ' stretches the To date to its last second.
            dtpConsignmentDateFrom.Value = Today.AddDays(-1)
            dtpConsignmentDateTo.Value = Today.AddDays(1)

            ' Get Status    - Example: Hold, Progress, Complete
            Dim DisplayTable As DataTable = Status.List("Consignment")
            ' Remove NEW Items
            For Each DR As DataRow In DisplayTable.Rows
                If DR.Item("Code").ToString = "NEW" Then
                    DR.Delete()
                End If
            Next
            ' AcceptChanges drops the rows deleted above from the Rows collection, so each
            ' remaining row's position matches its item index in chkStatus, which the next loop
            ' relies on.
            DisplayTable.AcceptChanges()
            ' Set DataSource of Filter
            chkStatus.DataSource = DisplayTable
            chkStatus.DisplayMember = "Display"
            chkStatus.ValueMember = "ID"

            ' Get Indexes
            Dim Hold As Integer = 0
            ' Hold counts row positions and is used as the list item index; PROGRESS and COMPLETE
            ' start ticked, HOLD and CANCELLED unticked, and any other code keeps its default
            ' state.
            For Each DR As DataRow In DisplayTable.Rows
                If DR.Item("Code").ToString.ToUpper = "HOLD" Then
                    chkStatus.SetItemCheckState(Hold, CheckState.Unchecked)
                End If
                If DR.Item("Code").ToString.ToUpper = "PROGRESS" Then
                    chkStatus.SetItemCheckState(Hold, CheckState.Checked)
                End If
                If DR.Item("Code").ToString.ToUpper = "CANCELLED" Then
                    chkStatus.SetItemCheckState(Hold, CheckState.Unchecked)
                End If
                If DR.Item("Code").ToString.ToUpper = "COMPLETE" Then
                    chkStatus.SetItemCheckState(Hold, CheckState.Checked)
                End If
                Hold = Hold + 1
            Next

            ' Attach Events
            AddHandler cboSupplier.SelectedValueChanged, AddressOf cboSupplier_SelectedValueChanged
            ' These handlers, like the supplier one above, are attached only after the data
            ' sources, dates and check states are set, so that setup does not fire reloads with
            ' half-filled filters; LoadData then runs once explicitly below.
            AddHandler dtpConsignmentDateFrom.ValueChanged, AddressOf dtpConsignmentDateFrom_ValueChanged
            AddHandler dtpConsignmentDateTo.ValueChanged, AddressOf dtpConsignmentDateTo_ValueChanged
            ' ItemCheck is raised before the check state changes, so the reload is posted to run after it.
            AddHandler chkStatus.ItemCheck, Sub() BeginInvoke(New EventHandler(AddressOf chkStatus_SelectedIndexChanged), chkStatus, EventArgs.Empty)
            ' Load
            LoadData()

            ' Attach CTRL+C Copy Event
            AddHandler dgvConsignmentHeader.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp
            AddHandler dgvConsignmentUseDetails.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp
        Catch ex As Exception
            ' Load failures are shown to the user and logged rather than rethrown, so the form
            ' still opens with whatever was filled.
            MessageBox.Show(ex.Message, "Reporting.frmConsignment_Waste.Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

#Region "Data Functions"
    ''' <summary>
    ''' Lists the consignments of the chosen supplier, dates and ticked statuses, and the use details
    ''' (waste) of the consignment last clicked.
    ''' </summary>
    Private Sub LoadData()
        Try
            ' Builds the status filter as ticked IDs each followed by a comma, so two ticks give
            ' "id1,id2," and no ticks give an empty string.
            Dim sStatus As New StringBuilder
            For Each Item As DataRowView In chkStatus.CheckedItems
                sStatus.Append(Item.Item("ID"))
                sStatus.Append(",")
            Next
            ' SelectedValue is the ID column of the chosen supplier row, converted through its
            ' text form into a Guid.
            Dim SupplierID As New Guid(cboSupplier.SelectedValue.ToString)
            ' The To date is moved to its last second: a To date of day D becomes D+1 00:00:00
            ' minus one second, i.e. D 23:59:59, while the From date starts at 00:00:00.
            dgvConsignmentHeader.DataSource = Consignment.List(sStatus.ToString, dtpConsignmentDateFrom.Value.Date, dtpConsignmentDateTo.Value.Date.AddDays(1).AddSeconds(-1), Nothing, SupplierID).DefaultView
            AddFormatToColumns()
            ' The detail grid is refreshed only once a consignment has been chosen; until then it
            ' keeps whatever it last showed.
            If Consignment IsNot Nothing Then
                dgvConsignmentUseDetails.DataSource = Consignment.Consignment_Waste_Report(Consignment.ID.ToString).DefaultView
                AddFormatToColumns_DetailGrid()
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    Private Sub AddFormatToColumns()
        Try
            If dgvConsignmentHeader.ColumnCount > 0 Then
                ' Hide Columns
                For Each Col As DataGridViewColumn In dgvConsignmentHeader.Columns
                    ' Guid columns such as IDs are hidden but stay in the grid, so handlers can
                    ' still read the ID cell.
                    If Col.ValueType Is GetType(Guid) Then Col.Visible = False
                Next
                If Not dgvConsignmentHeader.Columns("Status Code") Is Nothing Then dgvConsignmentHeader.Columns("Status Code").Visible = False

                ' Add Spacer
                If dgvConsignmentHeader.Columns("Spacer") Is Nothing Then
                    ' An empty Fill column takes up the spare width; the existence check keeps
                    ' repeated LoadData calls from adding a second one.
                    dgvConsignmentHeader.Columns.Add("Spacer", String.Empty)
                    dgvConsignmentHeader.Columns("Spacer").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                End If
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    Private Sub AddFormatToColumns_DetailGrid()
        Try
            ' Mirrors AddFormatToColumns for the detail grid, without the Status Code rule.
            If dgvConsignmentUseDetails.Columns IsNot Nothing AndAlso dgvConsignmentUseDetails.ColumnCount > 0 Then
                ' Hide Columns
                For Each Col As DataGridViewColumn In dgvConsignmentUseDetails.Columns
                    If Col.ValueType Is GetType(Guid) Then Col.Visible = False
                Next
                ' Add Spacer
                If dgvConsignmentUseDetails.Columns("Spacer") Is Nothing Then
                    dgvConsignmentUseDetails.Columns.Add("Spacer", String.Empty)
                    dgvConsignmentUseDetails.Columns("Spacer").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                End If
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
#End Region

#Region "Events"
    ''' <summary>
    ''' Reached through BeginInvoke from the ItemCheck handler, so CheckedItems already reflects the
    ''' new tick when LoadData reads it.
    ''' </summary>
    Private Sub chkStatus_SelectedIndexChanged(sender As Object, e As EventArgs)
        Try
            LoadData()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Reporting.frmConsignment_Waste.chkStatus_SelectedIndexChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
    Private Sub dtpConsignmentDateTo_ValueChanged(sender As Object, e As EventArgs)
        Try
            LoadData()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Reporting.frmConsignment_Waste.dtpConsignmentDateTo_ValueChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
    Private Sub dtpConsignmentDateFrom_ValueChanged(sender As Object, e As EventArgs)
        Try
            LoadData()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Reporting.frmConsignment_Waste.dtpConsignmentDateFrom_ValueChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
    Private Sub cboSupplier_SelectedValueChanged(sender As Object, e As EventArgs)
        Try
            LoadData()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Reporting.frmConsignment_Waste.cboSupplier_SelectedValueChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Despite its name this handles CellClick, so a single click on any cell picks the
    ''' consignment.
    ''' </summary>
    Private Sub dgvConsignmentHeader_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvConsignmentHeader.CellClick
        Try
            If dgvConsignmentHeader.Rows IsNot Nothing AndAlso dgvConsignmentHeader.Rows.Count > 0 Then
                If dgvConsignmentHeader.SelectedRows IsNot Nothing Then
                    Dim DR As DataGridViewRow = dgvConsignmentHeader.SelectedRows(0)
                    ' Reads the hidden ID column of the first selected row and loads that
                    ' consignment as the shared Consignment.
                    Dim ID As Guid = New Guid(DR.Cells("ID").Value.ToString)
                    Consignment = New Consignment(ID)
                    ' Reloads both grids, re-querying the header list as well as the new
                    ' consignment's waste details.
                    LoadData()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Reporting.frmConsignment_Waste.dgvConsignmentHeader_CellDoubleClick", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Prints or exports one report covering every consignment currently listed in the header grid,
    ''' so the active filters decide its content; with an empty grid nothing happens.
    ''' </summary>
    Private Sub cmdPrint_Range_Click(sender As Object, e As EventArgs) Handles cmdPrint_Range.Click
        Dim CMR As CrystalDecisions.CrystalReports.Engine.ReportDocument = Nothing
        Try
            If dgvConsignmentHeader.RowCount > 0 Then

                ' The ID list uses the same trailing-comma form as the status filter, for example
                ' "id1,id2,".
                Dim sIDs As New StringBuilder
                For Each DR As DataGridViewRow In dgvConsignmentHeader.Rows
                    sIDs.Append(DR.Cells("ID").Value.ToString)
                    sIDs.Append(",")
                Next

                ' The template is expected in a Reports folder beside the application's
                ' executable; if it is missing the user is told the full path instead.
                Dim sReportFile As String = My.Application.Info.DirectoryPath & "\Reports\Consignment_Waste.rpt"
                If IO.File.Exists(sReportFile) Then
                    CMR = New CrystalDecisions.CrystalReports.Engine.ReportDocument
                    CMR.Load(sReportFile)
                    ' Set connection String
                    CMR = Reports.Connections.CrystalConnectionString(CMR)
                    ' Parameter names must match those defined in the template, or Crystal raises
                    ' an error that the Catch below shows.
                    CMR.SetParameterValue("@ConsignmentHeader", sIDs.ToString)
                    ' Add Parameters
                    CMR.SetParameterValue("CurrentDate", Date.Today.Date.ToLongDateString)
                    ' Add Settings to Report for Footer & Logo
                    Settings_Reports.AddToReport(CMR, "ALL", "Footer Information", "FooterInformation")
                    Settings_Reports.AddToReport(CMR, "ALL", "Company Logo", "imgLogo")

                    If chkPrintToPrinter.Checked Then

                        ' One collated copy; start and end pages of 0 ask Crystal to print all
                        ' pages.
                        CMR.PrintToPrinter(1, True, 0, 0)

                    Else
                        ' Save to PDF
                        Using oSave As New SaveFileDialog
                        oSave.FileName = "Consignment Waste Report"
                        ' The filter offers only .pdf files, and nothing is written if the user
                        ' cancels the dialog.
                        oSave.Filter = "*.pdf|*.pdf"
                        If oSave.ShowDialog = Windows.Forms.DialogResult.OK Then
                            CMR.ExportToDisk(CrystalDecisions.Shared.ExportFormatType.PortableDocFormat, oSave.FileName)
                        End If
                        End Using
                    End If
                Else
                    MessageBox.Show(String.Format("The report template cannot be found: {0}{1}", Environment.NewLine, sReportFile), "404 File not found", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If


            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Reporting.frmConsignment_Waste.cmdPrint_Range_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        Finally
            ' Runs on success, failure or a missing template, closing and releasing the report so
            ' repeated prints do not pile up open report documents.
            If CMR IsNot Nothing Then
                CMR.Close()
                CMR.Dispose()
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Prints or exports the same template for just the consignment last clicked; with none chosen
    ''' nothing happens.
    ''' </summary>
    Private Sub cmdPrint_Click(sender As Object, e As EventArgs) Handles cmdPrint.Click
        Dim CMR As CrystalDecisions.CrystalReports.Engine.ReportDocument = Nothing
        Try
            ' Prints the consignment last clicked in the grid; with none chosen nothing is printed.
            If Consignment IsNot Nothing Then
                Dim sReportFile As String = My.Application.Info.DirectoryPath & "\Reports\Consignment_Waste.rpt"
                If IO.File.Exists(sReportFile) Then
                    CMR = New CrystalDecisions.CrystalReports.Engine.ReportDocument
                    CMR.Load(sReportFile)
                    CMR = Reports.Connections.CrystalConnectionString(CMR)
                    ' Passes a single ID with no trailing comma, unlike the range print, to the
                    ' same parameter.
                    CMR.SetParameterValue("@ConsignmentHeader", Consignment.ID.ToString)
                    CMR.SetParameterValue("CurrentDate", Date.Today.Date.ToLongDateString)
                    Settings_Reports.AddToReport(CMR, "ALL", "Footer Information", "FooterInformation")
                    Settings_Reports.AddToReport(CMR, "ALL", "Company Logo", "imgLogo")
                    If chkPrintToPrinter.Checked Then
                        CMR.PrintToPrinter(1, True, 0, 0)
                    Else
                        Using oSave As New SaveFileDialog
                        oSave.FileName = "Consignment Waste Report"
                        oSave.Filter = "*.pdf|*.pdf"
                        If oSave.ShowDialog = Windows.Forms.DialogResult.OK Then
                            CMR.ExportToDisk(CrystalDecisions.Shared.ExportFormatType.PortableDocFormat, oSave.FileName)
                        End If
                        End Using
                    End If
                Else
                    MessageBox.Show(String.Format("The report template cannot be found: {0}{1}", Environment.NewLine, sReportFile), "404 File not found", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Reporting.frmConsignment_Waste.cmdPrint_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        Finally
            If CMR IsNot Nothing Then
                CMR.Close()
                CMR.Dispose()
            End If
        End Try
    End Sub
#End Region

End Class
