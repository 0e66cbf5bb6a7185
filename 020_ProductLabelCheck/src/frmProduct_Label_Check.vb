Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports Common_Tasks
Imports PritaRia
Imports DalviTra
Imports Reports

Public Class frmProduct_Label_Check

#Region "PROPERTIES"

    Public CurrentUser As DalviTra.User

#End Region

#Region "FORM LOADERS"

    ''' <summary>
    ''' Check access rights to view this form then populate all drop down views to their relative datasources
    ''' </summary>
    ''' <param name="CurrentUser_">User value passed from main form</param>
    ''' <returns>Dialog Result</returns>
    ''' <remarks></remarks>
    Public Overloads Function ShowDialog(ByVal CurrentUser_ As DalviTra.User, ByVal Parent As Form) As DialogResult
        Try
            'PASS LOGGED IN USER TO PUBLIC OBJECT
            CurrentUser = CurrentUser_
            ' ESTABLISH PARENT FOR SHOW METHOD, IN ORDER TO CLOSE WITH PARENT FORM
            Owner = Parent
            ' Copying the parent's border style and window state makes this form open the same
            ' way, for example maximised.
            FormBorderStyle = Parent.FormBorderStyle
            WindowState = Parent.WindowState

            ' CurrentUser must be assigned before this call, because Load runs inside it and
            ' closes the form when no user is set.
            Return MyBase.ShowDialog()

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' display form dialoge window as shown rather than a shown dialgoue
    ''' </summary>
    ''' <param name="CurrentUser_">Logged in user object</param>
    ''' <param name="Parent">Parent form object(needed to raise message boxes to front of form)</param>
    ''' <remarks></remarks>
    Public Overloads Sub Show(ByVal CurrentUser_ As DalviTra.User, ByVal Parent As Form)
        Try
            CurrentUser = CurrentUser_
            ' ESTABLISH PARENT FOR SHOW METHOD, IN ORDER TO CLOSE WITH PARENT FORM
            Owner = Parent
            FormBorderStyle = Parent.FormBorderStyle
            WindowState = Parent.WindowState

            MyBase.Show()
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub frmProduct_Label_Check_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            If CurrentUser Is Nothing Then
                MessageBox.Show(DalviTra.Template.TemplateValue("Application_Invalid_StartUp"), PritaRia.Licensed_Modules.InvalidStartup_Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Me.Close()
                Exit Sub
            ElseIf CurrentUser.IsInRole("Admin") = False AndAlso CurrentUser.IsInRole("QA") = False Then
                MessageBox.Show(DalviTra.Template.TemplateValue("Application_Access_Denied"), PritaRia.Licensed_Modules.Access_Denied_Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Me.Close()
                Exit Sub
            End If

            ' The licence check closes the form and stops before any data is loaded.
            If PritaRia.Licensed_Modules.LabelChecks = False Then
                MessageBox.Show(PritaRia.Licensed_Modules.Missing_Licensed_Message, "Licence Invalid", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.Close()
                Exit Sub
            End If

            'REQUIRES EDIT PERMISSIONS
            If IIf(DalviTra.Settings.Setting("QA_AllowProductLabelCheckEdit", False).ToUpper = "TRUE", True, False) Then
                ' Only a setting value of "TRUE" in any letter case enables editing; a missing
                ' setting defaults to False and the button shows VIEW.
                cmdEdit.Text = My.Resources.Strings.Edit.ToUpper
                cmdEdit.Image = My.Resources.Edit
            Else
                cmdEdit.Text = My.Resources.Strings.View.ToUpper
                cmdEdit.Image = My.Resources.Search
            End If

            ' The range starts one month before today; the end picker keeps its default of the
            ' current date.
            dtpCreatedFrom.Value = Today.AddMonths(-1)
            LoadData()

            ' Handlers are attached only after the first date is set and the grid is loaded, so
            ' setting the default date does not trigger a second load.
            AddHandler dtpCreatedFrom.ValueChanged, AddressOf dtpCreatedFrom_ValueChanged
            AddHandler dtpCreatedTo.ValueChanged, AddressOf dtpCreatedTo_ValueChanged

            ' cmdSearch is the form's AcceptButton, so pressing Enter in the search box also
            ' reloads with the filter.
            AddHandler cmdSearch.Click, AddressOf cmdSearch_Click

            AddHandler dgvProduct_Label_Checks.CellDoubleClick, AddressOf dgvProduct_Label_Checks_CellDoubleClick
            AddHandler dgvProduct_Label_Checks.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp

        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "QA.frmProduct_Label_Check.Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' load the data to the datagrid view control using records pulled from the data layer based on the selected dates
    ''' </summary>
    Private Sub LoadData()
        Try
            ' Binding the table's default view lets the search filter run in memory without
            ' another query.
            dgvProduct_Label_Checks.DataSource = DalviTra.Product_Label_Check.List(dtpCreatedFrom.Value, dtpCreatedTo.Value).DefaultView
            ' Each load builds a new view, so the search filter is reapplied here rather than kept
            ' from the previous load.
            DirectCast(dgvProduct_Label_Checks.DataSource, DataView).RowFilter = DalviTra.WELTERA_Functions.Search(dgvProduct_Label_Checks.DataSource, txtSearch.Text)

            ' Runs after every rebinding, because new data can bring new Guid columns.
            AddFormatToColumns()

        Catch ex As Exception
            ' The method name is added to the message and the original exception is kept as the
            ' inner one for the calling handler to show.
            Throw New Exception($"{ex.Message} {System.Environment.NewLine} {"QA.frmProduct_Label_Check.LoadData"}", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Hide the Guid columns of the data grid view after it's loaded and add a spacer column if it doesn't already exist
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub AddFormatToColumns()
        Try
            ' An empty result with no columns skips formatting.
            If dgvProduct_Label_Checks.Columns IsNot Nothing AndAlso dgvProduct_Label_Checks.ColumnCount > 0 Then
                For Each hiddenColumn As DataGridViewColumn In dgvProduct_Label_Checks.Columns
                    ' This also hides the ID column, which must stay in the grid because edit,
                    ' print and the report file name read it from Cells("ID").
                    If hiddenColumn.ValueType Is GetType(System.Guid) Then
                        hiddenColumn.Visible = False
                    End If
                Next

                ' Rebinding keeps manually added columns, so this check keeps a single spacer
                ' across reloads.
                If dgvProduct_Label_Checks.Columns("Spacer") Is Nothing Then
                    Dim spacerColumn As New DataGridViewTextBoxColumn
                    spacerColumn.Name = "Spacer"
                    spacerColumn.HeaderText = String.Empty
                    spacerColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

                    dgvProduct_Label_Checks.Columns.Add(spacerColumn)
                End If
            End If
        Catch ex As Exception
            Throw New Exception($"{ex.Message} {System.Environment.NewLine} {"QA.frmProduct_Label_Check.AddFormatToColumns"}", ex)
        End Try
    End Sub

#End Region

#Region "FORM CONTROLS"

    ''' <summary>
    ''' Open the Product Label check Questions Maintenance form as dialogue
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub cmdQuestionsMaintenance_Click(sender As Object, e As EventArgs) Handles cmdQuestionsMaintenance.Click
        Try
            Using maintenance As New frmProduct_Label_Check_Questions
                maintenance.ShowDialog(CurrentUser, Me)
            End Using

        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "QA.frmProduct_Label_Check.cmdQuestionsMaintenance_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Open the order type selection form as dialogue, from that form pass the chosen list of order types back, 
    ''' use these to open the product label check detail form as dialogue to process the order record 
    ''' with the newly selected order types making the record live within the label check lists once saved
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub cmdNew_Click(sender As Object, e As EventArgs) Handles cmdNew.Click
        Try
            Dim OrderTypes As List(Of Guid)
            Using frmTypes As New frmProduct_Label_Check_Type_Selection
                ' A cancelled selection or one with no label types leaves without opening the detail
                ' form.
                If frmTypes.ShowDialog(CurrentUser, Me) = DialogResult.OK AndAlso frmTypes.LabelTypes.Count > 0 Then
                    OrderTypes = frmTypes.LabelTypes
                Else
                    Exit Sub
                End If
            End Using
            Using frm As New frmProduct_Label_Check_Detail
                frm.ShowDialog(CurrentUser, Me, OrderTypes)
            End Using
            ' Reload so a check saved in the detail form appears in the list.
            LoadData()

        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "QA.frmProduct_Label_Check.cmdNew_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' determine if a record is available to preview or edit
    ''' determine if user has the correct access rights to edit
    ''' load the detail form as a dialog and refresh the datagrid view control when returned
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmdEdit_Click(sender As Object, e As EventArgs) Handles cmdEdit.Click
        Try
            ' Nothing to open when the list is empty.
            If dgvProduct_Label_Checks.Rows.Count = 0 Then Exit Sub

            Dim SelectedRow As DataGridViewRow
            ' Prefer the first selected row, then fall back to the current cell's row.
            If dgvProduct_Label_Checks.SelectedRows IsNot Nothing AndAlso dgvProduct_Label_Checks.SelectedRows.Count > 0 Then
                SelectedRow = dgvProduct_Label_Checks.SelectedRows(0)
            ElseIf dgvProduct_Label_Checks.CurrentRow IsNot Nothing Then
                SelectedRow = dgvProduct_Label_Checks.CurrentRow
            Else
                Exit Sub
            End If
            Using frm As New frmProduct_Label_Check_Detail
                ' The mode is decided by comparing the button text set in Load, so changing that text
                ' or its resource changes whether the detail form opens for editing or for viewing.
                If cmdEdit.Text = My.Resources.Strings.Edit.ToUpper Then
                    frm.ShowDialog(CurrentUser, Me, New DalviTra.Product_Label_Check(New Guid(SelectedRow.Cells("ID").Value.ToString)), False)
                Else
                    frm.ShowDialog(CurrentUser, Me, New DalviTra.Product_Label_Check(New Guid(SelectedRow.Cells("ID").Value.ToString)), True)
                End If
            End Using
            LoadData()

        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "QA.frmProduct_Label_Check.cmdEdit_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' determine if a record is available to print
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmdPrint_Click(sender As Object, e As EventArgs) Handles cmdPrint.Click
        Dim report_doc As ReportDocument = Nothing
        Try
            If dgvProduct_Label_Checks.Rows.Count = 0 Then Exit Sub

            Dim SelectedRow As DataGridViewRow
            If dgvProduct_Label_Checks.SelectedRows IsNot Nothing AndAlso dgvProduct_Label_Checks.SelectedRows.Count > 0 Then
                SelectedRow = dgvProduct_Label_Checks.SelectedRows(0)
            ElseIf dgvProduct_Label_Checks.CurrentRow IsNot Nothing Then
                SelectedRow = dgvProduct_Label_Checks.CurrentRow
            Else
                Exit Sub
            End If

            Dim Selected_ID = New Guid(SelectedRow.Cells("ID").Value.ToString)

            ' Set only after the early exits so that a missing selection never changes the cursor.
            Me.Cursor = Cursors.WaitCursor

            'GET REPORT FROM TEMPLATE FOLDER
            Dim report_name = "Product_Label_Check.rpt"
            ' The template is read from a Reports folder beside the executable; when it is missing
            ' the user is told the full path instead.
            Dim report_path As String = My.Application.Info.DirectoryPath & "\Reports\" & report_name
            If IO.File.Exists(report_path) Then

                report_doc = New CrystalDecisions.CrystalReports.Engine.ReportDocument

                report_doc.Load(report_path)
                ' The connection is applied after the template loads and before parameters are
                ' set; the returned document replaces the local one.
                report_doc = Connections.CrystalConnectionString(report_doc)

                'PASS SELECTION FORMULAR WITH CRITERIA FROM DATAGRID
                report_doc.SetParameterValue("@ID", $"{{{Selected_ID.ToString}}}")

                ' Parameter names here must match those defined in the report template, or setting
                ' them fails.
                report_doc.SetParameterValue("@EncryptionKey", Encryption.Key_Users)

                '### COMPANY LOGO
                DalviTra.Settings_Reports.AddToReport(report_doc, "ALL", "Company Logo", "strLogo")

                '### FOOTER INFORMATION
                DalviTra.Settings_Reports.AddToReport(report_doc, "Product Label Check", "Product Label Check Footer", "FooterInformation")

                ' A nonzero row count converts to True; an empty grid skips the export.
                If dgvProduct_Label_Checks.RowCount Then

                    'GET DATA FOR CUSTOM FILENAME CREATION
                    Dim labelCheck As DalviTra.Product_Label_Check
                    If dgvProduct_Label_Checks.CurrentRow IsNot Nothing Then
                        labelCheck = New DalviTra.Product_Label_Check(New Guid(dgvProduct_Label_Checks.CurrentRow.Cells("ID").Value.ToString))
                    Else
                        labelCheck = New DalviTra.Product_Label_Check(New Guid(dgvProduct_Label_Checks.Rows(0).Cells("ID").Value.ToString))
                    End If

                    'GENERATE FILE DIALOG RATHER THAN EXPORT TO APPLICATION
                    Dim sav As New System.Windows.Forms.SaveFileDialog

                    ' For a check whose Number is 1024 the suggested name is "Product Label Check
                    ' 1024.pdf".
                    sav.FileName = $"{"Product Label Check"} {labelCheck.Number}.pdf"
                    sav.Filter = "*.pdf|*.pdf"
                    If sav.ShowDialog() = DialogResult.OK Then

                        report_doc.ExportToDisk(ExportFormatType.PortableDocFormat, sav.FileName)

                        MessageBox.Show("File Exported", "Saved", MessageBoxButtons.OK, MessageBoxIcon.Information)

                    End If

                End If

            Else
                MessageBox.Show($"The report template cannot be found:  {System.Environment.NewLine}{report_path}", "404 File not found", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "QA.frmProduct_Label_Check.cmdPrint_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        Finally
            ' Runs after an error or a cancelled save too, so the wait cursor never sticks.
            Me.Cursor = Cursors.Arrow
            If report_doc IsNot Nothing Then
                report_doc.Close()
                report_doc.Dispose()
            End If
        End Try
    End Sub

#End Region

#Region "SEARCH CONTROLS"

    ''' <summary>
    ''' refresh datasource for the change to the search datetime picker date
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub dtpCreatedFrom_ValueChanged(sender As Object, e As EventArgs)
        Try
            LoadData()

        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "QA.frmProduct_Label_Check.dtpCreatedFrom_ValueChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' refresh datasource for the change to the search datetime picker date
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub dtpCreatedTo_ValueChanged(sender As Object, e As EventArgs)
        Try

            LoadData()
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "QA.frmProduct_Label_Check.dtpCreatedTo_ValueChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' refresh datasource for the search text typed in the textbox control
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub cmdSearch_Click(sender As Object, e As EventArgs)
        Try
            LoadData()

        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "QA.frmProduct_Label_Check.cmdSearch_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' jump out to the edit click on double click, forcing a click of the edit button if a record is highlighted
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub dgvProduct_Label_Checks_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs)
        Try
            ' The clicked row index is not used; the selected or current row decides which check
            ' opens.
            cmdEdit_Click(sender, e)

        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "QA.frmProduct_Label_Check.dgvProduct_Label_Checks_CellDoubleClick", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        End Try
    End Sub

#End Region

End Class
