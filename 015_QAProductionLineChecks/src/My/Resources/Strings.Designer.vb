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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("QA_Production_Line_Checks.Strings", GetType(Strings).Assembly)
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
        
        Friend Shared ReadOnly Property _Error() As String
            Get
                Return ResourceManager.GetString("_Error", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Back_Grid() As String
            Get
                Return ResourceManager.GetString("Back_Grid", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CheckAlreadyInProgress() As String
            Get
                Return ResourceManager.GetString("CheckAlreadyInProgress", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CheckAlreadyInProgress_Caption() As String
            Get
                Return ResourceManager.GetString("CheckAlreadyInProgress_Caption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CheckedAlreadyInProgress() As String
            Get
                Return ResourceManager.GetString("CheckedAlreadyInProgress", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property LineClean() As String
            Get
                Return ResourceManager.GetString("LineClean", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property LineCleanCaption() As String
            Get
                Return ResourceManager.GetString("LineCleanCaption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property LineCleanCheckFailed() As String
            Get
                Return ResourceManager.GetString("LineCleanCheckFailed", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property LineCleanCheckFailedCaption() As String
            Get
                Return ResourceManager.GetString("LineCleanCheckFailedCaption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Missing_Comment_Body() As String
            Get
                Return ResourceManager.GetString("Missing_Comment_Body", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Missing_Comment_Caption() As String
            Get
                Return ResourceManager.GetString("Missing_Comment_Caption", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property NoChecks() As String
            Get
                Return ResourceManager.GetString("NoChecks", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property NoChecksLineStarted() As String
            Get
                Return ResourceManager.GetString("NoChecksLineStarted", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property NoChecksLineStopped() As String
            Get
                Return ResourceManager.GetString("NoChecksLineStopped", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Packaging_Stock_Deallocated_Log_Event() As String
            Get
                Return ResourceManager.GetString("Packaging_Stock_Deallocated_Log_Event", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property PleaseSelectAProductionLine() As String
            Get
                Return ResourceManager.GetString("PleaseSelectAProductionLine", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ProductionLineAlreadyStarted() As String
            Get
                Return ResourceManager.GetString("ProductionLineAlreadyStarted", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ProductionLineAlreadyStopped() As String
            Get
                Return ResourceManager.GetString("ProductionLineAlreadyStopped", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
