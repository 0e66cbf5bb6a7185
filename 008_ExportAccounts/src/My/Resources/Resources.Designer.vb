Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "16.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Export_Accounts.Strings", GetType(Strings).Assembly)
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
        
        Friend Shared ReadOnly Property CSV_File_Created_Body() As String
            Get
                Return ResourceManager.GetString("CSV_File_Created_Body", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CSV_File_Created_Caption() As String
            Get
                Return ResourceManager.GetString("CSV_File_Created_Caption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CSV_File_Error_Reason_Body() As String
            Get
                Return ResourceManager.GetString("CSV_File_Error_Reason_Body", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CSV_Invoice_Type() As String
            Get
                Return ResourceManager.GetString("CSV_Invoice_Type", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Customer_Invoice_Frequency_Daily() As String
            Get
                Return ResourceManager.GetString("Customer_Invoice_Frequency_Daily", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Customer_Invoice_Frequency_Monthly() As String
            Get
                Return ResourceManager.GetString("Customer_Invoice_Frequency_Monthly", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Customer_Invoice_Frequency_Monthly_Reset_Body() As String
            Get
                Return ResourceManager.GetString("Customer_Invoice_Frequency_Monthly_Reset_Body", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Customer_Invoice_Frequency_Monthly_Reset_Caption() As String
            Get
                Return ResourceManager.GetString("Customer_Invoice_Frequency_Monthly_Reset_Caption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Customer_Invoice_Frequency_Weekly() As String
            Get
                Return ResourceManager.GetString("Customer_Invoice_Frequency_Weekly", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Customer_Invoice_Frequency_Weekly_Start_Date_Body() As String
            Get
                Return ResourceManager.GetString("Customer_Invoice_Frequency_Weekly_Start_Date_Body", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Customer_Invoice_Frequency_Weekly_Start_Date_Caption() As String
            Get
                Return ResourceManager.GetString("Customer_Invoice_Frequency_Weekly_Start_Date_Caption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Export_Complete() As String
            Get
                Return ResourceManager.GetString("Export_Complete", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Export_Failed_Body() As String
            Get
                Return ResourceManager.GetString("Export_Failed_Body", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Export_Failed_Caption() As String
            Get
                Return ResourceManager.GetString("Export_Failed_Caption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Exported() As String
            Get
                Return ResourceManager.GetString("Exported", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Field_Labour_Crop_Delete_Body() As String
            Get
                Return ResourceManager.GetString("Field_Labour_Crop_Delete_Body", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Field_Labour_Crop_Delete_Caption() As String
            Get
                Return ResourceManager.GetString("Field_Labour_Crop_Delete_Caption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Field_Labour_Crop_New() As String
            Get
                Return ResourceManager.GetString("Field_Labour_Crop_New", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Field_Labour_Detail_Delete_Body() As String
            Get
                Return ResourceManager.GetString("Field_Labour_Detail_Delete_Body", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Field_Labour_Detail_Delete_Caption() As String
            Get
                Return ResourceManager.GetString("Field_Labour_Detail_Delete_Caption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Field_Labour_Detail_Exported_Body() As String
            Get
                Return ResourceManager.GetString("Field_Labour_Detail_Exported_Body", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Field_Labour_Detail_Exported_Caption() As String
            Get
                Return ResourceManager.GetString("Field_Labour_Detail_Exported_Caption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Field_Labour_Detail_User_Start_Stop_Times_Outside_Parameters_Body() As String
            Get
                Return ResourceManager.GetString("Field_Labour_Detail_User_Start_Stop_Times_Outside_Parameters_Body", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Field_Labour_Detail_User_Start_Stop_Times_Outside_Parameters_Caption() As String
            Get
                Return ResourceManager.GetString("Field_Labour_Detail_User_Start_Stop_Times_Outside_Parameters_Caption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Field_Labour_External_Name_Code_Body() As String
            Get
                Return ResourceManager.GetString("Field_Labour_External_Name_Code_Body", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Field_Labour_External_Name_Code_Caption() As String
            Get
                Return ResourceManager.GetString("Field_Labour_External_Name_Code_Caption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Field_Labour_Person_StartTime_After_Job_StartTime_Body() As String
            Get
                Return ResourceManager.GetString("Field_Labour_Person_StartTime_After_Job_StartTime_Body", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Field_Labour_Person_StartTime_After_Job_StartTime_Caption() As String
            Get
                Return ResourceManager.GetString("Field_Labour_Person_StartTime_After_Job_StartTime_Caption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Field_Labour_Person_StartTime_Before_Job_StartTime_Body() As String
            Get
                Return ResourceManager.GetString("Field_Labour_Person_StartTime_Before_Job_StartTime_Body", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Field_Labour_Person_StartTime_Before_Job_StartTime_Caption() As String
            Get
                Return ResourceManager.GetString("Field_Labour_Person_StartTime_Before_Job_StartTime_Caption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Field_Labour_Person_StopTime_After_Job_StopTime_Body() As String
            Get
                Return ResourceManager.GetString("Field_Labour_Person_StopTime_After_Job_StopTime_Body", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Field_Labour_Person_StopTime_After_Job_StopTime_Caption() As String
            Get
                Return ResourceManager.GetString("Field_Labour_Person_StopTime_After_Job_StopTime_Caption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Field_Labour_Person_StopTime_Before_Job_StartTime_Body() As String
            Get
                Return ResourceManager.GetString("Field_Labour_Person_StopTime_Before_Job_StartTime_Body", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Field_Labour_Person_StopTime_Before_Job_StartTime_Caption() As String
            Get
                Return ResourceManager.GetString("Field_Labour_Person_StopTime_Before_Job_StartTime_Caption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Field_Labour_Process_Saved_Body() As String
            Get
                Return ResourceManager.GetString("Field_Labour_Process_Saved_Body", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Field_Labour_Process_Saved_Caption() As String
            Get
                Return ResourceManager.GetString("Field_Labour_Process_Saved_Caption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Field_Labour_Rig_Delete_Body() As String
            Get
                Return ResourceManager.GetString("Field_Labour_Rig_Delete_Body", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Field_Labour_Rig_Delete_Caption() As String
            Get
                Return ResourceManager.GetString("Field_Labour_Rig_Delete_Caption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Field_Labour_Rig_New() As String
            Get
                Return ResourceManager.GetString("Field_Labour_Rig_New", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Field_Labour_StopTime_Before_StartTime_Body() As String
            Get
                Return ResourceManager.GetString("Field_Labour_StopTime_Before_StartTime_Body", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Field_Labour_StopTime_Before_StartTime_Caption() As String
            Get
                Return ResourceManager.GetString("Field_Labour_StopTime_Before_StartTime_Caption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Field_Labour_Task_Delete_Body() As String
            Get
                Return ResourceManager.GetString("Field_Labour_Task_Delete_Body", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Field_Labour_Task_Delete_Caption() As String
            Get
                Return ResourceManager.GetString("Field_Labour_Task_Delete_Caption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Field_Labour_Task_New() As String
            Get
                Return ResourceManager.GetString("Field_Labour_Task_New", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Field_Labour_Today_Edit_Body() As String
            Get
                Return ResourceManager.GetString("Field_Labour_Today_Edit_Body", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Field_Labour_Today_Edit_Caption() As String
            Get
                Return ResourceManager.GetString("Field_Labour_Today_Edit_Caption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Integration_body() As String
            Get
                Return ResourceManager.GetString("Integration_body", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property License_Body() As String
            Get
                Return ResourceManager.GetString("License_Body", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property License_Caption() As String
            Get
                Return ResourceManager.GetString("License_Caption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Missing_CustomerCode() As String
            Get
                Return ResourceManager.GetString("Missing_CustomerCode", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Missing_External_VAT_Code() As String
            Get
                Return ResourceManager.GetString("Missing_External_VAT_Code", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Missing_HaulierCode() As String
            Get
                Return ResourceManager.GetString("Missing_HaulierCode", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Missing_Product_Shortname() As String
            Get
                Return ResourceManager.GetString("Missing_Product_Shortname", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Missing_ProductCode() As String
            Get
                Return ResourceManager.GetString("Missing_ProductCode", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Missing_ProductCode_Nominal() As String
            Get
                Return ResourceManager.GetString("Missing_ProductCode_Nominal", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Missing_SupplierCode() As String
            Get
                Return ResourceManager.GetString("Missing_SupplierCode", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Missing_VAT_Code_On_Product() As String
            Get
                Return ResourceManager.GetString("Missing_VAT_Code_On_Product", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Pay_Roll() As String
            Get
                Return ResourceManager.GetString("Pay_Roll", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property POD_Unit_Price_Zero_Body() As String
            Get
                Return ResourceManager.GetString("POD_Unit_Price_Zero_Body", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property POD_Unit_Price_Zero_Caption() As String
            Get
                Return ResourceManager.GetString("POD_Unit_Price_Zero_Caption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Sage_Message_Comment_1() As String
            Get
                Return ResourceManager.GetString("Sage_Message_Comment_1", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Sage_Message_Comment_2() As String
            Get
                Return ResourceManager.GetString("Sage_Message_Comment_2", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Sage_Message_Description() As String
            Get
                Return ResourceManager.GetString("Sage_Message_Description", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Sage_Message_Stock_Code() As String
            Get
                Return ResourceManager.GetString("Sage_Message_Stock_Code", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Security_Check_Body() As String
            Get
                Return ResourceManager.GetString("Security_Check_Body", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Security_Check_Caption() As String
            Get
                Return ResourceManager.GetString("Security_Check_Caption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Security_Startup_Body() As String
            Get
                Return ResourceManager.GetString("Security_Startup_Body", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Security_Startup_Caption() As String
            Get
                Return ResourceManager.GetString("Security_Startup_Caption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property XML_File_Created_Body() As String
            Get
                Return ResourceManager.GetString("XML_File_Created_Body", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property XML_File_Created_Caption() As String
            Get
                Return ResourceManager.GetString("XML_File_Created_Caption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property XML_File_Error_Reason_Body() As String
            Get
                Return ResourceManager.GetString("XML_File_Error_Reason_Body", resourceCulture)
            End Get
        End Property
    End Class
End Namespace

Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "16.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources
        
        Private resourceMan As Global.System.Resources.ResourceManager
        
        Private resourceCulture As Global.System.Globalization.CultureInfo
        
        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Export_Accounts.Resources", GetType(Resources).Assembly)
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
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Add() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Add", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Delete() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Delete", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property delete_cross() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("delete_cross", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property delete_cross2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("delete_cross2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property DispatchesPNG24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("DispatchesPNG24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Edit() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Edit", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property GreenLight() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GreenLight", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property GreenLight_Left() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GreenLight_Left", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property GreenLight_Right() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GreenLight_Right", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property GreenTick() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GreenTick", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property print() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("print", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property RedCross() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RedCross", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property RedLight() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RedLight", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property RedLight_Left() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RedLight_Left", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property RedLight_Right() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RedLight_Right", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Refresh() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Refresh", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property save_small() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("save_small", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Search() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Search", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
