' A modal dialog for recording the pallets produced against one production order, and for saving
' and printing a label for each of them. The dialog gets its user and order through ShowDialog,
' and Load then fills the header labels. The grid holds one of two tables: blank rows made by
' cmdGeneratePallets, or the order's existing pallets loaded by cmdEdit through ListPallets.
' Saving writes only added or changed rows and prints a label for each. It then reloads the list,
' recomputes the order's produced quantity and saves the order.
Imports Common_Tasks
Imports DalviTra
Imports DalviTra.WELTERA_Functions

Public Class frmProduction_Pallets

    Protected Production_Order As DalviTra.Production_Order
    Dim dtPallets As New DataTable
    Protected CurrentUser As User

    Public Sub New()

        InitializeComponent()

        ' The Load handler is attached here because frmProduction_Pallets_Load has no Handles
        ' clause.
        AddHandler Load, AddressOf frmProduction_Pallets_Load

    End Sub

    ''' <summary>
    ''' Call this overload rather than the base ShowDialog, because Load reads Production_Order and
    ''' the save path reads CurrentUser, and both would be Nothing otherwise.
    ''' </summary>
    Public Shadows Function ShowDialog(ByVal User_ As User, ByVal Production_Order_ As DalviTra.Production_Order) As DialogResult

        CurrentUser = User_
        Production_Order = Production_Order_

        Return MyBase.ShowDialog()

    End Function

    ''' <summary>
    ''' Shows the order, its product, the quantity it requires and the product's trays per pallet;
    ''' the pallets are then generated or listed for editing.
    ''' </summary>
    Private Sub frmProduction_Pallets_Load(sender As Object, e As EventArgs)
        Try
            ' Load failures are shown and logged but do not close the form, so the header labels
            ' may stay blank.
            Dim objProduct As New Product(Production_Order.Product)

            lblProductionOrder.Text = Production_Order.Number.ToString
            lblProduct.Text = objProduct.Name
            lblProductioOrder_Quantity.Text = Production_Order.RequiredQty.ToString("0.##")
            lblDefaultTray_Per_Pallet.Text = objProduct.DefaultTraysPerPallet.ToString
        Catch ex As Exception
            Interfaces.ErrorMessageBox.Show(ex, "frmProduction_Pallets.frmProduction_Pallets_Load", My.Resources.Strings.ErrorTitle)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub frmProduction_Pallets_Closed(sender As Object, e As EventArgs) Handles Me.Closed

        ' The result is OK however the dialog was closed, so callers cannot tell a save from a
        ' cancel.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Dispose()

    End Sub


    Private Sub cmdPrintPalletLabel_Click(sender As Object, e As EventArgs) Handles cmdSaveandPrint.Click
        Try
            Dim objLabelPrinter As Label_Printer

            ' Use an override printer if one is found or provided in the settings
            If Not String.IsNullOrEmpty(Common_Tasks.Settings.PreferredLabelPrinter) AndAlso Common_Tasks.Settings.OverrideConsignmentPrinter Then
                objLabelPrinter = New Label_Printer(Common_Tasks.Settings.PreferredLabelPrinter, 9100)
            Else
                objLabelPrinter = New Label_Printer(DalviTra.Settings.Setting("Consignment_Pallet_Label_Printer_Address", False), 9100)
            End If

            ' Both status IDs are looked up once per click and reused for every new pallet in the
            ' loop.
            Dim PalletStatusID As Guid = New Status("ONSTOCK", "Pallet").ID
            Dim QARAGStatusID As Guid = New Status("RED", "QA_RAG").ID

            Dim objProduct As New Product(Production_Order.Product)

            ' An empty table skips both checks and is stopped at GetChanges instead.
            If dtPallets.Rows.Count > 0 Then

                'Check if 0 pallets have been manually entered
                If dtPallets.Select("CurrentQuantity <= 0").Count > 0 Then
                    MessageBox.Show(My.Resources.Strings.Pallet_With_Zero_Qty_Detected_Body, My.Resources.Strings.Pallet_With_Zero_Qty_Detected_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If

                'Warn of extra pallets greater than the P/O
                If CInt(dtPallets.Compute("SUM(CurrentQuantity)", "CurrentQuantity > 0")) > Production_Order.RequiredQty Then
                    If MessageBox.Show(My.Resources.Strings.Pallet_Count_Higher_Than_Production_Order_Body, My.Resources.Strings.Pallet_Count_Higher_Than_Production_Order_Caption, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                        Exit Sub
                    End If
                End If
            End If

            ' The controls are disabled before the changed-rows check, so they stay disabled even
            ' when nothing is saved.
            cmdGeneratePallets.Enabled = False
            numPallets.Enabled = False

            ' GetChanges holds only added or modified rows, so unchanged existing pallets are
            ' neither saved again nor relabelled. It is Nothing when there are no such rows.
            Dim dt As DataTable = dtPallets.GetChanges

            If dt Is Nothing Then Exit Sub

            For Each row As DataRow In dt.Rows

                Dim objPallet As New Pallet

                ' The branch depends on which table is bound. ListPallets binds pallet rows that
                ' carry an ID column, while generated rows have only CurrentQuantity and so become
                ' new pallets.
                If dgPallets.Columns.Contains("ID") Then
                    objPallet = New Pallet(CType(row.Item("ID"), Guid))
                    objPallet.CurrentQuantity = CInt(row.Item("CurrentQuantity"))
                    ' Resetting the original quantity to the edited value keeps the stored
                    ' original and current quantities equal. A quantity of 35 with AvgTrayWeight
                    ' 12 gives 420 for all four weights.
                    objPallet.OriginalQuanity = CInt(row.Item("CurrentQuantity"))
                    objPallet.OriginalGrossWeight = CInt(row.Item("CurrentQuantity")) * objPallet.AvgTrayWeight
                    objPallet.OriginalNetWeight = CInt(row.Item("CurrentQuantity")) * objPallet.AvgTrayWeight
                    objPallet.CurrentGrossWeight = CInt(row.Item("CurrentQuantity")) * objPallet.AvgTrayWeight
                    objPallet.CurrentNetWeight = CInt(row.Item("CurrentQuantity")) * objPallet.AvgTrayWeight

                    'change the quantity of the pallet
                    row.Item("OriginalQuanity") = row.Item("CurrentQuantity")
                    objPallet.Save(CurrentUser.ID, False, True)

                Else

                    objPallet.Production = Production_Order.ID
                    objPallet.Product = Production_Order.Product
                    objPallet.Status = PalletStatusID
                    objPallet.QAStatus = QARAGStatusID
                    objPallet.OriginalQuanity = CInt(row.Item("CurrentQuantity"))
                    objPallet.CurrentQuantity = CInt(row.Item("CurrentQuantity"))
                    ' Gross and net weight are the same product of quantity and AvgTrayWeight; 40
                    ' trays at 12 gives 480 each.
                    objPallet.OriginalGrossWeight = CInt(row.Item("CurrentQuantity")) * objPallet.AvgTrayWeight
                    objPallet.OriginalNetWeight = CInt(row.Item("CurrentQuantity")) * objPallet.AvgTrayWeight
                    objPallet.CreatedUnits = objProduct.Unit
                    objPallet.CreatedUnitsInTray = objProduct.UnitsInTray
                    objPallet.CreatedDate = Now
                    objPallet.DepotDate = Production_Order.DepotDate
                    objPallet.MinimumDepotDate = Production_Order.MinimumDepotDate
                    objPallet.MaximumDepotDate = Production_Order.MaximumDepotDate

                    ' A failed save is only reported, and the label below is still printed for
                    ' this pallet.
                    Dim tempSave = objPallet.Save(CurrentUser.ID, False, False)
                    If tempSave.Status = WELTERA_Functions.Save_Return_Status.Failed Then
                        MessageBox.Show(tempSave.Message, My.Resources.Strings.Save_Failed, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If

                End If

                'Print a new label per pallet
                Try
                    Dim TempPallet As Pallet = objPallet
                    objLabelPrinter.Print(TempPallet, False)
                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                End Try

            Next


            ' Marking the edited rows as unchanged here matters little, because ListPallets
            ' replaces dtPallets straight afterwards.
            dtPallets.AcceptChanges()

            'Refresh
            Dim objStatus As New Status("PROGRESS", "ProductionOrder")
            ' Any save moves the order to the PROGRESS status. The status is stored by the
            ' Production_Order.Save call at the end.
            Production_Order.Status = objStatus.ID

            ListPallets()
            AddFormatColumns()

            ' Calculate the pallet count
            ' We allow the pallet counts at present if:
            '=== The pallets were created today and without label printing
            '=== The date is previous to today, and has been label printed
            Dim iTotal As Integer = 0

            ' This loop reads the freshly listed rows, whose ReadOnly flag AddFormatColumns has
            ' set. A locked row counts its original quantity: one with OriginalQuanity 40 and
            ' CurrentQuantity 35 adds 40, while an editable row of 30 adds 30.
            For Each row As DataGridViewRow In dgPallets.Rows
                If row.ReadOnly Then
                    iTotal = iTotal + CType(row.Cells("OriginalQuanity").Value, Integer)
                Else
                    iTotal = iTotal + CType(row.Cells("CurrentQuantity").Value, Integer)
                End If
                If row.ReadOnly Then row.DefaultCellStyle.BackColor = Color.MistyRose
            Next

            Production_Order.ProducedQty = iTotal

            Production_Order.Save(CurrentUser.ID)

            Exit Sub

        Catch ex As Exception
            Interfaces.ErrorMessageBox.Show(ex, "frmProduction_Pallets.cmdPrintPalletLabel_Click", My.Resources.Strings.ErrorTitle)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try

    End Sub

    Private Sub cmdGeneratePallets_Click(sender As Object, e As EventArgs) Handles cmdGeneratePallets.Click
        Try

            ' Edit is disabled so the user cannot swap the generated rows for the listed pallets
            ' before saving.
            cmdEdit.Enabled = False
            ' A fresh table with one column discards any listed or earlier generated rows. Because
            ' it has no ID column, every row saves as a new pallet.
            dtPallets = New DataTable

            dtPallets.Columns.Add("CurrentQuantity", GetType(Integer))
            dgPallets.DataSource = dtPallets

            Dim NumberOfPallets As Integer = 1


            ' A count of zero still produces one row.
            If numPallets.Value > 0 Then
                NumberOfPallets = CInt(numPallets.Value)
            Else
                NumberOfPallets = 1
            End If

            For n As Integer = 0 To NumberOfPallets - 1
                Dim row As DataRow
                row = dtPallets.NewRow()
                ' Rows start at zero, so the save check rejects them until a quantity is typed in
                ' each.
                row.Item("CurrentQuantity") = 0
                dtPallets.Rows.Add(row)
            Next
        Catch ex As Exception
            Interfaces.ErrorMessageBox.Show(ex, "frmProduction_Pallets.cmdGeneratePallets_Click", My.Resources.Strings.ErrorTitle)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub dgPallets_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles dgPallets.DataError
        Try
            MessageBox.Show(My.Resources.Strings.Data_Grid_Text_To_Numeric_Error_Body, My.Resources.Strings.Data_Grid_Text_To_Numeric_Error_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Cancelling stops the rejected text from being committed to the bound integer column,
            ' after the message has been shown.
            e.Cancel = True
        Catch ex As Exception
            Interfaces.ErrorMessageBox.Show(ex, "frmProduction_Pallets.dgPallets_DataError", My.Resources.Strings.ErrorTitle)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub ListPallets()
        Try
            ' Reloading replaces dtPallets, so unsaved generated rows are dropped.
            dtPallets = Pallet.List(Production_Order.ID)
            ' The column is added before binding and is filled by AddFormatColumns.
            dtPallets.Columns.Add("Spacer")
            dgPallets.DataSource = dtPallets
            AddFormatColumns()
        Catch ex As Exception
            Interfaces.ErrorMessageBox.Show(ex, "frmProduction_Pallets.ListPallets", My.Resources.Strings.ErrorTitle)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Protected Sub AddFormatColumns()
        Try
            ' Hiding every Guid column hides the ID used to tell existing pallets from new ones,
            ' while keeping it in the bound data.
            For Each col As DataGridViewColumn In dgPallets.Columns
                If col.ValueType Is GetType(Guid) Then col.Visible = False
            Next

            dgPallets.Columns("Spacer").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            dgPallets.Columns("Spacer").HeaderText = String.Empty
            ' These names must exist in the table returned by Pallet.List. The generated table
            ' lacks them, so this method is only useful after ListPallets.
            dgPallets.Columns("Number").ReadOnly = True
            dgPallets.Columns("Spacer").ReadOnly = True
            'check for columns specific to Pallets screen
            dgPallets.Columns("OriginalQuanity").Visible = False
            dgPallets.Columns("Status Code").Visible = False


            For Each row As DataGridViewRow In dgPallets.Rows
                ' A row is locked when its pallet is OFFSTOCK or its quantity differs from the
                ' original. For example, a pallet created at 40 and now at 35 becomes read-only
                ' and tinted.
                If row.Cells("Status Code").Value.ToString = "OFFSTOCK" Or row.Cells("OriginalQuanity").Value.ToString <> row.Cells("CurrentQuantity").Value.ToString Then
                    'set the colour if not in status onstock or QTY being modified
                    row.DefaultCellStyle.BackColor = Color.MistyRose
                    row.ReadOnly = True
                End If
            Next
        Catch ex As Exception
            Interfaces.ErrorMessageBox.Show(ex, "frmProduction_Pallets.AddFormatColumns", My.Resources.Strings.ErrorTitle)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdEdit_Click(sender As Object, e As EventArgs) Handles cmdEdit.Click
        Try
            ' Listing existing pallets locks out generation, so the next save updates these
            ' pallets instead of creating new ones.
            ListPallets()
            'disable the ctrls
            numPallets.Enabled = False
            cmdGeneratePallets.Enabled = False
            cmdEdit.Enabled = False
        Catch ex As Exception
            Interfaces.ErrorMessageBox.Show(ex, "frmProduction_Pallets.cmdEdit_Click", My.Resources.Strings.ErrorTitle)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub
End Class
