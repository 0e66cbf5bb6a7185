' Shows stock allocation rows for a date range in a grid, lets the user narrow them by product
' group, product, supplier, tag, shift and free text, and prints the same selection through a
' Crystal report. The user must be stored in frmStock_Report.CurrentUser before Load runs, and
' Show and ShowDialog do this. Load then checks roles, fills the combo lists, loads the data, and
' only then wires the combos to the search. LoadData rebuilds dvStock from the dates and the
' pallet option, while cmdSearch_Click only refilters it, and both build their filter through
' FilterForGrid. Helpers rethrow errors with their own name appended, and event handlers show and
' log them.
Option Explicit On
Option Strict On

Imports System.Text
Imports DalviTra
Imports CrystalDecisions.CrystalReports.Engine
Imports Reports

Public Class frmStock_Useage_Allocation

    Public Shared Property CurrentUser() As User

    ''' <summary>
    ''' Holds the view bound to dgStock. LoadData replaces it on every reload, so a filter set on it
    ''' lasts only until LoadData applies the filters again to the new view.
    ''' </summary>
    Protected dvStock As DataView

    ''' <summary>
    ''' Stores the user where Load and the error logging read it, before the base call raises Load;
    ''' without a user, Load closes the form.
    ''' </summary>
    Public Shadows Function ShowDialog(ByVal User As User) As System.Windows.Forms.DialogResult

        frmStock_Report.CurrentUser = User
        Return MyBase.ShowDialog()

    End Function

    ''' <summary>
    ''' Works like ShowDialog but opens the form modeless; the user is likewise set before
    ''' MyBase.Show raises Load.
    ''' </summary>
    Public Overloads Sub Show(ByVal User As User)

        frmStock_Report.CurrentUser = User
        MyBase.Show()

    End Sub 

    ''' <summary>
    ''' Needs a user with the Admin or Stock role. Either failed check closes the form and exits
    ''' before any list or data is loaded, and the KeyUp handler is only attached once loading has
    ''' succeeded.
    ''' </summary>
    Private Sub frmStock_Useage_Allocation_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try

            If Debugger.IsAttached Then
                Dim crypt As New DalviTra.Encryption(New System.Guid("00000000-0000-0000-0000-000000000000"))
            End If

            If frmStock_Report.CurrentUser Is Nothing Then
                MessageBox.Show(DalviTra.Template.TemplateValue("Application_Invalid_StartUp"), "Invalid start up", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Me.Close()
                Exit Sub
            ElseIf Not frmStock_Report.CurrentUser.IsInRole("Admin") And Not frmStock_Report.CurrentUser.IsInRole("Stock") Then
                MessageBox.Show(DalviTra.Template.TemplateValue("Application_Access_Denied"), "Access Denied", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Me.Close()
                Exit Sub
            End If

            ' The lists are bound before the first load, so any filter LoadData applies finds a
            ' selected value in every combo.
            LoadControlData()

            cmdRefresh_Click(Me, e)

            AddHandler Me.dgStock.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp

        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbNewLine, "Stock_Reports.frmStock_Useage_Allocation.frmStock_Useage_Allocation_Load"))
            Log.Exception(frmStock_Report.CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Disposing here also covers ShowDialog, where closing hides the form without disposing it.
    ''' </summary>
    Private Sub frmStock_Useage_Allocation_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Fills each filter combo with an "ALL" row at index 0 (Guid.Empty for the ID lists, the text
    ''' "ALL" for tags), which FilterForGrid and cmdPrint_Click treat as no filter.
    ''' </summary>
    Private Sub LoadControlData()

        Try

            ' Load Product Group Data
            Dim dtProductGroup As DataTable = Product_Group.ProductGroups(Nothing, False, Nothing, True)
            ' The ALL row is inserted before binding so it becomes the first item. Binding with
            ' ValueMember already set normally selects it and raises this combo's Handles
            ' SelectedValueChanged, which fills cboProduct.
            Dim rowProductGroup As DataRow = dtProductGroup.NewRow
            rowProductGroup("ID") = Guid.Empty
            rowProductGroup("Name") = "ALL"
            dtProductGroup.Rows.InsertAt(rowProductGroup, 0)

            cboProductGroup.ValueMember = "ID"
            cboProductGroup.DataSource = dtProductGroup
            cboProductGroup.DisplayColumns = "Name"

            Dim dtSupplier As DataTable = DalviTra.Supplier.List(True, True, Nothing, Nothing, Nothing)
            Dim rowSupplier As DataRow = dtSupplier.NewRow
            rowSupplier("ID") = Guid.Empty
            rowSupplier("Name") = "ALL"
            dtSupplier.Rows.InsertAt(rowSupplier, 0)

            cboSupplier.ValueMember = "ID"
            cboSupplier.DataSource = dtSupplier
            cboSupplier.DisplayColumns = "Name"

            ' Load Shift Data
            Dim dtShift As DataTable = DalviTra.Stock.List_Shift_Allocations()
            ' Shift rows are shown by Username but keyed by ID, and FilterForGrid matches that ID
            ' against the LastModifiedBy column.
            Dim rowShift As DataRow = dtShift.NewRow
            rowShift("ID") = Guid.Empty
            rowShift("Username") = "ALL"
            dtShift.Rows.InsertAt(rowShift, 0)

            cboShift.ValueMember = "ID"
            cboShift.DataSource = dtShift
            cboShift.DisplayMember = "Username"

            ' Load Tags
            Dim dtTags As DataTable = Product.List_Tags()
            ' Only the Tag column is set because it serves as both value and display, so selecting
            ' this row yields the string "ALL".
            Dim row As DataRow = dtTags.NewRow
            row("Tag") = "ALL"

            dtTags.Rows.InsertAt(row, 0)

            cboTag.ValueMember = "Tag"
            cboTag.DataSource = dtTags
            cboTag.DisplayMember = "Tag"

            ' Finally set the Event wire ups
            WireUpEvents()

        Catch ex As Exception
            ' Wraps the error with this method's name, e.g. "Timeout | LoadControlData", and keeps
            ' the original as InnerException for Load's handler to show and log.
            Throw New Exception(String.Format("{0} | {1}", ex.Message, "LoadControlData"), ex)
        End Try

    End Sub

    ''' <summary>
    ''' Called after every list is bound, so filling the lists does not fire cmdSearch_Click. After
    ''' that, any combo change refilters the current view in place, while a date change reloads
    ''' through cmdRefresh_Click.
    ''' </summary>
    Protected Sub WireUpEvents()

        Try

            ' cboProductGroup also has the Handles handler that refills cboProduct. That handler
            ' is attached when the control is created, so it runs first, and the search then reads
            ' the new product list's selection.
            AddHandler Me.cboProductGroup.SelectedValueChanged, AddressOf cmdSearch_Click

            AddHandler Me.cboSupplier.SelectedValueChanged, AddressOf cmdSearch_Click
            AddHandler Me.cboProduct.SelectedValueChanged, AddressOf cmdSearch_Click

            AddHandler Me.cboTag.SelectedValueChanged, AddressOf cmdSearch_Click
            AddHandler Me.cboShift.SelectedValueChanged, AddressOf cmdSearch_Click


            AddHandler Me.dtpRawMaterialDateFrom.ValueChanged, AddressOf cmdRefresh_Click
            AddHandler Me.dtpRawMaterialDateTo.ValueChanged, AddressOf cmdRefresh_Click

        Catch ex As Exception
            Throw New Exception(String.Format("{0} | {1}", ex.Message, "WireUpEvents"), ex)
        End Try

    End Sub

    ''' <summary>
    ''' Reloads the products for the chosen group, adding an ALL row at index 0; when the group is
    ''' ALL, Guid.Empty is passed to Product.List. Replacing DataSource moves the product selection
    ''' to the new first item, ALL.
    ''' </summary>
    Private Sub cboProductGroup_SelectedValueChanged(sender As Object, e As EventArgs) Handles cboProductGroup.SelectedValueChanged
        Try

            Dim dtProduct As DataTable = Product.List(True, CType(cboProductGroup.SelectedValue, Guid), Nothing, Nothing, True, Nothing, False, Nothing)
            Dim RowProduct As DataRow = dtProduct.NewRow

            RowProduct("ID") = Guid.Empty
            RowProduct("Name") = "ALL"

            dtProduct.Rows.InsertAt(RowProduct, 0)


            cboProduct.DataSource = dtProduct
            cboProduct.DisplayColumns = "Name"
            cboProduct.ValueMember = "ID"

        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbNewLine, "Stock_Reports.frmStock_Useage_Allocation.cboProductGroup_SelectedValueChanged"))
            Log.Exception(frmStock_Report.CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Refilters the existing dvStock without reloading it: WELTERA_Functions.Search turns the text
    ''' in txtSearch into a filter, and FilterForGrid adds the combo conditions. Before the grid is
    ''' first bound there is nothing to filter, so only the focus moves.
    ''' </summary>
    Private Sub cmdSearch_Click(sender As Object, e As EventArgs) Handles cmdSearch.Click

        Dim sb As New StringBuilder

        Try

            Me.Cursor = Cursors.WaitCursor

            If Not dgStock.DataSource Is Nothing Then

                Dim rView As DataView = dvStock

                Dim strSQLFilter As String = DalviTra.WELTERA_Functions.Search(rView, txtSearch.Text)

                rView.RowFilter = FilterForGrid(strSQLFilter)

            End If

            txtSearch.Focus()

        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbNewLine, "Stock_Reports.frmStock_Report.cmdSearch_Click"))
            Log.Exception(frmStock_Report.CurrentUser, ex)
        Finally
            ' The cursor is reset in Finally so that an error message does not leave the wait
            ' cursor showing.
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub

    ''' <summary>
    ''' Combines an existing filter with one DataView expression condition for each combo not set to
    ''' ALL. With nothing chosen and an empty RowFilter the result is empty, which clears the view's
    ''' filter.
    ''' </summary>
    Protected Function FilterForGrid(ByVal RowFilter As String) As String

        Try

            Dim PGID As Guid = CType(cboProductGroup.SelectedValue, Guid)
            Dim PID As Guid = CType(cboProduct.SelectedValue, Guid)
            Dim SID As Guid = CType(cboSupplier.SelectedValue, Guid)
            ' The tag list is keyed by its text, so its value is a string, and "ALL" rather than
            ' Guid.Empty means no tag filter.
            Dim strTag As String = CType(cboTag.SelectedValue, String)
            Dim UID As Guid = CType(cboShift.SelectedValue, Guid)

            Dim sb As New StringBuilder

            'Start with existing rowfilter
            If RowFilter.Length > 0 Then
                sb.Append("(")
                sb.Append(RowFilter)
                sb.Append(")")
            End If

            'Add product group data if set to a value 
            If RowFilter.Length > 0 Then sb.Append(" AND ")
            ' Each condition ends in " AND " so the next one can follow; the tag condition has
            ' none because it comes last. E.g. RowFilter "X" with supplier s chosen and tag ALL
            ' builds "(X) AND [SupplierID] = 's' AND ".
            If SID <> Guid.Empty Then sb.Append(String.Format("[SupplierID] = '{0}' AND ", SID.ToString))
            If PGID <> Guid.Empty Then sb.Append(String.Format("[ProductGroupID] = '{0}' AND ", PGID.ToString))
            If PID <> Guid.Empty Then sb.Append(String.Format("[ProductID] = '{0}' AND ", PID.ToString))
            If UID <> Guid.Empty Then sb.Append(String.Format("[LastModifiedBy] = '{0}' AND ", UID.ToString))
            ' Single quotes are doubled so that a tag such as don't stays one string literal in
            ' the expression.
            If strTag <> "ALL" Then sb.Append(String.Format("[Tag] = '{0}'", strTag.ToString.Replace("'", "''")))

            'Get an SQL filter string
            Dim strSQLFilter As String = sb.ToString

            'tidy up leading AND if exists
            If strSQLFilter.StartsWith(" AND") Then strSQLFilter = strSQLFilter.Remove(0, 4)
            'tidy up trailing AND if exists
            If strSQLFilter.EndsWith("AND ") Then strSQLFilter = strSQLFilter.Remove(strSQLFilter.Length - 4, 3)

            ' After the trailing trim, the example above becomes "(X) AND [SupplierID] = 's'"
            ' followed by spaces, which the expression parser ignores. When a tag is set, the
            ' string ends in a quote and no trim applies.
            Return strSQLFilter

        Catch ex As Exception
            Throw New Exception(String.Format("{0} | {1}", ex.Message, "FilterForGrid"), ex)
        End Try

    End Function

    ''' <summary>
    ''' Reads the rows for whole days, from the From date to the To date, with optPallets choosing
    ''' pallet rows, into a fresh view and rebinds the grid.
    ''' </summary>
    Protected Sub LoadData(sender As Object, e As EventArgs)

        Try

            ' Each load builds a new view, and the combo and search filters are applied to it again.
            ' The To date runs to 23:59:59 of its day, as in cmdPrint_Click.
            dvStock = New DataView(Stock.List(Me.dtpRawMaterialDateFrom.Value.Date, Me.dtpRawMaterialDateTo.Value.Date.AddDays(1).AddSeconds(-1), Me.optPallets.Checked))
            ' Spacer is added before binding (Mono's grid ignores a column added after) and becomes
            ' the fill column in AddFormatColumns, keeping the data columns at their own width.
            dvStock.Table.Columns.Add("Spacer")
            ' As in cmdSearch_Click, nothing is filtered before the grid is first bound (from
            ' InitializeComponent, before the lists are).
            If Not dgStock.DataSource Is Nothing Then dvStock.RowFilter = FilterForGrid(DalviTra.WELTERA_Functions.Search(dvStock, txtSearch.Text))
            dgStock.DataSource = dvStock
            ' Formatting runs after binding because the grid creates its columns from the view
            ' when DataSource is set.
            AddFormatColumns()

        Catch ex As Exception
            Throw New Exception(String.Format("{0} | {1}", ex.Message, "LoadData"), ex)
        End Try

    End Sub

    ''' <summary>
    ''' The Spacer column gets fill mode only when there are rows. Every Guid column is hidden,
    ''' including the ID columns FilterForGrid filters on; Spacer, added without a type, is a String
    ''' column and stays visible.
    ''' </summary>
    Public Sub AddFormatColumns()

        Try

            If dgStock.Rows.Count > 0 Then

                dgStock.Columns.Item("Spacer").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                dgStock.Columns.Item("Spacer").HeaderText = String.Empty

            End If

            ' Hide any GUID related columns
            For Each item As DataGridViewColumn In dgStock.Columns
                If item.ValueType Is GetType(Guid) Then
                    item.Visible = False
                End If
            Next

        Catch ex As Exception
            Throw New Exception(String.Format("{0} | {1}", ex.Message, "AddFormatColumns"), ex)
        End Try

    End Sub

    ''' <summary>
    ''' Wraps LoadData in the form's error handling, so a failed load is shown and logged instead of
    ''' escaping the event. Load, the date pickers and both report options all reload through here.
    ''' </summary>
    Private Sub cmdRefresh_Click(sender As Object, e As EventArgs) Handles cmdRefresh.Click
        Try


            LoadData(sender, e)

        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbNewLine, "Stock_Reports.frmStock_Report.cmdRefresh_Click"))
            Log.Exception(frmStock_Report.CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Switches between pallet and summary data by reloading, since Stock.List takes
    ''' optPallets.Checked as an argument.
    ''' </summary>
    Private Sub optPallets_CheckedChanged(sender As Object, e As EventArgs) Handles optPallets.CheckedChanged

        Try

            cmdRefresh_Click(Me, e)

        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbNewLine, "Stock_Reports.frmStock_Report.optPallets_CheckedChanged"))
            Log.Exception(frmStock_Report.CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Reloads for the same reason as optPallets_CheckedChanged, so the grid follows either option.
    ''' </summary>
    Private Sub optSummary_CheckedChanged(sender As Object, e As EventArgs) Handles optSummary.CheckedChanged
        Try


            cmdRefresh_Click(Me, e)

        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbNewLine, "Stock_Reports.frmStock_Report.optSummary_CheckedChanged"))
            Log.Exception(frmStock_Report.CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Prints the report matching the option, or saves it as PDF: Stock_Allocation_Pallet.rpt or
    ''' Stock_Allocation_Summary.rpt from the Reports folder beside the executable. The report's
    ''' parameters come from the same combos and dates as the grid, but the text in txtSearch is not
    ''' passed.
    ''' </summary>
    Private Sub cmdPrint_Click(sender As Object, e As EventArgs) Handles cmdPrint.Click

        Try

            Dim strReportFileName As String = String.Empty

            Cursor.Current = Cursors.AppStarting

            If optPallets.Checked Then

                strReportFileName = "Stock_Allocation_Pallet.rpt"

            Else

                strReportFileName = "Stock_Allocation_Summary.rpt"

            End If

            Dim ReportPath As String = String.Format("{0}\Reports\{1}", My.Application.Info.DirectoryPath, strReportFileName)

            If System.IO.File.Exists(ReportPath) Then

                Dim report As New ReportDocument
                report.Load(ReportPath)
                ' CrystalConnectionString returns the report, so the result is reassigned and
                ' every later call uses the returned object.
                report = Connections.CrystalConnectionString(report)

                ' Apply the company logo if it is found
                Settings_Reports.AddToReport(report, "ALL", "Company Logo", "strLogo")
                report.SetParameterValue("CompanyName", Settings.Setting("LicensedTo"))
                report.SetParameterValue("CompanyAddress", Settings.Setting("Company Address"))
                Settings_Reports.AddToReport(report, "ALL", "Header Information", "HeaderInformation")
                Settings_Reports.AddToReport(report, "ALL", "Footer Information", "FooterInformation")

                ' Set parameters for Info
                report.SetParameterValue("ProductGroupName", cboProductGroup.Text)
                ' Like ProductGroupName above, these pass each combo's display Text, ALL included,
                ' for the report to print.
                report.SetParameterValue("ProductName", cboProduct.Text)
                report.SetParameterValue("SupplierName", cboSupplier.Text)
                report.SetParameterValue("TagName", cboTag.Text)
                report.SetParameterValue("ShiftName", cboShift.Text)

                ' Compared as strings because SelectedValue is an Object. A chosen group g is
                ' passed as "{g}" in braces, and ALL becomes DBNull so that the parameter is null
                ' rather than Guid.Empty.
                If cboProductGroup.SelectedValue.ToString <> Guid.Empty.ToString Then
                    report.SetParameterValue("@ProductGroup", String.Format("{0}{1}{2}", "{", cboProductGroup.SelectedValue.ToString, "}"))
                Else
                    report.SetParameterValue("@ProductGroup", DBNull.Value)
                End If

                If cboProduct.SelectedValue.ToString <> Guid.Empty.ToString Then
                    report.SetParameterValue("@Product", String.Format("{0}{1}{2}", "{", cboProduct.SelectedValue.ToString, "}"))
                Else
                    report.SetParameterValue("@Product", DBNull.Value)
                End If

                If cboSupplier.SelectedValue.ToString <> Guid.Empty.ToString Then
                    report.SetParameterValue("@Supplier", String.Format("{0}{1}{2}", "{", cboSupplier.SelectedValue.ToString, "}"))
                Else
                    report.SetParameterValue("@Supplier", DBNull.Value)
                End If

                If cboShift.SelectedValue.ToString <> Guid.Empty.ToString Then
                    report.SetParameterValue("@Shift", String.Format("{0}{1}{2}", "{", cboShift.SelectedValue.ToString, "}"))
                Else
                    report.SetParameterValue("@Shift", DBNull.Value)
                End If

                ' Tags are passed as plain text without braces, and ALL again becomes DBNull.
                If cboTag.SelectedValue.ToString <> "ALL" Then
                    report.SetParameterValue("@Tag", cboTag.SelectedValue.ToString)
                Else
                    report.SetParameterValue("@Tag", DBNull.Value)
                End If
                ' Uses the same day bounds as LoadData, so the end of the range is 23:59:59 on the
                ' To date.
                report.SetParameterValue("@DateFrom", Me.dtpRawMaterialDateFrom.Value.Date)
                report.SetParameterValue("@DateTo", Me.dtpRawMaterialDateTo.Value.Date.AddDays(1).AddSeconds(-1))

                If chkAutoPrint.Checked Then
                    ' One copy, collated; start and end pages of 0 print every page.
                    report.PrintToPrinter(1, True, 0, 0)
                Else
                    Dim sfd As New SaveFileDialog
                    If optPallets.Checked Then
                        ' The time part uses hyphens instead of colons, since file names cannot
                        ' contain colons.
                        sfd.FileName = String.Format("{0} {1}.pdf", "Pallet Stock Allocation Report", Format(Now, "yyyy-MM-dd HH-mm-ss"))
                    Else

                        optSummary.Checked = True

                        sfd.FileName = String.Format("{0} {1}.pdf", "Summary Stock Allocation Report", Format(Now, "yyyy-MM-dd HH-mm-ss"))
                    End If
                    sfd.Filter = "*.pdf|*.pdf"

                    ' Cancelling the dialog skips the export, so no file is written.
                    If sfd.ShowDialog = Windows.Forms.DialogResult.OK Then
                        report.ExportToDisk(CrystalDecisions.Shared.ExportFormatType.PortableDocFormat, sfd.FileName)
                    End If
                End If

            Else
                ' A missing template is reported with its full path, and nothing is printed or
                ' saved.
                MessageBox.Show(String.Format("The report template cannot be found: {0}{1}", vbCr, ReportPath), "404 File not found", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

        Catch ex As DataSourceException
            ' DataSourceException is caught ahead of the general case but handled the same way:
            ' shown with the method's location and logged.
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbNewLine, "Stock_Reports.frmStock_Useage_Allocation.cmdPrint_Click"))
            Log.Exception(frmStock_Report.CurrentUser, ex)
        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbNewLine, "Stock_Reports.frmStock_Useage_Allocation.cmdPrint_Click"))
            Log.Exception(frmStock_Report.CurrentUser, ex)
        Finally
            ' Reset in Finally so that the starting cursor does not remain after an error or a
            ' cancelled save.
            Cursor.Current = Cursors.Default
        End Try

    End Sub
End Class
