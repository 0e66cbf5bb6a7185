' Builds a despatch export document from a DalviTra.Despatch and writes it as an XML file. The
' public constructor and Save both store the source despatch and call LoadDetails to fill the
' serializable header and lines. Save then serializes this whole object with XmlSerializer into a
' file named after the despatch number, inside the folder held in the DespatchExportPath setting.
Imports System.Xml.Serialization
Imports System.IO
Imports DalviTra
Imports PritaRia

Partial Public Class Despatch

#Region "Properties"

    ''' <summary>
    ''' Set once at construction as the short date plus 24-hour time, for example a date followed by
    ''' "14:05:09"; Save does not refresh it, so it shows when the object was created.
    ''' </summary>
    Public Property ExportedDate As String
    <XmlElement("Header")>
    Public Property XMLHeader As Header
    <XmlArray("Lines")>
    Public Property XMLLines As List(Of Line)

    ''' <summary>
    ''' Protected, so XmlSerializer skips it and the source despatch never appears in the XML
    ''' output.
    ''' </summary>
    Protected Property objDespatchHeader As DalviTra.Despatch

#End Region

#Region "Constructor"

    Public Sub New(ByVal DespatchHeader As DalviTra.Despatch)
        ExportedDate = String.Format("{0} {1}", Now.ToShortDateString, Format(Now, "HH:mm:ss"))
        objDespatchHeader = DespatchHeader
        'Setup the XML Data locally
        LoadDetails()
    End Sub

#End Region

#Region "Sales constructor"

    Protected Sub New()
        ExportedDate = String.Format("{0} {1}", Now.ToShortDateString, Format(Now, "HH:mm:ss"))
    End Sub

#End Region

#Region "Local Functions"

    Public Sub Save(ByVal DespatchHeader As DalviTra.Despatch)
        objDespatchHeader = DespatchHeader
        'Setup the XML Data locally
        LoadDetails()

        Dim ExportPath As String = ""
        Dim strExportObjectType As String = "Despatch"
        Dim strFilePath As String = ""

        ExportPath = DalviTra.Settings.Setting("DespatchExportPath", False)

        Try
            ' A backslash is always inserted, so an ExportPath of "C:\Exp" with Number 123 gives
            ' "C:\Exp\Despatch_123.xml".
            strFilePath = String.Format("{0}\{1}_{2}.xml", ExportPath, strExportObjectType, objDespatchHeader.Number)

            If File.Exists(strFilePath) Then
                File.Delete(strFilePath)
            End If

            ' When the folder is missing, only a message box is shown; no file is written and Save
            ' returns without throwing.
            If Directory.Exists(ExportPath) Then
                Dim streamer As New StreamWriter(strFilePath)
                Dim xmlserializer As New XmlSerializer(GetType(Despatch))
                xmlserializer.Serialize(streamer, Me)
                streamer.Close()
            Else
                MessageBox.Show(String.Format("The XML file save folder {0}, could not be found. Please check the location and try again", ExportPath), "Path not found", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Catch ex As Exception
            ' Any failure is rethrown as a plain Exception whose message is the original text, two
            ' carriage returns and "Despatch - Save"; the original exception is not attached as
            ' the inner exception.
            Throw New Exception(String.Format("{0}{1}{1}{2}", ex.Message, vbCr, "Despatch - Save"))
        End Try
    End Sub

#End Region

End Class

#Region "Despatch Header structure"

''' <summary>
''' Inside Despatch, the element name comes from the XmlElement on XMLHeader; this root name applies
''' only when Header is serialized on its own.
''' </summary>
<XmlRoot("Header")>
Public Class Header
    <XmlElement("DespatchDate")>
    Public Property DespatchDate As String
    <XmlElement("DeliveryNote")>
    Public Property DeliveryNote As Integer
    <XmlElement("CustomerCode")>
    Public Property CustomerCode As String
    <XmlElement("NumberOfPallets")>
    Public Property NumberOfPallets As Integer
    <XmlElement("HaulierCode")>
    Public Property HaulierCode As String
    <XmlElement("HaulagePrice")>
    Public Property HaulagePrice As Decimal
    <XmlElement("CustomerOrderNo")>
    Public Property CustomerOrderNo As String
    ''' <summary>
    ''' Written under the element name WELTERAReference, not ID.
    ''' </summary>
    <XmlElement("WELTERAReference")>
    Public Property ID As Guid
    <XmlElement("MyOrderNo")>
    Public Property MyOrderNo As String
End Class

#End Region
