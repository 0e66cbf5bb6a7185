Option Strict On
Option Explicit On

Namespace My.Resources

    '''<summary>
    '''  The part's message texts, by the names the forms use.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module _String

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("Supplier_Maintenance._String", GetType(_String).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property

        Friend ReadOnly Property Cannot_Modify_Repack_Supplier() As String
            Get
                Return ResourceManager.GetString("Cannot_Modify_Repack_Supplier", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Cannot_Modify_Repack_Supplier_Caption() As String
            Get
                Return ResourceManager.GetString("Cannot_Modify_Repack_Supplier_Caption", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Delete_Supplier_Body() As String
            Get
                Return ResourceManager.GetString("Delete_Supplier_Body", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Delete_Supplier_Caption() As String
            Get
                Return ResourceManager.GetString("Delete_Supplier_Caption", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Security_Check_Body() As String
            Get
                Return ResourceManager.GetString("Security_Check_Body", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Security_Check_Caption() As String
            Get
                Return ResourceManager.GetString("Security_Check_Caption", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Security_Startup_Body() As String
            Get
                Return ResourceManager.GetString("Security_Startup_Body", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Security_Startup_Caption() As String
            Get
                Return ResourceManager.GetString("Security_Startup_Caption", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
