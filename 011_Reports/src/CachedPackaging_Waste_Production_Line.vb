' Wraps the Packaging_Waste_Production_Line report in a component that a report cache can query
' through ICachedReport. The getters fix the cache settings: caching on, database logon info not
' shared, and the timeout taken from CachedReportConstants.DEFAULT_TIMEOUT. Assignments to these
' properties are discarded. CreateReport builds a new report instance on every call, and
' GetCustomizedCacheKey supplies no key of its own.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System
Imports System.ComponentModel
Imports System.Drawing

<ToolboxBitmapAttribute(GetType(ExportOptions), "report.bmp")>  _
Public Class CachedPackaging_Waste_Production_Line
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
    ''' Passes this component's Site to the new report so both share the same container context;
    ''' nothing else on the report is configured here.
    ''' </summary>
    Public Overridable Function CreateReport() As ReportDocument Implements ICachedReport.CreateReport
        Dim rpt As Packaging_Waste_Production_Line
        rpt = New Packaging_Waste_Production_Line()
        rpt.Site = Me.Site
        Return rpt
    End Function
    
    ''' <summary>
    ''' The request is never read, so every call returns Nothing whatever the RequestContext holds.
    ''' </summary>
    Public Overridable Function GetCustomizedCacheKey(request As RequestContext) As String Implements ICachedReport.GetCustomizedCacheKey
        Dim key As String
        key = Nothing
        
        Return key
    End Function
End Class
