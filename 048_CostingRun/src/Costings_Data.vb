Imports DalviTra

''' <summary>
''' This class builds one costings row per produced pallet for a date range and shares labour out by
''' time on the line.
''' </summary>
Public Class Costings_Data

#Region "Fields"

    Protected dsCalculations As DataSet = New DataSet
    Protected dtCostings As DataTable
    Protected Labour As Labour

    Protected CurrentUser As User

#End Region
#Region "Properties"

    ''' <summary>
    ''' This always returns the same DataSet. dtCostings is only added at the end of a completed
    ''' run.
    ''' </summary>
    Public ReadOnly Property CostingsDataSet() As DataSet
        Get
            Return dsCalculations
        End Get
    End Property

#End Region

#Region "Methods"

    Public Sub New(ByVal User As User)
        Try
            CurrentUser = User

        Catch ex As Exception
            Throw New Exception(ex.Message & Environment.NewLine _
                                & "Costings_Data.New", ex)

        End Try

    End Sub
    ''' <summary>
    ''' Order matters here. Tables.Clear has to run first because a DataSet rejects a second table
    ''' with the same name on a repeat run. SetupCostingTable reads dtProducedPallets from
    ''' GetRawData. The labour splits need the duration percentages from SetupCostingTable.
    ''' CalculateCostingsByPerson reads the DirectLabour values that CalculateDirectLabour writes.
    ''' Costings by person are deleted and saved for DateFrom whatever Save is set to; Save only
    ''' controls Labour.SaveLabourData.
    ''' </summary>
    Public Sub ProcessCostings(ByVal DateFrom As Date, ByVal DateTo As Date, Optional ByVal Save As Boolean = True)

        '   Clear current data tables.
        dsCalculations.Tables.Clear()

        '   Get all raw data.
        GetRawData(DateFrom, DateTo)

        '   Create costings columns.
        SetupCostingTable()

        '   Calculate costs.
        '    Produced.
        CalculateProduced()
        '    Labour.
        CalculateDirectLabourRates()
        CalculateIndirectLabourRates()
        CalculateLabourOvertime(DateFrom)
        CalculateDirectLabour()
        CalculateIndirectLabour()
        CalculateCostingsByPerson(DateFrom)

        If Save Then
            '   Save labour data.
            Labour.SaveLabourData(CurrentUser, DateFrom)
        End If


        '   Add costings table.
        dsCalculations.Tables.Add(dtCostings)

    End Sub

    Protected Sub SetupCostingTable()

        Try
            '   Define the costings table data format.
            '   Create columns.
            dtCostings = New DataTable("dtCostings")
            dtCostings.Columns.Add("AllocationID", GetType(Guid))
            dtCostings.Columns.Add("Pallet", GetType(Guid))
            dtCostings.Columns.Add("ParentPallet", GetType(Guid))
            dtCostings.Columns.Add("Product", GetType(Guid))
            dtCostings.Columns.Add("Product Name", GetType(String))
            dtCostings.Columns.Add("PalletStart", GetType(Date))
            dtCostings.Columns.Add("PalletEnd", GetType(Date))
            dtCostings.Columns.Add("PalletQuantity", GetType(Decimal))
            dtCostings.Columns.Add("PalletQuantity_Original", GetType(Decimal))
            dtCostings.Columns.Add("Units In Tray", GetType(Decimal))
            dtCostings.Columns.Add("PalletDuration_Minutes", GetType(Integer))
            dtCostings.Columns.Add("PalletDuration_PercentOfLine", GetType(Decimal))
            dtCostings.Columns.Add("PalletDuration_PercentOfDay", GetType(Decimal))
            dtCostings.Columns.Add("ProductionOrder", GetType(Guid))
            dtCostings.Columns.Add("ProductionOrder_Minutes", GetType(Integer))
            dtCostings.Columns.Add("ProductionLine", GetType(Guid))
            dtCostings.Columns.Add("ProductionLine_Minutes", GetType(Integer))
            dtCostings.Columns.Add("RawMaterial", GetType(Decimal))
            dtCostings.Columns.Add("Transport", GetType(Decimal))
            dtCostings.Columns.Add("Overhead", GetType(Decimal))
            dtCostings.Columns.Add("DirectLabour", GetType(Decimal))
            dtCostings.Columns.Add("IndirectLabour", GetType(Decimal))
            dtCostings.Columns.Add("Employee_On_Cost", GetType(Decimal))
            dtCostings.Columns.Add("Packaging", GetType(Decimal))
            dtCostings.Columns.Add("TrayHire", GetType(Decimal))
            dtCostings.Columns.Add("Sales", GetType(Decimal))
            dtCostings.Columns.Add("WorkInProgress", GetType(Boolean))

            dtCostings.Columns.Add("PalletOriginalQuantity", GetType(Decimal))

            '   Set numeric columns defaults to zero.
            For Each col As DataColumn In dtCostings.Columns
                ' Defaults are set before any row is added, so new rows start at 0 rather than
                ' DBNull in the numeric columns.
                Select Case col.DataType
                    Case GetType(Decimal)
                        col.DefaultValue = 0

                    Case GetType(Integer)
                        col.DefaultValue = 0

                End Select

            Next

            Dim Column As DataColumn

            '   Add operating costs column.
            Column = New DataColumn("Operating_Costs", GetType(Decimal))
            ' Operating costs leave out raw material and sales. For example, transport 20,
            ' overhead 5 and packaging 15 give 40, and Total_Costs adds raw material of 60 to make
            ' 100.
            Column.Expression = "ISNULL([Transport], 0) +
                                    ISNULL([Overhead], 0) +
                                    ISNULL([DirectLabour], 0) +
                                    ISNULL([IndirectLabour], 0) +
                                    ISNULL([Employee_On_Cost], 0) +
                                    ISNULL([Packaging], 0) +
                                    ISNULL([TrayHire], 0)"
            dtCostings.Columns.Add(Column)

            '   Add total costs column.
            Column = New DataColumn("Total_Costs", GetType(Decimal))
            Column.Expression = "ISNULL([Operating_Costs], 0) + ISNULL([RawMaterial], 0)"
            dtCostings.Columns.Add(Column)

            '   Add data rows as pallets were created false or part of a pallet
            '   chain.
            Dim LineProduction As Guid = Guid.Empty

            Dim MaxPalletDuration As Integer

            Dim LastPackingTime As Date

            Integer.TryParse(Settings.Setting("CostingsMaxPalletPackTime", False), MaxPalletDuration)

            ' Rows are taken in creation order because LastPackingTime carries across iterations:
            ' each pallet starts when the pallet before it was created. The carry is shared by
            ' every production order and line, not reset per order.
            For Each row As DataRow In dsCalculations.Tables("dtProducedPallets").Select(String.Empty, "[CreatedDate] ASC")
                Dim NewRow As DataRow = dtCostings.NewRow

                NewRow.Item("Pallet") = row("ID")
                NewRow.Item("Product") = row("Product")
                NewRow.Item("Product Name") = row("Product Name")
                NewRow.Item("Units In Tray") = row("Units In Tray")
                NewRow.Item("ParentPallet") = row("ParentPallet")

                NewRow("ProductionLine_Minutes") = CInt(IIf(row("ProductionLine Minutes") Is DBNull.Value, 0, row("ProductionLine Minutes")))

                ' Any value in "Pallet on Production Line" marks the pallet as work in progress.
                NewRow("WorkInProgress") = (row("Pallet on Production Line") IsNot DBNull.Value)

                If row("Production Order") Is DBNull.Value = False Then
                    NewRow.Item("ProductionLine") = row("Production Line")
                    NewRow.Item("ProductionOrder") = row("Production Order")

                    '   End Date.
                    Dim ProductionFinishTime As Date

                    If row("Production Finish") Is DBNull.Value = False Then
                        ProductionFinishTime = row("Production Finish")
                    Else
                        ' An order with no finish yet is measured up to the time of the run, so
                        ' its minutes grow between runs.
                        ProductionFinishTime = Now
                    End If

                    NewRow("ProductionOrder_Minutes") = DateDiff(DateInterval.Minute, CDate(row("Production Start")), ProductionFinishTime)

                    '   The start of this pallet is either the last packing time, or if this is the
                    '   first pallet, it is the start date of production.
                    '   If this is the first pallet on the production, then the last packing time will
                    '   equal the line start time.
                    If LastPackingTime = Nothing OrElse LastPackingTime = Nothing Then
                        ' A Date compared with Nothing is its minimum value, so this branch only
                        ' runs for the first pallet that has a production order.
                        LastPackingTime = CDate(row("Production Start"))

                    ElseIf LastPackingTime < CDate(row("Production Start")) Then
                        ' This keeps the gap between an earlier pallet and this order's start out
                        ' of the pallet. For example, the previous pallet was created at 09:40,
                        ' this order started at 10:00 and this pallet was created at 10:25, so
                        ' PalletStart is 10:00, not 09:40.
                        LastPackingTime = CDate(row("Production Start"))

                    End If


                    Dim OrderId As New Guid(row("Production Order").ToString)

                    '   Store pallet start date with the pallet.
#Disable Warning BC42016 ' Conversion from 'Date' to 'Date' is ambiguous because multiple widening conversion operators exist between these types.
                    NewRow("PalletStart") = LastPackingTime
#Enable Warning BC42016 ' Conversion from 'Date' to 'Date' is ambiguous because multiple widening conversion operators exist between these types.

                    ' This creation time becomes the next pallet's start.
                    LastPackingTime = row("CreatedDate")

                    '   Store pallet end date with the pallet.
                    NewRow("PalletEnd") = LastPackingTime

                Else
                    ' Pallets without a production order get no PalletStart, so the duration loop
                    ' below skips them. Their duration and percentages stay at the default 0,
                    ' which means they take no labour share.
                    Dim PalletEnd As Date = row("CreatedDate")
                    NewRow("PalletEnd") = PalletEnd

                End If

                '   Current pallet quantity to be costed.
                '   If the pallet has children then the cost qty will not include the child pallets.
                '   Existing costs associated with this pallet will be taken off the original cost and any subsequent child
                '   pallets created.

                Dim Pallet As New Pallet(New Guid(row("ID").ToString))
                NewRow("PalletQuantity") = PalletCostingQuantity(Pallet)
                ' The costing quantity is written back to dtProducedPallets so that
                ' CalculateProduced prices transport, sales and overhead on it rather than on the
                ' full quantity.
                row("CurrentQuantity") = NewRow("PalletQuantity")

                NewRow("PalletQuantity_Original") = row("OriginalQuantity")


                dtCostings.Rows.Add(NewRow)

            Next row

            '   Find out if the labour costs should be spread across the line pallets based on
            '   the length of time pallets are on the line or evenly split between all pallets 
            '   on a line for that period.
            Dim LabourSpreadByLine As Boolean

            ' The comparison ignores case, so only "true" in any case selects spreading by line; a
            ' missing or other value uses pallet start and end times.
            LabourSpreadByLine = (Settings.Setting("Costings_LabourSpreadByLine", False).ToUpper = Boolean.TrueString.ToUpper)

            Dim Columns() As String = {"ProductionOrder_Minutes", "ProductionOrder", "ProductionLine"}
            ' This is a distinct list of order, line and order minutes, so each production order's
            ' minutes count once in the line total however many pallets it has.
            Dim dtUniqueLines As DataTable = New DataView(dtCostings).ToTable(True, Columns)

            '   Calculate pallet duration.
            For Each Pallet As DataRow In dtCostings.Select("[PalletStart] IS NOT NULL")
                '   Calculate time Pallet is on the line as % of line running time.
                If LabourSpreadByLine Then
                    '   Calculate number of minutes for this line based on all production orders. This
                    '   will give the total number of minutes the line has worked for, over the calculation
                    '   period.
                    Dim LineMinutes As Integer
                    LineMinutes = dtUniqueLines.Compute("SUM([ProductionOrder_Minutes])", String.Format("[ProductionLine] = '{0}'", Pallet("ProductionLine")))

                    '   Calculate number of minutes this pallet has been produced for.
                    Dim PalletMinutes As Integer
                    PalletMinutes = Pallet("ProductionOrder_Minutes")

                    Dim PalletPercentageOfLine As Decimal

                    If PalletMinutes = 0 Or LineMinutes = 0 Then
                        PalletPercentageOfLine = 0
                    Else
                        ' PalletMinutes holds the whole order's minutes, so this is the order's
                        ' share of the line. For example, an order of 100 minutes on a line of 400
                        ' gives 25%; with 5 pallets each pallet gets 5%, and on a
                        ' ProductionLine_Minutes of 480 that is 24 minutes.
                        PalletPercentageOfLine = PalletMinutes / LineMinutes * 100
                    End If

                    '   Find out how many pallets are recorded for this production order.
                    Dim TotalPallets As Integer
                    Dim TotalOrders As Integer

                    TotalPallets = dtCostings.Select(String.Format("[ProductionOrder] = '{0}'", Pallet("ProductionOrder"))).Count
                    TotalOrders = dtCostings.Select(String.Format("[ProductionLine] = '{0}'", Pallet("ProductionLine"))).Count

                    '   Calculate pallet percentage per order.
                    Dim PalletPercentage As Decimal = Decimal.Divide(PalletPercentageOfLine, TotalPallets)

                    '   Calculate number of minutes of line time by pallet percentage.
                    Dim PalletDurationMinutes As Integer = Convert.ToInt32(CInt(Pallet("ProductionLine_Minutes")) * Decimal.Divide(PalletPercentage, 100))


                    ' Every pallet is charged at least 10 minutes.
                    If PalletDurationMinutes < 10 Then
                        PalletDurationMinutes = 10

                    End If

                    Pallet("PalletDuration_Minutes") = PalletDurationMinutes

                Else
                    Dim PalletEndTime As Date = Pallet("PalletEnd")

                    ' This difference is in seconds, so the floor of 600 is 10 minutes and the
                    ' value is divided by 60 when stored. For example, 420 seconds is raised to
                    ' 600 and stored as 10.
                    Dim PalletDurationMinutes As Integer = DateDiff(DateInterval.Second, CDate(Pallet("PalletStart")), PalletEndTime)

                    If PalletDurationMinutes < 600 Then
                        PalletDurationMinutes = 600

                    End If

                    Pallet("PalletDuration_Minutes") = PalletDurationMinutes / 60

                End If

            Next

            '   Find out how long pallet packing should take and then check that all pallets are completed in the correct time.
            '   If not then spread the time taken across the other pallets packed in the group.  The first pallet to complete
            '   will be given excess time and will be responsible for holding the other pallets up.
            '   If a group starts with a pallet in progress then two groups will be created.  One for each batch of pallets.
            '   As the pallet start time will be the time of the first pallet packed for that batch, which will not be the 
            '   true production start time.

            Dim ExpectedPalletTime As Integer = Settings.SettingAsInt("CostingsMaxPalletPackTime")

            ' ISNULL lets rows without a duration compare as 0, so they are not selected.
            For Each row As DataRow In dtCostings.Select(String.Format("ISNULL([PalletDuration_Minutes], 0) > '{0}'", ExpectedPalletTime))
                Dim FinishTime As Date = row("PalletEnd")
                Dim PackingTimeSpan_Minutes As Integer
                Dim NewTimeSpan_Minutes As Integer
                Dim NewPalletStart As Date

                Integer.TryParse(row("PalletDuration_Minutes").ToString, PackingTimeSpan_Minutes)
                NewTimeSpan_Minutes = PackingTimeSpan_Minutes

                '   It should only be necessary to split the difference between pallets if their time is over the max ineffective
                '   duration allowed for pallet packing.  The max duration is something that is set on a site by site basis, so 
                '   it there is going to be a default value of an hour.
                If PackingTimeSpan_Minutes > ExpectedPalletTime Then
                    Dim Condition As String = String.Format("[ProductionOrder] = '{0}' AND [Pallet] <> '{1}'", row("ProductionOrder"), row("Pallet"))
                    ' This uses the average of the other pallets in the same order, including any
                    ' already reset earlier in this loop. With no other pallet, Compute returns
                    ' DBNull, the parse fails and leaves 0, and the check below falls back to the
                    ' expected pack time.
                    Integer.TryParse(dtCostings.Compute("AVG([PalletDuration_Minutes])", Condition).ToString, NewTimeSpan_Minutes)

                    If NewTimeSpan_Minutes = Nothing Then
                        NewTimeSpan_Minutes = ExpectedPalletTime
                    End If

                    ' The start is moved forward so the pallet keeps only the replacement span
                    ' ending at its creation time; the excess time is dropped from this pallet.
                    NewPalletStart = FinishTime.AddMinutes(-NewTimeSpan_Minutes)

                    '   Store start time for this group of pallets.
                    row("PalletStart") = NewPalletStart

                    If NewTimeSpan_Minutes < 10 Then
                        NewTimeSpan_Minutes = 10

                    End If

                    row("PalletDuration_Minutes") = NewTimeSpan_Minutes

                End If

            Next

            '   Calculate percentage of line time each pallet is on the line for.
            '   Need to calculate this figure from the recalculated times for the pallets that have exceeded the 
            '   hourly limit.
            For Each row As DataRow In dtCostings.Select("[PalletDuration_Minutes] > 0")
                '   Calculate number of minutes for this line based on all production orders. This
                '   will give the total number of minutes the line has worked for, over the calculation
                '   period.
                Dim IntLineTime As Integer
                Dim LineMinutes As Integer
                Dim DayMinutes As Integer
                Dim DayPercent As Decimal
                Dim PercentageOfLine As Decimal

                ' Line totals are summed after the caps above so that the PercentOfLine values for
                ' one line add up to 100. For example, pallets of 10, 30 and 60 minutes get 10%,
                ' 30% and 60%.
                IntLineTime = dtCostings.Compute("SUM([PalletDuration_Minutes])", String.Format("[PalletDuration_Minutes] IS NOT NULL AND [ProductionLine] = '{0}'", row("ProductionLine")))
                PercentageOfLine = CInt(row("PalletDuration_Minutes")) / IntLineTime * 100

                ' This sums every pallet in the table, so the percentage is a share of the whole
                ' calculation period across all lines, not of a single day.
                DayMinutes = dtCostings.Compute("SUM([PalletDuration_Minutes])", String.Format("[PalletDuration_Minutes] IS NOT NULL"))
                DayPercent = CInt(row("PalletDuration_Minutes")) / DayMinutes * 100

                row("PalletDuration_PercentOfLine") = PercentageOfLine
                row("PalletDuration_PercentOfDay") = DayPercent

            Next

        Catch ex As Exception
            Throw New Exception(ex.Message & Environment.NewLine _
                                & "Costings_Data.SetupCostingTable", ex)

        End Try

    End Sub

    ''' <summary>
    ''' The costing quantity is the pallet's quantity less the costing quantity of each child,
    ''' worked out recursively down the chain. For example, a pallet of 100 with childless children
    ''' of 30 and 20 is costed on 50.
    ''' </summary>
    Protected Function PalletCostingQuantity(ByVal Pallet As Pallet) As Decimal
        Try
            Dim CostQty As Decimal = 0

            '   Start costing qty with the original pallet quantity.
            CostQty = Pallet.OriginalQuanity

            '   Deduct any child pallet quantities costed previously, because these pallets have
            '   themselves been costed.
            For Each child As DataRow In Pallet.Children.Rows
                Dim ChildPallet As New Pallet(New Guid(child("ID").ToString))
                CostQty = CostQty - PalletCostingQuantity(ChildPallet)

            Next

            Return CostQty

        Catch ex As Exception
            Throw New Exception(ex.Message & Environment.NewLine _
                                & "Costings_Data.PalletCostingQuantity", ex)

        End Try

    End Function

    ''' <summary>
    ''' This follows ParentPallet links until a pallet has Guid.Empty as its parent and returns that
    ''' pallet.
    ''' </summary>
    Protected Function FindTopLevelPallet(ByVal Pallet As Pallet) As Pallet
        Try
            If Pallet.ParentPallet = Guid.Empty Then
                Return Pallet

            Else
                Dim Parent As New Pallet(Pallet.ParentPallet)
                Return FindTopLevelPallet(Parent)

            End If

        Catch ex As Exception
            Throw New Exception(ex.Message & Environment.NewLine _
                                & "Costings_Data.FindTopLevelPallet", ex)

        End Try

    End Function
    Protected Sub GetRawData(ByVal DateFrom As Date, ByVal DateTo As Date)

        '   Get all pallets that were produced over the calculation period, then
        '   get all other associated data for those pallets.  This includes 
        '   packaging, labour costs, etc.

        Try
            '   Pallets created in current period.
            Dim dtProducedPallets As DataTable = Costings.GetProducedPallets(DateFrom, DateTo)
            ' Later steps find tables by name (dtProducedPallets, dtProducedPalletPackaging,
            ' dtTrayHireCosts, dtRawMaterialCosts, dtDirectLabourCosts, dtIndirectLabourCosts), so
            ' the tables returned here have to carry those names.
            dsCalculations.Tables.Add(dtProducedPallets)

            '   Get packaging used on the pallet.
            Dim sbPallets As New System.Text.StringBuilder
            For Each row As DataRow In dsCalculations.Tables("dtProducedPallets").Rows
                ' Pallet IDs are joined with a trailing comma; with no pallets, the list is an
                ' empty string.
                sbPallets.Append(String.Format("{0},", row("ID").ToString))
            Next row

            Dim dtProducedPalletPackaging As DataTable = Costings.GetPackaging(sbPallets.ToString)
            dsCalculations.Tables.Add(dtProducedPalletPackaging)

            '   Get the tray hire rates for the produced pallets.
            Dim dtTrayHire As DataTable = Costings.GetTrayHireCosts(sbPallets.ToString)
            dsCalculations.Tables.Add(dtTrayHire)

            '   Get the total raw materials used for the pallets.
            Dim dtProducedPalletRawMaterials As DataTable = Costings.GetRawMaterialCosts(sbPallets.ToString)
            dsCalculations.Tables.Add(dtProducedPalletRawMaterials)

            '   Labour
            Labour = New Labour(CurrentUser)
            Labour.LoadDataTables(DateFrom, DateTo)
            dsCalculations.Tables.Add(Labour.dtDirectLabourCosts)
            dsCalculations.Tables.Add(Labour.dtIndirectLabourCosts)
            dsCalculations.Tables.Add(Labour.dtPeopleWorkedOnDate)

        Catch ex As Exception
            Throw New Exception(ex.Message & Environment.NewLine _
                                & "Costings_Data.GetRawData", ex)

        End Try

    End Sub
    Protected Sub CalculateProduced()

        '   Calculate and assign produced costs.  These costs are based on the rate on the pallet
        '   and therefore directly managed by Costings.

        '   Haulage per pallet.

        Try
            ' Without the module licence, all produced costs stay at their column defaults of 0,
            ' while labour is still calculated.
            If Not PritaRia.Licensed_Modules.Costings Then Exit Sub

            '   Packaging per pallet.
            For Each Pallet As DataRow In dtCostings.Rows

                '   Calculate pallet costs.
                '   Haulage per pallet.
                Dim TransportRate As Decimal = 0
                Dim OverheadRate As Decimal = 0
                Dim SalesRate As Decimal = 0

                Dim WorkInProgress As Boolean = CBool(Pallet("WorkInProgress"))

                For Each row As DataRow In dsCalculations.Tables("dtProducedPallets").Select(String.Format("[ID] = '{0}'", Pallet("Pallet")))
                    If row("Haulier Rate") Is DBNull.Value Then
                        ' A haulier rate is a flat amount per pallet row. Without one, transport
                        ' is the tray rate times the costing quantity, for example 40 trays at
                        ' 0.50 gives 20.
                        TransportRate += CDec(row("CurrentQuantity")) * CDec(row("Transport_Tray_Rate"))

                    Else
                        TransportRate += CDec(row("Haulier Rate"))

                    End If

                    SalesRate += CDec(row("CurrentQuantity")) * CDec(row("Sales Order Unit Rate"))

                    OverheadRate += CDec(row("CurrentQuantity")) * CDec(row("Overhead_Tray_Rate"))

                Next row

                '   In progress pallets neither have a sales order value or haulage.
                If WorkInProgress Then
                    ' For work in progress, Transport and Sales are not written and stay at their
                    ' default 0, but overhead is still charged.
                    TransportRate = 0
                    SalesRate = 0

                Else
                    Pallet("Transport") = TransportRate
                    Pallet("Sales") = SalesRate

                End If

                Pallet("Overhead") = OverheadRate

                '   Get pallet quantity to be costed.
                '   Find any children and calculate the proportion based on the original quantity.
                Dim PackagingRate As Decimal = 0

                '   Work out proportion of parent packaging used based on child pallet quantity as proportion of 
                '   parent quantity.
                Dim Pallet_Object As New Pallet(New Guid(Pallet("Pallet").ToString))
                Dim TopPallet As Pallet = FindTopLevelPallet(Pallet_Object)

                If Pallet("ParentPallet") Is DBNull.Value Then
                    ' A child pallet uses its parent's packaging, scaled below by its costing
                    ' quantity over the top pallet's quantity. For example, packaging of 60, a top
                    ' quantity of 100 and a costing quantity of 25 give 15.
                    For Each packaging As DataRow In dsCalculations.Tables("dtProducedPalletPackaging").Select(String.Format("[Pallet] = '{0}'", Pallet("Pallet")))
                        PackagingRate += CDec(packaging("Quantity")) * CDec(packaging("UnitPriceExVat"))

                    Next
                Else
                    For Each packaging As DataRow In dsCalculations.Tables("dtProducedPalletPackaging").Select(String.Format("[Pallet] = '{0}'", Pallet("ParentPallet")))
                        PackagingRate += CDec(packaging("Quantity")) * CDec(packaging("UnitPriceExVat"))

                    Next

                End If

                ' This guards the division; a top pallet with no quantity gets zero packaging.
                If TopPallet.OriginalQuanity > 0 Then
                    Dim PalletProportion As Decimal = PalletCostingQuantity(Pallet_Object) / (TopPallet.OriginalQuanity)

                    PackagingRate = PackagingRate * PalletProportion

                    '   Assign packaging information.
                    Pallet("Packaging") = PackagingRate

                Else
                    '   Assign zero values to packaging data.
                    Pallet("Packaging") = 0

                End If

                '   Tray hire.
                Dim TrayHireCosts As Decimal = 0

                For Each row As DataRow In dsCalculations.Tables("dtTrayHireCosts").Select(String.Format("[Pallet] = '{0}'", Pallet("Pallet")))
                    ' A Decimal compared with Nothing is 0, so the pallet hire rate is added while
                    ' the running total is still zero, normally once. For example, a pallet rate
                    ' of 5 plus 40 trays at 0.25 gives 15.
                    If TrayHireCosts = Nothing Then
                        TrayHireCosts += CDec(row("Pallet_Hire_Rate"))
                    End If

                    TrayHireCosts += CDec(row("Quantity")) * CDec(row("Tray_Hire_Rate"))
                Next

                '   Work in progress pallets do not have an associated sale.
                If WorkInProgress Then
                    TrayHireCosts = 0
                End If

                Pallet("TrayHire") = TrayHireCosts

                '   Raw material.
                Dim RawMaterialCosts As Decimal = 0

                For Each row As DataRow In dsCalculations.Tables("dtRawMaterialCosts").Select(String.Format("[ProducedPallet] = '{0}'", Pallet("Pallet")))
                    RawMaterialCosts += CDec(row("Raw_Material_Used")) * CDec(row("Unit Price"))
                Next

                '   Work in progress pallets do not have an associated sale.
                If WorkInProgress Then
                    RawMaterialCosts = 0
                End If

                Pallet("RawMaterial") = RawMaterialCosts

            Next

        Catch ex As Exception
            Throw New Exception(ex.Message & Environment.NewLine _
                                & "Costings_Data.CalculateProduced", ex)

        End Try

    End Sub

    Private Sub CalculateDirectLabour()

        '   Go through each costings row and use the production line reference to find
        '   the direct labour costs and assign the labour cost to the pallet based on the 
        '   pallet duration percentage of the days total time.

        Try
            For Each row As DataRow In dtCostings.Rows
                ' Compute returns DBNull when the line has no direct labour rows; ToString turns
                ' that into an empty string, and the row then keeps DirectLabour at 0.
                Dim LabourCosts As String = dsCalculations.Tables("dtDirectLabourCosts").Compute("SUM([LabourCost])", String.Format("[Line] = '{0}'", row("ProductionLine"))).ToString
                Dim OnCosts As String = dsCalculations.Tables("dtDirectLabourCosts").Compute("SUM([On Cost])", String.Format("[Line] = '{0}'", row("ProductionLine"))).ToString

                If row("PalletDuration_Minutes") IsNot DBNull.Value AndAlso
                    Not String.IsNullOrEmpty(LabourCosts) Then
                    Dim LabourCostSplit As Decimal = CDec(LabourCosts) * CDec(row("PalletDuration_PercentOfLine")) / 100
                    Dim OnCostsSplit As Decimal = CDec(OnCosts) * CDec(row("PalletDuration_PercentOfLine")) / 100

                    row("DirectLabour") = LabourCostSplit
                    ' Employee_On_Cost is added to, not replaced, so the indirect share is later
                    ' added on top of this direct share.
                    row("Employee_On_Cost") = CDec(row("Employee_On_Cost")) + OnCostsSplit

                End If

            Next

        Catch ex As Exception
            Throw New Exception(ex.Message & Environment.NewLine _
                                & "Costings_Data.CalculateDirectLabour", ex)

        End Try

    End Sub
    Private Sub CalculateIndirectLabour()
        '   Go through each costings row and use the production line reference to find
        '   the indirect labour costs and assign the labour cost to the pallet based on the 
        '   pallet duration percentage of the days total time.

        Dim IntDayTime As Integer

        Try
            '   Calculate how many minutes all pallets were on a line for on a given day.
            '   This is what indirect costs will be calculated from, as the indirect costs
            '   include direct costs not applied to a specific line.
            '   The indirect figure will be apportioned using this total time as 100%.
            Integer.TryParse(dtCostings.Compute("SUM([PalletDuration_Minutes])", "[PalletDuration_Minutes] IS NOT NULL").ToString, IntDayTime)

            For Each row As DataRow In dtCostings.Rows
                ' Indirect labour is not filtered by line. The whole total is split by each
                ' pallet's share of all pallet time, for example 200 at 5% gives 10.
                Dim LabourCosts As String = dsCalculations.Tables("dtIndirectLabourCosts").Compute("SUM([LabourCost])", String.Empty).ToString
                Dim OnCosts As String = dsCalculations.Tables("dtIndirectLabourCosts").Compute("SUM([On Cost])", String.Empty).ToString

                If row("PalletDuration_Minutes") IsNot DBNull.Value AndAlso
                    Not String.IsNullOrEmpty(LabourCosts) AndAlso
                    IntDayTime > 0 Then

                    Dim PercentageOfDayTime As Decimal = row("PalletDuration_PercentOfDay")
                    Dim LabourCostSplit As Decimal = CDec(LabourCosts) * PercentageOfDayTime / 100
                    Dim OnCostsSplit As Decimal = CDec(OnCosts) * PercentageOfDayTime / 100

                    row("IndirectLabour") = LabourCostSplit
                    row("Employee_On_Cost") = CDec(row("Employee_On_Cost")) + OnCostsSplit

                Else
                    ' Columns that are still null are set to 0 so that the expression columns and
                    ' totals always have a value.
                    If row("IndirectLabour") Is DBNull.Value Then row("IndirectLabour") = 0
                    If row("Employee_On_Cost") Is DBNull.Value Then row("Employee_On_Cost") = 0

                End If

            Next

        Catch ex As Exception
            Throw New Exception(ex.Message & Environment.NewLine _
                                & "Costings_Data.CalculateIndirectLabour", ex)

        End Try

    End Sub
    Private Sub CalculateDirectLabourRates()
        '   Calculate direct labour rates.

        Try
            Labour.CalculateDirectLabourRates()

        Catch ex As Exception
            Throw New Exception(ex.Message & Environment.NewLine _
                                & "Costings_Data.CalculateDirectLabour", ex)

        End Try

    End Sub

    Private Sub CalculateIndirectLabourRates()
        '   Calculate indirect labour rates.

        Try
            Labour.CalculateIndirectLabourRates()

        Catch ex As Exception
            Throw New Exception(ex.Message & Environment.NewLine _
                                & "Costings_Data.CalculateIndirectLabourRates", ex)

        End Try

    End Sub
    Private Sub CalculateLabourOvertime(ByVal CalculationDate As Date)
        '   Get and assign time charged as overtime to the Labour object.

        Try
            '   Indirect
            Labour.CalculateLabourOvertime(CalculationDate, CurrentUser)

        Catch ex As Exception
            Throw New Exception(ex.Message & Environment.NewLine _
                                & "Costings_Data.CalculateLabourOvertime", ex)

        End Try

    End Sub

    Private Sub CalculateCostingsByPerson(ByVal CostingsDate As Date)
        '   Calculate post costings by person information.
        '   For each line calculate the proportion of wages based on the pallet percetage of the line time
        '   ,then assign to pallet, product and person.
        '   Then store the data to the database.

        Try
            '   Delete current costings by person data.
            Costings_By_Person.Delete(CostingsDate)

            '   Get everyone.
            Dim dtPeople As DataTable = Person.List(True, Nothing, Nothing, Nothing)

            '   Build data structure.
            Dim dtCostingByPerson As New DataTable("dtCostingsByPerson")
            dtCostingByPerson.Columns.Add("Pallet", GetType(Guid))
            dtCostingByPerson.Columns.Add("DirectLabour", GetType(Decimal))
            dtCostingByPerson.Columns.Add("Person", GetType(Guid))
            dtCostingByPerson.Columns.Add("Product", GetType(Guid))
            dtCostingByPerson.Columns.Add("QuantityPacked", GetType(Decimal))
            dtCostingByPerson.Columns.Add("Weight", GetType(Decimal))
            dtCostingByPerson.Columns.Add("ParentPallet", GetType(Guid))

            '   For each person calculate the direct cost based on number of pallets and time.
            For Each Person As DataRow In dtPeople.Rows
                For Each Pallet As DataRow In dtCostings.Rows

                    '   Find out if the person was working on this line on the pallets date.
                    '   If the person is shared between two or more lines there may not be a
                    '   direct link, and the person may not have been creditied to the pallet
                    '   pack and produce.
                    Dim LabourCosts As String = dsCalculations.Tables("dtDirectLabourCosts").Compute("SUM(LabourCost)", String.Format("[Line] = '{0}' AND [Person] = '{1}'", Pallet("ProductionLine"), Person("ID"))).ToString

                    If Pallet("PalletDuration_Minutes") IsNot DBNull.Value AndAlso
                        Not String.IsNullOrEmpty(LabourCosts) Then

                        '   Find out how many people worked on this pallets production line on the pallets date.
                        Dim NoOfOngoingLabourForThisLine As Integer
                        ' LabourCosts being non-empty means at least one row matched the line, so
                        ' CopyToDataTable has rows to copy.
                        NoOfOngoingLabourForThisLine = dsCalculations.Tables("dtDirectLabourCosts").Select(String.Format("[Line] = '{0}'", Pallet("ProductionLine"))).CopyToDataTable.DefaultView.ToTable(True, "Person").Rows.Count

                        '   Check if this person has an allocation.  If so then account for this.
                        Dim Rows As DataRow() = dtCostingByPerson.Select(String.Format("[Pallet] = '{0}'", Pallet("Pallet").ToString))

                        Dim PalletCostingTable As DataTable = Nothing

                        If Rows.Count > 0 Then
                            PalletCostingTable = Rows.CopyToDataTable
                        End If

                        Dim AllocationCount As Integer = (Rows.Count)
                        Dim DirectLabourCostSplit As Decimal

                        ' The last person on the line to be allocated to this pallet gets the
                        ' pallet's DirectLabour less what is already allocated, so the rounded
                        ' shares add up to the pallet figure. For example, 30.00 less 10.00 and
                        ' 9.99 leaves 10.01.
                        If NoOfOngoingLabourForThisLine - AllocationCount = 1 Then

                            Dim AlreadyAllocatedLabour As Decimal

                            If PalletCostingTable IsNot Nothing Then
                                AlreadyAllocatedLabour = PalletCostingTable.Compute("SUM(DirectLabour)", String.Empty).ToString
                                DirectLabourCostSplit = CDec(Pallet("DirectLabour")) - AlreadyAllocatedLabour

                            Else
                                '   Apportion based on time.
                                DirectLabourCostSplit = ((CDec(LabourCosts) * CDec(Pallet("PalletDuration_PercentOfLine"))) / 100)

                            End If

                        Else
                            '   Apportion based on time.
                            DirectLabourCostSplit = ((CDec(LabourCosts) * CDec(Pallet("PalletDuration_PercentOfLine"))) / 100)

                        End If

                        Dim NewRow As DataRow = dtCostingByPerson.NewRow

                        NewRow.Item("DirectLabour") = Math.Round(DirectLabourCostSplit, 2)

                        NewRow.Item("Pallet") = New Guid(Pallet("Pallet").ToString)
                        NewRow.Item("Person") = New Guid(Person("ID").ToString)
                        NewRow.Item("Product") = New Guid(Pallet("Product").ToString)
                        NewRow.Item("ParentPallet") = Pallet.Item("ParentPallet")

                        ' QuantityPacked uses the pallet's full quantity, not the costing
                        ' quantity. Weight is that quantity times the product unit.
                        Dim Quantity As Decimal = Convert.ToDecimal(Pallet("PalletQuantity_Original"))

                        NewRow.Item("QuantityPacked") = Quantity

                        Dim ProductUnit As Decimal = New Product(New Guid(Pallet("Product").ToString)).Unit
                        NewRow.Item("Weight") = Quantity * ProductUnit

                        '   Add all data for this person for this pallet.
                        dtCostingByPerson.Rows.Add(NewRow)

                    End If

                Next Pallet

            Next Person

            '   Assign missing amounts for each pallet/producdt.
            Dim dtProducts As DataTable = DalviTra.Product.List(True, Guid.Empty, Nothing, True, True, Nothing, False, Nothing)

            For Each Product As DataRow In dtProducts.Rows
                ' The product totals are reconciled after rounding: any difference is added to the
                ' largest person row for that product. For example, costings of 50.00 against
                ' person rows of 49.98 adds 0.02 to the biggest row.
                Dim ProductRows As DataRow() = dtCostings.Select(String.Format("Product = '{0}' AND DirectLabour > 0", Product("ID").ToString))

                If ProductRows.Count > 0 AndAlso dtCostingByPerson.Select(String.Format("Product = '{0}'", Product("ID").ToString)).Count > 0 Then
                    Dim CostingsDirectLabour As Decimal = Math.Round(CDec(ProductRows.CopyToDataTable.Compute("SUM(DirectLabour)", String.Empty)), 2)
                    Dim CostingByPersonDirectLabour As Decimal = Math.Round(CDec(dtCostingByPerson.Select(String.Format("Product = '{0}'", Product("ID").ToString)).CopyToDataTable.Compute("SUM(DirectLabour)", String.Empty)), 2)

                    If CostingsDirectLabour <> CostingByPersonDirectLabour Then
                        Dim LabourCost As Decimal = dtCostingByPerson.Select(String.Format("Product = '{0}'", Product("ID").ToString)).CopyToDataTable.Compute("MAX(DirectLabour)", String.Empty)
                        Dim Amount As Decimal = CostingsDirectLabour - CostingByPersonDirectLabour

                        ' When sorted descending, row 0 holds the MAX value read above, so this
                        ' adds Amount to that row.
                        dtCostingByPerson.Select(String.Format("Product = '{0}'", Product("ID").ToString), "DirectLabour DESC")(0)("DirectLabour") = LabourCost + Amount

                    End If

                End If

            Next

            For Each CostingPerson As DataRow In dtCostingByPerson.Rows
                Dim ChildPalletCount As Integer = dtCostingByPerson.Select(String.Format("Pallet = '{0}'", CostingPerson("Pallet").ToString)).Count

                Dim CPBP As New Costings_By_Person()

                If CostingPerson("ParentPallet") IsNot Nothing AndAlso CostingPerson("ParentPallet") IsNot DBNull.Value Then
                    Dim Pallet As New Pallet(New Guid(CostingPerson("Pallet").ToString))
                    Dim TopPallet As Pallet = FindTopLevelPallet(Pallet)

#Disable Warning BC42016 ' Conversion from 'Date' to 'Date' is ambiguous because multiple widening conversion operators exist between these types.
                    ' Pallets in a chain are dated by the top pallet's creation date instead of
                    ' CostingsDate.
                    CPBP.CostingsDate = TopPallet.CreatedDate

                Else
                    '   This pallet does not have a parent pallet.
                    CPBP.CostingsDate = CostingsDate
                End If

                CPBP.DirectLabour = CostingPerson("DirectLabour")
                CPBP.Pallet = New Guid(CostingPerson("Pallet").ToString)
                CPBP.Person = New Guid(CostingPerson("Person").ToString)
                ' ChildPalletCount counts this pallet's person rows, so quantity and weight are
                ' shared evenly. For example, 100 units packed by 4 people is 25 each.
                CPBP.QuantityPacked = CDec(CostingPerson("QuantityPacked")) / ChildPalletCount
                CPBP.Weight = CDec(CostingPerson("Weight")) / ChildPalletCount

                CPBP.Save()

            Next

        Catch ex As Exception
            Throw New Exception(ex.Message & Environment.NewLine _
                                & "Costings_Data.CalculateCostingsByPerson", ex)

        End Try

    End Sub

    ''' <summary>
    ''' Task.Run keeps the Windows Forms thread free. Errors surface at the Await and are rewrapped
    ''' with the start date. The DataSet returned is the instance field, which the next run clears
    ''' and refills.
    ''' </summary>
    Public Async Function Process_Costings(ByVal DateFrom As Date, ByVal DateTo As Date, Optional ByVal Save As Boolean = True) As Task(Of DataSet)
        Try
            Await Task.Run(Sub() ProcessCostings(DateFrom, DateTo, Save))

        Catch ex As Exception

            Throw New Exception(ex.Message & Environment.NewLine _
                                & "Costings_Data.Process_Costings" & " - " & DateFrom.ToLongDateString, ex)

        End Try

        Return dsCalculations

    End Function

#End Region

End Class
