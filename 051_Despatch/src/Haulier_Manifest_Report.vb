''' <summary>
''' The haulier manifest report (Reports\Haulier_Manifest.rpt beside the program), printed or saved
''' as a PDF; shared by the manifest list's REPORT button and the driver sign-off's Print.
''' </summary>
Friend Module Haulier_Manifest_Report

    ''' <summary>
    ''' Prints the manifest, or asks where to save it as a PDF. Returns False when the template is
    ''' missing or the save is cancelled.
    ''' </summary>
    Friend Function Print(Owner As IWin32Window, Manifest As DalviTra.Haulier_Manifest, ToPrinter As Boolean) As Boolean
        Dim Report_Path As String = IO.Path.Combine(My.Application.Info.DirectoryPath, "Reports", My.Resources.Strings.Haulier_Manifest_Filename)
        If Not IO.File.Exists(Report_Path) Then
            MessageBox.Show(Owner, String.Format("{0}{1}{2}", My.Resources.Strings.ManifestReportFileNotFound, vbCrLf, Report_Path), My.Resources.Strings.FileNotFound_Header, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If

        Dim Report_Document As New CrystalDecisions.CrystalReports.Engine.ReportDocument
        Try
        Report_Document.Load(Report_Path)
        Dim Report As CrystalDecisions.CrystalReports.Engine.ReportDocument = Reports.Connections.CrystalConnectionString(Report_Document)

        Report.SetParameterValue("@ManifestNumber", Manifest.ManifestNumber)
        Report.SetParameterValue("@CompanyName", DalviTra.Settings.Setting("LicensedTo", False))
        Report.SetParameterValue("@CompanyAddress", DalviTra.Settings.Setting("Company Address", False))
        DalviTra.Settings_Reports.AddToReport(Report, "ALL", "Company Logo", "imgLogo")
        DalviTra.Settings_Reports.AddToReport(Report, "Delivery Manifest", "Top Image 1", "imgTopImage1")
        DalviTra.Settings_Reports.AddToReport(Report, "Delivery Manifest", "Top Image 2", "imgTopImage2")
        DalviTra.Settings_Reports.AddToReport(Report, "Delivery Manifest", "Top Image 3", "imgTopImage3")

        If ToPrinter Then
            Report.PrintToPrinter(1, True, 0, 0)
            Return True
        End If

        Using SaveFile As New SaveFileDialog()
            SaveFile.Filter = "PDF (*.pdf)|*.pdf"
            SaveFile.FileName = String.Format("Haulier_Manifest_{0}.pdf", Manifest.ManifestNumber)
            If SaveFile.ShowDialog(Owner) <> DialogResult.OK Then Return False
            Report.ExportToDisk(CrystalDecisions.Shared.ExportFormatType.PortableDocFormat, SaveFile.FileName)
        End Using
        Return True
        Finally
            Report_Document.Close()
            Report_Document.Dispose()
        End Try
    End Function
End Module
