''' <summary>
''' Lets a user attach one stock pallet to a pre-despatch line, either by typing a pallet number or
''' by opening a pallet search form. Show or ShowDialog must be called with the user and the line
''' first, because every handler reads those two fields. Select loads the pallet into the Pallet
''' field and runs status, production-line, consignment, QA RAG, product, quantity and depot-date
''' checks. It makes the details group visible only when the pallet passes. Save uses that group's
''' visibility and the stored pallet to decide whether to write a record, while Search hands the
''' whole job to the search form and closes on its OK.
''' </summary>
Public Class frmPreDespatch_Lines_Pallets

    Private CurrentUser As DalviTra.User
    ''' <summary>
    ''' The line being filled. Its ID, Product, HeaderID and required and allocated quantities drive
    ''' both the checks in Select and the record written by Save.
    ''' </summary>
    Private PreDespatchLine As DalviTra.PreDespatch_Line
    ''' <summary>
    ''' Set as soon as a typed number resolves to a pallet with a product, before any check runs, so
    ''' it can hold a pallet that later fails. Save therefore also tests grpDetails visibility.
    ''' </summary>
    Private Pallet As DalviTra.Pallet
    Private MixedPallet As Boolean = False
    ''' <summary>
    ''' Running totals of the quantities found on a mixed pallet, keyed by product ID as text. It is
    ''' created anew on each mixed-pallet Select, so totals never carry over between scans.
    ''' </summary>
    Private dicMixedProductQty As Dictionary(Of String, Decimal)


    ''' <summary>
    ''' Shadows the base ShowDialog so the modal form cannot be opened without its user and line.
    ''' The fields are set before the base call, which raises Load.
    ''' </summary>
    Public Shadows Function ShowDialog(_CurrentUser As DalviTra.User, _PreDespatchLine As DalviTra.PreDespatch_Line) As System.Windows.Forms.DialogResult
        CurrentUser = _CurrentUser
        PreDespatchLine = _PreDespatchLine
        Return MyBase.ShowDialog()
    End Function

    ''' <summary>
    ''' Same as ShowDialog, but modeless: the user and line are stored before the form appears.
    ''' </summary>
    Public Shadows Sub Show(_CurrentUser As DalviTra.User, _PreDespatchLine As DalviTra.PreDespatch_Line)
        CurrentUser = _CurrentUser
        PreDespatchLine = _PreDespatchLine
        MyBase.Show()
    End Sub

    Private Sub frmPreDespatch_Lines_Pallets_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' Puts the pallet that passed Select's checks on the pre-despatch line (all of its current
    ''' quantity, as the stock search does), then closes with OK.
    ''' </summary>
    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Try
            ' grpDetails is made visible only at the end of a Select that passes its checks.
            ' Pressing Save with nothing selected still closes with OK but writes no record.
            If grpDetails.Visible AndAlso Pallet IsNot Nothing Then
                Dim Picked As New DalviTra.PreDespatch_Pallet With {.LineID = PreDespatchLine.ID, .Pallet = Pallet.ID, .Quantity = Pallet.CurrentQuantity}
                Picked.Save()
            End If
            DialogResult = Windows.Forms.DialogResult.OK
            Close()
        Catch ex As Exception
            ' The handler's name is appended to the message so the failing screen can be
            ' identified from the text the user reports.
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, Environment.NewLine, "Despatch.frmPreDespatch_Lines_Pallets.cmdSave_Click"))
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdSelect_Click(sender As Object, e As EventArgs) Handles cmdSelect.Click
        Try
            Cursor = Cursors.WaitCursor

            ' A blank entry, a non-integer entry and a number whose pallet has an empty Product
            ' all end in the same invalid-pallet message in the three Else branches below.
            If txtPallet.Text.Trim <> String.Empty Then
                Dim BarcodeInt As Integer
                If Integer.TryParse(txtPallet.Text.Trim, BarcodeInt) Then
                    Dim ScannedPallet = New DalviTra.Pallet(BarcodeInt)
                    If ScannedPallet.Product <> Guid.Empty Then
                        Pallet = ScannedPallet

                        Dim dataTable As DataTable
                        ' Status IDs are looked up by code in the pallet status list: the first
                        ' matching row's first column is parsed as a Guid. If a code is missing,
                        ' the (0) index throws and the Catch block reports it.
                        dataTable = DalviTra.Status.List("Pallet")

                        If ScannedPallet.Status = New Guid(dataTable.Select("[Code]='OFFSTOCK'")(0)(0).ToString) Then
                            System.Windows.Forms.MessageBox.Show(My.Resources.Strings.OffstockPallet_Body, My.Resources.Strings.OffstockPallet_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                            grpDetails.Visible = False
                            Exit Sub
                        End If


                        If ScannedPallet.Status = New Guid(dataTable.Select("[Code]='NEW'")(0)(0).ToString) Then
                            System.Windows.Forms.MessageBox.Show(My.Resources.Strings.NotBookedIn_Body, My.Resources.Strings.NotBookedIn_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                            grpDetails.Visible = False
                            Exit Sub
                        End If

                        ' A pallet still tied to a production line is refused, whatever its
                        ' status.
                        If ScannedPallet.ProductionLine <> Guid.Empty Then
                            System.Windows.Forms.MessageBox.Show(String.Format(My.Resources.Strings.PalletOnLine, ScannedPallet.Number), My.Resources.Strings.PalletOnLine_Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
                            grpDetails.Visible = False
                            Exit Sub
                        End If

                        ' A pallet linked to a consignment line is allowed only when that
                        ' consignment line is despatchable.
                        If ScannedPallet.ConsignmentLine <> Guid.Empty Then
                            Dim _ConsignmentLine = New DalviTra.Consignment_Detail(Pallet.ConsignmentLine)
                            If _ConsignmentLine.Despatchable = False Then
                                System.Windows.Forms.MessageBox.Show(My.Resources.Strings.RawMaterialPalletBody, My.Resources.Strings.RawMaterialPallet, MessageBoxButtons.OK, MessageBoxIcon.Error)
                                grpDetails.Visible = False
                                Exit Sub
                            End If
                        End If

                        'Check RAG Validations
                        Dim RagRed As New DalviTra.Status("RED", "QA_RAG")
                        Dim RagAmber As New DalviTra.Status("AMBER", "QA_RAG")

                        ' Red always blocks. Amber without an override asks the user, then needs
                        ' the override dialog to return OK. The flag is then saved on the pallet,
                        ' so a later scan of the same pallet skips the amber prompt.
                        If Pallet.QAStatus = RagRed.ID Then
                            System.Windows.Forms.MessageBox.Show(String.Format(My.Resources.Strings.RedRAGPalletBody, RagRed.Display), My.Resources.Strings.RedRAGPallet, MessageBoxButtons.OK, MessageBoxIcon.Error)
                            grpDetails.Visible = False
                            Exit Sub
                        ElseIf Pallet.QAStatus = RagAmber.ID AndAlso Pallet.QAStatusOverride = False Then
                            If System.Windows.Forms.MessageBox.Show(String.Format(My.Resources.Strings.AmberRAGPalletBody, RagAmber.Display), My.Resources.Strings.AmberRAGPallet, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.No Then
                                grpDetails.Visible = False
                                Exit Sub
                            Else
                                Dim Override As New Interfaces.frmQAProductCheckScoreOverride
                                If Override.ShowDialog(CurrentUser, Pallet) = Windows.Forms.DialogResult.OK Then
                                    Pallet.QAStatusOverride = True
                                    Pallet.Save(CurrentUser, False)
                                    System.Windows.Forms.MessageBox.Show(My.Resources.Strings.Amber_Pallet_Success_Body, My.Resources.Strings.Amber_Pallet_Success_Caption, MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Else
                                    System.Windows.Forms.MessageBox.Show(My.Resources.Strings.Amber_Pallet_Failure_Body, My.Resources.Strings.Amber_Pallet_Failure_Caption, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                    Exit Sub
                                End If
                            End If
                        End If


                        ' The Mixed_Product_Code setting is parsed as a Guid. Any other product
                        ' means a single-product pallet, which must match this line's product
                        ' exactly.
                        If ScannedPallet.Product <> New Guid(DalviTra.Settings.Setting("Mixed_Product_Code", False)) Then
                            If ScannedPallet.Product <> PreDespatchLine.Product Then
                                System.Windows.Forms.MessageBox.Show(My.Resources.Strings.InvalidProductBody, My.Resources.Strings.InvalidProduct, MessageBoxButtons.OK, MessageBoxIcon.Error)
                                grpDetails.Visible = False
                                Exit Sub
                            End If

                            ' Example: required 100 and allocated 70 leaves 30. A pallet holding
                            ' 40 is refused, while one holding exactly 30 passes, because the test
                            ' is strictly greater than.
                            If (ScannedPallet.CurrentQuantity > (PreDespatchLine.QuantityRequired - PreDespatchLine.QuantityAllocated)) Then
                                System.Windows.Forms.MessageBox.Show(My.Resources.Strings.PalletToLargeForPreDespatchBody, My.Resources.Strings.PalletToLargeForPreDespatch, MessageBoxButtons.OK, MessageBoxIcon.Error)
                                grpDetails.Visible = False
                                Exit Sub
                            End If

                        Else
                            ' Mixed Pallet
                            MixedPallet = True
                            ' Mixed pallets are checked against every line under the same header,
                            ' not just this one.
                            dicMixedProductQty = New Dictionary(Of String, Decimal)
                            '1 - Get Sub Products for pallet
                            '2 - Validate List of sub products against list of products, if a product does not exist in the list of sub products
                            '    Then the pallet is invalid for this predespatch line
                            '3 - Validate Quantities against PreDespatch Line.

                            Dim dtMixedProductList As DataTable
                            dtMixedProductList = DalviTra.Pallet_Mixed.List(ScannedPallet.ID)

                            Dim ProductPalletError As Boolean = False
                            Dim QuantityError As Boolean = False

                            ' For each sub-product row the error flag is raised first and cleared
                            ' only if some header line has the same product ID. The row's quantity
                            ' is then added to that product's total. Example: two rows of one
                            ' product with 10 and 15, against a line with 20 remaining, give a
                            ' total of 25 on the second row, which is over 20, so QuantityError is
                            ' set.
                            For Each dataRow As DataRow In dtMixedProductList.Rows()
                                ProductPalletError = True

                                For Each preDdataRow As DataRow In DalviTra.PreDespatch_Line.List(Nothing, PreDespatchLine.HeaderID, Nothing).Rows
                                    If dataRow("ProductID").ToString() = preDdataRow("ProductID").ToString Then
                                        'Validate Quantity
                                        ProductPalletError = False
                                        If dicMixedProductQty.ContainsKey(dataRow("ProductID").ToString) Then
                                            dicMixedProductQty(dataRow("ProductID").ToString) += CDec(dataRow("Qty"))
                                        Else
                                            dicMixedProductQty.Add(dataRow("ProductID").ToString, CDec(dataRow("Qty")))
                                        End If

                                        If dicMixedProductQty(dataRow("ProductID").ToString) > (CDec(preDdataRow("Quantity Required")) - CDec(preDdataRow("Quantity Allocated"))) Then
                                            QuantityError = True
                                            ' This leaves only the header-line loop. The outer
                                            ' loop goes on with the next sub-product, but
                                            ' QuantityError stays True.
                                            Exit For 'Dont continue as we have a quantity error.
                                        End If

                                    End If
                                Next

                                ' The first sub-product with no matching header line ends the
                                ' scan, so later rows are never checked.
                                If ProductPalletError Then
                                    Exit For
                                End If

                            Next

                            ' A product mismatch is reported in preference to a quantity error. An
                            ' empty sub-product list sets neither flag and passes.
                            If ProductPalletError Then

                                System.Windows.Forms.MessageBox.Show(My.Resources.Strings.MixedPalletInvalidProductBody, My.Resources.Strings.MixedPalletInvalidProduct, MessageBoxButtons.OK, MessageBoxIcon.Error)
                                grpDetails.Visible = False
                                Exit Sub

                            ElseIf QuantityError Then
                                System.Windows.Forms.MessageBox.Show(My.Resources.Strings.MixedPalletQuantityToHIghBody, My.Resources.Strings.MixedPalletQuantityToHIgh, MessageBoxButtons.OK, MessageBoxIcon.Error)
                                grpDetails.Visible = False
                                Exit Sub
                            End If

                        End If


                        'If there is a depot date and it has expired on the current pallet,
                        'check that there are not other pallets with an earlier date.
                        If ScannedPallet.DepotDate.HasValue Then

                            ' The despatch's RequiredDate is reached through the line's header,
                            ' and the depot date is compared against it.
                            Dim _Line = New DalviTra.PreDespatch_Header(PreDespatchLine.HeaderID)
                            Dim _PreDespatch = New DalviTra.Despatch(_Line.Despatch)

                            If ScannedPallet.DepotDate < _PreDespatch.RequiredDate Then
                                ' The setting is compared case-insensitively with "TRUE". When it
                                ' matches, an expired pallet is refused; otherwise the user may
                                ' choose to continue.
                                If DalviTra.Settings.Setting("Despatch_DepotDate_HardExpire", False).ToUpper = True.ToString.ToUpper Then
                                    System.Windows.Forms.MessageBox.Show(My.Resources.Strings.Pallet_DepotDate_Expired, My.Resources.Strings.Depot_Date_Header, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                    Exit Sub
                                Else
                                    If System.Windows.Forms.MessageBox.Show(My.Resources.Strings.Pallet_DepotDate_Expired_Question, My.Resources.Strings.Depot_Date_Header, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                                        Exit Sub
                                    End If
                                End If
                            Else
                                'Look for older date pallets.
                                Dim oldestpallet = DalviTra.Pallet.OldestValidDepotDatePallet(ScannedPallet.Product, Pallet.MinimumDepotDate, _PreDespatch.RequiredDate)
                                If Not oldestpallet Is Nothing AndAlso oldestpallet.ID <> ScannedPallet.ID Then
                                    If System.Windows.Forms.MessageBox.Show(String.Format(My.Resources.Strings.Pallet_DepotDate_OlderPallet, oldestpallet.Number), My.Resources.Strings.Depot_Date_Header, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                                        Exit Sub
                                    End If
                                End If
                            End If

                        End If

                        ' Reaching here means every check passed or was accepted. The details are
                        ' filled in and the group is shown, which is what allows Save to write the
                        ' record.
                        Dim _Product = New DalviTra.Product(ScannedPallet.Product)
                        lblProduct.Text = _Product.Name
                        lblQuantity.Text = ScannedPallet.CurrentQuantity.ToString

                        If ScannedPallet.DepotDate.HasValue Then
                            lblDepotDate.Text = ScannedPallet.DepotDate.Value.ToShortDateString()
                        Else
                            lblDepotDate.Text = String.Empty
                        End If

                        grpDetails.Visible = True
                    Else
                        System.Windows.Forms.MessageBox.Show(My.Resources.Strings.InvalidPallet_Body, My.Resources.Strings.InvalidNumber_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        grpDetails.Visible = False
                    End If
                Else
                    System.Windows.Forms.MessageBox.Show(My.Resources.Strings.InvalidPallet_Body, My.Resources.Strings.InvalidNumber_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    grpDetails.Visible = False
                End If
            Else
                System.Windows.Forms.MessageBox.Show(My.Resources.Strings.InvalidPallet_Body, My.Resources.Strings.InvalidNumber_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                grpDetails.Visible = False
            End If

        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, Environment.NewLine, "Despatch.frmPreDespatch_Lines_Pallets.cmdSearch_Click"))
            DalviTra.Log.Exception(CurrentUser, ex)
        Finally
            ' Finally runs on every Exit Sub path above as well, so the cursor is always restored.
            Cursor = Cursors.Arrow
        End Try
    End Sub

    ''' <summary>
    ''' Opens the stock search for this line's product and passes it the line and the user.
    ''' </summary>
    Private Sub btnSearch_Click(sender As System.Object, e As System.EventArgs) Handles btnSearch.Click
        Try
            Cursor = Cursors.WaitCursor
            'Find Stock
            Dim PalletSearch = New Search.frmPalletSearch

            Dim _preheader = New DalviTra.PreDespatch_Header(PreDespatchLine.HeaderID)

            Dim result = PalletSearch.ShowDialog(PreDespatchLine, CurrentUser, PreDespatchLine.Product)

            ' An OK from the search form closes this form with OK as well, so the caller sees the
            ' same result as after Save.
            If result = DialogResult.OK Then
                DialogResult = Windows.Forms.DialogResult.OK
                Close()
            End If

        Catch ex As Exception
            Interfaces.ErrorMessageBox.Show(ex, "Sales_Orders.frmSales_Price_Schedule.Load", My.Resources.Strings.ErrorTitle)
            DalviTra.Log.Exception(CurrentUser, ex)
        Finally
            Cursor = Cursors.Arrow
        End Try
    End Sub

End Class
