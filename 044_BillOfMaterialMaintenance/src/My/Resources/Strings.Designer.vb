Option Strict On
Option Explicit On


Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "16.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()> _
    Friend Class Strings

        Private Shared resourceMan As Global.System.Resources.ResourceManager

        Private Shared resourceCulture As Global.System.Globalization.CultureInfo

        <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
        Friend Sub New()
            MyBase.New()
        End Sub

        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Bill_Of_Material_Maintenance.Strings", GetType(Strings).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Friend Shared ReadOnly Property Any_Product_On_Units() As String
            Get
                Return ResourceManager.GetString("Any_Product_On_Units", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property BOM_Fully_Allocated_Body() As String
            Get
                Return ResourceManager.GetString("BOM_Fully_Allocated_Body", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property BOM_Fully_Allocated_Caption() As String
            Get
                Return ResourceManager.GetString("BOM_Fully_Allocated_Caption", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Delete_BOM_Body() As String
            Get
                Return ResourceManager.GetString("Delete_BOM_Body", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Delete_BOM_Caption() As String
            Get
                Return ResourceManager.GetString("Delete_BOM_Caption", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Delete_Packaging_BOM_Body() As String
            Get
                Return ResourceManager.GetString("Delete_Packaging_BOM_Body", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Delete_Packaging_BOM_Caption() As String
            Get
                Return ResourceManager.GetString("Delete_Packaging_BOM_Caption", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Duplicate_Record_Body() As String
            Get
                Return ResourceManager.GetString("Duplicate_Record_Body", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Duplicate_Record_Caption() As String
            Get
                Return ResourceManager.GetString("Duplicate_Record_Caption", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Each_() As String
            Get
                Return ResourceManager.GetString("Each_", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Grams() As String
            Get
                Return ResourceManager.GetString("Grams", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property License_Body() As String
            Get
                Return ResourceManager.GetString("License_Body", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property License_Caption() As String
            Get
                Return ResourceManager.GetString("License_Caption", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Material_Title() As String
            Get
                Return ResourceManager.GetString("Material_Title", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property [No_Material]() As String
            Get
                Return ResourceManager.GetString("No_Material", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Product_BOM_Units_Error_Body() As String
            Get
                Return ResourceManager.GetString("Product_BOM_Units_Error_Body", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Product_BOM_Units_Error_Caption() As String
            Get
                Return ResourceManager.GetString("Product_BOM_Units_Error_Caption", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Security_Check_Body() As String
            Get
                Return ResourceManager.GetString("Security_Check_Body", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Security_Check_Caption() As String
            Get
                Return ResourceManager.GetString("Security_Check_Caption", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Security_Startup_Body() As String
            Get
                Return ResourceManager.GetString("Security_Startup_Body", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Security_Startup_Caption() As String
            Get
                Return ResourceManager.GetString("Security_Startup_Caption", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Zero_Percent_Error_Body() As String
            Get
                Return ResourceManager.GetString("Zero_Percent_Error_Body", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Zero_Percent_Error_Caption() As String
            Get
                Return ResourceManager.GetString("Zero_Percent_Error_Caption", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
