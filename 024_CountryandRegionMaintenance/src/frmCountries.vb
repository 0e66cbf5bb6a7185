' Lists countries in a grid for users in the Admin or Purchase role and lets them filter the list
' and open one country for editing. The caller passes the user through Show or ShowDialog, which
' store it in the shared CurrentUser that Load checks before any data is read. Data flows from
' Country.List into a DataView bound to dgCountries, and AddFormatColumns then lays out the
' columns. After a successful edit, the list is reloaded through the same path used when the
' enabled checkbox changes.
Imports Common_Tasks
Imports DalviTra
Public Class frmCountries
    ''' <summary>
    ''' Shared, so each call to Show or ShowDialog on any instance replaces the user for all
    ''' instances.
    ''' </summary>
    Shared Property CurrentUser As User
    Protected Country As DalviTra.Country
    Private dvCountries As New DataView
    Public Overloads Function ShowDialog(ByVal User As DalviTra.User) As DialogResult
        CurrentUser = User
        Return MyBase.ShowDialog()
    End Function
    Public Overloads Sub Show(ByVal User As DalviTra.User)
        CurrentUser = User
        MyBase.Show()
    End Sub
    Private Sub frmCountries_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Cursor = Cursors.WaitCursor

            If Debugger.IsAttached Then
                Dim Temp As New Encryption(New Guid("00000000-0000-0000-0000-000000000000"))
            End If
            If CurrentUser Is Nothing Then
                MessageBox.Show(My.Resources.Strings.Security_Startup_Body, My.Resources.Strings.Security_Startup_Caption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Close()
                Exit Sub
            ElseIf Not (CurrentUser.IsInRole("Admin") Or CurrentUser.IsInRole("Purchase")) Then
                MessageBox.Show(My.Resources.Strings.Security_Check_Body, My.Resources.Strings.Security_Check_Caption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Close()
                Exit Sub
            End If

            ' Runs the first load through the checkbox handler, so the initial list already
            ' follows the checkbox's current state.
            chkEnabled_CheckedChanged(Me, e)

            ' Attached here, after the security checks, so a rejected user's closing form never
            ' receives the grid key handler.
            AddHandler dgCountries.KeyUp, AddressOf DataGridView.DataGrid_KeyUp

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Country_and_Region_Maintenance.frmCountriess.frmCountries_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        Finally
            Cursor = Cursors.Arrow
        End Try
    End Sub
    Private Sub frmCountries_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        MyBase.Dispose()
    End Sub
    Private Sub chkEnabled_CheckedChanged(sender As Object, e As EventArgs) Handles chkEnabled.CheckedChanged
        Try
            LoadData(chkEnabled.Checked)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Country_and_Region_Maintenance.frmCountriess.chkEnabled_CheckedChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Protected Sub LoadData(Enabled As Boolean)
        Try
            ' A new DataView starts with no RowFilter, so any earlier search is cleared on every
            ' reload.
            dvCountries = New DataView(DalviTra.Country.List(chkEnabled.Checked))
            ' The extra empty column is filled out in AddFormatColumns to take up the grid's spare
            ' width.
            dvCountries.Table.Columns.Add("Spacer")

            dgCountries.DataSource = dvCountries
            dgCountries.Focus()

            AddFormatColumns()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Country_and_Region_Maintenance.frmCountriess.LoadData", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
    Public Sub AddFormatColumns()
        Try
            ' The Spacer column is only set up when rows exist; with an empty list it keeps its
            ' default sizing and header.
            If dgCountries.Rows.Count > 0 Then
                dgCountries.Columns("Spacer").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                dgCountries.Columns("Spacer").HeaderText = String.Empty
            End If

            For Each dc As DataGridViewColumn In dgCountries.Columns
                ' Hides Guid columns such as ID; cmdEdit still reads ID from the hidden cell.
                If dc.ValueType Is GetType(System.Guid) Then
                    dc.Visible = False
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Country_and_Region_Maintenance.frmCountriess.AddFormatColumns", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
    Private Sub cmdSearch_Click(sender As Object, e As EventArgs) Handles cmdSearch.Click
        Try
            Cursor = Cursors.WaitCursor

            If Not dgCountries.DataSource Is Nothing Then
                Dim Table As DataView = CType(dgCountries.DataSource, DataView)
                ' Filters the view already bound to the grid, so rows are hidden without
                ' reloading; the filter stays until LoadData builds a new view.
                Table.RowFilter = WELTERA_Functions.Search(Table, txtSearch.Text)
            End If
            txtSearch.Focus()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Country_and_Region_Maintenance.frmCountriess.cmdSearch_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        Finally
            Cursor = Cursors.Arrow
        End Try
    End Sub

    Private Sub cmdEdit_Click(sender As Object, e As EventArgs) Handles cmdEdit.Click
        Try
            If dgCountries.Rows.Count > 0 Then
                Dim Temp As DalviTra.Country
                ' With no current row, editing falls back to the first grid row; for example, an
                ' unselected list of 12 countries opens row 0.
                If Not IsNothing(dgCountries.CurrentRow) Then
                    Temp = New DalviTra.Country(New Guid(dgCountries.CurrentRow.Cells("ID").Value.ToString))
                Else
                    Temp = New DalviTra.Country(New Guid(dgCountries.Rows(0).Cells("ID").Value.ToString))
                End If
                ' Reloads only when the details form returns OK; Cancel keeps the grid and any
                ' search filter as they are.
                If My.Forms.frmCountryDetails.ShowDialog(CurrentUser, Temp) = DialogResult.OK Then chkEnabled_CheckedChanged(Me, e)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Country_and_Region_Maintenance.frmCountriess.cmdEdit_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub dgCountries_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgCountries.CellContentClick

    End Sub

    Private Sub dgCountries_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgCountries.CellDoubleClick
        Try
            ' Double-clicking any cell uses the same selection and reload rules as the Edit
            ' button.
            cmdEdit_Click(Me, e)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Country_and_Region_Maintenance.frmCountriess.dgCountries_CellDoubleClick", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
End Class
