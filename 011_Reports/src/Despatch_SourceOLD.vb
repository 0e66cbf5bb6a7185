'''<summary>
'''The strongly typed report class.
'''</summary>
Public Class Despatch_SourceOLD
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
            ' layout by this resource name. The setter discards any assignment, so the name cannot
            ' be changed at run time.
            Return "Despatch_SourceOLD.rpt"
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
            ' This is always True, and the setter ignores assignments. The report is therefore
            ' always treated as a cached resource that can regenerate itself, never as a static
            ' one.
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
            ' The "Reports." prefix matches the enclosing namespace. If the namespace is renamed
            ' or the .rpt is moved, this string must change with it or it will no longer name the
            ' embedded resource.
            Return "Reports.Despatch_SourceOLD.rpt"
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
            ' Sections are fetched by position, not by name, so each property returns whatever
            ' section sits at that index in the report definition. Inserting, removing or
            ' reordering a section in the .rpt shifts every index after it, and these properties
            ' must be renumbered to match.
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
    '''Returns the report section named 'GroupHeaderSection4'.
    '''The caller is responsible for handling any null reference exception which
    '''may be raised due to an incorrect section name being passed as an argument,
    '''or a section being removed from or renamed within the report definition.
    '''</summary>
    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property GroupHeaderSection4() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' This report nests four groups, with group 4 outermost. Its header at index 2 comes
            ' before headers 1 to 3 (indexes 3 to 5), and its footer at index 10 comes after
            ' footers 3 to 1 (indexes 7 to 9). Read down, the headers run 4, 1, 2, 3; read back
            ' up, the footers run 3, 2, 1, 4.
            Return Me.ReportDefinition.Sections(2)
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
            Return Me.ReportDefinition.Sections(3)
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
            Return Me.ReportDefinition.Sections(4)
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
            Return Me.ReportDefinition.Sections(5)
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
            ' Here Section3 sits at index 6, between the innermost header and footer. In the two
            ' Directs reports the same name is at index 5, so a section index from one report
            ' class cannot be reused in another.
            Return Me.ReportDefinition.Sections(6)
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
            Return Me.ReportDefinition.Sections(7)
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
            Return Me.ReportDefinition.Sections(8)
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
            Return Me.ReportDefinition.Sections(9)
        End Get
    End Property

    '''<summary>
    '''Returns the report section named 'GroupFooterSection4'.
    '''The caller is responsible for handling any null reference exception which
    '''may be raised due to an incorrect section name being passed as an argument,
    '''or a section being removed from or renamed within the report definition.
    '''</summary>
    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property GroupFooterSection4() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(10)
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
            Return Me.ReportDefinition.Sections(11)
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
            ' Index 12 is the last of thirteen sections, numbered 0 to 12.
            Return Me.ReportDefinition.Sections(12)
        End Get
    End Property

    #End Region

    #Region " Report Parameters "

    '''<summary>
    '''Returns the parameter named 'Parameter_ProductGroupName'.
    '''The caller is responsible for handling any null reference exception which
    '''may be raised due to an incorrect parameter name being passed as an argument,
    '''or a parameter being removed from or renamed within the report definition.
    '''</summary>
    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_ProductGroupName() As CrystalDecisions.Shared.IParameterField
        Get
            ' Parameters are also fetched by position. Here the order is ProductGroupName,
            ' ProductGroup, DateFrom, DateTo, FooterInformation, imgLogo, which differs from both
            ' Directs reports. Set values through these named properties, not by raw index.
            Return Me.DataDefinition.ParameterFields(0)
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
            Return Me.DataDefinition.ParameterFields(1)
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
            ' DateFrom and DateTo are separate fields. Nothing in this class checks that DateFrom
            ' is not later than DateTo.
            Return Me.DataDefinition.ParameterFields(2)
        End Get
    End Property

    '''<summary>
    '''Returns the parameter named 'Parameter_DateTo'.
    '''The caller is responsible for handling any null reference exception which
    '''may be raised due to an incorrect parameter name being passed as an argument,
    '''or a parameter being removed from or renamed within the report definition.
    '''</summary>
    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_DateTo() As CrystalDecisions.Shared.IParameterField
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
Public Class CachedDespatch_SourceOLD
    Inherits Global.System.ComponentModel.Component
    Implements CrystalDecisions.ReportSource.ICachedReport

    ''' <summary>
    ''' This is always True. The setter discards assignments, so caching can only be turned off by
    ''' overriding this property in a derived class.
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
    ''' This is always False, whatever is assigned. Changing it needs an override in a derived
    ''' class.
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
            ' This returns the library's default timeout, and assignments are discarded.
            Return CrystalDecisions.ReportSource.CachedReportConstants.DEFAULT_TIMEOUT
        End Get
        Set

            ' Do nothing
        End Set
    End Property

    Public Overridable Function CreateReport() As CrystalDecisions.CrystalReports.Engine.ReportDocument Implements CrystalDecisions.ReportSource.ICachedReport.CreateReport
        ' Each call builds a new report instance. The cache decides when an instance is reused;
        ' this method does not.
        Dim rpt As Despatch_SourceOLD = New Despatch_SourceOLD()
        ' The report gets the same site as this component, so it sees the same designer or
        ' container services. When the component is not sited, Site is Nothing and the report is
        ' created unsited.
        rpt.Site = Me.Site
        Return rpt
    End Function

    ''' <summary>
    ''' The request argument is never read, and Nothing is returned every time, so the library's
    ''' default key always applies. Two requests that differ only in parameters set outside the
    ''' RequestContext, such as dates or product group, are not told apart here.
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
