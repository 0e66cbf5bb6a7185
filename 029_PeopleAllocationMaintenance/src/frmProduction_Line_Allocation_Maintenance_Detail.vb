Imports DalviTra
Public Class frmProduction_Line_Allocation_Maintenance_Detail

#Region "Variables"

    Private Property CurrentUser As DalviTra.User
    Private Property Allocation As DalviTra.Production_Line_Person_Allocations
    Public Property lstCostingsDatesEffectedByChanges As List(Of DateTime) = New List(Of DateTime)

#End Region

    Public Sub New()

        InitializeComponent()

        ' Wired here rather than with Handles; adding Handles too would run each handler twice.
        AddHandler Me.Load, AddressOf frmPeople_Allocation_Maintenance_Detail_Load
        AddHandler cmdSave.Click, AddressOf cmdSave_Click

    End Sub

#Region "Forms"


    ' Show the People Allocation form modally to current form
    Public Overloads Function ShowDialog(ByVal _Owner As Form, _CurrentUser As DalviTra.User, ByVal _Allocation As Production_Line_Person_Allocations) As DialogResult


#Region "Assign Passed Variables"
        ' Assigned before the base ShowDialog because Load is raised during that call and needs
        ' these values.
        CurrentUser = _CurrentUser
        Allocation = _Allocation
#End Region

#Region "Set Form Location"

        ' With CenterParent, the form is centred on this owner.
        Me.Owner = _Owner

#End Region
        Return MyBase.ShowDialog()


    End Function


    ' Show the People Allocation form owned by the current form
    Public Overloads Sub Show(ByVal _Owner As Form, _CurrentUser As DalviTra.User, ByVal _Allocation As Production_Line_Person_Allocations)


#Region "Assign Passed Variables"
        CurrentUser = _CurrentUser
        Allocation = _Allocation
#End Region

#Region "Set Form Location"

        Me.Owner = _Owner

#End Region
        MyBase.Show()


    End Sub


#End Region

#Region "Form Specific Code"

    Private Sub chkStillActive_CheckedChanged(sender As Object, e As EventArgs) Handles chkStillActive.CheckedChanged

        ' Finish date and time only apply once the allocation has ended. This runs only when the
        ' box changes, so the panel starts enabled until it is first ticked.
        pnlFinishDatetime.Enabled = Not chkStillActive.Checked

    End Sub

#End Region

End Class
