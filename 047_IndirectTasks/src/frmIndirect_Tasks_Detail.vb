' A detail dialog for viewing and editing one indirect labour task. Callers open it through the
' Show or ShowDialog overloads, which store the current user and the task before the form loads.
' The Load handler copies the task's fields into the controls, and the Save button copies them
' back and calls the task's own Save. The current user is also passed to exception logging.
Imports Interfaces
Imports DalviTra

Public Class frmIndirect_Tasks_Detail
    Inherits System.Windows.Forms.Form

#Region "Variable Declarations"
    Private Property CurrentUser As DalviTra.User
    Private Property IndirectTask As DalviTra.Labour_Indirect_Tasks
#End Region

#Region "Overrides"
    ''' <summary>
    ''' The user and task must be set before MyBase.ShowDialog, because showing the form raises
    ''' Load, which reads them.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal _Owner As Form, ByVal _CurrentUser As DalviTra.User, ByVal _IndirectTask As DalviTra.Labour_Indirect_Tasks) As System.Windows.Forms.DialogResult
        CurrentUser = _CurrentUser
        IndirectTask = _IndirectTask
        Me.Owner = _Owner

        Return MyBase.ShowDialog()
    End Function

    Public Overloads Sub Show(ByVal _Owner As Form, ByVal _CurrentUser As DalviTra.User, ByVal _IndirectTask As DalviTra.Labour_Indirect_Tasks)
        CurrentUser = _CurrentUser
        IndirectTask = _IndirectTask
        Me.Owner = _Owner

        MyBase.Show()
    End Sub
#End Region

#Region "Form Handles"
    Private Sub frmIndirect_Tasks_Detail_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Try
            ' A task with an empty ID is treated as new, so the controls keep their designer
            ' defaults.
            If Not IndirectTask Is Nothing AndAlso IndirectTask.ID <> Guid.Empty Then
                Me.txtName.Text = IndirectTask.Name
                Me.txtAccountingCode.Text = IndirectTask.AccountingCode
                Me.chkEnabled.Checked = IndirectTask.Enabled
                Me.chkIncludeInCostings.Checked = IndirectTask.IncludeInCostings
                Me.txtExport_Labour_ID.Text = IndirectTask.Export_Labour_ID

            End If
        Catch ex As Exception
            ErrorMessageBox.Show(ex, "Labour.Indirect_Tasks.frmIndirect_Tasks_Detail.Load", My.Resources.Strings.ErrorTitle)
            Log.Exception(CurrentUser, ex)

        End Try
    End Sub

    Private Sub cmdSave_Click(sender As System.Object, e As System.EventArgs) Handles cmdSave.Click
        Try
            ' Name is the only field checked; an empty name shows a message and leaves the form
            ' open without touching the task.
            If Me.txtName.Text <> String.Empty Then
                ' Edits are written into IndirectTask before Save runs, so they remain on it even
                ' when the save fails.
                IndirectTask.AccountingCode = Me.txtAccountingCode.Text
                IndirectTask.Name = Me.txtName.Text
                IndirectTask.Enabled = Me.chkEnabled.Checked
                IndirectTask.IncludeInCostings = Me.chkIncludeInCostings.Checked
                IndirectTask.Export_Labour_ID = Me.txtExport_Labour_ID.Text


                Dim saveResult As WELTERA_Functions.Save_Return_Struct = IndirectTask.Save(CurrentUser)
                If saveResult.Status = WELTERA_Functions.Save_Return_Status.Failed Then
                    MessageBox.Show(String.Format(My.Resources.Strings.SaveFailedGeneral, Environment.NewLine, saveResult.Message), My.Resources.Strings.SaveFailedCaption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    ' Leaving here keeps the form open so the user can correct the values and save
                    ' again.
                    Exit Sub
                End If

                ' Setting DialogResult closes a form opened with ShowDialog and returns OK to the
                ' caller.
                Me.DialogResult = System.Windows.Forms.DialogResult.OK

            Else
                MessageBox.Show(My.Resources.Strings.NameRequiredField, My.Resources.Strings.SaveFailedCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)

            End If

        Catch ex As Exception
            ErrorMessageBox.Show(ex, "Labour.Indirect_Tasks.frmIndirect_Tasks_Detail.Load", My.Resources.Strings.ErrorTitle)
            Log.Exception(CurrentUser, ex)

        End Try
    End Sub
#End Region

End Class
