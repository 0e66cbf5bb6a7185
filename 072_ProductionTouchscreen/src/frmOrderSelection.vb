' A touchscreen dialog that lists open production orders for one production line and returns the
' order the operator taps, or Nothing if the form closes without a choice. ShowDialog stores the
' user and line, then shows the form. Load binds the repeater's labels to row columns and calls
' LoadData, which fetches NEW or PROGRESS orders within a date window, keeps those on the line,
' adds computed display and sort columns, and hands the table to the shared dvOrders view. Tapping
' a select label sets SelectedOrder and closes the form, and ShowDialog then returns that order.
' Separate buttons step the list one item at a time and move an on-stock pallet onto the line,
' with a supervisor override when a temperature alert is active.
Imports DalviTra
Public Class frmOrderSelection
    ''' <summary>
    ''' The mode only decides whether the add-pallet button is shown; in both modes the chosen order
    ''' is returned.
    ''' </summary>
    Public Enum Mode
        OrderSelection = 1
        GeneralSelection = 2
    End Enum

    ''' <summary>
    ''' Backing field for dvOrders: Load creates the view and binds it to the repeater, and LoadData
    ''' later replaces its Table and Sort.
    ''' </summary>
    Private _dvOrders As DataView

    Protected Property dvOrders() As DataView
        Get
            Return _dvOrders
        End Get
        Set(value As DataView)
            _dvOrders = value
        End Set
    End Property

    ''' <summary>
    ''' Only lblSelect_Click sets this; if the form closes any other way it keeps its earlier value,
    ''' normally Nothing.
    ''' </summary>
    Protected SelectedOrder As Production_Order
    Protected Line As Production_Line
    Protected CurrentUser As User

    ''' <summary>
    ''' Shadows hides Form.ShowDialog so callers get an order back. CurrentUser and Line must be set
    ''' before MyBase.ShowDialog, because Load runs during the show and LoadData reads Line.ID.
    ''' </summary>
    Public Shadows Function ShowDialog(CurrentUser_ As User, Line_ As Production_Line, Optional Mode_ As Mode = Mode.OrderSelection) As Production_Order
        Try
            CurrentUser = CurrentUser_
            Line = Line_

            If Mode_ = Mode.GeneralSelection Then
                cmdAddPallet.Visible = False
            End If

            MyBase.ShowDialog()

            If SelectedOrder Is Nothing = False Then

                Return SelectedOrder
            End If
            Return Nothing

        Catch ex As Exception
            Throw New Exception(String.Format("{1}{0}({2})", vbCr, ex.Message, "Production_Touchscreen.frmOrderSelection.ShowDialog"))
        End Try
    End Function

    Private Sub frmOrderSelection_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' An empty data member binds each label to the repeater's current row, so every item
            ' shows its own order's columns. Both date labels take Required Date, and
            ' lblOrderDay's TextChanged handler turns its copy into a weekday name. lblSelect's
            ' Tag carries the order ID that the click handler reads.
            lblOrderNo.DataBindings.Add("Text", String.Empty, "Number")
            lblOrderNo.DataBindings.Add("Tag", String.Empty, "ID")
            lblOrderDate.DataBindings.Add("Text", String.Empty, "Required Date")
            lblOrderDay.DataBindings.Add("Text", String.Empty, "Required Date")
            lblProductDesc.DataBindings.Add("Text", String.Empty, "ProductCol")
            lblSelect.DataBindings.Add("Tag", String.Empty, "ID")

            ' The view is created and bound before LoadData runs, so LoadData only has to set its
            ' Table and Sort.
            dvOrders = New DataView
            drOrders.DataSource = dvOrders

            ' Automatic scrolling is off; the scroll buttons move the list one item per tap
            ' instead.
            drOrders.AutoScroll = False

            LoadData()
            AutoResizeForm()
        Catch ex As Exception
            MessageBoxScreen.Show(Me, ex.Message, "Error on load", MessageBoxButtons.OK, MessageBoxIcon.Error, False)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Protected Sub LoadData()
        Try
            Dim sb As New System.Text.StringBuilder
            Dim DaysBefore As String
            Dim DaysAfter As String

            Dim s As System.Data.DataTable
            Dim r As System.Data.DataRow
            Dim lst As System.Data.DataTable
            Dim c As System.Data.DataColumn
            Dim cClose As System.Data.DataColumn
            Dim cStartStop As System.Data.DataColumn
            Dim cSort As System.Data.DataColumn
            Dim arr() As System.Data.DataRow

            ' Builds a comma-separated list of status IDs whose Code is NEW or PROGRESS,
            ' case-insensitively. For example, "3,7," has its trailing comma removed to give
            ' "3,7".
            For Each r In Status.List("ProductionOrder").Rows
                If r.Item("Code").ToString.ToUpper = "NEW" Or r.Item("Code").ToString.ToUpper = "PROGRESS" Then
                    sb.Append(r.Item("ID"))
                    sb.Append(",")
                End If
            Next
            sb = sb.Remove(sb.Length - 1, 1)

            'Range to search
            DaysBefore = Settings.Setting("Production_Touchscreen_Days_Before", False)
            ' The look-ahead is fixed at 1825 days. If the days-before setting is not numeric, it
            ' also falls back to 1825. With a setting of "30", the search runs from midnight 30
            ' days ago to midnight 1825 days ahead.
            DaysAfter = "1825"
            If IsNumeric(DaysBefore) = False Then
                DaysBefore = "1825"
            End If

            lst = Production_Order.List(sb.ToString, Now.AddDays(-CInt(DaysBefore)).Date, Now.AddDays(CInt(DaysAfter)).Date, "", Nothing)

            'Only show orders attached to a production line
            If lst.Select("[Production Line] IS NOT NULL").Length = 0 Then
                ' If no order in range has a production line, the bound table is emptied so the
                ' repeater shows nothing, and the form stays open.
                If drOrders.DataSource IsNot Nothing AndAlso DirectCast(drOrders.DataSource, DataView).Table IsNot Nothing Then
                    DirectCast(drOrders.DataSource, DataView).Table.Clear()
                End If
            Else
                ' Keeps only rows for this form's line. If there are none, the operator is told,
                ' the form closes, and Exit Sub skips building the view.
                arr = lst.Select(String.Format("ProductionLineID = '{0}'", Line.ID))
                If arr.Count = 0 Then
                    MessageBoxScreen.Show(Me, My.Resources.Strings.Orders_None_On_Line, My.Resources.Strings.Production_Order_Title, MessageBoxButtons.OK, MessageBoxIcon.Information, False)
                    Close()
                    Exit Sub
                End If

                ' CopyToDataTable produces a new table with the same columns, and the computed
                ' columns are added only to this copy.
                s = arr.CopyToDataTable()
                s.TableName = "tblOrders"

                c = New System.Data.DataColumn("ProductCol")
                ' If Customer is null, the concatenation is null and ISNULL falls back to Product
                ' alone. Otherwise the product and customer appear on two lines.
                c.Expression = String.Format("ISNULL([Product] + '{0}' + [Customer], [Product])", vbCrLf)
                s.Columns.Add(c)


                ' Nothing here gives CloseFlag a value, so its rows are null and both expressions
                ' go on to the Started and Finished tests.
                cClose = New System.Data.DataColumn("CloseFlag")

                cStartStop = New System.Data.DataColumn("StartStopCol")
                cSort = New System.Data.DataColumn("ColSortOrder")
                ' Started null gives Start with sort code 1; Started set but Finished null gives
                ' Stop with 3; both set gives Continue with 2; a non-null CloseFlag gives Close
                ' with 9.
                cStartStop.Expression = [String].Format("IIF([CloseFlag] IS NOT NULL, 'Close', IIF([Started] IS NULL, 'Start', IIF([Finished] IS NULL, 'Stop', 'Continue')))")
                cSort.Expression = [String].Format("IIF([CloseFlag] IS NOT NULL, '9', IIF([Started] IS NULL, '1', IIF([Finished] IS NULL, '3', '2')))")
                ' CloseFlag is added before the two expression columns because their expressions
                ' refer to it.
                s.Columns.Add(cClose)
                s.Columns.Add(cStartStop)
                s.Columns.Add(cSort)

                'Dataview sort has changed to reverse
                dvOrders.Table = s
                ' Because the codes are single characters, string order matches numeric order.
                ' Sorting descending shows Close, then Stop (running), then Continue, then Start,
                ' each group ordered by ascending Number.
                dvOrders.Sort = "[ColSortOrder] DESC, Number ASC"
            End If
            AutoResizeForm()
        Catch ex As Exception
            Throw New Exception(String.Format("{0} ({1})", ex.Message, "LoadData"))
        End Try
    End Sub

    ''' <summary>
    ''' Resizes the components based on screen size
    ''' </summary>
    Protected Sub AutoResizeForm()
        Try
            ' A form taller than the screen's bottom edge is cut down to 50 pixels above it.
            If Me.Height > My.Computer.Screen.Bounds.Bottom Then
                Me.Height = My.Computer.Screen.Bounds.Bottom - 50
            End If

            ' This simplifies to cmdScrollUp.Top - drOrders.Top - 20. For example, a repeater at
            ' top 80 and a button at top 600 give a height of 500, ending 20 pixels above the
            ' scroll buttons.
            drOrders.Height = Me.Height - (drOrders.Top + (Me.Height - cmdScrollUp.Top)) - 20

        Catch ex As Exception
            Throw New Exception(String.Format("{1}{0}({2})", vbCr, ex.Message, "Production_Touchscreen.frmOrders.AutoResizeForm"))
        End Try
    End Sub

    Private Sub lblSelect_Click(sender As Object, e As EventArgs) Handles lblSelect.Click
        Try
            ' The label's Tag holds the bound order ID, which is parsed as a Guid to load the
            ' order. If it fails, the error is shown and logged and the form stays open.
            SelectedOrder = New Production_Order(New Guid(DirectCast(sender, Label).Tag.ToString))
            Me.Close()

        Catch ex As Exception
            MessageBoxScreen.Show(Me, ex.Message, "Production_Touchscreen.frmOrders.lblSelect_Click", MessageBoxButtons.OK, MessageBoxIcon.Error, False)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        ' Closes the form without setting SelectedOrder, so ShowDialog returns whatever it already
        ' held.
        Me.Dispose()
    End Sub

    Private Sub cmdScrollDown_Click(sender As Object, e As EventArgs) Handles cmdScrollDown.Click
        Try
            ' Scrolls down only when an item exists after the first visible one. With 5 items, a
            ' first index of 3 scrolls to 4, while a first index of 4 does nothing.
            If drOrders.FirstDisplayedItemIndex >= 0 And drOrders.ItemCount > drOrders.FirstDisplayedItemIndex + 1 Then
                drOrders.ScrollItemIntoView(drOrders.FirstDisplayedItemIndex + 1, True)
            End If

        Catch ex As Exception
            MessageBoxScreen.Show(Me, ex.Message, "Production_Touchscreen.frmOrders.cmdScrollDown_Click", MessageBoxButtons.OK, MessageBoxIcon.Error, False)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdScrollUp_Click(sender As Object, e As EventArgs) Handles cmdScrollUp.Click
        Try
            ' Scrolls up only when the first visible item is not the top one.
            If drOrders.FirstDisplayedItemIndex > 0 Then
                drOrders.ScrollItemIntoView(drOrders.FirstDisplayedItemIndex - 1, True)
            End If

        Catch ex As Exception
            MessageBoxScreen.Show(Me, ex.Message, "Production_Touchscreen.frmOrders.cmdScrollDown_Click", MessageBoxButtons.OK, MessageBoxIcon.Error, False)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub lblOrderDay_TextChanged(sender As Object, e As EventArgs) Handles lblOrderDay.TextChanged
        Try
            Dim lbl As Label = CType(sender, Label)
            ' Runs whenever the binding sets the label text. Writing the weekday name back raises
            ' TextChanged again, and the IsDate test decides whether that new text is handled.
            If IsDate(lbl.Text) Then
                lbl.Text = Format(CDate(lbl.Text), "dddd")

                ' Looks up a colour per day, such as Production_DayColour_Monday. A numeric value
                ' is read as an ARGB integer and any other value as a colour name, and the result
                ' fills the label's parent panel. Any error is swallowed, leaving the colour
                ' unchanged.
                Dim ColourSetting As String = Settings.Setting(String.Format("Production_DayColour_{0}", lbl.Text), False)
                Dim Colour As System.Drawing.Color = If(IsNumeric(ColourSetting), System.Drawing.Color.FromArgb(Convert.ToInt32(ColourSetting)), System.Drawing.Color.FromName(ColourSetting))
                lbl.Parent.BackColor = Colour
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub cmdAddPallet_Click(sender As Object, e As EventArgs) Handles cmdAddPallet.Click
        Dim AuthorisingUser As User = Nothing

        Try
            ' The Using block disposes the number pad on every exit, including the early Exit Sub
            ' returns.
            Using kbd As New kbdNumberPad
            Dim PalletNo As Integer

            ' The pad starts at 0, and 0 is treated as no pallet chosen.
            kbd.ShowDialog(My.Resources.Strings.Pallet_Number_Select, 0)
            PalletNo = kbd.Value

            If PalletNo = 0 Then
                MessageBoxScreen.Show(Me, My.Resources.Strings.No_Pallet_Selected, My.Resources.Strings.No_Pallet_Selected_Title, MessageBoxButtons.OK, MessageBoxIcon.Information, False)
                Exit Sub
            End If

            Dim Pallet As New Pallet(PalletNo)
            ' Only an on-stock pallet can be moved. It is assigned to this line and its cold store
            ' is cleared before saving.
            If Pallet.Status = New Status("ONSTOCK", "PALLET").ID Then
                Pallet.ProductionLine = Line.ID
                Pallet.ColdStore = Guid.Empty

                ' Loaded from the pallet's new line ID, this supplies the line name used in logs,
                ' the email and the final message.
                Dim NewLine As New Production_Line(Pallet.ProductionLine)
                Dim TemperatureOverride As Boolean = False
                Dim TemperatureReason As String = String.Empty

                'Temprature Alert record
                Dim TempSensorCheck As Boolean
                ' TryParse leaves the flag False when the setting is missing or unreadable, so the
                ' temperature check is off by default.
                Boolean.TryParse(Settings.Setting("EnviromentalSensor_TPS_RawMaterial", False), TempSensorCheck)

                If TempSensorCheck Then

                    Dim Alert As New Pallet_Temperature_Alert(Pallet)
                    ' An alert counts only if it exists and is currently active. The operator must
                    ' confirm and a supervisor must then approve; refusing at either step exits
                    ' before anything is saved.
                    If Alert.ID <> Guid.Empty AndAlso Alert.CurrentlyActive = True Then
                        If MessageBoxScreen.Show(Me, My.Resources.Strings.PalletTempAlertToProductionLine, My.Resources.Strings.PalletTempAlertToProductionLine_Caption, MessageBoxButtons.YesNo, MessageBoxIcon.Question, False) = DialogResult.Yes Then
                            Dim Temperature As New Interfaces.frmSupervisorOverride

                            If (Temperature.ShowDialog(True, CurrentUser, True, "")) = Windows.Forms.DialogResult.OK Then
                                TemperatureOverride = True
                                TemperatureReason = Temperature.Reason
                                AuthorisingUser = Temperature.AuthorisingUser
                            Else
                                Exit Sub
                            End If
                        Else
                            Exit Sub
                        End If
                    End If
                End If

                ' A failed save shows its message and stops before any log entry or email.
                Dim s As WELTERA_Functions.Save_Return_Struct = Pallet.Save(CurrentUser.ID, False, False)
                If s.Status = WELTERA_Functions.Save_Return_Status.Failed Then
                    MessageBoxScreen.Show(Me, s.Message, My.Resources.Strings.Save_Failed, MessageBoxButtons.OK, MessageBoxIcon.Information, False)
                    Exit Sub
                End If

                ' The move is logged under the operator, while an override is logged separately
                ' under the authorising supervisor.
                Pallet.Log(CurrentUser, String.Format(My.Resources.Strings.Pallet_Moved_Line, NewLine.Name.ToString), My.Resources.Strings.Pallet_Moved_Title, "")

                If TemperatureOverride = True Then
                    Pallet.Log(AuthorisingUser, String.Format(My.Resources.Strings.TempOverrideMessage, NewLine.Name, TemperatureReason), My.Resources.Strings.TempOverrideTopic, "")

                    'Temprature Alert record
                    If Settings.Setting("TempreatureAlertOverrideRecipient", True).Trim <> String.Empty Then
                        Dim _Email As New DalviTra.Email()

                        _Email.ConnectionString = DalviTra.Database_Connection.ConnectionString
                        _Email.HTML = True
                        Dim _ToEmailList() As String = Settings.Setting("TempreatureAlertOverrideRecipient", True).Split(";"c)
                        For Each _Mail As String In _ToEmailList
                            If _Mail.Contains("@") Then
                                _Email.Recipients.Add(_Mail)
                            End If
                        Next
                        _Email.Body = Template.TemplateValue("TempreatureAlertOverrideEmail")
                        _Email.Body = String.Format(_Email.Body, Pallet.Number, AuthorisingUser.Name, NewLine.Name, TemperatureReason)
                        _Email.Subject = Template.TemplateValue("TempreatureAlertOverrideEmailSubject")
                        _Email.Subject = String.Format(_Email.Subject, Pallet.Number)
                        _Email.Send()
                    End If
                End If


                ' The confirmation appears only after the save, the logs and any email have
                ' completed.
                MessageBoxScreen.Show(Me, String.Format(My.Resources.Strings.Pallet_Moved_Line, NewLine.Name.ToString), My.Resources.Strings.Pallet_Moved_Title, MessageBoxButtons.OK, MessageBoxIcon.Information, False)
            Else
                MessageBoxScreen.Show(Me, My.Resources.Strings.Pallet_Not_On_Stock, My.Resources.Strings.Pallet_Not_On_Stock_Title, MessageBoxButtons.OK, MessageBoxIcon.Information, False)
            End If
            End Using
        Catch ex As Exception
            MessageBoxScreen.Show(Me, ex.Message, "Production_Touchscreen.RawMaterialPreallocation.cmdAddPallet_Click", MessageBoxButtons.OK, MessageBoxIcon.Error, False)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
End Class
