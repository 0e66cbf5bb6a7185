Option Strict On
Option Explicit On


Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "16.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Friend Class Strings

        Private Shared resourceMan As Global.System.Resources.ResourceManager

        Private Shared resourceCulture As Global.System.Globalization.CultureInfo

        Friend Sub New()
            MyBase.New()
        End Sub

        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Shelf_Life.Strings", GetType(Strings).Assembly)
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
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Day0.
        '''</summary>
        Friend Shared ReadOnly Property Day0() As String
            Get
                Return ResourceManager.GetString("Day0", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Day1.
        '''</summary>
        Friend Shared ReadOnly Property Day1() As String
            Get
                Return ResourceManager.GetString("Day1", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Day10.
        '''</summary>
        Friend Shared ReadOnly Property Day10() As String
            Get
                Return ResourceManager.GetString("Day10", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Day11.
        '''</summary>
        Friend Shared ReadOnly Property Day11() As String
            Get
                Return ResourceManager.GetString("Day11", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Day12.
        '''</summary>
        Friend Shared ReadOnly Property Day12() As String
            Get
                Return ResourceManager.GetString("Day12", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Day13.
        '''</summary>
        Friend Shared ReadOnly Property Day13() As String
            Get
                Return ResourceManager.GetString("Day13", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Day14.
        '''</summary>
        Friend Shared ReadOnly Property Day14() As String
            Get
                Return ResourceManager.GetString("Day14", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Day2.
        '''</summary>
        Friend Shared ReadOnly Property Day2() As String
            Get
                Return ResourceManager.GetString("Day2", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Day3.
        '''</summary>
        Friend Shared ReadOnly Property Day3() As String
            Get
                Return ResourceManager.GetString("Day3", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Day4.
        '''</summary>
        Friend Shared ReadOnly Property Day4() As String
            Get
                Return ResourceManager.GetString("Day4", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Day5.
        '''</summary>
        Friend Shared ReadOnly Property Day5() As String
            Get
                Return ResourceManager.GetString("Day5", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Day6.
        '''</summary>
        Friend Shared ReadOnly Property Day6() As String
            Get
                Return ResourceManager.GetString("Day6", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Day7.
        '''</summary>
        Friend Shared ReadOnly Property Day7() As String
            Get
                Return ResourceManager.GetString("Day7", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Day8.
        '''</summary>
        Friend Shared ReadOnly Property Day8() As String
            Get
                Return ResourceManager.GetString("Day8", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Day9.
        '''</summary>
        Friend Shared ReadOnly Property Day9() As String
            Get
                Return ResourceManager.GetString("Day9", resourceCulture)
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
        '''  Looks up a localized string similar to Expired Date.
        '''</summary>
        Friend Shared ReadOnly Property ExpiredDate_Title() As String
            Get
                Return ResourceManager.GetString("ExpiredDate_Title", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Expiry Forecast Date.
        '''</summary>
        Friend Shared ReadOnly Property ExpiryForecastDate() As String
            Get
                Return ResourceManager.GetString("ExpiryForecastDate", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Any active exports also need to be closed before shelf life checks can be saved.
        '''</summary>
        Friend Shared ReadOnly Property Export_Active() As String
            Get
                Return ResourceManager.GetString("Export_Active", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Export Active.
        '''</summary>
        Friend Shared ReadOnly Property Export_Active_Title() As String
            Get
                Return ResourceManager.GetString("Export_Active_Title", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Complete.
        '''</summary>
        Friend Shared ReadOnly Property Export_Complete() As String
            Get
                Return ResourceManager.GetString("Export_Complete", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Export to Excel Failed. Please Contact IS.
        '''</summary>
        Friend Shared ReadOnly Property Export_Failed_Body() As String
            Get
                Return ResourceManager.GetString("Export_Failed_Body", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Export Failed.
        '''</summary>
        Friend Shared ReadOnly Property Export_Failed_Caption() As String
            Get
                Return ResourceManager.GetString("Export_Failed_Caption", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to This form has been Exported to Excel.
        '''</summary>
        Friend Shared ReadOnly Property Exported() As String
            Get
                Return ResourceManager.GetString("Exported", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to When you lock down the sample you will no longer be able to alter or save the shelf life check.
        '''</summary>
        Friend Shared ReadOnly Property LockDown() As String
            Get
                Return ResourceManager.GetString("LockDown", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Lock Down.
        '''</summary>
        Friend Shared ReadOnly Property LockDown_Title() As String
            Get
                Return ResourceManager.GetString("LockDown_Title", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Primary Actions taken.
        '''</summary>
        Friend Shared ReadOnly Property Mandatory_Field_Actions_Taken() As String
            Get
                Return ResourceManager.GetString("Mandatory_Field_Actions_Taken", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Ambient Temp.
        '''</summary>
        Friend Shared ReadOnly Property Mandatory_Field_Ambient_Temp() As String
            Get
                Return ResourceManager.GetString("Mandatory_Field_Ambient_Temp", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Brix.
        '''</summary>
        Friend Shared ReadOnly Property Mandatory_Field_Brix() As String
            Get
                Return ResourceManager.GetString("Mandatory_Field_Brix", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Cold Store Temp.
        '''</summary>
        Friend Shared ReadOnly Property Mandatory_Field_Cold_Store_Temp() As String
            Get
                Return ResourceManager.GetString("Mandatory_Field_Cold_Store_Temp", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Comments.
        '''</summary>
        Friend Shared ReadOnly Property Mandatory_Field_Comments() As String
            Get
                Return ResourceManager.GetString("Mandatory_Field_Comments", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Eating Quality.
        '''</summary>
        Friend Shared ReadOnly Property Mandatory_Field_Eating_Quality() As String
            Get
                Return ResourceManager.GetString("Mandatory_Field_Eating_Quality", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to End Weight.
        '''</summary>
        Friend Shared ReadOnly Property Mandatory_Field_End_Weight() As String
            Get
                Return ResourceManager.GetString("Mandatory_Field_End_Weight", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Julian Date.
        '''</summary>
        Friend Shared ReadOnly Property Mandatory_Field_Julian_Date() As String
            Get
                Return ResourceManager.GetString("Mandatory_Field_Julian_Date", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to You cannot save the shelf life check with no dates having a value in the sample footer.
        '''</summary>
        Friend Shared ReadOnly Property Mandatory_Field_Missing_Footer_Message() As String
            Get
                Return ResourceManager.GetString("Mandatory_Field_Missing_Footer_Message", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Missing Mandatory Fields.
        '''</summary>
        Friend Shared ReadOnly Property Mandatory_Field_Missing_Header_Caption() As String
            Get
                Return ResourceManager.GetString("Mandatory_Field_Missing_Header_Caption", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to You must enter a value in all mandatory fields in the Header before you can save the Shelf Life Check. Fields with missing values are highlighted.
        '''</summary>
        Friend Shared ReadOnly Property Mandatory_Field_Missing_Header_Message() As String
            Get
                Return ResourceManager.GetString("Mandatory_Field_Missing_Header_Message", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Packed Weight.
        '''</summary>
        Friend Shared ReadOnly Property Mandatory_Field_Packed_Weight() As String
            Get
                Return ResourceManager.GetString("Mandatory_Field_Packed_Weight", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Pre Shelf Life Days.
        '''</summary>
        Friend Shared ReadOnly Property Mandatory_Field_Pre_Shelf_Life_Days() As String
            Get
                Return ResourceManager.GetString("Mandatory_Field_Pre_Shelf_Life_Days", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Quantity of Samples.
        '''</summary>
        Friend Shared ReadOnly Property Mandatory_Field_Quantity_Of_Samples() As String
            Get
                Return ResourceManager.GetString("Mandatory_Field_Quantity_Of_Samples", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Texture Quality.
        '''</summary>
        Friend Shared ReadOnly Property Mandatory_Field_Texture_Quality() As String
            Get
                Return ResourceManager.GetString("Mandatory_Field_Texture_Quality", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Weight.
        '''</summary>
        Friend Shared ReadOnly Property Mandatory_Field_Weight() As String
            Get
                Return ResourceManager.GetString("Mandatory_Field_Weight", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Weight Loss End BB.
        '''</summary>
        Friend Shared ReadOnly Property Mandatory_Field_Weight_Loss_End_BB() As String
            Get
                Return ResourceManager.GetString("Mandatory_Field_Weight_Loss_End_BB", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to New: .
        '''</summary>
        Friend Shared ReadOnly Property NewShelfLifeCheck() As String
            Get
                Return ResourceManager.GetString("NewShelfLifeCheck", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to No variety selected.
        '''</summary>
        Friend Shared ReadOnly Property No_Variety() As String
            Get
                Return ResourceManager.GetString("No_Variety", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to No Signature.
        '''</summary>
        Friend Shared ReadOnly Property NoSignature() As String
            Get
                Return ResourceManager.GetString("NoSignature", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to No Signature.
        '''</summary>
        Friend Shared ReadOnly Property NoSignature_Title() As String
            Get
                Return ResourceManager.GetString("NoSignature_Title", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to To save this record you need to be in one of the following roles: {0}.
        '''</summary>
        Friend Shared ReadOnly Property NotInRole_Body() As String
            Get
                Return ResourceManager.GetString("NotInRole_Body", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Not in role.
        '''</summary>
        Friend Shared ReadOnly Property NotInRole_Caption() As String
            Get
                Return ResourceManager.GetString("NotInRole_Caption", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to PEFTEC O2.
        '''</summary>
        Friend Shared ReadOnly Property Pefortec02() As String
            Get
                Return ResourceManager.GetString("Pefortec02", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to PEFTEC C02.
        '''</summary>
        Friend Shared ReadOnly Property PefortecC02() As String
            Get
                Return ResourceManager.GetString("PefortecC02", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Produced Pallet.
        '''</summary>
        Friend Shared ReadOnly Property ProducedPallet() As String
            Get
                Return ResourceManager.GetString("ProducedPallet", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Production Order.
        '''</summary>
        Friend Shared ReadOnly Property ProductionOrder() As String
            Get
                Return ResourceManager.GetString("ProductionOrder", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Production Order No.
        '''</summary>
        Friend Shared ReadOnly Property ProductionOrderNo() As String
            Get
                Return ResourceManager.GetString("ProductionOrderNo", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Purchased Pallet.
        '''</summary>
        Friend Shared ReadOnly Property PurchasedPallet() As String
            Get
                Return ResourceManager.GetString("PurchasedPallet", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to If you amend the value in the negative check you must fill in the failure comments. Would you like to add this comment now?.
        '''</summary>
        Friend Shared ReadOnly Property Shelf_Life_Failure_Comment_Body() As String
            Get
                Return ResourceManager.GetString("Shelf_Life_Failure_Comment_Body", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Failure Comment.
        '''</summary>
        Friend Shared ReadOnly Property Shelf_Life_Failure_Comment_Caption() As String
            Get
                Return ResourceManager.GetString("Shelf_Life_Failure_Comment_Caption", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to To save these Shelf Life Checks results in a fail you need to populate the failure comments.
        '''</summary>
        Friend Shared ReadOnly Property Shelf_Life_Failure_Comment_Missing_Body() As String
            Get
                Return ResourceManager.GetString("Shelf_Life_Failure_Comment_Missing_Body", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Failure Comments.
        '''</summary>
        Friend Shared ReadOnly Property Shelf_Life_Failure_Comment_Missing_Caption() As String
            Get
                Return ResourceManager.GetString("Shelf_Life_Failure_Comment_Missing_Caption", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to A Shelf Life Check with the details you entered already exists.
        '''</summary>
        Friend Shared ReadOnly Property ShelfLifeCheckExists() As String
            Get
                Return ResourceManager.GetString("ShelfLifeCheckExists", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Shelf Life Check Exists.
        '''</summary>
        Friend Shared ReadOnly Property ShelfLifeCheckExists_Title() As String
            Get
                Return ResourceManager.GetString("ShelfLifeCheckExists_Title", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to No fail .
        '''</summary>
        Friend Shared ReadOnly Property ShelfLifeFailDay_NoFail() As String
            Get
                Return ResourceManager.GetString("ShelfLifeFailDay_NoFail", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Once you sign the form you will no longer be able to alter the check unless you first revert the checks to incomplete.
        '''</summary>
        Friend Shared ReadOnly Property SignatureNotValidTillComplete() As String
            Get
                Return ResourceManager.GetString("SignatureNotValidTillComplete", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Complete Checks.
        '''</summary>
        Friend Shared ReadOnly Property SignatureNotValidTillComplete_Title() As String
            Get
                Return ResourceManager.GetString("SignatureNotValidTillComplete_Title", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Unpacked.
        '''</summary>
        Friend Shared ReadOnly Property String1() As String
            Get
                Return ResourceManager.GetString("String1", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to The packed weight is not populated in the Shelf Life Sample Master. you need to correct this data error before you can complete this screen.
        '''</summary>
        Friend Shared ReadOnly Property Weight_Data_Error_Body() As String
            Get
                Return ResourceManager.GetString("Weight_Data_Error_Body", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Weight Data Error.
        '''</summary>
        Friend Shared ReadOnly Property Weight_Data_Error_Caption() As String
            Get
                Return ResourceManager.GetString("Weight_Data_Error_Caption", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Weight Check already Exists.
        '''</summary>
        Friend Shared ReadOnly Property Weight_No_Alter_Header_Record_Save_Body() As String
            Get
                Return ResourceManager.GetString("Weight_No_Alter_Header_Record_Save_Body", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Weight Check already Exists.
        '''</summary>
        Friend Shared ReadOnly Property Weight_No_Alter_Header_Record_Save_Caption() As String
            Get
                Return ResourceManager.GetString("Weight_No_Alter_Header_Record_Save_Caption", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Weight end best before.
        '''</summary>
        Friend Shared ReadOnly Property WeightEndOfBestBefore() As String
            Get
                Return ResourceManager.GetString("WeightEndOfBestBefore", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Weight Loss End BB.
        '''</summary>
        Friend Shared ReadOnly Property WeightLossEndOfBestBefore() As String
            Get
                Return ResourceManager.GetString("WeightLossEndOfBestBefore", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
