' Lists haulier manifests in a grid filtered by despatched state, date range, customer, depot and
' haulier, and drives each manifest from creation through loading, audit, driver sign-off and
' reporting. The caller must pass a User through the Show or ShowDialog overload before Load runs,
' because Load closes the form for a missing user or one without the Admin or Despatch role. Every
' filter change ends in LoadData, which builds a fresh DataView, binds it and re-applies column
' formatting; the filter handlers are attached only after the first load. Most buttons act on the
' current grid row, falling back to the first row, and several reload the grid when their child
' dialog returns OK.
Imports DalviTra
Imports ErrorMessageBox = Interfaces.ErrorMessageBox
Imports DalviTra.WELTERA_DataGridViewCheckBoxColumn
Imports DalviTra.WELTERA_Functions
Imports System.IO
Imports System.Text
Imports System.Net.Mail
Imports DalviTra.Delivery_Note
Imports Common_Tasks
Imports Reports.CrystalPreview
Imports Search.frmStock_Search_Extended
Imports System.Data.SqlClient


Public Class frmHaulier_Manifests

    ''' <summary>
    ''' Set by the Show and ShowDialog overloads before the base form is shown; Load closes the form
    ''' while it is still Nothing, and every error handler logs against it.
    ''' </summary>
    Protected Property CurrentUser As User
    ''' <summary>
    ''' Replaced with a new view on each LoadData; the grid binds to it, so a RowFilter set by
    ''' cmdSearch lives on this view and is lost whenever the grid reloads.
    ''' </summary>
    Dim dvHaulierManifest As New DataView

    ''' <summary>
    ''' Shows the form
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Overloads Function ShowDialog(ByVal User As User) As DialogResult

        ' Assigned before MyBase.ShowDialog so the Load handler, which runs during the show, can
        ' check the user's roles.
        CurrentUser = User
        Return MyBase.ShowDialog()

    End Function
    ''' <summary>
    ''' Shows the form
    ''' </summary>
    ''' <remarks></remarks>
    Overloads Sub Show(ByVal User As User)

        ' As with ShowDialog, the user must be in place before the base Show raises Load.
        CurrentUser = User
        MyBase.Show()

    End Sub

    ''' <summary>
    ''' Fires on form load
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmHaulier_Manifests_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try

            ' A form shown through the inherited parameterless Show or ShowDialog has no user and
            ' is closed straight away.
            If CurrentUser Is Nothing Then
                MessageBox.Show(Template.TemplateValue("Application_Invalid_StartUp"), "Invalid start up", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Me.Close()
                Exit Sub
            ElseIf CurrentUser.IsInRole("Admin") = False And CurrentUser.IsInRole("Despatch") = False Then
                MessageBox.Show(Template.TemplateValue("Application_Access_Denied"), "Access Denied", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Me.Close()
                Exit Sub
            End If

            'Show or hide vehicle check button
            Dim bEnableVehicleInspectionCheck As Boolean = IIf(DalviTra.Settings.Setting("EnableVehicleInspectionCheck", False).ToUpper = "TRUE", True, False)
            cmdViewInspectionCheck.Visible = bEnableVehicleInspectionCheck

            'Get the print to printer setting
            chkPrintToPrinter.Checked = My.Settings.HaulierManifestSignOffPrintToPrinter
            'Add eventhandler to chkPrintToPrinter
            AddHandler chkPrintToPrinter.CheckedChanged, AddressOf Me.chkPrintToPrinter_CheckedChanged


            ''Set default start date to today-14 days
            dtpDateFrom.Value = Today.AddDays(-14)

            'Load the customers comboboxes
            Dim dtCustomers As DataTable = Customer.List(True, Nothing)
            ' The "All" row carries Guid.Empty and sits at index 0, so it is the selection
            ' straight after binding and is the value LoadData passes for the customer when no
            ' specific one is chosen.
            Dim drCustomerRow As DataRow = dtCustomers.NewRow
            drCustomerRow("Name") = "All"
            drCustomerRow("ID") = Guid.Empty
            dtCustomers.Rows.InsertAt(drCustomerRow, 0)

            cboCustomer.DataSource = dtCustomers
            cboCustomer.DisplayMember = "Name"
            cboCustomer.ValueMember = "ID"

            'Load the Depot combobox
            Dim dtDepots As DataTable = Customer_Depot.List(New Guid(cboCustomer.SelectedValue.ToString()), True)
            Dim drDepotRow As DataRow = dtDepots.NewRow
            drDepotRow("Name") = "All"
            drDepotRow("ID") = Guid.Empty
            dtDepots.Rows.InsertAt(drDepotRow, 0)

            cboDepot.DataSource = dtDepots
            cboDepot.DisplayMember = "Name"
            cboDepot.ValueMember = "ID"

            'Load the haulier combobox
            Dim dtSuppliers As DataTable = DalviTra.Supplier.List(True, Nothing, True, Nothing, Nothing)
            Dim drSupplierRow As DataRow = dtSuppliers.NewRow
            drSupplierRow("Name") = "All"
            drSupplierRow("ID") = Guid.Empty
            dtSuppliers.Rows.InsertAt(drSupplierRow, 0)

            cboHaulier.DataSource = dtSuppliers
            cboHaulier.DisplayMember = "Name"
            cboHaulier.ValueMember = "ID"

            'Finally load the manifest grid
            LoadData()

            AddHandler cboDepot.SelectedValueChanged, AddressOf cboDepot_SelectedValueChanged
            AddHandler cboHaulier.SelectedValueChanged, AddressOf cboHaulier_SelectedValueChanged
            AddHandler cboCustomer.SelectedValueChanged, AddressOf cboCustomer_SelectedValueChanged
            AddHandler dtpDateFrom.ValueChanged, AddressOf dtpDateFrom_ValueChanged
            AddHandler dtpDateTo.ValueChanged, AddressOf dtpDateTo_ValueChanged
            AddHandler dgManifests.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp

        Catch ex As Exception

            ' Errors are both shown and logged against the current user, the same pattern every
            ' handler in the form follows.
            ErrorMessageBox.Show(ex, "Despatch.frmHaulier_Manifests.frmHaulier_Manifests_Load", "")
            Log.Exception(CurrentUser, ex)

        End Try

    End Sub

    ''' <summary>
    ''' Disposing on close applies also when Load closes the form early, so a closed instance cannot
    ''' be shown again.
    ''' </summary>
    Private Sub frmHaulier_Manifests_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        'Kill Me off :)
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' Loads the data into the manifest grid
    ''' </summary>
    ''' <remarks></remarks>
    Protected Sub LoadData()

        Try

            ' The from-date is cut to midnight with .Date so the whole first day is included,
            ' while the to-date keeps its time of day; each combo's SelectedValue is a Guid,
            ' Guid.Empty for its "All" row.
            dvHaulierManifest = New DataView(Haulier_Manifest.List(chkDespatched.Checked,
                                     Nothing, dtpDateFrom.Value.Date, dtpDateTo.Value, New Guid(cboCustomer.SelectedValue.ToString), New Guid(cboDepot.SelectedValue.ToString), New Guid(cboHaulier.SelectedValue.ToString)))
            ' Each call gets a new table from Haulier_Manifest.List, so adding the unbound Spacer
            ' column never meets an earlier copy; AddFormatColumns later stretches it to fill the
            ' grid's spare width.
            dvHaulierManifest.Table.Columns.Add("Spacer")

            ' Binding the new view discards any search filter applied by cmdSearch.
            dgManifests.DataSource = dvHaulierManifest
            dgManifests.Focus()

            ' Formatting has to follow the binding, because the generated columns, including the
            ' GUID ones to hide, exist only once DataSource is set.
            AddFormatColumns()

        Catch ex As Exception

            ErrorMessageBox.Show(ex, "Despatch.frmHaulier_Manifests.LoadData", "")
            Log.Exception(CurrentUser, ex)

        End Try
    End Sub

    ''' <summary>
    ''' Used to add formatting columns to the grid
    ''' </summary>
    ''' <remarks></remarks>
    Sub AddFormatColumns()

        Try

            'If rows displayed, format phantom column
            If dgManifests.Rows.Count > 0 Then
                dgManifests.Columns("Spacer").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                dgManifests.Columns("Spacer").HeaderText = String.Empty
            End If

            'Hide all GUID columns
            For Each COlumn As DataGridViewColumn In dgManifests.Columns
                If COlumn.ValueType Is GetType(Guid) Then
                    COlumn.Visible = False
                End If
            Next

            ' The button column is unbound, so it stays through each rebinding; checking by name
            ' stops LoadData adding another copy on every reload.
            If dgManifests.Columns("Despatches") Is Nothing Then
                Dim bcButtonColumn As New DataGridViewButtonColumn
                bcButtonColumn.Name = "Despatches"
                bcButtonColumn.HeaderText = "Despatches"
                bcButtonColumn.Text = "Despatches"
                bcButtonColumn.UseColumnTextForButtonValue = True
                bcButtonColumn.DisplayIndex = dgManifests.Columns.Count - 2
                dgManifests.Columns.Add(bcButtonColumn)
            End If

        Catch ex As Exception

            ErrorMessageBox.Show(ex, "Despatch.frmHaulier_Manifests.AddFormatColumns", "")
            Log.Exception(CurrentUser, ex)

        End Try

    End Sub

    ''' <summary>
    ''' Creates a new manifest
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click

        Try

            ' A blank manifest object goes to the details dialog, opened through its default
            ' instance; only an OK result reloads the grid.
            Dim dmHaulierManifest As New Haulier_Manifest
            If frmHaulier_Manifest_Details.ShowDialog(CurrentUser, dmHaulierManifest) = Windows.Forms.DialogResult.OK Then LoadData()

        Catch ex As Exception

            ErrorMessageBox.Show(ex, "Despatch.frmHaulier_Manifests.cmdNew_Click", "")
            Log.Exception(CurrentUser, ex)

        End Try

    End Sub

    ''' <summary>
    ''' The manifest of the current row, else of the first row; Nothing when the grid is empty.
    ''' </summary>
    Private Function SelectedManifest() As Haulier_Manifest
        ' An empty grid gives Nothing, and each caller simply exits.
        If dgManifests.Rows.Count = 0 Then Return Nothing
        If IsNothing(dgManifests.CurrentRow) = False Then
            ' A new Haulier_Manifest is built from the ID cell alone, so checks such as Despatched
            ' and Signature come from that object, not from the grid's other columns.
            Return New Haulier_Manifest(New Guid(dgManifests.CurrentRow.Cells("ID").Value.ToString))
        End If
        Return New Haulier_Manifest(New Guid(dgManifests.Rows(0).Cells("ID").Value.ToString))
    End Function

    ''' <summary>
    ''' Opens the chosen manifest's details, as New does for a new one.
    ''' </summary>
    Private Sub cmdEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEdit.Click

        Try

            Dim dmHaulierManifest As Haulier_Manifest = SelectedManifest()
            If dmHaulierManifest Is Nothing Then Exit Sub
            ' A new details form is created for each edit; only an OK result reloads the grid.
            If New frmHaulier_Manifest_Details().ShowDialog(CurrentUser, dmHaulierManifest) = Windows.Forms.DialogResult.OK Then LoadData()

        Catch ex As Exception

            ErrorMessageBox.Show(ex, "Despatch.frmHaulier_Manifests.cmdEdit_Click", "")
            Log.Exception(CurrentUser, ex)

        End Try

    End Sub

    ''' <summary>
    ''' LOAD MANIFEST: once every despatch on the manifest is complete, the trailer checks are
    ''' recorded and the unit despatched through the audit screen.
    ''' </summary>
    Private Sub cmdLoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLoad.Click

        Try

            Dim hmManifest As Haulier_Manifest = SelectedManifest()
            If hmManifest Is Nothing Then Exit Sub

            ' A manifest already despatched cannot be loaded again.
            If hmManifest.Despatched Then
                MessageBox.Show(My.Resources.Strings.ManifestAlreadyDespatched, My.Resources.Strings.ManifestAlreadyDespatched_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            ' The COMPLETE status of the Despatch area is looked up once; each despatch on the
            ' manifest is then rebuilt from its ID and its Status compared with that status's ID.
            Dim CompleteStatus As New Status("COMPLETE", "Despatch")
            For Each drDespatch As DataRow In DalviTra.Despatch.List(Nothing, Nothing, Nothing, Nothing, hmManifest.ID, Nothing, Nothing).Rows
                ' The first despatch that is not complete stops the whole action; a manifest with
                ' no despatches passes straight to the audit dialog.
                If New DalviTra.Despatch(New Guid(drDespatch.Item("ID").ToString)).Status <> CompleteStatus.ID Then
                    MessageBox.Show(My.Resources.Strings.DespatchesNotComplete, My.Resources.Strings.DespatchesNotComplete_Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
            Next

            ' Only an OK result from the audit dialog reloads the grid, so a cancelled audit
            ' leaves the list as it was.
            If New frmDespatch_Audit().ShowDialog(CurrentUser, hmManifest) = Windows.Forms.DialogResult.OK Then LoadData()

        Catch ex As Exception

            ErrorMessageBox.Show(ex, "Despatch.frmHaulier_Manifests.cmdLoad_Click", "")
            Log.Exception(CurrentUser, ex)

        End Try

    End Sub

    ''' <summary>
    ''' REPORT: a despatched and signed-off manifest is printed, or saved as a PDF when Print To
    ''' Printer is cleared.
    ''' </summary>
    Private Sub cmdReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReport.Click

        Try

            Dim hmManifest As Haulier_Manifest = SelectedManifest()
            If hmManifest Is Nothing Then Exit Sub

            ' Checks run in order, despatched first, then signature; a despatched manifest whose
            ' signature is Nothing or zero bytes long gets the sign-off message instead.
            If Not hmManifest.Despatched Then
                MessageBox.Show(My.Resources.Strings.ManifestPrintRequiresCompletion, My.Resources.Strings.ManifestPrintRequiresCompletion_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            If hmManifest.Signature Is Nothing OrElse hmManifest.Signature.Length = 0 Then
                MessageBox.Show(My.Resources.Strings.SignOffRequired, My.Resources.Strings.SignOffRequired_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            ' The wait cursor is reset in Finally, so it is restored even when printing throws.
            Cursor = Cursors.WaitCursor
            ' The third argument is the Print To Printer choice that Load restores and
            ' chkPrintToPrinter_CheckedChanged saves.
            Haulier_Manifest_Report.Print(Me, hmManifest, chkPrintToPrinter.Checked)

        Catch ex As Exception

            ErrorMessageBox.Show(ex, "Despatch.frmHaulier_Manifests.cmdReport_Click", "")
            Log.Exception(CurrentUser, ex)

        Finally
            Cursor = Cursors.Arrow
        End Try

    End Sub

    ''' <summary>
    ''' SIGN OFF: the driver signs a despatched manifest.
    ''' </summary>
    Private Sub cmdSignOff_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSignOff.Click

        Try

            Dim hmManifest As Haulier_Manifest = SelectedManifest()
            If hmManifest Is Nothing Then Exit Sub

            ' The same not-despatched message as the report is used, so a manifest must be
            ' despatched before it can be signed.
            If Not hmManifest.Despatched Then
                MessageBox.Show(My.Resources.Strings.ManifestPrintRequiresCompletion, My.Resources.Strings.ManifestPrintRequiresCompletion_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            ' The Using block disposes the sign-off form whether or not it returns OK; only OK
            ' reloads the grid.
            Using SignOff As New frmHaulier_Manifest_Sign_Off()
                If SignOff.ShowDialog(Me, CurrentUser, hmManifest) = Windows.Forms.DialogResult.OK Then LoadData()
            End Using

        Catch ex As Exception

            ErrorMessageBox.Show(ex, "Despatch.frmHaulier_Manifests.cmdSignOff_Click", "")
            Log.Exception(CurrentUser, ex)

        End Try

    End Sub

    ''' <summary>
    ''' Searches the manifest grid
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmdSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearch.Click

        Dim sb As New System.Text.StringBuilder

        Try

            Cursor = Cursors.WaitCursor

            ' Skips the filter when nothing has been bound yet.
            If dgManifests.DataSource Is Nothing = False Then

                Dim dvManifests As DataView = dgManifests.DataSource
                ' The filter expression is built from the view and the search text and replaces
                ' any earlier filter; it lasts until the next LoadData binds a fresh, unfiltered
                ' view.
                dvManifests.RowFilter = WELTERA_Functions.Search(dvManifests, txtSearch.Text)

            End If

            txtSearch.Focus()

        Catch ex As Exception

            ErrorMessageBox.Show(ex, "Despatch.frmHaulier_Manifests.cmdSearch_Click", "")
            Log.Exception(CurrentUser, ex)

            Exit Sub

        Finally
            Cursor = Cursors.Arrow
        End Try

    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click

        Try

            If dgManifests.Rows.Count > 0 Then

                ' Same current-row-else-first-row choice as SelectedManifest, but only the ID is
                ' needed here.
                Dim guManifestID As Guid
                If IsNothing(dgManifests.CurrentRow) = False Then
                    guManifestID = New Guid(dgManifests.CurrentRow.Cells("ID").Value.ToString)
                Else
                    guManifestID = New Guid(dgManifests.Rows(0).Cells("ID").Value.ToString)
                End If

                'Verify manifest ID is not contained within settings as default pallet
                If guManifestID.ToString.ToUpper = DalviTra.Settings.Setting("Haulier_Manifest_Default", False).ToUpper Then
                    MessageBox.Show("You are not allowed to delete the default manifest", "System Record", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If


                ' Nothing is deleted unless the user answers Yes.
                If MessageBox.Show("Delete Haulier Manifest " + vbCrLf, "Confirm?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    Cursor = Cursors.WaitCursor

                    Dim dmManifest As New Haulier_Manifest(guManifestID)

                    dmManifest.Delete()

                    MessageBox.Show("Haulier manifest has been deleted", "Deleted", MessageBoxButtons.OK, MessageBoxIcon.Information)

                    ' Reloading drops the deleted manifest from the grid.
                    LoadData()
                End If

            End If

        Catch ex As Exception

            ErrorMessageBox.Show(ex, "Despatch.frmHaulier_Manifests.cmdDelete_Click", "")
            Log.Exception(CurrentUser, ex)

            Exit Sub
        Finally

            ' Finally also runs on the Exit Sub paths above, so the cursor is reset when the
            ' default manifest is refused or the user answers No.
            Cursor = Cursors.Arrow

        End Try

    End Sub

    Private Sub dgManifests_CellDoubleClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgManifests.CellDoubleClick

        Try

            If dgManifests.RowCount > 0 Then
                ' Double-clicks on the Despatches button column are skipped, so that only
                ' CellClick acts there and the edit dialog does not open as well.
                If dgManifests.Columns(e.ColumnIndex).Name <> "Despatches" Then
                    cmdEdit_Click(Me, e)
                End If
            End If

        Catch ex As Exception

            ErrorMessageBox.Show(ex, "Despatch.frmHaulier_Manifests.dgManifests_CellDoubleClick", "")
            Log.Exception(CurrentUser, ex)

        End Try

    End Sub

    Private Sub dgManifests_CellClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgManifests.CellClick

        Try
            If dgManifests.RowCount > 0 Then
                ' Only clicks in the Despatches button column act; clicking a cell makes its row
                ' current, so CurrentRow is the row whose button was pressed.
                If dgManifests.Columns(e.ColumnIndex).Name = "Despatches" Then

                    Dim dmHaulierManifest As Haulier_Manifest
                    If IsNothing(dgManifests.CurrentRow) = False Then
                        dmHaulierManifest = New Haulier_Manifest(New Guid(dgManifests.CurrentRow.Cells("ID").Value.ToString))
                    Else
                        dmHaulierManifest = New Haulier_Manifest(New Guid(dgManifests.Rows(0).Cells("ID").Value.ToString))
                    End If

                    Dim frmDespatches As New frmHaulier_Manifests_Despatches

                    frmDespatches.ShowDialog(CurrentUser, dmHaulierManifest)
                    ' The despatch form is disposed once its modal dialog closes; the grid is not
                    ' reloaded afterwards.
                    frmDespatches.Dispose()
                End If
            End If

        Catch ex As Exception

            ErrorMessageBox.Show(ex, "Despatch.frmHaulier_Manifests.dgManifests_CellClick", "")
            Log.Exception(CurrentUser, ex)

        End Try

    End Sub

    Private Sub cmdViewInspectionCheck_Click(sender As Object, e As EventArgs) Handles cmdViewInspectionCheck.Click

        Try

            If dgManifests.Rows IsNot Nothing AndAlso dgManifests.Rows.Count > 0 Then

                Dim gvRow As DataGridViewRow
                ' The first selected row wins, then the current row, then the first row, an order
                ' that differs from SelectedManifest.
                If dgManifests.SelectedRows IsNot Nothing AndAlso dgManifests.SelectedRows.Count > 0 Then
                    gvRow = dgManifests.SelectedRows(0)
                ElseIf dgManifests.CurrentRow IsNot Nothing Then
                    gvRow = dgManifests.CurrentRow
                Else
                    gvRow = dgManifests.Rows(0)
                End If


                Dim guManifestID = New Guid(gvRow.Cells("ID").Value.ToString)


                Dim dmInspectionCheck As New QA_Facility_Answer_Header(New Haulier_Manifest(guManifestID))
                ' A header whose ID is Guid.Empty is taken as no inspection check recorded for
                ' this manifest.
                If dmInspectionCheck.ID <> Guid.Empty Then
                    Dim frmChecks As New QA_Facility_Checks.frmQA_Facility_Check_Items
                    ' The header's CheckType picks the item detail passed to the checks form,
                    ' together with True and the header itself.
                    frmChecks.ShowDialog(CurrentUser, New QA_Check_Item_Detail(dmInspectionCheck.CheckType), True, dmInspectionCheck)
                Else
                    MessageBox.Show(My.Resources.Strings.InspectionCheckNotFound, My.Resources.Strings.InspectionCheckNotFound_Caption, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If

        Catch ex As Exception

            ErrorMessageBox.Show(ex, "Despatch.frmHaulier_Manifests.cmdViewInspectionCheck_Click", "")
            Log.Exception(CurrentUser, ex)

        End Try

    End Sub

    ''' <summary>
    ''' Handles the display of despatched pallets or not
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub chkDespatched_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkDespatched.CheckedChanged

        Try
            LoadData()

            ' While despatched manifests are listed, New and Delete are disabled and only Edit
            ' stays available; showing undespatched ones enables all three again.
            If chkDespatched.Checked Then
                cmdDelete.Enabled = False
                cmdEdit.Enabled = True
                cmdNew.Enabled = False
            Else
                cmdDelete.Enabled = True
                cmdEdit.Enabled = True
                cmdNew.Enabled = True
            End If
        Catch ex As Exception

            ErrorMessageBox.Show(ex, "Despatch.frmHaulier_Manifests.chkDespatched_CheckedChanged", "")
            Log.Exception(CurrentUser, ex)

        End Try
    End Sub

    ''' <summary>
    ''' Attached in Load after the first LoadData; any date change reloads the grid and so drops the
    ''' current search filter.
    ''' </summary>
    Private Sub dtpDateFrom_ValueChanged(sender As Object, e As EventArgs)

        Try
            LoadData()
        Catch ex As Exception

            ErrorMessageBox.Show(ex, "Despatch.frmHaulier_Manifests.dtpDateFrom_ValueChanged", "")
            Log.Exception(CurrentUser, ex)

        End Try

    End Sub

    Private Sub dtpDateTo_ValueChanged(sender As Object, e As EventArgs)

        Try

            LoadData()

        Catch ex As Exception

            ErrorMessageBox.Show(ex, "Despatch.frmHaulier_Manifests.dtpDateTo_ValueChanged", "")
            Log.Exception(CurrentUser, ex)

        End Try

    End Sub

    ''' <summary>
    ''' Attached in Load after the first LoadData; a haulier change reloads the grid.
    ''' </summary>
    Private Sub cboHaulier_SelectedValueChanged(sender As Object, e As EventArgs)

        Try

            LoadData()

        Catch ex As Exception

            ErrorMessageBox.Show(ex, "Despatch.frmHaulier_Manifests.cboHaulier_SelectedValueChanged", "")
            Log.Exception(CurrentUser, ex)

        End Try

    End Sub

    ''' <summary>
    ''' Changing the customer rebuilds the depot list for that customer with its own "All" row on
    ''' top, so the depot filter returns to all depots before the grid reloads.
    ''' </summary>
    Private Sub cboCustomer_SelectedValueChanged(sender As Object, e As EventArgs)

        Try

            Dim dtDepots As DataTable = Customer_Depot.List(New Guid(cboCustomer.SelectedValue.ToString()), True)
            Dim drDepotRow As DataRow = dtDepots.NewRow
            drDepotRow("Name") = "All"
            drDepotRow("ID") = Guid.Empty
            dtDepots.Rows.InsertAt(drDepotRow, 0)

            cboDepot.DataSource = dtDepots
            cboDepot.DisplayMember = "Name"
            cboDepot.ValueMember = "ID"

            LoadData()

        Catch ex As Exception

            ErrorMessageBox.Show(ex, "Despatch.frmHaulier_Manifests.cboCustomer_SelectedValueChanged", "")
            Log.Exception(CurrentUser, ex)

        End Try
    End Sub

    Private Sub cboDepot_SelectedValueChanged(sender As Object, e As EventArgs)

        Try

            LoadData()

        Catch ex As Exception

            ErrorMessageBox.Show(ex, "Despatch.frmHaulier_Manifests.cboDepot_SelectedValueChanged", "")
            Log.Exception(CurrentUser, ex)

        End Try
    End Sub

    ''' <summary>
    ''' Each toggle is written to user settings and saved at once, so the choice survives a restart
    ''' and is restored by Load.
    ''' </summary>
    Private Sub chkPrintToPrinter_CheckedChanged(sender As Object, e As EventArgs)
        Try
            'Set value
            My.Settings.HaulierManifestSignOffPrintToPrinter = chkPrintToPrinter.Checked
            'Save value
            My.Settings.Save()
        Catch ex As Exception

            ErrorMessageBox.Show(ex, "Despatch.frmHaulier_Manifests.chkPrintToPrinter_CheckedChanged", "")
            Log.Exception(CurrentUser, ex)

        End Try
    End Sub

    Private Sub cmdAudit_Click(sender As Object, e As EventArgs) Handles cmdAudit.Click
        Try

            If dgManifests.Rows.Count > 0 Then


                Dim hmManifest As Haulier_Manifest
                If IsNothing(dgManifests.CurrentRow) = False Then
                    hmManifest = New Haulier_Manifest(New Guid(dgManifests.CurrentRow.Cells("ID").Value.ToString))
                Else
                    hmManifest = New Haulier_Manifest(New Guid(dgManifests.Rows(0).Cells("ID").Value.ToString))
                End If


                ' The pallet QA check applies only to undespatched manifests; a despatched
                ' manifest goes straight on to the quantity check.
                If hmManifest.Despatched = False Then

                    If hmManifest.QACheckManifestPallets = False Then

                        MessageBox.Show(My.Resources.Strings.Manifest_Fail_Red_RAG_Msgbox_Body, My.Resources.Strings.Manifest_Fail_Red_RAG_Msgbox_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub

                    End If

                End If

                'Check if items on the manifest are at 100% or not.

                Dim bFullyDespatched As Boolean = True
                ' Every detail line of every despatch must have DespatchedQuantity equal to
                ' QuantityRequired; a line requiring 10 with 8 despatched, or with 12, marks the
                ' manifest incomplete.
                For Each drDespatch As DataRow In DalviTra.Despatch.List(Nothing, Nothing, Nothing, Nothing, hmManifest.ID, Nothing, Nothing).Rows

                    Dim dmDespatch As New DalviTra.Despatch(New Guid(drDespatch.Item("ID").ToString))

                    For Each drDespatchItem As DataRow In Despatch_Detail.List(dmDespatch.ID, Nothing).Rows

                        Dim diDespatchItem As New Despatch_Detail(New Guid(drDespatchItem("ID").ToString))

                        If diDespatchItem.QuantityRequired <> diDespatchItem.DespatchedQuantity Then
                            bFullyDespatched = False
                            ' Exit For leaves only the inner loop; the outer loop carries on over
                            ' the remaining despatches, but the flag, once False, stays False.
                            Exit For
                        End If
                    Next

                Next

                If bFullyDespatched = False Then
                    MessageBox.Show(My.Resources.Strings.Mainfest_Incomplete_Body, My.Resources.Strings.Manifest_Incomplete_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If


                Dim bManifestQuestionsAlreadyAnswered As Boolean = False
                ' Any recorded answer to a question that is enabled and not asked before pallet
                ' load counts as the manifest's questions already answered, and the audit is
                ' refused.
                Dim dtDespatchQuestionsAnswers As DataTable = Despatch_Questions_Answers.List(hmManifest.ID)
                If dtDespatchQuestionsAnswers IsNot Nothing AndAlso dtDespatchQuestionsAnswers.Rows IsNot Nothing AndAlso dtDespatchQuestionsAnswers.Rows.Count > 0 Then
                    For Each dr As DataRow In dtDespatchQuestionsAnswers.Rows
                        Dim dmDespatchQuestion = New Despatch_Questions(New Guid(dr("Question").ToString))
                        If dmDespatchQuestion.BeforePalletLoad = False AndAlso dmDespatchQuestion.Enabled = True Then
                            bManifestQuestionsAlreadyAnswered = True
                            Exit For
                        End If
                    Next
                End If

                If bManifestQuestionsAlreadyAnswered Then
                    MessageBox.Show(My.Resources.Strings.ManifestQuestionsAlreadyAnswered, My.Resources.Strings.ManifestQuestionsAlreadyAnswered_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If


                ' The custom audit opens when the second-set setting is on, or when the trailer
                ' audit is on while both the before-loading and on-creation settings are off;
                ' trailer audit on with on-creation on and second set off falls to the message
                ' below.
                If DalviTra.Settings.Setting("AskManifestQuestionsSecondSet", False) = True OrElse (DalviTra.Settings.Setting("Despatch_Trailer_Audit", False) = True AndAlso DalviTra.Settings.Setting("AskManifestQuestionsBeforeLoading", False) = False AndAlso DalviTra.Settings.Setting("AskManifestQuestionsOnCreation", False) = False) Then
                    Dim dspAudit As New frmDespatch_Audit_Custom
                    ' The manifest's despatched state is passed in along with True; the dialog
                    ' result is not checked and the grid is not reloaded.
                    dspAudit.ShowDialog(CurrentUser, hmManifest, hmManifest.Despatched, True)
                    dspAudit.Dispose()
                Else
                    'Manifest Questions are not enabled in the settings file, so don't allow the user to perform the action.
                    MessageBox.Show(My.Resources.Strings.ManifestQuestionsNotRequired, My.Resources.Strings.ManifestQuestionsNotRequired_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If

            End If

        Catch ex As Exception

            ErrorMessageBox.Show(ex, "Despatch.frmHaulier_Manifests.cmdAudit_Click", "")
            Log.Exception(CurrentUser, ex)

        End Try
    End Sub
End Class
