' Shows packaging waste for a date range in a grid and prints or exports it as a Crystal Reports
' PDF. The filter works in one of three modes: a packaging product, a production line or a
' production order. The option buttons choose the mode, and each filter change goes through
' LoadData, which rebinds the grid to a fresh DataView and then tidies its columns through
' AddFormatToColumns. The date pickers also rebuild the production order list, so the orders
' offered stay within the chosen range. cmdPrint_Click reads the same controls to fill the report
' parameters, so the grid and the report share one selection.
Imports System.IO

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Public Class frmPackaging_Waste

#Region "Properties"
    ''' <summary>
    ''' Set only by the Show and ShowDialog overloads below, and used only as the user passed to
    ''' DalviTra.Log.Exception when a handler fails, so opening the form through the base Show
    ''' leaves it Nothing.
    ''' </summary>
    Private Property CurrentUser As DalviTra.User
#End Region


    ''' <summary>
    ''' Shadows the base ShowDialog so the caller must supply the owner and the user. The form
    ''' copies the owner's window state and border style, so a maximised owner gives a maximised
    ''' report form.
    ''' </summary>
    Public Shadows Function ShowDialog(ByVal _Owner As Form, ByVal _CurrentUser As DalviTra.User) As DialogResult
        Me.CurrentUser = _CurrentUser
        Me.Owner = _Owner
        Me.WindowState = _Owner.WindowState
        Me.FormBorderStyle = _Owner.FormBorderStyle

        Return MyBase.ShowDialog()
    End Function
    ''' <summary>
    ''' Modeless counterpart of ShowDialog above: it sets the same state before showing, then
    ''' returns at once instead of waiting for the form to close.
    ''' </summary>
    Public Overloads Sub Show(ByVal _Owner As Form, ByVal _CurrentUser As DalviTra.User)
        Me.CurrentUser = _CurrentUser
        Me.Owner = _Owner
        Me.WindowState = _Owner.WindowState
        Me.FormBorderStyle = _Owner.FormBorderStyle

        MyBase.Show()
    End Sub

    Private Sub frmPackaging_Waste_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try

            ' The default range is the last seven days up to now. These values are set before the
            ' handlers are attached further down, so setting them triggers no reload.
            dtpDateTo.Value = Now
            dtpDateFrom.Value = Now.AddDays(-7)

            ' The combos are filled before LoadData because LoadData reads their SelectedValue,
            ' and the order list also depends on the dates set just above.
            LoadProductCombo()
            LoadProductionLineCombo()
            LoadProductionOrderCombo()

            LoadData()
            'Product
            AddHandler cboProduct.SelectedValueChanged, AddressOf cboProduct_SelectedValueChanged
            ' Handlers are attached only after the first LoadData, so binding the combos and
            ' setting the dates above fires none of them. Switching the option buttons fires
            ' CheckedChanged on both the button losing the check and the one gaining it, and each
            ' of those calls LoadData.
            AddHandler dtpDateTo.ValueChanged, AddressOf dtpDateTo_ValueChanged
            AddHandler dtpDateFrom.ValueChanged, AddressOf dtpDateFrom_ValueChanged
            AddHandler optProduct.CheckedChanged, AddressOf optProduct_CheckedChanged
            AddHandler optProductionLine.CheckedChanged, AddressOf optProductionLine_CheckedChanged
            AddHandler optProductionOrder.CheckedChanged, AddressOf optProductionOrder_CheckedChanged
            AddHandler rppcboProductionLine.SelectedValueChanged, AddressOf rppcboProductionLine_SelectedValueChanged
            AddHandler rppcboProductionOrder.SelectedValueChanged, AddressOf rppcboProductionOrder_SelectedValueChanged

            'grid
            AddHandler dgvPackagingWaste.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp

        Catch ex As Exception
            ' Prefixes the method name to the message and keeps the original exception as
            ' InnerException. The helper methods below follow the same pattern and leave showing
            ' and logging the error to the event handlers.
            Throw New Exception(String.Format("{0}{1}{2}", "frmPackaging_Waste_Load", Environment.NewLine, ex.Message), ex)
        End Try
    End Sub
    Private Sub LoadData()
        Try
            ' Cleared first so that when no branch below binds data, for example in order mode
            ' with nothing selected, the grid shows nothing instead of the previous mode's rows.
            dgvPackagingWaste.DataSource = Nothing

            ' All three selector groups are hidden, then only the group for the checked mode is
            ' shown. It is moved to grpProduct's Left, so the groups take turns in one position.
            grpProduct.Visible = False
            grpProductionLine.Visible = False
            grpOrder.Visible = False
            If optProduct.Checked Then
                grpProduct.Visible = True

            ElseIf optProductionLine.Checked Then
                grpProductionLine.Visible = True
                grpProductionLine.Left = grpProduct.Left

            ElseIf optProductionOrder.Checked Then
                grpOrder.Visible = True
                grpOrder.Left = grpProduct.Left
            End If

            ' Each mode wraps the returned table in a new DataView, so a RowFilter set by
            ' cmdSearch_Click is dropped on every reload. Product and production line results are
            ' limited by both date pickers, while an order is looked up by its ID alone.
            If optProduct.Checked Then
                dgvPackagingWaste.DataSource = New DataView(DalviTra.Logs_PackagingStock.Report_PackagingWasteProduct(New Guid(cboProduct.SelectedValue.ToString), dtpDateFrom.Value, dtpDateTo.Value))
            ElseIf optProductionLine.Checked Then
                dgvPackagingWaste.DataSource = New DataView(DalviTra.Logs_PackagingStock.Report_PackagingWasteProductionLine(New Guid(rppcboProductionLine.SelectedValue.ToString), dtpDateFrom.Value, dtpDateTo.Value))
            ElseIf optProductionOrder.Checked AndAlso rppcboProductionOrder.SelectedValue IsNot Nothing Then
                dgvPackagingWaste.DataSource = New DataView(DalviTra.Logs_PackagingStock.Report_PackagingWasteProductionOrder(New Guid(rppcboProductionOrder.SelectedValue.ToString)))
            End If
            ' Runs after every rebind, because the generated data columns change each time the
            ' source is replaced.
            AddFormatToColumns()
        Catch ex As Exception
            Throw New Exception(String.Format("{0}{1}{2}", "LoadData", Environment.NewLine, ex.Message), ex)
        End Try
    End Sub
    Private Sub AddFormatToColumns()
        Try
            ' Skipped while the grid has no columns at all, so the spacer is never added to a grid
            ' that has never been bound.
            If dgvPackagingWaste.ColumnCount > 0 Then
                For Each obj_Column As DataGridViewColumn In dgvPackagingWaste.Columns
                    ' Every Guid-typed column is hidden, whatever its name, and so is the column
                    ' named Batch Quantity; both rules apply to whichever columns the current mode
                    ' returns.
                    If obj_Column.ValueType Is GetType(Guid) Then
                        obj_Column.Visible = False
                    End If

                    If obj_Column.Name = "Batch Quantity" Then
                        obj_Column.Visible = False
                    End If
                Next

                ' The spacer is an unbound column, so it survives DataSource changes and is added
                ' only once. Later calls move it to the last display position instead, since newly
                ' generated data columns can otherwise appear after it. Its Fill mode takes up the
                ' leftover width, so the data columns keep their own sizes.
                If dgvPackagingWaste.Columns("Spacer") Is Nothing Then
                    Dim obj_Spacer As New DataGridViewTextBoxColumn
                    obj_Spacer.Name = "Spacer"
                    obj_Spacer.HeaderText = String.Empty
                    obj_Spacer.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                    dgvPackagingWaste.Columns.Add(obj_Spacer)
                Else
                    dgvPackagingWaste.Columns("Spacer").DisplayIndex = dgvPackagingWaste.ColumnCount - 1
                End If
            End If
        Catch ex As Exception
            Throw New Exception(String.Format("{0}{1}{2}", "AddFormatToColumns", Environment.NewLine, ex.Message), ex)
        End Try
    End Sub
    Private Sub cmdPrint_Click(sender As Object, e As EventArgs) Handles cmdPrint.Click
        ' Declared outside the Try so the Finally block can close and dispose it however the
        ' method exits. It is still Nothing on the early Exit Sub paths, which leaves nothing to
        ' release.
        Dim obj_ReportDocument As ReportDocument = Nothing
        Try
            Dim str_ReportPath As String

            If optProduct.Checked Then
                ' With no product chosen, the button does nothing and shows no message.
                If cboProduct.SelectedValue Is Nothing Then
                    Exit Sub
                End If
                ' Templates are read from a Reports folder beside the executable. A missing file
                ' is reported with its full path instead of letting Load fail.
                str_ReportPath = String.Format("{0}\Reports\Packaging_Waste_Packaging_Product.rpt", My.Application.Info.DirectoryPath)
                If Not File.Exists(str_ReportPath) Then
                    MessageBox.Show(String.Format("The report template cannot be found: {0}{1}", Environment.NewLine, str_ReportPath), "404 File not found", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
                obj_ReportDocument = New ReportDocument
                obj_ReportDocument.Load(str_ReportPath)
                ' The returned document replaces the loaded one, so the parameters are set on that
                ' instance and the Finally block disposes it.
                obj_ReportDocument = Reports.Connections.CrystalConnectionString(obj_ReportDocument)

                ' Only the product template is given this key parameter; the other two branches
                ' pass no such value.
                obj_ReportDocument.SetParameterValue("@EncryptionKey", DalviTra.Encryption.Key_Users)
                ' The doubled braces in the format string are escapes, so the Guid's default
                ' hyphenated text is wrapped in literal braces before it is passed to the
                ' template.
                obj_ReportDocument.SetParameterValue("@Product", String.Format("{{{0}}}", New Guid(cboProduct.SelectedValue.ToString)))
                obj_ReportDocument.SetParameterValue("@DateFrom", dtpDateFrom.Value.Date)
                ' From is cut to midnight, and To is stretched to the last second of its day:
                ' midnight plus one day minus one second gives 23:59:59. Records from the whole
                ' final day are therefore included, whatever time the picker shows.
                obj_ReportDocument.SetParameterValue("@DateTo", dtpDateTo.Value.Date.AddDays(1).AddSeconds(-1))
                obj_ReportDocument.SetParameterValue("CurrentDate", Now())

                ' All three branches add the same footer and logo settings just before output.
                DalviTra.Settings_Reports.AddToReport(obj_ReportDocument, "ALL", "Footer Information", "FooterInformation")
                DalviTra.Settings_Reports.AddToReport(obj_ReportDocument, "ALL", "Company Logo", "imgLogo")

                If chkAutoPrint.Checked Then
                    ' Prints one collated copy, and start and end page 0 print every page.
                    ' Otherwise the user picks a PDF file, and cancelling the dialog exports
                    ' nothing.
                    obj_ReportDocument.PrintToPrinter(1, True, 0, 0)
                Else

                    Using obj_SaveFileDialog As New SaveFileDialog
                    ' The suggested name is the product's name, the report title and a timestamp
                    ' whose time part uses hyphens, because colons are not allowed in Windows file
                    ' names. The product is loaded again from its ID to get that name.
                    obj_SaveFileDialog.FileName = String.Format("{0} {1} {2}.pdf", New DalviTra.Product_Packaging(New Guid(cboProduct.SelectedValue.ToString)).Name, "Packaging Product Waste Report", Format(Now(), "yyyy-MM-dd HH-mm-ss"))
                    obj_SaveFileDialog.Filter = "*.pdf|*.pdf"

                    If obj_SaveFileDialog.ShowDialog() = DialogResult.OK Then
                        obj_ReportDocument.ExportToDisk(ExportFormatType.PortableDocFormat, obj_SaveFileDialog.FileName)
                    End If
                    End Using

                End If

            ElseIf optProductionLine.Checked Then
                ' Follows the same sequence as the product branch, but with the production line
                ' template and parameter and no key parameter.
                If rppcboProductionLine.SelectedValue Is Nothing Then
                    Exit Sub
                End If
                str_ReportPath = String.Format("{0}\Reports\Packaging_Waste_Production_Line.rpt", My.Application.Info.DirectoryPath)
                If Not File.Exists(str_ReportPath) Then
                    MessageBox.Show(String.Format("The report template cannot be found: {0}{1}", Environment.NewLine, str_ReportPath), "404 File not found", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
                obj_ReportDocument = New ReportDocument
                obj_ReportDocument.Load(str_ReportPath)
                obj_ReportDocument = Reports.Connections.CrystalConnectionString(obj_ReportDocument)

                obj_ReportDocument.SetParameterValue("@ProductionLine", String.Format("{{{0}}}", New Guid(rppcboProductionLine.SelectedValue.ToString)))
                obj_ReportDocument.SetParameterValue("@DateFrom", dtpDateFrom.Value.Date)
                obj_ReportDocument.SetParameterValue("@DateTo", dtpDateTo.Value.Date.AddDays(1).AddSeconds(-1))
                obj_ReportDocument.SetParameterValue("CurrentDate", Now())

                DalviTra.Settings_Reports.AddToReport(obj_ReportDocument, "ALL", "Footer Information", "FooterInformation")
                DalviTra.Settings_Reports.AddToReport(obj_ReportDocument, "ALL", "Company Logo", "imgLogo")

                If chkAutoPrint.Checked Then
                    obj_ReportDocument.PrintToPrinter(1, True, 0, 0)
                Else

                    Using obj_SaveFileDialog As New SaveFileDialog
                    ' Named after the production line instead of a product.
                    obj_SaveFileDialog.FileName = String.Format("{0} {1} {2}.pdf", New DalviTra.Production_Line(New Guid(rppcboProductionLine.SelectedValue.ToString)).Name, "Packaging Waste Report", Format(Now(), "yyyy-MM-dd HH-mm-ss"))
                    obj_SaveFileDialog.Filter = "*.pdf|*.pdf"

                    If obj_SaveFileDialog.ShowDialog() = DialogResult.OK Then
                        obj_ReportDocument.ExportToDisk(ExportFormatType.PortableDocFormat, obj_SaveFileDialog.FileName)
                    End If
                    End Using

                End If


            ElseIf optProductionOrder.Checked Then
                ' The order template takes only the order ID and the current date. In this mode
                ' the date pickers matter only through which orders the combo offers.
                If rppcboProductionOrder.SelectedValue Is Nothing Then
                    Exit Sub
                End If
                str_ReportPath = String.Format("{0}\Reports\Packaging_Waste_Production_Order.rpt", My.Application.Info.DirectoryPath)
                If Not File.Exists(str_ReportPath) Then
                    MessageBox.Show(String.Format("The report template cannot be found: {0}{1}", Environment.NewLine, str_ReportPath), "404 File not found", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
                obj_ReportDocument = New ReportDocument
                obj_ReportDocument.Load(str_ReportPath)
                obj_ReportDocument = Reports.Connections.CrystalConnectionString(obj_ReportDocument)

                obj_ReportDocument.SetParameterValue("@ProductionOrder", String.Format("{{{0}}}", New Guid(rppcboProductionOrder.SelectedValue.ToString)))
                obj_ReportDocument.SetParameterValue("CurrentDate", Now())

                DalviTra.Settings_Reports.AddToReport(obj_ReportDocument, "ALL", "Footer Information", "FooterInformation")
                DalviTra.Settings_Reports.AddToReport(obj_ReportDocument, "ALL", "Company Logo", "imgLogo")

                If chkAutoPrint.Checked Then
                    obj_ReportDocument.PrintToPrinter(1, True, 0, 0)
                Else

                    Using obj_SaveFileDialog As New SaveFileDialog
                    ' Uses the order's Number, after a fixed prefix, instead of a name.
                    obj_SaveFileDialog.FileName = String.Format("Production Order {0} {1} {2}.pdf", New DalviTra.Production_Order(New Guid(rppcboProductionOrder.SelectedValue.ToString)).Number, "Packaging Waste Report", Format(Now(), "yyyy-MM-dd HH-mm-ss"))
                    obj_SaveFileDialog.Filter = "*.pdf|*.pdf"

                    If obj_SaveFileDialog.ShowDialog() = DialogResult.OK Then
                        obj_ReportDocument.ExportToDisk(ExportFormatType.PortableDocFormat, obj_SaveFileDialog.FileName)
                    End If
                    End Using

                End If


            End If
        Catch ex As Exception
            ' Errors from any branch are shown and logged here, and the Finally block still
            ' releases the document afterwards.
            MessageBox.Show(ex.Message, "cmdPrint_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        Finally
            If obj_ReportDocument IsNot Nothing Then
                obj_ReportDocument.Close()
                obj_ReportDocument.Dispose()
            End If
        End Try
    End Sub
    Private Sub LoadProductCombo()
        Try
            ' The table must supply the ID and Product columns that are bound below.
            Dim obj_DataTable As DataTable = DalviTra.Product_Packaging.List(True)

            cboProduct.DataSource = obj_DataTable
            cboProduct.ValueMember = "ID"
            ' ID becomes SelectedValue, which LoadData and cmdPrint_Click turn into a Guid through
            ' its string form.
            cboProduct.DisplayColumns = "Product"

        Catch ex As Exception
            Throw New Exception(String.Format("{0}{1}{2}", "LoadProductCombo", Environment.NewLine, ex.Message), ex)
        End Try
    End Sub
    Private Sub LoadProductionLineCombo()
        Try
            Dim obj_DataTable As DataTable = DalviTra.Production_Line.List(True)

            rppcboProductionLine.DataSource = obj_DataTable
            rppcboProductionLine.DisplayColumns = "Name"
            rppcboProductionLine.ValueMember = "ID"

        Catch ex As Exception
            Throw New Exception(String.Format("{0}{1}{2}", "LoadProductionLineCombo", Environment.NewLine, ex.Message), ex)
        End Try
    End Sub
    Private Sub LoadProductionOrderCombo()
        Try
            Dim str_ExcludeNonComputableBonus As String = String.Empty
            Dim obj_DataTable As DataTable

            ' Orders are listed for the same whole-day range as the report, with From at midnight
            ' and To stretched to 23:59:59. The first and last arguments are passed as empty
            ' strings.
            obj_DataTable = DalviTra.Production_Order.List(str_ExcludeNonComputableBonus, dtpDateFrom.Value.Date, dtpDateTo.Value.Date.AddDays(1).AddSeconds(-1), "")

            rppcboProductionOrder.DataSource = obj_DataTable
            ' Names two display columns, separated by a semicolon.
            rppcboProductionOrder.DisplayColumns = "Number;Product"
            rppcboProductionOrder.ValueMember = "ID"
            ' With no orders in range the combo is disabled. An empty table leaves no selection,
            ' so in order mode LoadData leaves the grid empty and cmdPrint_Click exits early.
            If obj_DataTable Is Nothing OrElse obj_DataTable.Rows.Count = 0 Then
                rppcboProductionOrder.Enabled = False
            Else
                rppcboProductionOrder.Enabled = True
            End If


        Catch ex As Exception
            Throw New Exception(String.Format("{0}{1}{2}", "LoadProductionOrderCombo", Environment.NewLine, ex.Message), ex)
        End Try
    End Sub

    'Product
    Private Sub cboProduct_SelectedValueChanged(sender As Object, e As EventArgs)
        Try

            LoadData()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "cboProduct_SelectedValueChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub
    ''' <summary>
    ''' The order list is rebuilt before LoadData, so that in order mode the grid reads a selection
    ''' from the new range.
    ''' </summary>
    Private Sub dtpDateFrom_ValueChanged(sender As Object, e As EventArgs)
        Try
            LoadProductionOrderCombo()
            LoadData()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "dtpDateFrom_ValueChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Mirrors the From handler, because either end of the range changes which orders are listed.
    ''' </summary>
    Private Sub dtpDateTo_ValueChanged(sender As Object, e As EventArgs)
        Try
            LoadProductionOrderCombo()
            LoadData()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "dtpDateTo_ValueChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Each option handler only reloads; LoadData itself decides which group to show and which
    ''' query to run.
    ''' </summary>
    Private Sub optProduct_CheckedChanged(sender As Object, e As EventArgs)
        Try
            LoadData()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "optProduct_CheckedChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub
    Private Sub optProductionLine_CheckedChanged(sender As Object, e As EventArgs)
        Try
            LoadData()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "optProductionLine_CheckedChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub
    Private Sub optProductionOrder_CheckedChanged(sender As Object, e As EventArgs)
        Try
            LoadData()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "optProductionOrder_CheckedChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub
    Private Sub rppcboProductionLine_SelectedValueChanged(sender As Object, e As EventArgs)
        Try

            LoadData()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "rppcboProductionLine_SelectedIndexChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub
    Private Sub rppcboProductionOrder_SelectedValueChanged(sender As Object, e As EventArgs)
        Try

            LoadData()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "rppcboProductionOrder_SelectedValueChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub
    'Buttons
    Private Sub cmdSearch_Click(sender As Object, e As EventArgs) Handles cmdSearch.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            ' Filters the rows already bound instead of querying again. The filter text comes from
            ' DalviTra.WELTERA_Functions.Search for the current view, and the next LoadData drops
            ' it because that binds a new view.
            If dgvPackagingWaste.DataSource IsNot Nothing Then
                Dim obj_DataView As DataView = CType(dgvPackagingWaste.DataSource, DataView)
                If obj_DataView IsNot Nothing Then
                    obj_DataView.RowFilter = DalviTra.WELTERA_Functions.Search(obj_DataView, txtSearch.Text)
                End If
            End If
            'Set Focus to search control
            txtSearch.Focus()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "cmdSearch_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        Finally
            ' Restores the cursor even when the search fails.
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub

End Class
