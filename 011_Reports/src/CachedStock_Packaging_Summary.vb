Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System.ComponentModel
Imports System.Drawing

''' <summary>
''' Hosting wrapper that lets a report viewer cache Stock_Packaging_Summary. Every setter ignores
''' its value. Caching is always on, database logon info is never shared, and the timeout is always
''' the library default.
''' </summary>
<ToolboxBitmapAttribute(GetType(ExportOptions), "report.bmp")> _
Public Class CachedStock_Packaging_Summary
    Inherits Component
    Implements ICachedReport

    Public  Sub New()
        MyBase.New
    End Sub

    <Browsable(False)> _
    Public Overridable Property IsCacheable() As Boolean Implements ICachedReport.IsCacheable
        Get
            Return True
        End Get

        Set(ByVal value As Boolean)

        End Set
    End Property

    <Browsable(False)> _
    Public Overridable Property ShareDBLogonInfo() As Boolean Implements ICachedReport.ShareDBLogonInfo
        Get
            Return False
        End Get

        Set(ByVal value As Boolean)

        End Set
    End Property

    <Browsable(False)> _
    Public Overridable Property CacheTimeOut() As TimeSpan Implements ICachedReport.CacheTimeOut
        Get
            Return CachedReportConstants.DEFAULT_TIMEOUT
        End Get
        Set(ByVal value As TimeSpan)

        End Set
    End Property

    ''' <summary>
    ''' Each call builds a new report and hands on this component's Site, which is Nothing unless
    ''' the component is sited.
    ''' </summary>
    Public Overridable Function CreateReport() As CrystalDecisions.CrystalReports.Engine.ReportDocument Implements ICachedReport.CreateReport
        Dim rpt As Stock_Packaging_Summary = New Stock_Packaging_Summary

        rpt.Site = Me.Site

        Return rpt
    End Function

    Public Overridable Function GetCustomizedCacheKey(ByVal request As RequestContext) As String Implements ICachedReport.GetCustomizedCacheKey
        'The default cache Key is Nothing which causes the ReportSource(Object in VB6) to use its default mechanism
        'Make sure to return Nothing for RequestContexts that should be Live as opposed to Cached.
        Return Nothing
    End Function
End Class
