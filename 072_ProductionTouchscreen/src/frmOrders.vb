' Shows touchscreen operators the open production orders for the lines picked in My.Settings, in a
' data repeater bound to one DataView, and lets them start, stop and close orders, allocate raw
' materials, start and stop lines, run batch processing, reprint pallet labels and do QA checks.
' LoadData builds the order table on a thread-pool thread and hands it to the UI thread with
' Invoke, then raises GridDataSourceChanged; GridUpdated rebinds the repeater and applies the
' close-mode flags. Three System.Timers timers drive the screen: a 30-second reload, an hourly
' licence check and an optional one-minute timed QA check that reads lstProdOrderLastQACheck.
' Batch processing runs on a BackgroundWorker while a modal processing screen blocks the UI, and
' the completed handler closes that screen. Most handlers that open modal dialogs stop the reload
' or QA timers first and restart them in Finally, so the repeater is not rebound underneath an
' open dialog.
Imports DalviTra
Imports DalviTra.Enumerations
Imports System.Threading
Imports Microsoft.VisualBasic.PowerPacks

Public Class frmOrders
#Region " Properties "
#Region " Public "
    ''' <summary>
    ''' Shared, so every instance of the form uses the value last read in frmOrders_Load;
    ''' QtyDecimalCheck uses it to choose between whole numbers and two decimals.
    ''' </summary>
    Public Shared Property QtyIsDecimal As Boolean
    ''' <summary>
    ''' When not Nothing, cmdReprint_Click offers this pallet for reprinting before it asks for a
    ''' pallet number.
    ''' </summary>
    Public Shared Property LastPallet As Pallet
#End Region
#Region " Protected "
    ''' <summary>
    ''' The single view the repeater binds to; LoadData replaces its Table on the UI thread and
    ''' GridUpdated rebinds it and sets the CloseFlag column of its rows.
    ''' </summary>
    Protected Property dvOrders As DataView
    ''' <summary>
    ''' Has no SynchronizingObject, so Elapsed runs on a thread-pool thread; frmOrders_Load sets the
    ''' interval to 30 seconds.
    ''' </summary>
    Protected WithEvents timRefresh As New Timers.Timer
    Protected WithEvents timLicenseChecker As Timers.Timer
    ''' <summary>
    ''' Created only when the TimedProductionLineQAChecks setting is TRUE, and CloseConnections sets
    ''' it back to Nothing; this is why most uses check IsNot Nothing first.
    ''' </summary>
    Protected WithEvents timTimeQAChecks As Timers.Timer
    ''' <summary>
    ''' UpdateLastBatchText copies this text into lblLastBatch on the UI thread.
    ''' </summary>
    Protected strThreadingErrors As String = String.Empty
    Protected booUpdateUINeeded As Boolean = True
    ''' <summary>
    ''' DoWork runs the batch processing off the UI thread; RunWorkerCompleted closes the processing
    ''' screen that StartBatchProcess shows modally.
    ''' </summary>
    Protected WithEvents trdProcessBatched As New System.ComponentModel.BackgroundWorker
    ''' <summary>
    ''' Set and shown by StartBatchProcess; BatchProcess_RunWorkerCompleted closes it and sets it
    ''' back to Nothing, which lets StartBatchProcess's ShowDialog return.
    ''' </summary>
    Protected ProcessingMessageScreen As ProcessingMessage
    ''' <summary>
    ''' Raised by LoadData after a load that does not throw and by cmdClose_Click; the handler is
    ''' GridUpdated, which moves itself to the UI thread when raised from the thread pool.
    ''' </summary>
    Protected Event GridDataSourceChanged As GridDataSourceChangedEventHandler
    Protected Belbevik As External_Plugins.Belbevik
    ''' <summary>
    ''' cmdLogOff_Click shows the login form again only when this is StandaloneTouchscreen.
    ''' </summary>
    Protected Property Source As SourceProgram
    ''' <summary>
    ''' Keyed by production order ID; each value pairs a pallet ID with the time of the order's last
    ''' QA check. The timed QA handler opens a QA form for that pallet once the configured number of
    ''' minutes has passed and writes the new time back.
    ''' </summary>
    Public Property lstProdOrderLastQACheck As New Dictionary(Of Guid, KeyValuePair(Of Guid, DateTime))
    ''' <summary>
    ''' Set by StartBatchProcess and read by BatchProcess_RunWorkerCompleted to find which line's
    ''' packaging to delete; cleared after that deletion.
    ''' </summary>
    Protected Property LastBatchProcess_ProductLine As Production_Line = Nothing

#End Region
#End Region
#Region " Constructors "
    ''' <summary>
    ''' lblStartStop_Click and cmdStartStopLine_Click have no Handles clause, so the constructor
    ''' attaches them to their controls here.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        AddHandler lblStartStop.Click, AddressOf lblStartStop_Click
        AddHandler cmdStartStopLine.Click, AddressOf cmdStartStopLine_Click
    End Sub
    ''' <summary>
    ''' Show form and set the screen model
    ''' </summary>
    ''' <param name="User">Current user</param>
    ''' <param name="Source">Is this being run from Consus menu or as standalone app?</param>
    ''' <remarks></remarks>
    Public Overloads Function ShowDialog(Owner As Form, User As DalviTra.User, Source As SourceProgram) As DialogResult
        ' Entry point used when the form is shown modally. Source and CurrentUser must be set
        ' before MyBase.ShowDialog, because frmOrders_Load runs during that call and closes the
        ' form when CurrentUser is Nothing.
        Try
            If Source = SourceProgram.ConsusMenu Then 'From Production Dashboard (Maximized + movable)
                Me.FormBorderStyle = Windows.Forms.FormBorderStyle.Sizable
                Me.cmdLogOff.Text = My.Resources.Strings.Close
                ' From the menu the form copies the owner's window state and stays sizable and
                ' movable; standalone it is borderless and maximized for touch use.
                Me.WindowState = Owner.WindowState
                Me.Owner = Owner
            Else 'Standalone app (Maximized + non-movable [touch])
                Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None
                Me.cmdLogOff.Text = My.Resources.Strings.LogOff
                Me.WindowState = FormWindowState.Maximized

            End If
            Me.Source = Source
            Me.CurrentUser = User
            Return MyBase.ShowDialog()

        Catch ex As Exception
            ' The caller receives a new exception whose message has the method name appended; the
            ' original exception is not attached as an inner exception.
            Throw New Exception(ex.Message & Environment.NewLine & "(Production_Touchscreen.frmOrders.ShowDialog)")
        End Try
    End Function
    Public Overloads Sub Show(Owner As Form, User As DalviTra.User, Source As SourceProgram)
        ' Same set-up as the ShowDialog overload, but the form is shown modelessly and the call
        ' returns at once.
        Try
            If Source = SourceProgram.ConsusMenu Then 'From Production Dashboard (Maximized + movable)
                Me.FormBorderStyle = Windows.Forms.FormBorderStyle.Sizable
                Me.cmdLogOff.Text = My.Resources.Strings.Close
                Me.WindowState = Owner.WindowState
                Me.Owner = Owner
            Else 'Standalone app (Maximized + non-movable [touch])
                Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None
                Me.cmdLogOff.Text = My.Resources.Strings.LogOff
                Me.WindowState = FormWindowState.Maximized
            End If
            Me.Source = Source
            Me.CurrentUser = User
            MyBase.Show()

        Catch ex As Exception
            Throw New Exception(ex.Message & vbCr & "(Production_Touchscreen.frmOrders.ShowDialog)")
        End Try
    End Sub
    ''' <summary>
    ''' Keeps the form no taller than the screen and stretches the repeater down to just above the
    ''' scroll-up button.
    ''' </summary>
    Protected Sub AutoResizeForm()
        Try
            If Me.Height > My.Computer.Screen.Bounds.Bottom Then
                Me.Height = My.Computer.Screen.Bounds.Bottom - 50
            End If
            ' Example: with Height 800, drOrders.Top 100 and cmdScrollUp.Top 700, the height is
            ' 800 - (100 + 100) - 20 = 580, so the repeater ends at 680, 20 pixels above the
            ' button.
            drOrders.Height = Me.Height - (drOrders.Top + (Me.Height - cmdScrollUp.Top)) - 20
        Catch ex As Exception
            Throw New Exception(ex.Message & vbCr & "(Production_Touchscreen.frmOrders.AutoResizeForm)")
        End Try
    End Sub
#End Region
#Region " Form Events "
    ''' <summary>
    ''' Close threads if they currently have connections open
    ''' </summary>
    Private Sub frmOrders_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' The loading image is shown, and CloseConnections runs on its own thread while this
        ' handler pumps messages, so the form keeps painting until that thread ends.
        Try
            imgLoading.Visible = True
            imgLoading.Refresh()

            Dim thrCloseConnections As New Thread(AddressOf CloseConnections)
            thrCloseConnections.Start()


            ' Busy-waits on the UI thread; Application.DoEvents keeps painting and input flowing,
            ' and the loop ends as soon as the thread finishes.
            While thrCloseConnections.IsAlive
                Application.DoEvents()
            End While

            imgLoading.Visible = False

        Catch ex As Exception
            Throw New Exception(ex.Message & vbCr & "(Production_Touchscreen.frmOrders.frmOrders_FormClosing)")
        End Try
    End Sub
    ''' <summary>
    ''' Stops the timed QA timer and sets it to Nothing, so every later IsNot Nothing check skips
    ''' it.
    ''' </summary>
    Private Sub CloseConnections()
        Try
            If timTimeQAChecks IsNot Nothing Then
                timTimeQAChecks.Stop()
                timTimeQAChecks.EndInit()
                timTimeQAChecks.Enabled = False
                timTimeQAChecks = Nothing
            End If
        Catch ex As Exception
            Throw New Exception(ex.Message & Environment.NewLine & "(Production_Touchscreen.frmOrders.CloseConnections)")
        End Try
    End Sub
    ''' <summary>
    ''' Exit application if no other forms open, else dispose of form
    ''' </summary>
    Private Sub frmOrders_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' The timers are disabled so no Elapsed handler runs against a closed form, and the
        ' unhandled-exception handler added in frmOrders_Load is removed again.
        If timRefresh IsNot Nothing Then
            timRefresh.Enabled = False
        End If
        If timLicenseChecker IsNot Nothing Then
            timLicenseChecker.Enabled = False
        End If
        If timRefresh IsNot Nothing Then
            timRefresh.Enabled = False
        End If
        If timTimeQAChecks IsNot Nothing Then
            timTimeQAChecks.Enabled = False
        End If

        RemoveHandler AppDomain.CurrentDomain.UnhandledException, AddressOf UnhandledExceptionEvent
        ' If no forms are open the application exits; otherwise only this form is disposed.
        If Application.OpenForms.Count = 0 Then
            Application.Exit()
        Else
            Me.Dispose()
        End If
    End Sub
    ''' <summary>
    ''' Initial screen setup and data binding
    ''' </summary>
    Private Sub frmOrders_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' The start-up order matters: the user and role checks can close the form before any
        ' binding, loading or timer starts, and the view is bound to the repeater before the first
        ' background load fills it.
        Try
            'Change cursor icon
            Me.Cursor = Cursors.WaitCursor

            'Set window version to an easily read attribute (valid for displayng to the user too)
            lblVersion.Text = Me.ProductVersion.ToString
            'Add global exception handler for unhandled exceptions
            AddHandler AppDomain.CurrentDomain.UnhandledException, AddressOf UnhandledExceptionEvent

            ' If the setting cannot be read, quantities fall back to whole numbers.
            Try
                QtyIsDecimal = Settings.Setting("Production_Qty_IsDecimal", False)
            Catch ex As Exception
                QtyIsDecimal = False
            End Try

            'Check the current user
            If CurrentUser Is Nothing Then
                ' CurrentUser is Nothing when the form is shown without the Show or ShowDialog
                ' overloads that take a user.
                MessageBox.Show(Template.TemplateValue("Application_Invalid_StartUp"), My.Resources.Strings.Invalid_Startup_Params, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Me.Close()
                Exit Sub
            Else
                ' Access needs the Admin or touchscreen_user role, or the admin role in
                ' production; other users get an access-denied message and the form closes.
                If Not ((CurrentUser.IsInRole("Admin") OrElse CurrentUser.IsInRole("touchscreen_user")) Or CurrentUser.IsInRoleAsAdmin("production")) Then
                    MessageBox.Show(Template.TemplateValue("Application_Access_Denied"), My.Resources.Strings.Access_Denied, MessageBoxButtons.OK, MessageBoxIcon.Warning)

                    Me.Close()
                    Exit Sub
                End If
            End If

            'Add a handler to update ui after a new datasource has been assigned to the dataview
            AddHandler GridDataSourceChanged, AddressOf GridUpdated

            'Data bind all controls
            lblOrderNo.DataBindings.Add("Text", String.Empty, "Number")
            lblOrderNo.DataBindings.Add("Tag", String.Empty, "ID")
            lblOrderDate.DataBindings.Add("Text", String.Empty, "Required Date")
            ' Bound to the same date column as lblOrderDate; lblOrderDay_TextChanged replaces the
            ' date with the weekday name and colours the row.
            lblOrderDay.DataBindings.Add("Text", String.Empty, "Required Date")
            lblLineNo.DataBindings.Add("Text", String.Empty, "Production Line")
            lblLineNo.DataBindings.Add("Tag", String.Empty, "ProductionLineID")
            lblProductDesc.DataBindings.Add("Text", String.Empty, "ProductCol")
            lblRequiredQty.DataBindings.Add("Text", String.Empty, "Required")
            lblPackedQty.DataBindings.Add("Text", String.Empty, "Produced")
            lblDifferenceQty.DataBindings.Add("Text", String.Empty, "Remaining")
            lblStartStop.DataBindings.Add("Text", String.Empty, "StartStopCol")

            ' The batch buttons appear only when the raw-material usage mode setting contains
            ' BATCH, in any case.
            If Settings.Setting("Production_Raw_Materual_Usage_Mode").ToUpper.Contains("BATCH") Then
                cmdPalletAllocation.Visible = True
                cmdProcessBatches.Visible = True
            Else
                cmdPalletAllocation.Visible = False
                cmdProcessBatches.Visible = False
            End If

            ' An empty view is bound before the first load, so LoadData and GridUpdated always
            ' have a view to fill.
            dvOrders = New DataView
            Me.drOrders.DataSource = dvOrders

            'LoadData
            ThreadPool.QueueUserWorkItem(AddressOf LoadData)

            'Start timer
            timRefresh.Interval = 30000
            ' 30000 ms, so the order list reloads every 30 seconds while the timer runs.
            timRefresh.Start()
            lblLastBatch.Text = String.Empty
            ' The direct call to the handler below runs the first licence check now, on the UI
            ' thread; it sets the interval to one hour and starts the timer before the timer has
            ' fired.
            timLicenseChecker = New Timers.Timer(600000) ' 10mins

            timLicenseChecker_Elapsed(Me, Nothing)
            timLicenseChecker.Start()


            'Start timer for timed QA checks
            If IIf(Settings.Setting("TimedProductionLineQAChecks").ToUpper = "TRUE", True, False) Then
                timTimeQAChecks = New Timers.Timer(60000)
                timTimeQAChecks.SynchronizingObject = Me
                timTimeQAChecks.Start()
            End If
        Catch ex As Exception
            ' Load errors are shown and logged; the Finally block restores the arrow cursor on
            ' every path, including the early Exit Sub paths.
            MessageBoxScreen.Show(Me, ex.Message, "Error on load", MessageBoxButtons.OK, MessageBoxIcon.Error, False)
            Log.Exception(CurrentUser, ex)
        Finally
            'Set cursor
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub
    ''' <summary>
    ''' Logs any unhandled exception with the procedure name appended. If ExceptionObject is not an
    ''' Exception the DirectCast throws and the Catch logs that error instead; the inner Try
    ''' discards a second logging failure.
    ''' </summary>
    Private Sub UnhandledExceptionEvent(sender As Object, e As UnhandledExceptionEventArgs)
        Try
            Dim ex As Exception = DirectCast(e.ExceptionObject, Exception)

            Dim proc As String = "UnhandledExceptionEvent"

            Dim exnew As New Exception(String.Format("{0} | {1}", ex.Message, proc), ex)

            Log.Exception(CurrentUser, exnew)
        Catch ex As Exception
            Try ' If it breaks here, no point trying to log
                Dim proc As String = "UnhandledExceptionEvent"

                Dim exnew As New Exception(String.Format("{0} | {1}", ex.Message, proc), ex)

                Log.Exception(CurrentUser, exnew)
            Catch
            End Try
        End Try
    End Sub
    ''' <summary>
    ''' The Object parameter matches the thread-pool WaitCallback. Queued calls get Nothing, while
    ''' direct calls from click handlers pass the control, and only then is an error rethrown to the
    ''' caller.
    ''' </summary>
    Protected Sub LoadData(sender As Object)
        Dim booExceptionThrown As Boolean = False
        Try
            Dim NoOfDaysStart As String
            Dim NoOfDaysEnd As String

            Dim sbFilter As New Text.StringBuilder()
            Dim filteredData As DataTable
            Dim Start As DateTime
            Dim Till As DateTime
            Dim ProductionLines As String

            ' Builds a comma-separated list of the IDs of the production order statuses whose code
            ' is NEW or PROGRESS; the trailing comma is cut off next. Two matching statuses give
            ' "id1,id2," and then "id1,id2".
            For Each stsRow As DataRow In Status.List("ProductionOrder").Rows
                With stsRow
                    If .Item("Code").ToString.ToUpper = "NEW" Or .Item("Code").ToString.ToUpper = "PROGRESS" Then
                        sbFilter.Append(.Item("ID"))
                        sbFilter.Append(",")
                    End If
                End With
            Next
            sbFilter = sbFilter.Remove((sbFilter.Length - 1), 1)


            ' Orders are listed from midnight N days ago to 1825 days ahead, where N comes from
            ' the setting, or 1825 when the setting is not numeric. With a setting of 7, Start is
            ' midnight seven days before today.
            NoOfDaysStart = Settings.Setting("Production_Touchscreen_Days_Before")
            NoOfDaysEnd = "1825"

            If Not IsNumeric(NoOfDaysStart) Then NoOfDaysStart = "1825"

            Start = Now.AddDays(-CInt(NoOfDaysStart)).Date
            Till = Now.AddDays(CInt(NoOfDaysEnd)).Date


            'Check on Production Lines
            ProductionLines = String.Empty
            ' Joins the lines selected in the user settings with commas and drops the leading
            ' comma: lines A and B give ",A,B" and then "A,B"; no selected lines leaves an empty
            ' string.
            For Each psLine As String In My.Settings.ProductionLines
                ProductionLines = ProductionLines & "," & psLine
            Next
            If ProductionLines.StartsWith(",") Then ProductionLines = ProductionLines.Remove(0, 1)
            filteredData = Production_Order.List(sbFilter.ToString, Start, Till, ProductionLines)

            ' Rows with no production line are dropped. When none are left, the current table is
            ' cleared on the UI thread instead of replaced, so the repeater stays bound to the
            ' same table.
            If filteredData.Select("[Production Line] IS NOT NULL").Length = 0 Then
                Me.Invoke(New MethodInvoker(Sub()
                                                If Me.drOrders.DataSource IsNot Nothing AndAlso DirectCast(Me.drOrders.DataSource, DataView).Table IsNot Nothing Then
                                                    DirectCast(Me.drOrders.DataSource, DataView).Table.Clear()
                                                End If
                                            End Sub))
            Else
                ' CopyToDataTable produces a new table, so the computed columns can be added
                ' without touching the table returned by Production_Order.List.
                Dim dataTable As DataTable = filteredData.Select("[Production Line] IS NOT NULL").CopyToDataTable
                dataTable.TableName = "tblOrders"
                Dim OrdersColumn As New DataColumn("ProductCol")

                ' When Customer is null the concatenation is null, and ISNULL falls back to
                ' Product alone; otherwise the product and customer appear on two lines.
                OrdersColumn.Expression = String.Format("ISNULL([Product] + '{0}' + [Customer], [Product])", vbNewLine)
                dataTable.Columns.Add(OrdersColumn)

                ' CloseFlag is a plain column that starts null in every row; GridUpdated sets or
                ' clears it to switch the rows into or out of close mode.
                Dim CloseFlagColumn As New DataColumn("CloseFlag")
                Dim StartStopColumn As New DataColumn("StartStopCol")
                Dim OrderSortColumn As New DataColumn("ColSortOrder")

                ' Example: a row with Started set, Finished null and no CloseFlag shows "Stop" and
                ' sorts as '3'; a row with Started null shows "Start" and sorts as '1'.
                StartStopColumn.Expression = String.Format("IIF([CloseFlag] IS NOT NULL, 'Close', IIF([Started] IS NULL, 'Start', IIF([Finished] IS NULL, 'Stop', 'Continue')))")
                ' Sorted descending, flagged rows ('9') come first, then running orders ('3'),
                ' then finished ones ('2'), then unstarted ones ('1'); within each group orders
                ' sort by Number ascending.
                OrderSortColumn.Expression = String.Format("IIF([CloseFlag] IS NOT NULL, '9', IIF([Started] IS NULL, '1', IIF([Finished] IS NULL, '3', '2')))")

                dataTable.Columns.Add(CloseFlagColumn)
                dataTable.Columns.Add(StartStopColumn)
                dataTable.Columns.Add(OrderSortColumn)

                ' The table and sort are assigned with a synchronous Invoke, because the view is
                ' bound to the repeater, which belongs to the UI thread.
                Me.Invoke(New MethodInvoker(Sub()
                                                dvOrders.Table = dataTable
                                                dvOrders.Sort = "[ColSortOrder] DESC, Number ASC"
                                            End Sub))

            End If

            booUpdateUINeeded = True

        Catch ex As Exception
            ' Every error is logged with the method name; it is rethrown only for direct calls,
            ' where sender is not Nothing.
            booExceptionThrown = True
            Dim nex As New Exception(String.Format("{0} - ProductionTouchscreen.Threaded.frmOrders.LoadData", ex.Message), ex)
            Log.Exception(CurrentUser, nex)

            If sender IsNot Nothing Then Throw New Exception(String.Format("{0} ({1})", ex.Message, "ProductionTouchscreen.frmOrders.LoadData"))
        Finally
            ' On success, including when the table was only cleared, GridDataSourceChanged is
            ' raised with cmdRefresh as the sender, which triggers GridUpdated.
            Try
                If booExceptionThrown = False Then
                    RaiseEvent GridDataSourceChanged(cmdRefresh, Nothing)
                End If
            Catch ex As Exception
                Throw New Exception(String.Format("{0} ({1})", ex.Message, "LoadData.Finally"))
            End Try
        End Try
    End Sub
    ''' <summary>
    ''' Runs on a thread-pool thread when fired by the timer and on the UI thread for the call made
    ''' during load. It stops the timer and switches it to an hourly interval. An inactive or
    ''' missing licence, or one without the touchscreen module, shows a message and logs the user
    ''' off.
    ''' </summary>
    Protected Sub timLicenseChecker_Elapsed(sender As Object, e As Timers.ElapsedEventArgs) Handles timLicenseChecker.Elapsed
        Try
            timLicenseChecker.Stop()
            timLicenseChecker.Interval = 3600000 ' 1 hour


            ' License checks done in BG thread to avoid blocking up the UI thread during long calls (eg slow connections)
            Licensed_Modules.CheckLicense()

            ' Invalid or missing licence (with none installed, CheckLicense leaves no ActiveLicense)
            If Licensed_Modules.ActiveLicense Is Nothing OrElse Not Licensed_Modules.ActiveLicense.Active Then

                MessageBoxScreen.Show(Me, PritaRia.Licensed_Modules.Invalid_Licensed_Message, My.Resources.Strings.License_Invalid, MessageBoxButtons.OK, MessageBoxIcon.Information, False)
                cmdLogOff_Click(Me, e)
                Exit Sub
            End If

            ' Not licensed  for touchscreen
            If Not PritaRia.Licensed_Modules.TouchScreen Then
                MessageBoxScreen.Show(Me, PritaRia.Licensed_Modules.Not_Licensed_Module_Message, My.Resources.Strings.License_Not, MessageBoxButtons.OK, MessageBoxIcon.Warning, False)
                cmdLogOff_Click(Me, e)
            End If

        Catch ex As Exception
            ' Errors whose message contains the SQL Server connection-failure text are not logged;
            ' the Finally block restarts the timer on every path, so the check runs again an hour
            ' later.
            If Not ex.Message.ToUpper.Contains("A NETWORK-RELATED OR INSTANCE-SPECIFIC ERROR OCCURRED WHILE ESTABLISHING A CONNECTION TO SQL SERVER") Then
                Log.Exception(CurrentUser, ex)
            End If
        Finally
            Me.timLicenseChecker.Start()

        End Try
    End Sub
    ''' <summary>
    ''' Queues the reload on the thread pool, so the button returns at once and the grid updates
    ''' when GridUpdated runs.
    ''' </summary>
    Private Sub cmdRefresh_Click(sender As Object, e As EventArgs) Handles cmdRefresh.Click
        Try
            ThreadPool.QueueUserWorkItem(AddressOf LoadData)
        Catch ex As Exception
            MessageBoxScreen.Show(Me, ex.Message, "Production_Touchscreen.frmOrders.cmdRefresh_Click", MessageBoxButtons.OK, MessageBoxIcon.Error, False)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Exit the application with the day's passcode
    ''' </summary>
    Private Sub welteraLogo_Click(sender As Object, e As MouseEventArgs) Handles welteraLogo.MouseClick
        ' Only a right click opens the number pad. The application exits only when OK is pressed
        ' and the number entered matches the value the code derives from the current date; any
        ' error is discarded.
        Try
            If e.Button = Windows.Forms.MouseButtons.Right Then
                Using kbdNumberPad As New Interfaces.kbdNumberPad
                Dim Exit_Result As DialogResult = kbdNumberPad.Show(My.Resources.Strings.Exit_Passcode, 0)
                If Exit_Result = Windows.Forms.DialogResult.OK AndAlso kbdNumberPad.Value = CInt(Format(Now, "yyyyMMdd")) Then
                    Application.Exit()
                End If
                End Using
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Date change. Set background colour
    ''' </summary>
    Private Sub lblOrderDay_TextChanged(sender As Object, e As EventArgs) Handles lblOrderDay.TextChanged
        ' The repeater sets the bound date text. If it parses as a date, it is replaced with the
        ' weekday name, and that change raises TextChanged again.
        Try
            Dim DateLabel As Label = DirectCast(sender, Label)
            Dim Tag As Color

            If IsDate(DateLabel.Text) Then
                DateLabel.Text = Format(CDate(DateLabel.Text), "dddd")

                ' The colour setting is looked up by weekday name. A numeric value is read as an
                ' ARGB integer and anything else as a colour name, so "Red" goes through
                ' Color.FromName.
                Dim SettingItm As String = Settings.Setting(String.Format("Production_DayColour_{0}", DateLabel.Text))
                Tag = IIf(IsNumeric(SettingItm), System.Drawing.Color.FromArgb(Convert.ToInt32(SettingItm)), System.Drawing.Color.FromName(SettingItm))

                DateLabel.BackColor = Tag
                ' The order number and order date labels of the same repeater item get the same
                ' colour; any error, such as a parent that is not a DataRepeaterItem, is
                ' discarded.
                DirectCast(DateLabel.Parent, DataRepeaterItem).Controls.Item("lblOrderNo").BackColor = Tag
                DirectCast(DateLabel.Parent, DataRepeaterItem).Controls.Item("lblOrderDate").BackColor = Tag
            End If

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Decimal check according to setting
    ''' </summary>
    Private Sub QtyDecimalCheck(sender As Object, e As EventArgs) Handles lblRequiredQty.TextChanged, lblPackedQty.TextChanged, lblDifferenceQty.TextChanged
        ' Rewrites numeric quantity text after binding. CInt rounds halves to the even number, so
        ' 12.5 becomes 12 and 13.5 becomes 14; in decimal mode 12.5 becomes "12.50" in the current
        ' culture's format.
        Try
            Dim lblQTY As Label = DirectCast(sender, Label)

            If IsNumeric(lblQTY.Text) Then
                If QtyIsDecimal = False Then
                    lblQTY.Text = CInt(lblQTY.Text).ToString
                Else
                    lblQTY.Text = CDec(lblQTY.Text).ToString("F2")
                End If
            End If
        Catch ex As Exception
            MessageBoxScreen.Show(Me, ex.Message, "Production_Touchscreen.frmOrders.QtyDecimalCheck", MessageBoxButtons.OK, MessageBoxIcon.Error, False)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Runs on the thread pool and is also called directly from lblAllocate_Click to force a
    ''' reload. The timer is stopped while the reload is queued and then restarted, which also
    ''' restarts the timer when a caller had stopped it.
    ''' </summary>
    Protected Sub timRefresh_Elapsed(sender As Object, e As EventArgs) Handles timRefresh.Elapsed
        Try
            timRefresh.Stop()
            ThreadPool.QueueUserWorkItem(AddressOf LoadData)
            timRefresh.Start()
        Catch ex As Exception
            MessageBoxScreen.Show(Me, ex.Message, "Production_Touchscreen.frmOrders.timRefresh_Elapsed", MessageBoxButtons.OK, MessageBoxIcon.Error, False)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Stores the state word in upper case in Tag, which lblAllocate_Click and lblStartStop_Click
    ''' read. The word is then replaced by an icon, and clearing the text raises TextChanged again
    ''' with empty text, which the Trim check ignores so the Tag is kept. An unknown word keeps its
    ''' text and gets no image.
    ''' </summary>
    Private Sub lblStartStop_TextChanged(sender As Object, e As EventArgs) Handles lblStartStop.TextChanged
        Try
            Dim startstop As Label = DirectCast(sender, Label)
            If startstop.Text.Trim <> String.Empty Then
                startstop.Tag = startstop.Text.ToUpper
                If startstop.Text.ToUpper = "START" Then
                    startstop.Image = My.Resources.TS_Start
                    startstop.Text = String.Empty
                ElseIf startstop.Text.ToUpper = "STOP" Then
                    startstop.Image = My.Resources.TS_Stop
                    startstop.Text = String.Empty
                ElseIf startstop.Text.ToUpper = "CONTINUE" Then
                    startstop.Image = My.Resources.TS_Resume
                    startstop.Text = String.Empty
                ElseIf startstop.Text.ToUpper = "CLOSE" Then
                    startstop.Image = My.Resources.Delete
                    startstop.Text = String.Empty
                Else
                    startstop.Image = Nothing
                End If

                startstop.BorderStyle = BorderStyle.None
                startstop.BackColor = Me.BackColor
            End If

        Catch ex As Exception
        End Try
    End Sub

#End Region
#Region " Control Events "
    ''' <summary>
    ''' Allocate raw materials based on start/stop/continue first
    ''' </summary>
    Private Sub lblAllocate_Click(sender As Object, e As EventArgs) Handles lblAllocate.Click
        ' The refresh timer is stopped so the repeater is not rebound while dialogs are open;
        ' Finally restarts it on every path, including each Exit Sub. The line ID comes from the
        ' Tag of the current item's lblLineNo.
        Try
            timRefresh.Stop()
            Dim ProdOrder As Production_Order

            Dim lblStartStop As Label = DirectCast(DirectCast(drOrders.CurrentItem, Panel).Controls.Item("lblStartStop"), Label)
            Dim ProdLine As New Production_Line(New Guid(DirectCast(DirectCast(drOrders.CurrentItem, Panel).Controls.Item("lblLineNo"), Label).Tag.ToString))

            ' When the factory start QA check is due, the user must agree and complete it first.
            ' Answering No, a QA_FactoryStartCheck setting that is not a GUID, or a QA form that
            ' does not return OK all cancel the allocation.
            If FactoryStartCheckRequired() Then
                If MessageBoxScreen.ShowDialog(Me, My.Resources.Strings.FactoryStartCheckRequired, My.Resources.Strings.FactoryStartCheckRequired_Caption, MessageBoxButtons.YesNo, MessageBoxIcon.Question, False) = Windows.Forms.DialogResult.Yes Then
                    Dim QAGuid As Guid
                    If Guid.TryParse(Settings.Setting("QA_FactoryStartCheck"), QAGuid) Then
                        Dim qaForm As New QA_Facility_Checks.frmQA_Facility_Check_Items
                        Dim qaCheck As New QA_Check_Item_Detail(QAGuid)
                        If qaForm.ShowDialog(CurrentUser, qaCheck) <> Windows.Forms.DialogResult.OK Then
                            Exit Sub
                        End If
                    Else
                        Exit Sub
                    End If
                Else
                    Exit Sub
                End If
            End If

            If Not ProdLine.Started Then
                MessageBoxScreen.ShowDialog(Me, My.Resources.Strings.Production_Line_Not_Started, My.Resources.Strings.Production_Line_Not_Started_Title, MessageBoxButtons.OK, MessageBoxIcon.Information, False)
            Else
                ' Only a running order, whose state word is STOP, can be allocated. START and
                ' CONTINUE both show the not-started message, and any other word does nothing.
                If lblStartStop.Tag IsNot Nothing Then
                    ProdOrder = New Production_Order(New Guid(DirectCast(DirectCast(drOrders.CurrentItem, Panel).Controls.Item("lblOrderNo"), Label).Tag.ToString))
                    If lblStartStop.Tag.ToString.ToUpper.Contains("START") Then
                        MessageBoxScreen.Show(Me, String.Format(Template.TemplateValue("Production_Order_Not_Started"), vbCr), My.Resources.Strings.Order_Not_Started_Title, MessageBoxButtons.OK, MessageBoxIcon.Information, False)


                    ElseIf lblStartStop.Tag.ToString.ToUpper.Contains("STOP") Then
                        ' Grading lines use the grading form, sized, placed and bordered like this
                        ' form; other lines ask for a quantity on the number pad.
                        If ProdLine.Grading Then
                            Dim Grading_Detail As New frmGrading_Detail
                            With Grading_Detail
                                .Size = Me.Size
                                .FormBorderStyle = Me.FormBorderStyle
                                .Location = Me.Location
                                .WindowState = Me.WindowState
                            End With
                            Grading_Detail.ShowDialog(CurrentUser, ProdOrder)
                        Else
                            Using kbdNumberPad As New Interfaces.kbdNumberPad
                            If kbdNumberPad.ShowDialog(My.Resources.Strings.Quantity_To_Produce, 0) = DialogResult.OK Then
                                Dim qty As Decimal = CDec(kbdNumberPad.Value)
                                ' The remaining quantity is read back from the label text, after
                                ' QtyDecimalCheck has formatted it, and converted to Decimal.
                                Dim R As Decimal = DirectCast(DirectCast(drOrders.CurrentItem, Panel).Controls.Item("lblDifferenceQty"), Label).Text


                                ' If over-allocating then ask user first.
                                If Not (R < 0 Or CDec(R - qty) < 0) OrElse MessageBoxScreen.Show(Me, String.Format(Template.TemplateValue("Production_Order_Over_Allocated"), vbCr), My.Resources.Strings.Order_Overallocated_Title, MessageBoxButtons.YesNo, MessageBoxIcon.Information, False) = DialogResult.Yes Then
                                    ' Turn timer whilst raw usage form is open
                                    If timTimeQAChecks IsNot Nothing Then timTimeQAChecks.Stop()
                                    ' The raw-material usage form is modal and the timed QA timer
                                    ' is paused around it; calling timRefresh_Elapsed afterwards
                                    ' queues a reload so the new quantities show.
                                    My.Forms.frmRAWMaterialUsage.ShowDialog(Me, CurrentUser, ProdOrder, qty)
                                    timRefresh_Elapsed(Me, e)
                                    ' Turn timer on again after raw usage form closes
                                    If timTimeQAChecks IsNot Nothing Then timTimeQAChecks.Start()
                                End If


                            End If
                            End Using
                        End If


                    ElseIf lblStartStop.Tag.ToString().ToUpper.Contains("CONTINUE") Then


                        MessageBoxScreen.Show(Me, String.Format(Template.TemplateValue("Production_Order_Not_Started"), vbCr), My.Resources.Strings.Order_Not_Started_Title, MessageBoxButtons.OK, MessageBoxIcon.Information, False)
                    End If
                End If

            End If

        Catch ex As Exception
            MessageBoxScreen.Show(Me, ex.Message, "Production_Touchscreen.frmOrders.lblAllocate_Click", MessageBoxButtons.OK, MessageBoxIcon.Error, False)
            Log.Exception(CurrentUser, ex)
        Finally
            timRefresh.Start()
        End Try
    End Sub
    ''' <summary>
    ''' Scroll down Orders List
    ''' </summary>
    Private Sub cmdScrollDown_Click(sender As Object, e As EventArgs) Handles cmdScrollDown.Click
        ' Scrolls one item down only when an item follows the first one shown: with 5 items and
        ' item 3 shown first, 5 > 4 and item 4 is scrolled into view; with item 4 shown first
        ' nothing moves.
        Try
            If drOrders.FirstDisplayedItemIndex >= 0 And drOrders.ItemCount > drOrders.FirstDisplayedItemIndex + 1 Then
                drOrders.ScrollItemIntoView(drOrders.FirstDisplayedItemIndex + 1, True)
                Me.Refresh()
            End If
        Catch ex As Exception
            MessageBoxScreen.Show(Me, ex.Message, "Production_Touchscreen.frmOrders.cmdScrollDown_Click", MessageBoxButtons.OK, MessageBoxIcon.Error, False)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Scroll up Orders List
    ''' </summary>
    Private Sub cmdScrollUp_Click(sender As Object, e As EventArgs) Handles cmdScrollUp.Click
        Try
            ' Moves up one item unless the first item is already shown first.
            If drOrders.FirstDisplayedItemIndex > 0 Then drOrders.ScrollItemIntoView(drOrders.FirstDisplayedItemIndex - 1, True)
        Catch ex As Exception
            MessageBoxScreen.Show(Me, ex.Message, "Production_Touchscreen.frmOrders.cmdScrollDown_Click", MessageBoxButtons.OK, MessageBoxIcon.Error, False)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Log Off
    ''' </summary>
    Private Sub cmdLogOff_Click(sender As Object, e As EventArgs) Handles cmdLogOff.Click
        ' Clears CurrentUser before closing, so errors logged in the Catch carry no user. In
        ' standalone mode a new login form is shown first, so another form stays open after this
        ' one closes.
        Dim Login As New frmLogIn
        Try
            Me.CurrentUser = Nothing 'Log off

            If Source = SourceProgram.StandaloneTouchscreen Then
                Login.Show()
                Login.BringToFront()
            End If
            Me.Close()
        Catch ex As Exception
            MessageBoxScreen.Show(Me, ex.Message, "Production_Touchscreen.frmOrders.cmdLogOff_Click", MessageBoxButtons.OK, MessageBoxIcon.Error, False)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Chooses between produce, packaging and people allocation and opens the matching form. The
    ''' timed QA timer is paused throughout and restarted in Finally, including on each Exit Sub
    ''' path.
    ''' </summary>
    Private Sub cmdPalletAllocation_Click(sender As Object, e As EventArgs) Handles cmdPalletAllocation.Click
        Dim ProdOrder As Production_Order = Nothing
        Try

            If timTimeQAChecks IsNot Nothing Then timTimeQAChecks.Stop()

            Using frmSel As New frmPackagingOrProduce
            Dim Process As String

            ' The chooser appears only when packaging allocation or people allocation is enabled
            ' in settings; otherwise the process is PRODUCE. Cancelling the chooser ends the
            ' click.
            If IIf(Settings.Setting("ProductionAllowPackagingAllocation").ToUpper = "TRUE", True, False) OrElse _
               IIf(Settings.Setting("ProductionAllocationShowPeople").ToUpper = "TRUE", True, False) Then
                If frmSel.ShowDialog(CurrentUser) <> Windows.Forms.DialogResult.Cancel Then
                    Process = frmSel.Mode
                Else
                    Exit Sub
                End If
            Else
                Process = "PRODUCE"
            End If

            Dim ProdLine As Production_Line
            If Process = "PRODUCE" Then
                ProdLine = My.Forms.frmLines.ShowDialog(Me, CurrentUser, frmLines.Mode.GeneralSelection, False)
                If ProdLine IsNot Nothing Then
                    ' In ORDER usage mode an order must be chosen as well and choosing none ends
                    ' the click; in other modes the preallocation form gets a line and a Nothing
                    ' order.
                    If Settings.Setting("Production_Raw_Materual_Usage_Mode").ToUpper.Contains("ORDER") Then
                        Using frmOrderBatch As New frmOrderSelection
                        ProdOrder = frmOrderBatch.ShowDialog(CurrentUser, ProdLine, frmOrderSelection.Mode.OrderSelection)

                        '' If we didn't select an order to use, exit.
                        If ProdOrder Is Nothing Then Exit Sub
                        End Using
                    End If
                    My.Forms.frmRawMaterialPreallocation.ShowDialog(Me, CurrentUser, ProdLine, ProdOrder)
                Else
                    Exit Sub 'Goto Finally Block
                End If

            ElseIf Process = "PACKAGING" Then
                Dim frmPacking As New Packaging_Stock.frmPackaging_Stock
                frmPacking.ShowDialog(Me, CurrentUser, True) ' Try Catch Block is caught in frmPackagingStock thus the validation will be done there

            ElseIf Process = "PEOPLE" Then
                ' People allocation needs the HumanResources licence; without it a message is
                ' shown and this whole form closes.
                If Not PritaRia.Licensed_Modules.HumanResources Then
                    MessageBox.Show(PritaRia.Licensed_Modules.Not_Licensed_Module_Message, PritaRia.Licensed_Modules.LicenseMessage_Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Me.Close()
                    Exit Sub
                End If
                Using frmAllocation As New frmPeopleAllocation
                ProdLine = My.Forms.frmLines.ShowDialog(Me, CurrentUser, frmLines.Mode.OrderSelection)
                If ProdLine IsNot Nothing Then
                    frmAllocation.ShowDialog(Me, CurrentUser, ProdLine)

                End If
                End Using
            End If
            End Using

        Catch ex As Exception
            MessageBoxScreen.Show(Me, ex.Message, "Production_Touchscreen.frmOrders.cmdPalletAllocation_Click", MessageBoxButtons.OK, MessageBoxIcon.Error, False)
            Log.Exception(CurrentUser, ex)
        Finally
            If timTimeQAChecks IsNot Nothing Then timTimeQAChecks.Start()


            Me.DialogResult = DialogResult.None
        End Try
    End Sub
    ''' <summary>
    ''' Toggles close mode. GridUpdated flags every row when the Tag is not CLOSE, so setting the
    ''' Tag to NOTHING enters close mode with the refresh stopped, and setting it back to CLOSE
    ''' clears the flags and restarts the refresh.
    ''' </summary>
    Private Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
        Try

            ' Only a click that comes from cmdClose itself toggles the mode; other senders just
            ' redraw the grid and select its first item.
            If sender Is cmdClose Then

                If cmdClose.Tag.ToString.ToUpper = "CLOSE" Then
                    cmdClose.Tag = "NOTHING"
                    timRefresh.Stop()
                Else
                    cmdClose.Tag = "CLOSE"
                    timRefresh.Start()
                End If

            End If


            booUpdateUINeeded = True
            RaiseEvent GridDataSourceChanged(sender, e)

            Try
                If drOrders.ItemCount > 0 Then
                    drOrders.CurrentItemIndex = 0
                End If
            Catch ex As Exception
                Log.Exception(CurrentUser, ex)
            End Try


        Catch ex As Exception
            MessageBoxScreen.Show(Me, ex.Message, "Production_Touchscreen.frmOrders.cmdClose_Click", MessageBoxButtons.OK, MessageBoxIcon.Error, False)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Picks a line and, in ORDER usage mode, an order, then runs the batch with the whole mode
    ''' setting string, which BatchProcess compares with its two known mode names.
    ''' </summary>
    Private Sub cmdProcessBatches_Click(sender As Object, e As EventArgs) Handles cmdProcessBatches.Click
        Dim ProdOrder As DalviTra.Production_Order = Nothing

        Try
            Me.Cursor = Cursors.WaitCursor
            Dim ProdLine As DalviTra.Production_Line
            ProdLine = My.Forms.frmLines.ShowDialog(Me, CurrentUser, frmLines.Mode.OrderSelection, False)
            If ProdLine IsNot Nothing Then
                Dim Mode As String = Settings.Setting("Production_Raw_Materual_Usage_Mode")
                If Mode.ToUpper.Contains("ORDER") Then
                    Using frmOrderBatch As New frmOrderSelection
                    ProdOrder = frmOrderBatch.ShowDialog(CurrentUser, ProdLine, frmOrderSelection.Mode.OrderSelection)

                    '' If we didn't select an order to use, exit.
                    If ProdOrder Is Nothing Then Exit Sub
                    End Using
                End If

                StartBatchProcess(Mode, ProdLine, ProdOrder)
            End If
        Catch ex As Exception
            MessageBoxScreen.Show(Me, ex.Message, "Production_Touchscreen.frmOrders.cmdProcessBatches_Click", MessageBoxButtons.OK, MessageBoxIcon.Error, False)
            Log.Exception(CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub
    ''' <summary>
    ''' Pauses the refresh and licence timers for the whole batch. The parameter list holds the
    ''' mode, the line and, in ORDER modes, the order; DoWork tells them apart by type. ShowDialog
    ''' blocks here until RunWorkerCompleted closes the processing screen, and then Finally restarts
    ''' both timers.
    ''' </summary>
    Protected Sub StartBatchProcess(BatchMode As String, Line As Production_Line, Order As Production_Order)
        Try
            timRefresh.Stop()
            timLicenseChecker.Stop()

            Dim Params As New List(Of Object)
            Params.Add(BatchMode)
            Params.Add(Line)
            If Order IsNot Nothing AndAlso BatchMode.ToUpper.Contains("ORDER") Then Params.Add(Order)

            ' A line with no ID is replaced by the order's production line, so the completed
            ' handler always has a line whose packaging it can clear.
            If Line IsNot Nothing AndAlso Line.ID <> Guid.Empty Then
                Me.LastBatchProcess_ProductLine = Line
            Else
                Line = New Production_Line(Order.ProductionLine)
                Me.LastBatchProcess_ProductLine = Line
            End If


            ProcessingMessageScreen = New ProcessingMessage
            trdProcessBatched.RunWorkerAsync(Params)
            ProcessingMessageScreen.ShowDialog()

        Catch ex As Exception
            Throw New Exception(String.Format("{0} - {1}", ex.Message, "StartBatchProcess"), ex)
        Finally
            timRefresh.Start()
            timLicenseChecker.Start()
        End Try
    End Sub
    ''' <summary>
    ''' Runs on the UI thread. Closing the processing screen first ends the ShowDialog in
    ''' StartBatchProcess. Only a Message result is shown; the string result DoWork sets after an
    ''' error was already shown there.
    ''' </summary>
    Protected Sub BatchProcess_RunWorkerCompleted(sender As Object, e As ComponentModel.RunWorkerCompletedEventArgs) Handles trdProcessBatched.RunWorkerCompleted
        Try
            If ProcessingMessageScreen IsNot Nothing Then
                ProcessingMessageScreen.Close()
                ProcessingMessageScreen = Nothing
            End If

            If e.Result.GetType Is GetType(Message) Then ' Returning message from a complete batch process
                Dim m As Message = DirectCast(e.Result, frmOrders.Message)
                If m.EverythingOK Then
                    lblLastBatch.Text = String.Format(My.Resources.Strings.Last_Batch_Processed, _
                                                      String.Format("{0} {1}", Now.ToShortDateString, Format(Now, "HH:mm:ss")))
                End If
                Dim msgBx As New MessageBoxScreen With {
                    .StartPosition = FormStartPosition.CenterScreen
                }
                ' Every result, successful or not, is shown with the Error icon.
                msgBx.Show(Me, m.i, m.Title, MessageBoxButtons.OK, MessageBoxIcon.Error, False)
                ' After a successful batch, when ClearPackagingOnLineFollowingBatchProcess is
                ' TRUE, every packaging record listed for the processed line is deleted, and the
                ' stored line is then cleared.
                If m.EverythingOK AndAlso IIf(Settings.Setting("ClearPackagingOnLineFollowingBatchProcess").ToUpper.Trim = "TRUE", True, False) Then
                    ' Delete all packaging on completed line
                    Dim tbl As DataTable = Production_Line_Packaging.List(Me.LastBatchProcess_ProductLine.ID, Nothing)
                    For Each r As DataRow In tbl.Rows
                        Dim lp As New Production_Line_Packaging(New Guid(r("ID").ToString))
                        lp.Delete()
                    Next
                    Me.LastBatchProcess_ProductLine = Nothing

                End If
            End If

        Catch ex As Exception
            MessageBoxScreen.Show(Me, ex.Message, "Production_Touchscreen.frmOrders.BatchProcess_RunWorkerCompleted", MessageBoxButtons.OK, MessageBoxIcon.Error, False)
            Log.Exception(CurrentUser, ex)
        Finally
            Me.Enabled = True
        End Try
    End Sub
    ''' <summary>
    ''' Runs on the worker thread. Items are matched by exact runtime type, so the last String,
    ''' Production_Line and Production_Order in the list win, and Nothing entries are skipped.
    ''' </summary>
    Protected Sub BatchProcess_DoWork(sender As Object, e As ComponentModel.DoWorkEventArgs) Handles trdProcessBatched.DoWork
        Try
            Dim BatchMode As String = String.Empty
            Dim Line As Production_Line = Nothing
            Dim Order As Production_Order = Nothing


            For Each itm In DirectCast(e.Argument, List(Of Object))
                If itm IsNot Nothing Then
                    If itm.GetType = GetType(String) Then
                        BatchMode = CStr(itm)
                    End If

                    If itm.GetType = GetType(Production_Line) Then
                        Line = DirectCast(itm, Production_Line)
                    End If

                    If itm.GetType = GetType(Production_Order) Then
                        Order = DirectCast(itm, Production_Order)
                    End If
                End If
            Next

            If Not (BatchMode = String.Empty Or Line Is Nothing) Then
                If Order IsNot Nothing Then
                    ' Before processing an order on a line with a finished-goods weighing machine,
                    ' an END raw pallet is sent to the check-weigher plugin so it can report the
                    ' order's pallets.
                    If Line.WeighingMachine_Finished IsNot Nothing AndAlso Line.WeighingMachine_Finished.Trim.Length > 0 Then
                        Dim Belbevik As New External_Plugins.Belbevik(Line.WeighingMachine_Finished)
                        Dim RawPallet As External_Plugins.Belbevik.CheckWeigher_RawPallet = Nothing
                        Dim Prod As Product = New Product(Order.Product)

                        ' Set the number to 0 to get the hardware machine to generate the number
                        RawPallet.ID = Guid.Empty
                        RawPallet.Number = 0
                        RawPallet.TrayCount = 0D
                        RawPallet.AvgWeight = 0D
                        RawPallet.Process = "END"
                        RawPallet.OrderNumber = Order.Number
                        ' The target is the required quantity times the product's units per tray:
                        ' 40 required with 12 per tray sends 480, and CType rounds a fractional
                        ' product to an Integer.
                        RawPallet.OrderTarget = CType(Order.RequiredQty * Prod.UnitsInTray, Integer)
                        RawPallet.OrderLine = Line.Number


                        ' A blank Belbevik code falls back to the product code.
                        If Prod.BelbevikCode.Trim.Length = 0 Then
                            RawPallet.OrderProduct = Prod.ProductCode
                        Else
                            RawPallet.OrderProduct = Prod.BelbevikCode
                        End If


                        Belbevik.SendRawPallet(RawPallet)


                        ' After a one-second pause, pallets the check-weigher has missed are
                        ' re-queried every two seconds until none remain or about ten seconds have
                        ' passed since StartWait, which allows roughly six queries.
                        Threading.Thread.Sleep(1000)
                        Dim stillWaiting As Boolean = True
                        Dim StartWait As Date = Now

                        While stillWaiting
                            Dim dt As DataTable = Order.PalletsMissedCheckWeigher()
                            If dt.Rows.Count = 0 OrElse DateDiff(DateInterval.Second, StartWait, Now) >= 10 Then
                                stillWaiting = False
                            Else
                                Threading.Thread.Sleep(2000)
                            End If
                        End While

                    End If

                End If

                ' When the mode is empty or there is no line, e.Result is left unset and no batch
                ' runs.
                e.Result = BatchProcess(BatchMode, Line, Order)
            End If
        Catch ex As Exception
            ' Worker errors are shown through BeginInvoke on the UI thread and logged; the message
            ' string then becomes the result.
            Me.BeginInvoke(New MethodInvoker(Sub() MessageBoxScreen.Show(Me, ex.Message, "Production_Touchscreen.frmOrders.BatchProcess_DoWork", MessageBoxButtons.OK, MessageBoxIcon.Error, False)))
            Log.Exception(CurrentUser, ex)
            e.Result = ex.Message
        End Try
    End Sub
    ''' <summary>
    ''' The mode must equal autoallocationbatch, which processes the whole line, or
    ''' autoorderallocationbatch, which processes the order, ignoring case; any other value returns
    ''' an invalid-batch message. The result is then judged in order: missing check-weigher pallets,
    ''' then no warnings table, then an empty one, then the shortfall list.
    ''' </summary>
    Protected Function BatchProcess(BatchMode As String, Line As DalviTra.Production_Line, Optional Order As DalviTra.Production_Order = Nothing) As Message
        Try
            Dim WarningsTable As DataTable = Nothing
            Dim RetMessage As New Message
            If BatchMode.ToLower = "autoallocationbatch" Then
                WarningsTable = Line.ProcessAutoAllocations(CurrentUser)
            ElseIf BatchMode.ToLower = "autoorderallocationbatch" Then
                WarningsTable = Order.ProcessAutoOrderAllocations(CurrentUser)
            Else
                RetMessage.i = My.Resources.Strings.Invalid_Batch_Process
                RetMessage.Title = My.Resources.Strings.Invalid_Batch_Process_Title
                RetMessage.EverythingOK = False
                Return RetMessage
            End If

            ''' Check missing checkweigher pallets (If online checkweigher)
            If Line.WeighingMachine_FinishedType <> Guid.Empty AndAlso Order IsNot Nothing Then
                Dim dtCheckWeigherNull As DataTable = Order.PalletsMissedCheckWeigher
                If dtCheckWeigherNull IsNot Nothing AndAlso dtCheckWeigherNull.Rows.Count > 0 Then
                    Dim sb As New Text.StringBuilder
                    sb.AppendLine(My.Resources.Strings.CheckweighMissingPallets)

                    For Each dr As DataRow In dtCheckWeigherNull.Rows
                        sb.AppendLine(String.Format("{0}", dr("Number").ToString))
                    Next

                    RetMessage.i = sb.ToString
                    RetMessage.Title = My.Resources.Strings.CheckweighMissingPallets_Title
                    RetMessage.EverythingOK = False
                    Return RetMessage
                End If
            End If


            ' No warnings table means success. An empty table means there was nothing to process,
            ' which also counts as not OK, so the packaging is not cleared.
            If WarningsTable Is Nothing Then
                RetMessage.i = String.Format(My.Resources.Strings.BatchProcessing_Completed, String.Format("{0} {1}", Now.ToShortDateString, Format(Now, "HH:mm:ss")))
                RetMessage.Title = My.Resources.Strings.BatchProcessing_Title
                RetMessage.EverythingOK = True
                Return RetMessage
            Else
                If WarningsTable.Rows.Count = 0 Then
                    RetMessage.i = My.Resources.Strings.BatchProcessing_NothingToProcess
                    RetMessage.Title = My.Resources.Strings.BatchProcessing_Title
                    RetMessage.EverythingOK = False
                    Return RetMessage
                Else

                    Dim sb As New Text.StringBuilder
                    Dim le As String = "    "

                    Dim uom As String = String.Empty

                    ' The unit of measure name is added to each shortfall only when there is an
                    ' order; line-wide batches show bare amounts.
                    If Order IsNot Nothing Then
                        Dim Prod As New Product(Order.Product)
                        uom = New Unit_Of_Measure(Prod.UnitOfMeasure).Name
                    End If

                    For Each r As DataRow In WarningsTable.Rows
                        Dim AvailableQty As Decimal
                        Dim BOMQty As Decimal
                        Dim CheckWeight As Decimal
                        Dim UnitCount As Integer

                        Decimal.TryParse(r.Item("Available").ToString, AvailableQty)
                        Decimal.TryParse(r.Item("Required").ToString, BOMQty)
                        Decimal.TryParse(r.Item("PackedoutWeight").ToString, CheckWeight)
                        Integer.TryParse(r.Item("RAWUnitCount").ToString, UnitCount)

                        ' For BOM lines that are not percentages, the available quantity is
                        ' divided by the raw unit count: 120 available with a unit count of 12
                        ' gives 10. A zero on either side sets it to 0 and avoids a division by
                        ' zero.
                        If IsDBNull(r.Item("BOM Percentage")) = False AndAlso Convert.ToBoolean(r.Item("BOM Percentage")) = False Then

                            ' we are working with non-percentage bom stores, therefore check the units available and remove unique line items.
                            If AvailableQty = 0 Or UnitCount = 0 Then
                                r.Item("Available") = 0
                                AvailableQty = 0
                            Else
                                AvailableQty = CDec(AvailableQty / UnitCount)
                                r.Item("Available") = AvailableQty
                            End If

                        End If

                        ' A row is reported when the requirement exceeds either the available
                        ' quantity or the packed-out weight divided by 1000. Example: required 10,
                        ' available 8 and weight 9500 report 2.00 needed and, on a check-weighed
                        ' line, 0.50 missing.
                        If BOMQty - AvailableQty > 0 Or BOMQty - CheckWeight / 1000 > 0 Then ' Available quantity less then required amount
                            ' Create warning message to be displayed to the user and logged in the DB
                            Dim ProductField As String = r.Item("Product").ToString


                            ' An empty product GUID marks an "Any" choice, so the group name is
                            ' shown instead of a product name.
                            If ProductField = Guid.Empty.ToString Then ' "ANY" was chosen, show what group it was in!
                                Dim Grp As New Product_Group(New Guid(r.Item("Group").ToString))
                                sb.Append("Any " & Grp.Name)
                            Else
                                Dim Prod As New Product(New Guid(r.Item("Product").ToString))
                                sb.Append(Prod.Name)
                            End If

                            sb.Append(le)
                            ' Each warning line is the name, four spaces, the shortfall to two
                            ' decimals, the unit, the needed-amount text, and then the check-weigh
                            ' shortfall on check-weighed lines.
                            sb.Append(FormatNumber(BOMQty - AvailableQty, 2))
                            sb.Append(uom)
                            sb.Append(My.Resources.Strings.NeededAmount)
                            If Line.WeighingMachine_FinishedType <> Guid.Empty Then
                                sb.Append(" | " & My.Resources.Strings.CheckweighMissing)
                                sb.Append(FormatNumber(BOMQty - CheckWeight / 1000, 2))
                            End If

                            sb.AppendLine()
                        End If
                    Next

                    RetMessage.i = String.Format(My.Resources.Strings.BatchProcessing_Failed, _
                                                 vbCr, _
                                                 String.Format("{0} {1}", Now.ToShortDateString, Format(Now, "HH:mm:ss")), _
                                                 sb.ToString)

                    RetMessage.Title = My.Resources.Strings.BatchProcessing_Title
                    RetMessage.EverythingOK = False ' False to prevent clearing the LoadingBox.
                    Return RetMessage

                End If
            End If
        Catch ex As Exception
            ' Wraps the error with the method name and keeps the original as the inner exception;
            ' BatchProcess_DoWork catches it.
            Throw New Exception(String.Format("{0} | (BatchProcess)", ex.Message), ex)
        End Try
    End Function

#Region "Reprint Label"

    ''' <summary>
    ''' The stored last pallet is offered first; if it is declined or absent, a pallet number is
    ''' asked for on the number pad.
    ''' </summary>
    Private Sub cmdReprint_Click(sender As Object, e As EventArgs) Handles cmdReprint.Click
        Dim p As Pallet = Nothing
        Try
            If LastPallet IsNot Nothing AndAlso New MessageBoxScreen().ShowDialog(Me, My.Resources.Strings.Print_Last_Pallet, My.Resources.Strings.Print_Pallet_Title, MessageBoxButtons.YesNo, MessageBoxIcon.Information, False) = Windows.Forms.DialogResult.Yes Then
                p = LastPallet
            End If

            If p Is Nothing Then
                Using PalletNoPad As New kbdNumberPad
                PalletNoPad.ShowDialog(My.Resources.Strings.Pallet_Number_Select, 0)

                Dim iPalletNumber As Integer = PalletNoPad.Value
                ' Nothing for an Integer is 0, so an entry of 0 ends the click without printing.
                If iPalletNumber = Nothing Then Exit Sub
                p = New Pallet(iPalletNumber)
                ' A pallet number with no match loads with an empty ID, which is reported as a
                ' missing pallet.
                If p.ID = Guid.Empty Then
                    MessageBoxScreen.Show(Me, My.Resources.Strings.Pallet_Not_Exists, My.Resources.Strings.Pallet_Invalid_Title, MessageBoxButtons.OK, MessageBoxIcon.Information, False)
                    Exit Sub
                End If
                End Using
            End If

            ' Printing op
            Try
                Dim ln As New Production_Line(p.ProductionLine)
                Dim lp As Label_Printer


                ' The printer address is the preferred label printer setting if set, then the
                ' pallet line's label printer, then the touchscreen printer setting, always on
                ' port 9100. Print errors go to a plain message box and are not logged.
                If Not String.IsNullOrEmpty(Common_Tasks.Settings.PreferredLabelPrinter) Then
                    lp = New Label_Printer(Common_Tasks.Settings.PreferredLabelPrinter, 9100)

                ElseIf ln.LabelPrinterAddress <> String.Empty Then
                    lp = New Label_Printer(ln.LabelPrinterAddress, 9100)
                Else
                    lp = New Label_Printer(Settings.Setting("Production_Touchscreen_Printer_Address"), 9100)
                End If


                lp.Print(p, False)
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try

        Catch ex As Exception
            MessageBoxScreen.Show(Me, ex.Message, "Production_Touchscreen.frmOrders.cmdReprint_Click", MessageBoxButtons.OK, MessageBoxIcon.Error, False)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Both the refresh and timed QA timers are paused while the pallet actions form is open and
    ''' restarted in Finally.
    ''' </summary>
    Private Sub cmdQACheck_Click(sender As Object, e As EventArgs) Handles cmdQACheck.Click
        Try
            timRefresh.Stop()
            If timTimeQAChecks IsNot Nothing Then timTimeQAChecks.Stop()

            Using frm As New frmPalletActions
            frm.ShowDialog(Me, CurrentUser)
            End Using

        Catch ex As Exception
            MessageBoxScreen.Show(Me, ex.Message, "Production_Touchscreen.frmOrders.cmdQACheck_Click", MessageBoxButtons.OK, MessageBoxIcon.Error, False)
            Log.Exception(CurrentUser, ex)
        Finally
            timRefresh.Start()
            If timTimeQAChecks IsNot Nothing Then timTimeQAChecks.Start()
        End Try
    End Sub
    ''' <summary>
    ''' Called from the thread pool through GridDataSourceChanged, from cmdClose_Click, and from the
    ''' repeater's DataSourceChanged. Off the UI thread it posts itself with BeginInvoke and
    ''' returns; on the UI thread it rebinds the repeater. Count records the last step reached and
    ''' is appended to any logged error, so "... | 9" means the failure came while checking a row's
    ''' flag.
    ''' </summary>
    Public Sub GridUpdated(sender As Object, e As EventArgs)
        Dim Count As Integer = 0

        Dim booInvokeUsed As Boolean = False
        Try
            Count = 1

            If Me.InvokeRequired Then
                Count = 2
                booInvokeUsed = True
                Dim del As GridDataSourceChangedEventHandler = AddressOf GridUpdated
                Count = 3
                Me.BeginInvoke(del, New Object() {sender, Nothing})
                Count = 4
            Else

                ' The DataSourceChanged handler is detached so that setting the DataSource to
                ' Nothing and back does not call this method again; Finally reattaches it after
                ' each UI-thread pass, and removing it first stops duplicate handlers from
                ' building up.
                RemoveHandler drOrders.DataSourceChanged, AddressOf GridUpdated
                Count = 5
                Me.drOrders.DataSource = Nothing

                Count = 6
                ' A Tag other than CLOSE means close mode, so every row gets the CLOSE flag and
                ' StartStopCol shows Close. A Tag of CLOSE clears the flags and shows the normal
                ' Start, Stop and Continue buttons.
                Dim OpenOrders As Boolean = IIf(cmdClose.Tag.ToString.ToUpper = "CLOSE", False, True)

                Count = 7
                If dvOrders.Table IsNot Nothing Then
                    ' The loop stops at the first row already in the target state, because all
                    ' rows are switched together; a freshly loaded table has every flag null, so
                    ' normal mode stops at its first row.
                    For Each dr As DataRow In dvOrders.Table.Rows
                        Count = 8
                        If OpenOrders Then
                            Count = 9
                            If dr.Item("CloseFlag").ToString.ToUpper = "CLOSE" Then Exit For
                            Count = 10
                            dr.Item("CloseFlag") = "CLOSE"
                            Count = 11
                        Else
                            Count = 12
                            If dr.Item("CloseFlag") Is DBNull.Value Then
                                Exit For

                            Else
                                Count = 13
                                dr.Item("CloseFlag") = DBNull.Value
                                Count = 14

                            End If
                        End If
                    Next
                End If

                Count = 15

                Me.drOrders.DataSource = dvOrders

                ' After rebinding, the repeater is resized, then scrolled down one item and back
                ' up, which redraws it at the same first item: with item 0 first and three items,
                ' it goes to 1 and back to 0.
                Me.drOrders.AutoScroll = False
                '' Move data into view
                Count = 16
                AutoResizeForm()

                Count = 17
                Me.cmdScrollDown_Click(Me, Nothing)
                Count = 18
                Me.cmdScrollUp_Click(Me, Nothing)
                Count = 19
            End If
            Count = 20
        Catch ex As Exception
            Dim nex As New Exception(String.Format("{0} | {1}", ex.Message, Count), ex)
            Log.Exception(CurrentUser, nex)

        Finally
            Try
                Count = 21
                If booInvokeUsed = False Then
                    AddHandler drOrders.DataSourceChanged, AddressOf GridUpdated
                End If
            Catch ex As Exception
                Dim nex As New Exception(String.Format("{0} | {1}", ex.Message, Count), ex)
                Log.Exception(CurrentUser, nex)
            End Try
        End Try
    End Sub

#Region "Method Enums Structures Delegates and Class structures"
    ''' <summary>
    ''' Matches the GridDataSourceChanged event and GridUpdated, so GridUpdated can post itself to
    ''' the UI thread with BeginInvoke.
    ''' </summary>
    Protected Delegate Sub GridDataSourceChangedEventHandler(sender As Object, e As EventArgs)
    ''' <summary>
    ''' Result of a batch run, passed back through e.Result: i is the body text of the message box,
    ''' Title its caption, and EverythingOK decides whether the last-batch label is updated and the
    ''' line's packaging cleared.
    ''' </summary>
    Protected Structure Message
        Dim i As String
        Dim Title As String
        Dim EverythingOK As Boolean
    End Structure

    ''' <summary>
    ''' Decides the window chrome in Show and ShowDialog, and whether logging off reopens the login
    ''' form.
    ''' </summary>
    Public Enum SourceProgram
        ConsusMenu 'Opened from Consus Menu
        StandaloneTouchscreen 'Run as separate application
    End Enum
#End Region

    Private Sub cmdSelectLines_Click(sender As Object, e As EventArgs) Handles cmdSelectLines.Click
        Dim frm As New frmActiveLinesMaintenance
        Try

            ' Allowed for the Supervisor role, touchscreen_user as admin, or admin. The chosen
            ' lines are saved to My.Settings, which LoadData reads, and the list reloads on the UI
            ' thread, so a load error reaches the Catch below.
            If CurrentUser.IsInRole("Supervisor") Or CurrentUser.IsInRoleAsAdmin("touchscreen_user") Or CurrentUser.IsInRole("admin") Then
                frm.ShowDialog(Me, CurrentUser)
                My.Settings.Save()
                LoadData(sender)
            Else
                MessageBoxScreen.Show(Me, My.Resources.Strings.AreaLockedForAdmins, My.Resources.Strings.Restricted, MessageBoxButtons.OK, MessageBoxIcon.Error, False)
            End If

        Catch ex As Exception
            MessageBoxScreen.Show(Me, ex.Message, "Production_Touchscreen.frmOrders.cmdSelectLines_Click", MessageBoxButtons.OK, MessageBoxIcon.Error, False)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the product's specification attachment, if the customer specifications module is
    ''' licensed. The header is loaded without its attachment first and reloaded with it only when
    ''' it names an attachment that was not loaded.
    ''' </summary>
    Private Sub lblProductDesc_Click(sender As Object, e As EventArgs) Handles lblProductDesc.Click
        Dim Prod As Product
        Dim ProdOrder As Production_Order
        Dim ProdSpec As Product_Specification_Header

        Try
            Me.Cursor = Cursors.WaitCursor

            If Not PritaRia.Licensed_Modules.CustomerSpecifications Then
                Exit Sub
            End If

            ProdOrder = New Production_Order(New Guid(DirectCast(DirectCast(drOrders.CurrentItem, Panel).Controls.Item("lblOrderNo"), Label).Tag.ToString))
            Prod = New Product(ProdOrder.Product)

            If Prod.Specification <> Guid.Empty Then
                ProdSpec = New DalviTra.Product_Specification_Header(Prod.Specification, False)

                If ProdSpec IsNot Nothing Then
                    If ProdSpec.AttachmentName <> String.Empty And ProdSpec.Attachment Is Nothing Then ProdSpec = New DalviTra.Product_Specification_Header(ProdSpec.ID, True)
                    If ProdSpec.Attachment IsNot Nothing Then
                        'Write attachment to temp folder.
                        Dim ft As String = String.Format("{0}{2}-{1}{3}", _
                                                         IO.Path.GetTempPath, _
                                                         Format(Now, "yyyy-MM-dd-HH-mm-ss"), _
                                                         IO.Path.GetFileNameWithoutExtension(ProdSpec.AttachmentName), _
                                                         IO.Path.GetExtension(ProdSpec.AttachmentName))

                        IO.File.WriteAllBytes(ft, ProdSpec.Attachment)

                        'Set file to read-only so it won't be accidently changed.
                        IO.File.SetAttributes(ft, IO.FileAttributes.ReadOnly)

                        'Open the file for users.
                        If IO.File.Exists(ft) Then
                            ' The path is recorded in tmpFileCleanup, and the file is opened with
                            ' the program the shell associates with its extension.
                            tmpFileCleanup.Add(ft)
                            Process.Start(ft)
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBoxScreen.Show(Me, ex.Message, "Production_Touchscreen.frmOrders.lblProductDesc_Click", MessageBoxButtons.OK, MessageBoxIcon.Error, False)
            Log.Exception(CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub
#End Region

#Region "background process vars"
    Public Delegate Sub UpdateLastBatchTextDel()

    ''' <summary>
    ''' Can be called from any thread: the label update is posted to the UI thread, and only while
    ''' the form is not disposed or being disposed.
    ''' </summary>
    Protected Sub UpdateLastBatchText()
        Try
            If Me IsNot Nothing AndAlso Not Me.IsDisposed AndAlso Not Me.Disposing Then
                Me.BeginInvoke(CType(Sub()
                                         If Me IsNot Nothing AndAlso lblLastBatch IsNot Nothing Then
                                             lblLastBatch.Text = strThreadingErrors
                                         End If
                                     End Sub, Action))
            End If
        Catch ex As Exception
            Log.Exception(CurrentUser, ex)

        End Try
    End Sub
#End Region
    ''' <summary>
    ''' Set by the Show and ShowDialog overloads, required by frmOrders_Load, passed to every dialog
    ''' and log call, and cleared by cmdLogOff_Click.
    ''' </summary>
    Public Property CurrentUser As User
    ''' <summary>
    ''' Collects the paths of the specification files lblProductDesc_Click writes to the temp
    ''' folder.
    ''' </summary>
    Protected tmpFileCleanup As New List(Of String)
    ''' <summary>
    ''' Order IDs whose timed QA form has been posted and not yet closed, so the one-minute timer
    ''' does not queue a second form for the same order.
    ''' </summary>
    Private QAChecksOpen As New HashSet(Of Guid)

    ''' <summary>
    ''' Runs on the UI thread each minute with the timer stopped, and restarts it in Finally. The
    ''' minutes setting must parse as a number above zero. ToList takes a snapshot, because the
    ''' posted forms replace entries in the dictionary.
    ''' </summary>
    Private Sub timTimeQAChecks_timerElapsed(sender As Object, e As EventArgs) Handles timTimeQAChecks.Elapsed
        Try
            timTimeQAChecks.Stop()

            Dim reqdMinutes As Integer = 0
            If Integer.TryParse(Settings.Setting("TimedProductionLineQAChecksMinutes"), reqdMinutes) AndAlso reqdMinutes > 0 Then

                If lstProdOrderLastQACheck IsNot Nothing AndAlso lstProdOrderLastQACheck.Count > 0 Then
                    For Each itm As KeyValuePair(Of Guid, KeyValuePair(Of Guid, DateTime)) In lstProdOrderLastQACheck.ToList()
                        ' An order is due once its last check plus the configured minutes has
                        ' passed: with 30 minutes and a last check at 10:00, it is due from 10:30.
                        If itm.Value.Value.AddMinutes(reqdMinutes) <= Now AndAlso Not QAChecksOpen.Contains(itm.Key) Then
                            Dim ProdOrder As New Production_Order(itm.Key)

                            ' Only check orders in progress on a started line
                            If ProdOrder.Status = New Status("PROGRESS", "ProductionOrder").ID AndAlso New Production_Line(ProdOrder.ProductionLine).Started Then
                                ' The timer raises Elapsed on the UI thread through its
                                ' SynchronizingObject. The QA form and the dictionary update are
                                ' posted to run after this loop has finished, and the order is
                                ' skipped while its QA form is open.
                                QAChecksOpen.Add(itm.Key)
                                ' The QA form is posted, so it opens after this pass and after the
                                ' timer has restarted; while it is open, other due orders can
                                ' still post their own forms.
                                Me.BeginInvoke(New MethodInvoker(Sub()
                                                                     Try
                                                                     Dim checkPallet As Pallet
                                                                     Dim val As KeyValuePair(Of Guid, DateTime) = itm.Value

                                                                     checkPallet = New Pallet(val.Key)

                                                                     Dim frm As New QA_Product_Checks.frmQACheckDetail

                                                                     ' On OK the order keeps the same pallet and its
                                                                     ' last-check time becomes now, so the next check is
                                                                     ' due a full interval later.
                                                                     If frm.ShowDialog(Me.FormBorderStyle, Me.WindowState, CurrentUser, checkPallet, Nothing, False, True) = Windows.Forms.DialogResult.OK Then
                                                                         'save Order and Updated QACheck date
                                                                         val = itm.Value
                                                                         Dim val2 As New KeyValuePair(Of Guid, DateTime)(val.Key, Now)
                                                                         lstProdOrderLastQACheck.Remove(itm.Key)
                                                                         lstProdOrderLastQACheck.Add(itm.Key, val2)
                                                                     Else
                                                                         'QA Check Cancelled.
                                                                         'Put the pallet back to check again (In 0 - 10 minutes)
                                                                         Dim QuaSecDelay As Integer = IIf(reqdMinutes < 10, reqdMinutes, 10).ToString()
                                                                         Dim val2 As New KeyValuePair(Of Guid, DateTime)(itm.Value.Key, itm.Value.Value.AddMinutes(QuaSecDelay))
                                                                         lstProdOrderLastQACheck.Remove(itm.Key)
                                                                         lstProdOrderLastQACheck.Add(itm.Key, val2)
                                                                     End If
                                                                     Finally
                                                                         ' Runs whether the form was accepted, cancelled or
                                                                         ' threw, so the order can be picked up again on a
                                                                         ' later tick.
                                                                         QAChecksOpen.Remove(itm.Key)
                                                                     End Try
                                                                 End Sub))
                            End If

                        End If
                    Next
                End If
            End If


        Catch ex As Exception

            MessageBoxScreen.Show(Me, ex.Message, "Production_Touchscreen.frmOrders.timTimeQAChecks_timerElapsed", MessageBoxButtons.OK, MessageBoxIcon.Error, False)
            Log.Exception(CurrentUser, ex)

        Finally
            If timTimeQAChecks IsNot Nothing Then
                timTimeQAChecks.Start()
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Public pair that starts or stops the timed QA timer; errors are shown and logged rather than
    ''' thrown.
    ''' </summary>
    Public Sub StartTimedQAChecksTimer()
        Try
            timTimeQAChecks.Start()
        Catch ex As Exception
            MessageBoxScreen.Show(Me, ex.Message, "Production_Touchscreen.frmOrders.StartTimedQAChecksTimer", MessageBoxButtons.OK, MessageBoxIcon.Error, False)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
    Public Sub StopTimedQAChecksTimer()
        Try
            timTimeQAChecks.Stop()
        Catch ex As Exception
            MessageBoxScreen.Show(Me, ex.Message, "Production_Touchscreen.frmOrders.StopTimedQAChecksTimer", MessageBoxButtons.OK, MessageBoxIcon.Error, False)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
    ''' <summary>
    ''' The factory start check is due when it is enabled, its QA check setting is a non-empty GUID,
    ''' today's check time has passed, and the last recorded run is earlier than that time. Errors,
    ''' such as a check time setting that is not a date, are rethrown to the caller.
    ''' </summary>
    Public Function FactoryStartCheckRequired() As Boolean
        Dim ret As Boolean = False
        Try
            If IIf(Settings.Setting("QA_UseFactoryStartCheck").ToUpper = "TRUE", True, False) Then
                'Valid QA Check Guid setting
                Dim GuidCheck As Guid
                If Not Guid.TryParse(Settings.Setting("QA_FactoryStartCheck"), GuidCheck) OrElse GuidCheck = Guid.Empty Then Return False
                Dim FactoryStartCheckTime As DateTime = Now.Date
                Dim FactoryStartSetting As DateTime = Settings.Setting("QA_FactoryStartCheckTime")
                ' Only the time of day is taken from the setting and added to today's midnight, so
                ' a setting of 06:00 gives today at 06:00.
                FactoryStartCheckTime = FactoryStartCheckTime.AddHours(FactoryStartSetting.Hour)
                FactoryStartCheckTime = FactoryStartCheckTime.AddMinutes(FactoryStartSetting.Minute)
                FactoryStartCheckTime = FactoryStartCheckTime.AddSeconds(FactoryStartSetting.Second)
                Dim FactoryStartCheck_LastRun As DateTime = DateTime.MinValue
                Date.TryParse(Settings.Setting("QA_FactoryStartCheck_LastRun"), FactoryStartCheck_LastRun)

                ' Example with the check at 06:00: at 08:15 with the last run yesterday at 06:30
                ' the check is due; with the last run today at 06:10, or at 05:30 before the check
                ' time, it is not. A last run that cannot be parsed counts as DateTime.MinValue,
                ' so it is due.
                If FactoryStartCheck_LastRun < FactoryStartCheckTime AndAlso FactoryStartCheckTime < Now Then
                    'If QA Check Due = true
                    ret = True
                End If
            End If
        Catch ex As Exception
            Throw
        End Try
        Return ret
    End Function
#Region "DeleteTempFiles"
    Private Sub drOrders_DataError(sender As Object, e As Microsoft.VisualBasic.PowerPacks.DataRepeaterDataErrorEventArgs) Handles drOrders.DataError
        Try
            ' Repeater binding errors are logged with the control and property names instead of
            ' being shown.
            Dim ex As New Exception(String.Format("'{1}' threw an exception by control '{0}'", e.Control.Name, e.PropertyName), e.Exception)
            Log.Exception(CurrentUser, ex)

        Catch ex As Exception
            MessageBoxScreen.Show(Me, ex.Message, "Production_Touchscreen.frmOrders.drOrders_DataError", MessageBoxButtons.OK, MessageBoxIcon.Error, False)
            Log.Exception(CurrentUser, ex)

        End Try
    End Sub
#End Region

#Region "Start / Stop"
    ''' <summary>
    ''' The order's Start/Stop/Continue/Close button. Its Tag holds the state word (set in
    ''' lblStartStop_TextChanged); the order is the current repeater item's.
    ''' </summary>
    Private Sub lblStartStop_Click(sender As Object, e As EventArgs)
        ' The refresh timer is stopped while the order changes. Nothing happens when the button
        ' has no state word yet, and the list reloads on the UI thread only when StartStopOrder
        ' reports a change.
        Try
            timRefresh.Stop()
            Dim Item As Panel = DirectCast(drOrders.CurrentItem, Panel)
            Dim StartStop As Label = DirectCast(Item.Controls.Item("lblStartStop"), Label)
            If StartStop.Tag Is Nothing Then Exit Sub

            Dim ProdOrder As New Production_Order(New Guid(DirectCast(Item.Controls.Item("lblOrderNo"), Label).Tag.ToString))
            If StartStopOrder(ProdOrder, StartStop.Tag.ToString) Then LoadData(sender)
        Catch ex As Exception
            MessageBoxScreen.Show(Me, ex.Message, "Production_Touchscreen.frmOrders.lblStartStop_Click", MessageBoxButtons.OK, MessageBoxIcon.Error, False)
            Log.Exception(CurrentUser, ex)
        Finally
            ' Close mode keeps the refresh off until it is left (cmdClose_Click).
            If cmdClose.Tag.ToString.ToUpper = "CLOSE" Then timRefresh.Start()
        End Try
    End Sub
    ''' <summary>
    ''' START and CONTINUE run the order on its line (the line must be started); STOP stops it,
    ''' asking first when it has run less than one or ten minutes, and tells the line's
    ''' check-weigher; CLOSE completes it and, in a batch mode, offers to process the batch.
    ''' Returns whether the order was changed.
    ''' </summary>
    Protected Function StartStopOrder(ProdOrder As Production_Order, State As String) As Boolean
        Dim ProdLine As New Production_Line(ProdOrder.ProductionLine)
        Select Case State.ToUpper
            Case "START", "CONTINUE"
                If Not ProdLine.Started Then
                    MessageBoxScreen.ShowDialog(Me, My.Resources.Strings.Production_Line_Not_Started, My.Resources.Strings.Production_Line_Not_Started_Title, MessageBoxButtons.OK, MessageBoxIcon.Information, False)
                    Return False
                End If
                ProdOrder.Run_Start(CurrentUser.ID)

            Case "STOP"
                ' The run time is measured from the order's start: an order started five minutes
                ' ago gets the ten-minute question, and one started 30 seconds ago gets the
                ' one-minute question.
                Dim RunMinutes As Double = (Now - ProdOrder.Started).TotalMinutes
                If RunMinutes < 1 Then
                    If MessageBoxScreen.ShowDialog(Me, My.Resources.Strings.OrderRunLessThanOneMinutes, My.Resources.Strings.OrderRunLessThanOneMinutes_Caption, MessageBoxButtons.YesNo, MessageBoxIcon.Question, False) <> DialogResult.Yes Then Return False
                ElseIf RunMinutes < 10 Then
                    If MessageBoxScreen.ShowDialog(Me, My.Resources.Strings.OrderRunLessThanTenMinutes, My.Resources.Strings.OrderRunLessThanTenMinutes_Caption, MessageBoxButtons.YesNo, MessageBoxIcon.Question, False) <> DialogResult.Yes Then Return False
                End If
                ProdOrder.Run_Stop(CurrentUser.ID)

                If ProdLine.WeighingMachine_Finished IsNot Nothing AndAlso ProdLine.WeighingMachine_Finished.Trim.Length > 0 Then
                    Try
                        ' A check-weigher failure is only reported; the stop already saved above
                        ' stays in place.
                        Call New External_Plugins.Belbevik(ProdLine.WeighingMachine_Finished).OrderStop(ProdOrder)
                    Catch ex As Exception
                        MessageBoxScreen.ShowDialog(Me, String.Format(My.Resources.Strings.CheckWeigherPalletSendFailed, ex.Message), My.Resources.Strings.ErrorCaption, MessageBoxButtons.OK, MessageBoxIcon.Error, False)
                    End Try
                End If

            Case "CLOSE"
                ' Closing marks the order COMPLETE and sets its finish time only if it has none,
                ' so an earlier finish time is kept.
                ProdOrder.Status = New Status("COMPLETE", "ProductionOrder").ID
                If ProdOrder.Finished = DateTime.MinValue Then ProdOrder.Finished = Now
                ProdOrder.Save(CurrentUser.ID)

                Dim Mode As String = Settings.Setting("Production_Raw_Materual_Usage_Mode")
                ' In a BATCH usage mode the user may process the batch at once; the function still
                ' returns True once the batch screen closes.
                If Mode.ToUpper.Contains("BATCH") AndAlso MessageBoxScreen.ShowDialog(Me, My.Resources.Strings.Orders_Closed_Batch_Now, My.Resources.Strings.BatchProcessing_Title, MessageBoxButtons.YesNo, MessageBoxIcon.Question, False) = DialogResult.Yes Then
                    StartBatchProcess(Mode, ProdLine, ProdOrder)
                End If

            Case Else
                Return False
        End Select
        Return True
    End Function
    ''' <summary>
    ''' "Start/Stop Lines": the chosen line is started, or stopped (the people on it logged off
    ''' first when the user agrees).
    ''' </summary>
    Private Sub cmdStartStopLine_Click(sender As Object, e As EventArgs)
        Try
            timRefresh.Stop()
            ' The refresh timer is paused while a line is chosen and toggled, and the list reloads
            ' afterwards so the orders show the new line state.
            Dim ProdLine As Production_Line = My.Forms.frmLines.ShowDialog(Me, CurrentUser, frmLines.Mode.OrderSelection)
            If ProdLine IsNot Nothing Then
                StartStopLine(ProdLine)
                LoadData(sender)
            End If
        Catch ex As Exception
            MessageBoxScreen.Show(Me, ex.Message, "Production_Touchscreen.frmOrders.cmdStartStopLine_Click", MessageBoxButtons.OK, MessageBoxIcon.Error, False)
            Log.Exception(CurrentUser, ex)
        Finally
            timRefresh.Start()
        End Try
    End Sub
    ''' <summary>
    ''' Toggles the line between started and stopped, saves it, and logs the new state. When
    ''' stopping a line with the HumanResources licence, the people on it can be logged off first,
    ''' before the line is saved as stopped.
    ''' </summary>
    Protected Sub StartStopLine(ProdLine As Production_Line)
        If ProdLine.Started AndAlso PritaRia.Licensed_Modules.HumanResources AndAlso
           MessageBoxScreen.ShowDialog(Me, My.Resources.Strings.Labour_LogEveryoneOff_Question_Body, My.Resources.Strings.Labour_LogEveryoneOff_Question_Title, MessageBoxButtons.YesNo, MessageBoxIcon.Question, False) = DialogResult.Yes Then
            Production_Line_Person_Allocations.LogEveryoneOff(CurrentUser, ProdLine)
        End If
        ProdLine.Started = Not ProdLine.Started
        ProdLine.Save()
        ProdLine.StartStopLog(CurrentUser, ProdLine.Started)
    End Sub
#End Region

End Class
