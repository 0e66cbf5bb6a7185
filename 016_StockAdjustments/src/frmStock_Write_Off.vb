' Lets a user with the Admin or Stock role write off pallets on stock, or reverse earlier
' write-offs, from one grid. The caller passes the user through Show or ShowDialog, which store it
' in the shared CurrentUser that Load checks first. Load fills the product group combo, which in
' turn fills the product combo, then sets booIsFormLoaded and calls LoadData; until that flag is
' set, combo events do not touch dvStock. LoadData rebuilds dvStock from the write-off or reversal
' list chosen by the option buttons, and filterData turns the combos and search text into its
' RowFilter. The action button saves each ticked pallet with its new status, logs it and reloads
' the grid.
Imports Interfaces
Imports DalviTra
Imports PritaRia

Public Class frmStock_Write_Off
    ''' <summary>
    ''' Shared, so the user set by Show or ShowDialog on one instance is the user every instance
    ''' sees in Load and passes to logging and saving.
    ''' </summary>
    Public Shared Property CurrentUser As DalviTra.User
    Protected ProductGroup As DalviTra.Product_Group
    Protected Stock As DalviTra.Stock
    ''' <summary>
    ''' Stays False until Load has bound both combos; the combo change handlers and LoadData do
    ''' nothing to the grid while it is False.
    ''' </summary>
    Protected booIsFormLoaded As Boolean
    ''' <summary>
    ''' Rebuilt by each LoadData call; the search, combo handlers and the action button all work on
    ''' whichever view was built last.
    ''' </summary>
    Protected dvStock As DataView

    Public Sub New()
        InitializeComponent()
        AddHandler cmdWriteOff.Click, AddressOf cmdWriteOff_Click
    End Sub

    Private Sub frmStock_Write_Off_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Disposes the form once it closes, so a closed form is not shown again.
        Dispose()
    End Sub

    Private Sub frmStock_Write_Off_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            If Debugger.IsAttached Then
                Dim Encrypt As New Encryption(New Guid("00000000-0000-0000-0000-000000000000"))
            End If
            ' Close inside Load ends the form before any data is fetched; the Exit Sub stops the
            ' rest of Load from running against a closing form.
            If CurrentUser Is Nothing Then
                MessageBox.Show(DalviTra.Template.TemplateValue("Application_Invalid_StartUp"), "Invalid start up", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Close()
                Exit Sub
            ElseIf Not (CurrentUser.IsInRole("Admin") Or CurrentUser.IsInRole("Stock")) Then
                MessageBox.Show(DalviTra.Template.TemplateValue("Application_Access_Denied"), "Access Denied", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Close()
                Exit Sub
            End If

            cboProductGroup.DataSource = DalviTra.Product_Group.ProductGroups(Nothing, False, Nothing, True)
            ' An ALL row carrying Guid.Empty goes at index 0, and filterData reads Guid.Empty as
            ' "no group filter".
            Dim drNewRow As DataRow = CType(cboProductGroup.DataSource, DataTable).NewRow
            drNewRow("ID") = Guid.Empty
            drNewRow("Name") = "ALL"
            CType(cboProductGroup.DataSource, DataTable).Rows.InsertAt(drNewRow, 0)
            cboProductGroup.DisplayColumns = "Name"
            cboProductGroup.ValueMember = "ID"
            cboProductGroup.SelectedIndex = 0
            ' Called directly so the product combo is filled for the ALL group even if setting
            ' SelectedIndex raised no change event; booIsFormLoaded is still False, so no filter
            ' is applied yet.
            cboProductGroup_SelectedIndexChanged(Me, e)

            'Added to stop the warning that products combo box triggers the change of product grid 
            'this is incorrect as the bound event is raised when the stock combo box changes its selected item
            'this causes the grid to filter when it is actually not displayed
            booIsFormLoaded = True
            LoadData()
            ' Hooked only after the first load succeeds, so a failed Load leaves the grid without
            ' the shared key handler.
            AddHandler dgStock.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp
        Catch ex As Exception
            MessageBox.Show($"{ex.Message}{vbNewLine}({GetType(frmStock_Write_Off).FullName}.{System.Reflection.MethodBase.GetCurrentMethod.Name})")
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Stores the user before the base dialog opens, because Load reads CurrentUser as the form is
    ''' shown.
    ''' </summary>
    Public Overloads Function ShowDialog(User As DalviTra.User) As DialogResult
        CurrentUser = User
        Return MyBase.ShowDialog()
    End Function

    Public Overloads Sub Show(User As DalviTra.User)
        CurrentUser = User
        MyBase.Show()
    End Sub
    Private Sub cboProductGroup_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboProductGroup.SelectedIndexChanged
        Try
            ' Rebinds products only when SelectedValue is a Guid, as it may not be while the combo
            ' is still being bound and ValueMember is not yet set.
            If Not cboProductGroup.SelectedValue Is Nothing AndAlso cboProductGroup.SelectedValue.GetType Is GetType(Guid) Then
                ' Each new group reloads the product list and inserts a fresh ALL row, so the
                ' product selection returns to ALL for the new group.
                cboProducts.DataSource = DalviTra.Product.List(True, CType(cboProductGroup.SelectedValue, Guid), True, False, True, Nothing, True, Nothing)
                Dim drNewRow As DataRow = CType(cboProducts.DataSource, DataTable).NewRow
                drNewRow("ID") = Guid.Empty
                drNewRow("Name") = "ALL"
                CType(cboProducts.DataSource, DataTable).Rows.InsertAt(drNewRow, 0)
                cboProducts.DisplayColumns = "Name"
                cboProducts.ValueMember = "ID"
            End If
            If booIsFormLoaded Then
                ' Refilters the rows already loaded rather than fetching them again.
                dvStock.RowFilter = filterData()

            End If


        Catch ex As Exception
            MessageBox.Show($"{ex.Message}{vbNewLine}({GetType(frmStock_Write_Off).FullName}.{System.Reflection.MethodBase.GetCurrentMethod.Name})")
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdSearch_Click(sender As Object, e As EventArgs) Handles cmdSearch.Click
        Dim strbFilter As New Text.StringBuilder

        Try
            Cursor = Cursors.WaitCursor
            ' The search only changes the RowFilter; it never queries the data again.
            dvStock.RowFilter = filterData()
            txtSearch.Focus()

        Catch ex As Exception
            MessageBox.Show($"{ex.Message}{vbNewLine}({GetType(frmStock_Write_Off).FullName}.{System.Reflection.MethodBase.GetCurrentMethod.Name})")
            Log.Exception(CurrentUser, ex)
        Finally
            Cursor = Cursors.Arrow
        End Try

    End Sub
    Protected Sub LoadData()

        ' Kept so the Finally block can restore the caller's autosize mode after columns are built
        ' with autosizing off.
        Dim saveMode As DataGridViewAutoSizeColumnsMode = dgStock.AutoSizeColumnsMode

        Try
            Cursor = Cursors.WaitCursor
            dgStock.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
            dgStock.SuspendLayout()
            ' Columns are cleared even before the form is loaded, so an early call leaves an empty
            ' grid.
            dgStock.Columns.Clear()
            If booIsFormLoaded Then
                dgStock.DataSource = Nothing
                If optWriteOff.Checked Then
                    ' Write-off mode loads the pallet stock list, then filters it locally by
                    ' group, product and search text.
                    dvStock = New DataView(Stock.List(True, True, "PALLET", Date.MinValue, Nothing, Nothing, Nothing, False, Nothing, Nothing, Nothing, Nothing))
                    dvStock.RowFilter = filterData()

                Else
                    ' Reversal mode passes the selected group and product to the query itself, so
                    ' this view starts with no RowFilter; later combo or search changes still set
                    ' one through filterData.
                    dvStock = New DataView(Stock.List_Reversals(CType(cboProductGroup.SelectedValue, Guid), CType(cboProducts.SelectedValue, Guid)))
                End If

                ' The columns are added before binding (Mono's grid ignores a column added after),
                ' so the grid generates them at the end. DisplayIndex 0 then moves Select to the front.
                dvStock.Table.Columns.Add("Select", GetType(Boolean))
                ' Holds the traffic-light picture for each row, filled from QA Code in the loop
                ' below.
                dvStock.Table.Columns.Add("imgQAStatus", GetType(Bitmap))
                dgStock.DataSource = dvStock
                dgStock.Columns("Select").DisplayIndex = 0
                For Each dgcColumn As DataGridViewColumn In dgStock.Columns
                    ' Guid columns are hidden, which keeps "Pallet ID", read by the action button,
                    ' in the data but out of sight.
                    If dgcColumn.ValueType Is GetType(Guid) Then
                        dgcColumn.Visible = False
                    ElseIf dgcColumn.ValueType Is GetType(Decimal) Or dgcColumn.ValueType Is GetType(Integer) Or dgcColumn.ValueType Is GetType(Date) Then
                        dgcColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        dgcColumn.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                    End If
                Next
                dgStock.Columns("Product Group").ReadOnly = True
                dgStock.Columns("Product").ReadOnly = True
                ' Pallet and Number are checked for existence because the two lists do not
                ' necessarily return the same columns.
                If Not dgStock.Columns("Pallet") Is Nothing Then dgStock.Columns("Pallet").ReadOnly = True
                If Not dgStock.Columns("Number") Is Nothing Then dgStock.Columns("Number").ReadOnly = True
                dgStock.Columns("Finished Product").ReadOnly = True
                dgStock.Columns("Raw Material").ReadOnly = True
                dgStock.Columns("Current Quantity").ReadOnly = True
                dgStock.Columns("Received Date").ReadOnly = True
                dgStock.Columns("Created Date").ReadOnly = True
                dgStock.Columns("Location").ReadOnly = True


                ' Without the QA module all QA columns are hidden; with it only the two date
                ' headers are renamed.
                If Not PritaRia.Licensed_Modules.QA Then
                    dgStock.Columns("QA Status").Visible = False
                    dgStock.Columns("QA Code").Visible = False
                    dgStock.Columns("LastQACheck").Visible = False
                    dgStock.Columns("NextQACheck").Visible = False
                    dgStock.Columns("Old Stock Days").Visible = False
                Else
                    dgStock.Columns("LastQACheck").HeaderText = "Last QA Check"
                    dgStock.Columns("NextQACheck").HeaderText = "Next QA Check"
                End If

                ' The picture column takes the position of QA Status so the light sits where that
                ' column appears.
                dgStock.Columns("imgQAStatus").DisplayIndex = dgStock.Columns("QA Status").DisplayIndex
                dgStock.Columns("imgQAStatus").HeaderText = String.Empty
                ' QA Code and Old Stock Days stay hidden even when QA is licensed; QA Code is
                ' still read below.
                dgStock.Columns("QA Code").Visible = False
                dgStock.Columns("Old Stock Days").Visible = False
                For Each drvRow As DataRow In dvStock.Table.Rows
                    Dim imgToAdd As Image = Nothing
                    ' The match ignores case, so "amber" and "Amber" both give the orange light;
                    ' any other code leaves the picture empty.
                    If drvRow("QA Code").ToString.ToUpper = "RED" Then
                        imgToAdd = My.Resources.RedLight
                    ElseIf drvRow("QA Code").ToString.ToUpper = "AMBER" Then
                        imgToAdd = My.Resources.OrangeLight
                    ElseIf drvRow("QA Code").ToString.ToUpper = "GREEN" Then
                        imgToAdd = My.Resources.GreenLight
                    End If
                    drvRow("imgQAStatus") = imgToAdd
                Next
                dgStock.Columns("Product").Width = 190
            End If
        Catch ex As Exception
            MessageBox.Show($"{ex.Message}{vbNewLine}({GetType(frmStock_Write_Off).FullName}.{System.Reflection.MethodBase.GetCurrentMethod.Name})")
            Log.Exception(CurrentUser, ex)
        Finally
            ' Runs even when loading fails, so the grid is never left suspended or stuck without
            ' autosizing.
            dgStock.ResumeLayout()
            dgStock.AutoSizeColumnsMode = saveMode
            Cursor = Cursors.Arrow
        End Try
    End Sub
    Private Function filterData() As String
        Dim strbFilter As New Text.StringBuilder
        Dim guidProductID, guidProductGroupID As Guid
        Try
            ' A combo with no selection counts as Guid.Empty, the same as the ALL row, and adds no
            ' condition.
            guidProductID = If(cboProducts.SelectedValue Is Nothing, Guid.Empty, cboProducts.SelectedValue)
            guidProductGroupID = If(cboProductGroup.SelectedValue Is Nothing, Guid.Empty, cboProductGroup.SelectedValue)
            If guidProductGroupID <> Guid.Empty Then
                strbFilter.Append($"[ProductGroupID] = '{guidProductGroupID.ToString}' AND ")
            End If
            If guidProductID <> Guid.Empty Then
                strbFilter.Append($"[ProductID] = '{guidProductID.ToString}' AND ")
            End If
            ' The search clause is wrapped in brackets so any OR inside it stays grouped after the
            ' preceding AND.
            If txtSearch.Text.Length > 0 Then
                strbFilter.Append("(")
                strbFilter.Append(DalviTra.WELTERA_Functions.Search(dvStock, txtSearch.Text))
                strbFilter.Append(")")
            End If

            If strbFilter.ToString.StartsWith(" AND") Then strbFilter = strbFilter.Remove(0, 4)
            ' Only a trailing "AND " is trimmed, and the Remove takes just the three letters; for
            ' example a group alone with no search gives "[ProductGroupID] = '…' AND " and leaves
            ' "[ProductGroupID] = '…' " with its trailing space.
            If strbFilter.ToString.EndsWith("AND ") Then strbFilter = strbFilter.Remove(strbFilter.Length - 4, 3)

        Catch ex As Exception
            ' Rethrown with the function name so the calling handler's message shows where the
            ' filter failed.
            Throw New Exception($"{ex.Message} | {NameOf(filterData)}", ex)
        End Try
        Return strbFilter.ToString
    End Function
    ''' <summary>
    ''' Wired to SelectedValueChanged despite its name.
    ''' </summary>
    Private Sub cboProducts_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboProducts.SelectedValueChanged

        Try
            If booIsFormLoaded Then
                dvStock.RowFilter = filterData()

            End If
        Catch ex As Exception
            MessageBox.Show($"{ex.Message}{vbNewLine}({GetType(frmStock_Write_Off).FullName}.{System.Reflection.MethodBase.GetCurrentMethod.Name})")
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' CheckedChanged also fires when the option is unchecked, so switching modes can run both
    ''' option handlers and reload twice.
    ''' </summary>
    Private Sub optReverse_CheckedChanged(sender As Object, e As EventArgs) Handles optReverse.CheckedChanged
        Try
            cmdWriteOff.Text = "REVERSE"
            LoadData()
        Catch ex As Exception
            MessageBox.Show($"{ex.Message}{vbNewLine}({GetType(frmStock_Write_Off).FullName}.{System.Reflection.MethodBase.GetCurrentMethod.Name})")
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub optWriteOff_CheckedChanged(sender As Object, e As EventArgs) Handles optWriteOff.CheckedChanged
        Try
            cmdWriteOff.Text = "WRITE OFF"
            LoadData()
        Catch ex As Exception
            MessageBox.Show($"{ex.Message}{vbNewLine}({GetType(frmStock_Write_Off).FullName}.{System.Reflection.MethodBase.GetCurrentMethod.Name})")
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' WRITE OFF takes each ticked pallet shown off stock and marks it written off; REVERSE puts
    ''' each ticked written-off pallet back on stock. Each pallet is logged, then the list reloads.
    ''' </summary>
    Private Sub cmdWriteOff_Click(sender As Object, e As EventArgs)
        Try
            Cursor = Cursors.WaitCursor
            ' Also covers the case where the form never finished loading; the Finally block still
            ' restores the cursor.
            If dvStock Is Nothing Then Exit Sub
            ' Commits any pending cell edit so a box just ticked is counted.
            dgStock.EndEdit()
            ' The Select column has no default, so rows never ticked hold DBNull and are skipped
            ' along with unticked ones.
            Dim Ticked As List(Of DataRowView) = dvStock.Cast(Of DataRowView).Where(Function(Row) Row("Select") IsNot DBNull.Value AndAlso CBool(Row("Select"))).ToList()
            If Ticked.Count = 0 Then
                MessageBox.Show("Please tick the pallets to " & cmdWriteOff.Text.ToLower & ".", cmdWriteOff.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            ' One status object serves every pallet: OFFSTOCK for write-off, ONSTOCK for reversal.
            Dim NewStatus As New DalviTra.Status(If(optWriteOff.Checked, "OFFSTOCK", "ONSTOCK"), "Pallet")
            For Each Row As DataRowView In Ticked
                Dim StockPallet As New DalviTra.Pallet(CType(Row("Pallet ID"), Guid))
                StockPallet.WrittenOff = optWriteOff.Checked
                StockPallet.Status = NewStatus.ID
                Dim Result As DalviTra.WELTERA_Functions.Save_Return_Struct = StockPallet.Save(CurrentUser)
                If Result.Status = DalviTra.WELTERA_Functions.Save_Return_Status.Failed Then
                    MessageBox.Show(Result.Message, cmdWriteOff.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    ' Stops at the first failed save; pallets saved before it keep their change,
                    ' and the grid still reloads to show them.
                    Exit For
                End If
                If optWriteOff.Checked Then
                    ' The log entry is written only after the save for that pallet did not fail.
                    StockPallet.Log(CurrentUser, "Written off", "Stock Write Off")
                Else
                    StockPallet.Log(CurrentUser, "Write off reversed", "Stock Write Off Reversal")
                End If
            Next
            ' Reloading clears the ticks and drops processed pallets from the list they were
            ' chosen in.
            LoadData()
        Catch ex As Exception
            MessageBox.Show($"{ex.Message}{vbNewLine}({GetType(frmStock_Write_Off).FullName}.{System.Reflection.MethodBase.GetCurrentMethod.Name})")
            Log.Exception(CurrentUser, ex)
        Finally
            Cursor = Cursors.Arrow
        End Try
    End Sub
End Class
