' Provides a dialog for creating or editing one field labour task. The task's values are copied
' into the controls on load. The name field shows a red or green light depending on whether it is
' empty. Saving writes the controls back to the task and saves it locally. If a partner setting is
' configured, the form then saves a matching API task asynchronously, flagged with whether the
' dialog opened on a task with no ID.
Imports DalviTra

Public Class frmFieldLabour_Tasks_Detail
    Public Property CurrentUser As User

    Protected Property FieldLabour_Task As FieldLabour_Task

    ' Taken when the dialog loaded, so the service is told whether the task had no ID when the
    ' dialog opened.
    Private Opened_As_New As Boolean
    Private isSaving As Boolean

    ''' <summary>
    ''' Load reads both the user and the task, so they must be assigned before the base ShowDialog
    ''' raises Load.
    ''' </summary>
    Public Overloads Function ShowDialog(User As User, FieldLabour_Task_ As FieldLabour_Task) As DialogResult
        CurrentUser = User
        FieldLabour_Task = FieldLabour_Task_
        Return MyBase.ShowDialog
    End Function

    Public Overloads Sub Show(User As User)
        CurrentUser = User
        ' Show always edits a fresh task object, and the caller gets no reference to it or a
        ' dialog result.
        FieldLabour_Task = New FieldLabour_Task
        MyBase.Show()
    End Sub

    Private Sub frmFieldLabour_Tasks_Detail_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Try
            ' Captured at load so it reflects the ID at open time, before the local Save in
            ' cmdSave_Click runs.
            Opened_As_New = FieldLabour_Task.ID = Guid.Empty
            If FieldLabour_Task.ID = Guid.Empty Then
                Me.lblTask.Text = My.Resources.Strings.Field_Labour_Task_New
            Else
                Me.lblTask.Text = FieldLabour_Task.Name
                Me.txtTaskName.Text = FieldLabour_Task.Name
                Me.txtExternalCode.Text = FieldLabour_Task.ExternalCode
                Me.chkEnabled.Checked = FieldLabour_Task.Enabled
                Me.chkUsesRig.Checked = FieldLabour_Task.UsesRig
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "External.Export_Accounts.frmFieldLabour_Tasks_Detail_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdCancel_Click(sender As System.Object, e As System.EventArgs) Handles cmdCancel.Click
        ' Cancel sets no DialogResult, so only a completed save reports OK.
        Me.Dispose()
    End Sub

    Private Sub frmFieldLabour_Tasks_Detail_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    Private Sub txtTaskName_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtTaskName.TextChanged
        Try
            ' Same rule as the save check: an empty name shows red and blocks saving.
            If Me.txtTaskName.Text.Length > 0 Then
                Me.imgName_Left.Image = My.Resources.GreenLight_Left
                Me.imgName_Right.Image = My.Resources.GreenLight_Right
            Else
                Me.imgName_Left.Image = My.Resources.RedLight_Left
                Me.imgName_Right.Image = My.Resources.RedLight_Right
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "External.Export_Accounts.frmFieldLabour_Tasks_Detail.txtTaskName_TextChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Async Sub cmdSave_Click(sender As System.Object, e As System.EventArgs) Handles cmdSave.Click
        ' An Async Sub lets further clicks arrive during the Await, so this flag prevents
        ' overlapping saves; Finally clears it on every exit, including the early Exit Sub.
        If isSaving Then Exit Sub
        isSaving = True
        Try
            If Me.txtTaskName.Text.Length = 0 Then Exit Sub

            Me.FieldLabour_Task.Name = Me.txtTaskName.Text
            Me.FieldLabour_Task.ExternalCode = Me.txtExternalCode.Text
            Me.FieldLabour_Task.LastModifiedBy = Me.CurrentUser.ID
            Me.FieldLabour_Task.Enabled = Me.chkEnabled.Checked
            Me.FieldLabour_Task.UsesRig = Me.chkUsesRig.Checked
            ' The local save happens first, so if the partner push below fails, the local record
            ' stays saved while the dialog stays open.
            Me.FieldLabour_Task.Save()

            Dim Partner_ As String = DalviTra.Settings.Setting("FieldLabourPartner", False)
            If Not String.IsNullOrWhiteSpace(Partner_) Then
                Dim Field_Task As New Eldadex.Field.Labour.Common.Data.API.Field_Task
                Field_Task.ID = Me.FieldLabour_Task.ID
                Field_Task.Name = Me.FieldLabour_Task.Name
                Field_Task.ExternalCode = Me.FieldLabour_Task.ExternalCode
                ' A partner value that is not a valid GUID throws here and is reported by the
                ' Catch below.
                Field_Task.Partner = New Guid(Partner_)
                Field_Task.NewRecordFromExternal = Opened_As_New
                Field_Task.Enabled = Me.FieldLabour_Task.Enabled
                Field_Task.UsesRig = Me.FieldLabour_Task.UsesRig
                Await Field_Task.Save
            End If

            ' OK is reached only after the local save and any partner save have both completed.
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "External.Export_Accounts.frmFieldLabour_Tasks_Detail.cmdSave_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        Finally
            isSaving = False
        End Try
    End Sub

End Class
