' Lists label room check headers from a chosen date in a grid, lets Admin or QA users open or
' create checks in a detail dialog, and exports the selected check to PDF through a Crystal
' report. The caller passes the user through the Show or ShowDialog overloads, which store it
' before the form loads, so that Load can check roles and later handlers can log against that
' user. LoadData is the single place the grid is rebuilt; the date picker, the invalid checkbox
' and a successful detail dialog all call it. Each rebuild replaces the DataView, which also drops
' any search filter applied to the old view.
Imports DalviTra.WELTERA_Functions
Imports PritaRia
Imports System.Drawing.Printing
Imports System.Text
Imports Common_Tasks.DataGridView
Imports System.Drawing
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports Reports
Imports DalviTra
Public Class frmLabel_Room_Checks

#Region "Properties"
    ''' <summary>
    ''' Stays Nothing when the form is opened with the inherited Show or ShowDialog, which makes
    ''' Load refuse to run.
    ''' </summary>
    Private _CurrentUser As DalviTra.User
    Public Property CurrentUser() As DalviTra.User
        Get
            Return _CurrentUser
        End Get
        Set(ByVal value As DalviTra.User)
            _CurrentUser = value
        End Set
    End Property
#End Region

#Region "Methods"
    ''' <summary>
    ''' Stores the user before the base dialog opens, because Load reads CurrentUser. Any error is
    ''' rethrown with the message, a carriage return and a location tag in brackets.
    ''' </summary>
    Overloads Function ShowDialog(ByVal User As DalviTra.User) As DialogResult
        Try
            CurrentUser = User
            Return MyBase.ShowDialog()
        Catch ex As Exception
            Throw New Exception(String.Format("{1}{0}({2})", vbCr, ex.Message, "Production_Order.frmOrders.ShowDialog"))
        End Try
    End Function
    ''' <summary>
    ''' Non-modal twin of the ShowDialog overload. The user must be set before MyBase.Show so that
    ''' Load sees it.
    ''' </summary>
    Overloads Sub Show(ByVal User As DalviTra.User)
        Try
            CurrentUser = User
            MyBase.Show()
        Catch ex As Exception
            Throw New Exception(String.Format("{1}{0}({2})", vbCr, ex.Message, "Production_Order.frmOrders.ShowDialog"))
        End Try
    End Sub

    Private Sub frmLabel_Room_Checks_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Cursor = Cursors.WaitCursor

            If Debugger.IsAttached Then
                'STOPPING MESSAGE BOXES BEING AN ALMIGHTY PAIN
                Dim enc = New Encryption(New Guid("00000000-0000-0000-0000-000000000000"))
            End If

            ' A missing user is tested first so that IsInRole is never called on Nothing. Or (not
            ' OrElse) evaluates both role checks, so a user in either Admin or QA passes.
            If CurrentUser Is Nothing Then
                MessageBox.Show(My.Resources.Strings.Security_Startup_Body, My.Resources.Strings.Security_Startup_Caption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Me.Close()
                Exit Sub
            ElseIf Not (CurrentUser.IsInRole("Admin") Or CurrentUser.IsInRole("QA")) Then
                MessageBox.Show(My.Resources.Strings.Security_Check_Body, My.Resources.Strings.Security_Check_Caption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Me.Close()
                Exit Sub
            End If

            If Not PritaRia.Licensed_Modules.LabelChecks Then
                MessageBox.Show(My.Resources.Strings.License_Body, My.Resources.Strings.License_Caption, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Close()
            End If

            ' Runs the first grid load through the date handler, so a load failure is shown and
            ' logged there rather than escaping Load.
            dtpDateFrom_ValueChanged(sender, e)

            AddHandler dgChecks.KeyUp, AddressOf DataGrid_KeyUp

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Label_Room_Checks.frmLabel_Room_Checks_Load.frmLabel_Room_Checks_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow

        End Try
    End Sub

    ''' <summary>
    ''' Queries headers from the picker date and the invalid flag, then wraps them in a new view.
    ''' Errors are rethrown tagged "LoadData" for the calling handler to show. For example, a
    ''' message "Timeout" becomes "Timeout" followed by a carriage return and "(LoadData)".
    ''' </summary>
    Protected Sub LoadData()
        Try
            Dim dv As New Data.DataView(Label_Room_Check_Header.List(dtpDateFrom.Value, chkInvalid.Checked))
            ' Adds an empty column to the returned table. AddFormatColumns sets it to Fill so that
            ' it takes the spare grid width.
            dv.Table.Columns.Add("Spacer")

            dgChecks.DataSource = dv

            AddFormatColumns()
        Catch ex As Exception
            Throw New Exception(String.Format("{1}{0}({2})", vbCr, ex.Message, "LoadData"))
        End Try
    End Sub

    Private Sub dtpDateFrom_ValueChanged(sender As Object, e As EventArgs) Handles dtpDateFrom.ValueChanged
        Try

            LoadData()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Label_Room_Checks.frmLabel_Room_Checks_Load.dtpDateFrom_ValueChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub chkInvalid_CheckedChanged(sender As Object, e As EventArgs) Handles chkInvalid.CheckedChanged
        Try

            LoadData()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Label_Room_Checks.frmLabel_Room_Checks_Load.chkInvalid_CheckedChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
   
    ''' <summary>
    ''' Relies on the view having "Spacer", "Product" and "Invalidated Reason" columns. If any of
    ''' them is missing, the lookup throws, and the error is shown and logged here rather than
    ''' passed up to LoadData.
    ''' </summary>
    Sub AddFormatColumns()
        Try

            If dgChecks.Columns IsNot Nothing AndAlso dgChecks.Columns.Count > 0 Then
                'FORMAT COLUMNS


                dgChecks.Columns("Spacer").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                dgChecks.Columns("Spacer").HeaderText = String.Empty

                dgChecks.Columns("Product").Width = 190

            End If

            ' Hides every Guid-typed column, such as the ID. The cell values stay readable, and
            ' cmdView and cmdPrint rely on that.
            For Each col As DataGridViewColumn In dgChecks.Columns()
                If col.ValueType Is GetType(Guid) Then col.Visible = False
            Next

            ' The reason column is only meaningful when invalidated checks are included, so its
            ' visibility follows the checkbox on every reload.
            If Not chkInvalid.Checked Then
                dgChecks.Columns.Item("Invalidated Reason").Visible = False
            Else
                dgChecks.Columns.Item("Invalidated Reason").Visible = True
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Label_Room_Checks.frmLabel_Room_Checks_Load.AddFormatColumns", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
       
    End Sub

    Private Sub cmdNew_Click(sender As System.Object, e As System.EventArgs) Handles cmdNew.Click
        Try
          
            ' A fresh, unsaved header is handed to the detail dialog. The grid is reloaded only if
            ' that dialog returns OK.
            Dim Check As New Label_Room_Check_Header
            If frmLabel_Room_Checks_Header_Detail.ShowDialog(CurrentUser, Check) = DialogResult.OK Then
                LoadData()
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Label_Room_Checks.frmLabel_Room_Checks_Load.cmdNew_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdView_Click(sender As System.Object, e As System.EventArgs) Handles cmdView.Click
        Try
            ' Does nothing on an empty grid. Otherwise it uses the current row, falling back to
            ' the first row, and rebuilds the header from the hidden ID cell, for example by
            ' parsing the ID text into a Guid.
            If dgChecks.Rows.Count > 0 Then
                Dim Check As Label_Room_Check_Header
                If Not (IsNothing(dgChecks.CurrentRow)) Then
                    Check = New Label_Room_Check_Header(New Guid(dgChecks.CurrentRow.Cells("ID").Value.ToString))
                Else
                    Check = New Label_Room_Check_Header(New Guid(dgChecks.Rows.Item(0).Cells("ID").Value.ToString))
                End If

                If frmLabel_Room_Checks_Header_Detail.ShowDialog(CurrentUser, Check) = DialogResult.OK Then
                    LoadData()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Label_Room_Checks.frmLabel_Room_Checks_Load.cmdView_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdPrint_Click(sender As Object, e As EventArgs) Handles cmdPrint.Click
        Me.Cursor = Cursors.WaitCursor
        Dim oReport As ReportDocument = Nothing

        Try
            ' The template must sit in a Reports folder under the application directory. If it is
            ' not there, the user is shown the full path that was tried.
            Dim sReport As String = "Label_Room_Check.rpt"

            Dim sReportPath As String = String.Format("{0}\Reports\{1}", My.Application.Info.DirectoryPath, sReport)
            If System.IO.File.Exists(sReportPath) Then

                oReport = New ReportDocument
                oReport.Load(sReportPath)
                ' The connection helper returns the report object, which replaces oReport so that
                ' the Finally block closes the configured instance.
                oReport = Connections.CrystalConnectionString(oReport)

                oReport.SetParameterValue("CompanyName", DalviTra.Settings.Setting("LicensedTo", False))
                ' With no rows, nothing is exported and no message is shown. Row selection follows
                ' the same current-row-then-first-row rule as cmdView.
                If dgChecks.RowCount <> 0 Then
                    Dim CheckHeader As Label_Room_Check_Header
                    If dgChecks.CurrentRow IsNot Nothing Then
                        CheckHeader = New Label_Room_Check_Header(New Guid(dgChecks.CurrentRow.Cells("ID").Value.ToString))
                    Else
                        CheckHeader = New Label_Room_Check_Header(New Guid(dgChecks.Rows.Item(0).Cells("ID").Value.ToString))
                    End If

                    oReport.SetParameterValue("@CheckNumber", CheckHeader.Number)
                    Dim oProduct As New DalviTra.Product(CheckHeader.Product)
                    Dim oUOM As New DalviTra.Unit_Of_Measure(oProduct.UnitOfMeasure)


                    ' Builds the pack size text from the product and its unit of measure. For
                    ' example, Unit 10, UOM "kg" and UnitsInTray 6 give "10 kg of 6 packs /
                    ' heads".
                    Dim strPackSize As String = String.Format("{0} {1} of {2} packs / heads", oProduct.Unit, oUOM.Name, oProduct.UnitsInTray)
                    oReport.SetParameterValue("@PackSize", strPackSize)

                    DalviTra.Settings_Reports.AddToReport(oReport, "Label_Room", "Label_Room_Section1_Header", "strSection1Header")
                    DalviTra.Settings_Reports.AddToReport(oReport, "Label_Room", "Label_Room_Section2_Header", "strSection2Header")
                    DalviTra.Settings_Reports.AddToReport(oReport, "Label_Room", "Label_Room_Section3_Header", "strSection3Header")
                    DalviTra.Settings_Reports.AddToReport(oReport, "Label_Room", "Label_Room_Footer", "strFooter")
                    DalviTra.Settings_Reports.AddToReport(oReport, "ALL", "Company Logo", "strLogo")
                  
                    ' A DBNull setting falls back to False, and any other value is converted to
                    ' Boolean. IIf evaluates both branches, so the setting is read twice. The same
                    ' pattern is used for the packed date and harvest date flags below.
                    Dim blnRemoveBarCodeFromSection3 As Boolean = IIf(Not IsDBNull(DalviTra.Settings.Setting("QA_RemoveBarcodeFromSection3", False)), DalviTra.Settings.Setting("QA_RemoveBarcodeFromSection3", False), False)
                    oReport.SetParameterValue("RemoveBarCode", blnRemoveBarCodeFromSection3)

                    Dim blnRemovePackDateFromSection3 As Boolean = IIf(Not IsDBNull(DalviTra.Settings.Setting("QA_RemovePackedDateFromSection3", False)), DalviTra.Settings.Setting("QA_RemovePackedDateFromSection3", False), False)
                    oReport.SetParameterValue("RemovePackedDate", blnRemovePackDateFromSection3)

                    Dim blnRemoveHarvestDateFromSection3 As Boolean = IIf(Not IsDBNull(DalviTra.Settings.Setting("QA_RemoveHarvestDateFromSection3", False)), DalviTra.Settings.Setting("QA_RemoveHarvestDateFromSection3", False), False)
                    oReport.SetParameterValue("RemoveHarvestDate", blnRemoveHarvestDateFromSection3)

                    Dim oSave As New SaveFileDialog
                    ' The default file name carries the check number, for example "Label Room
                    ' check 42.pdf". Cancelling the save dialog exports nothing.
                    oSave.FileName = String.Format("{0} {1}.pdf", "Label Room check", CheckHeader.Number)
                    oSave.Filter = "*.pdf|*.pdf"
                    If oSave.ShowDialog() = DialogResult.OK Then
                        oReport.ExportToDisk(ExportFormatType.PortableDocFormat, oSave.FileName)

                        MessageBox.Show(My.Resources.Strings.File_Exported_Body, My.Resources.Strings.File_Exported_Caption, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                End If

            Else
                MessageBox.Show(String.Format(My.Resources.Strings.Record_Template_Not_Found_Body, vbCr, sReportPath), My.Resources.Strings.Record_Template_Not_Found_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Catch ex As DataSourceException
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbNewLine, "Label_Room_Checks.frmLabel_Room_Check.cmdPrint_Click"))

            Log.Exception(CurrentUser, ex)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Label_Room_Checks.frmLabel_Room_Check.cmdPrint_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow
            ' Runs whether or not the export succeeded, so every loaded report is closed and
            ' disposed.
            If oReport IsNot Nothing Then
                oReport.Close()
                oReport.Dispose()
            End If

        End Try
    End Sub

    ''' <summary>
    ''' Reuses the View logic, so a double-click opens the current row the same way the View button
    ''' does.
    ''' </summary>
    Private Sub dgChecks_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgChecks.CellDoubleClick
        Try
            cmdView_Click(Me, e)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Label_Room_Checks.frmLabel_Room_Checks_Load.dgChecks_CellDoubleClick", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdSearch_Click(sender As System.Object, e As System.EventArgs) Handles cmdSearch.Click

        Dim Filter As New StringBuilder

        Try
            Me.Cursor = Cursors.WaitCursor
            ' The filter is set on the grid's existing DataView, so rows are hidden without
            ' requerying. The next LoadData creates a new view and clears the filter.
            If dgChecks.DataSource IsNot Nothing Then
                Dim DV As DataView = CType(dgChecks.DataSource, DataView)
                DV.RowFilter = Search(DV, txtSearch.Text)
            End If

            ' Returns focus to the search box so the user can refine the text and search again.
            txtSearch.Focus()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Label_Room_Checks.frmLabel_Room_Checks_Load.cmdSearch_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub

#End Region

End Class
