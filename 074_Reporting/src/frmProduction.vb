' Shows production data for a date range: raw material used and finished goods produced, each in
' its own grid, filtered by production line, customer, product group, variety and batch. It can
' also print or export the same selection as a Crystal Reports document. Load checks the shared
' CurrentUser and fills each filter combo with an ALL row carrying Guid.Empty. It then sets
' booIsFormLoad and calls LoadData before wiring the combo change events. Every filter change goes
' through LoadData, which rebuilds both DataViews and the total labels, while the search button
' narrows both views and CalcTotals recomputes totals over the filtered rows.
Imports System.Text

Public Class frmProduction : Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Shared across every instance of the form, so whichever user was passed last to Show or
    ''' ShowDialog is the one that Load checks and that the exception log receives.
    ''' </summary>
    Private Shared _CurrentUser As DalviTra.User
    Protected Production_Line As DalviTra.Production_Line
    Protected Product_Group As DalviTra.Product_Group
    Protected Production_Batch As DalviTra.Production_Batch
    ''' <summary>
    ''' Both views are kept so the search button can set a RowFilter on them and CalcTotals can sum
    ''' with that same filter; LoadData replaces both on each reload.
    ''' </summary>
    Protected dvRawMaterial As System.Data.DataView
    Protected dvFinished As System.Data.DataView
    ''' <summary>
    ''' Stays False until Load has bound every combo. While it is False, LoadData skips its queries,
    ''' so a date or option change raised earlier never reads SelectedValue from an unbound combo.
    ''' </summary>
    Protected booIsFormLoad As Boolean = False

    ''' <summary>
    ''' Disposes the form as soon as it closes, so a closed instance cannot be shown again.
    ''' </summary>
    Private Sub frmProduction_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Order matters here. The user check comes first, every combo is bound before booIsFormLoad is
    ''' set, and the four filter combos get their change handler only after the first LoadData, so
    ''' binding them does not set off extra reloads.
    ''' </summary>
    Private Sub frmProduction_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            If Diagnostics.Debugger.IsAttached Then
                Dim dasEncryption As New DalviTra.Encryption(New Guid("00000000-0000-0000-0000-000000000000"))
            End If
            ' Show and ShowDialog set CurrentUser before the base show, so reaching this point
            ' with Nothing means the form was opened some other way, and it closes at once.
            If CurrentUser Is Nothing Then
                MessageBox.Show(DalviTra.Template.TemplateValue("Application_Invalid_StartUp"), "Invalid start up", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Me.Close()
                Exit Sub
            ElseIf Not (CurrentUser.IsInRole("Admin") Or CurrentUser.IsInRole("Production")) Then
                MessageBox.Show(DalviTra.Template.TemplateValue("Application_Access_Denied"), "Access Denied", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Me.Close()
                Exit Sub
            End If

            ' Each filter combo is filled the same way: its list table gets an extra row at index
            ' 0 named ALL with Guid.Empty as its ID. LoadData passes that empty Guid on to the
            ' report queries, and cmdPrint_Click turns it into DBNull.
            cboProductionLine.DataSource = DalviTra.Production_Line.List(True, Nothing)
            Dim drProductionLine As DataRow = CType(cboProductionLine.DataSource, DataTable).NewRow
            drProductionLine("ID") = System.Guid.Empty
            drProductionLine("Name") = "ALL"
            CType(cboProductionLine.DataSource, DataTable).Rows.InsertAt(drProductionLine, 0)
            cboProductionLine.DisplayColumns = "Name"
            cboProductionLine.ValueMember = "ID"

            cboCustomer.DataSource = DalviTra.Customer.List(True, Nothing)
            Dim drCustomer As DataRow = CType(cboCustomer.DataSource, DataTable).NewRow
            drCustomer("ID") = System.Guid.Empty
            drCustomer("Name") = "ALL"
            CType(cboCustomer.DataSource, DataTable).Rows.InsertAt(drCustomer, 0)
            cboCustomer.DisplayColumns = "Name"
            cboCustomer.ValueMember = "ID"


            cboProductGroup.DataSource = DalviTra.Product_Group.ProductGroups(True, False, Nothing, True)
            Dim drProductGroup As DataRow = CType(cboProductGroup.DataSource, DataTable).NewRow
            drProductGroup("ID") = System.Guid.Empty
            drProductGroup("Name") = "ALL"
            CType(cboProductGroup.DataSource, DataTable).Rows.InsertAt(drProductGroup, 0)
            cboProductGroup.DisplayColumns = "Name"
            cboProductGroup.ValueMember = "ID"

            ' The variety list is bound in every mode, although dtpDateFrom_ValueChanged shows
            ' this combo only in pallet mode.
            cboVariety.DataSource = DalviTra.Variety.List(True, Nothing)
            Dim drVariety As DataRow = CType(cboVariety.DataSource, DataTable).NewRow
            drVariety("ID") = System.Guid.Empty
            drVariety("Name") = "ALL"
            CType(cboVariety.DataSource, DataTable).Rows.InsertAt(drVariety, 0)
            cboVariety.DisplayColumns = "Name"
            cboVariety.ValueMember = "ID"

            ' The batch list depends on the date pickers, so it is read for their current values;
            ' LoadData repeats these same steps whenever a date changes.
            cboProductionBatch.DataSource = DalviTra.Production_Batch.List(dtpDateFrom.Value, dtpDateTo.Value)
            ' Number is copied as text into a new StringNumber column, which lets the placeholder
            ' row show ALL in the same column that the batch numbers are displayed from.
            CType(cboProductionBatch.DataSource, DataTable).Columns.Add("StringNumber")
            For Each row As DataRow In CType(cboProductionBatch.DataSource, DataTable).Rows
                row("StringNumber") = row("Number").ToString
            Next
            Dim drProductionBatch As DataRow = CType(cboProductionBatch.DataSource, DataTable).NewRow
            drProductionBatch("ID") = System.Guid.Empty
            drProductionBatch("StringNumber") = "ALL"
            CType(cboProductionBatch.DataSource, DataTable).Rows.InsertAt(drProductionBatch, 0)
            ' DisplayColumns takes a semicolon-separated list, so each batch number is shown
            ' beside its added date.
            cboProductionBatch.DisplayColumns = "StringNumber;Added Date"
            cboProductionBatch.ValueMember = "ID"
            ' WireUpEvents removes this handler before adding it again, so the batch combo ends up
            ' with one subscription, not two.
            AddHandler cboProductionBatch.SelectedValueChanged, AddressOf cboProductionBatch_SelectedValueChanged

            ' Set just before the first LoadData so that call actually queries. The batch list is
            ' rebuilt once more inside it, because PreventReloadBatchCombo is False.
            booIsFormLoad = True
            LoadData(False)
            WireUpEvents()
            ' Both grids share one key-up handler from Common_Tasks.
            AddHandler dgFinished.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp
            AddHandler dgRawMaterial.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp
        Catch ex As Exception
            ' Any load failure is shown with the method location and logged against the current
            ' user; the form stays open with whatever was bound before the failure.
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbNewLine, "Reporting.frmProduction.frmProduction_Load"))
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Routes the four filter combos to dtpDateFrom_ValueChanged, so a change in any of them
    ''' reloads both grids without rebuilding the batch list. Each call adds one more subscription
    ''' for those four, while the batch handler is removed before being added. Errors raised here
    ''' are ignored.
    ''' </summary>
    Protected Sub WireUpEvents()
        Try
            RemoveHandler cboProductionBatch.SelectedValueChanged, AddressOf cboProductionBatch_SelectedValueChanged
            AddHandler cboProductionBatch.SelectedValueChanged, AddressOf cboProductionBatch_SelectedValueChanged
            AddHandler cboProductGroup.SelectedValueChanged, AddressOf dtpDateFrom_ValueChanged
            AddHandler cboProductionLine.SelectedValueChanged, AddressOf dtpDateFrom_ValueChanged
            AddHandler cboVariety.SelectedValueChanged, AddressOf dtpDateFrom_ValueChanged
            AddHandler cboCustomer.SelectedValueChanged, AddressOf dtpDateFrom_ValueChanged
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Stores the user in the shared CurrentUser before showing, because Load refuses to run
    ''' without one.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal User As DalviTra.User) As DialogResult
        CurrentUser = User
        Return MyBase.ShowDialog()
    End Function
    ''' <summary>
    ''' Same as ShowDialog, but modeless.
    ''' </summary>
    Public Overloads Sub Show(ByVal User As DalviTra.User)
        CurrentUser = User
        MyBase.Show()
    End Sub

    ''' <summary>
    ''' Rebuilds both report grids and every total label from the current filters.
    ''' PreventReloadBatchCombo True keeps the batch list and its selection; False re-reads the list
    ''' for the new date range.
    ''' </summary>
    Protected Sub LoadData(Optional ByVal PreventReloadBatchCombo As Boolean = False)
        Try
            If booIsFormLoad Then
                If PreventReloadBatchCombo = False Then
                    ' Detached while the list is rebuilt; otherwise the change raised by the new
                    ' data source would start a nested LoadData.
                    RemoveHandler cboProductionBatch.SelectedValueChanged, AddressOf cboProductionBatch_SelectedValueChanged
                    ' Batches are listed only for the chosen dates, so a change of date can drop
                    ' the selected batch. The display columns are cleared first, as the new list
                    ' has no StringNumber yet for the combo to join.
                    cboProductionBatch.DisplayColumns = String.Empty
                    cboProductionBatch.DataSource = DalviTra.Production_Batch.List(dtpDateFrom.Value, dtpDateTo.Value)
                    CType(cboProductionBatch.DataSource, DataTable).Columns.Add("StringNumber")
                    For Each row As DataRow In CType(cboProductionBatch.DataSource, DataTable).Rows
                        row("StringNumber") = row("Number").ToString
                    Next
                    Dim drProductionBatch As DataRow = CType(cboProductionBatch.DataSource, DataTable).NewRow
                    drProductionBatch("ID") = System.Guid.Empty
                    drProductionBatch("StringNumber") = "ALL"
                    ' Inserted at index 0 as in Load, so the batch filter again offers ALL with
                    ' Guid.Empty.
                    CType(cboProductionBatch.DataSource, DataTable).Rows.InsertAt(drProductionBatch, 0)
                    cboProductionBatch.DisplayColumns = "StringNumber;Added Date"
                    cboProductionBatch.ValueMember = "ID"
                    AddHandler cboProductionBatch.SelectedValueChanged, AddressOf cboProductionBatch_SelectedValueChanged
                End If
                ' Both grids are unbound before the reports are read, so if a report call throws,
                ' neither grid is left showing rows for the previous filters.
                dgRawMaterial.DataSource = Nothing
                dgFinished.DataSource = Nothing
                ' The range runs from midnight of the From day to one second before midnight after
                ' the To day: a To value of 14:30 becomes 23:59:59 of that same day, so the whole
                ' last day is included. Each SelectedValue is turned into a Guid through its
                ' string, which needs a bound combo with a value; ALL rows give Guid.Empty.
                dvRawMaterial = New DataView(DalviTra.Yield.RawMaterialUsageReport(dtpDateFrom.Value.Date, dtpDateTo.Value.Date.AddDays(1).AddSeconds(-1), New Guid(cboProductionLine.SelectedValue.ToString), New Guid(cboProductionBatch.SelectedValue.ToString), New Guid(cboProductGroup.SelectedValue.ToString), New Guid(cboVariety.SelectedValue.ToString), optSummary.Checked, New Guid(cboCustomer.SelectedValue.ToString)))
                dgRawMaterial.DataSource = dvRawMaterial

                dvFinished = New DataView(DalviTra.Yield.FinishedProducts_Production_Report(dtpDateFrom.Value.Date, dtpDateTo.Value.Date.AddDays(1).AddSeconds(-1), New Guid(cboProductionLine.SelectedValue.ToString), New Guid(cboProductionBatch.SelectedValue.ToString), New Guid(cboProductGroup.SelectedValue.ToString), New Guid(cboVariety.SelectedValue.ToString), optSummary.Checked, New Guid(cboCustomer.SelectedValue.ToString)))
                dgFinished.DataSource = dvFinished

                ' These fresh views have no RowFilter, so an earlier search is dropped on reload
                ' and the totals cover every row. On an empty table Compute returns DBNull, whose
                ' text is empty, so the label is simply blank.
                lblTotalRawMaterial.Text = dvRawMaterial.Table.Compute("SUM([Used])", String.Empty).ToString
                lblTotalFinishedGoods.Text = dvFinished.Table.Compute("SUM([Produced])", String.Empty).ToString
                ' An empty grid blanks every weight label. The Double casts below would fail on
                ' the DBNull that SUM gives for no rows, so they run only when rows exist.
                If dgRawMaterial.RowCount = 0 Then
                    lblTotalRawWeight.Text = String.Empty
                    lblRawCommonDenom.Text = String.Empty
                    lblRawCommonDenomScale.Text = String.Empty
                    lblTotalScaleWeight.Text = String.Empty
                    lblRawWeightLabel.Visible = False
                    lblScaleWeightLabel.Visible = False
                    lblFinishedWeightLabel.Visible = False
                Else
                    ' Weight totals and the common-denominator lines appear only in pallet mode;
                    ' summary mode hides them.
                    If optPallet.Checked Then
                        ' Sets two-decimal formatting on the weight columns, which the pallet
                        ' tables carry; it is called again in the finished-goods section below.
                        formatTotalWeight()
                        Dim decRawTotalWeight As Double = CType(dvRawMaterial.Table.Compute("SUM([Standard Weight])", String.Empty), Double)
                        Dim decRawTotalScaleWeight As Double = CType(dvRawMaterial.Table.Compute("SUM([Scale Weight])", String.Empty), Double)
                        lblTotalRawWeight.Text = decRawTotalWeight.ToString
                        lblTotalScaleWeight.Text = decRawTotalScaleWeight.ToString
                        lblRawCommonDenom.Visible = True
                        lblRawCommonDenomScale.Visible = True
                        lblRawWeightLabel.Visible = True
                        lblScaleWeightLabel.Visible = True
                        lblFinishedWeightLabel.Visible = True
                        ' A null SelectedValue is treated as Guid.Empty. The ALL row also gives
                        ' Guid.Empty, and in both cases no single group's denominator applies, so
                        ' the converted lines are blanked.
                        If CType(If(cboProductGroup.SelectedValue, System.Guid.Empty), Guid) <> System.Guid.Empty Then
                            Dim ProductGroup As New DalviTra.Product_Group(CType(cboProductGroup.SelectedValue, Guid))
                            Dim CommonDenominator As Double = Convert.ToDouble(ProductGroup.CommonDenominator)
                            Dim CommonDenominatorUnitName As String = New DalviTra.Unit_Of_Measure(ProductGroup.CommonDenominatorUnit).Name
                            Dim decCommonDenom As Double
                            Dim decCommonDenomScale As Double
                            ' Converts the totals into counts of the group's common-denominator
                            ' unit: a standard weight of 1200 with a denominator of 25 gives 48. A
                            ' zero or negative denominator gives 0 instead of dividing, and
                            ' decCommonDenomScale then keeps its default of 0.
                            If CommonDenominator > 0 Then
                                decCommonDenom = decRawTotalWeight / CommonDenominator ' convert to common denominator units
                                decCommonDenomScale = decRawTotalScaleWeight / CommonDenominator ' convert to common denominator units
                            Else
                                decCommonDenom = 0
                            End If
                            ' The resource format string receives the converted total, the
                            ' denominator and the unit name as arguments 0, 1 and 2.
                            lblRawCommonDenom.Text = String.Format(My.Resources.Strings.RawCommonDenominatorUnits, decCommonDenom, CommonDenominator, CommonDenominatorUnitName)
                            lblRawCommonDenomScale.Text = String.Format(My.Resources.Strings.RawCommonDenominatorUnits, decCommonDenomScale, CommonDenominator, CommonDenominatorUnitName)
                        Else
                            lblRawCommonDenom.Text = String.Empty
                            lblRawCommonDenomScale.Text = String.Empty
                        End If
                    Else
                        lblTotalRawWeight.Text = String.Empty
                        lblTotalScaleWeight.Text = String.Empty
                        lblRawWeightLabel.Visible = False
                        lblScaleWeightLabel.Visible = False
                        lblFinishedWeightLabel.Visible = False
                        lblRawCommonDenom.Visible = False
                        lblRawCommonDenomScale.Visible = False
                    End If
                End If
                ' The finished-goods section repeats the raw-material logic with a single Weight
                ' total and one converted line.
                If dgFinished.RowCount = 0 Then
                    lblTotalFinishedWeight.Text = String.Empty
                    lblCommonDenominatorUnitsFinished.Text = String.Empty
                Else
                    If optPallet.Checked Then
                        formatTotalWeight()
                        Dim decFinTotalWeight As Double = CType(dvFinished.Table.Compute("SUM([Weight])", String.Empty), Double)
                        lblTotalFinishedWeight.Text = decFinTotalWeight.ToString
                        lblCommonDenominatorUnitsFinished.Visible = True
                        If CType(If(cboProductGroup.SelectedValue, System.Guid.Empty), Guid) <> System.Guid.Empty Then
                            Dim ProductGroup As New DalviTra.Product_Group(CType(cboProductGroup.SelectedValue, Guid))
                            Dim CommonDenominator As Double = Convert.ToDouble(ProductGroup.CommonDenominator)
                            Dim CommonDenominatorUnitName As String = New DalviTra.Unit_Of_Measure(ProductGroup.CommonDenominatorUnit).Name
                            Dim decCommonDenom As Double
                            ' For example, a Weight sum of 500 with a denominator of 20 shows 25
                            ' in the common unit.
                            If CommonDenominator > 0 Then
                                decCommonDenom = decFinTotalWeight / CommonDenominator ' convert to common denominator units
                            Else
                                decCommonDenom = 0
                            End If
                            lblCommonDenominatorUnitsFinished.Text = String.Format(My.Resources.Strings.RawCommonDenominatorUnits, decCommonDenom, CommonDenominator, CommonDenominatorUnitName)
                        Else
                            lblCommonDenominatorUnitsFinished.Text = String.Empty
                        End If
                    Else
                        lblCommonDenominatorUnitsFinished.Visible = False
                        lblTotalFinishedWeight.Text = String.Empty
                    End If
                End If
            End If
            ' Runs even while booIsFormLoad is False, hiding the Guid columns of whatever is
            ' currently bound.
            AddFormatColumns()
        Catch ex As Exception
            ' Rethrown with the location appended, so the handler that started the reload shows it
            ' and logs it.
            Throw New Exception(String.Format("{0}{1}{2}", ex.Message, Chr(13), "Reporting.frmProductionYield.LoadData"))
        End Try
    End Sub

    ''' <summary>
    ''' Handles the date pickers and both option buttons directly, and the four filter combos
    ''' through WireUpEvents. Only a date change rebuilds the batch list, because batches are listed
    ''' per date range; any other sender keeps the batch selection.
    ''' </summary>
    Private Sub dtpDateFrom_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpDateFrom.ValueChanged, dtpDateTo.ValueChanged, optSummary.CheckedChanged, optPallet.CheckedChanged
        Try
            Me.Cursor = Cursors.WaitCursor
            LoadData(Not (sender Is dtpDateFrom Or sender Is dtpDateTo))
            ' Mass balance is offered only in summary mode and the variety filter only in pallet
            ' mode, which matches how cmdPrint_Click uses each of them.
            chkMassBalance.Visible = optSummary.Checked
            cboVariety.Visible = optPallet.Checked
            lblVariety.Visible = optPallet.Checked
        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbNewLine, "Reporting.frmProduction.dtpDateFrom_ValueChanged"))
            DalviTra.Log.Exception(CurrentUser, ex)
        Finally
            ' Restores the cursor even when LoadData threw.
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub

    ''' <summary>
    ''' Hides every column whose value type is Guid in both grids, so ID columns from the report
    ''' tables stay out of view. It runs after each reload and after each search.
    ''' </summary>
    Protected Sub AddFormatColumns()
        Try
            For Each column As DataGridViewColumn In dgRawMaterial.Columns
                If column.ValueType Is GetType(System.Guid) Then
                    column.Visible = False
                End If
            Next
            For Each column As DataGridViewColumn In dgFinished.Columns
                If column.ValueType Is GetType(System.Guid) Then
                    column.Visible = False
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbNewLine, "Reporting.frmProduction.AddFormatColumns"))
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Sets a row filter built from the search text on each view separately. CalcTotals then sums
    ''' only the rows that remain visible.
    ''' </summary>
    Private Sub cmdSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearch.Click
        Dim strSearch As New StringBuilder
        Try
            Me.Cursor = Cursors.WaitCursor
            If dgRawMaterial.DataSource IsNot Nothing Then
                With CType(dgRawMaterial.DataSource, DataView)
                    .RowFilter = DalviTra.WELTERA_Functions.Search(CType(dgRawMaterial.DataSource, DataView), txtSearch.Text)
                End With
            End If
            If dgFinished.DataSource IsNot Nothing Then
                With CType(dgFinished.DataSource, DataView)
                    .RowFilter = DalviTra.WELTERA_Functions.Search(CType(dgFinished.DataSource, DataView), txtSearch.Text)
                End With
            End If

            ' Focus returns to the search box so another term can be typed at once.
            txtSearch.Focus()
            CalcTotals()
        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbNewLine, "Reporting.frmProduction.cmdSearch_Click"))
            DalviTra.Log.Exception(CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub
    ''' <summary>
    ''' Picks a template by mode: pallet uses Production_Pallet.rpt, and summary uses the
    ''' mass-balance template when chkMassBalance is checked, otherwise Production_Summary.rpt. The
    ''' file is read from the Reports folder beside the application.
    ''' </summary>
    Private Sub cmdPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrint.Click
        Dim RPTDoc As CrystalDecisions.CrystalReports.Engine.ReportDocument = Nothing
        Try
            Me.Cursor = Cursors.WaitCursor
            Dim strFilename As String
            If optPallet.Checked Then
                strFilename = "Production_Pallet.rpt"
            Else
                If chkMassBalance.Checked Then
                    strFilename = "ProductionMassBalance_Summary.rpt"
                Else
                    strFilename = "Production_Summary.rpt"
                End If
            End If

            Dim strFullFilename As String = My.Application.Info.DirectoryPath & "\Reports\" & strFilename
            If System.IO.File.Exists(strFullFilename) Then
                RPTDoc = New CrystalDecisions.CrystalReports.Engine.ReportDocument
                RPTDoc.Load(strFullFilename)
                ' The document returned by the connection helper is the one used from here on; the
                ' Finally block closes and disposes whichever document RPTDoc holds at that point.
                RPTDoc = Reports.Connections.CrystalConnectionString(RPTDoc)
                ' Display names come from the combo text, so an unfiltered choice prints as ALL.
                RPTDoc.SetParameterValue("ProductGroupName", cboProductGroup.Text)
                RPTDoc.SetParameterValue("ProductionLineName", cboProductionLine.Text)
                RPTDoc.SetParameterValue("CustomerName", cboCustomer.Text)
                RPTDoc.SetParameterValue("BatchName", cboProductionBatch.Text)
                RPTDoc.SetParameterValue("@Fromdate", dtpDateFrom.Value.Date)
                ' Same range as LoadData: the To day is included up to 23:59:59.
                RPTDoc.SetParameterValue("@Todate", dtpDateTo.Value.Date.AddDays(1).AddSeconds(-1))
                DalviTra.Settings_Reports.AddToReport(RPTDoc, "ALL", "Footer Information", "FooterInformation")
                RPTDoc.SetParameterValue("CompanyName", DalviTra.Settings.Setting("LicensedTo", False))
                RPTDoc.SetParameterValue("CompanyAddress", DalviTra.Settings.Setting("Company Address", False))
                DalviTra.Settings_Reports.AddToReport(RPTDoc, "ALL", "Header Information", "HeaderInformation")
                ' Both sides are compared as text, so this works whatever boxed type SelectedValue
                ' holds. A real selection is passed as the Guid's hyphenated text wrapped in
                ' braces; ALL, with Guid.Empty, passes DBNull instead.
                If cboProductionLine.SelectedValue.ToString <> Guid.Empty.ToString Then
                    RPTDoc.SetParameterValue("@ProductionLine", String.Format("{0}{1}{2}", "{", cboProductionLine.SelectedValue.ToString, "}"))
                Else
                    RPTDoc.SetParameterValue("@ProductionLine", DBNull.Value)
                End If
                If cboCustomer.SelectedValue.ToString <> Guid.Empty.ToString Then
                    RPTDoc.SetParameterValue("@Customer", String.Format("{0}{1}{2}", "{", cboCustomer.SelectedValue.ToString, "}"))
                Else
                    RPTDoc.SetParameterValue("@Customer", DBNull.Value)
                End If
                If cboProductGroup.SelectedValue.ToString <> Guid.Empty.ToString Then
                    RPTDoc.SetParameterValue("@ProductGroup", String.Format("{0}{1}{2}", "{", cboProductGroup.SelectedValue.ToString, "}"))
                Else
                    RPTDoc.SetParameterValue("@ProductGroup", DBNull.Value)
                End If
                If cboProductionBatch.SelectedValue.ToString <> Guid.Empty.ToString Then
                    RPTDoc.SetParameterValue("@Batch", String.Format("{0}{1}{2}", "{", cboProductionBatch.SelectedValue.ToString, "}"))
                Else
                    RPTDoc.SetParameterValue("@Batch", DBNull.Value)
                End If
                ' @Variety is set from the combo only for the pallet template, and as DBNull for
                ' the mass-balance template; the plain summary template gets no @Variety value.
                If optPallet.Checked Then
                    RPTDoc.SetParameterValue("VarietyName", cboVariety.Text)
                    If cboVariety.SelectedValue.ToString <> Guid.Empty.ToString Then
                        RPTDoc.SetParameterValue("@Variety", String.Format("{0}{1}{2}", "{", cboVariety.SelectedValue.ToString, "}"))
                    Else
                        RPTDoc.SetParameterValue("@Variety", DBNull.Value)
                    End If
                Else
                    If chkMassBalance.Checked Then
                        RPTDoc.SetParameterValue("@Variety", DBNull.Value)
                    End If
                End If
                DalviTra.Settings_Reports.AddToReport(RPTDoc, "ALL", "Company Logo", "imgLogo")
                ' Auto print sends one collated copy straight to the printer, and a start and end
                ' page of 0 request the whole report.
                If chkAutoPrint.Checked Then
                    RPTDoc.PrintToPrinter(1, True, 0, 0)
                Else
                    ' Otherwise the user picks where to save a PDF. The suggested name carries the
                    ' mode and a timestamp with hyphens in place of colons, which Windows file
                    ' names do not allow. Cancelling the dialog exports nothing.
                    Using dlgSave As New SaveFileDialog
                    If optPallet.Checked Then
                        dlgSave.FileName = String.Format("Production Report {0} {1}.pdf", "Pallet", Microsoft.VisualBasic.Format(Now(), "yyyy-MM-dd HH-mm-ss"))
                    Else
                        dlgSave.FileName = String.Format("Production Report {0} {1}.pdf", "Summary", Microsoft.VisualBasic.Format(Now(), "yyyy-MM-dd HH-mm-ss"))
                    End If
                    dlgSave.Filter = "*.pdf|*.pdf"
                    If dlgSave.ShowDialog = Windows.Forms.DialogResult.OK Then
                        RPTDoc.ExportToDisk(CrystalDecisions.Shared.ExportFormatType.PortableDocFormat, dlgSave.FileName)
                    End If
                    End Using
                End If
            Else
                ' A missing template is reported with its full path, and nothing is printed or
                ' saved.
                MessageBox.Show(String.Format("The report template cannot be found: {0}{1}", vbCr, strFullFilename), "404 File not found", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Catch ex As CrystalDecisions.CrystalReports.Engine.DataSourceException
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbNewLine, "Reporting.frmProduction.cmdPrint_Click"))
            DalviTra.Log.Exception(CurrentUser, ex)
        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbNewLine, "Reporting.frmProduction.cmdPrint_Click"))
            DalviTra.Log.Exception(CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow
            ' RPTDoc stays Nothing when the template is missing, so only a document that was
            ' actually created is closed and disposed.
            If RPTDoc IsNot Nothing Then
                RPTDoc.Close()
                RPTDoc.Dispose()
            End If
        End Try


    End Sub

    ''' <summary>
    ''' Passes True, so picking a batch only refreshes the grids; rebuilding the batch list here
    ''' would replace the list the user just chose from.
    ''' </summary>
    Private Sub cboProductionBatch_SelectedValueChanged(sender As Object, e As EventArgs)
        Try
            LoadData(True)
        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, Environment.NewLine, "Reporting.frmProduction.cboProductionBatch_SelectedValueChanged"))
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Applies two-decimal number formatting to the weight columns. The names must exist in the
    ''' bound tables; if one does not, the error is shown and logged and the caller carries on.
    ''' </summary>
    Private Sub formatTotalWeight()
        Try
            dgRawMaterial.Columns("Standard Weight").DefaultCellStyle.Format = "N2"
            dgRawMaterial.Columns("Scale Weight").DefaultCellStyle.Format = "N2"
            dgFinished.Columns("Weight").DefaultCellStyle.Format = "N2"
        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, Environment.NewLine, "Reporting.frmProduction.formatTotalWeight"))
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Repeats LoadData's total and label logic but passes each view's RowFilter to Compute, so the
    ''' totals match the searched rows. If a search leaves 3 of 10 raw rows, Used is summed over
    ''' those 3; an empty RowFilter sums every row. Errors are shown and logged here rather than
    ''' rethrown.
    ''' </summary>
    Private Sub CalcTotals()
        Try
            lblTotalRawMaterial.Text = dvRawMaterial.Table.Compute("SUM([Used])", dvRawMaterial.RowFilter).ToString
            lblTotalFinishedGoods.Text = dvFinished.Table.Compute("SUM([Produced])", dvFinished.RowFilter).ToString
            ' RowCount follows the filtered view, so a search that matches nothing blanks the
            ' weight labels just as an empty report does.
            If dgRawMaterial.RowCount = 0 Then
                lblTotalRawWeight.Text = String.Empty
                lblRawCommonDenom.Text = String.Empty
                lblRawCommonDenomScale.Text = String.Empty
                lblTotalScaleWeight.Text = String.Empty
                lblRawWeightLabel.Visible = False
                lblScaleWeightLabel.Visible = False
                lblFinishedWeightLabel.Visible = False
            Else
                If optPallet.Checked Then
                    formatTotalWeight()
                    Dim decRawTotalWeight As Double = CType(dvRawMaterial.Table.Compute("SUM([Standard Weight])", dvRawMaterial.RowFilter), Double)
                    Dim decRawSCaleTotalWeight As Double = CType(dvRawMaterial.Table.Compute("SUM([Scale Weight])", dvRawMaterial.RowFilter), Double)
                    lblTotalRawWeight.Text = decRawTotalWeight.ToString
                    lblTotalScaleWeight.Text = decRawSCaleTotalWeight.ToString
                    lblRawCommonDenom.Visible = True
                    lblRawCommonDenomScale.Visible = True
                    lblRawWeightLabel.Visible = True
                    lblScaleWeightLabel.Visible = True
                    lblFinishedWeightLabel.Visible = True
                    ' The product group and its unit are read again from the selected ID on every
                    ' recalculation.
                    If CType(If(cboProductGroup.SelectedValue, System.Guid.Empty), Guid) <> System.Guid.Empty Then
                        Dim ProductGroup As New DalviTra.Product_Group(CType(cboProductGroup.SelectedValue, Guid))
                        Dim CommonDenominator As Double = Convert.ToDouble(ProductGroup.CommonDenominator)
                        Dim CommonDenominatorUnitName As String = New DalviTra.Unit_Of_Measure(ProductGroup.CommonDenominatorUnit).Name
                        Dim decCommonDenom As Double
                        Dim decCommonDenomScale As Double
                        If CommonDenominator > 0 Then
                            decCommonDenom = decRawTotalWeight / CommonDenominator ' convert to common denominator units
                            decCommonDenomScale = decRawSCaleTotalWeight / CommonDenominator ' convert to common denominator units
                        Else
                            decCommonDenom = 0
                        End If
                        lblRawCommonDenom.Text = String.Format(My.Resources.Strings.RawCommonDenominatorUnits, decCommonDenom, CommonDenominator, CommonDenominatorUnitName)
                        lblRawCommonDenomScale.Text = String.Format(My.Resources.Strings.RawCommonDenominatorUnits, decCommonDenomScale, CommonDenominator, CommonDenominatorUnitName)
                    Else
                        lblRawCommonDenom.Text = String.Empty
                        lblRawCommonDenomScale.Text = String.Empty
                    End If
                Else
                    lblTotalRawWeight.Text = String.Empty
                    lblTotalScaleWeight.Text = String.Empty
                    lblRawWeightLabel.Visible = False
                    lblScaleWeightLabel.Visible = False
                    lblFinishedWeightLabel.Visible = False
                    lblRawCommonDenom.Visible = False
                    lblRawCommonDenomScale.Visible = False
                End If
            End If
            If dgFinished.RowCount = 0 Then
                lblTotalFinishedWeight.Text = String.Empty
                lblCommonDenominatorUnitsFinished.Text = String.Empty
            Else
                If optPallet.Checked Then
                    formatTotalWeight()
                    ' Summed with the same filter as the grid, so the finished weight and its
                    ' converted line describe only the visible rows.
                    Dim decFinTotalWeight As Double = CType(dvFinished.Table.Compute("SUM([Weight])", dvFinished.RowFilter), Double)
                    lblTotalFinishedWeight.Text = decFinTotalWeight.ToString
                    lblCommonDenominatorUnitsFinished.Visible = True
                    If CType(If(cboProductGroup.SelectedValue, System.Guid.Empty), Guid) <> System.Guid.Empty Then
                        Dim ProductGroup As New DalviTra.Product_Group(CType(cboProductGroup.SelectedValue, Guid))
                        Dim CommonDenominator As Double = Convert.ToDouble(ProductGroup.CommonDenominator)
                        Dim CommonDenominatorUnitName As String = New DalviTra.Unit_Of_Measure(ProductGroup.CommonDenominatorUnit).Name
                        Dim decCommonDenom As Double
                        If CommonDenominator > 0 Then
                            decCommonDenom = decFinTotalWeight / CommonDenominator ' convert to common denominator units
                        Else
                            decCommonDenom = 0
                        End If
                        lblCommonDenominatorUnitsFinished.Text = String.Format(My.Resources.Strings.RawCommonDenominatorUnits, decCommonDenom, CommonDenominator, CommonDenominatorUnitName)
                    Else
                        lblCommonDenominatorUnitsFinished.Text = String.Empty
                    End If
                Else
                    lblCommonDenominatorUnitsFinished.Visible = False
                    lblTotalFinishedWeight.Text = String.Empty
                End If
            End If
            AddFormatColumns()
        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, Environment.NewLine, "Reporting.frmProduction.CalcTotals"))
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

#Region "Properties"
    ''' <summary>
    ''' Shared, so it can be set before any instance loads; Show and ShowDialog write it and Load
    ''' reads it.
    ''' </summary>
    Public Shared Property CurrentUser() As DalviTra.User
        Get
            Return _CurrentUser
        End Get
        Set(ByVal value As DalviTra.User)
            _CurrentUser = value
        End Set
    End Property
#End Region

End Class
