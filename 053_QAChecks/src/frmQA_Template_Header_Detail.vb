' A modal form edits one QA template header. ShowDialog stores the caller's template and user;
' Load then fills the check-type list and, for an existing template, copies its fields into the
' controls. Save writes the controls back into that template object and calls its Save. The Items
' button runs the save handler before opening the item list for the same template.
Imports DalviTra
Imports PritaRia
Imports EvtaVio

Public Class frmQA_Template_Header_Detail
    Protected Template As QA_Template_Header

    Protected User As DalviTra.User

    ''' <summary>
    ''' The ID argument is not read. Template and User must be set before MyBase.ShowDialog, because
    ''' Load reads both of them.
    ''' </summary>
    Public Overloads Function ShowDialog(ID As Guid, Template_ As QA_Template_Header, User_ As DalviTra.User) As DialogResult
        User = User_
        Template = Template_
        Return MyBase.ShowDialog
    End Function

    ''' <summary>
    ''' Disposing on close means this instance cannot be shown a second time.
    ''' </summary>
    Private Sub frmQA_Template_Header_Detail_Closed(sender As Object, e As EventArgs) Handles MyBase.Closed
        DialogResult = DialogResult.OK
        Dispose()
    End Sub


    Private Sub frmQA_Template_Header_Detail_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            cboCheckType.DataSource = QA_Types_Of_Check.List
            cboCheckType.ValueMember = "ID"
            cboCheckType.DisplayColumns = "Name"

            ' An empty ID swaps in a new header, so later saves go to that new object and not to
            ' the one the caller passed.
            If (Me.Template.ID = Guid.Empty) Then
                Template = New QA_Template_Header
                Me.Label1.Text = "New Template"
            Else
                Me.Label1.Text = Me.Template.Name
                Me.txtName.Text = Me.Template.Name

                LoadData()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "frmQA_Template_Header_Detail.frmQA_Template_Header_Detail_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(User, ex)
        End Try
    End Sub

    Protected Sub LoadData()
        Try
            With Me.Template
                Me.txtName.Text = .Name
                ' The combo matches this against its "ID" value member, so CheckType must hold a
                ' check-type ID.
                Me.cboCheckType.SelectedValue = .CheckType
                Me.chkEnabled.Checked = .Enabled
                Me.txtReportFooter.Text = .ReportFooter
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "frmQA_Template_Header_Detail.LoadData", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(User, ex)
        End Try
    End Sub

    Private Sub txtName_TextChanged(sender As Object, e As EventArgs) Handles txtName.TextChanged
        Try
            ' The indicator follows the same rule as save: any non-empty name shows green.
            If (Me.txtName.Text.Length > 0) Then
                Me.imgName_Left.Image = My.Resources.GreenLight_Left
                Me.imgKeyCheckRight.Image = My.Resources.GreenLight_Right
            Else
                Me.imgName_Left.Image = My.Resources.RedLight_Left
                Me.imgKeyCheckRight.Image = My.Resources.RedLight_Right
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Try
            ' With an empty name, save returns silently, with no message and no dialog result.
            If (Me.txtName.Text.Length <= 0) Then
                Return
            End If

            ' Licensing is decided by display text: a type named, say, "Outer Packaging" matches
            ' in any case and needs the packaging module.
            If (cboCheckType.Text.ToUpper.Contains("PACKAGING") AndAlso Not PritaRia.Licensed_Modules.PackagingChecks) Then
                MessageBox.Show(PritaRia.Licensed_Modules.Not_Licensed_Module_Message, "Licence Invalid", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return
            End If

            With Me.Template
                .Name = Me.txtName.Text
                .CheckType = Me.cboCheckType.SelectedValue
                .Enabled = Me.chkEnabled.Checked
                .LastModifiedBy = Me.User.ID
                .ReportFooter = txtReportFooter.Text
                .Save()
            End With

            ' Only a real button click closes the dialog with OK. When cmdItems calls this with
            ' sender Me, the form stays open.
            If (sender Is Me.cmdSave) Then
                DialogResult = Windows.Forms.DialogResult.OK
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "frmQA_Template_Header_Detail.cmdSave_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(User, ex)
        End Try
    End Sub

    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    Private Sub cmdItems_Click(sender As Object, e As EventArgs) Handles cmdItems.Click
        Try
            If (cboCheckType.Text.ToUpper.Contains("PACKAGING") AndAlso Not PritaRia.Licensed_Modules.PackagingChecks) Then
                MessageBox.Show(PritaRia.Licensed_Modules.Not_Licensed_Module_Message, "Licence Invalid", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return
            End If

            ' This saves first so the item list sees current header values. If the name is empty,
            ' the save returns early and the list still opens.
            cmdSave_Click(Me, e)

            frmQA_Template_Detail_List.ShowDialog(Template, User)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "frmQA_Template_Header_Detail.cmdItems_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(User, ex)
        End Try
    End Sub
End Class
