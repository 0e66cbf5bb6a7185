' Lists the production lines configured for this station as a touch-friendly list, and returns the
' line the operator taps or lets them pick an on-stock pallet instead. ShowDialog stores the user
' and the grading filter, then shows the form. Its Load handler binds the row labels, calls
' LoadData to fetch and filter the lines, and sizes the list. Tapping a row closes the form with
' SelectedLine set. The pallet button instead fills objPallet, which the caller reads through the
' Pallet property after the dialog returns. Grading has to be set before Load runs, so ShowDialog
' assigns it before calling the base dialog.
Imports System.Text
Imports DalviTra

Public Class frmLines
    Public Enum Mode
        OrderSelection = 1
        GeneralSelection = 2
    End Enum

    ''' <summary>
    ''' Holds the pallet only when the operator chose one through cmdPallet_Click and it was on
    ''' stock; otherwise Nothing.
    ''' </summary>
    Public ReadOnly Property Pallet As Pallet
        Get
            Return objPallet
        End Get
    End Property

#Region "Declarations"
    Protected Property dvLines As DataView
    Protected SelectedLine As Production_Line
    Protected CurrentUser As User
    Protected objPallet As Pallet
    Protected Grading As Boolean?
#End Region

#Region "Interface"
    ''' <summary>
    ''' Returns the tapped line, or Nothing when the form was cancelled or closed through the pallet
    ''' path.
    ''' </summary>
    Public Shadows Function ShowDialog(_Owner As Windows.Forms.Form,
                                       CurrentUser_ As User,
                                       Optional Mode_ As Mode = Mode.OrderSelection,
                                       Optional _Grading As Boolean? = Nothing) As Production_Line
        Try
            Owner = _Owner

            ' In order selection only a line can be chosen, so the pallet button is hidden;
            ' GeneralSelection leaves it visible.
            If Mode_ = Mode.OrderSelection Then
                cmdPallet.Visible = False
            End If

            ' Passed to Production_Line.List in LoadData, so it must be assigned before the base
            ' dialog triggers Load.
            Grading = _Grading


            CurrentUser = CurrentUser_

            MyBase.ShowDialog()

            If SelectedLine IsNot Nothing Then
                Return SelectedLine
            End If

            Return Nothing
        Catch ex As System.Exception
            ' The rethrown exception carries the original message followed by this method's name
            ' on a new line.
            Throw New System.Exception(String.Format("{1}{0}({2})", vbCr, ex.Message,
               "Production_Touchscreen.frmLines.ShowDialog"))
        End Try
    End Function
#End Region

#Region "Form Controls"
    Private Sub frmLines_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        Call MyBase.Dispose()
    End Sub

    Private Sub frmLines_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            ' With an empty data member each label binds to the current row's Started, Name and ID
            ' columns, so lblSelect's Tag carries the row ID that lblSelect_Click turns back into
            ' a Guid.
            lblLineStatus.DataBindings.Add("Text", String.Empty, "Started")
            lblProductionLine.DataBindings.Add("Text", String.Empty, "Name")
            lblProductionLine.DataBindings.Add("Tag", String.Empty, "ID")
            lblSelect.DataBindings.Add("Tag", String.Empty, "ID")

            dvLines = New DataView

            Call LoadData()

            ' When LoadData matched no rows the repeater stays unbound and shows nothing.
            If dvLines IsNot Nothing Then
                If dvLines.Count > 0 Then
                    drLines.DataSource = dvLines
                End If
            End If

            Call AutoResizeForm()
        Catch ex As Exception
            MessageBoxScreen.Show(Me, ex.Message, "Error on load",
                                MessageBoxButtons.OK, MessageBoxIcon.Error, False)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a row filter from the line IDs in My.Settings.ProductionLines and copies the matching
    ''' rows from the grading-filtered list into dvLines.
    ''' </summary>
    Protected Sub LoadData()
        Dim sbSelect As StringBuilder
        Dim drLinesFiltered() As DataRow

        Try
            Dim dtLines As DataTable = Production_Line.List(True, Grading)

            sbSelect = New StringBuilder

            For Each Line As String In My.Settings.ProductionLines
                ' A malformed entry makes the Guid constructor throw, which aborts LoadData and
                ' surfaces through the Load handler's message box and log.
                Dim p_Line As New DalviTra.Production_Line(New Guid(Line))
                ' Entries whose loaded line has an empty ID or is not enabled add no clause to the
                ' filter.
                If p_Line.ID <> Guid.Empty AndAlso p_Line.Enabled Then
                    sbSelect.Append(String.Format(" OR [ID] = '{0}'", Line))
                End If
            Next

            ' Drops the leading " OR " (four characters), so two IDs a and b give "[ID] = 'a' OR
            ' [ID] = 'b'".
            If sbSelect.ToString.StartsWith(" OR") Then sbSelect = sbSelect.Remove(0, 4)

            drLinesFiltered = dtLines.Select(sbSelect.ToString())

            If drLinesFiltered.Count > 0 Then
                Dim dtLinesFiltered As DataTable = drLinesFiltered.CopyToDataTable()
                dtLinesFiltered.TableName = "dtLines"

                dvLines.Table = dtLinesFiltered

                drLines.AutoScroll = False
                If drLines.ItemCount > 0 Then
                    ' Sizes the repeater to four items plus 2 pixels; an item height of 60 gives
                    ' 242.
                    drLines.Size = New Size(drLines.Size.Width, CInt((drLines.CurrentItem.Size.Height * 4) + 2))
                End If
            End If

            Call AutoResizeForm()
        Catch ex As System.Exception
            Throw New System.Exception(String.Format("{0} ({1})", ex.Message, "LoadData"), ex)
        End Try
    End Sub

    ''' <summary>
    ''' Caps the form at the screen bottom, then stretches the repeater down to 20 pixels above the
    ''' scroll buttons. The expression reduces to cmdScrollUp.Top - drLines.Top - 20, so a repeater
    ''' at 80 and buttons at 600 gives 500.
    ''' </summary>
    Protected Sub AutoResizeForm()
        Try
            ' If set to extend past bottom of screen set it to screen bottom
            If Me.Height > My.Computer.Screen.Bounds.Bottom Then Me.Height = My.Computer.Screen.Bounds.Bottom - 50

            ' Set the height of the data repeater to fill the space down to the buttons
            drLines.Height = Me.Height - (drLines.Top + (Me.Height - cmdScrollUp.Top)) - 20

        Catch ex As System.Exception
            Throw New System.Exception(String.Format("{1}{0}({2})", vbCr, ex.Message,
               "Production_Touchscreen.frmOrders.AutoResizeForm"))
        End Try
    End Sub

    Private Sub lblSelect_Click(sender As Object, e As EventArgs) Handles lblSelect.Click
        Try
            ' The sender's Tag holds the bound row ID; the line is reloaded from it rather than
            ' taken from the row.
            SelectedLine = New Production_Line(New Guid(CType(sender, Label).Tag.ToString))

            Me.Close()
        Catch ex As Exception
            MessageBoxScreen.Show(Me, ex.Message,
                                "Production_Touchscreen.frmLines.lblSelect_Click",
                                MessageBoxButtons.OK, MessageBoxIcon.Error, False)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Try
            ' Close form
            Me.DialogResult = DialogResult.Cancel
            Call Me.Close()
        Catch ex As Exception
            MessageBoxScreen.Show(Me, ex.Message,
                                "Production_Touchscreen.frmLines.cmdCancel_Click",
                                MessageBoxButtons.OK, MessageBoxIcon.Error, False)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdScrollDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdScrollDown.Click
        Try
            ' Scrolls only while a next item exists, so the last item cannot be moved past.
            If drLines.FirstDisplayedItemIndex >= 0 _
                And drLines.ItemCount > (drLines.FirstDisplayedItemIndex + 1) Then

                drLines.ScrollItemIntoView(drLines.FirstDisplayedItemIndex + 1, True)
            End If
        Catch ex As Exception
            MessageBoxScreen.Show(Me, ex.Message,
                                "Production_Touchscreen.frmLines.cmdScrollDown_Click",
                                MessageBoxButtons.OK, MessageBoxIcon.Error, False)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdScrollUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdScrollUp.Click
        Try
            ' At the first item (index 0) there is nothing above, so the click does nothing.
            If drLines.FirstDisplayedItemIndex > 0 Then
                drLines.ScrollItemIntoView(drLines.FirstDisplayedItemIndex - 1, True)
            End If
        Catch ex As Exception
            MessageBoxScreen.Show(Me, ex.Message,
                                "Production_Touchscreen.frmLines.cmdScrollDown_Click",
                                MessageBoxButtons.OK, MessageBoxIcon.Error, False)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdPallet_Click(sender As Object, e As EventArgs) Handles cmdPallet.Click
        Try
            Using numberpad As New kbdNumberPad
            ' A value of 0 from the number pad is treated as no pallet entered.
            numberpad.ShowDialog(My.Resources.Strings.Pallet_Number_Select, 0)
            Dim PalletID As Integer

            PalletID = numberpad.Value

            If PalletID = 0 Then
                MessageBoxScreen.Show(Me, My.Resources.Strings.No_Pallet_Selected, My.Resources.Strings.No_Pallet_Selected_Title, MessageBoxButtons.OK, MessageBoxIcon.Information, False)
            Else
                Dim Pallet As New Pallet(PalletID)
                ' Accepts the pallet only when its status ID matches the ONSTOCK status of type
                ' PALLET; otherwise the dialog stays open with a message.
                If Pallet.Status = New Status("ONSTOCK", "PALLET").ID Then
                    objPallet = Pallet
                    Me.Close()
                Else
                    MessageBoxScreen.Show(Me, My.Resources.Strings.Pallet_Not_On_Stock, My.Resources.Strings.Pallet_Not_On_Stock_Title, MessageBoxButtons.OK, MessageBoxIcon.Information, False)
                End If
            End If
            End Using
        Catch ex As Exception
            MessageBoxScreen.Show(Me, ex.Message,
                                "Production_Touchscreen.RawMaterialPreallocation.cmdAddPallet_Click",
                                MessageBoxButtons.OK, MessageBoxIcon.Error, False)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

#End Region

End Class
