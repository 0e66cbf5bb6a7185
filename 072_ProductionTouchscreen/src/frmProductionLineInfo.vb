Public Class frmProductionLineInfo

    Protected ProductionLine As DalviTra.Production_Line
    Protected CurrentUser As DalviTra.User
    Private Sub frmProductionLineInfo_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub btnConfirm_Click(sender As System.Object, e As System.EventArgs) Handles btnConfirm.Click

        Try
            ' Save runs before Close, so a failed save leaves the dialog open for another Confirm;
            ' the error is shown to the operator, then logged.
            ProductionLine.Save()
            Me.Close()
            Me.Dispose()
        Catch ex As Exception
            MessageBoxScreen.Show(Me, ex.Message, "Production_Touchscreen.frmProductionLineInfo.btnConfirm_Click", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Hand, False)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try


    End Sub

End Class
