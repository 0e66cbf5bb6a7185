''' <summary>
''' Supervisor override of a pallet's QA result (an amber pallet sent on despatch, or a QA score
''' unlocked for change). A supervisor or administrator signs in with a reason, as on
''' frmSupervisorOverride; an authorised override is written to the pallet's history. The caller
''' acts on the OK result.
''' </summary>
Public Class frmQAProductCheckScoreOverride
    Inherits frmSupervisorOverride

    Public Overloads Function ShowDialog(_CurrentUser As DalviTra.User, _Pallet As DalviTra.Pallet) As DialogResult
        Dim Description As String = String.Empty
        If _Pallet IsNot Nothing Then
            Description = String.Format(My.Resources.Strings.QAScoreOverrideDescription, _Pallet.Number)
        End If

        Dim Result As DialogResult = MyBase.ShowDialog(False, _CurrentUser, True, Description)

        ' A QA check without a pallet (a production order check) has no history to write to.
        If Result = DialogResult.OK AndAlso _Pallet IsNot Nothing Then
            _Pallet.Log(_CurrentUser, String.Format(My.Resources.Strings.QAScoreOverrideNotes, _CurrentUser.Name, AuthorisingUser.Name, Reason), My.Resources.Strings.QAScoreOverrideTask)
        End If
        Return Result
    End Function
End Class
