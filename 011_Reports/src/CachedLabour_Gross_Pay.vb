''' <summary>
''' Connects Labour_Gross_Pay to the Crystal Reports caching layer. The layer reads the three
''' properties to decide whether, with what logon sharing and for how long to cache the report,
''' calls CreateReport to build an instance and GetCustomizedCacheKey to obtain a key. Getters
''' return constants and setters discard input, so these settings change only through an override in
''' a derived class.
''' </summary>
<Global.System.Drawing.ToolboxBitmapAttribute(GetType(CrystalDecisions.Shared.ExportOptions), "report.bmp")> _
Public Class CachedLabour_Gross_Pay
    Inherits System.ComponentModel.Component
    Implements CrystalDecisions.ReportSource.ICachedReport

    Public Sub New()
        MyBase.New()
    End Sub

    Public Overridable Property IsCacheable() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.IsCacheable
        Get
            ' Always True; assigning False has no effect because the setter body is empty.
            Return True
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property
    Public Overridable Property ShareDBLogonInfo() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.ShareDBLogonInfo
        Get
            Return False
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property
    Public Overridable Property CacheTimeOut() As System.TimeSpan Implements CrystalDecisions.ReportSource.ICachedReport.CacheTimeOut
        Get
            Return CrystalDecisions.ReportSource.CachedReportConstants.DEFAULT_TIMEOUT
        End Get
        Set(ByVal value As System.TimeSpan)
        End Set
    End Property
    Public Overridable Function CreateReport() As CrystalDecisions.CrystalReports.Engine.ReportDocument Implements CrystalDecisions.ReportSource.ICachedReport.CreateReport
        Dim rpt As Reports.Labour_Gross_Pay = New Reports.Labour_Gross_Pay
        rpt.Site = Me.Site
        Return rpt
    End Function
    Public Overridable Function GetCustomizedCacheKey(ByVal request As CrystalDecisions.Shared.RequestContext) As String Implements CrystalDecisions.ReportSource.ICachedReport.GetCustomizedCacheKey
        ' Returning Nothing leaves key selection to the default, whatever the request holds.
        Dim key As String = Nothing
        'The default cache key is produced internally by ReportSource.GetCacheKey()
        'If you wish, you can add your own code to produce a custom key.
        Return key
    End Function
End Class
