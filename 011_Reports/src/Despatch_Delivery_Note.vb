''' <summary>
''' Wraps the embedded Crystal Reports definition Despatch_Delivery_Note.rpt as a typed ReportClass
''' and pairs it with CachedDespatch_Delivery_Note, which the Crystal caching interfaces can use to
''' build it. The report class pins its resource names through overrides that ignore assignment. It
''' exposes five sections and fifteen parameter fields, each fetched by fixed index from the loaded
''' definition. Compared with the manifest reports, it orders DespatchHeaderID and EncryptionKey
''' first and adds four footer parameters at the end. The cached class returns fixed cache settings
''' and builds a new sited report per CreateReport call.
''' </summary>
Public Class Despatch_Delivery_Note
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    ''' <summary>
    ''' Short resource name for the note definition. Because the setter is empty, this value cannot
    ''' be replaced at run time.
    ''' </summary>
    Public Overrides Property ResourceName() As String
        Get
            Return "Despatch_Delivery_Note.rpt"
        End Get
        Set
            ' Do nothing
        End Set
    End Property

    ''' <summary>
    ''' Reports True to the base class regardless of any assignment.
    ''' </summary>
    Public Overrides Property NewGenerator() As Boolean
        Get
            Return True
        End Get
        Set
            ' Do nothing
        End Set
    End Property

    ''' <summary>
    ''' Has to match the embedded resource name of Despatch_Delivery_Note.rpt exactly for the base
    ''' class to load it. Renaming or relocating the file requires updating this string.
    ''' </summary>
    Public Overrides Property FullResourceName() As String
        Get
            Return "Reports.Despatch_Delivery_Note.rpt"
        End Get
        Set
            ' Do nothing
        End Set
    End Property

    ''' <summary>
    ''' Sections are returned by index into ReportDefinition.Sections, tying each name to a position
    ''' in the .rpt. The attributes keep these properties out of the property grid and out of
    ''' designer-written code.
    ''' </summary>
    <Global.System.ComponentModel.Browsable(False),
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public ReadOnly Property Section1() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(0)
        End Get
    End Property

    <Global.System.ComponentModel.Browsable(False),
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public ReadOnly Property Section2() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(1)
        End Get
    End Property

    <Global.System.ComponentModel.Browsable(False),
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public ReadOnly Property Section3() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(2)
        End Get
    End Property

    <Global.System.ComponentModel.Browsable(False),
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public ReadOnly Property Section4() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Index 3 is plain Section4 here. This report has no separately named detail section,
            ' unlike the manifest classes, where index 3 carries a DetailSection name.
            Return Me.ReportDefinition.Sections(3)
        End Get
    End Property

    <Global.System.ComponentModel.Browsable(False),
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public ReadOnly Property Section5() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Index 4 is the last section, so this definition needs five sections.
            ' Despatch_Delivery_Manifest reaches index 5 and needs six.
            Return Me.ReportDefinition.Sections(4)
        End Get
    End Property

    <Global.System.ComponentModel.Browsable(False),
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public ReadOnly Property Parameter_DespatchHeaderID() As CrystalDecisions.Shared.IParameterField
        Get
            ' DespatchHeaderID is index 0 here but index 9 in Despatch_Delivery_Manifest. Fields
            ' are looked up by position, so the property, not a hard-coded index, is the reliable
            ' way to reach it.
            Return Me.DataDefinition.ParameterFields(0)
        End Get
    End Property

    <Global.System.ComponentModel.Browsable(False),
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public ReadOnly Property Parameter_EncryptionKey() As CrystalDecisions.Shared.IParameterField
        Get
            ' EncryptionKey is index 1 in this report; the manifest classes use 10 and 0 for the
            ' same name.
            Return Me.DataDefinition.ParameterFields(1)
        End Get
    End Property

    <Global.System.ComponentModel.Browsable(False),
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public ReadOnly Property Parameter_DepotID() As CrystalDecisions.Shared.IParameterField
        Get
            ' DepotID is index 2, which pushes the logo, image, company and header/footer fields
            ' two places later than in Despatch_Delivery_Manifest, e.g. imgLogo is 3 here and 1
            ' there.
            Return Me.DataDefinition.ParameterFields(2)
        End Get
    End Property

    <Global.System.ComponentModel.Browsable(False),
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public ReadOnly Property Parameter_imgLogo() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(3)
        End Get
    End Property

    <Global.System.ComponentModel.Browsable(False),
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public ReadOnly Property Parameter_imgTopImage1() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(4)
        End Get
    End Property

    <Global.System.ComponentModel.Browsable(False),
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public ReadOnly Property Parameter_imgTopImage2() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(5)
        End Get
    End Property

    <Global.System.ComponentModel.Browsable(False),
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public ReadOnly Property Parameter_imgTopImage3() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(6)
        End Get
    End Property

    <Global.System.ComponentModel.Browsable(False),
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public ReadOnly Property Parameter_CompanyName() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(7)
        End Get
    End Property

    <Global.System.ComponentModel.Browsable(False),
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public ReadOnly Property Parameter_CompanyAddress() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(8)
        End Get
    End Property

    <Global.System.ComponentModel.Browsable(False),
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public ReadOnly Property Parameter_HeaderInformation() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(9)
        End Get
    End Property

    <Global.System.ComponentModel.Browsable(False),
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public ReadOnly Property Parameter_FooterInformation() As CrystalDecisions.Shared.IParameterField
        Get
            ' FooterInformation is index 10. The four Footer fields follow it and exist only in
            ' this report.
            Return Me.DataDefinition.ParameterFields(10)
        End Get
    End Property

    <Global.System.ComponentModel.Browsable(False),
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public ReadOnly Property Parameter_Footer1() As CrystalDecisions.Shared.IParameterField
        Get
            ' Footer1 through Footer4 occupy indexes 11 to 14 in sequence. Inserting a parameter
            ' among them in the .rpt would shift every later accessor.
            Return Me.DataDefinition.ParameterFields(11)
        End Get
    End Property

    <Global.System.ComponentModel.Browsable(False),
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public ReadOnly Property Parameter_Footer2() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(12)
        End Get
    End Property

    <Global.System.ComponentModel.Browsable(False),
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public ReadOnly Property Parameter_Footer3() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(13)
        End Get
    End Property

    <Global.System.ComponentModel.Browsable(False),
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public ReadOnly Property Parameter_Footer4() As CrystalDecisions.Shared.IParameterField
        Get
            ' Footer4 at index 14 is the final field, so the definition must declare fifteen
            ' parameters for every accessor here to resolve.
            Return Me.DataDefinition.ParameterFields(14)
        End Get
    End Property

End Class

''' <summary>
''' Component through which the Crystal caching interfaces obtain this report. Its toolbox icon is
''' the report.bmp resource located alongside the ExportOptions type.
''' </summary>
<Global.System.Drawing.ToolboxBitmap(GetType(CrystalDecisions.Shared.ExportOptions), "report.bmp")>
Public Class CachedDespatch_Delivery_Note
    Inherits Global.System.ComponentModel.Component
    Implements CrystalDecisions.ReportSource.ICachedReport

    ''' <summary>
    ''' Caching is always on; assigning False does nothing because the setter is empty.
    ''' </summary>
    Public Overridable Property IsCacheable() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.IsCacheable
        Get
            Return True
        End Get
        Set
        End Set
    End Property

    ''' <summary>
    ''' Returns False so logon information is not shared between cached reports; assignments are
    ''' ignored.
    ''' </summary>
    Public Overridable Property ShareDBLogonInfo() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.ShareDBLogonInfo
        Get
            Return False
        End Get
        Set
        End Set
    End Property

    ''' <summary>
    ''' Uses the library's default timeout constant, and a new value cannot be assigned.
    ''' </summary>
    Public Overridable Property CacheTimeOut() As TimeSpan Implements CrystalDecisions.ReportSource.ICachedReport.CacheTimeOut
        Get
            Return CrystalDecisions.ReportSource.CachedReportConstants.DEFAULT_TIMEOUT
        End Get
        Set
        End Set
    End Property

    Public Overridable Function CreateReport() As CrystalDecisions.CrystalReports.Engine.ReportDocument Implements CrystalDecisions.ReportSource.ICachedReport.CreateReport
        ' A new report is built on every call, so state set on one returned instance does not
        ' carry over to the next.
        Dim rpt As Despatch_Delivery_Note = New Despatch_Delivery_Note()

        ' Passes this component's Site to the report; when the component has no site, the report
        ' gets Nothing.
        rpt.Site = Site

        Return rpt
    End Function

    ''' <summary>
    ''' No custom cache key is produced, leaving the key entirely to the library's default
    ''' derivation from the request.
    ''' </summary>
    Public Overridable Function GetCustomizedCacheKey(ByVal request As CrystalDecisions.Shared.RequestContext) As String Implements CrystalDecisions.ReportSource.ICachedReport.GetCustomizedCacheKey
        ' The default caching logic will suffice if no customization is required.
        Return Nothing
    End Function
End Class
