Imports System.Xml.Serialization

''' <summary>
''' One supplier's share of a pallet; ID holds the raw pallet for WELTERA sources, else the pallet
''' itself.
''' </summary>
Public Class SupplierPallet

#Region "Properties"

    <XmlElement("WELTERAReference")>
    Public Property ID As Guid

    <XmlElement("Supplier")>
    Public Property Supplier As String

    <XmlElement("Quantity")>
    Public Property Quantity As Decimal

    <XmlElement("HomeGrown")>
    Public Property HomeGrown As Boolean

#End Region

End Class
