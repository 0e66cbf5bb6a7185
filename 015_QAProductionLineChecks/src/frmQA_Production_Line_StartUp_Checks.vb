' Runs a production line's start-up or shut-down QA check and starts or stops the line once the
' check is complete. A line is picked by the user or passed in by the caller, and the user then
' chooses start or stop in frmStartStopCheck. cmdSelectLine_Click then loads the line's check
' groups into dgQACheckItems, works out a status for each group, and reuses a recent unfinished
' check header if one exists. Each group's Checks button opens the items form, and its Yes/No
' result updates the group row, the header status label and the saved check header.
' ProductionLine, CheckMode and ProductionLineQACheckHeader are set by the selection flow and read
' by the grid click handler, so a line must be selected before any group can be answered.
Imports System.ComponentModel
Imports DalviTra

Partial Public Class frmQA_Production_Line_StartUp_Checks
    Private Property CurrentUser As User
    ''' <summary>
    ''' Bound to the grid. cmdSelectLine_Click adds StatusID and Status columns to its table and
    ''' fills them for each group, and UpdateStatusHeaderLabel reads them.
    ''' </summary>
    Private dvQACheckHeaders As New DataView
    Private ProductionLine As Production_Line
    Protected CheckMode As frmStartStopCheck.Mode
    ''' <summary>
    ''' Check header for the current run. It stays Nothing until a recent unfinished header is
    ''' reused or the first group is answered; after that, every group answer is saved against its
    ''' ID.
    ''' </summary>
    Protected ProductionLineQACheckHeader As Production_Line_QA_Check
    ''' <summary>
    ''' Each group row's StatusID holds the ID of one of these four statuses.
    ''' UpdateStatusHeaderLabel returns these same instances, so callers compare its result with Is.
    ''' </summary>
    Protected Status_Pass As New Status("PASS", "QA_Production_Line")
    Protected Status_Fail As New Status("FAIL", "QA_Production_Line")
    Protected Status_NotStatrted As New Status("NOTSTARTED", "QA_Production_Line")
    Protected Status_NoChecks As New Status("NOCHECK", "QA_Production_Line")
    ''' <summary>
    ''' Set when the form is closing or the line was started or stopped without checks. ShowDialog
    ''' then returns OK without showing the form.
    ''' </summary>
    Protected CurrentlyClosing As Boolean = False
    ''' <summary>
    ''' True when the form serves one given line or a start or stop check has been chosen. It makes
    ''' cancel and the no-check path close the form, and it suppresses the license message.
    ''' </summary>
    Protected booDirectExternalCheck As Boolean = False
    Protected ProductionTouchscreenMode As Boolean = False
    ''' <summary>
    ''' Maximized is treated as touchscreen use: duplicate start or stop errors close the form
    ''' instead of resetting it, and the mode is passed on to the items form.
    ''' </summary>
    Protected StartMode As FormWindowState

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()

        ' Wired here because dgQACheckItems_CellClick has no Handles clause; without this line the
        ' Checks buttons would do nothing.
        AddHandler dgQACheckItems.CellClick, AddressOf dgQACheckItems_CellClick
    End Sub

    Public Overloads Function ShowDialog(Owner As Form, ByVal User As User,
                                         Optional Line As Production_Line = Nothing,
                                         Optional _StartMode As FormWindowState = FormWindowState.Normal) As DialogResult
        Try
            ' Border and window state are copied from the owner first, then overridden below when
            ' a maximized start mode is requested.
            Me.Owner = Owner
            Me.FormBorderStyle = Owner.FormBorderStyle
            Me.WindowState = Owner.WindowState
            Me.StartMode = _StartMode
            CurrentUser = User

            'provide env specific parameters
            If Line IsNot Nothing Then
                Me.ProductionLine = Line
                ' With a given line, the whole selection flow runs before the form is shown, so
                ' the start/stop choice and any no-check start happen here. booDirectExternalCheck
                ' is set only after this call returns.
                Me.cmdSelectLine_Click(Me, New EventArgs)
                booDirectExternalCheck = True

                'disable screen management elements when called as a specific external check
                Me.cmdSelectLine.Enabled = False
            End If

            ' Nothing compared with this enum means FormWindowState.Normal (0), so this block runs
            ' only for Minimized or Maximized, and only Maximized changes anything.
            If StartMode <> Nothing Then

                'check the mode and maximise accordingly
                Select Case StartMode
                    Case FormWindowState.Maximized

                        'display the form in full screen mode, for touchscreens with no mouse
                        Me.FormBorderStyle = FormBorderStyle.None
                        Me.WindowState = FormWindowState.Maximized
                        Me.ProductionTouchscreenMode = True

                End Select

            End If

            'present the form
            If CurrentlyClosing = False And Me.Disposing = False And Me.IsDisposed = False Then
                ' Reached only when the selection flow has not already closed the form or finished
                ' the line without checks; otherwise no dialog is shown and OK is returned.
                Return MyBase.ShowDialog()
            Else
                Return Windows.Forms.DialogResult.OK
            End If

        Catch ex As Exception
            ' Wraps the message, a carriage return and the method path in brackets into a new
            ' exception for the caller.
            Throw New Exception(String.Format("{1}{0}({2})", vbCr, ex.Message, "QA_Production_Line_Checks.frmQA_Production_Line_StartUp_Checks.ShowDialog"))
        End Try
    End Function

    Public Overloads Sub Show(Owner As Form, ByVal User As User, Optional Line As Production_Line = Nothing)
        Try
            Me.Owner = Owner
            Me.FormBorderStyle = Owner.FormBorderStyle
            Me.WindowState = Owner.WindowState

            'provide env specific parameters
            Me.CurrentUser = User

            ' With a line, only the selection flow runs and the form is not shown here. Without a
            ' line, the form is shown modeless so the user can pick one.
            If Line IsNot Nothing Then
                Me.ProductionLine = Line
                Me.cmdSelectLine_Click(Me, New EventArgs)
            Else
                MyBase.Show()
            End If
        Catch ex As Exception
            Throw New Exception(String.Format("{1}{0}({2})", vbCr, ex.Message, "QA_Production_Line_Checks.frmQA_Production_Line_StartUp_Checks.ShowDialog"))
        End Try
    End Sub
    ''' <summary>
    ''' Disposing on close means an instance can be shown only once.
    ''' </summary>
    Private Sub frmQA_Production_Line_StartUp_Checks_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        'signal the dispose event
        Me.Dispose()
    End Sub

    Private Sub frmQA_Production_Line_StartUp_Checks_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Try
            Me.lblHeaderStatus.Text = "Please select a Production Line"
            'check license
            If PritaRia.Licensed_Modules.ProductionLineStartupChecks = False Then
                If booDirectExternalCheck = False Then
                    MessageBox.Show(PritaRia.Licensed_Modules.Not_Licensed_Module_Message, "License", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
                Me.Close()
                Exit Sub
            End If
            ' A missing user closes the form. Otherwise, any one of the Admin, QA, production or
            ' touchscreen_user roles is enough to keep it open.
            If CurrentUser Is Nothing Then
                'no user was passed in, so close the form
                MessageBox.Show(Template.TemplateValue("Application_Invalid_StartUp"), "Invalid start up", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Me.Close()
                Exit Sub
            ElseIf CurrentUser.IsInRole("Admin") = False And CurrentUser.IsInRole("QA") = False And CurrentUser.IsInRole("production") = False And CurrentUser.IsInRole("touchscreen_user") = False Then
                'the user has none of the roles, so close the form
                MessageBox.Show(Template.TemplateValue("Application_Access_Denied"), "Access Denied", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Me.Close()
                Exit Sub
            End If

            'assign control event handlers
            AddHandler Me.dgQACheckItems.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp

        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Production_Line_Checks.frmQA_Production_Line_StartUp_Checks.frmQA_Production_Line_StartUp_Checks_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the form to its no-line state, so the next cmdSelectLine_Click prompts for a line
    ''' again. The check header and check mode are left unchanged.
    ''' </summary>
    Protected Sub Reset()
        Try
            dgQACheckItems.DataSource = Nothing
            dgQACheckItems.Columns.Clear()
            ProductionLine = Nothing
            Me.lblProductionLine.Text = String.Empty
            Me.lblHeaderStatus.Text = String.Empty
            Me.cmdSelectLine.Enabled = True
        Catch ex As Exception
            Throw New Exception(String.Format("{0} | {1}", ex.Message, "Reset"))
        End Try
    End Sub

    ''' <summary>
    ''' Sets up the whole check. It resolves the line, asks for start or stop, rejects starting a
    ''' started line or stopping a stopped one, builds the group rows with their statuses, and
    ''' starts or stops the line directly when there are no groups. An empty Guid from the line
    ''' picker means nothing further happens.
    ''' </summary>
    Private Sub cmdSelectLine_Click(sender As System.Object, e As System.EventArgs) Handles cmdSelectLine.Click
        Try
            Dim ProductionLineQACheckHeaderID As Guid
            Dim LineID as Guid
            'show a line selector dialog
            If ProductionLine is Nothing OrElse ProductionLine.ID = Guid.Empty Then
                ' The picker is shown only when no line is held; a line given by the caller skips
                ' it.
                LineID = frmProduction_Lines.ShowDialog(CurrentUser)
                ' The object is built even for an empty ID; the LineID test below keeps it from
                ' being used in that case.
                ProductionLine = New Production_Line(LineID)
            Else
                LineID = ProductionLine.ID
            End If

            'continue only if a selection was made
            If LineID <> Guid.Empty Then

                'update the header status label
                Me.lblHeaderStatus.Text = ProductionLine.Name

                'display the start up \ close detail
                Me.CheckMode = frmStartStopCheck.ShowDialog
                ' The label is reset straight after the mode is chosen; the real status is written
                ' further down.
                Me.lblHeaderStatus.Text = My.Resources.Strings.PleaseSelectAProductionLine
                ' Cancel (NoCheck) only closes the form when it was opened for a specific line.
                ' Otherwise the user can pick again.
                If CheckMode = frmStartStopCheck.Mode.NoCheck Then
                    If booDirectExternalCheck = True Then
                        Me.Close()
                    End If
                    Exit Sub
                End If

                'prevent deuplicate start ups \ closes
                If ProductionLine.Started = True And CheckMode = frmStartStopCheck.Mode.StartCheck Then
                    ' Example: a line with Started = True and a chosen start check shows the
                    ' already-started error. A maximized form then closes; any other form resets
                    ' so another line can be picked.
                    Dim dg As New Interfaces.TouchMessageboxMedium
                    dg.Show(My.Resources.Strings.ProductionLineAlreadyStarted, My.Resources.Strings._Error, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    If StartMode = FormWindowState.Maximized Then
                        Me.Close()
                    Else
                        Reset()
                    End If
                    Exit Sub
                ElseIf ProductionLine.Started = False And CheckMode = frmStartStopCheck.Mode.StopCheck Then
                    Dim dg As New Interfaces.TouchMessageboxMedium
                    dg.Show(My.Resources.Strings.ProductionLineAlreadyStopped, My.Resources.Strings._Error, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    If StartMode = FormWindowState.Maximized Then
                        Me.Close()
                    Else
                        Reset()
                    End If
                    Exit Sub
                End If

                'go on to display the checks detail
                If CheckMode = frmStartStopCheck.Mode.StartCheck Then
                    ProductionLineQACheckHeaderID = ProductionLine.QAStartUpCheck
                    ' Setting the flag here makes a later no-check start or stop close the form.
                    booDirectExternalCheck = True
                ElseIf CheckMode = frmStartStopCheck.Mode.StopCheck Then
                    ProductionLineQACheckHeaderID = ProductionLine.QAFinishCheck
                    booDirectExternalCheck = True
                End If
                Me.lblProductionLine.Text = String.Format("{0} ({1})", ProductionLine.Name, ProductionLine.Number)

                'display all check headers, with load buttons
                Me.lblHeaderStatus.Text = Status_NotStatrted.Display
                ' Group rows for the chosen check header ID, which need ID and Item Count columns
                ' here and in the click handler. The two status columns are added to the
                ' underlying table so they exist before any row is filled.
                dvQACheckHeaders = New DataView(QA_Check_Item.List(True, ProductionLineQACheckHeaderID))
                dvQACheckHeaders.Table.Columns.Add("StatusID", GetType(Guid))
                dvQACheckHeaders.Table.Columns.Add("Status", GetType(String))
                'display the details of the parent start-up \ shut down check header
                'load this check if not already started
                Dim QA_Header_Check As Production_Line_QA_Check
                ' Number of hours within which an existing header counts as a recent run. It
                ' defaults to 1 and falls back to 1 when the setting is not numeric.
                Dim LineStartupTimeout As String = "1"
                If CheckMode = frmStartStopCheck.Mode.StartCheck Then
                    ' A Guid compared with Nothing means Guid.Empty, so a line with no configured
                    ' check jumps straight to being started or stopped.
                    If ProductionLine.QAStartUpCheck <> Nothing Then
                        LineStartupTimeout = Settings.Setting("QACheckLineStartupTimeout", False)
                        QA_Header_Check = New DalviTra.Production_Line_QA_Check(Me.ProductionLine, ProductionLine.QAStartUpCheck)
                    Else
                        GoTo ResetStartFlag
                    End If
                ElseIf ProductionLine.QAFinishCheck <> Nothing Then
                    LineStartupTimeout = Settings.Setting("QACheckLineStopTimeout", False)
                    QA_Header_Check = New DalviTra.Production_Line_QA_Check(Me.ProductionLine, ProductionLine.QAFinishCheck)
                Else
                    GoTo ResetStartFlag
                End If
                If IsNumeric(LineStartupTimeout) = False Then LineStartupTimeout = "1"

                'basic sanity check to prevent two users accidently running the same check
                If QA_Header_Check.DateStarted > Now.AddHours(0 - CInt(LineStartupTimeout)) Then
                    ' A started line matches an unfinished finish check, and a stopped line
                    ' matches an unfinished start-up check. Only a matching header is reused and
                    ' its answers shown; otherwise a new header is created when the first group is
                    ' answered.
                    If ProductionLine.Started = True And ProductionLine.QAFinishCheck = QA_Header_Check.CheckType Then
                        If QA_Header_Check.DateFinished Is Nothing Then
                            Dim dg As New Interfaces.TouchMessageboxMedium
                            dg.Show(My.Resources.Strings.CheckAlreadyInProgress, My.Resources.Strings.CheckAlreadyInProgress_Caption, MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Me.ProductionLineQACheckHeader = QA_Header_Check
                        End If
                    ElseIf ProductionLine.Started = False And ProductionLine.QAStartUpCheck = QA_Header_Check.CheckType Then
                        If QA_Header_Check.DateFinished Is Nothing Then
                            Dim dg As New Interfaces.TouchMessageboxMedium
                            dg.Show(My.Resources.Strings.CheckAlreadyInProgress, My.Resources.Strings.CheckAlreadyInProgress_Caption, MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Me.ProductionLineQACheckHeader = QA_Header_Check
                        End If
                    End If
                End If

                ' Groups with no items are marked NOCHECK. Others start as NOTSTARTED and, when a
                ' header was reused, become PASS only if every item detail saved under it passed,
                ' otherwise FAIL.
                For Each dr As DataRow In dvQACheckHeaders.Table.Rows

                    'flag as resolved or not started
                    If CInt(dr.Item("Item Count")) = 0 Then
                        'flag check with no detail as finished
                        dr.Item("StatusID") = Status_NoChecks.ID
                        dr.Item("Status") = Status_NoChecks.Display
                    Else
                        dr.Item("StatusID") = Status_NotStatrted.ID
                        dr.Item("Status") = Status_NotStatrted.Display

                        'check detail of the check if a live header object is available
                        If ProductionLineQACheckHeader IsNot Nothing Then
                            Dim booChecksPassed As Boolean = True
                            ' One detail record is loaded per item of this group for the reused
                            ' header. A group whose item list comes back empty keeps
                            ' booChecksPassed True and shows PASS.
                            For Each QACheckItem As DataRow In New DataView(QA_Check_Item_Detail.List(True, New Guid(dr("ID").ToString))).Table.Rows
                                Dim ProductionLineQACheck As New Production_Line_QA_Check_Detail(Me.ProductionLineQACheckHeader.ID, New Guid(QACheckItem("ID").ToString))
                                If ProductionLineQACheck.Passed = False Then
                                    'don't set this check as complete if any items have not been resolved
                                    booChecksPassed = ProductionLineQACheck.Passed
                                End If
                            Next

                            If booChecksPassed = True Then
                                dr.Item("StatusID") = Status_Pass.ID
                                dr.Item("Status") = Status_Pass.Display
                            Else
                                dr.Item("StatusID") = Status_Fail.ID
                                dr.Item("Status") = Status_Fail.Display
                            End If
                        End If
                    End If
                Next

                ' Clearing first stops repeated selections from stacking button columns. The name
                ' cmdLoadCheck is what dgQACheckItems_CellClick tests for.
                dgQACheckItems.Columns.Clear()
                Dim LoadCheckColumn As New DataGridViewButtonColumn
                With LoadCheckColumn
                    .Name = "cmdLoadCheck"
                    .HeaderText = "Do Check"
                    .Text = "Checks"
                    .UseColumnTextForButtonValue = True
                End With
                dgQACheckItems.Columns.Insert(0, LoadCheckColumn)
                dgQACheckItems.DataSource = Me.dvQACheckHeaders
                UpdateStatusHeaderLabel()

                'The line start up \ close checks have been added to the Production_Line_QA_Check table via a database trigger
                'set value to true to indicate that the line has been started
                If dvQACheckHeaders.Count = 0 Then
' Also reached by GoTo when the line has no configured check header ID. The line is then started
' or stopped without any checks, saved and logged.
ResetStartFlag:
                    If CheckMode = frmStartStopCheck.Mode.StartCheck Then
                        'no check has been configured
                        ProductionLine.Started = True
                        Dim dg As New Interfaces.TouchMessageboxMedium
                        dg.Show(My.Resources.Strings.NoChecksLineStarted, My.Resources.Strings.NoChecks, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ElseIf CheckMode = frmStartStopCheck.Mode.StopCheck Then
                        'no check has been configured
                        ProductionLine.Started = False
                        Dim dg As New Interfaces.TouchMessageboxMedium
                        dg.Show(My.Resources.Strings.NoChecksLineStopped, My.Resources.Strings.NoChecks, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If

                    'save and log the activity
                    ProductionLine.Save()
                    ProductionLine.StartStopLog(CurrentUser, ProductionLine.Started)

                    'dispose of form if the end user is not shown a cached refrence to start \ stop checks
                    Me.CurrentlyClosing = True
                    ' CurrentlyClosing keeps ShowDialog from showing the form afterwards; the form
                    ' itself closes only when it serves a specific line.
                    If booDirectExternalCheck = True Then
                        Me.Close()
                    End If
                End If
            End If

            'hide GUIDs
            For Each column As DataGridViewColumn In Me.dgQACheckItems.Columns
                ' Runs on every path that gets this far, including when no line was selected. It
                ' hides the ID and StatusID columns.
                If column.ValueType Is GetType(Guid) Then
                    column.Visible = False
                ElseIf column.ValueType Is GetType(Decimal) Or column.ValueType Is GetType(Integer) Or column.ValueType Is GetType(DateTime) Then
                    'align numeric values with the grid cell style text alignment (right)
                    'align numeric values with the grid header text alignment (right)
                    column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    column.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Production_Line_Checks.frmQA_Production_Line_StartUp_Checks.cmdSelectLine_Click")
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the status of the whole check: failed when any group failed, not started while any
    ''' group is not answered, passed when every group passed or has nothing to check.
    ''' </summary>
    Protected Function UpdateStatusHeaderLabel() As Status
        ' Starts at PASS, so an empty table, or rows that are only PASS or NOCHECK, give PASS.
        ' FAIL exits at once, while NOTSTARTED keeps scanning, so rows PASS, NOTSTARTED, FAIL give
        ' FAIL.
        Dim HeaderStatus As Status = Status_Pass
        For Each dr As DataRow In dvQACheckHeaders.Table.Rows
            If Status_Fail.ID.Equals(dr.Item("StatusID")) Then
                HeaderStatus = Status_Fail
                Exit For
            ElseIf Status_NotStatrted.ID.Equals(dr.Item("StatusID")) Then
                HeaderStatus = Status_NotStatrted
            End If
        Next
        Me.lblHeaderStatus.Text = HeaderStatus.Display
        Return HeaderStatus
    End Function

    ''' <summary>
    ''' The Checks button of a group opens its items. The first group answered makes the line's
    ''' check header; once every group has passed, the header is finished and the line is started
    ''' or stopped as chosen, and the start or stop is logged.
    ''' </summary>
    Private Sub dgQACheckItems_CellClick(sender As Object, e As DataGridViewCellEventArgs)
        Try
            ' Clicks on the header row (index -1) and clicks outside the Checks button column are
            ' ignored.
            If e.RowIndex < 0 OrElse dgQACheckItems.Columns(e.ColumnIndex).Name <> "cmdLoadCheck" Then Exit Sub
            Dim drGroup As DataRowView = CType(dgQACheckItems.Rows(e.RowIndex).DataBoundItem, DataRowView)
            'a group with no items has nothing to answer
            If CInt(drGroup.Item("Item Count")) = 0 Then Exit Sub

            ' The header is created and saved before the items form opens, so the items form gets
            ' a saved header to record answers against. Later groups reuse it.
            If ProductionLineQACheckHeader Is Nothing Then
                ProductionLineQACheckHeader = New Production_Line_QA_Check()
                ProductionLineQACheckHeader.ProductionLine = ProductionLine.ID
                If CheckMode = frmStartStopCheck.Mode.StartCheck Then
                    ProductionLineQACheckHeader.CheckType = ProductionLine.QAStartUpCheck
                Else
                    ProductionLineQACheckHeader.CheckType = ProductionLine.QAFinishCheck
                End If
                ProductionLineQACheckHeader.Status = Status_NotStatrted.ID
                ProductionLineQACheckHeader.Save(CurrentUser)
            End If

            Dim ItemsForm As New frmQA_Production_Line_StartUp_Checks_Items
            ' Yes marks the group PASS and No marks it FAIL. Any other result leaves both the row
            ' and the saved header unchanged.
            Select Case ItemsForm.ShowDialog(Me, CurrentUser, ProductionLineQACheckHeader, New QA_Check_Item(New Guid(drGroup.Item("ID").ToString)), StartMode)
                Case Windows.Forms.DialogResult.Yes
                    drGroup.Item("StatusID") = Status_Pass.ID
                    drGroup.Item("Status") = Status_Pass.Display
                Case Windows.Forms.DialogResult.No
                    drGroup.Item("StatusID") = Status_Fail.ID
                    drGroup.Item("Status") = Status_Fail.Display
                Case Else
                    'closed without saving
                    Exit Sub
            End Select

            Dim HeaderStatus As Status = UpdateStatusHeaderLabel()
            ProductionLineQACheckHeader.Status = HeaderStatus.ID
            ' DateFinished is set only when the header as a whole passes; a FAIL or NOTSTARTED
            ' header is saved without it.
            If HeaderStatus Is Status_Pass Then ProductionLineQACheckHeader.DateFinished = Now
            ProductionLineQACheckHeader.Save(CurrentUser)

            If HeaderStatus Is Status_Pass Then
                'every check has passed: start or stop the line
                ProductionLine.Started = (CheckMode = frmStartStopCheck.Mode.StartCheck)
                ProductionLine.Save()
                ProductionLine.StartStopLog(CurrentUser, ProductionLine.Started)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Production_Line_Checks.frmQA_Production_Line_StartUp_Checks.dgQACheckItems_CellClick")
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdCancel_Click(sender As System.Object, e As System.EventArgs) Handles cmdCancel.Click
        ' Marking the form as closing keeps ShowDialog from showing this instance.
        CurrentlyClosing = True
        Me.Close()
    End Sub

    Private Sub cmdHistory_Click(sender As Object, e As EventArgs) Handles cmdHistory.Click
        Try
            ' Using disposes the history form once its dialog closes.
            Using HistoryForm As New frmQA_Production_Line_Startup_Checks_History
                HistoryForm.ShowDialog(Me, Me.CurrentUser)
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Production_Line_Checks.frmQA_Production_Line_StartUp_Checks.cmdHistory_Click")
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
End Class
