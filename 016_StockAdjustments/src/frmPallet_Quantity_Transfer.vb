Imports DalviTra
Public Class frmPallet_Quantity_Transfer

    Private Property PalletFrom As Pallet = Nothing
    Private Property PalletTo As Pallet = Nothing

    Private Property EnforceTabletMode As Boolean
    Private Property CurrentUser As User

    ''' <summary>
    ''' Fields are set before MyBase.ShowDialog because Load runs inside it and reads
    ''' EnforceTabletMode and CurrentUser.
    ''' </summary>
    Public Overloads Function ShowDialog(_CurrentUser As User, Optional _EnforceTabletMode As Boolean = False) As System.Windows.Forms.DialogResult
        CurrentUser = _CurrentUser
        EnforceTabletMode = _EnforceTabletMode
        Return MyBase.ShowDialog()
    End Function

    Public Overloads Sub Show(_CurrentUser As User, Optional _EnforceTabletMode As Boolean = False)
        CurrentUser = _CurrentUser
        EnforceTabletMode = _EnforceTabletMode
        MyBase.Show()
    End Sub

    Private Sub frmPallet_Quantity_Transfer_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Try

            If Common_Tasks.Settings.TabletMode = True OrElse EnforceTabletMode = True Then
                'Resize controls for touch screen
                Common_Tasks.TabletMode.ResizeControls(Me)
                ' Doubled after ResizeControls, so the search buttons end up twice whatever height
                ' it gives them.
                cmdPalletFromSearch.Height *= 2
                cmdPalletToSearch.Height *= 2
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Stock_Adjustments.frmPallet_Quantity_Transfer_Load.frmPallet_Quantity_Transfer_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when Save was enabled; on an exception it returns False.
    ''' </summary>
    Private Function CheckPalletsCompatible(_sender As Object) As Boolean
        Dim lReturn As Boolean
        Dim lReason As String = String.Empty

        Try

            Dim lBut As Button = _sender

            If PalletFrom IsNot Nothing AndAlso PalletTo IsNot Nothing Then
                If PalletFrom.Product = PalletTo.Product Then
                    ' Consignment line is checked before production run, so when both pallets have
                    ' one, production is never compared. A pallet with only a consignment line and
                    ' one with only a production run fall to the final Else and count as different
                    ' origin.
                    If PalletFrom.ConsignmentLine <> Guid.Empty AndAlso PalletTo.ConsignmentLine <> Guid.Empty Then
                        If PalletFrom.ConsignmentLine = PalletTo.ConsignmentLine Then
                            lReturn = True
                        Else
                            lReason = My.Resources.Strings.CompatibleFailReasonDifferentOrigin
                            lReturn = False
                        End If
                    ElseIf PalletFrom.Production <> Guid.Empty AndAlso PalletTo.Production <> Guid.Empty Then
                        If PalletFrom.Production = PalletTo.Production Then
                            lReturn = True
                        Else
                            lReason = My.Resources.Strings.CompatibleFailReasonDifferentOrigin
                            lReturn = False
                        End If
                    Else
                        lReason = My.Resources.Strings.CompatibleFailReasonDifferentOrigin
                        lReturn = False
                    End If
                Else
                    lReason = My.Resources.Strings.CompatibleFailReasonDifferentProduct
                    lReturn = False
                End If
            Else
                ' Until both pallets are looked up, no warning is shown and Save just stays
                ' disabled.
                lReason = String.Empty
                lReturn = False
            End If

            If lReturn = False Then
                If lReason <> String.Empty Then MessageBox.Show(String.Format(My.Resources.Strings.PalletsNotCompatible, Environment.NewLine, lReason), My.Resources.Strings.PalletsNotCompatibleCaption, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                cmdSave.Enabled = False
            Else
                cmdSave.Enabled = True
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Stock_Adjustments.frmPallet_Quantity_Transfer_Load.CheckPalletsCompatible", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try

        Return lReturn
    End Function

End Class
