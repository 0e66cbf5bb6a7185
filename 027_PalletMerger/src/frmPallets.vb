' A form lists mixed pallets in one grid and, in a second grid, the pallet links of the selected
' mixed pallet. The Show and ShowDialog overloads set CurrentUser and EnforceTabletMode before the
' form loads, and Load closes the form unless that user holds the Admin or stock role. Search
' filters the current view of the list. Merge opens the selection dialog and reloads when it
' returns OK. Unmerge puts each linked pallet back on stock, deletes its link and then empties the
' primary pallet.
Imports Common_Tasks
Imports DalviTra
Imports DalviTra.WELTERA_Functions

Public Class frmPallets
    Public Property CurrentUser As DalviTra.User
    Public Property EnforceTabletMode As Boolean

    Public Sub New()
        InitializeComponent()
        ' The unmerge handler has no Handles clause, so this line is its only wiring.
        AddHandler cmdUnMerge.Click, AddressOf cmdUnMerge_Click
    End Sub

    ''' <summary>
    ''' Sets the user and tablet flag before the base dialog opens, so Load can read them. Owner
    ''' must be a form, because its window state and border style are copied. If the base ShowDialog
    ''' is called directly instead, CurrentUser stays Nothing and Load closes the form.
    ''' </summary>
    Public Shadows Function ShowDialog(Owner As Form, User As DalviTra.User, Optional _EnforceTabletMode As Boolean = False) As DialogResult
        CurrentUser = User
        EnforceTabletMode = _EnforceTabletMode
        Me.Owner = Owner
        Me.WindowState = Me.Owner.WindowState
        Me.FormBorderStyle = Me.Owner.FormBorderStyle
        Return MyBase.ShowDialog
    End Function

    Public Overloads Sub Show(Owner As Form, User As DalviTra.User, Optional _EnforceTabletMode As Boolean = False)
        CurrentUser = User
        EnforceTabletMode = _EnforceTabletMode
        Me.Owner = Owner
        Me.WindowState = Me.Owner.WindowState
        Me.FormBorderStyle = Me.Owner.FormBorderStyle
        MyBase.Show()
    End Sub

    Private Sub frmPallets_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            If CurrentUser Is Nothing Then
                MessageBox.Show(Template.TemplateValue("Application_Invalid_StartUp"), "Invalid start up", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Me.Close()
                Exit Sub
            ElseIf Not (CurrentUser.IsInRole("Admin") Or CurrentUser.IsInRole("stock")) Then
                MessageBox.Show(Template.TemplateValue("Application_Access_Denied"), "Access Denied", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Me.Close()
                Exit Sub
            End If

            LoadData()


            ' Resizing runs when either the global setting or the per-call flag is set.
            If Common_Tasks.Settings.TabletMode Or EnforceTabletMode Then
                TabletMode.ResizeControls(Me)
            End If

            AddHandler dgMergedPalletDetails.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp
            AddHandler dgMergedPallets.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Pallet-Merger.frmPallets.Load")
            Log.Exception(CurrentUser, ex)
        Finally
            ' This also runs after the early Exit Sub branches above, so the cursor is always
            ' reset.
            Me.Cursor = Cursors.Arrow
        End Try

    End Sub

    Protected Sub LoadData()
        Try
            Me.Cursor = Cursors.WaitCursor


            ' Each reload binds a new DataView, so any RowFilter set by a search is dropped.
            dgMergedPallets.DataSource = New DataView(Pallet_Mixed.List)

            For Each col As DataGridViewColumn In dgMergedPallets.Columns
                ' Guid columns, including ID, are hidden but still hold values, so the handlers
                ' below can read Cells("ID").
                If col.ValueType Is GetType(Guid) Then

                    col.Visible = False
                End If
            Next


            ' The unnamed fill column is added only once and takes up the spare width.
            If dgMergedPallets.Columns("Spacer") Is Nothing Then
                Dim spacer As New DataGridViewTextBoxColumn
                spacer.Name = "Spacer"
                spacer.HeaderText = String.Empty
                spacer.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

                dgMergedPallets.Columns.Add(spacer)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "LoadData")
            Log.Exception(CurrentUser, ex)
            Exit Sub
        Finally
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub

    Private Sub cmdSearch_Click(sender As Object, e As EventArgs) Handles cmdSearch.Click
        Dim SQL As New Text.StringBuilder
        Dim dv As DataView

        Try
            Me.Cursor = Cursors.WaitCursor

            If dgMergedPallets.DataSource IsNot Nothing Then
                dv = CType(dgMergedPallets.DataSource, DataView)

                ' Search builds a filter expression from the text for this view's columns. An
                ' exception from a bad filter lands in the Catch below.
                dv.RowFilter = DalviTra.WELTERA_Functions.Search(dv, txtSearch.Text)
            End If

            txtSearch.Focus()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Pallet-Merger.frmPallets.cmdSearch_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub

    Private Sub cmdMerge_Click(sender As Object, e As EventArgs) Handles cmdMerge.Click
        Try
            ' Me.Owner is passed rather than this form, so the selection dialog takes the main
            ' window's state. The list reloads only when the dialog returns OK.
            If frmPalletSelection.ShowDialog(Me.Owner, CurrentUser, EnforceTabletMode) = DialogResult.OK Then LoadData()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Pallet-Merger.frmPallets.cmdMerge_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Takes the chosen mixed pallet apart: each pallet merged into it goes back on stock and its
    ''' link is removed; the mixed pallet is left empty and off stock. Every pallet is logged.
    ''' </summary>
    Private Sub cmdUnMerge_Click(sender As Object, e As EventArgs)
        Try
            Me.Cursor = Cursors.WaitCursor
            ' Exiting here still runs Finally, which resets the wait cursor.
            If dgMergedPallets.CurrentRow Is Nothing Then Exit Sub

            Dim Primary As New Pallet(New Guid(dgMergedPallets.CurrentRow.Cells("ID").Value.ToString))
            Dim OnStock As New Status("ONSTOCK", "PALLET")
            Dim Result As Save_Return_Struct
            ' Each row is one link between this primary pallet and a merged pallet, and the row's
            ' ID identifies the link record.
            For Each Row As DataRow In Pallet_Mixed.List(Primary.ID).Rows
                Dim Mix As New Pallet_Mixed(CType(Row("ID"), Guid))
                Dim Secondary As New Pallet(Mix.SecondaryPallet)
                Secondary.Status = OnStock.ID
                Result = Secondary.Save(CurrentUser)
                ' If a save fails, the loop stops. Pallets already handled stay on stock with
                ' their links deleted, and the primary keeps its quantity and status.
                If Result.Status <> Save_Return_Status.OK Then
                    MessageBox.Show(Result.Message, My.Resources.UnMerge_Caption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If
                ' The link is deleted only after the merged pallet has been saved back on stock.
                Mix.Delete()
                Secondary.Log(CurrentUser, String.Format(Pallet_Mixed.Messages_PalletUnMerged, Primary.Number), My.Resources.Task_UnMerged)
            Next

            ' The primary is emptied only after every link has been processed.
            Primary.CurrentQuantity = 0
            Primary.Status = New Status("OFFSTOCK", "PALLET").ID
            Result = Primary.Save(CurrentUser)
            If Result.Status <> Save_Return_Status.OK Then
                MessageBox.Show(Result.Message, My.Resources.UnMerge_Caption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            Primary.Log(CurrentUser, Pallet_Mixed.Messages_PrimaryPalletEmpty, My.Resources.Task_UnMerged)

            ' The details grid is cleared because the links it showed no longer exist.
            dgMergedPalletDetails.DataSource = Nothing
            LoadData()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Pallet-Merger.frmPallets.cmdUnMerge_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub

    Private Sub dgMergedPallets_CellEnter(sender As Object, e As DataGridViewCellEventArgs) Handles dgMergedPallets.CellEnter
        Try
            ' With no current row, the first row's ID is used. An empty grid makes Rows(0) throw,
            ' which is caught below.
            If dgMergedPallets.CurrentRow Is Nothing Then
                dgMergedPalletDetails.DataSource = Pallet_Mixed.List(New Guid(dgMergedPallets.Rows(0).Cells("ID").Value.ToString))
            Else
                dgMergedPalletDetails.DataSource = Pallet_Mixed.List(New Guid(dgMergedPallets.CurrentRow.Cells("ID").Value.ToString))
            End If

            For Each col As DataGridViewColumn In dgMergedPalletDetails.Columns
                If col.ValueType Is GetType(Guid) Then

                    col.Visible = False
                End If
            Next


            If dgMergedPalletDetails.Columns("Spacer") Is Nothing Then
                Dim spacer As New DataGridViewTextBoxColumn
                spacer.Name = "Spacer"
                spacer.HeaderText = String.Empty
                spacer.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

                dgMergedPalletDetails.Columns.Add(spacer)

            End If
            ' Moves the spacer to the last display position each time, since a new data source can
            ' add columns after it.
            dgMergedPalletDetails.Columns("Spacer").DisplayIndex = dgMergedPalletDetails.ColumnCount - 1

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Pallet-Merger.frmPallets.dgMergedPallets_CellEnter", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub
End Class
