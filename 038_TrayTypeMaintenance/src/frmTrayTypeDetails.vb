''' <summary>
''' Edits one tray type in a modal dialog. ShowDialog builds the record from the caller's ID, and
''' Load either starts a blank record for an empty ID or reloads the stored one into the controls.
''' Save copies the controls back onto the record, stamps the current user, saves, and returns OK.
''' Every handler shows errors in a message box and logs them against the current user instead of
''' rethrowing.
''' </summary>
Public Class frmTrayTypeDetails
    Protected TrayType As DalviTra.TrayType

    ''' <summary>
    ''' Callers must use this overload, because Load reads TrayType.ID and needs TrayType set first.
    ''' </summary>
    Public Shadows Function ShowDialog(ByVal ID As Guid) As DialogResult
        Me.TrayType = New DalviTra.TrayType(ID)
        Return MyBase.ShowDialog()
    End Function

    Private Sub frmTrayTypeDetails_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Disposal after closing means an instance is shown only once, so callers need a new form
        ' each time.
        Me.Dispose()
    End Sub

    Private Sub frmTrayTypeDetails_Load(sender As Object,  e As EventArgs) Handles Me.Load
        Try
            ' Guid.Empty marks a new tray type, so the object built from the ID is replaced with a
            ' blank one.
            If Me.TrayType.ID = Guid.Empty Then
                Me.TrayType = New DalviTra.TrayType
                Me.lblTrayTypeName.Text = "NEW TRAY TYPE"
            Else
                Me.TrayType = New DalviTra.TrayType(Me.TrayType.ID)
                Me.lblTrayTypeName.Text = Me.TrayType.Name
                ' A numeric box throws if the value falls outside its Minimum or Maximum, and the
                ' remaining fields are then left unset.
                Me.numTrayHireRate.Value = Me.TrayType.TrayHireRate
                Me.numWeight.Value = Me.TrayType.Weight
                Me.chkActive.Checked = Me.TrayType.Active
                LoadData()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "TrayType_Maintenance.frmTrayTypeDetails.frmTrayTypeDetails", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(frmTrayType.CurrentUser, ex)
        End Try
    End Sub

    Protected Sub LoadData()
        Try
            ' The record's Name serves as the code shown in the code box.
            Me.txtTrayTypeCode.Text = Me.TrayType.Name
            Me.txtTrayTypeAccountingCode.Text = Me.TrayType.AccountingCode
        Catch ex As Exception
            MessageBox.Show(ex.Message, "TrayType_Maintenance.frmTrayTypeDetails.LoadData", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(frmTrayType.CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    Private Sub txtTrayTypeCode_TextChanged(sender As Object, e As EventArgs) Handles txtTrayTypeCode.TextChanged
        Try
            ' The red lights match cmdSave, which will not save an empty code.
            If txtTrayTypeCode.Text.Length > 0 Then
                imgTrayType_Left.Image = My.Resources.GreenLight_Left
                imgTrayType_Right.Image = My.Resources.GreenLight_Right
            Else
                imgTrayType_Left.Image = My.Resources.RedLight_Left
                imgTrayType_Right.Image = My.Resources.RedLight_Right
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "TrayType_Maintenance.frmTrayTypeDetails.txtTrayTypeCode_TextChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(frmTrayType.CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Try
            ' An empty code returns silently, leaving the dialog open with no message.
            If txtTrayTypeCode.Text.Length = 0 Then Exit Sub
            Me.TrayType.Name = txtTrayTypeCode.Text
            Me.TrayType.AccountingCode = txtTrayTypeAccountingCode.Text
            Me.TrayType.LastModifiedBy = frmTrayType.CurrentUser.ID
            Me.TrayType.TrayHireRate = Me.numTrayHireRate.Value
            Me.TrayType.Weight = Me.numWeight.Value
            Me.TrayType.Active = Me.chkActive.Checked
            Me.TrayType.Save()
            ' Setting DialogResult closes the dialog, and this only happens after Save succeeds.
            Me.DialogResult = Windows.Forms.DialogResult.OK
        Catch ex As Exception
            MessageBox.Show(ex.Message, "TrayType_Maintenance.frmTrayTypeDetails.cmdSave_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(frmTrayType.CurrentUser, ex)
        End Try
    End Sub
End Class
