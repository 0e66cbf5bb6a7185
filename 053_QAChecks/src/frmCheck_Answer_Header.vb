''' <summary>
''' Lists QA checks of the type chosen by the caller (only Packaging exists) and lets the user
''' search them, start a new check, open an existing one, or export one as a PDF report. Callers
''' must open the form through the Show or ShowDialog overloads so that CurrentUser and QACheckType
''' are set before Load runs, where the login, role and licence gates are checked. The grid is
''' filled by LoadData, which runs again whenever the start date or the invalid-checks box changes,
''' or when a detail dialog closes with OK.
''' </summary>
Public Class frmCheck_Answer_Header
    ''' <summary>
    ''' Packaging is the only member, so LoadData, cmdView_Click and cmdPrint_Click treat any other
    ''' value as unsupported, and LoadData closes the form.
    ''' </summary>
    Public Enum emQAType
        Packaging = 0
    End Enum
    Public Property CurrentUser As DalviTra.User
    Protected Property QACheckType As emQAType
    ''' <summary>
    ''' The user and check type must be stored before the base ShowDialog runs, because Load reads
    ''' them straight away. Any exception is thrown again as a new Exception whose message has the
    ''' method's location added after a carriage return.
    ''' </summary>
    Public Overloads Function ShowDialog(User As DalviTra.User, QAType As emQAType) As DialogResult
        Try
            Me.CurrentUser = User
            Me.QACheckType = QAType
            Return MyBase.ShowDialog()
        Catch ex As Exception
            Throw New Exception(String.Concat(ex.Message, vbCr, "(", "QA_Checks.frmCheck_Answer_Header.ShowDialog", ")"))
        End Try
    End Function
    ''' <summary>
    ''' This is the non-modal version of ShowDialog and has the same order of steps: store the state
    ''' first, then show the form.
    ''' </summary>
    Public Overloads Sub Show(User As DalviTra.User, QAType As emQAType)
        Try
            Me.CurrentUser = User
            Me.QACheckType = QAType
            MyBase.Show()
        Catch ex As Exception
            Throw New Exception(String.Concat(ex.Message, vbCr, "(", "QA_Checks.frmCheck_Answer_Header.ShowDialog", ")"))
        End Try
    End Sub
    Private Sub frmCheck_Answer_Header_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Me.Cursor = Cursors.WaitCursor
            ' A missing user means the form was opened through the base Show or ShowDialog rather
            ' than these overloads, so it is closed before any data loads.
            If Me.CurrentUser Is Nothing Then

                MessageBox.Show(DalviTra.Template.TemplateValue("Application_Invalid_StartUp"), "Invalid start up", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Me.Close()
                Exit Sub

            Else

                ' The user needs either the Admin or the QA role. VB's Or does not short-circuit,
                ' so IsInRole is called for both roles.
                If (Not (Me.CurrentUser.IsInRole("Admin") Or Me.CurrentUser.IsInRole("QA"))) Then

                    MessageBox.Show(DalviTra.Template.TemplateValue("Application_Access_Denied"), "Access Denied", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Me.Close()
                    Exit Sub

                End If

            End If
            ' The licence check runs for every user.
            If Me.QACheckType = emQAType.Packaging And Not PritaRia.Licensed_Modules.PackagingChecks Then
                MessageBox.Show(PritaRia.Licensed_Modules.Not_Licensed_Module_Message, "Licence Invalid", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Close()
            End If

            ' Setting the value raises ValueChanged, which calls LoadData, if the new value
            ' differs from the current one. This is how the grid gets its first data. Calling
            ' .Date removes the time part, so checks from the whole first day are included.
            Me.dtpDateFrom.Value = Now.AddMonths(-1).Date
            ' This adds an unbound, empty, unsortable column last in the grid. Its Fill mode makes
            ' it take the width left over by the data columns.
            Dim ButtonColumn = New DataGridViewTextBoxColumn()
            ButtonColumn.HeaderText = String.Empty
            ButtonColumn.SortMode = DataGridViewColumnSortMode.NotSortable
            ButtonColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            ButtonColumn.DisplayIndex = Me.dgChecks.Columns.Count
            Me.dgChecks.Columns.Add(ButtonColumn)
            AddHandler Me.dgChecks.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Checks.frmCheck_Answer_Header.Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(Me.CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub
    ''' <summary>
    ''' The view covers checks from the picker's date up to Now and uses the invalid-checks box.
    ''' Changing the DataSource replaces the DataView, so a row filter set by cmdSearch_Click is
    ''' dropped on each reload. Errors are wrapped and thrown again, so each caller's handler shows
    ''' and logs them.
    ''' </summary>
    Protected Sub LoadData()
        Try
            Dim myDataView As DataView
            If Me.QACheckType = emQAType.Packaging Then
                myDataView = New DataView(DalviTra.QA_Checks_Packaging.List(Me.dtpDateFrom.Value, Now, Me.chkInvalid.Checked, Nothing))
            Else
                Me.Close()
                Exit Sub
            End If

            Me.dgChecks.DataSource = myDataView
            ' Grid columns are looked up by data column name, which relies on the grid generating
            ' its columns from the bound table. Guid columns such as ID stay bound but hidden,
            ' because cmdView_Click and cmdPrint_Click still read the ID cell.
            For Each col As DataColumn In myDataView.Table.Columns
                If col.DataType Is GetType(System.Guid) Then Me.dgChecks.Columns(col.ColumnName).Visible = False
            Next

        Catch ex As Exception
            Throw New Exception(String.Concat(ex.Message, vbCr, "(", "LoadData", ")"))
        End Try
    End Sub
    Private Sub cmdSearch_Click(sender As Object, e As EventArgs) Handles cmdSearch.Click
        Dim filterString As New Text.StringBuilder
        Try
            Me.Cursor = Cursors.WaitCursor
            ' The text is turned into a RowFilter expression on the bound view, so rows are
            ' filtered in memory without a reload. When nothing is bound yet, the search does
            ' nothing.
            If Not Me.dgChecks.DataSource Is Nothing Then
                Dim dvSource As DataView = Me.dgChecks.DataSource
                dvSource.RowFilter = DalviTra.WELTERA_Functions.Search(dvSource, Me.txtSearch.Text)
            End If
            Me.txtSearch.Focus()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Checks.frmCheck_Answer_Header.cmdSearch_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(Me.CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub
    Private Sub chkInvalid_CheckedChanged(sender As Object, e As EventArgs) Handles chkInvalid.CheckedChanged
        Try
            Me.Cursor = Cursors.WaitCursor
            ' The invalid flag is passed to the list query, so changing the box requires a fresh
            ' load rather than a filter.
            Me.LoadData()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Checks.frmCheck_Answer_Header.cmdInvalidate_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(Me.CurrentUser, ex)
        Finally
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub
    Private Sub dtpDateFrom_ValueChanged(sender As Object, e As EventArgs) Handles dtpDateFrom.ValueChanged
        Try
            Me.LoadData()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Checks.frmCheck_Answer_Header.dtpDateFrom_ValueChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub
    ''' <summary>
    ''' This asks for a packaging stock number, loads that item, and opens a detail dialog for a new
    ''' check using the check template allocated to the item's product packaging.
    ''' </summary>
    Private Sub cmdNew_Click(sender As Object, e As EventArgs) Handles cmdNew.Click
        Dim myCheckResult As DialogResult
        Try
            Dim myQa As frmCheck_Answer_Detail = New frmCheck_Answer_Detail
            If Me.QACheckType = emQAType.Packaging Then
                Dim PackagingNumber As String

                PackagingNumber = InputBox(My.Resources.Strings.Enter_Packaging_Number, My.Resources.Strings.Packaging_Checks)
                ' If the prompt is cancelled, InputBox returns an empty string, so cancelling and
                ' submitting a blank entry both leave quietly.
                If PackagingNumber = String.Empty Then Exit Sub
                If Not IsNumeric(PackagingNumber) Then Exit Sub
                Dim PackagingItem = New DalviTra.Packaging_Stock(Convert.ToInt32(PackagingNumber))

                ' An empty ID is how the loaded item shows that no stock record matched the
                ' number.
                If PackagingItem.ID = Guid.Empty Then
                    MessageBox.Show(My.Resources.Strings.No_Item_Found, My.Resources.Strings.Invalid, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If
                ' An item is accepted only if it is marked Valid and its quantity is zero or more.
                ' For example, a quantity of -1 is rejected.
                If Not (PackagingItem.Valid And PackagingItem.Quantity >= 0) Then
                    MessageBox.Show(My.Resources.Strings.Invalid_Item, My.Resources.Strings.Invalid, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If
                Dim ProductPackaging = New DalviTra.Product_Packaging(PackagingItem.Product)
                myCheckResult = myQa.ShowDialog(Me.CurrentUser, PackagingItem, ProductPackaging.QACheckTemplate_Allocation, "")
            End If
            ' myCheckResult keeps its default value (None) unless the Packaging branch set it, so
            ' the grid reloads only after a dialog closes with OK.
            If myCheckResult = Windows.Forms.DialogResult.OK Then Me.LoadData()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Checks.frmCheck_Answer_Header.cmdNew_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Without a selected row, the first grid row is used. The hidden ID cell is read as text and
    ''' parsed back into a Guid.
    ''' </summary>
    Private Sub cmdView_Click(sender As Object, e As EventArgs) Handles cmdView.Click
        Try
            If Me.dgChecks.RowCount > 0 Then
                Dim myQADetail As frmCheck_Answer_Detail = New frmCheck_Answer_Detail
                Dim myCheckID As Guid
                If Me.dgChecks.CurrentRow Is Nothing Then
                    myCheckID = (New Guid(Me.dgChecks.Rows(0).Cells("ID").Value.ToString))
                Else
                    myCheckID = (New Guid(Me.dgChecks.CurrentRow.Cells("ID").Value.ToString))
                End If

                Dim myDialog As DialogResult
                If Me.QACheckType = emQAType.Packaging Then
                    Dim QACheck = New DalviTra.QA_Checks_Packaging(myCheckID)
                    myDialog = myQADetail.ShowDialog(Me.CurrentUser, QACheck)
                Else
                    Exit Sub
                End If
                ' The list is reloaded only when the detail dialog reports OK, so that changes
                ' saved there appear in the grid.
                If myDialog = Windows.Forms.DialogResult.OK Then Me.LoadData()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Checks.frmCheck_Answer_Header.cmdView_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(Me.CurrentUser, ex)
        End Try
    End Sub
    Private Sub cmdPrint_Click(sender As Object, e As EventArgs) Handles cmdPrint.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            If Me.QACheckType = emQAType.Packaging Then
                Dim ReportFileName = "QA_Checks_Packaging.rpt"
                ' The report template must be in a Reports folder beside the application's
                ' executable. If it is missing, a message shows the full path and no export
                ' happens.
                Dim fname As String = IO.Path.Combine(My.Application.Info.DirectoryPath, "Reports", ReportFileName)
                If Not IO.File.Exists(fname) Then
                    MessageBox.Show(String.Format("The report template cannot be found:  {0}{1}", vbCr, fname), "404 File not found", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    Dim rptDoc As New CrystalDecisions.CrystalReports.Engine.ReportDocument
                    ' The inner Finally closes and disposes the report document even if loading,
                    ' setting parameters or exporting fails. The outer handlers then show and log
                    ' the error.
                    Try
                    rptDoc.Load(fname)
                    rptDoc = Reports.Connections.CrystalConnectionString(rptDoc)
                    rptDoc.SetParameterValue("CompanyName", DalviTra.Settings.Setting("LicensedTo", False))
                    If Not Me.dgChecks.RowCount = 0 Then
                        Dim QACheck As DalviTra.QA_Checks_Packaging
                        If Not Me.dgChecks.CurrentRow Is Nothing Then
                            ' As in cmdView_Click, the current row is used, or the first row if
                            ' none is selected. The report is filtered only by the check's Number
                            ' parameter.
                            QACheck = New DalviTra.QA_Checks_Packaging(New Guid(dgChecks.CurrentRow.Cells("ID").Value.ToString))
                        Else
                            QACheck = New DalviTra.QA_Checks_Packaging(New Guid(dgChecks.Rows(0).Cells("ID").Value.ToString))
                        End If
                        rptDoc.SetParameterValue("@CheckNumber", QACheck.Number)
                        DalviTra.Settings_Reports.AddToReport(rptDoc, "ALL", "Company Logo", "strLogo")
                        Dim saveFileBox As New SaveFileDialog
                        saveFileBox.FileName = String.Format("{0} {1}.pdf", "Packaging Q.A Check", QACheck.Number)
                        saveFileBox.Filter = "*.pdf|*.pdf"
                        If saveFileBox.ShowDialog = Windows.Forms.DialogResult.OK Then
                            rptDoc.ExportToDisk(CrystalDecisions.Shared.ExportFormatType.PortableDocFormat, saveFileBox.FileName)
                            MessageBox.Show("File Exported", "Saved", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                    End If
                    Finally
                        rptDoc.Close()
                        rptDoc.Dispose()
                    End Try
                End If
            End If

        Catch ex As CrystalDecisions.CrystalReports.Engine.DataSourceException
            MessageBox.Show(String.Concat(ex.Message, vbCr & vbLf, "(", "QA_Checks.frmCheck_Answer_Header.cmdPrint_Click", ")"))
            DalviTra.Log.Exception(Me.CurrentUser, ex)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Checks.frmCheck_Answer_Header.cmdPrint_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(Me.CurrentUser, ex)

        Finally
            Me.Cursor = Cursors.Arrow

        End Try

    End Sub
End Class
