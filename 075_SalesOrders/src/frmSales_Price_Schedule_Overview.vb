' Lists sales price schedules filtered by a start date, product group, product and customer, and
' opens a dialog form to add or edit one, or deletes one after confirmation. On load, each of the
' three combo boxes is filled with an "ALL" row on top, and their value changes are then wired to
' LoadData, so any filter change queries again. LoadData builds a fresh DataView, adds an empty
' Spacer column, binds it to the grid and hides the Guid columns. The search box only narrows the
' view that is already bound. A dialog that returns OK, or a completed delete, reloads the grid.
Option Strict On

Imports DalviTra
Imports System.Windows.Forms
Imports Interfaces

''' <summary>
''' Namespace Object = Sales_Price_Schedule
''' </summary>
Public Class frmSales_Price_Schedule_Overview

    Private _CurrentUser As User
    ''' <summary>
    ''' Replaced on every LoadData call, so a row filter set by the search applies only until the
    ''' next reload.
    ''' </summary>
    Private dvPriceSchedule As New DataView

    Public Property CurrentUser() As User
        Get
            Return _CurrentUser
        End Get
        Set(ByVal value As User)
            _CurrentUser = value
        End Set
    End Property
    ''' <summary>
    ''' The user is stored before the form is shown, so the Load handler and every error log already
    ''' have it.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal User As User) As DialogResult
        CurrentUser = User
        Return MyBase.ShowDialog()
    End Function
    Public Overloads Sub Show(ByVal User As User)
        CurrentUser = User
        MyBase.Show()
    End Sub

    Private Sub frmSales_Price_Schedule_Overview_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try

#Region "Load Product Group Combo"
            ' Each combo gets an "ALL" row at index 0 whose ID is Guid.Empty; that value is what
            ' the list queries receive when ALL is chosen.
            Dim dtbProductgroup As DataTable
            dtbProductgroup = Product_Group.ProductGroups(Nothing, False, Nothing, True)
            Dim drwProductGroup As DataRow = dtbProductgroup.NewRow()
            drwProductGroup("ID") = Guid.Empty
            drwProductGroup("Name") = "ALL"
            dtbProductgroup.Rows.InsertAt(drwProductGroup, 0)
            ' ValueMember is set before DataSource, so once binding selects row 0, SelectedValue
            ' is already a Guid, which the CType below needs.
            cboProductGroup.ValueMember = "ID"
            cboProductGroup.DataSource = dtbProductgroup
            cboProductGroup.DisplayColumns = "Name"
#End Region
            Dim dtbProduct As DataTable
            ' The group combo has just been bound with ALL selected, so this first product list is
            ' requested with Guid.Empty.
            dtbProduct = Product.List(CType(cboProductGroup.SelectedValue, Guid))
            Dim drwProduct As DataRow = dtbProduct.NewRow()
            drwProduct("ID") = Guid.Empty
            drwProduct("Name") = "ALL"
            dtbProduct.Rows.InsertAt(drwProduct, 0)
            cboProducts.ValueMember = "ID"
            cboProducts.DisplayMember = "Name"
            cboProducts.DataSource = dtbProduct
            cboCustomer.ValueMember = "ID"
            cboCustomer.DisplayMember = "Name"
            Dim dtbCustomer = Customer.List(True, Nothing)
            Dim drwCustomer As DataRow = dtbCustomer.NewRow()
            drwCustomer("ID") = Guid.Empty
            drwCustomer("Name") = "ALL"
            dtbCustomer.Rows.InsertAt(drwCustomer, 0)
            cboCustomer.DataSource = dtbCustomer

            ' These handlers are added only after all three combos are bound, so binding cannot
            ' call LoadData while cboCustomer has no Guid value yet; the data is then loaded once
            ' explicitly.
            AddHandler cboProductGroup.SelectedValueChanged, AddressOf LoadData_Control_Trigger
            AddHandler cboProducts.SelectedValueChanged, AddressOf LoadData_Control_Trigger
            AddHandler cboCustomer.SelectedValueChanged, AddressOf LoadData_Control_Trigger
            LoadData()

            AddHandler dgPriceSchedule.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp

        Catch ex As Exception
            ErrorMessageBox.Show(ex, "Sales_Orders.frmSales_Price_Schedule_Overview.Load", My.Resources.Strings.ErrorTitle)
            Log.Exception(CurrentUser, ex)
        End Try


    End Sub
    Private Sub frmSales_Price_Schedule_Overview_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        MyBase.Dispose()
    End Sub
    Private Sub cmdSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearch.Click
        Try
            Cursor = Cursors.WaitCursor

            ' The cast below expects a DataView, which is the only kind of source LoadData binds.
            If Not IsNothing(dgPriceSchedule.DataSource) Then
                Dim dtbResult As DataView = CType(dgPriceSchedule.DataSource, DataView)
                ' Clearing the text gives the search function an empty term; a later reload drops
                ' the filter even though the text stays in the box.
                dtbResult.RowFilter = WELTERA_Functions.Search(dtbResult, txtSearch.Text)
            End If

            txtSearch.Focus()

        Catch ex As Exception
            ErrorMessageBox.Show(ex, "Sales_Orders.frmSales_Price_Schedule_Overview.cmdSearch_Click", My.Resources.Strings.ErrorTitle)
            Log.Exception(CurrentUser, ex)
        Finally
            Cursor = Cursors.Arrow
        End Try
    End Sub
    ''' <summary>
    ''' Wired by Handles, so this also runs while the group combo is bound during Load, before the
    ''' AddHandler calls; the null check skips any moment with no selection. Rebinding the products
    ''' resets their choice to ALL.
    ''' </summary>
    Private Sub cboProductGroup_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboProductGroup.SelectedValueChanged
        Try
            If Not IsNothing(cboProductGroup.SelectedValue) Then

                cboProducts.ValueMember = "ID"
                cboProducts.DisplayMember = "Name"
                Dim dtbProduct As DataTable
                dtbProduct = Product.List(CType(cboProductGroup.SelectedValue, Guid))
                Dim drwProduct As DataRow = dtbProduct.NewRow()
                drwProduct("ID") = Guid.Empty
                drwProduct("Name") = "ALL"
                dtbProduct.Rows.InsertAt(drwProduct, 0)
                cboProducts.DataSource = dtbProduct

            End If
        Catch ex As Exception
            ErrorMessageBox.Show(ex, "Sales_Orders.frmSales_Price_Schedule_Overview.cboProductGroup_SelectedValueChanged", My.Resources.Strings.ErrorTitle)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Adds context and rethrows. Since LoadData catches its own errors, only exceptions from its
    ''' error handling reach this wrapper.
    ''' </summary>
    Protected Sub LoadData_Control_Trigger(ByVal sender As Object, ByVal e As EventArgs)
        Try
            LoadData()
        Catch ex As Exception
            Throw New Exception($"{ex.Message} | LoadData(sender As Object, e As EventArgs)", ex)
        End Try
    End Sub

    Protected Sub LoadData()
        Try
            ' .Date drops the time part of the picker value. Each combo must hold a Guid here; for
            ' example, choosing ALL passes Guid.Empty for that filter.
            dvPriceSchedule = New DataView(Sales_Price_Schedule.List(dtpDateFrom.Value.Date, CType(cboProductGroup.SelectedValue, Guid), CType(cboProducts.SelectedValue, Guid), CType(cboCustomer.SelectedValue, Guid)))
            ' Spacer is an empty column that AddFormatColumns stretches over the leftover grid
            ' width.
            dvPriceSchedule.Table.Columns.Add("Spacer")
            dgPriceSchedule.DataSource = dvPriceSchedule
            AddFormatColumns()
        Catch ex As Exception
            ErrorMessageBox.Show(ex, "Sales_Orders.frmSales_Price_Schedule_Overview.LoadData", My.Resources.Strings.ErrorTitle)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
    Private Sub cmdNew_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdNew.Click
        Try
            Dim prsNew As New Sales_Price_Schedule
            Dim frmNew As New frmSales_Price_Schedule
            If frmNew.ShowDialog(CurrentUser, prsNew) = DialogResult.OK Then
                LoadData()
            End If

        Catch ex As Exception
            ErrorMessageBox.Show(ex, "Sales_Orders.frmSales_Price_Schedule_Overview.cmdNew_Click", My.Resources.Strings.ErrorTitle)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Spacer is styled only when there are rows. Guid columns are hidden in every case but stay in
    ''' the cells, so edit and delete can still read the ID.
    ''' </summary>
    Public Sub AddFormatColumns()
        Try
            If dgPriceSchedule.Rows.Count > 0 Then
                dgPriceSchedule.Columns("Spacer").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                dgPriceSchedule.Columns("Spacer").HeaderText = String.Empty
            End If

            For Each col As DataGridViewColumn In dgPriceSchedule.Columns
                If col.ValueType Is GetType(Guid) Then
                    col.Visible = False
                End If
            Next

        Catch ex As Exception
            ErrorMessageBox.Show(ex, "Sales_Orders.frmSales_Price_Schedule_Overview.AddFormatColumns", My.Resources.Strings.ErrorTitle)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
    Private Sub dtpDateFrom_ValueChanged(sender As Object, e As EventArgs) Handles dtpDateFrom.ValueChanged
        Try
            LoadData()
        Catch ex As Exception
            ErrorMessageBox.Show(ex, "Sales_Orders.frmSales_Price_Schedule_Overview.dtpDateFrom_ValueChanged", My.Resources.Strings.ErrorTitle)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
    Private Sub dtpDateTo_ValueChanged(sender As Object, e As EventArgs)
        Try
            LoadData()
        Catch ex As Exception
            ErrorMessageBox.Show(ex, "Sales_Orders.frmSales_Price_Schedule_Overview.dtpDateFrom_ValueChanged", My.Resources.Strings.ErrorTitle)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
    Private Sub cmdEdit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdEdit.Click
        Try
            Cursor = Cursors.WaitCursor
            ' Edits the current row, or the first row if there is none; the ID cell is read as
            ' text and parsed into a Guid, which throws if the text is not a valid Guid.
            If dgPriceSchedule.Rows.Count > 0 Then

                Dim pricesched As Sales_Price_Schedule
                If Not IsNothing(dgPriceSchedule.CurrentRow) Then
                    pricesched = New Sales_Price_Schedule(New Guid(dgPriceSchedule.CurrentRow.Cells("ID").Value.ToString))
                Else
                    pricesched = New Sales_Price_Schedule(New Guid(dgPriceSchedule.Rows(0).Cells("ID").Value.ToString))
                End If
                Dim frmEdit As New frmSales_Price_Schedule
                ' The list is reloaded only when the dialog reports OK, so a cancelled edit keeps
                ' the current filter and selection.
                If frmEdit.ShowDialog(CurrentUser, pricesched) = DialogResult.OK Then
                    LoadData()
                End If

            End If

        Catch ex As Exception
            ErrorMessageBox.Show(ex, "Sales_Orders.frmSales_Price_Schedule_Overview.cmdEdit_Click", My.Resources.Strings.ErrorTitle)
            Log.Exception(CurrentUser, ex)
        Finally
            Cursor = Cursors.Arrow
        End Try
    End Sub
    Private Sub cmdDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdDelete.Click
        Try
            ' The target row is chosen the same way as in edit, before the user is asked, so the
            ' question is about that row.
            If dgPriceSchedule.Rows.Count > 0 Then

                Dim guiID As Guid
                If Not IsNothing(dgPriceSchedule.CurrentRow) Then
                    guiID = New Guid(dgPriceSchedule.CurrentRow.Cells("ID").Value.ToString)
                Else
                    guiID = New Guid(dgPriceSchedule.Rows(0).Cells("ID").Value.ToString)
                End If

                Dim result = MessageBox.Show(My.Resources.Strings.Delete_Price_Schedule_Body, My.Resources.Strings.Delete_Price_Schedule_Caption, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                ' The wait cursor is set only after the user confirms, so it is not shown while
                ' the question is open.
                If result = DialogResult.Yes Then
                    Cursor = Cursors.WaitCursor
                    Dim prsDelete As New Sales_Price_Schedule(guiID)
                    prsDelete.Delete()
                    MessageBox.Show(My.Resources.Strings.Price_Schedule_Delete_Body, My.Resources.Strings.Price_Schedule_Delete_Caption, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    LoadData()
                End If
            End If

        Catch ex As Exception
            ErrorMessageBox.Show(ex, "Sales_Orders.frmSales_Price_Schedule_Overview.cmdDelete_Click", My.Resources.Strings.ErrorTitle)
            Log.Exception(CurrentUser, ex)
        Finally
            Cursor = Cursors.Arrow
        End Try
    End Sub
    Private Sub dgPriceSchedule_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgPriceSchedule.CellDoubleClick
        Try
            ' e is not inspected, so the row edited is CurrentRow, not the clicked row index; a
            ' header double-click also opens the current row.
            cmdEdit_Click(Me, e)
        Catch ex As Exception
            ErrorMessageBox.Show(ex, "Sales_Orders.frmSales_Price_Schedule_Overview.dgPriceSchedule_CellDoubleClick", My.Resources.Strings.ErrorTitle)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
End Class
