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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Label_Room_Checks.Strings", GetType(Strings).Assembly)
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
        '''  Looks up a localized string similar to Save Failed.
        '''</summary>
        Friend Shared ReadOnly Property AdditionalSaveFailedCaption() As String
            Get
                Return ResourceManager.GetString("AdditionalSaveFailedCaption", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to The information on the item in the pallet of check &apos;AUD033C&apos; could not be saved to the database. There is possibly a data or network error.  Details of which check items failed can be saved to a file and used to compare with the details on the saved checks, to work out what did not save.   Please try to re-save the record on the &apos;SAVED RECORD&apos; screen..
        '''</summary>
        Friend Shared ReadOnly Property AdditonalSaveFailedBody() As String
            Get
                Return ResourceManager.GetString("AdditonalSaveFailedBody", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Some of the checks on the &apos;Key Checks&apos; tab do not match the number of pallets. Please correct. If you are producing both pallets then all the checks should have been actioned..
        '''</summary>
        Friend Shared ReadOnly Property Checks_Do_Not_Match_Body() As String
            Get
                Return ResourceManager.GetString("Checks_Do_Not_Match_Body", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Check Availability.
        '''</summary>
        Friend Shared ReadOnly Property Checks_Do_Not_Match_Caption() As String
            Get
                Return ResourceManager.GetString("Checks_Do_Not_Match_Caption", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to The file for &apos;GS05&apos; GS05 04B label for fw film has been created on the Y:\KitchenLabels\2011 Labels PC\fw_strip_pink_transfordable.txt  This finished.
        '''</summary>
        Friend Shared ReadOnly Property File_Exported_Body() As String
            Get
                Return ResourceManager.GetString("File_Exported_Body", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to File Exported.
        '''</summary>
        Friend Shared ReadOnly Property File_Exported_Caption() As String
            Get
                Return ResourceManager.GetString("File_Exported_Caption", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to On the &apos;Key Checks&apos; tab check all the &apos;red&apos; grouped checks are completed OK. Only answer &apos;Yes&apos; to the final check after you have compared the film to the text document. Unchecked is meant to be a yes..
        '''</summary>
        Friend Shared ReadOnly Property Final_Check_Preprinted_Film_Body() As String
            Get
                Return ResourceManager.GetString("Final_Check_Preprinted_Film_Body", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Pre-printed Film Check.
        '''</summary>
        Friend Shared ReadOnly Property Final_Check_Preprinted_Film_Caption() As String
            Get
                Return ResourceManager.GetString("Final_Check_Preprinted_Film_Caption", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to First.
        '''</summary>
        Friend Shared ReadOnly Property FirstCaps() As String
            Get
                Return ResourceManager.GetString("FirstCaps", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to To save the &apos;First Check&apos; for this Group a signature is required to be entered into the Operative field..
        '''</summary>
        Friend Shared ReadOnly Property FirstSignatureRequiredBody() As String
            Get
                Return ResourceManager.GetString("FirstSignatureRequiredBody", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Operative Needed.
        '''</summary>
        Friend Shared ReadOnly Property FirstSignatureRequiredCaption() As String
            Get
                Return ResourceManager.GetString("FirstSignatureRequiredCaption", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to &apos;Pallet 1 First Labels&apos; confirmation signature needed on first label, Save Aborted!.
        '''</summary>
        Friend Shared ReadOnly Property Group1_Sig_Not_Blank_Body() As String
            Get
                Return ResourceManager.GetString("Group1_Sig_Not_Blank_Body", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Additional Checks Incomplete.
        '''</summary>
        Friend Shared ReadOnly Property Group1_Sig_Not_Blank_Caption() As String
            Get
                Return ResourceManager.GetString("Group1_Sig_Not_Blank_Caption", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Additional Checks Group 2 First Label, Save Aborted!.
        '''</summary>
        Friend Shared ReadOnly Property Group2_Sig_Not_Blank_Body() As String
            Get
                Return ResourceManager.GetString("Group2_Sig_Not_Blank_Body", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Additional Checks Incomplete.
        '''</summary>
        Friend Shared ReadOnly Property Group2_Sig_Not_Blank_Caption() As String
            Get
                Return ResourceManager.GetString("Group2_Sig_Not_Blank_Caption", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Additional Checks Group 3 Label 1 Signature Required, Save Aborted.
        '''</summary>
        Friend Shared ReadOnly Property Group3_Sig_Not_Blank_Body() As String
            Get
                Return ResourceManager.GetString("Group3_Sig_Not_Blank_Body", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Additional Checks Incomplete.
        '''</summary>
        Friend Shared ReadOnly Property Group3_Sig_Not_Blank_Caption() As String
            Get
                Return ResourceManager.GetString("Group3_Sig_Not_Blank_Caption", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to An image needs to be entered against the &apos;First Check&apos; and the &apos;Last Check&apos; of each group..
        '''</summary>
        Friend Shared ReadOnly Property ImageRequiredBody() As String
            Get
                Return ResourceManager.GetString("ImageRequiredBody", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Image Required.
        '''</summary>
        Friend Shared ReadOnly Property ImageRequiredCaption() As String
            Get
                Return ResourceManager.GetString("ImageRequiredCaption", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Independent Check successfully saved..
        '''</summary>
        Friend Shared ReadOnly Property IndependentCheckSaveSucsessfulBody() As String
            Get
                Return ResourceManager.GetString("IndependentCheckSaveSucsessfulBody", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Saved.
        '''</summary>
        Friend Shared ReadOnly Property IndependentCheckSaveSucsessfulCaption() As String
            Get
                Return ResourceManager.GetString("IndependentCheckSaveSucsessfulCaption", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to The &apos;Last&apos; label is the same as the &apos;First&apos;.
        '''</summary>
        Friend Shared ReadOnly Property Is_LastLabel_Same_As_First_Label_Body() As String
            Get
                Return ResourceManager.GetString("Is_LastLabel_Same_As_First_Label_Body", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Last Label Issued.
        '''</summary>
        Friend Shared ReadOnly Property Is_LastLabel_Same_As_First_Label_Caption() As String
            Get
                Return ResourceManager.GetString("Is_LastLabel_Same_As_First_Label_Caption", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to The &apos;Type of label wrapping&apos; has not been set for this reprint/label creation..
        '''</summary>
        Friend Shared ReadOnly Property LabelTypeNotSetBody() As String
            Get
                Return ResourceManager.GetString("LabelTypeNotSetBody", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Check Label Type.
        '''</summary>
        Friend Shared ReadOnly Property LabelTypeNotSetCaption() As String
            Get
                Return ResourceManager.GetString("LabelTypeNotSetCaption", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Last.
        '''</summary>
        Friend Shared ReadOnly Property LastCaps() As String
            Get
                Return ResourceManager.GetString("LastCaps", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Sorry, the current Access License is not associated with this system. Please see your system administrator to get this issue resolved..
        '''</summary>
        Friend Shared ReadOnly Property License_Body() As String
            Get
                Return ResourceManager.GetString("License_Body", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to No License.
        '''</summary>
        Friend Shared ReadOnly Property License_Caption() As String
            Get
                Return ResourceManager.GetString("License_Caption", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to No Header can be found for this record. the Record cannot be saved until the Header file is brought back..
        '''</summary>
        Friend Shared ReadOnly Property NoHeaderCannotBeSavedBody() As String
            Get
                Return ResourceManager.GetString("NoHeaderCannotBeSavedBody", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to No Header found.
        '''</summary>
        Friend Shared ReadOnly Property NoHeaderCannotBeSavedCaption() As String
            Get
                Return ResourceManager.GetString("NoHeaderCannotBeSavedCaption", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to The label template for this label combination could not be found. Please try re-loading the labels before proceeding.
        '''</summary>
        Friend Shared ReadOnly Property Record_Template_Not_Found_Body() As String
            Get
                Return ResourceManager.GetString("Record_Template_Not_Found_Body", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Record Template Not Found.
        '''</summary>
        Friend Shared ReadOnly Property Record_Template_Not_Found_Caption() As String
            Get
                Return ResourceManager.GetString("Record_Template_Not_Found_Caption", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to If a &apos;First Image&apos; is entered then you must enter a &apos;First Label&apos;.
        '''</summary>
        Friend Shared ReadOnly Property Sec2_FirstImage_NotBlank_Body() As String
            Get
                Return ResourceManager.GetString("Sec2_FirstImage_NotBlank_Body", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to &apos;First&apos; Label Needed.
        '''</summary>
        Friend Shared ReadOnly Property Sec2_FirstImage_NotBlank_Caption() As String
            Get
                Return ResourceManager.GetString("Sec2_FirstImage_NotBlank_Caption", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to &apos;Last Label&apos; confirmation signature is needed.
        '''</summary>
        Friend Shared ReadOnly Property Sec2_LastLabel_Sig_Not_Blank_Body() As String
            Get
                Return ResourceManager.GetString("Sec2_LastLabel_Sig_Not_Blank_Body", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Last Label Confirmation Needed.
        '''</summary>
        Friend Shared ReadOnly Property Sec2_LastLabel_Sig_Not_Blank_Caption() As String
            Get
                Return ResourceManager.GetString("Sec2_LastLabel_Sig_Not_Blank_Caption", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to &apos;First Label&apos; confirmation signature is needed.
        '''</summary>
        Friend Shared ReadOnly Property Sec2_Signature_1stLabel_NotBlank_Body() As String
            Get
                Return ResourceManager.GetString("Sec2_Signature_1stLabel_NotBlank_Body", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to First Label Confirmation Needed.
        '''</summary>
        Friend Shared ReadOnly Property Sec2_Signature_1stLabel_NotBlank_Caption() As String
            Get
                Return ResourceManager.GetString("Sec2_Signature_1stLabel_NotBlank_Caption", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Sorry, you do not have permission to make any changes here. Some access has been given for viewing purposes. Please contact a super user or a system administrator for further help or advice..
        '''</summary>
        Friend Shared ReadOnly Property Security_Check_Body() As String
            Get
                Return ResourceManager.GetString("Security_Check_Body", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Predefined Access.
        '''</summary>
        Friend Shared ReadOnly Property Security_Check_Caption() As String
            Get
                Return ResourceManager.GetString("Security_Check_Caption", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to This user does not have security for this record. Please ask a super user or an administrator to alter the permissions. Security permission 5 enables you to add or edit header records..
        '''</summary>
        Friend Shared ReadOnly Property Security_Startup_Body() As String
            Get
                Return ResourceManager.GetString("Security_Startup_Body", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Limited Access.
        '''</summary>
        Friend Shared ReadOnly Property Security_Startup_Caption() As String
            Get
                Return ResourceManager.GetString("Security_Startup_Caption", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to To save the line on &apos;Returns&apos; a signature is required in the &apos;Operative&apos; field.
        '''</summary>
        Friend Shared ReadOnly Property Sig_For_Returns_Not_Blank_Body() As String
            Get
                Return ResourceManager.GetString("Sig_For_Returns_Not_Blank_Body", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Returns Confirmation Needed.
        '''</summary>
        Friend Shared ReadOnly Property Sig_For_Returns_Not_Blank_Caption() As String
            Get
                Return ResourceManager.GetString("Sig_For_Returns_Not_Blank_Caption", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to &apos;Second Label&apos; confirmation signature is needed.
        '''</summary>
        Friend Shared ReadOnly Property Sig_Not_Blank_2nd_Label_Body() As String
            Get
                Return ResourceManager.GetString("Sig_Not_Blank_2nd_Label_Body", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Second Label Confirmation Needed.
        '''</summary>
        Friend Shared ReadOnly Property Sig_Not_Blank_2nd_Label_Caption() As String
            Get
                Return ResourceManager.GetString("Sig_Not_Blank_2nd_Label_Caption", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to AUD033C.
        '''</summary>
        Friend Shared ReadOnly Property strCheckNameAdditional() As String
            Get
                Return ResourceManager.GetString("strCheckNameAdditional", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to AUD065.
        '''</summary>
        Friend Shared ReadOnly Property strCheckNameHourly() As String
            Get
                Return ResourceManager.GetString("strCheckNameHourly", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
