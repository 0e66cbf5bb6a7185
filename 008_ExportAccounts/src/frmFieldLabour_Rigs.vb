' Lists rig records in a grid, lets the user filter them, and opens a detail dialog to create or
' edit one, reloading the grid when that dialog returns OK. The caller passes the user in through
' the Show or ShowDialog overloads; that user is handed to the detail dialog and to Log.Exception.
' LoadData binds a DataView over the rig list with an added Spacer column, then AddFormatColumns
' formats the grid's columns. Each handler catches its own exceptions, shows the message and logs
' it.
Imports DalviTra

Public Class frmFieldLabour_Rigs
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Holds the user given to Show or ShowDialog; it stays Nothing if the form is opened through
    ''' the base overloads.
    ''' </summary>
    Private _CurrentUser As User
    Protected dvRigs As DataView

    Public Property CurrentUser() As User
        Get
            Return _CurrentUser
        End Get
        Set(ByVal value As User)
            _CurrentUser = value
        End Set
    End Property

    ''' <summary>
    ''' These are Overloads, not Overrides, so a caller holding the form as a plain Form reaches the
    ''' base ShowDialog and no user is set.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal User As User) As DialogResult
        Me.CurrentUser = User

        Return MyBase.ShowDialog()
    End Function
    Public Overloads Sub Show(ByVal User As User)
        Me.CurrentUser = User
        MyBase.Show()
    End Sub

    Private Sub frmFieldLabour_Rig_Maintenance_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Try
            LoadData()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "External.Export_Accounts.frmFieldLabour_Rigs_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub
    ''' <summary>
    ''' The form is disposed once it closes, so the same instance cannot be shown again.
    ''' </summary>
    Private Sub frmFieldLabour_Rig_Maintenance_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        MyBase.Dispose()
    End Sub
    Protected Sub LoadData()
        Try
            ' Each call builds a fresh view, so any filter set by cmdSearch is dropped whenever
            ' the detail dialog returns OK.
            dvRigs = New DataView([FieldLabour_Rig].List)
            'This line adds the blank spacer column to the WELTERA...We need to search more when dynamic gridviews are played with
            dvRigs.Table.Columns.Add("Spacer")
            ' Binding generates the grid's columns from the view, including Spacer, which
            ' AddFormatColumns looks up by name.
            dgFieldLabourRigs.DataSource = dvRigs

            AddFormatColumns()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "External.Export_Accounts.frmFieldLabour_Rigs.LoadData", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub

    Sub AddFormatColumns()
        Try
            'This should take out the blank under the extend column
            If dgFieldLabourRigs.Rows.Count > 0 Then
                ' Fill makes the spacer take the leftover width, so the data columns keep their
                ' own sizes.
                dgFieldLabourRigs.Columns.Item("Spacer").AutoSizeMode = Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
                dgFieldLabourRigs.Columns.Item("Spacer").HeaderText = String.Empty
            End If

            ' Guid columns are hidden but stay in the grid, which lets cmdEdit still read the ID
            ' cell by name.
            For Each DGC As Windows.Forms.DataGridViewColumn In dgFieldLabourRigs.Columns
                If DGC.ValueType Is GetType(Guid) Then
                    DGC.Visible = False
                End If
            Next

        Catch ex As Exception
            MessageBox.Show(ex.Message, "External.Export_Accounts.frmFieldLabour_Rigs.AddFormatColumns", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub


    Private Sub cmdNew_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdNew.Click
        Try

            ' A new rig object goes to the detail dialog, and the grid reloads only if that dialog
            ' returns OK.
            Dim Rig As New FieldLabour_Rig()
            Dim Form As New frmFieldLabour_Rigs_Detail
            If Form.ShowDialog(Me.CurrentUser, Rig) = Windows.Forms.DialogResult.OK Then
                LoadData()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "External.Export_Accounts.frmFieldLabour_Rigs.cmdNew_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub
    Private Sub cmdEdit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdEdit.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            ' With an empty grid nothing opens.
            If dgFieldLabourRigs.Rows.Count > 0 Then

                Dim Rig As FieldLabour_Rig
                ' If no row is current, the first row is edited instead.
                If Not IsNothing(dgFieldLabourRigs.CurrentRow) Then
                    ' The ID cell's value is turned into text and parsed as a Guid, and the rig is
                    ' constructed from that Guid.
                    Rig = New FieldLabour_Rig(New Guid(dgFieldLabourRigs.CurrentRow.Cells("ID").Value.ToString))
                Else
                    Rig = New FieldLabour_Rig(New Guid(dgFieldLabourRigs.Rows(0).Cells("ID").Value.ToString))
                End If
                Dim Form As New frmFieldLabour_Rigs_Detail
                If Form.ShowDialog(Me.CurrentUser, Rig) = Windows.Forms.DialogResult.OK Then
                    LoadData()
                End If

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "External.Export_Accounts.frmFieldLabour_Rigs.cmdEdit_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(Me.CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub

    Private Sub cmdSearch_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdSearch.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            If Not IsNothing(dgFieldLabourRigs.DataSource) Then
                ' The cast assumes the grid is bound to the DataView set by LoadData.
                Dim dv As DataView = CType(dgFieldLabourRigs.DataSource, DataView)
                ' Search builds a filter expression from the view and the typed text, and it
                ' replaces any earlier filter.
                dv.RowFilter = DalviTra.WELTERA_Functions.Search(dv, txtSearch.Text)
            End If
            txtSearch.Focus()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "External.Export_Accounts.frmFieldLabour_Rigs.cmdSearch_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(Me.CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow

        End Try
    End Sub

    Private Sub dgFieldLabourRigs_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgFieldLabourRigs.CellDoubleClick
        Try
            ' A double-click on a header cell has a negative row index and opens nothing.
            If e.RowIndex < 0 Then Exit Sub
            ' The cell event args stand in for the click args; cmdEdit_Click uses neither argument
            ' and edits the grid's current row.
            Call cmdEdit_Click(Me, e)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "External.Export_Accounts.frmFieldLabour_Rigs.dgFieldLabourRigs_CellDoubleClick", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub
End Class
