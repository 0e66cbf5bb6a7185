' A modal dialog that creates or edits one detail under a QA check item header. Callers pick a
' ShowDialog overload, which loads the header (and, for edits, the existing detail) from Guids and
' stores the user before the form opens. Load then fills the controls from the detail, or sets up
' a blank one when there is none. cmdSave copies the controls back, creating the detail under the
' header if needed, saves it and returns OK. Each handler shows errors in a message box and logs
' them against frmQA_Check_Types.CurrentUser, not this form's user.
Imports DalviTra

Imports Common_Tasks

Public Class frmQA_Check_Details
    Inherits System.Windows.Forms.Form


    Protected CurrentUser As User
    Protected QA_Check_Item As QA_Check_Item
    Protected QA_Check_Item_Detail As QA_Check_Item_Detail

    ''' <summary>
    ''' Add mode leaves QA_Check_Item_Detail as Nothing, which Load and cmdSave both treat as a new
    ''' detail. The fields are set before MyBase.ShowDialog because Load runs inside that call.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal User_ As User, ByVal CheckItemHeader As Guid) As System.Windows.Forms.DialogResult

        Me.QA_Check_Item = New QA_Check_Item(CheckItemHeader)


        Me.CurrentUser = User_

        Return MyBase.ShowDialog()
    End Function
    ''' <summary>
    ''' Edit mode still needs the header, because Load reads its SystemEntry flag.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal User_ As User, ByVal CheckItemHeader As Guid, ByVal CheckDetail As Guid) As System.Windows.Forms.DialogResult

        Me.QA_Check_Item = New QA_Check_Item(CheckItemHeader)

        Me.QA_Check_Item_Detail = New QA_Check_Item_Detail(CheckDetail)

        Me.CurrentUser = User_

        Return MyBase.ShowDialog()
    End Function


    Private Sub frmQA_Check_Details_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        ' The form disposes itself once closed, so each dialog needs a fresh instance.
        MyBase.Dispose()
    End Sub

    Private Sub frmQA_Check_Details_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try

            'Init if we want to 
            If Me.QA_Check_Item_Detail Is Nothing Then

                Me.lblDetail.Text = "NEW DETAIL"

                Me.numSortOrder.Value = 0

            Else

                'Textboxes etc
                Me.txtName.Text = Me.QA_Check_Item_Detail.Name

                Me.chkEnabled.Checked = Me.QA_Check_Item_Detail.Enabled

                Me.lblDetail.Text = Me.QA_Check_Item_Detail.Name

                Me.chkMandatory.Checked = Me.QA_Check_Item_Detail.MandatoryComment



                Me.numSortOrder.Value = Me.QA_Check_Item_Detail.SortOrder

                Me.txtManagementComment.Text = Me.QA_Check_Item_Detail.ManagementComment

                ' Checking this box fires chkUseTimedCheck_CheckedChanged, which resets the hours
                ' to 1. The next line must come after it so the stored value wins.
                Me.chkUseTimedCheck.Checked = Me.QA_Check_Item_Detail.UseTimedChecks

                Me.numHoursBetweenCheck.Value = Me.QA_Check_Item_Detail.HoursBetweenCheck


                ' Repeated here because CheckedChanged only fires on a change. A stored False on a
                ' box that starts unchecked would otherwise leave the hours control in its
                ' designer state.
                If Me.chkUseTimedCheck.Checked = False Then

                    Me.numHoursBetweenCheck.Enabled = False

                Else

                    Me.numHoursBetweenCheck.Enabled = True
                End If

                ' For system headers the Enabled flag is locked, but only when editing; a new
                ' detail under a system header keeps the checkbox usable.
                If Me.QA_Check_Item.SystemEntry = True Then

                    Me.chkEnabled.Enabled = False
                End If

            End If


            Me.txtName.Focus()


        Catch ex As Exception

            MessageBox.Show(ex.Message, "QA_Check_Items_Maintenance.frmQA_Check_Details.frmQA_Check_Details_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(frmQA_Check_Types.CurrentUser, ex)
        End Try
    End Sub

    Private Sub txtName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtName.TextChanged


        Try

            ' The light pair shows green for any non-empty name and red for an empty one, matching
            ' the only rule cmdSave checks.
            If Me.txtName.Text.Length > 0 Then

                Me.imgName_Left.Image = My.Resources.GreenLight_Left
                Me.imgName_Right.Image = My.Resources.GreenLight_Right
            Else

                Me.imgName_Left.Image = My.Resources.RedLight_Left
                Me.imgName_Right.Image = My.Resources.RedLight_Right
            End If

        Catch ex As Exception

            MessageBox.Show(ex.Message, "QA_Check_Items_Maintenance.frmQA_Check_Details.txtName_TextChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(frmQA_Check_Types.CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click

        Try
            'Are we at the business end of saving ?
            If Me.txtName.Text.Length > 0 Then


                ' Reached only with a non-empty name. With an empty name the click does nothing,
                ' shows no message and leaves the dialog open.
                If Me.QA_Check_Item_Detail Is Nothing Then

                    Me.QA_Check_Item_Detail = New QA_Check_Item_Detail


                    ' Only a new detail is linked to the header; an existing one keeps the header
                    ' it was loaded with.
                    Me.QA_Check_Item_Detail.ItemHeader = Me.QA_Check_Item.ID

                End If

                Me.QA_Check_Item_Detail.Name = Me.txtName.Text

                ' LoggedBy is overwritten with the current user on every save, edits included.
                Me.QA_Check_Item_Detail.LoggedBy = Me.CurrentUser.ID

                Me.QA_Check_Item_Detail.Enabled = Me.chkEnabled.Checked

                Me.QA_Check_Item_Detail.MandatoryComment = Me.chkMandatory.Checked

                Me.QA_Check_Item_Detail.SortOrder = Me.numSortOrder.Value

                Me.QA_Check_Item_Detail.ManagementComment = Me.txtManagementComment.Text

                Me.QA_Check_Item_Detail.UseTimedChecks = Me.chkUseTimedCheck.Checked

                Me.QA_Check_Item_Detail.HoursBetweenCheck = Me.numHoursBetweenCheck.Value

                Me.QA_Check_Item_Detail.Save()

                ' Setting DialogResult ends the modal loop, so the caller's ShowDialog returns OK
                ' and FormClosed then disposes the form.
                Me.DialogResult = Windows.Forms.DialogResult.OK

            End If

        Catch ex As Exception

            MessageBox.Show(ex.Message, "QA_Check_Items_Maintenance.frmQA_Check_Details.cmdSave_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(frmQA_Check_Types.CurrentUser, ex)
        End Try
    End Sub


    Private Sub chkUseTimedCheck_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUseTimedCheck.CheckedChanged

        Try

            'Enable dis
            If Me.chkUseTimedCheck.Checked = True Then

                Me.numHoursBetweenCheck.Enabled = True

                ' Turning timing on always starts the interval at 1 hour. Turning it off keeps the
                ' last value, which cmdSave still stores.
                Me.numHoursBetweenCheck.Value = 1
            Else

                Me.numHoursBetweenCheck.Enabled = False
            End If

        Catch ex As Exception

            MessageBox.Show(ex.Message, "QA_Check_Items_Maintenance.frmQA_Check_Details.chkUseTimedCheck_CheckedChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(frmQA_Check_Types.CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click

    End Sub
End Class
