' Shows the detail lines of one QA check item in a grid, where the user marks each line passed and
' adds comments, then saves them against a production line check. The shadowed ShowDialog opens
' the form after storing the user, the check header and the item that Load relies on. Load builds
' the grid from the item's detail list and fills Passed and Comments from the saved detail
' records. CellClick toggles Passed and opens Comments for editing. Save checks mandatory
' comments, writes every row, and reports through DialogResult whether all lines passed.
Imports Common_Tasks.DataGridView
Imports DalviTra
Imports DalviTra.Functions
Imports PritaRia

Public Class frmQA_Production_Line_StartUp_Checks_Items

    Property CurrentUser As DalviTra.User
    ''' <summary>
    ''' Grid source, replaced in Load by a view over the item's detail list with three extra columns
    ''' added.
    ''' </summary>
    Public dvProductionLine_QA_Check_Details As New DataView
    Protected QACheckHeader As Production_Line_QA_Check
    Protected QAItemHeader As DalviTra.QA_Check_Item
    Protected StartMode As FormWindowState
    ''' <summary>
    ''' Copies the owner's border style and window state so the dialog matches its owner, and stores
    ''' the arguments before the modal loop starts, because Load runs inside MyBase.ShowDialog.
    ''' </summary>
    Public Shadows Function ShowDialog(Owner As Form, User As DalviTra.User, Header As Production_Line_QA_Check, QAItemHeaderCheck As DalviTra.QA_Check_Item, Optional _StartMode As FormWindowState = FormWindowState.Normal) As System.Windows.Forms.DialogResult
        Try
            ' Does owner
            Me.Owner = Owner
            Me.FormBorderStyle = Owner.FormBorderStyle
            WindowState = Owner.WindowState

            CurrentUser = User
            QACheckHeader = Header
            QAItemHeader = QAItemHeaderCheck
            StartMode = _StartMode

            ' Shows
            Return MyBase.ShowDialog()

        Catch ex As Exception
            ' Rethrows with the message, a carriage return and the method path in brackets, for
            ' example "Bad value" becomes "Bad value" + vbCr + "(QA_...ShowDialog)".
            Throw New Exception(String.Format("{1}{0}({2})", vbCr, ex.Message, "QA_Production_Line_Checks.frmQA_Production_Line_StartUp_Checks_Items.ShowDialog"))
        End Try
    End Function
    Private Sub frmQA_Production_Line_StartUp_Checks_Itemsvb_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed

        ' Dispose runs on every close, so the caller reads DialogResult from the return value
        ' rather than from the form.
        Dispose()

    End Sub
    Private Sub frmQA_Production_Line_StartUp_Checks_Itemsvb_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Try
            ' Only details whose list entry belongs to this item's ID are shown.
            dvProductionLine_QA_Check_Details = New DataView(DalviTra.QA_Check_Item_Detail.List(True, QAItemHeader.ID))

            ' These columns are added to the table before it is bound, so the grid generates a
            ' column for each. The loops below must run after this so CheckDetailID is hidden with
            ' the other Guid columns.
            dvProductionLine_QA_Check_Details.Table.Columns.Add("Passed", GetType(Boolean))
            dvProductionLine_QA_Check_Details.Table.Columns.Add("Comments")
            dvProductionLine_QA_Check_Details.Table.Columns.Add("CheckDetailID", GetType(Guid))
            dgProductionLine_QA_Check_Details.DataSource = dvProductionLine_QA_Check_Details
            For Each c As DataGridViewColumn In dgProductionLine_QA_Check_Details.Columns
                If c.ValueType Is GetType(Guid) Then
                    ' GUIDs are used for referential integrity and have no meaning for the user.
                    c.Visible = False
                ElseIf c.ValueType Is GetType(Decimal) Or
                    c.ValueType Is GetType(Integer) Or
                    c.ValueType Is GetType(Date) Then
                    ' Right align the columns
                    c.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    c.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                End If
            Next

            ' Enabled is hidden only when there are rows; an empty list leaves it alone.
            If dgProductionLine_QA_Check_Details.Rows.Count > 0 Then
                dgProductionLine_QA_Check_Details.Columns("Enabled").Visible = False
            End If

            ' Puts the user's working columns (Passed, Name, Comments) first; Comments takes the
            ' spare width.
            dgProductionLine_QA_Check_Details.Columns("Passed").DisplayIndex = 1
            dgProductionLine_QA_Check_Details.Columns("Name").DisplayIndex = 2
            dgProductionLine_QA_Check_Details.Columns("Comments").DisplayIndex = 3
            dgProductionLine_QA_Check_Details.Columns("Comments").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            dgProductionLine_QA_Check_Details.Columns("Name").AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCellsExceptHeader

            ' Every column except Passed and Comments is shaded and read-only, so only those two
            ' can be changed.
            For Each c As DataGridViewColumn In dgProductionLine_QA_Check_Details.Columns
                If Not (c.Name = "Passed" Or c.Name = "Comments") Then
                    c.DefaultCellStyle.BackColor = Color.MistyRose
                    c.ReadOnly = True
                End If
            Next

            ' Runs after binding, so values written to the table show in the grid; each row looks
            ' up any saved result for this check header and this detail ID.
            For Each r As DataRow In dvProductionLine_QA_Check_Details.Table.Rows()
                Dim dtl As New Production_Line_QA_Check_Detail(QACheckHeader.ID, New Guid(r("ID").ToString))
                r("Passed") = dtl.Passed
                r("Comments") = dtl.Comments
            Next

            ' Attached here, not in the designer, so it is added once per load.
            AddHandler dgProductionLine_QA_Check_Details.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp

        Catch ex As Exception
            ' Load errors are shown and logged but the form stays open.
            MessageBox.Show(ex.Message, "QA_Production_Line_Checks.frmQA_Production_Line_Startup_Checks_Items.frmQA_Production_Line_StartUp_Checks_Itemsvb_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try

    End Sub
    Private Sub cmdCancel_Click(sender As Object, e As EventArgs)

        Dispose()

    End Sub
    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click

        ' Starts true and becomes false if any saved line failed, so an empty grid returns Yes.
        Dim passed As Boolean = True

        Try

            ' Validation runs over all rows before anything is saved, so a missing comment aborts
            ' without writing any row.
            For Each r As DataGridViewRow In dgProductionLine_QA_Check_Details.Rows()

                Dim Dtl As New Production_Line_QA_Check_Detail(QACheckHeader.ID, New Guid(r.Cells("ID").Value.ToString))

                If Not IsDBNull(r.Cells("Mandatory Comment").Value) Then

                    If CBool(r.Cells("Mandatory Comment").Value) = True Then
                        If CBool(r.Cells("Mandatory Comment").Value) = True Then

                            If IsDBNull(r.Cells("Comments").Value) Then
                                MessageBox.Show(My.Resources.Strings.Missing_Comment_Body, My.Resources.Strings.Missing_Comment_Caption, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                Exit Sub

                            ElseIf CType(r.Cells("Comments").Value, String).Trim = String.Empty Then
                                MessageBox.Show(My.Resources.Strings.Missing_Comment_Body, My.Resources.Strings.Missing_Comment_Caption, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                Exit Sub
                            End If
                        End If

                    End If

                End If

            Next

            ' Each row is saved in turn; if one Save throws, rows before it stay saved and the
            ' form stays open with the error shown.
            For Each r As DataGridViewRow In dgProductionLine_QA_Check_Details.Rows()

                Dim Dtl As New Production_Line_QA_Check_Detail(QACheckHeader.ID, New Guid(r.Cells("ID").Value.ToString))

                ' An untouched check box holds DBNull; it is written back as False so the grid and
                ' the saved value agree.
                If IsDBNull(r.Cells("Passed").Value) Then
                    r.Cells("Passed").Value = False
                End If
                Dtl.CheckDetail = New Guid(r.Cells("ID").Value.ToString)
                Dtl.Passed = r.Cells("Passed").Value
                ' A null comment is saved as an empty string.
                Dtl.Comments = IIf(IsDBNull(r.Cells("Comments").Value), String.Empty, r.Cells("Comments").Value)
                Dtl.Header = QACheckHeader.ID
                Dtl.Save(CurrentUser)
                If Not Dtl.Passed Then passed = False

            Next

            ' Yes means every line passed and No means at least one failed; Close then triggers
            ' FormClosed and Dispose.
            If passed Then
                DialogResult = System.Windows.Forms.DialogResult.Yes
            Else
                DialogResult = System.Windows.Forms.DialogResult.No
            End If
            Me.Close()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Production_Line_Checks.frmQA_Production_Line_Startup_Checks_Items.cmdSave_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try

    End Sub
    Private Sub dgQACheckItemsDetails_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgProductionLine_QA_Check_Details.CellClick

        Try
            ' Header clicks give a row index of -1.
            If e.RowIndex < 0 Then Exit Sub

            If dgProductionLine_QA_Check_Details.Columns(e.ColumnIndex).Name = "Passed" Then

                Dim cell As DataGridViewCheckBoxCell = CType(dgProductionLine_QA_Check_Details.CurrentRow.Cells("Passed"), DataGridViewCheckBoxCell)

                ' DBNull.ToString gives an empty string, so a never-set box becomes True on its
                ' first click; EndEdit commits the toggle at once.
                If dgProductionLine_QA_Check_Details.CurrentRow.Cells("Passed").Value.ToString.ToUpper = "TRUE" Then
                    cell.Value = False
                Else
                    cell.Value = True
                End If

                dgProductionLine_QA_Check_Details.EndEdit()

            ElseIf dgProductionLine_QA_Check_Details.Columns(e.ColumnIndex).Name = "Comments" Then

                ' False starts editing without selecting the existing text, so typing adds to the
                ' comment.
                dgProductionLine_QA_Check_Details.BeginEdit(False)

            End If

        Catch ex As Exception
            ' Errors are shown and logged, and the grid is left as it was.
            MessageBox.Show(ex.Message, "QA_Production_Line_Checks.frmQA_Production_Line_Startup_Checks_Items.dgQACheckItemsDetails_CellClick", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try

    End Sub

End Class
