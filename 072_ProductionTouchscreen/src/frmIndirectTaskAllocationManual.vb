' Lets a touchscreen user pick one indirect task and tick any number of people, then saves one
' attendance record per ticked person against that task. A caller first stores the current user
' and owner through ShowDialog or Show, and the Load handler checks the Labour licence, fills the
' task list and binds the people grid. dvPeople is shared by the grid, the search filter and the
' save loop. Clicking a row toggles its Select tick, and the search box narrows the visible rows.
' cmdSave_Click writes the records and sets DialogResult to OK.
Imports DalviTra
Imports DalviTra.WELTERA_Functions
Imports System.ComponentModel
Public Class frmIndirectTaskAllocationManual
    Private Property CurrentUser As User
    Private Property dvPeople As DataView

#Region "Loading Form"
    ''' <summary>
    ''' The user and owner are stored before showing, so the Load handler, error logging and saves
    ''' have a user. The result is OK only after cmdSave_Click completes.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal _Owner As Form, ByVal _CurrentUser As User) As DialogResult
        CurrentUser = _CurrentUser
        Owner = _Owner
        Return Me.ShowDialog
    End Function
    ''' <summary>
    ''' Modeless counterpart that sets the same state before Show, so Load still sees the user.
    ''' </summary>
    Public Overloads Sub Show(ByVal _Owner As Form, ByVal _CurrentUser As User)
        CurrentUser = _CurrentUser
        Owner = _Owner
        Me.Show()
    End Sub

    Private Sub frmIndirectTaskAllocation_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            ' Without the Labour licence the form closes before any data is loaded.
            If Not PritaRia.Licensed_Modules.Labour Then
                MessageBoxScreen.Show(Me, PritaRia.Licensed_Modules.Not_Licensed_Module_Message, PritaRia.Licensed_Modules.LicenseMessage_Title, MessageBoxButtons.OK, MessageBoxIcon.Information, False)
                Me.Close()
                Exit Sub
            End If

            ' A prompt row with Guid.Empty is inserted at index 0, so the list starts on it.
            ' cmdSave_Click rejects it because its ID is empty.
            Dim dtTask As DataTable = Labour_Indirect_Tasks.List(True, Nothing)
            Dim row As DataRow = dtTask.NewRow
            row.Item("Name") = My.Resources.Strings.PleaseSelectATask
            row.Item("ID") = System.Guid.Empty
            dtTask.Rows.InsertAt(row, 0)

            cboTasks.ValueMember = "ID"
            cboTasks.DisplayMember = "Name"
            cboTasks.DataSource = dtTask

            LoadData()

        Catch ex As Exception
            MessageBoxScreen.Show(Me, ex.Message, "frmIndirectTaskAllocationManual.frmIndirectTaskAllocation_Load", MessageBoxButtons.OK, MessageBoxIcon.Error, False)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
#End Region

    Private Sub LoadData()
        Try
            ' The setting is compared in upper case, so "true" or "True" lists only clocked-in
            ' people and any other value lists everyone.
            Dim ShowOnlyClockedIn As Boolean = DalviTra.Settings.Setting("Labour_ShowOnlyClockedInONTouchscreen", False).ToUpper = "TRUE"
            ' The grid and the save loop both use this view, and the search filter is applied to
            ' it.
            dvPeople = Person.List(True, Nothing, Nothing, ShowOnlyClockedIn).DefaultView
            dgvPeople.DataSource = dvPeople

            AddFormatToColumns()

        Catch ex As Exception
            ' Adds the method name and rethrows, so the Load handler shows and logs the error.
            Throw New Exception(String.Format("{0} {1} frmIndirectTaskAllocationManual.LoadData", ex.Message, Environment.NewLine), ex)
        End Try
    End Sub
    Private Sub AddFormatToColumns()
        Try
            ' Select is added to the already-bound table, and the next line expects the grid to
            ' have generated its column. DefaultValue False fills existing rows, so the CBool
            ' calls never see DBNull.
            Dim _DataColumn As New DataColumn
            _DataColumn.ColumnName = "Select"
            _DataColumn.DataType = GetType(Boolean) 'Set boolean datatype to make sure tickboxes are shown
            _DataColumn.DefaultValue = False
            dvPeople.Table.Columns.Add(_DataColumn)
            dgvPeople.Columns("Select").DisplayIndex = 0

            ' This unbound column fills the remaining width, and clicks on it do not toggle a
            ' tick.
            Dim _DataGridViewColumn As New DataGridViewTextBoxColumn
            With _DataGridViewColumn
                .Name = "Spacer"
                .HeaderText = String.Empty
                .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                .ReadOnly = True
            End With
            dgvPeople.Columns.Add(_DataGridViewColumn)

            'Make all columns invisible and readonly
            For Each col As System.Windows.Forms.DataGridViewColumn In dgvPeople.Columns
                col.Visible = False
                col.ReadOnly = True
            Next

            'Make some of the columns visible
            If dgvPeople.Columns("Salut") IsNot Nothing Then dgvPeople.Columns("Salut").Visible = True
            If dgvPeople.Columns("First Name") IsNot Nothing Then dgvPeople.Columns("First Name").Visible = True
            If dgvPeople.Columns("Middle Name") IsNot Nothing Then dgvPeople.Columns("Middle Name").Visible = True
            If dgvPeople.Columns("Surname") IsNot Nothing Then dgvPeople.Columns("Surname").Visible = True

            ' Select is the only editable column. The colon keeps both statements under the If.
            If dgvPeople.Columns("Select") IsNot Nothing Then dgvPeople.Columns("Select").Visible = True : dgvPeople.Columns("Select").ReadOnly = False
            If dgvPeople.Columns("Spacer") IsNot Nothing Then dgvPeople.Columns("Spacer").Visible = True

            dgvPeople.ClearSelection()

        Catch ex As Exception
            Throw New Exception(String.Format("{0} {1} frmIndirectTaskAllocationManual.AddFormatToColumns", ex.Message, Environment.NewLine), ex)
        End Try
    End Sub
    Private Sub txtSearch_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles txtSearch.MouseDown
        Try
            ' The on-screen keyboard replaces the text only on OK, and that change filters the
            ' grid through TextChanged.
            Using _KeyBoard As New kbdAlphaNumeric
                If _KeyBoard.ShowDialog("", False) = Windows.Forms.DialogResult.OK Then
                    txtSearch.Text = _KeyBoard.Value
                End If
            End Using

        Catch ex As Exception
            MessageBoxScreen.Show(Me, ex.Message, "frmIndirectTaskAllocationManual.txtSearch_MouseDown", MessageBoxButtons.OK, MessageBoxIcon.Error, False)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
    Private Sub txtSearch_TextChanged(sender As Object, e As System.EventArgs) Handles txtSearch.TextChanged
        Try
            ' The RowFilter is rebuilt on every text change. It only hides rows, so ticks on
            ' hidden rows are kept.
            CType(dgvPeople.DataSource, DataView).RowFilter = Search(CType(dgvPeople.DataSource, DataView), txtSearch.Text)

        Catch ex As Exception
            MessageBoxScreen.Show(Me, ex.Message, "frmIndirectTaskAllocationManual.txtSearch_TextChanged", MessageBoxButtons.OK, MessageBoxIcon.Error, False)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Try
            Dim ID As Guid = Guid.Empty
            ' If nothing is selected or the value does not parse, ID stays Guid.Empty, and the
            ' loaded task then fails the check below.
            If cboTasks.SelectedValue IsNot Nothing Then Guid.TryParse(cboTasks.SelectedValue.ToString, ID)
            Dim Typ As New Labour_Indirect_Tasks(ID)
            If Typ.ID = Guid.Empty OrElse Typ.Name = String.Empty Then
                MessageBoxScreen.Show(Me, My.Resources.Strings.PleaseSelectATask, My.Resources.Strings.NoTaskSelected, MessageBoxButtons.OK, MessageBoxIcon.Information, False)
                Exit Sub
            End If

            ' This walks the table, not the filtered view, so a person ticked before a search hid
            ' them is still saved. The clock-in time is read again for each person.
            For Each _DataRow As DataRow In dvPeople.Table.Rows
                If CBool(_DataRow.Item("Select")) Then
                    Dim ClockIn As New Person_Time_Of_Attendance_Indirect_Tasks
                    ClockIn.ClockedIn = WELTERA_Functions.CurrentDateTime
                    ClockIn.Person = New Guid(_DataRow.Item("ID").ToString)
                    ClockIn.Task = Typ.ID
                    ClockIn.Save(CurrentUser)
                End If
            Next
            ' If a save throws partway through, the earlier people stay saved and DialogResult is
            ' not set.
            Me.DialogResult = Windows.Forms.DialogResult.OK

        Catch ex As Exception
            MessageBoxScreen.Show(Me, ex.Message, "frmIndirectTaskAllocationManual.cmdSave_Click", MessageBoxButtons.OK, MessageBoxIcon.Error, False)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub dgvPeople_CellClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvPeople.CellClick
        Try
            ' A header click has index -1 and is ignored.
            If dgvPeople.ColumnCount > 0 AndAlso e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then
                ' A click on any cell except Spacer toggles the row's tick, because every other
                ' column is read-only.
                If dgvPeople.Columns(e.ColumnIndex).Name <> "Spacer" Then
                    dgvPeople.Item("Select", e.RowIndex).Value = Not (CBool(dgvPeople.Item("Select", e.RowIndex).Value))
                End If
            End If

        Catch ex As Exception
            MessageBoxScreen.Show(Me, ex.Message, "frmIndirectTaskAllocationManual.dgvPeople_CellClick", MessageBoxButtons.OK, MessageBoxIcon.Error, False)
            Log.Exception(CurrentUser, ex)
        Finally
            ' EndEdit commits the toggled value to the bound row so the save loop sees it.
            dgvPeople.EndEdit()
            Me.dgvPeople.ClearSelection()
        End Try
    End Sub

    Private Sub cmdSearch_Click(sender As Object, e As EventArgs) Handles cmdSearch.Click
        Try
            ' Reapplies the filter using the current search text.
            Call txtSearch_TextChanged(sender, e)

        Catch ex As Exception
            MessageBoxScreen.Show(Me, ex.Message, "frmIndirectTaskAllocationManual.cmdSearch_Click", MessageBoxButtons.OK, MessageBoxIcon.Error, False)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
End Class
