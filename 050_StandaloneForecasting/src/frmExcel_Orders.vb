' Lets a user pick an .xlsx, .xls or .csv file of orders, hands it to the matching Orders import
' method and shows the returned data in a grid. Callers open the form through the Show or
' ShowDialog overloads, which store the current user before display. That user is passed to each
' import and to the error log. The click handler picks which message to show from whether the
' import left the grid's DataSource empty.
Imports System.IO
Imports DalviTra
Imports ClosedXML.Excel

Public Class frmExcel_Orders
    ''' <summary>
    ''' Only the two overloads below set this. If the form is opened through an inherited Show or
    ''' ShowDialog, it stays Nothing when passed to imports and logging.
    ''' </summary>
    Protected Property CurrentUser As User
    ''' <summary>
    ''' The user and owner are stored before the base ShowDialog runs, so Load and click handlers
    ''' already see them.
    ''' </summary>
    Public Overloads Function ShowDialog(_Owner As Form, _CurrentUser As User) As DialogResult
        Me.CurrentUser = _CurrentUser
        Me.Owner = _Owner
        Return MyBase.ShowDialog()
    End Function

    Public Overloads Sub Show(_Owner As Form, _CurrentUser As User)
        Me.CurrentUser = _CurrentUser
        Me.Owner = _Owner
        MyBase.Show()
    End Sub

    Private Sub cmdImportFromExcel_Click(sender As Object, e As EventArgs) Handles cmdImportFromExcel.Click
        Try
            Cursor = Cursors.WaitCursor
            Dim _OpenFileDialog As New OpenFileDialog()
            _OpenFileDialog.Filter = "Excel Files (*.xls; *.xlsx; *.csv) | *.xls; *.xlsx; *.csv"
            Dim _DialogResult As DialogResult = _OpenFileDialog.ShowDialog()
            If _DialogResult = Windows.Forms.DialogResult.OK Then
                If File.Exists(_OpenFileDialog.FileName) Then

                    Dim fileExtension = Path.GetExtension(_OpenFileDialog.FileName).ToLowerInvariant()

                    ' The extension match ignores case. An unmatched extension leaves the
                    ' grid's previous DataSource in place, so the message below reflects that
                    ' earlier value.
                    If fileExtension = ".xlsx" Then
                        Using workbook = New XLWorkbook(_OpenFileDialog.FileName)
                            ' For a workbook with no worksheets, ElementAtOrDefault returns
                            ' Nothing, and that Nothing is passed straight to ImportXLSXOrders.
                            Dim workSheet = workbook.Worksheets.ElementAtOrDefault(0)
                            dgvImportExcel.DataSource = Orders.ImportXLSXOrders(workSheet, CurrentUser)
                        End Using
                    ElseIf fileExtension = ".xls" Then

                        Using _Stream As Stream = _OpenFileDialog.OpenFile()
                            ' The .xls import receives an in-memory copy of the whole file rather
                            ' than the file stream itself.
                            Dim _MemoryStream As New MemoryStream()
                            _Stream.CopyTo(_MemoryStream)
                            dgvImportExcel.DataSource = Orders.ImportXLSOrders(_MemoryStream, CurrentUser)
                            _Stream.Close()
                        End Using

                    ElseIf fileExtension = ".csv" Then

                        Using _Stream As Stream = _OpenFileDialog.OpenFile()
                            dgvImportExcel.DataSource = Orders.ImportCSVOrders(_Stream, CurrentUser)
                            _Stream.Close()
                        End Using

                    End If

                    ' A Nothing result leads to the success message. Any returned data stays
                    ' visible in the grid, and the partial-success message is shown.
                    If dgvImportExcel.DataSource Is Nothing Then
                        MessageBox.Show(My.Resources.Strings.ExcelFileImportSuccess, My.Resources.Strings.ExcelFileImportCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else
                        MessageBox.Show(My.Resources.Strings.ExcelFileImportPartialSuccess, My.Resources.Strings.ExcelFileImportCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If

                End If
            End If

        Catch ex As Exception
            ' Any failure from the dialog, file access or an import shows its message here and is
            ' logged against the current user.
            MessageBox.Show(ex.Message, "StandaloneForecasting.frmExcel_Orders.cmdImportFromExcel_Click", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Log.Exception(CurrentUser, ex)
        Finally
            ' The cursor is restored on every path, including a cancelled dialog or a file that no
            ' longer exists.
            Cursor = Cursors.Arrow
        End Try
    End Sub

    Private Sub frmExcel_Orders_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The shared key handler is attached at load, so the grid responds to it on each opening
        ' of this form.
        AddHandler dgvImportExcel.KeyUp, AddressOf Common_Tasks.DataGridView.DataGrid_KeyUp
    End Sub

End Class
