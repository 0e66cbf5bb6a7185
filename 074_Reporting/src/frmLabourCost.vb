' Windows Forms screen that shows labour cost figures in a grid for a date range and a chosen
' person or gang, then prints or exports the matching Crystal report as a PDF. Callers must open
' it through the Show or ShowDialog overloads so that CurrentUser is set before Load runs the
' user, role and licence checks. Once loaded, the report-type radio buttons, date pickers and
' combos all lead to LoadData, which fetches one result set, wraps it in dvData and binds it to
' the grid. cmdSearch_Click filters that bound view, and cmdPrint_Click rebuilds the report
' parameters from the same controls.
Imports Common_Tasks
Imports DalviTra
Imports System.Security.Permissions
Imports System.Text
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports PritaRia.Licensed_Modules


''' <summary>
''' dvData always holds the view the grid is bound to. LoadData replaces it on every reload, so a
''' search filter applied to it lasts only until the next reload.
''' </summary>
Public Class frmLabourCost
        'Current user
        Private Property CurrentUser As User

        ''' <summary>
        ''' Used for code ran on FormLoad execution.
        ''' </summary>
        Protected booIsFormLoaded As Boolean = False

        'Dataview object to bind the data to. 
        Dim dvData As New DataView


#Region "Form opening methods"

    ''' <summary>
    ''' Shadows, not Overrides: a call made through a plain Form reference reaches the base
    ''' ShowDialog, which leaves CurrentUser as Nothing, so Load shows the invalid start-up message
    ''' and closes. The owner's WindowState is copied so a maximised owner opens a maximised report
    ''' screen.
    ''' </summary>
    Public Shadows Function ShowDialog(_Owner As Form, _CurrentUser As User) As DialogResult
        Me.CurrentUser = _CurrentUser
        Me.Owner = _Owner
        Me.WindowState = _Owner.WindowState
        Return MyBase.ShowDialog()
    End Function

    ''' <summary>
    ''' Modeless twin of ShowDialog. It sets the same user, owner and window state before the form's
    ''' Load event runs.
    ''' </summary>
    Public Shadows Sub Show(_Owner As Form, _CurrentUser As User)
        Me.CurrentUser = _CurrentUser
        Me.Owner = _Owner
        Me.WindowState = _Owner.WindowState
        MyBase.Show()
    End Sub

#End Region

#Region "Form load events"

    Private Sub frmLabourCost_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The checks run in a fixed order: user present, then role, then licence. Any failure
        ' closes the form before booIsFormLoaded is set, so the combos are never filled for a
        ' rejected user.
        Try
            'Ensure that we have a valid user. 
            If CurrentUser Is Nothing Then
                MessageBox.Show(Template.TemplateValue("Application_Invalid_StartUp"), InvalidStartup_Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Me.Close()
                Exit Sub

            'Is the current user an admin, labour rep or HR? 
            ElseIf Not CurrentUser.IsInRole("Admin") AndAlso Not CurrentUser.IsInRole("Labour") AndAlso Not CurrentUser.IsInRole("HR") Then
                MessageBox.Show(Template.TemplateValue("Application_Access_Denied"), Access_Denied_Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Me.Close()
                Exit Sub
            End If

            'Is the module licensed? 
            If Not (PritaRia.Licensed_Modules.Labour) Then
                MessageBox.Show(PritaRia.Licensed_Modules.Not_Licensed_Module_Message, PritaRia.Licensed_Modules.LicenseMessage_Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Close()
                Exit Sub
            End If


            'Set the form loaded variable to true (used for code that needs to be ran after the form has been loaded).
            booIsFormLoaded = True

            'Call the combo load method.
            LoadCombos()

            ' The group boxes are set for the initial radio selection before any handler is
            ' attached, so the right filter panel shows before the first reload.
            GroupBoxesVisibility()
            'Handles
            AddHandler optExcelGrossPay.CheckedChanged, AddressOf LoadData    
            ' These three buttons are wired here rather than through a Handles clause. Their
            ' CheckedChanged events therefore only reach LoadData after loading has finished. The
            ' other options reach LoadData through the Handles list on that method.
            AddHandler optIndirectReport.CheckedChanged, AddressOf LoadData    
            AddHandler optGang_ByDay.CheckedChanged, AddressOf LoadData    

            'Handle copying.
            AddHandler dgLabourCosts.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp

        Catch ex As Exception
            'There has been an error reading the data from the database. 
            MessageBox.Show(ex.Message & Environment.NewLine & "(" & Me.GetType().ToString() & "." & System.Reflection.MethodInfo.GetCurrentMethod().Name & ")")
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

#End Region

#Region "Form closing methods"

    ''' <summary>
    ''' Disposing here means a caller of ShowDialog gets back a form that is already disposed and
    ''' cannot show it again.
    ''' </summary>
    Private Sub frmLabourCost_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        MyBase.Dispose()
    End Sub

#End Region

#Region "User defined methods"


    ''' <summary>
    ''' LoadData is also attached to this event. The people list is rebuilt from Person.List, using
    ''' the active-only flag.
    ''' </summary>
    Private Sub chkActiveEmployees_CheckedChanged(sender As Object, e As EventArgs) Handles chkActiveEmployees.CheckedChanged
        Try
            LoadCombos()
        Catch ex As Exception
            MessageBox.Show(ex.Message & Environment.NewLine & "(" & Me.GetType().ToString() & "." & System.Reflection.MethodInfo.GetCurrentMethod().Name & ")")
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub



    ''' <summary>
    ''' Load combos with data.
    ''' </summary>
    Private Sub LoadCombos()

        Try

            ' The flag stops the combos from being filled by events that fire before Load has
            ' passed its checks.
            If booIsFormLoaded = True Then
                'People.
                cboPeople.DataSource = Person.List(chkActiveEmployees.Checked)
                'Add the select option. 
                Dim _row As DataRow = CType(cboPeople.DataSource, DataTable).NewRow()
                ' The first row is a synthetic "ALL" entry keyed by Guid.Empty. LoadData passes
                ' that value straight to the data layer, while cmdPrint_Click turns it into DBNull
                ' for the @Person parameter.
                _row("ID") = Guid.Empty
                _row("Surname") = "ALL"
                CType(cboPeople.DataSource, DataTable).Rows.InsertAt(_row, 0)

                'Set fields and values
                cboPeople.DisplayColumns = "Number;Surname"
                cboPeople.ValueMember = "ID"
            End If


            If booIsFormLoaded = True Then
                'Gangs, including "Own Gangs" and "All Gangs".
                cboGang.DataSource = Supplier.List(True, False, False, Nothing, True)
                'Add the select option. 
                Dim _row As DataRow = CType(cboGang.DataSource, DataTable).NewRow()
                ' Guid.Empty marks the "OWN LABOUR" entry. LoadData passes it on as a real gang
                ' id, with booAllGangs left False.
                _row("ID") = Guid.Empty
                _row("Name") = "OWN LABOUR"
                CType(cboGang.DataSource, DataTable).Rows.InsertAt(_row, 0)
                'Set fields and values
                    Dim _rowAll As DataRow = CType(cboGang.DataSource, DataTable).NewRow()
                    ' DBNull marks "ALL GANGS". Because it is inserted at index 0 after OWN
                    ' LABOUR, the list order is ALL GANGS, OWN LABOUR, then the suppliers.
                    ' LoadData and cmdPrint_Click both test for DBNull to set the all-gangs flag.
                    _rowAll("ID") = DBNull.Value
                    _rowAll("Name") = "ALL GANGS"
                CType(cboGang.DataSource, DataTable).Rows.InsertAt(_rowAll, 0)
                    cboGang.DisplayColumns = "Name"
                cboGang.ValueMember = "ID"

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message & Environment.NewLine & "(" & Me.GetType().ToString() & "." & System.Reflection.MethodInfo.GetCurrentMethod().Name & ")")
            Log.Exception(CurrentUser, ex)
        End Try

    End Sub


    Private Sub dtpDateTo_ValueChanged(sender As Object, e As EventArgs) Handles dtpDateTo.ValueChanged
        Try
            ' Resetting dtpDateTo raises ValueChanged again, and the range then passes. LoadData,
            ' which also handles both pickers, reloads with the corrected range.
            If dtpDateTo.Value.Date < dtpDateFrom.Value.Date Then
                MessageBox.Show(My.Resources.Strings.Date_Range_Error_Body, My.Resources.Strings.Date_Range_Error_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                dtpDateTo.Value = dtpDateFrom.Value
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message & Environment.NewLine & "(" & Me.GetType().ToString() & "." & System.Reflection.MethodInfo.GetCurrentMethod().Name & ")")
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Single reload point for every filter control. It clears the grid, runs whichever query
    ''' matches the checked option, adds a Spacer column, binds the result and then formats the
    ''' grid. If no option is checked, dvData stays Nothing and the grid is left empty.
    ''' </summary>
    Private Sub LoadData(sender As Object, e As EventArgs) Handles optGang.CheckedChanged, optPerson.CheckedChanged, dtpDateTo.ValueChanged, optPersonPayAudit.CheckedChanged, dtpDateFrom.ValueChanged, cboGang.SelectedValueChanged, cboPeople.SelectedValueChanged, chkActiveEmployees.CheckedChanged
        Try

            ' Changing the radio selection raises CheckedChanged on both the button being cleared
            ' and the button being set. Returning for the unchecked one stops the data from
            ' loading twice. The exact type comparison means a RadioButton subclass would not take
            ' this path.
            If sender.GetType() = GetType(RadioButton) Then
                If Not CType(sender, RadioButton).Checked Then
                    Exit Sub
                End If
                GroupBoxesVisibility()
            End If


            Me.Cursor = Cursors.WaitCursor

            ' The grid is unbound before the query runs, so a failed query leaves it empty rather
            ' than showing stale rows.
            dvData = Nothing
            dgLabourCosts.DataSource = Nothing

            If optPerson.Checked Then

                ' The end bound is the chosen To day plus one day minus one second, which is
                ' 23:59:59 on that day. Rows stamped any time on the last day are therefore
                ' included.
                dvData = New DataView(DalviTra.Labour.PeopleLabourCost(dtpDateFrom.Value.Date, dtpDateTo.Value.Date.AddDays(1).AddSeconds(-1), cboPeople.SelectedValue, chkActiveEmployees.Checked))

                ' The extra empty column is added to the underlying table. AddFormatColumns sets
                ' it to Fill so it soaks up the spare grid width.
                dvData.Table.Columns.Add("Spacer")
            End If

            ' Gang combo mapping: DBNull (ALL GANGS) gives booAllGangs True with guiGang unset;
            ' Guid.Empty (OWN LABOUR) gives guiGang = Guid.Empty; a supplier row gives its own id.
            ' With no selection, both stay at their defaults.
            Dim booAllGangs As Boolean = False
            Dim guiGang As Nullable(Of Guid)
            If IsDBNull(cboGang.SelectedValue) Then
                booAllGangs = True
            Else
                If Not (cboGang.SelectedValue Is Nothing) Then
                    guiGang = New Guid(cboGang.SelectedValue.ToString())
                End If
            End If

            If optGang.Checked Then
                dvData = New DataView(DalviTra.Labour.GangLabourCost(dtpDateFrom.Value.Date, dtpDateTo.Value.Date.AddDays(1).AddSeconds(-1), booAllGangs, guiGang))

                dvData.Table.Columns.Add("Spacer")
            End If


            If optGang_ByDay.Checked Then
                dvData = New DataView(DalviTra.Labour.GangLabourCostByDay(dtpDateFrom.Value.Date, dtpDateTo.Value.Date.AddDays(1).AddSeconds(-1), booAllGangs, guiGang))

                dvData.Table.Columns.Add("Spacer")
            End If


            If optPersonPayAudit.Checked Then
                dvData = New DataView(DalviTra.Labour.PeopleLabourCostAudit(dtpDateFrom.Value.Date, dtpDateTo.Value.Date.AddDays(1).AddSeconds(-1), cboPeople.SelectedValue, chkActiveEmployees.Checked))

                dvData.Table.Columns.Add("Spacer")
            End If
            If optIndirectReport.Checked Then
                dvData = New DataView(DalviTra.Labour.PeopleOnIndirectTask(dtpDateFrom.Value.Date, dtpDateTo.Value.Date.AddDays(1).AddSeconds(-1), cboPeople.SelectedValue, chkActiveEmployees.Checked))

                dvData.Table.Columns.Add("Spacer")
            End If

            If optExcelGrossPay.Checked Then
                ' The Excel gross pay option is filtered by gang, so the gang panel is forced
                ' visible here as well as in GroupBoxesVisibility.
                grpGang.Visible = True
                dvData = New DataView(DalviTra.Labour.Gross_Pay_Reporting(dtpDateFrom.Value.Date, dtpDateTo.Value.Date.AddDays(1).AddSeconds(-1), booAllGangs, guiGang))

                dvData.Table.Columns.Add("Spacer")
            End If

            'Assign the data to the grid. 
            dgLabourCosts.DataSource = dvData

            ' Columns only exist once the DataSource is bound, so formatting has to run after the
            ' assignment.
            AddFormatColumns()

            Allignments()

        Catch ex As Exception
            MessageBox.Show(ex.Message & Environment.NewLine & "(" & Me.GetType().ToString() & "." & System.Reflection.MethodInfo.GetCurrentMethod().Name & ")")
            Log.Exception(CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub


    ''' <summary>
    ''' Search data within the grid.
    ''' </summary>
    Private Sub cmdSearch_Click(sender As Object, e As EventArgs) Handles cmdSearch.Click

        Dim sbFilter As New StringBuilder
        Try

            'Show the user that we are doing some work for them. 
            Me.Cursor = Cursors.WaitCursor

            ' The grid's DataSource is the dvData view, so the filter returned by
            ' WELTERA_Functions.Search works on the rows already loaded. It does not requery.
            If dgLabourCosts.DataSource IsNot Nothing Then
                'Sets the grid's DataView - RowFilter.
                Dim dv As DataView = dgLabourCosts.DataSource
                dv.RowFilter = WELTERA_Functions.Search(dv, txtSearch.Text)
            End If

            'Give the focus back to our search box.
            txtSearch.Focus()

        Catch ex As Exception
            MessageBox.Show(ex.Message & Environment.NewLine & "(" & Me.GetType().ToString() & "." & System.Reflection.MethodInfo.GetCurrentMethod().Name & ")")
            Log.Exception(CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try

    End Sub


    Private Sub dtpDateFrom_ValueChanged(sender As Object, e As EventArgs) Handles dtpDateFrom.ValueChanged
        Try
            If dtpDateTo.Value.Date < dtpDateFrom.Value.Date Then
                MessageBox.Show(My.Resources.Strings.Date_Range_Error_Body, My.Resources.Strings.Date_Range_Error_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                dtpDateTo.Value = dtpDateFrom.Value
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message & Environment.NewLine & "(" & Me.GetType().ToString() & "." & System.Reflection.MethodInfo.GetCurrentMethod().Name & ")")
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Add formatting to any columns within the grid.
    ''' </summary>
    Sub AddFormatColumns()
        Try

            ' Every result set that has rows is expected to carry Spacer and Surname columns. A
            ' missing one throws, and the exception ends the method before the Guid columns are
            ' hidden.
            If dgLabourCosts.Rows.Count > 0 Then
                'Resize columns.
                dgLabourCosts.Columns("Spacer").AutoSizeMode = Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
                dgLabourCosts.Columns("Spacer").HeaderText = String.Empty
                dgLabourCosts.Columns("Surname").Width = 200

            End If

            'Hide any Guid columns. 
            For Each column As DataGridViewColumn In dgLabourCosts.Columns
                ' Id columns are hidden by their type, and the two on-cost columns by their header
                ' text. The lookups by name assume the header still equals the column name.
                If column.ValueType Is GetType(System.Guid) Then
                    column.Visible = False
                End If

                If column.HeaderText = "GangOnCost" Then
                    dgLabourCosts.Columns("GangOnCost").Visible = False
                End If


                If column.HeaderText = "OwnLabourOnCost" Then
                    dgLabourCosts.Columns("OwnLabourOnCost").Visible = False
                End If
            Next

        Catch ex As Exception
            MessageBox.Show(ex.Message & Environment.NewLine & "(" & Me.GetType().ToString() & "." & System.Reflection.MethodInfo.GetCurrentMethod().Name & ")")
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Add column allignments to any columns within the grid.
    ''' </summary>
    Sub Allignments()
        Try
            ' Date, Int32 and Decimal columns, values and headers alike, are right-aligned. Any
            ' other type keeps the default alignment.
            For Each column As DataGridViewColumn In dgLabourCosts.Columns
                If column.ValueType Is GetType(System.DateTime) Then
                    column.DefaultCellStyle.Alignment = Windows.Forms.DataGridViewContentAlignment.MiddleRight
                    column.HeaderCell.Style.Alignment = Windows.Forms.DataGridViewContentAlignment.MiddleRight
                ElseIf column.ValueType Is GetType(System.Int32) Then
                    column.DefaultCellStyle.Alignment = Windows.Forms.DataGridViewContentAlignment.MiddleRight
                    column.HeaderCell.Style.Alignment = Windows.Forms.DataGridViewContentAlignment.MiddleRight
                ElseIf column.ValueType Is GetType(System.Decimal) Then
                    column.DefaultCellStyle.Alignment = Windows.Forms.DataGridViewContentAlignment.MiddleRight
                    column.HeaderCell.Style.Alignment = Windows.Forms.DataGridViewContentAlignment.MiddleRight
                End If
            Next

        Catch ex As Exception
            MessageBox.Show(ex.Message & Environment.NewLine & "(" & Me.GetType().ToString() & "." & System.Reflection.MethodInfo.GetCurrentMethod().Name & ")")
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdPrint_Click(sender As Object, e As EventArgs) Handles cmdPrint.Click
        Dim report As ReportDocument = Nothing
        Try
            Dim reportToLoad As String = ""

            Me.Cursor = Cursors.WaitCursor

            ' Only five options map to a template. With optExcelGrossPay checked, reportToLoad
            ' stays empty, the path points at the Reports folder itself, File.Exists returns False
            ' for it, and the not-found message is shown.
            If optPerson.Checked Then
                reportToLoad = "Labour_Gross_Pay.rpt"
            ElseIf optGang.Checked Then
                reportToLoad = "Labour_Gang_Report.rpt"
            ElseIf optGang_ByDay.Checked Then
                reportToLoad = "Labour_Gang_Report_By_Day.rpt"
            ElseIf optPersonPayAudit.Checked Then
                reportToLoad = "Labour_Gross_Pay_Audit.rpt"
            ElseIf optIndirectReport.Checked Then
                reportToLoad = "Labour_Indirect_Task.rpt"
            End If

            Dim fullReportPath As String = My.Application.Info.DirectoryPath & "\Reports\" & reportToLoad

            If System.IO.File.Exists(fullReportPath) Then

                report = New ReportDocument()
                report.Load(fullReportPath)

                'Set new connection string.
                report = Reports.Connections.CrystalConnectionString(report)

                ' Settings_Reports.AddToReport is called with the same "ALL" scope here for the
                ' footer and later for the logo.
                Settings_Reports.AddToReport(report, "ALL", "Footer Information", "FooterInformation")

                If optPerson.Checked Or optPersonPayAudit.Checked Or optIndirectReport.Checked Then
                    report.SetParameterValue("EmployeeName", cboPeople.Text)

                    ' The synthetic ALL person (Guid.Empty) is sent as DBNull. A real person is
                    ' sent as the id string in braces, for example "{" & id & "}".
                    If cboPeople.SelectedValue.ToString() <> Guid.Empty.ToString() Then
                        report.SetParameterValue("@Person", "{" & cboPeople.SelectedValue.ToString() & "}")
                    Else
                        report.SetParameterValue("@Person", DBNull.Value)
                    End If
                    report.SetParameterValue("@DateFrom", dtpDateFrom.Value.Date)
                    report.SetParameterValue("@DateTo", dtpDateTo.Value.Date.AddDays(1).AddSeconds(-1))
                    report.SetParameterValue("@Active", chkActiveEmployees.Checked)
                    'Encryption key.
                    report.SetParameterValue("@PeopleEncryptionkey", Encryption.Key_People)
                End If


                'handle gang selection. 
                If optGang.Checked Then
                    report.SetParameterValue("GangName", cboGang.Text)

                    Dim booAllGangs As Boolean = False
                    ' guiGang starts as Guid.Empty. For ALL GANGS (DBNull), @AllGangs is True and
                    ' @Gang is DBNull. For OWN LABOUR (Guid.Empty), @AllGangs is False and @Gang
                    ' is still DBNull, because the empty id is sent as null here, unlike in
                    ' LoadData.
                    Dim guiGang As New Guid(System.Guid.Empty.ToString)
                    If IsDBNull(cboGang.SelectedValue) Then
                        booAllGangs = True
                    Else
                        guiGang = New Guid(cboGang.SelectedValue.ToString)
                    End If

                    report.SetParameterValue("@AllGangs", booAllGangs)
                    If guiGang.ToString <> Guid.Empty.ToString() Then
                        report.SetParameterValue("@Gang", "{" & guiGang.ToString & "}")
                    Else
                        report.SetParameterValue("@Gang", DBNull.Value)
                    End If

                    report.SetParameterValue("@DateFrom", dtpDateFrom.Value.Date)
                    report.SetParameterValue("@DateTo", dtpDateTo.Value.Date.AddDays(1).AddSeconds(-1))
                    'Encryption key.
                    report.SetParameterValue("@PeopleEncryptionKey", Encryption.Key_People)

                End If
                ' Same parameter set as the gang report, applied to the by-day template.
                If optGang_ByDay.Checked Then
                    report.SetParameterValue("GangName", cboGang.Text)

                    Dim booAllGangs As Boolean = False
                    Dim guiGang As New Guid(System.Guid.Empty.ToString)
                    If IsDBNull(cboGang.SelectedValue) Then
                        booAllGangs = True
                    Else
                        guiGang = New Guid(cboGang.SelectedValue.ToString)
                    End If

                    report.SetParameterValue("@AllGangs", booAllGangs)
                    If guiGang.ToString <> Guid.Empty.ToString() Then
                        report.SetParameterValue("@Gang", "{" & guiGang.ToString & "}")
                    Else
                        report.SetParameterValue("@Gang", DBNull.Value)
                    End If

                    report.SetParameterValue("@DateFrom", dtpDateFrom.Value.Date)
                    report.SetParameterValue("@DateTo", dtpDateTo.Value.Date.AddDays(1).AddSeconds(-1))
                    'Encryption key.
                    report.SetParameterValue("@PeopleEncryptionKey", Encryption.Key_People)

                End If

                Settings_Reports.AddToReport(report, "ALL", "Company Logo", "imgLogo")

                ' Prints one collated copy, and start and end pages of 0 print the whole report.
                ' Otherwise the report is exported to a PDF that the user names.
                If chkAutoPrint.Checked Then
                    report.PrintToPrinter(1, True, 0, 0)
                Else
                    Using saveFile As New System.Windows.Forms.SaveFileDialog
                    If optPerson.Checked Then
                        ' The default file name carries a timestamp to the second, so repeated
                        ' exports do not offer the same name.
                        saveFile.FileName = "Gross Pay Report" & " " & Format(Now, "yyyy-MM-dd HH-mm-ss") & ".pdf"
                    ElseIf optGang.Checked Then
                        saveFile.FileName = "Labour Gang Report" & " " & Format(Now, "yyyy-MM-dd HH-mm-ss") & ".pdf"
                    ElseIf optGang_ByDay.Checked Then
                        saveFile.FileName = "Labour Gang Report By Day" & " " & Format(Now, "yyyy-MM-dd HH-mm-ss") & ".pdf"
                    ElseIf optPersonPayAudit.Checked Then
                        saveFile.FileName = "Labour Gross Pay Audit Report" & " " & Format(Now, "yyyy-MM-dd HH-mm-ss") & ".pdf"
                    ElseIf optIndirectReport.Checked Then
                        saveFile.FileName = "Labour Indirect Task Report" & " " & Format(Now, "yyyy-MM-dd HH-mm-ss") & ".pdf"
                    End If

                    saveFile.Filter = "*.pdf|*.pdf"
                    If saveFile.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        report.ExportToDisk(ExportFormatType.PortableDocFormat, saveFile.FileName)
                    End If
                    End Using
                End If
            Else
                MessageBox.Show("The report template cannot be found: " & vbCr & fullReportPath, "404 File not found", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

        Catch ex As CrystalDecisions.CrystalReports.Engine.DataSourceException
            MessageBox.Show(ex.Message & vbNewLine & "Reporting.frmLabour.cmdPrint_Click")
        Catch ex As Exception
            MessageBox.Show(ex.Message & vbNewLine & "Reporting.frmLabour.cmdPrint_Click")
        Finally
            Me.Cursor = Cursors.Default
            ' Close and Dispose run on every path, including errors, once a ReportDocument has
            ' been created.
            If report IsNot Nothing Then
                report.Close()
                report.Dispose()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' People options show grpPeople. Gang options move grpGang to grpPeople's left edge and show
    ''' it in its place. The Excel option shows grpGang at its designer position, because the second
    ''' If has already hidden it and left it unmoved.
    ''' </summary>
    Private Sub GroupBoxesVisibility()
        Try
            grpGang.Visible = False
            grpPeople.Visible = False
            If optPerson.Checked Or optPersonPayAudit.Checked Or optIndirectReport.Checked Then
                grpPeople.Visible = True
                grpGang.Visible = False
            Else
                grpPeople.Visible = False
            End If
            If optGang.Checked OrElse optGang_ByDay.Checked
                grpGang.Left = grpPeople.Left
                grpGang.Visible = True
                grpPeople.Visible = False
            Else
                grpGang.Visible = False
            End If
            If optExcelGrossPay.Checked
                grpGang.Visible = True
            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message & Environment.NewLine & "(" & Me.GetType().ToString() & "." & System.Reflection.MethodInfo.GetCurrentMethod().Name & ")")
            Log.Exception(CurrentUser, ex)
        End Try



    End Sub


#End Region

End Class
