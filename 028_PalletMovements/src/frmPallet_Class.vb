' A form that lets an Admin or stock user look up a pallet by its number and switch it between
' first and second class. The load handler checks the user passed to ShowDialog or Show. A search
' loads the pallet into the shared objPallet field and enables the checkbox and Save button. Save
' writes the checkbox back to that pallet, stores it and logs the change. Reset returns the
' controls to their disabled state, so Save is enabled only after a search finds a pallet that is
' on stock.
Imports DalviTra
Imports DalviTra.WELTERA_Functions
Imports System.Data.SqlClient

Public Class frmPallet_Class
    Protected CurrentUser As User
    Protected objPallet As Pallet
#Region " "
    Public Overloads Function ShowDialog(ByVal User_ As User) As DialogResult
        Me.CurrentUser = User_
        Return MyBase.ShowDialog()
    End Function
    ''' <summary>
    ''' Like ShowDialog, this stores the user and opens the form modally, returning the dialog
    ''' result.
    ''' </summary>
    Public Overloads Function Show(ByVal User_ As User) As DialogResult
        Me.CurrentUser = User_
        Return MyBase.ShowDialog()
    End Function
    Private Sub frmPallet_Class_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' A missing user, or one with neither the Admin nor the stock role, gets a warning and
            ' the form is asked to close.
            If Me.CurrentUser Is Nothing Then
                MessageBox.Show(Template.TemplateValue("Application_Invalid_StartUp"), "Invalid start up", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Me.Close()
            ElseIf Not (Me.CurrentUser.IsInRole("Admin") Or Me.CurrentUser.IsInRole("stock")) Then
                MessageBox.Show(Template.TemplateValue("Application_Access_Denied"), "Access Denied", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Me.Close()
            End If
            ' The label starts blank, and Save and the checkbox stay disabled until a search
            ' succeeds.
            txtPallet.Focus()
            lblPallet.Text = String.Empty
            cmdSave.Enabled = False
            chkSecondClass.Enabled = False

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Pallet_Movements.frmPallet_Class.frmPallet_Class_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(frmPallets.CurrentUser, ex)
        End Try
    End Sub
    Private Sub frmPallet_Class_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Me.Dispose()
    End Sub

#End Region
#Region " Start Up "
    Private Sub cmdSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearch.Click
        Try
            ' Empty or non-numeric input is ignored, leaving the controls as they were.
            If txtPallet.Text.Length > 0 AndAlso IsNumeric(txtPallet.Text) Then
                objPallet = New Pallet(CInt(txtPallet.Text))
                ' The product is loaded from the pallet before the pallet's existence is checked.
                Dim objProduct As New Product(objPallet.Product)
                ' An empty Guid ID means no pallet has this number, so the field is cleared and
                ' the form reset.
                If objPallet.ID = Guid.Empty Then
                    MessageBox.Show("This pallet does not exist.", "Pallet Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    objPallet = Nothing
                    Reset()
                    Exit Sub
                ElseIf objPallet.Status = (New Status("OFFSTOCK", "Pallet")).ID Then
                    MessageBox.Show("This pallet has been marked as off stock.", "Off Stock")
                    Reset()
                    Exit Sub
                Else
                    ' The checkbox is filled with the pallet's current class so the user sees it
                    ' before changing it.
                    chkSecondClass.Enabled = True
                    lblPallet.Text = objProduct.Name
                    chkSecondClass.Checked = objPallet.SecondClass
                    cmdSave.Enabled = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Pallet_Movements.frmPallet_Class.cmdSearch_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(frmPallets.CurrentUser, ex)
        End Try
    End Sub
    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Try
            ' With a pallet number typed, Cancel only clears it; with the box empty, Cancel closes
            ' the form.
            If txtPallet.Text.Length > 0 Then
                Reset()
                txtPallet.Text = String.Empty
                txtPallet.Focus()
            Else
                Me.Close()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Pallet_Movements.frmPallet_Class.cmdCancel_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(frmPallets.CurrentUser, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Reset leaves objPallet as it is, but disables Save, so that pallet cannot be saved again
    ''' until a new search.
    ''' </summary>
    Protected Sub Reset()
        Try
            lblPallet.Text = String.Empty
            txtPallet.Text = String.Empty
            chkSecondClass.Checked = False
            cmdSave.Enabled = False
            chkSecondClass.Enabled = False
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Pallet_Movements.frmPallet_Class.cmdCancel_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(frmPallets.CurrentUser, ex)
        End Try
    End Sub
#End Region

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Dim secondClass As String = ""
        Try
            ' The checkbox value is copied into the loaded pallet before it is saved under the
            ' current user's ID.
            objPallet.SecondClass = chkSecondClass.Checked
            Dim SaveResult As DalviTra.WELTERA_Functions.Save_Return_Struct = objPallet.Save(CurrentUser.ID, False, False)
            ' On failure the message is shown and the controls are kept, so the user can try
            ' again.
            If SaveResult.Status = Save_Return_Status.Failed Then
                MessageBox.Show(SaveResult.Message, My.Resources.Strings.Save_Failed, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            Else
                ' The log entry is written only after a successful save and names the class the
                ' pallet now has.
                If chkSecondClass.Checked Then
                    secondClass = "Second Class"
                Else
                    secondClass = "First Class"
                End If
                objPallet.Log(CurrentUser, String.Format("Pallet Class Changed to {0}.", secondClass), "Pallet Class Changed", "")
                Reset()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Pallet_Movements.frmPallet_Class.cmdSave_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(frmPallets.CurrentUser, ex)
        End Try
    End Sub
End Class
