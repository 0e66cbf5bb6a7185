Public Class frmDespatch_POD_Rejection_Reason_Details

    ''' <summary>
    ''' The current user.
    ''' </summary>
    Public Property CurrentUser As DalviTra.User

    ''' <summary>
    ''' The Despatch_POD_Rejection_Reason to modify.
    ''' </summary>
    Protected Property Despatch_POD_Rejection_Reason As DalviTra.Despatch_POD_Rejection_Reason

    ''' <summary>
    ''' Shows the form as a modal dialog box, with the currently active window set as its owner.
    ''' 
    ''' This overload should be used.
    ''' </summary>
    ''' <param name="User">The current user.</param>
    ''' <param name="Despatch_POD_Rejection_Reason_">The Despatch_POD_Rejection_Reason to modify.</param>
    ''' <returns>One of the System.Windows.Forms.DialogResult values.</returns>
    Public Overloads Function ShowDialog(ByVal User As DalviTra.User, ByVal Despatch_POD_Rejection_Reason_ As DalviTra.Despatch_POD_Rejection_Reason) As System.Windows.Forms.DialogResult
        ' Both properties are set before MyBase.ShowDialog because the Load handler reads them.
        Me.CurrentUser = User
        Me.Despatch_POD_Rejection_Reason = Despatch_POD_Rejection_Reason_
        Return MyBase.ShowDialog()
    End Function

    ''' <summary>
    ''' Shows the form without modal.
    ''' 
    ''' This overload should not be used.
    ''' </summary>
    ''' <param name="User">The current user.</param>
    Public Overloads Sub Show(ByVal User As DalviTra.User)

        Me.CurrentUser = User
        MyBase.Show()

    End Sub

    ''' <summary>
    ''' Call functions to initialise the form.
    ''' </summary>
    Private Sub frmDespatch_POD_Rejection_Reason_Details_Load(sender As Object, e As EventArgs) Handles Me.Load

        Try

            ' An empty ID marks a reason not yet saved, so only the heading changes and both text
            ' boxes stay blank. This dereferences the reason, so it must be set before the form
            ' loads.
            If Me.Despatch_POD_Rejection_Reason.ID = System.Guid.Empty Then

                Me.lblReasonCode.Text = "NEW CODE"

            Else

                Me.lblReasonCode.Text = Me.Despatch_POD_Rejection_Reason.RejectionCode
                Me.txtReasonCode.Text = Me.Despatch_POD_Rejection_Reason.RejectionCode
                Me.txtDescription.Text = Me.Despatch_POD_Rejection_Reason.Description

            End If

        Catch ex As Exception

            Interfaces.ErrorMessageBox.Show(ex, "frmDespatch_POD_Rejection_Reason_Details_Load", My.Resources.Strings.ErrorTitle)
            DalviTra.Log.Exception(Me.CurrentUser, ex)

        End Try

    End Sub

    ''' <summary>
    ''' Close the form without saving any changes.
    ''' </summary>
    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click

        ' The designer gives this button DialogResult.Cancel, so ShowDialog returns Cancel.
        Me.Dispose()

    End Sub

    ''' <summary>
    ''' Save the modified values of the Despatch_POD_Rejection_Reason, and close the form.
    ''' </summary>
    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click

        Try

            Me.Despatch_POD_Rejection_Reason.RejectionCode = Me.txtReasonCode.Text
            Me.Despatch_POD_Rejection_Reason.Description = Me.txtDescription.Text
            Me.Despatch_POD_Rejection_Reason.LastModifiedBy = Me.CurrentUser.ID

            ' The three fields are assigned before Save, so if Save throws, the object already
            ' holds the edited values while the form stays open for retry.
            Me.Despatch_POD_Rejection_Reason.Save()

            ' DialogResult is set to OK only after Save succeeds, so the caller sees OK only for a
            ' stored change.
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()

        Catch ex As Exception

            Interfaces.ErrorMessageBox.Show(ex, "Despatch.frmDespatch_POD_Rejection_Reason_Details.cmdSave_Click", My.Resources.Strings.ErrorTitle)
            DalviTra.Log.Exception(Me.CurrentUser, ex)

        End Try

    End Sub

End Class
