' Builds a Windows Forms stock report that lists produce or packaging stock in one grid. It can
' print the stock to a Crystal Reports template, export it to Excel, or reprint a pallet. Opening
' the form checks the shared CurrentUser, fills every filter list, then sets booIsFormLoaded and
' calls LoadData. LoadData queries DalviTra.Stock or Packaging_Stock into the shared dvStock view,
' adds icon and spacer columns, and binds the grid. Changes that need a new query go through
' LoadData, while changes that only narrow the rows go through cmdSearch_Click, which rewrites
' dvStock.RowFilter from FilterForGrid. UpdateCommonDenominator then recomputes the quantity and
' weight totals for the rows that remain visible.
Imports System.Text
Imports DalviTra
Imports DalviTra.WELTERA_Functions
Imports DalviTra.Enums
Imports DalviTra.Extensions
Imports Common_Tasks.Events.TextBox_Events

''' <summary>
''' The radio buttons choose the mode: produce or packaging, then summary, pallet or consignment,
''' then finished or raw. Several handlers listen to the same CheckedChanged events, so one click
''' can run more than one of them.
''' </summary>
Public Class frmStock_Report

#Region "Variables"

    Protected ProductGroup As Product_Group
    Protected ColdStore As Coldstore
    ''' <summary>
    ''' Gate for every reload. It stays False while LoadControlData binds the filter lists, so the
    ''' change events raised by that binding do not query stock before the form is ready.
    ''' </summary>
    Protected booIsFormLoaded As Boolean
    ''' <summary>
    ''' The view bound to the grid. LoadData replaces it, the filter, totals and export code all
    ''' read it, and the icon loops write extra columns into its underlying table.
    ''' </summary>
    Protected dvStock As DataView
    ''' <summary>
    ''' Holds one of "SUMMARY", "PALLET" or "CONSIGNMENT". LoadData picks which stock query to run
    ''' by comparing against these exact strings.
    ''' </summary>
    Protected ReportType As String = "SUMMARY"
    ''' <summary>
    ''' Filled from the QA_Age_IsHours setting in LoadControlData. It decides whether the next-check
    ''' list is read as days or hours, both when the list is filled and when LoadData turns it into
    ''' a cut-off.
    ''' </summary>
    Protected QAHours As Boolean = False

    ''' <summary>
    ''' Shared, so every instance of the form sees the user set by the Show or ShowDialog overloads.
    ''' The Load handler refuses to open when it is still Nothing.
    ''' </summary>
    Public Shared Property CurrentUser As DalviTra.User

#End Region

    Public Sub New()

        InitializeComponent()

        ' The double-click handler is attached by hand rather than with Handles. It opens the
        ' comment dialog, but only for the "imgComment" column.
        AddHandler dgStock.CellDoubleClick, AddressOf dgStock_CellDoubleClick

    End Sub

#Region "Form Load and Controls"

    Private Sub frmStock_Report_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try

            If Debugger.IsAttached Then
                Dim encryption As New DalviTra.Encryption(New Guid("00000000-0000-0000-0000-000000000000"))
            End If

            'If not logged in throw error
            If CurrentUser Is Nothing Then
                ' The form closes itself from inside Load when no user was passed in through the
                ' Show or ShowDialog overloads. Exit Sub stops the lists and data from loading for
                ' a form that is closing.
                MessageBox.Show(Template.TemplateValue("Application_Invalid_StartUp"), "Invalid start up", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Me.Close()
                Exit Sub
            ElseIf Not (CurrentUser.IsInRole("Admin") Or CurrentUser.IsInRole("Stock")) Then
                MessageBox.Show(Template.TemplateValue("Application_Access_Denied"), "Access Denied", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Me.Close()
                Exit Sub
            End If

            ' The lists must be bound before LoadData runs, because LoadData and FilterForGrid
            ' read SelectedValue from almost every combo box.
            LoadControlData()

            WhenToShowDateFilters()

            ' Sets the starting visibility from the designer state of the radio buttons, because
            ' their CheckedChanged handlers only run when a button changes later.
            If optPallet.Checked Then
                lblLot.Visible = True
                cboLot.Visible = True
            Else
                lblLot.Visible = False
                cboLot.Visible = False
            End If

            If optPackaging.Checked Then
                grpProduct.Visible = False
            Else
                grpProduct.Visible = True
            End If

            ' When the setting is off, the "Valid To" column is hidden later in packaging batch
            ' mode. The property defaults to True.
            If Not CBool(Settings.Setting("PackagingValidToDateInUse", False)) Then
                PackagingValidToDateUsed = False
            End If

            lblChildPallets.Visible = False

            'Load Data
            booIsFormLoaded = True
            ' booIsFormLoaded is set on the line above so this first LoadData call is not turned
            ' away by its own guard.
            LoadData(sender, e)

            ' Wireup events for textboxes, resets colours if erroring

            WireupEvents()

            ' Wireup event for datagrid excel keyup
            AddHandler dgStock.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp


        Catch ex As Exception
            ' Load reports the error and logs it rather than rethrowing, so a failed load still
            ' leaves the form open with whatever was bound.
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbNewLine, "Stock_Reports.frmStock_Report.frmStock_Report_Load"))
            Log.Exception(CurrentUser, ex)
        End Try

    End Sub

    Private Sub WireupEvents()

        Try

            ' Resets text of textboxes when entered if default
            AddHandler txtSearch.Click, AddressOf Common_Tasks.Events.TextBox_Events.Enter

            ' Change colour when searching
            AddHandler txtSearch.Leave, AddressOf Common_Tasks.Events.TextBox_Events.Leave

        Catch ex As Exception
            ' Wraps the error with the method name and rethrows it, so the Load handler's catch
            ' shows one message that includes where it came from. LoadControlData and
            ' FilterForGrid follow the same pattern.
            Throw New Exception(String.Format("{0} | {1}", ex.Message, "WireupEvents"), ex)
        End Try


    End Sub


    Private Sub LoadControlData()

        Try

            Dim _dt As DataTable
            Dim _dr As DataRow

            ' Each list below gets a first row whose ID is Guid.Empty, shown as "ALL" or "NONE".
            ' FilterForGrid and cmdPrint_Click treat Guid.Empty as no filter, so that row must
            ' keep the empty ID.
            _dt = Product_Group.ProductGroups(Nothing, False, Nothing, True)

            _dr = _dt.NewRow
            _dr("ID") = Guid.Empty
            _dr("Name") = "ALL"
            _dt.Rows.InsertAt(_dr, 0)

            cboProductGroup.ValueMember = "ID"
            cboProductGroup.DataSource = _dt
            cboProductGroup.DisplayColumns = "Name"

            _dt = Coldstore.List(True, Nothing)

            _dr = _dt.NewRow
            _dr("ID") = Guid.Empty
            _dr("Name") = "ALL"
            _dt.Rows.InsertAt(_dr, 0)

            cboColdStores.ValueMember = "ID"
            cboColdStores.DataSource = _dt
            cboColdStores.DisplayColumns = "Name"

            _dt = Customer.List(True, Nothing)

            _dr = _dt.NewRow
            _dr("ID") = Guid.Empty
            ' For customers the empty row reads "NONE" rather than "ALL", but it is handled the
            ' same way: Guid.Empty adds no customer condition.
            _dr("Name") = "NONE"
            _dt.Rows.InsertAt(_dr, 0)

            cboPreferedCustomer.ValueMember = "ID"
            cboPreferedCustomer.DataSource = _dt
            cboPreferedCustomer.DisplayColumns = "Name"

            _dt = Status.List("QA_RAG")

            _dr = _dt.NewRow
            _dr("ID") = Guid.Empty
            _dr("Display") = "ALL"
            _dt.Rows.InsertAt(_dr, 0)

            cboRAGStatus.ValueMember = "ID"
            cboRAGStatus.DataSource = _dt
            cboRAGStatus.DisplayColumns = "Display"

            _dt = Field.List(True, Nothing)

            _dr = _dt.NewRow
            _dr("ID") = Guid.Empty
            _dr("Name") = "ALL"
            _dt.Rows.InsertAt(_dr, 0)

            cboField.ValueMember = "ID"
            cboField.DataSource = _dt
            cboField.DisplayColumns = "Name"

            ' The pallet class list is built in memory with three rows: True for 1st class, False
            ' for 2nd class, and DBNull for ALL. LoadData and cmdPrint turn these into a nullable
            ' Boolean, with DBNull becoming Nothing.
            Dim _dt_pallet_class As DataTable = New DataTable("dtPalletClass")
            _dt_pallet_class.Columns.Add("Display", GetType(String))
            _dt_pallet_class.Columns.Add("Value", GetType(Boolean))

            Dim _r1_pallet_class As DataRow = _dt_pallet_class.NewRow()
            _r1_pallet_class("Display") = "1st Class"
            _r1_pallet_class("Value") = True
            _dt_pallet_class.Rows.Add(_r1_pallet_class)

            Dim _r2_pallet_class As DataRow = _dt_pallet_class.NewRow()
            _r2_pallet_class("Display") = "2nd Class"
            _r2_pallet_class("Value") = False
            _dt_pallet_class.Rows.Add(_r2_pallet_class)

            Dim _r3_pallet_class As DataRow = _dt_pallet_class.NewRow()
            _r3_pallet_class("Display") = "ALL"
            _r3_pallet_class("Value") = DBNull.Value
            ' The ALL row is inserted at position 0 after the other two rows are added, so it is
            ' the default selection.
            _dt_pallet_class.Rows.InsertAt(_r3_pallet_class, 0)

            cboPalletClass.DisplayMember = "Display"
            cboPalletClass.DataSource = _dt_pallet_class
            cboPalletClass.ValueMember = "Value"

            _dt = Supplier.List(True, True, Nothing, Nothing, Nothing)

            _dr = _dt.NewRow
            _dr("ID") = Guid.Empty
            _dr("Name") = "ALL"
            _dt.Rows.InsertAt(_dr, 0)

            cboSupplier.ValueMember = "ID"
            cboSupplier.DataSource = _dt
            cboSupplier.DisplayColumns = "Name"

            ' Which control-data list fills the next-check list depends on this setting. Its
            ' "Numeric" value is later passed to CInt and added as days or hours.
            QAHours = Settings.Setting("QA_Age_IsHours", False)
            If QAHours = False Then
                _dt = Control_Data.List("STOCK_REPORT_QA_CHECK_NEXT_DAYS", False)
            Else
                _dt = Control_Data.List("STOCK_REPORT_QA_CHECK_NEXT_HOURS", False)
            End If
            cboNextQACheckDays.ValueMember = "Numeric"
            cboNextQACheckDays.DataSource = _dt
            cboNextQACheckDays.DisplayColumns = "Display"

            ' The tag list keys on the tag text itself, so its ALL row sets only "Tag".
            ' FilterForGrid and cmdPrint compare that text with "ALL" instead of Guid.Empty.
            _dt = Product.List_Tags()

            _dr = _dt.NewRow
            _dr("Tag") = "ALL"
            _dt.Rows.InsertAt(_dr, 0)

            cboTag.ValueMember = "Tag"
            cboTag.DataSource = _dt
            cboTag.DisplayMember = "Tag"

            ' Add Search Event

            AddHandler cboProductGroup.SelectedValueChanged, AddressOf cmdSearch_Click
            ' These handlers are added only after all the lists above are bound, so the binding
            ' does not trigger searches. Most of them only re-run the local row filter through
            ' cmdSearch_Click.
            AddHandler cboColdStores.SelectedValueChanged, AddressOf cmdSearch_Click
            AddHandler cboPreferedCustomer.SelectedValueChanged, AddressOf cmdSearch_Click
            AddHandler cboRAGStatus.SelectedValueChanged, AddressOf cmdSearch_Click
            AddHandler cboVariety.SelectedValueChanged, AddressOf cmdSearch_Click
            ' Pallet class and next-check selections change the arguments of the stock query
            ' itself, so they reload through LoadData rather than refiltering.
            AddHandler cboPalletClass.SelectedValueChanged, AddressOf LoadData

            AddHandler cboSupplier.SelectedValueChanged, AddressOf cmdSearch_Click
            AddHandler cboNextQACheckDays.SelectedValueChanged, AddressOf LoadData
            AddHandler cboProduct.SelectedValueChanged, AddressOf cmdSearch_Click
            AddHandler cboTag.SelectedValueChanged, AddressOf cmdSearch_Click
            AddHandler cboField.SelectedValueChanged, AddressOf cmdSearch_Click

            ' Packaging product groups come from the same call as the produce groups, but with the
            ' second argument set to True. This list drives Packaging_Stock.Report_Packaging and
            ' the packaging print parameters.
            _dt = Product_Group.ProductGroups(Nothing, True, Nothing, True)
            _dr = _dt.NewRow
            _dr("ID") = Guid.Empty
            _dr("Name") = "ALL"
            _dt.Rows.InsertAt(_dr, 0)

            cboPackagingProductGroup.ValueMember = "ID"
            cboPackagingProductGroup.DataSource = _dt
            cboPackagingProductGroup.DisplayMember = "Name"

        Catch ex As Exception
            Throw New Exception(String.Format("{0} | {1}", ex.Message, "LoadControlData"), ex)
        End Try

    End Sub

#End Region

#Region "Interface"

    Private Sub frmStock_Report_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        ' Disposes the form as soon as it closes, so a form shown modally is not kept for reuse.
        Me.Dispose()

    End Sub

    ''' <summary>
    ''' Sets the shared user before showing, because the Load handler runs during the base
    ''' ShowDialog call and checks CurrentUser there.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal User As User) As DialogResult

        CurrentUser = User
        Return MyBase.ShowDialog()

    End Function

    Public Overloads Sub Show(ByVal User As User)

        CurrentUser = User
        MyBase.Show()

    End Sub

#End Region

#Region "Filtering"

    Private Sub cmdSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSearch.Click

        Dim _RowFilter As New StringBuilder()

        Try

            ' Filtering only rewrites dvStock.RowFilter on rows that are already loaded. No query
            ' is run, so it is cheap enough to run on every filter-list change.
            Cursor = Cursors.WaitCursor

            ' First do free text search

            If dgStock.DataSource IsNot Nothing Then

                With dvStock

                    .RowFilter = FilterForGrid(Search(dvStock, txtSearch.Text))

                    ' The totals labels are recomputed with the new RowFilter, so they match the
                    ' rows the grid now shows.
                    UpdateCommonDenominator()

                End With

            End If

            txtSearch.Focus()

        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbNewLine, "Stock_Reports.frmStock_Report.cmdSearch_Click"))
            Log.Exception(CurrentUser, ex)
        Finally
            Cursor = Cursors.Arrow
        End Try

    End Sub

    Protected Function FilterForGrid(RowFilter As String) As String

        Try

            ' In packaging mode, or in consignment mode, the search text is the only filter. The
            ' produce filter lists are hidden in those modes, so their values are ignored here.
            If optProduce.Checked = False Or optConsignment.Checked = True Then
                'we dont apply any additional filtering for packaging reports as they are stand alone
                'we dont apply additional filtering from consignment, its another stand alone check here
                Return RowFilter
            End If

            Dim _ProductGroup_ID As Guid = cboProductGroup.SelectedValue
            Dim _Coldstore_ID As Guid = cboColdStores.SelectedValue
            Dim _Product_ID As Guid = cboProduct.SelectedValue
            Dim _RAG_Status_ID As Guid = cboRAGStatus.SelectedValue
            Dim _Customer_ID As Guid = cboPreferedCustomer.SelectedValue
            ' A lot list that has not been bound yet returns Nothing. Converting Nothing to Guid
            ' gives Guid.Empty, so no lot condition is added until pallet mode binds the list.
            Dim _Lot_ID As Guid = cboLot.SelectedValue
            Dim _Variety_ID As Guid = cboVariety.SelectedValue
            Dim _Supplier_ID As Guid = cboSupplier.SelectedValue
            Dim _Tag As String = cboTag.SelectedValue
            Dim _Field_ID As Guid = cboField.SelectedValue


            Dim _Filter As New StringBuilder

            ' The search part is kept in brackets so its own OR terms cannot bind to the AND
            ' conditions added after it.
            If RowFilter.Length > 0 Then
                _Filter.Append("(")
                _Filter.Append(RowFilter)
                _Filter.Append(")")
            End If

            If RowFilter.Length > 0 Then
                _Filter.Append(" AND ")
            End If

            ' Each selected value adds a condition that ends in " AND ". The trailing AND is cut
            ' off after the last condition is appended. For example, search text plus one supplier
            ' gives "(s) AND [SupplierID] = 'g' AND ", which is trimmed to "(s) AND [SupplierID] =
            ' 'g'".
            If _Supplier_ID <> Guid.Empty Then
                _Filter.Append(String.Format("[SupplierID] = '{0}' AND ", _Supplier_ID.ToString()))
            End If

            If _Field_ID <> Guid.Empty Then
                _Filter.Append(String.Format("[FieldID] = '{0}' AND ", _Field_ID.ToString()))
            End If

            If _ProductGroup_ID <> Guid.Empty Then
                _Filter.Append(String.Format("[ProductGroupID] = '{0}' AND ", _ProductGroup_ID.ToString()))
            End If

            If _Customer_ID <> Guid.Empty Then
                _Filter.Append(String.Format("[CustomerID] = '{0}' AND ", _Customer_ID.ToString()))
            End If

            If _RAG_Status_ID <> Guid.Empty Then
                _Filter.Append(String.Format("[QAStatusID] = '{0}' AND ", _RAG_Status_ID.ToString()))
            End If

            If _Coldstore_ID <> Guid.Empty Then
                _Filter.Append(String.Format("[ColdStoreID] = '{0}' AND ", _Coldstore_ID.ToString()))
            End If

            If _Product_ID <> Guid.Empty Then
                _Filter.Append(String.Format("[ProductID] = '{0}' AND ", _Product_ID.ToString()))
            End If

            If _Lot_ID <> Guid.Empty Then
                _Filter.Append(String.Format("[LotID] = '{0}' AND ", _Lot_ID.ToString()))
            End If

            If _Tag <> "ALL" Then
                ' Single quotes in the tag are doubled, because the value sits inside a quoted
                ' DataView filter literal.
                _Filter.Append(String.Format("[Tag] = '{0}' AND ", _Tag.ToString().Replace("'", "''")))
            End If

            ' Variety is the only condition without a trailing AND, so when it is chosen the
            ' filter already ends cleanly.
            If _Variety_ID <> Guid.Empty Then
                _Filter.Append(String.Format("[VarietyID] = '{0}'", _Variety_ID.ToString()))
            End If

            Dim strFilter As String = _Filter.ToString
            If strFilter.StartsWith(" AND") Then
                strFilter = strFilter.Remove(0, 4)
            End If
            ' Only the three letters "AND" are removed, starting four characters from the end,
            ' which leaves spaces that the DataView filter parser ignores. For search text alone,
            ' "(s) AND " becomes "(s)  ".
            If strFilter.EndsWith("AND ") Then
                strFilter = strFilter.Remove(strFilter.Length - 4, 3)
            End If
            Return strFilter

        Catch ex As Exception
            Throw New Exception(String.Format("{0} | {1}", ex.Message, "FilterForGrid"), ex)
        End Try

    End Function

#End Region

#Region "Load Data"

    ''' <summary>
    ''' Runs when summary or consignment changes. It first hides the RAG and consignment groups,
    ''' then shows the one that belongs to the new mode. The filter group is visible only in produce
    ''' mode and is hidden again for consignment.
    ''' </summary>
    Private Sub optSummary_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optSummary.CheckedChanged, optConsignment.CheckedChanged

        Try

            grpRAG.Visible = False
            grpConsignmentFilters.Visible = False
            grpCategory.Enabled = True
            grpFilters.Visible = optProduce.Checked

            If booIsFormLoaded Then

                ' ReportType is set here as well as in LoadData_ReportType. Both handle
                ' optSummary, so either one can leave it in sync before LoadData reads it.
                If optSummary.Checked Then
                    ReportType = "SUMMARY"
                Else
                    If optPallet.Checked Then

                        ReportType = "PALLET"

                        grpRAG.Visible = True

                    ElseIf optConsignment.Checked Then

                        ReportType = "CONSIGNMENT"

                        grpConsignmentFilters.Visible = True
                        'filtering where consignment is selected but given no code to work, so hidden from user
                        grpFilters.Visible = False

                    End If

                End If

            End If

        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbNewLine, "Stock_Reports.frmStock_Report.optSummary_CheckedChanged"))
            Log.Exception(CurrentUser, ex)
        End Try

    End Sub

    Protected Sub LoadData(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The grid's auto-size mode is saved here and restored in Finally. It is set to None while
        ' columns are cleared and rebuilt.
        Dim agsc As DataGridViewAutoSizeColumnsMode = dgStock.AutoSizeColumnsMode
        Dim dtNow As DateTime = Now()

        Try

            If booIsFormLoaded = False Then Exit Sub

            ' CheckedChanged fires both for the button being unchecked and for the one being
            ' checked. Skipping the unchecked sender means one click reloads once.
            If sender.GetType Is GetType(RadioButton) Then
                If DirectCast(sender, RadioButton).Checked = False Then
                    Exit Sub
                End If
            End If

            Cursor = Cursors.WaitCursor

            ' The first visible row is remembered so the scroll position can be restored after
            ' rebinding. It stays 0 when the grid is empty.
            Dim firstdisplayedrow As Integer = 0
            ' Mono leaves FirstDisplayedCell unset until the grid has been drawn.
            If dgStock.Rows.Count() > 0 AndAlso dgStock.FirstDisplayedCell IsNot Nothing Then
                firstdisplayedrow = dgStock.FirstDisplayedCell.RowIndex
            End If

            dgStock.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
            SuspendLayout()
            dgStock.SuspendLayout()
            ' The grid is unbound and its columns cleared, so the new table's columns are
            ' generated fresh in the right order and icon columns from the last load do not
            ' remain.
            dgStock.DataSource = Nothing
            dgStock.Columns.Clear()

            'only load if we have form load fully
            ' we can use cancel selection change on combobox to prevent
            ' databound to multiple controls
            If booIsFormLoaded Then


                Dim booIsFinished As Boolean
                Dim booIsRaw As Boolean

                Dim bit_FirstClassOnly As Boolean?

                ' Check if our filtering on next qa check, then dont show any stock in the past
                Dim NextQACheck_Days_Hours As Date
                ' In days mode, a value N gives the last millisecond of the day N days from today.
                ' For example, N = 2 on the 10th gives 23:59:59.999 on the 12th, and N = 0 gives
                ' the end of today. In hours mode the cut-off is simply now plus N hours.
                If QAHours = False Then ' if booIsHours is false then its in days
                    NextQACheck_Days_Hours = Now.AddDays(CInt(cboNextQACheckDays.SelectedValue) + 1)
                    NextQACheck_Days_Hours = NextQACheck_Days_Hours.Date.AddMilliseconds(-1)
                Else
                    NextQACheck_Days_Hours = Now.AddHours(CInt(cboNextQACheckDays.SelectedValue))
                End If

                If QAHours = False Then
                    ' A cut-off that falls before today (days mode) or before now (hours mode) is
                    ' replaced by DateTime.MinValue. In days mode, N = -1 gives the end of
                    ' yesterday, which is earlier than today's date, so MinValue is passed
                    ' instead.
                    If NextQACheck_Days_Hours < Now.Date Then  'if in days then check dates only
                        NextQACheck_Days_Hours = DateTime.MinValue
                    End If
                Else
                    If NextQACheck_Days_Hours < Now() Then ' if in hours then check dates and times
                        NextQACheck_Days_Hours = DateTime.MinValue
                    End If
                End If


                'handle case where select all 
                Dim _FirstClass As Boolean = False
                ' TryParse reads "True" or "False" from the selected value. The ALL row's DBNull
                ' turns into an empty string, so parsing fails and the next check sets the
                ' nullable flag to Nothing, which means every class.
                Boolean.TryParse(cboPalletClass.SelectedValue.ToString, _FirstClass)
                If cboPalletClass.SelectedValue Is DBNull.Value Then
                    bit_FirstClassOnly = Nothing
                Else
                    bit_FirstClassOnly = _FirstClass
                End If


                ' Always show concession field
                WhenToShowDateFilters()

                ' Logic for no check everything

                booIsFinished = optFinished.Checked
                booIsRaw = optRaw.Checked

                If optProduce.Checked Then
                    If ReportType = "PALLET" Then


                        Dim dt_stock_from As DateTime?
                        Dim dt_stock_to As DateTime?

                        If chkDateFilters.Checked = True Then

                            ' The raw material date range is sent only when the date filter box is
                            ' checked. The To value is extended by one day less one second, so
                            ' when its time is midnight the whole To day is included.
                            dt_stock_from = dtpRawMaterialDateFrom.Value
                            dt_stock_to = dtpRawMaterialDateTo.Value.AddDays(1).AddSeconds(-1)

                        Else

                            dt_stock_from = Nothing
                            dt_stock_to = Nothing

                        End If

                        ' With no next-check list there is no period to pick, so no cut-off is sent.
                        dvStock = New DataView(DalviTra.Stock.List(booIsFinished, booIsRaw,
                                                                        ReportType, If(cboNextQACheckDays.SelectedValue Is Nothing, DateTime.MinValue, NextQACheck_Days_Hours), Nothing, Nothing, Nothing, False, Nothing, bit_FirstClassOnly, dt_stock_from, dt_stock_to))

                    ElseIf ReportType = "SUMMARY" Then

                        ' Summary mode sends no QA cut-off, no dates and no lot, only the
                        ' finished/raw flags and the pallet class.
                        dvStock = New DataView(DalviTra.Stock.List(booIsFinished, booIsRaw, ReportType,
                                                                        Nothing, Nothing, Nothing, Nothing, False, Nothing, bit_FirstClassOnly,
                                                                        Nothing, Nothing))

                    ElseIf ReportType = "CONSIGNMENT" Then
                        ' Consignment has two queries. The date range query sends whole-day bounds
                        ' from the consignment date pickers and the child-pallet flag. The stock
                        ' query sends fixed minimum and maximum dates with the eighth argument set
                        ' to True.
                        If optConsignmentDateRange.Checked = True Then
                            dvStock = New DataView(DalviTra.Stock.List(booIsFinished, booIsRaw,
                                                                            ReportType, Nothing, Nothing,
                                                                            dtpConsignmentDateFrom.Value.Date,
                                                                            dtpConsignmentDateTo.Value.Date.AddDays(1).AddSeconds(-1), False,
                                                                            chkIncludeChildPallets.Checked, Nothing, Nothing, Nothing))
                        Else
                            dvStock = New DataView(DalviTra.Stock.List(booIsFinished, booIsRaw,
                                                                            ReportType, New DateTime(),
                                                                            Nothing, Nothing, DateTime.MaxValue, True, Nothing, Nothing, Nothing, Nothing))
                        End If
                    End If

                    ' filter on search field entered in seach box
                    dvStock.RowFilter = FilterForGrid(Search(dvStock, txtSearch.Text))


                    UpdateCommonDenominator()


                    ' Bind stock to grid
                    dgStock.DataSource = dvStock
                Else
                    'packaging report
                    If optSummary.Checked = True Then
                        ' Packaging summary and batch call the same report with the second
                        ' argument False and True respectively. The valid-only box is passed to
                        ' both.
                        dvStock = New DataView(Packaging_Stock.Report_Packaging(DirectCast(cboPackagingProductGroup.SelectedValue, Guid), False, chkPackaging_ValidOnly.Checked))
                    Else
                        'batch
                        dvStock = New DataView(Packaging_Stock.Report_Packaging(DirectCast(cboPackagingProductGroup.SelectedValue, Guid), True, chkPackaging_ValidOnly.Checked))
                    End If
                    dgStock.DataSource = dvStock
                    ' Datagridview is bound

                    If dgStock.RowCount = 0 Then
                        lblCurrentQuantity.Text = String.Empty
                    Else
                        ' The packaging quantity sums the whole table with an empty filter. The
                        ' weight slot of the label text is filled with the "not applicable"
                        ' string.
                        lblCurrentQuantity.Text = String.Format(My.Resources.Strings.CurrentQuantity, dvStock.Table.Compute("SUM([Quantity])", String.Empty).ToString(), My.Resources.Strings.NA)
                    End If

                    If optPallet.Checked Then
                        If PackagingValidToDateUsed = False Then
                            'hide column for batch if not in use
                            dgStock.Columns("Valid To").Visible = False
                        End If
                    End If

                End If

                ' Change Style of columns - set left align for quantities/weights
                For Each column As DataGridViewColumn In dgStock.Columns
                    ' Every Guid ID column is hidden, and numeric and date columns are
                    ' right-aligned. The Spacer column is added with type Guid only after this
                    ' loop, so it stays visible.
                    If column.ValueType Is GetType(Guid) Then
                        column.Visible = False
                    ElseIf column.ValueType Is GetType(Decimal) Or column.ValueType Is GetType(Integer) Or column.ValueType Is GetType(Date) Then
                        column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        column.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                    End If
                Next


                If optProduce.Checked Then
                    If optPallet.Checked Then
                        ' Show Temperature Icons

                        AddTableColumn("imgTemp", GetType(Bitmap))
                        ' The temperature icon takes the position of the IsTooHot column, and both
                        ' flag columns are hidden because the icon replaces them.
                        dgStock.Columns("imgTemp").DisplayIndex = dgStock.Columns("IsTooHot").DisplayIndex
                        dgStock.Columns("imgTemp").HeaderText = "Temperature"
                        dgStock.Columns("IsTooHot").Visible = False
                        dgStock.Columns("CurrentlyActive").Visible = False

                        ' Icons are written into every row of the underlying table, not just the
                        ' filtered ones, so a later refilter needs no recompute. A null IsTooHot,
                        ' or any inactive row, shows the good icon. Active rows show hot or cold
                        ' according to IsTooHot.
                        For Each _Row As DataRow In dvStock.Table.Rows

                            Dim Temp As Image = Nothing

                            If IsDBNull(_Row("IsTooHot")) Then
                                Temp = My.Resources.Temperature_Good
                            ElseIf CBool(_Row("IsTooHot")) = True And CBool(_Row("CurrentlyActive")) = True Then
                                Temp = My.Resources.Temperature_Hot
                            ElseIf CBool(_Row("IsTooHot")) = True And CBool(_Row("CurrentlyActive")) = False Then
                                Temp = My.Resources.Temperature_Good
                            ElseIf CBool(_Row("IsTooHot")) = False And CBool(_Row("CurrentlyActive")) = True Then
                                Temp = My.Resources.Temperature_Cold
                            ElseIf CBool(_Row("IsTooHot")) = False And CBool(_Row("CurrentlyActive")) = False Then
                                Temp = My.Resources.Temperature_Good
                            End If

                            _Row("imgTemp") = Temp

                        Next

                    End If
                End If

                If optProduce.Checked Then
                    ' QA traffic lights appear in pallet mode and in the consignment date range,
                    ' the same cases as the QA column block further down. The match on QA Code is
                    ' case-insensitive, and any other code leaves the icon cell empty.
                    If optPallet.Checked OrElse (optConsignment.Checked AndAlso optConsignmentDateRange.Checked) Then
                        AddTableColumn("imgQAStatus", GetType(Bitmap))
                        dgStock.Columns("imgQAStatus").DisplayIndex = dgStock.Columns("QA Status").DisplayIndex
                        dgStock.Columns("imgQAStatus").HeaderText = String.Empty
                        dgStock.Columns("QA Code").Visible = False
                        dgStock.Columns("Old Stock Days").Visible = False
                        dgStock.Columns("IsTooHot").Visible = False
                        dgStock.Columns("CurrentlyActive").Visible = False

                        For Each _Row As DataRow In dvStock.Table.Rows

                            Dim QA_RAG As Image = Nothing

                            If _Row("QA Code").ToString.ToUpper = "RED" Then
                                QA_RAG = My.Resources.RedLight
                            ElseIf _Row("QA Code").ToString.ToUpper = "AMBER" Then
                                QA_RAG = My.Resources.OrangeLight
                            ElseIf _Row("QA Code").ToString.ToUpper = "GREEN" Then
                                QA_RAG = My.Resources.GreenLight
                            End If

                            _Row("imgQAStatus") = QA_RAG

                        Next
                    Else
                        grpRAG.Visible = False
                    End If

                    If optPallet.Checked OrElse (optConsignment.Checked AndAlso optConsignmentDateRange.Checked) Then

                        ' When the QA module is not licensed, every QA column is hidden. Each one
                        ' is checked first, because indexing a missing column name returns
                        ' Nothing.
                        If Not PritaRia.Licensed_Modules.QA Then

                            If dgStock.Columns("QA Status") IsNot Nothing Then
                                dgStock.Columns("QA Status").Visible = False
                            End If
                            If dgStock.Columns("imgQAStatus") IsNot Nothing Then
                                dgStock.Columns("imgQAStatus").Visible = False
                            End If
                            If dgStock.Columns("LastQACheck") IsNot Nothing Then
                                dgStock.Columns("LastQACheck").Visible = False
                            End If
                            If dgStock.Columns("NextQACheck") IsNot Nothing Then
                                dgStock.Columns("NextQACheck").Visible = False
                            End If

                        Else

                            ' Modify Header Caption
                            dgStock.Columns("LastQACheck").HeaderText = "Last QA Check"
                            dgStock.Columns("NextQACheck").HeaderText = "Next QA Check"

                            'Old stock days
                            OldStockDays()


                            ' Add Column of QA Edit For each row
                            AddTableColumn("imgComment", GetType(Bitmap))
                            dgStock.Columns("imgComment").HeaderText = "Add Comment"
                            For Each _Row As DataRow In dvStock.Table.Rows

                                Dim EditComment As Image = My.Resources.Edit

                                _Row("imgComment") = My.Resources.Edit

                            Next
                            dgStock.Columns("imgComment").DisplayIndex = 0
                        End If
                    End If
                End If

                If optProduce.Checked Then
                    If optPallet.Checked Then
                        ' Pallet rows hide their original quantity and parent columns. Consignment
                        ' keeps "Parent", because dgStock_CellFormatting uses it to colour split
                        ' pallets.
                        dgStock.Columns("Original Quantity").Visible = False
                        dgStock.Columns("Parent").Visible = False
                    End If
                End If

                ' A Fill-mode spacer added last takes up any spare width, so the real columns keep
                ' their natural widths.
                AddTableColumn("Spacer", GetType(Guid))
                dgStock.Columns("Spacer").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                dgStock.Columns("Spacer").HeaderText = String.Empty

            End If

            ' Packaging tables are not formatted here, so this formatting runs only when the
            ' produce grid is loaded.
            If optProduce.Checked Then FormatCommonDenominator() ' Add formatting to reporting denomiator units

            ' The saved scroll row is restored only while it still exists. For example, row 40 is
            ' skipped if the new load returns 30 rows.
            If firstdisplayedrow <> 0 Then
                If firstdisplayedrow < dgStock.Rows.Count() Then
                    dgStock.FirstDisplayedScrollingRowIndex = firstdisplayedrow
                End If
            End If

            ' Applies the sort saved by dgStock_Sorted when the new grid has that column. Any
            ' value other than "DESC" sorts ascending.
            If dgStock.Columns.Contains(My.Settings.SortColumn) Then
                'apply sorting from sort columns saved from previous session
                Dim _sortdir As System.ComponentModel.ListSortDirection = ComponentModel.ListSortDirection.Ascending
                If My.Settings.SortOrder = "DESC" Then
                    _sortdir = ComponentModel.ListSortDirection.Descending
                End If
                dgStock.Sort(dgStock.Columns(My.Settings.SortColumn), _sortdir)
            End If

        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbNewLine, "Stock_Reports.frmStock_Report.LoadData"))
            Log.Exception(CurrentUser, ex)
        Finally
            ' Runs even when LoadData exits early or fails, so the cursor, layout and auto-size
            ' mode are always put back.
            ResumeLayout()
            dgStock.ResumeLayout()
            dgStock.AutoSizeColumnsMode = agsc
            Cursor = Cursors.Arrow
        End Try

    End Sub

    ''' <summary>
    ''' Adds a column to the bound table. Mono's grid makes no column for one added after binding,
    ''' so the grid's column is then added here, bound to the table's column by name.
    ''' </summary>
    Private Sub AddTableColumn(ByVal Name As String, ByVal ColumnType As Type)

        ' The new table column starts as DBNull in every row. The icon loops in LoadData fill it
        ' afterwards.
        dvStock.Table.Columns.Add(Name, ColumnType)

        If Not dgStock.Columns.Contains(Name) Then
            Dim Column As DataGridViewColumn
            If ColumnType Is GetType(Bitmap) Then
                Column = New DataGridViewImageColumn()
                ' Removing the handler before adding it keeps exactly one subscription, however
                ' many image columns are added across reloads.
                RemoveHandler dgStock.CellFormatting, AddressOf BlankImageCell
                AddHandler dgStock.CellFormatting, AddressOf BlankImageCell
            Else
                Column = New DataGridViewTextBoxColumn()
            End If
            Column.Name = Name
            Column.DataPropertyName = Name
            Column.HeaderText = Name
            Column.ValueType = ColumnType
            dgStock.Columns.Add(Column)
        End If

    End Sub

    ''' <summary>
    ''' A row without an icon shows none (Mono's image cell cannot show an empty value itself).
    ''' </summary>
    Private Sub BlankImageCell(ByVal sender As Object, ByVal e As DataGridViewCellFormattingEventArgs)

        ' ColumnIndex is -1 for row header cells, so those are skipped before the column is looked
        ' up.
        If e.ColumnIndex >= 0 AndAlso TypeOf dgStock.Columns(e.ColumnIndex) Is DataGridViewImageColumn AndAlso TypeOf e.Value Is DBNull Then
            e.Value = Nothing
            e.FormattingApplied = True
        End If

    End Sub

    Private Sub UpdateCommonDenominator()

        Try

            ' With no visible rows the quantity label is blanked and nothing is summed, so Compute
            ' is never run over an empty set.
            If dvStock.Count = 0 Then lblCurrentQuantity.Text = String.Empty : Exit Sub

            Dim dec_Current_WeightToShow As Decimal

            ' Pallet mode and the consignment date range total the current net weight. Summary
            ' mode and consignment stock total the full net weight.
            If optPallet.Checked Then
                'for detailed view sum outstanding stock
                dec_Current_WeightToShow = dvStock.Table.Compute("SUM([Current Net Weight])", dvStock.RowFilter)
            Else
                If optConsignment.Checked Then
                    If optConsignmentDateRange.Checked Then
                        'for range we want to show net weight in out outstanding
                        dec_Current_WeightToShow = dvStock.Table.Compute("SUM([Current Net Weight])", dvStock.RowFilter)
                    Else
                        'less effort to just default to show current weight
                        dec_Current_WeightToShow = dvStock.Table.Compute("SUM([Net Weight])", dvStock.RowFilter)
                    End If
                Else
                    'for summary view sum total stock in
                    dec_Current_WeightToShow = dvStock.Table.Compute("SUM([Net Weight])", dvStock.RowFilter)
                End If
            End If


            Dim dec_Current_Quantity As Decimal = dvStock.Table.Compute("SUM([Current Quantity])", dvStock.RowFilter)
            ' The sum is converted to Integer, so a fractional total is rounded. For example, 12.6
            ' units becomes 13 in the label.
            Dim int_Common As Integer = dvStock.Table.Compute("SUM([Common Denominator Units])", dvStock.RowFilter)

            ' The group is loaded even when ALL (Guid.Empty) is selected, but the common
            ' denominator label is filled only when a real group is chosen.
            Dim prodgroup As New Product_Group(DirectCast(cboProductGroup.SelectedValue, Guid))
            Dim common_denomintor As Decimal = prodgroup.CommonDenominator
            Dim common_unit As String = New Unit_Of_Measure(prodgroup.CommonDenominatorUnit).Name

            lblCurrentQuantity.Text = String.Format(My.Resources.Strings.CurrentQuantity, dec_Current_Quantity, dec_Current_WeightToShow)

            If DirectCast(cboProductGroup.SelectedValue, Guid) <> Guid.Empty Then
                lblCommonDenominatorUnits.Text = String.Format(My.Resources.Strings.TotalCommonDenominatorUnits, int_Common, common_denomintor, common_unit)
            Else
                lblCommonDenominatorUnits.Text = String.Empty
            End If

        Catch ex As Exception
            ' A failure here only blanks both labels and logs the error without a message box, so
            ' a search still completes.
            lblCurrentQuantity.Text = String.Empty
            lblCommonDenominatorUnits.Text = String.Empty
            Log.Exception(CurrentUser, ex)
        End Try

    End Sub

    Private Sub LoadData_ReportType(ByVal sender As Object, ByVal e As System.EventArgs) Handles optPallet.CheckedChanged, optSummary.CheckedChanged, optFinished.CheckedChanged, optRaw.CheckedChanged

        Try

            If Not booIsFormLoaded Then Exit Sub

            If TypeOf (sender) Is RadioButton Then
                If DirectCast(sender, RadioButton).Checked = False Then
                    Exit Sub
                End If
            End If

            ' Sets ReportType for the newly checked button before reloading, because LoadData
            ' picks its query from it.
            If optSummary.Checked Then
                ReportType = "SUMMARY"
            Else
                If optPallet.Checked Then

                    ReportType = "PALLET"
                    grpRAG.Visible = True

                ElseIf optConsignment.Checked Then

                    ReportType = "CONSIGNMENT"

                End If

            End If

            LoadData_FromControls(sender, e)
            ' Products are listed by the raw and finished flags as well as the group, so the
            ' product and variety lists are rebuilt after every mode change.
            cboProductGroup_SelectedValueChanged(sender, e)

        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, Environment.NewLine, "Stock_Reports.frmStock_Report.dtpDateFrom_ValueChanged"))
            Log.Exception(CurrentUser, ex)
        End Try

    End Sub

    Private Sub LoadData_FromControls(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpRawMaterialDateFrom.ValueChanged, dtpRawMaterialDateTo.ValueChanged,
                                                                                                  chkDateFilters.CheckedChanged,
                                                                                                  optProduce.CheckedChanged, optPackaging.CheckedChanged,
                                                                                                  optConsignment.CheckedChanged


        Try

            ' Date filter visibility is updated before reloading, because LoadData reads
            ' chkDateFilters. Unchecking that box here raises its CheckedChanged, which comes back
            ' through this handler.
            WhenToShowDateFilters()

            LoadData(sender, e)

        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, Environment.NewLine, "Stock_Reports.frmStock_Report.dtpDateFrom_ValueChanged"))
            Log.Exception(CurrentUser, ex)
        End Try


    End Sub

    Public Sub OldStockDays()

        Try
            ' Only pallet mode and the consignment date range have the "Old Stock Days" column
            ' that this icon replaces.
            If optPallet.Checked OrElse (optConsignment.Checked AndAlso optConsignmentDateRange.Checked) Then
                AddTableColumn("imgStockOldDays", GetType(Bitmap))
                dgStock.Columns("imgStockOldDays").DisplayIndex = dgStock.Columns("Old Stock Days").DisplayIndex
                dgStock.Columns("imgStockOldDays").HeaderText = "Age"
                For Each _Row As DataRow In dvStock.Table.Rows

                    Dim OldStockDays As Image = Nothing

                    ' A null age leaves the icon cell empty. An age of zero or less shows the
                    ' tick. A positive age is added as hours to the received date, or to the
                    ' created date when there is no received date.
                    If _Row("Old Stock Days") IsNot Nothing AndAlso _Row("Old Stock Days") IsNot DBNull.Value Then

                        'if iStockDays has been expired , and received date is null, show the red cross
                        ' All expired/old stock will be displayed until moved out stock

                        If CInt(_Row("Old Stock Days")) > 0 Then

                            Dim _OldStockDays As Integer = 0

                            If IsDBNull(_Row("Received Date")) = True Then

                                _OldStockDays = CInt(_Row("Old Stock Days"))

                                ' For example, a created date of 08:00 on the 10th with an age of
                                ' 48 shows the cross from 08:00 on the 12th onwards.
                                If (CDate(_Row("Created Date")).AddHours(_OldStockDays) <= Now) Then
                                    OldStockDays = My.Resources.delete_cross
                                Else
                                    OldStockDays = My.Resources.GreenTick
                                End If
                                _Row("imgStockOldDays") = OldStockDays

                            Else

                                _OldStockDays = CInt(_Row("Old Stock Days"))

                                If CDate(_Row("Received Date")).AddHours(_OldStockDays) <= Now Then
                                    OldStockDays = My.Resources.delete_cross
                                Else
                                    OldStockDays = My.Resources.GreenTick
                                End If
                                _Row("imgStockOldDays") = OldStockDays

                            End If
                        Else
                            OldStockDays = My.Resources.GreenTick
                            _Row("imgStockOldDays") = OldStockDays
                        End If

                    End If

                Next
            End If

        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbNewLine, "Stock_Reports.frmStock_Report.OldStockDays"))
            Log.Exception(CurrentUser, ex)
        End Try

    End Sub

    Private Sub cmdPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPrint.Click

        Dim _Report As CrystalDecisions.CrystalReports.Engine.ReportDocument = Nothing

        Try

            Dim strReportFileName As String = String.Empty
            Dim booSummary As Boolean = False

            If optSummary.Checked Then
                booSummary = True
            End If

            Cursor = Cursors.WaitCursor

            If optProduce.Checked Then

                If optPallet.Checked Then
                    ' The template file depends on the mode and, for pallet and summary, on the
                    ' Stock_Report_Type and Summary_Stock_Report_Type settings. Any value other
                    ' than "Type1" picks the second template.
                    If Settings.Setting("Stock_Report_Type", False) = "Type1" Then
                        strReportFileName = "Stock_Pallet1.rpt"
                    Else
                        strReportFileName = "Stock_Pallet2.rpt"
                    End If
                ElseIf optSummary.Checked Then
                    If Settings.Setting("Summary_Stock_Report_Type", False) = "Type1" Then
                        strReportFileName = "Summary_Stock.rpt"
                    Else
                        strReportFileName = "Summary_Stock2.rpt"
                    End If
                ElseIf optConsignment.Checked Then
                    If optConsignmentDateRange.Checked Then
                        strReportFileName = "Stock_Consignment.rpt"
                    Else
                        strReportFileName = "Stock_Consignment_Summary.rpt"
                    End If
                End If

            ElseIf optPackaging.Checked Then

                If optPallet.Checked Then
                    strReportFileName = "Stock_Packaging_Batch.rpt"
                ElseIf optSummary.Checked Then
                    strReportFileName = "Stock_Packaging_Summary.rpt"
                End If

            End If

            ' Templates are read from a Reports folder beside the application. A missing file
            ' shows a message and prints nothing.
            Dim strFullPathToReportFile = My.Application.Info.DirectoryPath & "\Reports\" & strReportFileName

            If IO.File.Exists(strFullPathToReportFile) Then

                _Report = New CrystalDecisions.CrystalReports.Engine.ReportDocument
                _Report.Load(strFullPathToReportFile)

                ' The connection helper returns the report object, and that returned object is the
                ' one used from here on.
                _Report = Reports.Connections.CrystalConnectionString(_Report)

                Settings_Reports.AddToReport(_Report, "ALL", "Company Logo", "strLogo")

                'Add Cs parameters from control panel
                _Report.SetParameterValue("CompanyName", Settings.Setting("LicensedTo", False))
                _Report.SetParameterValue("CompanyAddress", Settings.Setting("Company Address", False))
                Settings_Reports.AddToReport(_Report, "ALL", "Header Information", "HeaderInformation")
                Settings_Reports.AddToReport(_Report, "ALL", "Footer Information", "FooterInformation")

                Dim bit_FirstClassOnly As Boolean?

                Dim _FirstClass As Boolean = False
                ' Same conversion as in LoadData: the ALL row's DBNull becomes Nothing, and the
                ' other rows become True or False.
                Boolean.TryParse(cboPalletClass.SelectedValue.ToString, _FirstClass)
                If cboPalletClass.SelectedValue Is DBNull.Value Then
                    bit_FirstClassOnly = Nothing
                Else
                    bit_FirstClassOnly = _FirstClass
                End If

                If optProduce.Checked Then
                    If optPallet.Checked Then
                        Settings_Reports.AddToReport(_Report, "Stock (Pallet)", "Top Image 1", "imgTopImage1")
                        Settings_Reports.AddToReport(_Report, "Stock (Pallet)", "Top Image 2", "imgTopImage2")
                        Settings_Reports.AddToReport(_Report, "Stock (Pallet)", "Top Image 3", "imgTopImage3")
                    End If

                    If optConsignment.Checked = False Then
                        _Report.SetParameterValue("ProductGroupName", cboProductGroup.Text)
                        _Report.SetParameterValue("ColdStoreName", cboColdStores.Text)
                        _Report.SetParameterValue("VarietyNameSelection", cboVariety.Text)
                        _Report.SetParameterValue("@Finished", optFinished.Checked)
                        _Report.SetParameterValue("@Raw", optRaw.Checked)
                        _Report.SetParameterValue("NextQACheckDaysDisplay", cboNextQACheckDays.Text)
                        _Report.SetParameterValue("SupplierNameSelection", cboSupplier.Text)
                        _Report.SetParameterValue("FieldName", cboField.Text)
                        ' The Summary_Stock2 template is the only one not given the first-class
                        ' parameter.
                        If Not strReportFileName = "Summary_Stock2.rpt" Then
                            _Report.SetParameterValue("@FirstClassOnly", bit_FirstClassOnly)
                        End If
                        If Not cboField.SelectedValue.ToString = Guid.Empty.ToString Then
                            ' ID parameters are sent as the Guid wrapped in braces, and the empty
                            ' ID is sent as DBNull. The braces are added by the format string.
                            _Report.SetParameterValue("@Field", String.Format("{0}{1}{2}", "{", cboField.SelectedValue.ToString, "}"))
                        Else
                            _Report.SetParameterValue("@Field", DBNull.Value)
                        End If
                        If booSummary = True Then

                            ' Among summary templates, only Summary_Stock.rpt is given the cold
                            ' store, group, variety, supplier and tag filters.
                            If strReportFileName = "Summary_Stock.rpt" Then

                                If Not cboColdStores.SelectedValue.ToString = Guid.Empty.ToString Then
                                    _Report.SetParameterValue("@ColdStore", String.Format("{0}{1}{2}", "{", cboColdStores.SelectedValue.ToString, "}"))
                                Else
                                    _Report.SetParameterValue("@ColdStore", DBNull.Value)
                                End If

                                If Not cboProductGroup.SelectedValue.ToString = Guid.Empty.ToString Then
                                    _Report.SetParameterValue("@ProductGroup", String.Format("{0}{1}{2}", "{", cboProductGroup.SelectedValue.ToString, "}"))
                                Else
                                    _Report.SetParameterValue("@ProductGroup", DBNull.Value)
                                End If

                                If Not cboVariety.SelectedValue.ToString = Guid.Empty.ToString Then
                                    _Report.SetParameterValue("@Variety", String.Format("{0}{1}{2}", "{", cboVariety.SelectedValue.ToString, "}"))
                                Else
                                    _Report.SetParameterValue("@Variety", DBNull.Value)
                                End If

                                If Not cboSupplier.SelectedValue.ToString = Guid.Empty.ToString Then
                                    _Report.SetParameterValue("@Supplier", String.Format("{0}{1}{2}", "{", cboSupplier.SelectedValue.ToString, "}"))
                                Else
                                    _Report.SetParameterValue("@Supplier", DBNull.Value)
                                End If

                                If Not cboTag.SelectedValue.ToString() = "ALL" Then
                                    _Report.SetParameterValue("@Tag", cboTag.SelectedValue.ToString())
                                Else
                                    _Report.SetParameterValue("@Tag", DBNull.Value)
                                End If

                            End If

                        End If
                    End If
                    If booSummary = False Then
                        If Not optConsignment.Checked Then
                            If Not cboColdStores.SelectedValue.ToString = Guid.Empty.ToString Then
                                _Report.SetParameterValue("@ColdStore", String.Format("{0}{1}{2}", "{", cboColdStores.SelectedValue.ToString, "}"))
                            Else
                                _Report.SetParameterValue("@ColdStore", DBNull.Value)
                            End If

                            If Not cboProductGroup.SelectedValue.ToString = Guid.Empty.ToString Then
                                _Report.SetParameterValue("@ProductGroup", String.Format("{0}{1}{2}", "{", cboProductGroup.SelectedValue.ToString, "}"))
                            Else
                                _Report.SetParameterValue("@ProductGroup", DBNull.Value)
                            End If

                            ' The product parameter is always sent as DBNull, so the printed
                            ' pallet report ignores any product selected in the grid filter.
                            _Report.SetParameterValue("@Product", DBNull.Value)
                            'does not have a prefered customer
                            ' therefore value is 00000
                            If Not cboPreferedCustomer.SelectedValue.ToString = Guid.Empty.ToString Then
                                _Report.SetParameterValue("@PreferedCustomer", String.Format("{0}{1}{2}", "{", cboPreferedCustomer.SelectedValue.ToString, "}"))
                            Else
                                _Report.SetParameterValue("@PreferedCustomer", DBNull.Value)
                            End If

                            ' The lot list may not be bound yet, so its value is checked for
                            ' Nothing before ToString is called.
                            If cboLot.SelectedValue IsNot Nothing AndAlso Not cboLot.SelectedValue.ToString = Guid.Empty.ToString Then
                                _Report.SetParameterValue("@Lot", String.Format("{0}{1}{2}", "{", cboLot.SelectedValue.ToString, "}"))
                            Else
                                _Report.SetParameterValue("@Lot", DBNull.Value)
                            End If

                            If Not cboRAGStatus.SelectedValue.ToString = Guid.Empty.ToString Then
                                _Report.SetParameterValue("@QAStatus", String.Format("{0}{1}{2}", "{", cboRAGStatus.SelectedValue.ToString, "}"))
                            Else
                                _Report.SetParameterValue("@QAStatus", DBNull.Value)
                            End If

                            If Not cboVariety.SelectedValue.ToString = Guid.Empty.ToString Then
                                _Report.SetParameterValue("@Variety", String.Format("{0}{1}{2}", "{", cboVariety.SelectedValue.ToString, "}"))
                            Else
                                _Report.SetParameterValue("@Variety", DBNull.Value)
                            End If

                            If Not cboSupplier.SelectedValue.ToString = Guid.Empty.ToString Then
                                _Report.SetParameterValue("@Supplier", String.Format("{0}{1}{2}", "{", cboSupplier.SelectedValue.ToString, "}"))
                            Else
                                _Report.SetParameterValue("@Supplier", DBNull.Value)
                            End If

                            If Not cboTag.SelectedValue.ToString() = "ALL" Then
                                _Report.SetParameterValue("@Tag", cboTag.SelectedValue.ToString())
                            Else
                                _Report.SetParameterValue("@Tag", DBNull.Value)
                            End If

                            ' The field parameter is set again only for the Type2 pallet template.
                            ' For the other templates, the value set above for non-consignment
                            ' reports is kept.
                            If Settings.Setting("Stock_Report_Type", False) = "Type2" Then
                                If Not cboField.SelectedValue.ToString = Guid.Empty.ToString Then
                                    _Report.SetParameterValue("@Field", String.Format("{0}{1}{2}", "{", cboField.SelectedValue.ToString, "}"))
                                Else
                                    _Report.SetParameterValue("@Field", DBNull.Value)
                                End If
                            End If

                            ' Pass next qa check filter parameter
                            Dim CheckDate As Date


                            If CBool(Settings.Setting("QA_Age_IsHours", False)) Then
                                ' Days mode here gives midnight at the start of the Nth day, not
                                ' the end of it as LoadData does. For example, N = 3 on the 10th
                                ' sends 00:00 on the 13th.
                                CheckDate = Now.AddHours(CInt(cboNextQACheckDays.SelectedValue))
                            Else
                                CheckDate = Now.Date.AddDays(CInt(cboNextQACheckDays.SelectedValue)).Date
                            End If

                            ' The cut-off is sent only for a positive N whose date is not in the
                            ' past. Zero or negative selections send DBNull.
                            If (CheckDate >= Now.Date And CInt(cboNextQACheckDays.SelectedValue) > 0) Then
                                _Report.SetParameterValue("@NextQACheckDays", CheckDate)
                            Else
                                _Report.SetParameterValue("@NextQACheckDays", DBNull.Value)
                            End If
                        End If

                    End If

                Else
                    'packaging
                    _Report.SetParameterValue("@ValidOnly", chkPackaging_ValidOnly.Checked)

                    If Not cboPackagingProductGroup.SelectedValue.ToString = Guid.Empty.ToString Then
                        _Report.SetParameterValue("@ProductGroup", String.Format("{0}{1}{2}", "{", cboPackagingProductGroup.SelectedValue.ToString, "}"))
                    Else
                        _Report.SetParameterValue("@ProductGroup", DBNull.Value)
                    End If

                    _Report.SetParameterValue("ProductGroupName", cboPackagingProductGroup.Text)
                    Settings_Reports.AddToReport(_Report, "Packaging", "Packaging_Reports_QAHeader", "PackagingQAHeader")
                End If

                ' Consignment Date Report

                If optConsignment.Checked Then
                    If optConsignmentDateRange.Checked Then

                        If optFinished.Checked Then
                            _Report.SetParameterValue("PalletType", "Finished")
                        ElseIf optRaw.Checked Then
                            _Report.SetParameterValue("PalletType", "Raw")
                        End If
                        ' The consignment date range sends the From picker's date at midnight and
                        ' the To picker's date plus one day less one second, which covers the
                        ' whole To day.
                        _Report.SetParameterValue("@DateFrom", dtpConsignmentDateFrom.Value.Date())
                        _Report.SetParameterValue("@DateTo", dtpConsignmentDateTo.Value.Date.AddDays(1).AddSeconds(-1))
                        _Report.SetParameterValue("@FinishedPallet", optFinished.Checked)
                        _Report.SetParameterValue("@RawPallet", optRaw.Checked)
                        _Report.SetParameterValue("@IncludeChildPallets", chkIncludeChildPallets.Checked)

                    Else
                        _Report.SetParameterValue("PrintDate", CurrentDateTime)
                        _Report.SetParameterValue("@Finished", optFinished.Checked)
                        _Report.SetParameterValue("@Raw", optRaw.Checked)
                    End If

                End If

                If chkAutoPrint.Checked = True Then

                    ' The arguments are one copy, collated, with page bounds of 0 and 0, which
                    ' Crystal Reports reads as all pages.
                    _Report.PrintToPrinter(1, True, 0, 0) 'current printer will be used

                Else
                    Dim svd_Report As New SaveFileDialog

                    If optProduce.Checked Then

                        If optPallet.Checked Then
                            ' Pallet and summary file names carry a timestamp such as "2024-01-31
                            ' 14-05-00".
                            svd_Report.FileName = String.Format("{0} {1}.pdf", "Pallet Stock Report", Format(Now, "yyyy-MM-dd HH-mm-ss"))
                        ElseIf optSummary.Checked Then
                            svd_Report.FileName = String.Format("{0} {1}.pdf", "Summary Stock Report", Format(Now, "yyyy-MM-dd HH-mm-ss"))
                        ElseIf optConsignment.Checked Then
                            If optConsignmentDateRange.Checked Then
                                svd_Report.FileName = "Consignment Intake Report"
                            Else
                                svd_Report.FileName = "Stock Summary Consignment Report"
                            End If
                        End If

                    End If

                    If optPackaging.Checked Then

                        If optPallet.Checked Then
                            svd_Report.FileName = String.Format("{0} {1}.pdf", "Pallet Packaging Stock Report", Format(Now, "yyyy-MM-dd HH-mm-ss"))
                        Else
                            svd_Report.FileName = String.Format("{0} {1}.pdf", "Summary Packaging Stock Report", Format(Now, "yyyy-MM-dd HH-mm-ss"))
                        End If

                    End If

                    svd_Report.Filter = "*.pdf|*.pdf"

                    If svd_Report.ShowDialog = Windows.Forms.DialogResult.OK Then
                        ' The PDF is written only when the save dialog is confirmed. Cancelling
                        ' prints nothing.
                        _Report.ExportToDisk(CrystalDecisions.Shared.ExportFormatType.PortableDocFormat, svd_Report.FileName)
                    End If

                End If


            Else

                MessageBox.Show(String.Format("The report template cannot be found: {0}{1}", vbCr, strFullPathToReportFile), "404 File not found", MessageBoxButtons.OK, MessageBoxIcon.Error)

            End If


        Catch ex As CrystalDecisions.CrystalReports.Engine.DataSourceException
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbNewLine, "Stock_Reports.frmStock_Report.cmdPrint_Click"))
            Log.Exception(CurrentUser, ex)
        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbNewLine, "Stock_Reports.frmStock_Report.cmdPrint_Click"))
            Log.Exception(CurrentUser, ex)
        Finally
            ' The report document is closed and disposed on every path, including errors.
            If _Report IsNot Nothing Then
                _Report.Close()
                _Report.Dispose()
            End If
            Cursor = Cursors.Arrow
        End Try

    End Sub

    Private Sub cmdRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdRefresh.Click

        Try

            LoadData(sender, e)

        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbNewLine, "Stock_Reports.frmStock_Report.cmdRefresh_Click"))
            Log.Exception(CurrentUser, ex)
        End Try

    End Sub

#End Region

#Region "RePrint"

    Private Sub cmdReprint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdReprint.Click

        Try

            If optProduce.Checked Then
                If optPallet.Checked Then

                    ' Reprint the selected pallets label
                    If dgStock.Rows.Count > 0 Then


                        Dim Pallet_ID As Guid
                        ' The selected row is used when there is one, and otherwise the first row.
                        ' Its "Pallet ID" text is parsed into the Guid for the pallet dialog.
                        If Not IsNothing(dgStock.CurrentRow) Then
                            Pallet_ID = New Guid(dgStock.CurrentRow.Cells("Pallet ID").Value.ToString)
                        Else
                            Pallet_ID = New Guid(dgStock.Rows(0).Cells("Pallet ID").Value.ToString)
                        End If

                        My.Forms.frmStock_Pallet.ShowDialog(CurrentUser, Pallet_ID)

                    End If

                Else
                    ' Reprinting needs pallet rows. Packaging mode falls through without a
                    ' message.
                    MessageBox.Show("Option only available in detail report mode", "Not Available", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbNewLine, "Stock_Reports.frmStock_Report.dgStock_CellDoubleClick"))
            Log.Exception(CurrentUser, ex)
        End Try

    End Sub

    ''' <summary>
    ''' A double click on a row's "Add Comment" icon opens the comment dialog for that pallet. The
    ''' grid is reloaded afterwards so the saved comment shows.
    ''' </summary>
    Private Sub dgStock_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs)

        Try

            ' Header clicks give index -1 and are ignored.
            If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Exit Sub
            If dgStock.Columns(e.ColumnIndex).Name <> "imgComment" Then Exit Sub

            Dim Pallet_ID As New Guid(dgStock.Rows(e.RowIndex).Cells("Pallet ID").Value.ToString)

            Dim frmComment As New frmStock_Pallet_Comment()
            frmComment.ShowDialog(CurrentUser, New Pallet(Pallet_ID))

            ' The grid is the sender, not a radio button, so LoadData's unchecked-sender guard
            ' does not block this reload.
            LoadData(sender, e)

        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbNewLine, "Stock_Reports.frmStock_Report.dgStock_CellDoubleClick"))
            Log.Exception(CurrentUser, ex)
        End Try

    End Sub

#End Region

#Region "Controls"

    Private Sub optPallet_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optPallet.CheckedChanged

        Try

            If optProduce.Checked Then
                'only load if we have form load fully
                ' we can use cancel selection change on combobox to prevent
                ' databound to multiple controls
                If optPallet.Checked Then

                    ' The lot list is fetched only the first time pallet mode is chosen, and the
                    ' bound table is kept after that. Its combo shows the Lot and Display columns,
                    ' and the added ALL row carries Guid.Empty.
                    If cboLot.DataSource Is Nothing Then

                        Dim dt_Lot As New DataTable
                        dt_Lot = Consignment_Lot.List()
                        dt_Lot.Columns.Add("Display")

                        Dim _dr As DataRow
                        _dr = dt_Lot.NewRow
                        _dr("ID") = Guid.Empty
                        _dr("Display") = "ALL"
                        dt_Lot.Rows.InsertAt(_dr, 0)

                        cboLot.ValueMember = "ID"
                        cboLot.DataSource = dt_Lot
                        cboLot.DisplayColumns = "Lot;Display"

                    End If

                    ' Each check removes any earlier copy of this handler before adding it, so a
                    ' lot change reloads the grid only once.
                    RemoveHandler cboLot.SelectedValueChanged, AddressOf LoadData
                    AddHandler cboLot.SelectedValueChanged, AddressOf LoadData

                    lblLot.Visible = True
                    cboLot.Visible = True

                Else

                    ' Leaving pallet mode detaches the lot reload and hides the list.
                    ' FilterForGrid still reads the lot's last selected value, but not in summary,
                    ' and consignment skips the filter lists altogether.
                    RemoveHandler cboLot.SelectedValueChanged, AddressOf LoadData
                    lblLot.Visible = False
                    cboLot.Visible = False

                End If
            Else
                'does not have a rag status
                grpRAG.Visible = False
            End If

        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbNewLine, "Stock_Reports.frmStock_Report.optPallet_CheckedChanged"))
            Log.Exception(CurrentUser, ex)
        End Try

    End Sub

    Private Sub optPackaging_CheckedChanged(sender As Object, e As EventArgs) Handles optPackaging.CheckedChanged

        Try

            If optPackaging.Checked = True Then

                grpPackagingFilters.Visible = True
                grpFilters.Visible = False
                grpProduct.Visible = False
                ' Consignment is not offered for packaging, and summary is checked so the grid has
                ' a valid mode for packaging.
                optConsignment.Visible = False

                If optSummary.Visible Then
                    optSummary.Checked = True
                End If

            End If

        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbNewLine, "Stock_Reports.frmStock_Report.optPackaging_CheckedChanged"))
            Log.Exception(CurrentUser, ex)
        End Try

    End Sub

    Private Sub optProduce_CheckedChanged(sender As Object, e As EventArgs) Handles optProduce.CheckedChanged

        Try

            If optPackaging.Checked = False Then

                grpPackagingFilters.Visible = False
                grpFilters.Visible = True
                grpProduct.Visible = True
                optConsignment.Visible = True

            End If

        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbNewLine, "Stock_Reports.frmStock_Report.optProduce_CheckedChanged"))
            Log.Exception(CurrentUser, ex)
        End Try

    End Sub

#End Region


    Private Sub dgStock_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles dgStock.CellFormatting

        Dim nAmberLevel As Integer = 0
        Dim nRedLevel As Integer = 0

        Try

            If booIsFormLoaded Then

                If optPackaging.Checked AndAlso optSummary.Checked Then

                    If dgStock.Columns.Contains("Red Warning Level") Then

                        ' Packaging summary colours a row red when its quantity is at or below the
                        ' red level, or orange when it is at or below the amber level. For
                        ' example, with red 5 and amber 10, a quantity of 7 is orange and 5 is
                        ' red.
                        nRedLevel = CInt(dgStock.Rows(e.RowIndex).Cells("Red Warning Level").Value)
                        nAmberLevel = CInt(dgStock.Rows(e.RowIndex).Cells("Amber Warning Level").Value)

                        If CInt(dgStock.Rows(e.RowIndex).Cells("Quantity").Value) <= nRedLevel Then
                            e.CellStyle.BackColor = Color.Red
                            e.CellStyle.ForeColor = Color.White
                        ElseIf CInt(dgStock.Rows(e.RowIndex).Cells("Quantity").Value) <= nAmberLevel Then
                            e.CellStyle.BackColor = Color.Orange
                        End If

                    End If

                ElseIf optPackaging.Checked AndAlso optPallet.Checked AndAlso dgStock.Columns.Contains("Valid From") AndAlso dgStock.Columns.Contains("Valid To") Then

                    If CDate(dgStock.Rows(e.RowIndex).Cells("Valid To").Value) < Now Then
                        e.CellStyle.BackColor = Color.LightSalmon
                    ElseIf CDate(dgStock.Rows(e.RowIndex).Cells("Valid From").Value) > Now Then
                        e.CellStyle.BackColor = Color.LightSalmon
                    End If

                End If


            End If

            'if stock has extra pallet than minus then its been split, so we show them clearly

            If booIsFormLoaded AndAlso optConsignment.Checked AndAlso
                dgStock.Columns.Contains("Parent") AndAlso
                dgStock.Rows(e.RowIndex).Cells("Parent").Value IsNot DBNull.Value Then


                ' In consignment mode, a row with a Parent value above zero is shown in red.
                If CInt(dgStock.Rows(e.RowIndex).Cells("Parent").Value) > 0 Then
                    e.CellStyle.BackColor = Color.Red

                End If

            End If

        Catch ex As Exception
            ' The error handling is itself wrapped in a try, so a failure while logging or showing
            ' the message cannot escape the formatting event, which fires for every painted cell.
            Try
                Log.Exception(CurrentUser, ex)
                MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, Environment.NewLine, "Stock_Reports.frmStock_Report.dgStock_CellFormatting"), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Catch
            End Try
        End Try

    End Sub

    Private Sub optConsigmentStock_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optConsigmentStock.CheckedChanged, optConsignmentDateRange.CheckedChanged

        Try

            ' Choosing a date range shows the date panel and turns child pallets on. That raises
            ' the check box's own reload, and another reload follows below.
            If optConsignmentDateRange.Checked Then
                pnlConsignmentDateRange.Visible = True
                chkIncludeChildPallets.Visible = True
                chkIncludeChildPallets.Checked = True
            ElseIf optConsigmentStock.Checked Then
                pnlConsignmentDateRange.Visible = False
                chkIncludeChildPallets.Visible = False
            End If

            ' Both consignment buttons route here. LoadData ignores the one being unchecked.
            LoadData(sender, e)


        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, Environment.NewLine, "Stock_Reports.frmStock_Report.optConsigmentStock_CheckedChanged"))
            Log.Exception(CurrentUser, ex)
        End Try

    End Sub

    Private Sub btnExport_Click(sender As Object, e As EventArgs) Handles btnExport.Click

        Try

            Dim exportFile As New SaveFileDialog
            Dim sheet1name As String = My.Resources.Strings.Stock
            ' Later checks override earlier ones, so the sheet name follows the produce mode that
            ' is checked: pallet, summary or consignment.
            If optPackaging.Checked Then
                sheet1name = optPackaging.Text
            End If
            If optProduce.Checked Then
                If optConsignment.Checked Then
                    sheet1name = String.Format("{0} {1} {2}", My.Resources.Strings.Stock, optProduce.Text, optConsignment.Text)
                End If
                If optSummary.Checked Then
                    sheet1name = String.Format("{0} {1} {2}", My.Resources.Strings.Stock, optProduce.Text, optSummary.Text)
                End If
                If optPallet.Checked Then
                    sheet1name = String.Format("{0} {1} {2}", My.Resources.Strings.Stock, optProduce.Text, optPallet.Text)
                End If
            End If

            exportFile.FileName = String.Format("{0} - {1}.xlsx", sheet1name, Format(Now, "yyyy_MM_dd_HH_mm_ss"))
            exportFile.Filter = My.Resources.Strings.ExcelFilter
            If exportFile.ShowDialog = DialogResult.OK Then
                'set export settings

                Dim exporter As New Common_Tasks.ExportToExcel(exportFile.FileName)

                ' Add Datatable (make sure datatable has name)

                If optProduce.Checked Then
                    'only produce also has export stock true
                    If String.IsNullOrWhiteSpace(dvStock.RowFilter) Then
                        ' Produce exports include only rows flagged ExportStock = 1, on top of the
                        ' current search and filters. The filtered rows are copied to a new table
                        ' with ToTable.
                        dvStock.RowFilter = "ExportStock = 1"
                    Else
                        dvStock.RowFilter = "(" & dvStock.RowFilter & " AND ExportStock = 1)"
                    End If
                    Dim produce_export_list As DataTable = dvStock.ToTable()
                    exporter.DataTables.Add(dvStock.Table.TableName, produce_export_list)
                    ' Clearing the filter leaves the grid showing every loaded row until the next
                    ' search or reload, whatever the search box still holds.
                    dvStock.RowFilter = String.Empty 'reset so that view is not filtered next time opened in this session
                End If

                If optPackaging.Checked Then

                    Dim packaging_export_list As DataTable = dvStock.ToTable()
                    exporter.DataTables.Add(dvStock.Table.TableName, packaging_export_list)

                End If
                exporter.ExportFileLocation = exportFile.FileName
                exporter.Export(False, Nothing)
                If IO.File.Exists(exportFile.FileName) Then

                    ' The exported file is opened with its default application only when it was
                    ' actually written.
                    System.Diagnostics.Process.Start(exportFile.FileName)

                End If

            End If


        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, Environment.NewLine, "Stock_Reports.frmStock_Report.btnExport_Click"))
            Log.Exception(CurrentUser, ex)
        End Try

    End Sub

    Private Sub chkPackaging_ValidOnly_CheckedChanged(sender As Object, e As EventArgs) Handles chkPackaging_ValidOnly.CheckedChanged
        Try

            LoadData(sender, e)

        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, Environment.NewLine, "Stock_Reports.frmStock_Report.chkPackaging_ValidOnly_CheckedChanged"))
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub chkIncludeChildPallets_CheckedChanged(sender As Object, e As EventArgs) Handles chkIncludeChildPallets.CheckedChanged

        Try

            ' Reloading is skipped during start-up. The explanation label is still updated,
            ' showing only while child pallets are excluded.
            If booIsFormLoaded Then
                LoadData(sender, e)
            End If

            'need to explain to user that if child pallets are hidden then the stock quantites do not match as expected
            If chkIncludeChildPallets.Checked Then
                lblChildPallets.Visible = False
            Else
                lblChildPallets.Visible = True
            End If

        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, Environment.NewLine, "Stock_Reports.frmStock_Report.chkIncludeChildPallets_CheckedChanged"))
            Log.Exception(CurrentUser, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Any mode change hides the child-pallet note, because the checkbox is reset to checked by the
    ''' handler below.
    ''' </summary>
    Private Sub HideChildPalletWarning() Handles optRaw.CheckedChanged,
        optPallet.CheckedChanged,
        optSummary.CheckedChanged,
        optPackaging.CheckedChanged,
        optFinished.CheckedChanged,
        optConsigmentStock.CheckedChanged,
        optProduce.CheckedChanged,
        optConsignment.CheckedChanged

        Try

            lblChildPallets.Visible = False

        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, Environment.NewLine, "Stock_Reports.frmStock_Report.HideChildPalletWarning"))
            Log.Exception(CurrentUser, ex)
        End Try

    End Sub

    Private Sub SetHideChildPalletsCheckBox() Handles optRaw.CheckedChanged,
        optPallet.CheckedChanged,
        optSummary.CheckedChanged,
        optPackaging.CheckedChanged,
        optFinished.CheckedChanged,
        optConsigmentStock.CheckedChanged,
        optProduce.CheckedChanged,
        optConsignment.CheckedChanged

        Try

            ' Setting Checked to True raises the checkbox's CheckedChanged when it was unchecked,
            ' and that reloads the grid.
            chkIncludeChildPallets.Checked = True

        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, Environment.NewLine, "Stock_Reports.frmStock_Report.SetHideChildPalletsCheckBox"))
            Log.Exception(CurrentUser, ex)
        End Try

    End Sub

    Private Sub dgStock_Sorted(sender As Object, e As EventArgs) Handles dgStock.Sorted

        Try
            'we save so that sorting choice is remembered next loadedm session
            My.Settings.SortColumn = dgStock.SortedColumn.Name
            My.Settings.SortOrder = IIf(dgStock.SortOrder = SortOrder.Ascending, "ASC", "DESC").ToString()

        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, Environment.NewLine, "Stock_Reports.frmStock_Report.dgStock_ColumnSortModeChanged"))
            Log.Exception(CurrentUser, ex)
        End Try

    End Sub


    Protected Sub FormatCommonDenominator()

        Try

            'if visible then we format
            dgStock.Columns("Common Denominator Units").DefaultCellStyle.Format = "N2"

        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, Environment.NewLine, "Stock_Reports.frmStock_Report.AddFormatColumns"))
            Log.Exception(CurrentUser, ex)
        End Try


    End Sub

    Private Sub dtpConsignmentDateFrom_ValueChanged(sender As Object, e As EventArgs) Handles dtpConsignmentDateFrom.ValueChanged, dtpConsignmentDateTo.ValueChanged

        Try
            Cursor = Cursors.WaitCursor

            LoadData(sender, e)
        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, Environment.NewLine, "Stock_Reports.frmStock_Report.dtpConsignmentDateFrom_ValueChanged"))
            Log.Exception(CurrentUser, ex)
        Finally
            Cursor = Cursors.Arrow
        End Try

    End Sub

    ''' <summary>
    ''' This handler and cmdSearch_Click both handle product group changes: one rebuilds the product
    ''' and variety lists, the other refilters the grid.
    ''' </summary>
    Private Sub cboProductGroup_SelectedValueChanged(sender As Object, e As EventArgs) Handles cboProductGroup.SelectedValueChanged

        Try
            ' Setting ValueMember before the list is bound raises this with no value yet.
            If cboProductGroup.SelectedValue Is Nothing Then Exit Sub

            ' Products are limited to the chosen group and the raw/finished flags, so they are
            ' rebuilt whenever either changes. The empty group Guid comes from the ALL row.
            Dim cboProducts_Data As DataTable = Product.List(True,
                                              DirectCast(cboProductGroup.SelectedValue, Guid),
                                              optRaw.Checked, optFinished.Checked, True, Nothing, False, Nothing)
            Dim AllRow As DataRow
            AllRow = cboProducts_Data.NewRow()
            AllRow("ID") = Guid.Empty
            AllRow("Name") = "ALL"
            cboProducts_Data.Rows.InsertAt(AllRow, 0)

            cboProduct.DataSource = cboProducts_Data
            cboProduct.DisplayColumns = "Name"
            cboProduct.ValueMember = "ID"


            Dim dt_VarietyData As DataTable = Variety.List(True, DirectCast(cboProductGroup.SelectedValue, Guid))
            Dim dr_vareity As DataRow = dt_VarietyData.NewRow()
            dr_vareity("ID") = Guid.Empty
            dr_vareity("Name") = "ALL"
            dt_VarietyData.Rows.InsertAt(dr_vareity, 0)

            cboVariety.ValueMember = "ID"
            cboVariety.DataSource = dt_VarietyData
            cboVariety.DisplayColumns = "Name"
        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, Environment.NewLine, "Stock_Reports.frmStock_Report.cboProductGroup_SelectedValueChanged"))
            Log.Exception(CurrentUser, ex)
        End Try

    End Sub

    Protected Sub WhenToShowDateFilters()

        Try

            ' Date filters apply only to raw pallet stock. Anywhere else they are hidden and
            ' unchecked, so no dates are sent with the query.
            If optRaw.Checked AndAlso optPallet.Checked Then

                chkDateFilters.Visible = True
                pnlDateFilters.Visible = True

                'make sure if we change from embled unchecked that we disable
                If chkDateFilters.Checked Then
                    ' The panel is enabled only while the box is checked, so its dates cannot be
                    ' changed while they are not being used.
                    pnlDateFilters.Enabled = True
                Else
                    pnlDateFilters.Enabled = False
                End If

            Else
                'disable
                chkDateFilters.Visible = False
                pnlDateFilters.Visible = False
                chkDateFilters.Checked = False
            End If

        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, Environment.NewLine, "Stock_Reports.frmStock_Report.WhenToShowDateFilters"))
            Log.Exception(CurrentUser, ex)
        End Try


    End Sub

    Private Sub dgStock_Scroll(sender As Object, e As ScrollEventArgs) Handles dgStock.Scroll
        Try
            ' Only vertical scrolling re-fits the columns to the rows now on screen. Errors are
            ' ignored so scrolling is never interrupted.
            If e.ScrollOrientation = ScrollOrientation.HorizontalScroll Then
                Return
            End If
            dgStock.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.DisplayedCells)
        Catch ex As Exception
            'do nothing if scrolling error
        End Try

    End Sub

    Private Sub cboPackagingProductGroup_SelectedValueChanged(sender As Object, e As EventArgs) Handles cboPackagingProductGroup.SelectedValueChanged

        Try
            Cursor = Cursors.WaitCursor
            LoadData(sender, e)
        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, Environment.NewLine, "Stock_Reports.frmStock_Report.WhenToShowDateFilters"))
            Log.Exception(CurrentUser, ex)
        Finally
            Cursor = Cursors.Arrow
        End Try


    End Sub

    ''' <summary>
    ''' Defaults to True and is cleared at load when PackagingValidToDateInUse is off. LoadData
    ''' reads it to hide "Valid To" in packaging batch mode.
    ''' </summary>
    Protected Property PackagingValidToDateUsed As Boolean = True

End Class
