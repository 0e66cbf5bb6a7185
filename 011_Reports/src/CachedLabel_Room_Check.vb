''' <summary>
''' Hands Label_Room_Check to the Crystal Reports caching layer, which reads the three properties to
''' decide whether to cache it, whether to share logons and for how long. It then calls CreateReport
''' for a new instance and GetCustomizedCacheKey for a key. Each property returns a fixed value and
''' its setter drops whatever is assigned, so only an override in a subclass can change them.
''' </summary>
<Global.System.Drawing.ToolboxBitmapAttribute(GetType(CrystalDecisions.Shared.ExportOptions), "report.bmp")> _
Public Class CachedLabel_Room_Check
    Inherits System.ComponentModel.Component
    Implements CrystalDecisions.ReportSource.ICachedReport

    Public Sub New()
        MyBase.New()
    End Sub

    Public Overridable Property IsCacheable() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.IsCacheable
        Get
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
        Dim rpt As Reports.Label_Room_Check = New Reports.Label_Room_Check
        ' Copying this component's Site gives the new report the same container and designer
        ' services as the component that created it.
        rpt.Site = Me.Site
        Return rpt
    End Function
    Public Overridable Function GetCustomizedCacheKey(ByVal request As CrystalDecisions.Shared.RequestContext) As String Implements CrystalDecisions.ReportSource.ICachedReport.GetCustomizedCacheKey
        ' Returning Nothing supplies no custom key, so the request argument has no effect on how
        ' the report is cached.
        Dim key As String = Nothing
        'The default cache key is produced internally by ReportSource.GetCacheKey()
        'If you wish, you can add your own code to produce a custom key.
        Return key
    End Function
End Class
