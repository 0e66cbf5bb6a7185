' Runs the touchscreen screen for grading a consignment product against a production order.
' ShowDialog loads the order's grading run, or starts a new one through MakeNewGrading from a
' first raw consignment pallet, and opens the form only once the run has an ID. Operators then add
' more raw pallets: AddRawPallet takes each one off stock and adds its quantity to the starting
' quantity. They also produce graded output pallets: ProducePallet creates and prints a new pallet
' and draws its quantity from the raw pallets. RefreshData builds or updates one row of controls
' per produced product and reloads the run's totals, both on demand and from a ten-second timer.
' Click handlers show and log errors, while the helper methods wrap errors and rethrow them.
Imports Strings = Production_Touchscreen.My.Resources.Strings
Imports PritaRia.Code_Library
Imports Interfaces
Imports DalviTra.Functions
Imports PritaRia

Public Class frmGrading_Detail
    ''' <summary>
    ''' Set by ShowDialog before anything else runs; every save, log and child dialog on this form
    ''' passes it on.
    ''' </summary>
    Protected CurrentUser As DalviTra.User
    ''' <summary>
    ''' The grading run being worked on. It is replaced by MakeNewGrading when a run is started and
    ''' reloaded from its ID at the end of each RefreshData, so the totals shown always come from
    ''' freshly loaded values.
    ''' </summary>
    Protected Grading As DalviTra.Production_Graded
#Region "Procedures"
    ''' <summary>
    ''' Builds the run from the order and shows the form only if the run then has a non-empty ID. If
    ''' no run exists, MakeNewGrading gets a chance to create one. If the operator cancels or the
    ''' pallet is rejected, Grading.ID stays empty and the caller gets Cancel without the form
    ''' appearing.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal User As DalviTra.User, ByVal Order As DalviTra.Production_Order) As System.Windows.Forms.DialogResult
        Try
            Me.CurrentUser = User
            If Order IsNot Nothing Then
                Grading = New DalviTra.Production_Graded(Order)

                If Grading.ID = Guid.Empty Then
                    MakeNewGrading(Order)
                End If

                If Grading.ID <> Guid.Empty Then
                    Return MyBase.ShowDialog
                Else
                    Return Windows.Forms.DialogResult.Cancel
                End If
            End If
        Catch ex As Exception
            ' Errors are wrapped with this method's name and rethrown, so the calling screen
            ' decides how to show them.
            Throw New Exception(String.Format(Strings.Error_Message, ex.Message, "frmGrading_Detail.ShowDialog"), ex)
        End Try
    End Function
#End Region

    Protected WithEvents timRefresh As System.Timers.Timer

    ''' <summary>
    ''' Maps each produced product's ID to its row panel. RefreshData uses it to tell an existing
    ''' row (update the label) from a new product (add a row), and to find the generated produce
    ''' labels whose handlers must be removed before a rebuild.
    ''' </summary>
    Protected lstProducedPanel_Controls As New Dictionary(Of Guid, FlowLayoutPanel)

    Protected TestMode As Boolean = False

    Private Sub frmGrading_Detail_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            If Diagnostics.Debugger.IsAttached = False Then
                TestMode = False
            End If

            ' Places the scroll-down button 9 pixels above the bottom of the packing area.
            btnScrollDown.Top = pnlPackingArea.Height - (btnScrollDown.Height + 9)
            fpnlOutputProducts.VerticalScroll.Enabled = True
            ' Automatic scrolling is turned off and the scroll bars are hidden, so the list moves
            ' only through the scroll buttons, which set VerticalScroll.Value directly.
            fpnlOutputProducts.AutoScroll = False
            fpnlOutputProducts.VerticalScroll.Visible = False
            fpnlOutputProducts.VerticalScroll.Enabled = True
            fpnlOutputProducts.HorizontalScroll.Enabled = False
            fpnlOutputProducts.HorizontalScroll.Visible = False
            ' Caps the list's height at what is left of the form below the packing area, the
            ' output panel and one template row, less 50 pixels. Rows beyond that height have to
            ' be scrolled into view.
            fpnlOutputProducts.MaximumSize = New Size(fpnlOutputProducts.Width, Me.Height - (pnlPackingArea.Top + fpnlOutput.Top + fpnlOutputLines.Height + 50))
            fpnlOutputProducts.WrapContents = False
            fpnlOutputProducts.HorizontalScroll.Maximum = 0
            ' The first load always rebuilds the rows from scratch. The timer is created only
            ' afterwards, so RefreshData's stop and start calls see no timer on this first pass.
            RefreshData(True)


            ' Interval is 10000 ms. The Elapsed event is raised off the UI thread, so
            ' timRefresh_Elapsed marshals onto the form's thread.
            timRefresh = New Timers.Timer(10000)
            AddHandler timRefresh.Elapsed, AddressOf Me.timRefresh_Elapsed
            timRefresh.Start()

        Catch ex As Exception
            My.Forms.MessageBoxScreen.Show(Me, String.Format(Strings.Error_Message, ex.Message, "Grading Detail.Load"), Strings.Error_Title, MessageBoxButtons.OK, MessageBoxIcon.Error, False)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Asks for a pallet number and starts a new grading run from that pallet. The checks run in
    ''' order: the pallet must exist, have a status that is not OFFSTOCK, belong to a consignment,
    ''' and hold the order's product. The first failing check shows a message and leaves Grading
    ''' untouched.
    ''' </summary>
    Protected Sub MakeNewGrading(ByVal Order As DalviTra.Production_Order)
        Try
            Using Keyboard As New kbdNumberPad
            If Keyboard.ShowDialog(Strings.Pallet_EnterNumber, 0) = Windows.Forms.DialogResult.OK Then
                Dim Number As Integer = Keyboard.Value

                Dim Pallet As New DalviTra.Pallet(Number)
                Dim Status As DalviTra.Status = Nothing
                ' A pallet with an empty status ID leaves Status as Nothing, and the next checks
                ' treat that the same as being off stock.
                If Pallet.Status <> Guid.Empty Then Status = New DalviTra.Status(Pallet.Status)

                If Pallet.ID = Guid.Empty Then
                    MessageBox.Show(String.Format(Strings.Pallet_Invalid, Number), Strings.Invalid_Header, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                ElseIf Status Is Nothing OrElse Status.Code = "OFFSTOCK" Then
                    MessageBox.Show(String.Format(Strings.Pallet_Off_Stock, Number), Strings.Invalid_Header, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                ElseIf Pallet.ConsignmentHeader = Nothing OrElse Pallet.ConsignmentHeader = Guid.Empty Then
                    MessageBox.Show(Strings.Pallet_Not_A_Consignmnet_Pallet, Strings.Invalid_Header, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                ElseIf Pallet.Product <> Order.Product Then
                    Dim Product As New DalviTra.Product(Order.Product)
                    MessageBox.Show(String.Format(Strings.Pallet_Not_of_Product, Product.Name), Strings.Invalid_Header, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                ' The run starts with zero quantities. AddRawPallet then raises StartingQuantity
                ' by the first pallet's quantity and saves the run again.
                Grading = New DalviTra.Production_Graded
                Grading.Completed = False
                Grading.Consignment = Pallet.ConsignmentHeader
                Grading.ConsignmentLine = Pallet.ConsignmentLine
                Grading.StartingQuantity = 0
                Grading.GradedQuantity = 0
                Grading.Production_Order = Order.ID

                ' The run is saved before AddRawPallet, because the raw record it creates refers
                ' to Grading.ID.
                Grading.Save(CurrentUser)

                AddRawPallet(Pallet)
            Else
                ' Cancelling the number pad closes the form. ShowDialog then returns Cancel
                ' because the run still has an empty ID.
                Me.Close()
            End If
            End Using
        Catch ex As Exception
            Throw New Exception(String.Format(Strings.Error_Message, ex.Message, "MakeNewGrading"), ex)
        End Try
    End Sub
    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Try

            Me.Close()

        Catch ex As Exception
            My.Forms.MessageBoxScreen.Show(Me, String.Format(Strings.Error_Message, ex.Message, "Grading Detail.btnClose_Click"), Strings.Error_Title, MessageBoxButtons.OK, MessageBoxIcon.Error, False)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Stops and releases the refresh timer first, so that no later tick calls RefreshData on a
    ''' closed form.
    ''' </summary>
    Private Sub frmGrading_Detail_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Try
            If timRefresh IsNot Nothing Then
                timRefresh.Stop()
                timRefresh.Dispose()
                timRefresh = Nothing
            End If
            MyBase.Dispose()

        Catch ex As Exception
            My.Forms.MessageBoxScreen.Show(Me, String.Format(Strings.Error_Message, ex.Message, "Grading Detail.FormClosed"), Strings.Error_Title, MessageBoxButtons.OK, MessageBoxIcon.Error, False)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub
    Private Sub btnScrollUp_Click(sender As Object, e As EventArgs) Handles btnScrollUp.Click
        Try
            ' AutoScrollPosition.Y is negative, so negating it gives the current offset. One step
            ' is a template row's height plus its top and bottom margins. Example: offset 200, row
            ' height 60, margins 3 and 3 give a step of 66, so the new value is 134.
            Dim NewValue As Integer = (-fpnlOutputProducts.AutoScrollPosition.Y) - (fpnlOutputLines.Height + fpnlOutputLines.Margin.Top + fpnlOutputLines.Margin.Bottom)
            If fpnlOutputProducts.VerticalScroll.Maximum >= NewValue AndAlso fpnlOutputProducts.VerticalScroll.Minimum <= NewValue Then
                fpnlOutputProducts.VerticalScroll.Value = NewValue
                fpnlOutputProducts.PerformLayout()
            ElseIf NewValue < 0 Then
                fpnlOutputProducts.VerticalScroll.Value = 0
                fpnlOutputProducts.PerformLayout()
            End If

        Catch ex As Exception
            My.Forms.MessageBoxScreen.Show(Me, String.Format(Strings.Error_Message, ex.Message, "Grading Detail.btnScrollUp_Click"), Strings.Error_Title, MessageBoxButtons.OK, MessageBoxIcon.Error, False)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub
    Private Sub btnScrollDown_Click(sender As Object, e As EventArgs) Handles btnScrollDown.Click
        Try
            ' Same step as scrolling up, but added. For example, offset 200 with a step of 66
            ' gives 266.
            Dim NewValue As Integer = (-fpnlOutputProducts.AutoScrollPosition.Y) + (fpnlOutputLines.Height + fpnlOutputLines.Margin.Top + fpnlOutputLines.Margin.Bottom)

            If fpnlOutputProducts.VerticalScroll.Maximum >= NewValue AndAlso fpnlOutputProducts.VerticalScroll.Minimum <= NewValue Then
                fpnlOutputProducts.VerticalScroll.Value = NewValue
                fpnlOutputProducts.PerformLayout()
            ElseIf NewValue > fpnlOutputProducts.VerticalScroll.Maximum Then
                fpnlOutputProducts.VerticalScroll.Value = fpnlOutputProducts.VerticalScroll.Maximum
                fpnlOutputProducts.PerformLayout()
            End If
        Catch ex As Exception
            My.Forms.MessageBoxScreen.Show(Me, String.Format(Strings.Error_Message, ex.Message, "Grading Detail.btnScrollDown_Click"), Strings.Error_Title, MessageBoxButtons.OK, MessageBoxIcon.Error, False)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same pallet checks as MakeNewGrading, except that the last check requires the
    ''' pallet's consignment line to match the run's line instead of matching the order's product.
    ''' This keeps all raw pallets in a run from one consignment line.
    ''' </summary>
    Private Sub btnAddRawPallet_Click(sender As Object, e As EventArgs) Handles btnAddRawPallet.Click
        Try
            Using Keyboard As New kbdNumberPad
            If Keyboard.ShowDialog(Strings.Pallet_EnterNumber, 0) = Windows.Forms.DialogResult.OK Then
                Dim Number As Integer = Keyboard.Value

                Dim Pallet As New DalviTra.Pallet(Number)
                Dim Status As DalviTra.Status = Nothing
                If Pallet.Status <> Guid.Empty Then Status = New DalviTra.Status(Pallet.Status)

                If Pallet.ID = Guid.Empty Then
                    MessageBox.Show(String.Format(Strings.Pallet_Invalid, Number), Strings.Invalid_Header, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                ElseIf Status Is Nothing OrElse Status.Code = "OFFSTOCK" Then
                    MessageBox.Show(String.Format(Strings.Pallet_Off_Stock, Number), Strings.Invalid_Header, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                ElseIf Pallet.ConsignmentLine <> Grading.ConsignmentLine Then
                    MessageBox.Show(Strings.Pallet_Grading_Incorrect_Consignmnet, Strings.Invalid_Header, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else
                    AddRawPallet(Pallet)

                    ' Refreshes without a rebuild, so the product rows stay in place and only the
                    ' totals and produced amounts are reloaded.
                    RefreshData()
                End If
            End If
            End Using
        Catch ex As Exception
            My.Forms.MessageBoxScreen.Show(Me, String.Format(Strings.Error_Message, ex.Message, "Grading Detail.btnAddRawPallet_Click"), Strings.Error_Title, MessageBoxButtons.OK, MessageBoxIcon.Error, False)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Handles clicks both on the designer's produce label and on the per-product copies made by
    ''' AddProducedProduct. The sender's Tag must hold a product ID as text, because it is parsed
    ''' into a Guid to choose what to produce.
    ''' </summary>
    Private Sub btnProduce_Click(sender As Object, e As EventArgs) Handles btnProduce.Click
        Try
            Using Keyboard As New kbdNumberPad
            If Keyboard.ShowDialog(Strings.Quantity_To_Produce, 0) = Windows.Forms.DialogResult.OK Then
                Dim Quantity As Integer = Keyboard.Value

                If Quantity > 0 Then
                    'get Guid from label clicked
                    Dim ProductGuid As Guid = New Guid(CType(sender, Label).Tag.ToString)
                    'get Product from guid
                    Dim Prod As New DalviTra.Product(ProductGuid)
                    'pack pallet (produce and adjust stock)
                    ProducePallet(Prod, Quantity)
                    'find this products amount label
                    Dim Labels As Object = fpnlOutputProducts.Controls.Find(String.Format("lblAmountPacked_{0}", ProductGuid), True)
                    ' The label found by name is bumped at once by the quantity just produced.
                    ' RefreshData then overwrites it with the stored total for that product.
                    If Labels IsNot Nothing Then
                        For Each PalletLabel As Label In DirectCast(Labels, Control())
                            'increment it by quantity
                            PalletLabel.Text = (CInt(PalletLabel.Text) + Quantity).ToString
                        Next
                    End If

                    'then refresh data
                    RefreshData()
                End If
            End If
            End Using

        Catch ex As Exception
            My.Forms.MessageBoxScreen.Show(Me, String.Format(Strings.Error_Message, ex.Message, "Grading Detail.btnProduce_Click"), Strings.Error_Title, MessageBoxButtons.OK, MessageBoxIcon.Error, False)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Lets the operator pick a product not yet listed. The selection is limited to the product
    ''' group of the run's consignment line. After production, RefreshData adds a row for the
    ''' product if it is new.
    ''' </summary>
    Private Sub btnAddOutputProduct_Click(sender As Object, e As EventArgs) Handles btnAddOutputProduct.Click
        Try
            Using Keyboard As New frmProductSelection
            Dim Line As New DalviTra.Consignment_Detail(Grading.ConsignmentLine)
            Dim Product As DalviTra.Product = Keyboard.ShowDialog(CurrentUser, Line.ProductGroupID, Nothing)
            If Product IsNot Nothing Then
                Using Num As New kbdNumberPad

                If Num.ShowDialog(Strings.Quantity_To_Produce, 0) = Windows.Forms.DialogResult.OK Then
                    Dim Quantity As Integer = Num.Value
                    If Quantity > 0 Then
                        ProducePallet(Product, Quantity)
                        RefreshData()
                    End If
                End If
                End Using
            End If
            End Using

        Catch ex As Exception
            My.Forms.MessageBoxScreen.Show(Me, String.Format(Strings.Error_Message, ex.Message, "Grading Detail.btnAddOutputProduct_Click"), Strings.Error_Title, MessageBoxButtons.OK, MessageBoxIcon.Error, False)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub
    Private Sub cmdRefresh_Click(sender As Object, e As EventArgs) Handles cmdRefresh.Click
        Try
            RefreshData()

        Catch ex As Exception
            My.Forms.MessageBoxScreen.Show(Me, String.Format(Strings.Error_Message, ex.Message, "Grading Detail.cmdRefresh_Click"), Strings.Error_Title, MessageBoxButtons.OK, MessageBoxIcon.Error, False)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' With RebuildForm true, every product row is thrown away and recreated from the stored
    ''' produced list. Otherwise each existing row's amount label is set from that list, and rows
    ''' are added only for products not yet in lstProducedPanel_Controls. In both cases the run is
    ''' reloaded and its starting, graded and remaining quantities are shown.
    ''' </summary>
    Private Sub RefreshData(Optional ByVal RebuildForm As Boolean = False)
        Try


            Me.SuspendLayout()
            ' The timer is paused for the length of the refresh, and the Finally block restarts it
            ' even when the refresh fails.
            If timRefresh IsNot Nothing Then timRefresh.Stop()

            'rebuild output products list
            Dim dt As DataTable = DalviTra.Production_Graded_Produced.List(Grading.ID, True)

            If RebuildForm = True Then
                ' Handlers on the generated produce labels are detached before those labels are
                ' cleared from the panel. A lookup is used only when it finds exactly one match.
                For Each Panel As KeyValuePair(Of Guid, FlowLayoutPanel) In lstProducedPanel_Controls
                    Dim Element As Control() = Panel.Value.Controls.Find(String.Format("btnProduce_{0}", Panel.Key), True)
                    If Element IsNot Nothing AndAlso Element.Count = 1 Then
                        RemoveHandler Element(0).Click, AddressOf btnProduce_Click
                    End If
                Next

                'probably a new pallet added, remove all controls
                fpnlOutputProducts.Controls.Clear()
                ' The dictionary is cleared together with the controls so that AddProducedProduct
                ' can add every product again without a duplicate key.
                lstProducedPanel_Controls.Clear()
                For Each dr As DataRow In dt.Rows
                    Dim Prod As New DalviTra.Product(New Guid(dr("Product ID").ToString))
                    ' Each row is built with the quantity produced so far, which is read from the
                    ' list's Produced column.
                    AddProducedProduct(Prod, CDec(dr("Produced")))

                    'Update Height of panel NOTE: otherwise cant scroll to see all items.
                    fpnlOutputProducts.VerticalScroll.Maximum += fpnlOutputLines.Height
                Next
            Else 'update the value labels (if an output pallet is modified)
                'loop the product rows
                For Each dr As DataRow In dt.Rows
                    'get the product guid
                    Dim idProduct As Guid = New Guid(dr("Product ID").ToString)
                    'check if we have already created that panel
                    If lstProducedPanel_Controls.ContainsKey(idProduct) Then
                        ' Finds the amount label by its generated name, lblAmountPacked_ followed
                        ' by the product ID, inside that product's panel.
                        Dim Element As Control() = lstProducedPanel_Controls(idProduct).Controls.Find(String.Format("lblAmountPacked_{0}", idProduct), True)
                        'get the amount labels and update their text props with the current data
                        If Element IsNot Nothing AndAlso Element.Count = 1 Then
                            Element(0).Text = dr("Produced").ToString
                        End If
                    Else
                        'otherwise this product is new, so add its panel with the quantity produced so far.
                        Dim Prod As New DalviTra.Product(idProduct)
                        AddProducedProduct(Prod, CDec(dr("Produced")))
                        fpnlOutputProducts.VerticalScroll.Maximum += fpnlOutputLines.Height
                    End If
                Next
            End If
            'refresh controls
            Grading = New DalviTra.Production_Graded(Grading.ID)
            Dim ConsignmentLine As New DalviTra.Consignment_Detail(Grading.ConsignmentLine)
            Dim Product As New DalviTra.Product(ConsignmentLine.ProductID)
            lblProductDesc.Text = Product.Name
            lblRawStartingQuantity.Text = Grading.StartingQuantity.ToString
            lblRawGradedQuantity.Text = Grading.GradedQuantity.ToString
            lblRawRemainingQuantity.Text = Grading.RemainingQuantity.ToString


        Catch ex As Exception
            Throw New Exception(String.Format(Strings.Error_Message, ex.Message, "RefreshData"), ex)
        Finally
            ' Runs even after an error, so the timer keeps ticking and layout is never left
            ' suspended.
            If timRefresh IsNot Nothing Then timRefresh.Start()
            Me.ResumeLayout()
        End Try
    End Sub

    ''' <summary>
    ''' Builds one row for a product by cloning the look of the designer's template controls:
    ''' lblGradedProduct, lblAmountPacked and btnProduce. Every control is named with the product ID
    ''' so that Controls.Find can locate it later, and the Tag holds the ID for btnProduce_Click.
    ''' </summary>
    Private Sub AddProducedProduct(ByVal Product As DalviTra.Product, Optional ProducedQuantity As Decimal = 0)
        Try
            Dim fpnl As New FlowLayoutPanel
            fpnl.AutoSize = True
            fpnl.BackColor = fpnlOutputLines.BackColor
            fpnl.AutoSizeMode = AutoSizeMode.GrowAndShrink
            fpnl.Tag = Product.ID
            fpnl.Name = String.Format("fpnlOutputLines_{0}", Product.ID)

            Dim lblProduct As New Label
            lblProduct.Size = lblGradedProduct.Size
            lblProduct.ForeColor = lblGradedProduct.ForeColor
            lblProduct.BackColor = lblGradedProduct.BackColor
            lblProduct.TextAlign = lblGradedProduct.TextAlign
            lblProduct.BorderStyle = lblGradedProduct.BorderStyle
            lblProduct.Text = Product.Name
            lblProduct.Tag = Product.ID
            lblProduct.Font = lblProductDesc.Font
            lblProduct.Name = String.Format("lblGradedProduct_{0}", Product.ID)
            'NOTE: no event handler (add if we wanted to view status report counted so far for this product.
            fpnl.Controls.Add(lblProduct)

            Dim lblQuantity As New Label
            lblQuantity.Size = lblAmountPacked.Size
            lblQuantity.ForeColor = lblAmountPacked.ForeColor
            lblQuantity.BackColor = lblAmountPacked.BackColor
            lblQuantity.TextAlign = lblAmountPacked.TextAlign
            lblQuantity.BorderStyle = lblAmountPacked.BorderStyle
            lblQuantity.Text = ProducedQuantity.ToString
            lblQuantity.Tag = Product.ID
            lblQuantity.Font = lblProductDesc.Font
            lblQuantity.Name = String.Format("lblAmountPacked_{0}", Product.ID)
            'NOTE no click hander!
            fpnl.Controls.Add(lblQuantity)

            Dim btnProduce As New Label
            btnProduce.Size = Me.btnProduce.Size
            btnProduce.ForeColor = Me.btnProduce.ForeColor
            btnProduce.BackColor = Me.btnProduce.BackColor
            btnProduce.TextAlign = Me.btnProduce.TextAlign
            btnProduce.BorderStyle = Me.btnProduce.BorderStyle
            btnProduce.Image = Me.btnProduce.Image
            btnProduce.Text = Me.btnProduce.Text
            btnProduce.Tag = Product.ID
            btnProduce.Font = lblProductDesc.Font
            btnProduce.Name = String.Format("btnProduce_{0}", Product.ID)
            ' The copy is a Label wired to the same handler as the template, which reads the
            ' product from this Tag.
            AddHandler btnProduce.Click, AddressOf Me.btnProduce_Click
            fpnl.Controls.Add(btnProduce)

            'add panel to scroll area
            fpnlOutputProducts.Controls.Add(fpnl)
            ' Dictionary.Add throws if the product already has a row. That error is wrapped and
            ' rethrown by the Catch below.
            lstProducedPanel_Controls.Add(Product.ID, fpnl)
        Catch ex As Exception
            Throw New Exception(String.Format(Strings.Error_Message, ex.Message, "AddProducedProduct"), ex)
        End Try
    End Sub

    ''' <summary>
    ''' The Elapsed event arrives on a worker thread, so the refresh is invoked on the form's
    ''' thread. Any error is swallowed here because there is no UI call stack to report it to.
    ''' </summary>
    Protected Sub timRefresh_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs)
        Try
            If Me.InvokeRequired = True Then
                Me.Invoke(Sub() RefreshData(False))
            Else
                RefreshData()
            End If
        Catch ex As Exception
            'catch all so that an unhandled exception is not bounced back to the user
        End Try
    End Sub

    ''' <summary>
    ''' Opens the raw pallet list for the run's production order, which is loaded again from the ID
    ''' stored on the run.
    ''' </summary>
    Private Sub btnViewRawPallets_Click(sender As Object, e As EventArgs) Handles btnViewRawPallets.Click
        Try
            Using vObj As New frmGrading_Detail_Pallets

            vObj.ShowDialog(CurrentUser, New DalviTra.Production_Order(Grading.Production_Order))
            End Using

        Catch ex As Exception
            My.Forms.MessageBoxScreen.Show(Me, String.Format(Strings.Error_Message, ex.Message, "Grading Detail.btnViewRawPallets_Click"), Strings.Error_Title, MessageBoxButtons.OK, MessageBoxIcon.Error, False)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Puts a raw pallet into the grading run: its current quantity joins the run's starting
    ''' quantity and the pallet goes off stock (used in grading).
    ''' </summary>
    Protected Sub AddRawPallet(ByVal Pallet As DalviTra.Pallet)
        ' Records the pallet against the run through a raw record whose Header is the run's ID.
        Dim Raw As New DalviTra.Production_Graded_Raw
        Raw.Header = Grading.ID
        Raw.AddPallet(Pallet, CurrentUser)

        ' The pallet's current quantity is added before the pallet is marked off stock. For
        ' example, a run with a starting quantity of 100 that gains a 40-unit pallet is saved with
        ' 140.
        Grading.StartingQuantity += Pallet.CurrentQuantity
        Grading.Save(CurrentUser)

        ' The status ID is looked up from the codes OFFSTOCK and PALLET, the same code the pallet
        ' checks reject.
        Pallet.Status = New DalviTra.Status("OFFSTOCK", "PALLET").ID
        Dim Saved As DalviTra.WELTERA_Functions.Save_Return_Struct = Pallet.Save(CurrentUser.ID, False, False)
        ' A save result marked Failed is turned into an exception carrying its message, which the
        ' calling handler then shows and logs.
        If Saved.Status = DalviTra.WELTERA_Functions.Save_Return_Status.Failed Then Throw New Exception(Saved.Message)
    End Sub

    ''' <summary>
    ''' Packs a pallet of a graded product: a new pallet of the product and quantity on the order's
    ''' line, its quantity drawn from the run's raw pallets that still hold ungraded quantity (one
    ''' produced record per raw pallet drawn on), the run's graded quantity raised, and its label
    ''' printed on the line's printer.
    ''' </summary>
    Protected Sub ProducePallet(ByVal Product As DalviTra.Product, ByVal Quantity As Integer)
        ' The new pallet takes the order's ID and production line, starts on stock in the
        ' product's default cold store, and has its current and original quantities both set to
        ' the requested amount.
        Dim Order As New DalviTra.Production_Order(Grading.Production_Order)
        Dim NewPallet As New DalviTra.Pallet
        NewPallet.Product = Product.ID
        NewPallet.CurrentQuantity = Quantity
        NewPallet.OriginalQuanity = Quantity
        NewPallet.Production = Order.ID
        NewPallet.ProductionLine = Order.ProductionLine
        NewPallet.Status = New DalviTra.Status("ONSTOCK", "PALLET").ID
        NewPallet.ColdStore = Product.DefaultColdStore
        Dim Saved As DalviTra.WELTERA_Functions.Save_Return_Struct = NewPallet.Save(CurrentUser.ID, False, False)
        If Saved.Status = DalviTra.WELTERA_Functions.Save_Return_Status.Failed Then Throw New Exception(Saved.Message)

        ' Takes quantity from the raw pallets in the order RawPallets returns them, skipping any
        ' with nothing left. Example for 50 units: raw pallet A at 30 of 30 graded is skipped, B
        ' at 10 of 40 gives 30, and C at 0 of 40 gives 20. That leaves 0 and ends the loop.
        Dim Left As Decimal = Quantity
        For Each RawRow As DataRow In Grading.RawPallets().Rows
            If Left <= 0 Then Exit For
            Dim Raw As New DalviTra.Production_Graded_Raw(New Guid(RawRow("ID").ToString))
            Dim Taken As Decimal = Math.Min(Raw.Starting_Quantity - Raw.Graded_Quantity, Left)
            If Taken <= 0 Then Continue For
            Raw.Graded_Quantity += Taken
            Raw.Save(CurrentUser)

            ' Each raw pallet drawn on gets its own produced record that links it to the new
            ' pallet, with equal raw and produced quantities.
            Dim Produced As New DalviTra.Production_Graded_Produced
            Produced.Header = Grading.ID
            Produced.Raw_Pallet = Raw.Pallet
            Produced.Produced_Pallet = NewPallet.ID
            Produced.Raw_Quantity = Taken
            Produced.Produced_Quantity = Taken
            Produced.Save()
            Left -= Taken
        Next

        ' The run's graded quantity is raised by the requested quantity, not by the total taken in
        ' the loop.
        Grading.GradedQuantity += Quantity
        Grading.Save(CurrentUser)
        ' Records the new pallet on frmOrders.LastPallet.
        frmOrders.LastPallet = NewPallet

        Try
            Dim Line As New DalviTra.Production_Line(Order.ProductionLine)
            ' Uses the production line's printer address when it has one, and otherwise the
            ' Production_Touchscreen_Printer_Address setting. The label is sent to port 9100 at
            ' that address.
            Dim Address As String = If(Line.LabelPrinterAddress <> String.Empty, Line.LabelPrinterAddress, DalviTra.Settings.Setting("Production_Touchscreen_Printer_Address", False))
            Call New DalviTra.Label_Printer(Address, 9100).Print(NewPallet, False)
        Catch ex As Exception
            ' A print failure is shown but does not undo the pallet (it can be reprinted).
            MessageBoxScreen.ShowDialog(Me, ex.Message, My.Resources.Strings.ErrorCaption, MessageBoxButtons.OK, MessageBoxIcon.Error, False)
        End Try
    End Sub
End Class
