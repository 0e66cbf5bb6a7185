Option Strict On
Option Explicit On

Namespace My

    ''' <summary>
    ''' The user's own choices on the QA check screens, kept between runs: whether a check prints
    ''' to the printer (rather than exporting a PDF) and the check window's state.
    ''' </summary>
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property QChecksPrintToPrinter() As Boolean
            Get
                Return CType(Me("QChecksPrintToPrinter"), Boolean)
            End Get
            Set
                Me("QChecksPrintToPrinter") = Value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("Normal")>
        Public Property WindowState() As Global.System.Windows.Forms.FormWindowState
            Get
                Return CType(Me("WindowState"), Global.System.Windows.Forms.FormWindowState)
            End Get
            Set
                Me("WindowState") = Value
            End Set
        End Property
    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module MySettingsProperty
        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")>
        Friend ReadOnly Property Settings() As Global.QA_Product_Checks.My.MySettings
            Get
                Return Global.QA_Product_Checks.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
