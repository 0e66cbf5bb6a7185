' Provides a modal dialog for creating or editing one QA check item under a given check type, and
' for listing, adding, editing, deleting and searching that item's enabled details in a grid. The
' caller picks a ShowDialog overload, which sets the check type, the optional item and the user
' before the form loads. Load then chooses new-item or existing-item mode from whether the item is
' set. Save writes the item's fields back and closes the dialog with OK. Each detail change
' reopens frmQA_Check_Details and then calls LoadData, which rebuilds the grid from a fresh
' DataView and formats its columns again.
Imports DalviTra

Public Class frmQA_Check_Items_Details
    Protected QA_Check_Type As QA_Check_Type
    Protected QA_Check_Item As QA_Check_Item
    Protected QA_Check_Item_Detail As QA_Check_Item_Detail
    Protected CurrentUser As User
    Protected dvDetailItems As DataView
    Protected booIsFormLoaded As Boolean = False

    ''' <summary>
    ''' Opens the form in new-item mode: QA_Check_Item stays Nothing, and Load reads that to hide
    ''' the detail commands.
    ''' </summary>
    Overloads Function ShowDialog(User_ As User, CheckTypeHeader As Guid) As Windows.Forms.DialogResult
        QA_Check_Type = New QA_Check_Type(CheckTypeHeader)
        CurrentUser = User_
        Return MyBase.ShowDialog()
    End Function

    ''' <summary>
    ''' Opens the form for an existing item; the fields are set before MyBase.ShowDialog so that
    ''' Load can read them.
    ''' </summary>
    Overloads Function ShowDialog(User_ As User, CheckTypeHeader As Guid, CheckItem As Guid) As Windows.Forms.DialogResult
        QA_Check_Type = New QA_Check_Type(CheckTypeHeader)
        QA_Check_Item = New QA_Check_Item(CheckItem)
        CurrentUser = User_
        Return MyBase.ShowDialog()
    End Function

    Private Sub frmQA_Check_Items_Details_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' Shows a blank form for a new item, or fills the fields and grid for an existing one.
    ''' LoadData runs before booIsFormLoaded is set, so it skips formatting, and the columns are
    ''' formatted once just below.
    ''' </summary>
    Private Sub frmQA_Check_Items_Details_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            ' A new item has no ID to attach details to, so New, Edit and Delete stay disabled and
            ' the grid is never loaded.
            If QA_Check_Item Is Nothing Then
                lblItem.Text = "NEW CHECK ITEM"
                cmdNew.Enabled = False
                cmdEdit.Enabled = False
                cmdDelete.Enabled = False
                numSortOrder.Value = 0
            Else
                lblItem.Text = QA_Check_Item.Name
                txtName.Text = QA_Check_Item.Name
                chkEnabled.Checked = QA_Check_Item.Enabled
                numSortOrder.Value = QA_Check_Item.SortOrder
                LoadData()

                booIsFormLoaded = True

                ' System entries can be renamed, re-sorted and have their details edited, but they
                ' cannot gain or lose details or be disabled.
                If QA_Check_Item.SystemEntry = True Then
                    cmdDelete.Enabled = False
                    cmdNew.Enabled = False
                    chkEnabled.Enabled = False
                End If

                If booIsFormLoaded = True Then
                    AddFormatColumns()
                End If
            End If

            txtName.Focus()

            ' Adds the handler on each Load; the form is disposed on close, so each instance is
            ' loaded only once.
            AddHandler dgItem_Details.KeyUp, New KeyEventHandler(AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Check_Items_Maintenance.frmQA_Check_Items_Details.frmQA_Check_Items_Details_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(frmQA_Check_Types.CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Shows a green light when the name has text and a red one when it is empty, the same test
    ''' that cmdSave uses.
    ''' </summary>
    Private Sub txtName_TextChanged(sender As Object, e As EventArgs) Handles txtName.TextChanged
        Try
            If txtName.Text.Length > 0 Then
                Me.imgName_Left.Image = My.Resources.GreenLight_Left
                Me.imgName_Right.Image = My.Resources.GreenLight_Right
            Else
                Me.imgName_Left.Image = My.Resources.RedLight_Left
                Me.imgName_Right.Image = My.Resources.RedLight_Right
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Check_Items_Maintenance.frmQA_Check_Items_Details.txtName_TextChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(frmQA_Check_Types.CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Try
            ' With an empty name, Save does nothing and shows no message, so the dialog stays
            ' open.
            If txtName.Text.Length > 0 Then
                ' The first save of a new item creates it under the check type passed to
                ' ShowDialog. Later saves reuse this object.
                If QA_Check_Item Is Nothing Then
                    QA_Check_Item = New QA_Check_Item
                    QA_Check_Item.QACheckType = QA_Check_Type.ID
                End If

                QA_Check_Item.Name = txtName.Text
                QA_Check_Item.Enabled = chkEnabled.Checked
                QA_Check_Item.LoggedBy = CurrentUser.ID
                ' Convert.ToInt32 on a Decimal rounds to the nearest even number, so 2.5 becomes 2
                ' and 3.5 becomes 4.
                QA_Check_Item.SortOrder = Convert.ToInt32(numSortOrder.Value)

                QA_Check_Item.Save()
                ' Setting DialogResult closes the modal form and returns OK to the caller.
                DialogResult = Windows.Forms.DialogResult.OK
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Check_Items_Maintenance.frmQA_Check_Items_Details.cmdSave_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(frmQA_Check_Types.CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Hides every Guid column (the ID columns) and right-aligns Decimal and Integer columns. Other
    ''' numeric types, such as Long, keep the default alignment.
    ''' </summary>
    Sub AddFormatColumns()
        Try
            ' In new-item mode nothing is bound, so the column count is zero and the Spacer lookup
            ' is skipped.
            If dgItem_Details.Columns IsNot Nothing AndAlso dgItem_Details.Columns.Count > 0 Then
                ' LoadData adds "Spacer" to the table before binding, so the grid has a matching
                ' column to find by name. Fill makes it take up the leftover width.
                dgItem_Details.Columns("Spacer").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                dgItem_Details.Columns("Spacer").HeaderText = String.Empty
            End If

            For Each d As DataGridViewColumn In dgItem_Details.Columns
                If d.ValueType Is GetType(Guid) Then
                    d.Visible = False
                End If
            Next

            For Each d As DataGridViewColumn In dgItem_Details.Columns
                If d.ValueType Is GetType(Decimal) Then
                    d.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    d.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                ElseIf d.ValueType Is GetType(Integer) Then
                    d.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    d.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                End If
            Next

        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Check_Items_Maintenance.frmQA_Check_Items_Details.AddFormatColumns", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(frmQA_Check_Types.CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Adds a detail under this item's ID and reloads the grid only if the child dialog returns OK.
    ''' </summary>
    Private Sub cmdNew_Click(sender As Object, e As EventArgs) Handles cmdNew.Click
        Try
            If frmQA_Check_Details.ShowDialog(CurrentUser, QA_Check_Item.ID) = Windows.Forms.DialogResult.OK Then
                LoadData()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Check_Items_Maintenance.frmQA_Check_Items_Details.cmdNew_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(frmQA_Check_Types.CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Needs QA_Check_Item to be set, which holds because only the existing-item path and the
    ''' detail commands call it.
    ''' </summary>
    Protected Sub LoadData()
        Try
            ' Enabled is True, so disabled details are not listed.
            Me.dvDetailItems = New DataView(QA_Check_Item_Detail.List(Enabled:=True,
                                                                      HeaderID:=QA_Check_Item.ID))
            ' Each load has a new table, so the spacer column is added once per table.
            Me.dvDetailItems.Table.Columns.Add("Spacer")
            ' Binding a new DataView drops any RowFilter that cmdSearch set, so the grid shows
            ' every enabled detail after a reload.
            dgItem_Details.DataSource = dvDetailItems
            ' After new, edit or delete the reloaded grid is formatted again (Load formats the first).
            If booIsFormLoaded Then AddFormatColumns()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Check_Items_Maintenance.frmQA_Check_Items_Details.LoadData", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(frmQA_Check_Types.CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Edits the current row's detail, or the first row's if there is no current row. An empty grid
    ''' does nothing.
    ''' </summary>
    Private Sub cmdEdit_Click(sender As Object, e As EventArgs) Handles cmdEdit.Click
        Try
            Dim _id As Guid
            If dgItem_Details.Rows.Count > 0 Then
                If Not IsNothing(dgItem_Details.CurrentRow) Then
                    ' The ID column is hidden but can still be read by name. Its value is turned
                    ' into text and parsed as a Guid.
                    _id = New Guid(dgItem_Details.CurrentRow.Cells("ID").Value.ToString)
                Else
                    _id = New Guid(dgItem_Details.Rows(0).Cells("ID").Value.ToString)
                End If
                ' Passes both the parent item ID and the detail ID so that the child dialog opens
                ' in edit mode.
                If frmQA_Check_Details.ShowDialog(CurrentUser, QA_Check_Item.ID, _id) = Windows.Forms.DialogResult.OK Then
                    LoadData()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Check_Items_Maintenance.frmQA_Check_Items_Details.cmdEdit_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(frmQA_Check_Types.CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Picks the row the same way as cmdEdit_Click, then deletes that detail only after the user
    ''' confirms with Yes.
    ''' </summary>
    Private Sub cmdDelete_Click(sender As Object, e As EventArgs) Handles cmdDelete.Click
        Dim _id As Guid
        Try
            If dgItem_Details.Rows.Count > 0 Then
                If Not IsNothing(dgItem_Details.CurrentRow) Then
                    _id = New Guid(dgItem_Details.CurrentRow.Cells("ID").Value.ToString)
                Else
                    _id = New Guid(dgItem_Details.Rows(0).Cells("ID").Value.ToString)
                End If
                If MessageBox.Show("Delete Check Detail", "Confirm?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    Me.Cursor = Cursors.WaitCursor
                    Dim d As New QA_Check_Item_Detail(_id)
                    d.Delete()
                    LoadData()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Check_Items_Maintenance.frmQA_Check_Items_Details.cmdDelete_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(frmQA_Check_Types.CurrentUser, ex)
        Finally
            ' Restores the cursor on every path, including No and errors.
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub

    ''' <summary>
    ''' Uses the grid's current row rather than e.RowIndex, so a header double-click still edits the
    ''' selected row.
    ''' </summary>
    Private Sub dgItem_Details_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgItem_Details.CellDoubleClick
        Try
            cmdEdit_Click(dgItem_Details, e)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Check_Items_Maintenance.frmQA_Check_Items_Details.dgItem_Details_CellDoubleClick", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(frmQA_Check_Types.CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Filters the bound DataView in place with the filter string from WELTERA_Functions.Search. In
    ''' new-item mode the grid has no DataSource, so nothing happens.
    ''' </summary>
    Private Sub cmdSearch_Click(sender As Object, e As EventArgs) Handles cmdSearch.Click
        Dim sbWhere As New System.Text.StringBuilder

        Try
            Me.Cursor = Cursors.WaitCursor

            If Me.dgItem_Details.DataSource IsNot Nothing Then

                Dim dv = CType(Me.dgItem_Details.DataSource, DataView)
                dv.RowFilter = WELTERA_Functions.Search(dv, txtSearch.Text)

            End If

            Me.txtSearch.Focus()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Check_Items_Maintenance.frmQA_Check_Items_Details.cmdSearch_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(frmQA_Check_Types.CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub
End Class
