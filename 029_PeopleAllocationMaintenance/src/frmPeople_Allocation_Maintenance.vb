' Maintains one person's labour records for a single day, in one of three modes chosen by option
' buttons: direct production-line allocations, attendance clockings, or indirect-task time.
' LoadData fills the grid from the chosen mode's list method for the picked day and person. Every
' filter change, add, edit and delete ends by calling it again. Add and edit pass an entity to a
' modal detail form and, when it returns OK, merge the dates it reports into
' lstCostingsDatesEffectedByChanges; delete adds the removed entry's day itself. When the form
' closes, each collected day and the days after it up to today go to the labour costing
' calculation, skipping days already run.
Imports DalviTra
Imports Interfaces

Public Class frmPeople_Allocation_Maintenance

    ''' <summary>
    ''' Backing field set by the Show and ShowDialog overloads. It is read by Load for the role
    ''' check, handed to every detail form, used when logging exceptions and passed to the costing
    ''' calculations on close.
    ''' </summary>
    Private _CurrentUser As User

#Region "Properities"
    Private Property CurrentUser As User
        Get
            Return _CurrentUser
        End Get
        Set(value As User)
            _CurrentUser = value
        End Set
    End Property

    ''' <summary>
    ''' Days whose labour costings must be recalculated. Add, edit and delete fill it, and
    ''' FormClosing sorts and consumes it.
    ''' </summary>
    Public Property lstCostingsDatesEffectedByChanges As New List(Of Date)
#End Region

#Region "Constructors"
    Public Sub New()
        InitializeComponent()
        ' cmdDelete_Click has no Handles clause, so this is its only wiring; adding another would
        ' run a delete twice per click.
        AddHandler cmdDelete.Click, AddressOf cmdDelete_Click
    End Sub

    ''' <summary>
    ''' The user must be assigned before MyBase.ShowDialog because Load runs during the show and
    ''' closes the form when CurrentUser is Nothing. Owner is dereferenced to copy its window state
    ''' and border style, so a Nothing _Owner throws here.
    ''' </summary>
    Public Overloads Function ShowDialog(_Owner As Form, _CurrentUser As User) As DialogResult
        CurrentUser = _CurrentUser

        Owner = _Owner
        WindowState = Owner.WindowState
        FormBorderStyle = Owner.FormBorderStyle

        Return MyBase.ShowDialog()
    End Function
    ''' <summary>
    ''' Modeless twin of ShowDialog with the same ordering: the user and owner are set before
    ''' MyBase.Show raises Load.
    ''' </summary>
    Public Overloads Sub Show(_Owner As Form, _CurrentUser As User)
        CurrentUser = _CurrentUser

        Owner = _Owner
        WindowState = Owner.WindowState
        FormBorderStyle = Owner.FormBorderStyle

        MyBase.Show()
    End Sub

#End Region

#Region "Methods"
    Private Sub frmPeople_Allocation_Maintenance_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' The licence check runs before the user checks, so an unlicensed install closes
            ' without loading any data.
            If Not PritaRia.Licensed_Modules.Labour Then
                MessageBox.Show(My.Resources.Strings.License_Body, My.Resources.Strings.License_Caption, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Close()
                Exit Sub
            End If

            'Exit if no user
            If CurrentUser Is Nothing Then
                MessageBox.Show(My.Resources.Strings.Security_Startup_Body, My.Resources.Strings.Security_Startup_Caption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Me.Close()
                Exit Sub
            ElseIf Not CurrentUser.IsInRole("Admin") AndAlso
                    Not CurrentUser.IsInRole("Labour") AndAlso
                    Not CurrentUser.IsInRole("HR") Then
                ' Reached only when the user holds none of Admin, Labour or HR; any one of those
                ' roles is enough to continue.
                MessageBox.Show(My.Resources.Strings.Security_Check_Body, My.Resources.Strings.Security_Check_Caption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Me.Close()
                Exit Sub
            End If

            ' Setting the date raises ValueChanged, which calls LoadData; the person combo is not
            ' bound yet, so that call finds no selected person.
            dtpDate.Value = Now()

            Dim dtbPerson = Person.List(True, Nothing, Nothing, Nothing)

            ' An "All" row with Guid.Empty as its ID is inserted at the top. Guid.Empty parses
            ' like any other ID, so LoadData passes it straight to the list methods.
            Dim dr As DataRow = dtbPerson.NewRow
            dr("ID") = Guid.Empty
            dr("Full Name") = My.Resources.Strings.All
            dtbPerson.Rows.InsertAt(dr, 0)

            cboPerson.ValueMember = "ID"
            cboPerson.DisplayMember = "Full Name"
            cboPerson.DataSource = dtbPerson

            LoadData()

            AddHandler dgvPeopleAllocation.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp

        Catch ex As Exception
            ' A failure during Load is shown and logged, but the form stays open.
            MessageBox.Show(ex.Message, "frmPeople_Allocation_Maintenance.frmPeople_Allocation_Maintenance_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub LoadData()
        Try

            ' The grid is cleared first, so a filter that yields no list (no person, a non-Guid
            ' value, no option checked) leaves it empty rather than showing the previous results.
            dgvPeopleAllocation.DataSource = Nothing

            ' For a Date, Nothing means DateTime.MinValue, so this only rejects a picker holding
            ' that default.
            If dtpDate.Value <> Nothing AndAlso cboPerson.SelectedValue IsNot Nothing Then
                Dim g As Guid
                ' A selected value that doesn't parse as a Guid skips loading, leaving the grid
                ' empty.
                If Guid.TryParse(cboPerson.SelectedValue.ToString, g) Then

                    Dim personID As New Guid
                    Guid.TryParse(cboPerson.SelectedValue.ToString, personID)

                    Dim p As New Person(personID)
                    If optDirect.Checked Then
                        ' Each mode queries one whole day. For a pick at 14:30, Date gives
                        ' 00:00:00 of that day, and AddDays(1).AddSeconds(-1) gives 23:59:59 of
                        ' the same day.
                        dgvPeopleAllocation.DataSource = Production_Line_Person_Allocations.List(Nothing, personID, dtpDate.Value.Date, dtpDate.Value.Date.AddDays(1).AddSeconds(-1), Nothing)
                    ElseIf optIndirect.Checked Then
                        ' The clocking list takes the Person built above rather than the bare ID.
                        dgvPeopleAllocation.DataSource = Time_of_Attendance_Clocking.List(p, dtpDate.Value.Date, dtpDate.Value.Date.AddDays(1).AddSeconds(-1))
                    ElseIf optIndirectTasks.Checked Then
                        dgvPeopleAllocation.DataSource = Person_Time_Of_Attendance_Indirect_Tasks.List(Nothing, personID, dtpDate.Value.Date, dtpDate.Value.Date.AddDays(1).AddSeconds(-1))
                    End If

                    ' This also runs when no option is checked; the grid then has no columns, and
                    ' the formatter does nothing.
                    AddFormatToColumns()

                End If
            End If

        Catch ex As Exception
            ' Rethrown to the caller; every event handler that calls LoadData shows and logs the
            ' error itself.
            Throw ex
        End Try
    End Sub

    Private Sub AddFormatToColumns()
        Try

            If dgvPeopleAllocation.Columns.Count > 0 Then

                ' Visibility is reset on each load, then Guid columns are hidden. They remain in
                ' the grid because edit and delete read the "ID" cell by name.
                For Each col As DataGridViewColumn In dgvPeopleAllocation.Columns
                    col.Visible = True
                    If col.ValueType Is GetType(System.Guid) Then col.Visible = False
                Next

                ' The fill column is added only once. When it already exists from an earlier load,
                ' it is moved to the last display position so it stays after the data columns of
                ' the new source.
                If dgvPeopleAllocation.Columns("Spacer") Is Nothing Then
                    Dim col = New DataGridViewTextBoxColumn()
                    col.Name = "Spacer"
                    col.HeaderText = String.Empty
                    col.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

                    dgvPeopleAllocation.Columns.Add(col)
                Else
                    dgvPeopleAllocation.Columns("Spacer").DisplayIndex = dgvPeopleAllocation.Columns.Count - 1
                End If

            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

#End Region

#Region "User Interface"
    Private Sub cmdEdit_Click(sender As Object, e As EventArgs) Handles cmdEdit.Click
        Try

            ' With an empty grid no dialog opens; only the reload below runs.
            If dgvPeopleAllocation.Rows IsNot Nothing AndAlso dgvPeopleAllocation.Rows.Count > 0 Then

                Dim dgvr As New DataGridViewRow
                ' Without a selection, the first row is used and marked as selected.
                If dgvPeopleAllocation.SelectedRows IsNot Nothing AndAlso dgvPeopleAllocation.SelectedRows.Count > 0 Then
                    dgvr = dgvPeopleAllocation.SelectedRows(0)
                Else
                    dgvr = dgvPeopleAllocation.Rows(0)
                    dgvr.Selected = True
                End If

                If optDirect.Checked Then
                    ' The ID cell text becomes a Guid; a value that isn't a Guid throws, which the
                    ' Catch below shows and logs.
                    Dim ent As New Production_Line_Person_Allocations(New Guid(dgvr.Cells("ID").Value.ToString))

                    Dim frmDetail As New frmProduction_Line_Allocation_Maintenance_Detail()
                    If frmDetail.ShowDialog(Me, CurrentUser, ent) = DialogResult.OK Then
                        ' Dates are merged only when the detail form returns OK; a day already in
                        ' the list is skipped, and this branch stores just the date part.
                        If frmDetail.lstCostingsDatesEffectedByChanges.Count > 0 Then
                            For Each dtm In frmDetail.lstCostingsDatesEffectedByChanges
                                If Not lstCostingsDatesEffectedByChanges.Contains(dtm.Date) Then
                                    lstCostingsDatesEffectedByChanges.Add(dtm.Date)
                                End If
                            Next
                        End If
                    End If

                ElseIf optIndirect.Checked Then
                    Dim ent As New Time_of_Attendance_Clocking(New Guid(dgvr.Cells("ID").Value.ToString))

                    Dim frmDetail As New frmPeople_Allocation_Maintenance_Detail()
                    If frmDetail.ShowDialog(Me, CurrentUser, ent) = DialogResult.OK Then
                        If frmDetail.lstCostingsDatesEffectedByChanges.Count > 0 Then
                            For Each dtm In frmDetail.lstCostingsDatesEffectedByChanges
                                If Not lstCostingsDatesEffectedByChanges.Contains(dtm.Date) Then
                                    lstCostingsDatesEffectedByChanges.Add(dtm)
                                End If
                            Next
                        End If
                    End If

                ElseIf optIndirectTasks.Checked Then
                    Dim ent As New Person_Time_Of_Attendance_Indirect_Tasks(New Guid(dgvr.Cells("ID").Value.ToString))

                    Dim frmDetail As New frmPeople_Indirect_Tasks_Allocation()
                    If frmDetail.ShowDialog(Me, CurrentUser, ent) = DialogResult.OK Then
                        If frmDetail.lstCostingsDatesEffectedByChanges.Count > 0 Then
                            For Each dtm In frmDetail.lstCostingsDatesEffectedByChanges
                                If Not lstCostingsDatesEffectedByChanges.Contains(dtm.Date) Then
                                    lstCostingsDatesEffectedByChanges.Add(dtm)
                                End If
                            Next
                        End If
                    End If

                End If

            End If

            ' The reload runs even when the dialog was cancelled or the grid was empty.
            LoadData()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "frmPeople_Allocation_Maintenance.cmdEdit_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdNew_Click(sender As Object, e As EventArgs) Handles cmdNew.Click
        Try
            If optDirect.Checked Then
                ' A new, empty entity; the detail form fills it in.
                Dim ent As New Production_Line_Person_Allocations()

                Dim frmDetail As New frmProduction_Line_Allocation_Maintenance_Detail()
                If frmDetail.ShowDialog(Me, CurrentUser, ent) = DialogResult.OK Then
                    If frmDetail.lstCostingsDatesEffectedByChanges.Count > 0 Then
                        For Each dtm In frmDetail.lstCostingsDatesEffectedByChanges
                            If Not lstCostingsDatesEffectedByChanges.Contains(dtm.Date) Then
                                lstCostingsDatesEffectedByChanges.Add(dtm.Date)
                            End If
                        Next
                    End If
                End If

            ElseIf optIndirect.Checked Then
                Dim ent As New Time_of_Attendance_Clocking()

                Dim frmDetail As New frmPeople_Allocation_Maintenance_Detail()
                If frmDetail.ShowDialog(Me, CurrentUser, ent) = DialogResult.OK Then
                    For Each dtm In frmDetail.lstCostingsDatesEffectedByChanges
                        If Not lstCostingsDatesEffectedByChanges.Contains(dtm.Date) Then
                            lstCostingsDatesEffectedByChanges.Add(dtm.Date)
                        End If
                    Next
                End If

            ElseIf optIndirectTasks.Checked Then
                Dim ent As New Person_Time_Of_Attendance_Indirect_Tasks()

                Dim frmDetail As New frmPeople_Indirect_Tasks_Allocation()
                If frmDetail.ShowDialog(Me, CurrentUser, ent) = DialogResult.OK Then
                    For Each dtm In frmDetail.lstCostingsDatesEffectedByChanges
                        If Not lstCostingsDatesEffectedByChanges.Contains(dtm.Date) Then
                            lstCostingsDatesEffectedByChanges.Add(dtm.Date)
                        End If
                    Next
                End If

            End If

            LoadData()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "frmPeople_Allocation_Maintenance.cmdNew_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdDelete_Click(sender As Object, e As EventArgs)
        Try
            ' Deletes the selected entry of the shown mode, after a confirmation. Its day is queued
            ' for the labour costing recalculation like an edited one.
            If dgvPeopleAllocation.SelectedRows Is Nothing OrElse dgvPeopleAllocation.SelectedRows.Count = 0 Then Exit Sub

            ' The ID is read before the confirmation, so a row without a parseable ID throws
            ' before the user is asked.
            Dim ID As New Guid(dgvPeopleAllocation.SelectedRows(0).Cells("ID").Value.ToString)

            If MessageBox.Show(My.Resources.Strings.Delete_Body, My.Resources.Strings.Delete_Caption, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then Exit Sub

            ' The day is read from the entity loaded by ID before Delete runs: the start date for
            ' direct allocations, the clock-in time for the other two modes.
            Dim dtm As Date
            If optDirect.Checked Then
                Dim ent As New Production_Line_Person_Allocations(ID)
                dtm = ent.StartDate
                ent.Delete()
            ElseIf optIndirect.Checked Then
                Dim ent As New Time_of_Attendance_Clocking(ID)
                dtm = ent.Clocked_In
                ent.Delete()
            ElseIf optIndirectTasks.Checked Then
                Dim ent As New Person_Time_Of_Attendance_Indirect_Tasks(ID)
                dtm = ent.ClockedIn
                ent.Delete()
            Else
                ' With no mode checked, nothing is deleted and no day is queued.
                Exit Sub
            End If

            If Not lstCostingsDatesEffectedByChanges.Contains(dtm.Date) Then
                lstCostingsDatesEffectedByChanges.Add(dtm.Date)
            End If

            LoadData()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "frmPeople_Allocation_Maintenance.cmdDelete_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub frmPeople_Allocation_Maintenance_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        Try
            ' A wait cursor is shown while the calculations run; Finally restores the arrow even
            ' after an error.
            Cursor = Cursors.WaitCursor

            Dim lstLabourCostingsProcessed As New List(Of Date)

            If lstCostingsDatesEffectedByChanges.Count > 0 Then
                ' Sorting puts the earliest day first. That run walks forward through today and
                ' records each day it covers, so later queued days it already reached are skipped.
                ' Example: queued yesterday and the day before give three runs (day before,
                ' yesterday, today), not five.
                lstCostingsDatesEffectedByChanges.Sort()
                For Each dtm In lstCostingsDatesEffectedByChanges

                    ' A new Labour object is created for each queued date, before the skip test.
                    Dim l = New DalviTra.Labour(CurrentUser)
                    If lstLabourCostingsProcessed.Contains(dtm) Then Continue For

                    ' Days after today never enter this loop, so a queued future day triggers no
                    ' calculation.
                    Do While dtm.Date <= Now.Date
                        lstLabourCostingsProcessed.Add(dtm)
                        ' Each call covers one whole day, from its midnight to 23:59:59.
                        l.RunCalculations(dtm, dtm.Date.AddDays(1).AddSeconds(-1), CurrentUser, True)
                        dtm = dtm.AddDays(1)
                    Loop

                Next
            End If

        Catch ex As Exception
            ' Errors are shown and logged, but e.Cancel is never set: the form still closes, and
            ' the days left in the loop are not calculated.
            MessageBox.Show(ex.Message, "frmPeople_Allocation_Maintenance.frmPeople_Allocation_Maintenance_FormClosing", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        Finally
            Cursor = Cursors.Arrow
        End Try
    End Sub

    ''' <summary>
    ''' Reloads the grid for the newly picked day.
    ''' </summary>
    Private Sub dtpCreatedDateFrom_ValueChanged(sender As Object, e As EventArgs) Handles dtpDate.ValueChanged
        Try
            LoadData()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "frmPeople_Allocation_Maintenance.dtpCreatedDateFrom_ValueChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' A radio button raises CheckedChanged both when it is checked and when it is unchecked, so
    ''' this handler also runs when another option takes over.
    ''' </summary>
    Private Sub optDirect_CheckedChanged(sender As Object, e As EventArgs) Handles optDirect.CheckedChanged
        Try
            LoadData()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "frmPeople_Allocation_Maintenance.optDirect_CheckedChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub optIndirect_CheckedChanged(sender As Object, e As EventArgs) Handles optIndirect.CheckedChanged
        Try
            LoadData()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "frmPeople_Allocation_Maintenance.optIndirect_CheckedChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cboPerson_SelectedValueChanged(sender As Object, e As EventArgs) Handles cboPerson.SelectedValueChanged
        Try
            LoadData()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "frmPeople_Allocation_Maintenance.cboPerson_SelectedValueChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' The edit uses the grid's selection (or the first row), not e.RowIndex, so a header
    ''' double-click also opens the edit for the selected row.
    ''' </summary>
    Private Sub dgvPeopleAllocation_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvPeopleAllocation.CellDoubleClick
        Try
            cmdEdit_Click(sender, e)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "frmPeople_Allocation_Maintenance.dgvPeopleAllocation_CellDoubleClick", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' The bulk edit dialog receives only the user. No dates are merged into
    ''' lstCostingsDatesEffectedByChanges here, and the grid is not reloaded afterwards.
    ''' </summary>
    Private Sub cmdBulkEdit_Click(sender As Object, e As EventArgs) Handles cmdBulkEdit.Click
        Try

            Dim r As New Time_of_Attendance_Clocking()

            Dim frmAllocations As New frmPeople_Allocation_Maintenance_Detail_BulkEdit()
            frmAllocations.ShowDialog(CurrentUser)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "frmPeople_Allocation_Maintenance.cmdBulkEdit_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub


#End Region

End Class
