''' <summary>
''' Shows a consignment's grading detail as two grids, raw material and graded-out product, each
''' with a quantity total, and lets the user filter both grids and print or export a report. Callers
''' must open it through the Show or ShowDialog overload that takes a user, consignment and grading
''' date, because the load and print handlers read those fields. On load, both DataViews are filled
''' using the consignment's ID and bound to the grids, and then the totals are computed. A search
''' applies one text filter to both views and recomputes the totals from each view's RowFilter, so
''' the labels follow the filtered rows.
''' </summary>
Public Class frmGrading_Detail
#Region "Declarations"
    Protected CurrentUser As DalviTra.User
    Protected Consignment As DalviTra.Consignment
    Protected GradingDate As Date
    ''' <summary>
    ''' The grids are bound to these same DataView objects, so the RowFilter the search handler sets
    ''' through each grid's DataSource is also what CalcTotals reads.
    ''' </summary>
    Protected dvRaw As DataView
    Protected dvGradedOut As DataView
#End Region
#Region "Methods"
    ''' <summary>
    ''' The context is stored before the base call, because showing the form raises Load, which
    ''' needs Consignment.ID; GradingDate is used only when printing.
    ''' </summary>
    Public Overloads Function ShowDialog(User_ As DalviTra.User, Consignment_ As DalviTra.Consignment, GradingDate_ As Date) As DialogResult
        CurrentUser = User_
        Consignment = Consignment_
        GradingDate = GradingDate_

        Return MyBase.ShowDialog()
    End Function

    ''' <summary>
    ''' This is the modeless counterpart of the overload above, with the same rule that the fields
    ''' are set before MyBase.Show raises Load.
    ''' </summary>
    Public Overloads Sub Show(User_ As DalviTra.User, Consignment_ As DalviTra.Consignment, GradingDate_ As Date)
        CurrentUser = User_
        Consignment = Consignment_
        GradingDate = GradingDate_

        MyBase.Show()
    End Sub
#End Region
#Region "Form Events"
    Private Sub frmGrading_Detail_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'PURPOSE: To load the form
        Try
            ' If a load step throws, CalcTotals is skipped, so clearing the labels first leaves
            ' them blank rather than stale.
            Me.lblTotalGradedOut.Text = String.Empty
            Me.lblTotalRawMaterial.Text = String.Empty

            LoadRawMaterial()
            LoadGradedOut()

            ' This must follow both loads, since it reads both views; no filter is set yet, so
            ' every row is summed.
            CalcTotals()

            AddHandler Me.dgGradedOut.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp
            AddHandler Me.dgRawMaterial.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp
        Catch ex As Exception
            ' Errors from the helpers arrive already tagged with the helper's name, so the message
            ' shows that name before this handler's own.
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbNewLine, "Reporting.frmGrading_Detail.frmGrading_Detail_Load"))
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub
#End Region
#Region "Subroutines"
    Private Sub LoadRawMaterial()
        Try
            dvRaw = New DataView(DalviTra.Production_Graded.Report_Grading_RAW_Detail(Consignment.ID))

            Me.dgRawMaterial.DataSource = dvRaw
        Catch ex As Exception
            Throw New Exception(String.Format("{0}{1}{2}", ex.Message, vbCr, "Reporting.frmGrading_Detail.LoadData"))
        End Try
    End Sub

    Private Sub LoadGradedOut()
        Try
            dvGradedOut = New DataView(DalviTra.Production_Graded.Report_Grading_PRODUCED_Detail(Consignment.ID))

            Me.dgGradedOut.DataSource = dvGradedOut
        Catch ex As Exception
            Throw New Exception(String.Format("{0}{1}{2}", ex.Message, vbCr, "Reporting.frmGrading_Detail.LoadGradedOut"))
        End Try
    End Sub
#End Region
#Region "Control Events"
    Private Sub cmdSearch_Click(sender As Object, e As EventArgs) Handles cmdSearch.Click
        'PURPOSE: Places the filtering on the tables.
        Try
            Cursor = Cursors.WaitCursor

            If dgRawMaterial.DataSource IsNot Nothing Then
                Dim dvView = CType(dgRawMaterial.DataSource, DataView)
                ' Each grid is filtered in turn; if the first Search call throws, the second grid
                ' keeps its old filter and the totals are not recomputed.
                dvView.RowFilter = DalviTra.WELTERA_Functions.Search(dvView, txtSearch.Text)
            End If

            If dgGradedOut.DataSource IsNot Nothing Then
                Dim dvView = CType(dgGradedOut.DataSource, DataView)
                dvView.RowFilter = DalviTra.WELTERA_Functions.Search(dvView, txtSearch.Text)
            End If

            txtSearch.Focus()
            CalcTotals()
        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbNewLine, "Reporting.frmGrading_Detail.cmdSearch_Click"))
            DalviTra.Log.Exception(CurrentUser, ex)
        Finally
            ' Restoring the cursor in Finally clears the wait cursor even when filtering throws.
            Cursor = Cursors.Arrow
        End Try
    End Sub

    Private Sub cmdPrint_Click(sender As Object, e As EventArgs) Handles cmdPrint.Click
        'PURPOSE: Prints (or saves as PDF) the grading detail of this consignment on the grading date.
        Dim RPTDoc As CrystalDecisions.CrystalReports.Engine.ReportDocument = Nothing
        Try
            Cursor = Cursors.WaitCursor
            ' The template is expected in a Reports folder beside the executable; if it is
            ' missing, only a message is shown and no report document is created.
            Dim strFilename As String = My.Application.Info.DirectoryPath & "\Reports\Grading_Detail.rpt"
            If System.IO.File.Exists(strFilename) Then
                RPTDoc = New CrystalDecisions.CrystalReports.Engine.ReportDocument
                RPTDoc.Load(strFilename)
                RPTDoc = Reports.Connections.CrystalConnectionString(RPTDoc)
                ' The ID is sent as text in curly braces, so an ID whose ToString gives X arrives
                ' as {X}.
                RPTDoc.SetParameterValue("@Consignment", String.Format("{0}{1}{2}", "{", Consignment.ID.ToString, "}"))
                ' Only the date part is sent, so a time of 14:30 is dropped and the value becomes
                ' midnight of the same day.
                RPTDoc.SetParameterValue("@GradingDate", GradingDate.Date)
                RPTDoc.SetParameterValue("ConsignmentNumber", Consignment.ConsNo.ToString)
                DalviTra.Settings_Reports.AddToReport(RPTDoc, "ALL", "Footer Information", "FooterInformation")
                DalviTra.Settings_Reports.AddToReport(RPTDoc, "ALL", "Header Information", "HeaderInformation")
                DalviTra.Settings_Reports.AddToReport(RPTDoc, "ALL", "Company Logo", "imgLogo")
                If chkAutoPrint.Checked Then
                    ' This prints one collated copy; start and end pages of 0 make Crystal print
                    ' all pages.
                    RPTDoc.PrintToPrinter(1, True, 0, 0)
                Else
                    Using sfd As New SaveFileDialog
                    sfd.Filter = "*.pdf|*.pdf"
                    sfd.FileName = String.Format("{0} {1}.pdf", "Grading Report", Strings.Format(Now, "yyyy-MM-dd HH-mm-ss"))
                    If sfd.ShowDialog = DialogResult.OK Then
                        RPTDoc.ExportToDisk(CrystalDecisions.Shared.ExportFormatType.PortableDocFormat, sfd.FileName)
                    End If
                    End Using
                End If
            Else
                MessageBox.Show(String.Format("The report template cannot be found: {0}{1}", Environment.NewLine, strFilename), "404 File not found", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbNewLine, "Reporting.frmGrading_Detail.cmdPrint_Click"))
            DalviTra.Log.Exception(CurrentUser, ex)
        Finally
            Cursor = Cursors.Arrow
            ' RPTDoc is still Nothing when the template is missing, hence this guard; otherwise
            ' the document is closed and disposed whether or not export or printing threw.
            If RPTDoc IsNot Nothing Then
                RPTDoc.Close()
                RPTDoc.Dispose()
            End If
        End Try
    End Sub
#End Region
#Region "Tasks"
    Private Sub CalcTotals()
        Try
            ' Compute sums the column over the whole table, using the view's RowFilter as its
            ' filter. When no rows match, SUM returns DBNull, whose ToString is an empty string,
            ' so the label goes blank.
            lblTotalRawMaterial.Text = dvRaw.Table.Compute("SUM([Qty Raw])", dvRaw.RowFilter).ToString
            lblTotalGradedOut.Text = dvGradedOut.Table.Compute("SUM([Qty Produced])", dvGradedOut.RowFilter).ToString
        Catch ex As Exception
            Throw New Exception(String.Format("{0}{1}{2}", ex.Message, vbCr, "Reporting.frmGrading_Detail.CalcTotals"))
        End Try
    End Sub
#End Region

End Class
