' Lets the user create or edit one site's code and name in a modal dialog. Callers must use the
' ShowDialog overload, which stores the user and site before Load fills the boxes. Each text box
' switches its pair of indicator images between red and green as it empties or fills. Save writes
' both values and the user's ID onto the site, saves it and closes the dialog with OK. Handlers
' show errors and log them with the user.
Imports DalviTra

Public Class frmSite_Details

    ''' <summary>
    ''' Set only by the ShowDialog overload; used for LastModifiedBy and passed to Log.Exception.
    ''' </summary>
    Protected User As DalviTra.User
    Protected OperationSite As DalviTra.Site

    ''' <summary>
    ''' Fields are assigned before MyBase.ShowDialog because Load runs inside that call and reads
    ''' OperationSite.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal User_ As DalviTra.User, ByVal OperationSite_ As DalviTra.Site) As DialogResult
        OperationSite = OperationSite_
        User = User_
        Return MyBase.ShowDialog()
    End Function

    Private Sub frmSite_Details_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' An empty Guid marks an unsaved site, so the boxes stay blank.
            If OperationSite.ID = Guid.Empty Then
                lblSite.Text = "NEW SITE"
            Else
                ' Filling the boxes raises their TextChanged handlers, turning the indicators
                ' green for non-empty values.
                txtCode.Text = OperationSite.Code
                txtName.Text = OperationSite.Name
                lblSite.Text = OperationSite.Name
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Site_Maintenance.frmSite_Details.frmSite_Details_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(User, ex)
        End Try
    End Sub

    Private Sub frmSite_Details_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        ' The form is disposed once closed, so the caller should not show this instance again.
        MyBase.Dispose()
    End Sub

    Private Sub txtCode_TextChanged(sender As Object, e As EventArgs) Handles txtCode.TextChanged
        Try
            ' Only Length is checked, so whitespace-only text still turns the lights green.
            If txtCode.Text.Length > 0 Then
                imgCode_Left.Image = My.Resources.Resources.GreenLight_Left
                imgCode_Right.Image = My.Resources.Resources.GreenLight_Right
            Else
                imgCode_Left.Image = My.Resources.Resources.RedLight_Left
                imgCode_Right.Image = My.Resources.Resources.RedLight_Right
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Site_Maintenance.frmSite_Details.txtCode_TextChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(User, ex)
        End Try
    End Sub

    Private Sub txtName_TextChanged(sender As Object, e As EventArgs) Handles txtName.TextChanged
        Try
            If txtName.Text.Length > 0 Then
                imgName_Left.Image = My.Resources.Resources.GreenLight_Left
                imgName_Right.Image = My.Resources.Resources.GreenLight_Right
            Else
                imgName_Left.Image = My.Resources.Resources.RedLight_Left
                imgName_Right.Image = My.Resources.Resources.RedLight_Right
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Site_Maintenance.frmSite_Details.txtCode_TextChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(User, ex)
        End Try
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Try
            ' If either box is empty, the click does nothing and the dialog stays open with no
            ' message.
            If txtCode.Text.Length > 0 Then
                If txtName.Text.Length > 0 Then
                    OperationSite.Code = txtCode.Text
                    OperationSite.Name = txtName.Text

                    OperationSite.LastModifiedBy = User.ID
                    OperationSite.Save()

                    ' Reached only if Save did not throw; setting DialogResult closes the modal
                    ' form and returns OK from ShowDialog.
                    Me.DialogResult = DialogResult.OK
                End If
            End If
        Catch ex As Exception
            ' On failure DialogResult stays unset, so the dialog remains open for another try.
            MessageBox.Show(ex.Message, "Site_Maintenance.frmSite_Details.cmdSave_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(User, ex)
        End Try
    End Sub

End Class
