' Lists QA product checks from a start date (seven days back by default) up to now, and lets Admin
' or QA users view, start, review, invalidate and print them. Callers open it through the Show or
' ShowDialog overloads that take a User, because Load closes the form when CurrentUser is still
' Nothing. LoadData rebinds the grid to a fresh DataView each time, so a search filter on the old
' view is dropped by any reload. Each row action reads the hidden Guid "ID" cell of the current
' row, or of the first row when none is current, and reloads the check from it.
Option Explicit On
Option Strict On
Imports System.Text
Imports DalviTra
Imports Common_Tasks
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.IO
Imports Reports

Public Class frmQAChecks
#Region "Property"
	''' <summary>
	''' Set by the Show and ShowDialog overloads; Load checks its roles, and saves, pallet logs and
	''' exception logs all pass it.
	''' </summary>
	Public Property CurrentUser() As User
#End Region

#Region "Constructor"

	Public Sub New()
		InitializeComponent()
		' cmdNew and cmdReview are wired here rather than with Handles clauses, so their handlers
		' run whenever the form exists.
		AddHandler cmdNew.Click, AddressOf cmdNew_Click
		AddHandler cmdReview.Click, AddressOf cmdReview_Click
	End Sub

#End Region

#Region "Public Methods"

	''' <summary>
	''' The user is stored before the base call because the Load event, which validates it, fires
	''' during that call.
	''' </summary>
	Public Overloads Function ShowDialog(User As User) As DialogResult
		Try
			CurrentUser = User
			Return MyBase.ShowDialog()
		Catch ex As Exception
			Throw New Exception(String.Format("{1}{0}({2})", vbCr, ex.Message, "Production_Order.frmOrders.ShowDialog"))
		End Try
	End Function

	Public Overloads Sub Show(User As User)
		Try
			CurrentUser = User
			MyBase.Show()
		Catch ex As Exception
			Throw New Exception(String.Format("{1}{0}({2})", vbCr, ex.Message, "Production_Order.frmOrders.ShowDialog"))
		End Try
	End Sub

#End Region

#Region "Private Methods"

	Private Sub frmQAChecks_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
		Try
			Me.Cursor = Cursors.WaitCursor

			If Diagnostics.Debugger.IsAttached Then
				Dim myEncryption As New Encryption(New Guid("00000000-0000-0000-0000-000000000000"))
			End If

			If CurrentUser Is Nothing Then
				MessageBox.Show(New Template("Application_Invalid_StartUp").Value, "Invalid start up", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
				Me.Close()
				Exit Sub
			ElseIf Not (CurrentUser.IsInRole("Admin") Or CurrentUser.IsInRole("QA")) Then
				MessageBox.Show(New Template("Application_Access_Denied").Value, "Access Denied", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
				Me.Close()
				Exit Sub
			End If

			' Licence is checked only after the user passed the role test, so an unlicensed module
			' shows the role message first for other users.
			If Not PritaRia.Licensed_Modules.QA Then
				MessageBox.Show(PritaRia.Licensed_Modules.Missing_Licensed_Message, "Licence Invalid", MessageBoxButtons.OK, MessageBoxIcon.Error)
				Me.Close()
				Exit Sub
			End If

			chkPrintToPrinter.Checked = My.Settings.QChecksPrintToPrinter
			' Wired only after restoring the saved value, so the restore does not immediately
			' write the same setting back.
			AddHandler chkPrintToPrinter.CheckedChanged, AddressOf chkPrintToPrinter_CheckedChanged

			' When this changes the picker's value, ValueChanged fires and its handler calls
			' LoadData, which fills the grid for the first time.
			dtpDateFrom.Value = (Now.AddDays(-7)).Date

			' The setting is compared upper-cased, so "true" or "True" shows the button and any
			' other text hides it.
			cmdReview.Visible = DalviTra.Settings.Setting("QA_Check_Review", False).ToUpper = "TRUE"

			' An unbound column with no header and no sorting is added that takes up any spare
			' grid width.
			Dim ColPDF As New DataGridViewTextBoxColumn
			ColPDF.HeaderText = String.Empty
			ColPDF.SortMode = DataGridViewColumnSortMode.NotSortable
			ColPDF.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
			ColPDF.DisplayIndex = dgChecks.Columns.Count
			dgChecks.Columns.Add(ColPDF)

			AddHandler dgChecks.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp
		Catch ex As Exception
			MessageBox.Show(ex.Message, "QA_Product_Checks.frmQAChecks.frmQAChecks_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
			Log.Exception(CurrentUser, ex)
		Finally
			Me.Cursor = Cursors.Arrow
		End Try
	End Sub

	Protected Sub LoadData()
		Try
			' The third argument is the invalid-check box state, so toggling it needs a new query
			' rather than a filter.
			Dim myView As DataView = New DataView(QA_Product_Check.List(dtpDateFrom.Value, Now, chkInvalid.Checked))
			dgChecks.DataSource = myView

			' Guid columns such as ID are hidden but keep their values, which the button handlers
			' still read through Cells("ID").
			For Each col As DataColumn In myView.Table.Columns
				If col.DataType = GetType(Guid) Then
					dgChecks.Columns(col.ColumnName).Visible = False
				End If
			Next
		Catch ex As Exception
			' Rethrown with the method name so the calling handler's message box and log show
			' where it failed.
			Throw New Exception(String.Format("{1}{0}({2})", vbCr, ex.Message, "LoadData"))
		End Try
	End Sub

#End Region

#Region "Controls"

	Private Sub cmdSearch_Click(sender As Object, e As EventArgs) Handles cmdSearch.Click
		Dim myFilter As New System.Text.StringBuilder
		Try
			Me.Cursor = Cursors.WaitCursor

			If dgChecks.DataSource IsNot Nothing Then
				Dim myView As DataView = CType(dgChecks.DataSource, DataView)

				' The filter stays on this view only until the next LoadData replaces the view.
				myView.RowFilter = WELTERA_Functions.Search(myView, txtSearch.Text)
			End If

			txtSearch.Focus()
		Catch ex As Exception
			MessageBox.Show(ex.Message, "QA_Product_Checks.frmQAChecks.cmdSearch_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
			Log.Exception(CurrentUser, ex)
		Finally
			Me.Cursor = Cursors.Arrow
		End Try
	End Sub

	Private Sub cmdView_Click(sender As Object, e As EventArgs) Handles cmdView.Click
		Dim myForm As New frmQACheckDetail
		Try
			Dim myQACheck As QA_Product_Check

			' A non-Guid ID cell makes New Guid throw, which the handler below reports and logs.
			If dgChecks.RowCount <> 0 Then
				If dgChecks.CurrentRow IsNot Nothing Then
					myQACheck = New QA_Product_Check(New Guid(dgChecks.CurrentRow.Cells("ID").Value.ToString))
				Else
					myQACheck = New QA_Product_Check(New Guid(dgChecks.Rows(0).Cells("ID").Value.ToString))
				End If

				' False opens the detail read-only in view mode (cmdReview passes True), and no
				' reload follows.
				myForm.ShowDialog(Me, CurrentUser, myQACheck, False)
			End If
		Catch ex As Exception
			MessageBox.Show(ex.Message, "QA_Product_Checks.frmQAChecks.cmdView_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
			Log.Exception(CurrentUser, ex)
		End Try
	End Sub

	''' <summary>
	''' Starts a new check of the pallet whose number the user enters.
	''' </summary>
	Private Sub cmdNew_Click(sender As Object, e As EventArgs)
		Try
			Dim PalletNumber As String = InputBox(My.Resources.Strings.Enter_Pallet_Number, My.Resources.Strings.QA_Check)
			' InputBox returns an empty string on Cancel, so Cancel and a blank entry both end
			' here.
			If PalletNumber.Trim = String.Empty Then Exit Sub

			Dim myPallet As Pallet = Nothing
			Dim Number As Integer
			' " 42 " trims and parses to 42; "12a" fails, leaving myPallet Nothing, and a number
			' with no pallet gives ID Guid.Empty, so both reach the not-found message.
			If Integer.TryParse(PalletNumber.Trim, Number) Then myPallet = New Pallet(Number)
			If myPallet Is Nothing OrElse myPallet.ID = Guid.Empty Then
				MessageBox.Show(My.Resources.Strings.No_Pallet_Found, My.Resources.Strings.QA_Check, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
				Exit Sub
			End If

			Dim myForm As New frmQACheckDetail
			' The list is reloaded only when the detail form returns OK.
			If myForm.ShowDialog(Me, CurrentUser, myPallet) = DialogResult.OK Then LoadData()
		Catch ex As Exception
			MessageBox.Show(ex.Message, "QA_Product_Checks.frmQAChecks.cmdNew_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
			Log.Exception(CurrentUser, ex)
		End Try
	End Sub

	''' <summary>
	''' Opens the selected check, or the first row, for review.
	''' </summary>
	Private Sub cmdReview_Click(sender As Object, e As EventArgs)
		Try
			If dgChecks.RowCount <> 0 Then
				' If() takes CurrentRow when it is set and otherwise falls back to the first row.
				Dim myRow As DataGridViewRow = If(dgChecks.CurrentRow, dgChecks.Rows(0))
				Dim myForm As New frmQACheckDetail
				If myForm.ShowDialog(Me, CurrentUser, New QA_Product_Check(New Guid(myRow.Cells("ID").Value.ToString)), True) = DialogResult.OK Then LoadData()
			End If
		Catch ex As Exception
			MessageBox.Show(ex.Message, "QA_Product_Checks.frmQAChecks.cmdReview_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
			Log.Exception(CurrentUser, ex)
		End Try
	End Sub

	Private Sub cmdInvalidate_Click(sender As Object, e As EventArgs) Handles cmdInvalidate.Click
		Try
			Dim myRow As DataGridViewRow
			Dim myQACheck As QA_Product_Check

			Me.Cursor = Cursors.WaitCursor

			If dgChecks.Rows.Count > 0 Then
				If dgChecks.CurrentRow Is Nothing Then
					myRow = dgChecks.Rows(0)
				Else
					If dgChecks.Rows.Count > 0 Then
						myRow = dgChecks.CurrentRow
					Else
						Exit Sub
					End If
				End If

				If MessageBox.Show(String.Format("Are you sure you want to invalidate this QA check?{0}{0}If there is a previous QA check it will be reinstated, {0}otherwise the pallet will have no QA check", vbCrLf),
				   "Invalidate QA Check", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
					' The check is reloaded from its ID, flagged invalidated and saved before any
					' pallet is touched.
					myQACheck = New QA_Product_Check(New Guid(myRow.Cells("ID").Value.ToString))
					myQACheck.Invalidated = True
					myQACheck.Save(CurrentUser)
					' Each pallet linked to this check loses it, gets the RED status of the QA_RAG
					' set and is due for a new check now.
					For Each myRowCheck As DataRow In Pallet.List(myQACheck).Rows
						Dim myPallet As New Pallet(New Guid(myRowCheck("ID").ToString))

						myPallet.QACheck = Nothing
						myPallet.QAStatus = New Status("RED", "QA_RAG").ID
						myPallet.NextQACheck = Now

						myPallet.Save(CurrentUser.ID, False)

						Dim oReturn As WELTERA_Functions.Save_Return_Struct = myPallet.Save(CurrentUser.ID, False)

						' On a failed save the loop stops: the check stays invalidated, later
						' pallets are unchanged and the list is not reloaded.
						If oReturn.Status = WELTERA_Functions.Save_Return_Status.Failed Then
							MessageBox.Show(oReturn.Message, My.Resources.Strings.Save_Failed, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
							Exit Sub
						Else
							myPallet.Log(CurrentUser, "QA Check Invalidated", "QA Check Status")
						End If
					Next

					' Reloaded so the invalidated check leaves or updates the list according to
					' the invalid-check box.
					LoadData()
				End If
			Else
				MessageBox.Show("No checks in current list", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
			End If

		Catch ex As Exception
			MessageBox.Show(ex.Message, "QA_Product_Checks.frmQAChecks.cmdInvalidate_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
			Log.Exception(CurrentUser, ex)
		Finally
			Me.Cursor = Cursors.Arrow
		End Try
	End Sub

	Private Sub chkInvalid_CheckedChanged(sender As Object, e As EventArgs) Handles chkInvalid.CheckedChanged
		Try
			Me.Cursor = Cursors.WaitCursor
			' The box state is a query argument in LoadData, so a full reload is needed.
			LoadData()
		Catch ex As Exception
			MessageBox.Show(ex.Message, "QA_Product_Checks.frmQAChecks.cmdInvalidate_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
			Log.Exception(CurrentUser, ex)
		Finally
			Me.Cursor = Cursors.Arrow
		End Try
	End Sub

	Private Sub dtpDateFrom_ValueChanged(sender As Object, e As EventArgs) Handles dtpDateFrom.ValueChanged
		Try
			LoadData()
		Catch ex As Exception
			MessageBox.Show(ex.Message, "QA_Product_Checks.frmQAChecks.dtpDateFrom_ValueChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
			Log.Exception(CurrentUser, ex)
		End Try
	End Sub

	Private Sub cmdPrint_Click(sender As Object, e As EventArgs) Handles cmdPrint.Click
		Dim oReport As ReportDocument = Nothing

		Try
			Me.Cursor = Cursors.WaitCursor

			Dim ReportName As String = "QA_Product_Checks_2016.rpt"
			' The template must sit in a Reports folder beside the executable; otherwise the
			' not-found message below is shown.
			Dim strPath As String = My.Application.Info.DirectoryPath & "\Reports\" & ReportName

			If File.Exists(strPath) Then
				oReport = New ReportDocument
				oReport.Load(strPath)

				' The call returns the report document, which replaces the local reference used
				' from here on.
				oReport = Reports.Connections.CrystalConnectionString(oReport)
				oReport.SetParameterValue("CompanyName", DalviTra.Settings.Setting("LicensedTo", False))

				If dgChecks.RowCount <> 0 Then
					Dim myQACheck As QA_Product_Check

					If dgChecks.CurrentRow IsNot Nothing Then
						myQACheck = New QA_Product_Check(New Guid(dgChecks.CurrentRow.Cells("ID").Value.ToString))
					Else
						myQACheck = New QA_Product_Check(New Guid(dgChecks.Rows(0).Cells("ID").Value.ToString))
					End If
					' A check with no attribute rows is refused; the Finally block still closes
					' the loaded report.
					If QA_Product_Check_Attribute.List(myQACheck.ID).Rows.Count = 0 Then
						MessageBox.Show(My.Resources.Strings.No_QA_Items_Messagebox_Body,
						My.Resources.Strings.No_QA_Items_Messagebox_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
						Exit Sub
					End If

					oReport.SetParameterValue("@CheckNumber", myQACheck.Number)
					oReport.SetParameterValue("@EncryptionKey", Encryption.Key_Users)


					' Each call uses the "QA Checks" group and a named entry to fill one report
					' field or subreport.
					Settings_Reports.AddToReport(oReport, "QA Checks", "QA Header Sub Intake", "HeaderSub")
					Settings_Reports.AddToReport(oReport, "QA Checks", "QA Header Sub Finished", "HeaderSubFinished")

					Settings_Reports.AddToReport(oReport, "QA Checks", "QA Checks Footer", "FooterInformation")
					Settings_Reports.AddToReport(oReport, "QA Checks", "QA Footer Sub Finished", "FooterInformationSubFinished")
					Settings_Reports.AddToReport(oReport, "QA Checks", "QA Footer Sub Raw", "FooterInformationSubRaw")


					Settings_Reports.AddToReport(oReport, "QA Checks", "QA Header Sub2 Finished", "HeaderSub2Finished")
					Settings_Reports.AddToReport(oReport, "QA Checks", "QA Header Sub2 Raw Own", "HeaderSub2RawOwn")
					Settings_Reports.AddToReport(oReport, "QA Checks", "QA Header Sub2 Raw Purchase", "HeaderSub2RawPurchase")

					' The setting is wrapped in braces and upper-cased, so "ab-cd" is passed as
					' "{AB-CD}".
					Dim ownSupplier As String = String.Format("{0}{2}{1}", "{", "}", DalviTra.Settings.Setting("OwnSupplier", False))
					oReport.SetParameterValue("OwnSupplierGuid", ownSupplier.ToUpper)

					Settings_Reports.AddToReport(oReport, "QA Checks", "QA Checks Main Footer - Finished", "QAChecksMainFooterFinished")
					Settings_Reports.AddToReport(oReport, "QA Checks", "QA Checks Main Footer - Raw", "QAChecksMainFooterRaw")

					Dim boolReportEatQual As Boolean = False
					Dim boolReportForeignMatt As Boolean = False

					' CBool on setting text throws for anything not boolean-like, which the
					' general handler reports.
					If CBool(DalviTra.Settings.Setting("QA_EatingQuality", False)) Then boolReportEatQual = True
					If CBool(DalviTra.Settings.Setting("QA_ForeignMatter", False)) Then boolReportForeignMatt = True

					Dim boolDisp As Boolean = True
					' The check-box section flag is False only when both the eating-quality and
					' foreign-matter settings are off.
					If boolReportForeignMatt = False And boolReportEatQual = False Then boolDisp = False

					oReport.SetParameterValue("@booReportCheckBoxs", boolDisp)

					Dim strImagePath As String = String.Empty

					' GetTempPath ends with a separator, so check 57 gives a file named
					' QA_57_Attachment.jpg directly in the temp folder.
					strImagePath = String.Format("{0}QA_{1}_Attachment.jpg", Path.GetTempPath, myQACheck.Number)

					Dim myAttach As New QA_Check_Attachment(myQACheck)

					If myAttach.Attachment IsNot Nothing AndAlso myAttach.Attachment.Length > 0 Then
						File.WriteAllBytes(strImagePath, myAttach.Attachment)
					End If

					' The report gets an empty path whenever no file exists at that location.
					If File.Exists(strImagePath) = False Then strImagePath = String.Empty

					oReport.SetParameterValue("@AttachmentImage", strImagePath)

					Settings_Reports.AddToReport(oReport, "ALL", "Company Logo", "strLogo")

					If chkPrintToPrinter.Checked Then
						' One collated copy; start and end page 0 print all pages.
						oReport.PrintToPrinter(1, True, 0, 0)
					Else
						Dim myDlg As New SaveFileDialog
						' Check 57 suggests the name "Q.A Check 57.pdf".
						myDlg.FileName = String.Format("{0} {1}.pdf", "Q.A Check", myQACheck.Number)
						myDlg.Filter = "*.pdf|*.pdf"

						If myDlg.ShowDialog = DialogResult.OK Then
							oReport.ExportToDisk(ExportFormatType.PortableDocFormat, myDlg.FileName)
							MessageBox.Show("File Exported", "Saved", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
						End If
					End If

				End If
			Else
				MessageBox.Show($"The report template cannot be found:  {vbCr}{strPath}", "404 File not found", MessageBoxButtons.OK, MessageBoxIcon.Error)
			End If
		Catch ex As CrystalDecisions.CrystalReports.Engine.DataSourceException
			MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbCrLf, "QA_Product_Checks.frmQAChecks.cmdPrint_Click"))
			Log.Exception(CurrentUser, ex)
		Catch ex As Exception
			MessageBox.Show(ex.Message, "QA_Product_Checks.frmQAChecks.cmdPrint_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
			Log.Exception(CurrentUser, ex)
		Finally
			Me.Cursor = Cursors.Arrow
			' Runs on every exit, including the early Exit Sub for a check without attributes, so
			' the loaded report is always closed and disposed.
			If oReport IsNot Nothing Then
				oReport.Close()
				oReport.Dispose()
			End If
		End Try
	End Sub

	Private Sub chkPrintToPrinter_CheckedChanged(sender As Object, e As EventArgs)
		Try
			' Saved at once so the choice is restored by Load next time the form opens.
			My.Settings.QChecksPrintToPrinter = chkPrintToPrinter.Checked
			My.Settings.Save()
		Catch ex As Exception
			MessageBox.Show(ex.Message, "QA_Product_Checks.frmQAChecks.chkPrintToPrinter_CheckedChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
			Log.Exception(CurrentUser, ex)
		End Try
	End Sub

#End Region

End Class
