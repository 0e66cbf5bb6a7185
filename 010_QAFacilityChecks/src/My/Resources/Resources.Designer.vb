Option Strict On
Option Explicit On

Namespace My.Resources

    ''' <summary>My.Resources.Resources of the QA facility checks (images).</summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then resourceMan = New Global.System.Resources.ResourceManager("QA_Facility_Checks.Resources", GetType(Resources).Assembly)
                Return resourceMan
            End Get
        End Property

        Friend Property Culture() As Global.System.Globalization.CultureInfo

        Friend ReadOnly Property Add() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Add", Culture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Question() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Question", Culture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Search() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Search", Culture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property delete_cross() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("delete_cross", Culture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property print() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("print", Culture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property save_small() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("save_small", Culture), Global.System.Drawing.Bitmap)
            End Get
        End Property

    End Module
End Namespace
