' Shows the field labour tasks in a grid where the user can filter them, add a task or edit the
' selected one. Show or ShowDialog stores the caller's User before the form opens, so error
' logging and the detail dialog can use it. LoadData wraps FieldLabour_Task.List in a new
' DataView, adds a Spacer column, binds the view and then calls AddFormatColumns to style the
' grid. Each successful add or edit calls LoadData again, and because the new view has no
' RowFilter, any search filter is lost. Every handler catches its own errors, shows them in a
' message box and logs them with CurrentUser.
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports DalviTra
Public Class frmFieldLabour_Tasks
    Private _CurrentUser As User

    Public Property CurrentUser() As User
        Get
            Return Me._CurrentUser
        End Get
        Set(ByVal value As User)
            Me._CurrentUser = value
        End Set
    End Property

#Region "Data View Properties"
    Protected dvTasks As DataView
#End Region

#Region "Passwork Protection Show Dialog"
    ''' <summary>
    ''' CurrentUser is set before the base dialog opens, so the Load handler and its error logging
    ''' already have the user.
    ''' </summary>
    Overloads Function ShowDialog(ByVal User As User) As DialogResult
        CurrentUser = User
        Return MyBase.ShowDialog()
    End Function

    Public Overloads Sub Show(ByVal User As User)
        CurrentUser = User
        MyBase.Show()
    End Sub
#End Region

#Region "Form Load Events"
    Private Sub frmFieldLabour_Tasks_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            LoadData()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "External.Export_Accounts.frmFieldLabour_Tasks_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
    Private Sub frmFieldLabour_Tasks_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' The instance is disposed on close whether it was opened modally or not, so a closed form
        ' can't be shown again.
        Me.Dispose()
    End Sub

#End Region

#Region "Datatable Methods"

    Protected Sub LoadData()

        Try
            dvTasks = New DataView(FieldLabour_Task.List)

            ' The Spacer column is added to the underlying table rather than to the grid, so the
            ' grid creates a column for it when the view is bound.
            dvTasks.Table.Columns.Add("Spacer")

            dgFieldLabourTasks.DataSource = dvTasks

            ' This must run after the DataSource is set, because the grid creates its columns only
            ' when the view is bound.
            AddFormatColumns()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "External.Export_Accounts.frmFieldLabour_Tasks.LoadData", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try

    End Sub
    Public Sub AddFormatColumns()
        Try
            ' The spacer gets an empty header and fills the remaining width, with or without rows.
            If dgFieldLabourTasks.Columns.Contains("Spacer") Then
                dgFieldLabourTasks.Columns("Spacer").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                dgFieldLabourTasks.Columns("Spacer").HeaderText = String.Empty
            End If

            ' Columns holding Guid values are hidden but keep their cell values, so code can still
            ' read them.
            For Each c As DataGridViewColumn In dgFieldLabourTasks.Columns
                If c.ValueType Is GetType(Guid) Then
                    c.Visible = False
                End If

            Next

        Catch ex As Exception
            MessageBox.Show(ex.Message, "External.Export_Accounts.frmFieldLabour_Tasks.AddFormatColumns", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

#End Region
#Region "Edit Task Item"
    Private Sub cmdNew_Click(sender As Object, e As EventArgs) Handles cmdNew.Click
        Try
            Dim fw As New FieldLabour_Task
            Dim f As New frmFieldLabour_Tasks_Detail

            If f.ShowDialog(Me.CurrentUser, fw) = DialogResult.OK Then
                LoadData()
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "External.Export_Accounts.frmFieldLabour_Tasks.cmdNew_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
#End Region

#Region "Filter Data List"

    Private Sub cmdSearch_Click(sender As Object, e As EventArgs) Handles cmdSearch.Click
        Try
            Me.Cursor = Cursors.WaitCursor

            If dgFieldLabourTasks.DataSource IsNot Nothing Then
                Dim dvM As DataView = DirectCast(dgFieldLabourTasks.DataSource, DataView)
                ' Search turns the view and the typed text into a RowFilter expression, so the
                ' bound grid narrows in place without a reload.
                dvM.RowFilter = WELTERA_Functions.Search(dvM, txtSearch.Text)
            End If

            txtSearch.Focus()

            ' Leaving here still runs the Finally block, which restores the arrow cursor.
            Exit Sub
        Catch ex As Exception
            MessageBox.Show(ex.Message, "External.Export_Accounts.frmFieldLabour_Tasks.cmdSearch_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub


#End Region

#Region "Edit Task"

    Private Sub cmdEdit_Click(sender As Object, e As EventArgs) Handles cmdEdit.Click
        Try


            Me.Cursor = Cursors.WaitCursor

            Dim f As FieldLabour_Task

            ' An empty grid opens nothing. The current row is used if there is one, otherwise the
            ' first row, and its ID cell text is parsed as a Guid. A null or badly formed value
            ' throws, and the Catch block reports it.
            If dgFieldLabourTasks.Rows.Count > 0 Then
                If Not IsNothing(dgFieldLabourTasks.CurrentRow) Then
                    f = New FieldLabour_Task(New Guid(dgFieldLabourTasks.CurrentRow.Cells("ID").Value.ToString))
                Else
                    f = New FieldLabour_Task(New Guid(dgFieldLabourTasks.Rows(0).Cells("ID").Value.ToString))
                End If

                Dim fe As New frmFieldLabour_Tasks_Detail

                ' Only OK reloads the list, so a cancel keeps the current filter and scroll
                ' position.
                If fe.ShowDialog(Me.CurrentUser, f) = DialogResult.OK Then
                    LoadData()
                End If
            End If
            Exit Sub

        Catch ex As Exception
            MessageBox.Show(ex.Message, "External.Export_Accounts.frmFieldLabour_Tasks.cmdEdit_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub

    Private Sub dgFieldLabourTasks_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgFieldLabourTasks.CellDoubleClick
        Try
            ' A double-click on a header cell has a negative row index and opens nothing.
            If e.RowIndex < 0 Then Exit Sub
            ' The double-click goes through the edit path, which opens the row the click made
            ' current.
            cmdEdit_Click(Me, e)

            Exit Sub

        Catch ex As Exception
            MessageBox.Show(ex.Message, "External.Export_Accounts.frmFieldLabour_Rigs.dgFieldLabourTasks_CellDoubleClick", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub


#End Region

End Class
