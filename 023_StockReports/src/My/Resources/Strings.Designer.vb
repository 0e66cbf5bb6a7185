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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Stock_Reports.Strings", GetType(Strings).Assembly)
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
        
        '''<summary>
        '''  Looks up a localized string similar to Current Quantity.
        '''</summary>
        Friend Shared ReadOnly Property CurrentQuantity() As String
            Get
                Return ResourceManager.GetString("CurrentQuantity", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Microsoft Excel (*.xlsx)|*.xlsx.
        '''</summary>
        Friend Shared ReadOnly Property ExcelFilter() As String
            Get
                Return ResourceManager.GetString("ExcelFilter", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to N/A.
        '''</summary>
        Friend Shared ReadOnly Property NA() As String
            Get
                Return ResourceManager.GetString("NA", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Pallet Temperature Alert record cannot be located in database. Please press &apos;Search&apos; to locate a pallet and load its Temperature Alert details.
        '''</summary>
        Friend Shared ReadOnly Property Pallet_Temp_Alert_NotExists_Body() As String
            Get
                Return ResourceManager.GetString("Pallet_Temp_Alert_NotExists_Body", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Pallet Temperature Alert Cannot Be Found.
        '''</summary>
        Friend Shared ReadOnly Property Pallet_Temp_Alert_NotExists_Caption() As String
            Get
                Return ResourceManager.GetString("Pallet_Temp_Alert_NotExists_Caption", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Do you wish to review changes?.
        '''</summary>
        Friend Shared ReadOnly Property Review_Question() As String
            Get
                Return ResourceManager.GetString("Review_Question", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Review Changes.
        '''</summary>
        Friend Shared ReadOnly Property Review_Title() As String
            Get
                Return ResourceManager.GetString("Review_Title", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to *Save Failed.
        '''</summary>
        Friend Shared ReadOnly Property Save_Failed() As String
            Get
                Return ResourceManager.GetString("Save_Failed", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Stock.
        '''</summary>
        Friend Shared ReadOnly Property Stock() As String
            Get
                Return ResourceManager.GetString("Stock", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Total Common Denominator Units.
        '''</summary>
        Friend Shared ReadOnly Property TotalCommonDenominatorUnits() As String
            Get
                Return ResourceManager.GetString("TotalCommonDenominatorUnits", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
