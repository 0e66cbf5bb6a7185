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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Product_Maintenance.Strings", GetType(Strings).Assembly)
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
        '''  Looks up a localized string similar to You have specifed this as a bin item. Bin items must be given a quantity/weight and should be measured in kilos. Are you sure you want this item to be measured in pieces?.
        '''</summary>
        Friend Shared ReadOnly Property Bin_Item_Not_In_Kilos_Body() As String
            Get
                Return ResourceManager.GetString("Bin_Item_Not_In_Kilos_Body", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to You have specifed this as a bulk item which should be measured in kilos, but its units of measure are set to pieces. Items are usually measured in a weight instead of in pieces. Are you sure you want this item to be measured in pieces?.
        '''</summary>
        Friend Shared ReadOnly Property Bulk_Item_Not_In_Kilos_Body() As String
            Get
                Return ResourceManager.GetString("Bulk_Item_Not_In_Kilos_Body", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Copy.
        '''</summary>
        Friend Shared ReadOnly Property Copy() As String
            Get
                Return ResourceManager.GetString("Copy", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to This action will permanently delete the attributes from this record. Are you sure you want to proceed?.
        '''</summary>
        Friend Shared ReadOnly Property Copy_Attributes_Body() As String
            Get
                Return ResourceManager.GetString("Copy_Attributes_Body", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Your action will permanently delete the record of this item. Do you want to proceed?.
        '''</summary>
        Friend Shared ReadOnly Property DeleteConfirm() As String
            Get
                Return ResourceManager.GetString("DeleteConfirm", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Delete Confirmation.
        '''</summary>
        Friend Shared ReadOnly Property DeleteConfirm_Title() As String
            Get
                Return ResourceManager.GetString("DeleteConfirm_Title", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Finished Product.
        '''</summary>
        Friend Shared ReadOnly Property Finished_Product() As String
            Get
                Return ResourceManager.GetString("Finished_Product", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to UoM Confirmation.
        '''</summary>
        Friend Shared ReadOnly Property Item_Not_In_Kilos_Caption() As String
            Get
                Return ResourceManager.GetString("Item_Not_In_Kilos_Caption", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to New Packaging Product.
        '''</summary>
        Friend Shared ReadOnly Property New_Packaging_Product() As String
            Get
                Return ResourceManager.GetString("New_Packaging_Product", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to No check boxes selected.
        '''</summary>
        Friend Shared ReadOnly Property No_Checks_Selected() As String
            Get
                Return ResourceManager.GetString("No_Checks_Selected", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to None.
        '''</summary>
        Friend Shared ReadOnly Property None() As String
            Get
                Return ResourceManager.GetString("None", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Raw Material.
        '''</summary>
        Friend Shared ReadOnly Property Raw_Material() As String
            Get
                Return ResourceManager.GetString("Raw_Material", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
