' Lists one supplier's fields in a grid and lets a user in the Admin or Farming role filter, add,
' edit, delete, open plots for and print them. Callers open the form through the Show or
' ShowDialog overloads, which store the user and supplier before Load runs. Load checks the roles
' and then triggers the first LoadData through chkEnabled_CheckedChanged. LoadData rebuilds
' dvFields on each refresh, binds it to dgFields and formats the columns through AddFormatColumns.
' Edit, delete and plots all read the selected field's Guid from the hidden ID column, and any
' change the user accepts ends in another reload.
Option Explicit On
Option Strict On

Imports System.Text
Imports Microsoft.VisualBasic.PowerPacks
Imports DalviTra
Imports PritaRia
Imports DalviTra.WELTERA_Functions
Imports System.Data
Imports System.Windows.Forms
Imports CrystalDecisions.Shared

Public Class frmFields
#Region " "


    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
#End Region

#Region "Properties"
    Public Property CurrentUser() As DalviTra.User
    Public Property Field() As DalviTra.Field
    Public Property Supplier() As DalviTra.Supplier

    ''' <summary>
    ''' Stores the user and supplier before calling the base ShowDialog, so both are set when Load
    ''' fires. A missing supplier becomes a new Supplier object, so LoadData still runs, using that
    ''' object's ID rather than skipping.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal User As DalviTra.User, Optional ByVal _Supplier As DalviTra.Supplier = Nothing) As System.Windows.Forms.DialogResult
        CurrentUser = User
        If (_Supplier Is Nothing) Then
            _Supplier = New DalviTra.Supplier()
        End If
        Supplier = _Supplier
        Return MyBase.ShowDialog()
    End Function

    ''' <summary>
    ''' Non-modal counterpart of the ShowDialog overload, with the same defaulting of the supplier.
    ''' </summary>
    Public Overloads Sub Show(ByVal User As DalviTra.User, Optional ByVal _Supplier As DalviTra.Supplier = Nothing)
        CurrentUser = User
        If (_Supplier Is Nothing) Then
            _Supplier = New DalviTra.Supplier()
        End If
        Supplier = _Supplier
        MyBase.Show()

    End Sub

#End Region

#Region "Form Event Handlers"
    ''' <summary>
    ''' The view currently bound to the grid. LoadData replaces it on every refresh, so a RowFilter
    ''' set by a search is lost when the list reloads.
    ''' </summary>
    Dim dvFields As New DataView

    Private Sub frmFields_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        ' Disposing on close means an instance cannot be shown again once it has closed, even
        ' after a modal ShowDialog returns.
        Me.Dispose()

    End Sub

    Private Sub frmFields_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Me.Cursor = Cursors.WaitCursor

            'Security
            If CurrentUser Is Nothing Then
                MessageBox.Show(My.Resources.Strings.Security_Startup_Body, My.Resources.Strings.Security_Startup_Caption, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                ' Closing inside Load ends the form before it is shown, and Exit Sub keeps the
                ' rest of Load from running against a user who failed the check.
                Me.Close()
                Exit Sub
            ElseIf Not (CurrentUser.IsInRole("Admin") Or CurrentUser.IsInRole("Farming")) Then
                ' Or evaluates both role checks, and membership in either Admin or Farming is
                ' enough to continue.
                MessageBox.Show(My.Resources.Strings.Security_Check_Body, My.Resources.Strings.Security_Check_Caption, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Me.Close()
                Exit Sub
            End If

            ' Reuses the checkbox handler for the first load, so load errors are shown and logged
            ' there rather than in this catch.
            chkEnabled_CheckedChanged(Me, e)

            ' The shared KeyUp handler is attached once here for each form instance.
            AddHandler dgFields.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp

        Catch ex As Exception
            Interfaces.ErrorMessageBox.Show(ex, "frmFields | frmFields_Load", "")
            DalviTra.Log.Exception(CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub
#End Region

#Region "Data and Methods"

    ''' <summary>
    ''' Leaves the grid untouched when Supplier is Nothing, which only happens if the form is opened
    ''' through the base Show or ShowDialog instead of the overloads. Failures are rethrown with the
    ''' method name appended to the message, for the calling handler to show.
    ''' </summary>
    Protected Sub LoadData()
        Try
            If Me.Supplier IsNot Nothing Then
                    ' Field.List receives the checkbox state and the supplier ID, so toggling
                    ' chkEnabled changes which fields are listed.
                    dvFields = New DataView(DalviTra.Field.List(chkEnabled.Checked, Supplier.ID))
                ' Added before binding (Mono's grid takes no column added later) so the grid gets a
                ' column for AddFormatColumns to stretch; a second column named Spacer on the same
                ' table would throw.
                dvFields.Table.Columns.Add("Spacer")
                    dgFields.DataSource = dvFields
                dgFields.Select()

                AddFormatColumns()
            End If

        Catch ex As Exception
            Throw New Exception(String.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "frmFields.LoadData"))
        End Try

    End Sub


    ''' <summary>
    ''' Runs only after binding, because it addresses columns by the data table's names. When there
    ''' are no rows, nothing is hidden, so an empty list shows the ID and audit columns. The Spacer
    ''' column fills the remaining width, so the data columns keep their own sizes.
    ''' </summary>
    Sub AddFormatColumns()
        Try
            If dgFields.Rows.Count > 0 Then
                dgFields.Columns("ID").Visible = False
                dgFields.Columns("Spacer").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                dgFields.Columns("Spacer").HeaderText = String.Empty

                dgFields.Columns("LastModifiedOn").Visible = False
                dgFields.Columns("LastModifiedBy").Visible = False
                dgFields.Columns("CreatedOn").Visible = False

            End If

        Catch ex As Exception
            Throw New Exception(String.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "Field_Maintenance.frmFields.AddFormatColumns"), ex)

        End Try
    End Sub

#End Region

#Region "Form Methods"

    ''' <summary>
    ''' Every reload goes through here, so errors from LoadData and AddFormatColumns end as a
    ''' message box plus a log entry rather than an unhandled exception.
    ''' </summary>
    Private Sub chkEnabled_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEnabled.CheckedChanged
        Try

            LoadData()

        Catch ex As Exception
            Interfaces.ErrorMessageBox.Show(ex, "frmFields | chkEnabled_CheckedChanged", "")
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try

    End Sub
    ''' <summary>
    ''' Filters the bound view in place instead of querying again. The filter expression comes from
    ''' Search over the view and the text box, and it lasts until the next LoadData swaps in a new
    ''' view.
    ''' </summary>
    Private Sub cmdSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearch.Click
        Dim sqlfilter As New StringBuilder
        Dim dvoutput As DataView

        Try
            Me.Cursor = Cursors.WaitCursor

            'Are we filtering or searching
            If dgFields.DataSource IsNot Nothing Then
                dvoutput = CType(dgFields.DataSource, DataView)
                dvoutput.RowFilter = DalviTra.WELTERA_Functions.Search(dvoutput, txtSearch.Text)
            End If

            txtSearch.Focus()


        Catch ex As Exception
            Interfaces.ErrorMessageBox.Show(ex, "frmFields | cmdSearch_Click", "")
            DalviTra.Log.Exception(CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Try
            If dgFields.Rows.Count > 0 Then
                Dim Row As DataGridViewRow
                Dim ID As Guid
                Dim SelectedField As DalviTra.Field

                'Get the grid row
                If Not IsNothing(dgFields.CurrentRow) Then
                    Row = dgFields.CurrentRow
                Else
                    Row = dgFields.Rows(0)
                End If

                ' The ID column is hidden but still bound, so its cell value parses back into the
                ' field's Guid.
                ID = New Guid(Row.Cells("ID").Value.ToString)
                SelectedField = New DalviTra.Field(ID)

                'Make sure there are no plots assigned to this field
                Dim dt As DataTable = DalviTra.Plot.List(ID, False)
                If dt.Rows.Count > 0 Then
                    MessageBox.Show(My.Resources.Strings.Field_With_Plots_Delete_Body, My.Resources.Strings.Field_With_Plots_Delete_Caption, MessageBoxButtons.OK, MessageBoxIcon.Stop)

                ElseIf MessageBox.Show(My.Resources.Strings.Delete_Field_Body, My.Resources.Strings.Delete_Field_Caption, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    Me.Cursor = Cursors.WaitCursor
                    SelectedField.Delete()
                    ' Reloads so the deleted field disappears from the grid. The cursor reset in
                    ' Finally covers both the deleted and the refused paths.
                    LoadData()

                End If
            End If
        Catch ex As Exception
            Interfaces.ErrorMessageBox.Show(ex, "frmFields | cmdDelete_Click", "")
            DalviTra.Log.Exception(CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try

    End Sub

    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        Try
            ' Passes Nothing for the ID, together with the current supplier. The list reloads only
            ' when the details dialog returns OK, so cancelling leaves the grid and any search
            ' filter as they were.
            If frmFieldDetails.ShowDialog(CurrentUser, Nothing, Supplier) = Windows.Forms.DialogResult.OK Then
                chkEnabled_CheckedChanged(Me, e)
            End If

        Catch ex As Exception
            Interfaces.ErrorMessageBox.Show(ex, "frmFields | cmdNew_Click", "")
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try

    End Sub

    Private Sub cmdEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEdit.Click
        Try
            If dgFields.Rows.Count > 0 Then
                Dim ID As Guid
                Dim Row As DataGridViewRow

                'Get the grid row
                If Not IsNothing(dgFields.CurrentRow) Then
                    Row = dgFields.CurrentRow
                Else
                    Row = dgFields.Rows(0)
                End If

                ID = New Guid(Row.Cells("ID").Value.ToString)

                ' Same pattern as adding a field, but with the selected field's ID, so only an OK
                ' result triggers a reload.
                If frmFieldDetails.ShowDialog(CurrentUser, ID, Supplier) = Windows.Forms.DialogResult.OK Then
                    chkEnabled_CheckedChanged(Me, e)
                End If

            End If
        Catch ex As Exception
            Interfaces.ErrorMessageBox.Show(ex, "frmFields | cmdEdit_Click", "")
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub dgFields_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgFields.CellDoubleClick
        Try
            ' Goes through the edit button logic, which picks the row from CurrentRow rather than
            ' from e.RowIndex.
            cmdEdit_Click(Me, e)
        Catch ex As Exception
            Interfaces.ErrorMessageBox.Show(ex, "frmFields | dgFields_CellDoubleClick", "")
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdPlots_Click(sender As Object, e As EventArgs) Handles cmdPlots.Click
        Try
            If dgFields.Rows.Count > 0 Then
                Dim ID As Guid
                Dim Row As DataGridViewRow

                'Get the grid row
                If Not IsNothing(dgFields.CurrentRow) Then
                    Row = dgFields.CurrentRow
                Else
                    Row = dgFields.Rows(0)
                End If

                ID = New Guid(Row.Cells("ID").Value.ToString)

                ' Opens plot maintenance modally for the selected field and supplier. The field
                ' list is not reloaded afterwards.
                Dim frm = New Plot_Maintenance.frmPlots()
                Call frm.ShowDialog(CurrentUser, Supplier, ID)
            End If

        Catch ex As Exception
            Interfaces.ErrorMessageBox.Show(ex, "frmFields | cmdPlots_Click", "")
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try

    End Sub

    Private Sub cmdPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrint.Click

        Try
            Me.Cursor = Cursors.WaitCursor

            'USE CRYSTAL
            Dim reportname As String = "FieldList.rpt"
            ' The template is expected in a Reports folder beside the executable. If it is
            ' missing, a message shows the full path and nothing else happens.
            Dim reportpath As String = My.Application.Info.DirectoryPath & "\Reports\" & reportname

            If System.IO.File.Exists(reportpath) Then 'Only proceed if the specified file path exists

                Dim report = New CrystalDecisions.CrystalReports.Engine.ReportDocument()
                Try
                report.Load(reportpath)
                ' The connection helper returns the report object that the remaining steps use, so
                ' report is reassigned.
                report = Reports.Connections.CrystalConnectionString(report)

                DalviTra.Settings_Reports.AddToReport(report, "ALL", "Footer Information", "FooterInformation")
                DalviTra.Settings_Reports.AddToReport(report, "ALL", "Company Logo", "imgLogo")

                'Add the parameters
                report.SetParameterValue("@Enabled", Me.chkEnabled.Checked)


                ' Only the @Enabled parameter is taken from the form. PrintToPrinter(1, True, 0,
                ' 0) prints one collated copy, with start and end page 0 meaning all pages.
                ' Otherwise the user picks a PDF path.
                If chkAutoPrint.Checked Then
                    report.PrintToPrinter(1, True, 0, 0)
                Else

                    Dim SFD = New SaveFileDialog()
                    ' Uses hyphens in the time because colons are not allowed in Windows file
                    ' names, giving a default name of the form Field List yyyy-MM-dd HH-mm-ss.pdf.
                    SFD.FileName = String.Format("{0} {1}.pdf", "Field List", Format(Now, "yyyy-MM-dd HH-mm-ss"))
                    SFD.Filter = "*.pdf|*.pdf"

                    If SFD.ShowDialog() = DialogResult.OK Then
                        report.ExportToDisk(ExportFormatType.PortableDocFormat, SFD.FileName)
                    End If
                End If
                Finally
                    ' This inner Finally releases the report whether printing, exporting or
                    ' cancelling the save dialog ends the block. Any error still reaches the outer
                    ' catches.
                    report.Close()
                    report.Dispose()
                End Try
            Else
                MessageBox.Show(String.Format("The report template cannot be found: {0}{1}", vbCr, reportpath), "404 File not found", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            End If

        Catch ex As CrystalDecisions.CrystalReports.Engine.DataSourceException

            ' Data source errors get the same message and log entry as any other exception.
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbCrLf, "Reporting.frmFields.cmdPrint_Click"))
            DalviTra.Log.Exception(CurrentUser, ex)
        Catch ex As Exception

            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbCrLf, "Reporting.frmFields.cmdPrint_Click"))
            DalviTra.Log.Exception(CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub

    Private Sub chkAutoPrint_CheckedChanged(sender As Object, e As EventArgs) Handles chkAutoPrint.CheckedChanged

    End Sub
#End Region

End Class
