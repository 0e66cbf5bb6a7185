' Lists consignment headers in an upper grid, filtered by the checked statuses and a date range,
' and shows the lines of the selected header in a lower grid. The caller must pass a user through
' Show or ShowDialog: Load checks that user's roles, adds the button columns, fills the status
' checklist, and only then sets booFormLoaded so that reloads can begin. LoadData rebinds the
' header grid, and each selection change rebuilds the lines grid through
' dgConsignmentsHeader_SelectionChanged. That handler is also called directly after a line is
' deleted. Buttons and button columns open other forms or delete or complete records, and most of
' them call LoadData afterwards. Handlers catch exceptions, show the message with a source name,
' and log it against CurrentUser.
Option Explicit On
Option Strict On
Imports System.Text
Imports System.Data.DataView
Imports Common_Tasks.DataGridView
Imports PritaRia
Public Class frmConsignments

    ''' <summary>
    ''' Stays False while Load builds the checklist, so the ItemCheck events raised by
    ''' SetItemCheckState post no reloads and LoadData skips the query. Once it is True, every date
    ''' or status change reloads the header grid.
    ''' </summary>
    Protected booFormLoaded As Boolean = False

#Region " Consus Properties "

    ''' <summary>
    ''' Backing field for CurrentUser, filled by the Show and ShowDialog overloads before the form
    ''' loads. Every handler reads it for role checks, for ModifiedBy stamps, for child dialogs and
    ''' for exception logging.
    ''' </summary>
    Private _CurrentUser As DalviTra.User
    Protected Property CurrentUser() As DalviTra.User
        Get
            Return _CurrentUser
        End Get
        Set(ByVal value As DalviTra.User)
            _CurrentUser = value
        End Set
    End Property

    ''' <summary>
    ''' Holds the view bound to the lines grid. It is replaced with a fresh view over a newly
    ''' fetched table on each header selection change.
    ''' </summary>
    Dim dvConsignmentLines As Data.DataView

#End Region

#Region " Consus Overides "

    ''' <summary>
    ''' CurrentUser must be set before the base call because Load reads it. Showing the form without
    ''' a user leads to the invalid start-up message.
    ''' </summary>
    Public Shadows Function ShowDialog(ByVal User As DalviTra.User) As DialogResult
        CurrentUser = User
        ' Assigning to the function name returns the base dialog result, so callers can test it
        ' for OK.
        ShowDialog = MyBase.ShowDialog()
    End Function

    ''' <summary>
    ''' Non-modal counterpart of ShowDialog. It sets the user in the same order, before MyBase.Show
    ''' raises Load.
    ''' </summary>
    Public Overloads Sub Show(ByVal User As DalviTra.User)
        CurrentUser = User
        MyBase.Show()
    End Sub

#End Region

    Private Sub frmConsignments_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' The form disposes itself on close, so a closed instance cannot be shown again and a new
        ' one must be created.
        Dispose()
    End Sub

    Private Sub frmConsignments_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The Finally block restores the arrow cursor on every path, including the early Exit
            ' Sub branches below.
            Cursor = Cursors.WaitCursor

            If Diagnostics.Debugger.IsAttached Then
                Dim oEncryption As New DalviTra.Encryption(New Guid("00000000-0000-0000-0000-000000000000"))
            End If

            ' Without a user the form closes at once, and Exit Sub skips all grid and checklist
            ' setup. Users who hold neither the Admin nor the Purchase role are turned away the
            ' same way.
            If CurrentUser Is Nothing Then
                MessageBox.Show(DalviTra.Template.TemplateValue("Application_Invalid_StartUp"), "Invalid start up", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Me.Close()
                Exit Sub
            ElseIf Not (CurrentUser.IsInRole("Admin") Or CurrentUser.IsInRole("Purchase")) Then
                MessageBox.Show(DalviTra.Template.TemplateValue("Application_Access_Denied"), "Access Denied", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Me.Close()
                Exit Sub
            End If

            ' A failed licence check shows the missing-licence message and closes the form.
            If Not PritaRia.Licensed_Modules.Core Then
                MessageBox.Show(PritaRia.Licensed_Modules.Missing_Licensed_Message, "Licence Invalid", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.Close()
            End If

            'Add in buttons for deleting lines
            Dim oDeleteColumn As New DataGridViewButtonColumn
            ' Matched by name, upper-cased to DELETE, in dgConsignmentLines_CellClick.
            ' UseColumnTextForButtonValue makes every row show the X text regardless of the bound
            ' data. The column is added once here and survives later rebinding of the lines grid.
            oDeleteColumn.Name = "Delete"
            oDeleteColumn.HeaderText = "Delete"
            oDeleteColumn.UseColumnTextForButtonValue = True
            oDeleteColumn.DataPropertyName = "Delete"
            oDeleteColumn.Text = "X"
            oDeleteColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            oDeleteColumn.ReadOnly = True
            dgConsignmentLines.Columns.Add(oDeleteColumn)

            'Add in buttons for editing the header status
            Dim oEditStatusColumn As New DataGridViewButtonColumn
            ' This name is matched in dgConsignmentsHeader_CellClick to complete a consignment.
            ' LoadData moves the column so it displays just after the Status column.
            oEditStatusColumn.Name = "Edit Status"
            oEditStatusColumn.HeaderText = "Edit Status"
            oEditStatusColumn.UseColumnTextForButtonValue = True
            oEditStatusColumn.DataPropertyName = "Edit Status"
            oEditStatusColumn.Text = "Edit Status"
            oEditStatusColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            oEditStatusColumn.ReadOnly = True
            dgConsignmentsHeader.Columns.Add(oEditStatusColumn)

            'Add in buttons for editing the header gang
            Dim oEditGangColumn As New DataGridViewButtonColumn
            ' This name is matched in dgConsignmentsHeader_CellClick to open the gang form.
            ' LoadData moves the column so it displays just after the Gang column.
            oEditGangColumn.Name = "Edit Gang"
            oEditGangColumn.HeaderText = "Edit Gang"
            oEditGangColumn.UseColumnTextForButtonValue = True
            oEditGangColumn.DataPropertyName = "Edit Gang"
            oEditGangColumn.Text = "Edit Gang"
            oEditGangColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            oEditGangColumn.ReadOnly = True
            dgConsignmentsHeader.Columns.Add(oEditGangColumn)

            'Load the status checklist
            Dim dtStatus As DataTable = DalviTra.Status.List("Consignment")
            ' Display is the text shown in the checklist and ID is the value. LoadData reads the
            ' ID field of each checked DataRowView to build its status filter.
            chkStatus.DataSource = dtStatus
            chkStatus.DisplayMember = "Display"
            chkStatus.ValueMember = "ID"

            'Index of the current status row
            Dim intIndex As Integer = 0

            'Default check new, hold and progress
            For Each oRow As DataRow In dtStatus.Rows
                ' intIndex assumes the checklist items are in the same order as the table rows.
                ' For example, with rows NEW, COMPLETE and HOLD, indexes 0 and 2 are checked.
                ' Codes are compared upper-cased, so "Hold" also matches.
                If oRow("Code").ToString.ToUpper = "NEW" Then chkStatus.SetItemCheckState(intIndex, CheckState.Checked)
                If oRow("Code").ToString.ToUpper = "HOLD" Then chkStatus.SetItemCheckState(intIndex, CheckState.Checked)
                If oRow("Code").ToString.ToUpper = "PROGRESS" Then chkStatus.SetItemCheckState(intIndex, CheckState.Checked)
                intIndex += 1
            Next

            'Set a default form loaded parameter
            booFormLoaded = True

            'Get the last 1 months worth of consignments by default
            dtpDateFrom.Value = Now.AddMonths(-1)
            ' The start is one month before now and the end is the last day of the current month.
            ' For example, on 15 March the end is 1 March plus one month, which is 1 April, minus
            ' one day, which is 31 March. booFormLoaded is already True here, so each date change
            ' raises ValueChanged and runs LoadDataControls, which performs the first load of the
            ' header grid.
            dtpDateTo.Value = New Date(Now.Year, Now.Month, 1).AddMonths(1).AddDays(-1)

            Dim strWoodStarConnection As String = DalviTra.Settings.Setting("WoodStarConnection", False).Trim
            ' The tray-scan button appears only when the setting is non-empty and differs,
            ' ignoring case, from the setting's own name. A value of "WoodStarConnection"
            ' therefore counts as not configured.
            If strWoodStarConnection.Length > 0 And strWoodStarConnection.ToUpper <> "WOODSTARCONNECTION" Then
                btnCreatePalletsFrom3rdPartyScan.Visible = True
            End If

            ' Both grids share one KeyUp handler. It is attached here rather than in the designer.
            AddHandler dgConsignmentsHeader.KeyUp, New KeyEventHandler(AddressOf DataGrid_KeyUp)
            AddHandler dgConsignmentLines.KeyUp, New KeyEventHandler(AddressOf DataGrid_KeyUp)

        Catch ex As Exception
            ' The caption names the method that failed. The exception is also logged with the
            ' user, which may still be Nothing if the failure happened before the user check.
            MessageBox.Show(ex.Message, "Consignments.frmConsignments.frmConsignments_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        Finally
            Cursor = Cursors.Arrow
        End Try

    End Sub

#Region " Load "

    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        Try
            Cursor = Cursors.WaitCursor
            ' frmConsignment_Entry is used through its type name. The header grid reloads only
            ' when the entry dialog returns OK.
            If frmConsignment_Entry.ShowDialog(CurrentUser) = DialogResult.OK Then LoadData()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Consignments.frmConsignments.cmdNew_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        Finally
            Cursor = Cursors.Arrow
        End Try

    End Sub

    ''' <summary>
    ''' The posted call passes the original sender and event args to LoadDataControls. Checks made
    ''' before booFormLoaded is set are ignored.
    ''' </summary>
    Private Sub chkStatus_ItemCheck(sender As Object, e As ItemCheckEventArgs) Handles chkStatus.ItemCheck
        ' ItemCheck is raised before the check state changes, so the reload is posted to run after it.
        If booFormLoaded Then BeginInvoke(New EventHandler(AddressOf LoadDataControls), sender, e)
    End Sub

    ''' <summary>
    ''' Shared entry point for both date pickers and the posted checklist change. LoadData rethrows
    ''' its errors, so they are shown and logged here instead.
    ''' </summary>
    Protected Sub LoadDataControls(sender As Object, e As EventArgs) Handles dtpDateFrom.ValueChanged, dtpDateTo.ValueChanged
        Try
            LoadData()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Consignments.frmConsignments.LoadData", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

#End Region

#Region " Searching "

    ''' <summary>
    ''' Rebuilds the header grid from the checked status IDs and the date range, then reapplies
    ''' column layout and row colours. Before booFormLoaded is set it skips the query but still
    ''' formats whatever columns exist. Exceptions propagate to the caller.
    ''' </summary>
    Protected Sub LoadData()


        Dim oStatusDescription As New StringBuilder

        Try
            ' Layout is suspended while columns change and resumed in Finally, even when an
            ' exception is rethrown.
            Me.SuspendLayout()

            If booFormLoaded Then
                ' The filter is a comma-joined list of status IDs with a trailing comma, for
                ' example "A,B,". With nothing checked, an empty string is passed.
                For Each oChecked As DataRowView In chkStatus.CheckedItems
                    oStatusDescription.Append(oChecked("ID"))
                    oStatusDescription.Append(",")
                Next

                'Load the data
                Dim dvLoadConsignmentsHeaders As New DataView(DalviTra.Consignment.List(oStatusDescription.ToString, dtpDateFrom.Value, dtpDateTo.Value, Nothing, Nothing))
                ' The table is freshly fetched on every load, so adding Spacer never collides with
                ' an existing column. Spacer is set to Fill below so it absorbs the spare grid
                ' width.
                dvLoadConsignmentsHeaders.Table.Columns.Add("Spacer")
                ' Rebinding raises DataSourceChanged, which clears the lines grid when the result
                ' has no rows. It can also raise SelectionChanged, which reloads the lines for the
                ' new current row.
                dgConsignmentsHeader.DataSource = dvLoadConsignmentsHeaders
            End If

            'Align columns
            For Each COLUM_NAME As DataGridViewColumn In dgConsignmentsHeader.Columns
                ' Decimal, Int32 and Date cells are right-aligned. Other types keep the grid
                ' default.
                If COLUM_NAME.ValueType Is GetType(Decimal) Or COLUM_NAME.ValueType Is GetType(Int32) Or COLUM_NAME.ValueType Is GetType(Date) Then COLUM_NAME.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Next COLUM_NAME

            ' The two button columns added in Load are always present. A count above two therefore
            ' means data columns are bound and the named columns below can be addressed.
            If dgConsignmentsHeader.ColumnCount > 2 Then
                dgConsignmentsHeader.Columns("Order Date").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                dgConsignmentsHeader.Columns("Receipt Date").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                dgConsignmentsHeader.Columns("Expected Date").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                dgConsignmentsHeader.Columns("Cons No").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                ' These hidden columns are still read by name elsewhere. ID is used to load
                ' consignments, Supplier is compared with OwnSupplier, and Status Code drives the
                ' row colours.
                dgConsignmentsHeader.Columns("ID").Visible = False
                dgConsignmentsHeader.Columns("Status Code").Visible = False
                dgConsignmentsHeader.Columns("StatusID").Visible = False
                dgConsignmentsHeader.Columns("Supplier").Visible = False

                'Add a space column
                dgConsignmentsHeader.Columns("Spacer").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                dgConsignmentsHeader.Columns("Spacer").HeaderText = String.Empty

                'Reposition columns
                dgConsignmentsHeader.Columns("Edit Status").DisplayIndex = dgConsignmentsHeader.Columns("Status").DisplayIndex + 1
                ' Each edit button is placed in the display slot after the column it edits. The
                ' move is repeated on every load because rebinding re-creates the data columns.
                dgConsignmentsHeader.Columns("Edit Gang").DisplayIndex = dgConsignmentsHeader.Columns("Gang").DisplayIndex + 1

            End If

            'Highlight orders by status
            For Each oRow As DataGridViewRow In dgConsignmentsHeader.Rows
                ' Status codes are compared upper-cased, so "Hold" gives MistyRose, and any
                ' unlisted code gives White. The cell must hold a value, because ToString is
                ' called on it.
                Select Case oRow.Cells("Status Code").Value.ToString.ToUpper
                    Case "NEW"
                        oRow.DefaultCellStyle.BackColor = Color.PaleGreen
                    Case "PROGRESS"
                        oRow.DefaultCellStyle.BackColor = Color.PaleTurquoise
                    Case "COMPLETE"
                        oRow.DefaultCellStyle.BackColor = Color.GreenYellow
                    Case "CANCELLED"
                        oRow.DefaultCellStyle.BackColor = Color.LightGray
                    Case "HOLD"
                        oRow.DefaultCellStyle.BackColor = Color.MistyRose
                    Case Else
                        oRow.DefaultCellStyle.BackColor = Color.White
                End Select
            Next

            'Consignments
            If Not dgConsignmentLines.DataSource Is Nothing AndAlso dgConsignmentLines.ColumnCount > 0 Then
                ' Columns(name) returns Nothing for an absent column, so the header is renamed
                ' only when the bound lines include RecRecieve.
                If Not dgConsignmentLines.Columns("RecRecieve") Is Nothing Then dgConsignmentLines.Columns("RecRecieve").HeaderText = "Recieved"
            End If

        Catch ex As Exception
            Throw ex
        Finally
            ' Pairs with the SuspendLayout above and runs whether or not an exception was thrown.
            Me.ResumeLayout()
        End Try

    End Sub

    Private Sub cmdSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearch.Click
        Dim oSearchCommand As New StringBuilder
        Try
            Cursor = Cursors.WaitCursor

            'Filter the list
            If Not dgConsignmentsHeader.DataSource Is Nothing Then
                ' The filter applies only to the view LoadData last bound, without querying again.
                ' The next LoadData binds a new view, so the search text must be applied again
                ' afterwards.
                Dim dvSearch As DataView = CType(dgConsignmentsHeader.DataSource, DataView)
                dvSearch.RowFilter = DalviTra.WELTERA_Functions.Search(dvSearch, txtSearch.Text)
            End If

            'Return focus for re-searching
            txtSearch.Focus()

        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbNewLine, "Consignments.frmConsignments.cmdSearch_Click"))
            DalviTra.Log.Exception(CurrentUser, ex)
        Finally
            Cursor = Cursors.Arrow

        End Try
    End Sub

    Private Sub dgConsignmentsHeader_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgConsignmentsHeader.CellDoubleClick
        Try
            ' A double-click takes the same path as the Edit button, on the current header row.
            cmdEdit_Click(Me, e)
        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbNewLine, "Consignments.frmConsignments.dgConsignmentsHeader_CellContentDoubleClick"))
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

#End Region

#Region " Headers "

    ''' <summary>
    ''' When the newly bound headers are empty, the lines grid is cleared here, so no stale lines
    ''' stay on screen for a header that is no longer listed.
    ''' </summary>
    Private Sub dgConsignmentsHeader_DataSourceChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgConsignmentsHeader.DataSourceChanged
        Try
            'If no rows in headers then empty lines
            If dgConsignmentsHeader.Rows.Count = 0 Then dgConsignmentLines.DataSource = Nothing
        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbNewLine, "Consignments.frmConsignments.dgConsignmentsHeader_DataSourceChanged"))
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the lines grid for the current header, or for row 0 if there is no current row. It
    ''' then hides key columns, switches the value columns by supplier, and calls Allignments.
    ''' Besides the grid event, it is called directly after a line is deleted to refresh the lines.
    ''' </summary>
    Private Sub dgConsignmentsHeader_SelectionChanged(sender As Object, e As EventArgs) Handles dgConsignmentsHeader.SelectionChanged
        Try

            Cursor = Cursors.WaitCursor

            'If no rows in headers then empty lines
            dgConsignmentLines.DataSource = Nothing

            ' Exiting inside the Try still runs Finally, so the cursor is restored.
            If dgConsignmentsHeader.Rows.Count = 0 Then Exit Sub

            'Get the header guid
            Dim gidConsignmentID As Guid
            Dim gidSupplier As Guid
            If dgConsignmentsHeader.CurrentRow Is Nothing Then
                ' The ID and Supplier cells must hold GUID text, because New Guid throws on
                ' anything else and the catch reports it.
                gidConsignmentID = New Guid(dgConsignmentsHeader.Rows(0).Cells("ID").Value.ToString)
                gidSupplier = New Guid(dgConsignmentsHeader.Rows(0).Cells("Supplier").Value.ToString)
            Else
                gidConsignmentID = New Guid(dgConsignmentsHeader.CurrentRow.Cells("ID").Value.ToString)
                gidSupplier = New Guid(dgConsignmentsHeader.CurrentRow.Cells("Supplier").Value.ToString)
            End If

            'Get the list of consignment lines
            dvConsignmentLines = New DataView(DalviTra.Consignment_Detail.List(gidConsignmentID))
            ' Spacer is added to the freshly fetched table before binding, so the grid creates a
            ' column for it.
            dvConsignmentLines.Table.Columns.Add("Spacer")

            dgConsignmentLines.DataSource = dvConsignmentLines

            ' Column settings are applied only when lines exist. With zero rows, the named columns
            ' are left at their defaults.
            If dgConsignmentLines.Rows.Count > 0 Then
                dgConsignmentLines.Columns("ID").Visible = False
                dgConsignmentLines.Columns("ProductID").Visible = False
                dgConsignmentLines.Columns("FieldID").Visible = False
                dgConsignmentLines.Columns("PlotID").Visible = False
                dgConsignmentLines.Columns("StatusID").Visible = False
                dgConsignmentLines.Columns("HeaderID").Visible = False
                dgConsignmentLines.Columns("StatusID").Visible = False
                dgConsignmentLines.Columns("ProductGroupID").Visible = False
                dgConsignmentLines.Columns("CustomerID").Visible = False
                dgConsignmentLines.Columns("PlotRefID").Visible = False
                dgConsignmentLines.Columns("Country").Visible = False
                dgConsignmentLines.Columns("Region").Visible = False
                dgConsignmentLines.Columns("Customer").Visible = False
                dgConsignmentLines.Columns("PreferredCustomer").Visible = False
                dgConsignmentLines.Columns("Variety").Visible = False

                ' The value columns are hidden for the company's own supplier, given by the
                ' OwnSupplier setting, and shown for any other supplier. A setting that is not
                ' GUID text makes New Guid throw, and the catch below reports it.
                If gidSupplier = New Guid(DalviTra.Settings.Setting("OwnSupplier", False)) Then
                    dgConsignmentLines.Columns("Order Line Value").Visible = False
                    dgConsignmentLines.Columns("Vat").Visible = False
                    dgConsignmentLines.Columns("Total Value").Visible = False
                Else
                    dgConsignmentLines.Columns("Order Line Value").Visible = True
                    dgConsignmentLines.Columns("Vat").Visible = True
                    dgConsignmentLines.Columns("Total Value").Visible = True
                End If

            End If

            If dgConsignmentLines.Rows.Count > 0 Then
                'Add a space column
                dgConsignmentLines.Columns("Spacer").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                dgConsignmentLines.Columns("Spacer").HeaderText = String.Empty
            End If

            ' Allignments runs after the visibility switch and hides Vat and Total Value again
            ' whenever there are rows. Of the three value columns, only Order Line Value therefore
            ' ends up following the supplier check.
            Allignments()

        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbNewLine, "Consignments.frmConsignments.dgConsignmentsHeader_RowEnter"))
            DalviTra.Log.Exception(CurrentUser, ex)
        Finally
            Cursor = Cursors.Arrow
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the selected header, but only once the lines grid is empty. The lines grid always
    ''' reflects the selected header, because selection changes rebuild it.
    ''' </summary>
    Private Sub cmdDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Try
            Cursor = Cursors.WaitCursor

            'Check if there are any rows in grid, and something selected
            If dgConsignmentsHeader.RowCount <= 0 Then Exit Sub
            ' A header row whose ID is DBNull is skipped.
            If IsDBNull(dgConsignmentsHeader.CurrentRow.Cells("ID").Value) Then Exit Sub

            'Check if this is a consignment with lines if so say you can't delete it
            If dgConsignmentLines.RowCount > 0 Then
                MessageBox.Show("You cannot delete the header because it has consignment lines. Delete the consignment line first", "Unable to Delete", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            'Confirm user wants to delete
            Dim blnDelete As Boolean

            'Check if this is a delete from a consignment line delete - which comes through this procedure, in which case just bypass delete
            If sender Is dgConsignmentLines Then
                ' This branch is reached from the line-delete flow, where the user has already
                ' agreed to remove the header, so a second prompt would be redundant.
                blnDelete = True
            Else
                blnDelete = MessageBox.Show("Delete Consignment Header ", "Confirm?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes
            End If

            If blnDelete Then
                'Get the header guid
                Dim drCurrentLine As DataGridViewRow
                If dgConsignmentsHeader.CurrentRow Is Nothing Then
                    ' Falls back to the first row when there is no current row, the same rule the
                    ' other handlers use.
                    drCurrentLine = dgConsignmentsHeader.Rows(0)
                Else
                    drCurrentLine = dgConsignmentsHeader.CurrentRow
                End If

                'Delete the consignment header
                Dim oConsignment As New DalviTra.Consignment(New Guid(drCurrentLine.Cells("ID").Value.ToString))
                ' After the delete, LoadData rebinds the header grid, and the binding events
                ' refresh or clear the lines grid.
                oConsignment.Delete()

                'Reload the data
                LoadData()

            End If
        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbNewLine, "Consignments.frmConsignments.cmdDelete_Click"))
            DalviTra.Log.Exception(CurrentUser, ex)
        Finally
            Cursor = Cursors.Arrow
        End Try
    End Sub

#End Region

#Region " Lines "

    ''' <summary>
    ''' Handles clicks in the lines grid. Only a click in the Delete column acts, and it removes the
    ''' line, then offers to delete the header once the last line is gone.
    ''' </summary>
    Private Sub dgConsignmentLines_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgConsignmentLines.CellClick
        Try
            Cursor = Cursors.WaitCursor

            'Exit if there is nothing to delete
            If dgConsignmentLines.RowCount <= 0 Then Exit Sub

            'Ignore clicks on the column headers
            If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Exit Sub

            'Check for a delete
            Dim strColumnName As String = dgConsignmentLines.Columns(e.ColumnIndex).Name
            If strColumnName.ToUpper = "DELETE" Then
                'Check if the line has been received (Quantity)
                Dim intReceived As Integer = Convert.ToInt32(dgConsignmentLines.CurrentRow.Cells("Received").Value)
                If intReceived > 0 Then
                    MessageBox.Show("You cannot delete this consignment line because the quantity received is greater than zero", "Unable to Delete", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If

                'Get the line guid
                Dim gidDetailID As New Guid(dgConsignmentLines.CurrentRow.Cells("ID").Value.ToString)
                Dim oConsignmentDetail As New DalviTra.Consignment_Detail(gidDetailID)
                oConsignmentDetail.Delete()
                ' Calling the selection handler directly reloads the lines of the still-selected
                ' header. RowCount below then shows whether the deleted line was the last one.
                dgConsignmentsHeader_SelectionChanged(Me, e)

                'Ask the user if they would like to delete the header as well
                If dgConsignmentLines.RowCount = 0 Then
                    If MessageBox.Show("Last consignment line deleted. Do you want to delete the consignment header?", "Confirm", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                        ' dgConsignmentLines is passed as the sender so cmdDelete_Click skips its
                        ' own confirmation. The lines grid is now empty, so its has-lines check
                        ' passes.
                        cmdDelete_Click(dgConsignmentLines, e)
                    End If
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbNewLine, "Consignments.frmConsignments.dgConsignmentLines_CellClick"))
            DalviTra.Log.Exception(CurrentUser, ex)
        Finally
            Cursor = Cursors.Arrow
        End Try
    End Sub

    'Edit the line details
    Private Sub cmdEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEdit.Click
        ' Also reached from a header double-click, with Me as the sender. A Complete consignment
        ' is refused with a message. Otherwise the entry form opens on the loaded consignment, and
        ' LoadData runs only when the form returns OK.
        Try
            Cursor = Cursors.WaitCursor

            If dgConsignmentsHeader.Rows.Count <= 0 Then Exit Sub

            'Get the current consignment ID
            Dim gidConsignmentID As Guid
            If Not IsNothing(dgConsignmentsHeader.CurrentRow) Then
                gidConsignmentID = New Guid(dgConsignmentsHeader.CurrentRow.Cells("ID").Value.ToString)
            Else
                gidConsignmentID = New Guid(dgConsignmentsHeader.Rows(0).Cells("ID").Value.ToString)
            End If

            If gidConsignmentID <> Guid.Empty Then
                Dim oConsignment As New DalviTra.Consignment(gidConsignmentID)
                ' The consignment's Status holds a status ID. The Status object built from it
                ' supplies the Code, which is compared upper-cased.
                Dim oStatus As DalviTra.Status = New DalviTra.Status(oConsignment.Status)

                If oStatus.Code.ToUpper = "COMPLETE" Then
                    MessageBox.Show(My.Resources.Strings.Consignment_Complete_Body, My.Resources.Strings.Consignment_Complete_Caption, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If

            'Get the current consignment ID
            If gidConsignmentID <> Guid.Empty Then

                'Display form to edit/add lines
                Dim oConsignment As New DalviTra.Consignment(gidConsignmentID)
                If frmConsignment_Entry.ShowDialog(CurrentUser, oConsignment) = DialogResult.OK Then LoadData()
            End If

        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbNewLine, "Consignments.frmConsignments.cmdEdit_Click"))
            DalviTra.Log.Exception(CurrentUser, ex)
        Finally
            Cursor = Cursors.Arrow
        End Try
    End Sub

    ''' <summary>
    ''' Right-aligns the cells and headers of date, integer and decimal columns in both grids. When
    ''' lines exist, it also formats the money columns and hides Vat and Total Value. Errors are
    ''' shown and logged here rather than rethrown, so SelectionChanged carries on after a failure.
    ''' </summary>
    Sub Allignments()
        Try
            'First do the allignment of fields 
            Me.SuspendLayout()

            'Local Declarations
            Dim oColumn As DataGridViewColumn

            'Align columns
            For Each oColumn In dgConsignmentLines.Columns
                If oColumn.ValueType Is GetType(Date) Then
                    oColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    oColumn.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                ElseIf oColumn.ValueType Is GetType(Int32) Then
                    oColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    oColumn.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                ElseIf oColumn.ValueType Is GetType(Decimal) Then
                    oColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    oColumn.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                End If
            Next


            ' The named columns are addressed only when rows exist, matching the guard used for
            ' hiding columns in SelectionChanged.
            If dgConsignmentLines.RowCount > 0 Then


                ' "c2" is the current culture's currency format with two decimals. For example,
                ' 12.5 displays as 12.50 with the culture's currency symbol.
                dgConsignmentLines.Columns("Unit Price").DefaultCellStyle.Format = "c2"
                dgConsignmentLines.Columns("Vat").DefaultCellStyle.Format = "c2"
                dgConsignmentLines.Columns("Order Line Value").DefaultCellStyle.Format = "c2"
                dgConsignmentLines.Columns("Total Value").DefaultCellStyle.Format = "c2"

                dgConsignmentLines.Columns("Order Line Value").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                dgConsignmentLines.Columns("Vat").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                dgConsignmentLines.Columns("Total Value").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                dgConsignmentLines.Columns("Received").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                dgConsignmentLines.Columns("Unit Price").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight

                ' Runs after SelectionChanged has set these two columns by supplier, so they end
                ' up hidden whenever there are rows.
                dgConsignmentLines.Columns("Vat").Visible = False
                dgConsignmentLines.Columns("Total Value").Visible = False
            End If

            ' Repeats the header grid alignment and also right-aligns the header cells. LoadData
            ' sets only the cell alignment for most of these columns.
            For Each COLUM_NAME As DataGridViewColumn In dgConsignmentsHeader.Columns
                If COLUM_NAME.ValueType Is GetType(Date) Then
                    COLUM_NAME.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    COLUM_NAME.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                ElseIf COLUM_NAME.ValueType Is GetType(Int32) Then
                    COLUM_NAME.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    COLUM_NAME.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                ElseIf COLUM_NAME.ValueType Is GetType(Decimal) Then
                    COLUM_NAME.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    COLUM_NAME.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                End If
            Next COLUM_NAME


        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbNewLine, "Consignments.frmConsignments.Allignments"))
            DalviTra.Log.Exception(CurrentUser, ex)
        Finally
            Me.ResumeLayout()
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Opens the receipts form for the selected header, or for row 0. It refuses when the header
    ''' has no lines. LoadData runs after the dialog closes, whatever its result, because receipts
    ''' may have changed quantities or status.
    ''' </summary>
    Private Sub cmdNewReceipts_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdNewReceipts.Click
        Try

            'Check if there are any consignment lines to receive
            If dgConsignmentLines.Rows.Count = 0 Then
                MessageBox.Show(My.Resources.Strings.No_Consignments_Receive, My.Resources.Strings.No_Consignments_Receive_Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            'Show consignment receipt form
            Dim oConsignment As DalviTra.Consignment
            If Not IsNothing(dgConsignmentsHeader.CurrentRow) Then
                oConsignment = New DalviTra.Consignment(New Guid(dgConsignmentsHeader.CurrentRow.Cells("ID").Value.ToString))
            Else
                oConsignment = New DalviTra.Consignment(New Guid(dgConsignmentsHeader.Rows(0).Cells("ID").Value.ToString))
            End If

            ' The receipts form is a new instance from the Consignment_Receipts namespace, shown
            ' modally with the user and the consignment.
            Dim oConsignmentLines As New Consignment_Receipts.frmConsignment_Lines
            oConsignmentLines.ShowDialog(CurrentUser, oConsignment)

            'reload the data incase any updates
            LoadData()

        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbNewLine, "Consignments.frmConsignments.cmdNewReceipts_Click"))
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the supplier form for the current header, or for row 0. The grid reloads only on OK.
    ''' </summary>
    Private Sub cmdChangeSupplier_Click(sender As Object, e As EventArgs) Handles cmdChangeSupplier.Click
        Try
            If dgConsignmentsHeader.Rows.Count <= 0 Then Exit Sub

            'Get the current consignment
            Dim gidConsignmentID As Guid
            If Not IsNothing(dgConsignmentsHeader.CurrentRow) Then
                gidConsignmentID = New Guid(dgConsignmentsHeader.CurrentRow.Cells("ID").Value.ToString)
            Else
                gidConsignmentID = New Guid(dgConsignmentsHeader.Rows(0).Cells("ID").Value.ToString)
            End If

            Dim oConsignment As New DalviTra.Consignment(gidConsignmentID)

            'Display form to edit/add
            If frmConsignment_Supplier.ShowDialog(CurrentUser, oConsignment) = DialogResult.OK Then
                'reload the data incase any updates
                LoadData()
            End If


        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbNewLine, "Consignments.frmConsignments.cmdChangeSupplier_Click"))
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the traceability form for the current header, or for row 0. Nothing happens when the
    ''' grid is empty or the ID is Guid.Empty.
    ''' </summary>
    Private Sub cmdTrace_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdTrace.Click
        Try
            If dgConsignmentsHeader.Rows.Count > 0 Then

                'Get the current consignment
                Dim gidConsignmentID As Guid
                If Not dgConsignmentsHeader.CurrentRow Is Nothing Then
                    gidConsignmentID = New Guid(dgConsignmentsHeader.CurrentRow.Cells("ID").Value.ToString)
                Else
                    gidConsignmentID = New Guid(dgConsignmentsHeader.Rows(0).Cells("ID").Value.ToString)
                End If

                If gidConsignmentID <> New Guid() AndAlso gidConsignmentID <> Guid.Empty Then

                    Dim oConsignment As New DalviTra.Consignment(gidConsignmentID)

                    'Display trace form for consignment
                    Dim oTraceability As New Traceability.frmTraceability
                    oTraceability.ShowDialog(CurrentUser, oConsignment)

                End If

            End If
        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbNewLine, "Consignments.frmConsignments.cmdTrace_Click"))
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Handles the two header button columns. Edit Status, once confirmed, marks the consignment
    ''' and every one of its lines Complete. Edit Gang opens the gang form, asking first when the
    ''' status is COMPLETE or PROGRESS. A click on the Edit Status column reloads the grid even when
    ''' the user answers No.
    ''' </summary>
    Private Sub dgConsignmentsHeader_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgConsignmentsHeader.CellClick
        Try

            'Check if there are any rows in grid
            If dgConsignmentsHeader.RowCount <= 0 Then Exit Sub

            If e.ColumnIndex < 0 Then Exit Sub

            'Check for a status edit
            Dim strColumnName As String = dgConsignmentsHeader.Columns(e.ColumnIndex).Name
            If strColumnName.ToUpper = "EDIT STATUS".ToUpper Then

                'Confirm user wants to
                If MessageBox.Show(My.Resources.Strings.Consignment_Header_Change_Status, My.Resources.Strings.Confirm_Caption, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then

                    'Get the header guid and change it
                    Dim gidConsignmentID As Guid
                    If Not IsNothing(dgConsignmentsHeader.CurrentRow) Then
                        gidConsignmentID = New Guid(dgConsignmentsHeader.CurrentRow.Cells("ID").Value.ToString)
                    Else
                        gidConsignmentID = New Guid(dgConsignmentsHeader.Rows(0).Cells("ID").Value.ToString)
                    End If

                    Dim oConsignment As New DalviTra.Consignment(gidConsignmentID)

                    'Set the consignment completed status
                    Dim oCompletedStatus As New DalviTra.Status("Complete", "Consignment")
                    oConsignment.Status = oCompletedStatus.ID
                    oConsignment.ModifiedBy = CurrentUser.ID

                    'Save the Consignment
                    oConsignment.Save()

                    'Set all consignment lines to complete
                    For Each oRow As DataRow In DalviTra.Consignment_Detail.List(oConsignment.ID).Rows
                        Dim oPluginLine As New DalviTra.Consignment_Detail(New Guid(oRow("ID").ToString))
                        oPluginLine.Status = oCompletedStatus.ID
                        oPluginLine.LastModifiedBy = CurrentUser.ID
                        oPluginLine.Save()
                    Next oRow

                End If

                'reload the data incase any updates
                LoadData()

            End If

            'Check for a gang edit
            If dgConsignmentsHeader.RowCount > 0 Then
                ' RowCount is checked again because the LoadData above may have rebound the grid.
                ' The button columns survive rebinding, so e.ColumnIndex still points at the same
                ' column.
                If dgConsignmentsHeader.Columns(e.ColumnIndex).Name.ToUpper = "Edit Gang".ToUpper Then
                    Dim gidConsignmentID As Guid
                    If Not IsNothing(dgConsignmentsHeader.CurrentRow) Then
                        gidConsignmentID = New Guid(dgConsignmentsHeader.CurrentRow.Cells("ID").Value.ToString)
                    Else
                        gidConsignmentID = New Guid(dgConsignmentsHeader.Rows(0).Cells("ID").Value.ToString)
                    End If
                    Dim oConsignment As New DalviTra.Consignment(gidConsignmentID)

                    Dim oFrmConsignment_Gang As New frmConsignment_Gang
                    Dim oStatus As New DalviTra.Status(oConsignment.Status)
                    ' Changing the gang on a consignment already in progress or complete needs a
                    ' Yes first, and No leaves it unchanged. Any other status opens the gang form
                    ' directly. The grid reloads only on OK.
                    If oStatus.Code.ToUpper = "COMPLETE" Or oStatus.Code.ToUpper = "PROGRESS" Then
                        'Confirm user wants to
                        If MessageBox.Show(My.Resources.Strings.Consignment_Gang_Change_Progess, My.Resources.Strings.Confirm_Caption, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                            Exit Sub
                        Else
                            If oFrmConsignment_Gang.ShowDialog(CurrentUser, oConsignment) = DialogResult.OK Then LoadData()
                        End If
                    Else
                        If oFrmConsignment_Gang.ShowDialog(CurrentUser, oConsignment) = DialogResult.OK Then LoadData()
                    End If

                End If

            End If

        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbNewLine, "Consignments.frmConsignments.dgConsignmentsHeader_CellClick"))
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the tray-scan form with only the user. The button is visible only when Load found a
    ''' configured WoodStarConnection setting, and the header grid is not reloaded afterwards.
    ''' </summary>
    Private Sub btnCreatePalletsFrom3rdPartyScan_Click(sender As Object, e As EventArgs) Handles btnCreatePalletsFrom3rdPartyScan.Click
        Try
            Dim fCreatePalletsFromScan As New frmConsignment_TrayScan
            fCreatePalletsFromScan.ShowDialog(CurrentUser)
        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbNewLine, "Consignments.frmConsignments.btnCreatePalletsFrom3rdPartyScan_Click"))
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub
End Class
