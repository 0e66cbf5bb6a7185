' Lists despatches for one plot, or for all plots, between two dates. The user can filter the grid
' by search text and print or export a Crystal report for the same selection. On load, the plot
' combo gets an extra "ALL" row, the change handlers are attached, and a first load runs. After
' that, any change to either date picker or the plot combo reloads the grid through
' LoadData_Control_Trigger, which detaches the handlers while it rebinds. CurrentUser is set by
' the Show overloads and is passed to every exception log.
Imports DalviTra
Imports DalviTra.Enums
Imports Interfaces

Public Class frmDespatch_Field_Source

#Region "Initialisation"

#Region "Properties & Variables"
    ''' <summary>
    ''' Only the Show and ShowDialog overloads that take a User assign this, so opening the form
    ''' through the base Show leaves it unset.
    ''' </summary>
    Protected Property CurrentUser As User
    ''' <summary>
    ''' Holds the view bound to the grid; each load replaces it with a view over a new query result.
    ''' </summary>
    Protected dvDespatches As DataView

#End Region

#Region "Public Functions"
    Public Overloads Function ShowDialog(ByVal User As User) As DialogResult
        Me.CurrentUser = User

        Return MyBase.ShowDialog()
    End Function
    Public Overloads Sub Show(ByVal User As User)
        Me.CurrentUser = User

        MyBase.Show()
    End Sub
#End Region

    Private Sub frmDespatch_Field_Source_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' The combo must be filled first, because the first load converts
            ' cboPlot.SelectedValue to a Guid. Binding it before the handlers are attached also
            ' keeps SelectedIndexChanged from starting a reload during binding.
            FillPlotCombo()
            Me.AddAllHandlers()
            ' The trigger removes and then re-adds the handlers just attached, so each event still
            ' ends up with exactly one subscription.
            Me.LoadData_Control_Trigger(sender, e)
            AddHandler dgDespatches.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp
        Catch ex As Exception
            ErrorMessageBox.Show(ex, "Reporting.frmDespatch_Field_Source.frmDespatch_Field_Source_Load", My.Resources.Strings.ErrorTitle)
            Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub

    Private Sub frmDespatch_Field_Source_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Me.Close()
    End Sub

    ''' <summary>
    ''' Must stay paired with RemoveAllHandlers; calling this twice without a removal in between
    ''' would reload twice per change.
    ''' </summary>
    Protected Sub AddAllHandlers()
        Try
            AddHandler dtpDateFrom.ValueChanged, AddressOf LoadData_Control_Trigger
            AddHandler dtpDateTo.ValueChanged, AddressOf LoadData_Control_Trigger
            AddHandler cboPlot.SelectedIndexChanged, AddressOf LoadData_Control_Trigger
        Catch ex As Exception
            ErrorMessageBox.Show(ex, "Reporting.frmDespatch_Field_Source.AddAllHandlers", My.Resources.Strings.ErrorTitle)
            Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub
    Protected Sub RemoveAllHandlers()
        Try
            RemoveHandler dtpDateFrom.ValueChanged, AddressOf LoadData_Control_Trigger
            RemoveHandler dtpDateTo.ValueChanged, AddressOf LoadData_Control_Trigger
            RemoveHandler cboPlot.SelectedIndexChanged, AddressOf LoadData_Control_Trigger
        Catch ex As Exception
            ErrorMessageBox.Show(ex, "Reporting.frmDespatch_Field_Source.RemoveAllHandlers", My.Resources.Strings.ErrorTitle)
            Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub

#End Region

#Region "Plot Combo Boxes"

    Private Sub FillPlotCombo()
        Try
            Dim DataTable As DataTable

            DataTable = Plot.List()
            Dim NewRow As DataRow = DataTable.NewRow
            ' Guid.Empty marks the "ALL" choice. The print routine turns it into a null @Plot
            ' parameter, while the grid query receives it as an ordinary Guid.
            NewRow("ID") = Guid.Empty
            NewRow("Name") = "ALL"
            ' Inserting at index 0 makes "ALL" the first entry, and so the selection the form
            ' starts with.
            DataTable.Rows.InsertAt(NewRow, 0)
            cboPlot.ValueMember = "ID"
            cboPlot.DataSource = DataTable
            cboPlot.DisplayMember = "Name"

        Catch ex As Exception
            ErrorMessageBox.Show(ex, "Despatch.frmDespatch_POD.FillPlotCombo", My.Resources.Strings.ErrorTitle)
            Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub

#End Region

#Region "Load Data"

    Protected Sub LoadData_Control_Trigger(ByVal sender As Object, ByVal e As EventArgs)
        Try
            ' Handlers are detached for the duration of the reload and restored afterwards, so a
            ' control event raised while rebinding cannot start a nested reload.
            RemoveAllHandlers()
            LoadData()
            AddAllHandlers()
        Catch ex As Exception
            ErrorMessageBox.Show(ex, "Reporting.frmDespatch_Field_Source.LoadData_Control_Trigger", My.Resources.Strings.ErrorTitle)
            Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub
    Private Sub LoadData()
        Try
            ' Empties the previous result table before the view is replaced.
            If dvDespatches IsNot Nothing AndAlso dvDespatches.Table.Rows.Count > 0 Then
                dvDespatches.Table.Rows.Clear()
            End If

            Me.Cursor = Cursors.WaitCursor

            ' SelectedValue must convert to a Guid string; the "ALL" row supplies Guid.Empty.
            dvDespatches = New DataView(DalviTra.Reporting.Despatch_Field_Source(New Guid(cboPlot.SelectedValue.ToString()), dtpDateFrom.Value, dtpDateTo.Value))
            ' Adds an empty column that AddFormatColumns stretches to take up the grid's unused
            ' width.
            dvDespatches.Table.Columns.Add("Spacer")

            dgDespatches.DataSource = dvDespatches
            AddFormatColumns()

        Catch ex As Exception
            ErrorMessageBox.Show(ex, "Reporting.frmDespatch_Field_Source.LoadData", My.Resources.Strings.ErrorTitle)
            Log.Exception(Me.CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub

    Sub AddFormatColumns()

        Try
            ' Spacer formatting is applied only when the result has rows.
            If dgDespatches.Rows.Count > 0 Then
                dgDespatches.Columns("Spacer").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                dgDespatches.Columns("Spacer").HeaderText = String.Empty
            End If

            For Each iColumn As DataGridViewColumn In dgDespatches.Columns
                ' Hides every Guid-typed column, such as ID keys, from the user.
                If iColumn.ValueType Is GetType(Guid) Then
                    iColumn.Visible = False
                End If
            Next

            ' Shows Units with two decimals and group separators, so 1234.5 displays as 1,234.50
            ' under a culture that uses those separators.
            dgDespatches.Columns("Units").DefaultCellStyle.Format = "N2"

        Catch ex As Exception
            ErrorMessageBox.Show(ex, "Reporting.frmDespatch_Field_Source.AddFormatColumns", My.Resources.Strings.ErrorTitle)
            Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub


#End Region

#Region "Reporting"

    Private Sub cmdPrint_Click(sender As Object, e As EventArgs) Handles cmdPrint.Click
        Dim RPT As CrystalDecisions.CrystalReports.Engine.ReportDocument = Nothing
        Try
            Dim ReportName As String = "Despatch_Source_Field.rpt"

            Me.Cursor = Cursors.WaitCursor

            Dim File As String = String.Format("{0}\Reports\{1}", My.Application.Info.DirectoryPath, ReportName)

            If System.IO.File.Exists(File) Then
                RPT = New CrystalDecisions.CrystalReports.Engine.ReportDocument
                RPT.Load(File)
                ' The helper returns the document to use from here on, so RPT is reassigned and is
                ' the object closed in Finally.
                RPT = Reports.Connections.CrystalConnectionString(RPT)
                DalviTra.Settings_Reports.AddToReport(RPT, "ALL", "Company Logo", "imgLogo")
                DalviTra.Settings_Reports.AddToReport(RPT, "ALL", "Footer Information", "FooterInformation")

                RPT.SetParameterValue("@PlotName", cboPlot.Text)
                RPT.SetParameterValue("@DateFrom", dtpDateFrom.Value.Date)
                ' Extends DateTo to the last second of the chosen day, so despatches made at any
                ' time on that day fall inside the range.
                RPT.SetParameterValue("@DateTo", dtpDateTo.Value.Date.AddDays(1).AddSeconds(-1))

                ' A specific plot is passed as its Guid text wrapped in braces; "ALL" passes
                ' DBNull instead.
                If cboPlot.SelectedValue.ToString() <> Guid.Empty.ToString() Then
                    RPT.SetParameterValue("@Plot", String.Format("{0}{1}{2}", "{", cboPlot.SelectedValue.ToString(), "}"))
                Else : RPT.SetParameterValue("@Plot", DBNull.Value)
                End If

                If chkAutoPrint.Checked Then
                    ' Prints one collated copy, with zero start and end pages.
                    RPT.PrintToPrinter(1, True, 0, 0)
                Else
                    Using salfd As New SaveFileDialog()
                    ' The timestamp in the suggested file name keeps repeated exports from
                    ' overwriting each other by default.
                    salfd.FileName = String.Format("{0} {1}.pdf", "Despatch Source Plot Report", Format(Now, "yyyy-MM-dd HH-mm-ss"))
                    salfd.Filter = "*.pdf|*.pdf"

                    If salfd.ShowDialog() = DialogResult.OK Then
                        RPT.ExportToDisk(CrystalDecisions.Shared.ExportFormatType.PortableDocFormat, salfd.FileName)
                    End If
                    End Using
                End If
            End If

        Catch ex As Exception
            ErrorMessageBox.Show(ex, "Reporting.frmDespatch_Field_Source.cmdPrint_Click", My.Resources.Strings.ErrorTitle)
            Log.Exception(Me.CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow
            ' Closes and disposes the report whether printing or export succeeded or failed.
            If RPT IsNot Nothing Then
                RPT.Close()
                RPT.Dispose()
            End If
        End Try
    End Sub


    Private Sub cmdSearch_Click(sender As Object, e As EventArgs) Handles cmdSearch.Click
        Dim sb As New Text.StringBuilder()

        Try
            Me.Cursor = Cursors.WaitCursor

            ' The filter applies only to the current view. A reload through LoadData binds a new
            ' DataView, so the search filter is dropped and must be run again.
            If dgDespatches.DataSource IsNot Nothing Then
                Dim dv As DataView = CType(dgDespatches.DataSource, DataView)
                dv.RowFilter = WELTERA_Functions.Search(dv, txtSearch.Text)
            End If

            txtSearch.Focus()
        Catch ex As Exception
            ErrorMessageBox.Show(ex, "Reporting.frmDespatch_Field_Source.cmdSearch_Click", My.Resources.Strings.ErrorTitle)
            Log.Exception(Me.CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub

#End Region


End Class
