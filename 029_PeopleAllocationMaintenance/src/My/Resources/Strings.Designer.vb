Namespace My.Resources

    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "16.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Friend Class Strings

        Private Shared resourceMan As Global.System.Resources.ResourceManager

        Private Shared resourceCulture As Global.System.Globalization.CultureInfo

        Friend Sub New()
            MyBase.New()
        End Sub

        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("People_Allocation_Maintenance.Strings", GetType(Strings).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property

        Friend Shared ReadOnly Property All() As String
            Get
                Return ResourceManager.GetString("All", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CantDeleteOpenClockings() As String
            Get
                Return ResourceManager.GetString("CantDeleteOpenClockings", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Changes_Saved() As String
            Get
                Return ResourceManager.GetString("Changes_Saved", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ConflictsChangingData() As String
            Get
                Return ResourceManager.GetString("ConflictsChangingData", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Date_Cannot_Be_Greater_Than_Now() As String
            Get
                Return ResourceManager.GetString("Date_Cannot_Be_Greater_Than_Now", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Date_Cannot_Be_Greater_Than_Now_Caption() As String
            Get
                Return ResourceManager.GetString("Date_Cannot_Be_Greater_Than_Now_Caption", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DatesCannotOverlap() As String
            Get
                Return ResourceManager.GetString("DatesCannotOverlap", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DatesCannotOverlap_Caption() As String
            Get
                Return ResourceManager.GetString("DatesCannotOverlap_Caption", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DatesCannotOverlapSQL() As String
            Get
                Return ResourceManager.GetString("DatesCannotOverlapSQL", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DeleteEmployeeBulkEditRecord() As String
            Get
                Return ResourceManager.GetString("DeleteEmployeeBulkEditRecord", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DeleteRowConfirm() As String
            Get
                Return ResourceManager.GetString("DeleteRowConfirm", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Delete_Body() As String
            Get
                Return ResourceManager.GetString("Delete_Body", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Delete_Caption() As String
            Get
                Return ResourceManager.GetString("Delete_Caption", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Duplicate_Record() As String
            Get
                Return ResourceManager.GetString("Duplicate_Record", resourceCulture)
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

        Friend Shared ReadOnly Property NoDetailsWillBeModified() As String
            Get
                Return ResourceManager.GetString("NoDetailsWillBeModified", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NoDetailsWillBeModified_Caption() As String
            Get
                Return ResourceManager.GetString("NoDetailsWillBeModified_Caption", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NoRowsSelected() As String
            Get
                Return ResourceManager.GetString("NoRowsSelected", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NoRowsSelected_Caption() As String
            Get
                Return ResourceManager.GetString("NoRowsSelected_Caption", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Records_Saved_Vaption() As String
            Get
                Return ResourceManager.GetString("Records_Saved_Vaption", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Required_Body() As String
            Get
                Return ResourceManager.GetString("Required_Body", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Required_Caption() As String
            Get
                Return ResourceManager.GetString("Required_Caption", resourceCulture)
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

        Friend Shared ReadOnly Property Start_Time_Cannot_be_Greater_Than_Finish() As String
            Get
                Return ResourceManager.GetString("Start_Time_Cannot_be_Greater_Than_Finish", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
