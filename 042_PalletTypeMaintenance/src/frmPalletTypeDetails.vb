' Shows a modal dialog that edits one pallet type and saves it. ShowDialog(ID) builds the
' PalletType and opens the form. Load then fills the controls, and Save copies them back, saves,
' and returns OK. Every handler shows any exception in a message box and logs it against
' frmPalletType.CurrentUser.
Imports DalviTra
Public Class frmPalletTypeDetails
    ''' <summary>
    ''' Use this overload rather than the base ShowDialog, because Load reads PalletType.ID and
    ''' fails when PalletType has not been set.
    ''' </summary>
    Overloads Function ShowDialog(ByVal ID As Guid) As DialogResult
        PalletType = New PalletType(ID)
        Return MyBase.ShowDialog()
    End Function

    Protected PalletType As PalletType

#Region "Form Methods"
    Private Sub frmPalletTypeDetails_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' The form is disposed once it closes, so each edit needs a new instance.
        Me.Dispose()
    End Sub
    Private Sub frmPalletTypeDetails_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' An ID equal to Nothing is treated as a new record, so the controls keep their
            ' designer values.
            If PalletType.ID = Nothing Then
                PalletType = New PalletType
                Me.lblPalletTypeName.Text = "NEW PALLET TYPE"
            Else
                ' The object is built again from its ID, and the labels and numeric boxes are
                ' filled from that copy.
                PalletType = New PalletType(PalletType.ID)
                Me.lblPalletTypeName.Text = PalletType.Name
                Me.numPallet_Hire_Rate.Value = PalletType.PalletHireRate
                Me.numWeight.Value = PalletType.Weight
                LoadData()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "PalletType_Maintenance.frmPalletTypeDetails.frmPalletTypeDetails_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(frmPalletType.CurrentUser, ex)
        End Try
    End Sub
#End Region

#Region "Form Objects"
    Protected Sub LoadData()
        Try
            Me.txtPalletTypeCode.Text = PalletType.Name
            Me.txtPalletTypeAccountingCode.Text = PalletType.AccountingCode
        Catch ex As Exception
            MessageBox.Show(ex.Message, "PalletType_Maintenance.frmPalletTypeDetails.LoadData", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(frmPalletType.CurrentUser, ex)
        End Try
    End Sub
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' The lights turn green for a non-empty code and red for an empty one, matching the rule that
    ''' blocks saving.
    ''' </summary>
    Private Sub txtPalletTypeCode_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPalletTypeCode.TextChanged
        Try
            If Me.txtPalletTypeCode.Text.Length > 0 Then
                imgPalletType_Left.Image = My.Resources.GreenLight_Left
                imgPalletType_Right.Image = My.Resources.GreenLight_Right
            Else
                imgPalletType_Left.Image = My.Resources.RedLight_Left
                imgPalletType_Right.Image = My.Resources.RedLight_Right
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "PalletType_Maintenance.frmPalletTypeDetails.txtPalletTypeCode_TextChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(frmPalletType.CurrentUser, ex)
        End Try
    End Sub
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Try
            ' An empty code returns silently, and the dialog stays open.
            If Me.txtPalletTypeCode.Text.Length = 0 Then Return
            PalletType.Name = Me.txtPalletTypeCode.Text
            PalletType.AccountingCode = txtPalletTypeAccountingCode.Text
            PalletType.PalletHireRate = numPallet_Hire_Rate.Value
            ' The editor is recorded from the user shared on frmPalletType.
            PalletType.LastModifiedBy = frmPalletType.CurrentUser.ID
            PalletType.Weight = numWeight.Value
            PalletType.Save()
            ' Setting DialogResult closes the modal form and returns OK to the caller. If Save
            ' throws, this line is skipped and the form stays open.
            DialogResult = Windows.Forms.DialogResult.OK
        Catch ex As Exception
            MessageBox.Show(ex.Message, "PalletType_Maintenance.frmPalletTypeDetails.cmdSave_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(frmPalletType.CurrentUser, ex)
        End Try
    End Sub
#End Region

End Class
