Namespace My.Resources

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "16.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Friend Class Strings

        Private Shared resourceMan As Global.System.Resources.ResourceManager

        Private Shared resourceCulture As Global.System.Globalization.CultureInfo

        Friend Sub New()
            MyBase.New()
        End Sub

        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Pallet_Movements.Strings", GetType(Strings).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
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

        Friend Shared ReadOnly Property CannotLoadPalletsToDefaultManifestBody() As String
            Get
                Return ResourceManager.GetString("CannotLoadPalletsToDefaultManifestBody", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CannotLoadPalletsToDefaultManifestCaption() As String
            Get
                Return ResourceManager.GetString("CannotLoadPalletsToDefaultManifestCaption", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Depot_Date_Header() As String
            Get
                Return ResourceManager.GetString("Depot_Date_Header", resourceCulture)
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

        Friend Shared ReadOnly Property Invalid_Title() As String
            Get
                Return ResourceManager.GetString("Invalid_Title", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ManifestQuestionNotCompleteBody() As String
            Get
                Return ResourceManager.GetString("ManifestQuestionNotCompleteBody", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ManifestQuestionNotCompleteCaption() As String
            Get
                Return ResourceManager.GetString("ManifestQuestionNotCompleteCaption", resourceCulture)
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

        Friend Shared ReadOnly Property Override() As String
            Get
                Return ResourceManager.GetString("Override", resourceCulture)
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

        Friend Shared ReadOnly Property Pallet_To_Big_Split() As String
            Get
                Return ResourceManager.GetString("Pallet_To_Big_Split", resourceCulture)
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

        Friend Shared ReadOnly Property PalletTempAlertToProductionLine() As String
            Get
                Return ResourceManager.GetString("PalletTempAlertToProductionLine", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PalletTempAlertToProductionLine_Caption() As String
            Get
                Return ResourceManager.GetString("PalletTempAlertToProductionLine_Caption", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PositiveReleaseNotPerformedBody() As String
            Get
                Return ResourceManager.GetString("PositiveReleaseNotPerformedBody", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PositiveReleaseNotPerformedCaption() As String
            Get
                Return ResourceManager.GetString("PositiveReleaseNotPerformedCaption", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Raw_Material_Used_Store_Off_Stock() As String
            Get
                Return ResourceManager.GetString("Raw_Material_Used_Store_Off_Stock", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Raw_Materil_Used_Store_Body() As String
            Get
                Return ResourceManager.GetString("Raw_Materil_Used_Store_Body", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Raw_Materil_Used_Store_Caption() As String
            Get
                Return ResourceManager.GetString("Raw_Materil_Used_Store_Caption", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Save_Failed() As String
            Get
                Return ResourceManager.GetString("Save_Failed", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Successful() As String
            Get
                Return ResourceManager.GetString("Successful", resourceCulture)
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

        Friend Shared ReadOnly Property TempOverrideMessageDespatch() As String
            Get
                Return ResourceManager.GetString("TempOverrideMessageDespatch", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property TempOverrideTopic() As String
            Get
                Return ResourceManager.GetString("TempOverrideTopic", resourceCulture)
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
    End Class
End Namespace
