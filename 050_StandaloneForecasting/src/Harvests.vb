' Loads, lists and saves harvest records through stored procedures, and pads a day's harvest table
' with placeholder rows. An instance is filled either by ID or by product, customer and harvest
' date, and LoadDetails copies the returned row into the properties. Save first asks List for an
' existing record with the instance's keys, so a new instance whose keys already exist updates
' that row instead of inserting one. The ID that the procedure returns is then stored back.
' GenerateFullHarvestsSourceTable works only on an in-memory table whose columns use spaced names
' such as "Harvested For" and "Quantity Used".
Imports System.Data.SqlClient
Imports DalviTra

Public Class Harvests
    Public Property ID As Guid
    Public Property Customer As Guid
    Public Property Product As Guid
    Public Property Harvested As Date
    ''' <summary>
    ''' Nothing means the harvest is not tied to a target date. Save stores it as NULL through
    ''' DBNull, and List leaves it out of the match.
    ''' </summary>
    Public Property HarvestedFor As Nullable(Of Date)
    Public Property Quantity As Decimal
    Public Property QuantityUsed As Decimal


    ''' <summary>
    ''' Leaves every key empty, so a later Save does the duplicate lookup and then inserts unless a
    ''' match is found.
    ''' </summary>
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

    Public Sub New(_Product As Guid, _Customer As Guid, _Harvested As Date)
        Try
            Product = _Product
            Customer = _Customer
            Harvested = _Harvested

            LoadDetails()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Sends only the keys that are set, so the constructor that ran decides the filter. Each row
    ''' read overwrites every property, so with several rows the last one wins. With no rows the
    ''' properties keep their earlier values.
    ''' </summary>
    Private Sub LoadDetails()
        Dim dbConn As New SqlConnection(Database_Connection.ConnectionString)

        Try
            Dim dbComm As New SqlCommand("rppsp_EXTERNAL_Harvests_Select", dbConn)

            ' put parameters here
            If ID <> Guid.Empty Then
                dbComm.Parameters.AddWithValue("@ID", ID)
            End If
            If Product <> Guid.Empty Then
                dbComm.Parameters.AddWithValue("@Product", Product)
            End If
            If Customer <> Guid.Empty Then
                dbComm.Parameters.AddWithValue("@Customer", Customer)
            End If
            ' Comparing a Date with Nothing compares it with Date.MinValue, the default when no
            ' harvest date was given, so that case sends no @Harvested.
            If Harvested <> Nothing Then
                dbComm.Parameters.AddWithValue("@Harvested", Harvested)
            End If

            dbComm.CommandType = System.Data.CommandType.StoredProcedure

            dbConn.Open()

            Dim dr As SqlDataReader = dbComm.ExecuteReader()

            If dr.HasRows = True Then
                While dr.Read()
                    ' Each column is converted through its text form, so it must hold text that
                    ' the Guid constructor, CDate or CDec accepts.
                    ID = New Guid(dr("ID").ToString)

                    Customer = New Guid(dr("Customer").ToString)
                    Product = New Guid(dr("Product").ToString)
                    Harvested = CDate(dr("Harvested").ToString)
                    ' A NULL HarvestedFor column becomes Nothing instead of reaching CDate.
                    If dr("HarvestedFor") IsNot Nothing AndAlso dr("HarvestedFor") IsNot DBNull.Value Then
                        HarvestedFor = CDate(dr("HarvestedFor").ToString)
                    Else
                        HarvestedFor = Nothing
                    End If
                    Quantity = CDec(dr("Quantity").ToString)
                    QuantityUsed = CDec(dr("QuantityUsed").ToString)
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
    ''' Chooses insert or update by ID and sends every field. It then parses the procedure's scalar
    ''' result as the new ID, so both procedures must return the record's ID in the first column of
    ''' the first row.
    ''' </summary>
    Public Sub Save()
        Dim dbConn As New SqlConnection(Database_Connection.ConnectionString)
        Dim dbComm As SqlCommand

        Try
            If ID = Guid.Empty Then
                ' Before inserting, looks for an existing harvest with the same product, customer,
                ' harvest date (as both ends of the range) and harvested-for date.
                ' The first match's ID turns the save into an update.
                Dim dtFetch As DataTable = Harvests.List(Product, Customer, Harvested, Harvested, HarvestedFor)

                If dtFetch.Rows IsNot Nothing AndAlso dtFetch.Rows.Count > 0 Then
                    For Each dr As DataRow In dtFetch.Rows
                        ID = New Guid(dr("ID").ToString)
                        Exit For
                    Next
                End If
            End If

            If ID = Guid.Empty Then
                dbComm = New SqlCommand("rppsp_External_Harvests_Insert", dbConn)
            Else
                dbComm = New SqlCommand("rppsp_External_Harvests_Update", dbConn)
                dbComm.Parameters.AddWithValue("@ID", ID)
            End If

            dbComm.Parameters.AddWithValue("@Customer", Customer)
            dbComm.Parameters.AddWithValue("@Product", Product)
            dbComm.Parameters.AddWithValue("@Harvested", Harvested)
            ' A set date is sent through .Value. An unset one is sent as DBNull, so the column
            ' stores NULL.
            If HarvestedFor IsNot Nothing Then
                dbComm.Parameters.AddWithValue("@HarvestedFor", HarvestedFor.Value)
            Else
                dbComm.Parameters.AddWithValue("@HarvestedFor", DBNull.Value)
            End If
            dbComm.Parameters.AddWithValue("@Quantity", Quantity)
            dbComm.Parameters.AddWithValue("@QuantityUsed", QuantityUsed)

            dbConn.Open()

            dbComm.CommandType = System.Data.CommandType.StoredProcedure
            ID = New Guid(dbComm.ExecuteScalar.ToString)
        Catch exSQL As SqlClient.SqlException
            ' 2627 and 2601 are SQL Server's duplicate-key errors for unique constraints and
            ' unique indexes. They are wrapped with the SqlException kept as InnerException, and
            ' any other SQL error is rethrown unchanged by the bare Throw.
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

    ''' <summary>
    ''' Empty customer or product GUIDs are left out, and HarvestedFrom is always sent. An absent
    ''' HarvestedTo or HarvestedFor, or one holding Date.MinValue, is sent as DBNull, and
    ''' MatchHarvestedFor is passed through as given.
    ''' </summary>
    Public Shared Function List(Product As Guid, Customer As Guid, HarvestedFrom As Date, HarvestedTo As Nullable(Of Date), HarvestedFor As Nullable(Of Date), Optional MatchHarvestedFor As Boolean = True) As DataTable
        Dim dtReturn As New DataTable("tblHarvests")

        Try
            Dim dbComm As New SqlDataAdapter("rppsp_External_Harvests_List", Database_Connection.ConnectionString)

            If Customer <> Guid.Empty Then
                dbComm.SelectCommand.Parameters.AddWithValue("@Customer", Customer)
            End If

            If Product <> Guid.Empty Then
                dbComm.SelectCommand.Parameters.AddWithValue("@Product", Product)
            End If

            dbComm.SelectCommand.Parameters.AddWithValue("@HarvestedFrom", HarvestedFrom)
            ' Nothing and a nullable holding Date.MinValue both count as having no upper bound.
            If HarvestedTo IsNot Nothing AndAlso HarvestedTo.Value <> Nothing Then
                dbComm.SelectCommand.Parameters.AddWithValue("@HarvestedTo", HarvestedTo)
            Else
                dbComm.SelectCommand.Parameters.AddWithValue("@HarvestedTo", DBNull.Value)
            End If

            If HarvestedFor IsNot Nothing AndAlso HarvestedFor.Value <> Nothing Then
                dbComm.SelectCommand.Parameters.AddWithValue("@HarvestedFor", HarvestedFor)
            Else
                dbComm.SelectCommand.Parameters.AddWithValue("@HarvestedFor", DBNull.Value)
            End If

            dbComm.SelectCommand.Parameters.AddWithValue("@MatchHarvestedFor", MatchHarvestedFor)

            dbComm.SelectCommand.CommandType = System.Data.CommandType.StoredProcedure
            dbComm.Fill(dtReturn)
        Catch ex As Exception
            Throw ex
        End Try

        Return dtReturn
    End Function

    ''' <summary>
    ''' Generates the full "source" table for this harvests day
    ''' </summary>
    Public Shared Function GenerateFullHarvestsSourceTable(_dtSource As DataTable, Product As Guid, Customer As Guid, SelectedDate As Date) As DataTable
        'To show a full list of records, we will need to create new blank rows for the 10 days into the future,
        'but only for rows that don't currently exist

        Dim dtReturn As DataTable = Nothing

        Try
            ' This is the caller's table itself, not a copy, so the rename and the added rows also
            ' change _dtSource.
            dtReturn = _dtSource
            dtReturn.TableName = SelectedDate.ToShortDateString

            'Need to check that the 0 entry exists
            If dtReturn.Select("[Harvested For] Is Null").Count = 0 Then
                ' The undated row is inserted at index 0 so it heads the table. Placeholder rows
                ' carry Guid.Empty as ID and zero for both quantities.
                Dim drNew As DataRow = dtReturn.NewRow
                drNew("ID") = Guid.Empty
                drNew("Customer") = Customer
                drNew("Product") = Product
                drNew("Harvested") = SelectedDate
                drNew("Harvested For") = DBNull.Value
                drNew("Quantity") = 0
                drNew("Quantity Used") = 0
                dtReturn.Rows.InsertAt(drNew, 0)
            End If

            ' Runs for i = 0 through 10, so it checks SelectedDate itself and the ten following
            ' days, eleven dates in all. For example, a table that already has rows for day 0 and
            ' day 3 gains nine appended rows.
            For i As Integer = 0 To 10
                ' The filter text includes SelectedDate's time part, so a row counts as present
                ' only when its Harvested For equals SelectedDate plus i days to the second.
                If dtReturn.Select(String.Format("[Harvested For] = '{0}'", SelectedDate.AddDays(i).ToString("dd/MM/yyyy HH:mm:ss"))).Count = 0 Then
                    Dim drNew As DataRow = dtReturn.NewRow
                    drNew("ID") = Guid.Empty
                    drNew("Customer") = Customer
                    drNew("Product") = Product
                    drNew("Harvested") = SelectedDate
                    drNew("Harvested For") = SelectedDate.AddDays(i)
                    drNew("Quantity") = 0
                    drNew("Quantity Used") = 0
                    dtReturn.Rows.Add(drNew)
                End If
            Next
        Catch ex As Exception
            Throw ex
        End Try

        Return dtReturn
    End Function

End Class
