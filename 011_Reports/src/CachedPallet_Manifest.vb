' Lets a report cache work with the Pallet_Manifest report through ICachedReport. The cache
' properties return constants: true for IsCacheable, false for ShareDBLogonInfo, and
' CachedReportConstants.DEFAULT_TIMEOUT for CacheTimeOut. Their setters drop the value they are
' given. CreateReport builds a fresh Pallet_Manifest, and GetCustomizedCacheKey gives no key.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System
Imports System.ComponentModel
Imports System.Drawing

<ToolboxBitmapAttribute(GetType(ExportOptions), "report.bmp")>  _
Public Class CachedPallet_Manifest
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
    ''' Copies this component's Site onto the new report before returning it, so the report lives in
    ''' the wrapper's container; a new object is made on every call.
    ''' </summary>
    Public Overridable Function CreateReport() As ReportDocument Implements ICachedReport.CreateReport
        Dim rpt As Pallet_Manifest
        rpt = New Pallet_Manifest()
        rpt.Site = Me.Site
        Return rpt
    End Function
    
    ''' <summary>
    ''' The RequestContext is ignored and Nothing is returned in every case.
    ''' </summary>
    Public Overridable Function GetCustomizedCacheKey(request As RequestContext) As String Implements ICachedReport.GetCustomizedCacheKey
        Dim key As String
        key = Nothing
        
        Return key
    End Function
End Class
