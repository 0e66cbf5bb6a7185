#pragma warning disable 1591

namespace DalviTra.Localistaion {
    /// <summary>
    ///   A strongly-typed resource class, for looking up localized strings, etc.
    /// </summary>
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "16.0.0.0")]
    [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
    [global::System.Runtime.CompilerServices.CompilerGeneratedAttribute()]
    internal class Strings {
        
        private static global::System.Resources.ResourceManager resourceMan;
        
        private static global::System.Globalization.CultureInfo resourceCulture;
        
        [global::System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        internal Strings() {
        }
        
        /// <summary>
        ///   Returns the cached ResourceManager instance used by this class.
        /// </summary>
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        internal static global::System.Resources.ResourceManager ResourceManager {
            get {
                if (object.ReferenceEquals(resourceMan, null)) {
                    global::System.Resources.ResourceManager temp = new global::System.Resources.ResourceManager("DalviTra.Localistaion.Strings", typeof(Strings).Assembly);
                    resourceMan = temp;
                }
                return resourceMan;
            }
        }
        
        /// <summary>
        ///   Overrides the current thread's CurrentUICulture property for all
        ///   resource lookups using this strongly typed resource class.
        /// </summary>
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        internal static global::System.Globalization.CultureInfo Culture {
            get {
                return resourceCulture;
            }
            set {
                resourceCulture = value;
            }
        }
        
        internal static string AmberQAOverrideInherit {
            get {
                return ResourceManager.GetString("AmberQAOverrideInherit", resourceCulture);
            }
        }
        
        internal static string Batch_AllocatedMaterial_Log {
            get {
                return ResourceManager.GetString("Batch_AllocatedMaterial_Log", resourceCulture);
            }
        }
        
        internal static string Batch_AllocatedMaterial_Title {
            get {
                return ResourceManager.GetString("Batch_AllocatedMaterial_Title", resourceCulture);
            }
        }
        
        internal static string CannotMoveMergedPalletToProductionLine {
            get {
                return ResourceManager.GetString("CannotMoveMergedPalletToProductionLine", resourceCulture);
            }
        }
        
        internal static string DuplicateKeyEnteded {
            get {
                return ResourceManager.GetString("DuplicateKeyEnteded", resourceCulture);
            }
        }
        
        internal static string DuplicateKeyEnteded_Title {
            get {
                return ResourceManager.GetString("DuplicateKeyEnteded_Title", resourceCulture);
            }
        }
        
        internal static string EDI_Invalid_Customer {
            get {
                return ResourceManager.GetString("EDI_Invalid_Customer", resourceCulture);
            }
        }
        
        internal static string EDI_Invalid_CustomerDepot {
            get {
                return ResourceManager.GetString("EDI_Invalid_CustomerDepot", resourceCulture);
            }
        }
        
        internal static string EDI_Invalid_DeliveryDate {
            get {
                return ResourceManager.GetString("EDI_Invalid_DeliveryDate", resourceCulture);
            }
        }
        
        internal static string EDI_Invalid_Product {
            get {
                return ResourceManager.GetString("EDI_Invalid_Product", resourceCulture);
            }
        }
        
        internal static string EDI_Invalid_Quantity {
            get {
                return ResourceManager.GetString("EDI_Invalid_Quantity", resourceCulture);
            }
        }
        
        internal static string EDI_Missing_DeliveryDate {
            get {
                return ResourceManager.GetString("EDI_Missing_DeliveryDate", resourceCulture);
            }
        }
        
        internal static string EDI_Order_Generated {
            get {
                return ResourceManager.GetString("EDI_Order_Generated", resourceCulture);
            }
        }
        
        internal static string ErrorLog {
            get {
                return ResourceManager.GetString("ErrorLog", resourceCulture);
            }
        }
        
        internal static string ExceededLicensedProductionLines {
            get {
                return ResourceManager.GetString("ExceededLicensedProductionLines", resourceCulture);
            }
        }
        
        internal static string FacialRecognition_FaceNotAdded {
            get {
                return ResourceManager.GetString("FacialRecognition_FaceNotAdded", resourceCulture);
            }
        }
        
        internal static string FacialRecognition_FaceNotFound {
            get {
                return ResourceManager.GetString("FacialRecognition_FaceNotFound", resourceCulture);
            }
        }
        
        internal static string FacialRecognition_PersonGroupNotCreated {
            get {
                return ResourceManager.GetString("FacialRecognition_PersonGroupNotCreated", resourceCulture);
            }
        }
        
        internal static string Fail_PersonGroup_Create {
            get {
                return ResourceManager.GetString("Fail_PersonGroup_Create", resourceCulture);
            }
        }
        
        internal static string FailedQAPalletsCannotBeMovedToTouchscreen {
            get {
                return ResourceManager.GetString("FailedQAPalletsCannotBeMovedToTouchscreen", resourceCulture);
            }
        }
        
        internal static string FK_Delete_Message {
            get {
                return ResourceManager.GetString("FK_Delete_Message", resourceCulture);
            }
        }
        
        internal static string Foreign_Key_Error {
            get {
                return ResourceManager.GetString("Foreign_Key_Error", resourceCulture);
            }
        }
        
        internal static string Incorrect_BOM {
            get {
                return ResourceManager.GetString("Incorrect_BOM", resourceCulture);
            }
        }
        
        internal static string IncorrectBarcodeWoodstar {
            get {
                return ResourceManager.GetString("IncorrectBarcodeWoodstar", resourceCulture);
            }
        }
        
        internal static string Invalid_Licensed_Message {
            get {
                return ResourceManager.GetString("Invalid_Licensed_Message", resourceCulture);
            }
        }
        
        internal static string InvalidGroup {
            get {
                return ResourceManager.GetString("InvalidGroup", resourceCulture);
            }
        }
        
        internal static string LabourIndirectTaskAccountingCodeNotUnique {
            get {
                return ResourceManager.GetString("LabourIndirectTaskAccountingCodeNotUnique", resourceCulture);
            }
        }
        
        internal static string LabourIndirectTaskNameNotUnique {
            get {
                return ResourceManager.GetString("LabourIndirectTaskNameNotUnique", resourceCulture);
            }
        }
        
        internal static string LicenseMessage_Title {
            get {
                return ResourceManager.GetString("LicenseMessage_Title", resourceCulture);
            }
        }
        
        internal static string Log_PackagingStock_QAReport_Event {
            get {
                return ResourceManager.GetString("Log_PackagingStock_QAReport_Event", resourceCulture);
            }
        }
        
        internal static string Log_PackagingStock_QAReport_Notes {
            get {
                return ResourceManager.GetString("Log_PackagingStock_QAReport_Notes", resourceCulture);
            }
        }
        
        internal static string Log_Use_In_Production {
            get {
                return ResourceManager.GetString("Log_Use_In_Production", resourceCulture);
            }
        }
        
        internal static string ManifestSplitRateFailedNotDesaptched {
            get {
                return ResourceManager.GetString("ManifestSplitRateFailedNotDesaptched", resourceCulture);
            }
        }
        
        internal static string Missing_Licensed_Message {
            get {
                return ResourceManager.GetString("Missing_Licensed_Message", resourceCulture);
            }
        }
        
        internal static string NonQAPalletsCannotBeMovedToTouchscreen {
            get {
                return ResourceManager.GetString("NonQAPalletsCannotBeMovedToTouchscreen", resourceCulture);
            }
        }
        
        internal static string Not_Licensed_Module_Message {
            get {
                return ResourceManager.GetString("Not_Licensed_Module_Message", resourceCulture);
            }
        }
        
        internal static string Pallet_Environmental_Sensor_Update {
            get {
                return ResourceManager.GetString("Pallet_Environmental_Sensor_Update", resourceCulture);
            }
        }
        
        internal static string Pallet_Environmental_Sensor_Update_Message {
            get {
                return ResourceManager.GetString("Pallet_Environmental_Sensor_Update_Message", resourceCulture);
            }
        }
        
        internal static string Pallet_Number_Exists {
            get {
                return ResourceManager.GetString("Pallet_Number_Exists", resourceCulture);
            }
        }
        
        internal static string Pallet_Transform_LogEntry {
            get {
                return ResourceManager.GetString("Pallet_Transform_LogEntry", resourceCulture);
            }
        }
        
        internal static string Pallet_Transform_LogEntry_Title {
            get {
                return ResourceManager.GetString("Pallet_Transform_LogEntry_Title", resourceCulture);
            }
        }
        
        internal static string Pallet_Transform_No_Common_Weight {
            get {
                return ResourceManager.GetString("Pallet_Transform_No_Common_Weight", resourceCulture);
            }
        }
        
        internal static string PersonNotUnique {
            get {
                return ResourceManager.GetString("PersonNotUnique", resourceCulture);
            }
        }
        
        internal static string Printer_Address_Not_Found {
            get {
                return ResourceManager.GetString("Printer_Address_Not_Found", resourceCulture);
            }
        }
        
        internal static string ProductionOrderFailedGenerate {
            get {
                return ResourceManager.GetString("ProductionOrderFailedGenerate", resourceCulture);
            }
        }
        
        internal static string ProductionOrderLineHasOutstandingBatchProcesses {
            get {
                return ResourceManager.GetString("ProductionOrderLineHasOutstandingBatchProcesses", resourceCulture);
            }
        }
        
        internal static string ShortDateString {
            get {
                return ResourceManager.GetString("ShortDateString", resourceCulture);
            }
        }
        
        internal static string Split_Pallet_Created_Log {
            get {
                return ResourceManager.GetString("Split_Pallet_Created_Log", resourceCulture);
            }
        }
        
        internal static string Split_Pallet_Mixed_Product {
            get {
                return ResourceManager.GetString("Split_Pallet_Mixed_Product", resourceCulture);
            }
        }
        
        internal static string Split_Pallet_Off_Stock {
            get {
                return ResourceManager.GetString("Split_Pallet_Off_Stock", resourceCulture);
            }
        }
        
        internal static string Split_Pallet_Removed_Log {
            get {
                return ResourceManager.GetString("Split_Pallet_Removed_Log", resourceCulture);
            }
        }
        
        internal static string Split_Pallet_Title {
            get {
                return ResourceManager.GetString("Split_Pallet_Title", resourceCulture);
            }
        }
        
        internal static string Split_Pallet_To_Little {
            get {
                return ResourceManager.GetString("Split_Pallet_To_Little", resourceCulture);
            }
        }
        
        internal static string Split_Pallet_Too_Much {
            get {
                return ResourceManager.GetString("Split_Pallet_Too_Much", resourceCulture);
            }
        }
        
        internal static string SplitProductionOrder_UpdateError {
            get {
                return ResourceManager.GetString("SplitProductionOrder_UpdateError", resourceCulture);
            }
        }
        
        internal static string SubscriptionKeyMissing {
            get {
                return ResourceManager.GetString("SubscriptionKeyMissing", resourceCulture);
            }
        }
        
        internal static string Temperature_Alert_Already_Exists {
            get {
                return ResourceManager.GetString("Temperature_Alert_Already_Exists", resourceCulture);
            }
        }
        
        internal static string TrayPallet_Stock_Used_Pallet_Creation {
            get {
                return ResourceManager.GetString("TrayPallet_Stock_Used_Pallet_Creation", resourceCulture);
            }
        }
        
        internal static string TrayPallet_Stock_Used_Pallet_Creation_Additional {
            get {
                return ResourceManager.GetString("TrayPallet_Stock_Used_Pallet_Creation_Additional", resourceCulture);
            }
        }
        
        internal static string ValueNotUnique {
            get {
                return ResourceManager.GetString("ValueNotUnique", resourceCulture);
            }
        }
        
        internal static string WebServiceError {
            get {
                return ResourceManager.GetString("WebServiceError", resourceCulture);
            }
        }
    }
}

#pragma warning restore 1591
