' Records a finished pallet for a production order on a touchscreen. The ShowDialog overload
' builds an unsaved pallet from the order and the produced quantity, and Load then fills the
' screen with the order, specification and label details. Confirm takes allocated packaging, saves
' the pallet, books its quantity against the order, deducts tray and pallet stock when enabled,
' prints a label, and runs or inherits QA checks. Extending an existing pallet reuses the confirm
' path without printing, then merges the newly saved pallet into the chosen one. The form must be
' opened through the overload, because Load and both buttons read the order and pallet it sets.
Imports System.IO
Imports Microsoft.VisualBasic.PowerPacks
Imports DalviTra
Imports DalviTra.Enums

Public Class frmRAWMaterialUsage
    ''' <summary>
    ''' The production order passed to ShowDialog. It is read by every later step: the details
    ''' shown, the packaging BOM, the stock types and the QA counts.
    ''' </summary>
    Protected Order As Production_Order
    ''' <summary>
    ''' Built in memory by ShowDialog and saved for the first time by the confirm. From then on it
    ''' is the pallet whose QA status and logs the confirm updates.
    ''' </summary>
    Protected NewPallet As Pallet
    ''' <summary>
    ''' Set on Load from a setting. Only BATCH, PREALLOCATIONBATCH, PALLET or AUTO, matched in any
    ''' case, are kept; any other value becomes "Auto".
    ''' </summary>
    Protected Property ProductionMode As String
    ''' <summary>
    ''' Paths of the specification attachments written to the temp folder while the form is open.
    ''' FormClosed deletes them.
    ''' </summary>
    Protected tmpFileCleanup As New List(Of String)
    Protected CurrentUser As User

    ''' <summary>
    ''' Mirrors the parent's border style and window state so the dialog fills the touchscreen the
    ''' same way. The pallet starts with current and original quantity both equal to the produced
    ''' quantity, ONSTOCK status, the order's depot dates and the product's default cold store. Any
    ''' failure is rethrown as its message, a carriage return, then this method's name in
    ''' parentheses.
    ''' </summary>
    Overloads Function ShowDialog(ByVal Parent As Form, ByVal CurrentUser_ As User, ByVal ProductionOrder As Production_Order, ByVal ProducedQty As Decimal) As DialogResult
        Try
            Me.Owner = Parent
            Me.FormBorderStyle = Parent.FormBorderStyle
            Me.WindowState = Parent.WindowState
            Me.CurrentUser = CurrentUser_
            Me.Order = ProductionOrder
            Me.NewPallet = New Pallet
            Me.NewPallet.CurrentQuantity = ProducedQty
            Me.NewPallet.OriginalQuanity = ProducedQty
            Me.NewPallet.Product = Me.Order.Product
            Me.NewPallet.Production = Me.Order.ID
            Me.NewPallet.Status = (New Status("ONSTOCK", "PALLET")).ID
            Me.NewPallet.DepotDate = Me.Order.DepotDate
            Me.NewPallet.MinimumDepotDate = Me.Order.MinimumDepotDate
            Me.NewPallet.MaximumDepotDate = Me.Order.MaximumDepotDate
            NewPallet.ColdStore = New Product(Order.Product).DefaultColdStore
            Return MyBase.ShowDialog()
        Catch ex As Exception
            Throw New Exception(String.Format("{1}{0}({2})", vbCr, ex.Message, "Production_Touchscreen.frmRAWMaterialUsage.ShowDialog"))
        End Try
    End Function

    ''' <summary>
    ''' Each temp file is set back to Normal first, because cmdSpecificationFile_Click marks it
    ''' ReadOnly and a read-only file cannot be deleted. Each file has its own Try, so one failed
    ''' delete does not stop the rest.
    ''' </summary>
    Private Sub frmRAWMaterialUsage_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyClass.FormClosed
        Try
            For Each tmpFile As String In Me.tmpFileCleanup
                Try
                    File.SetAttributes(tmpFile, FileAttributes.Normal)
                    File.Delete(tmpFile)
                Catch ex_1 As Exception
                    'Ignore this, will be cleaned up on temp file clean up
                End Try
            Next
        Catch ex_2 As Exception
            'Ignore eny errors
        End Try

        ' The form disposes itself once closed, so an instance cannot be shown again after it
        ' closes.
        MyBase.Dispose()
    End Sub

    Private Sub frmRAWMaterialUsage_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            'Find the Production Order Mode
            Me.ProductionMode = DalviTra.Settings.Setting("Production_Raw_Materual_Usage_Mode", False)
            ' The comparison is case-insensitive, but an accepted value keeps its stored casing.
            ' For example, "pallet" stays "pallet", while "manual" is replaced with "Auto".
            If Not Me.ProductionMode.ToUpper = "BATCH" And _
                Not Me.ProductionMode.ToUpper = "PREALLOCATIONBATCH" And _
                Not Me.ProductionMode.ToUpper = "PALLET" And _
                Not Me.ProductionMode.ToUpper = "AUTO" Then
                Me.ProductionMode = "Auto"
            End If
            ' The details are loaded before the resize. An error in either is shown and logged,
            ' and the form stays open.
            Me.LoadDetails()
            AutoResizeForm()
        Catch ex As Exception
            MessageBoxScreen.ShowDialog(Me, ex.Message, "Production_Touchscreen.frmRAWMaterialUsage.Load", MessageBoxButtons.OK, MessageBoxIcon.Error, False)
            DalviTra.Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub

    Protected Sub AutoResizeForm()
        Try
            ' Runs only when the form is taller than the screen. The height becomes the screen
            ' bottom minus 50, and each repeater is stretched to end 20 px above the confirm
            ' button. Example: height 718, repeater Top 100, cmdConfirm.Top 640 gives 718 - (100 +
            ' 78) - 20 = 520, so the repeater's bottom edge is at 620.
            If Me.Height > My.Computer.Screen.Bounds.Bottom Then
                Me.Height = My.Computer.Screen.Bounds.Bottom - 50
                drLabelSpecs.Height = Me.Height - (drLabelSpecs.Top + (Me.Height - cmdConfirm.Top)) - 20
                drProductSpec_Detail.Height = Me.Height - (drProductSpec_Detail.Top + (Me.Height - cmdConfirm.Top)) - 20
            End If
        Catch ex As Exception
            Throw New Exception(String.Format("{1}{0}({2})", vbCr, ex.Message, "Production_Touchscreen.frmOrders.AutoResizeForm"))
        End Try
    End Sub

    ''' <summary>
    ''' Runs for each repeater item as it is drawn. A label not yet in use, or no longer in use,
    ''' shows its date in red. The label's picture is then fetched by the ID held in the name
    ''' label's Tag.
    ''' </summary>
    Private Sub drLabelSpecs_DrawItem(sender As Object, e As DataRepeaterItemEventArgs) Handles drLabelSpecs.DrawItem
        Try
            ' Layout is resumed in Finally, so an error while drawing one item does not leave the
            ' repeater suspended.
            drLabelSpecs.SuspendLayout()
            If IsDate(e.DataRepeaterItem.Controls(lblLabelSpec_ValidFrom.Name).Text) Then
                ' Compares against today's date only, so a label valid from today is not marked.
                If Convert.ToDateTime(e.DataRepeaterItem.Controls(lblLabelSpec_ValidFrom.Name).Text, System.Threading.Thread.CurrentThread.CurrentCulture) > Now.Date Then
                    CType(e.DataRepeaterItem.Controls(lblLabelSpec_ValidFrom.Name), Label).ForeColor = Color.Red
                End If
            End If
            If IsDate(e.DataRepeaterItem.Controls(lblLabelSpec_ValidTo.Name).Text) Then
                If Convert.ToDateTime(e.DataRepeaterItem.Controls(lblLabelSpec_ValidTo.Name).Text) < Now.Date Then
                    CType(e.DataRepeaterItem.Controls(lblLabelSpec_ValidTo.Name), Label).ForeColor = Color.Red
                End If
            End If
            ' The Tag is bound to the ID column in LoadDetails. A label without an image sets the
            ' picture to Nothing, so the item does not keep another label's picture.
            If Not e.DataRepeaterItem.Controls(lblLabelSpec_Name.Name).Tag Is Nothing Then
                Dim tmpLabel As New Product_Label(New Guid(e.DataRepeaterItem.Controls(lblLabelSpec_Name.Name).Tag.ToString))
                Dim tmpImage As Image
                If tmpLabel.Image Is Nothing Then
                    tmpImage = Nothing
                Else
                    tmpImage = Image.FromStream(New MemoryStream(tmpLabel.Image))
                End If
                CType(e.DataRepeaterItem.Controls(Me.imgLabelPic.Name), PictureBox).Image = tmpImage
            End If
        Catch ex As Exception
            MessageBoxScreen.ShowDialog(Me, ex.Message, "Production_Touchscreen.frmRAWMaterialUsage.drLabelSpecs_DrawItem", MessageBoxButtons.OK, MessageBoxIcon.Error, False)
            DalviTra.Log.Exception(Me.CurrentUser, ex)
        Finally
            drLabelSpecs.ResumeLayout()
        End Try
    End Sub

    ''' <summary>
    ''' Returns the saved pallet, or Nothing when the confirm stops, so that
    ''' cmdExtendExistingPallet_Click can call it directly with its own button as sender. Nothing is
    ''' saved before the specification and packaging checks pass.
    ''' </summary>
    Private Function cmdConfirm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) As Pallet Handles cmdConfirm.Click
        Try
            Dim tmpUser As New User(CurrentUser.ID)
            'Check if Product Specification is valid
            Dim tmpProd As New Product(Order.Product)
            Dim tmpSpec As New Product_Specification_Header(tmpProd.Specification, False)
            ' The validity check applies only when the product has a specification. A
            ' specification whose ValidFrom is after today, or whose ValidTo is before today,
            ' blocks the confirm.
            If tmpSpec.ID <> Guid.Empty Then
                If tmpSpec.ValidFrom > Today.Date Or tmpSpec.ValidTo < Today.Date Then
                    Dim tmpMessageBox As New MessageBoxScreen
                    tmpMessageBox.ShowDialog(Me, My.Resources.Strings.Product_Spec_Not_Valid_Body, My.Resources.Strings.Product_Spec_Not_Valid_Caption, MessageBoxButtons.OK, MessageBoxIcon.Information, False)
                    Return Nothing
                End If
            End If

            'Find out what we are doing with Packaging.
            Dim PackagingUsed As Dictionary(Of DalviTra.Packaging_Stock, Decimal) = ProcessPackaging()
            ' Nothing means the line lacks packaging, and ProcessPackaging has already said so.
            ' When allocation is off, the dictionary is empty and both packaging loops do nothing.
            If PackagingUsed Is Nothing Then Return Nothing

            For Each itm As KeyValuePair(Of DalviTra.Packaging_Stock, Decimal) In PackagingUsed
                ' Persists the batch quantities that ProcessPackaging lowered in memory.
                itm.Key.Save(tmpUser)
            Next

            Dim tmpReturn As WELTERA_Functions.Save_Return_Struct
            Me.NewPallet.Variety = Order.Variety
            ' From here on the pallet has an ID and a number, which the logs, the QA records and
            ' the printer use.
            tmpReturn = Me.NewPallet.Save(tmpUser.ID, False, False)
            If tmpReturn.Status = WELTERA_Functions.Save_Return_Status.Failed Then
                MessageBoxScreen.Show(Me, tmpReturn.Message, My.Resources.Strings.Save_Failed, MessageBoxButtons.OK, MessageBoxIcon.Information, False)
                Return Nothing
            End If

            Me.NewPallet.CreatedDate = Now()
            ' Books the pallet quantity against the order. This happens before the percentage QA
            ' block below compares Order.ProducedQty with its threshold.
            Me.Order.Run_ProduceQty(Me.CurrentUser.ID, Me.NewPallet.CurrentQuantity)

            frmOrders.LastPallet = Me.NewPallet

            'If the setting is set to Production Line, create the production order last qa performed
            If (IIf(Settings.Setting("TimedProductionLineQAChecks", False).ToUpper = "TRUE", True, False)) Then
                Dim qaPair As New KeyValuePair(Of Guid, DateTime)(Me.NewPallet.ID, Now())
                If frmOrders.lstProdOrderLastQACheck Is Nothing Then frmOrders.lstProdOrderLastQACheck = New Dictionary(Of Guid, KeyValuePair(Of Guid, DateTime))
                If frmOrders.lstProdOrderLastQACheck.ContainsKey(Me.Order.ID) Then
                    frmOrders.lstProdOrderLastQACheck.Remove(Me.Order.ID)
                End If
                frmOrders.lstProdOrderLastQACheck.Add(Me.Order.ID, qaPair)
            End If

            For Each itm As KeyValuePair(Of DalviTra.Packaging_Stock, Decimal) In PackagingUsed
                Dim newLog As New Logs_PackagingStock
                newLog.BatchID = itm.Key.ID
                newLog.EnteredBy = tmpUser.ID
                newLog.EnteredDate = Now()
                ' Quantity records the batch's remaining stock after the deduction, and
                ' TransactionValue records the amount taken, negated. Example: a batch of 500 with
                ' 120 taken is logged with Quantity 380 and TransactionValue -120.
                newLog.[Event] = String.Format(My.Resources.Strings.Log_Use_In_Production, itm.Value.ToString, Me.NewPallet.Number)
                newLog.Notes = String.Empty
                newLog.Quantity = itm.Key.Quantity
                newLog.EventType = (New Control_Data("Packaging_Stock_Log_Event_Type", "USE")).ID
                newLog.Pallet = Me.NewPallet.ID
                newLog.ProductionOrder = Me.Order.ID
                newLog.TransactionValue = -itm.Value
                newLog.Save()

                NewPallet.Log(tmpUser, String.Format(My.Resources.Strings.Pallet_Log_Packaging_Used_Notes, itm.Value.ToString, itm.Key.Number), My.Resources.Strings.Pallet_Log_Packaging_Used_Event, "")
            Next

            ' Both settings count as on only when they read "TRUE", in any case.
            Dim traypallet As Boolean = IIf(Settings.Setting("EnableTrayPalletStock", False).ToUpper = "TRUE", True, False)
            Dim DeductTrayPalletDuringProduction As Boolean = IIf(Settings.Setting("DeductTrayPalletDuringProduction", False).ToUpper = "TRUE", True, False)
            Dim tmpPallet As New PalletType
            Dim tmpTray As New TrayType
            If traypallet = True Then
                If DeductTrayPalletDuringProduction = True Then
                    ' Pallet and tray types come from the order when either is set, else from the
                    ' sales order line, else from the product. When the order sets only one of
                    ' them, the other also comes from the order, stays empty and is skipped.
                    If Not Me.Order.PalletType = Guid.Empty OrElse Not Me.Order.TrayType = Guid.Empty Then
                        tmpPallet = New PalletType(Order.PalletType)
                        tmpTray = New TrayType(Order.TrayType)
                    ElseIf Not Order.SalesOrderDetail = Guid.Empty Then
                        Dim tmpSOD As New Sales_Order_Detail(Order.SalesOrderDetail)
                        tmpPallet = New PalletType(tmpSOD.PalletType)
                        tmpTray = New TrayType(tmpSOD.TrayType)
                    Else
                        tmpPallet = New PalletType(tmpProd.PalletType)
                        tmpTray = New TrayType(tmpProd.TrayType)
                    End If
                    If tmpPallet.ID <> Guid.Empty Then
                        ' Each produced pallet uses one pallet of this type. The log records the
                        ' stock left after the deduction.
                        tmpPallet.Quantity -= 1
                        Call tmpPallet.Save()

                        Dim trayLog As New Logs_TrayPalletStock
                        trayLog.EnteredBy = tmpUser.ID
                        trayLog.Message = My.Resources.Strings.TrayPallet_Stock_Used_Pallet_Creation
                        trayLog.Message_Additional = String.Format(My.Resources.Strings.TrayPallet_Stock_Used_Pallet_Creation_Additional, "1", Me.NewPallet.Number.ToString)
                        trayLog.Pallet = tmpPallet.ID
                        trayLog.Quantity = tmpPallet.Quantity
                        trayLog.Save()
                    End If
                    If tmpTray.ID <> Guid.Empty Then
                        ' Trays are lowered by the pallet quantity. CInt uses banker's rounding,
                        ' so 24.6 takes 25 trays and 12.5 takes 12.
                        tmpTray.Quantity = tmpTray.Quantity - CInt(Me.NewPallet.CurrentQuantity)
                        tmpTray.Save()

                        Dim trayLog As New Logs_TrayPalletStock
                        trayLog.EnteredBy = tmpUser.ID
                        trayLog.Message = My.Resources.Strings.TrayPallet_Stock_Used_Pallet_Creation
                        trayLog.Message_Additional = String.Format(My.Resources.Strings.TrayPallet_Stock_Used_Pallet_Creation_Additional, Me.NewPallet.CurrentQuantity.ToString, Me.NewPallet.Number.ToString)
                        trayLog.Tray = tmpTray.ID
                        trayLog.Quantity = tmpTray.Quantity
                        trayLog.Save()
                    End If
                End If
            End If

            Try

                ' When the extend button is the sender, no label is printed and the form stays
                ' open; cmdExtendExistingPallet_Click closes it itself. A print error is shown,
                ' but the pallet stays saved and the form still closes.
                If Not sender Is cmdExtendExistingPallet Then
                    Try
                        Dim tmpProductionLine As New DalviTra.Production_Line(Order.ProductionLine)
                        Dim printPallet As Pallet = Me.NewPallet
                        Dim printer As Label_Printer

                        ' Printer precedence: this station's preferred printer when the override
                        ' is on, then the production line's address, then the global touchscreen
                        ' setting. Port 9100 is used in every case.
                        If Not String.IsNullOrEmpty(Common_Tasks.Settings.PreferredLabelPrinter) AndAlso Common_Tasks.Settings.OverrideProductionPrinter Then
                            printer = New Label_Printer(Common_Tasks.Settings.PreferredLabelPrinter, 9100)
                        Else
                            If tmpProductionLine.LabelPrinterAddress <> String.Empty Then
                                printer = New Label_Printer(tmpProductionLine.LabelPrinterAddress, 9100)
                            Else
                                printer = New Label_Printer(DalviTra.Settings.Setting("Production_Touchscreen_Printer_Address", False), 9100)
                            End If
                        End If
                        printer.Print(printPallet, False)
                    Catch ex As Exception
                        MessageBoxScreen.ShowDialog(Me, ex.Message, My.Resources.Strings.ErrorCaption, MessageBoxButtons.OK, MessageBoxIcon.Error, False)
                    End Try

                    Me.Close()
                End If


            Catch ex As Exception
                MessageBoxScreen.ShowDialog(Me, ex.Message, "Print-Production_Touchscreen.frmRAWMaterialUsage.cmdConfirm_Click", MessageBoxButtons.OK, MessageBoxIcon.Error, False)
                DalviTra.Log.Exception(Me.CurrentUser, ex)
            End Try

            'Consus 27

            Dim qasave As Boolean = False
            Dim useDefault As Boolean = False
            ' With this setting on, one QA check form is shown for the new pallet, with no order
            ' attached.
            useDefault = Settings.Setting("QA_Check_On_Production", False).ToUpper = "TRUE"
            'Default Consus Functionality
            If useDefault Then
                qasave = True
                Dim frmqa As New QA_Product_Checks.frmQACheckDetail
                frmqa.ShowDialog(Me, Me.CurrentUser, Me.NewPallet, Nothing, False, True)
            End If

            'New functionality in R1.9
            If Settings.Setting("UseProductionLinePercentQAChecks", False).ToUpper = "TRUE" Then
                qasave = True
                'If setting = TRUE, Then do percentage of pallets based on record in Product_Information
                'find out what percentage of QA checks need to be completed,
                'then find out how many pallets each QA check should be assigned to

                'first, how many have I completed right now
                Dim Complete_Count As Integer = QA_Product_Check.Count(Nothing, Order)

                Dim PercentageValue As Integer
                ' A setting that is missing or not a number leaves 0, which skips the whole block.
                Int32.TryParse(Settings.Setting("ProductionLineQAChecksPercentage", False), PercentageValue)
                If PercentageValue <> 0 Then

                    ' Example: 10% of a required quantity of 50 gives 5 checks, so Pallets is 50 /
                    ' 5 = 10. With 2 checks done the threshold is 30. At 35 produced, one form is
                    ' shown, the threshold moves to 40 and the loop ends.
                    Dim QAPercent As Decimal = PercentageValue / 100
                    Dim Decimal_Pallets_Value As Decimal = CDec(Order.RequiredQty) * QAPercent
                    ' At least one check per order. For example, 10% of 4 is 0.4, which rounds to
                    ' 0, so it becomes 1 and Pallets is 4. Decimal.Round rounds halves to even, so
                    ' 2.5 rounds to 2.
                    If Decimal.Round(Decimal_Pallets_Value) = 0 Then Decimal_Pallets_Value = 1

                    Dim Pallets As Decimal = Order.RequiredQty / Decimal.Round(Decimal_Pallets_Value)
                    'Run the frmcheckdetail and create check when at pallet threshold
                    Dim pallet__Threshold As Decimal = (Decimal.Multiply(New Decimal(Complete_Count), Pallets) + Pallets)
                    ' A required quantity of 0 makes Pallets 0, and the Pallets > 0 test keeps the
                    ' loop from running forever.
                    While Pallets > 0 AndAlso Order.ProducedQty >= pallet__Threshold

                        Dim frmQA As New QA_Product_Checks.frmQACheckDetail
                        frmQA.ShowDialog(Me, CurrentUser, NewPallet, Order, False, True)
                        pallet__Threshold += Pallets
                    End While
                    'save change to parenmt pallet.QA status
                    If useDefault = False Then
                        NewPallet.QAStatus = (New Status("GREEN", "QA_RAG")).ID
                        tmpReturn = NewPallet.Save(tmpUser.ID, False, False)
                        If tmpReturn.Status = WELTERA_Functions.Save_Return_Status.Failed Then
                            MessageBoxScreen.Show(Me, tmpReturn.Message, My.Resources.Strings.Save_Failed, MessageBoxButtons.OK, MessageBoxIcon.Information, False)
                            Return Nothing
                        End If
                        NewPallet.Save(CurrentUser, False)
                    End If
                End If

            End If

            ' Only when neither QA setting is on does the pallet inherit the status of this
            ' order's first QA check recorded today, from today to tomorrow.
            If qasave = False Then
                'Consus-506: We will first check if the selected pallets isfrom a QA Check. If it is from a QA Check, the NewPallet will inherit the QA status passed from the QA check.
                Dim dtQA_Product_Check As DataTable = QA_Product_Check.List(Now.Date, Now.Date.AddDays(1), False, Nothing, Nothing, Nothing, Order)

                If dtQA_Product_Check.Rows.Count > 0 Then
                    Dim l_QA_Product_Check As DataRow = dtQA_Product_Check.Rows(0)
                    If Not l_QA_Product_Check("StatusID") Is DBNull.Value Then
                        ' Guid.TryParse gives Guid.Empty on failure, and VB copies that back into
                        ' the property passed ByRef, so an unreadable status is saved as empty.
                        Guid.TryParse(l_QA_Product_Check("StatusID").ToString, NewPallet.QAStatus)
                        tmpReturn = NewPallet.Save(tmpUser.ID, False, False)
                        If tmpReturn.Status = WELTERA_Functions.Save_Return_Status.Failed Then
                            MessageBoxScreen.Show(Me, tmpReturn.Message, My.Resources.Strings.Save_Failed, MessageBoxButtons.OK, MessageBoxIcon.Information, False)
                            Return Nothing
                        End If
                        NewPallet.Log(tmpUser, My.Resources.Strings.QA_Check_Inherit_From_Order, My.Resources.Strings.QA_Check_Inherit_From_Order_Task, "")
                    End If
                End If
            End If
            'end Consus-506

            Return NewPallet
        Catch ex As Exception
            ' Any error in the confirm is shown and logged, and the form closes. Returning Nothing
            ' makes an extend stop at its source-pallet check.
            MessageBoxScreen.ShowDialog(Me, ex.Message, "Production_Touchscreen.frmRAWMaterialUsage.cmdConfirm_Click", MessageBoxButtons.OK, MessageBoxIcon.Error, False)
            DalviTra.Log.Exception(Me.CurrentUser, ex)
            Me.Close()
            Return Nothing
        End Try
    End Function

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Attached to lblQty.TextChanged in LoadDetails. Writing Text here raises TextChanged once
    ''' more, but that pass writes the same text, so it stops there. Examples: "12.345" becomes
    ''' "12.35" when decimals are on, and "12.6" becomes "13" when they are off.
    ''' </summary>
    Private Sub QtyDecimalCheck(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Dim tmpLabel As Label = CType(sender, Label)
            If IsNumeric(tmpLabel.Text) Then
                If Not frmOrders.QtyIsDecimal Then
                    tmpLabel.Text = CInt(tmpLabel.Text).ToString
                Else
                    tmpLabel.Text = CDec(tmpLabel.Text).ToString("F2")
                End If
            End If
        Catch ex As Exception
            MessageBoxScreen.ShowDialog(Me, ex.Message, "Production_Touchscreen.frmRAWMaterialUsage.QtyDecimalCheck", MessageBoxButtons.OK, MessageBoxIcon.Error, False)
            DalviTra.Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Asks for an existing pallet number and checks that pallet, then saves the new pallet through
    ''' the confirm. It then moves the new pallet's whole quantity onto the existing one and takes
    ''' the new one off stock.
    ''' </summary>
    Private Sub cmdExtendExistingPallet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExtendExistingPallet.Click
        Dim PalletNumber As Int32
        Dim PrevPallet As Pallet
        Dim OffStatus As Status
        Dim SourcePallet As Pallet
        Dim ReturnValue As WELTERA_Functions.Save_Return_Struct

        Using kbd As New kbdNumberPad
        Try
            OffStatus = New Status("OFFSTOCK", "PALLET")
            If kbd.ShowDialog(My.Resources.Strings.Pallet_Number_To_Extend, 0) = Windows.Forms.DialogResult.OK Then
                PalletNumber = kbd.Value
                ' A number of 0 or less, or a cancelled keypad, ends the extend without a message
                ' and without saving anything.
                If PalletNumber <= 0 Then Exit Sub
                PrevPallet = New Pallet(PalletNumber)

                If PrevPallet.ID = Guid.Empty Then
                    MessageBoxScreen.Show(Me, My.Resources.Strings.Pallet_Not_Exists, My.Resources.Strings.Pallet_Invalid_Title, MessageBoxButtons.OK, MessageBoxIcon.Error, False)
                    Exit Sub
                End If

                Dim IsError As Boolean = False
                Dim ErrorMessage As String = String.Empty
                ' Reasons are checked in this order, and only the first one is reported: a
                ' different product, a destination already OFFSTOCK, then a destination on
                ' positive release.
                If Not PrevPallet.Product = NewPallet.Product Then
                    IsError = True
                    ErrorMessage = My.Resources.Strings.Product_Not_Same
                ElseIf PrevPallet.Status = OffStatus.ID Then
                    IsError = True
                    ErrorMessage = String.Format(My.Resources.Strings.Destination_Pallet_Is, OffStatus.Display)
                ElseIf New QA_Positive_Release_Detail_Pallet(PrevPallet).ID <> Guid.Empty Then
                    IsError = True
                    ErrorMessage = My.Resources.Strings.Pallet_On_Positive_Release
                End If
                If IsError Then
                    MessageBoxScreen.Show(Me, String.Format(My.Resources.Strings.Pallet_Cannot_be_extended, vbCr, ErrorMessage), My.Resources.Strings.Pallet_Invalid_Title, MessageBoxButtons.OK, MessageBoxIcon.Error, False)
                    Exit Sub
                End If

                ' Saves the new pallet and the stock movements but prints no label, because the
                ' sender is the extend button.
                SourcePallet = cmdConfirm_Click(cmdExtendExistingPallet, e)

                If SourcePallet Is Nothing OrElse SourcePallet.ID = Guid.Empty Then
                    MessageBoxScreen.Show(Me, My.Resources.Strings.Pallet_Source_Not_Exists, My.Resources.Strings.Pallet_Invalid_Title, MessageBoxButtons.OK, MessageBoxIcon.Error, False)
                    Exit Sub
                End If

                ' Records the link, with the existing pallet as primary and the new one as
                ' secondary.
                Dim mixedPallet As New Pallet_Mixed With {
                    .PrimaryPallet = PrevPallet.ID,
                    .SecondaryPallet = SourcePallet.ID
                }
                mixedPallet.Save(CurrentUser)

                ' Example: an existing 40 and a new 20 give 60. Both logs are written before the
                ' new pallet's quantity is set to 0, so they show the 20 that moved.
                PrevPallet.CurrentQuantity += SourcePallet.CurrentQuantity
                PrevPallet.ExtendingPallet = True
                PrevPallet.Log(CurrentUser, String.Format(My.Resources.Strings.Log_Pallet_Extended, SourcePallet.CurrentQuantity, SourcePallet.Number), My.Resources.Strings.Pallet_Extended, "")
                SourcePallet.Log(CurrentUser, String.Format(My.Resources.Strings.Log_Pallet_Extended_Source, SourcePallet.CurrentQuantity, PrevPallet.Number), My.Resources.Strings.Pallet_Extended, "")
                SourcePallet.CurrentQuantity = 0
                SourcePallet.Status = OffStatus.ID
                SourcePallet.ExtendedDestination = PrevPallet.ID
                ReturnValue = SourcePallet.Save(CurrentUser.ID, False, False)
                If ReturnValue.Status = WELTERA_Functions.Save_Return_Status.Failed Then
                    MessageBoxScreen.Show(Me, ReturnValue.Message, My.Resources.Strings.Save_Failed, MessageBoxButtons.OK, MessageBoxIcon.Information, False)
                    Exit Sub
                End If

                ' The destination takes the new pallet's QA status, which the confirm may have
                ' set.
                PrevPallet.QAStatus = SourcePallet.QAStatus
                ReturnValue = PrevPallet.Save(CurrentUser, False)
                If ReturnValue.Status = WELTERA_Functions.Save_Return_Status.Failed Then
                    MessageBoxScreen.Show(Me, ReturnValue.Message, My.Resources.Strings.Save_Failed, MessageBoxButtons.OK, MessageBoxIcon.Information, False)
                    Exit Sub
                End If

                ' OriginalQuanity is shown because CurrentQuantity is already 0.
                MessageBoxScreen.Show(Me, String.Format(My.Resources.Strings.Pallet_Extended_By, PrevPallet.Number, SourcePallet.OriginalQuanity), My.Resources.Strings.Pallet_Extended, MessageBoxButtons.OK, MessageBoxIcon.Error, False)

                Me.Close()
            End If
        Catch ex As Exception
            MessageBoxScreen.ShowDialog(Me, ex.Message, "Production_Touchscreen.frmRAWMaterialUsage.cmdExtendExistingPallet_Click", MessageBoxButtons.OK, MessageBoxIcon.Error, False)
            DalviTra.Log.Exception(Me.CurrentUser, ex)
        End Try
        End Using
    End Sub

    ''' <summary>
    ''' Runs when LoadDetails assigns the specification lines, and edits the table in place before
    ''' the rows are shown. Only rows whose Ranged Type reads "TRUE" get the short Min and Max
    ''' captions before their values; other rows keep the raw values.
    ''' </summary>
    Private Sub drProductSpec_Detail_DataSourceChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles drProductSpec_Detail.DataSourceChanged
        Try
            If Not drProductSpec_Detail.DataSource Is Nothing Then
                For Each row As DataRow In CType(drProductSpec_Detail.DataSource, DataTable).Rows
                    If row("Ranged Type").ToString.ToUpper = "TRUE" Then
                        row("Min Value") = (String.Format("{0}: {1}", My.Resources.Strings.Minimum_Short, row("Min Value")))
                        row("Max Value") = (String.Format("{0}: {1}", My.Resources.Strings.Maximum_Short, row("Max Value")))
                    End If
                Next
            End If
        Catch ex As Exception
            MessageBoxScreen.ShowDialog(Me, ex.Message, "Production_Touchscreen.frmRAWMaterialUsage.drProductSpec_Detail_DataSourceChanged", MessageBoxButtons.OK, MessageBoxIcon.Error, False)
            DalviTra.Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the specification's attachment to the temp folder and opens it with the file's
    ''' associated application. The cursor is reset in Finally even on error.
    ''' </summary>
    Private Sub cmdSpecificationFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSpecificationFile.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            Dim tmpProd As New Product(Me.Order.Product)
            If tmpProd.Specification <> Guid.Empty Then
                Dim tmpSpec As New Product_Specification_Header(tmpProd.Specification, False)
                If Not tmpSpec Is Nothing Then
                    ' The header is first read with False. When it names an attachment but carries
                    ' no bytes, it is read again with True to get them.
                    If tmpSpec.AttachmentName <> String.Empty And tmpSpec.Attachment Is Nothing Then
                        tmpSpec = New Product_Specification_Header(tmpSpec.ID, True)
                    End If
                    If Not tmpSpec.Attachment Is Nothing Then
                        ' The name is the temp path, the attachment's base name, a dash, a
                        ' timestamp to the second, then the original extension, for example
                        ' "Spec-<timestamp>.pdf". Reopening the file in a later second does not
                        ' collide with an open copy.
                        Dim tmpFileName As String = String.Format("{0}{2}-{1}{3}", Path.GetTempPath, _
                                                                      Format(Now, "yyyy-MM-dd-HH-mm-ss"), _
                                                                      Path.GetFileNameWithoutExtension(tmpSpec.AttachmentName), _
                                                                      Path.GetExtension(tmpSpec.AttachmentName))
                        File.WriteAllBytes(tmpFileName, tmpSpec.Attachment)
                        ' The copy is marked read-only, and FormClosed clears that attribute
                        ' before deleting the file.
                        File.SetAttributes(tmpFileName, FileAttributes.ReadOnly)
                        If File.Exists(tmpFileName) Then
                            Me.tmpFileCleanup.Add(tmpFileName)
                            Diagnostics.Process.Start(tmpFileName)
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBoxScreen.ShowDialog(Me, ex.Message, "Production_Touchscreen.frmRAWMaterialUsage.cmdSpecificationFile_Click", MessageBoxButtons.OK, MessageBoxIcon.Error, False)
            DalviTra.Log.Exception(Me.CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub

    ''' <summary>
    ''' Serves both the specification picture and the label picture in the repeater. An empty
    ''' picture box does nothing.
    ''' </summary>
    Private Sub imgProductSpec_Image_Click(sender As Object, e As EventArgs) Handles imgProductSpec_Image.Click, imgLabelPic.Click
        Try
            Dim tmpImage As Image = Nothing
            ' The type must be exactly PictureBox; a subclass would not match.
            If sender.GetType Is GetType(PictureBox) Then
                tmpImage = CType(sender, PictureBox).Image
            End If
            If Not tmpImage Is Nothing Then
                Using tmpScreen As New frmBigPicture
                tmpScreen.ShowDialog(Me, Me.CurrentUser, tmpImage)
                End Using
            End If
        Catch ex As Exception
            MessageBoxScreen.ShowDialog(Me, ex.Message, "Production_Touchscreen.frmRAWMaterialUsage.imgProductSpec_Image_Click", MessageBoxButtons.OK, MessageBoxIcon.Error, False)
            DalviTra.Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the screen for the pallet about to be produced: the order's product, quantity, order
    ''' number, sales order and customer, depot dates, the product's specification (header, lines
    ''' and picture) and the labels of the product (for the order's customer).
    ''' </summary>
    Protected Sub LoadDetails()
        ' Attached before lblQty.Text is set below, so the quantity shows in the decimal or
        ' whole-number form at once.
        AddHandler lblQty.TextChanged, AddressOf QtyDecimalCheck

        Dim Prod As New Product(Order.Product)
        lblProduct.Text = Prod.Name
        lblQty.Text = NewPallet.CurrentQuantity.ToString
        lblProductionOrder.Text = Order.Number.ToString
        If Order.SalesOrderDetail <> Guid.Empty Then
            lblSalesOrder.Text = New Sales_Order(New Sales_Order_Detail(Order.SalesOrderDetail).Header).Number.ToString
        Else
            lblSalesOrder.Text = My.Resources.Strings.No_Sales_Order
        End If
        ' Empty Guids stand for no customer or no depot date and show the resource's placeholder
        ' text instead.
        lblCustomer.Text = If(Order.Customer <> Guid.Empty, New Customer(Order.Customer).Name, My.Resources.Strings.No_Customer)
        lblDepotDate.Text = If(Order.DepotDate.HasValue, Order.DepotDate.Value.ToShortDateString, My.Resources.Strings.No_Depot_Date)
        lblMin_Depot_Date.Text = If(Order.MinimumDepotDate.HasValue, Order.MinimumDepotDate.Value.ToShortDateString, My.Resources.Strings.No_Min_Depot_Date)
        lblMax_Depot_Date.Text = If(Order.MaximumDepotDate.HasValue, Order.MaximumDepotDate.Value.ToShortDateString, My.Resources.Strings.No_Max_Depot_Date)

        ' The specification: its header, its picture and its lines (Min/Max prefixed by the
        ' repeater's DataSourceChanged handler).
        lblProductSpec_Number.Text = String.Empty
        lblProductSpec_Reference.Text = String.Empty
        lblProductSpec_ValidTo.Text = String.Empty
        If Prod.Specification <> Guid.Empty Then
            Dim Spec As New Product_Specification_Header(Prod.Specification, False)
            lblProductSpec_Number.Text = Spec.Number.ToString
            lblProductSpec_Reference.Text = Spec.Reference
            lblProductSpec_ValidTo.Text = Spec.ValidTo.ToShortDateString
            If Spec.Image IsNot Nothing AndAlso Spec.Image.Length > 0 Then imgProductSpec_Image.Image = Image.FromStream(New MemoryStream(Spec.Image))
            lblSpecification_Detail_Name.DataBindings.Add("Text", String.Empty, "Name")
            lblSpecification_Detail_MinValue.DataBindings.Add("Text", String.Empty, "Min Value")
            lblSpecification_Detail_MaxValue.DataBindings.Add("Text", String.Empty, "Max Value")
            drProductSpec_Detail.DataSource = Product_Specification_Detail.List(Spec.ID)
        End If
        cmdSpecificationFile.Enabled = Prod.Specification <> Guid.Empty

        ' The labels: the drawing of each item loads its picture from the name label's Tag.
        Dim Labels As DataTable = Product_Label.List(True, Prod.ID, If(Order.Customer = Guid.Empty, CType(Nothing, Guid?), Order.Customer))
        ' The bindings are added before DataSource is assigned, so every repeater item is drawn
        ' with the label's columns and its ID in the Tag.
        lblLabelSpec_Name.DataBindings.Add("Text", String.Empty, "Label")
        lblLabelSpec_Name.DataBindings.Add("Tag", String.Empty, "ID")
        lblLabelSpec_Barcode.DataBindings.Add("Text", String.Empty, "Bar Code")
        lblLabelSpec_ValidFrom.DataBindings.Add("Text", String.Empty, "Use From")
        lblLabelSpec_ValidTo.DataBindings.Add("Text", String.Empty, "Use To")
        lblLabelSpec_PPlusStandard.DataBindings.Add("Text", String.Empty, "Standard P+")
        lblLabelSpec_TempPPlus.DataBindings.Add("Text", String.Empty, "Temp P+")
        lblLabelSpec_TempPPlusFrom.DataBindings.Add("Text", String.Empty, "Temp P+ From")
        lblLabelSpec_TempPPlusTo.DataBindings.Add("Text", String.Empty, "Temp P+ To")
        lblLabelSpec_Type.Text = String.Empty
        drLabelSpecs.DataSource = Labels
        ' Shows the first label's name, or the no-label-type text when the product has no labels.
        lblLabelType.Text = If(Labels.Rows.Count = 0, My.Resources.Strings.No_Label_Type, Labels.Rows(0)("Label").ToString)
    End Sub

    ''' <summary>
    ''' The packaging this pallet uses, when packaging is allocated to lines (setting
    ''' ProductionAllowPackagingAllocation): each packaging of the order's packaging bill of
    ''' materials, its quantity per unit times the pallet's quantity, is taken from the batches of
    ''' that packaging on the order's line, oldest first. The stock's quantities are lowered here
    ''' and saved by the confirm. Returns the batches with the amount taken from each, or Nothing
    ''' (after saying so) when the line holds too little.
    ''' </summary>
    Protected Function ProcessPackaging() As Dictionary(Of DalviTra.Packaging_Stock, Decimal)
        Dim Used As New Dictionary(Of DalviTra.Packaging_Stock, Decimal)
        ' When allocation is off, an empty dictionary is returned, so the confirm deducts and logs
        ' no packaging.
        If DalviTra.Settings.Setting("ProductionAllowPackagingAllocation", False).ToUpper <> "TRUE" Then Return Used

        For Each BOMRow As DataRow In Production_Order_Packaging_BOM.List(Order.ID).Rows
            Dim BOM As New Production_Order_Packaging_BOM(New Guid(BOMRow("ID").ToString))
            ' Example: 0.5 per unit on a pallet of 100 requires 50. Batches of 30 and 40 then give
            ' 30 and 20, and both go into the result.
            Dim Required As Decimal = BOM.Quantity * NewPallet.CurrentQuantity
            For Each LineRow As DataRow In Production_Line_Packaging.List(Order.ProductionLine, BOM.Packaging).Rows
                ' Stops reading batches once the requirement is met, so later batches are left
                ' untouched.
                If Required <= 0 Then Exit For
                Dim Batch As New DalviTra.Packaging_Stock(New Guid(LineRow("PackagingBatch").ToString))
                Dim Taken As Decimal = Math.Min(Batch.Quantity, Required)
                ' Empty batches are skipped and do not appear in the result.
                If Taken <= 0 Then Continue For
                Batch.Quantity -= Taken
                Required -= Taken
                Used.Add(Batch, Taken)
            Next
            ' One short packaging fails the whole call. The batches lowered so far were changed
            ' only in memory, and the confirm stops before saving them.
            If Required > 0 Then
                MessageBoxScreen.ShowDialog(Me, My.Resources.Strings.Insufficient_Packaging, My.Resources.Strings.Insufficient_Packaging_Title, MessageBoxButtons.OK, MessageBoxIcon.Information, False)
                Return Nothing
            End If
        Next
        Return Used
    End Function

End Class
