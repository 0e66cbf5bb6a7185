' Lists one customer's depots in a grid and lets the user add, edit, delete and search them.
' Callers open it through the ShowDialog(ID) overload, which stores CustomerID before Load runs;
' every load and edit then works on that ID. LoadData replaces the grid's DataView each time and
' then formats the columns. Add and edit go through frmDepotDetails and reload the grid on OK.
' Handlers show any error to the user and log it.
Imports DalviTra
Public Class frmDepots

#Region "Properties"
    Public Property CurrentUser As User
    Private Property CustomerID As Guid
#End Region
#Region "Data retrieval"
    Dim dvDepot As New DataView
#End Region

#Region "Shows"
    ''' <summary>
    ''' Sets CustomerID before the base ShowDialog raises Load, so the first LoadData already has
    ''' the right customer.
    ''' </summary>
    Overloads Function ShowDialog(ID As Guid) As DialogResult
        CustomerID = ID
        Return ShowDialog()
    End Function
#End Region

#Region "Control events"

    Private Sub frmDepots_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' A form opened with ShowDialog is only hidden when it closes, so it is disposed here to
        ' release its controls.
        Dispose()
    End Sub

    Private Sub frmDepots_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Me.Cursor = Cursors.WaitCursor
            ' Loads the list for the current checkbox state, then loads it again with the form's
            ' own Enabled property, so the second list is the one left in the grid.
            chkActive_CheckedChanged(Me, e)
            LoadData(CustomerID, Enabled)
            ' The key handler is attached after the first data load.
            AddHandler dgDepot.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp
        Catch ex As Exception
            MessageBox.Show(ex.Message, "frmDepots.frmDepots_Load")
            Log.Exception(frmCustomers.CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub

    Private Sub chkActive_CheckedChanged(sender As Object, e As EventArgs) Handles chkActive.CheckedChanged
        Try
            LoadData(CustomerID, chkActive.Checked)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "frmDepots.chkActive_CheckedChanged")
            Log.Exception(frmCustomers.CurrentUser, ex)
        End Try
    End Sub

    Protected Sub LoadData(CustomerID As Guid, Enabled As Boolean)
        Try
            ' A new DataView replaces the old one, so any search filter set earlier is dropped on
            ' each reload.
            dvDepot = New DataView(Customer_Depot.List(CustomerID, Enabled))
            ' The empty Spacer column is added to the table behind the view and is later set to
            ' fill the grid's leftover width.
            dvDepot.Table.Columns.Add("Spacer")
            dgDepot.DataSource = dvDepot
            dgDepot.Select()
            AddFormatColumns()
        Catch ex As Exception
            ' Adds the method name to the message and passes it on; the calling handler shows it
            ' and logs it.
            Throw New Exception(ex.Message & vbCr & "frmDepots.LoadData")
        End Try

    End Sub

    Sub AddFormatColumns()
        Try
            ' On an empty list nothing is formatted, so the ID column stays visible and Spacer
            ' keeps its default header.
            If dgDepot.Rows.Count > 0 Then
                dgDepot.Columns("ID").Visible = False
                dgDepot.Columns("Spacer").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                dgDepot.Columns("Spacer").HeaderText = String.Empty
            End If
        Catch ex As Exception
            Throw New Exception(ex.Message & vbCr & "frmDepots_AddFormatColumns")
        End Try
    End Sub

    Private Sub cmdNew_Click(sender As Object, e As EventArgs) Handles cmdNew.Click
        Try
            ' Nothing as the depot ID asks the details form for a new depot for this customer.
            If frmDepotDetails.ShowDialog(Nothing, CustomerID) = Windows.Forms.DialogResult.OK Then
                chkActive_CheckedChanged(Me, e)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "frmDepots.cmdNew_Click")
            Log.Exception(frmCustomers.CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdEdit_Click(sender As Object, e As EventArgs) Handles cmdEdit.Click
        Dim CurrentID As Guid
        Try
            If dgDepot.Rows.Count > 0 Then
                If Not IsNothing(dgDepot.CurrentRow) Then
                    CurrentID = New Guid(dgDepot.CurrentRow.Cells("ID").Value.ToString)
                Else
                    ' With no current row, the first row is edited instead.
                    CurrentID = New Guid(dgDepot.Rows(0).Cells("ID").Value.ToString)
                End If
                If frmDepotDetails.ShowDialog(CurrentID, CustomerID) = Windows.Forms.DialogResult.OK Then
                    LoadData(CustomerID, chkActive.Checked)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "frmDepots.cmdEdit_Click")
            Log.Exception(frmCustomers.CurrentUser, ex)
        End Try
    End Sub

    Private Sub dgDepot_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgDepot.CellDoubleClick
        Try
            cmdEdit_Click(Me, e)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "frmDepots.dgDepot_CellDoubleClick")
            Log.Exception(frmCustomers.CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdDelete_Click(sender As Object, e As EventArgs) Handles cmdDelete.Click
        Try
            ' A current row with a null ID is skipped without asking the user.
            If dgDepot.CurrentRow IsNot Nothing AndAlso Not IsDBNull(dgDepot.CurrentRow.Cells("ID").Value) Then
                If MessageBox.Show("Delete depot " & CStr(dgDepot.CurrentRow.Cells("Name").Value), "Confirm?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    Cursor = Cursors.WaitCursor
                    Dim Depot As New Customer_Depot(New Guid(dgDepot.CurrentRow.Cells("ID").Value.ToString))
                    Depot.Delete()
                    LoadData(CustomerID, chkActive.Checked)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "frmDepots.cmdDelete_Click")
            Log.Exception(frmCustomers.CurrentUser, ex)
        Finally
            ' Resets the cursor whether or not the delete succeeded.
            Cursor = Cursors.Arrow
        End Try
    End Sub

    Private Sub cmdSearch_Click(sender As Object, e As EventArgs) Handles cmdSearch.Click
        Dim sb As New System.Text.StringBuilder

        Try
            Me.Cursor = Cursors.WaitCursor

            If dgDepot.DataSource IsNot Nothing Then

                Dim dv As DataView = CType(dgDepot.DataSource, DataView)

                ' The filter text comes from WELTERA_Functions.Search and applies only to the
                ' grid's current view.
                dv.RowFilter = WELTERA_Functions.Search(dv, txtSearch.Text)

            End If

            txtSearch.Focus()

        Catch ex As Exception

            MessageBox.Show(ex.Message & vbNewLine & "(" & "Customer_Maintenance.frmDepots.cmdSearch_Click" & ")")
            Log.Exception(frmCustomers.CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub
#End Region


End Class
