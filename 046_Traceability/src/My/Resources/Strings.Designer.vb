Option Strict On
Option Explicit On

Imports System

Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "16.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>  _
    Friend Class Strings
        
        Private Shared resourceMan As Global.System.Resources.ResourceManager
        
        Private Shared resourceCulture As Global.System.Globalization.CultureInfo
        
        <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
        Friend Sub New()
            MyBase.New
        End Sub
        
        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Traceability.Strings", GetType(Strings).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        Friend Shared ReadOnly Property chkPackagingReport_Text() As String
            Get
                Return ResourceManager.GetString("chkPackagingReport_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property chkQAReports_Text() As String
            Get
                Return ResourceManager.GetString("chkQAReports_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CurrentQuantity() As String
            Get
                Return ResourceManager.GetString("CurrentQuantity", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Day0() As String
            Get
                Return ResourceManager.GetString("Day0", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Day1() As String
            Get
                Return ResourceManager.GetString("Day1", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Day10() As String
            Get
                Return ResourceManager.GetString("Day10", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Day11() As String
            Get
                Return ResourceManager.GetString("Day11", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Day12() As String
            Get
                Return ResourceManager.GetString("Day12", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Day13() As String
            Get
                Return ResourceManager.GetString("Day13", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Day14() As String
            Get
                Return ResourceManager.GetString("Day14", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Day2() As String
            Get
                Return ResourceManager.GetString("Day2", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Day3() As String
            Get
                Return ResourceManager.GetString("Day3", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Day4() As String
            Get
                Return ResourceManager.GetString("Day4", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Day5() As String
            Get
                Return ResourceManager.GetString("Day5", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Day6() As String
            Get
                Return ResourceManager.GetString("Day6", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Day7() As String
            Get
                Return ResourceManager.GetString("Day7", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Day8() As String
            Get
                Return ResourceManager.GetString("Day8", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Day9() As String
            Get
                Return ResourceManager.GetString("Day9", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Existing_Date_Range_Body() As String
            Get
                Return ResourceManager.GetString("Existing_Date_Range_Body", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Existing_Date_Range_Caption() As String
            Get
                Return ResourceManager.GetString("Existing_Date_Range_Caption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ExistingFooter() As String
            Get
                Return ResourceManager.GetString("ExistingFooter", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Export_Complete() As String
            Get
                Return ResourceManager.GetString("Export_Complete", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Export_Failed_Body() As String
            Get
                Return ResourceManager.GetString("Export_Failed_Body", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Export_Failed_Caption() As String
            Get
                Return ResourceManager.GetString("Export_Failed_Caption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Exported() As String
            Get
                Return ResourceManager.GetString("Exported", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property FirstClassProduct() As String
            Get
                Return ResourceManager.GetString("FirstClassProduct", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property InvalidBatchNumber_Body() As String
            Get
                Return ResourceManager.GetString("InvalidBatchNumber_Body", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property InvalidBatchNumber_Caption() As String
            Get
                Return ResourceManager.GetString("InvalidBatchNumber_Caption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property InvalidNumber_Body() As String
            Get
                Return ResourceManager.GetString("InvalidNumber_Body", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property InvalidNumber_Caption() As String
            Get
                Return ResourceManager.GetString("InvalidNumber_Caption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property New_Footer() As String
            Get
                Return ResourceManager.GetString("New_Footer", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property No_QA_Items_Messagebox_Body() As String
            Get
                Return ResourceManager.GetString("No_QA_Items_Messagebox_Body", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property No_QA_Items_Messagebox_Caption() As String
            Get
                Return ResourceManager.GetString("No_QA_Items_Messagebox_Caption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property OrigionalQuantity() As String
            Get
                Return ResourceManager.GetString("OrigionalQuantity", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Pallet() As String
            Get
                Return ResourceManager.GetString("Pallet", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Pallet_Temp_Alerts_Comments_Body() As String
            Get
                Return ResourceManager.GetString("Pallet_Temp_Alerts_Comments_Body", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Pallet_Temp_Alerts_Comments_Caption() As String
            Get
                Return ResourceManager.GetString("Pallet_Temp_Alerts_Comments_Caption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property RawAndProducedQuantity() As String
            Get
                Return ResourceManager.GetString("RawAndProducedQuantity", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SecondClassProduct() As String
            Get
                Return ResourceManager.GetString("SecondClassProduct", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ToDate_Before_FromDate_Body() As String
            Get
                Return ResourceManager.GetString("ToDate_Before_FromDate_Body", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ToDate_Before_FromDate_Caption() As String
            Get
                Return ResourceManager.GetString("ToDate_Before_FromDate_Caption", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
