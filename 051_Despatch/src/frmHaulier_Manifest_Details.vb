' A modal editor for a single haulier manifest. The caller passes the user and manifest to
' ShowDialog, which stores them before the base dialog runs. Load fills the supplier list and, for
' an existing manifest, copies its values into the controls. Save writes the controls back and
' persists the manifest. Depending on settings, it then re-splits the rate across despatches, or
' for a new manifest runs a vehicle inspection and audit questions, deleting the manifest and
' returning Cancel if either is not completed.
Option Explicit On
Imports System.Windows.Forms

Public Class frmHaulier_Manifest_Details

    ''' <summary>
    ''' Both fields are set only by the ShowDialog overload; Load and Save read them without checks,
    ''' so the base ShowDialog with no arguments leaves them Nothing.
    ''' </summary>
    Protected CurrentUser As DalviTra.User
    Protected Haulier_Manifest As DalviTra.Haulier_Manifest
    ''' <summary>
    ''' Displays the Haulier Manifest Details page as a modal dialog box, passing in the current user
    ''' </summary>
    ''' <param name="User_">The current user</param>
    ''' <param name="Haulier_Manifest_">The Haulier Manifest to display</param>
    Public Shadows Function ShowDialog(ByVal User_ As DalviTra.User, ByVal Haulier_Manifest_ As DalviTra.Haulier_Manifest) As DialogResult
        ' These assignments must come before MyBase.ShowDialog, because the Load event that reads
        ' them fires inside that call.
        Haulier_Manifest = Haulier_Manifest_
        CurrentUser = User_
        Return MyBase.ShowDialog()
    End Function

    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        ' Disposing the form ends the dialog without copying anything back to the manifest.
        Me.Dispose()
    End Sub

    Private Sub frmHaulier_Manifest_Details_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Disposed on every close, so an instance cannot be shown a second time.
        Me.Dispose()
    End Sub

    Private Sub frmHaulier_Manifest_Details_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' The list call receives the manifest's current supplier as one of its arguments; the
            ' view is bound so SelectedValue yields the supplier ID that Save casts to a Guid.
            Dim SuppliersView As DataView = New DataView(DalviTra.Supplier.List(True, False, True, Haulier_Manifest.Supplier, False))
            Me.cboSupplier.DataSource = SuppliersView
            Me.cboSupplier.ValueMember = "ID"
            Me.cboSupplier.DisplayMember = "Name"
            ' An empty ID marks a manifest not yet saved, which keeps the controls' default
            ' values.
            If Haulier_Manifest.ID <> Guid.Empty Then
                Me.cboSupplier.SelectedValue = Haulier_Manifest.Supplier
                Me.txtTrailer.Text = Haulier_Manifest.Trailer
                Me.txtVehicleReg.Text = Haulier_Manifest.VehicleReg
                Me.chkDespatched.Checked = Haulier_Manifest.Despatched
                Me.dtpDespatchDate.Value = Haulier_Manifest.DespatchDate
                Me.txtComments.Text = Haulier_Manifest.Comments
                Me.numRate.Value = Haulier_Manifest.Rate
                ' Once despatched, every field except the rate is locked, so only the rate can
                ' change and trigger a cost re-split on save.
                If Haulier_Manifest.Despatched Then
                    Me.cboSupplier.Enabled = False
                    Me.txtTrailer.Enabled = False
                    Me.txtVehicleReg.Enabled = False
                    Me.chkDespatched.Enabled = False
                    Me.dtpDespatchDate.Enabled = False
                    Me.txtComments.Enabled = False
                End If
            End If
        Catch ex As Exception
            ' The caption names the form and handler; the error is also logged and the form stays
            ' open with whatever had loaded.
            MessageBox.Show(ex.Message, "Despatch.frmHaulier_Manifest_Details.frmHaulier_Manifest_Details_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            Dim callCreateDespatchCostSplit As Boolean = False
            Dim newRecord As Boolean = False
            Dim saveOk As Boolean = True
            ' Newness is captured before Save so the inspection and audit steps below act on the
            ' state the dialog opened with.
            If Haulier_Manifest.ID = Guid.Empty Then
                newRecord = True
            End If
            ' Uses the despatched flag and rate as stored, before the copy below overwrites them:
            ' a despatched manifest stored at 100 with 120 entered sets the split flag, while a
            ' manifest only now being ticked as despatched does not.
            If Haulier_Manifest.Despatched Then
                If Haulier_Manifest.Rate <> Me.numRate.Value Then
                    callCreateDespatchCostSplit = True
                End If
            End If
            Haulier_Manifest.DespatchDate = Me.dtpDespatchDate.Value
            Haulier_Manifest.LastModifiedBy = CurrentUser.ID
            Haulier_Manifest.Supplier = CType(Me.cboSupplier.SelectedValue, Guid)
            Haulier_Manifest.Trailer = Me.txtTrailer.Text
            Haulier_Manifest.VehicleReg = Me.txtVehicleReg.Text
            Haulier_Manifest.Despatched = Me.chkDespatched.Checked
            Haulier_Manifest.Comments = Me.txtComments.Text
            Haulier_Manifest.Rate = Me.numRate.Value
            Haulier_Manifest.Save()

            ' ======================================================================================
            ' Split the rate across each despatch on the manifest if the rate of a despatched
            ' manifest has changed and the AutoCalculateDespatchCostByManifest setting is enabled
            ' ======================================================================================
            If callCreateDespatchCostSplit AndAlso IIf(DalviTra.Settings.Setting("AutoCalculateDespatchCostByManifest", False).ToUpper().Trim() = "TRUE", True, False) Then
                Haulier_Manifest.SplitRateBetweenDespatches(CurrentUser)
            End If

            ' ======================================================================================
            ' If the EnableVehicleInspectionCheck flag is set, get the id of the QA_Facility_Check
            ' held in the SelectedVehicleInspectionCheck setting and display the check items
            ' to the user allowing them to record the results of the check. 
            ' ======================================================================================
            If newRecord AndAlso IIf(DalviTra.Settings.Setting("EnableVehicleInspectionCheck", False).ToUpper() = "TRUE", True, False) Then
                Dim checkId As Guid = Guid.Empty
                ' An unparsable or absent setting leaves checkId empty, which skips the inspection
                ' entirely.
                Guid.TryParse(DalviTra.Settings.Setting("SelectedVehicleInspectionCheck", False), checkId)
                If checkId <> Guid.Empty Then
                    Dim qaCheck As New DalviTra.QA_Check_Item_Detail(checkId)
                    Dim frmQACheckItems As New QA_Facility_Checks.frmQA_Facility_Check_Items

                    Dim checkResult As DialogResult = frmQACheckItems.ShowDialog(CurrentUser, qaCheck)

                    ' The check passes only when the dialog returns OK, an answer header exists,
                    ' it carries no supervisor signature, and every answer row has Passed true; an
                    ' answer table with no rows also passes.
                    If checkResult = Windows.Forms.DialogResult.OK Then
                        If Not frmQACheckItems.QA_Facility_Answer_Header Is Nothing Then
                            If frmQACheckItems.QA_Facility_Answer_Header.SupervisorSignature Is Nothing Then
                                Dim questionsTable As DataTable
                                questionsTable = DalviTra.QA_Facility_Answer_Detail.List(frmQACheckItems.QA_Facility_Answer_Header.ID, Guid.Empty)
                                For Each r As DataRow In questionsTable.Rows
                                    ' CBool accepts text such as True or False; other text throws,
                                    ' reaching the Catch with the manifest already saved and not
                                    ' deleted.
                                    If Not CBool(r("Passed").ToString()) Then
                                        saveOk = False
                                    End If
                                Next
                            Else
                                saveOk = False
                            End If
                        Else
                            saveOk = False
                        End If
                    Else
                        saveOk = False
                    End If

                    ' user has cancelled or failed the vehicle inspection check - delete the manifest record as its not valid
                    ' and return a cancel result
                    If Not saveOk Then
                        ' The manifest was already saved above, so a failed or cancelled check
                        ' removes it rather than leaving an uninspected record.
                        Haulier_Manifest.Delete()
                        MessageBox.Show(My.Resources.Strings.ManifestDeletedVehicleInspectionCheck, My.Resources.Strings.ManifestDeletedCaption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        ' Setting DialogResult closes the modal dialog, and the FormClosed handler
                        ' then disposes it.
                        DialogResult = Windows.Forms.DialogResult.Cancel
                        Exit Sub
                    End If

                    ' The answer header is linked to the manifest only once the inspection has
                    ' passed.
                    frmQACheckItems.QA_Facility_Answer_Header.Manifest = Haulier_Manifest.ID
                    frmQACheckItems.QA_Facility_Answer_Header.Save()
                End If
            End If

            ' ======================================================================================
            ' New records may need to have some audit questions recorded against them at this point
            ' suppress the display of the manifest from this form
            ' ======================================================================================
            If newRecord AndAlso IIf(DalviTra.Settings.Setting("AskManifestQuestionsOnCreation", False).ToUpper().Trim() = "TRUE", True, False) Then
                Dim DespatchAuditCustom As New frmDespatch_Audit_Custom
                Dim auditResult As DialogResult = DespatchAuditCustom.ShowDialog(CurrentUser, Haulier_Manifest, False, False)
                ' The audit dialog is disposed as soon as its result has been read.
                DespatchAuditCustom.Dispose()
                If auditResult <> Windows.Forms.DialogResult.OK Then
                    ' Any answer header already tied to the manifest has its link cleared and is
                    ' saved before the manifest is deleted, so it is not left pointing at a
                    ' removed record.
                    Dim audit As New DalviTra.QA_Facility_Answer_Header(Haulier_Manifest)
                    If audit.ID <> Guid.Empty Then
                        audit.Manifest = Guid.Empty
                        audit.Save()
                    End If
                    Haulier_Manifest.Delete()
                    MessageBox.Show(My.Resources.Strings.ManifestDeletedAuditQuestions, My.Resources.Strings.ManifestDeletedCaption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    DialogResult = Windows.Forms.DialogResult.Cancel
                    Exit Sub
                End If
            End If

            ' Reached only when no step above exited, and closes the dialog with OK.
            DialogResult = Windows.Forms.DialogResult.OK

        Catch ex As Exception
            ' DialogResult is not set here, so the form stays open, though the manifest may
            ' already have been saved.
            MessageBox.Show(ex.Message, "Despatch.frmHaulier_Manifest_Details.cmdSave_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        Finally
            ' Runs on every path, including the Exit Sub branches, so the wait cursor is always
            ' restored.
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub
End Class
