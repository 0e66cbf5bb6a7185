''' <summary>
''' Modal dialog that takes a pallet number and returns the matching pallet, or Nothing if no pallet
''' is accepted. A caller uses a ShowDialog overload, which stores the user and optionally a status
''' and then blocks until the form closes. The OK handler looks up the pallet, applies the optional
''' status check and sets objPallet before closing. The form disposes itself on close.
''' </summary>
Public Class frmPalletLookup
    Inherits System.Windows.Forms.Form

    Protected objPallet As DalviTra.Pallet
    Protected CurrentUser As DalviTra.User
    Protected objStatus As DalviTra.Status

    ''' <summary>
    ''' Without a status, the OK handler skips the status and despatch check.
    ''' </summary>
    Overloads Function ShowDialog(ByVal User As DalviTra.User) As DalviTra.Pallet
        CurrentUser = User
        MyBase.ShowDialog()

        Return objPallet
    End Function
    Overloads Function ShowDialog(ByVal User As DalviTra.User, ByVal Status As DalviTra.Status) As DalviTra.Pallet
        CurrentUser = User
        objStatus = Status
        MyBase.ShowDialog()

        Return objPallet
    End Function

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Try
            ' Blank or non-numeric input does nothing, so the form stays open without a message.
            If txtPalletNo.Text.Trim.Length > 0 AndAlso IsNumeric(txtPalletNo.Text.Trim) Then


                Dim iPallet As New DalviTra.Pallet(Convert.ToInt32(txtPalletNo.Text.Trim))

                ' An empty Guid means no pallet exists with that number.
                If iPallet.ID = Guid.Empty Then
                    lblInvalidPallet.Visible = True
                    Exit Sub
                End If

                ' A pallet whose status differs from the one supplied is accepted only if it goes
                ' through this chain (despatch pallet, despatch line, sales line, order, despatch)
                ' and the despatch is recent.
                If Not objStatus Is Nothing AndAlso objStatus.ID <> iPallet.Status Then
                    Dim odespPallet As New DalviTra.Despatch_Pallet(iPallet)
                    If odespPallet.ID = Guid.Empty Then
                        lblInvalidPallet.Visible = True
                        Exit Sub
                    End If


                    Dim dDespatch As New DalviTra.Despatch_Detail(odespPallet.LineID)
                    Dim oOrderLine As New DalviTra.Sales_Order_Detail(dDespatch.SalesLine)
                    Dim Order As New DalviTra.Sales_Order(oOrderLine.Header, False)
                    Dim objDespatch As New DalviTra.Despatch(Order)

                    ' For example, a despatch dated 10:00 checked at 10:06 is older than 10:01, so
                    ' the pallet is rejected.
                    If objDespatch.DespatchDate < Now.AddMinutes(-5) Then
                        lblInvalidPallet.Visible = True
                        Exit Sub
                    End If
                End If


                objPallet = iPallet

                Me.Close()
            End If

        Catch ex As Exception
            ' On any error, the handler logs it against the current user and clears the result, so
            ' the caller gets Nothing.
            MessageBox.Show(ex.Message, "Search.frmPalletLookup.cmdOK_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
            objPallet = Nothing
            Me.Close()
        End Try

    End Sub

    Private Sub frmPalletLookup_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Because the form is disposed on close, each instance serves only one lookup.
        MyBase.Dispose()
    End Sub

    Private Sub frmPalletLookup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
