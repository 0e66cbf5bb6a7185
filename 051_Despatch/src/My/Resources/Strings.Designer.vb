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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Despatch.Strings", GetType(Strings).Assembly)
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
        
        Friend Shared ReadOnly Property AllocatedTime() As String
            Get
                Return ResourceManager.GetString("AllocatedTime", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property AlreadyAddedTitle() As String
            Get
                Return ResourceManager.GetString("AlreadyAddedTitle", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Amber_Pallet_Failure_Body() As String
            Get
                Return ResourceManager.GetString("Amber_Pallet_Failure_Body", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Amber_Pallet_Failure_Caption() As String
            Get
                Return ResourceManager.GetString("Amber_Pallet_Failure_Caption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Amber_Pallet_Success_Body() As String
            Get
                Return ResourceManager.GetString("Amber_Pallet_Success_Body", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Amber_Pallet_Success_Caption() As String
            Get
                Return ResourceManager.GetString("Amber_Pallet_Success_Caption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property AmberRAGPallet() As String
            Get
                Return ResourceManager.GetString("AmberRAGPallet", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property AmberRAGPalletBody() As String
            Get
                Return ResourceManager.GetString("AmberRAGPalletBody", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Auto_Despatch_Print_Reports() As String
            Get
                Return ResourceManager.GetString("Auto_Despatch_Print_Reports", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Auto_Despatch_Print_Reports_Caption() As String
            Get
                Return ResourceManager.GetString("Auto_Despatch_Print_Reports_Caption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Column_AlreadyDespatched() As String
            Get
                Return ResourceManager.GetString("Column_AlreadyDespatched", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Column_DespatchedQuantity() As String
            Get
                Return ResourceManager.GetString("Column_DespatchedQuantity", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Column_QtyOnOtherDespatch() As String
            Get
                Return ResourceManager.GetString("Column_QtyOnOtherDespatch", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Default_Manifest_Not_Allowed() As String
            Get
                Return ResourceManager.GetString("Default_Manifest_Not_Allowed", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Default_Manifest_Not_Allowed_Caption() As String
            Get
                Return ResourceManager.GetString("Default_Manifest_Not_Allowed_Caption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Depot_Date_Header() As String
            Get
                Return ResourceManager.GetString("Depot_Date_Header", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DepotTotal() As String
            Get
                Return ResourceManager.GetString("DepotTotal", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Despatch_Delivery_Manifest_PDFName() As String
            Get
                Return ResourceManager.GetString("Despatch_Delivery_Manifest_PDFName", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Despatch_Fail_Red_RAG_Msgbox_Body() As String
            Get
                Return ResourceManager.GetString("Despatch_Fail_Red_RAG_Msgbox_Body", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Despatch_Fail_Red_RAG_Msgbox_Caption() As String
            Get
                Return ResourceManager.GetString("Despatch_Fail_Red_RAG_Msgbox_Caption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Despatch_Incomplete_Export_Body() As String
            Get
                Return ResourceManager.GetString("Despatch_Incomplete_Export_Body", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Despatch_Incomplete_Export_Caption() As String
            Get
                Return ResourceManager.GetString("Despatch_Incomplete_Export_Caption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Despatch_Must_Be_New_Body() As String
            Get
                Return ResourceManager.GetString("Despatch_Must_Be_New_Body", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Despatch_Must_Be_New_Caption() As String
            Get
                Return ResourceManager.GetString("Despatch_Must_Be_New_Caption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Despatch_Note_PDFName() As String
            Get
                Return ResourceManager.GetString("Despatch_Note_PDFName", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Despatch_POD_Despatch_Lines_Lose_Changes_Body() As String
            Get
                Return ResourceManager.GetString("Despatch_POD_Despatch_Lines_Lose_Changes_Body", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Despatch_POD_Despatch_Lines_Lose_Changes_Caption() As String
            Get
                Return ResourceManager.GetString("Despatch_POD_Despatch_Lines_Lose_Changes_Caption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Despatch_POD_Details_Zero_Price_Accepted_Body() As String
            Get
                Return ResourceManager.GetString("Despatch_POD_Details_Zero_Price_Accepted_Body", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Despatch_POD_Details_Zero_Price_Accepted_Caption() As String
            Get
                Return ResourceManager.GetString("Despatch_POD_Details_Zero_Price_Accepted_Caption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Despatch_POD_Posted_Body() As String
            Get
                Return ResourceManager.GetString("Despatch_POD_Posted_Body", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Despatch_POD_Posted_Caption() As String
            Get
                Return ResourceManager.GetString("Despatch_POD_Posted_Caption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Despatch_POD_Zero_Price_Body() As String
            Get
                Return ResourceManager.GetString("Despatch_POD_Zero_Price_Body", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Despatch_POD_Zero_Price_Caption() As String
            Get
                Return ResourceManager.GetString("Despatch_POD_Zero_Price_Caption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Despatch_POD_Zero_Quantity_Body() As String
            Get
                Return ResourceManager.GetString("Despatch_POD_Zero_Quantity_Body", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Despatch_POD_Zero_Quantity_Caption() As String
            Get
                Return ResourceManager.GetString("Despatch_POD_Zero_Quantity_Caption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Despatch_Title_With_Number() As String
            Get
                Return ResourceManager.GetString("Despatch_Title_With_Number", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Despatch_Zero_Quantity_Body() As String
            Get
                Return ResourceManager.GetString("Despatch_Zero_Quantity_Body", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Despatch_Zero_Quantity_Caption() As String
            Get
                Return ResourceManager.GetString("Despatch_Zero_Quantity_Caption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DespatchesNotComplete() As String
            Get
                Return ResourceManager.GetString("DespatchesNotComplete", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DespatchesNotComplete_Title() As String
            Get
                Return ResourceManager.GetString("DespatchesNotComplete_Title", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DespatchNo() As String
            Get
                Return ResourceManager.GetString("DespatchNo", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DespatchNoPositiveRelease() As String
            Get
                Return ResourceManager.GetString("DespatchNoPositiveRelease", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DespatchNoPositiveReleaseCaption() As String
            Get
                Return ResourceManager.GetString("DespatchNoPositiveReleaseCaption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DespatchPositiveReleaseOverride() As String
            Get
                Return ResourceManager.GetString("DespatchPositiveReleaseOverride", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ErrorTitle() As String
            Get
                Return ResourceManager.GetString("ErrorTitle", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property FileNotFound_Header() As String
            Get
                Return ResourceManager.GetString("FileNotFound_Header", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Haulier_Manifest_Filename() As String
            Get
                Return ResourceManager.GetString("Haulier_Manifest_Filename", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property InspectionCheckNotFound() As String
            Get
                Return ResourceManager.GetString("InspectionCheckNotFound", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property InspectionCheckNotFound_Caption() As String
            Get
                Return ResourceManager.GetString("InspectionCheckNotFound_Caption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property InvalidNumber_Body() As String
            Get
                Return ResourceManager.GetString("InvalidNumber_Body", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property InvalidNumber_Caption() As String
            Get
                Return ResourceManager.GetString("InvalidNumber_Caption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property InvalidPallet_Body() As String
            Get
                Return ResourceManager.GetString("InvalidPallet_Body", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property InvalidProduct() As String
            Get
                Return ResourceManager.GetString("InvalidProduct", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property InvalidProductBody() As String
            Get
                Return ResourceManager.GetString("InvalidProductBody", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Mainfest_Incomplete_Body() As String
            Get
                Return ResourceManager.GetString("Mainfest_Incomplete_Body", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Manifest_Fail_Red_RAG_Msgbox_Body() As String
            Get
                Return ResourceManager.GetString("Manifest_Fail_Red_RAG_Msgbox_Body", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Manifest_Fail_Red_RAG_Msgbox_Caption() As String
            Get
                Return ResourceManager.GetString("Manifest_Fail_Red_RAG_Msgbox_Caption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Manifest_Incomplete_Caption() As String
            Get
                Return ResourceManager.GetString("Manifest_Incomplete_Caption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Manifest_Questions_Must_Be_Answered() As String
            Get
                Return ResourceManager.GetString("Manifest_Questions_Must_Be_Answered", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Manifest_Questions_Must_Be_Answered_Caption() As String
            Get
                Return ResourceManager.GetString("Manifest_Questions_Must_Be_Answered_Caption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ManifestAlreadyDespatched() As String
            Get
                Return ResourceManager.GetString("ManifestAlreadyDespatched", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ManifestAlreadyDespatched_Caption() As String
            Get
                Return ResourceManager.GetString("ManifestAlreadyDespatched_Caption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ManifestDeletedAuditQuestions() As String
            Get
                Return ResourceManager.GetString("ManifestDeletedAuditQuestions", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ManifestDeletedCaption() As String
            Get
                Return ResourceManager.GetString("ManifestDeletedCaption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ManifestDeletedVehicleInspectionCheck() As String
            Get
                Return ResourceManager.GetString("ManifestDeletedVehicleInspectionCheck", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ManifestPrintRequiresCompletion() As String
            Get
                Return ResourceManager.GetString("ManifestPrintRequiresCompletion", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ManifestPrintRequiresCompletion_Caption() As String
            Get
                Return ResourceManager.GetString("ManifestPrintRequiresCompletion_Caption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ManifestQuestionsAlreadyAnswered() As String
            Get
                Return ResourceManager.GetString("ManifestQuestionsAlreadyAnswered", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ManifestQuestionsAlreadyAnswered_Caption() As String
            Get
                Return ResourceManager.GetString("ManifestQuestionsAlreadyAnswered_Caption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ManifestQuestionsNotRequired() As String
            Get
                Return ResourceManager.GetString("ManifestQuestionsNotRequired", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ManifestQuestionsNotRequired_Caption() As String
            Get
                Return ResourceManager.GetString("ManifestQuestionsNotRequired_Caption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ManifestQuestionsRequired() As String
            Get
                Return ResourceManager.GetString("ManifestQuestionsRequired", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ManifestQuestionsRequired_Caption() As String
            Get
                Return ResourceManager.GetString("ManifestQuestionsRequired_Caption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ManifestReportFileNotFound() As String
            Get
                Return ResourceManager.GetString("ManifestReportFileNotFound", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MixedPalletInvalidProduct() As String
            Get
                Return ResourceManager.GetString("MixedPalletInvalidProduct", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MixedPalletInvalidProductBody() As String
            Get
                Return ResourceManager.GetString("MixedPalletInvalidProductBody", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MixedPalletQuantityToHIgh() As String
            Get
                Return ResourceManager.GetString("MixedPalletQuantityToHIgh", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MixedPalletQuantityToHIghBody() As String
            Get
                Return ResourceManager.GetString("MixedPalletQuantityToHIghBody", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property NotAllPalletsLoaded() As String
            Get
                Return ResourceManager.GetString("NotAllPalletsLoaded", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property NotAllPalletsLoadedCaption() As String
            Get
                Return ResourceManager.GetString("NotAllPalletsLoadedCaption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property NotBookedIn_Body() As String
            Get
                Return ResourceManager.GetString("NotBookedIn_Body", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property NotBookedIn_Caption() As String
            Get
                Return ResourceManager.GetString("NotBookedIn_Caption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property OffstockPallet_Body() As String
            Get
                Return ResourceManager.GetString("OffstockPallet_Body", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property OffstockPallet_Caption() As String
            Get
                Return ResourceManager.GetString("OffstockPallet_Caption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Override() As String
            Get
                Return ResourceManager.GetString("Override", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Pallet() As String
            Get
                Return ResourceManager.GetString("Pallet", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Pallet_Cant_Be_Removed_From_Despatch_Body() As String
            Get
                Return ResourceManager.GetString("Pallet_Cant_Be_Removed_From_Despatch_Body", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Pallet_Cant_Be_Removed_From_Despatch_Caption() As String
            Get
                Return ResourceManager.GetString("Pallet_Cant_Be_Removed_From_Despatch_Caption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Pallet_DepotDate_Expired() As String
            Get
                Return ResourceManager.GetString("Pallet_DepotDate_Expired", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Pallet_DepotDate_Expired_Question() As String
            Get
                Return ResourceManager.GetString("Pallet_DepotDate_Expired_Question", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Pallet_DepotDate_OlderPallet() As String
            Get
                Return ResourceManager.GetString("Pallet_DepotDate_OlderPallet", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Pallet_Predespatch_Log_Entry() As String
            Get
                Return ResourceManager.GetString("Pallet_Predespatch_Log_Entry", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Pallet_Predespatch_Log_Task() As String
            Get
                Return ResourceManager.GetString("Pallet_Predespatch_Log_Task", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property PalletAlreadyAllcated() As String
            Get
                Return ResourceManager.GetString("PalletAlreadyAllcated", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property PalletFailed_TempreatureAlert() As String
            Get
                Return ResourceManager.GetString("PalletFailed_TempreatureAlert", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property PalletFailReasonAlreadyOnDespatch() As String
            Get
                Return ResourceManager.GetString("PalletFailReasonAlreadyOnDespatch", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property PalletFailReasonNoPositiveRelease() As String
            Get
                Return ResourceManager.GetString("PalletFailReasonNoPositiveRelease", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property PalletFailReasonNotBookedIn() As String
            Get
                Return ResourceManager.GetString("PalletFailReasonNotBookedIn", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property PalletFailReasonOffStock() As String
            Get
                Return ResourceManager.GetString("PalletFailReasonOffStock", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property PalletFailReasonQuantity() As String
            Get
                Return ResourceManager.GetString("PalletFailReasonQuantity", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property PalletFailReasonRAGStatus() As String
            Get
                Return ResourceManager.GetString("PalletFailReasonRAGStatus", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property PalletOnLine() As String
            Get
                Return ResourceManager.GetString("PalletOnLine", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property PalletOnLine_Title() As String
            Get
                Return ResourceManager.GetString("PalletOnLine_Title", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Pallets() As String
            Get
                Return ResourceManager.GetString("Pallets", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property PalletsMissingValidPositiveRelease() As String
            Get
                Return ResourceManager.GetString("PalletsMissingValidPositiveRelease", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property PalletsMissingValidPositiveReleaseCaption() As String
            Get
                Return ResourceManager.GetString("PalletsMissingValidPositiveReleaseCaption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property PalletTempAlertToDespatch() As String
            Get
                Return ResourceManager.GetString("PalletTempAlertToDespatch", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property PalletTempAlertToDespatch_Caption() As String
            Get
                Return ResourceManager.GetString("PalletTempAlertToDespatch_Caption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property PalletToLargeForPreDespatch() As String
            Get
                Return ResourceManager.GetString("PalletToLargeForPreDespatch", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property PalletToLargeForPreDespatchBody() As String
            Get
                Return ResourceManager.GetString("PalletToLargeForPreDespatchBody", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property PallFailPositiveReleaseFailed() As String
            Get
                Return ResourceManager.GetString("PallFailPositiveReleaseFailed", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property POD_Reason_Code_Delete_Body() As String
            Get
                Return ResourceManager.GetString("POD_Reason_Code_Delete_Body", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property POD_Reason_Code_Delete_Caption() As String
            Get
                Return ResourceManager.GetString("POD_Reason_Code_Delete_Caption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property POD_Reason_Code_Deleted_Body() As String
            Get
                Return ResourceManager.GetString("POD_Reason_Code_Deleted_Body", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property POD_Reason_Code_Deleted_Caption() As String
            Get
                Return ResourceManager.GetString("POD_Reason_Code_Deleted_Caption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Positive_Release_Uneditable_Complete_Body() As String
            Get
                Return ResourceManager.GetString("Positive_Release_Uneditable_Complete_Body", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Positive_Release_Uneditable_Complete_Caption() As String
            Get
                Return ResourceManager.GetString("Positive_Release_Uneditable_Complete_Caption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Pre_Despatch_Already_Exists_Body() As String
            Get
                Return ResourceManager.GetString("Pre_Despatch_Already_Exists_Body", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Pre_Despatch_Already_Exists_Caption() As String
            Get
                Return ResourceManager.GetString("Pre_Despatch_Already_Exists_Caption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Product_No() As String
            Get
                Return ResourceManager.GetString("Product_No", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ProductAlreadyAdded() As String
            Get
                Return ResourceManager.GetString("ProductAlreadyAdded", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property RawMaterialPallet() As String
            Get
                Return ResourceManager.GetString("RawMaterialPallet", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property RawMaterialPalletBody() As String
            Get
                Return ResourceManager.GetString("RawMaterialPalletBody", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property RedRAGPallet() As String
            Get
                Return ResourceManager.GetString("RedRAGPallet", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property RedRAGPalletBody() As String
            Get
                Return ResourceManager.GetString("RedRAGPalletBody", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Save_Failed() As String
            Get
                Return ResourceManager.GetString("Save_Failed", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Signature() As String
            Get
                Return ResourceManager.GetString("Signature", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SignatureMustBeComplete() As String
            Get
                Return ResourceManager.GetString("SignatureMustBeComplete", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SignatureMustBeComplete_Caption() As String
            Get
                Return ResourceManager.GetString("SignatureMustBeComplete_Caption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SignOffRequired() As String
            Get
                Return ResourceManager.GetString("SignOffRequired", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SignOffRequired_Caption() As String
            Get
                Return ResourceManager.GetString("SignOffRequired_Caption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SupervisorOverrideAccepted() As String
            Get
                Return ResourceManager.GetString("SupervisorOverrideAccepted", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property TempOverrideMessage() As String
            Get
                Return ResourceManager.GetString("TempOverrideMessage", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property TempOverrideTopic() As String
            Get
                Return ResourceManager.GetString("TempOverrideTopic", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property TrayPallet_Stock_Returned() As String
            Get
                Return ResourceManager.GetString("TrayPallet_Stock_Returned", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property TrayPallet_Stock_Returned_Additional() As String
            Get
                Return ResourceManager.GetString("TrayPallet_Stock_Returned_Additional", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property TrayPallet_Stock_Used() As String
            Get
                Return ResourceManager.GetString("TrayPallet_Stock_Used", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property TrayPallet_Stock_Used_Additional() As String
            Get
                Return ResourceManager.GetString("TrayPallet_Stock_Used_Additional", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Undespatch_Despatch_Not_Despatched_Body() As String
            Get
                Return ResourceManager.GetString("Undespatch_Despatch_Not_Despatched_Body", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Undespatch_Despatch_Not_Despatched_Caption() As String
            Get
                Return ResourceManager.GetString("Undespatch_Despatch_Not_Despatched_Caption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Undespatch_Manifest_Despatched_Body() As String
            Get
                Return ResourceManager.GetString("Undespatch_Manifest_Despatched_Body", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Undespatch_Manifest_Despatched_Caption() As String
            Get
                Return ResourceManager.GetString("Undespatch_Manifest_Despatched_Caption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Undespatch_No_Despatch_Body() As String
            Get
                Return ResourceManager.GetString("Undespatch_No_Despatch_Body", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Undespatch_No_Despatch_Caption() As String
            Get
                Return ResourceManager.GetString("Undespatch_No_Despatch_Caption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Undespatch_No_Reason_Body() As String
            Get
                Return ResourceManager.GetString("Undespatch_No_Reason_Body", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Undespatch_No_Reason_Caption() As String
            Get
                Return ResourceManager.GetString("Undespatch_No_Reason_Caption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Undespatch_Successful_Body() As String
            Get
                Return ResourceManager.GetString("Undespatch_Successful_Body", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Undespatch_Successful_Caption() As String
            Get
                Return ResourceManager.GetString("Undespatch_Successful_Caption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property VehicleTotal() As String
            Get
                Return ResourceManager.GetString("VehicleTotal", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property View_Only_Cancelled_Body() As String
            Get
                Return ResourceManager.GetString("View_Only_Cancelled_Body", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property View_Only_Cancelled_Caption() As String
            Get
                Return ResourceManager.GetString("View_Only_Cancelled_Caption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property View_Only_Complete_Body() As String
            Get
                Return ResourceManager.GetString("View_Only_Complete_Body", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property View_Only_Complete_Caption() As String
            Get
                Return ResourceManager.GetString("View_Only_Complete_Caption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property View_Only_OnHold_Body() As String
            Get
                Return ResourceManager.GetString("View_Only_OnHold_Body", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property View_Only_OnHold_Caption() As String
            Get
                Return ResourceManager.GetString("View_Only_OnHold_Caption", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
