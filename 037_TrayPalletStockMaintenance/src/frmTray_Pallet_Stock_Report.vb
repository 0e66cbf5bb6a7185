' Shows the stock-log rows for one pallet type or one tray type over a date range in a grid, and
' prints or exports the same selection as a Crystal report. Callers open the form through the
' overloaded ShowDialog or Show, which set the mode flag, type ID and matching type object before
' Load runs. Load sets the title and a default one-month range, then LoadDetails queries the log
' and AddFormatToColumns tidies the grid. Changing either date reloads the grid, and the report
' button sends the same mode, ID and dates to the report as parameters.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports DalviTra

Public Class frmTray_Pallet_Stock_Report

#Region " Local Variables "
    Protected Property CurrentUser As User
    Protected Property dvContent As DataView
    Protected Property PalletMode As Boolean
    ''' <summary>
    ''' Only one of TrayType and PalletType is set, chosen by PalletMode; the other stays Nothing.
    ''' </summary>
    Protected Property TrayType As TrayType
    Protected Property PalletType As PalletType
    Protected Property TypeID As Guid
#End Region

#Region " Show methods "
    ''' <summary>
    ''' State is set before the base ShowDialog so Load can read it; the inherited parameterless
    ''' ShowDialog leaves both type objects Nothing, and Load then fails inside its Try.
    ''' </summary>
    Public Overloads Function ShowDialog(User As User, _PalletMode As Boolean, _ID As Guid) As DialogResult
        Me.CurrentUser = User
        Me.PalletMode = _PalletMode
        Me.TypeID = _ID
        If Me.PalletMode Then
            Me.PalletType = New PalletType(_ID)
        Else
            Me.TrayType = New TrayType(_ID)
        End If
        Return MyBase.ShowDialog()
    End Function

    ''' <summary>
    ''' Does the same setup as the ShowDialog overload, but shows the form modelessly.
    ''' </summary>
    Public Shadows Sub Show(User As User, _PalletMode As Boolean, _ID As Guid)
        Me.CurrentUser = User
        Me.PalletMode = _PalletMode
        Me.TypeID = _ID
        If Me.PalletMode Then
            Me.PalletType = New PalletType(_ID)
        Else
            Me.TrayType = New TrayType(_ID)
        End If
        MyBase.Show()
    End Sub
#End Region

#Region " Form Events "
    Private Sub frmTray_Pallet_Stock_Report_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            If PalletMode Then
                ' The label's designer text acts as the format string, and the upper-cased type
                ' name fills its placeholder.
                lblTitle.Text = String.Format(lblTitle.Text, Me.PalletType.Name.ToString.ToUpper)
            Else
                lblTitle.Text = String.Format(lblTitle.Text, Me.TrayType.Name.ToString.ToUpper)
            End If

            ' Assigning the pickers can raise ValueChanged, so the grid may load more than once
            ' while the form opens.
            dtpDateFrom.Value = Now.AddMonths(-1)
            dtpDateTo.Value = Now

            Me.LoadDetails()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "frmTray_Pallet_Stock_Report.Load")
            Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub

    Private Sub LoadDetails()
        Try
            Dim dt As DataTable
            If PalletMode Then
                ' The upper bound is one second before the next midnight. For example, a To date
                ' of 5 March gives 5 March 23:59:59, so the whole last day is included. The unused
                ' type filter is passed as Nothing.
                dt = Logs_TrayPalletStock.List(Me.PalletType.ID, Nothing, dtpDateFrom.Value.Date, dtpDateTo.Value.Date.AddDays(1).AddSeconds(-1))
            Else
                dt = Logs_TrayPalletStock.List(Nothing, Me.TrayType.ID, dtpDateFrom.Value.Date, dtpDateTo.Value.Date.AddDays(1).AddSeconds(-1))
            End If
            ' The view is kept so that AddFormatToColumns can add columns to its underlying table.
            Me.dvContent = dt.DefaultView
            dgTrayPalletStock.DataSource = Me.dvContent

            Me.AddFormatToColumns()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "frmTray_Pallet_Stock_Report.LoadDetails")
            Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub

    Private Sub AddFormatToColumns()
        Try
            For Each c As DataGridViewColumn In dgTrayPalletStock.Columns
                ' Key columns of type Guid are hidden from the user.
                If c.ValueType() Is GetType(System.Guid) Then c.Visible = False
            Next

            ' Hides the name column that belongs to the other mode.
            If Me.PalletMode Then
                If dgTrayPalletStock.Columns("Tray Name") IsNot Nothing Then dgTrayPalletStock.Columns("Tray Name").Visible = False
            Else
                If dgTrayPalletStock.Columns("Pallet Name") IsNot Nothing Then dgTrayPalletStock.Columns("Pallet Name").Visible = False
            End If

            If dgTrayPalletStock.Columns("Spacer") Is Nothing Then
                ' Adds an empty column to the bound table; the re-check below applies only if the
                ' grid generated a matching column, which then fills the leftover width.
                If dvContent.Table.Columns("Spacer") Is Nothing Then dvContent.Table.Columns.Add("Spacer")
                If dgTrayPalletStock.Columns("Spacer") IsNot Nothing Then
                    dgTrayPalletStock.Columns("Spacer").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                    dgTrayPalletStock.Columns("Spacer").HeaderText = String.Empty
                End If
            End If

            If dgTrayPalletStock.Columns("EnteredDate") IsNot Nothing Then
                dgTrayPalletStock.Columns("EnteredDate").HeaderText = "Entered Date"
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "frmTray_Pallet_Stock_Report.AddFormatToColumns")
            Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' A single handler serves both pickers, so any change to either end of the range requeries the
    ''' log.
    ''' </summary>
    Private Sub dtpDateFrom_ValueChanged(sender As Object, e As EventArgs) Handles dtpDateFrom.ValueChanged, dtpDateTo.ValueChanged
        Me.LoadDetails()
    End Sub
#End Region

#Region " Print Report "
    Private Sub cmdReport_Click(sender As Object, e As EventArgs) Handles cmdReport.Click
        Try
            Dim ReportName As String = "TrayPallet_Stock_Individual.rpt"
            Cursor = Cursors.WaitCursor
            ' The template is expected in a Reports folder beside the executable.
            Dim ReportPath As String = My.Application.Info.DirectoryPath & "\Reports\" & ReportName
            If System.IO.File.Exists(ReportPath) Then
                Dim rpt As New ReportDocument
                Try
                rpt.Load(ReportPath)

                ' The helper returns the report with its connection applied, so the variable is
                ' reassigned.
                rpt = Reports.Connections.CrystalConnectionString(rpt)

                If PalletMode Then
                    rpt.SetParameterValue("strTypeName", Me.PalletType.Name)
                    rpt.SetParameterValue("strPalletOrTray", "Pallet")
                Else
                    rpt.SetParameterValue("strTypeName", Me.TrayType.Name)
                    rpt.SetParameterValue("strPalletOrTray", "Tray")
                End If
                ' The ID is sent wrapped in braces, and the date bounds match those used for the
                ' grid.
                rpt.SetParameterValue("@TypeID", $"{{{Me.TypeID.ToString}}}")
                rpt.SetParameterValue("@DateFrom", dtpDateFrom.Value.Date)
                rpt.SetParameterValue("@DateTo", dtpDateTo.Value.Date.AddDays(1).AddSeconds(-1))

                rpt.SetParameterValue("@EncryptionKey", Encryption.Key_Users)

                Settings_Reports.AddToReport(rpt, "ALL", "Footer Information", "FooterInformation")
                Settings_Reports.AddToReport(rpt, "ALL", "Company Logo", "imgLogo")

                If chkAutoPrint.Checked Then
                    ' Prints one collated copy; zero for both page bounds requests every page.
                    rpt.PrintToPrinter(1, True, 0, 0)
                Else
                    Dim dlg As New SaveFileDialog
                    If PalletMode Then
                        dlg.FileName = $"Pallet Stock Report {PalletType.Name}.pdf"
                    Else
                        dlg.FileName = $"Tray Stock Report {TrayType.Name}.pdf"
                    End If
                    ' Exports only if the user confirms the save dialog; cancelling does nothing.
                    dlg.Filter = "*.pdf|*.pdf"
                    If dlg.ShowDialog = DialogResult.OK Then
                        rpt.ExportToDisk(ExportFormatType.PortableDocFormat, dlg.FileName)
                    End If
                End If
                Finally
                    ' Runs on every path once the document exists, releasing it even when loading
                    ' or exporting throws.
                    rpt.Close()
                    rpt.Dispose()
                End Try
            Else
                MessageBox.Show($"The report template cannot be found: {vbCr}{ReportPath}", "404 File not found", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Catch cEx As CrystalDecisions.CrystalReports.Engine.DataSourceException
            MessageBox.Show($"{cEx.Message}{vbCrLf}(frmTray_Pallet_Stock_Report.cmdPrint_Click)")
            Log.Exception(Me.CurrentUser, cEx)
        Catch ex As Exception
            MessageBox.Show($"{ex.Message}{vbCrLf}(frmTray_Pallet_Stock_Report.cmdPrint_Click)")
            Log.Exception(Me.CurrentUser, ex)
        Finally
            ' Restores the cursor whether or not the report succeeded.
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub
#End Region

End Class
