' Exposes the Packaging_Waste_Production_Order report to a report cache through ICachedReport.
' IsCacheable, ShareDBLogonInfo and CacheTimeOut each return a fixed value (true, false, and
' CachedReportConstants.DEFAULT_TIMEOUT), and their setters ignore whatever is assigned. Each
' CreateReport call returns a separate Packaging_Waste_Production_Order. GetCustomizedCacheKey
' returns no key.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System
Imports System.ComponentModel
Imports System.Drawing

<ToolboxBitmapAttribute(GetType(ExportOptions), "report.bmp")>  _
Public Class CachedPackaging_Waste_Production_Order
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
    ''' The new report takes this component's Site, so it is placed in the same container as its
    ''' wrapper; no parameters or logon details are set before it is returned.
    ''' </summary>
    Public Overridable Function CreateReport() As ReportDocument Implements ICachedReport.CreateReport
        Dim rpt As Packaging_Waste_Production_Order
        rpt = New Packaging_Waste_Production_Order()
        rpt.Site = Me.Site
        Return rpt
    End Function
    
    ''' <summary>
    ''' The request argument is unused, and the result is Nothing for every request.
    ''' </summary>
    Public Overridable Function GetCustomizedCacheKey(request As RequestContext) As String Implements ICachedReport.GetCustomizedCacheKey
        Dim key As String
        key = Nothing
        
        Return key
    End Function
End Class
