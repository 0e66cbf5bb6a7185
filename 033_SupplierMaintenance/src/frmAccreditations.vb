' Shows a supplier's accreditations in a grid in a modal form, where the user can add, edit,
' delete and filter them. The custom ShowDialog must be called first, because Load uses the stored
' supplier to fill the title and to query the list. LoadData rebinds the grid to a new DataView
' with an extra Spacer column, and AddFormatColumns then formats that column and hides the Guid
' columns. New, Edit and double-click open a detail form and reload only when it returns OK, while
' Delete always reloads. Each handler shows any error in a message box and logs it against the
' current user.
Imports DalviTra
Imports DalviTra.Enums
Imports System.Text
Imports PritaRia.Extensions
Imports Common_Tasks


Public Class frmAccreditations

#Region "Declarations"

#Region "Properties"
#Region "Local Datatables"
    Protected Property CurrentUser As DalviTra.User
    Protected Property Supplier As DalviTra.Supplier
#End Region
#End Region
    ''' <summary>
    ''' View bound to the grid; LoadData replaces it, so a search filter does not carry over a
    ''' reload.
    ''' </summary>
    Protected dvAccreditations As DataView

#End Region

#Region "Events/Methods"

    ''' <summary>
    ''' Stores the user and supplier before the modal show, so that Load and the buttons can use
    ''' them.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal User_ As DalviTra.User, ByVal Supplier_ As DalviTra.Supplier) As Windows.Forms.DialogResult

        Try
            Me.CurrentUser = User_
            Me.Supplier = Supplier_
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Supplier_Maintenance.frmAccreditations.ShowDialog", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(Me.CurrentUser, ex)
        End Try
        Return MyBase.ShowDialog()

    End Function

    Private Sub frmAccreditations_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        Try
            LoadData()
            AddFormatColumns()

#Region "Set Window Events"
            ' Hooks the shared grid key handler once, after the first load.
            AddHandler dgAccreditations.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp
#End Region

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Supplier_Maintenance.frmAccreditations.frmAccreditations_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try

    End Sub

    Private Sub frmAccreditations_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        ' Disposes the form when it closes, so each use needs a new instance.
        Dispose()
    End Sub

    Protected Sub LoadData()

        Try
            ' Replaces the placeholder only once; on later reloads the title no longer contains it
            ' and stays the same.
            lblTitle.Text = lblTitle.Text.Replace("{Supplier}", Supplier.Name)
            ' Fetches accreditations filtered by this supplier's ID; the second criterion is left
            ' empty.
            Me.dvAccreditations = New DataView(Accreditation.List(New Nullable(Of Guid)(Supplier.ID), Nothing))
            ' Blank column added to the table so the grid can stretch it over the leftover width.
            dvAccreditations.Table.Columns.Add("Spacer")
            dgAccreditations.DataSource = dvAccreditations
            Me.dgAccreditations.Focus()
            AddFormatColumns()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Supplier_Maintenance.frmAccreditations.LoadData", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(Me.CurrentUser, ex)
        End Try

    End Sub

    Public Sub AddFormatColumns()
        Try
            With dgAccreditations
                If Not .Columns Is Nothing Then
                    ' Relies on the Spacer column from LoadData; if it is missing, the lookup
                    ' throws and the error is shown.
                    .Columns.Item("Spacer").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                    .Columns.Item("Spacer").HeaderText = String.Empty
                End If

                For Each Column As DataGridViewColumn In .Columns
                    ' Hides ID-type columns such as ID; the edit and delete handlers can still
                    ' read the hidden ID cell.
                    If Column.ValueType Is GetType(System.Guid) Then
                        Column.Visible = False
                    End If
                Next
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Supplier_Maintenance.frmAccreditations.AddFormatColumns", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(Me.CurrentUser, ex)
        End Try

    End Sub

    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click

        Try
            ' Passes Guid.Empty in place of an existing ID and reloads only if the detail form
            ' returns OK.
            If frmAccreditation_Detail.ShowDialog(CurrentUser, Supplier, Guid.Empty) = Windows.Forms.DialogResult.OK Then
                LoadData()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Supplier_Maintenance.frmAccreditations.cmdNew_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(Me.CurrentUser, ex)
        End Try

    End Sub

    Private Sub cmdEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEdit.Click

        Try

            ' Without a current row, the first row is used if there is one; an empty grid does
            ' nothing.
            If Not IsNothing(dgAccreditations.CurrentRow) Then
                ' The ID cell is turned into a string and parsed as a Guid; a value that cannot be
                ' parsed throws and is reported.
                If frmAccreditation_Detail.ShowDialog(CurrentUser, Supplier, New Guid(dgAccreditations.CurrentRow.Cells("ID").Value.ToString())) = Windows.Forms.DialogResult.OK Then
                    LoadData()
                End If
            ElseIf dgAccreditations.RowCount > 0 Then
                If frmAccreditation_Detail.ShowDialog(CurrentUser, Supplier, New Guid(dgAccreditations.Rows(0).Cells("ID").Value.ToString())) = Windows.Forms.DialogResult.OK Then
                    LoadData()
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Supplier_Maintenance.frmAccreditations.cmdEdit_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(Me.CurrentUser, ex)
        End Try

    End Sub

    Private Sub dgAccreditations_CellDoubleClick(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles dgAccreditations.CellDoubleClick

        Try
            ' Double-click goes through the Edit button's logic, so both paths act the same.
            cmdEdit.PerformClick()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Supplier_Maintenance.frmAccreditations.cmdEdit_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(Me.CurrentUser, ex)
        End Try

    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click

        Try
            Dim oAccreditation As New DalviTra.Accreditation

            If Not IsNothing(dgAccreditations.CurrentRow) Then
                oAccreditation = New Accreditation(New Guid(dgAccreditations.CurrentRow.Cells("ID").Value.ToString()), False)

            ElseIf dgAccreditations.RowCount > 0 Then
                oAccreditation = New Accreditation(New Guid(dgAccreditations.Rows(0).Cells("ID").Value.ToString()), False)

            End If

            ' Deletes the chosen record, then reloads so the grid drops it.
            oAccreditation.Delete()
            LoadData()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Supplier_Maintenance.frmAccreditations.cmdDelete_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(Me.CurrentUser, ex)
        End Try

    End Sub

    Private Sub cmdSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearch.Click
        Dim sbSearch As New StringBuilder

        Try
            Me.Cursor = Cursors.WaitCursor

            If dgAccreditations.DataSource IsNot Nothing Then
                With CType(dgAccreditations.DataSource, DataView)
                    ' The shared search builds the filter from the current view and the search
                    ' text, replacing any earlier filter.
                    .RowFilter = WELTERA_Functions.Search(CType(dgAccreditations.DataSource, DataView), txtSearch.Text)
                End With
            End If
            txtSearch.Focus()
        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbNewLine, "Supplier_Maintenance.frmAccreditations.cmdSearch_Click"))
            Log.Exception(Me.CurrentUser, ex)
        Finally
            ' Runs even after an error, so the wait cursor never stays on.
            Me.Cursor = Cursors.Arrow
        End Try

    End Sub

#End Region

End Class
