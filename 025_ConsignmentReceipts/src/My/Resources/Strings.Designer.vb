Option Strict On
Option Explicit On

Imports System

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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Consignment_Receipts.Strings", GetType(Strings).Assembly)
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
        '''  Looks up a localized string.
        '''</summary>
        Friend Shared ReadOnly Property BarcodeFoundMultipleProducts() As String
            Get
                Return ResourceManager.GetString("BarcodeFoundMultipleProducts", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend Shared ReadOnly Property Bins() As String
            Get
                Return ResourceManager.GetString("Bins", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend Shared ReadOnly Property Delevery_Note_Not_Entered_Caption() As String
            Get
                Return ResourceManager.GetString("Delevery_Note_Not_Entered_Caption", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend Shared ReadOnly Property Delivery_Note_Not_Entered_Body() As String
            Get
                Return ResourceManager.GetString("Delivery_Note_Not_Entered_Body", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend Shared ReadOnly Property ErrorTitle() As String
            Get
                Return ResourceManager.GetString("ErrorTitle", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend Shared ReadOnly Property FieldAndProductBarcodeNotFound() As String
            Get
                Return ResourceManager.GetString("FieldAndProductBarcodeNotFound", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend Shared ReadOnly Property FieldAndProductNotFound() As String
            Get
                Return ResourceManager.GetString("FieldAndProductNotFound", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend Shared ReadOnly Property FieldBarcodeNotFound() As String
            Get
                Return ResourceManager.GetString("FieldBarcodeNotFound", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend Shared ReadOnly Property Fields_Not_Completed_Body() As String
            Get
                Return ResourceManager.GetString("Fields_Not_Completed_Body", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend Shared ReadOnly Property Fields_Not_Completed_Caption() As String
            Get
                Return ResourceManager.GetString("Fields_Not_Completed_Caption", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend Shared ReadOnly Property Gross_Weight_Less_Than_Net_Body() As String
            Get
                Return ResourceManager.GetString("Gross_Weight_Less_Than_Net_Body", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend Shared ReadOnly Property Gross_Weight_Less_Than_Net_Caption() As String
            Get
                Return ResourceManager.GetString("Gross_Weight_Less_Than_Net_Caption", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend Shared ReadOnly Property Invalid_LogIn_Body() As String
            Get
                Return ResourceManager.GetString("Invalid_LogIn_Body", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend Shared ReadOnly Property Invalid_LogIn_Caption() As String
            Get
                Return ResourceManager.GetString("Invalid_LogIn_Caption", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend Shared ReadOnly Property Invalid_Permissions_Body() As String
            Get
                Return ResourceManager.GetString("Invalid_Permissions_Body", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend Shared ReadOnly Property Invalid_Permissions_Caption() As String
            Get
                Return ResourceManager.GetString("Invalid_Permissions_Caption", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend Shared ReadOnly Property KGPerBin() As String
            Get
                Return ResourceManager.GetString("KGPerBin", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend Shared ReadOnly Property License_Body() As String
            Get
                Return ResourceManager.GetString("License_Body", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend Shared ReadOnly Property License_Caption() As String
            Get
                Return ResourceManager.GetString("License_Caption", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend Shared ReadOnly Property Nert_Weight_More_Than_Caption() As String
            Get
                Return ResourceManager.GetString("Nert_Weight_More_Than_Caption", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend Shared ReadOnly Property Nert_Weight_More_Than_Gross_Body() As String
            Get
                Return ResourceManager.GetString("Nert_Weight_More_Than_Gross_Body", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend Shared ReadOnly Property Net_Weight_Less_Than_Number_Of_Pallets_Body() As String
            Get
                Return ResourceManager.GetString("Net_Weight_Less_Than_Number_Of_Pallets_Body", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend Shared ReadOnly Property Net_Weight_Less_Than_Number_Of_Pallets_Caption() As String
            Get
                Return ResourceManager.GetString("Net_Weight_Less_Than_Number_Of_Pallets_Caption", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend Shared ReadOnly Property Net_Weight_Less_Than_Tare_Body() As String
            Get
                Return ResourceManager.GetString("Net_Weight_Less_Than_Tare_Body", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend Shared ReadOnly Property Net_Weight_Less_Than_Tare_Caption() As String
            Get
                Return ResourceManager.GetString("Net_Weight_Less_Than_Tare_Caption", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend Shared ReadOnly Property No_Pallets_In_List_Body() As String
            Get
                Return ResourceManager.GetString("No_Pallets_In_List_Body", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend Shared ReadOnly Property No_Pallets_In_List_Caption() As String
            Get
                Return ResourceManager.GetString("No_Pallets_In_List_Caption", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend Shared ReadOnly Property NumberOfPallets() As String
            Get
                Return ResourceManager.GetString("NumberOfPallets", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend Shared ReadOnly Property Pallet_Date_Overrode_Notes() As String
            Get
                Return ResourceManager.GetString("Pallet_Date_Overrode_Notes", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend Shared ReadOnly Property Pallet_Date_Overrode_Task() As String
            Get
                Return ResourceManager.GetString("Pallet_Date_Overrode_Task", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend Shared ReadOnly Property Pallet_Group_Not_Correct_Body() As String
            Get
                Return ResourceManager.GetString("Pallet_Group_Not_Correct_Body", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend Shared ReadOnly Property Pallet_Group_Not_Correct_Caption() As String
            Get
                Return ResourceManager.GetString("Pallet_Group_Not_Correct_Caption", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend Shared ReadOnly Property Pallet_Invalid_Time() As String
            Get
                Return ResourceManager.GetString("Pallet_Invalid_Time", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend Shared ReadOnly Property Pallet_Invalid_Time_Caption() As String
            Get
                Return ResourceManager.GetString("Pallet_Invalid_Time_Caption", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend Shared ReadOnly Property Pallet_Value_Too_High_Body() As String
            Get
                Return ResourceManager.GetString("Pallet_Value_Too_High_Body", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend Shared ReadOnly Property Pallet_Value_Too_High_Caption() As String
            Get
                Return ResourceManager.GetString("Pallet_Value_Too_High_Caption", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend Shared ReadOnly Property Pallets_Created_Body() As String
            Get
                Return ResourceManager.GetString("Pallets_Created_Body", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend Shared ReadOnly Property Pallets_Created_Caption() As String
            Get
                Return ResourceManager.GetString("Pallets_Created_Caption", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend Shared ReadOnly Property Prodsuct_Not_Bin_Type_Caption() As String
            Get
                Return ResourceManager.GetString("Prodsuct_Not_Bin_Type_Caption", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend Shared ReadOnly Property Product_Not_Bin_Type_Body() As String
            Get
                Return ResourceManager.GetString("Product_Not_Bin_Type_Body", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend Shared ReadOnly Property ProductBarcodeNotFound() As String
            Get
                Return ResourceManager.GetString("ProductBarcodeNotFound", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend Shared ReadOnly Property ReceivingQuantity() As String
            Get
                Return ResourceManager.GetString("ReceivingQuantity", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend Shared ReadOnly Property Save_Failed() As String
            Get
                Return ResourceManager.GetString("Save_Failed", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend Shared ReadOnly Property Security_Check_Body() As String
            Get
                Return ResourceManager.GetString("Security_Check_Body", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend Shared ReadOnly Property Security_Check_Caption() As String
            Get
                Return ResourceManager.GetString("Security_Check_Caption", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend Shared ReadOnly Property Security_Startup_Body() As String
            Get
                Return ResourceManager.GetString("Security_Startup_Body", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend Shared ReadOnly Property Security_Startup_Caption() As String
            Get
                Return ResourceManager.GetString("Security_Startup_Caption", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend Shared ReadOnly Property Supplier_Accreditation_Fail_Body() As String
            Get
                Return ResourceManager.GetString("Supplier_Accreditation_Fail_Body", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend Shared ReadOnly Property Supplier_Accreditation_Fail_Caption() As String
            Get
                Return ResourceManager.GetString("Supplier_Accreditation_Fail_Caption", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend Shared ReadOnly Property Supplier_Accreditation_Warning_Body() As String
            Get
                Return ResourceManager.GetString("Supplier_Accreditation_Warning_Body", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend Shared ReadOnly Property Supplier_Accreditation_Warning_Caption() As String
            Get
                Return ResourceManager.GetString("Supplier_Accreditation_Warning_Caption", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend Shared ReadOnly Property Total_Bins_Weight_Tare() As String
            Get
                Return ResourceManager.GetString("Total_Bins_Weight_Tare", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend Shared ReadOnly Property TotalWeight() As String
            Get
                Return ResourceManager.GetString("TotalWeight", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend Shared ReadOnly Property TrayNotInHarvestManager() As String
            Get
                Return ResourceManager.GetString("TrayNotInHarvestManager", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend Shared ReadOnly Property TraysPerPallet() As String
            Get
                Return ResourceManager.GetString("TraysPerPallet", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend Shared ReadOnly Property Weighbridge_Difference_Less_Than_Pallet_Count_Body() As String
            Get
                Return ResourceManager.GetString("Weighbridge_Difference_Less_Than_Pallet_Count_Body", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend Shared ReadOnly Property Weighbridge_Difference_Less_Than_Pallet_Count_Caption() As String
            Get
                Return ResourceManager.GetString("Weighbridge_Difference_Less_Than_Pallet_Count_Caption", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend Shared ReadOnly Property Weighbridge_Pallets_Quantity_Save_Body() As String
            Get
                Return ResourceManager.GetString("Weighbridge_Pallets_Quantity_Save_Body", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend Shared ReadOnly Property Weighbridge_Pallets_Quantity_Save_Caption() As String
            Get
                Return ResourceManager.GetString("Weighbridge_Pallets_Quantity_Save_Caption", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend Shared ReadOnly Property Weighbridge_Second_Weight_Higher_Than_First_Body() As String
            Get
                Return ResourceManager.GetString("Weighbridge_Second_Weight_Higher_Than_First_Body", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend Shared ReadOnly Property Weighbridge_Second_Weight_Higher_Than_First_Captuion() As String
            Get
                Return ResourceManager.GetString("Weighbridge_Second_Weight_Higher_Than_First_Captuion", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
