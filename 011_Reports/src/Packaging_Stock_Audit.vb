' Binds one Crystal Reports layout, stored as an embedded .rpt resource, to a typed ReportClass so
' callers reach its sections and parameter fields through named properties instead of bare
' indexes. The two resource-name overrides tell the base class which embedded report to load.
' Every section and parameter property then does a fixed positional lookup into that loaded
' definition. The class has no state of its own, so the only rule to keep is that each hard-coded
' index still matches the order stored in the .rpt file.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportSource
Imports System.ComponentModel

'''<summary>
'''The report source for the Packaging_Stock_Audit report.
'''</summary>
Public Class Packaging_Stock_Audit
    Inherits ReportClass

    ''' <summary>
    ''' Adds no setup of its own. ReportClass's constructor runs, and the report's content comes
    ''' from the embedded resource named below, not from anything built here.
    ''' </summary>
    Public Sub New()
        MyBase.New
    End Sub

    ''' <summary>
    ''' Always reads True. The setter discards whatever is assigned, so the value cannot be changed
    ''' at runtime.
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
    ''' Short file name of the embedded report. Like the other overrides here, assignments are
    ''' ignored, so this always reads "Packaging_Stock_Audit.rpt".
    ''' </summary>
    Public Overrides Property ResourceName() As String
        Get
            Return "Packaging_Stock_Audit.rpt"
        End Get
        Set
            'Do nothing
        End Set
    End Property

    ''' <summary>
    ''' Manifest resource name used to find the .rpt inside the assembly. The "Reports." prefix has
    ''' to match the name the resource is embedded under. A mismatch leaves the base class with
    ''' nothing to load.
    ''' </summary>
    Public Overrides Property FullResourceName() As String
        Get
            Return "Reports.Packaging_Stock_Audit.rpt"
        End Get
        Set
            'Do nothing
        End Set
    End Property

    ''' <summary>
    ''' Browsable(False) hides this from the designer's property grid, and the Hidden serialization
    ''' setting stops the designer writing it into generated code. The same pair sits on every
    ''' section and parameter property in this class.
    ''' </summary>
    <Browsable(false)>  _
    <DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Section1() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Sections are fetched by position, not by name, so index 0 is whatever section the
            ' .rpt stores first. Adding, removing or reordering sections in the report file shifts
            ' every index after the change.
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
    ''' Three group headers sit at indices 2 to 4. Their suffixes pair with the footers further
    ''' down, so GroupHeaderSection2 here is closed by GroupFooterSection2 at index 8.
    ''' </summary>
    <Browsable(false)>  _
    <DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property GroupHeaderSection2() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(2)
        End Get
    End Property

    <Browsable(false)>  _
    <DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property GroupHeaderSection3() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(3)
        End Get
    End Property

    <Browsable(false)>  _
    <DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property GroupHeaderSection4() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(4)
        End Get
    End Property

    <Browsable(false)>  _
    <DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Section3() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Index 5 lies between the last group header and the first group footer, so it is the
            ' innermost level of the nesting.
            Return Me.ReportDefinition.Sections(5)
        End Get
    End Property

    ''' <summary>
    ''' The footers run in reverse (4, 3, 2 at indices 6 to 8), so the innermost group closes first.
    ''' For example, GroupHeaderSection4 at index 4 is matched by this footer at index 6, the next
    ''' group section after index 5.
    ''' </summary>
    <Browsable(false)>  _
    <DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property GroupFooterSection4() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(6)
        End Get
    End Property

    <Browsable(false)>  _
    <DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property GroupFooterSection3() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(7)
        End Get
    End Property

    <Browsable(false)>  _
    <DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property GroupFooterSection2() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(8)
        End Get
    End Property

    <Browsable(false)>  _
    <DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Section4() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Indices 9 and 10 follow all the group footers, so these sections lie outside every
            ' group.
            Return Me.ReportDefinition.Sections(9)
        End Get
    End Property

    <Browsable(false)>  _
    <DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Section5() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(10)
        End Get
    End Property

    ''' <summary>
    ''' Parameters are positional too. DateTo is index 0 and DateFrom index 1, the reverse of
    ''' from-then-to order, so setting them by raw index is easy to get backwards.
    ''' </summary>
    <Browsable(false)>  _
    <DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_DateTo() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(0)
        End Get
    End Property

    <Browsable(false)>  _
    <DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_DateFrom() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(1)
        End Get
    End Property

    ''' <summary>
    ''' Indices 0 to 3 match Packaging_Stock_Summary. In Packaging_Waste_Packaging_Product, however,
    ''' imgLogo is index 3 and FooterInformation index 4, so code shared across reports must go by
    ''' property name.
    ''' </summary>
    <Browsable(false)>  _
    <DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_imgLogo() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(2)
        End Get
    End Property

    <Browsable(false)>  _
    <DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_FooterInformation() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(3)
        End Get
    End Property

    <Browsable(false)>  _
    <DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_ProductID() As CrystalDecisions.Shared.IParameterField
        Get
            ' Indices 4 to 7 (ProductID, strProductName, strOpeningStock, strClosingStock) appear
            ' only in this class among the three reports.
            Return Me.DataDefinition.ParameterFields(4)
        End Get
    End Property

    <Browsable(false)>  _
    <DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_strProductName() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(5)
        End Get
    End Property

    <Browsable(false)>  _
    <DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_strOpeningStock() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(6)
        End Get
    End Property

    <Browsable(false)>  _
    <DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_strClosingStock() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(7)
        End Get
    End Property

    <Browsable(false)>  _
    <DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_PackagingQAHeader() As CrystalDecisions.Shared.IParameterField
        Get
            ' PackagingQAHeader is index 8 here but index 4 in Packaging_Stock_Summary.
            Return Me.DataDefinition.ParameterFields(8)
        End Get
    End Property

    <Browsable(false)>  _
    <DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_strBatchNumber() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(9)
        End Get
    End Property

    <Browsable(false)>  _
    <DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_BatchID() As CrystalDecisions.Shared.IParameterField
        Get
            ' BatchID at index 10 directly follows strBatchNumber at index 9.
            Return Me.DataDefinition.ParameterFields(10)
        End Get
    End Property

    <Browsable(false)>  _
    <DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property Parameter_EncryptionKey() As CrystalDecisions.Shared.IParameterField
        Get
            ' EncryptionKey at index 11 is the last parameter this class exposes.
            ' Packaging_Waste_Packaging_Product exposes the same name at index 6.
            Return Me.DataDefinition.ParameterFields(11)
        End Get
    End Property
End Class
