''' <summary>
''' A modal dialog that reverses a completed despatch. Callers open it through the ShowDialog
''' overload, which stores the user and despatch in the form's fields before the form loads; Load
''' then shows the despatch number. The Undespatch button requires a reason before doing anything.
''' It then resets the despatch status, walks each despatch line and its pallets, optionally returns
''' tray and pallet stock with a log entry for each, and finally logs the reason.
''' </summary>
Public Class frmUndespatch

    Private CurrentUser As DalviTra.User = New DalviTra.User
    Private Despatch As DalviTra.Despatch = New DalviTra.Despatch

    ''' <summary>
    ''' Opens the undespatch of a completed despatch.
    ''' </summary>
    Public Overloads Function ShowDialog(User_ As DalviTra.User, Despatch_ As DalviTra.Despatch) As DialogResult
        ' Both fields are assigned before MyBase.ShowDialog because Load runs inside that call and
        ' reads Despatch for the label.
        CurrentUser = User_
        Despatch = Despatch_
        Return MyBase.ShowDialog()
    End Function

    Private Sub frmUndespatch_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        lblUndespatchNo.Text = Despatch.Number.ToString
    End Sub

    ''' <summary>
    ''' Also runs on FormClosing, so every way of closing disposes the form.
    ''' </summary>
    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click, Me.FormClosing
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Undoes a despatch confirmation: the despatch goes back to PROGRESS (which rolls its sales
    ''' order back), its pallets go back on stock, the tray and pallet stock deducted at despatch is
    ''' returned, and the reason is logged against the despatch.
    ''' </summary>
    Private Sub cmdUndespatch_Click(sender As Object, e As EventArgs) Handles cmdUndespatch.Click
        Try
            ' A reason made only of spaces counts as empty. Leaving here means nothing is saved.
            If txtUndespatchMessage.Text.Trim = String.Empty Then
                MessageBox.Show(My.Resources.Strings.Undespatch_No_Reason_Body, My.Resources.Strings.Undespatch_No_Reason_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtUndespatchMessage.Focus()
                Exit Sub
            End If

            Cursor = Cursors.WaitCursor

            ' A new Despatch is built from the passed one's ID and replaces the field, so the
            ' status change, the saves and the final log all use this instance.
            Despatch = New DalviTra.Despatch(Despatch.ID)
            Despatch.Status = New DalviTra.Status("PROGRESS", "Despatch").ID
            Despatch.LastModifiedBy = CurrentUser.ID
            Despatch.Save(CurrentUser.ID, False)

            ' The ONSTOCK status is resolved once, outside the loops, and reused for every pallet.
            Dim statusOnStock As New DalviTra.Status("ONSTOCK", "Pallet")
            Dim TrayPalletStockEnabled As Boolean = DalviTra.Settings.Setting("EnableTrayPalletStock", False).ToUpper = "TRUE"
            ' Stock is returned only when tray/pallet stock is enabled and was not already
            ' deducted during production. For example, Enable "true" with Deduct "TRUE" gives
            ' False. Both settings are compared in upper case.
            Dim ReturnStock As Boolean = TrayPalletStockEnabled AndAlso DalviTra.Settings.Setting("DeductTrayPalletDuringProduction", False).ToUpper <> "TRUE"

            For Each LineRow As DataRow In DalviTra.Despatch_Detail.List(Despatch.ID).Rows
                Dim Line As New DalviTra.Despatch_Detail(New Guid(LineRow("ID").ToString))
                Dim LinePallets As DataTable = DalviTra.Despatch_Pallet.List(Line.ID)

                For Each PalletRow As DataRow In LinePallets.Rows
                    Dim DespatchPallet As New DalviTra.Despatch_Pallet(New Guid(PalletRow("ID").ToString))
                    Dim Pallet As New DalviTra.Pallet(DespatchPallet.Pallet)
                    ' Pallets already ONSTOCK are left alone and not saved again.
                    If Pallet.Status <> statusOnStock.ID Then
                        Pallet.Status = statusOnStock.ID
                        Pallet.Save(CurrentUser, False)
                    End If
                Next

                ' Lines with no tray type (Guid.Empty) return no tray stock.
                If ReturnStock AndAlso Line.TrayType <> Guid.Empty Then
                    Dim Tray As New DalviTra.TrayType(Line.TrayType)
                    Tray.Quantity += CType(Line.DespatchedQuantity, Integer)
                    Tray.Save()

                    Dim TrayLog As New DalviTra.Logs_TrayPalletStock()
                    TrayLog.EnteredBy = CurrentUser.ID
                    TrayLog.Message = My.Resources.Strings.TrayPallet_Stock_Returned
                    TrayLog.Message_Additional = String.Format(My.Resources.Strings.TrayPallet_Stock_Returned_Additional, CType(Line.DespatchedQuantity, Integer), Despatch.Number)
                    TrayLog.Tray = Tray.ID
                    ' The log records the tray's new running total. The quantity returned goes
                    ' into Message_Additional.
                    TrayLog.Quantity = Tray.Quantity
                    TrayLog.Save()
                End If

                If ReturnStock AndAlso Line.PalletType <> Guid.Empty Then
                    Dim PalletStock As New DalviTra.PalletType(Line.PalletType)
                    ' Pallet stock grows by the number of pallet rows on the line, for example 3
                    ' rows adds 3, whether or not each pallet's status changed above.
                    PalletStock.Quantity += LinePallets.Rows.Count
                    PalletStock.Save()

                    Dim PalletLog As New DalviTra.Logs_TrayPalletStock()
                    PalletLog.EnteredBy = CurrentUser.ID
                    PalletLog.Message = My.Resources.Strings.TrayPallet_Stock_Returned
                    PalletLog.Message_Additional = String.Format(My.Resources.Strings.TrayPallet_Stock_Returned_Additional, LinePallets.Rows.Count, Despatch.Number)
                    PalletLog.Pallet = PalletStock.ID
                    PalletLog.Quantity = PalletStock.Quantity
                    PalletLog.Save()
                End If
            Next

            ' The reason is written only after every line is processed. An exception before this
            ' skips it and leaves DialogResult unset.
            Despatch.Log(txtUndespatchMessage.Text.Trim, CurrentUser.ID)

            MessageBox.Show(My.Resources.Strings.Undespatch_Successful_Body, My.Resources.Strings.Undespatch_Successful_Caption, MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' Setting DialogResult ends the modal loop, which raises FormClosing and so runs
            ' cmdCancel_Click.
            DialogResult = DialogResult.OK
        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbNewLine, "Despatch.frmUndespatch.cmdUndespatch_Click"))
            DalviTra.Log.Exception(CurrentUser, ex)
        Finally
            ' The cursor is restored on success, on error, and after the early exit for a missing
            ' reason.
            Cursor = Cursors.Arrow
        End Try
    End Sub

End Class
