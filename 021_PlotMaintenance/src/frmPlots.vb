' A Windows Forms screen that lists the plots of one selected field and lets the user search, add,
' edit, delete and print them. Callers open it through one of the ShowDialog or Show overloads,
' which store the user, supplier and optional field before the base form is shown. The Load
' handler then checks roles, fills the field combo box and does the first load. Changing the field
' or the enabled check box rebuilds the shared DataView through LoadData, and new, edit and delete
' reload it after a change. Printing loads a report template from the application folder and
' either prints it or exports it to PDF.
Imports Common_Tasks
Imports DalviTra
Imports EvtaVio
Imports System.Text
Imports Microsoft.VisualBasic.PowerPacks
Imports CrystalDecisions
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports Interfaces
Public Class frmPlots

#Region "Variables"
    Protected CurrentUser As DalviTra.User
    ''' <summary>
    ''' Starts as Nothing; every entry overload swaps Nothing for a new Supplier so Load can read
    ''' Supplier.ID without a null check.
    ''' </summary>
    Protected Supplier As DalviTra.Supplier = Nothing
    ''' <summary>
    ''' Stays Guid.Empty unless the three-argument ShowDialog sets it; Empty means Load preselects
    ''' no field.
    ''' </summary>
    Protected FieldID As Guid

    ''' <summary>
    ''' Bound to the grid and replaced on every LoadData, so a RowFilter set by a search is dropped
    ''' whenever the data reloads.
    ''' </summary>
    Private dvPlots As New System.Data.DataView
#End Region

    ''' <summary>
    ''' Modal entry with no field; a Supplier already assigned is kept, otherwise a new one is
    ''' created.
    ''' </summary>
    Overloads Function ShowDialog(ByVal User As DalviTra.User) As System.Windows.Forms.DialogResult
        CurrentUser = User
        If Supplier Is Nothing Then
            Supplier = New DalviTra.Supplier
        End If
        Return MyBase.ShowDialog
    End Function

    ''' <summary>
    ''' Modal entry for a given supplier and field; a Nothing supplier is replaced by a new instance
    ''' so the field list can still be queried.
    ''' </summary>
    Overloads Function ShowDialog(
        ByVal User As DalviTra.User,
        ByVal _Supplier As DalviTra.Supplier,
        ByVal Field_ As System.Guid) As System.Windows.Forms.DialogResult
        CurrentUser = User
        Supplier = _Supplier
        FieldID = Field_
        If Supplier Is Nothing Then
            Supplier = New DalviTra.Supplier
        End If
        Return MyBase.ShowDialog
    End Function

    ''' <summary>
    ''' Modeless entry; like the first overload it sets no field.
    ''' </summary>
    Overloads Sub Show(ByVal User As DalviTra.User)
        CurrentUser = User
        If Supplier Is Nothing Then
            Supplier = New DalviTra.Supplier
        End If
        MyBase.Show()
    End Sub

    ''' <summary>
    ''' The form disposes itself on close, so a closed instance must not be shown again.
    ''' </summary>
    Private Sub frmPlots_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Relies on CurrentUser having been set by an entry overload; without a user, or without the
    ''' Admin or Farming role, the form closes before any data is bound.
    ''' </summary>
    Private Sub frmPlots_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Try
            Cursor = Cursors.WaitCursor
            If CurrentUser Is Nothing Then
                MessageBox.Show(My.Resources.strings.Security_Startup_Body, My.Resources.strings.Security_Startup_Caption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Me.Close()
                Exit Sub
            Else
                ' Or evaluates both role checks, and either role is enough to continue.
                If Not (CurrentUser.IsInRole("Admin") Or CurrentUser.IsInRole("Farming")) Then
                    MessageBox.Show(My.Resources.strings.Security_Check_Body, My.Resources.strings.Security_Check_Caption, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Me.Close()
                    Exit Sub
                End If
            End If
            With cboField
                ' Fields are listed for the current supplier; a supplier created on entry supplies
                ' its default ID here.
                .DataSource = Field.List(True, Supplier.ID)
                .ValueMember = "ID"
                .DisplayColumns = "Field;Name"
                If FieldID <> Guid.Empty Then
                    .SelectedValue = FieldID
                End If
            End With
            ' Attached only after binding and preselection, so setting DataSource and
            ' SelectedValue does not trigger reloads while the form is still being set up.
            AddHandler cboField.SelectedValueChanged, AddressOf cboField_SelectedValueChanged

            ' Performs the first load through the check box handler, which wraps LoadData with
            ' error display and logging.
            chkEnabled_CheckedChanged(Me, e)
            AddHandler dgPlots.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp
        Catch ex As Exception
            ErrorMessageBox.Show(ex, "frmPlots | frmPlots_Load", "")
            Log.Exception(CurrentUser, ex)
        Finally
            Cursor = Cursors.Arrow
        End Try
    End Sub

    ''' <summary>
    ''' Does nothing until a user, a supplier and a selected field all exist. The selected value is
    ''' turned into a Guid through its string form, and the check box state is passed to Plot.List.
    ''' Errors are rethrown rather than shown, so each caller decides how to report them.
    ''' </summary>
    Protected Sub LoadData()
        Try
            If CurrentUser IsNot Nothing AndAlso Supplier IsNot Nothing AndAlso cboField.SelectedValue IsNot Nothing Then
                Dim SelectedField As New Guid(cboField.SelectedValue.ToString)

                dvPlots = New System.Data.DataView(Plot.List(SelectedField, chkEnabled.Checked))
                dgPlots.DataSource = dvPlots

                AddFormatColumns()
            End If
        Catch ex As Exception
            ' The rethrown message adds the declaring type and method name on a new line and keeps
            ' the original exception as the inner one.
            Throw New Exception(String.Format("{0}{1}{2}", ex.Message, Environment.NewLine, System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.ToString & "." & System.Reflection.MethodBase.GetCurrentMethod.Name), ex)
        End Try
    End Sub

    ''' <summary>
    ''' The unbound Spacer column is added once and fills the spare width. On later calls it is
    ''' moved to the last display position, because rebinding can add data columns after it.
    ''' Guid-typed columns are hidden, but their cells stay readable, which edit and delete rely on.
    ''' </summary>
    Sub AddFormatColumns()
        Try
            If dgPlots.Columns("Spacer") Is Nothing Then
                dgPlots.Columns.Add("Spacer", String.Empty)
                dgPlots.Columns("Spacer").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                dgPlots.Columns("Spacer").HeaderText = String.Empty
            Else
                dgPlots.Columns("Spacer").DisplayIndex = dgPlots.Columns.Count - 1
            End If

            If Not dgPlots.Columns Is Nothing Then
                For Each dgC As DataGridViewColumn In dgPlots.Columns
                    If dgC.ValueType Is GetType(Guid) Then dgC.Visible = False
                Next dgC
            End If
        Catch ex As Exception
            Throw New Exception(String.Format("{0}{1}{2}", ex.Message, Environment.NewLine, System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.ToString & "." & System.Reflection.MethodBase.GetCurrentMethod.Name), ex)
        End Try
    End Sub

#Region "Buttons"
    ''' <summary>
    ''' Besides reacting to the check box, this is called directly by Load, New and Edit to reload
    ''' the grid.
    ''' </summary>
    Private Sub chkEnabled_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkEnabled.CheckedChanged
        Try
            LoadData()
        Catch ex As Exception
            ErrorMessageBox.Show(ex, "frmPlots | chkEnabled_CheckedChanged", "")
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearch.Click
        Dim sbSearch As New StringBuilder
        Try
            Cursor = Cursors.WaitCursor

            ' DataSource stays Nothing until the first successful LoadData, so searching before
            ' then does nothing.
            If dgPlots.DataSource IsNot Nothing Then
                Dim dv As DataView = DirectCast(dgPlots.DataSource, DataView)
                ' The filter expression built from the search text is applied to the bound view
                ' and lasts until the next reload replaces that view.
                dv.RowFilter = WELTERA_Functions.Search(dv, txtSearch.Text)
            End If

            txtSearch.Focus()
        Catch ex As Exception
            ErrorMessageBox.Show(ex, "frmPlots | cmdSearch_Click", "")
            Log.Exception(CurrentUser, ex)
        Finally
            Cursor = Cursors.Arrow
        End Try
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Try
            ' An empty grid makes the button do nothing; otherwise the current row is used, or the
            ' first row when no row is current.
            If dgPlots.Rows.Count > 0 Then
                Dim ID As Guid
                If Not IsNothing(dgPlots.CurrentRow) Then
                    ID = New Guid(dgPlots.CurrentRow.Cells("ID").Value.ToString)
                Else
                    ID = New Guid(dgPlots.Rows(0).Cells("ID").Value.ToString)
                End If

                If MessageBox.Show(My.Resources.strings.Delete_Plot_Body, My.Resources.strings.Delete_Plot_Caption, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    Cursor = Cursors.WaitCursor
                    ' The plot is loaded by ID and deleted, and after deletion the grid is
                    ' reloaded so the removed row disappears.
                    Dim MyPaddock As New Plot(ID)
                    MyPaddock.Delete()
                    LoadData()
                End If
            End If
        Catch ex As Exception
            ErrorMessageBox.Show(ex, "frmPlots | cmdDelete_Click", "")
            Log.Exception(CurrentUser, ex)
        Finally
            Cursor = Cursors.Arrow
        End Try
    End Sub

    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        Try
            Dim Result As DialogResult

            ' With no supplier or an empty supplier ID, the details form opens without one;
            ' otherwise the supplier is passed on. frmPlotDetails is used through its Visual Basic
            ' default instance.
            If Supplier Is Nothing OrElse Supplier.ID = Guid.Empty Then
                Result = frmPlotDetails.ShowDialog(CurrentUser)
            Else
                Result = frmPlotDetails.ShowDialog(CurrentUser, Supplier)
            End If
            ' The grid is reloaded only when the details form returns OK.
            If Result = Windows.Forms.DialogResult.OK Then chkEnabled_CheckedChanged(Me, e)
        Catch ex As Exception
            ErrorMessageBox.Show(ex, "frmPlots | cmdNew_Click", "")
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdEdit_Click(sender As System.Object, e As System.EventArgs) Handles cmdEdit.Click
        Try
            ' Uses the same row choice as delete, falling back to the first row, and reloads only
            ' when the details form returns OK.
            If dgPlots.Rows.Count > 0 Then
                Dim ID As Guid
                If Not IsNothing(dgPlots.CurrentRow) Then
                    ID = New Guid(dgPlots.CurrentRow.Cells("ID").Value.ToString)
                Else
                    ID = New Guid(dgPlots.Rows(0).Cells("ID").Value.ToString)
                End If

                If (frmPlotDetails.ShowDialog(CurrentUser, ID) = Windows.Forms.DialogResult.OK) Then chkEnabled_CheckedChanged(Me, e)
            End If
        Catch ex As Exception
            ErrorMessageBox.Show(ex, "frmPlots | cmdEdit_Click", "")
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub dgPlots_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgPlots.CellDoubleClick
        Try
            ' Edits the current row rather than e.RowIndex, so a double-click that does not move
            ' the current row edits whatever row was already current.
            cmdEdit_Click(Me, e)
        Catch ex As Exception
            ErrorMessageBox.Show(ex, "frmPlots | dgPlots_CellDoubleClick", "")
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Wired in Load rather than with Handles, so it only fires once the combo box has been bound.
    ''' </summary>
    Private Sub cboField_SelectedValueChanged(sender As Object, e As EventArgs)
        Try
            LoadData()
        Catch ex As Exception
            ErrorMessageBox.Show(ex, "frmPlots | cboField_SelectedValueChanged", "")
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub


#Region "Printing"
    Private Sub cmdPrint_Click(sender As System.Object, e As System.EventArgs) Handles cmdPrint.Click
        Try
            Cursor = Cursors.WaitCursor

            Dim ReportName As String = "PlotList.rpt"                                                          ' Name of the report
            ' The template is expected in a Reports folder beside the executable; if it is
            ' missing, a message names the full path instead.
            Dim ReportPath As String = My.Application.Info.DirectoryPath & "\Reports\" & ReportName      ' Path to the report

            ' Does the report exist?
            If IO.File.Exists(ReportPath) Then
                Dim Report As New ReportDocument
                Report.Load(ReportPath)                                                                                                 ' Load the report
                ' The document returned after linking connections replaces the loaded one.
                Report = Reports.Connections.CrystalConnectionString(Report)                                                            ' Link database connections
                Settings_Reports.AddToReport(Report, "ALL", "Footer Information", "FooterInformation")          ' Add footer information to the Report
                Settings_Reports.AddToReport(Report, "ALL", "Company Logo", "imgLogo")                              ' Add company logo to report
                ' The report receives the same enabled flag that filters the grid.
                Report.SetParameterValue("@Enabled", chkEnabled.Checked)
                ' Print straight to the default printer
                If chkAutoPrint.Checked Then
                    ' Prints one collated copy; a start and end page of 0 prints every page.
                    Report.PrintToPrinter(1, True, 0, 0)
                Else
                    ' Show the save file dialog box
                    Dim SaveFile As New SaveFileDialog
                    With SaveFile
                        ' The time uses hyphens instead of colons because colons are not allowed
                        ' in Windows file names.
                        .FileName = String.Format("{0} {1}.pdf", "Plot List", Format(Now, "yyyy-MM-dd HH-mm-ss"))
                        .Filter = "*.pdf|*.pdf"

                        ' Save the file
                        If (.ShowDialog = DialogResult.OK) Then Report.ExportToDisk(ExportFormatType.PortableDocFormat, .FileName)
                    End With
                End If
            Else
                MessageBox.Show(
                    String.Format("The report template cannot be found: {0}{1}", vbCr, ReportPath),
                    "404 File not found",
                    MessageBoxButtons.OK,
                    MessageBoxIcon.Error
                )
            End If
        Catch rptEX As DataSourceException
            MessageBox.Show(
                String.Format("{0}{1}({2})",
                              rptEX.Message,
                              vbCrLf,
                              "Reporting.frmPlots.cmdPrint_Click")
            )
            Log.Exception(CurrentUser, rptEX)
        Catch ex As Exception
            MessageBox.Show(
                String.Format("{0}{1}({2})",
                              ex.Message,
                              vbCrLf,
                              "Reporting.frmPlots.cmdPrint_Click")
            )
            Log.Exception(CurrentUser, ex)
        Finally
            Cursor = Cursors.Arrow
        End Try
    End Sub
#End Region

End Class
