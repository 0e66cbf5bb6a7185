' Binds the embedded Crystal Reports definition for the detailed consignment costings report to a
' typed class, and pairs it with a factory that can be cached. Costings_Consignment_Detailed names
' its embedded .rpt resource, and its accessors reach into the loaded ReportDefinition and
' DataDefinition by fixed position, so they only work once the base ReportClass has loaded that
' definition. CachedCostings_Consignment_Detailed implements ICachedReport: a report source asks
' it whether and how long to cache, then calls CreateReport to get a fresh report instance. Every
' property setter in this file discards its value, so all settings here are fixed.
Imports System.ComponentModel
Imports System.Drawing

''' <summary>
''' Typed wrapper over ReportClass that adds no state of its own, so every value it returns comes
''' from the embedded .rpt named below or from fixed literals.
''' </summary>
Public Class Costings_Consignment_Detailed
  Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

  ''' <summary>
  ''' Only chains to the base constructor; loading the report definition is left to ReportClass,
  ''' which is driven by the resource names below.
  ''' </summary>
  Public Sub New()
    MyBase.New()
  End Sub

  ''' <summary>
  ''' Short name of the report resource. The getter always returns the same literal and the setter
  ''' ignores any assignment, so renaming the .rpt file requires changing this string and
  ''' FullResourceName together.
  ''' </summary>
  Public Overrides Property ResourceName() As String
    Get
      Return "Costings_Consignment_Detailed.rpt"
    End Get
    Set(ByVal value As String)
      'do nothing
    End Set
  End Property

  ''' <summary>
  ''' Fixed to True and not settable; the base ReportClass reads this flag, and this class gives
  ''' callers no way to switch it.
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
  ''' Namespace-qualified manifest resource name used to find the embedded .rpt in the assembly. The
  ''' prefix before the file name must match the namespace the file is embedded under, or the
  ''' resource is not found when the report loads.
  ''' </summary>
  Public Overrides Property FullResourceName() As String
    Get
      Return "Reports.Costings_Consignment_Detailed.rpt"
    End Get
    Set(ByVal value As String)
      'do nothing
    End Set
  End Property

  ''' <summary>
  ''' Sections are fetched by position, not by name, so each accessor is tied to the section order
  ''' in the .rpt. Inserting or deleting a section in the layout shifts every later index, and these
  ''' properties then return the wrong section or go out of range. Browsable(False) and Hidden keep
  ''' them out of the property grid and out of designer serialization, since they are live views
  ''' into the loaded definition.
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
  ''' <summary>
  ''' Indices 2 to 4 are the group headers, from outermost (GroupHeaderSection1) to innermost, with
  ''' the details section Section3 at index 5.
  ''' </summary>
  <Browsable(False)> <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Public ReadOnly Property [GroupHeaderSection1]() As CrystalDecisions.CrystalReports.Engine.Section
    Get
      Return Me.ReportDefinition.Sections(2)
    End Get
  End Property
  <Browsable(False)> <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Public ReadOnly Property [GroupHeaderSection2]() As CrystalDecisions.CrystalReports.Engine.Section
    Get
      Return Me.ReportDefinition.Sections(3)
    End Get
  End Property
  <Browsable(False)> <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Public ReadOnly Property [GroupHeaderSection3]() As CrystalDecisions.CrystalReports.Engine.Section
    Get
      Return Me.ReportDefinition.Sections(4)
    End Get
  End Property
  <Browsable(False)> <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Public ReadOnly Property [Section3]() As CrystalDecisions.CrystalReports.Engine.Section
    Get
      Return Me.ReportDefinition.Sections(5)
    End Get
  End Property
  ''' <summary>
  ''' Group footers run innermost first: GroupFooterSection3 at index 6 closes the group opened at
  ''' index 4, then footer 2 sits at 7 and footer 1 at 8, mirroring the headers around the details
  ''' section.
  ''' </summary>
  <Browsable(False)> <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Public ReadOnly Property [GroupFooterSection3]() As CrystalDecisions.CrystalReports.Engine.Section
    Get
      Return Me.ReportDefinition.Sections(6)
    End Get
  End Property
  <Browsable(False)> <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Public ReadOnly Property [GroupFooterSection2]() As CrystalDecisions.CrystalReports.Engine.Section
    Get
      Return Me.ReportDefinition.Sections(7)
    End Get
  End Property
  <Browsable(False)> <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Public ReadOnly Property [GroupFooterSection1]() As CrystalDecisions.CrystalReports.Engine.Section
    Get
      Return Me.ReportDefinition.Sections(8)
    End Get
  End Property
  ''' <summary>
  ''' The last two sections, at indices 9 and 10, follow all the group footers; with 11 sections in
  ''' total, index 10 is the highest valid one.
  ''' </summary>
  <Browsable(False)> <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Public ReadOnly Property [Section4]() As CrystalDecisions.CrystalReports.Engine.Section
    Get
      Return Me.ReportDefinition.Sections(9)
    End Get
  End Property
  <Browsable(False)> <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Public ReadOnly Property [Section5]() As CrystalDecisions.CrystalReports.Engine.Section
    Get
      Return Me.ReportDefinition.Sections(10)
    End Get
  End Property
  ''' <summary>
  ''' Parameter accessors read DataDefinition.ParameterFields by index, 0 through 15, so each
  ''' property name is only correct while the report's parameter list keeps this exact order.
  ''' Adding, removing or reordering a parameter in the .rpt silently rebinds these names, and
  ''' callers that set values through these properties depend on that order.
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
  ''' The same parameter order, from 0 to 15, is repeated in Costings_Consignment_Summary, so a
  ''' change to one report's parameter list usually has to be mirrored in the other.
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
''' ToolboxBitmap takes the report.bmp icon from the resources of the assembly that defines
''' ExportOptions, so the component gets a toolbox image without shipping its own.
''' </summary>
<ToolboxBitmap(GetType(CrystalDecisions.Shared.ExportOptions), "report.bmp")> _
Public Class CachedCostings_Consignment_Detailed
  Inherits Component
  Implements CrystalDecisions.ReportSource.ICachedReport

  Public Sub New()
    MyBase.New()
  End Sub

  ''' <summary>
  ''' Always reports the report as cacheable and ignores assignments, so a caching report source may
  ''' keep and reuse instances built by CreateReport.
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
  ''' False means database logon information is not shared between cached instances; setting this
  ''' property has no effect.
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
  ''' Uses the library's default cache timeout constant. The setter does nothing, so the timeout can
  ''' only be changed by overriding this property in a subclass.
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
  ''' Builds a new report instance on every call; any caching of the result is left to whatever
  ''' calls this ICachedReport method.
  ''' </summary>
  Public Overridable Function CreateReport() As CrystalDecisions.CrystalReports.Engine.ReportDocument Implements CrystalDecisions.ReportSource.ICachedReport.CreateReport
    Dim rpt As New Costings_Consignment_Detailed
    ' Copies this component's Site so the report joins the same container as the component that
    ' created it.
    rpt.Site = Me.Site
    Return rpt
  End Function

  ''' <summary>
  ''' Returns Nothing for every request, so this class supplies no key derived from the request,
  ''' whatever the RequestContext holds.
  ''' </summary>
  Public Overridable Function GetCustomizedCacheKey(ByVal request As CrystalDecisions.Shared.RequestContext) As String Implements CrystalDecisions.ReportSource.ICachedReport.GetCustomizedCacheKey
    Return Nothing
  End Function
End Class
