' Lists EDI product records in a grid and lets the user filter, search, add, edit and delete them
' through a detail dialog. Callers must open the form through the Show or ShowDialog overloads
' that take a user, because Load closes the form when no user is set, when the user is in neither
' the Admin nor the Stock role, or when the EDI module is not licensed. Every data change goes
' through LoadData, which rebuilds the bound view from the current Active checkbox state. The grid
' is then formatted, which drops any search filter.
Option Explicit On

Imports DalviTra
Imports DalviTra.Extensions
Imports DalviTra.Functions
Imports PritaRia
Imports DalviTra.Enumerations

Public Class frmProducts_EDI
    ''' <summary>
    ''' Set only by the Show and ShowDialog overloads, and then passed on to logging, the detail
    ''' dialog and Delete.
    ''' </summary>
    Protected CurrentUser As DalviTra.User
    ''' <summary>
    ''' Replaced with a new view on every LoadData, so a RowFilter set by a search does not survive
    ''' a reload.
    ''' </summary>
    Protected dvProducts As New DataView

    ''' <summary>
    ''' Shadows only hides the base method, so a call made through a plain Form reference skips this
    ''' overload and leaves CurrentUser empty.
    ''' </summary>
    Public Shadows Function ShowDialog(User As DalviTra.User) As DialogResult
        CurrentUser = User
        Return MyBase.ShowDialog()
    End Function

    Public Shadows Sub Show(User As DalviTra.User)
        CurrentUser = User
        MyBase.Show()
    End Sub

    Private Sub frmProducts_EDI_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try

            If Debugger.IsAttached Then
                Dim Encrypt As New Encryption(New Guid("00000000-0000-0000-0000-000000000000"))
            End If

            Me.Cursor = Cursors.WaitCursor

            If CurrentUser Is Nothing Then
                MessageBox.Show(DalviTra.Template.TemplateValue("Application_Invalid_StartUp"), "Invalid start up", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Me.Close()
                Exit Sub
            ElseIf Not (CurrentUser.IsInRole("Admin") Or CurrentUser.IsInRole("Stock")) Then
                MessageBox.Show(DalviTra.Template.TemplateValue("Application_Access_Denied"), "Access Denied", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Me.Close()
                Exit Sub
            End If

            If Not PritaRia.Licensed_Modules.EDI Then
                MessageBox.Show(PritaRia.Licensed_Modules.Not_Licensed_Module_Message, "License", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Close()
                Exit Sub
            End If

            ' Calling the handler directly does the first load with the checkbox's current state.
            ' Any error it rethrows is reported by this method's Catch.
            chkActive_CheckedChanged(Me, e)

            ' Attached once here rather than in LoadData, so repeated reloads do not stack
            ' duplicate KeyUp handlers.
            AddHandler dgProducts.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp

        Catch ex As Exception
            MessageBox.Show(ex.Message, "frmProducts_EDI.frmProducts_EDI_Load")
            Log.Exception(CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub

    Private Sub frmProducts_EDI_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        ' Disposes on close, so the form cannot be shown again after closing.
        Me.Dispose()
    End Sub

    Private Sub chkActive_CheckedChanged(sender As Object, e As EventArgs) Handles chkActive.CheckedChanged
        Try
            LoadData(chkActive.Checked)
        Catch ex As Exception
            ' Rethrows with this method's name appended, so the final message carries the call
            ' path. An example is "msg" followed by frmProducts_EDI.LoadData and then
            ' frmProducts_EDI.chkActive_CheckedChanged.
            Throw New Exception($"{ex.Message}{vbCr}frmProducts_EDI.chkActive_CheckedChanged")
        End Try
    End Sub

    ''' <summary>
    ''' Enabled is passed straight to Product_EDI.List, so the checkbox decides which records are
    ''' fetched.
    ''' </summary>
    Protected Sub LoadData(ByVal Enabled As Boolean)
        Try
            dvProducts = New DataView(DalviTra.Product_EDI.List(Enabled))

            'adds spacer column to fill freespace
            dvProducts.Table.Columns.Add("Spacer")

            dgProducts.DataSource = dvProducts
            dgProducts.Focus()
            ' Must run after the DataSource is set, because the grid generates its columns from
            ' the bound view.
            AddFormatColumns()
        Catch ex As Exception
            Throw New Exception($"{ex.Message}{vbCr}frmProducts_EDI.LoadData")
        End Try
    End Sub

    Sub AddFormatColumns()
        Try
            ' The spacer fills leftover width only when rows exist. With zero rows it keeps its
            ' default sizing and its "Spacer" header.
            If dgProducts.Rows.Count > 0 Then
                dgProducts.Columns("Spacer").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

                dgProducts.Columns("Spacer").HeaderText = String.Empty
            End If

            For Each Column As DataGridViewColumn In dgProducts.Columns

                ' Hidden columns stay readable through Cells, which is how Edit and Delete still
                ' read the ID value.
                If Column.ValueType Is GetType(Guid) Then
                    Column.Visible = False
                End If
            Next

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Product_Maintenance.frmProducts_EDI.AddFormatColumns", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdNew_Click(sender As Object, e As EventArgs) Handles cmdNew.Click
        Try
            Dim frmDetail As New frmProducts_EDI_Detail

            ' Reloads only on OK, so cancelling keeps the current search filter in place.
            If frmDetail.ShowDialog(CurrentUser) = Windows.Forms.DialogResult.OK Then LoadData(chkActive.Checked)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Product_Maintenance.frmProducts_EDI.cmdNew_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdDelete_Click(sender As Object, e As EventArgs) Handles cmdDelete.Click
        Try
            Dim Row As DataGridViewRow

            ' Picks the current row, then falls back to the first row. With no current row and
            ' three rows, the first row is deleted.
            If dgProducts.CurrentRow IsNot Nothing Then
                Row = dgProducts.CurrentRow
            ElseIf dgProducts.Rows.Count > 0 Then
                Row = dgProducts.Rows(0)
            Else
                Exit Sub
            End If

            If Row IsNot Nothing Then
                Dim Product_ID As Guid
                ' An ID that does not parse as a Guid makes the click do nothing, with no message
                ' shown.
                If Guid.TryParse(Row.Cells("ID").Value.ToString, Product_ID) Then
                    ' Button2 is the default, so pressing Enter answers No and nothing is deleted.
                    If MessageBox.Show(My.Resources.Strings.DeleteConfirm, My.Resources.Strings.DeleteConfirm_Title, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
                        Dim Product As New DalviTra.Product_EDI(Product_ID)
                        Product.Delete(CurrentUser)

                        'reload grid
                        LoadData(chkActive.Checked)
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Product_Maintenance.frmProducts_EDI.cmdDelete_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdEdit_Click(sender As Object, e As EventArgs) Handles cmdEdit.Click
        Try
            Dim Row As DataGridViewRow

            ' Uses the same row choice as Delete: the current row first, then the first row.
            If dgProducts.CurrentRow IsNot Nothing Then
                Row = dgProducts.CurrentRow
            ElseIf dgProducts.Rows.Count > 0 Then
                Row = dgProducts.Rows(0)
            Else
                Exit Sub
            End If


            If Row IsNot Nothing Then
                Dim Product_ID As Guid
                If Guid.TryParse(Row.Cells("ID").Value.ToString, Product_ID) Then
                    Dim EDI_Product As New DalviTra.Product_EDI(Product_ID)
                    Dim frmDetail As New frmProducts_EDI_Detail

                    ' Hands the loaded product to the dialog and reloads only when the dialog
                    ' returns OK.
                    If frmDetail.ShowDialog(CurrentUser, EDI_Product) = DialogResult.OK Then LoadData(chkActive.Checked)
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Product_Maintenance.frmProducts_EDI.cmdEdit_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdSearch_Click(sender As Object, e As EventArgs) Handles cmdSearch.Click
        Try
            Me.Cursor = Cursors.WaitCursor

            ' Filters the view bound to the grid until the next LoadData.
            If dgProducts.DataSource IsNot Nothing Then
                ' The cast relies on LoadData always binding a DataView. The filter text comes
                ' from Search, built from the view and the typed text.
                Dim dv As DataView = DirectCast(dgProducts.DataSource, DataView)
                dv.RowFilter = DalviTra.WELTERA_Functions.Search(dv, txtSearch.Text)
            End If

            txtSearch.Focus()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Product_Maintenance.frmProducts_EDI.cmdSearch_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub

    Private Sub dgProducts_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgProducts.CellDoubleClick
        Try
            ' Reuses Edit, which acts on the grid's current row rather than on the event's row
            ' index.
            cmdEdit_Click(sender, e)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Product_Maintenance.frmProducts_EDI.dgProducts_CellDoubleClick", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
End Class
