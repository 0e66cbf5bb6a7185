Option Strict On
Option Explicit On

Namespace My

    ''' <summary>My.Settings: the part's settings (it has none of its own), as MySettings.Designer.vb's auto-save expects.</summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>  _
    Friend Module MySettingsProperty

        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")>  _
        Friend ReadOnly Property Settings() As Global.Import_Export_Data.My.MySettings
            Get
                Return Global.Import_Export_Data.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
