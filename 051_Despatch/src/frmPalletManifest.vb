' Shows a despatch's products and its pallets in three grids and lets the user add or edit
' pallets, search them, and print or export a pallet manifest report. ShowDialog stores the user
' and despatch, and Load then calls LoadData, which binds the products and pallets grids. It also
' fills the pallet-products grid for the current pallet through dgvPallets_SelectionChanged. After
' the add and edit dialogs close, LoadData rebuilds every view, and the search box filters all
' three views with the same text.
Imports System.Text
Public Class frmPalletManifest

#Region "Property Variables"

    ''' <summary>
    ''' Passed to every error log call, so it is set before the base dialog opens and Load runs.
    ''' </summary>
    Protected CurrentUser As DalviTra.User

    ''' <summary>
    ''' Holds the current Despatch record
    ''' </summary>
    Protected Despatch As DalviTra.Despatch
    ''' <summary>
    ''' Back the grids so that search can set a RowFilter on each one without requerying.
    ''' </summary>
    Protected dvProdcts As DataView
    Protected dvPallets As DataView
    Protected dvPalletProducts As DataView

#End Region

    ''' <summary>
    ''' Sets current user and calls default ShowDialog method.
    ''' </summary>
    ''' <param name="objCurrentUser">Current User. This is used for logging</param>
    ''' <returns>Result of MyBase ShowDialog method.</returns>
    Public Shadows Function ShowDialog(ByVal objCurrentUser As DalviTra.User,
                                       ByVal objDespatch As DalviTra.Despatch) As DialogResult
        Try

            CurrentUser = objCurrentUser

            Me.Despatch = objDespatch

            ' ShowDialog raises Load, which reads Despatch, so both fields must be assigned before
            ' this call. Callers must use this overload rather than the hidden base method.
            Return MyBase.ShowDialog()
        Catch ex As Exception
            Interfaces.ErrorMessageBox.Show(ex, "Sales.Despatch.frmPalletManifest.ShowDialog", My.Resources.Strings.ErrorTitle)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Function

    Private Sub frmPalletManifest_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            LoadData()

            AddHandler dgvDespatchProducts.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp
            AddHandler dgvPalletProducts.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp
            AddHandler dgvPallets.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp
            ' Attached only after the first LoadData, so the initial binding does not fire it.
            ' That is why LoadData calls the handler itself.
            AddHandler dgvPallets.SelectionChanged, AddressOf dgvPallets_SelectionChanged
        Catch ex As Exception
            Interfaces.ErrorMessageBox.Show(ex, "Sales.Despatch.frmPalletManifest.frmPalletManifest_Load", My.Resources.Strings.ErrorTitle)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub LoadData()
        Try
            lblTitle.Text = String.Format(My.Resources.Strings.Despatch_Title_With_Number, Me.Despatch.Number)

            ' Cleared first so that when the despatch has no pallets, the products of a pallet
            ' shown before a reload do not stay visible.
            dgvPalletProducts.DataSource = Nothing

            dvProdcts = New DataView(DalviTra.Despatch_Pallet_Build.ProductList(Me.Despatch))
            dvPallets = New DataView(DalviTra.Despatch_Pallet_Build.List(Me.Despatch))

            dgvDespatchProducts.DataSource = dvProdcts
            dgvPallets.DataSource = dvPallets

            ' The extra column must be in each table before AddSpacerColumns runs, because that
            ' method only acts when the grid already contains a "Spacer" column.
            dvProdcts.Table.Columns.Add("Spacer")
            dvPallets.Table.Columns.Add("Spacer")
            AddSpacerColumns(dgvPallets)
            AddSpacerColumns(dgvDespatchProducts)

            Common_Tasks.DataGridView.Format(dgvDespatchProducts)
            Common_Tasks.DataGridView.Format(dgvPallets)

            ' Relies on the pallet list having a column named "Number of Products"; the grid then
            ' shows the resource text as its header.
            dgvPallets.Columns("Number of Products").HeaderText = My.Resources.Strings.Product_No

            If dgvPallets.Rows.Count > 0 Then
                ' Fills the pallet-products grid for the current row, or for the first row when
                ' there is no current row.
                dgvPallets_SelectionChanged(Me, Nothing)
            End If

            Common_Tasks.DataGridView.Format(dgvPalletProducts)

            txtSearch.Text = String.Empty
        Catch ex As Exception
            ' Appends the method name to the message, so "X" becomes "X | LoadData". The caller's
            ' catch then shows and logs it.
            Throw New Exception(String.Format("{0} | {1}", ex.Message, "LoadData"), ex)
        End Try
    End Sub

    ''' <summary>
    ''' Adds a spacer column to prevent extra spaces
    ''' </summary>
    Protected Sub AddSpacerColumns(ByVal Grid As DataGridView)
        Try
            ' Does nothing for an unbound grid or one without the column. When it acts, the
            ' blank-header column takes the leftover width.
            If Grid.DataSource IsNot Nothing AndAlso Grid.Columns.Contains("Spacer") Then
                Grid.Columns("Spacer").HeaderText = String.Empty
                Grid.Columns("Spacer").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            End If
        Catch ex As Exception
            Throw New Exception(String.Format("{0} | {1}", ex.Message, "AddSpacerColumns"), ex)
        End Try
    End Sub

    Private Sub dgvPallets_SelectionChanged(sender As Object, e As EventArgs)
        Try


            Dim Pallet As DalviTra.Despatch_Pallet_Build

            ' The "ID" cell holds the pallet key as text, which is parsed into a Guid to load the
            ' pallet. With no rows, the grid is left as it was.
            If dgvPallets.CurrentRow IsNot Nothing Then
                Pallet = New DalviTra.Despatch_Pallet_Build(New Guid(dgvPallets.CurrentRow.Cells("ID").Value.ToString))
            ElseIf dgvPallets.Rows.Count > 0 Then
                Pallet = New DalviTra.Despatch_Pallet_Build(New Guid(dgvPallets.Rows(0).Cells("ID").Value.ToString))
            Else
                Exit Sub
            End If

            dvPalletProducts = New DataView(DalviTra.Despatch_Pallet_Build_Detail.List(Pallet))
            dgvPalletProducts.DataSource = dvPalletProducts


            ' Each selection builds a new view, so the spacer column is added to the table this
            ' call has just loaded.
            dvPalletProducts.Table.Columns.Add("Spacer")
            AddSpacerColumns(dgvPalletProducts)


        Catch ex As Exception
            Interfaces.ErrorMessageBox.Show(ex, "Sales.Despatch.frmPalletManifest.dgvPallets_RowEnter", My.Resources.Strings.ErrorTitle)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

#Region "Add Pallet"

    Private Sub btnAddPallet_Click(sender As Object, e As EventArgs) Handles btnAddPallet.Click
        Try
            Dim dlg As New frmPalletManifest_Detail

            ' LoadData runs whatever the dialog returns, so the grids always reflect the stored
            ' state.
            dlg.ShowDialog(CurrentUser, Me.Despatch)
            dlg.Dispose()

            LoadData()
        Catch ex As Exception
            Interfaces.ErrorMessageBox.Show(ex, "Sales.Despatch.frmPalletManifest.btnAddPallet_Click", My.Resources.Strings.ErrorTitle)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

#End Region

#Region "Edit Pallet"

    Private Sub btnEditPallet_Click(sender As Object, e As EventArgs) Handles btnEditPallet.Click
        Try
            Dim dgvRow As DataGridViewRow

            ' Uses the same row choice as the selection handler, so the pallet edited is the one
            ' whose products are shown.
            If dgvPallets.CurrentRow IsNot Nothing Then
                dgvRow = dgvPallets.CurrentRow
            ElseIf dgvPallets.Rows.Count > 0 Then
                dgvRow = dgvPallets.Rows(0)
            Else
                Exit Sub
            End If

            Dim Pallet As New DalviTra.Despatch_Pallet_Build(New Guid(dgvRow.Cells("ID").Value.ToString))

            Dim dlg As New frmPalletManifest_Detail

            dlg.ShowDialog(CurrentUser, Me.Despatch, Pallet)
            dlg.Dispose()

            LoadData()
        Catch ex As Exception
            Interfaces.ErrorMessageBox.Show(ex, "Sales.Despatch.frmPalletManifest.btnEditPallet_Click", My.Resources.Strings.ErrorTitle)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

#End Region

#Region "Form Tasks"

#Region "Title Bar"

    Private Sub frmPalletManifest_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here.
        Me.Dispose()
    End Sub

#End Region

#End Region

#Region "Print"

    Private Sub btnPrint_Click(sender As Object, e As EventArgs) Handles btnPrint.Click
        Try
            Dim ID As Guid

            ' The report takes the despatch ID rather than the selected pallet. Printing only
            ' needs at least one pallet row to exist.
            If dgvPallets.Rows.Count > 0 Then
                ID = Me.Despatch.ID
            Else 'nothing to print:
                Exit Sub
            End If

            Me.Cursor = Cursors.WaitCursor

            Dim sReportFilename As String = "Pallet_Manifest.rpt"

            Dim sReportFile As String = String.Format("{0}\Reports\{1}", My.Application.Info.DirectoryPath, sReportFilename)
            If IO.File.Exists(sReportFile) Then

                Dim doc As New CrystalDecisions.CrystalReports.Engine.ReportDocument
                Try

                doc.Load(sReportFile)
                ' The helper returns the document with its connection set, and the result replaces
                ' doc.
                doc = Reports.Connections.CrystalConnectionString(doc)

                If ID <> Nothing Then
                    ' The ID is sent in braced Guid form.
                    doc.SetParameterValue("@ID", "{" & ID.ToString & "}")
                Else
                    ' Leaving here still runs the inner Finally, which closes and disposes the
                    ' report, and the outer Finally, which restores the cursor.
                    Exit Sub
                End If

                doc.SetParameterValue("CompanyName", DalviTra.Settings.Setting("LicensedTo", False))

                If chkReportToPrinter.Checked Then
                    ' Prints one collated copy; start and end page 0 print every page.
                    doc.PrintToPrinter(1, True, 0, 0)
                Else
                    Using sdig As New SaveFileDialog
                    ' The time uses hyphens because colons cannot appear in Windows file names.
                    sdig.FileName = String.Format("{0} {1}.pdf", "Pallet Manifest", Format(Now, "yyyy-MM-dd HH-mm-ss"))
                    sdig.Filter = "*.pdf|*.pdf"
                    If sdig.ShowDialog() = DialogResult.OK Then
                        doc.ExportToDisk(CrystalDecisions.[Shared].ExportFormatType.PortableDocFormat, sdig.FileName)
                    End If
                    End Using
                End If

                Finally
                    doc.Close()
                    doc.Dispose()
                End Try

            Else
                MessageBox.Show(String.Format("The report template cannot be found: {0}{1}", vbNewLine, sReportFile), "404 File not found", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

        Catch myex As CrystalDecisions.CrystalReports.Engine.DataSourceException
            Interfaces.ErrorMessageBox.Show(myex, "Sales.Despatch.frmPalletManifest.btnPrint_Click", My.Resources.Strings.ErrorTitle)
            DalviTra.Log.Exception(CurrentUser, myex)
        Catch ex As Exception
            Interfaces.ErrorMessageBox.Show(ex, "Sales.Despatch.frmPalletManifest.btnPrint_Click", My.Resources.Strings.ErrorTitle)
            DalviTra.Log.Exception(CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub

#End Region

#Region "Search"

    Private Sub btnSearch_Click(sender As Object, e As EventArgs) Handles btnSearch.Click
        Try
            ' Reuses the key handler with this button as sender and no event args.
            txtSearch_KeyPress(btnSearch, Nothing)
        Catch ex As Exception
            Interfaces.ErrorMessageBox.Show(ex, "Sales.Despatch.frmPalletManifest.btnSearch_Click", My.Resources.Strings.ErrorTitle)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub txtSearch_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtSearch.KeyPress
        Dim sb As New StringBuilder

        Try
            Me.Cursor = Cursors.WaitCursor

            ' And binds tighter than OrElse, so the test reads: button, or (text box and Enter,
            ' character 13). A button click short-circuits before e is read, so the missing args
            ' are never touched.
            If sender Is btnSearch OrElse sender Is txtSearch And e.KeyChar = Convert.ToChar(13) Then

                ' Each view is null until it is first loaded (the pallet-products view until a
                ' pallet is selected), hence the checks. The same text filters all three views.
                If dvProdcts IsNot Nothing Then dvProdcts.RowFilter = DalviTra.WELTERA_Functions.Search(dvProdcts, txtSearch.Text)

                If dvPallets IsNot Nothing Then dvPallets.RowFilter = DalviTra.WELTERA_Functions.Search(dvPallets, txtSearch.Text)

                If dvPalletProducts IsNot Nothing Then dvPalletProducts.RowFilter = DalviTra.WELTERA_Functions.Search(dvPalletProducts, txtSearch.Text)
                ' Returns focus to the box so the user can type the next search straight away.
                txtSearch.Focus()

            End If

        Catch ex As Exception
            Interfaces.ErrorMessageBox.Show(ex, "Sales.Despatch.frmPalletManifest.txtSearch_KeyPress", My.Resources.Strings.ErrorTitle)
            DalviTra.Log.Exception(CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub

#End Region

End Class
