' Exposes an embedded Crystal Reports layout as a typed ReportClass whose section and parameter
' properties are fixed positional lookups. The base class loads the .rpt named by the two
' resource-name overrides. The accessors then read its definition by index. Its section layout has
' the same shape as Packaging_Stock_Summary, but its parameter order differs from both other
' reports, starting with a Product field and putting DateFrom before DateTo.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportSource
Imports System.ComponentModel

'''<summary>
'''The report source for the Packaging_Waste_Packaging_Product report.
'''</summary>
Public Class Packaging_Waste_Packaging_Product
    Inherits ReportClass

    ''' <summary>
    ''' Defers entirely to ReportClass. Nothing is configured here.
    ''' </summary>
    Public Sub New()
        MyBase.New
    End Sub

    ''' <summary>
    ''' Fixed at True, because the setter ignores its value.
    ''' </summary>
    Public Overrides Property NewGenerator() As Boolean
        Get
            Return true
        End Get
        Set
            'Do nothing
        End Set
    End Property

    ''' <summary>
    ''' Reads "Packaging_Waste_Packaging_Product.rpt" no matter what is assigned.
    ''' </summary>
    Public Overrides Property ResourceName() As String
        Get
            Return "Packaging_Waste_Packaging_Product.rpt"
        End Get
        Set
            'Do nothing
        End Set
    End Property

    ''' <summary>
    ''' The "Reports." prefix must agree with how the .rpt is embedded, or the base class cannot
    ''' locate it.
    ''' </summary>
    Public Overrides Property FullResourceName() As String
        Get
            Return "Reports.Packaging_Waste_Packaging_Product.rpt"
        End Get
        Set
            'Do nothing
        End Set
    End Property

    ''' <summary>
    ''' Attributes keep this out of the property grid and out of designer-generated code. The index
    ''' ties the property to the first stored section.
    ''' </summary>
    <Browsable(false)>  _
    <DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Section1() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(0)
        End Get
    End Property

    <Browsable(false)>  _
    <DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Section2() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(1)
        End Get
    End Property

    ''' <summary>
    ''' Index 2 opens the report's only group. GroupFooterSection1 at index 4 closes it.
    ''' </summary>
    <Browsable(false)>  _
    <DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property GroupHeaderSection1() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(2)
        End Get
    End Property

    ''' <summary>
    ''' Index 3 is the only section nested inside the group.
    ''' </summary>
    <Browsable(false)>  _
    <DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Section3() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(3)
        End Get
    End Property

    <Browsable(false)>  _
    <DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property GroupFooterSection1() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(4)
        End Get
    End Property

    ''' <summary>
    ''' Indices 5 and 6 follow the group footer. Any section added ahead of them in the .rpt would
    ''' make these properties return the wrong section.
    ''' </summary>
    <Browsable(false)>  _
    <DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Section4() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(5)
        End Get
    End Property

    <Browsable(false)>  _
    <DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Section5() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(6)
        End Get
    End Property

    ''' <summary>
    ''' Product takes index 0 here, pushing the shared fields down. For example, imgLogo is index 2
    ''' in the other two reports but index 3 in this one.
    ''' </summary>
    <Browsable(false)>  _
    <DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_Product() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(0)
        End Get
    End Property

    <Browsable(false)>  _
    <DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_DateFrom() As CrystalDecisions.Shared.IParameterField
        Get
            ' Unlike the other two reports, DateFrom (index 1) precedes DateTo (index 2).
            Return Me.DataDefinition.ParameterFields(1)
        End Get
    End Property

    <Browsable(false)>  _
    <DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_DateTo() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(2)
        End Get
    End Property

    <Browsable(false)>  _
    <DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_imgLogo() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(3)
        End Get
    End Property

    <Browsable(false)>  _
    <DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_FooterInformation() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(4)
        End Get
    End Property

    ''' <summary>
    ''' CurrentDate at index 5 is exposed only by this report among the three.
    ''' </summary>
    <Browsable(false)>  _
    <DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_CurrentDate() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(5)
        End Get
    End Property

    <Browsable(false)>  _
    <DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_EncryptionKey() As CrystalDecisions.Shared.IParameterField
        Get
            ' EncryptionKey at index 6 is the last parameter exposed here. It is index 11 in
            ' Packaging_Stock_Audit.
            Return Me.DataDefinition.ParameterFields(6)
        End Get
    End Property
End Class
