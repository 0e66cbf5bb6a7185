' My.Settings for the part: the property the settings designer puts beside MySettings. The part
' reads no setting values.
Namespace My

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(),
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>
    Friend Module MySettingsProperty

        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")>
        Friend ReadOnly Property Settings() As Global.Label_Room_Checks.My.MySettings
            Get
                Return Global.Label_Room_Checks.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
