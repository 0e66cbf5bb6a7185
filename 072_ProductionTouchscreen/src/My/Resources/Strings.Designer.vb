Option Strict On
Option Explicit On

Imports System

Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "16.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Friend Class Strings
        
        Private Shared resourceMan As Global.System.Resources.ResourceManager
        
        Private Shared resourceCulture As Global.System.Globalization.CultureInfo
        
        Friend Sub New()
            MyBase.New()
        End Sub
        
        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("Production_Touchscreen.Strings", GetType(Strings).Assembly)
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
        
        Friend Shared ReadOnly Property Access_Denied() As String
            Get
                Return ResourceManager.GetString("Access_Denied", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property BELBEVIK_Quantity_Already_Used_Body() As String
            Get
                Return ResourceManager.GetString("BELBEVIK_Quantity_Already_Used_Body", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property BELBEVIK_Quantity_Already_Used_Caption() As String
            Get
                Return ResourceManager.GetString("BELBEVIK_Quantity_Already_Used_Caption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Allocate_Button() As String
            Get
                Return ResourceManager.GetString("Allocate_Button", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Allocate_Title() As String
            Get
                Return ResourceManager.GetString("Allocate_Title", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Allocate_WrongMaterial() As String
            Get
                Return ResourceManager.GetString("Allocate_WrongMaterial", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property AllocatingFinishedPallet() As String
            Get
                Return ResourceManager.GetString("AllocatingFinishedPallet", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property AllocatingFinishedPalletCaption() As String
            Get
                Return ResourceManager.GetString("AllocatingFinishedPalletCaption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property AreaLockedForAdmins() As String
            Get
                Return ResourceManager.GetString("AreaLockedForAdmins", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property BatchPending_Order() As String
            Get
                Return ResourceManager.GetString("BatchPending_Order", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property BatchProcessing_Completed() As String
            Get
                Return ResourceManager.GetString("BatchProcessing_Completed", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property BatchProcessing_Confirm_Body() As String
            Get
                Return ResourceManager.GetString("BatchProcessing_Confirm_Body", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property BatchProcessing_Failed() As String
            Get
                Return ResourceManager.GetString("BatchProcessing_Failed", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property BatchProcessing_NothingToProcess() As String
            Get
                Return ResourceManager.GetString("BatchProcessing_NothingToProcess", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property BatchProcessing_Title() As String
            Get
                Return ResourceManager.GetString("BatchProcessing_Title", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property BatchReversed() As String
            Get
                Return ResourceManager.GetString("BatchReversed", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property BatchReversed_Topic() As String
            Get
                Return ResourceManager.GetString("BatchReversed_Topic", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property BatchReversedMessage() As String
            Get
                Return ResourceManager.GetString("BatchReversedMessage", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Cannot_Allocate_To_Own_Order() As String
            Get
                Return ResourceManager.GetString("Cannot_Allocate_To_Own_Order", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Cannot_Allocate_To_Own_Order_Caption() As String
            Get
                Return ResourceManager.GetString("Cannot_Allocate_To_Own_Order_Caption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Cannot_Allocate_To_Own_Order_Line_Mode() As String
            Get
                Return ResourceManager.GetString("Cannot_Allocate_To_Own_Order_Line_Mode", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CheckWeigherPalletSendFailed() As String
            Get
                Return ResourceManager.GetString("CheckWeigherPalletSendFailed", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CheckweighMissing() As String
            Get
                Return ResourceManager.GetString("CheckweighMissing", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CheckweighMissingPallets() As String
            Get
                Return ResourceManager.GetString("CheckweighMissingPallets", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CheckweighMissingPallets_Title() As String
            Get
                Return ResourceManager.GetString("CheckweighMissingPallets_Title", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Close() As String
            Get
                Return ResourceManager.GetString("Close", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Connection_To_Listner_Failed() As String
            Get
                Return ResourceManager.GetString("Connection_To_Listner_Failed", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property De_Allocate() As String
            Get
                Return ResourceManager.GetString("De_Allocate", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Destination_Pallet_Is() As String
            Get
                Return ResourceManager.GetString("Destination_Pallet_Is", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ErrorCaption() As String
            Get
                Return ResourceManager.GetString("ErrorCaption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ErrorMessage_Access_Denied() As String
            Get
                Return ResourceManager.GetString("ErrorMessage_Access_Denied", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ErrorMessage_Login() As String
            Get
                Return ResourceManager.GetString("ErrorMessage_Login", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ErrorMessage_Login_Title() As String
            Get
                Return ResourceManager.GetString("ErrorMessage_Login_Title", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ErrorRemovingPersonFromLine() As String
            Get
                Return ResourceManager.GetString("ErrorRemovingPersonFromLine", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Exit_Passcode() As String
            Get
                Return ResourceManager.GetString("Exit_Passcode", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property FactoryStartCheckRequired() As String
            Get
                Return ResourceManager.GetString("FactoryStartCheckRequired", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property FactoryStartCheckRequired_Caption() As String
            Get
                Return ResourceManager.GetString("FactoryStartCheckRequired_Caption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property FailQACheck_Packaging() As String
            Get
                Return ResourceManager.GetString("FailQACheck_Packaging", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property FailQACheck_Title() As String
            Get
                Return ResourceManager.GetString("FailQACheck_Title", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Insufficient_Packaging() As String
            Get
                Return ResourceManager.GetString("Insufficient_Packaging", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Insufficient_Packaging_Title() As String
            Get
                Return ResourceManager.GetString("Insufficient_Packaging_Title", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Invalid_Batch_Process() As String
            Get
                Return ResourceManager.GetString("Invalid_Batch_Process", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Invalid_Batch_Process_Title() As String
            Get
                Return ResourceManager.GetString("Invalid_Batch_Process_Title", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Invalid_Material() As String
            Get
                Return ResourceManager.GetString("Invalid_Material", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Invalid_Material_Title() As String
            Get
                Return ResourceManager.GetString("Invalid_Material_Title", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Invalid_PackagingDesign() As String
            Get
                Return ResourceManager.GetString("Invalid_PackagingDesign", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Invalid_Startup_Params() As String
            Get
                Return ResourceManager.GetString("Invalid_Startup_Params", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Label_QA_Failed() As String
            Get
                Return ResourceManager.GetString("Label_QA_Failed", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Label_QA_Failed_Title() As String
            Get
                Return ResourceManager.GetString("Label_QA_Failed_Title", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Labour_LogEveryoneOff_Question_Body() As String
            Get
                Return ResourceManager.GetString("Labour_LogEveryoneOff_Question_Body", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Labour_LogEveryoneOff_Question_Title() As String
            Get
                Return ResourceManager.GetString("Labour_LogEveryoneOff_Question_Title", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Last_Batch_Processed() As String
            Get
                Return ResourceManager.GetString("Last_Batch_Processed", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property License_Invalid() As String
            Get
                Return ResourceManager.GetString("License_Invalid", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property License_Not() As String
            Get
                Return ResourceManager.GetString("License_Not", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property LineNotRunLongEnough() As String
            Get
                Return ResourceManager.GetString("LineNotRunLongEnough", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property LineNotRunLongEnough_Caption() As String
            Get
                Return ResourceManager.GetString("LineNotRunLongEnough_Caption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Log_AddedPreallocation() As String
            Get
                Return ResourceManager.GetString("Log_AddedPreallocation", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Log_Pallet_Extended() As String
            Get
                Return ResourceManager.GetString("Log_Pallet_Extended", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Log_Pallet_Extended_Source() As String
            Get
                Return ResourceManager.GetString("Log_Pallet_Extended_Source", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Log_RemovedPreallocation() As String
            Get
                Return ResourceManager.GetString("Log_RemovedPreallocation", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Log_Use_In_Production() As String
            Get
                Return ResourceManager.GetString("Log_Use_In_Production", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property LogOff() As String
            Get
                Return ResourceManager.GetString("LogOff", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Maximum_Short() As String
            Get
                Return ResourceManager.GetString("Maximum_Short", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Minimum_Short() As String
            Get
                Return ResourceManager.GetString("Minimum_Short", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property NeededAmount() As String
            Get
                Return ResourceManager.GetString("NeededAmount", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property No_Customer() As String
            Get
                Return ResourceManager.GetString("No_Customer", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property No_Depot_Date() As String
            Get
                Return ResourceManager.GetString("No_Depot_Date", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property No_Label_Type() As String
            Get
                Return ResourceManager.GetString("No_Label_Type", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property No_Max_Depot_Date() As String
            Get
                Return ResourceManager.GetString("No_Max_Depot_Date", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property No_Min_Depot_Date() As String
            Get
                Return ResourceManager.GetString("No_Min_Depot_Date", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property No_Pallet_Print() As String
            Get
                Return ResourceManager.GetString("No_Pallet_Print", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property No_Pallet_Selected() As String
            Get
                Return ResourceManager.GetString("No_Pallet_Selected", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property No_Pallet_Selected_Title() As String
            Get
                Return ResourceManager.GetString("No_Pallet_Selected_Title", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property No_Pallet_Title() As String
            Get
                Return ResourceManager.GetString("No_Pallet_Title", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property No_Sales_Order() As String
            Get
                Return ResourceManager.GetString("No_Sales_Order", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property NoRFIDTagAllocated() As String
            Get
                Return ResourceManager.GetString("NoRFIDTagAllocated", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property NoRFIDTagAllocated_Title() As String
            Get
                Return ResourceManager.GetString("NoRFIDTagAllocated_Title", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property NoTaskSelected() As String
            Get
                Return ResourceManager.GetString("NoTaskSelected", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Order_Not_Started_Title() As String
            Get
                Return ResourceManager.GetString("Order_Not_Started_Title", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Order_Overallocated_Title() As String
            Get
                Return ResourceManager.GetString("Order_Overallocated_Title", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property OrderCloseFail_PackagingWaste() As String
            Get
                Return ResourceManager.GetString("OrderCloseFail_PackagingWaste", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property OrderRunLessThanOneMinutes() As String
            Get
                Return ResourceManager.GetString("OrderRunLessThanOneMinutes", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property OrderRunLessThanOneMinutes_Caption() As String
            Get
                Return ResourceManager.GetString("OrderRunLessThanOneMinutes_Caption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property OrderRunLessThanTenMinutes() As String
            Get
                Return ResourceManager.GetString("OrderRunLessThanTenMinutes", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property OrderRunLessThanTenMinutes_Caption() As String
            Get
                Return ResourceManager.GetString("OrderRunLessThanTenMinutes_Caption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Orders_Closed_Batch_Now() As String
            Get
                Return ResourceManager.GetString("Orders_Closed_Batch_Now", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Orders_None_On_Line() As String
            Get
                Return ResourceManager.GetString("Orders_None_On_Line", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Packaging_Log_Wasted_During_Production() As String
            Get
                Return ResourceManager.GetString("Packaging_Log_Wasted_During_Production", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Packaging_Log_Wasted_During_Production_Notes() As String
            Get
                Return ResourceManager.GetString("Packaging_Log_Wasted_During_Production_Notes", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Packaging_Stock_Deallocated_Log_Event() As String
            Get
                Return ResourceManager.GetString("Packaging_Stock_Deallocated_Log_Event", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property PackagingWasteCommentRequired() As String
            Get
                Return ResourceManager.GetString("PackagingWasteCommentRequired", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property PackagingWasteValueNonNumeric() As String
            Get
                Return ResourceManager.GetString("PackagingWasteValueNonNumeric", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property PackagingWasteValueRequisition() As String
            Get
                Return ResourceManager.GetString("PackagingWasteValueRequisition", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Pallet_Cannot_be_extended() As String
            Get
                Return ResourceManager.GetString("Pallet_Cannot_be_extended", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Pallet_Deallocate_BelbevikLine_Body() As String
            Get
                Return ResourceManager.GetString("Pallet_Deallocate_BelbevikLine_Body", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Pallet_Deallocate_BelbevikLine_Title() As String
            Get
                Return ResourceManager.GetString("Pallet_Deallocate_BelbevikLine_Title", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Pallet_Extended() As String
            Get
                Return ResourceManager.GetString("Pallet_Extended", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Pallet_Extended_By() As String
            Get
                Return ResourceManager.GetString("Pallet_Extended_By", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Pallet_Invalid_Title() As String
            Get
                Return ResourceManager.GetString("Pallet_Invalid_Title", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Pallet_Log_Packaging_Used_Event() As String
            Get
                Return ResourceManager.GetString("Pallet_Log_Packaging_Used_Event", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Pallet_Log_Packaging_Used_Notes() As String
            Get
                Return ResourceManager.GetString("Pallet_Log_Packaging_Used_Notes", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Pallet_Log_Packaging_Waste_Event() As String
            Get
                Return ResourceManager.GetString("Pallet_Log_Packaging_Waste_Event", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Pallet_Log_Packaging_Waste_Notes() As String
            Get
                Return ResourceManager.GetString("Pallet_Log_Packaging_Waste_Notes", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Pallet_Moved_Line() As String
            Get
                Return ResourceManager.GetString("Pallet_Moved_Line", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Pallet_Moved_Title() As String
            Get
                Return ResourceManager.GetString("Pallet_Moved_Title", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Pallet_Not_Exists() As String
            Get
                Return ResourceManager.GetString("Pallet_Not_Exists", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Pallet_Not_On_Stock() As String
            Get
                Return ResourceManager.GetString("Pallet_Not_On_Stock", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Pallet_Not_On_Stock_Title() As String
            Get
                Return ResourceManager.GetString("Pallet_Not_On_Stock_Title", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Pallet_Number_Select() As String
            Get
                Return ResourceManager.GetString("Pallet_Number_Select", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Pallet_Number_To_Extend() As String
            Get
                Return ResourceManager.GetString("Pallet_Number_To_Extend", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Pallet_On_Positive_Release() As String
            Get
                Return ResourceManager.GetString("Pallet_On_Positive_Release", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Pallet_Removed() As String
            Get
                Return ResourceManager.GetString("Pallet_Removed", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Pallet_Return_Quantity() As String
            Get
                Return ResourceManager.GetString("Pallet_Return_Quantity", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Pallet_Source_Not_Exists() As String
            Get
                Return ResourceManager.GetString("Pallet_Source_Not_Exists", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Pallet_Spilt_Quantity_Used_In_Production() As String
            Get
                Return ResourceManager.GetString("Pallet_Spilt_Quantity_Used_In_Production", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Pallet_Split_Quantity_Generic() As String
            Get
                Return ResourceManager.GetString("Pallet_Split_Quantity_Generic", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Pallet_Split_Quantity_Return_to_Stock() As String
            Get
                Return ResourceManager.GetString("Pallet_Split_Quantity_Return_to_Stock", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property PalletLogAllocatedFinishedNotes() As String
            Get
                Return ResourceManager.GetString("PalletLogAllocatedFinishedNotes", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property PalletLogAllocatedFinishedTask() As String
            Get
                Return ResourceManager.GetString("PalletLogAllocatedFinishedTask", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property PalletNotFoundBody() As String
            Get
                Return ResourceManager.GetString("PalletNotFoundBody", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property PalletNotFoundCaption() As String
            Get
                Return ResourceManager.GetString("PalletNotFoundCaption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property PalletSplitQuantityToGreat() As String
            Get
                Return ResourceManager.GetString("PalletSplitQuantityToGreat", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property PalletSplitSuccess() As String
            Get
                Return ResourceManager.GetString("PalletSplitSuccess", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property PalletSplitSuccessCaption() As String
            Get
                Return ResourceManager.GetString("PalletSplitSuccessCaption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property PalletTempAlertToProductionLine() As String
            Get
                Return ResourceManager.GetString("PalletTempAlertToProductionLine", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property PalletTempAlertToProductionLine_Caption() As String
            Get
                Return ResourceManager.GetString("PalletTempAlertToProductionLine_Caption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property PalletTempAlertToProductionOrder() As String
            Get
                Return ResourceManager.GetString("PalletTempAlertToProductionOrder", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property PalletTempAlertToProductionOrder_Caption() As String
            Get
                Return ResourceManager.GetString("PalletTempAlertToProductionOrder_Caption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property PleaseEnterARFIDTag() As String
            Get
                Return ResourceManager.GetString("PleaseEnterARFIDTag", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property PleaseSelectATask() As String
            Get
                Return ResourceManager.GetString("PleaseSelectATask", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Preallocated_Title() As String
            Get
                Return ResourceManager.GetString("Preallocated_Title", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Print_Last_Pallet() As String
            Get
                Return ResourceManager.GetString("Print_Last_Pallet", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Print_Pallet_Title() As String
            Get
                Return ResourceManager.GetString("Print_Pallet_Title", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Produced_Pallet_Batch_Process_Not_Complete() As String
            Get
                Return ResourceManager.GetString("Produced_Pallet_Batch_Process_Not_Complete", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Produced_Pallet_Batch_Process_Not_Complete_Caption() As String
            Get
                Return ResourceManager.GetString("Produced_Pallet_Batch_Process_Not_Complete_Caption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Product_Not_Same() As String
            Get
                Return ResourceManager.GetString("Product_Not_Same", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Product_Spec_Not_Valid_Body() As String
            Get
                Return ResourceManager.GetString("Product_Spec_Not_Valid_Body", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Product_Spec_Not_Valid_Caption() As String
            Get
                Return ResourceManager.GetString("Product_Spec_Not_Valid_Caption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Production_Line_Not_Started() As String
            Get
                Return ResourceManager.GetString("Production_Line_Not_Started", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Production_Line_Not_Started_Title() As String
            Get
                Return ResourceManager.GetString("Production_Line_Not_Started_Title", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Production_Order_Title() As String
            Get
                Return ResourceManager.GetString("Production_Order_Title", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property QA_Check_Inherit_From_Order() As String
            Get
                Return ResourceManager.GetString("QA_Check_Inherit_From_Order", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property QA_Check_Inherit_From_Order_Task() As String
            Get
                Return ResourceManager.GetString("QA_Check_Inherit_From_Order_Task", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Quantity_To_Produce() As String
            Get
                Return ResourceManager.GetString("Quantity_To_Produce", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Raw_Material_Ready() As String
            Get
                Return ResourceManager.GetString("Raw_Material_Ready", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Restricted() As String
            Get
                Return ResourceManager.GetString("Restricted", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ReverseBatchProcess_BatchProcessNotPerformed() As String
            Get
                Return ResourceManager.GetString("ReverseBatchProcess_BatchProcessNotPerformed", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ReverseBatchProcess_BatchProcessNotPerformed_Caption() As String
            Get
                Return ResourceManager.GetString("ReverseBatchProcess_BatchProcessNotPerformed_Caption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ReverseBatchProcess_OnlyAvaiableInOrderMode() As String
            Get
                Return ResourceManager.GetString("ReverseBatchProcess_OnlyAvaiableInOrderMode", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ReverseBatchProcess_OnlyAvaiableInOrderMode_Caption() As String
            Get
                Return ResourceManager.GetString("ReverseBatchProcess_OnlyAvaiableInOrderMode_Caption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ReverseBatchProcess_PalletsUsedInProductionOrSplit() As String
            Get
                Return ResourceManager.GetString("ReverseBatchProcess_PalletsUsedInProductionOrSplit", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ReverseBatchProcess_PalletsUsedInProductionOrSplit_Caption() As String
            Get
                Return ResourceManager.GetString("ReverseBatchProcess_PalletsUsedInProductionOrSplit_Caption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property RFID_Allocation_Sucsess() As String
            Get
                Return ResourceManager.GetString("RFID_Allocation_Sucsess", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property RFID_Deallocation_Sucsess() As String
            Get
                Return ResourceManager.GetString("RFID_Deallocation_Sucsess", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property RFID_Person_Not_Found() As String
            Get
                Return ResourceManager.GetString("RFID_Person_Not_Found", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property RFID_Tag_Not_Enabled() As String
            Get
                Return ResourceManager.GetString("RFID_Tag_Not_Enabled", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property RFID_Tag_Not_Found() As String
            Get
                Return ResourceManager.GetString("RFID_Tag_Not_Found", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Save_Failed() As String
            Get
                Return ResourceManager.GetString("Save_Failed", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Select_Raw_Material_Split() As String
            Get
                Return ResourceManager.GetString("Select_Raw_Material_Split", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Show_Allocated() As String
            Get
                Return ResourceManager.GetString("Show_Allocated", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Show_Available() As String
            Get
                Return ResourceManager.GetString("Show_Available", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Split_Button() As String
            Get
                Return ResourceManager.GetString("Split_Button", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property TempOverrideMessage() As String
            Get
                Return ResourceManager.GetString("TempOverrideMessage", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property TempOverrideMessage_Order() As String
            Get
                Return ResourceManager.GetString("TempOverrideMessage_Order", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property TempOverrideTopic() As String
            Get
                Return ResourceManager.GetString("TempOverrideTopic", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property TrayPallet_Stock_Used_Pallet_Creation() As String
            Get
                Return ResourceManager.GetString("TrayPallet_Stock_Used_Pallet_Creation", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property TrayPallet_Stock_Used_Pallet_Creation_Additional() As String
            Get
                Return ResourceManager.GetString("TrayPallet_Stock_Used_Pallet_Creation_Additional", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Error_Message() As String
            Get
                Return ResourceManager.GetString("Error_Message", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Error_Title() As String
            Get
                Return ResourceManager.GetString("Error_Title", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Invalid_Header() As String
            Get
                Return ResourceManager.GetString("Invalid_Header", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Pallet_EnterNumber() As String
            Get
                Return ResourceManager.GetString("Pallet_EnterNumber", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Pallet_Grading_Incorrect_Consignmnet() As String
            Get
                Return ResourceManager.GetString("Pallet_Grading_Incorrect_Consignmnet", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Pallet_Invalid() As String
            Get
                Return ResourceManager.GetString("Pallet_Invalid", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Pallet_Not_A_Consignmnet_Pallet() As String
            Get
                Return ResourceManager.GetString("Pallet_Not_A_Consignmnet_Pallet", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Pallet_Not_of_Product() As String
            Get
                Return ResourceManager.GetString("Pallet_Not_of_Product", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Pallet_Off_Stock() As String
            Get
                Return ResourceManager.GetString("Pallet_Off_Stock", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
