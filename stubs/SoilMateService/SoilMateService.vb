' Stands in for the CornerPost / SoilMate web service (SoilMateService.asmx, namespace http://tempuri.org/,
' binding SoilMateServiceSoap), the program's own central server, which can't be had here. It offers only the
' operations the program calls outside its hidden Home tab, with the names and message shapes of the proxy in
' src/SoilMateService, and does the work on its own store (Store.vb), a folder given at start.
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

<WebService(Namespace:="http://tempuri.org/")>
<WebServiceBinding(Name:="SoilMateServiceSoap", ConformsTo:=WsiProfiles.BasicProfile1_1)>
Public Class SoilMateService
    Inherits WebService

    ' Key ranges (DatabaseHelper.SetPrimaryKeyRange): each adviser e-mail keeps its own block number.
    <WebMethod()>
    Public Function getStartKeyRange(ByVal email As String, ByVal isMobile As Boolean, ByVal deviceID As String) As Integer
        Return Store.Current.KeyBlock(email)
    End Function

    ' Adviser and contact IDs (LicenceUtil): one of each per person, named by e-mail.
    <WebMethod()>
    Public Function getAdviserID(ByVal email As String, ByVal loginName As String) As <XmlElement(IsNullable:=True)> Integer?
        Dim person As Store.Person = Store.Current.PersonOf(email, loginName)
        If person Is Nothing Then Return Nothing
        Return person.AdviserID
    End Function

    <WebMethod()>
    Public Function getContactID(ByVal email As String, ByVal loginName As String) As <XmlElement(IsNullable:=True)> Integer?
        Dim person As Store.Person = Store.Current.PersonOf(email, loginName)
        If person Is Nothing Then Return Nothing
        Return person.ContactID
    End Function

    ' Growing seasons (SeasonYear.updateDetail): one ID per growing year and season.
    <WebMethod()>
    Public Function checkGrowingSeason(ByVal pSeasonID As Integer, ByVal pYear As Integer, ByVal pEmail As String) As <XmlElement(IsNullable:=True)> Integer?
        If pSeasonID <= 0 OrElse pSeasonID >= 100 OrElse pYear <= 0 OrElse pYear > 9999 Then Return Nothing
        Return Store.Current.GrowingSeasonID(pYear, pSeasonID)
    End Function

    ' Online sample orders (LabTestPrelogged.CreateSoilMateWebPO, form_MainRibbon.uploadPOs).
    <WebMethod()>
    Public Function getExistingPOs(ByVal email As String) As String()
        Return Store.Current.OrderNumbers(email)
    End Function

    <WebMethod()>
    Public Function SavePOHeader(ByVal poHeader As String) As Long
        Return Store.Current.SaveOrderHeader(poHeader)
    End Function

    <WebMethod()>
    Public Function SavePODetail(ByVal poDetail As String, <XmlElement(IsNullable:=True)> ByVal poID As Integer?) As Boolean
        If Not poID.HasValue Then Return False
        Return Store.Current.SaveOrderPart(poID.Value, "detail", poDetail)
    End Function

    <WebMethod()>
    Public Function SavePreRecommendation(ByVal poDetail As String) As Boolean
        Return Store.Current.SavePreRecommendation(poDetail)
    End Function

    ' CornerPost synchronisation (WebUpdateUtil.autosyncCP/uploadToCP, frmDownloadFromCentralDB).
    <WebMethod()>
    Public Function getOtherUserListSYRARIX(ByVal email As String) As String()
        Return Store.Current.SharingAdvisers(email)
    End Function

    <WebMethod()>
    Public Function getSynchronisationDataBPSMUTC(ByVal email As String, ByVal lastUTCDownloadDate As Date) As Byte()
        Return Store.Current.SynchronisationData(email, lastUTCDownloadDate)
    End Function

    <WebMethod()>
    Public Function PushSMDesktopData(ByVal docbinaryarray() As Byte, ByVal docname As String) As String
        Return Store.Current.KeepPush(docbinaryarray, docname)
    End Function

    <WebMethod()>
    Public Function pushSoilMateSamplerData(ByVal myXML As String, ByVal userEmail As String) As <XmlElement(IsNullable:=True)> Date?
        Return Store.Current.KeepDeletions(myXML, userEmail)
    End Function

    ' Reference data (WebUpdateUtil.getTableData, ProcessDeletedData; frmLiveUpdate).
    <WebMethod()>
    Public Function getTablesV2(ByVal tableType As tableTypes) As tableData
        Dim result As New tableData
        Try
            Dim ds As DataSet = Store.Current.ReferenceTables(tableType.ToString)
            Using schema As New MemoryStream, data As New MemoryStream
                ds.WriteXmlSchema(schema)
                ds.WriteXml(data)
                result.datasetSchema = Store.Zlib(schema.ToArray)
                result.datasetData = Store.Zlib(data.ToArray)
            End Using
        Catch ex As Exception
            result.datasetError = ex.Message
        End Try
        Return result
    End Function

    <WebMethod()>
    Public Function webExportV3(ByVal AdviserID As Integer) As Byte()
        Return Store.Current.ReferenceExport()
    End Function

    <WebMethod()>
    Public Function webExportV4(ByVal AdviserID As Integer) As Byte()
        Return Store.Current.ReferenceExport()
    End Function

    <WebMethod()>
    Public Function getDeletedData(ByVal AdviserID As Integer) As String()
        Return Store.Current.DeletedFor(AdviserID)
    End Function

End Class

<XmlType(Namespace:="http://tempuri.org/")>
Public Enum tableTypes
    Reference
    Evaluation
    FPD
End Enum

<XmlType(Namespace:="http://tempuri.org/")>
Public Class tableData
    <XmlElement(DataType:="base64Binary")>
    Public Property datasetData As Byte()
    <XmlElement(DataType:="base64Binary")>
    Public Property datasetSchema As Byte()
    Public Property datasetError As String
End Class
