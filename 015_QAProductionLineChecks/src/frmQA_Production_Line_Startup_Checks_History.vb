' A modal form that lists a production line's QA startup checks between two dates and lets the
' user open one check to see its detail rows. Load binds the line list and fills the grid. The
' line combo and both date pickers refill the header list. The view button, or a double-click,
' swaps the grid to the selected check's detail rows, with a back row on top. Picking that back
' row reloads the headers. dvQACheckHeaders holds whichever view is bound, and FormatColumns runs
' after every rebind.
Imports DalviTra

Public Class frmQA_Production_Line_Startup_Checks_History

#Region "Instance Variables"
    Private CurrentUser As User
    Private dvQACheckHeaders As New DataView
    ''' <summary>
    ''' Set only when opening a check and never cleared when going back to the headers, so the
    ''' dialog returns the last check opened, or Nothing if none was.
    ''' </summary>
    Private objSelectedCheck As DalviTra.Production_Line_QA_Check
#End Region
    ''' <summary>
    ''' Copies the owner's border style and window state, blocks until the form closes, then hands
    ''' back the check the user last opened.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal Owner As Form, ByVal User As User) As DalviTra.Production_Line_QA_Check
        Try
            Me.Owner = Owner
            Me.FormBorderStyle = Owner.FormBorderStyle
            Me.WindowState = Owner.WindowState
            CurrentUser = User
            MyBase.ShowDialog()
            Return objSelectedCheck
        Catch ex As Exception
            Throw New Exception(ex.Message & vbCr & "(" & "QA_Production_Line_Checks.frmQA_Production_Line_Startup_Checks_History" & ".ShowDialog" & ")")
        End Try
    End Function

    Private Sub frmQA_Production_Line_Startup_Checks_History_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' Bound before LoadData so the combo has a selected line ID for it to read.
            cboProductionLine.DataSource = DalviTra.Production_Line.List(True)
            cboProductionLine.DisplayMember = "Name"
            cboProductionLine.ValueMember = "ID"

            LoadData()
            AddHandler dgHistory.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Production_Line_Checks.frmQA_Production_Line_Startup_Checks_History_Load" & ".Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Protected Sub LoadData()
        Try
            Dim ProductionLineID As Guid

            ' If the selected value is not a Guid, the grid keeps its current source, but the
            ' columns are still formatted.
            If Guid.TryParse(cboProductionLine.SelectedValue.ToString, ProductionLineID) Then
                dgHistory.DataSource = Nothing
                ' Only the date parts are passed, so a picker set to 14:30 on a day sends midnight
                ' of that day.
                dvQACheckHeaders = New DataView(DalviTra.Production_Line_QA_Check.List(ProductionLineID, dtpFrom.Value.Date, dtpTo.Value.Date))
                dgHistory.DataSource = dvQACheckHeaders
            End If

            FormatColumns()

        Catch ex As Exception
            Throw New Exception(String.Format("{0} | {1}", ex.Message, "LoadData", ex.InnerException))
        End Try
    End Sub

    Protected Sub FormatColumns()
        Dim objColumn As DataGridViewColumn

        Try
            'See if we need to hide any columns
            For Each objColumn In dgHistory.Columns
                ' Hides every Guid column, including the ID column that cmdViewCheck_Click still
                ' reads from the current row.
                If objColumn.ValueType Is GetType(Guid) Then
                    objColumn.Visible = False
                End If
            Next

            ' The spacer is added only once, so repeated rebinding never creates duplicate
            ' spacers.
            If Not dgHistory.Columns.Contains("Spacer") Then
                'Add a spacer column
                Dim objSpacerColumn As New DataGridViewTextBoxColumn
                objSpacerColumn.Name = "Spacer"
                objSpacerColumn.HeaderText = String.Empty
                objSpacerColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                dgHistory.Columns.Add(objSpacerColumn)
            End If

            'Make spacer column the last column to display it
            dgHistory.Columns.Item("Spacer").DisplayIndex = dgHistory.Columns.Count - 1

        Catch ex As Exception
            Throw New Exception(String.Format("{0} | {1}", ex.Message, "FormatColumns", ex.InnerException))
        End Try
    End Sub

    Private Sub cmdViewCheck_Click(sender As Object, e As EventArgs) Handles cmdViewCheck.Click
        Try
            If dgHistory.Rows.Count > 0 Then
                ' The back row inserted at index 0 has no ID, so a DBNull ID means the user chose
                ' it and the header list is reloaded.
                If dgHistory.CurrentRow.Cells.Item("ID").Value Is DBNull.Value Then
                    LoadData()
                Else
                    ' Only the detail view has a "Check Type" column, so choosing a detail row
                    ' just reformats the grid.
                    If Not dgHistory.Columns.Contains("Check Type") Then
                        'Load selected check ID and display all sub-checks
                        objSelectedCheck = New DalviTra.Production_Line_QA_Check(New Guid(dgHistory.CurrentRow.Cells.Item("ID").Value.ToString))
                        dvQACheckHeaders = New DataView(DalviTra.Production_Line_QA_Check_Detail.List(objSelectedCheck.ID))

                        ' The new row takes the detail table's schema; apart from the back label,
                        ' its values stay empty, ID included.
                        Dim drNew As DataRow = dvQACheckHeaders.Table.NewRow
                        drNew.Item("Check Type") = My.Resources.Strings.Back_Grid
                        dvQACheckHeaders.Table.Rows.InsertAt(drNew, 0)
                        dgHistory.DataSource = dvQACheckHeaders
                    End If
                End If

                FormatColumns()
            Else
                'No records to show
                MessageBox.Show("No records to show", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Production_Line_Checks.frmQA_Production_Line_Startup_Checks_History_Load" & ".cmdViewCheck_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub dgHistory_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgHistory.CellDoubleClick
        ' Reuses the button logic, so double-clicking any cell acts on the grid's current row.
        cmdViewCheck_Click(dgHistory, New EventArgs)
    End Sub

    ''' <summary>
    ''' This handler serves the combo and both date pickers, so any change in them leaves the detail
    ''' view and reloads the headers.
    ''' </summary>
    Private Sub cboProductionLine_SelectedValueChanged(sender As Object, e As EventArgs) Handles cboProductionLine.SelectedValueChanged, dtpTo.ValueChanged, dtpFrom.ValueChanged
        Try
            LoadData()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Production_Line_Checks.frmQA_Production_Line_Startup_Checks_History_Load" & ".cboProductionLine_SelectedValueChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub
End Class
