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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Positive_Release.Strings", GetType(Strings).Assembly)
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

        Friend Shared ReadOnly Property Positive_Release_Not_Found_Body() As String
            Get
                Return ResourceManager.GetString("Positive_Release_Not_Found_Body", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Positive_Release_Not_Found_Caption() As String
            Get
                Return ResourceManager.GetString("Positive_Release_Not_Found_Caption", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Pallet_Not_Found_Body() As String
            Get
                Return ResourceManager.GetString("Pallet_Not_Found_Body", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Pallet_Not_Found_Caption() As String
            Get
                Return ResourceManager.GetString("Pallet_Not_Found_Caption", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Pallet_Number_Invalid_Body() As String
            Get
                Return ResourceManager.GetString("Pallet_Number_Invalid_Body", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Pallet_Number_Invalid_Caption() As String
            Get
                Return ResourceManager.GetString("Pallet_Number_Invalid_Caption", resourceCulture)
            End Get
        End Property

    End Class
End Namespace
