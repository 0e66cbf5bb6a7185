' Shows one customer and product's harvest quantities as a single editable grid row, with one
' column per harvest date, and writes edits back into the caller's table on save. The caller
' passes the owner, user, source table and an optional mass-stock table through Show or
' ShowDialog, which store them in the properties before the form loads. The Load handler then
' pivots the source rows into dtDataGridViewSource and totals mass stock per day into
' dtMassStockDGVSource. cmdSave_Click finds each source row's grid column by the same
' date-formatted name, so load and save must use the same format string.
Imports System.ComponentModel
Imports Common_Tasks

Public Class frmHarvests

#Region "Properties"
    Public Property CurrentUser As DalviTra.User
    Public Property dtSource As DataTable
    Public Property dtMassStock As DataTable
    Public Property dtMassStockDGVSource As DataTable
    Public Property dtDataGridViewSource As DataTable
#End Region

#Region "ShowDialog"
    ''' <summary>
    ''' Stores the arguments before the base dialog runs, because the Load handler reads them as
    ''' soon as the form loads.
    ''' </summary>
    Overloads Function ShowDialog(_Owner As Form, _CurrentUser As DalviTra.User, _dtSource As DataTable, Optional _dtMassStock As DataTable = Nothing) As DialogResult
        CurrentUser = _CurrentUser
        Owner = _Owner
        dtSource = _dtSource
        dtMassStock = _dtMassStock

        Return MyBase.ShowDialog()
    End Function
#End Region

#Region "Show"
    Overloads Sub Show(_Owner As Form, _CurrentUser As DalviTra.User, _dtSource As DataTable, Optional _dtMassStock As DataTable = Nothing)
        CurrentUser = _CurrentUser
        Owner = _Owner
        dtSource = _dtSource
        dtMassStock = _dtMassStock

        MyBase.Show()
    End Sub
#End Region

#Region "frmHarvests_Load"
    Private Sub frmHarvests_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' lblTitle.Text serves as the format pattern. It is filled with the table name's part
            ' before the first "|", then the customer and product names looked up from the first
            ' source row's Guid columns. An empty source table throws here, and the Catch reports
            ' it.
            lblTitle.Text = String.Format(lblTitle.Text,
                                          dtSource.TableName.Split("|")(0),
                                          New DalviTra.Customer(New Guid(dtSource.Rows(0)("Customer").ToString())).Name,
                                          New DalviTra.Product(New Guid(dtSource.Rows(0)("Product").ToString())).Name)

            ' Pivots the source rows into one row: each dated row becomes a Decimal column named
            ' "dd/MM/yyyy dddd".
            dtDataGridViewSource = New DataTable
            For Each row As DataRow In dtSource.Rows
                If row("Harvested For") IsNot Nothing AndAlso row("Harvested For") IsNot DBNull.Value Then
                    ' A second source row with the same date makes Columns.Add throw, so dated
                    ' rows are expected to be distinct. DefaultValue 0 and AllowDBNull False keep
                    ' every date cell a number.
                    dtDataGridViewSource.Columns.Add(CDate(row("Harvested For")).ToString("dd/MM/yyyy dddd"), GetType(Decimal))
                    dtDataGridViewSource.Columns(CDate(row("Harvested For")).ToString("dd/MM/yyyy dddd")).DefaultValue = 0
                    dtDataGridViewSource.Columns(CDate(row("Harvested For")).ToString("dd/MM/yyyy dddd")).AllowDBNull = False
                Else
                    ' All undated rows share one "No Date" column, which is moved to the front
                    ' ahead of the dates.
                    If dtDataGridViewSource.Columns("No Date") Is Nothing Then
                        dtDataGridViewSource.Columns.Add("No Date", GetType(Decimal))
                        dtDataGridViewSource.Columns("No Date").SetOrdinal(0)
                    End If
                End If
            Next

            ' Seeds each column's DefaultValue with the stored quantity so the single row added
            ' below starts with the current values. For example, a row harvested for a date with
            ' Quantity 12 gives that date's column a default of 12. A name that does not parse as
            ' a date, such as "No Date", takes the first undated row's quantity.
            For Each column As DataColumn In dtDataGridViewSource.Columns
                Dim _Date As Date
                If Date.TryParse(column.ColumnName, _Date) Then
                    Dim rows() As DataRow = dtSource.Select($"[Harvested For] = '{_Date.ToString("dd/MM/yyyy HH:mm:ss")}'")
                    If rows.Count > 0 Then
                        column.DefaultValue = CDec(rows(0)("Quantity"))
                    End If
                Else
                    Dim rows() As DataRow = dtSource.Select($"[Harvested For] IS NULL")
                    If rows.Count > 0 Then
                        column.DefaultValue = CDec(rows(0)("Quantity"))
                    End If
                End If
            Next
            dtDataGridViewSource.AcceptChanges()
            ' The new row is filled from the defaults set above, so it shows the stored
            ' quantities.
            dtDataGridViewSource.Rows.Add(dtDataGridViewSource.NewRow)
            dgvHarvests.DataSource = dtDataGridViewSource

            If dtMassStock IsNot Nothing Then
                dtMassStockDGVSource = New DataTable
                ' Builds sixteen columns: index 0 is "No Date", and indexes 1 to 15 are today
                ' through today plus fourteen days. So i = 1 is today and i = 15 is fourteen days
                ' on.
                For i As Int16 = 0 To 15
                    If i = 0 Then
                        Dim column As New DataColumn
                        column.DataType = GetType(Decimal)
                        column.DefaultValue = 0
                        column.ColumnName = $"No Date"
                        dtMassStockDGVSource.Columns.Add(column)
                    Else
                        Dim column As New DataColumn
                        column.DataType = GetType(Decimal)
                        column.DefaultValue = 0
                        column.ColumnName = $"{Today.Date.AddDays(i - 1).ToString("dd/MM/yyyy dddd")}"
                        dtMassStockDGVSource.Columns.Add(column)
                    End If
                Next

                ' One row, with every cell starting at 0, holds the running totals.
                dtMassStockDGVSource.Rows.Add(dtMassStockDGVSource.NewRow)
                For Each row As DataRow In dtMassStock.Rows
                    If row("DepotDayDate") IsNot Nothing AndAlso row("DepotDayDate") IsNot DBNull.Value Then
                        Dim MassStockDate As Date = CDate(row("DepotDayDate").ToString())
                        ' A stock date outside today plus fourteen days has no column, so it is
                        ' not shown. Quantities for the same
                        ' date are summed.
                        If dtMassStockDGVSource.Columns.Contains(MassStockDate.ToString("dd/MM/yyyy dddd")) Then
                            dtMassStockDGVSource.Rows(0)(MassStockDate.ToString("dd/MM/yyyy dddd")) = CDec(dtMassStockDGVSource.Rows(0)(MassStockDate.ToString("dd/MM/yyyy dddd"))) + CDec(row("Quantity").ToString)
                        End If
                    Else
                        ' Undated stock quantities are summed into "No Date".
                        dtMassStockDGVSource.Rows(0)("No Date") = CDec(dtMassStockDGVSource.Rows(0)("No Date")) + CDec(row("Quantity").ToString)
                    End If
                Next
            Else
                grpMassStock.Visible = False
            End If

            ' With no mass-stock table this binds Nothing, leaving the hidden grid empty.
            dgvMassStock.DataSource = dtMassStockDGVSource

            AddFormatToColumns()

            ' Harvests whose table-name date is today cannot be edited. This uses the same prefix
            ' shown in the title.
            If CDate(dtSource.TableName.Split("|")(0).ToString) = Today.Date Then
                dgvHarvests.ReadOnly = True
            End If
            dgvHarvests.Focus()

            ' Mass stock stays visible only when the most recent mass-stock date is today, even if
            ' a table was passed in.
            If Not Forecasts.MostRecentMassStockDate = Today.Date Then
                grpMassStock.Visible = False
            End If

            AddHandler dgvHarvests.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp
            AddHandler dgvMassStock.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp

        Catch ex As Exception
            MessageBox.Show(ex.Message, "StandaloneForecasting.frmHarvests.frmHarvests_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub
#End Region

#Region "AddFormatToColumns"
    ''' <summary>
    ''' Hides Guid-typed columns, turns off header-click sorting, and appends a read-only Fill
    ''' spacer to each grid that has columns. The name check keeps a repeat call from adding a
    ''' second spacer.
    ''' </summary>
    Private Sub AddFormatToColumns()
        Try
            If dgvHarvests.ColumnCount > 0 Then
                For Each column As DataGridViewColumn In dgvHarvests.Columns
                    If column.ValueType Is GetType(Guid) Then
                        column.Visible = False
                    End If

                    column.SortMode = DataGridViewColumnSortMode.NotSortable
                Next

                If dgvHarvests.Columns("Spacer") Is Nothing Then
                    Dim SpacerColumn As New DataGridViewTextBoxColumn
                    SpacerColumn.Name = "Spacer"
                    SpacerColumn.HeaderText = String.Empty
                    SpacerColumn.ReadOnly = True
                    SpacerColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                    dgvHarvests.Columns.Add(SpacerColumn)
                End If
            End If

            If dgvMassStock.ColumnCount > 0 Then
                If dgvMassStock.Columns("Spacer") Is Nothing Then
                    Dim SpacerColumn As New DataGridViewTextBoxColumn
                    SpacerColumn.Name = "Spacer"
                    SpacerColumn.HeaderText = String.Empty
                    SpacerColumn.ReadOnly = True
                    SpacerColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                    dgvMassStock.Columns.Add(SpacerColumn)
                End If
            End If

        Catch ex As Exception
            ' Errors pass up to the Load handler's Catch, which shows and logs them.
            Throw ex
        End Try
    End Sub
#End Region

#Region "cmdSave_Click"
    ''' <summary>
    ''' Copies the edited row back into dtSource by rebuilding each row's column name the same way
    ''' Load did. Every undated row receives the one "No Date" value.
    ''' </summary>
    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Try
            For Each row As DataRow In dtSource.Rows
                If row("Harvested For") IsNot Nothing AndAlso row("Harvested For") IsNot DBNull.Value Then
                    row("Quantity") = CDec(dtDataGridViewSource.Rows(0)(CDate(row("Harvested For")).ToString("dd/MM/yyyy dddd")))
                Else
                    row("Quantity") = CDec(dtDataGridViewSource.Rows(0)("No Date"))
                End If
            Next
            ' AcceptChanges makes the new quantities the table's current state before the dialog
            ' result is set to OK.
            dtSource.AcceptChanges()
            DialogResult = DialogResult.OK

        Catch ex As Exception
            MessageBox.Show(ex.Message, "StandaloneForecasting.frmHarvests.cmdSave_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub
#End Region

#Region "dgvHarvests_DataError"
    Private Sub dgvHarvests_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles dgvHarvests.DataError
        Try
            Dim DataErrorMessage As String = String.Empty
            Dim column As DataGridViewColumn = dgvHarvests.Columns.Item(e.ColumnIndex)
            ' Picks a type-specific hint. For the Decimal columns built here this is the decimal
            ' message, and other types get an empty hint.
            If column.ValueType Is GetType(Integer) OrElse column.ValueType Is GetType(Long) Then
                DataErrorMessage = My.Resources.Strings.DataErrorInt
            ElseIf column.ValueType Is GetType(Decimal) Then
                DataErrorMessage = My.Resources.Strings.DataErrorDecimal
            End If
            ' DataErrorGeneral is formatted with a newline as its first argument and the hint as
            ' its second.
            MessageBox.Show(String.Format(My.Resources.Strings.DataErrorGeneral, Environment.NewLine, DataErrorMessage), My.Resources.Strings.DataErrorGeneralCaption, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "StandaloneForecasting.frmHarvests.dgvHarvests_DataError", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub
#End Region

End Class
