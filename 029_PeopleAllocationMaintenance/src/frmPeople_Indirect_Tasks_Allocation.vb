Partial Public Class frmPeople_Indirect_Tasks_Allocation
    Private Property CurrentUser As DalviTra.User
    Private Property Allocation As DalviTra.Person_Time_Of_Attendance_Indirect_Tasks
    Public Property lstCostingsDatesEffectedByChanges As New List(Of Date)

    Public Sub New()

        InitializeComponent()

        AddHandler Me.Load, AddressOf frmPeople_Indirect_Tasks_Allocation_Load
        ' Save has no DialogResult in the designer, so the dialog stays open until code closes it.
        AddHandler Me.cmdSave.Click, AddressOf cmdSave_Click

    End Sub

    ''' <summary>
    ''' User and allocation are stored before the base call, so they are already set when Load runs.
    ''' </summary>
    Public Shadows Function ShowDialog(_Owner As Form, _CurrentUser As DalviTra.User, _Allocation As DalviTra.Person_Time_Of_Attendance_Indirect_Tasks) As DialogResult

        Try

            Me.CurrentUser = _CurrentUser

            Me.Allocation = _Allocation

            Me.Owner = _Owner

            Return MyBase.ShowDialog()

        Catch ex As Exception

            Throw

        End Try

    End Function

    Public Shadows Sub Show(_Owner As Form, _CurrentUser As DalviTra.User, _Allocation As DalviTra.Person_Time_Of_Attendance_Indirect_Tasks)

        Try

            Me.CurrentUser = _CurrentUser

            Me.Allocation = _Allocation

            Me.Owner = _Owner

            MyBase.Show()

        Catch ex As Exception

            Throw

        End Try

    End Sub


    Private Sub chkStillActive_CheckedChanged(sender As Object, e As EventArgs) Handles chkStillActive.CheckedChanged
        ' A ticked box means no finish time, so the finish pickers are locked. This runs only on
        ' change, so the panel starts enabled while the box starts unticked.
        Me.pnlFinishDatetime.Enabled = (Me.chkStillActive.Checked = False)
    End Sub


End Class
