''' <summary>
''' Holds one detail row of a sales-invoice CSV export as plain public fields, with no logic.
''' Transaction, trader and item codes sit beside quantity, price, net and VAT amounts, and dates
''' and references are kept as text.
''' </summary>
Public Class Landmark_CSV_Sales_Invoices_Details
    Public TransactionNo As Integer
    Public TransactionType As String
    Public TransactionDate As String
    Public TraderCode As String
    Public DetailItemCode As String
    Public DetailNominalCode As String
    Public DetailEnterpriseCode As String
    Public DetailQuantity As Integer
    Public DetailUnitPrice As Decimal
    Public DetailNetAmount As Decimal
    Public DetailVATAmount As Decimal
    Public DetailDescription As String
    Public DetailDescriptionLedger As String
    Public DetailVATcode As String
    Public DetailDate As String
    Public DetailReference As String
    Public CustomerRef As String
End Class
