''' <summary>
''' Strongly typed wrapper over the embedded Costings_Summary.rpt layout, built on Crystal's
''' ReportClass like Costings_Detailed but with a flatter layout. The base class loads the layout
''' named by ResourceName and FullResourceName. The other properties expose its five sections and
''' thirteen parameter fields by fixed index. CachedCostings_Summary builds instances of it for the
''' report cache. These indexes are independent of the detailed report, so each accessor must match
''' this .rpt file's own order.
''' </summary>
Public Class Costings_Summary
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    Public Sub New()
        MyBase.New
    End Sub

    ''' <summary>
    ''' Layout file name; it must stay in step with FullResourceName, which adds the namespace
    ''' prefix to the same file name.
    ''' </summary>
    Public Overrides Property ResourceName() As String
        Get
            Return "Costings_Summary.rpt"
        End Get
        Set (ByVal value As String)
            ' Do nothing
        End Set
    End Property

    Public Overrides Property NewGenerator() As Boolean
        Get
            Return True
        End Get
        Set 
            ' Do nothing
        End Set
    End Property

    ''' <summary>
    ''' Root namespace plus file name, which is how manifest resource names are formed. If the .rpt
    ''' is renamed or moved to another namespace, this string has to change or the layout will not
    ''' load.
    ''' </summary>
    Public Overrides Property FullResourceName() As String
        Get
            Return "Reports.Costings_Summary.rpt"
        End Get
        Set 
            ' do nothing
        End Set
    End Property

#Region "Section Controls"
    ''' <summary>
    ''' Sections are read from ReportDefinition.Sections by position, 0 through 4. This layout has
    ''' no group sections, so Section3 is index 2 here against index 5 in Costings_Detailed. A
    ''' section inserted in the designer shifts every later index.
    ''' </summary>
    <System.ComponentModel.Browsable(false), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section1() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(0)
        End Get
    End Property

    <System.ComponentModel.Browsable(false), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section2() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(1)
        End Get
    End Property

    <System.ComponentModel.Browsable(false), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section3() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(2)
        End Get
    End Property

    <System.ComponentModel.Browsable(false), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section4() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(3)
        End Get
    End Property

    <System.ComponentModel.Browsable(false), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Section5() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Section5 is the last of five entries, at index 4; in the detailed report it is index
            ' 10.
            Return Me.ReportDefinition.Sections(4)
        End Get
    End Property

#End Region


    ''' <summary>
    ''' Parameters are read from DataDefinition.ParameterFields by position, 0 through 12. Only
    ''' FooterInformation and imgLogo share their indexes with Costings_Detailed, and every other
    ''' parameter sits at a different position, so no index may be copied between the two classes.
    ''' </summary>
    <System.ComponentModel.Browsable(false), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_FooterInformation() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(0)
        End Get
    End Property

    <System.ComponentModel.Browsable(false), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_imgLogo() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(1)
        End Get
    End Property

    ''' <summary>
    ''' In this layout the five Name parameters come first, at indexes 2 to 6. They keep the same
    ''' relative order as in the detailed report, which places them at 8 to 12.
    ''' </summary>
    <System.ComponentModel.Browsable(false), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_ProductGroupName() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(2)
        End Get
    End Property

    <System.ComponentModel.Browsable(false), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_CustomerName() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(3)
        End Get
    End Property

    <System.ComponentModel.Browsable(false), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_VarietyName() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(4)
        End Get
    End Property

    <System.ComponentModel.Browsable(false), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_ProductionLineName() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(5)
        End Get
    End Property

    <System.ComponentModel.Browsable(false), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_ConsignmentName() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(6)
        End Get
    End Property

    ''' <summary>
    ''' The date range follows the names at 7 and 8. Reading index 2 for DateFrom, as the detailed
    ''' report does, would return ProductGroupName here.
    ''' </summary>
    <System.ComponentModel.Browsable(false), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_DateFrom() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(7)
        End Get
    End Property

    <System.ComponentModel.Browsable(false), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_DateTo() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(8)
        End Get
    End Property

    ''' <summary>
    ''' ProductGroup, ProductionLine, Variety and Customer take the last four positions, 9 to 12, in
    ''' the same relative order they have at 4 to 7 in the detailed report.
    ''' </summary>
    <System.ComponentModel.Browsable(false), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_ProductGroup() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(9)
        End Get
    End Property

    <System.ComponentModel.Browsable(false), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_ProductionLine() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(10)
        End Get
    End Property

    <System.ComponentModel.Browsable(false), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Variety() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(11)
        End Get
    End Property

    <System.ComponentModel.Browsable(false), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_Customer() As CrystalDecisions.Shared.IParameterField
        Get
            ' Customer at index 12 closes the list, so both reports hold thirteen parameters under
            ' the same accessor names.
            Return Me.DataDefinition.ParameterFields(12)
        End Get
    End Property


End Class
