''' <summary>
''' Lets a Supervisor or Admin pick a product group, list that group's amber QA pallets, tick some
''' of them and, with a typed reason, set each ticked pallet's QA status override and save it. After
''' saving, it logs the reason against each pallet and emails a summary to the recipients in a
''' stored setting. CurrentUser must be set by the Show or ShowDialog overloads before Load runs.
''' Changing the combo calls LoadData, which rebuilds dvQAChecks and calls AddFormatColumns. Save
''' reads the change set of that same table.
''' </summary>
Public Class frmQA_Amber_Status_Override
    ''' <summary>
    ''' Load calls IsInRole on this and every error handler logs against it, so the form must be
    ''' opened through the overloads below rather than the base Show methods.
    ''' </summary>
    Private CurrentUser As DalviTra.User
    ''' <summary>
    ''' Stays Nothing until a product group with a Guid value has been loaded, which cmdSave checks.
    ''' Each LoadData call replaces it with a view over a new table.
    ''' </summary>
    Private dvQAChecks As DataView

#Region "Form Shows"

    ''' <summary>
    ''' Shadows hides the base ShowDialog, so a caller holding the base Form type would skip setting
    ''' the user.
    ''' </summary>
    Public Shadows Function ShowDialog(User As DalviTra.User) As DialogResult
        CurrentUser = User
        Return MyBase.ShowDialog
    End Function

    Public Shadows Sub Show(User As DalviTra.User)
        CurrentUser = User
        MyBase.Show()
    End Sub

#End Region

#Region "Form Events"

    ''' <summary>
    ''' Binding the combo can raise SelectedIndexChanged before the role check, so data may already
    ''' be loaded when an unauthorised user is shown the message and the form closes.
    ''' </summary>
    Private Sub frmQA_Amber_Status_Override_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            'Load Product Groups
            cboProductGroups.DataSource = DalviTra.Product_Group.ProductGroups(Nothing, Nothing, Nothing, Nothing)
            cboProductGroups.DisplayMember = "Name"
            cboProductGroups.ValueMember = "ID"
            'Check user has clearance
            If Not CurrentUser.IsInRole("Supervisor") AndAlso Not CurrentUser.IsInRole("Admin") Then
                MessageBox.Show(My.Resources.Strings.NotInRole_Body, My.Resources.Strings.NotInRole_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.Close()
            End If
        Catch ex As Exception
            Interfaces.ErrorMessageBox.Show(ex, "QA_Checks.frmQA_Amber_Status_Override_Load", My.Resources.Strings.ErrorTitle)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub frmQA_Amber_Status_Override_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        MyBase.Dispose()
    End Sub


#End Region

#Region "Methods"

    Private Sub LoadData()
        Try
            ' Unbinding first makes the grid generate its columns again from the new table.
            dgPallets.DataSource = Nothing
            ' SelectedValue is a Guid here because the combo handler only calls this when its type
            ' is Guid.
            dvQAChecks = New DataView(DalviTra.QA_Product_Check.AmberList(cboProductGroups.SelectedValue))
            ' The two columns are added to the freshly returned table. Update starts as DBNull,
            ' which the save filter does not treat as ticked. Spacer only exists so it can fill
            ' the spare grid width.
            dvQAChecks.Table.Columns.Add("Update", GetType(Boolean))
            dvQAChecks.Table.Columns.Add("Spacer")
            dgPallets.DataSource = dvQAChecks
            AddFormatColumns()
            AddHandler dgPallets.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp
        Catch ex As Exception
            Interfaces.ErrorMessageBox.Show(ex, "QA_Checks.LoadData", My.Resources.Strings.ErrorTitle)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cboProductGroups_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboProductGroups.SelectedIndexChanged
        Try
            ' While DataSource is being bound and ValueMember is not yet set, SelectedValue can be
            ' a whole row object or Nothing. This check skips loading until it is a real group ID.
            If cboProductGroups.SelectedValue IsNot Nothing AndAlso cboProductGroups.SelectedValue.GetType Is GetType(Guid) Then
                LoadData()
            End If
        Catch ex As Exception
            Interfaces.ErrorMessageBox.Show(ex, "QA_Checks.cboProductGroups_SelectedIndexChanged", My.Resources.Strings.ErrorTitle)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Add column formating for better user read
    ''' </summary>
    Private Sub AddFormatColumns()
        Try
            ' The Spacer column exists even when no rows come back, but it is only stretched and
            ' blanked when there are rows.
            If dgPallets.Rows.Count > 0 Then
                'Auto Fill the Spacer column
                dgPallets.Columns("Spacer").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                dgPallets.Columns("Spacer").HeaderText = String.Empty
            End If
            'Hide ID Columns
            For Each c As DataGridViewColumn In dgPallets.Columns
                ' Hiding the Guid columns keeps ID out of view while leaving it in the table for
                ' cmdSave to build each Pallet.
                If c.ValueType Is GetType(Guid) Then
                    c.Visible = False
                End If
            Next

            'Reformat the decimal columns
            For Each c As DataGridViewColumn In dgPallets.Columns
                If c.ValueType Is GetType(Decimal) Then
                    c.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    c.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                ElseIf c.ValueType Is GetType(Integer) Then
                    c.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    c.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                End If
            Next

            'Make the non editable cells a different colour
            If dgPallets.Rows.Count > 0 Then
                For Each c As DataGridViewColumn In dgPallets.Columns
                    ' The name test ignores case, so only the Update column stays editable. Every
                    ' other column is locked and tinted to show it cannot be changed.
                    If c.Name.ToUpper <> "UPDATE" Then
                        c.ReadOnly = True
                        c.DefaultCellStyle.BackColor = Color.MistyRose
                    Else
                        ' The Update column is tinted only when something has already made it
                        ' read-only.
                        If c.ReadOnly Then c.DefaultCellStyle.BackColor = Color.MistyRose
                    End If
                Next
            End If
        Catch ex As Exception
            Interfaces.ErrorMessageBox.Show(ex, "QA_Checks.AddFormatColumns", My.Resources.Strings.ErrorTitle)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdSearch_Click(sender As Object, e As EventArgs) Handles cmdSearch.Click
        Try
            Cursor = Cursors.WaitCursor
            If dgPallets.DataSource IsNot Nothing Then
                Dim dv As DataView = CType(dgPallets.DataSource, DataView)
                ' The filter applies to the view alone. SelectAll and cmdSave work on the
                ' underlying table, so rows hidden by a search are still included.
                dv.RowFilter = DalviTra.WELTERA_Functions.Search(dv, txtSearch.Text)
            End If
            txtSearch.Focus()
        Catch ex As Exception
            Interfaces.ErrorMessageBox.Show(ex, "QA_Checks.cmdSearch_Click", My.Resources.Strings.ErrorTitle)
            DalviTra.Log.Exception(CurrentUser, ex)
        Finally
            Cursor = Cursors.Arrow
        End Try
    End Sub

    Private Sub chkUpdateAll_CheckedChanged(sender As Object, e As EventArgs) Handles chkUpdateAll.CheckedChanged
        Try
            ' Ticking Update All sets every row in the table, including rows hidden by the current
            ' search.
            SelectAll(chkUpdateAll.Checked)
        Catch ex As Exception
            Interfaces.ErrorMessageBox.Show(ex, "QA_Checks.chkUpdateAll_CheckedChanged", My.Resources.Strings.ErrorTitle)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Selects or deselects all checkboxes in the datagrid
    ''' </summary>
    ''' <param name="Update">Set all to true/ false</param>
    Private Sub SelectAll(Update As Boolean)
        Try
            Cursor = Cursors.WaitCursor
            For Each row As DataRow In dvQAChecks.Table.Rows
                row("Update") = Update
            Next
        Catch ex As Exception
            Interfaces.ErrorMessageBox.Show(ex, "QA_Checks.SelectAll", My.Resources.Strings.ErrorTitle)
            DalviTra.Log.Exception(CurrentUser, ex)
        Finally
            Cursor = Cursors.Arrow
        End Try
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Try
            Dim dt As DataTable
            ' Any non-empty text passes, including spaces only.
            If txtReason.Text.Length > 0 Then
                imgReason_Left.Image = My.Resources.GreenLight_Left
                imgReason_Right.Image = My.Resources.GreenLight_Right
                Cursor = Cursors.WaitCursor
                If dvQAChecks Is Nothing Then Exit Sub
                ' GetChanges returns only rows whose Update cell was edited or set, or Nothing
                ' when none were. In that case the method leaves without saving or emailing, and
                ' Finally still resets the cursor.
                dt = dvQAChecks.Table.GetChanges
                If dt Is Nothing Then Exit Sub
                ' Only rows whose Update value is True match. For example, if three rows changed,
                ' two are ticked and one was ticked and then cleared, two pallets are saved.
                For Each dr As DataRow In dt.Select("[Update]=1")
                    Dim pallet As New DalviTra.Pallet(New Guid(dr("ID").ToString))
                    pallet.QAStatusOverride = True
                    Dim result As DalviTra.WELTERA_Functions.Save_Return_Struct = pallet.Save(CurrentUser.ID, False, False)
                    ' The first failure stops the loop. Pallets saved before it stay saved, but
                    ' AcceptChanges, the reload, the email and clearing the reason are all
                    ' skipped.
                    If result.Status = DalviTra.WELTERA_Functions.Save_Return_Status.Failed Then
                        MessageBox.Show(result.Message, My.Resources.Strings.Save_Failed, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                    ' The log entry is written only after that pallet's save has not failed, with
                    ' the reason inserted into the resource template.
                    pallet.Log(CurrentUser, String.Format(My.Resources.Strings.Amber_Override_Reason, txtReason.Text), "Supervisor Override - Despatch", "")
                Next
                ' AcceptChanges clears the change marks on the old table. LoadData then fetches a
                ' new list, while dt keeps its own copy of the changed rows for the email.
                dvQAChecks.Table.AcceptChanges()
                LoadData()
            Else
                MessageBox.Show(My.Resources.Strings.Reason_Text_Missing_Body, My.Resources.Strings.Reason_Text_Missing_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                imgReason_Left.Image = My.Resources.RedLight_Left
                imgReason_Right.Image = My.Resources.RedLight_Right
                Exit Sub
            End If

            'Email
            Dim email As New DalviTra.Email
            email.Subject = DalviTra.Template.TemplateValue("QA Bulk Amber Overrides")
            email.HTML = True
            Dim body As New Text.StringBuilder
            body.AppendLine(String.Format(DalviTra.Template.TemplateValue("QA_Bulk_Amber_Override_Body"), CurrentUser.Name))
            ' The email lists every row in the change set dt, not only the rows matched by the
            ' Update filter above.
            For Each dr As DataRow In dt.Rows
                'Build the email meat
                body.AppendLine($"<strong>{My.Resources.Strings.Amber_QA_Override_Email_Body_Pallet_Desc}</strong> {dr("Pallet Number")}<br/>")
                body.AppendLine($"<strong>{My.Resources.Strings.Amber_QA_Override_Email_Body_Product_Code}</strong> {dr("Product Code")}<br/>")
                body.AppendLine($"<strong>{My.Resources.Strings.Amber_QA_Override_Email_Body_Product}</strong> {dr("Product")}<br/>")
                body.AppendLine($"<strong>{My.Resources.Strings.Amber_QA_Override_Email_Body_Quantity}</strong> {dr("Current Quantity")}<br/>")
                body.AppendLine("<br/><br/>")
            Next
            body.AppendLine($"<strong>Reason:</strong> {txtReason.Text}<br/>")
            email.Body = body.ToString
            'Add in the standing recipient and send the email
            For Each email_address As String In DalviTra.Settings.Setting("QA_Bulk_Amber_Override_Email", True).Split(";"c)
                If email_address.Contains("@") AndAlso Not email.Recipients.Contains(email_address) Then email.Recipients.Add(email_address)
            Next
            'If we have a recipient then send the email
            If email.Recipients.Count > 0 Then email.Send_Async()
            ' Clearing the text raises TextChanged, which turns the reason lights back to red for
            ' the next batch.
            txtReason.Text = String.Empty
        Catch ex As Exception
            Interfaces.ErrorMessageBox.Show(ex, "QA_Checks.cmdSave_Click", My.Resources.Strings.ErrorTitle)
            DalviTra.Log.Exception(CurrentUser, ex)
        Finally
            Cursor = Cursors.Arrow
        End Try
    End Sub

    Private Sub txtReason_TextChanged(sender As Object, e As EventArgs) Handles txtReason.TextChanged
        Try
            ' The lights follow whether the reason is empty, matching the test cmdSave uses before
            ' saving.
            If txtReason.Text.Length > 0 Then
                imgReason_Left.Image = My.Resources.GreenLight_Left
                imgReason_Right.Image = My.Resources.GreenLight_Right
            Else
                imgReason_Left.Image = My.Resources.RedLight_Left
                imgReason_Right.Image = My.Resources.RedLight_Right
            End If
        Catch ex As Exception
            Interfaces.ErrorMessageBox.Show(ex, "QA_Checks.txtReason_TextChanged", My.Resources.Strings.ErrorTitle)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub
#End Region

End Class
