' Lets the user create or edit one product specification: its header fields, an image, an
' attachment file, and a grid of detail lines. Load fills the customer and product group combos,
' then LoadDetails copies the header into the controls and binds a DataView of detail rows to the
' grid. cmdSave copies the controls back, saves the header first and then saves each detail row
' under the header's ID. Specification, dvDetails and the two image flags are shared between the
' handlers. ShowDialog(User, Spec) must set Specification before Load runs, because LoadDetails
' reads it.
Imports System.IO
Imports DalviTra
Public Class frmProduct_Specification

#Region "Fields & Props"
    ''' <summary>
    ''' Set by the Show and ShowDialog overloads; its ID is passed to the header's Save, and it is
    ''' passed to every Log.Exception call.
    ''' </summary>
    Protected Property CurrentUser As User
    ''' <summary>
    ''' Nothing means a new specification; cmdSave_Click or cmdAttachmentBrowse_Click creates the
    ''' header on first need, and each later step reuses that instance.
    ''' </summary>
    Protected Property Specification As Product_Specification_Header
    ''' <summary>
    ''' Bound to dgvDetails; rows are added and deleted through it, and cmdSave_Click walks it to
    ''' save each detail line.
    ''' </summary>
    Protected Property dvDetails As DataView
    ''' <summary>
    ''' Set only by a successful browse; on save the picture is encoded as PNG only when this is
    ''' True and booImagesCleared is False.
    ''' </summary>
    Protected Property booImagesChanged As Boolean = False
    ''' <summary>
    ''' Takes precedence over booImagesChanged: clear after browse saves no image, while browse
    ''' after clear resets this to False and saves the new picture.
    ''' </summary>
    Protected Property booImagesCleared As Boolean = False
    ''' <summary>
    ''' Temp copies written by cmdAttachmentView_Click, deleted when the form closes.
    ''' </summary>
    Protected tmpFileCleanup As New List(Of String)

#End Region

#Region "Initialisation"
    ''' <summary>
    ''' The user is stored before the dialog opens, so Load and every handler can log against it; a
    ''' new specification is assumed because Specification stays Nothing.
    ''' </summary>
    Public Overloads Function ShowDialog(User As User) As DialogResult
        Try
            Me.CurrentUser = User
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Product_Specification.frmProduct_Specification.ShowDialog", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(Me.CurrentUser, ex)
        End Try
        Return Me.ShowDialog()
    End Function
    ''' <summary>
    ''' Specification is assigned before ShowDialog so that Load, through LoadDetails, fills the
    ''' controls from this header.
    ''' </summary>
    Public Overloads Function ShowDialog(User As User, Spec As Product_Specification_Header) As DialogResult
        Try
            Me.CurrentUser = User
            Me.Specification = Spec
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Product_Specification.frmProduct_Specification.ShowDialog", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(Me.CurrentUser, ex)
        End Try
        Return Me.ShowDialog()
    End Function
    ''' <summary>
    ''' Non-modal variant; no header is passed, so the form always starts on a new specification.
    ''' </summary>
    Public Overloads Sub Show(User As User)
        Try
            Me.CurrentUser = User
            Me.Show()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Product_Specification.frmProduct_Specification.Show", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Each temp file is set back to Normal first, because cmdAttachmentView_Click marked it
    ''' read-only and File.Delete fails on read-only files. Each file has its own empty catch, so a
    ''' file still open in a viewer is left behind without stopping the rest.
    ''' </summary>
    Private Sub frmProduct_Specification_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Try
            For Each tmp As String In tmpFileCleanup
                Try
                    File.SetAttributes(tmp, FileAttributes.Normal)
                    File.Delete(tmp)
                Catch ex As Exception

                End Try
            Next
        Catch ex As Exception

        End Try
        MyBase.Dispose()
    End Sub

    Private Sub frmProduct_Specification_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            Me.lblNumber.Text = "New Specification"

            ' An "Any Customer" row with ID Guid.Empty is put at index 0, so it is listed first.
            ' Choosing it stores Guid.Empty as the customer on save and shows the orange light in
            ' cboCustomer_SelectedValueChanged.
            Dim tbl As DataTable = DalviTra.Customer.List(True, Nothing)

            Dim row As DataRow = tbl.NewRow()
            row.Item("ID") = Guid.Empty
            row.Item("Name") = "Any Customer"

            tbl.Rows.InsertAt(row, 0)

            Me.cboCustomer.DataSource = tbl
            Me.cboCustomer.DisplayColumns = "Name"
            Me.cboCustomer.ValueMember = "ID"

            ' When editing, the header's own product group is passed to the list call; a new
            ' specification passes Nothing there.
            If Specification Is Nothing Then
                Me.cboProductGroup.DataSource = Product_Group.ProductGroups(True, Nothing, Nothing, True)
            Else
                Me.cboProductGroup.DataSource = Product_Group.ProductGroups(True, Nothing, Specification.ProductGroup, True)
            End If

            Me.cboProductGroup.DisplayColumns = "Name"
            Me.cboProductGroup.ValueMember = "ID"

            ' Called after both combos have their DataSource, so the SelectedValue assignments in
            ' LoadDetails can match rows.
            LoadDetails()

            AddHandler dgvDetails.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Product_Specification.frmProduct_Specification.frmProduct_Specification_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub

#End Region

#Region "Methods"

    ''' <summary>
    ''' Both branches bind a table from Product_Specification_Detail.List, because the column setup
    ''' below looks up the Name, Min Value, Max Value and Ranged Type columns by name. A new
    ''' specification lists against Guid.Empty. Any failure is wrapped and rethrown, so the caller's
    ''' handler shows and logs it.
    ''' </summary>
    Protected Sub LoadDetails()
        Try
            If Me.Specification IsNot Nothing Then
                Me.txtRef.Text = Me.Specification.Reference
                Me.lblNumber.Text = Me.Specification.Number.ToString
                Me.cboCustomer.SelectedValue = Me.Specification.Customer
                Me.cboProductGroup.SelectedValue = Me.Specification.ProductGroup
                Me.dtpValidFrom.Value = Me.Specification.ValidFrom
                Me.dtpValidTo.Value = Me.Specification.ValidTo
                Me.chkEnabled.Checked = Me.Specification.Enabled

                ' A header without image bytes shows the placeholder resource, the same one
                ' cmdImageClear_Click uses.
                If Me.Specification.Image Is Nothing Then
                    Me.imgImage.Image = My.Resources.Info_100x100px
                Else
                    ' The MemoryStream is not disposed; a GDI+ image read from a stream needs that
                    ' stream open for the image's lifetime.
                    Me.imgImage.Image = Image.FromStream(New MemoryStream(Me.Specification.Image))
                End If


                Me.dvDetails = New DataView(Product_Specification_Detail.List(Me.Specification.ID))

                ' The button depends only on the stored name, because the attachment bytes may not
                ' be loaded yet; cmdAttachmentView_Click reloads them when needed.
                Me.cmdAttachmentView.Enabled = (Me.Specification.AttachmentName <> String.Empty)
                Me.lblAttachmentName.Text = Me.Specification.AttachmentName
            Else
                Me.dvDetails = New DataView(Product_Specification_Detail.List(Guid.Empty))
                Me.cmdAttachmentView.Enabled = False
                Me.lblAttachmentName.Text = String.Empty
            End If

            Me.dgvDetails.DataSource = Me.dvDetails

            ' A 150 pixel floor keeps the three text columns readable while the Spacer column
            ' takes the rest of the width.
            Dim msize As Integer = 150
            Me.dgvDetails.Columns.Item("Name").MinimumWidth = msize
            Me.dgvDetails.Columns.Item("Min Value").MinimumWidth = msize
            Me.dgvDetails.Columns.Item("Max Value").MinimumWidth = msize

            ' The guard keeps a second call from adding a duplicate column. The unbound, read-only
            ' Spacer fills the remaining grid width.
            If Not Me.dgvDetails.Columns.Contains("Spacer") Then
                Me.dgvDetails.Columns.Add("Spacer", String.Empty)
                Me.dgvDetails.Columns.Item("Spacer").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                Me.dgvDetails.Columns.Item("Spacer").HeaderText = String.Empty
                Me.dgvDetails.Columns.Item("Spacer").ReadOnly = True
            End If


            ' Numeric columns are right aligned, both cells and header. Every column typed as Guid
            ' is hidden, so key columns do not appear in the grid.
            For Each col As DataGridViewColumn In Me.dgvDetails.Columns
                If col.ValueType Is GetType(Decimal) Then
                    col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    col.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                ElseIf col.ValueType Is GetType(Integer) Then
                    col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    col.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                ElseIf col.ValueType Is GetType(Guid) Then
                    col.Visible = False
                End If
            Next

            Me.dgvDetails.Refresh()

            ' Setting DataSource does not raise CellValueChanged for loaded values, so the handler
            ' is replayed once per row on its Ranged Type cell. This sets each Max Value cell's
            ' read-only state and colour to match the data.
            For Each row As DataGridViewRow In Me.dgvDetails.Rows
                dgvDetails_CellValueChanged(Me, New DataGridViewCellEventArgs(row.Cells("Ranged Type").ColumnIndex, row.Index))
            Next

        Catch ex As Exception
            Throw New Exception($"{ex.Message} | Product_Specification.frmProduct_Specification.LoadDetails", ex)
        End Try
    End Sub

#End Region

#Region "Control Events"

    ''' <summary>
    ''' The reference is the only check that blocks a save; it is the same test that turns the
    ''' txtRef lights red. The header is saved before the details, so a new detail row can take the
    ''' header's ID.
    ''' </summary>
    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Try
            If Me.txtRef.Text.Trim.Length = 0 Then
                MessageBox.Show("Please enter a reference/name for this product specification", "Missing Referance", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            If Me.Specification Is Nothing Then
                Me.Specification = New Product_Specification_Header
            End If

            Me.Specification.Reference = Me.txtRef.Text.Trim
            ' SelectedValue is turned into a Guid through its string form; "Any Customer" yields
            ' Guid.Empty.
            Me.Specification.Customer = New Guid(Me.cboCustomer.SelectedValue.ToString)
            Me.Specification.ProductGroup = New Guid(Me.cboProductGroup.SelectedValue.ToString)
            Me.Specification.Enabled = Me.chkEnabled.Checked
            ' The time part is dropped, so both dates are stored as whole days.
            Me.Specification.ValidFrom = Me.dtpValidFrom.Value.Date
            Me.Specification.ValidTo = Me.dtpValidTo.Value.Date

            ' Three cases: browsed and not cleared saves PNG bytes of the displayed picture;
            ' cleared saves Nothing; untouched leaves Image as loaded. Example: browse then clear
            ' gives True and True, so Nothing is stored.
            If booImagesChanged And (Not booImagesCleared) Then
                Dim ms As New IO.MemoryStream
                Me.imgImage.Image.Save(ms, Imaging.ImageFormat.Png)
                Me.Specification.Image = ms.ToArray
            ElseIf booImagesCleared Then
                Me.Specification.Image = Nothing
            End If

            Me.Specification.Save(Me.CurrentUser.ID)
            ' Shows whatever number the header holds after Save, so a new specification now
            ' displays its number.
            Me.lblNumber.Text = Me.Specification.Number.ToString

            For Each row As DataRowView In dvDetails
                Dim spcDetail As Product_Specification_Detail

                ' A DBNull ID marks a row added in the grid and never saved; it becomes a new
                ' detail linked to the header. Rows with an ID are loaded by that ID and
                ' overwritten.
                If row.Item("ID") Is DBNull.Value Then
                    spcDetail = New Product_Specification_Detail
                    spcDetail.Header = Me.Specification.ID
                Else
                    spcDetail = New Product_Specification_Detail(New Guid(row.Item("ID").ToString))
                End If

                ' Empty cells get fixed values: empty text for Name, Min Value and Max Value,
                ' False for Ranged Type, and 400 for Sort Order.
                If row.Item("Name") Is DBNull.Value Then
                    spcDetail.Name = String.Empty
                Else
                    spcDetail.Name = Convert.ToString(row.Item("Name"))
                End If

                If row.Item("Ranged Type") Is DBNull.Value Then
                    spcDetail.RangeType = False
                Else
                    spcDetail.RangeType = Convert.ToBoolean(row.Item("Ranged Type"))
                End If

                If row.Item("Min Value") Is DBNull.Value Then
                    spcDetail.MinValue = String.Empty
                Else
                    spcDetail.MinValue = Convert.ToString(row.Item("Min Value"))
                End If

                If row.Item("Max Value") Is DBNull.Value Then
                    spcDetail.MaxValue = String.Empty
                Else
                    spcDetail.MaxValue = Convert.ToString(row.Item("Max Value"))
                End If

                If row.Item("Sort Order") Is DBNull.Value Then
                    spcDetail.SortOrder = 400
                Else
                    spcDetail.SortOrder = Convert.ToInt32(row.Item("Sort Order"))
                End If

                spcDetail.Save()

                ' The saved ID is written back into the row, so pressing Save again loads that
                ' detail by ID instead of creating another one.
                row.Item("ID") = spcDetail.ID.ToString
            Next

            MessageBox.Show($"Saved under number {Me.Specification.Number.ToString}", "Saved", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' In a modal dialog, setting DialogResult closes the form and returns OK to the caller
            ' of ShowDialog.
            Me.DialogResult = DialogResult.OK
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Product_Specification.frmProduct_Specification.cmdSave_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Closes without saving; the header and detail changes held in memory are discarded, but
    ''' detail deletions have already reached the database.
    ''' </summary>
    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        Try
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Product_Specification.frmProduct_Specification.cmdCancel_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Only booImagesCleared is set; booImagesChanged keeps its value, and the cleared flag decides
    ''' the outcome at save time.
    ''' </summary>
    Private Sub cmdImageClear_Click(sender As Object, e As EventArgs) Handles cmdImageClear.Click
        Try
            Me.imgImage.Image = My.Resources.Info_100x100px
            booImagesCleared = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Product_Specification.frmProduct_Specification.cmdImageClear_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' The file is read fully into memory, so the chosen file is not held open. The previous
    ''' picture is disposed only after the new one is in place.
    ''' </summary>
    Private Sub cmdImageBrowse_Click(sender As Object, e As EventArgs) Handles cmdImageBrowse.Click
        Try
            Dim ofd As New OpenFileDialog
            ofd.Multiselect = False
            ofd.Filter = "Image Files(jpg, jpeg, png, gif)|*.jpg;*.jpeg;*.png;*.gif"

            If ofd.ShowDialog = DialogResult.OK Then
                If File.Exists(ofd.FileName) Then
                    Dim oldImage As Image = Me.imgImage.Image
                    Me.imgImage.Image = Image.FromStream(New MemoryStream(File.ReadAllBytes(ofd.FileName)))
                    If oldImage IsNot Nothing Then oldImage.Dispose()
                    booImagesCleared = False
                    booImagesChanged = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Product_Specification.frmProduct_Specification.cmdImageBrowse_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub
    ''' <summary>
    ''' After AddNew the handler is replayed for the last grid row, expected to be the new one. Its
    ''' empty Ranged Type makes Max Value start read-only.
    ''' </summary>
    Private Sub cmdAddDetail_Click(sender As Object, e As EventArgs) Handles cmdAddDetail.Click
        Try
            Me.dvDetails.AddNew()
            dgvDetails_CellValueChanged(Me.cmdAddDetail, New DataGridViewCellEventArgs(Me.dgvDetails.Columns.Item("Ranged Type").Index, (Me.dgvDetails.RowCount - 1)))
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Product_Specification.frmProduct_Specification.cmdAddDetail_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub
    ''' <summary>
    ''' A row that has an ID is deleted from the database at once, before any Save, so Cancel does
    ''' not bring it back. A row with no ID is only removed from the view. The grid's row index is
    ''' used as the view index.
    ''' </summary>
    Private Sub cmdRemoveDetail_Click(sender As Object, e As EventArgs) Handles cmdRemoveDetail.Click
        Try
            If Me.dvDetails.Count > 0 Then
                Dim spcDetl As Product_Specification_Detail

                If Me.dgvDetails.CurrentRow.Cells.Item("ID").Value IsNot DBNull.Value Then
                    spcDetl = New Product_Specification_Detail(New Guid(Me.dgvDetails.CurrentRow.Cells.Item("ID").Value.ToString))
                    If spcDetl.ID <> Guid.Empty Then
                        spcDetl.Delete()
                    End If
                End If

                Me.dvDetails.Delete(Me.dgvDetails.CurrentRow.Index)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Product_Specification.frmProduct_Specification.cmdRemoveDetail_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Only the Ranged Type column matters. Its value text is compared in upper case, so True
    ''' becomes "TRUE" and makes Max Value editable with a white background. False, or an empty or
    ''' DBNull cell (text ""), makes it read-only and MistyRose.
    ''' </summary>
    Private Sub dgvDetails_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles dgvDetails.CellValueChanged
        Try
            If Me.dgvDetails.Columns.Item(e.ColumnIndex).Name.ToUpper = "RANGED TYPE" Then
                Dim cellMaxValue As DataGridViewCell = Me.dgvDetails.Rows.Item(e.RowIndex).Cells("Max Value")

                If Me.dgvDetails.Rows.Item(e.RowIndex).Cells.Item(e.ColumnIndex).Value.ToString.ToUpper = "TRUE" Then
                    cellMaxValue.ReadOnly = False
                    cellMaxValue.Style.BackColor = Color.White
                Else
                    cellMaxValue.ReadOnly = True
                    cellMaxValue.Style.BackColor = Color.MistyRose
                End If

                cellMaxValue = Nothing
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Product_Specification.frmProduct_Specification.dgvDetails_CellValueChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub
    Private Sub imgGridHelp_Click(sender As Object, e As EventArgs) Handles imgGridHelp.Click
        Try
            ' The help text explains the add and remove buttons and what Ranged Type means.
            MessageBox.Show($"The + - buttons will add a new detail line or remove the selected line.{vbCr}{vbCr}Ranged Type means that the item has a min & max value, anything between these is good.")

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Product_Specification.frmProduct_Specification.imgGridHelp_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Red when the trimmed reference is empty, matching the check that blocks cmdSave_Click; green
    ''' otherwise.
    ''' </summary>
    Private Sub txtRef_TextChanged(sender As Object, e As EventArgs) Handles txtRef.TextChanged
        Try
            If Me.txtRef.Text.Trim.Length = 0 Then
                Me.imgStatusRef_Left.Image = My.Resources.RedLight_Left
                Me.imgStatusRef_Right.Image = My.Resources.RedLight_Right
            Else
                Me.imgStatusRef_Left.Image = My.Resources.GreenLight_Left
                Me.imgStatusRef_Right.Image = My.Resources.GreenLight_Right
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Product_Specification.frmProduct_Specification.txtRef_TextChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Orange for the "Any Customer" row, whose value is Guid.Empty; green for a real customer.
    ''' </summary>
    Private Sub cboCustomer_SelectedValueChanged(sender As Object, e As EventArgs) Handles cboCustomer.SelectedValueChanged
        Try
            Select Case Me.cboCustomer.SelectedValue.ToString
                Case Guid.Empty.ToString
                    Me.imgStatusCustomer_Left.Image = My.Resources.OrangeLight_Left
                    Me.imgStatusCustomer_Right.Image = My.Resources.OrangeLight_Right
                Case Else
                    Me.imgStatusCustomer_Left.Image = My.Resources.GreenLight_Left
                    Me.imgStatusCustomer_Right.Image = My.Resources.GreenLight_Right
            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Product_Specification.frmProduct_Specification.cboCustomer_SelectedValueChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Both pickers share this handler, so editing either date recolours both pairs of lights.
    ''' Example: from the 5th, to the 3rd, CompareTo gives 1 and both turn red. Save does not
    ''' consult these lights.
    ''' </summary>
    Private Sub dtpValidFrom_ValueChanged(sender As Object, e As EventArgs) Handles dtpValidFrom.ValueChanged, dtpValidTo.ValueChanged
        Try
            Select Case Me.dtpValidFrom.Value.Date.CompareTo(Me.dtpValidTo.Value.Date)
                Case 1 'Negative, This is a problem, we can't valid from after we valid to
                    Me.imgStatusValidFrom_Left.Image = My.Resources.RedLight_Left
                    Me.imgStatusValidFrom_Right.Image = My.Resources.RedLight_Right
                    Me.imgStatusValidTo_Left.Image = My.Resources.RedLight_Left
                    Me.imgStatusValidTo_Right.Image = My.Resources.RedLight_Right
                Case 0 'Same day, close up!
                    Me.imgStatusValidFrom_Left.Image = My.Resources.OrangeLight_Left
                    Me.imgStatusValidFrom_Right.Image = My.Resources.OrangeLight_Right
                    Me.imgStatusValidTo_Left.Image = My.Resources.OrangeLight_Left
                    Me.imgStatusValidTo_Right.Image = My.Resources.OrangeLight_Right
                Case -1 'Positive, all good!
                    Me.imgStatusValidFrom_Left.Image = My.Resources.GreenLight_Left
                    Me.imgStatusValidFrom_Right.Image = My.Resources.GreenLight_Right
                    Me.imgStatusValidTo_Left.Image = My.Resources.GreenLight_Left
                    Me.imgStatusValidTo_Right.Image = My.Resources.GreenLight_Right
            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Product_Specification.frmProduct_Specification.dtpValidFrom_ValueChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' With no header yet there is nothing stored to clear, so only the label and button change.
    ''' AttachmentUpdated marks the removal for the header's Save.
    ''' </summary>
    Private Sub cmdAttachmentClear_Click(sender As Object, e As EventArgs) Handles cmdAttachmentClear.Click
        Try
            Me.lblAttachmentName.Text = String.Empty
            If Me.Specification IsNot Nothing Then
                Me.Specification.AttachmentUpdated = True
                Me.Specification.AttachmentName = String.Empty
                Me.Specification.Attachment = Nothing
            End If
            Me.cmdAttachmentView.Enabled = False
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Product_Specification.frmProduct_Specification.cmdAttachmentClear_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' A header is created here if none exists yet, so the attachment has somewhere to live before
    ''' the first save; cmdSave_Click then reuses this instance.
    ''' </summary>
    Private Sub cmdAttachmentBrowse_Click(sender As Object, e As EventArgs) Handles cmdAttachmentBrowse.Click
        Try
            Dim ofd As New OpenFileDialog
            ofd.Multiselect = False

            If ofd.ShowDialog() = DialogResult.OK AndAlso File.Exists(ofd.FileName) Then
                If Me.Specification Is Nothing Then
                    Me.Specification = New Product_Specification_Header
                End If

                ' The whole file is held in memory on the header; only its file name, not the
                ' path, is kept as AttachmentName.
                Me.Specification.Attachment = File.ReadAllBytes(ofd.FileName).ToArray
                Me.Specification.AttachmentName = Path.GetFileName(ofd.FileName)

                Me.lblAttachmentName.Text = Me.Specification.AttachmentName
                Me.Specification.AttachmentUpdated = True

                Me.cmdAttachmentView.Enabled = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Product_Specification.frmProduct_Specification.cmdAttachmentBrowse_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' A header can carry an attachment name without the bytes loaded. In that case it is rebuilt
    ''' from its ID with the second argument True, and the new instance replaces Specification.
    ''' </summary>
    Private Sub cmdAttachmentView_Click(sender As Object, e As EventArgs) Handles cmdAttachmentView.Click
        Try
            Me.Cursor = Cursors.WaitCursor

            If Me.Specification IsNot Nothing Then
                If Me.Specification.AttachmentName <> String.Empty And Me.Specification.Attachment Is Nothing Then
                    Me.Specification = New Product_Specification_Header(Me.Specification.ID, True)
                End If

                If Me.Specification.Attachment IsNot Nothing Then
                    ' The temp name is the label's base name, a timestamp to the second, then the
                    ' extension: report.pdf becomes report-<timestamp>.pdf in the temp folder.
                    ' Viewing it twice in different seconds writes two files.
                    Dim tmpfile As String = $"{Path.GetTempPath}{Path.GetFileNameWithoutExtension(Me.lblAttachmentName.Text)}-{Format(Now, "yyyy-MM-dd-HH-mm-ss")}{Path.GetExtension(Me.lblAttachmentName.Text)}"
                    File.WriteAllBytes(tmpfile, Me.Specification.Attachment)
                    ' The copy is marked read-only; FormClosed clears this mark before deleting
                    ' the file.
                    File.SetAttributes(tmpfile, FileAttributes.ReadOnly)

                    ' Only files that exist are recorded for cleanup and opened with
                    ' Process.Start.
                    If File.Exists(tmpfile) Then
                        tmpFileCleanup.Add(tmpfile)
                        Process.Start(tmpfile)
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Product_Specification.frmProduct_Specification.cmdAttachmentView_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(Me.CurrentUser, ex)
        Finally
            ' The cursor is reset in Finally, so it also returns to the arrow after an error
            ' message.
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub

#End Region

End Class
