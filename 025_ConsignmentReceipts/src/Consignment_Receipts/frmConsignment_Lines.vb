' Lists the detail lines of one consignment in a searchable grid and lets the user open a
' pallet-creation or dynamic-weighbridge dialog for the selected line. The caller must use the
' ShowDialog overload, which stores the user and consignment header before the Load handler reads
' them. Both action buttons take the same steps: find the row ID, load the detail, consignment and
' supplier, check supplier accreditation, open the child dialog, and re-run the Load handler when
' that dialog returns OK.
Namespace Consignment_Receipts
Public Class frmConsignment_Lines
    ''' <summary>
    ''' Grid source; it is replaced with a fresh view each time the Load handler runs, so any
    ''' RowFilter set by a search is cleared on reload.
    ''' </summary>
    Public dvConsignmentLines As New DataView
    Protected Supplier As DalviTra.Supplier
    Protected Vehicle As DalviTra.Vehicle
    Protected Consignment_Header As DalviTra.Consignment
    Protected ConsignmentDetails As DalviTra.Consignment_Detail
    Protected Setting As DalviTra.Settings
    Protected CurrentUser As DalviTra.User

    ''' <summary>
    ''' Both fields are set before MyBase.ShowDialog, because that call raises Load, which needs the
    ''' header ID and the user for error logging.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal User_ As DalviTra.User, ByVal Header As DalviTra.Consignment) As System.Windows.Forms.DialogResult
        CurrentUser = User_
        Consignment_Header = Header
        Return MyBase.ShowDialog()
    End Function
    Private Sub frmConsignment_Lines_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Disposing on close means an instance can't be shown a second time.
        Me.Dispose()
    End Sub

    Private Sub frmConsignment_Lines_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' Populate the grid
            dvConsignmentLines = New DataView(DalviTra.Consignment_Detail.List(Consignment_Header.ID))
            ' An extra empty column, set to Fill below, takes up the leftover grid width so the
            ' data columns keep their own widths.
            dvConsignmentLines.Table.Columns.Add("Spacer")

            dgConsignmentLines.DataSource = dvConsignmentLines
            For Each dgc As DataGridViewColumn In dgConsignmentLines.Columns
                ' Hides every Guid-typed column (such as ID) while keeping its value readable
                ' through Cells("ID").
                If dgc.ValueType Is GetType(System.Guid) Then dgc.Visible = False
            Next
            dgConsignmentLines.Columns("Spacer").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            dgConsignmentLines.Columns("Spacer").HeaderText = String.Empty

            ' Populate labels with consignment information
            lblConsignment.Text = "CONSIGNMENT NO " & Consignment_Header.ConsNo

            ' Add keyup event for navigating the grid
            RemoveHandler dgConsignmentLines.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp
            AddHandler dgConsignmentLines.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Consignments_Receipts.frmConsignment_Lines.frmConsignment_Lines_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdEdit_Click(sender As Object, e As EventArgs) Handles cmdEdit.Click
        Try
            ' If there is no current row, the first row is used, so the button still works when
            ' nothing is selected.
            If dgConsignmentLines.Rows.Count > 0 Then
                Dim rowID As Guid
                If Not IsNothing(dgConsignmentLines.CurrentRow) Then
                    ' The ID is rebuilt from the cell's string form; a value that isn't a Guid
                    ' throws and ends in the Catch below.
                    rowID = New Guid(dgConsignmentLines.CurrentRow.Cells("ID").Value.ToString)
                Else
                    rowID = New Guid(dgConsignmentLines.Rows(0).Cells("ID").Value.ToString)
                End If
                If Not rowID = Guid.Empty Then
                    Dim p As New DalviTra.Consignment_Detail(rowID)
                    Dim c As New DalviTra.Consignment(p.HeaderID)
                    Dim s As New DalviTra.Supplier(c.Supplier)

                    ' Accreditation is re-evaluated only when the line is flagged invalid; a
                    ' WARNING lets the user choose to go on, a FAIL stops the action, and any
                    ' other result continues silently.
                    If p.SupplierAccreditationsValid = False Then
                        Dim evalResult = s.EvaluateAccreditations
                        ' ToUpper makes the match case-insensitive, so "Warning" and "warning" are
                        ' both treated as WARNING.
                        If evalResult.ToUpper = "WARNING" Then
                            Dim dr = MessageBox.Show(My.Resources.Strings.Supplier_Accreditation_Warning_Body, My.Resources.Strings.Supplier_Accreditation_Warning_Caption, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
                            If dr = DialogResult.No Then Exit Sub
                        ElseIf evalResult.ToUpper = "FAIL" Then
                            MessageBox.Show(My.Resources.Strings.Supplier_Accreditation_Fail_Body, My.Resources.Strings.Supplier_Accreditation_Fail_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Exit Sub
                        End If
                    End If

                    Dim pallet As String = String.Empty
                    Dim dr1 = frmPallet_Creation.ShowDialog(CurrentUser, p, pallet)

                    If dr1 = DialogResult.OK Then
                        ' Re-running the Load handler rebuilds the view so the grid shows changes
                        ' made in the pallet dialog.
                        frmConsignment_Lines_Load(Me, e)
                    End If

                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message + vbCrLf + "(Consignment_Receipts.frmConsignment_Lines.cmdEdit_Click)")
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub dgConsignmentLines_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgConsignmentLines.CellContentClick

    End Sub

    Private Sub cmdSearch_Click(sender As Object, e As EventArgs) Handles cmdSearch.Click
        Try
            Cursor = Cursors.WaitCursor
            ' The grid's DataSource is always the DataView set in Load, so the cast holds; the
            ' search helper returns a RowFilter expression for that view.
            If dgConsignmentLines.DataSource IsNot Nothing Then
                Dim bs As DataView = CType(dgConsignmentLines.DataSource, DataView)
                bs.RowFilter = DalviTra.WELTERA_Functions.Search(bs, txtSearch.Text)
            End If
            txtSearch.Focus()
        Catch ex As Exception
            MessageBox.Show(ex.Message + vbCrLf + "(Consignment_Receipts.frmConsignment_Lines.cmdSearch_Click)")
            DalviTra.Log.Exception(CurrentUser, ex)
        Finally
            ' Finally restores the cursor even when the search throws.
            Cursor = Cursors.Arrow
        End Try
    End Sub

    Private Sub dgConsignmentLines_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgConsignmentLines.CellDoubleClick
        Try
            ' A double-click on any cell does the same as the Edit button, acting on the current
            ' row.
            cmdEdit_Click(Me, e)
        Catch ex As Exception
            MessageBox.Show(ex.Message + vbCrLf + "(Consignment_Receipts.frmConsignment_Lines.dgConsignmentLines_CellDoubleClick)")
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdDynamicWeighbridge_Click(sender As Object, e As EventArgs) Handles cmdDynamicWeighbridge.Click
        Try
            ' The row selection and the accreditation check mirror cmdEdit_Click; only the dialog
            ' opened afterwards is different.
            If dgConsignmentLines.Rows.Count > 0 Then
                Dim rowID As Guid
                If Not IsNothing(dgConsignmentLines.CurrentRow) Then
                    rowID = New Guid(dgConsignmentLines.CurrentRow.Cells("ID").Value.ToString)
                Else
                    rowID = New Guid(dgConsignmentLines.Rows(0).Cells("ID").Value.ToString)
                End If
                If Not rowID = Guid.Empty Then
                    Dim p As New DalviTra.Consignment_Detail(rowID)
                    Dim c As New DalviTra.Consignment(p.HeaderID)
                    Dim s As New DalviTra.Supplier(c.Supplier)

                    If p.SupplierAccreditationsValid = False Then
                        Dim evalResult = s.EvaluateAccreditations
                        If evalResult.ToUpper = "WARNING" Then
                            Dim dr = MessageBox.Show(My.Resources.Strings.Supplier_Accreditation_Warning_Body, My.Resources.Strings.Supplier_Accreditation_Warning_Caption, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
                            If dr = DialogResult.No Then Exit Sub
                        ElseIf evalResult.ToUpper = "FAIL" Then
                            MessageBox.Show(My.Resources.Strings.Supplier_Accreditation_Fail_Body, My.Resources.Strings.Supplier_Accreditation_Fail_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Exit Sub
                        End If
                    End If

                    Dim dr1 = frmDynamicWeighbridge.ShowDialog(CurrentUser, p)

                    If dr1 = DialogResult.OK Then
                        ' A dialog result of OK reloads the grid so changes made during weighing
                        ' are shown.
                        frmConsignment_Lines_Load(Me, e)
                    End If

                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message + vbCrLf + "(Consignment_Receipts.frmConsignment_Lines.cmdDynamicWeighbridge_Click)")
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub
End Class
End Namespace
