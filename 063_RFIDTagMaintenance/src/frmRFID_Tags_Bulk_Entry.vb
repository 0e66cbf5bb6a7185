' Lets a user type many RFID tag values into a one-column grid and save each as a new enabled tag
' in one pass. The Show or ShowDialog overloads set CurrentUser and Owner, which Save needs to
' stamp each tag and to refresh the caller. Load binds a DataTable to the grid. Save walks its
' rows, checks each value for uniqueness, saves those that pass, and puts the rejected ones back
' in the grid for correction.
Imports DalviTra
Imports Common_Tasks
Imports Interfaces

Public Class frmRFID_Tags_Bulk_Entry
#Region "Variables"

    Private Property CurrentUser As User
    ''' <summary>
    ''' Created only on the first Load and kept afterwards; the grid edits its rows directly.
    ''' </summary>
    Private Property dtValues As DataTable = Nothing
#End Region

#Region "ShowDialog"

    ''' <summary>
    ''' Displays the form to the user.
    ''' </summary>
    Public Overloads Function ShowDialog(_Owner As Form, _CurrentUser As User) As DialogResult

        'Store incoming values.
        Me.CurrentUser = _CurrentUser
        Me.Owner = _Owner

        'Show to user.
        Return MyBase.ShowDialog()
    End Function
    Public Overloads Sub Show(_Owner As Form, _CurrentUser As User)

        'Store incoming values.
        Me.CurrentUser = _CurrentUser
        Me.Owner = _Owner

        'Show to user.
        MyBase.Show()
    End Sub
#End Region

#Region "Form Events"

    ''' <summary>
    ''' Prepare the form for data entry.
    ''' </summary>
    Private Sub frmRFID_Tags_Bulk_Entry_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try

            'Load blank datatable.
            If dtValues Is Nothing Then
                dtValues = New DataTable
                Dim dcName As New DataColumn
                dcName.DataType = GetType(String)
                dcName.ColumnName = "Values"
                dcName.DefaultValue = String.Empty
                ' A longer string makes the DataTable throw, so each entry is capped at 200
                ' characters.
                dcName.MaxLength = 200
                dtValues.Columns.Add(dcName)
            End If

            'Load into the grid.
            dgvValues.DataSource = dtValues

            'Set the look of the grid.
            If dgvValues.Columns("Values") IsNot Nothing Then
                dgvValues.Columns("Values").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            End If

            'Handle key up for delete
            AddHandler dgvValues.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp
        Catch ex As Exception
            ErrorMessageBox.Show(ex, "RFID_Tag_Maintenance.frmRFID_Tags_Bulk_Entry.Load", My.Resources.Strings.ErrorTitle)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Try
            'Cycle the list of values, groom for duplicates in DB/Program.
            Dim UnsucessfullEntries As New List(Of String)
            Dim SuccessCount As Integer = 0
            For Each dr As DataRow In dtValues.Rows

                Dim RFID_Value As String = dr.Item("Values").ToString

                'Validate
                If RFID_Tag.ValidateUniqueValues(RFID_Value, Guid.Empty, Nothing) <> Nothing Then
                    'Check local data
                    Dim drLocalCount As Integer = dtValues.Select(String.Format("Values = '{0}'", RFID_Value.Replace("'", "''"))).Count
                    If drLocalCount <= 1 Then
                        UnsucessfullEntries.Add(RFID_Value)
                    End If
                    Continue For
                End If

                'Attempt to save
                Dim x As New RFID_Tag
                With x
                    .Enabled = True
                    .LastModifiedBy = CurrentUser.ID
                    .Value = RFID_Value
                    .Save()
                End With
                ' Counts only values that reached Save; it drives the message text and the choice
                ' of title.
                SuccessCount += 1
            Next dr

            'Clear out datatable.
            If UnsucessfullEntries.Count > 0 Then
                'Clear out entries to reset
                dtValues.Rows.Clear()
                ' Accepting the cleared table leaves no pending row states before only the failed
                ' values are re-added below.
                dtValues.AcceptChanges()
                'Hyrdate
                Dim Owner As New frmRFID_Tags
                ' The new frmRFID_Tags only supplies a type to compare; when the real owner is
                ' that form, LoadData refreshes it with the tags saved in this pass.
                If Me.Owner.GetType = Owner.GetType Then
                    Owner = DirectCast(Me.Owner, frmRFID_Tags)
                    Owner.LoadData()
                End If

                'Display the unsucessfull attempts.
                Dim Title As String = String.Empty
                ' For example, 3 saved and 2 rejected gives the partial-success title, while 0
                ' saved gives the failure title.
                If SuccessCount > 0 Then
                    'Partial success
                    Title = My.Resources.Strings.PartialSuccessCaption
                Else
                    'Total Failure
                    Title = My.Resources.Strings.SaveFailCaption
                End If
                MessageBox.Show(String.Format(My.Resources.Strings.UnsucsessfullBulkSave, SuccessCount.ToString, UnsucessfullEntries.Count.ToString), Title, MessageBoxButtons.OK, MessageBoxIcon.Error)

                'Show the unentered values
                For Each s As String In UnsucessfullEntries
                    ' Refilling the grid with only the rejected values lets the user correct them
                    ' and save again.
                    Dim drnew As DataRow = dtValues.NewRow
                    drnew.Item("Values") = s
                    dtValues.Rows.Add(drnew)
                Next s

            Else
                ' With no rejections, a form shown through ShowDialog closes and returns OK to the
                ' caller.
                Me.DialogResult = DialogResult.OK
            End If
        Catch ex As Exception
            ' The error is shown and logged against CurrentUser, and the form stays open.
            ErrorMessageBox.Show(ex, "RFID_Tag_Maintenance.frmRFID_Tags_Bulk_Entry.cmdSave_Click", My.Resources.Strings.ErrorTitle)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

#End Region

End Class
