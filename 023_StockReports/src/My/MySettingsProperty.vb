' Returns MySettings.Default as My.Settings, so every use of My.Settings in the part reaches that
' single settings object.
Option Strict On
Option Explicit On

Namespace My

    ''' <summary>My.Settings: the part's settings (the stock report's saved sort), as MySettings.Designer.vb's auto-save expects.</summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>  _
    Friend Module MySettingsProperty

        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")>  _
        Friend ReadOnly Property Settings() As Global.Stock_Reports.My.MySettings
            Get
                Return Global.Stock_Reports.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
