' Lets a user in the Admin or Purchase role filter purchase data by date range, product group,
' supplier, preferred customer and consignment, view the matching rows in a grid, and print or
' export either a purchases or a supplier utilisation Crystal report. Callers open the form
' through the Show or ShowDialog overloads, which store the user in a shared property before Load
' checks it. Load binds every filter combo with a leading Guid.Empty row meaning ALL or NONE, then
' sets booIsFormLoad so that LoadData, called from each filter change event, starts querying. The
' search button filters the grid's DataView in place, while the print button reads the same combo
' values plus the Supplier field last set by LoadData.
Imports CrystalDecisions.CrystalReports.Engine
Imports DalviTra
Imports System.Text
Imports System.IO
Imports CrystalDecisions.Shared
Imports Common_Tasks.Dates
Imports Common_Tasks.Methods
Imports Common_Tasks.DataGridView
Imports Common_Tasks.ConvertData
Imports Common_Tasks.FileAndFolder

Public Class frmPurchases

#Region " Inherited Variables "

    Protected Reporting As DalviTra.Reporting

#End Region

#Region " Variables "
    ''' <summary>
    ''' View bound to the grid; LoadData replaces it on every refresh in purchase mode, so a search
    ''' RowFilter applied to it is lost whenever any filter changes.
    ''' </summary>
    Protected dvPurchases As DataView

    ''' <summary>
    ''' Stays False until Load has bound every combo; LoadData does nothing while it is False, so
    ''' the change events raised during binding do not query with half-filled combos.
    ''' </summary>
    Protected booIsFormLoad As Boolean = False
    ''' <summary>
    ''' Written only by LoadData, from either the OwnSupplier setting or the supplier combo;
    ''' cmdPrint_Click reads this field rather than the combo, so the report uses the supplier from
    ''' the last refresh.
    ''' </summary>
    Protected Supplier As Guid
    Protected HideUtitilisationReport As Boolean

#End Region

#Region " Properties "
    ''' <summary>
    ''' Shared, so one user is held for every instance of the form and survives after a form closes;
    ''' Load and all error handlers read it.
    ''' </summary>
    Private Shared _CurrentUser As DalviTra.User
    Public Shared Property CurrentUser() As DalviTra.User
        Get
            Return frmPurchases._CurrentUser
        End Get
        Set(ByVal value As DalviTra.User)
            frmPurchases._CurrentUser = value
        End Set
    End Property


#End Region

#Region " Shared Function to call from Main form "
    ''' <summary>
    ''' The user must be stored before the base ShowDialog runs, because Load runs inside that call
    ''' and closes the form when no user is set.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal User As DalviTra.User) As DialogResult
        frmPurchases.CurrentUser = User
        Return MyBase.ShowDialog()
    End Function

    Public Overloads Sub Show(ByVal User As DalviTra.User)
        frmPurchases.CurrentUser = User
        MyBase.Show()
    End Sub
#End Region

#Region " Form Events "

    Private Sub frmPurchases_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        MyBase.Dispose()
    End Sub

    Private Sub frmPurchases_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim Row As DataRow
        Try

            If System.Diagnostics.Debugger.IsAttached Then
                Dim oEncryption As New DalviTra.Encryption(New Guid("00000000-0000-0000-0000-000000000000"))
            End If

            ' A missing user is checked before roles, so IsInRole is never called on Nothing;
            ' either failure closes the form before any data is loaded.
            If CurrentUser Is Nothing Then
                MessageBox.Show(Template.TemplateValue("Application_Invalid_StartUp"), "Invalid start up", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Me.Close()
                Exit Sub
            ElseIf Not (CurrentUser.IsInRole("Admin") Or CurrentUser.IsInRole("Purchase")) Then
                MessageBox.Show(Template.TemplateValue("Application_Access_Denied"), "Access Denied", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Me.Close()
                Exit Sub
            End If

            Me.cboProductGroup.DataSource = Product_Group.ProductGroups(True, False, Nothing, True)

            ' The inserted row at index 0 carries Guid.Empty, which the print code treats as ALL;
            ' the same pattern is used for every filter combo.
            Row = CType(Me.cboProductGroup.DataSource, DataTable).NewRow
            Row.Item("ID") = Guid.Empty
            Row.Item("Name") = "ALL"
            CType(Me.cboProductGroup.DataSource, DataTable).Rows.InsertAt(Row, 0)
            Me.cboProductGroup.DisplayColumns = "Name"
            Me.cboProductGroup.ValueMember = "ID"

            Me.cboSupplier.DataSource = DalviTra.Supplier.List(True, True, False, Guid.Empty, Nothing)

            Row = CType(Me.cboSupplier.DataSource, DataTable).NewRow
            Row.Item("ID") = Guid.Empty
            ' DataRow column lookup falls back to a case-insensitive match, so "NAME" reaches the
            ' Name column that the combo displays.
            Row.Item("NAME") = "ALL"
            CType(Me.cboSupplier.DataSource, DataTable).Rows.InsertAt(Row, 0)
            Me.cboSupplier.DisplayColumns = "Name"
            Me.cboSupplier.ValueMember = "ID"


            Me.cboPreferedCustomer.DataSource = Customer.List(True, Nothing)

            ' Preferred customer uses NONE rather than ALL for its Guid.Empty row, but LoadData
            ' and printing handle it the same way.
            Row = CType(Me.cboPreferedCustomer.DataSource, DataTable).NewRow
            Row.Item("ID") = Guid.Empty
            Row.Item("Name") = "NONE"
            CType(Me.cboPreferedCustomer.DataSource, DataTable).Rows.InsertAt(Row, 0)
            Me.cboPreferedCustomer.DisplayColumns = "Name"
            Me.cboPreferedCustomer.ValueMember = "ID"

            ' Runs while booIsFormLoad is still False, so the selection change it raises on
            ' cboConsNo calls LoadData without querying.
            LoadConsNoCombo()

            ' Calling the handler directly sets the supplier combo's visibility for the checkbox's
            ' initial state; its LoadData call is skipped because the flag is still False.
            chkOwnSupplier_CheckedChanged(Me, e)

            ' The value is trimmed and upper-cased first, so any casing of TRUE hides both report
            ' options.
            HideUtitilisationReport = Settings.Setting("HideUtilisationReport", False).Trim.ToUpper = "TRUE"
            If HideUtitilisationReport Then
                Me.optPurchaseReport.Visible = False
                Me.optUtilisationReport.Visible = False
            End If

            booIsFormLoad = True
            ' Evaluated after the hide setting, so DisplayUtilisationReport set to TRUE makes the
            ' utilisation option visible again even when HideUtilisationReport hid it, while the
            ' purchase option stays hidden.
            If IIf(Settings.Setting("DisplayUtilisationReport", False).ToUpper.Trim = "TRUE", True, False) Then
                Me.optUtilisationReport.Visible = True
            End If

            LoadData()

            AddHandler Me.dgPurchases.KeyUp, AddressOf DataGrid_KeyUp

        Catch ex As Exception
            ' Load errors are shown and logged, but the form stays open with whatever was bound
            ' before the failure.
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbNewLine, "Reporting.frmPurchases.frmPurchases_Load"))
            Log.Exception(CurrentUser, ex)
        End Try

    End Sub

    ''' <summary>
    ''' In purchase mode it queries with the current filters and rebinds the grid; in utilisation
    ''' mode it only swaps the grid for the info label. Errors are wrapped with a location and
    ''' rethrown, so each calling event handler shows and logs them.
    ''' </summary>
    Protected Sub LoadData()


        Try
            If booIsFormLoad = True Then

                If Me.chkOwnSupplier.Checked = True Then
                    ' The OwnSupplier setting must hold a string the Guid constructor can parse,
                    ' otherwise this throws and the caller reports it.
                    Supplier = New Guid(Settings.Setting("OwnSupplier", False))
                Else
                    ' Unboxes SelectedValue directly, so the supplier combo's ID column must hold
                    ' Guid values.
                    Supplier = CType(Me.cboSupplier.SelectedValue, Guid)
                End If


                If Me.optPurchaseReport.Checked = True Then

                    ' The other three filters pass through ToString into New Guid, so each combo's
                    ' selected value must print as a parseable Guid; the ALL and NONE rows give
                    ' Guid.Empty.
                    Me.dvPurchases = New DataView(DalviTra.Reporting.Purchases(Me.dtpDateFrom.Value, Me.dtpDateTo.Value, New Guid(Me.cboProductGroup.SelectedValue.ToString), Supplier, New Guid(Me.cboPreferedCustomer.SelectedValue.ToString), New Guid(Me.cboConsNo.SelectedValue.ToString)))
                    Me.dgPurchases.DataSource = Me.dvPurchases
                    Me.dgPurchases.Visible = True
                    Me.lbldgInfo.Visible = False
                Else
                    Me.dgPurchases.Visible = False
                    Me.lbldgInfo.Visible = True
                End If


            End If
        Catch ex As Exception
            Throw New Exception(String.Format("{0}{1}{2}", ex.Message, vbCr, "Reporting.frmProductionYield.LoadData"))
        End Try


    End Sub

    ''' <summary>
    ''' The supplier combo is hidden while the own-supplier box is checked, because LoadData then
    ''' takes the supplier from settings instead.
    ''' </summary>
    Private Sub chkOwnSupplier_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkOwnSupplier.CheckedChanged
        Try
            If Me.chkOwnSupplier.Checked = True Then
                Me.cboSupplier.Visible = False
            Else
                Me.cboSupplier.Visible = True
            End If
            If booIsFormLoad Then
                LoadData()
            End If

        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbNewLine, "Reporting.frmPurchases.chkOwnSupplier_CheckedChanged"))
            Log.Exception(CurrentUser, ex)
        End Try

    End Sub

    ''' <summary>
    ''' One handler serves both date pickers and three combos. The grid is refreshed, the
    ''' consignment list is rebuilt for the new dates, and LoadData runs again through cboConsNo's
    ''' handler, so the grid ends up matching whatever consignment is selected after the rebind.
    ''' </summary>
    Private Sub dtpDateFrom_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboProductGroup.SelectedValueChanged, dtpDateTo.ValueChanged, cboSupplier.SelectedValueChanged, cboPreferedCustomer.SelectedValueChanged, dtpDateFrom.ValueChanged

        Try
            LoadData()
            LoadConsNoCombo()
            cboConsNo_SelectedIndexChanged(Me, e)
        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbNewLine, "Reporting.frmPurchases.dtpDateFrom_ValueChanged"))
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
#End Region

#Region " Search/Print "

    ''' <summary>
    ''' Narrows rows already in the grid's view by replacing its RowFilter with the string built
    ''' from the search text; no new query is made.
    ''' </summary>
    Private Sub cmdSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearch.Click
        Dim builder As New StringBuilder
        Try
            Cursor = Cursors.WaitCursor
            If Me.dgPurchases.DataSource IsNot Nothing Then
                With CType(Me.dgPurchases.DataSource, DataView)
                    .RowFilter = WELTERA_Functions.Search(CType(Me.dgPurchases.DataSource, DataView), Me.txtSearch.Text)
                End With
            End If
            Me.txtSearch.Focus()


        Catch ex As Exception

            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbNewLine, "Reporting.frmPurchases.cmdSearch_Click"))
            Log.Exception(CurrentUser, ex)

        Finally
            Cursor = Cursors.Arrow

        End Try
    End Sub

    ''' <summary>
    ''' Chooses a template by the selected report option, loads it from the Reports folder under the
    ''' application directory, fills its parameters from the filters, then prints it or exports it
    ''' as PDF.
    ''' </summary>
    Private Sub cmdPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrint.Click
        Dim cr As CrystalDecisions.CrystalReports.Engine.ReportDocument = Nothing
        Dim strReportLocation As String
        Dim strSupplierName As String = String.Empty
        Dim ReportName As String
        Try
            Cursor = Cursors.WaitCursor
            If optPurchaseReport.Checked Then
                ReportName = "Purchases.rpt"
            Else
                ReportName = "SupplierUtilisation.rpt"
            End If

            strReportLocation = My.Application.Info.DirectoryPath & "\Reports\" & ReportName
            If File.Exists(strReportLocation) Then

                cr = New CrystalDecisions.CrystalReports.Engine.ReportDocument
                cr.Load(strReportLocation)
                ' The connection helper returns the document to use, so cr is reassigned to its
                ' result before any parameters are set.
                cr = Reports.Connections.CrystalConnectionString(cr)


                cr.SetParameterValue("@ProductGroupName", Me.cboProductGroup.Text)
                cr.SetParameterValue("@FromDate", Me.dtpDateFrom.Value.Date)
                ' A To date of day D becomes D at 23:59:59, so records from the whole last day
                ' fall inside the range.
                cr.SetParameterValue("@ToDate", Me.dtpDateTo.Value.Date.AddDays(1).AddSeconds(-1))

                cr.SetParameterValue("@PreferedCustomerName", Me.cboPreferedCustomer.Text)
                cr.SetParameterValue("@ConsNo", Me.cboConsNo.Text)
                Settings_Reports.AddToReport(cr, "ALL", "Footer Information", "FooterInformation")

                ' The supplier name comes from the Supplier field, so it matches the last grid
                ' refresh rather than the combo's current text.
                If Supplier = Guid.Empty Then
                    strSupplierName = "ALL"
                    cr.SetParameterValue("SupplierName", strSupplierName)
                Else
                    strSupplierName = (New DalviTra.Supplier(Supplier)).Name()
                    cr.SetParameterValue("SupplierName", strSupplierName)
                End If

                ' A selected ID is sent wrapped in braces, as "{" + the Guid string + "}". For ALL
                ' the utilisation report receives an empty string and the purchases report
                ' receives DBNull; the next three parameters follow the same rule.
                If Not Me.cboProductGroup.SelectedValue.ToString = Guid.Empty.ToString Then
                    cr.SetParameterValue("@ProductGroup", String.Format("{0}{1}{2}", "{", Me.cboProductGroup.SelectedValue.ToString, "}"))
                Else
                    If optUtilisationReport.Checked = True Then
                        cr.SetParameterValue("@ProductGroup", String.Empty)
                    Else
                        cr.SetParameterValue("@ProductGroup", DBNull.Value)
                    End If
                End If

                If Not Me.cboPreferedCustomer.SelectedValue.ToString = Guid.Empty.ToString Then
                    cr.SetParameterValue("@PreferedCustomer", String.Format("{0}{1}{2}", "{", Me.cboPreferedCustomer.SelectedValue.ToString, "}"))
                Else
                    If optUtilisationReport.Checked = True Then
                        cr.SetParameterValue("@PreferedCustomer", String.Empty)
                    Else
                        cr.SetParameterValue("@PreferedCustomer", DBNull.Value)
                    End If
                End If

                If Not Me.cboConsNo.SelectedValue.ToString = Guid.Empty.ToString Then
                    cr.SetParameterValue("@ConsID", String.Format("{0}{1}{2}", "{", Me.cboConsNo.SelectedValue.ToString, "}"))
                Else
                    If optUtilisationReport.Checked = True Then
                        cr.SetParameterValue("@ConsID", String.Empty)
                    Else
                        cr.SetParameterValue("@ConsID", DBNull.Value)
                    End If
                End If

                ' Uses the Supplier field, not the combo, so the own-supplier setting also applies
                ' to the printed report.
                If Not Supplier = Guid.Empty Then
                    cr.SetParameterValue("@Supplier", String.Format("{0}{1}{2}", "{", Supplier.ToString, "}"))
                Else
                    If optUtilisationReport.Checked = True Then
                        cr.SetParameterValue("@Supplier", String.Empty)
                    Else
                        cr.SetParameterValue("@Supplier", DBNull.Value)
                    End If
                End If

                Settings_Reports.AddToReport(cr, "ALL", "Company Logo", "imgLogo")

                If Me.chkAutoPrint.Checked = True Then
                    ' Prints one collated copy; start and end page 0 print every page.
                    cr.PrintToPrinter(1, True, 0, 0)
                Else
                    Using Dialog As New SaveFileDialog
                    If Me.optPurchaseReport.Checked = True Then
                        ' The timestamp uses hyphens in place of colons, since colons are not
                        ' allowed in Windows file names.
                        Dialog.FileName = String.Format("{0} {1}.pdf", "Purchases Report", Strings.Format(Now, "yyyy-MM-dd HH-mm-ss"))
                    Else
                        Dialog.FileName = String.Format("{0} {1}.pdf", "Utilisation Report", Strings.Format(Now, "yyyy-MM-dd HH-mm-ss"))
                    End If
                    Dialog.Filter = "*.pdf|*.pdf"
                    If Dialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        cr.ExportToDisk(ExportFormatType.PortableDocFormat, Dialog.FileName)
                    End If
                    End Using
                End If
            Else
                MessageBox.Show(String.Format("The report template cannot be found: {0}{1}", vbCr, strReportLocation), "404 File not found", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

        Catch ex As CrystalDecisions.CrystalReports.Engine.DataSourceException
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbNewLine, "Reporting.frmPeople.cmdPrint_Click"))
            DalviTra.Log.Exception(CurrentUser, ex)

        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbNewLine, "Reporting.frmPeople.cmdPrint_Click"))
            Log.Exception(CurrentUser, ex)

        Finally
            Cursor = Cursors.Arrow
            ' Runs whether printing succeeded, failed or the template was missing; cr is Nothing
            ' only when no template was loaded.
            If cr IsNot Nothing Then
                cr.Close()
                cr.Dispose()
            End If

        End Try
    End Sub
#End Region

   
    ''' <summary>
    ''' Switching between the two options fires this handler and optUtilisationReport's, one for the
    ''' option being unchecked and one for the option being checked, so LoadData runs twice per
    ''' switch. The visibility toggle repeats LoadData's own and also works before booIsFormLoad is
    ''' set.
    ''' </summary>
    Private Sub optPurchaseReport_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optPurchaseReport.CheckedChanged
        Try
            LoadData()
            If optPurchaseReport.Checked = True Then

                Me.dgPurchases.Visible = True
                Me.lbldgInfo.Visible = False
            Else
                Me.dgPurchases.Visible = False
                Me.lbldgInfo.Visible = True
            End If
        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbNewLine, "Reporting.frmPurchases.optPurchaseReport_CheckedChanged"))
            Log.Exception(CurrentUser, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Same body as optPurchaseReport_CheckedChanged; both test optPurchaseReport, so the grid
    ''' shows only in purchase mode whichever option raised the event.
    ''' </summary>
    Private Sub optUtilisationReport_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optUtilisationReport.CheckedChanged
        Try
            LoadData()
            If optPurchaseReport.Checked = True Then

                Me.dgPurchases.Visible = True
                Me.lbldgInfo.Visible = False
            Else
                Me.dgPurchases.Visible = False
                Me.lbldgInfo.Visible = True
            End If
        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbNewLine, "Reporting.frmPurchases.optUtilisationReport_CheckedChanged"))
            Log.Exception(CurrentUser, ex)
        End Try

    End Sub
    ''' <summary>
    ''' Rebuilds the consignment list for the current date range. The Display column is filled only
    ''' on the ALL row, so real rows show their Cons No while the ALL row shows its label. Rebinding
    ''' raises cboConsNo selection events, which call LoadData.
    ''' </summary>
    Private Sub LoadConsNoCombo()
        Try


            Dim dt As New DataTable
            Dim dr As DataRow

            dt = Consignment.List(Nothing, Me.dtpDateFrom.Value, Me.dtpDateTo.Value, Nothing, Nothing)

            dt.Columns.Add("Display")
            Me.cboConsNo.DataSource = dt


            dr = CType(Me.cboConsNo.DataSource, DataTable).NewRow
            dr.Item("ID") = Guid.Empty
            dr("Display") = "ALL"
            CType(Me.cboConsNo.DataSource, DataTable).Rows.InsertAt(dr, 0)
            Me.cboConsNo.DisplayColumns = "Cons No;Display"
            Me.cboConsNo.ValueMember = "ID"

        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbNewLine, "Reporting.frmPurchases.LoadConsNoCombo"))
            Log.Exception(CurrentUser, ex)
        End Try

    End Sub

    ''' <summary>
    ''' A consignment change reloads the grid; before booIsFormLoad is set the call does nothing.
    ''' </summary>
    Private Sub cboConsNo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboConsNo.SelectedIndexChanged
        Try
            LoadData()

        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbNewLine, "Reporting.frmPurchases.LoadConsNoCombo"))
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
End Class
