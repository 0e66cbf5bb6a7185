' Edits one attendance clocking for a person. The caller opens the form through the shadowed Show
' or ShowDialog, which store the user and the clocking before the form loads. Load fills the
' person and site lists and copies an existing clocking's values into the controls. Save builds a
' start and an optional finish from separate date and time pickers and checks them with
' ValidateDatesDoNotOverlap. It then writes them into the same clocking object, saves it, and adds
' each day touched once to a public list the caller can read after the form closes.
Imports DalviTra

Public Class frmPeople_Allocation_Maintenance_Detail

#Region "Properties"
    Private Property CurrentUser() As DalviTra.User
    ''' <summary>
    ''' The clocking being edited. An ID of Guid.Empty marks a new one. Save changes this object in
    ''' place, so the caller's reference sees the new values.
    ''' </summary>
    Private Property Allocation() As Time_of_Attendance_Clocking

    ''' <summary>
    ''' Days whose labour costing may need recalculating. The list grows across every successful
    ''' save on this form instance and never holds the same date twice.
    ''' </summary>
    Public Property lstCostingsDatesEffectedByChanges As New List(Of Date)

#End Region

#Region "Constructor"
    Public Sub New()
        InitializeComponent()
        AddHandler Load, AddressOf frmPeople_Allocation_Maintenance_Detail_Load
        AddHandler cmdSave.Click, AddressOf cmdSave_Click
    End Sub
#End Region

#Region "Functions"
    ''' <summary>
    ''' User and clocking are set before the base call because the Load handler, raised as the form
    ''' is shown, reads Allocation at once.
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
    ''' Returns False if the finish is not after the start, if
    ''' Time_of_Attendance_Clocking.ValidateDates rejects the range for the selected person and this
    ''' clocking's ID, or if either step throws. Both checks run, so two messages can appear in
    ''' turn. A null DateTo, meaning still active, skips the first check.
    ''' </summary>
    Private Function ValidateDatesDoNotOverlap(ByVal DateFrom As Date, ByVal DateTo As Date?) As Boolean
        Dim RetVal As Boolean = True

        Try
            If DateTo IsNot Nothing Then
                If DateFrom >= DateTo Then
                    MessageBox.Show(My.Resources.Strings.DatesCannotOverlap, _
                                    My.Resources.Strings.DatesCannotOverlap_Caption, _
                                    MessageBoxButtons.OK, _
                                    MessageBoxIcon.Hand)

                    RetVal = False
                End If
            End If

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
            RetVal = False
        End Try

        Return RetVal
    End Function
#End Region

#Region "Form Events"
    ''' <summary>
    ''' Fills the lists, then shows an existing clocking. Its person stays fixed, since an update
    ''' changes only the site, times and lunch minutes.
    ''' </summary>
    Private Sub frmPeople_Allocation_Maintenance_Detail_Load(ByVal sender As Object, ByVal e As EventArgs)
        Try
            cboPerson.ValueMember = "ID"
            cboPerson.DisplayMember = "Full Name"
            cboPerson.DataSource = Person.List(True, Allocation.Person)

            cboSite.ValueMember = "ID"
            cboSite.DisplayMember = "Name"
            cboSite.DataSource = DalviTra.Site.List()

            ' Only an existing clocking is copied into the controls. A new one keeps the designer
            ' defaults.
            If Allocation.ID <> Guid.Empty Then
                cboPerson.SelectedValue = Allocation.Person
                cboPerson.Enabled = False
                cboSite.SelectedValue = Allocation.Site

                dtpStartDate.Value = Allocation.Clocked_In
                dtpStartTime.Value = Allocation.Clocked_In

                ' Date.MinValue stands for no clock-out. In that case the finish pickers keep
                ' their defaults and the still-active box is ticked, which disables the finish
                ' panel through its CheckedChanged handler.
                If Allocation.Clocked_Out > Date.MinValue Then
                    dtpFinishDate.Value = Allocation.Clocked_Out
                    dtpFinishTime.Value = Allocation.Clocked_Out
                End If
                chkStillActive.Checked = (Allocation.Clocked_Out = Date.MinValue)

                numLunchBreakMinutes.Value = Allocation.LunchMinutes
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, _
                            "frmPeople_Allocation_Maintenance_Detail.frmPeople_Allocation_Maintenance_Detail_Load", _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Error)

            Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Saves the clocking with the times given here (the maintenance save, which leaves the
    ''' person's tasks and line allocations as they are). The days touched are listed for the
    ''' labour costing recalculation.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As EventArgs)
        Try
            If cboPerson.SelectedValue Is Nothing OrElse cboSite.SelectedValue Is Nothing Then
                MessageBox.Show(My.Resources.Strings.Required_Body, _
                                My.Resources.Strings.Required_Caption, _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            ' Takes the day from the date picker and the hours, minutes and seconds from the time
            ' picker, dropping milliseconds. For example, a date picker showing 12 Mar 16:40 and a
            ' time picker at 07:30:15 give 12 Mar 07:30:15.
            Dim DateFrom As Date = dtpStartDate.Value.Date.Add(New TimeSpan(dtpStartTime.Value.Hour, dtpStartTime.Value.Minute, dtpStartTime.Value.Second))
            Dim DateTo As Date? = Nothing
            If Not chkStillActive.Checked Then DateTo = dtpFinishDate.Value.Date.Add(New TimeSpan(dtpFinishTime.Value.Hour, dtpFinishTime.Value.Minute, dtpFinishTime.Value.Second))

            If Not ValidateDatesDoNotOverlap(DateFrom, DateTo) Then Exit Sub

            ' Collects the new start day, the old start day for an existing clocking, and the
            ' finish day. Moving a clocking from 3 Mar to 4 Mar, ending 5 Mar, gives 4, 3 and 5
            ' Mar. The old day is read here, before Clocked_In is overwritten below.
            Dim lstDates As New List(Of Date) From {DateFrom.Date}
            If Allocation.ID = Guid.Empty Then
                ' The person is taken from the combo only for a new clocking. An existing clocking
                ' keeps its person, matching the disabled combo.
                Allocation.Person = New Guid(cboPerson.SelectedValue.ToString)
            Else
                lstDates.Add(Allocation.Clocked_In.Date)
            End If
            If DateTo.HasValue Then lstDates.Add(DateTo.Value.Date)

            Allocation.Site = New Guid(cboSite.SelectedValue.ToString)
            Allocation.Clocked_In = DateFrom
            ' A still-active clocking is stored with Date.MinValue, the same marker Load tests.
            Allocation.Clocked_Out = If(DateTo, Date.MinValue)
            Allocation.LunchMinutes = CInt(numLunchBreakMinutes.Value)
            Allocation.Save(Me.CurrentUser, True)

            ' Duplicates are skipped here, so a clocking that starts and ends on one day adds that
            ' day once.
            For Each dtm In lstDates
                If Not lstCostingsDatesEffectedByChanges.Contains(dtm) Then lstCostingsDatesEffectedByChanges.Add(dtm)
            Next

            ' Setting DialogResult closes a modal dialog with OK. On any earlier exit or exception
            ' the form stays open.
            DialogResult = DialogResult.OK

        Catch ex As Exception
            MessageBox.Show(ex.Message, _
                            "frmPeople_Allocation_Maintenance_Detail.cmdSave_Click", _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Error)

            Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub

    Private Sub chkStillActive_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkStillActive.CheckedChanged
        Try
            ' Ticked means no clock-out, so the finish pickers are disabled and Save leaves DateTo
            ' as Nothing.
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
