' A picker form that lists production lines in a grid and hands the chosen line's Guid back to the
' caller. ShowDialog stores the user for exception logging, shows the form modally, and returns
' ProductionLine once the form closes. Load binds the grid and then formats it. cmdSelect_Click
' sets ProductionLine from a grid row before closing, while Cancel closes without setting it. The
' form disposes itself when closed.
Imports DalviTra

Public Class frmProduction_Lines
    Public dvProductionLines As DataView = New DataView

    'Required for Data Grids
    Public Property CurrentUser As User
    Public Property booIsFormLoaded As Boolean = False
    Private Property ProductionLine As Guid

    ''' <summary>
    ''' MyBase.ShowDialog blocks until Close is called, so the Return reads whatever cmdSelect_Click
    ''' stored; after Cancel it is the Guid's default value.
    ''' </summary>
    Public Function ShowDialog(User As User) As Guid
        Try
            'Save Reference to Current User - Allows Logging of Exceptions which cannot be handled by form
            CurrentUser = User

            'Display form modally
            MyBase.ShowDialog()
            Return ProductionLine

        Catch ex As Exception
            ' The new message is the original message, a carriage return, then this method's path
            ' in parentheses, e.g. "X" + vbCr + "(QA_...ShowDialog)".
            Throw New Exception(String.Format("{1}{0}({2})", vbCr, ex.Message, "QA_Production_Line_Checks.frmProduction_Lines.ShowDialog"))
        End Try
    End Function

    ''' <summary>
    ''' The form is shown non-modally, so no selection is returned to the caller.
    ''' </summary>
    Public Overloads Sub Show(User As User)
        Try
            'Save Reference to Current User - Allows Logging of Exceptions which cannot be handled by form
            CurrentUser = User

            'Display form
            MyBase.Show()
        Catch ex As Exception
            Throw New Exception(String.Format("{1}{0}({2})", vbCr, ex.Message, "QA_Production_Line_Checks.frmProduction_Lines.ShowDialog"))
        End Try
    End Sub

    ''' <summary>
    ''' Disposing on close means the same instance cannot be shown again.
    ''' </summary>
    Private Sub frmProduction_Lines_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Dispose()
    End Sub

    Private Sub frmProduction_Lines_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            dvProductionLines = New DataView(Production_Line.List(True, Nothing))

            ' Added before binding so the grid also creates a Spacer column, which AddFormatColumns
            ' sets to Fill to take the leftover width.
            dvProductionLines.Table.Columns.Add("Spacer")

            dgProductionLines.DataSource = dvProductionLines

            ' The flag must be set before AddFormatColumns, which does nothing while it is False.
            booIsFormLoaded = True
            AddFormatColumns()

            AddHandler dgProductionLines.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp

        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Production_Line_Checks.frmProduction_Lines.frmProduction_Lines_Load", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub AddFormatColumns()
        Try
            If booIsFormLoaded Then
                ' Guid columns, such as the ID key, are hidden, and numeric and date columns are
                ' right-aligned.
                For Each column As DataGridViewColumn In dgProductionLines.Columns

                    If column.ValueType Is GetType(Guid) Then
                        column.Visible = False
                    ElseIf column.ValueType Is GetType(Decimal) Or column.ValueType Is GetType(Int32) Or column.ValueType Is GetType(Date) Then

                        column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        column.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight

                    End If
                Next

                ' The Enabled and Spacer columns are adjusted only when the grid has rows.
                If dgProductionLines.Rows.Count > 0 Then
                    dgProductionLines.Columns("Enabled").Visible = False
                    dgProductionLines.Columns("Spacer").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

                    dgProductionLines.Columns("Spacer").HeaderText = String.Empty
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Production_Line_Checks.frmProduction_Lines.frmProduction_Lines_Load")
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    Private Sub cmdSelect_Click(sender As Object, e As EventArgs) Handles cmdSelect.Click
        Try
            ' With no rows, ProductionLine keeps its previous value and the form still closes.
            If dgProductionLines.RowCount > 0 Then
                If dgProductionLines.CurrentRow Is Nothing Then
                    ' With no current row, the first row is used, and its ID value is parsed from
                    ' its string form.
                    ProductionLine = New Guid(dgProductionLines.Rows(0).Cells("ID").Value.ToString)
                Else
                    ProductionLine = New Guid(dgProductionLines.CurrentRow.Cells("ID").Value.ToString)
                End If
            End If
            Close()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "QA_Production_Line_Checks.frmProduction_Lines.cmdSelect_Click")
            DalviTra.Log.Exception(CurrentUser, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Closing here leaves ProductionLine unset, so ShowDialog returns its current value.
    ''' </summary>
    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        Close()
    End Sub
End Class
