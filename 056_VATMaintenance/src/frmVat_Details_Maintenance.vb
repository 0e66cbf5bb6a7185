''' <summary>
''' Edits one DalviTra.Vat record in a modal dialog. The caller opens it through ShowDialog with an
''' ID. On Load, an empty ID swaps in a new Vat; any other ID reloads the record, and LoadData
''' copies it into the controls. The code and description boxes show green or red indicator images
''' depending on whether they hold text. Save writes the controls back only when both boxes are
''' filled. Every handler shows errors in a message box and logs them against
''' frmVat_Maintenance.CurrentUser.
''' </summary>
Public Class frmVat_Details_Maintenance
    ''' <summary>
    ''' Set by ShowDialog(ID) before Load runs, because Load reads its ID and needs it to be
    ''' something other than Nothing.
    ''' </summary>
    Protected Vat As DalviTra.Vat

#Region "Dialog"
    ''' <summary>
    ''' Shadows rather than overrides, so only a call made through this class's type reaches it and
    ''' sets Vat first.
    ''' </summary>
    Public Shadows Function ShowDialog(ByVal ID As System.Guid) As System.Windows.Forms.DialogResult
        Vat = New DalviTra.Vat(ID)
        Return MyBase.ShowDialog()
    End Function
#End Region

    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Releases the form after every close, including the close caused by Save setting
    ''' DialogResult.
    ''' </summary>
    Private Sub frmVat_Details_Maintenance_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    Private Sub frmVat_Details_Maintenance_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            ' Guid.Empty marks a new record: a parameterless Vat replaces it and LoadData is
            ' skipped, so the controls stay blank.
            If Vat.ID = Guid.Empty Then
                Vat = New DalviTra.Vat
                Me.lblVatCode.Text = " NEW VAT CODE"
            Else
                Vat = New DalviTra.Vat(Vat.ID)
                Me.LoadData()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "VAT_Maintenance.frmVat__Details_Maintenance.frmVat_Details_Maintenance_Load",
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(frmVat_Maintenance.CurrentUser, ex)
        End Try
    End Sub

    Private Sub txtCode_TextChanged(sender As Object, e As EventArgs) Handles txtCode.TextChanged
        Try
            ' Length > 0 counts whitespace as text, so " " turns the lights green; cmdSave_Click
            ' uses the same test.
            If Me.txtCode.Text.Length > 0 Then
                Me.imgCode_Left.Image = My.Resources.GreenLight_Left
                Me.imgCode_Right.Image = My.Resources.GreenLight_Right
            Else
                Me.imgCode_Left.Image = My.Resources.RedLight_Left
                Me.imgCode_Right.Image = My.Resources.RedLight_Right
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "VAT_Maintenance.frmVat__Details_Maintenance.txtCode_TextChanged",
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(frmVat_Maintenance.CurrentUser, ex)
        End Try
    End Sub

    Private Sub txtDescription_TextChanged(sender As Object, e As EventArgs) Handles txtDescription.TextChanged
        Try
            If Me.txtDescription.Text.Length > 0 Then
                Me.imgDescription_Left.Image = My.Resources.GreenLight_Left
                Me.imgDescription_Right.Image = My.Resources.GreenLight_Right
            Else
                Me.imgDescription_Left.Image = My.Resources.RedLight_Left
                Me.imgDescription_Right.Image = My.Resources.RedLight_Right
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "VAT_Maintenance.frmVat__Details_Maintenance.txtDescription_TextChanged",
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(frmVat_Maintenance.CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Try
            ' Repeats the indicator rule: if either box is empty, nothing is saved, no message
            ' appears and the dialog stays open.
            If Me.txtCode.Text.Length > 0 AndAlso Me.txtDescription.Text.Length > 0 Then
                Vat.Code = Me.txtCode.Text
                Vat.Description = Me.txtDescription.Text
                Vat.Enabled = Me.chkEnabled.Checked
                Vat.Rate = Me.numRate.Value
                Vat.ExternalAccountingCode = Me.txtExternalAccountingCode.Text
                Vat.Save()
                ' Setting DialogResult on a modal form closes it and makes ShowDialog return OK to
                ' the caller.
                Me.DialogResult = DialogResult.OK
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "VAT_Maintenance.frmVat__Details_Maintenance.cmdSave_Click",
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(frmVat_Maintenance.CurrentUser, ex)
        End Try
    End Sub

#Region "Methods"
    Protected Sub LoadData()
        Try
            With Me.Vat
                ' The header shows the description here, while a new record gets fixed text in
                ' Load.
                Me.lblVatCode.Text = .Description
                Me.txtCode.Text = .Code
                Me.txtDescription.Text = .Description
                Me.txtExternalAccountingCode.Text = .ExternalAccountingCode
                ' If Rate lies outside numRate's range, this assignment throws, so the catch below
                ' runs and Enabled is not loaded.
                Me.numRate.Value = .Rate
                Me.chkEnabled.Checked = .Enabled
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "VAT_Maintenance.frmVat__Details_Maintenance.LoadData",
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(frmVat_Maintenance.CurrentUser, ex)
        End Try
    End Sub

#End Region

End Class
