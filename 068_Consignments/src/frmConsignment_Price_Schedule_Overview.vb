' Shows consignment price schedules in a grid, filtered by a start date, product group, product
' and supplier, and lets the user search, create, edit or delete entries through the separate
' schedule editor form. The caller passes the user through the Show or ShowDialog overloads, and
' that user is then used for error logging. On load the form fills the supplier and product group
' combos, attaches the change handlers and then loads the grid. A combo change goes through
' RefreshData, which detaches the handlers, reloads the product list only when the group changed,
' reloads the grid and then attaches the handlers again. Every reload builds a new DataView over a
' fresh list, so any search filter is dropped.
Imports DalviTra
Imports Interfaces

Public Class frmConsignment_Price_Schedule_Overview

#Region " Properties / Class Variables "

    Public Property CurrentUser As User

    ''' <summary>
    ''' The view currently bound to the grid. LoadData replaces it each time, and the search button
    ''' filters whatever view the grid holds.
    ''' </summary>
    Dim dvPriceSchedule As New DataView()

#End Region

#Region " Open/Close Form Overrides "

    ''' <summary>
    ''' Override the Show dialog method so we can initialise required form variables
    ''' </summary>
    ''' <param name="User"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Overloads Function ShowDialog(ByVal User As User) As DialogResult

        ' The user is set before the base call so that the Load handler and any error logging
        ' during load already have it.
        CurrentUser = User

        Return MyBase.ShowDialog()

    End Function

    ''' <summary>
    ''' Override the Show method so we can initialise the user variable
    ''' </summary>
    ''' <param name="User"></param>
    ''' <remarks></remarks>
    Overloads Sub Show(ByVal User As User)

        CurrentUser = User

        MyBase.Show()

    End Sub

#End Region

#Region " Load the form "

    ''' <summary>
    ''' Initialise the form class
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>
    ''' 04-10-2021 - Added the code to load the supplier combo boxes
    ''' </remarks>
    Private Sub frmConsignment_Price_Schedule_Overview_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Try

            ' The combos are filled before the handlers are attached, so setting their DataSource
            ' here does not trigger RefreshData.
            LoadSupplierCombo()

            LoadProductGroupCombo()

            WireUpEvents()

            ' The form is passed as sender, so RefreshData does not reload the product list here.
            ' The grid is queried with whatever cboProducts currently selects.
            RefreshData(Me, e)

        Catch ex As Exception

            ErrorMessageBox.Show(ex, "Consignments.frmConsignment_Price_Schedule_Overview.Load", My.Resources.Strings.ErrorTitle)

            Log.Exception(CurrentUser, ex)

        End Try

    End Sub

    Protected Sub LoadSupplierCombo()

        Try

            ' Load the data
            Dim dtSupplier As DataTable = Supplier.List(True, True, False, Guid.Empty, False)

            ' Add default row
            Dim newRow As DataRow = dtSupplier.NewRow()
            ' The "ALL" row carries Guid.Empty as its value, and that value is passed to the
            ' schedule query while it is selected. Inserting it at index 0 makes it the first,
            ' default choice.
            newRow("ID") = Guid.Empty
            newRow("Name") = "ALL"
            dtSupplier.Rows.InsertAt(newRow, 0)

            ' Set up the supplier combo
            cboSupplier.ValueMember = "ID"
            ' ValueMember is set before DataSource so the combo binds its values to the ID column
            ' from the start.
            cboSupplier.DataSource = dtSupplier
            cboSupplier.DisplayMember = "Name"

        Catch ex As Exception

            ErrorMessageBox.Show(ex, "Consignments.frmConsignment_Price_Schedule_Overview.LoadSupplierCombo", My.Resources.Strings.ErrorTitle)

            Log.Exception(CurrentUser, ex)

        End Try

    End Sub

    ''' <summary>
    ''' Load the combo boxes
    ''' </summary>
    ''' <remarks></remarks>
    Protected Sub LoadProductGroupCombo()

        Try

            ' Load the product group combo
            Dim dtProductGroup As DataTable = Product_Group.ProductGroups(Nothing, False, Nothing, True)

            ' Add the default value
            Dim newRow As DataRow = dtProductGroup.NewRow
            ' Same default row as the supplier combo: Guid.Empty under the name "ALL", placed
            ' first.
            newRow("ID") = Guid.Empty
            newRow("Name") = "ALL"
            dtProductGroup.Rows.InsertAt(newRow, 0)

            ' Set product group combos
            cboProductGroup.ValueMember = "ID"
            cboProductGroup.DataSource = dtProductGroup
            cboProductGroup.DisplayColumns = "Name"

        Catch ex As Exception

            ErrorMessageBox.Show(ex, "Consignments.frmConsignment_Price_Schedule_Overview.LoadProductGroupCombo", My.Resources.Strings.ErrorTitle)

            Log.Exception(CurrentUser, ex)

        End Try

    End Sub

    Protected Sub LoadProductsCombo()

        Try

            ' Set up the products combo
            cboProducts.ValueMember = "ID"
            ' The product list depends on the selected product group, so this must run after
            ' cboProductGroup has a value. Setting DataSource here changes cboProducts' selection,
            ' which is why RefreshData detaches the handlers first.
            cboProducts.DataSource = Product.List(True, cboProductGroup.SelectedValue, True, False, True, Nothing, False, Nothing)
            cboProducts.DisplayMember = "Name"

        Catch ex As Exception

            ' Rethrows with the method name appended so the caller (RefreshData) reports it. The
            ' original exception is kept as the inner exception.
            Throw New Exception(String.Format("{0} | {1}", ex.Message, "LoadProductsCombo"), ex)

        End Try

    End Sub

    Private Sub RefreshData(sender As Object, e As EventArgs)

        Try

            ' Detaching first stops the product combo's rebind and the grid reload from raising
            ' SelectedValueChanged and re-entering this method. It also balances the WireUpEvents
            ' in Finally, so handlers are never attached twice.
            UnWireEvents()

            ' Only a product group change needs the product list rebuilt. Product or supplier
            ' changes just requery the grid.
            If sender Is cboProductGroup Then
                LoadProductsCombo()
            End If

            LoadData()

        Catch ex As Exception

            ErrorMessageBox.Show(ex, "Consignments.frmConsignment_Price_Schedule_Overview.RefreshData", My.Resources.Strings.ErrorTitle)

            Log.Exception(CurrentUser, ex)

        Finally

            ' Handlers are reattached even if the reload failed, so the combos keep responding
            ' afterwards.
            WireUpEvents()

        End Try

    End Sub

    ''' <summary>
    ''' Loads price schedule data for display on this form
    ''' </summary>
    ''' <remarks>
    ''' 30-09-2021 - Added code to bind the combo boxes to the data grid
    ''' </remarks>
    Protected Sub LoadData()

        Try

            ' Only the date part of dtpDateFrom is used. Each combo's SelectedValue is passed as
            ' is, so Guid.Empty from an "ALL" row reaches the query unchanged.
            dvPriceSchedule = New DataView(Consignment_Price_Schedule.List(dtpDateFrom.Value.Date, cboProductGroup.SelectedValue, cboProducts.SelectedValue, cboSupplier.SelectedValue))
            ' An extra empty column that AddFormatColumns stretches to fill the spare grid width.
            ' It is added to the newly returned table; adding it twice to the same DataTable would
            ' raise a DuplicateNameException.
            dvPriceSchedule.Table.Columns.Add("Spacer")
            dgSchedule.DataSource = dvPriceSchedule

            ' Formatting runs after binding because the grid's columns are generated from the new
            ' view.
            AddFormatColumns()

        Catch ex As Exception

            ErrorMessageBox.Show(ex, "Consignments.frmConsignment_Price_Schedule_Overview.LoadData", My.Resources.Strings.ErrorTitle)

            Log.Exception(CurrentUser, ex)

        End Try

    End Sub

    Protected Sub WireUpEvents()

        Try

            ' AddHandler does not check for duplicates. Calling this twice without UnWireEvents in
            ' between would make every change run RefreshData twice.
            AddHandler cboProductGroup.SelectedValueChanged, AddressOf Me.RefreshData
            AddHandler cboProducts.SelectedValueChanged, AddressOf Me.RefreshData
            AddHandler cboSupplier.SelectedValueChanged, AddressOf Me.RefreshData

        Catch ex As Exception

            Throw New Exception(String.Format("{0} | {1}", ex.Message, "WireUpEvents"), ex)

        End Try

    End Sub

    Protected Sub UnWireEvents()

        Try

            ' Removing a handler that is not attached is ignored, so this is harmless when nothing
            ' is wired.
            RemoveHandler cboProductGroup.SelectedValueChanged, AddressOf Me.RefreshData
            RemoveHandler cboProducts.SelectedValueChanged, AddressOf Me.RefreshData
            RemoveHandler cboSupplier.SelectedValueChanged, AddressOf Me.RefreshData

        Catch ex As Exception

            Throw New Exception(String.Format("{0} | {1}", ex.Message, "UnWireEvents"), ex)

        End Try

    End Sub

#End Region

#Region " Close the form "

    Private Sub frmConsignment_Price_Schedule_Overview_Closed(sender As Object, e As EventArgs) Handles MyBase.Closed

        ' A form shown with ShowDialog is not disposed by closing it. Disposing here releases the
        ' form whichever way it was opened.
        Me.Dispose()

    End Sub

#End Region

#Region " Filter data "

    ''' <summary>
    ''' Reload the data
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub dtpDateFrom_ValueChanged(sender As Object, e As EventArgs) Handles dtpDateFrom.ValueChanged

        Try

            ' A date change reloads the grid directly. The product list does not depend on the
            ' date, so RefreshData is not needed.
            LoadData()

        Catch ex As Exception

            ErrorMessageBox.Show(ex, "Consignments.frmConsignment_Price_Schedule_Overview.dtpDateFrom_ValueChanged", My.Resources.Strings.ErrorTitle)

            Log.Exception(CurrentUser, ex)

        End Try

    End Sub

    ''' <summary>
    ''' Reload the data
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub dtpDateTo_ValueChanged(sender As Object, e As EventArgs)

        Try

            LoadData()

        Catch ex As Exception

            ErrorMessageBox.Show(ex, "Consignments.frmConsignment_Price_Schedule_Overview.dtpDateFrom_ValueChanged", My.Resources.Strings.ErrorTitle)

            Log.Exception(CurrentUser, ex)

        End Try

    End Sub

#End Region

#Region " Format columns "

    Public Sub AddFormatColumns()

        Try

            ' The Spacer column is only set up when rows exist.
            If dgSchedule.Rows.Count > 0 Then

                dgSchedule.Columns("Spacer").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                dgSchedule.Columns("Spacer").HeaderText = String.Empty

            End If

            For Each col As DataGridViewColumn In dgSchedule.Columns

                ' Do no display ID columns
                If col.ValueType Is GetType(Guid) Then
                    col.Visible = False
                End If

            Next

        Catch ex As Exception

            ErrorMessageBox.Show(ex, "Consignments.frmConsignment_Price_Schedule_Overview.AddFormatColumns", My.Resources.Strings.ErrorTitle)

            Log.Exception(CurrentUser, ex)

        End Try

    End Sub

#End Region

#Region " Tool strip menu options "

    ''' <summary>
    ''' Search through the price book datagrid and locates a matching row based on search entry
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmdSearch_Click(sender As Object, e As EventArgs) Handles cmdSearch.Click

        Try

            Me.Cursor = Cursors.WaitCursor

            If Not dgSchedule.DataSource Is Nothing Then
                ' The grid's source is used as a DataView here. The filter stays on that view only
                ' until the next LoadData replaces it.
                Dim dvSearch As DataView = dgSchedule.DataSource
                ' The filter expression comes from the shared search function, built from the view
                ' and the typed text.
                dvSearch.RowFilter = WELTERA_Functions.Search(dvSearch, txtSearch.Text)
            End If

            txtSearch.Focus()

        Catch ex As Exception

            ErrorMessageBox.Show(ex, "Consignments.frmConsignment_Price_Schedule_Overview.cmdSearch_Click", My.Resources.Strings.ErrorTitle)

            Log.Exception(CurrentUser, ex)

        Finally

            ' Runs in Finally so the cursor is restored even when the search throws.
            Me.Cursor = Cursors.Arrow

        End Try

    End Sub

    ''' <summary>
    ''' Creates a new Price Schedule Setting.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmdNew_Click(sender As Object, e As EventArgs) Handles cmdNew.Click

        Try

            ' A new, empty schedule is handed to the editor. The grid reloads only when the editor
            ' returns OK.
            Dim schedule As New Consignment_Price_Schedule
            Dim frmPriceSchedule As New frmConsignment_Price_Schedule

            If (frmPriceSchedule.ShowDialog(CurrentUser, schedule) = DialogResult.OK) Then
                LoadData()
            End If

        Catch ex As Exception

            ErrorMessageBox.Show(ex, "Consignments.frmConsignment_Price_Schedule_Overview.cmdNew_Click", My.Resources.Strings.ErrorTitle)

            Log.Exception(CurrentUser, ex)

        End Try

    End Sub

    ''' <summary>
    ''' Opens an exisiting Consignment Pricing Schedule.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmdEdit_Click(sender As Object, e As EventArgs) Handles cmdEdit.Click

        Try

            Me.Cursor = Cursors.WaitCursor

            ' With an empty grid, nothing happens.
            If dgSchedule.Rows.Count > 0 Then

                Dim schedule As Consignment_Price_Schedule
                ' Uses the current row if there is one, otherwise the first row. The ID cell is
                ' read as text and parsed into a Guid, so an empty or non-Guid value throws a
                ' FormatException, which the Catch below reports.
                If Not IsNothing(dgSchedule.CurrentRow) Then
                    schedule = New Consignment_Price_Schedule(New Guid(dgSchedule.CurrentRow.Cells("ID").Value.ToString))
                Else
                    schedule = New Consignment_Price_Schedule(New Guid(dgSchedule.Rows(0).Cells("ID").Value.ToString))
                End If

                Dim frmPriceSchedule As New frmConsignment_Price_Schedule

                ' The grid reloads only if the editor returns OK. Cancelling leaves the grid and
                ' its search filter as they were.
                If (frmPriceSchedule.ShowDialog(CurrentUser, schedule) = DialogResult.OK) Then
                    LoadData()
                End If

            End If

        Catch ex As Exception

            ErrorMessageBox.Show(ex, "Consignments.frmConsignment_Price_Schedule_Overview.cmdEdit_Click", My.Resources.Strings.ErrorTitle)

            Log.Exception(CurrentUser, ex)

        Finally

            Me.Cursor = Cursors.Arrow

        End Try

    End Sub

    ''' <summary>
    ''' Delete the currently selected Pricr Schedule entry
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmdDelete_Click(sender As Object, e As EventArgs) Handles cmdDelete.Click

        Try

            If dgSchedule.Rows.Count > 0 Then

                Dim scheduleId As Guid
                ' The row is chosen the same way as in cmdEdit_Click: the current row, or the
                ' first row if none is current.
                If Not IsNothing(dgSchedule.CurrentRow) Then
                    scheduleId = New Guid(dgSchedule.CurrentRow.Cells("ID").Value.ToString)
                Else
                    scheduleId = New Guid(dgSchedule.Rows(0).Cells("ID").Value.ToString)
                End If

                If MessageBox.Show(My.Resources.Strings.Delete_Price_Schedule_Body, My.Resources.Strings.Delete_Price_Schedule_Caption, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then

                    ' The wait cursor is set only after the user confirms, so the cursor stays
                    ' normal while the question is open.
                    Me.Cursor = Cursors.WaitCursor

                    Dim schedule As New Consignment_Price_Schedule(scheduleId)
                    ' The schedule is built from its ID just to call Delete on it. The
                    ' confirmation message appears only if Delete returns without throwing.
                    schedule.Delete()

                    MessageBox.Show(My.Resources.Strings.Price_Schedule_Delete_Body, My.Resources.Strings.Price_Schedule_Delete_Caption, MessageBoxButtons.OK, MessageBoxIcon.Information)

                    ' Reloading rebuilds the view, so the deleted row disappears and any search
                    ' filter is cleared.
                    LoadData()

                End If

            End If

        Catch ex As Exception

            ErrorMessageBox.Show(ex, "Consignments.frmConsignment_Price_Schedule_Overview.cmdDelete_Click", My.Resources.Strings.ErrorTitle)

            Log.Exception(CurrentUser, ex)

        Finally

            Me.Cursor = Cursors.Arrow

        End Try

    End Sub

#End Region

#Region " Datagrid "

    Private Sub dgSchedule_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgSchedule.CellDoubleClick

        Try

            ' Double-clicking any cell, including a header cell, edits the grid's current row (or
            ' the first row), not necessarily the clicked cell's row.
            cmdEdit_Click(Me, e)

        Catch ex As Exception

            ErrorMessageBox.Show(ex, "Consignments.frmConsignment_Price_Schedule_Overview.dgSchedule_CellDoubleClick", My.Resources.Strings.ErrorTitle)

            Log.Exception(CurrentUser, ex)

        End Try

    End Sub

#End Region

End Class
