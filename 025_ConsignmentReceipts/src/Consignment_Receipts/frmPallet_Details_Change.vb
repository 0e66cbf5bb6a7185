' Lets an Admin or Stock user pick a consignment by date range, tick pallets in a grid, and apply
' one variety, country and region to every ticked pallet. Callers must pass the user through Show
' or ShowDialog, because Load closes the form when no user is set. Choosing a consignment runs
' LoadPallets, which binds the shared view dvPallets to the grid and presets the combos from the
' first pallet. Save reads the ticked changed rows from that view, checks and saves each pallet,
' then reloads the grid.
Imports Common_Tasks.DataGridView

Namespace Consignment_Receipts
Public Class frmPallet_Details_Change
	Private _CurrentUser As DalviTra.User
	Protected Property CurrentUser() As DalviTra.User
		Get
			Return _CurrentUser
		End Get
		Set(value As DalviTra.User)
			_CurrentUser = value
		End Set
	End Property

	''' <summary>
	''' Holds the pallets of the selected consignment plus the added Select column; it is Nothing
	''' until a consignment loads and after a date change, and Save shows the no-pallets message
	''' while it is Nothing.
	''' </summary>
	Protected dvPallets As DataView

	''' <summary>
	''' The user is stored before the base dialog opens because the Load handler reads it at once;
	''' the inherited ShowDialog without a user leaves it Nothing, so the form closes on load.
	''' </summary>
	Public Overloads Function ShowDialog(ByVal User_ As DalviTra.User) As DialogResult
		CurrentUser = User_
		Return MyBase.ShowDialog()
	End Function

	Public Overloads Sub Show(User As DalviTra.User)
		CurrentUser = User
		MyBase.Show()
	End Sub

	Private Sub frmPallet_Details_Change_Load(sender As Object, e As EventArgs) Handles MyBase.Load
		Try
			If Debugger.IsAttached Then
				Dim Enc As New DalviTra.Encryption(New Guid("00000000-0000-0000-0000-000000000000"))
			End If
			If CurrentUser Is Nothing Then
				MessageBox.Show(My.Resources.Strings.Security_Startup_Body, My.Resources.Strings.Security_Startup_Caption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
				Me.Close()
				Exit Sub
			ElseIf Not (CurrentUser.IsInRole("Admin") Or CurrentUser.IsInRole("Stock")) Then
				MessageBox.Show(My.Resources.Strings.Security_Check_Body, My.Resources.Strings.Security_Check_Caption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
				Me.Close()
				Exit Sub
			End If
			cboConsignment.DataSource = DalviTra.Consignment.List(Nothing, dtpDateFrom.Value.Date, dtpDateTo.Value.Date, Nothing, Nothing)
			cboConsignment.ValueMember = "ID"
			cboConsignment.DisplayMember = "Cons No"

			cboVariety.DataSource = DalviTra.Variety.List(True, Nothing)
			cboVariety.ValueMember = "ID"
			cboVariety.DisplayMember = "Name"

			cboCountry.DataSource = DalviTra.Country.List(True)
			cboCountry.ValueMember = "ID"
			cboCountry.DisplayMember = "Country"

			' Grid key presses go to DataGrid_KeyUp from the imported Common_Tasks.DataGridView
			' module.
			AddHandler dgPallets.KeyUp, AddressOf DataGrid_KeyUp
		Catch Ex As Exception
			MessageBox.Show(Ex.Message, "Consignment_Receipts.frmPallet_Details_Change.frmPallet_Details_Change_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
			DalviTra.Log.Exception(CurrentUser, Ex)
		End Try
	End Sub

	Private Sub frmPallet_Details_Change_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
		' The form is disposed as soon as it closes, so an instance cannot be shown again.
		Me.Dispose()
	End Sub

	''' <summary>
	''' Handles both date pickers. The grid and view are cleared first so pallets of a consignment
	''' outside the new range are not left on screen; rebinding the list can raise a selection
	''' change that loads pallets again.
	''' </summary>
	Private Sub dtpDateTo_ValueChanged(sender As Object, e As EventArgs) Handles dtpDateFrom.ValueChanged, dtpDateTo.ValueChanged
		Try
			dgPallets.DataSource = Nothing
			dvPallets = Nothing
			cboConsignment.DataSource = DalviTra.Consignment.List(Nothing, dtpDateFrom.Value.Date, dtpDateTo.Value.Date, Nothing, Nothing)
			cboConsignment.ValueMember = "ID"
			cboConsignment.DisplayMember = "Cons No"
		Catch Ex As Exception
			MessageBox.Show(Ex.Message, "Consignment_Receipts.frmPallet_Details_Change.dtpDateTo_ValueChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
			DalviTra.Log.Exception(CurrentUser, Ex)
		End Try
	End Sub

	Private Sub cboConsignment_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboConsignment.SelectedIndexChanged
		Try
			' While the data source is bound before ValueMember is set, SelectedValue can be
			' something other than a Guid, so only a real Guid triggers a load.
			If cboConsignment.SelectedValue IsNot Nothing AndAlso cboConsignment.SelectedValue.GetType() Is GetType(Guid) Then
				LoadPallets()
				For Each row As DataGridViewRow In dgPallets.Rows
					' Off-stock pallets are locked and tinted so they cannot be ticked for a
					' change.
					If row.Cells("StatusCode").Value.ToString = "OFFSTOCK" Then
						row.ReadOnly = True
						row.DefaultCellStyle.BackColor = Color.MistyRose
					End If
				Next
				For Each column As DataGridViewColumn In dgPallets.Columns
					' Only the Select column stays editable; all the data columns are view-only.
					If Not column.Name = "Select" Then column.ReadOnly = True
				Next
			End If
		Catch Ex As Exception
			MessageBox.Show(Ex.Message, "Consignment_Receipts.frmPallet_Details_Change.cboConsignment_SelectedIndexChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
			DalviTra.Log.Exception(CurrentUser, Ex)
		End Try
	End Sub

	Private Sub cboCountry_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboCountry.SelectedIndexChanged
		Try
			' The region list depends on the country, so it is rebuilt on every country change.
			' LoadPallets relies on this by setting the country before the region.
			If cboCountry.SelectedValue IsNot Nothing AndAlso cboCountry.SelectedValue.GetType Is GetType(Guid) Then
				cboRegion.DataSource = DalviTra.Region.List(CType(cboCountry.SelectedValue, Guid), True)
				cboRegion.ValueMember = "ID"
				cboRegion.DisplayMember = "Region"
			End If
		Catch Ex As Exception
			MessageBox.Show(Ex.Message, "Consignment_Receipts.frmPallet_Details_Change.cboCountry_SelectedIndexChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
			DalviTra.Log.Exception(CurrentUser, Ex)
		End Try
	End Sub

	Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
		Try
			If dvPallets IsNot Nothing Then
				Cursor = Cursors.WaitCursor
				Dim ChangesTable As DataTable = dvPallets.Table.GetChanges()
				If ChangesTable IsNot Nothing Then
					' GetChanges holds only rows the user edited, and the only editable cell is
					' Select, so this keeps rows that were ticked and are still ticked.
					Dim PalletsSelected() As DataRow = ChangesTable.Select("[Select]=1")
					For Each row As DataRow In PalletsSelected
						Dim PLT As New DalviTra.Pallet(New Guid(row("ID").ToString))
						Dim VT As New DalviTra.Variety(CType(cboVariety.SelectedValue, Guid))
						Dim PG As New DalviTra.Product_Group(VT.ProductGroup)
						Dim PR As New DalviTra.Product(PLT.Product)
						' The check applies only when the variety actually changes. If the new
						' variety's product group differs from that of the pallet's product, the
						' pallet is reported and skipped, and its country and region are left
						' unchanged too.
						If Not VT.ID = PLT.Variety Then
							If Not PG.ID = PR.ProductGroup Then
								MessageBox.Show(String.Format(My.Resources.Strings.Pallet_Group_Not_Correct_Body, PLT.Number.ToString, VT.Name), My.Resources.Strings.Pallet_Group_Not_Correct_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
								Continue For
							Else
								PLT.Log(CurrentUser, "Variety Changed", "Pallet Changed", "")
							End If
						End If
						' The log entries are written before the new values are assigned, while
						' the comparison still sees the pallet's old country and region.
						If CType(cboCountry.SelectedValue, Guid) <> PLT.Country Then PLT.Log(CurrentUser, "Country of Origin Changed", "Pallet Changed", "")
						If CType(cboRegion.SelectedValue, Guid) <> PLT.Region Then PLT.Log(CurrentUser, "Region of Origin Changed", "Pallet Changed", "")
						PLT.Variety = VT.ID
						PLT.Country = CType(cboCountry.SelectedValue, Guid)
						PLT.Region = CType(cboRegion.SelectedValue, Guid)
						Dim SaveOutcome As DalviTra.WELTERA_Functions.Save_Return_Struct = PLT.Save(CurrentUser.ID, False, False)
						' A failed save is reported and the loop carries on with the next pallet.
						If SaveOutcome.Status = DalviTra.WELTERA_Functions.Save_Return_Status.Failed Then
							MessageBox.Show(SaveOutcome.Message, My.Resources.Strings.Save_Failed, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
						End If
					Next
					' Changes are accepted and the list is reloaded from storage, which also
					' clears every tick.
					dvPallets.Table.AcceptChanges()
					LoadPallets()
				End If
			Else
				MessageBox.Show(My.Resources.Strings.No_Pallets_In_List_Body, My.Resources.Strings.No_Pallets_In_List_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
			End If
		Catch Ex As Exception
			MessageBox.Show(Ex.Message, "Consignment_Receipts.frmPallet_Details_Change.cmdSave_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
			DalviTra.Log.Exception(CurrentUser, Ex)
		Finally
			Cursor = Cursors.Arrow
		End Try
	End Sub

	Private Sub AddFormatColumns()
		Try
			For Each column As DataGridViewColumn In dgPallets.Columns
				' Guid key columns are hidden; numbers and dates are right-aligned along with
				' their headers.
				If column.ValueType Is GetType(Guid) Then
					column.Visible = False
				ElseIf column.ValueType Is GetType(Decimal) Or column.ValueType Is GetType(Integer) Or column.ValueType Is GetType(DateTime) Then
					column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
					column.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
				End If
			Next
		Catch Ex As Exception
			MessageBox.Show(Ex.Message, "Consignment_Receipts.frmPallet_Details_Change.AddFormatColumns", MessageBoxButtons.OK, MessageBoxIcon.Error)
			DalviTra.Log.Exception(CurrentUser, Ex)
		End Try
	End Sub

	Private Sub LoadPallets()
		Try
			dvPallets = New DataView(DalviTra.Consignment_Supplier.List(CType(cboConsignment.SelectedValue, Guid)))
			' The tick column is added to the loaded table. Its cells start as DBNull, so unticked
			' rows never match the Select filter in Save.
			dvPallets.Table.Columns.Add("Select", GetType(Boolean))
			dgPallets.DataSource = dvPallets
			' The tick column is shown second in the grid.
			dgPallets.Columns("Select").DisplayIndex = 1
			dgPallets.Columns("StatusCode").Visible = False
			dgPallets.Columns("ParentPallet").Visible = False
			' The combos are preset from the first pallet only, and each one is set only when its
			' value is not DBNull. For example, a first row with a Country but a DBNull Region
			' changes the country and leaves the region choice to the rebuilt region list.
			If dvPallets.Table.Rows.Count > 0 Then
				If Not IsDBNull(dvPallets.Table.Rows(0)("Variety")) Then
					Dim VarietyGuid As Guid = New Guid(dvPallets.Table.Rows(0)("Variety").ToString)
					cboVariety.SelectedValue = VarietyGuid
				End If
				If Not IsDBNull(dvPallets.Table.Rows(0)("Country")) Then
					Dim countryId As Guid = New Guid(dvPallets.Table.Rows(0)("Country").ToString)
					cboCountry.SelectedValue = countryId
				End If
				If Not IsDBNull(dvPallets.Table.Rows(0)("Region")) Then
					Dim RegionID As Guid = New Guid(dvPallets.Table.Rows(0)("Region").ToString)
					cboRegion.SelectedValue = RegionID
				End If

			End If
			AddFormatColumns()
		Catch Ex As Exception
			MessageBox.Show(Ex.Message, "Consignment_Receipts.frmPallet_Details_Change.LoadPallets", MessageBoxButtons.OK, MessageBoxIcon.Error)
			DalviTra.Log.Exception(CurrentUser, Ex)
		End Try
	End Sub

End Class
End Namespace
