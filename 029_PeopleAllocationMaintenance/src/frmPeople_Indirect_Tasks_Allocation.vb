' Creates or edits one person's booking of time on an indirect task. ShowDialog or Show stores the
' user and the booking and sets the owner before the form appears. Load then binds the person and
' task lists and, for a booking whose ID is not empty, copies its times and break into the
' controls. Save rebuilds clock-in and clock-out from separate date and time pickers and checks
' them. It then writes the values back into the same booking object the caller passed in and
' records the affected days in a list the caller can read afterwards.
Partial Public Class frmPeople_Indirect_Tasks_Allocation
    Private Property CurrentUser As DalviTra.User
    Private Property Allocation As DalviTra.Person_Time_Of_Attendance_Indirect_Tasks
    ''' <summary>
    ''' Nothing here clears this list, so days pile up across saves for the life of the form. The
    ''' save handler skips days already present.
    ''' </summary>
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

    ''' <summary>
    ''' Works like ShowDialog without waiting. The fields are set first so Load still finds them.
    ''' </summary>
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


    ''' <summary>
    ''' Fills the people and task lists, then shows an existing booking.
    ''' </summary>
    Private Sub frmPeople_Indirect_Tasks_Allocation_Load(sender As Object, e As EventArgs)

        Try

            ' ValueMember and DisplayMember are set before DataSource, so the binding uses them as
            ' soon as the items arrive.
            Me.cboPerson.ValueMember = "ID"
            Me.cboPerson.DisplayMember = "Full Name"
            Me.cboPerson.DataSource = DalviTra.Person.List(True, Me.Allocation.Person)

            Me.cboTask.ValueMember = "ID"
            Me.cboTask.DisplayMember = "Name"
            Me.cboTask.DataSource = DalviTra.Labour_Indirect_Tasks.List(True, Me.Allocation.Task)

            ' An empty ID marks a new booking, which keeps the controls' designer defaults.
            If Me.Allocation.ID <> Guid.Empty Then

                Me.cboPerson.SelectedValue = Me.Allocation.Person
                Me.cboTask.SelectedValue = Me.Allocation.Task

                ' The same timestamp goes into both pickers. Save later takes only the date part
                ' of one and the clock part of the other.
                Me.dtpStartDate.Value = Me.Allocation.ClockedIn
                Me.dtpStartTime.Value = Me.Allocation.ClockedIn

                If Me.Allocation.ClockedOut.HasValue Then
                    Me.dtpFinishDate.Value = Me.Allocation.ClockedOut.Value
                    Me.dtpFinishTime.Value = Me.Allocation.ClockedOut.Value
                End If
                ' Ticking the box for an open booking fires CheckedChanged, which disables the
                ' finish panel.
                Me.chkStillActive.Checked = Not Me.Allocation.ClockedOut.HasValue

                ' The NumericUpDown rejects a value outside its Minimum to Maximum range. The
                ' catch below then reports the error.
                Me.numLunchBreakMinutes.Value = Me.Allocation.LunchMinutes

            End If

        Catch ex As Exception

            MessageBox.Show(ex.Message, "frmPeople_Indirect_Tasks_Allocation.frmPeople_Indirect_Tasks_Allocation_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(Me.CurrentUser, ex)

        End Try

    End Sub

    ''' <summary>
    ''' Refuses a finish that is not after the start, or times that overlap another booking of
    ''' the person; otherwise saves, lists the days touched and closes with OK.
    ''' </summary>
    Private Sub cmdSave_Click(sender As Object, e As EventArgs)

        Try

            If Me.cboPerson.SelectedValue Is Nothing OrElse Me.cboTask.SelectedValue Is Nothing Then
                MessageBox.Show(My.Resources.Strings.Required_Body, My.Resources.Strings.Required_Caption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            Dim PersonID As New Guid(Me.cboPerson.SelectedValue.ToString)
            ' For example, a date picker on day D and a time picker showing 14:30:45.120 give D at
            ' 14:30:45, with the milliseconds dropped.
            Dim ClockedIn As Date = Me.dtpStartDate.Value.Date.Add(New TimeSpan(Me.dtpStartTime.Value.Hour, Me.dtpStartTime.Value.Minute, Me.dtpStartTime.Value.Second))
            Dim ClockedOut As Date? = Nothing
            If Not Me.chkStillActive.Checked Then ClockedOut = Me.dtpFinishDate.Value.Date.Add(New TimeSpan(Me.dtpFinishTime.Value.Hour, Me.dtpFinishTime.Value.Minute, Me.dtpFinishTime.Value.Second))

            ' Equal times are refused, such as 08:00 to 08:00 on the same day. An open booking has
            ' no finish time, so it skips this check.
            If ClockedOut.HasValue AndAlso ClockedIn >= ClockedOut.Value Then
                MessageBox.Show(My.Resources.Strings.DatesCannotOverlap, My.Resources.Strings.DatesCannotOverlap_Caption, MessageBoxButtons.OK, MessageBoxIcon.Hand)
                Exit Sub
            End If

            ' The new values are still only in local variables here, so a refused booking leaves
            ' the Allocation object untouched.
            If Not DalviTra.Person_Time_Of_Attendance_Indirect_Tasks.ValidateProdutionLineDates(PersonID, Me.Allocation.ID, ClockedIn, ClockedOut) Then
                MessageBox.Show(My.Resources.Strings.DatesCannotOverlapSQL, My.Resources.Strings.DatesCannotOverlap_Caption, MessageBoxButtons.OK, MessageBoxIcon.Hand)
                Exit Sub
            End If

            ' The old clock-in day is read before the assignments below overwrite it. For example,
            ' moving a booking from Monday to Tuesday lists both days.
            Dim lstDates As New List(Of Date) From {ClockedIn.Date}
            If Me.Allocation.ID <> Guid.Empty Then lstDates.Add(Me.Allocation.ClockedIn.Date)
            If ClockedOut.HasValue Then lstDates.Add(ClockedOut.Value.Date)

            Me.Allocation.Person = PersonID
            Me.Allocation.Task = New Guid(Me.cboTask.SelectedValue.ToString)
            Me.Allocation.ClockedIn = ClockedIn
            Me.Allocation.ClockedOut = ClockedOut
            Me.Allocation.LunchMinutes = CInt(Me.numLunchBreakMinutes.Value)
            Me.Allocation.Save(Me.CurrentUser)

            ' Days are added only after Save returns, so a save that throws leaves the list
            ' unchanged.
            For Each dtm In lstDates
                If Not Me.lstCostingsDatesEffectedByChanges.Contains(dtm) Then Me.lstCostingsDatesEffectedByChanges.Add(dtm)
            Next

            ' Setting DialogResult closes the modal dialog. Every early exit above leaves it open
            ' for correction.
            Me.DialogResult = DialogResult.OK

        Catch ex As Exception

            MessageBox.Show(ex.Message, "frmPeople_Indirect_Tasks_Allocation.cmdSave_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(Me.CurrentUser, ex)

        End Try

    End Sub

    Private Sub chkStillActive_CheckedChanged(sender As Object, e As EventArgs) Handles chkStillActive.CheckedChanged
        ' A ticked box means no finish time, so the finish pickers are locked. This runs only on
        ' change, so the panel starts enabled while the box starts unticked.
        Me.pnlFinishDatetime.Enabled = (Me.chkStillActive.Checked = False)
    End Sub


End Class
