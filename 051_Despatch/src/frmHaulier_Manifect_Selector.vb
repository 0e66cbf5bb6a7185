''' <summary>
''' A dialog that lets a user move a despatch onto a haulier manifest. ShowDialog stores the user
''' and despatch before the form loads. Load then fills the combo box from the manifest list for the
''' despatch's current manifest. Save returns No if the default manifest is picked; otherwise it
''' copies the manifest's supplier and ID onto the despatch, saves it and returns Yes. Errors are
''' shown and logged.
''' </summary>
Public Class frmHaulier_Manifect_Selector
    Protected Despatch As DalviTra.Despatch
    Protected CurrentUser As DalviTra.User

    ''' <summary>
    ''' Both fields must be set before MyBase.ShowDialog runs, because the Load handler reads
    ''' Despatch and closes the form if it is Nothing.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal CurrentUser_ As DalviTra.User, ByVal Despatch_ As DalviTra.Despatch) As DialogResult
        Despatch = Despatch_
        CurrentUser = CurrentUser_
        Return MyBase.ShowDialog()
    End Function

    Private Sub frmHaulier_Manifect_Selector_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            If Me.Parent IsNot Nothing Then WindowState = CType(CObj(Me.Parent), Form).WindowState

            If Despatch Is Nothing Then
                Close()
                Exit Sub
            End If

            Dim Manifest_Table As DataTable
            Manifest_Table = DalviTra.Haulier_Manifest.List(False, Despatch.Manifest, Nothing, Nothing, Nothing, Nothing, Nothing)

            ' This extra column holds the despatch date as short-date text, so the combo shows the
            ' date without a time; a null date makes Convert.ToDateTime throw, and the handler
            ' below reports it.
            Manifest_Table.Columns.Add("DespatchDateString", GetType(String))
            For Each Row As DataRow In Manifest_Table.Rows
                Row("DespatchDateString") = Convert.ToDateTime(Row("Despatch Date")).ToShortDateString
            Next
            Me.cboHaulierManifest.DisplayColumns = String.Empty
            Me.cboHaulierManifest.DataSource = Manifest_Table
            Me.cboHaulierManifest.ValueMember = "ID"
            Me.cboHaulierManifest.DisplaySeperator = "|"
            Me.cboHaulierManifest.DisplayColumns = "Manifest Number;Haulier;Vehicle Reg;Trailer;DespatchDateString"
        Catch ex As Exception
            MessageBox.Show(ex.Message & Environment.NewLine & "(" & "Despatch.frmHaulier_Manifect_Selector.Load" & ")")
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Try
            ' Both sides are upper-cased, so the match ignores case; choosing the default manifest
            ' leaves the despatch unsaved.
            If Me.cboHaulierManifest.SelectedValue.ToString.ToUpper = DalviTra.Settings.Setting("Haulier_Manifest_Default", False).ToUpper Then
                DialogResult = Windows.Forms.DialogResult.No
                Exit Sub
            End If

            Dim NewManifest As New DalviTra.Haulier_Manifest(New Guid(Me.cboHaulierManifest.SelectedValue.ToString))
            Despatch.Haulier = NewManifest.Supplier
            Despatch.Manifest = NewManifest.ID

            Despatch.Save(CurrentUser.ID, False)

            DialogResult = Windows.Forms.DialogResult.Yes
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message & Environment.NewLine & "(" & "Despatch.frmHaulier_Manifect_Selector.cmdSave_Click" & ")")
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try

    End Sub

    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        ' Setting DialogResult on a modal form closes it.
        DialogResult = Windows.Forms.DialogResult.No
    End Sub
End Class
