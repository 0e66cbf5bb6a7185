' Lists vehicles in a grid for a user who holds the Admin or farming role, and lets them filter by
' the active checkbox, search, create, edit and delete. The caller passes the user through the
' Show or ShowDialog overload, which stores it in the shared CurrentUser before Load checks it.
' LoadData rebuilds the grid's DataView from Vehicle.List and then calls AddFormatColumns to size
' and hide columns. Every change to the data is followed by another LoadData call. Each handler
' catches its own exceptions, shows the message and logs it with CurrentUser.
Imports DalviTra
Public Class frmVehicles
    ''' <summary>
    ''' Shared, so every instance of the form reads the same user, and the most recent Show or
    ''' ShowDialog call sets it for all of them.
    ''' </summary>
    Private Shared _CurrentUser As User

    Public Shared Property CurrentUser As User
        Get
            Return _CurrentUser
        End Get
        Set(value As User)
            _CurrentUser = value
        End Set
    End Property

    ''' <summary>
    ''' The user is stored before the base call because the Load handler, which runs when the form
    ''' is first shown, rejects a form with no user.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal User As User) As DialogResult
        CurrentUser = User
        Return MyBase.ShowDialog()
    End Function

    Public Overloads Sub Show(ByVal User As User)
        CurrentUser = User
        MyBase.Show()
    End Sub
    ''' <summary>
    ''' Once closed, the instance is disposed, so a caller needs a new frmVehicles to show the list
    ''' again.
    ''' </summary>
    Private Sub frmVehicles_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Dispose()
    End Sub

    Private Sub frmVehicles_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        Try
            Cursor = Cursors.WaitCursor
            If Debugger.IsAttached = True Then

                Dim Encryption As New Encryption(New Guid("00000000-0000-0000-0000-000000000000"))

            End If
            ' Both checks close the form and exit before LoadData runs; the Finally block still
            ' restores the cursor.
            If CurrentUser Is Nothing Then
                MessageBox.Show(My.Resources.Strings.Security_Startup_Body, My.Resources.Strings.Security_Startup_Caption, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Me.Close()
                Exit Sub
            ElseIf Not CurrentUser.IsInRole("Admin") And Not CurrentUser.IsInRole("farming") Then
                MessageBox.Show(My.Resources.Strings.Security_Check_Body, My.Resources.Strings.Security_Check_Caption, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Me.Close()
                Exit Sub
            End If

            LoadData(chkActive.Checked)

            ' The key handler is attached only after a successful load, because both security
            ' exits leave the Sub before this line.
            AddHandler dgVehicles.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Vehicle_Maintenance.frmVehicles.frmVehicles_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        Finally
            Cursor = Cursors.Arrow
        End Try

    End Sub
    ''' <summary>
    ''' Each call wraps a fresh DataView around the table from Vehicle.List, so any RowFilter set by
    ''' a search is dropped on reload.
    ''' </summary>
    Protected Sub LoadData(ByVal Enabled As Boolean)
        Try
            dvVehicle = New DataView(Vehicle.List(chkActive.Checked))

            ' Adding the column throws if the table already has one named Spacer, so this relies
            ' on Vehicle.List returning a table without it.
            dvVehicle.Table.Columns.Add("Spacer")
            ' Binding auto-generates the grid columns, including Spacer, which is why
            ' AddFormatColumns must run after this line.
            dgVehicles.DataSource = dvVehicle

            dgVehicles.Focus()

            AddFormatColumns()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Vehicle_Maintenance.frmVehicles.LoadData", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try

    End Sub

    Public Sub AddFormatColumns()
        Try
            ' With zero rows the Spacer column keeps its default sizing and header, while the
            ' Guid-typed columns below are hidden in either case.
            If dgVehicles.Rows.Count > 0 Then
                dgVehicles.Columns("Spacer").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                dgVehicles.Columns("Spacer").HeaderText = String.Empty
            End If

            For Each col As DataGridViewColumn In dgVehicles.Columns
                ' A hidden column still holds its cell values, so code can still read them from
                ' the row.
                If col.ValueType Is GetType(System.Guid) Then
                    col.Visible = False
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Vehicle_Maintenance.frmVehicles.AddFormatColumns", MessageBoxButtons.OK,
                            MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private dvVehicle As New DataView
    Private Sub chkActive_CheckedChanged(sender As Object, e As EventArgs) Handles chkActive.CheckedChanged
        Try
            LoadData(chkActive.Checked)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Vehicle_Maintenance.frmVehicles.chkActive_CheckedChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
    Private Sub cmdDelete_Click(sender As Object, e As EventArgs) Handles cmdDelete.Click
        Try
            ' With no current row the first row is used. For example, with three rows and none
            ' selected, row 0's ID is deleted after confirmation. A value whose text is not a Guid
            ' raises FormatException, which the Catch shows and logs.
            If dgVehicles.Rows.Count > 0 Then
                Dim ID As Guid
                If Not IsNothing(dgVehicles.CurrentRow) Then
                    ID = New Guid(dgVehicles.CurrentRow.Cells("ID").Value.ToString)

                Else
                    ID = New Guid(dgVehicles.Rows(0).Cells("ID").Value.ToString)
                End If
                ' ask for verification
                If MessageBox.Show(My.Resources.Strings.Delete_Vehicle_Body, My.Resources.Strings.Delete_Vehicle_Caption, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then

                    ' Only a Yes answer deletes and reloads; No leaves the grid as it was.
                    Cursor = Cursors.WaitCursor
                    Dim VehicleToDelete As New Vehicle(ID)
                    VehicleToDelete.Delete()
                    LoadData(chkActive.Checked)
                End If

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Vehicle_Maintenance.frmVehicles.cmdDelete_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        Finally
            Cursor = Cursors.Arrow
        End Try
    End Sub

    Private Sub cmdSearch_Click(sender As Object, e As EventArgs) Handles cmdSearch.Click
        Try
            Cursor = Cursors.WaitCursor
            ' The filter applies to the current DataView only, so it lasts until the next LoadData
            ' from the checkbox, edit, new or delete.
            If dgVehicles.DataSource IsNot Nothing Then
                Dim dvSearch As DataView = CType(dgVehicles.DataSource, DataView)
                dvSearch.RowFilter = DalviTra.WELTERA_Functions.Search(dvSearch, txtSearch.Text)
            End If
            txtSearch.Focus()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Vehicle_Maintenance.frmVehicles.cmdSearch_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        Finally
            Cursor = Cursors.Arrow
        End Try
    End Sub

    Private Sub cmdEdit_Click(sender As Object, e As EventArgs) Handles cmdEdit.Click
        Try
            If dgVehicles.Rows.Count > 0 Then
                Dim ID As Guid
                ' The current row is picked the same way as in cmdDelete_Click, falling back to
                ' row 0 when none is current.
                If Not IsNothing(dgVehicles.CurrentRow) Then
                    ID = New Guid(dgVehicles.CurrentRow.Cells("ID").Value.ToString)
                Else
                    ID = New Guid(dgVehicles.Rows(0).Cells("ID").Value.ToString)
                End If
                ' The list reloads only when the details dialog returns OK, so a cancelled edit
                ' keeps any search filter.
                If frmVehicle_Details.ShowDialog(ID) = DialogResult.OK Then
                    LoadData(chkActive.Checked)
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Vehicle_Maintenance.frmVehicles.cmdEdit_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub dgVehicles_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgVehicles.CellDoubleClick
        Try
            ' The clicked cell in e is ignored; the edit uses the current row, even for a
            ' double-click on a header cell.
            cmdEdit_Click(Me, e)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Vehicle_Maintenance.frmVehicles.dgVehicles_CellDoubleClick", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdNew_Click(sender As Object, e As EventArgs) Handles cmdNew.Click
        Try
            ' Nothing is passed instead of an ID, and the list reloads only on OK.
            If frmVehicle_Details.ShowDialog(Nothing) = DialogResult.OK Then
                LoadData(chkActive.Checked)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Vehicle_Maintenance.frmVehicles.cmdNew_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub dgVehicles_CellContentClick(sender As Object, e As DataGridViewCellEventArgs)
        Try
            ' Routes to the edit handler the same way as the double-click.
            cmdEdit_Click(Me, e)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Vehicle_Maintenance.frmVehicles.dgVehicles_CellContentClick", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Protected Vehicle As Vehicle
End Class
