''' <summary>
''' Edits one link between a marketing organisation and a haulier supplier in a modal dialog. The
''' ShowDialog overload stores the user, the organisation and the link record before the form opens.
''' Load then uses them to fill the haulier list and, for an existing link, the chosen haulier, name
''' and title. Saving copies the inputs onto the link record and returns OK. Each handler shows any
''' exception in a message box and logs it against the current user.
''' </summary>
Public Class frmMarketing_Organisation_Haulier_Details
    Inherits System.Windows.Forms.Form

    Protected CurrentUser As DalviTra.User

    Protected Marketing_Organisation As DalviTra.Marketing_Org

    Protected Marketing_Organisation_Haulier As DalviTra.Marketing_Org_Haulier

    ''' <summary>
    ''' The fields must be set before MyBase.ShowDialog, because it raises Load, which reads them;
    ''' the caller gets OK back only after a successful save.
    ''' </summary>
    Overloads Function ShowDialog(User_ As DalviTra.User, Marketing_Organisation_ As DalviTra.Marketing_Org, Marketing_Organisation_Haulier_ As DalviTra.Marketing_Org_Haulier) As System.Windows.Forms.DialogResult
        Me.Marketing_Organisation_Haulier = Marketing_Organisation_Haulier_
        Marketing_Organisation = Marketing_Organisation_
        Me.CurrentUser = User_
        Return MyBase.ShowDialog()
    End Function

    Private Sub frmMarketing_Organisation_Haulier_Details_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed

        ' Disposing on close means this instance cannot be shown again, so callers should read
        ' results from the haulier object they passed in.
        Me.Dispose()

    End Sub

    Private Sub frmMarketing_Organisation_Haulier_Details_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim Haulier As DalviTra.Supplier
        Try

            cboHaulier.DataSource = DalviTra.Supplier.List(True, Nothing, True, Nothing, Nothing)
            cboHaulier.DisplayColumns = "Name"
            cboHaulier.ValueMember = "ID"

            ' An empty ID marks a link not yet saved, so only the title is set and the combo and
            ' name keep their defaults.
            If Me.Marketing_Organisation_Haulier.ID = Guid.Empty Then
                Me.lblTitle.Text = "NEW"
            Else
                ' DataSource is bound first so that the stored supplier ID can select its matching
                ' row.
                cboHaulier.SelectedValue = Marketing_Organisation_Haulier.Haulier
                txtName.Text = Marketing_Organisation_Haulier.MarketingOrg_Haulier
                Haulier = New DalviTra.Supplier(Me.Marketing_Organisation_Haulier.Haulier)
                Me.lblTitle.Text = Haulier.Name

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Marketing_Oganisation.frmMarketing_Organisation_Haulier_Details.frmMarketing_Organisation_Haulier_Details_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try

    End Sub

    Private Sub txtName_TextChanged(sender As Object, e As EventArgs) Handles txtName.TextChanged
        Try
            If txtName.Text.Length > 0 Then
                imgName_Left.Image = My.Resources.GreenLight_Left
                imgName_Right.Image = My.Resources.GreenLight_Right
            Else
                imgName_Left.Image = My.Resources.RedLight_Left
                imgName_Right.Image = My.Resources.RedLight_Right
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Marketing_Oganisation.frmMarketing_Organisation_Haulier_Details.txtName_TextChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Try
            ' With an empty name nothing is saved and the dialog stays open, matching the red
            ' indicator.
            If txtName.Text.Length > 0 Then

                Me.Marketing_Organisation_Haulier.LastModifiedBy = Me.CurrentUser.ID
                Me.Marketing_Organisation_Haulier.MarketingOrg = Me.Marketing_Organisation.ID
                Me.Marketing_Organisation_Haulier.Haulier = CType(cboHaulier.SelectedValue, Guid)
                Me.Marketing_Organisation_Haulier.MarketingOrg_Haulier = Me.txtName.Text
                Me.Marketing_Organisation_Haulier.Save()
                ' Setting DialogResult on a modal form closes it, which fires FormClosed and
                ' disposes the form.
                Me.DialogResult = Windows.Forms.DialogResult.OK
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Marketing_Oganisation.frmMarketing_Organisation_Haulier_Details.txtName_TextChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try

    End Sub
End Class
