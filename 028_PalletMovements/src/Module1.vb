' Holds program-wide values as shared properties of a module, so every caller reads and writes the
' same copy for as long as the program runs. Each property except info_Form passes its value
' straight to or from a private field, with no checks or side effects. The values cover a despatch
' number, three flags for suppressing engage-error display, a temporary pallet ID and two integer
' start settings.
Imports System.Data.SqlClient
Imports Despatch
Module Module1

#Region "Strings"
    ''' <summary>
    ''' Until a setter runs, the strings read as Nothing, the flags as False and the integers as 0.
    ''' </summary>
    Private _Despatch_Number As String
    Private _ERROR_suppress_ShowEngageError As Boolean
    Private _suppress_ShowEngageError As Boolean
    Private _suppress_Loading_ShowEngageError As Boolean
    Private _TEMP_Pallet_ID As String
    Private _Start_Depot_Date As Integer
    Private _Start_Days_To_Set As Integer
#End Region


#Region "Property Def"

    Public Property Despatch_Number() As String
        Get
            Return _Despatch_Number
        End Get
        Set(value As String)
            _Despatch_Number = Value
        End Set
    End Property

    Public Property ERROR_suppress_ShowEngageError() As Boolean
        Get
            Return _ERROR_suppress_ShowEngageError
        End Get
        Set(value As Boolean)
            _ERROR_suppress_ShowEngageError = Value
        End Set
    End Property

    Public Property suppress_ShowEngageError() As Boolean
        Get
            Return _suppress_ShowEngageError
        End Get
        Set(value As Boolean)
            _suppress_ShowEngageError = Value
        End Set
    End Property

    Public Property suppress_Loading_ShowEngageError() As Boolean
        Get
            Return _suppress_Loading_ShowEngageError
        End Get
        Set(value As Boolean)
            _suppress_Loading_ShowEngageError = Value
        End Set
    End Property

    ''' <summary>
    ''' Auto-implemented, so it has no field in the region above and starts as Nothing.
    ''' </summary>
    Public Property info_Form() As String

    Public Property TEMP_Pallet_ID() As String
        Get
            Return _TEMP_Pallet_ID
        End Get
        Set(value As String)
            _TEMP_Pallet_ID = Value
        End Set
    End Property



    ''' <summary>
    ''' Stored as an Integer rather than a Date, and any value is accepted, including zero or
    ''' negatives.
    ''' </summary>
    Public Property Start_Depot_Date() As Integer
        Get
            Return _Start_Depot_Date
        End Get
        Set(value As Integer)
            _Start_Depot_Date = Value
        End Set
    End Property

    Public Property Start_Days_To_Set() As Integer
        Get
            Return _Start_Days_To_Set
        End Get
        Set(value As Integer)
            _Start_Days_To_Set = Value
        End Set
    End Property

#End Region


End Module
