' Runs a costing report screen. After checking the user and the module licence, it fills six
' filter combos and queries one of four costing tables into a grid. Each combo gets a Guid.Empty
' row at the top, shown as "ALL" or "NONE SELECTED". The shared booRefreshingData flag keeps
' LoadData and LoadConsignments from running while combos are being rebound, because binding and
' selection changes fire those handlers. The print button picks a Crystal Reports template from
' the same filter choices, passes display names plus braced Guid strings or DBNull as parameters,
' then prints or exports a PDF. The form must be opened through a Show or ShowDialog overload that
' takes a user, otherwise Load closes it.
Imports System.IO
Imports System.Text
Imports Common_Tasks
Imports DalviTra
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports Reporting.My.Resources

Public Class frmCostings
  ''' <summary>
  ''' Set only by the Show and ShowDialog overloads. Load checks it for Nothing and for the Admin or
  ''' Costings role, and every catch block passes it to Log.Exception.
  ''' </summary>
  Private Property CurrentUser As User

  ''' <summary>
  ''' Base form load setup
  ''' </summary>
  ''' <returns>Dialog box result</returns>
  Public Overloads Function ShowDialog(ByVal _Owner As Form, ByVal _CurrentUser As User) As DialogResult
    ' The user and owner are stored before the base call, because Load runs inside ShowDialog and
    ' reads CurrentUser straight away.
    Me.CurrentUser = _CurrentUser
    Me.Owner = _Owner
    ' Copies the owner's window state, so a maximised owner opens this form maximised too.
    Me.WindowState = _Owner.WindowState
    ' Owner was set just above, so the dialog is modal to that owner; the result is whatever the
    ' form's DialogResult is when it closes.
    Return MyBase.ShowDialog()
  End Function

  ''' <summary>
  ''' Overloads Inherited loader
  ''' </summary>
  Public Overloads Sub Show(ByVal _Owner As Form, ByVal _CurrentUser As User)
    ' Non-modal counterpart of the ShowDialog overload; it sets the same state in the same order
    ' before Load can run.
    Me.CurrentUser = _CurrentUser
    Me.Owner = _Owner
    Me.WindowState = _Owner.WindowState
    MyBase.Show()
  End Sub

  ''' <summary>
  ''' Becomes True only after the user, role and licence checks pass. LoadCombos and
  ''' LoadConsignments do nothing while it is False.
  ''' </summary>
  Protected booIsFormLoaded As Boolean = False
  ''' <summary>
  ''' Re-entry guard. While it is True, LoadData and LoadConsignments return without querying, so
  ''' selection events raised by rebinding combos are ignored.
  ''' </summary>
  Protected booRefreshingData As Boolean = False
  ''' <summary>
  ''' View over the latest report table and bound to the grid; cmdSearch filters the grid by setting
  ''' the RowFilter of this view.
  ''' </summary>
  Dim dvData As New DataView

  ''' <summary>
  ''' Set up form load parameters and access control
  ''' </summary>
  Private Sub frmCostings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    Try
      ' The checks run in a fixed order: missing user, then role, then licence. Each failure shows
      ' a message and closes the form, and Exit Sub stops anything further from running in Load.
      If Me.CurrentUser Is Nothing Then
        MessageBox.Show(Template.TemplateValue("Application_Invalid_StartUp"), Licensed_Modules.InvalidStartup_Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Me.Close()
        Exit Sub
      Else
        ' Either role is enough; a user who has neither is refused.
        If Not (Me.CurrentUser.IsInRole("Admin") OrElse Me.CurrentUser.IsInRole("Costings")) Then
          MessageBox.Show(Template.TemplateValue("Application_Access_Denied"), Licensed_Modules.Access_Denied_Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
          Me.Close()
          Exit Sub
        End If
      End If
      ' The licence is checked only after the user has passed the role check.
      If Not Licensed_Modules.Costings Then
        MessageBox.Show(Licensed_Modules.Not_Licensed_Module_Message, Licensed_Modules.LicenseMessage_Title, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        Me.Close()
      Else
        ' The flag must be set before LoadCombos, because every block in LoadCombos is skipped
        ' while it is False.
        Me.booIsFormLoaded = True
        Me.LoadCombos()

        'Action on Keys pressed on datagrid '--added on 20200324 
        AddHandler dgCostings.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp
      End If
    Catch ex As Exception
      ' A load failure is shown and logged, but the form stays open.
      MessageBox.Show(ex.Message & Environment.NewLine & "(" & "Reporting.frmCostings.frmCostings_Load" & ")")
      Log.Exception(Me.CurrentUser, ex)
    End Try
  End Sub

  Private Sub frmCostings_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles MyBase.FormClosed
    ' Disposes the form on close, including a form opened with ShowDialog, so a closed instance
    ' cannot be shown again.
    Me.Dispose()
  End Sub

  ''' <summary>
  ''' Loads the filter drop down combo boxes
  ''' </summary>
  Private Sub LoadCombos()
    Try
      ' As in LoadConsignments, the flag is raised while the lists are bound, so the
      ' SelectedValueChanged that each binding fires does not query against the combos not yet bound.
      booRefreshingData = True

      'Product Group Combo Load
      If Me.booIsFormLoaded Then

        ' Every list block follows the same pattern. It binds a DataTable, inserts a row at index
        ' 0 whose ID is Guid.Empty, and sets ID as the value member. LoadData casts SelectedValue
        ' straight to Guid, so the ID column must hold Guid values and Guid.Empty stands for no
        ' filter.
        Me.cboProductGroup.DataSource = DalviTra.Product_Group.ProductGroups(Nothing, Nothing, Nothing, Nothing)

        ' The row is created from the bound table, so it has that table's columns; only ID and
        ' Name are filled in.
        Dim dr As DataRow = DirectCast(cboProductGroup.DataSource, DataTable).NewRow
        dr("ID") = Guid.Empty
        dr("Name") = "ALL"

        ' Inserting at position 0 puts the "ALL" choice ahead of the real entries.
        DirectCast(cboProductGroup.DataSource, DataTable).Rows.InsertAt(dr, 0)

        ' Name is what the user sees; ID is what SelectedValue returns to LoadData and
        ' cmdPrint_Click.
        Me.cboProductGroup.DisplayColumns = "Name"
        Me.cboProductGroup.ValueMember = "ID"
      End If

      'Production Line Combo Load
      If Me.booIsFormLoaded Then

        Me.cboProductionLine.DataSource = DalviTra.Production_Line.List(True, Nothing)

        Dim dr2 As DataRow = DirectCast(cboProductionLine.DataSource, DataTable).NewRow
        dr2("ID") = Guid.Empty
        dr2("Name") = "ALL"

        DirectCast(cboProductionLine.DataSource, DataTable).Rows.InsertAt(dr2, 0)

        Me.cboProductionLine.DisplayColumns = "Name"
        Me.cboProductionLine.ValueMember = "ID"
      End If

      'Variety combo load
      If Me.booIsFormLoaded Then

        Me.cboVariety.DataSource = DalviTra.Variety.List(True, Nothing)

        Dim dr2 As DataRow = DirectCast(cboVariety.DataSource, DataTable).NewRow
        dr2("ID") = Guid.Empty
        dr2("Name") = "ALL"

        DirectCast(cboVariety.DataSource, DataTable).Rows.InsertAt(dr2, 0)

        Me.cboVariety.DisplayColumns = "Name"
        Me.cboVariety.ValueMember = "ID"
      End If

      'Customer Combo Load
      If Me.booIsFormLoaded Then

        Me.cboCustomer.DataSource = DalviTra.Customer.List(True, Nothing)

        Dim dr2 As DataRow = DirectCast(cboCustomer.DataSource, DataTable).NewRow
        dr2("ID") = Guid.Empty
        dr2("Name") = "ALL"

        DirectCast(cboCustomer.DataSource, DataTable).Rows.InsertAt(dr2, 0)

        Me.cboCustomer.DisplayColumns = "Name"
        Me.cboCustomer.ValueMember = "ID"
      End If

      'Consignment Combo Load
      If Me.booIsFormLoaded Then
        Dim supID As String = String.Empty
        ' The consignment list is limited to the chosen dates. Both bounds are taken to whole
        ' days: the From day at midnight, and the To day plus one day minus one second. A To date
        ' of any day therefore becomes 23:59:59 on that same day, so that whole day is included.
        Dim dt As DataTable = DalviTra.Consignment.List(supID,
                                                    Me.dtpDateFrom.Value.Date,
                                                    Me.dtpDateTo.Value.Date.AddDays(1).AddSeconds(-1),
                                                    Nothing,
                                                    Nothing)
        ' Adds a text column so the "ALL" row has something to display. Real rows get the
        ' empty-string default in this column and keep their own "Cons No".
        Dim oColumn As New DataColumn("Display", GetType(String))
        oColumn.DefaultValue = String.Empty
        dt.Columns.Add(oColumn)

        ' add a Guid.Empty (equiv. of "ALL") row at top of combo that this dt will be bound to
        Dim dr2 As DataRow = dt.NewRow
        dr2("ID") = Guid.Empty
        dr2("Display") = "ALL"

        dt.Rows.InsertAt(dr2, 0)

        Me.cboConsignment.DataSource = dt
        ' Two display columns separated by a semicolon. A real consignment shows its number with
        ' an empty Display, and the top row shows an empty number with "ALL".
        Me.cboConsignment.DisplayColumns = "Cons No;Display"
        Me.cboConsignment.ValueMember = "ID"
      End If


      'Plots Combo Load
      If Me.booIsFormLoaded Then

        ' Plots use "NONE SELECTED" instead of "ALL", but the top row still carries Guid.Empty;
        ' cmdPrint_Click turns that into DBNull for @Plot.
        Me.cboPlots.DataSource = DalviTra.Plot.List()

        Dim dr2 As DataRow = DirectCast(cboPlots.DataSource, DataTable).NewRow
        dr2("ID") = Guid.Empty
        dr2("Name") = "NONE SELECTED"

        DirectCast(cboPlots.DataSource, DataTable).Rows.InsertAt(dr2, 0)

        Me.cboPlots.DisplayColumns = "Name"
        Me.cboPlots.ValueMember = "ID"
      End If
      ' The plot combo stays hidden until chkPlots is checked, which is handled in
      ' chkPlots_CheckedChanged.
      Me.cboPlots.Visible = False
      ' The flag must be cleared before LoadData, because LoadData returns at once while it is
      ' set.
      booRefreshingData = False
      ' This is the first grid load, run with every filter on its top row.
      LoadData()
    Catch ex As Exception
      MessageBox.Show(ex.Message & Environment.NewLine & "(" & "Reporting.frmCostings.LoadCombos" & ")")
      Log.Exception(Me.CurrentUser, ex)
    End Try
  End Sub
  ''' <summary>
  ''' Loads data into datagrid
  ''' </summary>
  Private Sub LoadData() Handles optDetailed.CheckedChanged, optSummary.CheckedChanged, cboProductGroup.SelectedValueChanged, cboProductionLine.SelectedValueChanged, cboCustomer.SelectedValueChanged, cboVariety.SelectedValueChanged, cboConsignment.SelectedValueChanged, cboPlots.SelectedValueChanged, chkPlots.CheckedChanged

    Try
      ' LoadData handles many control events, so this guard both blocks re-entry and skips calls
      ' made while combos are being rebound.
      If Not booRefreshingData Then
        booRefreshingData = True
        Me.Cursor = Cursors.WaitCursor
        ' The old view is dropped and the grid unbound before querying, so a failed query leaves
        ' the grid empty instead of showing stale rows.
        dvData = Nothing
        dgCostings.DataSource = Nothing

        ' Four queries are possible. Plot mode always uses the consignment variants and passes the
        ' plot. Otherwise, a consignment of Guid.Empty picks the plain report, and a real
        ' consignment picks the consignment variant with Nothing as the plot. For example, with
        ' plots unchecked, consignment "ALL" and Summary chosen, ProductionCostingReport_Summary
        ' runs.
        If chkPlots.Checked = False Then
          ' DirectCast works only because SelectedValue is a boxed Guid; every combo's top row
          ' supplies Guid.Empty.
          If DirectCast(cboConsignment.SelectedValue, Guid) = Guid.Empty Then
            If optDetailed.Checked = True Then

              dvData = New DataView(DalviTra.Costings.ProductionCostingReport_Detailed(dtpDateFrom.Value.Date, dtpDateTo.Value.Date.AddDays(1).AddSeconds(-1), DirectCast(cboProductGroup.SelectedValue, Guid), DirectCast(cboProductionLine.SelectedValue, Guid), DirectCast(cboVariety.SelectedValue, Guid), DirectCast(cboCustomer.SelectedValue, Guid)))
              ' The extra Spacer column is added to the returned table so that AddFormatColumns
              ' can stretch it to fill the unused grid width.
              Me.dvData.Table.Columns.Add("Spacer")
            Else
              dvData = New DataView(DalviTra.Costings.ProductionCostingReport_Summary(dtpDateFrom.Value.Date, dtpDateTo.Value.Date.AddDays(1).AddSeconds(-1), DirectCast(cboProductGroup.SelectedValue, Guid), DirectCast(cboProductionLine.SelectedValue, Guid), DirectCast(cboVariety.SelectedValue, Guid), DirectCast(cboCustomer.SelectedValue, Guid)))
              Me.dvData.Table.Columns.Add("Spacer")
            End If
          Else
            ' Reached only when a real consignment is chosen; the plot argument is Nothing because
            ' plot mode is off.
            If optDetailed.Checked = True Then

              dvData = New DataView(DalviTra.Costings.ProductionCostingReport__Consignment_Detailed(dtpDateFrom.Value.Date, dtpDateTo.Value.Date.AddDays(1).AddSeconds(-1), DirectCast(cboProductGroup.SelectedValue, Guid), DirectCast(cboProductionLine.SelectedValue, Guid), DirectCast(cboVariety.SelectedValue, Guid), DirectCast(cboCustomer.SelectedValue, Guid), DirectCast(cboConsignment.SelectedValue, Guid), Nothing))
              Me.dvData.Table.Columns.Add("Spacer")
            Else
              dvData = New DataView(DalviTra.Costings.ProductionCostingReport__Consignment_Summary(dtpDateFrom.Value.Date, dtpDateTo.Value.Date.AddDays(1).AddSeconds(-1), DirectCast(cboProductGroup.SelectedValue, Guid), DirectCast(cboProductionLine.SelectedValue, Guid), DirectCast(cboVariety.SelectedValue, Guid), DirectCast(cboCustomer.SelectedValue, Guid), DirectCast(cboConsignment.SelectedValue, Guid), Nothing))
              Me.dvData.Table.Columns.Add("Spacer")
            End If
          End If
        Else
          ' In plot mode, chkPlots_CheckedChanged has already reset the other filters to
          ' Guid.Empty, so only the dates, the plot and those empty Guids reach the query.
          If optDetailed.Checked = True Then

            dvData = New DataView(DalviTra.Costings.ProductionCostingReport__Consignment_Detailed(dtpDateFrom.Value.Date, dtpDateTo.Value.Date.AddDays(1).AddSeconds(-1), DirectCast(cboProductGroup.SelectedValue, Guid), DirectCast(cboProductionLine.SelectedValue, Guid), DirectCast(cboVariety.SelectedValue, Guid), DirectCast(cboCustomer.SelectedValue, Guid), DirectCast(cboConsignment.SelectedValue, Guid), DirectCast(cboPlots.SelectedValue, Guid)))
            Me.dvData.Table.Columns.Add("Spacer")
          Else
            dvData = New DataView(DalviTra.Costings.ProductionCostingReport__Consignment_Summary(dtpDateFrom.Value.Date, dtpDateTo.Value.Date.AddDays(1).AddSeconds(-1), DirectCast(cboProductGroup.SelectedValue, Guid), DirectCast(cboProductionLine.SelectedValue, Guid), DirectCast(cboVariety.SelectedValue, Guid), DirectCast(cboCustomer.SelectedValue, Guid), DirectCast(cboConsignment.SelectedValue, Guid), DirectCast(cboPlots.SelectedValue, Guid)))
            Me.dvData.Table.Columns.Add("Spacer")
          End If
        End If
        ' The grid is bound to the view, not the table, so the RowFilter set in cmdSearch_Click
        ' applies to what is shown.
        Me.dgCostings.DataSource = Me.dvData

        ' Formatting runs after binding, because it works on the grid columns that binding
        ' generates.
        AddFormatColumns()
        Allignments()

        ' Cleared on success here and in the catch block on failure, so one bad query does not
        ' block every later refresh.
        booRefreshingData = False
      End If
    Catch ex As Exception
      booRefreshingData = False
      MessageBox.Show(ex.Message & Environment.NewLine & "(" & "Reporting.frmCostings.LoadData" & ")")
      Log.Exception(Me.CurrentUser, ex)
    Finally
      ' The cursor is restored in every case, including when the guard skipped the query.
      Me.Cursor = Cursors.Arrow
    End Try
  End Sub

  ''' <summary>
  ''' Prints to defaut printer or saves PDF
  ''' </summary>
  Private Sub cmdPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrint.Click
    ' Declared outside Try so that Finally can close and dispose the report however the method
    ' exits.
    Dim cryRpt As ReportDocument = Nothing
    Try
      Dim strReportPath As String = ""
      Me.Cursor = Cursors.WaitCursor

      ' The template follows the grid's choice. Detailed or Summary is combined with whether the
      ' consignment is "ALL", and plot mode then overrides the result with a consignment template.
      ' For example, Summary with consignment "ALL" first gives Costings_Summary.rpt, but with
      ' plots checked it becomes Costings_Consignment_Summary.rpt.
      If Me.optDetailed.Checked Then
        ' Guids are compared through their string forms; the top "ALL" row gives the all-zero Guid
        ' string.
        If Me.cboConsignment.SelectedValue.ToString = Guid.Empty.ToString() Then
          strReportPath = "Costings_Detailed.rpt"
        Else
          strReportPath = "Costings_Consignment_Detailed.rpt"
        End If
      End If
      If Me.optSummary.Checked Then
        If Me.cboConsignment.SelectedValue.ToString = Guid.Empty.ToString Then
          strReportPath = "Costings_Summary.rpt"
        Else
          strReportPath = "Costings_Consignment_Summary.rpt"
        End If
      End If
      If Me.chkPlots.Checked = True Then
        If Me.optSummary.Checked Then
          strReportPath = "Costings_Consignment_Summary.rpt"
        Else
          strReportPath = "Costings_Consignment_Detailed.rpt"
        End If
      End If
      ' Templates are looked up in a Reports folder under the application's directory.
      strReportPath = My.Application.Info.DirectoryPath & "\Reports\" & strReportPath
      ' A missing template produces a message naming the full path, not an exception.
      If System.IO.File.Exists(strReportPath) Then
        cryRpt = New ReportDocument
        cryRpt.Load(strReportPath)
        ' The helper returns the document that is used from here on, with its connection settings
        ' applied.
        cryRpt = Reports.Connections.CrystalConnectionString(cryRpt)

        Settings_Reports.AddToReport(cryRpt, "ALL", "Footer Information", "FooterInformation")

        ' Each branch sets the display names for report headings, then the "@" filter parameters.
        ' A filter on its top row is sent as DBNull; otherwise its Guid string is wrapped in
        ' braces, so a chosen customer with ID g is sent as "{g}".
        If optDetailed.Checked Then
          ' In this branch the consignment is "ALL". PlotName and @Consignment are set only in
          ' plot mode, which is when a consignment template was loaded.
          If Me.cboConsignment.SelectedValue.ToString = Guid.Empty.ToString() Then
            cryRpt.SetParameterValue("ProductGroupName", cboProductGroup.Text.Trim)
            cryRpt.SetParameterValue("CustomerName", cboCustomer.Text.Trim)
            cryRpt.SetParameterValue("ProductionLineName", cboProductionLine.Text.Trim)
            cryRpt.SetParameterValue("VarietyName", cboVariety.Text.Trim)
            cryRpt.SetParameterValue("ConsignmentName", cboConsignment.Text.Trim)
            If Me.chkPlots.Checked = True Then
              cryRpt.SetParameterValue("PlotName", cboPlots.Text.Trim)
              cryRpt.SetParameterValue("@Consignment", DBNull.Value)
            End If

            If Me.cboProductGroup.SelectedValue.ToString = Guid.Empty.ToString Then
              cryRpt.SetParameterValue("@ProductGroup", DBNull.Value)
            Else
              cryRpt.SetParameterValue("@ProductGroup", String.Format("{0}{1}{2}", "{", Me.cboProductGroup.SelectedValue.ToString, "}"))
            End If

            If Me.cboVariety.SelectedValue.ToString = Guid.Empty.ToString Then
              cryRpt.SetParameterValue("@Variety", DBNull.Value)
            Else
              cryRpt.SetParameterValue("@Variety", String.Format("{0}{1}{2}", "{", Me.cboVariety.SelectedValue.ToString, "}"))
            End If

            If Me.cboProductionLine.SelectedValue.ToString = Guid.Empty.ToString Then
              cryRpt.SetParameterValue("@ProductionLine", DBNull.Value)
            Else
              cryRpt.SetParameterValue("@ProductionLine", String.Format("{0}{1}{2}", "{", Me.cboProductionLine.SelectedValue.ToString, "}"))
            End If

            If Me.cboCustomer.SelectedValue.ToString = Guid.Empty.ToString Then
              cryRpt.SetParameterValue("@Customer", DBNull.Value)
            Else
              cryRpt.SetParameterValue("@Customer", String.Format("{0}{1}{2}", "{", Me.cboCustomer.SelectedValue.ToString, "}"))
            End If
            ' @Plot is set only in plot mode: DBNull for "NONE SELECTED", otherwise the braced
            ' plot Guid.
            If Me.chkPlots.Checked = True Then
              If Me.cboPlots.SelectedValue.ToString = Guid.Empty.ToString Then
                cryRpt.SetParameterValue("@Plot", DBNull.Value)
              Else
                cryRpt.SetParameterValue("@Plot", String.Format("{0}{1}{2}", "{", Me.cboPlots.SelectedValue.ToString, "}"))
              End If
            End If
            ' Same date window as the grid query: From at midnight, To at 23:59:59 of the chosen
            ' day.
            cryRpt.SetParameterValue("@DateFrom", Me.dtpDateFrom.Value.Date)
            cryRpt.SetParameterValue("@DateTo", Me.dtpDateTo.Value.Date.AddDays(1).AddSeconds(-1))
          Else
            ' A real consignment means a consignment template, which takes every name parameter
            ' plus @Consignment and @Plot.
            cryRpt.SetParameterValue("ProductGroupName", cboProductGroup.Text.Trim)
            cryRpt.SetParameterValue("CustomerName", cboCustomer.Text.Trim)
            cryRpt.SetParameterValue("ProductionLineName", cboProductionLine.Text.Trim)
            cryRpt.SetParameterValue("VarietyName", cboVariety.Text.Trim)
            cryRpt.SetParameterValue("ConsignmentName", cboConsignment.Text.Trim)
            cryRpt.SetParameterValue("PlotName", cboPlots.Text.Trim)

            If Me.cboConsignment.SelectedValue.ToString = Guid.Empty.ToString Then
              cryRpt.SetParameterValue("@Consignment", DBNull.Value)
            Else
              cryRpt.SetParameterValue("@Consignment", String.Format("{0}{1}{2}", "{", Me.cboConsignment.SelectedValue.ToString, "}"))
            End If

            If Me.cboProductGroup.SelectedValue.ToString = Guid.Empty.ToString Then
              cryRpt.SetParameterValue("@ProductGroup", DBNull.Value)
            Else
              cryRpt.SetParameterValue("@ProductGroup", String.Format("{0}{1}{2}", "{", Me.cboProductGroup.SelectedValue.ToString, "}"))
            End If

            If Me.cboVariety.SelectedValue.ToString = Guid.Empty.ToString Then
              cryRpt.SetParameterValue("@Variety", DBNull.Value)
            Else
              cryRpt.SetParameterValue("@Variety", String.Format("{0}{1}{2}", "{", Me.cboVariety.SelectedValue.ToString, "}"))
            End If

            If Me.cboProductionLine.SelectedValue.ToString = Guid.Empty.ToString Then
              cryRpt.SetParameterValue("@ProductionLine", DBNull.Value)
            Else
              cryRpt.SetParameterValue("@ProductionLine", String.Format("{0}{1}{2}", "{", Me.cboProductionLine.SelectedValue.ToString, "}"))
            End If

            If Me.cboCustomer.SelectedValue.ToString = Guid.Empty.ToString Then
              cryRpt.SetParameterValue("@Customer", DBNull.Value)
            Else
              cryRpt.SetParameterValue("@Customer", String.Format("{0}{1}{2}", "{", Me.cboCustomer.SelectedValue.ToString, "}"))
            End If
            ' @Plot stays DBNull unless plot mode is on and an actual plot is chosen.
            If Not Me.chkPlots.Checked OrElse Me.cboPlots.SelectedValue.ToString = Guid.Empty.ToString Then
              cryRpt.SetParameterValue("@Plot", DBNull.Value)
            Else
              cryRpt.SetParameterValue("@Plot", String.Format("{0}{1}{2}", "{", Me.cboPlots.SelectedValue.ToString, "}"))
            End If
            cryRpt.SetParameterValue("@DateFrom", Me.dtpDateFrom.Value.Date)
            cryRpt.SetParameterValue("@DateTo", Me.dtpDateTo.Value.Date.AddDays(1).AddSeconds(-1))
          End If
        End If
        ' The Summary branches set the same parameters as the Detailed ones; only the template
        ' loaded earlier differs.
        If Me.optSummary.Checked Then
          If Me.cboConsignment.SelectedValue.ToString = Guid.Empty.ToString Then
            cryRpt.SetParameterValue("ProductGroupName", cboProductGroup.Text.Trim)
            cryRpt.SetParameterValue("CustomerName", cboCustomer.Text.Trim)
            cryRpt.SetParameterValue("ProductionLineName", cboProductionLine.Text.Trim)
            cryRpt.SetParameterValue("VarietyName", cboVariety.Text.Trim)
            cryRpt.SetParameterValue("ConsignmentName", cboConsignment.Text.Trim)
            If Me.chkPlots.Checked = True Then
              cryRpt.SetParameterValue("PlotName", cboPlots.Text.Trim)
              cryRpt.SetParameterValue("@Consignment", DBNull.Value)
            End If

            If Me.cboProductGroup.SelectedValue.ToString = Guid.Empty.ToString Then
              cryRpt.SetParameterValue("@ProductGroup", DBNull.Value)
            Else
              cryRpt.SetParameterValue("@ProductGroup", String.Format("{0}{1}{2}", "{", Me.cboProductGroup.SelectedValue.ToString, "}"))
            End If

            If Me.cboVariety.SelectedValue.ToString = Guid.Empty.ToString Then
              cryRpt.SetParameterValue("@Variety", DBNull.Value)
            Else
              cryRpt.SetParameterValue("@Variety", String.Format("{0}{1}{2}", "{", Me.cboVariety.SelectedValue.ToString, "}"))
            End If

            If Me.cboProductionLine.SelectedValue.ToString = Guid.Empty.ToString Then
              cryRpt.SetParameterValue("@ProductionLine", DBNull.Value)
            Else
              cryRpt.SetParameterValue("@ProductionLine", String.Format("{0}{1}{2}", "{", Me.cboProductionLine.SelectedValue.ToString, "}"))
            End If

            If Me.cboCustomer.SelectedValue.ToString = Guid.Empty.ToString Then
              cryRpt.SetParameterValue("@Customer", DBNull.Value)
            Else
              cryRpt.SetParameterValue("@Customer", String.Format("{0}{1}{2}", "{", Me.cboCustomer.SelectedValue.ToString, "}"))
            End If
            If Me.chkPlots.Checked = True Then
              If Me.cboPlots.SelectedValue.ToString = Guid.Empty.ToString Then
                cryRpt.SetParameterValue("@Plot", DBNull.Value)
              Else
                cryRpt.SetParameterValue("@Plot", String.Format("{0}{1}{2}", "{", Me.cboPlots.SelectedValue.ToString, "}"))
              End If
            End If
            cryRpt.SetParameterValue("@DateFrom", Me.dtpDateFrom.Value.Date)
            cryRpt.SetParameterValue("@DateTo", Me.dtpDateTo.Value.Date.AddDays(1).AddSeconds(-1))
          Else
            cryRpt.SetParameterValue("ProductGroupName", cboProductGroup.Text.Trim)
            cryRpt.SetParameterValue("CustomerName", cboCustomer.Text.Trim)
            cryRpt.SetParameterValue("ProductionLineName", cboProductionLine.Text.Trim)
            cryRpt.SetParameterValue("VarietyName", cboVariety.Text.Trim)
            cryRpt.SetParameterValue("ConsignmentName", cboConsignment.Text.Trim)
            cryRpt.SetParameterValue("PlotName", cboPlots.Text.Trim)

            If Me.cboConsignment.SelectedValue.ToString = Guid.Empty.ToString Then
              cryRpt.SetParameterValue("@Consignment", DBNull.Value)
            Else
              cryRpt.SetParameterValue("@Consignment", String.Format("{0}{1}{2}", "{", Me.cboConsignment.SelectedValue.ToString, "}"))
            End If

            If Me.cboProductGroup.SelectedValue.ToString = Guid.Empty.ToString Then
              cryRpt.SetParameterValue("@ProductGroup", DBNull.Value)
            Else
              cryRpt.SetParameterValue("@ProductGroup", String.Format("{0}{1}{2}", "{", Me.cboProductGroup.SelectedValue.ToString, "}"))
            End If

            If Me.cboVariety.SelectedValue.ToString = Guid.Empty.ToString Then
              cryRpt.SetParameterValue("@Variety", DBNull.Value)
            Else
              cryRpt.SetParameterValue("@Variety", String.Format("{0}{1}{2}", "{", Me.cboVariety.SelectedValue.ToString, "}"))
            End If

            If Me.cboProductionLine.SelectedValue.ToString = Guid.Empty.ToString Then
              cryRpt.SetParameterValue("@ProductionLine", DBNull.Value)
            Else
              cryRpt.SetParameterValue("@ProductionLine", String.Format("{0}{1}{2}", "{", Me.cboProductionLine.SelectedValue.ToString, "}"))
            End If

            If Me.cboCustomer.SelectedValue.ToString = Guid.Empty.ToString Then
              cryRpt.SetParameterValue("@Customer", DBNull.Value)
            Else
              cryRpt.SetParameterValue("@Customer", String.Format("{0}{1}{2}", "{", Me.cboCustomer.SelectedValue.ToString, "}"))
            End If
            If Not Me.chkPlots.Checked OrElse Me.cboPlots.SelectedValue.ToString = Guid.Empty.ToString Then
              cryRpt.SetParameterValue("@Plot", DBNull.Value)
            Else
              cryRpt.SetParameterValue("@Plot", String.Format("{0}{1}{2}", "{", Me.cboPlots.SelectedValue.ToString, "}"))
            End If
            cryRpt.SetParameterValue("@DateFrom", Me.dtpDateFrom.Value.Date)
            cryRpt.SetParameterValue("@DateTo", Me.dtpDateTo.Value.Date.AddDays(1).AddSeconds(-1))
          End If
        End If

        ' The logo is added after the parameters and before output, so both printing and export
        ' include it.
        Settings_Reports.AddToReport(cryRpt, "ALL", "Company Logo", "imgLogo")

        If Me.chkAutoPrint.Checked Then
          ' One copy, collated; start and end pages of 0 print the whole report.
          cryRpt.PrintToPrinter(1, True, 0, 0)
        Else
          ' The dialog is disposed when the Using block ends, whether or not a file is saved.
          Using dlgSave As New SaveFileDialog()
          If optDetailed.Checked Then
            ' The timestamp uses hyphens in the time part, because colons are not allowed in
            ' Windows file names.
            dlgSave.FileName = String.Format("{0} {1}.pdf", "Detailed Costing Report", Format(Now, "yyyy-MM-dd HH-mm-ss"))
          Else
            If optSummary.Checked Then
              dlgSave.FileName = String.Format("{0} {1}.pdf", "Summary Costing Report", Format(Now, "yyyy-MM-dd HH-mm-ss"))
            End If
          End If

          dlgSave.Filter = "*.pdf|*.pdf"
          ' The export happens only on OK; cancelling writes nothing and the report is still
          ' disposed in Finally.
          If dlgSave.ShowDialog = Windows.Forms.DialogResult.OK Then
            cryRpt.ExportToDisk(ExportFormatType.PortableDocFormat, dlgSave.FileName)
          End If
          End Using
        End If
      Else
        MessageBox.Show(String.Format("The report template cannot be found: {0}{1}", vbCr, strReportPath), "404 File not found", MessageBoxButtons.OK, MessageBoxIcon.Error)
      End If
    Catch ex As DataSourceException
      ' Report data-source errors and all other errors are both only shown, with the method name,
      ' and are not logged.
      MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbCrLf, "Reporting.frmCostings.cmdPrint_Click"))
    Catch ex As Exception
      MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbCrLf, "Reporting.frmCostings.cmdPrint_Click"))
    Finally
      Me.Cursor = Cursors.Arrow
      ' Nothing here means no template was found, so there is no report to close.
      If cryRpt IsNot Nothing Then
        cryRpt.Close()
        cryRpt.Dispose()
      End If
    End Try
  End Sub

  ''' <summary>
  ''' Filters data on datagrid as per full text search
  ''' </summary>
  Private Sub cmdSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearch.Click
    Dim strFullTextSearch As New StringBuilder

    Try
      Me.Cursor = Cursors.WaitCursor
      ' Search does nothing until the grid has been bound by LoadData.
      If Not (Me.dgCostings.DataSource Is Nothing) Then
        With CType(Me.dgCostings.DataSource, DataView)
          ' WELTERA_Functions.Search builds the filter expression from the view and the typed
          ' text, and the view applies it to the rows already loaded, without a new query.
          .RowFilter = WELTERA_Functions.Search(CType(Me.dgCostings.DataSource, DataView), Me.txtSearch.Text)
        End With
      End If
      ' Focus returns to the search box so the user can refine the text straight away.
      Me.txtSearch.Focus()
    Catch ex As Exception
      MessageBox.Show(ex.Message & Environment.NewLine & "(" & "Reporting.frmCostings.cmdSearch_Click" & ")")
      Log.Exception(Me.CurrentUser, ex)
    Finally
      Me.Cursor = Cursors.Arrow
    End Try
  End Sub

#Region "Generated Props"
  Public Sub AddFormatColumns()
    Try
      ' The Spacer and Product columns are only touched when rows exist. The code relies on the
      ' report table having a Product column and on LoadData having added Spacer.
      If Me.dgCostings.Rows.Count > 0 Then


        ' stretch the "Spacer" column to fill the grid when data columns are available for display
        With Me.dgCostings
          .Columns("Spacer").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
          .Columns("Spacer").HeaderText = String.Empty
          .Columns("Product").Width = 190
        End With

      End If
      ' hide all columns of data type GUID
      For Each col As DataGridViewColumn In Me.dgCostings.Columns
        ' Guid ID columns are hidden whether or not any rows came back.
        If col.ValueType Is GetType(Guid) Then
          col.Visible = False
        End If
      Next
    Catch ex As Exception
      MessageBox.Show(ex.Message & Environment.NewLine & "(" & "Reporting.frmCostings.AddFormatColumns" & ")")
      Log.Exception(Me.CurrentUser, ex)
    End Try
  End Sub

  ''' <summary>
  ''' Date, Int32 and Decimal columns, and their headers, are right-aligned; columns of any other
  ''' type keep the default alignment.
  ''' </summary>
  Public Sub Allignments()
    Try
      ' right-align date and numeric columns
      For Each col As DataGridViewColumn In Me.dgCostings.Columns

        If col.ValueType Is GetType(Date) Then
          col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
          col.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight

        ElseIf col.ValueType Is GetType(Int32) Then
          col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
          col.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight

        ElseIf col.ValueType Is GetType(Decimal) Then
          col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
          col.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight

        End If

      Next
    Catch ex As Exception
      MessageBox.Show(ex.Message & Environment.NewLine & "(" & "Reporting.frmCostings.Allignments" & ")")
      Log.Exception(Me.CurrentUser, ex)
    End Try
  End Sub
#End Region

  ''' <summary>
  ''' Loads consignment data
  ''' </summary>
  Private Sub LoadConsignments() Handles dtpDateTo.ValueChanged, dtpDateFrom.ValueChanged
    Try
      ' Runs when either date changes, because the consignment list depends on the date range. It
      ' does nothing during a refresh or before the form has passed its load checks.
      If Not booRefreshingData Then
        If booIsFormLoaded Then
          booRefreshingData = True
          Dim supID As String = String.Empty
          Dim dt As DataTable = DalviTra.Consignment.List(supID,
                                                      Me.dtpDateFrom.Value.Date,
                                                      Me.dtpDateTo.Value.Date.AddDays(1).AddSeconds(-1),
                                                      Nothing,
                                                      Nothing)
          Dim oColumn As New DataColumn("Display", GetType(String))
          oColumn.DefaultValue = String.Empty
          dt.Columns.Add(oColumn)

          ' add an Guid.Empty (equiv. of "ALL") row at top of combo that this dt will be bound to
          Dim dr2 As DataRow = dt.NewRow
          dr2("ID") = Guid.Empty
          dr2("Display") = "ALL"

          dt.Rows.InsertAt(dr2, 0)

          ' Rebinding replaces the list, so any earlier consignment selection is not kept.
          Me.cboConsignment.DataSource = dt
          Me.cboConsignment.DisplayColumns = "Cons No;Display"
          Me.cboConsignment.ValueMember = "ID"

          ' The flag is cleared before LoadData so the grid is reloaded once for the new date
          ' range.
          booRefreshingData = False
          LoadData()
        End If
      End If
    Catch ex As Exception
      ' Clearing the flag on failure keeps later date changes and filter changes working.
      booRefreshingData = False
      MessageBox.Show(ex.Message & Environment.NewLine & "(" & "Reporting.frmCostings.LoadConsignments" & ")")
      Log.Exception(Me.CurrentUser, ex)
    End Try
  End Sub

  ''' <summary>
  ''' Displays plots if check box cliocked
  ''' </summary>
  Private Sub chkPlots_CheckedChanged(sender As Object, e As EventArgs) Handles chkPlots.CheckedChanged
    Try
      ' Plot mode disables the other filters and sets them to their Guid.Empty rows, so only dates
      ' and plot drive the report. Each assignment can fire SelectedValueChanged, which reaches
      ' LoadData.
      If chkPlots.Checked = True Then
        cboPlots.Visible = True
        cboConsignment.Enabled = False
        cboCustomer.Enabled = False
        cboProductGroup.Enabled = False
        cboProductionLine.Enabled = False
        cboVariety.Enabled = False

        cboConsignment.SelectedValue = Guid.Empty
        cboCustomer.SelectedValue = Guid.Empty
        cboProductGroup.SelectedValue = Guid.Empty
        cboProductionLine.SelectedValue = Guid.Empty
        cboVariety.SelectedValue = Guid.Empty
      Else
        ' Leaving plot mode re-enables the filters. They keep the "ALL" values set when plot mode
        ' began.
        cboPlots.Visible = False
        cboConsignment.Enabled = True
        cboCustomer.Enabled = True
        cboProductGroup.Enabled = True
        cboProductionLine.Enabled = True
        cboVariety.Enabled = True
      End If
    Catch ex As Exception
      MessageBox.Show(ex.Message & Environment.NewLine & "(" & "Reporting.frmCostings.chkPlots_CheckedChanged" & ")")
      Log.Exception(Me.CurrentUser, ex)
    End Try

  End Sub
End Class
