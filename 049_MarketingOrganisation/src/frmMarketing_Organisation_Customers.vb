' Shows the customers of one marketing organisation in a grid and lets the user search, add, edit
' and delete them. ShowDialog stores the user and organisation before the base dialog opens, so
' that Load can query the list by that organisation's ID. LoadData rebuilds the view from scratch.
' It runs again after every confirmed add, edit or delete, and then AddFormatColumns stretches a
' blank filler column and hides Guid columns. Each handler catches its own exceptions, shows the
' message with the method's name as caption, and logs it against the current user.
Imports System.Text

Public Class frmMarketing_Organisation_Customers
    Protected CurrentUser As DalviTra.User
    Protected Marketing_Organisation As DalviTra.Marketing_Org
    ''' <summary>
    ''' LoadData replaces this view on each call. Search sets its filter on the grid's data source,
    ''' which is this view, so any reload drops an active filter.
    ''' </summary>
    Protected dvCustomers As DataView


    ''' <summary>
    ''' Shadows the base ShowDialog so callers pass both values up front. LoadData reads
    ''' Marketing_Organisation.ID, so opening the form through the plain base ShowDialog leaves it
    ''' Nothing and loading ends in the error message.
    ''' </summary>
    Public Shadows Function ShowDialog(ByVal User_ As DalviTra.User, ByVal Marketing_Organisation_ As DalviTra.Marketing_Org) As Windows.Forms.DialogResult
        Me.Marketing_Organisation = Marketing_Organisation_
        CurrentUser = User_
        Return (MyBase.ShowDialog)
    End Function

    Private Sub frmMarketing_Organisation_Customers_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Disposes the form as soon as it closes, so an instance is not meant to be shown a second
        ' time.
        MyBase.Dispose()
    End Sub

    Private Sub frmMarketing_Organisation_Customers_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            LoadData()
            ' LoadData catches its own errors, so this KeyUp handler is attached even when loading
            ' fails.
            AddHandler dgCustomers.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Marketing_Organisation.frmMarketing_Organisation_Customers.frmMarketing_Organisation_Customers_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub


    Protected Sub LoadData()
        Try
            dvCustomers = New DataView(DalviTra.Marketing_Org_Customer.List(Me.Marketing_Organisation.ID))
            ' Adds an empty column named Spacer to the table the view wraps. AddFormatColumns
            ' later makes it fill the leftover grid width.
            dvCustomers.Table.Columns.Add("Spacer")
            dgCustomers.DataSource = dvCustomers
            AddFormatColumns()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Marketing_Organisation.frmMarketing_Organisation_Customers.LoadData", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Public Sub AddFormatColumns()
        Try

            ' Spacer is formatted only when there are rows. With an empty list it keeps its
            ' default width and header text.
            If dgCustomers.Rows.Count > 0 Then
                dgCustomers.Columns("Spacer").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                dgCustomers.Columns("Spacer").HeaderText = String.Empty
            End If

            For Each Column As DataGridViewColumn In dgCustomers.Columns
                ' Hides every Guid-typed column. Hidden cells can still be read, so edit and
                ' delete can still take the ID cell's value.
                If Column.ValueType Is GetType(Guid) Then Column.Visible = False
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Marketing_Organisation.frmMarketing_Organisation_Customers.AddFormatColumns", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearch.Click
        Dim SearchString As New StringBuilder
        Try
            Me.Cursor = Cursors.WaitCursor
            If dgCustomers.DataSource IsNot Nothing Then
                Dim data As DataView = CType(dgCustomers.DataSource, DataView)
                ' The search helper turns the box text into a RowFilter expression. The filter
                ' stays on the view until the next LoadData replaces the view.
                data.RowFilter = DalviTra.WELTERA_Functions.Search(data, txtSearch.Text)
            End If
            txtSearch.Focus()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Marketing_Organisation.frmMarketing_Organisation_Customers.cmdSearch_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub

    Private Sub cmdNew_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdNew.Click
        ' A new, unsaved customer is handed to the details dialog, and the grid reloads only if
        ' that dialog returns OK.
        Dim Customer As New DalviTra.Marketing_Org_Customer
        Try
            If frmMarketing_Organisation_Customer_Details.ShowDialog(CurrentUser, Marketing_Organisation, Customer) = Windows.Forms.DialogResult.OK Then LoadData()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Marketing_Organisation.frmMarketing_Organisation_Customers.cmdNew_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdDelete.Click
        Try
            If dgCustomers.Rows.Count > 0 Then
                Dim Customer As DalviTra.Marketing_Org_Customer

                ' Uses the current row, or the first row when none is current. The ID cell text is
                ' parsed as a Guid, so a blank or malformed value throws and ends in the catch.
                If Not IsNothing(dgCustomers.CurrentRow) Then
                    Customer = New DalviTra.Marketing_Org_Customer(New Guid(dgCustomers.CurrentRow.Cells("ID").Value.ToString))
                Else
                    Customer = New DalviTra.Marketing_Org_Customer(New Guid(dgCustomers.Rows(0).Cells("ID").Value.ToString))
                End If

                ' Deletion, reload and the success message run only on Yes. The Finally block
                ' restores the cursor on every path.
                If MessageBox.Show("Delete Customer? ", "Confirm?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    Me.Cursor = Cursors.WaitCursor
                    Customer.Delete()
                    LoadData()
                    MessageBox.Show("Customer Deleted", "Deleted", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Marketing_Organisation.frmMarketing_Organisation_Customers.cmdDelete_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub

    Private Sub cmdEdit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdEdit.Click
        Try
            If dgCustomers.Rows.Count > 0 Then
                Dim Customer As DalviTra.Marketing_Org_Customer

                ' Picks the row and parses the Guid in the same way as delete, and reloads only
                ' when the details dialog returns OK.
                If Not IsNothing(dgCustomers.CurrentRow) Then
                    Customer = New DalviTra.Marketing_Org_Customer(New Guid(dgCustomers.CurrentRow.Cells("ID").Value.ToString))
                Else
                    Customer = New DalviTra.Marketing_Org_Customer(New Guid(dgCustomers.Rows(0).Cells("ID").Value.ToString))
                End If
                If frmMarketing_Organisation_Customer_Details.ShowDialog(CurrentUser, Marketing_Organisation, Customer) = Windows.Forms.DialogResult.OK Then LoadData()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Marketing_Organisation.frmMarketing_Organisation_Customers.cmdEdit_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub dgCustomers_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgCustomers.CellDoubleClick
        Try
            ' Reuses the edit handler, which ignores its arguments. Because no row index is
            ' checked, a double-click on any cell, including a header, edits the current row.
            cmdEdit_Click(Me, e)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Marketing_Organisation.frmMarketing_Organisation_Customers.dgCustomers_CellDoubleClick", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub
End Class
