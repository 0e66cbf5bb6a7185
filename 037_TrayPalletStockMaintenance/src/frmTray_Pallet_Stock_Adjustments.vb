' A Windows Forms dialog adjusts the stock quantity of either one pallet type or one tray type,
' chosen by a mode flag passed when the form is opened. Show or ShowDialog loads the record by its
' ID, puts its name into the title and stores the user. These calls must come first, because the
' save handler reads PalletMode, the loaded type and CurrentUser. Saving adds or removes the
' entered amount, saves the record, then writes a stock log entry with the reason and the
' resulting quantity. Errors are shown in a message box and logged against the user.
Imports DalviTra
Imports DalviTra.Reporting

Public Class frmTray_Pallet_Stock_Adjustments

#Region "Declarations - Properties"
    Protected Property CurrentUser As DalviTra.User
    Protected Property TrayType As TrayType
    Protected Property PalletType As PalletType

    ''' <summary>
    ''' True means the form works on PalletType, False on TrayType; only the matching one is loaded,
    ''' and the other stays Nothing.
    ''' </summary>
    Protected Property PalletMode As Boolean

#End Region

#Region "Declarations - Methods"

    Public Overloads Function ShowDialog(User As DalviTra.User, _ID As Guid, _PalletMode As Boolean) As DialogResult
        Try

            PalletMode = _PalletMode

            If PalletMode = True Then
                PalletType = New PalletType(_ID)
                ' The label's existing text serves as the format string, so the loaded name fills
                ' its placeholder.
                lblTitle.Text = String.Format(lblTitle.Text, PalletType.Name)
            Else
                TrayType = New TrayType(_ID)
                lblTitle.Text = String.Format(lblTitle.Text, TrayType.Name)
            End If

            CurrentUser = User

            ' If an exception is caught, the function falls through and returns the default
            ' DialogResult.None.
            Return Me.ShowDialog

        Catch ex As Exception
            MessageBox.Show(ex.Message, "frmTray_Pallet_Stock_Adjustments.ShowDialog")
            ' CurrentUser is assigned after the lookup, so it is still unset here if loading the
            ' type failed.
            Call Log.Exception(CurrentUser, ex)
        End Try
    End Function
    Public Overloads Sub Show(User As DalviTra.User, _ID As Guid, _PalletMode As Boolean)
        Try

            PalletMode = _PalletMode

            If PalletMode = True Then
                PalletType = New PalletType(_ID)
                lblTitle.Text = String.Format(lblTitle.Text, PalletType.Name)
            Else
                TrayType = New TrayType(_ID)
                lblTitle.Text = String.Format(lblTitle.Text, TrayType.Name)
            End If

            CurrentUser = User

            Me.Show()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "frmTray_Pallet_Stock_Adjustments.Show")
            Call Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Try

            ' Both checks must pass. On failure, the ElseIf branches below report only the first
            ' missing field, with the reason checked before the quantity.
            If txtReason.Text.Trim <> String.Empty And numQuantity.Value <> 0 Then

                ' Convert.ToInt32 rounds a decimal value to the nearest even integer, so 2.5
                ' becomes 2.
                Dim iQuantity As Integer = Convert.ToInt32(numQuantity.Value)

                If PalletMode = True Then

                    '
                    ' Update Quantity.
                    '

                    If optAddQuantity.Checked Then
                        ' If neither option is checked, the quantity is unchanged, yet the record
                        ' is still saved and logged without Message_Additional.
                        PalletType.Quantity += iQuantity
                    ElseIf optRemoveQuantity.Checked Then
                        ' No lower bound is enforced here: removing 5 from a stock of 3 stores -2.
                        PalletType.Quantity -= iQuantity
                    End If

                    PalletType.LastModifiedBy = CurrentUser.ID
                    PalletType.Save()

                Else

                    '
                    ' Update Quantity.
                    '

                    If optAddQuantity.Checked Then
                        TrayType.Quantity += iQuantity
                    ElseIf optRemoveQuantity.Checked Then
                        TrayType.Quantity -= iQuantity
                    End If

                    TrayType.LastModifiedBy = CurrentUser.ID
                    TrayType.Save()

                End If

                '
                ' Write Log Event
                '

                Dim TrayPalletStockLog As New Logs_TrayPalletStock

                TrayPalletStockLog.EnteredBy = CurrentUser.ID
                TrayPalletStockLog.Message = My.Resources.Strings.Adjustment

                If optAddQuantity.Checked Then
                    TrayPalletStockLog.Message_Additional = String.Format(My.Resources.Strings.Adjustment_FullMessage,
                                                                          My.Resources.Strings.Adding,
                                                                          iQuantity.ToString,
                                                                          txtReason.Text)
                ElseIf optRemoveQuantity.Checked Then
                    TrayPalletStockLog.Message_Additional = String.Format(My.Resources.Strings.Adjustment_FullMessage,
                                                                          My.Resources.Strings.Removing,
                                                                          iQuantity.ToString,
                                                                          txtReason.Text)
                End If

                If PalletMode = True Then
                    TrayPalletStockLog.Pallet = PalletType.ID
                    ' The log keeps the new total, not the change. For example, a stock of 10 with
                    ' 4 removed logs 6, and the 4 appears only in the message text.
                    TrayPalletStockLog.Quantity = PalletType.Quantity
                Else
                    TrayPalletStockLog.Tray = TrayType.ID
                    TrayPalletStockLog.Quantity = TrayType.Quantity
                End If

                ' The type record is saved first, so if this save throws, the quantity change is
                ' already stored without its log entry.
                TrayPalletStockLog.Save()

                ' Setting DialogResult closes the modal form with OK; after a validation message
                ' the form stays open.
                Me.DialogResult = DialogResult.OK

            ElseIf txtReason.Text.Trim = String.Empty Then
                MessageBox.Show(String.Format(My.Resources.Strings.Generic_Field_Required, lblReason.Text), My.Resources.Strings._Error, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            ElseIf numQuantity.Value = 0 Then
                MessageBox.Show(String.Format(My.Resources.Strings.Generic_Field_Required, lblQuantity.Text), My.Resources.Strings._Error, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "frmTray_Pallet_Stock_Adjustments.cmdSave_Click")
            Call Log.Exception(CurrentUser, ex)
        End Try
    End Sub


#End Region

End Class
