''' <summary>
''' Shows the depots of one marketing organisation in a grid and lets the user search, add, edit and
''' delete them. The form must be opened through the ShowDialog overload that takes a user and an
''' organisation, because the Load handler reads the organisation's ID to fill the grid. LoadData
''' builds a DataView from the depot list, adds an empty Spacer column and binds the view to the
''' grid. AddFormatColumns then stretches the spacer column and hides Guid columns. New, Edit and
''' double-click open the details dialog and reload only when it returns OK, while Delete asks for
''' confirmation, deletes the depot and reloads. Each handler shows an error in a message box and
''' logs it, and does not rethrow.
''' </summary>
Public Class frmMarketing_Organisation_Depots
    Protected CurrentUser As DalviTra.User
    Protected Marketing_Organisation As DalviTra.Marketing_Org
    ''' <summary>
    ''' The view is replaced on every LoadData, so any search RowFilter is lost after a reload.
    ''' </summary>
    Protected dvDepots As DataView

    ''' <summary>
    ''' The fields are stored before calling the base ShowDialog, because Load runs inside that call
    ''' and needs them; if the base ShowDialog is used instead, the organisation is Nothing and
    ''' loading ends in the error box.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal User_ As DalviTra.User, ByVal Marketing_Organisation_ As DalviTra.Marketing_Org) As System.Windows.Forms.DialogResult
        Marketing_Organisation = Marketing_Organisation_
        CurrentUser = User_
        Return MyBase.ShowDialog()
    End Function


    Private Sub frmMarketing_Organisation_Depots_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' A form shown modally is not disposed when it closes, so it is disposed here.
        Dispose()
    End Sub

    Private Sub frmMarketing_Organisation_Depots_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Try

            LoadData()
            ' LoadData catches its own errors, so this handler is attached even when loading
            ' fails.
            AddHandler dgDepots.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Marketing_Organisation.frmMarketing_Organisation_Depots.frmMarketing_Organisation_Depots_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub

    Protected Sub LoadData()
        Try
            dvDepots = New DataView(DalviTra.Marketing_Org_Depot.List(Marketing_Organisation.ID))

            ' This adds an empty column to the bound table, and AddFormatColumns uses it to fill
            ' the grid's leftover width.
            dvDepots.Table.Columns.Add("Spacer")

            dgDepots.DataSource = dvDepots


            AddFormatColumns()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Marketing_Organisation.frmMarketing_Organisation_Depots.LoadData", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub

    Public Sub AddFormatColumns()

        Try
            ' Get Datagrid Columns

            If dgDepots.Rows.Count > 0 Then
                dgDepots.Columns("Spacer").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                dgDepots.Columns("Spacer").HeaderText = String.Empty
            End If

            Dim C As DataGridViewColumn

            For Each C In dgDepots.Columns
                ' This hides Guid columns such as ID, which Edit and Delete still read from the
                ' cells.
                If C.ValueType Is GetType(Guid) Then C.Visible = False
            Next

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Marketing_Organisation.frmMarketing_Organisation_Depots.AddFormatColumns", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(Me.CurrentUser, ex)
        End Try

    End Sub

    Private Sub cmdSearch_Click(sender As System.Object, e As System.EventArgs) Handles cmdSearch.Click
        Dim filter As New Text.StringBuilder

        Try
            Me.Cursor = Cursors.WaitCursor

            If dgDepots.DataSource IsNot Nothing Then
                Dim dv As DataView = dgDepots.DataSource
                ' The filter is set on the view currently bound to the grid, so it narrows the
                ' rows shown without reloading.
                dv.RowFilter = DalviTra.WELTERA_Functions.Search(dv, txtSearch.Text)
            End If
            txtSearch.Focus()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Marketing_Organisation.frmMarketing_Organisation_Depots.cmdSearch_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(Me.CurrentUser, ex)
        Finally
            ' The cursor is reset here even when the search throws.
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub

    Private Sub cmdNew_Click(sender As System.Object, e As System.EventArgs) Handles cmdNew.Click

        ' A new depot object is passed to the details dialog, and the list reloads only when the
        ' dialog returns OK.
        Dim D As New DalviTra.Marketing_Org_Depot

        Try
            If frmMarketing_Organisation_Depot_Details.ShowDialog(Me.CurrentUser, Me.Marketing_Organisation, D) = System.Windows.Forms.DialogResult.OK Then LoadData()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Marketing_Organisation.frmMarketing_Organisation_Depots.cmdNew_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdDelete_Click(sender As System.Object, e As System.EventArgs) Handles cmdDelete.Click
        Dim ID As Guid

        Try
            ' When there is no current row, the first row's ID is used. The ID is parsed from the
            ' cell text, so a blank or malformed value throws and reaches the Catch.
            If dgDepots.Rows.Count > 0 Then
                If Not IsNothing(dgDepots.CurrentRow) Then
                    ID = New Guid(dgDepots.CurrentRow.Cells("ID").Value.ToString)
                Else
                    ID = New Guid(dgDepots.Rows(0).Cells("ID").Value.ToString)
                End If

                If MessageBox.Show("Delete Depot? ", "Confirm?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then

                    Me.Cursor = Cursors.WaitCursor

                    ' The depot is constructed from its ID and then deleted.
                    Dim D As New DalviTra.Marketing_Org_Depot(ID)

                    D.Delete()

                    ' The grid is reloaded before the confirmation message, so the deleted row is
                    ' already gone when the message shows.
                    LoadData()
                    MessageBox.Show("Depot Deleted", "Deleted", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Marketing_Organisation.frmMarketing_Organisation_Depots.cmdDelete_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(Me.CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub

    Private Sub cmdEdit_Click(sender As System.Object, e As System.EventArgs) Handles cmdEdit.Click
        Dim D As DalviTra.Marketing_Org_Depot

        Try
            If dgDepots.Rows.Count > 0 Then
                If Not IsNothing(dgDepots.CurrentRow) Then
                    D = New DalviTra.Marketing_Org_Depot(New Guid(dgDepots.CurrentRow.Cells("ID").Value.ToString))
                Else
                    D = New DalviTra.Marketing_Org_Depot(New Guid(dgDepots.Rows(0).Cells("ID").Value.ToString))
                End If
                ' This uses the same dialog as New, with the existing depot passed in.
                If frmMarketing_Organisation_Depot_Details.ShowDialog(Me.CurrentUser, Me.Marketing_Organisation, D) = Windows.Forms.DialogResult.OK Then LoadData()
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Marketing_Organisation.frmMarketing_Organisation_Depots.cmdEdit_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub

    Private Sub dgDepots_CellDoubleClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgDepots.CellDoubleClick
        Try
            ' This reuses Edit, which acts on CurrentRow and not on the clicked e.RowIndex.
            Call cmdEdit_Click(Me, e)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Marketing_Organisation.frmMarketing_Organisation_Depots.dgDepots_CellDoubleClick", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub
End Class
