' Declares three method-only contracts, for PLU lookup by code or barcode, product change with
' operator and reason, and batch group history loading.
Namespace Interfaces
Public Interface IPLU

    Sub GetData(strPLUCode As String)
    Sub LoadPLU(strPLU As String)
    Sub GetDiferentPLU(strBarcode As String, strProductType As String)

End Interface

Public Interface IProductChange

    Sub ChangeProduct(strOriginalType As String, strOriginalID As String, strNewProduct As String, strOperator As String, strReason As String)

End Interface

Public Interface ISampleCountNew

    Sub LoadBatchGroup_History(strBatchGroup As String)

End Interface

End Namespace
