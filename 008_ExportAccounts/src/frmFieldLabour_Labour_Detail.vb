' Edits one labour detail row (a person's on/off times and break minutes) inside a field labour
' header, with the person's reassignment gated behind a checkbox. ShowDialog stores the user,
' detail and header in properties before the form opens, so the Load handler can fill the controls
' from them. Save checks the times against each other and against the header's started/stopped
' window, clears the old person's cost entry if the person changed, copies the controls back onto
' the detail and saves it.
Imports DalviTra
Imports DalviTra.Functions


Public Class frmFieldLabour_Labour_Detail

    ''' <summary>
    ''' Passed to the exception log in every handler, so it should be set by ShowDialog or Show
    ''' before any handler runs.
    ''' </summary>
    Public Property CurrentUser As User
    Protected Property FieldLabour_Labour_Detail As Field_Labour_Detail
    Protected Property FieldLabour_Labour_Header As Field_Labour_Header

    ''' <summary>
    ''' Shows the Form Modally
    ''' </summary>
    Public Overloads Function ShowDialog(User As DalviTra.User,
                                         FieldLabour_Detail_ As DalviTra.Field_Labour_Detail,
                                         FieldLabour_Header_ As DalviTra.Field_Labour_Header) As DialogResult
        Me.CurrentUser = User
        Me.FieldLabour_Labour_Detail = FieldLabour_Detail_
        Me.FieldLabour_Labour_Header = FieldLabour_Header_
        ' The properties must be assigned before this call, because the Load handler reads them as
        ' the form opens.
        Return MyBase.ShowDialog
    End Function

    ''' <summary>
    ''' Shows the Form non modally 
    ''' </summary>
    Public Overloads Sub Show(User As DalviTra.User)
        ' Only the user is set here, so the detail and header properties stay unset for the Load
        ' and Save handlers.
        Me.CurrentUser = User
        MyBase.Show()
    End Sub


    Private Sub frmFieldLabour_Labour_Detail_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try

            lblPerson.Text = FieldLabour_Labour_Detail.FullName
            dtpTimeOn.Value = FieldLabour_Labour_Detail.TimeOn
            dtpTimeOff.Value = FieldLabour_Labour_Detail.TimeOff
            ' The break picker allows 0 to 60, raised to a longer stored break so that it loads
            ' and is saved as it was.
            numBreakTime.Maximum = Math.Max(numBreakTime.Maximum, FieldLabour_Labour_Detail.Break_Time_Minutes)
            numBreakTime.Value = FieldLabour_Labour_Detail.Break_Time_Minutes


            ' ValueMember and DisplayMember are set before DataSource so that the list binds on
            ' the ID and FullName columns from the start.
            Me.cboEmployee.ValueMember = "ID"
            Me.cboEmployee.DisplayMember = "FullName"
            Dim dt As DataTable = DalviTra.FieldLabour_Person.List(True)
            Me.cboEmployee.DataSource = dt
            ' Selecting by value needs the bound table to hold a row whose ID equals the detail's
            ' Person, otherwise nothing is selected.
            Me.cboEmployee.SelectedValue = FieldLabour_Labour_Detail.Person
            ' The person can be changed only after chkChangeEmployee is ticked.
            Me.cboEmployee.Enabled = False
        Catch ex As Exception
            MessageBox.Show(ex.Message, "External.Export_Accounts.frmFieldLabour_Labour_Detail_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        ' DialogResult is never set to OK on this path, so a ShowDialog caller can tell the edit
        ' was abandoned.
        Me.Dispose()
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Try
            ' For example, on 08:00 and off 07:30 gives this warning and leaves without saving
            ' anything.
            If dtpTimeOff.Value < dtpTimeOn.Value Then
                MessageBox.Show(My.Resources.Strings.Field_Labour_StopTime_Before_StartTime_Body, My.Resources.Strings.Field_Labour_StopTime_Before_StartTime_Caption, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            ElseIf dtpTimeOff.Value < Me.FieldLabour_Labour_Header.Time_Started Then
                MessageBox.Show(My.Resources.Strings.Field_Labour_Detail_User_Start_Stop_Times_Outside_Parameters_Body, My.Resources.Strings.Field_Labour_Detail_User_Start_Stop_Times_Outside_Parameters_Caption, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ElseIf dtpTimeOff.Value > Me.FieldLabour_Labour_Header.Time_Stopped Then
                MessageBox.Show(My.Resources.Strings.Field_Labour_Detail_User_Start_Stop_Times_Outside_Parameters_Body, My.Resources.Strings.Field_Labour_Detail_User_Start_Stop_Times_Outside_Parameters_Caption, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ElseIf dtpTimeOn.Value < Me.FieldLabour_Labour_Header.Time_Started Then
                MessageBox.Show(My.Resources.Strings.Field_Labour_Detail_User_Start_Stop_Times_Outside_Parameters_Body, My.Resources.Strings.Field_Labour_Detail_User_Start_Stop_Times_Outside_Parameters_Caption, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ElseIf dtpTimeOn.Value > Me.FieldLabour_Labour_Header.Time_Stopped Then
                MessageBox.Show(My.Resources.Strings.Field_Labour_Detail_User_Start_Stop_Times_Outside_Parameters_Body, My.Resources.Strings.Field_Labour_Detail_User_Start_Stop_Times_Outside_Parameters_Caption, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If

            ''remove the detail from the cost table
            If Me.FieldLabour_Labour_Detail.Person <> CType(Me.cboEmployee.SelectedValue, Guid) Then
                ' This must run before Person is overwritten below, since the cost entry is found
                ' by the old person together with the header's task, crop and job date.
                DalviTra.FieldLabour_Cost.Delete(Me.FieldLabour_Labour_Header.Task, Me.FieldLabour_Labour_Header.Crop, Me.FieldLabour_Labour_Detail.Person, Me.FieldLabour_Labour_Header.Job_Date)
            End If


            FieldLabour_Labour_Detail.TimeOn = dtpTimeOn.Value
            FieldLabour_Labour_Detail.TimeOff = dtpTimeOff.Value
            ' The cast expects the bound ID column to hold a Guid.
            FieldLabour_Labour_Detail.Person = CType(Me.cboEmployee.SelectedValue, Guid)
            FieldLabour_Labour_Detail.Break_Time_Minutes = numBreakTime.Value

            FieldLabour_Labour_Detail.Save()

            ' Setting OK tells the ShowDialog caller that the detail was saved.
            Me.DialogResult = DialogResult.OK
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "External.Export_Accounts.frmFieldLabour_Labour_Detail_Save", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub chkChangeEmployee_CheckedChanged(sender As Object, e As EventArgs) Handles chkChangeEmployee.CheckedChanged
        Try
            ' Enabling follows the checkbox, so untick it to lock the person again.
            If chkChangeEmployee.Checked = True Then
                cboEmployee.Enabled = True
            Else
                cboEmployee.Enabled = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "External.Export_Accounts.frmFieldLabour_Labour_Detail.chkChangeEmployee_CheckedChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub
End Class
