' Shows this form modally for the given user and label room check header, storing both on the form
' before the dialog opens.
Imports DalviTra.Local_Variables
Imports DalviTra.Helper_Functions
Imports DalviTra.Enumerations
Imports DalviTra.SQL
Imports StringFunctions = DalviTra.StringFunctions
Imports DalviTra.Application_Specific
Imports DalviTra.Assertions
Imports DalviTra.Functions
Imports EvtaVio
Imports Common_Tasks
Imports System.Drawing.Printing
Imports DalviTra
Imports DalviTra.Control_Functions
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Data.SqlClient
Imports System.Drawing
Imports System.Windows.Forms


Partial Public Class frmLabel_Room_Checks_Header_Detail
    Inherits System.Windows.Forms.Form

#Region " Global "

#Region " Show Dialog "

    ''' <summary>
    ''' Callers must pass both values; the result is whatever the base modal dialog returns when the
    ''' form closes.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal User_ As DalviTra.User, ByVal Label_Room_Check_Header_ As DalviTra.Label_Room_Check_Header) As DialogResult

        ' Both are set before the modal loop starts, so they are already in place when the form's
        ' Load event fires.
        User = User_
        Label_Room_Check_Header = Label_Room_Check_Header_
        Return MyBase.ShowDialog

    End Function

#End Region

#End Region

End Class
