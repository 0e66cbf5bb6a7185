' Lists customers in a grid and lets an authorised user add, edit, delete and search them. Show or
' ShowDialog stores the user in the shared CurrentUser, and Load checks that user and their roles
' before any data appears. Every load goes through chkActive_CheckedChanged, then LoadData, which
' binds a fresh DataView from Customer.List and then calls AddFormatColumns. New, Edit and Delete
' reload the grid after a change. Search filters the bound view in place. Helper methods rethrow
' errors with their own name appended, and the event handlers show and log them.
Imports System.Text
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports DalviTra
Imports DalviTra.Extensions
Imports DalviTra.Enums
Imports DalviTra.WELTERA_Functions

Public Class frmCustomers

    ''' <summary>
    ''' Shared, so every instance of the form sees the same user; it is set only by the Show and
    ''' ShowDialog overloads below.
    ''' </summary>
    Public Shared Property CurrentUser As DalviTra.User

    Dim dvCustomers As DataView = New DataView

    ''' <summary>
    ''' Callers must use this overload or the Show one below; the plain base calls leave CurrentUser
    ''' unset, and Load then closes the form.
    ''' </summary>
    Overloads Function ShowDialog(User As User) As DialogResult
        CurrentUser = User
        Return MyBase.ShowDialog()
    End Function

    Overloads Sub Show(User As User)
        CurrentUser = User
        MyBase.Show()
    End Sub

    Private Sub frmCustomers_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed

        ' Disposing on close means a closed instance cannot be shown again.
        Dispose()

    End Sub

    Private Sub frmCustomers_Load(sender As Object, e As EventArgs) Handles Me.Load

        Try

            Cursor = Cursors.WaitCursor

            If Debugger.IsAttached Then

                Dim START_UP_ENCRYPTION = New Encryption(New Guid("00000000-0000-0000-0000-000000000000"))

            End If

            ' With no user set, the form warns and closes before any customer data is loaded.
            If CurrentUser Is Nothing Then

                MessageBox.Show(Template.TemplateValue("Application_Invalid_StartUp"), "Invalid start up", MessageBoxButtons.OK, MessageBoxIcon.Warning)

                Close()
                Exit Sub

            Else

                ' The user needs at least one of the Admin or Customer_Admin roles; with neither,
                ' the form closes.
                If (Not CurrentUser.IsInRole("Admin") And Not CurrentUser.IsInRole("Customer_Admin")) Then

                    MessageBox.Show(Template.TemplateValue("Application_Access_Denied"), "Access Denied", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                    Close()
                    Exit Sub

                End If

            End If

            ' The first load goes through the checkbox handler, so it uses the checkbox's initial
            ' state and the same error handling as later reloads.
            chkActive_CheckedChanged(Me, e)

            AddHandler dgCustomers.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp

        Catch ex As Exception

            MessageBox.Show(ex.Message, "frmCustomers.frmCustomers_Load")

            Log.Exception(CurrentUser, ex)

        Finally

            Cursor = Cursors.Arrow

        End Try

    End Sub

    ''' <summary>
    ''' Runs only when rows exist. ID and Spacer are looked up by name, so both columns must be
    ''' present in the bound data.
    ''' </summary>
    Sub AddFormatColumns()

        Try

            If dgCustomers.Rows.Count > 0 Then

                dgCustomers.Columns("ID").Visible = False
                ' The empty Spacer column takes up the leftover grid width, so the real columns
                ' keep their natural sizes.
                dgCustomers.Columns("Spacer").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                dgCustomers.Columns("Spacer").HeaderText = String.Empty

            End If

        Catch ex As Exception

            ' Adds this method's name to the message so the calling handler's dialog shows where
            ' the failure happened.
            Throw New Exception(ex.Message & vbCr & "frmCustomers_AddFormatColumns")

        End Try

    End Sub

    Private Sub cmdNew_Click(sender As Object, e As EventArgs) Handles cmdNew.Click

        Try

            ' Passing Guid.Empty opens the details dialog for a new customer.
            If frmCustomerDetails.ShowDialog(Guid.Empty) = DialogResult.OK Then

                chkActive_CheckedChanged(Me, e)

            End If

        Catch ex As Exception

            MessageBox.Show(ex.Message, "frmCustomers.cmdNew_Click")

            Log.Exception(CurrentUser, ex)

        End Try

    End Sub

    ''' <summary>
    ''' Each call replaces the bound view, so any search filter set by cmdSearch_Click is lost.
    ''' Customer.List gets the current active-checkbox value.
    ''' </summary>
    Protected Sub LoadData(Enabled As Boolean)

        Try

            dvCustomers = New DataView(Customer.List(chkActive.Checked, Nothing))

            ' Spacer is added here for AddFormatColumns to stretch.
            dvCustomers.Table.Columns.Add("Spacer")

            dgCustomers.DataSource = dvCustomers

            dgCustomers.Focus()

            AddFormatColumns()

        Catch ex As Exception

            Throw New Exception(ex.Message & vbCr & "frmCustomers.LoadData")

        End Try

    End Sub

    Private Sub cmdEdit_Click(sender As Object, e As EventArgs) Handles cmdEdit.Click

        Try

            If dgCustomers.Rows.Count > 0 Then

                Dim ID As Guid

                If Not IsNothing(dgCustomers.CurrentRow) Then

                    ' When there is no current row, the first row is used instead. The ID cell
                    ' text must parse as a Guid, or the handler below reports the error.
                    ID = New Guid(dgCustomers.CurrentRow.Cells("ID").Value.ToString)

                Else

                    ID = New Guid(dgCustomers.Rows(0).Cells("ID").Value.ToString)

                End If

                ' The grid reloads only when the details dialog returns OK; a cancelled edit
                ' leaves the grid and its filter as they are.
                If frmCustomerDetails.ShowDialog(ID) = DialogResult.OK Then

                    LoadData(Enabled)
                End If

            End If

        Catch ex As Exception

            MessageBox.Show(ex.Message, "frmCustomers.cmdEdit_Click")

            Log.Exception(CurrentUser, ex)

        End Try

    End Sub

    Private Sub chkActive_CheckedChanged(sender As Object, e As EventArgs) Handles chkActive.CheckedChanged

        Try

            LoadData(chkActive.Checked)

        Catch ex As Exception

            MessageBox.Show(ex.Message, "frmCustomers.chkActive_CheckChanged")

            Log.Exception(CurrentUser, ex)

        End Try

    End Sub

    Private Sub cmdDelete_Click(sender As Object, e As EventArgs) Handles cmdDelete.Click

        Try

            ' All three checks are needed before reading the ID, because New Guid would fail on a
            ' missing row or a DBNull value.
            If dgCustomers.RowCount > 0 AndAlso dgCustomers.CurrentRow IsNot Nothing AndAlso Not IsDBNull(dgCustomers.CurrentRow.Cells("ID").Value) Then

                If MessageBox.Show("Delete Customer " & CStr(dgCustomers.CurrentRow.Cells("Name").Value), "Confirm?",
                                   MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then

                    Cursor = Cursors.WaitCursor

                    ' The customer is built from the selected row's ID and then deleted; the grid
                    ' is reloaded afterwards so the row disappears.
                    Dim procedureFunction As New Customer(New Guid(dgCustomers.CurrentRow.Cells("ID").Value.ToString))
                    procedureFunction.Delete()

                    LoadData(Enabled)

                End If

            End If

        Catch ex As Exception

            MessageBox.Show(ex.Message, "frmCustomers.cmdDelete_Click")

            Log.Exception(CurrentUser, ex)

        Finally

            Cursor = Cursors.Arrow

        End Try

    End Sub

    Private Sub dgCustomers_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgCustomers.CellDoubleClick

        Try

            ' Double-clicking any cell opens the same edit dialog as the Edit button for the
            ' current row.
            cmdEdit_Click(Me, e)

        Catch ex As Exception

            MessageBox.Show(ex.Message, "frmCustomers.dgCustomers_CellDoubleClick")

            Log.Exception(CurrentUser, ex)

        End Try

    End Sub

    Private Sub cmdSearch_Click(sender As Object, e As EventArgs) Handles cmdSearch.Click

        Dim CustomerName As New StringBuilder

        Try

            Cursor = Cursors.WaitCursor

            If Not dgCustomers.DataSource Is Nothing Then

                ' This local variable hides the field of the same name but refers to whatever view
                ' is bound to the grid, so the filter applies to the rows on screen.
                Dim dvCustomers As DataView = dgCustomers.DataSource

                ' Assigning RowFilter replaces any earlier filter instead of adding to it.
                dvCustomers.RowFilter = Search(dvCustomers, txtSearch.Text)

            End If

            txtSearch.Focus()

        Catch ex As Exception

            MessageBox.Show(ex.Message & vbCrLf & "(" & "Customer_Maintenance.frmCustomers.cmdSearch_Click" & ")")
            Log.Exception(CurrentUser, ex)

        Finally

            Cursor = Cursors.Arrow

        End Try

    End Sub

End Class
