' Lets a Supervisor or Admin view the shelf-life required headers in a grid and change only the
' Mandatory flag, then saves each changed row. The caller passes the user through the Show or
' ShowDialog overload, and Load then reads it for the role check. Load binds a DataView over the
' header list and formats the columns, and Save reads the pending changes back from that view's
' table.
Imports DalviTra
Imports Interfaces

Public Class frmShelf_Life_Required_Headers

    ''' <summary>
    ''' Set only by the Show and ShowDialog overloads, and used for role checks, saving and error
    ''' logging.
    ''' </summary>
    Private CurrentUser As User
    ''' <summary>
    ''' Grid edits go into the table under this view, which tracks them for GetChanges in
    ''' cmdSave_Click.
    ''' </summary>
    Dim dvHeaders As DataView

    Overloads Function ShowDialog(User As User) As DialogResult
        CurrentUser = User
        Return MyBase.ShowDialog
    End Function

    Overloads Sub Show(User As User)
        CurrentUser = User
        MyBase.Show()
    End Sub

    Private Sub frmShelf_Life_Required_Headers_Load(sender As Object, e As EventArgs) Handles Me.Load

        Try
            ' The user must hold at least one of the two roles; otherwise the form closes before
            ' any data is loaded.
            If Not CurrentUser.IsInRole("Supervisor") AndAlso Not CurrentUser.IsInRole("Admin") Then
                MessageBox.Show(My.Resources.Strings.NotInRole_Body, My.Resources.Strings.NotInRole_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.Close()
                Exit Sub
            End If

            LoadData()

            AddFormatColumns()

        Catch ex As Exception
            ErrorMessageBox.Show(ex, "QA_Checks.frmQA_Amber_Status_Override_Load", My.Resources.Strings.ErrorTitle)
            Log.Exception(CurrentUser, ex)
        End Try

    End Sub


    Private Sub LoadData()

        Try
            dvHeaders = New DataView(Shelf_Life_Required_Headers.List)
            dgHeaders.DataSource = dvHeaders

        Catch ex As Exception
            ErrorMessageBox.Show(ex, "QA_Checks.LoadData", My.Resources.Strings.ErrorTitle)
            Log.Exception(CurrentUser, ex)
        End Try

    End Sub

    Private Sub AddFormatColumns()

        Try


            For Each column As DataGridViewColumn In dgHeaders.Columns
                If column.ValueType Is GetType(Guid) Then
                    column.Visible = False
                End If
            Next

            ' Only with at least one row are the columns locked and tinted.
            If dgHeaders.Rows.Count > 0 Then

                For Each col As DataGridViewColumn In dgHeaders.Columns
                    ' The name is compared in upper case, so any casing of Mandatory stays
                    ' editable.
                    If col.Name.ToUpper <> "MANDATORY" Then
                        col.ReadOnly = True
                        col.DefaultCellStyle.BackColor = Color.MistyRose
                    ElseIf col.ReadOnly Then
                        col.DefaultCellStyle.BackColor = Color.MistyRose
                    End If
                Next
            End If

        Catch ex As Exception
            ErrorMessageBox.Show(ex, "QA_Checks.AddFormatColumns", My.Resources.Strings.ErrorTitle)
            Log.Exception(CurrentUser, ex)
        End Try

    End Sub

    Private Sub frmShelf_Life_Required_Headers_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed

        Me.Dispose()

    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click

        Try

            ' GetChanges returns only rows changed since the table last accepted changes, or
            ' Nothing when there are none.
            Dim dtChanges As DataTable = dvHeaders.Table.GetChanges
            If Not dtChanges Is Nothing Then

                For Each dr As DataRow In dtChanges.Rows

                    ' The header is built from the row's ID, and then its Mandatory value is taken
                    ' from the grid before saving.
                    Dim header As Shelf_Life_Required_Headers = New Shelf_Life_Required_Headers(New Guid(dr("ID").ToString))
                    header.Mandatory = CBool(dr("Mandatory"))
                    header.ID = CType(dr("ID"), Guid)
                    header.Save(CurrentUser)

                Next

            End If

            ' The form closes after a successful save even when nothing changed, but stays open if
            ' an exception is caught.
            Me.Close()

        Catch ex As Exception
            ErrorMessageBox.Show(ex, "QA_Checks.cmdSave_Click", My.Resources.Strings.ErrorTitle)
            Log.Exception(CurrentUser, ex)
        End Try

    End Sub
End Class
