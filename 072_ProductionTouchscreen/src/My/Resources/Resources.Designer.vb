Option Strict On
Option Explicit On

Namespace My.Resources

    ''' <summary>The part's images (blank placeholders), read by the forms' designers and code.</summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("Production_Touchscreen.Resources", GetType(Resources).Assembly)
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

        Friend ReadOnly Property AddColumns() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("AddColumns", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property AddTable() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("AddTable", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Arrow_Down() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Arrow_Down", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Arrow_Up() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Arrow_Up", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Consus100x100IconShadow() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Consus100x100IconShadow", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property CustomersPNG24() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("CustomersPNG24", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Delete() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Delete", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Edit() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Edit", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property EditTable() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("EditTable", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Edit_Lge() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Edit_Lge", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Eldadex100x100IconShadow() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Eldadex100x100IconShadow", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property GreenTick() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("GreenTick", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property OpenTable() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("OpenTable", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property PalletNew24() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("PalletNew24", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Pallet_Shadow_75px() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Pallet_Shadow_75px", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ProductsPNG24() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ProductsPNG24", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property RemoveTable() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("RemoveTable", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Search() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Search", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property TS_Resume() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("TS_Resume", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property TS_Start() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("TS_Start", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property TS_Stop() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("TS_Stop", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _1363028432_file_search() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_1363028432_file_search", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _500x125FullPNG() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_500x125FullPNG", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _Exit() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_Exit", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property delete_cross___Copy() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("delete_cross___Copy", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property file_search() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("file_search", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property notification_done() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("notification_done", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property notification_done_2() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("notification_done_2", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property notification_error() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("notification_error", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property notification_error_2() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("notification_error_2", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property player_play() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("player_play", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property print_2() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("print_2", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
