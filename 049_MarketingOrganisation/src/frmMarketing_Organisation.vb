' Lists marketing organisations in a grid for a user with the Admin or Settings role, and lets
' that user search, add, edit or delete them. It also opens dialogs for each organisation's
' products, trays, pallets, customers, hauliers and depots. The caller must pass the user through
' ShowDialog or Show before the form loads, because the Load handler checks it and closes the form
' without one. LoadData binds a fresh DataView over Marketing_Org.List to the grid, and
' AddFormatColumns styles it. Each action picks its organisation from the current row, falling
' back to the first row, and reloads through LoadData when its dialog returns OK.
Imports System.Text
Imports DalviTra
Imports System.Data.SqlClient

Public Class frmMarketing_Organisation
    ''' <summary>
    ''' Set by ShowDialog or Show before the form is displayed. Load stops when it is Nothing, and
    ''' it is passed to every child dialog and to Log.Exception.
    ''' </summary>
    Protected CurrentUser As User
    ''' <summary>
    ''' The view bound to the grid. LoadData replaces it with a new view each time, so any RowFilter
    ''' set by a search is dropped on every reload.
    ''' </summary>
    Protected dvMarketingOrgs As DataView

    ''' <summary>
    ''' Stores the user first, so the Load handler that runs inside MyBase.ShowDialog can see it,
    ''' then returns the modal result.
    ''' </summary>
    Public Function ShowDialog(ByVal User_ As User) As System.Windows.Forms.DialogResult
        CurrentUser = User_
        Return MyBase.ShowDialog()
    End Function
    ''' <summary>
    ''' Works exactly like ShowDialog above: it also opens the form modally and blocks until it
    ''' closes, returning the dialog result.
    ''' </summary>
    Public Function Show(ByVal User_ As User) As System.Windows.Forms.DialogResult
        CurrentUser = User_
        Return MyBase.ShowDialog()
    End Function

    ''' <summary>
    ''' Checks the user before any data is loaded, then binds and formats the grid and wires the
    ''' shared KeyUp handler. Any exception is shown and logged. The Finally block restores the
    ''' cursor, including on the early Exit Sub paths.
    ''' </summary>
    Private Sub frmMarketing_Organisation_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Me.Cursor = Cursors.WaitCursor
            If Debugger.IsAttached Then Dim Encryption_ As New Encryption(New Guid("F0572ADE-292E-4E5C-A8DA-AAD75281835B"))
            ' No user means the form was opened without ShowDialog(User) or Show(User), so nothing
            ' is loaded.
            If CurrentUser Is Nothing Then
                MessageBox.Show(Template.TemplateValue("Application_Invalid_StartUp"),
                    "Invalid start up", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Me.Close()
                Exit Sub

            ElseIf Not (CurrentUser.IsInRole("Admin") Or CurrentUser.IsInRole("Settings")) Then
                ' Reached when the user holds neither the Admin nor the Settings role. Both role
                ' checks are evaluated, because Or does not short-circuit.
                MessageBox.Show(Template.TemplateValue("Application_Access_Denied"),
                    "Access Denied", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Me.Close()
                Exit Sub

            End If
            LoadData()
            AddFormatColumns()
            ' Added once here rather than in LoadData, so repeated reloads do not attach the same
            ' handler again.
            AddHandler dgMarketingOrgs.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Marketing_Organisation.frmMarketing_Organisation.frmMarketing_Organisation_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub

    Private Sub frmMarketing_Organisation_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        ' Disposes the form as soon as it has closed, so a closed instance is not shown again.
        Me.Dispose()

    End Sub

    Protected Sub LoadData()
        Try
            ' Wraps the list's table in a new view. The extra Spacer column is added to that table
            ' so the grid gets an empty column that AddFormatColumns can stretch over leftover
            ' width.
            dvMarketingOrgs = New DataView((Marketing_Org.List))
            dvMarketingOrgs.Table.Columns.Add("Spacer")
            dgMarketingOrgs.DataSource = dvMarketingOrgs
            ' Formatting runs after binding, because the grid's columns only exist once DataSource
            ' has been set.
            AddFormatColumns()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Marketing_Organisation.frmMarketing_Organisation.LoadData", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)

        End Try
    End Sub
    Sub AddFormatColumns()
        Try
            ' The Spacer column is only styled when rows exist. With an empty list it keeps its
            ' default width and header text.
            If dgMarketingOrgs.Rows.Count > 0 Then
                dgMarketingOrgs.Columns("Spacer").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                dgMarketingOrgs.Columns("Spacer").HeaderText = String.Empty
            End If
            ' Hides every column whose value type is Guid, so key values stay in the bound rows
            ' without being shown. Hidden cells can still be read by column name, as the action
            ' handlers do.
            For Each col As DataGridViewColumn In dgMarketingOrgs.Columns
                If col.ValueType Is GetType(System.Guid) Then
                    col.Visible = False
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Marketing_Organisation.frmMarketing_Organisation.AddFormatColumns", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdSearch_Click(sender As Object, e As EventArgs) Handles cmdSearch.Click
        Dim sb As New StringBuilder
        Try
            Me.Cursor = Cursors.WaitCursor
            ' The search filters the bound view in place. For example, a view showing ten rows may
            ' show fewer after the filter, and the filter is lost the next time LoadData builds a
            ' new view.
            If dgMarketingOrgs.DataSource IsNot Nothing Then
                Dim dv As DataView = CType(dgMarketingOrgs.DataSource, DataView)
                dv.RowFilter = WELTERA_Functions.Search(dv, txtSearch.Text)
            End If
            ' Focus returns to the search box so the user can change the text and search again.
            txtSearch.Focus()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Marketing_Organisation.frmMarketing_Organisation.cmdSearch_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub

    Private Sub cmdDelete_Click(sender As Object, e As EventArgs) Handles cmdDelete.Click
        Try
            ' With no rows there is nothing to delete, and the click does nothing.
            If dgMarketingOrgs.Rows.Count > 0 Then
                Dim ID As Guid

                ' To deal with cell double click and main button click
                If Not IsNothing(dgMarketingOrgs.CurrentRow) Then
                    ID = New Guid(dgMarketingOrgs.CurrentRow.Cells("ID").Value.ToString)
                Else
                    ' Falls back to the first row when the grid has no current row. The ID cell is
                    ' turned into a Guid through its string form, so a value that is not a Guid
                    ' raises an exception, which the Catch shows and logs.
                    ID = New Guid(dgMarketingOrgs.Rows(0).Cells("ID").Value.ToString)
                End If
                ' Nothing is deleted unless the user answers Yes. On No the grid is left
                ' unchanged.
                If MessageBox.Show("Delete Marketing Organisation ", "Confirm?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
                    Me.Cursor = Cursors.WaitCursor
                    Dim Marketing_Org_ As New Marketing_Org(ID)
                    Marketing_Org_.Delete()
                    MessageBox.Show("Marketing organisation has been deleted", "Deleted", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ' Reloads so the deleted organisation disappears from the grid; this also
                    ' clears any search filter.
                    LoadData()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Marketing_Organisation.frmMarketing_Organisation.cmdDelete_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub

    ''' <summary>
    ''' Loads the selected organisation by its ID, using the same current-row-or-first-row rule as
    ''' delete, and opens the details dialog for it.
    ''' </summary>
    Private Sub cmdEdit_Click(sender As Object, e As EventArgs) Handles cmdEdit.Click
        Try
            If dgMarketingOrgs.Rows.Count > 0 Then
                Dim Marketing_Org_ As Marketing_Org
                If Not IsNothing(dgMarketingOrgs.CurrentRow) Then
                    Marketing_Org_ = New Marketing_Org(New Guid(dgMarketingOrgs.CurrentRow.Cells("ID").Value.ToString))
                Else
                    Marketing_Org_ = New Marketing_Org(New Guid(dgMarketingOrgs.Rows(0).Cells("ID").Value.ToString))
                End If
                ' The grid is refreshed only on OK, so cancelling keeps the current view and its
                ' filter.
                If frmMarketing_Organisation_Details.ShowDialog(CurrentUser, Marketing_Org_) = DialogResult.OK Then
                    LoadData()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Marketing_Organisation.frmMarketing_Organisation.cmdEdit_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdNew_Click(sender As Object, e As EventArgs) Handles cmdNew.Click
        ' An organisation built without an ID is passed to the same details dialog used for
        ' editing, so that dialog serves both adding and changing.
        Dim Marketing_Org_ As New Marketing_Org
        Try
            If frmMarketing_Organisation_Details.ShowDialog(CurrentUser, Marketing_Org_) = DialogResult.OK Then
                LoadData()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Marketing_Organisation.frmMarketing_Organisation.cmdNew_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub


    ''' <summary>
    ''' Same selection rule as edit and delete; the chosen organisation is passed to the products
    ''' dialog, and the list reloads on OK.
    ''' </summary>
    Private Sub cmdProducts_Click(sender As Object, e As EventArgs) Handles cmdProducts.Click
        Try
            If dgMarketingOrgs.Rows.Count > 0 Then
                Dim Marketing_Org_ As Marketing_Org
                If Not IsNothing(dgMarketingOrgs.CurrentRow) Then
                    Marketing_Org_ = New Marketing_Org(New Guid(dgMarketingOrgs.CurrentRow.Cells("ID").Value.ToString))
                Else
                    Marketing_Org_ = New Marketing_Org(New Guid(dgMarketingOrgs.Rows(0).Cells("ID").Value.ToString))
                End If
                If frmMarketing_Organisation_Products.ShowDialog(CurrentUser, Marketing_Org_) = DialogResult.OK Then
                    LoadData()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Marketing_Organisation.frmMarketing_Organisation.cmdProducts_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Same selection rule; opens the trays dialog for the chosen organisation and reloads the list
    ''' on OK.
    ''' </summary>
    Private Sub cmdTrays_Click(sender As Object, e As EventArgs) Handles cmdTrays.Click
        Try
            If dgMarketingOrgs.Rows.Count > 0 Then
                Dim Marketing_Org_ As Marketing_Org
                If Not IsNothing(dgMarketingOrgs.CurrentRow) Then
                    Marketing_Org_ = New Marketing_Org(New Guid(dgMarketingOrgs.CurrentRow.Cells("ID").Value.ToString))
                Else
                    Marketing_Org_ = New Marketing_Org(New Guid(dgMarketingOrgs.Rows(0).Cells("ID").Value.ToString))
                End If
                If frmMarketing_Organisation_Trays.ShowDialog(CurrentUser, Marketing_Org_) = DialogResult.OK Then
                    LoadData()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Marketing_Organisation.frmMarketing_Organisation.cmdTrays_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Same selection rule; opens the pallets dialog for the chosen organisation and reloads the
    ''' list on OK.
    ''' </summary>
    Private Sub cmdPallets_Click(sender As Object, e As EventArgs) Handles cmdPallets.Click
        Try
            If dgMarketingOrgs.Rows.Count > 0 Then
                Dim Marketing_Org_ As Marketing_Org
                If Not IsNothing(dgMarketingOrgs.CurrentRow) Then
                    Marketing_Org_ = New Marketing_Org(New Guid(dgMarketingOrgs.CurrentRow.Cells("ID").Value.ToString))
                Else
                    Marketing_Org_ = New Marketing_Org(New Guid(dgMarketingOrgs.Rows(0).Cells("ID").Value.ToString))
                End If
                If frmMarketing_Organisation_Pallets.ShowDialog(CurrentUser, Marketing_Org_) = DialogResult.OK Then
                    LoadData()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Marketing_Organisation.frmMarketing_Organisation.cmdPallets_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Same selection rule; opens the customers dialog for the chosen organisation and reloads the
    ''' list on OK.
    ''' </summary>
    Private Sub cmdCustomers_Click(sender As Object, e As EventArgs) Handles cmdCustomers.Click
        Try
            If dgMarketingOrgs.Rows.Count > 0 Then
                Dim Marketing_Org_ As Marketing_Org
                If Not IsNothing(dgMarketingOrgs.CurrentRow) Then
                    Marketing_Org_ = New Marketing_Org(New Guid(dgMarketingOrgs.CurrentRow.Cells("ID").Value.ToString))
                Else
                    Marketing_Org_ = New Marketing_Org(New Guid(dgMarketingOrgs.Rows(0).Cells("ID").Value.ToString))
                End If
                If frmMarketing_Organisation_Customers.ShowDialog(CurrentUser, Marketing_Org_) = DialogResult.OK Then
                    LoadData()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Marketing_Organisation.frmMarketing_Organisation.cmdCustomers_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Same selection rule; opens the hauliers dialog for the chosen organisation and reloads the
    ''' list on OK.
    ''' </summary>
    Private Sub cmdHauliers_Click(sender As Object, e As EventArgs) Handles cmdHauliers.Click
        Try
            If dgMarketingOrgs.Rows.Count > 0 Then
                Dim Marketing_Org_ As Marketing_Org
                If Not IsNothing(dgMarketingOrgs.CurrentRow) Then
                    Marketing_Org_ = New Marketing_Org(New Guid(dgMarketingOrgs.CurrentRow.Cells("ID").Value.ToString))
                Else
                    Marketing_Org_ = New Marketing_Org(New Guid(dgMarketingOrgs.Rows(0).Cells("ID").Value.ToString))
                End If
                If frmmarketing_Organisation_Hauliers.ShowDialog(CurrentUser, Marketing_Org_) = DialogResult.OK Then
                    LoadData()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Marketing_Organisation.frmMarketing_Organisation.cmdHauliers_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Same selection rule; opens the depots dialog for the chosen organisation and reloads the
    ''' list on OK.
    ''' </summary>
    Private Sub cmdDepots_Click(sender As Object, e As EventArgs) Handles cmdDepots.Click
        Try
            If dgMarketingOrgs.Rows.Count > 0 Then
                Dim Marketing_Org_ As Marketing_Org
                If Not IsNothing(dgMarketingOrgs.CurrentRow) Then
                    Marketing_Org_ = New Marketing_Org(New Guid(dgMarketingOrgs.CurrentRow.Cells("ID").Value.ToString))
                Else
                    Marketing_Org_ = New Marketing_Org(New Guid(dgMarketingOrgs.Rows(0).Cells("ID").Value.ToString))
                End If
                If frmMarketing_Organisation_Depots.ShowDialog(CurrentUser, Marketing_Org_) = DialogResult.OK Then
                    LoadData()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Marketing_Organisation.frmMarketing_Organisation.cmdDepots_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Double-clicking routes to the edit action. e.RowIndex is not read, so the organisation
    ''' edited is the one cmdEdit_Click takes from the current row, or the first row.
    ''' </summary>
    Private Sub dgMarketingOrgs_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgMarketingOrgs.CellDoubleClick
        Try
            If dgMarketingOrgs.RowCount > 0 Then
                cmdEdit_Click(Me, e)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Marketing_Organisation.frmMarketing_Organisation.dgMarketingOrgs_CellDoubleClick", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub


End Class
