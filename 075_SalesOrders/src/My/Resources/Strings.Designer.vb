Option Strict On
Option Explicit On

Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "16.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>  _
    Friend Class Strings
        
        Private Shared resourceMan As Global.System.Resources.ResourceManager
        
        Private Shared resourceCulture As Global.System.Globalization.CultureInfo
        
        <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
        Friend Sub New()
            MyBase.New
        End Sub
        
        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Sales_Orders.Strings", GetType(Strings).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to By cancelling a sales this will return all stock used for this sale in to stock.
        '''
        '''Are you sure you want to cancel this sale?.
        '''</summary>
        Friend Shared ReadOnly Property Cancel_Sales() As String
            Get
                Return ResourceManager.GetString("Cancel_Sales", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to This sale cannot be cancelled as it has already been despatched.
        '''
        '''To cancel please speak to the traffic office..
        '''</summary>
        Friend Shared ReadOnly Property CannotCancelDespatchInProgress() As String
            Get
                Return ResourceManager.GetString("CannotCancelDespatchInProgress", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to This sale cannot be cancelled as a return has been added.
        '''
        '''To cancel a return please speak to the Warehouse Manager..
        '''</summary>
        Friend Shared ReadOnly Property CannotCancelForeignKeyViolation() As String
            Get
                Return ResourceManager.GetString("CannotCancelForeignKeyViolation", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Do you want to change the Cost Price in the Product Database to match this adjustment..
        '''</summary>
        Friend Shared ReadOnly Property Change_Price_Body() As String
            Get
                Return ResourceManager.GetString("Change_Price_Body", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Change Price Schedule.
        '''</summary>
        Friend Shared ReadOnly Property Change_Price_Caption() As String
            Get
                Return ResourceManager.GetString("Change_Price_Caption", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Data cell must be more that 0.
        '''
        '''Please use 0 if no equipment is required..
        '''</summary>
        Friend Shared ReadOnly Property DataCellMustBePositive() As String
            Get
                Return ResourceManager.GetString("DataCellMustBePositive", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Data Error.
        '''</summary>
        Friend Shared ReadOnly Property DataError() As String
            Get
                Return ResourceManager.GetString("DataError", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to The value entered is not a numeric value..
        '''</summary>
        Friend Shared ReadOnly Property DataErrorNumeric() As String
            Get
                Return ResourceManager.GetString("DataErrorNumeric", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to The Start Date must be before the End Date.
        '''
        '''Please change the dates..
        '''</summary>
        Friend Shared ReadOnly Property DatesCannotOverlap() As String
            Get
                Return ResourceManager.GetString("DatesCannotOverlap", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Dates Cannot Overlap.
        '''</summary>
        Friend Shared ReadOnly Property DatesCannotOverlap_Caption() As String
            Get
                Return ResourceManager.GetString("DatesCannotOverlap_Caption", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to The dates entered are already set of this price list..
        '''</summary>
        Friend Shared ReadOnly Property DatesCannotOverlapSQL() As String
            Get
                Return ResourceManager.GetString("DatesCannotOverlapSQL", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Delete this Price List.
        '''</summary>
        Friend Shared ReadOnly Property Delete_Price_Schedule_Body() As String
            Get
                Return ResourceManager.GetString("Delete_Price_Schedule_Body", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Delete Price List.
        '''</summary>
        Friend Shared ReadOnly Property Delete_Price_Schedule_Caption() As String
            Get
                Return ResourceManager.GetString("Delete_Price_Schedule_Caption", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Are you sure you want to delete this date code..
        '''</summary>
        Friend Shared ReadOnly Property Delete_Product_Date_Code_Body() As String
            Get
                Return ResourceManager.GetString("Delete_Product_Date_Code_Body", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Delete Product Date Code.
        '''</summary>
        Friend Shared ReadOnly Property Delete_Product_Date_Code_Caption() As String
            Get
                Return ResourceManager.GetString("Delete_Product_Date_Code_Caption", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Depot is undefined..
        '''</summary>
        Friend Shared ReadOnly Property Depot_Missing() As String
            Get
                Return ResourceManager.GetString("Depot_Missing", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Despatch Delete Complete.
        '''</summary>
        Friend Shared ReadOnly Property DespatchDelete_Complete() As String
            Get
                Return ResourceManager.GetString("DespatchDelete_Complete", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to There is already a pallet loaded on the lorry..
        '''</summary>
        Friend Shared ReadOnly Property DespatchDelete_PalletExists() As String
            Get
                Return ResourceManager.GetString("DespatchDelete_PalletExists", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Display Type.
        '''</summary>
        Friend Shared ReadOnly Property DisplayType() As String
            Get
                Return ResourceManager.GetString("DisplayType", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Sales Orders Error.
        '''</summary>
        Friend Shared ReadOnly Property ErrorTitle() As String
            Get
                Return ResourceManager.GetString("ErrorTitle", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Import this Price List.
        '''</summary>
        Friend Shared ReadOnly Property Import_Price_Schedule_Body() As String
            Get
                Return ResourceManager.GetString("Import_Price_Schedule_Body", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Import Price List.
        '''</summary>
        Friend Shared ReadOnly Property Import_Price_Schedule_Caption() As String
            Get
                Return ResourceManager.GetString("Import_Price_Schedule_Caption", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Incorrect bill of materials used to make this pallet. Current products in box do not match the recipe..
        '''</summary>
        Friend Shared ReadOnly Property IncorrectBOMMessage() As String
            Get
                Return ResourceManager.GetString("IncorrectBOMMessage", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Are you sure you want to change the manifested stock to &lt;x&gt;.
        '''</summary>
        Friend Shared ReadOnly Property Manifest_Default_Selected_Body() As String
            Get
                Return ResourceManager.GetString("Manifest_Default_Selected_Body", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Manifest Defaults Changed.
        '''</summary>
        Friend Shared ReadOnly Property Manifest_Default_Selected_Caption() As String
            Get
                Return ResourceManager.GetString("Manifest_Default_Selected_Caption", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to No pallet has been selected for changing the manifest det..
        '''</summary>
        Friend Shared ReadOnly Property Manifest_Not_Selected_Body() As String
            Get
                Return ResourceManager.GetString("Manifest_Not_Selected_Body", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Manifest State Change.
        '''</summary>
        Friend Shared ReadOnly Property Manifest_Not_Selected_Caption() As String
            Get
                Return ResourceManager.GetString("Manifest_Not_Selected_Caption", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Maximum days cannot be less that minimum days..
        '''</summary>
        Friend Shared ReadOnly Property MaxDaysMinDaysError() As String
            Get
                Return ResourceManager.GetString("MaxDaysMinDaysError", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to This sales order doesn&apos;t have any order lines.
        '''
        '''Please add at least one order line and try again..
        '''</summary>
        Friend Shared ReadOnly Property NoSalesLines() As String
            Get
                Return ResourceManager.GetString("NoSalesLines", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to This sales order doesn&apos;t have any order lines.
        '''
        '''Please add at least one order line before trying to save..
        '''</summary>
        Friend Shared ReadOnly Property NoSalesLines_BulkOrderEntry() As String
            Get
                Return ResourceManager.GetString("NoSalesLines_BulkOrderEntry", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Not Saved.
        '''</summary>
        Friend Shared ReadOnly Property Not_Saved() As String
            Get
                Return ResourceManager.GetString("Not_Saved", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to This order has already been completed. You cannot edit the price of an order that has already been completed.
        '''
        '''Please cancel the order and re-enter..
        '''</summary>
        Friend Shared ReadOnly Property Order_Status_Complete_Edit_Not_Allowed_Body() As String
            Get
                Return ResourceManager.GetString("Order_Status_Complete_Edit_Not_Allowed_Body", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Order Status.
        '''</summary>
        Friend Shared ReadOnly Property Order_Status_Complete_Edit_Not_Allowed_Caption() As String
            Get
                Return ResourceManager.GetString("Order_Status_Complete_Edit_Not_Allowed_Caption", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to All quantities are zero. Please add an order quantity before saving..
        '''</summary>
        Friend Shared ReadOnly Property OrderQuantitesAllZero_BulkOrderEntry() As String
            Get
                Return ResourceManager.GetString("OrderQuantitesAllZero_BulkOrderEntry", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Pallet Type..
        '''</summary>
        Friend Shared ReadOnly Property Pallet_Type_Header() As String
            Get
                Return ResourceManager.GetString("Pallet_Type_Header", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to SELECT A PALLET TYPE.
        '''</summary>
        Friend Shared ReadOnly Property Pallet_Type_None() As String
            Get
                Return ResourceManager.GetString("Pallet_Type_None", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Delete this Price List..
        '''</summary>
        Friend Shared ReadOnly Property Price_Schedule_Delete_Body() As String
            Get
                Return ResourceManager.GetString("Price_Schedule_Delete_Body", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Delete Price List.
        '''</summary>
        Friend Shared ReadOnly Property Price_Schedule_Delete_Caption() As String
            Get
                Return ResourceManager.GetString("Price_Schedule_Delete_Caption", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Product Date Code Deleted.
        '''</summary>
        Friend Shared ReadOnly Property Product_Date_Code_Deleted_Body() As String
            Get
                Return ResourceManager.GetString("Product_Date_Code_Deleted_Body", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Date Code Deleted.
        '''</summary>
        Friend Shared ReadOnly Property Product_Date_Code_Deleted_Caption() As String
            Get
                Return ResourceManager.GetString("Product_Date_Code_Deleted_Caption", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Tray Type..
        '''</summary>
        Friend Shared ReadOnly Property Tray_Type_Header() As String
            Get
                Return ResourceManager.GetString("Tray_Type_Header", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to SELECT A TRAY TYPE.
        '''</summary>
        Friend Shared ReadOnly Property Tray_Type_None() As String
            Get
                Return ResourceManager.GetString("Tray_Type_None", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to VAT Rate..
        '''</summary>
        Friend Shared ReadOnly Property Vate_Rate_Header() As String
            Get
                Return ResourceManager.GetString("Vate_Rate_Header", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Zero Quantity Specified.
        '''
        '''Are you sure you want to save.
        '''</summary>
        Friend Shared ReadOnly Property Zero_Quantity() As String
            Get
                Return ResourceManager.GetString("Zero_Quantity", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
