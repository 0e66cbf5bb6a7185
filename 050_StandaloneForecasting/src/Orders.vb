Imports ExcelDataReader

''' <summary>
''' Class that handles the Importing of orders into Forecasting, regardless of application
''' </summary>
Public Class Orders

    ''' <summary>
    ''' Takes the list of EDI orders and updates them into Forecasting
    ''' </summary>
    ''' <param name="CurrentUser">DalviTra.User - CurrentUser Current logged in user</param>
    ''' <param name="EDIOrders">System.Collections.Generic.List(Of DalviTra.EDI.Core.EDI) - A list of <see cref="DalviTra.EDI.Core.EDI"/></param>
    Public Shared Sub ImportEDIOrders(CurrentUser As DalviTra.User, EDIOrders As List(Of DalviTra.EDI.Core.EDI))
        Dim Forecast As Forecasts
        Dim iPackageStock As Integer = 500

        ' Today's forecasts, loaded once before the loop. Forecasts saved during this import are
        ' not added to it. An order for another day looks up that day's forecast instead.
        Dim dtForecast As DataTable = Forecasts.List(New Guid, New Guid, Now.Date, Nothing)
        Dim dtProducts As DataTable = DalviTra.Product.List(Nothing, Nothing, Nothing, Nothing, True, Nothing, True, Nothing)

        For Each EDIOrder As DalviTra.EDI.Core.EDI In EDIOrders
            For Each EDILine As DalviTra.EDI.Core.EDI_Line In EDIOrder.Lines
                Dim ProductGroup As Guid
                ' A line whose product is not in the product list is left out, and the import goes
                ' on with the next line. A ProductGroup that is not a Guid leaves ProductGroup as
                ' Guid.Empty.
                Dim drProduct() As DataRow = dtProducts.Select(String.Format("[ID] = '{0}'", EDILine.Product))
                If drProduct.Count = 0 Then Continue For
                Guid.TryParse(drProduct(0)("ProductGroup").ToString(), ProductGroup)

                Forecast = New Forecasts()
                Dim strFilter As String = String.Format("[Product] = '{0}' AND [Customer] = '{1}'", EDILine.Product, EDIOrder.Customer)
                Dim drForecasts() As DataRow = dtForecast.Select(strFilter)
                If drForecasts.Count = 0 Then
                    Forecast.ID = Guid.Empty
                Else
                    ' Only the first matching row is used. A DBNull ID leaves the ID that New
                    ' Forecasts() gave.
                    If Not drForecasts(0)("ID") Is DBNull.Value Then Forecast.ID = New Guid(drForecasts(0)("ID").ToString())
                End If
                If EDIOrder.DeliveryDate.Date <> Today Then Forecast.ID = New Forecasts(EDILine.Product, EDIOrder.Customer, EDIOrder.DeliveryDate.Date).ID

                Forecast.Customer = EDIOrder.Customer
                Forecast.DateOf = EDIOrder.DeliveryDate
                Forecast.PackagingStock = iPackageStock
                Forecast.ProductStock = 0
                Forecast.PromotionalOverride = False
                ' Only the ID comes from the existing forecast. The quantity and all other fields
                ' are set from this line, so the line's quantity replaces any stored quantity
                ' rather than adding to it.
                Forecast.OrderQuantity = EDILine.Quantity
                Forecast.Product = EDILine.Product
                Forecast.ProductGroup = ProductGroup
                Forecast.ManualEntry = False
                Forecast.Save(CurrentUser)
            Next
        Next
    End Sub

    ''' <summary>
    ''' Takes the byte stream from a CSV file and converts it to data to be imported into Forecasting
    ''' </summary>
    ''' <param name="Workbook"><see cref="System.IO.Stream"/>Workbook stream to process</param>
    ''' <param name="CurrentUser"><see cref="DalviTra.User"/>Current logged in user</param>
    ''' <returns>DataTable - Returns a <see cref="System.Data.DataTable"/> containing any failed rows or a null if not a failure is there is a problem processing.</returns>
    Public Shared Function ImportCSVOrders(Workbook As System.IO.Stream, CurrentUser As DalviTra.User) As DataTable
        Dim dtErrors As DataTable = Nothing

        Try
            Dim dtForecast As DataTable = Forecasts.List(New Guid(), New Guid(), Now.Date, Nothing)

            'This whole structure is so we can deal with a single row in the CSV per product. 
            'This is because how the CSV lists each line if a product has multiple quantities for a day
            dtErrors = New DataTable()
            dtErrors.Columns.Add("Row Number", GetType(Integer))
            dtErrors.Columns.Add("Reason", GetType(String))
            ' New Guid throws FormatException if the setting is not a Guid. This sits outside the
            ' per-row Try, so no row is read.
            Dim Customer As New DalviTra.Customer(New Guid(DalviTra.Settings.Setting("StaplesForecasting_CSVCustomer", False)))
            ' Keyed by product ID so repeated CSV lines for a product collapse into one forecast.
            ' Nothing is saved until every line has been read.
            Dim dictForecasts As New Dictionary(Of Guid, Forecasts)
            Using ForecastReader As Microsoft.VisualBasic.FileIO.TextFieldParser = New Microsoft.VisualBasic.FileIO.TextFieldParser(Workbook)
                'We know it's a comma separated file
                ForecastReader.TextFieldType = FileIO.FieldType.Delimited
                ForecastReader.SetDelimiters(",")
                Dim currentLine As String()
                'Added this to track which line we're on
                Dim iErrorRow As Integer = 1

                'In the interest of not loading a whole load of data into memory, we do just enough validation for us to pass the record to
                'Save() & let it do the bulk of the work. We wrap this in a try...catch because one bad row may make the whole thing 
                'fail, but some may be good
                While Not ForecastReader.EndOfData
                    Try
                        'Get all the columns for the row & assign them to the forecast object.
                        currentLine = ForecastReader.ReadFields()

                        ' Field 2 (the third) holds the customer's product code and field 4 (the
                        ' fifth) the quantity. A line with too few fields throws here and is
                        ' reported as a parse error.
                        Dim EDI As New DalviTra.Product_EDI(Customer.ID, currentLine(2))
                        Dim Product As DalviTra.Product
                        If EDI.ID <> Guid.Empty Then
                            Product = New DalviTra.Product(EDI.Product)
                        Else
                            Dim drError As DataRow = dtErrors.NewRow()
                            drError("Row Number") = iErrorRow
                            drError("Reason") = String.Format(My.Resources.Strings.EDIProductNotFound, currentLine(2), Customer.Name)
                            dtErrors.Rows.Add(drError)
                            Continue While
                        End If

                        Dim fcF As New Forecasts()
                        ' When the product is already in the dictionary, the object just created
                        ' is discarded and the accumulated one is reused.
                        If dictForecasts.ContainsKey(Product.ID) Then
                            fcF = dictForecasts(Product.ID)
                        Else
                            Dim strFilter As String = String.Format("[Product] = '{0}' AND [Customer] = '{1}'", Product.ID, Customer.ID)
                            Dim drForecasts() As DataRow = dtForecast.Select(strFilter)
                            If drForecasts.Count = 0 Then
                                fcF.ID = Guid.Empty
                            Else
                                ' An existing forecast is loaded by its ID, so the fields not set
                                ' below keep their stored values.
                                If Not drForecasts(0)("ID") Is DBNull.Value Then fcF = New Forecasts(New Guid(drForecasts(0)("ID").ToString()))
                            End If
                        End If

                        'We're only capturing a single row per product, so we accumulate onto the first we find
                        If dictForecasts.ContainsKey(Product.ID) Then
                            ' CDec runs before any field changes, so a non-numeric quantity leaves
                            ' the accumulated total as it was. Example: lines of 3 and 2 for one
                            ' product give 5.
                            fcF.OrderQuantity += CDec(currentLine(4))
                        Else
                            ' The first line for a product replaces any stored quantity on a
                            ' loaded forecast.
                            fcF.OrderQuantity = CDec(currentLine(4))
                        End If
                        fcF.Product = Product.ID
                        fcF.ProductGroup = (New DalviTra.Product_Group(New DalviTra.Product(fcF.Product).ProductGroup)).ID
                        fcF.Customer = Customer.ID
                        ' CSV lines carry no date, so the forecast is always dated today.
                        fcF.DateOf = Today.Date
                        fcF.LastModifiedBy = CurrentUser.ID
                        fcF.ProductStock = 0
                        fcF.PromotionalOverride = False
                        fcF.ManualEntry = False
                        ' Removing and re-adding puts the same object back under the same key.
                        If dictForecasts.ContainsKey(Product.ID) Then dictForecasts.Remove(Product.ID)
                        dictForecasts.Add(Product.ID, fcF)
                    Catch ex As Exception
                        Dim drError As DataRow = dtErrors.NewRow()
                        drError("Row Number") = iErrorRow
                        drError("Reason") = String.Format(My.Resources.Strings.LineParseError, ex.Message)
                        dtErrors.Rows.Add(drError)
                        DalviTra.Log.Exception(CurrentUser, ex)
                    Finally
                        iErrorRow += 1
                    End Try
                End While

                'Now we have a bucket containing one item per product with the summed quantity, lets save them
                For Each Forecast As Forecasts In dictForecasts.Values
                    ' Save failures here are not caught per row. The exception leaves the method,
                    ' the forecasts after it are not saved, and the error table is not returned.
                    Forecast.Save(CurrentUser)
                Next
            End Using

            ' Nothing means every row imported. Callers cannot tell this apart from an import with
            ' no rows.
            If dtErrors.Rows Is Nothing OrElse dtErrors.Rows.Count = 0 Then dtErrors = Nothing
        Catch ex As Exception
            Throw ex
        End Try

        Return dtErrors
    End Function

    ''' <summary>
    ''' Extracts the information from the Excel file as a table & adds it to the forecasting table in the same way as the customer portal
    ''' </summary>
    ''' <param name="Workbook">System.IO.MemoryStream - Excel file byte stream </param>
    ''' <param name="CurrentUser">DalviTra.User - CurrentUser Current logged in user</param>
    ''' <returns>dtError - returns a System.Data.DataTable of any rows that failed to import with Row Number and reason for failure or null on a total failure to process or on success</returns>
    Public Shared Function ImportXLSOrders(Workbook As System.IO.MemoryStream, CurrentUser As DalviTra.User) As DataTable
        Dim dtErrors As DataTable = Nothing
        Dim iEndRow As Integer

        Try
            ' CreateBinaryReader reads only the older binary .xls format. With the default
            ' configuration no row is used as column headers, so table row indexes are the sheet
            ' rows counted from zero.
            Dim dsWorkbook As DataSet = ExcelDataReader.ExcelReaderFactory.CreateBinaryReader(Workbook, Nothing).AsDataSet(Nothing)
            If dsWorkbook.Tables IsNot Nothing AndAlso dsWorkbook.Tables.Count > 0 Then
                Dim dtWorkbook As DataTable = dsWorkbook.Tables(0)

                If dtWorkbook.Rows IsNot Nothing AndAlso dtWorkbook.Rows.Count > 0 AndAlso dtWorkbook.Columns IsNot Nothing AndAlso dtWorkbook.Columns.Count > 0 Then
                    Dim iDateRequiredCol, iItemCol, iQuantityCol, iDataStartRow As Integer
                    ' Index 27, column 1 is sheet row 28, column B. A sheet with fewer rows
                    ' throws, and that fails the whole import.
                    If dtWorkbook.Rows(27)(1).ToString().ToUpper().Equals("Date Required".ToUpper()) Then
                        iDateRequiredCol = 1
                        iDataStartRow = 29
                    Else
                        Dim ptDateRequiredColumn As Point = XLSFindDateRequiredColumn(dtWorkbook, 1, 28)
                        ' A Point compared with Nothing is compared with Point.Empty. The search
                        ' starts at column 1, so a real match cannot be (0,0). The first line is
                        ' two rows below the header, as it is below the usual cell.
                        If ptDateRequiredColumn <> Nothing Then
                            iDateRequiredCol = ptDateRequiredColumn.X
                            iDataStartRow = ptDateRequiredColumn.Y + 2
                        Else
                            Throw New Exception(My.Resources.Strings.ExcelDocumentUnexpectedFormat)
                        End If
                    End If

                    ' On the first data row, the item code must be numeric four columns right of
                    ' the date column and the quantity one further. Example: date column 1 gives
                    ' item 5 and quantity 6.
                    Dim sHeaderValue As String = dtWorkbook.Rows(iDataStartRow)(iDateRequiredCol + 4).ToString()
                    Dim decTemp As Decimal = 0
                    If Decimal.TryParse(sHeaderValue, decTemp) Then
                        iItemCol = iDateRequiredCol + 4

                        Dim sQuantityHeaderValue As String = dtWorkbook.Rows(iDataStartRow)(iItemCol + 1).ToString()
                        decTemp = 0
                        If Decimal.TryParse(sQuantityHeaderValue, decTemp) Then
                            iQuantityCol = iItemCol + 1
                        Else
                            Throw New Exception(My.Resources.Strings.ExcelDocumentUnexpectedFormat)
                        End If
                    Else
                        Throw New Exception(My.Resources.Strings.ExcelDocumentUnexpectedFormat)
                    End If

                    ' The last data row is the one before the first blank item cell, or the
                    ' table's last row if none is blank.
                    iEndRow = dtWorkbook.Rows.Count - 1
                    For i As Integer = iDataStartRow To dtWorkbook.Rows.Count - 1
                        If dtWorkbook.Rows(i)(iItemCol) Is Nothing OrElse dtWorkbook.Rows(i)(iItemCol).ToString().Equals(String.Empty) Then
                            iEndRow = i - 1
                            Exit For
                        End If
                    Next

                    'dtWorkbook is a DataTable containing the workbook, everything that follows should be in a loop based on the datarows from dtWorkbook
                    dtErrors = New DataTable()
                    dtErrors.Columns.Add("Row Number", GetType(Integer))
                    dtErrors.Columns.Add("Reason", GetType(String))
                    Dim Customer As New DalviTra.Customer(New Guid(DalviTra.Settings.Setting("StaplesForecasting_XLSCustomer", False)))
                    Dim dtForecast As DataTable = Forecasts.List(New Guid, New Guid(), Now.Date, Nothing)

                    For r As Integer = iDataStartRow To iEndRow
                        Dim Forecast As New Forecasts()
                        Dim Product As New DalviTra.Product()
                        Dim strEDI As String = dtWorkbook.Rows(r)(iItemCol).ToString()

                        Dim EDI As New DalviTra.Product_EDI(Customer.ID, strEDI)
                        If EDI.ID <> Guid.Empty Then
                            Product = New DalviTra.Product(EDI.Product)
                        Else
                            Dim drError As DataRow = dtErrors.NewRow()
                            ' r is the zero-based table index, one less than the sheet row number.
                            drError("Row Number") = r
                            drError("Reason") = String.Format(My.Resources.Strings.EDIProductNotFound, strEDI, Customer.Name)
                            dtErrors.Rows.Add(drError)
                            Continue For
                        End If

                        Dim strFilter As String = $"[Product] = '{Product.ID}' AND [Customer] = '{Customer.ID}'"
                        Dim drForecasts() As DataRow = dtForecast.Select(strFilter)
                        If drForecasts.Count = 0 Then
                            Forecast.ID = Guid.Empty
                        Else
                            If Not drForecasts(0)("ID") Is DBNull.Value Then Forecast = New Forecasts(New Guid(drForecasts(0)("ID").ToString()))
                        End If

                        Dim dteTemp As DateTime
                        ' An unreadable date defaults to today. A parsed date before today rejects
                        ' the row, and a date of today passes.
                        If DateTime.TryParse(dtWorkbook.Rows(r).Item(iDateRequiredCol).ToString(), dteTemp) Then
                            If dteTemp >= Today Then
                                ' The forecast looked up above is today's; a line for another day
                                ' takes that day's.
                                If dteTemp.Date <> Today Then Forecast = New Forecasts(Product.ID, Customer.ID, dteTemp.Date)
                                Forecast.DateOf = dteTemp
                            Else
                                Dim drError As DataRow = dtErrors.NewRow
                                drError("Row Number") = r
                                drError("Reason") = String.Format(My.Resources.Strings.InvalidDateError)
                                dtErrors.Rows.Add(drError)
                                Continue For
                            End If
                        Else
                            Forecast.DateOf = Today.Date
                        End If

                        Forecast.Product = Product.ID
                        Forecast.ProductGroup = (New DalviTra.Product_Group(New DalviTra.Product(Forecast.Product).ProductGroup)).ID
                        Forecast.Customer = Customer.ID
                        Forecast.LastModifiedBy = CurrentUser.ID
                        Forecast.ProductStock = 0
                        Forecast.PromotionalOverride = False

                        ' A blank or non-numeric quantity rejects the row, as a past date does.
                        If Not Decimal.TryParse(dtWorkbook.Rows(r)(iQuantityCol).ToString(), decTemp) Then
                            Dim drError As DataRow = dtErrors.NewRow
                            drError("Row Number") = r
                            drError("Reason") = String.Format(My.Resources.Strings.LineParseError, My.Resources.Strings.DataErrorDecimal)
                            dtErrors.Rows.Add(drError)
                            Continue For
                        End If

                        ' This must run before ManualEntry is reset below. A stored, non-manual
                        ' forecast is added to: 10 plus 4 gives 14. A new or manual forecast is
                        ' replaced with the row's quantity.
                        If Forecast.ID <> Guid.Empty AndAlso Not Forecast.ManualEntry Then
                            Forecast.OrderQuantity += CDec(dtWorkbook.Rows(r)(iQuantityCol))
                        Else
                            Forecast.OrderQuantity = CDec(dtWorkbook.Rows(r)(iQuantityCol))
                        End If
                        Forecast.ManualEntry = False
                        Forecast.Save(CurrentUser)
                    Next
                Else
                    Throw New Exception(My.Resources.Strings.ExcelDocumentUnexpectedFormat)
                End If
            Else
                Throw New Exception(My.Resources.Strings.ExcelDocumentUnexpectedFormat)
            End If

            If dtErrors.Rows.Count = 0 Then dtErrors = Nothing
        Catch ex As Exception
            Throw ex
        End Try

        Return dtErrors
    End Function

    ''' <summary>
    ''' Looks for the 'Date Required' column in an xls file
    ''' </summary>
    ''' <param name="dtWorkbook"><see cref="DataTable"/>Instance of a DataTable class to be searched</param>
    ''' <param name="InitialColumn">Integer - Value of the initial column to be searched from (value is actually minus 1)</param>
    ''' <param name="InitialRow">Integer - Value of the initial row to be searched from (value is actually minus 1)</param>
    ''' <returns>Drawing.Point Location of the Date Required column or an empty point if not found</returns>
    Public Shared Function XLSFindDateRequiredColumn(dtWorkbook As DataTable, InitialColumn As Integer, InitialRow As Integer) As Drawing.Point
        ' X holds the column and Y the row. Point.Empty is returned when nothing is found.
        Dim ptDateRequired As New Drawing.Point(), iDateRequiredCol As Integer
        Try
            ' Scans 11 rows and 11 columns from the given start. Indexes past the table throw.
            For i As Integer = InitialRow To InitialRow + 10
                If ptDateRequired = Nothing Then
                    For r As Integer = InitialColumn To InitialColumn + 10
                        If dtWorkbook.Rows(i)(r).ToString().ToUpper().Equals("Date Required".ToUpper()) Then
                            iDateRequiredCol = r
                            ptDateRequired = New Drawing.Point(iDateRequiredCol, i)
                            Exit For
                        End If
                    Next
                End If
            Next
        Catch ex As Exception
            Throw ex
        End Try
        Return ptDateRequired
    End Function

    ''' <summary>
    ''' Imports data contained within an XLSX file into Forecasting
    ''' </summary>
    ''' <param name="Workbook"><see cref="ClosedXML.Excel.IXLWorksheet"/>System.Data.DataTable - Workbook to be processed</param>
    ''' <param name="CurrentUser"><see cref="DalviTra.User"/>DalviTra.User - The logged on user</param>
    ''' <returns>System.Data.DataTable - Returns a DataTable containing the rows that should be considered errors to the import process</returns>
    Public Shared Function ImportXLSXOrders(Workbook As ClosedXML.Excel.IXLWorksheet, CurrentUser As DalviTra.User) As DataTable
        Dim dtErrors As DataTable = Nothing
        Try
            'At this point, we hopefully have a populated worksheet. The import file is only 2 rows. 1 product listing & then the quantities.
            'So to process this, we just need the column for the products & then a loop along the date columns for the forecasts themselves
            'Get the forecast table for the relevant customer
            Dim Customer As New DalviTra.Customer(New Guid(DalviTra.Settings.Setting("StaplesForecasting_XLSXCustomer", False)))
            Dim dtForecast As DataTable = Forecasts.List(New Guid, New Guid(), Now.Date, Nothing)

            'Begin processing by row. Find the row that contains the first cell with a number in it down the first 10 column
            'Then, find the column that contains the first cell with a number in it across the first 10 rows
            Dim ProductCol, StartRow, DateCol, DateEndCol, StartColumn, EndColumn, EndRow As Integer

            Dim decTemp As Decimal = 0
            ' ClosedXML cells are 1-based, so this is row 4, column C. The value must be a number
            ' greater than 1.
            If Decimal.TryParse(Workbook.Cell(4, 3).Value.ToString(), decTemp) AndAlso decTemp > 1 Then
                ProductCol = 3
                StartRow = 4
            Else
                'Need to find it first
                'Cycle through the first rows & columns for the first instance of '1'. Find the column & the row
                For c As Integer = 1 To 10
                    If ProductCol <> 0 Then Exit For
                    For r As Integer = 2 To 10
                        If CheckItemColumnStartPosition(Workbook, c, r) Then
                            ProductCol = r
                            StartRow = c
                            Exit For
                        End If
                    Next
                Next

                ' A ProductCol of 0 means no product column was found.
                If ProductCol = 0 Then Throw New Exception(My.Resources.Strings.ExcelDocumentUnexpectedFormat)
            End If

            'Then, from this point + 3 for the first date column, loop through whilst we have dates in columns checking the
            'EXPECTED MAX number of date columns to limit the search. This may change dependent on the setup data
            DateCol = ProductCol + 3
            Dim DateValue As String = Workbook.Cell(StartRow, DateCol).Value.ToString()

            decTemp = 0
            If Decimal.TryParse(DateValue, decTemp) Then
                StartColumn = DateCol
            Else
                Throw New Exception(My.Resources.Strings.ExcelDocumentUnexpectedFormat)
            End If

            DateEndCol = StartColumn + 1
            For c As Integer = DateEndCol To Workbook.ColumnCount()
                If Workbook.Cell(StartRow, c).Value.ToString().Trim().Equals(String.Empty) Then
                    ' Stops two columns before the first blank cell. Example: a blank at column 20
                    ' gives EndColumn 18. If no blank is found, EndColumn stays 0, no quantity
                    ' columns are read, and every row is reported as zero quantity.
                    EndColumn = c - 2
                    Exit For
                End If
            Next

            For r As Integer = StartRow To Workbook.RowCount()
                If Workbook.Cell(r, ProductCol).Value.ToString().Trim().Equals(String.Empty) Then
                    ' If no blank product cell is found, EndRow stays 0 and no rows are processed.
                    EndRow = r - 1
                    Exit For
                End If
            Next

            dtErrors = New DataTable()
            dtErrors.Columns.Add("Row Number", GetType(Integer))
            dtErrors.Columns.Add("Reason", GetType(String))

            For r As Integer = StartRow To EndRow
                Dim Forecast As New Forecasts()
                Dim Product As New DalviTra.Product()
                Dim strEDI As String = Workbook.Worksheet.Cell(r, ProductCol).Value.ToString()

                Dim EDI As New DalviTra.Product_EDI(Customer.ID, strEDI)
                If EDI.ID <> Guid.Empty Then
                    Product = New DalviTra.Product(EDI.Product)
                Else
                    Dim drError As DataRow = dtErrors.NewRow()
                    ' The reported row number is the cell left of the product code, not r. It must
                    ' convert to Integer.
                    drError("Row Number") = Workbook.Worksheet.Cell(r, ProductCol - 1).Value
                    drError("Reason") = String.Format(My.Resources.Strings.EDIProductNotFound, strEDI, Customer.Name)
                    dtErrors.Rows.Add(drError)
                    Continue For
                End If

                Dim strFilter As String = $"[Product] = '{Product.ID}' AND [Customer] = '{Customer.ID}'"
                Dim drForecasts() As DataRow = dtForecast.Select(strFilter)
                If drForecasts.Count = 0 Then
                    Forecast.ID = Guid.Empty
                Else
                    If Not drForecasts(0)("ID") Is DBNull.Value Then Forecast = New Forecasts(New Guid(drForecasts(0)("ID").ToString()))
                End If

                Forecast.Product = Product.ID
                Forecast.ProductGroup = (New DalviTra.Product_Group(New DalviTra.Product(Forecast.Product).ProductGroup)).ID
                Forecast.Customer = Customer.ID
                Forecast.DateOf = Today.Date
                Forecast.LastModifiedBy = CurrentUser.ID
                Forecast.ProductStock = 0
                Forecast.PromotionalOverride = False
                Forecast.ManualEntry = False

                Dim intQuantity As Decimal = 0
                For c As Integer = StartColumn To EndColumn
                    Dim tempQuantity As Decimal = 0
                    ' Cells marked X or holding non-numbers are skipped. Example: 2, X and 3 sum
                    ' to 5. The total replaces any stored quantity.
                    If Not Workbook.Worksheet.Cell(r, c).Value.ToString().ToUpper().Equals("X") AndAlso Decimal.TryParse(Workbook.Worksheet.Cell(r, c).Value.ToString(), tempQuantity) Then
                        intQuantity += tempQuantity
                    End If
                Next

                ' A total of zero or less is reported and the row is not saved.
                If intQuantity > 0 Then
                    Forecast.OrderQuantity = intQuantity
                Else
                    Dim drError As DataRow = dtErrors.NewRow()
                    drError("Row Number") = Workbook.Worksheet.Cell(r, ProductCol - 1).Value
                    drError("Reason") = My.Resources.Strings.ZeroOrderQuantity
                    dtErrors.Rows.Add(drError)
                    Continue For
                End If

                Forecast.Save(CurrentUser)
            Next

            If dtErrors.Rows.Count = 0 Then dtErrors = Nothing
        Catch ex As Exception
            Throw ex
        End Try

        Return dtErrors
    End Function

    ''' <summary>
    ''' Row comes before Column, and both are 1-based as ClosedXML expects. True for a product code
    ''' (a number over 1) with the first line number, 1, in the cell to its left.
    ''' </summary>
    Public Shared Function CheckItemColumnStartPosition(Workbook As ClosedXML.Excel.IXLWorksheet, Row As Integer, Column As Integer) As Boolean
        Try
            Dim decTemp As Decimal
            If Decimal.TryParse(Workbook.Cell(Row, Column).Value.ToString(), decTemp) AndAlso decTemp > 1 Then
                If Decimal.TryParse(Workbook.Cell(Row, Column - 1).Value.ToString(), decTemp) AndAlso decTemp = 1 Then Return True
            End If
        Catch ex As Exception
            Throw ex
        End Try
        Return False
    End Function
End Class
