' Lists people in a grid for users with the Admin or HR role, and starts add, edit and delete
' actions on them. The caller passes the user through the Show or ShowDialog overloads, which
' store it in the shared CurrentUser before the form loads. Load then checks the user, the role
' and the HumanResources license, and closes the form if any check fails. Data flows from
' Person.List into a DataView bound to dgPeople, and each successful edit, add or delete reloads
' that view. A flag collected from the details dialogs decides whether face recognition is
' retrained when the form closes.
Imports Common_Tasks.DataGridView
Imports DalviTra
Imports PritaRia
Imports Interfaces

Public Class frmPeople

    ''' <summary>
    ''' Shared by every instance of the form, so opening a second form with another user also
    ''' changes the user seen by the first one.
    ''' </summary>
    Public Shared Property CurrentUser As DalviTra.User

    Protected Person As DalviTra.Person

    Private dvPeople As New DataView
    ''' <summary>
    ''' Set from frmDetails.NewImageAdded after a dialog returns OK. Once it is True it stays True,
    ''' because the callers only assign it while it is still False.
    ''' </summary>
    Private PeopleRecognitionNeedTraining As Boolean = False

    ''' <summary>
    ''' Stores the user before the base dialog raises Load, because Load rejects a Nothing
    ''' CurrentUser.
    ''' </summary>
    Public Overloads Function ShowDialog(User As DalviTra.User) As DialogResult

        CurrentUser = User

        Return MyBase.ShowDialog

    End Function

    Public Overloads Sub Show(User As DalviTra.User)

        CurrentUser = User

        MyBase.Show()

    End Sub

    Private Sub frmPeople_Load(sender As Object, e As EventArgs) _
        Handles MyBase.Load

        Try

            Me.Cursor = Cursors.WaitCursor

            ' An empty subscription key hides btnTrainFace. FormClosed checks the same visibility,
            ' so no training runs when face recognition is not configured.
            If DalviTra.Settings.Setting("FaceAzureSubscriptionKey") = String.Empty Then
                btnTrainFace.Visible = False
            Else
                FacialRecognition.setDatacentre = DalviTra.Settings.Setting("FacialRecognitionLocation")
                FacialRecognition.setSubscriptionKey = DalviTra.Settings.Setting("FaceAzureSubscriptionKey")

            End If

            If Debugger.IsAttached Then

                Dim Encryption As New Encryption(Guid.Parse("00000000-0000-0000-0000-000000000000"))

            End If

            ' Each failed check closes the form and leaves before any data is loaded or any
            ' handler is attached.
            If CurrentUser Is Nothing Then

                MessageBox.Show(My.Resources.Strings.Security_Startup_Body,
                                My.Resources.Strings.Security_Startup_Caption,
                                MessageBoxButtons.OK,
                                MessageBoxIcon.Exclamation)

                Me.Close()
                Exit Sub

            ElseIf Not (CurrentUser.IsInRole("Admin") Or CurrentUser.IsInRole("HR")) Then

                MessageBox.Show(My.Resources.Strings.Security_Check_Body,
                                My.Resources.Strings.Security_Check_Caption,
                                MessageBoxButtons.OK,
                                MessageBoxIcon.Exclamation)

                Me.Close()
                Exit Sub

            End If

            If Not PritaRia.Licensed_Modules.HumanResources Then

                MessageBox.Show(My.Resources.Strings.License_Body,
                                My.Resources.Strings.License_Caption,
                                MessageBoxButtons.OK,
                                MessageBoxIcon.Information)

                Me.Close()
                Exit Sub

            End If

            ' Runs the first load directly. The handler is attached only afterwards, so this
            ' initial load happens just once and is not repeated by a CheckedChanged event.
            chkEnabled_CheckedChanged(Me, e)

            AddHandler chkEnabled.CheckedChanged,
                AddressOf chkEnabled_CheckedChanged

            AddHandler dgPeople.KeyUp,
                AddressOf DataGrid_KeyUp

        Catch ex As Exception

            ErrorMessageBox.Show(ex,
                                 "People_Maintenance.frmPeople.Load",
                                 My.Resources.Strings.ErrorTitle)

            Log.Exception(CurrentUser, ex)

        Finally
        
            Me.Cursor = Cursors.Arrow

        End Try

    End Sub

    Private Sub chkEnabled_CheckedChanged(sender As Object,
                                          e As EventArgs)

        Try

            ' The checkbox chooses which list Person.List returns, so toggling it rebuilds the
            ' grid from scratch.
            LoadData(chkEnabled.Checked)

        Catch ex As Exception

            ErrorMessageBox.Show(ex,
                                 "People_Maintenance.frmPeople.chkEnabled_CheckedChanged",
                                  My.Resources.Strings.ErrorTitle)

            Log.Exception(CurrentUser, ex)

        End Try

    End Sub

    Protected Sub LoadData(Enabled As Boolean)

        Try

            ' A new DataView is created on each load, so any RowFilter set by cmdSearch_Click is
            ' dropped whenever the list is reloaded.
            dvPeople = New DataView(Person.List(chkEnabled.Checked))
            ' Adds an empty extra column to the table. AddFormatColumns then makes it fill the
            ' remaining grid width.
            dvPeople.Table.Columns.Add("Spacer")

            dgPeople.DataSource = dvPeople
            dgPeople.Focus()

            AddFormatColumns()

        Catch ex As Exception

            ' Rethrows so that the calling event handler shows and logs the error under its own
            ' name.
            Throw

        End Try

    End Sub

    Public Sub AddFormatColumns()

        Try

            ' The Spacer column is formatted only when there are rows. With an empty list it keeps
            ' its default width and header.
            If dgPeople.Rows.Count > 0 Then
                dgPeople.Columns("Spacer").AutoSizeMode =
                    DataGridViewAutoSizeColumnMode.Fill

                dgPeople.Columns("Spacer").HeaderText =
                    String.Empty

            End If

            For Each column As DataGridViewColumn In dgPeople.Columns

                ' Every Guid-typed column, such as the ID used by edit and delete, is hidden but
                ' stays readable from the row cells.
                If column.ValueType Is GetType(Guid) Then

                    column.Visible = False

                End If

            Next

        Catch ex As Exception

            Throw

        End Try

    End Sub

    Private Sub cmdNew_Click(sender As Object, e As EventArgs) _
        Handles cmdNew.Click

        Try

            'Create new
            Dim NewPerson As New DalviTra.Person
            Dim frmDetails As New frmPeople_Details

            ' A new, unsaved Person goes to the details dialog. The list is reloaded only when the
            ' dialog returns OK.
            If frmDetails.ShowDialog(CurrentUser, NewPerson) = DialogResult.OK Then

                If Not PeopleRecognitionNeedTraining Then
                    PeopleRecognitionNeedTraining = frmDetails.NewImageAdded
                End If


                'Update the Person list
                LoadData(True)

            End If

        Catch ex As Exception

            ErrorMessageBox.Show(ex,
                                 "People_Maintenance.frmPeople.cmdNew_Click",
                                 My.Resources.Strings.ErrorTitle)

            Log.Exception(CurrentUser, ex)

        End Try

    End Sub


    Private Sub cmdDelete_Click(sender As Object, e As EventArgs) _
        Handles cmdDelete.Click

        Try

            'Check That There Is Someone To Delete
            If Not dgPeople.Rows.Count > 0 Then Exit Sub

            'Set Person
            Dim PersonID As Guid

            ' When there is no current row, the first row is used. For example, with three rows
            ' and none selected, the person in row 0 is deleted.
            If Not IsNothing(dgPeople.CurrentRow) Then

                ' The ID cell value is converted to text and parsed back into a Guid to build the
                ' Person for deletion.
                PersonID = New Guid(dgPeople.CurrentRow.
                                    Cells("ID").
                                    Value.ToString)

            Else

                PersonID = New Guid(dgPeople.Rows(0).Cells("ID").
                                    Value.ToString)

            End If


            'Delete Check
            If MessageBox.Show(My.Resources.Strings.Delete_Person_Body,
                               My.Resources.Strings.Delete_Person_Caption,
                               MessageBoxButtons.YesNo,
                               MessageBoxIcon.Question) <> DialogResult.Yes Then

                ' Leaving here still runs Finally, which resets the cursor even though it was
                ' never changed.
                Exit Sub

            End If

            'Delete
            Me.Cursor = Cursors.WaitCursor

            ' Builds a Person from the ID alone and deletes it. The confirmation message is shown
            ' only if Delete does not throw.
            Call New DalviTra.Person(PersonID).Delete

            MessageBox.Show(My.Resources.Strings.Person_Deleted_Body,
                       My.Resources.Strings.Delete_Person_Caption,
                       MessageBoxButtons.OK,
                       MessageBoxIcon.Information)

            LoadData(True)

        Catch ex As Exception

            ErrorMessageBox.Show(ex,
                                 "People_Maintenance.frmPeople.cmdDelete_Click",
                                 My.Resources.Strings.ErrorTitle)

            Log.Exception(CurrentUser, ex)

        Finally

            Me.Cursor = Cursors.Arrow

        End Try

    End Sub


    Private Sub cmdEdit_Click(sender As Object, e As EventArgs) _
        Handles cmdEdit.Click

        Try

            'Check That There Is Someone To Edit
            If Not dgPeople.Rows.Count > 0 Then Exit Sub

            'Set Person
            Dim EditPerson As DalviTra.Person

            ' Uses the same current-row-or-first-row rule as delete.
            If Not IsNothing(dgPeople.CurrentRow) Then

                EditPerson = New DalviTra.Person(New Guid(dgPeople.CurrentRow.
                                      Cells("ID").
                                      Value.ToString))

            Else

                EditPerson = New DalviTra.Person(New Guid(dgPeople.Rows(0).Cells("ID").
                                      Value.ToString))

            End If


            'Edit
            Dim frmDetails As New frmPeople_Details
            ' The Person is built from its ID before the dialog opens, so the details form
            ' receives a freshly constructed object.
            If frmDetails.ShowDialog(CurrentUser, EditPerson) = DialogResult.OK Then

                If Not PeopleRecognitionNeedTraining Then
                    PeopleRecognitionNeedTraining = frmDetails.NewImageAdded
                End If

                LoadData(True)

            End If

        Catch ex As Exception

            ErrorMessageBox.Show(ex,
                                 "People_Maintenance.frmPeople.cmdEdit_Click",
                                  My.Resources.Strings.ErrorTitle)

            Log.Exception(CurrentUser, ex)

        End Try

    End Sub

    Private Sub dgPeople_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) _
        Handles dgPeople.CellDoubleClick

        Try

            ' Reuses the edit path, so double-clicking any cell edits the current row.
            cmdEdit_Click(Me, e)

        Catch ex As Exception

            ErrorMessageBox.Show(ex,
                                 "People_Maintenance.frmPeople.dgPeople_CellDoubleClick",
                                 My.Resources.Strings.ErrorTitle)

            Log.Exception(CurrentUser, ex)

        End Try

    End Sub

    Private Sub cmdSearch_Click(sender As Object, e As EventArgs) _
        Handles cmdSearch.Click

        Try

            Me.Cursor = Cursors.WaitCursor

            ' The DataSource is Nothing until LoadData has bound a view. The cast below assumes it
            ' is the DataView set there.
            If Not dgPeople.DataSource Is Nothing Then 'must have data to filter

                Dim dv As DataView = dgPeople.DataSource
                ' The filter string comes from WELTERA_Functions.Search and is applied to the
                ' bound view in place. An existing filter is replaced, not combined.
                dv.RowFilter = DalviTra.WELTERA_Functions.Search(dv, txtSearch.Text)

            End If

            txtSearch.Focus()

        Catch ex As Exception

            ErrorMessageBox.Show(ex,
                                 "People_Maintenance.frmPeople.cmdSearch_Click",
                                 My.Resources.Strings.ErrorTitle)

            Log.Exception(CurrentUser, ex)

        Finally

            Me.Cursor = Cursors.Arrow

        End Try

    End Sub

    ''' <summary>
    ''' Async Sub: the form closes without waiting, and Dispose runs only after any training has
    ''' finished or failed.
    ''' </summary>
    Private Async Sub frmPeople_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Try

            ' Training runs only if face recognition is configured and at least one details dialog
            ' reported a new image.
            If btnTrainFace.Visible AndAlso PeopleRecognitionNeedTraining Then
                Await DalviTra.Person_Face.Train()
            End If

        Catch ex As Exception

            ErrorMessageBox.Show(ex,
                                 "People_Maintenance.frmPeople.FormClosed",
                                 My.Resources.Strings.ErrorTitle)

            Log.Exception(CurrentUser, ex)

        End Try

        Me.Dispose()
    End Sub

    Private Async Sub btnTrainFace_Click(sender As Object, e As EventArgs) Handles btnTrainFace.Click
        Try
            ' Manual training ignores PeopleRecognitionNeedTraining and does not clear it, so
            ' closing the form can train again.
            Await DalviTra.Person_Face.Train()

        Catch ex As Exception

            ErrorMessageBox.Show(ex,
                                 "People_Maintenance.frmPeople.btnTrainFace_Click",
                                 My.Resources.Strings.ErrorTitle)

            Log.Exception(CurrentUser, ex)

        End Try
    End Sub
End Class
