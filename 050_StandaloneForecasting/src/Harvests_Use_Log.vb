' Loads, lists and saves records of harvest quantity used, keyed by harvest product, customer and
' harvest date, an optional harvested-for date and an optional order date it was used on.
' LoadDetails fills the public fields from a record found by ID, and List sends a filter to the
' list procedure. Save uses List to look for an existing record with the same keys and updates it
' if one is found; otherwise it inserts, then stores the ID that comes back. Either optional date
' that is Nothing is stored as NULL.
Imports System.Data.SqlClient
Imports DalviTra

Public Class Harvests_Use_Log
    Public ID As Guid
    Public HarvestProduct As Guid
    Public HarvestCustomer As Guid
    Public HarvestDate As Date
    ''' <summary>
    ''' Nothing means the use has no harvested-for date. Save then stores NULL and reuses only a
    ''' record that also has none.
    ''' </summary>
    Public HarvestedFor As Nullable(Of Date)
    Public QuantityUsed As Decimal
    ''' <summary>
    ''' Nothing means the use has no order date. The duplicate lookup in Save then sends DBNull for
    ''' it.
    ''' </summary>
    Public OrderDateUsedOn As Nullable(Of Date)

    Public Sub New()

    End Sub

    Public Sub New(_ID As Guid)
        Try
            ID = _ID

            LoadDetails()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Each row read overwrites every field, so with several rows the last one wins. NULL dates
    ''' become Nothing instead of reaching CDate.
    ''' </summary>
    Private Sub LoadDetails()
        Dim dbConn As New SqlConnection(Database_Connection.ConnectionString)

        Try
            Dim dbComm As New SqlCommand("rppsp_External_Harvests_Use_Log_Select", dbConn)

            ' put parameters here
            If ID <> Guid.Empty Then
                dbComm.Parameters.AddWithValue("@ID", ID)
            End If

            dbComm.CommandType = System.Data.CommandType.StoredProcedure

            dbConn.Open()

            Dim dr As SqlDataReader = dbComm.ExecuteReader()

            If dr.HasRows = True Then
                While dr.Read()
                    ID = New Guid(dr("ID").ToString)

                    HarvestCustomer = New Guid(dr("HarvestCustomer").ToString)
                    HarvestProduct = New Guid(dr("HarvestProduct").ToString)
                    HarvestDate = CDate(dr("HarvestDate").ToString)
                    If dr("HarvestedFor") IsNot Nothing AndAlso dr("HarvestedFor") IsNot DBNull.Value Then
                        HarvestedFor = CDate(dr("HarvestedFor").ToString)
                    Else
                        HarvestedFor = Nothing
                    End If
                    QuantityUsed = CDec(dr("QuantityUsed").ToString)
                    If dr("OrderDateUsedOn") IsNot Nothing AndAlso dr("OrderDateUsedOn") IsNot DBNull.Value Then
                        OrderDateUsedOn = CDate(dr("OrderDateUsedOn").ToString)
                    Else
                        OrderDateUsedOn = Nothing
                    End If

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
    ''' Empty GUIDs leave out the product and customer filters, and HarvestedDateFrom is always
    ''' sent. Each nullable bound that is Nothing or holds Date.MinValue is sent as DBNull.
    ''' IncludeNoDate is passed as given, and an OrderDateUsedOn left at its Date.MinValue default
    ''' is sent as DBNull.
    ''' </summary>
    Public Shared Function List(HarvestProduct As Guid, HarvestCustomer As Guid, HarvestedDateFrom As Date, HarvestedDateTo As Nullable(Of Date), HarvestedForFrom As Nullable(Of Date), HarvestedForTo As Nullable(Of Date), Optional IncludeNoDate As Boolean = True, Optional OrderDateUsedOn As Date = Nothing) As DataTable
        Dim dtReturn As New DataTable("tblHarvestUseLogs")

        Try
            Dim dbComm As New SqlDataAdapter("rppsp_External_Harvests_Use_Log_List", Database_Connection.ConnectionString)

            If HarvestCustomer <> Guid.Empty Then
                dbComm.SelectCommand.Parameters.AddWithValue("@HarvestCustomer", HarvestCustomer)
            End If

            If HarvestProduct <> Guid.Empty Then
                dbComm.SelectCommand.Parameters.AddWithValue("@HarvestProduct", HarvestProduct)
            End If

            dbComm.SelectCommand.Parameters.AddWithValue("@HarvestDateFrom", HarvestedDateFrom)
            If HarvestedDateTo IsNot Nothing AndAlso HarvestedDateTo.Value <> Nothing Then
                dbComm.SelectCommand.Parameters.AddWithValue("@HarvestDateTo", HarvestedDateTo)
            Else
                dbComm.SelectCommand.Parameters.AddWithValue("@HarvestDateTo", DBNull.Value)
            End If

            If HarvestedForFrom IsNot Nothing AndAlso HarvestedForFrom.Value <> Nothing Then
                dbComm.SelectCommand.Parameters.AddWithValue("@HarvestedForFrom", HarvestedForFrom)
            Else
                dbComm.SelectCommand.Parameters.AddWithValue("@HarvestedForFrom", DBNull.Value)
            End If
            If HarvestedForTo IsNot Nothing AndAlso HarvestedForTo.Value <> Nothing Then
                dbComm.SelectCommand.Parameters.AddWithValue("@HarvestedForTo", HarvestedForTo)
            Else
                dbComm.SelectCommand.Parameters.AddWithValue("@HarvestedForTo", DBNull.Value)
            End If

            dbComm.SelectCommand.Parameters.AddWithValue("@IncludeNoDate", IncludeNoDate)

            If OrderDateUsedOn <> Nothing AndAlso OrderDateUsedOn <> Nothing Then
                dbComm.SelectCommand.Parameters.AddWithValue("@OrderDateUsedOn", OrderDateUsedOn)
            Else
                dbComm.SelectCommand.Parameters.AddWithValue("@OrderDateUsedOn", DBNull.Value)
            End If

            dbComm.SelectCommand.CommandType = System.Data.CommandType.StoredProcedure
            dbComm.Fill(dtReturn)
        Catch ex As Exception
            Throw ex
        End Try

        Return dtReturn
    End Function

    Public Sub Save()
        Dim dbConn As New SqlConnection(Database_Connection.ConnectionString)
        Dim dbComm As SqlCommand

        Try
            ' Only a record without an ID is looked up; one that already has an ID goes straight
            ' to update.
            If ID = Guid.Empty Then
                Dim dtFetch As DataTable

                ' The harvest date and the harvested-for date are each used as both ends of their
                ' range, and undated records are requested exactly when HarvestedFor is Nothing.
                ' The order date is added only when set. Without it the optional parameter stays
                ' at Date.MinValue, which List sends as DBNull.
                If OrderDateUsedOn IsNot Nothing Then
                    dtFetch = Harvests_Use_Log.List(HarvestProduct, HarvestCustomer, HarvestDate, HarvestDate, HarvestedFor, HarvestedFor, HarvestedFor Is Nothing, OrderDateUsedOn.Value)
                Else
                    dtFetch = Harvests_Use_Log.List(HarvestProduct, HarvestCustomer, HarvestDate, HarvestDate, HarvestedFor, HarvestedFor, HarvestedFor Is Nothing)
                End If

                If dtFetch.Rows IsNot Nothing AndAlso dtFetch.Rows.Count > 0 Then
                    For Each dr As DataRow In dtFetch.Rows
                        ' With no harvested-for date the list holds every harvested-for date, so
                        ' only a record without one is taken.
                        If HarvestedFor IsNot Nothing OrElse dr("HarvestedFor") Is DBNull.Value Then
                            ID = New Guid(dr("ID").ToString)
                            Exit For
                        End If
                    Next
                End If
            End If

            ' Update needs @ID in addition to the shared fields, while insert leaves the new ID to
            ' the procedure.
            If ID = Guid.Empty Then
                dbComm = New SqlCommand("rppsp_External_Harvests_Use_Log_Insert", dbConn)
            Else
                dbComm = New SqlCommand("rppsp_External_Harvests_Use_Log_Update", dbConn)
                dbComm.Parameters.AddWithValue("@ID", ID)
            End If

            dbComm.Parameters.AddWithValue("@HarvestCustomer", HarvestCustomer)
            dbComm.Parameters.AddWithValue("@HarvestProduct", HarvestProduct)
            dbComm.Parameters.AddWithValue("@HarvestDate", HarvestDate)
            ' Both optional dates follow the same rule: a set value goes through .Value and an
            ' unset one becomes DBNull, stored as NULL.
            If HarvestedFor IsNot Nothing Then
                dbComm.Parameters.AddWithValue("@HarvestedFor", HarvestedFor.Value)
            Else
                dbComm.Parameters.AddWithValue("@HarvestedFor", DBNull.Value)
            End If
            dbComm.Parameters.AddWithValue("@QuantityUsed", QuantityUsed)
            If OrderDateUsedOn IsNot Nothing Then
                dbComm.Parameters.AddWithValue("@OrderDateUsedOn", OrderDateUsedOn.Value)
            Else
                dbComm.Parameters.AddWithValue("@OrderDateUsedOn", DBNull.Value)
            End If
            dbConn.Open()

            dbComm.CommandType = System.Data.CommandType.StoredProcedure
            ' The scalar result is parsed as a Guid and becomes ID, so both procedures must return
            ' the record's ID. A later Save on this instance then updates the same record.
            ID = New Guid(dbComm.ExecuteScalar.ToString)
        Catch exSQL As SqlClient.SqlException
            ' Duplicate-key errors 2627 and 2601 become a general Exception that keeps the
            ' SqlException as InnerException. Any other error is rethrown by the bare Throw with
            ' its stack intact.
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

End Class
