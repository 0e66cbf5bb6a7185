' Binds the embedded summary consignment costings report to a typed class and supplies an
' ICachedReport factory for it. Costings_Consignment_Summary resolves its .rpt through
' FullResourceName and exposes five sections and sixteen parameters by fixed position, so the
' accessors assume the loaded definition keeps that layout. CachedCostings_Consignment_Summary
' answers cache queries with constants and returns a new Costings_Consignment_Summary from
' CreateReport, handing over its own Site. No setter in this file stores anything.
Imports System.ComponentModel
Imports System.Drawing

''' <summary>
''' Holds no fields. Unlike the detailed report it has no group sections, only five plain sections,
''' while its parameter list matches the detailed report's index for index.
''' </summary>
Public Class Costings_Consignment_Summary
  Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

  Public Sub New()
    MyBase.New()
  End Sub

  ''' <summary>
  ''' The setter discards the value, so the report file name can only change by editing this
  ''' literal, which must stay in step with the end of FullResourceName.
  ''' </summary>
  Public Overrides Property ResourceName() As String
    Get
      Return "Costings_Consignment_Summary.rpt"
    End Get
    Set(ByVal value As String)
      'do nothing
    End Set
  End Property

  ''' <summary>
  ''' Constant True; the base class reads it and any assignment is dropped.
  ''' </summary>
  Public Overrides Property NewGenerator() As Boolean
    Get
      Return True
    End Get
    Set(ByVal value As Boolean)
      ' do nothing
    End Set
  End Property

  ''' <summary>
  ''' Manifest resource name that combines the embedding namespace with the file name. If either
  ''' part differs from how the .rpt is embedded, the definition cannot be found at load time.
  ''' </summary>
  Public Overrides Property FullResourceName() As String
    Get
      Return "Reports.Costings_Consignment_Summary.rpt"
    End Get
    Set(ByVal value As String)
      'do nothing
    End Set
  End Property

  ''' <summary>
  ''' Sections(0) to Sections(4) cover the whole layout, so index 4, used by Section5, is the last
  ''' valid one. Any section added to or removed from the .rpt changes which section each of these
  ''' properties returns.
  ''' </summary>
  <Browsable(False)> <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Public ReadOnly Property [Section1]() As CrystalDecisions.CrystalReports.Engine.Section
    Get
      Return Me.ReportDefinition.Sections(0)
    End Get
  End Property
  <Browsable(False)> <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Public ReadOnly Property [Section2]() As CrystalDecisions.CrystalReports.Engine.Section
    Get
      Return Me.ReportDefinition.Sections(1)
    End Get
  End Property
  <Browsable(False)> <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Public ReadOnly Property [Section3]() As CrystalDecisions.CrystalReports.Engine.Section
    Get
      Return Me.ReportDefinition.Sections(2)
    End Get
  End Property
  <Browsable(False)> <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Public ReadOnly Property [Section4]() As CrystalDecisions.CrystalReports.Engine.Section
    Get
      Return Me.ReportDefinition.Sections(3)
    End Get
  End Property
  <Browsable(False)> <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Public ReadOnly Property [Section5]() As CrystalDecisions.CrystalReports.Engine.Section
    Get
      Return Me.ReportDefinition.Sections(4)
    End Get
  End Property
  ''' <summary>
  ''' Parameters are bound by position in DataDefinition.ParameterFields, from 0 for
  ''' FooterInformation up to 15 for PlotName. Code that sets report parameters through these
  ''' properties assumes this order, so reordering parameters in the .rpt must be mirrored here.
  ''' </summary>
  <Browsable(False)> <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Public ReadOnly Property [Parameter_FooterInformation]() As CrystalDecisions.[Shared].IParameterField
    Get
      Return Me.DataDefinition.ParameterFields(0)
    End Get
  End Property
  <Browsable(False)> <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Public ReadOnly Property [Parameter_imgLogo]() As CrystalDecisions.[Shared].IParameterField
    Get
      Return Me.DataDefinition.ParameterFields(1)
    End Get
  End Property
  <Browsable(False)> <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Public ReadOnly Property [Parameter_ProductGroupName]() As CrystalDecisions.[Shared].IParameterField
    Get
      Return Me.DataDefinition.ParameterFields(2)
    End Get
  End Property
  <Browsable(False)> <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Public ReadOnly Property [Parameter_CustomerName]() As CrystalDecisions.[Shared].IParameterField
    Get
      Return Me.DataDefinition.ParameterFields(3)
    End Get
  End Property
  <Browsable(False)> <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Public ReadOnly Property [Parameter_VarietyName]() As CrystalDecisions.[Shared].IParameterField
    Get
      Return Me.DataDefinition.ParameterFields(4)
    End Get
  End Property
  <Browsable(False)> <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Public ReadOnly Property [Parameter_ProductionLineName]() As CrystalDecisions.[Shared].IParameterField
    Get
      Return Me.DataDefinition.ParameterFields(5)
    End Get
  End Property
  <Browsable(False)> <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Public ReadOnly Property [Parameter_ConsignmentName]() As CrystalDecisions.[Shared].IParameterField
    Get
      Return Me.DataDefinition.ParameterFields(6)
    End Get
  End Property
  ''' <summary>
  ''' Indices 7 and 8 hold the date range; this class makes no check that DateFrom comes before
  ''' DateTo.
  ''' </summary>
  <Browsable(False)> <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Public ReadOnly Property [Parameter_DateFrom]() As CrystalDecisions.[Shared].IParameterField
    Get
      Return Me.DataDefinition.ParameterFields(7)
    End Get
  End Property
  <Browsable(False)> <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Public ReadOnly Property [Parameter_DateTo]() As CrystalDecisions.[Shared].IParameterField
    Get
      Return Me.DataDefinition.ParameterFields(8)
    End Get
  End Property
  <Browsable(False)> <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Public ReadOnly Property [Parameter_ProductGroup]() As CrystalDecisions.[Shared].IParameterField
    Get
      Return Me.DataDefinition.ParameterFields(9)
    End Get
  End Property
  <Browsable(False)> <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Public ReadOnly Property [Parameter_ProductionLine]() As CrystalDecisions.[Shared].IParameterField
    Get
      Return Me.DataDefinition.ParameterFields(10)
    End Get
  End Property
  <Browsable(False)> <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Public ReadOnly Property [Parameter_Variety]() As CrystalDecisions.[Shared].IParameterField
    Get
      Return Me.DataDefinition.ParameterFields(11)
    End Get
  End Property
  <Browsable(False)> <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Public ReadOnly Property [Parameter_Customer]() As CrystalDecisions.[Shared].IParameterField
    Get
      Return Me.DataDefinition.ParameterFields(12)
    End Get
  End Property
  <Browsable(False)> <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Public ReadOnly Property [Parameter_Consignment]() As CrystalDecisions.[Shared].IParameterField
    Get
      Return Me.DataDefinition.ParameterFields(13)
    End Get
  End Property
  <Browsable(False)> <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Public ReadOnly Property [Parameter_Plot]() As CrystalDecisions.[Shared].IParameterField
    Get
      Return Me.DataDefinition.ParameterFields(14)
    End Get
  End Property
  <Browsable(False)> <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Public ReadOnly Property [Parameter_PlotName]() As CrystalDecisions.[Shared].IParameterField
    Get
      Return Me.DataDefinition.ParameterFields(15)
    End Get
  End Property
End Class

''' <summary>
''' Uses the same toolbox image as the detailed cached report, read from the assembly that defines
''' ExportOptions.
''' </summary>
<ToolboxBitmap(GetType(CrystalDecisions.Shared.ExportOptions), "report.bmp")> _
Public Class CachedCostings_Consignment_Summary
  Inherits Component
  Implements CrystalDecisions.ReportSource.ICachedReport

  Public Sub New()
    MyBase.New()
  End Sub

  ''' <summary>
  ''' Cacheability is fixed at True. Because the setter does nothing, changing it means overriding
  ''' this property in a subclass.
  ''' </summary>
  Public Overridable Property IsCacheable() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.IsCacheable
    Get
      Return True
    End Get
    Set(ByVal value As Boolean)
      ' do nothing
    End Set
  End Property

  ''' <summary>
  ''' Logon information is never shared across cached instances of this report.
  ''' </summary>
  Public Overridable Property ShareDBLogonInfo() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.ShareDBLogonInfo
    Get
      Return False
    End Get
    Set(ByVal value As Boolean)
      ' do nothing
    End Set
  End Property

  ''' <summary>
  ''' The timeout comes from the library's default constant rather than from a value stored here.
  ''' </summary>
  Public Overridable Property CacheTimeOut() As TimeSpan Implements CrystalDecisions.ReportSource.ICachedReport.CacheTimeOut
    Get
      Return CrystalDecisions.ReportSource.CachedReportConstants.DEFAULT_TIMEOUT
    End Get
    Set(ByVal value As TimeSpan)
      ' do nothing
    End Set
  End Property

  ''' <summary>
  ''' Each call yields a separate report object, so state set on one instance, such as parameter
  ''' values, does not carry over to the next.
  ''' </summary>
  Public Overridable Function CreateReport() As CrystalDecisions.CrystalReports.Engine.ReportDocument Implements CrystalDecisions.ReportSource.ICachedReport.CreateReport
    Dim rpt As New Costings_Consignment_Summary
    ' Passes this component's Site to the report so both share the same container context.
    rpt.Site = Me.Site
    Return rpt
  End Function

  ''' <summary>
  ''' Supplies no custom cache key: the result is Nothing regardless of the request.
  ''' </summary>
  Public Overridable Function GetCustomizedCacheKey(ByVal request As CrystalDecisions.Shared.RequestContext) As String Implements CrystalDecisions.ReportSource.ICachedReport.GetCustomizedCacheKey
    Return Nothing
  End Function
End Class
