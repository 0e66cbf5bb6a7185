' Lists production orders in a grid filtered by checked statuses and a date range, and opens the
' detail, packaging and traceability dialogs from it. The caller passes a user to Show or
' ShowDialog, which store it in the shared CurrentUser before Load runs. Load then checks that
' user's roles and the core license, fills the status list with default checks, adds the packaging
' button column and sets the default dates. The filter events raised while Load fills those
' controls reach LoadData, but booFormLoaded keeps them from querying until setup is done. Any
' dialog that returns OK triggers LoadData again, so the grid shows the saved changes.
Imports DalviTra
Imports DalviTra.WELTERA_Functions

Public Class frmOrders
#Region "Declarations"
    ''' <summary>
    ''' Guards LoadData: while this is False, filter events raised during Load skip the database
    ''' query and rebinding.
    ''' </summary>
    Protected booFormLoaded As Boolean = False
#End Region

#Region "Properties"
  ''' <summary>
  ''' Shared, so every instance of the form sees one value; the latest Show or ShowDialog call sets
  ''' it, and it is used for the role checks and every log entry.
  ''' </summary>
  Public Shared Property CurrentUser As User
#End Region

#Region "ShowDialog"
  ''' <summary>
  ''' The user is stored before calling the base ShowDialog because Load runs inside that call and
  ''' reads CurrentUser. Errors are rethrown with the method path added after a carriage return.
  ''' </summary>
  Public Overloads Function ShowDialog(User As DalviTra.User) As System.Windows.Forms.DialogResult
    Try
      CurrentUser = User
      Return MyBase.ShowDialog
    Catch ex As Exception
      Throw New Exception(String.Format("{1}{0}({2})", vbCr, ex.Message, "Production_Order.frmOrders.ShowDialog"))
    End Try
  End Function

  ''' <summary>
  ''' Same as the ShowDialog overload, but the form opens modeless.
  ''' </summary>
  Public Overloads Sub Show(User As DalviTra.User)
    Try
      CurrentUser = User
      MyBase.Show()
    Catch ex As Exception
      Throw New Exception(String.Format("{1}{0}({2})", vbCr, ex.Message, "Production_Order.frmOrders.ShowDialog"))
    End Try
  End Sub
#End Region

  Private Sub frmOrders_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
    Try
      Me.Cursor = Cursors.WaitCursor

      Dim objEncryption As New DalviTra.Encryption(New Guid("00000000-0000-0000-0000-000000000000"))

      ' A form opened with no user gets a warning and closes before any data is loaded.
      If CurrentUser Is Nothing Then
        System.Windows.Forms.MessageBox.Show(My.Resources.Strings.Security_Startup_Body, My.Resources.Strings.Security_Startup_Caption, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning)
        Me.Close()
        Exit Sub
      ElseIf CurrentUser.IsInRole("Admin") Or CurrentUser.IsInRole("production") Then
        'Continue
      Else
        ' Users with neither the Admin nor the production role get this message and the form
        ' closes.
        System.Windows.Forms.MessageBox.Show(My.Resources.Strings.Security_Check_Body, My.Resources.Strings.Security_Check_Caption, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning)
        Me.Close()
        Exit Sub
      End If

      If PritaRia.Licensed_Modules.Core = False Then
        System.Windows.Forms.MessageBox.Show(My.Resources.Strings.License_Body, My.Resources.Strings.License_Caption, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        Me.Close()
      End If

			' Status rows need Display, ID and Code columns: Display is shown, ID is what LoadData
			' sends to the query, and Code picks the default checks.
			Dim status As DataTable = DalviTra.Status.List("ProductionOrder")
      chkStatus.DataSource = status
      chkStatus.DisplayMember = "Display"
      chkStatus.ValueMember = "ID"
      'Set Status Defaults
      Dim intRowCount As Integer = 0
      ' intRowCount follows the row order because SetItemCheckState takes a list index. Codes are
      ' upper-cased before comparing, so New, Hold and Progress start checked in any casing, and
      ' every other status starts unchecked.
      For Each objRow As DataRow In status.Rows
        If objRow.Item("Code").ToString.ToUpper = "NEW" Then
          chkStatus.SetItemCheckState(intRowCount, CheckState.Checked)
        End If
        If objRow.Item("Code").ToString.ToUpper = "HOLD" Then
          chkStatus.SetItemCheckState(intRowCount, CheckState.Checked)
        End If
        If objRow.Item("Code").ToString.ToUpper = "PROGRESS" Then
          chkStatus.SetItemCheckState(intRowCount, CheckState.Checked)
        End If
        intRowCount += 1
      Next

      ' UseColumnTextForButtonValue makes every cell show "Add/Edit" instead of the bound
      ' Packaging value; dgOrders_CellClick finds clicks on this column by its Name.
      Dim objColumn As New DataGridViewButtonColumn
      objColumn.Name = "Packaging"
      objColumn.HeaderText = "Packaging"
      objColumn.UseColumnTextForButtonValue = True
      objColumn.DataPropertyName = "Packaging"
      objColumn.Text = "Add/Edit"
      objColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
      objColumn.ReadOnly = True
      dgOrders.Columns.Add(objColumn)

      ' Default window runs from seven days back to five days ahead, time of day included: opened
      ' on the 10th, the query gets the 3rd to the 15th.
      dtpDateFrom.Value = Now.AddDays(-7)
      dtpDateTo.Value = Now.AddDays(5)

      ' Set only after every filter control holds its default, so the LoadData call below is the
      ' first real query.
      booFormLoaded = True

      LoadData(Me, e)

      ' Attached last, so if any earlier step throws, the key handler is never hooked up.
      AddHandler dgOrders.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp
    Catch ex As Exception
      ' Any startup failure is logged against CurrentUser and closes the form.
      MessageBox.Show("An error as occured during startup, please try again", String.Format("Production_Order.frmOrders.frmOrders_Load"), MessageBoxButtons.OK, MessageBoxIcon.Error)
      Log.Exception(CurrentUser, ex)
      Me.Close()
    Finally
      Me.Cursor = Cursors.Arrow
    End Try
  End Sub

  ''' <summary>
  ''' Wired to both date pickers and the status list, so changing any filter rebuilds the grid.
  ''' </summary>
  Protected Sub LoadData(sender As Object, e As System.EventArgs) Handles dtpDateFrom.ValueChanged, dtpDateTo.ValueChanged, chkStatus.SelectedValueChanged
    'Load DataGridView
    Try
      Me.Cursor = Cursors.WaitCursor

      Dim strBuilder As New Text.StringBuilder

      If booFormLoaded = True Then
        ' Builds a comma-separated ID list: checked IDs A, B and C give "A,B,C," and the Remove
        ' below trims it to "A,B,C". With nothing checked the string stays empty and is passed
        ' that way.
        If chkStatus.CheckedItems IsNot Nothing AndAlso chkStatus.CheckedItems.Count > 0 Then
          For Each objItem As DataRowView In chkStatus.CheckedItems
            strBuilder.Append(objItem.Item("ID"))
            strBuilder.Append(",")
          Next

          ' Only reached after at least one ID and comma were appended, so the index is never
          ' negative.
          strBuilder.Remove(strBuilder.Length - 1, 1)
        End If

				Dim viewList As New DataView(DalviTra.Production_Order.List(strBuilder.ToString, dtpDateFrom.Value, dtpDateTo.Value, "", Guid.Empty))
        ' The blank Spacer column is set to Fill so it takes the leftover width instead of
        ' stretching the data columns.
        viewList.Table.Columns.Add("Spacer", GetType(String))
        dgOrders.DataSource = viewList

        ' The query result must contain the ID, Spacer, Required, Produced, Remaining and Status
        ' Code columns; a missing one makes the indexer throw, and the error is rethrown with
        ' "LoadData" added.
        dgOrders.Columns("ID").Visible = False
				dgOrders.Columns("Spacer").HeaderText = String.Empty
        dgOrders.Columns("Spacer").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
      End If

      ' Runs on whatever columns exist, even before booFormLoaded is set: Guid columns are hidden,
      ' and decimal, integer and date columns are right-aligned.
      For Each objColumn As DataGridViewColumn In dgOrders.Columns
				If objColumn.ValueType Is GetType(Guid) Then
					objColumn.Visible = False
				ElseIf objColumn.ValueType Is GetType(Decimal) Or objColumn.ValueType Is GetType(Integer) Or objColumn.ValueType Is GetType(Date) Then
					objColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
				End If
			Next

      ' Skips formatting until the query columns are bound; before that the grid holds at most the
      ' Packaging button column.
      If dgOrders.Columns.Count > 2 Then
        ' When the setting reads "TRUE" in any casing, quantities show two decimals (12.25 stays
        ' 12.25); otherwise they show as whole numbers (12.25 shows as 12).
        If DalviTra.Settings.Setting("Production_Qty_IsDecimal", False).ToUpper = "TRUE" Then
          dgOrders.Columns("Required").DefaultCellStyle.Format = "0.00"
          dgOrders.Columns("Produced").DefaultCellStyle.Format = "0.00"
          dgOrders.Columns("Remaining").DefaultCellStyle.Format = "0.00"
        Else
          dgOrders.Columns("Required").DefaultCellStyle.Format = "0"
          dgOrders.Columns("Produced").DefaultCellStyle.Format = "0"
          dgOrders.Columns("Remaining").DefaultCellStyle.Format = "0"
        End If
      End If
    Catch ex As Exception
      Throw New Exception(String.Format("{1}{0}({2})", vbCr, ex.Message, "LoadData"))
    Finally
      Me.Cursor = Cursors.Arrow
    End Try
  End Sub

  Private Sub cmdNew_Click(sender As Object, e As System.EventArgs) Handles cmdNew.Click
    Try
      Me.Cursor = Cursors.WaitCursor
      ' Only an OK result from the details dialog reloads the grid.
      If frmDetails.ShowDialog = System.Windows.Forms.DialogResult.OK Then LoadData(Me, e)
    Catch ex As Exception
      MessageBox.Show(ex.Message, "Production_Order.frmOrders.cmdNew_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
      Log.Exception(CurrentUser, ex)
    Finally
      Me.Cursor = Cursors.Arrow
    End Try
  End Sub

  Private Sub cmdEdit_Click(sender As Object, e As System.EventArgs) Handles cmdEdit.Click
    Try
      Me.Cursor = Cursors.WaitCursor
      ' With no current row, the first row is edited; the ID cell's text is parsed as a Guid.
      If dgOrders.RowCount > 0 Then
        Dim objRow As DialogResult
        If dgOrders.CurrentRow IsNot Nothing Then
          objRow = frmDetails.ShowDialog(New Guid(dgOrders.CurrentRow.Cells("ID").Value.ToString))
        Else
          objRow = frmDetails.ShowDialog(New Guid(dgOrders.Rows(0).Cells("ID").Value.ToString))
        End If
        If objRow = System.Windows.Forms.DialogResult.OK Then LoadData(Me, e)
      End If
    Catch ex As Exception
      MessageBox.Show(ex.Message, "Production_Order.frmOrders.cmdNew_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
      Log.Exception(CurrentUser, ex)
    Finally
      Me.Cursor = Cursors.Arrow
    End Try
  End Sub

  Private Sub cmdSearch_Click(sender As Object, e As System.EventArgs) Handles cmdSearch.Click
    Try
      Me.Cursor = Cursors.WaitCursor
      ' The filter is set on the DataView bound by LoadData, so it lasts until the next LoadData
      ' binds a new view.
      Dim dgdView As DataView = dgOrders.DataSource
      dgdView.RowFilter = WELTERA_Functions.Search(dgdView, txtSearch.Text)
      txtSearch.Focus()
    Catch ex As Exception
      MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbNewLine, "Production_Order.frmOrders.cmdSearch_Click"))
      Log.Exception(CurrentUser, ex)
    Finally
      Me.Cursor = Cursors.Arrow
    End Try
  End Sub

  Private Sub dgOrders_CellDoubleClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgOrders.CellDoubleClick
    Try
      ' A double-click on any cell takes the same path as Edit, so it opens the current row.
      cmdEdit_Click(Me, e)
    Catch ex As Exception
      MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbNewLine, "Production_Order.frmOrders.dgOrders_CellDoubleClick"))
      Log.Exception(CurrentUser, ex)
    End Try
  End Sub

  Private Sub dgOrders_CellFormatting(sender As Object, e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles dgOrders.CellFormatting
    Try
      ' Every cell in a row reads the same Status Code, so the whole row gets one color; any
      ' unlisted code gets white.
      Select Case dgOrders.Rows(e.RowIndex).Cells("Status Code").Value.ToString.ToUpper
        Case "NEW"
          e.CellStyle.BackColor = Drawing.Color.PaleGreen
        Case "PROGRESS"
          e.CellStyle.BackColor = Drawing.Color.PaleTurquoise
        Case "COMPLETE"
          e.CellStyle.BackColor = Drawing.Color.GreenYellow
        Case "CANCELLED"
          e.CellStyle.BackColor = Drawing.Color.LightGray
        Case "HOLD"
          e.CellStyle.BackColor = Drawing.Color.MistyRose
        Case Else
          e.CellStyle.BackColor = Drawing.Color.White
      End Select
    Catch ex As Exception
      MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbNewLine, "Production_Order.frmOrders.dgOrders_CellFormatting"))
      Log.Exception(CurrentUser, ex)
    End Try
  End Sub

  Private Sub cmdDelete_Click(sender As Object, e As System.EventArgs) Handles cmdDelete.Click
    Try
      Me.Cursor = Cursors.WaitCursor
      If dgOrders.RowCount > 0 Then
        ' Without a current row, the confirmed delete applies to the first row, as in Edit.
        If MessageBox.Show(My.Resources.Strings.Delete_Production_Order_Body, My.Resources.Strings.Delete_Production_Order_Caption, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
          Dim objRow As DataGridViewRow
          If dgOrders.CurrentRow IsNot Nothing Then
            objRow = dgOrders.CurrentRow
          Else
            objRow = dgOrders.Rows(0)
          End If
          ' The order is deleted through Production_Order first. Its row is then removed from the
          ' bound view by the grid row's index, so the grid updates without a new query.
          Dim objData As New DalviTra.Production_Order(New Guid(objRow.Cells("ID").Value.ToString))
          objData.Delete()
          Dim objView As DataView = dgOrders.DataSource
          objView(objRow.Index).Delete()
        End If
      End If
    Catch ex As Exception
      MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, vbNewLine, "Production_Order.frmOrders.cmdDelete_Click"))
      Log.Exception(CurrentUser, ex)
    Finally
      Me.Cursor = Cursors.Arrow
    End Try
  End Sub

  Private Sub cmdTrace_Click(sender As Object, e As EventArgs) Handles cmdTrace.Click
    Try
      'Open the traceability screen passing:
      'The production Order Guid 
      Dim objFrmTrace As New Traceability.frmTraceability

      ' Check the Current Row is not nothing and if complete allow the traceability to occur.
      If dgOrders.CurrentRow IsNot Nothing Then
        ' Traceability opens only for an order that is Complete and has a Produced quantity above
        ' zero; with no current row, nothing happens.
        If dgOrders.CurrentRow.Cells("Status Code").Value.ToString.ToUpper = "COMPLETE" Then
          If CDec(dgOrders.CurrentRow.Cells("Produced").Value) > 0 Then
            Dim objOrder As DalviTra.Production_Order = New DalviTra.Production_Order(New Guid(dgOrders.CurrentRow.Cells("ID").Value.ToString))
            objFrmTrace.ShowDialog(CurrentUser, objOrder)
          Else
            MessageBox.Show(My.Resources.Strings.Zero_Produced_Body, My.Resources.Strings.Zero_Produced_Caption, MessageBoxButtons.OK, MessageBoxIcon.Information)
          End If
        Else
          MessageBox.Show(My.Resources.Strings.Production_Not_Complete_Body,
                          My.Resources.Strings.Production_Not_Complete_Caption,
                          MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
      End If
    Catch ex As Exception
      MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, Environment.NewLine, "Production_Order.frmOrders.cmdTrace_Click"))
      Log.Exception(CurrentUser, ex)
    End Try
  End Sub

  Private Sub dgOrders_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgOrders.CellClick
    Try

      ' Header clicks give negative indexes and are ignored.
      If dgOrders.RowCount > 0 AndAlso e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then
        'Check if Pacakaging is being clicked to edit the BOM
        If dgOrders.Columns(e.ColumnIndex).Name.ToUpper = "PACKAGING".ToUpper Then
          ' Starts as an empty Guid and is always replaced by the current row's ID, or the first
          ' row's ID when there is no current row.
          Dim objOrderID As New Guid
          If Not IsNothing(dgOrders.CurrentRow) Then
            objOrderID = New Guid(dgOrders.CurrentRow.Cells("ID").Value.ToString())
          Else
            objOrderID = New Guid(dgOrders.Rows(0).Cells("ID").Value.ToString())
          End If

          Dim objOrder As New DalviTra.Production_Order(objOrderID)

          Dim frmPack As New frmProduction_Order_Packaging_BOM
          Dim objResponse As DialogResult = frmPack.ShowDialog(CurrentUser, objOrder)
          ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here.
          frmPack.Dispose()

          ' OK means the packaging may have changed quantities, so the grid is reloaded.
          If objResponse = Windows.Forms.DialogResult.OK Then 'Reload data to update quantites.
            LoadData(Me, e)
          End If
        End If
      End If

    Catch ex As Exception
      MessageBox.Show(String.Format("{0}{1}({2})", ex.Message, Environment.NewLine, "Production_Order.frmOrders.dgOrders_CellClick"))
      Log.Exception(CurrentUser, ex)
    End Try
  End Sub
End Class
