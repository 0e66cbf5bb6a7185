' A touchscreen dialog that lets an operator choose raw-material pallets for a production line,
' optionally tied to one production order, and move them between stock and that line. LoadDetails
' fills the drRAWMaterial repeater with either available stock or the existing preallocations,
' depending on CurrentMode. Clicking a row's lblAllocate label runs lblAllocate_Click, which
' allocates, de-allocates or splits that pallet by CurrentMode and then calls LoadDetails again.
' Line, Order, CurrentUser and CurrentMode are shared by every handler, so one of the ShowDialog
' overloads must set them before the form loads.
Imports DalviTra
Imports Eldadex = DalviTra

Public Class frmRawMaterialPreallocation
    ''' <summary>
    ''' Set by both ShowDialog overloads before the form is shown. LoadDetails and lblAllocate_Click
    ''' read its ID, Name, RawMaterial query and weighing-machine fields, so it is never Nothing
    ''' once the form is visible.
    ''' </summary>
    Protected Property Line As Production_Line
    ''' <summary>
    ''' Stays Nothing when the three-argument ShowDialog is used. The ORDER usage mode, the
    ''' check-weigher message and the temperature-override log all read it through CType(Order,
    ''' Production_Order).
    ''' </summary>
    Protected Property Order As Production_Order
    ''' <summary>
    ''' Chooses what the list shows and what a click on lblAllocate does. LoadDetails only checks
    ''' for ShowAvailable and shows the allocated list for either of the other two modes.
    ''' </summary>
    Protected CurrentMode As ScreenModes = ScreenModes.ShowAvailable
    ''' <summary>
    ''' Passed to every save, log and split call as the acting user, and to Log.Exception when a
    ''' handler fails.
    ''' </summary>
    Protected CurrentUser As User

    'Overloads show dialog to set startup variables
    Public Overloads Function ShowDialog(Owner As Form, CurrentUser_ As User, CurrentLine As Production_Line) As DialogResult

        ' Copies the owner's window state and border style so the dialog covers the same area as
        ' the calling screen. It then stores the user and line and shows the form modally. With no
        ' line, Cancel is returned before the form is shown, so Load never runs without Line.
        Try
            Me.Owner = Owner
            Me.WindowState = Owner.WindowState
            Me.FormBorderStyle = Owner.FormBorderStyle
            CurrentUser = CurrentUser_

            ' Returning before MyBase.ShowDialog means the form is never displayed and FormClosed
            ' never disposes it.
            If CurrentLine Is Nothing Then Return Windows.Forms.DialogResult.Cancel
            Line = CurrentLine

            Return MyBase.ShowDialog
        Catch ex As Exception
            ' The exception is rethrown with only its message plus this method's location
            ' appended. The caller sees one combined text.
            Throw New Exception(ex.Message & vbCr _
                & "(Production_Touchscreen.RawMaterialPreallocation.ShowDialog)")
        End Try

    End Function

    'Overloads show dialog to set startup variables
    Public Overloads Function ShowDialog(Owner As Form, CurrentUser_ As User, CurrentLine As Production_Line, CurrentOrder As Production_Order) As DialogResult

        ' Same as the three-argument overload, but it also stores the production order. This
        ' enables the ORDER usage mode checks and the check-weigher data, which both read Order.
        Try
            Me.Owner = Owner
            Me.WindowState = Owner.WindowState
            Me.FormBorderStyle = Owner.FormBorderStyle
            CurrentUser = CurrentUser_

            If CurrentLine Is Nothing Then Return Windows.Forms.DialogResult.Cancel
            ' CurrentOrder is stored as given, even when it is Nothing. Only a Nothing line
            ' cancels the dialog.
            Order = CurrentOrder
            Line = CurrentLine

            Return MyBase.ShowDialog
        Catch ex As Exception
            Throw New Exception(ex.Message & vbCr _
                & "(Production_Touchscreen.RawMaterialPreallocation.ShowDialog)")
        End Try

    End Function

    Private Sub frmRawMaterialPreallocation_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        ' Disposing on close means the instance cannot be shown again. Each use needs a new
        ' frmRawMaterialPreallocation.
        Me.Dispose()
    End Sub
    Private Sub frmRawMaterialPreallocation_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Errors while loading are shown and logged here instead of being rethrown. The form still
        ' opens, possibly with an empty list.
        Try
            'Load data
            LoadDetails()

            AutoResizeForm()
        Catch ex As Exception
            MessageBoxScreen.Show(Me, ex.Message, "Production_Touchscreen.RawMaterialPreallocation.Load", MessageBoxButtons.OK, MessageBoxIcon.Error, False)
            Log.Exception(CurrentUser, ex)
        End Try

    End Sub
    Protected Sub AutoResizeForm()

        ' Caps the form height 50 pixels short of the screen bottom. The repeater height then
        ' works out to cmdScrollUp.Top - drRAWMaterial.Top - 20, because the two Me.Height terms
        ' cancel. With the repeater at 100 and the scroll-up button at 600, the repeater becomes
        ' 480 high and ends 20 pixels above the button.
        Try
            'Resize the form to fit the screen
            If Me.Height > My.Computer.Screen.Bounds.Bottom Then _
                Me.Height = My.Computer.Screen.Bounds.Bottom - 50

            'Adjust the datarepeater to fill the space
            Me.drRAWMaterial.Height = Me.Height _
                - (Me.drRAWMaterial.Top + (Me.Height - cmdScrollUp.Top)) - 20
        Catch ex As Exception
            Throw New Exception(ex.Message & vbCr _
                & "(Production_Touchscreen.frmOrders.AutoResizeForm)")
        End Try

    End Sub
    ''' <summary>
    ''' Rebuilds the list from scratch on every call. It fetches the table for the current mode,
    ''' adds the display columns, rebinds the item-template controls and resets the repeater's data
    ''' source. Every action handler calls it after saving, so the list always reflects the database
    ''' after a change.
    ''' </summary>
    Sub LoadDetails()
        Try
            Dim RAWMaterial As DataTable
            ' An empty setting falls back to BATCH. The value is matched with ToUpper.Contains, so
            ' any text that contains ORDER or BATCH counts. ORDER is tested first, so a value
            ' containing both words acts as ORDER.
            Dim RawBatchMode As String = Settings.Setting("Production_Raw_Materual_Usage_Mode", False)

            If RawBatchMode = String.Empty Then
                RawBatchMode = "BATCH"
            End If

            cmdFirstClassReturn.Visible = False

            ' Any mode other than ShowAvailable, including ReturnPalletToStock, goes to the
            ' allocated branch. In that branch the button caption is set to Show_Available and the
            ' add and remove buttons are disabled.
            If CurrentMode = ScreenModes.ShowAvailable Then
                cmdShowAllocated.Text = My.Resources.Strings.Show_Allocated
                lblAllocateLabel.Text = My.Resources.Strings.Allocate_Button
                cmdAddPallet.Enabled = True
                cmdRemovePallet.Enabled = True

                ' ORDER and BATCH modes run the same available-stock query. The setting only
                ' changes the allocated list and the checks in lblAllocate_Click.
                If RawBatchMode.ToUpper.Contains("ORDER") Then
                    'Get Available Raw Material Stock
                    RAWMaterial = Line.RawMaterial("PREALLOCATIONBATCH_PALLET", Nothing, Nothing, False)
                ElseIf RawBatchMode.ToUpper.Contains("BATCH") Then
                    'Get Available Raw Material Stock
                    RAWMaterial = Line.RawMaterial("PREALLOCATIONBATCH_PALLET", Nothing, Nothing, False)
                Else
                    ' A usage-mode value containing neither ORDER nor BATCH closes the dialog.
                    ' Exit Sub then stops before RAWMaterial, which was never assigned, is used.
                    MessageBoxScreen.Show(Me, My.Resources.Strings.Invalid_Batch_Process, My.Resources.Strings.Invalid_Batch_Process_Title, MessageBoxButtons.OK, MessageBoxIcon.Error, False)
                    Me.Close()
                    Exit Sub
                End If
            Else
                cmdShowAllocated.Text = My.Resources.Strings.Show_Available
                lblAllocateLabel.Text = My.Resources.Strings.De_Allocate
                cmdAddPallet.Enabled = False
                cmdRemovePallet.Enabled = False

                'Get Allocated Raw Material Stock
                If RawBatchMode.ToUpper.Contains("ORDER") Then
                    ' In ORDER mode only preallocations for the current order are listed.
                    ' Otherwise Nothing is passed, so the list covers the whole line.
                    RAWMaterial = Eldadex.Production_Raw_Material_Preallocation.List(Line.ID, Order)
                Else
                    RAWMaterial = Eldadex.Production_Raw_Material_Preallocation.List(Line.ID, Nothing)
                End If

            End If


            ' Required Qty and Allocated are added with no values in this form. Only
            ' ProductAndSupplier gets content, through the expression below.
            RAWMaterial.Columns.Add("Required Qty", GetType(Decimal))
            RAWMaterial.Columns.Add("Allocated", GetType(Decimal))
            RAWMaterial.Columns.Add("ProductAndSupplier", GetType(String))

            If RAWMaterial.Columns.Contains("Supplier Code") Then
                ' Builds a computed column from four columns. For example, code P100, product
                ' Flour, supplier S7 and name Mill gives "P100 | Flour", a newline, then "S7 |
                ' Mill". A row with a null Supplier Code shows only the first line. The newline is
                ' placed in the expression as a literal string.
                RAWMaterial.Columns("ProductAndSupplier").Expression = "[Product Code]+' | '+[Product]+IIF([Supplier Code] IS NULL, '', '" & Environment.NewLine & "'+[Supplier Code]+' | '+[Supplier Name])"
            Else
                RAWMaterial.Columns("ProductAndSupplier").Expression = "[Product]"
            End If

            ' The old bindings are removed because the bound column names differ between the two
            ' modes. For example, the label shows Number in available mode and Pallet No in
            ' allocated mode.
            lblPalletNo.DataBindings.Clear()
            lblRawAvailableQty.DataBindings.Clear()
            lblRawProductDesc.DataBindings.Clear()
            lblAllocate.DataBindings.Clear()

            ' cmdRemovePallet is not cleared above, so it is bound to ID only once and keeps that
            ' binding across reloads.
            If cmdRemovePallet.DataBindings.Count = 0 Then
                cmdRemovePallet.DataBindings.Add("Tag", String.Empty, "ID")
            End If


            If CurrentMode = ScreenModes.ShowAvailable Then
                'Display available stock
                If lblPalletNo.DataBindings.Count = 0 Then
                    ' These bindings give only a column name. The row values come from the table
                    ' assigned to drRAWMaterial.DataSource below.
                    lblPalletNo.DataBindings.Add("Text", String.Empty, "Number")
                End If
                If lblRawAvailableQty.DataBindings.Count = 0 Then
                    lblRawAvailableQty.DataBindings.Add("Text", String.Empty, "Available")
                End If
                If lblRawProductDesc.DataBindings.Count = 0 Then
                    lblRawProductDesc.DataBindings.Add("Text", String.Empty, "ProductAndSupplier")
                End If
                If lblAllocate.DataBindings.Count = 0 Then
                    ' In available mode ID is the pallet's GUID. lblAllocate_Click turns the Tag
                    ' back into a Guid to load the pallet.
                    lblAllocate.DataBindings.Add("Tag", String.Empty, "ID")
                End If
            Else
                'Display allocated stock
                If lblPalletNo.DataBindings.Count = 0 Then
                    ' The allocated list uses different column names. Its Pallet column supplies
                    ' the same pallet GUID to lblAllocate's Tag, so the click handler works in
                    ' both modes.
                    lblPalletNo.DataBindings.Add("Text", String.Empty, "Pallet No")
                End If
                If lblRawAvailableQty.DataBindings.Count = 0 Then
                    lblRawAvailableQty.DataBindings.Add("Text", String.Empty, "Quantity")
                End If
                If lblRawProductDesc.DataBindings.Count = 0 Then
                    lblRawProductDesc.DataBindings.Add("Text", String.Empty, "ProductAndSupplier")
                End If
                If lblAllocate.DataBindings.Count = 0 Then
                    lblAllocate.DataBindings.Add("Tag", String.Empty, "Pallet")
                End If

            End If

            ' An empty table is assigned first so the repeater drops its current items before the
            ' freshly fetched table is bound.
            drRAWMaterial.DataSource = New DataTable
            drRAWMaterial.DataSource = RAWMaterial

            ' Auto-scrolling is turned off so the scroll buttons move the list one item at a time.
            ' The height is first set to six items plus 2 pixels, for example 6 × 70 + 2 = 422.
            ' AutoResizeForm then sets the final height from the scroll button's position.
            drRAWMaterial.AutoScroll = False
            If drRAWMaterial.ItemCount > 0 Then
                drRAWMaterial.Size = New Size(drRAWMaterial.Size.Width, (drRAWMaterial.CurrentItem.Size.Height * 6) + 2)
            End If

            AutoResizeForm()
        Catch ex As Exception
            ' The message gains a LoadData marker. Callers such as the Load handler show and log
            ' it.
            Throw New Exception(ex.Message & " (" & "LoadData" & ")")
        End Try
    End Sub
    ''' <summary>
    ''' Sets the result to Cancel so a caller of either ShowDialog overload can tell a cancel from
    ''' cmdConfirm, which closes without setting a result.
    ''' </summary>
    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        Try
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Close()
        Catch ex As Exception
            MessageBoxScreen.Show(Me, ex.Message, "Production_Touchscreen.RawMaterialPreallocation.cmdCancel_Click", MessageBoxButtons.OK, MessageBoxIcon.Error, False)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
    Private Sub cmdScrollDown_Click(sender As Object, e As EventArgs) Handles cmdScrollDown.Click
        Try
            ' Moves the first visible item down by one only while an item exists after it. With 10
            ' items and item 9 at the top, nothing happens. A negative index, meaning no item is
            ' displayed, also does nothing.
            If drRAWMaterial.FirstDisplayedItemIndex >= 0 And drRAWMaterial.ItemCount > drRAWMaterial.FirstDisplayedItemIndex + 1 Then
                drRAWMaterial.ScrollItemIntoView(drRAWMaterial.FirstDisplayedItemIndex + 1, True)
            End If
        Catch ex As Exception
            MessageBoxScreen.Show(Me, ex.Message, "Production_Touchscreen.RawMaterialPreallocation.cmdScrollDown_Click", MessageBoxButtons.OK, MessageBoxIcon.Error, False)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
    Private Sub cmdScrollUp_Click(sender As Object, e As EventArgs) Handles cmdScrollUp.Click
        Try
            ' Stops at the first item, so the index never drops below 0.
            If drRAWMaterial.FirstDisplayedItemIndex > 0 Then
                drRAWMaterial.ScrollItemIntoView(drRAWMaterial.FirstDisplayedItemIndex - 1, True)
            End If
        Catch ex As Exception
            MessageBoxScreen.Show(Me, ex.Message, "Production_Touchscreen.RawMaterialPreallocation.cmdScrollDown_Click", MessageBoxButtons.OK, MessageBoxIcon.Error, False)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Runs whenever the bound quantity text changes and reformats it using the shared
    ''' frmOrders.QtyIsDecimal flag. Setting Text raises this event again, but the second pass gives
    ''' the same text, so the formatting settles. Text that is not numeric is left unchanged.
    ''' </summary>
    Private Sub QtyDecimalCheck(sender As Object, e As EventArgs) Handles lblRawAvailableQty.TextChanged
        Try
            Dim ModifiedLabel As Label

            ModifiedLabel = CType(sender, Label)

            If IsNumeric(ModifiedLabel.Text) Then
                If frmOrders.QtyIsDecimal = False Then
                    ' CInt rounds half to even. For example, "12.5" shows as 12 and "13.5" as 14.
                    ' In decimal mode "12.5" becomes "12.50".
                    ModifiedLabel.Text = CInt(ModifiedLabel.Text).ToString
                Else
                    ModifiedLabel.Text = CDec(ModifiedLabel.Text).ToString("F2")
                End If
            End If
        Catch ex As Exception
            MessageBoxScreen.Show(Me, ex.Message, "Production_Touchscreen.RawMaterialPreallocation.QtyDecimalCheck", MessageBoxButtons.OK, MessageBoxIcon.Error, False)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
    Private Sub lblAllocate_Click(sender As Object, e As EventArgs) Handles lblAllocate.Click
        Try
            Dim Preallocation As Eldadex.Production_Raw_Material_Preallocation
            ' The Tag holds the row's pallet GUID, bound by LoadDetails from ID or Pallet. The
            ' pallet's own production line is loaded only for its label printer address, which is
            ' used when printing after a split.
            Dim Usedpallet As New Pallet(New Guid(CType(sender, Label).Tag.ToString))
            Dim UsedpalletLine As New Production_Line(Usedpallet.ProductionLine)
            Dim returnPallet As Pallet
            Dim IsBelbevikLine As Boolean = False

            ' IsBelbevikLine is set when the line's finished weighing machine type is set and an order
            ' is open. On such lines the original pallet is never returned by itself, and pallets
            ' cannot be de-allocated.
            If Line.WeighingMachine_FinishedType <> Guid.Empty And Not Order Is Nothing Then
                IsBelbevikLine = True
            End If

            ' Split mode, entered through cmdReturnPallet_Click. The operator enters a quantity,
            ' and the pallet is split into a part that goes back on stock and a part that stays
            ' with production. Which part is returned depends on two settings: one for whether the
            ' original pallet or the split-off pallet goes back to stock, and one for whether the
            ' entered number is the used or the remaining quantity.
            If CurrentMode = ScreenModes.ReturnPalletToStock Then ' For palets to be split

                Using SplitPallet As New kbdNumberPad
                Dim SplitQty As Decimal
                Dim useOriginalPallet As Boolean
                Dim originalPalletMessage As String = String.Empty

                ' A missing or unparsable setting leaves useOriginalPallet False, so the split-off
                ' pallet is the one returned.
                Boolean.TryParse(Settings.Setting("Production_ReturnOriginalPalletToStock", False), useOriginalPallet)
                Dim UsedPalletQtyMode As String = Settings.Setting("Production_SplitPalletQuestion", False)

                ' The number-pad prompt matches the quantity mode. With any other setting value
                ' the prompt is empty, and later no Split call runs, so the method exits without
                ' changes.
                If UsedPalletQtyMode.ToUpper = "PRODUCEDQUANTITY" Then
                    originalPalletMessage = My.Resources.Strings.Pallet_Spilt_Quantity_Used_In_Production
                ElseIf UsedPalletQtyMode.ToUpper = "QUANTITYREMAINING" Then
                    originalPalletMessage = My.Resources.Strings.Pallet_Split_Quantity_Return_to_Stock
                End If

                ' Stock location given to whichever pallet goes back to stock. An unparsable
                ' setting leaves Guid.Empty.
                Dim coldStore As Guid = Guid.Empty
                Guid.TryParse(Settings.Setting("SplitPalletDefaultLocation", False), coldStore)

                ' Cancelling the number pad skips the whole split. CurrentMode stays
                ' ReturnPalletToStock, and LoadDetails then shows the allocated list.
                If SplitPallet.ShowDialog(originalPalletMessage, 0) = DialogResult.OK Then
                    SplitQty = SplitPallet.Value

                    If IsBelbevikLine Then

                        IsBelbevikLine = True

                        Dim FailedCheckWeigherRecords As DataTable = External_Plugins.Recieved_Pallets_Belbevik.List(Nothing, Nothing, Usedpallet.ID)
                        Dim SentOffPalletTotal As Decimal = 0

                        ' The list is already queried by the pallet ID, and each row is checked
                        ' again before its TotalCount is added to the sum.
                        For Each Row As DataRow In FailedCheckWeigherRecords.Rows
                            If New Guid(Row("Pallet").ToString) = Usedpallet.ID Then
                                SentOffPalletTotal = SentOffPalletTotal + Convert.ToDecimal(Row("TotalCount").ToString)
                            End If
                        Next

                        ' Needs a non-Nothing Order. IsBelbevikLine is only True when Order is
                        ' set.
                        Dim orderProduct As New Product(CType(Order, Production_Order).Product)

                        If SentOffPalletTotal > 0 Then
                            ' Check-weigher counts are units, so they are divided by UnitsInTray
                            ' to compare with the pallet quantity. For example, 240 units at 12
                            ' per tray is 20, so on a pallet of 50 a remaining quantity above 30,
                            ' or a used quantity below 20, is refused. UnitsInTray must not be
                            ' zero, because Decimal division by zero throws.
                            Dim CountsInTraysInt As Decimal = SentOffPalletTotal / orderProduct.UnitsInTray

                            If (UsedPalletQtyMode.ToUpper = "PRODUCEDQUANTITY" AndAlso SplitQty < CountsInTraysInt) OrElse
                                (UsedPalletQtyMode.ToUpper <> "PRODUCEDQUANTITY" AndAlso SplitQty > Usedpallet.CurrentQuantity - CountsInTraysInt) Then
                                MessageBoxScreen.Show(Me, My.Resources.Strings.BELBEVIK_Quantity_Already_Used_Body, My.Resources.Strings.BELBEVIK_Quantity_Already_Used_Caption, MessageBoxButtons.OK, MessageBoxIcon.Information, False)
                                Exit Sub
                            End If
                        End If
                    End If

                    Dim UsedPalletSecondClass As Boolean

                    UsedPalletSecondClass = False

                    ' The quality grade comes from the cmdFirstClassReturn toggle. Any Tag other
                    ' than 1stClass, compared without regard to case, marks the returned pallet as
                    ' second class.
                    If cmdFirstClassReturn.Tag Is Nothing Or cmdFirstClassReturn.Tag.ToString.ToUpper = "1STCLASS" Then
                        UsedPalletSecondClass = False
                    Else
                        UsedPalletSecondClass = True
                    End If

                    ' Only when IsBelbevikLine is False does this run: the original pallet goes back to
                    ' stock under its own number, and the part split off stays off stock and takes
                    ' over the allocation. In both quantity modes Split gets the used amount: on a
                    ' pallet of 40, entering 15 used or 25 remaining both pass 15.
                    If useOriginalPallet And Not IsBelbevikLine Then
                        Dim evacPallet As Pallet

                        ' Split gets the used quantity in both modes, as the comment above
                        ' explains, and returns the new pallet that holds it. If the mode matches
                        ' neither value, evacPallet stays Nothing and the next line exits.
                        If UsedPalletQtyMode.ToUpper = "PRODUCEDQUANTITY" Then
                            evacPallet = Usedpallet.Split(CurrentUser, SplitQty, True, Nothing, False)
                        ElseIf UsedPalletQtyMode.ToUpper = "QUANTITYREMAINING" Then
                            evacPallet = Usedpallet.Split(CurrentUser, Usedpallet.CurrentQuantity - SplitQty, True, Nothing, True)
                        End If

                        If evacPallet Is Nothing Then Exit Sub

                        ' The original pallet is saved with its stock location before the
                        ' preallocation is moved. If that save fails, nothing else changes.
                        Usedpallet.ColdStore = coldStore
                        Dim UsedPalletSaveResult = Usedpallet.Save(CurrentUser.ID, True, False)

                        If UsedPalletSaveResult.Status = WELTERA_Functions.Save_Return_Status.Failed Then
                            MessageBoxScreen.Show(Me, UsedPalletSaveResult.Message, My.Resources.Strings.Save_Failed, MessageBoxButtons.OK, MessageBoxIcon.Information, False)
                            Exit Sub
                        Else
                            ' The new pallet gets its own preallocation on this line, and on the
                            ' order when one is open. This record is saved before the original's
                            ' preallocation is deleted further down.
                            Dim freedProduction As New Production_Raw_Material_Preallocation
                            freedProduction.Pallet = evacPallet.ID
                            freedProduction.ProductionLine = Line.ID

                            If Not Order Is Nothing Then
                                freedProduction.ProductionOrder = Order.ID
                            End If

                            freedProduction.Save(New User(CurrentUser.ID))

                            ' The split-off pallet is marked off stock. If this save fails, the
                            ' method exits after its preallocation has been saved but before the
                            ' original's is removed.
                            evacPallet.Status = (New Status("OFFSTOCK", "Pallet")).ID


                            Dim evacPalletSaveResult = evacPallet.Save(CurrentUser.ID, True, False)

                            If evacPalletSaveResult.Status = WELTERA_Functions.Save_Return_Status.Failed Then
                                MessageBoxScreen.Show(Me, evacPalletSaveResult.Message, My.Resources.Strings.Save_Failed, MessageBoxButtons.OK, MessageBoxIcon.Information, False)
                                Exit Sub
                            Else
                                evacPallet.Log(CurrentUser, My.Resources.Strings.Log_AddedPreallocation,
                                                   My.Resources.Strings.Preallocated_Title, "")

                                ' The original's preallocation is rebuilt from the pallet object
                                ' and deleted only after the new pallet was saved and logged.
                                Preallocation = New Production_Raw_Material_Preallocation(Usedpallet)
                                Preallocation.Delete()
                            End If

                            ' The original goes back on stock with the chosen grade and no
                            ' production line. A failed save exits before the label is printed.
                            Usedpallet.SecondClass = UsedPalletSecondClass
                            Usedpallet.Status = (New Status("ONSTOCK", "Pallet")).ID
                            Usedpallet.ProductionLine = Guid.Empty

                            UsedPalletSaveResult = Usedpallet.Save(CurrentUser.ID, True, False)

                            If UsedPalletSaveResult.Status = WELTERA_Functions.Save_Return_Status.Failed Then
                                MessageBoxScreen.Show(Me, UsedPalletSaveResult.Message, My.Resources.Strings.Save_Failed, MessageBoxButtons.OK, MessageBoxIcon.Information, False)
                                Exit Sub
                            Else
                                Usedpallet.Log(CurrentUser, My.Resources.Strings.Log_RemovedPreallocation,
                                               My.Resources.Strings.Preallocated_Title, "")
                            End If

                            'Print a new label for the used pallet
                            Try
                                ' Printing is optional and only runs when the setting reads True,
                                ' without regard to case. Any printer error is shown in a plain
                                ' message box and does not undo the saves above.
                                Dim returnPalletLabel As String = Settings.Setting("Production_PrintPalletLabelOnReturnOfOriginal", False)
                                If returnPalletLabel.ToUpper = Boolean.TrueString.ToUpper Then
                                    Dim LabelPrinter As Label_Printer
                                    ' Connects on port 9100 to the label printer of the pallet's
                                    ' own production line, not the line this dialog was opened
                                    ' for.
                                    LabelPrinter = New Label_Printer(UsedpalletLine.LabelPrinterAddress, 9100)
                                    LabelPrinter.Print(Usedpallet, False)
                                End If
                            Catch ex As Exception
                                MessageBox.Show(ex.Message)
                            End Try
                        End If
                    Else
                        ' The split-off pallet is the one returned to stock, and the original
                        ' keeps its preallocation. The amount passed is the returned quantity. On
                        ' a pallet of 40, entering 15 used or 25 remaining both split off 25.
                        If UsedPalletQtyMode.ToUpper = "PRODUCEDQUANTITY" Then
                            returnPallet = Usedpallet.Split(CurrentUser, Usedpallet.CurrentQuantity - SplitQty, True, Nothing, True)
                        ElseIf UsedPalletQtyMode.ToUpper = "QUANTITYREMAINING" Then
                            returnPallet = Usedpallet.Split(CurrentUser, SplitQty, True, Nothing, False)
                        End If

                        ' A quantity mode that matches neither value leaves returnPallet Nothing,
                        ' so nothing is saved or printed.
                        If returnPallet Is Nothing Then Exit Sub

                        Usedpallet.Save(CurrentUser.ID, True, False)

                        Dim UsedPalletResult = Usedpallet.Save(CurrentUser.ID, True, False)

                        If UsedPalletResult.Status = WELTERA_Functions.Save_Return_Status.Failed Then
                            MessageBoxScreen.Show(Me, UsedPalletResult.Message, My.Resources.Strings.Save_Failed, MessageBoxButtons.OK, MessageBoxIcon.Information, False)
                            Exit Sub
                        Else
                            ' The split-off pallet takes the chosen grade, goes on stock with no
                            ' line, and gets the configured stock location. It is saved through
                            ' the overload that takes the User object.
                            returnPallet.SecondClass = UsedPalletSecondClass
                            returnPallet.Status = (New Status("ONSTOCK", "Pallet")).ID
                            returnPallet.ProductionLine = Guid.Empty
                            returnPallet.ColdStore = coldStore

                            UsedPalletResult = returnPallet.Save(CurrentUser, True)

                            If UsedPalletResult.Status = WELTERA_Functions.Save_Return_Status.Failed Then
                                MessageBoxScreen.Show(Me, UsedPalletResult.Message, My.Resources.Strings.Save_Failed, MessageBoxButtons.OK, MessageBoxIcon.Information, False)
                                Exit Sub
                            End If
                        End If

                        Try

                            'Print a new label for the evacuated pallet
                            Dim LabelPrinter As Label_Printer
                            ' Unlike the original-pallet path, this label is always printed, on
                            ' port 9100 of the pallet's own line printer. Errors are only shown in
                            ' a plain message box.
                            LabelPrinter = New Label_Printer(UsedpalletLine.LabelPrinterAddress, 9100)
                            LabelPrinter.Print(returnPallet, False)
                        Catch ex As Exception
                            MessageBox.Show(ex.Message)
                        End Try
                    End If

                    ' The next mode is read from the toggle button's caption, which LoadDetails
                    ' sets from resource strings. A caption containing ALLOCATED means the
                    ' available list was showing. Whichever mode is chosen, the split mode ends
                    ' after one successful split.
                    If cmdShowAllocated.Text.ToUpper.Contains("ALLOCATED") Then
                        CurrentMode = ScreenModes.ShowAvailable
                    Else
                        CurrentMode = ScreenModes.RemoveFromUsage
                    End If
                End If
                End Using
            Else
                ' Allocation: a series of checks that can each refuse the pallet, then an optional
                ' warning note and a temperature override. Only after these is the preallocation
                ' saved and the pallet marked off stock, and the check weigher is notified last.
                If CurrentMode = ScreenModes.ShowAvailable Then

                    ' Drop Through for Plugs
                    If Usedpallet.Production <> Guid.Empty Then
                        Dim ProducedPalletSource As DataTable
                        ProducedPalletSource = Eldadex.Pallet_Source.List(Usedpallet.ID)

                        If ProducedPalletSource.Rows Is Nothing OrElse ProducedPalletSource.Rows.Count <= 0 Then
                            MessageBoxScreen.Show(Me, My.Resources.Strings.Produced_Pallet_Batch_Process_Not_Complete, My.Resources.Strings.Produced_Pallet_Batch_Process_Not_Complete_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error, False)
                            Exit Sub
                        End If
                    End If

                    ' ORDER mode needs an open order. The pallet's product group must appear as a
                    ' GroupID in the order product's bill of material.
                    If Settings.Setting("Production_Raw_Materual_Usage_Mode", False).ToUpper.Contains("ORDER") Then
                        Dim ProducedOrderProduct As New Product(CType(Order, Production_Order).Product)
                        Dim ProducedPalletProduct As New Product(Usedpallet.Product)

                        ' The group GUID is put inside quotes in a DataTable.Select filter, so a
                        ' matching GroupID value is compared as text.
                        Dim AcceptableMaterial = Eldadex.Bill_Of_Material.List(ProducedOrderProduct.ID).Select("GroupID='" & ProducedPalletProduct.ProductGroup.ToString & "'")

                        If AcceptableMaterial.Count = 0 Then
                            MessageBoxScreen.Show(Me, My.Resources.Strings.Allocate_WrongMaterial, My.Resources.Strings.Allocate_Title, MessageBoxButtons.OK, MessageBoxIcon.Information, False)
                            Exit Sub
                        ElseIf CType(Order, Production_Order).ID = Usedpallet.Production Then
                            MessageBoxScreen.Show(Me, My.Resources.Strings.Cannot_Allocate_To_Own_Order, My.Resources.Strings.Cannot_Allocate_To_Own_Order_Caption, MessageBoxButtons.OK, MessageBoxIcon.Information, False)
                            Exit Sub
                        End If
                    Else
                        ' Outside ORDER mode, a pallet is refused only when the order that
                        ' produced it runs on this same line and is still NEW or PROGRESS. Pallets
                        ' from finished orders or from other lines pass.
                        If Usedpallet.Production <> Guid.Empty Then
                            Dim Producedpallet As New Production_Order(Usedpallet.Production)

                            If Producedpallet.ProductionLine = Line.ID Then
                                Dim StatusNew As New Status("NEW", "ProductionOrder")
                                Dim StatusProgress As New Status("PROGRESS", "ProductionOrder")

                                If Producedpallet.Status = StatusNew.ID OrElse Producedpallet.Status = StatusProgress.ID Then
                                    MessageBoxScreen.Show(Me, My.Resources.Strings.Cannot_Allocate_To_Own_Order_Line_Mode, My.Resources.Strings.Cannot_Allocate_To_Own_Order_Caption, MessageBoxButtons.OK, MessageBoxIcon.Information, False)
                                    Exit Sub
                                End If
                            End If
                        End If
                    End If

                    Dim UsedPalletProduct As New Product(Usedpallet.Product)

                    ' A product flagged for warning needs a non-blank note before it is allocated.
                    ' The note is written to the pallet log before the temperature check, so it
                    ' stays in the log even if the operator cancels there.
                    If UsedPalletProduct.WarnBeforeUsingOnTS Then
                        MessageBoxScreen.Show(Me, My.Resources.Strings.AllocatingFinishedPallet, My.Resources.Strings.AllocatingFinishedPalletCaption, MessageBoxButtons.OK, MessageBoxIcon.Information, False)
                        Using LineKeyboard As New kbdAlphaNumeric
                        Dim LineNotes As String = String.Empty
                        If LineKeyboard.ShowDialog("", False) = DialogResult.OK Then
                            LineNotes = LineKeyboard.Value

                            If Not LineNotes.Trim = String.Empty Then
                                Usedpallet.Log(CurrentUser, String.Format(My.Resources.Strings.PalletLogAllocatedFinishedNotes, Line.Name, LineNotes), My.Resources.Strings.PalletLogAllocatedFinishedTask, "")
                            Else
                                'Cancel
                                Exit Sub
                            End If
                        Else
                            'Cancel
                            Exit Sub
                        End If
                        End Using
                    End If

                    Dim TemperatureOverridden As Boolean = False
                    Dim SupervisorReason As String = String.Empty
                    Dim AuthorisingUser As User = Nothing
                    Dim tempAlertsForLine As Boolean
                    ' The temperature check runs only when this setting parses as True. An
                    ' unparsable value leaves it off.
                    Boolean.TryParse(Settings.Setting("EnviromentalSensor_TPS_RawMaterial", False), tempAlertsForLine)

                    If tempAlertsForLine Then

                        Dim tempAlert As New Pallet_Temperature_Alert(Usedpallet)

                        ' An alert blocks allocation only when it exists, meaning a non-empty ID,
                        ' and is currently active. Answering No, or cancelling the supervisor
                        ' dialog, stops the allocation with nothing saved.
                        If tempAlert.ID <> Guid.Empty AndAlso tempAlert.CurrentlyActive Then
                            If MessageBox.Show(My.Resources.Strings.PalletTempAlertToProductionOrder, My.Resources.Strings.PalletTempAlertToProductionOrder_Caption, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                                Dim superResult As New Interfaces.frmSupervisorOverride

                                ' The reason and the authorising user from this dialog are used
                                ' later for a separate pallet log entry and the notification
                                ' email.
                                If superResult.ShowDialog(False, CurrentUser, True, "") = DialogResult.OK Then
                                    TemperatureOverridden = True
                                    SupervisorReason = superResult.Reason
                                    AuthorisingUser = superResult.AuthorisingUser

                                Else
                                    'Cancel
                                    Exit Sub
                                End If
                            Else
                                'Cancel
                                Exit Sub
                            End If
                        End If
                    End If

                    ' The preallocation is saved before the pallet status changes. If the pallet
                    ' save below fails, the record is deleted again so no preallocation is left
                    ' for a pallet still on stock.
                    Preallocation = New Production_Raw_Material_Preallocation()
                    Preallocation.Pallet = Usedpallet.ID
                    Preallocation.ProductionLine = Line.ID

                    If Not Order Is Nothing Then
                        Preallocation.ProductionOrder = Order.ID
                    End If

                    Preallocation.Save(New User(CurrentUser.ID))

                    'Update the pallet status
                    Usedpallet.Status = (New Status("OFFSTOCK", "Pallet")).ID
                    'Update the pallet
                    Dim PalletSaveResult = Usedpallet.Save(CurrentUser.ID, False, False)

                    If PalletSaveResult.Status = WELTERA_Functions.Save_Return_Status.Failed Then
                        Preallocation.Delete()
                        MessageBoxScreen.Show(Me, PalletSaveResult.Message, My.Resources.Strings.Save_Failed, MessageBoxButtons.OK, MessageBoxIcon.Information, False)
                        Exit Sub
                    End If

                    'Log the use of the pallet
                    Usedpallet.Log(CurrentUser, My.Resources.Strings.Log_AddedPreallocation, My.Resources.Strings.Preallocated_Title, "")

                    ' The override is logged under the supervisor, not the operator, and includes
                    ' the order number and the reason.
                    If TemperatureOverridden Then
                        Usedpallet.Log(AuthorisingUser, String.Format(My.Resources.Strings.TempOverrideMessage_Order, CType(Order, Production_Order).Number, SupervisorReason), My.Resources.Strings.TempOverrideTopic, "")

                        Dim recipientForTempAlertOverride As String = Settings.Setting("TempreatureAlertOverrideRecipient", True).Trim

                        If recipientForTempAlertOverride <> String.Empty Then

                            Dim overrideEmail As New Eldadex.Email
                            overrideEmail.ConnectionString = Eldadex.Database_Connection.ConnectionString
                            overrideEmail.HTML = True

                            ' Recipients are separated by semicolons, and only entries containing
                            ' @ are added. They are not trimmed, so "a@x; b@y" adds "a@x" and "
                            ' b@y". A setting with no @ sends to nobody but still calls Send.
                            Dim multiRecipient As String() = Settings.Setting("TempreatureAlertOverrideRecipient", True).Split(CChar(";"))
                            For Each recipient As String In multiRecipient
                                If recipient.Contains("@") Then
                                    overrideEmail.Recipients.Add(recipient)
                                End If
                            Next

                            overrideEmail.Body = Template.TemplateValue("TempreatureAlertOverrideEmailProductionOrder")
                            ' The template's {0} to {3} placeholders receive the pallet number,
                            ' the supervisor's name, the order number and the reason. The
                            ' subject's {0} gets the pallet number.
                            overrideEmail.Body = String.Format(overrideEmail.Body, Usedpallet.Number, AuthorisingUser.Name, CType(Order, Production_Order).Number, SupervisorReason)
                            overrideEmail.Subject = Template.TemplateValue("TempreatureAlertOverrideEmailProductionOrderSubj")
                            overrideEmail.Subject = String.Format(overrideEmail.Subject, Usedpallet.Number)
                            overrideEmail.Send()
                        End If
                    End If

                    ' Called only after the allocation is saved. Failures inside
                    ' SendCheckWeigherInfo are logged or shown but do not undo the allocation.
                    SendCheckWeigherInfo(Usedpallet, "ADDED")

                Else
                    ' De-allocation, reached in RemoveFromUsage mode.
                    If IsBelbevikLine Then
                        MessageBoxScreen.Show(Me, My.Resources.Strings.Pallet_Deallocate_BelbevikLine_Body,
                                                  My.Resources.Strings.Pallet_Deallocate_BelbevikLine_Title, MessageBoxButtons.OK, MessageBoxIcon.Information, False)
                        Exit Sub
                    Else
                        'Update the pallet status
                        Usedpallet.Status = (New Status("ONSTOCK", "Pallet")).ID
                        'Update the pallet
                        Dim PalletSaveResult = Usedpallet.Save(CurrentUser.ID, False, False)

                        ' The pallet goes back on stock but keeps its production line. A failed
                        ' save exits before the preallocation is removed.
                        If PalletSaveResult.Status = WELTERA_Functions.Save_Return_Status.Failed Then
                            MessageBoxScreen.Show(Me, PalletSaveResult.Message, My.Resources.Strings.Save_Failed, MessageBoxButtons.OK, MessageBoxIcon.Information, False)
                            Exit Sub
                        End If

                        'Log the de-allocation of the pallet
                        Usedpallet.Log(CurrentUser, My.Resources.Strings.Log_RemovedPreallocation, My.Resources.Strings.Preallocated_Title, "")

                        ' The pallet is reloaded from the database by ID, and that fresh copy is
                        ' used to find and delete its preallocation.
                        Dim preAllocPlt As Pallet = New Pallet(Usedpallet.ID)

                        Preallocation = New Production_Raw_Material_Preallocation(preAllocPlt)
                        Preallocation.Delete()
                    End If
                End If
            End If

            'Refresh datagrid
            LoadDetails()
        Catch ex As Exception
            MessageBoxScreen.Show(Me, ex.Message, "Production_Touchscreen.RawMaterialPreallocation.lblAllocate_Click", MessageBoxButtons.OK, MessageBoxIcon.Error, False)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Sends the pallet and its order details to the line's check weigher when the line has a
    ''' finished weighing machine set. Errors inside the message build or send are only logged,
    ''' while errors around them are shown. In both cases the caller's saved allocation stays.
    ''' </summary>
    Protected Sub SendCheckWeigherInfo(Pallet As Pallet, Process As String)
        Try

            ' The WeighingMachine_Finished value is tested for Nothing, DBNull and blank text
            ' before any plugin work starts.
            If Not Line.WeighingMachine_Finished Is Nothing AndAlso
                            Not Line.WeighingMachine_Finished Is DBNull.Value AndAlso
                            Not Line.WeighingMachine_Finished.Trim = String.Empty Then

                Dim CheckWeigherPlugin As Plugin
                CheckWeigherPlugin = New Plugin(Line.WeighingMachine_FinishedType)
                Try
                    ' Needs an open Order, which is read for its product, number and required
                    ' quantity.
                    If Not Line.WeighingMachine_Finished = Nothing AndAlso
                                    Not Line.WeighingMachine_Finished = String.Empty Then
                        Dim WeightChecker As New External_Plugins.Belbevik(Line.WeighingMachine_Finished)
                        Dim rawPallet As New External_Plugins.Belbevik.CheckWeigher_RawPallet
                        Dim orderProduct As New Product(CType(Order, Production_Order).Product)
                        rawPallet.ID = Pallet.ID
                        rawPallet.Number = Pallet.Number
                        ' The pallet's current quantity is sent as its tray count, along with its
                        ' average tray weight and the process text passed in, such as ADDED.
                        rawPallet.TrayCount = Pallet.CurrentQuantity
                        rawPallet.AvgWeight = Pallet.AvgTrayWeight
                        rawPallet.Process = Process
                        rawPallet.OrderNumber = CType(Order, Production_Order).Number
                        ' The order target is expressed in units. For example, a required quantity
                        ' of 20 at 12 units per tray is sent as 240. Convert.ToInt32 rounds a
                        ' fractional result to the nearest even whole number.
                        rawPallet.OrderTarget = Convert.ToInt32(CType(Order, Production_Order).RequiredQty * orderProduct.UnitsInTray)
                        rawPallet.OrderLine = Line.Number

                        ' A blank BelbevikCode falls back to the product code.
                        If orderProduct.BelbevikCode.Trim.Length = 0 Then
                            rawPallet.OrderProduct = orderProduct.ProductCode
                        Else
                            rawPallet.OrderProduct = orderProduct.BelbevikCode
                        End If

                        WeightChecker.SendRawPallet(rawPallet)
                    End If
                Catch ex As Exception
                    ' A failure to build or send the message is logged without telling the
                    ' operator.
                    Log.Exception(CurrentUser, ex)
                End Try

            End If
        Catch ex As Exception
            ' This message shows the failure text inside the CheckWeigherPalletSendFailed
            ' resource.
            MessageBoxScreen.Show(Me, String.Format(My.Resources.Strings.CheckWeigherPalletSendFailed, ex.Message), "Production_Touchscreen.RawMaterialPreallocation.lblAllocate_Click", MessageBoxButtons.OK, MessageBoxIcon.Error, False)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdConfirm_Click(sender As Object, e As EventArgs) Handles cmdConfirm.Click
        ' Closes without setting DialogResult. The allocations are already saved, because each
        ' click saves immediately.
        Me.Close()
    End Sub

    Private Sub cmdShowAllocated_Click(sender As Object, e As EventArgs) Handles cmdShowAllocated.Click
        Try
            ' The toggle is decided by the caption LoadDetails set. A caption containing ALLOCATED
            ' switches to the allocated list, and any other caption switches back to available
            ' stock. The list is reloaded for the new mode.
            If cmdShowAllocated.Text.ToUpper.Contains("ALLOCATED") Then
                cmdShowAllocated.Tag = "ALLOCATE"
                CurrentMode = ScreenModes.RemoveFromUsage
            Else
                CurrentMode = ScreenModes.ShowAvailable
                cmdShowAllocated.Tag = "ALLOCATED"
            End If

            ' This title is set in both directions, replacing the split title set by
            ' cmdReturnPallet_Click.
            lblMainTitle.Text = My.Resources.Strings.Raw_Material_Ready

            LoadDetails()
        Catch ex As Exception
            MessageBoxScreen.Show(Me, ex.Message, "Production_Touchscreen.RawMaterialPreallocation.cmdShowAllocated_Click", MessageBoxButtons.OK, MessageBoxIcon.Error, False)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdReturnPallet_Click(sender As Object, e As EventArgs) Handles cmdReturnPallet.Click
        Try
            ' Enters split mode without reloading the list. The next row clicked, in whichever
            ' list is showing, is split by lblAllocate_Click.
            lblAllocateLabel.Text = My.Resources.Strings.Split_Button
            CurrentMode = ScreenModes.ReturnPalletToStock
            ' Each time split mode is entered, the grade resets to first class.
            ' cmdFirstClassReturn then toggles it.
            cmdFirstClassReturn.Tag = "1stClass"
            cmdFirstClassReturn.Image = My.Resources.notification_done_2
            cmdFirstClassReturn.Visible = True
            cmdAddPallet.Enabled = False
            cmdRemovePallet.Enabled = False

            lblMainTitle.Text = My.Resources.Strings.Select_Raw_Material_Split

        Catch ex As Exception
            MessageBoxScreen.Show(Me, ex.Message, "Production_Touchscreen.RawMaterialPreallocation.cmdReturnPallet_Click", MessageBoxButtons.OK, MessageBoxIcon.Error, False)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdFirstClassReturn_Click(sender As Object, e As EventArgs) Handles cmdFirstClassReturn.Click
        Try
            ' Flips between 1stClass and 2ndClass and changes the icon to match. lblAllocate_Click
            ' reads only the Tag to decide the grade.
            If cmdFirstClassReturn.Tag Is Nothing Or cmdFirstClassReturn.Tag.ToString.ToUpper = "1STCLASS" Then
                cmdFirstClassReturn.Tag = "2ndClass"
                cmdFirstClassReturn.Image = My.Resources.notification_error_2
            Else
                cmdFirstClassReturn.Tag = "1stClass"
                cmdFirstClassReturn.Image = My.Resources.notification_done_2
            End If
        Catch ex As Exception
            MessageBoxScreen.Show(Me, ex.Message, "Production_Touchscreen.RawMaterialPreallocation.cmdFirstClassReturn_Click", MessageBoxButtons.OK, MessageBoxIcon.Error, False)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdRemovePallet_Click(sender As Object, e As EventArgs) Handles cmdRemovePallet.Click
        Try
            ' The button Tag holds the row's ID, bound once in LoadDetails. The pallet is taken
            ' off the line and given the configured return location, which is Guid.Empty when the
            ' setting does not parse. Its status is left as it is.
            Dim RemovePallet As New Pallet(New Guid(CType(sender, Button).Tag.ToString))
            RemovePallet.ProductionLine = Guid.Empty
            Dim coldStore As Guid = Guid.Empty
            Guid.TryParse(Settings.Setting("ReturnFromTouchscreenDefaultLocation", False), coldStore)
            RemovePallet.ColdStore = coldStore
            Dim SaveResult = RemovePallet.Save(CurrentUser.ID, False, False)

            If SaveResult.Status = WELTERA_Functions.Save_Return_Status.Failed Then
                MessageBoxScreen.Show(Me, SaveResult.Message, My.Resources.Strings.Save_Failed, MessageBoxButtons.OK, MessageBoxIcon.Information, False)
                Exit Sub
            End If

            RemovePallet.Log(CurrentUser, My.Resources.Strings.Pallet_Removed, My.Resources.Strings.Pallet_Moved_Title, "")

            LoadDetails()
        Catch ex As Exception
            MessageBoxScreen.Show(Me, ex.Message, "Production_Touchscreen.RawMaterialPreallocation.cmdRemovePallet_Click", MessageBoxButtons.OK, MessageBoxIcon.Error, False)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdAddPallet_Click(sender As Object, e As EventArgs) Handles cmdAddPallet.Click
        Try
            ' The entered value is stored as an Integer pallet number. Zero, which also covers an
            ' empty or cancelled entry, is refused before any lookup.
            Dim NewPallet As Integer
            Using Keyboard As New kbdNumberPad
                Keyboard.ShowDialog(My.Resources.Strings.Pallet_Number_Select, 0)
                NewPallet = Keyboard.Value
            End Using

            If NewPallet = 0 Then
                MessageBoxScreen.Show(Me, My.Resources.Strings.No_Pallet_Selected, My.Resources.Strings.No_Pallet_Selected_Title, MessageBoxButtons.OK, MessageBoxIcon.Information, False)
                Exit Sub
            End If

            ' The pallet is loaded by its number, not its GUID. Only an on-stock pallet can be
            ' added to the line.
            Dim PalletToAdd As New Pallet(NewPallet)

            Dim StatusPalletOnStock As New Status("ONSTOCK", "PALLET")

            ' The temperature check works like the one in lblAllocate_Click, but uses the
            ' line-level prompt, passes True as the supervisor dialog's first argument, and uses
            ' the line email templates.
            If PalletToAdd.Status = StatusPalletOnStock.ID Then
                Dim TemperatureOverridden As Boolean = False
                Dim SupervisorReason As String = String.Empty
                Dim AuthorisingUser As User = Nothing
                Dim tempAlertsForLine As Boolean
                Boolean.TryParse(Settings.Setting("EnviromentalSensor_TPS_RawMaterial", False), tempAlertsForLine)

                If tempAlertsForLine Then

                    Dim tempAlert As New Pallet_Temperature_Alert(PalletToAdd)

                    If tempAlert.ID <> Guid.Empty AndAlso tempAlert.CurrentlyActive Then
                        If MessageBoxScreen.Show(Me, My.Resources.Strings.PalletTempAlertToProductionLine, My.Resources.Strings.PalletTempAlertToProductionLine_Caption, MessageBoxButtons.YesNo, MessageBoxIcon.Question, False) = DialogResult.Yes Then
                            Dim superResult As New Interfaces.frmSupervisorOverride
                            If superResult.ShowDialog(True, CurrentUser, True, "") = DialogResult.OK Then
                                TemperatureOverridden = True
                                SupervisorReason = superResult.Reason
                                AuthorisingUser = superResult.AuthorisingUser
                            Else
                                'Cancel
                                Exit Sub
                            End If
                        Else
                            'Cancel
                            Exit Sub
                        End If
                    End If
                End If

                ' The pallet joins this line and its stock location is cleared. Its status stays
                ' ONSTOCK, so it is still stock that can be allocated.
                PalletToAdd.ProductionLine = Line.ID
                PalletToAdd.ColdStore = Guid.Empty
                ' The line is reloaded from the pallet's new ProductionLine, which equals Line.ID.
                ' Its name is used in the log message and the override email.
                Dim CurrentLine As New Production_Line(PalletToAdd.ProductionLine)


                Dim PalletSaveResult = PalletToAdd.Save(CurrentUser.ID, False, False)

                If PalletSaveResult.Status = WELTERA_Functions.Save_Return_Status.Failed Then
                    MessageBoxScreen.Show(Me, PalletSaveResult.Message, My.Resources.Strings.Save_Failed, MessageBoxButtons.OK, MessageBoxIcon.Information, False)
                    Exit Sub
                End If


                ' The move is logged only after a successful save. A failed save exits without a
                ' log entry or a reload.
                PalletToAdd.Log(CurrentUser, String.Format(My.Resources.Strings.Pallet_Moved_Line, CurrentLine.Name.ToString), My.Resources.Strings.Pallet_Moved_Title, "")

                If TemperatureOverridden Then

                    PalletToAdd.Log(AuthorisingUser, String.Format(My.Resources.Strings.TempOverrideMessage, CurrentLine.Name, SupervisorReason), My.Resources.Strings.TempOverrideTopic, "")

                    Dim recipientForTempAlertOverride As String = Settings.Setting("TempreatureAlertOverrideRecipient", True).Trim

                    ' An empty or blank recipient setting skips the email. The override has
                    ' already been logged under the supervisor.
                    If recipientForTempAlertOverride <> String.Empty Then

                        Dim overrideEmail As New Eldadex.Email
                        overrideEmail.ConnectionString = Eldadex.Database_Connection.ConnectionString
                        overrideEmail.HTML = True

                        Dim multiRecipient As String() = Settings.Setting("TempreatureAlertOverrideRecipient", True).Split(CChar(";"))
                        For Each recipient As String In multiRecipient
                            If recipient.Contains("@") Then
                                overrideEmail.Recipients.Add(recipient)
                            End If
                        Next

                        overrideEmail.Body = Template.TemplateValue("TempreatureAlertOverrideEmail")
                        overrideEmail.Body = String.Format(overrideEmail.Body, PalletToAdd.Number, AuthorisingUser.Name, CurrentLine.Name, SupervisorReason)
                        overrideEmail.Subject = Template.TemplateValue("TempreatureAlertOverrideEmailSubject")
                        overrideEmail.Subject = String.Format(overrideEmail.Subject, PalletToAdd.Number)
                        overrideEmail.Send()
                    End If

                End If


                ' The list is reloaded only on success. The not-on-stock branch exits without
                ' refreshing.
                LoadDetails()
            Else
                MessageBoxScreen.Show(Me, My.Resources.Strings.Pallet_Not_On_Stock, My.Resources.Strings.Pallet_Not_On_Stock_Title, MessageBoxButtons.OK, MessageBoxIcon.Information, False)
                Exit Sub
            End If

        Catch ex As Exception
            MessageBoxScreen.Show(Me, ex.Message, "Production_Touchscreen.RawMaterialPreallocation.cmdAddPallet_Click", MessageBoxButtons.OK, MessageBoxIcon.Error, False)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' ShowAvailable lists stock for allocation. RemoveFromUsage lists preallocations so they can
    ''' be de-allocated. ReturnPalletToStock makes the next row click split a pallet.
    ''' </summary>
    Public Enum ScreenModes
        ShowAvailable
        RemoveFromUsage
        ReturnPalletToStock
    End Enum

End Class
