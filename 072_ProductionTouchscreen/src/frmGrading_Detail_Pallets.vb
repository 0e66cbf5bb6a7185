Imports Strings = Production_Touchscreen.My.Resources.Strings
Imports DalviTra

Public Class frmGrading_Detail_Pallets

    Protected CurrentUser As DalviTra.User
    Protected Order As DalviTra.Production_Order

    ''' <summary>
    ''' Stores the user and order before the form is shown, because Load runs inside
    ''' MyBase.ShowDialog and reads both.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal _User As DalviTra.User, ByVal _Order As DalviTra.Production_Order) As DialogResult
        Try
            CurrentUser = _User
            Order = _Order
            Return MyBase.ShowDialog()

        Catch ex As Exception
            Throw New Exception(String.Format(Strings.Error_Message, ex.Message, "frmGrading_Detail_Pallets.ShowDialog"), ex)
        End Try
    End Function

    Private Sub frmGrading_Detail_Pallets_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try

            Me.fpnlOutputPallets.VerticalScroll.Enabled = True
            ' AutoScroll is off and the bars are hidden, so only the Up and Down buttons move the
            ' list.
            Me.fpnlOutputPallets.AutoScroll = False
            Me.fpnlOutputPallets.VerticalScroll.Visible = False
            Me.fpnlOutputPallets.VerticalScroll.Enabled = True
            Me.fpnlOutputPallets.HorizontalScroll.Enabled = False
            Me.fpnlOutputPallets.HorizontalScroll.Visible = False
            Me.fpnlOutputPallets.WrapContents = False
            ' Caps the auto-sized panel at 240 pixels, just under three 81-pixel rows; further
            ' rows lie below and need scrolling.
            Me.fpnlOutputPallets.MaximumSize = New Size(373, 240)

            LoadData()

        Catch ex As Exception
            MessageBoxScreen.Show(Me, String.Format(Strings.Error_Message, ex.Message, "frmGrading_Detail_Pallets.Load"), Strings.Error_Title, MessageBoxButtons.OK, MessageBoxIcon.Error, False)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Protected lstPalletsPanel_Controls As New Dictionary(Of Guid, FlowLayoutPanel)


    Private Sub LoadData()
        Try

            Dim dt As DataTable
            ' Paired with ResumeLayout in Finally, so layout resumes even when loading fails.
            Me.SuspendLayout()
            Dim GradedDetails As New DalviTra.Production_Graded(Order)
            dt = GradedDetails.RawPallets()
            If lstPalletsPanel_Controls IsNot Nothing Then
                If lstPalletsPanel_Controls.Count > 0 Then
                    For Each PalletsPanel As KeyValuePair(Of Guid, FlowLayoutPanel) In lstPalletsPanel_Controls
                        Dim BtnClick As Control() = PalletsPanel.Value.Controls.Find(String.Format("btnReturn_{0}", PalletsPanel.Value.Tag), True)
                        If BtnClick IsNot Nothing Then
                            If BtnClick.Count = 1 Then
                                RemoveHandler BtnClick(0).Click, AddressOf btnReturn_Click
                            End If
                        End If
                    Next
                End If
            End If
            'remove existing controls
            fpnlOutputPallets.Controls.Clear()
            ' The design-time row fpnlOutputLines left the panel with Clear but still serves as
            ' the size and style template.
            lstPalletsPanel_Controls.Clear()
            If dt IsNot Nothing Then

                For Each dr As DataRow In dt.Rows
                    ' Each ID must parse as a Guid; a bad value throws here and stops loading the
                    ' remaining rows.
                    Dim Pallet As New DalviTra.Production_Graded_Raw(New Guid(dr.Item("ID").ToString()))
                    ' AddPallet reports its own errors, so one failing pallet does not stop the
                    ' loop.
                    AddPallet(Pallet)
                    ' Grows the scroll range by one row height per pallet, e.g. four pallets add 4
                    ' x 75 = 300.
                    Me.fpnlOutputPallets.VerticalScroll.Maximum += Me.fpnlOutputLines.Height

                Next
            End If

        Catch ex As Exception
            MessageBoxScreen.Show(Me, String.Format(Strings.Error_Message, ex.Message, "frmGrading_Detail_Pallets.LoadData"), Strings.Error_Title, MessageBoxButtons.OK, MessageBoxIcon.Error, False)
            DalviTra.Log.Exception(CurrentUser, ex)
        Finally
            Me.ResumeLayout()
        End Try
    End Sub


    Private Sub AddPallet(GradingPallet As DalviTra.Production_Graded_Raw)
        Try
            Dim Pallet As New DalviTra.Pallet(GradingPallet.Pallet)

            'lines
            Dim tempPanel As New FlowLayoutPanel
            tempPanel.AutoSize = True
            tempPanel.BackColor = Color.PaleTurquoise
            tempPanel.AutoSizeMode = AutoSizeMode.GrowAndShrink
            ' The row panel and its Return label carry GradingPallet.ID, while the number and
            ' quantity labels and the dictionary key use Pallet.ID.
            tempPanel.Tag = GradingPallet.ID
            tempPanel.Name = String.Format("fpnlOutputLines_{0}", Pallet.ID)

            Dim tempLabel As New Label
            ' Rows copy their look from the hidden template controls, so restyling a template
            ' restyles every row.
            tempLabel.Size = lblPallet_Number.Size
            tempLabel.ForeColor = lblPallet_Number.ForeColor
            tempLabel.BackColor = lblPallet_Number.BackColor
            tempLabel.TextAlign = lblPallet_Number.TextAlign
            tempLabel.BorderStyle = lblPallet_Number.BorderStyle
            tempLabel.Text = Pallet.Number.ToString
            tempLabel.Tag = Pallet.ID
            tempLabel.Font = lblPallet_Number.Font
            tempLabel.Name = String.Format("lblPallet_Number_{0}", Pallet.ID)
            tempPanel.Controls.Add(tempLabel)

            tempLabel = New Label
            tempLabel.Size = lblPallet_Quantity.Size
            tempLabel.ForeColor = lblPallet_Quantity.ForeColor
            tempLabel.BackColor = lblPallet_Quantity.BackColor
            tempLabel.TextAlign = lblPallet_Quantity.TextAlign
            tempLabel.BorderStyle = lblPallet_Quantity.BorderStyle
            tempLabel.Text = Pallet.CurrentQuantity.ToString
            tempLabel.Tag = Pallet.ID
            tempLabel.Font = lblPallet_Quantity.Font
            tempLabel.Name = String.Format("lblPallet_Quantity_{0}", Pallet.ID)
            tempPanel.Controls.Add(tempLabel)


            tempLabel = New Label
            tempLabel.Size = btnReturn.Size
            tempLabel.ForeColor = btnReturn.ForeColor
            tempLabel.BackColor = btnReturn.BackColor
            tempLabel.TextAlign = btnReturn.TextAlign
            tempLabel.BorderStyle = btnReturn.BorderStyle
            tempLabel.Image = btnReturn.Image
            tempLabel.Text = btnReturn.Text
            tempLabel.Tag = GradingPallet.ID
            tempLabel.Font = btnReturn.Font
            tempLabel.Name = String.Format("btnReturn_{0}", GradingPallet.ID)
            AddHandler tempLabel.Click, AddressOf btnReturn_Click

            tempPanel.Controls.Add(tempLabel)


            Me.fpnlOutputPallets.Controls.Add(tempPanel)
            ' Dictionary.Add throws on a duplicate Pallet.ID; the catch below reports it.
            Me.lstPalletsPanel_Controls.Add(Pallet.ID, tempPanel)

        Catch ex As Exception
            MessageBoxScreen.Show(Me, String.Format(Strings.Error_Message, ex.Message, "frmGrading_Detail_Pallets.AddPallet"), Strings.Error_Title, MessageBoxButtons.OK, MessageBoxIcon.Error, False)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub btnScrollUp_Click(sender As Object, e As EventArgs) Handles btnScrollUp.Click
        Try
            ' AutoScrollPosition.Y is negative once scrolled, so 0 - Y is the current offset. One
            ' step is a template row plus its margins, e.g. 75 + 3 + 3 = 81, so at offset 162 Up
            ' moves to 81.
            Dim newPosition As Integer = 0 - fpnlOutputPallets.AutoScrollPosition.Y - (fpnlOutputLines.Height + fpnlOutputLines.Margin.Top + fpnlOutputLines.Margin.Bottom)
            ' VerticalScroll.Value throws outside Minimum..Maximum, so the new position is
            ' range-checked and otherwise clamped to the top.
            If fpnlOutputPallets.VerticalScroll.Maximum >= newPosition AndAlso fpnlOutputPallets.VerticalScroll.Minimum <= newPosition Then
                Me.fpnlOutputPallets.VerticalScroll.Value = newPosition
                Me.fpnlOutputPallets.PerformLayout()
            Else
                If newPosition < 0 Then
                    Me.fpnlOutputPallets.VerticalScroll.Value = 0
                    Me.fpnlOutputPallets.PerformLayout()
                End If
            End If
        Catch ex As Exception
            MessageBoxScreen.Show(Me, String.Format(Strings.Error_Message, ex.Message, "frmGrading_Detail_Pallets.btnScrollUp_Click"), Strings.Error_Title, MessageBoxButtons.OK, MessageBoxIcon.Error, False)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub btnScrollDown_Click(sender As Object, e As EventArgs) Handles btnScrollDown.Click
        Try
            ' Same step as scrolling up, added instead of subtracted: offset 81 becomes 162.
            Dim newPosition As Integer = 0 - fpnlOutputPallets.AutoScrollPosition.Y + (fpnlOutputLines.Height + fpnlOutputLines.Margin.Top + fpnlOutputLines.Margin.Bottom)
            If fpnlOutputPallets.VerticalScroll.Maximum >= newPosition AndAlso fpnlOutputPallets.VerticalScroll.Minimum <= newPosition Then
                Me.fpnlOutputPallets.VerticalScroll.Value = newPosition
                Me.fpnlOutputPallets.PerformLayout()
            Else
                ' Clamps to Maximum when a full step would run past the end.
                If newPosition > fpnlOutputPallets.VerticalScroll.Maximum Then
                    Me.fpnlOutputPallets.VerticalScroll.Value = fpnlOutputPallets.VerticalScroll.Maximum
                    Me.fpnlOutputPallets.PerformLayout()
                End If
            End If
        Catch ex As Exception
            MessageBoxScreen.Show(Me, String.Format(Strings.Error_Message, ex.Message, "frmGrading_Detail_Pallets.btnScrollDown_Click"), Strings.Error_Title, MessageBoxButtons.OK, MessageBoxIcon.Error, False)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' A pallet row's Return: the raw pallet leaves the grading run, the quantity not yet graded
    ''' back on stock on the pallet (taken off the run's starting quantity); the list is reloaded.
    ''' </summary>
    Private Sub btnReturn_Click(sender As Object, e As EventArgs) Handles btnReturn.Click
        Try
            If CType(sender, Control).Tag Is Nothing Then Exit Sub
            Dim Raw As New DalviTra.Production_Graded_Raw(New Guid(CType(sender, Control).Tag.ToString))
            Dim Returned As Decimal = Raw.Starting_Quantity - Raw.Graded_Quantity
            If Raw.ID = Guid.Empty OrElse Returned <= 0 Then Exit Sub

            Dim Pallet As New DalviTra.Pallet(Raw.Pallet)
            Dim OnStock As Guid = New DalviTra.Status("ONSTOCK", "PALLET").ID
            ' A pallet already returned is on stock again.
            If Pallet.Status = OnStock Then Exit Sub
            Pallet.CurrentQuantity = Returned
            Pallet.Status = OnStock
            Dim Saved As DalviTra.WELTERA_Functions.Save_Return_Struct = Pallet.Save(CurrentUser.ID, False, False)
            If Saved.Status = DalviTra.WELTERA_Functions.Save_Return_Status.Failed Then Throw New Exception(Saved.Message)

            Dim Grading As New DalviTra.Production_Graded(Raw.Header)
            Grading.StartingQuantity -= Returned
            Grading.Save(CurrentUser)

            LoadData()
        Catch ex As Exception
            MessageBoxScreen.Show(Me, String.Format(Strings.Error_Message, ex.Message, "frmGrading_Detail_Pallets.btnReturn_Click"), Strings.Error_Title, MessageBoxButtons.OK, MessageBoxIcon.Error, False)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub
End Class
