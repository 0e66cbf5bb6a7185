' Declares the controls and the shared state of a Windows Forms window for a shelf life check. The
' controls are buttons, labels, combo boxes, date pickers, numeric inputs and fourteen day panels.
' The protected fields hold the pallet, the user, the check record, the day images, a signed flag,
' the start and end sample weights and the production order. WithEvents on each control lets
' Handles clauses attach event handlers to it. Protected scope lets derived forms read and set the
' same state.
Option Explicit On

Imports DalviTra

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmShelf_Life_Check
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Only the Day1 and Day8 image buttons are declared here; any other day needs its own control.
    ''' </summary>
    Friend WithEvents cmdDay8_Image As System.Windows.Forms.Button
    Friend WithEvents cmdDay1_Image As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    ''' <summary>
    ''' Seven labels, one for each of days 1 to 7, so a later day would need a new label.
    ''' </summary>
    Friend WithEvents lblC02_Day7 As System.Windows.Forms.Label
    Friend WithEvents lblC02_Day6 As System.Windows.Forms.Label
    Friend WithEvents lblC02_Day5 As System.Windows.Forms.Label
    Friend WithEvents lblC02_Day4 As System.Windows.Forms.Label
    Friend WithEvents lblC02_Day3 As System.Windows.Forms.Label
    Friend WithEvents lblC02_Day2 As System.Windows.Forms.Label
    Friend WithEvents lblC02_Day1 As System.Windows.Forms.Label
    Friend WithEvents lblSupplier As System.Windows.Forms.Label
    Friend WithEvents cmdClearSignature As System.Windows.Forms.Button
    Friend WithEvents cboField As System.Windows.Forms.ComboBox
    Friend WithEvents cboSupplier As System.Windows.Forms.ComboBox
    Friend WithEvents cboCustomer As System.Windows.Forms.ComboBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents cmdTracePallet As System.Windows.Forms.Button
    ''' <summary>
    ''' A DateTimePicker always holds some date, so it has no empty value for "not set".
    ''' </summary>
    Friend WithEvents dtpResults_DateOfAction As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    ''' <summary>
    ''' NumericUpDown keeps a Decimal Value within Minimum and Maximum, and setting a Value outside
    ''' that range throws ArgumentOutOfRangeException.
    ''' </summary>
    Friend WithEvents numResults_MoistureLossEndOfBB As System.Windows.Forms.NumericUpDown
    Friend WithEvents numResults_WeightLossEndOfBB As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblWeightLossEndOfBB As System.Windows.Forms.Label
    Friend WithEvents lblBeforeDateOfAction As System.Windows.Forms.Label
    Friend WithEvents lblNoMoistureLossEndOfBB As System.Windows.Forms.Label
    Friend WithEvents lblNoWeightLossEndOfBB As System.Windows.Forms.Label
    Friend WithEvents cmdWeights As System.Windows.Forms.Button
    Friend WithEvents cmdEnd_Weights As System.Windows.Forms.Button
    Friend WithEvents lblWeights As System.Windows.Forms.Label
    Friend WithEvents lblEnd_Weights As System.Windows.Forms.Label
    Friend WithEvents lblHarvestDate As System.Windows.Forms.Label
    Friend WithEvents dtpHarvestDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents numResults_WeightEndOfBB As System.Windows.Forms.NumericUpDown
    ''' <summary>
    ''' The panels are declared out of numeric order, so the number in each name, not its position
    ''' in this list, marks its day.
    ''' </summary>
    Friend WithEvents pnlDay4 As System.Windows.Forms.Panel
    Friend WithEvents pnlDay14 As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents pnlDay13 As System.Windows.Forms.Panel
    Friend WithEvents pnlDay1 As System.Windows.Forms.Panel
    Friend WithEvents pnlDay12 As System.Windows.Forms.Panel
    Friend WithEvents pnlDay2 As System.Windows.Forms.Panel
    Friend WithEvents pnlDay11 As System.Windows.Forms.Panel
    Friend WithEvents pnlDay3 As System.Windows.Forms.Panel
    Friend WithEvents pnlDay10 As System.Windows.Forms.Panel
    Friend WithEvents pnlDay5 As System.Windows.Forms.Panel
    Friend WithEvents pnlDay9 As System.Windows.Forms.Panel
    Friend WithEvents pnlDay6 As System.Windows.Forms.Panel
    Friend WithEvents pnlDay8 As System.Windows.Forms.Panel
    Friend WithEvents pnlDay7 As System.Windows.Forms.Panel
    ''' <summary>
    ''' Uses a button type from Common_Tasks.Controls rather than a standard Windows Forms Button.
    ''' </summary>
    Friend WithEvents btnExpiryDateAlert As Common_Tasks.Controls.MainMenuButton
    ''' <summary>
    ''' The code is held as a Decimal by the NumericUpDown, so it must be converted before use as an
    ''' integer.
    ''' </summary>
    Friend WithEvents numDisplayUntilDate_JulianCode As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblDisplayUntilDate_JulianCode As System.Windows.Forms.Label
    Friend WithEvents lblFailureComment As Label
    Friend WithEvents cboFailureComment As ComboBox

    ''' <summary> Product details that the Shelf_Life check belongs to </summary>
    Protected objPallet As Pallet

    ''' <summary> Current user </summary>
    Protected CurrentUser As User

    ''' <summary> Shelf_Life check being worked on </summary>
    Protected objShelf_Life As DalviTra.Shelf_Life

    ''' <summary>
    ''' Holds one image per integer key. Add with an existing key throws ArgumentException, while
    ''' assigning through the indexer replaces the entry. Like the other reference fields, it stays
    ''' Nothing until assigned.
    ''' </summary>
    Protected lstDayImages As Dictionary(Of Integer, Shelf_Life_Day_Image)

    ''' <summary> Has the Shelf_Life Check been signed </summary>
    Protected booSigned As Boolean

    ''' <summary> The sample weights used to calculate the end of Best Before date </summary>
    Protected StartWeights As List(Of Shelf_Life_Samples)

    ''' <summary>
    ''' A separate list from StartWeights, so the start and end samples can differ in count.
    ''' </summary>
    Protected EndWeights As List(Of Shelf_Life_Samples)

    ''' <summary> The details of the production order used </summary>
    Protected ProductionOrder As Production_Order

    ''' <summary>
    ''' Starts as False until the form assigns it.
    ''' </summary>
    Protected ShelfLifeEndOfBB_ByLoss As Boolean

End Class
