' Records proof of delivery against despatches: filter controls choose the despatch headers,
' selecting a header loads its lines, and Accept or Edit on a line changes accepted quantity,
' rejection details and price in memory until Save writes them. Every filter change goes through
' LoadData_Control_Trigger, which detaches all handlers, reloads the dependent combos and the
' header grid, then reattaches them, so rebinding controls in code does not start further reloads.
' Unsaved edits live only in the table behind dvDespatch_Lines; its pending changes are what the
' selection handler warns about and what Cancel rejects. Once a line is touched the filters stay
' disabled until Cancel or a complete Save re-enables them.
Imports DalviTra
Imports Interfaces

Public Class frmDespatch_POD

#Region " Eldadex Features Routines For User, ID and Permissions"

    ''' <summary>
    ''' Backing field for CurrentUser, which is passed to every Log.Exception call and whose ID is
    ''' stamped on saved POD and sales lines.
    ''' </summary>
    Private _CurrentUser As DalviTra.User
    Public Property CurrentUser As DalviTra.User
        Get
            Return _CurrentUser
        End Get
        Set(value As DalviTra.User)
            _CurrentUser = value
        End Set
    End Property

    ''' <summary>
    ''' Shadows only hides Form.ShowDialog when called through this type; the user is stored before
    ''' the dialog opens so that Load and any save already have it.
    ''' </summary>
    Public Shadows Function ShowDialog(ByVal User As DalviTra.User) As DialogResult
        CurrentUser = User
        Return MyBase.ShowDialog()
    End Function

    ''' <summary>
    ''' Same as the ShowDialog overload, for a modeless form; CurrentUser must be set this way
    ''' before cmdSave_Click reads CurrentUser.ID.
    ''' </summary>
    Public Shadows Sub Show(ByVal User As DalviTra.User)
        CurrentUser = User
        MyBase.Show()
    End Sub

#End Region

#Region " Additional Class Properties"

    ''' <summary>
    ''' View over the headers for the current filters; replaced by each LoadData call and filtered
    ''' in place by cmdSearch_Click.
    ''' </summary>
    Protected dvDespatch_Header As DataView
    ''' <summary>
    ''' View over the lines of the selected header; its table's change tracking is the record of
    ''' unsaved POD edits, and it is replaced on every header selection.
    ''' </summary>
    Protected dvDespatch_Lines As DataView
    ''' <summary>
    ''' Header row last accepted as the selection, kept so the selection handler can move back to it
    ''' when the user refuses to lose edits.
    ''' </summary>
    Protected CurrentHeaderRow As DataGridViewRow

#End Region

#Region " Form Load Routine"

    ''' <summary>
    ''' Button columns are added before any data is bound; handlers are attached and the first load
    ''' runs with the form as sender, which makes LoadData_Control_Trigger reload both the customer
    ''' and depot combos.
    ''' </summary>
    Private Sub frmDespatch_POD_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Try

            ' Add button columns

            Dim accept As New DataGridViewButtonColumn
            ' The Name matters: dgDespatch_Lines_CellClick matches it uppercased as "ACCEPT".
            ' UseColumnTextForButtonValue makes every row show the Text "Accept" whatever the
            ' bound value.
            accept.Name = "Accept"
            accept.HeaderText = "Accept"
            accept.UseColumnTextForButtonValue = True
            accept.DataPropertyName = "Accept"
            accept.Text = "Accept"
            accept.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            accept.ReadOnly = True
            Me.dgDespatch_Lines.Columns.Add(accept)

            Dim edit As New DataGridViewButtonColumn
            ' Matched as "EDIT" in dgDespatch_Lines_CellClick, so renaming this column disables
            ' the edit action.
            edit.Name = "Edit"
            edit.HeaderText = "Edit"
            edit.UseColumnTextForButtonValue = True
            edit.DataPropertyName = "Edit"
            edit.Text = "Edit"
            edit.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            edit.ReadOnly = True
            Me.dgDespatch_Lines.Columns.Add(edit)

            ' Add Handlers
            AddAllHandlers()

            ' Load the data
            LoadData_Control_Trigger(sender, e)

        Catch ex As Exception
            ErrorMessageBox.Show(ex, "Despatch.frmDespatch_POD.Load", My.Resources.Strings.ErrorTitle)
            Log.Exception(CurrentUser, ex)
        End Try

    End Sub

#End Region

#Region " Handlers and Event Controls"

    ''' <summary>
    ''' Must stay paired with RemoveAllHandlers; AddHandler twice for the same delegate attaches it
    ''' twice, which would run each reload twice. Every caller here removes before it adds.
    ''' </summary>
    Protected Sub AddAllHandlers()

        Try

            AddHandler cboCustomer.SelectedValueChanged, AddressOf LoadData_Control_Trigger
            AddHandler dtpDateFrom.ValueChanged, AddressOf LoadData_Control_Trigger
            AddHandler dtpDateTo.ValueChanged, AddressOf LoadData_Control_Trigger
            AddHandler cboDepot.SelectedIndexChanged, AddressOf LoadData_Control_Trigger
            AddHandler Me.dgDespatch_Headers.SelectionChanged, AddressOf dgDespatch_Headers_SelectionChanged
            AddHandler chkViewPosted.CheckedChanged, AddressOf LoadData_Control_Trigger

        Catch ex As Exception
            ErrorMessageBox.Show(ex, "Despatch.frmDespatch_POD.AddAllHandlers", My.Resources.Strings.ErrorTitle)
            Log.Exception(CurrentUser, ex)
        End Try

    End Sub

    ''' <summary>
    ''' RemoveHandler does nothing for a delegate that is not attached, so this can run before the
    ''' first AddAllHandlers.
    ''' </summary>
    Protected Sub RemoveAllHandlers()

        Try

            RemoveHandler cboCustomer.SelectedValueChanged, AddressOf LoadData_Control_Trigger
            RemoveHandler dtpDateFrom.ValueChanged, AddressOf LoadData_Control_Trigger
            RemoveHandler dtpDateTo.ValueChanged, AddressOf LoadData_Control_Trigger
            RemoveHandler cboDepot.SelectedIndexChanged, AddressOf LoadData_Control_Trigger
            RemoveHandler Me.dgDespatch_Headers.SelectionChanged, AddressOf dgDespatch_Headers_SelectionChanged
            RemoveHandler chkViewPosted.CheckedChanged, AddressOf LoadData_Control_Trigger

        Catch ex As Exception
            ErrorMessageBox.Show(ex, "Despatch.frmDespatch_POD.RemoveAllHandlers", My.Resources.Strings.ErrorTitle)
            Log.Exception(CurrentUser, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Lists customers with despatches in the chosen range and posted state. Errors are rethrown
    ''' with the method name appended so the caller's handler reports them.
    ''' </summary>
    Protected Sub LoadCustomer_Combo(sender As Object, e As EventArgs)

        Try

            ' Load the customers who have been despatched between the dates

            Dim Posted As Boolean = chkViewPosted.Checked
            Dim DateFrom As Date = dtpDateFrom.Value.Date
            ' Widens the end date to the last second of the chosen day: a picker at the 5th 14:30
            ' gives the 5th 00:00, plus one day is the 6th 00:00, minus one second is the 5th
            ' 23:59:59.
            Dim DateTo As Date = dtpDateTo.Value.Date.AddDays(1).AddSeconds(-1)

            Dim dt As DataTable = DalviTra.Despatch_POD.Customer_Despatch_List(Posted, DateFrom, DateTo, True, Nothing)

            ' Set the value member and display members

            Me.cboCustomer.ValueMember = "ID"
            ' Binding fires SelectedValueChanged, which does not reload because
            ' LoadData_Control_Trigger detached its handlers first.
            Me.cboCustomer.DataSource = dt
            Me.cboCustomer.DisplayColumns = "Name"

        Catch ex As Exception
            Throw New Exception(String.Format("{0} | {1}", ex.Message, "LoadCustomer_Combo(sender As Object, e As EventArgs)"), ex)
        End Try

    End Sub

    ''' <summary>
    ''' Cascading reload keyed on sender: a customer change keeps the customer list (reloading would
    ''' reset the choice) but refreshes depots; a depot change refreshes neither; a date, posted or
    ''' load trigger refreshes both. Handlers are off throughout so rebinding and LoadData's grid
    ''' binding do not re-enter here.
    ''' </summary>
    Protected Sub LoadData_Control_Trigger(sender As Object, e As EventArgs)

        Try

            ' Remove The handlers
            RemoveAllHandlers()

            ' Load the customer combo

            If sender IsNot cboCustomer And sender IsNot cboDepot Then

                ' Example: sender is dtpDateTo, so both tests pass and the customer list is
                ' rebuilt for the new range before depots are loaded.
                LoadCustomer_Combo(sender, e)

            End If

            If sender IsNot cboDepot Then

                ' Runs after the customer combo is rebound because the depot list depends on
                ' cboCustomer.SelectedValue.
                FillDepotCombo(sender, e)

            End If

            ' Load the data

            LoadData()

            ' Re add handlers

            AddAllHandlers()

        Catch ex As Exception
            Throw New Exception(String.Format("{0} | {1}", ex.Message, "LoadData(sender As Object, e As EventArgs)"), ex)
        End Try

    End Sub

    ''' <summary>
    ''' Clears the old lines, fetches headers for the current filters, binds them, then calls the
    ''' selection handler directly because its SelectionChanged handler is detached while the
    ''' trigger runs.
    ''' </summary>
    Private Sub LoadData()

        Try

            ' Clear the data grids

            If dvDespatch_Lines IsNot Nothing AndAlso Me.dvDespatch_Lines.Table.Rows.Count > 0 Then

                ' Rows.Clear removes rows outright instead of marking them deleted, so the old
                ' table then has no pending changes and the selection handler below does not
                ' prompt about them.
                Me.dvDespatch_Lines.Table.Rows.Clear()

            End If

            ' Load the data

            dvDespatch_Header = New DataView(DalviTra.Despatch_POD.List_Despatches(dtpDateFrom.Value, _
                                                                                        dtpDateTo.Value, _
                                                                                        cboCustomer.SelectedValue, _
                                                                                        chkViewPosted.Checked, _
                                                                                        cboDepot.SelectedValue))

            ' Add the spacer column
            dvDespatch_Header.Table.Columns.Add("Spacer")

            ' The header query receives the raw picker values, not the day bounds that
            ' LoadCustomer_Combo computes; the untyped Spacer column added to the fetched table
            ' becomes a string column.
            Me.dgDespatch_Headers.DataSource = dvDespatch_Header

            ' Loads the lines for the first or current header of the new list.
            dgDespatch_Headers_SelectionChanged(Me, New EventArgs)

            ' Formatting runs after binding because the grid creates its columns from the view
            ' when DataSource is set.
            AddFormatColumns()

        Catch ex As Exception
            ErrorMessageBox.Show(ex, "Despatch.frmDespatch_POD.LoadData", My.Resources.Strings.ErrorTitle)
            Log.Exception(CurrentUser, ex)
        End Try

    End Sub

    ''' <summary>
    ''' The Spacer column takes the leftover width; every Guid-typed column is hidden from view but
    ''' stays in the data for the "ID" lookups the handlers perform.
    ''' </summary>
    Public Sub AddFormatColumns()

        Try

            ' Make the spacer column size to fill

            If Me.dgDespatch_Headers.Rows.Count > 0 Then

                Me.dgDespatch_Headers.Columns("Spacer").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                Me.dgDespatch_Headers.Columns("Spacer").HeaderText = String.Empty

            End If

            ' Hide GUID columns

            For Each col As DataGridViewColumn In Me.dgDespatch_Headers.Columns

                If col.ValueType Is GetType(Guid) Then

                    col.Visible = False

                End If

            Next

        Catch ex As Exception
            ErrorMessageBox.Show(ex, "Despatch.frmDespatch_POD.AddFormatColumns", My.Resources.Strings.ErrorTitle)
            Log.Exception(CurrentUser, ex)
        End Try

    End Sub

#End Region

#Region " Depot Combo Load"

    ''' <summary>
    ''' Lists depots for the selected customer and inserts an "ALL" row with Guid.Empty at index 0,
    ''' so a freshly bound combo starts on "ALL" and LoadData passes Guid.Empty as the depot.
    ''' </summary>
    Private Sub FillDepotCombo(sender As Object, e As EventArgs)

        Try

            Dim dt As DataTable = Customer_Depot.List(Me.cboCustomer.SelectedValue, True)

            Dim dr As DataRow = dt.NewRow

            ' The returned table needs "ID" and "Name" columns that accept these values, otherwise
            ' the assignment throws into the catch below.
            dr("ID") = Guid.Empty
            dr("Name") = "ALL"

            dt.Rows.InsertAt(dr, 0)

            Me.cboDepot.ValueMember = "ID"
            Me.cboDepot.DataSource = dt
            Me.cboDepot.DisplayMember = "Name"

        Catch ex As Exception
            ErrorMessageBox.Show(ex, "Despatch.frmDespatch_POD.cboCustomer_SelectedIndexChanged", My.Resources.Strings.ErrorTitle)
            Log.Exception(CurrentUser, ex)
        End Try

    End Sub

#End Region

    ''' <summary>
    ''' Filters the bound header view in place through RowFilter; LoadData creates a new view, so
    ''' the filter is lost on the next reload.
    ''' </summary>
    Private Sub cmdSearch_Click(sender As Object, e As EventArgs) Handles cmdSearch.Click

        Try

            Cursor = Cursors.WaitCursor

            ' Check if the datasource has been set
            If Me.dgDespatch_Headers.DataSource IsNot Nothing Then

                ' Create a reference to the dataview of the datagrid's datasource
                Dim dv As DataView = Me.dgDespatch_Headers.DataSource

                ' Set the rowfilter
                dv.RowFilter = WELTERA_Functions.Search(dv, Me.txtSearch.Text)

            End If

            ' Return Focus

            Me.txtSearch.Focus()

        Catch ex As Exception
            Interfaces.ErrorMessageBox.Show(ex, "Despatch.frmDespatch_POD.cmdSearch_Click", My.Resources.Strings.ErrorTitle)
            DalviTra.Log.Exception(CurrentUser, ex)
        Finally
            ' Finally restores the cursor whether or not the search threw.
            Cursor = Cursors.Arrow
        End Try

    End Sub

    ''' <summary>
    ''' Before switching lines, checks the lines table for pending edits; answering No restores the
    ''' previous header row and keeps the edits, answering Yes builds a new lines view so the edits
    ''' are dropped.
    ''' </summary>
    Private Sub dgDespatch_Headers_SelectionChanged(sender As Object, e As EventArgs)

        Try

            ' Check if the dv has been created and if there are changes made to the underlying data
            If dvDespatch_Lines IsNot Nothing AndAlso Me.dvDespatch_Lines.Table.GetChanges IsNot Nothing Then

                ' Double check changes and make them choose whether to cancel those changes

                If MessageBox.Show(My.Resources.Strings.Despatch_POD_Despatch_Lines_Lose_Changes_Body, _
                                   My.Resources.Strings.Despatch_POD_Despatch_Lines_Lose_Changes_Caption, _
                                   MessageBoxButtons.YesNo, _
                                   MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then

                    ' The reselection of cell will call this routine again going under unnecessarily
                    RemoveAllHandlers()

                    ' Change the selected row back to the original
                    Me.dgDespatch_Headers.CurrentRow.Selected = False
                    ' CurrentHeaderRow was stored on the previous pass; handlers are detached so
                    ' these selection changes do not re-enter this method.
                    Me.CurrentHeaderRow.Selected = True
                    ' Assigning CurrentCell moves the grid's current row; the header data must
                    ' contain a "Customer" column.
                    Me.dgDespatch_Headers.CurrentCell = Me.CurrentHeaderRow.Cells("Customer")

                    ' Readd handlers
                    AddAllHandlers()

                    ' Exit routine
                    Exit Sub

                End If

            End If

            ' Not leaving the row so set the CurrentHeaderRow to that one

            CurrentHeaderRow = Me.dgDespatch_Headers.CurrentRow

            ' Empty Despatch Lines

            Me.dgDespatch_Lines.DataSource = Nothing

            If Me.dgDespatch_Headers.Rows.Count = 0 Then

                ' With no headers the lines grid stays empty and no lines query runs.
                Exit Sub

            End If

            Dim HeaderID As Guid

            ' CurrentRow can be Nothing right after binding, so the first row's ID is used
            ' instead; the ID is parsed back to a Guid from its string form.
            If Me.dgDespatch_Headers.CurrentRow Is Nothing Then

                HeaderID = New Guid(Me.dgDespatch_Headers.Rows(0).Cells("ID").Value.ToString)

            Else

                HeaderID = New Guid(Me.dgDespatch_Headers.CurrentRow.Cells.Item("ID").Value.ToString)

            End If

            ' Add the lines to the datagrid lines

            If Not chkViewPosted.Checked Then

                ' Unposted

                Me.dvDespatch_Lines = New DataView(DalviTra.Despatch_POD.List_Despatch_Lines(HeaderID))

                ' Add a DESPATCH POD Rejection column

                Me.dvDespatch_Lines.Table.Columns.Add("Customer_Rejection_Ref", GetType(String))
                ' Unposted lines get empty text columns for the values the Edit dialog returns.
                ' Posted lines use the table as returned, and the Edit path and cmdSave_Click read
                ' both columns, so that query's table must already have them.
                Me.dvDespatch_Lines.Table.Columns.Add("Comments", GetType(String))

            Else

                ' Posted

                Me.dvDespatch_Lines = New DataView(DalviTra.Despatch_POD.List_Despatch_Lines_Posted_POD(HeaderID))

            End If

            ' Add spacer column

            Me.dvDespatch_Lines.Table.Columns.Add("Spacer")

            ' Set the Datagrid's datasource
            Me.dgDespatch_Lines.DataSource = dvDespatch_Lines
            ' After formatting, AcceptChanges marks the freshly loaded rows unchanged, so
            ' GetChanges later reports only the user's edits.
            AddFormatColumnsDespatchLines()

            ' Accept changes (if any) as user has either lost the changes or none to start with

            Me.dvDespatch_Lines.Table.AcceptChanges()

        Catch ex As Exception
            ErrorMessageBox.Show(ex, "Despatch.frmDespatch_POD.dgDespatch_Headers_SelectionChanged", My.Resources.Strings.ErrorTitle)
            Log.Exception(CurrentUser, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Attached with Handles, so RemoveAllHandlers does not detach it; it also runs during
    ''' LoadData's binding and empties the lines when the new header list has no rows.
    ''' </summary>
    Private Sub dgDespatch_Headers_DataSourceChanged(sender As Object, e As EventArgs) Handles dgDespatch_Headers.DataSourceChanged

        Try

            ' Clear the dgDespatch_Lines if everything is cleared from the Headers
            If Me.dgDespatch_Headers.Rows.Count = 0 Then

                Me.dgDespatch_Lines.DataSource = Nothing

            End If

        Catch ex As Exception
            ErrorMessageBox.Show(ex, "Despatch.frmDespatch_POD.dgDespatch_Headers_DataSourceChanged", My.Resources.Strings.ErrorTitle)
            Log.Exception(CurrentUser, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Acts on CurrentRow, which a cell click has made the clicked row; every value written goes
    ''' through binding into the lines table and counts as a pending change.
    ''' </summary>
    Private Sub dgDespatch_Lines_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgDespatch_Lines.CellClick

        Try

            If Me.dgDespatch_Lines.RowCount > 0 Then

                ' Accept

                If Me.dgDespatch_Lines.Columns(e.ColumnIndex).Name.ToUpper = "ACCEPT" Then

                    ' Check if we are viewing posted records

                    If Me.chkViewPosted.Checked Then

                        ' Posted lines are view-only here, so both buttons stop with this message.
                        MessageBox.Show(My.Resources.Strings.Despatch_POD_Posted_Body, _
                                        My.Resources.Strings.Despatch_POD_Posted_Caption, _
                                        MessageBoxButtons.OK, _
                                        MessageBoxIcon.Error)

                        ' Do Nothing
                        Exit Sub

                    End If

                    ' Warn if price is zero

                    If CDec(Me.dgDespatch_Lines.CurrentRow.Cells("Price_Ex_Vat").Value) = 0 Then

                        ' A zero price needs confirmation before the line is accepted; No leaves
                        ' the row unchanged.
                        If MessageBox.Show(My.Resources.Strings.Despatch_POD_Zero_Price_Body, _
                                           My.Resources.Strings.Despatch_POD_Zero_Price_Caption, _
                                           MessageBoxButtons.YesNo, _
                                           MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then

                            Exit Sub

                        End If

                    End If

                    ' Set the accepted quantity to the despatched quantity

                    Me.dgDespatch_Lines.CurrentRow.Cells("Accepted Quantity").Value = Me.dgDespatch_Lines.CurrentRow.Cells("Despatched Quantity").Value

                    ' Disable the customer combo
                    DisableAllCombosandDates()

                End If

                ' Edit 

                If Me.dgDespatch_Lines.Columns(e.ColumnIndex).Name.ToUpper = "EDIT" Then

                    ' Check if we are viewing posted records

                    If Me.chkViewPosted.Checked Then

                        MessageBox.Show(My.Resources.Strings.Despatch_POD_Posted_Body, _
                                        My.Resources.Strings.Despatch_POD_Posted_Caption, _
                                        MessageBoxButtons.OK, _
                                        MessageBoxIcon.Error)

                        ' Do Nothing
                        Exit Sub

                    End If

                    ' Disable the customer combo
                    DisableAllCombosandDates()

                    ' Create the despatch line object

                    Dim Line As Despatch_Detail

                    ' Loads the despatch line by its ID, falling back to the first row when no row
                    ' is current.
                    If Not IsNothing(Me.dgDespatch_Lines.CurrentRow) Then

                        Line = New Despatch_Detail(New Guid(Me.dgDespatch_Lines.CurrentRow.Cells("ID").Value.ToString))

                    Else

                        Line = New Despatch_Detail(New Guid(Me.dgDespatch_Lines.Rows(0).Cells("ID").Value.ToString))

                    End If

                    ' Show the modal edit line

                    Dim POD_Record As Despatch_POD

                    ' The dialog returns a POD record, or Nothing when nothing was updated; Using
                    ' disposes the form once it returns.
                    Using frmDetails As New frmDespatch_POD_Details

                        POD_Record = frmDetails.ShowDialog(Me.CurrentUser, Line)

                    End Using

                    ' Check if the record has been updated

                    If POD_Record IsNot Nothing Then

                        ' Copies the dialog's results into the row; a non-null rejection reason
                        ' lets cmdSave_Click save the line even when its accepted quantity is
                        ' zero.
                        Me.dgDespatch_Lines.CurrentRow.Cells("Accepted Quantity").Value = POD_Record.AcceptedQuantity
                        Me.dgDespatch_Lines.CurrentRow.Cells("POD_Rejection_Reason").Value = POD_Record.Rejection_Code
                        Me.dgDespatch_Lines.CurrentRow.Cells("Customer_Rejection_Ref").Value = POD_Record.Customer_Rejection_Ref
                        Me.dgDespatch_Lines.CurrentRow.Cells("Comments").Value = POD_Record.Comments
                        Me.dgDespatch_Lines.CurrentRow.Cells("Price_Ex_Vat").Value = POD_Record.UnitPrice

                    End If

                End If

            End If

        Catch ex As Exception
            ErrorMessageBox.Show(ex, "Despatch.frmDespatch_POD.dgDespatch_Lines_CellClick", My.Resources.Strings.ErrorTitle)
            Log.Exception(CurrentUser, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Freezes the filters once a line is edited, because any filter change reloads and LoadData
    ''' clears the lines table, silently dropping the edits.
    ''' </summary>
    Private Sub DisableAllCombosandDates()

        Try

            ' Disable the combos, dates and posted filter
            Me.cboCustomer.Enabled = False
            Me.cboDepot.Enabled = False
            Me.dtpDateFrom.Enabled = False
            Me.dtpDateTo.Enabled = False
            Me.chkViewPosted.Enabled = False

        Catch ex As Exception
            ErrorMessageBox.Show(ex, "Despatch.frmDespatch_POD.DisableAllCombosandDates", My.Resources.Strings.ErrorTitle)
            Log.Exception(CurrentUser, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Called only after edits are rejected by Cancel or fully saved.
    ''' </summary>
    Private Sub EnableAllCombosandDates()

        Try

            ' Enable the combos, dates and posted filter
            Me.cboCustomer.Enabled = True
            Me.cboDepot.Enabled = True
            Me.dtpDateFrom.Enabled = True
            Me.dtpDateTo.Enabled = True
            Me.chkViewPosted.Enabled = True

        Catch ex As Exception
            ErrorMessageBox.Show(ex, "Despatch.frmDespatch_POD.EnableAllCombosandDates", My.Resources.Strings.ErrorTitle)
            Log.Exception(CurrentUser, ex)
        End Try

    End Sub

    ''' <summary>
    ''' RejectChanges returns every line to its loaded values; the filters are re-enabled only when
    ''' a lines table with rows exists.
    ''' </summary>
    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click

        Try

            ' Undo all the changes

            If dvDespatch_Lines IsNot Nothing AndAlso Me.dvDespatch_Lines.Table.Rows.Count > 0 Then

                EnableAllCombosandDates()

                Me.dvDespatch_Lines.Table.RejectChanges()

            End If

        Catch ex As Exception
            ErrorMessageBox.Show(ex, "Despatch.frmDespatch_POD.cmdCancel_Click", My.Resources.Strings.ErrorTitle)
            Log.Exception(CurrentUser, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Saves every line that is accepted (quantity above zero) or rejected (reason present); a line
    ''' with quantity 0 and no reason is skipped. All lines saved in one click share one POD number,
    ''' and each saved line's price is also pushed to its sales order line.
    ''' </summary>
    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click

        Dim POD As New Despatch_POD

        Try

            ' Get a new POD_Number
            Dim POD_Number As Integer = DalviTra.Despatch_POD.Load_Last_POD_Number + 1

            For Each dr As DataRow In Me.dvDespatch_Lines.Table.Rows

                ' Only POD those lines which are either accepted or rejected
                If (CDec(dr("Accepted Quantity")) > 0) OrElse (Not IsDBNull(dr("POD_Rejection_Reason"))) Then

                    ' The same Despatch_POD object is reused, so each field is reassigned for
                    ' every qualifying row before it is saved.
                    POD.Despatch_Header = dr("HeaderID")
                    POD.Despatch_Line = dr("ID")
                    POD.AcceptedQuantity = CDec(dr("Accepted Quantity"))
                    POD.LastModifiedBy = CurrentUser.ID
                    POD.UnitPrice = CDec(dr("Price_Ex_Vat"))
                    POD.PODNumber = POD_Number

                    ' Comment

                    If Not IsDBNull(dr("Comments")) Then

                        POD.Comments = CStr(dr("Comments"))

                    Else

                        POD.Comments = String.Empty

                    End If

                    ' Customer Rejection Ref

                    If Not IsDBNull(dr("Customer_Rejection_Ref")) Then

                        POD.Customer_Rejection_Ref = CStr(dr("Customer_Rejection_Ref"))

                    Else

                        POD.Customer_Rejection_Ref = String.Empty

                    End If

                    ' Rejection Code 

                    If Not IsDBNull(dr("POD_Rejection_Reason")) Then

                        POD.Rejection_Code = dr("POD_Rejection_Reason")

                    Else

                        POD.Rejection_Code = Nothing

                    End If

                    ' Posted lines carry their existing POD_ID so the save targets that record;
                    ' unposted lines use Guid.Empty for a new one.
                    If Me.chkViewPosted.Checked Then

                        If Not IsDBNull(dr("POD_ID")) Then

                            POD.ID = dr("POD_ID")

                        End If

                    Else

                        POD.ID = Guid.Empty

                    End If

                    ' Save
                    POD.Save()

                    ' Update price

                    ' Get the parent despatch line
                    Dim DespatchLine As New Despatch_Detail(POD.Despatch_Line)

                    ' Get the sales line
                    Dim SalesLine As New DalviTra.Sales_Order_Detail(DespatchLine.SalesLine)

                    ' Update the Sales Price and EnterBy
                    SalesLine.PriceExVAT = POD.UnitPrice
                    ' Despatch_Detail supplies the sales line ID, and the sales line takes the POD
                    ' unit price and the current user.
                    SalesLine.EnteredBy = CurrentUser.ID

                    ' Save line
                    SalesLine.Save()

                End If

            Next

            ' Clearing the pending changes lets the refresh below rebuild the lines without the
            ' lose-changes prompt.
            Me.dvDespatch_Lines.Table.AcceptChanges()

            ' Refresh the lines
            dgDespatch_Headers_SelectionChanged(Me, e)

            ' Check if all lines have been posted
            For Each dr As DataRow In Me.dvDespatch_Lines.Table.Rows

                ' Check if there are records which have no accepted quantity and no rejection code against it
                If CDec(dr("Accepted Quantity")) = 0 AndAlso IsDBNull(dr("POD_Rejection_Reason")) Then

                    ' If any refreshed line is neither accepted nor rejected, the header update
                    ' and reload are skipped and the filters remain disabled.
                    MessageBox.Show(My.Resources.Strings.Despatch_POD_Zero_Quantity_Body, _
                                    My.Resources.Strings.Despatch_POD_Zero_Quantity_Caption, _
                                    MessageBoxButtons.OK, _
                                    MessageBoxIcon.Asterisk)

                    Exit Sub

                End If

            Next

            ' Update Despatch Header
            POD.DespatchHeader_Update()

            ' Reload the data and fill the grid
            LoadData()

            ' Reached only after the header update and reload, so the filters unlock only after a
            ' complete save.
            EnableAllCombosandDates()

        Catch ex As Exception
            ErrorMessageBox.Show(ex, "Despatch.frmDespatch_POD.cmdSave_Click", My.Resources.Strings.ErrorTitle)
            Log.Exception(CurrentUser, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Same layout as AddFormatColumns for the lines grid; the Accept and Edit button columns are
    ''' not Guid-typed and stay visible.
    ''' </summary>
    Public Sub AddFormatColumnsDespatchLines()

        Try

            ' Make the spacer column size to fill

            If Me.dgDespatch_Lines.Rows.Count > 0 Then

                Me.dgDespatch_Lines.Columns("Spacer").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                Me.dgDespatch_Lines.Columns("Spacer").HeaderText = String.Empty

            End If

            ' Hide GUID columns

            For Each col As DataGridViewColumn In Me.dgDespatch_Lines.Columns

                If col.ValueType Is GetType(Guid) Then

                    col.Visible = False

                End If

            Next

        Catch ex As Exception
            ErrorMessageBox.Show(ex, "Despatch.frmDespatch_POD.AddFormatColumnsDespatchLines", My.Resources.Strings.ErrorTitle)
            Log.Exception(CurrentUser, ex)
        End Try

    End Sub

End Class
