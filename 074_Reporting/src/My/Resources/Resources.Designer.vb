Option Strict On
Option Explicit On

Namespace My.Resources

    '''<summary>My.Resources.Resources: the part's images (blank placeholders), read under the name "Reporting.Resources".</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>  _
    Friend Class Resources

        Private Shared resourceMan As Global.System.Resources.ResourceManager

        Private Shared resourceCulture As Global.System.Globalization.CultureInfo

        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("Reporting.Resources", GetType(Resources).Assembly)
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

        Friend Shared ReadOnly Property Search() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Search", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property print() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("print", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property delete_cross() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("delete_cross", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property
    End Class
End Namespace
