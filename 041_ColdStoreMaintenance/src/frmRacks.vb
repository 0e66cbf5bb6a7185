' Lists the racks of one cold store in a grid and lets the user search, add, edit and delete them.
' A caller opens the form through the Show or ShowDialog overload that takes a user and a cold
' store, because the Load handler reads the cold store's ID. LoadData builds a DataView from the
' rack list, adds a spacer column, binds the view to the grid and then formats the columns. Every
' confirmed add, edit or delete calls LoadData again. Each handler shows any error in a message
' box and logs it against the current user.
Imports System.Text
Imports DalviTra.WELTERA_Functions
Imports Common_Tasks.DataGridView
Imports DalviTra

Public Class frmRacks

    'GLOBAL PROPERTY
    Private _CurrentUser As User
    Public Property CurrentUser As User
        Get
            Return Me._CurrentUser
        End Get
        Set(value As User)
            Me._CurrentUser = value
        End Set
    End Property
    Protected ColdStore As Coldstore
    Protected Rack As Rack

    'DATAVIEW 
    Dim dvRacks As DataView


    Private Sub frmRacks_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Disposing on close means this instance cannot be shown again, so each opening needs a
        ' new form.
        Me.Dispose()
    End Sub


    'SHOW FORM WITH PROPERTIES
    Overloads Function ShowDialog(ByVal User As User, ByVal ColdStore_ As Coldstore) As DialogResult

        'SET PROPERTIES
        Me.CurrentUser = User
        ' Both values must be set before the base call, because Load runs inside ShowDialog and
        ' LoadData needs ColdStore.ID.
        Me.ColdStore = ColdStore_

        Return MyBase.ShowDialog()
    End Function

    Overloads Sub Show(ByVal User As User, ByVal ColdStore_ As Coldstore)

        'SET PROPERTIES
        Me.CurrentUser = User
        Me.ColdStore = ColdStore_

        MyBase.Show()
    End Sub

    'LOAD FORM
    Private Sub frmRacks_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' LoadData catches its own errors, so a failed load still lets the key handler be
            ' attached.
            LoadData()
            ' Added once here, not in LoadData, which runs again after every add, edit and delete.
            AddHandler dgRacks.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Cold_Store_Maintenance.frmRacks.frmRacks_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub

    Protected Sub LoadData()
        Try

            ' A new view is built on every reload, so any row filter set by a search is dropped
            ' after an add, edit or delete.
            dvRacks = New DataView(DalviTra.Rack.List(Me.ColdStore.ID))
            'Add a dummy column as a spacer
            dvRacks.Table.Columns.Add("Spacer")
            dgRacks.DataSource = dvRacks
            dgRacks.Select()

            'FORMAT DATAGRID VIEW
            AddFormatColumns()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Cold_Store_Maintenance.frmRacks.LoadData", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub

    Sub AddFormatColumns()
        Try

            'SET SPACER COLUMN PROPERTIES
            If dgRacks.Rows.Count > 0 Then

                'SET SPACER COLUMN TO AUTO FILL
                dgRacks.Columns("Spacer").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

                'CLEAR SPACER COLUMN HEADER
                dgRacks.Columns("Spacer").HeaderText = String.Empty
            End If

            'HIDE ALL GUID COLUMNS
            For Each C As DataGridViewColumn In dgRacks.Columns
                ' This hides ID and any other Guid column from view. The cells can still be read,
                ' and the edit and delete handlers read the ID cell.
                If C.ValueType Is GetType(Guid) Then
                    C.Visible = False
                End If
            Next

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Cold_Store_Maintenance.frmRacks.AddFormatColumns", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdSearch_Click(sender As Object, e As EventArgs) Handles cmdSearch.Click
        Dim SB As New StringBuilder

        Try
            Cursor = Cursors.WaitCursor

            If dgRacks.DataSource IsNot Nothing Then
                Dim DV As DataView = CType(dgRacks.DataSource, DataView)
                ' The filter string comes from the view and the typed text. Setting it on the
                ' bound view narrows the grid to the matching rows.
                DV.RowFilter = WELTERA_Functions.Search(DV, txtSearch.Text)
            End If

            txtSearch.Focus()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Cold_Store_Maintenance.frmRacks.cmdSearch_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(Me.CurrentUser, ex)
        Finally
            ' This runs even when the search fails, so the wait cursor never sticks.
            Cursor = Cursors.Arrow
        End Try
    End Sub


    Private Sub cmdNew_Click(sender As Object, e As EventArgs) Handles cmdNew.Click
        Try
            Dim D As New Rack

            ' A new, empty Rack goes to the details dialog. The grid reloads only when that dialog
            ' returns OK.
            If frmRack_Details.ShowDialog(Me.CurrentUser, D, Me.ColdStore) = Windows.Forms.DialogResult.OK Then
                LoadData()
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Cold_Store_Maintenance.frmRacks.cmdNew_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdDelete_Click(sender As Object, e As EventArgs) Handles cmdDelete.Click
        Dim DvDesc As DialogResult

        Me.Cursor = Cursors.Arrow

        Try

            ' On an empty grid the button does nothing, and no confirmation is shown.
            If dgRacks.Rows.Count > 0 Then

                Dim ID As Guid

                ' With no current row, the first row's rack is the target.
                If Not IsNothing(dgRacks.CurrentRow) Then
                    ' The ID is rebuilt from the text of the hidden ID cell, so that cell must
                    ' hold a value a Guid can parse.
                    ID = New Guid(dgRacks.CurrentRow.Cells("ID").Value.ToString)
                Else
                    ID = New Guid(dgRacks.Rows(0).Cells("ID").Value.ToString)
                End If

                DvDesc = MessageBox.Show("Delete Rack? ", "Confirm?", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

                If DvDesc = DialogResult.Yes Then
                    Cursor = Cursors.WaitCursor

                    ' The rack is loaded by its ID only to call Delete, and the object is then
                    ' discarded.
                    With New Rack(ID) : .Delete() : End With

                    LoadData()
                End If

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Cold_Store_Maintenance.frmRacks.cmdDelete_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(Me.CurrentUser, ex)
        Finally
            Cursor = Cursors.Arrow
        End Try
    End Sub

    Private Sub cmdEdit_Click(sender As Object, e As EventArgs) Handles cmdEdit.Click
        Try
            If dgRacks.Rows.Count > 0 Then

                Dim D As Rack

                If Not IsNothing(dgRacks.CurrentRow) Then
                    ' The rack is reloaded by ID rather than built from the grid row, so the
                    ' dialog gets its current stored values.
                    D = New Rack(New Guid(dgRacks.CurrentRow.Cells("ID").Value.ToString))
                Else
                    D = New Rack(New Guid(dgRacks.Rows(0).Cells("ID").Value.ToString))
                End If

                ' As with a new rack, the list is reloaded only when the dialog returns OK.
                If frmRack_Details.ShowDialog(Me.CurrentUser, D, Me.ColdStore) = Windows.Forms.DialogResult.OK Then
                    LoadData()
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Cold_Store_Maintenance.frmRacks.cmdEdit_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub

End Class
