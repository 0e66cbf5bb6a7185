' Shows stock for pallet types or tray types in one grid, chosen with two option buttons, and
' opens related forms for reports, requisitions and adjustments. The User passed to Show or
' ShowDialog is stored before the form loads, so Load and every error handler can log against it.
' Load checks a setting and both lists, then LoadDetails binds the chosen list through dvContent
' and AddFormatToColumns shapes the columns. Option changes, refresh and child dialogs that return
' OK all lead back to LoadDetails, while search filters the bound view in place.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports DalviTra

Public Class frmTray_Pallet_Stock_Maintenance
    Inherits Form

#Region "Declarations"
    ''' <summary>
    ''' Passed to every child dialog and to Log.Exception; it stays Nothing if the form is opened
    ''' through the base Form's parameterless Show or ShowDialog.
    ''' </summary>
    Protected Property CurrentUser As User
    ''' <summary>
    ''' The view currently bound to the grid; AddFormatToColumns adds the Spacer column to its
    ''' table.
    ''' </summary>
    Protected Property dvContent As DataView
#End Region

#Region "Show Dialog"
    ''' <summary>
    ''' The user is stored before MyBase.ShowDialog because Load runs during the show and needs it
    ''' for logging.
    ''' </summary>
    Public Shadows Function ShowDialog(User As User) As DialogResult
        CurrentUser = User
        Return MyBase.ShowDialog
    End Function
    Public Shadows Sub Show(User As User)
        CurrentUser = User
        MyBase.Show()
    End Sub
#End Region
    
#Region "Events"
    Private Sub frmTray_Pallet_Stock_Maintenance_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' The setting is compared after ToUpper, so any casing of TRUE enables the form; any
            ' other value closes it before anything loads.
            If Settings.Setting("EnableTrayPalletStock", False).ToUpper <> "TRUE" Then
                MessageBox.Show(My.Resources.Strings.ProgramNotEnabled, My.Resources.Strings._Error, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.Close()
                Return
            End If

            Dim pallets As DataTable = DalviTra.PalletType.List
            Dim trays As DataTable = DalviTra.TrayType.List(True)
            
            ' Both lists are fetched here only to decide which option buttons are usable;
            ' LoadDetails fetches the chosen one again.
            If pallets.Rows.Count = 0 And trays.Rows.Count = 0 Then
                MessageBox.Show(My.Resources.Strings.NoTraysOrPallets, My.Resources.Strings._Error, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.Close()
                Return
            End If
            ' When exactly one list is empty, its option is disabled and the other is checked,
            ' e.g. zero pallet rows leaves only optTray usable. Changing Checked raises
            ' CheckedChanged, which itself calls LoadDetails.
            If pallets.Rows.Count = 0 Then
                optPallet.Checked = False
                optPallet.Enabled = False
                optTray.Checked = True
            ElseIf trays.Rows.Count = 0 Then
                optTray.Checked = False
                optTray.Enabled = False
                optPallet.Checked = True
            End If

            LoadDetails()
            AddHandler dgTrayPalletStock.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp
        Catch ex As Exception
            MessageBox.Show(ex.Message, "frmTray_Pallet_Stock_Maintenance.Load")
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
#End Region

#Region "Functions"
    ''' <summary>
    ''' Only optPallet is tested: whenever it is unchecked the tray list loads, so the two buttons
    ''' map onto one condition.
    ''' </summary>
    Private Sub LoadDetails()
        Try
            Dim dt As DataTable
            If optPallet.Checked Then
                dt = PalletType.List()
            Else
                dt = TrayType.List(True)
            End If
            ' Binding the DefaultView rather than the table gives cmdSearch_Click a DataView whose
            ' RowFilter it can set.
            dvContent = dt.DefaultView
            dgTrayPalletStock.DataSource = dvContent
            AddFormatToColumns()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "frmTray_Pallet_Stock_Maintenance.LoadDetails")
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Runs after each bind, because a new data source regenerates the grid's columns.
    ''' </summary>
    Private Sub AddFormatToColumns()
        Try
            'Hide any guid columns
            For Each col As DataGridViewColumn In dgTrayPalletStock.Columns
                ' Hidden columns stay bound, so their cell values can still be read by the buttons
                ' below.
                If col.ValueType Is GetType(System.Guid) Then
                    col.Visible = False
                End If
            Next

            If dgTrayPalletStock.Columns("Spacer") Is Nothing Then
                ' Adding the column to the underlying table makes the bound grid generate a
                ' matching column; the check avoids a duplicate-name error when the table already
                ' has one.
                If dvContent.Table.Columns("Spacer") Is Nothing Then
                    dvContent.Table.Columns.Add("Spacer")
                End If
                ' Checked again because the grid column exists only if the grid picked up the new
                ' table column; Fill with an empty header lets this blank column take the leftover
                ' width.
                If dgTrayPalletStock.Columns("Spacer") IsNot Nothing Then
                    dgTrayPalletStock.Columns("Spacer").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                    dgTrayPalletStock.Columns("Spacer").HeaderText = String.Empty
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "frmTray_Pallet_Stock_Maintenance.AddFormatToColumns")
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Handles both buttons, and a switch unchecks one and checks the other, so LoadDetails runs
    ''' once for each of the two events.
    ''' </summary>
    Private Sub optPallet_CheckedChanged(sender As Object, e As EventArgs) Handles optTray.CheckedChanged, optPallet.CheckedChanged
        LoadDetails()
    End Sub
    Private Sub cmdReport_Click(sender As Object, e As EventArgs) Handles cmdReport.Click
        Try
            Using frm As New frmTray_Pallet_Stock_Report
            ' Uses the selected row, otherwise the first row, and parses its ID value through its
            ' text form into a Guid; optPallet.Checked tells the report which kind of item that
            ' Guid names.
            If dgTrayPalletStock.CurrentRow IsNot Nothing Then
                frm.ShowDialog(CurrentUser, optPallet.Checked, New Guid(dgTrayPalletStock.CurrentRow.Cells("ID").Value.ToString))
            ElseIf dgTrayPalletStock.Rows(0) IsNot Nothing Then
                frm.ShowDialog(CurrentUser, optPallet.Checked, New Guid(dgTrayPalletStock.Rows(0).Cells("ID").Value.ToString))
            End If
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.Message, "frmTray_Pallet_Stock_Maintenance.cmdReport_Click")
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
    Private Sub cmdRequisition_Click(sender As Object, e As EventArgs) Handles cmdRequisition.Click
        Try
            Using frm As New frmTray_Pallet_Stock_Requisition
            ' The grid reloads only when the requisition dialog returns OK, so a cancelled
            ' requisition leaves it unchanged.
            If frm.ShowDialog(CurrentUser) = DialogResult.OK Then LoadDetails()
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.Message, "frmTray_Pallet_Stock_Maintenance.cmdRequisition_Click")
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
    Private Sub cmdAdjustment_Click(sender As Object, e As EventArgs) Handles cmdAdjustment.Click
        Try
            Using frm As New frmTray_Pallet_Stock_Adjustments
            If dgTrayPalletStock.CurrentRow IsNot Nothing Then
                ' Same row choice as the report button, but this dialog takes the Guid before the
                ' pallet flag.
                If frm.ShowDialog(CurrentUser, New Guid(dgTrayPalletStock.CurrentRow.Cells("ID").Value.ToString), optPallet.Checked) = DialogResult.OK Then LoadDetails()
            ElseIf dgTrayPalletStock.Rows(0) IsNot Nothing Then
                If frm.ShowDialog(CurrentUser, New Guid(dgTrayPalletStock.Rows(0).Cells("ID").Value.ToString), optPallet.Checked) = DialogResult.OK Then LoadDetails()
            End If
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.Message, "frmTray_Pallet_Stock_Maintenance.cmdAdjustment_Click")
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
    Private Sub cmdSummaryReport_Click(sender As Object, e As EventArgs) Handles cmdSummaryReport.Click
        Dim rpt As ReportDocument = Nothing
        Try
            'Get the report location
            Dim reportFile As String = "TrayPallet_Stock_Summary.rpt"
            Cursor = Cursors.WaitCursor
            ' The template is looked up in a Reports folder inside the application's directory.
            Dim reportLocation As String = My.Application.Info.DirectoryPath & "\Reports\" & reportFile
            If IO.File.Exists(reportLocation) Then
                'Load the report into the report object and connect to the database using in built connection strings
                rpt = New ReportDocument()
                rpt.Load(reportLocation)
                ' The helper returns the report to use from here on, so its result replaces rpt.
                rpt = Reports.Connections.CrystalConnectionString(rpt)

                'Set the date parameters
                rpt.SetParameterValue("CurrentDate", WELTERA_Functions.CurrentDateTime.Date)

                'Add Company and Footer information to report
                Settings_Reports.AddToReport(rpt, "ALL", "Footer Information", "FooterInformation")
                Settings_Reports.AddToReport(rpt, "ALL", "Company Logo", "imgLogo")

                'Export or print the report
                If chkAutoPrint.Checked Then
                    'PrintToPrinter(int32 copies, bool collated, int32 startPageN, int32 endPageN)
                    rpt.PrintToPrinter(1, True, 0, 0)
                Else
                    ' Without auto print, the report is exported as a PDF to a path the user
                    ' picks; cancelling the dialog exports nothing.
                    Dim sfd As New SaveFileDialog
                    sfd.FileName = "Tray Pallet Summary Report.pdf"
                    sfd.Filter = "*.pdf|*.pdf"
                    If sfd.ShowDialog = DialogResult.OK Then
                        rpt.ExportToDisk(ExportFormatType.PortableDocFormat, sfd.FileName)
                    End If
                End If
            Else
                MessageBox.Show(String.Format("The report template cannot be found: {0}{1}", vbCr, reportLocation), "404 File not found", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Catch ex As CrystalDecisions.CrystalReports.Engine.DataSourceException
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbCrLf, "frmTray_Pallet_Stock_Report.cmdPrint_Click"))
            Log.Exception(CurrentUser, ex)
        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbCrLf, "frmTray_Pallet_Stock_Report.cmdPrint_Click"))
            Log.Exception(CurrentUser, ex)
        Finally
            ' Runs on every path, including a missing template, where rpt is still Nothing and
            ' only the cursor is reset.
            Cursor = Cursors.Arrow
            If rpt IsNot Nothing Then
                rpt.Close()
                rpt.Dispose()
            End If
        End Try
    End Sub
    Private Sub cmdSearch_Click(sender As Object, e As EventArgs) Handles cmdSearch.Click
        Try
            Cursor = Cursors.WaitCursor
            ' DataSource is the DataView bound by LoadDetails; the text from
            ' WELTERA_Functions.Search replaces any earlier filter on that view.
            If dgTrayPalletStock.DataSource IsNot Nothing Then
                Dim dv As DataView = dgTrayPalletStock.DataSource
                dv.RowFilter = WELTERA_Functions.Search(dv, txtSearch.Text)
            End If
            txtSearch.Focus()
        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbCrLf, "frmTray_Pallet_Stock_Report.cmdSearch_Click"))
            Log.Exception(CurrentUser, ex)
        Finally
            Cursor = Cursors.Arrow
        End Try
    End Sub
    ''' <summary>
    ''' Rebinds by calling the list for the checked option again.
    ''' </summary>
    Private Sub cmdRefresh_Click(sender As Object, e As EventArgs) Handles cmdRefresh.Click
        LoadDetails()
    End Sub
    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub
#End Region
End Class
