' Lists cold stores in a grid and lets a user search, add, edit and delete them. Callers open the
' form through the Show or ShowDialog overloads, which store the user in the shared CurrentUser
' before the form loads. Load checks that user's roles and then fills the grid through
' chkActive_CheckedChanged. Each later action rebuilds the grid through the same LoadData path,
' which rebinds a new DataView and then reapplies column formatting. CurrentUser is shared by
' every instance and is also passed to each error log call.
Imports System.Windows.Forms

Public Class frmColdStore

    ''' <summary>
    ''' Shared across all instances, so opening the form for a second user replaces the user seen by
    ''' any other open instance.
    ''' </summary>
    Public Shared Property CurrentUser As DalviTra.User
    Protected ColdStore As DalviTra.Coldstore
    ''' <summary>
    ''' Replaced by LoadData on each reload, so a RowFilter set by a search is dropped whenever the
    ''' grid is refreshed.
    ''' </summary>
    Dim dvColdStores As New DataView

    ''' <summary>
    ''' Stores the user first, because Load rejects the form when CurrentUser is Nothing.
    ''' </summary>
    Public Overloads Function ShowDialog(User As DalviTra.User) As DialogResult
        CurrentUser = User
        Return MyBase.ShowDialog()
    End Function

    Public Overloads Sub Show(User As DalviTra.User)
        CurrentUser = User
        MyBase.Show()
    End Sub

    ''' <summary>
    ''' Releases the form as soon as it has closed.
    ''' </summary>
    Private Sub frmColdStore_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        MyBase.Dispose()

    End Sub

    Private Sub frmColdStore_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load

        Try
            Cursor = Cursors.WaitCursor

            If Diagnostics.Debugger.IsAttached Then
                Dim Enc As New DalviTra.Encryption(Guid.Parse("00000000-0000-0000-0000-000000000000"))
            End If


            ' A form opened through the base Show or ShowDialog, without a user, ends up here and
            ' closes at once.
            If CurrentUser Is Nothing Then
                MessageBox.Show(DalviTra.Template.TemplateValue("Application_Invalid_StartUp"), "Invalid start up", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Me.Close()
                Exit Sub
            ElseIf Not (CurrentUser.IsInRole("Admin") Or CurrentUser.IsInRole("stock")) Then
                MessageBox.Show(DalviTra.Template.TemplateValue("Application_Access_Denied"), "Access Denied", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Me.Close()
                Exit Sub
            End If

            ' Fills the grid for the first time by going through the same handler that the Active
            ' checkbox uses.
            chkActive_CheckedChanged(Me, e)

            ' The grid's key handling comes from the shared Common_Tasks helper rather than from
            ' this form.
            AddHandler dgColdStore.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Cold_Store_Maintenance.frmColdStore.frmColdStore_Load" _
                                    , MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(frmColdStore.CurrentUser, ex)
        Finally
            Cursor = Cursors.Arrow
        End Try
    End Sub

    Private Sub chkActive_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkActive.CheckedChanged
        Try
            'populate grid
            LoadData(chkActive.Checked)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Cold_Store_Maintenance.frmColdStore.chkActive_CheckedChanged" _
                                   , MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(frmColdStore.CurrentUser, ex)
        End Try
    End Sub

    Protected Sub LoadData(Enabled As Boolean)
        Try

            ' The list is always filtered by the checkbox's current state, read at the moment of
            ' the call.
            dvColdStores = New DataView(DalviTra.Coldstore.List(chkActive.Checked))
            ' Adds an empty column to the returned table, which AddFormatColumns later sets to
            ' fill the grid's remaining width.
            dvColdStores.Table.Columns.Add("Spacer")

            dgColdStore.DataSource = dvColdStores
            dgColdStore.Focus()

            ' Compares case-insensitively with "True", and the default is False when the setting
            ' is absent. So "true" or "TRUE" shows Site, while any other value hides it when that
            ' column exists.
            If DalviTra.Settings.Setting("EnableStaplesBespoke", False).ToUpper <> Boolean.TrueString.ToUpper Then
                If dgColdStore.Columns.Contains("Site") Then dgColdStore.Columns("Site").Visible = False
            End If


            ' Runs after binding, because the columns it formats only exist once DataSource is
            ' set.
            AddFormatColumns()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Cold_Store_Maintenance.frmColdStore.LoadData" _
                                   , MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(frmColdStore.CurrentUser, ex)
        End Try
    End Sub

    Public Sub AddFormatColumns()
        Try

            ' The Spacer and MassStockLastComplete changes apply only when there are rows. The
            ' Guid columns below are hidden in every case.
            If dgColdStore.Rows.Count > 0 Then
                dgColdStore.Columns("Spacer").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                dgColdStore.Columns("Spacer").HeaderText = String.Empty


                If dgColdStore.Columns("MassStockLastComplete") IsNot Nothing Then
                    dgColdStore.Columns("MassStockLastComplete").Visible = False
                End If

            End If

            For Each col As DataGridViewColumn In dgColdStore.Columns
                ' Hides ID-type columns by their data type rather than by name, so any Guid column
                ' the list returns stays out of view.
                If col.ValueType Is GetType(Guid) Then
                    col.Visible = False
                End If

            Next

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Cold_Store_Maintenance.frmColdStore.AddFormatColumns" _
                                   , MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(frmColdStore.CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdSearch_Click(sender As System.Object, e As System.EventArgs) Handles cmdSearch.Click
        Dim SearchText As New System.Text.StringBuilder
        Try
            Cursor = Cursors.WaitCursor

            If dgColdStore.DataSource IsNot Nothing Then
                Dim dvData As DataView = dgColdStore.DataSource
                ' The filter string is built from the view and the typed text by the shared Search
                ' function. It stays in place until the next LoadData.
                dvData.RowFilter = DalviTra.WELTERA_Functions.Search(dvData, txtSearch.Text)
            End If
            txtSearch.Focus()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Cold_Store_Maintenance.frmColdStore.cmdSearch_Click" _
                                   , MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(frmColdStore.CurrentUser, ex)
        Finally
            Cursor = Cursors.Arrow
        End Try
    End Sub

    Private Sub cmdDelete_Click(sender As System.Object, e As System.EventArgs) Handles cmdDelete.Click
        Try
            ' The target is the current row, or the first row when none is current. A cell whose
            ' ID text does not parse as a Guid throws and is reported below.
            If dgColdStore.Rows.Count > 0 Then
                Dim ColdStoreID As Guid
                If Not IsNothing(dgColdStore.CurrentRow) Then
                    ColdStoreID = New Guid(dgColdStore.CurrentRow.Cells("ID").Value.ToString)
                Else
                    ColdStoreID = New Guid(dgColdStore.Rows(0).Cells("ID").Value.ToString)
                End If

                If MessageBox.Show("Delete Cold Store ", "Confirm?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                    Cursor = Cursors.WaitCursor

                    Dim Coldstore As New DalviTra.Coldstore(ColdStoreID)
                    Coldstore.Delete()

                    ' Reloads from the source so that the deleted row disappears.
                    LoadData(Me.Enabled)
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Cold_Store_Maintenance.frmColdStore.cmdDelete_Click" _
                                   , MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(frmColdStore.CurrentUser, ex)
        Finally
            Cursor = Cursors.Arrow
        End Try
    End Sub

    Private Sub cmdEdit_Click(sender As System.Object, e As System.EventArgs) Handles cmdEdit.Click
        Dim ColdStoreID As New Guid
        Try
            If dgColdStore.Rows.Count > 0 Then

                If Not IsNothing(dgColdStore.CurrentRow) Then
                    ColdStoreID = New Guid(dgColdStore.CurrentRow.Cells("ID").Value.ToString)
                Else
                    ColdStoreID = New Guid(dgColdStore.Rows(0).Cells("ID").Value.ToString)
                End If


                ' Refreshes the grid only when the detail dialog returns OK, so a cancelled edit
                ' leaves the current view and its filter untouched.
                If frmColdStore_Header_Detail.ShowDialog(ColdStoreID) = DialogResult.OK Then
                    chkActive_CheckedChanged(Me, e)
                End If

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Cold_Store_Maintenance.frmColdStore.cmdEdit_Click" _
                                   , MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(frmColdStore.CurrentUser, ex)
        End Try
    End Sub

    Private Sub dgColdStore_CellDoubleClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgColdStore.CellDoubleClick
        Try
            ' Edits the grid's current row rather than the row index in e, so the row that gets
            ' edited is whichever row is selected.
            cmdEdit_Click(Me, e)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Cold_Store_Maintenance.frmColdStore.dgColdStore_CellDoubleClick" _
                                    , MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(frmColdStore.CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdNew_Click(sender As System.Object, e As System.EventArgs) Handles cmdNew.Click
        Try
            Dim x As New Guid

            ' Uses the same detail dialog as editing, but with a newly constructed Guid instead of
            ' an ID read from the grid.
            If frmColdStore_Header_Detail.ShowDialog(x) = DialogResult.OK Then
                chkActive_CheckedChanged(Me, e)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Cold_Store_Maintenance.frmColdStore.dgColdStore_CellDoubleClick" _
                                    , MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(frmColdStore.CurrentUser, ex)
        End Try
    End Sub 
End Class
