Partial Public Class Despatch

    ''' <summary>
    ''' Fills the XML header and lines from objDespatchHeader, under the codes the accounts package
    ''' knows them by: the customer's external accounting code, the haulier's, product's, pallet
    ''' type's, tray type's and unit's accounting codes. Each line is one despatch line; the Line
    ''' constructor adds its suppliers' pallets.
    ''' </summary>
    Protected Sub LoadDetails()
        Try
            Dim Customer As New DalviTra.Customer(objDespatchHeader.Customer)
            Dim SalesOrder As New DalviTra.Sales_Order(objDespatchHeader.SalesOrder)

            XMLHeader = New Header
            With XMLHeader
                .ID = objDespatchHeader.ID
                .DeliveryNote = objDespatchHeader.Number
                ' A despatch not yet confirmed has no despatched date: its required date stands in.
                .DespatchDate = If(objDespatchHeader.DespatchDate, objDespatchHeader.RequiredDate).ToShortDateString
                .CustomerCode = Customer.ExternalAccountingCode
                .NumberOfPallets = objDespatchHeader.PalletCount
                If objDespatchHeader.Haulier <> Guid.Empty Then .HaulierCode = New DalviTra.Supplier(objDespatchHeader.Haulier).AccountingCode
                .HaulagePrice = objDespatchHeader.HaulageCharge
                .CustomerOrderNo = SalesOrder.CustomerRef
                .MyOrderNo = SalesOrder.Number.ToString
            End With

            XMLLines = New List(Of Line)
            For Each DetailRow As DataRow In DalviTra.Despatch_Detail.List(objDespatchHeader.ID).Rows
                Dim Detail As New DalviTra.Despatch_Detail(CType(DetailRow("ID"), Guid))
                Dim Product As New DalviTra.Product(Detail.Product)
                Dim XMLLine As New Line(Detail.ID, Detail.Product)
                With XMLLine
                    .Product = Product.AccountingCode
                    If Detail.PalletType <> Guid.Empty Then .PalletType = New DalviTra.PalletType(Detail.PalletType).AccountingCode
                    If Detail.TrayType <> Guid.Empty Then .TrayType = New DalviTra.TrayType(Detail.TrayType).AccountingCode
                    If Product.UnitOfMeasure <> Guid.Empty Then .TrayUnits = New DalviTra.Unit_Of_Measure(Product.UnitOfMeasure).AccountingCode
                    .QtyinTrays = Detail.DespatchedQuantity
                    .UnitsInTray = CInt(Product.UnitsInTray)
                    ' Sold by the unit when the product's trays hold more than one: 10 trays of 12
                    ' are 120 units.
                    .DespatchQty = If(Product.UnitsInTray > 0, Detail.DespatchedQuantity * Product.UnitsInTray, Detail.DespatchedQuantity)
                    .UnitSalePrice = Detail.SalesUnitPrice
                    .NumberOfPallets = DalviTra.Despatch_Pallet.List(Detail.ID, Nothing).Rows.Count
                    ' The load's haulage shared out by pallet.
                    If objDespatchHeader.PalletCount > 0 Then .HaulagePalletCost = Math.Round(objDespatchHeader.HaulageCharge / objDespatchHeader.PalletCount, 4)
                End With
                XMLLines.Add(XMLLine)
            Next
        Catch ex As Exception
            Throw New Exception($"{ex.Message}{vbCr}Despatch.LoadDetails")
        End Try
    End Sub

End Class
