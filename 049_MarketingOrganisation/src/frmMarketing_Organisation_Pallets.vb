''' <summary>
''' Lists the pallet types of one marketing organisation in a grid and lets the user search, add,
''' edit and delete them. The ShowDialog overload stores the user and organisation before the form
''' opens, and Load then fills the grid through LoadData. Add and edit open the pallet details
''' dialog, and delete confirms first; each of these reloads the grid afterwards. Every handler
''' shows its exception to the user and logs it against CurrentUser rather than letting it escape.
''' </summary>
Public Class frmMarketing_Organisation_Pallets

#Region " Variables "
    Protected CurrentUser As DalviTra.User
    Protected Marketing_Organisation As DalviTra.Marketing_Org

    Protected dvPallets As DataView
#End Region

    ''' <summary>
    ''' The fields must be set before MyBase.ShowDialog, because Load runs inside that call and
    ''' LoadData reads Marketing_Organisation.ID; opening the form through the inherited ShowDialog
    ''' leaves it Nothing and the load fails into the error message.
    ''' </summary>
    Public Overloads Function ShowDialog(User_ As DalviTra.User, Marketing_Organisation_ As DalviTra.Marketing_Org) As DialogResult
        Me.Marketing_Organisation = Marketing_Organisation_

        CurrentUser = User_

        Return MyBase.ShowDialog()
    End Function

    Private Sub frmMarketing_Organisation_Pallets_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Closing disposes the form, so an instance cannot be shown a second time once it has
        ' closed.
        MyBase.Dispose()
    End Sub

    Private Sub frmMarketing_Organisation_Pallets_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            LoadData()

            'dgPallets Events
            AddHandler dgPallets.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Marketing_Organisation.frmMarketing_Organisation_Pallets.frmMarketing_Organisation_Pallets_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

#Region " General "
    Protected Sub LoadData()
        Try
            ' Every reload builds a new DataView, so a row filter set by the search button is
            ' dropped after any add, edit or delete.
            dvPallets = New DataView(DalviTra.Marketing_Org_PalletType.List(Marketing_Organisation.ID))

            ' Add a spacer column
            dvPallets.Table.Columns.Add("Spacer")

            dgPallets.DataSource = dvPallets
            AddFormatColumns()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Marketing_Organisation.frmMarketing_Organisation_Pallets.LoadData", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Public Sub AddFormatColumns()
        Try
            ' The spacer is only set up when there are rows; with an empty list its column keeps
            ' its default size and header.
            If dgPallets.Rows.Count > 0 Then
                dgPallets.Columns("Spacer").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                dgPallets.Columns("Spacer").HeaderText = String.Empty
            End If

            For Each column As DataGridViewColumn In dgPallets.Columns
                ' Guid columns, such as the ID column that edit and delete read, stay bound to the
                ' grid but are hidden from the user.
                If column.ValueType Is GetType(System.Guid) Then
                    column.Visible = False
                End If
            Next

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Marketing_Organisation.frmMarketing_Organisation_Pallets.AddFormatColumns", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdSearch_Click(sender As Object, e As EventArgs) Handles cmdSearch.Click
        Dim sb As New System.Text.StringBuilder

        Try
            Me.Cursor = Cursors.WaitCursor

            If Not dgPallets.DataSource Is Nothing Then
                Dim dv As DataView = CType(dgPallets.DataSource, DataView)

                ' The filter is applied to the view that is bound to the grid, so the grid shows
                ' only the matching rows without a reload.
                dv.RowFilter = DalviTra.WELTERA_Functions.Search(dv, txtSearch.Text)

            End If

            txtSearch.Focus()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Marketing_Organisation.frmMarketing_Organisation_Pallets.cmdSearch_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        Finally
            sb = Nothing
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub

    Private Sub cmdNew_Click(sender As Object, e As EventArgs) Handles cmdNew.Click
        ' A new, empty pallet type goes to the details dialog; only an OK result counts as a saved
        ' change worth reloading for.
        Dim PalletType As New DalviTra.Marketing_Org_PalletType

        Try

            If frmMarketing_Organisation_Pallet_Details.ShowDialog(CurrentUser, Marketing_Organisation, PalletType) = Windows.Forms.DialogResult.OK Then
                'reload data
                LoadData()
            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message, "Marketing_Organisation.frmMarketing_Organisation_Pallets.cmdNew_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdDelete_Click(sender As Object, e As EventArgs) Handles cmdDelete.Click
        Dim PalletTypeID As Guid

        Try
            ' The first row is used when no row is current; with an empty grid nothing happens and
            ' no prompt is shown.
            If dgPallets.Rows.Count > 0 Then
                If IsNothing(dgPallets.CurrentRow) = False Then
                    ' The ID cell value goes through ToString into the Guid constructor, so a null
                    ' or non-Guid value throws and ends in the error message.
                    PalletTypeID = New Guid(dgPallets.CurrentRow.Cells("ID").Value.ToString)
                Else
                    PalletTypeID = New Guid(dgPallets.Rows(0).Cells("ID").Value.ToString)
                End If

                If MessageBox.Show("Delete Pallet? ", "Confirm?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = vbYes Then
                    Me.Cursor = Cursors.WaitCursor

                    Dim R As New DalviTra.Marketing_Org_PalletType(PalletTypeID)
                    R.Delete()

                    ' The grid is reloaded before the success message, so the deleted row is
                    ' already gone when the message appears.
                    LoadData()
                    MessageBox.Show("Pallet Deleted", "Deleted", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Marketing_Organisation.frmMarketing_Organisation_Pallets.cmdDelete_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        Finally
            ' Finally resets the cursor even when Delete or LoadData throws after the wait cursor
            ' was set.
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub

    Private Sub cmdEdit_Click(sender As Object, e As EventArgs) Handles cmdEdit.Click
        Try
            If dgPallets.Rows.Count > 0 Then
                Dim PalletType As DalviTra.Marketing_Org_PalletType
                If IsNothing(dgPallets.CurrentRow) = False Then
                    ' The pallet type is built from the selected row's ID, and edit uses the same
                    ' current-row or first-row choice as delete.
                    PalletType = New DalviTra.Marketing_Org_PalletType(New Guid(dgPallets.CurrentRow.Cells("ID").Value.ToString))
                Else
                    PalletType = New DalviTra.Marketing_Org_PalletType(New Guid(dgPallets.Rows(0).Cells("ID").Value.ToString))
                End If

                If frmMarketing_Organisation_Pallet_Details.ShowDialog(CurrentUser, Marketing_Organisation, PalletType) = Windows.Forms.DialogResult.OK Then
                    'reload data
                    LoadData()
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Marketing_Organisation.frmMarketing_Organisation_Pallets.cmdEdit_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub dgPallets_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgPallets.CellDoubleClick
        Try
            ' The handler ignores the clicked cell's position and edits the current row; a double
            ' click on a column header, which gives row index -1, also opens that row.
            cmdEdit_Click(Me, e)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Marketing_Organisation.frmMarketing_Organisation_Pallets.dgPallets_CellDoubleClick", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub
#End Region

End Class
