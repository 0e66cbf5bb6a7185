' Makes the PeopleOnLine report available to a report cache through ICachedReport. Caching is
' reported as enabled, logon info as not shared, and the timeout as
' CachedReportConstants.DEFAULT_TIMEOUT. None of these can be changed, because their setters do
' nothing. CreateReport returns a new PeopleOnLine each time, and GetCustomizedCacheKey returns no
' key.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System
Imports System.ComponentModel
Imports System.Drawing

<ToolboxBitmapAttribute(GetType(ExportOptions), "report.bmp")>  _
Public Class CachedPeopleOnLine
    Inherits Component
    Implements ICachedReport
    
    Public Sub New()
        MyBase.New
    End Sub
    
    <Browsable(false)>  _
    Public Overridable Property IsCacheable() As Boolean Implements ICachedReport.IsCacheable
        Get
            Return true
        End Get
        Set
            'Do nothing
        End Set
    End Property
    
    <Browsable(false)>  _
    Public Overridable Property ShareDBLogonInfo() As Boolean Implements ICachedReport.ShareDBLogonInfo
        Get
            Return false
        End Get
        Set
            'Do nothing
        End Set
    End Property
    
    <Browsable(false)>  _
    Public Overridable Property CacheTimeOut() As TimeSpan Implements ICachedReport.CacheTimeOut
        Get
            Return CachedReportConstants.DEFAULT_TIMEOUT
        End Get
        Set
            'Do nothing
        End Set
    End Property
    
    ''' <summary>
    ''' Gives the fresh report this component's Site, so it joins the same container; each call
    ''' yields a distinct instance.
    ''' </summary>
    Public Overridable Function CreateReport() As ReportDocument Implements ICachedReport.CreateReport
        Dim rpt As PeopleOnLine
        rpt = New PeopleOnLine()
        rpt.Site = Me.Site
        Return rpt
    End Function
    
    ''' <summary>
    ''' Nothing is returned regardless of the request, since the argument is never examined.
    ''' </summary>
    Public Overridable Function GetCustomizedCacheKey(request As RequestContext) As String Implements ICachedReport.GetCustomizedCacheKey
        Dim key As String
        key = Nothing
        
        Return key
    End Function
End Class
