Imports DalviTra

Public Class frmPeople_Allocation_Maintenance_Detail

#Region "Properties"
    Private Property CurrentUser() As DalviTra.User
    Private Property Allocation() As Time_of_Attendance_Clocking

    Public Property lstCostingsDatesEffectedByChanges As New List(Of Date)

#End Region

#Region "Constructor"
    Public Sub New()
        InitializeComponent()
        AddHandler Load, AddressOf frmPeople_Allocation_Maintenance_Detail_Load
        ' Wired here rather than with Handles. Adding a Handles clause as well would run the save
        ' twice.
        AddHandler cmdSave.Click, AddressOf cmdSave_Click
    End Sub
#End Region

#Region "Functions"
    ''' <summary>
    ''' Shadows, not Overrides: a call through a Form reference reaches the base ShowDialog and
    ''' leaves CurrentUser and Allocation unset. Owner is set first so CenterParent has a form to
    ''' center on.
    ''' </summary>
    Public Shadows Function ShowDialog(ByVal _Owner As Form, _
                                       ByVal _CurrentUser As DalviTra.User, _
                                       ByVal _Allocation As DalviTra.Time_of_Attendance_Clocking) As DialogResult

        Me.CurrentUser = _CurrentUser
        Me.Allocation = _Allocation
        Owner = _Owner
        Return MyBase.ShowDialog()

    End Function


    Public Shadows Sub Show(ByVal _Owner As Form, _
                            ByVal _CurrentUser As DalviTra.User, _
                            ByVal _Allocation As DalviTra.Time_of_Attendance_Clocking)

        Me.CurrentUser = _CurrentUser
        Me.Allocation = _Allocation
        Owner = _Owner
        MyBase.Show()

    End Sub

    ''' <summary>
    ''' Returns False if either check fails. Both checks always run, so the user can see two
    ''' messages. With DateTo Nothing, only the stored-overlap check runs.
    ''' </summary>
    Private Function ValidateDatesDoNotOverlap(ByVal DateFrom As Date, ByVal DateTo As Date?) As Boolean
        Dim RetVal As Boolean = True

        Try
            If DateTo IsNot Nothing Then
                ' Equal start and finish are rejected too.
                If DateFrom >= DateTo Then
                    MessageBox.Show(My.Resources.Strings.DatesCannotOverlap, _
                                    My.Resources.Strings.DatesCannotOverlap_Caption, _
                                    MessageBoxButtons.OK, _
                                    MessageBoxIcon.Hand)

                    RetVal = False
                End If
            End If

            ' Needs a selected person whose value parses as a Guid, and Allocation set by
            ' ShowDialog or Show.
            If Time_of_Attendance_Clocking.ValidateDates(New Guid(cboPerson.SelectedValue.ToString), _
                                                         Allocation.ID, _
                                                         DateFrom, _
                                                         DateTo) = False Then
                MessageBox.Show(My.Resources.Strings.DatesCannotOverlapSQL, _
                                My.Resources.Strings.DatesCannotOverlap_Caption, _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Hand)

                RetVal = False
            End If
            
        Catch ex As Exception
            MessageBox.Show(ex.Message, _
                            "frmProduction_Line_Allocation_Maintenance_Detail.ValidateDatesDoNotOverlap", _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Error)

            Log.Exception(Me.CurrentUser, ex)
        End Try

        Return RetVal
    End Function
#End Region

#Region "Form Events"
    Private Sub chkStillActive_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkStillActive.CheckedChanged
        Try
            ' A still-allocated entry has no finish, so the finish pickers are locked.
            If chkStillActive.Checked Then
                pnlFinishDatetime.Enabled = False
            Else
                pnlFinishDatetime.Enabled = True
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, _
                            "frmProduction_Line_Allocation_Maintenance_Detail.chkStillActive_CheckedChanged", _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Error)

            Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub
#End Region
End Class
