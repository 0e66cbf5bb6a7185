' A Windows Forms screen that lists product groups in a grid and lets a user holding the Admin or
' stock role filter, search, add, edit and delete them. Load checks the user passed through the
' Show or ShowDialog overloads. It then calls LoadData, which rebuilds the DataView from
' Product_Group.ProductGroups, binds it to the grid, and has AddFormatColumns hide and relabel
' columns. Saving through the details dialog, deleting, or toggling the enabled checkbox each
' calls LoadData again, so the grid is rebuilt rather than patched. Helper errors are rethrown
' with the method name added, then shown and logged by the event handlers.
Imports System.Data.SqlClient
Imports System.Text
Imports Common_Tasks.DataGridView
Imports DalviTra
Imports DalviTra.Extensions
Imports DalviTra.Modules
Imports DalviTra.Enums
Imports DalviTra.WELTERA_Functions

Public Class frmProductGroups

#Region "Properties"

    ''' <summary>
    ''' Must be set through Show(User) or ShowDialog(User) before the form loads; if it is left
    ''' Nothing, Load shows an invalid start-up message and closes the form.
    ''' </summary>
    Public Property CurrentUser As User

    ''' <summary>This is the data view into the product groups</summary>
    Private dvProductGroup As New DataView


#End Region

    ''' <summary>
    ''' Stores the user before the modal show so that the Load handler can see it.
    ''' </summary>
    Public Overloads Function ShowDialog(User As User) As DialogResult
        CurrentUser = User
        Return MyBase.ShowDialog()
    End Function

    Public Overloads Sub Show(User As User)
        CurrentUser = User
        MyBase.Show()
    End Sub

#Region "Form Events"

    ''' <summary>
    ''' Disposing on close means this instance cannot be shown again once it has been closed.
    ''' </summary>
    Private Sub frmProductGroups_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    Private Sub frmProductGroups_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Cursor = Cursors.WaitCursor

            ' A user holding the Admin or stock role is required.
            If CurrentUser Is Nothing Then
                MessageBox.Show(Template.TemplateValue("Application_Invalid_StartUp"), "Invalid start up", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Me.Close()
                Exit Sub
            ElseIf Not CurrentUser.IsInRole("Admin") And Not CurrentUser.IsInRole("stock") Then
                MessageBox.Show(Template.TemplateValue("Application_Access_Denied"), "Access Denied", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Me.Close()
                Exit Sub
            End If

            LoadData()

            ' The handler is attached only after both the user check and the role check pass.
            AddHandler dgProductGroups.KeyUp, AddressOf DataGrid_KeyUp

        Catch ex As Exception
            MessageBox.Show(ex.Message, "frmProductGroups.frmProductGroups_Load")
            Log.Exception(CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub

    Protected Sub LoadData()
        Try
            ' The checkbox state is passed as the last argument, and the first three arguments are
            ' left Nothing.
            dvProductGroup = New DataView(Product_Group.ProductGroups(Nothing, Nothing, Nothing, chkEnabled.Checked))
            ' Adds an empty column that AddFormatColumns sets to Fill, so it takes up the spare
            ' grid width.
            dvProductGroup.Table.Columns.Add("Spacer")
            dgProductGroups.DataSource = dvProductGroup

            dgProductGroups.Select()

            AddFormatColumns()

        Catch ex As Exception
            Throw New Exception(String.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "frmProductGroups.LoadData"))
        End Try
    End Sub

    Public Sub AddFormatColumns()
        Dim dc As DataGridViewColumn
        Try
            ' The Spacer lookups below are not null-checked like the three headers above; they
            ' rely on LoadData having added that column.
            If dgProductGroups.ColumnCount > 0 Then
                For Each dc In dgProductGroups.Columns
                    ' Guid columns such as ID are hidden but still bound, so the handlers can
                    ' still read them from the row cells.
                    If dc.ValueType Is GetType(System.Guid) Then dc.Visible = False
                Next

                If dgProductGroups.Columns("GroupCode") IsNot Nothing Then dgProductGroups.Columns("GroupCode").HeaderText = "Code"
                If dgProductGroups.Columns("RawMaterial") IsNot Nothing Then dgProductGroups.Columns("RawMaterial").HeaderText = "Raw Material"
                If dgProductGroups.Columns("CommonDenominator") IsNot Nothing Then dgProductGroups.Columns("CommonDenominator").HeaderText = "Common Deonominator"

                dgProductGroups.Columns("Spacer").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                dgProductGroups.Columns("Spacer").HeaderText = String.Empty
            End If
        Catch ex As Exception
            Throw New Exception(String.Format("{0}{1}{2}", ex.Message, Environment.NewLine, "frmProductGroups.AddFormatColumns"))
        End Try
    End Sub

    Private Sub cmdDelete_Click(sender As Object, e As System.EventArgs) Handles cmdDelete.Click
        Try
            ' AndAlso stops at the first failed test, so the confirmation prompt only appears for
            ' a current row whose ID is not DBNull.
            If dgProductGroups.RowCount > 0 AndAlso
                    dgProductGroups.CurrentRow IsNot Nothing AndAlso
                    Not IsDBNull(dgProductGroups.CurrentRow.Cells("ID").Value) AndAlso
                    MessageBox.Show(String.Format(My.Resources.Strings.DeleteConfirmDialog, CStr(dgProductGroups.CurrentRow.Cells("Name").Value)), My.Resources.Strings.Confirm, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                Me.Cursor = Cursors.WaitCursor

                Dim prodG As New Product_Group(New Guid(dgProductGroups.CurrentRow.Cells("ID").Value.ToString))
                ' Groups flagged as system values are never deleted; Exit Sub still runs Finally,
                ' so the cursor is reset.
                If prodG.SystemValue Then
                    MessageBox.Show(My.Resources.Strings.DeleteFailSystemValue, My.Resources.Strings.NotAllowed, MessageBoxButtons.OK, MessageBoxIcon.Hand)
                    Exit Sub
                End If

                prodG.Delete()
                LoadData()
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "frmProductGroups.cmdDelete_Click")
            Log.Exception(CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub

    Private Sub cmdNew_Click(sender As Object, e As System.EventArgs) Handles cmdNew.Click
        Try
            ' Guid.Empty is passed here, where the edit handler passes an existing row's ID.
            Dim ID As Guid = Guid.Empty

            If frmProductGroupDetails.ShowDialog(ID) = DialogResult.OK Then
                LoadData()
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "frmProductGroups.cmdNew_Click")
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdEdit_Click(sender As Object, e As System.EventArgs) Handles cmdEdit.Click
        Try
            Dim ID As Guid
            If dgProductGroups.Rows.Count > 0 Then

                ' With no current row, the first row is edited; a DBNull ID becomes an empty
                ' string, New Guid throws, and the Catch shows that error.
                If Not IsNothing(dgProductGroups.CurrentRow) Then
                    ID = New Guid(dgProductGroups.CurrentRow.Cells("ID").Value.ToString)
                Else
                    ID = New Guid(dgProductGroups.Rows(0).Cells("ID").Value.ToString)
                End If

                If frmProductGroupDetails.ShowDialog(ID) = DialogResult.OK Then
                    LoadData()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "frmProductGroups.cmdEdit_Click")
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdSearch_Click(sender As Object, e As System.EventArgs) Handles cmdSearch.Click
        Dim sbInfo As New StringBuilder

        Try
            Me.Cursor = Cursors.WaitCursor

            If dgProductGroups.DataSource IsNot Nothing Then
                Dim dv As DataView = dgProductGroups.DataSource
                ' Replaces any earlier filter with the one Search builds from the view and the
                ' typed text; an empty result from Search would show all rows.
                dv.RowFilter = DalviTra.WELTERA_Functions.Search(dv, txtSearch.Text)
            End If

            txtSearch.Focus()

        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, Environment.NewLine, "Product_Group_Maintenance.frmProductGroups.cmdSearch_Click"))
            Log.Exception(CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub

    Private Sub dgProductGroups_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgProductGroups.CellDoubleClick
        Try
            ' The event's cell position is not used; the edit handler works from the grid's
            ' current row instead.
            Call cmdEdit_Click(Me, e)

        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, Environment.NewLine, "Product_Group_Maintenance.frmProductGroups.dgProductGroups_CellDoubleClick"))
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub chkEnabled_CheckedChanged(sender As Object, e As EventArgs) Handles chkEnabled.CheckedChanged
        Try
            ' Reloads with the new checkbox state, which also drops any search filter.
            LoadData()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "frmProductGroups.chkEnabled_CheckedChanged")
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
#End Region

End Class
