' Shows a modal log of stock transactions for one packaging batch, with a combo box that filters
' the rows by transaction type and a text box that shows the reason for the selected row.
' ShowDialog stores the user and the batch before the form loads. Load then binds an empty view to
' the grid, fills the combo box and the view, formats the grid, and only then attaches the
' handlers, so setting the data sources does not run them. Filtering only changes the in-memory
' view and never reloads data.
Imports Common_Tasks
Imports DalviTra

Public Class frmTransactionLog

#Region "PROTECTED VARIABLES"

  Protected CurrentUser As User
  Protected PackagingItem As DalviTra.Packaging_Stock
  Protected dvTransactions As DataView

#End Region

#Region "CONSTRUCTORS"

  ''' <summary>
  ''' The fields must be set before MyBase.ShowDialog, because that raises Load, and LoadData reads
  ''' PackagingItem.ID.
  ''' </summary>
  Overloads Function ShowDialog(ByVal User As User,
                                ByVal PackagingBatch As DalviTra.Packaging_Stock) As DialogResult

    Try

      CurrentUser = User
      PackagingItem = PackagingBatch

      Return MyBase.ShowDialog()

    Catch ex As Exception
      Throw New Exception(String.Format("{0} | {1}", ex.Message, "Packaging_Stock.frmTransactionLog.ShowDialog"), ex)
    End Try

  End Function

#End Region

#Region "PRIVATE EVENT ROUTINES"

  Private Sub frmTransactionLog_Load(sender As Object,
                                      e As EventArgs) Handles MyBase.Load

    Try

      ' The view is bound to the grid while it is still empty; LoadData gives it its table later.
      dvTransactions = New DataView
      dgvTransactions.DataSource = dvTransactions

      LoadControls()
      LoadData()
      dgvTransactions = Common_Tasks.DataGridView.Format(dgvTransactions)
      WireUpControls()

      ' Called directly once because the handler is not attached yet, so the reason box is filled
      ' for the first row shown.
      dgvTransactions_SelectionChanged(sender, e)

    Catch ex As Exception
      MessageBox.Show(ex.Message, "Packaging_Stock.frmTransactionLog.Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
      Log.Exception(CurrentUser, ex)
    End Try

  End Sub

#End Region

#Region "PRIVATE METHODS"

  Private Sub WireUpControls()

    Try

      AddHandler cboTransactionType.SelectedValueChanged, AddressOf cboTransactionType_SelectedValueChanged
      AddHandler dgvTransactions.SelectionChanged, AddressOf dgvTransactions_SelectionChanged

    Catch ex As Exception
      Throw New Exception(String.Format("{0} | {1}", ex.Message, NameOf(WireUpControls)), ex)
    End Try

  End Sub

  Private Sub dgvTransactions_SelectionChanged(sender As Object,
                                               e As EventArgs)

    Try

      If dgvTransactions.Rows.Count > 0 Then

        ' Falls back to the first row when the grid has no current row; the ID cell's text is
        ' parsed as a Guid.
        Dim SelectedID = New Guid(If(dgvTransactions.CurrentRow Is Nothing,
                                     dgvTransactions.Rows(0).Cells(NameOf(Logs_PackagingStock.ID)).Value.ToString,
                                     dgvTransactions.CurrentRow.Cells(NameOf(Logs_PackagingStock.ID)).Value.ToString))

        ' The grid row only supplies the ID; the reason comes from the log record loaded by that
        ' ID.
        Dim Transaction = New Logs_PackagingStock(SelectedID)
        txtReason.Text = Transaction.Reason
      Else
        txtReason.Text = String.Empty
      End If

    Catch ex As Exception
      MessageBox.Show(ex.Message, "Packaging_Stock.frmTransactionLog.dgvTransactions_SelectionChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
      Log.Exception(CurrentUser, ex)
    End Try

  End Sub

  Private Sub cboTransactionType_SelectedValueChanged(sender As Object,
                                                      e As EventArgs)

    Try

      ' Guid.Empty is the ID of the "all types" row added in LoadControls, so clearing the filter
      ' shows every row; any other ID gives, for example, "[TransactionTypeID] = '<id>'".
      If cboTransactionType.SelectedValue.ToString = Guid.Empty.ToString Then
        dvTransactions.RowFilter = String.Empty
      Else
        dvTransactions.RowFilter = String.Format("[TransactionTypeID] = '{0}'",
                                                 cboTransactionType.SelectedValue)
      End If

    Catch ex As Exception
      MessageBox.Show(ex.Message, "Packaging_Stock.frmTransactionLog.cboTransactionType_SelectedValueChanged", MessageBoxButtons.OK, MessageBoxIcon.Error)
      Log.Exception(CurrentUser, ex)
    End Try

  End Sub

  Private Sub LoadControls()

    Try

      Dim TransactionTypes = Control_Data.List("Packaging_Stock_Log_Event_Type", False)
      Dim NewTransactionTypeRow = TransactionTypes.NewRow
      NewTransactionTypeRow.Item("Display") = My.Resources.Strings.AllTypes
      NewTransactionTypeRow.Item("ID") = Guid.Empty
      ' Inserting at index 0 makes "all types" the first entry in the combo box.
      TransactionTypes.Rows.InsertAt(NewTransactionTypeRow, 0)

      cboTransactionType.DataSource = TransactionTypes
      cboTransactionType.DisplayMember = "Display"
      cboTransactionType.ValueMember = "ID"

    Catch ex As Exception
      Throw New Exception(String.Format("{0} | {1}", ex.Message, NameOf(LoadControls)), ex)
    End Try

  End Sub

  Private Sub LoadData()

    Try

      ' Only log rows for this batch are loaded; the type filter is applied to them afterwards.
      dvTransactions.Table = Logs_PackagingStock.List(PackagingItem.ID)

    Catch ex As Exception
      Throw New Exception(String.Format("{0} | {1}", ex.Message, NameOf(LoadData)), ex)
    End Try

  End Sub

#End Region

End Class
