Imports DalviTra
''' <summary>
''' Adds or edits one delivery vehicle for frmVehicles, which opens it through its default instance
''' with ShowDialog(ID): Guid.Empty (or Nothing) is a new vehicle. Returns OK once the vehicle is
''' saved, so the list reloads.
''' </summary>
Public Class frmVehicle_Details
    Protected Vehicle As Vehicle

    ''' <summary>
    ''' Vehicle is set before the base call, because Load reads it. Shadows hides the base
    ''' ShowDialog(owner), so the list's ShowDialog(Nothing) means Guid.Empty, a new vehicle.
    ''' </summary>
    Public Shadows Function ShowDialog(ByVal ID As Guid) As DialogResult
        If ID = Guid.Empty Then
            Vehicle = New Vehicle With {.Enabled = True}
        Else
            Vehicle = New Vehicle(ID)
        End If
        Return MyBase.ShowDialog()
    End Function

    Private Sub frmVehicle_Details_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        ' Disposed once closed, so the next use of the default instance makes a new form.
        Me.Dispose()
    End Sub

    Private Sub frmVehicle_Details_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        Try
            If Vehicle.ID = Guid.Empty Then
                Me.lblVehicle.Text = "NEW VEHICLE"
            Else
                LoadData()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Vehicle_Maintenance.frmVehicle_Details.frmVehicle_Details_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(frmVehicles.CurrentUser, ex)
        End Try
    End Sub

    Protected Sub LoadData()
        Try
            With Me.Vehicle
                Me.lblVehicle.Text = .Registration
                ' Setting the text fires TextChanged, which turns the lights green.
                Me.txtRegistration.Text = .Registration
                Me.txtDescription.Text = .Description
                Me.chkEnabled.Checked = .Enabled
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Vehicle_Maintenance.frmVehicle_Details.LoadData", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(frmVehicles.CurrentUser, ex)
        End Try
    End Sub

    Private Sub txtRegistration_TextChanged(sender As Object, e As EventArgs) Handles txtRegistration.TextChanged
        Try
            ' Same test as cmdSave_Click, so green lights mean a save will proceed.
            If Me.txtRegistration.Text.Trim.Length > 0 Then
                Me.imgRegistration_Left.Image = My.Resources.GreenLight_Left
                Me.imgRegistration_Right.Image = My.Resources.GreenLight_Right
            Else
                Me.imgRegistration_Left.Image = My.Resources.RedLight_Left
                Me.imgRegistration_Right.Image = My.Resources.RedLight_Right
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Vehicle_Maintenance.frmVehicle_Details.txtRegistration_TextChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(frmVehicles.CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Try
            ' With no registration nothing is saved and the dialog stays open, its lights red.
            If Me.txtRegistration.Text.Trim.Length = 0 Then Return
            Vehicle.Registration = Me.txtRegistration.Text.Trim
            Vehicle.Description = Me.txtDescription.Text
            Vehicle.Enabled = Me.chkEnabled.Checked
            Vehicle.LastModifiedBy = frmVehicles.CurrentUser.ID
            ' A registration already held (enabled or not) throws and is shown below.
            Vehicle.Save()
            Me.DialogResult = DialogResult.OK
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Vehicle_Maintenance.frmVehicle_Details.cmdSave_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(frmVehicles.CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub
End Class
