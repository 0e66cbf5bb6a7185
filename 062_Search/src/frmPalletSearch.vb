Imports DalviTra
Imports DalviTra.WELTERA_Functions
Imports DalviTra.Enumerators

Partial Public Class frmPalletSearch

#Region "Declarations"

	Private _CurrentUser As User

	''' <summary>
	''' Sets the product, user and line before the base ShowDialog, because the Load handler reads
	''' ProductID and CurrentUser. Calling the inherited ShowDialog directly would load with an
	''' empty product Guid.
	''' </summary>
	Public Shadows Function ShowDialog(PreDespatchLine_ As PreDespatch_Line, User As User, Product_ As Guid) As DialogResult
		CurrentUser = User
		ProductID = Product_
		PreDespatchLine = PreDespatchLine_
		Return MyBase.ShowDialog
	End Function

#End Region

	Public Property CurrentUser() As User
		Get
			Return _CurrentUser
		End Get
		Set(value As User)
			_CurrentUser = value
		End Set
	End Property

	Protected Property PreDespatchLine() As PreDespatch_Line

	Protected dvPallets As DataView
	Protected ProductID As Guid

	''' <summary>
	''' Holds one failure message per pallet number. Add throws if the same number is recorded
	''' twice, so each pallet can fail at most once.
	''' </summary>
	Protected dicFailLoaded As New Dictionary(Of Integer, String)
	Protected ActualExports As Integer = 0

	''' <summary>
	''' Filled by VerifyPalletQA as a side effect. Every pallet here is covered by a single
	''' supervisor approval in QA_Amber_Status_Overide.
	''' </summary>
	Protected AmberFailedPallets As New List(Of Pallet)
	''' <summary>
	''' Filled by VerifyPallet. Every pallet here is covered by a single approval in
	''' Depot_Date_Expired_Override.
	''' </summary>
	Protected DepotDateFailedPallets As New List(Of Pallet)

	Private Sub frmPalletSearch_Load(sender As Object, e As EventArgs) Handles Me.Load
		Try
			Dim StatusOnStock = New Status("ONSTOCK", "PALLET")

			dvPallets = New DataView(Pallet.List(ProductID, Nothing, Nothing, StatusOnStock.ID, False, Nothing, Nothing))

			' These columns are added to the table before binding so the grid creates columns for
			' them. The pre-despatch flag is filled per row below.
			dvPallets.Table.Columns.Add("Load", GetType(Boolean))
			dvPallets.Table.Columns.Add("Already On Pre Despatch", GetType(Boolean))
			dvPallets.Table.Columns.Add("Spacer")

			For Each objDR As DataRow In dvPallets.Table.Rows
				Dim objPallet As New Pallet(CType(objDR.Item("ID"), Guid))
				' Looks up each pallet separately, so the load takes one lookup per listed pallet.
				If New PreDespatch_Pallet(objPallet).ID <> Nothing Then objDR("Already On Pre Despatch") = True Else objDR("Already On Pre Despatch") = False
			Next

			dgPallets.DataSource = dvPallets

			AddFormatColumns()

			AddHandler dgPallets.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp

		Catch ex As Exception
			Interfaces.ErrorMessageBox.Show(ex, "Sales_Orders.frmSales_Price_Schedule.Load", My.Resources.Strings.ErrorTitle)
			Log.Exception(CurrentUser, ex)
		End Try
	End Sub

	Private Sub frmPalletSearch_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
		' The form is disposed as soon as it closes, so the same instance cannot be shown again.
		Me.Dispose()
	End Sub

	''' <summary>
	''' Add column formatting to the grids and changes column order if required
	''' </summary>
	''' <remarks></remarks>
	Private Sub AddFormatColumns()
		Try
			' The Spacer column is only stretched when there are rows. With no rows, the column
			' whitelist below is also skipped.
			If dgPallets.Rows.Count > 0 Then
				dgPallets.Columns("Spacer").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
				dgPallets.Columns("Spacer").HeaderText = String.Empty
			End If

			For Each dgColumn As DataGridViewColumn In dgPallets.Columns
				' Guid columns are hidden whatever their name, unless they are combo columns.
				If dgColumn.ValueType Is GetType(System.Guid) And Not dgColumn.GetType Is GetType(System.Windows.Forms.DataGridViewComboBoxColumn) Then
					dgColumn.Visible = False
				End If

				If dgColumn.ValueType Is GetType(System.Decimal) Then
					dgColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
					dgColumn.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
				ElseIf dgColumn.ValueType Is GetType(System.Int32) Then
					dgColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
					dgColumn.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
				End If
			Next

			' Only the named columns stay visible. Load is the only one left editable.
			If dgPallets.Rows.Count > 0 Then
				For Each objCol As DataGridViewColumn In dgPallets.Columns
					If objCol.Name.ToUpper = "NUMBER" Then
						objCol.Visible = True
						objCol.ReadOnly = True
					ElseIf objCol.Name.ToUpper = "PRODUCT" Then
						objCol.Visible = True
						objCol.ReadOnly = True
					ElseIf objCol.Name.ToUpper = "CURRENTQUANTITY" Then
						objCol.Visible = True
						objCol.ReadOnly = True
					ElseIf objCol.Name.ToUpper = "COLD STORE" Then
						objCol.Visible = True
						objCol.ReadOnly = True
					ElseIf objCol.Name.ToUpper = "QA STATUS" Then
						objCol.Visible = True
						objCol.ReadOnly = True
					ElseIf objCol.Name.ToUpper = "SPACER" Then
						objCol.Visible = True
						objCol.ReadOnly = True
					ElseIf objCol.Name.ToUpper = "LOAD" Then
						objCol.Visible = True
					ElseIf objCol.Name.ToUpper = "DEPOT DATE" Then
						objCol.Visible = True
						objCol.ReadOnly = True
					ElseIf objCol.Name.ToUpper = "MIN DEPOT DATE" Then
						objCol.Visible = True
						objCol.ReadOnly = True
					ElseIf objCol.Name.ToUpper = "MAX DEPOT DATE" Then
						objCol.Visible = True
						objCol.ReadOnly = True
					ElseIf objCol.Name.ToUpper = "ALREADY ON PRE DESPATCH" Then
						objCol.Visible = True
						objCol.ReadOnly = True
					Else
						objCol.Visible = False
					End If
				Next
			End If

			If dgPallets.Rows.Count > 0 Then
				For Each objRow As DataGridViewRow In dgPallets.Rows
					' Pallets already on a pre-despatch cannot be ticked, and are shaded so staff
					' can see why.
					If CBool(objRow.Cells("Already On Pre Despatch").Value) Then
						objRow.Cells("Load").ReadOnly = True
						objRow.DefaultCellStyle.BackColor = Color.MistyRose
					End If
				Next
			End If
		Catch ex As Exception
			Interfaces.ErrorMessageBox.Show(ex, "Sales_Orders.AddFormatColumns.Load", My.Resources.Strings.ErrorTitle)
			Log.Exception(CurrentUser, ex)
		End Try
	End Sub

	Private Sub cmdSearch_Click(sender As Object, e As EventArgs) Handles cmdSearch.Click
		Try
			Me.Cursor = Cursors.WaitCursor

			' The grid's DataSource is the same view as the dvPallets field, so the filter also
			' narrows that field. The Enter key reaches here too, because the form's AcceptButton
			' is cmdSearch.
			If Not dgPallets.DataSource Is Nothing Then
				Dim dvPallets As DataView = dgPallets.DataSource
				dvPallets.RowFilter = WELTERA_Functions.Search(dvPallets, txtSearch.Text)
			End If

			txtSearch.Focus()

		Catch ex As Exception
			Interfaces.ErrorMessageBox.Show(ex, "Sales_Orders.cmdSearch_Click", My.Resources.Strings.ErrorTitle)
			Log.Exception(CurrentUser, ex)
		Finally
			Me.Cursor = Cursors.Arrow
		End Try
	End Sub

	Private Function VerifyPallet(Pallet As Pallet) As Boolean
		Try
			' The checks run in this order and the first failure wins, so a pallet gets only one
			' message and joins at most one override list.
			If Pallet.ProductionLine <> Guid.Empty Then
				dicFailLoaded.Add(Pallet.Number, String.Format(My.Resources.Strings.PalletOnLine, Pallet.Number))
				Return False
			End If

			If Pallet.ConsignmentLine <> Guid.Empty Then
				Dim objConsignment As New Consignment_Detail(Pallet.ConsignmentLine)
				If objConsignment.Despatchable = False Then
					dicFailLoaded.Add(Pallet.Number, String.Format(My.Resources.Strings.RawMaterialPalletBody, Pallet.Number))
					Return False
				End If
			End If

			' Amber pallets that have no override fail here and are queued in AmberFailedPallets
			' inside VerifyPalletQA.
			Dim objStatusPair As KeyValuePair(Of Boolean, String) = VerifyPalletQA(Pallet)
			If objStatusPair.Key = False Then
				dicFailLoaded.Add(Pallet.Number, String.Format(My.Resources.Strings.RedRAGPalletBody, Pallet.Number, objStatusPair.Value))
				Return False
			End If

			'FB-1708 - Check if Depot Date is valid.
			If (Not CheckPalletDepotDate(Pallet)) Then
				dicFailLoaded.Add(Pallet.Number, String.Format(My.Resources.Strings.Pallet_Depot_Date_Expired_Body, Pallet.Number))
				DepotDateFailedPallets.Add(Pallet)
				Return False
			End If

		Catch ex As Exception
			' Adds the method name to the message and keeps the original exception as the inner
			' one.
			Throw New Exception($"{ex.Message} | VerifyPallet", ex)
		End Try

		Return True
	End Function

	''' <summary>
	''' A pallet without a depot date passes. One with a depot date passes when that date is not
	''' before the required date of the despatch the pre-despatch line belongs to.
	''' </summary>
	Private Function CheckPalletDepotDate(Pallet As Pallet) As Boolean
		If Not Pallet.DepotDate.HasValue Then Return True

		Dim objDespatch As New Despatch(New PreDespatch_Header(PreDespatchLine.HeaderID).Despatch)
		Return Pallet.DepotDate.Value >= objDespatch.RequiredDate
	End Function

	Private Function VerifyPalletQA(Pallet As Pallet) As KeyValuePair(Of Boolean, String)
		Dim RedStatus As New Status("RED", "QA_RAG")
		Dim AmberStatus As New Status("AMBER", "QA_RAG")
		Dim objFailLoaded As New KeyValuePair(Of Boolean, String)

		' Red always fails. The override flag only lets an Amber pallet pass.
		If Pallet.QAStatus = RedStatus.ID Then									'Pallet is RED, has failed, return error message to user
			objFailLoaded = New KeyValuePair(Of Boolean, String)(False, RedStatus.Display)

		ElseIf Pallet.QAStatus = AmberStatus.ID And Pallet.QAStatusOverride = False Then	'Pallet is Amber and has not yet been overridden. Return error message to user.
			objFailLoaded = New KeyValuePair(Of Boolean, String)(False, AmberStatus.Display)
			AmberFailedPallets.Add(Pallet)
		Else
			objFailLoaded = New KeyValuePair(Of Boolean, String)(True, String.Empty)
		End If

		Return objFailLoaded
	End Function

	''' <summary>
	''' Prompt the user for a suitable authorising user to pass the amber QA inspections. (The authorising user will already need to have subscribed to both Sales 'Sign Off Deliveries' and QA 'QA Override'.
	''' </summary>
	''' <remarks></remarks>
	Private Function QA_Amber_Status_Overide() As Boolean
		Dim objauthUser As User = Nothing
        Dim strReason As String

        'Check if there are any amber loads that the user needs to put through the override process.
        If AmberFailedPallets.Count > 0 Then
			Using objOverrideScreen As New Interfaces.frmSupervisorOverride()
			' Returns False if there are no amber pallets or the supervisor dialog is not
			' confirmed. Nothing is logged in that case.
			If objOverrideScreen.ShowDialog(False, CurrentUser, True, My.Resources.Strings.QAOverridePalletHistoryTask) = DialogResult.OK Then
				objauthUser = objOverrideScreen.AuthorisingUser
				strReason = objOverrideScreen.Reason

				'Override all identified amber loads.
				For Each objPallet As Pallet In AmberFailedPallets
					Dim objQALog As New QA_Log

					'Add an entry onto Pallet History showing the current user has authorised the override along with additional information.
					objPallet.Log(CurrentUser, String.Format(My.Resources.Strings.QAOverridePalletHistoryNotes, CurrentUser.Name, objauthUser.Name, strReason), My.Resources.Strings.QAOverridePalletHistoryTask, "")

					objQALog.EnteredBy = objauthUser.ID
					objQALog.Notes = String.Format(My.Resources.Strings.QAOverridePalletHistoryNotes, CurrentUser.Name, objauthUser.Name, strReason)
					objQALog.Task = My.Resources.Strings.QAOverridePalletHistoryTask
					objQALog.Save()

					objPallet.QAStatusOverride = True
					objPallet.Save(CurrentUser, False)
				Next
				Return True
			End If
			End Using
		End If
		Return False
	End Function

	''' <summary>
	''' Prompt the user for a suitable authorising user to pass the depot date check. (The authorising user will already need to have subscribed to both Sales 'Sign Off Deliveries' and QA 'QA Override'.
	''' </summary>
	''' <remarks></remarks>
	Private Function Depot_Date_Expired_Override() As Boolean
		Dim objauthUser As User = Nothing
        Dim strReason As String

        'Check if there are any loads that the user needs to put through the override process.
        If DepotDateFailedPallets.Count > 0 Then
			Using objOverrideScreen As New Interfaces.frmSupervisorOverride()
			' Returns False if no pallet failed the depot date check or the dialog is not
			' confirmed.
			If objOverrideScreen.ShowDialog(False, CurrentUser, True, My.Resources.Strings.Depot_Date_Override_Pallet_History_Task) = DialogResult.OK Then
				objauthUser = objOverrideScreen.AuthorisingUser
				strReason = objOverrideScreen.Reason

				'Override all identified loads.
				For Each objPallet As Pallet In DepotDateFailedPallets
					Dim objQALog As New QA_Log

					'Add an entry onto Pallet History showing the current user has authorised the override along with additional information.
					objPallet.Log(CurrentUser, String.Format(My.Resources.Strings.Depot_Date_Override_PalletHistoryNotes, CurrentUser.Name, objauthUser.Name, strReason), My.Resources.Strings.Depot_Date_Override_Pallet_History_Task, "")

					objQALog.EnteredBy = objauthUser.ID
					objQALog.Notes = String.Format(My.Resources.Strings.Depot_Date_Override_PalletHistoryNotes, CurrentUser.Name, objauthUser.Name, strReason)
					objQALog.Task = My.Resources.Strings.Depot_Date_Override_Pallet_History_Task
					objQALog.Save()

					objPallet.Save(CurrentUser, False)
				Next
				Return True
			End If
			End Using
		End If

		Return False
	End Function

	''' <summary>
	''' Verifies every ticked pallet, hidden ones included, offers one supervisor override for the
	''' amber and depot date failures, adds the pallets that pass to the pre-despatch line and
	''' closes with OK when any was added. The pallets that failed are listed in one message.
	''' </summary>
	Private Sub cmdSelect_Click(sender As Object, e As EventArgs) Handles cmdSelect.Click
		Try
			Me.Cursor = Cursors.WaitCursor
			dgPallets.EndEdit()

			dicFailLoaded.Clear()
			AmberFailedPallets.Clear()
			DepotDateFailedPallets.Clear()

			Dim PalletsToLoad As New List(Of Pallet)
			For Each objDR As DataRow In dvPallets.Table.Rows
				If Not IsDBNull(objDR.Item("Load")) AndAlso CBool(objDR.Item("Load")) Then
					Dim objPallet As New Pallet(CType(objDR.Item("ID"), Guid))
					If VerifyPallet(objPallet) Then PalletsToLoad.Add(objPallet)
				End If
			Next

			' Overridden pallets are loaded after all, so their failures are no longer reported.
			Dim OverriddenPallets As New List(Of Pallet)
			If QA_Amber_Status_Overide() Then OverriddenPallets.AddRange(AmberFailedPallets)
			If Depot_Date_Expired_Override() Then OverriddenPallets.AddRange(DepotDateFailedPallets)
			For Each objPallet As Pallet In OverriddenPallets
				dicFailLoaded.Remove(objPallet.Number)
				PalletsToLoad.Add(objPallet)
			Next

			For Each objPallet As Pallet In PalletsToLoad
				Dim objPreDespatchPallet As New PreDespatch_Pallet With {.LineID = PreDespatchLine.ID, .Pallet = objPallet.ID, .Quantity = objPallet.CurrentQuantity}
				objPreDespatchPallet.Save()
			Next

			If dicFailLoaded.Count > 0 Then
				MessageBox.Show(My.Resources.Strings.PalletsNotLoadedBody & Environment.NewLine & String.Join(Environment.NewLine, dicFailLoaded.Values), My.Resources.Strings.PalletsNotLoadedTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
			End If

			If PalletsToLoad.Count > 0 Then
				Me.DialogResult = DialogResult.OK
			End If

		Catch ex As Exception
			Interfaces.ErrorMessageBox.Show(ex, "Search.frmPalletSearch.cmdSelect_Click", My.Resources.Strings.ErrorTitle)
			Log.Exception(CurrentUser, ex)
		Finally
			Me.Cursor = Cursors.Arrow
		End Try
	End Sub

	Private Sub chkAll_CheckedChanged(sender As Object, e As EventArgs) Handles chkAll.CheckedChanged
		Try
			For Each objDR As DataRow In dvPallets.Table.Rows
				' Runs over the underlying table rather than the filtered view, so rows hidden by
				' a search are ticked or cleared as well. Rows already on a pre-despatch are left
				' as they are.
				If Not CBool(objDR.Item("Already On Pre Despatch")) Then objDR.Item("Load") = chkAll.Checked
			Next
		Catch ex As Exception
			Interfaces.ErrorMessageBox.Show(ex, "Sales_Orders.chkAll_CheckedChanged", My.Resources.Strings.ErrorTitle)
			Log.Exception(CurrentUser, ex)
		End Try
	End Sub
End Class
