Option Strict On
Option Explicit On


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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Production_Line_Maintenance.Strings", GetType(Strings).Assembly)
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
        '''  Looks up a localized string similar to Are you sure ?.
        '''</summary>
        Friend Shared ReadOnly Property Delete_Production_Line_Body() As String
            Get
                Return ResourceManager.GetString("Delete_Production_Line_Body", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Delete Production Line.
        '''</summary>
        Friend Shared ReadOnly Property Delete_Production_Line_Caption() As String
            Get
                Return ResourceManager.GetString("Delete_Production_Line_Caption", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to @The @Current User Setting Do Not Allow the Production Line Design.
        '''</summary>
        Friend Shared ReadOnly Property License_Body() As String
            Get
                Return ResourceManager.GetString("License_Body", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Licence.
        '''</summary>
        Friend Shared ReadOnly Property License_Caption() As String
            Get
                Return ResourceManager.GetString("License_Caption", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to No QA Checks have been defined. Please create some and try again..
        '''</summary>
        Friend Shared ReadOnly Property No_QA_Check() As String
            Get
                Return ResourceManager.GetString("No_QA_Check", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to No Checkweigher is installed on this production line: .
        '''</summary>
        Friend Shared ReadOnly Property NoCheckweigher() As String
            Get
                Return ResourceManager.GetString("NoCheckweigher", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Setting Production Equipment to Inactive will Delete outstanding Production Orders for including.
        '''</summary>
        Friend Shared ReadOnly Property OutstandingProductionOrders() As String
            Get
                Return ResourceManager.GetString("OutstandingProductionOrders", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Are you sure.
        '''</summary>
        Friend Shared ReadOnly Property OutstandingProductionOrders_Caption() As String
            Get
                Return ResourceManager.GetString("OutstandingProductionOrders_Caption", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Remote Counter.
        '''</summary>
        Friend Shared ReadOnly Property Remote_Counter_Result_Type() As String
            Get
                Return ResourceManager.GetString("Remote_Counter_Result_Type", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Remote Environmental Sensor.
        '''</summary>
        Friend Shared ReadOnly Property Remote_Environmental_Sensor_Result_Type() As String
            Get
                Return ResourceManager.GetString("Remote_Environmental_Sensor_Result_Type", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Invalid Security Level.
        '''</summary>
        Friend Shared ReadOnly Property Security_Check_Body() As String
            Get
                Return ResourceManager.GetString("Security_Check_Body", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Security Check.
        '''</summary>
        Friend Shared ReadOnly Property Security_Check_Caption() As String
            Get
                Return ResourceManager.GetString("Security_Check_Caption", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to The @Current User Does Not Have Access to this Function.
        '''</summary>
        Friend Shared ReadOnly Property Security_Startup_Body() As String
            Get
                Return ResourceManager.GetString("Security_Startup_Body", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Access Denied.
        '''</summary>
        Friend Shared ReadOnly Property Security_Startup_Caption() As String
            Get
                Return ResourceManager.GetString("Security_Startup_Caption", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
