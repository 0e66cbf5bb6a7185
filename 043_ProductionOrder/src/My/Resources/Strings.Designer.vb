Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "16.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()> _
    Friend Class Strings
        
        Private Shared resourceMan As Global.System.Resources.ResourceManager
        
        Private Shared resourceCulture As Global.System.Globalization.CultureInfo
        
        <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
        Friend Sub New()
            MyBase.New
        End Sub
        
        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Production_Order.Strings", GetType(Strings).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        Friend Shared ReadOnly Property Belbevik_Product_Code_Body() As String
            Get
                Return ResourceManager.GetString("Belbevik_Product_Code_Body", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Belbevik_Product_Code_Caption() As String
            Get
                Return ResourceManager.GetString("Belbevik_Product_Code_Caption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Batch_Pending_Body() As String
            Get
                Return ResourceManager.GetString("Batch_Pending_Body", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Batch_Pending_Caption() As String
            Get
                Return ResourceManager.GetString("Batch_Pending_Caption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property BOM_Not_Completed_Properly_Body() As String
            Get
                Return ResourceManager.GetString("BOM_Not_Completed_Properly_Body", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property BOM_Not_Completed_Properly_Caption() As String
            Get
                Return ResourceManager.GetString("BOM_Not_Completed_Properly_Caption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property BOM_Packaging_New() As String
            Get
                Return ResourceManager.GetString("BOM_Packaging_New", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property BOM_Packaging_Selection_Missing_Body() As String
            Get
                Return ResourceManager.GetString("BOM_Packaging_Selection_Missing_Body", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property BOM_Packaging_Selection_Missing_Caption() As String
            Get
                Return ResourceManager.GetString("BOM_Packaging_Selection_Missing_Caption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Data_Grid_Text_To_Numeric_Error_Body() As String
            Get
                Return ResourceManager.GetString("Data_Grid_Text_To_Numeric_Error_Body", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Data_Grid_Text_To_Numeric_Error_Caption() As String
            Get
                Return ResourceManager.GetString("Data_Grid_Text_To_Numeric_Error_Caption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Delete_Production_Order_Body() As String
            Get
                Return ResourceManager.GetString("Delete_Production_Order_Body", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Delete_Production_Order_Caption() As String
            Get
                Return ResourceManager.GetString("Delete_Production_Order_Caption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DisplayType() As String
            Get
                Return ResourceManager.GetString("DisplayType", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ErrorTitle() As String
            Get
                Return ResourceManager.GetString("ErrorTitle", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property InvalidProductBody() As String
            Get
                Return ResourceManager.GetString("InvalidProductBody", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property InvalidProductCaption() As String
            Get
                Return ResourceManager.GetString("InvalidProductCaption", resourceCulture)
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
        
        Friend Shared ReadOnly Property None() As String
            Get
                Return ResourceManager.GetString("None", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Order_Number_Body() As String
            Get
                Return ResourceManager.GetString("Order_Number_Body", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Order_Number_Caption() As String
            Get
                Return ResourceManager.GetString("Order_Number_Caption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Pallet_Count_Higher_Than_Production_Order_Body() As String
            Get
                Return ResourceManager.GetString("Pallet_Count_Higher_Than_Production_Order_Body", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Pallet_Count_Higher_Than_Production_Order_Caption() As String
            Get
                Return ResourceManager.GetString("Pallet_Count_Higher_Than_Production_Order_Caption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Pallet_With_Zero_Qty_Detected_Body() As String
            Get
                Return ResourceManager.GetString("Pallet_With_Zero_Qty_Detected_Body", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Pallet_With_Zero_Qty_Detected_Caption() As String
            Get
                Return ResourceManager.GetString("Pallet_With_Zero_Qty_Detected_Caption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Production_Not_Complete_Body() As String
            Get
                Return ResourceManager.GetString("Production_Not_Complete_Body", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Production_Not_Complete_Caption() As String
            Get
                Return ResourceManager.GetString("Production_Not_Complete_Caption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Production_Order_Status_Cancelled_Sales_Line_Body() As String
            Get
                Return ResourceManager.GetString("Production_Order_Status_Cancelled_Sales_Line_Body", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Production_Order_Status_Cancelled_Sales_Line_Caption() As String
            Get
                Return ResourceManager.GetString("Production_Order_Status_Cancelled_Sales_Line_Caption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Production_Order_Status_Cancelled_Sales_Line_Not_Allowed_Body() As String
            Get
                Return ResourceManager.GetString("Production_Order_Status_Cancelled_Sales_Line_Not_Allowed_Body", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Production_Order_Status_Cancelled_Sales_Line_Not_Allowed_Caption() As String
            Get
                Return ResourceManager.GetString("Production_Order_Status_Cancelled_Sales_Line_Not_Allowed_Caption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ProductionOrderCannotCancelProducedQuantity() As String
            Get
                Return ResourceManager.GetString("ProductionOrderCannotCancelProducedQuantity", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ProductionOrderCannotCancelProducedQuantity_Caption() As String
            Get
                Return ResourceManager.GetString("ProductionOrderCannotCancelProducedQuantity_Caption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Save_Failed() As String
            Get
                Return ResourceManager.GetString("Save_Failed", resourceCulture)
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
        
        Friend Shared ReadOnly Property Zero_Produced_Body() As String
            Get
                Return ResourceManager.GetString("Zero_Produced_Body", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Zero_Produced_Caption() As String
            Get
                Return ResourceManager.GetString("Zero_Produced_Caption", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
