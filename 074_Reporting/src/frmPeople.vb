' Shows a grid of people in one of four modes picked by radio buttons: on site, on a production
' line, indirect exceptions, or not on site. The grid is narrowed by a date range, site, line and
' person, and the form can print or export a matching Crystal report. Callers must open it through
' the Show or ShowDialog overloads that take the current user, because Load refuses to continue
' without one. Load then checks roles and licensing, fills the combos and the grid, and only then
' wires the change handlers. Nearly every control change ends in LoadData, which picks the data
' source for the mode, applies a RowFilter from the combos and formats the grid columns. Each
' query widens the To date to the last second of that day.
Imports DalviTra
Imports Reports

Public Class frmPeople

#Region "Properties"

    'This Form in Logic
    '==================
    'We Are looking to Produce a Form is to display a list of People broken down by Mode.
    '     All People On site
    '     People On Line
    '     People Indirect Exception (A person On Site with no corresponding people On Line)
    '     People Not On Site
    'The data will be viewed on screen and can be printed or saved as a PDF report
    'The intended Filter Options are
    'Date From
    'Date To
    'Site
    'Production Line
    'Person

#End Region

#Region "Generic Declarations"

    ''' <summary>
    ''' Set only by the Show and ShowDialog overloads before the form loads; Load checks it and
    ''' exception logging passes it along.
    ''' </summary>
    Private Property CurrentUser As User

#End Region

#Region "Opening and Closing Methods"

    ''' <summary>
    ''' Shadows the base ShowDialog so the user and owner are stored before the Load event runs,
    ''' which happens inside MyBase.ShowDialog. Opening the form through the plain base method
    ''' leaves CurrentUser as Nothing, and Load then closes the form with the invalid start-up
    ''' message.
    ''' </summary>
    Public Shadows Function ShowDialog(_Owner As Form, _CurrentUser As User) As DialogResult

        Me.CurrentUser = _CurrentUser
        Me.Owner = _Owner
        ' The form opens in the same maximised, minimised or normal state as its owner.
        Me.WindowState = _Owner.WindowState

        Return MyBase.ShowDialog()

    End Function

    ''' <summary>
    ''' Modeless twin of ShowDialog; it must also store the user before MyBase.Show raises Load.
    ''' </summary>
    Public Shadows Sub Show(_Owner As Form, _CurrentUser As User)

        Me.CurrentUser = _CurrentUser
        Me.Owner = _Owner
        Me.WindowState = _Owner.WindowState

        MyBase.Show()
    End Sub

    ''' <summary>
    ''' Load acts as a gate: missing user, then role, then licence. Each failure shows a message,
    ''' closes the form and exits before any combo or grid is filled.
    ''' </summary>
    Private Sub frmPeople_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Try
            'Check that CurrentUser has been set (It must be set so that logging, by class, or form, will work correctly).
            If CurrentUser Is Nothing Then
                MessageBox.Show(Template.TemplateValue("Application_Invalid_StartUp"), Licensed_Modules.InvalidStartup_Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Me.Close()
                Exit Sub

            'Check that User has permission to view the Form.
            ElseIf Me.CurrentUser.IsInRole("Admin") = False AndAlso Me.CurrentUser.IsInRole("Labour") = False AndAlso Me.CurrentUser.IsInRole("HR") = False Then
                MessageBox.Show(Template.TemplateValue("Application_Access_Denied"), Licensed_Modules.Access_Denied_Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Me.Close()
                Exit Sub
            End If

            'Check that the Module is Licensed
            If Licensed_Modules.Labour = False Then
                MessageBox.Show(Licensed_Modules.Not_Licensed_Module_Message, Licensed_Modules.LicenseMessage_Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Close()
                Exit Sub
            End If

            'All checks have been done so we can continue.

            'Populate the Site Combo
            Call LoadSiteCombo()

            'Populate the ProductionOrderLine
            Call LoadProductionLineCombo()

            'Populate the Production Order Combo
            Call LoadProductionOrderCombo()

            'Populate the Person Combo
            Call LoadPersonCombo()

            'Load Data into Grid
            Call LoadData()

            'These are tthe surrounding component declarations
            AddHandler cboSite.SelectedValueChanged, AddressOf cboSite_SelectedValueChanged
            AddHandler chkLive.CheckedChanged, AddressOf chkLive_CheckedChanged
            ' All four mode radio buttons share one handler, which ignores the button that is
            ' being unchecked.
            AddHandler optOnSite.CheckedChanged, AddressOf optOnSite_CheckedChanged
            AddHandler optNotOnSite.CheckedChanged, AddressOf optOnSite_CheckedChanged
            AddHandler optPeopleOnLine.CheckedChanged, AddressOf optOnSite_CheckedChanged
            AddHandler optIndirectException.CheckedChanged, AddressOf optOnSite_CheckedChanged
            AddHandler cmdSearch.Click, AddressOf cmdSearch_Click
            AddHandler dtpDateFrom.ValueChanged, AddressOf dtpDate_ValueChanged
            AddHandler dtpDateTo.ValueChanged, AddressOf dtpDateTo_ValueChanged
            AddHandler rppcboProductionLine.SelectedValueChanged, AddressOf rppcboProductionLine_SelectedIndexChanged
            AddHandler cboPeople.SelectedValueChanged, AddressOf cboPeople_SelectedIndexChanged
            AddHandler rppcboProductionOrder.SelectedValueChanged, AddressOf rppcboProductionOrder_SelectedIndexChanged

            ' The grid's key handling is delegated to a shared helper outside this form.
            AddHandler Me.dgvPeople.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp

        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbNewLine, "Reporting.frmPeople.frmPeople_Load"))
            Log.Exception(CurrentUser, ex)
        End Try

    End Sub

#End Region

#Region "Custom Methods"

    ''' <summary>
    ''' Rebuilds the grid for the current mode. It sets control visibility first, then fetches a
    ''' DataView, applies a RowFilter and formats the columns. Errors are rethrown so the calling
    ''' event handler can show and log them.
    ''' </summary>
    Private Sub LoadData()
        'Begin by removing controls from the view that are not required in the chosen view mode
        Try

            'Hide all group boxes by default
            grpOnOrder.Visible = False
            grpOnLine.Visible = False
            grpOnSite.Visible = False

            lblLive.Visible = True
            chkLive.Visible = True
            cmdPrint.Enabled = True
            ' Keeps the To picker from going earlier than the From date. This is why the change
            ' handlers set From before To when moving both to today.
            dtpDateTo.MinDate = dtpDateFrom.Value.Date

            If chkLive.Checked = False Then
                lblDateFrom.Visible = True
                lblDateTo.Visible = True
                dtpDateTo.Visible = True
                dtpDateTo.Enabled = True
            ElseIf chkLive.Checked = True Then
                lblDateFrom.Visible = False
                lblDateTo.Visible = False
                dtpDateTo.Visible = False
                dtpDateTo.Enabled = False
                dtpDateTo.Value = Today.Date
            End If

            If optOnSite.Checked() Then
                grpOnSite.Visible = True
                lblLunchBreaks.Visible = False
            ElseIf optPeopleOnLine.Checked Then
                grpOnLine.Left = grpOnSite.Left
                grpOnLine.Visible = True
                lblLunchBreaks.Visible = False
            ElseIf optIndirectException.Checked Then
                lblLunchBreaks.Visible = True
            ElseIf optNotOnSite.Checked Then
                ' Not-on-site mode has no report file, so printing is disabled here; every other
                ' mode re-enables it at the top of this method.
                grpOnSite.Visible = True
                cmdPrint.Enabled = False
            End If

            'Get The Appropriate DataSet
            Dim dv As DataView = Nothing

            If optOnSite.Checked Then
                ' The To date is stretched to the end of its day. For example, a To date of day D
                ' at 00:00 becomes D at 23:59:59, so records from all of that day fall inside the
                ' range.
                dv = Person.PeopleOnSite(dtpDateFrom.Value.Date, dtpDateTo.Value.Date.AddDays(1).AddSeconds(-1), chkLive.Checked, New Guid(cboSite.SelectedValue.ToString)).DefaultView
            ElseIf optPeopleOnLine.Checked Then
                dv = Production_Line_Person_Allocations.PeopleOnLine(dtpDateFrom.Value.Date, dtpDateTo.Value.Date.AddDays(1).AddSeconds(-1), chkLive.Checked).DefaultView
            ElseIf optIndirectException.Checked Then
                dv = LoadIndirectExceptionData()
            ElseIf optNotOnSite.Checked Then
                dv = Person.PeopleNotOnSite(dtpDateFrom.Value.Date, dtpDateTo.Value.Date.AddDays(1).AddSeconds(-1), chkLive.Checked, New Guid(cboSite.SelectedValue.ToString)).DefaultView
            End If

            'Set Rowfilters Dependant on what combos have been set
            Dim sqlRowFilter As String = String.Empty

            If optOnSite.Checked = True Then
                Dim tmpSiteID As Guid
                ' The "All" row carries Guid.Empty, so choosing it adds no site condition.
                If cboSite.SelectedValue IsNot Nothing AndAlso Guid.TryParse(cboSite.SelectedValue.ToString, tmpSiteID) AndAlso tmpSiteID <> Guid.Empty Then
                    sqlRowFilter = String.Format("SiteID = '{0}'", tmpSiteID)
                End If
            ElseIf optPeopleOnLine.Checked = True Then
                Dim tmpProductionLineID As Guid
                If rppcboProductionLine.SelectedValue IsNot Nothing AndAlso Guid.TryParse(rppcboProductionLine.SelectedValue.ToString, tmpProductionLineID) AndAlso tmpProductionLineID <> Guid.Empty Then
                    sqlRowFilter = String.Format("ProductionLineID = '{0}'", tmpProductionLineID)
                End If
                Dim tmpPeopleID As Guid
                If cboPeople.SelectedValue IsNot Nothing AndAlso Guid.TryParse(cboPeople.SelectedValue.ToString, tmpPeopleID) AndAlso tmpPeopleID <> Guid.Empty Then
                    ' The line and person conditions are combined. For example, line L with person
                    ' P gives "ProductionLineID = 'L' AND PersonID = 'P'", while line "All" with
                    ' person P gives only "PersonID = 'P'".
                    If sqlRowFilter = String.Empty Then
                        sqlRowFilter = String.Format("PersonID = '{0}'", tmpPeopleID)
                    Else
                        sqlRowFilter = String.Format("{0} AND PersonID = '{1}'", sqlRowFilter, tmpPeopleID)
                    End If
                End If
            End If

            ' Setting a RowFilter here replaces any text search applied earlier by
            ' cmdSearch_Click.
            dv.RowFilter = sqlRowFilter

            'Load Data Onto Grid
            dgvPeople.DataSource = dv

            'Set Visibility and Formats
            AddFormatToColumns()

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Fetches the indirect-exception rows and reworks the minute columns in place. Nulls become 0,
    ''' lunch is taken off, and a Difference column is added for site minutes not covered by line or
    ''' indirect minutes.
    ''' </summary>
    Private Function LoadIndirectExceptionData() As DataView
        Dim dv As DataView = New DataView

        dv = Person.IndirectException_Reporting(dtpDateFrom.Value.Date, dtpDateTo.Value.Date.AddDays(1).AddSeconds(-1), chkLive.Checked).DefaultView

        'First Ensure that no values in minutes on site and minutes on line and acounted for
        For Each dr As DataRow In dv.Table.Rows
            If IsDBNull(dr("Minutes On Site")) = True Then
                dr("Minutes On Site") = 0
            End If
        Next
        For Each dr As DataRow In dv.Table.Rows
            If IsDBNull(dr("Minutes On Line")) = True Then
                dr("Minutes On Line") = 0
            End If
        Next
        For Each dr As DataRow In dv.Table.Rows
            If IsDBNull(dr("Minutes On Indirect")) = True Then
                dr("Minutes On Indirect") = 0
            End If
        Next

        'Next Take Lunch Minutes from Minutes on Site Minutes on line
        Dim DeductCostingLunchBreak As Boolean = False
        ' The flag is True when the setting's text, upper-cased, is "FALSE". In that case every
        ' row's Lunch Minutes is zeroed below, so no lunch is taken off.
        DeductCostingLunchBreak = (Settings.Setting("DeductCostingLunchBreak", False).ToUpper = "FALSE")

        For Each dr As DataRow In dv.Table.Rows
            If IsDBNull(dr("Lunch Minutes")) = True Or DeductCostingLunchBreak = True Then
                dr("Lunch Minutes") = 0
            End If
        Next

        For Each dr As DataRow In dv.Table.Rows
            dr("Minutes On Site") = CInt(dr("Minutes On Site")) - CInt(dr("Lunch Minutes"))
            If CInt(dr("Minutes On Line")) > CInt(dr("Lunch Minutes")) Then
                dr("Minutes On Line") = CInt(dr("Minutes On Line")) - CInt(dr("Lunch Minutes"))
            End If
        Next

        'Calculate difference between minutes on site and online for indirects to analyse difference
        dv.Table.Columns.Add("Difference")
        For Each dr As DataRow In dv.Table.Rows
            dr("Difference") = CInt(dr("Minutes On Site")) - CInt(dr("Minutes On Line")) - CInt(dr("Minutes On Indirect"))
        Next

        Return dv
    End Function

    ''' <summary>
    ''' Runs after each rebind. It shows every column, hides Guid id columns, gives Decimal columns
    ''' two decimals, hides a few columns by mode, and keeps a fill spacer at the right-hand edge.
    ''' </summary>
    Private Sub AddFormatToColumns()

        Try
            If dgvPeople.Columns IsNot Nothing AndAlso dgvPeople.Columns.Count > 0 Then
                Dim ColumnTypeGuid As Type = GetType(Guid)
                Dim ColumnTypeDecimal As Type = GetType(Decimal)

                ' Visibility is reset to True first, because columns hidden for one mode would
                ' otherwise stay hidden after switching mode.
                For Each column As DataGridViewColumn In dgvPeople.Columns
                    column.Visible = True
                    If column.ValueType Is ColumnTypeGuid Then
                        column.Visible = False
                    ElseIf column.ValueType Is ColumnTypeDecimal Then
                        column.DefaultCellStyle.Format = "N2"
                    End If
                Next

                ' In live on-site mode the Clocked Out column is hidden.
                If optOnSite.Checked AndAlso chkLive.Checked AndAlso dgvPeople.Columns("Clocked Out") IsNot Nothing Then
                    dgvPeople.Columns("Clocked Out").Visible = False
                End If

                ' In indirect-exception mode Lunch Minutes is hidden because it has already been
                ' taken off the site and line columns.
                If optIndirectException.Checked AndAlso dgvPeople.Columns("Lunch Minutes") IsNot Nothing Then
                    dgvPeople.Columns("Lunch Minutes").Visible = False
                End If

                'Add a Spacer Column to the Grid
                If dgvPeople.Columns("Spacer") Is Nothing Then
                    Dim ColSpace As DataGridViewTextBoxColumn = New DataGridViewTextBoxColumn
                    ColSpace.Name = "Spacer"
                    ColSpace.HeaderText = String.Empty
                    ColSpace.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                    dgvPeople.Columns.Add(ColSpace)
                Else
                    dgvPeople.Columns("Spacer").DisplayIndex = dgvPeople.ColumnCount - 1
                End If

            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

#End Region

#Region "Permanent Bottom ToolBar Functions (Search, Refresh, Print, Write to Excel)"

    ''' <summary>
    ''' Loads the .rpt file for the current mode from the Reports folder beside the application,
    ''' sets its connection and parameters, then either prints it or exports it to a PDF the user
    ''' names. The report document is always closed and disposed in Finally.
    ''' </summary>
    Private Sub cmdPrint_Click(sender As Object, e As EventArgs) Handles cmdPrint.Click
        Dim _Report As CrystalDecisions.CrystalReports.Engine.ReportDocument = Nothing
        Try

            Dim ReportName As String = ""
            Me.Cursor = Cursors.WaitCursor
            ' Not-on-site mode has no branch here; LoadData disables the print button in that
            ' mode.
            If optOnSite.Checked Then
                ReportName = "PeopleOnSite.rpt"
            ElseIf optPeopleOnLine.Checked Then
                ReportName = "PeopleOnLine.rpt"
            ElseIf optIndirectException.Checked Then
                ReportName = "IndirectException.rpt"
            End If

            Dim ReportPath As String = System.IO.Path.Combine(My.Application.Info.DirectoryPath, "Reports\" & ReportName)
            If System.IO.File.Exists(ReportPath) Then

                _Report = New CrystalDecisions.CrystalReports.Engine.ReportDocument
                _Report.Load(ReportPath)
                ' The connection helper returns the report object to use, so its result replaces
                ' _Report.
                _Report = Connections.CrystalConnectionString(_Report)

                Call Settings_Reports.AddToReport(_Report, "ALL", "Footer Information", "FooterInformation")

                If optOnSite.Checked Then
                    _Report.SetParameterValue("@PeopleEncryptionKey", Encryption.Key_People)
                    _Report.SetParameterValue("SiteName", cboSite.Text)
                    ' Report ids are passed wrapped in braces, and the "All" row's Guid.Empty is
                    ' sent as DBNull instead.
                    If cboSite.SelectedValue.ToString <> Guid.Empty.ToString Then
                        _Report.SetParameterValue("@Site", "{" & cboSite.SelectedValue.ToString & "}")
                    Else
                        _Report.SetParameterValue("@Site", DBNull.Value)
                    End If
                    _Report.SetParameterValue("@DateFrom", Me.dtpDateFrom.Value.Date)
                    ' Same end-of-day widening as the grid query, so the report covers the same
                    ' date range as the screen.
                    _Report.SetParameterValue("@DateTo", Me.dtpDateTo.Value.Date.AddDays(1).AddSeconds(-1))
                    _Report.SetParameterValue("@OnSite", Me.chkLive.Checked)
                End If

                If optIndirectException.Checked Then
                    _Report.SetParameterValue("@PeopleEncryptionKey", Encryption.Key_People)
                    _Report.SetParameterValue("@DateFrom", Me.dtpDateFrom.Value.Date)
                    _Report.SetParameterValue("@DateTo", Me.dtpDateTo.Value.Date.AddDays(1).AddSeconds(-1))
                    _Report.SetParameterValue("@OnSite", Me.chkLive.Checked)
                End If

                ' The on-line report takes the person and line names for display as well as their
                ' ids for filtering; either id becomes DBNull when "All" is chosen.
                If Me.optPeopleOnLine.Checked Then
                    _Report.SetParameterValue("@PeopleEncryptionKey", Encryption.Key_People)
                    _Report.SetParameterValue("PersonName", cboPeople.Text)
                    _Report.SetParameterValue("ProductionLineName", rppcboProductionLine.Text)
                    _Report.SetParameterValue("@DateFrom", Me.dtpDateFrom.Value.Date)
                    _Report.SetParameterValue("@DateTo", Me.dtpDateTo.Value.Date.AddDays(1).AddSeconds(-1))

                    If cboPeople.SelectedValue.ToString <> Guid.Empty.ToString Then
                        _Report.SetParameterValue("@People", "{" & cboPeople.SelectedValue.ToString & "}")
                    Else
                        _Report.SetParameterValue("@People", DBNull.Value)
                    End If

                    If rppcboProductionLine.SelectedValue.ToString <> Guid.Empty.ToString Then
                        _Report.SetParameterValue("@ProductionLine", "{" & rppcboProductionLine.SelectedValue.ToString & "}")
                    Else
                        _Report.SetParameterValue("@ProductionLine", DBNull.Value)
                    End If

                    _Report.SetParameterValue("@OnLine", Me.chkLive.Checked)
                End If

                Call Settings_Reports.AddToReport(_Report, "ALL", "Company Logo", "imgLogo")

                ' With auto print ticked, one collated copy goes straight to the printer;
                ' otherwise the user is asked where to save a PDF.
                If chkAutoPrint.Checked Then
                    'Print Report
                    _Report.PrintToPrinter(nCopies:=1, collated:=True, startPageN:=0, endPageN:=0)
                Else
                    Using FD As New SaveFileDialog
                    If optOnSite.Checked Then
                        ' The timestamp uses hyphens instead of colons because colons are not
                        ' allowed in Windows file names.
                        FD.FileName = String.Format("{0} {1}.pdf", "People On Site Report", Format(Now, "yyyy-MM-dd HH-mm-ss"))
                    ElseIf optPeopleOnLine.Checked Then
                        FD.FileName = String.Format("{0} {1}.pdf", "People On Line Report", Format(Now, "yyyy-MM-dd HH-mm-ss"))
                    ElseIf optIndirectException.Checked Then
                        FD.FileName = String.Format("{0} {1}.pdf", "Indirect Exception Report", Format(Now, "yyyy-MM-dd HH-mm-ss"))
                    End If
                    FD.Filter = "*.pdf|*.pdf"
                    ' Cancelling the save dialog skips the export without any message.
                    If FD.ShowDialog = Windows.Forms.DialogResult.OK Then
                        'Export Report to Chosen Output
                        _Report.ExportToDisk(CrystalDecisions.[Shared].ExportFormatType.PortableDocFormat, FD.FileName)
                    End If
                    End Using
                End If

            Else
                ' A missing template shows its full expected path so the file can be put back in
                ' place.
                MessageBox.Show(String.Format("The report template cannot be found: {0}{1}", Environment.NewLine, ReportPath), "404 File not found", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If


        Catch CR_Ex As CrystalDecisions.CrystalReports.Engine.DataSourceException
            MessageBox.Show(String.Format("{0}{1}({2})", CR_Ex.Message, Environment.NewLine, "Reporting.frmPurchases.cmdPrint_Click"))
        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, Environment.NewLine, "Reporting.frmPurchases.cmdPrint_Click"))
        Finally
            ' Runs on success, failure or cancel, resetting the cursor and releasing the Crystal
            ' report document.
            Me.Cursor = Cursors.Arrow
            If _Report IsNot Nothing Then
                _Report.Close()
                _Report.Dispose()
            End If
        End Try
    End Sub

#End Region

#Region "Generic On Changed Methods (Controls Fire Off this one method)"

    ''' <summary>
    ''' Shared by all four mode radio buttons. Each click raises CheckedChanged twice, once for the
    ''' button being cleared and once for the one being set, so only the newly checked button
    ''' reloads.
    ''' </summary>
    Private Sub optOnSite_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        Try

            'This Sub will only run the statements required if the radio button is checked
            'This is because by default, 2 radiobuttons state is changed when you select one radio button

            If sender.GetType Is GetType(RadioButton) Then
                Dim _RadionButton As RadioButton = CType(sender, RadioButton)

                If _RadionButton.Checked = False Then
                    Exit Sub
                End If
            End If

            'If we have got here then load the data
            Call LoadData()

            ' Both dates are reset to today after a mode change. From is set first, because its
            ' ValueChanged handler runs LoadData, which raises To's MinDate to From's date; a To
            ' value below MinDate would throw.
            dtpDateFrom.Value = Today.Date
            dtpDateTo.Value = Today.Date

        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, Environment.NewLine, "Reporting.frmPeople.optOnSite_CheckedChanged"))
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' A site change reloads the grid, which re-queries by site in the on-site and not-on-site
    ''' modes.
    ''' </summary>
    Private Sub cboSite_SelectedValueChanged(sender As Object, e As EventArgs)
        Try
            LoadData()
        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, Environment.NewLine, "Reporting.frmPeople.cmdSearch_Click"))
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' A line change reloads the grid; the line only filters rows in the on-line mode.
    ''' </summary>
    Private Sub rppcboProductionLine_SelectedIndexChanged(sender As Object, e As EventArgs)
        Try
            LoadData()
        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, Environment.NewLine, "Reporting.frmPeople.rppcboProductionLine_SelectedIndexChanged"))
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cboPeople_SelectedIndexChanged(sender As Object, e As EventArgs)
        Try
            LoadData()
        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, Environment.NewLine, "Reporting.frmPeople.cboPeople_SelectedIndexChanged"))
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' A production order change reloads the grid; LoadData itself applies no production order
    ''' condition.
    ''' </summary>
    Private Sub rppcboProductionOrder_SelectedIndexChanged(sender As Object, e As EventArgs)
        Try
            LoadData()
        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, Environment.NewLine, "Reporting.frmPeople.rppcboProductionOrder_SelectedIndexChanged"))
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' A From date change refreshes the production order list for the new range before reloading
    ''' the grid.
    ''' </summary>
    Private Sub dtpDate_ValueChanged(sender As Object, e As EventArgs)
        Try

            'Re-Populate Order Combos
            Call LoadProductionOrderCombo()

            'Load new data
            LoadData()

        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, Environment.NewLine, "Reporting.frmPeople.dtpDate_ValueChanged"))
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub dtpDateTo_ValueChanged(sender As Object, e As EventArgs)
        Try

            'Re-Populate Order Combos
            Call LoadProductionOrderCombo()

            'load new data
            LoadData()

        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, Environment.NewLine, "Reporting.frmPeople.dtpDateTo_ValueChanged"))
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Turning live on moves both dates to today and locks the pickers; turning it off only unlocks
    ''' them and keeps the current dates.
    ''' </summary>
    Private Sub chkLive_CheckedChanged(sender As Object, e As EventArgs)

        Try
            'Set the dates to Today
            If chkLive.Checked = True Then
                dtpDateFrom.Value = Today.Date
                ' To is set to 23:59:59 today. LoadData then resets it to midnight while live, so
                ' only the date part reaches the queries.
                dtpDateTo.Value = Today.Date.AddHours(23).AddMinutes(59).AddSeconds(59) 'Add in a time so that this month is to the very end of the day ... Included because if  a production order is complete and stopped on the 1st and the reporty is run again on the 2nd, the report for the start and stop order will be annulled!
            End If

            'Disable controls
            dtpDateFrom.Enabled = Not chkLive.Checked
            dtpDateTo.Enabled = Not chkLive.Checked

            'Load the data
            LoadData()

        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, Environment.NewLine, "Reporting.frmPeople.chkLive_CheckedChanged"))
            Log.Exception(CurrentUser, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Applies the search box text as the grid's RowFilter. This replaces the site, line and person
    ''' filter that LoadData set, until the next reload puts that filter back.
    ''' </summary>
    Private Sub cmdSearch_Click(sender As Object, e As EventArgs)
        Try

            Me.Cursor = Cursors.WaitCursor

            If dgvPeople.DataSource IsNot Nothing Then
                Dim _dataView As DataView = CType(dgvPeople.DataSource, DataView)
                If _dataView IsNot Nothing Then _dataView.RowFilter = WELTERA_Functions.Search(_dataView, txtSearch.Text)

            End If

            txtSearch.Focus()

        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, Environment.NewLine, "Reporting.frmPeople.cmdSearch_Click"))
            Log.Exception(CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub

#End Region

#Region "Combo Setup Methods"

    ''' <summary>
    ''' Lists production orders within the current date range with an empty where clause and no
    ''' product or id limit; the date handlers call it again when the range changes.
    ''' </summary>
    Private Sub LoadProductionOrderCombo()

        Try

            Dim _Where As String = String.Empty

            'Get the Production Order list
            Dim ProductionOrderList As DataTable = Production_Order.List(_Where, dtpDateFrom.Value.Date, dtpDateTo.Value.Date.AddDays(1).AddSeconds(-1), "", Guid.Empty)

            'Create a Blank Row
            If ProductionOrderList Is Nothing OrElse ProductionOrderList.Rows Is Nothing OrElse ProductionOrderList.Rows.Count = 0 Then
                Dim dr As DataRow = ProductionOrderList.NewRow
                dr("ID") = Guid.Empty
                dr("Product") = "None"
                ProductionOrderList.Rows.InsertAt(dr, 0)
            End If

            rppcboProductionOrder.DataSource = ProductionOrderList
            rppcboProductionOrder.DisplayColumns = "Number;Product"
            rppcboProductionOrder.ValueMember = "ID"

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Lists production lines and puts an "All" row with Guid.Empty first. LoadData and cmdPrint
    ''' treat Guid.Empty as no line filter.
    ''' </summary>
    Private Sub LoadProductionLineCombo()

        Try
            'Populate the ProductionLine Combo
            Dim PLList As DataTable = DalviTra.Production_Line.List(True, Nothing)

            Dim dr As DataRow = PLList.NewRow
            dr("ID") = Guid.Empty
            dr("Name") = My.Resources.Strings.All
            PLList.Rows.InsertAt(dr, 0)

            rppcboProductionLine.DataSource = PLList
            rppcboProductionLine.DisplayColumns = "Name"
            rppcboProductionLine.ValueMember = "ID"

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Lists sites with a leading "All" row whose Guid.Empty means no site filter in LoadData and
    ''' cmdPrint.
    ''' </summary>
    Private Sub LoadSiteCombo()
        Try
            Dim SSList As DataTable = DalviTra.Site.List

            Dim dr As DataRow
            dr = SSList.NewRow()
            dr("ID") = Guid.Empty
            dr("Name") = My.Resources.Strings.All
            SSList.Rows.InsertAt(dr, 0)

            cboSite.DataSource = SSList
            cboSite.DisplayColumns = "Name"
            cboSite.ValueMember = "ID"
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Lists people with a leading "All" row. Its empty Surname makes the two display columns read
    ''' as "All" alone, and its Guid.Empty id means no person filter.
    ''' </summary>
    Private Sub LoadPersonCombo()
        Try
            'Populate the Person Combo
            Dim PersonList As DataTable = DalviTra.Person.List(True, Nothing, Nothing, Nothing)

            Dim dr As DataRow = PersonList.NewRow
            dr("ID") = Guid.Empty
            dr("First Name") = My.Resources.Strings.All
            dr("Surname") = String.Empty
            PersonList.Rows.InsertAt(dr, 0)

            cboPeople.DataSource = PersonList
            cboPeople.ValueMember = "ID"
            cboPeople.DisplayColumns = "First Name;Surname"
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

End Class
