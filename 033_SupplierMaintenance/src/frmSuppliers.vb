' Lists suppliers in a grid for users in the Admin or Purchase role and lets them search, add,
' edit and delete suppliers. The Show and ShowDialog overloads store the user before Load runs,
' and Load checks that user's roles before any data is fetched. chkActive_CheckedChanged goes
' through LoadData to rebuild the grid's DataView, and AddFormatColumns then hides columns on it.
' Add, edit and delete work on the current grid row's ID and reload the grid once they succeed.
' The repack supplier named in the settings is blocked from edit and delete.
Imports Common_Tasks
Imports DalviTra
Public Class frmSuppliers
    ''' <summary>
    ''' Set only through the Show and ShowDialog overloads below; Load closes the form when it is
    ''' still Nothing, so the inherited parameterless Show cannot open a working form.
    ''' </summary>
    Private _CurrentUser As User
    Protected Property CurrentUser() As User
        Get
            Return _CurrentUser
        End Get
        Set(ByVal value As User)
            _CurrentUser = value
        End Set
    End Property

    Protected Supplier As Supplier
    ''' <summary>
    ''' Replaced on each reload; cmdSearch_Click filters it through the grid's DataSource.
    ''' </summary>
    Private dvSuppliers As New DataView

    Public Overloads Function ShowDialog(User As User) As DialogResult
        CurrentUser = User
        Return MyBase.ShowDialog()
    End Function
    Public Overloads Sub Show(User As User)
        CurrentUser = User
        MyBase.Show()
    End Sub

    Private Sub frmSuppliers_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Disposes the form as soon as it closes, so each form object is shown once.
        MyBase.Dispose()
    End Sub
    Private Sub frmSuppliers_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Me.Cursor = Cursors.WaitCursor
            If Debugger.IsAttached Then Dim Trash As New Encryption(New Guid("00000000-0000-0000-0000-000000000000"))
            'Security
            If CurrentUser Is Nothing Then
                MessageBox.Show(My.Resources._String.Security_Startup_Body, My.Resources._String.Security_Startup_Caption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Me.Close()
                Exit Sub
            ElseIf Not CurrentUser.IsInRole("Admin") And Not CurrentUser.IsInRole("Purchase") Then
                MessageBox.Show(My.Resources._String.Security_Check_Body, My.Resources._String.Security_Check_Caption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Me.Close()
                Exit Sub
            End If
            'Details

            Me.chkActive_CheckedChanged(Me, e)
            ' Attached here rather than in the designer, after the security checks pass.
            AddHandler Me.dgSuppliers.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Supplier_Maintenance.frmSuppliers.frmSuppliers_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub
    Private Sub chkActive_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkActive.CheckedChanged
        Try
            Me.LoadData(Me.chkActive.Checked)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Supplier_Maintenance.frmSuppliers.chkActive_CheckedChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
    Protected Sub LoadData(Enabled As Boolean)
        Try
            ' The list filter comes from the checkbox itself, not from the Enabled argument.
            dvSuppliers = New DataView(Supplier.List(Me.chkActive.Checked, Nothing, Nothing, Nothing, Nothing))
            ' Adds an empty column to the fetched table for AddFormatColumns to stretch across the
            ' leftover width.
            dvSuppliers.Table.Columns.Add("Spacer")
            dgSuppliers.DataSource = dvSuppliers
            dgSuppliers.Focus()
            AddFormatColumns()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Supplier_Maintenance.frmSuppliers.LoadData", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
    Sub AddFormatColumns()
        Try
            ' Columns are only named and hidden when rows exist. An empty list leaves Telephone,
            ' Main Contact and Email visible.
            If Me.dgSuppliers.Rows.Count > 0 Then
                Me.dgSuppliers.Columns("Telephone").Visible = False
                Me.dgSuppliers.Columns("Main Contact").Visible = False
                Me.dgSuppliers.Columns("Email").Visible = False

                Me.dgSuppliers.Columns("Spacer").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                Me.dgSuppliers.Columns("Spacer").HeaderText = String.Empty
            End If

            'Hide ID columns
            For Each column As DataGridViewColumn In Me.dgSuppliers.Columns
                ' Any column of Guid type is hidden, the ID column included, whether or not there
                ' are rows. The ID can still be read from the hidden cell.
                If column.ValueType Is GetType(Guid) Then
                    column.Visible = False
                End If
            Next

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Supplier_Maintenance.frmSuppliers.AddFormatColumns", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
    Private Sub cmdSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearch.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            ' The filter is applied to the bound DataView in place, so no reload happens and the
            ' next LoadData clears it.
            Dim dv As DataView : If Me.dgSuppliers.DataSource IsNot Nothing Then dv = Me.dgSuppliers.DataSource : dv.RowFilter = Search(dv, Me.txtSearch.Text)
            Me.txtSearch.Focus()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Supplier_Maintenance.frmSuppliers.cmdSearch_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub
    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Try
            If Me.dgSuppliers.Rows.Count > 0 Then
                ' Uses the current row, or falls back to the first row when none is current. With
                ' three rows and none selected, the first supplier is the one deleted.
                Dim ID As Guid : If Not IsNothing(Me.dgSuppliers.CurrentRow) Then ID = New Guid(Me.dgSuppliers.CurrentRow.Cells("ID").Value.ToString) Else ID = New Guid(Me.dgSuppliers.Rows(0).Cells("ID").Value.ToString)
                If MessageBox.Show(My.Resources._String.Delete_Supplier_Body, My.Resources._String.Delete_Supplier_Caption, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = DialogResult.Yes Then
                    Windows.Forms.Cursor.Current = Cursors.WaitCursor
                    ' The setting is read on each click, so a change to RepackSupplier applies
                    ' without reopening the form.
                    Dim RepackSupplierID As Guid : Guid.TryParse(Setting("RepackSupplier").ToString, RepackSupplierID)
                    If Not ID = RepackSupplierID Then
                        Dim scratch As New Supplier(ID)
                        scratch.Delete()
                        ' Reloads only after the delete succeeds. If Delete throws, the catch
                        ' below reports it and the grid keeps its old rows.
                        Me.LoadData(Me.Enabled)
                    Else
                        MessageBox.Show(My.Resources._String.Cannot_Modify_Repack_Supplier, My.Resources._String.Cannot_Modify_Repack_Supplier_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Supplier_Maintenance.frmSuppliers.cmdDelete_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        Finally
            Windows.Forms.Cursor.Current = Cursors.Arrow
        End Try
    End Sub
    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        Try
            ' Passes Nothing instead of an ID to open the details form for a new supplier. The
            ' grid reloads only when that form returns OK.
            If frmSupplierDetails.ShowDialog(Nothing, Me.CurrentUser) = DialogResult.OK Then _
                Me.chkActive_CheckedChanged(Me, e)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Supplier_Maintenance.frmSuppliers.cmdNew_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
    Private Sub cmdEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEdit.Click
        Try
            If Me.dgSuppliers.Rows.Count > 0 Then
                ' Picks the ID with the same current-row-or-first-row rule as delete.
                Dim ID As Guid : If Not IsNothing(Me.dgSuppliers.CurrentRow) Then ID = New Guid(Me.dgSuppliers.CurrentRow.Cells("ID").Value.ToString) Else ID = New Guid(Me.dgSuppliers.Rows(0).Cells("ID").Value.ToString)
                Dim RepackSupplierID As Guid : Guid.TryParse(Setting("RepackSupplier").ToString, RepackSupplierID)
                ' The repack supplier can never be edited from here, just as it cannot be deleted.
                If Not ID = RepackSupplierID Then
                    If frmSupplierDetails.ShowDialog(ID, Me.CurrentUser) = DialogResult.OK Then _
                        Me.chkActive_CheckedChanged(sender, e)
                Else
                    MessageBox.Show(My.Resources._String.Cannot_Modify_Repack_Supplier, My.Resources._String.Cannot_Modify_Repack_Supplier_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Supplier_Maintenance.frmSuppliers.cmdEdit_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
    Private Sub dgSuppliers_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgSuppliers.CellContentClick

    End Sub
    Private Sub dgSuppliers_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgSuppliers.CellDoubleClick
        Try
            ' Double-clicking a cell edits the grid's current row through cmdEdit_Click. It does
            ' not read the clicked cell from e, and double-clicking a header does the same.
            cmdEdit_Click(Me, e)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Supplier_Maintenance.frmSuppliers.dgSuppliers_CellDoubleClick", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

End Class
