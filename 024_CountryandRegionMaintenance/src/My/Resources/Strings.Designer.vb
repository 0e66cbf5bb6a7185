Option Strict On
Option Explicit On


Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "16.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Friend Class Strings

        Private Shared resourceMan As Global.System.Resources.ResourceManager

        Private Shared resourceCulture As Global.System.Globalization.CultureInfo

        Friend Sub New()
        End Sub

        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Country_and_Region_Maintenance.Strings", GetType(Strings).Assembly)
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

        Friend Shared ReadOnly Property Add_Region_Body() As String
            Get
                Return ResourceManager.GetString("Add_Region_Body", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Add_Region_Caption() As String
            Get
                Return ResourceManager.GetString("Add_Region_Caption", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Delete_Region_Body() As String
            Get
                Return ResourceManager.GetString("Delete_Region_Body", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Delete_Region_Caption() As String
            Get
                Return ResourceManager.GetString("Delete_Region_Caption", resourceCulture)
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

        Friend Shared ReadOnly Property Region_County_Disabled_Body() As String
            Get
                Return ResourceManager.GetString("Region_County_Disabled_Body", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Region_County_Disabled_Caption() As String
            Get
                Return ResourceManager.GetString("Region_County_Disabled_Caption", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Region_Updated_Body() As String
            Get
                Return ResourceManager.GetString("Region_Updated_Body", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property REgion_Updated_Caption() As String
            Get
                Return ResourceManager.GetString("REgion_Updated_Caption", resourceCulture)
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
    End Class
End Namespace
