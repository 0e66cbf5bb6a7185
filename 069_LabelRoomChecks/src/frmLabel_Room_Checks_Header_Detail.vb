' Declares the controls and state fields of a designer-generated partial Windows Forms class for
' label room checks. Each control is declared Friend WithEvents, so code elsewhere in the assembly
' can reach it, and its events can be bound with Handles clauses. The three Protected fields at
' the end hold a user, a header record and a second form for viewing an image.
Imports DalviTra

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmLabel_Room_Checks_Header_Detail
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblInvalidateReason As System.Windows.Forms.Label
    Friend WithEvents lblInvalidate As System.Windows.Forms.Label
    ''' <summary>
    ''' Each button is a separate WithEvents field, so a shared handler must list every button it
    ''' serves.
    ''' </summary>
    Friend WithEvents cmdFromCamera As System.Windows.Forms.Button
    Friend WithEvents cmdFromCamera2 As System.Windows.Forms.Button
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    ''' <summary>
    ''' NumericUpDown clamps its Value to its Minimum and Maximum range.
    ''' </summary>
    Friend WithEvents numRolls As System.Windows.Forms.NumericUpDown
    Friend WithEvents grpUpdateBox As GroupBox
    Friend WithEvents grpTabSection1 As GroupBox
    Friend WithEvents cmdUpdate As Button
    Friend WithEvents cmdClearSignatureSec2Sig1 As Button
    Friend WithEvents cmdClearSignatureSec2Sig2 As Button
    Friend WithEvents cmdClearSigSec3Sig3 As Button
    Friend WithEvents cmdClearSigSec3Sig2 As Button
    Friend WithEvents cmdSection3Sig1 As Button
    Friend WithEvents cmdClearSigSec1 As Button
    Friend WithEvents cboLabel As EvtaVio.WELTERACombo
    Friend WithEvents Label31 As Label
    ''' <summary>
    ''' A DateTimePicker Value is a DateTime and is never Nothing, so any unset state has to be
    ''' tracked separately.
    ''' </summary>
    Friend WithEvents dtpTimeOfCheckFirst As DateTimePicker
    Friend WithEvents lblTimeOfCheckFirst As Label
    Friend WithEvents cmdAddRoll As Button
    Friend WithEvents cmdHourlyCheck As Button
    Friend WithEvents txtCorrectFlash3 As TextBox
    Friend WithEvents txtCorrectFlash2 As TextBox
    Friend WithEvents txtCorrectFlash1 As TextBox
    Friend WithEvents Panel5 As Panel
    ''' <summary>
    ''' RadioButtons exclude each other only within their parent container, so each panel keeps one
    ''' choice among the options placed in it.
    ''' </summary>
    Friend WithEvents optFlashCorrect3_No As RadioButton
    Friend WithEvents optFlashCorrect3_Yes As RadioButton
    Friend WithEvents Panel3 As Panel
    Friend WithEvents optFlashCorrect2_No As RadioButton
    Friend WithEvents optFlashCorrect2_Yes As RadioButton
    Friend WithEvents Panel4 As Panel
    Friend WithEvents optFlashCorrect1_No As RadioButton
    Friend WithEvents optFlashCorrect1_Yes As RadioButton
    Friend WithEvents Label18 As Label
    Friend WithEvents cmdViewFirstSample As Button
    ''' <summary>
    ''' These NA options join a Yes/No exclusion only if they sit in the same panel.
    ''' </summary>
    Friend WithEvents optFlashCorrect3_NA As RadioButton
    Friend WithEvents optSame3NA As RadioButton
    Friend WithEvents optFlashCorrect2_NA As RadioButton
    Friend WithEvents optSame2NA As RadioButton
    Friend WithEvents optFlashCorrect1_NA As RadioButton
    Friend WithEvents optSame1NA As RadioButton
    Friend WithEvents lblPleaseScan As Label
    ''' <summary>
    ''' grpDoesLabelScan is a Panel despite its prefix.
    ''' </summary>
    Friend WithEvents grpDoesLabelScan As Panel
    Friend WithEvents optDoesLabelScan_No As RadioButton
    Friend WithEvents optDoesLabelScan_Yes As RadioButton
    Friend WithEvents lblPackedDate As Label
    Friend WithEvents lblHarvestDate As Label
    Friend WithEvents dtpPackedDate As DateTimePicker
    Friend WithEvents dtpHarvestDate As DateTimePicker
    Friend WithEvents pnlSection3 As Panel
    Friend WithEvents dtpReturnTime As DateTimePicker
    Friend WithEvents lblReturnRollTime As Label
    Friend WithEvents lblLabelCategory As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents Label16 As Label
    Friend WithEvents txtFilmReelNumber As TextBox

    ''' <summary>
    ''' Protected fields are visible to this class and derived classes, and stay Nothing until
    ''' assigned.
    ''' </summary>
    Protected User As User
    Protected Label_Room_Check_Header As Label_Room_Check_Header
    ''' <summary>
    ''' Using members of this form while it is Nothing raises a NullReferenceException.
    ''' </summary>
    Protected frmViewSample As frmLabel_Room_Checks_View_Image

End Class
