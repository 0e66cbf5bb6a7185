Option Strict On
Option Explicit On


Namespace My.Resources
	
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
		
		<Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
		Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
			Get
				If Object.ReferenceEquals(resourceMan, Nothing) Then
					Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Field_Maintenance.Strings", GetType(Strings).Assembly)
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
			Set
				resourceCulture = value
			End Set
		End Property
		
		
		Friend Shared ReadOnly Property Delete_Field_Body() As String
			Get
				Return ResourceManager.GetString("Delete_Field_Body", resourceCulture)
			End Get
		End Property
		
		Friend Shared ReadOnly Property Delete_Field_Caption() As String
			Get
				Return ResourceManager.GetString("Delete_Field_Caption", resourceCulture)
			End Get
		End Property
		
		Friend Shared ReadOnly Property Field_Must_Not_Be_Blank_Body() As String
			Get
				Return ResourceManager.GetString("Field_Must_Not_Be_Blank_Body", resourceCulture)
			End Get
		End Property
		
		Friend Shared ReadOnly Property Field_Must_Not_Be_Blank_Caption() As String
			Get
				Return ResourceManager.GetString("Field_Must_Not_Be_Blank_Caption", resourceCulture)
			End Get
		End Property
		
		Friend Shared ReadOnly Property Field_With_Plots_Delete_Body() As String
			Get
				Return ResourceManager.GetString("Field_With_Plots_Delete_Body", resourceCulture)
			End Get
		End Property
		
		Friend Shared ReadOnly Property Field_With_Plots_Delete_Caption() As String
			Get
				Return ResourceManager.GetString("Field_With_Plots_Delete_Caption", resourceCulture)
			End Get
		End Property
		
		Friend Shared ReadOnly Property Field_With_Plots_Enabled_Body() As String
			Get
				Return ResourceManager.GetString("Field_With_Plots_Enabled_Body", resourceCulture)
			End Get
		End Property
		
		Friend Shared ReadOnly Property Field_With_Plots_Enabled_Caption() As String
			Get
				Return ResourceManager.GetString("Field_With_Plots_Enabled_Caption", resourceCulture)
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
		
		Friend Shared ReadOnly Property Location_Must_Not_Be_Blank_Body() As String
			Get
				Return ResourceManager.GetString("Location_Must_Not_Be_Blank_Body", resourceCulture)
			End Get
		End Property
		
		Friend Shared ReadOnly Property Location_Must_Not_Be_Blank_Caption() As String
			Get
				Return ResourceManager.GetString("Location_Must_Not_Be_Blank_Caption", resourceCulture)
			End Get
		End Property
		
		Friend Shared ReadOnly Property Name_Must_Not_Be_Blank_Body() As String
			Get
				Return ResourceManager.GetString("Name_Must_Not_Be_Blank_Body", resourceCulture)
			End Get
		End Property
		
		Friend Shared ReadOnly Property Name_Must_Not_Be_Blank_Caption() As String
			Get
				Return ResourceManager.GetString("Name_Must_Not_Be_Blank_Caption", resourceCulture)
			End Get
		End Property
		
		Friend Shared ReadOnly Property None() As String
			Get
				Return ResourceManager.GetString("None", resourceCulture)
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
	End Class
End Namespace
