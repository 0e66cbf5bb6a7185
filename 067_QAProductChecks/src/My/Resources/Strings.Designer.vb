Option Strict On
Option Explicit On

Namespace My.Resources

    ''' <summary>My.Resources.Strings of the QA product checks (texts).</summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Strings

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then resourceMan = New Global.System.Resources.ResourceManager("QA_Product_Checks.Strings", GetType(Strings).Assembly)
                Return resourceMan
            End Get
        End Property

        Friend Property Culture() As Global.System.Globalization.CultureInfo

        Friend ReadOnly Property AlreadyReviewed() As String
            Get
                Return ResourceManager.GetString("AlreadyReviewed", Culture)
            End Get
        End Property

        Friend ReadOnly Property QA_Check() As String
            Get
                Return ResourceManager.GetString("QA_Check", Culture)
            End Get
        End Property

        Friend ReadOnly Property Perform_QA_Check() As String
            Get
                Return ResourceManager.GetString("Perform_QA_Check", Culture)
            End Get
        End Property

        Friend ReadOnly Property CheatSheetNumericValues() As String
            Get
                Return ResourceManager.GetString("CheatSheetNumericValues", Culture)
            End Get
        End Property

        Friend ReadOnly Property CheatSheetBooleanValues() As String
            Get
                Return ResourceManager.GetString("CheatSheetBooleanValues", Culture)
            End Get
        End Property

        Friend ReadOnly Property TotalCount() As String
            Get
                Return ResourceManager.GetString("TotalCount", Culture)
            End Get
        End Property

        Friend ReadOnly Property Cannot_Override_Variety_Body() As String
            Get
                Return ResourceManager.GetString("Cannot_Override_Variety_Body", Culture)
            End Get
        End Property

        Friend ReadOnly Property _Error() As String
            Get
                Return ResourceManager.GetString("_Error", Culture)
            End Get
        End Property

        Friend ReadOnly Property No_QA_Items_Messagebox_Body() As String
            Get
                Return ResourceManager.GetString("No_QA_Items_Messagebox_Body", Culture)
            End Get
        End Property

        Friend ReadOnly Property No_QA_Items_Messagebox_Caption() As String
            Get
                Return ResourceManager.GetString("No_QA_Items_Messagebox_Caption", Culture)
            End Get
        End Property

        Friend ReadOnly Property Save_Failed() As String
            Get
                Return ResourceManager.GetString("Save_Failed", Culture)
            End Get
        End Property

        Friend ReadOnly Property Already_Disabled_Body() As String
            Get
                Return ResourceManager.GetString("Already_Disabled_Body", Culture)
            End Get
        End Property

        Friend ReadOnly Property Already_Disabled_Caption() As String
            Get
                Return ResourceManager.GetString("Already_Disabled_Caption", Culture)
            End Get
        End Property

        Friend ReadOnly Property PalletCaption() As String
            Get
                Return ResourceManager.GetString("PalletCaption", Culture)
            End Get
        End Property

        Friend ReadOnly Property ProductionOrderCaption() As String
            Get
                Return ResourceManager.GetString("ProductionOrderCaption", Culture)
            End Get
        End Property

        Friend ReadOnly Property Hours() As String
            Get
                Return ResourceManager.GetString("Hours", Culture)
            End Get
        End Property

        Friend ReadOnly Property Days() As String
            Get
                Return ResourceManager.GetString("Days", Culture)
            End Get
        End Property

        Friend ReadOnly Property Unspecified() As String
            Get
                Return ResourceManager.GetString("Unspecified", Culture)
            End Get
        End Property

        Friend ReadOnly Property SignatureMissing_Body() As String
            Get
                Return ResourceManager.GetString("SignatureMissing_Body", Culture)
            End Get
        End Property

        Friend ReadOnly Property SignatureMissing_Caption() As String
            Get
                Return ResourceManager.GetString("SignatureMissing_Caption", Culture)
            End Get
        End Property

        Friend ReadOnly Property QACheckLog() As String
            Get
                Return ResourceManager.GetString("QACheckLog", Culture)
            End Get
        End Property

        Friend ReadOnly Property QACheckReviewedLog() As String
            Get
                Return ResourceManager.GetString("QACheckReviewedLog", Culture)
            End Get
        End Property

        Friend ReadOnly Property Enter_Pallet_Number() As String
            Get
                Return ResourceManager.GetString("Enter_Pallet_Number", Culture)
            End Get
        End Property

        Friend ReadOnly Property No_Pallet_Found() As String
            Get
                Return ResourceManager.GetString("No_Pallet_Found", Culture)
            End Get
        End Property

    End Module
End Namespace
