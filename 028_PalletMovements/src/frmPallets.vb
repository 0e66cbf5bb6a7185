' Shows a pallet list to users in the Admin or Despatch role and lets them search it and open a
' move dialog for the selected pallet. The Show or ShowDialog overload stores the user, then Load
' checks the role, binds the grid through LoadData and formats its columns through
' AddFormatColumns. A successful move reloads the whole list, which rebuilds the view the search
' filter was applied to.
Imports DalviTra

Public Class frmPallets

#Region "Globals"

    Private _CurrentUser As User
    ''' <summary>
    ''' Bound view of the pallet table; LoadData replaces it, so any RowFilter set by a search is
    ''' lost on reload.
    ''' </summary>
    Protected dvPallets As New DataView
    ''' <summary>
    ''' Set once data is bound, so AddFormatColumns does nothing if called before the grid has its
    ''' columns.
    ''' </summary>
    Protected booIsFormLoaded As Boolean = False

#End Region

#Region "Properties"

    Public Property CurrentUser As User
        Get
            Return _CurrentUser
        End Get
        Set(value As User)
            _CurrentUser = value
        End Set
    End Property

#End Region

#Region "Show"

    ''' <summary>
    ''' The user must be set before the base call, because Load runs during it and closes the form
    ''' when CurrentUser is Nothing.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal User As User) As DialogResult

        CurrentUser = User

        Return MyBase.ShowDialog()

    End Function

    Public Overloads Sub Show(ByVal User As User)

        CurrentUser = User

        MyBase.Show()

    End Sub

#End Region

#Region "Form Load"

    Private Sub frmPallets_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        Try

            ' Without a user the form cannot check roles, so it closes before any data is loaded.
            If CurrentUser Is Nothing Then
                'Make the user select the user
                MessageBox.Show(Template.TemplateValue("Application_Invalid_StartUp"), "Invalid start up", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Me.Close()
                Exit Sub

            ElseIf Not (CurrentUser.IsInRole("Admin") Or CurrentUser.IsInRole("Despatch")) Then
                'Do not have access
                MessageBox.Show(Template.TemplateValue("Application_Access_Denied"), "Access Denied", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Me.Close()
                Exit Sub

            End If

            LoadData()

            AddHandler dgPallets.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Pallet-Movements.frmPallets.Load")
            Log.Exception(CurrentUser, ex)

        Finally
            ' Runs on every path, including the early closes.
            Me.Cursor = Cursors.Arrow

        End Try

    End Sub

    Protected Sub LoadData()

        Try

            ' Every filter argument is Nothing or False, so the grid starts with the unfiltered
            ' list Pallet.List returns for those arguments.
            dvPallets = New DataView(Pallet.List(Nothing, Nothing, Nothing, Nothing, False, Nothing, Nothing))

            ' An extra empty column that AddFormatColumns sets to Fill, so it takes the leftover
            ' width instead of the data columns stretching.
            dvPallets.Table.Columns.Add("Spacer")

            dgPallets.DataSource = dvPallets

            ' Must be set before AddFormatColumns, which checks it.
            booIsFormLoaded = True

            AddFormatColumns()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "LoadData")
            Log.Exception(CurrentUser, ex)

        End Try

    End Sub

#End Region

#Region "Search"

    Private Sub cmdSearch_Click(sender As System.Object, e As System.EventArgs) Handles cmdSearch.Click

        Try
            Me.Cursor = Cursors.WaitCursor

            If dgPallets.DataSource IsNot Nothing Then
                With DirectCast(dgPallets.DataSource, DataView)
                    ' The new filter replaces any earlier one rather than narrowing it, and is
                    ' built from the same view it is applied to.
                    .RowFilter = WELTERA_Functions.Search(DirectCast(dgPallets.DataSource, DataView), txtSearch.Text)
                End With
            End If

            txtSearch.Focus()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Pallet-Merger.frmPallets.cmdSearch_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)

        Finally
            Me.Cursor = Cursors.Arrow

        End Try

    End Sub

#End Region

#Region "Formatting"

    Sub AddFormatColumns()

        Try
            If booIsFormLoaded Then
                ' Header text and the spacer settings are only changed when at least one row
                ' exists; hiding and alignment below run either way.
                If Not dgPallets.Rows.Count = 0 Then
                    'Set up "spacer" column
                    dgPallets.Columns.Item("Spacer").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                    dgPallets.Columns.Item("Spacer").HeaderText = String.Empty
                    dgPallets.Columns.Item("OriginalQuanity").HeaderText = "Original Quantity"
                    dgPallets.Columns.Item("CurrentQuantity").HeaderText = "Current Quantity"
                    dgPallets.Columns.Item("UsedQuantity").HeaderText = "Used Quantity"
                End If

                For Each col As DataGridViewColumn In dgPallets.Columns
                    ' Guid columns such as ID stay in the data for cmdMove_Click but are hidden
                    ' from the user.
                    If col.ValueType Is GetType(Guid) Then
                        col.Visible = False

                    End If

                Next

                For Each col As DataGridViewColumn In dgPallets.Columns
                    If col.ValueType Is GetType(Decimal) Then
                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        col.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                    ElseIf col.ValueType Is GetType(Integer) Then
                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        col.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                    End If
                Next

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Check_items_Maintenance.frmQA_Check_Items.AddFormatColumns", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try

    End Sub

#End Region

#Region "Pallet Movement"

    Private Sub cmdMove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdMove.Click

        Try

            If dgPallets.Rows.Count > 0 Then

                Dim id As Guid

                ' With no current row the first row is used, so the move always targets some
                ' pallet once the list is non-empty.
                If Not IsNothing(dgPallets.CurrentRow) Then
                    ' The ID cell is read as text and parsed, so a value not in Guid format throws
                    ' and ends in the Catch below.
                    id = New Guid(dgPallets.CurrentRow.Cells("ID").Value.ToString)
                Else
                    id = New Guid(dgPallets.Rows(0).Cells("ID").Value.ToString)
                End If

                If My.Forms.frmPallet_Move.ShowDialog(CurrentUser, id) = Windows.Forms.DialogResult.OK Then
                    MessageBox.Show("The pallet was moved successfully", "Pallet Moved", MessageBoxButtons.OK, MessageBoxIcon.Information)

                    ' Reloading replaces the view, which clears the search filter and rebinds the
                    ' grid.
                    LoadData()

                End If

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Check_items_Maintenance.frmQA_Check_Items.cmdMove_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)

        End Try

    End Sub

#End Region

#Region "Datagrid View"

    Private Sub dgPallets_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgPallets.CellDoubleClick

        Try

            ' Double-clicking a cell acts like the Move button, working on the grid's current row.
            cmdMove_Click(Me, e)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Check_items_Maintenance.frmQA_Check_Items.dgPallets_CellDoubleClick", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)

        End Try

    End Sub

#End Region

End Class
