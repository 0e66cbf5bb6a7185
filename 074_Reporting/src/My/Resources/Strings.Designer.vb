Option Strict On
Option Explicit On

Namespace My.Resources

    '''<summary>My.Resources.Strings: the part's texts, read under the name "Reporting.Strings".</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>  _
    Friend Class Strings

        Private Shared resourceMan As Global.System.Resources.ResourceManager

        Private Shared resourceCulture As Global.System.Globalization.CultureInfo

        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("Reporting.Strings", GetType(Strings).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property

        Friend Shared ReadOnly Property All() As String
            Get
                Return ResourceManager.GetString("All", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ConsignmentCommonDenominatorUnits() As String
            Get
                Return ResourceManager.GetString("ConsignmentCommonDenominatorUnits", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Date_Range_Error_Body() As String
            Get
                Return ResourceManager.GetString("Date_Range_Error_Body", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Date_Range_Error_Caption() As String
            Get
                Return ResourceManager.GetString("Date_Range_Error_Caption", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorTitle() As String
            Get
                Return ResourceManager.GetString("ErrorTitle", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property RawCommonDenominatorUnits() As String
            Get
                Return ResourceManager.GetString("RawCommonDenominatorUnits", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
