''' <summary>
''' A modal dialog for editing the name and enabled flag of one positive-release key check. The
''' caller opens it through the ShowDialog overload, which stores the user and key check in fields
''' before the form loads. Load fills the controls from the key check. TextChanged turns the
''' indicator images red or green depending on whether a name is present. Save writes the controls
''' back to the key check, calls its Save method and returns OK. Every handler shows and logs errors
''' against the stored user.
''' </summary>
Public Class frmPositive_Release_KeyChecks_Details
    Protected User As DalviTra.User
    Protected KeyCheck As DalviTra.QA_Positive_Release_KeyCheck

    ''' <summary>
    ''' The fields are set before MyBase.ShowDialog because Load runs inside that call and reads
    ''' KeyCheck.
    ''' </summary>
    Overloads Function ShowDialog(ByVal User_ As DalviTra.User, ByVal KeyCheck_ As DalviTra.QA_Positive_Release_KeyCheck) As DialogResult
        User = User_
        KeyCheck = KeyCheck_
        Return MyBase.ShowDialog()
    End Function

    Private Sub frmPositive_Release_KeyChecks_Details_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            ' An empty ID marks an unsaved key check, so a placeholder name is shown and the
            ' checkbox keeps its designer default.
            If KeyCheck.ID = Guid.Empty Then
                Me.txtKeyCheckInput.Text = "New KeyCheck"
            Else
                Me.txtKeyCheckInput.Text = KeyCheck.Name
                Me.chkEnabled.Checked = KeyCheck.Enabled
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA.frmPositivie_Release_KeyChecks_Details.frmPositivie_Release_KeyChecks_Details_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(User, ex)
        End Try
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Try
            ' With an empty name nothing is saved and DialogResult stays unset, so the dialog
            ' remains open.
            If Me.txtKeyCheckInput.Text.Length > 0 Then
                KeyCheck.Name = Me.txtKeyCheckInput.Text
                KeyCheck.Enabled = Me.chkEnabled.Checked
                KeyCheck.Save()
                ' Setting DialogResult on a modal form closes it and returns OK from ShowDialog.
                Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Else
                Return
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Postive_Release_KeyChecks_Maintenance.frmPositive_Release_KeyChecks_Details.cmdSave_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(User, ex)
        End Try
    End Sub

    Private Sub frmPositive_Release_KeyChecks_Details_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Dispose()
    End Sub

    Private Sub txtKeyCheckInput_TextChanged(sender As Object, e As EventArgs) Handles txtKeyCheckInput.TextChanged
        Try
            ' Green means the name is non-empty, which is the same condition cmdSave_Click
            ' requires before saving.
            If Me.txtKeyCheckInput.Text.Length > 0 Then
                Me.imgKeyCheckLeft.Image = My.Resources.GreenLight_Left
                Me.imgKeyCheckRight.Image = My.Resources.GreenLight_Right
            Else
                Me.imgKeyCheckLeft.Image = My.Resources.RedLight_Left
                Me.imgKeyCheckRight.Image = My.Resources.RedLight_Right
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Positive_Release_KeyChecks_Maintinance.frmPositive_Release_KeyChecks_Detail.txtKeyCheckInput_TextChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(User, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Cancel saves nothing, because the key check is only updated from the controls in
    ''' cmdSave_Click.
    ''' </summary>
    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        Dispose()
    End Sub
End Class
