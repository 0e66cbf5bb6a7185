' Looks up a packaging stock batch by the number typed in, then shows its details, its change
' history and its QA checks. Show(User) stores the user that error logging and the QA detail
' dialog receive. The Trace button handler loads the batch, fills the labels, binds both grids and
' only then formats their columns. Clicking a QA check row opens a modal detail dialog for that
' check. Errors are shown in a message box and logged against the current user.
Imports DalviTra

Partial Public Class frmPackagingTraceability
    ''' <summary>
    ''' Holds the batch being shown; it is reset at the start of every trace and left Nothing when
    ''' the lookup fails.
    ''' </summary>
    Private PackagingStock As Packaging_Stock
    ''' <summary>
    ''' Set only through Show(User); if the form is opened any other way it stays Nothing.
    ''' </summary>
    Private CurrentUser As User

    Public Sub New()
        InitializeComponent()
        ' cmdTrace_Click has no Handles clause, so this line is its only wiring.
        AddHandler cmdTrace.Click, AddressOf cmdTrace_Click
    End Sub

    ''' <summary>
    ''' Hides the base Show so the user is stored before the form appears.
    ''' </summary>
    Public Overloads Sub Show(ByVal User As User)
        CurrentUser = User
        MyBase.Show()
    End Sub

    ''' <summary>
    ''' Hides the ID columns and right aligns the numeric columns
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub AddFormatToColumn()
        Try
            ' The QA grid's formatting and both spacer columns sit inside this guard on the
            ' history grid alone.
            If dgvBatchHistory.Columns.Count > 0 Then
                For Each CurrentColumn As DataGridViewColumn In dgvBatchHistory.Columns
                    ' Guid columns are hidden, integer and decimal columns are right aligned, and
                    ' other types keep their defaults.
                    If CurrentColumn.ValueType Is GetType(Guid) Then
                        CurrentColumn.Visible = False
                    ElseIf CurrentColumn.ValueType Is GetType(Integer) Or CurrentColumn.ValueType Is GetType(Long) Or CurrentColumn.ValueType Is GetType(Decimal) Then
                        CurrentColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    End If
                Next

                For Each CurrentColumn As DataGridViewColumn In dgvQAChecks.Columns
                    If CurrentColumn.ValueType Is GetType(Guid) Then
                        CurrentColumn.Visible = False
                    ElseIf CurrentColumn.ValueType Is GetType(Integer) Or CurrentColumn.ValueType Is GetType(Long) Or CurrentColumn.ValueType Is GetType(Decimal) Then
                        CurrentColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    End If
                Next

                'Adds in a spacer column to stop this enlarging while expanding the last column
                If dgvBatchHistory.Columns("Spacer") Is Nothing Then
                    ' This runs after every trace, so checking by name keeps each grid to a single
                    ' spacer.
                    dgvBatchHistory.Columns.Add("Spacer", String.Empty)
                    dgvBatchHistory.Columns("Spacer").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                End If
                If dgvQAChecks.Columns("Spacer") Is Nothing Then
                    dgvQAChecks.Columns.Add("Spacer", String.Empty)
                    dgvQAChecks.Columns("Spacer").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                End If
            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message, "Supplier_Maintenance.frmPackagingTraceability.AddFormatToColumn", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub dgvQAChecks_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvQAChecks.CellClick
        Try
            If dgvQAChecks.RowCount > 0 AndAlso e.RowIndex >= 0 Then
                ' Header clicks (negative row index) are ignored. A
                ' missing or non-Guid ID throws and lands in the Catch.
                Dim QaChecks As New QA_Checks_Packaging(New Guid(dgvQAChecks.CurrentRow.Cells("ID").Value.ToString))
                ' Using disposes the dialog once its modal ShowDialog returns.
                Using CheckDetail As New QA_Checks.frmCheck_Answer_Detail

                    CheckDetail.ShowDialog(CurrentUser, QaChecks, "")
                End Using
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Supplier_Maintenance.frmPackagingTraceability.dgvQAChecks_CellClick", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdCancle_Click(sender As Object, e As EventArgs) Handles cmdCancle.Click
        Me.Close()
    End Sub

    Private Sub frmPackagingTraceability_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Load fires once per form instance, so each grid gets one KeyUp handler.
        AddHandler dgvBatchHistory.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp
        AddHandler dgvQAChecks.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp

    End Sub

    ''' <summary>
    ''' Traces the packaging batch whose number is entered: its details, its history and its QA
    ''' checks.
    ''' </summary>
    Private Sub cmdTrace_Click(sender As Object, e As EventArgs)
        Try
            Cursor = Cursors.WaitCursor
            Dim Number As Integer
            PackagingStock = Nothing
            ' Example: " 42 " trims and parses to 42 and loads batch 42, while "0", "-3" or "abc"
            ' leave PackagingStock as Nothing.
            If Integer.TryParse(txtPackagingNumber.Text.Trim, Number) AndAlso Number > 0 Then PackagingStock = New Packaging_Stock(Number)
            ' OrElse skips reading ID when nothing was loaded; a parsed number whose load yields
            ' Guid.Empty counts as not found.
            If PackagingStock Is Nothing OrElse PackagingStock.ID = Guid.Empty Then
                PackagingStock = Nothing
                MessageBox.Show(My.Resources.Strings.InvalidBatchNumber_Body, My.Resources.Strings.InvalidBatchNumber_Caption, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            lblBatchNumber.Text = PackagingStock.Number.ToString
            ' Product, creator and supplier names each come from a separate object built from the
            ' stored ID.
            lblProduct.Text = New Product(PackagingStock.Product).Name
            ' The date pattern is fixed, but "#,##0.##" shows up to two decimals with culture
            ' separators, e.g. 1234.5 gives "1,234.5".
            lblValidFrom.Text = PackagingStock.ValidFrom.ToString("dd/MM/yyyy")
            lblValidTo.Text = PackagingStock.ValidTo.ToString("dd/MM/yyyy")
            lblOriginalQuantity.Text = PackagingStock.OriginalQuantity.ToString("#,##0.##")
            lblQuantity.Text = PackagingStock.Quantity.ToString("#,##0.##")
            lblManufacturerBatchNumber.Text = PackagingStock.ManufacturerBatchNo
            lblCreatedDate.Text = PackagingStock.Created.ToString("dd/MM/yyyy HH:mm")
            lblCreatedBy.Text = New User(PackagingStock.CreatedBy).Name
            lblSupplier.Text = New Supplier(PackagingStock.Supplier).Name
            chkValid.Checked = PackagingStock.Valid

            ' A new DataView replaces whatever the previous trace bound.
            dgvBatchHistory.DataSource = New DataView(Logs_PackagingStock.List(PackagingStock.ID))
            dgvQAChecks.DataSource = New DataView(QA_Checks_Packaging.List(Nothing, Nothing, False, PackagingStock.ID))
            ' Must follow the binding, because the columns it formats come from the new data
            ' sources.
            AddFormatToColumn()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Traceability.frmPackagingTraceability.cmdTrace_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        Finally
            ' The Finally block also runs on the Exit Sub path, so the cursor is restored after an
            ' invalid number too.
            Cursor = Cursors.Default
        End Try
    End Sub
End Class
