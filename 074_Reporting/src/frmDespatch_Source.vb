' Provides a despatch source form that lists despatch data for a date range and product group, and
' prints or exports the matching Crystal reports. The Show and ShowDialog overloads store the user
' on frmPurchases.CurrentUser, and the Load handler checks that value for a valid Admin or
' Despatch user before filling the product group list. Every change to either date picker or to
' the product group reruns LoadData to refresh the grid, but only once booIsFormLoad is set at the
' end of Load. The print button builds one or two reports from the same parameter values.
Imports DalviTra
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.IO

Public Class frmDespatch_Source

#Region "Public properties"
    ''' <summary>
    ''' Shared backing field, so every instance of the form sees the same user; the exception
    ''' logging calls in this class pass this value.
    ''' </summary>
    Private Shared _CurrentUser As DalviTra.User

    Public Shared Property CurrentUser() As DalviTra.User
        Get
            Return _CurrentUser
        End Get
        Set(ByVal value As DalviTra.User)
            _CurrentUser = value
        End Set
    End Property

    ''' <summary>
    ''' Hides the base ShowDialog so callers must supply a user; it is stored on
    ''' frmPurchases.CurrentUser, which the Load handler then validates.
    ''' </summary>
    Public Shadows Function ShowDialog(ByVal User As User) As DialogResult
        frmPurchases.CurrentUser = User
        Return MyBase.ShowDialog()
    End Function

    Public Shadows Sub Show(ByVal User As User)
        frmPurchases.CurrentUser = User
        MyBase.Show()
    End Sub

    Protected Reporting As DalviTra.Reporting
    Protected dvSource As DataView
    Protected booIsFormLoad As Boolean = False

#End Region

#Region "Event Declarations - Form Level"

#Region "frmDespatch_Source - Form Level"


#Region "frmDespatch_Source_FormClosed"
    ''' <summary>
    ''' Saves the application settings and disposes the form once it has closed.
    ''' </summary>
    Private Sub frmDespatch_Source_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        My.Settings.Save()
        Dispose()
    End Sub
#End Region

#Region "frmDespatch_Source_Load"
    Private Sub frmDespatch_Source_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        Try

            'Call Key Encryption
            If Debugger.IsAttached Then
                Dim oEncryption As New Encryption(New Guid("00000000-0000-0000-0000-000000000000"))
            End If

            ' Check that we are validated
            If frmPurchases.CurrentUser Is Nothing Then
                MessageBox.Show(Template.TemplateValue("Application_Invalid_StartUp"), "Invalid start up", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Me.Close()
                Exit Sub
            ElseIf Not (frmPurchases.CurrentUser.IsInRole("Admin") Or frmPurchases.CurrentUser.IsInRole("Despatch")) Then
                ' Check that the user is a member of the admin or despatch group
                MessageBox.Show(Template.TemplateValue("Application_Access_Denied"), "Access Denied", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Me.Close()
                Exit Sub
            End If

            ' Binding the list and inserting the row can raise SelectedValueChanged, which is why
            ' LoadData waits for booIsFormLoad.
            cboProductGroup.DataSource = DalviTra.Product_Group.ProductGroups(True, False, Nothing, True)
            Dim dr = CType(cboProductGroup.DataSource, DataTable).NewRow
            ' The "ALL" row carries Guid.Empty as its ID; cmdPrint_Click turns that value into a
            ' null @ProductGroup parameter, while LoadData passes it to DespatchSource as an empty
            ' Guid.
            dr("ID") = Guid.Empty
            dr("Name") = "ALL"
            CType(cboProductGroup.DataSource, DataTable).Rows.InsertAt(dr, 0)
            cboProductGroup.DisplayColumns = "Name"
            cboProductGroup.ValueMember = "ID"

            'This value ensures all data bound calls are not called before the form load has completed.
            booIsFormLoad = True

        Catch ex As Exception
            MessageBox.Show(ex.Message & vbNewLine & "(" & "Reporting.frmDespatch_Source.frmDespatch_Source_Load" & ")")
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub
#End Region

#Region "Event Declarations - Form Level"



    ''' <summary>
    ''' Rebuilds the grid's DataView from the current date pickers and selected product group.
    ''' Errors are rethrown with a location suffix so the calling event handler can show and log
    ''' them.
    ''' </summary>
    Protected Sub LoadData()
        Try

            If booIsFormLoad = True Then

                ' SelectedValue is converted through its string form back into a Guid, so the
                ' "ALL" row yields Guid.Empty here.
                dvSource = New DataView(DalviTra.Reporting.DespatchSource(dtpDateFrom.Value, dtpDateTo.Value, New Guid(cboProductGroup.SelectedValue.ToString)))
                dgSource.DataSource = dvSource
            End If

        Catch ex As Exception
            Throw New Exception(ex.Message & vbCr & "Reporting.frmProductionYield.LoadData")
        End Try
    End Sub

#End Region


#End Region

#End Region


#Region "***Private Event Declarations - Form Control Level***"

#Region "dtpDateFrom_ValueChanged"
    ''' <summary>
    ''' Handles value changes from both date pickers and the product group list, so any filter edit
    ''' refreshes the grid.
    ''' </summary>
    Private Sub dtpDateFrom_ValueChanged(sender As Object, e As System.EventArgs) Handles dtpDateFrom.ValueChanged, dtpDateTo.ValueChanged, cboProductGroup.SelectedValueChanged
        Try
            LoadData()
        Catch ex As Exception
            MessageBox.Show(ex.Message & vbNewLine & "(" & "Reporting.frmDespatch_Source.dtpDateFrom_ValueChanged" & ")")
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub
#End Region

#Region "cmdPrint_Click"
    ''' <summary>
    ''' Builds the despatch source report selected by the summary checkbox and the source option,
    ''' then prints it or exports it to PDF. The Finally block restores the cursor and closes the
    ''' last ReportDocument.
    ''' </summary>
    Private Sub cmdPrint_Click(sender As Object, e As System.EventArgs) Handles cmdPrint.Click
        Dim rptDoc As ReportDocument = Nothing
        Try

            Dim v As New DataTable


            ' The report is refused when any mixed pallet falls in the range; the range is checked
            ' over the same whole days used for @DateTo.
            If Pallet_Mixed.List2(dtpDateFrom.Value.Date, dtpDateTo.Value.Date.AddDays(1).AddSeconds(-1)).Rows.Count > 0 Then
                MessageBox.Show("You cannot run this report because you are using mixed pallets for the date range", "Report not allowed", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            Dim strReportName As String = ""
            Dim doubleReport As Boolean = False

            Me.Cursor = Cursors.WaitCursor
            ' The summary checkbox picks the summary or detail variant, and the option buttons
            ' pick production, directs, or both. If no option is checked, strReportName stays
            ' empty, so the file check fails and the not-found message is shown.
            If chkSummary.Checked = True Then
                If optViaProduction.Checked = True Then
                    strReportName = "Despatch_Source_Summary.rpt"
                ElseIf optViaDirects.Checked = True Then
                    strReportName = "Despatch_Source_Directs_Summary.rpt"
                ElseIf optBoth.Checked = True Then
                    doubleReport = True
                End If
            Else
                If optViaProduction.Checked = True Then
                    strReportName = "Despatch_Source.rpt"
                ElseIf optViaDirects.Checked = True Then
                    strReportName = "Despatch_Source_Directs.rpt"
                ElseIf optBoth.Checked = True Then
                    doubleReport = True
                End If
            End If

            ' For "both", the production template runs first; the end of each pass swaps in the
            ' directs template, so the second pass produces the directs report.
            If doubleReport = True Then
                If chkSummary.Checked = True Then
                    strReportName = "Despatch_Source_Summary.rpt"
                Else
                    strReportName = "Despatch_Source.rpt"
                End If
                For i = 1 To 2
                    Dim strReportFile As String = My.Application.Info.DirectoryPath & "\Reports\" & strReportName
                    If File.Exists(strReportFile) Then
                        ' Closes and disposes the first pass's document before loading the second
                        ' one; the Finally block handles only the last document.
                        If rptDoc IsNot Nothing Then rptDoc.Close() : rptDoc.Dispose()
                        rptDoc = New ReportDocument
                        rptDoc.Load(strReportFile)
                        rptDoc = Reports.Connections.CrystalConnectionString(rptDoc)
                        rptDoc.SetParameterValue("@ProductGroupName", cboProductGroup.Text)
                        rptDoc.SetParameterValue("@DateFrom", dtpDateFrom.Value.Date)
                        ' Extends the end date to the last second of that day, so a range ending
                        ' on one date includes records from 23:59:59 on that date.
                        rptDoc.SetParameterValue("@DateTo", dtpDateTo.Value.Date.AddDays(1).AddSeconds(-1))
                        Call Settings_Reports.AddToReport(rptDoc, "ALL", "Footer Information", "FooterInformation")
                        ' A real group is passed as its Guid text wrapped in braces; the "ALL"
                        ' entry (Guid.Empty) sends DBNull instead.
                        If Not cboProductGroup.SelectedValue.ToString = Guid.Empty.ToString Then rptDoc.SetParameterValue("@ProductGroup", "{" & cboProductGroup.SelectedValue.ToString & "}") Else rptDoc.SetParameterValue("@ProductGroup", DBNull.Value)
                        Call Settings_Reports.AddToReport(rptDoc, "ALL", "Company Logo", "imgLogo")
                        If chkAutoPrint.Checked = True Then
                            ' Prints one collated copy; page bounds of 0 and 0 print all pages.
                            rptDoc.PrintToPrinter(1, True, 0, 0)
                        Else
                            Using saveDialog As New SaveFileDialog
                            ' The default file name carries a timestamp with hyphens in the time
                            ' part, because colons are not allowed in Windows file names.
                            saveDialog.FileName = "Despatch Source Report" & " " & Format(Now(), "yyyy-MM-dd HH-mm-ss") & ".pdf"
                            saveDialog.Filter = "*.pdf|*.pdf"
                            If saveDialog.ShowDialog = DialogResult.OK Then
                                rptDoc.ExportToDisk(ExportFormatType.PortableDocFormat, saveDialog.FileName)
                            End If
                            End Using
                        End If

                    Else
                        MessageBox.Show("The report template cannot be found: " & vbCr & strReportFile, "404 File not found", MessageBoxButtons.OK, MessageBoxIcon.Stop)
                    End If
                    If chkSummary.Checked = True Then
                        strReportName = "Despatch_Source_Directs_Summary.rpt"
                    Else
                        strReportName = "Despatch_Source_Directs.rpt"
                    End If
                Next
            Else
                ' Single-report path: the same parameter setup as one pass of the loop above,
                ' using the template chosen earlier.
                Dim strReportFile As String = My.Application.Info.DirectoryPath & "\Reports\" & strReportName
                If File.Exists(strReportFile) Then
                    rptDoc = New ReportDocument
                    rptDoc.Load(strReportFile)
                    rptDoc = Reports.Connections.CrystalConnectionString(rptDoc)
                    rptDoc.SetParameterValue("@ProductGroupName", cboProductGroup.Text)
                    rptDoc.SetParameterValue("@DateFrom", dtpDateFrom.Value.Date)
                    rptDoc.SetParameterValue("@DateTo", dtpDateTo.Value.Date.AddDays(1).AddSeconds(-1))
                    Call Settings_Reports.AddToReport(rptDoc, "ALL", "Footer Information", "FooterInformation")
                    If Not cboProductGroup.SelectedValue.ToString = Guid.Empty.ToString Then rptDoc.SetParameterValue("@ProductGroup", "{" & cboProductGroup.SelectedValue.ToString & "}") Else rptDoc.SetParameterValue("@ProductGroup", DBNull.Value)
                    Call Settings_Reports.AddToReport(rptDoc, "ALL", "Company Logo", "imgLogo")
                    If chkAutoPrint.Checked = True Then
                        rptDoc.PrintToPrinter(1, True, 0, 0)
                    Else
                        Using saveDialog As New SaveFileDialog
                        saveDialog.FileName = "Despatch Source Report" & " " & Format(Now(), "yyyy-MM-dd HH-mm-ss") & ".pdf"
                        saveDialog.Filter = "*.pdf|*.pdf"
                        If saveDialog.ShowDialog = DialogResult.OK Then
                            rptDoc.ExportToDisk(ExportFormatType.PortableDocFormat, saveDialog.FileName)
                        End If
                        End Using
                    End If

                Else
                    MessageBox.Show("The report template cannot be found: " & vbCr & strReportFile, "404 File not found", MessageBoxButtons.OK, MessageBoxIcon.Stop)
                End If
            End If

        Catch ex As CrystalDecisions.CrystalReports.Engine.DataSourceException
            MessageBox.Show(ex.Message & vbNewLine & "(" & System.Reflection.MethodInfo.GetCurrentMethod.DeclaringType.ToString & "." & System.Reflection.MethodInfo.GetCurrentMethod.Name & ")")
            Log.Exception(CurrentUser, ex)
        Catch ex As Exception
            MessageBox.Show(ex.Message & vbNewLine & "(" & System.Reflection.MethodInfo.GetCurrentMethod.DeclaringType.ToString & "." & System.Reflection.MethodInfo.GetCurrentMethod.Name & ")")
            Log.Exception(CurrentUser, ex)
        Finally
            ' Runs on every exit, including the early return for mixed pallets, so the wait cursor
            ' is always cleared.
            Me.Cursor = Cursors.Arrow
            If rptDoc IsNot Nothing Then
                rptDoc.Close()
                rptDoc.Dispose()
            End If
        End Try
    End Sub
#End Region

#End Region

End Class
