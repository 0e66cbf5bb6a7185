Option Strict On
Option Explicit On

Namespace My

    ''' <summary>
    ''' The terminal's own settings, kept per user between runs: the production lines this terminal
    ''' shows (their IDs, chosen on frmActiveLinesMaintenance) and the database it connects to
    ''' (edited on frmSQLConnection; by default the database stand-in on this machine).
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
         Global.System.Configuration.DefaultSettingValueAttribute("<?xml version=""1.0"" encoding=""utf-16""?><ArrayOfString xmlns:xsi=""http://www.w3.org/2001/XMLSchema-instance"" xmlns:xsd=""http://www.w3.org/2001/XMLSchema"" />")>
        Public Property ProductionLines() As Global.System.Collections.Specialized.StringCollection
            Get
                Return CType(Me("ProductionLines"), Global.System.Collections.Specialized.StringCollection)
            End Get
            Set
                Me("ProductionLines") = Value
            End Set
        End Property

        ' The order board's background (frmOrders' designer).
        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("White")>
        Public Property BackgroundColour() As Global.System.Drawing.Color
            Get
                Return CType(Me("BackgroundColour"), Global.System.Drawing.Color)
            End Get
            Set
                Me("BackgroundColour") = Value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("Data Source=127.0.0.1,1433;Initial Catalog=enterprise;User ID=sa;Password=sa;Pooling=false")>
        Public Property TouchscreenConnectionString() As String
            Get
                Return CType(Me("TouchscreenConnectionString"), String)
            End Get
            Set
                Me("TouchscreenConnectionString") = Value
            End Set
        End Property
    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module MySettingsProperty

        Friend ReadOnly Property Settings() As Global.Production_Touchscreen.My.MySettings
            Get
                Return Global.Production_Touchscreen.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
