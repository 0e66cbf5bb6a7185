' Shows the saved facility check answers for one check item detail in a grid, and lets the user
' filter them, open one read-only, or export one to PDF through a Crystal Reports template. The
' ShowDialog overload must be used, because Load reads the stored detail and would otherwise fail
' on Nothing. Load binds a DataView of the answer headers to the grid. Search later casts the
' grid's DataSource back to that view to filter it. The view and print handlers both use the
' current row, or else the first row, to pick an answer header by its ID cell.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Public Class frmQA_Facility_History


    ''' <summary>
    ''' Passed on to the item form when viewing, and used for logging in the report data-source
    ''' error path.
    ''' </summary>
    Protected User As DalviTra.User
    Protected QA_Check_Item_Detail As DalviTra.QA_Check_Item_Detail
    Protected dvAnswerHeader As DataView
    ''' <summary>
    ''' Both arguments are stored before MyBase.ShowDialog, because that call raises Load, which
    ''' reads them. The base dialog result is returned unchanged.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal User_ As DalviTra.User, ByVal QA_Check_Item_Detail_ As DalviTra.QA_Check_Item_Detail) As DialogResult
        QA_Check_Item_Detail = QA_Check_Item_Detail_
        User = User_
        Return MyBase.ShowDialog()
    End Function
    Private Sub frmQA_Facility_History_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' The answer headers are listed by the detail's ID. Wrapping them in a DataView lets
            ' cmdSearch_Click filter the grid through RowFilter.
            dvAnswerHeader = New DataView(DalviTra.QA_Facility_Answer_Header.List(QA_Check_Item_Detail.ID))

            ' The column is added to the table behind the view before binding, so the grid gains an
            ' extra empty column. AddFormatColumns stretches it to take up the remaining width.
            dvAnswerHeader.Table.Columns.Add("Spacer")
            dgFacilityAnswerHeaderHistory.DataSource = dvAnswerHeader
            ' The same detail ID is used to build the check type whose name becomes the form's
            ' heading label.
            Dim QA_Check_Type As New DalviTra.QA_Check_Type(QA_Check_Item_Detail.ID)
            lblFacilityChecks.Text = QA_Check_Type.Name

            ' This runs after binding, since the grid columns it changes exist only once the
            ' DataSource is set.
            Call AddFormatColumns()

            ' This is reached only if every earlier step succeeded, so a failed load leaves the
            ' grid without the shared KeyUp handler.
            AddHandler dgFacilityAnswerHeaderHistory.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Facility_Checks_frmQA_Facility_History.frmQA_Facility_History_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(frmQA_Facility_Checks.CurrentUser, ex)
        End Try
    End Sub
    Private Sub frmQA_Facility_History_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        ' A modal form is only hidden when it closes. Disposing it here releases the form and its
        ' grid, so this instance cannot be shown again.
        Dispose()
    End Sub


    Sub AddFormatColumns()
        Try
            ' The spacer is set to Fill and given a blank header, with or without rows.
            If dgFacilityAnswerHeaderHistory.Columns.Contains("Spacer") Then
                dgFacilityAnswerHeaderHistory.Columns("Spacer").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                dgFacilityAnswerHeaderHistory.Columns("Spacer").HeaderText = String.Empty
            End If

            ' Guid-typed columns are hidden but keep their values, so cells can still be read by
            ' column name.
            For Each column As DataGridViewColumn In dgFacilityAnswerHeaderHistory.Columns
                If column.ValueType Is GetType(Guid) Then
                    column.Visible = False
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Facility_Checks_frmQA_Facility_History.AddFormatColumns", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(frmQA_Facility_Checks.CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdSearch_Click(sender As Object, e As EventArgs) Handles cmdSearch.Click
        Dim strSearch As New System.Text.StringBuilder
        Try
            Cursor = Cursors.WaitCursor

            ' DataSource is Nothing when Load failed before binding, and then the search does
            ' nothing.
            If dgFacilityAnswerHeaderHistory.DataSource IsNot Nothing Then
                Dim dv_LsD As DataView = CType(dgFacilityAnswerHeaderHistory.DataSource, DataView)
                ' The filter is set on the view the grid displays, so the grid narrows at once.
                ' View and Print then choose among the remaining rows.
                dv_LsD.RowFilter = DalviTra.WELTERA_Functions.Search(dv_LsD, txtSearch.Text)
            End If

            txtSearch.Focus()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Facility_Checks_frmQA_Facility_History.cmdSearch_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(frmQA_Facility_Checks.CurrentUser, ex)
        Finally
            Cursor = Cursors.Arrow
        End Try
    End Sub


    Private Sub cmdView_Click(sender As Object, e As EventArgs) Handles cmdView.Click
        ' This is always True, so the item form opens read-only from this screen.
        Dim View_Only As Boolean = True
        Try
            ' With no rows the click does nothing. With rows but no current row, row 0 is used
            ' instead.
            If dgFacilityAnswerHeaderHistory.Rows.Count > 0 Then
                Dim QA_Check_Item As DalviTra.QA_Check_Item
                ' This local shadows the form field of the same name, so the field keeps the
                ' detail the form was opened with.
                Dim QA_Check_Item_Detail As DalviTra.QA_Check_Item_Detail
                Dim QA_Facility_Answer_Header As DalviTra.QA_Facility_Answer_Header
                If Not IsNothing(dgFacilityAnswerHeaderHistory.CurrentRow) Then
                    ' The CheckType and ID cells are parsed as Guids from their text. A value that
                    ' is not a Guid throws a FormatException, which the Catch below reports.
                    QA_Check_Item = New DalviTra.QA_Check_Item(New Guid(dgFacilityAnswerHeaderHistory.CurrentRow.Cells("CheckType").Value.ToString))
                    QA_Check_Item_Detail = New DalviTra.QA_Check_Item_Detail(QA_Check_Item.ID)
                    QA_Facility_Answer_Header = New DalviTra.QA_Facility_Answer_Header(New Guid(dgFacilityAnswerHeaderHistory.CurrentRow.Cells("ID").Value.ToString))
                Else
                    QA_Check_Item = New DalviTra.QA_Check_Item(New Guid(dgFacilityAnswerHeaderHistory.Rows(0).Cells("CheckType").Value.ToString))
                    QA_Check_Item_Detail = New DalviTra.QA_Check_Item_Detail(QA_Check_Item.ID)
                    QA_Facility_Answer_Header = New DalviTra.QA_Facility_Answer_Header(New Guid(dgFacilityAnswerHeaderHistory.Rows(0).Cells("ID").Value.ToString))
                End If

                frmQA_Facility_Check_Items.ShowDialog(User, QA_Check_Item_Detail, View_Only, QA_Facility_Answer_Header)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Facility_Checks_frmQA_Facility_History.cmdView_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(frmQA_Facility_Checks.CurrentUser, ex)
        End Try
    End Sub

    Private Sub dgFacilityAnswerHeaderHistory_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgFacilityAnswerHeaderHistory.CellDoubleClick
        Try
            ' RowIndex is -1 for the header row, so double-clicking a header does not open
            ' anything.
            If e.RowIndex < 0 Then Exit Sub
            cmdView_Click(Me, e)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Facility_Checks_frmQA_Facility_History.dgFacilityAnswerHeaderHistory_CellDoubleClick", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(frmQA_Facility_Checks.CurrentUser, ex)
        End Try
    End Sub
    '
    ' Print Button Clicked
    '
    Private Sub cmdPrint_Click(sender As Object, e As EventArgs) Handles cmdPrint.Click
        Dim MyReport As ReportDocument = Nothing
        Try
            Cursor = Cursors.WaitCursor
            Dim ReportName As String = "QA_Facility_Checks.rpt"
            ' The template is looked for in a Reports folder beside the application, for example
            ' <app folder>\Reports\QA_Facility_Checks.rpt.
            Dim fullpath As String = String.Concat(My.Application.Info.DirectoryPath, "\Reports\", ReportName)

            If IO.File.Exists(fullpath) = True Then
                MyReport = New ReportDocument()

                MyReport.Load(fullpath)
                ' The returned document replaces MyReport, so the Finally block closes and
                ' disposes the returned one.
                MyReport = Reports.Connections.CrystalConnectionString(MyReport)
                DalviTra.Settings_Reports.AddToReport(MyReport, "Facility Check Footer", "Facility Check Footer", "FooterInformation")
                ' Returning here happens after the template is loaded, and the Finally block still
                ' closes and disposes it.
                If dgFacilityAnswerHeaderHistory.RowCount = 0 Then Return
                Dim QA_Facility_Answer_Header As DalviTra.QA_Facility_Answer_Header
                If dgFacilityAnswerHeaderHistory.CurrentRow IsNot Nothing Then
                    QA_Facility_Answer_Header = New DalviTra.QA_Facility_Answer_Header(New Guid(dgFacilityAnswerHeaderHistory.CurrentRow.Cells("ID").Value.ToString))
                Else
                    QA_Facility_Answer_Header = New DalviTra.QA_Facility_Answer_Header(New Guid(dgFacilityAnswerHeaderHistory.Rows(0).Cells("ID").Value.ToString))
                End If
                ' The check number comes from the header chosen by the selected row, or by row 0.
                MyReport.SetParameterValue("@CheckNumber", QA_Facility_Answer_Header.CheckNumber)
                MyReport.SetParameterValue("@EncryptionKey", DalviTra.Encryption.Key_Users)
                DalviTra.Settings_Reports.AddToReport(MyReport, "ALL", "Company Logo", "strLogo")

                Dim dlgSave As New SaveFileDialog()
                ' For a check number of 57, the suggested name is "Facility Check 57.pdf".
                dlgSave.FileName = String.Format("{0} {1}.pdf", "Facility Check", QA_Facility_Answer_Header.CheckNumber)
                dlgSave.Filter = "*.pdf|*.pdf"

                ' Cancelling writes nothing and shows no message. The report is still released in
                ' Finally.
                If dlgSave.ShowDialog() = DialogResult.OK Then
                    MyReport.ExportToDisk(ExportFormatType.PortableDocFormat, dlgSave.FileName)
                    MessageBox.Show("File Exported", "Saved", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Else
                MessageBox.Show(String.Format("The report template cannot be found: {0}{1}", vbCr, fullpath), "404 File not found", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

        Catch ex As DataSourceException
            ' This Catch comes before the general one, so data source errors get their own message
            ' and are logged against User.
            MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbCrLf, "QA_Product_Checks.frmQAChecks.cmdPrint_Click"))
            DalviTra.Log.Exception(User, ex)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Facility_Checks_frmQA_Facility_History.cmdPrint_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(frmQA_Facility_Checks.CurrentUser, ex)
        Finally
            Cursor = Cursors.Arrow
            ' MyReport stays Nothing when the template file is missing, so it is released only
            ' after it was created.
            If MyReport IsNot Nothing Then
                MyReport.Close()
                MyReport.Dispose()
            End If
        End Try

    End Sub

End Class
