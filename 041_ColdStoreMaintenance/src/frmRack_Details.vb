''' <summary>
''' A modal dialog that edits one rack belonging to a cold store. The caller passes the user, rack
''' and cold store through the ShowDialog overload. The Load handler fills the controls from the
''' rack, and the save button writes the control values back into that same rack object. The name
''' box switches the red and green indicator images. Errors are shown in a message box and logged
''' against frmRacks.CurrentUser.
''' </summary>
Public Class frmRack_Details

#Region "Properties"
    Protected User As DalviTra.User
    Protected ColdStore As DalviTra.Coldstore
    Protected Rack As DalviTra.Rack
#End Region

#Region "Load"


    ''' <summary>
    ''' The fields are assigned before MyBase.ShowDialog because the Load handler runs inside that
    ''' call and reads Rack.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal User_ As DalviTra.User, ByVal Rack_ As DalviTra.Rack, ByVal ColdStore_ As DalviTra.Coldstore) As DialogResult
        Rack = Rack_
        User = User_
        ColdStore = ColdStore_
        Return MyBase.ShowDialog()
    End Function

    Private Sub frmRack_Details_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try

            ' A rack with an empty ID is treated as new. Only the label is set, and the inputs
            ' keep their designer defaults.
            If Rack.ID = Guid.Empty Then lblRack.Text = "NEW RACK" : Return
            lblRack.Text = Rack.RackName

            ' NumericUpDown.Value throws if the stored number lies outside the control's Minimum
            ' and Maximum; the Catch below reports it.
            numRackNumber.Value = Rack.RackNumber
            txtRackName.Text = Rack.RackName

            numSortOrder.Value = Rack.SortOrder

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Cold_Store_maintenance.frmRack_Details.frmRack_Details_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(frmRacks.CurrentUser, ex)
        End Try

    End Sub

#End Region


#Region "FormNavigationControls"


    Private Sub frmRack_Details_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        Me.Dispose()
    End Sub

#End Region

    Private Sub txtRackName_TextChanged(sender As Object, e As EventArgs) Handles txtRackName.TextChanged
        Try

            ' Green means the name is non-empty, the same condition cmdSave requires before
            ' saving.
            If txtRackName.Text.Length > 0 Then
                imgName_Left.Image = My.Resources.Resources.GreenLight_Left
                imgName_Right.Image = My.Resources.Resources.GreenLight_Right
            Else
                imgName_Left.Image = My.Resources.Resources.RedLight_Left
                imgName_Right.Image = My.Resources.Resources.RedLight_Right
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Cold_Store_maintenance.frmRack_Details.txtRackName_TextChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(frmRacks.CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Try
            ' With an empty name the click does nothing: the rack is untouched and the dialog
            ' stays open.
            If Not txtRackName.Text.Length > 0 Then
                Return
            End If

            If txtRackName.Text.Length <= 0 Then
                Return
            End If

            Rack.RackNumber = numRackNumber.Value
            Rack.RackName = txtRackName.Text
            Rack.LastModifiedBy = User.ID
            Rack.ColdStore = ColdStore.ID
            Rack.SortOrder = numSortOrder.Value
            Rack.Save()
            ' This is reached only after Save returns. Setting DialogResult closes the modal form,
            ' so ShowDialog returns OK to the caller.
            Me.DialogResult = Windows.Forms.DialogResult.OK
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Cold_Store_maintenance.frmRack_Details.cmdSave_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(frmRacks.CurrentUser, ex)
        End Try
    End Sub
End Class
