Option Strict On
Option Explicit On

Namespace My.Resources

    ''' <summary>My.Resources.Strings of the QA facility checks (texts).</summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Strings

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then resourceMan = New Global.System.Resources.ResourceManager("QA_Facility_Checks.Strings", GetType(Strings).Assembly)
                Return resourceMan
            End Get
        End Property

        Friend Property Culture() As Global.System.Globalization.CultureInfo

        Friend ReadOnly Property CheckNotAnsweredBody() As String
            Get
                Return ResourceManager.GetString("CheckNotAnsweredBody", Culture)
            End Get
        End Property

        Friend ReadOnly Property CheckNotAnsweredCaption() As String
            Get
                Return ResourceManager.GetString("CheckNotAnsweredCaption", Culture)
            End Get
        End Property

    End Module
End Namespace
