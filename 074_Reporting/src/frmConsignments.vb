Imports System.IO
Imports DalviTra
Imports Microsoft.VisualBasic.ApplicationServices
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Text
Imports System.ComponentModel
Imports Common_Tasks
Imports DalviTra.WELTERA_Functions

Public Class frmConsignments

    ''' <summary>
    ''' The user is shared by every instance of this form. Each Show or ShowDialog call replaces it
    ''' for all of them.
    ''' </summary>
    Public Shared Property CurrentUser As DalviTra.User

#Region "   Variables"
    Protected Reporting As DalviTra.Reporting
    Protected Product_group As DalviTra.Product_Group
    Protected dvConsignments As DataView
    Protected booIsFormLoad As Boolean = False
    Protected Summary As Boolean = False
    Protected Supplier As Guid

#End Region


#Region "   Loading Form"

    Private Sub frmConsignments_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        'Make sure all other forms that may be associated with this form are closed, as well... 
        MyBase.Dispose()    'For the Garbage Collection...
    End Sub

    Private Sub frmConsignments_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Try
            If Debugger.IsAttached Then Dim Encrypt As New Encryption(New Guid("00000000-0000-0000-0000-000000000000"))
            If CurrentUser Is Nothing Then
                MessageBox.Show(DalviTra.Template.TemplateValue("Application_Invalid_StartUp"), "Invalid start up", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Me.Close()
                Exit Sub
            ElseIf Not (CurrentUser.IsInRole("Admin") Or CurrentUser.IsInRole("Purchase")) Then
                ' Only the Admin and Purchase roles may open this form.
                MessageBox.Show(DalviTra.Template.TemplateValue("Application_Access_Denied"), "Access Denied", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Me.Close()
                Exit Sub
            End If


#Region "   Fill PopUpLists"

            'ComboBox: Select Field
            Me.cboField.DataSource = Field.List(True, Nothing)
            ' Every filter list gets an ALL row at index 0 whose ID is Guid.Empty. LoadData and
            ' the print parameters treat that ID as no filter.
            Dim NewFieldRow As DataRow = CType(Me.cboField.DataSource, DataTable).NewRow()
            NewFieldRow.Item("ID") = Guid.Empty
            NewFieldRow.Item("Name") = "ALL"
            CType(Me.cboField.DataSource, DataTable).Rows.InsertAt(NewFieldRow, 0)

            Me.cboField.DisplayColumns = "Name"
            Me.cboField.ValueMember = "ID"

            'ComboBox: Select Plot
            Me.cboPlot.DataSource = Plot.List(True, dtpDateFrom.Value.Date, dtpDateTo.Value.Date, Guid.Empty, True)
            Dim NewRow As DataRow = CType(Me.cboPlot.DataSource, DataTable).NewRow()
            NewRow.Item("ID") = Guid.Empty
            NewRow.Item("Name") = "ALL"
            CType(Me.cboPlot.DataSource, DataTable).Rows.InsertAt(NewRow, 0)

            Me.cboPlot.DisplayColumns = "Name"
            Me.cboPlot.ValueMember = "ID"

            'ComboBox: Select Product Group
            Me.cboProductGroup.DataSource = DalviTra.Product_Group.ProductGroups(True, False, Nothing, True)
            Dim NewProductGroupRow As DataRow = CType(Me.cboProductGroup.DataSource, DataTable).NewRow()
            NewProductGroupRow.Item("ID") = Guid.Empty
            NewProductGroupRow.Item("Name") = "ALL"
            CType(Me.cboProductGroup.DataSource, DataTable).Rows.InsertAt(NewProductGroupRow, 0)

            Me.cboProductGroup.DisplayColumns = "Name"
            Me.cboProductGroup.ValueMember = "ID"

            'ComboBox: Select Gang
            Me.cboGang.DataSource = DalviTra.Supplier.List(True, False, False, Nothing, True)
            Dim NewGangRow As DataRow = CType(Me.cboGang.DataSource, DataTable).NewRow()
            NewGangRow.Item("ID") = Guid.Empty
            NewGangRow.Item("Name") = "ALL"
            CType(Me.cboGang.DataSource, DataTable).Rows.InsertAt(NewGangRow, 0)

            Me.cboGang.DisplayColumns = "Name"
            Me.cboGang.ValueMember = "ID"

            'ComboBox: Select Supplier
            Me.cboSupplier.DataSource = DalviTra.Supplier.List(True, True, False, Nothing, Nothing)
            Dim NewSupplierRow As DataRow = CType(Me.cboSupplier.DataSource, DataTable).NewRow()
            NewSupplierRow.Item("ID") = Guid.Empty
            ' DataTable column lookup ignores case when the match is unique, so "NAME" reaches the
            ' Name column.
            NewSupplierRow.Item("NAME") = "ALL"
            CType(Me.cboSupplier.DataSource, DataTable).Rows.InsertAt(NewSupplierRow, 0)

            Me.cboSupplier.DisplayColumns = "Name"
            Me.cboSupplier.ValueMember = "ID"

            'ComboBox: Select Variety
            Me.cboVariety.DataSource = Variety.List(True, Nothing)
            Dim NewRowVariety As DataRow = CType(Me.cboVariety.DataSource, DataTable).NewRow()
            NewRowVariety.Item("ID") = Guid.Empty
            NewRowVariety.Item("Name") = "ALL"
            CType(Me.cboVariety.DataSource, DataTable).Rows.InsertAt(NewRowVariety, 0)

            Me.cboVariety.DisplayColumns = "Name"
            Me.cboVariety.ValueMember = "ID"

            'ComboBox: Select vehicle
            Me.cboVehicles.DataSource = Vehicle.List(True)
            Dim NewRowVehicle As DataRow = CType(Me.cboVehicles.DataSource, DataTable).NewRow()
            NewRowVehicle.Item("ID") = Guid.Empty
            ' The vehicle list displays registrations, so its ALL row goes in Registration rather
            ' than Name.
            NewRowVehicle.Item("Registration") = "ALL"
            CType(Me.cboVehicles.DataSource, DataTable).Rows.InsertAt(NewRowVehicle, 0)

            Me.cboVehicles.DisplayColumns = "Registration"
            Me.cboVehicles.ValueMember = "ID"

#End Region

#Region "   Report Type"
            ' Summary is set only here. LoadData and printing read optSummary and optPallets
            ' directly.
            If optSummary.Checked Then
                Summary = True
            Else
                Summary = False
            End If

#End Region

            'This must come before booIsFormLoad=True, which initiates the LoadData() sub in the first place.
            chkOwnSupplier_CheckedChanged(Me, e)

            'this field is important to detect if the form is populated.
            'I use it while filling a combobox value, because it fires multiple events which may cause the application to crash.
            'Whether or not the form has completely populated, the event is fired when the form is initiated this is not good.
            booIsFormLoad = True

            'This must come at the end.
            LoadData()

            'KeyBoard Shortcuts
            AddHandler dgConsignments.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp

        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, Environment.NewLine, "Reporting.frmConsignments.frmConsignments_Load"))
            Log.Exception(CurrentUser, ex)
        End Try

    End Sub

    Public Shadows Function ShowDialog(ByVal User As DalviTra.User) As DialogResult
        CurrentUser = User
        Return MyBase.ShowDialog()
    End Function

    Public Shadows Sub Show(ByVal User As DalviTra.User)
        CurrentUser = User
        MyBase.Show()
    End Sub

    ''' <summary>
    ''' Does nothing until booIsFormLoad is True and the plot list has a selection. After that,
    ''' every filter list must hold at least its ALL row, because each SelectedValue is read as text
    ''' and parsed as a Guid.
    ''' </summary>
    Protected Sub LoadData()
        Try
            'This sub is activated when the OwnSupplier checkbox is changed.

            'The form must be completely loaded before this sub can be activated...
            '   by the Form_LoadEvent.
            'The form must be loaded in order for the data to be LOADed...LOADing by the data that present in the controls.
            'The form will be considered completely loaded after the form_load event has been completed. Otherwise the form will crash.

            If booIsFormLoad = True AndAlso Me.cboPlot.SelectedValue IsNot Nothing Then

                'Checking for System Settings: OwnSupplier = Yes
                'If (Yes) System Settings: OwnSupplier = True, then load supplier uding the GUID value stored in System Settings: OwnSupplier
                'If (No) System Settings: OwnSupplier = False, then load supplier uding the GUID value in the cboSupplier ValueMember.
                If chkOwnSupplier.Checked = True Then
                    ' The OwnSupplier setting must hold GUID text. Any other value makes New Guid
                    ' throw, and the error leaves through the Catch below.
                    Supplier = New Guid(DalviTra.Settings.Setting("OwnSupplier", False))
                Else
                    Supplier = Me.cboSupplier.SelectedValue
                End If
                ' Unbinding first lets the grid drop the columns generated for the previous
                ' result. The summary and pallet results have different columns, so the old set
                ' must go before the new one is bound.
                Me.dgConsignments.DataSource = Nothing
                ' Guid.Empty in any filter is the ALL row inserted at load. Supplier comes from
                ' the setting or from cboSupplier, as decided above.
                dvConsignments = New DataView(DalviTra.Reporting.ConsignmentPalletReceipts(dtpDateFrom.Value, dtpDateTo.Value, New Guid(Me.cboVariety.SelectedValue.ToString), optSummary.Checked, New Guid(Me.cboProductGroup.SelectedValue.ToString), New Guid(Me.cboPlot.SelectedValue.ToString), Supplier, New Guid(Me.cboGang.SelectedValue.ToString), New Guid(Me.cboVehicles.SelectedValue.ToString), New Guid(Me.cboField.SelectedValue.ToString)))
                dgConsignments.DataSource = dvConsignments

                If optPallets.Checked Then
                    For Each cRow As DataGridViewRow In dgConsignments.Rows
                        ' Codes are compared in upper case. A DBNull code turns into empty text
                        ' and any unknown code leaves the cell uncoloured.
                        If cRow.Cells.Item("Original QA Code").Value.ToString.ToUpper = "RED" Then
                            cRow.Cells.Item("Original QA Status").Style.BackColor = Color.Red
                            cRow.Cells.Item("Original QA Status").Style.ForeColor = Color.White
                        ElseIf cRow.Cells.Item("Original QA Code").Value.ToString.ToUpper = "AMBER" Then
                            cRow.Cells.Item("Original QA Status").Style.BackColor = Color.Yellow
                            cRow.Cells.Item("Original QA Status").Style.ForeColor = Color.Black
                        ElseIf cRow.Cells.Item("Original QA Code").Value.ToString.ToUpper = "GREEN" Then
                            cRow.Cells.Item("Original QA Status").Style.BackColor = Color.Lime
                            cRow.Cells.Item("Original QA Status").Style.ForeColor = Color.Black
                        End If

                        If cRow.Cells.Item("Current QA Code").Value.ToString.ToUpper = "RED" Then
                            cRow.Cells.Item("Current QA Status").Style.BackColor = Color.Red
                            cRow.Cells.Item("Current QA Status").Style.ForeColor = Color.White
                        ElseIf cRow.Cells.Item("Current QA Code").Value.ToString.ToUpper = "AMBER" Then
                            cRow.Cells.Item("Current QA Status").Style.BackColor = Color.Yellow
                            cRow.Cells.Item("Current QA Status").Style.ForeColor = Color.Black
                        ElseIf cRow.Cells.Item("Current QA Code").Value.ToString.ToUpper = "GREEN" Then
                            cRow.Cells.Item("Current QA Status").Style.BackColor = Color.Lime
                            cRow.Cells.Item("Current QA Status").Style.ForeColor = Color.Black
                        End If
                    Next

                    ' These columns exist only in the pallet result. The names must match it, or
                    ' Columns.Item throws.
                    dgConsignments.Columns.Item("Original QA Code").Visible = False
                    dgConsignments.Columns.Item("Current QA Code").Visible = False
                    dgConsignments.Columns.Item("QAStatusID").Visible = False
                    dgConsignments.Columns.Item("OriginalQAStatusID").Visible = False

                    dgConsignments.Columns.Item("Product").Width = 190

                End If

                'add column
                If dgConsignments.DataSource IsNot Nothing AndAlso dgConsignments.ColumnCount > 0 Then
                    If dgConsignments.Columns("Spacer") Is Nothing Then
                        Dim spacer As New DataGridViewTextBoxColumn
                        spacer.Name = "Spacer"
                        spacer.HeaderText = String.Empty
                        spacer.ReadOnly = True
                        spacer.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                        dgConsignments.Columns.Add(spacer)
                    Else
                        ' The Spacer column is unbound, so it survives rebinding while the new
                        ' bound columns are added after it. Moving it back to the last display
                        ' position keeps it as the filler at the right edge.
                        dgConsignments.Columns("Spacer").DisplayIndex = dgConsignments.ColumnCount - 1
                    End If
                End If

                If dgConsignments.RowCount = 0 Then
                    Me.lblTotalQuantity.Text = String.Empty
                    Me.lblTotalWeight.Text = String.Empty
                Else
                    ' Compute works on the underlying table, not on the view. These totals
                    ' therefore ignore any search RowFilter applied later, and they are not
                    ' recalculated by a search.
                    Me.lblTotalQuantity.Text = dvConsignments.Table.Compute("SUM([Quantity])", String.Empty).ToString
                    Me.lblTotalWeight.Text = dvConsignments.Table.Compute("SUM([Net Weight])", String.Empty).ToString & " kg"

                    ' The Product column exists in both results, so its width is set here for the
                    ' summary view as well.
                    dgConsignments.Columns.Item("Product").Width = 190

                End If

                ' This runs on every load, whether or not any rows came back.
                CalculateCommonDenominatorUnits()

            End If

        Catch ex As Exception
            ' The exception is rethrown with this method's name appended. The calling event
            ' handler shows it and logs it.
            Throw New Exception(String.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "Reporting.frmConsignments.LoadData"), ex)
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' The same handler also runs for product group and supplier changes. Hiding the variety list
    ''' does not clear it, and its selection is still passed to the query.
    ''' </summary>
    Private Sub optPallets_ValueChanged(sender As Object, e As EventArgs) Handles optPallets.CheckedChanged, cboProductGroup.SelectedValueChanged, cboSupplier.SelectedValueChanged
        Try
            Me.cboVariety.Visible = optPallets.Checked
            lblVariety.Visible = optPallets.Checked

            LoadData()
        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, Environment.NewLine, "Reporting.frmConsignments.optPallets_ValueChanged"))
            Log.Exception(CurrentUser, ex)
        End Try


    End Sub

    Private Sub dtpDateFrom_ValueChanged(sender As Object, e As EventArgs) Handles dtpDateTo.ValueChanged, dtpDateFrom.ValueChanged
        Try
            'This sub is triggered when the dtpDateFrom is changed...

            'booIsFormLoad is false when dtpDateFrom is modifed either manually on the form or
            'In the form_load event;
            'Reset the value to default - False
            booIsFormLoad = False
            ' Whatever the flag held before, it is True when this handler ends, so any date change
            ' reloads the grid.
            booIsFormLoad = True
            If TypeOf Me.cboField.SelectedValue Is Guid Then
                cboField_SelectedIndexChanged(Me, e)
            Else
                LoadData()
            End If
        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, Environment.NewLine, "Reporting.frmConsignments.dtpDateFrom_ValueChanged"))
            Log.Exception(CurrentUser, ex)
        End Try


    End Sub

    Private Sub cmdSearch_Click(sender As Object, e As EventArgs) Handles cmdSearch.Click
        Dim strBuilder As New System.Text.StringBuilder

        Try
            Cursor = Cursors.WaitCursor

            If dgConsignments.DataSource IsNot Nothing Then
                ' This is the same DataView held in dvConsignments. The filter stays until the
                ' next LoadData builds a new view.
                Dim dvSearch As DataView = dgConsignments.DataSource

                '   RowFilter = [Column] LIKE '*searchText*' AND [Column2] LIKE *searchText2*'
                dvSearch.RowFilter = Search(dvSearch, txtSearch.Text)

            End If

            txtSearch.Focus()

        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, Environment.NewLine, "Reporting.frmConsignments.cmdSearch_Click"))
            Log.Exception(CurrentUser, ex)
        Finally
            Cursor = Cursors.Arrow
        End Try
    End Sub

    Private Sub cmdPrint_Click(sender As Object, e As EventArgs) Handles cmdPrint.Click

        Dim _Report As CrystalDecisions.CrystalReports.Engine.ReportDocument = Nothing
        Try
            Cursor = Cursors.WaitCursor
            Dim ReportName As String

            If optPallets.Checked Then
                ReportName = "Consignments_Pallets.rpt"
            Else
                ReportName = "Consignments_Summary.rpt"
            End If

            ' The template is looked up in a Reports folder beside the application. Pallet mode
            ' and summary mode each use their own file.
            Dim ReportPath As String = My.Application.Info.DirectoryPath & "\Reports\" & ReportName

            If System.IO.File.Exists(ReportPath) Then
                _Report = New CrystalDecisions.CrystalReports.Engine.ReportDocument
                Dim SupplierName As String

                _Report.Load(ReportPath)

                _Report = Reports.Connections.CrystalConnectionString(_Report)

                'The following parameter/variable can be modified
                _Report.SetParameterValue("@ProductGroupName", Me.cboProductGroup.Text)
                _Report.SetParameterValue("@PlotName", Me.cboPlot.Text)
                _Report.SetParameterValue("@FromDate", dtpDateFrom.Value.Date)
                ' @ToDate is midnight at the start of the day after the chosen end date, so 5
                ' March is sent as 6 March 00:00. @ToDateDisplay carries the chosen date itself
                ' for display.
                _Report.SetParameterValue("@ToDate", dtpDateTo.Value.Date.AddDays(1))
                _Report.SetParameterValue("@ToDateDisplay", dtpDateTo.Value.Date)
                _Report.SetParameterValue("@GangName", Me.cboGang.Text)
                _Report.SetParameterValue("@VarietyName", Me.cboVariety.Text)
                _Report.SetParameterValue("@FieldName", Me.cboField.Text)
                _Report.SetParameterValue("@VehicleName", Me.cboVehicles.Text)

                'Shared Parameters
                Settings_Reports.AddToReport(_Report, "ALL", "Footer Information", "FooterInformation") 'This comes first...
                _Report.SetParameterValue("CompanyName", DalviTra.Settings.Setting("LicensedTo", False))
                _Report.SetParameterValue("CompanyAddress", DalviTra.Settings.Setting("Company Address", False))
                Settings_Reports.AddToReport(_Report, "ALL", "Header Information", "HeaderInformation")


                ' Supplier holds whatever the last LoadData chose, including the own supplier when
                ' that box is checked. If LoadData never got past its guard, it is still
                ' Guid.Empty and prints as ALL.
                If Supplier = Guid.Empty Then
                    SupplierName = "ALL"
                    _Report.SetParameterValue("SupplierName", SupplierName)
                Else
                    SupplierName = CType(New DalviTra.Supplier(Supplier), PritaRia.Supplier).Name
                    _Report.SetParameterValue("SupplierName", SupplierName)
                End If

                '*****************************************************************************************************************************************
                '*****************************************************************************************************************************************
                'Since the report is being run from a Windows version of the application, then ALL userInputs(disallowing null values) should be parsed JUST before runtime...= 
                'Notes for rules set in Crystal Reports...
                'Here when working with parameters in a Windows Application, the values written in the fields on the form can be modified here dynamically if the form was loaded properly and being in Windows environment...
                'For the web version(after publishing), there is no form loading event, instead the rpt file is loaded directly from the server. So the form can only be runthrough and details added after the rpt file has finished loading.
                'Therefore for the web version, the values of the pameters in the rpt file should be set default(or null allowed), and the selection formula allowing only
                '(NOT NULL USER SELECTION) in the "RECORD SELECTION FORMULA" should therefore  omitted of the ELSE options if desired.
                '*****************************************************************************************************************************************
                '*****************************************************************************************************************************************


                'Rule No. 1
                If Me.cboProductGroup.SelectedValue.ToString <> Guid.Empty.ToString Then
                    ' A chosen ID is sent in braces, for example "{" plus the hyphenated
                    ' lower-case Guid text plus "}". The ALL row is sent as a null value.
                    _Report.SetParameterValue("@ProductGroup", "{" & Me.cboProductGroup.SelectedValue.ToString & "}")
                Else
                    _Report.SetParameterValue("@ProductGroup", System.DBNull.Value)
                End If
                If Me.cboPlot.SelectedValue.ToString <> Guid.Empty.ToString Then
                    _Report.SetParameterValue("@Plot", "{" & Me.cboPlot.SelectedValue.ToString & "}")
                Else
                    _Report.SetParameterValue("@Plot", System.DBNull.Value)
                End If
                If Supplier <> Guid.Empty Then
                    _Report.SetParameterValue("@Supplier", "{" & Supplier.ToString & "}")
                Else
                    _Report.SetParameterValue("@Supplier", System.DBNull.Value)
                End If
                If Me.cboGang.SelectedValue.ToString <> Guid.Empty.ToString Then
                    _Report.SetParameterValue("@Gang", "{" & Me.cboGang.SelectedValue.ToString & "}")
                Else
                    _Report.SetParameterValue("@Gang", System.DBNull.Value)
                End If
                If Me.cboVariety.SelectedValue.ToString <> Guid.Empty.ToString Then
                    _Report.SetParameterValue("@Variety", "{" & Me.cboVariety.SelectedValue.ToString & "}")
                Else
                    _Report.SetParameterValue("@Variety", System.DBNull.Value)
                End If
                If Me.cboField.SelectedValue.ToString <> Guid.Empty.ToString Then
                    _Report.SetParameterValue("@Field", "{" & Me.cboField.SelectedValue.ToString & "}")
                Else
                    _Report.SetParameterValue("@Field", System.DBNull.Value)
                End If
                If Me.cboVehicles.SelectedValue.ToString <> Guid.Empty.ToString Then
                    _Report.SetParameterValue("@Vehicle", "{" & Me.cboVehicles.SelectedValue.ToString & "}")
                Else
                    _Report.SetParameterValue("@Vehicle", System.DBNull.Value)
                End If

                If optPallets.Checked Then
                    _Report.SetParameterValue("@Consignment", System.DBNull.Value)
                End If

                Settings_Reports.AddToReport(_Report, "ALL", "Company Logo", "imgLogo")


                If chkAutoPrint.Checked Then
                    ' One copy, collated; start and end page 0 print every page.
                    _Report.PrintToPrinter(1, True, 0, 0)
                Else
                    Using saveFileDialog_Main As New SaveFileDialog
                    ' The time uses hyphens because colons are not allowed in Windows file names.
                    saveFileDialog_Main.FileName = String.Format("{0} {1}.pdf",
                                               "Consignment Report",
                                               Microsoft.VisualBasic.Format(Now, "yyyy-MM-dd HH-mm-ss"))
                    saveFileDialog_Main.Filter = "*.pdf|*.pdf"
                    If saveFileDialog_Main.ShowDialog() = DialogResult.OK Then
                        _Report.ExportToDisk(ExportFormatType.PortableDocFormat, saveFileDialog_Main.FileName)
                    End If
                    End Using
                End If

            Else
                MessageBox.Show(String.Format("The report template cannot be found: {0}{1}", Environment.NewLine, ReportPath), "404 File not found", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

        Catch ex As DataSourceException
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, Environment.NewLine, "Reporting.frmConsignments.cmdPrint_Click"))
            Log.Exception(CurrentUser, ex)
        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, Environment.NewLine, "Reporting.frmConsignments.cmdPrint_Click"))
            Log.Exception(CurrentUser, ex)
        Finally
            Cursor = Cursors.Arrow
            If _Report IsNot Nothing Then
                _Report.Close()
                _Report.Dispose()
            End If
        End Try

    End Sub

    Private Sub chkOwnSupplier_CheckedChanged(sender As Object, e As EventArgs) Handles chkOwnSupplier.CheckedChanged

        Try
            'This sub is triggered when the chkOwnSupplier is modified
            If booIsFormLoad = True Then
                LoadData()
            End If
        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, Environment.NewLine, "Reporting.frmConsignments.chkOwnSupplier_CheckedChanged"))
            Log.Exception(CurrentUser, ex)
        End Try

    End Sub

    Private Sub cboPlot_SelectedValueChanged(sender As Object, e As EventArgs) Handles cboPlot.SelectedValueChanged
        Try
            'This sub is triggered when the new value is selected in the ComboBox...

            LoadData()
        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, Environment.NewLine, "Reporting.frmConsignments.cboPlot_SelectedIndexChanged"))
            Log.Exception(CurrentUser, ex)
        End Try

    End Sub

    ''' <summary>
    ''' The index events fire while lists are bound during load. The booIsFormLoad check in LoadData
    ''' stops those early calls.
    ''' </summary>
    Private Sub cboGang_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboGang.SelectedIndexChanged
        Try
            'This sub is triggered when the new value is selected in the ComboBox...

            LoadData()
        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, Environment.NewLine, "Reporting.frmConsignments.cboGang_SelectedIndexChanged"))
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cboVariety_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboVariety.SelectedIndexChanged
        Try
            'This sub is triggered when the new value is selected in the ComboBox...
            LoadData()
        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "Reporting.frmConsignments.cboVariety_SelectedIndexChanged"))
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

#Region "   Processing Tasks"
    Protected Sub CalculateCommonDenominatorUnits()
        Try
            'This process is the same process performed at Field Walks...
            'Sometime when the ProductGroup is changed the Sub is not executed immediatelly.
            'Thus the output value is wrong. This is corrected by the reentrant char, when cboProductGroup is changed again, then the top error value is corrected.
            If CType(Me.cboProductGroup.SelectedValue, Guid) <> Guid.Empty Then

                Dim pg As New DalviTra.Product_Group(CType(Me.cboProductGroup.SelectedValue, Guid))

                Dim CommonDenominator As Double = CType(pg.CommonDenominator, Double)

                Dim CommonDenominatorUnit As String = CType(New DalviTra.Unit_Of_Measure(pg.CommonDenominatorUnit), PritaRia.Unit_Of_Measure).Name

                Dim CommonDenominatorUnits As Double

                ' Worked example: 1,200 kg net with a common denominator of 12 gives 100 units. A
                ' denominator of zero or less shows 0 units, which avoids dividing by it.
                If CommonDenominator > 0 Then

                    Dim InKilos As String = Me.dvConsignments.Table.Compute("SUM([Net Weight])", String.Empty).ToString

                    ' SUM over a table with no rows gives DBNull, whose text is empty. In that
                    ' case the units stay at 0.
                    If InKilos <> String.Empty Then
                        CommonDenominatorUnits = CType(InKilos, Double) / CommonDenominator
                    End If
                Else
                    CommonDenominatorUnits = 0
                End If

                'Display => User Information
                Me.lblCommonDenominator.Text = String.Format(My.Resources.Strings.ConsignmentCommonDenominatorUnits, CommonDenominatorUnits, CommonDenominator, CommonDenominatorUnit)

            Else
                Me.lblCommonDenominator.Text = String.Empty

            End If

        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "Reporting.frmConsignments.CalculateCommonDenominatorUnits"))
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cboVehicles_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboVehicles.SelectedIndexChanged
        Try
            LoadData()
        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "Reporting.frmConsignments.cboVehicles_SelectedIndexChanged"))
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cboField_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboField.SelectedIndexChanged
        Try
            ' While DataSource is assigned and before ValueMember is set, SelectedValue is the row
            ' object rather than a Guid. This check skips reloading plots during that window.
            If Me.cboField.SelectedValue.GetType() Is GetType(Guid) Then
                ' Replacing the plot list fires cboPlot's SelectedValueChanged, which runs
                ' LoadData. One field change can therefore load the grid more than once.
                Me.cboPlot.DataSource = Plot.List(True, dtpDateFrom.Value.Date, dtpDateTo.Value.Date, New Guid(Me.cboField.SelectedValue.ToString), True)

                Dim PlotRow As DataRow = CType(Me.cboPlot.DataSource, DataTable).NewRow()
                PlotRow.Item("ID") = Guid.Empty
                PlotRow.Item("Name") = "ALL"
                CType(Me.cboPlot.DataSource, DataTable).Rows.InsertAt(PlotRow, 0)

                Me.cboPlot.DisplayColumns = "Name"
                Me.cboPlot.ValueMember = "ID"
            End If

            LoadData()
        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "Reporting.frmConsignments.cboField_SelectedIndexChanged"))
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
#End Region


End Class
