' Lets the Crystal Reports cache create and hold TrayPallet_Stock_Summary reports through this
' component. Every setting is hard-coded: caching on, logon information not shared, and the
' library's default timeout. Writes to the properties have no effect. CreateReport is the only
' place a report object is built.
Imports System.Drawing

<ToolboxBitmapAttribute(GetType(CrystalDecisions.Shared.ExportOptions), "report.bmp")> _
Public Class CachedTrayPallet_Stock_Summary
    Inherits System.ComponentModel.Component
    Implements CrystalDecisions.ReportSource.ICachedReport

    Public Overridable Property IsCacheable() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.IsCacheable
        Get
            Return True
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property

    ''' <summary>
    ''' Always False, and the setter ignores input, so logon details stay per report.
    ''' </summary>
    Public Overridable Property ShareDBLogonInfo() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.ShareDBLogonInfo
        Get
            Return False
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property

    ''' <summary>
    ''' Cached copies expire after the library's DEFAULT_TIMEOUT, whatever value is assigned.
    ''' </summary>
    Public Overridable Property CacheTimeOut() As TimeSpan Implements CrystalDecisions.ReportSource.ICachedReport.CacheTimeOut
        Get
            Return CrystalDecisions.ReportSource.CachedReportConstants.DEFAULT_TIMEOUT
        End Get
        Set(ByVal value As TimeSpan)
        End Set
    End Property

    Public Overridable Function CreateReport() As CrystalDecisions.CrystalReports.Engine.ReportDocument Implements CrystalDecisions.ReportSource.ICachedReport.CreateReport
        Dim rpt As TrayPallet_Stock_Summary = New TrayPallet_Stock_Summary
        ' The report inherits this component's Site, so it sits in the same container.
        rpt.Site = Me.Site
        Return rpt
    End Function

    Public Overridable Function GetCustomizedCacheKey(ByVal request As CrystalDecisions.Shared.RequestContext) As String _
        Implements CrystalDecisions.ReportSource.ICachedReport.GetCustomizedCacheKey
        ' With no custom key, the cache uses its default key built from the request.
        Return Nothing
    End Function

End Class
