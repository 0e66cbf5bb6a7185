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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("QA_Checks.Strings", GetType(Strings).Assembly)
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
        '''  Looks up a localized string similar to Reason text.
        '''</summary>
        Friend Shared ReadOnly Property Amber_Override_Reason() As String
            Get
                Return ResourceManager.GetString("Amber_Override_Reason", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Amber Status has been overridden to Green. &lt;BR&gt;User name: {0} has authorised override for Goods Removal for &lt;BR&gt;&lt;BR&gt;Pallet type: {1} {19}Product Status: Active {19}&lt;BR&gt;PO Number: {2}.&lt;BR&gt;&lt;BR&gt;Delivery Number: {3}. {19}&lt;BR&gt;Issue Number: {4}.{19}&lt;BR&gt;&lt;BR&gt;Pallet Number For Customer Databases: {5}.{19}&lt;BR&gt;Customer name: {6}.&lt;BR&gt;&lt;BR&gt;Item number: {7}.{19}&lt;BR&gt;Item Description: {8}.{19}&lt;BR&gt;Item Group: {9}.{19}&lt;BR&gt;&lt;BR&gt;Goods Out Reason Code: {10}.{19}&lt;BR&gt;&lt;BR&gt;Pallet Site Code: {11}. &lt;BR&gt;Pallet Area: {12}. &lt;BR&gt;Pallet Aisl [rest of string was truncated]&quot;;.
        '''</summary>
        Friend Shared ReadOnly Property Amber_QA_Override_Email_Body_Pallet_Desc() As String
            Get
                Return ResourceManager.GetString("Amber_QA_Override_Email_Body_Pallet_Desc", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Customer:{4}.
        '''</summary>
        Friend Shared ReadOnly Property Amber_QA_Override_Email_Body_Product() As String
            Get
                Return ResourceManager.GetString("Amber_QA_Override_Email_Body_Product", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Product Code:{3}.
        '''</summary>
        Friend Shared ReadOnly Property Amber_QA_Override_Email_Body_Product_Code() As String
            Get
                Return ResourceManager.GetString("Amber_QA_Override_Email_Body_Product_Code", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Quantity Picked:{1} / {2}
        '''.
        '''</summary>
        Friend Shared ReadOnly Property Amber_QA_Override_Email_Body_Quantity() As String
            Get
                Return ResourceManager.GetString("Amber_QA_Override_Email_Body_Quantity", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Error.
        '''</summary>
        Friend Shared ReadOnly Property ErrorTitle() As String
            Get
                Return ResourceManager.GetString("ErrorTitle", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Camera Active - Tap to Stop.
        '''</summary>
        Friend Shared ReadOnly Property Camera_Active_Start() As String
            Get
                Return ResourceManager.GetString("Camera_Active_Start", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Camera Off - Tap to Start.
        '''</summary>
        Friend Shared ReadOnly Property Camera_Not_Active_Stop() As String
            Get
                Return ResourceManager.GetString("Camera_Not_Active_Stop", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Camera.
        '''</summary>
        Friend Shared ReadOnly Property Camera_Title() As String
            Get
                Return ResourceManager.GetString("Camera_Title", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Capture Image.
        '''</summary>
        Friend Shared ReadOnly Property Capture_Image() As String
            Get
                Return ResourceManager.GetString("Capture_Image", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up the localized cheat sheet text for boolean values.
        '''</summary>
        Friend Shared ReadOnly Property CheatSheetBooleanValues() As String
            Get
                Return ResourceManager.GetString("CheatSheetBooleanValues", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up the localized cheat sheet text for numeric values.
        '''</summary>
        Friend Shared ReadOnly Property CheatSheetNumericValues() As String
            Get
                Return ResourceManager.GetString("CheatSheetNumericValues", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Enter/Scan Packaging Number.
        '''</summary>
        Friend Shared ReadOnly Property Enter_Packaging_Number() As String
            Get
                Return ResourceManager.GetString("Enter_Packaging_Number", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Please enter your password.
        '''</summary>
        Friend Shared ReadOnly Property EnterPasswordBody() As String
            Get
                Return ResourceManager.GetString("EnterPasswordBody", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Enter Password.
        '''</summary>
        Friend Shared ReadOnly Property EnterPasswordCaption() As String
            Get
                Return ResourceManager.GetString("EnterPasswordCaption", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Override not authorised, Please enter a vaild reason to authorise a QA Check with a Status of amber.
        '''</summary>
        Friend Shared ReadOnly Property EnterReasonBody() As String
            Get
                Return ResourceManager.GetString("EnterReasonBody", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Invalid Reason.
        '''</summary>
        Friend Shared ReadOnly Property EnterReasonCaption() As String
            Get
                Return ResourceManager.GetString("EnterReasonCaption", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Please enter your username.
        '''</summary>
        Friend Shared ReadOnly Property EnterUsernameBody() As String
            Get
                Return ResourceManager.GetString("EnterUsernameBody", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Enter Username.
        '''</summary>
        Friend Shared ReadOnly Property EnterUsernameCaption() As String
            Get
                Return ResourceManager.GetString("EnterUsernameCaption", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to From Camera.
        '''</summary>
        Friend Shared ReadOnly Property From_Camera() As String
            Get
                Return ResourceManager.GetString("From_Camera", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Incorrect user name or password.
        '''</summary>
        Friend Shared ReadOnly Property IncorrectPasswordBody() As String
            Get
                Return ResourceManager.GetString("IncorrectPasswordBody", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Invalid User.
        '''</summary>
        Friend Shared ReadOnly Property IncorrectPasswordCaption() As String
            Get
                Return ResourceManager.GetString("IncorrectPasswordCaption", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Invalid.
        '''</summary>
        Friend Shared ReadOnly Property Invalid() As String
            Get
                Return ResourceManager.GetString("Invalid", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Invalid Item.
        '''</summary>
        Friend Shared ReadOnly Property Invalid_Item() As String
            Get
                Return ResourceManager.GetString("Invalid_Item", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to User account type is not valid.  Please contact the Administrator..
        '''</summary>
        Friend Shared ReadOnly Property InvalidUserAccountTypeBody() As String
            Get
                Return ResourceManager.GetString("InvalidUserAccountTypeBody", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Invalid Account Type.
        '''</summary>
        Friend Shared ReadOnly Property InvalidUserAccountTypeCaption() As String
            Get
                Return ResourceManager.GetString("InvalidUserAccountTypeCaption", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to No Item Found.
        '''</summary>
        Friend Shared ReadOnly Property No_Item_Found() As String
            Get
                Return ResourceManager.GetString("No_Item_Found", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to There is currently no matching qa checks available.
        '''</summary>
        Friend Shared ReadOnly Property No_QA_Checks() As String
            Get
                Return ResourceManager.GetString("No_QA_Checks", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to No QA Checks.
        '''</summary>
        Friend Shared ReadOnly Property No_QA_Checks_Title() As String
            Get
                Return ResourceManager.GetString("No_QA_Checks_Title", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to You do not have permission to perform this task.
        '''</summary>
        Friend Shared ReadOnly Property NotInRole_Body() As String
            Get
                Return ResourceManager.GetString("NotInRole_Body", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Permission Denied.
        '''</summary>
        Friend Shared ReadOnly Property NotInRole_Caption() As String
            Get
                Return ResourceManager.GetString("NotInRole_Caption", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Packaging Checks.
        '''</summary>
        Friend Shared ReadOnly Property Packaging_Checks() As String
            Get
                Return ResourceManager.GetString("Packaging_Checks", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Perform QA Check.
        '''</summary>
        Friend Shared ReadOnly Property Perform_QA_Check() As String
            Get
                Return ResourceManager.GetString("Perform_QA_Check", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Checker&apos;s Signature is missing.
        '''</summary>
        Friend Shared ReadOnly Property QA_Check_SignatureMissing_Body() As String
            Get
                Return ResourceManager.GetString("QA_Check_SignatureMissing_Body", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Missing Checker Signature.
        '''</summary>
        Friend Shared ReadOnly Property QA_Check_SignatureMissing_Caption() As String
            Get
                Return ResourceManager.GetString("QA_Check_SignatureMissing_Caption", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to QA Check has been overridden from amber to green.  Username: {0}. &lt;BR&gt; User has authorised status override approval for Goods to Paid.{9}&lt;BR&gt;Check Answer Reference Id: {1}.{9}&lt;BR&gt;PO Number: {2}.{9}&lt;BR&gt;&lt;BR&gt;Delivery Number: {3}.{9}&lt;BR&gt;Issue Number: {4}.{9}&lt;BR&gt;&lt;BR&gt;Pallet Number: {5}.{9}&lt;BR&gt;&lt;BR&gt;Product Origin: {6}.{9}.
        '''</summary>
        Friend Shared ReadOnly Property QAOverrideHistoryNotes() As String
            Get
                Return ResourceManager.GetString("QAOverrideHistoryNotes", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to QA Override to Green.
        '''</summary>
        Friend Shared ReadOnly Property QAOverrideHistoryTask() As String
            Get
                Return ResourceManager.GetString("QAOverrideHistoryTask", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Please enter a valid reason.
        '''</summary>
        Friend Shared ReadOnly Property Reason_Text_Missing_Body() As String
            Get
                Return ResourceManager.GetString("Reason_Text_Missing_Body", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Reason Text Missing.
        '''</summary>
        Friend Shared ReadOnly Property Reason_Text_Missing_Caption() As String
            Get
                Return ResourceManager.GetString("Reason_Text_Missing_Caption", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Redo checks from scratch will have all numeric values reset back to 0 or Null and Boolean values set to False / Off..
        '''</summary>
        Friend Shared ReadOnly Property ReplaceAllCalcCounts() As String
            Get
                Return ResourceManager.GetString("ReplaceAllCalcCounts", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Replace All Answers.
        '''</summary>
        Friend Shared ReadOnly Property ReplaceAllCalcCounts_Title() As String
            Get
                Return ResourceManager.GetString("ReplaceAllCalcCounts_Title", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Save Failed.
        '''</summary>
        Friend Shared ReadOnly Property Save_Failed() As String
            Get
                Return ResourceManager.GetString("Save_Failed", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
