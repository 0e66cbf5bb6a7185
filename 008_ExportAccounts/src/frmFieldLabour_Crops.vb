' A WinForms list of field labour crops, which the Show and ShowDialog overloads open only after
' storing the current user. On load, LoadData reads the crop list into a fresh DataView, binds it
' to the grid and has AddFormatColumns adjust the layout. Search sets a row filter on the bound
' view. New and Edit open the detail dialog and reload the list when it returns OK, and a
' double-click on a row goes through the Edit handler.
Imports DalviTra
Imports DalviTra.Enums
Imports System.Linq

Public Class frmFieldLabour_Crops

#Region "Properties"

    ''' <summary>
    ''' Set by the Show and ShowDialog overloads before the form appears, so the Load handler and
    ''' every error log already have a user; calling the base Show with no user leaves it Nothing.
    ''' </summary>
    Public Property CurrentUser As User

    ''' <summary>
    ''' Replaced by each LoadData call, and the grid is bound to it, so the search filter always
    ''' applies to the latest list.
    ''' </summary>
    Protected dvCrops As DataView

#End Region

#Region "Methods"

    ''' <summary>
    ''' The user is stored before the base ShowDialog runs, because the Load event is raised while
    ''' the form is being shown and LoadData's error logging needs it.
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

#Region "Control Events"

    Private Sub frmFieldLabour_Crops_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            LoadData()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "External.Export_Accounts.frmFieldLabour_Crops_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' The form is disposed whether it was shown modally or not, so this instance cannot be shown
    ''' again after it closes.
    ''' </summary>
    Private Sub frmFieldLabour_Crops_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        MyBase.Dispose()
    End Sub

    Private Sub cmdSearch_Click(sender As System.Object, e As System.EventArgs) Handles cmdSearch.Click
        Try
            Cursor = Cursors.WaitCursor
            ' Until LoadData has bound a view, DataSource is Nothing and a search does nothing.
            If dgFieldLabourCrops.DataSource IsNot Nothing Then
                Dim dv As DataView = CType(dgFieldLabourCrops.DataSource, DataView)
                ' Each search replaces the previous filter instead of narrowing it further.
                dv.RowFilter = WELTERA_Functions.Search(dv, txtSearch.Text)
            End If
            txtSearch.Focus()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "External.Export_Accounts.frmFieldLabour_Crops.cmdSearch_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        Finally
            Cursor = Cursors.Arrow
        End Try
    End Sub

    Private Sub cmdNew_Click(sender As System.Object, e As System.EventArgs) Handles cmdNew.Click
        Try
            Dim c As New FieldLabour_Crop
            Dim frm As New frmFieldLabour_Crops_Detail
            ' A new, empty crop is passed in, and the list reloads only on OK, so a cancelled
            ' dialog leaves the grid as it was.
            If frm.ShowDialog(CurrentUser, c) = DialogResult.OK Then
                LoadData()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "External.Export_Accounts.frmFieldLabour_Crops.cmdNew_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdEdit_Click(sender As System.Object, e As System.EventArgs) Handles cmdEdit.Click
        Try
            Cursor = Cursors.WaitCursor
            If Me.dgFieldLabourCrops.Rows.Count > 0 Then
                Dim c As FieldLabour_Crop
                ' With no current row, the first row is edited instead. The ID cell text must
                ' parse as a Guid; otherwise New Guid throws and the Catch reports the error.
                If Not IsNothing(dgFieldLabourCrops.CurrentRow) Then c = New FieldLabour_Crop(New Guid(dgFieldLabourCrops.CurrentRow.Cells("ID").Value.ToString())) Else c = New FieldLabour_Crop(New Guid(dgFieldLabourCrops.Rows(0).Cells("ID").Value.ToString()))

                Dim frm As New frmFieldLabour_Crops_Detail
                If frm.ShowDialog(CurrentUser, c) = DialogResult.OK Then
                    LoadData()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "External.Export_Accounts.frmFieldLabour_Crops.cmdEdit_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        Finally
            Cursor = Cursors.Arrow
        End Try
    End Sub

    Private Sub dgFieldLabourCrops_CellDoubleClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgFieldLabourCrops.CellDoubleClick
        Try
            ' A double-click on a header cell has a negative row index and opens nothing.
            If e.RowIndex < 0 Then Exit Sub
            ' Reusing the Edit handler keeps double-click and the Edit button on the same path.
            Me.cmdEdit_Click(Me, e)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "External.Export_Accounts.frmFieldLabour_Rigs.dgFieldLabourCrops_CellDoubleClick", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

#End Region

#Region "Functions"

    Protected Sub LoadData()
        Try

            ' Each load builds a new view from a fresh list, so any earlier search filter is
            ' dropped.
            dvCrops = New DataView(FieldLabour_Crop.List())

            ' Spacer is an empty extra column, added only to be stretched by AddFormatColumns over
            ' the leftover grid width.
            dvCrops.Table.Columns.Add("Spacer")

            dgFieldLabourCrops.DataSource = dvCrops

            Call AddFormatColumns()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "External.Export_Accounts.frmFieldLabour_Crops.LoadData", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Public Sub AddFormatColumns()
        Try

            ' The Contains check stops formatting from failing when the grid has no Spacer column.
            If dgFieldLabourCrops.Columns.Contains("Spacer") Then

                dgFieldLabourCrops.Columns("Spacer").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                dgFieldLabourCrops.Columns("Spacer").HeaderText = String.Empty

            End If

            For Each c As DataGridViewColumn In dgFieldLabourCrops.Columns
                ' Guid columns such as ID are hidden but kept in the grid, so cmdEdit can still
                ' read the ID cell.
                If c.ValueType Is GetType(Guid) Then
                    c.Visible = False
                End If
            Next

        Catch ex As Exception
            MessageBox.Show(ex.Message, "External.Export_Accounts.frmFieldLabour_Crops.AddFormatColumns", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

#End Region

End Class
