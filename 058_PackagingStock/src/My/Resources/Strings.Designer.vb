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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Packaging_Stock.Strings", GetType(Strings).Assembly)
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
        '''  Looks up a localized string similar to All Types.
        '''</summary>
        Friend Shared ReadOnly Property AllTypes() As String
            Get
                Return ResourceManager.GetString("AllTypes", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Confirm that you want to delete this item?.
        '''</summary>
        Friend Shared ReadOnly Property Confirm_Delete() As String
            Get
                Return ResourceManager.GetString("Confirm_Delete", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Confirm Delete.
        '''</summary>
        Friend Shared ReadOnly Property Confirm_Delete_Title() As String
            Get
                Return ResourceManager.GetString("Confirm_Delete_Title", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to No items are eligible to become allocations..
        '''</summary>
        Friend Shared ReadOnly Property Invalid_Packaging() As String
            Get
                Return ResourceManager.GetString("Invalid_Packaging", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to No Packaging.
        '''</summary>
        Friend Shared ReadOnly Property Invalid_Packaging_Title() As String
            Get
                Return ResourceManager.GetString("Invalid_Packaging_Title", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to You&apos;re allocating this before this move was completed.
        '''</summary>
        Friend Shared ReadOnly Property InvalidDate() As String
            Get
                Return ResourceManager.GetString("InvalidDate", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Invalid Date.
        '''</summary>
        Friend Shared ReadOnly Property InvalidDate_Title() As String
            Get
                Return ResourceManager.GetString("InvalidDate_Title", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to New Item.
        '''</summary>
        Friend Shared ReadOnly Property New_Item() As String
            Get
                Return ResourceManager.GetString("New_Item", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to There is no stock to edit.
        '''</summary>
        Friend Shared ReadOnly Property NoStockToEdit() As String
            Get
                Return ResourceManager.GetString("NoStockToEdit", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to No stock item selected.
        '''</summary>
        Friend Shared ReadOnly Property NoStockToEdit_Title() As String
            Get
                Return ResourceManager.GetString("NoStockToEdit_Title", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Packaging was allocated to line.
        '''</summary>
        Friend Shared ReadOnly Property Packaging_Stock_Allocated_Log_Event() As String
            Get
                Return ResourceManager.GetString("Packaging_Stock_Allocated_Log_Event", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Packaging was de-allocated to stock.
        '''</summary>
        Friend Shared ReadOnly Property Packaging_Stock_Deallocated_Log_Event() As String
            Get
                Return ResourceManager.GetString("Packaging_Stock_Deallocated_Log_Event", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Edited stock item.
        '''</summary>
        Friend Shared ReadOnly Property Packaging_Stock_Edited_Item_Log_Event() As String
            Get
                Return ResourceManager.GetString("Packaging_Stock_Edited_Item_Log_Event", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Edited stock item.  Changes were: .
        '''</summary>
        Friend Shared ReadOnly Property Packaging_Stock_Edited_Item_Log_Notes() As String
            Get
                Return ResourceManager.GetString("Packaging_Stock_Edited_Item_Log_Notes", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to No changes to stock item were made..
        '''</summary>
        Friend Shared ReadOnly Property Packaging_Stock_Edited_Item_Log_Notes_No_Changes() As String
            Get
                Return ResourceManager.GetString("Packaging_Stock_Edited_Item_Log_Notes_No_Changes", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Quantity Changed from: {0} to: {1}..
        '''</summary>
        Friend Shared ReadOnly Property Packaging_Stock_Edited_Item_Log_Notes_Quantity() As String
            Get
                Return ResourceManager.GetString("Packaging_Stock_Edited_Item_Log_Notes_Quantity", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Valid Date Changed from &quot;{0}&quot; to &quot;{1}&quot;..
        '''</summary>
        Friend Shared ReadOnly Property Packaging_Stock_Edited_Item_Log_Notes_Valid() As String
            Get
                Return ResourceManager.GetString("Packaging_Stock_Edited_Item_Log_Notes_Valid", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Valid To Changed from &quot;{0}&quot; to &quot;{1}&quot;..
        '''</summary>
        Friend Shared ReadOnly Property Packaging_Stock_Edited_Item_Log_Notes_ValidTo() As String
            Get
                Return ResourceManager.GetString("Packaging_Stock_Edited_Item_Log_Notes_ValidTo", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Packaging stock item was invalidated.
        '''</summary>
        Friend Shared ReadOnly Property Packaging_Stock_Invalidated_Item_Log_Event() As String
            Get
                Return ResourceManager.GetString("Packaging_Stock_Invalidated_Item_Log_Event", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to New Packaging stock item was added to the inventory.
        '''</summary>
        Friend Shared ReadOnly Property Packaging_Stock_New_Item_Log_Event() As String
            Get
                Return ResourceManager.GetString("Packaging_Stock_New_Item_Log_Event", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to The item {0} has failed QA and so cannot be allocated to the line. You can continue with allocation of the remaining valid quantity..
        '''</summary>
        Friend Shared ReadOnly Property QA_Check_Allocation_Fail() As String
            Get
                Return ResourceManager.GetString("QA_Check_Allocation_Fail", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to QA Check Fail.
        '''</summary>
        Friend Shared ReadOnly Property QA_Check_Fail_Title() As String
            Get
                Return ResourceManager.GetString("QA_Check_Fail_Title", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to This item will fail QA and so cannot be added to the inventory..
        '''</summary>
        Friend Shared ReadOnly Property QA_Check_New_Fail() As String
            Get
                Return ResourceManager.GetString("QA_Check_New_Fail", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Enter a reason for the QA check for this myforms.item..
        '''</summary>
        Friend Shared ReadOnly Property QA_Check_Prompt() As String
            Get
                Return ResourceManager.GetString("QA_Check_Prompt", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to QA Check.
        '''</summary>
        Friend Shared ReadOnly Property QA_Check_Prompt_Title() As String
            Get
                Return ResourceManager.GetString("QA_Check_Prompt_Title", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Reason Needed.
        '''</summary>
        Friend Shared ReadOnly Property Reason_Needed() As String
            Get
                Return ResourceManager.GetString("Reason_Needed", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to No Reason Entered.
        '''</summary>
        Friend Shared ReadOnly Property Reason_NotEntered() As String
            Get
                Return ResourceManager.GetString("Reason_NotEntered", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
