''' <summary>
''' A modal dialog for creating or editing one tray entry of a marketing organisation. Callers open
''' it through the ShowDialog overload, which stores the user, organisation and tray before the form
''' loads. The Load handler then fills the tray-type combo and, for a tray that already has an ID,
''' preselects its values. Save copies the form's values into the passed tray object, saves it and
''' returns OK. Errors are shown in a message box and logged against the current user.
''' </summary>
Public Class frmMarketing_Organisation_Tray_Details
    Protected CurrentUser As DalviTra.User
    Protected Marketing_Organisation As DalviTra.Marketing_Org
    Protected Marketing_Organisation_Tray As DalviTra.Marketing_Org_TrayType

    ''' <summary>
    ''' The three fields must be set before MyBase.ShowDialog, because that call raises Load, which
    ''' reads them.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal User_ As DalviTra.User, ByVal Marketing_Organisation_ As DalviTra.Marketing_Org, ByVal Marketing_Organisation_Tray_ As DalviTra.Marketing_Org_TrayType) As System.Windows.Forms.DialogResult
        Marketing_Organisation_Tray = Marketing_Organisation_Tray_
        Marketing_Organisation = Marketing_Organisation_
        CurrentUser = User_
        Return MyBase.ShowDialog()
    End Function

    Private Sub frmMarketing_Organisation_Trays_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            If Marketing_Organisation_Tray Is Nothing Then
                Me.cboTray.DataSource = DalviTra.TrayType.List(True, Nothing)
            Else
                Me.cboTray.DataSource = DalviTra.TrayType.List(True, Marketing_Organisation_Tray.TrayType)
            End If
            Me.cboTray.DisplayColumns = "Name"
            Me.cboTray.ValueMember = "ID"

            ' An empty Guid ID marks an unsaved tray, so the title shows NEW and the combo keeps
            ' its default selection.
            If Marketing_Organisation_Tray.ID = Guid.Empty Then
                Me.lblTitle.Text = "NEW"
            Else
                Me.cboTray.SelectedValue = Marketing_Organisation_Tray.TrayType
                Me.txtName.Text = Marketing_Organisation_Tray.MarketingOrg_Tray
                ' The title is built by looking up the tray type from the combo's Guid after
                ' preselection.
                Me.lblTitle.Text = New DalviTra.TrayType(CType(Me.cboTray.SelectedValue, System.Guid)).Name
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Marketing_Oganisation.frmMarketing_Organisation_Product_Details.frmMarketing_Organisation_Product_Details_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub

    Private Sub frmMarketing_Organisation_Trays_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Disposing on close means a form instance cannot be shown twice, so each use needs a new
        ' instance.
        Me.Dispose()
    End Sub

    Private Sub txtName_TextChanged(sender As Object, e As EventArgs) Handles txtName.TextChanged
        Try
            ' Uses the same non-empty test as Save, so green lights mean Save will act.
            If Me.txtName.Text.Length > 0 Then
                Me.imgName_Left.Image = My.Resources.GreenLight_Left
                Me.imgName_Right.Image = My.Resources.GreenLight_Right
            Else
                Me.imgName_Left.Image = My.Resources.RedLight_Left
                Me.imgName_Right.Image = My.Resources.RedLight_Right
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Marketing_Oganisation.frmMarketing_Organisation_Product_Details.txtName_TextChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Try
            ' With an empty name nothing is saved and DialogResult stays unset, so the dialog
            ' remains open.
            If Me.txtName.Text.Length > 0 Then

                Me.Marketing_Organisation_Tray.LastModifiedBy = Me.CurrentUser.ID
                Me.Marketing_Organisation_Tray.MarketingOrg = Me.Marketing_Organisation.ID
                Me.Marketing_Organisation_Tray.MarketingOrg_Tray = Me.txtName.Text
                ' SelectedValue holds a Guid because ValueMember was set to "ID" in Load.
                Me.Marketing_Organisation_Tray.TrayType = CType(Me.cboTray.SelectedValue, System.Guid)

                Me.Marketing_Organisation_Tray.Save()

                ' Setting DialogResult closes the modal dialog, and it is reached only when Save
                ' did not throw.
                Me.DialogResult = System.Windows.Forms.DialogResult.OK

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Marketing_Oganisation.frmMarketing_Organisation_Product_Details.cmdSave_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub

End Class
