' Edits a single loading bay record in a modal dialog. Callers open it through the shadowed
' ShowDialog, which stores the user and bay before the form appears, so the Load handler can fill
' the inputs from the bay. While the name is typed, the bay light images switch between red and
' green. Saving copies the inputs back onto the same bay object, records the user as last
' modifier, saves it and closes with OK. Every handler shows errors in a message box and logs them
' against the stored user.
Imports System.Windows.Forms
Imports DalviTra

Public Class frmLoading_Bay_Details
    Protected User As DalviTra.User
    Protected Loading_Bay As DalviTra.External.Loading_Bay

    Private Sub frmLoading_Bay_Details_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' An empty ID marks a bay that has not been saved yet, so its inputs keep their
            ' designer defaults.
            If Loading_Bay.ID = Guid.Empty Then
                lblBay.Text = "NEW BAY"
            Else
                lblBay.Text = Loading_Bay.Name

                numBay__Number.Value = Loading_Bay.BayNo
                txtBayName.Text = Loading_Bay.Name
                chkActive.Checked = Loading_Bay.Active
            End If

        Catch ex As System.Exception
            System.Windows.Forms.MessageBox.Show(ex.Message, "External.Loading_Display.frmLoading_Bay_Details.frmLoading_Bay_Details_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(User, ex)
        End Try
    End Sub

    Public Shadows Function ShowDialog(ByVal User_ As DalviTra.User, ByVal Loading_Bay_ As DalviTra.External.Loading_Bay) As System.Windows.Forms.DialogResult
        ' These must be set before MyBase.ShowDialog runs, because the Load handler reads
        ' Loading_Bay as the form opens.
        Loading_Bay = Loading_Bay_
        User = User_

        Return MyBase.ShowDialog()
    End Function

    Private Sub txtBayName_TextChanged(sender As Object, e As System.EventArgs) Handles txtBayName.TextChanged
        Try
            ' Only a truly empty name shows red; any text, even spaces, turns the lights green.
            If txtBayName.Text = String.Empty Then
                imgBay_Left.Image = My.Resources.RedLight_Left
                imgBay_Right.Image = My.Resources.RedLight_Right
            Else
                imgBay_Left.Image = My.Resources.GreenLight_Left
                imgBay_Right.Image = My.Resources.GreenLight_Right___Copy

            End If
        Catch ex As System.Exception
            System.Windows.Forms.MessageBox.Show(ex.Message, "External.Loading_Display.frmLoading_Bay_Details.txtBayName_TextChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(User, ex)
        End Try
    End Sub

    Private Sub frmLoading_Bay_Details_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Because the form is disposed on close, the same instance cannot be shown a second time.
        Me.Dispose()
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Try
            Loading_Bay.Name = txtBayName.Text
            Loading_Bay.BayNo = numBay__Number.Value
            Loading_Bay.LastModifiedBy = User.ID
            Loading_Bay.Active = chkActive.Checked
            ' If Save throws, DialogResult stays unset and the dialog remains open, but the bay
            ' object already holds the edited values.
            Loading_Bay.Save()

            Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Catch ex As System.Exception
            System.Windows.Forms.MessageBox.Show(ex.Message, "External.Loading_Display.frmLoading_Bay_Details.cmdSave_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(User, ex)
        End Try

    End Sub
End Class
