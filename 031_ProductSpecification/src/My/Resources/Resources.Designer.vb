Option Strict On
Option Explicit On

Namespace My.Resources

    '''<summary>
    '''  The part's images (blank placeholders), read by the designers and the status lights.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("Product_Specification.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = Value
            End Set
        End Property

        Friend ReadOnly Property Add() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Add", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Delete() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Delete", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property delete_cross() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("delete_cross", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Edit() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Edit", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property GreenLight_Left() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("GreenLight_Left", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property GreenLight_Right() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("GreenLight_Right", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Info_100x100px() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Info_100x100px", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property OrangeLight_Left() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("OrangeLight_Left", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property OrangeLight_Right() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("OrangeLight_Right", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Question() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Question", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property RedLight_Left() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("RedLight_Left", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property RedLight_Right() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("RedLight_Right", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property save_small() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("save_small", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Search() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Search", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
