' Lists production lines in a grid and lets a user in the Admin or Production role add, edit,
' delete and search them. A caller passes the user through the Show or ShowDialog overload, which
' stores it in the shared CurrentUser before the form opens, so the Load handler can check roles
' before loading anything. LoadData rebuilds the grid's DataView from Production_Line.List and
' then calls AddFormatColumns. After each change that succeeds, that is a details dialog returning
' OK, a confirmed delete or a toggle of the enabled checkbox, the code calls LoadData again. Every
' handler catches its own errors, shows them and logs them against CurrentUser.
Imports Common_Tasks.DataGridView
Imports DalviTra
Imports DalviTra.WELTERA_Functions
Public Class frmProduction_Lines
	''' <summary>
	''' Shared, so one stored user covers every instance of this form and stays set after the form
	''' closes.
	''' </summary>
	Private Shared _CurrentUser As DalviTra.User
	Public Shared Property CurrentUser() As DalviTra.User
		Get
			Return _CurrentUser
		End Get
		Set(value As DalviTra.User)
			_CurrentUser = value
		End Set
	End Property
	Private Property Production_Line As DalviTra.Production_Line
#Region " Overloads/Overrides "
	''' <summary>
	''' CurrentUser has to be set before ShowDialog runs, because the Load handler reads it while
	''' the form is opening.
	''' </summary>
	Overloads Function ShowDialog(ByVal User As DalviTra.User) As DialogResult
		Try

			CurrentUser = User
			Return Me.ShowDialog()
		Catch ex As Exception
			' The message becomes the original text, a carriage return and then the method name in
			' brackets, so "Boom" becomes "Boom" + vbCr +
			' "(Production_Line_Maintenance.frmProduction_Lines.ShowDialog)".
			Throw New Exception(String.Format("{1}{0}({2})", vbCr, ex.Message, "Production_Line_Maintenance.frmProduction_Lines.ShowDialog"))
		End Try
	End Function
	''' <summary>
	''' This overload stores the user the same way as the ShowDialog overload, but the form opens
	''' modeless.
	''' </summary>
	Overloads Sub Show(ByVal User As DalviTra.User)
		Try

			CurrentUser = User
			Me.Show()
		Catch ex As Exception
			Throw New Exception(String.Format("{1}{0}({2})", vbCr, ex.Message, "Production_Line_Maintenance.frmProduction_Lines.Show"))
		End Try
	End Sub


#End Region
	Private Sub frmProduction_Lines_Load(sender As Object, e As EventArgs) Handles MyBase.Load
		Try

			Me.Cursor = Cursors.WaitCursor

			If Debugger.IsAttached Then
				Dim EncryptionKey = New Encryption(New Guid("00000000-0000-0000-0000-000000000000"))
			End If

			' With no user passed in, a warning is shown and the form is closed.
			If CurrentUser Is Nothing Then
				MessageBox.Show(My.Resources.Strings.Security_Startup_Body, My.Resources.Strings.Security_Startup_Caption, MessageBoxButtons.OK, MessageBoxIcon.Warning)
				Me.Close()
				Exit Sub
			ElseIf Not (CurrentUser.IsInRole("Admin") Or CurrentUser.IsInRole("Production")) Then
				MessageBox.Show(My.Resources.Strings.Security_Check_Body, My.Resources.Strings.Security_Check_Caption, MessageBoxButtons.OK, MessageBoxIcon.Warning)
				Me.Close()
				Exit Sub
			End If

			LoadData(chkEnabled.Checked)
			' The KeyUp handler is attached only once the checks have passed and the data has
			' loaded.
			AddHandler dgProductionLines.KeyUp, AddressOf DataGrid_KeyUp
		Catch ex As Exception
			MessageBox.Show(ex.Message, "Production_Line_Maintenance.frmProduction_Lines.frmProduction_Lines_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
			Log.Exception(CurrentUser, ex)
		Finally
			Me.Cursor = Cursors.Arrow
		End Try
	End Sub
	''' <summary>
	''' Each call builds a new DataView, so any RowFilter set by a search is lost on reload.
	''' </summary>
	Protected Sub LoadData(Enabled As Boolean)
		Try

			dvProductionLines = New DataView(DalviTra.Production_Line.List(Enabled))
			' The Spacer column has no data of its own and only exists to fill the grid's leftover
			' width.
			dvProductionLines.Table.Columns.Add("Spacer")
			dgProductionLines.DataSource = dvProductionLines

			dgProductionLines.Focus()
			AddFormatColumns()
		Catch ex As Exception
			MessageBox.Show(ex.Message, "Production_Line_Maintenance.frmProduction_Lines.LoadData", MessageBoxButtons.OK, MessageBoxIcon.Error)
			Log.Exception(CurrentUser, ex)
		End Try
	End Sub
	Public Sub AddFormatColumns()
		Try

			' The Spacer column is set to fill the width and have a blank header only when the
			' list has rows. With an empty list it keeps its default look.
			If dgProductionLines.Rows.Count > 0 Then

				dgProductionLines.Columns("Spacer").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
				dgProductionLines.Columns("Spacer").HeaderText = String.Empty

			End If

			For Each c As DataGridViewColumn In dgProductionLines.Columns
				' Guid columns such as ID stay hidden, but the edit and delete handlers still read
				' them.
				If c.ValueType Is GetType(Guid) Then
					c.Visible = False
				End If
			Next
			For Each Column As DataGridViewColumn In dgProductionLines.Columns
				If Column.ValueType Is GetType(Decimal) Then
					Column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
					Column.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
				ElseIf Column.ValueType Is GetType(Integer) Then
					Column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
					Column.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
				End If
			Next

		Catch ex As Exception
			MessageBox.Show(ex.Message, "Production_Line_Maintenance.frmProduction_Lines.AddFormatColumns", MessageBoxButtons.OK, MessageBoxIcon.Error)
			Log.Exception(CurrentUser, ex)
		End Try
	End Sub
	''' <summary>
	''' The initial empty view is never used, because LoadData replaces it before the grid is
	''' filled.
	''' </summary>
	Private dvProductionLines As New DataView
#Region "Searching"
	Private Sub chkEnabled_CheckedChanged(sender As Object, e As EventArgs) Handles chkEnabled.CheckedChanged
		Try
			' Passes the checkbox state to Production_Line.List, so the grid is rebuilt from a
			' fresh query each time it is toggled.
			LoadData(chkEnabled.Checked)
		Catch ex As Exception
			MessageBox.Show(ex.Message, "Production_Line_Maintenance.frmProduction_Lines.chkEnabled_CheckedChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
			Log.Exception(CurrentUser, ex)
		End Try
	End Sub
	Private Sub cmdSearch_Click(sender As Object, e As EventArgs) Handles cmdSearch.Click
		Try

			Me.Cursor = Cursors.WaitCursor

			' The filter goes on whichever DataView the grid is bound to at the time, which is
			' always the one LoadData last created.
			If dgProductionLines.DataSource IsNot Nothing Then
				Dim dvProductionLines As DataView = DirectCast(dgProductionLines.DataSource, DataView)
				dvProductionLines.RowFilter = WELTERA_Functions.Search(dvProductionLines, txtSearch.Text)
			End If

			txtSearch.Focus()
		Catch ex As Exception
			MessageBox.Show(ex.Message, "Production_Line_Maintenance.frmProduction_Lines.cmdSearch_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
			Log.Exception(CurrentUser, ex)
		Finally
			Me.Cursor = Cursors.Arrow
		End Try
	End Sub
#End Region
#Region "Recordset Level"
	Private Sub cmdEdit_Click(sender As Object, e As EventArgs) Handles cmdEdit.Click
		Try

			If dgProductionLines.Rows.Count > 0 Then
				Dim intID As Guid
				' When no row is current, the handler falls back to the first row, so with rows
				' present an ID is always chosen.
				If Not IsNothing(dgProductionLines.CurrentRow) Then
					intID = New Guid(dgProductionLines.CurrentRow.Cells("ID").Value.ToString)
				Else
					intID = New Guid(dgProductionLines.Rows(0).Cells("ID").Value.ToString)
				End If
				' The grid reloads only when the details dialog returns OK. Cancelling leaves the
				' grid and its filter as they are.
				If frmProduction_Line_Details.ShowDialog(intID) = System.Windows.Forms.DialogResult.OK Then
					LoadData(chkEnabled.Checked)
				End If
			End If
		Catch ex As Exception
			MessageBox.Show(ex.Message, "Production_Line_Maintenance.frmProduction_Lines.cmdEdit_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
			Log.Exception(CurrentUser, ex)
		End Try
	End Sub
	Private Sub cmdDelete_Click(sender As Object, e As EventArgs) Handles cmdDelete.Click
		Try

			If dgProductionLines.Rows.Count > 0 Then

				Dim intID As Guid
				If Not IsNothing(dgProductionLines.CurrentRow) Then
					intID = New Guid(dgProductionLines.CurrentRow.Cells("ID").Value.ToString)
				Else
					intID = New Guid(dgProductionLines.Rows(0).Cells("ID").Value.ToString)
				End If

				' Nothing is deleted unless the user answers Yes. The wait cursor is set only
				' after that answer, and Finally always restores it.
				If MessageBox.Show(My.Resources.Strings.Delete_Production_Line_Body, My.Resources.Strings.Delete_Production_Line_Caption, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
					Me.Cursor = Cursors.WaitCursor
					Dim proProductionLine = New DalviTra.Production_Line(intID)
					proProductionLine.Delete()

					LoadData(chkEnabled.Checked)

				End If

			End If

		Catch ex As Exception
			MessageBox.Show(ex.Message, "Production_Line_Maintenance.frmProduction_Lines.cmdDelete_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
			Log.Exception(CurrentUser, ex)
		Finally
			Me.Cursor = Cursors.Arrow
		End Try
	End Sub
#End Region
#Region " Form Level "
	Private Sub cmdNew_Click(sender As Object, e As EventArgs) Handles cmdNew.Click
		Try

			' Passes Guid.Empty where cmdEdit_Click passes the ID of a row.
			If frmProduction_Line_Details.ShowDialog(Guid.Empty) = System.Windows.Forms.DialogResult.OK Then
				LoadData(chkEnabled.Checked)
			End If
		Catch ex As Exception
			MessageBox.Show(ex.Message, "Production_Line_Maintenance.frmProduction_Lines.cmdNew_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
			Log.Exception(CurrentUser, ex)
		End Try
	End Sub
#End Region
	Private Sub dgProductionLines_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgProductionLines.CellDoubleClick
		Try

			' The handler sends on its cell event arguments, but cmdEdit_Click ignores them and
			' acts on the grid's current row.
			cmdEdit_Click(Me, e)
		Catch ex As Exception
			MessageBox.Show(ex.Message, "Production_Line_Maintenance.frmProduction_Lines.dgProductionLines_CellContentClick", MessageBoxButtons.OK, MessageBoxIcon.Error)
			Log.Exception(CurrentUser, ex)
		End Try
	End Sub
End Class
