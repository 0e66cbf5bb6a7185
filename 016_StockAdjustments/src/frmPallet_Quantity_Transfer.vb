' Lets a user move part of one pallet's quantity onto another pallet. Each search button looks up
' a pallet by number through FindPallet and stores it in PalletFrom or PalletTo. It then re-runs
' CheckPalletsCompatible, which enables the save button only when both pallets are loaded and
' match in product and origin. The save handler relies on that gating: it adjusts both stored
' pallets, saves them in order and writes a log entry on each. CurrentUser and the tablet flag are
' set through the Show or ShowDialog overloads, which the load handler and error logging then use.
Imports DalviTra
Public Class frmPallet_Quantity_Transfer

    ''' <summary>
    ''' Each stays Nothing until its search succeeds, and a failed search resets its side to
    ''' Nothing, which in turn disables saving.
    ''' </summary>
    Private Property PalletFrom As Pallet = Nothing
    Private Property PalletTo As Pallet = Nothing

    Private Property EnforceTabletMode As Boolean
    Private Property CurrentUser As User

    ''' <summary>
    ''' Sets the user and tablet flag before the base dialog opens, so the Load handler already sees
    ''' them.
    ''' </summary>
    Public Overloads Function ShowDialog(_CurrentUser As User, Optional _EnforceTabletMode As Boolean = False) As System.Windows.Forms.DialogResult
        CurrentUser = _CurrentUser
        EnforceTabletMode = _EnforceTabletMode
        Return MyBase.ShowDialog()
    End Function

    Public Overloads Sub Show(_CurrentUser As User, Optional _EnforceTabletMode As Boolean = False)
        CurrentUser = _CurrentUser
        EnforceTabletMode = _EnforceTabletMode
        MyBase.Show()
    End Sub

    Private Sub frmPallet_Quantity_Transfer_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Try

            ' The tablet layout applies when either the shared setting or the caller's flag asks
            ' for it.
            If Common_Tasks.Settings.TabletMode = True OrElse EnforceTabletMode = True Then
                'Resize controls for touch screen
                Common_Tasks.TabletMode.ResizeControls(Me)
                ' Doubling the search buttons after the general resize makes them taller touch
                ' targets.
                cmdPalletFromSearch.Height *= 2
                cmdPalletToSearch.Height *= 2
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Stock_Adjustments.frmPallet_Quantity_Transfer_Load.frmPallet_Quantity_Transfer_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when both pallets are loaded, hold the same product and share a
    ''' consignment line or a production, and sets the save button to match. For example, the same
    ''' product on two different consignment lines gives the different-origin warning and leaves
    ''' saving disabled.
    ''' </summary>
    Private Function CheckPalletsCompatible(_sender As Object) As Boolean
        Dim lReturn As Boolean
        Dim lReason As String = String.Empty

        Try

            Dim lBut As Button = _sender

            If PalletFrom IsNot Nothing AndAlso PalletTo IsNot Nothing Then
                If PalletFrom.Product = PalletTo.Product Then
                    ' Consignment lines are compared first, and production only when at least one
                    ' pallet lacks a consignment line. A pallet with only a consignment line and
                    ' one with only a production fall through to the last Else as different
                    ' origins.
                    If PalletFrom.ConsignmentLine <> Guid.Empty AndAlso PalletTo.ConsignmentLine <> Guid.Empty Then
                        If PalletFrom.ConsignmentLine = PalletTo.ConsignmentLine Then
                            lReturn = True
                        Else
                            lReason = My.Resources.Strings.CompatibleFailReasonDifferentOrigin
                            lReturn = False
                        End If
                    ElseIf PalletFrom.Production <> Guid.Empty AndAlso PalletTo.Production <> Guid.Empty Then
                        If PalletFrom.Production = PalletTo.Production Then
                            lReturn = True
                        Else
                            lReason = My.Resources.Strings.CompatibleFailReasonDifferentOrigin
                            lReturn = False
                        End If
                    Else
                        lReason = My.Resources.Strings.CompatibleFailReasonDifferentOrigin
                        lReturn = False
                    End If
                Else
                    lReason = My.Resources.Strings.CompatibleFailReasonDifferentProduct
                    lReturn = False
                End If
            Else
                ' No warning is shown when a pallet is missing, since the failed search has
                ' already shown its own message; saving is simply disabled.
                lReason = String.Empty
                lReturn = False
            End If

            If lReturn = False Then
                If lReason <> String.Empty Then MessageBox.Show(String.Format(My.Resources.Strings.PalletsNotCompatible, Environment.NewLine, lReason), My.Resources.Strings.PalletsNotCompatibleCaption, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                cmdSave.Enabled = False
            Else
                cmdSave.Enabled = True
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Stock_Adjustments.frmPallet_Quantity_Transfer_Load.CheckPalletsCompatible", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try

        Return lReturn
    End Function

    Private Sub cmdPalletFromSearch_Click(sender As Object, e As EventArgs) Handles cmdPalletFromSearch.Click
        PalletFrom = FindPallet(txtPalletFromNumber, pnlPalletFrom, lblPalletFromProduct, lblPalletFromCurrentQuantity)
        ' Runs after every search, even a failed one, so the save button always reflects the
        ' current pair.
        CheckPalletsCompatible(sender)
    End Sub

    Private Sub cmdPalletToSearch_Click(sender As Object, e As EventArgs) Handles cmdPalletToSearch.Click
        PalletTo = FindPallet(txtPalletToNumber, pnlPalletTo, lblPalletToProduct, lblPalletToCurrentQuantity)
        CheckPalletsCompatible(sender)
    End Sub

    ''' <summary>
    ''' The on-stock pallet with the number typed in the box, its product and quantity shown in its
    ''' panel; Nothing (and the panel hidden) when the number is not valid, no pallet has it, or the
    ''' pallet is off stock.
    ''' </summary>
    Private Function FindPallet(NumberBox As TextBox, Details As Panel, ProductLabel As Label, QuantityLabel As Label) As Pallet
        Details.Visible = False
        Try
            Dim Number As Integer
            ' Blank, non-numeric, zero or negative input is rejected before any lookup.
            If Not Integer.TryParse(NumberBox.Text.Trim, Number) OrElse Number <= 0 Then
                MessageBox.Show(My.Resources.Strings.EnterAValidNumber, My.Resources.Strings.EnterAValidNumberCaption, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return Nothing
            End If
            Dim Found As New Pallet(Number)
            ' An empty ID means the Pallet constructor found no record with that number.
            If Found.ID = Guid.Empty Then
                MessageBox.Show(String.Format(My.Resources.Strings.PalletNotFound, Number), My.Resources.Strings.PalletNotFoundCaption, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return Nothing
            End If
            If Found.Status <> New Status("ONSTOCK", "Pallet").ID Then
                MessageBox.Show(String.Format(My.Resources.Strings.PalletOfStock, Number), My.Resources.Strings.PalletOfStockCaption, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return Nothing
            End If
            ProductLabel.Text = New Product(Found.Product).Name
            ' Shows up to four decimals with trailing zeros trimmed, so 12.5 shows as "12.5" and 3
            ' as "3".
            QuantityLabel.Text = Found.CurrentQuantity.ToString("0.####")
            Details.Visible = True
            Return Found
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Stock_Adjustments.frmPallet_Quantity_Transfer.FindPallet", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Moves the quantity to transfer from the first pallet to the second, then saves and logs both.
    ''' A pallet emptied by the transfer goes off stock.
    ''' </summary>
    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Try
            Cursor = Cursors.WaitCursor
            Dim Quantity As Decimal = numQuantityToTransfer.Value
            If Quantity <= 0 Then
                MessageBox.Show(My.Resources.Strings.CannotTransferQuantityOfZero, My.Resources.Strings.CannotTransferQuantiyOfZeroCaption, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            ' Transferring the full quantity is allowed: moving 10 from a pallet holding 10 leaves
            ' 0, which the next step handles.
            If Quantity > PalletFrom.CurrentQuantity Then
                MessageBox.Show(String.Format(My.Resources.Strings.CannotTransferQuantityTooHigh, PalletFrom.CurrentQuantity.ToString("0.####"), PalletFrom.Number), My.Resources.Strings.CannotTransferQuantityTooHighCaption, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            PalletFrom.CurrentQuantity -= Quantity
            ' Exact comparison with zero: 10 - 10 = 0 sets OFFSTOCK, while 10 - 9.5 = 0.5 keeps
            ' the current status.
            If PalletFrom.CurrentQuantity = 0 Then PalletFrom.Status = New Status("OFFSTOCK", "Pallet").ID
            PalletTo.CurrentQuantity += Quantity
            ' Pallets are saved source first. A failed save stops the loop, which skips any later
            ' save and both log entries and leaves the form open.
            For Each Changed As Pallet In {PalletFrom, PalletTo}
                Dim Result As WELTERA_Functions.Save_Return_Struct = Changed.Save(CurrentUser)
                If Result.Status = WELTERA_Functions.Save_Return_Status.Failed Then
                    MessageBox.Show(Result.Message, My.Resources.Strings.Save_Failed, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
            Next
            ' Each log note names the other pallet's number, so each pallet's history shows where
            ' the quantity went or came from.
            PalletFrom.Log(CurrentUser, String.Format(My.Resources.Strings.PalletTransferQuantityFromLogNotes, Quantity, PalletTo.Number), My.Resources.Strings.PalletTransferQuantityFromLogTask)
            PalletTo.Log(CurrentUser, String.Format(My.Resources.Strings.PalletTransferQuantityToLogNotes, Quantity, PalletFrom.Number), My.Resources.Strings.PalletTransferQuantityToLogTask)

            ' Setting DialogResult tells a ShowDialog caller that the transfer completed.
            DialogResult = DialogResult.OK
            Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Stock_Adjustments.frmPallet_Quantity_Transfer.cmdSave_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        Finally
            ' Runs on every exit, including the early Exit Sub checks, so the wait cursor never
            ' stays on.
            Cursor = Cursors.Default
        End Try
    End Sub

End Class
