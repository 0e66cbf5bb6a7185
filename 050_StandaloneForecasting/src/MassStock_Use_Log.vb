' Loads, lists and saves records of the quantity taken from a MassStock on a given date for a
' customer and product. LoadDetails always sends @ID, even when it is Guid.Empty. The fields
' change only when rows come back, and the last row read wins. Save looks through the List output
' from DateUsed onward for a record with the same MassStock, customer, product and calendar day.
' It updates that record if found, otherwise inserts, then stores the ID that the procedure
' returns.
Imports System.Data.SqlClient
Imports DalviTra

Public Class MassStock_Use_Log
    Public ID As Guid
    Public MassStock As Guid
    Public Product As Guid
    Public Customer As Guid
    Public QuantityUsed As Decimal
    Public DateUsed As Date

    Public Sub New()

    End Sub

    ''' <summary>
    ''' Loads at once, with no wrapping Try, so any exception from LoadDetails reaches the caller
    ''' directly.
    ''' </summary>
    Public Sub New(_ID As Guid)
        ID = _ID
        LoadDetails()
    End Sub

    Private Sub LoadDetails()
        Dim dbConn As New SqlConnection(Database_Connection.ConnectionString)

        Try
            Dim dbComm As New SqlCommand("rppsp_External_MassStock_Use_Log_Select", dbConn)

            ' put parameters here
            dbComm.Parameters.AddWithValue("@ID", ID)

            dbComm.CommandType = System.Data.CommandType.StoredProcedure

            dbConn.Open()

            Dim dr As SqlDataReader = dbComm.ExecuteReader()

            If dr.HasRows = True Then
                While dr.Read()
                    ID = New Guid(dr("ID").ToString)

                    MassStock = New Guid(dr("MassStock").ToString)
                    Customer = New Guid(dr("Customer").ToString)
                    Product = New Guid(dr("Product").ToString)
                    QuantityUsed = CDec(dr("QuantityUsed").ToString)
                    DateUsed = CDate(dr("DateUsed").ToString)
                End While
            End If
        Catch ex As Exception
            Throw ex
        Finally
            If dbConn.State = ConnectionState.Open Then
                dbConn.Close()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Both the insert and the update procedure must return the record's ID as their scalar result,
    ''' because it is parsed into ID at the end.
    ''' </summary>
    Public Sub Save(CurrentUser As User)
        Dim dbConn As New SqlConnection(Database_Connection.ConnectionString)
        Dim dbComm As SqlCommand

        Try
            If ID = Guid.Empty Then
                ' A new record is matched against existing ones listed from DateUsed onward, with
                ' no end date. The MassStock, customer, product and date are compared, and the
                ' first match's ID is reused.
                Dim dtFetch As DataTable = MassStock_Use_Log.List(DateUsed)

                If dtFetch.Rows IsNot Nothing AndAlso dtFetch.Rows.Count > 0 Then
                    For Each dr As DataRow In dtFetch.Rows
                        ' Only the date parts of DateUsed are compared, so uses at 09:00 and 17:30
                        ' on the same day match. The first matching row in list order is taken.
                        If New Guid(dr("MassStock").ToString) = MassStock AndAlso
                            New Guid(dr("Customer").ToString) = Customer AndAlso
                            New Guid(dr("Product").ToString) = Product AndAlso
                            CDate(dr("DateUsed")).Date = DateUsed.Date Then
                            ID = New Guid(dr("ID").ToString)
                            Exit For
                        End If
                    Next
                End If
            End If

            If ID = Guid.Empty Then
                dbComm = New SqlCommand("rppsp_External_MassStock_Use_Log_Insert", dbConn)
            Else
                dbComm = New SqlCommand("rppsp_External_MassStock_Use_Log_Update", dbConn)
                dbComm.Parameters.AddWithValue("@ID", ID)
            End If

            dbComm.Parameters.AddWithValue("@MassStock", MassStock)
            dbComm.Parameters.AddWithValue("@Customer", Customer)
            dbComm.Parameters.AddWithValue("@Product", Product)
            dbComm.Parameters.AddWithValue("@QuantityUsed", QuantityUsed)
            dbComm.Parameters.AddWithValue("@DateUsed", DateUsed)

            dbConn.Open()

            dbComm.CommandType = System.Data.CommandType.StoredProcedure
            ID = New Guid(dbComm.ExecuteScalar.ToString)
        Catch exSQL As SqlClient.SqlException
            ' Error numbers 2627 and 2601 are wrapped as a duplicate-record Exception with the
            ' SqlException inside; any other SQL error is rethrown as is.
            If exSQL.Number = 2627 OrElse exSQL.Number = 2601 Then
                'Unique constraint violation
                Throw New Exception("This record already exists in the database", exSQL)
            Else
                Throw
            End If
        Catch ex As Exception
            Throw
        Finally
            If dbConn.State = ConnectionState.Open Then
                dbConn.Close()
            End If
        End Try
    End Sub

    Public Shared Function List(DateFrom As Date, Optional DateTo As Date = Nothing) As DataTable
        Dim dtReturn As New DataTable

        Try
            Dim dbComm As New SqlDataAdapter("rppsp_External_MassStock_Use_Log_List", Database_Connection.ConnectionString)

            dbComm.SelectCommand.Parameters.AddWithValue("@DateFrom", DateFrom)
            If DateTo <> Nothing Then
                dbComm.SelectCommand.Parameters.AddWithValue("@DateTo", DateTo)
            End If

            dbComm.SelectCommand.CommandType = System.Data.CommandType.StoredProcedure
            dbComm.Fill(dtReturn)
        Catch ex As Exception
            Throw ex
        End Try

        Return dtReturn
    End Function
End Class
