Namespace Global.Eldadex_Import_Export_Service

    ''' <summary>
    ''' The automatic import/export's job, run once by TestElapsedEvent: for each marketing
    ''' organisation, the sales order files in its orders folder are imported and the despatches not
    ''' yet sent to it are written to its despatch folder. The organisation's order and despatch
    ''' directories are read as folders on this machine. The work is done as the user who opened the
    ''' manual import/export screen.
    ''' </summary>
    Public Class ImportExport
        Inherits System.ComponentModel.Component

        ''' <summary>The despatches written out by the last run.</summary>
        Public Property ExportedDespatches As Integer

        ''' <summary>The sales orders added or updated by the last run.</summary>
        Public Property ImportedOrders As Integer

        Public Sub TestElapsedEvent()
            Dim CurrentUser As DalviTra.User = Import_Export_Data.frmMain.CurrentUser
            Dim Transfer As New DalviTra.XML_Automation.XML_Transfer()
            ExportedDespatches = 0
            ImportedOrders = 0

            For Each Row As DataRow In DalviTra.Marketing_Org.List().Rows
                Dim MarketingOrg As New DalviTra.Marketing_Org(CType(Row("ID"), Guid))

                ' An imported file is removed once its orders are saved; its text is kept in the log.
                If MarketingOrg.FTPDirectoryDownloadOrdersInbound <> String.Empty AndAlso IO.Directory.Exists(MarketingOrg.FTPDirectoryDownloadOrdersInbound) Then
                    For Each OrderFile As String In IO.Directory.GetFiles(MarketingOrg.FTPDirectoryDownloadOrdersInbound, "*.xml")
                        ImportedOrders += Transfer.ImportSalesOrderXML(CurrentUser, OrderFile, MarketingOrg).Count
                        IO.File.Delete(OrderFile)
                    Next
                End If

                If MarketingOrg.DespatchXML AndAlso MarketingOrg.FTPDirectoryUploadDespatchOutbound <> String.Empty Then
                    For Each Unsent As DataRow In DalviTra.Despatch.UnExported(MarketingOrg.ID).Rows
                        Dim Load As New DalviTra.Despatch(CType(Unsent("ID"), Guid))
                        Transfer.GenerateXML(Load, MarketingOrg.FTPDirectoryUploadDespatchOutbound)
                        Load.ExportToMarketingOrg()
                        ExportedDespatches += 1
                    Next
                End If
            Next
        End Sub
    End Class

End Namespace
