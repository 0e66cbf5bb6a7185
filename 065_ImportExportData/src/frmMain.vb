' Shows a form for running the import/export by hand for a given user. The Show or ShowDialog
' overload stores that user before the form opens. The Load handler then checks it: with no user,
' or a user in neither the Admin nor sales role, it shows a warning and closes the form. The
' button runs one import/export pass on a new service instance, then shows its despatch and order
' counts.
Imports DalviTra
Imports DalviTra.Enums

''' <summary>
''' Classname : frmMain
''' Inherits : Form
''' Purpose : Form for running the manual import/export
''' </summary>
Public Class frmMain
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Shared, so Load reads whichever user the last Show or ShowDialog overload stored; opening
    ''' the form through the base overloads leaves it Nothing, which Load rejects.
    ''' </summary>
    Public Shared Property CurrentUser As User

    ''' <summary>
    ''' Function : ShowDialog
    ''' Overloads : ShowDialog
    ''' Parameters: User - Current User
    ''' </summary>
    Overloads Function ShowDialog(User As User) As DialogResult

        ' Set before MyBase.ShowDialog, because showing the form raises Load, which reads this
        ' value.
        CurrentUser = User

        Return MyBase.ShowDialog
    End Function

    ''' <summary>
    ''' Procedure : Show
    ''' Overloads : Show
    ''' Parameters: User - Current User
    ''' </summary>
    Overloads Sub Show(User As User)
        CurrentUser = User

        MyBase.Show()
    End Sub

    ''' <summary>
    ''' Procedure : frmMain_Load
    ''' Handles   : MyBase.Load
    ''' Purpose   : Checks the current User's access.
    ''' </summary>
    Private Sub frmMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try

            ' Checked first because the role checks below would fail on a Nothing user.
            If CurrentUser Is Nothing Then
                MessageBox.Show(Template.TemplateValue("Application_Invalid_StartUp"), "Invalid start up", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Me.Close()
            ElseIf Not (CurrentUser.IsInRole("Admin") Or CurrentUser.IsInRole("sales")) Then
                MessageBox.Show(Template.TemplateValue("Application_Access_Denied"), "Access Denied", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Me.Close()
            End If

            lblExportedDespatchesCount.Text = "0"
            lblImportedSalesCount.Text = "0"

        Catch ex As Exception
            MessageBox.Show(ex.Message, "External.frmMain.frmMain_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)

            Log.Exception(CurrentUser, ex)
        End Try
    End Sub
    Private Sub cmdManual_Click(sender As Object, e As EventArgs) Handles cmdManual.Click
        Dim service As New Eldadex_Import_Export_Service.ImportExport
        Try
            Cursor = Cursors.WaitCursor
            ' Runs synchronously on the UI thread, so the wait cursor stays until it returns and
            ' the counts below reflect this run.
            service.TestElapsedEvent
            lblExportedDespatchesCount.Text = service.ExportedDespatches.ToString
            lblImportedSalesCount.Text = service.ImportedOrders.ToString
            MessageBox.Show("Manual Inport/Export complete", "Complete", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            ' Runs whether the pass succeeds or throws, and only after the counts have been read
            ' from this instance.
            service.Dispose
            Cursor = Cursors.Arrow
        End Try
    End Sub
End Class
