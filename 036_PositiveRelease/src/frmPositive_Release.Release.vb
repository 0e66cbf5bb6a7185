' The positive release form's data work. Load builds a key check table and a pallet table: fresh
' from enabled key checks and the line's pallets for a new release, or read from the saved detail
' lists for an existing one. It then binds both grids and either validates or locks the form.
' ValidateRelease gates the approval box on the key check grid and the pallet QA check. Save
' writes the header first and then one detail row per key check and per pallet under its ID. The
' state shared across these methods is QA_Positive_Release_Header, dvPallets, booIsFormLoaded and
' booSigned.
Imports DalviTra
Imports CrystalDecisions.CrystalReports.Engine

''' <summary>
''' Load, Save, Print and ValidateRelease of the positive release, which frmPositive_Release.vb wires
''' in Sub New and calls from its grids. A release that is already saved opens read only.
''' </summary>
Partial Public Class frmPositive_Release

    ''' <summary>
    ''' Fills the labels, the variety list and both grids. A new release lists the enabled key
    ''' checks and the pallets of the line (or the one pallet); a saved one shows what was recorded.
    ''' </summary>
    Private Sub frmPositive_Release_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim KeyChecks As DataTable
        Dim Pallets As DataTable
        Try
            Me.Cursor = Cursors.WaitCursor
            ' Resizing comes first, so the signature bitmap below is made at the box's resized
            ' size.
            If Common_Tasks.Settings.TabletMode OrElse Me.EnforceTabletMode Then
                Common_Tasks.TabletMode.ResizeControls(Me)
            End If
            '
            '-- A white sheet to sign on
            '
            imgSignature.Image = New Bitmap(Math.Max(imgSignature.Width, 1), Math.Max(imgSignature.Height, 1))
            ' A new Bitmap starts transparent; clearing it to white gives the signature a white
            ' background, and Math.Max above keeps its size at least 1×1.
            Using g As Graphics = Graphics.FromImage(imgSignature.Image)
                g.Clear(Color.White)
            End Using
            '
            cboVariety.DataSource = Variety.List(True)
            cboVariety.DisplayMember = "Name"
            cboVariety.ValueMember = "ID"
            ' No variety is preselected. ShowSavedRelease sets one only when the saved release has
            ' one.
            cboVariety.SelectedIndex = -1
            '
            ShowLineDetails()
            '
            If QA_Positive_Release_Header.ID = Guid.Empty Then
                ' Built with the column names that ValidateRelease and cmdSave_Click read by name.
                KeyChecks = New DataTable("dtKeyCheckDetails")
                KeyChecks.Columns.Add("KeyCheck", GetType(Guid))
                KeyChecks.Columns.Add("Name", GetType(String))
                KeyChecks.Columns.Add("Result", GetType(Boolean))
                KeyChecks.Columns.Add("Comment", GetType(String))
                For Each Row As DataRow In QA_Positive_Release_KeyCheck.List(True).Rows
                    ' Each key check starts as not passed with an empty comment, so approval stays
                    ' locked until every one is ticked.
                    KeyChecks.Rows.Add(Row("ID"), Row("Name"), False, String.Empty)
                Next
                Pallets = NewReleasePallets()
                lblPostiveRelease.Text = "New"
            Else
                KeyChecks = QA_Positive_Release_Detail_Keycheck.List(QA_Positive_Release_Header.ID)
                Pallets = QA_Positive_Release_Detail_Pallet.List(QA_Positive_Release_Header.ID)
                ShowSavedRelease()
            End If
            '
            '-- The Spacer columns go in before binding, so the grids show them
            '
            KeyChecks.Columns.Add("Spacer")
            Pallets.Columns.Add("Spacer")
            dgKeyChecks.DataSource = KeyChecks
            ' Kept in a field; cmdSave_Click saves from dvPallets.Table, so every row is written
            ' whatever the view's sort or filter.
            dvPallets = New DataView(Pallets)
            dgPallets.DataSource = dvPallets
            '
            booIsFormLoaded = True
            AddFormatColumns()
            '
            If QA_Positive_Release_Header.ID = Guid.Empty Then
                booAllowValidation = True
                ' This runs only now that booIsFormLoaded is True. With every Result False,
                ' approval starts cleared and disabled. With no enabled key checks at all, the
                ' pallet QA check alone decides.
                ValidateRelease()
            Else
                ' A saved release is not edited or saved again.
                MakeReadOnly()
                cmdSave.Enabled = False
            End If
        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbCrLf, "QA.Positive_Release.frmPositive_Release_Load"))
            DalviTra.Log.Exception(CurrentUser, ex)
        Finally
            ' Also restores the cursor when loading fails.
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub

    ''' <summary>
    ''' Customer, depot and required date of the despatch line where there is one; the product and
    ''' quantity of the line, or of the pallet.
    ''' </summary>
    Private Sub ShowLineDetails()
        ' Stays Guid.Empty when there is neither a line nor a pallet, and the product labels are
        ' then left untouched.
        Dim ProductID As Guid
        lblCustomer.Text = String.Empty
        lblDepot.Text = String.Empty
        lblRequiredDate.Text = String.Empty
        ' A despatch line with an ID takes precedence over the pallet.
        If Despatch_Detail IsNot Nothing AndAlso Despatch_Detail.ID <> Guid.Empty Then
            Dim Header As New Despatch(Despatch_Detail.HeaderID)
            lblCustomer.Text = New Customer(Header.Customer).Name
            lblDepot.Text = New Customer_Depot(Header.Depot).Name
            lblRequiredDate.Text = Header.RequiredDate.ToShortDateString
            ProductID = Despatch_Detail.Product
            ' "0.##" drops trailing zeros, so 12.50 shows as "12.5" and 12 as "12".
            lblDespatchQuantity.Text = Despatch_Detail.QuantityRequired.ToString("0.##")
        ElseIf Pallet IsNot Nothing Then
            ProductID = Pallet.Product
            lblDespatchQuantity.Text = Pallet.CurrentQuantity.ToString("0.##")
        End If
        If ProductID <> Guid.Empty Then
            Dim Product As New Product(ProductID)
            lblProduct.Text = Product.ProductCode
            lblProductName.Text = Product.Name
        End If
    End Sub

    ''' <summary>
    ''' The pallets a new release covers, in the columns the release's pallet list has: the pallets
    ''' of the despatch line (ORIGINAL), of the pre-despatch line (PREDESP) or the one pallet (PALLET).
    ''' </summary>
    Private Function NewReleasePallets() As DataTable
        ' The 13 columns are in the same order as the 13 values in AddReleasePallet's Rows.Add.
        Dim Pallets As New DataTable("dtKeyCheckPallets")
        Pallets.Columns.Add("ID", GetType(Guid))
        Pallets.Columns.Add("Pallet", GetType(Guid))
        Pallets.Columns.Add("StockPallet", GetType(Guid))
        Pallets.Columns.Add("Number", GetType(Integer))
        Pallets.Columns.Add("Pallet1", GetType(Guid))
        Pallets.Columns.Add("AllocatedTime", GetType(Date))
        Pallets.Columns.Add("CurrentQuantity", GetType(Decimal))
        Pallets.Columns.Add("TrayCount", GetType(Integer))
        Pallets.Columns.Add("CorrectLabels", GetType(Boolean))
        Pallets.Columns.Add("CorrectPackaging", GetType(Boolean))
        Pallets.Columns.Add("MeetsSpecification", GetType(Boolean))
        Pallets.Columns.Add("MS_RFID", GetType(Boolean))
        Pallets.Columns.Add("CorrectiveAction", GetType(String))
        '
        If CurrentMode = "PALLET" Then
            AddReleasePallet(Pallets, DBNull.Value, Pallet, DBNull.Value)
        ElseIf CurrentMode = "PREDESP" Then
            For Each Row As DataRow In PreDespatch_Pallet.List(PreDespatchLine.ID).Rows
                AddReleasePallet(Pallets, DBNull.Value, New DalviTra.Pallet(CType(Row("Pallet"), Guid)), DBNull.Value)
            Next
        Else
            For Each Row As DataRow In Despatch_Pallet.List(Despatch_Detail.ID).Rows
                ' Only here do rows carry a despatch pallet ID (the Pallet column) and an
                ' allocation time.
                AddReleasePallet(Pallets, Row("ID"), New DalviTra.Pallet(CType(Row("Pallet"), Guid)), Row("AllocatedTime"))
            Next
        End If
        Return Pallets
    End Function

    Private Sub AddReleasePallet(Pallets As DataTable, DespatchPallet As Object, StockPallet As DalviTra.Pallet, AllocatedTime As Object)
        ' ID is DBNull because nothing is saved yet, and Pallet1 repeats the stock pallet ID. CInt
        ' rounds half to even, so 10.5 trays gives 10 and 11.5 gives 12. The four check columns
        ' start DBNull, and cmdSave_Click leaves them unset unless the user fills them.
        Pallets.Rows.Add(DBNull.Value, DespatchPallet, StockPallet.ID, StockPallet.Number, StockPallet.ID, AllocatedTime,
                         StockPallet.CurrentQuantity, CInt(StockPallet.CurrentQuantity), DBNull.Value, DBNull.Value, DBNull.Value, DBNull.Value, String.Empty)
    End Sub

    ''' <summary>
    ''' Shows what a saved release recorded, its signature included.
    ''' </summary>
    Private Sub ShowSavedRelease()
        With QA_Positive_Release_Header
            lblPostiveRelease.Text = .Number.ToString
            ' Clamped because NumericUpDown.Value throws outside Minimum..Maximum; with a Maximum
            ' of 50, a saved 60 shows as 50.
            numTemperature.Value = Math.Min(Math.Max(.ProductTemperature, numTemperature.Minimum), numTemperature.Maximum)
            txtCorrectiveActionTaken.Text = .CorrectiveAction
            chkTechnicalDepartmentInformed.Checked = .TechnicalDeptInformed
            chkSiteManagementInformed.Checked = .SiteManagementInformed
            chkApprovedForRelease.Checked = .PassedForRelease
            txtPricePoint.Text = .PricePoint
            txtVariety.Text = .VarietyAsText
            If .Variety <> Guid.Empty Then cboVariety.SelectedValue = .Variety
            ' DateTimePicker throws below MinDate, so earlier dates, such as DateTime.MinValue,
            ' leave the picker at its default.
            If .BestBefore > dtpBestBefore.MinDate Then dtpBestBefore.Value = .BestBefore
            If .DisplayUntil > dtpDisplayUntil.MinDate Then dtpDisplayUntil.Value = .DisplayUntil
            If .Signature IsNot Nothing Then
                Using Stream As New IO.MemoryStream(.Signature)
                    ' Image.FromStream needs its stream kept open. Copying into a new Bitmap lets
                    ' the stream be disposed here.
                    imgSignature.Image = New Bitmap(Image.FromStream(Stream))
                End Using
                booSigned = True
            End If
        End With
    End Sub

    ''' <summary>
    ''' A release can only be approved while every key check is passed and no pallet is on a RED QA
    ''' status; otherwise the approval is cleared and locked.
    ''' </summary>
    Protected Sub ValidateRelease()
        Try
            ' Until Load has bound the grids there is nothing to check.
            If booIsFormLoaded = False Then Exit Sub
            Dim AllPassed As Boolean = True
            For Each Row As DataGridViewRow In dgKeyChecks.Rows
                ' A DBNull or Nothing result counts as not passed.
                If Not TypeOf Row.Cells("Result").Value Is Boolean OrElse CBool(Row.Cells("Result").Value) = False Then
                    AllPassed = False
                End If
            Next
            ' The pallet QA check runs only when every key check has passed.
            Dim CanApprove As Boolean = AllPassed AndAlso CheckDespatchPalletsQAStatus()
            ' Cleared before being disabled, so a locked box is never left ticked.
            If CanApprove = False Then chkApprovedForRelease.Checked = False
            chkApprovedForRelease.Enabled = CanApprove
        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbCrLf, "QA.Positive_Release.ValidateRelease"))
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Saves the header with its signature, then one row per key check and per pallet; prints when
    ''' "Print to Printer" is ticked and closes with OK.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' Commits a cell still being edited into its DataTable; otherwise the last change
            ' would be missed by the loops below.
            dgKeyChecks.EndEdit()
            dgPallets.EndEdit()
            ' booSigned is True once a signature is present, whether drawn or loaded by
            ' ShowSavedRelease.
            If booSigned = False Then
                MessageBox.Show("Please sign the positive release before saving it.", "Signature Required", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            Me.Cursor = Cursors.WaitCursor
            '
            With QA_Positive_Release_Header
                .EnteredBy = CurrentUser.ID
                .ProductTemperature = numTemperature.Value
                .CorrectiveAction = txtCorrectiveActionTaken.Text
                .TechnicalDeptInformed = chkTechnicalDepartmentInformed.Checked
                .SiteManagementInformed = chkSiteManagementInformed.Checked
                .PassedForRelease = chkApprovedForRelease.Checked
                .PricePoint = txtPricePoint.Text
                .VarietyAsText = txtVariety.Text
                ' SelectedValue is not a Guid when nothing is selected, and Guid.Empty is then
                ' stored.
                .Variety = If(TypeOf cboVariety.SelectedValue Is Guid, CType(cboVariety.SelectedValue, Guid), Guid.Empty)
                .BestBefore = dtpBestBefore.Value.Date
                .DisplayUntil = dtpDisplayUntil.Value.Date
                .DespatchLineID = If(Despatch_Detail Is Nothing, Guid.Empty, Despatch_Detail.ID)
                Using Stream As New IO.MemoryStream()
                    ' Stored as PNG bytes, which ShowSavedRelease reads back through
                    ' Image.FromStream.
                    imgSignature.Image.Save(Stream, Imaging.ImageFormat.Png)
                    .Signature = Stream.ToArray()
                End Using
                ' The header is saved before the detail rows, which take its ID as their HeaderID.
                .Save()
            End With
            '
            For Each Row As DataRow In CType(dgKeyChecks.DataSource, DataTable).Rows
                ' A DBNull result is saved as False and a DBNull comment as empty.
                Dim KeyCheck As New QA_Positive_Release_Detail_Keycheck With {
                    .HeaderID = QA_Positive_Release_Header.ID,
                    .KeyCheck = CType(Row("KeyCheck"), Guid),
                    .Result = Not IsDBNull(Row("Result")) AndAlso CBool(Row("Result")),
                    .Comment = If(IsDBNull(Row("Comment")), String.Empty, CStr(Row("Comment")))}
                KeyCheck.Save()
            Next
            '
            For Each Row As DataRow In dvPallets.Table.Rows
                Dim ReleasePallet As New QA_Positive_Release_Detail_Pallet
                ReleasePallet.HeaderID = QA_Positive_Release_Header.ID
                ' DBNull in PALLET and PREDESP modes, where no despatch pallet row exists, so the
                ' property keeps its default.
                If Not IsDBNull(Row("Pallet")) Then ReleasePallet.Pallet = CType(Row("Pallet"), Guid)
                If Not IsDBNull(Row("StockPallet")) Then ReleasePallet.StockPallet = CType(Row("StockPallet"), Guid)
                ' A missing tray count is saved as 0.
                ReleasePallet.TrayCount = If(IsDBNull(Row("TrayCount")), 0, CInt(Row("TrayCount")))
                If Not IsDBNull(Row("CorrectLabels")) Then ReleasePallet.CorrectLabels = CBool(Row("CorrectLabels"))
                If Not IsDBNull(Row("CorrectPackaging")) Then ReleasePallet.CorrectPackaging = CBool(Row("CorrectPackaging"))
                If Not IsDBNull(Row("MeetsSpecification")) Then ReleasePallet.MeetsSpecification = CBool(Row("MeetsSpecification"))
                If Not IsDBNull(Row("MS_RFID")) Then ReleasePallet.MS_RFID = CBool(Row("MS_RFID"))
                ReleasePallet.CorrectiveAction = If(IsDBNull(Row("CorrectiveAction")), String.Empty, CStr(Row("CorrectiveAction")))
                ReleasePallet.Save()
            Next
            '
            lblPostiveRelease.Text = QA_Positive_Release_Header.Number.ToString
            ' Prints from the saved header ID. The box being ticked means PrintRelease sends it to
            ' the printer.
            If chkAutoPrint.Checked Then PrintRelease()
            Me.DialogResult = DialogResult.OK
        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbCrLf, "QA.Positive_Release.cmdSave_Click"))
            DalviTra.Log.Exception(CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub

    Private Sub cmdPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' The report is selected by the header ID, so an unsaved release has nothing to print.
            If QA_Positive_Release_Header.ID = Guid.Empty Then
                MessageBox.Show("Please save the positive release before printing it.", "Not Saved", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            Me.Cursor = Cursors.WaitCursor
            PrintRelease()
        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbCrLf, "QA.Positive_Release.cmdPrint_Click"))
            DalviTra.Log.Exception(CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub

    ''' <summary>
    ''' The release document: to the printer when "Print to Printer" is ticked, else to a PDF that
    ''' the user saves.
    ''' </summary>
    Private Sub PrintRelease()
        ' Declared outside the Try so that Finally can close and dispose it.
        Dim Report As New ReportDocument
        Try
        Report.Load(IO.Path.Combine(Application.StartupPath, "Reports", "QA_Positive_Release.rpt"))
        ' Report now refers to the document this call returns, and that one is what Finally
        ' closes.
        Report = Reports.Connections.CrystalConnectionString(Report)
        Report.SetParameterValue("@ID", QA_Positive_Release_Header.ID)
        Report.SetParameterValue("@EncryptionKey", Encryption.Key_Users)
        If chkAutoPrint.Checked Then
            ' One copy, collated; start and end page 0 print every page.
            Report.PrintToPrinter(1, True, 0, 0)
        Else
            Dim SFD As New SaveFileDialog
            ' Suggests a name such as "Positive Release 1234.pdf".
            SFD.FileName = String.Format("{0} {1}.pdf", "Positive Release", QA_Positive_Release_Header.Number)
            SFD.Filter = "*.pdf|*.pdf"
            ' Cancelling the dialog exports nothing.
            If SFD.ShowDialog() = DialogResult.OK Then
                Report.ExportToDisk(CrystalDecisions.Shared.ExportFormatType.PortableDocFormat, SFD.FileName)
                MessageBox.Show("File Exported", "Saved", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If
        Finally
            Report.Close()
            Report.Dispose()
        End Try
    End Sub
End Class
