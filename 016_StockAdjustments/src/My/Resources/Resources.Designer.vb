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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Stock_Adjustments.Strings", GetType(Strings).Assembly)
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
        
        Friend Shared ReadOnly Property CannotTransferQuantityOfZero() As String
            Get
                Return ResourceManager.GetString("CannotTransferQuantityOfZero", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CannotTransferQuantityTooHigh() As String
            Get
                Return ResourceManager.GetString("CannotTransferQuantityTooHigh", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CannotTransferQuantityTooHighCaption() As String
            Get
                Return ResourceManager.GetString("CannotTransferQuantityTooHighCaption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CannotTransferQuantiyOfZeroCaption() As String
            Get
                Return ResourceManager.GetString("CannotTransferQuantiyOfZeroCaption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CompatibleFailReasonDifferentOrigin() As String
            Get
                Return ResourceManager.GetString("CompatibleFailReasonDifferentOrigin", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CompatibleFailReasonDifferentProduct() As String
            Get
                Return ResourceManager.GetString("CompatibleFailReasonDifferentProduct", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property EnterAValidNumber() As String
            Get
                Return ResourceManager.GetString("EnterAValidNumber", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property EnterAValidNumberCaption() As String
            Get
                Return ResourceManager.GetString("EnterAValidNumberCaption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property NonConsignmentPalletWarning() As String
            Get
                Return ResourceManager.GetString("NonConsignmentPalletWarning", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property NonConsignmentPalletWarning_Caption() As String
            Get
                Return ResourceManager.GetString("NonConsignmentPalletWarning_Caption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property PalletBookedInDate_CannotMoveBackwards() As String
            Get
                Return ResourceManager.GetString("PalletBookedInDate_CannotMoveBackwards", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property PalletBookedInDate_CannotMoveForward() As String
            Get
                Return ResourceManager.GetString("PalletBookedInDate_CannotMoveForward", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property PalletBookedInDate_CannotMoveTwice() As String
            Get
                Return ResourceManager.GetString("PalletBookedInDate_CannotMoveTwice", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property PalletBookedInDateAdjustmentLog() As String
            Get
                Return ResourceManager.GetString("PalletBookedInDateAdjustmentLog", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property PalletBookedInDateAdjustmentTask() As String
            Get
                Return ResourceManager.GetString("PalletBookedInDateAdjustmentTask", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property PalletNotFound() As String
            Get
                Return ResourceManager.GetString("PalletNotFound", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property PalletNotFoundCaption() As String
            Get
                Return ResourceManager.GetString("PalletNotFoundCaption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property PalletOfStock() As String
            Get
                Return ResourceManager.GetString("PalletOfStock", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property PalletOfStockCaption() As String
            Get
                Return ResourceManager.GetString("PalletOfStockCaption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property PalletsNotCompatible() As String
            Get
                Return ResourceManager.GetString("PalletsNotCompatible", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property PalletsNotCompatibleCaption() As String
            Get
                Return ResourceManager.GetString("PalletsNotCompatibleCaption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property PalletTransferQuantityFromLogNotes() As String
            Get
                Return ResourceManager.GetString("PalletTransferQuantityFromLogNotes", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property PalletTransferQuantityFromLogTask() As String
            Get
                Return ResourceManager.GetString("PalletTransferQuantityFromLogTask", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property PalletTransferQuantityToLogNotes() As String
            Get
                Return ResourceManager.GetString("PalletTransferQuantityToLogNotes", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property PalletTransferQuantityToLogTask() As String
            Get
                Return ResourceManager.GetString("PalletTransferQuantityToLogTask", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property PleaseReenterCredentials() As String
            Get
                Return ResourceManager.GetString("PleaseReenterCredentials", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Save_Failed() As String
            Get
                Return ResourceManager.GetString("Save_Failed", resourceCulture)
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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Stock_Adjustments.Resources", GetType(Resources).Assembly)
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
        Friend ReadOnly Property Edit() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Edit", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Excel() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Excel", resourceCulture)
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
        Friend ReadOnly Property OrangeLight() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("OrangeLight", resourceCulture)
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
        Friend ReadOnly Property printpreview() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("printpreview", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property recsave() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("recsave", resourceCulture)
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
