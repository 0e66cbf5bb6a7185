''' <summary>
''' Edits the free-text comment of a pallet that the caller has already loaded. ShowDialog stores
''' the pallet and user, and Load copies the pallet's number, product name and comment into the
''' form. Save writes the edited text back to the pallet and saves it under the user's ID. A failed
''' save keeps the form open so the text can be corrected; any other result closes it.
''' </summary>
Public Class frmStock_Pallet_Comment : Inherits System.Windows.Forms.Form
    Protected objCurrentUser As DalviTra.User
    Protected objPallet As DalviTra.Pallet

    Public Sub New()
        InitializeComponent()
        AddHandler Load, AddressOf frmStock_Pallet_Comment_Load
    End Sub

    ''' <summary>
    ''' Use this overload rather than the base ShowDialog: Load and Save dereference objPallet, and
    ''' Save also objCurrentUser, with only the catch blocks to handle Nothing.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal User_ As DalviTra.User, ByVal Pallet_ As DalviTra.Pallet) As DialogResult
        objPallet = Pallet_
        objCurrentUser = User_

        Return MyBase.ShowDialog()
    End Function

    Private Sub frmStock_Pallet_Comment_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Disposing on close means each instance can be shown only once, so a new form is needed
        ' for every pallet.
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Shows the pallet's number and product over its current comment, ready to be edited.
    ''' </summary>
    Private Sub frmStock_Pallet_Comment_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            lblPallet.Text = String.Format("{0}{1}{2}{3}", "Pallet: ", objPallet.Number, " - ", New DalviTra.Product(objPallet.Product).Name)
            txtComment.Text = objPallet.Comments
        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbNewLine, "Stock_Reports.frmStock_Pallet_Comment.frmStock_Pallet_Comment_Load"))
            DalviTra.Log.Exception(frmStock_Report.CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdSave_Click(sender As System.Object, e As System.EventArgs) Handles cmdSave.Click
        Try
            ' The comment is set on the pallet before saving, so the object keeps the edited text
            ' even when the save fails.
            objPallet.Comments = txtComment.Text

            Dim objReturn As DalviTra.WELTERA_Functions.Save_Return_Struct = objPallet.Save(objCurrentUser.ID, False, False)

            ' Only a Failed status keeps the form open; any other status is treated as success and
            ' closes it.
            If objReturn.Status = DalviTra.WELTERA_Functions.Save_Return_Status.Failed Then
                MessageBox.Show(objReturn.Message, My.Resources.Strings.Save_Failed, MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information)
            Else
                Me.Close()
            End If
        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbNewLine, "Stock_Reports.frmStock_Pallet_Comment.cmdSave_Click"))
            DalviTra.Log.Exception(frmStock_Report.CurrentUser, ex)
        End Try
    End Sub
End Class
