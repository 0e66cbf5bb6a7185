''' <summary>
''' The traceability print jobs: the traceability report of a pallet (frmTraceability.cmdPrint_Click,
''' and each source pallet in frmTraceability_Report_Options) and the templates the accompanying
''' reports load. A template is read from the Reports folder beside the program, pointed at the
''' application database, and then printed or saved as a PDF file the user names.
''' </summary>
Friend Module TraceabilityReports

    ''' <summary>
    ''' Loads a report template from the Reports folder. When the template is missing the usual
    ''' message names its path and Nothing is returned.
    ''' </summary>
    Friend Function LoadReport(ReportName As String) As CrystalDecisions.CrystalReports.Engine.ReportDocument
        Dim ReportPath As String = My.Application.Info.DirectoryPath & "\Reports\" & ReportName

        If Not IO.File.Exists(ReportPath) Then
            MessageBox.Show(String.Format("The report template cannot be found:  {0}{1}", vbCr, ReportPath), "404 File not found", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End If

        Dim Report As New CrystalDecisions.CrystalReports.Engine.ReportDocument
        Report.Load(ReportPath)
        Return Reports.Connections.CrystalConnectionString(Report)
    End Function

    ''' <summary>
    ''' Prints one collated copy of every page, or offers FileName (.pdf) in a save dialog and saves
    ''' the report there. Returns False when the user cancels the save.
    ''' </summary>
    Friend Function Output(Report As CrystalDecisions.CrystalReports.Engine.ReportDocument, ToPrinter As Boolean, FileName As String) As Boolean
        If ToPrinter Then
            Report.PrintToPrinter(1, True, 0, 0)
            Return True
        End If

        Using SaveFile As New SaveFileDialog
            SaveFile.FileName = FileName & ".pdf"
            SaveFile.Filter = "*.pdf|*.pdf"
            If SaveFile.ShowDialog = DialogResult.OK Then
                Report.ExportToDisk(CrystalDecisions.Shared.ExportFormatType.PortableDocFormat, SaveFile.FileName)
                Return True
            End If
        End Using
        Return False
    End Function

    ''' <summary>
    ''' The traceability report (Traceability.rpt) of one pallet: its number, the numbers of the
    ''' production order that made it and the despatch it went on (0 for none), the traceability
    ''' footer whose dates cover the day the pallet was made, the company logo and footer.
    ''' </summary>
    Friend Function TraceabilityReport(Pallet As DalviTra.Pallet) As CrystalDecisions.CrystalReports.Engine.ReportDocument
        Dim Report As CrystalDecisions.CrystalReports.Engine.ReportDocument = LoadReport("Traceability.rpt")
        If Report Is Nothing Then Return Nothing

        Dim ProductionOrder As Integer = 0
        If Pallet.Production <> Guid.Empty Then ProductionOrder = New DalviTra.Production_Order(Pallet.Production).Number

        Dim Despatch As Integer = 0
        Dim Despatched As New DalviTra.Despatch_Pallet(Pallet)
        If Despatched.LineID <> Guid.Empty Then Despatch = New DalviTra.Despatch(New DalviTra.Despatch_Detail(Despatched.LineID).HeaderID).Number

        Dim Footer As String = String.Empty
        Dim Footers As DataTable = DalviTra.Traceability_Footer.List(Pallet.CreatedDate.Date, Pallet.CreatedDate.Date)
        If Footers.Rows.Count > 0 Then Footer = Footers.Rows(0)("Footer_Text").ToString

        Report.SetParameterValue("Pallet", Pallet.Number)
        Report.SetParameterValue("ProductionOrder", ProductionOrder)
        Report.SetParameterValue("Despatch", Despatch)
        Report.SetParameterValue("TraceabilityFooter", Footer)
        DalviTra.Settings_Reports.AddToReport(Report, "ALL", "Company Logo", "strLogo")
        DalviTra.Settings_Reports.AddToReport(Report, "ALL", "Footer Information", "FooterInformation")
        Return Report
    End Function

End Module
