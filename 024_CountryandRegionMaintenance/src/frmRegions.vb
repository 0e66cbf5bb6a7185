''' <summary>
''' Lets a user who holds the Admin or Purchase role browse, search, add, edit and delete the
''' regions of one country in a grid. A caller must open it through the Show or ShowDialog overloads
''' so CurrentUser is set before Load runs its role check. Load binds the country list and then sets
''' booIsFormLoad, so LoadData only starts rebuilding the grid after that point. Each rebuild wraps
''' the region list for the chosen country and the Active checkbox in a new DataView, adds a Spacer
''' column, and hides Guid columns. The new, edit and delete buttons reload the grid only after a
''' change has been confirmed.
''' </summary>
Public Class frmRegions

    '#Region: Constructors/Destructors
    '================================================================================================================

    Public Overloads Function ShowDialog(User As DalviTra.User) As DialogResult

        ' The user must be stored before MyBase.ShowDialog, because the Load handler reads
        ' CurrentUser and closes the form if it is Nothing.
        CurrentUser = User
        Return MyBase.ShowDialog()

    End Function

    Public Overloads Sub Show(User As DalviTra.User)

        ' As with ShowDialog, this is set first so the Load handler can check the user's roles.
        CurrentUser = User
        MyBase.Show()

    End Sub

    Private Sub frmRegions_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Disposing on close means a closed instance cannot be shown again, so callers need a new
        ' instance each time.
        Me.Dispose()
    End Sub

    '#Region: Properties/Variables
    '================================================================================================================
    Public Shared Property CurrentUser As DalviTra.User
    Private dvRegions As New DataView
    ''' <summary>
    ''' Stays False while the combo box is being bound, so the SelectedValueChanged events raised
    ''' during binding do not call into LoadData too early.
    ''' </summary>
    Protected booIsFormLoad As Boolean = False


    '#Region: Form/Control Events
    '================================================================================================================
    Private Sub frmRegions_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            Me.Cursor = Cursors.WaitCursor

            ' if debug
            If System.Diagnostics.Debugger.IsAttached Then
                Dim encryption As New DalviTra.Encryption(New System.Guid("00000000-0000-0000-0000-000000000000"))
            End If


            If CurrentUser Is Nothing Then
                MessageBox.Show(My.Resources.Strings.Security_Startup_Body, My.Resources.Strings.Security_Startup_Caption, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                ' Closing inside Load still runs the Finally block, so the cursor is restored
                ' before the form goes away.
                Me.Close()
                Exit Sub
            Else

                If Not (CurrentUser.IsInRole("Admin") Or CurrentUser.IsInRole("Purchase")) Then
                    MessageBox.Show(My.Resources.Strings.Security_Check_Body, My.Resources.Strings.Security_Check_Caption, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Me.Close()
                    Exit Sub
                End If
            End If

            ' The data source is bound while booIsFormLoad is still False, so any selection events
            ' raised here leave the grid untouched.
            cboCountry.DataSource = DalviTra.Country.List(True)

            cboCountry.DisplayMember = "Country"
            cboCountry.ValueMember = "ID"


            booIsFormLoad = True
            LoadData()
            ' Runs the same reload as a user's change of country, which calls LoadData again now
            ' that the flag is set.
            cboCountry_SelectedValueChanged(Me, e)

            AddHandler dgRegions.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Country_and_Region_Maintenance.frmRegions.frmRegions_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub

    Protected Sub LoadData()
        Try
            If booIsFormLoad = True Then
                ' If no country is selected, SelectedValue is Nothing and ToString throws; the
                ' Catch below then shows and logs the error.
                dvRegions = New DataView(DalviTra.Region.List(New Guid(cboCountry.SelectedValue.ToString), chkActive.Checked))
                ' The extra empty column exists only so AddFormatColumns can stretch it to fill
                ' the width left over after the data columns.
                dvRegions.Table.Columns.Add("Spacer")
                dgRegions.DataSource = dvRegions
                dgRegions.Focus()
                ' This must follow the DataSource assignment, because the grid columns it formats
                ' are generated by the binding.
                AddFormatColumns()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Country_and_Region_Maintenance.frmRegions.LoadData", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try

    End Sub

    Public Sub AddFormatColumns()
        Try
            ' Spacer is sized only when rows exist, but Guid columns are hidden either way. For
            ' example, an ID column typed Guid is never shown.
            If dgRegions.Rows.Count > 0 Then
                dgRegions.Columns("Spacer").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                dgRegions.Columns("Spacer").HeaderText = String.Empty
            End If
            For Each aCol As DataGridViewColumn In dgRegions.Columns

                If aCol.ValueType Is GetType(Guid) Then aCol.Visible = False
            Next

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Country_and_Region_Maintenance.frmRegions.AddFormatColumns", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try

    End Sub

    Private Sub cmdSearch_Click(sender As Object, e As EventArgs) Handles cmdSearch.Click

        Try
            Me.Cursor = Cursors.WaitCursor
            If dgRegions.DataSource IsNot Nothing Then
                Dim DataView As DataView = dgRegions.DataSource
                ' The filter sits on the current DataView only. Any later LoadData or checkbox
                ' change binds a fresh view, so the search is dropped.
                DataView.RowFilter = DalviTra.WELTERA_Functions.Search(DataView, txtSearch.Text)
            End If
            txtSearch.Focus()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Country_and_Region_Maintenance.frmRegions.cmdSearch_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try

    End Sub

    Private Sub cmdNew_Click(sender As Object, e As EventArgs) Handles cmdNew.Click
        Try

            Dim region As New DalviTra.Region
            Dim country As DalviTra.Country = New DalviTra.Country(New Guid(cboCountry.SelectedValue.ToString))


            ' A new, empty region is passed with the country now in the combo box. The grid
            ' reloads only when the dialog returns OK.
            If frmRegionDetails.ShowDialog(CurrentUser, country, region) = System.Windows.Forms.DialogResult.OK Then
                LoadData()
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Country_and_Region_Maintenance.frmRegions.cmdNew_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try

    End Sub

    Private Sub cmdDelete_Click(sender As Object, e As EventArgs) Handles cmdDelete.Click
        Try
            If dgRegions.Rows.Count > 0 Then
                Dim aID As Guid
                ' With no current row, the first row's ID is used, so a delete never runs without
                ' a target once rows exist.
                If Not IsNothing(dgRegions.CurrentRow) Then aID = New Guid(dgRegions.CurrentRow.Cells("ID").Value.ToString) Else aID = New Guid(dgRegions.Rows(0).Cells("ID").Value.ToString)

                If MessageBox.Show(My.Resources.Strings.Delete_Region_Body, My.Resources.Strings.Delete_Region_Caption, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                    Me.Cursor = Cursors.WaitCursor
                    Dim region As New DalviTra.Region(aID)
                    region.Delete()
                    MessageBox.Show(My.Resources.Strings.Region_County_Disabled_Body, My.Resources.Strings.Region_County_Disabled_Caption, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    LoadData()
                End If

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Country_and_Region_Maintenance.frmRegions.cmdDelete_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        Finally
            ' Runs even when the user answers No, which is harmless because the cursor is only
            ' changed after a Yes.
            Me.Cursor = Cursors.Arrow
        End Try

    End Sub

    Private Sub cmdEdit_Click(sender As Object, e As EventArgs) Handles cmdEdit.Click
        Try
            If dgRegions.Rows.Count > 0 Then
                Dim aReg As DalviTra.Region
                If Not IsNothing(dgRegions.CurrentRow) Then aReg = New DalviTra.Region(New Guid(dgRegions.CurrentRow.Cells("ID").Value.ToString)) Else aReg = New DalviTra.Region(New Guid(dgRegions.Rows(0).Cells("ID").Value.ToString))
                ' The country comes from the region itself rather than from the combo box.
                Dim cty As New DalviTra.Country(aReg.Country)

                If frmRegionDetails.ShowDialog(CurrentUser, cty, aReg) = System.Windows.Forms.DialogResult.OK Then
                    LoadData()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Country_and_Region_Maintenance.frmRegions.cmdEdit_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub dgRegions_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgRegions.CellDoubleClick
        Try
            ' Cell double-clicks also fire for header cells (row index -1). cmdEdit_Click ignores
            ' the clicked cell and edits the current row, or the first row.
            cmdEdit_Click(Me, e)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Country_and_Region_Maintenance.frmRegions.dgRegions_CellDoubleClick", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cboCountry_SelectedValueChanged(sender As Object, e As EventArgs) Handles cboCountry.SelectedValueChanged
        Try
            ' During Load binding this is called before booIsFormLoad is set, so LoadData does
            ' nothing then.
            LoadData()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Country_and_Region_Maintenance.frmRegions.welteraCountry_SelectedValueChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub chkActive_CheckedChanged(sender As Object, e As EventArgs) Handles chkActive.CheckedChanged
        Try
            ' Repeats LoadData's rebuild but without the booIsFormLoad check, so it runs whenever
            ' the checkbox changes, whatever the load state.
            dvRegions = New DataView(DalviTra.Region.List(New Guid(cboCountry.SelectedValue.ToString), chkActive.Checked))
            dvRegions.Table.Columns.Add("Spacer")
            dgRegions.DataSource = dvRegions
            dgRegions.Focus()
            AddFormatColumns()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Country_and_Region_Maintenance.frmRegions.chkActive_CheckedChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

End Class
