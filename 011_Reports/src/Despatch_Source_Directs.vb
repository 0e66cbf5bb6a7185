'''<summary>
'''The strongly typed report class.
'''</summary>
Public Class Despatch_Source_Directs
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    #Region " Report Resource Properties "

    '''<summary>
    '''Declares the report's name.  For reports stored in a folder, the &lt;FolderPath&gt;
    '''is level delimited by dots, not forward slashes. Ex: "MyReport.rpt" or
    '''"MyFoldername.FolderLeafName.IceRoot.ReportName.rpt".
    '''</summary>
    Public Overrides Property ResourceName() As String
        Get
            ' This must match the embedded .rpt file name exactly, because the engine loads the
            ' layout by this resource name. The setter discards assignments.
            Return "Despatch_Source_Directs.rpt"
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
            ' This is always True, and assignments are ignored, so the report is always treated as
            ' a regenerating cached resource.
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
            ' The "Reports." prefix must follow the enclosing namespace. If either the namespace
            ' or the .rpt location changes, this string must be updated too.
            Return "Reports.Despatch_Source_Directs.rpt"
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
            ' Sections are looked up by index, not by name, so each property depends on where the
            ' section sits in the report definition. Adding, removing or reordering sections in
            ' the .rpt shifts the later indexes, and these properties must be renumbered to match.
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
            ' This report nests three groups. Headers 1 to 3 take indexes 2 to 4 and footers 3 to
            ' 1 take indexes 6 to 8, so footers close the groups in the reverse order the headers
            ' open them.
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
            ' Section3 is at index 5 here but at index 6 in the Source report, which has an extra
            ' group. Do not copy indexes between these report classes.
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
    '''Returns the parameter named 'Parameter_DateFrom'.
    '''The caller is responsible for handling any null reference exception which
    '''may be raised due to an incorrect parameter name being passed as an argument,
    '''or a parameter being removed from or renamed within the report definition.
    '''</summary>
    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_DateFrom() As CrystalDecisions.Shared.IParameterField
        Get
            ' Parameters are fetched by position. Here the order is DateFrom, DateTo,
            ' ProductGroup, ProductGroupName, imgLogo, FooterInformation. It differs from both
            ' other reports, so always go through these named properties.
            Return Me.DataDefinition.ParameterFields(0)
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
            ' DateFrom and DateTo are independent fields. This class does not check that the range
            ' is in order.
            Return Me.DataDefinition.ParameterFields(1)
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
            Return Me.DataDefinition.ParameterFields(2)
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
            Return Me.DataDefinition.ParameterFields(3)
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
            ' Unlike the other two reports, imgLogo comes before FooterInformation here, at index
            ' 4 rather than 5.
            Return Me.DataDefinition.ParameterFields(4)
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
Public Class CachedDespatch_Source_Directs
    Inherits Global.System.ComponentModel.Component
    Implements CrystalDecisions.ReportSource.ICachedReport

    ''' <summary>
    ''' This is always True. The setter discards assignments, so caching can only be switched off by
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
    ''' This is always False, whatever is assigned. Only an override can change it.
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
            ' This is the library's default timeout, and assigned values are discarded.
            Return CrystalDecisions.ReportSource.CachedReportConstants.DEFAULT_TIMEOUT
        End Get
        Set

            ' Do nothing
        End Set
    End Property

    Public Overridable Function CreateReport() As CrystalDecisions.CrystalReports.Engine.ReportDocument Implements CrystalDecisions.ReportSource.ICachedReport.CreateReport
        ' A new report instance is built on every call. Reuse is left to the cache.
        Dim rpt As Despatch_Source_Directs = New Despatch_Source_Directs()
        ' The report takes this component's site, so it shares the same container services. An
        ' unsited component gives a Site of Nothing, and the report is then unsited too.
        rpt.Site = Me.Site
        Return rpt
    End Function

    ''' <summary>
    ''' The request is never consulted, and Nothing is always returned, so the library's default key
    ''' is used. Parameters such as dates or product group that are set outside the RequestContext
    ''' play no part in the key chosen here.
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
