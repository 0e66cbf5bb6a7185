' Form for bulk-editing the overhead and transport tray rates of products, filtered by product
' group and cost area. Show or ShowDialog stores the user first, then Load checks the user's
' roles, fills both combos with a leading ALL row, loads the group's products into dvCosts with
' added Spacer and Select columns, and applies the cost-area column layout. Edits, the check-all
' box and the rate box all mark or change rows in dvCosts.Table. Save then writes each changed,
' ticked row through a Product object and accepts the changes. booIsFormLoaded stops the product
' group combo from reloading while Load is still binding it.
Imports DalviTra

Public Class frmStandard_Costs_Maintenance

    ''' <summary>
    ''' Must be set before the form loads, because Load closes the form when it is Nothing; both
    ''' Show overloads set it before calling the base method.
    ''' </summary>
    Public Property CurrentUser As User                                             'The current user
    ''' <summary>
    ''' Replaced on every LoadData. UpdateValues and Save loop over its underlying Table rows, not
    ''' the view, so rows hidden by a search filter are still updated and saved.
    ''' </summary>
    Private dvCosts As New DataView
    Protected booIsFormLoaded As Boolean = False                                   'Determines if the Form is loaded.

    Public Overloads Function ShowDialog(ByVal User As User) As DialogResult       'Loads this form as a dialog with a given User
        Me.CurrentUser = User
        Return MyBase.ShowDialog()
    End Function

    Public Overloads Sub Show(ByVal User As User)                                    'Shows this form with a given User
        Me.CurrentUser = User
        MyBase.Show()
    End Sub

    Private Sub frmStandard_Costs_Maintenance_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' Access needs a user in the Admin or Costings role; any other case warns and closes
            ' before any data is loaded.
            If CurrentUser Is Nothing Then
                MessageBox.Show(My.Resources.Strings.Security_Startup_Body, My.Resources.Strings.Security_Startup_Caption, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Me.Close()
                Exit Sub
            ElseIf Not CurrentUser.IsInRole("Admin") AndAlso Not CurrentUser.IsInRole("Costings") Then
                MessageBox.Show(My.Resources.Strings.Security_Check_Body, My.Resources.Strings.Security_Startup_Caption, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Me.Close()
                Exit Sub
            End If

            Dim dtblPG = Product_Group.ProductGroups(Nothing, Nothing, Nothing, True)             'Product Group List and Value Member

            ' The ALL row uses Guid.Empty as its ID and goes in at index 0, so it is the first
            ' selection, and LoadData passes Guid.Empty to Product.List.
            Dim rowPG As DataRow = dtblPG.NewRow
            rowPG.Item("ID") = Guid.Empty
            rowPG.Item("Name") = "ALL"
            dtblPG.Rows.InsertAt(rowPG, 0)

            cboProductGroup.DataSource = dtblPG                                                 'This sets the grouping
            cboProductGroup.DisplayMember = "Name"
            cboProductGroup.ValueMember = "ID"

            ' The Value column is later compared, in upper case, with ALL, OVERHEADS and TRANSPORT
            ' to choose which rate column is shown and written.
            Dim dtblCA As DataTable = Control_Data.List("Costings_Standard_Costs", False)       'Costings Standard Costs Data Table and Value Member
            Dim rowCA As DataRow = dtblCA.NewRow
            rowCA.Item("Value") = "ALL"
            rowCA.Item("Display") = "ALL"
            dtblCA.Rows.InsertAt(rowCA, 0)

            cboCostArea.DataSource = dtblCA
            cboCostArea.DisplayMember = "Display"
            cboCostArea.ValueMember = "Value"

            ' LoadData reads the combo's selected value itself, so the argument passed here has no
            ' effect on the rows loaded.
            LoadData(cboProductGroup.SelectedValue)

            ' Set only after the first load, so SelectedIndexChanged events raised while the
            ' combos were being bound did not trigger extra reloads.
            Me.booIsFormLoaded = True

            ' Runs the cost-area handler directly, because the ALL row is already selected and no
            ' change event will apply its column layout.
            cboCostArea_SelectedIndexChanged(Me, e)                                     'This loads the initial view
            AddHandler dgCosts.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Costings.Standard_Costs_Maintenance.frmStandard_Costs_Maintenance_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub frmStandard_Costs_Maintenance_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        ' The form disposes itself once closed, so an instance cannot be shown again.
        Me.Dispose()
    End Sub

    Private Sub cmdSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearch.Click
        Try
            Cursor = Cursors.WaitCursor

            If Not dgCosts.DataSource Is Nothing Then
                Dim dv As DataView = dgCosts.DataSource
                ' The filter goes on the bound view only; a later LoadData creates a new view,
                ' which drops it.
                dv.RowFilter = WELTERA_Functions.Search(dv, txtSearch.Text)
            End If

            txtSearch.Focus()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Costings.Standard_Costs_Maintenance.cmdSearch_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        Finally
            Cursor = Cursors.Arrow
        End Try
    End Sub

    Private Sub LoadData(ByVal ProductGroup As Guid)
        Try
            ' Each load builds a new view over a new table from Product.List, so earlier edits and
            ' ticks are lost when the product group changes.
            dvCosts = New DataView(Product.List(New Guid(cboProductGroup.SelectedValue.ToString)))
            ' An untyped Spacer column; AddFormatColumns makes it fill the leftover grid width and
            ' leaves it with no header text.
            dvCosts.Table.Columns.Add("Spacer")

            ' Added before the grid is bound, so the grid creates the checkbox column itself. It is
            ' then moved to the first position.
            Dim col As New DataColumn("Select", GetType(Boolean))
            ' With a default of False, the column also gives existing rows False instead of
            ' DBNull, so the Boolean tests in UpdateValues and Save can read it.
            col.DefaultValue = False
            dvCosts.Table.Columns.Add(col)

            dgCosts.DataSource = dvCosts
            dgCosts.Focus()

            Call AddFormatColumns()

            dgCosts.Columns("Select").DisplayIndex = 0
            ' Makes the loaded values the baseline, so GetChanges in Save returns only later edits
            ' and RejectChanges restores the loaded rates.
            dvCosts.Table.AcceptChanges()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Costings.Standard_Costs_Maintenance.LoadData", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Public Sub AddFormatColumns()
        Try
            ' The Spacer layout is applied with or without rows.
            If dgCosts.Columns.Contains("Spacer") Then
                dgCosts.Columns("Spacer").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                dgCosts.Columns("Spacer").HeaderText = String.Empty
            End If

            For Each col As DataGridViewColumn In dgCosts.Columns
                ' Hides Guid-typed columns such as ID, which Save still reads from the rows.
                If col.ValueType Is GetType(Guid) Then col.Visible = False
            Next

            ' The descriptive product columns are locked and tinted, so only the rate columns and
            ' Select can be edited. A missing column name throws here, and the error is shown by
            ' the Catch.
            dgCosts.Columns("Code").ReadOnly = True
            dgCosts.Columns("Name").ReadOnly = True
            dgCosts.Columns("Unit").ReadOnly = True
            dgCosts.Columns("U.O.M").ReadOnly = True
            dgCosts.Columns("Preferred Customer").ReadOnly = True

            dgCosts.Columns("Code").DefaultCellStyle.BackColor = Color.MistyRose
            dgCosts.Columns("Name").DefaultCellStyle.BackColor = Color.MistyRose
            dgCosts.Columns("Unit").DefaultCellStyle.BackColor = Color.MistyRose
            dgCosts.Columns("U.O.M").DefaultCellStyle.BackColor = Color.MistyRose
            dgCosts.Columns("Preferred Customer").DefaultCellStyle.BackColor = Color.MistyRose
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Costings.Standard_Costs_Maintenance.AddFormatColumns", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cboProductGroup_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboProductGroup.SelectedIndexChanged
        Try
            If booIsFormLoaded Then LoadData(cboProductGroup.SelectedValue)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Costings.Standard_Costs_Maintenance.cboProductGroup_SelectedIndexChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Nothing leaves the ticks as they are, True or False sets every row's tick, and then the rate
    ''' box value goes into every ticked row for the current cost area. Example: area Transport,
    ''' value 2.5, two of three rows ticked, so those two get Transport Tray Rate 2.5. With ALL, no
    ''' rate is written.
    ''' </summary>
    Private Sub UpdateValues(Optional SelectAll As Boolean? = Nothing)
        Try
            Dim dr As DataRow
            Cursor = Cursors.WaitCursor

            If SelectAll IsNot Nothing Then
                For Each dr In dvCosts.Table.Rows
                    dr.Item("Select") = SelectAll
                Next
            End If

            If cboCostArea.SelectedValue.ToString.ToUpper = "OVERHEADS" Then
                For Each dr In dvCosts.Table.Rows
                    ' Checking all while Overheads is selected writes the current box value, even
                    ' 0, into every row's overhead rate.
                    If dr.Item("Select") Then dr.Item("Overhead Tray Rate") = numCostCentre.Value
                Next
            End If

            If cboCostArea.SelectedValue.ToString.ToUpper = "TRANSPORT" Then
                For Each dr In dvCosts.Table.Rows
                    If dr.Item("Select") Then dr.Item("Transport Tray Rate") = numCostCentre.Value
                Next
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Costings.Standard_Costs_Maintenance.SelectAll", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        Finally
            Cursor = Cursors.Arrow
        End Try
    End Sub

    Private Sub chkCheckAll_CheckedChanged(sender As Object, e As EventArgs) Handles chkCheckAll.CheckedChanged
        Try
            UpdateValues(chkCheckAll.Checked)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Costings.Standard_Costs_Maintenance.chkCheckAll_CheckedChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub dgCosts_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles dgCosts.DataError
        Try
            Dim dget As String = String.Empty

            With dgCosts.Columns(e.ColumnIndex)
                ' Only Integer, Long and Decimal columns get a specific hint; other types fill the
                ' general message with an empty string.
                If (.ValueType = GetType(Integer)) OrElse (.ValueType = GetType(Long)) Then
                    dget = My.Resources.Strings.DataErrorInt
                ElseIf .ValueType = GetType(Decimal) Then
                    dget = My.Resources.Strings.DataErrorDecimal
                End If
            End With

            MessageBox.Show(String.Format(My.Resources.Strings.DataErrorGeneral, Environment.NewLine, dget), My.Resources.Strings.DataErrorGeneralCaption, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Costings.Standard_Costs_Maintenance.dgCosts_DataError", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' ALL shows both rate columns and hides the bulk-update box. Resetting it to 0 raises
    ''' ValueChanged, but UpdateValues writes nothing while ALL is selected.
    ''' </summary>
    Private Sub cboCostArea_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboCostArea.SelectedIndexChanged
        Try
            If cboCostArea.SelectedValue.ToString.ToUpper = "ALL" Then
                lblCostCentre.Visible = False
                numCostCentre.Visible = False
                numCostCentre.Value = 0
                dgCosts.Columns("Transport Tray Rate").Visible = True
                dgCosts.Columns("Overhead Tray Rate").Visible = True
            ElseIf cboCostArea.SelectedValue.ToString.ToUpper = "OVERHEADS" Then
                lblCostCentre.Text = "Update all selected Overhead Costs to:"
                lblCostCentre.Visible = True
                numCostCentre.Visible = True
                dgCosts.Columns("Transport Tray Rate").Visible = False
                dgCosts.Columns("Overhead Tray Rate").Visible = True
            ElseIf cboCostArea.SelectedValue.ToString.ToUpper = "TRANSPORT" Then
                lblCostCentre.Visible = True
                lblCostCentre.Text = "Update all selected Transport Costs to:"
                numCostCentre.Visible = True
                dgCosts.Columns("Overhead Tray Rate").Visible = False
                dgCosts.Columns("Transport Tray Rate").Visible = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Costings.Standard_Costs_Maintenance.cboCostArea_SelectedIndexChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Wired to CellValueChanged. Changing any other cell ticks the current row, so the edit is
    ''' picked up by Save. Unticking rejects that row's edits back to the last accepted values.
    ''' </summary>
    Private Sub dgCosts_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles dgCosts.CellValueChanged
        Try
            If dgCosts.Columns.Contains("Select") Then
                If dgCosts.Columns(e.ColumnIndex).Name.ToUpper <> "SELECT" Then
                    dgCosts.CurrentRow.Cells("Select").Value = True
                Else
                    ' Setting Select at 237 raises this event again for the Select column; the
                    ' value is then True, so no rows are rejected.
                    If Not CBool(dgCosts.CurrentRow.Cells("Select").Value) Then dvCosts(e.RowIndex).Row.RejectChanges()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Costings.Standard_Costs_Maintenance.dgCosts_CellEndEdit", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Dim prd As New Product

        Try
            ' GetChanges returns Nothing when no row differs from the last AcceptChanges, so Save
            ' then writes nothing but still shows the message.
            Dim dtblChanges As DataTable = dvCosts.Table.GetChanges

            If Not dtblChanges Is Nothing Then
                ' Only ticked rows among the changed ones are saved. A row that was changed but
                ' left unticked is skipped.
                Dim rowsSelect() As DataRow = dtblChanges.Select("[Select] = 1")

                ' A single Product instance is reused; each pass overwrites both rates, the
                ' modifier and ID, then saves.
                For Each dr As DataRow In rowsSelect
                    prd.Costing_Overhead_Rate_Tray = dr.Item("Overhead Tray Rate")
                    prd.Costing_Transport_Rate_Tray = dr.Item("Transport Tray Rate")
                    prd.LastModifiedBy = CurrentUser.ID
                    prd.ID = dr.Item("ID")
                    prd.Save()
                Next
            End If

            ' Accepts every row, including changed rows that were not ticked, so they are no
            ' longer reported as changes. Ticks stay set.
            dvCosts.Table.AcceptChanges()

            Dim Heading As String = String.Empty

            ' With ALL selected the heading stays empty in the confirmation message.
            If cboCostArea.SelectedValue.ToString.ToUpper = "OVERHEADS" Then
                Heading = "Overheads"
            ElseIf cboCostArea.SelectedValue.ToString.ToUpper = "TRANSPORT" Then
                Heading = "Transport"
            End If

            MessageBox.Show(String.Format(My.Resources.Strings.SaveUpdateGeneral, Heading), My.Resources.Strings.SaveUpdateGeneralCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Costings.Standard_Costs_Maintenance.cmdSave_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Every change in the rate box is applied right away to the ticked rows through UpdateValues,
    ''' without altering which rows are ticked.
    ''' </summary>
    Private Sub numCostCentre_ValueChanged(sender As Object, e As EventArgs) Handles numCostCentre.ValueChanged
        Try
            UpdateValues()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Costings.Standard_Costs_Maintenance.numCostCentre_ValueChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

End Class
