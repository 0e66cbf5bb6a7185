''' <summary>
''' Dialog that lets an operator view a production line's name and step its CounterTarget up or
''' down, saving the line only on Confirm.
''' </summary>
Public Class frmProductionLineInfo

    Protected ProductionLine As DalviTra.Production_Line
    Protected CurrentUser As DalviTra.User
    ''' <summary>
    ''' Shows the line's name and its target (CounterTarget) for the operator to raise or lower.
    ''' </summary>
    Public Overloads Function ShowDialog(Owner As Form, User As DalviTra.User, Line As DalviTra.Production_Line) As DialogResult
        ' Both fields are set before MyBase.ShowDialog, because the Load handler runs during that
        ' call and reads them.
        CurrentUser = User
        ProductionLine = Line
        Return MyBase.ShowDialog(Owner)
    End Function

    Private Sub frmProductionLineInfo_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' With no line passed, the labels keep their designer text.
        If ProductionLine Is Nothing Then Return
        lblProductionLineName.Text = ProductionLine.Name
        lblPPMTarget.Text = ProductionLine.CounterTarget.ToString
    End Sub

    Private Sub btnPPMUp_Click(sender As Object, e As EventArgs) Handles btnPPMUp.Click
        ' Each press edits the passed-in line object directly, and nothing is stored until Confirm
        ' calls Save.
        ProductionLine.CounterTarget += 1
        lblPPMTarget.Text = ProductionLine.CounterTarget.ToString
    End Sub

    Private Sub btnPPMDown_Click(sender As Object, e As EventArgs) Handles btnPPMDown.Click
        ' The guard keeps the target at zero or above, so 1 becomes 0 and 0 stays 0.
        If ProductionLine.CounterTarget > 0 Then ProductionLine.CounterTarget -= 1
        lblPPMTarget.Text = ProductionLine.CounterTarget.ToString
    End Sub

    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub btnConfirm_Click(sender As System.Object, e As System.EventArgs) Handles btnConfirm.Click

        Try
            ' If Save throws, the dialog stays open while the error is shown and logged against
            ' the current user.
            ProductionLine.Save()
            Me.Close()
            Me.Dispose()
        Catch ex As Exception
            MessageBoxScreen.Show(Me, ex.Message, "Production_Touchscreen.frmProductionLineInfo.btnConfirm_Click", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Hand, False)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try


    End Sub

End Class
