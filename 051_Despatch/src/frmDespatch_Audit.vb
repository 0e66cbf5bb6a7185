''' <summary>
''' Dialog for recording the final despatch checks on a haulier manifest and printing its report.
''' Callers open it through the ShowDialog overload, which stores the user and manifest before the
''' form shows. The Load handler copies the manifest's saved checks into the controls, and locks
''' editing if the manifest is already despatched. Final confirmation writes the controls back to
''' the manifest, saves them through Save_Audit and prints the manifest. Every handler shows any
''' exception with its method name and logs it against CurrentUser.
''' </summary>
Public Class frmDespatch_Audit
    Protected CurrentUser As DalviTra.User
    Protected Haulier_manifest As DalviTra.Haulier_Manifest

    Public Sub New()
        InitializeComponent()
        ' Load is wired here rather than with Handles; the handler reads Haulier_manifest, which
        ' the ShowDialog overload sets before the form is shown.
        AddHandler Load, AddressOf frmDespatch_Audit_Load
    End Sub

    ''' <summary>
    ''' Shadows the base ShowDialog. Opening the form through the base method leaves
    ''' Haulier_manifest Nothing, so the Load handler throws and only reports the error.
    ''' </summary>
    Public Shadows Function ShowDialog(ByVal User_ As DalviTra.User, ByVal Haulier_Manifest_ As DalviTra.Haulier_Manifest) As DialogResult
        Haulier_manifest = Haulier_Manifest_
        CurrentUser = User_

        ' Both fields must be assigned before this call, because Load runs during it.
        Return MyBase.ShowDialog()
    End Function

    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        Try
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Dispose()
        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbCrLf, "Despatch.frmDespatch_Audit.cmdCancel_Click"))
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdFinalConfirm_Click(sender As Object, e As EventArgs) Handles cmdFinalConfirm.Click
        Dim Despatched As Boolean = False

        Try
            Me.Cursor = Cursors.WaitCursor

            ' Answering No leaves Despatched False, but the checks below are still saved and the
            ' manifest is still printed.
            If MessageBox.Show("Is the unit ready to be despached? If you say Yes then no more changes will be allowed", "Confirm Despatch", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                Despatched = True
            End If

            Haulier_manifest.Despatched = Despatched
            Haulier_manifest.KeysOnHook = chkKeysOnHook.Checked
            Haulier_manifest.UnitPresent = chkUnitPresent.Checked
            Haulier_manifest.TrailerClean = chkTrailerClean.Checked
            Haulier_manifest.TimeLoaded = dtpTimeLoaded.Value
            Haulier_manifest.TrailerTemperatureSet = chkTrailerTemperatureSet.Checked
            Haulier_manifest.TrailerTemperatureSetTo = numTrailerTemperature.Value
            Haulier_manifest.ProduceTemperature = numProduceTemperature.Value
            ' Stamps the editing user on the manifest.
            Haulier_manifest.LastModifiedBy = CurrentUser.ID

            Haulier_manifest.Save_Audit()

            'Auto Print the manifest
            cmdPrint_Click(Me, e)

            ' cmdPrint_Click catches its own exceptions, so a failed or skipped print still ends
            ' the dialog with OK. Only an exception in the steps above prevents OK.
            Me.DialogResult = Windows.Forms.DialogResult.OK
        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbCrLf, "Despatch.frmDespatch_Audit.cmdFinalConfirm_Click"))
            DalviTra.Log.Exception(CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub

    Private Sub dtpTimeLoaded_ValueChanged(sender As Object, e As EventArgs) Handles dtpTimeLoaded.ValueChanged
        Try
            ' Keeps the date label in step with the picker; the Load handler sets it the same way.
            lblDespatchDate.Text = dtpTimeLoaded.Value.ToShortDateString
        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbCrLf, "Despatch.frmDespatch_Audit.dtpTimeLoaded_ValueChanged"))
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdPrint_Click(sender As Object, e As EventArgs) Handles cmdPrint.Click
        Dim Report_Path As String
        Dim Copies As Integer = 1

        Try
            Me.Cursor = Cursors.WaitCursor

            ' The template must sit in a Reports folder under the application directory; otherwise
            ' the error box below is shown and nothing prints.
            Report_Path = My.Application.Info.DirectoryPath & "\Reports\Haulier_Manifest.rpt"
            If IO.File.Exists(Report_Path) Then
                Dim Report_Document As New CrystalDecisions.CrystalReports.Engine.ReportDocument
                Dim Report_WithConnectionString As CrystalDecisions.CrystalReports.Engine.ReportDocument

                Try

                Report_Document.Load(Report_Path)
                ' Parameters and images go onto the document returned here, while the Finally
                ' block closes the document loaded above.
                Report_WithConnectionString = Reports.Connections.CrystalConnectionString(Report_Document)

                Report_WithConnectionString.SetParameterValue("@ManifestNumber", Haulier_manifest.ManifestNumber)
                Report_WithConnectionString.SetParameterValue("@CompanyName", DalviTra.Settings.Setting("LicensedTo", False))
                Report_WithConnectionString.SetParameterValue("@CompanyAddress", DalviTra.Settings.Setting("Company Address", False))

                DalviTra.Settings_Reports.AddToReport(Report_WithConnectionString, "ALL", "Company Logo", "imgLogo")
                DalviTra.Settings_Reports.AddToReport(Report_WithConnectionString, "Delivery Manifest", "Top Image 1", "imgTopImage1")
                DalviTra.Settings_Reports.AddToReport(Report_WithConnectionString, "Delivery Manifest", "Top Image 2", "imgTopImage2")
                DalviTra.Settings_Reports.AddToReport(Report_WithConnectionString, "Delivery Manifest", "Top Image 3", "imgTopImage3")

                ' Prints one collated copy; start and end pages of 0 print the whole report.
                Report_WithConnectionString.PrintToPrinter(Copies, True, 0, 0)
                Finally
                    ' Runs even when loading or printing throws, so the report is released before
                    ' the exception reaches the outer Catch.
                    Report_Document.Close()
                    Report_Document.Dispose()
                End Try
            Else
                MessageBox.Show(String.Format("The report template cannot be found: {0}{1}", vbCr, Report_Path), "404 File not found", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbCrLf, "Despatch.frmDespatch_Audit.cmdPrint_Click"))
            DalviTra.Log.Exception(CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub

    ''' <summary>
    ''' Shows the manifest number and the checks already recorded on the manifest. A manifest
    ''' that is already despatched is shown read-only, with only Print and Cancel left.
    ''' </summary>
    Private Sub frmDespatch_Audit_Load(sender As Object, e As EventArgs)
        Try
            lblManifest_Number.Text = Haulier_manifest.ManifestNumber.ToString
            chkKeysOnHook.Checked = Haulier_manifest.KeysOnHook
            chkUnitPresent.Checked = Haulier_manifest.UnitPresent
            chkTrailerClean.Checked = Haulier_manifest.TrailerClean
            ' A TimeLoaded not after the picker's MinDate, such as an unset default date, is
            ' replaced by the current time; assigning a value below MinDate would throw.
            If Haulier_manifest.TimeLoaded > dtpTimeLoaded.MinDate Then dtpTimeLoaded.Value = Haulier_manifest.TimeLoaded Else dtpTimeLoaded.Value = Now
            lblDespatchDate.Text = dtpTimeLoaded.Value.ToShortDateString
            chkTrailerTemperatureSet.Checked = Haulier_manifest.TrailerTemperatureSet
            ' Clamps the stored value into the control's range, since an out-of-range Value
            ' throws. With Maximum 30, a stored 45 gives Min(Max(45, Minimum), 30) = 30.
            numTrailerTemperature.Value = Math.Min(Math.Max(Haulier_manifest.TrailerTemperatureSetTo, numTrailerTemperature.Minimum), numTrailerTemperature.Maximum)
            numProduceTemperature.Value = Math.Min(Math.Max(Haulier_manifest.ProduceTemperature, numProduceTemperature.Minimum), numProduceTemperature.Maximum)

            ' A despatched manifest cannot be changed again; Print and Cancel stay usable.
            If Haulier_manifest.Despatched Then
                grpChecks.Enabled = False
                grpTime.Enabled = False
                grpTemperature.Enabled = False
                cmdFinalConfirm.Enabled = False
                lblNoMoreChanges.Visible = True
            End If
        Catch ex As Exception
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbCrLf, "Despatch.frmDespatch_Audit.frmDespatch_Audit_Load"))
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub frmDespatch_Audit_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Disposes the form once it has closed, so it is not reused after closing.
        Me.Dispose()
    End Sub
End Class
