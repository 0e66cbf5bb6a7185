Option Strict On
Option Explicit On

Namespace My.Resources

    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>  _
    Friend Class Strings

        Private Shared resourceMan As Global.System.Resources.ResourceManager

        Private Shared resourceCulture As Global.System.Globalization.CultureInfo

        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("Product_Label_Check.Strings", GetType(Strings).Assembly)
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

        Friend Shared ReadOnly Property Edit() As String
            Get
                Return ResourceManager.GetString("Edit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property View() As String
            Get
                Return ResourceManager.GetString("View", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NoLabelTypesEnabled() As String
            Get
                Return ResourceManager.GetString("NoLabelTypesEnabled", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NoLabelTypesEnabledCaption() As String
            Get
                Return ResourceManager.GetString("NoLabelTypesEnabledCaption", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property QuestionRequired() As String
            Get
                Return ResourceManager.GetString("QuestionRequired", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property LabelTypeRequired() As String
            Get
                Return ResourceManager.GetString("LabelTypeRequired", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property QuestionExists() As String
            Get
                Return ResourceManager.GetString("QuestionExists", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Saved() As String
            Get
                Return ResourceManager.GetString("Saved", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SaveFailed() As String
            Get
                Return ResourceManager.GetString("SaveFailed", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
