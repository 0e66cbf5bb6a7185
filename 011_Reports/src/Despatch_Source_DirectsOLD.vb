'''<summary>
'''The strongly typed report class.
'''</summary>
Public Class Despatch_Source_DirectsOLD
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    #Region " Report Resource Properties "

    '''<summary>
    '''Declares the report's name.  For reports stored in a folder, the &lt;FolderPath&gt;
    '''is level delimited by dots, not forward slashes. Ex: "MyReport.rpt" or
    '''"MyFoldername.FolderLeafName.IceRoot.ReportName.rpt".
    '''</summary>
    Public Overrides Property ResourceName() As String
        Get
            ' This must match the embedded .rpt file name exactly, because the engine finds the
            ' layout by it. Assignments to the property are discarded.
            Return "Despatch_Source_DirectsOLD.rpt"
        End Get
        Set

            'Do nothing
        End Set
    End Property

    '''<summary>
    '''Identifies whether or not the report's resource is a static resource
    '''or a cached report resource which can regenerate itself.
    '''</summary>
    Public Overrides Property NewGenerator() As Boolean
        Get
            ' This is always True, and the setter ignores assignments, so the report is always
            ' handled as a regenerating cached resource.
            Return True
        End Get
        Set

            'Do nothing
        End Set
    End Property

    '''<summary>
    '''Declares the report's full name which includes its namespace.
    '''</summary>
    Public Overrides Property FullResourceName() As String
        Get
            ' The "Reports." prefix must match the enclosing namespace. Renaming the namespace or
            ' moving the .rpt requires changing this string as well.
            Return "Reports.Despatch_Source_DirectsOLD.rpt"
        End Get
        Set

            'Do nothing
        End Set
    End Property

    #End Region

    #Region " Report Definition "

    '''<summary>
    '''Returns the report section named 'Section1'.
    '''The caller is responsible for handling any null reference exception which
    '''may be raised due to an incorrect section name being passed as an argument,
    '''or a section being removed from or renamed within the report definition.
    '''</summary>
    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section1() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Each section is fetched by its position in the report definition, not by its name.
            ' Any section added, removed or reordered in the .rpt shifts the indexes after it, and
            ' these properties must be renumbered with it.
            Return Me.ReportDefinition.Sections(0)
        End Get
    End Property

    '''<summary>
    '''Returns the report section named 'Section2'.
    '''The caller is responsible for handling any null reference exception which
    '''may be raised due to an incorrect section name being passed as an argument,
    '''or a section being removed from or renamed within the report definition.
    '''</summary>
    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section2() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(1)
        End Get
    End Property

    '''<summary>
    '''Returns the report section named 'GroupHeaderSection1'.
    '''The caller is responsible for handling any null reference exception which
    '''may be raised due to an incorrect section name being passed as an argument,
    '''or a section being removed from or renamed within the report definition.
    '''</summary>
    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property GroupHeaderSection1() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' There are three nested groups here. Headers 1 to 3 are at indexes 2 to 4, Section3
            ' is at 5, and footers 3 to 1 are at 6 to 8, so the footers close in reverse order.
            Return Me.ReportDefinition.Sections(2)
        End Get
    End Property

    '''<summary>
    '''Returns the report section named 'GroupHeaderSection2'.
    '''The caller is responsible for handling any null reference exception which
    '''may be raised due to an incorrect section name being passed as an argument,
    '''or a section being removed from or renamed within the report definition.
    '''</summary>
    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property GroupHeaderSection2() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(3)
        End Get
    End Property

    '''<summary>
    '''Returns the report section named 'GroupHeaderSection3'.
    '''The caller is responsible for handling any null reference exception which
    '''may be raised due to an incorrect section name being passed as an argument,
    '''or a section being removed from or renamed within the report definition.
    '''</summary>
    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property GroupHeaderSection3() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(4)
        End Get
    End Property

    '''<summary>
    '''Returns the report section named 'Section3'.
    '''The caller is responsible for handling any null reference exception which
    '''may be raised due to an incorrect section name being passed as an argument,
    '''or a section being removed from or renamed within the report definition.
    '''</summary>
    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section3() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Section3 is at index 5, the same as in Despatch_Source_Directs, but at index 6 in
            ' the Source report. Section indexes are not portable between these classes.
            Return Me.ReportDefinition.Sections(5)
        End Get
    End Property

    '''<summary>
    '''Returns the report section named 'GroupFooterSection3'.
    '''The caller is responsible for handling any null reference exception which
    '''may be raised due to an incorrect section name being passed as an argument,
    '''or a section being removed from or renamed within the report definition.
    '''</summary>
    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property GroupFooterSection3() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(6)
        End Get
    End Property

    '''<summary>
    '''Returns the report section named 'GroupFooterSection2'.
    '''The caller is responsible for handling any null reference exception which
    '''may be raised due to an incorrect section name being passed as an argument,
    '''or a section being removed from or renamed within the report definition.
    '''</summary>
    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property GroupFooterSection2() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(7)
        End Get
    End Property

    '''<summary>
    '''Returns the report section named 'GroupFooterSection1'.
    '''The caller is responsible for handling any null reference exception which
    '''may be raised due to an incorrect section name being passed as an argument,
    '''or a section being removed from or renamed within the report definition.
    '''</summary>
    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property GroupFooterSection1() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(8)
        End Get
    End Property

    '''<summary>
    '''Returns the report section named 'Section4'.
    '''The caller is responsible for handling any null reference exception which
    '''may be raised due to an incorrect section name being passed as an argument,
    '''or a section being removed from or renamed within the report definition.
    '''</summary>
    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section4() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(9)
        End Get
    End Property

    '''<summary>
    '''Returns the report section named 'Section5'.
    '''The caller is responsible for handling any null reference exception which
    '''may be raised due to an incorrect section name being passed as an argument,
    '''or a section being removed from or renamed within the report definition.
    '''</summary>
    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section5() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Index 10 is the last of eleven sections, numbered 0 to 10.
            Return Me.ReportDefinition.Sections(10)
        End Get
    End Property

    #End Region

    #Region " Report Parameters "

    '''<summary>
    '''Returns the parameter named 'Parameter_DateTo'.
    '''The caller is responsible for handling any null reference exception which
    '''may be raised due to an incorrect parameter name being passed as an argument,
    '''or a parameter being removed from or renamed within the report definition.
    '''</summary>
    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_DateTo() As CrystalDecisions.Shared.IParameterField
        Get
            ' Parameters are fetched by position, and DateTo comes first here, ahead of DateFrom.
            ' The full order is DateTo, DateFrom, ProductGroupName, ProductGroup,
            ' FooterInformation, imgLogo, which differs from both other reports. Setting values by
            ' raw index would put the dates the wrong way round.
            Return Me.DataDefinition.ParameterFields(0)
        End Get
    End Property

    '''<summary>
    '''Returns the parameter named 'Parameter_DateFrom'.
    '''The caller is responsible for handling any null reference exception which
    '''may be raised due to an incorrect parameter name being passed as an argument,
    '''or a parameter being removed from or renamed within the report definition.
    '''</summary>
    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_DateFrom() As CrystalDecisions.Shared.IParameterField
        Get
            ' DateFrom is at index 1 here but at index 0 in Despatch_Source_Directs. Nothing in
            ' this class checks that DateFrom is not after DateTo.
            Return Me.DataDefinition.ParameterFields(1)
        End Get
    End Property

    '''<summary>
    '''Returns the parameter named 'Parameter_ProductGroupName'.
    '''The caller is responsible for handling any null reference exception which
    '''may be raised due to an incorrect parameter name being passed as an argument,
    '''or a parameter being removed from or renamed within the report definition.
    '''</summary>
    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_ProductGroupName() As CrystalDecisions.Shared.IParameterField
        Get
            ' ProductGroupName precedes ProductGroup here, the reverse of Despatch_Source_Directs.
            Return Me.DataDefinition.ParameterFields(2)
        End Get
    End Property

    '''<summary>
    '''Returns the parameter named 'Parameter_ProductGroup'.
    '''The caller is responsible for handling any null reference exception which
    '''may be raised due to an incorrect parameter name being passed as an argument,
    '''or a parameter being removed from or renamed within the report definition.
    '''</summary>
    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_ProductGroup() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(3)
        End Get
    End Property

    '''<summary>
    '''Returns the parameter named 'Parameter_FooterInformation'.
    '''The caller is responsible for handling any null reference exception which
    '''may be raised due to an incorrect parameter name being passed as an argument,
    '''or a parameter being removed from or renamed within the report definition.
    '''</summary>
    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_FooterInformation() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(4)
        End Get
    End Property

    '''<summary>
    '''Returns the parameter named 'Parameter_imgLogo'.
    '''The caller is responsible for handling any null reference exception which
    '''may be raised due to an incorrect parameter name being passed as an argument,
    '''or a parameter being removed from or renamed within the report definition.
    '''</summary>
    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_imgLogo() As CrystalDecisions.Shared.IParameterField
        Get
            ' Index 5 is the last of six parameters, numbered 0 to 5.
            Return Me.DataDefinition.ParameterFields(5)
        End Get
    End Property

    #End Region

End Class

'''<summary>
'''Provides a way to cache the report document.
'''</summary>
<Global.System.Drawing.ToolboxBitmap(GetType(CrystalDecisions.Shared.ExportOptions), "report.bmp")> _
Public Class CachedDespatch_Source_DirectsOLD
    Inherits Global.System.ComponentModel.Component
    Implements CrystalDecisions.ReportSource.ICachedReport

    ''' <summary>
    ''' This is always True. The setter discards assignments, so turning caching off requires a
    ''' derived class that overrides this property.
    ''' </summary>
    Public Overridable Property IsCacheable() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.IsCacheable
        Get
            Return True
        End Get
        Set

            ' Do nothing
        End Set
    End Property

    ''' <summary>
    ''' This is always False, whatever is assigned. It can only be changed by an override.
    ''' </summary>
    Public Overridable Property ShareDBLogonInfo() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.ShareDBLogonInfo
        Get
            Return False
        End Get
        Set

            ' Do nothing
        End Set
    End Property

    Public Overridable Property CacheTimeOut() As Global.System.TimeSpan Implements CrystalDecisions.ReportSource.ICachedReport.CacheTimeOut
        Get
            ' This returns the library's default timeout, and assignments are ignored.
            Return CrystalDecisions.ReportSource.CachedReportConstants.DEFAULT_TIMEOUT
        End Get
        Set

            ' Do nothing
        End Set
    End Property

    Public Overridable Function CreateReport() As CrystalDecisions.CrystalReports.Engine.ReportDocument Implements CrystalDecisions.ReportSource.ICachedReport.CreateReport
        ' Every call creates a separate report instance. The cache, not this method, decides when
        ' an instance is reused.
        Dim rpt As Despatch_Source_DirectsOLD = New Despatch_Source_DirectsOLD()
        ' The report shares this component's site and the services that come with it. If the
        ' component is not sited, Site is Nothing and the report is unsited as well.
        rpt.Site = Me.Site
        Return rpt
    End Function

    ''' <summary>
    ''' The request argument goes unread, and Nothing is returned every time, so the default key
    ''' always applies. Parameters set outside the RequestContext, such as the date range or product
    ''' group, do not affect the key chosen here.
    ''' </summary>
    Public Overridable Function GetCustomizedCacheKey(ByVal request As CrystalDecisions.Shared.RequestContext) As String Implements CrystalDecisions.ReportSource.ICachedReport.GetCustomizedCacheKey

        ' The default cache key is generated by ReportClientDocument. 
        ' To customize the cache key for this report, create a function to return a string based on the 
        ' RequestContext. The string must uniquely identify the report (by name) and all RequestContext 
        ' variables that are used to process the report.
        '
        ' Note that if you are using Crystal Enterprise or the RequestContext class to maintain the
        ' parameters, you can return null to use the default key. By Default, ReportClientDocument
        ' always uses the RequestContext class to maintain the report parameters; however, there are 
        ' some cases where you can populate the parameters directly in the ReportClientDocument. Two 
        ' examples are if EnableParameterPrompting is set to false or if the viewer is retrieving the 
        ' report directly from the ReportSource (rather than calling ReportClientDocument.ReportSource 
        ' to obtain the ReportSource).
        '
        ' If you only want to cache a limited number of instances of the report you can return a 
        ' fixed string for the cache key. This is the same as caching objects using the ASP.NET Cache object.
        Return Nothing

    End Function
End Class
