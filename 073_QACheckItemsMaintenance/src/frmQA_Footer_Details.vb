''' <summary>
''' Edits one QA footer record in a modal dialog. The caller passes the user and the footer through
''' the ShowDialog overload. Load copies the footer's fields into the controls, and Save copies them
''' back and saves the record. When the default box is ticked, Save also writes the footer text into
''' the report setting of each ticked report type. The QA check option shows or hides the
''' pallet-type group, and Load also calls its handler directly. Each handler shows any error in a
''' message box and logs it against the current user.
''' </summary>
Public Class frmQA_Footer_Details

#Region "Declarations"

    Protected User As DalviTra.User
    Protected QA_Footer As DalviTra.QA_Footer

#End Region

#Region "Functions"

    ''' <summary>
    ''' Stores the footer and user before showing the form, because Load reads both fields as soon
    ''' as the base ShowDialog runs. The result is OK only when Save sets DialogResult.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal User_ As DalviTra.User, ByVal QA_Footer_ As DalviTra.QA_Footer) As DialogResult
        QA_Footer = QA_Footer_
        User = User_
        Return MyBase.ShowDialog()
    End Function

#End Region

#Region "Events"

    Private Sub frmQA_Footer_Details_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' An empty ID marks a footer not yet saved. It starts with the QA check option ticked
            ' and every other control at its designer value.
            If QA_Footer.ID = Guid.Empty Then
                lblFooter.Text = "NEW FOOTER"
                optQACheck.Checked = True
                ' Called directly so the pallet group's visibility matches the option even when
                ' setting Checked raises no CheckedChanged, which happens when the option already
                ' held that value.
                optQACheck_CheckedChanged(Me, e)
            Else
                txtFooter.Text = QA_Footer.QA_Footer_Text
                chkDefault.Checked = QA_Footer.Default_Footer
                optQACheck.Checked = QA_Footer.QAPallet
                optRawPallet.Checked = QA_Footer.RawPallet
                ' The record has no finished-pallet flag, so a QA pallet that is not raw is shown
                ' as finished. For example, QAPallet True with RawPallet False ticks the finished
                ' option.
                If QA_Footer.QAPallet AndAlso QA_Footer.RawPallet = False Then
                    optFinishedPallet.Checked = True
                End If
                optShelfLife.Checked = QA_Footer.ShelfLife
                optLabelChecks.Checked = QA_Footer.LabelChecks
                optHaulageManifest.Checked = QA_Footer.HaulageManifest
                optPositiveRelease.Checked = QA_Footer.PositiveRelease
                lblFooter.Text = "EXISTING FOOTER"
                ' Syncs the pallet group's visibility with the loaded QA check value, as for a new
                ' footer.
                optQACheck_CheckedChanged(Me, e)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Check_Items_Maintenance.frmQA_Footers.frmQA_Footer_Details_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(User, ex)
        End Try
    End Sub

    Private Sub frmQA_Footer_Details_Closed(sender As Object, e As EventArgs) Handles MyBase.Closed
        Dispose()
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Try
            QA_Footer.QA_Footer_Text = txtFooter.Text
            QA_Footer.LastModifiedBy = User.ID
            QA_Footer.Default_Footer = chkDefault.Checked
            QA_Footer.ShelfLife = optShelfLife.Checked
            QA_Footer.HaulageManifest = optHaulageManifest.Checked
            QA_Footer.LabelChecks = optLabelChecks.Checked
            QA_Footer.QAPallet = optQACheck.Checked
            QA_Footer.PositiveRelease = optPositiveRelease.Checked
            ' The raw flag is only taken from the form for QA check footers; any other type saves
            ' RawPallet as False.
            If optQACheck.Checked = False Then
                QA_Footer.RawPallet = False
            Else
                QA_Footer.RawPallet = optRawPallet.Checked
            End If

            QA_Footer.Save()


            ' With the default box ticked, the text becomes the default footer setting for each
            ' ticked type. Each setting is picked by a section and name pair and saved with the
            ' user. For QA footers, a ticked finished option picks the Finished setting and
            ' anything else picks the Raw one, so only one of these two blocks runs.
            If optQACheck.Checked AndAlso optFinishedPallet.Checked AndAlso chkDefault.Checked Then
                Dim QA_Pallet_Footer_Finished_Default = New DalviTra.Settings_Reports("QA Checks", "QA Checks Main Footer - Finished")
                QA_Pallet_Footer_Finished_Default.Value = txtFooter.Text
                QA_Pallet_Footer_Finished_Default.Save(User)
            End If

            If optQACheck.Checked AndAlso optFinishedPallet.Checked = False AndAlso chkDefault.Checked Then
                Dim QA_Pallet_Footer_Raw_Default = New DalviTra.Settings_Reports("QA Checks", "QA Checks Main Footer - Raw")
                QA_Pallet_Footer_Raw_Default.Value = txtFooter.Text
                QA_Pallet_Footer_Raw_Default.Save(User)
            End If

            If optShelfLife.Checked AndAlso chkDefault.Checked Then
                Dim Shelf_Life_Footer = New DalviTra.Settings_Reports("Shelf Life", "Shelf Life Footer")
                Shelf_Life_Footer.Value = txtFooter.Text
                Shelf_Life_Footer.Save(User)
            End If

            If optHaulageManifest.Checked AndAlso chkDefault.Checked Then
                Dim Haulage_Manifest_Footer = New DalviTra.Settings_Reports("Haulage Manifest", "Haulage Manifest Footer")
                Haulage_Manifest_Footer.Value = txtFooter.Text
                Haulage_Manifest_Footer.Save(User)
            End If

            If optLabelChecks.Checked AndAlso chkDefault.Checked Then
                Dim Label_Checks_Footer = New DalviTra.Settings_Reports("Label Checks", "Label Checks Footer")
                Label_Checks_Footer.Value = txtFooter.Text
                Label_Checks_Footer.Save(User)
            End If

            If optPositiveRelease.Checked AndAlso chkDefault.Checked Then
                Dim Positive_Release_Footer = New DalviTra.Settings_Reports("Positive Release", "Positive Release Footer")
                Positive_Release_Footer.Value = txtFooter.Text
                Positive_Release_Footer.Save(User)
            End If

            ' Setting DialogResult closes the modal form and returns OK to the caller. After an
            ' exception it is not set, so the dialog stays open for another try.
            DialogResult = System.Windows.Forms.DialogResult.OK

        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Check_Items_Maintenance.frmQA_Footers.cmdSave_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(User, ex)
        End Try
    End Sub

    Private Sub txtFooter_TextChanged(sender As Object, e As EventArgs) Handles txtFooter.TextChanged

    End Sub

    Private Sub chkDefault_CheckedChanged(sender As Object, e As EventArgs) Handles chkDefault.CheckedChanged

    End Sub

    Private Sub optQACheck_CheckedChanged(sender As Object, e As EventArgs) Handles optQACheck.CheckedChanged
        Try
            ' The pallet-type group is visible only while QA check is the chosen option.
            If optQACheck.Checked = True Then
                grpQACheck.Visible = True
            Else
                grpQACheck.Visible = False
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Check_Items_Maintenance.frmQA_Footers.optQACheck_CheckedChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(User, ex)
        End Try
    End Sub

#End Region

End Class
