''' <summary>
''' A despatch's delivery note and delivery manifest (Reports' Despatch_Delivery_Note and
''' Despatch_Delivery_Manifest), printed or saved as PDFs; the despatch's Reprint and the
''' pre-despatch's delivery note print them.
''' </summary>
Friend Module Despatch_Documents

    ''' <summary>
    ''' Prints the delivery note, or asks where to save it as a PDF.
    ''' </summary>
    Friend Sub PrintDeliveryNote(Owner As IWin32Window, Despatch As DalviTra.Despatch, ToPrinter As Boolean)
        Output(Owner, New Reports.Despatch_Delivery_Note(), Despatch, ToPrinter, My.Resources.Strings.Despatch_Note_PDFName, "Delivery Note")
    End Sub

    ''' <summary>
    ''' Prints the delivery manifest, or asks where to save it as a PDF.
    ''' </summary>
    Friend Sub PrintDeliveryManifest(Owner As IWin32Window, Despatch As DalviTra.Despatch, ToPrinter As Boolean)
        Output(Owner, New Reports.Despatch_Delivery_Manifest(), Despatch, ToPrinter, My.Resources.Strings.Despatch_Delivery_Manifest_PDFName, "Delivery Manifest")
    End Sub

    Private Sub Output(Owner As IWin32Window, Document As CrystalDecisions.CrystalReports.Engine.ReportDocument, Despatch As DalviTra.Despatch,
                       ToPrinter As Boolean, PDFName As String, ReportSettings As String)
        Dim Report As CrystalDecisions.CrystalReports.Engine.ReportDocument = Reports.Connections.CrystalConnectionString(Document)

        Report.SetParameterValue("@DespatchHeaderID", Despatch.ID)
        Report.SetParameterValue("@EncryptionKey", DalviTra.Encryption.Key_Customers)
        Report.SetParameterValue("@DepotID", Despatch.Depot)
        Report.SetParameterValue("@CompanyName", DalviTra.Settings.Setting("LicensedTo", False))
        Report.SetParameterValue("@CompanyAddress", DalviTra.Settings.Setting("Company Address", False))
        DalviTra.Settings_Reports.AddToReport(Report, "ALL", "Company Logo", "imgLogo")
        DalviTra.Settings_Reports.AddToReport(Report, ReportSettings, "Top Image 1", "imgTopImage1")
        DalviTra.Settings_Reports.AddToReport(Report, ReportSettings, "Top Image 2", "imgTopImage2")
        DalviTra.Settings_Reports.AddToReport(Report, ReportSettings, "Top Image 3", "imgTopImage3")

        If ToPrinter Then
            Report.PrintToPrinter(1, True, 0, 0)
            Return
        End If

        Using SaveFile As New SaveFileDialog()
            SaveFile.Filter = "PDF (*.pdf)|*.pdf"
            SaveFile.FileName = String.Format("{0} {1}.pdf", PDFName, Despatch.Number)
            If SaveFile.ShowDialog(Owner) = DialogResult.OK Then
                Report.ExportToDisk(CrystalDecisions.Shared.ExportFormatType.PortableDocFormat, SaveFile.FileName)
            End If
        End Using
    End Sub
End Module
