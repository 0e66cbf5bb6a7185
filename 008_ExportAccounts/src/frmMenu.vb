''' <summary>
''' Shows a menu only to a supplied user in the Admin or sales role, warning and closing otherwise.
''' Callers pass the user through the Show or ShowDialog overloads, which store it in a shared
''' property before the form loads. Load then checks that user and fills the product label from the
''' third-party accounting setting. The despatch export button opens that form modally. Errors are
''' shown in a message box and logged against the current user.
''' </summary>
Public Class frmMenu

    ''' <summary>
    ''' Shared, so it keeps the user from the latest Show or ShowDialog call, even after this form
    ''' closes.
    ''' </summary>
    Public Shared Property CurrentUser As DalviTra.User

    Overloads Function ShowDialog(ByVal User As DalviTra.User) As DialogResult

        ' Must be set before MyBase.ShowDialog, because Load runs inside that call and reads
        ' CurrentUser.
        CurrentUser = User

        Return MyBase.ShowDialog()

    End Function

    Overloads Sub Show(ByVal User As DalviTra.User)

        CurrentUser = User

        MyBase.Show()

    End Sub

    Private Sub frmMenu_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed

        Me.Dispose()

    End Sub

    Private Sub frmMenu_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Try

            If CurrentUser Is Nothing Then
                MessageBox.Show(My.Resources.Strings.Security_Startup_Body, My.Resources.Strings.Security_Startup_Caption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Me.Close()
            ElseIf Not (CurrentUser.IsInRole("Admin") Or CurrentUser.IsInRole("sales")) Then
                MessageBox.Show(My.Resources.Strings.Security_Check_Body, My.Resources.Strings.Security_Check_Caption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Me.Close()
            End If

            Me.lblProduct.Text = String.Format(My.Resources.Strings.Integration_body, DalviTra.Settings.Setting("3rdPartyAccounting", False))

        Catch ex As Exception

            MessageBox.Show(ex.Message, "External.frmMenu.frmMenu_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)

        End Try
    End Sub

    Private Sub cmdExportDespatches_Click(sender As Object, e As EventArgs) Handles cmdExportDespatches.Click

        Try

            frmExportDespatches.ShowDialog()

        Catch ex As Exception

            MessageBox.Show(ex.Message, "External.frmMenu.cmdExportDespatches_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)

        End Try

    End Sub

End Class
