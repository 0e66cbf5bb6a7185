' Shows the references of one plot in a grid, checks the user's role, and lets the user filter,
' add, edit and delete references. ShowDialog stores the user and builds the Plot before the base
' dialog opens, so Load can check roles and then load data. Every reload goes through LoadData,
' which rebuilds the DataView from Plot_Reference.List using the checkbox state and the plot ID,
' then formats the columns. New and Edit open the details dialog and reload only when it returns
' OK; Delete asks for confirmation first.
Imports System.Text
Imports Common_Tasks
Imports DalviTra

Public Class frmPlotReferences

#Region "Properties"
	Protected Shadows Property CurrentUser() As User
	Protected Property Plot As Plot
	Protected Property PlotReference As Plot_Reference
	''' <summary>
	''' Replaced with a new view on each load, so a search RowFilter set on the old view is lost
	''' after any reload.
	''' </summary>
	Protected dvPlotReferences As New DataView

#End Region

#Region "Initialize"
	''' <summary>
	''' Opening the form through the base ShowDialog leaves CurrentUser as Nothing, so Load shows
	''' the startup warning and closes.
	''' </summary>
	Public Overloads Function ShowDialog(User As User, ID As Guid) As DialogResult
		CurrentUser = User
		Plot = New Plot(ID)
		Return MyBase.ShowDialog()
	End Function

	Private Sub frmPlotReferences_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
		' Disposing on close means this instance cannot be shown again.
		MyBase.Dispose()
	End Sub

	Private Sub frmPlotReferences_Load(sender As Object, e As EventArgs) Handles Me.Load
		Try
			Cursor = Cursors.WaitCursor

			If CurrentUser Is Nothing Then
				MessageBox.Show(My.Resources.strings.Security_Startup_Body, My.Resources.strings.Security_Startup_Caption, MessageBoxButtons.OK, MessageBoxIcon.Warning)
				Close()
				Exit Sub
			ElseIf Not (CurrentUser.IsInRole("Admin") Or CurrentUser.IsInRole("Farming")) Then
				MessageBox.Show(My.Resources.strings.Security_Check_Body, My.Resources.strings.Security_Check_Caption, MessageBoxButtons.OK, MessageBoxIcon.Warning)
				Close()
				Exit Sub
			End If

			' Calls the checkbox handler directly for the first load, so load errors are shown and
			' logged there rather than in this method's catch.
			chkEnabled_CheckedChanged(Me, e)

			AddHandler dgPlotReference.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp
		Catch ex As Exception
			MessageBox.Show(ex.Message, "Plot_Maintenance.frmPlotReferences.frmPlotReferences_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
			Log.Exception(CurrentUser, ex)
		Finally
			Cursor = Cursors.Arrow
		End Try
	End Sub

	''' <summary>
	''' The list is queried with chkEnabled.Checked and the plot ID. When Plot is Nothing, the grid
	''' keeps its old source but columns are still formatted. Errors are rethrown with this method's
	''' name appended, for the caller to show and log.
	''' </summary>
	Protected Sub LoadData(Enabled As Boolean)
		Try
			If Plot IsNot Nothing Then
				dvPlotReferences = New DataView(Plot_Reference.List(chkEnabled.Checked, Plot.ID))
				dgPlotReference.DataSource = dvPlotReferences
			End If
			AddFormatToColumns()
		Catch ex As Exception
			Throw New Exception(ex.Message & vbCr & "Plot_Maintenance.frmPlotReferences.LoadData")
		End Try
	End Sub

	Private Sub AddFormatToColumns()
		Try
			' The initial DataView has no Table, so formatting is skipped until a list has been
			' bound.
			If dgPlotReference.Columns IsNot Nothing AndAlso dvPlotReferences.Table IsNot Nothing Then
				' The table is rebuilt on each load, so Spacer is added again each time. Adding it
				' to the bound table can already create a grid column, which the next check avoids
				' duplicating. Fill lets it take the leftover width.
				If dvPlotReferences.Table.Columns("Spacer") Is Nothing Then
					dvPlotReferences.Table.Columns.Add("Spacer")
					If dgPlotReference.Columns("Spacer") Is Nothing Then dgPlotReference.Columns.Add("Spacer", String.Empty)
					dgPlotReference.Columns("Spacer").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
					dgPlotReference.Columns("Spacer").HeaderText = String.Empty
				End If

				For Each col As DataGridViewColumn In dgPlotReference.Columns
					' Guid columns such as ID are hidden but stay in the grid, so Edit and Delete
					' can still read the ID cell.
					If col.ValueType Is GetType(Guid) Then
						col.Visible = False
					End If
				Next
			End If
		Catch ex As Exception
			Throw New Exception(ex.Message & vbCr & "Plot_Maintenance.frmPlotReferences.AddFormatToColumns")
		End Try
	End Sub

	Private Sub chkEnabled_CheckedChanged(sender As Object, e As EventArgs) Handles chkEnabled.CheckedChanged
		Try
			LoadData(chkEnabled.Checked)
		Catch ex As Exception
			MessageBox.Show(ex.Message, "Plot_Maintenance.frmPlotReferences.chkEnabled_CheckedChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
			Log.Exception(CurrentUser, ex)
		End Try
	End Sub

	Private Sub cmdSearch_Click(sender As Object, e As EventArgs) Handles cmdSearch.Click
		Dim sb As New StringBuilder

		Try
			Cursor = Cursors.WaitCursor

			If dgPlotReference.DataSource IsNot Nothing Then
				Dim dv As DataView = CType(dgPlotReference.DataSource, DataView)
				' Filters the bound view in place, without querying the list again.
				dv.RowFilter = WELTERA_Functions.Search(dv, txtSearch.Text)
			End If

			txtSearch.Focus()
		Catch ex As Exception
			MessageBox.Show(ex.Message & vbCrLf & "(Plot_Maintenance.frmPlotReferences.cmdSearch_Click)")
			Log.Exception(CurrentUser, ex)
		Finally
			Cursor = Cursors.Arrow
		End Try
	End Sub

	Private Sub cmdDelete_Click(sender As Object, e As EventArgs) Handles cmdDelete.Click
		Try
			If dgPlotReference.Rows.Count > 0 Then
				Dim gID As Guid
				' The row count check guards an empty grid. With no current row, the first row is
				' used. The ID is parsed from its string form.
				If Not IsNothing(dgPlotReference.CurrentRow) Then
					gID = New Guid(dgPlotReference.CurrentRow.Cells.Item("ID").Value.ToString)
				Else
					gID = New Guid(dgPlotReference.Rows(0).Cells.Item("ID").Value.ToString)
				End If

				If MessageBox.Show(My.Resources.strings.Delete_Plot_Reference_Body, My.Resources.strings.Delete_Plot_Reference_Caption, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
					Cursor = Cursors.WaitCursor

					' After the delete, the data is reloaded so the removed row leaves the grid.
					Dim pltRef As New Plot_Reference(gID)
					pltRef.Delete()

					LoadData(chkEnabled.Checked)
				End If
			End If
		Catch ex As Exception
			MessageBox.Show(ex.Message & vbCrLf & "(Plot_Maintenance.frmPlotReferences.cmdDelete_Click)")
			Log.Exception(CurrentUser, ex)
		Finally
			Cursor = Cursors.Arrow
		End Try
	End Sub

	Private Sub cmdNew_Click(sender As Object, e As EventArgs) Handles cmdNew.Click
		Try
			Dim gID As Guid = Guid.Empty
			' Guid.Empty is passed as the reference ID. The list reloads only on OK.
			If frmPlotReference_Details.ShowDialog(CurrentUser, gID, Plot.ID) = DialogResult.OK Then
				'Loads data in the proper order.
				chkEnabled_CheckedChanged(Me, e)
			End If
		Catch ex As Exception
			MessageBox.Show(ex.Message & vbCrLf & "(Plot_Maintenance.frmPlotReferences.cmdNew_Click)")
			Log.Exception(CurrentUser, ex)
		End Try
	End Sub

	Private Sub cmdEdit_Click(sender As Object, e As EventArgs) Handles cmdEdit.Click
		Try
			If dgPlotReference.Rows.Count > 0 Then
				Dim gID As Guid
				If Not IsNothing(dgPlotReference.CurrentRow) Then
					gID = New Guid(dgPlotReference.CurrentRow.Cells.Item("ID").Value.ToString)
				Else
					gID = New Guid(dgPlotReference.Rows(0).Cells.Item("ID").Value.ToString)
				End If

				If frmPlotReference_Details.ShowDialog(CurrentUser, gID, Plot.ID) = DialogResult.OK Then
					'Loads data in the proper order.
					chkEnabled_CheckedChanged(Me, e)
				End If
			End If
		Catch ex As Exception
			MessageBox.Show(ex.Message & vbCrLf & "(Plot_Maintenance.frmPlotReferences.cmdEdit_Click)")
			Log.Exception(CurrentUser, ex)
		End Try
	End Sub


	Private Sub dgPlotReference_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgPlotReference.CellContentClick
	End Sub

	Private Sub dgPlotReference_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgPlotReference.CellDoubleClick
		Try
			' The cell in e is ignored. Edit acts on the grid's current row.
			cmdEdit_Click(Me, e)
		Catch ex As Exception
			MessageBox.Show(ex.Message & vbCrLf & "(Plot_Maintenance.frmPlotReferences.dgPlotReference_CellDoubleClick)")
			Log.Exception(CurrentUser, ex)
		End Try
	End Sub
#End Region

End Class
