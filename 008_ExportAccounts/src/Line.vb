' Builds one serializable despatch line and records which suppliers its stock came from. The
' constructor passes each distinct despatch pallet to ProcessPallet. ProcessPallet recurses
' through mixed pallets to their originals, keeps only pallets of the requested product, and adds
' SupplierPallet entries to SupplierPallets. A pallet with supplier source rows is split by their
' percentages; otherwise its whole quantity goes to its consignment's supplier.
Imports DalviTra
Imports System.Xml.Serialization

<XmlRoot("Line")>
Public Class Line

    ''' <summary>
    ''' XmlSerializer needs this public parameterless constructor to create instances when
    ''' deserializing.
    ''' </summary>
    Public Sub New()
    End Sub

    Public Sub New(LineID As Guid, Product As Guid)
        Try
            ID = LineID
            '
            ' Find all display pallets
            '
            Dim Pallets As New List(Of Guid)

            For Each PalletRow As DataRow In Despatch_Pallet.List(ID, Nothing).Rows
                Dim PalletID As Guid
                ' Skips null or unparsable pallet values and pallets already seen, so a pallet
                ' listed on several rows is counted once; originals reached through mixed pallets
                ' are not deduplicated here.
                If IsDBNull(PalletRow("Pallet")) = False AndAlso Guid.TryParse(PalletRow("Pallet").ToString, PalletID) AndAlso Pallets.Contains(PalletID) = False Then
                    Pallets.Add(PalletID)
                    Dim Pallet As New Pallet(PalletID)
                    ProcessPallet(Pallet, Product)
                End If
            Next
        Catch ex As Exception
            ' Wrapping appends the method name to the message, so nested failures build up a trail
            ' of method names.
            Throw New Exception($"{ex.Message}{vbCr}Despatch.Line")
        End Try

    End Sub

    Protected Sub ProcessPallet(Pallet As Pallet, Product As Guid)
        Try
            Dim HasSource As Boolean = False
            '
            ' Check for mixed pallet
            '
            Dim MixedPallets As DataTable = Pallet_Mixed.List(Pallet.ID)
            ' A mixed pallet is replaced by its original pallets: each is processed in turn,
            ' recursing again if it is itself mixed, and the mixed pallet's own product and
            ' sources are never checked.
            If MixedPallets.Rows.Count > 0 Then
                For Each Row As DataRow In MixedPallets.Rows
                    ProcessPallet(New Pallet(New Guid(Row("Original Pallet").ToString)), Product)
                Next
                Exit Sub
            End If
            '
            ' If this pallet's product doesn't match the requested one, leave
            ' unless it was mixed (see above).
            '
            If Pallet.Product <> Product Then
                Exit Sub
            Else
                '
                ' Check to see if from WELTERA
                '
                For Each SourceRow As DataRow In Pallet_Source.List(Pallet.ID).Rows
                    Dim SupplierID As Guid
                    If IsDBNull(SourceRow("Supplier")) = False AndAlso Guid.TryParse(SourceRow("Supplier").ToString, SupplierID) Then
                        Dim Supplier As New Supplier(SupplierID)
                        Dim PalletDetail As New SupplierPallet
                        With PalletDetail
                            .ID = SourceRow("RawPallet")
                            ' Share of the current quantity by percentage, e.g. 120 on the pallet
                            ' at 25 gives 120 * 0.25 = 30.
                            .Quantity = Pallet.CurrentQuantity * (CDec(SourceRow("Percentage")) / 100)
                            .Supplier = Supplier.AccountCode
                            .HomeGrown = Supplier.HomeGrown
                        End With
                        SupplierPallets.Add(PalletDetail)
                        ' Set only when a row had a usable supplier, so if every row's supplier is
                        ' null or unparsable the consignment fallback below still runs.
                        HasSource = True
                    End If
                Next
                '
                ' If not from WELTERA, get supplier from consignment record
                '
                If HasSource = False Then
                    ' Fallback: the whole current quantity goes to the consignment's supplier,
                    ' keyed by the pallet itself rather than a raw pallet.
                    Dim Consignment As New Consignment(Pallet.ConsignmentHeader)
                    Dim Supplier As New Supplier(Consignment.Supplier)
                    Dim PalletDetail As New SupplierPallet
                    PalletDetail.ID = Pallet.ID
                    PalletDetail.Quantity = Pallet.CurrentQuantity
                    PalletDetail.Supplier = Supplier.AccountCode
                    PalletDetail.HomeGrown = Supplier.HomeGrown
                    SupplierPallets.Add(PalletDetail)
                End If
            End If
        Catch ex As Exception
            Throw New Exception($"{ex.Message}{vbCr}Despatch.ProcessPallet")
        End Try
    End Sub

#Region "Properties"

    <XmlElement("Product")>
    Public Property Product As String

    <XmlElement("PalletType")>
    Public Property PalletType As String

    <XmlElement("QtyInTrays")>
    Public Property QtyinTrays As Decimal

    <XmlElement("TrayType")>
    Public Property TrayType As String

    <XmlElement("DespatchQty")>
    Public Property DespatchQty As Decimal

    <XmlElement("UnitSalePrice")>
    Public Property UnitSalePrice As Decimal

    <XmlElement("WELTERAReference")>
    Public Property ID As Guid

    <XmlElement("TrayUnits")>
    Public Property TrayUnits As String

    <XmlElement("NumberOfPallets")>
    Public Property NumberOfPallets As Integer

    <XmlElement("HaulagePalletCost")>
    Public Property HaulagePalletCost As Decimal

    <XmlElement("UnitsInTray")>
    Public Property UnitsInTray As Integer

    ''' <summary>
    ''' Created empty with the object so ProcessPallet can add to it directly; entries are
    ''' serialized inside a SupplierPallets element.
    ''' </summary>
    <XmlArray("SupplierPallets")>
    Public Property SupplierPallets As New List(Of SupplierPallet)

#End Region

End Class
