' Stand-in for the package ExcelDataReader.DataSet, which the package registry here does not serve:
' AsDataSet reads every sheet of an ExcelDataReader into a DataTable of its own (named after the
' sheet, columns Column0, Column1, ..., one row per sheet row, no header row), as the package does
' when given no configuration. Only what Orders.ImportXLSOrders calls.
Imports System.Runtime.CompilerServices

Namespace Global.ExcelDataReader

    Public Class ExcelDataSetConfiguration
    End Class

    Public Module ExcelDataReaderExtensions

        <Extension()>
        Public Function AsDataSet(Reader As IExcelDataReader, Optional Configuration As ExcelDataSetConfiguration = Nothing) As DataSet
            Dim Result As New DataSet()
            Do
                Dim Sheet As New DataTable(Reader.Name)
                While Reader.Read()
                    While Sheet.Columns.Count < Reader.FieldCount
                        Sheet.Columns.Add("Column" & Sheet.Columns.Count, GetType(Object))
                    End While
                    Dim Values(Sheet.Columns.Count - 1) As Object
                    For i As Integer = 0 To Reader.FieldCount - 1
                        Values(i) = If(Reader.GetValue(i), DBNull.Value)
                    Next
                    Sheet.Rows.Add(Values)
                End While
                Result.Tables.Add(Sheet)
            Loop While Reader.NextResult()
            Return Result
        End Function

    End Module

End Namespace
