''' <summary>
''' A dialog for choosing which production lines count as active on this touchscreen. It lists the
''' active production lines from the data layer in a data repeater. Each row gets a done or error
''' icon depending on whether its ID is in a working list copied from the ProductionLines setting.
''' Tapping a row's select label toggles that ID in the list and swaps the icon, and the draw
''' handler reapplies icons as the repeater redraws rows. The cancel button writes the list back
''' into the setting before closing, and the ShowDialog overload stores the owner and user first so
''' error logging during load has a user.
''' </summary>
Public Class frmActiveLinesMaintenance

    Protected CurrentUser As DalviTra.User

    Protected lstActiveLines As List(Of String)

    Protected Property dvLines As System.Data.DataView

    Public Overloads Function ShowDialog(ByVal _Owner As Form, ByVal CurrentUser_ As DalviTra.User) As DialogResult

        Try
            ' Owner and user must be set before MyBase.ShowDialog, because the Load handler runs
            ' inside that call and logs errors with CurrentUser.
            Me.Owner = _Owner
            Me.CurrentUser = CurrentUser_
            Return MyBase.ShowDialog
        Catch Ex As Exception
            ' The rethrown message is the original text, a carriage return, then the qualified
            ' method name in brackets.
            Throw New Exception(String.Format("{1}{0}({2})", vbCr, Ex.Message, "Production_Touchscreen.frmActiveLinesMaintenance.ShowDialog"))
        End Try

    End Function

    Private Sub frmActiveLinesMaintenance_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            'Bind data to controls.
            Me.lblProductionLine.DataBindings.Add("Text", String.Empty, "Name")
            Me.lblProductionLine.DataBindings.Add("Tag", String.Empty, "ID")
            ' The row ID is bound to Tag so the click handler can tell which line a tapped label
            ' belongs to.
            Me.lblSelect.DataBindings.Add("Tag", String.Empty, "ID")
            Me.lblSelect.DataBindings.Add("Text", String.Empty, "Status")


            ' A missing setting gives an empty list, so every line starts unmarked; otherwise the
            ' IDs are copied into a new list that is edited until cancel writes it back.
            If My.Settings.ProductionLines Is Nothing Then
                lstActiveLines = New List(Of String)
            Else
                lstActiveLines = My.Settings.ProductionLines.Cast(Of String)().ToList()
            End If

            'Create new dataview class.
            Me.dvLines = New DataView

            'Request all active production Lines
            Me.dvLines.Table = DalviTra.Production_Line.List(True, Nothing)

            'Bind dataview to repeater datasource.
            Me.drLines.DataSource = Me.dvLines

            ' LoadData fetches the lines again, replaces the view's table and sizes the repeater.
            LoadData()


            'Mark the label as active item
            For Each RepeatItem As Microsoft.VisualBasic.PowerPacks.DataRepeaterItem In Me.drLines.Controls
                For Each GUIItem As Control In RepeatItem.Controls

                    If GUIItem.Name.ToUpper = "LBLSELECT" Then
                        If lstActiveLines.Contains(GUIItem.Tag.ToString) Then
                            CType(GUIItem, Label).Image = My.Resources.notification_done
                        Else
                            CType(GUIItem, Label).Image = My.Resources.notification_error
                        End If
                    End If

                Next
            Next

            AutoResizeForm()

        Catch Ex As Exception
            MessageBoxScreen.Show(Me, Ex.Message, "Error on load", MessageBoxButtons.OK, MessageBoxIcon.Error, False)
            DalviTra.Log.Exception(Me.CurrentUser, Ex)
        End Try
    End Sub

    Protected Sub LoadData()

        Try
            'Load the data
            Dim dt As DataTable
            dt = DalviTra.Production_Line.List(True, Nothing)

            'Bind dataview to repeater datasource.
            Me.dvLines.Table = dt

            'Disable auto scroll so we can resize the control before line rendering is done
            'This prevents re rendering of each line.
            Me.drLines.AutoScroll = False

            'Resize grid to display 4 lines
            If Me.drLines.ItemCount > 0 Then
                ' With rows 40 pixels high the repeater becomes 162 pixels tall, four rows plus a
                ' 2-pixel margin.
                Me.drLines.Size = New Size(Me.drLines.Size.Width, (Me.drLines.CurrentItem.Size.Height * 4) + 2)
            End If

            ' AutoResizeForm then recomputes the repeater height from the form layout, replacing
            ' the four-row height.
            AutoResizeForm()

        Catch Ex As Exception
            Throw New Exception(String.Format("{0} ({1})", Ex.Message, "LoadData"))
        End Try

    End Sub

    Protected Sub AutoResizeForm()

        Try

            If Me.Height > My.Computer.Screen.Bounds.Bottom Then
                ' A form taller than the screen is cut to 50 pixels above the screen's bottom
                ' edge.
                Me.Height = My.Computer.Screen.Bounds.Bottom - 50
            End If

            ' The repeater is stretched to end 20 pixels above the scroll-up button: with form
            ' height 600, top 80 and button top 520, the height is 600 - (80 + 80) - 20 = 420,
            ' ending at 500.
            Me.drLines.Height = Me.Height - (Me.drLines.Top + (Me.Height - Me.cmdScrollUp.Top)) - 20

        Catch ex As Exception
            Throw New Exception(String.Format("{1}{0}({2})", vbCr, ex.Message, "AutoResizeForm"))
        End Try

    End Sub

    Private Sub frmActiveLinesMaintenance_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed

        'Close the form
        Me.Dispose()

    End Sub

    Private Sub lblSelect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblSelect.Click
        Try

            Dim lbl As Label = CType(sender, Label)
            Dim ProductionLineID As String = lbl.Tag.ToString

            ' IDs are compared as strings taken from Tag, matching the strings held in the
            ' setting.
            If lstActiveLines.Contains(ProductionLineID) Then
                lstActiveLines.Remove(ProductionLineID)
                lbl.Image = My.Resources.notification_error
            Else
                lstActiveLines.Add(ProductionLineID)
                lbl.Image = My.Resources.notification_done
            End If


        Catch ex As Exception
            MessageBoxScreen.Show(Me, ex.Message, "Production_Touchscreen.frmActiveLinesMaintenance.lblSelect_Click", MessageBoxButtons.OK, MessageBoxIcon.Error, False)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Item controls are reused as the list scrolls, so set the icon for the row being drawn.
    ''' </summary>
    Private Sub drLines_DrawItem(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.PowerPacks.DataRepeaterItemEventArgs) Handles drLines.DrawItem
        Try
            If lstActiveLines Is Nothing OrElse Me.dvLines Is Nothing Then Return
            ' Indexes outside the view are skipped so the lookup below cannot fail while rows are
            ' being rebuilt.
            If e.DataRepeaterItem.ItemIndex < 0 OrElse e.DataRepeaterItem.ItemIndex >= Me.dvLines.Count Then Return

            ' The ID comes from the view row rather than the label's Tag, since the item's
            ' controls are reused for different rows.
            Dim ProductionLineID As String = Me.dvLines(e.DataRepeaterItem.ItemIndex)("ID").ToString

            For Each GUIItem As Control In e.DataRepeaterItem.Controls
                If GUIItem.Name.ToUpper = "LBLSELECT" Then
                    If lstActiveLines.Contains(ProductionLineID) Then
                        CType(GUIItem, Label).Image = My.Resources.notification_done
                    Else
                        CType(GUIItem, Label).Image = My.Resources.notification_error
                    End If
                End If
            Next
        Catch ex As Exception
            ' Errors here are only logged, with no message box, because drawing repeats for every
            ' visible row.
            DalviTra.Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Try

            'Update settings
            My.Settings.ProductionLines.Clear()
            My.Settings.ProductionLines.AddRange(lstActiveLines.ToArray())

            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()
        Catch ex As Exception
            MessageBoxScreen.Show(Me, ex.Message, "Production_Touchscreen.frmActiveLinesMaintenance.cmdCancel_Click", MessageBoxButtons.OK, MessageBoxIcon.Error, False)
            DalviTra.Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdScrollDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdScrollDown.Click
        Try
            ' Scrolls one row only while a later item exists: with 5 items and first index 3 it
            ' moves to 4; at index 4 nothing happens.
            If Me.drLines.FirstDisplayedItemIndex >= 0 And Me.drLines.ItemCount > Me.drLines.FirstDisplayedItemIndex + 1 Then
                Me.drLines.ScrollItemIntoView(Me.drLines.FirstDisplayedItemIndex + 1, True)
            End If
        Catch ex As Exception
            MessageBoxScreen.Show(Me, ex.Message, "Production_Touchscreen.frmActiveLinesMaintenance.cmdScrollDown_Click", MessageBoxButtons.OK, MessageBoxIcon.Error, False)
            DalviTra.Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdScrollUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdScrollUp.Click
        Try
            ' Scrolling up stops once the first item is at the top.
            If Me.drLines.FirstDisplayedItemIndex > 0 Then
                Me.drLines.ScrollItemIntoView(Me.drLines.FirstDisplayedItemIndex - 1, True)
            End If
        Catch ex As Exception
            MessageBoxScreen.Show(Me, ex.Message, "Production_Touchscreen.frmActiveLinesMaintenance.cmdScrollDown_Click", MessageBoxButtons.OK, MessageBoxIcon.Error, False)
            DalviTra.Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub

End Class
