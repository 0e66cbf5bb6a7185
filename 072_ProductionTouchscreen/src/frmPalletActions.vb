' The QA check flow runs in three steps. The ShowDialog overload stores the user and opens this
' small modal menu over the owner. The QA Check button asks SelectPallet for a pallet, then passes
' that pallet and the stored user to frmQACheckDetail. A failure in that path is shown in a
' MessageBoxScreen and then written to the log under the same user.
Imports DalviTra

''' <summary>
''' The order board's "QA Check": a pallet chosen by its number (touch number pad) is QA checked
''' on the product QA check screen (067), full screen.
''' </summary>
Public Class frmPalletActions
    Inherits Form

    ''' <summary>
    ''' Only the ShowDialog overload sets this. It is handed to the QA check screen and to
    ''' Log.Exception, so a form opened through the base ShowDialog passes Nothing to both.
    ''' </summary>
    Protected CurrentUser As User
    Friend WithEvents cmdQACheck As New Button With {.Name = "cmdQACheck", .Text = "QA Check"}
    ''' <summary>
    ''' Its DialogResult of Cancel closes the modal form without a click handler. As the
    ''' CancelButton, it also answers the Esc key.
    ''' </summary>
    Friend WithEvents cmdClose As New Button With {.Name = "cmdClose", .Text = "Close", .DialogResult = DialogResult.Cancel}

    Public Sub New()
        Name = "frmPalletActions"
        Text = "Pallet Actions || Production | Production Touchscreen | Pallet Actions"
        FormBorderStyle = FormBorderStyle.FixedDialog
        ControlBox = False
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(400, 200)
        BackColor = Color.White
        Font = New Font("Microsoft Sans Serif", 14.25!, FontStyle.Bold)
        For Each Button In {cmdQACheck, cmdClose}
            Button.FlatStyle = FlatStyle.Flat
            Button.BackColor = Color.WhiteSmoke
            Button.ForeColor = Color.DimGray
        Next
        cmdQACheck.SetBounds(20, 20, 360, 75)
        cmdClose.SetBounds(20, 110, 360, 75)
        Controls.AddRange(New Control() {cmdQACheck, cmdClose})
        CancelButton = cmdClose
    End Sub

    Public Overloads Function ShowDialog(Owner As Form, User As User) As DialogResult
        CurrentUser = User
        Return MyBase.ShowDialog(Owner)
    End Function

    ''' <summary>The pallet to check, by number; Nothing when none is entered or it does not exist.</summary>
    Protected Function SelectPallet() As Pallet
        Using NumberPad As New Interfaces.kbdNumberPad
        ' A cancelled pad and a value of 0 both return Nothing, so a pallet numbered 0 can never
        ' be chosen.
        If NumberPad.ShowDialog(My.Resources.Strings.Pallet_Number_Select, 0) <> DialogResult.OK OrElse NumberPad.Value = 0 Then Return Nothing
        Dim Chosen As New Pallet(NumberPad.Value)
        ' An ID of Guid.Empty after loading by number is taken to mean the pallet does not exist.
        If Chosen.ID = Guid.Empty Then
            MessageBoxScreen.ShowDialog(Me, My.Resources.Strings.Pallet_Not_Exists, My.Resources.Strings.Pallet_Invalid_Title, MessageBoxButtons.OK, MessageBoxIcon.Information, False)
            Return Nothing
        End If
        ' Returning from inside Using still disposes the pad. The pallet was built from its value
        ' before that, so nothing is lost.
        Return Chosen
        End Using
    End Function

    Private Sub cmdQACheck_Click(sender As Object, e As EventArgs) Handles cmdQACheck.Click
        Try
            Dim Chosen As Pallet = SelectPallet()
            If Chosen Is Nothing Then Exit Sub
            Dim Check As New QA_Product_Checks.frmQACheckDetail
            Check.ShowDialog(Me, CurrentUser, Chosen, Nothing, False, True)
        Catch ex As Exception
            MessageBoxScreen.ShowDialog(Me, ex.Message, "Production_Touchscreen.frmPalletActions.cmdQACheck_Click", MessageBoxButtons.OK, MessageBoxIcon.Error, False)
            ' The message box is modal, so the exception is logged only after the operator
            ' dismisses it.
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
End Class
