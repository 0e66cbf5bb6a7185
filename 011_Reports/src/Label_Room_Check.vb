''' <summary>
''' Typed wrapper over the embedded Label_Room_Check.rpt layout, which CachedLabel_Room_Check
''' creates.
''' </summary>
Public Class Label_Room_Check
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    Public Sub New()
        MyBase.New
    End Sub

    ''' <summary>
    ''' The engine loads the layout by this name. The setter ignores assignments so the class always
    ''' binds to its own file.
    ''' </summary>
    Public Overrides Property ResourceName() As String
        Get
            Return "Label_Room_Check.rpt"
        End Get
        Set (ByVal value As String)
            ' Do nothing
        End Set
    End Property

    Public Overrides Property NewGenerator() As Boolean
        Get
            Return True
        End Get
        Set 
            ' Do nothing
        End Set
    End Property

    ''' <summary>
    ''' Must equal the namespace plus the embedded file name, "Reports" + "Label_Room_Check.rpt".
    ''' </summary>
    Public Overrides Property FullResourceName() As String
        Get
            Return "Reports.Label_Room_Check.rpt"
        End Get
        Set 
            ' do nothing
        End Set
    End Property

End Class
