' Holds the form's per-instance state: Boolean flags named for signatures, sections and passes,
' two pass strings and a list of additional forms. The constructor builds the controls through
' InitializeComponent, and Dispose releases the designer's components container before the base
' form disposes itself.
Partial Public Class frmLabel_Room_Checks_Header_Detail
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    Protected booIsFormLOaded As Boolean = False
    Protected booSignatureCompleteSection2 As Boolean = False
    Protected booSignatureCompleteSection3Chk1 As Boolean = False
    Protected booSignatureCompleteSection3Chk2 As Boolean = False
    Protected booSignatureCompleteSection3Chk3 As Boolean = False
    Protected booSignatureCompleteSection1 As Boolean = False
    Protected booSignatureCompleteSection21stLabel As Boolean = False
    Protected booSection3Complete As Boolean = False
    Protected booNewCheck As Boolean = False
    ''' <summary>
    ''' These two flags start True, while every other flag here starts False.
    ''' </summary>
    Protected booFirstPass As Boolean = True
    Protected booSecondPass As Boolean = True
    Protected strBooFirstPass As String = ""
    Protected strBooFirstPass2 As String = ""
    ''' <summary>
    ''' Created with the form, so it is an empty list rather than Nothing from the start.
    ''' </summary>
    Protected lstAdditionalRolls As New List(Of Form)
    Protected booSection2LastSampleSignedThisRun As Boolean = False
    Protected booSection2LastSampleChanged As Boolean = False

    Protected FormDataLoaded As Boolean = False

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Managed components are released only on an explicit dispose, and only when a
            ' container exists.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Sits in Finally so base disposal still runs if releasing components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
