' Lists despatches in a grid, filtered by a required-date range and by the statuses ticked in a
' checklist, and sends the selected despatch to the detail, undespatch, XML and positive-release
' dialogs. Callers open it through the Show or ShowDialog overloads, which set CurrentUser before
' Load runs. Load turns away a missing user or one without the Admin or Despatch role, fills the
' status checklist, applies settings to the buttons, then sets booIsFormLoaded and calls LoadData.
' LoadData rebuilds dvDespatches from DalviTra.Despatch.List whenever a filter changes or a dialog
' returns, and AddFormatColumns and Allignments restyle the regenerated columns. Each action
' handler uses the current row, or the first row if none is current, and reads the hidden
' StatusCode column to decide whether the despatch opens editable, view-only or not at all.
Imports DalviTra
Imports DalviTra.Enumerations
Public Class frmDespatches


#Region "- Declarations -"

    ''' <summary>
    ''' Assigned only by the Show and ShowDialog overloads below. Load checks it first, and every
    ''' error handler passes it to Log.Exception.
    ''' </summary>
    Protected CurrentUser As DalviTra.User
    Protected Sales_Order As DalviTra.Sales_Order
    Protected Sales_Order_Detail As DalviTra.Sales_Order_Detail
    Protected Customer As DalviTra.Customer
    Protected Depot As DalviTra.Customer_Depot
    Protected CustomerProduct As DalviTra.Customer_Product
    Protected Settings As DalviTra.Settings
    Protected Despatch As DalviTra.Despatch
    Protected Despatch_Detail As DalviTra.Despatch_Detail
    ''' <summary>
    ''' Stays False until Load has finished its setup. LoadData does nothing while it is False, and
    ''' the ItemCheck path queues no reload. This lets the check states and the To date set during
    ''' Load raise their events without querying the database.
    ''' </summary>
    Protected booIsFormLoaded As Boolean = False
    ''' <summary>
    ''' The view bound to the grid. LoadData replaces it with a new view each time, so a RowFilter
    ''' applied by cmdSearch_Click lasts only until the next reload.
    ''' </summary>
    Protected dvDespatches As DataView
    ''' <summary>
    ''' Reset to False at the start of each cmdDespatch_Click, because the field keeps its value
    ''' between clicks. It is set True for COMPLETE, CANCELLED or HOLD rows and passed as the last
    ''' argument to the details dialog.
    ''' </summary>
    Protected booViewModeOnly As Boolean = False

#End Region



#Region "- Form Methods -"

    ''' <summary>
    ''' A form shown with ShowDialog is only hidden when it closes, not disposed. Disposing here
    ''' releases it on both the modal and the modeless path, and the instance can't be shown again
    ''' afterwards.
    ''' </summary>
    Private Sub frmDespatches_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    Private Sub frmDespatches_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Dim dtb As DataTable
            Dim Index As Integer

            If Debugger.IsAttached Then
                Dim enc As New DalviTra.Encryption(Guid.Parse("00000000-0000-0000-0000-000000000000"))
            End If

            ' CurrentUser is Nothing when the form was opened with the base Show or ShowDialog
            ' rather than the overloads that take a user. Closing during Load ends the form before
            ' it is ever shown.
            If CurrentUser Is Nothing Then
                MessageBox.Show(Template.TemplateValue("Application_Invalid_StartUp"), "Invalid start up", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Me.Close()
                Exit Sub
            ElseIf Not (CurrentUser.IsInRole("Admin") Or CurrentUser.IsInRole("Despatch")) Then
                MessageBox.Show(Template.TemplateValue("Application_Access_Denied"), "Access Denied", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Me.Close()
                Exit Sub
            End If
            ' The rows must carry ID, Display and Code columns. ID is the value LoadData sends as
            ' the status filter, and Code drives the default ticks below.
            dtb = Status.List("Despatch")
            chkStatus.DataSource = dtb
            chkStatus.DisplayMember = "Display"
            chkStatus.ValueMember = "ID"
            ' Index follows the row position, since the checklist items are in the same order as
            ' the table rows. NEW, HOLD, PROGRESS and READY are ticked, compared without regard to
            ' case, and every other status starts unticked. These ticks raise ItemCheck, but
            ' booIsFormLoaded is still False, so no reload is queued.
            Index = 0
            For Each dr As DataRow In dtb.Rows
                If dr.Item("Code").ToString.ToUpper = "NEW" Then
                    chkStatus.SetItemCheckState(Index, CheckState.Checked)
                End If
                If dr.Item("Code").ToString.ToUpper = "HOLD" Then
                    chkStatus.SetItemCheckState(Index, CheckState.Checked)
                End If
                If dr.Item("Code").ToString.ToUpper = "PROGRESS" Then
                    chkStatus.SetItemCheckState(Index, CheckState.Checked)
                End If
                If dr.Item("Code").ToString.ToUpper = "READY" Then
                    chkStatus.SetItemCheckState(Index, CheckState.Checked)
                End If
                Index += 1
            Next
            ' The setting turns the positive-release button on only when its text is TRUE, in any
            ' case. Any other value leaves the button disabled.
            If Settings.Setting("UseDespatchPositiveRelease", False).ToUpper = "TRUE" Then
                cmdPostiveRelease.Enabled = True
            Else
                cmdPostiveRelease.Enabled = False
            End If
            ' CBool throws on text it can't convert to a Boolean. The Catch below then reports the
            ' error, and the rest of Load is skipped: the To date shift, the loaded flag and the
            ' first LoadData never run.
            If CBool(DalviTra.Settings.Setting("Despatch_Auto_Create", False)) Then
                cmdEdit.Visible = False
                cmdNewLine.Visible = False
            End If
            ' Moves the To date one day later than its designer value. This raises ValueChanged,
            ' but the reload it triggers does nothing yet because booIsFormLoaded is still False.
            dtpToRequiredDate.Value = dtpToRequiredDate.Value.AddDays(1)
            booIsFormLoaded = True
            ' This explicit call produces the first grid contents, since every earlier event
            ' during Load was ignored.
            LoadData()
            AddHandler dgDespatches.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp
        Catch ex As Exception
            ' Every handler in this form follows the same pattern: it shows the message with the
            ' method name on a second line and logs the exception against the current user.
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbNewLine, "Despatch.frmDespatches.frmDespatches_Load"))
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Copies the parent's border style and window state so this form matches it. CurrentUser must
    ''' be set before MyBase.ShowDialog, because the Load event fires inside that call.
    ''' </summary>
    Overloads Function ShowDialog(ByVal _Parent As Form, ByVal User As DalviTra.User) As DialogResult
        Me.Owner = _Parent
        Me.FormBorderStyle = _Parent.FormBorderStyle
        Me.WindowState = _Parent.WindowState
        Me.CurrentUser = User
        Return MyBase.ShowDialog()
    End Function

    ''' <summary>
    ''' Modeless counterpart of ShowDialog. Load fires inside MyBase.Show, so the user is likewise
    ''' assigned first.
    ''' </summary>
    Overloads Sub Show(ByVal _Parent As Form, ByVal User As DalviTra.User)
        Me.Owner = _Parent
        Me.FormBorderStyle = _Parent.FormBorderStyle
        Me.WindowState = _Parent.WindowState
        Me.CurrentUser = User
        MyBase.Show()
    End Sub

    Private Sub cmdSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearch.Click
        Dim bldSearch As New System.Text.StringBuilder
        Dim dvw As DataView

        Try


            Cursor = Cursors.WaitCursor
            ' Filters the view that is already bound instead of querying again. The expression
            ' built by WELTERA_Functions.Search replaces any earlier filter rather than adding to
            ' it.
            If Not dgDespatches.DataSource Is Nothing Then
                dvw = DirectCast(dgDespatches.DataSource, DataView)
                dvw.RowFilter = DalviTra.WELTERA_Functions.Search(dvw, txtSearch.Text)
            End If
            txtSearch.Focus()
        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbNewLine, "Despatch.frmDespatches.cmdSearch_Click"))
            Log.Exception(CurrentUser, ex)
        Finally
            Cursor = Cursors.Arrow
        End Try

    End Sub

#End Region

#Region "- Data Methods -"

    ''' <summary>
    ''' Builds a comma-separated list of the ticked status IDs, queries despatches for the date
    ''' range, rebinds the grid and then restyles its columns. For example, ticked items with IDs 3
    ''' and 7 give "3,7," and the trailing comma is removed to leave "3,7".
    ''' </summary>
    Protected Sub LoadData()
        Dim bldIDs As System.Text.StringBuilder
        Dim drv_Status As DataRowView

        Try
            bldIDs = New System.Text.StringBuilder

            If booIsFormLoaded Then
                For Each drv_Status In chkStatus.CheckedItems
                    bldIDs.Append(drv_Status.Item("ID"))
                    bldIDs.Append(",")
                Next
                If bldIDs.Length > 0 Then
                    bldIDs.Remove(bldIDs.Length - 1, 1)
                End If

                ' The To date is widened to the last second of its day. A To value of 14:30
                ' becomes midnight of that day, plus one day, minus one second, which is 23:59:59
                ' on the same day. The From value is passed with its time unchanged.
                dvDespatches = New DataView(DalviTra.Despatch.List(dtpFromRequiredDate.Value, dtpToRequiredDate.Value.Date.AddDays(1).AddSeconds(-1), bldIDs.ToString, Nothing, Nothing, Nothing, Nothing))

                ' Added to every freshly loaded table. AddFormatColumns makes it the Fill column
                ' with no header, so spare grid width goes to this empty column instead of
                ' stretching the data columns.
                dvDespatches.Table.Columns.Add("Spacer")

                dgDespatches.DataSource = dvDespatches

                ' Columns are generated when DataSource is set, so styling has to happen after
                ' binding and again on every reload. Decimal, Integer and Date cells are
                ' right-aligned here; Allignments also aligns their headers.
                For Each dgrcol As DataGridViewColumn In dgDespatches.Columns

                    If dgrcol.ValueType Is GetType(Decimal) Or dgrcol.ValueType Is GetType(Integer) Or dgrcol.ValueType Is GetType(Date) Then
                        dgrcol.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    End If

                Next

                ' Must run after binding. It looks up the StatusCode and Spacer columns by name,
                ' and these exist only once the new DataSource has generated them.
                AddFormatColumns()

                Allignments()

            End If

        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbNewLine, "Despatch.frmDespatches.LoadData"))
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

#End Region

#Region "- Data Controls - "

    Private Sub dtpFromRequiredDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpFromRequiredDate.ValueChanged, dtpToRequiredDate.ValueChanged, chkStatus.ItemCheck
        Try
            ' Status ticks go through BeginInvoke, while date changes reload at once. LoadData
            ' checks booIsFormLoaded itself, so date changes made during Load query nothing.
            If sender Is chkStatus Then
                ' ItemCheck is raised before the new check state is applied, so the reload is
                ' queued to run after it.
                If booIsFormLoaded Then
                    Me.BeginInvoke(New MethodInvoker(AddressOf LoadData))
                End If
            Else
                LoadData()
            End If
        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbNewLine, "Despatch.frmDespatches.dtpFromRequiredDate_ValueChanged"))
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Hides every Guid column, which includes the ID column the action handlers read, and hides
    ''' StatusCode even though the handlers still read its cell values. If the query returns no
    ''' StatusCode column, the name lookup throws, the error is logged, and Spacer is left unstyled.
    ''' </summary>
    Protected Sub AddFormatColumns()
        Try

            For Each result As DataGridViewColumn In dgDespatches.Columns
                If result.ValueType Is GetType(Guid) Then
                    result.Visible = False
                End If
            Next


            dgDespatches.Columns("StatusCode").Visible = False

            dgDespatches.Columns("Spacer").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            dgDespatches.Columns("Spacer").HeaderText = String.Empty
        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbNewLine, "Despatch.frmDespatches.AddFormatColumns"))
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Right-aligns both the cells and the header of Date, Integer and Decimal columns. Columns of
    ''' any other type keep their existing alignment.
    ''' </summary>
    Sub Allignments()
        Try

            For Each result As DataGridViewColumn In dgDespatches.Columns
                If result.ValueType Is GetType(Date) Then
                    result.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    result.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                ElseIf result.ValueType Is GetType(Integer) Then
                    result.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    result.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                ElseIf result.ValueType Is GetType(Decimal) Then
                    result.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    result.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbNewLine, "Despatch.frmDespatches.Allignments"))
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdNewLine_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNewLine.Click
        Try
            ' Uses the default instance of frmSalesOrders and reloads only when that dialog
            ' returns OK.
            If frmSalesOrders.ShowDialog(CurrentUser) = Windows.Forms.DialogResult.OK Then
                LoadData()
            End If

        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbNewLine, "Despatch.frmDespatches.cmdNewLine_Click"))
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the selected despatch, or the first row if there is no current row. The details dialog
    ''' gets True for all three flags only when the status is COMPLETE; any other status gets False
    ''' for all three. The grid reloads whatever the dialog returns.
    ''' </summary>
    Private Sub cmdEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEdit.Click
        Dim Ref_Despatch As DalviTra.Despatch
        Dim Editable As Boolean = False
        Try
            ' With an empty grid the click does nothing.
            If dgDespatches.Rows.Count > 0 Then

                If Not IsNothing(dgDespatches.CurrentRow) Then

                    ' The ID cell text is parsed as a Guid. Text that isn't a Guid throws a
                    ' FormatException, which the Catch below reports.
                    Ref_Despatch = New DalviTra.Despatch(New Guid(dgDespatches.CurrentRow.Cells("ID").Value.ToString))
                    If dgDespatches.CurrentRow.Cells("StatusCode").Value.ToString.ToUpper = "COMPLETE" Then
                        Editable = True
                    End If
                    If dgDespatches.CurrentRow.Cells("StatusCode").Value.ToString.ToUpper = "CANCELLED" Then
                    End If
                    If dgDespatches.CurrentRow.Cells("StatusCode").Value.ToString.ToUpper = "HOLD" Then
                    End If
                Else
                    Ref_Despatch = New DalviTra.Despatch(New Guid(dgDespatches.Rows(0).Cells("ID").Value.ToString))
                    If dgDespatches.Rows(0).Cells("StatusCode").Value.ToString.ToUpper = "COMPLETE" Then
                        Editable = True
                    End If
                    If dgDespatches.Rows(0).Cells("StatusCode").Value.ToString.ToUpper = "CANCELLED" Then
                    End If
                    If dgDespatches.Rows(0).Cells("StatusCode").Value.ToString.ToUpper = "HOLD" Then
                    End If
                End If
                If Editable Then

                    frmDespatch_Details.ShowDialog(CurrentUser, Ref_Despatch, True, True, True)
                Else
                    frmDespatch_Details.ShowDialog(CurrentUser, Ref_Despatch, False, False, False)
                End If
                LoadData()
            End If
        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbNewLine, "Despatch.frmDespatches.cmdEdit_Click"))
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Warns that COMPLETE, CANCELLED and HOLD despatches are view-only, then opens the details
    ''' dialog with True, False and the view-only flag. The grid reloads only when that dialog
    ''' returns OK.
    ''' </summary>
    Private Sub cmdDespatch_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdDespatch.Click
        Dim Ref_Despatch As DalviTra.Despatch
        Try
            Cursor = Cursors.WaitCursor
            booViewModeOnly = False

            If dgDespatches.Rows.Count > 0 Then

                If Not IsNothing(dgDespatches.CurrentRow) Then

                    Ref_Despatch = New DalviTra.Despatch(New Guid(dgDespatches.CurrentRow.Cells("ID").Value.ToString))
                    If dgDespatches.CurrentRow.Cells("StatusCode").Value.ToString.ToUpper = "COMPLETE" Then
                        MessageBox.Show(My.Resources.Strings.View_Only_Complete_Body,
                                    My.Resources.Strings.View_Only_Complete_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        booViewModeOnly = True
                    End If
                    If dgDespatches.CurrentRow.Cells("StatusCode").Value.ToString.ToUpper = "CANCELLED" Then
                        MessageBox.Show(My.Resources.Strings.View_Only_Cancelled_Body,
                                        My.Resources.Strings.View_Only_Cancelled_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        booViewModeOnly = True
                    End If
                    If dgDespatches.CurrentRow.Cells("StatusCode").Value.ToString.ToUpper = "HOLD" Then
                        MessageBox.Show(My.Resources.Strings.View_Only_OnHold_Body,
                                        My.Resources.Strings.View_Only_OnHold_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        booViewModeOnly = True
                    End If

                Else
                    Ref_Despatch = New DalviTra.Despatch(New Guid(dgDespatches.Rows(0).Cells("ID").Value.ToString))
                    If dgDespatches.Rows(0).Cells("StatusCode").Value.ToString.ToUpper = "COMPLETE" Then
                        MessageBox.Show(My.Resources.Strings.View_Only_Complete_Body,
                                    My.Resources.Strings.View_Only_Complete_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        booViewModeOnly = True
                    End If
                    If dgDespatches.Rows(0).Cells("StatusCode").Value.ToString.ToUpper = "CANCELLED" Then
                        MessageBox.Show(My.Resources.Strings.View_Only_Cancelled_Body,
                                        My.Resources.Strings.View_Only_Cancelled_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        booViewModeOnly = True
                    End If
                    If dgDespatches.Rows(0).Cells("StatusCode").Value.ToString.ToUpper = "HOLD" Then
                        MessageBox.Show(My.Resources.Strings.View_Only_OnHold_Body,
                                        My.Resources.Strings.View_Only_OnHold_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        booViewModeOnly = True
                    End If
                End If
                If frmDespatch_Details.ShowDialog(CurrentUser, Ref_Despatch, True, False, booViewModeOnly) = Windows.Forms.DialogResult.OK Then
                    LoadData()
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbNewLine, "Despatch.frmDespatches.cmdDespatch_Click"))
            DalviTra.Log.Exception(CurrentUser, ex)
        Finally
            Cursor = Cursors.Arrow
        End Try
    End Sub

    ''' <summary>
    ''' Applies three checks in order before the undespatch dialog opens. A status other than
    ''' COMPLETE is rejected first, then a despatch whose haulier manifest is already despatched,
    ''' then an empty grid. With no rows, Complete stays True and TramsactionLink stays False, so
    ''' the empty-grid message is the one shown. A NEW row gets the not-despatched message even if
    ''' its manifest is despatched.
    ''' </summary>
    Private Sub cmdUndespatch_Click(sender As Object, e As EventArgs) Handles cmdUndespatch.Click
        Try

            Dim Ref_Despatch As New DalviTra.Despatch
            Dim Ref_Manifest As New DalviTra.Haulier_Manifest
            Dim TramsactionLink As Boolean = False
            Dim Complete As Boolean = True
            Dim Selected As Boolean = False
            If dgDespatches.Rows.Count > 0 Then
                If Not IsNothing(dgDespatches.CurrentRow) Then

                    Ref_Despatch = New DalviTra.Despatch(New Guid(dgDespatches.CurrentRow.Cells("ID").Value.ToString))
                    ' Loads the manifest named by the despatch's Manifest value. A Despatched
                    ' manifest blocks undespatching.
                    Dim Ref_HaulierMain As New DalviTra.Haulier_Manifest(Ref_Despatch.Manifest)
                    If Ref_HaulierMain.Despatched Then
                        TramsactionLink = True
                    End If
                    If dgDespatches.CurrentRow.Cells("StatusCode").Value.ToString.ToUpper <> "COMPLETE" Then
                        Complete = False
                    End If
                Else
                    Ref_Despatch = New DalviTra.Despatch(New Guid(dgDespatches.Rows(0).Cells("ID").Value.ToString))
                    Dim Ref_HaulierMain As New DalviTra.Haulier_Manifest(Ref_Despatch.Manifest)
                    If Ref_HaulierMain.Despatched Then
                        TramsactionLink = True
                    End If
                    If dgDespatches.Rows(0).Cells("StatusCode").Value.ToString.ToUpper <> "COMPLETE" Then
                        Complete = False
                    End If
                End If
            Else
                Selected = True
            End If
            If (Not Complete) Then

                MessageBox.Show(My.Resources.Strings.Undespatch_Despatch_Not_Despatched_Body,
                                My.Resources.Strings.Undespatch_Despatch_Not_Despatched_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)


                Exit Sub
            ElseIf (TramsactionLink) Then

                MessageBox.Show(My.Resources.Strings.Undespatch_Manifest_Despatched_Body,
                                My.Resources.Strings.Undespatch_Manifest_Despatched_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)


                Exit Sub

            ElseIf (Selected) Then
                MessageBox.Show(My.Resources.Strings.Undespatch_No_Despatch_Body,
                                My.Resources.Strings.Undespatch_No_Despatch_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)


                Exit Sub
            End If
            ' A new instance is created for each use rather than reusing a default instance. The
            ' grid reloads whatever the dialog returns.
            Dim UnDespatch As New frmUndespatch()
            UnDespatch.ShowDialog(CurrentUser, Ref_Despatch)
            LoadData()


        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbNewLine, "Despatch.frmDespatches.cmdUndespatch_Click"))
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Only a COMPLETE despatch opens the details dialog, with all three flags True. Every other
    ''' status gets the incomplete-export message instead. The grid reloads only on OK.
    ''' </summary>
    Private Sub cmdXml_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdXml.Click
        Dim res As Windows.Forms.DialogResult
        Dim Ref_Despatch As DalviTra.Despatch
        Try
            If dgDespatches.Rows.Count > 0 Then
                If Not IsNothing(dgDespatches.CurrentRow) Then
                    Ref_Despatch = New DalviTra.Despatch(New Guid(dgDespatches.CurrentRow.Cells("ID").Value.ToString))
                    If dgDespatches.CurrentRow.Cells("StatusCode").Value.ToString.ToUpper = "COMPLETE" Then
                        res = frmDespatch_Details.ShowDialog(CurrentUser, Ref_Despatch, True, True, True)
                        If res = Windows.Forms.DialogResult.OK Then
                            LoadData()
                        End If
                    Else
                        MessageBox.Show(My.Resources.Strings.Despatch_Incomplete_Export_Body,
                                        My.Resources.Strings.Despatch_Incomplete_Export_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                Else
                    Ref_Despatch = New DalviTra.Despatch(New Guid(dgDespatches.Rows(0).Cells("ID").Value.ToString))
                    If dgDespatches.Rows(0).Cells("StatusCode").Value.ToString.ToUpper = "COMPLETE" Then
                        res = frmDespatch_Details.ShowDialog(CurrentUser, Ref_Despatch, True, True, True)

                        If res = Windows.Forms.DialogResult.OK Then
                            LoadData()
                        End If
                    Else
                        MessageBox.Show(My.Resources.Strings.Despatch_Incomplete_Export_Body,
                                        My.Resources.Strings.Despatch_Incomplete_Export_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbNewLine, "Despatch.frmDespatches.cmdXml_Click"))
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub dgDespatches_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgDespatches.CellDoubleClick
        Try
            ' When Despatch_Auto_Create has hidden cmdEdit, a double-click opens the despatch flow
            ' instead of the edit flow.
            If cmdEdit.Visible Then
                cmdEdit_Click(Me, e)
            Else
                cmdDespatch_Click(Me, e)
            End If
        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbNewLine, "Despatch.frmDespatches.dgDespatches_CellDoubleClick"))
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Reachable only when UseDespatchPositiveRelease enabled the button in Load. In the first
    ''' block, a current row that is COMPLETE, CANCELLED or HOLD shows its message, opens the
    ''' positive-lines dialog with True as the last argument, and returns. With no current row,
    ''' first-row COMPLETE and CANCELLED behave the same way, but HOLD only shows the message and
    ''' returns. Rows that pass the first block are opened with False as the last argument.
    ''' </summary>
    Private Sub cmdPostiveRelease_Click(sender As Object, e As EventArgs) Handles cmdPostiveRelease.Click
        Dim Ref_Despatch As DalviTra.Despatch = Nothing
        Try
            Dim FormEditOveride As Boolean = False

            ' Read case-insensitively. Only the text TRUE allows a COMPLETE despatch past the
            ' uneditable-complete message in the second block.
            FormEditOveride = (Settings.Setting("PositiveReleaseAfterDespatch", False).ToUpper = "TRUE")


            If dgDespatches.Rows.Count > 0 Then
                If Not IsNothing(dgDespatches.CurrentRow) Then

                    Ref_Despatch = New DalviTra.Despatch(New Guid(dgDespatches.CurrentRow.Cells("ID").Value.ToString))
                    If dgDespatches.CurrentRow.Cells("StatusCode").Value.ToString.ToUpper = "COMPLETE" Then
                        MessageBox.Show(My.Resources.Strings.View_Only_Complete_Body,
                                        My.Resources.Strings.View_Only_Complete_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        ' Me.Owner() is passed as the dialog's parent, so the positive-lines
                        ' dialog belongs to this form's owner rather than to this form.
                        frmDespatch_Details_Positive_Lines.ShowDialog(Me.Owner(), CurrentUser, Ref_Despatch, True)
                        Return
                    End If
                    If dgDespatches.CurrentRow.Cells("StatusCode").Value.ToString.ToUpper = "CANCELLED" Then
                        MessageBox.Show(My.Resources.Strings.View_Only_Cancelled_Body,
                                        My.Resources.Strings.View_Only_Cancelled_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        frmDespatch_Details_Positive_Lines.ShowDialog(Me.Owner(), CurrentUser, Ref_Despatch, True)
                        Return
                    End If
                    If dgDespatches.CurrentRow.Cells("StatusCode").Value.ToString.ToUpper = "HOLD" Then
                        MessageBox.Show(My.Resources.Strings.View_Only_OnHold_Body,
                                        My.Resources.Strings.View_Only_OnHold_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        frmDespatch_Details_Positive_Lines.ShowDialog(Me.Owner(), CurrentUser, Ref_Despatch, True)
                        Return
                    End If
                Else
                    Ref_Despatch = New DalviTra.Despatch(New Guid(dgDespatches.Rows(0).Cells("ID").Value.ToString))
                    If dgDespatches.Rows(0).Cells("StatusCode").Value.ToString.ToUpper = "COMPLETE" Then
                        MessageBox.Show(My.Resources.Strings.View_Only_Complete_Body,
                                        My.Resources.Strings.View_Only_Complete_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        frmDespatch_Details_Positive_Lines.ShowDialog(Me.Owner(), CurrentUser, Ref_Despatch, True)
                        Return
                    End If
                    If dgDespatches.Rows(0).Cells("StatusCode").Value.ToString.ToUpper = "CANCELLED" Then
                        MessageBox.Show(My.Resources.Strings.View_Only_Cancelled_Body,
                                        My.Resources.Strings.View_Only_Cancelled_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        frmDespatch_Details_Positive_Lines.ShowDialog(Me.Owner(), CurrentUser, Ref_Despatch, True)
                        Return
                    End If
                    If dgDespatches.Rows(0).Cells("StatusCode").Value.ToString.ToUpper = "HOLD" Then
                        MessageBox.Show(My.Resources.Strings.View_Only_OnHold_Body,
                                        My.Resources.Strings.View_Only_OnHold_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Return
                    End If
                End If
            End If
            ' The row is selected again the same way as above: the current row if there is one,
            ' otherwise the first row.
            If dgDespatches.Rows.Count > 0 Then
                If Not IsNothing(dgDespatches.CurrentRow) Then
                    If dgDespatches.CurrentRow.Cells("StatusCode").Value.ToString.ToUpper = "COMPLETE" And FormEditOveride = False Then
                        MessageBox.Show(My.Resources.Strings.Positive_Release_Uneditable_Complete_Body,
                                    My.Resources.Strings.Positive_Release_Uneditable_Complete_Caption, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else
                        Ref_Despatch = New DalviTra.Despatch(New Guid(dgDespatches.CurrentRow.Cells("ID").Value.ToString))

                    End If
                Else
                    If dgDespatches.Rows(0).Cells("StatusCode").Value.ToString.ToUpper = "COMPLETE" And FormEditOveride = False Then
                        MessageBox.Show(My.Resources.Strings.Positive_Release_Uneditable_Complete_Body,
                                    My.Resources.Strings.Positive_Release_Uneditable_Complete_Caption, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else
                        Ref_Despatch = New DalviTra.Despatch(New Guid(dgDespatches.Rows(0).Cells("ID").Value.ToString))

                    End If
                End If
                ' Opens with the last argument False for rows that reach this point. It runs after
                ' either branch above, including the one that only shows the uneditable-complete
                ' message.
                frmDespatch_Details_Positive_Lines.ShowDialog(Me.Owner(), CurrentUser, Ref_Despatch, False)
            End If
        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbNewLine, "Despatch.frmDespatches.cmdPostiveRelease_Click"))
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

End Class
