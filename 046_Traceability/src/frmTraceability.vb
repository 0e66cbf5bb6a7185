' Traces a pallet through the warehouse. Given a pallet number, it shows the pallet's product,
' quantities, statuses, QA checks and history, where the pallet came from (parent pallet,
' production order, consignment) and where it went (production orders that consumed it, its
' despatch). The form can be opened on a pallet, production order, consignment or sales order. The
' ShowDialog overloads store that source, and the Load handler lists the source's pallets in a
' side panel and, when TraceOnceLoaded is set, traces one of them through cmdTrace_Click. Labels,
' grid cells and selection dialogs put a new number into txtPallet and call cmdTrace_Click again,
' which first clears the previous trace with ClearLabels. The Pallet property holds the last
' successful trace, and printing, QA check links and the time machine act on it.
Option Strict On
Option Explicit On

Imports System.Drawing.Color
Imports DalviTra

''' <summary>
''' Traceability
''' </summary>      
Public Class frmTraceability

#Region "Declarations"

    ''' <summary>
    ''' Set by every ShowDialog and Show overload before the form is shown. frmTraceability_Load
    ''' closes the form when it is still Nothing, and every handler passes it to Log.Exception and
    ''' to child dialogs.
    ''' </summary>
    Private Property CurrentUser As User

    ''' <summary>
    ''' The pallet of the last successful trace. cmdTrace_Click sets it to Nothing before
    ''' validating, so after a rejected number, printing, QA links and the time machine see no
    ''' pallet rather than the previous one.
    ''' </summary>
    Private Property Pallet As Pallet

    ''' <summary>
    ''' Created on first use by cmdPackagingTrace_Click, and closed and disposed together with this
    ''' form in frmTraceability_FormClosed.
    ''' </summary>
    Public Property PackagingTraceability As frmPackagingTraceability

    Protected Property dvQuestions As System.Data.DataView
    Protected Property dvAnswers As System.Data.DataView
    ''' <summary>
    ''' Rebuilt from the pallet history on every trace and after a time change, then bound to
    ''' dgHistory.
    ''' </summary>
    Private dvHistory As New System.Data.DataView

    ''' <summary>
    ''' When True, frmTraceability_Load traces a pallet once the sources are listed. The pallet,
    ''' consignment and sales order overloads set it, as do the consignment and sales order buttons.
    ''' Nothing here sets it back to False, so once it is set, later reloads from
    ''' cmdProductionTrace_Click also trace the first listed pallet.
    ''' </summary>
    Private TraceOnceLoaded As Boolean = False


    ''' <summary>
    ''' from a production order
    ''' </summary>
    ''' <remarks></remarks>
    Private Property ProductionOrder As Production_Order = Nothing

    ''' <summary>
    ''' Selected consignment number
    ''' </summary>
    ''' <remarks></remarks>
    Private Property Consignment As Consignment = Nothing

    ''' <summary>
    ''' Selected Sales Order number
    ''' </summary>
    ''' <remarks></remarks>
    Private Property SalesOrder As Sales_Order = Nothing

    ''' <summary>
    ''' The view over the raw material allocations of the production order loaded last;
    ''' UpdateLabelTotals sums its table using its RowFilter.
    ''' </summary>
    Private dvSelectedDetails As System.Data.DataView

#End Region

    ''' <summary>
    ''' Load and the trace, despatch, consignment, sales order, print and consignment-trace handlers
    ''' carry no Handles clause, so these AddHandler calls are their only wiring. Adding a Handles
    ''' clause to any of them as well would run it twice per event.
    ''' </summary>
    Public Sub New()
        InitializeComponent()

        AddHandler Me.Load, AddressOf frmTraceability_Load
        AddHandler cmdTrace.Click, AddressOf cmdTrace_Click
        AddHandler lblDespatch.Click, AddressOf lblDespatch_Click
        AddHandler lblConsignment.Click, AddressOf lblConsignment_Click
        AddHandler cmdSalesOrder.Click, AddressOf cmdSalesOrder_Click
        AddHandler cmdPrint.Click, AddressOf cmdPrint_Click
        AddHandler cmdConsignmentTrace.Click, AddressOf cmdConsignmentTrace_Click
    End Sub

#Region "Form Event Handlers"

    ''' <summary>
    ''' Each ShowDialog overload stores its arguments before calling the base ShowDialog, because
    ''' frmTraceability_Load is raised inside that call and reads them.
    ''' </summary>
    Public Function ShowDialog(ByVal User As User) As Windows.Forms.DialogResult
        Try
            CurrentUser = User
            Return MyBase.ShowDialog()
        Catch ex As Exception
            ' Rewraps the error as its message, a carriage return and the method name in brackets.
            ' For example, "Timeout" becomes "Timeout" followed by a line holding the bracketed
            ' name.
            Throw New Exception(String.Format("{1}{0}({2})", vbCr, ex.Message, "Traceabiliy.frmTraceability.ShowDialog"))
        End Try

    End Function

    ''' <summary>
    ''' Opens on a production order without setting TraceOnceLoaded, so Load lists the order's
    ''' pallets and allocation details but traces nothing until the user picks a pallet.
    ''' </summary>
    Public Function ShowDialog(ByVal User As User, ByVal ProductionOrder As Production_Order) As Windows.Forms.DialogResult
        Try
            CurrentUser = User
            Me.ProductionOrder = ProductionOrder
            Return MyBase.ShowDialog()
        Catch ex As Exception
            Throw New Exception(String.Format("{1}{0}({2})", vbCr, ex.Message, "Traceabiliy.frmTraceability.ShowDialog(ProdOrder)"))
        End Try

    End Function

    ''' <summary>
    ''' Display Form
    ''' </summary>
    ''' <param name="PalletNumber">this will come into the module pre entered. (From the Pallet Walk in page)</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ShowDialog(ByVal User As User, ByVal PalletNumber As String) As Windows.Forms.DialogResult
        ' Opening on a pallet number leaves every source unset, so Load keeps the side panel
        ' hidden. Because TraceOnceLoaded is True, Load then traces the number put into txtPallet
        ' here, e.g. "1234", as it stands.
        Try
            CurrentUser = User
            txtPallet.Text = PalletNumber
            TraceOnceLoaded = True
            Return MyBase.ShowDialog()
        Catch ex As Exception
            Throw New Exception(String.Format("{1}{0}({2})", vbCr, ex.Message, "Traceabiliy.frmTraceability.ShowDialog"))
        End Try
    End Function

    ''' <summary>
    ''' Load lists the consignment's pallets and, with TraceOnceLoaded set, traces the first of
    ''' them.
    ''' </summary>
    Public Function ShowDialog(ByVal User As User, ByVal Consignment As Consignment) As Windows.Forms.DialogResult
        Try
            CurrentUser = User
            Me.Consignment = Consignment
            TraceOnceLoaded = True
            Return MyBase.ShowDialog()
        Catch ex As Exception
            Throw New Exception(String.Format("{1}{0}({2})", vbCr, ex.Message, "Traceabiliy.frmTraceability.ShowDialog"))
        End Try
    End Function

    ''' <summary>
    ''' Load lists the pallets despatched against the sales order and traces the first. A despatch
    ''' whose ID is empty gives an empty list, so nothing is traced.
    ''' </summary>
    Public Function ShowDialog(User As User, SalesOrder As DalviTra.Sales_Order) As DialogResult
        Try
            CurrentUser = User
            Me.SalesOrder = SalesOrder
            TraceOnceLoaded = True
            Return MyBase.ShowDialog()
        Catch ex As Exception
            Throw New Exception(String.Format("{1}{0}({2})", vbCr, ex.Message, "Traceabiliy.frmTraceability.ShowDialog"))
        End Try
    End Function

    ''' <summary>
    ''' Shadows hides every base Show overload behind this one. It opens the form modelessly with
    ''' only the user set, so Load lists nothing and traces nothing.
    ''' </summary>
    Public Shadows Sub Show(User As User)
        Try
            CurrentUser = User
            MyBase.Show()
        Catch ex As Exception
            Throw New Exception(String.Format("{1}{0}({2})", vbCr, ex.Message, "Traceabiliy.frmTraceability.ShowDialog"))
        End Try
    End Sub

    ''' <summary>
    ''' Settings are saved first, then the child packaging form is closed and disposed so it does
    ''' not outlive the form that owns it.
    ''' </summary>
    Private Sub frmTraceability_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        My.Settings.Save()
        If Not PackagingTraceability Is Nothing Then
            PackagingTraceability.Close()
            PackagingTraceability.Dispose()
        End If
        MyBase.Dispose()
    End Sub

#End Region

#Region "Form Sub Routines"

    Private Sub WireupEvents()
        Try
            AddHandler txtPallet.Click, AddressOf Common_Tasks.Events.TextBox_Events.Enter
            AddHandler txtPallet.Leave, AddressOf Common_Tasks.Events.TextBox_Events.Leave

        Catch ex As Exception
            Throw New Exception(String.Format("{0} | {1}", ex.Message, "WireupEvents"), ex)
        End Try
    End Sub

    ''' <summary>
    ''' Resets every output of a trace: labels, grids, the production order list, the QA image and
    ''' the totals label. It also disables the time machine, which cmdTrace_Click re-enables only
    ''' after a complete trace. It hides the temperature and humidity captions, which a trace shows
    ''' only when a reading exists.
    ''' </summary>
    Private Sub ClearLabels()
        Try
            lblCode.Text = String.Empty
            lblCurrentQty.Text = String.Empty
            lblOriginalQuantity.Text = String.Empty
            lblProduct.Text = String.Empty
            lblStatus.Text = String.Empty
            lblQAStatus.Text = String.Empty
            lblLastQACheck.Text = String.Empty
            lblParentPallet.Text = String.Empty
            lblParentPallet.Text = String.Empty
            lblProductionOrder.Text = String.Empty
            lblConsignment.Text = String.Empty
            lblDespatch.Text = String.Empty

            dgSelectedDetails.DataSource = Nothing
            dgHistory.DataSource = Nothing

            lstProductionOrders.Items.Clear()

            grpSelectedDetails.Text = String.Empty

            imgQAStatus.Image = Nothing

            lblLastQACheckNo.Text = String.Empty
            lblProductClass.Text = String.Empty
            lblLot.Text = String.Empty


            cmdTimeMachine.Enabled = False

            lblTempLabel.Visible = False
            lblTemperature.Text = String.Empty
            lblHumidityLabel.Visible = False
            lblHumidity.Text = String.Empty

            lblSumQuantity.Visible = False
            dgvProductionOrderChecks.DataSource = Nothing

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Traceabiliy.frmTraceability.ClearLabels", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Formats any grid this form fills. The named columns are hidden only when the grid has rows,
    ''' while the type loop below runs even on an empty grid.
    ''' </summary>
    Public Sub AddFormatColumns(Grid As DataGridView)
        Try
            If Grid.Rows.Count > 0 Then
                'Make the spacer fill the row
                If Grid.Columns.Contains("Spacer") Then
                    Grid.Columns("Spacer").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                End If

                If Grid.Columns.Contains("Spacer") Then
                    Grid.Columns("Spacer").HeaderText = String.Empty
                End If

                'remove un-needed columns
                If Grid.Columns.Contains("Location") Then
                    Grid.Columns("Location").Visible = False
                End If
                If Grid.Columns.Contains("Keys On Hook") Then
                    Grid.Columns("Keys On Hook").Visible = False
                End If
                If Grid.Columns.Contains("Unit Present") Then
                    Grid.Columns("Unit Present").Visible = False
                End If
                If Grid.Columns.Contains("Trailer Clean") Then
                    Grid.Columns("Trailer Clean").Visible = False
                End If
                If Grid.Columns.Contains("Trailer Temperature Set") Then
                    Grid.Columns("Trailer Temperature Set").Visible = False
                End If
                If Grid.Columns.Contains("Trailer Temperature Set To") Then
                    Grid.Columns("Trailer Temperature Set To").Visible = False
                End If
                If Grid.Columns.Contains("Trailer Temperature Front") Then
                    Grid.Columns("Trailer Temperature Front").Visible = False
                End If
                If Grid.Columns.Contains("Trailer Temperature Middle") Then
                    Grid.Columns("Trailer Temperature Middle").Visible = False
                End If
                If Grid.Columns.Contains("TrailerTemperatureBack") Then
                    Grid.Columns("TrailerTemperatureBack").Visible = False
                End If
            End If

            ' Columns are styled by value type. Guid key columns are hidden, and Decimal and Int32
            ' cells and headers are right aligned; other numeric types such as Double keep the
            ' default alignment. A hidden column keeps its cells, so the double-click handlers can
            ' still read the "ID" value.
            For Each column As DataGridViewColumn In Grid.Columns


                If column.ValueType Is GetType(System.Guid) Then
                    column.Visible = False

                ElseIf column.ValueType Is GetType(Decimal) Then
                    column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    column.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight

                ElseIf column.ValueType Is GetType(System.Int32) Then
                    column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    column.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                End If
            Next

        Catch ex As Exception
            ' Formatting errors are shown and logged here rather than thrown, so a failed layout
            ' does not stop the load or trace that called it.
            MessageBox.Show(ex.Message, "Traceabiliy.frmTraceability.AddFormatColumns", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

#End Region

#Region "Control Event Handlers"


    ''' <summary>
    ''' This will handle clicking the original parent pallet of the current/selected pallet
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub lblParentPallet_Click(sender As Object, e As EventArgs) Handles lblParentPallet.Click
        ' Only a numeric label counts as a link, so clicking the empty label before any trace does
        ' nothing. The parent number replaces the text in txtPallet, and cmdTrace_Click retraces,
        ' making the parent the traced pallet.
        Try


            If Me.lblParentPallet.Text.Length > 0 Then
                If IsNumeric(Me.lblParentPallet.Text) Then
                    Me.txtPallet.Text = Me.lblParentPallet.Text
                    Me.cmdTrace_Click(Me, e)
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Traceabiliy.frmTraceability.lblParentPallet_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' This will handle clicking the production order link
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub lblProductionOrder_Click(sender As Object, e As EventArgs) Handles lblProductionOrder.Click
        Try
            If Me.lblProductionOrder.Text.Length > 0 Then
                If IsNumeric(Me.lblProductionOrder.Text) Then

                    ' Clearing the list selection first means a later click on the same order in
                    ' the list counts as a change and reloads it. The list handler ignores the
                    ' empty selection this produces.
                    Me.lstProductionOrders.SelectedItem = Nothing

                    LoadProductionPallets(CInt(Me.lblProductionOrder.Text))
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Traceabiliy.frmTraceability.lblProductionOrder_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the details grid with every raw material allocation of the order, adds totals and link
    ''' styling, and loads the order's QA checks into their tab. Errors are rethrown with this
    ''' method's name, so the calling handler shows and logs them.
    ''' </summary>
    Private Sub LoadProductionPallets(ProductionOrderNumber As Integer)
        Try

            'Display all pallets produced or used at the given production order
            Dim ProdOrder As New Production_Order(ProductionOrderNumber)

            ' Only the fifth filter is set here, to the order's ID. cmdTrace_Click calls the same
            ' list with only the second filter set, to a pallet ID, to find where a pallet was
            ' used.
            dvSelectedDetails = New DataView(Production_Raw_Material_Allocation.List(Guid.Empty,
                                                                                     Guid.Empty,
                                                                                     Guid.Empty,
                                                                                     Guid.Empty,
                                                                                     ProdOrder.ID))
            dgSelectedDetails.DataSource = dvSelectedDetails
            lblSumQuantity.Visible = True
            ' Called after the view is bound, because it checks the grid's row count before
            ' summing the view's table.
            UpdateLabelTotals()
            grpSelectedDetails.Text = String.Format("Pallets from Production Order {0} - Double Click Links",
                                                    ProdOrder.Number)

            Dim fnt As Font
            'Add formating
            For Each colm As DataGridViewColumn In dgSelectedDetails.Columns
                ' These three columns are the ones dgSelectedDetails_CellDoubleClick acts on, so
                ' they get link styling; every other column is tinted to read as plain data. Names
                ' are compared in upper case, so a column titled "Raw Pallet" also matches.
                If colm.Name.ToUpper = "RAW PALLET" Or colm.Name.ToUpper = "PRODUCED PALLET" Or
                   colm.Name.ToUpper = "CONSIGNMENT NO" Then
                    fnt = New Font(dgSelectedDetails.Font.FontFamily, dgSelectedDetails.Font.SizeInPoints, FontStyle.Underline)
                    colm.DefaultCellStyle.ForeColor = Color.Navy
                    colm.DefaultCellStyle.Font = fnt
                Else
                    colm.DefaultCellStyle.BackColor = Color.MistyRose
                End If
            Next

            Me.tabctrlMain.SelectTab("tabProductionChecks")
            AddFormatColumns(dgSelectedDetails)
            ' QA checks for this order, made between the order's creation date and now, fill the
            ' production checks tab, which is made visible once formatted.
            dgvProductionOrderChecks.DataSource = QA_Product_Check.List(ProdOrder.CreatedDate, Now, False, Nothing, Nothing, Nothing,
                                                                        ProdOrder)
            AddFormatColumns(dgvProductionOrderChecks)
            tabProductionChecks.Visible = True

        Catch ex As Exception
            Throw New Exception(String.Format("{1}{0}({2})", vbCr, ex.Message,
                                              "Traceabiliy.frmTraceability.LoadProductionPallets"))
        End Try
    End Sub

    ''' <summary>
    ''' Load pallets for selected production order number
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub lstProductionOrders_SelectedValueChanged(sender As Object, e As EventArgs) Handles lstProductionOrders.SelectedValueChanged

        Try
            ' Needs a selection, a non-empty list and a numeric item, so the empty selection left
            ' by lblProductionOrder_Click and ClearLabels loads nothing.
            If Me.lstProductionOrders.SelectedItem IsNot Nothing AndAlso
               Me.lstProductionOrders.Items.Count > 0 AndAlso IsNumeric(Me.lstProductionOrders.SelectedItem.ToString) Then
                LoadProductionPallets(CInt(Me.lstProductionOrders.SelectedItem.ToString))
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Traceabiliy.frmTraceability.lstProductionOrders_SelectedValueChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try

    End Sub

    Private Sub dgSelectedDetails_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgSelectedDetails.CellDoubleClick
        Try
            ' Double-clicking a pallet cell traces that pallet. Double-clicking a consignment
            ' number traces the row's raw pallet and then lists that pallet's consignment.
            Dim colm As DataGridViewColumn = dgSelectedDetails.Columns(e.ColumnIndex)

            ' A DBNull cell, such as a row with no produced pallet, is ignored.
            If Not IsDBNull(dgSelectedDetails.Rows(e.RowIndex).Cells(e.ColumnIndex).Value) Then
                If colm.Name.ToUpper = "RAW PALLET" Or colm.Name.ToUpper = "PRODUCED PALLET" Then
                    Me.txtPallet.Text = dgSelectedDetails.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString
                    Me.cmdTrace_Click(Me, Nothing)
                End If

                If colm.Name.ToUpper = "CONSIGNMENT NO" Then
                    Me.txtPallet.Text = dgSelectedDetails.Rows(e.RowIndex).Cells("RAW PALLET").Value.ToString
                    Me.cmdTrace_Click(Me, Nothing)
                    ' This order matters: lblConsignment_Click reads the consignment from Pallet,
                    ' which is the row's raw pallet only after cmdTrace_Click has run.
                    Me.lblConsignment_Click(Me, Nothing)
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Traceabiliy.frmTraceability.dgSelectedDetails_CellDoubleClick", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Display the Qa Check that the Pallet last failed
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub lblLastQACheckNo_Click(sender As Object, e As EventArgs) Handles lblLastQACheckNo.Click

        Dim QACheck As QA_Product_Check
        Dim QACheckDetail As New QA_Product_Checks.frmQACheckDetail

        Try

            ' The check opened is the one stored on Pallet, not one looked up from the label text.
            ' The label shows a number only after cmdTrace_Click has set Pallet and found a check
            ' on it, so a numeric label implies Pallet is set.
            If IsNumeric(Me.txtPallet.Text) AndAlso IsNumeric(lblLastQACheckNo.Text) Then
                'Load the QA Check
                QACheck = New QA_Product_Check(Pallet.QACheck)
                QACheckDetail.ShowDialog(Me, CurrentUser, QACheck, False, False)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Traceabiliy.frmTraceability.lblLastQACheckNo_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' This allows the pallet to be be alterted so that the original receipt time is changed
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmdTimeMachine_Click(sender As Object, e As EventArgs) Handles cmdTimeMachine.Click

        ' After admin authorisation, the guards run in order: a pallet number must be entered, the
        ' pallet must have a booked-in date, it must have no parent pallet, and it must not have
        ' been time machined before. Only the parent check disables the button on its way out; the
        ' other early exits leave it enabled. A refused authorisation or a completed change
        ' reaches the final line, which disables it.
        Try

            'Authorise change
            If frmPallet_TimeMachine_Admin_Authorise.ShowDialog = Windows.Forms.DialogResult.Yes Then

                'If no pallet selected then ..
                If Me.txtPallet.Text.Length = 0 Then
                    MessageBox.Show("No pallet selected", "Select a pallet", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If

                'If not a true received pallet (not byproduct or allocated pallet) then inform and exit
                If IsNothing(Pallet.BookedInDate) Then
                    MessageBox.Show("This pallet was not a received pallet. You cannot change the receipt time of this pallet", "Wrong pallet type", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If

                'If this is not the origional receipt (cannot trust repaired pallets to return to correct state (must use Repair Pallet to correct change reciept time)) then
                If Pallet.ParentPallet <> Guid.Empty Then
                    MessageBox.Show("This pallet has a parent pallet. You cannot change the receipt time of this pallet", "Parent Pallet Detected", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Me.cmdTimeMachine.Enabled = False
                    Exit Sub
                End If

                'if the pallet has previously been time machined too
                If New Pallet_Time_Machine(Pallet.Number).TimeMachined Then
                    MessageBox.Show("This pallet has already had time revisions posted. You cannot post time changes more than once", "Unable to Change Time", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If

                'Change time
                If frmPallet_Time_Machine.ShowDialog(Me.Pallet, Me.CurrentUser) = Windows.Forms.DialogResult.Yes Then
                    'Update history to display correctly revised received time
                    Me.dgHistory.DataSource = Nothing
                    ' The history is reloaded rather than edited in place, so the grid shows the
                    ' revised receipt time as stored.
                    Me.dvHistory = New DataView(Pallet.History(Pallet.ID))
                    Me.dgHistory.DataSource = Me.dvHistory

                    'Display history
                    Me.tabctrlMain.SelectTab("tabHistory")
                    AddFormatColumns(dgHistory)
                End If

            End If

            'disable time mahine choice
            cmdTimeMachine.Enabled = False

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Traceabiliy.frmTraceability.cmdTimeMachine_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' This removes the timemachine option when the pallet is not correct
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub txtPallet_TextChanged(sender As Object, e As EventArgs) Handles txtPallet.TextChanged
        ' Any change to the number, typed or set by code before a retrace, disables the time
        ' machine until cmdTrace_Click finishes a trace of the new number. This keeps the button
        ' from acting on a pallet other than the one shown.
        Try
            cmdTimeMachine.Enabled = False
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Traceabiliy.frmTraceability.txtPallet_TextChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' This was needed to ensure a pallet was selected before trying to load QA Checks
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub tabQA_VisibleChanged(sender As Object, e As EventArgs) Handles tabQA.VisibleChanged
        ' The QA grid is filled lazily, when its tab becomes visible, and only once a pallet has
        ' been traced. An already visible tab raises no change, so cmdTrace_Click calls this
        ' handler directly to refresh it.
        Try

            'if a pallet is selected
            If Not Pallet Is Nothing Then
                If tabQA.Visible Then
                    'Load qa checks for selected pallet
                    dgQAChecks.DataSource = QA_Product_Check.List(Pallet.CreatedDate, Now, True, Nothing, Nothing, Pallet.ID, Nothing)
                    AddFormatColumns(dgQAChecks)
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Traceabiliy.frmTraceability.tabQA_VisibleChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Handles a double click on a QA Check row in the QA Checks grid.
    ''' </summary> 
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub dgQAChecks_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgQAChecks.CellDoubleClick
        ' Opens the check on the grid's current row, read from its hidden Guid "ID" column. The
        ' cell value is turned into text and parsed back into a Guid.
        Try
            If dgQAChecks.RowCount > 0 Then
                Dim QACheckDetail As New QA_Product_Checks.frmQACheckDetail
                Dim QACheck As New QA_Product_Check(New Guid(dgQAChecks.CurrentRow.Cells.Item("ID").Value.ToString))

                QACheckDetail.ShowDialog(Me, CurrentUser, QACheck, False, False)

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Traceabiliy.frmTraceability.dgQAChecks_CellDoubleClick", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' The child form is built once and reused while it is visible. Once it has been closed it is
    ''' no longer visible, so a new one is built. Owning it keeps it above this form, and it opens
    ''' at this form's position.
    ''' </summary>
    Private Sub cmdPackagingTrace_Click(sender As Object, e As EventArgs) Handles cmdPackagingTrace.Click
        Try
            If PackagingTraceability Is Nothing Then
                PackagingTraceability = New frmPackagingTraceability()
                PackagingTraceability.Owner = Me
                PackagingTraceability.StartPosition = FormStartPosition.Manual
                PackagingTraceability.Location = Me.Location
                PackagingTraceability.Show(CurrentUser)
            ElseIf PackagingTraceability.Visible = False Then
                PackagingTraceability = New frmPackagingTraceability()
                PackagingTraceability.Owner = Me
                PackagingTraceability.StartPosition = FormStartPosition.Manual
                PackagingTraceability.Location = Me.Location
                PackagingTraceability.Show(CurrentUser)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Traceabiliy.frmTraceability.cmdPackagingTrace_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' The panel may list pallets of a production order, consignment, despatch or sales order. Each
    ''' source supplies the pallet number in a column named "Number", which is put into txtPallet
    ''' before tracing.
    ''' </summary>
    Private Sub dgvProductionOrder_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvProductionOrder.CellDoubleClick
        Try

            If dgvProductionOrder.CurrentRow IsNot Nothing Then
                Dim Number As String = dgvProductionOrder.CurrentRow.Cells.Item("Number").Value.ToString

                txtPallet.Text = Number
                cmdTrace_Click(Me, e)
            ElseIf dgvProductionOrder.SelectedRows(0) IsNot Nothing Then
                Dim Number As String = dgvProductionOrder.SelectedRows(0).Cells.Item("Number").Value.ToString

                txtPallet.Text = Number
                cmdTrace_Click(sender, e)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Traceabiliy.frmTraceability.dgvProductionOrder_CellContentClick", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub


    ''' <summary>
    ''' Works like the QA checks grid handler, but for the production order's checks, and it reacts
    ''' to a double click anywhere in the grid.
    ''' </summary>
    Private Sub dgvProductionOrderChecks_DoubleClick(sender As Object, e As EventArgs) Handles dgvProductionOrderChecks.DoubleClick
        Try
            If dgvProductionOrderChecks.RowCount > 0 Then
                Dim QACheckDetail As New QA_Product_Checks.frmQACheckDetail
                Dim QACheck As New QA_Product_Check(New Guid(dgvProductionOrderChecks.CurrentRow.Cells.Item("ID").Value.ToString))

                QACheckDetail.ShowDialog(Me, CurrentUser, QACheck, False, False)

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Traceabiliy.frmTraceability.dgvProductionOrderChecks_DoubleClick", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' After a production order is chosen, the trace is cleared and the Load handler is rerun.
    ''' Consignment and SalesOrder are left as they were, but Load tests ProductionOrder first, so
    ''' the production order is what gets listed.
    ''' </summary>
    Private Sub cmdProductionTrace_Click(sender As Object, e As EventArgs) Handles cmdProductionTrace.Click
        Try
            Dim ef = New frmProductionSelection()

            'Show form
            If ef.ShowDialog(CurrentUser, Me) = Windows.Forms.DialogResult.OK Then

                'clear current trace
                ClearLabels()

                'Get production selected
                Me.ProductionOrder = ef.Production

                'Re-trace pallets with this production
                frmTraceability_Load(sender, e)
            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message, "Traceabiliy.frmTraceability.cmdProductionTrace_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub


    ''' <summary>
    ''' Find the origional parent pallet (if passed parent does not have a parnet)
    ''' </summary>
    ''' <param name="Pallet"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function FindOrigionalParentPallet(Pallet As Pallet) As Guid
        ' Walks up the parent chain recursively and returns the ID of the first pallet that has no
        ' parent. Example: pallet C has parent B, B has parent A, and A has none; C leads to B, B
        ' leads to A, and A's ID is returned. The chain must end in a pallet without a parent for
        ' the recursion to stop.
        Try
            If Pallet.ParentPallet = Guid.Empty Then
                Return Pallet.ID
            Else
                Return FindOrigionalParentPallet(New Pallet(Pallet.ParentPallet))
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sums the allocation view's table with DataTable.Compute under the view's row filter. It
    ''' shows raw and produced amounts, raw and finished weights, and the difference between the
    ''' weights, through a resource format string with five placeholders in that order.
    ''' </summary>
    Private Sub UpdateLabelTotals()
        Try
            ' An empty grid shows no totals and skips Compute, whose sum over no rows would be
            ' DBNull and would fail the conversion to Decimal.
            If dgSelectedDetails.RowCount = 0 Then
                lblSumQuantity.Text = String.Empty
            Else
                Dim SummedRaw As Decimal = 0
                Dim SummedProduced As Decimal = 0
                Dim SummedWeightTotal As Decimal = 0
                Dim SummedWeightFin As Decimal = 0
                Dim SummedYieldWeight As Decimal = 0

                SummedRaw = CDec(dvSelectedDetails.Table.Compute("SUM([RAW Amount])", dvSelectedDetails.RowFilter))
                SummedProduced = CDec(dvSelectedDetails.Table.Compute("SUM([Produced Qty])", dvSelectedDetails.RowFilter))

                SummedWeightTotal = CDec(dvSelectedDetails.Table.Compute("SUM([RAW Weight])", dvSelectedDetails.RowFilter))
                SummedWeightFin = CDec(dvSelectedDetails.Table.Compute("SUM([Finished Weight])", dvSelectedDetails.RowFilter))

                ' Yield is the weight lost in production: a raw weight of 1,200 less a finished
                ' weight of 950 gives 250.
                SummedYieldWeight = SummedWeightTotal - SummedWeightFin
                lblSumQuantity.Text = String.Format(My.Resources.Strings.RawAndProducedQuantity,
                                                     SummedRaw, SummedProduced,
                                                     SummedWeightTotal, SummedWeightFin, SummedYieldWeight)

            End If
        Catch ex As Exception
            Throw New Exception(String.Format("{1}{0}({2})", vbCr, ex.Message, "Traceabiliy.frmTraceability.UpdateLabelTotals"))
        End Try
    End Sub

    ''' <summary>
    ''' Refuses a start without a user, shows the time machine to administrators, lists the pallets
    ''' of the production order, consignment or sales order the form was opened with, and traces
    ''' on load when the opening overload asked for it (the first listed pallet when a list is
    ''' shown). cmdProductionTrace_Click and the other trace buttons call it again after a choice.
    ''' </summary>
    Private Sub frmTraceability_Load(sender As Object, e As EventArgs)
        ' A form opened without a user, for example through the base ShowDialog, is refused and
        ' closed before anything is loaded.
        Try
            If CurrentUser Is Nothing Then
                MessageBox.Show(Template.TemplateValue("Application_Invalid_StartUp"), "Invalid start up", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Me.Close()
                Exit Sub
            End If

            ' Only users in the Admin role see the time machine; cmdTrace_Click then controls
            ' whether it is enabled.
            cmdTimeMachine.Visible = CurrentUser.IsInRole("Admin")

            ' The panel is hidden first and shown again only by ShowOrderPallets, so its
            ' visibility below tells whether a source list was built on this run. Sources are
            ' tried in a fixed order: production order, then consignment, then sales order.
            pnlProductionOrder.Visible = False
            If ProductionOrder IsNot Nothing Then
                ShowOrderPallets("Production Order", ProductionOrder.Number, "Product", New Product(ProductionOrder.Product).Name,
                                 DalviTra.Pallet.List(ProductionOrder.ID))
                LoadProductionPallets(ProductionOrder.Number)
            ElseIf Consignment IsNot Nothing Then
                LoadConsignmentPallets()
            ElseIf SalesOrder IsNot Nothing Then
                ShowOrderPallets("Sales Order", SalesOrder.Number, "Customer", New Customer(SalesOrder.Customer).Name,
                                 DespatchPallets(New Despatch(SalesOrder)))
            End If

            ' With the panel shown, the first listed pallet's number replaces whatever is in
            ' txtPallet. Otherwise, a number passed in by the pallet overload is traced as it
            ' stands. An empty list leaves txtPallet unchanged.
            If TraceOnceLoaded Then
                If pnlProductionOrder.Visible AndAlso dgvProductionOrder.Rows.Count > 0 Then
                    txtPallet.Text = dgvProductionOrder.Rows(0).Cells("Number").Value.ToString
                End If
                If txtPallet.Text.Length > 0 Then cmdTrace_Click(Me, e)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Traceabiliy.frmTraceability.frmTraceability_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Traces the pallet whose number is in txtPallet: its product, quantities, statuses and last
    ''' QA check, where it came from (parent pallet, production order, consignment), where it went
    ''' (production orders that used it, its despatch), its last temperature and its history.
    ''' </summary>
    Private Sub cmdTrace_Click(sender As Object, e As EventArgs)
        ' The cursor is reset in Finally, which also runs on the early Exit Sub for an invalid
        ' number.
        Try
            Me.Cursor = Cursors.WaitCursor
            ClearLabels()
            ' Pallet is cleared before validation, so a rejected number leaves no stale pallet for
            ' printing, QA links or the time machine.
            Pallet = Nothing

            Dim Number As Integer
            Dim Traced As Pallet = Nothing
            ' Surrounding spaces are trimmed and only positive integers are looked up: " 00123 "
            ' traces 123, while "0", "-5" or "12a" show the invalid-number message. A looked-up
            ' pallet whose ID is empty is treated as not found.
            If Integer.TryParse(txtPallet.Text.Trim, Number) AndAlso Number > 0 Then Traced = New Pallet(Number)
            If Traced Is Nothing OrElse Traced.ID = Guid.Empty Then
                MessageBox.Show(My.Resources.Strings.InvalidNumber_Body, My.Resources.Strings.InvalidNumber_Caption, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            Pallet = Traced

            'Details
            Dim PalletProduct As New Product(Pallet.Product)
            lblCode.Text = PalletProduct.ProductCode
            lblProduct.Text = PalletProduct.Name
            ' Quantities show thousands separators and up to two decimals: 1234.5 shows as
            ' "1,234.5" and 1000 as "1,000".
            lblCurrentQty.Text = Pallet.CurrentQuantity.ToString("#,##0.##")
            lblOriginalQuantity.Text = Pallet.OriginalQuanity.ToString("#,##0.##")
            If Pallet.Status <> Guid.Empty Then lblStatus.Text = New Status(Pallet.Status).Display
            If Pallet.QAStatus <> Guid.Empty Then
                Dim QAStatus As New Status(Pallet.QAStatus)
                lblQAStatus.Text = QAStatus.Display
                ' The code is compared in upper case, so "Green" also shows the tick; any other
                ' status leaves the image as ClearLabels left it, empty.
                If QAStatus.Code.ToUpper = "GREEN" Then imgQAStatus.Image = My.Resources.Resources.GreenTick
            End If
            If Pallet.LastQACheck.HasValue Then lblLastQACheck.Text = Pallet.LastQACheck.Value.ToString("dd/MM/yyyy HH:mm")
            If Pallet.QACheck <> Guid.Empty Then lblLastQACheckNo.Text = New QA_Product_Check(Pallet.QACheck).Number.ToString
            lblProductClass.Text = If(Pallet.SecondClass, My.Resources.Strings.SecondClassProduct, My.Resources.Strings.FirstClassProduct)
            If Pallet.Lot <> Guid.Empty Then lblLot.Text = New Consignment_Lot(Pallet.Lot).Lot.ToString

            ' Temperature and humidity show with one decimal, so 3.46 shows as "3.5". Their
            ' captions appear only when the pallet has a current reading.
            Dim Reading As Pallet.EnvriomentalData? = Pallet.CurrentEnvriomentalData()
            If Reading.HasValue Then
                lblTempLabel.Visible = True
                lblTemperature.Text = Reading.Value.Temperature.ToString("0.0")
                lblHumidityLabel.Visible = True
                lblHumidity.Text = Reading.Value.Humidity.ToString("0.0")
            End If

            'Source
            If Pallet.ParentPallet <> Guid.Empty Then lblParentPallet.Text = New Pallet(Pallet.ParentPallet).Number.ToString
            If Pallet.Production <> Guid.Empty Then lblProductionOrder.Text = New Production_Order(Pallet.Production).Number.ToString
            If Pallet.ConsignmentHeader <> Guid.Empty Then lblConsignment.Text = New Consignment(Pallet.ConsignmentHeader).ConsNo.ToString

            'Destination: the production orders that used the pallet as raw material, and its despatch
            For Each Usage As DataRow In Production_Raw_Material_Allocation.List(Guid.Empty, Pallet.ID, Guid.Empty, Guid.Empty, Guid.Empty).Rows
                Dim OrderNumber As String = Usage("Production Order").ToString
                If Not lstProductionOrders.Items.Contains(OrderNumber) Then lstProductionOrders.Items.Add(OrderNumber)
            Next
            Dim Despatched As New Despatch_Pallet(Pallet)
            ' An empty LineID means the pallet is on no despatch line, so the despatch label stays
            ' empty and lblDespatch_Click does nothing.
            If Despatched.LineID <> Guid.Empty Then
                lblDespatch.Text = New Despatch(New Despatch_Detail(Despatched.LineID).HeaderID).Number.ToString
            End If

            'History
            dvHistory = New DataView(DalviTra.Pallet.History(Pallet.ID))
            dgHistory.DataSource = dvHistory
            AddFormatColumns(dgHistory)

            ' An already visible QA tab raises no VisibleChanged, so it is refreshed directly for
            ' the new pallet.
            If tabQA.Visible Then tabQA_VisibleChanged(tabQA, e)

            ' Enabled only at the end, so any failure above leaves the time machine disabled, as
            ' ClearLabels left it.
            cmdTimeMachine.Enabled = True

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Traceabiliy.frmTraceability.cmdTrace_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Lists the pallets of the traced pallet's consignment.
    ''' </summary>
    Private Sub lblConsignment_Click(sender As Object, e As EventArgs)
        ' Uses the traced pallet's consignment rather than the label text, and stores it in
        ' Consignment, the field that frmTraceability_Load also reads.
        Try
            If Pallet IsNot Nothing AndAlso Pallet.ConsignmentHeader <> Guid.Empty Then
                Consignment = New Consignment(Pallet.ConsignmentHeader)
                LoadConsignmentPallets()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Traceabiliy.frmTraceability.lblConsignment_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Lists the pallets that went on the traced pallet's despatch.
    ''' </summary>
    Private Sub lblDespatch_Click(sender As Object, e As EventArgs)
        ' Looks the despatch up by the number in the label, which cmdTrace_Click wrote. A
        ' non-numeric or empty label does nothing.
        Try
            If IsNumeric(lblDespatch.Text) Then
                Dim Despatched As New Despatch(CInt(lblDespatch.Text))
                ShowOrderPallets("Despatch", Despatched.Number, "Customer", New Customer(Despatched.Customer).Name,
                                 DespatchPallets(Despatched))
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Traceabiliy.frmTraceability.lblDespatch_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Chooses a consignment and lists its pallets, tracing the first.
    ''' </summary>
    Private Sub cmdConsignmentTrace_Click(sender As Object, e As EventArgs)
        ' The other two sources are cleared because Load tests the production order before the
        ' consignment. TraceOnceLoaded makes Load trace the first pallet listed.
        Try
            Dim Selection As New frmConsignmentSelection()

            If Selection.ShowDialog(CurrentUser, Me) = Windows.Forms.DialogResult.OK Then
                ClearLabels()
                ProductionOrder = Nothing
                SalesOrder = Nothing
                Consignment = Selection.Consignment
                TraceOnceLoaded = True
                frmTraceability_Load(sender, e)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Traceabiliy.frmTraceability.cmdConsignmentTrace_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Chooses a sales order and lists the pallets despatched on it, tracing the first.
    ''' </summary>
    Private Sub cmdSalesOrder_Click(sender As Object, e As EventArgs)
        ' Clears the production order and consignment so that Load reaches the sales order branch,
        ' then traces the first pallet despatched.
        Try
            Dim Selection As New frmSalesOrderSelction()

            If Selection.ShowDialog(CurrentUser) = Windows.Forms.DialogResult.OK Then
                ClearLabels()
                ProductionOrder = Nothing
                Consignment = Nothing
                SalesOrder = Selection.SalesOrder
                TraceOnceLoaded = True
                frmTraceability_Load(sender, e)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Traceabiliy.frmTraceability.cmdSalesOrder_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Prints the traced pallet's traceability report (to the printer when Auto Print is ticked,
    ''' else as a PDF file the user names), then offers the accompanying reports.
    ''' </summary>
    Private Sub cmdPrint_Click(sender As Object, e As EventArgs)
        ' Prints the pallet of the last successful trace, not whatever is now typed in txtPallet.
        ' With no traced pallet, the invalid-number message is shown.
        Try
            Me.Cursor = Cursors.WaitCursor
            If Pallet Is Nothing Then
                MessageBox.Show(My.Resources.Strings.InvalidNumber_Body, My.Resources.Strings.InvalidNumber_Caption, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            Dim Report As CrystalDecisions.CrystalReports.Engine.ReportDocument = TraceabilityReports.TraceabilityReport(Pallet)
            ' The report options dialog is offered only when a report was built and Output
            ' returned True.
            If Report IsNot Nothing AndAlso
               TraceabilityReports.Output(Report, chkAutoPrint.Checked, String.Format("Traceability Report - Pallet {0}", Pallet.Number)) Then
                Dim Options As New frmTraceability_Report_Options()
                Options.ShowDialog(Me, CurrentUser, Pallet, chkAutoPrint.Checked)
            End If

        Catch ex As CrystalDecisions.CrystalReports.Engine.DataSourceException
            ' Report data source errors are caught before the general handler and shown with the
            ' method name on a new line.
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbCrLf, "Traceabiliy.frmTraceability.cmdPrint_Click"))
            Log.Exception(CurrentUser, ex)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Traceabiliy.frmTraceability.cmdPrint_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Shows the pallets of an order, consignment or despatch in the panel on the left; a double
    ''' click on one traces it (dgvProductionOrder_CellDoubleClick reads its Number).
    ''' </summary>
    Private Sub ShowOrderPallets(Title As String, Number As Integer, DetailHeader As String, Detail As String, Pallets As DataTable)
        ' Fills the left panel's captions and grid and makes the panel visible;
        ' frmTraceability_Load relies on that visibility to decide whether to trace the first
        ' listed pallet. AddFormatColumns hides the Guid columns of the list.
        grpProductionOrder.Text = Title
        lblProdOrderNo.Text = Number.ToString
        lblProductionProductHeader.Text = DetailHeader
        lblProdOrderProduct.Text = Detail
        dgvProductionOrder.DataSource = New DataView(Pallets)
        AddFormatColumns(dgvProductionOrder)
        pnlProductionOrder.Visible = True
    End Sub

    ''' <summary>
    ''' The pallets received on the lines of the consignment in Consignment, shown in the panel.
    ''' </summary>
    Private Sub LoadConsignmentPallets()
        ' Merges the pallets of every consignment line, of all statuses, into one table; Merge
        ' takes its columns from the first table merged. A consignment with no lines gives an
        ' empty table with no columns, so Load finds no row to trace. Consignment must be set
        ' before this is called.
        Dim Pallets As New DataTable("tblPallets")
        For Each Line As DataRow In Consignment_Detail.List(Consignment.ID).Rows
            Pallets.Merge(DalviTra.Pallet.List(ConsignmentLine:=CType(Line("ID"), Guid), ShowAllStatuses:=True))
        Next
        ShowOrderPallets("Consignment", Consignment.ConsNo, "Supplier", New Supplier(Consignment.Supplier).Name, Pallets)
    End Sub

    ''' <summary>
    ''' The pallets loaded on the lines of a despatch, their number in the column "Number" that
    ''' dgvProductionOrder_CellDoubleClick reads.
    ''' </summary>
    Private Function DespatchPallets(Despatched As Despatch) As DataTable
        Dim Pallets As New DataTable("tblPallets")
        ' A despatch whose ID is empty contributes no lines, giving an empty table.
        If Despatched.ID <> Guid.Empty Then
            For Each Line As DataRow In Despatch_Detail.List(Despatched.ID).Rows
                Pallets.Merge(Despatch_Pallet.List(CType(Line("ID"), Guid)))
            Next
        End If
        ' The pallet number column is renamed to "Number", the name that
        ' dgvProductionOrder_CellDoubleClick and frmTraceability_Load read. An empty table has no
        ' such column and is returned as it is.
        If Pallets.Columns.Contains("Pallet Number") Then Pallets.Columns("Pallet Number").ColumnName = "Number"
        Return Pallets
    End Function

#End Region

End Class
