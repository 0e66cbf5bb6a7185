''' <summary>
''' Plain public fields, one per invoice detail value (account, invoice, stock item, quantity,
''' price, dates, comments), with no behaviour of its own.
''' </summary>
Public Class Sage_CSV_Sales_Invoices_Details

    Public Account_Ref As String
    Public Invoice_Type As String
    Public Invoice_Ref As String
    Public Invoice_Date As Date
    Public Item_Number As Integer
    Public Stock_Code As String
    Public Qty_Order As Decimal
    Public Unit_Price As Decimal
    Public Delivery_Date As Date
    Public Cust_Order_Number As String
    Public Comment_1 As String
    Public Comment_2 As String
    Public Description As String

End Class
