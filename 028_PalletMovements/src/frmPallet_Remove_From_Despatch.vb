' Takes a pallet number, shows that pallet's product name, and asks DalviTra.Despatch_Pallet to
' remove the pallet from its despatch, then shows the returned message. Callers must open the form
' through an overload that takes a User. Load checks that stored user and closes the form if it is
' missing or lacks the Admin or Despatch role.
Imports DalviTra
Imports PritaRia.Structures

Public Class frmPallet_Remove_From_Despatch

    Protected CurrentUser As User

    Public Overloads Function ShowDialog(ByVal User_ As User) As DialogResult
        CurrentUser = User_
        Return (MyBase.ShowDialog)
    End Function

    ''' <summary>
    ''' Despite its name, this also opens the form modally, exactly as the ShowDialog overload does.
    ''' </summary>
    Public Overloads Function Show(ByVal User_ As User) As DialogResult
        CurrentUser = User_
        Return (MyBase.ShowDialog)
    End Function

    Private Sub frmPallet_Remove_From_Despatch_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        ' The form disposes itself on close, so an instance cannot be shown again.
        Dispose()
    End Sub

    Private Sub frmPallet_Remove_From_Despatch_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try

            If CurrentUser Is Nothing Then
                MessageBox.Show(Template.TemplateValue("Application_Invalid_StartUp"), "Invalid start up", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Close()
            ElseIf Not (CurrentUser.IsInRole("Admin") Or CurrentUser.IsInRole("Despatch")) Then
                MessageBox.Show(Template.TemplateValue("Application_Access_Denied"), "Access Denied", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Close()
            End If

            ' This still runs after the Close calls above, because Close does not leave the
            ' method.
            lblPallet.Text = String.Empty

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Pallet_Movements.frmPallet_Remove_From_despatch.frmPallet_Remove_From_Despatch_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(frmPallets.CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdSearch_Click(sender As Object, e As EventArgs) Handles cmdSearch.Click
        Try
            Cursor = Cursors.WaitCursor

            If txtPallet.Text.Length > 0 Then
                ' If Pallet.
                If IsNumeric(txtPallet.Text) AndAlso CDbl(txtPallet.Text) = Fix(CDbl(txtPallet.Text)) Then
                    Dim Pallet_ As New Pallet(CInt(txtPallet.Text))
                    Dim Product_ As New Product(Pallet_.Product)

                    lblPallet.Text = Product_.Name

                    ' Remove the Pallet from the Despatch
                    Dim Result As StringResult = DalviTra.Despatch_Pallet.RemovePallet_FromDespatch(CurrentUser, Pallet_)

                    Dim Title As String
                    If Result.Errored Then
                        Title = My.Resources.Strings.Invalid_Title
                    Else
                        Title = My.Resources.Strings.Successful
                    End If

                    MessageBox.Show(Result.Result, Title)

                    'If no error clear selection
                    If Not Result.Errored Then
                        txtPallet.Text = String.Empty
                        ' Re-running Load re-checks the user and blanks the label. After an error,
                        ' the entered number and product name stay on screen.
                        frmPallet_Remove_From_Despatch_Load(sender, e)
                    End If
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Pallet_Movements.frmPallet_Remove_From_despatch.cmdSearch_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(frmPallets.CurrentUser, ex)
            Return
        Finally
            ' The Finally block restores the cursor even when the Catch returns early.
            Cursor = Cursors.Arrow
        End Try
    End Sub
End Class
