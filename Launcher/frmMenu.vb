''' <summary>
''' The parts' main screens, grouped as their captions say ("Caption || Group | Module | Form"),
''' each opened for the logged-in user with the overload its form offers.
''' </summary>
Public Class frmMenu

    ''' <summary>
    ''' Set only by the ShowDialog overload below, and read in Load and by every screen opened from
    ''' the tree; opening the menu with the base Show or ShowDialog leaves it Nothing, and Load then
    ''' fails on CurrentUser.Name.
    ''' </summary>
    Private CurrentUser As DalviTra.User

    ''' <summary>
    ''' Caption and opener pairs, kept in the order they are added; Load turns each pair into a tree
    ''' node in that order, so the order here is the order on screen within each group.
    ''' </summary>
    Private ReadOnly Screens As New List(Of KeyValuePair(Of String, Action(Of DalviTra.User)))

    ''' <summary>
    ''' The openers are created here, before any user is known, and receive the user only when one
    ''' is invoked from a double-click.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        ' Each caption has the form "Text || Group | ...": Load shows the text before "||" under
        ' the group that follows it, and the pieces after the group are not used. Call is needed
        ' because a statement cannot start with New; it creates the form and calls its Show
        ' overload that takes the user.
        Add("Countries || Purchase | Country And Region Maintenance | Countries", Sub(User) Call New Country_and_Region_Maintenance.frmCountries().Show(User))
        Add("Regions / Counties || Purchase | Country And Region Maintenance | Regions", Sub(User) Call New Country_and_Region_Maintenance.frmRegions().Show(User))
        Add("Sites || Farming | Site_Maintenance | frmSites", Sub(User) Call New Site_Maintenance.frmSites().Show(User))
        Add("Vehicles || Farming | Vehicle Mainteneance | Vehicles", Sub(User) Call New Vehicle_Maintenance.frmVehicles().Show(User))
        Add("Tray Types || Stock | Tray Type Maintenance | Tray Type", Sub(User) Call New TrayType_Maintenance.frmTrayType().Show(User))
        Add("Pallet Types || Stock | Pallet Maintenance | Pallet Type", Sub(User) Call New PalletType_Maintenance.frmPalletType().Show(User))
        Add("VAT Maintenance || System | VAT Maintenance | VAT Maintenance", Sub(User) Call New VAT_Maintenance.frmVat_Maintenance().Show(User))
        ' Here the group is Standard_Costs_Maintenance, which becomes a group node of its own.
        Add("Costings || Standard_Costs_Maintenance | Standard Costs Maintenance", Sub(User) Call New Standard_Costs_Maintenance.frmStandard_Costs_Maintenance().Show(User))
        Add("Varieties || Farming | Variety Maintenance | Varieties", Sub(User) Call New Variety_Maintenance.frmVarieties().Show(User))
        Add("Plots || Farming | Plot Maintenance | Plots", Sub(User) Call New Plot_Maintenance.frmPlots().Show(User))
        Add("Product Groups || Stock | Product Group Maintenance | Product Group", Sub(User) Call New Product_Group_Maintenance.frmProductGroups().Show(User))
        Add("Fields || Farming | Field Maintenance | Fields", Sub(User) Call New Field_Maintenance.frmFields().Show(User))
        Add("Suppliers || Purchase | Supplier Maintenance | Suppliers", Sub(User) Call New Supplier_Maintenance.frmSuppliers().Show(User))
        Add("Customers || Sales | Customer Maintenance | Customers", Sub(User) Call New Customer_Maintenance.frmCustomers().Show(User))
        Add("Mass Stock || External | Manual Mass Stock | Mass Stock Report", Sub(User) Call New MassStockReports.frmMassStock().Show(User))
        Add("Stock Write Off || Stock | Stock Adjustments | Stock Write Off", Sub(User) Call New Stock_Adjustments.frmStock_Write_Off().Show(User))
        Add("Customer Returns || Stock | Stock_Adjustments | Customer Returns", Sub(User) Call New Stock_Adjustments.frmCustomer_Returns().Show(User))
        Add("Pallet Quantity Transfer || Stock | Stock Adjustments | Pallet Quantity Transfer", Sub(User) Call New Stock_Adjustments.frmPallet_Quantity_Transfer().ShowDialog(User))
        Add("Booked In Date Adjustment || Stock | Stock Adjustments | Booked In Date Adjustment", Sub(User) Call New Stock_Adjustments.frmBookedInDateAdjustment().ShowDialog(User))
        ' Several forms also take the menu itself, passed as Me; where it goes in the argument
        ' list depends on each form's overload, e.g. Show(Me, User) here but ShowDialog(User, Me)
        ' for Labour Export.
        Add("Merged/Unmerge Pallets || Stock | Pallet Merger | Pallets", Sub(User) Call New Pallet_Merger.frmPallets().Show(Me, User))
        Add("Users || System | User Mainteneance | User List", Sub(User) Call New User_Maintenance.frmUserList().Show(User))
        Add("Marketing Organisations || Sales | Marketing Organisation | Marketing Organisation", Sub(User) Call New Marketing_Organisation.frmMarketing_Organisation().Show(User))
        Add("People || HR | People Maintenance | People", Sub(User) Call New People_Maintenance.frmPeople().Show(User))
        Add("RFID Tags || HR | RFID Tag Maintenance | RFID Tags", Sub(User) Call New RFID_Tag_Maintenance.frmRFID_Tags().ShowDialog(Me, User))
        ' The least a caption needs is text and group: here "Indirect Tasks" under Labour.
        Add("Indirect Tasks || Labour | Indirect Tasks", Sub(User) Call New Indirect_Tasks.frmIndirect_Tasks().Show(Me, User))
        Add("Job Roles || HR | Job Roles", Sub(User) Call New Job_Roles.frmJob_Roles().Show(Me, User))
        Add("Cold Stores || Stock | Cold Store Maintenance | Cold Store", Sub(User) Call New Cold_Store_Maintenance.frmColdStore().Show(User))
        Add("Labour Export || Labour | Labour Export", Sub(User) Call New Labour_Export.frmLabour_Export().ShowDialog(User, Me))
        Add("Bill of Materials || Production | Bill Of Material Maintenance | Bill Of Materials", Sub(User) Call New Bill_Of_Material_Maintenance.frmBillOfMaterials().Show(User))
        Add("Product Labels || Specifications | Product Labels | Product Labels", Sub(User) Call New Product_Labels.frmProduct_Labels().Show(User))
        Add("Product Label Check || QA | Product Label Check", Sub(User) Call New Product_Label_Check.frmProduct_Label_Check().Show(User, Me))
        Add("Tray/Pallet Stock Maintenance || Stock | Tray Pallet Stock Maintenance", Sub(User) Call New Tray_Pallet_Stock_Maintenance.frmTray_Pallet_Stock_Maintenance().Show(User))
        Add("People Allocation Maintenance || HR | People Allocation Maintenance", Sub(User) Call New People_Allocation_Maintenance.frmPeople_Allocation_Maintenance().Show(Me, User))
        Add("Positive Release KeyChecks Maintenance || QA | Positive Release Key Checks Maintenance | Positive Release Key Checks", Sub(User) Call New Postive_Release_KeyChecks_Maintenance.frmPositive_Release_KeyChecks().Show(User))
        Add("Positive Release || QA | Positive Release | Pallet Selection", Sub(User) Call New Positive_Release.frmPallet_Selection().ShowDialog(Me, User))
        Add("QA Check Types || QA | QA Check Items Maintenance | QA Check Type", Sub(User) Call New QA_Check_Items_Maintenance.frmQA_Check_Types().Show(User))
        Add("QA Footers || QA | QA_Check_Items_Maintenance | QA_Footers", Sub(User) Call New QA_Check_Items_Maintenance.frmQA_Footers().Show(User))
        Add("Product Specifications || Specifications | Product Specification | Specification", Sub(User) Call New Product_Specification.frmSpecifications().Show(User))
        Add("Production Line Start Up\Close || QA | QA Production Line Checks | QA Production Line Start Up Checks", Sub(User) Call New QA_Production_Line_Checks.frmQA_Production_Line_StartUp_Checks().Show(Me, User))
        Add("Production Lines || Production | Production Line Maintenance | Production Lines", Sub(User) Call New Production_Line_Maintenance.frmProduction_Lines().Show(User))
        Add("Loading Bays || External | Loading_Display | Loading_Bays", Sub(User) Call New Loading_Display.frmLoading_Bays().Show(User))
        Add("Loading Bay Postings || External | Loading_Display | Loading_Bay_Postings", Sub(User) Call New Loading_Display.frmLoading_Bay_Postings().Show(User))
        Add("Loading Bay Office || External | Loading_Display | Loading_Bay_Office", Sub(User) Call New Loading_Display.frmLoading_Bay_Office().Show(User))
        ' A form's overload can take more than the user; this one is also given the Packaging
        ' value of the form's emQAType.
        Add("QA Checks || QA | QA Checks | Check Answer Header", Sub(User) Call New QA_Checks.frmCheck_Answer_Header().Show(User, QA_Checks.frmCheck_Answer_Header.emQAType.Packaging))
        Add("QA Templates || QA | QA Checks | QA Template Header", Sub(User) Call New QA_Checks.frmQA_Template_Header().Show(User))
        Add("Amber Status Override || QA | QA Checks | Amber Status Override", Sub(User) Call New QA_Checks.frmQA_Amber_Status_Override().Show(User))
        Add("Packaging Stock || Stock | Packaging Stock | Packaging Stocks", Sub(User) Call New Packaging_Stock.frmPackaging_Stock().Show(Me, User))
        Add("Packaging Reports || Stock | Packaging Stock | Packaging Reports", Sub(User) Call New Packaging_Stock.frmPackaging_Reports().Show(User))
        Add("Costing Run || Costings | Costing_Run | Costing Run", Sub(User) Call New Costing_Run.frmCostingRun().Show(User))
        ' Extra "|" pieces cost nothing: only the first two pieces of the split are read, so this
        ' five-part caption still lands in the External group.
        Add("Manual Import/Export || External | XML Automation | Import Export Data | Main", Sub(User) Call New Import_Export_Data.frmMain().Show(User))
        Add("3rd Party Integration || External | Export Accounts | Menu", Sub(User) Call New Export_Accounts.frmMenu().Show(User))
        Add("Export POD's || External | Export Accounts | Export POD's", Sub(User) Call New Export_Accounts.frmExportPOD().Show(User))
        Add("Field Labour Crops || External | Export Accounts | frmFieldLabour_Crops", Sub(User) Call New Export_Accounts.frmFieldLabour_Crops().Show(User))
        Add("Field Labour Rigs || External | Export Accounts | frmFieldLabour_Riigs", Sub(User) Call New Export_Accounts.frmFieldLabour_Rigs().Show(User))
        Add("Field Labour Tasks || External | Export Accounts | frmFieldLabour_Tasks", Sub(User) Call New Export_Accounts.frmFieldLabour_Tasks().Show(User))
        Add("Products || Stock | Product Maintenance | Products", Sub(User) Call New Product_Maintenance.frmProducts().Show(User))
        Add("Packaging Products || Stock | Product Maintenance | Packaging Products", Sub(User) Call New Product_Maintenance.frmPackaging_Products().Show(User))
        Add("Products EDI || Stock | Product Maintenance", Sub(User) Call New Product_Maintenance.frmProducts_EDI().Show(User))
        Add("QA Product Checks || QA | QA Product Checks | QA Checks", Sub(User) Call New QA_Product_Checks.frmQAChecks().Show(User))
        Add("QA Product Item Template || QA | QA Product Checks | QA Product Item Template", Sub(User) Call New QA_Product_Checks.frmQAProductItemTemplate().Show(User))
        Add("Traceability || QA | Traceability | Traceability", Sub(User) Call New Traceability.frmTraceability().Show(User))
        Add("Packaging Traceability || QA | Traceability | PackagingTraceability", Sub(User) Call New Traceability.frmPackagingTraceability().Show(User))
        Add("Pallet Temperature Alerts || QA | Traceability | Forms | Pallet Temperature Alerts", Sub(User) Call New Traceability.frmPallet_Temperature_Alerts().Show(User))
        ' Product Date Codes opens frmProduct_Date_Codes, the list from which single date codes
        ' are edited.
        Add("Sales Orders || Sales | Sales Orders | Sales Orders", Sub(User) Call New Sales_Orders.frmSalesOrders().Show(User))
        Add("Sales Pricing Schedule Overview || Sales | Sales Orders | Sales_Price_Schedule Overview", Sub(User) Call New Sales_Orders.frmSales_Price_Schedule_Overview().Show(User))
        Add("Product Date Codes || Sales | Sales Orders | Product Date Codes", Sub(User) Call New Sales_Orders.frmProduct_Date_Codes().Show(User))
        Add("Consignment Receipts || Purchase | Consignment Receipts | Consignments", Sub(User) Call New Consignment_Receipts.frmConsignments().Show(User))
        ' The caption's third piece says Consignments while the form comes from
        ' Consignment_Receipts; only the text and group pieces are read, so the rest of a caption
        ' need not match its opener.
        Add("Pallet Details Change || Purchase | Consignments | frmPallet_Details_Change", Sub(User) Call New Consignment_Receipts.frmPallet_Details_Change().Show(User))
        Add("Consignments || Stock | Consignments | Consignments", Sub(User) Call New Consignments.frmConsignments().Show(User))
        Add("Consignment Pricing Schedule Overview || Stock | Consignments | Consignment_Price_Schedule Overview", Sub(User) Call New Consignments.frmConsignment_Price_Schedule_Overview().Show(User))
        ' Global. makes the namespace resolve from the root, so no member named Shelf_Life nearer
        ' in scope can hide it.
        Add("Shelf Life || QA | Shelf Life | Shelf Life", Sub(User) Call New Global.Shelf_Life.frmShelf_Life().Show(User))
        Add("Shelf Life Required Headers || QA | Shelf Life | Shelf Life Required Headers", Sub(User) Call New Global.Shelf_Life.frmShelf_Life_Required_Headers().Show(User))
        Add("Facility Checks || QA | QA Facility Checks | QA Facility Checks", Sub(User) Call New QA_Facility_Checks.frmQA_Facility_Checks().Show(User))
        Add("Field Labour || External | Export Accounts | frmFieldLabour_Labour", Sub(User) Call New Export_Accounts.frmFieldLabour_Labour().Show(User))
        Add("Field Labour Costs || External | Export Accounts | frmFieldLabour_Export", Sub(User) Call New Export_Accounts.frmFieldLabour_Export().Show(User))
        Add("Stock Report || Stock | Stock Reports | Stock Report", Sub(User) Call New Stock_Reports.frmStock_Report().Show(User))
        Add("Stock Usage Allocation || Stock | Stock Reports | Stock Usage Allocation", Sub(User) Call New Stock_Reports.frmStock_Useage_Allocation().Show(User))
        Add("Production Orders || Production | Production Order | Orders", Sub(User) Call New Production_Order.frmOrders().Show(User))
        Add("Product Forecast || General | Forecasting | Forecasting Product", Sub(User) Call New Forecasting.frmForecasting_Product().ShowDialog(User))
        Add("Packaging Forecast || General | Forecasting | Forecasting Packaging", Sub(User) Call New Forecasting.frmForecasting_Packaging().ShowDialog(User))
        Add("Standalone Forecasting || External | Standalone Forecasting | Main", Sub(User) Call New Standalone_Forecasting.frmMain().ShowDialog(Me, User))
        Add("Excel Orders || External | Forecasting | Excel Orders", Sub(User) Call New Standalone_Forecasting.frmExcel_Orders().ShowDialog(Me, User))
        ' Despatches is listed under Sales, while Haulier Manifests below forms a Despatch group
        ' of its own; the group is whatever follows "||", whatever namespace the form comes from.
        Add("Despatches || Sales | Despatch | Despatches", Sub(User) Call New Despatch.frmDespatches().Show(Me, User))
        Add("Haulier Manifests || Despatch | Haulier Manifests", Sub(User) Call New Despatch.frmHaulier_Manifests().Show(User))
        Add("Pre-Despatch || Sales | Despatch | Pre-Despatch Header", Sub(User) Call New Despatch.frmPreDespatch_Header().Show(Me, User))
        Add("Despatch POD || Sales | Despatch | frmDespatch_POD", Sub(User) Call New Despatch.frmDespatch_POD().Show(User))
        Add("POD Rejection Reasons || Sales | Despatch | POD Rejection Reason Codes", Sub(User) Call New Despatch.frmDespatch_POD_Rejection_Reasons().Show(User))
        Add("Despatch Questions || Sales | Despatch | Despatch Questions", Sub(User) Call New Despatch.frmDespatch_Questions().Show(User))
        Add("Pallet Movements || Stock | Pallet Movements | Pallets", Sub(User) Call New Pallet_Movements.frmPallets().Show(User))
        Add("Book In Pallet || Stock | Pallet Movements | Pallet Book In", Sub(User) Call New Pallet_Movements.frmPallet_BookIn().ShowDialog(User))
        Add("Pallet Class || Stock | Pallet Movements | Pallet Class", Sub(User) Call New Pallet_Movements.frmPallet_Class().ShowDialog(User))
        Add("Pallet Split || Stock | Pallet Movements | Pallet Split", Sub(User) Call New Pallet_Movements.frmPallet_Split().ShowDialog(User))
        Add("Despatch Orders || Stock | Pallet Movements | Pallet Despatch Header", Sub(User) Call New Pallet_Movements.frmPallet_Despatch_Header().ShowDialog(User))
        Add("Remove Pallet from Despatch || Stock | Pallet Movements | Pallet Remove From Despatch", Sub(User) Call New Pallet_Movements.frmPallet_Remove_From_Despatch().ShowDialog(User))
        ' The Reports group collects the Reporting forms; some of them take the menu before the
        ' user, and Consignment Waste takes it after.
        Add("Production Reporting || Reports | Reporting | Production", Sub(User) Call New Reporting.frmProduction().Show(User))
        Add("Production Yield || Reports | Reporting | Production Yield", Sub(User) Call New Reporting.frmProductionYield().Show(User))
        Add("Consignment Receipts Report || Reports | Reporting | Consignments", Sub(User) Call New Reporting.frmConsignments().Show(User))
        Add("Grading || Reports | Reporting | Grading", Sub(User) Call New Reporting.frmGrading().Show(User))
        Add("Purchases || Reports | Reporting | Purchases", Sub(User) Call New Reporting.frmPurchases().Show(User))
        Add("Sales || Reports | Reporting | Sales", Sub(User) Call New Reporting.frmSales().Show(User))
        Add("Despatch by Depot || Reports | Reporting | Despatch Depot", Sub(User) Call New Reporting.frmDespatch_Depot().Show(User))
        Add("Despatch Field Source || Reports | Reporting | Despatch Field Source", Sub(User) Call New Reporting.frmDespatch_Field_Source().Show(User))
        Add("Despatch Source || Reports | Reporting | Despatch Source", Sub(User) Call New Reporting.frmDespatch_Source().Show(User))
        Add("Consignment Waste || Reports | Reporting | Consignment Waste", Sub(User) Call New Reporting.frmConsignment_Waste().Show(User, Me))
        Add("Packaging Waste || Reports | Reporting | Packaging Waste", Sub(User) Call New Reporting.frmPackaging_Waste().Show(Me, User))
        Add("Costings Report || Reports | Reporting | Costings", Sub(User) Call New Reporting.frmCostings().Show(Me, User))
        Add("Labour Cost || Reports | Reporting | Labour Cost", Sub(User) Call New Reporting.frmLabourCost().Show(Me, User))
        Add("People Report || Reports | Reporting | People", Sub(User) Call New Reporting.frmPeople().Show(Me, User))
        ' The last opener also passes a value from the form's own SourceProgram enumeration
        ' alongside the menu and the user.
        Add("Production Touchscreen || Production | Production Touchscreen | Orders", Sub(User) Call New Production_Touchscreen.frmOrders().Show(Me, User, Production_Touchscreen.frmOrders.SourceProgram.ConsusMenu))
        Add("Label Room Checks || QA | Label Room Checks | Label Room Checks", Sub(User) Call New Label_Room_Checks.frmLabel_Room_Checks().Show(User))
    End Sub

    ''' <summary>
    ''' Stores the user before MyBase.ShowDialog raises Load, which needs it for the caption; the
    ''' result is the menu's own dialog result.
    ''' </summary>
    Public Overloads Function ShowDialog(User As DalviTra.User) As DialogResult
        CurrentUser = User
        Return MyBase.ShowDialog()
    End Function

    ''' <summary>
    ''' Only collects pairs; nothing reaches the tree until Load.
    ''' </summary>
    Private Sub Add(Caption As String, Open As Action(Of DalviTra.User))
        Screens.Add(New KeyValuePair(Of String, Action(Of DalviTra.User))(Caption, Open))
    End Sub

    Private Sub frmMenu_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Shows which user the screens will be opened for.
        Text = String.Format("Menu - {0}", CurrentUser.Name)

        For Each Screen In Screens
            ' "||" is listed first because the split matches the first listed separator at each
            ' position. So "Countries || Purchase | Country And Region Maintenance | Countries"
            ' gives "Countries ", " Purchase ", " Country And Region Maintenance " and "
            ' Countries". With "|" first, "||" would leave an empty piece and Parts(1) would be
            ' blank. Every caption needs at least one separator, or Parts(1) does not exist and
            ' Load fails.
            Dim Parts As String() = Screen.Key.Split(New String() {"||", "|"}, StringSplitOptions.None)
            ' Parts(1), trimmed, is both the group's text and its node key, so captions naming the
            ' same group share one node.
            Dim Group As String = Parts(1).Trim
            ' Groups appear at the top level in the order each is first met in the list: Purchase,
            ' Farming, Stock, System, Standard_Costs_Maintenance, Sales, External, HR, Labour,
            ' Production, Specifications, QA, Costings, General, Despatch, Reports.
            If Not tvMenu.Nodes.ContainsKey(Group) Then tvMenu.Nodes.Add(Group, Group)
            ' The child node is added by its text alone and carries its opener in Tag; group nodes
            ' get no Tag, which the double-click handler relies on.
            tvMenu.Nodes(Group).Nodes.Add(Parts(0).Trim).Tag = Screen.Value
        Next
        ' Every group is expanded, so each screen is visible without opening its group first.
        tvMenu.ExpandAll()
    End Sub

    Private Sub tvMenu_NodeMouseDoubleClick(sender As Object, e As TreeNodeMouseClickEventArgs) Handles tvMenu.NodeMouseDoubleClick
        Try
            ' TryCast gives Nothing for a group node, whose Tag is empty, so double-clicking a
            ' group only does the tree's own expand or collapse.
            Dim Open = TryCast(e.Node.Tag, Action(Of DalviTra.User))
            ' The opener receives the user stored by ShowDialog, the same one for every screen
            ' opened from this menu.
            If Open IsNot Nothing Then Open(CurrentUser)
        Catch ex As Exception
            ' An exception while a screen is created or shown is reported here, and the menu stays
            ' open.
            MessageBox.Show(ex.Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
