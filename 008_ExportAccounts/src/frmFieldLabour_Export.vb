' Lets an Admin or HR user review field labour cost rows for a date range and gang, then export
' them to Excel or print them as a report. Load checks the user's roles, fills the gang list with
' an ALL entry and calls LoadData. Every later filter change (either date, the gang, or the
' no-gang box) calls LoadData again to rebuild the grid's view. The export and print handlers read
' the same controls rather than the grid, so each repeats the same mapping: ALL means no gang
' filter, and the no-gang box overrides the selected gang. CurrentUser must be set through the
' Show or ShowDialog overloads before Load runs.
Imports DalviTra
Imports Common_Tasks
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared


Public Class frmFieldLabour_Export

    ''' <summary>
    ''' Set by the Show and ShowDialog overloads. Load closes the form when it is still Nothing, and
    ''' every error log call passes it.
    ''' </summary>
    Public Property CurrentUser As User
    ''' <summary>
    ''' The grid's current source. LoadData replaces it with a new view on each call, so a search
    ''' filter set on the old view does not carry over.
    ''' </summary>
    Protected dvLabour As DataView

#Region " User Interface "

    ''' <summary>
    ''' Stores the user before showing, so the Load handler's role check has someone to test.
    ''' </summary>
    Public Overloads Function ShowDialog(User As User) As Windows.Forms.DialogResult
        CurrentUser = User
        Return MyBase.ShowDialog()
    End Function

    Public Overloads Sub Show(User As User)
        CurrentUser = User
        MyBase.Show()
    End Sub

#End Region

#Region " Form Methods "

    Private Sub frmFieldLabour_Export_Load(sender As Object, e As EventArgs) Handles Me.Load

        Try

            If CurrentUser Is Nothing Then
                MessageBox.Show(My.Resources.Strings.Security_Startup_Body,
                            My.Resources.Strings.Security_Startup_Caption,
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Exclamation)
                Me.Close()
                Exit Sub
            Else
                ' Only users in the Admin or HR role get past this point; anyone else sees the
                ' warning and the form closes before any data is loaded.
                If Not (CurrentUser.IsInRole("Admin") Or CurrentUser.IsInRole("HR")) Then
                    MessageBox.Show(My.Resources.Strings.Security_Check_Body,
                           My.Resources.Strings.Security_Check_Caption,
                           MessageBoxButtons.OK,
                           MessageBoxIcon.Exclamation)
                    Me.Close()
                    Exit Sub
                End If
            End If

            ' The supplier list becomes the gang list. A row with an empty Guid is put first to
            ' stand for ALL, and LoadData, export and print all read Guid.Empty as no gang filter.
            cboGang.DataSource = Supplier.List(True, False, False, , True)
            Dim dr As DataRow
            dr = CType(cboGang.DataSource, DataTable).NewRow
            dr("ID") = Guid.Empty
            dr("Name") = "ALL"
            CType(cboGang.DataSource, DataTable).Rows.InsertAt(dr, 0)

            cboGang.DisplayMember = "Name"
            cboGang.ValueMember = "ID"

            cboGang.SelectedIndex = 0

            ' The handler is attached only after the data source, members and first index are set,
            ' so binding the list does not run LoadData while SelectedValue may not yet be a Guid.
            ' LoadData is then called once explicitly below.
            AddHandler cboGang.SelectedValueChanged, AddressOf cboGang_SelectedValueChanged

            LoadData()

        Catch ex As Exception
            MessageBox.Show(ex.Message,
                            "External.Export_Accounts.frmFieldLabour_Export_Load",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try

    End Sub

    Protected Sub LoadData()

        Try

            Dim Gang_ID As Nullable(Of Guid) = Nothing
            ' Guid.Empty is the ALL row, so it maps to Nothing, which asks the list for every
            ' gang.
            If CType(cboGang.SelectedValue, Guid) = Guid.Empty Then
                Gang_ID = Nothing
            Else
                Gang_ID = CType(cboGang.SelectedValue, Guid)
            End If

            ' The no-gang box overrides the combo: Gang_ID is cleared, and the checked state is
            ' passed on as its own argument.
            If chkNoGang.Checked Then
                Gang_ID = Nothing
            End If

            ' Both dates are cut to midnight, so the range is passed as whole days starting at
            ' midnight.
            dvLabour = New DataView(FieldLabour_Cost.List(dtpFromDate.Value.Date, dtpToDate.Value.Date, Gang_ID, (chkNoGang.Checked)))
            ' An empty Spacer column is added to the returned table so that AddFormatColumns can
            ' stretch it to fill the grid width.
            dvLabour.Table.Columns.Add("Spacer")
            dgLabour.DataSource = dvLabour

            AddFormatColumns()

        Catch ex As Exception
            MessageBox.Show(ex.Message,
                            "External.Export_Accounts.frmFieldLabour_Export.LoadData",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Styles the grid after each rebind: the spacer fills spare width with no header, every Guid
    ''' column is hidden, the listed columns become read-only and Exported is hidden. Each named
    ''' column must exist in the table from FieldLabour_Cost.List; a missing one raises an error
    ''' that is shown and logged, and the settings after it are skipped.
    ''' </summary>
    Sub AddFormatColumns()

        Try

            ' The Spacer settings are applied with or without rows.
            If dgLabour.Columns.Contains("Spacer") Then
                dgLabour.Columns("Spacer").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                dgLabour.Columns("Spacer").HeaderText = String.Empty
            End If

            For Each dc As DataGridViewColumn In dgLabour.Columns
                If dc.ValueType Is GetType(Guid) Then
                    dc.Visible = False
                End If
            Next

            dgLabour.Columns("Person_External_Code").ReadOnly = True
            dgLabour.Columns("Person_FullName").ReadOnly = True
            dgLabour.Columns("Job_Date").ReadOnly = True
            dgLabour.Columns("TimeOn").ReadOnly = True
            dgLabour.Columns("TimeOff").ReadOnly = True
            dgLabour.Columns("BreakTime_Minutes").ReadOnly = True
            dgLabour.Columns("Task_Name").ReadOnly = True
            dgLabour.Columns("Crop_Name").ReadOnly = True
            dgLabour.Columns("Minutes_Normal_Time").ReadOnly = True
            dgLabour.Columns("Minutes_Overtime").ReadOnly = True
            dgLabour.Columns("Minutes_Total").ReadOnly = True
            dgLabour.Columns("Pay_Rate_Normal").ReadOnly = True
            dgLabour.Columns("Pay_Rate_Overtime").ReadOnly = True
            dgLabour.Columns("Pay_Amount_Overtime").ReadOnly = True
            dgLabour.Columns("Pay_Amount_Total").ReadOnly = True
            dgLabour.Columns("Exported").Visible = False


        Catch ex As Exception
            MessageBox.Show(ex.Message,
                            "External.Export_Accounts.frmFieldLabour_Export.AddFormatColumns",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try

    End Sub

    Private Sub frmFieldLabour_Export_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed

        ' Frees the form and its controls as soon as it closes.
        Dispose()

    End Sub

#End Region

#Region " Form Input "

    ''' <summary>
    ''' Any date change reloads the grid with a fresh view, so an earlier search filter is not
    ''' reapplied.
    ''' </summary>
    Private Sub dtpFromDate_ValueChanged(sender As Object, e As EventArgs) Handles dtpFromDate.ValueChanged

        Try

            LoadData()


        Catch ex As Exception
            MessageBox.Show(ex.Message,
                            "External.Export_Accounts.frmFieldLabour_Export.dtpFromDate_ValueChanged",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try

    End Sub

    Private Sub dtpToDate_ValueChanged(sender As Object, e As EventArgs) Handles dtpToDate.ValueChanged

        Try

            LoadData()

        Catch ex As Exception
            MessageBox.Show(ex.Message,
                            "External.Export_Accounts.frmFieldLabour_Export.dtpToDate_ValueChanged",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try

    End Sub

    Private Sub cmdSearch_Click(sender As Object, e As EventArgs) Handles cmdSearch.Click

        Try

            Cursor = Cursors.WaitCursor

            If dgLabour IsNot Nothing Then
                Dim dvData As DataView = CType(dgLabour.DataSource, DataView)
                ' The filter text is built from the search box by WELTERA_Functions.Search and
                ' applied to the grid's current view. A later reload replaces the view and drops
                ' the filter.
                dvData.RowFilter = WELTERA_Functions.Search(dvData, txtSearch.Text)
            End If

            txtSearch.Focus()

        Catch ex As Exception
            MessageBox.Show(ex.Message,
                            "External.Export_Accounts.frmFieldLabour_Export.cmdSearch_Click",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        Finally
            Cursor = Cursors.Arrow
        End Try

    End Sub

    Private Sub cmdExportPOD_Click(sender As Object, e As EventArgs) Handles cmdExportPOD.Click

        Try

            ' Works out the gang selection the same way as LoadData. NoGang is kept separately
            ' because it decides which account rows survive below.
            Dim Gang_ID As Nullable(Of Guid) = Nothing
            Dim NoGang As Boolean = False
            If CType(cboGang.SelectedValue, Guid) = Guid.Empty Then
                Gang_ID = Nothing
            Else
                Gang_ID = CType(cboGang.SelectedValue, Guid)
            End If

            If chkNoGang.Checked Then
                NoGang = True
                Gang_ID = Nothing
            End If

            Dim export As New List(Of KeyValuePair(Of String, DataTable))

            ' Holds one row per supplier plus a Pay_Roll row with an empty ID. Each row that
            ' remains after the filters below becomes one worksheet, named by its Accounting Code.
            Dim dtAccounts As DataTable = Supplier.List(True, False, False, , True)
            Dim drAccount As DataRow = dtAccounts.NewRow
            drAccount("ID") = Guid.Empty
            drAccount("Accounting Code") = My.Resources.Strings.Pay_Roll
            dtAccounts.Rows.Add(drAccount)

            ' A chosen gang keeps only its own row, which also drops the Pay_Roll row. With NoGang
            ' set, only the Pay_Roll row is kept; without it, the Pay_Roll row is removed. For
            ' example, ALL with the box clear leaves every supplier row, gang G leaves just G's
            ' row, and the box checked leaves just Pay_Roll.
            If Gang_ID.HasValue Then
                Dim drToRemove As New List(Of DataRow)
                ' Rows are collected first and removed after the loop, because removing from Rows
                ' while a For Each walks it would break the enumeration.
                For Each dr As DataRow In dtAccounts.Rows
                    Dim simple As Guid = CType(dr("ID"), Guid)
                    If Gang_ID <> simple Then
                        drToRemove.Add(dr)
                    End If
                Next
                For Each dr As DataRow In drToRemove
                    dtAccounts.Rows.Remove(dr)
                    dtAccounts.AcceptChanges()
                Next
            End If

            If NoGang = True Then
                Dim drToRemove As New List(Of DataRow)
                For Each dr As DataRow In dtAccounts.Rows
                    If CType(dr("ID"), Guid) <> Guid.Empty Then
                        drToRemove.Add(dr)
                    End If
                Next
                For Each dr As DataRow In drToRemove
                    dtAccounts.Rows.Remove(dr)
                    dtAccounts.AcceptChanges()
                Next
            End If

            If NoGang = False Then
                Dim drToRemove As New List(Of DataRow)
                For Each dr As DataRow In dtAccounts.Rows
                    If CType(dr("ID"), Guid) = Guid.Empty Then
                        drToRemove.Add(dr)
                    End If
                Next
                For Each dr As DataRow In drToRemove
                    dtAccounts.Rows.Remove(dr)
                    dtAccounts.AcceptChanges()
                Next
            End If

            For Each dr As DataRow In dtAccounts.Rows
                Dim Accounting_Code As String = dr("Accounting Code").ToString
                ' Each remaining account is queried on its own ID (Guid.Empty for Pay_Roll)
                ' together with the NoGang flag. Accounts with no rows in the range are left out
                ' of the export.
                Dim dt As DataTable = FieldLabour_Cost.List_Crop_Task(dtpFromDate.Value.Date, dtpToDate.Value.Date, New Guid(dr("ID").ToString), NoGang)
                If dt.Rows.Count > 0 Then
                    Dim accountsdata As New KeyValuePair(Of String, DataTable)(Accounting_Code, dt)
                    export.Add(accountsdata)
                End If
            Next

            If export.Count > 0 Then

                Dim sfd As New SaveFileDialog
                sfd.Filter = "Excel File (*.xlsx)|*.xlsx"
                ' The suggested file name carries both dates as day, month and year separated by
                ' spaces.
                sfd.FileName = String.Format("Labour Report {0} - {1}", dtpFromDate.Value.ToString("dd MM yyyy"), dtpToDate.Value.ToString("dd MM yyyy"))

                If sfd.ShowDialog = Windows.Forms.DialogResult.OK Then

                    Dim exp As New ExportToExcel(sfd.FileName)
                    For Each accounts As KeyValuePair(Of String, DataTable) In export
                        ' Accounts with an empty Accounting Code are dropped here. The export can
                        ' therefore end up empty even when data was found, and that case falls to
                        ' the failed message below.
                        If Not (String.IsNullOrEmpty(accounts.Key)) Then
                            exp.DataTables.Add(accounts.Key, accounts.Value)
                        End If
                    Next

                    If exp.DataTables.Count > 0 Then
                        exp.Export(False, "dd-MMM-yy")
                        MessageBox.Show(My.Resources.Strings.Export_Complete,
                                 My.Resources.Strings.Exported,
                                 MessageBoxButtons.OK,
                                 MessageBoxIcon.Information)
                    Else
                        MessageBox.Show(My.Resources.Strings.Export_Failed_Body,
                                       My.Resources.Strings.Export_Failed_Caption,
                                       MessageBoxButtons.OK,
                                       MessageBoxIcon.Information)
                    End If

                End If
            Else
                MessageBox.Show(My.Resources.Strings.Export_Failed_Body,
                              My.Resources.Strings.Export_Failed_Caption,
                              MessageBoxButtons.OK,
                              MessageBoxIcon.Information)
            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message,
                            "External.Export_Accounts.frmFieldLabour_Export.cmdExportPOD_Click",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try

    End Sub


    Private Sub cmdPrint_Click(sender As Object, e As EventArgs) Handles cmdPrint.Click

        ' Declared outside the Try so the Finally block can close and dispose whichever document
        ' was created, even after an error.
        Dim rptDocument As ReportDocument = Nothing


        Try

            Cursor = Cursors.WaitCursor

            Dim Gang_ID As Nullable(Of Guid) = Nothing
            If CType(cboGang.SelectedValue, Guid) = Guid.Empty Then
                Gang_ID = Nothing
            Else
                Gang_ID = CType(cboGang.SelectedValue, Guid)
            End If

            If chkNoGang.Checked Then
                Gang_ID = Nothing
            End If

            Dim reportfilename As String = String.Empty

            ' The no-gang case uses its own template and its own data query. Both templates are
            ' read from the Reports folder beside the executable.
            If chkNoGang.Checked Then
                reportfilename = "FieldLabour_NoGang.rpt"
            Else
                reportfilename = "FieldLabour2.rpt"
            End If

            Dim reportpath As String = My.Application.Info.DirectoryPath & "\Reports\" & reportfilename

            If System.IO.File.Exists(reportpath) Then

                rptDocument = New ReportDocument()

                Dim Report_Data As DataTable
                rptDocument.Load(reportpath)

                ' The document returned here replaces the loaded one and is the one used from here
                ' on.
                rptDocument = Reports.Connections.CrystalConnectionString_FieldLabour(rptDocument)

                If chkNoGang.Checked Then
                    ' The end date is pushed to the last second of that day, so a To date at
                    ' midnight becomes 23:59:59 the same day and times on the final day are
                    ' included. The grid query instead passes midnight.
                    Report_Data = FieldLabour_Cost.LabourCost_Report_List_No_Gang(dtpFromDate.Value.Date, dtpToDate.Value.Date.AddDays(1).AddSeconds(-1), Gang_ID, (chkNoGang.Checked))
                    rptDocument.SetDataSource(Report_Data)
                Else
                    Report_Data = FieldLabour_Cost.LabourCost_Report_List(dtpFromDate.Value.Date, dtpToDate.Value.Date.AddDays(1).AddSeconds(-1), Gang_ID, (chkNoGang.Checked))
                    rptDocument.SetDataSource(Report_Data)
                End If

                Settings_Reports.AddToReport(rptDocument, "ALL", "Company Logo", "imgLogo")
                ' The report parameters get the plain day values, not the stretched end time used
                ' for the data.
                rptDocument.SetParameterValue("DateFrom", dtpFromDate.Value.Date)
                rptDocument.SetParameterValue("DateTo", dtpToDate.Value.Date)

                If Not (chkNoGang.Checked) Then
                    ' cboGang.Text is the displayed name, so the report shows ALL as the gang name
                    ' when no single gang is chosen.
                    rptDocument.SetParameterValue("Gang_Name", cboGang.Text)
                Else
                    rptDocument.SetParameterValue("Gang_Name", "No Gang")
                End If

                If chkAutoPrint.Checked Then
                    ' Sends one collated copy to the printer; a start and end page of 0 prints
                    ' every page.
                    rptDocument.PrintToPrinter(1, True, 0, 0)
                Else

                    Dim pdfdialog As New SaveFileDialog
                    ' Without auto print, the user picks a PDF path. The default name is stamped
                    ' with the current time to the second, so repeated exports get different
                    ' names.
                    pdfdialog.FileName = String.Format("{0} {1}.pdf", "Field Labour Report", Format(Now, "yyyy-MM-dd HH-mm-ss"))
                    pdfdialog.Filter = "*.pdf|*.pdf"

                    If (pdfdialog.ShowDialog() = Windows.Forms.DialogResult.OK) Then
                        rptDocument.ExportToDisk(ExportFormatType.PortableDocFormat, pdfdialog.FileName)
                    End If

                End If

            Else
                MessageBox.Show(String.Format("The report template cannot be found: {0}{1}", vbCr, reportpath), "404 File not found", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

        Catch ex As DataSourceException
            ' Errors in printing are only shown here, not passed to Log.Exception as in the other
            ' handlers.
            MessageBox.Show(String.Format("{0}{1}({2})",
                                          ex.Message, vbNewLine,
                                          "Reporting.External.Export_Accounts.frmFieldLabour_Export.cmdPrint_Click"))
        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})",
                                          ex.Message, vbNewLine,
                                          "Reporting.External.Export_Accounts.frmFieldLabour_Export.cmdPrint_Click"))
        Finally
            Cursor = Cursors.Arrow
            If rptDocument IsNot Nothing Then
                rptDocument.Close()
                rptDocument.Dispose()
            End If
        End Try

    End Sub


    ''' <summary>
    ''' Attached in Load rather than with Handles, for the reason noted there. Reloads the grid for
    ''' the newly selected gang.
    ''' </summary>
    Private Sub cboGang_SelectedValueChanged(sender As Object, e As EventArgs)

        Try

            LoadData()

        Catch ex As Exception
            MessageBox.Show(ex.Message,
                            "External.Export_Accounts.frmFieldLabour_Export.cboGang_SelectedIndexChanged",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try

    End Sub

    Private Sub chkNoGang_CheckedChanged(sender As Object, e As EventArgs) Handles chkNoGang.CheckedChanged

        Try

            ' The combo is disabled while the no-gang box is checked, since LoadData, export and
            ' print all ignore the selected gang in that case.
            If chkNoGang.Checked Then
                cboGang.Enabled = False
            Else
                cboGang.Enabled = True
            End If

            LoadData()

        Catch ex As Exception
            MessageBox.Show(ex.Message,
                            "External.Export_Accounts.frmFieldLabour_Export.chkNoGang_CheckedChanged",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try

    End Sub

#End Region

End Class
